' Request body that carries one ProspectHistoricoRespons record, passed whole in
' prospect_histinfo.
Namespace UAUApi.Models.Prospect
Public Class AlterarProspectHistoricoResponsRequest
    Public Property prospect_histinfo As ProspectHistoricoRespons
End Class

End Namespace
