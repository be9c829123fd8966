' Sends the license-in-use log rows to the remote site and, when the site accepts them, records
' the time of this send. IniciarAcao looks up the last-send date through
' ConsultarDataUltimaAtualizacao, giving it the current dataReferencia. It then queries the log
' from that date and reads the company number from general configuration.
' MontaStringValoresLogQtdeLicencasUso flattens the rows into one text payload, which goes to
' GerAtualizacaoAutomatica.ReceberAtualizacoesDadosUau. Progress and outcome are reported through
' the inherited OnExecutandoAcao and OnAcaoFinalizada.
Imports Talledex.UAU.Repositorio

Namespace AtualizacaoAutomatica

    Public Class AcaoEnviarLogQtdeLicencasEmUso : Inherits AcaoAtualizacaoAutomatica

        ''' <summary>
        ''' Holds the date set by Configurar until IniciarAcao replaces it with the looked-up
        ''' last-send date, which is then passed to the log query.
        ''' </summary>
        Private dataReferencia As Date

        Public Overrides ReadOnly Property Descricao() As String
            Get
                Return "Envio de log de quantidade de licenças em uso"
            End Get
        End Property

        ''' <summary>
        ''' Call before IniciarAcao; without it dataReferencia keeps the default Date value when it
        ''' is handed to ConsultarDataUltimaAtualizacao.
        ''' </summary>
        Public Sub Configurar(ByVal dataRef As Date)
            dataReferencia = dataRef
        End Sub

        Public Overrides Sub IniciarAcao()

            'Gerenciadores
            Dim GerLicencasUau As New GerLicencasUau
            Dim GerConfiguracoesUAU As New GerConfiguracoesUAU
            Dim GerAtualizacaoAutomatica As New GerAtualizacaoAutomatica

            Dim LogQtdeLicencasEmUsoTmp As New LogQtdeLicencasUso

            Dim CodigoEmpresaTalledex As String

            Dim SuporteNetsite As New SuporteNetSite

            ' Any exception from the lookups, query or send is caught and reported as
            ' OnAcaoFinalizada(False, message) instead of propagating to the caller.
            Try
                'Busco a data do último envio
                dataReferencia = ConsultarDataUltimaAtualizacao("LogQtdeLicencasUso", "Buscando data do último envio de log de quantidade de licenças em uso ... ", dataReferencia, False)

                'Busco os logs a serem enviados
                OnExecutandoAcao("Consultando log de quantidade de licenças em uso ... ")
                LogQtdeLicencasEmUsoTmp = GerLicencasUau.ConsultarLogQtdeLicencasUso(dataReferencia)

                ' An empty result ends with a failure report and no call to the site.
                If LogQtdeLicencasEmUsoTmp.DefaultView.RecordCount() > 0 Then
                    'Busco o N° da empresa que será enviado pro site
                    OnExecutandoAcao("Consultando número da empresa ... ")
                    ' -1 is the value used when the setting is absent; in that case the send is
                    ' skipped and this path raises no OnAcaoFinalizada.
                    CodigoEmpresaTalledex = GerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", -1)

                    If (CodigoEmpresaTalledex <> -1) Then
                        'Itero para montar as strings de envio
                        OnExecutandoAcao("Montando dados de log de quantidade de licenças em uso para enviar ... ")
                        Dim strLogQtdeLicEmUso As String = MontaStringValoresLogQtdeLicencasUso(LogQtdeLicencasEmUsoTmp.DefaultView, CodigoEmpresaTalledex)

                        ' Only the progress message depends on a non-empty payload; the send below
                        ' runs in both cases.
                        If Not strLogQtdeLicEmUso = "" Then
                            OnExecutandoAcao("Enviando dados de log de quantidade de licenças em uso ... ")
                        End If

                        'Enviar para o site
                        If GerAtualizacaoAutomatica.ReceberAtualizacoesDadosUau("AtualizaLogLicencasUso", CodigoEmpresaTalledex, strLogQtdeLicEmUso, 4) Then
                            ' Reached only when the site call returns True; on False the stored
                            ' date is left as it was, so the next run queries from the same date.
                            OnExecutandoAcao("Gravando data da ultima atualização de quantidade de licenças em uso. ")
                            GerConfiguracoesUAU.GravarConfigGerais("UltimaAtualizDados", "LogQtdeLicencasUso", Now.ToString("dd/MM/yyyy hh:mm:ss"), False)
                            OnAcaoFinalizada(True, " ") 'Ação executada com sucesso
                        End If
                    End If
                Else
                    OnAcaoFinalizada(False, "Nenhum Log de quantidade de licenças em uso foi enviado!") 'Não há logs de quantidade de licenças em uso para enviar.
                End If
            Catch ex As Exception
                OnAcaoFinalizada(False, ex.Message)
            Finally
                ' Only drops the local references; nothing is closed or disposed here.
                If Not GerLicencasUau Is Nothing Then
                    GerLicencasUau = Nothing
                End If

                If Not GerConfiguracoesUAU Is Nothing Then
                    GerConfiguracoesUAU = Nothing
                End If

                If Not GerAtualizacaoAutomatica Is Nothing Then
                    GerAtualizacaoAutomatica = Nothing
                End If

                If Not LogQtdeLicencasEmUsoTmp Is Nothing Then
                    LogQtdeLicencasEmUsoTmp = Nothing
                End If

                If Not SuporteNetsite Is Nothing Then
                    SuporteNetsite = Nothing
                End If

            End Try
        End Sub

        ''' <summary>
        ''' Reads the recordset forward to EOF and appends one "empresa-NumLicencaUso-DataCad;"
        ''' entry per row, so company 123 with rows of 5 and 7 licenses gives
        ''' "123-5-&lt;data&gt;;123-7-&lt;data&gt;;".
        ''' </summary>
        Private Function MontaStringValoresLogQtdeLicencasUso(ByVal dadosLogQtdeLicUso As UAUADODB.Recordset, ByVal numeroEmpresaSite As String) As String
            Dim strBuilder As New System.Text.StringBuilder
            While Not dadosLogQtdeLicUso.EOF

                'Número da empresa site + NumLicencaUso_Loglu
                strBuilder.Append(numeroEmpresaSite & "-" & dadosLogQtdeLicUso.Fields("NumLicencaUso_Loglu").Value)

                'Data da Consulta
                strBuilder.Append("-" & Format(dadosLogQtdeLicUso.Fields("DataCad_Loglu").Value, "MM/dd/yyyy hh:mm:ss") & ";")

                dadosLogQtdeLicUso.MoveNext()
            End While

            Return strBuilder.ToString

        End Function
    End Class

End Namespace
