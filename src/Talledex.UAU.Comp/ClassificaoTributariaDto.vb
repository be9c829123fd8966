''' <summary>
''' Holds a classification code, its description and its accepted lotação-type codes.
''' </summary>
Public Class ClassificaoTributariaDto

    Public Sub New()

    End Sub

    Public Property Codigo() As String

    Public Property Descricao() As String

    Public Property TipoLotacaoValida() As List(Of String)

End Class
