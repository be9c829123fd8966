' The TXID of a payment's Pix copy-and-paste code (004 PagamentoPix, as the payment process route checks it, through
' 042's QrCodePagamento): of a static code, the reference label (field 62, subfield 05) alone.
<Collection("Banco")>
Public Class PagamentoPixTests
    <Fact>
    Public Sub TxidDoPixEstaticoSemOsSubcamposQueSeguemAReferencia()
        Dim txid As String = Nothing
        Assert.Equal("", New Talledex.UAU.Comp.PagamentoPix().DecodificaPixCopiaColaParaTXID(
            "00020126330014br.gov.bcb.pix0111123456789095204000053039865802BR5906FULANO6008BRASILIA62480510PAG000000150300017br.gov.bcb.brcode01051.0.06304BEBB", txid))
        Assert.Equal("PAG0000001", txid)
    End Sub
End Class
