' Three plain request models share an integer tipo_imovel. The second adds a string estado and the
' third an integer num_cid. None of them has validation, and unset integers stay 0.
Namespace UAUApi.Models.Localidade
Public Class ConsultarUfImovelRequest
    Public Property tipo_imovel As Integer

End Class

Public Class ConsultarCidadesUfImovelRequest
    Public Property estado As String
    Public Property tipo_imovel As Integer

End Class

Public Class ConsultarBairroUfImovelRequest
    Public Property num_cid As Integer
    Public Property tipo_imovel As Integer

End Class
End Namespace
