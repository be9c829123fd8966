' Updates an installed InfoUau by pulling an update package into a temp subfolder of the
' destination, running it to extract its files, and copying those files over the installation.
' Executar drives the whole sequence: stop the service and manager process, resolve paths, back
' up, copy, rename, extract, copy back, then restart. The origin, destination and file name are
' kept in private properties, so IniciarServicoInfoUau can find the manager executable. Every
' helper reports failures through OnExecutarAcao and OnErroAtualizandoArquivo and then rethrows.
' Executar's catch uses the backupRealizado flag to choose between restoring the bkp folder and
' simply restarting the service.
Imports System
Imports System.IO
Imports System.ServiceProcess
Imports System.Diagnostics

Public Class CmdAtualizarInfoUau
    Inherits CmdExecutor

    ''' <summary>
    ''' Name the extracted package gets in the temp folder; CopiarArquivos skips it so the package
    ''' itself is never copied into the installation.
    ''' </summary>
    Private Const ARQUIVO_INFOUAU As String = "InfoUau.exe"
    ''' <summary>
    ''' Process name of the InfoUau manager. It is used both to find running instances to kill and
    ''' as the file launched from the destination folder.
    ''' </summary>
    Private Const ARQUIVO_GERENCIADOR As String = "InfoUAU_win"

    ''' <summary>
    ''' Set once per Executar run from the parsed parameters and read later by the helpers.
    ''' destinoArquivo is still Nothing if a failure happens before the destination is resolved.
    ''' </summary>
    Private Property nomeArquivo() As String
    Private Property origemArquivo() As String
    Private Property destinoArquivo() As String

    Public Sub New(params As String)
        MyBase.New(params)
    End Sub

    ''' <summary>
    ''' Returns True only if every step completes. Any failure returns False after a rollback or
    ''' restart, except when the rollback itself throws, which propagates out of this method.
    ''' </summary>
    Public Overrides Function Executar() As Boolean
        Dim backupRealizado As Boolean = False
        Try
            Dim copiarArq As CmdCopiarArquivos = New CmdCopiarArquivos("COPIARQ")

            ' The service is stopped before the parameters are validated, so even a rejected
            ' command stops it; the catch restarts it only if destinoArquivo was already set.
            PararServicoInfoUau()

            ' Parameters are split on "/" and element 1 must be the command name, trimmed and
            ' compared case-insensitively. With no "/" at all the index throws and the catch
            ' returns False.
            Dim parametrosComando() As String = Parametros.Split("/"c)

            If parametrosComando(1).Trim.ToUpper <> "UPDATEINFOUAU" Then _
                Throw New Exception("Comando na lista de parâmetros não compatível com essa classe.")

            nomeArquivo = BuscaParametro(parametrosComando, "F", True)
            origemArquivo = ObterCaminhoOrigem(parametrosComando)
            destinoArquivo = ObterCaminhoDestino(parametrosComando)

            'CRIAR PASTA TEMPORÁRIA
            If Not Directory.Exists(destinoArquivo.TrimEnd("\"c) & "\temp\") Then
                Directory.CreateDirectory(destinoArquivo.TrimEnd("\"c) & "\temp\")
            End If

            OnExecutarAcao("Excluindo os arquivos da pasta Temporária.")
            ' Emptying temp first guarantees the rename to InfoUau.exe cannot collide with a
            ' leftover from an earlier run.
            LimparDiretorio(destinoArquivo.TrimEnd("\"c) & "\temp")

            ExecutarBackupInfoUau(destinoArquivo)
            ' From this point a failure restores the backup instead of only restarting the
            ' service.
            backupRealizado = True

            OnExecutarAcao("Copiando o atualizador (" & nomeArquivo & ")  " & _
                           "da pasta " & origemArquivo & " " & _
                           "para a pasta " & destinoArquivo.TrimEnd("\"c) & "\temp\")

            CopiarArquivos(origemArquivo, destinoArquivo.TrimEnd("\"c) & "\temp\", nomeArquivo)

            OnExecutarAcao("Atualizador " & nomeArquivo & " copiado com sucesso.")

            OnExecutarAcao("Renomeando o arquivo InfoUau.uau localizado em " & destinoArquivo.TrimEnd("\"c) & "\temp\ para InfoUau.exe")
            ' Skipped silently if the copied package is not named InfoUau.uau; extraction then
            ' expects InfoUau.exe to already be in temp.
            RenomearArquivo(destinoArquivo.TrimEnd("\"c) & "\temp\", "InfoUau.uau", ARQUIVO_INFOUAU)
            OnExecutarAcao("Arquivo InfoUau.uau renomeado para InfoUau.exe.")

            OnExecutarAcao(String.Format("Extraindo os arquivos do atualizador (InfoUau.exe) localizado em " & destinoArquivo.TrimEnd("\"c) & "\temp\"))
            ExtrairArquivosAtualizador(destinoArquivo.TrimEnd("\"c) & "\temp\", ARQUIVO_INFOUAU)
            OnExecutarAcao(String.Format("Arquivos do atualizador extraidos com sucesso."))

            OnExecutarAcao("Copiando arquivos extraidos da pasta " & destinoArquivo.TrimEnd("\"c) & "\temp " & _
                           "para a pasta " & destinoArquivo)
            ' Only top-level files of temp are copied, and CopiarArquivos skips InfoUau.exe
            ' itself.
            CopiarArquivos(destinoArquivo.TrimEnd("\"c) & "\temp", destinoArquivo)
            OnExecutarAcao("Arquivos do atualizador copiados com sucesso.")

            ' Reached only after all files are in place, so the service and manager start on the
            ' new files.
            IniciarServicoInfoUau()
            Return True
        Catch ex As Exception
            OnExecutarAcao("Erro na atualização do InfoUau, iniciando Rollback." & vbCrLf & ex.Message)
            OnErroAtualizandoArquivo("Erro na atualização do InfoUau, iniciando Rollback." & vbCrLf)
            ' The backup exists only if ExecutarBackupInfoUau finished. Before that, the
            ' installation files have not been touched, so restarting is enough.
            If backupRealizado Then
                RollbackAtualizacaoInfoUau(destinoArquivo)
            ElseIf destinoArquivo IsNot Nothing Then
                IniciarServicoInfoUau()
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the bkp folder back over the destination with the service stopped. Files the update
    ''' added that were not in the backup stay in place, because nothing is deleted first.
    ''' </summary>
    Private Sub RollbackAtualizacaoInfoUau(destino As String)
        Try
            Dim bkpDestino As String = destino.TrimEnd("\"c) & "\bkp\"

            PararServicoInfoUau()
            OnExecutarAcao("Recuperando os arquivos do InfoUau.")
            ' Uses the all-files branch of CopiarArquivos, so GerModulosUAU.exe goes through the
            ' same rename-to-.old path as in a normal update.
            CopiarArquivos(bkpDestino, destino)
            OnExecutarAcao("O InfoUau foi recuperado com sucesso.")
            IniciarServicoInfoUau()

        Catch ex As Exception
            OnExecutarAcao("Erro ao recuperar o backup do InfoUau." & vbCrLf & ex.Message)
            OnErroAtualizandoArquivo("Erro ao recuperar o backup do InfoUau." & vbCrLf)
            Throw New Exception("Não foi possível recuperar o backup do InfoUau" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stops the "InfoUAU" Windows service and kills every running manager process so their files
    ''' can be overwritten.
    ''' </summary>
    Private Sub PararServicoInfoUau()
        Try
            Dim timeout As TimeSpan = TimeSpan.FromMilliseconds(10000)
            ' If the service is not installed, reading Status throws, and the outer catch turns
            ' that into a "could not stop" failure.
            Using svc As ServiceController = New ServiceController("InfoUAU")

            If Not svc Is Nothing Then
                If svc.Status = ServiceControllerStatus.Running Or _
                   svc.Status = ServiceControllerStatus.ContinuePending Or _
                   svc.Status = ServiceControllerStatus.StartPending _
                Then
                    OnExecutarAcao("Parando o serviço do InfoUau.")
                    svc.Stop()
                    ' WaitForStatus throws a timeout exception after 10 seconds, which lands in
                    ' the outer catch and aborts the update.
                    svc.WaitForStatus(ServiceControllerStatus.Stopped, timeout)
                End If

                If svc.Status <> ServiceControllerStatus.Stopped Then _
                    OnExecutarAcao("O serviço do InfoUau não foi interrompido com exito.")

                Dim processes As Process() = Process.GetProcessesByName(ARQUIVO_GERENCIADOR)

                Try
                    ' Kills every process with that name, not only one. The inner catch reports
                    ' and rethrows, and the outer catch reports again and wraps the message a
                    ' second time.
                    For Each item As Process In processes
                        item.Kill()
                    Next
                Catch ex As Exception
                    OnExecutarAcao("Erro ao fechar o processo do Gerenciador InfoUau." & vbCrLf & ex.Message)
                    OnErroAtualizandoArquivo("Não foi possivel fechar o processo do Gerenciador do infoUau." & vbCrLf)
                    Throw New Exception("Não foi possivel fechar o processo do Gerenciador do infoUau." & vbCrLf & ex.Message)
                End Try
            End If
            End Using

        Catch ex As Exception
            OnExecutarAcao("Erro ao parar o serviço do InfoUau." & vbCrLf & ex.Message)
            OnErroAtualizandoArquivo("Não foi possivel parar o serviço do InfoUau." & vbCrLf)
            Throw New Exception("Não foi possivel parar o serviço do InfoUau." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the service from any stopped or paused state, waits up to 10 seconds, then launches
    ''' the manager from the destination folder.
    ''' </summary>
    Private Sub IniciarServicoInfoUau()
        Try
            Dim timeout As TimeSpan = TimeSpan.FromMilliseconds(10000)
            Using svc As ServiceController = New ServiceController("InfoUAU")

            If Not svc Is Nothing Then
                If svc.Status = ServiceControllerStatus.Paused Or _
                    svc.Status = ServiceControllerStatus.PausePending Or _
                    svc.Status = ServiceControllerStatus.Stopped Or _
                    svc.Status = ServiceControllerStatus.StopPending _
                Then
                    OnExecutarAcao("Iniciando o serviço do InfoUau.")
                    svc.Start()
                    svc.WaitForStatus(ServiceControllerStatus.Running, timeout)
                End If

                If svc.Status <> ServiceControllerStatus.Running Then _
                    OnExecutarAcao("O serviço do InfoUau não foi executado com exito.")

                Try
                    Dim myProcess As Process = New Process()
                    ' Depends on destinoArquivo being set, which is why Executar's catch restarts
                    ' only when it is not Nothing.
                    Dim myProcessInfo As New ProcessStartInfo(destinoArquivo.TrimEnd("\"c) & "\" & ARQUIVO_GERENCIADOR)
                    myProcessInfo.UseShellExecute = False
                    myProcessInfo.RedirectStandardOutput = True
                    myProcessInfo.WorkingDirectory = destinoArquivo.TrimEnd("\"c)
                    myProcessInfo.WindowStyle = ProcessWindowStyle.Maximized

                    myProcess.StartInfo = myProcessInfo
                    myProcess.Start()
                    ' Close only releases this object's handle; the started manager keeps running.
                    myProcess.Close()
                Catch ex As Exception
                    OnExecutarAcao("Erro ao executar o processo do Gerenciador InfoUau." & vbCrLf & ex.Message)
                    OnErroAtualizandoArquivo("Não foi possivel executar o processo do Gerenciador do infoUau." & vbCrLf)
                    Throw New Exception("Não foi possivel executar o processo do Gerenciador do infoUau." & vbCrLf & ex.Message)
                End Try
            End If
            End Using

        Catch ex As Exception
            OnExecutarAcao("Erro ao iniciar o serviço do InfoUau." & vbCrLf & ex.Message)
            OnErroAtualizandoArquivo("Não foi possivel iniciar o serviço do InfoUau." & vbCrLf)
            Throw New Exception("Não foi possivel iniciar o serviço do InfoUau." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Path extraction is delegated to CmdCopiarArquivos so it uses the same parameter format as
    ''' the plain copy command.
    ''' </summary>
    Private Function ObterCaminhoOrigem(parametros() As String) As String
        Try
            Dim copiarArq As CmdCopiarArquivos = New CmdCopiarArquivos("COPIARQ")
            OnExecutarAcao("Localizando caminhos de origem dos arquivos.")
            Return copiarArq.ExtrairCaminhoOrigem(parametros)

        Catch ex As Exception
            OnExecutarAcao("Erro ao obter o caminho de origem do atualizador do InfoUau." & vbCrLf & ex.Message)
            OnErroAtualizandoArquivo("Erro ao obter o caminho de origem do atualizador do InfoUau." & vbCrLf)
            Throw New Exception("Não foi possível obter o caminho de origem do atualizador do InfoUau." & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Same delegation as ObterCaminhoOrigem, for the destination path.
    ''' </summary>
    Private Function ObterCaminhoDestino(parametros() As String) As String
        Try
            Dim copiarArq As CmdCopiarArquivos = New CmdCopiarArquivos("COPIARQ")
            OnExecutarAcao("Localizando caminhos de destino dos arquivos.")
            Return copiarArq.ExtrairCaminhoDestino(parametros)

        Catch ex As Exception
            OnExecutarAcao("Erro ao obter o caminho de destino dos arquivos do InfoUau." & vbCrLf & ex.Message)
            OnErroAtualizandoArquivo("Erro ao obter o caminho de destino dos arquivos do InfoUau." & vbCrLf)
            Throw New Exception("Não foi possível obter o caminho de destino dos arquivos do InfoUau." & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Copies only the top-level files of the installation into its bkp subfolder. The temp and bkp
    ''' subfolders are not included, so the backup never contains itself.
    ''' </summary>
    Private Sub ExecutarBackupInfoUau(pathInfoUau As String)
        Try
            Dim caminhoBkp As String = String.Empty
            Dim diretorio As DirectoryInfo = New DirectoryInfo(pathInfoUau)
            Dim copiarArq As CmdCopiarArquivos = New CmdCopiarArquivos("COPIARQ")
            OnExecutarAcao("Realizando backup dos arquivos do InfoUau.")

            caminhoBkp = pathInfoUau.TrimEnd("\"c) & "\bkp\"
            If Not Directory.Exists(caminhoBkp) Then
                Directory.CreateDirectory(caminhoBkp)
            End If

            ' Emptying bkp first means the backup reflects only the current installation and no
            ' files from an earlier run.
            LimparDiretorio(caminhoBkp.TrimEnd("\"c))

            'copiar todos arquivos
            For Each arquivo As FileInfo In diretorio.GetFiles()
                copiarArq.CopiaForcadaArquivos(diretorio.FullName, arquivo.Name, caminhoBkp, False)
            Next
            OnExecutarAcao("Backup dos arquivos do InfoUau realizados com sucesso.")

        Catch ex As Exception
            OnExecutarAcao("Erro ao realizar o backup do InfoUau." & vbCrLf & ex.Message)
            OnErroAtualizandoArquivo("Erro ao realizar o backup do InfoUau." & vbCrLf)
            Throw New Exception("Não foi possível realizar o backup do InfoUau." & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Copies a single file through CmdCopiarArquivos, wrapping any failure with the file name.
    ''' </summary>
    Private Sub CopiarAtualizadorInfoUau(origem As String, arquivo As String, destino As String)
        Try
            Dim copiarArq As CmdCopiarArquivos = New CmdCopiarArquivos("COPIARQ")
            copiarArq.CopiaForcadaArquivos(origem, arquivo, destino, False)
        Catch ex As Exception
            OnExecutarAcao("Erro na cópia do arquivo " & arquivo & vbCrLf & ex.Message)
            OnErroAtualizandoArquivo("Erro na cópia do arquivo " & arquivo & vbCrLf)
            Throw New Exception("Não foi possível atualizar o arquivo: " & arquivo & "." & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the package with its working directory set to the temp folder and a hidden window, and
    ''' blocks until it exits.
    ''' </summary>
    Private Sub ExtrairArquivosAtualizador(destino As String, arquivo As String)
        Try
            Dim myProcess As Process = New Process()
            Dim myProcessInfo As New ProcessStartInfo(My.Computer.FileSystem.CombinePath(destino.TrimEnd("\"c), arquivo))
            myProcessInfo.UseShellExecute = False
            myProcessInfo.RedirectStandardOutput = True
            myProcessInfo.WorkingDirectory = destino.TrimEnd("\"c)
            myProcessInfo.WindowStyle = ProcessWindowStyle.Hidden

            myProcess.StartInfo = myProcessInfo
            myProcess.Start()
            ' Standard output is redirected, so it is drained before WaitForExit; otherwise a full
            ' pipe buffer could keep the child from exiting.
            myProcess.StandardOutput.ReadToEnd()
            myProcess.WaitForExit()
            myProcess.Close()
        Catch ex As Exception
            OnExecutarAcao("Erro ao extrair os arquivos do atualizador " & arquivo & vbCrLf & ex.Message)
            OnErroAtualizandoArquivo("Erro ao extrair os arquivos do atualizador " & arquivo & vbCrLf)
            Throw New Exception("Não foi possível extrair os arquivos do atualizador: " & arquivo & "." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Without arquivo, copies every top-level file of origem except the package and old manager
    ''' copies. With arquivo, copies just that file and overwrites it at the destination.
    ''' </summary>
    Private Sub CopiarArquivos(origem As String, destino As String, Optional arquivo As String = Nothing)
        Try
            Dim diretorioDestino As DirectoryInfo = New DirectoryInfo(destino)
            Dim diretorioOrigem As DirectoryInfo = New DirectoryInfo(origem)
            Dim copiarArq As CmdCopiarArquivos = New CmdCopiarArquivos("COPIARQ")

            ' In Visual Basic, comparing a string to Nothing with = is also true for "", so an
            ' empty file name selects the copy-everything branch.
            If arquivo = Nothing Then
                'copiar todos arquivos
                For Each arq As FileInfo In diretorioOrigem.GetFiles()
                    ' GerModulosUAU.exe.old is excluded so a stale renamed copy in the source
                    ' never overwrites the destination's.
                    If arq.Name <> ARQUIVO_INFOUAU And arq.Name <> "GerModulosUAU.exe.old" Then
                        OnExecutarAcao(arq.Name)
                        If arq.Name <> "GerModulosUAU.exe" Then
                            copiarArq.CopiaForcadaArquivos(origem, arq.Name, diretorioDestino.FullName, False)
                        Else
                            ' An existing .old is deleted first because RenameFile throws when the
                            ' target name already exists.
                            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CombinePath(diretorioDestino.FullName, arq.Name & ".old")) Then
                                File.Delete(My.Computer.FileSystem.CombinePath(diretorioDestino.FullName, arq.Name & ".old"))
                            End If
                            ' The current destination copy is renamed aside instead of
                            ' overwritten, and is kept as GerModulosUAU.exe.old. If it is absent,
                            ' RenomearArquivo does nothing and the copy still runs.
                            RenomearArquivo(diretorioDestino.FullName, arq.Name, arq.Name & ".old")
                            My.Computer.FileSystem.CopyFile(My.Computer.FileSystem.CombinePath(diretorioOrigem.FullName, arq.Name), _
                                                            My.Computer.FileSystem.CombinePath(diretorioDestino.FullName, arq.Name), True)
                        End If
                    End If
                Next
            Else
                My.Computer.FileSystem.CopyFile(My.Computer.FileSystem.CombinePath(diretorioOrigem.FullName, arquivo), _
                                                My.Computer.FileSystem.CombinePath(diretorioDestino.FullName, arquivo), True)
            End If
        Catch ex As Exception
            OnExecutarAcao("Erro ao copiar os arquivos da pasta " & origem & " para a pasta " & destino & vbCrLf & ex.Message)
            OnErroAtualizandoArquivo("Erro ao copiar os arquivos da pasta " & origem & " para a pasta " & destino & vbCrLf)
            Throw New Exception("Não foi possível copiar os arquivos da pasta " & origem & " para a pasta " & destino & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes only the files directly inside the folder; subfolders and their contents are kept. A
    ''' missing folder makes GetFiles throw, which becomes the wrapped error.
    ''' </summary>
    Private Sub LimparDiretorio(pathDiretorio As String)
        Try
            Dim diretorio As DirectoryInfo = New DirectoryInfo(pathDiretorio)

            For Each Arquivo As FileInfo In diretorio.GetFiles()
                File.Delete(Path.Combine(diretorio.FullName, Arquivo.Name))
            Next

        Catch ex As Exception
            OnErroAtualizandoArquivo("Erro ao excluir os arquivos da pasta " & pathDiretorio & vbCrLf)
            OnExecutarAcao("Erro ao excluir os arquivos da pasta " & pathDiretorio & vbCrLf & ex.Message)
            Throw New Exception("Não foi possível excluir os arquivos da pasta " & pathDiretorio & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when the source file is absent, so callers can rename optimistically. Only the
    ''' new name is passed, so the file stays in the same folder.
    ''' </summary>
    Private Sub RenomearArquivo(diretorioArquivo As String, nomeArquivo As String, novoNomeArquivo As String)
        Try
            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CombinePath(diretorioArquivo, nomeArquivo)) Then
                My.Computer.FileSystem.RenameFile(My.Computer.FileSystem.CombinePath(diretorioArquivo, nomeArquivo), novoNomeArquivo)
            End If
        Catch ex As Exception
            OnErroAtualizandoArquivo("Erro ao renomear o arquivo " & nomeArquivo & vbCrLf)
            OnExecutarAcao("Erro ao renomear o arquivo " & nomeArquivo & vbCrLf & ex.Message)
            Throw New Exception("Não foi possível renomear o arquivo " & diretorioArquivo & "\" & nomeArquivo & " para " & novoNomeArquivo & vbCrLf & ex.Message)
        End Try
    End Sub
End Class
