' Supplies the state-specific pieces that the BaseNfe pipeline needs for NF-e web services, with
' one class for SVAN and one each for Mato Grosso do Sul, Paraná and Pernambuco. Each class maps a
' ServicosNFe value to a homologation or production endpoint. Before an NF-e is serialized, each
' class also stamps the layout version and environment type and passes the state registrations
' through SomenteNumeros. SVAN and Parana also override transmission methods: each prepares the
' digital certificate, configures a SOAP client, sends the XML held in ServicosInfo and stores the
' reply there, turning any failure into messages plus a False result. MatoGrossoSul and Pernambuco
' override only the endpoint tables and the NF-e adjustment, so their transmission comes from
' BaseNfe.
Imports System.Text
Imports System.Xml
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.NFe.Classes.Informacoes
Imports Talledex.UAU.Fiscal.Utilitarios

Namespace NFe.Estados

#Region " Em 02/01/2021, os estados abaixo adotaram o SVC-AN para todas as operações de NF-e e NFC-e, assim como os demais estados autorizadores. (Informação no Portal da NFe)"

    ''' <summary>
    ''' Endpoint tables and transmission for SVAN. The constructor takes the UF as an argument, so
    ''' the same class can be built for any state. Its four sender overrides use clients with SVAN
    ''' in their names, not the general ones that Parana uses.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
  Public Class SVAN
    Inherits BaseNfe

    ''' <summary>
    ''' Copy of the UF given to the constructor; the same value is also handed to BaseNfe through
    ''' MyBase.New.
    ''' </summary>
    Private UFEstado As TCodUfIBGE

    ''' <summary>
    ''' MyBase.New has to be the first statement of a VB constructor, so the base receives both
    ''' arguments before UFEstado is assigned.
    ''' </summary>
    Public Sub New(ByVal ModoHomologacao As Boolean, ByVal UF As TCodUfIBGE)
      MyBase.New(ModoHomologacao, UF)
      UFEstado = UF
    End Sub

    ''' <summary>
    ''' Any ServicosNFe value without a Case here falls to Case Else and yields an empty string
    ''' instead of raising, so callers must check the result before using it.
    ''' </summary>
    Public Overrides Function UrlHomologacao(ByVal Servico As ServicosNFe) As String
      Select Case Servico
        Case ServicosNFe.EnviarLote
          Return "https://hom.sefazvirtual.fazenda.gov.br/NFeAutorizacao4/NFeAutorizacao4.asmx"
        Case ServicosNFe.ConsultarReciboLote
          Return "https://hom.sefazvirtual.fazenda.gov.br/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx"
        ' CancelarNFe and EnviarCartaCorrecao share the event reception endpoint, so
        ' UrlHomologacao(CancelarNFe) and UrlHomologacao(EnviarCartaCorrecao) return the same
        ' string.
        Case ServicosNFe.CancelarNFe
          Return "https://hom.sefazvirtual.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx"
        Case ServicosNFe.ConsultarNFe
          Return "https://hom.sefazvirtual.fazenda.gov.br/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx"
        Case ServicosNFe.EnviarCartaCorrecao
          Return "https://hom.sefazvirtual.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx"
        Case Else
          Return ""
      End Select
    End Function

    ''' <summary>
    ''' Same five services and the same paths as UrlHomologacao; only the host changes. When a
    ''' service is added, both tables need a matching Case.
    ''' </summary>
    Public Overrides Function UrlProducao(ByVal Servico As ServicosNFe) As String
      Select Case Servico
        Case ServicosNFe.EnviarLote
          Return "https://www.sefazvirtual.fazenda.gov.br/NFeAutorizacao4/NFeAutorizacao4.asmx"
        Case ServicosNFe.ConsultarReciboLote
          Return "https://www.sefazvirtual.fazenda.gov.br/NFeRetAutorizacao4/NFeRetAutorizacao4.asmx"
        Case ServicosNFe.CancelarNFe
          Return "https://www.sefazvirtual.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx"
        Case ServicosNFe.ConsultarNFe
          Return "https://www.sefazvirtual.fazenda.gov.br/NFeConsultaProtocolo4/NFeConsultaProtocolo4.asmx"
        Case ServicosNFe.EnviarCartaCorrecao
          Return "https://www.sefazvirtual.fazenda.gov.br/NFeRecepcaoEvento4/NFeRecepcaoEvento4.asmx"
        Case Else
          Return ""
      End Select
    End Function

    ''' <summary>
    ''' Changes the NFe object in place, just before it is serialized for sending. Any exception
    ''' raised in this method is passed on to the caller.
    ''' </summary>
    Protected Overrides Sub DefinirInformacoesParticularesDoEstadoParaNFe(ByRef NFe As TNFe)
      Try
        ' versaoSpecified is set together with versao because the XML serializer writes a member
        ' that has a companion Specified flag only when that flag is True; the version value
        ' itself comes from VersaoServicoLote in the base.
        NFe.infNFe.versaoSpecified = True
        NFe.infNFe.versao = VersaoServicoLote
        ' informar apenas os números da IE: emitente e destinatário.
        If NFe.infNFe.emit.IESpecified Then NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
        ' Each registration is rewritten only when its Specified flag is set, so a missing IE or
        ' IEST is never passed to SomenteNumeros. NFe.infNFe.dest is read without a check, so the
        ' recipient object must exist before this runs.
        If NFe.infNFe.emit.IESTSpecified Then NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)
        If NFe.infNFe.dest.IESpecified Then NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)
        ' Both branches set tpAmbSpecified for the same serializer reason as versao. For example,
        ' with EmHomologacao True the document carries Homologacao_2, and with it False it carries
        ' Producao_1.
        If EmHomologacao Then
          NFe.infNFe.ide.tpAmbSpecified = True
          NFe.infNFe.ide.tpAmb = TAmb.Homologacao_2
        Else
          NFe.infNFe.ide.tpAmbSpecified = True
          NFe.infNFe.ide.tpAmb = TAmb.Producao_1
        End If
      Catch ex As Exception
        ' A bare Throw rethrows the caught exception unchanged, keeping its original stack trace.
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' Sends the lote XML from ServicosInfo.ServicoTransmissaoLote.DocumentoXMLEnvio and stores the
    ''' reply in DocumentoXMLRetorno. True means only that the call returned without an exception;
    ''' the content of the reply is left for the caller to read.
    ''' </summary>
    Public Overrides Function ServicoLoteNFeEnviar() As Boolean
      Try
        NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 7)
        ' When the certificate cannot be prepared, the method returns False at once; no client is
        ' configured and this method adds no message of its own.
        If Not PreparaCertificadoDigital() Then
          Return False
        End If
        ' The client presents CertificadoDigital as its client certificate and encodes the request
        ' in UTF-8. Windows default credentials are turned off and PreAuthenticate is on; all of
        ' this is set before the call.
        WebServiceEnvioLoteSVAN4_00.ClientCertificates.Add(CertificadoDigital)
        WebServiceEnvioLoteSVAN4_00.RequestEncoding = System.Text.Encoding.UTF8
        WebServiceEnvioLoteSVAN4_00.UseDefaultCredentials = False
        WebServiceEnvioLoteSVAN4_00.PreAuthenticate = True
        ' DocumentoXMLRetorno is assigned only when the call returns; if the call throws, the
        ' property keeps whatever it held before.
        ServicosInfo.ServicoTransmissaoLote.DocumentoXMLRetorno = WebServiceEnvioLoteSVAN4_00.nfeAutorizacaoLote(ServicosInfo.ServicoTransmissaoLote.DocumentoXMLEnvio)
      Catch ex As Exception
        ' Any exception raised inside the Try is caught here, including one from
        ' PreparaCertificadoDigital or from the client. The detailed text goes to the general
        ' message list and a summary line to the lote list, and the caller sees only False.
        MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para transmissão do lote.")
        MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
        MensagensInfo.MensagensAdd(ex.Message)
        MensagensInfo.AddMensagemLote("Não foi possível transmitir o lote de NF-e para a Sefaz.")
        Return False
      End Try
      Return True
    End Function

    ''' <summary>
    ''' Asks SVAN for the processing result of a lote already sent, reading and writing
    ''' ServicoConsultaReciboLote. It follows the same certificate, client and failure steps as
    ''' ServicoLoteNFeEnviar, and its failure summary is also added through AddMensagemLote.
    ''' </summary>
    Public Overrides Function ServicoConsultarLoteNFeEnviar() As Boolean
      Try
        NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 7)

        If Not PreparaCertificadoDigital() Then Return False
        WebServiceConsultarLoteSVAN4_00.ClientCertificates.Add(CertificadoDigital)
        WebServiceConsultarLoteSVAN4_00.RequestEncoding = System.Text.Encoding.UTF8
        WebServiceConsultarLoteSVAN4_00.UseDefaultCredentials = False
        WebServiceConsultarLoteSVAN4_00.PreAuthenticate = True
        ' The request goes to nfeRetAutorizacaoLote, which is a different operation from the
        ' nfeAutorizacaoLote used for sending.
        ServicosInfo.ServicoConsultaReciboLote.DocumentoXMLRetorno = WebServiceConsultarLoteSVAN4_00.nfeRetAutorizacaoLote(ServicosInfo.ServicoConsultaReciboLote.DocumentoXMLEnvio)
      Catch ex As Exception
        MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para transmissão do lote.")
        MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
        MensagensInfo.MensagensAdd(ex.Message)
        MensagensInfo.AddMensagemLote("Não foi possível transmitir o lote de NF-e para a Sefaz.")
        Return False
      End Try
      Return True

    End Function

    ''' <summary>
    ''' Sends the cancellation event XML through nfeRecepcaoEventoNF on the SVAN event client.
    ''' Failures are summarised through AddMensagemCancelamento, so they land apart from lote and
    ''' query messages.
    ''' </summary>
    Public Overrides Function ServicoCancelarNFeEnviar() As Boolean
      Try
        NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 6)

        If Not PreparaCertificadoDigital() Then Return False
        WebServiceCancelarNfeSVAN4_00.ClientCertificates.Add(CertificadoDigital)
        WebServiceCancelarNfeSVAN4_00.RequestEncoding = System.Text.Encoding.UTF8
        WebServiceCancelarNfeSVAN4_00.UseDefaultCredentials = False
        WebServiceCancelarNfeSVAN4_00.PreAuthenticate = True
        ServicosInfo.ServicoCancelamentoNFe.DocumentoXMLRetorno = WebServiceCancelarNfeSVAN4_00.nfeRecepcaoEventoNF(ServicosInfo.ServicoCancelamentoNFe.DocumentoXMLEnvio)
      Catch ex As Exception
        MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para o cancelamento da NF-e.")
        MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
        MensagensInfo.MensagensAdd(ex.Message)
        MensagensInfo.AddMensagemCancelamento("Não foi possível realizar o cancelamento da NF-e.")
        Return False
      End Try
      Return True
    End Function

    ''' <summary>
    ''' Queries one NF-e through nfeConsultaNF using ServicoConsultaNFe. Failures are summarised
    ''' through AddMensagemConsulta; a True result says nothing about the NF-e status, which is
    ''' inside the returned XML.
    ''' </summary>
    Public Overrides Function ServicoConsultarNFeEnviar() As Boolean
      Try
        NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 4)

        If Not PreparaCertificadoDigital() Then Return False
        WebServiceConsultarNfeSVAN4_00.ClientCertificates.Add(CertificadoDigital)
        WebServiceConsultarNfeSVAN4_00.RequestEncoding = System.Text.Encoding.UTF8
        WebServiceConsultarNfeSVAN4_00.UseDefaultCredentials = False
        WebServiceConsultarNfeSVAN4_00.PreAuthenticate = True
        ServicosInfo.ServicoConsultaNFe.DocumentoXMLRetorno = WebServiceConsultarNfeSVAN4_00.nfeConsultaNF(ServicosInfo.ServicoConsultaNFe.DocumentoXMLEnvio)
      Catch ex As Exception
        MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para a consulta da NF-e.")
        MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
        MensagensInfo.MensagensAdd(ex.Message)
        MensagensInfo.AddMensagemConsulta("Não foi possível realizar a consulta da NF-e.")
        Return False
      End Try
      Return True

    End Function

  End Class

