' Closes a manifest at SEFAZ by sending event 110112 through the event-reception web service, in
' three steps that depend on each other's state. ServicoMDFePreparar builds the event from the
' manifest info, stores it in InstanciaTransmissao and signs its XML. ServicoMDFeEnviar posts that
' XML and keeps the reply in RetornoTransmissao. ServicoMDFeReceber deserializes the reply, writes
' the outcome into the manifest's observations and persists it. Each step catches its exceptions,
' reports them through ReportarFalhaEnvio and returns False instead of throwing.
Namespace MDFe.Servicos.Encerramento
    Public Class ServicoMDFeEncerramento : Inherits TalledexMDFeServicos

        Public Sub New(ByVal SistemaEmHomologacao As Boolean)
            MyBase.New(SistemaEmHomologacao)
        End Sub


        Public Overrides Function ServicoMDFePreparar(ByVal info As Repositorio.ManifestoEletronicoInfo) As Boolean
            ' Declared outside the Try so the Catch can include the XML once it exists. Before
            ' that point, an empty string is reported.
            Dim documento As Xml.XmlDocument = Nothing
            Try

                Dim evento As New ClassesEventos.Modelo.Evento

                ServicoEmExecucao = Enumeradores.ServicosMDFe.Encerrar

                NotificacaoMDFe.onExecutarAcao("Carregando as informações do manifesto")

                evento.NotificacaoMDFe = NotificacaoMDFe

                ' The event type is set on info before RetornarEventoPreenchido receives it. The
                ' same code is written again when the result is saved in ServicoMDFeReceber.
                info.TipoEvento_me = 110112
                evento.xx = evento.RetornarEventoPreenchido(info)
                evento.InfoManifesto = info


                ' A Nothing result means no closing data was found. The message goes through
                ' onPendenciasExecucao and the preparation stops with False.
                If IsNothing(evento.xx) Then
                    RelatorioExecucao.AddMessagem("Não foram encontradas as informações referente ao encerramento do MDF-e")
                    NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens())
                    Return False
                End If

                ' Assigned before certificate loading and signing, so that a later failure still
                ' leaves the event in place for the reporting and validation code that reads
                ' InstanciaTransmissao.
                InstanciaTransmissao = evento

                NotificacaoMDFe.onExecutarAcao("Verificando o webservice e enviando o arquivo XML. Aguarde...")

                If Not PreparaCertificadoDigital() Then Return False

                documento = InstanciaTransmissao.DocumentoXML

                NotificacaoMDFe.onExecutarAcao("Assinando o arquivo XML. Aguarde...")

                If Not AssinarDocumentoXML(ServicoEmExecucao, documento, CertificadoDigital, Nothing) Then Return False

                Return True

            Catch EX As Exception
                ReportarFalhaEnvio(If(documento IsNot Nothing, documento.OuterXml, ""), EX, "Não foi possível encerrar o MDF-e na SEFAZ.")
                Return False
            End Try
        End Function

        Public Overrides Function ServicoMDFeEnviar() As Boolean
            Try

                NotificacaoMDFe.onExecutarAcao("Configurando parametros de comunicação do WebService... ")

                Dim WS As New WsMDFeRecepcaoEvento.MDFeRecepcaoEvento
                WS.mdfeCabecMsgValue = New WsMDFeRecepcaoEvento.mdfeCabecMsg
                ' Unlike the consultation services, cUF here comes from the event's own cOrgao and
                ' not from CodigoOrgaoRecepcao_me.
                WS.mdfeCabecMsgValue.cUF = InstanciaTransmissao.xx.infEvento.cOrgao
                WS.mdfeCabecMsgValue.versaoDados = InstanciaTransmissao.xx.versao
                ConfiguraWebService(WS, Enumeradores.TipoComunicacao.RecepcaoEvento)

                NotificacaoMDFe.onExecutarAcao("Encerrando o lote. Aguarde...")
                ' The raw reply is stored in RetornoTransmissao; ServicoMDFeReceber reads it from
                ' there.
                RetornoTransmissao = WS.mdfeRecepcaoEvento(InstanciaTransmissao.DocumentoXML)

                Return True
            Catch ex As Exception
                ' This step passes an empty custom message, unlike the other two steps.
                ReportarFalhaEnvio(InstanciaTransmissao.DocumentoXML.OuterXml, ex, "")
                Return False
            End Try
        End Function

        Public Overrides Function ServicoMDFeReceber() As Boolean
            Try
                NotificacaoMDFe.onExecutarAcao("Gravando as informações de retorno do encerramento de lote de MDF-e. Aguarde...")

                Dim retEvento As New Comunicacao.Classes.v3_0_0.RecepcaoEvento.RetornoEnvio.TRetEvento

                With New Comp.Utilitarios.Web.XML.XMLSerializador
                    'Sobreescrevendo o namespace de serialziação para nulo
                    .NameSpaceSerializarAdd(NomeNameSpaceTransmissao, "")

                    Dim EX As Exception = Nothing
                    ' Deserializar signals failure by returning False with the cause in EX.
                    ' Rethrowing sends that cause into the outer Catch, which reports it with the
                    ' reply XML.
                    If Not .Deserializar(RetornoTransmissao.OuterXml, retEvento, EX) Then
                        Throw EX
                    End If
                End With

                'Sucesso na tranmissão do evento
                If retEvento.infEventoSpecified AndAlso (retEvento.infEvento.cStat = 132 Or retEvento.infEvento.cStat = 135) Then

                    With RelatorioExecucao
                        .AddMessagem("Manifesto encerrado com sucesso." & vbNewLine)
                    End With

                    InstanciaTransmissao.InfoManifesto.ObsMDFe_me = "Status de Encerramento: " & retEvento.infEvento.cStat & vbNewLine &
                                                                    "Mensagem: " & retEvento.infEvento.xMotivo & vbNewLine &
                                                                    "Protocolo: " & retEvento.infEvento.nProt & vbNewLine &
                                                                    "Data: " & Date.Parse(retEvento.infEvento.dhRegEvento).ToString("dd/MM/yyyy HH:mm")

                    ' PreencherManifestoRecebimento runs before IdRegistro_me, TipoEvento_me and
                    ' ReciboEntregaEvento_me are assigned. Only after those three are set does
                    ' GravarManifestoEnvioEventos persist the manifest.
                    gerenciadoraMDFe.PreencherManifestoRecebimento(InstanciaTransmissao.InfoManifesto, 5, "", "")
                    InstanciaTransmissao.InfoManifesto.IdRegistro_me = retEvento.infEvento.Id
                    InstanciaTransmissao.InfoManifesto.TipoEvento_me = 110112
                    InstanciaTransmissao.InfoManifesto.ReciboEntregaEvento_me = retEvento.infEvento.nProt
                    gerenciadoraMDFe.GravarManifestoEnvioEventos(InstanciaTransmissao.InfoManifesto)

                ElseIf retEvento.infEvento.xMotivoSpecified Then

                    RelatorioExecucao.AddMessagem("Mensagens da SEFAZ: " & retEvento.infEvento.cStat & " - " & retEvento.infEvento.xMotivo)

                    ' On rejection, no registration date is used; the observation is stamped with
                    ' the local clock and saved through GravarManifestoObservacoes only, with no
                    ' event record.
                    InstanciaTransmissao.InfoManifesto.ObsMDFe_me = "Status de Encerramento: " & retEvento.infEvento.cStat & vbNewLine &
                                                                    "Mensagem: " & retEvento.infEvento.xMotivo & vbNewLine &
                                                                    "Data: " & Now.ToString("dd/MM/yyyy HH:mm")

                    gerenciadoraMDFe.GravarManifestoObservacoes(InstanciaTransmissao.InfoManifesto)
                Else

                    RelatorioExecucao.AddMessagem("Mensagens da SEFAZ: Não foi retornado nenhuma mensagem.")
                End If

                ' Runs on all three paths. The return of True below means the reply was processed,
                ' not that SEFAZ accepted the closing.
                NotificacaoMDFe.onPendenciasExecucao(RelatorioExecucao.GetMensagens())


                Return True
            Catch ex As Exception
                ReportarFalhaEnvio(RetornoTransmissao.OuterXml, ex, "Não foi possível receber o retorno do envio.")
                Return False
            End Try
        End Function

        Public Overrides Function ValidarXMLComSchema() As Boolean
            ' Five schemas paired by position with five namespaces. Here the signature schema is
            ' last, unlike the consultation services, so both arrays must keep that order
            ' together.
            Dim listArqSchemaName As Object = New String() {MDFeArquivos.eventoMDFe_v3_00, MDFeArquivos.evEncMDFe_v3_00, MDFeArquivos.eventoMDFeTiposBasico_v3_00, MDFeArquivos.tiposGeralMDFe_v3_00, MDFeArquivos.xmldsig_core_schema_v1_01}
            Dim targetNameSpaces As Object = New String() {NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, "http://www.w3.org/2000/09/xmldsig#"}
            Dim listaMsgErro As New System.Text.StringBuilder
            Dim xmlNFeString As String

            xmlNFeString = InstanciaTransmissao.DocumentoXML.OuterXml

            If Not NFe.ServicosSefaz.ValidarXMLComSchema(xmlNFeString, listArqSchemaName, targetNameSpaces, listaMsgErro) Then
                ReportarFalhaValidacao(xmlNFeString, listaMsgErro)
                Return False
            End If

            Return True
        End Function
    End Class
End Namespace
