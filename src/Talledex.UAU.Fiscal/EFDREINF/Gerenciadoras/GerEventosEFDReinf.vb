' Builds and stores EFD-Reinf events from the data in a DadosBaseEvento. GerarEventoEFDReinf walks
' the requested event types and hands each one to GerarEventosREINF, while the per-event
' generators (R1000, R9000, R1050, R1070, R2098, R2060) follow a common path. Each one validates
' the data, queries stored events through GerMonitorEventosReinf, assembles an EventoREINFInfo
' with MontarEventoReinf, turns it into an event with GerProcessamentoEventos.ProcessaEvento and
' saves it with GravarArquivoXMLEventoReinf. The generators write CodigoEvento, GrupoEvento,
' AcaoEvento, TipoEnvio and inscription fields into the caller's DadosBaseEvento, so those changes
' stay visible after each call. Progress, alerts and yes/no questions all go through the
' notification object.
#Region "Imports"

Imports System.Xml
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Utils.Extensions
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos
Imports Talledex.UAU.Repositorio

#End Region

Namespace EFDREINF.Gerenciadoras

    Partial Public Class GerEventosEFDReinf
        Implements IDisposable

#Region "Declarações"
        Private eventos As Base.Evento
        ''' <summary>
        ''' Shared monitor created in the constructor; the generators use it for MontarEventoReinf,
        ''' deletions and apuração writes, while some of them query through a local instance they
        ''' create.
        ''' </summary>
        Private gerMonitorEventos As GerMonitorEventosReinf
        ''' <summary>
        ''' Processing manager shared by every generator; it turns assembled event info into an
        ''' event and saves its XML.
        ''' </summary>
        Private gerProcessamentoEventos As GerProcessamentoEventos
        ''' <summary>
        ''' Holds the event most recently processed by the R9000, R1050, R1070, R2098 and R2060
        ''' generators; each call overwrites it.
        ''' </summary>
        Private EvReinf As Modelo.EventoEFDReinf

        Private _MensagemExc As String
        Private _NotificacaoEFDReinf As Notificacao.EFDREINFNotificacao

        Private disposedValue As Boolean

#End Region

#Region "PROPRIEDADES"
        ''' <summary>
        ''' Every progress message, alert and question in this class goes through this object, so
        ''' replacing it redirects all user interaction; if it is Nothing, the first notification
        ''' call throws a NullReferenceException.
        ''' </summary>
        Public Property NotificacaoEFDReinf As Notificacao.EFDREINFNotificacao
            Get
                Return Me._NotificacaoEFDReinf
            End Get
            Set(value As Notificacao.EFDREINFNotificacao)
                Me._NotificacaoEFDReinf = value
            End Set
        End Property
#End Region

