' Builds filter handles for the columns of the _Planilha entity and names those columns. A
' WhereClause keeps the entity it was built for and creates a single TearOffWhereParameter the
' first time it is needed. Each column property asks that shared tear-off for its WhereParameter
' once, stores it in a private field, and returns the stored object on every later read.
' ColumnNames gives each column a string constant, and MyFields holds one Field property per
' column. No query is built or run in this code; parameters are only created and cached.
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Planilha
	Inherits SqlClientEntity

#Region "Where Clause"
	<ComVisible(False)>
    Partial Public Class WhereClause

		''' <summary>
		''' Only stores the entity. No parameter objects are made here, because each one is built
		''' the first time its property is read, so an unused column costs nothing.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Every column property reads its parameter through here, so all of them share the one
		''' tear-off this getter creates and reuses. The clause passes itself to the tear-off, which
		''' ties the tear-off to this clause rather than to the entity directly.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The cached field is Nothing only before the first read, so the tear-off is
				' constructed once per clause instance.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "_Empresa_pla_W"
		''' <summary>
		''' This getter sets the pattern every column property below follows. The first read copies
		''' TearOff.Empresa_pla into _Empresa_pla_W, and later reads return that same reference.
		''' Anything set on the returned parameter is therefore still there on the next read, for as
		''' long as this clause lives.
		''' </summary>
		Public ReadOnly Property Empresa_pla() As WhereParameter
			Get
				If IsNothing(_Empresa_pla_W) Then
					_Empresa_pla_W = TearOff.Empresa_pla
				End If
				Return _Empresa_pla_W
			End Get
		End Property
		#End Region	

		#Region "_Obra_pla_W"
		''' <summary>
		''' The lazy fetch works the same as for Empresa_pla, but it is cached in its own field.
		''' Setting a condition on Obra_pla does not touch any other column's parameter.
		''' </summary>
		Public ReadOnly Property Obra_pla() As WhereParameter
			Get
				If IsNothing(_Obra_pla_W) Then
					_Obra_pla_W = TearOff.Obra_pla
				End If
				Return _Obra_pla_W
			End Get
		End Property
		#End Region	

		#Region "_NumOrca_pla_W"
		''' <summary>
		''' The TearOff property runs before the tear-off's NumOrca_pla member is read, so the
		''' tear-off is guaranteed to exist when this getter needs it.
		''' </summary>
		Public ReadOnly Property NumOrca_pla() As WhereParameter
			Get
				If IsNothing(_NumOrca_pla_W) Then
					_NumOrca_pla_W = TearOff.NumOrca_pla
				End If
				Return _NumOrca_pla_W
			End Get
		End Property
		#End Region	

		#Region "_Serv_pla_W"
		Public ReadOnly Property Serv_pla() As WhereParameter
			Get
				If IsNothing(_Serv_pla_W) Then
					_Serv_pla_W = TearOff.Serv_pla
				End If
				Return _Serv_pla_W
			End Get
		End Property
		#End Region	

		#Region "_Item_pla_W"
		Public ReadOnly Property Item_pla() As WhereParameter
			Get
				If IsNothing(_Item_pla_W) Then
					_Item_pla_W = TearOff.Item_pla
				End If
				Return _Item_pla_W
			End Get
		End Property
		#End Region	

		#Region "_Descr_pla_W"
		Public ReadOnly Property Descr_pla() As WhereParameter
			Get
				If IsNothing(_Descr_pla_W) Then
					_Descr_pla_W = TearOff.Descr_pla
				End If
				Return _Descr_pla_W
			End Get
		End Property
		#End Region	

		#Region "_Unid_pla_W"
		Public ReadOnly Property Unid_pla() As WhereParameter
			Get
				If IsNothing(_Unid_pla_W) Then
					_Unid_pla_W = TearOff.Unid_pla
				End If
				Return _Unid_pla_W
			End Get
		End Property
		#End Region	

		#Region "_Prodeq_pla_W"
		Public ReadOnly Property Prodeq_pla() As WhereParameter
			Get
				If IsNothing(_Prodeq_pla_W) Then
					_Prodeq_pla_W = TearOff.Prodeq_pla
				End If
				Return _Prodeq_pla_W
			End Get
		End Property
		#End Region	

		#Region "_Custo_pla_W"
		Public ReadOnly Property Custo_pla() As WhereParameter
			Get
				If IsNothing(_Custo_pla_W) Then
					_Custo_pla_W = TearOff.Custo_pla
				End If
				Return _Custo_pla_W
			End Get
		End Property
		#End Region	

		#Region "_Qdade_pla_W"
		Public ReadOnly Property Qdade_pla() As WhereParameter
			Get
				If IsNothing(_Qdade_pla_W) Then
					_Qdade_pla_W = TearOff.Qdade_pla
				End If
				Return _Qdade_pla_W
			End Get
		End Property
		#End Region	

		#Region "_Dini_pla_W"
		''' <summary>
		''' The clause treats Dini_pla and Dfim_pla as two separate parameters with separate cache
		''' fields. Code that filters both columns must set each one independently.
		''' </summary>
		Public ReadOnly Property Dini_pla() As WhereParameter
			Get
				If IsNothing(_Dini_pla_W) Then
					_Dini_pla_W = TearOff.Dini_pla
				End If
				Return _Dini_pla_W
			End Get
		End Property
		#End Region	

		#Region "_Dfim_pla_W"
		Public ReadOnly Property Dfim_pla() As WhereParameter
			Get
				If IsNothing(_Dfim_pla_W) Then
					_Dfim_pla_W = TearOff.Dfim_pla
				End If
				Return _Dfim_pla_W
			End Get
		End Property
		#End Region	

		#Region "_BDI_pla_W"
		''' <summary>
		''' The getter returns the tear-off's object unchanged. Any column-specific behaviour has to
		''' live in TearOffWhereParameter, not here.
		''' </summary>
		Public ReadOnly Property BDI_pla() As WhereParameter
			Get
				If IsNothing(_BDI_pla_W) Then
					_BDI_pla_W = TearOff.BDI_pla
				End If
				Return _BDI_pla_W
			End Get
		End Property
		#End Region	

		#Region "_CustoPorcent_pla_W"
		Public ReadOnly Property CustoPorcent_pla() As WhereParameter
			Get
				If IsNothing(_CustoPorcent_pla_W) Then
					_CustoPorcent_pla_W = TearOff.CustoPorcent_pla
				End If
				Return _CustoPorcent_pla_W
			End Get
		End Property
		#End Region	

		#Region "_CustoUnitMao_pla_W"
		Public ReadOnly Property CustoUnitMao_pla() As WhereParameter
			Get
				If IsNothing(_CustoUnitMao_pla_W) Then
					_CustoUnitMao_pla_W = TearOff.CustoUnitMao_pla
				End If
				Return _CustoUnitMao_pla_W
			End Get
		End Property
		#End Region	

		#Region "_CustoUnitEquip_pla_W"
		Public ReadOnly Property CustoUnitEquip_pla() As WhereParameter
			Get
				If IsNothing(_CustoUnitEquip_pla_W) Then
					_CustoUnitEquip_pla_W = TearOff.CustoUnitEquip_pla
				End If
				Return _CustoUnitEquip_pla_W
			End Get
		End Property
		#End Region	

		#Region "_CustoUnitMat_pla_W"
		Public ReadOnly Property CustoUnitMat_pla() As WhereParameter
			Get
				If IsNothing(_CustoUnitMat_pla_W) Then
					_CustoUnitMat_pla_W = TearOff.CustoUnitMat_pla
				End If
				Return _CustoUnitMat_pla_W
			End Get
		End Property
		#End Region	

		#Region "_CustoUnitServ_pla_W"
		Public ReadOnly Property CustoUnitServ_pla() As WhereParameter
			Get
				If IsNothing(_CustoUnitServ_pla_W) Then
					_CustoUnitServ_pla_W = TearOff.CustoUnitServ_pla
				End If
				Return _CustoUnitServ_pla_W
			End Get
		End Property
		#End Region	

		#Region "_CustoUnit_pla_W"
		Public ReadOnly Property CustoUnit_pla() As WhereParameter
			Get
				If IsNothing(_CustoUnit_pla_W) Then
					_CustoUnit_pla_W = TearOff.CustoUnit_pla
				End If
				Return _CustoUnit_pla_W
			End Get
		End Property
		#End Region	

		#Region "_CustoTot_pla_W"
		''' <summary>
		''' The cache check is IsNothing on the field, so the parameter is fetched again only if the
		''' tear-off handed back Nothing on an earlier read.
		''' </summary>
		Public ReadOnly Property CustoTot_pla() As WhereParameter
			Get
				If IsNothing(_CustoTot_pla_W) Then
					_CustoTot_pla_W = TearOff.CustoTot_pla
				End If
				Return _CustoTot_pla_W
			End Get
		End Property
		#End Region	

		#Region "_CustoUnitTrans_pla_W"
		''' <summary>
		''' This is the last column that gets a caching property in this class. It works the same
		''' way, through the shared tear-off.
		''' </summary>
		Public ReadOnly Property CustoUnitTrans_pla() As WhereParameter
			Get
				If IsNothing(_CustoUnitTrans_pla_W) Then
					_CustoUnitTrans_pla_W = TearOff.CustoUnitTrans_pla
				End If
				Return _CustoUnitTrans_pla_W
			End Get
		End Property
		#End Region	

		''' <summary>
		''' These are cache slots, one per column, and each starts as Nothing. A getter fills its
		''' slot on the first read, and nothing else in this class assigns to them.
		''' </summary>
		Private _Empresa_pla_W As WhereParameter = Nothing
		Private _Obra_pla_W As WhereParameter = Nothing
		Private _NumOrca_pla_W As WhereParameter = Nothing
		Private _Serv_pla_W As WhereParameter = Nothing
		Private _Item_pla_W As WhereParameter = Nothing
		Private _Descr_pla_W As WhereParameter = Nothing
		Private _Unid_pla_W As WhereParameter = Nothing
		Private _Prodeq_pla_W As WhereParameter = Nothing
		Private _Custo_pla_W As WhereParameter = Nothing
		Private _Qdade_pla_W As WhereParameter = Nothing
		Private _Dini_pla_W As WhereParameter = Nothing
		Private _Dfim_pla_W As WhereParameter = Nothing
		Private _BDI_pla_W As WhereParameter = Nothing
		Private _CustoPorcent_pla_W As WhereParameter = Nothing
		Private _CustoUnitMao_pla_W As WhereParameter = Nothing
		Private _CustoUnitEquip_pla_W As WhereParameter = Nothing
		Private _CustoUnitMat_pla_W As WhereParameter = Nothing
		Private _CustoUnitServ_pla_W As WhereParameter = Nothing
		Private _CustoUnit_pla_W As WhereParameter = Nothing
		Private _CustoTot_pla_W As WhereParameter = Nothing
		Private _CustoUnitTrans_pla_W As WhereParameter = Nothing
		Private _CivilPes_pla_W As WhereParameter = Nothing
		Private _Anexos_Pla_W As WhereParameter = Nothing
		Private _DescrDetalhe_Pla_W As WhereParameter = Nothing
		Private _CodCateg_Pla_W As WhereParameter = Nothing
		Private _ItemQtdeUnid_pla_W As WhereParameter = Nothing
		Private _ItemPai_pla_W As WhereParameter = Nothing
		Private _Agrupador_pla_W As WhereParameter = Nothing
		Private _Totalizador_pla_W As WhereParameter = Nothing
		Private _Integrado_pla_W As WhereParameter = Nothing
		Private _CodExternoInteg_pla_W As WhereParameter = Nothing
		Private _Num_pla_W As WhereParameter = Nothing
		Private _Predecessoras_pla_W As WhereParameter = Nothing

		''' <summary>
		''' The constructor sets this field once, and this class never reassigns it afterwards.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' The field stays Nothing until the TearOff property is first read, directly or through
		''' any column property.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class	

