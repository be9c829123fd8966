Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports System.IO
Imports System.IO.Compression
Imports System.Xml
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports System.Xml.Xsl
Imports System.Text
Imports System.Reflection
Imports Talledex.UAU.Fiscal.NFe
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Helpers.Extensoes

Namespace Utilitarios
<System.Runtime.InteropServices.ComVisible(False)>
Public Class NFUtilitarios

#Region "Tratamento de XML"

    ''' <summary>
    ''' Applies an XSLT held as text to XML held as text and returns the result as one string. It
    ''' returns an empty string when the transform writes nothing. Errors from loading, transforming
    ''' or re-parsing propagate to the caller.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Shared Function ProcessarXMLporXSLT(ByVal XMLEntradaString As String, ByVal XSLTProcessamentoString As String) As String
        Dim StringRetorno As String = String.Empty
        Dim XMlCompiladoRef As New XslCompiledTransform()
        Dim XMLDocumentRef As New XmlDocument()
        Dim XMLEscritaRef As New XmlWriterSettings()
        Dim NewMemRef As New MemoryStream()

        Try
            XMLEscritaRef.Indent = True
            XMLEscritaRef.Encoding = Encoding.UTF8
            ' The memory stream must stay open after the writer is disposed, because its buffer is
            ' read below.
            XMLEscritaRef.CloseOutput = False
            XMLEscritaRef.CheckCharacters = True

            Using w As XmlWriter = XmlWriter.Create(New StreamWriter(NewMemRef), XMLEscritaRef)
                Dim t As New XslCompiledTransform

                t.Load(XmlReader.Create(New StringReader(XSLTProcessamentoString)))
                t.Transform(XmlReader.Create(New StringReader(XMLEntradaString)), w)
                w.Flush()
            End Using

            ' Keeps the indentation produced by the writer instead of collapsing it on load.
            XMLDocumentRef.PreserveWhitespace = True

            ' An empty buffer means nothing was written. Loading it would fail, so the empty
            ' string is returned instead.
            If NewMemRef.GetBuffer.Length = 0 Then
            Else
                XMLDocumentRef.Load(New MemoryStream(NewMemRef.GetBuffer))
                StringRetorno = XMLDocumentRef.InnerXml
            End If
        Catch ex As Exception
            Throw
        End Try

        Return StringRetorno.Trim
    End Function

    ''' <summary>
    ''' Tenta converter o valor para o tipo informado passado por parametro e retorna o resultado desta conversão
    ''' na variavel Retorno também passada por parametro como referencia.
    ''' </summary>
    ''' <param name="TipoValor"></param>
    ''' <param name="Valor"></param>
    ''' <param name="Retorno"></param>
    ''' <returns>True para sucesso na conversão ou False para falha ao tentar converter</returns>
    ''' <remarks></remarks>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Shared Function ConverterValor(ByVal TipoValor As Type, ByVal Valor As Object, Optional ByRef Retorno As Object = Nothing) As Boolean
        Dim RetornoConversao As Object = Nothing
        Dim SucessoConversao As Boolean = False

        ' Nothing, DBNull and "" fail at once, and Retorno is left as the caller passed it.
        If ParaString(Valor) = String.Empty Then
            Return False
        End If

        Select Case TipoValor.Name.ToLower
            Case "decimal"
                SucessoConversao = Decimal.TryParse(Valor.ToString, RetornoConversao)
            Case "inteiro", "int32"
                SucessoConversao = Integer.TryParse(Valor.ToString, RetornoConversao)
            Case "boolean"
                SucessoConversao = Boolean.TryParse(Valor.ToString, RetornoConversao)
            Case "sbyte"
                SucessoConversao = SByte.TryParse(Valor.ToString, RetornoConversao)
            Case "datetime"
                SucessoConversao = Date.TryParse(Valor.ToString, RetornoConversao)
            ' Any other type is treated as text and always succeeds.
            Case Else
                RetornoConversao = Valor.ToString
                SucessoConversao = True
        End Select

        ' On failure Retorno keeps its previous value, so callers must check the Boolean result.
        If SucessoConversao Then
            Retorno = RetornoConversao ' Guarda o valor na variavel Retorno e o USO para de chegar por REFERENCIA.
        End If

        Return SucessoConversao
    End Function

    ''' <summary>
    ''' Encodes the text into a stream positioned at 0. Names outside the listed cases go to
    ''' Encoding.GetEncoding, which throws for an unknown name. An empty string produces no bytes,
    ''' so Nothing is returned.
    ''' </summary>
    Public Shared Function ConverterStringParaMemoryStream(ByVal ConteudoString As String, Optional ByVal EncodeArquivo As String = "ISO-8859-1") As System.IO.MemoryStream

        Dim DadosArquivo As Byte()
        Dim MemStream As System.IO.MemoryStream = Nothing

        Select Case EncodeArquivo.ToUpper()
            Case "UTF7"
                DadosArquivo = System.Text.Encoding.UTF7.GetBytes(ConteudoString)
            Case "UTF8"
                DadosArquivo = System.Text.Encoding.UTF8.GetBytes(ConteudoString)
            Case "UTF32"
                DadosArquivo = System.Text.Encoding.UTF32.GetBytes(ConteudoString)
            Case "ASCII"
                DadosArquivo = System.Text.Encoding.ASCII.GetBytes(ConteudoString)
            Case "UNICODE"
                DadosArquivo = System.Text.Encoding.Unicode.GetBytes(ConteudoString)
            Case Else
                DadosArquivo = System.Text.Encoding.GetEncoding(EncodeArquivo).GetBytes(ConteudoString)
        End Select

        If Not (DadosArquivo Is Nothing) And DadosArquivo.Length > 0 Then
            MemStream = New System.IO.MemoryStream(DadosArquivo)
        End If

        Return MemStream

    End Function

    ''' <summary>
    ''' Extração de numeros de uma string variando em Cpf, cnpj, ie e etc.
    ''' </summary>
    ''' <param name="Valor">Valor com alfa e numerico</param>
    ''' <returns>Retorna somente numeros.</returns>
    Public Shared Function SomenteNumeros(ByVal Valor As Object) As String

        Dim TempStringNumeros As String

        ' Verifica se é nulo para fazer o parse e evitar falha de variáveis numéricas vazias.
        Valor = ParaString(Valor)

        ' Splitting on every non-digit and joining the pieces with no separator leaves only the
        ' digits. For example, "12.345-6" becomes "123456". In .NET, \d also matches non-ASCII
        ' Unicode digits.
        TempStringNumeros = String.Join(Nothing, Regex.Split(Valor, "[^\d]"))

        Return TempStringNumeros
    End Function

    ''' <summary>
    ''' Verifica se um dado valor composto de letras e numeros é inteiramente composto de numeros.
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <returns></returns>
    Public Shared Function ESomenteNumeros(ByVal Valor As String) As Boolean
        ' An empty string counts as all digits, because both lengths are 0.
        Return SomenteNumeros(Valor).Length = Valor.Length
    End Function

#End Region

#Region "Métodos de Conversão"

    ''' <summary>
    ''' Recebe um objeto e converte para String
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <returns></returns>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Shared Function ParaString(ByVal Valor As Object) As String

        ' Verifica se é nulo para fazer o parse e evitar falha de variáveis numéricas vazias.
        If Valor Is Nothing OrElse
           IsDBNull(Valor) OrElse
           String.IsNullOrEmpty(Valor) Then

            Return String.Empty
        End If

        Return Valor.ToString
    End Function

    ''' <summary>
    ''' Recebe um objeto e converte para Inteiro
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <returns></returns>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Shared Function ParaInteiro(ByVal Valor As Object) As Integer
        Dim TempInt As Integer = 0

        ' Verifica se é nulo para fazer o parse e evitar falha de variáveis numéricas vazias.
        Valor = ParaString(Valor)

        ' Unparsable or overflowing text gives 0, so a real 0 and a failure look the same to the
        ' caller.
        If Integer.TryParse(Valor, TempInt) Then
            Return TempInt
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Recebe um objeto e converte para Decimal
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <returns></returns>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Shared Function ParaDecimal(ByVal Valor As Object) As Decimal
        Dim TempDecimal As Decimal = 0

        ' Verifica se é nulo para fazer o parse e evitar falha de variáveis numéricas vazias.
        Valor = ParaString(Valor)

        ' Parsing uses the current culture's decimal separator. Unparsable text gives 0.
        If Decimal.TryParse(Valor, TempDecimal) Then
            Return TempDecimal
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Recebe um objeto e converte para VerdadeiroFalso
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <returns></returns>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Shared Function ParaVerdadeiroFalso(ByVal Valor As Object) As Boolean
        Dim TempBoolean As Boolean

        ' Verifica se é nulo para fazer o parse e evitar falha de variáveis numéricas vazias.
        Valor = ParaString(Valor)

        ' Boolean.TryParse only accepts "True" or "False" (any case). Text such as "1" or "S"
        ' gives False.
        If Boolean.TryParse(Valor, TempBoolean) Then
            Return TempBoolean
        End If

        Return False
    End Function

#End Region

#Region "Validadores"
    ''' <summary>
    ''' Verifica se o codigo do ibge passado como parametro esta na região descrita.
    ''' </summary>
    ''' <param name="CodigoIbge">Código do município</param>
    ''' <returns></returns>
    Function MunicipioEstaHomologado(ByRef CodigoIbge As Integer) As Boolean


        CodigoIbge = BuscaCodigoIBGEComDigito(CodigoIbge)

        MunicipioEstaHomologado = False

        Try
            ' Each CodigoMunicipioIBGE value is compared as an Integer against the code with its
            ' check digit.
            Dim valores As Array = [Enum].GetValues(GetType(CodigoMunicipioIBGE))
            For Each item As Integer In valores
                If item = CodigoIbge Then
                    MunicipioEstaHomologado = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Gera dígito verificador
    ''' </summary>
    ''' <param name="Numero">Número de 6 digitos para o calculo Módulo 10</param>
    ''' <returns></returns>
    Function BuscaCodigoIBGEComDigito(ByVal Numero As Integer) As Integer
        Try
            If Numero.ToString.Length = 6 Then
                Return CalcularDV(Numero)
            End If

            Return Numero
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gera dígito verificador
    ''' </summary>
    ''' <param name="Codigo">Codigo de 6 digitos para o calculo Módulo 10</param>
    ''' <returns></returns>
    Function CalcularDV(ByVal Codigo As Integer) As Integer
        Dim total, res As Double
        Dim codigoEstado As String
        Dim i, multiplicador As Integer
        multiplicador = 2
        Try

            total = 0

            codigoEstado = Codigo.ToString

            For i = codigoEstado.Length To 1 Step -1

                res = CDbl(codigoEstado.Substring(i - 1, 1)) * multiplicador
                If multiplicador = 2 Then
                    multiplicador = 1
                Else
                    multiplicador = 2
                End If

                ' A product here is at most 18, so its first and last digits are its only digits.
                If res > 9 Then
                    res = CInt(res.ToString.Substring(0, 1)) +
                    CInt(res.ToString.Substring(res.ToString.Length - 1, 1))
                End If
                total = total + res
            Next i

            res = 10 - (total Mod 10)
            ' A total that is a multiple of 10 gives 10 above, which becomes digit 0.
            If res >= 10 Then res = 0
            codigoEstado += res.ToString

        Catch ex As Exception
            Throw
        End Try

        ' The digit is appended as text, and the string converts back to the Integer result.
        CalcularDV = codigoEstado

    End Function

    ''' <summary>
    ''' A missing file gives "" instead of an exception. The reader detects the encoding from a
    ''' byte-order mark and otherwise reads UTF-8.
    ''' </summary>
    Function AbreArquivo(ByVal NomeECaminho As String) As String
        '------------------------------------------------------------
        'Objetivo.: Ler o arquivo e retornar o conteúdo
        '------------------------------------------------------------
        Dim conteudo As String = ""

        Try

            If File.Exists(NomeECaminho) Then
                Using sr As New StreamReader(NomeECaminho)
                    conteudo = sr.ReadToEnd
                End Using
            End If

        Catch ex As Exception
            Throw
        End Try

        Return conteudo

    End Function

    ''' <summary>
    ''' Efetua a formatação de valores alfa numéricos com uma máscara.
    ''' </summary>
    ''' <param name="Valor">Valor a ser formatado (string, numérico, etc).</param>
    ''' <param name="Mascara">Máscara de formatação. Usar # para caracteres a serem substituídos.</param>
    ''' <returns>String formatada.</returns>
    ''' <remarks>Retorna o valor original caso dê exception.</remarks>
    Public Shared Function Formatar(ByVal Valor As Object, ByVal Mascara As String, Optional ByVal removeZeroEsquerda As Boolean = False) As String
        Dim valorFormatado As String = ""
        Dim parseNumbers As String = ""
        Dim countNumbers As Integer = 0

        Try
            ' Conta o número de sustituições a serem feitas.
            For Each item As Char In Mascara
                If item = "#" Then
                    countNumbers = countNumbers + 1

                End If
            Next

            ' Adiciona zeros a esquerda caso o valor seja menor que o número de casas na máscara.
            parseNumbers = ParaString(Valor).PadLeft(countNumbers, "0")
            ' From here countNumbers counts the literal mask characters seen so far, so i -
            ' countNumbers is the index of the current #.
            countNumbers = 0
            'faz a substituição
            For i As Integer = 0 To Mascara.Length - 1
                If Mascara(i) = "#" Then
                    valorFormatado = valorFormatado & parseNumbers(i - countNumbers)
                Else
                    valorFormatado = valorFormatado & Mascara(i)
                    countNumbers = countNumbers + 1
                End If
            Next

            If removeZeroEsquerda AndAlso valorFormatado.Length > 0 Then
                While valorFormatado(0) = "0"
                    valorFormatado = valorFormatado.Remove(0, 1)
                End While
            End If
        Catch ex As Exception
            Return ParaString(Valor)
        End Try

        Return valorFormatado

    End Function

    ''' <summary>
    ''' Formata o valor para os padroes da nota fiscal eletronica.
    ''' </summary>
    ''' <param name="valor">Pode ser Decimal, Data,Hora, Inteiro, Verdadeiro falso ou texto.</param>
    ''' <param name="Tipo">Tipo que será utilizado para formatação.</param>
    ''' <param name="Campo">Valor formatado para retorno.</param>
    ''' <param name="TipoCampoRefletido">Tipo do objeto para utilizar os valores do enumerado.</param>
    ''' <param name="PreencherSeVazio">Caso deseje preencher com vazio o campo mesmo se o conteudo nao seja valido.</param>
    ''' <param name="CasasDecimais">Padrao 2.Define quantas casas sera utilizado para decimal ou quantidade -4 casas.</param>
    ''' <param name="CasasMascara">Determina quantos numeros o campo deve possuir.</param>
    ''' <param name="MinutosUTC">Quando possuir um fuso horario, adiciona o horario correto com base no UTC.</param>
    ''' <param name="FormatoPreenchimento">Formato padrao da digitacao.</param>
    ''' <returns></returns>
    Public Shared Function FormatarValorNFe(ByVal valor As Object,
                                            ByVal Tipo As Char,
                                            ByRef Campo As Object,
                                            Optional ByVal TipoCampoRefletido As Type = Nothing,
                                            Optional ByVal PreencherSeVazio As Boolean = False,
                                            Optional ByVal CasasDecimais As Integer = 2,
                                            Optional ByVal CasasMascara As Integer = -1,
                                            Optional ByVal MinutosUTC As Integer = -1,
                                            Optional ByVal FormatoPreenchimento As String = "yyyy-MM-dd") As Boolean

        Dim FormatouComSucesso As Boolean = True
        Dim ValorExtraido As String = ""
        Dim ValorDecimal As Decimal
        Dim ValorInteiro As Integer
        Dim DataHora As DateTime
        Dim ValorBoolean As Boolean
        Dim tmpCampoRefletido As Object = Nothing
        Dim tmpValorAtual As Integer
        Dim conseguiuConverterValorAtual As Boolean

        Try
            'valor recebido, independente de conter tipo varios.
            If valor IsNot Nothing AndAlso _
                Not IsDBNull(valor) AndAlso _
                Not String.IsNullOrEmpty(valor.ToString) Then

                ValorExtraido = valor.ToString
            End If
            Select Case Tipo
                ' Decimal with CasasDecimais places and a dot as separator. For example, 1234.5
                ' with 2 places gives "1234.50". Zero or unparsable input still writes "0.00" to
                ' Campo but returns False.
                Case "V"c
                    FormatouComSucesso = Decimal.TryParse(ValorExtraido, ValorDecimal)

                    If ValorDecimal = 0 Then
                        Campo = 0.ToString("#0." & 0.ToString.PadLeft(CasasDecimais, "0"c)).Replace(",", ".")
                        FormatouComSucesso = False
                    Else
                        If FormatouComSucesso = True Then
                            Campo = ValorDecimal.ToString("#0." & 0.ToString.PadLeft(CasasDecimais, "0"c)).Replace(",", ".")
                        End If
                    End If
                ' Quantity with a fixed 4 places. For example, 2.5 gives "2.5000". Zero or
                ' unparsable input writes "0.0000" and returns False.
                Case "Q"c
                    FormatouComSucesso = Decimal.TryParse(ValorExtraido, ValorDecimal)
                    If ValorDecimal = 0 Then
                        Campo = 0.ToString("#0." & 0.ToString.PadLeft(4, "0"c)).Replace(",", ".")
                        FormatouComSucesso = False
                    Else
                        If FormatouComSucesso = True Then
                            Campo = ValorDecimal.ToString("#0." & 0.ToString.PadLeft(4, "0"c)).Replace(",", ".")
                        End If
                    End If
                ' Non-digits are stripped before parsing, so "1.234,56" gives "123456".
                Case "N"c
                    FormatouComSucesso = Decimal.TryParse(SomenteNumeros(ValorExtraido), ValorDecimal)

                    If FormatouComSucesso = True Then
                        Campo = ValorDecimal.ToString.Replace(".", "").Replace(",", "")
                    End If

                ' The digits are left-padded with zeros to CasasMascara. For example, "01.234-5"
                ' with 9 gives "000012345". Input with no digits fails.
                Case "M"c ' Mascara numerica: os valores extrabarão caracteres de mascara, só produz uma string numerica.

                    ValorExtraido = SomenteNumeros(ValorExtraido)
                    FormatouComSucesso = (ValorExtraido <> "")

                    If FormatouComSucesso Then
                        If CasasMascara <> -1 Then
                            Campo = ValorExtraido.PadLeft(CasasMascara, "0")
                        Else
                            Campo = ValorExtraido
                        End If
                    End If

                Case "D"c
                    FormatouComSucesso = Date.TryParse(ValorExtraido, DataHora)

                    If FormatouComSucesso Then
                        Campo = DataHora.ToString(FormatoPreenchimento)
                    End If
                Case "H"c
                    FormatouComSucesso = Date.TryParse(ValorExtraido, DataHora)

                    If FormatouComSucesso Then
                        Campo = DataHora.ToString("HH:mm:ss")
                    End If
                ' The output is "yyyy-MM-ddTHH:mm:ss" followed by the offset from "zzz", such as
                ' "-03:00".
                Case "U"c
                    FormatouComSucesso = Date.TryParse(ValorExtraido, DataHora)

                    If FormatouComSucesso Then
                        If MinutosUTC > 0 Then
                            DataHora = DataHora.AddMinutes(MinutosUTC)
                        End If
                        Campo = String.Format("{0}T{1}{2}", DataHora.ToString("yyyy-MM-dd"), DataHora.ToString("HH:mm:ss"), DataHora.ToString("zzz"))
                    End If
                Case "L"c
                    FormatouComSucesso = Boolean.TryParse(ValorExtraido, ValorBoolean)

                    If FormatouComSucesso Then
                        Campo = ValorBoolean
                    End If
                ' With an enum type, the first member in Enum.GetValues order matches when any of
                ' these holds: the digits in its name equal the number, its value equals the
                ' number, or its name equals the text ignoring case. When none matches, the result
                ' is False.
                Case "E"c
                    FormatouComSucesso = Integer.TryParse(SomenteNumeros(ValorExtraido), ValorInteiro)

                    If TipoCampoRefletido IsNot Nothing Then

                        ' Se for do tipo enumerado Primeiro ele tenta pela sua description se nao conter utilize o campo string padravel.
                        ' Muitos webservices utilizam enumerados como ID ao inves de seus valores.
                        ' Segunda tentativa é verificar o ID ao valor do enumerado.
                        ' Caso nao encontre, será acusado um erro, por nao estar dentro de uma regra o envio de um valor sem conter no enumerado.
                        Dim tmp As Array = [Enum].GetValues(TipoCampoRefletido)
                        tmpCampoRefletido = Nothing

                        For Each item As Object In tmp
                            conseguiuConverterValorAtual = Integer.TryParse(SomenteNumeros(item.ToString), tmpValorAtual)
                            If (FormatouComSucesso AndAlso conseguiuConverterValorAtual AndAlso ValorInteiro = tmpValorAtual) OrElse
                               (FormatouComSucesso AndAlso item = ValorInteiro) OrElse
                               (item.ToString.ToLower = ValorExtraido.ToString.ToLower) Then

                                tmpCampoRefletido = item
                                ' A match by name succeeds even when the text had no parsable
                                ' number.
                                FormatouComSucesso = True
                                Exit For
                            End If
                        Next

                        If tmpCampoRefletido Is Nothing Then
                            FormatouComSucesso = False
                        Else
                            Campo = tmpCampoRefletido
                        End If
                    Else
                        ' Without an enum type, the parsed integer itself is returned.
                        If FormatouComSucesso AndAlso TipoCampoRefletido Is Nothing Then
                            Campo = ValorInteiro
                        End If
                    End If
                Case Else
                    ' Any other type copies the text as it is. Empty text fails.
                    If String.IsNullOrEmpty(ValorExtraido) Then
                        Campo = ""
                        FormatouComSucesso = False
                    Else
                        FormatouComSucesso = True
                    End If

                    Campo = ValorExtraido
            End Select

            ' PreencherSeVazio turns any failure into "" and a True result.
            If FormatouComSucesso = False Then
                If PreencherSeVazio Then
                    'Caso nao seja conseguido formatar e deseje limpar o valor informar true no parametro PreencherSeVazio
                    Campo = ""
                    FormatouComSucesso = True
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

        Return FormatouComSucesso
    End Function

    ''' <summary>
    ''' Adds Chave→Valor to DicEntrada and, when DicRetorno is given, also adds Valor→Chave to it.
    ''' The nested call gets no reverse dictionary, so it stops after one level. A duplicate key
    ''' makes Add throw. If the reverse Add throws, the forward pair is already stored.
    ''' </summary>
    Public Sub MontaDicionario(ByVal Chave As Object, ByVal Valor As Object, ByRef DicEntrada As System.Collections.IDictionary, Optional ByRef DicRetorno As System.Collections.IDictionary = Nothing)
        '------------------------------------------------------------
        'Objetivo.: Popular um dicionário de dados para serem impressos.
        '------------------------------------------------------------
        Try
            DicEntrada.Add(Chave, Valor)

            If DicRetorno IsNot Nothing Then
                MontaDicionario(Valor, Chave, DicRetorno)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Function EstadoEstaHomologado(ByVal CodigoIbge As Integer) As Boolean

        Try

            ' The first two digits are compared with CodigoEstadoIBGE, so a seven-digit municipal
            ' code and a two-digit state code both work.
            If CodigoIbge.ToString.Length < 2 Then
                Return False
            End If

            Dim TmpCodigo As Integer = CInt(CodigoIbge.ToString.Substring(0, 2))
            Dim valores As Array = [Enum].GetValues(GetType(CodigoEstadoIBGE))
            For Each item As Integer In valores
                If item = TmpCodigo Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Throw
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Returns the XmlEnumAttribute name of the member, which is the text written to the XML. If
    ''' the member has no such attribute, the member name is returned.
    ''' </summary>
    Public Shared Function ParaStringVersaoNFe(ByVal Tipo As TVerNFe) As String
        Try
            Dim Retorno As String = String.Empty
            Dim tmp As FieldInfo() = GetType(TVerNFe).GetFields
            Dim descricao As FieldInfo = Nothing
            For Each valor As FieldInfo In tmp
                If valor.Name = Tipo.ToString Then
                    descricao = valor
                    Exit For
                End If
            Next

            If descricao IsNot Nothing Then
                Dim aplicacao As Object = descricao.GetCustomAttributes(True)
                For i As Integer = 0 To (aplicacao.Length - 1)
                    ' An attribute's ToString returns its full type name, which is how the
                    ' XmlEnumAttribute is recognised here.
                    If aplicacao(i).ToString = "System.Xml.Serialization.XmlEnumAttribute" _
                    OrElse aplicacao(i).ToString = "XmlEnumAttribute" Then

                        Retorno = aplicacao(i).Name
                        Exit For
                    End If
                Next

            End If

            If String.IsNullOrEmpty(Retorno) Then
                Retorno = Tipo.ToString
            End If

            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Ferramentas e extensores de metodos"

    ''' <summary>
    ''' Decompresses gzip data and decodes it as UTF-8. Output with no bytes gives "". Data that is
    ''' not valid gzip makes the stream throw.
    ''' </summary>
    Public Function descompactaArquivo(ByVal value() As Byte) As String
        Try

            Dim StreamMemory As New System.IO.MemoryStream(value)
            Dim StreamSaida As New System.IO.MemoryStream()
            Using gzip As New System.IO.Compression.GZipStream(StreamMemory, System.IO.Compression.CompressionMode.Decompress, True)
                gzip.CopyTo(StreamSaida)
            End Using

            Dim bytes() As Byte = StreamSaida.ToArray()
            If bytes.Length = 0 Then
                Return String.Empty
            End If

            Return System.Text.Encoding.UTF8.GetString(bytes)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Caso seja necessario retirar somente as letras e números de uma string.
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <returns></returns>
    Public Shared Function SomenteAlfaNumericos(ByVal Valor As Object) As String
        Return StringHelpers.RetirarMascaraCnpjAlfanumerico(Valor)
    End Function


#End Region




End Class
End Namespace
