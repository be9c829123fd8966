Imports System.ServiceModel
Imports UAUWeb_Configurador.PortalUauWebSite

''' <summary>
''' Wraps two duplex net.tcp proxies. Each Criar method must run before the calls that use its
''' proxy; until then that field is Nothing.
''' </summary>
Public Class WcfAtualizarUauWebClient

    Private AtualizadorUauWeb As IAtualizarUauWeb
    Private AtualizadorGermodulos As IAtualizadorGerModulosSvc
    Private FabricaUauWeb As DuplexChannelFactory(Of IAtualizarUauWeb)
    Private FabricaGermodulos As DuplexChannelFactory(Of IAtualizadorGerModulosSvc)
    Private Parametros As String, ArquivoSVC() As String
    Private dirFisico() As String
    Private dirVirtual() As String
    Private versaoWS() As String
    Private poolApp() As String
    Private sitesArray As PortalUAU_WS

    ''' <summary>
    ''' Aqui criamos o canal de comunicação proxy com o serviço GerModulos
    ''' </summary>
    ''' <remarks></remarks>
    Public Function CriarCanalComunicacaoGerModuloSVC() As String
        Try
            Dim callBack As New GerModulosCallBack
            Dim Tcp As New NetTcpBinding(SecurityMode.None)

            ' Both timeouts are 1 hour 30 minutes. The send timeout bounds how long a call such as
            ' IniciarAtualizacao waits for the service's reply.
            Tcp.ReceiveTimeout = New TimeSpan(1, 30, 0)
            Tcp.SendTimeout = New TimeSpan(1, 30, 0)
            ' The address must match the endpoint the update service listens on.
            Dim canal As New DuplexChannelFactory(Of IAtualizarUauWeb)(callBack, Tcp, New EndpointAddress("net.tcp://localhost:8733/GerModulosSvc/AtualizarUauWeb"))
            AtualizadorUauWeb = canal.CreateChannel
            If FabricaUauWeb IsNot Nothing Then FabricaUauWeb.Abort()
            FabricaUauWeb = canal
            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Aqui criamos o canal de comunicação proxy com o serviço Monitor.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function CriarCanalComunicacaoMonitorUAUSvc() As String
        Try
            Dim callBack As New GerModulosCallBack
            Dim Tcp As New NetTcpBinding(SecurityMode.None)

            Tcp.ReceiveTimeout = New TimeSpan(1, 30, 0)
            Tcp.SendTimeout = New TimeSpan(1, 30, 0)
            Dim canal As New DuplexChannelFactory(Of IAtualizadorGerModulosSvc)(callBack, Tcp, New EndpointAddress("net.tcp://localhost:8736/MonitorUAUsvc/AtualizadorGerModulosSvc"))
            AtualizadorGermodulos = canal.CreateChannel
            If FabricaGermodulos IsNot Nothing Then FabricaGermodulos.Abort()
            FabricaGermodulos = canal
            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Iniciar atualização do Portal UAU_WS.
    ''' </summary>
    ''' <param name="dirFisico"></param>
    ''' <param name="dirVirtual"></param>
    ''' <param name="versaoWs"></param>
    ''' <param name="poolApp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IniciarAtualizacao(ByVal dirFisico() As String, ByVal dirVirtual() As String, ByVal versaoWs() As String, ByVal poolApp() As String) As String
        Try
            ' Blocks until the service replies or the send timeout elapses.
            Dim resultado As String = AtualizadorUauWeb.IniciarAtualizacao(dirFisico, dirVirtual, versaoWs, poolApp)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obter o resultado da atualização do UauWeb.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObterResultadoAtualizacao() As String
        Try
            Dim resultado As String = AtualizadorUauWeb.ObterResultadoAtualizacao
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Aqui tentamos comunicar com o serviço enviando uma mensagem para ele...
    ''' </summary>
    ''' <remarks></remarks>
    Public Function AtualizarGerModulosSVC(ByVal Parametro() As String) As Boolean
        Try
            ' The service's string reply is converted to Boolean on return: "True" or "False"
            ' convert, and any other text throws InvalidCastException.
            Dim Resposta As String = AtualizadorGermodulos.AtualizarGerModulos(Parametro)
            Return Resposta
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub New()

    End Sub

    Public Sub New(ByVal ParametrosGerModulos As String)
        Me.Parametros = ParametrosGerModulos
    End Sub

    Public Sub New(ByVal ParametrosGerModulos() As String)
        Me.ArquivoSVC = ParametrosGerModulos
    End Sub

    Public Sub New(ByVal diretorioFisico() As String, ByVal diretorioVirtual() As String, ByVal versaoWebServices() As String, ByVal poolAplicativo() As String)
        Me.dirFisico = diretorioFisico
        Me.dirVirtual = diretorioVirtual
        Me.versaoWS = versaoWebServices
        Me.poolApp = poolAplicativo
    End Sub

    Public Sub New(ByVal sites As PortalUAU_WS)
        Me.sitesArray = sites
    End Sub

End Class
