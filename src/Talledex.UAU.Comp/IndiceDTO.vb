''' <summary>
''' Holds a text Codigo, a text Descricao and a Byte Tipo, with no logic.
''' </summary>
Public Class IndiceDTO

    Public Property Codigo As String

    Public Property Descricao As String

    Public Property Tipo As Byte

End Class
