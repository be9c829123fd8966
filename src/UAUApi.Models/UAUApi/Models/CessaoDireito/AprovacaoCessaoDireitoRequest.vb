' Nested data classes that carry a batch of approval entries. The outer class only wraps a list,
' and each entry identifies one sale by company, project and integer sale numbers.
Namespace UAUApi.Models.CessaoDireito
Public Class AprovacaoCessaoDireitoRequest
#Region "Aprovar"
    Public Class AprovarSolicitacoesRequest
        Public Property solicitacoes As List(Of AprovarSolicitacaoCessaoDireitoRequest)
    End Class
    Public Class AprovarSolicitacaoCessaoDireitoRequest
        Public Property usuarioLogin As String
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property numeroVenda As Integer
        ''' <summary>
        ''' Holds a second sale number next to numeroVenda. Here both are Integer, while the other
        ''' request classes keep the sale number as String.
        ''' </summary>
        Public Property numeroNovaVenda As Integer
        Public Property numeroHistorico As Integer
        Public Property usuarioAprovacao As String
    End Class
#End Region
End Class
End Namespace
