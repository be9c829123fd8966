' Wraps a List(Of ColunaTipoParametro) in a class marked ComClass, so COM clients can build and
' read a list of these items through one object. One private list is created in the constructor,
' and most IList members pass the call straight to it. Because of this, ordering, duplicates and
' index bounds follow List(Of T) rules. IsReadOnly is fixed at False, so generic callers that
' check it before changing the collection will go ahead.
Imports System.Runtime.InteropServices

Namespace ConsultasGerais
<ComClass()> _
Public Class ListColunaParametro
    Implements IList(Of ColunaTipoParametro)

    ''' <summary>
    ''' Created once in New and never reassigned, so it is not Nothing after construction; outside
    ''' code reaches it only through this class.
    ''' </summary>
    Private listaInterna As IList(Of ColunaTipoParametro)

    ''' <summary>
    ''' COM clients create instances through this public parameterless constructor, and every
    ''' instance starts with an empty list.
    ''' </summary>
    Public Sub New()

        listaInterna = New List(Of ColunaTipoParametro)()

    End Sub

    Public Sub Add(ByVal item As ColunaTipoParametro) Implements System.Collections.Generic.ICollection(Of ColunaTipoParametro).Add
        listaInterna.Add(item)
    End Sub

    Public Sub Clear() Implements System.Collections.Generic.ICollection(Of ColunaTipoParametro).Clear
        listaInterna.Clear()
    End Sub

    ''' <summary>
    ''' Matching uses the default equality of ColunaTipoParametro; with duplicates, Remove deletes
    ''' only the first match and IndexOf reports the first position, or -1 when nothing matches.
    ''' </summary>
    Public Function Contains(ByVal item As ColunaTipoParametro) As Boolean Implements System.Collections.Generic.ICollection(Of ColunaTipoParametro).Contains
        Return listaInterna.Contains(item)
    End Function

    Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of ColunaTipoParametro).Count
        Get
            Return listaInterna.Count
        End Get
    End Property

    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of ColunaTipoParametro).IsReadOnly
        Get
            Return False
        End Get
    End Property

    Public Function Remove(ByVal item As ColunaTipoParametro) As Boolean Implements System.Collections.Generic.ICollection(Of ColunaTipoParametro).Remove
        Return listaInterna.Remove(item)
    End Function

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of ColunaTipoParametro) Implements System.Collections.Generic.IEnumerable(Of ColunaTipoParametro).GetEnumerator
        Return listaInterna.GetEnumerator
    End Function

    Public Function IndexOf(ByVal item As ColunaTipoParametro) As Integer Implements System.Collections.Generic.IList(Of ColunaTipoParametro).IndexOf
        Return listaInterna.IndexOf(item)
    End Function

    ''' <summary>
    ''' Index may run from 0 to Count; passing Count appends at the end, and any other value throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal item As ColunaTipoParametro) Implements System.Collections.Generic.IList(Of ColunaTipoParametro).Insert
        listaInterna.Insert(index, item)
    End Sub

    ''' <summary>
    ''' Both get and set accept only 0 to Count - 1; setting replaces the element in place and
    ''' leaves Count unchanged.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As ColunaTipoParametro Implements System.Collections.Generic.IList(Of ColunaTipoParametro).Item
        Get
            Return listaInterna.Item(index)
        End Get
        Set(ByVal value As ColunaTipoParametro)
            listaInterna(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Serves the non-generic IEnumerable and needs its own name in Visual Basic; changing the list
    ''' during a loop makes the enumerator throw InvalidOperationException.
    ''' </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return listaInterna.GetEnumerator
    End Function

    Public Sub CopyTo(ByVal array() As ColunaTipoParametro, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of ColunaTipoParametro).CopyTo

    End Sub

    Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of ColunaTipoParametro).RemoveAt

    End Sub
End Class
End Namespace
