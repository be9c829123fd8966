' Simulates replacing a group of existing payment installments of a process with a given number of
' new installments. The source installments' value and adjustment sums are split evenly, and the
' first new installment takes any rounding remainder. A template installment is built from the
' first source installment, with merged history, fiscal document, category, beneficiary and
' provisioning data. That template is then cloned once per new installment, with consecutive
' numbers, spaced due dates and adjusted payment dates. Linked surcharge, measurement and
' fiscal-document rows go into the output process next to each installment, and validation
' failures come back as messages in the ResultadoExecucao.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Infra
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.Pagamentos
Imports System.Data.SqlClient
Imports Talledex.UAU.Utils.Excel
Imports System.Transactions
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Cobranca.Services.Shared.DadosCobrancaBoleto
Imports Talledex.UAU.Cobranca.Services.Shared
Imports Talledex.UAU.Cobranca.Services.Modelos
Imports Talledex.UAU.Cobranca.Services.Entidades
Imports Talledex.UAU.Contracts.Responses
Imports Talledex.UAU.Api.Interfaces.Seguranca
Imports Newtonsoft.Json


Partial Public Class GerFinanceiro

    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso is set True only after every new installment was
    ''' built. The simulated process comes back through procParcSimuladas, which is replaced by a
    ''' new ProcessoPagamento before any installment is generated. qtdeNovasParcelas is both the
    ''' divisor of every split and the loop count, and intervalo is a number of days.
    ''' </summary>
    Public Function SimularManutencaoParcelas(ByVal procParcMnt As ProcessoPagamento, ByVal dataVencimento As Date, ByVal qtdeNovasParcelas As Integer, ByVal intervalo As Integer, _
                                          ByVal usuario As String, ByRef procParcSimuladas As ProcessoPagamento) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim notFiscProc As New Notfisc_Proc
        Dim parcProcInfo, parcProcAux1 As New Parc_ProcInfo
        Dim parcMedicao As New ParcProcMedicao
        Dim tipoVencimento As New GerTipoVencimento
        Dim novaData As String
        Dim proxNumParcela As Integer
        Dim valorParcela As Double
        Dim diferenca As Object
        Dim totalAcrescParcelas, totalDescParcelas As Double
        Dim totalAcrescMedicaoParcelas As Double
        Dim acrescMedicaoSimulado As Double = 0
        Dim valorParcelaSimulada As Double
        Dim descAcrescimo As Object = String.Empty
        Dim i As Integer
        Dim tipoConfigInadimplencia As Byte = 0
        Dim obra As New Obras
        Dim tipoValida As Object
        Dim proxProvisParc As Integer
        Dim provInfo As New ConfigEmpresas

        Dim numParcs As String

        Try

            ' totalAcrescParcelas holds the sum of DescParc_Proc and totalDescParcelas the sum of
            ' AcrescParc_Proc. Later steps keep this pairing: the DescParc total is carried whole
            ' on the first new installment, while the AcrescParc total is split across all of
            ' them.
            totalAcrescParcelas = MetodosGerais.ArredN(procParcMnt.ListaParcProc.Select(Function(list) list).Sum(Function(x) x.DescParc_Proc), 2)
            totalDescParcelas = MetodosGerais.ArredN(procParcMnt.ListaParcProc.Select(Function(list) list).Sum(Function(x) x.AcrescParc_Proc), 2)

            ' valorParcela is the combined ValorParc_Proc of all source installments, and it is
            ' the amount the new installments must add up to.
            valorParcela = MetodosGerais.ArredN(procParcMnt.ListaParcProc.Select(Function(list) list).Sum(Function(x) x.ValorParc_Proc), 2)

            Dim utilCopia As New CopiarObjetoUtil

            'Calcula o valor das novas parcelas descontando o total de descontos
            diferenca = IIf(((valorParcela - totalAcrescParcelas) Mod qtdeNovasParcelas) = 0, 0, 0.005)

            ' When the amount does not divide evenly, 0.005 is taken off the raw share before
            ' ArredN, and the first installment absorbs the difference. Example: 1000 over 3 gives
            ' 1000 Mod 3 = 1, so ArredN receives 333.3333 - 0.005 = 333.3283.
            valorParcelaSimulada = MetodosGerais.ArredN(((valorParcela - totalAcrescParcelas) / qtdeNovasParcelas) - diferenca, 2)

            Dim descAcresSimulado As Double = 0

            ' tipoValida is fetched once for the company and obra and reused in the loop to move
            ' each payment date.
            tipoValida = tipoVencimento.RetornarTipoValidaFeriado(procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Obra_Proc)

            procParcSimuladas = New ProcessoPagamento

            ' numParcs is the comma-joined list of source installment numbers, such as 3,4,5. It
            ' scopes the measurement surcharge, surcharge description and fiscal document lookups
            ' to just these installments.
            numParcs = String.Join(",", procParcMnt.ListaParcProc.Select(Function(x) x.NumParc_Proc).ToList().ToArray())

            'Obtem o total de acrescimo por medição
            totalAcrescMedicaoParcelas = ConsultarTotalAcrescMedicaoParcelas(procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Obra_Proc, procParcMnt.Dados_proc.Num_Proc, _
                                                                             numParcs)

            procParcSimuladas.Dados_proc = procParcMnt.Dados_proc

            'Obtem o proximo número da parcela
            proxNumParcela = BuscaNumeroDaParcela(procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Obra_Proc, procParcMnt.Dados_proc.Num_Proc, _
                                             procParcMnt.Dados_proc.CodMed_Proc, procParcMnt.Dados_proc.Contrato_Proc, procParcMnt.Dados_proc.OrdemCompra_Proc, False)

            ' The AcrescParc total is spread with the same 0.005 adjustment as the value. Its
            ' description is fetched only in this case, so descAcrescimo otherwise stays an empty
            ' string.
            If (totalDescParcelas > 0) Then
                'Calcula a soma dos acrescimos e divide pela quantidade de novas parcelas
                diferenca = IIf((totalDescParcelas Mod qtdeNovasParcelas) = 0, 0, 0.005)

                descAcresSimulado = MetodosGerais.ArredN((totalDescParcelas / qtdeNovasParcelas) - diferenca, 2)

                'Busca a descrição do acrescimo
                descAcrescimo = BuscarDescricaoAcrescimoMntParcelas(procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Obra_Proc, procParcMnt.Dados_proc.Num_Proc, _
                                                                    numParcs)

            End If

            ' Measurement surcharges are split the same way into acrescMedicaoSimulado. With no
            ' total it stays 0, and no measurement surcharge rows are added in the loop.
            If (totalAcrescMedicaoParcelas > 0) Then
                'Calcula a soma dos acrescimos  afeta Medição e divide pela quantidade de novas parcelas
                diferenca = IIf((totalAcrescMedicaoParcelas Mod qtdeNovasParcelas) = 0, 0, 0.005)

                acrescMedicaoSimulado = MetodosGerais.ArredN((totalAcrescMedicaoParcelas / qtdeNovasParcelas) - diferenca, 2)

            End If


            ' Each remainder is what the even shares miss from their total, and the matching
            ' parcTot value below adds it to one share to give the first installment's amount.
            ' Example: for 1000 over 3 with a share of 333.33, the remainder is 0.01 and the first
            ' gets 333.34, so 333.34 + 333.33 + 333.33 = 1000.
            Dim parcDifTotAcrescMedicao As Object = MetodosGerais.ArredN(valorParcela - (valorParcelaSimulada * qtdeNovasParcelas + totalAcrescParcelas), 2)
            ' parcDifTotDescMedicao belongs to the AcrescParc split and parcDifTotValor to the
            ' measurement split. From them come parcTotDescMedicao and parcTotValor, the first
            ' installment's amounts.
            Dim parcDifTotDescMedicao As Object = MetodosGerais.ArredN(totalDescParcelas - descAcresSimulado * qtdeNovasParcelas, 2)
            Dim parcDifTotValor As Object = MetodosGerais.ArredN(totalAcrescMedicaoParcelas - acrescMedicaoSimulado * qtdeNovasParcelas, 2)

            Dim parcTotAcrescMedicao As Object = MetodosGerais.ArredN(valorParcelaSimulada + parcDifTotAcrescMedicao, 2)
            Dim parcTotDescMedicao As Object = MetodosGerais.ArredN(descAcresSimulado + parcDifTotDescMedicao, 2)
            Dim parcTotValor As Object = MetodosGerais.ArredN(acrescMedicaoSimulado + parcDifTotValor, 2)


            ' When the caller supplies explicit values per sequence,
            ' ValidarValoresParaNovasParcelas checks them against the total and qtdeNovasParcelas,
            ' and the minimum-value checks below are skipped.
            If (procParcMnt.ListaValoresParcelaPorSequencia.Count > 0) Then

                resultado = ValidarValoresParaNovasParcelas(procParcMnt.ListaValoresParcelaPorSequencia, valorParcela, totalAcrescParcelas, qtdeNovasParcelas)
                If (resultado.Sucesso = False) Then
                    Return resultado
                End If


            End If

            If (procParcMnt.ListaValoresParcelaPorSequencia.Count = 0) Then

                ' Both checks reject anything below 0.01: first the amount that carries the
                ' remainder, then the common share of the later installments.
                If (parcTotAcrescMedicao < 0.01) Then
                    resultado.AddMensagem("O Valor da primeira parcela gerada não poderá ser inferior à zero." & vbCrLf & _
                                          "Valor calculado: " & parcTotAcrescMedicao)

                    Return resultado
                End If

                If (valorParcelaSimulada < 0.01) Then
                    resultado.AddMensagem("O Valor das parcelas geradas não poderá ser inferior à zero." & vbCrLf & _
                                          "Valor calculado: " & valorParcelaSimulada)
                    Return resultado
                End If

            End If


            ' If the split leaves a share or first amount below one cent, the whole AcrescParc
            ' total goes on the first installment and the others get 0. Example: 0.02 over 3 gives
            ' 0.00667 - 0.005, which is below 0.01.
            If ((descAcresSimulado < 0.01 Or parcTotDescMedicao < 0.01) And (totalDescParcelas > 0)) Then
                parcTotDescMedicao = totalDescParcelas
                descAcresSimulado = 0
            End If

            ' The measurement surcharge total gets the same treatment and goes entirely on the
            ' first installment when its share would be under one cent.
            If ((acrescMedicaoSimulado < 0.01 Or parcTotValor < 0.01) And (totalAcrescMedicaoParcelas > 0)) Then
                parcTotValor = totalAcrescMedicaoParcelas
                acrescMedicaoSimulado = 0
            End If

            'Seta valor padrão para variaveis
            parcProcInfo = DirectCast(utilCopia.CopiarObjeto(procParcMnt.ListaParcProc(0)), Parc_ProcInfo)

            parcProcInfo.BanContParc_proc = 0
            parcProcInfo.Conta_Proc = ""
            parcProcInfo.TipopagParc_proc = ""

            parcProcInfo.UsrConfDt_Proc = ""
            parcProcInfo.UsrConfVl_Proc = ""
            parcProcInfo.TipoChq_Proc = ""
            parcProcInfo.ConvenioConta_Proc = ""

            parcProcInfo.SetColumnNull("Grupo_Proc")
            parcProcInfo.SetColumnNull("DataConfDt_Proc")
            parcProcInfo.SetColumnNull("DataConfVl_Proc")


            parcProcInfo.SetColumnNull("CategMovFin_Proc")
            parcProcInfo.SetColumnNull("StatusBoleto_Proc")
            parcProcInfo.SetColumnNull("NossoNumero_Proc")
            parcProcInfo.SetColumnNull("CodigoBarra_Proc")

            'Se as parcelas tiverem índices de reajuste diferentes, a parcela gerada deve ser PRÉ.
            If procParcMnt.ListaParcProc _
                .Select(Function(parc) If(parc.IsColumnNull("DataInicioCorrecao_Proc"), Date.MinValue, parc.DataInicioCorrecao_Proc).ToString() & parc.IndiceReajuste_proc) _
                .ToList().Distinct().Skip(1).Any Then

                ' Reached when the keys made from each installment's correction start date
                ' (Date.MinValue when null) joined with its IndiceReajuste_proc take at least two
                ' distinct values; Skip(1).Any is true only in that case.
                parcProcInfo.SetColumnNull("IndiceReajuste_proc")
                parcProcInfo.SetColumnNull("DataInicioCorrecao_Proc")
            End If

            'apos a populacao dos valores obtem as config padrao para pagamento da obra 
            obra = BuscarBancoContaPadraoObra(procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Obra_Proc, usuario)

            ' The obra's default bank, account and agreement fill the fields cleared above only
            ' when the lookup returns a row. Otherwise they stay empty, and
            ' PreencherConfigPgtoBanco is not called in the loop.
            If obra.RowCount > 0 Then
                parcProcInfo.BanContParc_proc = obra.NumeroBancoPg_obr
                parcProcInfo.Conta_Proc = obra.ContaBancoPg_obr
                parcProcInfo.ConvenioConta_Proc = obra.GetColumn("ConvenioBancoPg_obr") & ""
            End If

            ' For a measurement process, the late-payment type is read from the measurement record
            ' of the first source installment's number. It is stamped on every ParcProcMedicaoInfo
            ' added in the loop and stays 0 otherwise.
            If procParcMnt.Dados_proc.CodMed_Proc > 0 Then
                parcMedicao.LoadByPrimaryKey(procParcMnt.Dados_proc.CodMed_Proc, _
                                                 procParcMnt.Dados_proc.Contrato_Proc, _
                                                 procParcMnt.Dados_proc.Empresa_proc, _
                                                 parcProcInfo.NumParc_Proc, _
                                                 procParcMnt.Dados_proc.Num_Proc)

                If parcMedicao.RowCount > 0 Then
                    tipoConfigInadimplencia = parcMedicao.Tipo_proc
                End If
            End If

            ' When the template has a quantity confirmation date other than the default Date
            ' value, it takes the earliest such date among all source installments.
            If parcProcInfo.IsColumnNull("DataConfQdade_Proc") = False AndAlso parcProcInfo.DataConfQdade_Proc <> #12:00:00 AM# Then

                parcProcInfo.DataConfQdade_Proc = procParcMnt.ListaParcProc.Select(Function(list) list).Min(Function(x) x.DataConfQdade_Proc)

            End If

            notFiscProc = BuscaDocFiscDaParcela(procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Obra_Proc, procParcMnt.Dados_proc.Num_Proc, numParcs)

            ' When these installments have a fiscal document, the template takes its number and
            ' total value. The date is the earliest DtDocFisc_Proc among source installments whose
            ' DocFiscal_Proc is not empty.
            If notFiscProc.RowCount > 0 Then
                parcProcInfo.DocFiscal_Proc = notFiscProc.GetColumn("NumNfAux_nfe")
                parcProcInfo.VlDocFisc_Proc = notFiscProc.GetColumn("ValorTotNota_nfe")
                parcProcInfo.DtDocFisc_Proc = procParcMnt.ListaParcProc _
                                              .Select(Function(list) list) _
                                              .Where(Function(y) y.DocFiscal_Proc <> "") _
                                              .Min(Function(x) x.DtDocFisc_Proc)

            End If

            ' The category is kept only when every source installment has the same one; otherwise
            ' it stays null from the clearing above.
            If procParcMnt.ListaParcProc.Select(Function(y) y.CategMovFin_Proc).GroupBy(Function(y) y).Count = 1 Then

                parcProcInfo.CategMovFin_Proc = procParcMnt.ListaParcProc.First.CategMovFin_Proc

            End If

            ' Null beneficiaries are set to 0 in the caller's own installments so they can be
            ' grouped, and this change stays on procParcMnt after the call.
            For Each parcela In procParcMnt.ListaParcProc
                If (parcela.IsColumnNull("CodPesNovoBeneficiario_proc")) Then
                    parcela.CodPesNovoBeneficiario_proc = 0
                End If
            Next

            ' With one shared beneficiary, 0 maps back to null and any other code is copied. When
            ' the beneficiaries differ, the template keeps what it took from the first source
            ' installment before this normalization.
            If procParcMnt.ListaParcProc.Select(Function(y) y.CodPesNovoBeneficiario_proc).GroupBy(Function(y) y).Count = 1 Then
                If procParcMnt.ListaParcProc.First.CodPesNovoBeneficiario_proc = 0 Then
                    parcProcInfo.SetColumnNull("CodPesNovoBeneficiario_proc")
                Else
                    parcProcInfo.CodPesNovoBeneficiario_proc = procParcMnt.ListaParcProc.First.CodPesNovoBeneficiario_proc
                End If
            End If

            ' Distinct history texts, one per group in order of first appearance, are joined by
            ' spaces; texts A, B, A give A B.
            parcProcInfo.HistLanc_Proc = Trim(String.Join(" ", procParcMnt.ListaParcProc _
                                         .GroupBy(Function(x) x.HistLanc_Proc) _
                                         .Select(Function(y) New With {.Count = y.Count(), .HistLanc_Proc = y.First.HistLanc_Proc}) _
                                         .Select(Function(k) k.HistLanc_Proc).ToList.ToArray()))

            ' Mid keeps at most the first 500 characters, and an empty joined text becomes null
            ' rather than an empty string.
            If parcProcInfo.HistLanc_Proc <> "" Then
                parcProcInfo.HistLanc_Proc = Mid(parcProcInfo.HistLanc_Proc, 1, 500)
            Else
                parcProcInfo.SetColumnNull("HistLanc_Proc")
            End If

            ' The paid history gets the same merging, 500-character limit and null rule.
            parcProcInfo.HistLancPago_Proc = Trim(String.Join(" ", procParcMnt.ListaParcProc _
                                         .GroupBy(Function(x) x.HistLancPago_Proc) _
                                         .Select(Function(y) New With {.Count = y.Count(), .HistLancPago_Proc = y.First.HistLancPago_Proc}) _
                                         .Select(Function(k) k.HistLancPago_Proc).ToList.ToArray()))

            If parcProcInfo.HistLancPago_Proc <> "" Then
                parcProcInfo.HistLancPago_Proc = Mid(parcProcInfo.HistLancPago_Proc, 1, 500)
            Else
                parcProcInfo.SetColumnNull("HistLancPago_Proc")
            End If

            ' A single source installment keeps its own provisioning flag, while several take the
            ' company setting Valor_cfg. The flag stays -1 when that setting is missing or blank.
            proxProvisParc = parcProcInfo.ProvParc_Proc
            If (procParcMnt.ListaParcProc.Count > 1) Then
                proxProvisParc = -1
                provInfo = BuscarProvisionamentoEmp(parcProcInfo.Empresa_proc)

                If (provInfo.RowCount > 0) Then
                    If (Trim(provInfo.GetColumn("Valor_cfg") & "") <> "") Then
                        proxProvisParc = CInt(provInfo.GetColumn("Valor_cfg"))
                    End If
                End If
            End If

            ' -1 resolves to 1 only when the template has a fiscal document date and some source
            ' installment has one too; otherwise it resolves to 0.
            If (proxProvisParc = -1) Then
                proxProvisParc = 0
                If (parcProcInfo.IsColumnNull("DtDocFisc_Proc") = False) Then
                    If procParcMnt.ListaParcProc.Where(
                    Function(item)
                        Return Not (item.IsColumnNull("DtDocFisc_Proc"))
                    End Function).Count > 0 Then
                        proxProvisParc = 1
                    End If
                End If
            End If

            parcProcInfo.ProvParc_Proc = proxProvisParc

            ' From here parcTotAcrescMedicao is the first installment's value: its share plus the
            ' remainder plus the full DescParc total. That total is also written to the first
            ' installment's DescParc_Proc.
            parcTotAcrescMedicao = CDec(parcTotAcrescMedicao + totalAcrescParcelas)

            ' Each pass starts from CopiarObjeto's result for the template and fills in the values
            ' that differ per installment.
            For i = 0 To qtdeNovasParcelas - 1

                parcProcAux1 = New Parc_ProcInfo

                parcProcAux1 = DirectCast(utilCopia.CopiarObjeto(parcProcInfo), Parc_ProcInfo)

                ' With explicit values, sequence 1 sets the first installment's value and sequence
                ' 2 sets every later one, so the computed split is not used for ValorParc_Proc.
                If (procParcMnt.ListaValoresParcelaPorSequencia.Count > 0) Then
                    If (i = 0) Then

                        parcTotAcrescMedicao = CDec(procParcMnt.ListaValoresParcelaPorSequencia _
                                                    .Select(Function(list) list) _
                                                    .Where(Function(x) x.SequenciaParcela = 1) _
                                                    .First.ValorParcela)
                    End If

                    If (i > 0) Then

                        valorParcelaSimulada = CDec(procParcMnt.ListaValoresParcelaPorSequencia _
                                                    .Select(Function(list) list) _
                                                    .Where(Function(x) x.SequenciaParcela = 2) _
                                                    .First.ValorParcela)
                    End If
                End If

                parcProcAux1.ValorParc_Proc = If(i = 0, parcTotAcrescMedicao, valorParcelaSimulada)
                parcProcAux1.DescParc_Proc = If(i = 0, totalAcrescParcelas, 0)

                ' With explicit surcharge values, every new installment gets the sequence 1 value,
                ' or 0 when that list has no sequence 1 entry. Otherwise the first gets
                ' parcTotDescMedicao and the others get descAcresSimulado.
                If (procParcMnt.ListaValoresAcrecimoParcela.Count > 0) Then
                    Dim valorAcrescimo As Double = 0

                    If (procParcMnt.ListaValoresAcrecimoParcela.FindAll(Function(k) k.SequenciaParcela = 1).Count > 0) Then

                        valorAcrescimo = CDec(procParcMnt.ListaValoresAcrecimoParcela _
                                              .Select(Function(list) list) _
                                              .Where(Function(x) x.SequenciaParcela = 1) _
                                              .First.ValorAcrescimo)

                    End If

                    parcProcAux1.AcrescParc_Proc = valorAcrescimo

                Else
                    parcProcAux1.AcrescParc_Proc = If(i = 0, parcTotDescMedicao, descAcresSimulado)
                End If


                If (obra.RowCount > 0) Then
                    PreencherConfigPgtoBanco(parcProcAux1)
                End If

                ' Numbers run on consecutively from the one found by BuscaNumeroDaParcela. The
                ' installment and all its linked rows share that number.
                parcProcAux1.NumParc_Proc = proxNumParcela

                'Obtem a data de vencimento aumentando um intervalo ao começar
                novaData = DateAdd("d", i * intervalo, dataVencimento)

                ' Due dates step by intervalo days from dataVencimento: with 30 they fall 0, 30
                ' and 60 days after it.
                parcProcAux1.DtVencParc_Proc = Format(DateAdd("d", i * intervalo, dataVencimento), "dd/MM/yyyy")

                ' A due date past the upper limit stops the simulation with a message. Sucesso
                ' stays False, and procParcSimuladas keeps the installments added in earlier
                ' passes.
                If parcProcAux1.DtVencParc_Proc > CDate("31/12/2100") Then
                    resultado.AddMensagem("Data inválida!" & vbCrLf & "A data de vencimento informada mais o intervalo entre as parcelas" & _
                         vbCrLf & "resulta em datas fora do intervalo aceitável pelo sistema.")
                    Return resultado
                End If

                'faz a verificação dos feriados
                novaData = tipoVencimento.RetornaDataUtil(CDate(novaData), tipoValida, procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Obra_Proc, 0)

                ' The payment date is the due date as moved by RetornaDataUtil under tipoValida,
                ' so it can differ from DtVencParc_Proc.
                parcProcAux1.DtPagParc_Proc = Format(CDate(novaData), "dd/MM/yyyy")

                '======================================================
                'Gerar Parcelas Notas Fiscais - Início 
                '======================================================
                If (notFiscProc.RowCount) Then
                    ' A nonzero row count acts as True here. Every new installment is linked to
                    ' the same fiscal document with a percentage of 0.
                    procParcSimuladas.AdicionarNotFiscProc(New Notfisc_ProcInfo() With {.Empresa_proc = notFiscProc.GetColumn("Empresa_nfe"),
                                                                                               .Obra_Proc = procParcMnt.Dados_proc.Obra_Proc,
                                                                                               .Num_Proc = procParcMnt.Dados_proc.Num_Proc,
                                                                                               .NumNfe_Proc = notFiscProc.GetColumn("Num_nfe"),
                                                                                               .NumParc_Proc = proxNumParcela,
                                                                                               .PorcentParcela_proc = 0.0})
                End If

                '======================================================
                'Gerar Parcelas Notas Fiscais - Fim
                '======================================================

                If (parcProcAux1.AcrescParc_Proc <> Nothing) Then

                    ' A surcharge row is added only when the installment's surcharge differs from
                    ' Nothing. It uses descAcrescimo, which is empty when there was no AcrescParc
                    ' total.
                    procParcSimuladas.listaAcrescDesc.Add(New AcrescDesc_ProcInfo() _
                                                 With {.Empresa_acd = procParcMnt.Dados_proc.Empresa_proc,
                                                        .Obra_acd = procParcMnt.Dados_proc.Obra_Proc,
                                                        .NumProc_acd = procParcMnt.Dados_proc.Num_Proc,
                                                        .NumParc_acd = proxNumParcela,
                                                        .Cap_acd = "",
                                                        .Data_acd = Date.Now(),
                                                        .DAtaCad_Acd = Date.Now(),
                                                        .Descricao_acd = descAcrescimo,
                                                        .Modo_acd = AcrescDesc_Proc.ModoAcrescDesc.Parcela,
                                                        .ModoOrigem_Acd = OrigemAcrescimo.Parcela,
                                                        .Tipo_acd = EnumTipoAcresDesc.acrescimo,
                                                        .Valor_acd = parcProcAux1.AcrescParc_Proc,
                                                        .TipoAcrescDesc_acd = AcrescDesc_Proc.TipoAcrescDesc.Outros,
                                                        .DescCompensacao_acd = False,
                                                        .UsrCAd_Acd = usuario})
                End If

                ' acrescMedicaoSimulado is a Double, so Nothing here means 0. Measurement
                ' surcharge rows are added for a nonzero share, and the first installment gets
                ' one whenever there is a total, carrying parcTotValor.
                If (acrescMedicaoSimulado <> Nothing OrElse (i = 0 AndAlso totalAcrescMedicaoParcelas > 0)) Then

                    procParcSimuladas.listaAcrescDescMedicao.Add(New AcresDescMedicaoInfo() With {.Empresa_Acd = procParcMnt.Dados_proc.Empresa_proc,
                                                                                                 .Contrato_Acd = procParcMnt.Dados_proc.Contrato_Proc,
                                                                                                 .CodMed_Acd = procParcMnt.Dados_proc.CodMed_Proc,
                                                                                                 .Modo_Acd = AcrescDesc_Proc.ModoAcrescDesc.Parcela,
                                                                                                 .Tipo_Acd = AcrescDesc_Proc.TipoAcrescDesc.Outros,
                                                                                                 .Valor_Acd = If(i = 0, parcTotValor, acrescMedicaoSimulado),
                                                                                                 .NumProc_Acd = procParcMnt.Dados_proc.Num_Proc,
                                                                                                 .NumParc_Acd = proxNumParcela})
                End If

                ' A measurement code other than Nothing gives each new installment a matching
                ' measurement record. It mirrors the installment's dates, value and adjustments,
                ' with status ContasAPagar.
                If (procParcMnt.Dados_proc.CodMed_Proc <> Nothing) Then
                    procParcSimuladas.AdicionarParcProcMedicao(New ParcProcMedicaoInfo() With {.Empresa_Proc = procParcMnt.Dados_proc.Empresa_proc,
                                                                                               .Contrato_Proc = procParcMnt.Dados_proc.Contrato_Proc,
                                                                                               .CodMed_Proc = procParcMnt.Dados_proc.CodMed_Proc,
                                                                                               .Num_Proc = procParcMnt.Dados_proc.Num_Proc,
                                                                                               .NumParc_Proc = proxNumParcela,
                                                                                               .DtVencParc_Proc = parcProcAux1.DtVencParc_Proc,
                                                                                               .DtPagParc_Proc = parcProcAux1.DtPagParc_Proc,
                                                                                               .ChqNome_Proc = parcProcAux1.ChqNome_Proc,
                                                                                               .ValorParc_Proc = parcProcAux1.ValorParc_Proc,
                                                                                               .Tipo_proc = tipoConfigInadimplencia,
                                                                                               .AcrescParc_Proc = parcProcAux1.AcrescParc_Proc,
                                                                                               .DescParc_Proc = parcProcAux1.DescParc_Proc,
                                                                                               .Status_proc = GerProcessoPagamento.StatusParcela.ContasAPagar})
                End If


                ' The installment is added after its linked rows, all of them keyed by the same
                ' number.
                procParcSimuladas.AdicionarParcProc(parcProcAux1)

                proxNumParcela = proxNumParcela + 1
            Next

            ' Sucesso is set only here, after every installment was built.
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            ' Throw alone rethrows the exception with its original stack trace.
            Throw
        End Try
    End Function


End Class
