' Assembles a page as an optional head followed by a body element, then fills "<name>"
' placeholders in the body with the parameter values of every head function. If the head is
' required but empty, or the body is empty, the whole page is an empty string.
Namespace Html.Gerador
<Runtime.InteropServices.ComVisible(False)>
Public Class HtmlPagina

    Public Property UtilizaHead As Boolean
    Public Property ConteudoHead As New Gerador.HeadPagina
    Public Property ConteudoBody As New Generic.List(Of Gerador.ElementoPagina)

    Private html As String

    ReadOnly Property ExibirHtmlPagina As String
        Get
            Dim retorno As New Text.StringBuilder
            Dim Head As String = ""

            'Define o head da pagina
            If Me.UtilizaHead Then
                Head = Me.ConteudoHead.RetornaHeadPagina
                If String.IsNullOrEmpty(Head) Then
                    Return String.Empty
                Else
                    retorno.Append(Head)
                    ' The same variable is cleared here and reused to collect the body text.
                    Head = String.Empty
                End If
            End If


            'Define o body
            For Each Elem As Gerador.ElementoPagina In Me.ConteudoBody
                ' Body elements are joined with no separator between them.
                Head = Head & "" & Elem.RetornaElemento
            Next

            If String.IsNullOrEmpty(Head) Then
                Return String.Empty
            End If

            'Define as funções javascript
            If Me.ConteudoHead.ListaFuncoesHead IsNot Nothing Then
            For Each objFunc As Gerador.FuncaoPagina In Me.ConteudoHead.ListaFuncoesHead
                For Each parFunc As Gerador.ParametroFuncao In objFunc.GetParametrosFuncao
                    ' For example, a parameter id with value 5 turns "<id>" in the body into "5".
                    Head = Head.Replace("<" & parFunc.NomeParametroFuncao & ">", parFunc.ValorParametroFuncao)
                Next
            Next
            End If

            retorno.AppendLine(String.Format("<body>{0}</body>", Head))

            Return retorno.ToString
        End Get
    End Property
End Class
End Namespace
