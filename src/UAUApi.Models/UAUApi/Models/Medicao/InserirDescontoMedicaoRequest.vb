' Describes one discount: Int16 keys (up to 32767) except an Integer contrato, Byte codes
' tipo_desc and calc_desc (0 to 255), free text in obs_desc and a Double amount.
Namespace UAUApi.Models.Medicao
    Public Class InserirDescontoMedicaoRequest
        Public Property empresa As Int16
        Public Property contrato As Integer
        Public Property medicao As Int16
        Public Property num_desc_med As Int16
        Public Property tipo_desc As Byte
        Public Property obs_desc As String
        Public Property valor_desc As Double
        Public Property calc_desc As Byte
        Public Property cod_med_origem As Integer
    End Class
End Namespace