#End Region	

	Partial Public Class PlanilhaColumnNames
	End Class

	''' <summary>
	''' ComVisible(False) keeps this type hidden from COM callers even when the rest of the assembly
	''' is exposed. Each constant's value is spelled exactly like its identifier, so callers get a
	''' compile-checked name instead of a literal string. If a column is renamed in the database,
	''' only the string here needs to change.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
	
		''' <summary>
		''' The constants keep the mixed casing of the real columns, such as Anexos_Pla against
		''' Empresa_pla. Any code that compares column names case-sensitively depends on these exact
		''' spellings.
		''' </summary>
		Public Const Empresa_pla As String = "Empresa_pla"
		Public Const Obra_pla As String = "Obra_pla"
		Public Const NumOrca_pla As String = "NumOrca_pla"
		Public Const Serv_pla As String = "Serv_pla"
		Public Const Item_pla As String = "Item_pla"
		Public Const Descr_pla As String = "Descr_pla"
		Public Const Unid_pla As String = "Unid_pla"
		Public Const Prodeq_pla As String = "Prodeq_pla"
		Public Const Custo_pla As String = "Custo_pla"
		Public Const Qdade_pla As String = "Qdade_pla"
		Public Const Dini_pla As String = "Dini_pla"
		Public Const Dfim_pla As String = "Dfim_pla"
		Public Const BDI_pla As String = "BDI_pla"
		Public Const CustoPorcent_pla As String = "CustoPorcent_pla"
		Public Const CustoUnitMao_pla As String = "CustoUnitMao_pla"
		Public Const CustoUnitEquip_pla As String = "CustoUnitEquip_pla"
		Public Const CustoUnitMat_pla As String = "CustoUnitMat_pla"
		Public Const CustoUnitServ_pla As String = "CustoUnitServ_pla"
		Public Const CustoUnit_pla As String = "CustoUnit_pla"
		Public Const CustoTot_pla As String = "CustoTot_pla"
		Public Const CustoUnitTrans_pla As String = "CustoUnitTrans_pla"
		Public Const CivilPes_pla As String = "CivilPes_pla"
		Public Const Anexos_Pla As String = "Anexos_Pla"
		Public Const DescrDetalhe_Pla As String = "DescrDetalhe_Pla"
		Public Const CodCateg_Pla As String = "CodCateg_Pla"
		Public Const ItemQtdeUnid_pla As String = "ItemQtdeUnid_pla"
		Public Const ItemPai_pla As String = "ItemPai_pla"
		Public Const Agrupador_pla As String = "Agrupador_pla"
		Public Const Totalizador_pla As String = "Totalizador_pla"
		Public Const Integrado_pla As String = "Integrado_pla"
		Public Const CodExternoInteg_pla As String = "CodExternoInteg_pla"
		''' <summary>
		''' Num_pla and Predecessoras_pla are listed here alongside the others, so ColumnNames
		''' covers the same column set as the cache fields in WhereClause.
		''' </summary>
		Public Const Num_pla As String = "Num_pla"
		Public Const Predecessoras_pla As String = "Predecessoras_pla"

	End Class		

	''' <summary>
	''' MyFields is private to _Planilha, so only the entity itself can reach these properties. It
	''' lists the same columns, in the same order, as ColumnNames.
	''' </summary>
	Private Class MyFields
	
		''' <summary>
		''' Each property is auto-implemented, so it is Nothing until some code assigns a Field to
		''' it. Reading one before assignment yields Nothing rather than raising an error.
		''' </summary>
		Public Property Empresa_pla As Field
		Public Property Obra_pla As Field
		Public Property NumOrca_pla As Field
		Public Property Serv_pla As Field
		Public Property Item_pla As Field
		Public Property Descr_pla As Field
		Public Property Unid_pla As Field
		Public Property Prodeq_pla As Field
		Public Property Custo_pla As Field
		Public Property Qdade_pla As Field
		Public Property Dini_pla As Field
		Public Property Dfim_pla As Field
		Public Property BDI_pla As Field
		Public Property CustoPorcent_pla As Field
		Public Property CustoUnitMao_pla As Field
		Public Property CustoUnitEquip_pla As Field
		Public Property CustoUnitMat_pla As Field
		Public Property CustoUnitServ_pla As Field
		Public Property CustoUnit_pla As Field
		Public Property CustoTot_pla As Field
		Public Property CustoUnitTrans_pla As Field
		Public Property CivilPes_pla As Field
		Public Property Anexos_Pla As Field
		Public Property DescrDetalhe_Pla As Field
		Public Property CodCateg_Pla As Field
		Public Property ItemQtdeUnid_pla As Field
		Public Property ItemPai_pla As Field
		Public Property Agrupador_pla As Field
		Public Property Totalizador_pla As Field
		Public Property Integrado_pla As Field
		Public Property CodExternoInteg_pla As Field
		Public Property Num_pla As Field
		''' <summary>
		''' Predecessoras_pla closes this list just as it closes ColumnNames. A new column therefore
		''' needs an entry in both classes and a cache field in WhereClause to stay consistent.
		''' </summary>
		Public Property Predecessoras_pla As Field

	End Class		
End Class
