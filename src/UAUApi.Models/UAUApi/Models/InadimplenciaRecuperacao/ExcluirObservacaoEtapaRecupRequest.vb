' Request carrying three Integer properties, num_iep_ino, num_ine_ino and num_ino, all defaulting
' to zero.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class ExcluirObservacaoEtapaRecupRequest
	Public Property num_iep_ino As Integer
	Public Property num_ine_ino As Integer
	Public Property num_ino As Integer
End Class
End Namespace
