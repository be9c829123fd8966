' Request model pairing an integer prospect number with a byte-sized type value.
Namespace UAUApi.Models.Prospect
Public Class ConsultarProspectEnderecoRequest
    Public Property num_ppt As Integer
    Public Property tipo_ppt As Byte

End Class
End Namespace
