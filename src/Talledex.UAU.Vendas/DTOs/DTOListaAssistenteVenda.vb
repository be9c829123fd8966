' Collects sale-assistant entries together with a sale number and an intermediation sale number.
' The constructor starts with an empty list, and AdicionarVenda appends to it.
Namespace DTOs
<ComClass()> _
Public Class DTOListaAssistenteVenda
    Implements IDisposable

    Public Sub New()
        Vendas = New List(Of DTOAssistenteVenda)
    End Sub
    Public Property Vendas As List(Of DTOAssistenteVenda)

    Public Sub AdicionarVenda(venda As DTOAssistenteVenda)
        Try
            ' Vendas has a public setter and may have been set to Nothing, so a new list is
            ' created here instead of failing on Add.
            If IsNothing(Me.Vendas) Then
                Me.Vendas = New List(Of DTOAssistenteVenda)
            End If

            Me.Vendas.Add(venda)
        Catch ex As Exception
            ' A bare Throw rethrows ex with its original stack trace.
            Throw
        End Try
    End Sub

    Public Property NumeroVenda As Integer

    Public Property NumeroVendaIntermediacao As Integer

#Region "IDisposable Support"

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region
End Class
End Namespace
