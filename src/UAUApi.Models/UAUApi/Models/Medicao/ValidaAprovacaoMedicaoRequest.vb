' Bundles a measurement key with user, obra, department and role, plus the
' podeaprovarfora_sequencia switch.
Namespace UAUApi.Models.Medicao
    Public Class ValidaAprovacaoMedicaoRequest
        Public Property empresa As Integer
        Public Property contrato As String
        Public Property cod_medicao As String
        Public Property usuario As String
        Public Property obra As String
        Public Property departamento As String
        Public Property cargo As String
        ''' <summary>
        ''' Reads False when not supplied.
        ''' </summary>
        Public Property podeaprovarfora_sequencia As Boolean
    End Class
End Namespace
