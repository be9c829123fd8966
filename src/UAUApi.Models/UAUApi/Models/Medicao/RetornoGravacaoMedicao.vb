' Result of a medição save, holding a success flag, a validation message and the medição number.
Namespace UAUApi.Models.Medicao
Public Class RetornoGravacaoMedicao

    Public Property mensagemValidacao() As String

    Public Property sucesso() As Boolean

    Public Property numeroMedicao() As Integer

End Class
End Namespace
