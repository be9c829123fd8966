' Holds a tax discount on a sale, with the tax type, base value and rate, and computes the
' discount amount from them.
Namespace UAUApi.Models.Venda
    Public Class DescontoDeImposto
        Implements IDisposable
        Public Property TipoImposto As String
        Public Property CAP As String
        Public Property ValorBase As Decimal
        Public Property Aliquota As Decimal
        Public Property HistoricoLancamentoContabil As String

        ''' <summary>
        ''' Treats Aliquota as a percentage and rounds to two places through FormatNumber, after
        ''' which CDec parses the text back. For example, a base of 333.33 at 1.5 gives 4.99995,
        ''' formatted as 5.00 and returned as 5.
        ''' </summary>
        Public Function ValorDoDescontoDeImposto() As Decimal
            Return CDec(FormatNumber(ValorBase * (Aliquota / 100), 2))
        End Function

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
