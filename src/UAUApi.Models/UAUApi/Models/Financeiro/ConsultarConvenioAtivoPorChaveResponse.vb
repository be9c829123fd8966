' Returns the convenio number, its type and ConfAutomatica, each as a string.
Namespace UAUApi.Models.Financeiro
    Public Class ConsultarConvenioAtivoPorChaveResponse

        Public Property NumConvenio As String
        Public Property TipoConvenio As String
        Public Property ConfAutomatica As String

    End Class
End Namespace
