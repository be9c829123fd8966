' Same chave, empresa and separarchave_empresa trio as AtualizarVinculosRequest, without its other
' two fields.
Namespace UAUApi.Models.Anexo
    Public Class VerificarExistenciaRegistroRequest

        Public Property chave As String

        Public Property empresa As String

        Public Property separarchave_empresa As Boolean
    End Class
End Namespace
