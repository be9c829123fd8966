' Deletes material-return (devolução) records and the discounts or additions they created on
' payment process installments, and undoes the stock movements behind them. The list overload of
' ExcluirDevolucaoMaterial opens one transaction per devolução from the thread's TransactionMgr
' and calls the single overload. That overload branches on the devolução's operation. Payment
' devoluções go through ExcluirDescontoProcesso for each installment, while requisition and
' receipt devoluções go to ValidarExcluirRegVincDevolucaoMaterial, which returns each linked saída
' to stock via VoltaRequisicaoGeral before deleting the devolução. The steps share the
' ControlaEstoque flag and the EmpresasDatasProcLancContabilTempoReal list on the instance, and
' each step stops at the first unsuccessful ResultadoExecucao.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Seguranca
Imports System.Linq
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Extensoes

Partial Public Class ExclusaoDevolucaoMaterial

    ''' <summary>
    ''' All checks run before any write. The installment must not carry confirmation 'V', the site's
    ''' disbursement must accept valorDesconto on dataPagamento, the fiscal and accounting closings
    ''' must allow it when no CAP was generated, and the user needs exclusion rights on FIRELPROC.
    ''' Only then does it unlink the devolução, adjust advances, undo the month closing and the
    ''' planning cost reversal, delete the discount and its attachments, and redistribute. The
    ''' result returned comes from DistribuirDesconto, the last step.
    ''' </summary>
    Public Function ExcluirDescontoProcesso(empresa As Short,
                                            obra As String,
                                            processo As Long,
                                            parcela As Long,
                                            valorDesconto As Double,
                                            valorParcela As Double,
                                            dataPagamento As Date,
                                            CAPProcesso As String,
                                            numeroDesconto As Integer,
                                            usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim gerDesembolso As New GerDesembolso
        Dim infoParcProc As Parc_ProcInfo
        Dim gerProcessoPagamento As New GerProcessoPagamento
        Dim gerPermissoes As New GerPermissoes
        Dim validador As ValidadePermissao
        Dim gerAnexo As New GerAnexo
        Dim pastaAnexos As String = String.Empty
        Dim gerFechamentoMes As New Obras.GerFechamentoMes

        Try
            ' Fails when the installment carries confirmation 'V', because a discount cannot be
            ' removed from a value-confirmed process.
            resultado = ProcessoEstaConfirmado(empresa, obra, processo, parcela, "V")

            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = gerDesembolso.VerificarDesembolsoObra(empresa, obra, dataPagamento, valorDesconto)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' Installment data is read once here and supplies the provisioning flag and the bank
            ' and account used by the cash-closing check below.
            infoParcProc = DirectCast(gerProcessoPagamento.ConsultarParcProcPorChave(empresa, obra, processo, parcela), _Parc_Proc).GetInfoData()

            If CAPProcesso.Trim() = "" Then
                'se não gerou CAP deve validar data de fechamento fiscal e se esta obra controla caixa contábil.  
                resultado = gerProcessoPagamento.PossuiDataDocFiscalFechada(empresa, processo, parcela, obra)
                ' Here success from PossuiDataDocFiscalFechada means the check found a closed
                ' fiscal document date, so it is turned into a failure with this method's own
                ' message.
                If resultado.Sucesso Then
                    resultado.Mensagem = "Exclusão de desconto ou acréscimo que não tenha CAP, só é permitida em mês contábil fechado, para processos não provisionados."
                    resultado.Sucesso = False
                    Return resultado
                Else
                    ' Only provisioned installments (ProvParc_Proc = 1) go on to the accounting
                    ' cash check, which uses dataPagamento for both date arguments along with the
                    ' installment's bank and account.
                    If infoParcProc.ProvParc_Proc = 1 Then
                        Using gerFechamFiscal As New GerFechamFiscal
                            resultado = gerFechamFiscal.FechouCaixaContabil(dataPagamento, 5, empresa, dataPagamento, 0, infoParcProc.BanContParc_proc, infoParcProc.Conta_Proc, True)
                            If Not resultado.Sucesso Then
                                Return resultado
                            End If
                        End Using
                    End If
                End If

            End If

            ' The permission check comes after the closing checks, so a user without FIRELPROC
            ' exclusion rights still sees closing messages first.
            validador = gerPermissoes.UsuarioPossuiPermissao(usuario, empresa, obra, "FIRELPROC", EnumPermissaoUAU.Exclusao)
            If Not validador.TemPermissao Then
                resultado.Mensagem = validador.MensValidacao
                resultado.Sucesso = False
                Return resultado
            End If

            ' Runs while the discount row still exists, so ExcluirDevolucaoMaterialDesconto can
            ' read its NumDev_acd; it may delete the whole devolução when this is its last
            ' installment.
            resultado = ExcluirDevolucaoMaterialDesconto(empresa, obra, processo, parcela, numeroDesconto, usuario)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' Reconciles the process advance against valorDesconto while the discount is still
            ' recorded.
            resultado = gerProcessoPagamento.AjustaProcAdiant_DescAcres(empresa, obra, processo, valorDesconto, 1, usuario)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' usuario is set on the same instance that builds the parameters and runs the
            ' exclusion, and PossuiMesObraFechado is read from that instance afterwards, so these
            ' calls must stay in this order.
            gerFechamentoMes.usuario = usuario
            resultado = gerFechamentoMes.ExcluiFechamentoMes(gerFechamentoMes.MontarParamsFechamento(
                                                                    empresa,
                                                                    obra,
                                                                    processo,
                                                                    "Acréscimo/Desconto",
                                                                    usuario))

            If Not resultado.Sucesso Then
                Return resultado
            End If

            If gerFechamentoMes.PossuiMesObraFechado Then

                ' The planned cost is reversed only when a site month is closed; a failure there
                ' stops the deletion with its own message.
                resultado = AtualizarDadosEstornoPlanejamento(empresa,
                                                  obra,
                                                  processo,
                                                  parcela,
                                                  numeroDesconto,
                                                  valorDesconto,
                                                  usuario)
                If Not resultado.Sucesso Then
                    Return resultado
                End If


            End If

            ' From here the writes run in order: delete the discount, delete its attachment
            ' folder, refresh the installment's acréscimo/desconto totals, then redistribute.
            gerExclusaoDevolucaoMaterial.ExcluirDescontoProcesso(empresa, obra, processo, parcela, numeroDesconto)

            ' Attachment folder key. For example, numeroDesconto 3, parcela 2, obra "OB01" and
            ' processo 150 give "ACRESDESC 3-1-2-OB01-150", and the 1 is fixed.
            pastaAnexos = CStr(String.Format("ACRESDESC {0}-1-{1}-{2}-{3}", numeroDesconto, parcela, obra, processo))

            gerAnexo.ExcluirAnexos(pastaAnexos, empresa, True)

            gerProcessoPagamento.AtualizaAcresDescEmParcProc(empresa, obra, processo, parcela)

            resultado = gerExclusaoDevolucaoMaterial.DistribuirDesconto(empresa, obra, processo, parcela, usuario)

            Return resultado

        Catch ex As Exception
            ' Exceptions are rethrown unchanged; undoing the writes is left to any transaction the
            ' caller opened.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Acts only when a closed month exists for the process's SI. Otherwise a successful result
    ''' with no message is returned.
    ''' </summary>
    Public Function AtualizarDadosEstornoPlanejamento(empresa As Short,
                                                 obra As String,
                                                 processo As Integer,
                                                 parcela As Integer,
                                                 numeroDesconto As Integer,
                                                 valorAcresDesc As Double,
                                                 usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao With {.Sucesso = True}
        Dim gerPlanejamento As New GerPlanejamento
        Dim gerVolta As New GerVolta
        Dim gerPlanejamentoObra As New GerPlanejamentoObra

        Try

            If gerVolta.VerificarSeExisteMesFechadoParaSIDoProcesso(empresa, obra, processo).Sucesso Then
                ' With a closed month, the component and input data must still allow a cost
                ' reversal; on failure the callee's message is replaced with one saying that no
                ' planned month remains for the SI.
                resultado = gerPlanejamentoObra.ValidarCompInsParaEstornoDeCusto(empresa, obra, processo, usuario)
                If Not resultado.Sucesso Then
                    resultado.Mensagem = "Não será possível excluir o Acréscimo/Desconto porque a Empresa/Obra está parametrizada para controlar estorno de custo do planejamento e não existe mais mês planejado para SI vinculada ao processo."
                    Return resultado
                Else
                    ' Passes the discount number and value with the Menos operator and the
                    ' ProcDescontoAcrescimo change type, so the planning update applies to this
                    ' discount's amount.
                    gerPlanejamento.AtualizarDadosEstornoPlanejamento(empresa, obra, processo, parcela, GerPlanejamento.EnumTipoAltEstornoCusto.ProcDescontoAcrescimo, usuario, numeroDesconto, valorAcresDesc, GerPlanejamento.EnumOperadorMultiplicacao.Menos)
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Each devolução gets its own transaction. A failure rolls back only that devolução and
    ''' collects its message under a "Devolução n:" heading, while a success is committed at once.
    ''' For example, with [10, 11, 12] where 11 fails, 10 and 12 stay committed, the Boolean is True
    ''' and the text holds only 11's block.
    ''' </summary>
    Public Function ExcluirDevolucaoMaterial(devolucoes As List(Of Integer), usuario As String) As Tuple(Of Boolean, String, String)
        Dim resultado As New ResultadoExecucao
        Dim msgErro As New StringBuilder
        Dim retorno As Boolean
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try

            For Each devolucao In devolucoes
                tm.BeginTransaction()

                resultado = ExcluirDevolucaoMaterial(devolucao, usuario)
                If Not resultado.Sucesso Then
                    tm.RollbackTransaction()
                    msgErro.AppendLine($"Devolução {devolucao}: ")
                    msgErro.AppendLine(resultado.Mensagem)
                    msgErro.AppendLine("")
                Else
                    tm.CommitTransaction()
                End If

                ' Once any devolução succeeds, retorno stays True; it is False only when every one
                ' failed or the list is empty.
                If Not retorno And resultado.Sucesso Then
                    retorno = True
                End If

            Next

            ' The third item joins the "empresa|date" keys with ", ". Nothing here clears that
            ' list, so it also holds keys from earlier calls on the same instance.
            Return New Tuple(Of Boolean, String, String)(retorno, msgErro.ToString(), String.Join(", ", EmpresasDatasProcLancContabilTempoReal.ToArray()))

        Catch ex As Exception
            ' Rolls back only the devolução in progress; the earlier ones were already committed.
            tm.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a failed result with a message when the user lacks ALDEVMATERIAL exclusion rights or
    ''' the devolução is already deleted; otherwise it walks each (obra, processo) pair linked to
    ''' the devolução. A devolução with no linked pair is handled by
    ''' ValidarExcluirRegVincDevolucaoMaterial alone.
    ''' </summary>
    Public Function ExcluirDevolucaoMaterial(numeroDevolucao As Integer, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerDevolucaoMaterial As New GerDevolucaoMaterial
        Dim gerProcessoPagamento As New GerProcessoPagamento
        Dim infoDevolucao As DevolucaoMaterialInfo
        Dim gerPermissoes As New GerPermissoes
        Dim validador As ValidadePermissao
        Dim listaObraProcesso As List(Of Tuple(Of String, Integer)) = New List(Of Tuple(Of String, Integer))

        Try

            validador = gerPermissoes.UsuarioPossuiPermissao(usuario, "ALDEVMATERIAL", EnumPermissaoUAU.Exclusao)
            If Not validador.TemPermissao Then
                resultado.Mensagem = validador.MensValidacao
                Return resultado
            End If

            infoDevolucao = DirectCast(gerDevolucaoMaterial.ConsultarDevolucaoMaterialPorChave(numeroDevolucao), Repositorio._DevolucaoMaterial).GetInfoData()

            If infoDevolucao.Excluido_devm Then
                resultado.Mensagem = $"A devolução {infoDevolucao.Num_devm} já foi excluída."
                Return resultado
            End If

            ' Success is set before the loop, so a devolução whose operation matches no Case ends
            ' successful once the month checks pass.
            resultado.Sucesso = True

            listaObraProcesso = gerDevolucaoMaterial.ConsultarObraEProcessoDevolucaoMaterial(numeroDevolucao)

            If listaObraProcesso.Count = 0 Then
                resultado = ValidarExcluirRegVincDevolucaoMaterial(numeroDevolucao, usuario)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            For Each obraProcesso In listaObraProcesso

                ' Checks closing for the month of the devolução's registration date, moved to day
                ' 1 (a DataCad on the 17th becomes the 1st of that month), once for each linked
                ' obra.
                resultado = gerExclusaoDevolucaoMaterial.VerificarRealizouFechamentoNoMesDesconto(infoDevolucao.Empresa_devm, obraProcesso.Item1, New Date(infoDevolucao.DataCad_devm.Year, infoDevolucao.DataCad_devm.Month, 1))
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                Select Case infoDevolucao.Operacao_devm
                    Case OperacaoSIPC.Pagamento
                        Dim gerSiAprov As New GerSiAprov
                        Dim infoAcresDesc As AcrescDesc_ProcInfo
                        Dim parcProc = gerProcessoPagamento.ConsultarParcProc(infoDevolucao.Empresa_devm, obraProcesso.Item1, obraProcesso.Item2)
                        ' A payment process with no installments has no discount to remove, so the
                        ' devolução's own records are deleted directly.
                        If parcProc.RowCount = 0 Then
                            resultado = ValidarExcluirRegVincDevolucaoMaterial(numeroDevolucao, usuario)
                            If Not resultado.Sucesso Then
                                Return resultado
                            End If
                        Else
                            ' Walks every installment and removes each discount linked to this
                            ' devolução through ExcluirDescontoProcesso, which deletes the
                            ' devolução itself once its last installment discount is gone.
                            While Not parcProc.DefaultView.EOF
                                infoAcresDesc = DirectCast(gerProcessoPagamento.ConsultarAcrescDescProcDevolucao(infoDevolucao.Empresa_devm, obraProcesso.Item1, obraProcesso.Item2, parcProc.NumParc_Proc, numeroDevolucao), _AcrescDesc_Proc).GetInfoData()
                                ' Empresa_acd equal to Nothing (zero for a Short) means this
                                ' installment has no discount from this devolução, and it is
                                ' skipped.
                                If infoAcresDesc.Empresa_acd <> Nothing Then
                                    ' A null CAP becomes an empty string, so
                                    ' ExcluirDescontoProcesso takes its no-CAP closing checks.
                                    resultado = ExcluirDescontoProcesso(infoDevolucao.Empresa_devm, obraProcesso.Item1, obraProcesso.Item2, parcProc.NumParc_Proc, infoAcresDesc.Valor_acd, parcProc.ValorParc_Proc, parcProc.DtPagParc_Proc, If(infoAcresDesc.Cap_acd, ""), infoAcresDesc.Numero_acd, usuario)
                                    If Not resultado.Sucesso Then
                                        Return resultado
                                    End If
                                End If
                                parcProc.DefaultView.MoveNext()
                            End While
                        End If

                    Case OperacaoSIPC.Requisicao, OperacaoSIPC.RetornoRequisicao, OperacaoSIPC.RecebimentoMaterial
                        resultado = ValidarExcluirRegVincDevolucaoMaterial(numeroDevolucao, usuario)
                        If Not resultado.Sucesso Then
                            Return resultado
                        End If

                        ' ControlaEstoque was just set by ValidarExcluirRegVincDevolucaoMaterial
                        ' to whether any saída was linked; only received material that moved stock
                        ' records its empresa and date.
                        If infoDevolucao.Operacao_devm = OperacaoSIPC.RecebimentoMaterial And ControlaEstoque Then

                            ' The key is empresa and short-format date joined by "|". The
                            ' FindIndex check keeps each key once, so a second devolução from the
                            ' same empresa and day adds nothing.
                            Dim datas = String.Format("{0}|{1}", infoDevolucao.Empresa_devm, infoDevolucao.DataCad_devm.ToString("d"))

                            If EmpresasDatasProcLancContabilTempoReal.FindIndex(
                                Function(x As String)
                                    Return x = datas
                                End Function) = -1 Then
                                EmpresasDatasProcLancContabilTempoReal.Add(datas)
                            End If

                        End If

                End Select

            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns success without any write when the discount did not come from a devolução
    ''' (NumDev_acd = 0). Otherwise, when no other installment still carries a discount from the
    ''' same devolução, the devolução and its stock links are removed. In either case an automatic
    ''' comment is attached to the process.
    ''' </summary>
    Public Function ExcluirDevolucaoMaterialDesconto(empresa As Short, obra As String, processo As Integer, parcela As Integer, numeroDesconto As Integer, usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim gerProcessoPagamento As New GerProcessoPagamento
        Dim numeroDevolucao As Integer
        Dim outrasParcelas As New AcrescDesc_Proc
        Dim texto As String

        Try
            numeroDevolucao = DirectCast(gerProcessoPagamento.ConsultarAcrescDescProcPorChave(empresa, obra, processo, parcela, numeroDesconto, 1), _AcrescDesc_Proc).NumDev_acd

            If numeroDevolucao = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If

            'Verifica se o desconto foi proveniente de uma devolução de material e se a parcela em questão é a ultima que foi parcelado 
            outrasParcelas = gerProcessoPagamento.ConsultarAcrescDescProcDevolucaoOutrasParcelas(empresa, obra, processo, parcela, numeroDevolucao)
            ' Success is set here because the lookup above yields no result; it is replaced only
            ' when the devolução is being deleted.
            resultado.Sucesso = True
            If outrasParcelas.RowCount = 0 Then
                resultado = ValidarExcluirRegVincDevolucaoMaterial(numeroDevolucao, usuario)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            Dim gerAnexo As New GerAnexo

            texto = "Foi excluído o desconto de devolução de compra número " & numeroDevolucao & " vinculado a" & System.Environment.NewLine & "Parcela nº: " & parcela & System.Environment.NewLine & "Data: " & Now & System.Environment.NewLine & "Usuário: " & usuario

            ' The comment key is the upper-cased "PROCESSO processo-obra", so processo 150 and
            ' obra "ob01" give "PROCESSO 150-OB01". The same key refreshes the attachment links
            ' right after.
            Call gerAnexo.InserirComentario(
                       GerAnexo.TipoComentario.Automatico,
                       UCase("PROCESSO " & processo & "-" & obra),
                       texto,
                       Now,
                       usuario,
                       empresa,
                       Nothing,
                       GerAnexo.TipoSelecaoComentario.Sistema,
                       Nothing)

            Call gerAnexo.AtualizarVinculos(1, UCase("PROCESSO " & processo & "-" & obra), empresa)
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Undoes everything tied to a devolução: each linked saída is returned to stock, then the
    ''' supplier's credit balance is checked and the devolução is deleted. Stops at the first
    ''' failure, leaving the saídas already returned to the caller's transaction.
    ''' </summary>
    Public Function ValidarExcluirRegVincDevolucaoMaterial(numeroDevolucao As Integer, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validador As ValidadePermissao
        Dim gerDevolucaoMaterial As New GerDevolucaoMaterial
        Dim gerSaida As New GerSaida

        Try

            ' ControlaEstoque is cleared first so it never keeps a value from an earlier
            ' devolução; it stays False when the permission check fails.
            ControlaEstoque = False

            Using gerPermissoes As New GerPermissoes
                validador = gerPermissoes.UsuarioPossuiPermissao(usuario, "ALDEVMATERIAL", EnumPermissaoUAU.Exclusao)
                If Not validador.TemPermissao Then
                    resultado.Mensagem = validador.MensValidacao.ToString()
                    Return resultado
                End If
            End Using

            Dim saida = gerSaida.ConsultarSaidaPorDevolucaoMaterial(numeroDevolucao)

            ' Set to whether any saída exists; ExcluirDevolucaoMaterial reads it after this call
            ' to decide whether to record the date.
            ControlaEstoque = saida.RowCount <> 0

            While Not saida.DefaultView.EOF
                resultado = Me.VoltaRequisicaoGeral(saida.GetInfoData(), usuario)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
                saida.DefaultView.MoveNext()
            End While

            Dim devolucao = gerDevolucaoMaterial.ConsultarDevolucaoMaterialPorChave(numeroDevolucao)

            ' When the devolução no longer exists, the credit check and the delete are skipped and
            ' the method still reports success.
            If devolucao.RowCount > 0 Then
                ' Deletion goes ahead only when ValidarSeSaldoCreditoSeraSuficiente succeeds for
                ' the devolução's supplier and empresa.
                resultado = gerDevolucaoMaterial.ValidarSeSaldoCreditoSeraSuficiente(devolucao.CodForn_devm, numeroDevolucao, devolucao.Empresa_devm)
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                resultado = gerDevolucaoMaterial.ExcluirDevolucaoMaterial(numeroDevolucao, usuario)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Puts a saída's quantity back into stock and reverses its requisition. qtdeAVoltar = -1 (the
    ''' default) means the whole saída quantity, and almoxCentral skips the requisition validation,
    ''' the removal of zeroed saídas and the applied-item search. When the saída has no requisition
    ''' items, nothing is changed and success is returned.
    ''' </summary>
    Public Function VoltaRequisicaoGeral(info As SaidaInfo, usuario As String, Optional qtdeAVoltar As Double = -1, Optional almoxCentral As Boolean = False) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim gerSaida As New GerSaida
        Dim gerProcessoPagamento As New GerProcessoPagamento
        Dim gerEstoque As New GerEstoque
        Dim estoque As FEstoque
        Dim saida As Repositorio.Saida
        Dim estoqueInfo As FEstoqueInfo
        Dim idEstoque As Integer
        Dim qtdeDeItensExcluidosSaida As Integer
        Dim mes As Date
        Dim gerNumControl As New GerNumControl

        Try
            saida = gerSaida.ConsultarSaidaComItensRequisicoesPorEmpresaENumeroSaida(info.Empresa_sai, info.NumSai_sai)

            If saida.RowCount <> 0 Then
                Dim qtdeCasasDecimais = gerProcessoPagamento.RetornaQtdeCasasDecProcesso(info.Empresa_sai, info.Obra_sai, info.NumProc_sai)

                ' The requisition item's planning month drives the validation, the applied-item
                ' search and the temp stock cleanup below.
                mes = Date.Parse(saida.DefaultView.Fields("MesPL_ireq").Value)

                Dim obra As String = saida.DefaultView.Fields("Obra_sai").Value
                ' IIf evaluates both arms, so Qtde_sai is rounded to the process's decimal places
                ' (Item1) even when a quantity is passed; only the chosen value is kept.
                Dim qtdeAVoltarItem As Double = IIf(qtdeAVoltar = -1, MetodosGerais.ArredN(saida.DefaultView.Fields("Qtde_sai").Value, qtdeCasasDecimais.Item1), qtdeAVoltar)

                If Not almoxCentral Then
                    resultado = gerExclusaoDevolucaoMaterial.ValidarVoltaDaRequisicaoGeral(info, mes)
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If
                End If

                estoque = gerEstoque.ConsultarEstoquePorSaida(info)
                ' Adds the quantity back into the matching stock row MaxNumEst_Est when one
                ' exists. Otherwise a new id from the ESTOQUE counter gets a fresh row holding
                ' just this quantity at the saída's unit price.
                If estoque.RowCount <> 0 Then
                    idEstoque = estoque.GetColumn("MaxNumEst_Est")
                    gerEstoque.AtualizarQtdeFEstoqueAdicionando(info.Empresa_sai, idEstoque, qtdeAVoltarItem)
                Else
                    'Cria novo Id para o estoque
                    idEstoque = CInt(gerNumControl.GeraNumControl("ESTOQUE", info.Empresa_sai))

                    estoqueInfo = gerEstoque.RetornarInfoFEstoque(info.Empresa_sai, idEstoque, info.NumProc_sai, info.Obra_sai, info.NumCot_sai, info.Ins_sai, qtdeAVoltarItem, info.ValPrecoUnit_sai, 0, info.ControlaEst_sai, info.NumOC_sai)

                    gerEstoque.GravarFEstoque(estoqueInfo)

                End If

                ' The saída is updated with the returned quantity before its SI link is removed
                ' and, outside the central warehouse, before zeroed saídas are deleted.
                gerSaida.GravarSaida(info.Empresa_sai, info.NumSai_sai, If(info.CodLocArm_Sai, ""), qtdeAVoltarItem)

                gerSaida.ExcluirSiSaidaPorEmpresaENumSaida(info.Empresa_sai, info.NumSai_sai)

                If Not almoxCentral Then
                    qtdeDeItensExcluidosSaida = gerSaida.ExcluirSaidaZerada(info.Empresa_sai, info.NumSai_sai)
                End If

                Dim saidaCFG = gerSaida.ConsultarSaidaPorChave(info.Empresa_sai, info.NumSai_sai)
                If saidaCFG.RowCount <> 0 And Not almoxCentral Then
                    gerEstoque.BuscarItensAplicados(info.Empresa_sai, info.Obra_sai, mes, info.NumSai_sai)
                End If

                If If(info.CodLocArm_Sai, "").Trim <> "" And qtdeAVoltarItem <> 0 Then
                    gerExclusaoDevolucaoMaterial.AtualizarLocalInsEstoque(info, idEstoque, qtdeAVoltarItem, usuario)
                End If

                ' qtdeDeItensExcluidosSaida stays 0 under almoxCentral or when the saída still has
                ' quantity, and then the requisition items get the quantity back; when the saída
                ' was removed they are marked Cancelado instead.
                If qtdeDeItensExcluidosSaida = 0 Then
                    gerEstoque.AtualizarQtdeItensRequisicoesPorEmpresaRequisicaoEEstoque(info.Empresa_sai, info.NumRequisicao_Sai, idEstoque, qtdeAVoltarItem)
                Else
                    gerEstoque.AtualizarStatusItensRequisicoesPorEmpresaRequisicaoEEstoque(info.Empresa_sai, info.NumRequisicao_Sai, idEstoque, EnumStatusItemRequisicao.Cancelado)
                End If

                gerEstoque.AgruparEstoqueQuebrado(info.Empresa_sai, info.Obra_sai, info.NumProc_sai, info.Ins_sai)

                'Excluir efetivamente os itens do Estoque Temp que possuam
                'qtde. de Material Aplicado = Qtde de Material Comprado;
                gerEstoque.ExcluirEstoqueTempPorMes(info.Empresa_sai, info.Obra_sai, mes)

            End If

            ' When no step fails, success is returned with a cleared message, so any message left
            ' by the validation is dropped.
            resultado.Sucesso = True
            resultado.LimparMensagem()

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
