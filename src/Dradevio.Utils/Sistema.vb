' Installs, updates, starts and stops two Windows services that share one install folder under
' Program Files (x86), and lets code run under another Windows account.
' Servicos.VerificarGerModulos is the entry point: it checks which services exist, calls
' AtualizarServicoGerModulos to stop them, copy the updater executable and run it, registers any
' missing service with InstalarServico, and finally starts both services. Every service lookup
' goes through VerificarServicoExiste. Sistema wraps the Win32 LogonUser and CloseHandle calls,
' and IniciarImpersonate must be paired with FinalizarImpersonate using the same context and
' token.
Imports System.Security.Principal
Imports System.ServiceProcess
Imports System.Runtime.InteropServices
Imports System.IO
Public Class Servicos
    ''' <summary>
    ''' Shared limit of 10 seconds for every WaitForStatus call in the start, stop and restart
    ''' methods.
    ''' </summary>
    Dim timeout As TimeSpan = TimeSpan.FromMilliseconds(10000)
    ''' <summary>
    ''' Service names are the ones passed to the service controller, while the EXE constants are
    ''' file names inside the install folder.
    ''' </summary>
    Const SERVICOGERMODULOS As String = "UAUGerModuloSvc"
    Const SERVICOMONITOR As String = "UAUMonitorsvc"
    Const DIRETORIO_ATUALIZACAO As String = "Atualizador"
    Const GERMODULOSATUALIZADOR As String = "GerModulos-Atualizador.exe"
    Const EXESERVICOGERMODULOS As String = "GerModulosSvc.exe"
    Const EXESERVICOMONITOR As String = "MonitorUAUSvc.exe"
    Const DIRETORIOINSTALACAOGERMODULOS As String = "Talledex S.A"
    ''' <summary>
    ''' Registers the assembly at the given path through InstallHelper, with the path trimmed of
    ''' leading and trailing backslashes. Any exception becomes False and its message is discarded.
    ''' </summary>
    Public Function InstalarServico(ByVal caminho As String) As Boolean
        Try
            System.Configuration.Install.ManagedInstallerClass.InstallHelper(New String() {caminho.Trim("\"c)})
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Chooses one of three paths: both services exist, so update only when needed; only the
    ''' monitor exists, so run the updater and register the missing service; the monitor is missing,
    ''' so run the updater and register both. It ends by starting both services.
    ''' </summary>
    Public Function VerificarGerModulos(ByVal caminhoAtualizador As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao()
        Try
            Dim manipulacaoArquivos = New ManipulacaoArquivos
            Dim versaoInstalada As String = String.Empty
            Dim versaoAtualizada As String = String.Empty
            resultadoExecucao.Sucesso = True
            If Me.VerificarServicoExiste(SERVICOMONITOR) Then
                If Me.VerificarServicoExiste(SERVICOGERMODULOS) Then   'update service and app
                    versaoInstalada = manipulacaoArquivos.ObterVersaoArquivo(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS, EXESERVICOGERMODULOS))
                    versaoAtualizada = manipulacaoArquivos.ObterVersaoArquivo(Path.Combine(caminhoAtualizador, GERMODULOSATUALIZADOR))
                    ' An empty installed version counts as not installed. Otherwise versions are
                    ' compared numerically, so installed 1.2.0 against updater 1.10.0 triggers an
                    ' update. A malformed version string makes System.Version throw, which the
                    ' outer Catch reports.
                    If String.IsNullOrEmpty(versaoInstalada) OrElse (Not String.IsNullOrEmpty(versaoAtualizada) AndAlso New System.Version(versaoInstalada) < New System.Version(versaoAtualizada)) Then
                        resultadoExecucao = Me.AtualizarServicoGerModulos(caminhoAtualizador, Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS), GERMODULOSATUALIZADOR)
                        If Not resultadoExecucao.Sucesso Then Return resultadoExecucao
                    End If
                Else 'create and install service
                    ' The folder is created first so the copy in AtualizarServicoGerModulos has a
                    ' destination.
                    If Not Directory.Exists(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS)) Then Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS))
                    resultadoExecucao = Me.AtualizarServicoGerModulos(caminhoAtualizador, Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS), GERMODULOSATUALIZADOR)
                    If Not resultadoExecucao.Sucesso Then Return resultadoExecucao
                    If Not Me.InstalarServico(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS, EXESERVICOGERMODULOS)) Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = "Erro ao instalar o serviço GerModulosSvc.exe"
                        Return resultadoExecucao
                    End If
                End If
            Else
                resultadoExecucao = Me.AtualizarServicoGerModulos(caminhoAtualizador, Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS), GERMODULOSATUALIZADOR)
                If Not resultadoExecucao.Sucesso Then Return resultadoExecucao
                If Not Me.InstalarServico(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS, EXESERVICOMONITOR)) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Erro ao instalar o serviço MonitorUAUSvc.exe"
                    Return resultadoExecucao
                End If

                ' The updater run above may already have registered this service, so it is checked
                ' again before installing.
                If Not Me.VerificarServicoExiste(SERVICOGERMODULOS) Then
                    If Not Me.InstalarServico(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), DIRETORIOINSTALACAOGERMODULOS, EXESERVICOGERMODULOS)) Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = "Erro ao instalar o serviço GerModulosSvc.exe"
                        Return resultadoExecucao
                    End If
                End If
            End If
            ' The GerModulos service is started before the monitor, and the first failure returns
            ' its own message.
            If resultadoExecucao.Sucesso Then
                If Not Me.IniciarServico(SERVICOGERMODULOS) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Erro ao iniciar o serviço UAUGerModuloSvc"
                    Return resultadoExecucao
                End If
                If Not Me.IniciarServico(SERVICOMONITOR) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Erro ao iniciar o serviço UAUMonitorsvc"
                    Return resultadoExecucao
                End If
            End If
            Return resultadoExecucao
        Catch ex As Exception
            resultadoExecucao.Sucesso = False
            resultadoExecucao.Mensagem = ex.Message
            Return resultadoExecucao
        End Try
    End Function
    ''' <summary>
    ''' Copies arquivoOrigem from origem to destino, then runs it from destino with no arguments.
    ''' Failed copy or execution each return Sucesso False with a message naming destino.
    ''' </summary>
    Public Function AtualizarServicoGerModulos(ByVal origem As String, ByVal destino As String, ByVal arquivoOrigem As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao()
        Dim manipulacaoArquivos As New ManipulacaoArquivos
        Try

            resultadoExecucao.Sucesso = True
            ' Results are ignored because PararServico returns False when a service is missing or
            ' not running, which is normal on a first install. The monitor is stopped before
            ' GerModulos.
            Call Me.PararServico(SERVICOMONITOR)
            Call Me.PararServico(SERVICOGERMODULOS)
            If manipulacaoArquivos.CopiarArquivos(origem, destino, arquivoOrigem) Then
                If Not manipulacaoArquivos.ExecutarArquivo(destino, arquivoOrigem, Nothing) Then
                    resultadoExecucao.Mensagem = "Não foi possível executar o arquivo do atualizador do GerModulos na pasta " & destino & "."
                    resultadoExecucao.Sucesso = False
                    Return resultadoExecucao
                End If
            Else
                resultadoExecucao.Mensagem = "Não foi possível copiar o arquivo do atualizador do GerModulos para a pasta " & destino & "."
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao
            End If
            Return resultadoExecucao
        Catch ex As Exception
            Return resultadoExecucao
        End Try
    End Function
    ''' <summary>
    ''' Returns False when the service does not exist. Returns True at once if it is already
    ''' Running. Otherwise it starts the service and waits up to the timeout; an exception,
    ''' including the wait timing out, gives False.
    ''' </summary>
    Public Function IniciarServico(ByVal nomeServico As String) As Boolean
        Dim serviceController As ServiceController = Nothing
        Try
            If Not Me.VerificarServicoExiste(nomeServico) Then Return False
            serviceController = New ServiceController(nomeServico)
            If serviceController.Status <> ServiceControllerStatus.Running Then
                Try
                    serviceController.Start()
                    serviceController.WaitForStatus(ServiceControllerStatus.Running, timeout)
                    Return True
                Catch ex As Exception

                    Return False
                End Try
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        Finally
            ' Finally runs after every Return above, so the controller is always disposed.
            If serviceController IsNot Nothing Then serviceController.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the service was Running and reached Stopped within the timeout. Any
    ''' other status, such as Paused or StartPending, is left as is and returns False.
    ''' </summary>
    Public Function PararServico(ByVal nomeServico As String) As Boolean
        Dim serviceController As ServiceController = Nothing
        Try
            If Not Me.VerificarServicoExiste(nomeServico) Then Return False
            serviceController = New ServiceController(nomeServico)
            If serviceController.Status = ServiceControllerStatus.Running Then
                Try
                    serviceController.Stop()
                    serviceController.WaitForStatus(ServiceControllerStatus.Stopped, timeout)
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
            Return False
        Catch ex As Exception
            Return False
        Finally
            If serviceController IsNot Nothing Then serviceController.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' A running service is stopped and then started, each within the timeout. For any other status
    ''' Start is called directly. An exception from that branch is caught by the outer Catch and
    ''' returns False.
    ''' </summary>
    Public Function ReiniciarServico(ByVal nomeServico As String) As Boolean
        Dim serviceController As ServiceController = Nothing
        Try
            If Not Me.VerificarServicoExiste(nomeServico) Then Return False
            serviceController = New ServiceController(nomeServico)
            If serviceController.Status = ServiceControllerStatus.Running Then
                Try
                    serviceController.Stop()
                    serviceController.WaitForStatus(ServiceControllerStatus.Stopped, timeout)
                    serviceController.Start()
                    serviceController.WaitForStatus(ServiceControllerStatus.Running, timeout)
                    Return True
                Catch ex As Exception

                    Return False
                End Try
            Else
                serviceController.Start()
                serviceController.WaitForStatus(ServiceControllerStatus.Running, timeout)
                Return True
            End If
        Catch ex As Exception
            Return False
        Finally
            If serviceController IsNot Nothing Then serviceController.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Compares the name against ServiceName of every installed service, not DisplayName.
    ''' Exceptions are rethrown, and the callers in this class catch them.
    ''' </summary>
    Public Function VerificarServicoExiste(ByVal nomeServico As String) As Boolean
        Try
            Dim servicos() As ServiceController
            Dim servicoExiste As Boolean = False
            servicos = ServiceController.GetServices
            Try
                For Each Servico As ServiceController In servicos
                    If Servico.ServiceName = nomeServico Then
                        servicoExiste = True
                        Return servicoExiste
                    End If
                Next
                Return servicoExiste
            Finally
                ' Runs even after the early Return inside the loop, so every controller from
                ' GetServices is disposed.
                For Each Servico As ServiceController In servicos
                    Servico.Dispose()
                Next
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
Public Class Sistema
    ''' <summary>
    ''' Values match the Win32 LOGON32_LOGON_* constants expected by LogonUser.
    ''' </summary>
    Private Enum LogonSessionType As Integer
        Interactive = 2
        Network = 3
        Batch = 4
        Service = 5
        NetworkCleartext = 8
        NewCredentials = 9
    End Enum
    ''' <summary>
    ''' Values match the Win32 LOGON32_PROVIDER_* constants.
    ''' </summary>
    Private Enum LogonProvider As Integer
        WinDefault = 0
        WinNT35 = 1
        WinNT40 = 2
        WinNT50 = 3
    End Enum
    'API LogonUser para realizar o logon windows
    <DllImport("advapi32.dll", EntryPoint:="LogonUser", SetLastError:=True)>
    Private Shared Function LogonUser(ByVal userID As String, ByVal domain As String, ByVal password As String, ByVal logonType As LogonSessionType, ByVal LogonProv As LogonProvider, ByRef token As IntPtr) As Boolean
    End Function
    'API CloseHandle para fechar o Handle
    <DllImport("kernel32.dll", EntryPoint:="CloseHandle", SetLastError:=True)>
    Private Shared Function CloseHandle(ByVal handle As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' Rotina para Representar outros usuários via Active Directory
    ''' </summary>
    Public Sub IniciarImpersonate(ByVal usuario As String, ByVal dominio As String, ByVal senha As String, _
                        ByRef usuarioRepresentado As System.Security.Principal.WindowsImpersonationContext, _
                        ByRef tokenUsuario As IntPtr)
        Dim retornoToken As Boolean = False
        ' Both outputs are reset first, so after a failed logon FinalizarImpersonate receives
        ' Nothing and IntPtr.Zero and does nothing.
        tokenUsuario = IntPtr.Zero
        usuarioRepresentado = Nothing
        ' The token is written to tokenUsuario. The caller owns it and must pass it to
        ' FinalizarImpersonate so the handle is closed.
        retornoToken = LogonUser(usuario, dominio, senha, LogonSessionType.Interactive, LogonProvider.WinDefault, tokenUsuario)
        If retornoToken Then
            ' WindowsIdentity keeps its own duplicate of the token, so disposing it after
            ' Impersonate leaves the impersonation active and the original token still open.
            Dim newId As New System.Security.Principal.WindowsIdentity(tokenUsuario)
            usuarioRepresentado = newId.Impersonate()
            newId.Dispose()
        Else
            ' The Win32 error code is available only because the import sets SetLastError.
            Throw New Exception("Erro ao realizar o Logon: " + Marshal.GetLastWin32Error.ToString())
        End If
    End Sub
    ''' <summary>
    ''' Rotina para Finalizar a Representação dos demais Usuários.
    ''' </summary>
    Public Sub FinalizarImpersonate(ByVal usuarioRepresentado As System.Security.Principal.WindowsImpersonationContext, ByVal tokenUsuario As IntPtr)
        ' The thread identity is reverted before the token is closed.
        If usuarioRepresentado IsNot Nothing Then
            usuarioRepresentado.Undo()
        End If
        If tokenUsuario <> IntPtr.Zero Then
            CloseHandle(tokenUsuario)
        End If
    End Sub
    Public Sub New()
    End Sub
End Class
