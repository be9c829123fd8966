' Pairs a bank code with a display name for the Pix bank list.
Namespace Integracoes.Cobrancas
Friend Class BancoPix

    Public Property codigoBanco As String

    Public Property nomeBanco As String

End Class
End Namespace
