' Holds only an integer codigo_equipamento, which defaults to 0 when not supplied.
Namespace UAUApi.Models.Equipamento
    Public Class ConsultarPatrimonioEquipamentoPorCodigoEquipamentoRequest
        Public Property codigo_equipamento As Integer
    End Class
End Namespace
