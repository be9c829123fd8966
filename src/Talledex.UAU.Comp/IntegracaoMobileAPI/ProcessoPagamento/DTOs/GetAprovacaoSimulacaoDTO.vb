' Carries three text fields, and DataAprov_apv holds its date as a String.
Namespace IntegracaoMobileAPI.ProcessoPagamento.DTOs
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class GetAprovacaoSimulacaoDTO

    Public Property Quem_apv As String

    Public Property DataAprov_apv As String

    Public Property Tipo As String

End Class
End Namespace
