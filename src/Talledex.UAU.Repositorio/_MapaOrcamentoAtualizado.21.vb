' Extends the partial entity class _MapaOrcamentoAtualizado, a SqlClientEntity, with two nested
' query helpers. TearOffAggregateParameter has one read-only property per column. Each read builds
' an AggregateParameter from the column name and the matching Parameters entry, then registers it
' on the entity's Query through the owning AggregateClause. JoinClause wraps the single
' JoinParameter given to its constructor. It adds or clears result columns of the joined table,
' creates or reuses keyed join conditions through AddJoinCondition, and hands out per-column
' JoinCondition objects that it takes lazily from a shared TearOffJoinParameter and caches in
' private fields. ClearJoinConditions empties the JoinParameter's conditions and those caches
' together, so the two stay in step.
Imports System
Imports System.Data.SqlClient

Imports UAUADODB

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Every read of this property, and of each sibling below, builds a new
            ''' AggregateParameter and registers it on the owning entity's query before
            ''' returning it. Reading the same property twice makes two registration calls, and
            ''' nothing here reuses the first instance. Read it once and keep the returned
            ''' object.
            ''' </summary>
            Public ReadOnly Property ValAdicIRPJCurtoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The name string and the Parameters entry refer to the same column, so
                    ' when one is renamed the other has to follow.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValAdicIRPJCurtoPrazo_moa", Parameters.ValAdicIRPJCurtoPrazo_moa)
                    ' This goes through _clause to reach the entity, so _clause must already
                    ' point at the owning clause when any of these properties is read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller receives the same instance that was just passed to
                    ' AddAggregateParameter, so the registration has already happened even if the
                    ' returned value is ignored.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Uses the same build-and-register steps as ValAdicIRPJCurtoPrazo_moa, bound to the
            ''' ValAdicIRPJLongoPrazo_moa column name and Parameters entry.
            ''' </summary>
            Public ReadOnly Property ValAdicIRPJLongoPrazo_moa() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValAdicIRPJLongoPrazo_moa", Parameters.ValAdicIRPJLongoPrazo_moa)
                    ' Registration happens inside the getter, so merely evaluating this property,
                    ' for example in a debugger watch window, adds a parameter to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reads append to the entity's aggregate list in the order they happen, so reading
            ''' these properties in a different sequence changes the order in which
            ''' AddAggregateParameter receives them.
            ''' </summary>
            Public ReadOnly Property ValEstornoRecebAcumDistrato_moa() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValEstornoRecebAcumDistrato_moa", Parameters.ValEstornoRecebAcumDistrato_moa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseIRPJExcedente_moa() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcBaseIRPJExcedente_moa", Parameters.PorcBaseIRPJExcedente_moa)
                    ' If _clause or its _entity is Nothing, this line throws
                    ' NullReferenceException after the AggregateParameter was built, so nothing is
                    ' registered and the new object is lost.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound to PorcBaseCSLLExcedente_moa; the returned AggregateParameter belongs to this
            ''' single read and is not stored on the tear-off.
            ''' </summary>
            Public ReadOnly Property PorcBaseCSLLExcedente_moa() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcBaseCSLLExcedente_moa", Parameters.PorcBaseCSLLExcedente_moa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Bound to ValLimiteMajoracao_moa; these getters differ only in the column name string
            ''' and the Parameters member they pass.
            ''' </summary>
            Public ReadOnly Property ValLimiteMajoracao_moa() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValLimiteMajoracao_moa", Parameters.ValLimiteMajoracao_moa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' To add another aggregate column, copy this getter and change the string and the
            ''' Parameters member together, keeping the registration call before the return.
            ''' </summary>
            Public ReadOnly Property PorcMajoracao_moa() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("PorcMajoracao_moa", Parameters.PorcMajoracao_moa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class
#End Region	

    End Class
#End Region	

#Region "Join Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause
        ''' <summary>
        ''' Wraps one JoinParameter that every member forwards to. A Nothing passed here is not
        ''' rejected; it surfaces as a NullReferenceException on the first member used.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            ' Nothing is registered or validated here; the clause does no work against the
            ' JoinParameter until one of its members is used.
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Built on the first read and kept afterwards, so all column properties share one
        ''' TearOffJoinParameter bound to the same JoinParameter as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off is created lazily, so a JoinClause that only uses AddResultColumn,
                ' ClearResultColumn or AddJoinCondition never builds one.
                If _tearOff Is Nothing Then
                    ' ClearJoinConditions does not reset _tearOff, so the same tear-off instance
                    ' keeps serving the column properties after the conditions are cleared.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                ' Every read after the first returns the cached instance without touching the
                ' JoinParameter again.
                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Adds a column of the joined table to the result. Neither this nor ClearResultColumn
        ''' touches the join conditions.
        ''' </summary>
        public Sub AddResultColumn(ColumnName As String)
            ' ColumnName is passed straight through; this class does no trimming, bracketing or
            ' duplicate check on it.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column added through AddResultColumn, not just one.
        ''' </summary>
        public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's condition collection and sets the cached fields behind
        ''' the column properties back to Nothing.
        ''' </summary>
        protected Sub ClearJoinConditions()
            ' The collection is cleared in the same call as the caches so that both end up empty.
            ' Clearing only the collection would leave the column properties handing out
            ' conditions that are no longer part of the join. Clearing only the fields would leave
            ' the old conditions active.
            Me._joinparameter.JoinConditions.Clear()
            ' The resets below mirror the private field declarations one for one and in the same
            ' order. A new _J field needs a line here, or its cached condition would survive a
            ' clear.
            Me._NumMpprj_moa_J = Nothing
            Me._DataSaldo_moa_J = Nothing
            Me._UsrCad_moa_J = Nothing
            Me._DataCad_moa_J = Nothing
            Me._PorcCorrecao_moa_J = Nothing
            Me._ValCustoOrcado_moa_J = Nothing
            Me._ValCustoIncorrido_moa_J = Nothing
            Me._ValCustoOrcadoAjuste_moa_J = Nothing
            Me._ValCustoOrcadoAtualizado_moa_J = Nothing
            Me._PorcObraComplet_moa_J = Nothing
            Me._ValSaldoImovConst_moa_J = Nothing
            Me._ValConstComisMes_moa_J = Nothing
            Me._ValSaldoComis_moa_J = Nothing
            Me._PorcCustoImovelVend_moa_J = Nothing
            Me._ValPermutaTer_moa_J = Nothing
            Me._ValPermutaBaixa_moa_J = Nothing
            Me._ValSaldoIniComis_moa_J = Nothing
            Me._ValCustoIncorridoAcum_moa_J = Nothing
            Me._AvpAteHabite_moa_J = Nothing
            Me._AvpTipoDesc_moa_J = Nothing
            Me._ValAvpTaxaDesc_moa_J = Nothing
            Me._ValTotClienteResolucao_moa_J = Nothing
            Me._ValTotFimCliente_moa_J = Nothing
            Me._ValTotFimAdiantCli_moa_J = Nothing
            Me._PorcBaseIRPJ_moa_J = Nothing
            Me._PorcBaseCSLL_moa_J = Nothing
            Me._PorcAliqIRPJ_moa_J = Nothing
            Me._ValIrpjImpDif_moa_J = Nothing
            Me._PorcAliqCSLL_moa_J = Nothing
            Me._ValCSLLImpDif_moa_J = Nothing
            Me._PorcAliqPIS_moa_J = Nothing
            Me._ValPISImpDif_moa_J = Nothing
            Me._PorcAliqCOFINS_moa_J = Nothing
            Me._ValCOFINSImpDif_moa_J = Nothing
            Me._ValTotRecContrAcumulada_moa_J = Nothing
            Me._ValLimiteAdicIRPJ_moa_J = Nothing
            Me._PorcAliqAdicIRPJ_moa_J = Nothing
            Me._ValAdicIrpjImpDif_moa_J = Nothing
            Me._ValTotRecContrMes_moa_J = Nothing
            Me._ValTotFimClienteMes_moa_J = Nothing
            Me._ValTotRecContrMesDistrato_moa_J = Nothing
            Me._ValIrpjResultadoDif_moa_J = Nothing
            Me._ValCSLLResultadoDif_moa_J = Nothing
            Me._ValPISResultadoDif_moa_J = Nothing
            Me._ValCOFINSResultadoDif_moa_J = Nothing
            Me._CalculaRETposHabitese_moa_J = Nothing
            Me._CalculoAVPpeloPOC_moa_J = Nothing
            Me._PorcProvManutencao_moa_J = Nothing
            Me._ValTotClienteResolucaoLongo_moa_J = Nothing
            Me._ValTotCustoIncorridoJurosFinanciamento_moa_J = Nothing
            Me._ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_J = Nothing
            Me._ValTotRecContrPeriodoPrincipal_moa_J = Nothing
            Me._ValTotRecContrPeriodoJuros_moa_J = Nothing
            Me._ValTotRecContrPeriodoCorrecao_moa_J = Nothing
            Me._ValProvManutAcumulado_moa_J = Nothing
            Me._ValProvMntApropriadaAcumulado_moa_J = Nothing
            Me._ConsiderarPermutaBaseImposto_moa_J = Nothing
            Me._PorcCIV_moa_J = Nothing
            Me._AjusteRecebimento_moa_J = Nothing
            Me._TipoDataDeposito_moa_J = Nothing
            Me._UtilizarConfigRETVenda_moa_J = Nothing
            Me._ValTotRecebeMes_moa_J = Nothing
            Me._ValIrpjImpCorrente_moa_J = Nothing
            Me._ValCSLLImpCorrente_moa_J = Nothing
            Me._ValPISImpCorrente_moa_J = Nothing
            Me._ValCOFINSImpCorrente_moa_J = Nothing
            Me._ValTotRecContrPeriodoTaxaBoleto_moa_J = Nothing
            Me._ValTotRecContrPeriodoAcrescimo_moa_J = Nothing
            Me._ValTotRecContrPeriodoDescontoCusta_moa_J = Nothing
            Me._ValTotRecContrPeriodoJurosAtraso_moa_J = Nothing
            Me._ValTotRecContrPeriodoMulta_moa_J = Nothing
            Me._ValTotRecContrPeriodoCorrecaoAtraso_moa_J = Nothing
            Me._ValTotRecContrPeriodoDesconto_moa_J = Nothing
            Me._ValTotRecContrPeriodoDescontoCondicional_moa_J = Nothing
            Me._TipoRegraCurtoLongoPrazo_moa_J = Nothing
            Me._ValorCurtoPrazoAcumulado_moa_J = Nothing
            Me._ValorLongoPrazoAcumulado_moa_J = Nothing
            Me._Status_moa_J = Nothing
            Me._ConsiderarCurvaDeObra_moa_J = Nothing
            Me._ValTotiniReceitaContrato_moa_J = Nothing
            Me._ValTotSaldoIniRecCorrMes_moa_J = Nothing
            Me._ValTotRecebeAcum_moa_J = Nothing
            Me._ValTotAjusteRecebimento_moa_J = Nothing
            Me._ValIRPJCurtoPrazo_moa_J = Nothing
            Me._ValPISCurtoPrazo_moa_J = Nothing
            Me._ValCOFINSCurtoPrazo_moa_J = Nothing
            Me._ValCSLLCurtoPrazo_moa_J = Nothing
            Me._ValIRPJLongoPrazo_moa_J = Nothing
            Me._ValPISLongoPrazo_moa_J = Nothing
            Me._ValCOFINSLongoPrazo_moa_J = Nothing
            Me._ValCSLLLongoPrazo_moa_J = Nothing
            Me._ValIRPJAdiantamentoCli_moa_J = Nothing
            Me._ValPISAdiantamentoCli_moa_J = Nothing
            Me._ValCOFINSAdiantamentoCli_moa_J = Nothing
            Me._ValCSLLAdiantamentoCli_moa_J = Nothing
            Me._ValIRPJDiferidoCurtoPrazo_moa_J = Nothing
            Me._ValPISDiferidoCurtoPrazo_moa_J = Nothing
            Me._ValCOFINSDiferidoCurtoPrazo_moa_J = Nothing
            Me._ValCSLLDiferidoCurtoPrazo_moa_J = Nothing
            Me._ValIRPJDiferidoLongoPrazo_moa_J = Nothing
            Me._ValPISDiferidoLongoPrazo_moa_J = Nothing
            Me._ValCOFINSDiferidoLongoPrazo_moa_J = Nothing
            Me._ValCSLLDiferidoLongoPrazo_moa_J = Nothing
            Me._ValIRPJDiferidoAdiantamentoCli_moa_J = Nothing
            Me._ValPISDiferidoAdiantamentoCli_moa_J = Nothing
            Me._ValCOFINSDiferidoAdiantamentoCli_moa_J = Nothing
            Me._ValCSLLDiferidoAdiantamentoCli_moa_J = Nothing
            Me._ValAdicIRPJCurtoPrazo_moa_J = Nothing
            Me._ValAdicIRPJLongoPrazo_moa_J = Nothing
            Me._ValEstornoRecebAcumDistrato_moa_J = Nothing
            Me._PorcBaseIRPJExcedente_moa_J = Nothing
            Me._PorcBaseCSLLExcedente_moa_J = Nothing
            Me._ValLimiteMajoracao_moa_J = Nothing
            ' Once this returns, the next read of any column property goes back to TearOff and
            ' caches whatever it returns at that moment.
            Me._PorcMajoracao_moa_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
            ' Holds both the dictionary key for the lookup and the name given to a newly created
            ' JoinCondition.
            Dim parmeterName As String
            ' Because the unqualified and qualified keys differ, two calls for the same column
            ' produce two separate conditions when only one of them passes a FromJoinClause.
            If FromJoinClause Is Nothing Then
                ' ColumnParameter must not be Nothing, since its Name is read on both
                ' branches.
                parmeterName = ColumnParameter.Name.Replace("@","")
            else
                ' Replace removes every "@" in the name, not only a leading one. The alias and the
                ' column are each wrapped in square brackets and joined by a dot.
                parmeterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            Dim joinCond as  Talledex.UAU.DAL.JoinCondition
            ' An existing key wins: the stored condition is returned as it is and the
            ' ColumnParameter passed this time is not applied to it. Repeated calls with the
            ' same key therefore never add a second condition.
            If Me._joinparameter.JoinConditions.ContainsKey(parmeterName) Then
                ' The Operand argument is ignored on this branch too, so a later call cannot
                ' change an existing condition's operand through this method.
                joinCond = Me._joinparameter.JoinConditions(parmeterName)
            else
                ' The condition is named by the computed key, carries ColumnParameter and Operand,
                ' and gets Nothing for its third constructor argument.
                joinCond = New Talledex.UAU.DAL.JoinCondition(parmeterName, ColumnParameter, Nothing, Operand)
                ' The condition is added through the JoinParameter rather than inserted into
                ' JoinConditions here. The ContainsKey check above finds it on a later call only
                ' if it ends up stored under parmeterName.
                Me._joinparameter.AddJoinCondition(joinCond)
            End if

            ' On both branches the caller receives the condition object itself, not a copy made by
            ' this method.
            Return joinCond
        End Function

        ''' <summary>
        ''' The first read fetches the condition from TearOff and caches it, and later reads
        ''' return that same object. ClearJoinConditions resets the cache. Every column
        ''' property below follows this pattern.
        ''' </summary>
        Public ReadOnly Property NumMpprj_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The check is against Nothing only. If TearOff returns Nothing, the field stays
                ' Nothing and the next read asks TearOff again.
                If Me._NumMpprj_moa_J Is Nothing Then
                ' For example, the first read finds the field Nothing, so it reads TearOff, which
                ' builds the tear-off, and fills the field from its NumMpprj_moa. A second read
                ' returns the field directly. After ClearJoinConditions, the next read repeats the
                ' fetch through the tear-off that already exists.
                Me._NumMpprj_moa_J = TearOff.NumMpprj_moa
                End If
                ' Every caller gets the same cached reference, so a change made through one
                ' reference is seen by every later reader until ClearJoinConditions resets the
                ' field.
                Return Me._NumMpprj_moa_J
            End Get
        End Property

        ''' <summary>
        ''' Cached separately from NumMpprj_moa; reading one column property never fills another
        ''' property's field.
        ''' </summary>
        Public ReadOnly Property DataSaldo_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataSaldo_moa_J Is Nothing Then
                Me._DataSaldo_moa_J = TearOff.DataSaldo_moa
                End If
                Return Me._DataSaldo_moa_J
            End Get
        End Property

        ''' <summary>
        ''' Caching is per JoinClause instance. Two clauses over the same JoinParameter each keep
        ''' their own fields and their own tear-off.
        ''' </summary>
        Public ReadOnly Property UsrCad_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrCad_moa_J Is Nothing Then
                Me._UsrCad_moa_J = TearOff.UsrCad_moa
                End If
                Return Me._UsrCad_moa_J
            End Get
        End Property

        Public ReadOnly Property DataCad_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataCad_moa_J Is Nothing Then
                Me._DataCad_moa_J = TearOff.DataCad_moa
                End If
                Return Me._DataCad_moa_J
            End Get
        End Property

        ''' <summary>
        ''' No locking is used, so the cache holds whatever the first completed read stored.
        ''' </summary>
        Public ReadOnly Property PorcCorrecao_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PorcCorrecao_moa_J Is Nothing Then
                Me._PorcCorrecao_moa_J = TearOff.PorcCorrecao_moa
                End If
                Return Me._PorcCorrecao_moa_J
            End Get
        End Property

        ''' <summary>
        ''' This property adds nothing to JoinConditions directly; whatever the returned condition
        ''' is tied to comes from TearOff.
        ''' </summary>
        Public ReadOnly Property ValCustoOrcado_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValCustoOrcado_moa_J Is Nothing Then
                Me._ValCustoOrcado_moa_J = TearOff.ValCustoOrcado_moa
                End If
                Return Me._ValCustoOrcado_moa_J
            End Get
        End Property

        Public ReadOnly Property ValCustoIncorrido_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValCustoIncorrido_moa_J Is Nothing Then
                Me._ValCustoIncorrido_moa_J = TearOff.ValCustoIncorrido_moa
                End If
                Return Me._ValCustoIncorrido_moa_J
            End Get
        End Property

        Public ReadOnly Property ValCustoOrcadoAjuste_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValCustoOrcadoAjuste_moa_J Is Nothing Then
                Me._ValCustoOrcadoAjuste_moa_J = TearOff.ValCustoOrcadoAjuste_moa
                End If
                Return Me._ValCustoOrcadoAjuste_moa_J
            End Get
        End Property

        Public ReadOnly Property ValCustoOrcadoAtualizado_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValCustoOrcadoAtualizado_moa_J Is Nothing Then
                Me._ValCustoOrcadoAtualizado_moa_J = TearOff.ValCustoOrcadoAtualizado_moa
                End If
                Return Me._ValCustoOrcadoAtualizado_moa_J
            End Get
        End Property

        Public ReadOnly Property PorcObraComplet_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PorcObraComplet_moa_J Is Nothing Then
                Me._PorcObraComplet_moa_J = TearOff.PorcObraComplet_moa
                End If
                Return Me._PorcObraComplet_moa_J
            End Get
        End Property

        Public ReadOnly Property ValSaldoImovConst_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValSaldoImovConst_moa_J Is Nothing Then
                Me._ValSaldoImovConst_moa_J = TearOff.ValSaldoImovConst_moa
                End If
                Return Me._ValSaldoImovConst_moa_J
            End Get
        End Property

        Public ReadOnly Property ValConstComisMes_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValConstComisMes_moa_J Is Nothing Then
                Me._ValConstComisMes_moa_J = TearOff.ValConstComisMes_moa
                End If
                Return Me._ValConstComisMes_moa_J
            End Get
        End Property

        Public ReadOnly Property ValSaldoComis_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValSaldoComis_moa_J Is Nothing Then
                Me._ValSaldoComis_moa_J = TearOff.ValSaldoComis_moa
                End If
                Return Me._ValSaldoComis_moa_J
            End Get
        End Property

        ''' <summary>
        ''' ClearJoinConditions also sets _PorcCustoImovelVend_moa_J back to Nothing, so after a
        ''' clear this property fetches its condition from TearOff again.
        ''' </summary>
        Public ReadOnly Property PorcCustoImovelVend_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PorcCustoImovelVend_moa_J Is Nothing Then
                Me._PorcCustoImovelVend_moa_J = TearOff.PorcCustoImovelVend_moa
                End If
                Return Me._PorcCustoImovelVend_moa_J
            End Get
        End Property

        Public ReadOnly Property ValPermutaTer_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValPermutaTer_moa_J Is Nothing Then
                Me._ValPermutaTer_moa_J = TearOff.ValPermutaTer_moa
                End If
                Return Me._ValPermutaTer_moa_J
            End Get
        End Property

        Public ReadOnly Property ValPermutaBaixa_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValPermutaBaixa_moa_J Is Nothing Then
                Me._ValPermutaBaixa_moa_J = TearOff.ValPermutaBaixa_moa
                End If
                Return Me._ValPermutaBaixa_moa_J
            End Get
        End Property

        Public ReadOnly Property ValSaldoIniComis_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValSaldoIniComis_moa_J Is Nothing Then
                Me._ValSaldoIniComis_moa_J = TearOff.ValSaldoIniComis_moa
                End If
                Return Me._ValSaldoIniComis_moa_J
            End Get
        End Property

        Public ReadOnly Property ValCustoIncorridoAcum_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValCustoIncorridoAcum_moa_J Is Nothing Then
                Me._ValCustoIncorridoAcum_moa_J = TearOff.ValCustoIncorridoAcum_moa
                End If
                Return Me._ValCustoIncorridoAcum_moa_J
            End Get
        End Property

        Public ReadOnly Property AvpAteHabite_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._AvpAteHabite_moa_J Is Nothing Then
                Me._AvpAteHabite_moa_J = TearOff.AvpAteHabite_moa
                End If
                Return Me._AvpAteHabite_moa_J
            End Get
        End Property

        ''' <summary>
        ''' Returns Talledex.UAU.DAL.JoinCondition, the same type AddJoinCondition returns, so both
        ''' routes hand back condition objects of one kind.
        ''' </summary>
        Public ReadOnly Property AvpTipoDesc_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._AvpTipoDesc_moa_J Is Nothing Then
                Me._AvpTipoDesc_moa_J = TearOff.AvpTipoDesc_moa
                End If
                Return Me._AvpTipoDesc_moa_J
            End Get
        End Property

        Public ReadOnly Property ValAvpTaxaDesc_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValAvpTaxaDesc_moa_J Is Nothing Then
                Me._ValAvpTaxaDesc_moa_J = TearOff.ValAvpTaxaDesc_moa
                End If
                Return Me._ValAvpTaxaDesc_moa_J
            End Get
        End Property

        Public ReadOnly Property ValTotClienteResolucao_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValTotClienteResolucao_moa_J Is Nothing Then
                Me._ValTotClienteResolucao_moa_J = TearOff.ValTotClienteResolucao_moa
                End If
                Return Me._ValTotClienteResolucao_moa_J
            End Get
        End Property

        ''' <summary>
        ''' Like every column property above, its backing field is reset in ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ValTotFimCliente_moa() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValTotFimCliente_moa_J Is Nothing Then
                Me._ValTotFimCliente_moa_J = TearOff.ValTotFimCliente_moa
                End If
                Return Me._ValTotFimCliente_moa_J
            End Get
        End Property

        ''' <summary>
        ''' Each of these starts as Nothing and is filled by the first read of the matching
        ''' property.
        ''' </summary>
        Private _NumMpprj_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataSaldo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcCorrecao_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCustoOrcado_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCustoIncorrido_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCustoOrcadoAjuste_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCustoOrcadoAtualizado_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcObraComplet_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValSaldoImovConst_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValConstComisMes_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValSaldoComis_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcCustoImovelVend_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPermutaTer_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPermutaBaixa_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValSaldoIniComis_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCustoIncorridoAcum_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AvpAteHabite_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AvpTipoDesc_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValAvpTaxaDesc_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotClienteResolucao_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotFimCliente_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotFimAdiantCli_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcBaseIRPJ_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcBaseCSLL_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcAliqIRPJ_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValIrpjImpDif_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcAliqCSLL_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCSLLImpDif_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcAliqPIS_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPISImpDif_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcAliqCOFINS_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCOFINSImpDif_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrAcumulada_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValLimiteAdicIRPJ_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcAliqAdicIRPJ_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValAdicIrpjImpDif_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrMes_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotFimClienteMes_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrMesDistrato_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValIrpjResultadoDif_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCSLLResultadoDif_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPISResultadoDif_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCOFINSResultadoDif_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CalculaRETposHabitese_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CalculoAVPpeloPOC_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcProvManutencao_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotClienteResolucaoLongo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotCustoIncorridoJurosFinanciamento_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoPrincipal_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoJuros_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoCorrecao_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValProvManutAcumulado_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValProvMntApropriadaAcumulado_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ConsiderarPermutaBaseImposto_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcCIV_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AjusteRecebimento_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoDataDeposito_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UtilizarConfigRETVenda_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecebeMes_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValIrpjImpCorrente_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCSLLImpCorrente_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPISImpCorrente_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCOFINSImpCorrente_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoTaxaBoleto_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoAcrescimo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoDescontoCusta_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoJurosAtraso_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoMulta_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoCorrecaoAtraso_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoDesconto_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecContrPeriodoDescontoCondicional_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoRegraCurtoLongoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValorCurtoPrazoAcumulado_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValorLongoPrazoAcumulado_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Status_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ConsiderarCurvaDeObra_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotiniReceitaContrato_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotSaldoIniRecCorrMes_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotRecebeAcum_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotAjusteRecebimento_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValIRPJCurtoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPISCurtoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCOFINSCurtoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCSLLCurtoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValIRPJLongoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPISLongoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCOFINSLongoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCSLLLongoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValIRPJAdiantamentoCli_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPISAdiantamentoCli_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCOFINSAdiantamentoCli_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCSLLAdiantamentoCli_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValIRPJDiferidoCurtoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPISDiferidoCurtoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCOFINSDiferidoCurtoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCSLLDiferidoCurtoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValIRPJDiferidoLongoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPISDiferidoLongoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCOFINSDiferidoLongoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCSLLDiferidoLongoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValIRPJDiferidoAdiantamentoCli_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValPISDiferidoAdiantamentoCli_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCOFINSDiferidoAdiantamentoCli_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCSLLDiferidoAdiantamentoCli_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValAdicIRPJCurtoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValAdicIRPJLongoPrazo_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValEstornoRecebAcumDistrato_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcBaseIRPJExcedente_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _PorcBaseCSLLExcedente_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValLimiteMajoracao_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' This is the last cache field, matching the last reset line in ClearJoinConditions, which
        ''' is where a new field's reset belongs.
        ''' </summary>
        Private _PorcMajoracao_moa_J As Talledex.UAU.DAL.JoinCondition = Nothing


        ''' <summary>
        ''' Assigned only by the constructor; every public member and the tear-off depend on it.
        ''' </summary>
        Private _joinparameter as JoinParameter

        ''' <summary>
        ''' Stays Nothing until TearOff is first read, and nothing in this class sets it back to
        ''' Nothing afterwards.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter 
    End Class
#End Region	

End Class
