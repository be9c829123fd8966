' Carries codigotipo_combustivel as a string together with an integer codigo_equipamento.
Namespace UAUApi.Models.Equipamento
    Public Class DesfazerVinculoTipoCombustivelComEquipamentoRequest
        Public Property codigotipo_combustivel As String
        Public Property codigo_equipamento As Integer
    End Class
End Namespace
