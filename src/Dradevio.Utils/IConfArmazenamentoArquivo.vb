''' <summary>
''' The settings a store reads: active flag, path, account, password and store kind.
''' </summary>
Public Interface IConfArmazenamentoArquivo
    Property AtInat As AtivoInativo
    Property Caminho As String
    Property Conta As String
    Property Senha As String
    Property Tipo As TipoArmazenamento
End Interface
