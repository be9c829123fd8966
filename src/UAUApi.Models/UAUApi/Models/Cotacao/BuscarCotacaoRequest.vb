' Settable data holder; tipo_cot is a Byte (0 to 255) and lng_forn a Long.
Namespace UAUApi.Models.Cotacao
Public Class BuscarCotacaoRequest
    Public Property empresa As Integer
    Public Property lng_forn As Long
    Public Property tipo_cot As Byte
End Class
End Namespace
