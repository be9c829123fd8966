' Obtains deposit and payment-receipt numbers for a company by building a control key and passing
' it with the company to GerNumControl.GeraNumControl. Deposit keys include the bank; the receipt
' key is fixed.
Imports UAU.Comp

Namespace Gerenciadores
<Microsoft.VisualBasic.ComClass()> _
Public Class GerDeposito

    Public Sub New()
    End Sub

#Region " Responsabilidades "

    Public Function GerarNumeroDeDeposito(ByVal empresa As Integer, ByVal banco As Integer) As Double
        Dim geraNumControl As New Talledex.UAU.Comp.GerNumControl
        Dim numeroControle As String = String.Empty
        Dim numeroDeposito As Double

        Try
            ' With bank 341 the key is "DEPOSITO-341", so each bank gets its own control key
            ' within a company.
            numeroControle = "DEPOSITO-" & banco
            numeroDeposito = geraNumControl.GeraNumControl(numeroControle.ToUpper(), empresa)
            Return numeroDeposito

        Catch ex As Exception
            ' Rethrows the same exception with its stack trace unchanged.
            Throw
        End Try
    End Function

    Public Function GerarNumeroDoRecebimento(ByVal empresa As Integer) As Double
        Dim geraNumControl As New Talledex.UAU.Comp.GerNumControl
        Dim numeroControle As String = String.Empty
        Dim numeroDeposito As Double

        Try
            ' The constant key ignores the bank, so receipts share one key per company.
            numeroControle = "RECEBEPGTO"
            numeroDeposito = geraNumControl.GeraNumControl(numeroControle.ToUpper(), empresa)
            Return numeroDeposito

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
End Namespace
