' Holds the terms of a shopping-centre rental tied to a sale as plain settable properties, with no
' validation or derived values. Its disposal code releases nothing and only records that Dispose
' ran.
Namespace UAUApi.Models.Venda
    Public Class AluguelDeShopping
        Implements IDisposable
        Public Property CodigoAtividade As String
        Public Property TipoDeContrato As EnumeradoresVenda.TipoDeContratoDeAluguelShopping
        Public Property BaseAluguelPercentual As EnumeradoresVenda.BaseAluguelPercentual
        ''' <summary>
        ''' Area, Frente and Profundidade are independent Decimals, and the class never computes one
        ''' from the others.
        ''' </summary>
        Public Property Area As Decimal
        Public Property Frente As Decimal
        Public Property Profundidade As Decimal
        Public Property CodigoLocalizacao As Integer
        Public Property PercentualAluguel As Decimal
        Public Property TipoDeReceita As EnumeradoresVenda.TipoDeReceitaAluguelShopping
        Public Property ValorBaseFPP As Decimal

#Region "IDisposable Support"
        Private disposed As Boolean = False
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Only a call with disposing True sets the flag, so Dispose(False) leaves the object
        ''' unmarked and later calls fall through the first check.
        ''' </summary>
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
