' Carries the integer codigo_equipamento together with the usuario string.
Namespace UAUApi.Models.Equipamento
    Public Class ExcluirEquipamentoRequest
        Public Property codigo_equipamento As Integer
        Public Property usuario As String
    End Class
End Namespace
