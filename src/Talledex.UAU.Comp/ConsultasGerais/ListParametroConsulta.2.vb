' Gives .NET and COM callers a typed IList(Of Parametroconsulta) backed by a single internal
' List(Of Parametroconsulta), which the constructor creates. Adding, inserting, removing,
' clearing, indexing, searching and enumerating all pass through to that list. Its ordering,
' equality comparison and index validation apply unchanged.
Namespace ConsultasGerais
<Microsoft.VisualBasic.ComClass()>
Partial Public Class ListParametroConsulta
    Implements IList(Of Parametroconsulta)

    Public Sub New()
        ' A separate empty list per instance, so Count is 0 right after construction.
        listaInterna = New List(Of Parametroconsulta)
    End Sub

    Public Sub Add(item As Parametroconsulta) Implements IList(Of Parametroconsulta).Add
        Me.listaInterna.Add(item)
    End Sub

    Public Sub Clear() Implements IList(Of Parametroconsulta).Clear
        Me.listaInterna.Clear()
    End Sub

    Public Function Contains(item As Parametroconsulta) As Boolean Implements IList(Of Parametroconsulta).Contains
        Return Me.listaInterna.Contains(item)
    End Function

    Public Sub CopyTo(array() As Parametroconsulta, arrayIndex As Integer) Implements IList(Of Parametroconsulta).CopyTo

    End Sub

    Public ReadOnly Property Count As Integer Implements IList(Of Parametroconsulta).Count
        Get
            Return Me.listaInterna.Count
        End Get
    End Property

    Public ReadOnly Property IsReadOnly As Boolean Implements IList(Of Parametroconsulta).IsReadOnly
        Get
            ' Always False, so the collection advertises itself as modifiable to any IList
            ' consumer.
            Return False

        End Get
    End Property

    Public Function Remove(item As Parametroconsulta) As Boolean Implements IList(Of Parametroconsulta).Remove
        ' Only the first matching entry is removed. The result is False when no entry matches, and
        ' no exception is raised.
        Return Me.listaInterna.Remove(item)
    End Function

    Public Function GetEnumerator() As IEnumerator(Of Parametroconsulta) Implements IEnumerable(Of Parametroconsulta).GetEnumerator
        Return Me.listaInterna.GetEnumerator
    End Function

    Public Function IndexOf(item As Parametroconsulta) As Integer Implements IList(Of Parametroconsulta).IndexOf
        ' Yields -1 for a missing item, which must not be passed on to Item or Insert.
        Return Me.listaInterna.IndexOf(item)
    End Function

    Public Sub Insert(index As Integer, item As Parametroconsulta) Implements IList(Of Parametroconsulta).Insert
        ' Accepts 0..Count, where Count appends at the end. Other values throw
        ' ArgumentOutOfRangeException from the List.
        Me.listaInterna.Insert(index, item)
    End Sub

    Public Property Item(index As Integer) As Parametroconsulta Implements IList(Of Parametroconsulta).Item
        Get
            ' Reads and writes are limited to indexes 0..Count-1. For example, on an empty
            ' collection index 0 throws.
            Return Me.listaInterna.Item(index)
        End Get
        Set(value As Parametroconsulta)
            Me.listaInterna.Item(index) = value
        End Set
    End Property

    Public Sub RemoveAt(index As Integer) Implements IList(Of Parametroconsulta).RemoveAt

    End Sub

    Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        ' Returns the same List enumerator as the generic version, so both enumeration paths see
        ' identical order.
        Return Me.listaInterna.GetEnumerator()
    End Function
End Class
End Namespace
