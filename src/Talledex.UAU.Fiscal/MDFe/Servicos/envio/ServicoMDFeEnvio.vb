' Prepares, signs, sends and records the answer for one MDF-e submission, using the state kept by
' the base class. ServicoMDFePreparar builds the manifest from ManifestoEletronicoInfo, stores it
' in InstanciaTransmissao, loads the certificate and signs DocumentoXML. ValidarXMLComSchema
' checks that instance against the schemas. ServicoMDFeEnviar saves the manifest, compresses the
' XML and calls the synchronous reception service, keeping the reply in RetornoTransmissao.
' ServicoMDFeReceber reads that reply and marks the manifest as authorized or rejected, so the
' calls must run in that order on the same instance.
Imports System.Text
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.MDFe.ClassesEventos.Modelo
Imports Talledex.UAU.Fiscal.MDFe.Enumeradores
Imports Talledex.UAU.Fiscal.NFe
Imports Talledex.UAU.Fiscal.Servicos.LotesMDFe
Imports Talledex.UAU.Fiscal.WsMDFRecepcaoSinc
Imports Talledex.UAU.GerenciadorArquivos.ZipFiles
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Repositorio
Imports System.Xml
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.RecepcaoEventosMDFE.RetornoEnvioEvento

Namespace MDFe.Servicos.envio
    Public Class ServicoMDFeEnvio
        Inherits TalledexMDFeServicos

        Public Sub New(SistemaEmHomologacao As Boolean)
            MyBase.New(SistemaEmHomologacao)
        End Sub

        Public Overrides Function ServicoMDFePreparar(info As ManifestoEletronicoInfo) As Boolean
            Try
                Dim manifestoEnvio As New Talledex.UAU.Fiscal.MDFe.ClassesEventos.Modelo.Manifesto

                ' This value is passed to AssinarDocumentoXML, which for CriarEnviarLote signs the
                ' infMDFe element of MDFe by its Id attribute.
                ServicoEmExecucao = ServicosMDFe.CriarEnviarLote
                NotificacaoMDFe.onExecutarAcao("Carregando as informações do manifesto")

                manifestoEnvio.NotificacaoMDFe = NotificacaoMDFe
                ' If no filled event comes back, a message is reported and preparation ends with
                ' False.
                manifestoEnvio.xx = manifestoEnvio.RetornarEventoPreenchido(info)
                manifestoEnvio.InfoManifesto = info

                If IsNothing(manifestoEnvio.xx) Then
                    RelatorioExecucao.AddMessagem("Não foram encontradas as informações referente a MDFe")
                    NotificacaoMDFe.onPendenciasExecucao(Me.RelatorioExecucao.GetMensagens)
                    Return False
                End If

                ' The event is read as a v3_0_0 TMDFe. Any other type raises an
                ' InvalidCastException, which the Catch reports as a preparation error.
                Dim xxIn = CType(manifestoEnvio.xx, Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.TiposGerais.TMDFe)

                If xxIn.infMDFe.ide.infPercursoSpecified Then

                    ' A route UF longer than two characters only adds a message here. The check on
                    ' the report further down turns that message into a False result.
                    If xxIn.infMDFe.ide.infPercurso.Any(Function(x) x.UFPer.ToString.Length > 2) Then
                        RelatorioExecucao.AddMessagem("Não foi possível gerar o XML, pois a UF do percurso deve conter exatamente dois caracteres.")
                    End If

                End If


                ' Stored in the base property so that sending, receiving, schema validation and
                ' the failure reports all work on the same manifest.
                InstanciaTransmissao = manifestoEnvio

                NotificacaoMDFe.onExecutarAcao("Verificando o webservice e enviando o arquivo xml. Aguarde...")

                ' PreparaCertificadoDigital reports its own failures, so only False is returned
                ' here.
                If Not PreparaCertificadoDigital() Then

                    Return False

                ElseIf Me.RelatorioExecucao.GetMensagens.ToString.Length > 0 Then

                    NotificacaoMDFe.onPendenciasExecucao(Me.RelatorioExecucao.GetMensagens)

                    Return False

                End If

                NotificacaoMDFe.onExecutarAcao("Assinando o arquivo xml. Aguarde...")
                ' DocumentoXML is signed in place through ByRef. On failure the signer has already
                ' reported the error.
                If Not AssinarDocumentoXML(ServicoEmExecucao, InstanciaTransmissao.DocumentoXML, CertificadoDigital) Then Return False

                Return True

            Catch ex As Exception
                ' When the failure happens before a document exists, an empty string is passed so
                ' the report leaves out the XML section.
                ReportarFalhaEnvio(If(InstanciaTransmissao IsNot Nothing AndAlso InstanciaTransmissao.DocumentoXML IsNot Nothing, InstanciaTransmissao.DocumentoXML.OuterXml, String.Empty), ex, "Erro ao preparar para o envio.")
                Return False
            End Try

        End Function

        Public Overrides Function ServicoMDFeEnviar() As Boolean
            Dim WsLote As New MDFeRecepcaoSinc()
            ' This is read before the Try, so ServicoMDFePreparar must already have set
            ' InstanciaTransmissao. Otherwise the exception goes straight to the caller instead of
            ' being reported.
            Dim ultimoXmlEnviar As String = InstanciaTransmissao.DocumentoXML.OuterXml

            Try

                Dim compact As IUAUCompressZipFiles = FabricaServicos.CriarInstanciaObjeto(Of IUAUCompressZipFiles)()

                NotificacaoMDFe.onExecutarAcao("Configurando parâmetros de comunicação como o WebService...")
                ' The issuer's address UF becomes the code of the receiving body stored with the
                ' manifest.
                InstanciaTransmissao.InfoManifesto.CodigoOrgaoRecepcao_me = InstanciaTransmissao.xx.infMDFe.emit.enderEmit.uf
                InstanciaTransmissao.InfoManifesto.TipoAmbiente_me = CByte(If(EmHomologacao, EnTipoAmbiente.Homologacao, EnTipoAmbiente.Producao))
                InstanciaTransmissao.InfoManifesto.XML_me = ultimoXmlEnviar
                ' The manifest and its XML are saved before transmission, so the stored record
                ' exists even if the web service call fails.
                gerenciadoraMDFe.GravarManifestoEnvio(InstanciaTransmissao.InfoManifesto)

                ConfiguraWebService(WsLote, TipoComunicacao.RecepcaoSinc)

                Dim xmlCompactado As String
                NotificacaoMDFe.onExecutarAcao("Realizando a compactação do lote...")
                ' The UTF-8 bytes of the signed XML are gzipped, and the base64 text of the result
                ' is what gets sent.
                xmlCompactado = compact.GzCompressFile(Encoding.UTF8.GetBytes(ultimoXmlEnviar), "MDFeCompactado.xml",
                                                       ModoCompactacao.ZipComDiretorio).CompressedFileBase64()

                NotificacaoMDFe.onExecutarAcao("Transmitindo o lote. Aguarde...")
                ' The synchronous call returns the reply element directly. It is kept for
                ' ServicoMDFeReceber.
                RetornoTransmissao = WsLote.mdfeRecepcao(xmlCompactado)

                ' Only the send date is written here. The receive date stays Nothing until an
                ' authorization supplies dhRecbto.
                gerenciadoraMDFe.RegistrarDatasLote(
                    InstanciaTransmissao.InfoManifesto.NumLote_me,
                    DateTime.Now,
                    Nothing)
                Return True
            Catch ex As Exception
                ReportarFalhaEnvio(ultimoXmlEnviar, ex)
                Return False
            End Try
        End Function

        Public Overrides Function ServicoMDFeReceber() As Boolean
            Try

                NotificacaoMDFe.onExecutarAcao("Gravando as informações de retorno do envio de lote de MDF-e. Aguarde...")

                Dim retornoManifesto As New Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Recepcao.RetornoEnvio.TRetMDFe
                Dim xml As New XMLSerializador
                xml.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/mdfe", "")

                ' A deserialization failure is thrown so that the Catch reports it together with
                ' the received XML.
                If Not xml.Deserializar(RetornoTransmissao.OuterXml, retornoManifesto) Then Throw xml.FalhaDeserializar

                ' Authorization requires a protocol and cStat 100 or 103. For example, cStat 100
                ' without protMDFe skips this branch and, if xMotivo is present, is recorded as
                ' rejected.
                If retornoManifesto.protMDFeSpecified AndAlso (retornoManifesto.cStat = 103 Or retornoManifesto.cStat = 100) Then

                    gerenciadoraMDFe.RegistrarDatasLote(
                    InstanciaTransmissao.InfoManifesto.NumLote_me,
                    Nothing,
                    retornoManifesto.protMDFe.infProt.dhRecbto)


                    ' After this message the manifest note gets the status, reason, protocol and
                    ' receive time, and the manifest is saved as authorized with the protocol
                    ' number.
                    RelatorioExecucao.AddMessagem("Manifesto autorizado com sucesso." & vbNewLine)

                    InstanciaTransmissao.InfoManifesto.ObsMDFe_me = "Status de Envio: " & retornoManifesto.cStat & vbNewLine &
                    "Mensagem: " & retornoManifesto.xMotivo & vbNewLine &
                    "Protocolo: " & retornoManifesto.protMDFe.infProt.nProt & vbNewLine &
                    "Data: " & retornoManifesto.protMDFe.infProt.dhRecbto.ToString("dd/MM/yyyy HH:mm")

                    gerenciadoraMDFe.PreencherManifestoRecebimento(InstanciaTransmissao.InfoManifesto, EnSituacaoManifesto.Autorizado, retornoManifesto.protMDFe.infProt.nProt, String.Empty)

                ElseIf retornoManifesto.xMotivoSpecified Then

                    ' A rejection keeps the SEFAZ status and reason, stamped with the local time
                    ' because there is no protocol date.
                    RelatorioExecucao.AddMessagem("Não foi possível enviar o manifesto." & vbNewLine)

                    InstanciaTransmissao.InfoManifesto.ObsMDFe_me = "Status de Envio: " & retornoManifesto.cStat & vbNewLine &
                                                                    "Mensagem: " & retornoManifesto.xMotivo & vbNewLine &
                                                                    "Data: " & Date.Now.ToString("dd/MM/yyyy HH:mm")

                    gerenciadoraMDFe.PreencherManifestoRecebimento(InstanciaTransmissao.InfoManifesto, EnSituacaoManifesto.Rejeitado, String.Empty, String.Empty)


                Else
                    ' With neither a protocol nor a reason, the manifest is not updated and only
                    ' this message is shown.
                    RelatorioExecucao.AddMessagem("Mensagens da SEFAZ: Não foi retornado nenhuma mensagem.")
                End If

                NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens)

                ' True means the reply was processed, including rejections. Only exceptions return
                ' False.
                Return True
            Catch ex As Exception
                ReportarFalhaEnvio(RetornoTransmissao.OuterXml, ex, "Não foi possível receber o retorno do envio.")
                Return False
            End Try
        End Function

        Public Overrides Function ValidarXMLComSchema() As Boolean
            ' AndAlso skips the generic check when the modal check fails, so at most one
            ' validation failure is reported per call.
            Return ValidarXMLModalRodoviario() AndAlso ValidarXMLGenerico()
        End Function

        Private Function ValidarXMLModalRodoviario() As Boolean
            Dim mensagensErro As New StringBuilder
            ' The road modal content sits under infModal as an untyped element, so it is validated
            ' on its own against the road modal schema.
            Dim xmlValidar As String = InstanciaTransmissao.xx.infMDFe.infModal.Any.OuterXml
            If Not ServicosSefaz.ValidarXMLComSchema(xmlValidar,
                        New String() {MDFeArquivos.mdfeModalRodoviario_v3_00, MDFeArquivos.tiposGeralMDFe_v3_00, MDFeArquivos.xmldsig_core_schema_v1_01},
                        New String() {NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, "http://www.w3.org/2000/09/xmldsig#"},
                        mensagensErro) Then

                ReportarFalhaValidacao(xmlValidar, mensagensErro)
                Return False
            Else
                Return True
            End If
        End Function

        Private Function ValidarXMLGenerico() As Boolean
            Dim mensagensErro As New StringBuilder
            Dim xmlValidar As String = InstanciaTransmissao.DocumentoXML.OuterXml
            ' The whole document is checked against the main, basic and general schemas plus
            ' xmldsig, which covers the signature element.
            If Not ServicosSefaz.ValidarXMLComSchema(xmlValidar,
                        New String() {MDFeArquivos.mdfe_v3_00, MDFeArquivos.mdfeTiposBasico_v3_00, MDFeArquivos.tiposGeralMDFe_v3_00, MDFeArquivos.xmldsig_core_schema_v1_01},
                        New String() {NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, "http://www.w3.org/2000/09/xmldsig#"},
                        mensagensErro) Then

                ReportarFalhaValidacao(xmlValidar, mensagensErro)
                Return False
            Else
                Return True
            End If
        End Function

    End Class

End Namespace
