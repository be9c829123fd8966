' Reads a CNAB 444 return file for a portfolio-sale event and sets the FIDC send status of the
' matching installments in VendaCarteiraReceberRecebida; it also builds the fixed-width header
' record of the CNAB 444 remittance file. Return processing makes two passes over the non-blank
' lines. The first checks that the file belongs to the event's contract and collects occurrence
' codes, stopping before any update if it found any. The second maps each line's installment key
' to a stored installment, picks its new status and queues one UPDATE per line, all run as one
' batch at the end.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.IO

Partial Public Class GerVendaCarteira
    Implements Talledex.UAU.ContratosVendas.Proxy.IRenegVendaCarteiraProxy

    ''' <summary>
    ''' Returns True only after the UPDATE batch has run; statusProcessamento True with a False
    ''' return means the file was read but occurrences were reported in strMensagemRetorno instead
    ''' of updating installments.
    ''' </summary>
    Public Function ProcessarArquivoRetornoCNAB444(strCaminhoArquivo As String, ByRef strMensagemRetorno As String, idEvento As Integer, ByRef statusProcessamento As Boolean) As Boolean
        ' Code-to-description lookup used only to label occurrences found in the first pass.
        Dim DtTabela As New DataTable("TabelaOcorrencias")
        Dim dbSql As SqlClientEntity = New SqlClientEntity()
        Dim strConteudoArquivo As New StringBuilder
        Dim listMsgErro As Object = New List(Of String)
        Dim sqlUpdate As New StringBuilder
        Dim vcEvento As VendaCarteiraEvento = New VendaCarteiraEvento
        Dim listaTodasParcelas As New List(Of VendaCarteiraReceberRecebidaInfo)
        Dim parcelaOriginal As New VendaCarteiraReceberRecebidaInfo
        ' Kept across the lines of the second pass and not reset per line, so a line that leaves
        ' it unchanged reuses the previous line's status.
        Dim statusEnvioFdic As String = String.Empty
        Dim listaParcManuOriginalOrigem As New List(Of ParcelasCriadasNaRenegociacaoInfo)

        Try
            With DtTabela.Columns
                .Add("Ocorrencia", GetType(String))
                .Add("Descricao", GetType(String))
            End With

            With DtTabela.Rows
                .Add("00", "00 - Motivo indeterminado")
                .Add("01", "01 - Arquivo não se encontra no layout esperado")
                .Add("02", "02 - O cedente não está cadastrado")
                .Add("03", "03 - O cedente informado não está autorizado para negociação")
                .Add("04", "04 - O recebível em questão não existe")
                .Add("05", "05 - Regras Enquadramento")
                .Add("06", "06 - Ocorrência não cadastrada")
                .Add("07", "07 - Ocorrência já executada")
                .Add("08", "08 - Título já baixado/liquidado")
                .Add("09", "09 - Número do Documento em branco")
                .Add("10", "10 - Número da Consultoria em branco")
                .Add("11", "11 - Número da Consultoria já cadastrado")
                .Add("12", "12 - Recebível já cadastrado")
                .Add("13", "13 - CPF/CNPJ do cedente inválido")
                .Add("14", "14 - CPF/CNPJ do sacado inválido")
                .Add("15", "15 - Valor Nominal do título é zero")
                .Add("16", "16 - Taxa do título maior que o permitido")
                .Add("17", "17 - Número do Contrato inexistente")
                .Add("18", "18 - Número de Consultoria inexistente")
                .Add("19", "19 - Valor Nominal do título enviado é diferente do valor cadastrado")
                .Add("20", "20 - Abatimento acima do valor nominal do título")
                .Add("21", "21 - Pagamento parcial acima do valor nominal do título")
                .Add("22", "22 - Em análise")
                .Add("23", "23 - Rejeitado pelo Custodiante")
                .Add("24", "24 - Em Liquidação")
                .Add("25", "25 - Remessa Descascada")
                .Add("26", "26 - Reprovado na Liquidação")
                .Add("27", "27 - Cedente não possui Conta Corrente Padrão Cadastrada")
                .Add("28", "28 - Recebível duplicado no arquivo")
                .Add("29", "29 - Sacado Inexistente")
                .Add("30", "30 - Expirado na liquidação")
                .Add("31", "31 - Banco não cadastrado")
                .Add("32", "32 - Coobrigação Inválida")
                .Add("33", "33 - Expirado por horário da Conta Interna")
                .Add("34", "34 - Recebível pendente na Liquidação")
                .Add("35", "35 - Ocorrência consta em Movimento aberto")
                .Add("36", "36 - Código da Reserva CIP Inválido")
            End With

            ' A Nothing path throws here and ends in the Catch, which returns False with the
            ' exception message.
            If strCaminhoArquivo.Length = 0 Then
                strMensagemRetorno = "Não foi informado o caminho do arquivo, não foi possivel processar o retorno."
                statusProcessamento = False
                Return statusProcessamento
            End If

            If Not File.Exists(strCaminhoArquivo) Then
                strMensagemRetorno = "O arquivo não foi encontrado no caminho especificado."
                statusProcessamento = False
                Return statusProcessamento
            End If

            strConteudoArquivo.Append(System.IO.File.ReadAllText(strCaminhoArquivo))

            Dim strArraySplit() As String = strConteudoArquivo.ToString().Split(New String() {System.Environment.NewLine}, StringSplitOptions.None)
            Dim strArraySemLinhasVazias() As String = strArraySplit.Where(Function(l) Not String.IsNullOrWhiteSpace(l)).ToArray()

            ' The event's Idvc_vce is the contract id used both to validate the file and to load
            ' the installments.
            vcEvento.LoadByPrimaryKey(idEvento)

            ' Stays True until the first qualifying detail line has been checked, so only that
            ' line is compared with the contract.
            Dim linhaValida As Boolean = True

            ' Starts at index 1 to skip the header and runs through the last non-blank line.
            For i As Integer = 1 To strArraySemLinhasVazias.Length - 1

                Dim strLinha As Object = strArraySemLinhasVazias(i)

                ' Only records starting with "10" that carry "03" at 0-based offset 108 are
                ' examined.
                If strLinha.StartsWith("10") AndAlso strLinha.Substring(108, 2) = "03" Then

                    If linhaValida Then
                        ' Offsets 116–125 hold text split on "-"; the second part, trimmed, must
                        ' equal the contract id. Text with no "-" throws an index error, which the
                        ' Catch turns into a False return.
                        If Not (Split(strLinha.Substring(116, 10), "-")(1).ToString.Trim = vcEvento.Idvc_vce.ToString) Then
                            strMensagemRetorno = "A remessa selecionada não pertence ao contrato atual."
                            statusProcessamento = False
                            Return statusProcessamento
                        Else
                            linhaValida = False
                        End If
                    End If
                    ' Any numeric code from 00 to 36 at offset 318 is listed, e.g. code "08" on
                    ' the fifth non-blank line gives "Linha 5: Ocorrência inválida (08 - Título já
                    ' baixado/liquidado)."
                    If IsNumeric(strLinha.Substring(318, 2)) AndAlso CDbl(strLinha.Substring(318, 2)) >= 0 AndAlso CDbl(strLinha.Substring(318, 2)) <= 36 Then
                        listMsgErro.Add(String.Format("Linha {0}: Ocorrência inválida ({1}).", i + 1, DtTabela.Select(String.Format("Ocorrencia = '{0}'", strLinha.Substring(318, 2))).FirstOrDefault()?("Descricao")))
                    End If

                End If

            Next

            ' Any collected message stops processing before installments are loaded or updated.
            If listMsgErro.Count > 0 Then
                strMensagemRetorno = "Arquivo de retorno processado com ocorrências de erro." & System.Environment.NewLine
                For Each msgErro As String In listMsgErro
                    strMensagemRetorno = strMensagemRetorno & msgErro & System.Environment.NewLine
                Next

                statusProcessamento = True
                Return False
            End If

            ' Loaded once and reused to match every detail line of the second pass.
            listaTodasParcelas.AddRange(ConsultarParcelasVendaCarteiraReceberRecebida(CInt(vcEvento.Idvc_vce.ToString)))
            listaParcManuOriginalOrigem.AddRange(ConsultarListaParcelasManutencaoParcial(vcEvento.Idvc_vce))

            ' Stops at Length - 2, so both the header and the last non-blank line are skipped.
            For i As Integer = 1 To strArraySemLinhasVazias.Length - 2
                ' Offsets 37–61 hold a five-part key split on "-", e.g. "0001-OBR01-00012-003-001"
                ' becomes Empresa "1", Obra "OBR01", NumVend "12", NumParc "3", NumParcGer "1". A
                ' key with fewer than five parts throws an index error caught below.
                Dim dadoComplementoString As String = strArraySemLinhasVazias(i).Substring(37, 25).Trim
                Dim arrayParcelaOriginal() As String = dadoComplementoString.Split("-")

                If arrayParcelaOriginal.Length Then
                    parcelaOriginal = New VendaCarteiraReceberRecebidaInfo
                    If listaTodasParcelas.Count > 0 Then
                        ' Leading zeros are stripped from the numeric parts and only spaces from
                        ' Obra, matching how the WHERE clause is built later.
                        parcelaOriginal = (From parc In listaTodasParcelas
                                           Where parc.Empresa_vcr = arrayParcelaOriginal(0).TrimStart("0") And
                                                     parc.Obra_vcr = arrayParcelaOriginal(1).Trim AndAlso
                                                     parc.NumVend_vcr = arrayParcelaOriginal(2).TrimStart("0") AndAlso
                                                     parc.NumParc_vcr = arrayParcelaOriginal(3).TrimStart("0") AndAlso
                                                     parc.NumParcGer_vcr = arrayParcelaOriginal(4).TrimStart("0")
                                           Select parc).FirstOrDefault

                        ' A line with no stored installment is skipped without an UPDATE.
                        ' Otherwise status "R" becomes "B"; no status becomes "R" when the
                        ' installment is not excluded and "B" when it is; any other status is
                        ' kept.
                        If IsNothing(parcelaOriginal) Then
                            parcelaOriginal = New VendaCarteiraReceberRecebidaInfo
                            Continue For

                        ElseIf parcelaOriginal.StatusEnvioParcelaFidc_vcr = "R" Then
                            statusEnvioFdic = "B"


                        ElseIf IsNothing(parcelaOriginal.StatusEnvioParcelaFidc_vcr) And Not parcelaOriginal.Excluida_vcr Then
                            statusEnvioFdic = "R"
                        ElseIf IsNothing(parcelaOriginal.StatusEnvioParcelaFidc_vcr) And parcelaOriginal.Excluida_vcr Then
                            statusEnvioFdic = "B"
                        Else
                            statusEnvioFdic = parcelaOriginal.StatusEnvioParcelaFidc_vcr
                        End If
                    End If

                    ' When partial-maintenance installments exist, the key is rebuilt by
                    ' MontarChaveParcelaOriginalDestinoManutencao from the matched installment's
                    ' fields. The UPDATE then targets that returned key instead of the one read
                    ' from the file.
                    If listaParcManuOriginalOrigem.Count > 0 Then
                        dadoComplementoString = MontarChaveParcelaOriginalDestinoManutencao(False,
                                                                                     listaParcManuOriginalOrigem,
                                                                                     parcelaOriginal.Empresa_vcr,
                                                                                     parcelaOriginal.Obra_vcr,
                                                                                     parcelaOriginal.NumVend_vcr,
                                                                                     parcelaOriginal.NumParc_vcr,
                                                                                     parcelaOriginal.NumParcGer_vcr,
                                                                                     parcelaOriginal.Tipo_vcr,
                                                                                     listaTodasParcelas)

                        'Parcelas com manutenção dividida
                        arrayParcelaOriginal = dadoComplementoString.Split("-")
                    End If


                    'Atualizar a VendaCarteiraReceberRecebida da parcela original
                    With sqlUpdate
                        .Append("UPDATE VendaCarteiraReceberRecebida ")
                        ' A Nothing status is written as an empty string, and single quotes are
                        ' doubled so the value stays inside its SQL literal.
                        .Append(String.Format("SET StatusEnvioParcelaFidc_vcr = '{0}' ", If(statusEnvioFdic, "").Replace("'", "''")))

                        ' Uses the same trimming as the lookup, so the UPDATE hits the row that
                        ' was matched.
                        .Append(String.Format("WHERE Empresa_vcr = '{0}' AND ", arrayParcelaOriginal(0).TrimStart("0").Replace("'", "''")))
                        .Append(String.Format("      Obra_vcr = '{0}' AND ", arrayParcelaOriginal(1).Trim.Replace("'", "''")))
                        .Append(String.Format("      NumVend_vcr = '{0}' AND ", arrayParcelaOriginal(2).TrimStart("0").Replace("'", "''")))
                        .Append(String.Format("      NumParc_vcr = '{0}' AND ", arrayParcelaOriginal(3).TrimStart("0").Replace("'", "''")))
                        ' Each statement ends with ";" and a newline so every line's UPDATE can be
                        ' appended into one batch.
                        .Append(String.Format("      NumParcGer_vcr = '{0}'; {1}", arrayParcelaOriginal(4).TrimStart("0").Replace("'", "''"), Environment.NewLine))
                    End With

                    ' Cleared so the next line starts without the previous line's match.
                    parcelaOriginal = Nothing

                End If

            Next

            ' An empty batch means no line produced an UPDATE, which is reported as a failure.
            If sqlUpdate.Length > 0 Then
                dbSql.ExecuteSql(sqlUpdate.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                strMensagemRetorno = "Arquivo processado com sucesso!"
            Else
                strMensagemRetorno = "Não foi encontrado registros para efetuar a baixa das parcelas, não foi possivel processar."
                statusProcessamento = False
                Return statusProcessamento
            End If
            statusProcessamento = True
            Return True
        Catch exErro As Exception
            ' Any failure, including short lines or keys with too few parts, ends here with the
            ' exception text and a False return.
            strMensagemRetorno = exErro.Message
            statusProcessamento = False
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Builds the remittance header by concatenating fixed-width fields. At their nominal widths
    ''' these are 117 characters through the sequence, then 3+6+13+4 for bank, agency, account and
    ''' spread, then 295 blanks and 6 for the record number, 444 in total.
    ''' </summary>
    Private Function MontarHeaderArquivoRemessaCNAB444(repParametrosFIDC As VendaCarteiraFIDC, dadosCedente As UAUADODB.Recordset, dadoComprador As String, sequenciaEnvio As Integer) As String
        Try
            Dim strLinha As String = ""
            Dim valorTaxaSpread As String = ""

            ' Record type 0 and remittance type 1 open the header.
            strLinha = CStr(0) 'Identificação Registro
            strLinha &= CStr(1) 'Tipo Remessa
            strLinha &= "REMESSA" 'Literal Remessa
            strLinha &= "01" 'Código de Serviço
            strLinha &= "COBRANCA       " 'Literal de Serviço
            ' Originator code is zero-padded on the left to 20 digits.
            strLinha &= repParametrosFIDC.CodOriginador_vcf.PadLeft(20, CChar("0")) 'Código da Empresa
            strLinha &= LimparTexto(repParametrosFIDC.DescOriginador_vcf).PadRight(30) 'Nome Originador
            strLinha &= repParametrosFIDC.InstCustodiante_vcf.PadLeft(3, CChar("0"))  'Código do Banco
            ' Padding then Substring makes the bank name exactly 15 characters, cutting longer
            ' names.
            strLinha &= LimparTexto(repParametrosFIDC.NomeCustodiante_vcf).PadRight(15).Substring(0, 15) 'Nome do Banco
            ' Recording date uses the server's current day in ddMMyy form.
            strLinha &= System.DateTime.Today.ToString("ddMMyy") 'Data De Gravação
            strLinha &= Space(8) 'Uso Reservado - Reserva FDIC
            strLinha &= "MX" 'Identificação República
            ' The send sequence is zero-padded to 7 digits, e.g. 42 becomes "0000042".
            strLinha &= sequenciaEnvio.ToString.PadLeft(7, CChar("0")) 'Sequencia 

            strLinha &= dadosCedente.Fields("NumeroBanco_pcb").Value.ToString.PadLeft(3, CChar("0")) 'Banco/FDIC custodiante

            ' "1234-5" is written as agency "01234" plus digit "5"; without "-", "1234" becomes
            ' "01234" plus digit "0".
            If InStr(CStr(dadosCedente.Fields("Agencia_banco").Value), "-") > 0 Then
                Dim AgenciaComDigito As String() = Split(CStr(dadosCedente.Fields("Agencia_banco").Value), "-")
                strLinha &= AgenciaComDigito(0).ToString.PadLeft(5, CChar("0"))
                strLinha &= AgenciaComDigito(1) 'Digito da Agência
            Else
                strLinha &= dadosCedente.Fields("Agencia_banco").Value.ToString.PadLeft(5, CChar("0")) 'Agência custodiante
                strLinha &= CStr(0) 'Digito Inexistente
            End If

            ' The account follows the same rule with 12 digits, e.g. "98765-4" becomes
            ' "000000098765" plus "4".
            If InStr(CStr(dadosCedente.Fields("ContaBanco_pcb").Value), "-") > 0 Then
                Dim ContaComDigito As String() = Split(CStr(dadosCedente.Fields("ContaBanco_pcb").Value), "-")
                strLinha &= ContaComDigito(0).ToString.PadLeft(12, CChar("0"))
                strLinha &= ContaComDigito(1) 'Digito da Conta
            Else
                strLinha &= dadosCedente.Fields("ContaBanco_pcb").Value.ToString.PadLeft(12, CChar("0")) 'Conta custodiante
                strLinha &= CStr(0) 'Digito Inexistente 
            End If

            ' Decimal separators are removed before padding, e.g. a spread rendered as "1,25"
            ' becomes "125" and then "0125".
            valorTaxaSpread = repParametrosFIDC.TaxaSpread_vcf.ToString.Replace(",", "").Replace(".", "").PadLeft(4, CChar("0"))
            strLinha &= valorTaxaSpread 'Spread da FIDC

            ' The blank fields together with the 258-character filler keep the record at its fixed
            ' width.
            strLinha &= Space(16) 'Uso Interno - Es Custodiante

            strLinha &= Space(1) 'Tipo Registro - Rotativo /Equity

            strLinha &= Space(20) 'Uso Interno - Gestor

            strLinha &= Space(258) 'Filler - Brancos

            ' The header is always record number 1 of the file.
            strLinha &= "000001" 'Numero Sequencial do Registro

            Return strLinha

        Catch exErro As Exception
            ' Rethrowing passes any failure, such as a missing recordset field, to the caller
            ' unchanged.
            Throw
        End Try
    End Function

End Class
