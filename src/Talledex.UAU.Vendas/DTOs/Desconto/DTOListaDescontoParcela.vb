' Wraps a DTODescontoParcela list, which stays Nothing until it is assigned.
Namespace DTOs.Desconto
Public Class DTOListaDescontoParcela
    Public Property ListaDescontoParcela As List(Of DTODescontoParcela)
End Class
End Namespace
