' Represents Marabá, a city without a web service, as an NFSe provider that declines every
' operation. Each of the six Envio overrides raises onPendenciasExecucao with a message sending
' the user to the batch RPS file-generation screen, then returns False. The other base overrides
' and the IWebServerNFSe members return False, empty strings or empty arrays, so no schema, XSLT,
' namespace, certificate or signing step is supplied. The only state is EmHomologacaoValue, set by
' the constructor and read back through EmHomologacao. The tax-regime and operation-nature lists
' and one CEP range still provide selection data.
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Fiscal.Fiscal
Imports Talledex.UAU.Fiscal.Fiscal.NFSe

Namespace NFSe.Municipios

    Public Class Maraba
        Inherits TalledexServicosNFSeVersao1
        Implements IWebServerNFSe

        ''' <summary>
        ''' Sending a batch is refused up front. The pending message goes out through EventosNFSe,
        ''' and False tells the caller nothing was sent.
        ''' </summary>
        Overrides Function EnviarLoteRpsEnvio(Num_nflt As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("A cidade de Marabá não possui sistema de WebService. Para utilizar este serviço deve-se utilizar a tela: Serviços de geração de arquivo de envio de RPS em Lote")
            Return False
        End Function

        ''' <summary>
        ''' The batch query is refused the same way, whatever batch number is given.
        ''' </summary>
        Overrides Function ConsultarLoteRpsEnvio(Num_nflt As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("A cidade de Marabá não possui sistema de WebService. Para utilizar este serviço deve-se utilizar a tela: Serviços de geração de arquivo de envio de RPS em Lote")
            Return False
        End Function

        ''' <summary>
        ''' A period query is refused for any pair of dates, with no check on their order.
        ''' </summary>
        Overrides Function ConsultarPeriodoEnvio(DataInicio As Date, DataFinal As Date) As Boolean
            EventosNFSe.onPendenciasExecucao("A cidade de Marabá não possui sistema de WebService. Para utilizar este serviço deve-se utilizar a tela: Serviços de geração de arquivo de envio de RPS em Lote")
            Return False
        End Function

        ''' <summary>
        ''' Batch status checks get the same message and result.
        ''' </summary>
        Overrides Function SituacaoLoteRpsEnvio(Num_nflt As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("A cidade de Marabá não possui sistema de WebService. Para utilizar este serviço deve-se utilizar a tela: Serviços de geração de arquivo de envio de RPS em Lote")
            Return False
        End Function

        ''' <summary>
        ''' Looking up a single RPS by company and number is refused in the same way.
        ''' </summary>
        Overrides Function ConsultarRpsEnvio(Empresa_nf As Integer, Num_nf As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("A cidade de Marabá não possui sistema de WebService. Para utilizar este serviço deve-se utilizar a tela: Serviços de geração de arquivo de envio de RPS em Lote")
            Return False
        End Function

        ''' <summary>
        ''' Cancellation is refused with the same message, and False is returned before any request
        ''' exists.
        ''' </summary>
        Overrides Function CancelarRpsEnvio(Empresa_nf As Integer, Num_nf As Integer, Motivo As String) As Boolean
            EventosNFSe.onPendenciasExecucao("A cidade de Marabá não possui sistema de WebService. Para utilizar este serviço deve-se utilizar a tela: Serviços de geração de arquivo de envio de RPS em Lote")
            Return False
        End Function

#Region "Construtor"

        ''' <summary>
        ''' Only stores the flag in EmHomologacaoValue, which EmHomologacao returns later. The
        ''' parameterless base constructor runs implicitly, because there is no endpoint to hand
        ''' over.
        ''' </summary>
        Public Sub New(EmHomologacao As Boolean)

            EmHomologacaoValue = EmHomologacao

        End Sub

#End Region

#Region "Métodos Override"

        Protected Overrides Function ArquivoSchemaMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            ' An empty array means there is no schema file for any service.
            Return New String() {}
        End Function

        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio As String
            Get
                ' An empty string means no XSLT is configured for this city.
                Return ""
            End Get
        End Property

        Protected Overrides Function AssinarArquivoEnvio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            ' False for every service, so nothing is marked for signing.
            Return False
        End Function

        Public Overrides Function CertificadoObrigatorio(QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
            ' No certificate is required for any service, in line with
            ' ServicoWebServiceUtilizaCertificado below.
            Return False
        End Function

        Public Overrides Function MontarLinkAcessoNFSe(RecordSet As UAUADODB.Recordset, Optional TipoLink As ModoGerarLinkNFSe = ModoGerarLinkNFSe.Email) As String
            ' An empty string for every link type, whether Email or any other.
            Return ""
        End Function

        Public Overrides Function LegislacaoRpsMunicipio() As String
            ' No legal notice text is printed on this city's provisional receipts.
            Return ""
        End Function

        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return False
        End Function

        Protected Overrides Function NameSpaceMunicipio(QualServico As Fiscal.NFSe.ServicosNFSe) As String()
            ' An empty namespace list, matching the empty schema list above.
            Return New String() {}
        End Function

        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Return "de Marabá"
            End Get
        End Property

        Protected Overrides ReadOnly Property NomeSiteVerificarNFSe As String
            Get
                ' Empty because this city has no verification site.
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' This check and the five below return False on every call, in line with the refusals in
        ''' the Envio overrides.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            Return False
        End Function

        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            Return False
        End Function

        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
            Return False
        End Function

        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            Return False
        End Function

        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
            Return False
        End Function

        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' This and the other IWebServerNFSe operations return False without raising the pending
        ''' message. Only the Envio overrides send that message.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps
            Return False
        End Function

        Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps
            Return False
        End Function

        Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo
            Return False
        End Function

        Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps
            Return False
        End Function

        ''' <summary>
        ''' Returns whatever the constructor received, even though MunicipioPossuiSistemaHomologacao
        ''' reports no homologation system.
        ''' </summary>
        Public ReadOnly Property EmHomologacao As Boolean Implements IWebServerNFSe.EmHomologacao
            Get
                Return EmHomologacaoValue
            End Get
        End Property

        Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps
            Return False
        End Function

        ''' <summary>
        ''' False, so the interface reports that no certificate is used.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return False
            End Get
        End Property

        Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps
            Return False
        End Function

#End Region

        Public Overrides Function FaixaCepFinalMunicipio() As String()
            ' With the initial value this forms the single range 68500001 to 68513999.
            Return {"68513999"}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return {"68500001"}
        End Function

        Public Overrides Function RegimeTributacao() As String()
            ' Each entry is a code, a dash and a description. For example, "3 - Sociedade de
            ' profissionais" carries code 3.
            Return {"1 - Microempresa municipal", "2 - Estimativa", "3 - Sociedade de profissionais", "4 - Cooperativa"}
        End Function

        Public Overrides Function NaturezaOperacao() As String()
            ' The two-digit codes skip numbers, so an entry's index is not its code: index 4 holds
            ' code 07, and index 8 holds code 13.
            Return {"00 - Normal", "02 - Cancelado", "03 - Isento", "04 - Imune", "07 - Não Incidência", "08 - Estimado", "09 - Autônomo(Fixo)", "11 - Simples Nacional", "13 - M.E.I."}
        End Function

        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean

            ' No homologation environment exists here, even when the constructor was given True.
            Return False

        End Function

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean

            Return False

        End Function

        Public ReadOnly Property UrlWebService As String Implements IWebServerNFSe.UrlWebService
            Get
                ' Empty because there is no endpoint to call.
                Return ""
            End Get
        End Property

    End Class

End Namespace
