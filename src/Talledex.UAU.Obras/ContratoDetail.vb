''' <summary>
''' Holds one contract's header (company, work, number, object, creation date, contractor, status)
''' and its items, whose list is Nothing until a caller assigns it.
''' </summary>
Public Class ContratoDetail

    Public Property Empresa As Short
    Public Property Obra As String
    Public Property Contrato As Integer
    Public Property Objeto As String
    Public Property DataCriacao As Date
    Public Property CodContratado As Integer
    Public Property Contratado As String
    Public Property Situacao As Byte

    Public Property Itens As List(Of ItensContratoComSI)

End Class
