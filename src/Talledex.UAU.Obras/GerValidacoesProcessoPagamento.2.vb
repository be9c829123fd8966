' Validates payment processes built from a contract measurement, and the goods lines of a payment
' process, before they are generated. The measurement check reads company, work, contract,
' measurement, supplier and user keys only from the first process in the list, so all processes
' passed in are expected to share one measurement. It runs its checks in a fixed order and stops
' at the first one that rejects, returning that ResultadoExecucao; only when all pass does it set
' Sucesso to True. The line check instead walks every line and accumulates one message per
' problem, so the caller sees every error at once.
Imports Talledex.UAU.Comp

Partial Public Class GerValidacoesProcessoPagamento
    ''' <summary>
    ''' Needs a non-empty list, since processos(0) is read before anything else. Approval-limit and
    ''' supplier-evaluation calls replace ret with their own result, so a failure there is returned
    ''' exactly as those helpers built it.
    ''' </summary>
    Public Function ValidacoesGeracaoProcessoPagtoMedicaoAPI(processos As List(Of ProcessoPagamento)) As Comp.ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim medicao As New GerMedicaoCOM
        Dim gerencialEmp As New Comp.GerEmpresas
        Dim gerObra As New Comp.GerObras
        Dim gerExec As New MedicaoContrato
        Dim mensagens As String = ""
        Dim gerencialContr As New GerContratos
        Dim gerMed As New GerMedicao
        Dim gerAlc As New GerAlcada
        Dim sTotalSIAMPendMedicao As Double
        Dim sTotalSIAMPendPC As Double
        Dim gerAv As New GerAvaliacaoFornecedor

        Try

            ' In a mixed measurement, every service-type process must carry a non-zero linked
            ' total; the first one summing to zero ends validation, with company and work
            ' descriptions looked up to fill the message.
            If medicao.VerificarSeMedicaoMista(processos(0).Dados_proc.Empresa_proc, processos(0).Dados_proc.Contrato_Proc(), processos(0).Dados_proc.CodMed_Proc()) = True Then

                For Each code As ProcessoPagamento In processos.Where(Function(x) x.Dados_proc.TipoDoc_Proc = EnumTipoDoc.ServMed).ToList()

                    Dim sTotalValorTotalItensMatSrv = code.ListaItensProcesso.Sum(Function(x) x.TotalVincItem)
                    If sTotalValorTotalItensMatSrv = 0 Then
                        ret.Mensagem = "Não será possível prosseguir com o assistente de pagamento, pois essa medição é mista e o processo de serviço produziu um valor zerado." & Chr(13) & Chr(10) &
                                   "Pode ser por falta de saldo no insumo planejado para o mês selecionado, caso não seja, para ser possível gerar esse processo de pagamento de serviço, será necessário excluir os itens de material desta medição e gerar uma nova medição." & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                                   "Dados do contrato:  " & Chr(13) & Chr(10) &
                                   "Empresa: " & code.Dados_proc.Empresa_proc & " - " & gerencialEmp.ConsultarDescricaoEmpresa(code.Dados_proc.Empresa_proc) & Chr(13) & Chr(10) &
                                   "Obra: " & code.Dados_proc.Obra_Proc & " - " & gerObra.ConsultarDescricaoObra(code.Dados_proc.Empresa_proc, code.Dados_proc.Obra_Proc) & Chr(13) & Chr(10) &
                                   "Contrato: " & code.Dados_proc.Contrato_Proc & Chr(13) & Chr(10) &
                                   "Medição: " & code.Dados_proc.CodMed_Proc
                        Return ret
                    End If
                Next
            End If


            ' The advance and SI reconciliation checks run only when the contract has items linked
            ' to the planning; otherwise validation goes straight to the approval limit.
            If gerencialContr.ConsultarVinculoContratoPorItemAoPlanejamentoPorContrato(processos(0).Dados_proc.Empresa_proc, processos(0).Dados_proc.Obra_Proc, processos(0).Dados_proc.Contrato_Proc).RowCount <> 0 Then
                ' Two passes: the first passes item-type flag 0 and the second flag 1, so the
                ' measurement total of each item type is tested against advances separately; a
                ' type whose total is zero is skipped.
                Dim i As Byte = 0
                Do
                    Dim valorMedicao As Double = medicao.ConsultarTotalMedicaoPorTipoItem(processos(0).Dados_proc.Empresa_proc, processos(0).Dados_proc.Contrato_Proc, processos(0).Dados_proc.CodMed_Proc, If(i = 0, 0, 1))
                    If valorMedicao <> 0 Then

                        ' When TestaAdiantamento returns False, any text it left in mensagens
                        ' names the items involved and is appended to the message.
                        If gerExec.TestaAdiantamento(processos(0).Dados_proc.Empresa_proc, processos(0).Dados_proc.Contrato_Proc, valorMedicao, True, processos(0).Dados_proc.Obra_Proc, 0, False, 0, mensagens, True, processos(0).Dados_proc.CodMed_Proc, False, "###,###,###,###,##0.000000") = False Then
                            ret.Mensagem = "Você não pode concluir esta medição, ainda existem adiantamentos a serem vinculados." & Chr(13) & Chr(10) &
                                                "Sem vincular os adiantamentos, o valor do seu contrato será extrapolado." & Chr(13) & Chr(10) &
                                                If(mensagens <> "", "Verifique no contrato e suas medições o(s) item(ns): " & mensagens, "")
                            Return ret
                        End If
                    End If
                    i += 1
                Loop While i <= 1
                ' Totals over the service processes: measured value, value linked to SIs, and
                ' advance discounts.
                Dim valorTotalMedicao As Double = 0.0#
                Dim valorTotalPC As Double = 0.0#
                Dim valorTotal13 As Double = 0.0#

                For Each code As ProcessoPagamento In processos.Where(Function(x) x.Dados_proc.TipoDoc_Proc = EnumTipoDoc.ServMed).ToList()
                    ' Each process's quantity times unit price is rounded to two decimals with
                    ' FormatNumber and converted back with Dec before being added, so the total is
                    ' a sum of already-rounded per-process values.
                    valorTotalMedicao = MetodosGerais.Dec(valorTotalMedicao) + MetodosGerais.Dec(FormatNumber(code.ListaItensProcesso.Sum(Function(x) x.Itens_proc.QtdeProc_Item * x.Itens_proc.ValUnitProc_Item()), 2))
                    valorTotalPC = MetodosGerais.Dec(valorTotalPC) + MetodosGerais.Dec(FormatNumber(code.ListaItensProcesso.Sum(Function(x) x.TotalVincItem), 2))
                    valorTotal13 = MetodosGerais.Dec(valorTotal13) + MetodosGerais.Dec(code.DescontoAdiantamento)
                Next

                Const qtdeCasasDec As Byte = 2
                ' Measured value minus advance discounts must match the SI-linked value within
                ' 0.50. Example: 1000.00 measured, 100.00 discount and 899.60 linked gives a gap
                ' of 0.40 and passes; with 899.00 linked the gap is 1.00 and validation stops.
                If Math.Abs(MetodosGerais.Dec(FormatNumber(valorTotalMedicao - valorTotal13, qtdeCasasDec)) - MetodosGerais.Dec(FormatNumber(valorTotalPC, qtdeCasasDec))) > 0.5 Then
                    ret.Mensagem = "Não é possível continuar o pagamento da medição, uma vez que as SIs vinculadas ao(s) item(ns) da medição " & Chr(13) & Chr(10) & "não foram corretamente calculadas de acordo com o valor total da medição." & Chr(13) & Chr(10) &
                                       "Favor verificar no Contrato quais SIs estão vinculadas aos itens da medição, e verifique então " & Chr(13) & Chr(10) &
                                       "se exite SIs Pendentes para estes insumos vinculados no Mês de Pagamento selecionado." & Chr(13) & Chr(10) &
                                       "Empresa: " & processos(0).Dados_proc.Empresa_proc & ", Obra: " & processos(0).Dados_proc.Obra_Proc & ", Contrato: " & processos(0).Dados_proc.Contrato_Proc & " e Medição: " & processos(0).Dados_proc.CodMed_Proc

                    Return ret
                End If
            End If

            Dim valorMed As Double

            ' The full measurement value, read from the stored measurement rather than summed from
            ' the processes, is checked against the user's approval limit for measurements.
            valorMed = gerMed.ConsultarMedicaoPorChave(processos(0).Dados_proc.Empresa_proc, processos(0).Dados_proc.Contrato_Proc, processos(0).Dados_proc.CodMed_Proc).Valor_med
            ret = gerAlc.ValidaAlcadaUsuario(processos(0).Dados_proc.Empresa_proc, processos(0).Dados_proc.Obra_Proc, "", "", valorMed, processos(0).Dados_proc.User_Proc, GerAlcada.EnumTipoAlcada.emAprovacaoMedicao, 0)
            If ret.Sucesso = False Then Return ret

            ' Both totals are reset at the start of each pass of p, so each pass starts from zero.
            For p As Byte = 0 To 1
                sTotalSIAMPendMedicao = 0.0#
                sTotalSIAMPendPC = 0.0#
                ' For material-advance processes, the net value of linked processes feeds the
                ' measurement total and the sum of installment discounts feeds the PC total.
                For Each code As ProcessoPagamento In processos.Where(Function(x) x.Dados_proc.TipoDoc_Proc = EnumTipoDoc.AdMat).ToList()
                    If code.ListaProcessoVinculado.Count <> 0 Then
                        sTotalSIAMPendMedicao = MetodosGerais.Dec(sTotalSIAMPendMedicao) + MetodosGerais.Dec(code.ListaProcessoVinculado.Sum(Function(x) x.TotalLiquidoProcesso))
                    End If
                    ' The installment discounts are added even when the process has no linked
                    ' processes.
                    sTotalSIAMPendPC = MetodosGerais.Dec(sTotalSIAMPendPC) + MetodosGerais.Dec(code.ListaParcProc.Sum(Function(x) x.DescParc_Proc))
                Next
                ' Each non-zero total is checked against its own approval type, PC before
                ' measurement; a zero total needs no approval.
                If sTotalSIAMPendPC <> 0 Then
                    ret = gerAlc.ValidaAlcadaUsuario(processos(0).Dados_proc.Empresa_proc, processos(0).Dados_proc.Obra_Proc, "", "", sTotalSIAMPendPC, processos(0).Dados_proc.User_Proc, GerAlcada.EnumTipoAlcada.emAprovacaoDescontoAdiantMatPC, 0)
                    If ret.Sucesso = False Then Return ret
                End If
                If sTotalSIAMPendMedicao <> 0 Then
                    ret = gerAlc.ValidaAlcadaUsuario(processos(0).Dados_proc.Empresa_proc, processos(0).Dados_proc.Obra_Proc, "", "", sTotalSIAMPendMedicao, processos(0).Dados_proc.User_Proc, GerAlcada.EnumTipoAlcada.emAprovacaoDescontoAdiantMatME, 0)
                    If ret.Sucesso = False Then Return ret
                End If
            Next

            ' The supplier-evaluation requirement for this measurement is checked last among the
            ' external rules; its result replaces ret.
            ret = gerAv.ExigirAvaliacaoFonecedorMedicao(processos(0).Dados_proc.Empresa_proc, processos(0).Dados_proc.CodForn_Proc, processos(0).Dados_proc.Contrato_Proc, processos(0).Dados_proc.CodMed_Proc)
            If ret.Sucesso = False Then Return ret


            ' Document types 2 and 10 are matched as raw byte values. Any such process with a
            ' linked process blocks generation, because a discounted material process cannot go
            ' through delivery tracking.
            For Each code As ProcessoPagamento In processos.Where(Function(y) New Byte() {2, 10}.Contains(y.Dados_proc.TipoDoc_Proc)).ToList()
                If code.ListaProcessoVinculado.Count <> 0 Then
                    ret.Sucesso = False
                    ret.Mensagem = "O processo de material da medição tem desconto vinculado, portanto não será possível passar pelo acompanhamento de entrega. Para poder continuar, informe valor <0 - Não> para os parâmetros <Controle de estoque e Acompanhar entrega>."
                    Return ret
                End If
            Next
            ret.Sucesso = True
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks each goods line for registration, status, CAP, category, unit, quantity, price and
    ''' decimal places. Returns Sucesso False with all collected messages when any line fails; an
    ''' empty list returns Sucesso True with no messages.
    ''' </summary>
    Private Function ValidacoesInsumosGeraisProcessoPagamentoAPI(
                                    insumosProc As List(Of ItensProcessoPagamento),
                                    casasDecQtde As Byte,
                                    casasDecPreco As Byte,
                                    tipoProcesso As Byte) As Comp.ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim gerInsumos As New GerInsumosGeral
        Dim insumo As Repositorio.InsumosGeral
        Dim cap As Repositorio.CAP
        Dim categ As New Repositorio.CategoriasDeMovFin
        Dim unidades As New Repositorio.UnidInsumoGeral
        Dim mensagens As String = String.Empty

        Try

            result.Sucesso = True

            ' Lines are checked independently and messages accumulate; one bad line does not stop
            ' the others from being checked.
            For Each InsumoItem As ItensProcessoPagamento In insumosProc

                insumo = New Repositorio.InsumosGeral
                ' The fresh instance assigned on the line above is replaced by the result of the
                ' lookup.
                insumo = gerInsumos.ConsultarInsumosGeralPorChave(InsumoItem.Itens_proc.CodInsProc_Item)

                ' An unregistered goods code skips every later check for that line, since they
                ' would all read fields of an empty row.
                If insumo.RowCount = 0 Then
                    result.AddMensagem("O insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> não está cadastrado.")
                    result.Sucesso = False
                    Continue For
                End If

                ' Patrimonio and Imobilizado processes both require the patrimony flag, each
                ' reporting it with its own message.
                If insumo.Patrimonio_Ins = 0 And tipoProcesso = EnumTipoDoc.Patrimonio Then
                    result.AddMensagem("O insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> não está configurando para patrimônio.")
                    result.Sucesso = False
                End If

                If insumo.AtInat_ins = 1 Then
                    result.AddMensagem("O insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> está inativo no cadastro de insumos.")
                    result.Sucesso = False
                End If

                If insumo.Conf_ins = 0 Then
                    result.AddMensagem("O insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> não está confirmado no cadastro de insumos.")
                    result.Sucesso = False
                End If

                If tipoProcesso = EnumTipoDoc.Imobilizado And Not insumo.Patrimonio_Ins = 1 Then
                    result.AddMensagem("O insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> não está cadastrado como patrimônio.")
                    result.Sucesso = False
                End If

                ' A CAP is mandatory; when given it must exist and be active. The inactive check
                ' runs only after the row is found.
                If String.IsNullOrEmpty(InsumoItem.Itens_proc.CapInsProc_Item) Then
                    result.AddMensagem("O insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> não possui CAP informado.")
                    result.Sucesso = False
                Else
                    cap = New Repositorio.CAP
                    cap.LoadByPrimaryKey(InsumoItem.Itens_proc.CapInsProc_Item)
                    If cap.RowCount = 0 Then
                        result.AddMensagem("O CAP <" & InsumoItem.Itens_proc.CapInsProc_Item & "> informado para o insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> não está cadastrado.")
                        result.Sucesso = False
                    ElseIf cap.AtInat_cger = 1 Then
                        result.AddMensagem("O CAP <" & InsumoItem.Itens_proc.CapInsProc_Item & "> informado para o insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> está inativo.")
                        result.Sucesso = False
                    End If
                End If


                ' The financial movement category is optional: an empty value is accepted, but a
                ' given one must exist and be active.
                If Not String.IsNullOrEmpty(InsumoItem.Itens_proc.CategMovFin_Item) Then
                    categ = New Repositorio.CategoriasDeMovFin
                    categ.LoadByPrimaryKey(InsumoItem.Itens_proc.CategMovFin_Item)
                    If categ.RowCount = 0 Then
                        result.AddMensagem("A Categoria de movimentação financeira <" & InsumoItem.Itens_proc.CategMovFin_Item & "> informada para o insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> não está cadastrado.")
                        result.Sucesso = False
                    ElseIf categ.s_AtInat_cmf = 1 Then
                        result.AddMensagem("A Categoria de movimentação financeira <" & InsumoItem.Itens_proc.CategMovFin_Item & "> informada para o insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> está inativo.")
                        result.Sucesso = False
                    End If
                End If

                If String.IsNullOrEmpty(InsumoItem.Itens_proc.UnidProc_Item) Then
                    result.AddMensagem("O insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> não possui unidade informada.")
                    result.Sucesso = False
                Else
                    Dim unid As New Repositorio.UnidInsumoGeral
                    ' Units are registered per goods code, so the lookup key is the code plus the
                    ' unit.
                    unid.LoadByPrimaryKey(InsumoItem.Itens_proc.CodInsProc_Item, InsumoItem.Itens_proc.UnidProc_Item)
                    If unid.RowCount = 0 Then
                        result.AddMensagem("A unidade <" & InsumoItem.Itens_proc.UnidProc_Item & "> não está cadastrada para o insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & ">.")
                        result.Sucesso = False
                    End If
                End If

                ' Zero quantity and zero price are each reported separately, so one line can
                ' collect both messages.
                If InsumoItem.Itens_proc.QtdeProc_Item() = 0 Then
                    result.AddMensagem("O Insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> está com a quantidade zerada.")
                    result.Sucesso = False
                End If

                ' Produto processes accept a quantity of at most 1.
                If tipoProcesso = EnumTipoDoc.Produto And InsumoItem.Itens_proc.QtdeProc_Item > 1 Then
                    result.AddMensagem("A quantidade do insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> não pode ser maior que 1(um).")
                    result.Sucesso = False
                End If

                If InsumoItem.Itens_proc.ValUnitProc_Item() = 0 Then
                    result.AddMensagem("O Insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> está com o preço zerado.")
                    result.Sucesso = False
                End If

                ' Decimal places are counted from the number's string form after the comma. With
                ' casasDecQtde 2 and a quantity of 1,2345, the part after the comma is 2345, the
                ' text from its third character on is 45, and 45 > 0 raises the error. A value of
                ' 1,23 leaves no extra digits to flag. When the string holds no comma, as with
                ' whole numbers, the check is skipped.
                Dim posVirgula As Integer = InStr(InsumoItem.Itens_proc.QtdeProc_Item & "", ",")

                If posVirgula > 0 Then
                    Dim res As String = Mid(Mid(InsumoItem.Itens_proc.QtdeProc_Item & "", posVirgula + 1), casasDecQtde + 1)
                    If MetodosGerais.Dbl(res) > 0 Then
                        result.AddMensagem("A quantidade do insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> possui casas decimais que ultrapassam a configurada no sistema <" & casasDecQtde & ">")
                        result.Sucesso = False
                    End If
                End If

                ' The same digit test applies to the unit price, using casasDecPreco.
                posVirgula = InStr(InsumoItem.Itens_proc.ValUnitProc_Item() & "", ",")
                If posVirgula > 0 Then
                    Dim res As String = Mid(Mid(InsumoItem.Itens_proc.ValUnitProc_Item() & "", posVirgula + 1), casasDecPreco + 1)
                    If MetodosGerais.Dbl(res) > 0 Then
                        result.AddMensagem("O preço do insumo <" & InsumoItem.Itens_proc.CodInsProc_Item & "> possui casas decimais que ultrapassam a configurada no sistema <" & casasDecPreco & ">")
                        result.Sucesso = False
                    End If
                End If

            Next

            Return result

        Catch ex As Exception
            Throw
        Finally
            ' The Finally block clears these references whether the loop ends normally or by an
            ' exception.
            insumo = Nothing
            cap = Nothing
        End Try

    End Function


End Class
