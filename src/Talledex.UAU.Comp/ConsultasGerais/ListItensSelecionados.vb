' Exposes a list of ItemSelecionado to COM through a ComClass object backed by a private List(Of
' ItemSelecionado). The constructor creates that list, and the list methods delegate to it, so
' items keep insertion order and duplicates are allowed. Both enumerators walk the same inner
' list. IsReadOnly always answers False.
Imports System.Runtime.InteropServices

Namespace ConsultasGerais
<ComClass()> _
Public Class ListItensSelecionados
    Implements IList(Of ItemSelecionado)

    ''' <summary>
    ''' Assigned only in the constructor, so every other member can use it without a Nothing check.
    ''' </summary>
    Private listaInterna As IList(Of ItemSelecionado)

    ''' <summary>
    ''' Needed for COM creation; after it runs, Count is 0.
    ''' </summary>
    Public Sub New()

        listaInterna = New List(Of ItemSelecionado)()

    End Sub

    Public Sub Add(ByVal item As ItemSelecionado) Implements System.Collections.Generic.ICollection(Of ItemSelecionado).Add
        listaInterna.Add(item)
    End Sub

    Public Sub Clear() Implements System.Collections.Generic.ICollection(Of ItemSelecionado).Clear
        listaInterna.Clear()
    End Sub

    ''' <summary>
    ''' Compares with the default equality of ItemSelecionado, scanning from index 0 until the first
    ''' match.
    ''' </summary>
    Public Function Contains(ByVal item As ItemSelecionado) As Boolean Implements System.Collections.Generic.ICollection(Of ItemSelecionado).Contains
        Return listaInterna.Contains(item)
    End Function

    Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of ItemSelecionado).Count
        Get
            Return listaInterna.Count
        End Get
    End Property

    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of ItemSelecionado).IsReadOnly
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns False and leaves the list untouched when no equal item exists; when duplicates
    ''' exist, only the earliest one is taken out.
    ''' </summary>
    Public Function Remove(ByVal item As ItemSelecionado) As Boolean Implements System.Collections.Generic.ICollection(Of ItemSelecionado).Remove
        Return listaInterna.Remove(item)
    End Function

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of ItemSelecionado) Implements System.Collections.Generic.IEnumerable(Of ItemSelecionado).GetEnumerator
        Return listaInterna.GetEnumerator
    End Function

    Public Function IndexOf(ByVal item As ItemSelecionado) As Integer Implements System.Collections.Generic.IList(Of ItemSelecionado).IndexOf
        Return listaInterna.IndexOf(item)
    End Function

    ''' <summary>
    ''' For example, with Count 3, index 3 appends, index 0 puts the item first and shifts the rest
    ''' up, and index 4 throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal item As ItemSelecionado) Implements System.Collections.Generic.IList(Of ItemSelecionado).Insert
        listaInterna.Insert(index, item)
    End Sub

    ''' <summary>
    ''' Valid indexes are 0 to Count - 1; anything outside that range throws on both get and set.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As ItemSelecionado Implements System.Collections.Generic.IList(Of ItemSelecionado).Item
        Get
            Return listaInterna.Item(index)
        End Get
        Set(ByVal value As ItemSelecionado)
            listaInterna(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Backs the non-generic IEnumerable interface with the same enumerator that GetEnumerator
    ''' returns.
    ''' </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return listaInterna.GetEnumerator
    End Function

    Public Sub CopyTo(ByVal array() As ItemSelecionado, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of ItemSelecionado).CopyTo

    End Sub

    Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of ItemSelecionado).RemoveAt

    End Sub
End Class
End Namespace
