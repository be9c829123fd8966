''' <summary>
''' Holds five values in private fields behind Overridable properties that store and return them
''' unchanged; an object is built empty, with all fields at 0, or from a constructor taking all
''' five. ColumnNames lazily creates and caches one column-names object per instance, and the
''' AutoDual attribute exposes the public members to COM through an interface laid out in member
''' order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoCPRBNotasFiscaisInfo
	Inherits Talledex.UAU.DAL.Info

	Private _Num_ApCprbNF As Integer
	Private _NumApCprbD_ApCprbNF As Integer
	Private _EmpresaNF_ApCprbNF As Int16
	Private _NumNF_ApCprbNF As Integer
	Private _ValorTotNota_ApCprbNF As Double

	Public Sub New()
	End Sub

	Public Sub New(ByVal Num_ApCprbNF As Integer, ByVal NumApCprbD_ApCprbNF As Integer, ByVal EmpresaNF_ApCprbNF As Int16, ByVal NumNF_ApCprbNF As Integer, ByVal ValorTotNota_ApCprbNF As Double)
		' Assigns through the Overridable properties, so a derived setter override runs during
		' construction.
		Me.Num_ApCprbNF = Num_ApCprbNF
		Me.NumApCprbD_ApCprbNF = NumApCprbD_ApCprbNF
		Me.EmpresaNF_ApCprbNF = EmpresaNF_ApCprbNF
		Me.NumNF_ApCprbNF = NumNF_ApCprbNF
		Me.ValorTotNota_ApCprbNF = ValorTotNota_ApCprbNF
	End Sub

	Public Overridable Property Num_ApCprbNF() As Integer
		Get
			Return _Num_ApCprbNF
		End Get
		Set(ByVal value As Integer)
			_Num_ApCprbNF = value
		End Set
	End Property

	Public Overridable Property NumApCprbD_ApCprbNF() As Integer
		Get
			Return _NumApCprbD_ApCprbNF
		End Get
		Set(ByVal value As Integer)
			_NumApCprbD_ApCprbNF = value
		End Set
	End Property

	Public Overridable Property EmpresaNF_ApCprbNF() As Int16
		Get
			Return _EmpresaNF_ApCprbNF
		End Get
		Set(ByVal value As Int16)
			_EmpresaNF_ApCprbNF = value
		End Set
	End Property

	Public Overridable Property NumNF_ApCprbNF() As Integer
		Get
			Return _NumNF_ApCprbNF
		End Get
		Set(ByVal value As Integer)
			_NumNF_ApCprbNF = value
		End Set
	End Property

	Public Overridable Property ValorTotNota_ApCprbNF() As Double
		Get
			Return _ValorTotNota_ApCprbNF
		End Get
		Set(ByVal value As Double)
			_ValorTotNota_ApCprbNF = value
		End Set
	End Property

       Private _ColumnNames As _ApuracaoCPRBNotasFiscais.ApuracaoCPRBNotasFiscaisColumnNames
	Public Function ColumnNames() As _ApuracaoCPRBNotasFiscais.ApuracaoCPRBNotasFiscaisColumnNames
		' Builds the object only on the first call; later calls return the cached one.
		If _ColumnNames Is Nothing Then _ColumnNames = New _ApuracaoCPRBNotasFiscais.ApuracaoCPRBNotasFiscaisColumnNames()
           Return _ColumnNames
	End Function

End Class
