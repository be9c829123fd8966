' Holds the prospect number, CPF text and person code for CPF/CNPJ validation.
Namespace UAUApi.Models.Prospect
Public Class ValidarCPFCNPJProspectRequest
    Public Property num_prosp As Integer
    Public Property cp_f As String
    Public Property cod_pes As Integer
End Class
End Namespace
