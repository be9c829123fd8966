' Adds a manual task comment under the upper-cased key, then refreshes that key's comment links
' through the same GerAnexo, so both calls target the same key.
Imports Talledex.UAU.Comp

Public Class GeralProxy
    Implements UAU.ContratosVendas.Proxy.IGeralProxy

    Public Sub GravaComentarioAnexo(mensagem As String, chave As String, usuario As String) Implements UAU.ContratosVendas.Proxy.IGeralProxy.GravaComentarioAnexo
        Dim oAnexo As New Comp.GerAnexo
        oAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Tarefa, chave.ToUpper, mensagem, Now, usuario, 0, Nothing, Comp.GerAnexo.TipoSelecaoComentario.Manual, Nothing)
        oAnexo.AtualizarVinculos(Talledex.UAU.Comp.GerAnexo.TipoAnexo.Comentario, chave.ToUpper, String.Empty, True)
    End Sub

End Class
