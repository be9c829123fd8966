' Holds one integer codigo_equipamento, which is 0 when never assigned.
Namespace UAUApi.Models.Equipamento
    Public Class ConsultarEquipamentoPorCodigoEquipamentoRequest
        Public Property codigo_equipamento As Integer
    End Class
End Namespace
