Namespace AtualizacaoAutomatica

    ''' <summary>
    ''' Parâmetros com que uma ação da atualização automática consulta os dados no site: versão do
    ''' módulo em uso, se é nova versão, usuário logado, data de referência (última atualização) e
    ''' se busca tudo.
    ''' </summary>
    Public Class ConfigConsultaDados

        Public Property versaoModuloUso As String
        Public Property NovaVersao As Boolean
        Public Property UsuarioLogado As String
        Public Property DataReferencia As DateTime
        Public Property BuscaAtualizaTudo As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal versaoModuloUso As String, ByVal novaVersao As Boolean, ByVal usuarioLogado As String, ByVal dataReferencia As DateTime, ByVal buscaAtualizaTudo As Boolean)
            Me.versaoModuloUso = versaoModuloUso
            Me.NovaVersao = novaVersao
            Me.UsuarioLogado = usuarioLogado
            Me.DataReferencia = dataReferencia
            Me.BuscaAtualizaTudo = buscaAtualizaTudo
        End Sub

    End Class

End Namespace
