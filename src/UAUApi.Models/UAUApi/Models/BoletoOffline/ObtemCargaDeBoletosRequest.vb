' Carries only the reference date for requesting a load of boletos.
Namespace UAUApi.Models.BoletoOffline
Public Class ObtemCargaDeBoletosRequest
    Public Property data_referencia As Date
End Class
End Namespace
