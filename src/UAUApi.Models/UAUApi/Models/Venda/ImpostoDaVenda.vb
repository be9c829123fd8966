Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda
    Public Class ImpostoDaVenda
        Implements IDisposable

        'Para detectar chamadas redundantes
        Private disposed As Boolean = False

        'Este código é adicionado pelo Visual Basic para implementar corretamente o padrão descartável.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Não altere este código. Coloque o código de limpeza no método Dispose(ByVal disposing As Boolean).
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        'IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposed Then
                ' The flag is set only on an explicit Dispose call. The class holds no resources,
                ' so nothing else is released.
                If disposing Then
                    Me.disposed = True
                End If
            End If
        End Sub

        Public Sub New()

        End Sub

        Public Property Codigo As String
        Public Property CAP As String
        Public Property ValorBase As Decimal
        Public Property Aliquota As Decimal
        Public Property HistoricoLancamentoContabil As String


        ''' <summary>
        '''   Valor do imposto de acordo com o valor base e alíquota.
        ''' </summary>
        Public Function ValorImposto() As Decimal
            ' Aliquota is a percentage, not a fraction: ValorBase 1000 with Aliquota 5 gives 1000
            ' * 0.05 = 50. The Decimal arithmetic keeps the result exact, with no rounding applied
            ' here.
            ValorImposto = ValorBase * (Aliquota / 100)
        End Function

    End Class
End Namespace
