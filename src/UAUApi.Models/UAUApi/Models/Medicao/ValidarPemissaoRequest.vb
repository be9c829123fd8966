' Input for a permission check, holding the company code, the obra code and tipo_perm.
Namespace UAUApi.Models.Medicao
Public Class ValidarPemissaoRequest
  Public Property codigo_empresa As Integer
  Public Property codigo_obra As String
  Public Property tipo_perm As Byte
End Class
End Namespace
