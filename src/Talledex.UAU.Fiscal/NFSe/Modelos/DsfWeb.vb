' Connects the NFS-e services to the municipal web service reached through the
' WsDsfWeb.LoteRpsService client. It checks and rewrites the lot and note data before sending,
' chooses the schema files, namespaces and XSLT for each service, signs the outgoing XML, and then
' sends it. The VerificarInformacoes methods record missing data as pendencies in
' MensagensServicos and also change the notes in place: padded documents, default addresses,
' letter codes and the per-RPS signature string. AssinarArquivoEnvio replaces ArquivoXMLDadosEnvio
' with a list holding one signed document. Each interface method sends ArquivoXMLDadosEnvio(0)
' through the shared WebService client and adds the reply to ArquivoXMLDadosRetorno. On an
' exception, those methods record pendencies and return False.
Namespace NFSe.Modelos
''' <summary>
''' The class is MustInherit, so only derived classes are created, and they pass the service URL and
''' homologation flag to the constructor below. ComVisible(False) hides it from COM.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public MustInherit Class DsfWeb
    Inherits Estrutura.TalledexServicosNFSeVersao1
    Implements Interfaces.IWebServerNFSe

    ''' <summary>
    ''' Set once by the constructor. The WebService property copies it onto the client's Url on
    ''' every access.
    ''' </summary>
    Private UrlWebServiceValue As String
    ''' <summary>
    ''' The SOAP client, created on first use by the WebService property and reused by every call
    ''' afterwards.
    ''' </summary>
    Private WebServiceValue As WsDsfWeb.LoteRpsService

#Region " Construtores "

    ''' <summary>
    ''' Stores the homologation flag in the base-class field EmHomologacaoValue, which the
    ''' EmHomologacao property reports back. The URL is kept for the client and for error messages.
    ''' </summary>
    Public Sub New(ByVal UrlWebService As String, ByVal NFSeHomologando As Boolean)
        EmHomologacaoValue = NFSeHomologando
        UrlWebServiceValue = UrlWebService
    End Sub

#End Region

#Region " Implementação da Interface IWebServerNFSe "

    ''' <summary>
    ''' Sends the signed cancellation document, ArquivoXMLDadosEnvio(0), and adds the reply to
    ''' ArquivoXMLDadosRetorno. AssinarArquivoEnvio must already have run, because
    ''' CertificadoObrigatorio requires a certificate for CancelarRPS.
    ''' </summary>
    Public Function CancelarRps() As Boolean Implements Interfaces.IWebServerNFSe.CancelarRps
        Try
            ' A client certificate is attached only when ServicoWebServiceUtilizaCertificado is
            ' True. In this class that property returns False, so the request goes out without
            ' one.
            If ServicoWebServiceUtilizaCertificado Then
                If Not PreparaCertificadoDigital() Then
                    Return False
                End If
                WebService.ClientCertificates.Add(CertificadoDigital)
            End If
            EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
            ArquivoXMLDadosRetorno.Add(WebService.cancelar(ArquivoXMLDadosEnvio(0)))
        Catch ex As Exception
            ' On any exception, four pendency lines are recorded: the standard web-service
            ' message, the URL, a heading, and the exception text. The caller then gets False and
            ' nothing is added to ArquivoXMLDadosRetorno.
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
            MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
            MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
            MensagensServicos.MensagemPendenciaAdd(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sends the lot query and adds the reply to ArquivoXMLDadosRetorno after closing a known
    ''' truncated error reply.
    ''' </summary>
    Public Function ConsultarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarLoteRps
        Try
            If ServicoWebServiceUtilizaCertificado Then
                If Not PreparaCertificadoDigital() Then
                    Return False
                End If
                WebService.ClientCertificates.Add(CertificadoDigital)
            End If
            EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
            Dim arqXmlDadosRetorno As String = WebService.consultarLote(ArquivoXMLDadosEnvio(0))
            '<?xml version="1.0" encoding="UTF-8"?>
            '<ns1:RetornoConsultaLote Id="1" Versao="1.02" xmlns:ns1="http://localhost:8080/WsNFe2/lote" 
            'xmlns:ns2="http://www.w3.org/2000/09/xmldsig#" xmlns:ns3="http://localhost:8080/WsNFe2/tp" 
            'xmlns:ns4="http://localhost:8080/WsNFe2/tc">
            '<Erros><Erro><Codigo>E999</Codigo><Descricao>
            'ERRO NA CONVERSAO DE RPS EM NOTA FISCAL :
            Const Txt As String = "ERROERRO NA CONVERSAO DE RPS EM NOTA FISCAL :null"
            ' The match ignores case. When the reply contains this error text, the tags that close
            ' Descricao, Erro, Erros and the root element are appended. That turns the truncated
            ' reply shown in the sample above into a complete XML document before it is stored.
            If arqXmlDadosRetorno.ToLower.Contains(Txt.ToLower) Then
                arqXmlDadosRetorno &= "</Descricao></Erro></Erros></ns1:RetornoConsultaLote>"
            End If
            ArquivoXMLDadosRetorno.Add(arqXmlDadosRetorno)
        Catch ex As Exception
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
            MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
            MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
            MensagensServicos.MensagemPendenciaAdd(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sends the period query through the client's consultarNota operation and adds the reply to
    ''' ArquivoXMLDadosRetorno. Failures are handled the same way as in CancelarRps.
    ''' </summary>
    Public Function ConsultarPeriodo() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarPeriodo
        Try
            If ServicoWebServiceUtilizaCertificado Then
                If Not PreparaCertificadoDigital() Then
                    Return False
                End If
                WebService.ClientCertificates.Add(CertificadoDigital)
            End If
            EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
            ArquivoXMLDadosRetorno.Add(WebService.consultarNota(ArquivoXMLDadosEnvio(0)))
        Catch ex As Exception
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
            MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
            MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
            MensagensServicos.MensagemPendenciaAdd(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Always returns False. This service has no client call here, and
    ''' VerificarInformacoesConsultaRpsMunicipio records a pendency saying so.
    ''' </summary>
    Public Function ConsultarRps() As Boolean Implements Interfaces.IWebServerNFSe.ConsultarRps
        Return False
    End Function

    Public ReadOnly Property EmHomologacao() As Boolean Implements Interfaces.IWebServerNFSe.EmHomologacao
        Get
            Return EmHomologacaoValue
        End Get
    End Property

    ''' <summary>
    ''' Sends the signed lot through the client's enviar operation. The lot must already have passed
    ''' VerificarInformacoesEnvioLoteMunicipio, which fills in each RPS signature string, and
    ''' AssinarArquivoEnvio, which leaves one signed document at index 0.
    ''' </summary>
    Public Function EnviarLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.EnviarLoteRps
        Try
            If ServicoWebServiceUtilizaCertificado Then
                If Not PreparaCertificadoDigital() Then
                    Return False
                End If
                WebService.ClientCertificates.Add(CertificadoDigital)
            End If
            EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
            ArquivoXMLDadosRetorno.Add(WebService.enviar(ArquivoXMLDadosEnvio(0)))
        Catch ex As Exception
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
            MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & UrlWebService)
            MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
            MensagensServicos.MensagemPendenciaAdd(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Fixed to False. Every client call in this class therefore skips the certificate preparation
    ''' step, and PreparaCertificadoDigital is reached only from AssinarArquivoEnvio.
    ''' </summary>
    Public ReadOnly Property ServicoWebServiceUtilizaCertificado() As Boolean Implements Interfaces.IWebServerNFSe.ServicoWebServiceUtilizaCertificado
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Always returns False, matching VerificarInformacoesSituacaoLoteMunicipio, which records that
    ''' the service does not exist for the municipality.
    ''' </summary>
    Public Function SituacaoLoteRps() As Boolean Implements Interfaces.IWebServerNFSe.SituacaoLoteRps
        Return False
    End Function

    Public ReadOnly Property UrlWebService() As String Implements Interfaces.IWebServerNFSe.UrlWebService
        Get
            Return UrlWebServiceValue
        End Get
    End Property

#End Region

#Region " Estrutura do DSFWEB "

    ''' <summary>
    ''' Returns the schema files for each service. CriarLoteRPS, ConsultarPeriodo and CancelarRPS
    ''' get four files each, including the XML-signature schema. ConsultarLoteRPS gets three files
    ''' and no signature schema. Every other service falls back to the send-reply schema plus the
    ''' signature schema.
    ''' </summary>
    Protected Overrides Function ArquivoSchemaMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
        Select Case QualServico
            Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                Return New String() {DsfWebArquivos.RetornoEnvioLoteRPS, DsfWebArquivos.ReqEnvioLoteRPS, DsfWebArquivos.Tipos, DsfWebArquivos.xmldsig_core_schema_v1_01}
            Case Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                Return New String() {DsfWebArquivos.RetornoConsultaLote, DsfWebArquivos.ReqConsultaLote, DsfWebArquivos.Tipos}
            Case Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo
                Return New String() {DsfWebArquivos.RetornoConsultaNotas, DsfWebArquivos.ReqConsultaNotas, DsfWebArquivos.Tipos, DsfWebArquivos.xmldsig_core_schema_v1_01}
            Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                Return New String() {DsfWebArquivos.RetornoCancelamentoNFSe, DsfWebArquivos.ReqCancelamentoNFSe, DsfWebArquivos.Tipos, DsfWebArquivos.xmldsig_core_schema_v1_01}
            Case Else
                Return New String() {DsfWebArquivos.RetornoEnvioLoteRPS, DsfWebArquivos.xmldsig_core_schema_v1_01}
        End Select
    End Function

    ''' <summary>
    ''' One XSLT serves every service of this class.
    ''' </summary>
    Protected Overrides ReadOnly Property ArquivoXSLTMunicipio() As String
        Get
            Return DsfWebArquivos.DsfWeb
        End Get
    End Property

    ''' <summary>
    ''' Signs the outgoing XML for CriarLoteRPS and CancelarRPS and leaves every other service
    ''' unsigned while returning True. Either signing branch keeps only the first document of
    ''' ArquivoXMLDadosEnvio, because the list is rebuilt with a single signed entry.
    ''' </summary>
    Protected Overrides Function AssinarArquivoEnvio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
        Dim XML As New Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLAssinador
        Dim ArquivoAssinado As String = ""
        Dim X509 As New Global.Talledex.UAU.Comp.Utilitarios.Certificado.x509.X509Certificados
        Try
            'Assinar RPS 
            Select Case QualServico
                ' The lot needs two signing passes. First each RPS element is signed with SHA1
                ' into an Assinatura element. Then the whole document is signed over that result,
                ' so the order of the two calls must stay as it is.
                Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    ArquivoAssinado = XML.AssinarElementoComHashPadraoSHA1(ArquivoXMLDadosEnvio(0), CertificadoDigital, "RPS", "Assinatura", Global.Talledex.UAU.Comp.Utilitarios.Web.XML.XMLUtilitarios.PadroesAssinaturasNFse.SHA1)
                    'retira da memória o arquivo e o mesmo é adicionado em ArquivoXMLDadosEnvio já assinado
                    ArquivoXMLDadosEnvio = New List(Of String)
                    ArquivoXMLDadosEnvio.Add(XML.AssinarDocumentoXML(ArquivoAssinado, CertificadoDigital))
                ' The cancellation document gets only the whole-document signature.
                Case Fiscal.NFSe.ServicosNFSe.CancelarRPS
                    If Not PreparaCertificadoDigital() Then
                        Return False
                    End If
                    ArquivoAssinado = ArquivoXMLDadosEnvio(0)
                    ArquivoXMLDadosEnvio = New List(Of String)
                    ArquivoXMLDadosEnvio.Add(XML.AssinarDocumentoXML(ArquivoAssinado, CertificadoDigital))
            End Select
        Catch ex As Exception
            ' A certificate or signing failure is turned into three pendency lines and False.
            ' ArquivoXMLDadosEnvio may by then already hold a new, empty list if the failure
            ' happened after it was rebuilt.
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.PendenciaAssinarArquivo)
            MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
            MensagensServicos.MensagemPendenciaAdd(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' True exactly for the two services that AssinarArquivoEnvio signs, so a certificate is
    ''' demanded only when a signature will be made.
    ''' </summary>
    Public Overrides Function CertificadoObrigatorio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As Boolean
        Select Case QualServico
            Case Fiscal.NFSe.ServicosNFSe.CriarLoteRPS, Fiscal.NFSe.ServicosNFSe.CancelarRPS
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' For every service, the number of namespaces returned here equals the number of schema files
    ''' ArquivoSchemaMunicipio returns: four, three, or two in the fallback case. Keep the two lists
    ''' in step when editing either one.
    ''' </summary>
    Protected Overrides Function NameSpaceMunicipio(ByVal QualServico As Fiscal.NFSe.ServicosNFSe) As String()
        Select Case QualServico
            Case Fiscal.NFSe.ServicosNFSe.ConsultarPeriodo, Fiscal.NFSe.ServicosNFSe.CancelarRPS, Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                Return New String() {"http://localhost:8080/WsNFe2/lote", "http://localhost:8080/WsNFe2/lote", "http://localhost:8080/WsNFe2/tp", "http://www.w3.org/2000/09/xmldsig#"}
            Case Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                Return New String() {"http://localhost:8080/WsNFe2/lote", "http://localhost:8080/WsNFe2/lote", "http://localhost:8080/WsNFe2/tp"}
            Case Else
                Return New String() {"http://localhost:8080/WsNFe2/lote", "http://www.w3.org/2000/09/xmldsig#"}
        End Select
    End Function

    ''' <summary>
    ''' Checks the cancellation data on the first service entry, TalledexServicos(0). It records one
    ''' pendency for each missing item: document number, municipal registration, SIAF code, reason,
    ''' lot number, verification code and NFS-e number. The result is False whenever
    ''' MensagensServicos holds any pendency, and that count is not reset here.
    ''' </summary>
    Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
        If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
        End If
        If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
        End If
        If Not TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoSIAFSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_CodSIAF_NfEnd)
        End If
        If Not TalledexServicos(0).Consultas.MotivoCancelamentoSpecified Then
            MensagensServicos.MensagemPendenciaAdd("Não foi informado o motivo do cancelamento da NFS-e.")
        End If
        If Not TalledexServicos(0).Consultas.NumeroLoteSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumLote_nflr)
        End If
        If Not TalledexServicos(0).Consultas.Rps.CodigoVerificacaoSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodVerificacao_nfse)
        End If
        If Not TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
        End If
        If MensagensServicos.QuantidadePendencia > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The lot query requires document number, municipal registration, protocol and SIAF code. Like
    ''' the other checks, it returns False if any pendency is present in MensagensServicos.
    ''' </summary>
    Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
        If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
        End If
        If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
        End If
        If Not TalledexServicos(0).Consultas.ProtocoloSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
        End If
        If Not TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoSIAFSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_CodSIAF_NfEnd)
        End If
        If MensagensServicos.QuantidadePendencia > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The period query requires only the document number, municipal registration and SIAF code of
    ''' the querying party.
    ''' </summary>
    Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
        If Not TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
        End If
        If Not TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
        End If
        If Not TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoSIAFSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Prestador_CodSIAF_NfEnd)
        End If
        If MensagensServicos.QuantidadePendencia > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
        MensagensServicos.MensagemPendenciaAdd("Este serviço não existe para o município " & NomeMunicipio)
        Return False
    End Function

    ''' <summary>
    ''' Validates the lot and rewrites every RPS in place into the layout the municipality expects,
    ''' ending with the per-note signature string. Per-note problems are collected in a separate
    ''' MensagensNFSe built from Empresa, CodigoControle and NumeroRPS, and copied into
    ''' MensagensServicos only when that note has any.
    ''' </summary>
    Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean
        If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CGC_emp)
        End If
        If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
        End If
        If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified Then
            MensagensServicos.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
        End If
        ' A missing lot deduction total is filled with 0 and marked specified instead of being
        ' reported as a pendency.
        If Not TalledexServicos(0).EnviarLoteRPS.ValorTotalDeducoesSpecified Then
            TalledexServicos(0).EnviarLoteRPS.ValorTotalDeducoes = 0
            TalledexServicos(0).EnviarLoteRPS.ValorTotalDeducoesSpecified = True
        End If
        'Verificar informações da nota
        For Each nf As Talledex.NotaFiscal In TalledexServicos(0).EnviarLoteRPS.ListaRps
            Dim MemMensagens As New Estrutura.MensagensNFSe(nf.Empresa, nf.CodigoControle, nf.NumeroRPS)
            'Regras para o Projeto 
            If Not TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoSIAFSpecified AndAlso nf.PrestadorServicos.Endereco.CodigoSIAFSpecified Then
                TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoSIAF = nf.PrestadorServicos.Endereco.CodigoSIAF
                TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoSIAFSpecified = True
            End If
            With nf.Valores
                ' A zero total counts as missing. For example, TotalServicos = 0 with its flag set
                ' still adds the pendency.
                If Not .TotalServicosSpecified OrElse .TotalServicos = 0 Then
                    MemMensagens.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                End If
            End With
            ' The CNAE field carries the tax code. When CNAE is absent, the municipal tributação
            ' code is used instead, and the resulting text is padded on the right with zeros to 9
            ' characters. For example, a 5-character result "70111" becomes "701110000". Padding
            ' never shortens the text, so a longer value is caught by the length check below.
            If Not nf.CodTributacaoMunicipioSpecified AndAlso Not nf.CNAESpecified Then
                MemMensagens.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                MemMensagens.MensagemPendenciaAdd("Caso não for utilizar o código de tributação o CNAE da NFS-e deve ser preenchido")
            ElseIf Not nf.CNAESpecified Then
                nf.CNAE = Utilitarios.NFUtilitarios.SomenteNumeros(nf.CodTributacaoMunicipio).PadRight(9, "0"c)
            Else
                nf.CNAE = Utilitarios.NFUtilitarios.SomenteNumeros(nf.CNAE).PadRight(9, "0"c)
            End If
            If nf.CNAE.Length > 9 Then
                MemMensagens.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse)
                MemMensagens.MensagemPendenciaAdd("O código de tributação do município deve ter no máximo 9 digitos")
            End If
            ' A domestic taker with registration type 1 must have an IBGE code. A foreign taker
            ' instead gets fixed placeholder address values: IBGE 9999, UF "EX", city "EXTERIOR",
            ' CEP "99999999".
            If Not nf.TomadorServicos.Endereco.CodigoIBGESpecified And nf.TomadorServicos.TipoInsc = 1 And Not nf.Extrangeiro Then
                MemMensagens.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.Tomador_CodIBGE_NfEnd)
                MemMensagens.MensagemPendenciaAdd("O código do Município " & Me.NomeMunicipio & " para tomadores que reside no país é obrigatório.")
            ElseIf nf.Extrangeiro Then
                nf.TomadorServicos.Endereco.CodigoIBGESpecified = True
                nf.TomadorServicos.Endereco.CodigoIBGE = 9999
                nf.TomadorServicos.Endereco.UFSpecified = True
                nf.TomadorServicos.Endereco.UF = "EX"
                nf.TomadorServicos.Endereco.NomeCidadeSpecified = True
                nf.TomadorServicos.Endereco.NomeCidade = "EXTERIOR"
                nf.TomadorServicos.Endereco.CEPSpecified = True
                nf.TomadorServicos.Endereco.CEP = "99999999"
            End If
            ' Each note's provider name is overwritten with the lot owner's name.
            nf.PrestadorServicos.Nome = TalledexServicos(0).EnviarLoteRPS.PessoaLote.Nome
            nf.PrestadorServicos.NomeSpecified = True

            ' When provider and taker share an IBGE code, only code 2111300 rewrites the taker's
            ' municipal registration, padding it on the left to 11 characters. Other same-city
            ' codes keep it as it is. When the cities differ, the registration is replaced with
            ' "0000000".
            If nf.PrestadorServicos.Endereco.CodigoIBGE = nf.TomadorServicos.Endereco.CodigoIBGE Then
                Select Case nf.PrestadorServicos.Endereco.CodigoIBGE
                    Case 2111300 'São Luis - MA
                        nf.TomadorServicos.InscrMunic = Utilitarios.NFUtilitarios.SomenteNumeros(nf.TomadorServicos.InscrMunic).PadLeft(11, "0"c)
                End Select
            Else
                nf.TomadorServicos.InscrMunic = "0000000"
            End If
            ' Registration type 1 pads the document to 14 characters. Any other type pads it to
            ' 11, so "12345678901" stays as is and "1234567890" becomes "01234567890".
            If nf.TomadorServicos.TipoInsc = 1 Then
                nf.TomadorServicos.CNPJCPF = Utilitarios.NFUtilitarios.SomenteNumeros(nf.TomadorServicos.CNPJCPF).PadLeft(14, "0"c)
            Else
                nf.TomadorServicos.CNPJCPF = Utilitarios.NFUtilitarios.SomenteNumeros(nf.TomadorServicos.CNPJCPF).PadLeft(11, "0"c)
            End If
            If nf.PrestadorServicos.TipoInsc = 1 Then
                nf.PrestadorServicos.CNPJCPF = Utilitarios.NFUtilitarios.SomenteNumeros(nf.PrestadorServicos.CNPJCPF).PadLeft(14, "0"c)
            Else
                nf.PrestadorServicos.CNPJCPF = Utilitarios.NFUtilitarios.SomenteNumeros(nf.PrestadorServicos.CNPJCPF).PadLeft(11, "0"c)
            End If
            If nf.TomadorServicos.Endereco.EnderecoSpecified Then
                'PS: MANTIS #8092 O sistema DSFWeb também passou a obrigar que 
                'esteja informado em NFS-e emitida nas prefeituras deste Sistema a 
                'Tag <Tipo> para o Endereço, tanto do prestador quanto do tomador de serviços:
                nf.TomadorServicos.Endereco.TipoLogradouroEndereco = RetornaLogradouroEndereco(nf.TomadorServicos.Endereco.xy)
                nf.TomadorServicos.Endereco.TipoLogradouroEnderecoSpecified = True
            End If
            If nf.TomadorServicos.Endereco.BairroSpecified Then
                nf.TomadorServicos.Endereco.TipoLogradouroBairro = RetornaLogradouroBairro(nf.TomadorServicos.Endereco.Bairro)
                nf.TomadorServicos.Endereco.TipoLogradouroBairroSpecified = True
            End If
            If Not nf.TomadorServicos.Endereco.NumeroSpecified OrElse String.IsNullOrEmpty(nf.TomadorServicos.Endereco.Numero) Then
                'o municipio considera um erro no arquivo com numero do endereco com tamanho zero
                nf.TomadorServicos.Endereco.Numero = "0"
                nf.TomadorServicos.Endereco.NumeroSpecified = True
            End If
            If nf.TomadorServicos.Endereco.CEPSpecified Then
                nf.TomadorServicos.Endereco.CEP = Utilitarios.NFUtilitarios.SomenteNumeros(nf.TomadorServicos.Endereco.CEP)
            End If
            ' An empty or missing taker e-mail is replaced with "-".
            If Not nf.TomadorServicos.EmailSpecified OrElse String.IsNullOrEmpty(nf.TomadorServicos.Email) Then
                nf.TomadorServicos.Email = "-"
                nf.TomadorServicos.EmailSpecified = True
            End If
            nf.Tipo = "RPS"
            nf.TipoSpecified = True
            nf.Serie = "NF"
            nf.SerieSpecified = True
            ' A status of "0" becomes "N" and every other value becomes "C". This assignment also
            ' decides the Status character used in the signature below.
            If nf.Status = CStr(0) Then
                nf.Status = "N"
            Else
                nf.Status = "C"
            End If
            'N = NORMAL
            'C = CANCELADO
            If nf.NaturezaOperacaoSpecified AndAlso nf.NaturezaOperacao > 0 AndAlso nf.NaturezaOperacao <= NaturezaOperacao.Length Then
                Dim partes() As String = NaturezaOperacao()(nf.NaturezaOperacao - 1).Split("-"c)
                nf.NaturezaOperacao = partes(0).Trim
            Else
                MemMensagens.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)
            End If
            'Natureza de operação:
            'A = SEM DEDUÇÃO,
            'B = COM DEDUÇÃO/MATERIAIS,
            'J = INTERMEDIAÇÃO
            'C= IMUNE,
            'D =DEVOLUCAO/SIMPLES REMESSA

            If nf.RegimeEspecialTributacaoSpecified AndAlso nf.RegimeEspecialTributacao > 0 AndAlso nf.RegimeEspecialTributacao <= RegimeTributacao.Length Then
                Dim partes() As String = RegimeTributacao()(nf.RegimeEspecialTributacao - 1).Split("-"c)
                nf.RegimeEspecialTributacao = partes(0).Trim
            Else
                MemMensagens.MensagemPendenciaAdd(Estrutura.MensagensNFSe.MensagensServicosNFSe.RegimeEspecialTributacao_nfse)
            End If
            'Regime tributação:
            'C = ISENTA DE ISS,
            'E = NÃO INCIDENCIA,
            'F = IMUNE,
            'N = NÃO TRIBUTÁVEL,
            'T = TRIBUTÁVEL,
            'K = EXIGIBILIDADE SUSPENSA ,
            'Para Prestadores Optantes do Simples com cálculo sobre Faturamento:
            'G = TRIBUTÁVEL FIXO
            'H = TRIBUTÁVEL S.N.
            'M = Micro Empreendedor Individual (MEI)

            If nf.DescricaoNotaSpecified AndAlso nf.DescricaoNota.Length > 1500 Then
                nf.DescricaoNota = nf.DescricaoNota.Substring(0, 1500)
            End If
            ' The signature string is built only when all ten of these flags are set. It is a
            ' fixed-width concatenation: registration 11, series 5, RPS number 12, date 8, regime
            ' 2, status 1, ISS-retained flag 1, net value 15, deductions 15, CNAE 10, taker
            ' document 14. That gives 94 characters when no field exceeds its width, since padding
            ' never truncates.
            If nf.PrestadorServicos.InscrMunicSpecified AndAlso _
                nf.SerieSpecified AndAlso _
                nf.NumeroRPSSpecified AndAlso _
                nf.DataEmissaoSpecified AndAlso _
                nf.RegimeEspecialTributacaoSpecified AndAlso _
                nf.StatusSpecified AndAlso _
                nf.Valores.TotalServicosSpecified AndAlso _
                nf.Valores.ValorDeducoesSpecified AndAlso _
                nf.CNAESpecified AndAlso _
                nf.TomadorServicos.CNPJCPFSpecified Then
                Dim Assinatura As String = ""
                Assinatura &= nf.PrestadorServicos.InscrMunic.PadLeft(11, "0"c)
                Assinatura &= nf.Serie.PadRight(5, " "c)
                Assinatura &= nf.NumeroRPS.PadLeft(12, "0"c)
                Assinatura &= nf.DataEmissao.ToString("yyyyMMdd")
                Assinatura &= nf.RegimeEspecialTributacao.PadRight(2, " "c)
                Assinatura &= nf.Status
                If nf.Valores.IssRetido Then
                    Assinatura &= "S"
                Else
                    Assinatura &= "N"
                End If
                'N = NÃO RETER ISSQN
                Assinatura &= (nf.Valores.TotalServicos - nf.Valores.ValorDeducoes).ToString("N").Replace(".", "").Replace(",", "").PadLeft(15, "0"c)
                Assinatura &= nf.Valores.ValorDeducoes.ToString("N").Replace(".", "").Replace(",", "").PadLeft(15, "0"c)
                Assinatura &= nf.CNAE.PadLeft(10, "0"c)
                Assinatura &= nf.TomadorServicos.CNPJCPF.PadLeft(14, "0"c)
                nf.AssinaturaSpecified = True
                nf.Assinatura = Assinatura
            End If
            If MemMensagens.QuantidadePendencia > 0 Then
                MensagensServicos.MensagemPendenciaAdd(MemMensagens.MensagemPendencia)
            End If
        Next
        ' The whole-lot result also counts pendencies recorded before this method ran.
        If MensagensServicos.QuantidadePendencia > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
        MensagensServicos.MensagemPendenciaAdd("Este serviço não existe para o município " & NomeMunicipio)
        Return False
    End Function

    ''' <summary>
    ''' Creates the client only once but sets its Url on every access. It also turns off
    ''' Expect100Continue on ServicePointManager, a process-wide setting that affects other HTTP
    ''' connections as well.
    ''' </summary>
    Protected ReadOnly Property WebService() As WsDsfWeb.LoteRpsService
        Get
            If WebServiceValue Is Nothing Then
                WebServiceValue = New WsDsfWeb.LoteRpsService
            End If
            WebServiceValue.Url = Me.UrlWebService
            Net.ServicePointManager.Expect100Continue = False ' Retira o Expect 100 Continue
            Return WebServiceValue
        End Get
    End Property

    ''' <summary>
    ''' Método para centralização do código.
    ''' </summary>
    Public Overrides Function RegimeTributacao() As String()
        'Regime tributação:
        'C = ISENTA DE ISS,
        'E = NÃO INCIDENCIA,
        'F = IMUNE,
        'N = NÃO TRIBUTÁVEL,
        'T = TRIBUTÁVEL,
        'K = EXIGIBILIDADE SUSPENSA ,
        'Para Prestadores Optantes do Simples com cálculo sobre Faturamento:
        'G = TRIBUTÁVEL FIXO
        'H = TRIBUTÁVEL S.N.
        'M = Micro Empreendedor Individual (MEI)
        Return New String() _
        {
            "C - Isenta de ISS",
            "E - Não Incidência no Município",
            "F - Imune",
            "K - Exigibilidade Susp.Dec.J/Proc.A",
            "N - Não Tributável",
            "T - Tributável",
            "G - Tributável Fixo",
            "H - Tributável S.N.",
            "M - Micro Empreendedor Individual (MEI)"
        }
    End Function

    ''' <summary>
    ''' The list order is what the stored index refers to: position 1 is "A", position 5 is "J".
    ''' Reordering these entries changes the letter sent for an existing stored value.
    ''' </summary>
    Public Overrides Function NaturezaOperacao() As String()
        Return New String() _
        {
            "A - Sem Dedução",
            "B - Com Dedução/Materiais",
            "C - Imune/Isenta de ISSQN",
            "D - Devolução/Simples Remessa",
            "J - Intermediação"
        }
    End Function

