' Provides the shared flow for services that query the SEFAZ about a manifesto, leaving the
' details of each query to subclasses. ServicoMDFePreparar builds the event through
' InstanciarTransmissao and prepares the certificate without signing. ServicoMDFeEnviar sends it
' with the client from InstanciarRequisicao and the web-service type fixed in the constructor.
' ServicoMDFeReceber deserializes the reply into the object from CriarRetornoConsulta and reduces
' it to a RetornoConsulta through AnalisarRetornoConsulta. That result then drives the report
' message, the observation and whether the manifesto state changes.
Imports System.Web.Services.Protocols
Imports Talledex.UAU.Fiscal.MDFe.ClassesEventos.Modelo
Imports Talledex.UAU.Fiscal.MDFe.Enumeradores

Namespace MDFe.Servicos.Consulta
Public MustInherit Class ServicoMDFeConsulta
    Inherits TalledexMDFeServicos

#Region "Atributos"

    ''' <summary>
    ''' Set once in the constructor and passed to ConfiguraWebService for every request of this
    ''' service.
    ''' </summary>
    Private webservice As TipoComunicacao

#End Region

#Region "Métodos abstratos"

    'Obrigatório para qualquer servico
    Public MustOverride Function InstanciarTransmissao() As EventoMDFe
    'Opcional também em outros servicos
    Public MustOverride Function InstanciarRequisicao() As SoapHttpClientProtocol
    ''' <summary>
    ''' Receives the client already configured by ConfiguraWebService; whatever it returns is stored
    ''' as RetornoTransmissao and deserialized in ServicoMDFeReceber.
    ''' </summary>
    Public MustOverride Function RequisitarConsulta(ws As SoapHttpClientProtocol) As Xml.XmlElement
    'Obrigatório nesta classe em todos os outros servicos
    Public MustOverride Function CriarRetornoConsulta() As Object
    ''' <summary>
    ''' Receives the object from CriarRetornoConsulta after the reply XML has been deserialized into
    ''' it.
    ''' </summary>
    Public MustOverride Function AnalisarRetornoConsulta(retornoConsulta As Object) As RetornoConsulta

#End Region

#Region "Construtor"

    Public Sub New(SistemaEmHomologacao As Boolean, servicoMDFe As Enumeradores.ServicosMDFe, webserviceMDFe As TipoComunicacao)
        MyBase.New(SistemaEmHomologacao)
        ' The service type is fixed here at construction, so ServicoMDFePreparar does not set it.
        Me.ServicoEmExecucao = servicoMDFe
        'Armazenando o tipo de webservice que cada classe consulta
        Me.webservice = webserviceMDFe
    End Sub

#End Region

