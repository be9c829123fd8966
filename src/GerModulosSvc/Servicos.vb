' Installs, updates and starts two Windows services, a module manager service and a monitor
' service, whose executables live in one folder under Program Files (x86). VerificarGerModulos
' drives the work, deciding from which services are registered when to call
' AtualizarServicoGerModulos and InstalarServico. AtualizarServicoGerModulos stops both services,
' copies the updater executable into the install folder and runs it. The manager service is then
' started before the monitor. Service helpers check registration through VerificarServicoExiste
' and share one 10-second wait. Outcomes reach the caller as a ResultadoExecucao with Sucesso and
' Mensagem instead of as exceptions.
Imports System.Configuration.Install
Imports System.IO
Imports System.ServiceProcess

Public Class Servicos
    ''' <summary>
    ''' Each Start or Stop wait gives up after 10 000 ms. WaitForStatus then throws, and the callers
    ''' turn that into False.
    ''' </summary>
    Dim timeout As TimeSpan = TimeSpan.FromMilliseconds(10000)
    ''' <summary>
    ''' The first two constants are service names compared in VerificarServicoExiste. The EXE
    ''' constants are file names inside the install folder.
    ''' </summary>
    Const SERVICOGERMODULOS As String = "UAUGerModuloSvc"
    Const SERVICOMONITOR As String = "UAUMonitorsvc"
    Const DIRETORIO_ATUALIZACAO As String = "Atualizador"
    Const GERMODULOSATUALIZADOR As String = "GerModulos-Atualizador.exe"
    Const EXESERVICOGERMODULOS As String = "GerModulosSvc.exe"
    Const EXESERVICOMONITOR As String = "MonitorUAUSvc.exe"
    Const DIRETORIOINSTALACAOGERMODULOS As String = "Talledex S.A"

    ''' <summary>
    ''' Leading and trailing backslashes are trimmed from the path. Any installer exception becomes
    ''' False, so the cause does not reach the caller.
    ''' </summary>
    Public Function InstalarServico(caminho As String) As Boolean
        Try
            ManagedInstallerClass.InstallHelper(New String() {caminho.Trim("\"c)})
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each failing step returns at once with a message. Later steps, including starting the
    ''' services, run only after every earlier step succeeded.
    ''' </summary>
    Public Function VerificarGerModulos(caminhoAtualizador As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            Dim manipularArquivos As New ManipulacaoArquivos
            Dim versaoGerModulos As String = String.Empty
            Dim versaoAtualizador As String = String.Empty
            resultado.Sucesso = True
            ' There are three cases: both services registered, only the monitor registered, or the
            ' monitor absent.
            If VerificarServicoExiste(SERVICOMONITOR) Then
                If VerificarServicoExiste(SERVICOGERMODULOS) Then
                    ' Reads the version of the installed manager executable and the version of the
                    ' updater executable in caminhoAtualizador.
                    versaoGerModulos = manipularArquivos.ObterVersaoArquivo(System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS, EXESERVICOGERMODULOS))
                    versaoAtualizador = manipularArquivos.ObterVersaoArquivo(System.IO.Path.Combine(caminhoAtualizador, GERMODULOSATUALIZADOR))
                    If String.IsNullOrEmpty(versaoGerModulos) OrElse (Not String.IsNullOrEmpty(versaoAtualizador) AndAlso New System.Version(versaoGerModulos) < New System.Version(versaoAtualizador)) Then
                        resultado = AtualizarServicoGerModulos(caminhoAtualizador, System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS), GERMODULOSATUALIZADOR)
                        If Not resultado.Sucesso Then
                            Return resultado
                        End If
                    End If
                Else
                    ' The folder is created first so that the copy in AtualizarServicoGerModulos
                    ' has a destination.
                    If Not System.IO.Directory.Exists(System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS)) Then
                        System.IO.Directory.CreateDirectory(System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS))
                    End If
                    resultado = AtualizarServicoGerModulos(caminhoAtualizador, System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS), GERMODULOSATUALIZADOR)
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If
                    ' Installation comes after the updater has run, because the service executable
                    ' is taken from the install folder.
                    If InstalarServico(System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS, EXESERVICOGERMODULOS)) = False Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Erro ao instalar o serviço GerModulosSvc.exe"
                        Return resultado
                    End If
                End If
            Else
                ' With the monitor absent, the code updates, installs the monitor, and then
                ' installs the manager only if it is not yet registered.
                resultado = AtualizarServicoGerModulos(caminhoAtualizador, System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS), GERMODULOSATUALIZADOR)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
                If InstalarServico(System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS, EXESERVICOMONITOR)) = False Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "Erro ao instalar o serviço MonitorUAUSvc.exe"
                    Return resultado
                End If
                If VerificarServicoExiste(SERVICOGERMODULOS) = False Then
                    If InstalarServico(System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS, EXESERVICOGERMODULOS)) = False Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "Erro ao instalar o serviço GerModulosSvc.exe"
                        Return resultado
                    End If
                End If
            End If
            ' Every failure has already returned, so Sucesso is True here. The manager starts
            ' before the monitor, and each failure names the service that failed.
            If resultado.Sucesso Then
                If IniciarServico(SERVICOGERMODULOS) = False Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "Erro ao iniciar o serviço UAUGerModuloSvc"
                    Return resultado
                End If
                If IniciarServico(SERVICOMONITOR) = False Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "Erro ao iniciar o serviço UAUMonitorsvc"
                    Return resultado
                End If
            End If
            Return resultado
        Catch ex As Exception
            ' Any exception, including one rethrown by VerificarServicoExiste, becomes Sucesso
            ' False with the exception message.
            resultado.Sucesso = False
            resultado.Mensagem = ex.Message
            Return resultado
        End Try
    End Function

    ''' <summary>
    ''' arquivoOrigem is the file name, the same in origem and in destino.
    ''' </summary>
    Public Function AtualizarServicoGerModulos(origem As String, destino As String, arquivoOrigem As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim manipularArquivos As New ManipulacaoArquivos
        Try
            resultado.Sucesso = True
            ' The monitor is stopped first, then the manager. Their results are ignored, so a
            ' service that was not running does not block the update.
            PararServico(SERVICOMONITOR)
            PararServico(SERVICOGERMODULOS)
            If manipularArquivos.CopiarArquivos(origem, destino, arquivoOrigem) Then
                ' The updater runs from the destination folder. A failed copy or run returns
                ' Sucesso False with a message naming destino.
                If manipularArquivos.ExecutarArquivo(destino, arquivoOrigem, Nothing) = False Then
                    resultado.Mensagem = "Não foi possível executar o arquivo do atualizador do GerModulos na pasta " & destino & "."
                    resultado.Sucesso = False
                    Return resultado
                End If
            Else
                resultado.Mensagem = "Não foi possível copiar o arquivo do atualizador do GerModulos para a pasta " & destino & "."
                resultado.Sucesso = False
                Return resultado
            End If
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = ex.Message
            Return resultado
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the service is already running or reaches Running within the timeout.
    ''' Returns False when it is not registered, when Start throws, or when the wait times out.
    ''' </summary>
    Public Function IniciarServico(nomeServico As String) As Boolean
        Try
            If VerificarServicoExiste(nomeServico) Then
                Dim sc As New ServiceController(nomeServico)
                If Not sc.Status = ServiceControllerStatus.Running Then
                    Try
                        sc.Start()
                        sc.WaitForStatus(ServiceControllerStatus.Running, timeout)
                        Return True
                    Catch ex As Exception
                        Return False
                    End Try
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Also returns False when the service exists but is not Running. False alone therefore does
    ''' not separate a failed stop from a service that was already stopped.
    ''' </summary>
    Public Function PararServico(nomeServico As String) As Boolean
        Try
            If VerificarServicoExiste(nomeServico) Then
                Dim sc As New ServiceController(nomeServico)
                If sc.Status = ServiceControllerStatus.Running Then
                    Try
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, timeout)
                        Return True
                    Catch ex As Exception
                        Return False
                    End Try
                End If
                Return False
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A running service is stopped and then started, each step waiting up to the timeout. Any
    ''' other status goes straight to Start. Start on a service in a pending state throws, and the
    ''' outer Catch returns False.
    ''' </summary>
    Public Function ReiniciarServico(nomeServico As String) As Boolean
        Try
            If VerificarServicoExiste(nomeServico) Then
                Dim sc As New ServiceController(nomeServico)
                If sc.Status = ServiceControllerStatus.Running Then
                    Try
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, timeout)
                        sc.Start()
                        sc.WaitForStatus(ServiceControllerStatus.Running, timeout)
                        Return True
                    Catch ex As Exception
                        Return False
                    End Try
                Else
                    sc.Start()
                    sc.WaitForStatus(ServiceControllerStatus.Running, timeout)
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Compares against ServiceName, not the display name, and returns on the first match.
    ''' Exceptions from GetServices propagate, and the Boolean service helpers turn them into False.
    ''' </summary>
    Public Function VerificarServicoExiste(nomeServico As String) As Boolean
        Try
            Dim existe As Boolean = False
            Dim servicos() As ServiceController = ServiceController.GetServices
            For Each servico As ServiceController In servicos
                If servico.ServiceName = nomeServico Then
                    existe = True
                    Return existe
                End If
            Next
            Return existe
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
