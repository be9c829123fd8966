' Request body identifying a pending item by its Short number, its posting date and the resolving
' user.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarPendenciaObservacaoRequest

    Public Property numero_pendencia As Short
    Public Property dataquando_lancou As Date
    Public Property usuario_resolve As String

End Class
End Namespace
