' Connects the shared NFS-e service flow to one municipal SOAP web service. Each sending operation
' takes the first prepared request XML from ArquivoXMLDadosEnvio and sends it through the
' IuWebServiceIssDigitalservice proxy, which is built on first use. It then appends the raw reply
' to ArquivoXMLDadosRetorno. The Verificar overrides run before sending: they collect missing or
' out-of-range fields as pendencies in MensagensServicos and return False when any exist, and the
' lot check also writes the environment code and the lot's municipal registration into the data.
' Exceptions raised while sending are caught and turned into pendency messages that include the
' endpoint URL. The remaining overrides return fixed answers about schema files, namespaces, code
' lists and capabilities.
#Region " Imports "

Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Text

Imports Talledex.UAU.Fiscal.NFSe.Estrutura

Imports Talledex.UAU.Fiscal.WsSuperNova
Imports Talledex.UAU.Fiscal.NFSe.Talledex
Imports Talledex.UAU.Fiscal.NFSe.Interfaces
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
#End Region

Namespace NFSe.Modelos
    ''' <summary>
    ''' Cannot be created directly. A derived class supplies the endpoint and the environment flag
    ''' through the constructor below and inherits all the service behavior. ComVisible(False) keeps
    ''' the type hidden from COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public MustInherit Class Supernova
        Inherits TalledexServicosNFSeVersao1
        Implements IWebServerNFSe

        ''' <summary>
        ''' Endpoint fixed at construction. It never changes afterwards and is copied into the proxy
        ''' every time WebService is read.
        ''' </summary>
        Private UrlWebServiceValue As String


#Region " Construtores "

        ''' <summary>
        ''' Stores the flag in the inherited EmHomologacaoValue. EmHomologacao reads it back, and
        ''' the lot check turns it into Homologacao code 2 (homologation) or 1 (production).
        ''' </summary>
        Public Sub New(ByVal UrlWebService As String, ByVal NFSeHomologando As Boolean)
            Me.EmHomologacaoValue = NFSeHomologando
            Me.UrlWebServiceValue = UrlWebService
        End Sub

#End Region

