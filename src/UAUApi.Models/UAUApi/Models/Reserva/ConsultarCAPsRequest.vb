' Request for a CAP query, carrying a single TipoCAP enum value.
Namespace UAUApi.Models.Reserva
Public Class ConsultarCAPsRequest
    Public Property enumtipoca_p As TipoCAP
End Class
End Namespace
