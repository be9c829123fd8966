''' <summary>
''' Carries seven values for one record: an Int32, a Byte code, two strings and three Double
''' amounts. It inherits Talledex.UAU.DAL.Info and is exposed to COM through an automatically
''' generated dual interface. The constructor and the overridable properties both write straight to
''' private fields, without validation or calculation. ColumnNames returns a column-name object that
''' each instance builds on first use.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CustasProprietarioDivisaoApuracaoImpostoRetidoInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Leaves the numbers at 0 and CAP_cpdi and HistLanc_cpdi at Nothing until their setters run.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' ValImposto_cpdi is stored as passed and is not computed from ValBase_cpdi and
	''' PorcAliquotaImposto_cpdi. Nothing here derives one amount from the others, so the caller
	''' must keep the three consistent.
	''' </summary>
	Public Sub New(ByVal NumCpda_cpdi As Int32, ByVal TipoImposto_cpdi As Byte, ByVal CAP_cpdi As String, ByVal ValBase_cpdi As Double, ByVal PorcAliquotaImposto_cpdi As Double, ByVal ValImposto_cpdi As Double, ByVal HistLanc_cpdi As String)
		Me.NumCpda_cpdi = NumCpda_cpdi
		Me.TipoImposto_cpdi = TipoImposto_cpdi
		Me.CAP_cpdi = CAP_cpdi
		Me.ValBase_cpdi = ValBase_cpdi
		Me.PorcAliquotaImposto_cpdi = PorcAliquotaImposto_cpdi
		Me.ValImposto_cpdi = ValImposto_cpdi
		Me.HistLanc_cpdi = HistLanc_cpdi
	End Sub

	Private _NumCpda_cpdi As Int32
	Public Overridable Property NumCpda_cpdi() As Int32
		Get
			Return _NumCpda_cpdi
		End Get
		Set(ByVal value As Int32)
		_NumCpda_cpdi = value
		End Set
	End Property

	''' <summary>
	''' Byte accepts only 0 through 255, and the class gives no meaning to any particular code.
	''' </summary>
	Private _TipoImposto_cpdi As Byte
	Public Overridable Property TipoImposto_cpdi() As Byte
		Get
			Return _TipoImposto_cpdi
		End Get
		Set(ByVal value As Byte)
		_TipoImposto_cpdi = value
		End Set
	End Property

	Private _CAP_cpdi As String
	Public Overridable Property CAP_cpdi() As String
		Get
			Return _CAP_cpdi
		End Get
		Set(ByVal value As String)
		_CAP_cpdi = value
		End Set
	End Property

	''' <summary>
	''' The three amounts are Double, so decimal fractions such as 0.1 are held as binary
	''' approximations, and comparisons of sums should allow for rounding.
	''' </summary>
	Private _ValBase_cpdi As Double
	Public Overridable Property ValBase_cpdi() As Double
		Get
			Return _ValBase_cpdi
		End Get
		Set(ByVal value As Double)
		_ValBase_cpdi = value
		End Set
	End Property

	Private _PorcAliquotaImposto_cpdi As Double
	Public Overridable Property PorcAliquotaImposto_cpdi() As Double
		Get
			Return _PorcAliquotaImposto_cpdi
		End Get
		Set(ByVal value As Double)
		_PorcAliquotaImposto_cpdi = value
		End Set
	End Property

	Private _ValImposto_cpdi As Double
	Public Overridable Property ValImposto_cpdi() As Double
		Get
			Return _ValImposto_cpdi
		End Get
		Set(ByVal value As Double)
		_ValImposto_cpdi = value
		End Set
	End Property

	Private _HistLanc_cpdi As String
	Public Overridable Property HistLanc_cpdi() As String
		Get
			Return _HistLanc_cpdi
		End Get
		Set(ByVal value As String)
		_HistLanc_cpdi = value
		End Set
	End Property

	Dim _columnNames As _CustasProprietarioDivisaoApuracaoImpostoRetido.CustasProprietarioDivisaoApuracaoImpostoRetidoColumnNames
	Public Function ColumnNames() As _CustasProprietarioDivisaoApuracaoImpostoRetido.CustasProprietarioDivisaoApuracaoImpostoRetidoColumnNames
		' Creates the column-name object once per instance and returns that same object on every
		' later call.
		If _columnNames Is Nothing Then _columnNames = New _CustasProprietarioDivisaoApuracaoImpostoRetido.CustasProprietarioDivisaoApuracaoImpostoRetidoColumnNames
		Return _columnNames
	End Function

End Class
