' Input model for a DVQ save call: the DVQ code, whether to approve, the user, whether to override
' other users' approvals, and its parcelas.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
    Public Class DVQGravarRequest
        <Required>
        Public Property dvq As String
        <Required>
        Public Property aprovar As Boolean
        <Required>
        Public Property usuario As String
        <Required>
        Public Property sobreporAprovacoesDeOutrosUsuarios As Boolean
        ''' <summary>
        ''' Required only rejects a null list, and this one starts empty, so a missing list still
        ''' passes with zero items.
        ''' </summary>
        <Required>
        Public Property parcelas As New List(Of DVQParcelas)
    End Class
End Namespace