#Region " Métodos Protegidos "

        ''' <summary>
        ''' Requests signing of the outgoing file for every service, even though
        ''' CertificadoObrigatorio reports that no certificate is required.
        ''' </summary>
        Protected Overrides Function AssinarArquivoEnvio(ByVal QualServico As ServicosNFSe) As Boolean
            Return True
        End Function

        Public Overrides Function CertificadoObrigatorio(ByVal QualServico As ServicosNFSe) As Boolean
            Return False
        End Function

        Public Overrides Function MunicipioPossuiSistemaHomologacao() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Schema files used for validation. Each sits at the same position as its namespace in
        ''' NameSpaceMunicipio: the NFS-e schema first, the XML signature schema second.
        ''' </summary>
        Protected Overrides Function ArquivoSchemaMunicipio(ByVal QualServico As ServicosNFSe) As String()
            Return New String() {SupernovaArquivos.nfse, SupernovaArquivos.xmldsig_core_schema20020212}
        End Function

        ''' <summary>
        ''' Same order as ArquivoSchemaMunicipio: the NFS-e namespace first, then the W3C XML
        ''' signature namespace.
        ''' </summary>
        Protected Overrides Function NameSpaceMunicipio(ByVal QualServico As ServicosNFSe) As String()
            Return New String() {"http://www.abrasf.org.br/nfse.xsd", "http://www.w3.org/2000/09/xmldsig#"}
        End Function

        Protected Overrides ReadOnly Property ArquivoXSLTMunicipio() As String
            Get
                Return SupernovaArquivos.Supernova
            End Get
        End Property

        Public Overrides Function MunicipioPossuiServicoEmail() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Sends only entry 0 of ArquivoXMLDadosEnvio to CancelarNfse and appends the reply, so the
        ''' request must already be in place. ServicoWebServiceUtilizaCertificado returns False in
        ''' this class, so the certificate block is skipped and no client certificate is attached.
        ''' </summary>
        Public Function CancelarRps() As Boolean Implements IWebServerNFSe.CancelarRps
            Try
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If
                ' Progress notice raised before the blocking SOAP call. TotalExecucoes is passed
                ' through unchanged.
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.CancelarNfse(Me.ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Same send pattern as CancelarRps, calling ConsultarLoteRps.
        ''' VerificarInformacoesConsultaLoteMunicipio requires the receipt protocol for this query.
        ''' </summary>
        Public Function ConsultarLoteRps() As Boolean Implements IWebServerNFSe.ConsultarLoteRps
            Try
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultarLoteRps(Me.ArquivoXMLDadosEnvio(0)))
                Me.ArquivoXMLDadosRetorno(0) = Encoding.GetEncoding("UTF-8").GetString(Encoding.UTF8.GetBytes(Me.ArquivoXMLDadosRetorno(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Period query goes to ConsultarNfseServicoPrestado.
        ''' VerificarInformacoesConsultaPeriodoMunicipio checks only that both dates are present.
        ''' </summary>
        Public Function ConsultarPeriodo() As Boolean Implements IWebServerNFSe.ConsultarPeriodo
            Try
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultarNfseServicoPrestado(Me.ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Looks up a single RPS through ConsultarNfsePorRps. Its number, series and type are
        ''' required by VerificarInformacoesConsultaRpsMunicipio.
        ''' </summary>
        Public Function ConsultarRps() As Boolean Implements IWebServerNFSe.ConsultarRps
            Try
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.ConsultarNfsePorRps(Me.ArquivoXMLDadosEnvio(0)))
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Returns the flag fixed by the constructor.
        ''' </summary>
        Public ReadOnly Property EmHomologacao() As Boolean Implements IWebServerNFSe.EmHomologacao
            Get
                Return Me.EmHomologacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Posts the lot through RecepcionarLoteRps. Unlike the other calls, a reply that is
        ''' Nothing or empty also counts as failure. It is reported with a checklist of likely
        ''' causes: unregistered CNPJ, wrong secret phrase or password, or missing access
        ''' permission.
        ''' </summary>
        Public Function EnviarLoteRps() As Boolean Implements IWebServerNFSe.EnviarLoteRps
            Try
                If Me.ServicoWebServiceUtilizaCertificado Then
                    If Not PreparaCertificadoDigital() Then Return False
                    Me.WebService.ClientCertificates.Add(Me.CertificadoDigital)
                End If
                EventosNFSe.onExecutarAcao("Enviando o arquivo para a prefeitura " & NomeMunicipio & ". Aguarde...", TotalExecucoes)
                ' The reply is appended even when empty, so the list always grows by one before
                ' the check below.
                Me.ArquivoXMLDadosRetorno.Add(Me.WebService.RecepcionarLoteRps(Me.ArquivoXMLDadosEnvio(0)))
                ' Reads entry 0, which is the reply just added only when ArquivoXMLDadosRetorno
                ' was empty before the call.
                If String.IsNullOrEmpty(Me.ArquivoXMLDadosRetorno(0)) Then
                    MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                    MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                    MensagensServicos.MensagemPendenciaAdd("Não ocorreu nenhuma resposta no envio da NFSe")
                    MensagensServicos.MensagemPendenciaAdd("Verifique os possíveis erros:")
                    MensagensServicos.MensagemPendenciaAdd("- CNPJ do Prestador/Tomador não cadastrados no município (ISSONLINE)")
                    MensagensServicos.MensagemPendenciaAdd("- FRASE SECRETA incorreta")
                    MensagensServicos.MensagemPendenciaAdd("- Senha Incorreta")
                    MensagensServicos.MensagemPendenciaAdd("- Empresa sem permissão de acesso ao IDFE")
                    MensagensServicos.MensagemPendenciaAdd("- Caso nenhuma das Verificações funcione, salvar o XML e entrar em contato com o Município")
                    Return False
                End If
            Catch ex As Exception
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaWebService)
                MensagensServicos.MensagemPendenciaAdd("Endereço da Web : " & Me.UrlWebService)
                MensagensServicos.MensagemPendenciaAdd(" - Mensagem informada pelo serviço que foi executado:")
                MensagensServicos.MensagemPendenciaAdd(ex.Message)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Fixed at False, so every sending method skips PreparaCertificadoDigital and the
        ''' ClientCertificates step.
        ''' </summary>
        Public ReadOnly Property ServicoWebServiceUtilizaCertificado() As Boolean Implements IWebServerNFSe.ServicoWebServiceUtilizaCertificado
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Lot-status query is not offered here. It only raises a pendency event and returns False
        ''' without contacting the service.
        ''' </summary>
        Public Function SituacaoLoteRps() As Boolean Implements IWebServerNFSe.SituacaoLoteRps
            EventosNFSe.onPendenciasExecucao("Para este município o serviço não está implementado")
            Return False
        End Function

        ''' <summary>
        ''' Num_nflt is ignored. The call always reports that the lot-status query is not used and
        ''' returns False.
        ''' </summary>
        Public Overrides Function SituacaoLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            EventosNFSe.onPendenciasExecucao("A cidade " & NomeMunicipio & " não utiliza a consulta de situação do lote de RPS no sistema UAU!")
            Return False
        End Function

        Public ReadOnly Property UrlWebService() As String Implements IWebServerNFSe.UrlWebService
            Get
                Return Me.UrlWebServiceValue
            End Get
        End Property

        ' Variável local responsável pelo web service de envio de XML's do municipio
        Private WebServiceValue As IuWebServiceIssDigitalservice
        ' -------------------------------------------------------------------------------------------------------------------------------
        ' Função usada para criar o web service da secretaria e para adicionar o arquivo de certificado digital ao mesmo
        ' -------------------------------------------------------------------------------------------------------------------------------
        Protected ReadOnly Property WebService() As IuWebServiceIssDigitalservice
            Get
                ' The proxy is built once and reused. Its Url is reassigned on every read, so it
                ' always points at UrlWebService.
                If WebServiceValue Is Nothing Then
                    WebServiceValue = New IuWebServiceIssDigitalservice
                End If
                WebServiceValue.Url = Me.UrlWebService
                ' This is a process-wide .NET setting. Request bodies are sent at once instead of
                ' after waiting for an HTTP 100-Continue reply, and because it is global it also
                ' affects other HTTP requests the process makes afterwards.
                System.Net.ServicePointManager.Expect100Continue = False
                Return WebServiceValue
            End Get
        End Property

        ' -------------------------------------------------------------------------------------------------------------------------------
        ' Verificações antes do envio do arquivo de nota fiscal
        ' -------------------------------------------------------------------------------------------------------------------------------
        Protected Overrides Function VerificarInformacoesEnvioLoteMunicipio() As Boolean

            ' Each check adds a pendency and carries on, so all missing lot fields are reported in
            ' one pass. Every check reads TalledexServicos(0), so only the first service entry is
            ' validated.
            If Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If


            If Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.Endereco.CodigoIBGESpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            ' Lot environment code is 2 in homologation and 1 in production. Specified is set in
            ' both branches, so the value always counts as present.
            If Me.EmHomologacao Then
                Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.HomologacaoSpecified() = True
                Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.Homologacao = 2
            Else
                Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.HomologacaoSpecified() = True
                Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.Homologacao = 1
            End If

            ' Copies the lot's municipal registration into every RPS provider. InscrMunicSpecified
            ' on the lot is not consulted, so each RPS receives whatever value the lot holds.
            For Each oRPS As Talledex.NotaFiscal In Me.TalledexServicos(0).EnviarLoteRPS.ListaRps
                oRPS.PrestadorServicos.InscrMunic = Me.TalledexServicos(0).EnviarLoteRPS.PessoaLote.InscrMunic
                oRPS.PrestadorServicos.InscrMunicSpecified = True
            Next

            'Infomações do RPS

            Dim oMensagensRPS As MensagensNFSe

            For Each oRPS As Talledex.NotaFiscal In Me.TalledexServicos(0).EnviarLoteRPS.ListaRps

                ' A separate message set per RPS tags its pendencies with company, control code
                ' and RPS number. It is merged into MensagensServicos only if that RPS has any
                ' pendency.
                oMensagensRPS = New MensagensNFSe(oRPS.Empresa, oRPS.CodigoControle, oRPS.NumeroRPS)

                With oRPS.Valores

                    ' Zero counts as missing: a total of 0 is rejected just like an unspecified
                    ' one.
                    If (.TotalServicosSpecified = False) OrElse (.TotalServicos = 0) Then
                        oMensagensRPS.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts)
                    End If

                End With

                ' Same environment code as at lot level (2 homologation, 1 production), repeated
                ' on each RPS provider.
                If Me.EmHomologacao Then
                    oRPS.PrestadorServicos.HomologacaoSpecified() = True
                    oRPS.PrestadorServicos.Homologacao = 2
                Else
                    oRPS.PrestadorServicos.HomologacaoSpecified() = True
                    oRPS.PrestadorServicos.Homologacao = 1
                End If

                ' Only presence and length are tested. An 8-character CNAE passes, while a
                ' 9-character or unspecified one is flagged, and the characters themselves are not
                ' examined.
                If (oRPS.CNAESpecified = False) OrElse (oRPS.CNAE.Length > 8) Then
                    oMensagensRPS.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CNAE_nf)
                    oMensagensRPS.MensagemPendenciaAdd("O código do CNAE para o município " & NomeMunicipio & " deve ter no máximo 8 digitos numericos.")
                End If

                ' Accepted range 1 to 6 matches the six codes listed by NaturezaOperacao(). For
                ' example, 0 or 7 adds a pendency.
                If (oRPS.NaturezaOperacaoSpecified = False) OrElse (oRPS.NaturezaOperacao < 1) OrElse (oRPS.NaturezaOperacao > 6) Then
                    oMensagensRPS.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse)
                End If

                ' RPS Tipo must be 1, 2 or 3. Anything else, or an unspecified value, is flagged.
                If (oRPS.TipoSpecified = False) OrElse (oRPS.Tipo < 1) OrElse (oRPS.Tipo > 3) Then
                    oMensagensRPS.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
                End If

                If (oMensagensRPS.QuantidadePendencia > 0) Then
                    MensagensServicos.MensagemPendenciaAdd(oMensagensRPS.MensagemPendencia)
                End If

            Next

            ' Result follows the pendency count in MensagensServicos, which includes the per-RPS
            ' messages merged above.
            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If

        End Function
        ' -------------------------------------------------------------------------------------------------------------------------------
        ' Verificações antes do envio do arquivo de consulta de situação do lote
        ' -------------------------------------------------------------------------------------------------------------------------------
        Protected Overrides Function VerificarInformacoesSituacaoLoteMunicipio() As Boolean
            ' Lot-status and lot-query checks are identical. CNPJ/CPF, municipal registration and
            ' the receipt protocol must all be specified.
            If Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Me.TalledexServicos(0).Consultas.ProtocoloSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Same three requirements as the lot-status check above.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaLoteMunicipio() As Boolean
            If Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Me.TalledexServicos(0).Consultas.ProtocoloSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumProtocoloRec_nflr)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Querying one RPS needs the taxpayer identification plus the RPS number, series and type.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaRpsMunicipio() As Boolean
            If Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Me.TalledexServicos(0).Consultas.Rps.NumeroRPSSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumRPS_nf)
            End If

            If Me.TalledexServicos(0).Consultas.Rps.SerieSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Serie_nf)
            End If

            If Me.TalledexServicos(0).Consultas.Rps.TipoSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.Tipo_nf)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Both dates must be specified. Their order is not compared.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesConsultaPeriodoMunicipio() As Boolean
            If Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Me.TalledexServicos(0).Consultas.DataInicioSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd("A data de início da consulta por período é obrigatório.")
            End If

            If Me.TalledexServicos(0).Consultas.DataFinalSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd("A data de final da consulta por período é obrigatório.")
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Cancelling needs the IBGE city code, a reason and the NFS-e number. The RPS number is
        ''' not required.
        ''' </summary>
        Protected Overrides Function VerificarInformacoesCancelarRpsMunicipio() As Boolean
            If Me.TalledexServicos(0).Consultas.PessoaConsulta.CNPJCPFSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CGC_emp)
            End If

            If Me.TalledexServicos(0).Consultas.PessoaConsulta.InscrMunicSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.InscrMunic_emp)
            End If

            If Me.TalledexServicos(0).Consultas.PessoaConsulta.Endereco.CodigoIBGESpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.CodIBGE_cid)
            End If

            If Me.TalledexServicos(0).Consultas.MotivoCancelamentoSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd("O motivo do cancelamento da NFSe não foi informado.")
            End If

            If Me.TalledexServicos(0).Consultas.Rps.NumeroNFSeSpecified = False Then
                MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf)
            End If

            If MensagensServicos.QuantidadePendencia > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Regime options for selection, each string in the form "code - description".
        ''' </summary>
        Public Overrides Function RegimeTributacao() As String()
            Return New String() {"1 - Microempresa municipal", _
                                "2 - Estimativa", _
                                "3 - Sociedade de profissionais", _
                                "4 - Cooperativa", _
                                "5 - Microempresário Individual (MEI)", _
                                "6 - Microempresário e Empresa de Pequeno Porte (ME EPP)"}
        End Function

        ''' <summary>
        ''' Codes 1 to 6 here are exactly the range the lot check accepts for NaturezaOperacao.
        ''' </summary>
        Public Overrides Function NaturezaOperacao() As String()
            Return New String() {"1 - Tributado", _
                                "2 - Isenção", _
                                "3 - Suspensão", _
                                "4 - Simples Nacional", _
                                "5 - ISS Fixo", _
                                "6 - Isenção parcial"}
        End Function

        ''' <summary>
        ''' Reports that this service requires login and password. These are the credentials that
        ''' the empty-reply hints in EnviarLoteRps point to.
        ''' </summary>
        Public Overrides ReadOnly Property MunicipioUsaLoginSenhaServico As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Function MunicipioConsultaLoteComStatusNaoProcessado() As Boolean
            Return True
        End Function

        #End Region


    End Class

End Namespace
