' Sends SMS through the ReluzCapWebService class and maps each reply string to a Mensagem through
' TratarMensagemRetorno. It sends either one message with EnviaSMS or the rows of a DataSet in
' batches with EnviaSMSDataSet. Both paths set the process-wide TLS protocols and the configured
' proxy before calling the service. Only the DataSet path first checks the user and password with
' EnvioSMSValido.
Imports Talledex.UAU.Comp.TWW
Imports Talledex.UAU.Repositorio

Public Class EnvioSMS_Tww
    Implements IEnvioSMS

    Private configuracaoSMSTwwValue As ConfiguraSMS
    Public Property ConfiguracaoSMSTww() As ConfiguraSMS
        Get
            Return configuracaoSMSTwwValue
        End Get
        Set(value As ConfiguraSMS)
            configuracaoSMSTwwValue = value
        End Set
    End Property

    Public Sub New(ByVal configSMSTww As ConfiguraSMS)
        ConfiguracaoSMSTww = configSMSTww
    End Sub

    Public Function EnviarSMS(ByVal infoUauSMS As InfoUAUSMSInfo) As Mensagem Implements IEnvioSMS.EnviarSMS
        Try
            Dim objWebService As New ReluzCapWebService
            Dim mensagemRetorno As String

            ' ServicePointManager.SecurityProtocol is global to the process, so this also sets the
            ' protocols for connections the application opens afterwards.
            Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
            objWebService.Proxy = ConfiguracaoSMSTww.ConfigurarProxy

            mensagemRetorno = objWebService.EnviaSMS(ConfiguracaoSMSTww.UsuarioSMS, ConfiguracaoSMSTww.SenhaSMS, infoUauSMS.NumCelular_psms, infoUauSMS.NumCelular_psms, infoUauSMS.Mensagem_psms) ' parâmetros (TelefoneDestino, TelefoneRemetente, Mensagem)

            Dim msgRetorno As New Mensagem

            Return TratarMensagemRetorno(mensagemRetorno)

        Catch ex As Exception
            Throw New Exception("Falha ao enviar SMS. " & ex.Message & " - Erro Origem = " & ex.GetBaseException.Message)
        End Try
    End Function

    Public Function EnviarSMS(ByVal dadosSMS As DataSet) As System.Collections.Generic.List(Of Mensagem) Implements IEnvioSMS.EnviarSMS
        Try
            Dim objWebService As New ReluzCapWebService
            Dim mensagemRetorno As String
            Dim quantidadeLote As Integer = 1000
            Dim dtTemp As DataTable


            ' Rejects the whole batch before any request when the user or password is blank, with
            ' a message pointing to the configuration menu.
            If EnvioSMSValido() = False Then
                Throw New Exception("Falha ao enviar SMS. " & vbNewLine & "Configuração incompleta. Para configurar entre no menu Ferramentas/Configuração.")
            End If

            Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
            objWebService.Proxy = ConfiguracaoSMSTww.ConfigurarProxy

            Dim linhaInicio As Integer = 0
            Dim linhaFim As Integer = 0

            Dim dtsEnviar As New DataSet
            Dim msgRetorno As New Mensagem
            Dim msgRetornoList As New System.Collections.Generic.List(Of Mensagem)

            ' Batches take rows by position. The first pass keeps rows 0 through 1000 inclusive,
            ' because the filter uses <= linhaFim.
            For linhaAtual As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1 Step quantidadeLote

                linhaInicio = linhaAtual
                linhaFim = linhaInicio + quantidadeLote

                dtTemp = dadosSMS.Tables(0).AsEnumerable().Where(
                                                        Function(diTemp)
                                                            ' Membership is decided by each row's index in the
                                                            ' source table. AsDataView.ToTable then copies the
                                                            ' matches into a new table that belongs to no
                                                            ' DataSet, so it can be added to dtsEnviar.
                                                            Return dadosSMS.Tables(0).Rows.IndexOf(diTemp) >= linhaInicio AndAlso dadosSMS.Tables(0).Rows.IndexOf(diTemp) <= linhaFim
                                                        End Function
                                                        ).AsDataView.ToTable

                ' Clearing first leaves only the current batch in dtsEnviar for each service call.
                dtsEnviar.Tables.Clear()
                dtsEnviar.Tables.Add(dtTemp)


                If dtsEnviar.Tables.Count > 0 Then
                    mensagemRetorno = objWebService.EnviaSMSDataSet(ConfiguracaoSMSTww.UsuarioSMS, ConfiguracaoSMSTww.SenhaSMS, dtsEnviar)

                    msgRetorno = TratarMensagemRetorno(mensagemRetorno)

                    msgRetornoList.Add(msgRetorno)
                End If

                ' Together with Step, this moves the start by 1001 per pass, so the second pass
                ' starts at row 1001.
                linhaAtual += 1
            Next

            Return msgRetornoList

        Catch ex As Exception
            Throw New Exception("Falha ao enviar SMS. " & ex.Message & " - Erro Origem = " & ex.GetBaseException.Message)
        End Try
    End Function

    Private Function TratarMensagemRetorno(ByVal mensagem As String) As Mensagem Implements IEnvioSMS.TratarMensagemRetorno
        Dim msgRetorno As New Mensagem

        Try

            ' Only the first two characters decide success, and that test ignores case. "NOK" is
            ' tested with case and never reaches here as "OK", because it starts with "NO". A
            ' reply shorter than two characters throws in Substring and is rethrown.
            If mensagem.Substring(0, 2).ToUpper = "OK" Then
                msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
                msgRetorno.Descricao = "SMS enviado com sucesso!"
            ElseIf mensagem.Substring(0, 3) = "NOK" Then
                msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                msgRetorno.Descricao = "O SMS não foi enviado. " & vbNewLine & " * Verifique se o usuário e senha estão corretos. " & vbNewLine & " * Verifique se sua empresa possui créditos para envio de SMS no site https://www.twwwireless.com.br."
            ElseIf mensagem.Contains("Erro") OrElse mensagem.Contains("NA (não disponível)") Then
                msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
                msgRetorno.Descricao = "O SMS não foi enviado. " & vbNewLine & " O Sistema está indisponível."
            End If


            Return msgRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function EnvioSMSValido() As Boolean
        With ConfiguracaoSMSTww

            ' Returns False if either credential is empty or only spaces, since Trim is applied
            ' before the emptiness test.
            If String.IsNullOrEmpty(.UsuarioSMS.Trim) OrElse String.IsNullOrEmpty(.SenhaSMS.Trim) Then
                Return False
            End If

        End With

        Return True

    End Function

End Class
