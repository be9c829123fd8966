' Builds fixed-width text lines for automatic-debit remittance files and reads bank return data
' for boletos. One function pair produces 150-character "E" detail and "Z" trailer lines. Five
' functions produce the 240-character records of the 341 layout; the counts in its two trailers
' assume the order file header, lot header, one detail per debit, lot trailer, file trailer.
' Return-side helpers split a packed motive field into pipe-separated codes and decide, per bank
' code, collection type and occurrence code, whether an occurrence should be treated. The
' remaining functions return SQL text for the occurrence history; the first two carry no WHERE, so
' callers add their own filter.
Namespace Gerenciadores
    Partial Public Class GerBoleto

        ''' <summary>
        ''' Concatenates one "E" detail line from fixed-width fields: the first identifier (25,
        ''' upper-cased), the agency zero-padded to 4, the second identifier (14, upper-cased), the
        ''' due date as yyyyMMdd, the amount in cents over 15 digits, "03", our-number (9), 71
        ''' blanks and the movement code. With a 4-character agency and a one-character movement
        ''' code the line is 150 characters, the same width the matching trailer produces.
        ''' </summary>
        Public Function RegistroDetalheBancoDoBrasilDebitoAutomatico(identificacaoClienteEmpresa As String, identificacaoClienteBanco As String, agencia As String, dataDeVencimento As Date, Valor As Double, nossoNumero As String, codigoDoMovimento As String) As String
            Try
                Dim strReturn As String
                Dim strCampo43 As String
                Dim strControle As String = "E"
                Dim strCampo6_Maiuscula As String
                ' Identifiers longer than the field are cut and shorter ones are right-padded with
                ' spaces; the same variable holds each field in turn before it is appended.
                If identificacaoClienteEmpresa.Length > 25 Then
                    strCampo6_Maiuscula = identificacaoClienteEmpresa.Substring(0, 25)
                Else
                    strCampo6_Maiuscula = identificacaoClienteEmpresa.PadRight(25)
                End If
                ' The agency is padded but never cut, so an agency longer than 4 characters widens
                ' the line and shifts every later field.
                strControle = strControle & strCampo6_Maiuscula.ToUpper & agencia.PadLeft(4, "0")
                If identificacaoClienteBanco.Length > 14 Then
                    strCampo6_Maiuscula = identificacaoClienteBanco.Substring(0, 14)
                Else
                    strCampo6_Maiuscula = identificacaoClienteBanco.PadRight(14)
                End If
                ' strCampo43 holds everything up to the due date: 1 + 25 + 4 + 14 + 8 = 52
                ' characters when the agency fits in 4.
                strCampo43 = strControle & strCampo6_Maiuscula.ToUpper & dataDeVencimento.ToString("yyyyMMdd")
                ' The "standard" format gives two decimals with group separators, and both "." and
                ' "," are stripped, so the result is the amount in cents whichever culture
                ' supplies the separators. For example, 1234.5 gives "1,234.50" or "1.234,50", and
                ' both become "123450".
                strCampo6_Maiuscula = Replace(Format(Valor, "standard"), ".", "")
                strCampo6_Maiuscula = Replace(strCampo6_Maiuscula, ",", "")
                ' Convert.ToInt64 drops the leading zeros and D15 pads again to 15 digits, so
                ' 123450 becomes "000000000123450".
                strReturn = strCampo43 & Convert.ToInt64(strCampo6_Maiuscula).ToString("D15") & "03"
                ' Our-number follows the same cut-or-pad rule as the identifiers but is not
                ' upper-cased.
                If nossoNumero.Length > 9 Then
                    strCampo6_Maiuscula = nossoNumero.Substring(0, 9)
                Else
                    strCampo6_Maiuscula = nossoNumero.PadRight(9)
                End If
                ' The 51 and 20 blanks fill reserved positions; codigoDoMovimento is appended as
                ' given, so its length sets how the line ends.
                strReturn += strCampo6_Maiuscula & String.Empty.PadRight(51) & String.Empty.PadRight(20) & codigoDoMovimento
                Return strReturn
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the "Z" trailer: the record count as six digits, the file total in cents over 17
        ''' digits using the same format-and-strip step as the detail, then 126 blanks, giving 1 + 6
        ''' + 17 + 126 = 150 characters. For example, 3 records totalling 250.00 start with
        ''' "Z000003" followed by "00000000000025000".
        ''' </summary>
        Public Function RegistroTrailerBancoDoBrasilDebitoAutomatico(totalDeRegistros As Integer, valorTotalDoArquivo As Double) As String
            Try
                Dim strReturn As String
                Dim strCampo14 As String
                Dim strCampo6_Maiuscula As String = String.Empty
                ' D6 pads but does not cut, so a count above 999999 adds a seventh digit and
                ' pushes the rest of the line right.
                strCampo14 = "Z" & totalDeRegistros.ToString("D6")
                strCampo6_Maiuscula = Replace(Replace(Format(valorTotalDoArquivo, "standard"), ".", ""), ",", "")
                strCampo6_Maiuscula = Replace(strCampo6_Maiuscula, ",", "")
                strReturn = strCampo14 & Convert.ToInt64(strCampo6_Maiuscula).ToString("D17") & String.Empty.PadRight(126)
                Return strReturn
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the 240-character file header: "341", lot "0000" and record type "0"; then the
        ''' CGC zero-padded to 14, the agreement fixed at 13, agency and account zero-padded to 4
        ''' and 5, the account digit, and the company name fixed at 30; then the literal bank name
        ''' padded to 30, "1", the current date and time, the remittance number padded to 6 and
        ''' "040". The widths add up to 240 only when the pad-only fields (CGC, agency, account,
        ''' digit and remittance number) fit.
        ''' </summary>
        Public Function HeaderArquivoDebitoAutomaticoItau(ByVal cgc As String, ByVal convenio As String, ByVal agencia As String, ByVal conta As String, ByVal digitoConta As String, ByVal nomeEmpresa As String, numeroRemessa As String) As String
            Try
                Dim strRetorno As String

                ' PadRight(n).Substring(0, n) makes a field exactly n wide, padding short text and
                ' cutting long text, while PadLeft alone only pads. The date and time come from
                ' Now at the moment of the call.
                strRetorno = "341" & StrDup(4, "0") & "0" &
                            Space(9) & "2" & cgc.PadLeft(14, "0") & convenio.PadRight(13).Substring(0, 13) &
                            Space(7) & "0" & agencia.PadLeft(4, "0") & Space(1) & StrDup(7, "0") &
                            conta.PadLeft(5, "0") & Space(1) & digitoConta.PadLeft(1, "0") & nomeEmpresa.PadRight(30).Substring(0, 30) &
                            "BANCO ITAU".PadRight(30) & Space(10) & "1" & Format(Now, "ddMMyyyy") & Format(Now, "HHmmss") &
                            numeroRemessa.PadLeft(6, "0") & "040" & StrDup(5, "0") & Space(20) & Space(49)

                Return strRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the 240-character lot header for lot "0001", record type "1". The company block
        ''' (CGC, agreement, agency, account, digit and name) sits in the same positions as in the
        ''' file header and ends at position 102. Then come 40 blanks and the address block: street
        ''' 30, number zero-padded to 5, complement 15, city 20, CEP zero-padded to 8 and state 2,
        ''' ending at 222. Eighteen blanks complete the line.
        ''' </summary>
        Function HeaderLoteDebitoAutomaticoItau(ByVal cgc As String, ByVal convenio As String, ByVal agencia As String, ByVal conta As String, ByVal digitoConta As String, ByVal nomeEmpresa As String, ByVal endereco As String, ByVal numeroEndereco As String, ByVal complemento As String, ByVal cidade As String, ByVal cep As String, ByVal estado As String) As String
            Try
                Dim strRetorno As String

                strRetorno = "341" & "0001" & "1" & "D" & "05" & "50" & "030" & Space(1) & "2" & cgc.PadLeft(14, "0") & convenio.PadRight(13).Substring(0, 13) &
                            Space(7) & "0" & agencia.PadLeft(4, "0") & Space(1) & StrDup(7, "0") &
                            conta.PadLeft(5, "0") & Space(1) & digitoConta.PadLeft(1, "0") & nomeEmpresa.PadRight(30).Substring(0, 30) & Space(40) & endereco.PadRight(30).Substring(0, 30) &
                            numeroEndereco.PadLeft(5, "0") & complemento.PadRight(15).Substring(0, 15) & cidade.PadRight(20).Substring(0, 20) & cep.PadLeft(8, "0") & estado.PadRight(2).Substring(0, 2) &
                            Space(8) & Space(10)

                Return strRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one 240-character segment "A" detail in lot "0001". It holds the sequence number
        ''' padded to 5, the movement code padded to 3, and the debtor's agency, account and digit.
        ''' Then come the name fixed at 30, our-number zero-padded to 15, the debit date as ddMMyyyy
        ''' and the literal "REA". It closes with the amount in cents over 15 digits, "03" with the
        ''' late interest in cents over 17 digits, and the debtor's CGC padded to 14.
        ''' </summary>
        Function DetalheDebitoAutomaticoItau(ByVal agencia As String, ByVal conta As String, ByVal digitoConta As String, ByVal nome As String, ByVal dataDebito As DateTime, ByVal cgc As String, ByVal codigoMovimento As String, ByVal numeroSequencial As String, ByVal nossoNumero As String, ByVal valor As Double, ByVal jurosAtraso As Double) As String
            Try
                Dim strRetorno As String

                ' Both amounts become whole cents before formatting: 10.5 becomes 1050 and is
                ' written as "000000000001050". Math.Round rounds half to even by default, so an
                ' exact half cent goes to the even neighbour.
                valor = Math.Round(valor * 100)
                jurosAtraso = Math.Round(jurosAtraso * 100)

                ' numeroSequencial is zero-padded but not cut, and the caller supplies one per
                ' detail. ToString("0") on the rounded Double writes digits only, with no
                ' separators or decimals.
                strRetorno = "341" & "0001" & "3" & numeroSequencial.PadLeft(5, "0") & "A" & codigoMovimento.PadLeft(3, "0") & StrDup(3, "0") & "341" & "0" & agencia.PadLeft(4, "0") & Space(1) & StrDup(7, "0") &
                            conta.PadLeft(5, "0") & Space(1) & digitoConta.PadLeft(1, "0") & nome.PadRight(30).Substring(0, 30) & nossoNumero.PadLeft(15, "0") & Space(5) & Format(dataDebito, "ddMMyyyy") & "REA" & StrDup(15, "0") &
                            valor.ToString("0").PadLeft(15, "0") & Space(20) & Space(8) & Space(15) & "03" & jurosAtraso.ToString("0").PadLeft(17, "0") & Space(16) & Space(4) & cgc.PadLeft(14, "0") & Space(10)

                Return strRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the 240-character lot trailer: type "5", the lot's record count over 6 digits,
        ''' the total debited in cents over 18 digits, 18 zeros and 181 blanks.
        ''' </summary>
        Function TrailerLoteDebitoAutomaticoItau(ByVal totalDeRegistros As Short, ByVal valorTotalDebitos As Double) As String
            Try
                Dim strRetorno As String

                ' The caller passes the number of details, and 2 is added for the lot header and
                ' this trailer, so 10 details give "000012".
                totalDeRegistros = totalDeRegistros + 2
                ' This uses the same cents conversion as the detail, so a total of 1234.56 is
                ' written as 123456, zero-padded to 18 digits.
                valorTotalDebitos = Math.Round(valorTotalDebitos * 100)

                strRetorno = "341" & "0001" & "5" & Space(9) & totalDeRegistros.ToString.PadLeft(6, "0") & valorTotalDebitos.ToString("0").PadLeft(18, "0") &
                            StrDup(18, "0") & Space(171) & Space(10)

                Return strRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the 240-character file trailer: lot "9999", type "9", a lot count fixed at
        ''' "000001" and the file's record count over 6 digits, then 211 blanks. The fixed lot count
        ''' matches the single lot "0001" used by the lot header and the details.
        ''' </summary>
        Function TrailerArquivoDebitoAutomaticoItau(ByVal totalDeRegistros As Short) As String
            Try
                Dim strRetorno As String

                ' Adds 4 to the caller's detail count, for the file header, lot header, lot
                ' trailer and this trailer: 10 details give "000014".
                totalDeRegistros = totalDeRegistros + 4

                strRetorno = "341" & "9999" & "9" & Space(9) & "000001" & totalDeRegistros.ToString.PadLeft(6, "0") & Space(211)

                Return strRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Formata o campo de motivos de retorno do banco de boleto
        ''' retornando uma string com os codigos de motivo separados por pipe ('|')
        ''' <example>
        ''' Segue abaixo a forma com que será retornada a string:
        ''' <code>
        ''' (CodMotivo)(Pipe)(CodMotivo)(Pipe)
        ''' </code>
        ''' </example>
        ''' </summary>
        ''' <param name="motivos">String com os futuros motivos a serem formatados</param>
        ''' <returns>Retorna a string de motivos formatados</returns>
        Public Function FormatarMotivosOcorrenciaRetornoBoleto( _
            ByVal motivos As String, _
            ByVal qtdeCaracterCodMotivo As Byte) As String

            Dim strMotivoRetorno As String = String.Empty
            Dim strMotivoTratamento As String = String.Empty

            Try

                ' The body advances the loop variable by qtdeCaracterCodMotivo - 1, and Next adds
                ' 1, so each pass starts at the next code. For example, "0312000045" with
                ' 2-character codes reads "03", "12", "00", "00", "45" and returns "03|12|45". An
                ' empty or Nothing motivos has Len 0, so the loop does not run.
                For bytI As Byte = 1 To Len(motivos)

                    '* A cada iteração é resgatado do campo MOTIVOS a parte (1/2 caracteres)
                    '* correspondente ao codigo do motivo, caso ela não seja zeros, a mesma (1/2 caracteres) é concatenada com um pipe ('|') e
                    '* acumulada na variavel de retorno

                    strMotivoTratamento = Mid(motivos, bytI, qtdeCaracterCodMotivo).Trim

                    ' A code is kept only if something other than zeros remains once they are
                    ' removed, so "00" and blank chunks are dropped while "03" or "10" keep their
                    ' zeros. When the length is not a multiple of the code size, the last chunk
                    ' can be shorter.
                    If Not String.IsNullOrEmpty(strMotivoTratamento.ToString.Replace("0", "").Trim) Then
                        strMotivoRetorno = strMotivoRetorno + strMotivoTratamento + "|"
                    End If

                    bytI += qtdeCaracterCodMotivo - 1

                Next

                ' This step is skipped when no code was kept, so an all-zero field returns an
                ' empty string instead of calling Left with a negative length.
                If Not String.IsNullOrEmpty(strMotivoRetorno) Then
                    '* Retorna-se todos os motivos sem o ultimo pipe '|'
                    strMotivoRetorno = Left(strMotivoRetorno, Len(strMotivoRetorno) - 1)
                End If

                Return strMotivoRetorno

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Efetua verificações a respeito de qual Ocorrência de qual Banco deve ser tratada para atualização de boletos
        ''' </summary>
        ''' <param name="strBanco">Parametro onde é informado o numero do banco a ser tratado</param>
        ''' <param name="bytTipoCobranca">Parametro onde é informado o tipo de cobrança a ser tratada</param>
        ''' <param name="intCodOcorrencia">Parametro com o codigo da ocorrencia a ser tratada</param>
        ''' <returns>Returna valor logico Verdadeiro se a ocorrencia de um Banco de um boleto é do tipo que deve ser tratada, caso contrario, o inverso será retornado.</returns>
        Public Function ValidaEntradaConfirmada(ByVal strBanco As String, ByVal bytTipoCobranca As Byte, ByVal intCodOcorrencia As Integer) As Boolean

            ' Negative codes are rejected before any bank is looked at.
            If intCodOcorrencia < 0 Then
                Return False
            End If

            ' strBanco is compared as exact text, so leading zeros matter: "001" or "070" match no
            ' Case and return False. Most banks accept only occurrence 2; "104" with type 0 and
            ' "743" accept 1, and "341" type 0 and "444" type 1 also accept 64 and 10.
            Select Case strBanco

                Case "104"

                    If bytTipoCobranca = 0 Then
                        If intCodOcorrencia = 1 Then
                            Return True
                        Else
                            Return False
                        End If

                    Else

                        If intCodOcorrencia = 2 Then
                            Return True
                        Else
                            Return False
                        End If

                    End If

                ' Each bank in this list accepts occurrence 2 whatever the collection type.
                Case "275", "356", "347", "70", "224", "389", "422", "320", "246", "329", "237", "243", "107"

                    If intCodOcorrencia = 2 Then
                        Return True
                    Else
                        Return False
                    End If

                Case "399"
                    If intCodOcorrencia = 2 Then
                        Return True
                    Else
                        Return False
                    End If

                Case "409"

                    If intCodOcorrencia = 2 Then
                        Return True
                    Else
                        Return False
                    End If

                ' Only collection types 0 and 4 are handled, and both accept occurrence 2; any
                ' other type returns False.
                Case "756", "274"

                    Select Case bytTipoCobranca

                        Case 0
                            If intCodOcorrencia = 2 Then
                                Return True
                            Else
                                Return False
                            End If

                        Case 4

                            If intCodOcorrencia = 2 Then
                                Return True
                            Else
                                Return False
                            End If

                        Case Else

                            Return False

                    End Select

                ' Types 0 and 1 accept occurrence 2; any other type or code falls through to the
                ' final Return False.
                Case "1"

                    If bytTipoCobranca = 0 Then

                        If intCodOcorrencia = 2 Then
                            Return True
                        End If

                    Else
                        If bytTipoCobranca = 1 Then

                            If intCodOcorrencia = 2 Then
                                Return True
                            End If

                        End If

                    End If

                    Return False

                ' Type 0 accepts occurrences 2, 64 or 10, type 1 accepts only 2, and every other
                ' type returns False.
                Case "341"

                    If bytTipoCobranca = 0 Then

                        If intCodOcorrencia = 2 OrElse intCodOcorrencia = 64 OrElse intCodOcorrencia = 10 Then
                            Return True
                        Else
                            Return False
                        End If
                    Else

                        If bytTipoCobranca = 1 Then

                            If intCodOcorrencia = 2 Then
                                Return True
                            Else
                                Return False
                            End If

                        Else

                            Return False

                        End If

                    End If

                Case "623"

                    If intCodOcorrencia = 2 Then
                        Return True
                    Else
                        Return False
                    End If

                Case "637", "4", "748", "604", "213", "218"

                    If intCodOcorrencia = 2 Then
                        Return True
                    Else
                        Return False
                    End If

                Case "743"

                    If intCodOcorrencia = 1 Then
                        Return True
                    Else
                        Return False
                    End If

                ' Only collection type 1 is handled, accepting the same three occurrences as "341"
                ' type 0.
                Case "444"

                    If bytTipoCobranca = 1 Then

                        If intCodOcorrencia = 2 OrElse intCodOcorrencia = 64 OrElse intCodOcorrencia = 10 Then
                            Return True
                        Else
                            Return False
                        End If

                    Else

                        Return False

                    End If

                ' Both the collection type and the occurrence must match.
                Case "77"

                    If bytTipoCobranca = 1 AndAlso intCodOcorrencia = 2 Then
                        Return True
                    Else
                        Return False
                    End If

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' Efetua verificações a respeito de qual Ocorrência de qual Banco deve ser tratada para atualização de boletos
        ''' </summary>
        ''' <param name="banco">Parametro onde é informado o numero do banco a ser tratado</param>
        ''' <param name="tipoCobranca">Parametro onde é informado o tipo de cobrança a ser tratada</param>
        ''' <param name="codOcorrencia">Parametro com o codigo da ocorrencia a ser tratada</param>
        ''' <returns>Returna valor logico Verdadeiro se a ocorrencia de um Banco de um boleto é do tipo que deve ser tratada, caso contrario, o inverso será retornado.</returns>
        Public Function ValidarRetornoBoletoHibrido(banco As Short, tipoCobranca As Byte, codOcorrencia As Integer) As Boolean
            ' Any exception raised inside is turned into False instead of being propagated.
            Try

                If codOcorrencia < 0 Then
                    Return False
                End If

                If banco = CShort(tipoCobranca = 0) Then

                    Return codOcorrencia = 2

                End If

                Return False


            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns the base history SELECT with no WHERE or ORDER BY. The LEFT JOIN keeps history
        ''' rows with no registered occurrence description (Descricao_cpo is null), while the INNER
        ''' JOINs drop rows whose company or confirmed boleto is not found.
        ''' </summary>
        Function MontaSelectHistoricoMovimento() As String
            Try
                Return (" Select SeuNum_bcho, 
        Banco_bcho, 
        Empresa_bcho, 
        Desc_emp, 
        Ocorrencia_bcho, 
        Descricao_cpo, 
        TipoMovimento_bcho, 
        DataCad_bcho, 
        UsrCad_bcho, 
        NomeArquivo_bcho, 
        Num_bcho 
 FROM   BoletoConfirmadoHistOcorr 
        LEFT JOIN CobrancaPadraoOcorrencias 
             On  BoletoConfirmadoHistOcorr.Banco_bcho = CobrancaPadraoOcorrencias.Banco_cpo 
             And BoletoConfirmadoHistOcorr.Ocorrencia_bcho = CobrancaPadraoOcorrencias.CodigoOcorrencia_cpo 
             And BoletoConfirmadoHistOcorr.TipoCobranca_bcho = CobrancaPadraoOcorrencias.TipoCobranca_cpo 
             And BoletoConfirmadoHistOcorr.TipoMovimento_bcho = CobrancaPadraoOcorrencias.Tipo_cpo 
        INNER JOIN Empresas 
             On  BoletoConfirmadoHistOcorr.Empresa_bcho = Empresas.Codigo_emp 
        INNER JOIN BoletoConfirmado 
             On  BoletoConfirmado.SeuNum_Bol = BoletoConfirmadoHistOcorr.SeuNum_bcho 
             And BoletoConfirmado.Banco_Bol = BoletoConfirmadoHistOcorr.Banco_bcho 
             And BoletoConfirmado.Num_Bol = BoletoConfirmadoHistOcorr.NumBol_bcho 
             And BoletoConfirmado.ClienteVen_Bol = BoletoConfirmadoHistOcorr.ClienteVen_bcho
")

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Extends the base query with the motive tables, so a history row appears once per
        ''' recorded motive. Because both joins are LEFT, a row without motives still appears once,
        ''' with null CodigoMotivo_bchm and Descricao_cpom. Motive descriptions match on motive
        ''' code, bank, collection type, movement type and occurrence code together.
        ''' </summary>
        Function MontaSelectHistoricoMovimentoComMotivoOcorr() As String
            Try
                Return (" Select SeuNum_bcho, 
        Banco_bcho, 
        Empresa_bcho, 
        Desc_emp, 
        Ocorrencia_bcho, 
        Descricao_cpo, 
        TipoMovimento_bcho, 
        DataCad_bcho, 
        UsrCad_bcho, 
        NomeArquivo_bcho, 
        CodigoMotivo_bchm, 
        Descricao_cpom 
 FROM   BoletoConfirmadoHistOcorr 
        LEFT JOIN CobrancaPadraoOcorrencias 
             On  BoletoConfirmadoHistOcorr.Banco_bcho = CobrancaPadraoOcorrencias.Banco_cpo 
             And BoletoConfirmadoHistOcorr.Ocorrencia_bcho = CobrancaPadraoOcorrencias.CodigoOcorrencia_cpo 
             And BoletoConfirmadoHistOcorr.TipoCobranca_bcho = CobrancaPadraoOcorrencias.TipoCobranca_cpo 
             And BoletoConfirmadoHistOcorr.TipoMovimento_bcho = CobrancaPadraoOcorrencias.Tipo_cpo 
        INNER JOIN Empresas 
             On  BoletoConfirmadoHistOcorr.Empresa_bcho = Empresas.Codigo_emp 
        INNER JOIN BoletoConfirmado 
             On  BoletoConfirmado.SeuNum_Bol = BoletoConfirmadoHistOcorr.SeuNum_bcho 
             And BoletoConfirmado.Banco_Bol = BoletoConfirmadoHistOcorr.Banco_bcho 
             And BoletoConfirmado.Num_Bol = BoletoConfirmadoHistOcorr.NumBol_bcho 
             And BoletoConfirmado.ClienteVen_Bol = BoletoConfirmadoHistOcorr.ClienteVen_bcho
       LEFT JOIN BoletoConfirmadoHistOcorrMotivo 
              On BoletoConfirmadoHistOcorrMotivo.NumBcho_bchm = BoletoConfirmadoHistOcorr.Num_bcho 
       LEFT JOIN CobrancaPadraoOcorrenciasMotivo 
              On BoletoConfirmadoHistOcorrMotivo.CodigoMotivo_bchm = CobrancaPadraoOcorrenciasMotivo.CodigoMotivo_cpom 
             And BoletoConfirmadoHistOcorr.Banco_bcho = CobrancaPadraoOcorrenciasMotivo.Banco_cpom 
             And BoletoConfirmadoHistOcorr.TipoCobranca_bcho = CobrancaPadraoOcorrenciasMotivo.TipoCobranca_cpom 
             And BoletoConfirmadoHistOcorr.TipoMovimento_bcho = CobrancaPadraoOcorrenciasMotivo.Tipo_cpom 
            And BoletoConfirmadoHistOcorr.Ocorrencia_bcho    = CobrancaPadraoOcorrenciasMotivo.CodigoOcorrencia_cpom ")


            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the motives of one history row. Because the join is INNER, a row with no motives
        ''' yields no lines. numOcorrencia is an Integer, so it is appended to the WHERE as plain
        ''' digits.
        ''' </summary>
        Function MontaSelectMotivosHistoricoOcorrencia(numOcorrencia As Integer) As String
            Try

                Return (" Select CodigoMotivo_bchm, 
        Descricao_cpom 
   FROM BoletoConfirmadoHistOcorr 
 INNER JOIN BoletoConfirmadoHistOcorrMotivo 
         On BoletoConfirmadoHistOcorrMotivo.NumBcho_bchm = BoletoConfirmadoHistOcorr.Num_bcho 
  LEFT JOIN CobrancaPadraoOcorrenciasMotivo 
         On BoletoConfirmadoHistOcorrMotivo.CodigoMotivo_bchm = CobrancaPadraoOcorrenciasMotivo.CodigoMotivo_cpom 
        And BoletoConfirmadoHistOcorr.Banco_bcho = CobrancaPadraoOcorrenciasMotivo.Banco_cpom 
        And BoletoConfirmadoHistOcorr.TipoCobranca_bcho = CobrancaPadraoOcorrenciasMotivo.TipoCobranca_cpom 
        And BoletoConfirmadoHistOcorr.TipoMovimento_bcho = CobrancaPadraoOcorrenciasMotivo.Tipo_cpom 
        And BoletoConfirmadoHistOcorr.Ocorrencia_bcho    = CobrancaPadraoOcorrenciasMotivo.CodigoOcorrencia_cpom 
 WHERE Num_bcho = " & numOcorrencia)

            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class

End Namespace
