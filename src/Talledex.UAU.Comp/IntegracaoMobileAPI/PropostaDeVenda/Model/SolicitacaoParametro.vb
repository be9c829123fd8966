' Holds one payment installment of a sales proposal request as plain properties, such as its
' amount, type and frequency codes with descriptions, and first due date. The class is hidden from
' COM.
Imports System.Runtime.InteropServices
Imports UAU.Pagamentos.Modelos

Namespace IntegracaoMobileAPI.PropostaDeVenda.Model

    <ComVisible(False)>
    Public Class SolicitacaoParametro

        Public Property NumParcela As Integer
        Public Property Valor As Double
        Public Property TipoParcela As String
        Public Property DescParcela As String
        Public Property Frequencia As String
        Public Property DescFrequencia As String
        Public Property DataPrimeiraParc As Date
        Public Property Amortizacao As String

    End Class

End Namespace
