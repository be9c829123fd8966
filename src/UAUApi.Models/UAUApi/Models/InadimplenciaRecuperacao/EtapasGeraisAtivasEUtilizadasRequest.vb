' Request with one String, listaemp_obr, which stays Nothing unless set.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class EtapasGeraisAtivasEUtilizadasRequest
	Public Property listaemp_obr As String
End Class
End Namespace
