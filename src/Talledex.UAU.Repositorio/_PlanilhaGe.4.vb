' Describes the columns of a planilha record for the data layer in three nested types. ColumnNames
' holds one string constant per column. MyFields holds one UAUADODB.Field per column. WhereClause
' builds query conditions: it keeps the BusinessEntity it is given and, on first use, creates one
' TearOffWhereParameter bound to itself. Each column property asks that tear-off for its
' WhereParameter once and caches it, so repeated reads through the same WhereClause return the
' same condition object. No nested type reads state from an instance of the outer class;
' WhereClause gets its entity only through its constructor.
Imports UAUADODB
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _PlanilhaGe 
	Inherits SqlClientEntity

	#Region "Class"
	Partial Public Class PlanilhaGeColumnNames 
	End Class 
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' ComVisible(False) keeps this class out of what COM clients see, even when the assembly as a
	''' whole is exposed to COM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
		' Public constants for column names for use in code makes it possible to use Intellisense
		Public Const Empresa_pla As String = "Empresa_pla"
		Public Const Obra_pla As String = "Obra_pla"
		Public Const NumOrca_pla As String = "NumOrca_pla"
		Public Const Serv_pla As String = "Serv_pla"
		Public Const Item_pla As String = "Item_pla"
		Public Const Descr_pla As String = "Descr_pla"
		Public Const Unid_pla As String = "Unid_pla"
		Public Const ProdEq_pla As String = "ProdEq_pla"
		''' <summary>
		''' The cost-related constants from here to CustoUnitTrans_pla are plain names like the
		''' rest; no value or calculation is attached to them in this class.
		''' </summary>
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
		Public Const Anexos_pla As String = "Anexos_pla"
		Public Const DescrDetalhe_pla As String = "DescrDetalhe_pla"
		Public Const CodCateg_pla As String = "CodCateg_pla"
		Public Const ItemQtdeUnid_pla As String = "ItemQtdeUnid_pla"
		Public Const ItemPai_pla As String = "ItemPai_pla"
		Public Const Agrupador_pla As String = "Agrupador_pla"
		Public Const Totalizador_pla As String = "Totalizador_pla"
		Public Const NumGe_pla As String = "NumGe_pla"
		Public Const Num_pla As String = "Num_pla"
		''' <summary>
		''' This is the last of 32 constants. MyFields and the WhereClause cache fields below
		''' declare one member for each of the same 32 names, in the same order, so a new column
		''' means adding it in all three places.
		''' </summary>
		Public Const Predecessoras_pla As String = "Predecessoras_pla"

	End Class
	#End Region	
	
	#Region "MyFields"
	''' <summary>
	''' Private, so only code inside _PlanilhaGe can create or use it. Each property stores and
	''' returns exactly the Field reference handed to it, with no validation or conversion. A
	''' property that was never assigned returns Nothing.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Starts as Nothing until the setter below is called; the getter does not create a Field
		''' on demand.
		''' </summary>
		Private _Empresa_pla As UAUADODB.Field
		Public Property Empresa_pla() As UAUADODB.Field 
			Get
				' Returns whatever was last assigned, possibly Nothing, so a caller must assign
				' before relying on the value.
				Return _Empresa_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_pla = Value
			End Set
		End Property
		Private _Obra_pla As UAUADODB.Field
		Public Property Obra_pla() As UAUADODB.Field 
			Get
				Return _Obra_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_pla = Value
			End Set
		End Property
		Private _NumOrca_pla As UAUADODB.Field
		Public Property NumOrca_pla() As UAUADODB.Field 
			Get
				Return _NumOrca_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumOrca_pla = Value
			End Set
		End Property
		Private _Serv_pla As UAUADODB.Field
		Public Property Serv_pla() As UAUADODB.Field 
			Get
				Return _Serv_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Serv_pla = Value
			End Set
		End Property
		Private _Item_pla As UAUADODB.Field
		Public Property Item_pla() As UAUADODB.Field 
			Get
				Return _Item_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Item_pla = Value
			End Set
		End Property
		Private _Descr_pla As UAUADODB.Field
		Public Property Descr_pla() As UAUADODB.Field 
			Get
				Return _Descr_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Descr_pla = Value
			End Set
		End Property
		Private _Unid_pla As UAUADODB.Field
		Public Property Unid_pla() As UAUADODB.Field 
			Get
				Return _Unid_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Unid_pla = Value
			End Set
		End Property
		Private _ProdEq_pla As UAUADODB.Field
		Public Property ProdEq_pla() As UAUADODB.Field 
			Get
				Return _ProdEq_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ProdEq_pla = Value
			End Set
		End Property
		Private _Custo_pla As UAUADODB.Field
		Public Property Custo_pla() As UAUADODB.Field 
			Get
				Return _Custo_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Custo_pla = Value
			End Set
		End Property
		Private _Qdade_pla As UAUADODB.Field
		Public Property Qdade_pla() As UAUADODB.Field 
			Get
				Return _Qdade_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Qdade_pla = Value
			End Set
		End Property
		''' <summary>
		''' Dini_pla and Dfim_pla are held in separate fields, and nothing here checks one against
		''' the other.
		''' </summary>
		Private _Dini_pla As UAUADODB.Field
		Public Property Dini_pla() As UAUADODB.Field 
			Get
				Return _Dini_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Dini_pla = Value
			End Set
		End Property
		Private _Dfim_pla As UAUADODB.Field
		Public Property Dfim_pla() As UAUADODB.Field 
			Get
				Return _Dfim_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Dfim_pla = Value
			End Set
		End Property
		Private _BDI_pla As UAUADODB.Field
		Public Property BDI_pla() As UAUADODB.Field 
			Get
				Return _BDI_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_BDI_pla = Value
			End Set
		End Property
		Private _CustoPorcent_pla As UAUADODB.Field
		Public Property CustoPorcent_pla() As UAUADODB.Field 
			Get
				Return _CustoPorcent_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CustoPorcent_pla = Value
			End Set
		End Property
		Private _CustoUnitMao_pla As UAUADODB.Field
		Public Property CustoUnitMao_pla() As UAUADODB.Field 
			Get
				Return _CustoUnitMao_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CustoUnitMao_pla = Value
			End Set
		End Property
		Private _CustoUnitEquip_pla As UAUADODB.Field
		Public Property CustoUnitEquip_pla() As UAUADODB.Field 
			Get
				Return _CustoUnitEquip_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CustoUnitEquip_pla = Value
			End Set
		End Property
		Private _CustoUnitMat_pla As UAUADODB.Field
		Public Property CustoUnitMat_pla() As UAUADODB.Field 
			Get
				Return _CustoUnitMat_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CustoUnitMat_pla = Value
			End Set
		End Property
		Private _CustoUnitServ_pla As UAUADODB.Field
		Public Property CustoUnitServ_pla() As UAUADODB.Field 
			Get
				Return _CustoUnitServ_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CustoUnitServ_pla = Value
			End Set
		End Property
		Private _CustoUnit_pla As UAUADODB.Field
		Public Property CustoUnit_pla() As UAUADODB.Field 
			Get
				Return _CustoUnit_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CustoUnit_pla = Value
			End Set
		End Property
		Private _CustoTot_pla As UAUADODB.Field
		Public Property CustoTot_pla() As UAUADODB.Field 
			Get
				Return _CustoTot_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CustoTot_pla = Value
			End Set
		End Property
		Private _CustoUnitTrans_pla As UAUADODB.Field
		Public Property CustoUnitTrans_pla() As UAUADODB.Field 
			Get
				Return _CustoUnitTrans_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CustoUnitTrans_pla = Value
			End Set
		End Property
		Private _CivilPes_pla As UAUADODB.Field
		Public Property CivilPes_pla() As UAUADODB.Field 
			Get
				Return _CivilPes_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CivilPes_pla = Value
			End Set
		End Property
		Private _Anexos_pla As UAUADODB.Field
		Public Property Anexos_pla() As UAUADODB.Field 
			Get
				Return _Anexos_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_pla = Value
			End Set
		End Property
		Private _DescrDetalhe_pla As UAUADODB.Field
		Public Property DescrDetalhe_pla() As UAUADODB.Field 
			Get
				Return _DescrDetalhe_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DescrDetalhe_pla = Value
			End Set
		End Property
		Private _CodCateg_pla As UAUADODB.Field
		Public Property CodCateg_pla() As UAUADODB.Field 
			Get
				Return _CodCateg_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodCateg_pla = Value
			End Set
		End Property
		Private _ItemQtdeUnid_pla As UAUADODB.Field
		Public Property ItemQtdeUnid_pla() As UAUADODB.Field 
			Get
				Return _ItemQtdeUnid_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ItemQtdeUnid_pla = Value
			End Set
		End Property
		''' <summary>
		''' ItemPai_pla is stored like every other column; this class keeps no link between rows or
		''' items.
		''' </summary>
		Private _ItemPai_pla As UAUADODB.Field
		Public Property ItemPai_pla() As UAUADODB.Field 
			Get
				Return _ItemPai_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ItemPai_pla = Value
			End Set
		End Property
		Private _Agrupador_pla As UAUADODB.Field
		Public Property Agrupador_pla() As UAUADODB.Field 
			Get
				Return _Agrupador_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Agrupador_pla = Value
			End Set
		End Property
		Private _Totalizador_pla As UAUADODB.Field
		Public Property Totalizador_pla() As UAUADODB.Field 
			Get
				Return _Totalizador_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Totalizador_pla = Value
			End Set
		End Property
		Private _NumGe_pla As UAUADODB.Field
		Public Property NumGe_pla() As UAUADODB.Field 
			Get
				Return _NumGe_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumGe_pla = Value
			End Set
		End Property
		Private _Num_pla As UAUADODB.Field
		Public Property Num_pla() As UAUADODB.Field 
			Get
				Return _Num_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_pla = Value
			End Set
		End Property
		Private _Predecessoras_pla As UAUADODB.Field
		Public Property Predecessoras_pla() As UAUADODB.Field 
			Get
				Return _Predecessoras_pla
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' The setter accepts Nothing as well, which clears the stored reference.
				_Predecessoras_pla = Value
			End Set
		End Property

	End Class
	#End Region	
	
	#Region "WhereClause"
	<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class WhereClause

						
		''' <summary>
		''' Only stores the entity, without a null check, so Nothing is accepted. No WhereParameter
		''' or tear-off is created here; all of them are deferred until first read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
					
		''' <summary>
		''' Created on first read with Me as its argument, so the tear-off is bound to this
		''' WhereClause. After that, every read returns that same instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Because of this test, the constructor stays cheap and a WhereClause whose
				' conditions are never touched never builds a tear-off.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each column property follows the same lazy pattern. On the first read it asks TearOff
		''' for this column's WhereParameter and stores it in _Empresa_pla_W; later reads return the
		''' stored object without consulting TearOff again. For example, setting a condition after
		''' the first read and reading Empresa_pla again gives back the same object with that
		''' condition still on it.
		''' </summary>
		Public ReadOnly Property Empresa_pla() As WhereParameter 
			Get
				' If TearOff.Empresa_pla returned Nothing, the cache would stay Nothing and the
				' next read would ask TearOff again instead of returning a cached value.
				If _Empresa_pla_W Is Nothing Then
					_Empresa_pla_W = TearOff.Empresa_pla
				End If
				Return _Empresa_pla_W
			End Get
		End Property

		''' <summary>
		''' Each column has its own cache field, so reading Obra_pla creates only its own parameter
		''' and leaves the others untouched.
		''' </summary>
		Public ReadOnly Property Obra_pla() As WhereParameter 
			Get
				If _Obra_pla_W Is Nothing Then
					_Obra_pla_W = TearOff.Obra_pla
				End If
				Return _Obra_pla_W
			End Get
		End Property

		''' <summary>
		''' Goes through the TearOff property rather than _tearOff, so the tear-off is guaranteed to
		''' exist before its NumOrca_pla member is read.
		''' </summary>
		Public ReadOnly Property NumOrca_pla() As WhereParameter 
			Get
				If _NumOrca_pla_W Is Nothing Then
					_NumOrca_pla_W = TearOff.NumOrca_pla
				End If
				Return _NumOrca_pla_W
			End Get
		End Property

		Public ReadOnly Property Serv_pla() As WhereParameter 
			Get
				If _Serv_pla_W Is Nothing Then
					_Serv_pla_W = TearOff.Serv_pla
				End If
				Return _Serv_pla_W
			End Get
		End Property

		Public ReadOnly Property Item_pla() As WhereParameter 
			Get
				If _Item_pla_W Is Nothing Then
					_Item_pla_W = TearOff.Item_pla
				End If
				Return _Item_pla_W
			End Get
		End Property

		Public ReadOnly Property Descr_pla() As WhereParameter 
			Get
				If _Descr_pla_W Is Nothing Then
					_Descr_pla_W = TearOff.Descr_pla
				End If
				Return _Descr_pla_W
			End Get
		End Property

		Public ReadOnly Property Unid_pla() As WhereParameter 
			Get
				If _Unid_pla_W Is Nothing Then
					_Unid_pla_W = TearOff.Unid_pla
				End If
				Return _Unid_pla_W
			End Get
		End Property

		Public ReadOnly Property ProdEq_pla() As WhereParameter 
			Get
				If _ProdEq_pla_W Is Nothing Then
					_ProdEq_pla_W = TearOff.ProdEq_pla
				End If
				Return _ProdEq_pla_W
			End Get
		End Property

		Public ReadOnly Property Custo_pla() As WhereParameter 
			Get
				If _Custo_pla_W Is Nothing Then
					_Custo_pla_W = TearOff.Custo_pla
				End If
				Return _Custo_pla_W
			End Get
		End Property

		Public ReadOnly Property Qdade_pla() As WhereParameter 
			Get
				If _Qdade_pla_W Is Nothing Then
					_Qdade_pla_W = TearOff.Qdade_pla
				End If
				Return _Qdade_pla_W
			End Get
		End Property

		''' <summary>
		''' Dini_pla and Dfim_pla give back separate WhereParameter objects, so a condition on one
		''' column never changes the other.
		''' </summary>
		Public ReadOnly Property Dini_pla() As WhereParameter 
			Get
				If _Dini_pla_W Is Nothing Then
					_Dini_pla_W = TearOff.Dini_pla
				End If
				Return _Dini_pla_W
			End Get
		End Property

		Public ReadOnly Property Dfim_pla() As WhereParameter 
			Get
				If _Dfim_pla_W Is Nothing Then
					_Dfim_pla_W = TearOff.Dfim_pla
				End If
				Return _Dfim_pla_W
			End Get
		End Property

		''' <summary>
		''' The order of the column properties follows the ColumnNames order, which makes a missing
		''' or misplaced property easy to spot when comparing the two lists.
		''' </summary>
		Public ReadOnly Property BDI_pla() As WhereParameter 
			Get
				If _BDI_pla_W Is Nothing Then
					_BDI_pla_W = TearOff.BDI_pla
				End If
				Return _BDI_pla_W
			End Get
		End Property

		Public ReadOnly Property CustoPorcent_pla() As WhereParameter 
			Get
				If _CustoPorcent_pla_W Is Nothing Then
					_CustoPorcent_pla_W = TearOff.CustoPorcent_pla
				End If
				Return _CustoPorcent_pla_W
			End Get
		End Property

		Public ReadOnly Property CustoUnitMao_pla() As WhereParameter 
			Get
				If _CustoUnitMao_pla_W Is Nothing Then
					_CustoUnitMao_pla_W = TearOff.CustoUnitMao_pla
				End If
				Return _CustoUnitMao_pla_W
			End Get
		End Property

		Public ReadOnly Property CustoUnitEquip_pla() As WhereParameter 
			Get
				If _CustoUnitEquip_pla_W Is Nothing Then
					_CustoUnitEquip_pla_W = TearOff.CustoUnitEquip_pla
				End If
				Return _CustoUnitEquip_pla_W
			End Get
		End Property

		Public ReadOnly Property CustoUnitMat_pla() As WhereParameter 
			Get
				If _CustoUnitMat_pla_W Is Nothing Then
					_CustoUnitMat_pla_W = TearOff.CustoUnitMat_pla
				End If
				Return _CustoUnitMat_pla_W
			End Get
		End Property

		Public ReadOnly Property CustoUnitServ_pla() As WhereParameter 
			Get
				If _CustoUnitServ_pla_W Is Nothing Then
					_CustoUnitServ_pla_W = TearOff.CustoUnitServ_pla
				End If
				Return _CustoUnitServ_pla_W
			End Get
		End Property

		Public ReadOnly Property CustoUnit_pla() As WhereParameter 
			Get
				If _CustoUnit_pla_W Is Nothing Then
					_CustoUnit_pla_W = TearOff.CustoUnit_pla
				End If
				Return _CustoUnit_pla_W
			End Get
		End Property

		''' <summary>
		''' Every cached object lives as long as this WhereClause, so a new WhereClause starts with
		''' no conditions requested.
		''' </summary>
		Public ReadOnly Property CustoTot_pla() As WhereParameter 
			Get
				If _CustoTot_pla_W Is Nothing Then
					_CustoTot_pla_W = TearOff.CustoTot_pla
				End If
				Return _CustoTot_pla_W
			End Get
		End Property

		Public ReadOnly Property CustoUnitTrans_pla() As WhereParameter 
			Get
				If _CustoUnitTrans_pla_W Is Nothing Then
					_CustoUnitTrans_pla_W = TearOff.CustoUnitTrans_pla
				End If
				Return _CustoUnitTrans_pla_W
			End Get
		End Property

		Public ReadOnly Property CivilPes_pla() As WhereParameter 
			Get
				If _CivilPes_pla_W Is Nothing Then
					_CivilPes_pla_W = TearOff.CivilPes_pla
				End If
				Return _CivilPes_pla_W
			End Get
		End Property

		Public ReadOnly Property Anexos_pla() As WhereParameter 
			Get
				If _Anexos_pla_W Is Nothing Then
					_Anexos_pla_W = TearOff.Anexos_pla
				End If
				Return _Anexos_pla_W
			End Get
		End Property

		''' <summary>
		''' Same pattern as the properties above: one TearOff request on first read, then the cached
		''' object.
		''' </summary>
		Public ReadOnly Property DescrDetalhe_pla() As WhereParameter 
			Get
				If _DescrDetalhe_pla_W Is Nothing Then
					_DescrDetalhe_pla_W = TearOff.DescrDetalhe_pla
				End If
				Return _DescrDetalhe_pla_W
			End Get
		End Property

		''' <summary>
		''' One cache per column name. Nothing means the column has not been requested yet, not that
		''' it has no condition.
		''' </summary>
		Private _Empresa_pla_W As WhereParameter = Nothing
		Private _Obra_pla_W As WhereParameter = Nothing
		Private _NumOrca_pla_W As WhereParameter = Nothing
		Private _Serv_pla_W As WhereParameter = Nothing
		Private _Item_pla_W As WhereParameter = Nothing
		Private _Descr_pla_W As WhereParameter = Nothing
		Private _Unid_pla_W As WhereParameter = Nothing
		Private _ProdEq_pla_W As WhereParameter = Nothing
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
		Private _Anexos_pla_W As WhereParameter = Nothing
		Private _DescrDetalhe_pla_W As WhereParameter = Nothing
		Private _CodCateg_pla_W As WhereParameter = Nothing
		Private _ItemQtdeUnid_pla_W As WhereParameter = Nothing
		Private _ItemPai_pla_W As WhereParameter = Nothing
		Private _Agrupador_pla_W As WhereParameter = Nothing
		Private _Totalizador_pla_W As WhereParameter = Nothing
		Private _NumGe_pla_W As WhereParameter = Nothing
		Private _Num_pla_W As WhereParameter = Nothing
		Private _Predecessoras_pla_W As WhereParameter = Nothing
		''' <summary>
		''' Set only in the constructor; nothing in this class reassigns it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read. The column properties reach it only through
		''' TearOff, so they never read it before it has been created.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class	

	#End Region	
	
End Class
