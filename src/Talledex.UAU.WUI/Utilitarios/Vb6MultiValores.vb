' Keeps an ordered list of strings for COM callers, who add, remove, count and read items by
' index.
Imports System.Runtime.InteropServices

Namespace Utilitarios
  <ComClass("d662a7c3-60fc-46ec-9696-80d5b564b579", "50ea99d9-5c7f-4234-b5f0-b799e0b41496", "18afb6a6-3f78-4375-adb9-554de188ee5c")> Public Class Vb6MultiValores

    Private ListaValores As New List(Of String)

    Public Sub AdicionarValor(ByVal Valor As String)
        ListaValores.Add(Valor)
    End Sub


    Public Sub RemoverValor(ByVal Indice As Integer)
        ListaValores.RemoveAt(Indice)
    End Sub

    ''' <summary>
    ''' Removes only the first matching entry; absent content changes nothing.
    ''' </summary>
    Public Sub RemoverValor(ByVal Conteudo As String)
        ListaValores.Remove(Conteudo)
    End Sub

    ''' <summary>
    ''' Out-of-range indexes return an empty string instead of throwing.
    ''' </summary>
    Public Function RetornaItem(ByVal Indice As Integer) As String
        If (Indice >= 0) AndAlso (Indice < ListaValores.Count) Then Return ListaValores.Item(Indice)
        Return ""
    End Function

    Public Function ItemCount() As Integer
        Return ListaValores.Count
    End Function

  End Class

End Namespace
