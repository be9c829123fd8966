' Identifies a measurement by company, obra, contract and number, with three report display
' switches.
Namespace UAUApi.Models.Medicao
    Public Class InicializarRelatorioMedicaoRequest
        Public Property empresa As Integer
        Public Property obra As String
        Public Property contrato As Integer
        Public Property medicao As Integer
        ''' <summary>
        ''' These three flags stay False unless set.
        ''' </summary>
        Public Property detalhar_desc_adiant As Boolean
        Public Property mostrar_obs_contrato As Boolean
        Public Property mostrar_estrutura_itens_med As Boolean
    End Class
End Namespace
