Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EstruturaPlanTotalInfo
	Inherits Info

#Region "Construtores"

	''' <summary>
	''' After this constructor, Tipo_ept reads as 0, while Qtde_ept and Anexos_ept throw on read
	''' until they are assigned.
	''' </summary>
	Public Sub New()
	End Sub

	Public Sub New( Empresa_ept As Short, Obra_ept As String, Item_ept As String, Serv_ept As String, Prod_ept As Integer, Contrato_ept As Integer, Sequencia_ept As String, CodItem_ept As String, Tipo_ept As Byte, Qtde_ept As Double, Anexos_ept As Byte )
		' Every property is set here, so an object built this way cannot throw from the Nullable
		' getters; each assignment goes through the Overridable setter.
		Me.Empresa_ept = Empresa_ept
		Me.Obra_ept = Obra_ept
		Me.Item_ept = Item_ept
		Me.Serv_ept = Serv_ept
		Me.Prod_ept = Prod_ept
		Me.Contrato_ept = Contrato_ept
		Me.Sequencia_ept = Sequencia_ept
		Me.CodItem_ept = CodItem_ept
		Me.Tipo_ept = Tipo_ept
		Me.Qtde_ept = Qtde_ept
		Me.Anexos_ept = Anexos_ept
	End Sub

#End Region

#Region "Propriedades"

	Private _Empresa_ept As Short
	Public Overridable Property Empresa_ept As Short
		Get
			Return _Empresa_ept
		End Get
		Set(ByVal value As Short)
			_Empresa_ept = value
		End Set
	End Property

	Private _Obra_ept As String
	Public Overridable Property Obra_ept As String
		Get
			Return _Obra_ept
		End Get
		Set(ByVal value As String)
			_Obra_ept = value
		End Set
	End Property

	Private _Item_ept As String
	Public Overridable Property Item_ept As String
		Get
			Return _Item_ept
		End Get
		Set(ByVal value As String)
			_Item_ept = value
		End Set
	End Property

	Private _Serv_ept As String
	Public Overridable Property Serv_ept As String
		Get
			Return _Serv_ept
		End Get
		Set(ByVal value As String)
			_Serv_ept = value
		End Set
	End Property

	Private _Prod_ept As Integer
	Public Overridable Property Prod_ept As Integer
		Get
			Return _Prod_ept
		End Get
		Set(ByVal value As Integer)
			_Prod_ept = value
		End Set
	End Property

	Private _Contrato_ept As Integer
	Public Overridable Property Contrato_ept As Integer
		Get
			Return _Contrato_ept
		End Get
		Set(ByVal value As Integer)
			_Contrato_ept = value
		End Set
	End Property

	Private _Sequencia_ept As String
	Public Overridable Property Sequencia_ept As String
		Get
			Return _Sequencia_ept
		End Get
		Set(ByVal value As String)
			_Sequencia_ept = value
		End Set
	End Property

	Private _CodItem_ept As String
	Public Overridable Property CodItem_ept As String
		Get
			Return _CodItem_ept
		End Get
		Set(ByVal value As String)
			_CodItem_ept = value
		End Set
	End Property

	Private _Tipo_ept As Byte
	Public Overridable Property Tipo_ept As Byte
		Get
			Return _Tipo_ept
		End Get
		Set(ByVal value As Byte)
			_Tipo_ept = value
		End Set
	End Property

	''' <summary>
	''' The public type is Double, not Nullable, so once a value is stored a caller has no way to
	''' put the field back to empty.
	''' </summary>
	Private _Qtde_ept As Nullable(Of Double)
	Public Overridable Property Qtde_ept As Double
		Get
			Return _Qtde_ept.Value
		End Get
		Set(ByVal value As Double)
			_Qtde_ept = value
		End Set
	End Property

	Private _Anexos_ept As Nullable(Of Byte)
	Public Overridable Property Anexos_ept As Byte
		Get
			' Throws InvalidOperationException while _Anexos_ept is still Nothing.
			Return _Anexos_ept.Value
		End Get
		Set(ByVal value As Byte)
			_Anexos_ept = value
		End Set
	End Property

#End Region

#Region " ColumnNames "

	Private _columnNames As _EstruturaPlanTotal.EstruturaPlanTotalColumnNames
	''' <summary>
	''' Retorna um objeto <see cref="_EstruturaPlanTotal.EstruturaPlanTotalColumnNames"/>
	''' </summary>
	Public Function ColumnNames() As _EstruturaPlanTotal.EstruturaPlanTotalColumnNames
		' Created once with its parameterless constructor on first use; later calls on this
		' instance return the same object.
		If (_columnNames Is Nothing) Then _columnNames = New _EstruturaPlanTotal.EstruturaPlanTotalColumnNames()
		Return _columnNames
	End Function

#End Region

End Class
