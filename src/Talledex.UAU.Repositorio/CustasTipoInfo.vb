''' <summary>
''' Holds one record of twelve values: an Int32 number, a description string, a Date, a user string
''' and eight Byte values. Seven of the Byte values sit in plain fields and read as 0 when unset.
''' CobrarCorrecao_Ctp is kept in a Nullable field and throws on read until written. The class
''' inherits Talledex.UAU.DAL.Info, is exposed to COM as an automatically generated dual interface,
''' and returns a column-name object that each instance builds on first use.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CustasTipoInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Leaves CobrarCorrecao_Ctp empty, so reading it throws InvalidOperationException until it is
	''' set. The other fields read as 0, Nothing or Date.MinValue.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Eight Byte arguments run in a row from CobrarTxAdm_Ctp to RepassarLocador_Ctp, so an
	''' ordering mistake compiles silently. AtInat_Ctp sits between CobrarImposto_Ctp and
	''' CobrarCorrecao_Ctp rather than at the end.
	''' </summary>
	Public Sub New(ByVal Num_Ctp As Int32, ByVal Descr_Ctp As String, ByVal DataCad_Ctp As Date, ByVal UsrCad_Ctp As String, ByVal CobrarTxAdm_Ctp As Byte, ByVal CobrarJuros_Ctp As Byte, ByVal CobrarMulta_Ctp As Byte, ByVal CobrarImposto_Ctp As Byte, ByVal AtInat_Ctp As Byte, ByVal CobrarCorrecao_Ctp As Byte, ByVal CobrarCPMF_Ctp As Byte, ByVal RepassarLocador_Ctp As Byte)
		Me.Num_Ctp = Num_Ctp
		Me.Descr_Ctp = Descr_Ctp
		Me.DataCad_Ctp = DataCad_Ctp
		Me.UsrCad_Ctp = UsrCad_Ctp
		Me.CobrarTxAdm_Ctp = CobrarTxAdm_Ctp
		Me.CobrarJuros_Ctp = CobrarJuros_Ctp
		Me.CobrarMulta_Ctp = CobrarMulta_Ctp
		Me.CobrarImposto_Ctp = CobrarImposto_Ctp
		Me.AtInat_Ctp = AtInat_Ctp
		Me.CobrarCorrecao_Ctp = CobrarCorrecao_Ctp
		Me.CobrarCPMF_Ctp = CobrarCPMF_Ctp
		Me.RepassarLocador_Ctp = RepassarLocador_Ctp
	End Sub

	Private _Num_Ctp As Int32
	Public Overridable Property Num_Ctp() As Int32
		Get
			Return _Num_Ctp
		End Get
		Set(ByVal value As Int32)
		_Num_Ctp = value
		End Set
	End Property

	Private _Descr_Ctp As String
	Public Overridable Property Descr_Ctp() As String
		Get
			Return _Descr_Ctp
		End Get
		Set(ByVal value As String)
		_Descr_Ctp = value
		End Set
	End Property

	Private _DataCad_Ctp As Date
	Public Overridable Property DataCad_Ctp() As Date
		Get
			Return _DataCad_Ctp
		End Get
		Set(ByVal value As Date)
		_DataCad_Ctp = value
		End Set
	End Property

	Private _UsrCad_Ctp As String
	Public Overridable Property UsrCad_Ctp() As String
		Get
			Return _UsrCad_Ctp
		End Get
		Set(ByVal value As String)
		_UsrCad_Ctp = value
		End Set
	End Property

	''' <summary>
	''' Byte rather than Boolean, so any value from 0 to 255 is accepted; the same holds for the
	''' other seven Byte properties.
	''' </summary>
	Private _CobrarTxAdm_Ctp As Byte
	Public Overridable Property CobrarTxAdm_Ctp() As Byte
		Get
			Return _CobrarTxAdm_Ctp
		End Get
		Set(ByVal value As Byte)
		_CobrarTxAdm_Ctp = value
		End Set
	End Property

	Private _CobrarJuros_Ctp As Byte
	Public Overridable Property CobrarJuros_Ctp() As Byte
		Get
			Return _CobrarJuros_Ctp
		End Get
		Set(ByVal value As Byte)
		_CobrarJuros_Ctp = value
		End Set
	End Property

	Private _CobrarMulta_Ctp As Byte
	Public Overridable Property CobrarMulta_Ctp() As Byte
		Get
			Return _CobrarMulta_Ctp
		End Get
		Set(ByVal value As Byte)
		_CobrarMulta_Ctp = value
		End Set
	End Property

	Private _CobrarImposto_Ctp As Byte
	Public Overridable Property CobrarImposto_Ctp() As Byte
		Get
			Return _CobrarImposto_Ctp
		End Get
		Set(ByVal value As Byte)
		_CobrarImposto_Ctp = value
		End Set
	End Property

	Private _AtInat_Ctp As Byte
	Public Overridable Property AtInat_Ctp() As Byte
		Get
			Return _AtInat_Ctp
		End Get
		Set(ByVal value As Byte)
		_AtInat_Ctp = value
		End Set
	End Property

	Private _CobrarCorrecao_Ctp As Nullable(Of Byte)
	Public Overridable Property CobrarCorrecao_Ctp() As Byte
		Get
			' Throws InvalidOperationException when no value has been set.
			Return _CobrarCorrecao_Ctp.Value
		End Get
		Set(ByVal value As Byte)
		_CobrarCorrecao_Ctp = value
		End Set
	End Property

	Private _CobrarCPMF_Ctp As Byte
	Public Overridable Property CobrarCPMF_Ctp() As Byte
		Get
			Return _CobrarCPMF_Ctp
		End Get
		Set(ByVal value As Byte)
		_CobrarCPMF_Ctp = value
		End Set
	End Property

	Private _RepassarLocador_Ctp As Byte
	Public Overridable Property RepassarLocador_Ctp() As Byte
		Get
			Return _RepassarLocador_Ctp
		End Get
		Set(ByVal value As Byte)
		_RepassarLocador_Ctp = value
		End Set
	End Property

	Dim _columnNames As _CustasTipo.CustasTipoColumnNames
	Public Function ColumnNames() As _CustasTipo.CustasTipoColumnNames
		' Creates the column-name object on the first call only and keeps it for this instance.
		If _columnNames Is Nothing Then _columnNames = New _CustasTipo.CustasTipoColumnNames
		Return _columnNames
	End Function

End Class
