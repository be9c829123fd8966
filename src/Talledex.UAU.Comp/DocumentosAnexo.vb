' Implements IDocumentoAnexo over one GerAnexo created in the constructor, passing the caller's
' comment data through.
Imports Talledex.UAU.DocumentosDigitais.Proxy

Friend Class DocumentosAnexo
    Implements IDocumentoAnexo

    Private gerenciadoraAnexo As GerAnexo


    Sub New()
        gerenciadoraAnexo = New GerAnexo()

    End Sub

    Public Sub InserirComentario(chave As String, mensagem As String, data As Date, usuario As String, empresa As Short) Implements IDocumentoAnexo.InserirComentario
        ' Fixes the comment as internal with group selection and passes Nothing for both remaining
        ' arguments.
        gerenciadoraAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chave, mensagem, data, usuario, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
    End Sub
End Class