#Region " Construtores "

        ''' <summary>
        ''' Creates the two managers and takes the notification sink from
        ''' Utils.ReinfUtil.NotifacaoesEFDREINF, so an instance can report progress as soon as it is
        ''' built.
        ''' </summary>
        Public Sub New()

            gerProcessamentoEventos = New GerProcessamentoEventos
            gerMonitorEventos = New GerMonitorEventosReinf
            Me.NotificacaoEFDReinf = Utils.ReinfUtil.NotifacaoesEFDREINF
        End Sub


#End Region

#Region "Eventos R"

        ''' <summary>
        ''' Returns False for an empty type list. A failure of R2098, R2099, R9000 or R4099 is
        ''' tolerated and its message is collected, but a failure of any other type returns False at
        ''' once, leaving the events already generated in place. For example, with [R2098, R1000],
        ''' if R2098 fails with message M and R1000 succeeds, the method shows M in one alert and
        ''' returns True.
        ''' </summary>
        Public Function GerarEventoEFDReinf(ByVal dados As Base.DadosBaseEvento, Optional ByVal param As Estrutura.Utilitarios.ParametrosEnvioLote = Nothing, Optional ByVal dataInicio As Date = Nothing) As Boolean

            Dim resultadoGerenciadora As New UAU.Comp.ResultadoExecucao
            Dim _validar As New Validadora.ValidadoraGerenciadora

            Try

                Me.NotificacaoEFDReinf.onExecutarAcao("Iniciando o processamento do(s) evento(s) EFDReinf... ")

                ' Empty list check; the start notification above has already been sent by the time
                ' this returns False.
                If (dados.ListaTipoEvento.Count < 1) Then
                    Return False
                End If

                For Each _evento In dados.ListaTipoEvento

                    Dim resultadoProcessamento = GerarEventosREINF(dados, _evento, param)

                    If resultadoProcessamento.Sucesso = False Then

                        ' Compares by enum name text, so only these four types fall into the
                        ' tolerant branch.
                        If _evento.ToString = EnEventoREINF.R2098.ToString OrElse _evento.ToString = EnEventoREINF.R2099.ToString OrElse _evento.ToString = EnEventoREINF.R9000.ToString OrElse _evento.ToString = EnEventoREINF.R4099.ToString Then

                            ' Contains is a substring test, so a message that already appears
                            ' inside the collected text, even as part of a longer message, is not
                            ' added again.
                            If resultadoProcessamento.Mensagem.Length > 0 AndAlso Not resultadoGerenciadora.Mensagem.Contains(resultadoProcessamento.Mensagem) Then
                                resultadoGerenciadora.AddMensagem(resultadoProcessamento.Mensagem)
                            End If
                        Else
                            Return False
                        End If
                    End If

                Next

                ' Collected messages from tolerated failures are shown together in a single alert
                ' after every type has been tried.
                If resultadoGerenciadora.Mensagem.Length > 0 Then
                    Me.NotificacaoEFDReinf.onExecutarAlerta(resultadoGerenciadora.Mensagem)
                End If

                Return True

            Catch ex As Exception
                Throw

            End Try

        End Function

        ''' <summary>
        ''' If no stored R1000 is found, a new inclusion is built and saved. If one is found with
        ''' situation 0, it is deleted and the method runs again. Otherwise a fresh alteration is
        ''' built and compared with the stored XML, and it is saved only when the comparison reports
        ''' differences and, if the start-of-validity date is unchanged, the user agrees.
        ''' </summary>
        Private Function GerarEventoR1000(ByVal dadosEvento As Base.DadosBaseEvento, Optional ByVal param As Estrutura.Utilitarios.ParametrosEnvioLote = Nothing) As Boolean

            Dim eventoReinfInfo As UAU.Repositorio.EventoREINFInfo = Nothing
            Dim eventoGerado As Modelo.EventoEFDReinf
            Dim gerMonitorEventos As _
                    New GerMonitorEventosReinf
            Dim infoEvento As EventoREINF
            Dim rsEvento As New UAUADODB.Recordset
            Dim xmlEventoAnterior As XmlDocument = New XmlDocument
            Dim validar As Talledex.UAU.Fiscal.EFDREINF.Validadora.ValidadoraGerenciadora =
                    New Talledex.UAU.Fiscal.EFDREINF.Validadora.ValidadoraGerenciadora
            Dim ReinfAntigo As New Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Contribuinte.Reinf
            Dim ReinfNovo As New Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Contribuinte.Reinf

            Dim _servRestLote As Comunicacao.Servicos.ServicoEnvioLote = New Comunicacao.Servicos.ServicoEnvioLote
            Dim evtAlteracaoR1000 As Object = New Object

            Try
                Me.NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento R1000... ")

                If Not validar.ValidarR1000(dadosEvento) Then
                    Return False
                End If

                infoEvento = gerMonitorEventos.ConsultaEventoCadastrado(dadosEvento, Nothing)

                ' GrupoEvento is set after the lookup and before any event is assembled, so every
                ' event built below carries group 2.
                dadosEvento.GrupoEvento = 2

                ' BOF on the default view means the query returned no rows.
                If infoEvento.DefaultView.BOF Then

                    rsEvento = gerMonitorEventos.ConsultarEventoAnterior(dadosEvento)

                    If rsEvento.BOF = False Then
                        ' Warning only; generation goes on regardless of older events.
                        Me.NotificacaoEFDReinf.onExecutarAlerta("Existem eventos criados com data anterior [" & rsEvento.Fields("DataInicio_evtr").Value & "]" &
                                            " a data de referência utilizada. Esses eventos não serão enviados.")
                    End If

                    eventoReinfInfo = New EventoREINFInfo
                    eventoReinfInfo = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)

                    eventoGerado = gerProcessamentoEventos.ProcessaEvento(eventoReinfInfo, Nothing, dadosEvento)
                    gerProcessamentoEventos.GravarArquivoXMLEventoReinf(eventoGerado, eventoReinfInfo.UsrCad_evtr)
                Else
                    Me.NotificacaoEFDReinf.onExecutarAcao("Evento de reabertura R1000 encontrado, realizando atualização do xml... ")
                    ' The stored event is reprocessed before its situation is checked, whichever
                    ' branch follows.
                    eventoGerado = gerProcessamentoEventos.ProcessaEvento(infoEvento.GetInfoData, Nothing, dadosEvento)

                    If infoEvento.Situacao_evtr = 0 Then
                        ' The occurrences are removed before the event row itself, and the
                        ' recursive call then repeats validation and lookup with the same data.
                        Me.gerMonitorEventos.ExcluirOcorrenciaEventoREINF(CInt(infoEvento.NumEvento_evtr))
                        Me.gerMonitorEventos.ExcluirEventoREINF(infoEvento.NumEvento_evtr)
                        GerarEventoR1000(dadosEvento, param)
                    Else

                        ' The stored XML is loaded before AcaoEvento changes, keeping a copy of
                        ' what was registered for the comparison below.
                        xmlEventoAnterior.LoadXml(infoEvento.GetInfoData.XMLEvento_evtr)
                        eventoReinfInfo = New EventoREINFInfo()

                        ' Marking the action as Alteracao before MontarEventoReinf makes the
                        ' assembled event an alteration.
                        dadosEvento.AcaoEvento = EnAcaoEvento.Alteracao
                        eventoReinfInfo = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        eventoGerado = gerProcessamentoEventos.ProcessaEvento(eventoReinfInfo, Nothing, dadosEvento)

                        ' ReinfAntigo is read from the newly generated document and ReinfNovo from
                        ' the stored one; the comparison and date check below depend on this
                        ' assignment.
                        ReinfAntigo = _servRestLote.DeserializaXmlInfo(Of Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Contribuinte.Reinf)(eventoGerado.DocumentoXML.DocumentElement, New Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Contribuinte.Reinf)
                        ReinfNovo = _servRestLote.DeserializaXmlInfo(Of Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Contribuinte.Reinf)(xmlEventoAnterior.DocumentElement, New Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Contribuinte.Reinf)


                        'Verificando a existencia de uma alteração
                        evtAlteracaoR1000 = Me.gerMonitorEventos.DeserializarEventoR1000(ReinfNovo, xmlEventoAnterior)


                        ' evtAlteracaoR1000 is typed Object, so its member accesses here and below
                        ' are late-bound. A True result from CompararXmlEventos skips all writing,
                        ' and the method returns True.
                        If Not gerMonitorEventos. _
                                CompararXmlEventos(ReinfAntigo, evtAlteracaoR1000, dadosEvento, ReinfNovo.evtInfoContriSpecified) Then
                            'comparando data de início de validade

                            If ReinfAntigo.evtInfoContri.infoContri.Item.idePeriodo.iniValid <> evtAlteracaoR1000.evtInfoContri.infoContri.Item.idePeriodo.iniValid Then
                                ' When the start-of-validity dates differ, an alteration is
                                ' registered from the stored content, and then a new inclusion is
                                ' assembled for the new date.
                                Me.gerMonitorEventos.GerarEventoAlteracaoR1000(evtAlteracaoR1000, dadosEvento)
                                'Tratando caso a data informada em parâmetro tenha sido alterada
                                dadosEvento.AcaoEvento = EnAcaoEvento.Inclusao
                                eventoReinfInfo = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)
                                ' The inclusion's start date comes from the newly generated
                                ' event's iniValid, not from whatever date MontarEventoReinf
                                ' assigned.
                                eventoReinfInfo.DataInicio_evtr = CDate(ReinfAntigo.evtInfoContri.infoContri.Item.idePeriodo.iniValid)
                                eventoGerado = gerProcessamentoEventos.ProcessaEvento(eventoReinfInfo, Nothing, dadosEvento)

                            Else
                                ' The same date is shown as MM/yyyy; declining returns False with
                                ' nothing saved, and accepting saves the alteration assembled
                                ' before the comparison.
                                If Not Me.NotificacaoEFDReinf.onExecutarPergunta("Foram alteradas informações da empresa, porém a data de início de validade permanece '" & DateTime.Parse(CStr(ReinfAntigo.evtInfoContri.infoContri.Item.idePeriodo.iniValid)).ToString("MM/yyyy") & "'." & vbNewLine &
                                        "Deseja gerar alteração do R1000 para este período?") Then
                                    Return False
                                End If
                            End If

                            ' Saves either the new inclusion or the alteration, depending on which
                            ' branch ran above.
                            gerProcessamentoEventos.GravarArquivoXMLEventoReinf(eventoGerado, eventoReinfInfo.UsrCad_evtr)
                        End If
                    End If
                End If


                Return True

            Catch ex As Exception
                Throw

            End Try

        End Function

        ''' <summary>
        ''' Runs only when ValidarR9000 reports Sucesso. It looks for an exclusion event by
        ''' NumeroEventoAlterado; if none exists, it builds and saves a new one, and if one exists,
        ''' it reprocesses and re-saves the stored record. Unlike R1000, it passes Nothing as the
        ''' data argument to ProcessaEvento.
        ''' </summary>
        Private Function GerarEventoR9000(ByVal dadosEvento As Base.DadosBaseEvento, Optional ByVal param As Estrutura.Utilitarios.ParametrosEnvioLote = Nothing) As Boolean

            Dim EventoInfo As New EventoREINFInfo
            Dim eventoReinfInfo As UAU.Repositorio.EventoREINFInfo = Nothing
            Dim _validar As New Validadora.ValidadoraGerenciadora
            Dim gerMonitorEventos As GerMonitorEventosReinf = New GerMonitorEventosReinf
            Dim rsEventoR9000 As UAU.Repositorio.EventoREINF = Nothing

            Try

                If _validar.ValidarR9000(dadosEvento, EnEventoREINF.R9000).Sucesso Then
                    Me.NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento de reabertura R9000... ")

                    rsEventoR9000 = gerMonitorEventos.ConsultarEventoExclusaoPorNumero(dadosEvento.NumeroEventoAlterado)

                    If rsEventoR9000.DefaultView.BOF = True Then
                        eventoReinfInfo = New UAU.Repositorio.EventoREINFInfo

                        eventoReinfInfo = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(eventoReinfInfo, Nothing, Nothing)
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, eventoReinfInfo.UsrCad_evtr)

                        Return True
                    Else
                        Me.NotificacaoEFDReinf.onExecutarAcao("Evento de reabertura R9000 encontrado, realizando atualização do xml... ")

                        EvReinf = gerProcessamentoEventos.ProcessaEvento(rsEventoR9000.GetInfoData, Nothing, Nothing)
                        ' The user is read from the stored row, so the re-saved event keeps the
                        ' user who first registered it.
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, CStr(rsEventoR9000.DefaultView.Fields("UsrCad_evtr").Value))

                        Return True
                    End If
                Else
                    Return False
                End If

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Generates one R1050 for each row returned by ConsultarEntidadesLigadas; an empty result
        ''' returns True without generating anything. Validation runs before each row, and a failure
        ''' returns False mid-loop, leaving earlier rows' events saved.
        ''' </summary>
        Private Function GerarEventoR1050(ByVal dadosEvento As Base.DadosBaseEvento, ByVal empresasGrupo As String) As Boolean

            Dim _evReinfInfo As EventoREINFInfo
            Dim gerMonitorEventos As _
                  New GerMonitorEventosReinf
            Dim _validar As New Validadora.ValidadoraGerenciadora

            Try

                ' Set before the query and validation, since both receive the same
                ' DadosBaseEvento.
                dadosEvento.CodigoEvento = EnEventoREINF.R1050.ToString
                Dim entidadesLigadas As UAUADODB.Recordset = ConsultarEntidadesLigadas(dadosEvento)

                While Not entidadesLigadas.EOF
                    Me.NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento R1050... ")
                    ' On the first pass, validation sees the caller's values; on later passes it
                    ' sees the inscription fields written for the previous row.
                    If _validar.ValidarR1050(dadosEvento) Then

                        dadosEvento.GrupoEvento = 1

                        _evReinfInfo = New EventoREINFInfo

                        ' Each row's establishment inscription and SCP identifier replace the
                        ' previous values in the shared data object.
                        dadosEvento.nInscEstabelecimento = CStr(entidadesLigadas.Fields("nrInscEstab").Value)
                        dadosEvento.IdentificadorSCP = CStr(entidadesLigadas.Fields("nrInscSCP").Value)
                        ' The provider or taker CNPJ is cleared, and the company is switched to
                        ' the head office, before the event is assembled.
                        dadosEvento.CnpjPrestadorTomador = ""
                        dadosEvento.CodigoEmpresa = dadosEvento.CodigoEmpresaMatriz
                        dadosEvento.AcaoEvento = EnAcaoEvento.Inclusao
                        _evReinfInfo = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(_evReinfInfo, Nothing, dadosEvento)

                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, _evReinfInfo.UsrCad_evtr)

                    Else
                        Return False
                    End If
                    ' Advancing here is what ends the loop; without it the same row would be
                    ' generated forever.
                    entidadesLigadas.MoveNext()

                End While

                Return True

            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' No validation and no lookup of existing events: each call builds and saves a new R1070
        ''' through the shared monitor and returns the assembled info.
        ''' </summary>
        Private Function GerarEventoR1070(ByVal dadosEvento As Base.DadosBaseEvento, Optional ByVal param As Estrutura.Utilitarios.ParametrosEnvioLote = Nothing) As UAU.Repositorio.EventoREINFInfo

            Dim eventoReinfInfo As New UAU.Repositorio.EventoREINFInfo

            Try

                dadosEvento.CodigoEvento = EnEventoREINF.R1070.ToString
                eventoReinfInfo = gerMonitorEventos.MontarEventoReinf(dadosEvento)
                EvReinf = gerProcessamentoEventos.ProcessaEvento(eventoReinfInfo, Nothing, Nothing)
                gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, eventoReinfInfo.UsrCad_evtr)

                Return eventoReinfInfo

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Builds a new reopening event unless a later R2098 already exists. A stored R2098 that is
        ''' still pending or not sent is reprocessed and re-saved; any other situation raises an
        ''' alert and returns False.
        ''' </summary>
        Private Function GerarEventoR2098(ByVal dadosEvento As Base.DadosBaseEvento, Optional ByVal param As Estrutura.Utilitarios.ParametrosEnvioLote = Nothing) As Boolean

            Dim infoEvento As EventoREINF
            Dim infoEventoR2099 As EventoREINF

            Dim eventoReinfInfo As UAU.Repositorio.EventoREINFInfo = Nothing
            Dim _validar As New Validadora.ValidadoraGerenciadora
            Dim gerMonitorEventos As GerMonitorEventosReinf = New GerMonitorEventosReinf

            Try
                dadosEvento.CodigoEvento = EnEventoREINF.R2098.ToString

                If _validar.ValidarR2098(dadosEvento) Then
                    Me.NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento de reabertura R2098... ")


                    ' Both lookups pass -1, -1. CodigoEvento is switched to R2099 for the second
                    ' lookup and restored to R2098 before anything is assembled.
                    infoEvento = gerMonitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, -1, -1)


                    dadosEvento.CodigoEvento = EnEventoREINF.R2099.ToString
                    infoEventoR2099 = gerMonitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, -1, -1)

                    dadosEvento.CodigoEvento = EnEventoREINF.R2098.ToString

                    ' A new R2098 is created when none exists, or when the latest R2099 has a
                    ' later DataCadastro_evtr than the latest R2098. For example, an R2098
                    ' registered at T1 followed by an R2099 at T2 > T1 yields a new R2098; an
                    ' R2099 older than T1 falls through to the situation check.
                    If infoEvento.DefaultView.BOF = True OrElse
                         (Not infoEventoR2099.DefaultView.BOF) AndAlso infoEventoR2099.DefaultView.Fields("DataCadastro_evtr").Value > infoEvento.DefaultView.Fields("DataCadastro_evtr").Value Then
                        eventoReinfInfo = New UAU.Repositorio.EventoREINFInfo

                        eventoReinfInfo = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)
                        EvReinf = gerProcessamentoEventos.ProcessaEvento(eventoReinfInfo, Nothing, Nothing)
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, eventoReinfInfo.UsrCad_evtr)

                        Return True
                    End If


                    ' Only Pendente or NaoEnviado lets the stored R2098 be rebuilt in place.
                    If infoEvento.DefaultView.Fields("Situacao_evtr").Value = EnSituacaoEvento.Pendente Or
                            infoEvento.DefaultView.Fields("Situacao_evtr").Value = EnSituacaoEvento.NaoEnviado Then

                        Me.NotificacaoEFDReinf.onExecutarAcao("Evento de reabertura R2098 encontrado, realizando atualização do xml... ")

                        EvReinf = gerProcessamentoEventos.ProcessaEvento(infoEvento.GetInfoData, Nothing, Nothing)
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, CStr(infoEvento.DefaultView.Fields("UsrCad_evtr").Value))
                        Return True
                    Else
                        Me.NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer a reabertura, Já existe um evento de reabertura R-2098 para o período especificado.")
                        Return False
                    End If
                Else
                    Return False
                End If

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' The notification shows the caller's CodigoEvento before it is overwritten with R2060.
        ''' Events are generated only when IndDesoneracaoFolhaCPRB is 1, one per row of
        ''' ConsultarReceitaCPRB. The method returns the info for the last row, or Nothing when the
        ''' flag is not 1 or no rows come back.
        ''' </summary>
        Private Function GerarEventoR2060(ByVal dadosEvento As Base.DadosBaseEvento, Optional ByVal param As Estrutura.Utilitarios.ParametrosEnvioLote = Nothing, Optional ByRef lsEvento As List(Of UAU.Repositorio.EventoREINFInfo) = Nothing, Optional ByRef lsLote As List(Of Modelo.LoteEFDReinf) = Nothing) As UAU.Repositorio.EventoREINFInfo

            Dim eventoReinfInfo As UAU.Repositorio.EventoREINFInfo = Nothing
            Dim gerMonitorEventos As _
                            New GerMonitorEventosReinf
            Dim _validar As New Validadora.ValidadoraGerenciadora

            Try
                Me.NotificacaoEFDReinf.onExecutarAcao("Gerando o Evento " & dadosEvento.CodigoEvento & "... ")
                dadosEvento.CodigoEvento = EnEventoREINF.R2060.ToString


                If dadosEvento.IndDesoneracaoFolhaCPRB = 1 Then

                    Dim rsApCprbD As UAUADODB.Recordset = ConsultarReceitaCPRB(dadosEvento)

                    While rsApCprbD.EOF = False

                        eventoReinfInfo = New UAU.Repositorio.EventoREINFInfo

                        dadosEvento.nInscEstabelecimento = CStr(rsApCprbD.Fields("NumInscEstab_ApCprbD").Value)
                        ' Each row decides its own inscription and submission type; the stored
                        ' integer is converted to EnTipoEnvio.
                        dadosEvento.TipoEnvio = CType(CInt(rsApCprbD.Fields("GerarRetificacaoReinf_ApCprbD").Value), EnTipoEnvio)

                        eventoReinfInfo = Me.gerMonitorEventos.MontarEventoReinf(dadosEvento)

                        If dadosEvento.TipoEnvio = EnTipoEnvio.Retificacao Then
                            ' Only rectifications carry the stored receipt, and concatenating with
                            ' an empty string turns the field value into text.
                            eventoReinfInfo.ReciboEntrega_evtr = rsApCprbD.Fields("ReciboEntrega_evtr").Value & ""
                        End If

                        EvReinf = gerProcessamentoEventos.ProcessaEvento(eventoReinfInfo, Nothing, dadosEvento)
                        ' The link to the last event of this apuração is set after processing and
                        ' before saving, so the saved record carries it; a result of 0 or less
                        ' leaves the field unchanged.
                        Dim numEvRef As Long = ConsultaUltimoNumEventoApuracao(CInt(rsApCprbD.Fields("Num_ApCprbD").Value))
                        If numEvRef > 0 Then
                            EvReinf.InfoEventoReinf.NumEventoAlterado_evtr = numEvRef
                        End If
                        gerProcessamentoEventos.GravarArquivoXMLEventoReinf(EvReinf, eventoReinfInfo.UsrCad_evtr)

                        ' Runs after saving and uses the event number held by EvReinf, together
                        ' with this row's CPRB amounts.
                        Me.gerMonitorEventos.GravarEventoTabApuracao(EvReinf.InfoEventoReinf.NumEvento_evtr, CInt(rsApCprbD.Fields("Num_ApCprbD").Value),
                                              CDbl(rsApCprbD.Fields("vlrRecBrutaAtiv").Value), CDbl(rsApCprbD.Fields("vlrAdicRecBruta").Value),
                                              CDbl(rsApCprbD.Fields("vlrExcRecBruta").Value), CDbl(rsApCprbD.Fields("vlrBcCPRB").Value),
                                              CDbl(rsApCprbD.Fields("vlrCPRBapur").Value))

                        rsApCprbD.MoveNext()
                    End While

                    ' Resets the submission type so the last row's value does not carry over to
                    ' later use of the same DadosBaseEvento.
                    dadosEvento.TipoEnvio = EnTipoEnvio.Original
                End If

                Return eventoReinfInfo

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

    End Class

End Namespace
