Imports System.Net

<ComClass()>
Public Class GerVirtuau
    Implements IDisposable
    '        
    Private Const urlVirtuau As String = "https://www.virtuau.example"
    ''' <summary>
    ''' Returns the raw response text of the help search, or an empty string when the request fails.
    ''' </summary>
    Public Function ObterLinksVirtuau(termoPesquisa As String, captionForm As String) As String

        Try
            'Obter links para tela o virtuu
            ' Create the web request   
            Dim targetUrl As String = urlVirtuau & "/ws/consulta.php"

            Dim cookieJar As CookieContainer = Nothing

            Dim requisicao As New WebPostRequest(targetUrl, Nothing, cookieJar)

            ' s carries the search term and c the form caption.
            requisicao.AdicionarParametroParaRequisicao("s", System.Web.HttpUtility.UrlEncode(termoPesquisa, System.Text.Encoding.Default))
            requisicao.AdicionarParametroParaRequisicao("c", System.Web.HttpUtility.UrlEncode(captionForm, System.Text.Encoding.Default))

            Dim retorno As String = String.Empty

            'Se houver um erro de timeout ou afim, não deve parar o comando, apenas não mostra o virtuau
            Try
                ' Any error while sending or reading, such as a timeout, is swallowed here so a
                ' help lookup never stops the screen. Only errors raised while building the
                ' request reach the outer handler.
                retorno = requisicao.ObterRespostaRequisicao("utf-8", False)
            Catch ex As Exception

            End Try

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function
#Region " IDisposable Support "

    ' Este código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código.  Coloque o código que faz a limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not (disposedValue) Then
            If (disposing) Then
                ' Coloque aqui o código de limpeza.
            End If

            ' Compartilhado o campo não gerenciável.
        End If
        Me.disposedValue = True
    End Sub

#End Region

    Private disposedValue As Boolean = False        ' Para detectar chamadas redundantes

End Class
