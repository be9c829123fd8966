Imports System.ComponentModel
Imports System.Runtime.InteropServices

''' <summary>
''' COM-visible list or map over a Dictionary of Object to Object. Valores is hidden from COM, so
''' COM clients go through the methods below.
''' </summary>
<ComClass()>
Public Class ListObjectVb6
    Implements IDisposable

    <ComVisible(False)>
    Public Property Valores As Dictionary(Of Object, Object)
    Public Sub New()
        Valores = New Dictionary(Of Object, Object)
    End Sub

    Public Function RetornaValorPorChave(ByVal value As Object) As Object
        If Not ExisteAChave(value) Then
            Return Nothing
        End If
        Return Valores(value)
    End Function

    Public Function RetornaValorPorIndex(index As Integer) As Object
        Dim chave As Object = RetornaChavePorIndex(index)
        If chave Is Nothing Then Return Nothing
        Return Valores(chave)
    End Function
    Public Function RetornaChavePorIndex(index As Integer) As Object
        ' An index past the last entry returns Nothing rather than throwing.
        If Quantidade - 1 < index Then Return Nothing
        Return Valores.Keys(index)
    End Function

    Public Function RetornaValor(ByVal index As Integer) As Object
        Return RetornaValorPorIndex(index)
    End Function

    ''' <summary>
    ''' The key starts at the current count. For example, add two values (keys 0 and 1), remove
    ''' key 0, and the next AddValor skips key 1, which already exists, and uses key 2.
    ''' </summary>
    Public Sub AddValor(value As Object)
        Dim chave As Integer = Valores.Count
        While Valores.ContainsKey(chave)
            chave += 1
        End While
        Valores.Add(chave, value)
    End Sub

    Public Sub AddValorComChave(ByVal chave As Object, ByVal valor As Object)
        Valores.Add(chave, valor)
    End Sub

    Public Sub RemoveValorPorChave(ByVal chave As Object)
        Valores.Remove(chave)
    End Sub

    Public Sub Limpar()
        ' Replaces the dictionary instead of clearing it, so a reference to Valores taken earlier
        ' still holds the old entries.
        Valores = New Dictionary(Of Object, Object)
    End Sub

    Public ReadOnly Property Quantidade As Integer
        Get
            Return Valores.Count
        End Get
    End Property

    Public Function ExisteAChave(chave As Object) As Boolean
        Return Valores.ContainsKey(chave)
    End Function

    Public Function ExisteOValor(ByVal valor As Object) As Boolean
        Return Valores.ContainsValue(valor)
    End Function

    ''' <summary>
    ''' Values are joined with commas and nothing is escaped, so a value that contains a comma
    ''' cannot be split back out.
    ''' </summary>
    Public Function ToStringValores() As String
        If Quantidade = 0 Then
            Return String.Empty
        End If
        Return String.Join(",", Valores.Values)
    End Function
    Public Function ToStringChaves() As String
        If Quantidade = 0 Then
            Return String.Empty
        End If
        Return String.Join(",", Valores.Keys)
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
            Me.disposedValue = True
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class
