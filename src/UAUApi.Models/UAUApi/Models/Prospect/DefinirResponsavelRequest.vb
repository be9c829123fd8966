' Request that pairs cod_responsavel with num_prosp and adds a usr_cad string.
Namespace UAUApi.Models.Prospect
Public Class DefinirResponsavelRequest
    Public Property cod_responsavel As Integer
    Public Property num_prosp As Integer
    Public Property usr_cad As String
End Class

End Namespace
