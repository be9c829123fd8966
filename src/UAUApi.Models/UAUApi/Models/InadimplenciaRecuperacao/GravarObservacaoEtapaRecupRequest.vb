' Request with three Integer codes, an observacao String and a data_cadastro Date, all
' unvalidated.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class GravarObservacaoEtapaRecupRequest
	Public Property codigo_recup As Integer
	Public Property codigoetapa_recup As Integer
	Public Property codigoobsetapa_recup As Integer
	Public Property observacao As String
	Public Property data_cadastro As Date
End Class
End Namespace
