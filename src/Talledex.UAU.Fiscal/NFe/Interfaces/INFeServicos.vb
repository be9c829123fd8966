' Declares what a caller runs against one state's NF-e service: it first fills the certificate,
' user and company properties, then runs one operation at a time. Batch send, batch query, note
' query and cancellation each come as a Preparar, Enviar and Receber trio. Only Preparar takes
' arguments, so Enviar and Receber act on what the same instance kept from its Preparar call and
' must follow it in that order.
Imports System.Xml
Imports Talledex.UAU.Fiscal.Eventos
Imports Talledex.UAU.Fiscal.NFe.Estrutura
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Interfaces

    ''' <summary>
    ''' The services of one state's SEFAZ for the NF-e: prepare, send and receive a batch, a query,
    ''' a cancellation and a correction letter. TalledexNfeServicos implements it for every state;
    ''' ServicosSefaz.CriarInstanciaServicoNFe hands back the one of the state.
    ''' </summary>
    Public Interface INFeServicos

        ReadOnly Property NFeEventos() As NFTalledexEventos
        Property MensagensInfo() As NFeMensagens
        Property NomeCertificadoDigital() As String
        Property NumeroPINCertificadoDigital() As String
        Property UsuarioUAU() As String
        Property EmpresaEscrituracao() As Integer
        Property DocumentoXMLCCeRetorno() As XmlNode
        ''' <summary>
        ''' Read-only, so whether the state supports the correction letter comes from the
        ''' implementing class, not from the caller.
        ''' </summary>
        ReadOnly Property EstadoPossuiCCe() As Boolean

        Function ServicoLoteNFePreparar(ByVal Num_nfle As Integer, ByVal GravarArquivos As Boolean) As Boolean
        Function ServicoLoteNFeEnviar() As Boolean
        Function ServicoLoteNFeReceber() As Boolean

        Function ServicoConsultarLoteNFePreparar(ByVal Num_nfle As Integer, ByVal GravarArquivos As Boolean) As Boolean
        Function ServicoConsultarLoteNFeEnviar() As Boolean
        Function ServicoConsultarLoteNFeReceber() As Boolean

        Function ServicoConsultarNFePreparar(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal TipoNF As TipoNotaFiscais, ByVal GravarArquivos As Boolean) As Boolean
        Function ServicoConsultarNFeEnviar() As Boolean
        Function ServicoConsultarNFeReceber() As Boolean

        Function ServicoCancelarNFePreparar(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal MotivoCancelamento As String, ByVal TipoNF As TipoNotaFiscais, ByVal GravarArquivos As Boolean) As Boolean
        Function ServicoCancelarNFeEnviar() As Boolean
        Function ServicoCancelarNFeReceber() As Boolean

        ''' <summary>
        ''' The correction letter breaks the trio shape: preparing returns the CCeLote itself, and
        ''' sending takes the XML node as an argument rather than reading it from the instance.
        ''' </summary>
        Function ServicoCCePreparar(ByVal NumeroLote As Integer, ByVal CpfCnpjEmpresaEscr As String, ByVal TipoPessoa As TipoPessoa, ByVal Correcao As String, ByVal Sequencia As Integer, ByVal VersaoCCe As TVerNFe, ByVal GravarArquivo As Boolean) As CCe.Estrutura.CCeLote
        Function ServicoCCeEnviar(ByVal DocumentoXml As XmlNode) As Boolean
        Function ConsultarCCeSatisfatorio() As Boolean

    End Interface

End Namespace
