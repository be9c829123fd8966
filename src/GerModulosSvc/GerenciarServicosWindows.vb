' Controls Windows services for callers of this service. It installs and uninstalls through an
' InstallerSErvico object created in a temporary AppDomain, starts and stops services by name with
' ServiceController, and checks whether a service exists. GerenciarServicos dispatches to these
' methods by name through reflection.
Imports System.Reflection
Imports System.ServiceProcess


''' <summary>
''' Gerencia os serviços do windows, sub-rotina que implementará a lógica para gerenciar serviços como:
''' Instalar, Desinstalar, Start, Stop, etc
''' </summary>
''' <remarks></remarks>
Public Class GerenciarServicosWindows
    Implements IGerenciarServicosWindows

    ''' <summary>
    ''' The installer runs in a separate AppDomain that Finally unloads, so assemblies loaded during
    ''' installation are released even when Instalar throws.
    ''' </summary>
    Public Sub Instalar(ByVal NomeArquivoExe As String) Implements IGerenciarServicosWindows.Instalar
        Dim creator = AppDomain.CreateDomain("InstallerSErvico")
        Try
            Dim Installer As InstallerSErvico = creator.CreateInstanceAndUnwrap(GetType(InstallerSErvico).Assembly.FullName, GetType(InstallerSErvico).FullName)
            Installer.Instalar(NomeArquivoExe)
        Finally
            AppDomain.Unload(creator)
        End Try
    End Sub

    Public Sub Desinstalar(ByVal NomeArquivoExe As String) Implements IGerenciarServicosWindows.Desinstalar
        Dim creator = AppDomain.CreateDomain("InstallerSErvico")
        Try
            Dim Installer As InstallerSErvico = creator.CreateInstanceAndUnwrap(GetType(InstallerSErvico).Assembly.FullName, GetType(InstallerSErvico).FullName)
            Installer.Desinstalar(NomeArquivoExe)
        Finally
            AppDomain.Unload(creator)
        End Try
    End Sub


    ''' <summary>
    ''' Stop only sends the request and returns without waiting for the service to reach Stopped;
    ''' Close releases the controller either way.
    ''' </summary>
    Public Sub Parar(ByVal NomeServico As String) Implements IGerenciarServicosWindows.Parar
        Dim sc As ServiceController = New ServiceController(NomeServico)
        Try
            sc.Stop()
        Finally
            sc.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Like Parar, returns once the start request is sent, without waiting for the Running state.
    ''' </summary>
    Public Sub Iniciar(ByVal NomeServico As String) Implements IGerenciarServicosWindows.Iniciar
        Dim sc As ServiceController = New ServiceController(NomeServico)
        Try
            sc.Start()
        Finally
            sc.Close()
        End Try
    End Sub

    Public Sub GerenciarServicos(ByVal Acao As String, ByVal Servico As String) Implements IGerenciarServicosWindows.GerenciarServicos
        Try
            ' Acao must match the name of a public method exactly, case included. "Parar" with
            ' Servico "Spooler" calls Parar("Spooler"), while "parar" raises
            ' MissingMethodException.
            Dim metodo As MethodInfo = Me.GetType.GetMethod(Acao)
            If metodo Is Nothing Then Throw New MissingMethodException(Me.GetType.FullName, Acao)
            metodo.Invoke(Me, New Object() {Servico})
        Catch ex As TargetInvocationException
            ' Reflection wraps exceptions thrown by the invoked method; the inner one is rethrown
            ' so callers see, for example, the InvalidOperationException from ServiceController
            ' rather than TargetInvocationException.
            Throw ex.InnerException
        End Try
    End Sub

    Public Function ExisteSErvicoInstalado(ByVal NomeServico As String) As Boolean Implements IGerenciarServicosWindows.ExisteSErvicoInstalado
        ' Compares service names ignoring case, so "uauwebsvc" finds a service registered as
        ' UauWebSVC; display names are not checked.
        Return ServiceController.GetServices.Any(Function(s As ServiceController) s.ServiceName.Equals(NomeServico, StringComparison.OrdinalIgnoreCase))
    End Function


End Class
