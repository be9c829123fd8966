''' <summary>
''' Holds a text Codigo and a text Descricao as plain properties, with no behaviour.
''' </summary>
Public Class CategoriaDeProdutoDTO

    Public Property Codigo As String

    Public Property Descricao As String

End Class
