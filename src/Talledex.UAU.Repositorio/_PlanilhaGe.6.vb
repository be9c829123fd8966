' Builds the aggregate and join pieces of queries over the PlanilhaGe columns, as nested helper
' types of the _PlanilhaGe entity. AggregateClause gives one AggregateParameter per column: it
' takes it from a tear-off object on first read, and that tear-off registers each new parameter
' with the owning entity's Query. JoinClause wraps a JoinParameter and gives one JoinCondition per
' column, also cached on first read. TearOffJoinParameter creates those conditions or reuses them,
' keyed by column name in the JoinParameter's JoinConditions dictionary. The clause caches and the
' query or join state must be cleared together, which is what AggregateClauseReset and
' ClearJoinConditions do.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

#Region "PlanilhaGeCollection"
Partial Public MustInherit Class _PlanilhaGe
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' Lazily caches the aggregate parameter for this column in its backing field. Only the
		''' first read after a reset goes through TearOff, so repeated reads return the same object
		''' and do not register a second parameter with the query.
		''' </summary>
		Public ReadOnly Property NumGe_pla() As AggregateParameter
			Get
				' A null field means either never read or cleared by AggregateClauseReset; both
				' cases fetch a fresh parameter.
				If _NumGe_pla_W Is Nothing Then
					_NumGe_pla_W = TearOff.NumGe_pla
				End If
				Return _NumGe_pla_W
			End Get
		End Property

		''' <summary>
		''' Same caching as NumGe_pla: the first read stores the TearOff result and later reads
		''' reuse it until AggregateClauseReset clears the field.
		''' </summary>
		Public ReadOnly Property Num_pla() As AggregateParameter
			Get
				If _Num_pla_W Is Nothing Then
					_Num_pla_W = TearOff.Num_pla
				End If
				Return _Num_pla_W
			End Get
		End Property

		''' <summary>
		''' Same caching as NumGe_pla: one TearOff call per reset cycle, so the query gets this
		''' column's parameter once.
		''' </summary>
		Public ReadOnly Property Predecessoras_pla() As AggregateParameter
			Get
				If _Predecessoras_pla_W Is Nothing Then
					_Predecessoras_pla_W = TearOff.Predecessoras_pla
				End If
				Return _Predecessoras_pla_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its empty state: every cached aggregate parameter is dropped and
		''' the query's registered aggregate parameters are flushed. A maintainer adding a column
		''' must null its new _W field here too, or a stale cached parameter would survive the flush
		''' and no longer be in the query.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_pla_W = Nothing
		_Obra_pla_W = Nothing
		_NumOrca_pla_W = Nothing
		_Serv_pla_W = Nothing
		_Item_pla_W = Nothing
		_Descr_pla_W = Nothing
		_Unid_pla_W = Nothing
		_ProdEq_pla_W = Nothing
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
		_CivilPes_pla_W = Nothing
		_Anexos_pla_W = Nothing
		_DescrDetalhe_pla_W = Nothing
		_CodCateg_pla_W = Nothing
		_ItemQtdeUnid_pla_W = Nothing
		_ItemPai_pla_W = Nothing
		_Agrupador_pla_W = Nothing
		_Totalizador_pla_W = Nothing
		_NumGe_pla_W = Nothing
		_Num_pla_W = Nothing
		_Predecessoras_pla_W = Nothing
			' Flushing the query and nulling the caches go together. Without the flush, the next
			' reads would register new parameters beside the old ones. Without the nulling, the
			' cached objects would no longer be the ones the query holds.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' ComVisible(False) keeps this helper type out of COM exposure even if the assembly is
		''' COM-visible.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so each property can reach the clause's entity and its Query
			''' through _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

	#Region "AggregateParameter TearOff's"
		   ''' <summary>
		   ''' Each read builds a new AggregateParameter from the column name and the matching entry
		   ''' of Parameters, then registers it with the entity's query. There is no caching here,
		   ''' so reading the property twice registers two parameters; the caching properties of
		   ''' AggregateClause prevent that.
		   ''' </summary>
		   Public ReadOnly Property Empresa_pla() As AggregateParameter
			   Get
				   ' The first argument is the column name as a string, and the second is the
				   ' column's entry in Parameters under the same name.
				   Dim where As AggregateParameter = New AggregateParameter("Empresa_pla", Parameters.Empresa_pla)
					' Registration happens inside the getter, so merely reading the property
					' changes the query's aggregate set.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   ''' <summary>
		   ''' Same pattern as Empresa_pla: a new parameter for this column, registered with the
		   ''' query on every read.
		   ''' </summary>
		   Public ReadOnly Property Obra_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Obra_pla", Parameters.Obra_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property NumOrca_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("NumOrca_pla", Parameters.NumOrca_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Serv_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Serv_pla", Parameters.Serv_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Item_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Item_pla", Parameters.Item_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Descr_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Descr_pla", Parameters.Descr_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Unid_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Unid_pla", Parameters.Unid_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property ProdEq_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("ProdEq_pla", Parameters.ProdEq_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Custo_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Custo_pla", Parameters.Custo_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Qdade_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Qdade_pla", Parameters.Qdade_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   ''' <summary>
		   ''' Same create-and-register pattern as Empresa_pla.
		   ''' </summary>
		   Public ReadOnly Property Dini_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Dini_pla", Parameters.Dini_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Dfim_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Dfim_pla", Parameters.Dfim_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property BDI_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("BDI_pla", Parameters.BDI_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property CustoPorcent_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("CustoPorcent_pla", Parameters.CustoPorcent_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property CustoUnitMao_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("CustoUnitMao_pla", Parameters.CustoUnitMao_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property CustoUnitEquip_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("CustoUnitEquip_pla", Parameters.CustoUnitEquip_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property CustoUnitMat_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("CustoUnitMat_pla", Parameters.CustoUnitMat_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property CustoUnitServ_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("CustoUnitServ_pla", Parameters.CustoUnitServ_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property CustoUnit_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("CustoUnit_pla", Parameters.CustoUnit_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property CustoTot_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("CustoTot_pla", Parameters.CustoTot_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property CustoUnitTrans_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("CustoUnitTrans_pla", Parameters.CustoUnitTrans_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property CivilPes_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("CivilPes_pla", Parameters.CivilPes_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Anexos_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Anexos_pla", Parameters.Anexos_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property DescrDetalhe_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("DescrDetalhe_pla", Parameters.DescrDetalhe_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property CodCateg_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("CodCateg_pla", Parameters.CodCateg_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property ItemQtdeUnid_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("ItemQtdeUnid_pla", Parameters.ItemQtdeUnid_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property ItemPai_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("ItemPai_pla", Parameters.ItemPai_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Agrupador_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Agrupador_pla", Parameters.Agrupador_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Totalizador_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Totalizador_pla", Parameters.Totalizador_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   ''' <summary>
		   ''' Same create-and-register pattern; AggregateClause.NumGe_pla caches the result so this
		   ''' runs once per reset.
		   ''' </summary>
		   Public ReadOnly Property NumGe_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("NumGe_pla", Parameters.NumGe_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   Public ReadOnly Property Num_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Num_pla", Parameters.Num_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property

		   ''' <summary>
		   ''' Same create-and-register pattern; AggregateClause.Predecessoras_pla caches the result
		   ''' so this runs once per reset.
		   ''' </summary>
		   Public ReadOnly Property Predecessoras_pla() As AggregateParameter
			   Get
				   Dim where As AggregateParameter = New AggregateParameter("Predecessoras_pla", Parameters.Predecessoras_pla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
		   End Property


	#End Region	

	   	''' <summary>
	   	''' The clause whose entity's Query receives every parameter these properties create; set
	   	''' once in the constructor.
	   	''' </summary>
	   	Private _clause as AggregateClause
	   End Class
	#End Region	

	End Class
#End Region	

#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' The wrapped JoinParameter is the single store for this clause's join conditions and
		''' result columns; every member below reads or changes it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	

		''' <summary>
		''' Creates the tear-off on first read and reuses it after that. The tear-off is built over
		''' the same JoinParameter, so conditions it creates land in this clause's dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					if _tearOff Is Nothing then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					end if

					Return _tearOff
				End Get
		End Property


		''' <summary>
		''' Passes the column name straight to the JoinParameter, which records it as a result
		''' column taken from the joined table.
		''' </summary>
		public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		end Sub

		''' <summary>
		''' Removes every result column recorded through AddResultColumn, delegating to the
		''' JoinParameter.
		''' </summary>
		public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		end Sub


		''' <summary>
		''' Empties the JoinParameter's condition dictionary and drops every cached _J field. Both
		''' steps are needed: if only the dictionary were cleared, the property getters would keep
		''' returning conditions the join no longer holds. A maintainer adding a column must add its
		''' field reset here.
		''' </summary>
		Protected Sub ClearJoinConditions()
			 ' Clearing the dictionary first means that the next reads through TearOff find no
			 ' existing key and create fresh conditions.
			 Me._joinparameter.JoinConditions.Clear()
			 Me._Empresa_pla_J = Nothing
			 Me._Obra_pla_J = Nothing
			 Me._NumOrca_pla_J = Nothing
			 Me._Serv_pla_J = Nothing
			 Me._Item_pla_J = Nothing
			 Me._Descr_pla_J = Nothing
			 Me._Unid_pla_J = Nothing
			 Me._ProdEq_pla_J = Nothing
			 Me._Custo_pla_J = Nothing
			 Me._Qdade_pla_J = Nothing
			 Me._Dini_pla_J = Nothing
			 Me._Dfim_pla_J = Nothing
			 Me._BDI_pla_J = Nothing
			 Me._CustoPorcent_pla_J = Nothing
			 Me._CustoUnitMao_pla_J = Nothing
			 Me._CustoUnitEquip_pla_J = Nothing
			 Me._CustoUnitMat_pla_J = Nothing
			 Me._CustoUnitServ_pla_J = Nothing
			 Me._CustoUnit_pla_J = Nothing
			 Me._CustoTot_pla_J = Nothing
			 Me._CustoUnitTrans_pla_J = Nothing
			 Me._CivilPes_pla_J = Nothing
			 Me._Anexos_pla_J = Nothing
			 Me._DescrDetalhe_pla_J = Nothing
			 Me._CodCateg_pla_J = Nothing
			 Me._ItemQtdeUnid_pla_J = Nothing
			 Me._ItemPai_pla_J = Nothing
			 Me._Agrupador_pla_J = Nothing
			 Me._Totalizador_pla_J = Nothing
			 Me._NumGe_pla_J = Nothing
			 Me._Num_pla_J = Nothing
			 Me._Predecessoras_pla_J = Nothing
		End Sub


		''' <summary>
		''' Gets or creates a join condition on a given column and returns it. The dictionary key is
		''' the column name with every "@" removed; when FromJoinClause is given, that clause's
		''' joined alias is added in brackets. If the key already exists, the stored condition is
		''' returned unchanged and the Operand argument is ignored.
		''' </summary>
		public Function AddJoinCondition (FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim AdjustedColumnName As string

			' With no source clause the key is the bare column name. A parameter named "@Obra_pla"
			' gives the key "Obra_pla", the same key TearOffJoinParameter.Obra_pla uses, so both
			' routes share one condition.
			If FromJoinClause is nothing then
				AdjustedColumnName = ColumnParameter.Name.Replace("@","")
			Else
				' With a source clause whose JoinedAlias is "p", the parameter "@Obra_pla" gives
				' "[p].[Obra_pla]". This is a distinct key from the bare "Obra_pla", so it can
				' coexist with a condition from the tear-off.
				AdjustedColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If


			' Duplicate calls for the same column and alias never add a second condition; the
			' first one wins, including its operand.
			if Me._joinparameter.JoinConditions.ContainsKey(AdjustedColumnName) then
				jc = Me._joinparameter.JoinConditions(AdjustedColumnName)
			Else
				' New conditions use the caller's operand, an empty string, False and two Nothing
				' values. The tear-off properties instead pass "PlanilhaGe" as the last argument.
				jc = new JoinCondition(AdjustedColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If
			' The caller receives the dictionary's instance in both branches, so changes to the
			' returned condition affect the join itself.
			return jc
		End Function

		''' <summary>
		''' Per-column caches for the JoinFields properties. Each stays Nothing until its property
		''' is first read, and ClearJoinConditions sets every one back to Nothing.
		''' </summary>
		Private _Empresa_pla_J as JoinCondition = Nothing
		Private _Obra_pla_J as JoinCondition = Nothing
		Private _NumOrca_pla_J as JoinCondition = Nothing
		Private _Serv_pla_J as JoinCondition = Nothing
		Private _Item_pla_J as JoinCondition = Nothing
		Private _Descr_pla_J as JoinCondition = Nothing
		Private _Unid_pla_J as JoinCondition = Nothing
		Private _ProdEq_pla_J as JoinCondition = Nothing
		Private _Custo_pla_J as JoinCondition = Nothing
		Private _Qdade_pla_J as JoinCondition = Nothing
		Private _Dini_pla_J as JoinCondition = Nothing
		Private _Dfim_pla_J as JoinCondition = Nothing
		Private _BDI_pla_J as JoinCondition = Nothing
		Private _CustoPorcent_pla_J as JoinCondition = Nothing
		Private _CustoUnitMao_pla_J as JoinCondition = Nothing
		Private _CustoUnitEquip_pla_J as JoinCondition = Nothing
		Private _CustoUnitMat_pla_J as JoinCondition = Nothing
		Private _CustoUnitServ_pla_J as JoinCondition = Nothing
		Private _CustoUnit_pla_J as JoinCondition = Nothing
		Private _CustoTot_pla_J as JoinCondition = Nothing
		Private _CustoUnitTrans_pla_J as JoinCondition = Nothing
		Private _CivilPes_pla_J as JoinCondition = Nothing
		Private _Anexos_pla_J as JoinCondition = Nothing
		Private _DescrDetalhe_pla_J as JoinCondition = Nothing
		Private _CodCateg_pla_J as JoinCondition = Nothing
		Private _ItemQtdeUnid_pla_J as JoinCondition = Nothing
		Private _ItemPai_pla_J as JoinCondition = Nothing
		Private _Agrupador_pla_J as JoinCondition = Nothing
		Private _Totalizador_pla_J as JoinCondition = Nothing
		Private _NumGe_pla_J as JoinCondition = Nothing
		Private _Num_pla_J as JoinCondition = Nothing
		Private _Predecessoras_pla_J as JoinCondition = Nothing

#Region "JoinFields"

		''' <summary>
		''' Caches the column's join condition on first read. Later reads skip the tear-off's
		''' dictionary lookup and return the same instance until ClearJoinConditions runs.
		''' </summary>
		Public ReadOnly Property Empresa_pla() As JoinCondition
			Get
				' A null cache means never read or cleared; either way the tear-off either finds
				' the condition already in the dictionary or creates it.
				If _Empresa_pla_J Is Nothing Then
					_Empresa_pla_J = TearOff.Empresa_pla
				End If
				Return _Empresa_pla_J
			End Get
		End Property
		''' <summary>
		''' Same caching as Empresa_pla, backed by TearOff.Obra_pla.
		''' </summary>
		Public ReadOnly Property Obra_pla() As JoinCondition
			Get
				If _Obra_pla_J Is Nothing Then
					_Obra_pla_J = TearOff.Obra_pla
				End If
				Return _Obra_pla_J
			End Get
		End Property
		''' <summary>
		''' Same caching as Empresa_pla, backed by TearOff.NumOrca_pla.
		''' </summary>
		Public ReadOnly Property NumOrca_pla() As JoinCondition
			Get
				If _NumOrca_pla_J Is Nothing Then
					_NumOrca_pla_J = TearOff.NumOrca_pla
				End If
				Return _NumOrca_pla_J
			End Get
		End Property
		Public ReadOnly Property Serv_pla() As JoinCondition
			Get
				If _Serv_pla_J Is Nothing Then
					_Serv_pla_J = TearOff.Serv_pla
				End If
				Return _Serv_pla_J
			End Get
		End Property
		Public ReadOnly Property Item_pla() As JoinCondition
			Get
				If _Item_pla_J Is Nothing Then
					_Item_pla_J = TearOff.Item_pla
				End If
				Return _Item_pla_J
			End Get
		End Property
		Public ReadOnly Property Descr_pla() As JoinCondition
			Get
				If _Descr_pla_J Is Nothing Then
					_Descr_pla_J = TearOff.Descr_pla
				End If
				Return _Descr_pla_J
			End Get
		End Property
		Public ReadOnly Property Unid_pla() As JoinCondition
			Get
				If _Unid_pla_J Is Nothing Then
					_Unid_pla_J = TearOff.Unid_pla
				End If
				Return _Unid_pla_J
			End Get
		End Property
		Public ReadOnly Property ProdEq_pla() As JoinCondition
			Get
				If _ProdEq_pla_J Is Nothing Then
					_ProdEq_pla_J = TearOff.ProdEq_pla
				End If
				Return _ProdEq_pla_J
			End Get
		End Property
		Public ReadOnly Property Custo_pla() As JoinCondition
			Get
				If _Custo_pla_J Is Nothing Then
					_Custo_pla_J = TearOff.Custo_pla
				End If
				Return _Custo_pla_J
			End Get
		End Property
		Public ReadOnly Property Qdade_pla() As JoinCondition
			Get
				If _Qdade_pla_J Is Nothing Then
					_Qdade_pla_J = TearOff.Qdade_pla
				End If
				Return _Qdade_pla_J
			End Get
		End Property
		''' <summary>
		''' Same caching as Empresa_pla for this column.
		''' </summary>
		Public ReadOnly Property Dini_pla() As JoinCondition
			Get
				If _Dini_pla_J Is Nothing Then
					_Dini_pla_J = TearOff.Dini_pla
				End If
				Return _Dini_pla_J
			End Get
		End Property
		Public ReadOnly Property Dfim_pla() As JoinCondition
			Get
				If _Dfim_pla_J Is Nothing Then
					_Dfim_pla_J = TearOff.Dfim_pla
				End If
				Return _Dfim_pla_J
			End Get
		End Property
		Public ReadOnly Property BDI_pla() As JoinCondition
			Get
				If _BDI_pla_J Is Nothing Then
					_BDI_pla_J = TearOff.BDI_pla
				End If
				Return _BDI_pla_J
			End Get
		End Property
		Public ReadOnly Property CustoPorcent_pla() As JoinCondition
			Get
				If _CustoPorcent_pla_J Is Nothing Then
					_CustoPorcent_pla_J = TearOff.CustoPorcent_pla
				End If
				Return _CustoPorcent_pla_J
			End Get
		End Property
		Public ReadOnly Property CustoUnitMao_pla() As JoinCondition
			Get
				If _CustoUnitMao_pla_J Is Nothing Then
					_CustoUnitMao_pla_J = TearOff.CustoUnitMao_pla
				End If
				Return _CustoUnitMao_pla_J
			End Get
		End Property
		Public ReadOnly Property CustoUnitEquip_pla() As JoinCondition
			Get
				If _CustoUnitEquip_pla_J Is Nothing Then
					_CustoUnitEquip_pla_J = TearOff.CustoUnitEquip_pla
				End If
				Return _CustoUnitEquip_pla_J
			End Get
		End Property
		Public ReadOnly Property CustoUnitMat_pla() As JoinCondition
			Get
				If _CustoUnitMat_pla_J Is Nothing Then
					_CustoUnitMat_pla_J = TearOff.CustoUnitMat_pla
				End If
				Return _CustoUnitMat_pla_J
			End Get
		End Property
		Public ReadOnly Property CustoUnitServ_pla() As JoinCondition
			Get
				If _CustoUnitServ_pla_J Is Nothing Then
					_CustoUnitServ_pla_J = TearOff.CustoUnitServ_pla
				End If
				Return _CustoUnitServ_pla_J
			End Get
		End Property
		Public ReadOnly Property CustoUnit_pla() As JoinCondition
			Get
				If _CustoUnit_pla_J Is Nothing Then
					_CustoUnit_pla_J = TearOff.CustoUnit_pla
				End If
				Return _CustoUnit_pla_J
			End Get
		End Property
		Public ReadOnly Property CustoTot_pla() As JoinCondition
			Get
				If _CustoTot_pla_J Is Nothing Then
					_CustoTot_pla_J = TearOff.CustoTot_pla
				End If
				Return _CustoTot_pla_J
			End Get
		End Property
		Public ReadOnly Property CustoUnitTrans_pla() As JoinCondition
			Get
				If _CustoUnitTrans_pla_J Is Nothing Then
					_CustoUnitTrans_pla_J = TearOff.CustoUnitTrans_pla
				End If
				Return _CustoUnitTrans_pla_J
			End Get
		End Property
		Public ReadOnly Property CivilPes_pla() As JoinCondition
			Get
				If _CivilPes_pla_J Is Nothing Then
					_CivilPes_pla_J = TearOff.CivilPes_pla
				End If
				Return _CivilPes_pla_J
			End Get
		End Property
		Public ReadOnly Property Anexos_pla() As JoinCondition
			Get
				If _Anexos_pla_J Is Nothing Then
					_Anexos_pla_J = TearOff.Anexos_pla
				End If
				Return _Anexos_pla_J
			End Get
		End Property
		Public ReadOnly Property DescrDetalhe_pla() As JoinCondition
			Get
				If _DescrDetalhe_pla_J Is Nothing Then
					_DescrDetalhe_pla_J = TearOff.DescrDetalhe_pla
				End If
				Return _DescrDetalhe_pla_J
			End Get
		End Property
		Public ReadOnly Property CodCateg_pla() As JoinCondition
			Get
				If _CodCateg_pla_J Is Nothing Then
					_CodCateg_pla_J = TearOff.CodCateg_pla
				End If
				Return _CodCateg_pla_J
			End Get
		End Property
		Public ReadOnly Property ItemQtdeUnid_pla() As JoinCondition
			Get
				If _ItemQtdeUnid_pla_J Is Nothing Then
					_ItemQtdeUnid_pla_J = TearOff.ItemQtdeUnid_pla
				End If
				Return _ItemQtdeUnid_pla_J
			End Get
		End Property
		Public ReadOnly Property ItemPai_pla() As JoinCondition
			Get
				If _ItemPai_pla_J Is Nothing Then
					_ItemPai_pla_J = TearOff.ItemPai_pla
				End If
				Return _ItemPai_pla_J
			End Get
		End Property
		Public ReadOnly Property Agrupador_pla() As JoinCondition
			Get
				If _Agrupador_pla_J Is Nothing Then
					_Agrupador_pla_J = TearOff.Agrupador_pla
				End If
				Return _Agrupador_pla_J
			End Get
		End Property
		Public ReadOnly Property Totalizador_pla() As JoinCondition
			Get
				If _Totalizador_pla_J Is Nothing Then
					_Totalizador_pla_J = TearOff.Totalizador_pla
				End If
				Return _Totalizador_pla_J
			End Get
		End Property
		''' <summary>
		''' Same caching as Empresa_pla for this column.
		''' </summary>
		Public ReadOnly Property NumGe_pla() As JoinCondition
			Get
				If _NumGe_pla_J Is Nothing Then
					_NumGe_pla_J = TearOff.NumGe_pla
				End If
				Return _NumGe_pla_J
			End Get
		End Property
		Public ReadOnly Property Num_pla() As JoinCondition
			Get
				If _Num_pla_J Is Nothing Then
					_Num_pla_J = TearOff.Num_pla
				End If
				Return _Num_pla_J
			End Get
		End Property
		''' <summary>
		''' Same caching as Empresa_pla for this column.
		''' </summary>
		Public ReadOnly Property Predecessoras_pla() As JoinCondition
			Get
				If _Predecessoras_pla_J Is Nothing Then
					_Predecessoras_pla_J = TearOff.Predecessoras_pla
				End If
				Return _Predecessoras_pla_J
			End Get
		End Property
		''' <summary>
		''' Shared with the tear-off created in TearOff, so both objects see and change the same
		''' condition dictionary.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Created lazily by the TearOff property and never reset, including by
		''' ClearJoinConditions, since it holds no conditions of its own.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

#End Region	

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Keeps the JoinParameter whose JoinConditions dictionary every property here reads
			''' and adds to.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	

			''' <summary>
			''' Gets or creates the condition keyed by the bare column name. Unlike the aggregate
			''' tear-off, a second read returns the same condition from the dictionary rather than
			''' adding another.
			''' </summary>
			Public ReadOnly Property Empresa_pla() As JoinCondition
				Get
					' The key is the unqualified column name, so a condition added earlier through
					' AddJoinCondition without a source clause is found here too.
					If Me._clause.JoinConditions.ContainsKey("Empresa_pla")  Then
							Return Me._clause.JoinConditions("Empresa_pla")
					Else
							' New conditions compare with Equal, use the column's entry in
							' Parameters, and pass "PlanilhaGe" as the last argument.
							Dim jc As JoinCondition = new JoinCondition("Empresa_pla", Parameters.Empresa_pla, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
							Me._clause.AddJoinCondition(jc)
							Return jc
					End If
				End Get
			End Property
			''' <summary>
			''' Same get-or-create logic as Empresa_pla under the key "Obra_pla".
			''' </summary>
			Public ReadOnly Property Obra_pla() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Obra_pla")  Then
							Return Me._clause.JoinConditions("Obra_pla")
					Else
							Dim jc As JoinCondition = new JoinCondition("Obra_pla", Parameters.Obra_pla, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
							Me._clause.AddJoinCondition(jc)
							Return jc
					End If
				End Get
			End Property
			''' <summary>
			''' Same get-or-create logic as Empresa_pla under the key "NumOrca_pla".
			''' </summary>
			Public ReadOnly Property NumOrca_pla() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumOrca_pla")  Then
							Return Me._clause.JoinConditions("NumOrca_pla")
					Else
							Dim jc As JoinCondition = new JoinCondition("NumOrca_pla", Parameters.NumOrca_pla, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaGe")
							Me._clause.AddJoinCondition(jc)
							Return jc
					End If
				End Get
			End Property


			''' <summary>
			''' The join parameter shared with the owning JoinClause; set once in the constructor.
			''' </summary>
			Private _clause as JoinParameter

		End Class
#End Region	

	End Class
#End Region	

End Class

#End Region
