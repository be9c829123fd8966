' Gives COM clients a single object holding an ordered list of Parametroconsulta, backed by a
' private List(Of Parametroconsulta). Construction creates the empty inner list. After that,
' adding, inserting, indexing, searching, removing by value and enumerating pass directly to it,
' so bounds checks and exceptions come from List(Of T). IsReadOnly reports False.
Imports System.Runtime.InteropServices

Namespace ConsultasGerais
<ComClass()> _
Public Class ListParametroConsulta
    Implements IList(Of Parametroconsulta)

    ''' <summary>
    ''' Typed as the interface but always holding the List built in New; it is never replaced
    ''' afterwards.
    ''' </summary>
    Private listaInterna As IList(Of Parametroconsulta)

    ''' <summary>
    ''' The public parameterless constructor lets COM instantiate the class; it begins with no
    ''' items.
    ''' </summary>
    Public Sub New()

        listaInterna = New List(Of Parametroconsulta)()

    End Sub

    Public Sub Add(ByVal item As Parametroconsulta) Implements System.Collections.Generic.ICollection(Of Parametroconsulta).Add
        listaInterna.Add(item)
    End Sub

    Public Sub Clear() Implements System.Collections.Generic.ICollection(Of Parametroconsulta).Clear
        listaInterna.Clear()
    End Sub

    ''' <summary>
    ''' Uses the default equality of Parametroconsulta; unless that type defines its own equality, a
    ''' separate but identical-looking instance will not count as contained.
    ''' </summary>
    Public Function Contains(ByVal item As Parametroconsulta) As Boolean Implements System.Collections.Generic.ICollection(Of Parametroconsulta).Contains
        Return listaInterna.Contains(item)
    End Function

    Public Sub CopyTo(ByVal array() As Parametroconsulta, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of Parametroconsulta).CopyTo

    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of Parametroconsulta).Count
        Get
            Return listaInterna.Count
        End Get
    End Property

    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of Parametroconsulta).IsReadOnly
        Get
            Return False
        End Get
    End Property

    Public Function Remove(ByVal item As Parametroconsulta) As Boolean Implements System.Collections.Generic.ICollection(Of Parametroconsulta).Remove
        Return listaInterna.Remove(item)
    End Function

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Parametroconsulta) Implements System.Collections.Generic.IEnumerable(Of Parametroconsulta).GetEnumerator
        Return listaInterna.GetEnumerator
    End Function

    ''' <summary>
    ''' Returns the zero-based position of the first equal item, or -1 when none is found, including
    ''' when the list is empty.
    ''' </summary>
    Public Function IndexOf(ByVal item As Parametroconsulta) As Integer Implements System.Collections.Generic.IList(Of Parametroconsulta).IndexOf
        Return listaInterna.IndexOf(item)
    End Function

    ''' <summary>
    ''' Accepts 0 to Count inclusive; with an empty list only 0 is allowed, and it adds the first
    ''' element.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal item As Parametroconsulta) Implements System.Collections.Generic.IList(Of Parametroconsulta).Insert
        listaInterna.Insert(index, item)
    End Sub

    ''' <summary>
    ''' Index must lie in 0 to Count - 1; setting swaps in the new value at that position without
    ''' moving the other items.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Parametroconsulta Implements System.Collections.Generic.IList(Of Parametroconsulta).Item
        Get
            Return listaInterna.Item(index)
        End Get
        Set(ByVal value As Parametroconsulta)
            listaInterna(index) = value
        End Set
    End Property

    Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of Parametroconsulta).RemoveAt

    End Sub

    ''' <summary>
    ''' Required by non-generic IEnumerable; adding or removing items while it is in use causes
    ''' InvalidOperationException on the next MoveNext.
    ''' </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return listaInterna.GetEnumerator
    End Function

End Class
End Namespace
