' Carries one record's values as a plain data object derived from Info. Its fields fall by name
' into a Cpd group and an Rpd group, each field behind an Overridable property of the same type.
' Values come in through the fifteen-argument constructor or through individual setters after the
' parameterless one, with no validation or derived values anywhere. An AutoDual class interface
' exposes the members to COM clients. ColumnNames builds a CustaProprietarioRecebPtoDivColumnNames
' object once per instance and reuses it.
Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Class CustaProprietarioRecebPtoDivInfo.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class CustaProprietarioRecebPtoDivInfo
	Inherits Info
	 
	''' <summary>
	''' The first five fields share their types (Short, then four Integers) with the Cpd-named
	''' fields in CustasProprietarioContasReceberInfo.
	''' </summary>
	Private _EmpresaCpd_cprd As Short 
	Private _ProdCpd_cprd As Integer 
	Private _NumPerCpd_cprd As Integer 
	Private _CodPesCpd_cprd As Integer 
	Private _NumCpd_cprd As Integer 
	Private _EmpresaRpd_cprd As Short 
	Private _ObraRpd_cprd As String 
	Private _NumVendRpd_cprd As Integer 
	Private _TipoRpd_cprd As String 
	Private _NumParcRpd_cprd As Integer 
	Private _NumRecebRpd_cprd As Integer 
	Private _TipoRpgRpd_cprd As String 
	''' <summary>
	''' NumContRpd_cprd is a Short, unlike the neighbouring Integer numbers, so values outside
	''' -32768 to 32767 cannot be stored in it.
	''' </summary>
	Private _NumContRpd_cprd As Short 
	Private _ParcTypeRpd_cprd As String 
	Private _NumParcGerRpd_cprd As Integer 
	
	''' <summary>
	''' Inicializa uma nova instancia da classe CustaProprietarioRecebPtoDivInfo.
	''' </summary>
	Public Sub New
		' None of these fields is Nullable. After this constructor, numbers read as 0 and strings
		' as Nothing.
		MyBase.New
	End Sub

	''' <summary>
	''' Inicializa uma nova instancia da classe CustaProprietarioRecebPtoDivInfo.
	''' </summary>
	Public Sub New(ByVal EmpresaCpd_cprd As Short, ByVal ProdCpd_cprd As Integer, ByVal NumPerCpd_cprd As Integer, ByVal CodPesCpd_cprd As Integer, ByVal NumCpd_cprd As Integer, ByVal EmpresaRpd_cprd As Short, ByVal ObraRpd_cprd As String, ByVal NumVendRpd_cprd As Integer, ByVal TipoRpd_cprd As String, ByVal NumParcRpd_cprd As Integer, ByVal NumRecebRpd_cprd As Integer, ByVal TipoRpgRpd_cprd As String, ByVal NumContRpd_cprd As Short, ByVal ParcTypeRpd_cprd As String, ByVal NumParcGerRpd_cprd As Integer)
		MyBase.New
		' Arguments are positional, and many adjacent ones share a type. Swapping NumParcRpd_cprd
		' and NumRecebRpd_cprd, both Integer, still compiles but stores them crosswise. Each
		' assignment runs the Overridable setter, and Me keeps the property apart from the
		' same-named parameter.
		Me.EmpresaCpd_cprd = EmpresaCpd_cprd
		Me.ProdCpd_cprd = ProdCpd_cprd
		Me.NumPerCpd_cprd = NumPerCpd_cprd
		Me.CodPesCpd_cprd = CodPesCpd_cprd
		Me.NumCpd_cprd = NumCpd_cprd
		Me.EmpresaRpd_cprd = EmpresaRpd_cprd
		Me.ObraRpd_cprd = ObraRpd_cprd
		Me.NumVendRpd_cprd = NumVendRpd_cprd
		Me.TipoRpd_cprd = TipoRpd_cprd
		Me.NumParcRpd_cprd = NumParcRpd_cprd
		Me.NumRecebRpd_cprd = NumRecebRpd_cprd
		Me.TipoRpgRpd_cprd = TipoRpgRpd_cprd
		Me.NumContRpd_cprd = NumContRpd_cprd
		Me.ParcTypeRpd_cprd = ParcTypeRpd_cprd
		Me.NumParcGerRpd_cprd = NumParcGerRpd_cprd
	End Sub
	
	Public Overridable Property EmpresaCpd_cprd() As Short
		Get 
			Return _EmpresaCpd_cprd
		End Get
		Set (value As Short)
			_EmpresaCpd_cprd = value
		End Set
	End Property 

	Public Overridable Property ProdCpd_cprd() As Integer
		Get 
			Return _ProdCpd_cprd
		End Get
		Set (value As Integer)
			_ProdCpd_cprd = value
		End Set
	End Property 

	Public Overridable Property NumPerCpd_cprd() As Integer
		Get 
			Return _NumPerCpd_cprd
		End Get
		Set (value As Integer)
			_NumPerCpd_cprd = value
		End Set
	End Property 

	Public Overridable Property CodPesCpd_cprd() As Integer
		Get 
			Return _CodPesCpd_cprd
		End Get
		Set (value As Integer)
			_CodPesCpd_cprd = value
		End Set
	End Property 

	Public Overridable Property NumCpd_cprd() As Integer
		Get 
			Return _NumCpd_cprd
		End Get
		Set (value As Integer)
			_NumCpd_cprd = value
		End Set
	End Property 

	Public Overridable Property EmpresaRpd_cprd() As Short
		Get 
			Return _EmpresaRpd_cprd
		End Get
		Set (value As Short)
			_EmpresaRpd_cprd = value
		End Set
	End Property 

	Public Overridable Property ObraRpd_cprd() As String
		Get 
			Return _ObraRpd_cprd
		End Get
		Set (value As String)
			_ObraRpd_cprd = value
		End Set
	End Property 

	Public Overridable Property NumVendRpd_cprd() As Integer
		Get 
			Return _NumVendRpd_cprd
		End Get
		Set (value As Integer)
			_NumVendRpd_cprd = value
		End Set
	End Property 

	Public Overridable Property TipoRpd_cprd() As String
		Get 
			Return _TipoRpd_cprd
		End Get
		Set (value As String)
			_TipoRpd_cprd = value
		End Set
	End Property 

	Public Overridable Property NumParcRpd_cprd() As Integer
		Get 
			Return _NumParcRpd_cprd
		End Get
		Set (value As Integer)
			_NumParcRpd_cprd = value
		End Set
	End Property 

	Public Overridable Property NumRecebRpd_cprd() As Integer
		Get 
			Return _NumRecebRpd_cprd
		End Get
		Set (value As Integer)
			_NumRecebRpd_cprd = value
		End Set
	End Property 

	Public Overridable Property TipoRpgRpd_cprd() As String
		Get 
			Return _TipoRpgRpd_cprd
		End Get
		Set (value As String)
			_TipoRpgRpd_cprd = value
		End Set
	End Property 

	Public Overridable Property NumContRpd_cprd() As Short
		Get 
			Return _NumContRpd_cprd
		End Get
		Set (value As Short)
			_NumContRpd_cprd = value
		End Set
	End Property 

	Public Overridable Property ParcTypeRpd_cprd() As String
		Get 
			Return _ParcTypeRpd_cprd
		End Get
		Set (value As String)
			_ParcTypeRpd_cprd = value
		End Set
	End Property 

	Public Overridable Property NumParcGerRpd_cprd() As Integer
		Get 
			Return _NumParcGerRpd_cprd
		End Get
		Set (value As Integer)
			_NumParcGerRpd_cprd = value
		End Set
	End Property 

	Public Function ColumnNames() As _CustaProprietarioRecebPtoDiv.CustaProprietarioRecebPtoDivColumnNames
		' The Static local is kept per instance. The null check creates the names object on the
		' first call, and every later call on this object returns that same reference.
		Static cachedColumnNames As _CustaProprietarioRecebPtoDiv.CustaProprietarioRecebPtoDivColumnNames
		If (Object.ReferenceEquals(cachedColumnNames, Nothing)) Then
			cachedColumnNames = New _CustaProprietarioRecebPtoDiv.CustaProprietarioRecebPtoDivColumnNames
		End If
		Return cachedColumnNames
	End Function

End Class
