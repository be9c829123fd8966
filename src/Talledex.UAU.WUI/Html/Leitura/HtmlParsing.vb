Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms

Namespace Html.Leitura

''' <summary>
''' Extracts text from a DocumentoHtml by tag, by attribute value, or from a block delimited by
''' comments.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class HtmlParsing
    Implements IDisposable

    ''' <summary>
    ''' Searches below the root html element. No match gives an empty array.
    ''' </summary>
    Function GetTagText(ByVal HTML As DocumentoHtml, ByVal tag As String) As String()
        Dim colecao As HtmlElementCollection = HTML.RaizHtml.GetElementsByTagName(tag)
        Dim resultado As New List(Of String)
        For Each item As HtmlElement In colecao
            resultado.Add(item.InnerText)
        Next

        Return resultado.ToArray

    End Function

    '' <summary>
    '' Extrai os valores a pert]tir de um caminho usando um padrão
    '' </summary>
    '' <param name="HTML">
    '' HTML de origem 
    '' </param>
    '' <param name="atributo">
    '' Este é nome do atributo que tem como valor o valor do parametro a seguir <see cref="valorAtributo"/>
    '' </param>
    '' <param name="valorAtributo"> 
    '' Este é o valor que identifica o atibuto buscado 
    '' </param>
    '' <param name="atributoRetorno"> 
    '' Caso seja indicado este será o atributo com valor de retorno da função ex: para a tag `&lt;a href="www.qualquer.com.br"></a>` o atributo href terá como retorno "www.qualquer.com.br", só é retornado o valor de InnerText caso o parametro esteja vazio
    '' </param>
    '' <returns>
    '' Array de string com os valores retornados conforme solicitados
    '' </returns>
    Function GetPadraoPorAtributo(ByVal HTML As DocumentoHtml, ByVal atributo As String, ByVal valorAtributo As String, Optional ByVal atributoRetorno As String = Nothing) As String()
        Try
            Dim attr As String
            ' GetAttribute reads DOM property names, so "class" in any letter case is requested as
            ' className.
            attr = Microsoft.VisualBasic.UCase(atributo)
            If attr = "CLASS" Then atributo = "className"

            Dim resultado As New List(Of String)
            For Each item As HtmlElement In HTML.RaizHtml.All
                If item.GetAttribute(atributo) = valorAtributo Then
                    ' VB treats Nothing and "" as equal here, so an empty atributoRetorno also
                    ' returns InnerText.
                    If atributoRetorno <> Nothing Then
                        ' Links resolved against the blank page carry an "about:" prefix, which is
                        ' removed here.
                        resultado.Add(item.GetAttribute(atributoRetorno).Replace("about:", ""))
                    Else
                        resultado.Add(item.InnerText)
                    End If
                End If
            Next

            Return resultado.ToArray
        Catch ex As Exception
            ' Any failure returns Nothing rather than an empty array.
            Return Nothing
        End Try
    End Function

    '' <summary>
    '' Extrai os valores a pert]tir de um caminho usando um padrão
    '' </summary>
    '' <param name="HTML">
    '' HTML de origem 
    '' </param>
    '' <param name="atributo">
    '' Este é nome do atributo que tem como valor o valor do parametro a seguir <see cref="valorAtributo"/>
    '' </param>
    '' <param name="valorAtributo"> 
    '' Este é o valor que identifica o atibuto buscado 
    '' </param>
    '' <param name="tagName"> 
    '' Nome da tag dos elementos pesquisados
    '' </param>
    '' <returns>
    '' Array de string com o InnerText dos elementos encontrados
    '' </returns>
    Function GetPadraoPorAtributoDiretoOjeto(ByVal HTML As HtmlDocument, ByVal atributo As String, ByVal valorAtributo As String, ByVal tagName As String) As String()
        Try
            Dim attr As String
            attr = Microsoft.VisualBasic.UCase(atributo)
            If attr = "CLASS" Then atributo = "className"

            Dim items As HtmlElementCollection = HTML.GetElementsByTagName(tagName)
            Dim resultado As New List(Of String)
            For Each item As HtmlElement In items

                Dim valor As String = item.GetAttribute(atributo)

                ' An element with an empty or missing attribute never matches, even when
                ' valorAtributo is empty.
                If (Not String.IsNullOrEmpty(valor)) AndAlso valor.Equals(valorAtributo) Then resultado.Add(item.InnerText)

            Next

            Return resultado.ToArray
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Function GetPadraoPorBlocoRelacionado(ByVal HTML As DocumentoHtml, comentarioInicioBloco As String, ByVal comentarioFimBloco As String, ByVal cadeiasRelacionadas As Object, ByVal cadeiasAEliminarSTR As Object) As String()
        Try
            ' Both Object arguments must hold String arrays or Nothing.
            Dim _cadeiasRelacionadas() As String = cadeiasRelacionadas
            Dim _cadeiasAEliminarSTR() As String = cadeiasAEliminarSTR

            Dim resultado As New List(Of String)

            'Divide documento em blocos(posiçao array) por linha
            Dim documento() As String = ConverteStringParaVetor(HTML.HtmlCode)
            'Busca Comentarios que delimitam bloco
            Dim linhaInicio As Integer = BuscaLinhaComentario(comentarioInicioBloco, documento)
            ' Gets -1 when no line contains the marker.
            Dim LinhaFim As Integer = BuscaLinhaComentario(comentarioFimBloco, documento)

            'Seleciona documento conforme delimitadores (Conteúdo da página
            Dim blocoSTR As String = ExtraiBloco(documento, linhaInicio, LinhaFim)

            'explora conteudo do bloco e extrai valores
            Using browser As New WebBrowser

            browser.Navigate("about:blank")
            browser.ScriptErrorsSuppressed = True

            browser.Document.Write(blocoSTR)

            blocoSTR = MontaBlocoDeTextos(browser.Document)
            End Using

            If _cadeiasAEliminarSTR Is Nothing Then
                _cadeiasAEliminarSTR = {"&nbsp;"}
            Else
                ' Grows the array by one so "&nbsp;" is always removed after the caller's strings.
                ReDim Preserve _cadeiasAEliminarSTR(_cadeiasAEliminarSTR.Length)
                _cadeiasAEliminarSTR(_cadeiasAEliminarSTR.Length - 1) = "&nbsp;"
            End If

            For Each CDS As String In _cadeiasAEliminarSTR
                RetiraCadeia(blocoSTR, CDS)
            Next

            documento = ConverteStringParaVetor(blocoSTR)

            If _cadeiasRelacionadas IsNot Nothing Then
                'identifica as cadeias que tem valores associados e monta objeto de retorno
                resultado = RelacionaValores(_cadeiasRelacionadas, documento)
            Else
                ' Without labels, every non-blank line is returned trimmed.
                For Each linha As String In documento
                    If linha.Replace(" ", "").Length <> 0 Then
                        resultado.Add(Trim(linha))
                    End If
                Next
            End If


            Return resultado.ToArray
        Catch ex As Exception
            ' Unlike the attribute lookups, failures here reach the caller.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Pairs each label with the text after it. Lines that follow a label line are joined without a
    ''' separator until the next label line. Example: lines "A","1","B","2","3" with labels A,B give
    ''' "1","23". A label that is not found yields "".
    ''' </summary>
    Private Function RelacionaValores(ByVal relacoes() As String, ByVal valoresHtml() As String) As List(Of String)
        Dim resultado As New List(Of String)

        Dim vlr As String
        Dim linhaComValor As Boolean
        Dim jaLeuTodasCadeiasRel As Boolean

        For Each relacao As String In relacoes
            vlr = ""
            linhaComValor = False
            jaLeuTodasCadeiasRel = False

            For Each linha As String In valoresHtml
                ' Another occurrence of the same label does not end its value, so later lines keep
                ' being appended.
                If (Trim(linha) = Trim(relacao)) = True Then
                    linhaComValor = True
                ElseIf linhaComValor Then

                    For Each dados In relacoes
                        If Trim(linha) = Trim(dados) Then
                            jaLeuTodasCadeiasRel = True
                            Exit For
                        End If
                    Next

                    If jaLeuTodasCadeiasRel Then
                        Exit For
                    Else
                        vlr &= linha
                    End If
                End If
            Next

            resultado.Add(Trim(vlr))
        Next

        Return resultado
    End Function
    Private Function ExtraiBloco(ByVal conteudo() As String, ByVal linhaInicio As Integer, ByVal linhaFim As Integer) As String
        Try
            Dim resultado As String = ""

            For codBlc As Integer = linhaInicio + 1 To linhaFim - 1
                resultado &= conteudo(codBlc) & Environment.NewLine
            Next

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function
    Private Function BuscaLinhaComentario(ByVal comentario As String, ByVal documento() As String) As Integer
        Try
            ' Matches by substring, and the first line containing the comment wins.
            For cod As Integer = 0 To documento.Length
                If InStr(documento(cod), comentario) Then Return cod
            Next
            Return -1
        Catch
            Return -1
        End Try
    End Function
    Private Sub RetiraCadeia(ByRef bloco As String, ByVal cadeia As String)
        bloco = bloco.Replace(cadeia, "")
    End Sub
    Private Function ConverteStringParaVetor(ByVal alvo As String, Optional ByVal separador As String = Nothing) As String()
        ' Splits on Environment.NewLine only, so text using bare line feeds stays one element.
        Return alvo.Split(IIf(separador = Nothing, {Environment.NewLine}, separador), StringSplitOptions.None)
    End Function
    ''' <summary>
    ''' Emits one line per leaf element with non-blank text, with runs of whitespace collapsed to
    ''' one space. Any error returns "".
    ''' </summary>
    Private Function MontaBlocoDeTextos(ByRef documento As HtmlDocument) As String
        Try
            Dim conteudo As String = ""
            Dim elementos As HtmlElementCollection = documento.All
            Dim regex As New Text.RegularExpressions.Regex("\s+")

            For Each ele As HtmlElement In elementos
                ' Only leaves are used, so nested text is not repeated through a parent's
                ' InnerText.
                If ele.Children.Count <= 0 Then
                    If ele.InnerText IsNot Nothing AndAlso ele.InnerText.Replace(" ", "").Length <> 0 Then
                        conteudo &= Trim(regex.Replace(ele.InnerText.Replace(Environment.NewLine, ""), " ")) & Environment.NewLine
                    End If
                End If
            Next


            Return conteudo
        Catch ex As Exception
            Return ""
        End Try
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ''' <summary>
    ''' Nothing is released here; only the disposed flag is set.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
End Namespace
