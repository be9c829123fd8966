' Builds query pieces for the _ProvDescFunc entity in two nested parts. Inside AggregateClause, a
' tear-off has one read-only property per column, and every read creates an AggregateParameter
' from a column name and its Parameters entry and hands it to the entity's query. JoinClause wraps
' one JoinParameter: it forwards result-column calls to it, builds or reuses join conditions keyed
' by column text in AddJoinCondition, and caches per-column conditions fetched lazily from a
' shared TearOffJoinParameter. The shared state is the JoinParameter's JoinConditions collection
' together with the cached fields, and ClearJoinConditions empties both so that later reads fetch
' fresh conditions.
Imports System
Imports System.Data.SqlClient

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDescFunc
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "AggregateParameter TearOff's"
	Partial Public class AggregateClause

		Partial Public class TearOffAggregateParameter

			''' <summary>
			''' Each read of a property in this class builds a new AggregateParameter and registers
			''' it on the entity's query. Reading the same property twice therefore adds two
			''' parameters, so keep the returned object when it has to be configured further.
			''' </summary>
			Public ReadOnly Property Fixo_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					' The string is the column name given to the query and must match the
					' Parameters entry passed beside it. The two are not checked against each
					' other here.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Fixo_PDFunc", Parameters.Fixo_PDFunc)
					' The parameter is registered before the return, so the query already holds it
					' even when the caller ignores the result.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The returned object is the same reference that was just passed to
					' AddAggregateParameter, not a new one.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as Fixo_PDFunc: each read adds another parameter to the query.
			''' </summary>
			Public ReadOnly Property ValorLimite_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					' The column text and the Parameters member both name ValorLimite_PDFunc.
					' Renaming one without the other makes them disagree without any error here.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValorLimite_PDFunc", Parameters.ValorLimite_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' From here on, each property repeats the Fixo_PDFunc body with only its column name
			''' and Parameters member changed.
			''' </summary>
			Public ReadOnly Property ValorExterno_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Nothing looks for an earlier parameter on ValorExterno_PDFunc before
					' AddAggregateParameter runs, so repeated reads stack up on the query.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValorExterno_PDFunc", Parameters.ValorExterno_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Instituto_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Instituto_PDFunc", Parameters.Instituto_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("UsrCad_PDFunc", Parameters.UsrCad_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading DataCad_PDFunc inside a loop, or evaluating it in a debugger, registers
			''' another parameter each time the getter runs.
			''' </summary>
			Public ReadOnly Property DataCad_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataCad_PDFunc", Parameters.DataCad_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEntidade_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodEntidade_PDFunc", Parameters.CodEntidade_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Cap_PDFunc", Parameters.Cap_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("UsrAlt_PDFunc", Parameters.UsrAlt_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DataAlt_PDFunc", Parameters.DataAlt_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Retencao_PDFunc", Parameters.Retencao_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodTv_PDFunc", Parameters.CodTv_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesFav_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodPesFav_PDFunc", Parameters.CodPesFav_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChequeNominal_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ChequeNominal_PDFunc", Parameters.ChequeNominal_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DiasTrab_PDFunc and the three DiasTrabDesc columns further down are separate
			''' properties, each with its own column text and Parameters member.
			''' </summary>
			Public ReadOnly Property DiasTrab_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrab_PDFunc", Parameters.DiasTrab_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEventoRes_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodEventoRes_PDFunc", Parameters.CodEventoRes_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Anexos_PDFunc", Parameters.Anexos_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Salario_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Salario_PDFunc", Parameters.Salario_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcINSS_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumProcINSS_PDFunc", Parameters.NumProcINSS_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcIRRF_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumProcIRRF_PDFunc", Parameters.NumProcIRRF_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcFGTS_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumProcFGTS_PDFunc", Parameters.NumProcFGTS_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaIrrfPlr_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("VerbaIrrfPlr_PDFunc", Parameters.VerbaIrrfPlr_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasHoras_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasHoras_PDFunc", Parameters.DiasHoras_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncINSS_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodIncINSS_PDFunc", Parameters.CodIncINSS_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncIRRF_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodIncIRRF_PDFunc", Parameters.CodIncIRRF_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIncFGTS_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodIncFGTS_PDFunc", Parameters.CodIncFGTS_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ExtensaoDecisao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ExtensaoDecisao_PDFunc", Parameters.ExtensaoDecisao_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' InicioValidade_PDFunc and TerminoValidade_PDFunc are separate columns, so reading
			''' both adds two independent parameters to the query.
			''' </summary>
			Public ReadOnly Property InicioValidade_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("InicioValidade_PDFunc", Parameters.InicioValidade_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TerminoValidade_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TerminoValidade_PDFunc", Parameters.TerminoValidade_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasTrabDescFolha_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrabDescFolha_PDFunc", Parameters.DiasTrabDescFolha_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrabDescAdiant_PDFunc", Parameters.DiasTrabDescAdiant_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiasTrabDescRescisao_PDFunc", Parameters.DiasTrabDescRescisao_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CapEstorno_PDFunc is a separate column from Cap_PDFunc, with its own property and
			''' Parameters member.
			''' </summary>
			Public ReadOnly Property CapEstorno_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CapEstorno_PDFunc", Parameters.CapEstorno_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Observacao_PDFunc", Parameters.Observacao_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmp_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodEmp_PDFunc", Parameters.CodEmp_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEventoPonto_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodEventoPonto_PDFunc", Parameters.CodEventoPonto_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Natureza_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Natureza_PDFunc", Parameters.Natureza_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Alocacao_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Alocacao_PDFunc", Parameters.Alocacao_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("AlocacaoDiasTrabDesc_PDFunc", Parameters.AlocacaoDiasTrabDesc_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The JoinClause below also declares a cached field with the _J suffix for each of the
			''' columns in this tear-off.
			''' </summary>
			Public ReadOnly Property IncImp_PDFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("IncImp_PDFunc", Parameters.IncImp_PDFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class

	End Class
#End Region	

#Region "JoinConditions"
	<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class JoinClause

		''' <summary>
		''' The parameter is stored as given, with no check for Nothing. A Nothing argument fails
		''' only later, when a member first uses it.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)
			' AddJoinCondition on another clause reads this same field to qualify columns with
			' this clause's JoinedAlias.
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Each field stays Nothing until its matching property is first read, and from then on
		''' holds that condition until ClearJoinConditions sets it back to Nothing.
		''' </summary>
		Private _CodProvDesc_PDFunc_J As JoinCondition = Nothing
		''' <summary>
		''' A field added to this list also needs a matching reset in ClearJoinConditions. Without
		''' it, its property keeps returning the condition it fetched before the clear.
		''' </summary>
		Private _NumCapRH_PDFunc_J As JoinCondition = Nothing
		Private _Descricao_PDFunc_J As JoinCondition = Nothing
		Private _Tipo_PDFunc_J As JoinCondition = Nothing
		Private _TipoCalculo_PDFunc_J As JoinCondition = Nothing
		Private _QtdeValor_PDFunc_J As JoinCondition = Nothing
		Private _Porcentual_PDFunc_J As JoinCondition = Nothing
		Private _BaseCalculo_PDFunc_J As JoinCondition = Nothing
		Private _HoraExtraDSR_PDFunc_J As JoinCondition = Nothing
		Private _PorcDSR_PDFunc_J As JoinCondition = Nothing
		Private _RAIS_PDFunc_J As JoinCondition = Nothing
		Private _CategDirf_PDFunc_J As JoinCondition = Nothing
		Private _Rescisao_PDFunc_J As JoinCondition = Nothing
		Private _Irrf_PDFunc_J As JoinCondition = Nothing
		Private _Inss_PDFunc_J As JoinCondition = Nothing
		Private _Fgts_PDFunc_J As JoinCondition = Nothing
		Private _DecTerceiro_PDFunc_J As JoinCondition = Nothing
		Private _Ferias_PDFunc_J As JoinCondition = Nothing
		Private _PensaoAl_PDFunc_J As JoinCondition = Nothing
		Private _ContSindical_PDFunc_J As JoinCondition = Nothing
		Private _BaseAdtoQuinz_PDFunc_J As JoinCondition = Nothing
		Private _AtInat_PDFunc_J As JoinCondition = Nothing
		Private _VerbaIrrf_PDFunc_J As JoinCondition = Nothing
		Private _VerbaDec_PDFunc_J As JoinCondition = Nothing
		Private _VerbaInss_PDFunc_J As JoinCondition = Nothing
		''' <summary>
		''' The fields from here to the end of the list cover the same columns as the aggregate
		''' tear-off properties above.
		''' </summary>
		Private _Fixo_PDFunc_J As JoinCondition = Nothing
		Private _ValorLimite_PDFunc_J As JoinCondition = Nothing
		Private _ValorExterno_PDFunc_J As JoinCondition = Nothing
		Private _Instituto_PDFunc_J As JoinCondition = Nothing
		Private _UsrCad_PDFunc_J As JoinCondition = Nothing
		Private _DataCad_PDFunc_J As JoinCondition = Nothing
		Private _CodEntidade_PDFunc_J As JoinCondition = Nothing
		Private _Cap_PDFunc_J As JoinCondition = Nothing
		Private _UsrAlt_PDFunc_J As JoinCondition = Nothing
		Private _DataAlt_PDFunc_J As JoinCondition = Nothing
		Private _Retencao_PDFunc_J As JoinCondition = Nothing
		Private _CodTv_PDFunc_J As JoinCondition = Nothing
		Private _CodPesFav_PDFunc_J As JoinCondition = Nothing
		Private _ChequeNominal_PDFunc_J As JoinCondition = Nothing
		Private _DiasTrab_PDFunc_J As JoinCondition = Nothing
		Private _CodEventoRes_PDFunc_J As JoinCondition = Nothing
		Private _Anexos_PDFunc_J As JoinCondition = Nothing
		Private _Salario_PDFunc_J As JoinCondition = Nothing
		Private _NumProcINSS_PDFunc_J As JoinCondition = Nothing
		Private _NumProcIRRF_PDFunc_J As JoinCondition = Nothing
		Private _NumProcFGTS_PDFunc_J As JoinCondition = Nothing
		Private _VerbaIrrfPlr_PDFunc_J As JoinCondition = Nothing
		Private _DiasHoras_PDFunc_J As JoinCondition = Nothing
		Private _CodIncINSS_PDFunc_J As JoinCondition = Nothing
		Private _CodIncIRRF_PDFunc_J As JoinCondition = Nothing
		Private _CodIncFGTS_PDFunc_J As JoinCondition = Nothing
		Private _ExtensaoDecisao_PDFunc_J As JoinCondition = Nothing
		Private _InicioValidade_PDFunc_J As JoinCondition = Nothing
		Private _TerminoValidade_PDFunc_J As JoinCondition = Nothing
		Private _DiasTrabDescFolha_PDFunc_J As JoinCondition = Nothing
		Private _DiasTrabDescAdiant_PDFunc_J As JoinCondition = Nothing
		Private _DiasTrabDescRescisao_PDFunc_J As JoinCondition = Nothing
		Private _CapEstorno_PDFunc_J As JoinCondition = Nothing
		Private _Observacao_PDFunc_J As JoinCondition = Nothing
		Private _CodEmp_PDFunc_J As JoinCondition = Nothing
		Private _CodEventoPonto_PDFunc_J As JoinCondition = Nothing
		Private _Natureza_PDFunc_J As JoinCondition = Nothing
		Private _Alocacao_PDFunc_J As JoinCondition = Nothing
		Private _AlocacaoDiasTrabDesc_PDFunc_J As JoinCondition = Nothing
		''' <summary>
		''' This is the last cached field, and ClearJoinConditions also resets it last in its list.
		''' </summary>
		Private _IncImp_PDFunc_J As JoinCondition = Nothing

		''' <summary>
		''' Every member of this clause works through this JoinParameter. AddJoinCondition also
		''' reads it from another clause to get that clause's joined alias.
		''' </summary>
		Private _joinparameter As JoinParameter

		''' <summary>
		''' The name is passed through unchanged to the joined table's result columns, and repeated
		''' names are not filtered here.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			' Because this method only forwards the name, the JoinParameter decides what a Nothing
			' or empty name does.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Empties the result columns taken from the joined table. Join conditions are cleared
		''' separately by ClearJoinConditions.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The parameter's JoinConditions collection is emptied and the cached fields are set
		''' back to Nothing, so a property read after this fetches a new condition through the
		''' TearOff.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The collection is emptied first, so AddJoinCondition no longer finds any old key and
			' builds new conditions from then on.
			Me._joinparameter.JoinConditions.Clear()
			' Resetting the cached fields keeps the properties in step with the emptied
			' collection. Without it, they would hand back conditions from before the clear.
			Me._CodProvDesc_PDFunc_J = Nothing
			Me._NumCapRH_PDFunc_J = Nothing
			Me._Descricao_PDFunc_J = Nothing
			Me._Tipo_PDFunc_J = Nothing
			Me._TipoCalculo_PDFunc_J = Nothing
			Me._QtdeValor_PDFunc_J = Nothing
			Me._Porcentual_PDFunc_J = Nothing
			Me._BaseCalculo_PDFunc_J = Nothing
			Me._HoraExtraDSR_PDFunc_J = Nothing
			Me._PorcDSR_PDFunc_J = Nothing
			Me._RAIS_PDFunc_J = Nothing
			Me._CategDirf_PDFunc_J = Nothing
			Me._Rescisao_PDFunc_J = Nothing
			Me._Irrf_PDFunc_J = Nothing
			Me._Inss_PDFunc_J = Nothing
			Me._Fgts_PDFunc_J = Nothing
			Me._DecTerceiro_PDFunc_J = Nothing
			Me._Ferias_PDFunc_J = Nothing
			Me._PensaoAl_PDFunc_J = Nothing
			Me._ContSindical_PDFunc_J = Nothing
			Me._BaseAdtoQuinz_PDFunc_J = Nothing
			Me._AtInat_PDFunc_J = Nothing
			Me._VerbaIrrf_PDFunc_J = Nothing
			Me._VerbaDec_PDFunc_J = Nothing
			Me._VerbaInss_PDFunc_J = Nothing
			Me._Fixo_PDFunc_J = Nothing
			Me._ValorLimite_PDFunc_J = Nothing
			Me._ValorExterno_PDFunc_J = Nothing
			Me._Instituto_PDFunc_J = Nothing
			Me._UsrCad_PDFunc_J = Nothing
			Me._DataCad_PDFunc_J = Nothing
			Me._CodEntidade_PDFunc_J = Nothing
			Me._Cap_PDFunc_J = Nothing
			Me._UsrAlt_PDFunc_J = Nothing
			Me._DataAlt_PDFunc_J = Nothing
			Me._Retencao_PDFunc_J = Nothing
			Me._CodTv_PDFunc_J = Nothing
			Me._CodPesFav_PDFunc_J = Nothing
			Me._ChequeNominal_PDFunc_J = Nothing
			Me._DiasTrab_PDFunc_J = Nothing
			Me._CodEventoRes_PDFunc_J = Nothing
			Me._Anexos_PDFunc_J = Nothing
			Me._Salario_PDFunc_J = Nothing
			Me._NumProcINSS_PDFunc_J = Nothing
			Me._NumProcIRRF_PDFunc_J = Nothing
			Me._NumProcFGTS_PDFunc_J = Nothing
			Me._VerbaIrrfPlr_PDFunc_J = Nothing
			Me._DiasHoras_PDFunc_J = Nothing
			Me._CodIncINSS_PDFunc_J = Nothing
			Me._CodIncIRRF_PDFunc_J = Nothing
			Me._CodIncFGTS_PDFunc_J = Nothing
			Me._ExtensaoDecisao_PDFunc_J = Nothing
			Me._InicioValidade_PDFunc_J = Nothing
			Me._TerminoValidade_PDFunc_J = Nothing
			Me._DiasTrabDescFolha_PDFunc_J = Nothing
			Me._DiasTrabDescAdiant_PDFunc_J = Nothing
			Me._DiasTrabDescRescisao_PDFunc_J = Nothing
			Me._CapEstorno_PDFunc_J = Nothing
			Me._Observacao_PDFunc_J = Nothing
			Me._CodEmp_PDFunc_J = Nothing
			Me._CodEventoPonto_PDFunc_J = Nothing
			Me._Natureza_PDFunc_J = Nothing
			Me._Alocacao_PDFunc_J = Nothing
			Me._AlocacaoDiasTrabDesc_PDFunc_J = Nothing
			' The order of these resets does not matter, because each one only sets a single field
			' to Nothing.
			Me._IncImp_PDFunc_J = Nothing
		End Sub

		''' <summary>
		''' Builds or reuses the join condition for one column. ColumnParameter must not be Nothing,
		''' since its Name is read on both branches, while FromJoinClause may be Nothing.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' Holds the result: either the condition already stored under the key or the newly
			' built one.
			Dim _where As JoinCondition
			' The column text built below, which is also the key looked up in JoinConditions.
			Dim coluna As String

			' Passing this same clause as FromJoinClause is allowed, and the column is then
			' qualified with its own JoinedAlias.
			If FromJoinClause Is Nothing Then
				' With no source clause the column stays unqualified, so "@Tipo_PDFunc" becomes
				' "Tipo_PDFunc". Replace strips every "@" in the name, not only a leading one.
				coluna = ColumnParameter.Name.Replace("@", "")
			Else
				' Qualify the column with the other clause's joined alias, with brackets around
				' both parts. For example, alias "F" and parameter "@CodEmp_PDFunc" give
				' "[F].[CodEmp_PDFunc]".
				coluna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' Conditions are keyed by the built column text, so a second call for the same column
			' returns the first condition instead of adding a duplicate. The unqualified and the
			' qualified forms are different keys, so "CodEmp_PDFunc" and "[F].[CodEmp_PDFunc]" can
			' both be present at once.
			If Me._joinparameter.JoinConditions.ContainsKey(coluna) Then
				' An existing condition comes back as stored, and the ColumnParameter passed in
				' this call does not replace the one it already holds.
				_where = Me._joinparameter.JoinConditions(coluna)
			Else
				' A new condition is registered on this clause's JoinParameter, so a later call
				' that builds the same column text finds it through ContainsKey.
				_where = New JoinCondition(coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' The new condition gets the built column text, the caller's parameter and
				' operand, and the same fixed empty string, False and Nothing values on every
				' call.
				Me._joinparameter.AddJoinCondition(_where)
			End If

			' Example: two calls with no source clause for a parameter named "@Tipo_PDFunc", the
			' first with the default Equal and the second with another operand, both return the
			' condition keyed "Tipo_PDFunc". This method leaves that condition's operand as Equal.
			Return _where
		End Function

		''' <summary>
		''' The property is public, so a caller can read a column straight from the tear-off and
		''' skip the cached fields of this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				' Built on first use and then reused, so all column properties of this clause
				' share one TearOffJoinParameter bound to the same JoinParameter.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
		''' <summary>
		''' ClearJoinConditions leaves this field set, so the same tear-off serves both before and
		''' after a clear.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' The first read takes the condition from TearOff and caches it in the field. Later reads
		''' return that same object without asking TearOff again.
		''' </summary>
		Public ReadOnly Property CodProvDesc_PDFunc() As JoinCondition
			Get
				' Nothing marks a column not yet fetched, so if TearOff ever returns Nothing the
				' next read asks it again.
				If _CodProvDesc_PDFunc_J Is Nothing Then
					_CodProvDesc_PDFunc_J = TearOff.CodProvDesc_PDFunc
				End If
				Return _CodProvDesc_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' Uses the same lazy cache as CodProvDesc_PDFunc, with its own field.
		''' </summary>
		Public ReadOnly Property NumCapRH_PDFunc() As JoinCondition
			Get
				If _NumCapRH_PDFunc_J Is Nothing Then
					_NumCapRH_PDFunc_J = TearOff.NumCapRH_PDFunc
				End If
				Return _NumCapRH_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property Descricao_PDFunc() As JoinCondition
			Get
				If _Descricao_PDFunc_J Is Nothing Then
					_Descricao_PDFunc_J = TearOff.Descricao_PDFunc
				End If
				Return _Descricao_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' After ClearJoinConditions this field is Nothing again, so the next read asks TearOff
		''' once more.
		''' </summary>
		Public ReadOnly Property Tipo_PDFunc() As JoinCondition
			Get
				If _Tipo_PDFunc_J Is Nothing Then
					_Tipo_PDFunc_J = TearOff.Tipo_PDFunc
				End If
				Return _Tipo_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property TipoCalculo_PDFunc() As JoinCondition
			Get
				If _TipoCalculo_PDFunc_J Is Nothing Then
					_TipoCalculo_PDFunc_J = TearOff.TipoCalculo_PDFunc
				End If
				Return _TipoCalculo_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property QtdeValor_PDFunc() As JoinCondition
			Get
				If _QtdeValor_PDFunc_J Is Nothing Then
					_QtdeValor_PDFunc_J = TearOff.QtdeValor_PDFunc
				End If
				Return _QtdeValor_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' The condition comes from TearOff as it is. This getter does not go through
		''' AddJoinCondition.
		''' </summary>
		Public ReadOnly Property Porcentual_PDFunc() As JoinCondition
			Get
				If _Porcentual_PDFunc_J Is Nothing Then
					_Porcentual_PDFunc_J = TearOff.Porcentual_PDFunc
				End If
				Return _Porcentual_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property BaseCalculo_PDFunc() As JoinCondition
			Get
				If _BaseCalculo_PDFunc_J Is Nothing Then
					_BaseCalculo_PDFunc_J = TearOff.BaseCalculo_PDFunc
				End If
				Return _BaseCalculo_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property HoraExtraDSR_PDFunc() As JoinCondition
			Get
				If _HoraExtraDSR_PDFunc_J Is Nothing Then
					_HoraExtraDSR_PDFunc_J = TearOff.HoraExtraDSR_PDFunc
				End If
				Return _HoraExtraDSR_PDFunc_J
			End Get
		End Property

		Public ReadOnly Property PorcDSR_PDFunc() As JoinCondition
			Get
				If _PorcDSR_PDFunc_J Is Nothing Then
					_PorcDSR_PDFunc_J = TearOff.PorcDSR_PDFunc
				End If
				Return _PorcDSR_PDFunc_J
			End Get
		End Property

		''' <summary>
		''' Two reads of RAIS_PDFunc with no clear in between return one and the same object.
		''' </summary>
		Public ReadOnly Property RAIS_PDFunc() As JoinCondition
			Get
				If _RAIS_PDFunc_J Is Nothing Then
					_RAIS_PDFunc_J = TearOff.RAIS_PDFunc
				End If
				Return _RAIS_PDFunc_J
			End Get
		End Property

	End Class
#End Region	

End Class
