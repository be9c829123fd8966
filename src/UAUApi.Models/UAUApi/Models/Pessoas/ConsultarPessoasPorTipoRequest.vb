' Carries two enum filters with no validation attributes; any omitted one takes its enum's zero
' value.
Namespace UAUApi.Models.Pessoas
    Public Class ConsultarPessoasPorTipoRequest
        Public Property tipo_pessoa As EnumTipoPessoa
        Public Property status As EnumStatusAtivoInativoFiltro
    End Class
End Namespace
