' Private helpers that turn the contract discounts (retentions) attached to a measurement into
' separate discount payment processes, plus a query for a measurement's readjustment total.
' MontarListaProcessosDescontosVinculadosNF prorates each discount by one process's share of the
' measurement and hands the result to MontarListaProcessosDescontosVinculadosMedicao. That method
' builds one process per qualifying discount and calls RetornarDataPagamentoProcVinculado for each
' due date. Callers that split a measurement must call the NF variant once per process and reuse
' the same ByRef numUltDesconto, impGerados and numProcessos. That keeps discount numbers
' sequential and lets the last process absorb rounding residue.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Interfaces
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Fiscal.Classes
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports System.Text


Partial Public Class GerProcessoPagamentoSimplificado


#Region " Métodos Privados "

    ''' <summary>
    ''' Each discount that survives the filters becomes its own ProcessoPagamento, with one item,
    ''' one parcel, one discount entry and links to the measurement's SI items. numUltDesconto is
    ''' read on entry and written back only after the loop finishes. For example, with 4 on entry
    ''' and three qualifying discounts, the discounts are numbered 5, 6 and 7, and the caller gets 7
    ''' back. If an exception occurs, the caller's counter is left unchanged.
    ''' </summary>
    Private Function MontarListaProcessosDescontosVinculadosMedicao(processoMed As ProcessoPagamento, listaDescontosVinculado As List(Of DescontosContratoInfo), ByRef numUltDesconto As Integer, tipoItemMedicao As TipoItemContrato, gerarRetencoesPeloValorDaNF As Boolean, descontosNF As Boolean) As List(Of ProcessoPagamento)

        Dim listaProcDesc As New List(Of ProcessoPagamento)
        Dim procDesc As New ProcessoPagamento
        Dim gerCodServico As New GerCodigoServicos

        Try

            Dim procCompTemp As New GerProcessoPagamento
            Dim procAux As New ProcessoPagamento
            Dim gerObra As New GerObras
            Dim obraInfo As New Obras
            Dim gerInsumosGeral As New GerInsumosGeral
            Dim dadosProcInfoAux As New Dados_ProcInfo
            Dim dadosProcParamInfoAux As New DadosProcParamInfo
            Dim parcProcInfoAux As New Parc_ProcInfo
            Dim itensProcessoAux As New ItensProcessoPagamento
            Dim acrescDescProcInfoAux As New AcrescDesc_ProcInfo
            Dim codigoImpostoInfoAux As New CodigoImpostoInfo

            Dim numBanco As Integer
            Dim contaCorrente As String = String.Empty
            Dim insumo As InsumosGeral
            Dim tipoRetencao As Byte
            Dim configUau As New GerConfiguracoesUAU
            Dim retencoesOBN As String
            Dim ultimoDesconto As Integer
            Dim codFiscPadraoObra As String = String.Empty
            Dim operacao As Byte = EnumOperacao.Pagar
            Dim contCompTemp As New GerContratos
            Dim dataFimContrato As Date
            Dim dataFiscalMed As Date
            Dim dataPagamentoDesconto As Date
            Dim validaFeriado As Byte
            Dim dataEmissao As String = ""
            Dim valorNF As Double
            Dim serieNF As String = ""
            Dim dtSaidaNF As Date

            Dim nf As New NotasFiscaisEnt
            Dim tipoDesconto As Byte
            Dim vincDocFiscProcMed As Boolean
            Dim numNF As Integer = 0
            Dim dataAtual As Date

            obraInfo = gerObra.ConsultarObras(processoMed.Dados_proc.Empresa_proc, processoMed.Dados_proc.Obra_Proc)

            If obraInfo.RowCount > 0 Then
                numBanco = obraInfo.NumeroBancoPg_obr
                contaCorrente = obraInfo.ContaBancoPg_obr
                ' VB's And binds tighter than Or. The obra's fiscal code is therefore used for
                ' every obra type except type 5, where it is used only when it differs from the
                ' obra's own code.
                If obraInfo.TipoObra_obr = 5 And obraInfo.Fisc_obr <> obraInfo.Cod_obr Or Not obraInfo.TipoObra_obr = 5 Then
                    codFiscPadraoObra = obraInfo.Fisc_obr
                End If
                validaFeriado = obraInfo.ValidaFeriado_Obr
            End If

            ' Service measurements read the service NF and all other item types read the material
            ' NF. When neither is present, numNF stays 0 and no NF data is loaded.
            If tipoItemMedicao = TipoItemContrato.Servico Then
                If Not IsNothing(processoMed.NotaFiscProcMedicaoServico) Then
                    numNF = processoMed.NotaFiscProcMedicaoServico.NumNfe_Proc
                End If
            Else
                If Not IsNothing(processoMed.NotaFiscProcMedicaoMaterial) Then
                    numNF = processoMed.NotaFiscProcMedicaoMaterial.NumNfe_Proc
                End If
            End If

            If Not numNF = 0 Then
                nf.LoadByPrimaryKey(processoMed.Dados_proc.Empresa_proc, numNF)

                If nf.RowCount > 0 Then
                    dataEmissao = nf.DataEmis_nfe
                    ' Output date, series and total are taken only when the NF must be linked to
                    ' the discount processes. Otherwise serieNF stays empty, which later prevents
                    ' the Notfisc link.
                    If descontosNF Or processoMed.vincularDocFiscalTodosProcesso Then
                        dtSaidaNF = nf.DataSaiEnt_nfe
                        serieNF = nf.NumNfAux_nfe
                        valorNF = nf.ValorTotNota_nfe
                    End If
                End If
            End If

            dataAtual = Now
            ' Formatting to dd/MM/yyyy and assigning back to a Date drops the time of day, so the
            ' base payment date is today at midnight.
            dataFiscalMed = dataAtual.ToString("dd/MM/yyyy")

            retencoesOBN = configUau.ConsultaConfigEmpresa(processoMed.Dados_proc.Empresa_proc, "WProvisionamento", "")

            ' The WProvisionamento setting maps "0" and "1" directly, and any other value,
            ' including empty, becomes retention type 2. The result is passed to every parcel
            ' built below.
            If retencoesOBN = "0" Then
                tipoRetencao = 0
            ElseIf retencoesOBN = "1" Then
                tipoRetencao = 1
            Else
                tipoRetencao = 2
            End If

            dataFimContrato = contCompTemp.ConsultarContratoPorChave(processoMed.Dados_proc.Empresa_proc, processoMed.Dados_proc.Contrato_Proc).DtFim_cont

            ultimoDesconto = numUltDesconto

            For Each itemDesc As DescontosContratoInfo In listaDescontosVinculado

                ' In retentions-by-NF-value mode, only service-code or nature discounts
                ' originating from the NF are kept. In any other mode, every discount goes on to
                ' the value check.
                If gerarRetencoesPeloValorDaNF Then
                    If (itemDesc.TipoDesconto = EnumTipoImposto.CodigoServico Or itemDesc.TipoDesconto = EnumTipoImposto.Natureza) And itemDesc.OrigemDesconto = EnumOrigemDesconto.NotaFiscal Then
                        vincDocFiscProcMed = True
                    Else
                        vincDocFiscProcMed = False
                    End If
                Else
                    vincDocFiscProcMed = True
                End If

                If vincDocFiscProcMed Then
                    ' A discount is kept only if its value rounded to 2 decimals is positive and
                    ' it either reaches the tax code's minimum retention or originates from the
                    ' NF. A 0.004 discount rounds to 0.00 and is dropped whatever its origin.
                    If Not (MetodosGerais.Round(itemDesc.ValorImposto, 2, MidpointRounding.AwayFromZero) > 0 And (gerCodServico.VerificarDescontoMaiorValorMinimoRetencao(processoMed.Dados_proc.Empresa_proc, itemDesc.CodigoImp, MetodosGerais.Round(itemDesc.ValorImposto, 2, MidpointRounding.AwayFromZero)) Or itemDesc.OrigemDesconto = EnumOrigemDesconto.NotaFiscal)) Then
                        vincDocFiscProcMed = False
                    End If
                End If

                If vincDocFiscProcMed Then

                    procDesc = New ProcessoPagamento()
                    dadosProcInfoAux = New Dados_ProcInfo()
                    dadosProcParamInfoAux = New DadosProcParamInfo
                    parcProcInfoAux = New Parc_ProcInfo
                    itensProcessoAux = New ItensProcessoPagamento
                    acrescDescProcInfoAux = New AcrescDesc_ProcInfo()

                    'Incremente os descontos
                    ultimoDesconto = ultimoDesconto + 1

                    'Busca insumo padrão
                    insumo = gerInsumosGeral.ConsultarInsumosGeralPorChave(itemDesc.ItemProcesso)

                    'Monta info do processo
                    dadosProcInfoAux = procCompTemp.MontarDadosProc(processoMed.Dados_proc.Empresa_proc, 0, processoMed.Dados_proc.Obra_Proc, processoMed.Dados_proc.User_Proc, itemDesc.CodFornecedor, Date.Now, Processo.Desconto, operacao, "E", codFiscPadraoObra, "Null", processoMed.Dados_proc.CodMed_Proc, processoMed.Dados_proc.Contrato_Proc, 0, 0)

                    ' Process number 0 and type Processo.Desconto are passed to MontarDadosProc,
                    ' with the measurement's company, obra, user, contract and measurement code.
                    ' The supplier comes from the discount itself.
                    procDesc.Dados_proc = dadosProcInfoAux

                    'Monta info dos parametros do processo de desconto
                    tipoDesconto = If(descontosNF, itemDesc.TipoDesconto, ConverteTipoDescontoParaTipoImposto(itemDesc.TipoDesconto))

                    ' NF discounts keep their own type and pass their tax code. Other discounts
                    ' have their type converted to a tax type and pass tax code 0.
                    dadosProcParamInfoAux = procCompTemp.MontarDadosProcParam(processoMed.Dados_proc.Empresa_proc, processoMed.Dados_proc.Obra_Proc, 0, False, tipoDesconto, itemDesc.Taxa, "", False, False, 0, 0, 0, 0, 0, itemDesc.CodCsf, 0, String.Empty, -1, -1, String.Empty, 0, 0, False, If(descontosNF, itemDesc.CodigoImp, 0))

                    procDesc.DadosProcParam = dadosProcParamInfoAux

                    If descontosNF Or processoMed.vincularDocFiscalTodosProcesso Then
                        procDesc.vincularDocFiscalTodosProcesso = True
                    End If

                    'Monta o itens do processo
                    itensProcessoAux.Itens_proc = procCompTemp.MontarItensProc(processoMed.Dados_proc.Empresa_proc, processoMed.Dados_proc.Obra_Proc, 0, itemDesc.ItemProcesso, -1, 1, itemDesc.ValorImposto, itemDesc.Cap, insumo.Unid_ins, 0, insumo.CategMovFin_ins)

                    ' Items of service measurements are flagged 2 and all others 1. The item above
                    ' was built with the unrounded discount value, before the rounding below.
                    itensProcessoAux.tipoItem = If(tipoItemMedicao = TipoItemContrato.Servico, 2, 1)

                    'Adiciona o item ao processo
                    procDesc.AdicionarItensProcesso(itensProcessoAux)

                    ' The measurement date is the base date and the contract end date is used for
                    ' PIS. The NF emission date may replace the base depending on the payment
                    ' type, as computed in RetornarDataPagamentoProcVinculado.
                    dataPagamentoDesconto = RetornarDataPagamentoProcVinculado(processoMed.Dados_proc.Empresa_proc, processoMed.Dados_proc.Obra_Proc, dataFiscalMed, dataFimContrato, itemDesc.TipoDesconto, itemDesc.VencimentoDesconto, validaFeriado, itemDesc.TipoPagto, dataEmissao, processoMed.Dados_proc.User_Proc)

                    'Calcula arredondando o valor do desconto por causa da precisão dos campos
                    itemDesc.ValorImposto = FormatNumber(itemDesc.ValorImposto, 2)

                    'ATENÇÃO: CAMPO parcProcInfoAux.DtPagtoReal_parc ESTÁ VAZIO. MANTER ASSIM, NÃO COLOCAR NADA !!!!!
                    parcProcInfoAux = procCompTemp.MontarParcProc(processoMed.Dados_proc.Empresa_proc, processoMed.Dados_proc.Obra_Proc, 0, 1, dataPagamentoDesconto, dataPagamentoDesconto, itemDesc.ValorImposto, tipoRetencao, valorNF, 0, numBanco, contaCorrente, String.Empty, 0, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, 0, String.Empty, itemDesc.ChqNominal, 0, 0, 0, serieNF, String.Empty, String.Empty, codFiscPadraoObra, String.Empty, String.Empty, itemDesc.CodigoCmf, obraInfo.ConvenioBancoPg_obr, itemDesc.HistLancPagar, itemDesc.HistLancPago, False, dtSaidaNF)

                    ' The parcel is number 1, with due date and payment date both set to the
                    ' computed discount date. It carries the NF total, series and output date when
                    ' they were loaded, plus the obra's bank, account and agreement.
                    procDesc.AdicionarParcProc(parcProcInfoAux)

                    'Retorna as parcelas de medição se a medição for parcelada
                    AdicionarParcelasMedicao(procDesc)

                    ' Se a serie da NF é diferente de nulo e considerar as documentaçoes para todos os processos, adicionar Notfisc
                    If serieNF <> String.Empty And procDesc.vincularDocFiscalTodosProcesso Then
                        ' The link uses the same numNF read earlier, with process number 0 and
                        ' parcel 1.
                        procDesc.listaNotFiscProc.Add(New Notfisc_ProcInfo With {.Empresa_proc = processoMed.Dados_proc.Empresa_proc, .Obra_Proc = processoMed.Dados_proc.Obra_Proc, .NumNfe_Proc = numNF, .Num_Proc = 0, .NumParc_Proc = 1})
                    End If

                    'Monta o acrescimo/desconto do processo
                    acrescDescProcInfoAux = procCompTemp.MontarAcrescDescProc(processoMed.Dados_proc.Empresa_proc, processoMed.Dados_proc.Obra_Proc, ultimoDesconto, 0, 1, AcrescDesc.Desconto, TipoAcrescDesc.Dinheiro, itemDesc.DescricaoDesconto, itemDesc.ValorImposto, dataPagamentoDesconto, itemDesc.Cap, 0, 1, 0, processoMed.Dados_proc.User_Proc, 1, Date.Now, itemDesc.HistLancPagar, 1, False)

                    ' The discount entry is numbered with the running ultimoDesconto. It is also
                    ' registered as a measurement discount for the same contract and measurement
                    ' code.
                    procDesc.AdicionarDescontoProcesso(acrescDescProcInfoAux)

                    procDesc.AdicionarAcrescDescMedicaoProcesso(PreencherInfoDescontosMedicao(acrescDescProcInfoAux, procDesc.Dados_proc.Contrato_Proc, procDesc.Dados_proc.CodMed_Proc))

                    'Monta o item do código de imposto do processo
                    codigoImpostoInfoAux = procCompTemp.MontarCodigoImposto(itemDesc.TipoPagto)

                    'Adiciona o codigo_imposto do processo
                    procDesc.AdicionarCodigoImposto(codigoImpostoInfoAux)

                    'Vincula a medição
                    For Each procMedItemVinc As ItensProcessoPagamento In processoMed.ListaItensProcesso
                        ' Every SI item of every measurement item is linked, so each discount
                        ' process points back to the whole measurement rather than to the one item
                        ' that generated it.
                        procDesc.listaProcVinc.AddRange(procMedItemVinc.ListaItemProcSi.AsEnumerable().Select(Function(x) New ProcVincInfo With {.Empresa = x.Empresa_item, .NumProc = 0, .NumSi = x.Num_item, .CodNaturezaSi = x.ItensEnt_item, .ContaCodigoSi = x.Contrato_item, .ObraSi = x.Obra_item, .ItemSi = x.ItensCont_Item}).ToList())
                    Next

                    ' The net total equals the single discount value rounded to 2 decimals, since
                    ' the process has no other items.
                    procDesc.TotalLiquidoProcesso = FormatNumber(itemDesc.ValorImposto, 2)

                    'Passa a referência para a origem do desconto
                    procDesc.OrigemDesconto = If(String.IsNullOrEmpty(itemDesc.OrigemDesconto), -1, MetodosGerais.Dbl(itemDesc.OrigemDesconto))
                    procDesc.CodigoDescrDesconto = String.Format("{0} - {1}", itemDesc.CodigoDesconto, itemDesc.DescricaoDesconto)

                    listaProcDesc.Add(procDesc)

                End If

            Next

            numUltDesconto = ultimoDesconto

            Return listaProcDesc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Called once per process when a measurement is split into qtdProcessos processes.
    ''' numProcessos counts the calls made so far, and impGerados accumulates "code;value" strings
    ''' per tax code across calls. Each discount is scaled by this process's share of totalMedicao.
    ''' On the last call, each discount is corrected so the shares add up to the original value. For
    ''' example, 100.00 split into three equal processes gives 33.33, 33.33 and then 33.34.
    ''' </summary>
    Private Function MontarListaProcessosDescontosVinculadosNF(totalMedicao As Double, processo As ProcessoPagamento, listaDescontosNF As List(Of DescontosContratoInfo), ByRef numUltDesconto As Integer, ByRef impGerados As List(Of String), ByRef numProcessos As Integer, qtdProcessos As Integer) As List(Of ProcessoPagamento)

        Dim listaDescontosProcessos As New List(Of DescontosContratoInfo)
        Dim listaProcDesc As New List(Of ProcessoPagamento)
        Dim utilitario As New Utilitarios.CopiarObjetoUtil

        Try

            Dim ratear As Boolean
            Dim impGerado As String()
            Dim valorResiduo As Double = 0
            Dim i As Integer = 0
            Dim impImpGerado As String = ""
            Dim indexImp As Integer = 0

            ' Incremented before use, so the first call sees 1 and the call where it equals
            ' qtdProcessos is treated as the last.
            numProcessos = numProcessos + 1

            For Each desc As DescontosContratoInfo In listaDescontosNF
                ' Discounts are deep-copied so the prorated values never overwrite the caller's
                ' list, which is reused on the next call with the full values.
                listaDescontosProcessos.Add(CType(utilitario.CopiarObjeto(desc), DescontosContratoInfo))
            Next

            ' This process's gross value is the sum of quantity times unit price over its items.
            Dim totalProcesso As Double = processo.ListaItensProcesso.Sum(Function(x) x.Itens_proc.QtdeProc_Item * x.Itens_proc.ValUnitProc_Item)

            For Each itemDescProc As DescontosContratoInfo In listaDescontosProcessos

                ' Holds the full, unprorated discount value, needed for the residue on the last
                ' process.
                valorResiduo = itemDescProc.ValorImposto
                ' Share = process total / measurement total. For example, a 300 process in a 1,000
                ' measurement gets 30% of a 50.00 discount, which is 15.00.
                itemDescProc.ValorImposto = FormatNumber(((totalProcesso / totalMedicao) * itemDescProc.ValorImposto), 2)

                ratear = False

                'Se já existir o imposto na lista impGerado, somar o valor.
                i = 0
                For Each imp As String In impGerados
                    impGerado = imp.Split(";")
                    If impGerado(0) = itemDescProc.CodigoImp Then
                        ' Str writes the number with a period and a leading space. The period is
                        ' replaced by a comma before CDbl, so the stored text is parsed with a
                        ' comma as the decimal separator.
                        impImpGerado = impGerado(0) + ";" + Str(CDbl(impGerado(1).Replace(".", ",")) + itemDescProc.ValorImposto)
                        indexImp = i
                        ratear = True
                    End If
                    i += 1
                Next

                If Not impImpGerado = "" Then
                    ' When the tax code appears more than once, the last matching entry is the one
                    ' replaced with the new accumulated sum.
                    impGerados.Item(indexImp) = impImpGerado
                    impImpGerado = ""
                    indexImp = 0
                End If

                'Se não encontrar, adicionar o imposto e o valor.
                If ratear = False Then
                    ' First process for this tax code: its prorated value starts the accumulated
                    ' total.
                    impGerados.Add(itemDescProc.CodigoImp + ";" + Str(itemDescProc.ValorImposto))
                End If

                'Verificar se existem alguma diferença nos processos gerados.
                If numProcessos = qtdProcessos Then
                    For Each imp As String In impGerados
                        impGerado = imp.Split(";")
                        If impGerado(0) = itemDescProc.CodigoImp Then
                            'Caso exista a diferença, adicionar ao desconto de mesmo código de imposto do último processo gerado.
                            itemDescProc.ValorImposto = FormatNumber(itemDescProc.ValorImposto + (valorResiduo - CDbl(impGerado(1).Replace(".", ","))), 2)
                        End If
                    Next
                End If

            Next

            ' Passes in retentions-by-NF mode off and NF-discount mode on. Every prorated discount
            ' therefore still faces the value and minimum checks, keeps its own type and tax code,
            ' and is linked to the NF.
            listaProcDesc = MontarListaProcessosDescontosVinculadosMedicao(processo, listaDescontosProcessos, numUltDesconto, TipoItemContrato.Servico, False, True)
            Return listaProcDesc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The result is never earlier than dataBase. It is also never earlier than today plus the
    ''' configured anticipation days, unless the user holds the FIDATAPROC permission.
    ''' </summary>
    Private Function RetornarDataPagamentoProcVinculado(empresa As Short, obra As String, dataBase As Date, dataFimContrato As Date, tipoDesconto As Byte, tipoVencimento As String, tipoValidacaoFeriado As Byte, tipoPagamento As Byte, dataEmisaoNF As String, usuario As String) As Date

        Dim geraTipoVenc As New GerTipoVencimento
        Dim validar As New Comp.Seguranca.ValidadePermissao
        Try

            ' The due-date rule comes from the discount's vencimento type. Each branch below
            ' passes it to ProximaData with the obra's holiday rule.
            Dim tipoVencInfo As TipoVencInfo = geraTipoVenc.ConsultarTipoVencimentoPorChave(tipoVencimento).GetInfoData
            Dim dataPagamentoDesconto As Date
            Dim gerPermissoes As New GerPermissoes
            Dim gerConfigUAU As New GerConfiguracoesUAU

            If tipoDesconto = EnumTipoImposto.PIS Then
                ' PIS is due relative to the contract end date instead of the measurement date.
                dataPagamentoDesconto = geraTipoVenc.ProximaData(dataFimContrato, tipoVencInfo, True, tipoValidacaoFeriado, empresa, obra)
            Else
                'Verifica se o tipo de pagamento é de baixa por Notas Fiscais para checar
                'a data de pagamento do desconto
                dataPagamentoDesconto = dataBase
                ' Only when the payment type is one payment for several NFs and an emission date
                ' is known does that date replace the base date.
                If tipoPagamento = EnumPagamento.UmPagamentoPorVariasNF And Not String.IsNullOrEmpty(dataEmisaoNF) Then
                    dataPagamentoDesconto = dataEmisaoNF
                End If

                'Passa a referência da data base do pagamento e o tipo de dia de vencimento para definir a data correta
                dataPagamentoDesconto = geraTipoVenc.ProximaData(dataPagamentoDesconto, tipoVencInfo, True, tipoValidacaoFeriado, empresa, obra)
            End If


            ' The computed date is moved to a working day using the obra's holiday rule.
            dataPagamentoDesconto = geraTipoVenc.RetornaDataUtil(dataPagamentoDesconto, tipoValidacaoFeriado, empresa, obra, 0)

            ' A due date from an earlier reference, such as the contract end date or NF emission,
            ' is pulled forward to the base date.
            If dataPagamentoDesconto < dataBase Then
                dataPagamentoDesconto = dataBase
            End If

            '-Validar o tempo de antecipação--
            Dim configQtdDiasAntecip As String = gerConfigUAU.ConsultaConfigEmpresa(empresa, "WNAntecipProc", "")
            ' WNAntecipProc holds a minimum number of days ahead; an empty value disables the
            ' check. Its value must parse as a number, or Double.Parse throws.
            If configQtdDiasAntecip.Length > 0 AndAlso Not gerPermissoes.UsuarioPossuiPermissao(usuario, empresa, obra, "FIDATAPROC", EnumPermissaoUAU.OPERAR_E_PRIVILEGIOS).TemPermissao Then
                ' With 5 days configured and today being the 10th, the floor is the 15th, moved to
                ' a working day, with any time of day dropped.
                Dim dataAntecip As Date = geraTipoVenc.RetornaDataUtil(Date.Parse(DateAdd("d", Double.Parse(configQtdDiasAntecip), Date.Now).ToString("dd/MM/yyyy")), tipoValidacaoFeriado, empresa, obra, 0)
                If dataPagamentoDesconto < dataAntecip Then
                    dataPagamentoDesconto = dataAntecip
                End If
            End If

            Return dataPagamentoDesconto

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna o valor do acréscimo de uma medição
    ''' </summary>
    ''' <param name="empresa">Empresa onde foi gerada a medição</param>
    ''' <param name="contrato">Número o contrato</param>
    ''' <param name="medicao">Número da medição</param>
    Private Function RetornarValorAcrescimoMedicao(empresa As Short, contrato As Integer, medicao As Integer, Optional itensMedicao As String = "") As Double

        Dim itensMedicaoInfo As New ItensMedicao
        Dim sqlBuffer As New StringBuilder

        Try

            sqlBuffer.Append(String.Format("Select COALESCE(SUM(Reaj_item),0) Reaj_item
                           FROM ItensMedicao
                          WHERE Empresa_item = {0}
                            AND Contrato_item = {1}
                            AND CodMed_item = {2} ", empresa, contrato, medicao))

            If Not String.IsNullOrEmpty(itensMedicao) Then
                ' Each comma-separated entry is trimmed and parsed as Long, so "3, 7" becomes
                ' "3,7". A non-numeric entry throws FormatException before the query runs.
                Dim itensValidos As String = String.Join(",", itensMedicao.Split(","c).Select(Function(item) Long.Parse(item.Trim())))
                sqlBuffer.AppendLine(String.Format(" AND ItensCont_Item IN ({0})", itensValidos))
            End If

            ' The single aggregate row is loaded into the ItensMedicao object and read back
            ' through its Reaj_item column.
            itensMedicaoInfo.loadDefaultView(sqlBuffer.ToString)

            Return itensMedicaoInfo.Reaj_item

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
