' Supplies the ItensPatLoc entity's query with aggregate parameters and join conditions, cached
' per column. Each AggregateClause property hands back a cached AggregateParameter. On the first
' read it gets one from TearOff. The TearOffAggregateParameter getters build a new parameter from
' the column name and the matching Parameters entry and register it with the entity's Query.
' AggregateClauseReset empties that cache and flushes the query's aggregate parameters together,
' so the next read registers a fresh parameter. JoinClause wraps one JoinParameter. Its
' AddJoinCondition finds or adds a condition keyed by the column text. Its column properties cache
' conditions obtained through TearOff, and ClearJoinConditions empties both the condition
' dictionary and those caches.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensPatLoc
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause
	
		''' <summary>
		''' Every AggregateClause property follows this pattern. The first read asks TearOff for a
		''' parameter, which that getter registers with the query, and keeps it in the backing
		''' field. Later reads return the same object, so the column is registered once until
		''' AggregateClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property UsrAlt_ItensLoc() As AggregateParameter
			Get
				' A field that is Nothing is the only signal that the column has not been
				' requested yet. Setting a field to Nothing anywhere makes the next read build and
				' register another parameter.
				If _UsrAlt_ItensLoc_W Is Nothing Then
					_UsrAlt_ItensLoc_W = TearOff.UsrAlt_ItensLoc
				End If
				Return _UsrAlt_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' The same instance comes back on every read, so a change a caller makes to the returned
		''' object is seen by any later code that reads this property.
		''' </summary>
		Public ReadOnly Property DataAlt_ItensLoc() As AggregateParameter
			Get
				If _DataAlt_ItensLoc_W Is Nothing Then
					_DataAlt_ItensLoc_W = TearOff.DataAlt_ItensLoc
				End If
				Return _DataAlt_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property UsrEntr_ItensLoc() As AggregateParameter
			Get
				If _UsrEntr_ItensLoc_W Is Nothing Then
					_UsrEntr_ItensLoc_W = TearOff.UsrEntr_ItensLoc
				End If
				Return _UsrEntr_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property UsrDev_ItensLoc() As AggregateParameter
			Get
				If _UsrDev_ItensLoc_W Is Nothing Then
					_UsrDev_ItensLoc_W = TearOff.UsrDev_ItensLoc
				End If
				Return _UsrDev_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' Reading the property is enough to register the column with the query. Code that merely
		''' inspects the property therefore changes the query on its first access.
		''' </summary>
		Public ReadOnly Property DataEntr_ItensLoc() As AggregateParameter
			Get
				If _DataEntr_ItensLoc_W Is Nothing Then
					_DataEntr_ItensLoc_W = TearOff.DataEntr_ItensLoc
				End If
				Return _DataEntr_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property DataDev_ItensLoc() As AggregateParameter
			Get
				If _DataDev_ItensLoc_W Is Nothing Then
					_DataDev_ItensLoc_W = TearOff.DataDev_ItensLoc
				End If
				Return _DataDev_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property Obs_ItensLoc() As AggregateParameter
			Get
				If _Obs_ItensLoc_W Is Nothing Then
					_Obs_ItensLoc_W = TearOff.Obs_ItensLoc
				End If
				Return _Obs_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ItensLoc() As AggregateParameter
			Get
				If _Anexos_ItensLoc_W Is Nothing Then
					_Anexos_ItensLoc_W = TearOff.Anexos_ItensLoc
				End If
				Return _Anexos_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property UsrReceb_ItensLoc() As AggregateParameter
			Get
				If _UsrReceb_ItensLoc_W Is Nothing Then
					_UsrReceb_ItensLoc_W = TearOff.UsrReceb_ItensLoc
				End If
				Return _UsrReceb_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' Same caching as the other properties. Each column has its own backing field, so
		''' requesting one column never registers another.
		''' </summary>
		Public ReadOnly Property DataReceb_ItensLoc() As AggregateParameter
			Get
				If _DataReceb_ItensLoc_W Is Nothing Then
					_DataReceb_ItensLoc_W = TearOff.DataReceb_ItensLoc
				End If
				Return _DataReceb_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property DataCadReceb_ItensLoc() As AggregateParameter
			Get
				If _DataCadReceb_ItensLoc_W Is Nothing Then
					_DataCadReceb_ItensLoc_W = TearOff.DataCadReceb_ItensLoc
				End If
				Return _DataCadReceb_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property ObsReceb_ItensLoc() As AggregateParameter
			Get
				If _ObsReceb_ItensLoc_W Is Nothing Then
					_ObsReceb_ItensLoc_W = TearOff.ObsReceb_ItensLoc
				End If
				Return _ObsReceb_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property ObsDev_ItensLoc() As AggregateParameter
			Get
				If _ObsDev_ItensLoc_W Is Nothing Then
					_ObsDev_ItensLoc_W = TearOff.ObsDev_ItensLoc
				End If
				Return _ObsDev_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property CodRespEq_ItensLoc() As AggregateParameter
			Get
				If _CodRespEq_ItensLoc_W Is Nothing Then
					_CodRespEq_ItensLoc_W = TearOff.CodRespEq_ItensLoc
				End If
				Return _CodRespEq_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property DataRespEq_ItensLoc() As AggregateParameter
			Get
				If _DataRespEq_ItensLoc_W Is Nothing Then
					_DataRespEq_ItensLoc_W = TearOff.DataRespEq_ItensLoc
				End If
				Return _DataRespEq_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property CodLocArm_ItensLoc() As AggregateParameter
			Get
				If _CodLocArm_ItensLoc_W Is Nothing Then
					_CodLocArm_ItensLoc_W = TearOff.CodLocArm_ItensLoc
				End If
				Return _CodLocArm_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property QtdeTempoLoc_ItensLoc() As AggregateParameter
			Get
				If _QtdeTempoLoc_ItensLoc_W Is Nothing Then
					_QtdeTempoLoc_ItensLoc_W = TearOff.QtdeTempoLoc_ItensLoc
				End If
				Return _QtdeTempoLoc_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' Keep the _Pat suffix exactly as written. The TearOff getter passes this name, with that
		''' suffix, to the parameter it creates.
		''' </summary>
		Public ReadOnly Property PrecoLocImprodutivo_Pat() As AggregateParameter
			Get
				If _PrecoLocImprodutivo_Pat_W Is Nothing Then
					_PrecoLocImprodutivo_Pat_W = TearOff.PrecoLocImprodutivo_Pat
				End If
				Return _PrecoLocImprodutivo_Pat_W
			End Get
		End Property

		Public ReadOnly Property ValorAcresc_ItensLoc() As AggregateParameter
			Get
				If _ValorAcresc_ItensLoc_W Is Nothing Then
					_ValorAcresc_ItensLoc_W = TearOff.ValorAcresc_ItensLoc
				End If
				Return _ValorAcresc_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property ValorDesc_ItensLoc() As AggregateParameter
			Get
				If _ValorDesc_ItensLoc_W Is Nothing Then
					_ValorDesc_ItensLoc_W = TearOff.ValorDesc_ItensLoc
				End If
				Return _ValorDesc_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' This is the last cached aggregate column. Any column added to this clause also needs a
		''' backing field, a TearOff getter and a line in AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property ValorTotal_ItensLoc() As AggregateParameter
			Get
				If _ValorTotal_ItensLoc_W Is Nothing Then
					_ValorTotal_ItensLoc_W = TearOff.ValorTotal_ItensLoc
				End If
				Return _ValorTotal_ItensLoc_W
			End Get
		End Property


		''' <summary>
		''' Clears every cached aggregate field and then flushes the query's aggregate parameters.
		''' Both are needed. If only the fields were cleared, the next read would register a second
		''' parameter for a column whose old one is still in the query. If only the query were
		''' flushed, the cached getters would keep returning parameters the query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Fields for columns whose getters are not in this class part are also cleared here, so
		' every column starts unrequested after a reset.
		_EmpLoc_ItensLoc_W = Nothing
		_ObraLoc_ItensLoc_W = Nothing
		_CodLoc_ItensLoc_W = Nothing
		_NumPat_ItensLoc_W = Nothing
		_CodIns_ItensLoc_W = Nothing
		_NumSolic_ItensLoc_W = Nothing
		_PrecoLoc_ItensLoc_W = Nothing
		_DataIni_ItensLoc_W = Nothing
		_DataFim_ItensLoc_W = Nothing
		_Status_ItensLoc_W = Nothing
		_UsrAlt_ItensLoc_W = Nothing
		_DataAlt_ItensLoc_W = Nothing
		_UsrEntr_ItensLoc_W = Nothing
		_UsrDev_ItensLoc_W = Nothing
		_DataEntr_ItensLoc_W = Nothing
		_DataDev_ItensLoc_W = Nothing
		_Obs_ItensLoc_W = Nothing
		_Anexos_ItensLoc_W = Nothing
		_UsrReceb_ItensLoc_W = Nothing
		_DataReceb_ItensLoc_W = Nothing
		_DataCadReceb_ItensLoc_W = Nothing
		_ObsReceb_ItensLoc_W = Nothing
		_ObsDev_ItensLoc_W = Nothing
		_CodRespEq_ItensLoc_W = Nothing
		_DataRespEq_ItensLoc_W = Nothing
		_CodLocArm_ItensLoc_W = Nothing
		_QtdeTempoLoc_ItensLoc_W = Nothing
		_PrecoLocImprodutivo_Pat_W = Nothing
		_ValorAcresc_ItensLoc_W = Nothing
		_ValorDesc_ItensLoc_W = Nothing
		_ValorTotal_ItensLoc_W = Nothing

			' Runs after the fields are cleared, so the cache and the query's parameter list are
			' empty at the same moment.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		#region "AggregateParameter TearOff's"
		''' <summary>
		''' Does no caching of its own. Each getter read creates a new AggregateParameter and adds
		''' it to the query, so reading the same property twice registers two parameters. Callers
		''' normally go through the caching AggregateClause properties instead.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' Kept so every getter can reach the owning entity's Query through _clause._entity.
			''' </summary>
			Private _clause as AggregateClause

			''' <summary>
			''' Only stores the clause. A Nothing clause is not rejected here, but the first getter
			''' read would then fail when it dereferences _clause.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		

			''' <summary>
			''' The string names the column and must stay in step with the property name and the
			''' Parameters member passed next to it. Renaming a column means changing all three
			''' together.
			''' </summary>
			Public ReadOnly Property EmpLoc_ItensLoc() As AggregateParameter
				Get
					' The local is called where but holds an aggregate parameter. It is built from
					' the column name and the shared Parameters definition for that column.
					Dim where As AggregateParameter = New AggregateParameter("EmpLoc_ItensLoc", Parameters.EmpLoc_ItensLoc)
					' The registration happens inside the getter, before the parameter is
					' returned. The AggregateClause property that calls this holds the same object
					' the query now holds.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraLoc_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraLoc_ItensLoc", Parameters.ObraLoc_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodLoc_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodLoc_ItensLoc", Parameters.CodLoc_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPat_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPat_ItensLoc", Parameters.NumPat_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodIns_ItensLoc", Parameters.CodIns_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSolic_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumSolic_ItensLoc", Parameters.NumSolic_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-and-register pattern as the getters above. Only the column name string
			''' and the Parameters member differ.
			''' </summary>
			Public ReadOnly Property PrecoLoc_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PrecoLoc_ItensLoc", Parameters.PrecoLoc_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataIni_ItensLoc", Parameters.DataIni_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataFim_ItensLoc", Parameters.DataFim_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Status_ItensLoc", Parameters.Status_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrAlt_ItensLoc", Parameters.UsrAlt_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAlt_ItensLoc", Parameters.DataAlt_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrEntr_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrEntr_ItensLoc", Parameters.UsrEntr_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrDev_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrDev_ItensLoc", Parameters.UsrDev_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEntr_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataEntr_ItensLoc", Parameters.DataEntr_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDev_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataDev_ItensLoc", Parameters.DataDev_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obs_ItensLoc", Parameters.Obs_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_ItensLoc", Parameters.Anexos_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrReceb_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrReceb_ItensLoc", Parameters.UsrReceb_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReceb_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataReceb_ItensLoc", Parameters.DataReceb_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCadReceb_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCadReceb_ItensLoc", Parameters.DataCadReceb_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsReceb_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObsReceb_ItensLoc", Parameters.ObsReceb_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsDev_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObsDev_ItensLoc", Parameters.ObsDev_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRespEq_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodRespEq_ItensLoc", Parameters.CodRespEq_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRespEq_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataRespEq_ItensLoc", Parameters.DataRespEq_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodLocArm_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodLocArm_ItensLoc", Parameters.CodLocArm_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeTempoLoc_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeTempoLoc_ItensLoc", Parameters.QtdeTempoLoc_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The name string carries the _Pat suffix rather than _ItensLoc, matching the
			''' Parameters member it is paired with.
			''' </summary>
			Public ReadOnly Property PrecoLocImprodutivo_Pat() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PrecoLocImprodutivo_Pat", Parameters.PrecoLocImprodutivo_Pat)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAcresc_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorAcresc_ItensLoc", Parameters.ValorAcresc_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorDesc_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorDesc_ItensLoc", Parameters.ValorDesc_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last getter of the class. A new column's getter has to follow the same three steps:
			''' create, register, return.
			''' </summary>
			Public ReadOnly Property ValorTotal_ItensLoc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorTotal_ItensLoc", Parameters.ValorTotal_ItensLoc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class
		#end region	

	End Class

