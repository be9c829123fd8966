Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

''' <summary>
''' Exposed to COM with an AutoDual class interface built from its public members. Adding, removing
''' or reordering public members changes the interface that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class ItensMedicaoInfo
	Inherits Info
	
#Region " Fields "
	
	''' <summary>
	''' Guarda o campo Empresa_Item da tabela ItensMedicao
	''' </summary>
	Protected _Empresa_Item As Int16
	
	''' <summary>
	''' Guarda o campo Contrato_Item da tabela ItensMedicao
	''' </summary>
	Protected _Contrato_Item As Int32
	
	''' <summary>
	''' Guarda o campo CodMed_Item da tabela ItensMedicao
	''' </summary>
	Protected _CodMed_Item As Int32
	
	''' <summary>
	''' Guarda o campo Ins_Item da tabela ItensMedicao
	''' </summary>
	Protected _Ins_Item As String
	
	''' <summary>
	''' Guarda o campo Qtde_Item da tabela ItensMedicao
	''' </summary>
	Protected _Qtde_Item As Nullable(Of Double)
	
	''' <summary>
	''' Guarda o campo PrecoUnit_Item da tabela ItensMedicao
	''' </summary>
	Protected _PrecoUnit_Item As Nullable(Of Double)
	
	''' <summary>
	''' Guarda o campo Unid_Item da tabela ItensMedicao
	''' </summary>
	Protected _Unid_Item As String
	
	''' <summary>
	''' Guarda o campo Reaj_item da tabela ItensMedicao
	''' </summary>
	Protected _Reaj_item As Nullable(Of Double)
	
	''' <summary>
	''' Guarda o campo Desc_Item da tabela ItensMedicao
	''' </summary>
	Protected _Desc_Item As Nullable(Of Double)
	
	''' <summary>
	''' Guarda o campo ValDiferenca_Item da tabela ItensMedicao
	''' </summary>
	Protected _ValDiferenca_Item As Double
	
	''' <summary>
	''' Guarda o campo Total_Item da tabela ItensMedicao
	''' </summary>
	Protected _Total_Item As Nullable(Of Double)
	
	''' <summary>
	''' Guarda o campo ItensCont_Item da tabela ItensMedicao
	''' </summary>
	Protected _ItensCont_Item As Int16
	
	''' <summary>
	''' Guarda o campo ValDeducaoBaseISS_Item da tabela ItensMedicao
	''' </summary>
	Protected _ValDeducaoBaseISS_Item As Nullable(Of Double)
	
	''' <summary>
	''' Guarda o campo ValDeducaoBaseINSS_Item da tabela ItensMedicao
	''' </summary>
	Protected _ValDeducaoBaseINSS_Item As Nullable(Of Double)
	
#End Region
	
#Region " Propriedades Gerais "
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Fills every settable column. Total_Item has no parameter and no setter, so it stays without
	''' a value here.
	''' </summary>
	Public Sub New(ByVal Empresa_Item As Short, ByVal Contrato_Item As Integer, ByVal CodMed_Item As Integer, ByVal Ins_Item As String, ByVal Qtde_Item As Double, ByVal PrecoUnit_Item As Double, ByVal Unid_Item As String, ByVal Reaj_item As Double, ByVal Desc_Item As Double, ByVal ValDiferenca_Item As Double, ByVal ItensCont_Item As Short, ByVal ValDeducaoBaseISS_Item As Double, ByVal ValDeducaoBaseINSS_Item As Double)
		' The parameterless constructor, and through it the base constructor, runs before any
		' property is assigned.
		Me.New
		Me.Empresa_Item = Empresa_Item
		Me.Contrato_Item = Contrato_Item
		Me.CodMed_Item = CodMed_Item
		Me.Ins_Item = Ins_Item
		Me.Qtde_Item = Qtde_Item
		Me.PrecoUnit_Item = PrecoUnit_Item
		Me.Unid_Item = Unid_Item
		Me.Reaj_item = Reaj_item
		Me.Desc_Item = Desc_Item
		Me.ValDiferenca_Item = ValDiferenca_Item
		Me.ItensCont_Item = ItensCont_Item
		Me.ValDeducaoBaseISS_Item = ValDeducaoBaseISS_Item
		Me.ValDeducaoBaseINSS_Item = ValDeducaoBaseINSS_Item
	End Sub
	
	Public Overridable Property Empresa_Item() As Short
		Get
			Return Me._Empresa_Item
		End Get
		Set
			Me._Empresa_Item = value
		End Set
	End Property
	
	Public Overridable Property Contrato_Item() As Integer
		Get
			Return Me._Contrato_Item
		End Get
		Set
			Me._Contrato_Item = value
		End Set
	End Property
	
	Public Overridable Property CodMed_Item() As Integer
		Get
			Return Me._CodMed_Item
		End Get
		Set
			Me._CodMed_Item = value
		End Set
	End Property
	
	Public Overridable Property Ins_Item() As String
		Get
			Return Me._Ins_Item
		End Get
		Set
			Me._Ins_Item = value
		End Set
	End Property
	
	''' <summary>
	''' The getter converts the nullable field to Double, so the field must hold a value before it
	''' is read. The setter takes a plain Double, so once set through this property the field cannot
	''' go back to no value. The same rule holds for the other nullable columns.
	''' </summary>
	Public Overridable Property Qtde_Item() As Double
		Get
			Return CType(Me._Qtde_Item,Double)
		End Get
		Set
			Me._Qtde_Item = value
		End Set
	End Property
	
	Public Overridable Property PrecoUnit_Item() As Double
		Get
			Return CType(Me._PrecoUnit_Item,Double)
		End Get
		Set
			Me._PrecoUnit_Item = value
		End Set
	End Property
	
	Public Overridable Property Unid_Item() As String
		Get
			Return Me._Unid_Item
		End Get
		Set
			Me._Unid_Item = value
		End Set
	End Property
	
	Public Overridable Property Reaj_item() As Double
		Get
			Return CType(Me._Reaj_item,Double)
		End Get
		Set
			Me._Reaj_item = value
		End Set
	End Property
	
	Public Overridable Property Desc_Item() As Double
		Get
			Return CType(Me._Desc_Item,Double)
		End Get
		Set
			Me._Desc_Item = value
		End Set
	End Property
	
	''' <summary>
	''' Unlike its neighbours, this column is a plain Double, so it reads 0 when never set.
	''' </summary>
	Public Overridable Property ValDiferenca_Item() As Double
		Get
			Return Me._ValDiferenca_Item
		End Get
		Set
			Me._ValDiferenca_Item = value
		End Set
	End Property
	
	''' <summary>
	''' Read-only and not filled by either constructor. _Total_Item is Protected, so only this class
	''' or a subclass can fill it, and it must hold a value before this getter runs.
	''' </summary>
	Public Overridable ReadOnly Property Total_Item() As Double
		Get
			Return CType(Me._Total_Item,Double)
		End Get
	End Property
	
	Public Overridable Property ItensCont_Item() As Short
		Get
			Return Me._ItensCont_Item
		End Get
		Set
			Me._ItensCont_Item = value
		End Set
	End Property
	
	Public Overridable Property ValDeducaoBaseISS_Item() As Double
		Get
			Return CType(Me._ValDeducaoBaseISS_Item,Double)
		End Get
		Set
			Me._ValDeducaoBaseISS_Item = value
		End Set
	End Property
	
	Public Overridable Property ValDeducaoBaseINSS_Item() As Double
		Get
			Return CType(Me._ValDeducaoBaseINSS_Item,Double)
		End Get
		Set
			Me._ValDeducaoBaseINSS_Item = value
		End Set
	End Property
	
#End Region
	
#Region " ColumnNames "
	
	''' <summary>
	''' Define as todas as colunas da tabela ItensMedicao
	''' </summary>
	Public Function ColumnNames() As _ItensMedicao.ItensMedicaoColumnNames
		
		' Built on the first call and kept on this instance, so every later call returns the same
		' object.
		If _columnNames Is Nothing Then
			_columnNames = New _ItensMedicao.ItensMedicaoColumnNames
			Return _columnNames
		Else
			Return _columnNames
		End If
		
	End Function
	
#End Region
	
#Region " CampoAutoInc "
	''' <summary>
	''' Cache for ColumnNames. It stays Nothing until the first call.
	''' </summary>
	<System.Runtime.CompilerServices.SpecialName()> _
	Private _columnNames As _ItensMedicao.ItensMedicaoColumnNames
#End Region
	
End Class
