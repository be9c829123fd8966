' Carries the number of the prospect to be deleted.
Namespace UAUApi.Models.Prospect
Public Class ExcluirProspectRequest
    Public Property num_ppt As Integer
End Class
End Namespace
