' Inputs for a barcode: bank code, seu_numero, due date, nominal value as Double and campo_livre
' text.
Namespace UAUApi.Models.BoletoServices
Public Class ObterCodigoDeBarrasRequest
    Public Property cod_banco As String
    Public Property seu_numero As String
    Public Property data_venc As Date
    Public Property valor_nominal As Double
    Public Property campo_livre As String

End Class
End Namespace
