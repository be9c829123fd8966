' Data holder pairing an Integer and a String key with start and end dates.
Namespace IntegracaoMobileAPI.Planejamento.DTOs
    Public Class MesPLObraDTO
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property InicioObra As Date
        Public Property TerminoObra As Date
    End Class
End Namespace
