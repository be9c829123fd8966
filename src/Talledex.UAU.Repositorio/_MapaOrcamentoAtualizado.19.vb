' Supplies the AggregateClause accessors of the _MapaOrcamentoAtualizado entity, the reset that
' clears them, and part of the TearOffAggregateParameter helper that builds them. The first read
' of a clause property goes to TearOff. For the tear-off getters shown here, that means building a
' new AggregateParameter from a column-name string and the matching Parameters entry, then adding
' it to the owning entity's Query. The clause stores the result in a backing field ending in _W,
' so later reads reuse the same object. AggregateClauseReset sets every backing field to Nothing
' and then flushes the query's aggregate parameters, so the next read starts the cycle again.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _MapaOrcamentoAtualizado
	Inherits SqlClientEntity

#Region "Aggregate Clause"
    ''' <summary>
    ''' Used to query the datasource for aggregated values.
    ''' </summary>
    Partial Public Class AggregateClause

		#Region "Aggregate Parameters"

        ''' <summary>
        ''' Exposes the parameter for ValCOFINSDiferidoCurtoPrazo_moa, built on first read and then
        ''' cached. Example: three reads make one TearOff call and return the same object each time.
        ''' After AggregateClauseReset, a fourth read makes a second TearOff call.
        ''' </summary>
        Public ReadOnly Property ValCOFINSDiferidoCurtoPrazo_moa() As AggregateParameter
            Get
                ' Nothing marks a field that has not been built yet or was cleared by
                ' AggregateClauseReset. This test is what stops repeated reads from going back to
                ' TearOff.
                If _ValCOFINSDiferidoCurtoPrazo_moa_W Is Nothing Then
                    ' The object comes from TearOff, which for the getters shown in this file adds
                    ' it to the entity's Query as a side effect. Assigning it here means that call
                    ' happens at most once per reset cycle.
                    _ValCOFINSDiferidoCurtoPrazo_moa_W = TearOff.ValCOFINSDiferidoCurtoPrazo_moa
                End If
                ' Callers get the cached instance, so settings they make on it through one read
                ' are still there on later reads of the same property.
                Return _ValCOFINSDiferidoCurtoPrazo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for ValCSLLDiferidoCurtoPrazo_moa. Its backing field must also appear
        ''' in AggregateClauseReset, or the cached object would outlive a flush.
        ''' </summary>
        Public ReadOnly Property ValCSLLDiferidoCurtoPrazo_moa() As AggregateParameter
            Get
                ' Reads after the first skip this branch entirely. The returned object is
                ' therefore the one created during the current reset cycle.
                If _ValCSLLDiferidoCurtoPrazo_moa_W Is Nothing Then
                    _ValCSLLDiferidoCurtoPrazo_moa_W = TearOff.ValCSLLDiferidoCurtoPrazo_moa
                End If
                Return _ValCSLLDiferidoCurtoPrazo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Lazily built parameter for ValIRPJDiferidoLongoPrazo_moa. It is created only when this
        ''' property is read, so unread columns never reach TearOff.
        ''' </summary>
        Public ReadOnly Property ValIRPJDiferidoLongoPrazo_moa() As AggregateParameter
            Get
                ' While the field holds an object, TearOff is not consulted again, even if that
                ' object was changed by the caller.
                If _ValIRPJDiferidoLongoPrazo_moa_W Is Nothing Then
                    _ValIRPJDiferidoLongoPrazo_moa_W = TearOff.ValIRPJDiferidoLongoPrazo_moa
                End If
                Return _ValIRPJDiferidoLongoPrazo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValPISDiferidoLongoPrazo_moa. It follows the same
        ''' first-read-builds, later-reads-reuse rule as its neighbours.
        ''' </summary>
        Public ReadOnly Property ValPISDiferidoLongoPrazo_moa() As AggregateParameter
            Get
                If _ValPISDiferidoLongoPrazo_moa_W Is Nothing Then
                    _ValPISDiferidoLongoPrazo_moa_W = TearOff.ValPISDiferidoLongoPrazo_moa
                End If
                Return _ValPISDiferidoLongoPrazo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValCOFINSDiferidoLongoPrazo_moa, built through TearOff only when
        ''' the backing field is Nothing.
        ''' </summary>
        Public ReadOnly Property ValCOFINSDiferidoLongoPrazo_moa() As AggregateParameter
            Get
                If _ValCOFINSDiferidoLongoPrazo_moa_W Is Nothing Then
                    _ValCOFINSDiferidoLongoPrazo_moa_W = TearOff.ValCOFINSDiferidoLongoPrazo_moa
                End If
                Return _ValCOFINSDiferidoLongoPrazo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValCSLLDiferidoLongoPrazo_moa. A reset clears its field along with
        ''' all the others.
        ''' </summary>
        Public ReadOnly Property ValCSLLDiferidoLongoPrazo_moa() As AggregateParameter
            Get
                If _ValCSLLDiferidoLongoPrazo_moa_W Is Nothing Then
                    _ValCSLLDiferidoLongoPrazo_moa_W = TearOff.ValCSLLDiferidoLongoPrazo_moa
                End If
                Return _ValCSLLDiferidoLongoPrazo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValIRPJDiferidoAdiantamentoCli_moa. Its getter has the same null
        ''' check as the rest, so its behaviour matches theirs exactly.
        ''' </summary>
        Public ReadOnly Property ValIRPJDiferidoAdiantamentoCli_moa() As AggregateParameter
            Get
                If _ValIRPJDiferidoAdiantamentoCli_moa_W Is Nothing Then
                    _ValIRPJDiferidoAdiantamentoCli_moa_W = TearOff.ValIRPJDiferidoAdiantamentoCli_moa
                End If
                Return _ValIRPJDiferidoAdiantamentoCli_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValPISDiferidoAdiantamentoCli_moa. The backing field name is the
        ''' property name with a leading underscore and a _W suffix, which is how
        ''' AggregateClauseReset refers to it.
        ''' </summary>
        Public ReadOnly Property ValPISDiferidoAdiantamentoCli_moa() As AggregateParameter
            Get
                If _ValPISDiferidoAdiantamentoCli_moa_W Is Nothing Then
                    _ValPISDiferidoAdiantamentoCli_moa_W = TearOff.ValPISDiferidoAdiantamentoCli_moa
                End If
                Return _ValPISDiferidoAdiantamentoCli_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValCOFINSDiferidoAdiantamentoCli_moa. It is built once per reset
        ''' cycle through TearOff.
        ''' </summary>
        Public ReadOnly Property ValCOFINSDiferidoAdiantamentoCli_moa() As AggregateParameter
            Get
                If _ValCOFINSDiferidoAdiantamentoCli_moa_W Is Nothing Then
                    _ValCOFINSDiferidoAdiantamentoCli_moa_W = TearOff.ValCOFINSDiferidoAdiantamentoCli_moa
                End If
                Return _ValCOFINSDiferidoAdiantamentoCli_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValCSLLDiferidoAdiantamentoCli_moa. The getter reads and writes
        ''' only its own backing field.
        ''' </summary>
        Public ReadOnly Property ValCSLLDiferidoAdiantamentoCli_moa() As AggregateParameter
            Get
                If _ValCSLLDiferidoAdiantamentoCli_moa_W Is Nothing Then
                    _ValCSLLDiferidoAdiantamentoCli_moa_W = TearOff.ValCSLLDiferidoAdiantamentoCli_moa
                End If
                Return _ValCSLLDiferidoAdiantamentoCli_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValAdicIRPJCurtoPrazo_moa. It is created lazily, like every
        ''' accessor in this region.
        ''' </summary>
        Public ReadOnly Property ValAdicIRPJCurtoPrazo_moa() As AggregateParameter
            Get
                If _ValAdicIRPJCurtoPrazo_moa_W Is Nothing Then
                    _ValAdicIRPJCurtoPrazo_moa_W = TearOff.ValAdicIRPJCurtoPrazo_moa
                End If
                Return _ValAdicIRPJCurtoPrazo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValAdicIRPJLongoPrazo_moa. Once built, it is returned unchanged
        ''' until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property ValAdicIRPJLongoPrazo_moa() As AggregateParameter
            Get
                If _ValAdicIRPJLongoPrazo_moa_W Is Nothing Then
                    _ValAdicIRPJLongoPrazo_moa_W = TearOff.ValAdicIRPJLongoPrazo_moa
                End If
                Return _ValAdicIRPJLongoPrazo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValEstornoRecebAcumDistrato_moa. Its field is among those nulled by
        ''' the reset below.
        ''' </summary>
        Public ReadOnly Property ValEstornoRecebAcumDistrato_moa() As AggregateParameter
            Get
                If _ValEstornoRecebAcumDistrato_moa_W Is Nothing Then
                    _ValEstornoRecebAcumDistrato_moa_W = TearOff.ValEstornoRecebAcumDistrato_moa
                End If
                Return _ValEstornoRecebAcumDistrato_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for PorcBaseIRPJExcedente_moa. The getter's null check is the only
        ''' thing between a read and a new TearOff call.
        ''' </summary>
        Public ReadOnly Property PorcBaseIRPJExcedente_moa() As AggregateParameter
            Get
                If _PorcBaseIRPJExcedente_moa_W Is Nothing Then
                    _PorcBaseIRPJExcedente_moa_W = TearOff.PorcBaseIRPJExcedente_moa
                End If
                Return _PorcBaseIRPJExcedente_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for PorcBaseCSLLExcedente_moa. It is built on first access and reused
        ''' afterwards.
        ''' </summary>
        Public ReadOnly Property PorcBaseCSLLExcedente_moa() As AggregateParameter
            Get
                If _PorcBaseCSLLExcedente_moa_W Is Nothing Then
                    _PorcBaseCSLLExcedente_moa_W = TearOff.PorcBaseCSLLExcedente_moa
                End If
                Return _PorcBaseCSLLExcedente_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for ValLimiteMajoracao_moa. It is created through TearOff when its
        ''' field is Nothing.
        ''' </summary>
        Public ReadOnly Property ValLimiteMajoracao_moa() As AggregateParameter
            Get
                If _ValLimiteMajoracao_moa_W Is Nothing Then
                    _ValLimiteMajoracao_moa_W = TearOff.ValLimiteMajoracao_moa
                End If
                Return _ValLimiteMajoracao_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameter for PorcMajoracao_moa, the last accessor in this region. Its field is
        ''' also the last one cleared in AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property PorcMajoracao_moa() As AggregateParameter
            Get
                If _PorcMajoracao_moa_W Is Nothing Then
                    _PorcMajoracao_moa_W = TearOff.PorcMajoracao_moa
                End If
                Return _PorcMajoracao_moa_W
            End Get
        End Property

		#End Region

        ''' <summary>
        ''' Flush the Aggregate Parameters
        ''' </summary>
		Public Sub AggregateClauseReset()

		' Every cached field is cleared, from _NumMpprj_moa_W to _PorcMajoracao_moa_W. A field
		' missing from this list would keep returning its old object after the flush. It would
		' then skip TearOff and never be passed to AddAggregateParameter again.
		_NumMpprj_moa_W = Nothing
		_DataSaldo_moa_W = Nothing
		_UsrCad_moa_W = Nothing
		_DataCad_moa_W = Nothing
		_PorcCorrecao_moa_W = Nothing
		_ValCustoOrcado_moa_W = Nothing
		_ValCustoIncorrido_moa_W = Nothing
		_ValCustoOrcadoAjuste_moa_W = Nothing
		_ValCustoOrcadoAtualizado_moa_W = Nothing
		_PorcObraComplet_moa_W = Nothing
		_ValSaldoImovConst_moa_W = Nothing
		_ValConstComisMes_moa_W = Nothing
		_ValSaldoComis_moa_W = Nothing
		_PorcCustoImovelVend_moa_W = Nothing
		_ValPermutaTer_moa_W = Nothing
		_ValPermutaBaixa_moa_W = Nothing
		_ValSaldoIniComis_moa_W = Nothing
		_ValCustoIncorridoAcum_moa_W = Nothing
		_AvpAteHabite_moa_W = Nothing
		_AvpTipoDesc_moa_W = Nothing
		_ValAvpTaxaDesc_moa_W = Nothing
		_ValTotClienteResolucao_moa_W = Nothing
		_ValTotFimCliente_moa_W = Nothing
		_ValTotFimAdiantCli_moa_W = Nothing
		_PorcBaseIRPJ_moa_W = Nothing
		_PorcBaseCSLL_moa_W = Nothing
		_PorcAliqIRPJ_moa_W = Nothing
		_ValIrpjImpDif_moa_W = Nothing
		_PorcAliqCSLL_moa_W = Nothing
		_ValCSLLImpDif_moa_W = Nothing
		_PorcAliqPIS_moa_W = Nothing
		_ValPISImpDif_moa_W = Nothing
		_PorcAliqCOFINS_moa_W = Nothing
		_ValCOFINSImpDif_moa_W = Nothing
		_ValTotRecContrAcumulada_moa_W = Nothing
		_ValLimiteAdicIRPJ_moa_W = Nothing
		_PorcAliqAdicIRPJ_moa_W = Nothing
		_ValAdicIrpjImpDif_moa_W = Nothing
		_ValTotRecContrMes_moa_W = Nothing
		_ValTotFimClienteMes_moa_W = Nothing
		_ValTotRecContrMesDistrato_moa_W = Nothing
		_ValIrpjResultadoDif_moa_W = Nothing
		_ValCSLLResultadoDif_moa_W = Nothing
		_ValPISResultadoDif_moa_W = Nothing
		_ValCOFINSResultadoDif_moa_W = Nothing
		' The clearing order within this list has no effect, because each assignment touches only
		' its own field. What matters is that all fields are cleared before the query flush below.
		_CalculaRETposHabitese_moa_W = Nothing
		_CalculoAVPpeloPOC_moa_W = Nothing
		_PorcProvManutencao_moa_W = Nothing
		_ValTotClienteResolucaoLongo_moa_W = Nothing
		_ValTotCustoIncorridoJurosFinanciamento_moa_W = Nothing
		_ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_W = Nothing
		_ValTotRecContrPeriodoPrincipal_moa_W = Nothing
		_ValTotRecContrPeriodoJuros_moa_W = Nothing
		_ValTotRecContrPeriodoCorrecao_moa_W = Nothing
		_ValProvManutAcumulado_moa_W = Nothing
		_ValProvMntApropriadaAcumulado_moa_W = Nothing
		_ConsiderarPermutaBaseImposto_moa_W = Nothing
		_PorcCIV_moa_W = Nothing
		_AjusteRecebimento_moa_W = Nothing
		_TipoDataDeposito_moa_W = Nothing
		_UtilizarConfigRETVenda_moa_W = Nothing
		_ValTotRecebeMes_moa_W = Nothing
		_ValIrpjImpCorrente_moa_W = Nothing
		_ValCSLLImpCorrente_moa_W = Nothing
		_ValPISImpCorrente_moa_W = Nothing
		_ValCOFINSImpCorrente_moa_W = Nothing
		_ValTotRecContrPeriodoTaxaBoleto_moa_W = Nothing
		_ValTotRecContrPeriodoAcrescimo_moa_W = Nothing
		_ValTotRecContrPeriodoDescontoCusta_moa_W = Nothing
		_ValTotRecContrPeriodoJurosAtraso_moa_W = Nothing
		_ValTotRecContrPeriodoMulta_moa_W = Nothing
		_ValTotRecContrPeriodoCorrecaoAtraso_moa_W = Nothing
		_ValTotRecContrPeriodoDesconto_moa_W = Nothing
		_ValTotRecContrPeriodoDescontoCondicional_moa_W = Nothing
		_TipoRegraCurtoLongoPrazo_moa_W = Nothing
		_ValorCurtoPrazoAcumulado_moa_W = Nothing
		_ValorLongoPrazoAcumulado_moa_W = Nothing
		' The list has to stay in step with the accessors. Adding a new aggregate property also
		' means adding its _W field here.
		_Status_moa_W = Nothing
		_ConsiderarCurvaDeObra_moa_W = Nothing
		_ValTotiniReceitaContrato_moa_W = Nothing
		_ValTotSaldoIniRecCorrMes_moa_W = Nothing
		_ValTotRecebeAcum_moa_W = Nothing
		_ValTotAjusteRecebimento_moa_W = Nothing
		_ValIRPJCurtoPrazo_moa_W = Nothing
		_ValPISCurtoPrazo_moa_W = Nothing
		_ValCOFINSCurtoPrazo_moa_W = Nothing
		_ValCSLLCurtoPrazo_moa_W = Nothing
		_ValIRPJLongoPrazo_moa_W = Nothing
		_ValPISLongoPrazo_moa_W = Nothing
		_ValCOFINSLongoPrazo_moa_W = Nothing
		_ValCSLLLongoPrazo_moa_W = Nothing
		_ValIRPJAdiantamentoCli_moa_W = Nothing
		_ValPISAdiantamentoCli_moa_W = Nothing
		_ValCOFINSAdiantamentoCli_moa_W = Nothing
		_ValCSLLAdiantamentoCli_moa_W = Nothing
		_ValIRPJDiferidoCurtoPrazo_moa_W = Nothing
		_ValPISDiferidoCurtoPrazo_moa_W = Nothing
		_ValCOFINSDiferidoCurtoPrazo_moa_W = Nothing
		_ValCSLLDiferidoCurtoPrazo_moa_W = Nothing
		_ValIRPJDiferidoLongoPrazo_moa_W = Nothing
		_ValPISDiferidoLongoPrazo_moa_W = Nothing
		_ValCOFINSDiferidoLongoPrazo_moa_W = Nothing
		_ValCSLLDiferidoLongoPrazo_moa_W = Nothing
		_ValIRPJDiferidoAdiantamentoCli_moa_W = Nothing
		_ValPISDiferidoAdiantamentoCli_moa_W = Nothing
		_ValCOFINSDiferidoAdiantamentoCli_moa_W = Nothing
		_ValCSLLDiferidoAdiantamentoCli_moa_W = Nothing
		_ValAdicIRPJCurtoPrazo_moa_W = Nothing
		_ValAdicIRPJLongoPrazo_moa_W = Nothing
		_ValEstornoRecebAcumDistrato_moa_W = Nothing
		_PorcBaseIRPJExcedente_moa_W = Nothing
		_PorcBaseCSLLExcedente_moa_W = Nothing
		_ValLimiteMajoracao_moa_W = Nothing
		' After this line every accessor is back to its unbuilt state, so the next read of any
		' property will go through TearOff.
		_PorcMajoracao_moa_W = Nothing

            ' Clearing the fields alone would leave previously added parameters on the entity's
            ' Query. Flushing them as well puts the clause and the query back in step, so both
            ' start empty for the next set of reads.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

		#Region "TearOff's"
		<ComVisible(False)> _
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Back-reference to the owning clause. Every getter uses it to reach the entity's
			''' Query, so it must be set before any property is read.
			''' </summary>
			Private _clause As _MapaOrcamentoAtualizado.AggregateClause

			''' <summary>
			''' The clause passed in must not be Nothing. Otherwise every getter fails with a
			''' NullReferenceException when it dereferences _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As _MapaOrcamentoAtualizado.AggregateClause)
				_clause = clause
			End Sub

			''' <summary>
			''' Unlike the clause accessors, these getters do no caching. Each read builds a new
			''' AggregateParameter for NumMpprj_moa and adds it to the query.
			''' </summary>
			Public ReadOnly Property NumMpprj_moa() As AggregateParameter
				Get
					' The string gives the column name and the Parameters entry supplies the
					' matching parameter definition. The two must refer to the same column, or the
					' aggregate would be labelled with one column and bound to another.
					Dim e As AggregateParameter = New AggregateParameter("NumMpprj_moa", _MapaOrcamentoAtualizado.Parameters.NumMpprj_moa)
					' Adding the parameter is a side effect of merely reading the property.
					' Reading it twice here adds two separate objects, which is why
					' AggregateClause keeps the first result in its backing field.
					_clause._entity.Query.AddAggregateParameter(e)
					' The object just added is returned, so whatever the caller sets on it applies
					' to the instance the query now holds.
					Return e
				End Get
			End Property

			''' <summary>
			''' Builds and adds a fresh parameter for DataSaldo_moa on every read. Callers normally
			''' get it through the clause's cached property instead.
			''' </summary>
			Public ReadOnly Property DataSaldo_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("DataSaldo_moa", _MapaOrcamentoAtualizado.Parameters.DataSaldo_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' A new UsrCad_moa parameter is added to the query on each access, with no
			''' deduplication done here.
			''' </summary>
			Public ReadOnly Property UsrCad_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("UsrCad_moa", _MapaOrcamentoAtualizado.Parameters.UsrCad_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds a DataCad_moa parameter, reaching the query through the
			''' stored clause.
			''' </summary>
			Public ReadOnly Property DataCad_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("DataCad_moa", _MapaOrcamentoAtualizado.Parameters.DataCad_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds a PorcCorrecao_moa parameter.
			''' </summary>
			Public ReadOnly Property PorcCorrecao_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("PorcCorrecao_moa", _MapaOrcamentoAtualizado.Parameters.PorcCorrecao_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds a ValCustoOrcado_moa parameter. The name string and the
			''' Parameters entry match in the same way as in NumMpprj_moa.
			''' </summary>
			Public ReadOnly Property ValCustoOrcado_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValCustoOrcado_moa", _MapaOrcamentoAtualizado.Parameters.ValCustoOrcado_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValCustoIncorrido_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValCustoIncorrido_moa", _MapaOrcamentoAtualizado.Parameters.ValCustoIncorrido_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValCustoOrcadoAjuste_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValCustoOrcadoAjuste_moa", _MapaOrcamentoAtualizado.Parameters.ValCustoOrcadoAjuste_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValCustoOrcadoAtualizado_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValCustoOrcadoAtualizado_moa", _MapaOrcamentoAtualizado.Parameters.ValCustoOrcadoAtualizado_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds a PorcObraComplet_moa parameter. Nothing here checks
			''' whether one is already on the query.
			''' </summary>
			Public ReadOnly Property PorcObraComplet_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("PorcObraComplet_moa", _MapaOrcamentoAtualizado.Parameters.PorcObraComplet_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValSaldoImovConst_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValSaldoImovConst_moa", _MapaOrcamentoAtualizado.Parameters.ValSaldoImovConst_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValConstComisMes_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValConstComisMes_moa", _MapaOrcamentoAtualizado.Parameters.ValConstComisMes_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValSaldoComis_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValSaldoComis_moa", _MapaOrcamentoAtualizado.Parameters.ValSaldoComis_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property PorcCustoImovelVend_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("PorcCustoImovelVend_moa", _MapaOrcamentoAtualizado.Parameters.PorcCustoImovelVend_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds a ValPermutaTer_moa parameter, exactly like the getters
			''' above it.
			''' </summary>
			Public ReadOnly Property ValPermutaTer_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValPermutaTer_moa", _MapaOrcamentoAtualizado.Parameters.ValPermutaTer_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValPermutaBaixa_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValPermutaBaixa_moa", _MapaOrcamentoAtualizado.Parameters.ValPermutaBaixa_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValSaldoIniComis_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValSaldoIniComis_moa", _MapaOrcamentoAtualizado.Parameters.ValSaldoIniComis_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValCustoIncorridoAcum_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValCustoIncorridoAcum_moa", _MapaOrcamentoAtualizado.Parameters.ValCustoIncorridoAcum_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds an AvpAteHabite_moa parameter. The getters differ only
			''' in the column name and the Parameters member.
			''' </summary>
			Public ReadOnly Property AvpAteHabite_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("AvpAteHabite_moa", _MapaOrcamentoAtualizado.Parameters.AvpAteHabite_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property AvpTipoDesc_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("AvpTipoDesc_moa", _MapaOrcamentoAtualizado.Parameters.AvpTipoDesc_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValAvpTaxaDesc_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValAvpTaxaDesc_moa", _MapaOrcamentoAtualizado.Parameters.ValAvpTaxaDesc_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValTotClienteResolucao_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValTotClienteResolucao_moa", _MapaOrcamentoAtualizado.Parameters.ValTotClienteResolucao_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValTotFimCliente_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValTotFimCliente_moa", _MapaOrcamentoAtualizado.Parameters.ValTotFimCliente_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValTotFimAdiantCli_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValTotFimAdiantCli_moa", _MapaOrcamentoAtualizado.Parameters.ValTotFimAdiantCli_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds a PorcBaseIRPJ_moa parameter.
			''' </summary>
			Public ReadOnly Property PorcBaseIRPJ_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("PorcBaseIRPJ_moa", _MapaOrcamentoAtualizado.Parameters.PorcBaseIRPJ_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property PorcBaseCSLL_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("PorcBaseCSLL_moa", _MapaOrcamentoAtualizado.Parameters.PorcBaseCSLL_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property PorcAliqIRPJ_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("PorcAliqIRPJ_moa", _MapaOrcamentoAtualizado.Parameters.PorcAliqIRPJ_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds a ValIrpjImpDif_moa parameter.
			''' </summary>
			Public ReadOnly Property ValIrpjImpDif_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValIrpjImpDif_moa", _MapaOrcamentoAtualizado.Parameters.ValIrpjImpDif_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property PorcAliqCSLL_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("PorcAliqCSLL_moa", _MapaOrcamentoAtualizado.Parameters.PorcAliqCSLL_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValCSLLImpDif_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValCSLLImpDif_moa", _MapaOrcamentoAtualizado.Parameters.ValCSLLImpDif_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property PorcAliqPIS_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("PorcAliqPIS_moa", _MapaOrcamentoAtualizado.Parameters.PorcAliqPIS_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValPISImpDif_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValPISImpDif_moa", _MapaOrcamentoAtualizado.Parameters.ValPISImpDif_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property PorcAliqCOFINS_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("PorcAliqCOFINS_moa", _MapaOrcamentoAtualizado.Parameters.PorcAliqCOFINS_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValCOFINSImpDif_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValCOFINSImpDif_moa", _MapaOrcamentoAtualizado.Parameters.ValCOFINSImpDif_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds a ValTotRecContrAcumulada_moa parameter.
			''' </summary>
			Public ReadOnly Property ValTotRecContrAcumulada_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValTotRecContrAcumulada_moa", _MapaOrcamentoAtualizado.Parameters.ValTotRecContrAcumulada_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValLimiteAdicIRPJ_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValLimiteAdicIRPJ_moa", _MapaOrcamentoAtualizado.Parameters.ValLimiteAdicIRPJ_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property PorcAliqAdicIRPJ_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("PorcAliqAdicIRPJ_moa", _MapaOrcamentoAtualizado.Parameters.PorcAliqAdicIRPJ_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			Public ReadOnly Property ValAdicIrpjImpDif_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValAdicIrpjImpDif_moa", _MapaOrcamentoAtualizado.Parameters.ValAdicIrpjImpDif_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds a ValTotRecContrMes_moa parameter.
			''' </summary>
			Public ReadOnly Property ValTotRecContrMes_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValTotRecContrMes_moa", _MapaOrcamentoAtualizado.Parameters.ValTotRecContrMes_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

			''' <summary>
			''' Each access creates and adds a ValTotFimClienteMes_moa parameter. As with every
			''' getter in this class, a second read adds a second object.
			''' </summary>
			Public ReadOnly Property ValTotFimClienteMes_moa() As AggregateParameter
				Get
					Dim e As AggregateParameter = New AggregateParameter("ValTotFimClienteMes_moa", _MapaOrcamentoAtualizado.Parameters.ValTotFimClienteMes_moa)
					_clause._entity.Query.AddAggregateParameter(e)
					Return e
				End Get
			End Property

		End Class
		#End Region

    End Class
#End Region	

End Class
