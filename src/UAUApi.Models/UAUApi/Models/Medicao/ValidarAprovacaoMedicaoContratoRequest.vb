' Holds an approver's identity fields plus three Boolean switches. An unset switch is False, so a
' caller that omits pode_aprovar_fora_sequencia, validar_usuario_aprovou or validar_excedente_med
' gets that switch turned off.
Namespace UAUApi.Models.Medicao
    Public Class ValidarAprovacaoMedicaoContratoRequest
        Public Property empresa As Integer
        Public Property contrato As String
        Public Property codigo_medicao As String
        Public Property usuario As String
        Public Property obra As String
        Public Property departamento As String
        Public Property cargo As String
        Public Property pode_aprovar_fora_sequencia As Boolean
        Public Property validar_usuario_aprovou As Boolean
        Public Property validar_excedente_med As Boolean
    End Class
End Namespace
