' Wraps GerAnexo for comments on sales in the portfolio, with one class for payments and one for
' receipts. Inserting stores a public comment that uses the constante argument as the message, the
' current time, the logged-in user from the security context, and user selection. Each method
' returns True whenever the manager call finishes without throwing.
Imports Talledex.UAU.Pagamentos.Interfaces
Imports Talledex.UAU.Recebimentos.Interfaces

Namespace ProxyComponentes.GestaoComentarioVendaCarteira
    Friend Class ComentarioVendaCarteiraPagamento
        Implements IComentarioVendaCarteiraPagamento

        Private gerenciadora As New GerAnexo

        Public Function InserirComentarioVendaCarteiraPagamento(chave As String, constante As String, empresa As Integer) As Boolean Implements IComentarioVendaCarteiraPagamento.InserirComentarioVendaCarteiraPagamento
            gerenciadora.InserirComentario(GerAnexo.TipoComentario.Publica, chave, constante, Date.Now(), Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Usuario, Nothing)
            Return True
        End Function
    End Class

    Friend Class ComentarioVendaCarteiraRecebimento
        Implements IComentarioVendaCarteiraRecebimento

        Private gerenciadora As New GerAnexo

        Public Function ExcluindoComentario(chave As String) As Boolean Implements IComentarioVendaCarteiraRecebimento.ExcluindoComentario
            ' The True result only means no exception was raised.
            gerenciadora.ExcluindoComentario(chave)
            Return True
        End Function

        ''' <summary>
        ''' Although this method is Private, it implements an interface member, so it can be called
        ''' only through IComentarioVendaCarteiraRecebimento.
        ''' </summary>
        Private Function InserirComentarioVendaCarteiraRecebimento(chave As String, constante As String, empresa As Integer) As Boolean Implements IComentarioVendaCarteiraRecebimento.InserirComentarioVendaCarteiraRecebimento
            gerenciadora.InserirComentario(GerAnexo.TipoComentario.Publica, chave, constante, Date.Now(), Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Usuario, Nothing)
            Return True
        End Function
    End Class
End Namespace
