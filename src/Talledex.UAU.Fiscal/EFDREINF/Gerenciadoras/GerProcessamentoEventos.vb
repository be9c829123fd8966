' Turns stored REINF event records into signed XML batches, sends them to the EFD-REINF web
' service and records what comes back. EnviarLoteEvento queues pending events in the shared
' evtLotes list. GerarLotesEventos splits that queue into saved batches of up to 50 events of one
' code and group, and EnviaLoteEFDReinf signs each event, posts the batch and, through
' ProcessarRetorno, stores the batch status and its occurrences. The consult methods fetch a
' batch's outcome by its protocol and pass it to the return handlers, which update each event's
' situation and write follow-up records from the DadosBase property. resultadoEnvioLotes is
' created once per instance, so its message and list carry over between public calls on the same
' object.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Comunicacao
Imports Talledex.UAU.Fiscal.EFDREINF.Estrutura
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Modelo
Imports Talledex.UAU.Fiscal.EFDREINF.Comunicacao.RetornoWS
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Notificacao
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos
Imports Talledex.UAU.Fiscal.EFDREINF.Validadora
Imports Talledex.UAU.Fiscal.EFDREINF.Estrutura.Utilitarios
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports UAUADODB

Namespace EFDREINF.Gerenciadoras

    ''' <summary>
    ''' Keeps state between calls: the signer, the pending-event queue, the shared result and
    ''' scratch fields used by the return handlers. What one public call leaves in these fields is
    ''' seen by the next call on the same instance.
    ''' </summary>
    Public Class GerProcessamentoEventos
        Implements IDisposable

        ''' <summary>
        ''' EnviaLoteEFDReinf loads the signing key and key info only while both are still Nothing,
        ''' so later batches of this instance reuse what the first one loaded.
        ''' </summary>
        Private assinador As New XMLAssinador
        Private _MensagemExc As String
        Private validadora As ValidadoraGerenciadora
        ''' <summary>
        ''' Queue of events waiting to be batched. ConsultarEventoNaoEnviadoPendente appends to
        ''' listaEventosLote, GerarLotesEventos reads all of it, and EnviarLoteEvento clears it
        ''' after each pass so no event is batched twice.
        ''' </summary>
        Private evtLotes As EventosLotes


        ''' <summary>
        ''' CodEvento, IdEvento and NumeroEvento describe the return item being handled; the
        ''' handlers overwrite them inside their lambdas for each item, so after a loop they hold
        ''' only the last item's values.
        ''' </summary>
        Private CodEvento As String = String.Empty
        Private IdEvento As String = String.Empty
        Private NumeroEvento As Integer = 0
        ''' <summary>
        ''' Scratch record for the occurrence being copied from a return; a new one is built for
        ''' each occurrence before it is added to ocorEvento.
        ''' </summary>
        Private infoOcorEvento As OcorrenciaEventoREINFInfo

        ''' <summary>
        ''' Shared by all return handlers and reset for each consulted batch or closing and in
        ''' ProcessarRetornoEvento. Within one batch, ProcessarRetornoEvt and ProcessarRetornoEvtCons
        ''' add to the count ProcessarRetornoEvento left and test it.
        ''' </summary>
        Private ContadorEventosSucesso As Integer = 0
        ''' <summary>
        ''' GerMonitoreventos and gerLoteREINF are replaced with new instances at the start of each
        ''' handler that uses them.
        ''' </summary>
        Private GerMonitoreventos As GerMonitorEventosReinf
        Private ocorLote As OcorrenciaLoteEventoREINF
        ''' <summary>
        ''' Holds the occurrences of the failed return item being handled; each failed item gets a
        ''' new instance, and its CodOcorrencia_oevtr is then read to decide the MS1078 case.
        ''' </summary>
        Private ocorEvento As OcorrenciaEventoREINF
        Private gerLoteREINF As GerLotesReinf
        ''' <summary>
        ''' Result returned by every public entry point. It is created once in the constructor, so
        ''' its Mensagem and ListaEventosEnviados keep whatever earlier calls on this instance put
        ''' there.
        ''' </summary>
        Private resultadoEnvioLotes As EnvioEventosResultado
        Private disposedValue As Boolean

        ''' <summary>
        ''' Sets up the queue, the validator, the notifier and the shared result; assinador is
        ''' already built by its field initializer.
        ''' </summary>
        Public Sub New()
            _MensagemExc = ""
            evtLotes = New EventosLotes
            validadora = New ValidadoraGerenciadora
            NotificacaoEFDReinf = ReinfUtil.NotifacaoesEFDREINF(False)
            resultadoEnvioLotes = New EnvioEventosResultado
        End Sub

        ''' <summary>
        ''' Used to show progress text and alerts, such as the still-processing warning of the
        ''' closing consults.
        ''' </summary>
        Public Property NotificacaoEFDReinf As EFDREINFNotificacao

        ''' <summary>
        ''' Base data for the records written after a return. The consult methods set it, together
        ''' with its XMLEventoEnviado, just before the handlers that read it, and the handlers
        ''' change its CodigoEvento, IdEvento and NumeroProtocoloEntrega.
        ''' </summary>
        Public Property DadosBase As DadosBaseEvento

        ''' <summary>
        ''' Builds the typed event object for one stored event record. The factory picks the class
        ''' from the record's event code, the certificate and base data are attached only when
        ''' given, and RetornarEventoPreenchido fills the event before the record itself is kept on
        ''' it.
        ''' </summary>
        Public Function ProcessaEvento(evento As EventoREINFInfo, EFDReinfCertificado As ReinfCertificado, Optional dados As DadosBaseEvento = Nothing) As EventoEFDReinf
            Try
                ' A temporary Evento exists only to turn the stored code into the info that
                ' EventoFactory uses to choose the event class.
                Dim evtReinf As EventoEFDReinf = EventoFactory.RetornaEvento(New Talledex.UAU.Fiscal.EFDREINF.Eventos.Base.Evento().GetInfo(evento.CodEvento_evtr))
                If Not IsNothing(EFDReinfCertificado) Then
                    evtReinf.EFDReinfCertificado = EFDReinfCertificado
                End If
                If Not IsNothing(dados) Then
                    evtReinf.DadosEvento = dados
                End If
                evtReinf.EvReinf = evtReinf.RetornarEventoPreenchido(evento)
                evtReinf.InfoEventoReinf = evento
                ' The dictionary singleton is released on both the normal and the failing path, so
                ' every call leaves it in the same state.
                DicionarioEFDReinf.GetInstance().DiposeInstance()
                ProcessaEvento = evtReinf
            Catch ex As Exception
                DicionarioEFDReinf.GetInstance().DiposeInstance()
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Copies the event's XML text onto its record and saves the record through the monitor;
        ''' the returned ResultadoExecucao is a new, unfilled instance.
        ''' </summary>
        Public Function GravarArquivoXMLEventoReinf(eventoReinf As EventoEFDReinf, UsuarioLogado As String) As ResultadoExecucao
            Dim gerMonitorEventos As New GerMonitorEventosReinf
            Dim docXml As New Xml.XmlDocument
            Dim xmlWSetting As New Xml.XmlWriterSettings
            Dim resultado As ResultadoExecucao = New ResultadoExecucao

            xmlWSetting.Indent = True
            docXml = eventoReinf.DocumentoXML
            Try
                ' OuterXml is trimmed before it is stored, so leading or trailing whitespace of
                ' the document text is not kept.
                eventoReinf.InfoEventoReinf.XMLEvento_evtr = docXml.OuterXml.Trim
                gerMonitorEventos.GravarEventoReinf(eventoReinf.InfoEventoReinf, UsuarioLogado)
                GravarArquivoXMLEventoReinf = resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Splits the queued events into batches. Events are grouped by the pair of event code and
        ''' event group, each group is cut into chunks of up to 50, and every chunk gets its own
        ''' batch record, created and saved by CriarLote. For example, 120 queued events of one code
        ''' and group give chunks of 50, 50 and 20, so three batches.
        ''' </summary>
        Private Function GerarLotesEventos(ByVal parametros As ParametrosEnvioLote) As List(Of LoteEFDReinf)
            Dim lote As LoteEFDReinf
            Dim lotesCriados As New List(Of LoteEFDReinf)
            Dim gerMonitor As GerMonitorEventosReinf
            Try
                gerMonitor = New GerMonitorEventosReinf
                Dim lotes As IEnumerable(Of IEnumerable(Of EventoREINFInfo))

                ' The tuple key keeps events of different codes, or of one code in different
                ' groups, out of the same batch; evt.Key.Item2 later sets the batch's group.
                For Each evt In evtLotes.listaEventosLote.GroupBy(Function(e) New Tuple(Of String, Byte)(e.CodEvento_evtr, e.GrupoEvento_evtr)).ToList

                    lotes = SepararLotesEventos(evt)

                    For Each eventos As IEnumerable(Of EventoREINFInfo) In lotes
                        ' The batch record is saved inside CriarLote before any event is linked to
                        ' it, so CodigoLote is already known when the events are stamped below.
                        lote = New LoteEFDReinf(CriarLote(evt.Key.Item2, parametros.VersaoUAU, parametros.Usuario, parametros.CnpjTransmissor, parametros.Empresa)) With {.CodigoEmpresa = parametros.Empresa}
                        ' Each event's lot number is written to the database, one call per event,
                        ' before the event is placed in the batch.
                        AtualizarNumLoteEventos(eventos, lote.CodigoLote, gerMonitor)
                        lote.EventosPendentes.AddRange(eventos)
                        lotesCriados.Add(lote)
                    Next
                Next
                ' An empty queue gives an empty list, since GroupBy then yields no groups.
                GerarLotesEventos = lotesCriados
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Cuts a sequence into consecutive slices of quantidadeLote items using Skip and Take from
        ''' offsets 0, quantidadeLote, twice quantidadeLote and so on. With 120 items and the
        ''' default 50, offsets 0, 50 and 100 give slices of 50, 50 and 20. The slices are deferred
        ''' queries over the source and are evaluated again each time they are enumerated;
        ''' quantidadeLote must be positive for the loop to advance.
        ''' </summary>
        Private Function SepararLotesEventos(eventos As IEnumerable(Of EventoREINFInfo),
                                             Optional quantidadeLote As Integer = 50) As IEnumerable(Of IEnumerable(Of EventoREINFInfo))
            Dim evtLotes As New List(Of IEnumerable(Of EventoREINFInfo))
            For i As Integer = 0 To eventos.Count - 1 Step quantidadeLote
                evtLotes.Add(eventos.Skip(i).Take(quantidadeLote))
            Next
            Return evtLotes
        End Function

        Private Sub AtualizarNumLoteEventos(eventos As IEnumerable(Of EventoREINFInfo), numLote As Integer, gerMonitor As GerMonitorEventosReinf)
            For Each evento In eventos
                gerMonitor.GravarNumLoteEventoReinf(evento.NumEvento_evtr, numLote)
            Next
        End Sub

        ''' <summary>
        ''' Creates and saves a new batch record with the given group and version, both dates set to
        ''' now, and StatusProcessamento_loevtr set to 101; usuarioLogado goes to GravarLoteEvento
        ''' as the creating user.
        ''' </summary>
        Private Function CriarLote(grupo As Integer, versao As String, usuarioLogado As String, transmissor As String, empresa As Integer) As LoteEventoREINFInfo
            Try
                Dim gerLote As New GerLotesReinf()
                Dim infoLote As New LoteEventoREINFInfo

                With infoLote
                    .GrupoEvento_loevtr = grupo
                    .DataGeracao_loevtr = Date.Now
                    .VerAplRec_loevtr = versao
                    .DataEnvio_loevtr = DateTime.Now
                    .StatusProcessamento_loevtr = 101
                End With

                gerLote.GravarLoteEvento(infoLote, usuarioLogado)
                CriarLote = infoLote
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Signs and sends one batch, then reads the service's reply. A failure while signing or
        ''' sending deletes the batch record and is rethrown; a failure while reading the reply is
        ''' rethrown without deleting it. With gravarRetorno True the reply is stored as batch
        ''' status, occurrences and per-event situation; with False only R1000 errors are copied
        ''' into the shared result, as EnviarEventoLimparBase needs.
        ''' </summary>
        Private Function EnviaLoteEFDReinf(ByRef lote As LoteEFDReinf, paramentros As ParametrosEnvioLote, tipoAmbiente As Integer, gravarRetorno As Boolean) As RetornoEventosREINF
            Dim servicoEnvio As ServicosEFDReinf.ServicoEnvioAssincrono = New ServicosEFDReinf.ServicoEnvioAssincrono
            Dim servicoEnvioLotes As New Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Servicos.ServicoEnvioLote
            Dim eleRetorno As Xml.XmlElement
            Dim docXml As New Xml.XmlDocument
            Dim retornoXML As RetornoEventosREINF = New RetornoEventosREINF
            Dim gerMonitorEventos As New GerMonitorEventosReinf()

            Try

                ' Key material is loaded from the certificate only while both the signing key and
                ' the key info are still Nothing, so repeated batches of one instance do not load
                ' it again.
                If IsNothing(assinador.ChaveAssinatura) AndAlso IsNothing(assinador.keyInfoAssinatura) Then
                    assinador.CarregarKeyInfoECertificadoDigitalRSA256(paramentros.Certificado)
                End If

                ' Each event's XML is parsed, signed with its IdRegistro_evtr as the element
                ' reference, and written back to the event record before the batch document is
                ' built, so the batch carries the signed text.
                For Each evt In lote.EventosPendentes
                    docXml.LoadXml(evt.XMLEvento_evtr)
                    assinador.AssinarElementoXMLRSA256(docXml, evt.IdRegistro_evtr)
                    evt.XMLEvento_evtr = docXml.OuterXml.ToString()
                Next

                docXml = lote.DocumentoLoteXML()
                eleRetorno = servicoEnvio.EnviarLotes(docXml, paramentros.Certificado, tipoAmbiente, lote.CodigoLote)

            Catch ex As Exception
                Dim gerLote As New GerLotesReinf()
                ' The batch record is looked up by its number and deleted so a batch that was
                ' never sent does not stay stored; the original exception is then rethrown.
                gerLote.ExcluiLote(DirectCast(gerLote.ConsultarLoteEventoReinfPorNumeroLote(lote.CodigoLote), _LoteEventoREINF).GetInfoData)
                Throw
            End Try

            Try
                ' eleRetorno is reached only after the first block succeeded, since that block
                ' rethrows on any failure.
                retornoXML = servicoEnvioLotes.DeserializarXMLRetornoEnvioLoteREINF(eleRetorno)

                If gravarRetorno Then
                    ProcessarRetorno(retornoXML, lote.CodigoLote, paramentros.Usuario)
                    For Each ev In lote.EventosPendentes
                        ' Every event of the batch takes its outcome from the batch-level response
                        ' code: 1 marks all of them Enviado, any other code marks all of them
                        ' Rejeitado.
                        If retornoXML.RetornoLoteEventos.retornoLoteEventosAssincrono.status.cdResposta = 1 Then
                            gerMonitorEventos.GravarSituacaoEventoReinf(ev.NumEvento_evtr, EnSituacaoEvento.Enviado, Nothing)
                        Else
                            gerMonitorEventos.GravarSituacaoEventoReinf(ev.NumEvento_evtr, EnSituacaoEvento.Rejeitado, Nothing)
                        End If
                    Next
                Else
                    ExisteOcorrenciaEventoLimparBase(retornoXML)
                End If
                EnviaLoteEFDReinf = retornoXML
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Main send path for a period. It loads the certificate, checks that an R1000 exists and
        ''' that its batch was processed, runs the periodic and R-4000 validations, and then, for
        ''' each pass over the company and its branches, rebuilds the events' XML, queues the
        ''' pending ones, batches them and sends them. Messages and failed codes are gathered in the
        ''' shared resultadoEnvioLotes.
        ''' </summary>
        Public Function EnviarLoteEvento(parametrosLote As ParametrosEnvioLote, evtProcessar As List(Of EnEventoREINF), dados As DadosBaseEvento) As EnvioEventosResultado
            Dim lotesEventosCriados As New List(Of LoteEFDReinf)
            Dim RetornosLoteEnviados As New List(Of RetornoEventosREINF)
            Dim gerEvento As New GerEventosEFDReinf
            Dim gerMonitorEventos As New GerMonitorEventosReinf
            Dim rsEventos As Recordset = New Recordset

            Dim contaEmpresaFiliais As Short = 0
            Dim gerConsultaEventos As New GerConsultasEventos
            Try
                ' The certificate is loaded only when there is something to send; with an empty
                ' list, parametrosLote.Certificado keeps whatever the caller set, and a Nothing
                ' value ends the call at the check below.
                If evtProcessar.Count > 0 Then
                    CarregarCertificadoDigitalRSA256(parametrosLote)
                End If

                ' A missing certificate ends the call with a message before any database lookup.
                If IsNothing(parametrosLote.Certificado) Then
                    resultadoEnvioLotes.Mensagem = "O certificado digital é obrigatório para realizar o processamento dos eventos REINF."
                    Return resultadoEnvioLotes
                End If

                ' Looks up the period's R1000 events in situation Enviado for the company; the
                ' result decides below whether the full send runs or only the R1000 can go out.
                rsEventos = gerMonitorEventos.ConsultaEventoPorPeriodoStatus(dados.CodigoEmpresa, CInt(EnSituacaoEvento.Enviado), EnEventoREINF.R1000.ToString, dados.DataInicioMes, dados.DataFimMes, Nothing, -1)

                ' The payroll relief indicator is only needed by R1000 and R2060, so the lookup is
                ' skipped for other events.
                If evtProcessar.Contains(EnEventoREINF.R1000) OrElse evtProcessar.Contains(EnEventoREINF.R2060) Then
                    dados.IndDesoneracaoFolhaCPRB = gerConsultaEventos.ConsultarDesoneracao(dados.CodigoConfiguracaoSPED)
                End If

                ' BOF means no R1000 was found, which still lets the send run so that the R1000
                ' itself can go out; otherwise StatusEnvio_loevtr of the first returned row must
                ' equal Processado. OrElse keeps the field from being read on an empty recordset.
                If (rsEventos.BOF) OrElse (rsEventos.Fields("StatusEnvio_loevtr").Value = EnSituacaoLote.Processado) Then
                    'realizar o processo de envio
                    contaEmpresaFiliais = dados.CodigoEmpresa

                    Dim empresasFiliais As Recordset = gerConsultaEventos.ConsultarEmpresaseFiliais(dados.CodigoEmpresa, dados.CodigoConfiguracaoSPED)
                    Dim strEmpresas As String = gerEvento.retornaEmpresaFiliaisGrupo(dados, empresasFiliais)
                    Dim evtsPeriodicos As List(Of EnEventoREINF) = New List(Of EnEventoREINF) From
                        {
                            EnEventoREINF.R2010, EnEventoREINF.R2020, EnEventoREINF.R2030, EnEventoREINF.R2040, EnEventoREINF.R2050, EnEventoREINF.R2060, EnEventoREINF.R2070
                        }
                    Dim eventosR4000 As List(Of EnEventoREINF) = New List(Of EnEventoREINF) From
                        {
                            EnEventoREINF.R4010, EnEventoREINF.R4020, EnEventoREINF.R4040
                        }

                    ' Only the requested codes that are periodic events are kept, and the periodic
                    ' validation runs only when at least one remains.
                    Dim evtPeriodicosProcessar = evtProcessar.Where(Function(x) evtsPeriodicos.Contains(x)).ToArray()

                    If evtPeriodicosProcessar IsNot Nothing AndAlso evtPeriodicosProcessar.Length > 0 Then
                        Dim validaCriacao = validadora.ValidarCriacaoEventoPeriodico(contaEmpresaFiliais, dados.DataInicioMes, dados.DataFimMes, True, False)
                        ' A failed periodic validation returns the shared result without this
                        ' method adding a message.
                        If Not validaCriacao.Sucesso Then
                            Return resultadoEnvioLotes
                        End If
                    End If
                    Dim evtsR4000Processar = evtProcessar.Where(Function(x) eventosR4000.Contains(x)).ToArray

                    If evtsR4000Processar IsNot Nothing AndAlso evtsR4000Processar.Length > 0 Then
                        ' Only the first requested R-4000 event is passed to the closed-period
                        ' check, which is taken to stand for the whole series.
                        Dim validaPeriodoFechado = validadora.ValidarPeriodoFechadoPorSerie(evtsR4000Processar(0), contaEmpresaFiliais, dados.DataInicioMes, dados.DataFimMes, False)
                        If Not validaPeriodoFechado.Sucesso Then
                            resultadoEnvioLotes.Mensagem = "Existe fechamento do Reinf para para a série R-4000 no período selecionado. Para gerar eventos é necessário reabrir o período!"
                            Return resultadoEnvioLotes
                        End If
                    End If

                    ' The counter runs from 0 to RecordCount inclusive, so there is one pass more
                    ' than there are branch rows. The cursor only moves from the second pass on:
                    ' the first pass uses the company the caller gave, the second the first row,
                    ' the third the second row, and so on; at EOF the last code stays in place.
                    For numeroEmpresas = 0 To empresasFiliais.RecordCount
                        ' Regenerates the XML of the requested events for the current dados before
                        ' the pending ones are queued.
                        gerEvento.AtualizarXMLEventoEFDReinf(dados, evtProcessar, strEmpresas)

                        ' Without an R1000 in situation Enviado only the R1000 is queued and the
                        ' message about waiting for its processing is set; every other requested
                        ' code is skipped. When one exists, each requested code is queued in turn
                        ' by setting dados.CodigoEvento before the query.
                        evtProcessar.ForEach(Sub(evtAtual)
                                                 If rsEventos.BOF Then
                                                     ' ToString on the enum gives its member name, so the
                                                     ' test matches the R1000 member.
                                                     If evtAtual.ToString = "R1000" Then
                                                         dados.CodigoEvento = evtAtual.ToString

                                                         ConsultarEventoNaoEnviadoPendente(dados)
                                                         resultadoEnvioLotes.Mensagem = "Evento R1000 enviado com SUCESSO, para enviar os demais eventos é necessário um evento R1000 enviado e processado."
                                                     End If
                                                 Else
                                                     dados.CodigoEvento = evtAtual.ToString
                                                     ConsultarEventoNaoEnviadoPendente(dados)
                                                 End If
                                             End Sub)

                        ' Batches are built from everything queued in this pass; their events
                        ' already carry the new lot numbers when they are sent.
                        Dim lotesEventos As List(Of LoteEFDReinf) = GerarLotesEventos(parametrosLote)

                        DadosBase = dados
                        lotesEventos.ForEach(Sub(lt)
                                                 ' Each batch is sent with gravarRetorno True, so its
                                                 ' status, occurrences and event situations are
                                                 ' stored; the replies are collected in
                                                 ' RetornosLoteEnviados.
                                                 RetornosLoteEnviados.Add(EnviaLoteEFDReinf(lt, parametrosLote, dados.TipoAmbiente, True))
                                             End Sub)
                        ' The queue is emptied so the next pass starts only with the events it
                        ' queues itself.
                        evtLotes.listaEventosLote.Clear()
                        assinador.Dispose()

                        If numeroEmpresas > 0 Then
                            ' MoveNext is skipped on the first pass so the first branch row is
                            ' still current when it is read below.
                            empresasFiliais.MoveNext()
                        End If

                        If empresasFiliais.EOF = False Then
                            ' The next pass works on this company code; at EOF dados keeps the
                            ' previous code.
                            dados.CodigoEmpresa = empresasFiliais.Fields("Empresa_spcg").Value
                        End If

                        ' When R2010 or R2020 is requested the loop ends after the first pass, so
                        ' branches get no passes of their own.
                        If evtProcessar.Contains(EnEventoREINF.R2010) = True Or evtProcessar.Contains(EnEventoREINF.R2020) = True Then
                            Exit For
                        End If
                    Next
                    ' Restores the company code saved before the loop.
                    dados.CodigoEmpresa = contaEmpresaFiliais
                Else
                    ' Reached when an R1000 exists but the batch holding it is not Processado.
                    resultadoEnvioLotes.Mensagem = "É necessário existir pelo menos um evento R1000 enviado e processado para enviar os demais eventos."
                End If
                EnviarLoteEvento = resultadoEnvioLotes
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Queues the pending events of the code in dadosEvento.CodigoEvento for the head company
        ''' and period, passing situations 0 and 2 as the string list "0, 2". A nonzero
        ''' NumeroEventoAlterado switches to the query keyed by that altered event. Found rows are
        ''' appended to evtLotes.listaEventosLote; the returned result is always a new, unfilled
        ''' instance.
        ''' </summary>
        Private Function ConsultarEventoNaoEnviadoPendente(dadosEvento As DadosBaseEvento) As ResultadoExecucao
            Dim resultado As ResultadoExecucao = New ResultadoExecucao
            Dim gerMonitorEventos As New GerMonitorEventosReinf
            Dim rsEventos As Recordset = New Recordset

            Dim gerProcessamento As New GerProcessamentoEventos

            Try
                ' Zero selects the plain query by period and situation; any other value selects
                ' the query tied to that altered event number.
                If dadosEvento.NumeroEventoAlterado = 0 Then
                    rsEventos = gerMonitorEventos.ConsultaEventoPorPeriodoStatus(dadosEvento.CodigoEmpresaMatriz, "0, 2", dadosEvento.CodigoEvento, dadosEvento.DataInicioMes, dadosEvento.DataFimMes, Nothing, -1)
                Else
                    rsEventos = gerMonitorEventos.ConsultaEventoPorPeriodoStatusEvAlterado(dadosEvento.CodigoEmpresaMatriz, "0, 2", dadosEvento.CodigoEvento, dadosEvento.DataInicioMes, dadosEvento.DataFimMes, dadosEvento.NumeroEventoAlterado)
                End If

                ' Reading starts only when the cursor is on a row; PreencheInfoEventoReinf then
                ' walks to EOF.
                If rsEventos.EOF = False Then
                    PreencheInfoEventoReinf(rsEventos, evtLotes.listaEventosLote)
                End If

                ConsultarEventoNaoEnviadoPendente = resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Copies every row, from the current cursor position to EOF, into a new EventoREINFInfo
        ''' appended to lsEventos. Date columns and NumLote_evtr may be DBNull and then become null
        ''' columns on the record; NumEventoAlterado_evtr is always set null, whatever the row
        ''' holds. Nothing is read when RecordCount is not positive.
        ''' </summary>
        Private Sub PreencheInfoEventoReinf(RsEvento As Recordset, ByRef lsEventos As List(Of EventoREINFInfo))
            Try
                If RsEvento.RecordCount > 0 Then
                    Do While RsEvento.EOF = False
                        Dim infoEventoREINF As EventoREINFInfo = New EventoREINFInfo
                        infoEventoREINF.NumEvento_evtr = RsEvento.Fields("NumEvento_evtr").Value
                        infoEventoREINF.Empresa_evtr = RsEvento.Fields("Empresa_evtr").Value
                        infoEventoREINF.CodEvento_evtr = RsEvento.Fields("CodEvento_evtr").Value
                        infoEventoREINF.Situacao_evtr = RsEvento.Fields("Situacao_evtr").Value
                        infoEventoREINF.GrupoEvento_evtr = RsEvento.Fields("GrupoEvento_evtr").Value
                        infoEventoREINF.TipoEnvio_evtr = RsEvento.Fields("TipoEnvio_evtr").Value
                        infoEventoREINF.TipoAmbiente_evtr = RsEvento.Fields("TipoAmbiente_evtr").Value
                        infoEventoREINF.ProcEmissao_evtr = RsEvento.Fields("ProcEmissao_evtr").Value
                        infoEventoREINF.VerProcEmissao_evtr = RsEvento.Fields("VerProcEmissao_evtr").Value
                        infoEventoREINF.CodResProc_evtr = RsEvento.Fields("CodResProc_evtr").Value
                        infoEventoREINF.AcaoEvento_evtr = RsEvento.Fields("AcaoEvento_evtr").Value
                        infoEventoREINF.IdRegistro_evtr = RsEvento.Fields("IdRegistro_evtr").Value
                        infoEventoREINF.XMLEvento_evtr = RsEvento.Fields("XMLEvento_evtr").Value
                        infoEventoREINF.VersaoLayout_evtr = RsEvento.Fields("VersaoLayout_evtr").Value
                        infoEventoREINF.EmpresaEscr_evtr = RsEvento.Fields("EmpresaEscr_evtr").Value
                        SetarCampoNullo(infoEventoREINF, RsEvento, "DataRetorno_evtr")
                        SetarCampoNullo(infoEventoREINF, RsEvento, "DataEntrega_evtr")
                        SetarCampoNullo(infoEventoREINF, RsEvento, "DataInicio_evtr")
                        SetarCampoNullo(infoEventoREINF, RsEvento, "DataTermino_evtr")
                        SetarCampoNullo(infoEventoREINF, RsEvento, "DataCadastro_evtr")
                        infoEventoREINF.UsrCad_evtr = RsEvento.Fields("UsrCad_evtr").Value

                        ' NumLote_evtr is assigned only when the column has a value; a DBNull
                        ' leaves the record's column null.
                        If IsDBNull(RsEvento.Fields("NumLote_evtr").Value) Then
                            infoEventoREINF.SetColumnNull("NumLote_evtr")
                        Else
                            infoEventoREINF.NumLote_evtr = RsEvento.Fields("NumLote_evtr").Value
                        End If

                        infoEventoREINF.SetColumnNull("NumEventoAlterado_evtr")
                        lsEventos.Add(infoEventoREINF)
                        ' Advances the cursor; without it the loop would never reach EOF.
                        RsEvento.MoveNext()
                    Loop
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Moves one column from the recordset into the record by name, turning DBNull into a null
        ''' column instead of assigning it. The column name must exist in both the recordset and the
        ''' record.
        ''' </summary>
        Private Sub SetarCampoNullo(ByRef info As EventoREINFInfo, ByRef dados As Recordset, Coluna As String)
            Try
                If Not IsDBNull(dados.Fields(Coluna).Value) Then
                    info.SetValueColumn(Coluna, dados.Fields(Coluna).Value)
                Else
                    info.SetColumnNull(Coluna)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the certificate from its name and PIN and writes the certificate and the
        ''' transmitter's registration number back into parametros. With an empty or Nothing
        ''' CertificadoNome nothing is changed, so parametros.Certificado keeps its earlier value,
        ''' which every caller then tests for Nothing.
        ''' </summary>
        Private Sub CarregarCertificadoDigitalRSA256(ByRef parametros As ParametrosEnvioLote)
            Try
                Dim _ReinfCertificado As ReinfCertificado
                If Not String.IsNullOrEmpty(parametros.CertificadoNome) Then
                    ' Registers RSAPKCS1SHA256SignatureDescription with CryptoConfig under the
                    ' RSA-SHA256 algorithm identifier, so XML signing can create that algorithm by
                    ' name; it runs on every call that has a certificate name, before the
                    ' certificate is prepared.
                    System.Security.Cryptography.CryptoConfig.AddAlgorithm(GetType(RSAPKCS1SHA256SignatureDescription), {"http://www.w3.org/2001/04/xmldsig-more#rsa-sha256"})

                    _ReinfCertificado = New ReinfCertificado(parametros.CertificadoNome, parametros.CertificadoPin)
                    _ReinfCertificado.PreparaCertificadoDigital()
                    ' The transmitter number taken from the certificate later reaches CriarLote
                    ' through parametros.CnpjTransmissor in GerarLotesEventos.
                    parametros.CnpjTransmissor = _ReinfCertificado.Transmissor.nrInsc
                    parametros.Certificado = _ReinfCertificado.CertificadoDigital
                Else
                    _ReinfCertificado = Nothing
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

