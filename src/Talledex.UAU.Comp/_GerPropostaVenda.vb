''' <summary>
''' Base of GerPropostaVenda (GerPropostaVenda.3.vb, GerPropostaVenda.6.vb, GerPropostaVenda.14.vb).
''' </summary>
Public Class _GerPropostaVenda

End Class
