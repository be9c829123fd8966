Namespace DTOs.Desconto
<ComClass()>
Public Class DTOListaParcVendaDescImposto
    Implements IDisposable

    Sub New()
        ParcVendaDescImposto = New List(Of DTOParcVendaDescImposto)
    End Sub
    Public Property ParcVendaDescImposto As List(Of DTOParcVendaDescImposto)

    Public Sub AdicionarParcVendaDescImposto(parcVenda As DTOParcVendaDescImposto)
        Try
            ' The property setter is public and may have been set to Nothing, so the list is
            ' rebuilt before adding.
            If IsNothing(ParcVendaDescImposto) Then
                ParcVendaDescImposto = New List(Of DTOParcVendaDescImposto)
            End If
            ParcVendaDescImposto.Add(parcVenda)
        Catch ex As Exception
            ' A bare Throw passes the exception on with its original stack trace.
            Throw
        End Try
    End Sub

#Region " IDisposable Support "
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The block is empty, so disposing frees nothing and only sets the flag.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Esse código foi adicionado por Visual Basic para implementar corretamente o modelo descartável.  
    Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Põe o código de limpeza acima em Dispose(ByVal disposing As Boolean).
        Dispose(True)
    End Sub
#End Region

#End Region

End Class
End Namespace
