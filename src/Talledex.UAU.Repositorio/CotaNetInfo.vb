' Holds the values of one record as a plain data object built on Info, with each private field
' read and written through an Overridable property of matching type. Callers either fill it in one
' step through the full constructor or start from the parameterless one and set properties one at
' a time; no member checks the values or links them to each other. The AutoDual class interface
' also exposes the public members to COM clients. ColumnNames returns a CotaNetColumnNames object
' that is built once per instance and then reused.
Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Class CotaNetInfo.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class CotaNetInfo
	Inherits Info
	 
	Private _Empresa_ctn As Short 
	Private _NumCot_ctn As Integer 
	Private _DataGer_ctn As DateTime 
	Private _Usuario_ctn As String 
	Private _Site_ctn As Integer 
	Private _LoginUsr_ctn As String 
	''' <summary>
	''' Four fields here are Nullable, but their properties take and return plain Short or Byte, so
	''' each stays empty only until something assigns it.
	''' </summary>
	Private _PrazoCotaNet_ctn As Nullable(Of Short) 
	Private _ComentariosNet_ctn As String 
	Private _AvisoCotaNet_ctn As Nullable(Of Short) 
	Private _LiberarCotaNet_ctn As Nullable(Of Byte) 
	Private _PrazoCompraNet_ctn As Nullable(Of Short) 
	Private _CasaDecQtde_Ctn As Byte 
	Private _CasaDecPreco_Ctn As Byte 
	
	''' <summary>
	''' Inicializa uma nova instancia da classe CotaNetInfo.
	''' </summary>
	Public Sub New
		' Every field keeps its default: numbers are 0, strings are Nothing, DataGer_ctn is
		' DateTime.MinValue, and the four Nullable fields are empty.
		MyBase.New
	End Sub

	''' <summary>
	''' Inicializa uma nova instancia da classe CotaNetInfo.
	''' </summary>
	Public Sub New(ByVal Empresa_ctn As Short, ByVal NumCot_ctn As Integer, ByVal DataGer_ctn As DateTime, ByVal Usuario_ctn As String, ByVal Site_ctn As Integer, ByVal LoginUsr_ctn As String, ByVal PrazoCotaNet_ctn As Short, ByVal ComentariosNet_ctn As String, ByVal AvisoCotaNet_ctn As Short, ByVal LiberarCotaNet_ctn As Byte, ByVal PrazoCompraNet_ctn As Short, ByVal CasaDecQtde_Ctn As Byte, ByVal CasaDecPreco_Ctn As Byte)
		MyBase.New
		' Each assignment goes through the Overridable property, so a subclass override of a
		' setter also runs during construction. The Me prefix tells the property apart from the
		' parameter of the same name; without it the parameter would be assigned to itself.
		Me.Empresa_ctn = Empresa_ctn
		Me.NumCot_ctn = NumCot_ctn
		Me.DataGer_ctn = DataGer_ctn
		Me.Usuario_ctn = Usuario_ctn
		Me.Site_ctn = Site_ctn
		Me.LoginUsr_ctn = LoginUsr_ctn
		' The setter wraps the Short argument into the Nullable field, so none of the four
		' Nullable fields is empty after this constructor.
		Me.PrazoCotaNet_ctn = PrazoCotaNet_ctn
		Me.ComentariosNet_ctn = ComentariosNet_ctn
		Me.AvisoCotaNet_ctn = AvisoCotaNet_ctn
		Me.LiberarCotaNet_ctn = LiberarCotaNet_ctn
		Me.PrazoCompraNet_ctn = PrazoCompraNet_ctn
		Me.CasaDecQtde_Ctn = CasaDecQtde_Ctn
		Me.CasaDecPreco_Ctn = CasaDecPreco_Ctn
	End Sub
	
	Public Overridable Property Empresa_ctn() As Short
		Get 
			Return _Empresa_ctn
		End Get
		Set (value As Short)
			_Empresa_ctn = value
		End Set
	End Property 

	Public Overridable Property NumCot_ctn() As Integer
		Get 
			Return _NumCot_ctn
		End Get
		Set (value As Integer)
			_NumCot_ctn = value
		End Set
	End Property 

	Public Overridable Property DataGer_ctn() As DateTime
		Get 
			Return _DataGer_ctn
		End Get
		Set (value As DateTime)
			_DataGer_ctn = value
		End Set
	End Property 

	Public Overridable Property Usuario_ctn() As String
		Get 
			Return _Usuario_ctn
		End Get
		Set (value As String)
			_Usuario_ctn = value
		End Set
	End Property 

	Public Overridable Property Site_ctn() As Integer
		Get 
			Return _Site_ctn
		End Get
		Set (value As Integer)
			_Site_ctn = value
		End Set
	End Property 

	Public Overridable Property LoginUsr_ctn() As String
		Get 
			Return _LoginUsr_ctn
		End Get
		Set (value As String)
			_LoginUsr_ctn = value
		End Set
	End Property 

	Public Overridable Property PrazoCotaNet_ctn() As Short
		Get 
			' Converts the Nullable field to Short on the way out. If it was never set, as after
			' the parameterless constructor, converting the empty Nullable raises
			' InvalidOperationException.
			Return _PrazoCotaNet_ctn
		End Get 
		Set (value As Short) 
			_PrazoCotaNet_ctn = value
		End Set 
	End Property 

	Public Overridable Property ComentariosNet_ctn() As String
		Get 
			Return _ComentariosNet_ctn
		End Get
		Set (value As String)
			_ComentariosNet_ctn = value
		End Set
	End Property 

	Public Overridable Property AvisoCotaNet_ctn() As Short
		Get 
			Return _AvisoCotaNet_ctn
		End Get 
		Set (value As Short) 
			_AvisoCotaNet_ctn = value
		End Set 
	End Property 

	Public Overridable Property LiberarCotaNet_ctn() As Byte
		Get 
			Return _LiberarCotaNet_ctn
		End Get 
		Set (value As Byte) 
			_LiberarCotaNet_ctn = value
		End Set 
	End Property 

	Public Overridable Property PrazoCompraNet_ctn() As Short
		Get 
			Return _PrazoCompraNet_ctn
		End Get 
		Set (value As Short) 
			_PrazoCompraNet_ctn = value
		End Set 
	End Property 

	Public Overridable Property CasaDecQtde_Ctn() As Byte
		Get 
			Return _CasaDecQtde_Ctn
		End Get
		Set (value As Byte)
			_CasaDecQtde_Ctn = value
		End Set
	End Property 

	Public Overridable Property CasaDecPreco_Ctn() As Byte
		Get 
			Return _CasaDecPreco_Ctn
		End Get
		Set (value As Byte)
			_CasaDecPreco_Ctn = value
		End Set
	End Property 

	Public Function ColumnNames() As _CotaNet.CotaNetColumnNames
		' A Static local in an instance method is kept per object. The first call on each
		' CotaNetInfo creates the names object, and later calls on that same object return the
		' same reference.
		Static cachedColumnNames As _CotaNet.CotaNetColumnNames
		If (Object.ReferenceEquals(cachedColumnNames, Nothing)) Then
			cachedColumnNames = New _CotaNet.CotaNetColumnNames
		End If
		Return cachedColumnNames
	End Function

End Class
