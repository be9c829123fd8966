' Adds Venda, Obra and Empresa, all strings, to the inherited ConsultarLogEventosResponse data.
Namespace UAUApi.Models.Eventos
    Public Class ConsultarLogEventosVendaResponse
        Inherits ConsultarLogEventosResponse
        Public Property Venda() As String
        Public Property Obra() As String
        Public Property Empresa() As String
    End Class
End Namespace
