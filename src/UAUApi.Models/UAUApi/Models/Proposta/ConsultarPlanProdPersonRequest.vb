' Bundles eight settable fields that mix String and Integer types, with no validation.
Namespace UAUApi.Models.Proposta
Public Class ConsultarPlanProdPersonRequest
    Public Property status_per As String
    Public Property empresa As Integer
    Public Property obra As String
    Public Property nome_pes As String
    Public Property numero_proposta As Integer
    Public Property cod_prod As String
    ''' <summary>
    ''' Because data_prop is a String rather than a Date, its format is not checked here.
    ''' </summary>
    Public Property data_prop As String
    Public Property tipo_contrato As Integer
End Class
End Namespace
