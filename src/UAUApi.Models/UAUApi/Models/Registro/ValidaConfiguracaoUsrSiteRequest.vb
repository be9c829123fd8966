' Request carrying a user login, item, setting and default value, all strings.
Namespace UAUApi.Models.Registro

	Public Class ValidaConfiguracaoUsrSiteRequest

		Public Property usr_login As String
		Public Property item As String
		Public Property configuracao As String
		Public Property valor_default As String

	End Class

End Namespace
