''' <summary>
''' Holds a Short Codigo and a text Descricao, with no behaviour of its own.
''' </summary>
Public Class FinalidadeDeCompraDTO

    Public Property Codigo As Short
    Public Property Descricao As String

End Class
