''' <summary>
''' Contract for a file store that works from its Conf settings. Writing, reading and deleting files
''' each have one overload for a single IArquivo and one for a list. Listing and directory deletion
''' take a single IArquivo.
''' </summary>
Public Interface IArmazenamento
    Property Conf As IConfArmazenamentoArquivo
    Sub ExcluirDiretorio(arquivo As IArquivo)
    Sub ExcluirArquivo(arquivo As IArquivo)
    Sub ExcluirArquivo(listaArquivo As List(Of IArquivo))
    Sub GravarArquivo(arquivo As IArquivo)
    Sub GravarArquivo(listaArquivo As List(Of IArquivo))
    Function ListarArquivo(arquivo As IArquivo) As List(Of IArquivo)
    Function ListarArquivosBlob(arquivo As IArquivo) As List(Of IArquivo)
    Function ObterArquivo(arquivo As IArquivo) As IArquivo
    Function ObterArquivo(listaArquivo As List(Of IArquivo)) As List(Of IArquivo)
End Interface
