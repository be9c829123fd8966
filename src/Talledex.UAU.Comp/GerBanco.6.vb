' Turns a string of two-character occurrence codes, packed one after another, into a readable
' comma-separated text where each code is followed by its description. The single method walks the
' input two characters at a time and upper-cases each pair. It resolves the pair through a fixed
' lookup and appends the description and a separator, then strips the final separator once the
' loop ends. It keeps no state between calls, so repeated or concurrent calls on the same instance
' do not affect one another.
#If VBA = 0
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Net.Http
Imports Talledex.UAU.Utils.Excel
Imports Google.Apis.Auth.OAuth2
Imports System.Net.Mail
Imports System.IO.File
Imports MailKit
Imports MimeKit
Imports UAU.Interfaces.Infra

#End If

Partial Public Class GerBanco

    ''' <summary>
    ''' Expects codes back to back with no separators, for example "00BD", and returns "00 -
    ''' PAGAMENTO EFETUADO, BD - PAGAMENTO AGENDADO". The function name itself is the accumulator,
    ''' so every branch appends to it and the result is whatever it holds when the method ends.
    ''' </summary>
    Public Function BuscaOcorrenciaItau(strCodOcorrencia As String) As String
        Dim i As Integer

        ' Starting from an empty string means an empty input, a one-character input or a leading
        ' blank pair all return "" rather than a separator or Nothing.
        BuscaOcorrenciaItau = ""
        ' Mid is 1-based, so i + 1 turns the 0-based counter into the start of each pair: i = 0
        ' reads characters 1–2, i = 2 reads 3–4. The upper bound Len - 2 keeps only whole pairs.
        ' For "00B" (length 3) the loop runs just for i = 0 and the lone trailing "B" is ignored.
        ' For length 0 or 1 the bound is below 0 and the loop never runs. Len of a Nothing string
        ' is 0, so Nothing also yields "".
        For i = 0 To Len(strCodOcorrencia) - 2 Step 2
            ' Upper-casing lets lower-case input such as "bd" match the upper-case Case labels
            ' below.
            Dim strOcorrencia = UCase(Mid(strCodOcorrencia, i + 1, 2))
            'Obtem descrição da ocorrência '
            If Trim(strOcorrencia) = "" Then
                ' Leaving here skips the separator append below. The text built so far still ends
                ' with the previous pair's ", ", which the final strip removes as usual.
                Exit For
            ElseIf strOcorrencia = "00" Then
                BuscaOcorrenciaItau = BuscaOcorrenciaItau & "00 - PAGAMENTO EFETUADO"
            Else
                ' The Select compares the trimmed pair, so a half-blank pair such as "A " is
                ' looked up as "A" and reaches Case Else. Each Case label appears exactly once in
                ' the list, so the order of the entries does not change which text is chosen.
                Select Case Trim(strOcorrencia)
                    ' Every description starts with its own code, so a caller can read the code
                    ' back from the result even where two codes share the same wording.
                    Case "AE"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AE - DATA DE PAGAMENTO ALTERADA"
                    Case "AG"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AG - NÚMERO DO LOTE INVÁLIDO"
                    Case "AH"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AH - NÚMERO SEQUENCIAL DO REGISTRO NO LOTE INVÁLIDO"
                    Case "AI"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AI - PRODUTO DEMONSTRATIVO DE PAGAMENTO NÃO CONTRATADO"
                    Case "AJ"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AJ - TIPO DE MOVIMENTO INVÁLIDO"
                    Case "AL"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AL - CÓDIGO DO BANCO FAVORECIDO INVÁLIDO"
                    Case "AM"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AM - AGÊNCIA DO FAVORECIDO INVÁLIDA"
                    Case "AN"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AN - CONTA CORRENTE DO FAVORECIDO INVÁLIDA / CONTA INVESTIMENTO EXTINTA EM 30/04/2011"
                    Case "AO"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AO - NOME DO FAVORECIDO INVÁLIDO"
                    Case "AP"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AP - DATA DE PAGAMENTO / DATA DE VALIDADE / HORA DE LANÇAMENTO / ARRECADAÇÃO / APURAÇÃO INVÁLIDA"
                    Case "AQ"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AQ - QUANTIDADE DE REGISTROS MAIOR QUE 999999"
                    Case "AR"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "AR - VALOR ARRECADADO / LANÇAMENTO INVÁLIDO"
                    ' Matching is exact string equality on two characters; there are no ranges or
                    ' patterns, so a new code needs its own Case line.
                    Case "BC"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "BC - NOSSO NÚMERO INVÁLIDO"
                    Case "BD"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "BD - PAGAMENTO AGENDADO"
                    Case "BE"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "BE - PAGAMENTO AGENDADO COM FORMA ALTERADA PARA OP"
                    Case "BI"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "BI - CNPJ / CPF DO FAVORECIDO NO SEGMENTO B INVÁLIDO"
                    Case "BL"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "BL - VALOR DA PARCELA INVÁLIDO"
                    ' The C-series entries are ordinary two-letter labels; a pair such as "C1" is
                    ' not listed and falls through to Case Else.
                    Case "CD"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CD - CNPJ / CPF INFORMADO DIVERGENTE DO CADASTRADO"
                    Case "CE"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CE - PAGAMENTO CANCELADO"
                    Case "CF"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CF - VALOR DO DOCUMENTO INVÁLIDO"
                    Case "CG"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CG - VALOR DO ABATIMENTO INVÁLIDO"
                    Case "CH"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CH - VALOR DO DESCONTO INVÁLIDO"
                    Case "CI"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CI - CNPJ / CPF / IDENTIFICADOR / INSCRIÇÃO ESTADUAL / INSCRIÇÃO NO CAD / ICMS INVÁLIDO"
                    Case "CJ"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CJ - VALOR DA MULTA INVÁLIDO"
                    Case "CK"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CK - TIPO DE INSCRIÇÃO INVÁLIDA"
                    Case "CL"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CL - VALOR DO INSS INVÁLIDO"
                    Case "CM"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CM - VALOR DO COFINS INVÁLIDO"
                    Case "CN"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CN - CONTA NÃO CADASTRADA"
                    Case "CO"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CO - VALOR DE OUTRAS ENTIDADES INVÁLIDO"
                    Case "CP"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CP - CONFIRMAÇÃO DE OP CUMPRIDA"
                    Case "CQ"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CQ - SOMA DAS FATURAS DIFERE DO PAGAMENTO"
                    Case "CR"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CR - VALOR DO CSLL INVÁLIDO"
                    Case "CS"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "CS - DATA DE VENCIMENTO DA FATURA INVÁLIDA"
                    ' Labels from here mix letters and digits. "D0" uses the digit zero, so an
                    ' input of "DO" with the letter O is not this code and ends in Case Else.
                    Case "DA"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DA - NÚMERO DE DEPEND. SALÁRIO FAMILIA INVALIDO"
                    Case "DB"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DB - NÚMERO DE HORAS SEMANAIS INVÁLIDO"
                    Case "DC"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DC - SALÁRIO DE CONTRIBUIÇÃO INSS INVÁLIDO"
                    Case "DD"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DD - SALÁRIO DE CONTRIBUIÇÃO FGTS INVÁLIDO"
                    Case "DE"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DE - VALOR TOTAL DOS PROVENTOS INVÁLIDO"
                    Case "DF"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DF - VALOR TOTAL DOS DESCONTOS INVÁLIDO"
                    Case "DG"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DG - VALOR LÍQUIDO NÃO NUMÉRICO"
                    Case "DH"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DH - VALOR LIQ. INFORMADO DIFERE DO CALCULADO"
                    Case "DI"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DI - VALOR DO SALÁRIO-BASE INVÁLIDO"
                    Case "DJ"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DJ - BASE DE CÁLCULO IRRF INVÁLIDA"
                    Case "DK"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DK - BASE DE CÁLCULO FGTS INVÁLIDA"
                    Case "DL"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DL - FORMA DE PAGAMENTO INCOMPATÍVEL COM HOLERITE"
                    Case "DM"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DM - E-MAIL DO FAVORECIDO INVÁLIDO"
                    Case "DV"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "DV - DOC / TED DEVOLVIDO PELO BANCO FAVORECIDO"
                    ' The digit-suffixed D codes compare as plain text like the rest; "D10" cannot
                    ' occur because only two characters are read per step.
                    Case "D0"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "D0 - FINALIDADE DO HOLERITE INVÁLIDA"
                    Case "D1"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "D1 - MÊS DE COMPETENCIA DO HOLERITE INVÁLIDA"
                    Case "D2"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "D2 - DIA DA COMPETENCIA DO HOLETITE INVÁLIDA"
                    Case "D3"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "D3 - CENTRO DE CUSTO INVÁLIDO"
                    Case "D4"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "D4 - CAMPO NUMÉRICO DA FUNCIONAL INVÁLIDO"
                    Case "D5"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "D5 - DATA INÍCIO DE FÉRIAS NÃO NUMÉRICA"
                    Case "D6"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "D6 - DATA INÍCIO DE FÉRIAS INCONSISTENTE"
                    Case "D7"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "D7 - DATA FIM DE FÉRIAS NÃO NUMÉRICO"
                    Case "D8"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "D8 - DATA FIM DE FÉRIAS INCONSISTENTE"
                    Case "D9"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "D9 - NÚMERO DE DEPENDENTES IR INVÁLIDO"
                    ' EM and EX come right before the digit-suffixed E codes; all of them still
                    ' match only on the exact upper-cased pair.
                    Case "EM"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "EM - CONFIRMAÇÃO DE OP EMITIDA"
                    Case "EX"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "EX - DEVOLUÇÃO DE OP NÃO SACADA PELO FAVORECIDO"
                    Case "E0"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "E0 - TIPO DE MOVIMENTO HOLERITE INVÁLIDO"
                    Case "E1"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "E1 - VALOR 01 DO HOLERITE / INFORME INVÁLIDO"
                    Case "E2"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "E2 - VALOR 02 DO HOLERITE / INFORME INVÁLIDO"
                    Case "E3"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "E3 - VALOR 03 DO HOLERITE / INFORME INVÁLIDO"
                    Case "E4"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "E4 - VALOR 04 DO HOLERITE / INFORME INVÁLIDO"
                    ' FC and FD both describe a completed payment, yet only "00" is handled
                    ' outside the Select; these go through the normal lookup like any other code.
                    Case "FC"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "FC - PAGAMENTO EFETUADO ATRAVÉS DE FINANCIAMENTO COMPROR"
                    Case "FD"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "FD - PAGAMENTO EFETUADO ATRAVÉS DE FINANCIAMENTO DESCOMPROR"
                    ' IB, IC, ID and IF produce the same wording as CF, CG, CH and CJ, so for
                    ' those pairs only the code prefix tells the results apart.
                    Case "IB"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IB - VALOR DO DOCUMENTO INVÁLIDO"
                    Case "IC"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IC - VALOR DO ABATIMENTO INVÁLIDO"
                    Case "ID"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "ID - VALOR DO DESCONTO INVÁLIDO"
                    Case "IE"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IE - VALOR DA MORA INVÁLIDO"
                    Case "IF"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IF - VALOR DA MULTA INVÁLIDO"
                    Case "IG"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IG - VALOR DA DEDUÇÃO INVÁLIDO"
                    Case "IH"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IH - VALOR DO ACRÉSCIMO INVÁLIDO"
                    Case "II"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "II - DATA DE VENCIMENTO INVÁLIDA"
                    Case "IJ"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IJ - COMPETÊNCIA / PERÍODO REFERÊNCIA / PARCELA INVÁLIDA"
                    Case "IK"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IK - TRIBUTO NÃO LIQUIDÁVEL VIA SISPAG OU NÃO CONVENIADO COM ITAÚ"
                    Case "IL"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IL - CÓDIGO DE PAGAMENTO / EMPRESA /RECEITA INVÁLIDO"
                    Case "IM"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IM - TIPO X FORMA NÃO COMPATÍVEL"
                    Case "IN"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IN - BANCO/AGENCIA NÃO CADASTRADOS"
                    Case "IO"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IO - DAC / VALOR / COMPETÊNCIA / IDENTIFICADOR DO LACRE INVÁLIDO"
                    Case "IP"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IP - DAC DO CÓDIGO DE BARRAS INVÁLIDO"
                    Case "IQ"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IQ - DÍVIDA ATIVA OU NÚMERO DE ETIQUETA INVÁLIDO"
                    Case "IR"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IR - PAGAMENTO ALTERADO"
                    Case "IS"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IS - CONCESSIONÁRIA NÃO CONVENIADA COM ITAÚ"
                    Case "IT"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IT - VALOR DO TRIBUTO INVÁLIDO"
                    Case "IU"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IU - VALOR DA RECEITA BRUTA ACUMULADA INVÁLIDO"
                    Case "IV"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IV - NÚMERO DO DOCUMENTO ORIGEM / REFERÊNCIA INVÁLIDO"
                    Case "IX"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "IX - CÓDIGO DO PRODUTO INVÁLIDO"
                    ' LA and LC describe whole-lot events, but they are decoded exactly like item
                    ' codes. Nothing here groups or orders codes by kind; the output keeps the
                    ' input order.
                    Case "LA"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "LA - DATA DE PAGAMENTO DE UM LOTE ALTERADA"
                    Case "LC"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "LC - LOTE DE PAGAMENTOS CANCELADO"
                    ' N-series labels continue the same exact-match rule; "NR" and "NI" are
                    ' distinct entries even though they sit next to other rejection texts.
                    Case "NA"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "NA - PAGAMENTO CANCELADO POR FALTA DE AUTORIZAÇÃO"
                    Case "NB"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "NB - IDENTIFICAÇÃO DO TRIBUTO INVÁLIDA"
                    Case "NC"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "NC - EXERCÍCIO (ANO BASE) INVÁLIDO"
                    Case "ND"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "ND - CÓDIGO RENAVAM NÃO ENCONTRADO/INVÁLIDO"
                    Case "NE"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "NE - UF INVÁLIDA"
                    Case "NF"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "NF - CÓDIGO DO MUNICÍPIO INVÁLIDO"
                    Case "NG"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "NG - PLACA INVÁLIDA"
                    Case "NH"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "NH - OPÇÃO/PARCELA DE PAGAMENTO INVÁLIDA"
                    Case "NI"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "NI - TRIBUTO JÁ FOI PAGO OU ESTÁ VENCIDO"
                    Case "NR"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "NR - OPERAÇÃO NÃO REALIZADA"
                    ' A generic rejection code such as RJ is listed like any other. A string
                    ' containing both RJ and detailed codes lists every one of them in the order
                    ' received.
                    Case "RJ"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "RJ - REGISTRO REJEITADO"
                    Case "SS"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "SS - PAGAMENTO CANCELADO POR INSUFICIÊNCIA DE SALDO / LIMITE DIÁRIO DE PAGTO"
                    Case "TA"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "TA - LOTE NÃO ACEITO - TOTAIS DO LOTE COM DIFERENÇA"
                    Case "TI"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "TI - TITULARIDADE INVÁLIDA"
                    ' The X codes end in digits, so input "x1" also lands here after upper-casing,
                    ' while "X5" is not listed and goes to Case Else.
                    Case "X1"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "X1 - FORMA INCOMPATÍVEL COM LAYOUT 010"
                    Case "X2"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "X2 - NÚMERO DA NOTA FISCAL INVÁLIDO"
                    Case "X3"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "X3 - IDENTIFICADOR DE NF/CNPJ INVÁLIDO"
                    Case "X4"
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & "X4 - FORMA 32 INVÁLIDA"
                    Case Else
                        ' Unknown pairs are not dropped. "ZZ" becomes "ZZ - OCORRÊNCIA NÃO
                        ' ENCONTRADA", and a half-blank "Z " becomes "Z - OCORRÊNCIA NÃO
                        ' ENCONTRADA" because the trimmed value is used.
                        BuscaOcorrenciaItau = BuscaOcorrenciaItau & Trim(strOcorrencia) & " - OCORRÊNCIA NÃO ENCONTRADA"
                End Select
            End If
            ' The separator goes after every decoded pair, including "00" and unknown codes. That
            ' leaves exactly one extra ", " at the end for the strip below.
            BuscaOcorrenciaItau = BuscaOcorrenciaItau & ", "
        Next i
        ' The guard matters because Mid raises an error when asked for a negative length. An empty
        ' result, reached on empty input or when the first pair is blank, would ask for length -2.
        If Len(BuscaOcorrenciaItau) > 0 Then
            ' Drops the trailing ", " added after the last decoded pair. For "00BD" the text "00 -
            ' PAGAMENTO EFETUADO, BD - PAGAMENTO AGENDADO, " loses its last two characters.
            BuscaOcorrenciaItau = Mid(BuscaOcorrenciaItau, 1, Len(BuscaOcorrenciaItau) - 2)
        End If

    End Function

End Class
