' A data object on Info whose six fields are plain Short or Integer values, each behind an
' Overridable property, with no validation. It is COM-visible through an AutoDual class interface.
' ColumnNames returns a CustaProprietarioCustaImovelColumnNames object that is created once per
' instance.
Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Class CustaProprietarioCustaImovelInfo.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class CustaProprietarioCustaImovelInfo
	Inherits Info
	 
	Private _Empresa_cpci As Short 
	Private _Prod_cpci As Integer 
	Private _NumPer_cpci As Integer 
	Private _CodPesCpd_cpci As Integer 
	Private _NumCpd_cpci As Integer 
	Private _NumCim_cpci As Integer 
	
	''' <summary>
	''' Inicializa uma nova instancia da classe CustaProprietarioCustaImovelInfo.
	''' </summary>
	Public Sub New
		' No field here is Nullable or a string, so after this constructor every property reads
		' back as 0 and can be read safely at any time.
		MyBase.New
	End Sub

	''' <summary>
	''' Inicializa uma nova instancia da classe CustaProprietarioCustaImovelInfo.
	''' </summary>
	Public Sub New(ByVal Empresa_cpci As Short, ByVal Prod_cpci As Integer, ByVal NumPer_cpci As Integer, ByVal CodPesCpd_cpci As Integer, ByVal NumCpd_cpci As Integer, ByVal NumCim_cpci As Integer)
		MyBase.New
		' Assigns through the Overridable properties, so subclass overrides run. Me is needed
		' because parameters and properties share names. Five arguments are Integer, so passing
		' two of them in the wrong order still compiles.
		Me.Empresa_cpci = Empresa_cpci
		Me.Prod_cpci = Prod_cpci
		Me.NumPer_cpci = NumPer_cpci
		Me.CodPesCpd_cpci = CodPesCpd_cpci
		Me.NumCpd_cpci = NumCpd_cpci
		Me.NumCim_cpci = NumCim_cpci
	End Sub
	
	Public Overridable Property Empresa_cpci() As Short
		Get 
			Return _Empresa_cpci
		End Get
		Set (value As Short)
			_Empresa_cpci = value
		End Set
	End Property 

	Public Overridable Property Prod_cpci() As Integer
		Get 
			Return _Prod_cpci
		End Get
		Set (value As Integer)
			_Prod_cpci = value
		End Set
	End Property 

	Public Overridable Property NumPer_cpci() As Integer
		Get 
			Return _NumPer_cpci
		End Get
		Set (value As Integer)
			_NumPer_cpci = value
		End Set
	End Property 

	Public Overridable Property CodPesCpd_cpci() As Integer
		Get 
			Return _CodPesCpd_cpci
		End Get
		Set (value As Integer)
			_CodPesCpd_cpci = value
		End Set
	End Property 

	Public Overridable Property NumCpd_cpci() As Integer
		Get 
			Return _NumCpd_cpci
		End Get
		Set (value As Integer)
			_NumCpd_cpci = value
		End Set
	End Property 

	Public Overridable Property NumCim_cpci() As Integer
		Get 
			Return _NumCim_cpci
		End Get
		Set (value As Integer)
			_NumCim_cpci = value
		End Set
	End Property 

	Public Function ColumnNames() As _CustaProprietarioCustaImovel.CustaProprietarioCustaImovelColumnNames
		' Cached per object: the first call on an instance creates it, and later calls on that
		' instance return the same reference.
		Static cachedColumnNames As _CustaProprietarioCustaImovel.CustaProprietarioCustaImovelColumnNames
		If (Object.ReferenceEquals(cachedColumnNames, Nothing)) Then
			cachedColumnNames = New _CustaProprietarioCustaImovel.CustaProprietarioCustaImovelColumnNames
		End If
		Return cachedColumnNames
	End Function

End Class
