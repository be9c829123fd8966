' Builds duplex net.tcp channels to two services on the local machine and forwards update requests
' through them. The GerModuloSVC creator feeds IniciarAtualizacao and ObterResultadoAtualizacao,
' and the MonitorUAUSvc creator feeds AtualizarGerModulosSVC. Each creator swaps in a new channel
' and aborts the factory it held before. Errors from the calls reach the caller unchanged.
Imports System.ServiceModel

''' <summary>
''' Client for two local net.tcp services. Call the matching CriarCanal method before any
''' operation, or the channel field is Nothing.
''' </summary>
Public Class WcfAtualizarUauWebClient


    ''' <summary>
    ''' Proxy for the update service on port 8733; each CriarCanalComunicacaoGerModuloSVC call
    ''' replaces it.
    ''' </summary>
    Private AtualizadorUauWeb As IAtualizarUauWeb

    ''' <summary>
    ''' Kept only so that the next channel creation can abort it, and aborting it also tears down
    ''' the channel it produced.
    ''' </summary>
    Private FabricaUauWeb As DuplexChannelFactory(Of IAtualizarUauWeb)

    Private AtualizadorGermodulos As IAtualizadorGerModulosSvc

    Private FabricaGermodulos As DuplexChannelFactory(Of IAtualizadorGerModulosSvc)


    Private Parametros As String

    Private ArquivoSVC() As String

    Private dirFisico() As String
    Private dirVirtual() As String
    Private versaoWS() As String
    Private poolApp() As String

    Private sitesArray As PortalUAU_WS


    Public Function CriarCanalComunicacaoGerModuloSVC() As String

        Try
            Dim GerModulosEvento As New GerModulosCallBack

            Dim bindingGerModulosSVC As New NetTcpBinding(SecurityMode.None)

            ' 1 hour 30 minutes in each direction, so neither a long update call nor an idle
            ' session hits the much shorter default timeouts.
            bindingGerModulosSVC.ReceiveTimeout = (New TimeSpan(1, 30, 0))
            bindingGerModulosSVC.SendTimeout = (New TimeSpan(1, 30, 0))

            Dim servicoDuplex As DuplexChannelFactory(Of IAtualizarUauWeb) = New DuplexChannelFactory(Of IAtualizarUauWeb)(GerModulosEvento, bindingGerModulosSVC, _
            New EndpointAddress("net.tcp://localhost:8733/GerModulosSvc/AtualizarUauWeb"))


            ' Creating the channel does not connect. The connection opens on the first call, so an
            ' absent service fails there, not here.
            AtualizadorUauWeb = servicoDuplex.CreateChannel()
            ' The old factory is aborted only after the new channel exists, so a failure above
            ' leaves the previous channel in place.
            If FabricaUauWeb IsNot Nothing Then FabricaUauWeb.Abort()
            FabricaUauWeb = servicoDuplex


            ' Always empty on success; failures come out as exceptions instead.
            Return ""
        Catch ex As Exception


            ' Rethrows with the original stack trace, so callers see the WCF exception itself.
            Throw

        End Try

    End Function

    Public Function CriarCanalComunicacaoMonitorUAUSvc() As String

        Try
            Dim GerModulosEvento As New GerModulosCallBack

            Dim bindingGerModulosSVC As New NetTcpBinding(SecurityMode.None)

            bindingGerModulosSVC.ReceiveTimeout = (New TimeSpan(1, 30, 0))
            bindingGerModulosSVC.SendTimeout = (New TimeSpan(1, 30, 0))

            ' The same timeouts apply to this channel. Its endpoint belongs to a different local
            ' service than the one above.
            Dim servicoDuplex As DuplexChannelFactory(Of IAtualizadorGerModulosSvc) = New DuplexChannelFactory(Of IAtualizadorGerModulosSvc)(GerModulosEvento, bindingGerModulosSVC, _
            New EndpointAddress("net.tcp://localhost:8736/MonitorUAUsvc/AtualizadorGerModulosSvc"))


            AtualizadorGermodulos = servicoDuplex.CreateChannel()
            If FabricaGermodulos IsNot Nothing Then FabricaGermodulos.Abort()
            FabricaGermodulos = servicoDuplex


            Return ""
        Catch ex As Exception


            Throw

        End Try

    End Function


    ''' <summary>
    ''' Passes the four arrays straight to the service; the call blocks until the service replies or
    ''' the 90-minute send timeout runs out.
    ''' </summary>
    Public Function IniciarAtualizacao(ByVal dirFisico() As String, ByVal dirVirtual() As String, ByVal versaoWs() As String, ByVal poolApp() As String) As String

        Try
            Dim Resultado As String = AtualizadorUauWeb.IniciarAtualizacao(dirFisico, dirVirtual, versaoWs, poolApp)
            Return Resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Queries the service over the current channel; once the channel is recreated, this call runs
    ''' in a new session.
    ''' </summary>
    Public Function ObterResultadoAtualizacao() As String

        Try
            Dim Resultado As String = AtualizadorUauWeb.ObterResultadoAtualizacao()
            Return Resultado
        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Function AtualizarGerModulosSVC(ByVal Parametro() As String) As Boolean

        Try
            ' The Boolean reply passes through a String and back: True becomes "True" and converts
            ' back to True.
            Dim Resultado As String = AtualizadorGermodulos.AtualizarGerModulos(Parametro)
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub New()

    End Sub

    Public Sub New(ByVal ParametrosGerModulos As String)

        Parametros = ParametrosGerModulos

    End Sub

    Public Sub New(ByVal ParametrosGerModulos As String())

        ArquivoSVC = ParametrosGerModulos

    End Sub

    ''' <summary>
    ''' Only stores the arrays; IniciarAtualizacao takes its own arguments and does not read these
    ''' fields.
    ''' </summary>
    Public Sub New(ByVal diretorioFisico() As String, ByVal diretorioVirtual() As String, _
        ByVal versaoWebServices() As String, ByVal poolAplicativo() As String)

        dirFisico = diretorioFisico
        dirVirtual = diretorioVirtual
        versaoWS = versaoWebServices
        poolApp = poolAplicativo

    End Sub

    Public Sub New(ByVal sites As PortalUAU_WS)

        sitesArray = sites
    End Sub

End Class
