' Holds one insurance entry's type, value kind, amount, registering user, optional registration
' date and Cap text. It implements IDisposable through the Dispose(Boolean) pattern, which only
' records that disposal took place.
Namespace UAUApi.Models.Venda
Public Class Seguro
    Implements IDisposable
    Private disposed As Boolean = False
    ''' <summary>
    ''' Only a call with disposing True sets the flag, and no fields are released, so later calls do
    ''' nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                Me.disposed = True
            End If
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub


    Public Sub New()
    End Sub

    Public Property TipoDeSeguro As EnumeradoresVenda.TipoDeSeguro
    Public Property TipoDoValorDoSeguro As EnumeradoresVenda.SimNao
    Public Property ValorSeguro As Decimal
    Public Property UsuarioDeCadastro As String
    Public Property DataDeCadastro As Date?
    Public Property Cap As String

End Class

End Namespace
