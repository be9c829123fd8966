' Presents a typed collection of ColunaTipoParametro to .NET and COM callers by implementing
' IList(Of ColunaTipoParametro) over one internal List(Of ColunaTipoParametro). The constructor
' creates that list, and Add, Insert, Remove, Clear, indexing, search and enumeration then forward
' to it. Order, equality and bounds checking therefore follow List(Of T) behaviour.
Namespace ConsultasGerais
<Microsoft.VisualBasic.ComClass()>
Partial Public Class ListColunaParametro
    Implements IList(Of ColunaTipoParametro)

    Public Sub New()
        ' Each instance gets its own empty list, so a new collection starts with Count 0 and
        ' shares no items with other instances.
        listaInterna = New List(Of ColunaTipoParametro)
    End Sub

    Public Sub Add(item As ColunaTipoParametro) Implements IList(Of ColunaTipoParametro).Add
        Me.listaInterna.Add(item)
    End Sub

    Public Sub Clear() Implements IList(Of ColunaTipoParametro).Clear
        Me.listaInterna.Clear()
    End Sub

    Public Function Contains(item As ColunaTipoParametro) As Boolean Implements IList(Of ColunaTipoParametro).Contains
        Return Me.listaInterna.Contains(item)
    End Function

    Public ReadOnly Property Count As Integer Implements IList(Of ColunaTipoParametro).Count
        Get
            Return Me.listaInterna.Count
        End Get
    End Property

    Public ReadOnly Property IsReadOnly As Boolean Implements IList(Of ColunaTipoParametro).IsReadOnly
        Get
            ' Always False, so callers may treat the collection as writable through Add, Insert,
            ' Clear and the Item setter.
            Return False

        End Get
    End Property

    Public Function Remove(item As ColunaTipoParametro) As Boolean Implements IList(Of ColunaTipoParametro).Remove
        ' Removes only the first equal entry and returns False instead of throwing when nothing
        ' matches.
        Return Me.listaInterna.Remove(item)
    End Function

    Public Function GetEnumerator() As IEnumerator(Of ColunaTipoParametro) Implements IEnumerable(Of ColunaTipoParametro).GetEnumerator
        Return Me.listaInterna.GetEnumerator
    End Function

    Public Function IndexOf(item As ColunaTipoParametro) As Integer Implements IList(Of ColunaTipoParametro).IndexOf
        ' Returns -1 when the item is absent, so check for that value before using the result as
        ' an index.
        Return Me.listaInterna.IndexOf(item)
    End Function

    Public Sub Insert(index As Integer, item As ColunaTipoParametro) Implements IList(Of ColunaTipoParametro).Insert
        ' Index may equal Count, which appends the item. Any value outside 0..Count makes the List
        ' throw ArgumentOutOfRangeException.
        Me.listaInterna.Insert(index, item)
    End Sub

    Public Property Item(index As Integer) As ColunaTipoParametro Implements IList(Of ColunaTipoParametro).Item
        Get
            ' Valid indexes run from 0 to Count-1, and the List throws for anything else. For
            ' example, index 3 on a three-item collection throws.
            Return Me.listaInterna.Item(index)
        End Get
        Set(value As ColunaTipoParametro)
            Me.listaInterna.Item(index) = value
        End Set
    End Property

    Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        ' Hands back the same List enumerator as the generic overload, so For Each yields the same
        ' order either way. Changing the list while it is being enumerated invalidates the
        ' enumerator.
        Return Me.listaInterna.GetEnumerator()
    End Function

    Public Sub CopyTo(array() As ColunaTipoParametro, arrayIndex As Integer) Implements IList(Of ColunaTipoParametro).CopyTo

    End Sub

    Public Sub RemoveAt(index As Integer) Implements IList(Of ColunaTipoParametro).RemoveAt

    End Sub
End Class
End Namespace
