Imports System.Timers
Imports System.ServiceModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class UauWeb_Ser
    Inherits System.ServiceProcess.ServiceBase
    Dim oTimer As System.Timers.Timer
    ''' <summary>
    ''' Interval in milliseconds: 3,600,000 ms = 60 min.
    ''' </summary>
    Const CONSTTEMPO As Integer = 3600000

    Public Sub New()
        MyBase.New()

        'Chamada exigida por Designer
        InitializeComponent()

        'Inserir qualquer inicialização após a chamada InitializeComponent().

    End Sub

    'O Gerenciador de Serviços do Windows inicia o processo executando o método OnStart(). Aqui, é definido
    'o código que deve ser executado assim que o processo for iniciado.
    Protected Overrides Sub OnStart(ByVal args() As String)
        'Add code here to start your service. Your service will not run until this method completes.
        'Start your Windows Service Function
        oTimer = New Timer()
        ' The first update runs one interval after start, not when the service starts.
        oTimer.Enabled = True
        oTimer.Interval = CONSTTEMPO
        ' Elapsed is raised on a thread-pool thread and the timer repeats, so a run longer than an
        ' hour can overlap the next one.
        AddHandler oTimer.Elapsed, AddressOf AtualizadorUauWeb.ExecutarAtualizacaoUauWeb
        oTimer.Start()

    End Sub

    Protected Overrides Sub OnStop()
        ' Add code here to perform any tear-down necessary to stop your service.
    End Sub

    'UserService overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'The main entry point for the process
    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one NT Service may be run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object. For example,
        '
        '   ServicesToRun = New System.ServiceProcess.ServiceBase () {New UauWeb_Ser, New MySecondUserService}
        '
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New UauWeb_Ser}

        ' Blocks until every service in the array has stopped; the service control manager calls
        ' OnStart on its own thread.
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.updateTimer = New System.Windows.Forms.Timer(Me.components)
        '
        'UauWeb_Ser
        '
        Me.CanPauseAndContinue = True
        Me.CanShutdown = True
        Me.ServiceName = "UauWebSVC"

    End Sub

    Friend WithEvents updateTimer As System.Windows.Forms.Timer

End Class
