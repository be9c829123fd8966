Namespace DTOs.Recebimento
    ''' <summary>
    ''' Holds one account code per instalment component. Each is a string that stays Nothing until
    ''' set, and nothing here checks that a code is present.
    ''' </summary>
    <ComClass()> _
    Public Class DTORecebimentoCAPParcelas
        Implements IDisposable

        Property CAPPrincipal As String

        Property CAPJuros As String

        Property CAPCorrecao As String

        Property CAPMulta As String

        Property CAPJurosAtraso As String

        Property CAPCorrecaoAtraso As String

        Property CAPAcrescimo As String

        Property CAPDesconto As String

        Property CAPDescontoCusta As String

        Property CAPDescontoAntecipacao As String

        Property CAPTaxaBoleto As String

        Property CAPRepasse As String

        Property CAPDescontoCondicional As String


#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub
#End Region
    End Class
End Namespace
