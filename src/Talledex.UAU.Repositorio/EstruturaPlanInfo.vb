' Holds the twelve values of one record in overridable properties, each backed by a private field,
' and exposes them to COM through an automatically generated dual interface. An instance is filled
' either by assigning properties after the empty constructor or by passing every value to the full
' constructor, whose parameters follow the property order. Qtde_ep, Anexos_ep and DataCad_ep keep
' Nullable storage, so their getters throw until assigned. ColumnNames builds one column-name
' object on demand and keeps it for the instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM generate an interface from the public members, inherited ones included, so
''' adding, removing or reordering them changes what early-bound COM clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EstruturaPlanInfo
	Inherits Info

#Region "Construtores"

	''' <summary>
	''' Fields stay at their defaults: strings are Nothing, numbers zero, Mes_ep is Date.MinValue,
	''' and the three Nullable fields are empty.
	''' </summary>
	Public Sub New()
	End Sub

	Public Sub New( Empresa_ep As Short, Obra_ep As String, Item_ep As String, Mes_ep As Date, Serv_ep As String, Prod_ep As Integer, Contrato_ep As Integer, Sequencia_ep As String, Qtde_ep As Double, Usuario_ep As String, Anexos_ep As Byte, DataCad_ep As Date )
		' Assigning through the Overridable properties means a subclass override runs here, before
		' that subclass's own constructor body.
		Me.Empresa_ep = Empresa_ep
		Me.Obra_ep = Obra_ep
		Me.Item_ep = Item_ep
		Me.Mes_ep = Mes_ep
		Me.Serv_ep = Serv_ep
		Me.Prod_ep = Prod_ep
		Me.Contrato_ep = Contrato_ep
		Me.Sequencia_ep = Sequencia_ep
		Me.Qtde_ep = Qtde_ep
		Me.Usuario_ep = Usuario_ep
		Me.Anexos_ep = Anexos_ep
		Me.DataCad_ep = DataCad_ep
	End Sub

#End Region

#Region "Propriedades"

	Private _Empresa_ep As Short
	Public Overridable Property Empresa_ep As Short
		Get
			Return _Empresa_ep
		End Get
		Set(ByVal value As Short)
			_Empresa_ep = value
		End Set
	End Property

	Private _Obra_ep As String
	Public Overridable Property Obra_ep As String
		Get
			Return _Obra_ep
		End Get
		Set(ByVal value As String)
			_Obra_ep = value
		End Set
	End Property

	Private _Item_ep As String
	Public Overridable Property Item_ep As String
		Get
			Return _Item_ep
		End Get
		Set(ByVal value As String)
			_Item_ep = value
		End Set
	End Property

	Private _Mes_ep As Date
	Public Overridable Property Mes_ep As Date
		Get
			Return _Mes_ep
		End Get
		Set(ByVal value As Date)
			_Mes_ep = value
		End Set
	End Property

	Private _Serv_ep As String
	Public Overridable Property Serv_ep As String
		Get
			Return _Serv_ep
		End Get
		Set(ByVal value As String)
			_Serv_ep = value
		End Set
	End Property

	Private _Prod_ep As Integer
	Public Overridable Property Prod_ep As Integer
		Get
			Return _Prod_ep
		End Get
		Set(ByVal value As Integer)
			_Prod_ep = value
		End Set
	End Property

	Private _Contrato_ep As Integer
	Public Overridable Property Contrato_ep As Integer
		Get
			Return _Contrato_ep
		End Get
		Set(ByVal value As Integer)
			_Contrato_ep = value
		End Set
	End Property

	Private _Sequencia_ep As String
	Public Overridable Property Sequencia_ep As String
		Get
			Return _Sequencia_ep
		End Get
		Set(ByVal value As String)
			_Sequencia_ep = value
		End Set
	End Property

	''' <summary>
	''' Reading Qtde_ep before any assignment throws InvalidOperationException from .Value; once
	''' set, the field cannot be emptied again through this property.
	''' </summary>
	Private _Qtde_ep As Nullable(Of Double)
	Public Overridable Property Qtde_ep As Double
		Get
			Return _Qtde_ep.Value
		End Get
		Set(ByVal value As Double)
			_Qtde_ep = value
		End Set
	End Property

	Private _Usuario_ep As String
	Public Overridable Property Usuario_ep As String
		Get
			Return _Usuario_ep
		End Get
		Set(ByVal value As String)
			_Usuario_ep = value
		End Set
	End Property

	Private _Anexos_ep As Nullable(Of Byte)
	Public Overridable Property Anexos_ep As Byte
		Get
			Return _Anexos_ep.Value
		End Get
		Set(ByVal value As Byte)
			_Anexos_ep = value
		End Set
	End Property

	Private _DataCad_ep As Nullable(Of Date)
	Public Overridable Property DataCad_ep As Date
		Get
			Return _DataCad_ep.Value
		End Get
		Set(ByVal value As Date)
			_DataCad_ep = value
		End Set
	End Property

#End Region

#Region " ColumnNames "

	Private _columnNames As _EstruturaPlan.EstruturaPlanColumnNames
	''' <summary>
	''' Retorna um objeto <see cref="_EstruturaPlan.EstruturaPlanColumnNames"/>
	''' </summary>
	Public Function ColumnNames() As _EstruturaPlan.EstruturaPlanColumnNames
		' The first call creates the object with its parameterless constructor, and later calls on
		' the same instance return that one; no lock guards the check.
		If (_columnNames Is Nothing) Then _columnNames = New _EstruturaPlan.EstruturaPlanColumnNames()
		Return _columnNames
	End Function

#End Region

End Class
