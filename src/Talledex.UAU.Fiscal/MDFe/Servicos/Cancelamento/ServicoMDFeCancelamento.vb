' Cancels a manifesto by sending a cancellation event to the SEFAZ event-reception web service and
' recording the answer on the manifesto. ServicoMDFePreparar builds the event from the manifesto
' info, prepares the certificate and signs the XML, then stores the event in InstanciaTransmissao.
' ServicoMDFeEnviar reads that event to send it and keeps the reply in RetornoTransmissao.
' ServicoMDFeReceber reads that reply, so the three must run in that order on the same instance.
Imports Talledex.UAU.Fiscal.MDFe.Enumeradores

Namespace MDFe.Servicos.Cancelamento
Public Class ServicoMDFeCancelamento
    Inherits TalledexMDFeServicos
#Region "Construtor"

    Public Sub New(SistemaEmHomologacao As Boolean)
        MyBase.New(SistemaEmHomologacao)
    End Sub

#End Region

#Region "Metodos"

    Public Overloads Overrides Function ServicoMDFePreparar(info As Repositorio.ManifestoEletronicoInfo) As Boolean

        ' Declared outside the Try so the Catch can attach the XML when it was already loaded, or
        ' an empty string otherwise.
        Dim Documento As Xml.XmlDocument = Nothing

        Try

            Dim Evento As New ClassesEventos.Modelo.Evento

            ServicoEmExecucao = ServicosMDFe.Cancelar

            NotificacaoMDFe.onExecutarAcao("Carregando as informações do manifesto")

            Evento.NotificacaoMDFe = NotificacaoMDFe

            ' Set on the info before the event is built, so RetornarEventoPreenchido already
            ' receives the cancellation type.
            info.TipoEvento_me = EnMDFeGerais.Cancelamento

            Evento.xx = Evento.RetornarEventoPreenchido(info)

            Evento.InfoManifesto = info

            If IsNothing(Evento.xx) Then

                RelatorioExecucao.AddMessagem("Não foram encontradas as informações referente ao encerramento do MDF-e")

                Return False

            End If

            InstanciaTransmissao = Evento

            NotificacaoMDFe.onExecutarAcao("Verificando o webservice e enviando o arquivo XML. Aguarde...")

            ' Signing below uses CertificadoDigital, so the certificate has to be prepared before
            ' it.
            If PreparaCertificadoDigital() = False Then

                Return False

            End If

            '------------------------------------------------
            'Carrega o documento XML
            Documento = InstanciaTransmissao.DocumentoXML

            NotificacaoMDFe.onExecutarAcao("Assinando o arquivo XML. Aguarde...")

            If AssinarDocumentoXML(ServicoEmExecucao, Documento, CertificadoDigital, Nothing) = False Then

                Return False

            End If

            Return True

        Catch ex As Exception

            ' Any failure while building, loading or signing ends here and turns into False, so
            ' callers only see the Boolean.
            ReportarFalhaEnvio(If(Documento IsNot Nothing, Documento.OuterXml, ""), ex, "Não foi possível cancelar o MDF-e na SEFAZ.")

            Return False

        End Try

    End Function

    Public Overloads Overrides Function ServicoMDFeEnviar() As Boolean

        Dim Documento As Xml.XmlDocument = Nothing

        Try

            NotificacaoMDFe.onExecutarAcao("Configurando parametros de comunicação do WebService... ")

            Dim ws As New WsMDFeRecepcaoEvento.MDFeRecepcaoEvento

            ' The header takes the UF from the event's cOrgao and the data version from the event
            ' itself, so both follow whatever the event was built with.
            ws.mdfeCabecMsgValue = New WsMDFeRecepcaoEvento.mdfeCabecMsg()
            ws.mdfeCabecMsgValue.cUF = InstanciaTransmissao.xx.infEvento.cOrgao
            ws.mdfeCabecMsgValue.versaoDados = InstanciaTransmissao.xx.versao

            ConfiguraWebService(ws, TipoComunicacao.RecepcaoEvento)

            NotificacaoMDFe.onExecutarAcao("Transmitindo o lote. Aguarde...")

            Documento = InstanciaTransmissao.DocumentoXML

            RetornoTransmissao = ws.mdfeRecepcaoEvento(Documento)

            ' True only means a reply arrived; the SEFAZ status is checked later, in
            ' ServicoMDFeReceber.
            Return True

        Catch ex As Exception

            ReportarFalhaEnvio(If(Documento IsNot Nothing, Documento.OuterXml, ""), ex, "")

            Return False

        End Try

    End Function

    Public Overloads Overrides Function ServicoMDFeReceber() As Boolean

        ' Read before the Try, so the Catch can report the raw reply.
        Dim XmlRetornoEnvio As String = RetornoTransmissao.OuterXml

        Try

            NotificacaoMDFe.onExecutarAcao("Gravando as informações de retorno do encerramento de lote de MDF-e. Aguarde...")

            Dim XmlRetorno As New Comunicacao.Classes.v3_0_0.RecepcaoEvento.RetornoEnvio.TRetEvento

            With New Comp.Utilitarios.Web.XML.XMLSerializador
                ' The MDF-e namespace is mapped to an empty prefix so the reply's elements bind to
                ' TRetEvento; a failed parse is rethrown into the Catch.
                .NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/mdfe", "")
                Dim erro As Exception = Nothing
                If .Deserializar(XmlRetornoEnvio, XmlRetorno, erro) = False Then
                    Throw erro
                End If
            End With

            'If sucesso
            If XmlRetorno.infEventoSpecified AndAlso (XmlRetorno.infEvento.cStat = 101 Or XmlRetorno.infEvento.cStat = 135) Then

                ' Only status 101 or 135 with infEvento present counts as success here.
                RelatorioExecucao.AddMessagem("Manifesto cancelado com sucesso." & vbCrLf)

                'Gravando protocolo no obspara montar o MDF-e
                InstanciaTransmissao.InfoManifesto.ObsMDFe_me = "Status de Cancelamento: " & XmlRetorno.infEvento.cStat & vbCrLf & "Mensagem: " & XmlRetorno.infEvento.xMotivo & vbCrLf & "Protocolo: " & XmlRetorno.infEvento.nProt & vbCrLf & "Data: " & DateTime.Parse(XmlRetorno.infEvento.dhRegEvento).ToString("dd/MM/yyyy HH:mm")
                ' The observation text is set first so it is saved together with the Cancelado
                ' state; dhRegEvento is reformatted as day/month/year hours:minutes.
                gerenciadoraMDFe.PreencherManifestoRecebimento(InstanciaTransmissao.InfoManifesto, Enumeradores.EnSituacaoManifesto.Cancelado, "", "")

                'Preenchendo informações para gerar arquivo de cancelamento
                InstanciaTransmissao.InfoManifesto.IdRegistro_me = XmlRetorno.infEvento.Id
                ' These fields are filled after the state change and then saved by
                ' GravarManifestoEnvioEventos, which records the event with its Id and protocol.
                InstanciaTransmissao.InfoManifesto.TipoEvento_me = EnMDFeGerais.Cancelamento
                InstanciaTransmissao.InfoManifesto.ReciboEntregaEvento_me = XmlRetorno.infEvento.nProt

                gerenciadoraMDFe.GravarManifestoEnvioEventos(InstanciaTransmissao.InfoManifesto)

            ElseIf XmlRetorno.infEvento.xMotivoSpecified Then 'Mensagem de erro

                ' On rejection the state is left unchanged; only the observation is saved, stamped
                ' with the local time because no registration time is used.
                RelatorioExecucao.AddMessagem("Mensagens da SEFAZ: " & XmlRetorno.infEvento.cStat & " - " & XmlRetorno.infEvento.xMotivo)

                'Gravando protocolo no obspara montar o MDF-e
                InstanciaTransmissao.InfoManifesto.ObsMDFe_me = "Status de Cancelamento: " & XmlRetorno.infEvento.cStat & vbCrLf & "Mensagem: " & XmlRetorno.infEvento.xMotivo & vbCrLf & "Data: " & Now().ToString("dd/MM/yyyy HH:mm")
                gerenciadoraMDFe.GravarManifestoObservacoes(InstanciaTransmissao.InfoManifesto)


            Else

                RelatorioExecucao.AddMessagem("Mensagens da SEFAZ: " & "Não foi retornado nenhuma mensagem.")

            End If

            NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens())

            ' Each of the three branches returns True, so True means the reply was processed, not
            ' that the manifesto was cancelled.
            Return True

        Catch ex As Exception

            ReportarFalhaEnvio(XmlRetornoEnvio, ex, "Não foi possível receber o retorno do envio.")

            Return False

        End Try


    End Function

    Public Overrides Function ValidarXMLComSchema() As Boolean

        ' Index-aligned with NamespaceTargetSchemas: the first four schemas map to the
        ' transmission namespace, the fifth to the XML signature namespace.
        Dim NamespaceSchemas() As String = New String() {MDFeArquivos.eventoMDFe_v3_00, MDFeArquivos.evCancMDFe_v3_00, MDFeArquivos.eventoMDFeTiposBasico_v3_00, MDFeArquivos.tiposGeralMDFe_v3_00, MDFeArquivos.xmldsig_core_schema_v1_01}

        Dim NamespaceTargetSchemas() As String = New String() {NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, "http://www.w3.org/2000/09/xmldsig#"}

        Dim Erros As New Text.StringBuilder
        Dim XmlDocumento As String = InstanciaTransmissao.DocumentoXML.OuterXml

        If Not NFe.ServicosSefaz.ValidarXMLComSchema(XmlDocumento, NamespaceSchemas, NamespaceTargetSchemas, Erros) Then

            ' Errors gathered by the validator are passed on with the XML, and the service stops
            ' with False.
            ReportarFalhaValidacao(XmlDocumento, Erros)

            Return False

        End If

        Return True

    End Function

#End Region

End Class
End Namespace
