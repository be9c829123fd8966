' Describes a conditional discount on a sale: its value, how that value is read, and a limit day
' with its reference, plus who registered it and when.
Namespace UAUApi.Models.Venda
    Public Class DescontoCondicional
        Implements IDisposable
        Public Property Valor As Decimal
        Public Property TipoDeValor As EnumeradoresVenda.TipoDoValor
        Public Property ReferenciaDiaLimite As EnumeradoresVenda.ReferenciaDoDiaLimite
        ''' <summary>
        ''' Stored as a Short with no range check in this class.
        ''' </summary>
        Public Property DiaLimite As Short
        Public Property Usuario As String
        Public Property DataCadastro As Date?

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
