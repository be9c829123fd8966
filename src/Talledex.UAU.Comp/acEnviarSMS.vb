' Runs one scheduled SMS job: Executar loads the schedule and SMS settings, builds a five-column
' table of recipients and texts, hands it to the carrier chosen in the settings, and writes every
' step to a LogAgendamento. Recipients come either from the schedule's query rows, one per row
' with a filled phone column, or from a fixed semicolon-separated number list that shares one
' text. Texts longer than the carrier limit are cut before they are queued. In the query-row case
' each queued row later raises EventoOcorrido paired with its source row so listeners can record a
' contact. Failures are logged, raised as a log event and rethrown.
Imports Talledex.UAU.Repositorio
Public Class acEnviarSMS
    Implements IAcao

    ''' <summary>
    ''' Outgoing table, filled by AdicionarItemDataTable during Executar and sent as the only table
    ''' of a DataSet; it belongs to the instance, so its columns are created on the first run.
    ''' </summary>
    Private Dt As New DataTable("tblMensagem")

    ''' <summary>
    ''' Shared by EnviarSMS and Executar for the case where ObterConfiguracaoSMS returns Nothing.
    ''' </summary>
    Private Const MsgConfiguracaoSMSVazia As String = "As configurações de envio de SMS estão vazias. Verifique as configurações no menu Configuração, aba SMS do Gerenciador InfoUau."

#Region " ATRIBUTOS DA CLASSE "

    ''' <summary>
    ''' Source of every input Executar uses: schedule number, message template, phone column or
    ''' number list, and send time.
    ''' </summary>
    Private _InfoSMS As New InfoUAUSMSInfo
    Private _Mensagem As String
    Private _DataHoraEnvio As DateTime
    Private _CampoCelular As String
    Private _Destinatario As String
    Private _RetornoMsg As String

#End Region

#Region " PROPRIEDADES "

    ''' <summary>
    ''' Raised by OnEventoOcorrido once per queued query row after sending, and once with a Nothing
    ''' row when an exception reaches Executar's Catch.
    ''' </summary>
    Public Event EventoOcorrido As IAcao.EventoOcorridoEventHandler Implements IAcao.EventoOcorrido

    Public Property Destinatario() As String
        Get
            Return _Destinatario
        End Get
        Set(ByVal value As String)
            _Destinatario = value
        End Set
    End Property

    Public Property Mensagem() As String
        Get
            Return _Mensagem
        End Get
        Set(ByVal value As String)
            _Mensagem = value
        End Set
    End Property
    Public Property DataHoraEnvio() As Date
        Get
            Return _DataHoraEnvio
        End Get
        Set(ByVal value As Date)
            _DataHoraEnvio = value
        End Set
    End Property
    Public Property CampoCelular() As String
        Get
            Return _CampoCelular
        End Get
        Set(ByVal value As String)
            _CampoCelular = value
        End Set
    End Property

#End Region

#Region "Construtores"
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Executar reads all of its inputs from this object, so it must carry the schedule number
    ''' before Executar is called.
    ''' </summary>
    Public Sub New(ByVal infoSms As InfoUAUSMSInfo)
        _InfoSMS = infoSms

    End Sub
#End Region

#Region "Métodos"

    ''' <summary>
    ''' Picks the sender class by cfg.OperadoraSMS and returns its result messages; with no settings
    ''' it returns a single Erro message instead of sending. An operator value outside the six cases
    ''' leaves the list empty, so Executar logs no carrier replies for it. Any exception is rethrown
    ''' with a method prefix and the original kept as the inner exception.
    ''' </summary>
    Private Function EnviarSMS(dadosSMS As DataSet) As List(Of Mensagem)
        Dim cfg As ConfiguraSMS
        Dim Mensagens As New List(Of Mensagem)
        Dim retorno As New Mensagem

        Try
            ' Settings are read again here rather than passed in from Executar.
            cfg = ObterConfiguracaoSMS()

            If (IsNothing(cfg)) Then
                retorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                retorno.Descricao = MsgConfiguracaoSMSVazia
                Mensagens.Add(retorno)
                Return Mensagens

            Else
                Select Case cfg.OperadoraSMS
                    Case ConfiguraSMS.Operadora.Tww
                        Dim oTwwEnviarSms As New EnvioSMS_Tww(cfg)
                        Mensagens = oTwwEnviarSms.EnviarSMS(dadosSMS)
                    Case ConfiguraSMS.Operadora.Zenvia
                        Dim oZenviaSms As New EnvioSMS_Zenvia(cfg)
                        Mensagens = oZenviaSms.EnviarSMS(dadosSMS)
                    Case ConfiguraSMS.Operadora.CiberCloud
                        Dim oCiberCloudSms As New EnvioSMS_CiberCloud(cfg)
                        Mensagens = oCiberCloudSms.EnviarSMS(dadosSMS)
                    Case ConfiguraSMS.Operadora.Sinch
                        Dim oSinchSms As New EnvioSMS_Sinch(cfg)
                        Mensagens = oSinchSms.EnviarSMS(dadosSMS)
                    Case ConfiguraSMS.Operadora.TorpedoSmsFacil
                        Dim oTorpedoSmsFacil As New EnvioSMS_TorpedoSmsFacil(cfg)
                        Mensagens = oTorpedoSmsFacil.EnviarSMS(dadosSMS)
                    Case ConfiguraSMS.Operadora.SinchBr
                        Dim oSinchSmsBr As New EnvioSMS_SinchBrasil(cfg)
                        Mensagens = oSinchSmsBr.EnviarSMS(dadosSMS)

                End Select
                Return Mensagens
            End If

        Catch ex As Exception
            Throw New Exception("acEnviarSMS - EnviarSMS: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Maps the stored configuration to a ConfiguraSMS. A Nothing or empty operator name returns
    ''' Nothing, because VB string equality treats Nothing and "" as equal, and both callers read
    ''' that as "not configured". A name that matches no member of ConfiguraSMS.Operadora makes
    ''' Enum.Parse throw, and the exception propagates unchanged.
    ''' </summary>
    Public Function ObterConfiguracaoSMS() As ConfiguraSMS
        Dim oGerInfoUAu As New GerInfoUAU
        Dim infoConfigSMS As New InfoUAUconfiguracoesInfo
        Dim cfg As New ConfiguraSMS

        Try
            infoConfigSMS = oGerInfoUAu.ConsultarConfiguracao.GetInfoData

            'Verifica se as informações de envio de SMS estão preenchidos
            If infoConfigSMS.OperadoraSMS_IUAUConf = vbNullString Then
                Return Nothing

            End If

            'configurações do sms
            With cfg
                .OperadoraSMS = [Enum].Parse(GetType(ConfiguraSMS.Operadora), infoConfigSMS.OperadoraSMS_IUAUConf)
                .UsuarioSMS = infoConfigSMS.UsuarioTWW_IUAUConf
                If Not infoConfigSMS.SenhaTWW_IUAUConf Is Nothing Then
                    ' The stored SMS password is decrypted only when it is not Nothing; a Nothing
                    ' value becomes an empty password.
                    .SenhaSMS = clsCrypto.Desencriptar(infoConfigSMS.SenhaTWW_IUAUConf)
                Else
                    .SenhaSMS = String.Empty
                End If
                .TelefoneVirtualSMS = infoConfigSMS.TelefoneVirtual_IUAUConf
                .UsuarioProxy = infoConfigSMS.UsuarioProxy_IUAUConf
                .SenhaProxy = infoConfigSMS.SenhaProxy_IUAUConf
                .IPProxy = infoConfigSMS.IPProxy_IUAUConf
                .PortaProxy = infoConfigSMS.PortaProxy_IUAUConf
            End With

            Return cfg

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Order: load the schedule and open the log, ensure the columns exist, check the settings,
    ''' queue rows, send, log the carrier replies, then raise the per-row events. Each early exit
    ''' still closes the log as OK.
    ''' </summary>
    Public Sub Executar() Implements IAcao.Executar
        Dim nomeMsgFormatada As String = String.Empty
        Dim oGerInfoUAu As New GerInfoUAU
        Dim dsTempDadosSms As New DataSet
        Dim linhasEnviadas As New List(Of DataRow)

        Dim InfoAgedamento = New InfoUAUAgendamento
        ' The schedule lookup and log creation run outside the Try, so a failure here propagates
        ' without being written to logAgend.
        InfoAgedamento = oGerInfoUAu.ConsultaAgendamentoPorAgendamento(_InfoSMS.NumIAgd_Isms)

        Dim logAgend = New LogAgendamento(InfoAgedamento, "SMS")

        Try
            ' Columns are added only while the table has none, so a second run on the same
            ' instance does not re-add names that DataColumnCollection would reject as duplicates.
            If Dt.Columns.Count <= 0 Then
                CriarColunasDataTable()
            End If

            Dim cfg = ObterConfiguracaoSMS()
            ' Missing settings are logged as Alerta, but the run itself closes as OK.
            If IsNothing(cfg) Then
                logAgend.AdicionarItem(EnumStatusEvento.Alerta, MsgConfiguracaoSMSVazia)
                logAgend.AdicionarEvento(EnumStatusEvento.Alerta, MsgConfiguracaoSMSVazia, "SMS")
                logAgend.FinalizandoExecucao(EnumStatusEvento.OK, "SMS")
                Exit Sub
            End If

            'Configura a mensagem que será enviada para cada registro
            Dim param = New Parametro(_InfoSMS.NumIAgd_Isms)
            ' Only the number-list branch uses this value as set here; the query-row loop
            ' overwrites it with the raw template for each row.
            param.Mensagem = IIf(_InfoSMS.Mensagem_psms Is Nothing, "", _InfoSMS.Mensagem_psms)

            'Caso exista um campo com número de telefone celular no agendamento, exemplo (pesTelefones.numcel), 
            'todos os registros das consultas do agendamento serão enviados, desde que o telefone esteja preenchido
            'no registro 
            If _InfoSMS.CampoCelular_psms <> "" And Not IsDBNull(_InfoSMS.CampoCelular_psms) Then

                Dim oDsDados As New DataSet
                ' Recipients are read from the first table of the schedule's result set.
                oDsDados = oGerInfoUAu.RetornarDadosPorAgendamento(_InfoSMS.NumIAgd_Isms)
                ' The view applies a null check on the phone column and sorts by that column. Both
                ' Dt and linhasEnviadas are filled in this view order, which is what makes the
                ' later pairing by index line up.
                Dim dv As New DataView(oDsDados.Tables(0), _InfoSMS.CampoCelular_psms + " NOT IS NULL", _InfoSMS.CampoCelular_psms, DataViewRowState.CurrentRows)

                ' No matching rows: the run logs, closes as OK and sends nothing.
                If dv.Count = 0 Then
                    logAgend.AdicionarItem(EnumStatusEvento.OK, "Não foi enviado SMS pois a consulta do agendamento não retornou registros.")
                    logAgend.AdicionarEvento(EnumStatusEvento.OK, "Não foi enviado SMS pois a consulta do agendamento não retornou registros.", "SMS")
                    logAgend.FinalizandoExecucao(EnumStatusEvento.OK, "SMS")

                    Exit Sub
                Else
                    logAgend.AdicionarItem(EnumStatusEvento.OK, "Dados do agendamento consultados filtrando números de celulares preenchidos, " + _
                                   "quantidade de registros encontrados para envio: " + dv.Count.ToString)
                    logAgend.AdicionarEvento(EnumStatusEvento.OK, "Dados do agendamento consultados filtrando números de celulares preenchidos, " + _
                                   "quantidade de registros encontrados para envio: " + dv.Count.ToString, "SMS")
                End If

                Dim drv As DataRowView

                For Each drv In dv

                    ' Reset to the raw template for every row, so each row's substitution starts
                    ' from the template and not from the previous row's result.
                    param.Mensagem = _InfoSMS.Mensagem_psms
                    nomeMsgFormatada = param.SubstituiParametrosMensagem(drv.Row)

                    ' Worked case: with a limit of 160 and a substituted text of 175 characters,
                    ' an Alerta is logged and only the first 160 characters are kept. A text
                    ' exactly at the limit is kept whole.
                    If nomeMsgFormatada.Length > cfg.LimiteCaracteresMsg Then
                        logAgend.AdicionarItem(EnumStatusEvento.Alerta, "SMS a ser enviado excede o máximo de caracteres permitido (" + cfg.LimiteCaracteresMsg.ToString + _
                         "). Para garantir o envio, o sistema irá limitar o tamanho da mensagem.")
                        logAgend.AdicionarEvento(EnumStatusEvento.Alerta, "SMS a ser enviado excede o máximo de caracteres permitido (" + cfg.LimiteCaracteresMsg.ToString + _
                                                 "). Para garantir o envio, o sistema irá limitar o tamanho da mensagem.", "SMS")

                        nomeMsgFormatada = nomeMsgFormatada.Substring(0, cfg.LimiteCaracteresMsg)
                    End If

                    ' The phone value is used as both seunum and celular. Date and time are sent
                    ' as dd/MM/yyyy and HH:mm strings, so a 9:05 PM send time goes out as 21:05.
                    AdicionarItemDataTable(CType(drv(_InfoSMS.CampoCelular_psms), String), CType(drv(_InfoSMS.CampoCelular_psms), String), nomeMsgFormatada, _InfoSMS.DataHoraEnvio_psms.ToString("dd/MM/yyyy"), _InfoSMS.DataHoraEnvio_psms.ToString("HH:mm"))
                    ' Kept in step with the Dt row just added, with one entry per queued SMS.
                    linhasEnviadas.Add(drv.Row)

                    logAgend.AdicionarItem(EnumStatusEvento.OK, "SMS adicionado para envio: " & drv(_InfoSMS.CampoCelular_psms) & " DataHoraEnvio configurado no agendamento: " & _InfoSMS.DataHoraEnvio_psms.ToString("dd/MM/yyyy HH:mm"))
                    logAgend.AdicionarEvento(EnumStatusEvento.OK, "SMS adicionado para envio: " & drv(_InfoSMS.CampoCelular_psms) & " DataHoraEnvio configurado no agendamento: " & _InfoSMS.DataHoraEnvio_psms.ToString("dd/MM/yyyy HH:mm"), "SMS")
                Next

            Else
                Dim separador As String = ";"


                ' The number-list mode still requires the schedule query to return rows, even
                ' though the numbers themselves come from NumCelular_psms.
                If param.DsDadosRetornados.Tables(0).Rows.Count = 0 Then
                    logAgend.AdicionarItem(EnumStatusEvento.OK, "Não foi enviado SMS pois a consulta do agendamento não retornou registros.")
                    logAgend.AdicionarEvento(EnumStatusEvento.OK, "Não foi enviado SMS pois a consulta do agendamento não retornou registros.", "SMS")
                    logAgend.FinalizandoExecucao(EnumStatusEvento.OK, "SMS")

                    Exit Sub
                End If

                ' The text is substituted once, without a data row, and shared by every number in
                ' the list.
                nomeMsgFormatada = param.SubstituiParametrosMensagem()

                If nomeMsgFormatada.Length > cfg.LimiteCaracteresMsg Then
                    logAgend.AdicionarItem(EnumStatusEvento.Alerta, "SMS a ser enviado excede o máximo de caracteres permitido (" + cfg.LimiteCaracteresMsg.ToString + _
                     "). Para garantir o envio, o sistema irá limitar o tamanho da mensagem.")
                    logAgend.AdicionarEvento(EnumStatusEvento.Alerta, "SMS a ser enviado excede o máximo de caracteres permitido (" + cfg.LimiteCaracteresMsg.ToString + _
                                             "). Para garantir o envio, o sistema irá limitar o tamanho da mensagem.", "SMS")

                    nomeMsgFormatada = nomeMsgFormatada.Substring(0, cfg.LimiteCaracteresMsg)
                End If

                ' Each piece of the split becomes one row: "A;B" gives two rows with the same
                ' text. Empty pieces, for example from a trailing separator, still add a row with
                ' an empty number.
                For Each Numero As String In _InfoSMS.NumCelular_psms.Split(separador)
                    AdicionarItemDataTable(Numero, Numero, nomeMsgFormatada, _InfoSMS.DataHoraEnvio_psms.ToString("dd/MM/yyyy"), _InfoSMS.DataHoraEnvio_psms.ToString("HH:mm"))
                    logAgend.AdicionarItem(EnumStatusEvento.OK, "SMS adicionado para envio: " + Numero + " DataHoraEnvio configurado no agendamento: " + _InfoSMS.DataHoraEnvio_psms.ToString("dd/MM/yyyy HH:mm"))
                    logAgend.AdicionarEvento(EnumStatusEvento.OK, "SMS adicionado para envio: " + Numero + " DataHoraEnvio configurado no agendamento: " + _InfoSMS.DataHoraEnvio_psms.ToString("dd/MM/yyyy HH:mm"), "SMS")
                Next
            End If

            ' Sending happens only when the table has rows; otherwise the run just logs this and
            ' closes as OK.
            If Dt.Rows.Count = 0 Then
                logAgend.AdicionarItem(EnumStatusEvento.OK, "Não existem registros para envio de SMS.")
                logAgend.AdicionarEvento(EnumStatusEvento.OK, "Não existem registros para envio de SMS.", "SMS")
            Else
                dsTempDadosSms = New DataSet
                ' Dt becomes the only table of a new DataSet, and that is the shape each carrier
                ' sender receives as dadosSMS.
                dsTempDadosSms.Tables.Add(Dt)
                logAgend.AdicionarItem(EnumStatusEvento.OK, "Preparando o envio de SMS para a lista de contatos. Total de SMS a serem enviados: " + Dt.Rows.Count.ToString)
                logAgend.AdicionarEvento(EnumStatusEvento.OK, "Preparando o envio de SMS para a lista de contatos. Total de SMS a serem enviados: " + Dt.Rows.Count.ToString, "SMS")

                Dim mensagens = New List(Of Mensagem)

                mensagens = EnviarSMS(dsTempDadosSms)

                'Log
                logAgend.AdicionarItem(EnumStatusEvento.OK, "Verificando mensagens de retorno da operadora referente ao envio de SMS.")
                logAgend.AdicionarEvento(EnumStatusEvento.OK, "Verificando mensagens de retorno da operadora referente ao envio de SMS.", "SMS")

                ' Carrier Ok replies are logged as OK and Erro replies as Alerta, so a
                ' carrier-side failure never marks the run as failed. Any other message type is
                ' not logged.
                For Each Mensagem As Mensagem In mensagens
                    Select Case Mensagem.TipoMsg
                        Case Enumeradores.TipoMensagem.Ok
                            logAgend.AdicionarItem(EnumStatusEvento.OK, Mensagem.Descricao)
                            logAgend.AdicionarEvento(EnumStatusEvento.OK, Mensagem.Descricao, "SMS")

                        Case Enumeradores.TipoMensagem.Erro
                            logAgend.AdicionarItem(EnumStatusEvento.Alerta, Mensagem.Descricao)
                            logAgend.AdicionarEvento(EnumStatusEvento.Alerta, Mensagem.Descricao, "SMS")

                    End Select
                Next

                logAgend.AdicionarItem(EnumStatusEvento.OK, "Preparando o registro de atendimento automático referente ao envio de SMS.")
                logAgend.AdicionarEvento(EnumStatusEvento.OK, "Preparando o registro de atendimento automático referente ao envio de SMS.", "SMS")


                'Registra um atendimento para cada registro na lista
                If _InfoSMS.CampoCelular_psms <> "" And Not IsDBNull(_InfoSMS.CampoCelular_psms) Then
                    Dim itemX As Integer = 0
                    For Each oItem As DataRow In dsTempDadosSms.Tables(0).Rows
                        ' The Linhas figure is the total row count of param's query, not the
                        ' number of SMS sent, and item numbering starts at 0.
                        logAgend.AdicionarItem(EnumStatusEvento.OK, "Registrando atendimento automático item " + _
                                                                   itemX.ToString + " Linhas: " & param.DsDadosRetornados.Tables(0).Rows.Count)
                        logAgend.AdicionarEvento(EnumStatusEvento.OK, "Registrando atendimento automático item " + _
                                                                       itemX.ToString + " Linhas: " & param.DsDadosRetornados.Tables(0).Rows.Count, "SMS")

                        ' Pairs the itemX-th sent row with the query row it was built from.
                        ' Column 2 holds the text as sent, after cutting.
                        OnEventoOcorrido(linhasEnviadas(itemX), CType(oItem(2), String), Enumeradores.TipoEventoInfoUAU.EnvioSMS)
                        itemX += 1
                    Next
                End If

            End If

            ' Reached both after sending and when there was nothing to send.
            logAgend.FinalizandoExecucao(EnumStatusEvento.OK, "SMS")

        Catch ex As Exception
            ' On failure the log is closed as Falhou, a logEventos event with no data row carries
            ' the message and stack trace, and the original exception is rethrown to the caller.
            logAgend.FinalizandoExecucao(EnumStatusEvento.Falhou, ex, "SMS")
            OnEventoOcorrido(Nothing, "Erro na execução de Envio SMS!" + vbCrLf + ex.Message + " Linha erro: " + ex.StackTrace, Enumeradores.TipoEventoInfoUAU.logEventos)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Column order matters: AdicionarItemDataTable writes by index 0 to 4, and Executar reads the
    ''' sent text back from index 2.
    ''' </summary>
    Private Sub CriarColunasDataTable()
        With Dt
            .Columns.Add("seunum", GetType(String))
            .Columns.Add("celular", GetType(String))
            .Columns.Add("mensagem", GetType(String))
            .Columns.Add("dataenv", GetType(String))
            .Columns.Add("horaenv", GetType(String))
        End With
    End Sub

    ''' <summary>
    ''' Appends one outgoing row exactly as given; length and format are not checked here, since
    ''' Executar has already cut the text and formatted the date and time.
    ''' </summary>
    Private Sub AdicionarItemDataTable(ByVal NumRetorno As String, ByVal NumCelular As String, ByVal Mensagem As String, ByVal DataEnvio As String, ByVal HoraEnvio As String)
        Try
            Dim ds As New DataSet
            Dim _Dr As DataRow
            _Dr = Dt.NewRow()
            _Dr(0) = NumRetorno
            _Dr(1) = NumCelular
            _Dr(2) = Mensagem
            _Dr(3) = DataEnvio
            _Dr(4) = HoraEnvio
            Dt.Rows.Add(_Dr)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Wraps one outcome in a DadosEvento tagged with the SMS action and this schedule's number,
    ''' then raises it synchronously to the subscribers. A Nothing row marks the error event.
    ''' </summary>
    Private Sub OnEventoOcorrido(ByVal dadosConsulta As System.Data.DataRow, observacao As String, tipoEvento As Enumeradores.TipoEventoInfoUAU) Implements IAcao.OnEventoOcorrido
        Dim ev As New DadosEvento
        ev.TipoEvento = tipoEvento
        ev.Acao = Enumeradores.AcaoAtendimento.EnvSMSInfoUAU
        ev.Observacao = observacao
        ev.CodAgendamento = _InfoSMS.NumIAgd_Isms
        ev.dadosConsulta = dadosConsulta
        RaiseEvent EventoOcorrido(Me, ev)
    End Sub

End Class
