' Carries a single integer codigo_equipamento, which is 0 if left unset.
Namespace UAUApi.Models.Equipamento
    Public Class ConsultarInfoEquipamentoPorCodigoEquipamentoRequest
        Public Property codigo_equipamento As Integer
    End Class
End Namespace
