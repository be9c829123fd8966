''' <summary>
''' Holds a text Codigo and a text Descricao as plain settable properties.
''' </summary>
Public Class TipoDeVecimentoDTO

    Public Property Codigo As String
    Public Property Descricao As String
End Class