#Region "Métodos"

    Public Overloads Overrides Function ServicoMDFePreparar(info As Repositorio.ManifestoEletronicoInfo) As Boolean

        Try

            Dim Consulta As EventoMDFe = InstanciarTransmissao()

            NotificacaoMDFe.onExecutarAcao("Carregando as informações do manifesto")

            Consulta.NotificacaoMDFe = NotificacaoMDFe

            ' If the built event is Nothing the report is shown at once and preparation stops.
            Consulta.xx = Consulta.RetornarEventoPreenchido(info)

            Consulta.InfoManifesto = info

            If IsNothing(Consulta.xx) Then

                RelatorioExecucao.AddMessagem("Não foram encontradas as informações referentes ao MDF-e")
                NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens)

                Return False

            End If

            InstanciaTransmissao = Consulta

            NotificacaoMDFe.onExecutarAcao("Verificando o webservice e enviando o arquivo XML. Aguarde...")

            If PreparaCertificadoDigital() = False Then

                Return False

            End If

            Return True

        Catch ex As Exception

            ' Identifies the manifesto by company and number; only one level of inner exception is
            ' added to the report.
            RelatorioExecucao.AddMessagem("Falha ao processar as informações do MDF-e. Empresa: " & info.Empresa_me & ". Número do manifesto: " & info.NumMDFe_me)
            RelatorioExecucao.AddMessagem("O erro encontrado foi:")
            RelatorioExecucao.AddMessagem("   " & ex.Message)
            If ex.InnerException IsNot Nothing Then
                RelatorioExecucao.AddMessagem("   " & ex.InnerException.Message)
            End If

            RelatorioExecucao.AddMessagem("Não foi possível transmitir o lote de MDF-e para a SEFAZ.")
            NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens)

            Return False

        End Try

    End Function

    Public Overloads Overrides Function ServicoMDFeEnviar() As Boolean

        Try

            'Pegando o webservice com as informações de cabeçalho já preenchido
            Dim ws As SoapHttpClientProtocol = InstanciarRequisicao()

            NotificacaoMDFe.onExecutarAcao("Configurando parâmetros de comunicação do WebService... ")

            ConfiguraWebService(ws, webservice)

            NotificacaoMDFe.onExecutarAcao("Transmitindo a requisição. Aguarde...")

            RetornoTransmissao = RequisitarConsulta(ws)

            Return True

        Catch ex As Exception

            ' The failure report uses the XML of the event stored by ServicoMDFePreparar.
            ReportarFalhaEnvio(InstanciaTransmissao.DocumentoXML.OuterXml, ex, "Não foi possível consultar o MDF-e na SEFAZ")

            Return False

        End Try

    End Function

    Public Overloads Overrides Function ServicoMDFeReceber() As Boolean

        Try

            NotificacaoMDFe.onExecutarAcao("Gravando as informações da consulta de protocolo de MDF-e. Aguarde...")

            'Lendo o xml retornado da sefaz para Objeto
            Dim XMLRetorno As Object = CriarRetornoConsulta()
            'Para mensagem do obs
            Dim StrData As String = ""

            With New Comp.Utilitarios.Web.XML.XMLSerializador
                .NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/mdfe", "")
                Dim erro As Exception = Nothing
                If .Deserializar(RetornoTransmissao.OuterXml, XMLRetorno, erro) = False Then
                    Throw erro
                End If
            End With

            ' Empty CodStatus gives just "Mensagens da SEFAZ: ", dropping Motivo; CodStatus "123"
            ' with Motivo "Texto" gives "Mensagens da SEFAZ: 123 - Texto".
            Dim RetornoConsulta As RetornoConsulta = AnalisarRetornoConsulta(XMLRetorno)

            'Adicionando mensagens
            If RetornoConsulta.Data IsNot Nothing Then
                StrData = vbCrLf & "Data: " & DateTime.Parse(RetornoConsulta.Data).ToString("dd/MM/yyyy HH:mm")
            End If

            RelatorioExecucao.AddMessagem("Mensagens da SEFAZ: " & If(RetornoConsulta.CodStatus = "", "", RetornoConsulta.CodStatus & If(RetornoConsulta.Motivo = "", "", " - " & RetornoConsulta.Motivo)))

            'Gravando protocolo no obs
            InstanciaTransmissao.InfoManifesto.ObsMDFe_me = "Status da Consulta: " & RetornoConsulta.CodStatus & vbCrLf & "Mensagem: " & RetornoConsulta.Motivo & StrData

            'O manifesto foi processado apenas quando estiver com cstat diferente de 105
            If RetornoConsulta.CodStatus <> 105 Then

                'Salva campos na gridMDFe caso seja diferente de uma observação
                gerenciadoraMDFe.PreencherManifestoRecebimento(InstanciaTransmissao.InfoManifesto, If(RetornoConsulta.Autorizado, Enumeradores.EnSituacaoManifesto.Autorizado, Enumeradores.EnSituacaoManifesto.Rejeitado), If(RetornoConsulta.Autorizado, RetornoConsulta.ProtocoloAutorizacao, ""), "")

            Else
                ' With status 105 the manifesto state is kept and only the observation, with this
                ' extra wait notice, is saved.
                InstanciaTransmissao.InfoManifesto.ObsMDFe_me &= vbCrLf & "Aguarde e consulte novamente."

                gerenciadoraMDFe.GravarManifestoObservacoes(InstanciaTransmissao.InfoManifesto)

            End If

            NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens)

            Return True

        Catch ex As Exception

            ReportarFalhaEnvio(RetornoTransmissao.OuterXml, ex, "Não foi possível receber o retorno da consulta de protocolo.")

            Return False

        End Try

    End Function

#End Region

End Class

''' <summary>
''' Carries a query result in a form independent of each subclass's reply type; Data must be text
''' DateTime.Parse accepts, and CodStatus is compared both with an empty string and with 105.
''' </summary>
Public Class RetornoConsulta

    Public Property Autorizado As Boolean
    Public Property ProtocoloAutorizacao As String
    Public Property CodStatus As String
    Public Property Motivo As String
    Public Property Data As String

End Class
End Namespace
