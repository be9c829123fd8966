' Writes a Base64-encoded file from the request into the folder configured under
' ConfGeral/wcaminhofoto, then answers with a step counter and the full path written. Before any
' file is written, the identifier must have two parts, the folder must exist, and the combined
' name must resolve inside that folder.
Imports System.Web.Http
Imports UAUApi.Models.Teste

Namespace Terreno
<RoutePrefix("api/v{version:apiVersion}/Testes")>
Public Class TestesController
    Inherits System.Web.Http.ApiController

    <System.Web.Http.Route("AnexarArquivo")>
    Public Function AnexarArquivo(request As TesteRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim GerConfiguracoesUAU As New Talledex.UAU.Comp.GerConfiguracoesUAU
            Dim ger_anexos As New Talledex.UAU.Comp.GerAnexo

            Dim ArquivoDestino As String = ""
            Dim caminho As String
            Dim vErro As Integer = 0

            Dim digitobolinha As String
            digitobolinha = ""

            caminho = GerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "")
            vErro = 1

            vErro = 2

            ' Splitting on a single space must give exactly two parts. "A B" passes, while "AB"
            ' gives one part and "A  B" (two spaces) gives three, so both are rejected.
            Dim LenSplit As Integer = request.Identificador.Split(" ").Length
            If LenSplit <> 2 Then
                vErro = 3
                Throw New Talledex.UAU.Comp.ExceptionValidacaoUAU("Não será possível anexar o arquivo. O identificador " + request.Identificador + " está no formato incorreto. O formato correto é 'STRING1 STRING2'")
            End If

            vErro = 4
            digitobolinha = caminho

            ' Content that is not valid Base64 makes FromBase64String throw, which ends in a
            ' server error before any file is opened.
            Dim DadosReq = System.Convert.FromBase64String(request.ConteudoArquivo)

            vErro = 5
            Dim stream As New System.IO.MemoryStream(DadosReq)
            vErro = 6

            If Not String.IsNullOrEmpty(digitobolinha) AndAlso Right(digitobolinha, 1) <> "\" Then digitobolinha = digitobolinha & "\"

            vErro = 7
            If Not (System.IO.Directory.Exists(digitobolinha)) Then
                Throw New Exception("O diretório informado não existe ou o sistema não tem acesso!")
            End If

            System.IO.Directory.GetAccessControl(digitobolinha)
            vErro = 8

            vErro = 9

            ' Both paths are normalized by GetFullPath, so a name such as ..\x resolves outside
            ' pastaBase, fails the prefix check, and nothing is written.
            Dim pastaBase As String = System.IO.Path.GetFullPath(digitobolinha)
            Dim caminhoArquivo As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(pastaBase, request.NomeArquivo & "." & request.Extensao))
            If Not caminhoArquivo.StartsWith(pastaBase, StringComparison.OrdinalIgnoreCase) Then
                Throw New Talledex.UAU.Comp.ExceptionValidacaoUAU("Não será possível anexar o arquivo. O nome do arquivo informado não é válido.")
            End If

            ' FileMode.Create replaces any existing file with the same name and extension.
            Using fs As New System.IO.FileStream(caminhoArquivo, System.IO.FileMode.Create)

            vErro = 10
            ArquivoDestino = fs.Name
            stream.WriteTo(fs)
            vErro = 11
            stream.Close()
            End Using

            vErro = 12


            vErro = 13
            ' vErro only marks how far the method got and is 13 here, so a success reply is
            ' "Retorno - 13 - " followed by the file path.
            Return Ok("Retorno - " & vErro & " - " & ArquivoDestino)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

End Class
End Namespace
