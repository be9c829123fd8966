' Windows service process that hosts AtualizadorGerModulosSvc over net.tcp. Main hands one
' MonitorUAU instance to ServiceBase.Run. OnStart builds and opens the ServiceHost, and OnStop
' closes or aborts it, then clears the field so a later start creates a new host.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.ServiceModel
Imports System.ServiceProcess

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class MonitorUAU
    Inherits ServiceBase

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Private hostServico As ServiceHost

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserService overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    <MTAThread()> _
    Shared Sub Main()
        Dim ServicesToRun() As ServiceBase

        ' More than one NT Service may be run
        ServicesToRun = New ServiceBase() {New MonitorUAU}
        ServiceBase.Run(ServicesToRun)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ServiceName = "MonitorUAUsvc"
    End Sub


    Protected Overrides Sub OnStart(args As String())
        ' The relative endpoint name is appended to the base address, and the binding uses
        ' SecurityMode.None, so no transport or message security is applied.
        hostServico = New ServiceHost( _
    GetType(AtualizadorGerModulosSvc), New Uri() {New Uri("net.tcp://localhost:8736/MonitorUAUsvc")})
        ' Add a service endpoint 
        hostServico.AddServiceEndpoint(GetType(IAtualizadorGerModulosSvc), New NetTcpBinding(SecurityMode.None), "AtualizadorGerModulosSvc")

        ' Open the ServiceHost so incoming calls can be processed.
        hostServico.Open()


    End Sub

    Protected Overrides Sub OnStop()
        If hostServico IsNot Nothing Then
            ' A faulted host cannot be closed gracefully, so it is aborted instead.
            If hostServico.State = CommunicationState.Faulted Then
                hostServico.Abort()
            Else
                hostServico.Close()
            End If
            hostServico = Nothing
        End If
    End Sub
End Class
