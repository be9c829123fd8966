' Pairs codigo_empresa as a Short with codigo_obra as a string.
Namespace UAUApi.Models.Equipamento
    Public Class ConsultarPatrimonioEquipamentoPorEmpresaEObraRequest
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
    End Class
End Namespace
