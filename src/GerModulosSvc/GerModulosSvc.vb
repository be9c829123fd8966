' Windows service that hosts five WCF services on localhost net.tcp ports 8731 through 8735.
' OnStart builds each ServiceHost in turn: endpoint, exception details in faults, Open with a
' five-minute timeout, then registration in the hosts list. OnStop walks that list to shut them
' down. Main hands the service to the Service Control Manager through ServiceBase.Run, which
' blocks until the service stops.
Imports System.ServiceProcess
Imports System.Threading
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports Microsoft.Web.Administration
Imports System.Runtime.Serialization.Formatters

''' <summary>
''' Inherits ServiceBase, so the Service Control Manager drives OnStart and OnStop; the class is not
''' meant to be started as a console process.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class GerModulosSvc
    Inherits System.ServiceProcess.ServiceBase

    ' Variáveis para armazenar o retorno da classe atualizar, os valores são definidos no
    ' programado AtualizarInfo_uau.vb
    Shared Property resultadoAtualizacao As String
    ''' <summary>
    ''' Shared, so there is one value per process, seen by every service instance and session at
    ''' once; a later write replaces what an earlier session stored.
    ''' </summary>
    Shared Property resultadoAtualizacaoWS As String

    ''' <summary>
    ''' Stays Nothing unless designer components are added; Dispose checks for that.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ' The hosts OnStart opens, closed again by OnStop.
    Private ReadOnly hosts As New List(Of ServiceHost)

    Protected Overrides Sub OnStart(ByVal args() As String)

        ' 300000 ms is 5 minutes. It is used only as the Open timeout for each host, not as a call
        ' timeout.
        Dim tempo = TimeSpan.FromMilliseconds(300000) ' esta em 5min para n cair a cada ativação

        'net.tcp (sob o Mono o pipe nomeado não abre sessão duplex) é para permitir que a notificação dos callbacks chegue ao cliente pois utiliza outra thread para essepropósito

        Dim netTcpBindingRegUauComp As New System.ServiceModel.NetTcpBinding(SecurityMode.None)
        ' ReceiveTimeout closes a session after 10 idle minutes. SendTimeout raises the default 1
        ' minute to 10 minutes for each outgoing message, callbacks included.
        netTcpBindingRegUauComp.ReceiveTimeout = New TimeSpan(0, 10, 0) 'espera 10min qpara o timeout
        netTcpBindingRegUauComp.SendTimeout = New TimeSpan(0, 10, 0) 'espera 10min qpara o timeout
        Dim hostRegUAUComp As New ServiceHost(GetType(RegUAUComp), New System.Uri("net.tcp://localhost:8731/GerModulosSvc/"))
        hostRegUAUComp.AddServiceEndpoint(GetType(IRegUAUComp), netTcpBindingRegUauComp, "RegUAUComp")
        ' Find returns Nothing when the behavior is absent. Both branches end with
        ' IncludeExceptionDetailInFaults set, so server exception details reach the client as
        ' faults.
        Dim smb As ServiceModel.Description.ServiceDebugBehavior = hostRegUAUComp.Description.Behaviors.Find(Of ServiceModel.Description.ServiceDebugBehavior)()
        If smb Is Nothing Then
            smb = New ServiceModel.Description.ServiceDebugBehavior()
            smb.IncludeExceptionDetailInFaults = True
            hostRegUAUComp.Description.Behaviors.Add(smb)
        Else
            smb.IncludeExceptionDetailInFaults = True
        End If
        ' Open fails if the port is already taken or not ready within tempo. Any exception here
        ' stops OnStart, and hosts opened earlier stay open in the list.
        hostRegUAUComp.Open(tempo)
        ' A host is added only after Open succeeds, so OnStop only touches hosts that were opened.
        hosts.Add(hostRegUAUComp)

        ' Uses the NetTcpBinding defaults, so SendTimeout here stays at 1 minute, unlike the 10
        ' minutes set for port 8731.
        Dim netTcpBindingInfoUau As New System.ServiceModel.NetTcpBinding(SecurityMode.None)
        Dim AtualziarInfoUau As New ServiceHost(GetType(AtualizarInfoUau), New System.Uri("net.tcp://localhost:8732/GerModulosSvc/"))
        AtualziarInfoUau.AddServiceEndpoint(GetType(IAtualizarInfoUau), netTcpBindingInfoUau, "AtualizarInfoUau")
        Dim smbUau As ServiceModel.Description.ServiceDebugBehavior = AtualziarInfoUau.Description.Behaviors.Find(Of ServiceModel.Description.ServiceDebugBehavior)()
        If smbUau Is Nothing Then
            smbUau = New ServiceModel.Description.ServiceDebugBehavior()
            smbUau.IncludeExceptionDetailInFaults = True
            AtualziarInfoUau.Description.Behaviors.Add(smbUau)
        Else
            smbUau.IncludeExceptionDetailInFaults = True
        End If
        AtualziarInfoUau.Open(tempo)
        hosts.Add(AtualziarInfoUau)

        Dim netTcpBindingUauWeb As New System.ServiceModel.NetTcpBinding(SecurityMode.None)
        Dim hostAtualizarUauWeb As New ServiceHost(GetType(AtualizarUauWeb), New System.Uri("net.tcp://localhost:8733/GerModulosSvc/"))
        hostAtualizarUauWeb.AddServiceEndpoint(GetType(IAtualizarUauWeb), netTcpBindingUauWeb, "AtualizarUauWeb")
        Dim smbRegUau As ServiceModel.Description.ServiceDebugBehavior = hostAtualizarUauWeb.Description.Behaviors.Find(Of ServiceModel.Description.ServiceDebugBehavior)()
        If smbRegUau Is Nothing Then
            smbRegUau = New ServiceModel.Description.ServiceDebugBehavior()
            smbRegUau.IncludeExceptionDetailInFaults = True
            hostAtualizarUauWeb.Description.Behaviors.Add(smbRegUau)
        Else
            smbRegUau.IncludeExceptionDetailInFaults = True
        End If
        hostAtualizarUauWeb.Open(tempo)
        hosts.Add(hostAtualizarUauWeb)


        'Expoe o Interface que consulta os componentes do uau depois da instalação
        Dim hostExecutaSetupUAU As New ServiceHost(GetType(ExecutaSetupUAU), New System.Uri("net.tcp://localhost:8734/GerModulosSvc/"))
        ' Reuses the binding built for port 8731, so this host shares its 10-minute timeouts;
        ' changing that binding affects three hosts.
        hostExecutaSetupUAU.AddServiceEndpoint(GetType(IExecutaSetupUAU), netTcpBindingRegUauComp, "ExecutaSetupUAU")
        Dim smbExecutaSetupUAU As ServiceModel.Description.ServiceDebugBehavior = hostExecutaSetupUAU.Description.Behaviors.Find(Of ServiceModel.Description.ServiceDebugBehavior)()
        If smbExecutaSetupUAU Is Nothing Then
            smbExecutaSetupUAU = New ServiceModel.Description.ServiceDebugBehavior()
            smbExecutaSetupUAU.IncludeExceptionDetailInFaults = True
            hostExecutaSetupUAU.Description.Behaviors.Add(smbExecutaSetupUAU)
        Else
            smbExecutaSetupUAU.IncludeExceptionDetailInFaults = True
        End If
        hostExecutaSetupUAU.Open(tempo)
        hosts.Add(hostExecutaSetupUAU)

        'Interface para manipulação da inicialização dos serviços windows
        Dim GerServiconWind As New ServiceHost(GetType(GerenciarServicosWindows), New System.Uri("net.tcp://localhost:8735/GerModulosSvc/"))
        ' Also reuses the 8731 binding and its timeouts.
        GerServiconWind.AddServiceEndpoint(GetType(IGerenciarServicosWindows), netTcpBindingRegUauComp, "GerServicoWindows")
        Dim smbGerServiconWind As ServiceModel.Description.ServiceDebugBehavior = GerServiconWind.Description.Behaviors.Find(Of ServiceModel.Description.ServiceDebugBehavior)()
        If smbGerServiconWind Is Nothing Then
            smbGerServiconWind = New ServiceModel.Description.ServiceDebugBehavior()
            smbGerServiconWind.IncludeExceptionDetailInFaults = True
            GerServiconWind.Description.Behaviors.Add(smbGerServiconWind)
        Else
            smbGerServiconWind.IncludeExceptionDetailInFaults = True
        End If
        GerServiconWind.Open(tempo)
        hosts.Add(GerServiconWind)


    End Sub

    Protected Overrides Sub OnStop()
        For Each host As ServiceHost In hosts
            ' Close on a faulted host throws, so a faulted host is aborted instead; Close waits
            ' for in-progress calls up to its default timeout.
            If host.State = CommunicationState.Faulted Then host.Abort() Else host.Close()
        Next
        ' Emptying the list keeps a later OnStart from finding closed hosts left over from this
        ' run.
        hosts.Clear()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not from finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base service is disposed even if disposing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <MTAThread()>
    <System.Diagnostics.DebuggerNonUserCode()>
    Shared Sub Main()
        ' Run registers the service with the Service Control Manager and blocks until it stops.
        ServiceBase.Run(New ServiceBase() {New GerModulosSvc})
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        '
        ' GerModulosSvc
        '
        Me.ServiceName = "GerModulosSvc"

    End Sub

End Class
