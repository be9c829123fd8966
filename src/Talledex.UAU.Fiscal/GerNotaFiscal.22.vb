' Generates outgoing municipal service invoices from bank slips and computes a service tax amount.
' GerarNotaFiscalSaida splits the comma-separated slip keys and, for each slip, loads its sale and
' installment rows and checks the service code and activity. It then computes the invoice value,
' validates the sale, fills a fresh DTO, saves it and links each installment row to the new
' invoice number. Failures do not stop the loop: they collect in separate message buffers that are
' appended to the returned ResultadoExecucao after all slips are processed.
' NFCalcularValorImpostoServico stands alone and shares no state with the invoice flow.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.NotasFiscaisBuscas
Imports Talledex.UAU.Weblib.Interno.Fiscal.Impostos
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.Fiscal.Validacoes

Partial Public Class GerNotaFiscal

    ''' <summary>
    ''' Gera Nota Fiscal para o(s) boletos passados por parâmetro.
    ''' </summary>
    ''' <param name="chaveBoleto">Chave(s) do(s) boleto(s), separadas por vírgula</param>
    ''' <param name="opcaoMarcada">Opcao de Marcação padrão do BoletoVenda</param>
    ''' <param name="tipoVenda">Tipo de venda igual 20 - Venda de terceiro e de serviço controlado 21 - Venda de serviço controlado</param>
    ''' <param name="usuario">Usuario que está utilizando a funcionalidade</param>
    ''' <returns>
    ''' ResultadoExecucao
    ''' </returns>
    Public Function GerarNotaFiscalSaida(ByVal chaveBoleto As String, ByVal opcaoMarcada As Byte, ByVal tipoVenda As Byte,
                                         ByVal usuario As String) As ResultadoExecucao
        ' Reassigned for every slip. Fields are read from the current row, which is the first row
        ' until the linking loop walks the set.
        Dim rsVenda As New UAUADODB.Recordset
        ' Replaced by each GravarDados call, so the returned object comes from the last slip that
        ' reached saving, with the collected messages added to it. If no slip is saved, an empty
        ' ResultadoExecucao receives only the messages.
        Dim result As New ResultadoExecucao
        Dim validacoesNf As New Validacoes.ValidacoesNotaFiscal
        Dim msgVendasComErro As New Text.StringBuilder
        Dim valorNotaCalculada As Double
        Dim valorTotalDescontoBoleto As Double
        Dim msgValidacao As String = ""
        Dim dtoNotaFiscalSaida As DTONotaFiscalSaida
        Dim msgSemCodServico As String = ""
        Dim msgSemAtividade As String = ""
        Dim msgSeNotaVinculada As Object = ""
        Dim NroUnicoNotaVendaParcela As String = ""
        ' Holds every key linked or rejected during this whole call, not just the current slip, so
        ' a row repeated across slips is processed once.
        Dim vendaParcelaExistente As String = ""
        Try
            msgVendasComErro.Clear()
            'Verifica o parametro de Nota Fiscal ao gerar boleto 
            If validacoesNf.SeGerarNotaFiscalAoGerarBoleto(opcaoMarcada, tipoVenda, chaveBoleto) Then

                'Pega as chaveBoleto para gerar as notas fiscais
                Dim chaveBoletoSeparado() As String = chaveBoleto.Split(","c)
                Dim chaveInd As Integer
                ' Each piece is trimmed only for the lookup. The untrimmed text goes to
                ' validation, the DTO and every message.
                For chaveInd = 0 To chaveBoletoSeparado.Length - 1
                    Dim chaveSeparada As String = chaveBoletoSeparado(chaveInd)

                    ' A new DTO is created per slip so nothing filled for the previous slip
                    ' reaches this invoice.
                    dtoNotaFiscalSaida = New DTONotaFiscalSaida()
                    dtoNotaFiscalSaida.DeletarItensServicos()
                    dtoNotaFiscalSaida.DeletarEnderecosNF()

                    'Retorna o recordSet da venda, outros dados e validações da nota fiscal
                    rsVenda = BuscarVendasEParcelasPelaChaveDoBoleto(Trim(chaveSeparada))

                    ' A slip whose lookup returns no rows is skipped with no message at all.
                    If rsVenda.RecordCount > 0 Then
                        ' Both conditions are always evaluated because And does not short-circuit.
                        ' Values other than NumCsf > 0 with Atividade = 1 fall to the Else branch
                        ' below.
                        If rsVenda.Fields("NumCsf").Value > 0 And
                           rsVenda.Fields("Atividade").Value = 1 Then

                            'Faz o Calculo do valor total e desconto dos boletos
                            valorTotalDescontoBoleto = CalculaValorTotalDescontoBoleto(rsVenda)

                            'Faz o calculo de valor da nota 
                            valorNotaCalculada = CalculaValorDaNota(rsVenda.Fields("ValorBoleto").Value,
                                                                    valorTotalDescontoBoleto)

                            'Valida se a venda possui a quantidade minima de notas já emitidas
                            msgValidacao = ValidarNotaFiscalNaVenda(usuario,
                                                                    rsVenda.Fields("EmpresaVendaPrincipal").Value,
                                                                    rsVenda.Fields("ObraVendaPrincipal").Value,
                                                                    rsVenda.Fields("VendaPrincipal").Value,
                                                                    rsVenda.Fields("SerieNFSaidaServ").Value, chaveSeparada)


                            ' A validation failure only records the message and skips saving. The
                            ' remaining slips are still processed.
                            If msgValidacao <> "" Then

                                msgVendasComErro.AppendLine("")
                                msgVendasComErro.AppendLine(msgValidacao)
                            Else
                                'Grava a nota fiscal
                                PreencherDTONotaFiscal(dtoNotaFiscalSaida,
                                                       rsVenda.Fields("EmpresaVendaPrincipal").Value,
                                                       rsVenda.Fields("ObraVendaPrincipal").Value,
                                                       rsVenda.Fields("VendaPrincipal").Value,
                                                       usuario, valorNotaCalculada,
                                                       rsVenda.Fields("ClienteVenda").Value,
                                                       rsVenda.Fields("NumCsf").Value,
                                                       rsVenda.Fields("DataVencimento").Value, chaveSeparada, True)

                                ' Saved as a municipal-model invoice. On success, Num_nf on the
                                ' DTO is read below to build the link keys.
                                result = GravarDados(dtoNotaFiscalSaida, True, usuario,
                                 TiposModelosNotasFiscais.Municipal)

                                If result.Sucesso Then
                                    ' Restarts at the first row whatever position earlier reads
                                    ' left the cursor in, so every installment row of the slip is
                                    ' considered for linking.
                                    rsVenda.MoveFirst()
                                    While Not rsVenda.EOF 'Adiciona a chave do banco depois do procedimento de gerar nota fiscal
                                        ' Example: EmpresaVenda 1, ObraVenda "A01", NumVenda 25,
                                        ' Num_nf 300, Tipo_Prc "P", NumParc_Prc 3, NumParcGer_Prc
                                        ' 10 give "1-A01-25-300-P-3-10".
                                        NroUnicoNotaVendaParcela = rsVenda.Fields("EmpresaVenda").Value & "-" & rsVenda.Fields("ObraVenda").Value & "-" & rsVenda.Fields("NumVenda").Value & "-" & dtoNotaFiscalSaida.infoNotasFiscais.Num_nf & "-" & rsVenda.Fields("Tipo_Prc").Value & "-" & rsVenda.Fields("NumParc_Prc").Value & "-" & rsVenda.Fields("NumParcGer_Prc").Value
                                        ' After that key is stored, the list is
                                        ' "1-A01-25-300-P-3-10|", and prefixing "|" makes
                                        ' "|1-A01-25-300-P-3-10|". The key "1-A01-25-300-P-3-1"
                                        ' therefore does not match, because "|" must follow the
                                        ' last digit.
                                        If Not ("|" & vendaParcelaExistente).Contains("|" & NroUnicoNotaVendaParcela & "|") Then
                                            ' An installment already tied to a positive invoice
                                            ' number is reported, not relinked. Its key is still
                                            ' recorded, so it is not checked again.
                                            If BuscarNumNfVinculoNotaVendaParcela(CInt(rsVenda.Fields("EmpresaVenda").Value), rsVenda.Fields("ObraVenda").Value, CInt(rsVenda.Fields("NumVenda").Value), CInt(rsVenda.Fields("NumParc_Prc").Value), CInt(rsVenda.Fields("NumParcGer_Prc").Value), rsVenda.Fields("Tipo_Prc").Value) > 0 Then
                                                If msgSeNotaVinculada = "" Then
                                                    ' The header line is added only before the first
                                                    ' rejected installment.
                                                    msgSeNotaVinculada = vbNewLine & "Não foi possível vincular a nota fiscal à(s) parcela(s):"
                                                End If
                                                msgSeNotaVinculada += vbNewLine & String.Format("Banco|Nosso número:[{0}] Empresa:{1} Obra:[{2}] Venda:[{3}] Parcela:[{4}] Parc. Geral:[{5}] Motivo: [Já existe nota fiscal vinculada.]", chaveSeparada, rsVenda.Fields("EmpresaVenda").Value, rsVenda.Fields("ObraVenda").Value, rsVenda.Fields("NumVenda").Value, rsVenda.Fields("NumParc_Prc").Value, rsVenda.Fields("NumParcGer_Prc").Value)
                                            Else
                                                ' Formatting and parsing the current time drops the
                                                ' seconds, so the link is stamped to the minute.
                                                IncluirVinculoNotaVendaParcela(rsVenda.Fields("EmpresaVenda").Value, dtoNotaFiscalSaida.infoNotasFiscais.Num_nf, rsVenda.Fields("ObraVenda").Value, rsVenda.Fields("NumVenda").Value, rsVenda.Fields("NumParc_Prc").Value, rsVenda.Fields("NumParcGer_Prc").Value, rsVenda.Fields("Tipo_Prc").Value, usuario, CDate(DateTime.Now.ToString("yyyy-MM-dd HH:mm")))
                                            End If
                                            ' Keys build up across every slip in the call and
                                            ' are separated by "|". The check above searches this
                                            ' text for the whole key between separators.
                                            vendaParcelaExistente = NroUnicoNotaVendaParcela & "|" & vendaParcelaExistente
                                        End If
                                        rsVenda.MoveNext()
                                    End While
                                Else
                                    ' A save failure lists the slip and sale identifiers followed
                                    ' by the message returned by GravarDados.
                                    msgVendasComErro.AppendLine("")
                                    msgVendasComErro.AppendLine(String.Format("Banco|Nosso número:[{0}] Empresa:{1} Obra:[{2}] Venda:[{3}]", chaveSeparada, rsVenda.Fields("EmpresaVenda").Value, rsVenda.Fields("ObraVenda").Value, rsVenda.Fields("NumVenda").Value))
                                    msgVendasComErro.AppendLine(result.Mensagem.ToString())
                                End If
                            End If
                        Else
                            ' Only an exact 0 produces a message. For example, NumCsf 5 with
                            ' Atividade 2 reaches this branch but adds nothing to any buffer, so
                            ' the slip is skipped silently.
                            If rsVenda.Fields("NumCsf").Value = 0 Then
                                ' When the slip's sale differs from its principal sale, the text
                                ' blames the principal sale, since the checked values belong to
                                ' it.
                                If rsVenda.Fields("NumVenda").Value <> rsVenda.Fields("VendaPrincipal").Value Then
                                    msgSemCodServico &= vbNewLine & String.Format("Banco|Nosso número:[{0}] Empresa:{1} Obra:[{2}] Venda:[{3}] Motivo:[A venda principal está sem código de serviço]", chaveSeparada, rsVenda.Fields("EmpresaVenda").Value, rsVenda.Fields("ObraVenda").Value, rsVenda.Fields("NumVenda").Value)
                                Else
                                    msgSemCodServico &= vbNewLine & String.Format("Banco|Nosso número:[{0}] Empresa:{1} Obra:[{2}] Venda:[{3}] Motivo:[A venda  está sem código de serviço]", chaveSeparada, rsVenda.Fields("EmpresaVenda").Value, rsVenda.Fields("ObraVenda").Value, rsVenda.Fields("NumVenda").Value)
                                End If
                            End If
                            ' Checked separately from the service code, so a slip failing both
                            ' gets one line in each buffer.
                            If rsVenda.Fields("Atividade").Value = 0 Then
                                If rsVenda.Fields("NumVenda").Value <> rsVenda.Fields("VendaPrincipal").Value Then
                                    msgSemAtividade &= vbNewLine & String.Format("Banco|Nosso número:[{0}] Empresa:{1} Obra:[{2}] Venda:[{3}]  Motivo:[A atividade da venda principal não é de prestação de serviço]", chaveSeparada, rsVenda.Fields("EmpresaVenda").Value, rsVenda.Fields("ObraVenda").Value, rsVenda.Fields("NumVenda").Value)
                                Else
                                    msgSemAtividade &= vbNewLine & String.Format("Banco|Nosso número:[{0}] Empresa:{1} Obra:[{2}] Venda:[{3}] Motivo:[A atividade da venda não é de prestação de serviço]", chaveSeparada, rsVenda.Fields("EmpresaVenda").Value, rsVenda.Fields("ObraVenda").Value, rsVenda.Fields("NumVenda").Value)
                                End If
                            End If
                        End If
                    End If
                Next

                ' Messages are appended in a fixed order: validation and save errors, then
                ' activity, then service code, then installment linking.
                If msgVendasComErro.ToString() <> "" Then
                    result.AddMensagem(vbNewLine + "Não foi possível gerar nota fiscal para o(s) boletos(s)/venda(s):")
                    result.AddMensagem(msgVendasComErro.ToString())
                End If

                If msgSemAtividade <> "" Or msgSemCodServico <> "" Then

                    ' The header is added here only when the error block above did not already add
                    ' one.
                    If msgVendasComErro.ToString() = "" Then
                        result.AddMensagem("Não foi possível gerar nota fiscal para o(s) boletos(s)/venda(s):")
                    End If
                    If msgSemAtividade <> "" Then
                        result.AddMensagem(msgSemAtividade)
                    End If
                    If msgSemCodServico <> "" Then
                        result.AddMensagem(msgSemCodServico)
                    End If
                End If

                If msgSeNotaVinculada <> "" Then
                    result.AddMensagem(msgSeNotaVinculada)
                End If
            End If

            Return result
        Catch ex As Exception
            ' Rethrows with the original stack trace. Messages gathered so far are not returned.
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Example: base 1000, benefits 200, rate 1.5 and IR deduction 5 give 0.015 × 800 − 5 = 7.00.
    ''' With a minimum of 10 and no CSRF the result becomes 0, while with CSRF it stays 7.00. A
    ''' deduction larger than the tax gives a negative value, which is zeroed by any non-negative
    ''' minimum unless CSRF is set.
    ''' </summary>
    Public Function NFCalcularValorImpostoServico(baseCalculo As Double, valBenefSociais As Double,
                                                   porcentImposto As Double, valDeducaoIR As Double,
                                                   valorMinimoImposto As Double,
                                                   ByVal usaArredondamentoN As Boolean,
                                                   ByVal seCodigoImpostoCSRF As Boolean) As Double

        Dim resultado As Double = 0

        Try
            ' The rate arrives as a whole percentage, so 1.5 becomes 0.015.
            porcentImposto /= 100
            Dim valorImposto As Double = 0

            ''Calcula o valor do imposto, caso o tipo da base seja retido entao
            ''a base será subtraida dos benef. sociais e logo após subtrai-se
            ''o valor do imposto de renda.
            resultado = (porcentImposto * (baseCalculo - valBenefSociais)) - valDeducaoIR

            ' Two rounding paths are kept apart. Math.Round on a Decimal with no mode rounds half
            ' to even, so 2.345 becomes 2.34. Converting to Decimal first avoids rounding a binary
            ' Double that sits just below or above the midpoint.
            If usaArredondamentoN Then
                valorImposto = MetodosGerais.ArredN(resultado, 2)
            Else
                valorImposto = Math.Round(CDec(resultado), 2)
            End If

            ' For CSRF codes the minimum is ignored and any computed value is returned, including
            ' zero or a negative amount.
            If Not seCodigoImpostoCSRF Then
                If valorImposto < valorMinimoImposto Then
                    valorImposto = 0
                End If

            End If

            Return valorImposto
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
