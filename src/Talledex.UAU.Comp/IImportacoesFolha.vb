'Contrato de métodos para importação e exportção dos arquivos de movientação da folha de pagamentos
Public Interface IImportacoesFolha
    'rotina pela qual é feita apenas uma validação do arquivo sem importação
    Function ValidaArquivo(ByVal item As Object) As ResultadoExecucao
    'rotina para importação do arquivo de movimentação da folha de pagamento
    Function ImportaArquivo(ByVal item As Object) As ResultadoExecucao
    'rotina pelo qual é gerado um arquivo modelo
    Function GeracaoArquivoModelo(ByVal item As Object) As ResultadoExecucao

End Interface
