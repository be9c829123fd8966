' Request bundling three Integer codes, data_inicio and data_fim Dates, Byte fields ativo_inativo
' and pendente, and usuario_responsavel and descricao Strings, with no validation.
Namespace UAUApi.Models.InadimplenciaRecuperacao
Public Class GravarInadimpEtapaRequest

	Public Property codigo_recup As Integer
	Public Property codigoetapa_recup As Integer
	Public Property codigoetapa_geral As Integer
	Public Property data_inicio As Date
	Public Property data_fim As Date
	Public Property ativo_inativo As Byte
	Public Property usuario_responsavel As String
	Public Property pendente As Byte
	Public Property descricao As String

End Class
End Namespace