#Region "Processamento do EFD REINF"

        ''' <summary>
        ''' Stores what the service said about the batch as a whole: the protocol and status go to
        ''' the batch record, and every batch-level occurrence is inserted as its own row with the
        ''' user and the current time. It runs on every send with gravarRetorno True and on every
        ''' consult, before any per-event handler.
        ''' </summary>
        Public Sub ProcessarRetorno(retorno As RetornoEventosREINF, CodigoLote As Long, Usuario As String)
            Dim infoOcorLote As OcorrenciaLoteEventoREINFInfo
            Dim ocorLote As OcorrenciaLoteEventoREINF = New OcorrenciaLoteEventoREINF
            Try
                ' A new batch manager is made on each call and kept in the gerLoteREINF field,
                ' which the return handlers also replace.
                gerLoteREINF = New GerLotesReinf()

                ' Only the asynchronous batch reply is read here; per-event results are left to
                ' the other return handlers.
                Dim retLote As v2_1_2.RetornoLoteEventosAssincrono.ReinfRetornoLoteEventosAssincrono = retorno.RetornoLoteEventos.retornoLoteEventosAssincrono

                ' A response code of 3 is stored as Rejeitado. Any other code is stored unchanged as
                ' the batch status.
                gerLoteREINF.AtualizarRetornoLote(CodigoLote, retLote.dadosRecepcaoLote.protocoloEnvio, IIf(retLote.status.cdResposta = 3, EnSituacaoEvento.Rejeitado, retLote.status.cdResposta))

                ' Each occurrence is inserted as soon as it is read, so an empty list leaves only
                ' the status update.
                retLote.status.ocorrencias.ForEach(Sub(ocorrencia)
                                                       infoOcorLote = New OcorrenciaLoteEventoREINFInfo
                                                       infoOcorLote.NumLote_oloevtr = CodigoLote
                                                       infoOcorLote.CodOcorrencia_oloevtr = ocorrencia.codigo
                                                       infoOcorLote.Descricao_oloevtr = ocorrencia.descricao
                                                       infoOcorLote.TipoOcorrencia_oloevtr = ocorrencia.tipo
                                                       infoOcorLote.Localizacao_oloevtr = ocorrencia.localizacao
                                                       infoOcorLote.DataCad_oloevtr = Date.Now()
                                                       infoOcorLote.UsrCad_oloevtr = Usuario
                                                       ocorLote.Insert(infoOcorLote)
                                                   End Sub)


                retLote = Nothing
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Finds an event's number by its IdRegistro_evtr; single quotes in the id are doubled
        ''' before it goes between quotes in the SQL text. The first returned row is used, and an
        ''' unknown id raises an error from the recordset when the field of the empty result is
        ''' read.
        ''' </summary>
        Private Function BuscarNumeroEvento(ByVal IdEvento As String) As Long
            Dim gerEventos As New EventoREINF
            Dim SQL As String = String.Empty
            SQL = "SELECT NumEvento_evtr " & _
                  " FROM EventoREINF WHERE IdRegistro_evtr = '" & Replace(IdEvento, "'", "''") & "' "
            Try
                BuscarNumeroEvento = gerEventos.LoadSqlRecordset(SQL, Nothing, CommandTypeEnum.adCmdText).Fields("NumEvento_evtr").Value
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends one R1000, built from dados and then edited into a removal request, to the
        ''' restricted production environment. When the reply has response code 1 and the shared
        ''' result lists no events, the head company's local REINF data are deleted through
        ''' ExcluirBaseReinf and a message says the base was reset.
        ''' </summary>
        Public Function EnviarEventoLimparBase(parametrosLote As ParametrosEnvioLote, dados As DadosBaseEvento) As EnvioEventosResultado
            Dim docXML As New Xml.XmlDocument
            Dim loteEvento As New LoteEventoREINFInfo
            Dim lote As LoteEFDReinf

            Dim evento As EventoREINFInfo = Nothing
            Dim gerEvento As New GerMonitorEventosReinf

            Try
                ' Unlike EnviarLoteEvento, the certificate is always loaded here, whatever the
                ' request holds.
                CarregarCertificadoDigitalRSA256(parametrosLote)

                If IsNothing(parametrosLote.Certificado) Then
                    resultadoEnvioLotes.Mensagem = "O certificado digital é obrigatório para realizar o processamento dos eventos REINF."
                    Return resultadoEnvioLotes
                End If

                ' Progress text shown before the event is built.
                NotificacaoEFDReinf.onExecutarAcao("Gerando evento para limpar base de produção restrita... ")
                evento = New EventoREINFInfo

                ' dados is set up for a non-periodic R1000 with the relief indicator set to zero
                ' before MontarEventoReinf builds the stored record from it.
                dados.GrupoEvento = EnGrupoEvento.NaoPeriodicos
                dados.CodigoEvento = EnEventoREINF.R1000.ToString
                dados.IndDesoneracaoFolhaCPRB = 0
                evento = gerEvento.MontarEventoReinf(dados)

                ' No certificate is passed here; the event's XML is signed later in
                ' EnviaLoteEFDReinf with the certificate from parametrosLote.
                Dim eventoR1000 As EventoEFDReinf = ProcessaEvento(evento, Nothing, dados)
                ' XPath finds these elements only with their namespace bound to a prefix, because
                ' they are in that namespace in the event document.
                Dim nsMgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(eventoR1000.DocumentoXML.NameTable)
                nsMgr.AddNamespace("ns", "http://www.reinf.esocial.gov.br/schemas/evtInfoContribuinte/v2_01_02")
                Dim evento_ideEvento As Xml.XmlNode = eventoR1000.DocumentoXML.SelectSingleNode("//ns:ideEvento", nsMgr)
                ' The children of ideEvento are changed by position: the first gets 2 and the
                ' third gets RemoverContribuinte, so this depends on the element order the event
                ' class produces.
                evento_ideEvento.ChildNodes(0).InnerText = "2"
                evento_ideEvento.ChildNodes(2).InnerText = "RemoverContribuinte"

                ' The first child of infoCadastro is set to 00, again by position.
                eventoR1000.DocumentoXML.SelectSingleNode("//ns:infoCadastro", nsMgr).ChildNodes(0).InnerText = "00"


                ' The batch info is filled the same way CriarLote fills it, but GravarLoteEvento
                ' is not called, so no batch record is saved for this send.
                loteEvento.GrupoEvento_loevtr = EnGrupoEvento.NaoPeriodicos
                loteEvento.DataGeracao_loevtr = Date.Now
                loteEvento.VerAplRec_loevtr = parametrosLote.VersaoUAU
                loteEvento.DataEnvio_loevtr = DateTime.Now
                loteEvento.StatusProcessamento_loevtr = 101
                lote = New LoteEFDReinf(loteEvento)
                lote.CodigoEmpresa = parametrosLote.Empresa

                ' The edited document is copied back into the record's XML, because
                ' EnviaLoteEFDReinf signs and sends that text rather than the document.
                eventoR1000.InfoEventoReinf.XMLEvento_evtr = eventoR1000.DocumentoXML.OuterXml.Trim
                lote.EventosPendentes.Add(eventoR1000.InfoEventoReinf)
                DadosBase = dados
                ' gravarRetorno False means no batch or event status is stored; only R1000 errors
                ' from the reply are copied into resultadoEnvioLotes.
                Dim retornoLimparBase As RetornoEventosREINF = EnviaLoteEFDReinf(lote, parametrosLote, EnTipoAmbiente.ProducaoRestrita, False)

                ' Any entry already in ListaEventosEnviados, whether from this reply or from an
                ' earlier call on this instance, prevents the reset.
                If resultadoEnvioLotes.ListaEventosEnviados.Count = 0 AndAlso retornoLimparBase.RetornoLoteEventos.retornoLoteEventosAssincrono.status.cdResposta = 1 Then
                    gerEvento.ExcluirBaseReinf(dados.CodigoEmpresaMatriz, True)
                    resultadoEnvioLotes.Mensagem = "A base da RF foi resetada."
                End If

                EnviarEventoLimparBase = resultadoEnvioLotes

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Handles the per-event totalizer returns of one consulted batch. A status of 1 stores the
        ''' item's occurrences and marks the event Rejeitado, or Enviado in the MS1078 case; any
        ''' other status marks it Enviado with a receipt and counts a success. Afterwards a batch
        ''' with no success and no RetornoEvt items is deleted, or set to Enviado when MS1078 was
        ''' seen, and any success writes an R9001 record.
        ''' </summary>
        Private Sub ProcessarRetornoEvento(ByRef retorno As RetornoEventosREINF, CodigoLote As Integer, Usuario As String)

            Dim numeroEvento2099 As Long = 0
            Dim OcorrenciaLote As Boolean = True
            Dim ChaveAcesso As String = ""
            Dim _GerLoteReinf As GerLotesReinf = New GerLotesReinf
            Dim gerEvento As GerMonitorEventosReinf = New GerMonitorEventosReinf
            Dim eventoR2060 As EventoREINF
            Try

                ContadorEventosSucesso = 0
                GerMonitoreventos = New GerMonitorEventosReinf()
                gerLoteREINF = New GerLotesReinf()
                retorno.RetornoTotalizadorEvento.ForEach(Sub(evento)
                                                             ' The code is rebuilt as R plus the reported event
                                                             ' type so it can be compared with the EnEventoREINF
                                                             ' member names below.
                                                             CodEvento = "R" & evento.evtTotal.infoRecEv.tpEv
                                                             IdEvento = evento.evtTotal.infoRecEv.idEv
                                                             ' The return carries only the event id, so the
                                                             ' stored event number is looked up by it.
                                                             NumeroEvento = BuscarNumeroEvento(IdEvento)
                                                             Dim status As TStatus = evento.evtTotal.ideRecRetorno.ideStatus
                                                             ' Status 1 is the error path; every other value, 0
                                                             ' included, is handled as accepted.
                                                             If status.cdRetorno.Equals("1") Then
                                                                 ocorEvento = New OcorrenciaEventoREINF()
                                                                 status.regOcorrs.ForEach(Sub(ocorrencia)
                                                                                              infoOcorEvento = New OcorrenciaEventoREINFInfo
                                                                                              infoOcorEvento.CodOcorrencia_oevtr = ocorrencia.codResp
                                                                                              ' Descriptions are cut to their first 1000
                                                                                              ' characters before storing.
                                                                                              infoOcorEvento.Descricao_oevtr = Left(ocorrencia.dscResp, 1000)
                                                                                              infoOcorEvento.TipoOcorrencia_oevtr = ocorrencia.tpOcorr
                                                                                              infoOcorEvento.NumEvento_oevtr = NumeroEvento
                                                                                              infoOcorEvento.Localizacao_oevtr = ocorrencia.localErroAviso
                                                                                              infoOcorEvento.DataCad_oevtr = DateTime.Now
                                                                                              infoOcorEvento.UsrCad_oevtr = Usuario
                                                                                              ocorEvento.AddNew(infoOcorEvento)
                                                                                          End Sub)

                                                                 ' Occurrence rows are saved only when at least one
                                                                 ' was added.
                                                                 If ocorEvento.RowCount > 0 Then ocorEvento.Save(False)

                                                                 ' The event's lot number is cleared unless the
                                                                 ' occurrence is MS1078, which keeps the event tied
                                                                 ' to its batch.
                                                                 If Not ocorEvento.CodOcorrencia_oevtr = "MS1078" Then
                                                                     _GerLoteReinf.LimparNumLoteEventoReinfPorID(IdEvento)
                                                                 End If

                                                                 ' OcorrenciaLote is reset for each item, so a failed
                                                                 ' code is added to the shared result only when the
                                                                 ' list does not already hold that code; several
                                                                 ' failures of one code give one entry.
                                                                 OcorrenciaLote = True
                                                                 resultadoEnvioLotes.ListaEventosEnviados.ForEach(Sub(item)
                                                                                                                      If item.EventosEnviados = CodEvento Then
                                                                                                                          OcorrenciaLote = False
                                                                                                                      End If
                                                                                                                  End Sub)
                                                                 If OcorrenciaLote Then
                                                                     resultadoEnvioLotes.ListaEventosEnviados.Add(New ResultadoEnvioEventosReinf(CodEvento, False))
                                                                 End If

                                                                 ' MS1078 keeps the event Enviado with the delivery
                                                                 ' protocol and is remembered in ChaveAcesso for the
                                                                 ' batch decision below; any other occurrence marks
                                                                 ' the event Rejeitado.
                                                                 If "MS1078" = ocorEvento.CodOcorrencia_oevtr Then
                                                                     ChaveAcesso = "MS1078"
                                                                     GerMonitoreventos.GravarSituacaoEventoReinf(NumeroEvento, EnSituacaoEvento.Enviado, evento.evtTotal.infoRecEv.nrProtEntr)
                                                                 Else
                                                                     GerMonitoreventos.GravarSituacaoEventoReinf(NumeroEvento, EnSituacaoEvento.Rejeitado, evento.evtTotal.infoRecEv.nrProtEntr)
                                                                 End If
                                                             Else
                                                                 ' An accepted R2099 stores the delivery protocol as
                                                                 ' its receipt; every other code stores nrRecArqBase.
                                                                 GerMonitoreventos.GravarSituacaoEventoReinf(NumeroEvento, EnSituacaoEvento.Enviado, IIf(CodEvento = EnEventoREINF.R2099.ToString, evento.evtTotal.infoRecEv.nrProtEntr, evento.evtTotal.infoRecEv.nrRecArqBase))

                                                                 ' An accepted R9000 marks the event it points to
                                                                 ' through NumEventoAlterado_evtr as Excluido. That
                                                                 ' number is then linked to the R9001 record, and
                                                                 ' with several R9000 in one return only the last
                                                                 ' target is kept.
                                                                 If CodEvento = EnEventoREINF.R9000.ToString Then
                                                                     Dim eventoParaExclusao As New EventoREINF
                                                                     eventoParaExclusao.LoadByPrimaryKey(NumeroEvento)
                                                                     numeroEvento2099 = eventoParaExclusao.GetInfoData().NumEventoAlterado_evtr
                                                                     GerMonitoreventos.GravarSituacaoEventoReinf(numeroEvento2099, EnSituacaoEvento.Excluido, Nothing)
                                                                 End If
                                                                 ' For an accepted R2060 that is a rectification, the
                                                                 ' linked CPRB calculation is moved to its
                                                                 ' rectification status, but only when the link
                                                                 ' number is positive.
                                                                 If CodEvento = EnEventoREINF.R2060.ToString Then
                                                                     eventoR2060 = New EventoREINF
                                                                     eventoR2060.LoadByPrimaryKey(NumeroEvento)
                                                                     ' The R2060 row must exist, checked through its
                                                                     ' recordset count, before its send type is read.
                                                                     If CType(eventoR2060.DefaultView, RecordsetClass).RecordCount > 0 AndAlso eventoR2060.GetInfoData.TipoEnvio_evtr = EnTipoEnvio.Retificacao Then
                                                                         Dim gerApuracaoCPRB As New GerApuracaoCPRB
                                                                         Dim vEventoApuracao = gerApuracaoCPRB.ConsultarVinculoApuracaoPorEvento(NumeroEvento)
                                                                         If vEventoApuracao.NumApCprbD_evapd > 0 Then
                                                                             gerApuracaoCPRB.AlterarStatusApuracaoRetificacao(vEventoApuracao.NumApCprbD_evapd)
                                                                         End If
                                                                     End If
                                                                 End If

                                                                 ContadorEventosSucesso += 1
                                                             End If
                                                         End Sub)
                ' The batch is dropped only when nothing succeeded here and there are no
                ' RetornoEvt items left for ProcessarRetornoEvt to handle.
                If ContadorEventosSucesso.Equals(0) And retorno.RetornoEvt.Count = 0 Then
                    If Not ChaveAcesso = "MS1078" Then
                        gerLoteREINF.ExcluiLote(DirectCast(gerLoteREINF.ConsultarLoteEventoReinfPorNumeroLote(CodigoLote), _LoteEventoREINF).GetInfoData)
                    Else
                        ' With MS1078 the batch is kept and set to Enviado instead of being
                        ' deleted.
                        gerLoteREINF.AlterarSituacaoLoteEventoReinf(CodigoLote, EnSituacaoEvento.Enviado)
                    End If
                Else
                    If ContadorEventosSucesso > 0 Then
                        ' The R9001 record reuses DadosBase, which the caller set together with
                        ' XMLEventoEnviado; a new access key is built from the company, the
                        ' current time and the code, and the protocol is the batch's.
                        DadosBase.CodigoEvento = EnEventoREINF.R9001.ToString
                        DadosBase.IdEvento = gerEvento.MontaChaveAcesso(DadosBase.CodigoEmpresa, DateAndTime.Now, DadosBase.CodigoEvento, -1)
                        DadosBase.NumeroProtocoloEntrega = retorno.RetornoLoteEventos.retornoLoteEventosAssincrono.dadosRecepcaoLote.protocoloEnvio
                        ' numeroEvento2099 is nonzero only when an R9000 was accepted, and then
                        ' links the new record to the excluded event.
                        GravarRetornoEventoEnviadoREINF(DadosBase, CodigoLote, numeroEvento2099)
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Handles the RetornoEvt items of a batch the way ProcessarRetornoEvento handles totalizer
        ''' items, with these differences: the lot number is cleared on every failure, nrProtLote is
        ''' stored on failure and as the R4099 receipt, an accepted R9000 also drops the excluded
        ''' event's calculation link and payment-process link, and success writes an R9005 record.
        ''' </summary>
        Private Sub ProcessarRetornoEvt(ByRef retorno As RetornoEventosREINF, CodigoLote As Integer, Usuario As String)
            Dim numeroEvento4099 As Long = 0
            Dim OcorrenciaLote As Boolean = True
            Dim ChaveAcesso As String = ""
            Dim QtdOcorr As Integer
            Dim _GerLoteReinf As GerLotesReinf = New GerLotesReinf
            Dim gerEvento As GerMonitorEventosReinf = New GerMonitorEventosReinf

            Try
                GerMonitoreventos = New GerMonitorEventosReinf()
                gerLoteREINF = New GerLotesReinf()
                retorno.RetornoEvt.ForEach(Sub(evento)
                                               CodEvento = "R" & evento.evtRet.infoRecEv.tpEv
                                               IdEvento = evento.evtRet.infoRecEv.idEv
                                               NumeroEvento = BuscarNumeroEvento(IdEvento)
                                               Dim status As TStatus = evento.evtRet.ideRecRetorno.ideStatus
                                               If status.cdRetorno.Equals("1") Then
                                                   ocorEvento = New OcorrenciaEventoREINF()
                                                   status.regOcorrs.ForEach(Sub(ocorrencia)
                                                                                infoOcorEvento = New OcorrenciaEventoREINFInfo
                                                                                infoOcorEvento.CodOcorrencia_oevtr = ocorrencia.codResp
                                                                                infoOcorEvento.Descricao_oevtr = Left(ocorrencia.dscResp, 1000)
                                                                                infoOcorEvento.TipoOcorrencia_oevtr = ocorrencia.tpOcorr
                                                                                infoOcorEvento.NumEvento_oevtr = NumeroEvento
                                                                                infoOcorEvento.Localizacao_oevtr = ocorrencia.localErroAviso
                                                                                infoOcorEvento.DataCad_oevtr = DateTime.Now
                                                                                infoOcorEvento.UsrCad_oevtr = Usuario
                                                                                ocorEvento.AddNew(infoOcorEvento)
                                                                            End Sub)
                                                   If ocorEvento.RowCount > 0 Then ocorEvento.Save(False)

                                                   ' Unlike ProcessarRetornoEvento, the lot number is
                                                   ' cleared even for MS1078.
                                                   _GerLoteReinf.LimparNumLoteEventoReinfPorID(IdEvento)
                                                   resultadoEnvioLotes.ListaEventosEnviados.ForEach(Sub(item)
                                                                                                        If item.EventosEnviados = CodEvento Then
                                                                                                            OcorrenciaLote = False
                                                                                                        End If
                                                                                                    End Sub)
                                                   If OcorrenciaLote Then
                                                       resultadoEnvioLotes.ListaEventosEnviados.Add(New ResultadoEnvioEventosReinf(CodEvento, False))
                                                   End If

                                                   If "MS1078" = ocorEvento.CodOcorrencia_oevtr Then
                                                       ChaveAcesso = "MS1078"
                                                       ' On failure the batch protocol nrProtLote is
                                                       ' stored; MS1078 still keeps the event Enviado.
                                                       GerMonitoreventos.GravarSituacaoEventoReinf(NumeroEvento, EnSituacaoEvento.Enviado, evento.evtRet.infoRecEv.nrProtLote)
                                                   Else
                                                       GerMonitoreventos.GravarSituacaoEventoReinf(NumeroEvento, EnSituacaoEvento.Rejeitado, evento.evtRet.infoRecEv.nrProtLote)
                                                   End If
                                               Else
                                                   ' An accepted R4099 stores the batch protocol as its
                                                   ' receipt; every other code stores nrRecArqBase.
                                                   GerMonitoreventos.GravarSituacaoEventoReinf(NumeroEvento, EnSituacaoEvento.Enviado, IIf(CodEvento = EnEventoREINF.R4099.ToString, evento.evtRet.infoRecEv.nrProtLote, evento.evtRet.infoRecEv.nrRecArqBase))

                                                   If CodEvento = EnEventoREINF.R9000.ToString Then
                                                       Dim eventoParaExclusao As New EventoREINF
                                                       eventoParaExclusao.LoadByPrimaryKey(NumeroEvento)
                                                       numeroEvento4099 = eventoParaExclusao.GetInfoData().NumEventoAlterado_evtr
                                                       GerMonitoreventos.GravarSituacaoEventoReinf(numeroEvento4099, EnSituacaoEvento.Excluido, Nothing)
                                                       ' Besides being marked Excluido, the target event
                                                       ' loses its calculation link and its payment-process
                                                       ' link.
                                                       GerMonitoreventos.RemoverEventoApuracao(numeroEvento4099)
                                                       GerMonitoreventos.ExcluirEventoREINFProcessoPagamento(numeroEvento4099)
                                                   End If

                                                   ContadorEventosSucesso += 1
                                                   ' QtdOcorr counts only this call's successes, while
                                                   ' the shared counter may also hold earlier ones;
                                                   ' only QtdOcorr decides whether R9005 is written.
                                                   QtdOcorr += 1
                                               End If

                                           End Sub)
                ' The zero test uses the shared counter, so a success from ProcessarRetornoEvento
                ' in the same batch keeps the batch from being deleted here.
                If ContadorEventosSucesso.Equals(0) Then
                    If Not ChaveAcesso = "MS1078" Then
                        gerLoteREINF.ExcluiLote(DirectCast(gerLoteREINF.ConsultarLoteEventoReinfPorNumeroLote(CodigoLote), _LoteEventoREINF).GetInfoData)
                    Else
                        gerLoteREINF.AlterarSituacaoLoteEventoReinf(CodigoLote, EnSituacaoEvento.Enviado)
                    End If
                Else
                    If QtdOcorr > 0 Then
                        ' R9005 is filled like the R9001 of ProcessarRetornoEvento, and
                        ' numeroEvento4099 links the last excluded event when an R9000 was
                        ' accepted.
                        DadosBase.CodigoEvento = EnEventoREINF.R9005.ToString
                        DadosBase.IdEvento = gerEvento.MontaChaveAcesso(DadosBase.CodigoEmpresa, DateAndTime.Now, DadosBase.CodigoEvento, -1)
                        DadosBase.NumeroProtocoloEntrega = retorno.RetornoLoteEventos.retornoLoteEventosAssincrono.dadosRecepcaoLote.protocoloEnvio
                        GravarRetornoEventoEnviadoREINF(DadosBase, CodigoLote, numeroEvento4099)
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Handles the RetornoEventoCons items exactly as ProcessarRetornoEvt handles RetornoEvt,
        ''' except that an accepted item always stores nrRecArqBase as its receipt, R4099 included.
        ''' </summary>
        Private Sub ProcessarRetornoEvtCons(ByRef retorno As RetornoEventosREINF, CodigoLote As Integer, Usuario As String)
            Dim numeroEvento4099 As Long = 0
            Dim OcorrenciaLote As Boolean = True
            Dim ChaveAcesso As String = ""
            Dim QtdOcorr As Integer
            Dim _GerLoteReinf As GerLotesReinf = New GerLotesReinf
            Dim gerEvento As GerMonitorEventosReinf = New GerMonitorEventosReinf

            Try
                GerMonitoreventos = New GerMonitorEventosReinf()
                gerLoteREINF = New GerLotesReinf()
                retorno.RetornoEventoCons.ForEach(Sub(evento)
                                                      CodEvento = "R" & evento.evtRetCons.infoRecEv.tpEv
                                                      IdEvento = evento.evtRetCons.infoRecEv.idEv
                                                      NumeroEvento = BuscarNumeroEvento(IdEvento)
                                                      Dim status As TStatus = evento.evtRetCons.ideRecRetorno.ideStatus
                                                      If status.cdRetorno.Equals("1") Then
                                                          ocorEvento = New OcorrenciaEventoREINF()
                                                          status.regOcorrs.ForEach(Sub(ocorrencia)
                                                                                       infoOcorEvento = New OcorrenciaEventoREINFInfo
                                                                                       infoOcorEvento.CodOcorrencia_oevtr = ocorrencia.codResp
                                                                                       infoOcorEvento.Descricao_oevtr = Left(ocorrencia.dscResp, 1000)
                                                                                       infoOcorEvento.TipoOcorrencia_oevtr = ocorrencia.tpOcorr
                                                                                       infoOcorEvento.NumEvento_oevtr = NumeroEvento
                                                                                       infoOcorEvento.Localizacao_oevtr = ocorrencia.localErroAviso
                                                                                       infoOcorEvento.DataCad_oevtr = DateTime.Now
                                                                                       infoOcorEvento.UsrCad_oevtr = Usuario
                                                                                       ocorEvento.AddNew(infoOcorEvento)
                                                                                   End Sub)
                                                          If ocorEvento.RowCount > 0 Then ocorEvento.Save(False)

                                                          _GerLoteReinf.LimparNumLoteEventoReinfPorID(IdEvento)
                                                          resultadoEnvioLotes.ListaEventosEnviados.ForEach(Sub(item)
                                                                                                               If item.EventosEnviados = CodEvento Then
                                                                                                                   OcorrenciaLote = False
                                                                                                               End If
                                                                                                           End Sub)
                                                          If OcorrenciaLote Then
                                                              resultadoEnvioLotes.ListaEventosEnviados.Add(New ResultadoEnvioEventosReinf(CodEvento, False))
                                                          End If

                                                          If "MS1078" = ocorEvento.CodOcorrencia_oevtr Then
                                                              ChaveAcesso = "MS1078"
                                                              GerMonitoreventos.GravarSituacaoEventoReinf(NumeroEvento, EnSituacaoEvento.Enviado, evento.evtRetCons.infoRecEv.nrProtLote)
                                                          Else
                                                              GerMonitoreventos.GravarSituacaoEventoReinf(NumeroEvento, EnSituacaoEvento.Rejeitado, evento.evtRetCons.infoRecEv.nrProtLote)
                                                          End If
                                                      Else
                                                          GerMonitoreventos.GravarSituacaoEventoReinf(NumeroEvento, EnSituacaoEvento.Enviado, evento.evtRetCons.infoRecEv.nrRecArqBase)

                                                          If CodEvento = EnEventoREINF.R9000.ToString Then
                                                              Dim eventoParaExclusao As New EventoREINF
                                                              eventoParaExclusao.LoadByPrimaryKey(NumeroEvento)
                                                              numeroEvento4099 = eventoParaExclusao.GetInfoData().NumEventoAlterado_evtr
                                                              GerMonitoreventos.GravarSituacaoEventoReinf(numeroEvento4099, EnSituacaoEvento.Excluido, Nothing)
                                                              GerMonitoreventos.RemoverEventoApuracao(numeroEvento4099)
                                                              GerMonitoreventos.ExcluirEventoREINFProcessoPagamento(numeroEvento4099)
                                                          End If

                                                          ContadorEventosSucesso += 1
                                                          QtdOcorr += 1
                                                      End If

                                                  End Sub)
                If ContadorEventosSucesso.Equals(0) Then
                    If Not ChaveAcesso = "MS1078" Then
                        gerLoteREINF.ExcluiLote(DirectCast(gerLoteREINF.ConsultarLoteEventoReinfPorNumeroLote(CodigoLote), _LoteEventoREINF).GetInfoData)
                    Else
                        gerLoteREINF.AlterarSituacaoLoteEventoReinf(CodigoLote, EnSituacaoEvento.Enviado)
                    End If
                Else
                    If QtdOcorr > 0 Then
                        DadosBase.CodigoEvento = EnEventoREINF.R9005.ToString
                        DadosBase.IdEvento = gerEvento.MontaChaveAcesso(DadosBase.CodigoEmpresa, DateAndTime.Now, DadosBase.CodigoEvento, -1)
                        DadosBase.NumeroProtocoloEntrega = retorno.RetornoLoteEventos.retornoLoteEventosAssincrono.dadosRecepcaoLote.protocoloEnvio
                        GravarRetornoEventoEnviadoREINF(DadosBase, CodigoLote, numeroEvento4099)
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Handles the reply to a closing consult for the R2099 in the recordset. Only the first
        ''' contributor totalizer is read: 0 stores status 3 with the base receipt and counts a
        ''' success, 2 only alerts that processing is still running, and 1 stores the occurrences
        ''' under the R2099 event and lists its code as failed. A success then writes an R9011
        ''' record built from the R2099 row and the reply XML.
        ''' </summary>
        Private Sub ProcessarRetornoConsulta(ByRef retorno As RetornoEventosREINF, EventoR2099 As Recordset, xmlRetorno As Xml.XmlElement)
            Try
                Dim infoEvento As EventoREINFInfo = Nothing

                Dim gerEvento As GerMonitorEventosReinf = New GerMonitorEventosReinf

                Dim DadosR2099 As New DadosBaseEvento

                ' Index 0 must exist; the caller only calls this when the list has items.
                Select Case retorno.RetornoTotalizadorContribuinte(0).evtTotalContrib.ideRecRetorno.ideStatus.cdRetorno
                    Case "0" ' Retonornou SUCESSO
                        gerEvento.GravarSituacaoEventoReinf(EventoR2099.Fields("NumEvento_evtr").Value, 3, retorno.RetornoTotalizadorContribuinte(0).evtTotalContrib.infoRecEv.nrRecArqBase)
                        ContadorEventosSucesso += 1

                    Case "2"
                        ' Status 2 writes nothing and counts nothing, so no R9011 follows.
                        NotificacaoEFDReinf.onExecutarAlerta("Evento ainda em processamento, tente novamente mais tarde!")
                End Select


                With retorno.RetornoTotalizadorContribuinte(0).evtTotalContrib.ideRecRetorno.ideStatus
                    If .cdRetorno.Equals("1") Then
                        ocorEvento = New OcorrenciaEventoREINF()
                        ' Descriptions are stored in full here, unlike the per-event handlers that
                        ' cut them to 1000 characters.
                        .regOcorrs.ForEach(Sub(ocorrencia)
                                               infoOcorEvento = New OcorrenciaEventoREINFInfo
                                               infoOcorEvento.CodOcorrencia_oevtr = ocorrencia.codResp
                                               infoOcorEvento.Descricao_oevtr = ocorrencia.dscResp
                                               infoOcorEvento.TipoOcorrencia_oevtr = ocorrencia.tpOcorr
                                               infoOcorEvento.NumEvento_oevtr = EventoR2099.Fields("NumEvento_evtr").Value
                                               infoOcorEvento.Localizacao_oevtr = ocorrencia.localErroAviso
                                               infoOcorEvento.DataCad_oevtr = DateTime.Now
                                               infoOcorEvento.UsrCad_oevtr = EventoR2099.Fields("UsrCad_evtr").Value
                                               ocorEvento.AddNew(infoOcorEvento)
                                           End Sub)

                        If ocorEvento.RowCount > 0 Then ocorEvento.Save(False)
                        ' The failed code comes from the R2099 row and is added once for each
                        ' failing reply.
                        resultadoEnvioLotes.ListaEventosEnviados.Add(New ResultadoEnvioEventosReinf(EventoR2099.Fields("CodEvento_evtr").Value, False))
                    End If
                End With

                ' The caller resets the counter before each consult, so only this closing's success
                ' leads to writing the R9011 record.
                If ContadorEventosSucesso = 0 Then
                Else
                    ' Every field of the R9011 comes from the R2099 row: company, user, version,
                    ' environment, layout, start date as reference, and writing company as head
                    ' company.
                    DadosR2099.CodigoEmpresa = EventoR2099.Fields("Empresa_evtr").Value
                    DadosR2099.Usuario = EventoR2099.Fields("UsrCad_evtr").Value
                    DadosR2099.VersaoUAU = EventoR2099.Fields("VerProcEmissao_evtr").Value
                    DadosR2099.TipoAmbiente = EventoR2099.Fields("TipoAmbiente_evtr").Value

                    With DadosR2099
                        .CodigoEvento = EnEventoREINF.R9011.ToString
                        .AcaoEvento = EnAcaoEvento.Inclusao
                        .ResponsavelProcesso = EnResposavelProcesso.Fornecedor
                        .VersaoLayout = EventoR2099.Fields("VersaoLayout_evtr").Value
                        .DataReferencia = EventoR2099.Fields("DataInicio_evtr").Value
                        .ListaTipoEvento = New List(Of EnEventoREINF) From {EnEventoREINF.R9011}
                        .StatusEvento = 3
                        .CodigoEmpresaMatriz = EventoR2099.Fields("EmpresaEscr_evtr").Value
                    End With

                    ' MontarEventoReinf builds the record; its XML is then replaced by the reply's
                    ' inner XML and its receipt by the delivery protocol before it is saved.
                    infoEvento = gerEvento.MontarEventoReinf(DadosR2099)
                    infoEvento.XMLEvento_evtr = Trim(xmlRetorno.InnerXml)
                    infoEvento.ReciboEntrega_evtr = retorno.RetornoTotalizadorContribuinte(0).evtTotalContrib.infoRecEv.nrProtEntr
                    infoEvento.NumLote_evtr = EventoR2099.Fields("NumLote_evtr").Value
                    infoEvento.GrupoEvento_evtr = EnGrupoEvento.NaoPeriodicos
                    gerEvento.GravarEventoReinf(infoEvento, infoEvento.UsrCad_evtr)
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Works like ProcessarRetornoConsulta for the R4099 closing, but reads the last
        ''' RetornoEventoCons item, writes an R9015 record and uses nrRecArqBase as receipt. An
        ''' empty list would give the index -1, so the caller only calls it when the list has items.
        ''' </summary>
        Private Sub ProcessarRetornoConsultaCons(ByRef retorno As RetornoEventosREINF, EventoR4099 As Recordset, xmlRetorno As Xml.XmlElement)
            Try
                Dim infoEvento As EventoREINFInfo = Nothing

                Dim gerEvento As GerMonitorEventosReinf = New GerMonitorEventosReinf

                Dim DadosR4099 As New DadosBaseEvento

                ' With three items the index is 2, so only the last reply decides the outcome.
                Select Case retorno.RetornoEventoCons(retorno.RetornoEventoCons.Count - 1).evtRetCons.ideRecRetorno.ideStatus.cdRetorno
                    Case "0" ' Retonornou SUCESSO
                        ' Status 3 and the base receipt are written to the event of the R4099 row.
                        gerEvento.GravarSituacaoEventoReinf(EventoR4099.Fields("NumEvento_evtr").Value, 3, retorno.RetornoEventoCons(retorno.RetornoEventoCons.Count - 1).evtRetCons.infoRecEv.nrRecArqBase)
                        ContadorEventosSucesso += 1

                    Case "2"
                        NotificacaoEFDReinf.onExecutarAlerta("Evento ainda em processamento, tente novamente mais tarde!")
                End Select


                With retorno.RetornoEventoCons(retorno.RetornoEventoCons.Count - 1).evtRetCons.ideRecRetorno.ideStatus
                    If .cdRetorno.Equals("1") Then
                        ocorEvento = New OcorrenciaEventoREINF()
                        .regOcorrs.ForEach(Sub(ocorrencia)
                                               infoOcorEvento = New OcorrenciaEventoREINFInfo
                                               infoOcorEvento.CodOcorrencia_oevtr = ocorrencia.codResp
                                               infoOcorEvento.Descricao_oevtr = ocorrencia.dscResp
                                               infoOcorEvento.TipoOcorrencia_oevtr = ocorrencia.tpOcorr
                                               infoOcorEvento.NumEvento_oevtr = EventoR4099.Fields("NumEvento_evtr").Value
                                               infoOcorEvento.Localizacao_oevtr = ocorrencia.localErroAviso
                                               infoOcorEvento.DataCad_oevtr = DateTime.Now
                                               infoOcorEvento.UsrCad_oevtr = EventoR4099.Fields("UsrCad_evtr").Value
                                               ocorEvento.AddNew(infoOcorEvento)
                                           End Sub)

                        If ocorEvento.RowCount > 0 Then ocorEvento.Save(False)
                        resultadoEnvioLotes.ListaEventosEnviados.Add(New ResultadoEnvioEventosReinf(EventoR4099.Fields("CodEvento_evtr").Value, False))
                    End If
                End With

                If ContadorEventosSucesso = 0 Then
                Else
                    DadosR4099.CodigoEmpresa = EventoR4099.Fields("Empresa_evtr").Value
                    DadosR4099.Usuario = EventoR4099.Fields("UsrCad_evtr").Value
                    DadosR4099.VersaoUAU = EventoR4099.Fields("VerProcEmissao_evtr").Value
                    DadosR4099.TipoAmbiente = EventoR4099.Fields("TipoAmbiente_evtr").Value

                    With DadosR4099
                        .CodigoEvento = EnEventoREINF.R9015.ToString
                        .AcaoEvento = EnAcaoEvento.Inclusao
                        .ResponsavelProcesso = EnResposavelProcesso.Fornecedor
                        .VersaoLayout = EventoR4099.Fields("VersaoLayout_evtr").Value
                        .DataReferencia = EventoR4099.Fields("DataInicio_evtr").Value
                        .ListaTipoEvento = New List(Of EnEventoREINF) From {EnEventoREINF.R9015}
                        .StatusEvento = 3
                        .CodigoEmpresaMatriz = EventoR4099.Fields("EmpresaEscr_evtr").Value
                    End With

                    infoEvento = gerEvento.MontarEventoReinf(DadosR4099)
                    infoEvento.XMLEvento_evtr = Trim(xmlRetorno.InnerXml)
                    ' Unlike the R9011, this record's receipt is nrRecArqBase of the last reply.
                    infoEvento.ReciboEntrega_evtr = retorno.RetornoEventoCons(retorno.RetornoEventoCons.Count - 1).evtRetCons.infoRecEv.nrRecArqBase
                    infoEvento.NumLote_evtr = EventoR4099.Fields("NumLote_evtr").Value
                    infoEvento.GrupoEvento_evtr = EnGrupoEvento.NaoPeriodicos
                    gerEvento.GravarEventoReinf(infoEvento, infoEvento.UsrCad_evtr)
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' Writes a new event record for a return-driven event such as R9001 or R9005: Enviado,
        ''' non-periodic and original, filled from dadosBase and the current time.
        ''' dadosBase.NumeroProtocoloEntrega must not be Nothing, since Equals is called on it, and
        ''' XMLEventoEnviado must be set, because its outer XML becomes the stored XML.
        ''' </summary>
        Private Sub GravarRetornoEventoEnviadoREINF(dadosBase As DadosBaseEvento, codigoLote As Integer, numEventoExclusao As Long)
            Dim infoEvento As EventoREINFInfo = New EventoREINFInfo
            Dim gerEvento As EventoREINF = New EventoREINF

            Try
                infoEvento.Empresa_evtr = dadosBase.CodigoEmpresa
                infoEvento.NumLote_evtr = CLng(codigoLote)
                infoEvento.CodEvento_evtr = dadosBase.CodigoEvento
                infoEvento.Situacao_evtr = EnSituacaoEvento.Enviado
                infoEvento.GrupoEvento_evtr = EnGrupoEvento.NaoPeriodicos
                infoEvento.TipoEnvio_evtr = EnTipoEnvio.Original

                infoEvento.ReciboEntrega_evtr = dadosBase.NumeroProtocoloEntrega
                infoEvento.TipoAmbiente_evtr = dadosBase.TipoAmbiente
                infoEvento.EmpresaEscr_evtr = dadosBase.CodigoEmpresaMatriz
                infoEvento.IdRegistro_evtr = dadosBase.IdEvento


                ' An empty protocol leaves the receipt column null instead of an empty string,
                ' replacing the value assigned above.
                If Not dadosBase.NumeroProtocoloEntrega.Equals(String.Empty) Then
                    infoEvento.ReciboEntrega_evtr = dadosBase.NumeroProtocoloEntrega
                Else
                    infoEvento.SetColumnNull("ReciboEntrega_evtr")
                End If

                infoEvento.TipoAmbiente_evtr = dadosBase.TipoAmbiente
                infoEvento.ProcEmissao_evtr = EnTipoEventoAutorizacao.ProcessoManual
                infoEvento.VerProcEmissao_evtr = dadosBase.VersaoUAU
                infoEvento.CodResProc_evtr = dadosBase.ResponsavelProcesso
                infoEvento.AcaoEvento_evtr = dadosBase.AcaoEvento
                infoEvento.IdRegistro_evtr = dadosBase.IdEvento
                ' The whole consult reply held in XMLEventoEnviado becomes the record's XML.
                infoEvento.XMLEvento_evtr = Trim(dadosBase.XMLEventoEnviado.OuterXml.ToString())

                infoEvento.VersaoLayout_evtr = dadosBase.VersaoLayout
                infoEvento.DataRetorno_evtr = DateTime.Now
                ' The start date is parsed with the current culture and stored as text in
                ' month/day/year order.
                infoEvento.DataInicio_evtr = DateTime.Parse(dadosBase.DataInicioMes).ToString("MM/dd/yyyy")
                infoEvento.SetColumnNull("DataTermino_evtr")
                infoEvento.DataCadastro_evtr = Date.Now
                infoEvento.DataEntrega_evtr = Date.Now
                infoEvento.UsrCad_evtr = dadosBase.Usuario

                ' Zero means no excluded event, so the link column is left unset.
                If numEventoExclusao <> 0 Then
                    infoEvento.NumEventoAlterado_evtr = numEventoExclusao
                End If

                gerEvento.AddNew(infoEvento)
                gerEvento.Save(False)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Consults every batch still in processing for the company and period in groups
        ''' GrupoQuatro, Periodicos and Tabela, and feeds each reply to the handlers. It stops early
        ''' when the certificate is missing, when both the R2099 and R4099 series are closed, or
        ''' when a closing was sent but not yet consulted.
        ''' </summary>
        Public Function EnviarConsultaLoteProcessamento(parametrosLote As ParametrosEnvioLote, dados As DadosBaseEvento, evtProcessar As List(Of EnEventoREINF)) As EnvioEventosResultado
            Dim gerMonitorEventos As New GerMonitorEventosReinf
            Dim gerEvento As New GerConsultasEventos
            Dim rsEventos As Recordset = New Recordset
            Dim gerConsultaEventos As GerConsultasEventos = New GerConsultasEventos
            Dim eleRetorno As Xml.XmlElement
            Dim servicoEnvio As ServicosEFDReinf.ServicoEnvioAssincrono = New ServicosEFDReinf.ServicoEnvioAssincrono
            Dim servicoEnvioLotes As New Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Servicos.ServicoEnvioLote
            Dim retornoXML As RetornoEventosREINF = New RetornoEventosREINF

            Dim rsR2099 As Recordset = New Recordset
            Dim rsR4099ProcessadoSemConsulta As Recordset = New Recordset

            Try
                ' When the consult validation fails nothing runs, not even the certificate load,
                ' and the shared result is returned as it is.
                If validadora.ValidarConsultaLoteProcessamento(dados) Then
                    CarregarCertificadoDigitalRSA256(parametrosLote)

                    If IsNothing(parametrosLote.Certificado) Then
                        resultadoEnvioLotes.Mensagem = "O certificado digital é obrigatório para realizar o processamento dos eventos REINF."
                        Return resultadoEnvioLotes
                    End If

                    ' The message is returned only when both series are closed; one open series is
                    ' enough to go on.
                    If Not validadora.ValidarPeriodoFechadoPorSerie(EnEventoREINF.R2099, dados.CodigoEmpresa, dados.DataInicioMes, dados.DataFimMes, False).Sucesso Then
                        If Not validadora.ValidarPeriodoFechadoPorSerie(EnEventoREINF.R4099, dados.CodigoEmpresa, dados.DataInicioMes, dados.DataFimMes, False).Sucesso Then
                            resultadoEnvioLotes.Mensagem = "Existe fechamento do Reinf para para as séries R-2000 e R-4000 no período selecionado. Para consultar lotes é necessário reabrir o período!"
                            Return resultadoEnvioLotes
                        End If
                    End If

                    ' Any R2099 or R4099 in situation Enviado for the period blocks the consult
                    ' until that closing is consulted.
                    Dim rsR2099ProcessadoSemConsulta As Recordset = gerMonitorEventos.ConsultaUltimoEventoPorPeriodoStatus(dados.CodigoEmpresa, EnSituacaoEvento.Enviado, EnEventoREINF.R2099.ToString, dados.DataInicioMes, dados.DataFimMes)
                    rsR4099ProcessadoSemConsulta = gerMonitorEventos.ConsultaUltimoEventoPorPeriodoStatus(dados.CodigoEmpresa, EnSituacaoEvento.Enviado, EnEventoREINF.R4099.ToString, dados.DataInicioMes, dados.DataFimMes)


                    If Not rsR2099ProcessadoSemConsulta.EOF OrElse Not rsR4099ProcessadoSemConsulta.EOF Then
                        resultadoEnvioLotes.Mensagem = "Existe evento de fechamento enviado e não consultado. É preciso consultar o fechamento."
                        Return resultadoEnvioLotes
                    End If


                    ' The groups are passed as a comma-joined list of their integer values.
                    rsEventos = gerMonitorEventos.ConsultarLoteEventoProcessamento(dados.CodigoEmpresa, Int(EnGrupoEvento.GrupoQuatro) & "," & Int(EnGrupoEvento.Periodicos) & "," & Int(EnGrupoEvento.Tabela), dados.DataInicioMes, dados.DataFimMes)

                    Dim xmlRetornoEnvio As Xml.XmlElement
                    ' Batches are consulted one by one in query order; an exception from any of
                    ' them ends the loop and propagates to the caller.
                    While rsEventos.EOF = False
                        ' The consult uses the batch's send protocol with the certificate and the
                        ' environment from dados.
                        xmlRetornoEnvio = servicoEnvio.ConsultarLotes(rsEventos.Fields("ProtocoloEnvio_loevtr").Value, parametrosLote.Certificado, dados.TipoAmbiente)
                        ' DadosBase and its XMLEventoEnviado must be set before the handlers run,
                        ' because the R9001 and R9005 records are written from them.
                        DadosBase = dados
                        DadosBase.XMLEventoEnviado = xmlRetornoEnvio
                        retornoXML = servicoEnvioLotes.DeserializarXMLRetornoREINF(xmlRetornoEnvio)
                        ' Batch status and occurrences are stored first, before the per-event
                        ' handlers run.
                        ProcessarRetorno(retornoXML, rsEventos.Fields("NumLote_loevtr").Value, dados.Usuario)
                        ContadorEventosSucesso = 0

                        ' The handlers run in a fixed order, totalizer items first, then
                        ' RetornoEvt, then RetornoEventoCons, and each runs only when its list has
                        ' items.
                        If retornoXML.RetornoTotalizadorEvento.Count > 0 Then
                            ProcessarRetornoEvento(retornoXML, rsEventos.Fields("NumLote_loevtr").Value, dados.Usuario)
                        End If
                        If retornoXML.RetornoEvt.Count > 0 Then
                            ProcessarRetornoEvt(retornoXML, rsEventos.Fields("NumLote_loevtr").Value, dados.Usuario)
                        End If
                        If retornoXML.RetornoEventoCons.Count > 0 Then
                            ProcessarRetornoEvtCons(retornoXML, rsEventos.Fields("NumLote_loevtr").Value, dados.Usuario)
                        End If


                        rsEventos.MoveNext()
                    End While

                End If
                EnviarConsultaLoteProcessamento = resultadoEnvioLotes
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consults the last sent R2099 closing and, when allowed, the last sent R4099 closing for
        ''' the period; rsEventos holds the R2099 query and rsR2099 holds the R4099 one. The R2099
        ''' reply goes to ProcessarRetornoConsulta when it has a contributor totalizer. The R4099
        ''' consult needs both ExisteR40Aprovado and ValidarConsultaEventoR40 to pass, and its reply
        ''' goes to ProcessarRetornoConsultaCons.
        ''' </summary>
        Public Function EnviarConsultaEvento(parametrosLote As ParametrosEnvioLote, dados As DadosBaseEvento) As EnvioEventosResultado
            Dim gerMonitorEventos As New GerMonitorEventosReinf
            Dim gerEvento As New GerConsultasEventos
            Dim rsEventos As Recordset = New Recordset
            Dim gerConsultaEventos As GerConsultasEventos = New GerConsultasEventos
            Dim eleRetorno As Xml.XmlElement
            Dim servicoEnvio As ServicosEFDReinf.ServicoEnvioAssincrono = New ServicosEFDReinf.ServicoEnvioAssincrono
            Dim servicoEnvioLotes As New Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Servicos.ServicoEnvioLote
            Dim retornoXML As RetornoEventosREINF = New RetornoEventosREINF
            Dim rsR2099 As Recordset = New Recordset

            Dim gerMonitorEventosConsulta As New GerMonitorEventosReinf

            Try
                If validadora.ValidarConsultaEvento(dados) Then
                    rsEventos = gerMonitorEventos.ConsultaUltimoEventoPorPeriodoStatus(dados.CodigoEmpresa, Int(EnSituacaoEvento.Enviado), EnEventoREINF.R2099.ToString, dados.DataInicioMes, dados.DataFimMes)
                    rsR2099 = gerMonitorEventos.ConsultaUltimoEventoPorPeriodoStatus(dados.CodigoEmpresa, Int(EnSituacaoEvento.Enviado), EnEventoREINF.R4099.ToString, dados.DataInicioMes, dados.DataFimMes)

                    ' The closing queries run before the certificate check, so a missing
                    ' certificate returns after them without consulting anything.
                    CarregarCertificadoDigitalRSA256(parametrosLote)

                    If IsNothing(parametrosLote.Certificado) Then
                        resultadoEnvioLotes.Mensagem = "O certificado digital é obrigatório para realizar o processamento dos eventos REINF."
                        Return resultadoEnvioLotes
                    End If

                    ' Without a sent R2099 for the period the first consult is skipped, but the
                    ' R4099 consult below can still run.
                    If rsEventos.EOF = False Then
                        Dim xmlRetornoEnvio As Xml.XmlElement

                        xmlRetornoEnvio = servicoEnvio.ConsultarLotes(rsEventos.Fields("ProtocoloEnvio_loevtr").Value, parametrosLote.Certificado, dados.TipoAmbiente)
                        ' This reply is read with the consult deserializer, not the one the batch
                        ' consult path uses.
                        retornoXML = servicoEnvioLotes.DeserializarXMLRetornoConsultaREINF(xmlRetornoEnvio)
                        DadosBase = dados
                        DadosBase.XMLEventoEnviado = xmlRetornoEnvio
                        ProcessarRetorno(retornoXML, rsEventos.Fields("NumLote_loevtr").Value, dados.Usuario)
                        ContadorEventosSucesso = 0

                        If retornoXML.RetornoTotalizadorContribuinte.Count > 0 Then
                            ProcessarRetornoConsulta(retornoXML, rsEventos, xmlRetornoEnvio)
                        End If
                    End If

                    If Not rsR2099.EOF Then
                        If validadora.ExisteR40Aprovado(dados) Then
                            If validadora.ValidarConsultaEventoR40(dados) Then
                                Dim xmlRetornoEnvioR2099 As Xml.XmlElement
                                xmlRetornoEnvioR2099 = servicoEnvio.ConsultarLotes(rsR2099.Fields("ProtocoloEnvio_loevtr").Value, parametrosLote.Certificado, dados.TipoAmbiente)
                                retornoXML = servicoEnvioLotes.DeserializarXMLRetornoConsultaREINFCons(xmlRetornoEnvioR2099)
                                DadosBase = dados
                                DadosBase.XMLEventoEnviado = xmlRetornoEnvioR2099
                                ProcessarRetorno(retornoXML, rsR2099.Fields("NumLote_loevtr").Value, dados.Usuario)
                                ContadorEventosSucesso = 0

                                If retornoXML.RetornoEventoCons.Count > 0 Then
                                    ProcessarRetornoConsultaCons(retornoXML, rsR2099, xmlRetornoEnvioR2099)
                                End If
                            End If
                        End If
                    End If

                End If

                EnviarConsultaEvento = resultadoEnvioLotes
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Copies R1000 failures from the totalizer returns into the shared result: each occurrence
        ''' of an item with status 1 adds one failed R1000 entry and overwrites Mensagem. With two
        ''' occurrences there are two entries, and the message is the second description.
        ''' </summary>
        Private Sub ExisteOcorrenciaEventoLimparBase(ByRef retorno As RetornoEventosREINF)
            retorno.RetornoTotalizadorEvento.ForEach(Sub(evento)
                                                         If evento.evtTotal.ideRecRetorno.ideStatus.cdRetorno.Equals("1") Then
                                                             evento.evtTotal.ideRecRetorno.ideStatus.regOcorrs.ForEach(Sub(ocorrencia)
                                                                                                                           resultadoEnvioLotes.ListaEventosEnviados.Add(New ResultadoEnvioEventosReinf(EnEventoREINF.R1000.ToString, False))
                                                                                                                           resultadoEnvioLotes.Mensagem = ocorrencia.dscResp
                                                                                                                       End Sub)
                                                         End If
                                                     End Sub)
        End Sub
#End Region

#Region "IDisposable Support"
        ''' <summary>
        ''' Only marks the instance as disposed; no resources are released here.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then

            End If
            disposedValue = True
        End Sub

        ''' <summary>
        ''' Calls the overridable Dispose and suppresses finalization, following the standard
        ''' dispose pattern.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

End Namespace
