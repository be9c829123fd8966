Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports Talledex.UAU.Helpers.Extensoes

<ComClass()> _
Public Class FormatarUtil

    ''' <summary>
    ''' Formata as casas decimais da quantidade.
    ''' </summary>
    ''' <param name="qtdeCasasDecQtde">Qde de casas decimais da quantidade.</param>
    Public Function FormatarCasasDecQuantidade(ByVal qtdeCasasDecQtde As Integer) As String
        Try
            ' Example: 3 gives "###,###,###,###,##0.000". A negative count makes StrDup throw.
            FormatarCasasDecQuantidade = "###,###,###,###,##0." & StrDup(qtdeCasasDecQtde, "0")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Formata as casas decimais da preço.
    ''' </summary>
    ''' <param name="qtdeCasasDecPreco">Qde de casas decimais do preço.</param>
    Public Function FormatarCasasDecPreco(ByVal qtdeCasasDecPreco As Integer) As String
        Try
            FormatarCasasDecPreco = "###,###,###,###,##0." & StrDup(qtdeCasasDecPreco, "0")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Converte o valor para a máscara de formatação de valores por extenso passada.
    ''' </summary>
    ''' <param name="formato">
    ''' Máscara de formatação de valores por extenso: Sempre passar em minúsculo !!!
    ''' </param>
    ''' <param name="valor">Valor que será convertido.</param>
    Public Function ConverteExtenso(ByVal formato As String, ByVal valor As Double) As String

        Dim s As String

        Try
            ' Double.ToString uses exponent notation for very large or very small values (e.g.
            ' "1E+16"). Decimal.Parse would reject that text, so such values return "" instead.
            If Not valor.ToString.Contains("+") And Not valor.ToString.Contains("E") Then
                s = String.Empty
                ' The format is lower-cased here, so upper-case masks also match. An unknown mask
                ' returns "".
                Select Case formato.ToLower
                    Case "extenso%"
                        ' ToString and Decimal.Parse both use the current culture, so the decimal
                        ' separator round-trips.
                        s = PorcentoToExtenso(Decimal.Parse(valor.ToString))

                        ' "-1" is the converters' signal for an unsupported value. It becomes a
                        ' readable message instead of being printed.
                        If s <> "-1" Then
                            ConverteExtenso = s & " POR CENTO"
                        Else
                            ConverteExtenso = "Valor Não Suportado!"
                        End If
                    Case "extenso"
                        s = DecimalToExtenso(Decimal.Parse(valor.ToString))

                        If s <> "-1" Then
                            ConverteExtenso = s
                        Else
                            ConverteExtenso = "Valor Não Suportado!"
                        End If
                    Case "extenso$"
                        s = RealToExtenso(Decimal.Parse(valor.ToString))
                        If s <> "-1" Then
                            ConverteExtenso = s
                        Else
                            ConverteExtenso = "Valor Não Suportado!"
                        End If
                    Case Else
                        ConverteExtenso = ""
                End Select
            Else
                ConverteExtenso = ""
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return ConverteExtenso

    End Function

    ''' <summary>
    ''' Formata Cnpj / Cpf / Cei
    ''' </summary>
    ''' <param name="cpfCnpjCei"></param>
    ''' <param name="tipo">Geralmente recebe o valor binário 0-CPF / 1-CNPJ / 2-CEI</param>
    Public Function FormatarCpfCnpjCei(ByVal cpfCnpjCei As String, ByVal tipo As Byte) As String
        Dim Mascara As String = ""
        Try
            ' Nothing also equals "" in VB, so both return empty. Any other non-digit text makes
            ' Convert.ToUInt64 throw.
            If cpfCnpjCei = "" Then
                FormatarCpfCnpjCei = ""
                Exit Function
            End If
            ' A tipo other than 0, 1 or 2 leaves the mask empty, so the digits come back
            ' unformatted.
            Select Case tipo
                Case 0 'padrão Cpf
                    ' Converting to a number drops leading zeros and the mask restores them.
                    ' Example: "1234567890" gives "012.345.678-90".
                    Mascara = "000\.000\.000-00"
                Case 1 'padrão Cnpj
                    ' CNPJ goes through the FormatarCNPJ string extension instead of a UInt64
                    ' mask.
                    Return cpfCnpjCei.FormatarCNPJ
                Case 2 'padrão Cei
                    Mascara = "00\.000\.00000/00"
            End Select
            FormatarCpfCnpjCei = Convert.ToUInt64(cpfCnpjCei).ToString(Mascara)
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Formata o cep recebido
    ''' </summary>
    ''' <param name="cep"></param>
    Public Function FormatarCEP(ByVal cep As String) As String
        Dim Mascara As String = ""
        Try
            Mascara = "00000-000"
            If cep = "" Then
                FormatarCEP = ""
                Exit Function
            End If
            ' Example: "1310100" gives "01310-100".
            FormatarCEP = Convert.ToUInt64(cep).ToString(Mascara)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function RetornaXmlFormatado(ByVal conteudoXml As String) As String
        'Retorna conteudo do para que seja exibido formatado no XmlViewer
        Try
            Dim sb As New System.Text.StringBuilder()
            Dim doc As New System.Xml.XmlDocument()
            ' Malformed XML raises XmlException, which is rethrown unchanged.
            doc.LoadXml(conteudoXml)
            Dim swXml As New StringWriter(sb)
            Dim writer As New XmlTextWriter(swXml)
            writer.Formatting = System.Xml.Formatting.Indented
            doc.WriteContentTo(writer)
            RetornaXmlFormatado = sb.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub SalvarXMLFormatadoUtf8(ByVal conteudoXml As String, ByVal nomeArquivo As String)
        'Salvar arquivo formatado no diretorio passado
        Try
            ' False overwrites an existing file. Encoding.UTF8 writes a byte order mark at the
            ' start.
            Using sw As New StreamWriter(nomeArquivo, False, System.Text.Encoding.UTF8)
                sw.Write(RetornaXmlFormatado(conteudoXml))
                sw.Close()
            End Using
        Catch
            Throw
        End Try
    End Sub

    Public Function RetornaXMLFormatadoMaisDeUmaRaiz(ByVal xmlEntrada As String, ByVal ParamArray elementosQuebra() As String) As String

        Dim sb As New System.Text.StringBuilder()
        Dim _funcoesFormatarUtil As New FormatarUtil
        Dim atributo As String = ""
        Try
            Dim XmlProcessado As String
            Dim xmlControleProcessamento As String = xmlEntrada
            ' Each entry is "root" or "root|endTag". The working copy is passed ByRef and each
            ' extracted block is removed from it, so the order of entries matters.
            For Each raiz As String In elementosQuebra
                atributo = ""
                If raiz.Contains("|") Then
                    atributo = raiz.Substring(raiz.IndexOf("|") + 1)
                    raiz = raiz.Substring(0, raiz.IndexOf("|"))
                End If
                XmlProcessado = _funcoesFormatarUtil.RetornaXmlFormatado(ObtenhaElementoDoXmlPorString(xmlControleProcessamento, raiz, atributo))
                sb.AppendLine(XmlProcessado)
            Next
            RetornaXMLFormatadoMaisDeUmaRaiz = sb.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the text from the first "&lt;tagInicio" through the first end marker, plus one
    ''' character for the closing "&gt;". It then deletes every occurrence of that text from XML.
    ''' Without tagFim the end marker is "&lt;/tagInicio". With tagFim it is "/" &amp; tagFim, with
    ''' no "&lt;".
    ''' </summary>
    Public Function ObtenhaElementoDoXmlPorString(ByRef XML As String, ByVal tagInicio As String, Optional tagFim As String = "") As String
        Try
            Dim numCaracteresOptionaEncontrados As Integer
            Dim numCaracteresObrigatoriosEncontrados As Integer
            Dim numCaracteresTagFim As Integer
            Dim CaracteresRetorno As Integer
            Dim _Xml As String = XML
            tagInicio = "<" & tagInicio
            Dim letraInicial As Integer = _Xml.IndexOf(tagInicio)

            If String.IsNullOrEmpty(tagFim) Then
                tagFim = tagInicio.Insert(1, "/")
            Else
                tagFim = tagFim.Insert(0, "/")
            End If

            numCaracteresOptionaEncontrados = _Xml.IndexOf(tagFim)
            numCaracteresTagFim = tagFim.Length + 1
            numCaracteresObrigatoriosEncontrados = tagInicio.Length + 1
            CaracteresRetorno = numCaracteresOptionaEncontrados - letraInicial - numCaracteresObrigatoriosEncontrados

            ' Example: XML "<a>1</a><b/>" with tagInicio "a" finds "</a" at 4, so the length is 4
            ' + 3 + 1 = 8, giving "<a>1</a>".
            Dim objetoProcurado = _Xml.Substring(letraInicial, CaracteresRetorno + numCaracteresObrigatoriosEncontrados + numCaracteresTagFim)
            XML = XML.Replace(objetoProcurado, "")
            Return objetoProcurado
        Catch
            Throw
        End Try
    End Function

    Public Function FormatarValorCasasDec(ByVal value As Double, ByVal casasDecimais As Integer) As Double
        Try
            ' casasDecimais is Integer, so 10 decimals or more overflow. Example: 2 gives 100, and
            ' 3.149 becomes Floor(314.9) / 100 = 3.14. This truncates rather than rounds, and
            ' negatives move down: -3.141 gives -3.15.
            casasDecimais = 10 ^ casasDecimais
            FormatarValorCasasDec = Dbl(Math.Floor(value * casasDecimais) / casasDecimais)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Never throws. It returns False on failure and sets value to Nothing when the conversion
    ''' itself fails.
    ''' </summary>
    Public Shared Function GetConvertedValue(ByRef value As Object, campo As FieldInfo) As Boolean
        Try
            If IsNullableType(campo.FieldType) Then
                ' For Nullable(Of Boolean), numbers other than 0 and 1 are rejected and value is
                ' left untouched.
                If Nullable.GetUnderlyingType(campo.FieldType) Is GetType(Boolean) AndAlso
                    Not TypeOf value Is Boolean AndAlso IsNumeric(value) AndAlso
                    Not {0, 1}.Contains(CInt(value)) Then
                    Return False
                End If
                ' Convert.ChangeType cannot target Nullable(Of T), so the underlying type is used.
                ' Numeric text goes through Double first, e.g. "1" becomes True.
                value = Convert.ChangeType(If(IsNumeric(value), CDbl(value), value), Nullable.GetUnderlyingType(campo.FieldType))
            Else
                value = Convert.ChangeType(value, campo.FieldType)
            End If
            Return True
        Catch ex As Exception
            value = Nothing
            Return False
        End Try

    End Function


    Private Shared Function IsNullableType(myType As Type) As Boolean
        Return (myType.IsGenericType AndAlso (myType.GetGenericTypeDefinition Is GetType(Nullable(Of ))))
    End Function

    '''<summary>
    '''Formata número de inscrição conforme tabela 5 do e-Social
    '''</summary>
    '''<param name="NumeroInscricao"> Número de inscrição que deve ser formatado</param>
    '''<param name="TipoTomadoreSocial"> Tipo de inscrição do tomador do serviço</param>
    '''<returns>String conteúdo formatado, caso o tipo de inscrição seja inválido o método retorna o próprio input</returns>
    Public Function FormatarNumeroInscricaoTomadoreSocial(ByVal NumeroInscricao As String, ByVal TipoTomadoreSocial As Integer) As String
        ' Only codes 1, 2, 3, 4 and 6 are masked. Any other code, including 5, returns the input
        ' as is.
        Select Case TipoTomadoreSocial
            Case 1 '   Cadastro Nacional da Pessoa Jurídica (CNPJ)
                FormatarNumeroInscricaoTomadoreSocial = FormatarNumeroInscCNPJeSocial(NumeroInscricao)
            Case 2 '  Cadastro de Pessoa Física (CPF)
                FormatarNumeroInscricaoTomadoreSocial = FormatarNumeroInscCPF_CAEPFeSocial(NumeroInscricao)
            Case 3 '   Cadastro de Atividade Econômica da Pessoa Física (CAEPF)
                FormatarNumeroInscricaoTomadoreSocial = FormatarNumeroInscCPF_CAEPFeSocial(NumeroInscricao)
            Case 4 '   Cadastro Específico do INSS - CEI
                FormatarNumeroInscricaoTomadoreSocial = FormatarNumeroInscCEI_CNOeSocial(NumeroInscricao)
            Case 6 '   Cadastro Nacional de Obra - CNO
                FormatarNumeroInscricaoTomadoreSocial = FormatarNumeroInscCEI_CNOeSocial(NumeroInscricao)
            Case Else '   Não informar Outros
                FormatarNumeroInscricaoTomadoreSocial = NumeroInscricao
        End Select
    End Function

    '''<summary>
    '''Mascara o CGC (inscrição válida para empresas privadas) ao padrão do eSocial
    '''</summary>
    '''<param name="NumeroInscricao"> Número de inscrição que deve ser formatado</param>
    '''<returns>String conteúdo formatado</returns>
    Public Function FormatarNumeroInscCGCEmpeSocial(ByVal NumeroInscricao As String) As String
        Return NumeroInscricao.FormatarCNPJ
    End Function

    '''<summary>
    '''Mascara o CPF (inscrição válida para Pessoas Físicas) e CAEPF (Inscrição válida para Pessoas Físicas) ao padrão do eSocial
    '''000.000.000-00
    '''</summary>
    '''<param name="NumeroInscricao"> Número de inscrição que deve ser formatado</param>
    '''<returns>String conteúdo formatado, caso o número de inscrição seja inválido o método retorna o próprio input</returns>
    Public Function FormatarNumeroInscCPF_CAEPFeSocial(ByVal NumeroInscricao As String) As String
        Dim num As ULong
        ' TryParse fails on Nothing, empty or non-digit text, so the input comes back unchanged.
        If ULong.TryParse(NumeroInscricao, num) Then
            Return num.ToString("000\.000\.000-00")
        End If
        Return NumeroInscricao
    End Function

    '''<summary>
    '''Mascara o CEI (Inscrição válida para empregadores outros) e CNO (Inscrição do Cadastro Nacional de Obras) ao padrão do eSocial
    '''00.000.00000-00
    '''</summary>
    '''<param name="NumeroInscricao"> Número de inscrição que deve ser formatado</param>
    '''<returns>String conteúdo formatado, caso o número de inscrição seja inválido o método retorna o próprio input</returns>
    Public Function FormatarNumeroInscCEI_CNOeSocial(ByVal NumeroInscricao As String) As String
        Dim num As ULong
        If ULong.TryParse(NumeroInscricao, num) Then
            Return num.ToString("00\.000\.00000\-00")
        End If
        Return NumeroInscricao
    End Function

    '''<summary>
    '''Mascara o CNPJ ao padrão do eSocial
    '''00.000.000/0000-00
    '''</summary>
    '''<param name="NumeroInscricao"> Número de inscrição que deve ser formatado</param>
    '''<returns>String conteúdo formatado, caso o número de inscrição seja inválido o método retorna o próprio input</returns>
    Public Function FormatarNumeroInscCNPJeSocial(ByVal NumeroInscricao As String) As String
        Dim num As ULong
        If ULong.TryParse(NumeroInscricao, num) Then
            Return num.ToString("00\.000\.000/0000\-00")
        End If
        Return NumeroInscricao
    End Function

    Public Function RetirarMascaraCnpjAlfanumerico(ByVal cnpj As String) As String
        Try
            ' Blank or Nothing returns empty without calling the extension.
            If String.IsNullOrWhiteSpace(cnpj) Then Return String.Empty

            Return cnpj.RetirarMascaraCnpjAlfanumerico
        Catch
            Throw
        End Try
    End Function

End Class
