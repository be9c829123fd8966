' Carries all entries to import as a single string in dadoslacamentos_xml.
Namespace UAUApi.Models.Fiscal
    Public Class ImportarLancamentosContabeisRequest
        Public Property dadoslacamentos_xml As String
    End Class
End Namespace
