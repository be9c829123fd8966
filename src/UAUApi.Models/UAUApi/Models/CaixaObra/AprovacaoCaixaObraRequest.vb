' Request shapes for refusing and approving caixa obra solicitações, nested inside an outer class
' that has no members of its own. A refusal batches several solicitação/user pairs, while an
' approval targets one solicitação along with its empresa, obra and process number.
Namespace UAUApi.Models.CaixaObra

    Public Class AprovacaoCaixaObraRequest

        Public Class RecusaSolicitacaoRequest
            ''' <summary>
            ''' Starts as an empty list rather than Nothing, so callers can add entries straight
            ''' away.
            ''' </summary>
            Public Property dadosRecusaSolicitacao As New List(Of RecusaSolicitacao)
        End Class


        Public Class RecusaSolicitacao
            Public Property numSolicitacao As Integer
            Public Property usuarioAprovacao As String
        End Class

        Public Class AprovarSolicitacaoRequest
            Public Property NumeroSolicitacao As Integer
            Public Property UsuarioAprovacao As String
            Public Property Empresa As Integer
            Public Property Obra As String
            Public Property NumeroProcesso As Integer

        End Class
    End Class

End Namespace
