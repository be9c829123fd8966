Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.ServiceProcess

<RunInstaller(True)> Public Class ProjectInstaller

    Public Sub New()
        MyBase.New()

        'Chamada necessária para o Designer de Componente.
        InitializeComponent()

        'Adicionar o código de inicializção após a chamada InitializeComponent

    End Sub

    ''' <summary>
    ''' Starts the service right after install, because the Automatic start type only takes effect
    ''' at the next boot.
    ''' </summary>
    Private Sub ServiceInstaller1_AfterInstall(sender As Object, e As InstallEventArgs) Handles UauWebSVC.AfterInstall

        ' This name must match the ServiceName set in the installer.
        Using sc As New ServiceController("UauWebSVC")
            sc.Start()
        End Using

    End Sub

End Class
