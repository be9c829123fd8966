' Adds a tear-off object to the _Rescisao where clause, plus a reset for the clause. Each
' read-only property of TearOffWhereParameter adds one equality filter on a column to the owning
' entity's query. A read builds a WhereParameter from the column name and the matching Parameters
' entry, registers it on the entity's Query under the entity's QuerySource, and returns it. The
' tear-off and the clause share state only through that query. WhereClauseReset first sets the
' clause's per-column _W fields to Nothing and then flushes the query's where parameters. After a
' reset, filters added through either route are gone.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Rescisao
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Binds the tear-off to one WhereClause. Every property below reaches the entity and
			''' its query through this clause, so a tear-off always filters the query of the entity
			''' that owns the clause passed here.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				' Holds the only reference the tear-off keeps. If it is Nothing, each property
				' getter would fail when it dereferences Me._clause._entity, because no getter
				' checks it.
				Me._clause = clause
			End Sub


			''' <summary>
			''' Reading this property is not side-effect free. Each access adds a new equality
			''' filter on NumCapRH_Res to the query. Treat a property read as a call that changes
			''' the query, not as a plain getter.
			''' </summary>
			Public ReadOnly Property NumCapRH_Res() As WhereParameter
				Get
					' Uses the same column name in three places: the string, the Parameters member
					' and the property name. Renaming the column means changing all three here.
					' Operand.Equal is fixed for every property in this tear-off, so each one
					' starts as an equality test.
					Dim where As WhereParameter = New WhereParameter("NumCapRH_Res", Parameters.NumCapRH_Res, WhereParameter.Operand.Equal)
					' Registers the parameter before returning it, against the entity's
					' QuerySource. The filter is therefore attached to the query even if the
					' caller ignores the returned value.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Hands the newly built parameter back to the caller once it is registered. No
					' reference to it is kept in the tear-off or in the clause's _W fields.
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the same three steps as NumCapRH_Res. Reading NumCapRH_Res and then Num_Res
			''' passes two parameters to AddWhereParemeter, in that order, one per read.
			''' </summary>
			Public ReadOnly Property Num_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Num_Res", Parameters.Num_Res, WhereParameter.Operand.Equal)
					' Each read calls AddWhereParemeter again. Reading Num_Res twice in one
					' expression therefore registers two separate Num_Res parameters rather than
					' reusing the first.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on DataRescisao_Res. Its Parameters entry is DataRescisao_Res,
			''' distinct from the DataAviso_Res entry used by the next property.
			''' </summary>
			Public ReadOnly Property DataRescisao_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataRescisao_Res", Parameters.DataRescisao_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Filters on DataAviso_Res, separate from DataRescisao_Res above. Reading both adds
			''' two parameters, one per read.
			''' </summary>
			Public ReadOnly Property DataAviso_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAviso_Res", Parameters.DataAviso_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeFerias_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeFerias_Res", Parameters.QtdeFerias_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on ValorTetoINSS_Res. Because Operand.Equal is hard-coded, any other
			''' comparison on this column must come from the caller working with the returned
			''' parameter.
			''' </summary>
			Public ReadOnly Property ValorTetoINSS_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTetoINSS_Res", Parameters.ValorTetoINSS_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' IndenizacaoAviso_Res and the later ValorIndenizacaoAviso_Res are separate columns
			''' with separate Parameters entries. Reading one does not register the other.
			''' </summary>
			Public ReadOnly Property IndenizacaoAviso_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IndenizacaoAviso_Res", Parameters.IndenizacaoAviso_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aviso_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Aviso_Res", Parameters.Aviso_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' AvisoIndenizado_Res is its own column, distinct from Aviso_Res just above. Each has
			''' its own string and Parameters member.
			''' </summary>
			Public ReadOnly Property AvisoIndenizado_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AvisoIndenizado_Res", Parameters.AvisoIndenizado_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasAviso_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeDiasAviso_Res", Parameters.QtdeDiasAviso_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndMesConvencao_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IndMesConvencao_Res", Parameters.IndMesConvencao_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build, register and return sequence. The column string here is
			''' FimContratoExperiencia_Res and must stay identical to the Parameters member name it
			''' pairs with.
			''' </summary>
			Public ReadOnly Property FimContratoExperiencia_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("FimContratoExperiencia_Res", Parameters.FimContratoExperiencia_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAdiantamento_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorAdiantamento_Res", Parameters.ValorAdiantamento_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFGTSAnt_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorFGTSAnt_Res", Parameters.ValorFGTSAnt_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValorFGTSMulta_Res is filtered apart from ValorFGTSAnt_Res above and ValorFGTS_Res
			''' further down. Each read touches only its own column.
			''' </summary>
			Public ReadOnly Property ValorFGTSMulta_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorFGTSMulta_Res", Parameters.ValorFGTSMulta_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeHoraTrab_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeHoraTrab_Res", Parameters.QtdeHoraTrab_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorSalario_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorSalario_Res", Parameters.ValorSalario_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorMedias_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorMedias_Res", Parameters.ValorMedias_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Semana_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Semana_Res", Parameters.Semana_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on DataMedia_Res. Like every property here, it adds to the query
			''' through the owning entity and not through the clause's _DataMedia_Res_W field.
			''' </summary>
			Public ReadOnly Property DataMedia_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataMedia_Res", Parameters.DataMedia_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CalculaDSR_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CalculaDSR_Res", Parameters.CalculaDSR_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMesesMedia_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumMesesMedia_Res", Parameters.NumMesesMedia_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasDSR_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeDiasDSR_Res", Parameters.QtdeDiasDSR_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescValeTrans_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DescValeTrans_Res", Parameters.DescValeTrans_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFixo_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorFixo_Res", Parameters.ValorFixo_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PagaDecTerceiro_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PagaDecTerceiro_Res", Parameters.PagaDecTerceiro_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on CodSaqueFGTS_Res, registered under the same QuerySource as every
			''' other tear-off property. All filters from one tear-off therefore apply to the same
			''' source.
			''' </summary>
			Public ReadOnly Property CodSaqueFGTS_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodSaqueFGTS_Res", Parameters.CodSaqueFGTS_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasFerColetivas_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeDiasFerColetivas_Res", Parameters.QtdeDiasFerColetivas_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HorasExtras_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HorasExtras_Res", Parameters.HorasExtras_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorMediasFerias_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorMediasFerias_Res", Parameters.ValorMediasFerias_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on MesAntFechado_Res. The getter adds it unconditionally; nothing
			''' here checks whether a filter on this column was already registered.
			''' </summary>
			Public ReadOnly Property MesAntFechado_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MesAntFechado_Res", Parameters.MesAntFechado_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PagaMedia_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PagaMedia_Res", Parameters.PagaMedia_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TodosMeses_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TodosMeses_Res", Parameters.TodosMeses_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValeTransSalBase_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValeTransSalBase_Res", Parameters.ValeTransSalBase_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasTrab_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeDiasTrab_Res", Parameters.QtdeDiasTrab_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality filter on ValorProvento_Res. Pairs with ValorDesconto_Res and
			''' ValorLiquido_Res below, each registered independently when read.
			''' </summary>
			Public ReadOnly Property ValorProvento_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorProvento_Res", Parameters.ValorProvento_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorDesconto_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorDesconto_Res", Parameters.ValorDesconto_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLiquido_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorLiquido_Res", Parameters.ValorLiquido_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFGTS_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorFGTS_Res", Parameters.ValorFGTS_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The three ValorTrib properties (INSS, FGTS, IRRF) each add their own equality
			''' parameter. Reading all three adds three parameters in read order.
			''' </summary>
			Public ReadOnly Property ValorTribINSS_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTribINSS_Res", Parameters.ValorTribINSS_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTribFGTS_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTribFGTS_Res", Parameters.ValorTribFGTS_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTribIRRF_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTribIRRF_Res", Parameters.ValorTribIRRF_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeFaltas_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeFaltas_Res", Parameters.QtdeFaltas_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on PorcAliqIRRF_Res. The reset method also clears a
			''' _PorcAliqInss_Res_W field, but this tear-off has no property for that column.
			''' </summary>
			Public ReadOnly Property PorcAliqIRRF_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcAliqIRRF_Res", Parameters.PorcAliqIRRF_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeHoraExt_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeHoraExt_Res", Parameters.QtdeHoraExt_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeMesDecTerc_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeMesDecTerc_Res", Parameters.QtdeMesDecTerc_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeMesesFerias_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeMesesFerias_Res", Parameters.QtdeMesesFerias_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorBaseFerias_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorBaseFerias_Res", Parameters.ValorBaseFerias_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorBaseDecTerc_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorBaseDecTerc_Res", Parameters.ValorBaseDecTerc_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFGTSDecTerc_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorFGTSDecTerc_Res", Parameters.ValorFGTSDecTerc_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on Complementar_Res. It is built and registered by the same steps as
			''' every other property in this class.
			''' </summary>
			Public ReadOnly Property Complementar_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Complementar_Res", Parameters.Complementar_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumProc_Res", Parameters.NumProc_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on ValorIndenizacaoAviso_Res, the last of the monetary columns
			''' exposed by this tear-off.
			''' </summary>
			Public ReadOnly Property ValorIndenizacaoAviso_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorIndenizacaoAviso_Res", Parameters.ValorIndenizacaoAviso_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' TipoRes_Res is the last column this tear-off exposes. The reset below also clears _W
			''' fields for later columns such as TipoResContrato_Res, which have no tear-off
			''' property here.
			''' </summary>
			Public ReadOnly Property TipoRes_Res() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoRes_Res", Parameters.TipoRes_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set only by the constructor and never reassigned, so a tear-off stays tied to one
			''' clause for its whole lifetime.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Returns the clause to an empty state in two steps. First it sets every per-column _W
		''' field to Nothing, then it flushes the where parameters held by the entity's query. Both
		''' steps are needed, because tear-off properties add to the query directly without touching
		''' any _W field.
		''' </summary>
		Public Sub WhereClauseReset()

			' The clearing runs column by column in the order the columns are declared. The list
			' covers more columns than the tear-off exposes, so a column added to the entity needs
			' its own line here too.
			Me._NumCapRH_Res_W = Nothing
			Me._Num_Res_W = Nothing
			Me._DataRescisao_Res_W = Nothing
			Me._DataAviso_Res_W = Nothing
			Me._QtdeFerias_Res_W = Nothing
			Me._ValorTetoINSS_Res_W = Nothing
			Me._IndenizacaoAviso_Res_W = Nothing
			Me._Aviso_Res_W = Nothing
			Me._AvisoIndenizado_Res_W = Nothing
			Me._QtdeDiasAviso_Res_W = Nothing
			Me._IndMesConvencao_Res_W = Nothing
			Me._FimContratoExperiencia_Res_W = Nothing
			Me._ValorAdiantamento_Res_W = Nothing
			Me._ValorFGTSAnt_Res_W = Nothing
			Me._ValorFGTSMulta_Res_W = Nothing
			Me._QtdeHoraTrab_Res_W = Nothing
			Me._ValorSalario_Res_W = Nothing
			Me._ValorMedias_Res_W = Nothing
			Me._Semana_Res_W = Nothing
			Me._DataMedia_Res_W = Nothing
			Me._CalculaDSR_Res_W = Nothing
			Me._NumMesesMedia_Res_W = Nothing
			Me._QtdeDiasDSR_Res_W = Nothing
			Me._DescValeTrans_Res_W = Nothing
			Me._ValorFixo_Res_W = Nothing
			Me._PagaDecTerceiro_Res_W = Nothing
			Me._CodSaqueFGTS_Res_W = Nothing
			Me._QtdeDiasFerColetivas_Res_W = Nothing
			Me._HorasExtras_Res_W = Nothing
			Me._ValorMediasFerias_Res_W = Nothing
			Me._MesAntFechado_Res_W = Nothing
			Me._PagaMedia_Res_W = Nothing
			Me._TodosMeses_Res_W = Nothing
			Me._ValeTransSalBase_Res_W = Nothing
			Me._QtdeDiasTrab_Res_W = Nothing
			Me._ValorProvento_Res_W = Nothing
			Me._ValorDesconto_Res_W = Nothing
			Me._ValorLiquido_Res_W = Nothing
			Me._ValorFGTS_Res_W = Nothing
			Me._ValorTribINSS_Res_W = Nothing
			Me._ValorTribFGTS_Res_W = Nothing
			Me._ValorTribIRRF_Res_W = Nothing
			Me._QtdeFaltas_Res_W = Nothing
			Me._PorcAliqIRRF_Res_W = Nothing
			Me._QtdeHoraExt_Res_W = Nothing
			Me._QtdeMesDecTerc_Res_W = Nothing
			Me._QtdeMesesFerias_Res_W = Nothing
			Me._ValorBaseFerias_Res_W = Nothing
			Me._ValorBaseDecTerc_Res_W = Nothing
			Me._ValorFGTSDecTerc_Res_W = Nothing
			Me._Complementar_Res_W = Nothing
			Me._NumProc_Res_W = Nothing
			Me._ValorIndenizacaoAviso_Res_W = Nothing
			Me._TipoRes_Res_W = Nothing
			' From this field onward the reset clears columns that have no TearOffWhereParameter
			' property in this class, such as UsrCad_Res and DataCad_Res.
			Me._UsrCad_Res_W = Nothing
			Me._DataCad_Res_W = Nothing
			Me._PorcAliqInss_Res_W = Nothing
			Me._ValorTribFGTSDecTerc_Res_W = Nothing
			Me._PagarFGTSSefip_Res_W = Nothing
			Me._ValorSalFamilia_Res_W = Nothing
			Me._TipoResContrato_Res_W = Nothing
			Me._UsrGerGrrf_Res_W = Nothing
			Me._DataGerGrrf_Res_W = Nothing
			Me._EmpresaProc_Res_W = Nothing
			Me._ObraProc_Res_W = Nothing
			Me._DataInicAviso_Res_W = Nothing
			Me._ValorRemuneracao_Res_W = Nothing
			Me._QtdeRemuneracao_Res_W = Nothing
			Me._DataPgto_Res_W = Nothing
			Me._TipoSaldoSalario_Res_W = Nothing
			Me._TipoCalculoFalta_Res_W = Nothing
			Me._ValorProvRemuneracao_Res_W = Nothing
			Me._ValorDescRemuneracao_Res_W = Nothing
			Me._ValorMediasDecTerc_Res_W = Nothing
			Me._DescValeTransEntregue_Res_W = Nothing
			Me._QtdeDiasUteisTrab_Res_W = Nothing
			' _CAP_Res_W is cleared like every other field. Its name is used as it stands.
			Me._CAP_Res_W = Nothing
			Me._DataSefip_Res_W = Nothing
			Me._ValorFGTSExtrato_Res_W = Nothing
			Me._ValorMediasFeriasVenc_Res_W = Nothing
			Me._UsrAprov_Res_W = Nothing
			Me._DataAprov_Res_W = Nothing
			Me._Aprovada_Res_W = Nothing
			Me._Anexos_Res_W = Nothing
			Me._QtdeDiasUteis_Res_W = Nothing
			Me._DataPrevistaPgto_Res_W = Nothing
			Me._ValorSalBase_Res_W = Nothing
			Me._CodCargo_Res_W = Nothing
			Me._NumFunc_Res_W = Nothing
			Me._DataFimAviso_Res_W = Nothing
			Me._QtdeAvisoPrevioTrab_Res_W = Nothing
			Me._QtdeAvisoPrevioTrabDesc_Res_W = Nothing
			Me._QtdeAvisoPrevioTrabInd_Res_W = Nothing
			Me._QtdeAvisoPrevioInd_Res_W = Nothing
			Me._CodDep_Res_W = Nothing
			Me._NumReintegracao_Res_W = Nothing
			Me._NumSeqAvPr_Res_W = Nothing
			Me._DataProjetada_Res_W = Nothing
			Me._BaseBrutaIRRF_Res_W = Nothing
			Me._VlrDedIRRFPensao_Res_W = Nothing
			Me._IndicaCalculoIRRF_Res_W = Nothing
			Me._BaseBrutaIRRFDecterc_Res_W = Nothing
			Me._VlrDedIRRFPensaoDecterc_Res_W = Nothing
			' Last per-column field cleared; the query flush below runs only after all fields are
			' reset.
			Me._VlrDedIRRFDependente_Res_W = Nothing

			' Empties the parameter list on the entity's query. Without this line, filters added
			' through the tear-off would still apply to the next query, because setting the _W
			' fields to Nothing does not reach them.
			Me._entity.Query.FlushWhereParameters()

		End Sub

	End Class

#End Region

End Class
