' Collects ParcelaPontuada entries, each pairing parcel identifiers with a sql string; the
' constructor creates the list, so Add works right away.
Namespace DTOs.Desconto
Public Class DTOListaSqlsPontuacao
    Public Sub New()
        ListaSqls = New List(Of ParcelaPontuada)
    End Sub
    Public Property ListaSqls As List(Of ParcelaPontuada)

End Class

Public Class ParcelaPontuada
    Public empresa As Int16
    Public obra As String
    Public venda As Int32
    Public tipo As String
    Public numParc As Int32
    Public numParcGer As Int32
    Public instrucao As Byte
    Public numGrupo As Int32
    Public sql As String
End Class
End Namespace
