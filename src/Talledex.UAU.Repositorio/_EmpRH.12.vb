' Builds aggregate parameters for the _EmpRH entity's query, one per column, and keeps the query's
' list of them in step with what callers have asked for. Reading a property on AggregateClause
' returns a cached parameter; on the first read since the last reset it fetches one through the
' TearOff object. The TearOffAggregateParameter getters are where the real work happens: each read
' builds a new AggregateParameter from a column name and its Parameters entry, then adds it to the
' entity's query. AggregateClauseReset clears every cached field and then flushes the query's
' aggregate parameters. The next read of any column therefore registers a fresh parameter.
#Region "Using statements"

Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

#Region "Aggregates Used For Aggregate Property Loading"

#End Region

#End Region

Partial Public MustInherit Class _EmpRH
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class AggregateClause

#Region "Aggregate Parameters"

		''' <summary>
		''' Lazily cached accessor. The first read since a reset goes through TearOff, which both
		''' creates the parameter and adds it to the query. Later reads return that same object, so
		''' repeated reads never add a second entry for this column.
		''' </summary>
		Public ReadOnly Property DataUltMes_erh() As AggregateParameter
			Get
				' The Nothing check is the only guard against registering the column twice.
				' Reading the TearOff property directly on every access would append a new
				' parameter to the query each time.
				if _DataUltMes_erh_W is Nothing then
					' Worked example: the first read finds the field Nothing, and
					' TearOff.DataUltMes_erh adds a parameter named "DataUltMes_erh" to the query
					' (one entry). A second read skips this branch and the query still holds one
					' entry. After AggregateClauseReset, the next read adds a new one.
					_DataUltMes_erh_W = TearOff.DataUltMes_erh
				End If
				' Callers get the same instance the query holds. Settings they make on it after
				' this read act on the registered parameter, not on a copy made here.
				Return _DataUltMes_erh_W
			End Get
		End Property

		''' <summary>
		''' Each column has its own cache field. Reading this property registers only this column
		''' and has no effect on whether any other column is in the query.
		''' </summary>
		Public ReadOnly Property UsrAprovMesFolha_erh() As AggregateParameter
			Get
				if _UsrAprovMesFolha_erh_W is Nothing then
					_UsrAprovMesFolha_erh_W = TearOff.UsrAprovMesFolha_erh
				End If
				Return _UsrAprovMesFolha_erh_W
			End Get
		End Property

		''' <summary>
		''' Parameters enter the query in the order their properties are first read. Reading
		''' DataAprovMesFolha_erh before DataUltMes_erh puts it earlier in the query's list.
		''' </summary>
		Public ReadOnly Property DataAprovMesFolha_erh() As AggregateParameter
			Get
				if _DataAprovMesFolha_erh_W is Nothing then
					_DataAprovMesFolha_erh_W = TearOff.DataAprovMesFolha_erh
				End If
				Return _DataAprovMesFolha_erh_W
			End Get
		End Property

		''' <summary>
		''' Reading PorcFAP_erh and NumProcFAP_erh gives two separate query entries, one per column,
		''' because each has an independent field and tear-off getter.
		''' </summary>
		Public ReadOnly Property PorcFAP_erh() As AggregateParameter
			Get
				if _PorcFAP_erh_W is Nothing then
					_PorcFAP_erh_W = TearOff.PorcFAP_erh
				End If
				Return _PorcFAP_erh_W
			End Get
		End Property

		''' <summary>
		''' The field is Nothing only at start or after AggregateClauseReset. Assigning it from
		''' elsewhere would bypass registration, leaving a parameter the query never received.
		''' </summary>
		Public ReadOnly Property NumProcFAP_erh() As AggregateParameter
			Get
				if _NumProcFAP_erh_W is Nothing then
					_NumProcFAP_erh_W = TearOff.NumProcFAP_erh
				End If
				Return _NumProcFAP_erh_W
			End Get
		End Property

		''' <summary>
		''' Same pattern as above. The TearOff property named here must exist with the same name,
		''' because the clause adds no column logic beyond the Nothing check.
		''' </summary>
		Public ReadOnly Property NumProcRAT_erh() As AggregateParameter
			Get
				if _NumProcRAT_erh_W is Nothing then
					_NumProcRAT_erh_W = TearOff.NumProcRAT_erh
				End If
				Return _NumProcRAT_erh_W
			End Get
		End Property

		''' <summary>
		''' The cache field starts as Nothing, so the first read always goes through the tear-off
		''' and registers.
		''' </summary>
		Public ReadOnly Property CodTercsSusp_erh() As AggregateParameter
			Get
				if _CodTercsSusp_erh_W is Nothing then
					_CodTercsSusp_erh_W = TearOff.CodTercsSusp_erh
				End If
				Return _CodTercsSusp_erh_W
			End Get
		End Property

		''' <summary>
		''' No locking guards the check-then-assign sequence. Two threads reading concurrently on
		''' the same clause could each see Nothing and register the column twice.
		''' </summary>
		Public ReadOnly Property IndContribuicao_erh() As AggregateParameter
			Get
				if _IndContribuicao_erh_W is Nothing then
					_IndContribuicao_erh_W = TearOff.IndContribuicao_erh
				End If
				Return _IndContribuicao_erh_W
			End Get
		End Property

		''' <summary>
		''' Reset clears this field like all others, so after a reset the first read registers again
		''' rather than reusing the earlier instance.
		''' </summary>
		Public ReadOnly Property TipoLotacaoTrib_erh() As AggregateParameter
			Get
				if _TipoLotacaoTrib_erh_W is Nothing then
					_TipoLotacaoTrib_erh_W = TearOff.TipoLotacaoTrib_erh
				End If
				Return _TipoLotacaoTrib_erh_W
			End Get
		End Property

		''' <summary>
		''' Only the query-registration path differs between columns. The check, the assignment and
		''' the return here are identical for every column.
		''' </summary>
		Public ReadOnly Property DtProducaoeSocial_erh() As AggregateParameter
			Get
				if _DtProducaoeSocial_erh_W is Nothing then
					_DtProducaoeSocial_erh_W = TearOff.DtProducaoeSocial_erh
				End If
				Return _DtProducaoeSocial_erh_W
			End Get
		End Property

		''' <summary>
		''' Because the getter returns the cached object, conditions the caller set on it before a
		''' reset are not carried over to the parameter created after the reset.
		''' </summary>
		Public ReadOnly Property EnviarESocial_erh() As AggregateParameter
			Get
				if _EnviarESocial_erh_W is Nothing then
					_EnviarESocial_erh_W = TearOff.EnviarESocial_erh
				End If
				Return _EnviarESocial_erh_W
			End Get
		End Property

		''' <summary>
		''' Read only this property when the column is wanted in the aggregate, since the read
		''' itself has the side effect of registering the column.
		''' </summary>
		Public ReadOnly Property TipoAmbienteES_erh() As AggregateParameter
			Get
				if _TipoAmbienteES_erh_W is Nothing then
					_TipoAmbienteES_erh_W = TearOff.TipoAmbienteES_erh
				End If
				Return _TipoAmbienteES_erh_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern. The first read after construction or reset adds DataInicio_erh to the
		''' query.
		''' </summary>
		Public ReadOnly Property DataInicio_erh() As AggregateParameter
			Get
				if _DataInicio_erh_W is Nothing then
					_DataInicio_erh_W = TearOff.DataInicio_erh
				End If
				Return _DataInicio_erh_W
			End Get
		End Property

		''' <summary>
		''' The last cached accessor in this region. Its field is also the last one cleared in
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property PorcContribSocialFGTS_erh() As AggregateParameter
			Get
				if _PorcContribSocialFGTS_erh_W is Nothing then
					_PorcContribSocialFGTS_erh_W = TearOff.PorcContribSocialFGTS_erh
				End If
				Return _PorcContribSocialFGTS_erh_W
			End Get
		End Property

#End Region

		''' <summary>
		''' Returns the clause to its initial state. Every cached field goes back to Nothing and the
		''' query drops its aggregate parameters, so the next property reads rebuild the query from
		''' scratch.
		''' </summary>
		Public Sub AggregateClauseReset()

	        ' Clearing a field makes its getter build and register a new parameter on the next
	        ' read. A field left out of this list would keep returning a parameter from before the
	        ' reset, even after the flush below.
	        _Empresa_erh_W = Nothing
	        _NatEst_erh_W = Nothing
	        _AtvEco_erh_W = Nothing
	        _CnaeFisc_erh_W = Nothing
	        _CodGPS_erh_W = Nothing
	        _CodFPAS_erh_W = Nothing
	        _CodTerc_erh_W = Nothing
	        _CodFGTS_erh_W = Nothing
	        _DtEncAtv_erh_W = Nothing
	        _PorcFGTS_erh_W = Nothing
	        _PorcEmp_erh_W = Nothing
	        _PorcSEBRAE_erh_W = Nothing
	        _PorcFAEREA_erh_W = Nothing
	        _PorcDPC_erh_W = Nothing
	        _PorcINCRA_erh_W = Nothing
	        _PorcSESI_erh_W = Nothing
	        _PorcSESC_erh_W = Nothing
	        _PorcSEST_erh_W = Nothing
	        _PorcSENAR_erh_W = Nothing
	        _PorcSENAI_erh_W = Nothing
	        _PorcSENAC_erh_W = Nothing
	        _PorcSENAT_erh_W = Nothing
	        _PorcEDUC_erh_W = Nothing
	        _PorcSESCOOP_erh_W = Nothing
	        _PartcPAT_erh_W = Nothing
	        _NumeroBancoFGTS_erh_W = Nothing
	        _ContaBancoFGTS_erh_W = Nothing
	        _BancoFGTS_erh_W = Nothing
	        _AgenciaFGTS_erh_W = Nothing
	        _PorcOutros_erh_W = Nothing
	        _PisPasep_erh_W = Nothing
	        _PorteEmp_erh_W = Nothing
	        _CodPesResp_erh_W = Nothing
	        _CodPesDir_erh_W = Nothing
	        _PorcTerc_erh_W = Nothing
	        _PorcSAT_erh_W = Nothing
	        _CodEmpRE_erh_W = Nothing
	        _CodEmpSeqRE_erh_W = Nothing
	        _MesComercial_erh_W = Nothing
	        _PorcINSSEmp_erh_W = Nothing
	        _MatINSS_erh_W = Nothing
	        _PorcMultaFGTS_erh_W = Nothing
	        _CodNatJur_erh_W = Nothing
	        _CodAtvEco_erh_W = Nothing
	        _EmpresaMatriz_erh_W = Nothing
	        _Tipo_erh_W = Nothing
	        _TipoContabil_erh_W = Nothing
	        _NomeAgFGTS_erh_W = Nothing
	        _NumEndFGTS_erh_W = Nothing
	        _NumBrrFGTS_erh_W = Nothing
	        _NumLogrFGTS_erh_W = Nothing
	        _NatDeclarante_erh_W = Nothing
	        _CodPesRespFolha_erh_W = Nothing
	        _CentralizarFGTS_erh_W = Nothing
	        ' Fields are cleared one by one with no loop. Each new column's field must be added
	        ' here by hand, or it survives resets.
	        _DataMesFolha_erh_W = Nothing
	        _DataUltMes_erh_W = Nothing
	        _UsrAprovMesFolha_erh_W = Nothing
	        _DataAprovMesFolha_erh_W = Nothing
	        _PorcFAP_erh_W = Nothing
	        _NumProcFAP_erh_W = Nothing
	        _NumProcRAT_erh_W = Nothing
	        _CodTercsSusp_erh_W = Nothing
	        _IndContribuicao_erh_W = Nothing
	        _TipoLotacaoTrib_erh_W = Nothing
	        _DtProducaoeSocial_erh_W = Nothing
	        _EnviarESocial_erh_W = Nothing
	        _TipoAmbienteES_erh_W = Nothing
	        _DataInicio_erh_W = Nothing
	        ' This is the final field cleared. The flush follows only after all cached references
	        ' are dropped.
	        _PorcContribSocialFGTS_erh_W = Nothing
			' This runs after the fields are cleared, so cache and query change together. Without
			' the flush, the query would keep the old parameters and later reads would add new
			' ones beside them. Without the clears, reads would return objects the query no longer
			' lists.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public class TearOffAggregateParameter

		''' <summary>
		''' The clause passed in is the only route to the entity's query. Passing Nothing does not
		''' fail here, but every property read would then throw a NullReferenceException when it
		''' dereferences the clause.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			' Stored once and never reassigned, so all parameters from this tear-off go to the
			' query of the entity that owns this clause.
			Me._clause = clause
		End Sub
	
		''' <summary>
		''' Unlike the AggregateClause accessors, there is no cache here. Every read builds a new
		''' parameter and adds it to the query, so reading Empresa_erh three times yields three
		''' entries.
		''' </summary>
		Public ReadOnly Property Empresa_erh() As AggregateParameter
			Get
				' The string name and the Parameters entry must refer to the same column. Renaming
				' one without the other would pair a name with another column's parameter
				' definition.
				Dim where As AggregateParameter = New AggregateParameter("Empresa_erh", Parameters.Empresa_erh)
				' Registration happens as a side effect of a property read. Merely evaluating this
				' property, even in a debugger watch, adds an entry to the query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The new instance is returned after it is registered, so a caller that caches it,
				' as AggregateClause does, holds the object the query refers to.
				Return where
			End Get
		End Property

		Public ReadOnly Property NatEst_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NatEst_erh", Parameters.NatEst_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtvEco_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AtvEco_erh", Parameters.AtvEco_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CnaeFisc_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CnaeFisc_erh", Parameters.CnaeFisc_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodGPS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodGPS_erh", Parameters.CodGPS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodFPAS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodFPAS_erh", Parameters.CodFPAS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTerc_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodTerc_erh", Parameters.CodTerc_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodFGTS_erh", Parameters.CodFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtEncAtv_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DtEncAtv_erh", Parameters.DtEncAtv_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Each read here is independent. Callers that must keep one entry per column should read
		''' through a caching accessor, or hold on to the returned object themselves.
		''' </summary>
		Public ReadOnly Property PorcFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcFGTS_erh", Parameters.PorcFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcEmp_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcEmp_erh", Parameters.PorcEmp_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcSEBRAE_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcSEBRAE_erh", Parameters.PorcSEBRAE_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcFAEREA_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcFAEREA_erh", Parameters.PorcFAEREA_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcDPC_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcDPC_erh", Parameters.PorcDPC_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcINCRA_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcINCRA_erh", Parameters.PorcINCRA_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcSESI_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcSESI_erh", Parameters.PorcSESI_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcSESC_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcSESC_erh", Parameters.PorcSESC_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcSEST_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcSEST_erh", Parameters.PorcSEST_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcSENAR_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcSENAR_erh", Parameters.PorcSENAR_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcSENAI_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcSENAI_erh", Parameters.PorcSENAI_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcSENAC_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcSENAC_erh", Parameters.PorcSENAC_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcSENAT_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcSENAT_erh", Parameters.PorcSENAT_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcEDUC_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcEDUC_erh", Parameters.PorcEDUC_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcSESCOOP_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcSESCOOP_erh", Parameters.PorcSESCOOP_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The name passed to the constructor matches the property name exactly. When adding a
		''' column, copy the same name into the property, the string and the Parameters member.
		''' </summary>
		Public ReadOnly Property PartcPAT_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PartcPAT_erh", Parameters.PartcPAT_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumeroBancoFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumeroBancoFGTS_erh", Parameters.NumeroBancoFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContaBancoFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ContaBancoFGTS_erh", Parameters.ContaBancoFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property BancoFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("BancoFGTS_erh", Parameters.BancoFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AgenciaFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AgenciaFGTS_erh", Parameters.AgenciaFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcOutros_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcOutros_erh", Parameters.PorcOutros_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PisPasep_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PisPasep_erh", Parameters.PisPasep_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorteEmp_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorteEmp_erh", Parameters.PorteEmp_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesResp_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodPesResp_erh", Parameters.CodPesResp_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesDir_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodPesDir_erh", Parameters.CodPesDir_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcTerc_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcTerc_erh", Parameters.PorcTerc_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcSAT_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcSAT_erh", Parameters.PorcSAT_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmpRE_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodEmpRE_erh", Parameters.CodEmpRE_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmpSeqRE_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodEmpSeqRE_erh", Parameters.CodEmpSeqRE_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Reading MesComercial_erh from the tear-off and again from another path creates two
		''' separate query entries for the same column.
		''' </summary>
		Public ReadOnly Property MesComercial_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("MesComercial_erh", Parameters.MesComercial_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcINSSEmp_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcINSSEmp_erh", Parameters.PorcINSSEmp_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MatINSS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("MatINSS_erh", Parameters.MatINSS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcMultaFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcMultaFGTS_erh", Parameters.PorcMultaFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodNatJur_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodNatJur_erh", Parameters.CodNatJur_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodAtvEco_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodAtvEco_erh", Parameters.CodAtvEco_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaMatriz_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EmpresaMatriz_erh", Parameters.EmpresaMatriz_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Tipo_erh", Parameters.Tipo_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Same build-and-register pattern. Only the string and the Parameters member change from
		''' one getter to the next.
		''' </summary>
		Public ReadOnly Property TipoContabil_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoContabil_erh", Parameters.TipoContabil_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NomeAgFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NomeAgFGTS_erh", Parameters.NomeAgFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEndFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumEndFGTS_erh", Parameters.NumEndFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumBrrFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumBrrFGTS_erh", Parameters.NumBrrFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLogrFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumLogrFGTS_erh", Parameters.NumLogrFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NatDeclarante_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NatDeclarante_erh", Parameters.NatDeclarante_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesRespFolha_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodPesRespFolha_erh", Parameters.CodPesRespFolha_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CentralizarFGTS_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CentralizarFGTS_erh", Parameters.CentralizarFGTS_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' No caching field is involved at this level. Reset has no effect on tear-off reads, which
		''' always register anew.
		''' </summary>
		Public ReadOnly Property DataMesFolha_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataMesFolha_erh", Parameters.DataMesFolha_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This is the getter that AggregateClause.DataUltMes_erh calls when its field is Nothing.
		''' Through that accessor it runs at most once between resets.
		''' </summary>
		Public ReadOnly Property DataUltMes_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataUltMes_erh", Parameters.DataUltMes_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Called from AggregateClause.UsrAprovMesFolha_erh on its first read since a reset. A
		''' direct read here adds an extra entry on top of the cached one.
		''' </summary>
		Public ReadOnly Property UsrAprovMesFolha_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsrAprovMesFolha_erh", Parameters.UsrAprovMesFolha_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Reached through AggregateClause.DataAprovMesFolha_erh. The returned parameter becomes
		''' that accessor's cached value until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property DataAprovMesFolha_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataAprovMesFolha_erh", Parameters.DataAprovMesFolha_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Backs AggregateClause.PorcFAP_erh. The new parameter is added to the query before it is
		''' returned, so the cache never holds an unregistered object.
		''' </summary>
		Public ReadOnly Property PorcFAP_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcFAP_erh", Parameters.PorcFAP_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Backs AggregateClause.NumProcFAP_erh. Like every getter here, it builds a distinct
		''' object on each call.
		''' </summary>
		Public ReadOnly Property NumProcFAP_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumProcFAP_erh", Parameters.NumProcFAP_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Backs AggregateClause.NumProcRAT_erh. It is the last tear-off getter in this region and
		''' follows the same create, register and return sequence.
		''' </summary>
		Public ReadOnly Property NumProcRAT_erh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumProcRAT_erh", Parameters.NumProcRAT_erh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Set only by the constructor. Every getter reaches the entity's query through it, so all
		''' parameters built by one tear-off land in a single query.
		''' </summary>
		Private _clause as AggregateClause
	End Class
#End Region	

	End Class

#End Region

End Class
