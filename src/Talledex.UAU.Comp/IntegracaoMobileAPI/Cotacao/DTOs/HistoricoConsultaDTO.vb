' Holds one item's price at a date, with a separate month-year text label.
Namespace IntegracaoMobileAPI.Cotacao.DTOs
Public Class HistoricoConsultaDTO
    Public Property CodInsProc_Item As String
    Public Property Preco As Double
    Public Property Data As Date
    Public Property MesAno As String
End Class
End Namespace
