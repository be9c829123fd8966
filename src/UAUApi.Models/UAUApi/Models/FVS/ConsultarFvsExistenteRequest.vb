' Bundles the values used to look up an existing record; the Long fields stay zero and the strings
' Nothing when unset.
Namespace UAUApi.Models.Fvs
    Public Class ConsultarFvsExistenteRequest
        Public Property emp_obra As String
        Public Property servico As String
        Public Property chave_controle As String
        Public Property contrato As Long
        Public Property codigo_acomp As Long
    End Class
End Namespace
