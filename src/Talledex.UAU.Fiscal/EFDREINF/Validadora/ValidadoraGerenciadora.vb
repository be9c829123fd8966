' Checks whether a company's period allows REINF events to be created, sent, consulted, reopened
' or closed. It queries the event monitor (GerMonitorEventosReinf) and ServicoEventos, then
' compares the statuses, situations and registration dates of the latest records. The Boolean
' validators share the instance field eventoValido: the constructor sets it to True, and the
' checks only set it to False, except ValidarR2099 and ValidarR4099 after they remove unsent
' events. Several validators simply return its current value, so one instance carries an earlier
' failure into later calls. Methods returning ResultadoExecucao build a fresh result on each call.
' Alerts and questions go through NotificacaoEFDReinf, and some validators rewrite
' dados.CodigoEvento because the monitor lookups read the event code from it.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Servicos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Notificacao
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Helpers.Sistema

Namespace EFDREINF.Validadora
    Public Class ValidadoraGerenciadora

#Region "Variáveis de classe"
        ''' <summary>
        ''' Shared pass/fail flag for the Boolean validators. Nothing in this class resets it to
        ''' True between calls, except the constructor and the unsent-event removal in ValidarR2099
        ''' and ValidarR4099.
        ''' </summary>
        Private _eventoValido As Boolean
        Private _ResultadoExecucao As ResultadoExecucao
#End Region
#Region "Propriedades"
        Private Property eventoValido() As Boolean
            Get
                Return _eventoValido
            End Get
            Set(value As Boolean)
                _eventoValido = value
            End Set
        End Property

        Property ResultadoExecucao() As ResultadoExecucao
            Get
                Return _ResultadoExecucao
            End Get
            Set(value As ResultadoExecucao)
                _ResultadoExecucao = value
            End Set
        End Property

        ''' <summary>
        ''' Sets up the state every validator relies on: the flag starts valid, and the notification
        ''' object must be set before any validator that raises alerts or asks questions.
        ''' </summary>
        Public Sub New()
            eventoValido = True
            ResultadoExecucao = New ResultadoExecucao
            ResultadoExecucao.LimparMensagem()
            NotificacaoEFDReinf = ReinfUtil.NotifacaoesEFDREINF()
        End Sub
#End Region

        Private _MensagemExc As String
        Private _NotificacaoEFDReinf As EFDREINFNotificacao
        Property NotificacaoEFDReinf As EFDREINFNotificacao
            Get
                Return _NotificacaoEFDReinf
            End Get
            Set(value As EFDREINFNotificacao)
                _NotificacaoEFDReinf = value
            End Set
        End Property

        ''' <summary>
        ''' Uses a local eventoValido that shadows the field, so this check neither reads nor
        ''' changes the shared flag. It returns False when ServicoEventos reports a closing for the
        ''' month, or when any step throws.
        ''' </summary>
        Public Function ValidarR1000(dadosBase As DadosBaseEvento) As Boolean
            Dim ger As New ServicoEventos
            Dim eventoValido = True
            Try
                ' The start date is parsed with the current culture and rewritten month-first; in
                ' the format, the slash becomes the current culture's date separator. A start date
                ' that cannot be parsed throws, and the catch turns that into False.
                If CBool(ger.ValidarSeExisteFechamento(dadosBase.CodigoEmpresa, DateTime.Parse(dadosBase.DataInicioMes).ToString("MM/dd/yyyy"))) Then
                    eventoValido = False
                End If
                Return eventoValido
            Catch ex As Exception
                UAUInfra.UAULogger.LogError(ex, "REINF")
                eventoValido = False
                Return eventoValido
            End Try
        End Function

        ''' <summary>
        ''' Performs no check of its own and returns whatever the shared flag holds, which is False
        ''' if an earlier validator on this instance failed.
        ''' </summary>
        Public Function ValidarConsultaLoteProcessamento(dados As DadosBaseEvento) As Boolean

            Try

                Return eventoValido

            Catch ex As Exception

                eventoValido = False
                Return eventoValido

            End Try
        End Function
        ''' <summary>
        ''' Like ValidarConsultaLoteProcessamento, this returns the shared flag unchanged; dadosBase
        ''' is not read.
        ''' </summary>
        Public Function ValidarR1050(dadosBase As DadosBaseEvento) As Boolean
            Try
                Return eventoValido
            Catch ex As Exception
                eventoValido = False
                Return eventoValido
            End Try
        End Function
        ''' <summary>
        ''' Returns the shared flag unchanged.
        ''' </summary>
        Public Function ValidarR1070() As Boolean
            Try
                Return eventoValido
            Catch ex As Exception
                eventoValido = False
                Return eventoValido
            End Try
        End Function

        ''' <summary>
        ''' Allows reopening of the R-2000 series only when an R2099 is found with status 3 for the
        ''' period. If an R2098 with status 1 also exists, registration dates decide whether the
        ''' period has already been reopened. When the checks pass, the flag is returned as it was,
        ''' so an earlier failure still yields False.
        ''' </summary>
        Public Function ValidarR2098(dados As DadosBaseEvento) As Boolean

            Dim mon As New GerMonitorEventosReinf
            Dim evtReabertura As New EventoREINF
            Dim evtFechamento As New EventoREINF
            Dim evtFechamentoExistente As New EventoREINF
            Try

                'os períodos informados devem estar fechados
                Dim ultimoEvtFechadoIgualPeriodoInformado = mon.ConsultaEventoPorPeriodoStatus(dados.CodigoEmpresa, 3, EnEventoREINF.R2099.ToString, dados.DataInicioMes, dados.DataFimMes)
                ' BOF on the returned recordset means no matching row, so an empty result blocks
                ' reopening.
                If ultimoEvtFechadoIgualPeriodoInformado.BOF Then
                    eventoValido = False
                    NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer a reabertura, não existe um evento de fechamento R-2099 aprovado. Caso já o tenha enviado é necessário consultar o mesmo para aprová-lo.")
                    Return eventoValido
                Else
                    Dim evtReaberturaExistente = mon.ConsultaEventoPorPeriodoStatus(dados.CodigoEmpresa, 1, EnEventoREINF.R2098.ToString, dados.DataInicioMes, dados.DataFimMes)

                    ' With no earlier R2098 for the period, the date comparison is skipped and the
                    ' request passes.
                    If Not evtReaberturaExistente.BOF Then

                        ' The lookup reads the event code from dados. The code is switched to
                        ' R2099 for the two closing lookups and then set back to R2098, which the
                        ' caller passed in for this reopening.
                        evtReabertura = mon.ConsultaUltimoEventoCadastrado(dados, 1)
                        dados.CodigoEvento = EnEventoREINF.R2099.ToString
                        evtFechamento = mon.ConsultaUltimoEventoCadastrado(dados, 3)
                        evtFechamentoExistente = mon.ConsultaUltimoEventoCadastrado(dados, 1)
                        dados.CodigoEvento = EnEventoREINF.R2098.ToString

                        'Check datas
                        If evtReabertura.DefaultView.Fields("DataCadastro_evtr").Value > evtFechamento.DefaultView.Fields("DataCadastro_evtr").Value Then
                            ' This is reached only when the latest R2098 is newer than the latest
                            ' status-3 R2099. If there is no status-1 R2099, or the R2098 is newer
                            ' than it too, the period counts as already reopened; otherwise the
                            ' newer R2099 is reported as not yet approved. Either branch sets the
                            ' flag to False.
                            If evtFechamentoExistente.DefaultView.BOF OrElse evtReabertura.DefaultView.Fields("DataCadastro_evtr").Value > evtFechamentoExistente.DefaultView.Fields("DataCadastro_evtr").Value Then
                                eventoValido = False
                                NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer a reabertura, Já existe um evento de reabertura R-2098 para o período especificado.")
                            Else
                                eventoValido = False
                                NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer a reabertura, não existe um evento de fechamento R-2099 aprovado. Caso já o tenha enviado é necessário consultar o mesmo para aprová-lo.")
                            End If
                        End If
                    End If

                End If

                Return eventoValido

            Catch ex As Exception
                UAUInfra.UAULogger.LogError(ex, "REINF")
                eventoValido = False
                Return eventoValido
            End Try

        End Function
        ''' <summary>
        ''' Same decision tree as ValidarR2098, but both closing and reopening are R4099 records.
        ''' Lookups with the extra argument 9 are treated as the reopening record, and those with 1
        ''' or none as the closing record. The code is not switched here, so the lookups use
        ''' dados.CodigoEvento exactly as the caller set it.
        ''' </summary>
        Public Function ValidarR4099Reabertura(dados As DadosBaseEvento) As Boolean

            Dim mon As New GerMonitorEventosReinf
            Dim evtReabertura As New EventoREINF
            Dim evtFechamento As New EventoREINF
            Dim evtFechamentoExistente As New EventoREINF
            Try

                'os períodos informados devem estar fechados
                Dim ultimoEvtFechadoIgualPeriodoInformado = mon.ConsultaEventoPorPeriodoStatus(dados.CodigoEmpresa, 3, EnEventoREINF.R4099.ToString, dados.DataInicioMes, dados.DataFimMes, Nothing, 1)
                If ultimoEvtFechadoIgualPeriodoInformado.BOF Then
                    eventoValido = False
                    NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer a reabertura, não existe um evento de fechamento R-4099 aprovado. Caso já o tenha enviado é necessário consultar o mesmo para aprová-lo.")
                    Return eventoValido
                Else
                    Dim evtReaberturaExistente = mon.ConsultaEventoPorPeriodoStatus(dados.CodigoEmpresa, 1, EnEventoREINF.R4099.ToString, dados.DataInicioMes, dados.DataFimMes, Nothing, 9)

                    If Not evtReaberturaExistente.BOF Then

                        evtReabertura = mon.ConsultaUltimoEventoCadastrado(dados, 1, 9)
                        evtFechamento = mon.ConsultaUltimoEventoCadastrado(dados, 3)
                        evtFechamentoExistente = mon.ConsultaUltimoEventoCadastrado(dados, 1)

                        'Check datas
                        If evtReabertura.DefaultView.Fields("DataCadastro_evtr").Value > evtFechamento.DefaultView.Fields("DataCadastro_evtr").Value Then
                            ' As in ValidarR2098, OrElse skips reading DataCadastro_evtr when no
                            ' status-1 closing row exists, so an empty view is never read.
                            If evtFechamentoExistente.DefaultView.BOF OrElse evtReabertura.DefaultView.Fields("DataCadastro_evtr").Value > evtFechamentoExistente.DefaultView.Fields("DataCadastro_evtr").Value Then
                                eventoValido = False
                                NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer a reabertura, Já existe um evento de reabertura R-4099 para o período especificado.")
                            Else
                                eventoValido = False
                                NotificacaoEFDReinf.onExecutarAlerta("Não existe um evento de fechamento R-4099 aprovado. Caso já o tenha enviado é necessário consultar o mesmo para aprová-lo.")
                            End If
                        End If
                    End If

                End If

                Return eventoValido

            Catch ex As Exception
                UAUInfra.UAULogger.LogError(ex, "REINF")
                eventoValido = False
                Return eventoValido
            End Try

        End Function

        ''' <summary>
        ''' Allows a consultation when either series has a latest closing record with status 1 whose
        ''' situation is neither Aprovado nor NaoEnviado. For R4099, the XML must also not contain a
        ''' fechRet value of 1. For example, if the latest R2099 has some other situation and the
        ''' latest R4099 is approved, Fechamento2000 stays True and the call passes.
        ''' dados.CodigoEvento is left as R4099 afterward.
        ''' </summary>
        Public Function ValidarConsultaEvento(dados As DadosBaseEvento) As Boolean
            Dim mon As New GerMonitorEventosReinf
            Dim ultimoEvento As New EventoREINF
            Try
                dados.CodigoEvento = EnEventoREINF.R2099.ToString
                ultimoEvento = mon.ConsultaUltimoEventoCadastrado(dados, 1)
                Dim Fechamento2000 As Boolean = True
                ' OrElse stops at an empty view, but the inner Or evaluates both situation
                ' comparisons whenever a row exists.
                If ultimoEvento.DefaultView.BOF OrElse _
                    (ultimoEvento.DefaultView.Fields("Situacao_evtr").Value = EnSituacaoEvento.Aprovado Or _
                    ultimoEvento.DefaultView.Fields("Situacao_evtr").Value = EnSituacaoEvento.NaoEnviado) Then

                    Fechamento2000 = False
                End If
                dados.CodigoEvento = EnEventoREINF.R4099.ToString
                ultimoEvento = mon.ConsultaUltimoEventoCadastrado(dados, 1)
                Dim Fechamento4000 As Boolean = True
                If ultimoEvento.DefaultView.BOF OrElse _
                    (ultimoEvento.DefaultView.Fields("Situacao_evtr").Value = EnSituacaoEvento.Aprovado Or _
                    ultimoEvento.DefaultView.Fields("Situacao_evtr").Value = EnSituacaoEvento.NaoEnviado Or _
                    ultimoEvento.XMLEvento_evtr.Contains("<fechRet>1</fechRet>")) Then

                    Fechamento4000 = False
                End If
                ' Blocks only when both series fail; a usable closing in either one is enough.
                If Not Fechamento2000 And Not Fechamento4000 Then
                    eventoValido = False
                    NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer a consulta, não existe um evento de fechamento enviado para o período especificado.")
                End If
                Return eventoValido
            Catch ex As Exception
                UAUInfra.UAULogger.LogError(ex, "REINF")
                eventoValido = False
                Return eventoValido
            End Try

        End Function

        ''' <summary>
        ''' Runs two independent checks on the latest status-1 R4099, and each can raise its own
        ''' alert. With no row, both alerts fire. A row passes only if AcaoEvento_evtr equals 1 and
        ''' its situation is neither Aprovado nor NaoEnviado.
        ''' </summary>
        Public Function ValidarConsultaEventoR40(dados As DadosBaseEvento) As Boolean
            Dim mon As New GerMonitorEventosReinf
            Dim ultimoEvento As New EventoREINF
            Try
                dados.CodigoEvento = EnEventoREINF.R4099.ToString
                ultimoEvento = mon.ConsultaUltimoEventoCadastrado(dados, 1)

                If ultimoEvento.DefaultView.BOF OrElse ultimoEvento.DefaultView.Fields("AcaoEvento_evtr").Value <> 1 Then
                    eventoValido = False
                    NotificacaoEFDReinf.onExecutarAlerta("Existe evento de reabertura do R4099 pendente de consulta")
                End If


                If ultimoEvento.DefaultView.BOF OrElse _
                    (ultimoEvento.DefaultView.Fields("Situacao_evtr").Value = EnSituacaoEvento.Aprovado Or _
                    ultimoEvento.DefaultView.Fields("Situacao_evtr").Value = EnSituacaoEvento.NaoEnviado) Then
                    eventoValido = False
                    NotificacaoEFDReinf.onExecutarAlerta("Não será possível fazer a consulta, não existe um evento de fechamento R-4099 enviado para o período especificado.")
                End If
                Return eventoValido
            Catch ex As Exception
                eventoValido = False
                Return eventoValido
            End Try

        End Function

        ''' <summary>
        ''' Reports Sucesso = False when the monitor finds an event with the same code, company and
        ''' reference date. Exceptions are rethrown with their original stack trace.
        ''' </summary>
        Private Function ValidaCriacaoAlteracaoEvento(ByRef dados As DadosBaseEvento) As ResultadoExecucao
            Try
                Dim mon As New GerMonitorEventosReinf
                Dim resExec As New ResultadoExecucao

                resExec.Sucesso = True

                'verifica se empresa já foi emitido evento
                If Not mon.ConsultaEventoCadastradoDataIniFim(dados.CodigoEvento, dados.CodigoEmpresa, _
                                                              dados.DataReferencia).BOF Then
                    resExec.Sucesso = False
                End If

                Return resExec
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Event creation needs an R1000 found with any status in the comma-separated list "0,2,1",
        ''' built by string concatenation. Given that, a closing of the month reported by
        ''' ServicoEventos blocks creation. Only the missing-R1000 case adds a message to the
        ''' result; the closing case only alerts, and only when mostraMsg is True.
        ''' </summary>
        Public Function ValidarCriacaoEventoPeriodico(CodigoEmpresa As String, _
                                                     DataInicioMes As String, _
                                                     DataFimMes As String, _
                                                     Optional mostraMsg As Boolean = True, Optional validarLoteReabertura As Boolean = False) As ResultadoExecucao
            Dim mon As New GerMonitorEventosReinf
            Dim resExec As New ResultadoExecucao
            Dim srvEve As New ServicoEventos

            Try
                resExec.Sucesso = True

                ' This progress notice is always sent, even when mostraMsg is False.
                NotificacaoEFDReinf.onExecutarAcao("Validação de Eventos Periódicos... ")
                'Verifica se existe evento de abertura de periodo para evento em questão
                If Not mon.ConsultaEventoPorPeriodoStatus(CodigoEmpresa, 0 & "," & 2 & "," & 1, EnEventoREINF.R1000.ToString, DataInicioMes, DataFimMes).BOF Then
                    'Verifica se existe fechamento do evento da série 2000 para o período selecionado para R20/R40.

                    If srvEve.ValidarSeExisteFechamento(CodigoEmpresa, DateTime.Parse(DataInicioMes).ToString("MM/dd/yyyy"), validarLoteReabertura) Then
                        ' The closing check forwards validarLoteReabertura to ServicoEventos, so
                        ' its effect depends on that service.
                        resExec.Sucesso = False
                        If mostraMsg Then
                            NotificacaoEFDReinf.onExecutarAlerta("Existe fechamento do Reinf para para a série R-2000 no período selecionado. Para gerar eventos é necessário reabrir o período!")
                        End If
                    End If
                Else
                    resExec.Sucesso = False
                    Dim msgAlerta As String = "Não existe evento de abertura R1000 para o período de referência. "

                    ' The message is stored in the result whether or not an alert is shown, so
                    ' silent callers can still read it.
                    resExec.AddMensagem(msgAlerta)

                    ' Caso: 6119
                    ' Realizar alerta somente quando mostraMsg = True;
                    If mostraMsg Then
                        NotificacaoEFDReinf.onExecutarAlerta(msgAlerta)
                    End If
                End If
                Return resExec
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Dispatches on the first three characters of the enum name; for example, R2010 gives
        ''' "R20" and R4020 gives "R40". R20 events reuse the periodic-creation check without alerts
        ''' and replace resExec with its result. R40 events check for an active R4099 closing, also
        ''' without alerts. Any other prefix returns Sucesso = True.
        ''' </summary>
        Public Function ValidarPeriodoFechadoPorSerie(evento As EnEventoREINF, CodigoEmpresa As String, DataInicioMes As String, DataFimMes As String, validarLoteReabertura As Boolean) As ResultadoExecucao

            Dim mon As New GerMonitorEventosReinf
            Dim resExec As New ResultadoExecucao
            Dim dados As New DadosBaseEvento
            Dim ultimoEvento As New EventoREINF
            Dim ultimoEventoAcao As New EventoREINF
            Dim ultimoEventoAux As New EventoREINF
            Dim srvEve As New ServicoEventos

            Try

                resExec.Sucesso = True
                Select Case evento.ToString.Substring(0, 3)
                    Case "R20"
                        resExec = ValidarCriacaoEventoPeriodico(CodigoEmpresa, DataInicioMes, DataFimMes, False, validarLoteReabertura)
                    Case "R40"

                        If srvEve.ExisteFechamentoAtivoR4099(CodigoEmpresa, DateTime.Parse(DataInicioMes).ToString("MM/dd/yyyy"), validarLoteReabertura) Then
                            resExec.Sucesso = False
                        End If
                End Select
                Return resExec
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Validates an R9000 by loading the event it targets through dados.NumeroEventoAlterado
        ''' and dispatching on that event's code prefix; evtAtual is not read. R20 targets run the
        ''' periodic-creation check with alerts, and R40 targets alert when an active R4099 closing
        ''' exists.
        ''' </summary>
        Public Function ValidarR9000(dados As DadosBaseEvento, evtAtual As EnEventoREINF) As ResultadoExecucao
            Dim evtEx As New EventoREINF
            Dim srvEve As New ServicoEventos
            Dim resExec As New ResultadoExecucao

            Try
                resExec.Sucesso = True

                evtEx.LoadByPrimaryKey(dados.NumeroEventoAlterado)
                Select Case evtEx.CodEvento_evtr.Substring(0, 3)
                    Case "R20"
                        resExec = ValidarCriacaoEventoPeriodico(dados.CodigoEmpresa, dados.DataInicioMes, dados.DataFimMes, True)
                    Case "R40"
                        'verifica se empresa já foi emitido evento
                        If srvEve.ExisteFechamentoAtivoR4099(dados.CodigoEmpresa, DateTime.Parse(dados.DataInicioMes).ToString("MM/dd/yyyy")) Then
                            resExec.Sucesso = False
                            NotificacaoEFDReinf.onExecutarAlerta("Existe fechamento do Reinf para para a série R-4000 no período selecionado. Para gerar eventos é necessário reabrir o período!")
                        End If
                End Select
                Return resExec
            Catch ex As Exception
                ' On an exception, resExec is returned with Sucesso set to False.
                UAUInfra.UAULogger.LogError(ex, "REINF")
                resExec.Sucesso = False
                Return resExec
            End Try

        End Function

#Region "Fechamento"
        ''' <summary>
        ''' Closing checks run in this order: all lots processed, unsent events removed after
        ''' confirmation, a status-1 R1000 found, no pending series-2000 events, and no existing
        ''' closing. Removed events stay removed even if a later check fails. Any exception is
        ''' rethrown rather than turned into False.
        ''' </summary>
        Public Function ValidarR2099(dados As DadosBaseEvento) As Boolean
            Dim mon As New GerMonitorEventosReinf
            Dim dadosAux As New DadosBaseEvento
            Dim evtRetificacao2000 As New EventoREINF
            Dim evtRetificacao2000Existente As New EventoREINF
            Dim rsLotes As New UAUADODB.Recordset
            Dim srvEve As New ServicoEventos

            Try
                dadosAux = dados

                'Valida se todos os eventos foram processados
                If Not mon.VerificaLotesProcessadosPorPeriodo(dadosAux.CodigoEmpresa, dadosAux.DataInicioMes, dadosAux.DataFimMes) Then
                    eventoValido = False
                    NotificacaoEFDReinf.onExecutarAlerta("Não será possível realizar o fechamento, pois ainda existe lote que não está com o status: 2 - Processado.")
                    Return eventoValido
                End If

                'Valida se existe eventos não enviados no periodo
                rsLotes = mon.ConsultaTodosEventosPorPeriodoStatus(dadosAux.CodigoEmpresa, 0, dadosAux.DataInicioMes, dadosAux.DataFimMes)
                If Not rsLotes.BOF Then

                    If NotificacaoEFDReinf.onExecutarPergunta("Existem eventos com status 0 - Não Enviados no período especificado, deseja realizar o fechamento?") Then
                        'Remover Evento
                        Do While Not rsLotes.EOF
                            ' Each unsent event is removed one by one through ServicoEventos
                            ' before the remaining checks run.
                            srvEve.RemoverEvento(rsLotes.Fields("NumEvento_evtr").Value)
                            rsLotes.MoveNext()
                        Loop
                        ' Confirming removal sets the shared flag back to True, clearing any
                        ' failure left by an earlier call on this instance.
                        eventoValido = True
                    Else
                        eventoValido = False
                        Return eventoValido
                    End If

                End If

                'os períodos informados devem estar abertos
                Dim ultimoEvtAbertura2000 = mon.ConsultaEventoPorPeriodoStatus(dadosAux.CodigoEmpresa, 1, EnEventoREINF.R1000.ToString, dadosAux.DataInicioMes, dadosAux.DataFimMes)
                If ultimoEvtAbertura2000.BOF Then
                    eventoValido = False
                    NotificacaoEFDReinf.onExecutarAlerta("Não será possível realizar o fechamento, não existe o evento R-1000 enviado para o período especificado.")
                    Return eventoValido
                End If
                ' Unlike the other checks, this one does not return early, so the closing check
                ' below may raise a second alert.
                If Not mon.ConsultarPendentesEventosSerie2000(dadosAux.CodigoEmpresa, dadosAux.DataInicioMes, dadosAux.DataFimMes).BOF Then
                    eventoValido = False
                    NotificacaoEFDReinf.onExecutarAlerta("Não será possível realizar o fechamento, existem eventos Pendentes no período especificado.")
                End If

                'os períodos informados não podem estar fechados
                Dim ultimoEvtFechado2000 = mon.ConsultaEventoPorPeriodoStatus(dadosAux.CodigoEmpresa, 3 & "," & 1, EnEventoREINF.R2099.ToString, dadosAux.DataInicioMes, dadosAux.DataFimMes)
                ' Closing is blocked when the last R2099 read with 3 is newer than the last
                ' R2098. With no R2098 on record, any R2099 found here blocks closing.
                If Not ultimoEvtFechado2000.BOF Then
                    dados.CodigoEvento = EnEventoREINF.R2098.ToString
                    evtRetificacao2000 = mon.ConsultaUltimoEventoCadastrado(dados, 1)
                    ' The code must be R2099 again before the If, because the status-3 lookup
                    ' inside the condition reads it from dados. OrElse skips that lookup when no
                    ' R2098 exists.
                    dados.CodigoEvento = EnEventoREINF.R2099.ToString
                    'verificando se R2099 é de fechamento ou retificação, caso seja de fechamento e apos retificação não podemos enviar um evento posterior.
                    If evtRetificacao2000.DefaultView.BOF OrElse _
                        mon.ConsultaUltimoEventoCadastrado(dados, 3).DefaultView.Fields("DataCadastro_evtr").Value > _
                        evtRetificacao2000.DefaultView.Fields("DataCadastro_evtr").Value Then
                        eventoValido = False
                        NotificacaoEFDReinf.onExecutarAlerta("Não será possível realizar o fechamento, já existe um evento de fechamento R-2099 para o período especificado.")
                    End If
                End If

                Return eventoValido


            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Closing the R-4000 series requires no pending series-4000 events, confirmed removal of
        ''' unsent events, and at least one processed R4010 or R4020. The last failure returns False
        ''' without raising an alert.
        ''' </summary>
        Public Function ValidarR4099(dados As DadosBaseEvento) As Boolean
            Dim mon As New GerMonitorEventosReinf
            Dim dadosAux As New DadosBaseEvento
            Dim evtRetificacao4000 As New EventoREINF
            Dim evtRetificacao4000Existente As New EventoREINF
            Dim rsLotes As New UAUADODB.Recordset
            Dim srvEve As New ServicoEventos

            Try
                dadosAux = dados

                'Valida se existe eventos pendentes no período
                If Not mon.ConsultarPendentesEventosSerie4000(dadosAux.CodigoEmpresa, dadosAux.DataInicioMes, dadosAux.DataFimMes).BOF Then
                    eventoValido = False
                    NotificacaoEFDReinf.onExecutarAlerta("Não será possível realizar o fechamento, existem eventos Pendentes no período especificado.")
                    Return eventoValido
                End If

                'Valida se existe eventos não enviados no periodo
                rsLotes = mon.ConsultaTodosEventosPorPeriodoStatus(dadosAux.CodigoEmpresa, 0, dadosAux.DataInicioMes, dadosAux.DataFimMes)
                If Not rsLotes.BOF Then

                    If NotificacaoEFDReinf.onExecutarPergunta("Existem eventos com status 0 - Não Enviados no período especificado, deseja realizar o fechamento?") Then
                        'Remover Evento
                        Do While Not rsLotes.EOF
                            srvEve.RemoverEvento(rsLotes.Fields("NumEvento_evtr").Value)
                            rsLotes.MoveNext()
                        Loop
                        eventoValido = True
                    Else
                        eventoValido = False
                        Return eventoValido
                    End If

                End If

                If Not ExisteR40Aprovado(dadosAux) Then
                    eventoValido = False
                    Return eventoValido
                End If

                Return eventoValido

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Uses And, so both queries always run. The result is False only when neither R4020 nor
        ''' R4010 with status 1 and lot situation Processado is found; for example, a matching R4010
        ''' and no R4020 gives True.
        ''' </summary>
        Public Function ExisteR40Aprovado(dados As DadosBaseEvento) As Boolean
            Dim mon As New GerMonitorEventosReinf

            Try
                If mon.ConsultaEventoPorPeriodoStatus(dados.CodigoEmpresa, 1, EnEventoREINF.R4020.ToString, dados.DataInicioMes, dados.DataFimMes, EnSituacaoLote.Processado).BOF And _
                    mon.ConsultaEventoPorPeriodoStatus(dados.CodigoEmpresa, 1, EnEventoREINF.R4010.ToString, dados.DataInicioMes, dados.DataFimMes, EnSituacaoLote.Processado).BOF Then
                    Return False
                End If
                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns True only when the company's IndDesFolha_empes is not null and not zero. A null
        ''' or zero value returns False, because proc is always True and Not proc is therefore
        ''' False.
        ''' </summary>
        Public Function ValidarR2060(dados As DadosBaseEvento) As Boolean
            Dim empresaESocial As New EmpresaESocial
            Dim proc As Boolean = True

            Dim empresaESocialInfo As New EmpresaESocialInfo

            Try
                empresaESocial.LoadByPrimaryKey(dados.CodigoEmpresa)
                If Not empresaESocial.IsColumnNull(empresaESocialInfo.ColumnNames.IndDesFolha_empes) Then
                    If empresaESocial.GetInfoData.IndDesFolha_empes <> 0 Then
                        Return proc
                    Else
                        Return Not proc
                    End If
                End If

                Return Not proc
            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region
    End Class
End Namespace
