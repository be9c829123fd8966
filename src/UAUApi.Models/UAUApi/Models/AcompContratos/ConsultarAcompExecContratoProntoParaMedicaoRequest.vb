' Plain parameter holder. cod_contratos is a single string, and unset dates default to
' Date.MinValue rather than Nothing.
Namespace UAUApi.Models.AcompContratos
Public Class ConsultarAcompExecContratoProntoParaMedicaoRequest
    Public Property empresa As Int16
    Public Property cod_contratos As String
    Public Property data_inicio As Date
    Public Property data_fim As Date
    Public Property status_fvs As Integer
End Class
End Namespace
