' Builds, reformats and stores the typeable line (linha digitável) of bank payment slips, and
' loads the message rows printed on them. GravaLinhaDigitavel drives the main path: it loads a
' Boleto row, passes its data through MontarCodigoDeBarras to get the 44-digit barcode, turns that
' into the 47-digit line with MontarLinhaDigitavel, then saves the line on the Boleto row and on
' the matching BoletoConfirmado rows. Both check digits are computed here: modulo 11 inside
' MontarCodigoDeBarras and modulo 10 in CalcularDigitoVerificador. The MontarCampoLivre and
' MontarNossoNumero overloads slice or assemble bank-specific fields by fixed character positions.
' The remaining members either query message or confirmed-slip rows or flatten text for printing.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Namespace Boletos

    Partial Public Class GerBoleto

        ''' <summary>
        ''' The typeable line has 4+5+1+10+1+10+1+1+4+10 = 47 digits once dots and spaces are
        ''' removed, the layout MontarLinhaDigitavel produces; MontarCampoLivre rejects any other
        ''' length.
        ''' </summary>
        Private Const QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco As Integer = 47

#Region " Métodos Privados "

        ''' <summary>
        ''' Consulta boleto mensagem detalhe.
        ''' </summary>
        ''' <returns>Alimenta o objeto boleto mensagem detalhe com os dados do banco</returns>
        Private Function ConsultarBoletoMensagemDetalhe(banco As Short, seuNumero As String) As BoletoMensagemDetalhe

            ' The result columns are given aliases, so callers read Sequencia, Mensagem and
            ' CampoValor rather than the table's column names.
            Dim BoletoMensagemDetalheDtb As New BoletoMensagemDetalhe

            Try
                'Iniciando...
                With BoletoMensagemDetalheDtb.Query
                    .AddResultColumn("Num_bmd", "Sequencia")
                    .AddResultColumn("Mensagem_bmd", "Mensagem")
                    .AddResultColumn("CampoValor_bmd", "CampoValor")
                End With

                With BoletoMensagemDetalheDtb.Where
                    .BancoBol_bmd.Value = banco
                    ' Long.Parse throws when seuNumero is not numeric; the exception reaches the
                    ' caller through the rethrow below.
                    .SeuNumBol_bmd.Value = Long.Parse(seuNumero)
                End With

                'Ordenando...
                BoletoMensagemDetalheDtb.Query.AddOrderBy("Num_bmd", WhereParameter.Dir.ASC)

                ' Load("AND") combines the filters with AND, so only rows matching both bank and
                ' number come back, ordered by Num_bmd ascending.
                BoletoMensagemDetalheDtb.Query.Load("AND")

                ' The entity itself is returned, holding the loaded rows; an empty result still
                ' yields a usable object, not Nothing.
                Return BoletoMensagemDetalheDtb

            Catch ex As Exception

                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Consulta boleto confirmado correto para versão 3.4
        ''' </summary>
        ''' <returns>
        ''' Alteração permite ter SeuNum duplicados caso sejam de bancos diferentes
        ''' </returns>
        Public Function ConsultarBoletoConfirmadoPorDataDeGeracao(Banco As Short, SeuNumero As String, DataGeracao As DateTime) As BoletoConfirmado

            Dim BoletoConfirmado As New BoletoConfirmado

            Try
                With BoletoConfirmado.Where
                    .Banco_Bol.Value = Banco
                    ' CLng rounds a numeric string with decimals and throws on non-numeric text.
                    .SeuNum_Bol.Value = CLng(SeuNumero)
                    .DataGera_Bol.Value = DataGeracao
                End With

                ' Each filter is registered explicitly, and all three must match under AND, so two
                ' slips sharing bank and number are told apart by generation date.
                BoletoConfirmado.Query.AddWhereParemeter(BoletoConfirmado.Where.Banco_Bol)
                BoletoConfirmado.Query.AddWhereParemeter(BoletoConfirmado.Where.SeuNum_Bol)
                BoletoConfirmado.Query.AddWhereParemeter(BoletoConfirmado.Where.DataGera_Bol)
                BoletoConfirmado.Query.Load("AND")


                Return BoletoConfirmado

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Esta função retorna as Mensagens detalhe que serão impressas no boleto.
        ''' </summary>
        ''' <returns>Alimenta o objeto mensagem detalhe com os dados do banco</returns>
        Private Function ConsultarMensBoletoDetalhe(codEmpresa As Short, banco As Short, tipo As Byte, numMensagem As Byte) As MensBoletoDetalhe

            Dim MensBoletoDetalheDtb As New MensBoletoDetalhe

            Try
                ' Same aliasing as the slip-message query: Sequencia, Mensagem and CampoValor.
                With MensBoletoDetalheDtb.Query
                    .AddResultColumn("Num_mbd", "Sequencia")
                    .AddResultColumn("Mensagem_mbd", "Mensagem")
                    .AddResultColumn("CampoValor_mbd", "CampoValor")

                End With

                'Iniciando
                With MensBoletoDetalheDtb.Where
                    ' The messages are the configured set for one company, bank, message type and
                    ' message number, in Num_mbd order.
                    .Empresa_mbd.Value = codEmpresa
                    .Banco_mbd.Value = banco
                    .TipoMbl_mbd.Value = tipo
                    .NumMensMbl_mbd.Value = numMensagem

                End With

                'Ordenando...
                MensBoletoDetalheDtb.Query.AddOrderBy("Num_mbd", WhereParameter.Dir.ASC)

                MensBoletoDetalheDtb.Query.Load("AND")

                Return MensBoletoDetalheDtb
            Catch ex As Exception
                Throw ex
            End Try

        End Function

#End Region

#Region "Métodos Públicos"

        ''' <summary>
        ''' Regenerates and persists the typeable line for the slip identified by bank and seuNum;
        ''' nothing is written unless the slip has a nosso número and a numeric free field.
        ''' </summary>
        Public Sub GravaLinhaDigitavel(ByVal seuNum As String, ByVal codBanco As Short)

            Dim CmpLivre As StringBuilder = New StringBuilder()
            Dim DicionarioParametroSql As ListDictionary = New ListDictionary()

            Dim strSeuNumero As String = ""
            Dim strNossoNumero As String = ""
            Dim strTexto As String = ""
            Dim strLinhaDigitavel As String = ""
            Dim strCodigoDeBarras As String = ""

            Dim strEmpresa As String = ""

            Dim strParcComp As String = ""

            Dim lngSeuNumero As Long = 0

            Try
                'Instancia objeto boleto
                Dim Boleto As New Boleto()

                ' A non-numeric seuNum falls back to 0, so the lookup below runs with number 0
                ' instead of throwing.
                If Long.TryParse(seuNum, lngSeuNumero) = False Then
                    lngSeuNumero = 0
                End If

                Boleto.LoadByPrimaryKey(codBanco, lngSeuNumero)

                ' This guard keeps the barcode step from receiving a free field with non-digit
                ' characters, which the check-digit loop converts digit by digit.
                If Not String.IsNullOrEmpty(Boleto.NossoNum_Bol) AndAlso IsNumeric(Boleto.CampoLivre_Bol) Then

                    ' Bank code 33 becomes "033"; the barcode builder pads to three digits again,
                    ' so an already padded value is unchanged.
                    Dim strBanco As String = Boleto.Banco_Bol.ToString().PadLeft(3, "0"c)
                    strCodigoDeBarras = strBanco

                    ' strCodigoDeBarras is seeded with the padded bank code before this call and
                    ' is then used as the bank identifier in the next step.
                    GerarBoletoCorrespondente(strCodigoDeBarras, strTexto, strSeuNumero, strNossoNumero, Boleto.CampoLivre_Bol, Boleto.Carteira_Bol)

                    ' 9 is the currency digit placed at barcode position 4; the barcode is
                    ' converted straight to the punctuated 54-character line.
                    strLinhaDigitavel = MontarLinhaDigitavel(MontarCodigoDeBarras(strCodigoDeBarras, 9, Boleto.DataVenc_bol, Boleto.ValDoc_Bol, Boleto.CampoLivre_Bol))

                    ' The Boleto row is updated first; the confirmed-slip update runs afterwards,
                    ' so an exception there leaves the Boleto change already made.
                    Boleto.LinhaDigitavel_Bol = strLinhaDigitavel

                    'Altera a Boleto
                    Boleto.Alter(Boleto.GetInfoData())

                    ' Atualiza a linha digitavel em boletoConfirmado
                    GravaLinhaDigitavelBoletoConfirmado(CStr(lngSeuNumero), codBanco, strLinhaDigitavel)

                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Copies the typeable line onto every BoletoConfirmado row linked, through
        ''' RecebAutoConfirmado, to the RecebAuto rows with this number and bank.
        ''' </summary>
        Private Sub GravaLinhaDigitavelBoletoConfirmado(ByVal SeuNum As String, ByVal CodBanco As Short, ByVal LinhaDigitaval As String)

            Dim sql As New StringBuilder

            Try

                sql.AppendLine("UPDATE BoletoConfirmado ")
                ' Single quotes inside the line are doubled so the value stays inside its SQL
                ' string literal.
                sql.AppendLine("       SET LinhaDigitavel_Bol = '" & Replace(LinhaDigitaval, "'", "''") & "' ")

                sql.AppendLine("FROM BoletoConfirmado ")
                sql.AppendLine("INNER JOIN RecebAutoConfirmado ")
                ' The join keys tie each confirmed slip to its confirmed receivable by number,
                ' bank and slip sequence, and then to the receivable over the full parcel key.
                sql.AppendLine("       ON RecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol ")
                sql.AppendLine("       AND RecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol ")
                sql.AppendLine("       AND RecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol ")
                sql.AppendLine("INNER JOIN RecebAuto ")
                sql.AppendLine("       ON RecebAuto.SeuNum_Rea = RecebAutoConfirmado.SeuNum_Rea ")
                sql.AppendLine("       AND RecebAuto.Banco_Rea = RecebAutoConfirmado.Banco_Rea ")
                sql.AppendLine("       AND RecebAuto.Empresa_rea = RecebAutoConfirmado.Empresa_Rea ")
                sql.AppendLine("       AND RecebAuto.ObraPrc_Rea = RecebAutoConfirmado.ObraPrc_Rea ")
                sql.AppendLine("       AND RecebAuto.NumVendPrc_Rea = RecebAutoConfirmado.NumVendPrc_Rea ")
                sql.AppendLine("       AND RecebAuto.NumParcPrc_Rea = RecebAutoConfirmado.NumParcPrc_Rea ")
                sql.AppendLine("       AND RecebAuto.NumParcGerPrc_Rea = RecebAutoConfirmado.NumParcGerPrc_Rea ")
                sql.AppendLine("       AND RecebAuto.TipoPrc_Rea = RecebAutoConfirmado.TipoPrc_Rea ")
                ' Long.Parse ensures only a number is concatenated into the statement; the caller
                ' passes CStr of an already parsed Long.
                sql.AppendLine("WHERE RecebAuto.SeuNum_Rea = " & Long.Parse(SeuNum))
                sql.AppendLine("       AND RecebAuto.Banco_Rea = " & CodBanco)

                Dim BoletoConfirmado As New BoletoConfirmado()
                BoletoConfirmado.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Assembles the 44-digit barcode: bank(3), currency(1), check digit(1), due-date
        ''' factor(4), amount(10) and free field(25); the check digit is computed over the other 43
        ''' digits and then inserted.
        ''' </summary>
        Public Function MontarCodigoDeBarras(identBanco As String, codMoeda As Integer, dataVenc As DateTime, valorNominal As Double, campoLivre As String) As String

            Dim codigoDeBarras As String = String.Empty
            Dim strTexto As String = String.Empty
            Dim strCampoLivre As String = String.Empty

            Dim auxFator As Integer = 2
            Dim auxAux As Integer = 0

            Try
                'Codigo do banco + Moeda
                codigoDeBarras = identBanco.PadLeft(3, "0"c) & codMoeda.ToString()

                'Calcula o fator de vencimento
                If DateDiff(DateInterval.Day, DateSerial(2025, 2, 22), dataVenc.Date) >= 0 Then
                    ' From 22 Feb 2025 on, the day count since 7 Oct 1997 is reduced by 9000; e.g.
                    ' 22 Feb 2025 is 10000 days after the base date, giving "1000".
                    codigoDeBarras += (DateDiff(DateInterval.Day, DateSerial(1997, 10, 7), dataVenc.Date) - 9000).ToString("0000")

                ElseIf DateDiff(DateInterval.Day, DateSerial(1997, 10, 7), dataVenc.Date) > 0 Then
                    ' Earlier dates use the plain day count; 3 Jul 2000 is 1000 days after the
                    ' base, giving "1000".
                    codigoDeBarras += DateDiff(DateInterval.Day, DateSerial(1997, 10, 7), dataVenc.Date).ToString("0000")

                Else
                    ' Dates on or before the base date are moved to it, so the factor becomes
                    ' "0000"; dataVenc is ByVal, so the caller's value is untouched.
                    dataVenc = DateSerial(1997, 10, 7)
                    codigoDeBarras += DateDiff(DateInterval.Day, DateSerial(1997, 10, 7), dataVenc.Date).ToString("0000")

                End If

                'Formata o Valor do Boleto
                strTexto = valorNominal.ToString("0.00").Replace(",", "").Replace(".", "")
                ' Cents become a 10-digit field: 1234.5 formats to "1234.50", loses the separator
                ' to "123450", then pads to "0000123450".
                strTexto = strTexto.PadLeft(10, CChar("0"))
                codigoDeBarras = codigoDeBarras + strTexto

                ' With an empty free field the code is only 18 digits before the check digit, and
                ' the typeable-line slices beyond it come out short or empty.
                If Not String.IsNullOrEmpty(campoLivre) Then
                    ' "#" characters are stripped before padding the free field to 25 digits.
                    strCampoLivre = campoLivre.Replace("#", "")
                    strCampoLivre = strCampoLivre.PadLeft(25, CChar("0"))
                    codigoDeBarras = codigoDeBarras + strCampoLivre
                End If

                ' Modulo 11 with weights 2 to 9 cycling from the rightmost digit leftwards; the
                ' 9th digit from the right restarts at weight 2.
                For i As Integer = codigoDeBarras.Length - 1 To 0 Step -1
                    auxAux += CDbl(codigoDeBarras.Substring(i, 1)) * auxFator
                    If auxFator = 9 Then
                        auxFator = 2
                    Else
                        auxFator += 1
                    End If
                Next

                ' Remainder 3 gives 11-3 = 8; remainder 1 gives 10 and remainder 0 gives 11, and
                ' both become 1, so the check digit is never 0.
                auxAux = 11 - (auxAux Mod 11)
                If auxAux = 10 Or auxAux = 11 Then
                    auxAux = 1
                End If

                ' The general check digit goes into position 5, after the bank's three digits and
                ' the currency.
                codigoDeBarras = codigoDeBarras.Substring(0, 4) & auxAux.ToString() & codigoDeBarras.Substring(4)

                ' The check digit is placed after bank and currency, giving 44 digits when a
                ' 25-digit free field was supplied.
                Return codigoDeBarras

            Catch ex As Exception
                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Recebe códgio de barras e retorna a linha digitável
        ''' </summary>
        ''' <example>
        ''' 003 9 06641001220300119030180106366543900718309  ==> Antigo
        ''' 003 9 06641001220300119030180106366543900718309  ==> Novo
        ''' 00390.66400 01220.300119 03018.010631 6 54390072118309
        ''' -----------------------------------------   ---------------
        ''' 0039066410012203001903018106366543900718309
        ''' </example>
        Public Function MontarLinhaDigitavel(codigoDeBarra As String) As String

            ' Reorders the barcode into three check-digited blocks of free field, then the general
            ' check digit, the due-date factor and the amount.
            Dim linhaDigitavel As String = String.Empty

            Try
                'MONTA A LINHA DIGITÁVEL
                linhaDigitavel = Mid(codigoDeBarra, 1, 4)
                linhaDigitavel = linhaDigitavel & Mid(codigoDeBarra, 20, 5)
                ' The first block is bank+currency plus free-field digits 20–24 of the barcode,
                ' and its modulo-10 digit covers all nine characters.
                linhaDigitavel = linhaDigitavel & CalcularDigitoVerificador(linhaDigitavel)
                linhaDigitavel = linhaDigitavel & Mid(codigoDeBarra, 25, 10)
                linhaDigitavel = linhaDigitavel & CalcularDigitoVerificador(Mid(codigoDeBarra, 25, 10))
                linhaDigitavel = linhaDigitavel & Mid(codigoDeBarra, 35, 10)
                linhaDigitavel = linhaDigitavel & CalcularDigitoVerificador(Mid(codigoDeBarra, 35, 10))
                ' Barcode position 5 is the modulo-11 check digit inserted by
                ' MontarCodigoDeBarras; it is not recomputed here.
                linhaDigitavel = linhaDigitavel & Mid(codigoDeBarra, 5, 1)
                linhaDigitavel = linhaDigitavel & Mid(codigoDeBarra, 6, 4)
                linhaDigitavel = linhaDigitavel & Mid(codigoDeBarra, 10, 10)

                'INSERE OS PONTOS E O ESPAÇO
                Dim stringDeRetorno As String = ""
                ' A separator is written before the character at each listed index: dots before 5,
                ' 15 and 26, spaces before 10, 21, 32 and 33, turning 47 digits into 54
                ' characters.
                For i As Integer = 0 To linhaDigitavel.Length - 1
                    Select Case i
                        Case 5, 15, 26
                            stringDeRetorno &= "."
                        Case 10, 21, 32, 33
                            stringDeRetorno &= " "
                    End Select
                    stringDeRetorno &= linhaDigitavel.Substring(i, 1)
                Next
                Return stringDeRetorno

            Catch ex As Exception
                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Modulo-10 check digit; the Integer result is converted to the String return type, e.g.
        ''' "7".
        ''' </summary>
        Private Function CalcularDigitoVerificador(valor As String) As String

            Dim fator As Integer = 2
            Dim auxiliar As Integer = 0

            Dim numero As Integer = 0
            Dim indice As Integer = 0

            Dim total As String = String.Empty

            Try
                'CALCULA MODULO 10
                For i As Integer = valor.Length - 1 To 0 Step -1
                    ' A non-digit character fails TryParse, which sets numero to 0, so it counts
                    ' as zero rather than throwing.
                    Int32.TryParse(valor.Substring(i, 1), numero)
                    indice = numero * fator
                    ' Products are split into digits and summed: digit 7 with weight 2 is 14,
                    ' which adds 1+4 = 5; weights alternate 2,1 starting from the right.
                    total = indice.ToString("00")
                    auxiliar += (Dbl(total.Substring(0, 1)) + Dbl(total.Substring(1, 1)))
                    If fator = 2 Then
                        fator = 1
                    Else
                        fator = 2
                    End If
                Next

                'AGORA VERIFICA O DIGITO VERIFICADOR
                If auxiliar Mod 10 = 0 Then
                    Return 0
                Else
                    Return 10 - (auxiliar Mod 10)
                End If

            Catch ex As Exception

                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Inverse of the line layout: recovers the 25-digit free field from a typeable line, with
        ''' or without dots and spaces, or returns an empty string when the digit count is not 47.
        ''' </summary>
        Private Function MontarCampoLivre(linhaDigitavel As String) As String

            Dim retorno As String = String.Empty
            Dim strAux1 As String = String.Empty
            Dim strAux2 As String = String.Empty

            Try
                linhaDigitavel = linhaDigitavel.Replace(".", "")
                linhaDigitavel = linhaDigitavel.Replace(" ", "")

                If linhaDigitavel.Length <> QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco Then
                    Return String.Empty
                End If

                ' Offsets 4–8, 10–19 and 21–30 are the three free-field pieces; offsets 9 and 20
                ' are the block check digits and are skipped.
                retorno = linhaDigitavel.Substring(4, 5)
                strAux1 = linhaDigitavel.Substring(10, 10)
                strAux2 = linhaDigitavel.Substring(21, 10)
                retorno = retorno & strAux1 & strAux2

                Return retorno
            Catch ex As Exception
                Throw ex
            Finally
                strAux1 = Nothing
                strAux2 = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Monta o campo livre
        ''' </summary>
        ''' <param name="banco">Parametro necessário para montagem do campo livre.</param>
        ''' <param name="carteira">Parametro necessário para montagem do campo livre.</param>
        ''' <param name="nossoNumero">Parametro necessário para montagem do campo livre.</param>
        ''' <param name="agencia">Parametro necessário para montagem do campo livre.</param>
        ''' <param name="conta">Parametro necessário para montagem do campo livre.</param>
        ''' <param name="DAC">Parametro necessário para montagem do campo livre.</param>
        ''' <param name="strConvenio">Sting convenio</param>
        ''' <returns>String</returns>
        ''' <remarks>
        ''' Necessário o envio dos parametros necessário para monstagem do campo livre quando o banco é ITAU(341) ou BRADESCO(33), 
        ''' este metodo foi implementado para dar suporte a injeção de dependencias, nas chamadas dos eventos do programa é melhor 
        ''' utilizar o metodo que abstrai estes parametros.
        ''' </remarks>
        Private Function MontarCampoLivre(banco As String, carteira As String, nossoNumero As String, agencia As String, conta As String, DAC As String, strConvenio As String, lngTipoModalidade As Integer) As String

            Dim campoLivre As String = String.Empty

            Try
                ' The String banco is compared with numeric cases by Visual Basic conversion, so
                ' "341" matches 341; any other bank returns an empty string.
                Select Case banco

                    Case 341
                        ' The account is left-padded with zeros and cut to its last five digits,
                        ' so "123" becomes "00123" and "1234567" becomes "34567".
                        campoLivre = carteira & nossoNumero & DAC & agencia & Strings.Right("00000" & conta, 5)
                        campoLivre += ValidaDac(agencia + Strings.Right("00000" & conta, 5)) + "000"

                    Case 33
                        'Cobrança
                        campoLivre = "9" & Strings.Right("0000000" & strConvenio, 7) & "00000" & Strings.Mid(nossoNumero, 1, 8) & "0" & lngTipoModalidade


                End Select

                Return campoLivre

            Catch ex As Exception
                Throw ex
            Finally
                campoLivre = Nothing
            End Try

        End Function
        ''' <summary>
        ''' Formats the nosso número shown on the slip by slicing a free field; only bank 341 with
        ''' collection type 0 or 1 yields a value, and the two branches slice the same way.
        ''' </summary>
        Private Function MontarNossoNumero(campoLivre As String, banco As Short, tipoDeCobranca As Byte) As String

            Dim carteira As String = String.Empty
            Dim nossoNumero As String = String.Empty
            Dim DAC As String = String.Empty

            Try
                Select Case banco
                    Case 341
                        If tipoDeCobranca = 0 Then
                            ' Positions 0–2 carteira, 3–10 number, 11 DAC, e.g. "10912345678"
                            ' followed by "9" gives "109/12345678-9"; a free field shorter than 12
                            ' characters throws.
                            carteira = campoLivre.Substring(0, 3)
                            nossoNumero = campoLivre.Substring(3, 8)
                            DAC = campoLivre.Substring(11, 1)
                            Return carteira & "/" & nossoNumero & "-" & DAC
                        ElseIf tipoDeCobranca = 1 Then
                            carteira = campoLivre.Substring(0, 3)
                            nossoNumero = campoLivre.Substring(3, 8)
                            DAC = campoLivre.Substring(11, 1)
                            Return carteira & "/" & nossoNumero & "-" & DAC
                        Else
                            Return String.Empty
                        End If

                    Case 33
                        Return String.Empty

                    Case Else
                        Return String.Empty
                End Select
            Catch ex As Exception
                Throw
            Finally
                carteira = Nothing
                nossoNumero = Nothing
                DAC = Nothing
            End Try

        End Function
        ''' <summary>
        ''' Monta o nosso número a partir do nosso número (banco de dados)
        ''' </summary>
        ''' <param name="banco">Parametro necessário para montagem do nosso número.</param>
        ''' <param name="carteira">Parametro necessário para montagem do nosso número.</param>
        ''' <param name="nossoNumero">Parametro necessário para montagem do nosso número.</param>
        ''' <param name="DAC">Parametro necessário para montagem do nosso número.</param>
        ''' <returns>String</returns>
        ''' <remarks>
        ''' Necessário o envio dos parametros necessário para monstagem do nosso número quando o banco é ITAU(341) ou BRADESCO(33), 
        ''' este metodo foi implementado para dar suporte a injeção de dependencias, nas chamadas dos eventos do programa é melhor 
        ''' utilizar o metodo que abstrai estes parametros.
        ''' </remarks>
        Private Function MontarNossoNumero(banco As Short, carteira As String, nossoNumero As String, DAC As String) As String

            Try
                Select Case banco
                    Case 341
                        ' Same "carteira/number-DAC" format as the free-field overload, built from
                        ' separate values.
                        Return carteira & "/" & nossoNumero & "-" & DAC

                    Case 33
                        'Cobrança
                        Return (Strings.Right("000000000000" & Strings.Mid(nossoNumero, 1, 7), 12)) & "-" & (Strings.Mid(nossoNumero, 8, 1))

                    Case Else
                        Return String.Empty
                End Select

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Collects cost discounts and then sale tax discounts for one parcel into "; "-separated
        ''' text, returning values, descriptions and codes through ByRef parameters and their sum in
        ''' valorTotal.
        ''' </summary>
        Public Sub MontarMensagemCustasImpostoDaParcela(codEmpresa As Short, codObra As String, numVenda As Integer, numParcela As Integer, numParcelaGer As Integer, tipoParcela As String, ByRef valor As String, ByRef descricao As String, ByRef valorTotal As Double, Optional ByRef codigo As String = Nothing)

            Dim rstImposto As UAUADODB.Recordset = New UAUADODB.Recordset()
            Dim objCustas As GerCustas = New GerCustas()
            Dim objVenda As GerVenda = New GerVenda()

            Try

                ' The outputs are reset first, so values left in the ByRef variables by the caller
                ' are discarded rather than appended to.
                valorTotal = 0
                valor = String.Empty
                descricao = String.Empty

                ' Pass 0 reads cost discounts and pass 1 reads sale tax discounts; both recordsets
                ' feed the same accumulators in that order.
                For intSeq As Byte = 0 To 1
                    If (intSeq = 0) Then
                        rstImposto = objCustas.ConsultarDescontoCustas(codEmpresa, codObra, numVenda, numParcela, numParcelaGer, tipoParcela)
                    Else
                        rstImposto = objVenda.ConsultarVendaDescontoImposto(codEmpresa, codObra, numVenda, numParcela, numParcelaGer, tipoParcela)
                    End If

                    While Not rstImposto.EOF

                        ' Each value is formatted with the "N" standard format and the current
                        ' culture's separators, while valorTotal adds the unformatted number.
                        valor += "; " & Dbl(rstImposto.Fields("Valor").Value).ToString("N")
                        descricao &= "; " & rstImposto.Fields("Descricao").Value
                        valorTotal += Dbl(rstImposto.Fields("Valor").Value)
                        ' A Nothing codigo concatenates as an empty string, so the optional
                        ' parameter can be omitted.
                        codigo &= "; " & rstImposto.Fields("Codigo").Value

                        rstImposto.MoveNext()

                    End While

                Next

                ' The leading ";" is dropped and the space trimmed: "; 10.50; 3.00" becomes
                ' "10.50; 3.00".
                If Not String.IsNullOrEmpty(valor) Then valor = valor.Substring(1).Trim()
                If Not String.IsNullOrEmpty(descricao) Then descricao = descricao.Substring(1).Trim()
                If Not String.IsNullOrEmpty(codigo) Then codigo = codigo.Substring(1).Trim()

            Catch ex As Exception

                Throw
            End Try

        End Sub
        ''' <summary>
        ''' Flattens text to one line: CR and LF become spaces, tabs optionally too, and the result
        ''' is trimmed; texto must not be Nothing, since Length is read first.
        ''' </summary>
        Public Function RemoverCRLFMensagem(texto As String, Optional removeTab As Boolean = False) As String

            Dim contador As Integer = 0

            Try

                If texto.Length = 0 Then Return texto

                ' Both branches replace CR with a space the same way, so the LF test does not
                ' change the result.
                If texto.IndexOf(vbLf) > 0 Then
                    contador = 0
                    Do Until (contador) = -1
                        ' Searching starts at index 1; once one CR is found, Replace removes them
                        ' all, and the next search returns -1 and ends the loop.
                        contador = texto.IndexOf(vbCr, contador + 1)
                        If contador > 0 Then
                            texto = texto.Replace(vbCr, " ")
                        End If
                    Loop

                Else
                    contador = 0
                    Do Until (contador) = -1
                        contador = texto.IndexOf(vbCr, contador + 1)
                        If contador > 0 Then
                            texto = texto.Replace(vbCr, " ")
                        End If
                    Loop

                End If

                contador = 0
                Do Until (contador) = -1
                    ' Each CR LF pair becomes two spaces, e.g. "a" CR LF "b" gives "a  b"; a break
                    ' only at index 0 is skipped by the search but removed by the final Trim.
                    contador = texto.IndexOf(vbLf, contador + 1)
                    If contador > 0 Then
                        texto = texto.Replace(vbLf, " ")
                    End If
                Loop

                If removeTab Then
                    texto = texto.Replace(vbTab, " ")
                End If

                Return texto.Trim()

            Catch ex As Exception
                Throw ex
            End Try
        End Function
#End Region

    End Class

End Namespace
