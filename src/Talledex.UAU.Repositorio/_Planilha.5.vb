' Builds the column filters and aggregate parameters for the _Planilha entity's query. Each
' TearOffWhereParameter property makes a new equality WhereParameter for one column, bound to that
' column's entry in Parameters. It registers that parameter on the owning entity's Query before
' returning it. The WhereClause properties call the tear-off once per column and cache the result,
' so reading the same column again reuses the parameter already registered. WhereClauseReset
' clears those caches and flushes the query's where parameters; AggregateClause uses the same lazy
' pattern with one tear-off object and one cached AggregateParameter per column.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Planilha
	Inherits SqlClientEntity

#Region "Where Clause"
   Partial Public Class WhereClause

#Region "TearOff's"
	''' <summary>
	''' Hidden from COM. Unlike the WhereClause properties, nothing here is cached: every property
	''' read builds and registers a new parameter. Reading Obra_pla twice through this class
	''' therefore adds two equality filters on that column, while the caching WhereClause.Obra_pla
	''' adds only one.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffWhereParameter

		''' <summary>
		''' Keeps the clause so every property can reach the entity through _clause._entity. A
		''' Nothing clause, or a clause whose entity is unset, makes the first property read throw a
		''' NullReferenceException rather than failing here.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

		''' <summary>
		''' Every property in this class follows the same three steps: build a parameter named after
		''' the column with Operand.Equal, register it on the entity's query against QuerySource,
		''' and hand it back for the caller to configure.
		''' </summary>
		Public ReadOnly Property Empresa_pla() As WhereParameter
			Get
				' The column name is passed as a literal string, separate from the property name,
				' so renaming the property does not rename the column; both must be kept in step
				' by hand.
				Dim where As WhereParameter = New WhereParameter("Empresa_pla", Parameters.Empresa_pla, WhereParameter.Operand.Equal)
				' Registration happens inside the getter, so simply reading the property changes
				' the query's filter list. Reading it only to inspect it, for example from a
				' debugger watch, still adds a filter.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' Returns the very instance that was just registered, not a new one, so the caller
				' holds the same object the query was given.
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Obra_pla", Parameters.Obra_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumOrca_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumOrca_pla", Parameters.NumOrca_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Serv_pla", Parameters.Serv_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Item_pla", Parameters.Item_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Descr_pla", Parameters.Descr_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Unid_pla", Parameters.Unid_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Prodeq_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Prodeq_pla", Parameters.Prodeq_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Custo_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Custo_pla", Parameters.Custo_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qdade_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Qdade_pla", Parameters.Qdade_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Like every other property here, Dini_pla defaults to Operand.Equal. Any other comparison
		''' has to be set on the returned parameter by the caller.
		''' </summary>
		Public ReadOnly Property Dini_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Dini_pla", Parameters.Dini_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Dfim_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Dfim_pla", Parameters.Dfim_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property BDI_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("BDI_pla", Parameters.BDI_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CustoPorcent_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CustoPorcent_pla", Parameters.CustoPorcent_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CustoUnitMao_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CustoUnitMao_pla", Parameters.CustoUnitMao_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CustoUnitEquip_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CustoUnitEquip_pla", Parameters.CustoUnitEquip_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CustoUnitMat_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CustoUnitMat_pla", Parameters.CustoUnitMat_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CustoUnitServ_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CustoUnitServ_pla", Parameters.CustoUnitServ_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CustoUnit_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CustoUnit_pla", Parameters.CustoUnit_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CustoTot_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CustoTot_pla", Parameters.CustoTot_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CustoUnitTrans_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CustoUnitTrans_pla", Parameters.CustoUnitTrans_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CivilPes_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CivilPes_pla", Parameters.CivilPes_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The name string keeps the same mixed casing as the property, as with DescrDetalhe_Pla
		''' and CodCateg_Pla below. Keep that spelling when touching these members.
		''' </summary>
		Public ReadOnly Property Anexos_Pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Anexos_Pla", Parameters.Anexos_Pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescrDetalhe_Pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DescrDetalhe_Pla", Parameters.DescrDetalhe_Pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCateg_Pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodCateg_Pla", Parameters.CodCateg_Pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemQtdeUnid_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ItemQtdeUnid_pla", Parameters.ItemQtdeUnid_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemPai_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ItemPai_pla", Parameters.ItemPai_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Agrupador_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Agrupador_pla", Parameters.Agrupador_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Totalizador_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Totalizador_pla", Parameters.Totalizador_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Integrado_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Integrado_pla", Parameters.Integrado_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodExternoInteg_pla", Parameters.CodExternoInteg_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Num_pla", Parameters.Num_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The last tear-off property. It follows the same build, register and return steps, with
		''' no extra handling for this column.
		''' </summary>
		Public ReadOnly Property Predecessoras_pla() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Predecessoras_pla", Parameters.Predecessoras_pla, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Back reference to the owning clause, assigned only in the constructor; every property
		''' depends on it being set.
		''' </summary>
		Private _clause as WhereClause
	End Class
#End Region	

	''' <summary>
	''' First read calls TearOff.CivilPes_pla, which builds and registers the parameter, and stores
	''' it. Later reads return the stored instance and register nothing further, until
	''' WhereClauseReset sets the field back to Nothing.
	''' </summary>
	Public ReadOnly Property CivilPes_pla() As WhereParameter 
		Get
			' Nothing is the only marker for "not yet requested". Code that clears this field
			' without also flushing the query leaves the earlier parameter registered, and the
			' next read adds a second one.
			If _CivilPes_pla_W Is Nothing Then
				_CivilPes_pla_W = TearOff.CivilPes_pla
			End If
			' Repeated reads hand back the same object. Two callers configuring CivilPes_pla
			' therefore act on one shared parameter rather than on two separate filters.
			Return _CivilPes_pla_W
		End Get
	End Property

	''' <summary>
	''' Same lazy pattern as CivilPes_pla. A single registration happens on first read, whatever the
	''' caller later does with the returned parameter.
	''' </summary>
	Public ReadOnly Property Anexos_Pla() As WhereParameter 
		Get
			If _Anexos_Pla_W Is Nothing Then
				_Anexos_Pla_W = TearOff.Anexos_Pla
			End If
			Return _Anexos_Pla_W
		End Get
	End Property

	Public ReadOnly Property DescrDetalhe_Pla() As WhereParameter 
		Get
			If _DescrDetalhe_Pla_W Is Nothing Then
				_DescrDetalhe_Pla_W = TearOff.DescrDetalhe_Pla
			End If
			Return _DescrDetalhe_Pla_W
		End Get
	End Property

	Public ReadOnly Property CodCateg_Pla() As WhereParameter 
		Get
			If _CodCateg_Pla_W Is Nothing Then
				_CodCateg_Pla_W = TearOff.CodCateg_Pla
			End If
			Return _CodCateg_Pla_W
		End Get
	End Property

	Public ReadOnly Property ItemQtdeUnid_pla() As WhereParameter 
		Get
			If _ItemQtdeUnid_pla_W Is Nothing Then
				_ItemQtdeUnid_pla_W = TearOff.ItemQtdeUnid_pla
			End If
			Return _ItemQtdeUnid_pla_W
		End Get
	End Property

	''' <summary>
	''' Reading ItemPai_pla here registers at most one filter per reset cycle, while
	''' TearOff.ItemPai_pla adds one on every read.
	''' </summary>
	Public ReadOnly Property ItemPai_pla() As WhereParameter 
		Get
			If _ItemPai_pla_W Is Nothing Then
				_ItemPai_pla_W = TearOff.ItemPai_pla
			End If
			Return _ItemPai_pla_W
		End Get
	End Property

	Public ReadOnly Property Agrupador_pla() As WhereParameter 
		Get
			If _Agrupador_pla_W Is Nothing Then
				_Agrupador_pla_W = TearOff.Agrupador_pla
			End If
			Return _Agrupador_pla_W
		End Get
	End Property

	Public ReadOnly Property Totalizador_pla() As WhereParameter 
		Get
			If _Totalizador_pla_W Is Nothing Then
				_Totalizador_pla_W = TearOff.Totalizador_pla
			End If
			Return _Totalizador_pla_W
		End Get
	End Property

	Public ReadOnly Property Integrado_pla() As WhereParameter 
		Get
			If _Integrado_pla_W Is Nothing Then
				_Integrado_pla_W = TearOff.Integrado_pla
			End If
			Return _Integrado_pla_W
		End Get
	End Property

	Public ReadOnly Property CodExternoInteg_pla() As WhereParameter 
		Get
			If _CodExternoInteg_pla_W Is Nothing Then
				_CodExternoInteg_pla_W = TearOff.CodExternoInteg_pla
			End If
			Return _CodExternoInteg_pla_W
		End Get
	End Property

	''' <summary>
	''' Num_pla follows the same cache-then-return sequence. The cached value survives across
	''' queries until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Num_pla() As WhereParameter 
		Get
			If _Num_pla_W Is Nothing Then
				_Num_pla_W = TearOff.Num_pla
			End If
			Return _Num_pla_W
		End Get
	End Property

	Public ReadOnly Property Predecessoras_pla() As WhereParameter 
		Get
			If _Predecessoras_pla_W Is Nothing Then
				_Predecessoras_pla_W = TearOff.Predecessoras_pla
			End If
			Return _Predecessoras_pla_W
		End Get
	End Property

	''' <summary>
	''' Puts the where clause back to its starting state. It sets every cached WhereParameter field
	''' to Nothing, then empties the query's where parameters, so the next read of any column
	''' property goes back through the tear-off and registers a fresh parameter.
	''' </summary>
	Public Sub WhereClauseReset()

		' Clearing these fields is what forces re-registration. If a field were left set, its
		' property would keep returning the old instance without adding it to the flushed query,
		' and filters set through it would not reach the query.
		_Empresa_pla_W = Nothing
		_Obra_pla_W = Nothing
		_NumOrca_pla_W = Nothing
		_Serv_pla_W = Nothing
		_Item_pla_W = Nothing
		_Descr_pla_W = Nothing
		_Unid_pla_W = Nothing
		_Prodeq_pla_W = Nothing
		_Custo_pla_W = Nothing
		_Qdade_pla_W = Nothing
		_Dini_pla_W = Nothing
		_Dfim_pla_W = Nothing
		_BDI_pla_W = Nothing
		_CustoPorcent_pla_W = Nothing
		_CustoUnitMao_pla_W = Nothing
		_CustoUnitEquip_pla_W = Nothing
		_CustoUnitMat_pla_W = Nothing
		_CustoUnitServ_pla_W = Nothing
		_CustoUnit_pla_W = Nothing
		_CustoTot_pla_W = Nothing
		_CustoUnitTrans_pla_W = Nothing
		' The list covers every column, including those whose cached properties are declared
		' outside this region of the class. A column missing from this list would keep a stale
		' cached parameter after a reset.
		_CivilPes_pla_W = Nothing
		_Anexos_Pla_W = Nothing
		_DescrDetalhe_Pla_W = Nothing
		_CodCateg_Pla_W = Nothing
		_ItemQtdeUnid_pla_W = Nothing
		_ItemPai_pla_W = Nothing
		_Agrupador_pla_W = Nothing
		_Totalizador_pla_W = Nothing
		_Integrado_pla_W = Nothing
		_CodExternoInteg_pla_W = Nothing
		_Num_pla_W = Nothing
		_Predecessoras_pla_W = Nothing
		' Runs after all caches are cleared, so that no cached property still points at a
		' parameter the query has just dropped.
		Me._entity.Query.FlushWhereParameters()

	End Sub

   End Class	

#End Region	

#Region "Aggregate Clause"
<System.Runtime.InteropServices.ComVisible(False)> _
   Partial Public Class AggregateClause

	''' <summary>
	''' Only stores the entity. No aggregate parameter or tear-off object exists until a property is
	''' first read.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	''' <summary>
	''' Creates a single TearOffAggregateParameter for this clause on first use, passing the clause
	''' itself, and reuses it for every later property read.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			' The tear-off is built once per clause instance. Nothing in this class sets _tearOff
			' back to Nothing after creation.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Returns the AggregateParameter that the tear-off produces for Empresa_pla on the first read,
	''' and returns that same instance on every later read. The other aggregate properties below
	''' repeat this pattern for their own column.
	''' </summary>
	Public ReadOnly Property Empresa_pla() As AggregateParameter 
		Get
			' As in WhereClause, Nothing means "not yet requested". A non-Nothing field skips the
			' tear-off call entirely.
			If _Empresa_pla_W Is Nothing Then
				_Empresa_pla_W = TearOff.Empresa_pla
			End If
			Return _Empresa_pla_W
		End Get
	End Property

	Public ReadOnly Property Obra_pla() As AggregateParameter 
		Get
			If _Obra_pla_W Is Nothing Then
				_Obra_pla_W = TearOff.Obra_pla
			End If
			Return _Obra_pla_W
		End Get
	End Property

	Public ReadOnly Property NumOrca_pla() As AggregateParameter 
		Get
			If _NumOrca_pla_W Is Nothing Then
				_NumOrca_pla_W = TearOff.NumOrca_pla
			End If
			Return _NumOrca_pla_W
		End Get
	End Property

	Public ReadOnly Property Serv_pla() As AggregateParameter 
		Get
			If _Serv_pla_W Is Nothing Then
				_Serv_pla_W = TearOff.Serv_pla
			End If
			Return _Serv_pla_W
		End Get
	End Property

	Public ReadOnly Property Item_pla() As AggregateParameter 
		Get
			If _Item_pla_W Is Nothing Then
				_Item_pla_W = TearOff.Item_pla
			End If
			Return _Item_pla_W
		End Get
	End Property

	Public ReadOnly Property Descr_pla() As AggregateParameter 
		Get
			If _Descr_pla_W Is Nothing Then
				_Descr_pla_W = TearOff.Descr_pla
			End If
			Return _Descr_pla_W
		End Get
	End Property

	Public ReadOnly Property Unid_pla() As AggregateParameter 
		Get
			If _Unid_pla_W Is Nothing Then
				_Unid_pla_W = TearOff.Unid_pla
			End If
			Return _Unid_pla_W
		End Get
	End Property

	Public ReadOnly Property Prodeq_pla() As AggregateParameter 
		Get
			If _Prodeq_pla_W Is Nothing Then
				_Prodeq_pla_W = TearOff.Prodeq_pla
			End If
			Return _Prodeq_pla_W
		End Get
	End Property

	Public ReadOnly Property Custo_pla() As AggregateParameter 
		Get
			If _Custo_pla_W Is Nothing Then
				_Custo_pla_W = TearOff.Custo_pla
			End If
			Return _Custo_pla_W
		End Get
	End Property

	''' <summary>
	''' Qdade_pla uses the same per-column cache. Whatever the tear-off does when it creates the
	''' parameter happens only on this first read.
	''' </summary>
	Public ReadOnly Property Qdade_pla() As AggregateParameter 
		Get
			If _Qdade_pla_W Is Nothing Then
				_Qdade_pla_W = TearOff.Qdade_pla
			End If
			Return _Qdade_pla_W
		End Get
	End Property

	Public ReadOnly Property Dini_pla() As AggregateParameter 
		Get
			If _Dini_pla_W Is Nothing Then
				_Dini_pla_W = TearOff.Dini_pla
			End If
			Return _Dini_pla_W
		End Get
	End Property

	Public ReadOnly Property Dfim_pla() As AggregateParameter 
		Get
			If _Dfim_pla_W Is Nothing Then
				_Dfim_pla_W = TearOff.Dfim_pla
			End If
			Return _Dfim_pla_W
		End Get
	End Property

	Public ReadOnly Property BDI_pla() As AggregateParameter 
		Get
			If _BDI_pla_W Is Nothing Then
				_BDI_pla_W = TearOff.BDI_pla
			End If
			Return _BDI_pla_W
		End Get
	End Property

	Public ReadOnly Property CustoPorcent_pla() As AggregateParameter 
		Get
			If _CustoPorcent_pla_W Is Nothing Then
				_CustoPorcent_pla_W = TearOff.CustoPorcent_pla
			End If
			Return _CustoPorcent_pla_W
		End Get
	End Property

	Public ReadOnly Property CustoUnitMao_pla() As AggregateParameter 
		Get
			If _CustoUnitMao_pla_W Is Nothing Then
				_CustoUnitMao_pla_W = TearOff.CustoUnitMao_pla
			End If
			Return _CustoUnitMao_pla_W
		End Get
	End Property

	Public ReadOnly Property CustoUnitEquip_pla() As AggregateParameter 
		Get
			If _CustoUnitEquip_pla_W Is Nothing Then
				_CustoUnitEquip_pla_W = TearOff.CustoUnitEquip_pla
			End If
			Return _CustoUnitEquip_pla_W
		End Get
	End Property

	Public ReadOnly Property CustoUnitMat_pla() As AggregateParameter 
		Get
			If _CustoUnitMat_pla_W Is Nothing Then
				_CustoUnitMat_pla_W = TearOff.CustoUnitMat_pla
			End If
			Return _CustoUnitMat_pla_W
		End Get
	End Property

	Public ReadOnly Property CustoUnitServ_pla() As AggregateParameter 
		Get
			If _CustoUnitServ_pla_W Is Nothing Then
				_CustoUnitServ_pla_W = TearOff.CustoUnitServ_pla
			End If
			Return _CustoUnitServ_pla_W
		End Get
	End Property

	Public ReadOnly Property CustoUnit_pla() As AggregateParameter 
		Get
			If _CustoUnit_pla_W Is Nothing Then
				_CustoUnit_pla_W = TearOff.CustoUnit_pla
			End If
			Return _CustoUnit_pla_W
		End Get
	End Property

	''' <summary>
	''' CustoTot_pla caches independently of the other cost columns. Reading it does not create
	''' parameters for CustoUnit_pla or the other CustoUnit fields.
	''' </summary>
	Public ReadOnly Property CustoTot_pla() As AggregateParameter 
		Get
			If _CustoTot_pla_W Is Nothing Then
				_CustoTot_pla_W = TearOff.CustoTot_pla
			End If
			Return _CustoTot_pla_W
		End Get
	End Property

	Public ReadOnly Property CustoUnitTrans_pla() As AggregateParameter 
		Get
			If _CustoUnitTrans_pla_W Is Nothing Then
				_CustoUnitTrans_pla_W = TearOff.CustoUnitTrans_pla
			End If
			Return _CustoUnitTrans_pla_W
		End Get
	End Property

	''' <summary>
	''' The aggregate CivilPes_pla is a separate field from the WhereClause one of the same name.
	''' Filtering and aggregating on a column each hold their own parameter object.
	''' </summary>
	Public ReadOnly Property CivilPes_pla() As AggregateParameter 
		Get
			If _CivilPes_pla_W Is Nothing Then
				_CivilPes_pla_W = TearOff.CivilPes_pla
			End If
			Return _CivilPes_pla_W
		End Get
	End Property

	''' <summary>
	''' Last aggregate property in this section. It follows the same lazy fetch from the tear-off as
	''' the others.
	''' </summary>
	Public ReadOnly Property Anexos_Pla() As AggregateParameter 
		Get
			If _Anexos_Pla_W Is Nothing Then
				_Anexos_Pla_W = TearOff.Anexos_Pla
			End If
			Return _Anexos_Pla_W
		End Get
	End Property

	''' <summary>
	''' One cache field per column, all starting as Nothing. Each field is filled on the first read
	''' of the matching property and reused from then on.
	''' </summary>
	Private _Empresa_pla_W As AggregateParameter = Nothing
	Private _Obra_pla_W As AggregateParameter = Nothing
	Private _NumOrca_pla_W As AggregateParameter = Nothing
	Private _Serv_pla_W As AggregateParameter = Nothing
	Private _Item_pla_W As AggregateParameter = Nothing
	Private _Descr_pla_W As AggregateParameter = Nothing
	Private _Unid_pla_W As AggregateParameter = Nothing
	Private _Prodeq_pla_W As AggregateParameter = Nothing
	Private _Custo_pla_W As AggregateParameter = Nothing
	Private _Qdade_pla_W As AggregateParameter = Nothing
	Private _Dini_pla_W As AggregateParameter = Nothing
	Private _Dfim_pla_W As AggregateParameter = Nothing
	Private _BDI_pla_W As AggregateParameter = Nothing
	Private _CustoPorcent_pla_W As AggregateParameter = Nothing
	Private _CustoUnitMao_pla_W As AggregateParameter = Nothing
	Private _CustoUnitEquip_pla_W As AggregateParameter = Nothing
	Private _CustoUnitMat_pla_W As AggregateParameter = Nothing
	Private _CustoUnitServ_pla_W As AggregateParameter = Nothing
	Private _CustoUnit_pla_W As AggregateParameter = Nothing
	Private _CustoTot_pla_W As AggregateParameter = Nothing
	Private _CustoUnitTrans_pla_W As AggregateParameter = Nothing
	Private _CivilPes_pla_W As AggregateParameter = Nothing
	Private _Anexos_Pla_W As AggregateParameter = Nothing
	''' <summary>
	''' Fields from here to the end of the list are not assigned by any property shown in this class
	''' section, so they stay Nothing unless other code sets them.
	''' </summary>
	Private _DescrDetalhe_Pla_W As AggregateParameter = Nothing
	Private _CodCateg_Pla_W As AggregateParameter = Nothing
	Private _ItemQtdeUnid_pla_W As AggregateParameter = Nothing
	Private _ItemPai_pla_W As AggregateParameter = Nothing
	Private _Agrupador_pla_W As AggregateParameter = Nothing
	Private _Totalizador_pla_W As AggregateParameter = Nothing
	Private _Integrado_pla_W As AggregateParameter = Nothing
	Private _CodExternoInteg_pla_W As AggregateParameter = Nothing
	Private _Num_pla_W As AggregateParameter = Nothing
	Private _Predecessoras_pla_W As AggregateParameter = Nothing

	''' <summary>
	''' Held for the life of the clause. It is set once in the constructor and not read by any
	''' member shown here.
	''' </summary>
	Private _entity As BusinessEntity
	''' <summary>
	''' Lazily created by the TearOff property. A value of Nothing only means no aggregate property
	''' has been read yet.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter
   End Class	

#End Region	

End Class
