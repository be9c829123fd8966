' Forwards both operations to a new GerNotaFiscalEntrada for each call, with no conversion, return
' value or exception handling of its own.
Imports Talledex.UAU.NotasFiscais.Interfaces.Proxy

Friend Class GerNotasFiscaisProxy
    Implements IGerNotasFiscaisProxy

    Public Sub ImportarArquivosXMLnaPastaPadrao() Implements IGerNotasFiscaisProxy.ImportarArquivosXMLnaPastaPadrao
        Dim dal As New GerNotaFiscalEntrada
        dal.ImportarArquivosXMLnaPastaPadrao()
    End Sub

    Public Sub GerarReciboPeloProcesso(empresa As Integer, obra As String, processo As String, dataentrada As DateTime, especie As String, lngCodFornecedor As Long, numeroParcela As Integer, vincularNotaDescontos As Boolean) Implements IGerNotasFiscaisProxy.GerarReciboPeloProcesso
        Dim dal As New GerNotaFiscalEntrada
        dal.GerarReciboPeloProcesso(empresa, obra, processo, dataentrada, especie, lngCodFornecedor, numeroParcela, vincularNotaDescontos)
    End Sub
End Class
