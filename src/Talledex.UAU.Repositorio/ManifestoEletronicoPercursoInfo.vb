Option Strict On
Option Explicit On

''' <summary>
''' Data object class that maps the 'ManifestoEletronicoPercurso' table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ManifestoEletronicoPercursoInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Fields are Private, so a derived class reaches them only through the Overridable
	''' properties.
	''' </summary>
	Private _Num_mep As Integer
	''' <summary>
	''' Same types as Empresa_me (Int16) and Num_me (Integer) on ManifestoEletronicoInfo; Int16
	''' stops at 32767.
	''' </summary>
	Private _EmpresaMe_mep As Int16
	Private _NumMe_mep As Integer
	''' <summary>
	''' CodNacao_mep and UF_mep are plain strings with no length or value check here; Nothing
	''' and empty strings are stored as given.
	''' </summary>
	Private _CodNacao_mep As String
	Private _UF_mep As String

#Region " Constructors "

	''' <summary>
	''' Creates a new <see cref="ManifestoEletronicoPercursoInfo"/> instance.
	''' </summary>
	Public Sub New()
	End Sub 'New

	''' <summary>
	''' Creates a new <see cref="ManifestoEletronicoPercursoInfo"/> instance.
	''' </summary>
	Public Sub New( _
			ByVal Num_mep As Integer, _
			ByVal EmpresaMe_mep As Int16, _
			ByVal NumMe_mep As Integer, _
			ByVal CodNacao_mep As String, _
			ByVal UF_mep As String)

		' Each assignment calls the Overridable property, so derived overrides run here,
		' before the derived class's initializers.
		Me.Num_mep = Num_mep
		Me.EmpresaMe_mep = EmpresaMe_mep
		Me.NumMe_mep = NumMe_mep
		Me.CodNacao_mep = CodNacao_mep
		Me.UF_mep = UF_mep
	End Sub 'New

#End Region

#Region " Public Properties "

	Public Overridable Property Num_mep() As Integer
		Get
			Return Me._Num_mep
		End Get
		Set(ByVal Value As Integer)
			Me._Num_mep = Value
		End Set
	End Property

	Public Overridable Property EmpresaMe_mep() As Int16
		Get
			Return Me._EmpresaMe_mep
		End Get
		Set(ByVal Value As Int16)
			Me._EmpresaMe_mep = Value
		End Set
	End Property

	Public Overridable Property NumMe_mep() As Integer
		Get
			Return Me._NumMe_mep
		End Get
		Set(ByVal Value As Integer)
			Me._NumMe_mep = Value
		End Set
	End Property

	Public Overridable Property CodNacao_mep() As String
		Get
			Return Me._CodNacao_mep
		End Get
		Set(ByVal Value As String)
			Me._CodNacao_mep = Value
		End Set
	End Property

	Public Overridable Property UF_mep() As String
		Get
			Return Me._UF_mep
		End Get
		Set(ByVal Value As String)
			Me._UF_mep = Value
		End Set
	End Property

#End Region 'Public Properties

	Private _ColumnNames As _ManifestoEletronicoPercurso.ManifestoEletronicoPercursoColumnNames

	''' <summary>
	''' Gets an object containing the names of the table columns.
	''' </summary>
	''' <remarks>
	''' You can use this object to get a column name.
	''' </remarks>
	Public Function ColumnNames() As _ManifestoEletronicoPercurso.ManifestoEletronicoPercursoColumnNames

		' Created on the first call and reused for every later call on this instance.
		If Me._ColumnNames Is Nothing Then
			Me._ColumnNames = New _ManifestoEletronicoPercurso.ManifestoEletronicoPercursoColumnNames()
		End If
		Return Me._ColumnNames
	End Function 'ColumnNames

End Class 'ManifestoEletronicoPercursoInfo
