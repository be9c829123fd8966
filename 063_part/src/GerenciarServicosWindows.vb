Imports System.Reflection
Imports System.ServiceProcess


''' <summary>
''' Gerencia os serviços do windows, sub-rotina que implementará a lógica para gerenciar serviços como:
''' Instalar, Desinstalar, Start, Stop, etc
''' </summary>
''' <remarks></remarks>
Public Class GerenciarServicosWindows
    Implements IGerenciarServicosWindows

    Public Sub Instalar(ByVal NomeArquivoExe As String) Implements IGerenciarServicosWindows.Instalar
        Dim creator = AppDomain.CreateDomain("InstallerSErvico")
        Dim Installer As InstallerSErvico = creator.CreateInstanceAndUnwrap(GetType(InstallerSErvico).Assembly.FullName, GetType(InstallerSErvico).FullName)
        Installer.Instalar(NomeArquivoExe)
        AppDomain.Unload(creator)
    End Sub

    Public Sub Desinstalar(ByVal NomeArquivoExe As String) Implements IGerenciarServicosWindows.Desinstalar
        Dim creator = AppDomain.CreateDomain("InstallerSErvico")
        Dim Installer As InstallerSErvico = creator.CreateInstanceAndUnwrap(GetType(InstallerSErvico).Assembly.FullName, GetType(InstallerSErvico).FullName)
        Installer.Desinstalar(NomeArquivoExe)
        AppDomain.Unload(creator)
    End Sub


    Public Sub Parar(ByVal NomeServico As String) Implements IGerenciarServicosWindows.Parar
        Dim sc As ServiceController = New ServiceController(NomeServico)
        sc.Stop()
        sc.Close()
    End Sub

    Public Sub Iniciar(ByVal NomeServico As String) Implements IGerenciarServicosWindows.Iniciar
        Dim sc As ServiceController = New ServiceController(NomeServico)
        sc.Start()
        sc.Close()
    End Sub

    Public Sub GerenciarServicos(ByVal Acao As String, ByVal Servico As String) Implements IGerenciarServicosWindows.GerenciarServicos
        Try
            Me.GetType.GetMethod(Acao).Invoke(Me, New Object() {Servico})
        Catch ex As Exception
            Throw ex.InnerException
        End Try
    End Sub

    Public Function ExisteSErvicoInstalado(ByVal NomeServico As String) As Boolean Implements IGerenciarServicosWindows.ExisteSErvicoInstalado
        Return ServiceController.GetServices.Any(Function(s As ServiceController) s.ServiceName.Equals(NomeServico))
    End Function


End Class
