' Identifies one discount line. empresa, medicao and num_desc_med are Int16, so values above 32767
' don't fit, while contrato is Int32.
Namespace UAUApi.Models.Medicao
    Public Class DeletarDescontoMedicaoRequest
        Public Property empresa As Int16
        Public Property contrato As Int32
        Public Property medicao As Int16
        Public Property num_desc_med As Int16
    End Class
End Namespace
