''' <summary>
''' Contract for a file record: its bytes plus name, folder, size, type and Url text, along with
''' helpers for splitting paths, writing to disk and looking up names.
''' </summary>
Public Interface IArquivo
    Property bytes As Byte()
    Property Diretorio As String
    Property Nome As String
    Property Tamanho As String
    Property Tipo As String
    Property Url As String
    Function FormataValorChaveArquivo(ByVal caminho As String) As IArquivo
    Sub GravarArquivoNoDisco(ByVal pathArquivo As String, ByVal arquivo As Arquivo)
    Function VerificaArquivoExiste(ByVal arquivo As IArquivo, ByVal listaArquivoRetorno As List(Of IArquivo)) As IArquivo
End Interface
