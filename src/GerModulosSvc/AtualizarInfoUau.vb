' Runs an in-place update of a program folder, driven by a "/"-separated parameter string, and
' reports the outcome through the shared GerModulosSvc.resultadoAtualizacao. IniciarAtualizacao
' closes the ARQUIVO_GERENCIADOR processes and stops the SERVICOINFOUAU service. It then parses
' the parameters, empties a temp subfolder and backs up the folder's top-level files into a bkp
' subfolder. Next it copies, renames and runs the updater in temp, copies the result over the
' folder, cleans up, restarts the service and relaunches the manager in the console user's
' session. Any exception in that sequence reaches one Catch, which calls
' RollbackAtualizacaoInfoUau to copy bkp back. Helpers such as AbrirGerenciadorInfoUau and
' RemoverArquivosTemporariosAtualizacao read the destinoArquivo field instead of a parameter, so
' they depend on it having been set earlier in the same run.
Imports GerModulosUAU
Imports GerModulosUAU.DAO

Public Class AtualizarInfoUau
    Implements IAtualizarInfoUau
    ''' <summary>
    ''' Name the updater gets after the rename in temp. It is also the executable run to extract the
    ''' update, and the file deleted from the target folder during cleanup.
    ''' </summary>
    Private Const ARQUIVO_INFOUAU As String = "InfoUau.exe"
    ''' <summary>
    ''' Kept without ".exe" because Process.GetProcessesByName matches process names without the
    ''' extension; AbrirGerenciadorInfoUau appends ".exe" when it builds the path to launch.
    ''' </summary>
    Private Const ARQUIVO_GERENCIADOR As String = "InfoUAU_win"
    ''' <summary>
    ''' Deleted from the target folder, after both an update and a rollback, whenever the
    ''' SERVICOINFOUAU service is not registered on the machine.
    ''' </summary>
    Private Const ARQUIVO_INFOUAUSER As String = "InfoUAU_SER.exe"
    Private Const SERVICOINFOUAU As String = "InfoUAU"

    ''' <summary>
    ''' Scratch holder for the latest log entry, shared by every method; each step overwrites it
    ''' before calling GravarLogEventos, and several throws reuse its Descricao as the exception
    ''' message.
    ''' </summary>
    Private acaoDetalhe As AcaoDetalhes
    ''' <summary>
    ''' The Boolean results of these helpers are read as success flags: some failures are only
    ''' logged, others throw and lead to rollback.
    ''' </summary>
    Private servicos As Servicos = New Servicos
    Private iis As New IIS
    Private arquivosUtil As New ManipulacaoArquivos()

#Region "Variaveis"
    ''' <summary>
    ''' Updater file name, taken from the first entry returned by ExtrairArquivos.
    ''' </summary>
    Private Property nomeArquivo As String
    ''' <summary>
    ''' Folder the updater file is copied from.
    ''' </summary>
    Private Property origemArquivo As String
    ''' <summary>
    ''' Target folder of the update; temp and bkp subfolders are built from it, and rollback and the
    ''' manager launch read it.
    ''' </summary>
    Private Property destinoArquivo As String
#End Region

    ''' <summary>
    ''' Writes one entry to the Windows Application log under the "GerModulosSVC" source. The entry
    ''' type comes from acao.Tipo, not from the wording of the message.
    ''' </summary>
    Private Sub GravarLogEventos(acao As AcaoDetalhes) Implements IAtualizarInfoUau.GravarLogEventos
        Try
            ' Registering a new event source needs administrative rights, so the first write from
            ' an account without them fails here.
            If Not EventLog.SourceExists("GerModulosSVC") Then
                EventLog.CreateEventSource("GerModulosSVC", "Application")
            End If

            ' Only ErroOcorrido becomes an Error entry; entries built with AcaoExecutada,
            ' including several failure notes below, are written as Information.
            If acao.Tipo = TipoAcaoNoficada.ErroOcorrido Then
                EventLog.WriteEntry("GerModulosSVC", acao.Descricao, EventLogEntryType.Error)
            Else
                EventLog.WriteEntry("GerModulosSVC", acao.Descricao, EventLogEntryType.Information)
            End If
        Catch ex As Exception
            ' The rethrow means a failed log write inside IniciarAtualizacao's Try triggers a
            ' rollback, and one inside a Catch escapes to the caller.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns "Atualização concluída com sucesso." on success and "" after a rollback; the
    ''' detailed outcome goes to GerModulosSvc.resultadoAtualizacao. An exception thrown by the
    ''' rollback itself propagates out of this Catch to the caller.
    ''' </summary>
    Public Function IniciarAtualizacao(Parametros As String) As String Implements IAtualizarInfoUau.IniciarAtualizacao
        Try
            ' Reset at the start of each run because the rollback treats Nothing as "no file
            ' touched yet". Otherwise a failure before the destination is read would restore a
            ' folder left over from a previous call.
            destinoArquivo = Nothing
            Dim lcopia As CmdCopiarArquivos
            ' Parsing example: "X/UPDATEINFOUAU/..." splits on "/" into ("X", "UPDATEINFOUAU",
            ' ...), and index 1 is compared after Trim and ToUpper, so " updateInfoUau " also
            ' passes. A string with no "/" gives a single element, so index 1 throws
            ' IndexOutOfRangeException, and the rollback runs with destinoArquivo still Nothing.
            Dim listAmbiente() As String

            '-------------------------------------------------
            'Inicia copiando o arquivo de atualização 
            '-------------------------------------------------
            lcopia = New CmdCopiarArquivos("COPIARQ")

            '-------------------------------------------------
            'Fecha o Gerenciador do InfoUau
            '-------------------------------------------------
            FecharGerenciadorInfo()

            '-------------------------------------------------
            'Para o serviço do InfoUau
            '-------------------------------------------------
            If servicos.VerificarServicoExiste(SERVICOINFOUAU) Then
                ' The manager is killed and the service stopped before the parameters are checked,
                ' so even a rejected command leaves the service stopped until the rollback's
                ' Nothing branch starts it again. A failed stop is only logged, and the update
                ' carries on.
                If Not servicos.PararServico(SERVICOINFOUAU) Then
                    '-------------------------------------------
                    'Prepara o log de informação de erro
                    '-------------------------------------------
                    acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, "Erro ao parar o serviço do InfoUau.")
                    GravarLogEventos(acaoDetalhe)
                End If
            End If

            '-------------------------------------------
            'Extrai os parâmetros da string de execução
            '-------------------------------------------
            listAmbiente = Parametros.Split("/")

            '-------------------------------------------
            'Verifica se o comando passado é para executar a rotina
            '------------------------------------------
            If listAmbiente(1).Trim.ToUpper <> "UPDATEINFOUAU" Then
                '-------------------------------------------
                'Prepara o log de informação de erro
                '-------------------------------------------
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, "Comando na lista de parâmetros não compatível com essa classe.")
                GravarLogEventos(acaoDetalhe)
                ' Caught by this method's own Catch; destinoArquivo is still Nothing at this
                ' point, so the rollback only restarts the service.
                Throw New Exception(acaoDetalhe.Descricao)
            End If

            '-------------------------------------------
            'Obtém o atualizador
            '-------------------------------------------
            nomeArquivo = ObterArquivoAtualizador(listAmbiente)

            '-------------------------------------------
            'Extrai o caminho de origem dos arquivos
            '------------------------------------------
            origemArquivo = ObterCaminhoOrigem(listAmbiente)
            '------------------------------------------
            'Obter o caminho dos arquivos do InfoUau
            '------------------------------------------
            destinoArquivo = ObterCaminhoDestino(listAmbiente)

            '----------------------------------------------
            'Cria o diretório temporário caso ele não exista
            '----------------------------------------------
            If Not System.IO.Directory.Exists(destinoArquivo.TrimEnd("\") & "\temp\") Then
                ' TrimEnd removes every trailing backslash, so both "C:\App\" and "C:\App" give
                ' "C:\App\temp\".
                System.IO.Directory.CreateDirectory(destinoArquivo.TrimEnd("\") & "\temp\")
            End If

            '---------------------------------------------------
            'Antes de copiar o arquivo de instalação, excluir os arquivos da pasta temporária
            '---------------------------------------------------
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Excluindo os arquivos da pasta Temporária.")
            Me.GravarLogEventos(acaoDetalhe)
            ' Temp is emptied first because a later step copies all of temp over the target
            ' folder, so leftovers from an earlier run would go along. A failed delete is only
            ' logged.
            If Not arquivosUtil.RemoverArquivos(destinoArquivo.TrimEnd("\") & "\temp") Then
                'Prepara o detalhe da ação
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Erro ao excluir os arquivos da pasta " & destinoArquivo.TrimEnd("\") & "\temp")
                Me.GravarLogEventos(acaoDetalhe)
            End If

            '----------------------------------------------
            'Realizar o backup dos arquivos atuais do infoUau
            '---------------------------------------------- 
            ExecutarBackupInfoUau(destinoArquivo)

            '----------------------------------------------
            'Copiar o arquivo de atualização para a pasta temporária
            '----------------------------------------------
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Copiando o atualizador (" & nomeArquivo & ") " &
                                           " da pasta " & origemArquivo & " para a pasta " & destinoArquivo.TrimEnd("\") & "\temp\")
            ' The backup ran before anything was copied, so bkp holds the pre-update top-level
            ' files that the rollback restores.
            GravarLogEventos(acaoDetalhe)
            ' Copies only the named updater file from origemArquivo into temp; a failure throws,
            ' and the rollback restores bkp.
            If Not arquivosUtil.CopiarArquivos(origemArquivo, destinoArquivo.TrimEnd("\") & "\temp\", nomeArquivo) Then
                'Prepara o detalhe da ação
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Erro ao copiar o arquivo do atualizador " & nomeArquivo)
                Me.GravarLogEventos(acaoDetalhe)

                Throw New Exception(acaoDetalhe.Descricao)
            End If
            ' Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Atualizador " & nomeArquivo & " copiado com sucesso.")
            GravarLogEventos(acaoDetalhe)

            '-------------------------------------------------------------
            'Renomear o arquivo de atualização 
            '-------------------------------------------------------------
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Renomeando o arquivo InfoUau.uau localizado em " & destinoArquivo.TrimEnd("\") & "\temp\ para InfoUau.exe")
            GravarLogEventos(acaoDetalhe)
            ' The rename looks for the literal "InfoUau.uau" in temp, not for nomeArquivo. It only
            ' finds something if the copied updater has that name; if RenomearArquivo reports
            ' failure, the update is rolled back.
            If Not arquivosUtil.RenomearArquivo(destinoArquivo.TrimEnd("\") & "\temp\", "InfoUau.uau", ARQUIVO_INFOUAU) Then
                'Prepara o detalhe da ação
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                               "Não foi possível renomear o arquivo " & destinoArquivo.TrimEnd("\") & "\temp\\InfoUau.uau para InfoUau.exe")
                Me.GravarLogEventos(acaoDetalhe)

                Throw New Exception(acaoDetalhe.Descricao)
            End If
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Arquivo InfoUau.uau renomeado para InfoUau.exe.")
            GravarLogEventos(acaoDetalhe)

            '-------------------------------------------------------------
            'Executar o atualizador em modo silencioso 
            '-------------------------------------------------------------
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           String.Format("Extraindo os arquivos do atualizador (" & ARQUIVO_INFOUAU & ") localizado em " & destinoArquivo.TrimEnd("\") & "\temp\"))
            GravarLogEventos(acaoDetalhe)
            ' Runs ARQUIVO_INFOUAU from temp with no arguments. The next step copies the whole of
            ' temp, so whatever the updater leaves there is what reaches the target folder.
            If Not arquivosUtil.ExecutarArquivo(destinoArquivo.TrimEnd("\") & "\temp\", ARQUIVO_INFOUAU, Nothing) Then
                'Prepara o detalhe da ação
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                               "Erro ao extrair os arquivos do atualizador " & ARQUIVO_INFOUAU)
                Me.GravarLogEventos(acaoDetalhe)
                Throw New Exception(acaoDetalhe.Descricao)
            End If
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           String.Format("Arquivos do atualizador extraidos com sucesso."))
            GravarLogEventos(acaoDetalhe)

            '------------------------------------------------------------------------------------------
            'Copiar o conteúdo do arquivo de atualização extraido para a pasta base (\vr\infoUau) 
            '------------------------------------------------------------------------------------------
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Copiando arquivos extraidos da pasta " & destinoArquivo.TrimEnd("\") & "\temp para a pasta " & destinoArquivo)
            GravarLogEventos(acaoDetalhe)
            ' With no file name, every file in temp is copied, including ARQUIVO_INFOUAU itself;
            ' that is why the cleanup deletes it from the target folder and not only from temp.
            If Not arquivosUtil.CopiarArquivos(destinoArquivo.TrimEnd("\") & "\temp\", destinoArquivo, Nothing) Then
                'Prepara o detalhe da ação
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                               "Erro ao copiar os arquivos da pasta " & destinoArquivo.TrimEnd("\") & "\temp\ para a pasta " & destinoArquivo)
                Me.GravarLogEventos(acaoDetalhe)

                Throw New Exception(acaoDetalhe.Descricao)
            End If
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Arquivos do atualizador copiados com sucesso.")
            GravarLogEventos(acaoDetalhe)

            'Chamar a exclusão dos arquivos temporários
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Removendo os arquivos temporários da atualização.")
            GravarLogEventos(acaoDetalhe)
            ' Cleanup problems never start a rollback, because
            ' RemoverArquivosTemporariosAtualizacao logs its own exceptions and does not rethrow
            ' them.
            RemoverArquivosTemporariosAtualizacao(destinoArquivo.TrimEnd("\") & "\temp", ARQUIVO_INFOUAU)

            '-------------------------------------------------
            'Inicia serviço do InfoUau
            '-------------------------------------------------
            If servicos.VerificarServicoExiste(SERVICOINFOUAU) Then
                ' A failed restart is only logged, and the run is still reported as successful.
                If Not servicos.IniciarServico(SERVICOINFOUAU) Then
                    '-------------------------------------------
                    'Prepara o log de informação de erro
                    '-------------------------------------------
                    acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, "Erro ao iniciar o serviço do InfoUau.")
                    GravarLogEventos(acaoDetalhe)
                End If
            Else
                ' Prepara o detalhe da ação
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Excluindo o arquivo do serviço InfoUau da pasta do infoUau.")
                GravarLogEventos(acaoDetalhe)
                ' When SERVICOINFOUAU is not registered, ARQUIVO_INFOUAUSER, which the copy-all
                ' may have placed in the folder, is deleted; a failed delete is only logged.
                If Not arquivosUtil.ExcluirArquivo(destinoArquivo.TrimEnd("\"), ARQUIVO_INFOUAUSER) Then
                    '------------------------------
                    'Prepara o detalhe da ação
                    '------------------------------
                    acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Não foi possível excluir o arquivo " & destinoArquivo.TrimEnd("\") & "\InfoUAU_SER.exe")
                    GravarLogEventos(acaoDetalhe)
                End If
            End If


            '-------------------------------------------------
            'Tenta executar o Gerenciador
            '-------------------------------------------------
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Abrindo o Gerenciador do InfoUau.")
            ' AbrirGerenciadorInfoUau swallows its own exceptions, so a manager that fails to
            ' start does not undo the update.
            AbrirGerenciadorInfoUau()
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Gerenciador do InfoUau foi aberto com sucesso.")

            ' Picked up once by ObterResultadoAtualizacao; the return value below is a separate,
            ' shorter status.
            GerModulosSvc.resultadoAtualizacao = "O InfoUau foi atualizado com sucesso."
            Return "Atualização concluída com sucesso."
        Catch ex As Exception
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido,
                                           "Erro na atualização do InfoUau, iniciando Rollback." & vbCrLf & ex.Message.Trim)
            ' ex.Message comes from whichever step failed; the helper methods wrap theirs with
            ' "Não foi possível realizar a atualização." plus the step's own description.
            GravarLogEventos(acaoDetalhe)

            '----------------------------------------------
            'Recuperar o backup anterior em caso de erro
            '----------------------------------------------
            RollbackAtualizacaoInfoUau(destinoArquivo)

            ' An empty string marks failure for the caller; the reason and the restore outcome are
            ' in GerModulosSvc.resultadoAtualizacao, set by the rollback.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Restores the top-level files saved in bkp over destino, then restarts the service or deletes
    ''' ARQUIVO_INFOUAUSER, and relaunches the manager. Every path sets
    ''' GerModulosSvc.resultadoAtualizacao to a failure message, since the update itself failed.
    ''' </summary>
    Private Sub RollbackAtualizacaoInfoUau(destino As String)
        Try
            ' With no destination read yet nothing was changed: the service stopped before is only
            ' started again.
            If destino Is Nothing Then
                ' AndAlso means a start is attempted only when the service exists; a failed start
                ' is only logged.
                If servicos.VerificarServicoExiste(SERVICOINFOUAU) AndAlso Not servicos.IniciarServico(SERVICOINFOUAU) Then
                    acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, "Erro ao iniciar o serviço do InfoUau.")
                    GravarLogEventos(acaoDetalhe)
                End If
                GerModulosSvc.resultadoAtualizacao = "Ocorreu erro ao atualizar o InfoUau, verifique o log de eventos do Windows para mais detalhes."
                Exit Sub
            End If
            ' Same folder that ExecutarBackupInfoUau filled: "C:\App\" or "C:\App" gives
            ' "C:\App\bkp\".
            Dim origem As String = destino.TrimEnd("\") & "\bkp\"

            '-------------------------------------------------
            'Para o serviço do InfoUau
            '-------------------------------------------------
            If servicos.VerificarServicoExiste(SERVICOINFOUAU) Then
                ' The service is stopped again before the files are put back; a failed stop is
                ' logged and the restore still goes ahead.
                If Not servicos.PararServico(SERVICOINFOUAU) Then
                    '-------------------------------------------
                    'Prepara o log de informação de erro
                    '-------------------------------------------
                    acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, "Erro ao parar o serviço do InfoUau.")
                    GravarLogEventos(acaoDetalhe)
                End If
            End If

            'Recuperar os arquivos da pasta de backup
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Recuperando os arquivos do InfoUau.")
            GravarLogEventos(acaoDetalhe)
            ' Copies every file in bkp back over destino. Only top-level files were saved, so
            ' files the update added are left in place. If the copy fails, the method exits
            ' without restarting the service or the manager.
            If Not arquivosUtil.CopiarArquivos(origem, destino, Nothing) Then
                '-------------------------------------------
                'Prepara o log de informação de erro
                '-------------------------------------------
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, "Erro ao recuperar o backup do InfoUau.")
                GravarLogEventos(acaoDetalhe)

                ' This message, unlike the generic one, tells the user that the previous
                ' installation could not be restored.
                GerModulosSvc.resultadoAtualizacao = "Ocorreu erro ao atualizar o InfoUau. " & vbCrLf &
                                                     "Não foi possível recuperar a instalação anterior do InfoUau. " & vbCrLf &
                                                     " Verifique o log de eventos do Windows para mais detalhes ou o virtuau Atualização InfoUau."
                Exit Sub
            End If
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "O InfoUau foi recuperado com sucesso.")
            GravarLogEventos(acaoDetalhe)

            '-------------------------------------------------
            'Inicia serviço do InfoUau
            '-------------------------------------------------
            If servicos.VerificarServicoExiste(SERVICOINFOUAU) Then
                ' Same service handling as the end of a successful update: restart when
                ' registered, otherwise delete the service executable.
                If Not servicos.IniciarServico(SERVICOINFOUAU) Then
                    '-------------------------------------------
                    'Prepara o log de informação de erro
                    '-------------------------------------------
                    acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, "Erro ao iniciar o serviço do InfoUau.")
                    GravarLogEventos(acaoDetalhe)
                End If
            Else
                ' Prepara o detalhe da ação
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Excluindo o arquivo do serviço InfoUau da pasta do infoUau.")
                GravarLogEventos(acaoDetalhe)
                If Not arquivosUtil.ExcluirArquivo(destino, ARQUIVO_INFOUAUSER) Then
                    '------------------------------
                    'Prepara o detalhe da ação
                    '------------------------------
                    acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Não foi possível excluir o arquivo " & destino & "\InfoUAU_SER.exe")
                    GravarLogEventos(acaoDetalhe)
                End If
            End If

            'Abrir o gerenciador novamente
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Abrindo o Gerenciador do InfoUau.")
            ' The manager killed at the start of the update is started again in the console user's
            ' session.
            AbrirGerenciadorInfoUau()
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Gerenciador do InfoUau foi aberto com sucesso.")
            ' Set even after a successful restore, because the update itself did not complete.
            GerModulosSvc.resultadoAtualizacao = "Ocorreu erro ao atualizar o InfoUau, verifique o log de eventos do Windows para mais detalhes."
        Catch ex As Exception
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido,
                    "Erro ao recuperar o backup do InfoUau." & vbCrLf & ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)
            GerModulosSvc.resultadoAtualizacao = "Ocorreu erro ao atualizar o InfoUau. " & vbCrLf &
                                                 "Não foi possível recuperar a instalação anterior do InfoUau. " & vbCrLf &
                                                 " Verifique o log de eventos do Windows para mais detalhes ou o virtuau Atualização InfoUau."
            ' Thrown from inside IniciarAtualizacao's Catch, so it reaches that method's caller
            ' instead of becoming a "" return.
            Throw New Exception("Não foi possível realizar a atualização." & vbCrLf & "Erro ao recuperar o backup do InfoUau." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Kills every running process named ARQUIVO_GERENCIADOR before files are replaced. An empty
    ''' process list does nothing. The first Kill that throws ends the loop; the error is logged and
    ''' rethrown, which sends IniciarAtualizacao into its rollback.
    ''' </summary>
    Private Sub FecharGerenciadorInfo()
        Dim p() As Process = Process.GetProcessesByName(ARQUIVO_GERENCIADOR)

        Try
            For Each item As Process In p
                item.Kill()
            Next
        Catch ex As Exception
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido,
                "Erro ao fechar o processo do Gerenciador InfoUau." & vbCrLf & ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)

            Throw New Exception("Erro ao fechar o processo do Gerenciador InfoUau." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the manager on the interactive user's desktop rather than in the calling process's
    ''' own session. It does this by taking the active console session's user token and passing it
    ''' to CreateProcessAsUser. The path comes from the destinoArquivo field, so it must already be
    ''' set. Exceptions are logged and not rethrown, so a failed launch never fails an update or a
    ''' rollback.
    ''' </summary>
    Private Sub AbrirGerenciadorInfoUau()
        Try

            Dim tokenHandle As New IntPtr(0)
            Dim pInfo As New WindowsApi.PROCESS_INFORMATION
            Dim sInfo As New WindowsApi.STARTUPINFOW

            ' WTSQueryUserToken requires the caller to hold the TCB privilege, which LocalSystem
            ' services have. If no user is logged on at the console, tokenHandle stays zero.
            WindowsApi.WTSQueryUserToken(WindowsApi.WTSGetActiveConsoleSessionId, tokenHandle)

            ' CreateProcessAsUser requires cb to hold the size of the STARTUPINFOW structure.
            sInfo.cb = Runtime.InteropServices.Marshal.SizeOf(Of WindowsApi.STARTUPINFOW)(sInfo)
            ' Path example: a destinoArquivo of "C:\App\" gives "C:\App\InfoUAU_win.exe". No
            ' command line, no handle inheritance, no creation flags and the default environment
            ' and directory are passed.
            WindowsApi.CreateProcessAsUser(tokenHandle, destinoArquivo.TrimEnd("\") & "\" & ARQUIVO_GERENCIADOR & ".exe",
                                           IntPtr.Zero, IntPtr.Zero, IntPtr.Zero,
                                           False, 0UI, IntPtr.Zero, Nothing, sInfo, pInfo)


            ' The token handle is closed only when one was actually obtained.
            If Not tokenHandle = IntPtr.Zero Then
                WindowsApi.CloseHandle(tokenHandle)
            End If
        Catch ex As Exception
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido,
                "Erro ao executar o processo do Gerenciador InfoUau." & vbCrLf & ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)
        End Try
    End Sub

    ''' <summary>
    ''' Delegates to CmdCopiarArquivos.ExtrairCaminhoOrigem on the already-split parameters; any
    ''' exception is logged and rethrown with a prefixed message, which leads to a rollback.
    ''' </summary>
    Private Function ObterCaminhoOrigem(parametros() As String) As String
        Try
            Dim lcopia As CmdCopiarArquivos

            '-------------------------------------------------
            'Inicia copiando o arquivo de atualização 
            '------------------------------------------------- 
            lcopia = New CmdCopiarArquivos("COPIARQ")

            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Localizando caminhos de origem dos arquivos.")
            GravarLogEventos(acaoDetalhe)

            '-------------------------------------------
            'Obtém o caminho de origem dos parâmetros
            '-------------------------------------------
            Return lcopia.ExtrairCaminhoOrigem(parametros)
        Catch ex As Exception
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido,
                                           "Erro ao obter o caminho de origem do atualizador do InfoUau." & vbCrLf & ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)

            Throw New Exception("Não foi possível realizar a atualização." & vbCrLf & "Erro ao obter o caminho de origem do atualizador do InfoUau." & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Delegates to CmdCopiarArquivos.ExtrairCaminhoDestino; its result becomes destinoArquivo. If
    ''' this throws, destinoArquivo stays Nothing, so the rollback only restarts the service.
    ''' </summary>
    Private Function ObterCaminhoDestino(parametros() As String) As String
        Try
            Dim lcopia As CmdCopiarArquivos

            '-------------------------------------------------
            'Inicia copiando o arquivo de atualização 
            '------------------------------------------------- 
            lcopia = New CmdCopiarArquivos("COPIARQ")

            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Localizando caminhos de destino dos arquivos.")
            GravarLogEventos(acaoDetalhe)

            '-------------------------------------------
            'Obtém o caminho de destino dos parâmetros
            '-------------------------------------------
            Return lcopia.ExtrairCaminhoDestino(parametros)
        Catch ex As Exception
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido,
                                           "Erro ao obter o caminho de destino dos arquivos do InfoUau." & vbCrLf & ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)

            Throw New Exception("Não foi possível realizar a atualização." & vbCrLf & "Erro ao obter o caminho de destino dos arquivos do InfoUau." & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Takes element 0 of CmdCopiarArquivos.ExtrairArquivos. An empty result makes the indexing
    ''' throw, and the exception is logged and rethrown wrapped, like the other parsing helpers.
    ''' </summary>
    Private Function ObterArquivoAtualizador(parametros() As String) As String
        Try
            Dim lcopia As CmdCopiarArquivos

            '-------------------------------------------------
            'Inicia obtendo o nome do arquivo de atualização 
            '------------------------------------------------- 
            lcopia = New CmdCopiarArquivos("COPIARQ")

            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Localizando caminhos de destino dos arquivos.")
            GravarLogEventos(acaoDetalhe)

            '-------------------------------------------
            'Obtém o nome do arquivo de atualização do InfoUau
            '-------------------------------------------
            Return lcopia.ExtrairArquivos(parametros)(0)
        Catch ex As Exception
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido,
                                           "Erro ao obter o caminho de destino dos arquivos do InfoUau." & vbCrLf & ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)

            Throw New Exception("Não foi possível realizar a atualização." & vbCrLf & "Erro ao obter o caminho de destino dos arquivos do InfoUau." & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Saves the current top-level files of pathInfoUau into its bkp subfolder for
    ''' RollbackAtualizacaoInfoUau. Any exception is logged and rethrown wrapped, which aborts the
    ''' update into a rollback that restores whatever bkp holds by then.
    ''' </summary>
    Private Sub ExecutarBackupInfoUau(pathInfoUau As String)
        Try
            Dim arquivo As System.IO.FileInfo
            Dim pathDiretorioBackup As String = String.Empty

            'Diretório do InfoUau
            Dim diretorio As New System.IO.DirectoryInfo(pathInfoUau)

            Dim lcopia As New CmdCopiarArquivos("COPIARQ")

            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Realizando backup dos arquivos do InfoUau.")
            GravarLogEventos(acaoDetalhe)

            ' Example: "C:\App" gives "C:\App\bkp\".
            Dim altermp As String = pathInfoUau.TrimEnd("\") & "\bkp\"
            pathDiretorioBackup = altermp
            If Not System.IO.Directory.Exists(altermp) Then
                System.IO.Directory.CreateDirectory(altermp)
            End If

            '-------------------------------------------------
            'Exclui todos os arquivos do diretório de backup (pasta bkp)
            '-------------------------------------------------
            If Not arquivosUtil.RemoverArquivos(altermp.TrimEnd("\")) Then
                'Prepara o detalhe da ação
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                              "Erro ao excluir os arquivos da pasta " & altermp.TrimEnd("\"))
                ' A failed clear is only logged, so older files can stay in bkp and would be
                ' restored by a rollback together with this run's copies.
                Me.GravarLogEventos(acaoDetalhe)
            End If
            '-------------------------------------------
            'Copia os arquivos atuais do InfoUau para a pasta de backup
            '-------------------------------------------
            For Each arquivo In diretorio.GetFiles
                ' DirectoryInfo.GetFiles lists only files directly in the folder, so subfolders,
                ' including bkp and temp themselves, are not backed up.
                lcopia.CopiaForcadaArquivos(diretorio.FullName, arquivo.Name, altermp, False)
            Next

            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Backup dos arquivos do InfoUau realizados com sucesso.")
            GravarLogEventos(acaoDetalhe)
        Catch ex As Exception
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido,
                                           "Erro ao realizar o backup do InfoUau." & vbCrLf & ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)

            Throw New Exception("Não foi possível realizar a atualização." & vbCrLf & "Erro ao realizar o backup do InfoUau." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies files between two folders: with no file name, each top-level file of origem is copied
    ''' through CopiaForcadaArquivos and its name is logged. Given a file name, only that file is
    ''' copied, overwriting any existing copy. Errors are logged and rethrown wrapped.
    ''' </summary>
    Private Sub CopiarArquivos(origem As String, destino As String, Optional arquivo As String = Nothing)
        Try
            Dim arque As System.IO.FileInfo
            Dim diretorioDestino As New System.IO.DirectoryInfo(destino)
            Dim diretorioOrigem As New System.IO.DirectoryInfo(origem)
            Dim lcopia As New CmdCopiarArquivos("COPIARQ")

            If arquivo = Nothing Then
                For Each arque In diretorioOrigem.GetFiles
                    'Prepara o detalhe da ação
                    acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                                   arque.Name)
                    GravarLogEventos(acaoDetalhe)
                    lcopia.CopiaForcadaArquivos(origem, arque.Name, diretorioDestino.FullName, False)
                Next
            Else
                ' The third argument True makes CopyFile overwrite an existing file of the same
                ' name in the destination.
                My.Computer.FileSystem.CopyFile(My.Computer.FileSystem.CombinePath(diretorioOrigem.FullName, arquivo),
                                                My.Computer.FileSystem.CombinePath(diretorioDestino.FullName, arquivo),
                                                True)
            End If
        Catch ex As Exception
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada,
                                           "Erro ao copiar os arquivos da pasta " & origem & " para a pasta " & destino & vbCrLf & ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)

            Throw New Exception("Não foi possível realizar a atualização." & vbCrLf & "Erro ao copiar os arquivos da pasta " & origem & " para a pasta " & destino & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Read-and-clear: the first call after a run returns its message, and later calls return
    ''' Nothing until another update or rollback sets it again.
    ''' </summary>
    Public Function ObterResultadoAtualizacao() As String Implements IAtualizarInfoUau.ObterResultadoAtualizacao
        Try
            Dim resultado As String = GerModulosSvc.resultadoAtualizacao
            GerModulosSvc.resultadoAtualizacao = Nothing
            Return resultado
        Catch ex As Exception
            ' On an exception the error text is returned in place of a result.
            Return ex.Message.ToString
        End Try
    End Function

    ''' <summary>
    ''' Empties the temp folder under destinoArquivo and deletes nomeArquivo from destinoArquivo
    ''' itself, where the copy-all step put it. The parameter nomeArquivo shadows the property of
    ''' the same name. Every failure, including exceptions, is only logged as AcaoExecutada, so this
    ''' method never throws.
    ''' </summary>
    Private Sub RemoverArquivosTemporariosAtualizacao(diretorioArquivos As String, nomeArquivo As String)
        Try
            'Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Excluindo os arquivos da pasta Temporária.")
            GravarLogEventos(acaoDetalhe)
            If Not arquivosUtil.RemoverArquivos(destinoArquivo.TrimEnd("\") & "\temp") Then
                '------------------------------
                'Prepara o detalhe da ação
                '------------------------------
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Erro ao excluir os arquivos da pasta " & destinoArquivo.TrimEnd("\") & "\temp")
                GravarLogEventos(acaoDetalhe)
            End If

            ' Prepara o detalhe da ação
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Excluindo o arquivo do instalador da pasta do infoUau.")
            GravarLogEventos(acaoDetalhe)
            ' Deletes the updater executable from the target folder, not from temp; the temp copy
            ' was already removed by the line above.
            If Not arquivosUtil.ExcluirArquivo(destinoArquivo.TrimEnd("\"), nomeArquivo) Then
                '------------------------------
                'Prepara o detalhe da ação
                '------------------------------
                acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Não foi possível excluir o arquivo " & destinoArquivo.TrimEnd("\") & "\" & nomeArquivo)
                GravarLogEventos(acaoDetalhe)
            End If
        Catch ex As Exception
            '------------------------------
            'Prepara o detalhe da ação
            '------------------------------
            acaoDetalhe = New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, "Não foi possível remover todos os arquivos temporários" & vbCrLf & ex.Message.Trim)
            GravarLogEventos(acaoDetalhe)
        End Try
    End Sub
End Class
