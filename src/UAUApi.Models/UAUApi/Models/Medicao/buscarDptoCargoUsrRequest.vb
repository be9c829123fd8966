' Carries a single user name, the only input of this request.
Namespace UAUApi.Models.Medicao
Public Class BuscarDptoCargoUsrRequest
  Public Property usuario As String
End Class
End Namespace