#End Region	

#Region "Join Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

		''' <summary>
		''' The JoinParameter passed in is the only state that reaches outside this clause. Result
		''' columns, join conditions and the alias used by other clauses all come from it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub


		''' <summary>
		''' Created on first read around the same JoinParameter and kept for the clause's lifetime.
		''' ClearJoinConditions does not reset it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The column name is handed unchanged to the joined-table result list of the wrapped
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Undoes AddResultColumn calls by clearing the joined-table result columns of the wrapped
		''' JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinConditions dictionary and every cached condition field together. If only
		''' the dictionary were cleared, the column properties would keep returning condition
		''' objects it no longer contains. If only the fields were cleared, AddJoinCondition would
		''' hand back the old entry still stored under the same key.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._EmpLoc_ItensLoc_J = Nothing
			Me._ObraLoc_ItensLoc_J = Nothing
			Me._CodLoc_ItensLoc_J = Nothing
			Me._NumPat_ItensLoc_J = Nothing
			Me._CodIns_ItensLoc_J = Nothing
			Me._NumSolic_ItensLoc_J = Nothing
			Me._PrecoLoc_ItensLoc_J = Nothing
			Me._DataIni_ItensLoc_J = Nothing
			Me._DataFim_ItensLoc_J = Nothing
			Me._Status_ItensLoc_J = Nothing
			Me._UsrAlt_ItensLoc_J = Nothing
			Me._DataAlt_ItensLoc_J = Nothing
			Me._UsrEntr_ItensLoc_J = Nothing
			Me._UsrDev_ItensLoc_J = Nothing
			Me._DataEntr_ItensLoc_J = Nothing
			Me._DataDev_ItensLoc_J = Nothing
			Me._Obs_ItensLoc_J = Nothing
			Me._Anexos_ItensLoc_J = Nothing
			Me._UsrReceb_ItensLoc_J = Nothing
			Me._DataReceb_ItensLoc_J = Nothing
			Me._DataCadReceb_ItensLoc_J = Nothing
			Me._ObsReceb_ItensLoc_J = Nothing
			Me._ObsDev_ItensLoc_J = Nothing
			Me._CodRespEq_ItensLoc_J = Nothing
			Me._DataRespEq_ItensLoc_J = Nothing
			Me._CodLocArm_ItensLoc_J = Nothing
			Me._QtdeTempoLoc_ItensLoc_J = Nothing
			Me._PrecoLocImprodutivo_Pat_J = Nothing
			Me._ValorAcresc_ItensLoc_J = Nothing
			Me._ValorDesc_ItensLoc_J = Nothing
			Me._ValorTotal_ItensLoc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As _ItensPatLoc.JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.eq) As JoinCondition
			Dim j As JoinCondition

			Dim joinfrom As String
			If FromJoinClause Is Nothing Then
				' Replace drops every @ in the name, not just a leading one. The unqualified
				' column name is then used as the key without brackets.
				joinfrom = ColumnParameter.Name.Replace("@", "")
			Else
				' The alias comes from the other clause's JoinParameter, so that clause must
				' already have its alias set when this call builds the key.
				joinfrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' On a duplicate key the stored condition is returned as it is. The Operand argument
			' is then ignored, so changing the operator of an existing condition has to be done on
			' the returned object.
			If Me._joinparameter.JoinConditions.ContainsKey(joinfrom) Then
				j = Me._joinparameter.JoinConditions(joinfrom)
			Else
				' A new condition always starts with an empty value and the given operand.
				' Anything else has to be set on the returned object.
				j = New JoinCondition(joinfrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
    			' Added only on the first request for this key. Later calls with the same column
    			' and source clause return this object instead of adding another.
    			Me._joinparameter.AddJoinCondition(j)
			End If

			Return j

		End Function

		''' <summary>
		''' Each join column property caches its condition in the matching _J field, the same way
		''' the aggregate properties cache theirs. The field stays set until ClearJoinConditions
		''' sets it back to Nothing.
		''' </summary>
		Public ReadOnly Property EmpLoc_ItensLoc() As JoinCondition
			Get
				If Me._EmpLoc_ItensLoc_J Is Nothing Then
					Me._EmpLoc_ItensLoc_J = TearOff.EmpLoc_ItensLoc
				End If
				Return Me._EmpLoc_ItensLoc_J
			End Get
		End Property

		Public ReadOnly Property ObraLoc_ItensLoc() As JoinCondition
			Get
				If Me._ObraLoc_ItensLoc_J Is Nothing Then
					Me._ObraLoc_ItensLoc_J = TearOff.ObraLoc_ItensLoc
				End If
				Return Me._ObraLoc_ItensLoc_J
			End Get
		End Property

		Public ReadOnly Property CodLoc_ItensLoc() As JoinCondition
			Get
				If Me._CodLoc_ItensLoc_J Is Nothing Then
					Me._CodLoc_ItensLoc_J = TearOff.CodLoc_ItensLoc
				End If
				Return Me._CodLoc_ItensLoc_J
			End Get
		End Property

		Public ReadOnly Property NumPat_ItensLoc() As JoinCondition
			Get
				If Me._NumPat_ItensLoc_J Is Nothing Then
					Me._NumPat_ItensLoc_J = TearOff.NumPat_ItensLoc
				End If
				Return Me._NumPat_ItensLoc_J
			End Get
		End Property

		Public ReadOnly Property CodIns_ItensLoc() As JoinCondition
			Get
				If Me._CodIns_ItensLoc_J Is Nothing Then
					Me._CodIns_ItensLoc_J = TearOff.CodIns_ItensLoc
				End If
				Return Me._CodIns_ItensLoc_J
			End Get
		End Property

		Public ReadOnly Property NumSolic_ItensLoc() As JoinCondition
			Get
				If Me._NumSolic_ItensLoc_J Is Nothing Then
					Me._NumSolic_ItensLoc_J = TearOff.NumSolic_ItensLoc
				End If
				Return Me._NumSolic_ItensLoc_J
			End Get
		End Property

		Public ReadOnly Property PrecoLoc_ItensLoc() As JoinCondition
			Get
				If Me._PrecoLoc_ItensLoc_J Is Nothing Then
					Me._PrecoLoc_ItensLoc_J = TearOff.PrecoLoc_ItensLoc
				End If
				Return Me._PrecoLoc_ItensLoc_J
			End Get
		End Property

		Public ReadOnly Property DataIni_ItensLoc() As JoinCondition
			Get
				If Me._DataIni_ItensLoc_J Is Nothing Then
					Me._DataIni_ItensLoc_J = TearOff.DataIni_ItensLoc
				End If
				Return Me._DataIni_ItensLoc_J
			End Get
		End Property

		Public ReadOnly Property DataFim_ItensLoc() As JoinCondition
			Get
				If Me._DataFim_ItensLoc_J Is Nothing Then
					Me._DataFim_ItensLoc_J = TearOff.DataFim_ItensLoc
				End If
				Return Me._DataFim_ItensLoc_J
			End Get
		End Property

		''' <summary>
		''' Last join column exposed as a property here. Its _J field is cleared with the others in
		''' ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property Status_ItensLoc() As JoinCondition
			Get
				If Me._Status_ItensLoc_J Is Nothing Then
					Me._Status_ItensLoc_J = TearOff.Status_ItensLoc
				End If
				Return Me._Status_ItensLoc_J
			End Get
		End Property


		''' <summary>
		''' One cache field per column. Nothing means the condition has not been requested since
		''' construction or since the last ClearJoinConditions.
		''' </summary>
		Private _EmpLoc_ItensLoc_J As JoinCondition = Nothing
		Private _ObraLoc_ItensLoc_J As JoinCondition = Nothing
		Private _CodLoc_ItensLoc_J As JoinCondition = Nothing
		Private _NumPat_ItensLoc_J As JoinCondition = Nothing
		Private _CodIns_ItensLoc_J As JoinCondition = Nothing
		Private _NumSolic_ItensLoc_J As JoinCondition = Nothing
		Private _PrecoLoc_ItensLoc_J As JoinCondition = Nothing
		Private _DataIni_ItensLoc_J As JoinCondition = Nothing
		Private _DataFim_ItensLoc_J As JoinCondition = Nothing
		Private _Status_ItensLoc_J As JoinCondition = Nothing
		Private _UsrAlt_ItensLoc_J As JoinCondition = Nothing
		Private _DataAlt_ItensLoc_J As JoinCondition = Nothing
		Private _UsrEntr_ItensLoc_J As JoinCondition = Nothing
		Private _UsrDev_ItensLoc_J As JoinCondition = Nothing
		Private _DataEntr_ItensLoc_J As JoinCondition = Nothing
		Private _DataDev_ItensLoc_J As JoinCondition = Nothing
		Private _Obs_ItensLoc_J As JoinCondition = Nothing
		Private _Anexos_ItensLoc_J As JoinCondition = Nothing
		Private _UsrReceb_ItensLoc_J As JoinCondition = Nothing
		Private _DataReceb_ItensLoc_J As JoinCondition = Nothing
		Private _DataCadReceb_ItensLoc_J As JoinCondition = Nothing
		Private _ObsReceb_ItensLoc_J As JoinCondition = Nothing
		Private _ObsDev_ItensLoc_J As JoinCondition = Nothing
		Private _CodRespEq_ItensLoc_J As JoinCondition = Nothing
		Private _DataRespEq_ItensLoc_J As JoinCondition = Nothing
		Private _CodLocArm_ItensLoc_J As JoinCondition = Nothing
		Private _QtdeTempoLoc_ItensLoc_J As JoinCondition = Nothing
		Private _PrecoLocImprodutivo_Pat_J As JoinCondition = Nothing
		Private _ValorAcresc_ItensLoc_J As JoinCondition = Nothing
		Private _ValorDesc_ItensLoc_J As JoinCondition = Nothing
		Private _ValorTotal_ItensLoc_J As JoinCondition = Nothing

		''' <summary>
		''' Set once by the constructor and never replaced. Every method and the TearOff object
		''' created from it share this same JoinParameter.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Nothing until the first TearOff read. After that it is reused for the rest of the
		''' clause's life.
		''' </summary>
		Private _tearOff As TearOffJoinParameter


	End Class

#End Region	
End Class
