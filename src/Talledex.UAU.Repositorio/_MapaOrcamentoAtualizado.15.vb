' Builds the equality filters used when querying _MapaOrcamentoAtualizado, one column at a time.
' The outer WhereClause has a property per column that, on its first read, takes a parameter from
' its TearOff member and keeps it in a matching _W field, so later reads return that same object.
' The nested TearOffWhereParameter is where a parameter is made: each getter constructs a fresh
' WhereParameter for its column with Operand.Equal and registers it with the owning entity's Query
' under its QuerySource. WhereClauseReset sets every cached field back to Nothing and then flushes
' the query's where parameters, so the next property read goes to TearOff again.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

        ''' <summary>
        ''' Returns the filter for PorcBaseIRPJExcedente_moa and creates it at most once between
        ''' resets. Because the cached object comes back on later reads, a caller can read this
        ''' property several times while setting up one filter without getting a second object.
        ''' Three reads mean one TearOff access and one object; after WhereClauseReset, a fourth
        ''' read fetches a new one.
        ''' </summary>
        Public ReadOnly Property PorcBaseIRPJExcedente_moa() As WhereParameter
            Get
                ' Nothing means the property has not been requested since construction or the last
                ' reset. WhereClauseReset puts it back to Nothing, and that is the only shown way
                ' to make this getter go to TearOff again.
                If _PorcBaseIRPJExcedente_moa_W Is Nothing Then
                    ' TearOff is read only on this branch. Any registering it does with the query
                    ' therefore happens once per cache lifetime, not on every read of the
                    ' property.
                    _PorcBaseIRPJExcedente_moa_W = TearOff.PorcBaseIRPJExcedente_moa
                End If
                ' Returning the field, not TearOff again, keeps repeated reads from producing a
                ' second object for the same column.
                Return _PorcBaseIRPJExcedente_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy, cached pattern as the property above, for PorcBaseCSLLExcedente_moa. Its
        ''' backing field is also cleared in WhereClauseReset, so the field name here and the one in
        ''' the reset must change together.
        ''' </summary>
        Public ReadOnly Property PorcBaseCSLLExcedente_moa() As WhereParameter
            Get
                If _PorcBaseCSLLExcedente_moa_W Is Nothing Then
                    ' The first read after construction or reset lands here, and every later read
                    ' skips straight to the Return.
                    _PorcBaseCSLLExcedente_moa_W = TearOff.PorcBaseCSLLExcedente_moa
                End If
                Return _PorcBaseCSLLExcedente_moa_W
            End Get
        End Property

        ''' <summary>
        ''' ValLimiteMajoracao_moa follows the same rule. The first read after a reset goes through
        ''' TearOff, and every later read returns _ValLimiteMajoracao_moa_W unchanged.
        ''' </summary>
        Public ReadOnly Property ValLimiteMajoracao_moa() As WhereParameter
            Get
                If _ValLimiteMajoracao_moa_W Is Nothing Then
                    ' Assigning before returning is what makes the cache work. Returning TearOff's
                    ' result directly would leave the field Nothing, so the next read would fetch
                    ' again.
                    _ValLimiteMajoracao_moa_W = TearOff.ValLimiteMajoracao_moa
                End If
                Return _ValLimiteMajoracao_moa_W
            End Get
        End Property

        ''' <summary>
        ''' A new cached filter needs three parts kept together: a _W backing field, a getter shaped
        ''' like this one, and a line in WhereClauseReset. Without the reset line, the cached object
        ''' survives a reset and the next read returns it without going through TearOff.
        ''' </summary>
        Public ReadOnly Property PorcMajoracao_moa() As WhereParameter
            Get
                If _PorcMajoracao_moa_W Is Nothing Then
                    ' As with the other cached properties, whatever TearOff.PorcMajoracao_moa
                    ' returns is what every read returns until the next reset, including Nothing
                    ' if that is what it gives back.
                    _PorcMajoracao_moa_W = TearOff.PorcMajoracao_moa
                End If
                Return _PorcMajoracao_moa_W
            End Get
        End Property

        ''' <summary>
        ''' Puts the clause back into its unrequested state. Each cached _W field is set to Nothing
        ''' first, so every WhereClause property goes back to TearOff on its next read; only then is
        ''' the entity's query told to flush its where parameters. Both halves matter. Flushing
        ''' alone would leave these properties returning objects made before the flush, and clearing
        ''' the fields alone does not touch anything held by the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            ' The list has to name every _W field the class declares. Any field left out keeps its
            ' cached object across resets, so its property would never reach TearOff again.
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
            ' Every column is cleared the same way, whatever it holds. The reset only drops cached
            ' references and never looks at the values they carry.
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
            ' Order within this block does not matter. Each line only sets an independent field to
            ' Nothing, and none of them is read before the flush at the end.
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
            ' These four fields back the lazy properties at the top of this class. Clearing them
            ' here is what lets those getters fetch from TearOff again after a reset.
            _PorcBaseIRPJExcedente_moa_W = Nothing
            _PorcBaseCSLLExcedente_moa_W = Nothing
            _ValLimiteMajoracao_moa_W = Nothing
            _PorcMajoracao_moa_W = Nothing
            ' Called last, after every cache is Nothing, so no object cached before the flush can
            ' be returned afterwards. _entity must be set when this runs, or the call throws a
            ' NullReferenceException.
            _entity.Query.FlushWhereParameters()
        End Sub

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Back-reference to the owning clause. Every getter reaches the entity's Query and
            ''' QuerySource through it, so it must not be Nothing when a property is read, or that
            ''' read throws a NullReferenceException.
            ''' </summary>
            Private _clause As WhereClause

            ''' <summary>
            ''' Stores the clause without any check. A Nothing argument is accepted here and fails
            ''' only later, when a getter dereferences _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                _clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the cached properties on WhereClause, these getters do no caching. Each read
            ''' builds and registers a new WhereParameter, so reading NumMpprj_moa twice adds two
            ''' NumMpprj_moa conditions to the query and returns two distinct objects.
            ''' </summary>
            Public ReadOnly Property NumMpprj_moa() As WhereParameter
                Get
                    ' The first argument is the column name as a string literal, so renaming the
                    ' column means editing both this string and the Parameters member beside it.
                    ' The operand passed is Operand.Equal.
                    Dim where As WhereParameter = New WhereParameter("NumMpprj_moa", Parameters.NumMpprj_moa, WhereParameter.Operand.Equal)
                    ' Registration happens before the return, so the caller receives a parameter
                    ' that has already been passed to AddWhereParemeter. WhereParameter is a
                    ' reference type (the Is Nothing test in WhereClause needs one), so changes
                    ' made through the returned reference are made to that same registered object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets the same instance that was handed to the query, not a copy
                    ' of it.
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSaldo_moa() As WhereParameter
                Get
                    ' DataSaldo_moa has no column-specific handling. It gets the same constructor
                    ' call, operand and registration as every other getter here.
                    Dim where As WhereParameter = New WhereParameter("DataSaldo_moa", Parameters.DataSaldo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_moa() As WhereParameter
                Get
                    ' The getter does not prevent duplicates, so reading UsrCad_moa once per
                    ' filter is up to the caller. A second read registers a second condition for
                    ' the same column.
                    Dim where As WhereParameter = New WhereParameter("UsrCad_moa", Parameters.UsrCad_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_moa", Parameters.DataCad_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCorrecao_moa() As WhereParameter
                Get
                    ' PorcCorrecao_moa is built from its own Parameters entry. A getter that
                    ' pointed at another column's entry would still compile, so the literal and
                    ' the Parameters member must be checked as a pair.
                    Dim where As WhereParameter = New WhereParameter("PorcCorrecao_moa", Parameters.PorcCorrecao_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCustoOrcado_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCustoOrcado_moa", Parameters.ValCustoOrcado_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCustoIncorrido_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCustoIncorrido_moa", Parameters.ValCustoIncorrido_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCustoOrcadoAjuste_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCustoOrcadoAjuste_moa", Parameters.ValCustoOrcadoAjuste_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCustoOrcadoAtualizado_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCustoOrcadoAtualizado_moa", Parameters.ValCustoOrcadoAtualizado_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcObraComplet_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcObraComplet_moa", Parameters.PorcObraComplet_moa, WhereParameter.Operand.Equal)
                    ' _clause._entity.Query is looked up on every read, so a getter registers with
                    ' whatever query object the entity exposes at that moment, not one captured in
                    ' the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValSaldoImovConst_moa() As WhereParameter
                Get
                    ' ValSaldoImovConst_moa: like every getter in this class, it returns a new
                    ' object each time, so comparing two reads with Is gives False.
                    Dim where As WhereParameter = New WhereParameter("ValSaldoImovConst_moa", Parameters.ValSaldoImovConst_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValConstComisMes_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValConstComisMes_moa", Parameters.ValConstComisMes_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValSaldoComis_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSaldoComis_moa", Parameters.ValSaldoComis_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCustoImovelVend_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcCustoImovelVend_moa", Parameters.PorcCustoImovelVend_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPermutaTer_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValPermutaTer_moa", Parameters.ValPermutaTer_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPermutaBaixa_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValPermutaBaixa_moa", Parameters.ValPermutaBaixa_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValSaldoIniComis_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSaldoIniComis_moa", Parameters.ValSaldoIniComis_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCustoIncorridoAcum_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCustoIncorridoAcum_moa", Parameters.ValCustoIncorridoAcum_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvpAteHabite_moa() As WhereParameter
                Get
                    ' AvpAteHabite_moa uses the same equality operand as every other column. This
                    ' class offers no getter with a different Operand value.
                    Dim where As WhereParameter = New WhereParameter("AvpAteHabite_moa", Parameters.AvpAteHabite_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvpTipoDesc_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AvpTipoDesc_moa", Parameters.AvpTipoDesc_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAvpTaxaDesc_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAvpTaxaDesc_moa", Parameters.ValAvpTaxaDesc_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotClienteResolucao_moa() As WhereParameter
                Get
                    ' ValTotClienteResolucao_moa: reading it from inside a loop would register one
                    ' condition per iteration. Read it once and keep the returned reference if it
                    ' is needed again.
                    Dim where As WhereParameter = New WhereParameter("ValTotClienteResolucao_moa", Parameters.ValTotClienteResolucao_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotFimCliente_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotFimCliente_moa", Parameters.ValTotFimCliente_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotFimAdiantCli_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotFimAdiantCli_moa", Parameters.ValTotFimAdiantCli_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseIRPJ_moa() As WhereParameter
                Get
                    ' The local named where is a new WhereParameter on each call. Nothing in this
                    ' class stores it, so the query's registration and the caller's reference are
                    ' the only places it is held.
                    Dim where As WhereParameter = New WhereParameter("PorcBaseIRPJ_moa", Parameters.PorcBaseIRPJ_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCSLL_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcBaseCSLL_moa", Parameters.PorcBaseCSLL_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqIRPJ_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqIRPJ_moa", Parameters.PorcAliqIRPJ_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIrpjImpDif_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIrpjImpDif_moa", Parameters.ValIrpjImpDif_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqCSLL_moa() As WhereParameter
                Get
                    ' PorcAliqCSLL_moa: as everywhere in this class, the column string is the
                    ' property name written out, so a mismatch between the two would not be caught
                    ' by the compiler.
                    Dim where As WhereParameter = New WhereParameter("PorcAliqCSLL_moa", Parameters.PorcAliqCSLL_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLImpDif_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLLImpDif_moa", Parameters.ValCSLLImpDif_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqPIS_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqPIS_moa", Parameters.PorcAliqPIS_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPISImpDif_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValPISImpDif_moa", Parameters.ValPISImpDif_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqCOFINS_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqCOFINS_moa", Parameters.PorcAliqCOFINS_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCOFINSImpDif_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCOFINSImpDif_moa", Parameters.ValCOFINSImpDif_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The no-cache rule in practice: if a caller reads ValTotRecContrAcumulada_moa once
            ''' and PorcAliqPIS_moa twice, three new parameters end up registered on the query, two
            ''' of them for PorcAliqPIS_moa.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrAcumulada_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrAcumulada_moa", Parameters.ValTotRecContrAcumulada_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLimiteAdicIRPJ_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValLimiteAdicIRPJ_moa", Parameters.ValLimiteAdicIRPJ_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAliqAdicIRPJ_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqAdicIRPJ_moa", Parameters.PorcAliqAdicIRPJ_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAdicIrpjImpDif_moa() As WhereParameter
                Get
                    ' ValAdicIrpjImpDif_moa: no value is set on the parameter here beyond what the
                    ' constructor receives from Parameters.ValAdicIrpjImpDif_moa. Any comparison
                    ' value has to be supplied through the returned object.
                    Dim where As WhereParameter = New WhereParameter("ValAdicIrpjImpDif_moa", Parameters.ValAdicIrpjImpDif_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotRecContrMes_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrMes_moa", Parameters.ValTotRecContrMes_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotFimClienteMes_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotFimClienteMes_moa", Parameters.ValTotFimClienteMes_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotRecContrMesDistrato_moa() As WhereParameter
                Get
                    ' ValTotRecContrMesDistrato_moa gets its own parameter and registration.
                    ' Nothing links it to ValTotRecContrMes_moa, even though the names share a
                    ' prefix.
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrMesDistrato_moa", Parameters.ValTotRecContrMesDistrato_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIrpjResultadoDif_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIrpjResultadoDif_moa", Parameters.ValIrpjResultadoDif_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLResultadoDif_moa() As WhereParameter
                Get
                    ' ValCSLLResultadoDif_moa is registered under the entity's current
                    ' QuerySource. If QuerySource changes between two reads, the two conditions
                    ' are added against different sources.
                    Dim where As WhereParameter = New WhereParameter("ValCSLLResultadoDif_moa", Parameters.ValCSLLResultadoDif_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPISResultadoDif_moa() As WhereParameter
                Get
                    ' ValPISResultadoDif_moa follows the same build, register, return order as
                    ' every getter above. Building the parameter comes before AddWhereParemeter
                    ' because the call needs the finished object.
                    Dim where As WhereParameter = New WhereParameter("ValPISResultadoDif_moa", Parameters.ValPISResultadoDif_moa, WhereParameter.Operand.Equal)
                    ' Registering happens inside a property getter, so even a read made only to
                    ' inspect the value, such as a debugger evaluating the property, adds a
                    ' condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

#End Region	'TearOff's

    End Class

#End Region	'Where Clause

End Class
