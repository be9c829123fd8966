' Builds the payer-facing message lines of a boleto by filling placeholder templates and splitting
' them into rows of a fixed width. MontarMensagemDoBoletoSacado reads template rows either from
' the messages already stored for a boleto or from the configured message set. It replaces each
' bracketed placeholder with sale, parcel, obra, discount, competência and antecipation data, then
' appends the results after the MensagemSacado entries it received. For each template row it looks
' up the obra, the parcel type, the last readjusted parcel and the custas taxes. Discount
' templates fan out into one entry per discount.
Imports Talledex.UAU.Comp.Biblioteca
Imports Talledex.UAU.Comp.Boletos.GerBoleto_Dto
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.DAL.ImportacaoEconet
Imports UAU.BoletoRegistroOnline.Service.API.Client.Interface.Models
Imports UAU.BoletoRegistroOnline.Service.API.Client.Interface.Requests.RegistroOnline.Boleto

Namespace Boletos
Partial Public Class GerBoleto

    ''' <summary>
    ''' Returns a new MensagensBoleto whose ArrayMensagemSacado holds the incoming entries, followed
    ''' by one or more entries per template row in template order. When mensagemGravadaNoBanco is
    ''' true, the rows saved for the boleto identified by banco and seuNumero are used. Otherwise
    ''' the rows configured for codEmpresa, banco, tipoCobranca and numMensagem are used.
    ''' qtdeCaracterLinha is the width of each produced line and must be positive for the wrapping
    ''' loops to end. truncaMensagemSacado cuts each filled message to that width instead of
    ''' wrapping it.
    ''' </summary>
    Public Function MontarMensagemDoBoletoSacado(ByVal codEmpresa As Short,
                                                 ByVal codObra As String,
                                                 ByVal numVenda As Integer,
                                                 ByVal numParcela As Integer,
                                                 ByVal numParcelaGer As Integer,
                                                 ByVal valorResiduo As Double,
                                                 ByVal tipoParcela As String,
                                                 ByVal valorTaxaBoleto As Double,
                                                 ByVal numTotalParcela As Integer,
                                                 ByVal valorMulta As Double,
                                                 ByVal valorJuros As Double,
                                                 ByVal dataVencimento As Date,
                                                 ByVal valorDescontoAntecipado As Double,
                                                 ByVal banco As Short,
                                                 ByVal tipoCobranca As Byte,
                                                 ByVal numMensagem As Byte,
                                                 ByVal valorParcela As Double,
                                                 ByVal mensagemBoleto As GerBoleto.MensagensBoleto,
                                                 ByVal mensagemGravadaNoBanco As Boolean,
                                                 ByVal seuNumero As String,
                                                 ByVal obsParcelaDeCusta As String,
                                                 ByVal qtdeCaracterLinha As Integer,
                                                 ByVal truncaMensagemSacado As Boolean,
                                                 ByVal valorDescontoCondicional As String,
                                                 ByVal dataLimiteDescontoCondicional As String,
                                                 ByVal competencia As String,
                                                 ByVal codCliente As String) As GerBoleto.MensagensBoleto
        Dim valorCustasImposto As Double    'valor total das custas quando NExecutaAjustes_crc
        Dim mensagensBoletoRetorno As MensagensBoleto
        Dim MensagensDoBoletoSacado As New GerBoleto.MensagensBoleto
        Dim mensagemDescontos As MensagemSacado
        Dim rsMensagem As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim msg_boleto As String = String.Empty
        Dim descr_obr As String = String.Empty
        Dim descr_parc As String = String.Empty
        Dim gerObras As New GerObras
        Dim repObras As Talledex.UAU.Repositorio.Obras = New Talledex.UAU.Repositorio.Obras
        Dim gerParcelasReceber As New GerContasReceber
        Dim repParcelasReceber As Talledex.UAU.Repositorio.ContasReceber = New Talledex.UAU.Repositorio.ContasReceber
        Dim gerCustas As New GerCustas
        Dim repCustasTipo As Talledex.UAU.Repositorio.CustasTipo = New Talledex.UAU.Repositorio.CustasTipo
        Dim gerParcelas As New GerModeloVenda
        Dim repParcelas As Talledex.UAU.Repositorio.Parcelas = New Talledex.UAU.Repositorio.Parcelas
        'Pegar temoros de impostos das custas que tiveram valores na emissao do boleto
        Dim msgCustasImposto As String = String.Empty   'msg do valor do campo CustasValor (codigo/sequencia/codigo da parcela (sy_crc)/codigo custa imposto)
        Dim msgCustasImpostoDescr As String = String.Empty  'msg do descr da custa de imposto (codigo/sequencia/codigo da parcela (sy_crc)/Descr_Ctp)
        Dim numParcelaGerCustasImposto As String = String.Empty 'msg da parcela original das custas de imposto (codigo/sequencia/codigo da parcela (sy_crc)/cod_orig) (pc)
        ' Parallel arrays split from the three custas/discount strings; the same index d is read
        ' from all three, so they need the same number of items.
        Dim arrayDescontos, arrayValoresDescontos, arraySequenciaDesconto As String()
        Dim msgDescontos As String
        Dim d As Integer
        ' Counts the wrapped chunks of the current message and becomes the last segment of
        ' NumeroOrdenacao.
        Dim x As Integer = 0
        Dim valor As String = String.Empty
        Dim dsl As UAUADODB.Recordset = New UAUADODB.Recordset

        Try
            'pegar todas as mensagens que estao cadastradas para o numero e tipo de mensagem
            'como esse metodo ira inserir mensagens nos demonstrativo de boleto de demonstrativo de boleto tenho que informar o segundo parametro 
            'pois este metodo consulta a instrucao de demonstrativo deboleto principal (todas menos a2), ou de antecipacao (A2), e de custas (A3)
            'include_boleto_detalhe indica se a consulta é para inserir instrucao no demonstrativo de boleto principal(true) ou no demonstrativo de antecipacao ou custas(false)

            'Começa carregando a lista de banco de dados do Dto para ter a array de MensagemSacado nele, pois não pode inicializar o objeto no Dto .
            'Essa lista no dto é carregada com o que virá do sistema.

            If mensagemBoleto.ArrayMensagemSacado Is Nothing Then
                ' A zero-length array has GetUpperBound(0) = -1, so the first ReDim Preserve below
                ' grows it to exactly one slot.
                MensagensDoBoletoSacado.ArrayMensagemSacado = Array.CreateInstance(GetType(GerBoleto.MensagemSacado), 0)
            Else
                ' ReDim Preserve allocates a new array on every append, so the caller's
                ' mensagemBoleto.ArrayMensagemSacado keeps its original entries and only the
                ' returned object sees the added ones.
                MensagensDoBoletoSacado.ArrayMensagemSacado = mensagemBoleto.ArrayMensagemSacado
            End If

            If mensagemGravadaNoBanco = True Then
                rsMensagem = ConsultarBoletoMensagemDetalhe(banco, seuNumero).DefaultView
            Else
                rsMensagem = ConsultarMensBoletoDetalhe(codEmpresa, banco, tipoCobranca, numMensagem).DefaultView
            End If


            ' Each template row is filled and emitted on its own; the obra, parcel-type and
            ' last-readjusted-parcel lookups are repeated for every row.
            While Not rsMensagem.EOF

                ' Every Replace below uses CompareMethod.Text, so placeholders match regardless of
                ' letter case.
                msg_boleto = rsMensagem.Fields("Mensagem").Value

                'Substitui no texto da mensagem os parametros de parcela, obra, valor.
                msg_boleto = Replace(msg_boleto, "[Obra]", codObra, , , CompareMethod.Text)

                repObras = gerObras.ConsultarObraChave(codEmpresa, codObra)
                descr_obr = RemoverCRLFMensagem(repObras.Descr_obr, False)
                msg_boleto = Replace(msg_boleto, "[Descr. da Obra]", descr_obr, , , CompareMethod.Text)

                msg_boleto = Replace(msg_boleto, "[Nº Venda]", CStr(numVenda), , , CompareMethod.Text)

                '20/02/2025 numero da parcela contem o numero da parcela de contas a receber, entao pode ser a parcela principal ou parcela de custas.
                'Existe o numParcelaGer que é a PcR, que é gravado no boleto.
                msg_boleto = Replace(msg_boleto, "[Nº da Parcela]", CStr(numParcela), , , CompareMethod.Text)

                '14/05/2016 - Adicionado o valor do resíduo para aparecer no boleto
                msg_boleto = Replace(msg_boleto, "[Resíduo]", CStr(valorResiduo), , , CompareMethod.Text)

                ' Tipo "1" is handled as a custas parcel: its description comes from the custas
                ' type linked to the receivable through NumCtp_prc. Any other code is looked up
                ' directly as a parcel type.
                If tipoParcela = "1" Then
                    'caso seja uma parcela de custa, chama a consulta de contas a receber para resgatar os dados da parcela
                    repParcelasReceber = gerParcelasReceber.ConsultarContasReceberPorChave(CInt(codEmpresa), CInt(numParcela), CInt(numParcelaGer), CInt(numVenda), codObra, tipoParcela)

                    'aqui chamar a funcao da consulta do custa para resgatar o valor de Descr_ctp
                    repCustasTipo = gerCustas.ConsultarCustasTipoPorChave(repParcelasReceber.NumCtp_prc)
                    descr_parc = repCustasTipo.Descr_Ctp

                Else
                    repParcelas = gerParcelas.ConsultarParcelasPorChave(tipoParcela)
                    descr_parc = repParcelas.Descricao_par
                End If
                msg_boleto = Replace(msg_boleto, "[Tipo da Parcela]", descr_parc, , , CompareMethod.Text)
                ' With descr_parc "Mensal", numParcela 5, valorParcela 1000 and valorTaxaBoleto
                ' 3.5, this gives "(Mensal 5 R$1,000.00)" and the next line gives "(Mensal 5
                ' R$996.50)"; the "STANDARD" format uses the current culture's separators.
                msg_boleto = Replace(msg_boleto, "[Tipo, Nº, Valor]", "(" + descr_parc + " " + CStr(numParcela) + " R$" + Format(valorParcela, "STANDARD") + ")", , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Tipo, Nº, Valor sem Tx]", "(" + descr_parc + " " + CStr(numParcela) + " R$" + Format(valorParcela - valorTaxaBoleto, "STANDARD") + ")", , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Valor da Parcela]", Format(valorParcela, "STANDARD"), , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Total de Parcela]", CStr(numTotalParcela), , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Taxa de Boleto]", Format(valorTaxaBoleto, "STANDARD"), , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Parcela sem Taxa]", Format(valorParcela - valorTaxaBoleto, "STANDARD"), , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Valor Multa Atraso]", Format(valorMulta, "STANDARD"), , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Valor Juros Atraso]", Format(valorJuros, "STANDARD"), , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Data de Vencimento]", dataVencimento.ToString("dd/MM/yyyy"), , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Obs parcela de custa]", obsParcelaDeCusta, , , CompareMethod.Text)

                'Desconto condicional
                If valorDescontoCondicional > 0 Then
                    ' Reached when the conditional discount, converted from its string form, is
                    ' above zero.
                    msg_boleto = Replace(msg_boleto, "[Valor desconto condicional]", Format(valorDescontoCondicional, "STANDARD"), , , CompareMethod.Text)
                    msg_boleto = Replace(msg_boleto, "[Data limite desc. cond.]", Format(dataLimiteDescontoCondicional, "dd/MM/yyyy"), , , CompareMethod.Text)
                Else
                    ' Without a positive conditional discount, the value prints as zero with two
                    ' decimals and the limit date is blanked.
                    msg_boleto = Replace(msg_boleto, "[Valor desconto condicional]", Format(0, "STANDARD"), , , CompareMethod.Text)
                    msg_boleto = Replace(msg_boleto, "[Data limite desc. cond.]", "", , , CompareMethod.Text)
                End If

                ' Competência gets its own parentheses inside the group, e.g. "(Mensal
                ' (<competência>) R$1,000.00)".
                msg_boleto = Replace(msg_boleto, "[Tipo, Competência, Valor]", "(" + descr_parc + " (" + competencia + ") R$" + Format(valorParcela, "STANDARD") + ")", , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Tipo, Competência, Valor sem tx]", "(" + descr_parc + " (" + competencia + ") R$" + Format(valorParcela - valorTaxaBoleto, "STANDARD") + ")", , , CompareMethod.Text)
                ' Same group with the installment count appended, e.g. "(Mensal (<competência>)
                ' R$1,000.00 5/60)".
                msg_boleto = Replace(msg_boleto, "[Tipo, Competência, Valor, Nº]", "(" + descr_parc + " (" + competencia + ") R$" + Format(valorParcela, "STANDARD") + " " + CStr(numParcela) + "/" + CStr(numTotalParcela) + ")", , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Competência]", "(" + competencia + ")", , , CompareMethod.Text)

                ' Both balancete placeholders are simply removed; this method puts nothing in
                ' their place.
                msg_boleto = Replace(msg_boleto, "[Balancete demonstrativo]", "", , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Balancete demonstrativo sem resumo]", "", , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Número Parcela e Total de Parcela]", CStr(numParcela) & "/" & CStr(numTotalParcela), , , CompareMethod.Text)

                ' A one-item list is built only to query the last readjusted parcel for this
                ' single sale parcel.
                Dim vendas As New VendasDoBoleto
                vendas.empresa = codEmpresa
                vendas.obra = codObra
                vendas.venda = numVenda
                vendas.numParc = numParcela
                vendas.numParcGer = numParcelaGer
                vendas.tipoParc = tipoParcela

                Dim listaVendasDoBoleto As New DTOListaVendasDoBoleto
                listaVendasDoBoleto.AdicionarParcela(vendas)

                dsl = ConsultaUltimaParcelaReajustada(listaVendasDoBoleto)

                ' When no readjusted parcel is found, the antecipation markers and placeholders
                ' are left in the text as they are.
                If dsl.RecordCount > 0 Then
                    ' Since the list holds just this parcel, this test only asks whether
                    ' tipoParcela is the residual parcel code. For residual parcels, the markers
                    ' and value placeholders are blanked, while any literal text between the
                    ' markers stays.
                    If listaVendasDoBoleto.ListaVendasDoBoleto.Exists(Function(u) u.tipoParc = GerBoleto_Dto.Constantes.ParcelaResidual) Then
                        'Inicio Retirar Mensagem de Antecipação
                        msg_boleto = Replace(msg_boleto, "[Início Mensagem de Antecipação]", "", , , CompareMethod.Text)
                        msg_boleto = Replace(msg_boleto, "[Valor da última parcela da venda]", "", , , CompareMethod.Text)
                        msg_boleto = Replace(msg_boleto, "[Valor de desconto da última parcela da venda]", "", , , CompareMethod.Text)
                        msg_boleto = Replace(msg_boleto, "[Valor antecipado da última parcela da venda]", "", , , CompareMethod.Text)
                        msg_boleto = Replace(msg_boleto, "[Data de cálculo da antecipação]", "", , , CompareMethod.Text)
                        msg_boleto = Replace(msg_boleto, "[Fim Mensagem de Antecipação]", "", , , CompareMethod.Text)
                    Else
                        ' If any of the three amounts is zero, or the calculation date is the
                        ' default Date value, the whole block from the start marker through the
                        ' end marker is cut out.
                        If dsl.Fields("ValParcelaAntec_crc").Value = 0 Or dsl.Fields("ValParcela_crc").Value = 0 Or dsl.Fields("DescontoAntecipacao").Value = 0 Or dsl.Fields("DataCalc_crc").Value = #12:00:00 AM# Then
                            ' InStr uses the default binary comparison here, so the markers must
                            ' match case exactly, unlike the Replace calls.
                            Dim iInicio As Integer = InStr(1, msg_boleto, "[Início Mensagem de Antecipação]")
                            Dim iFim As Integer = InStr(1, msg_boleto, "[Fim Mensagem de Antecipação]")
                            ' If either marker is missing, nothing is cut and the markers remain
                            ' in the text.
                            If (iInicio > 0 And iFim > 0) Then
                                ' Example: start marker at position 3 and end marker at 40 in a
                                ' 75-character text. iInicio becomes 2, keeping the two characters
                                ' before the block. The end marker is 29 characters long, so iFim
                                ' becomes 68, its last character, and Right keeps the final 7
                                ' characters.
                                iInicio = iInicio - 1
                                iFim = iFim + (Len("[Fim Mensagem de Antecipação]") - 1)
                                msg_boleto = Mid(msg_boleto, 1, iInicio) + Right(msg_boleto, Len(msg_boleto) - iFim)
                            End If
                        Else
                            ' With all antecipation values present, only the markers are removed
                            ' and the four value placeholders are filled from the last readjusted
                            ' parcel; CStr makes the date follow the current culture.
                            msg_boleto = Replace(msg_boleto, "[Início Mensagem de Antecipação]", "", , , CompareMethod.Text)
                            msg_boleto = Replace(msg_boleto, "[Valor da última parcela da venda]", Format(dsl.Fields("ValParcela_crc").Value, "STANDARD"), , , CompareMethod.Text)
                            msg_boleto = Replace(msg_boleto, "[Valor de desconto da última parcela da venda]", Format(dsl.Fields("DescontoAntecipacao").Value, "STANDARD"), , , CompareMethod.Text)
                            msg_boleto = Replace(msg_boleto, "[Valor antecipado da última parcela da venda]", Format(dsl.Fields("ValParcelaAntec_crc").Value, "STANDARD"), , , CompareMethod.Text)
                            msg_boleto = Replace(msg_boleto, "[Data de cálculo da antecipação]", CStr(dsl.Fields("DataCalc_crc").Value), , , CompareMethod.Text)
                            msg_boleto = Replace(msg_boleto, "[Fim Mensagem de Antecipação]", "", , , CompareMethod.Text)
                        End If
                    End If
                End If

                msg_boleto = Replace(msg_boleto, "[Código do tipo da parcela]", tipoParcela, , , CompareMethod.Text)
                msg_boleto = Replace(msg_boleto, "[Código do cliente]", codCliente, , , CompareMethod.Text)

                ' After this call, msgCustasImposto, msgCustasImpostoDescr and
                ' numParcelaGerCustasImposto are read as parallel semicolon-separated lists, and
                ' valorCustasImposto as the custas amount added back below.
                MontarMensagemCustasImpostoDaParcela(codEmpresa, codObra, CInt(numVenda), CInt(numParcela), CInt(numParcelaGer), tipoParcela, msgCustasImposto, msgCustasImpostoDescr, valorCustasImposto, numParcelaGerCustasImposto)


                ' The early-payment discount becomes one more item of the three lists, described
                ' as "Desc. antecipação" and keyed by numParcelaGer, so it gets its own message
                ' line like a custas tax.
                If valorDescontoAntecipado > 0 Then
                    msgCustasImposto = msgCustasImposto & "; " & CStr(valorDescontoAntecipado)
                    msgCustasImpostoDescr = msgCustasImpostoDescr & "; Desc. antecipação"
                    numParcelaGerCustasImposto = numParcelaGerCustasImposto & "; " & CStr(numParcelaGer)
                End If

                ' Adds back what was deducted: valorParcela 1000, valorCustasImposto 50 and
                ' valorDescontoAntecipado 20 give 1,070.00.
                msg_boleto = Replace(msg_boleto, "[Valor parcela sem descontos]", Format(valorParcela + valorCustasImposto + valorDescontoAntecipado, "STANDARD"), , , CompareMethod.Text)

                ' A row counts as a discount row when its text has either discount placeholder, or
                ' its CampoValor column is "[valor dos descontos]" in any case. Appending "" turns
                ' a null CampoValor into an empty string before LCase.
                If InStr(1, msg_boleto, "[Descrição dos descontos]", CompareMethod.Text) <> 0 Or InStr(1, msg_boleto, "[Valor dos descontos]", CompareMethod.Text) <> 0 Or LCase(rsMensagem.Fields("CampoValor").Value & "") = "[valor dos descontos]" Then
                    ' RemoveEmptyEntries drops blank items, such as the one before a leading "; ".
                    ' With no discounts at all, UBound is -1, the loop does not run, and this
                    ' template row produces no entry.
                    arrayDescontos = msgCustasImpostoDescr.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                    arrayValoresDescontos = msgCustasImposto.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                    arraySequenciaDesconto = numParcelaGerCustasImposto.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)

                    ' Each discount yields its own copy of the template, carrying that discount's
                    ' description and amount.
                    For d = 0 To UBound(arrayDescontos)
                        'obter msgDescontos, em seguida obter msgValorDesconto
                        msgDescontos = Replace(msg_boleto, "[Descrição dos descontos]", Trim(arrayDescontos(d)), , , CompareMethod.Text)
                        ' The discount amount is shown with the "N" format, i.e. group separators
                        ' and two decimals for the current culture.
                        msgDescontos = Replace(msgDescontos, "[Valor dos descontos]", Dbl(arrayValoresDescontos(d).Trim).ToString("N"), , , CompareMethod.Text)

                        ' Truncating to qtdeCaracterLinha means the wrapping loop below never runs
                        ' and x stays 0.
                        If truncaMensagemSacado = True Then
                            msgDescontos = Mid(msgDescontos, 1, qtdeCaracterLinha)
                        End If

                        x = 0
                        ' Wraps the text in chunks of qtdeCaracterLinha. With a width of 30 and 75
                        ' characters, chunks 1-30 (x=1) and 31-60 (x=2) become entries without a
                        ' value, and the last 15 characters go to the final entry below.
                        While Len(msgDescontos) > qtdeCaracterLinha
                            x = x + 1
                            ' Each append grows the array by one slot and writes the new entry at
                            ' the new upper bound.
                            ReDim Preserve MensagensDoBoletoSacado.ArrayMensagemSacado(MensagensDoBoletoSacado.ArrayMensagemSacado.GetUpperBound(0) + 1)

                            mensagemDescontos = New MensagemSacado
                            ' NumeroOrdenacao joins obra, sale, parcel type, parcel, generated
                            ' parcel, template Sequencia, discount sequence and chunk number with
                            ' hyphens.
                            mensagemDescontos.NumeroOrdenacao = codObra & "-" & CStr(numVenda) & "-" & tipoParcela & "-" & CStr(numParcela) & "-" & CStr(numParcelaGer) & "-" & rsMensagem.Fields("Sequencia").Value & "-" & Dbl(arraySequenciaDesconto(d).Trim) & "-" & x
                            mensagemDescontos.DescricaoValor = Mid(msgDescontos, 1, qtdeCaracterLinha)
                            mensagemDescontos.Valor = String.Empty
                            msgDescontos = Mid(msgDescontos, qtdeCaracterLinha + 1)
                            MensagensDoBoletoSacado.ArrayMensagemSacado.SetValue(mensagemDescontos, MensagensDoBoletoSacado.ArrayMensagemSacado.GetUpperBound(0))
                        End While

                        ReDim Preserve MensagensDoBoletoSacado.ArrayMensagemSacado(MensagensDoBoletoSacado.ArrayMensagemSacado.GetUpperBound(0) + 1)

                        ' Only the last piece of the text carries a value, chosen by
                        ' ObterValorMensSacado from CampoValor; the current discount amount goes
                        ' in the discount argument.
                        valor = ObterValorMensSacado(rsMensagem.Fields("CampoValor").Value, valorParcela, valorParcela - valorTaxaBoleto, valorTaxaBoleto, valorMulta, valorJuros, valorResiduo, Dbl(arrayValoresDescontos(d).Trim), valorParcela + valorCustasImposto + valorDescontoAntecipado)

                        mensagemDescontos = New MensagemSacado
                        ' The final entry takes the current x, which is the last chunk's number,
                        ' or 0 when nothing wrapped.
                        mensagemDescontos.NumeroOrdenacao = codObra & "-" & CStr(numVenda) & "-" & tipoParcela & "-" & CStr(numParcela) & "-" & CStr(numParcelaGer) & "-" & rsMensagem.Fields("Sequencia").Value & "-" & Dbl(arraySequenciaDesconto(d).Trim) & "-" & x
                        mensagemDescontos.DescricaoValor = msgDescontos
                        mensagemDescontos.Valor = valor

                        MensagensDoBoletoSacado.ArrayMensagemSacado.SetValue(mensagemDescontos, MensagensDoBoletoSacado.ArrayMensagemSacado.GetUpperBound(0))
                    Next d
                Else
                    ' Rows without discounts produce a single message with a fixed discount
                    ' sequence of 1 in its key, and pass 0 as the discount amount.
                    If truncaMensagemSacado = True Then
                        msg_boleto = Mid(msg_boleto, 1, qtdeCaracterLinha)
                    End If

                    x = 0
                    ' Same wrapping as the discount branch: full-width chunks first, the remainder
                    ' last.
                    While Len(msg_boleto) > qtdeCaracterLinha
                        x = x + 1
                        ReDim Preserve MensagensDoBoletoSacado.ArrayMensagemSacado(MensagensDoBoletoSacado.ArrayMensagemSacado.GetUpperBound(0) + 1)

                        mensagemDescontos = New MensagemSacado
                        mensagemDescontos.NumeroOrdenacao = codObra & "-" & CStr(numVenda) & "-" & tipoParcela & "-" & CStr(numParcela) & "-" & CStr(numParcelaGer) & "-" & rsMensagem.Fields("Sequencia").Value & "-1-" & x
                        mensagemDescontos.DescricaoValor = Mid(msg_boleto, 1, qtdeCaracterLinha)
                        mensagemDescontos.Valor = String.Empty
                        msg_boleto = Mid(msg_boleto, qtdeCaracterLinha + 1)
                        MensagensDoBoletoSacado.ArrayMensagemSacado.SetValue(mensagemDescontos, MensagensDoBoletoSacado.ArrayMensagemSacado.GetUpperBound(0))
                    End While

                    ReDim Preserve MensagensDoBoletoSacado.ArrayMensagemSacado(MensagensDoBoletoSacado.ArrayMensagemSacado.GetUpperBound(0) + 1)

                    ' The value column is resolved from CampoValor with the full parcel, tax,
                    ' penalty, interest and residue amounts, plus the amount before deductions.
                    valor = ObterValorMensSacado(rsMensagem.Fields("CampoValor").Value, valorParcela, valorParcela - valorTaxaBoleto, valorTaxaBoleto, valorMulta, valorJuros, valorResiduo, 0, valorParcela + valorCustasImposto + valorDescontoAntecipado)

                    mensagemDescontos = New MensagemSacado
                    mensagemDescontos.NumeroOrdenacao = codObra & "-" & CStr(numVenda) & "-" & tipoParcela & "-" & CStr(numParcela) & "-" & CStr(numParcelaGer) & "-" & rsMensagem.Fields("Sequencia").Value & "-1-" & x
                    mensagemDescontos.DescricaoValor = msg_boleto
                    mensagemDescontos.Valor = valor

                    MensagensDoBoletoSacado.ArrayMensagemSacado.SetValue(mensagemDescontos, MensagensDoBoletoSacado.ArrayMensagemSacado.GetUpperBound(0))
                End If
                ' Advances to the next template row; the loop ends at EOF, so an empty template
                ' set returns only the incoming entries.
                rsMensagem.MoveNext()
            End While

            ' In this method only ArrayMensagemSacado is set on the returned object, so other
            ' members of mensagemBoleto are not carried over.
            mensagensBoletoRetorno = MensagensDoBoletoSacado


        Catch ex As Exception
            ' Rethrows with the original stack trace, so no partial result is returned when a
            ' lookup or conversion fails.
            Throw


        End Try

        Return mensagensBoletoRetorno

    End Function

End Class
End Namespace
