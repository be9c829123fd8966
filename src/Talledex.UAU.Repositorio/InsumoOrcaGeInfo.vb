' Holds one record's seven values as plain read/write properties with no validation. They can be
' filled one by one after the parameterless constructor, or all at once through the seven-argument
' one. Every property is backed by a non-nullable value type or a String, so on a fresh instance
' the numeric properties read zero and the strings read Nothing, with no exceptions. ColumnNames
' hands out a column-names object from the _InsumoOrcaGe namespace, created on the first call and
' reused for the life of the instance.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual has COM generate a dual class interface, so COM clients can call these members by early
''' binding or through IDispatch.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsumoOrcaGeInfo
	Inherits Talledex.UAU.DAL.Info

#Region "Construtores"

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Each value is assigned through its Overridable property rather than straight to the field,
	''' so a subclass that overrides a setter has that override run during construction.
	''' </summary>
	Public Sub New(Empresa_insO As Short, Obra_insO As String, CodOrc_insO As Integer, CodIns_insO As String, CodUn_InsO As String, NumGe_InsO As Integer, TipoControle_InsO As Byte)
		MyBase.New()
		Me.Empresa_insO = Empresa_insO
		Me.Obra_insO = Obra_insO
		Me.CodOrc_insO = CodOrc_insO
		Me.CodIns_insO = CodIns_insO
		Me.CodUn_InsO = CodUn_InsO
		Me.NumGe_InsO = NumGe_InsO
		Me.TipoControle_InsO = TipoControle_InsO
	End Sub

#End Region

#Region "Propriedades"

	Public Overridable Property Empresa_insO() As Short
		Get
			Return _Empresa_insO
		End Get
		Set(ByVal value As Short)
			_Empresa_insO = value
		End Set
	End Property
	Private _Empresa_insO As Short

	Public Overridable Property Obra_insO() As String
		Get
			Return _Obra_insO
		End Get
		Set(ByVal value As String)
			_Obra_insO = value
		End Set
	End Property
	Private _Obra_insO As String

	Public Overridable Property CodOrc_insO() As Integer
		Get
			Return _CodOrc_insO
		End Get
		Set(ByVal value As Integer)
			_CodOrc_insO = value
		End Set
	End Property
	Private _CodOrc_insO As Integer

	Public Overridable Property CodIns_insO() As String
		Get
			Return _CodIns_insO
		End Get
		Set(ByVal value As String)
			_CodIns_insO = value
		End Set
	End Property
	Private _CodIns_insO As String

	Public Overridable Property CodUn_InsO() As String
		Get
			Return _CodUn_InsO
		End Get
		Set(ByVal value As String)
			_CodUn_InsO = value
		End Set
	End Property
	Private _CodUn_InsO As String

	Public Overridable Property NumGe_InsO() As Integer
		Get
			Return _NumGe_InsO
		End Get
		Set(ByVal value As Integer)
			_NumGe_InsO = value
		End Set
	End Property
	Private _NumGe_InsO As Integer

	Public Overridable Property TipoControle_InsO() As Byte
		Get
			Return _TipoControle_InsO
		End Get
		Set(ByVal value As Byte)
			_TipoControle_InsO = value
		End Set
	End Property
	Private _TipoControle_InsO As Byte

#End Region

#Region "Nomes de Colunas"

	''' <summary>
	''' Lazy creation: the first call stores a new column-names object in the private field, and
	''' later calls return that same object.
	''' </summary>
	Public Function ColumnNames() As Talledex.UAU.Repositorio._InsumoOrcaGe.InsumoOrcaGeColumnNames
		If Me._InsumoOrcaGeColumnNames Is Nothing Then
			Me._InsumoOrcaGeColumnNames = New Talledex.UAU.Repositorio._InsumoOrcaGe.InsumoOrcaGeColumnNames
		End If
		Return Me._InsumoOrcaGeColumnNames
	End Function

	Private _InsumoOrcaGeColumnNames As Talledex.UAU.Repositorio._InsumoOrcaGe.InsumoOrcaGeColumnNames

#End Region

End Class