#End Region

#Region " Metodos "

    ''' <summary>
    ''' Returns the first list entry whose lowercased text appears anywhere in the address, so list
    ''' order decides which entry wins. For example, "Avenida Rio Branco" yields "Avenida", not
    ''' "Rio". If there is no match, or the address is Nothing (the exception is swallowed), the
    ''' result is "Rua".
    ''' </summary>
    Private Function RetornaLogradouroEndereco(ByVal Endereco As String) As String
        Try
            Dim lista() As String = {"Avenida",
                                      "Rua",
                                       "Rodovia",
                                       "Ruela",
                                       "Rio",
                                       "Sítio",
                                       "Sup Quadra",
                                       "Travessa",
                                       "Vale",
                                       "Via",
                                       "Viaduto",
                                       "Viela",
                                       "Vila",
                                       "Vargem"}
            For Each item As String In lista
                If Endereco.ToLower.IndexOf(item.ToLower) > -1 Then
                    Return item
                End If
            Next
        Catch ex As Exception
        End Try
        Return "Rua" 'padrão
    End Function

    ''' <summary>
    ''' Uses the same first-match-in-list-order rule for neighbourhoods. For example, "Jardim Vila
    ''' Nova" yields "Jardim" because it precedes "Vila". No match, or a Nothing input, gives
    ''' "Bairro".
    ''' </summary>
    Private Function RetornaLogradouroBairro(ByVal Bairro As String) As String
        Try
            Dim lista() As String = {"Bairro",
                                      "Bosque",
                                       "Chácara",
                                       "Conjunto",
                                       "Desmembramento",
                                       "Distrito",
                                       "Favela",
                                       "Fazenda",
                                       "Gleba",
                                       "Horto",
                                       "Jardim",
                                       "Loteamento",
                                       "Núcleo",
                                       "Parque",
                                       "Residencial",
                                       "Sítio",
                                       "Tropical",
                                       "Vila",
                                       "Zona"}
            For Each item As String In lista
                If Bairro.ToLower.IndexOf(item.ToLower) > -1 Then
                    Return item
                End If
            Next
        Catch ex As Exception
        End Try
        Return "Bairro" 'padrão
    End Function

#End Region

    ''' <summary>
    ''' Reports no separate homologation system for these municipalities, independent of the
    ''' EmHomologacao flag given to the constructor.
    ''' </summary>
    Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Fixed to True for every municipality served by this class.
    ''' </summary>
    Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
        Return True
    End Function

End Class
End Namespace
