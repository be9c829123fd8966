' Groups request types for approving sales proposals: a batch type holds a list of single-approval
' requests, each naming user, company, work-site and proposal number plus flags, dates, commission
' and indexing-plan numbers. No validation is defined here.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Proposta
Public Class AprovacaoPropostaVendaRequest

    Public Class AprovarSolicitacoesPropVendaRequest
        ''' <summary>
        ''' Unlike the service-code request, this list isn't created in a constructor, so it stays
        ''' Nothing until assigned.
        ''' </summary>
        Public Property solicitacoes As List(Of AprovarSolicitacaoPropostaVendaRequest)
    End Class

    Public Class AprovarSolicitacaoPropostaVendaRequest
        Public Property UsuarioLogin As String

        Public Property Empresa As Integer

        Public Property Obra As String

        Public Property NumeroProposta As Integer

        Public Property ValidarParcelaRecebida As Boolean

        Public Property AlterarDatasProposta As Boolean

        Public Property DtProposta As Date

        Public Property DtCadastro As Date

        Public Property NumComissao As Integer

        Public Property PlanoIndexador As Integer
    End Class
End Class
End Namespace
