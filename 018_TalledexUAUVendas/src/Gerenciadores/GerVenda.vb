Namespace Gerenciadores

    ''' <summary>
    ''' The sales manager of this library: Comp.GerVenda's work (history SQL, webhook) with what the
    ''' sales screens and receipts add on top (billing clients of the instalments).
    ''' </summary>
    Public Class GerVenda
        Inherits Talledex.UAU.Comp.GerVenda

        ''' <summary>
        ''' True when the payment date falls after the due date (grace days already added by the
        ''' caller), the due date first moved on to the next business day by the holiday rule
        ''' tipoValidacaoFeriado of the company or site.
        ''' </summary>
        Public Function VerificarAtraso(dataVencimento As Date, dataRecebimento As Date, tipoValidacaoFeriado As Byte, empresa As Integer, obra As String) As Boolean
            Dim gerTipoVencimento As New Talledex.UAU.Comp.GerTipoVencimento
            Dim vencimentoUtil As Date = gerTipoVencimento.RetornaDataUtil(dataVencimento.Date, tipoValidacaoFeriado, empresa, obra, Talledex.UAU.Comp.GerTipoVencimento.TipoDataUtil.Prorroga)
            Return dataRecebimento.Date > vencimentoUtil
        End Function

    End Class

End Namespace
