' Builds the filter and aggregate parameters for queries on the _MapaOrcamentoAtualizado entity,
' one per column ending in _moa. Each WhereClause tear-off property builds a new equality
' WhereParameter from the matching Parameters entry. It then registers that parameter with the
' owning entity's Query against its QuerySource, so reading the property is enough to add a
' filter. AggregateClause hands out AggregateParameter objects lazily: it creates one
' TearOffAggregateParameter when first needed, asks it for the column's parameter, and caches the
' result in a per-column _W field. Both clauses reach the query only through a BusinessEntity, so
' that entity must be set before any property is read.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits SqlClientEntity

#Region " Where Clause "
    Partial Public Class WhereClause

#Region "TearOff's class"

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Reading this property changes the query. Every read adds one more equality condition
            ''' on ValPISDiferidoLongoPrazo_moa, so two reads register two separate parameters
            ''' rather than reusing the first.
            ''' </summary>
            Public ReadOnly Property ValPISDiferidoLongoPrazo_moa() As WhereParameter
                Get
                    ' The string is the column name the condition is built on, and it must match
                    ' the Parameters member passed beside it. A mismatch would compare one column
                    ' with another column's parameter definition.
                    Dim where As WhereParameter = New WhereParameter("ValPISDiferidoLongoPrazo_moa", Parameters.ValPISDiferidoLongoPrazo_moa, WhereParameter.Operand.Equal)
                    ' Registration goes through the clause's entity and passes the entity's
                    ' QuerySource. This ties the condition to the query of the entity this clause
                    ' was built for, not to any other entity.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the same object that was just handed to
                    ' AddWhereParemeter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps as the PIS property above, for ValCOFINSDiferidoLongoPrazo_moa. A new
            ''' parameter is created and added on each read, with no cache between reads.
            ''' </summary>
            Public ReadOnly Property ValCOFINSDiferidoLongoPrazo_moa() As WhereParameter
                Get
                    ' Column string and Parameters member must name the same column, or the
                    ' equality would bind the wrong parameter definition.
                    Dim where As WhereParameter = New WhereParameter("ValCOFINSDiferidoLongoPrazo_moa", Parameters.ValCOFINSDiferidoLongoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ValCSLLDiferidoLongoPrazo_moa. As with its neighbours, reading it
            ''' in a loop or from a watch window adds a condition each time.
            ''' </summary>
            Public ReadOnly Property ValCSLLDiferidoLongoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLLDiferidoLongoPrazo_moa", Parameters.ValCSLLDiferidoLongoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ValIRPJDiferidoAdiantamentoCli_moa, added to the entity's query
            ''' as a side effect of the getter.
            ''' </summary>
            Public ReadOnly Property ValIRPJDiferidoAdiantamentoCli_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIRPJDiferidoAdiantamentoCli_moa", Parameters.ValIRPJDiferidoAdiantamentoCli_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ValPISDiferidoAdiantamentoCli_moa. Read it once per condition you
            ''' want, since each read appends another condition.
            ''' </summary>
            Public ReadOnly Property ValPISDiferidoAdiantamentoCli_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValPISDiferidoAdiantamentoCli_moa", Parameters.ValPISDiferidoAdiantamentoCli_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ValCOFINSDiferidoAdiantamentoCli_moa, built and registered on
            ''' every read.
            ''' </summary>
            Public ReadOnly Property ValCOFINSDiferidoAdiantamentoCli_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCOFINSDiferidoAdiantamentoCli_moa", Parameters.ValCOFINSDiferidoAdiantamentoCli_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ValCSLLDiferidoAdiantamentoCli_moa. It follows the same
            ''' construct, register, return order, so the returned object is always one already
            ''' added to the query.
            ''' </summary>
            Public ReadOnly Property ValCSLLDiferidoAdiantamentoCli_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLLDiferidoAdiantamentoCli_moa", Parameters.ValCSLLDiferidoAdiantamentoCli_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ValAdicIRPJCurtoPrazo_moa, added to the query through the
            ''' clause's entity on every read.
            ''' </summary>
            Public ReadOnly Property ValAdicIRPJCurtoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAdicIRPJCurtoPrazo_moa", Parameters.ValAdicIRPJCurtoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ValAdicIRPJLongoPrazo_moa. Same side-effecting getter as the
            ''' short-term counterpart above.
            ''' </summary>
            Public ReadOnly Property ValAdicIRPJLongoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAdicIRPJLongoPrazo_moa", Parameters.ValAdicIRPJLongoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ValEstornoRecebAcumDistrato_moa, appended to the query each time
            ''' the getter runs.
            ''' </summary>
            Public ReadOnly Property ValEstornoRecebAcumDistrato_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValEstornoRecebAcumDistrato_moa", Parameters.ValEstornoRecebAcumDistrato_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on PorcBaseIRPJExcedente_moa, registered against the entity's
            ''' QuerySource before it is returned.
            ''' </summary>
            Public ReadOnly Property PorcBaseIRPJExcedente_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcBaseIRPJExcedente_moa", Parameters.PorcBaseIRPJExcedente_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on PorcBaseCSLLExcedente_moa. Like every property in this tear-off,
            ''' it starts with Operand.Equal.
            ''' </summary>
            Public ReadOnly Property PorcBaseCSLLExcedente_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcBaseCSLLExcedente_moa", Parameters.PorcBaseCSLLExcedente_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on ValLimiteMajoracao_moa, added to the query on each read.
            ''' </summary>
            Public ReadOnly Property ValLimiteMajoracao_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValLimiteMajoracao_moa", Parameters.ValLimiteMajoracao_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on PorcMajoracao_moa, the last property of the tear-off. A new
            ''' parameter is added per read, as with all the others.
            ''' </summary>
            Public ReadOnly Property PorcMajoracao_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcMajoracao_moa", Parameters.PorcMajoracao_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

#End Region	

    End Class
#End Region	

#Region " Aggregate Clause "
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Only stores the entity. No tear-off or parameter is built here, so all work waits until
        ''' a property is first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Lazily creates one TearOffAggregateParameter and passes Me, so the tear-off can reach
        ''' back to this clause. Later reads return that same instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' This null check means the tear-off is created once per clause. Without it, each
                ' read would build a new tear-off and column parameters could come from different
                ' tear-offs.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read finds _NumMpprj_moa_W as Nothing. It goes through TearOff, which creates
        ''' the tear-off if needed, and stores TearOff.NumMpprj_moa in that field. A second read
        ''' skips the tear-off and returns the stored object, so every caller of this property
        ''' shares one parameter.
        ''' </summary>
        Public ReadOnly Property NumMpprj_moa() As AggregateParameter
            Get
                ' Nothing means this column has not been fetched yet. Once filled, the field is
                ' never cleared in this class.
                If _NumMpprj_moa_W Is Nothing Then
                    _NumMpprj_moa_W = TearOff.NumMpprj_moa
                End If
                ' The cached object is returned, not a new one. Repeated reads do not ask the
                ' tear-off again.
                Return _NumMpprj_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache as NumMpprj_moa, backed by _DataSaldo_moa_W. Only the first read touches
        ''' the tear-off.
        ''' </summary>
        Public ReadOnly Property DataSaldo_moa() As AggregateParameter
            Get
                If _DataSaldo_moa_W Is Nothing Then
                    _DataSaldo_moa_W = TearOff.DataSaldo_moa
                End If
                Return _DataSaldo_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for UsrCad_moa. It is fetched from the tear-off once and then
        ''' reused.
        ''' </summary>
        Public ReadOnly Property UsrCad_moa() As AggregateParameter
            Get
                If _UsrCad_moa_W Is Nothing Then
                    _UsrCad_moa_W = TearOff.UsrCad_moa
                End If
                Return _UsrCad_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for DataCad_moa, held in _DataCad_moa_W after the first read.
        ''' </summary>
        Public ReadOnly Property DataCad_moa() As AggregateParameter
            Get
                If _DataCad_moa_W Is Nothing Then
                    _DataCad_moa_W = TearOff.DataCad_moa
                End If
                Return _DataCad_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for PorcCorrecao_moa. Unlike the where tear-off properties,
        ''' reading this twice yields one object.
        ''' </summary>
        Public ReadOnly Property PorcCorrecao_moa() As AggregateParameter
            Get
                If _PorcCorrecao_moa_W Is Nothing Then
                    _PorcCorrecao_moa_W = TearOff.PorcCorrecao_moa
                End If
                Return _PorcCorrecao_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for ValCustoOrcado_moa, fetched lazily through TearOff.
        ''' </summary>
        Public ReadOnly Property ValCustoOrcado_moa() As AggregateParameter
            Get
                If _ValCustoOrcado_moa_W Is Nothing Then
                    _ValCustoOrcado_moa_W = TearOff.ValCustoOrcado_moa
                End If
                Return _ValCustoOrcado_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for ValCustoIncorrido_moa. The first read may also trigger
        ''' creation of the shared tear-off.
        ''' </summary>
        Public ReadOnly Property ValCustoIncorrido_moa() As AggregateParameter
            Get
                If _ValCustoIncorrido_moa_W Is Nothing Then
                    _ValCustoIncorrido_moa_W = TearOff.ValCustoIncorrido_moa
                End If
                Return _ValCustoIncorrido_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for ValCustoOrcadoAjuste_moa, stored in its own _W field.
        ''' </summary>
        Public ReadOnly Property ValCustoOrcadoAjuste_moa() As AggregateParameter
            Get
                If _ValCustoOrcadoAjuste_moa_W Is Nothing Then
                    _ValCustoOrcadoAjuste_moa_W = TearOff.ValCustoOrcadoAjuste_moa
                End If
                Return _ValCustoOrcadoAjuste_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for ValCustoOrcadoAtualizado_moa. Each column's cache is
        ''' independent, so filling this one leaves the others Nothing.
        ''' </summary>
        Public ReadOnly Property ValCustoOrcadoAtualizado_moa() As AggregateParameter
            Get
                If _ValCustoOrcadoAtualizado_moa_W Is Nothing Then
                    _ValCustoOrcadoAtualizado_moa_W = TearOff.ValCustoOrcadoAtualizado_moa
                End If
                Return _ValCustoOrcadoAtualizado_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for PorcObraComplet_moa, fetched from the tear-off on first
        ''' use only.
        ''' </summary>
        Public ReadOnly Property PorcObraComplet_moa() As AggregateParameter
            Get
                If _PorcObraComplet_moa_W Is Nothing Then
                    _PorcObraComplet_moa_W = TearOff.PorcObraComplet_moa
                End If
                Return _PorcObraComplet_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for ValSaldoImovConst_moa, reused on later reads.
        ''' </summary>
        Public ReadOnly Property ValSaldoImovConst_moa() As AggregateParameter
            Get
                If _ValSaldoImovConst_moa_W Is Nothing Then
                    _ValSaldoImovConst_moa_W = TearOff.ValSaldoImovConst_moa
                End If
                Return _ValSaldoImovConst_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for ValConstComisMes_moa, held in _ValConstComisMes_moa_W
        ''' once fetched.
        ''' </summary>
        Public ReadOnly Property ValConstComisMes_moa() As AggregateParameter
            Get
                If _ValConstComisMes_moa_W Is Nothing Then
                    _ValConstComisMes_moa_W = TearOff.ValConstComisMes_moa
                End If
                Return _ValConstComisMes_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for ValSaldoComis_moa. It follows the same check, fetch,
        ''' store, return order as the properties above.
        ''' </summary>
        Public ReadOnly Property ValSaldoComis_moa() As AggregateParameter
            Get
                If _ValSaldoComis_moa_W Is Nothing Then
                    _ValSaldoComis_moa_W = TearOff.ValSaldoComis_moa
                End If
                Return _ValSaldoComis_moa_W
            End Get
        End Property


	''' <summary>
	''' Per-column caches for aggregate parameters, each starting as Nothing, which a getter reads
	''' as not fetched yet. A getter fills its field once and nothing here resets it. To start over
	''' with fresh parameters, build a new AggregateClause.
	''' </summary>
	Private _NumMpprj_moa_W As AggregateParameter = Nothing
	Private _DataSaldo_moa_W As AggregateParameter = Nothing
	Private _UsrCad_moa_W As AggregateParameter = Nothing
	Private _DataCad_moa_W As AggregateParameter = Nothing
	Private _PorcCorrecao_moa_W As AggregateParameter = Nothing
	Private _ValCustoOrcado_moa_W As AggregateParameter = Nothing
	Private _ValCustoIncorrido_moa_W As AggregateParameter = Nothing
	Private _ValCustoOrcadoAjuste_moa_W As AggregateParameter = Nothing
	Private _ValCustoOrcadoAtualizado_moa_W As AggregateParameter = Nothing
	Private _PorcObraComplet_moa_W As AggregateParameter = Nothing
	Private _ValSaldoImovConst_moa_W As AggregateParameter = Nothing
	Private _ValConstComisMes_moa_W As AggregateParameter = Nothing
	Private _ValSaldoComis_moa_W As AggregateParameter = Nothing
	''' <summary>
	''' The caches continue for the remaining _moa columns. Each uses the same naming, column name
	''' plus _W, which the lazy getters rely on to pair a column with its field.
	''' </summary>
	Private _PorcCustoImovelVend_moa_W As AggregateParameter = Nothing
	Private _ValPermutaTer_moa_W As AggregateParameter = Nothing
	Private _ValPermutaBaixa_moa_W As AggregateParameter = Nothing
	Private _ValSaldoIniComis_moa_W As AggregateParameter = Nothing
	Private _ValCustoIncorridoAcum_moa_W As AggregateParameter = Nothing
	Private _AvpAteHabite_moa_W As AggregateParameter = Nothing
	Private _AvpTipoDesc_moa_W As AggregateParameter = Nothing
	Private _ValAvpTaxaDesc_moa_W As AggregateParameter = Nothing
	Private _ValTotClienteResolucao_moa_W As AggregateParameter = Nothing
	Private _ValTotFimCliente_moa_W As AggregateParameter = Nothing
	Private _ValTotFimAdiantCli_moa_W As AggregateParameter = Nothing
	Private _PorcBaseIRPJ_moa_W As AggregateParameter = Nothing
	Private _PorcBaseCSLL_moa_W As AggregateParameter = Nothing
	Private _PorcAliqIRPJ_moa_W As AggregateParameter = Nothing
	Private _ValIrpjImpDif_moa_W As AggregateParameter = Nothing
	Private _PorcAliqCSLL_moa_W As AggregateParameter = Nothing
	Private _ValCSLLImpDif_moa_W As AggregateParameter = Nothing
	Private _PorcAliqPIS_moa_W As AggregateParameter = Nothing
	Private _ValPISImpDif_moa_W As AggregateParameter = Nothing
	Private _PorcAliqCOFINS_moa_W As AggregateParameter = Nothing
	Private _ValCOFINSImpDif_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrAcumulada_moa_W As AggregateParameter = Nothing
	Private _ValLimiteAdicIRPJ_moa_W As AggregateParameter = Nothing
	Private _PorcAliqAdicIRPJ_moa_W As AggregateParameter = Nothing
	Private _ValAdicIrpjImpDif_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrMes_moa_W As AggregateParameter = Nothing
	Private _ValTotFimClienteMes_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrMesDistrato_moa_W As AggregateParameter = Nothing
	Private _ValIrpjResultadoDif_moa_W As AggregateParameter = Nothing
	Private _ValCSLLResultadoDif_moa_W As AggregateParameter = Nothing
	Private _ValPISResultadoDif_moa_W As AggregateParameter = Nothing
	Private _ValCOFINSResultadoDif_moa_W As AggregateParameter = Nothing
	Private _CalculaRETposHabitese_moa_W As AggregateParameter = Nothing
	Private _CalculoAVPpeloPOC_moa_W As AggregateParameter = Nothing
	Private _PorcProvManutencao_moa_W As AggregateParameter = Nothing
	Private _ValTotClienteResolucaoLongo_moa_W As AggregateParameter = Nothing
	Private _ValTotCustoIncorridoJurosFinanciamento_moa_W As AggregateParameter = Nothing
	Private _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoPrincipal_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoJuros_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoCorrecao_moa_W As AggregateParameter = Nothing
	Private _ValProvManutAcumulado_moa_W As AggregateParameter = Nothing
	Private _ValProvMntApropriadaAcumulado_moa_W As AggregateParameter = Nothing
	Private _ConsiderarPermutaBaseImposto_moa_W As AggregateParameter = Nothing
	Private _PorcCIV_moa_W As AggregateParameter = Nothing
	Private _AjusteRecebimento_moa_W As AggregateParameter = Nothing
	Private _TipoDataDeposito_moa_W As AggregateParameter = Nothing
	Private _UtilizarConfigRETVenda_moa_W As AggregateParameter = Nothing
	Private _ValTotRecebeMes_moa_W As AggregateParameter = Nothing
	Private _ValIrpjImpCorrente_moa_W As AggregateParameter = Nothing
	Private _ValCSLLImpCorrente_moa_W As AggregateParameter = Nothing
	Private _ValPISImpCorrente_moa_W As AggregateParameter = Nothing
	Private _ValCOFINSImpCorrente_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoTaxaBoleto_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoAcrescimo_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoDescontoCusta_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoJurosAtraso_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoMulta_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoCorrecaoAtraso_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoDesconto_moa_W As AggregateParameter = Nothing
	Private _ValTotRecContrPeriodoDescontoCondicional_moa_W As AggregateParameter = Nothing
	Private _TipoRegraCurtoLongoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValorCurtoPrazoAcumulado_moa_W As AggregateParameter = Nothing
	Private _ValorLongoPrazoAcumulado_moa_W As AggregateParameter = Nothing
	Private _Status_moa_W As AggregateParameter = Nothing
	Private _ConsiderarCurvaDeObra_moa_W As AggregateParameter = Nothing
	Private _ValTotiniReceitaContrato_moa_W As AggregateParameter = Nothing
	Private _ValTotSaldoIniRecCorrMes_moa_W As AggregateParameter = Nothing
	Private _ValTotRecebeAcum_moa_W As AggregateParameter = Nothing
	Private _ValTotAjusteRecebimento_moa_W As AggregateParameter = Nothing
	Private _ValIRPJCurtoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValPISCurtoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValCOFINSCurtoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValCSLLCurtoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValIRPJLongoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValPISLongoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValCOFINSLongoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValCSLLLongoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValIRPJAdiantamentoCli_moa_W As AggregateParameter = Nothing
	Private _ValPISAdiantamentoCli_moa_W As AggregateParameter = Nothing
	Private _ValCOFINSAdiantamentoCli_moa_W As AggregateParameter = Nothing
	Private _ValCSLLAdiantamentoCli_moa_W As AggregateParameter = Nothing
	Private _ValIRPJDiferidoCurtoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValPISDiferidoCurtoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValCOFINSDiferidoCurtoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValCSLLDiferidoCurtoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValIRPJDiferidoLongoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValPISDiferidoLongoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValCOFINSDiferidoLongoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValCSLLDiferidoLongoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValIRPJDiferidoAdiantamentoCli_moa_W As AggregateParameter = Nothing
	Private _ValPISDiferidoAdiantamentoCli_moa_W As AggregateParameter = Nothing
	Private _ValCOFINSDiferidoAdiantamentoCli_moa_W As AggregateParameter = Nothing
	Private _ValCSLLDiferidoAdiantamentoCli_moa_W As AggregateParameter = Nothing
	Private _ValAdicIRPJCurtoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValAdicIRPJLongoPrazo_moa_W As AggregateParameter = Nothing
	Private _ValEstornoRecebAcumDistrato_moa_W As AggregateParameter = Nothing
	Private _PorcBaseIRPJExcedente_moa_W As AggregateParameter = Nothing
	Private _PorcBaseCSLLExcedente_moa_W As AggregateParameter = Nothing
	Private _ValLimiteMajoracao_moa_W As AggregateParameter = Nothing
	Private _PorcMajoracao_moa_W As AggregateParameter = Nothing

	''' <summary>
	''' Entity supplied to the constructor; it ties this clause to the single business entity whose
	''' query it serves.
	''' </summary>
	Private _entity As BusinessEntity
	''' <summary>
	''' Nothing until the TearOff property first runs. After that it is the single tear-off from
	''' which every cached aggregate parameter in this clause was obtained.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter
    End Class
#End Region	


End Class
