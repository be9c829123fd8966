' Carries an integer tipo_anexo, chave and empresa strings, and two Boolean switches,
' separarchave_empresa and pode_executar.
Namespace UAUApi.Models.Anexo
    Public Class AtualizarVinculosRequest

        Public Property tipo_anexo As Integer

        Public Property chave As String

        Public Property empresa As String

        Public Property separarchave_empresa As Boolean

        Public Property pode_executar As Boolean
    End Class
End Namespace
