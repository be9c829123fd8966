' Describes one client taking part in a sale, with their percentage share and boleto choice, as
' plain data; disposing only flips an internal flag.
Namespace UAUApi.Models.Venda
    Public Class ClienteDaVenda
        Implements IDisposable
        ''' <summary>
        ''' Nullable, so a client can be supplied without a code, with CpfCnpjDoCliente as the other
        ''' identifying value.
        ''' </summary>
        Public Property CodigoCliente As Integer?
        Public Property CpfCnpjDoCliente As String
        Public Property EmitirBoleto As EnumeradoresVenda.SimNao
        Public Property PercentualDoTitular As Decimal
        Public Property TipoDeCliente As Short
        Public Property Principal As Short

#Region "IDisposable Support"
        Private disposed As Boolean = False
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    Me.disposed = True
                End If
            End If
        End Sub
#End Region
    End Class
End Namespace
