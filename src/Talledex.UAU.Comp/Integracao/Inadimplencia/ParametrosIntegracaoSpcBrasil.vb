Namespace Integracao.Inadimplencia

	''' <summary>
	''' This only holds values; nothing here checks url, operador or senha for empty input.
	''' </summary>
	Public Class ParametrosIntegracaoSpcBrasil

		''' <summary>
		''' Url para onde será enviado a requisição HTTPs contendo o arquivo para mala direta
		''' </summary>
		Public Property url As String

		''' <summary>
		''' Identificação de quem está enviando o arquivo
		''' </summary>
		Public Property operador As String

		''' <summary>
		''' Senha de quem está enviando o arquivo
		''' </summary>
		Public Property senha As String

	End Class

End Namespace
