Imports Talledex.UAU.Repositorio

''' <summary>
''' ServicoMDFeEnviar and ServicoMDFeReceber take no arguments. They work on state left by
''' ServicoMDFePreparar, which must be called first.
''' </summary>
Public Interface IMDFeService

    'Método para PREPARAR o Manifesto
    Function ServicoMDFePreparar(ByVal info As ManifestoEletronicoInfo) As Boolean
    'Método para ENVIAR o Manifesto
    Function ServicoMDFeEnviar() As Boolean
    'Método para RECEBER o Manifesto
    Function ServicoMDFeReceber() As Boolean

    'Método Executar Validações no XML criado para Envio
    Function ValidarXMLComSchema() As Boolean
    'Método para realizar a leitura do certificado digital
    Function PreparaCertificadoDigital() As Boolean


    'Relatório de execução
    ReadOnly Property RelatorioExecucao As RelatorioMDFe

    'Método para obtenção dos dados
    Property NomeCertificadoDigital As String
    Property NumeroPINCertificadoDigital As String
    Property UsuarioUAU() As String
    Property EmpresaEscrituracao() As Integer
    Property VersaoUAU() As String


End Interface