#End Region

#Region " ===================================================================================================== "
#Region " Estados autorizados pelas SVRS - (Os demais estados adotaram a SVAN em 02/01/2021)"
  
  ''' <summary>
  ''' Mato Grosso do Sul on the state's own hosts. Only the endpoint tables and the NF-e adjustment
  ''' are overridden here; lote, recibo, query and cancellation sending are whatever BaseNfe
  ''' provides.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class MatoGrossoSul
    Inherits BaseNfe

    Private UFEstado As TCodUfIBGE

    Public Sub New(ByVal ModoHomologacao As Boolean, ByVal UF As TCodUfIBGE)
      MyBase.New(ModoHomologacao, UF)
      UFEstado = UF
    End Sub

    ''' <summary>
    ''' These URLs end at the service name with no file suffix. For example,
    ''' UrlHomologacao(ConsultarReciboLote) returns the NFeRetAutorizacao4 path on the homologation
    ''' host, and any unlisted service gets an empty string.
    ''' </summary>
    Public Overrides Function UrlHomologacao(ByVal Servico As ServicosNFe) As String
      Select Case Servico
        Case ServicosNFe.EnviarLote
          Return "https://hom.nfe.sefaz.ms.gov.br/ws/NFeAutorizacao4"
        Case ServicosNFe.ConsultarReciboLote
          Return "https://hom.nfe.sefaz.ms.gov.br/ws/NFeRetAutorizacao4"
        Case ServicosNFe.CancelarNFe
          Return "https://hom.nfe.sefaz.ms.gov.br/ws/NFeRecepcaoEvento4"
        Case ServicosNFe.ConsultarNFe
          Return "https://hom.nfe.sefaz.ms.gov.br/ws/NFeConsultaProtocolo4"
        Case ServicosNFe.EnviarCartaCorrecao
          ' Cancellation and correction letter both map to NFeRecepcaoEvento4 here, as in the
          ' other tables.
          Return "https://hom.nfe.sefaz.ms.gov.br/ws/NFeRecepcaoEvento4"
        Case Else
          Return ""
      End Select
    End Function

    ''' <summary>
    ''' Mirrors UrlHomologacao path for path, with the production host in place of the homologation
    ''' one.
    ''' </summary>
    Public Overrides Function UrlProducao(ByVal Servico As ServicosNFe) As String
      Select Case Servico
        Case ServicosNFe.EnviarLote
          Return "https://nfe.sefaz.ms.gov.br/ws/NFeAutorizacao4"
        Case ServicosNFe.ConsultarReciboLote
          Return "https://nfe.sefaz.ms.gov.br/ws/NFeRetAutorizacao4"
        Case ServicosNFe.CancelarNFe
          Return "https://nfe.sefaz.ms.gov.br/ws/NFeRecepcaoEvento4"
        Case ServicosNFe.ConsultarNFe
          Return "https://nfe.sefaz.ms.gov.br/ws/NFeConsultaProtocolo4"
        Case ServicosNFe.EnviarCartaCorrecao
          Return "https://nfe.sefaz.ms.gov.br/ws/NFeRecepcaoEvento4"
        Case Else
          Return ""
      End Select
    End Function

    ''' <summary>
    ''' Same adjustment as in SVAN: the version is stamped with its flag, the specified
    ''' registrations pass through SomenteNumeros, and tpAmb is chosen from EmHomologacao. dest must
    ''' exist before this runs.
    ''' </summary>
    Protected Overrides Sub DefinirInformacoesParticularesDoEstadoParaNFe(ByRef NFe As TNFe)
      Try
        NFe.infNFe.versaoSpecified = True
        NFe.infNFe.versao = VersaoServicoLote
        ' informar apenas os números da IE: emitente e destinatário.
        If NFe.infNFe.emit.IESpecified Then NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
        If NFe.infNFe.emit.IESTSpecified Then NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)
        If NFe.infNFe.dest.IESpecified Then NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)
        If EmHomologacao Then
          NFe.infNFe.ide.tpAmbSpecified = True
          NFe.infNFe.ide.tpAmb = TAmb.Homologacao_2
        Else
          NFe.infNFe.ide.tpAmbSpecified = True
          NFe.infNFe.ide.tpAmb = TAmb.Producao_1
        End If
      Catch ex As Exception
        ' Bare Throw, so any failure during the adjustment reaches the caller with its original
        ' stack trace.
        Throw
      End Try
    End Sub

  End Class
  ''' <summary>
  ''' Paraná overrides lote sending, recibo query and NF-e query using the general clients, such as
  ''' WebServiceEnvioLote4_00, rather than the SVAN ones. Cancellation sending is not overridden
  ''' here, although both tables list a cancellation endpoint.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class Parana
    Inherits BaseNfe

    Private UFEstado As TCodUfIBGE

    Public Sub New(ByVal ModoHomologacao As Boolean, ByVal UF As TCodUfIBGE)
      MyBase.New(ModoHomologacao, UF)
      UFEstado = UF
    End Sub

    Public Overrides Function UrlHomologacao(ByVal Servico As ServicosNFe) As String
      Select Case Servico
        Case ServicosNFe.EnviarLote
          ' Every URL in both Paraná tables carries the ?wsdl query string as part of the returned
          ' value.
          Return "https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeAutorizacao4?wsdl"
        Case ServicosNFe.ConsultarReciboLote
          Return "https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeRetAutorizacao4?wsdl"
        Case ServicosNFe.CancelarNFe
          Return "https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeRecepcaoEvento4?wsdl"
        Case ServicosNFe.ConsultarNFe
          Return "https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeConsultaProtocolo4?wsdl"
        Case ServicosNFe.EnviarCartaCorrecao
          Return "https://homologacao.nfe.sefa.pr.gov.br/nfe/NFeRecepcaoEvento4?wsdl"
        Case Else
          Return ""
      End Select
    End Function

    ''' <summary>
    ''' Production counterpart of UrlHomologacao, with the same paths and ?wsdl suffix on the
    ''' production host.
    ''' </summary>
    Public Overrides Function UrlProducao(ByVal Servico As ServicosNFe) As String
      Select Case Servico
        Case ServicosNFe.EnviarLote
          Return "https://nfe.sefa.pr.gov.br/nfe/NFeAutorizacao4?wsdl"
        Case ServicosNFe.ConsultarReciboLote
          Return "https://nfe.sefa.pr.gov.br/nfe/NFeRetAutorizacao4?wsdl"
        Case ServicosNFe.CancelarNFe
          Return "https://nfe.sefa.pr.gov.br/nfe/NFeRecepcaoEvento4?wsdl"
        Case ServicosNFe.ConsultarNFe
          Return "https://nfe.sefa.pr.gov.br/nfe/NFeConsultaProtocolo4?wsdl"
        Case ServicosNFe.EnviarCartaCorrecao
          Return "https://nfe.sefa.pr.gov.br/nfe/NFeRecepcaoEvento4?wsdl"
        Case Else
          Return ""
      End Select
    End Function

    ''' <summary>
    ''' Same version, registration and environment steps as the other classes; the ByRef NFe is
    ''' changed in place.
    ''' </summary>
    Protected Overrides Sub DefinirInformacoesParticularesDoEstadoParaNFe(ByRef NFe As TNFe)
      Try
        NFe.infNFe.versaoSpecified = True
        NFe.infNFe.versao = VersaoServicoLote
        ' informar apenas os números da IE: emitente e destinatário.
        If NFe.infNFe.emit.IESpecified Then NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
        If NFe.infNFe.emit.IESTSpecified Then NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)
        If NFe.infNFe.dest.IESpecified Then NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)
        If EmHomologacao Then
          NFe.infNFe.ide.tpAmbSpecified = True
          NFe.infNFe.ide.tpAmb = TAmb.Homologacao_2
        Else
          NFe.infNFe.ide.tpAmbSpecified = True
          NFe.infNFe.ide.tpAmb = TAmb.Producao_1
        End If
      Catch ex As Exception
        ' Bare Throw, so the caller gets the exception exactly as raised.
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' Same flow as the SVAN lote sender, but the request goes through WebServiceEnvioLote4_00. The
    ''' reply is stored in ServicoTransmissaoLote.DocumentoXMLRetorno, and failures become messages
    ''' plus False.
    ''' </summary>
    Public Overrides Function ServicoLoteNFeEnviar() As Boolean
      Try
        NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 7)
        If Not PreparaCertificadoDigital() Then
          Return False
        End If
        WebServiceEnvioLote4_00.ClientCertificates.Add(CertificadoDigital)
        WebServiceEnvioLote4_00.RequestEncoding = System.Text.Encoding.UTF8
        WebServiceEnvioLote4_00.UseDefaultCredentials = False
        WebServiceEnvioLote4_00.PreAuthenticate = True
        ServicosInfo.ServicoTransmissaoLote.DocumentoXMLRetorno = WebServiceEnvioLote4_00.nfeAutorizacaoLote(ServicosInfo.ServicoTransmissaoLote.DocumentoXMLEnvio)
      Catch ex As Exception
        MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para transmissão do lote.")
        MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
        MensagensInfo.MensagensAdd(ex.Message)
        MensagensInfo.AddMensagemLote("Não foi possível transmitir o lote de NF-e para a Sefaz.")
        Return False
      End Try
      Return True
    End Function

    ''' <summary>
    ''' Recibo query through WebServiceConsultarLote4_00. Its failure text names the recibo query
    ''' specifically, while the summary line still goes to the lote list via AddMensagemLote.
    ''' </summary>
    Public Overrides Function ServicoConsultarLoteNFeEnviar() As Boolean
      Try
        NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 4)
        If Not PreparaCertificadoDigital() Then
          Return False
        End If
        WebServiceConsultarLote4_00.ClientCertificates.Add(CertificadoDigital)
        WebServiceConsultarLote4_00.RequestEncoding = System.Text.Encoding.UTF8
        WebServiceConsultarLote4_00.UseDefaultCredentials = False
        WebServiceConsultarLote4_00.PreAuthenticate = True
        ' The request XML must already sit in ServicoConsultaReciboLote.DocumentoXMLEnvio; this
        ' method only sends it and stores the answer.
        ServicosInfo.ServicoConsultaReciboLote.DocumentoXMLRetorno = WebServiceConsultarLote4_00.nfeRetAutorizacaoLote(ServicosInfo.ServicoConsultaReciboLote.DocumentoXMLEnvio)
      Catch ex As Exception
        MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para consulta do recibo do lote.")
        MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
        MensagensInfo.MensagensAdd(ex.Message)
        MensagensInfo.AddMensagemLote("Não foi possível realizar o serviço de consulta do lote.")
        Return False
      End Try
      Return True
    End Function

    ''' <summary>
    ''' NF-e query through WebServiceConsultarNfe4_00, with the same certificate setup. Failures are
    ''' summarised through AddMensagemConsulta.
    ''' </summary>
    Public Overrides Function ServicoConsultarNFeEnviar() As Boolean
      Try
        NFeEventos.onExecutarAcao("Verificando o webservice da SEFAZ e enviando o arquivo xml. Aguarde...", 4)
        If Not PreparaCertificadoDigital() Then
          Return False
        End If
        WebServiceConsultarNfe4_00.ClientCertificates.Add(CertificadoDigital)
        WebServiceConsultarNfe4_00.RequestEncoding = System.Text.Encoding.UTF8
        WebServiceConsultarNfe4_00.UseDefaultCredentials = False
        WebServiceConsultarNfe4_00.PreAuthenticate = True
        ServicosInfo.ServicoConsultaNFe.DocumentoXMLRetorno = WebServiceConsultarNfe4_00.nfeConsultaNF(ServicosInfo.ServicoConsultaNFe.DocumentoXMLEnvio)
      Catch ex As Exception
        MensagensInfo.MensagensAdd("Não foi possível realizar a comunicação com a SEFAZ. para a consulta da NF-e.")
        MensagensInfo.MensagensAdd("O erro que retornou da solicitação foi:")
        MensagensInfo.MensagensAdd(ex.Message)
        MensagensInfo.AddMensagemConsulta("Não foi possível realizar a consulta da NF-e.")
        Return False
      End Try
      Return True
    End Function

  End Class
  ''' <summary>
  ''' Pernambuco on the state's own hosts. Like MatoGrossoSul, it overrides only the endpoint tables
  ''' and the NF-e adjustment.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class Pernambuco
    Inherits BaseNfe

    Private UFEstado As TCodUfIBGE

    Public Sub New(ByVal ModoHomologacao As Boolean, ByVal UF As TCodUfIBGE)
      MyBase.New(ModoHomologacao, UF)
      UFEstado = UF
    End Sub

    ''' <summary>
    ''' Paths sit under nfe-service/services with no suffix. CancelarNFe and EnviarCartaCorrecao
    ''' both resolve to NFeRecepcaoEvento4, and unlisted services get an empty string.
    ''' </summary>
    Public Overrides Function UrlHomologacao(ByVal Servico As ServicosNFe) As String
      Select Case Servico
        Case ServicosNFe.EnviarLote
          Return "https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeAutorizacao4"
        Case ServicosNFe.ConsultarReciboLote
          Return "https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeRetAutorizacao4"
        Case ServicosNFe.CancelarNFe
          Return "https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeRecepcaoEvento4"
        Case ServicosNFe.ConsultarNFe
          Return "https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeConsultaProtocolo4"
        Case ServicosNFe.EnviarCartaCorrecao
          Return "https://nfehomolog.sefaz.pe.gov.br/nfe-service/services/NFeRecepcaoEvento4"
        Case Else
          Return ""
      End Select
    End Function

    ''' <summary>
    ''' Same paths as homologation on the production host; keep both tables aligned when adding a
    ''' service.
    ''' </summary>
    Public Overrides Function UrlProducao(ByVal Servico As ServicosNFe) As String
      Select Case Servico
        Case ServicosNFe.EnviarLote
          Return "https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeAutorizacao4"
        Case ServicosNFe.ConsultarReciboLote
          Return "https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeRetAutorizacao4"
        Case ServicosNFe.CancelarNFe
          Return "https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeRecepcaoEvento4"
        Case ServicosNFe.ConsultarNFe
          Return "https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeConsultaProtocolo4"
        Case ServicosNFe.EnviarCartaCorrecao
          Return "https://nfe.sefaz.pe.gov.br/nfe-service/services/NFeRecepcaoEvento4"
        Case Else
          Return ""
      End Select
    End Function

    ''' <summary>
    ''' Identical steps to the other state adjustments. Setting each Specified flag is what makes
    ''' the version and tpAmb appear in the serialized XML.
    ''' </summary>
    Protected Overrides Sub DefinirInformacoesParticularesDoEstadoParaNFe(ByRef NFe As TNFe)
      Try
        NFe.infNFe.versaoSpecified = True
        NFe.infNFe.versao = VersaoServicoLote
        ' informar apenas os números da IE: emitente e destinatário.
        If NFe.infNFe.emit.IESpecified Then NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
        If NFe.infNFe.emit.IESTSpecified Then NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)
        If NFe.infNFe.dest.IESpecified Then NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)
        If EmHomologacao Then
          NFe.infNFe.ide.tpAmbSpecified = True
          NFe.infNFe.ide.tpAmb = TAmb.Homologacao_2
        Else
          NFe.infNFe.ide.tpAmbSpecified = True
          NFe.infNFe.ide.tpAmb = TAmb.Producao_1
        End If
      Catch ex As Exception
        ' Bare Throw, so exceptions from the adjustment propagate unchanged to the caller.
        Throw
      End Try
    End Sub

  End Class

#End Region

#End Region

End Namespace
