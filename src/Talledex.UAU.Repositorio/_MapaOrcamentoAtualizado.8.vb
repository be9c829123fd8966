' Keeps in-memory rows of the entity in step with the data, keyed by the pair DataSaldo_moa and
' NumMpprj_moa. AddNew either moves to a cached row with that key or appends a blank one, then
' copies the info object's fields into it. Insert and Alter validate and then hand the info object
' to the base entity unchanged. Both Delete overloads validate the key first; the object overload
' deletes through the base class and then removes any cached row with the same key, keeping the
' caller's position and filter. Every method rethrows errors unchanged.
Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Acts as an upsert on the entity's current rows: with a matching cached key the existing row
    ''' is overwritten, otherwise a new row is appended. For example, two calls with the same
    ''' DataSaldo_moa and NumMpprj_moa leave one row holding the second call's values, not two rows.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMapaOrcamentoAtualizadoInfo As MapaOrcamentoAtualizadoInfo)

        Try
            ' Validation runs before the search or any append, so invalid input raises before a
            ' blank row can be left in the table.
            ValidaDados(objMapaOrcamentoAtualizadoInfo)

            ' An empty table has nothing to search, so the lookup is skipped and a row is appended
            ' directly.
            If Me.RowCount <> 0 Then
                ' The lookup uses the key fields of the same info object and moves the default
                ' view's current position. EOF afterwards means no row with that key exists.
                Me.FindByPrimaryKey(objMapaOrcamentoAtualizadoInfo)

                ' Only a failed lookup appends a row; on a hit the found row stays current and
                ' every assignment below overwrites it.
                If Me.DefaultView.EOF Then
                    Me.AddNew()
                End If

            Else
                Me.AddNew()
            End If

            ' The key columns are written first. On a found row they receive the values they
            ' already hold; on an appended row they give it its key.
            Me.NumMpprj_moa = objMapaOrcamentoAtualizadoInfo.NumMpprj_moa
            Me.DataSaldo_moa = objMapaOrcamentoAtualizadoInfo.DataSaldo_moa
            Me.UsrCad_moa = objMapaOrcamentoAtualizadoInfo.UsrCad_moa
            Me.DataCad_moa = objMapaOrcamentoAtualizadoInfo.DataCad_moa
            Me.PorcCorrecao_moa = objMapaOrcamentoAtualizadoInfo.PorcCorrecao_moa
            Me.ValCustoOrcado_moa = objMapaOrcamentoAtualizadoInfo.ValCustoOrcado_moa
            Me.ValCustoIncorrido_moa = objMapaOrcamentoAtualizadoInfo.ValCustoIncorrido_moa
            Me.ValCustoOrcadoAjuste_moa = objMapaOrcamentoAtualizadoInfo.ValCustoOrcadoAjuste_moa
            Me.ValCustoOrcadoAtualizado_moa = objMapaOrcamentoAtualizadoInfo.ValCustoOrcadoAtualizado_moa
            Me.PorcObraComplet_moa = objMapaOrcamentoAtualizadoInfo.PorcObraComplet_moa
            Me.ValSaldoImovConst_moa = objMapaOrcamentoAtualizadoInfo.ValSaldoImovConst_moa
            Me.ValConstComisMes_moa = objMapaOrcamentoAtualizadoInfo.ValConstComisMes_moa
            Me.ValSaldoComis_moa = objMapaOrcamentoAtualizadoInfo.ValSaldoComis_moa
            Me.PorcCustoImovelVend_moa = objMapaOrcamentoAtualizadoInfo.PorcCustoImovelVend_moa
            Me.ValPermutaTer_moa = objMapaOrcamentoAtualizadoInfo.ValPermutaTer_moa
            Me.ValPermutaBaixa_moa = objMapaOrcamentoAtualizadoInfo.ValPermutaBaixa_moa
            Me.ValSaldoIniComis_moa = objMapaOrcamentoAtualizadoInfo.ValSaldoIniComis_moa
            Me.ValCustoIncorridoAcum_moa = objMapaOrcamentoAtualizadoInfo.ValCustoIncorridoAcum_moa
            Me.AvpAteHabite_moa = objMapaOrcamentoAtualizadoInfo.AvpAteHabite_moa

            ' AvpTipoDesc_moa is one of four columns here copied through IsColumnNull and
            ' SetColumnNull instead of a plain property read, so a null in the info object stays
            ' null in the row. The others are ValAvpTaxaDesc_moa, ValTotClienteResolucaoLongo_moa
            ' and ConsiderarCurvaDeObra_moa. Every other column is copied by direct assignment.
            If objMapaOrcamentoAtualizadoInfo.IsColumnNull(objMapaOrcamentoAtualizadoInfo.ColumnNames.AvpTipoDesc_moa) Then
                Me.SetColumnNull(objMapaOrcamentoAtualizadoInfo.ColumnNames.AvpTipoDesc_moa)
            Else
                Me.AvpTipoDesc_moa = objMapaOrcamentoAtualizadoInfo.AvpTipoDesc_moa
            End If

            ' Same null-preserving copy for ValAvpTaxaDesc_moa.
            If objMapaOrcamentoAtualizadoInfo.IsColumnNull(objMapaOrcamentoAtualizadoInfo.ColumnNames.ValAvpTaxaDesc_moa) Then
                Me.SetColumnNull(objMapaOrcamentoAtualizadoInfo.ColumnNames.ValAvpTaxaDesc_moa)
            Else
                Me.ValAvpTaxaDesc_moa = objMapaOrcamentoAtualizadoInfo.ValAvpTaxaDesc_moa
            End If

            ' From here the columns are copied straight across, in the info object's order. A
            ' column added to the row later needs its own assignment in this list, or AddNew
            ' leaves it at whatever value the new or found row already holds.
            Me.ValTotClienteResolucao_moa = objMapaOrcamentoAtualizadoInfo.ValTotClienteResolucao_moa
            Me.ValTotFimCliente_moa = objMapaOrcamentoAtualizadoInfo.ValTotFimCliente_moa
            Me.ValTotFimAdiantCli_moa = objMapaOrcamentoAtualizadoInfo.ValTotFimAdiantCli_moa
            Me.PorcBaseIRPJ_moa = objMapaOrcamentoAtualizadoInfo.PorcBaseIRPJ_moa
            Me.PorcBaseCSLL_moa = objMapaOrcamentoAtualizadoInfo.PorcBaseCSLL_moa
            Me.PorcAliqIRPJ_moa = objMapaOrcamentoAtualizadoInfo.PorcAliqIRPJ_moa
            Me.ValIrpjImpDif_moa = objMapaOrcamentoAtualizadoInfo.ValIrpjImpDif_moa
            Me.PorcAliqCSLL_moa = objMapaOrcamentoAtualizadoInfo.PorcAliqCSLL_moa
            Me.ValCSLLImpDif_moa = objMapaOrcamentoAtualizadoInfo.ValCSLLImpDif_moa
            Me.PorcAliqPIS_moa = objMapaOrcamentoAtualizadoInfo.PorcAliqPIS_moa
            Me.ValPISImpDif_moa = objMapaOrcamentoAtualizadoInfo.ValPISImpDif_moa
            Me.PorcAliqCOFINS_moa = objMapaOrcamentoAtualizadoInfo.PorcAliqCOFINS_moa
            Me.ValCOFINSImpDif_moa = objMapaOrcamentoAtualizadoInfo.ValCOFINSImpDif_moa
            Me.ValTotRecContrAcumulada_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrAcumulada_moa
            Me.ValLimiteAdicIRPJ_moa = objMapaOrcamentoAtualizadoInfo.ValLimiteAdicIRPJ_moa
            Me.PorcAliqAdicIRPJ_moa = objMapaOrcamentoAtualizadoInfo.PorcAliqAdicIRPJ_moa
            Me.ValAdicIrpjImpDif_moa = objMapaOrcamentoAtualizadoInfo.ValAdicIrpjImpDif_moa
            Me.ValTotRecContrMes_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrMes_moa
            Me.ValTotFimClienteMes_moa = objMapaOrcamentoAtualizadoInfo.ValTotFimClienteMes_moa
            Me.ValTotRecContrMesDistrato_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrMesDistrato_moa
            Me.ValIrpjResultadoDif_moa = objMapaOrcamentoAtualizadoInfo.ValIrpjResultadoDif_moa
            Me.ValCSLLResultadoDif_moa = objMapaOrcamentoAtualizadoInfo.ValCSLLResultadoDif_moa
            Me.ValPISResultadoDif_moa = objMapaOrcamentoAtualizadoInfo.ValPISResultadoDif_moa
            Me.ValCOFINSResultadoDif_moa = objMapaOrcamentoAtualizadoInfo.ValCOFINSResultadoDif_moa
            Me.CalculaRETposHabitese_moa = objMapaOrcamentoAtualizadoInfo.CalculaRETposHabitese_moa
            Me.CalculoAVPpeloPOC_moa = objMapaOrcamentoAtualizadoInfo.CalculoAVPpeloPOC_moa
            Me.PorcProvManutencao_moa = objMapaOrcamentoAtualizadoInfo.PorcProvManutencao_moa

            ' Null-preserving copy for ValTotClienteResolucaoLongo_moa, the third of the four
            ' nullable columns handled this way.
            If objMapaOrcamentoAtualizadoInfo.IsColumnNull(objMapaOrcamentoAtualizadoInfo.ColumnNames.ValTotClienteResolucaoLongo_moa) Then
                Me.SetColumnNull(objMapaOrcamentoAtualizadoInfo.ColumnNames.ValTotClienteResolucaoLongo_moa)
            Else
                Me.ValTotClienteResolucaoLongo_moa = objMapaOrcamentoAtualizadoInfo.ValTotClienteResolucaoLongo_moa
            End If

            Me.ValTotCustoIncorridoJurosFinanciamento_moa = objMapaOrcamentoAtualizadoInfo.ValTotCustoIncorridoJurosFinanciamento_moa
            Me.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa = objMapaOrcamentoAtualizadoInfo.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa
            Me.ValTotRecContrPeriodoPrincipal_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoPrincipal_moa
            Me.ValTotRecContrPeriodoJuros_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoJuros_moa
            Me.ValTotRecContrPeriodoCorrecao_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoCorrecao_moa
            Me.ValProvManutAcumulado_moa = objMapaOrcamentoAtualizadoInfo.ValProvManutAcumulado_moa
            Me.ValProvMntApropriadaAcumulado_moa = objMapaOrcamentoAtualizadoInfo.ValProvMntApropriadaAcumulado_moa
            Me.ConsiderarPermutaBaseImposto_moa = objMapaOrcamentoAtualizadoInfo.ConsiderarPermutaBaseImposto_moa
            Me.PorcCIV_moa = objMapaOrcamentoAtualizadoInfo.PorcCIV_moa
            Me.AjusteRecebimento_moa = objMapaOrcamentoAtualizadoInfo.AjusteRecebimento_moa
            Me.TipoDataDeposito_moa = objMapaOrcamentoAtualizadoInfo.TipoDataDeposito_moa
            Me.UtilizarConfigRETVenda_moa = objMapaOrcamentoAtualizadoInfo.UtilizarConfigRETVenda_moa
            Me.ValTotRecebeMes_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecebeMes_moa
            Me.ValIrpjImpCorrente_moa = objMapaOrcamentoAtualizadoInfo.ValIrpjImpCorrente_moa
            Me.ValCSLLImpCorrente_moa = objMapaOrcamentoAtualizadoInfo.ValCSLLImpCorrente_moa
            Me.ValPISImpCorrente_moa = objMapaOrcamentoAtualizadoInfo.ValPISImpCorrente_moa
            Me.ValCOFINSImpCorrente_moa = objMapaOrcamentoAtualizadoInfo.ValCOFINSImpCorrente_moa
            Me.ValTotRecContrPeriodoTaxaBoleto_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoTaxaBoleto_moa
            Me.ValTotRecContrPeriodoAcrescimo_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoAcrescimo_moa
            Me.ValTotRecContrPeriodoDescontoCusta_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoDescontoCusta_moa
            Me.ValTotRecContrPeriodoJurosAtraso_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoJurosAtraso_moa
            Me.ValTotRecContrPeriodoMulta_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoMulta_moa
            Me.ValTotRecContrPeriodoCorrecaoAtraso_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoCorrecaoAtraso_moa
            Me.ValTotRecContrPeriodoDesconto_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoDesconto_moa
            Me.ValTotRecContrPeriodoDescontoCondicional_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecContrPeriodoDescontoCondicional_moa
            Me.TipoRegraCurtoLongoPrazo_moa = objMapaOrcamentoAtualizadoInfo.TipoRegraCurtoLongoPrazo_moa
            Me.ValorCurtoPrazoAcumulado_moa = objMapaOrcamentoAtualizadoInfo.ValorCurtoPrazoAcumulado_moa
            Me.ValorLongoPrazoAcumulado_moa = objMapaOrcamentoAtualizadoInfo.ValorLongoPrazoAcumulado_moa
            Me.Status_moa = objMapaOrcamentoAtualizadoInfo.Status_moa

            ' Null-preserving copy for ConsiderarCurvaDeObra_moa, the last column copied this way.
            If objMapaOrcamentoAtualizadoInfo.IsColumnNull(objMapaOrcamentoAtualizadoInfo.ColumnNames.ConsiderarCurvaDeObra_moa) Then
                Me.SetColumnNull(objMapaOrcamentoAtualizadoInfo.ColumnNames.ConsiderarCurvaDeObra_moa)
            Else
                Me.ConsiderarCurvaDeObra_moa = objMapaOrcamentoAtualizadoInfo.ConsiderarCurvaDeObra_moa
            End If

            Me.ValTotiniReceitaContrato_moa = objMapaOrcamentoAtualizadoInfo.ValTotiniReceitaContrato_moa
            Me.ValTotSaldoIniRecCorrMes_moa = objMapaOrcamentoAtualizadoInfo.ValTotSaldoIniRecCorrMes_moa
            Me.ValTotRecebeAcum_moa = objMapaOrcamentoAtualizadoInfo.ValTotRecebeAcum_moa
            Me.ValTotAjusteRecebimento_moa = objMapaOrcamentoAtualizadoInfo.ValTotAjusteRecebimento_moa
            Me.ValIRPJCurtoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValIRPJCurtoPrazo_moa
            Me.ValPISCurtoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValPISCurtoPrazo_moa
            Me.ValCOFINSCurtoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValCOFINSCurtoPrazo_moa
            Me.ValCSLLCurtoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValCSLLCurtoPrazo_moa
            Me.ValIRPJLongoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValIRPJLongoPrazo_moa
            Me.ValPISLongoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValPISLongoPrazo_moa
            Me.ValCOFINSLongoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValCOFINSLongoPrazo_moa
            Me.ValCSLLLongoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValCSLLLongoPrazo_moa
            Me.ValIRPJAdiantamentoCli_moa = objMapaOrcamentoAtualizadoInfo.ValIRPJAdiantamentoCli_moa
            Me.ValPISAdiantamentoCli_moa = objMapaOrcamentoAtualizadoInfo.ValPISAdiantamentoCli_moa
            Me.ValCOFINSAdiantamentoCli_moa = objMapaOrcamentoAtualizadoInfo.ValCOFINSAdiantamentoCli_moa
            Me.ValCSLLAdiantamentoCli_moa = objMapaOrcamentoAtualizadoInfo.ValCSLLAdiantamentoCli_moa
            Me.ValIRPJDiferidoCurtoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValIRPJDiferidoCurtoPrazo_moa
            Me.ValPISDiferidoCurtoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValPISDiferidoCurtoPrazo_moa
            Me.ValCOFINSDiferidoCurtoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValCOFINSDiferidoCurtoPrazo_moa
            Me.ValCSLLDiferidoCurtoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValCSLLDiferidoCurtoPrazo_moa
            Me.ValIRPJDiferidoLongoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValIRPJDiferidoLongoPrazo_moa
            Me.ValPISDiferidoLongoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValPISDiferidoLongoPrazo_moa
            Me.ValCOFINSDiferidoLongoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValCOFINSDiferidoLongoPrazo_moa
            Me.ValCSLLDiferidoLongoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValCSLLDiferidoLongoPrazo_moa
            Me.ValIRPJDiferidoAdiantamentoCli_moa = objMapaOrcamentoAtualizadoInfo.ValIRPJDiferidoAdiantamentoCli_moa
            Me.ValPISDiferidoAdiantamentoCli_moa = objMapaOrcamentoAtualizadoInfo.ValPISDiferidoAdiantamentoCli_moa
            Me.ValCOFINSDiferidoAdiantamentoCli_moa = objMapaOrcamentoAtualizadoInfo.ValCOFINSDiferidoAdiantamentoCli_moa
            Me.ValCSLLDiferidoAdiantamentoCli_moa = objMapaOrcamentoAtualizadoInfo.ValCSLLDiferidoAdiantamentoCli_moa
            Me.ValAdicIRPJCurtoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValAdicIRPJCurtoPrazo_moa
            Me.ValAdicIRPJLongoPrazo_moa = objMapaOrcamentoAtualizadoInfo.ValAdicIRPJLongoPrazo_moa
            Me.ValEstornoRecebAcumDistrato_moa = objMapaOrcamentoAtualizadoInfo.ValEstornoRecebAcumDistrato_moa
            Me.PorcBaseIRPJExcedente_moa = objMapaOrcamentoAtualizadoInfo.PorcBaseIRPJExcedente_moa
            Me.PorcBaseCSLLExcedente_moa = objMapaOrcamentoAtualizadoInfo.PorcBaseCSLLExcedente_moa
            Me.ValLimiteMajoracao_moa = objMapaOrcamentoAtualizadoInfo.ValLimiteMajoracao_moa
            Me.PorcMajoracao_moa = objMapaOrcamentoAtualizadoInfo.PorcMajoracao_moa
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. The Catch
            ' adds no handling, so a validation or lookup error reaches the caller as raised.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates and then passes the whole info object to the base Insert. Unlike AddNew, this
    ''' method does not search or modify the cached rows itself.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objMapaOrcamentoAtualizadoInfo As MapaOrcamentoAtualizadoInfo)

        Try
            ValidaDados(objMapaOrcamentoAtualizadoInfo)
            ' Reached only when ValidaDados returns normally; a validation failure stops the
            ' insert before the base call.
            MyBase.Insert(objMapaOrcamentoAtualizadoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: validate, then delegate the whole info object to the base Alter. There
    ''' is no cache lookup here either.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objMapaOrcamentoAtualizadoInfo As MapaOrcamentoAtualizadoInfo)

        Try
            ValidaDados(objMapaOrcamentoAtualizadoInfo)
            MyBase.Alter(objMapaOrcamentoAtualizadoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Key-based overload: it validates the two key values, wraps them in an info object and
    ''' delegates to the object overload. ValidaDELETE therefore runs twice on this path, once here
    ''' and again in the object overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal DataSaldo_moa As Date, ByVal NumMpprj_moa As Integer)
        Try
            ValidaDELETE(DataSaldo_moa, NumMpprj_moa)

            ' Only the two key fields are set; every other field keeps the default of a new info
            ' object. The object overload's own lookup and validation read only these two fields.
            Dim objInfoMapaOrcamentoAtualizado As New MapaOrcamentoAtualizadoInfo
            objInfoMapaOrcamentoAtualizado.DataSaldo_moa = DataSaldo_moa
            objInfoMapaOrcamentoAtualizado.NumMpprj_moa = NumMpprj_moa
            Delete(objInfoMapaOrcamentoAtualizado)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first and only then removes the matching cached row. If the
    ''' base delete throws, the cached rows are left untouched.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objMapaOrcamentoAtualizadoInfo As MapaOrcamentoAtualizadoInfo)
        Dim objTabela As New MapaOrcamentoAtualizado
        Try
            ' Validation uses only the key fields and runs before the base delete, so a rejected
            ' key never reaches MyBase.Delete.
            ValidaDELETE(objMapaOrcamentoAtualizadoInfo.DataSaldo_moa, objMapaOrcamentoAtualizadoInfo.NumMpprj_moa)
            MyBase.Delete(objMapaOrcamentoAtualizadoInfo)
            ' With no cached rows there is nothing to remove, so the save and restore of position
            ' and filter is skipped as well.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey below moves the current position. Saving position and filter
                ' here, and restoring them afterwards, leaves the caller's cursor where it was
                ' before the delete.
                Me.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh info object carrying only the two key values taken from
                ' the argument.
                Dim objInfoMapaOrcamentoAtualizado As New MapaOrcamentoAtualizadoInfo
                objInfoMapaOrcamentoAtualizado.DataSaldo_moa = objMapaOrcamentoAtualizadoInfo.DataSaldo_moa
                objInfoMapaOrcamentoAtualizado.NumMpprj_moa = objMapaOrcamentoAtualizadoInfo.NumMpprj_moa
                Me.FindByPrimaryKey(objInfoMapaOrcamentoAtualizado)
                ' EOF means the row was not cached, which is allowed. Only a found row is removed
                ' from the view.
                If Not Me.DefaultView.EOF Then
                    ' Removes just the current row found by key. AcceptChanges on that same row
                    ' then settles the removal in the cached data, since the underlying delete was
                    ' already done by the base call.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restores the position and filter saved before the lookup. This runs whether or
                ' not a cached row was found.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            ' Rethrows unchanged. An error raised after the save step leaves this method before
            ' the restore runs.
            Throw
        End Try
    End Sub

End Class
