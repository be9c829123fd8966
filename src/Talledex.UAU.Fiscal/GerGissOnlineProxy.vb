' Adapter for GISS Online that forwards each call to a new GerGissOnline. Any exception is wrapped
' in an ApplicationException with a fixed message, and the original is kept as the inner
' exception.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.NotasFiscais.Interfaces.GissOnline
Imports Talledex.UAU.NotasFiscais.Interfaces.Proxy

Friend Class GerGissOnlineProxy
    Implements IGerGissOnlineProxy

    Public Function BuscarDocFiscais(empresaSelecionada As Integer, periodoInicial As String, periodoFinal As String) As IList(Of Talledex.UAU.NotasFiscais.Interfaces.IDocFiscalGIssOnlineDTO) Implements IGerGissOnlineProxy.BuscarDocFiscais
        Try
            ' Cast throws InvalidCastException if an element does not implement
            ' IDocFiscalGIssOnlineDTO, and the Catch below wraps that as well. ToList materializes
            ' the list inside the Try so such failures are caught here.
            Return New GerGissOnline().BuscarDocFiscaisGissOnline(empresaSelecionada, periodoInicial, periodoFinal).Cast(Of Talledex.UAU.NotasFiscais.Interfaces.IDocFiscalGIssOnlineDTO).ToList
        Catch ex As Exception
            Throw New ApplicationException("Erro ao buscar documentos fiscais.", ex)
        End Try
    End Function

    Public Function CarregaEmpresas(usuarioLogado As String) As IList(Of IEmpresasGissOnlineDTO) Implements IGerGissOnlineProxy.CarregaEmpresas
        Try
            Return New GerGissOnline().CarregaEmpresas(usuarioLogado).Cast(Of IEmpresasGissOnlineDTO).ToList()
        Catch ex As Exception
            Throw New ApplicationException("Erro ao carregar empresas.", ex)
        End Try
    End Function

    ''' <summary>
    ''' notas defaults to an empty string. Only Sucesso is returned, and any message reaches the
    ''' caller through the ByRef mensagem.
    ''' </summary>
    Public Function GerarArquivo(empresa As String, periodoInicial As String, periodoFinal As String, caminhoArquivo As String, ByRef mensagem As String, Optional notas As String = "") As Boolean Implements IGerGissOnlineProxy.GerarArquivo
        Try
            Return New GerGissOnline().GerarArquivo(empresa, periodoInicial, periodoFinal, caminhoArquivo, mensagem, notas).Sucesso
        Catch ex As Exception
            Throw New ApplicationException("Erro ao gerar arquivo.", ex)
        End Try
    End Function
End Class
