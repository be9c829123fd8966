' Wraps a string-to-Double Dictionary behind COM-visible methods for adding, reading, updating,
' removing and listing entries by key or position.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class DictionaryVB6

    Public Property item As Dictionary(Of String, Double)

    Public Sub New()
        item = New Dictionary(Of String, Double)
    End Sub

    Public Sub AdicionarItem(chave As String, valor As Double)
        ' Dictionary.Add throws when the key already exists.
        Me.item.Add(chave, valor)
    End Sub

    Public Function QuantidadeDeItens() As Integer
        Return Me.item.Count
    End Function

    Public Function RetornaValorPelaChave(chave As String) As Double
        Dim valor As Double
        ' A missing key leaves valor at its default, so the result is 0 rather than an error.
        Me.item.TryGetValue(chave, valor)
        Return valor
    End Function

    Public Sub RemoverItem(chave As String)
        Me.item.Remove(chave)
    End Sub

    Public Function ContemItem(chave As String) As Boolean
        Return Me.item.ContainsKey(chave)
    End Function

    Public Function ChaveNaPosicao(posicao As Integer) As String
        ' Positions follow the dictionary's key enumeration, and a position out of range returns
        ' Nothing.
        Return Me.item.Keys.ElementAtOrDefault(posicao)
    End Function

    Public Sub AtualizaValorDaChave([chave] As String, novoValor As [Double])
        ' A missing key is ignored instead of being added.
        If Me.item.ContainsKey([chave]) Then
            Me.item([chave]) = novoValor
        End If
    End Sub

    Public Sub LimparDicionario()
        Me.item.Clear()
    End Sub

End Class
