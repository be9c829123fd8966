' Asks a duplex WCF service over TCP on localhost port 8734 to run a setup with one parameter
' string. It mirrors the other service clients. CriarCanal must be called first to build the
' channel, and it forwards the callback events as AcaoExecutada and AcaoExecutada2.
' ExecutarInstalacaoAsync runs executarInstalacao on a worker thread and pumps UI messages until
' iniciado is cleared. executarInstalacao can also be called directly and blocks the calling
' thread. In both paths, call failures become ErroOcorrido notifications instead of exceptions.
Imports System.ServiceModel
Imports System.Threading

''' <summary>
''' Name sets the contract name used on the wire, so the service must expose "IExecutaSetupUAU" and
''' not the VB interface name.
''' </summary>
<ServiceContract(Name:="IExecutaSetupUAU", CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)> _
Public Interface IExecutaSetupDRADEVIO

    <OperationContract()> _
    Function InstalarSetup(ByVal Parametros As String) As Boolean
End Interface


Public Class WcfExecutaSetupDRADEVIOClient

    Dim REgistradorDRADEVIO As IExecutaSetupDRADEVIO
    Dim FabricaCanal As DuplexChannelFactory(Of IExecutaSetupDRADEVIO)
    Dim Parametros As String
    Dim iniciado As Boolean = False
    Event AcaoExecutada(ByVal Acao As String)
    Event AcaoExecutada2(ByVal Acao As AcaoDetalhes)
    Public Sub NotificaAcao(ByVal Acao As String)
        RaiseEvent AcaoExecutada(Acao)
    End Sub
    Public Sub NotificaAcao2(ByVal Acao As AcaoDetalhes)
        RaiseEvent AcaoExecutada2(Acao)
    End Sub
    ''' <summary>
    ''' The string is stored and sent unchanged on each installation call.
    ''' </summary>
    Sub New(ByVal ParametrosGerModulos As String)
        Parametros = ParametrosGerModulos
    End Sub

    Public Function CriarCanal() As String
        Dim Registrador As New GerModulosCallBack
        AddHandler Registrador.EventoOcorrido, AddressOf Me.NotificaAcao
        AddHandler Registrador.EventoOcorrido2, AddressOf Me.NotificaAcao2
        Dim Binding As New NetTcpBinding(SecurityMode.None)
        ' 1 hour 30 minutes for both directions.
        Binding.ReceiveTimeout = New TimeSpan(1, 30, 0)
        Binding.SendTimeout = New TimeSpan(1, 30, 0)

        Dim C As New DuplexChannelFactory(Of IExecutaSetupDRADEVIO)(Registrador, Binding, New EndpointAddress("net.tcp://localhost:8734/GerModulosSvc/ExecutaSetupUAU"))
        ' A repeated CriarCanal aborts the previous factory before replacing it.
        If FabricaCanal IsNot Nothing Then FabricaCanal.Abort()
        FabricaCanal = C
        REgistradorDRADEVIO = C.CreateChannel
        Return ""

    End Function


    Public Sub ExecutarInstalacaoAsync()
        Try
            Dim trd As New Thread(AddressOf executarInstalacao)
            trd.Name = "InstalarSetupDRADEVIO"
            iniciado = True
            trd.Start()
            Dim i As Integer = 0

            ' Ends only when executarInstalacao reaches its Finally. An exception thrown there
            ' before the Try would leave this loop running.
            While iniciado
                i += 1
                Application.DoEvents()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub executarInstalacao()
        Try
            ' The Boolean result is not read. Outcome reaches the caller only through callback or
            ' error events.
            REgistradorDRADEVIO.InstalarSetup(Parametros)
        Catch ex1 As EndpointNotFoundException
            Dim msg As String = "Não foi possível conectar ao serviço, verifique se o serviço do windows ""DRADEVIOGerModulos"" está iniciado e se possui permissões suficientes."
            Dim acao As New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, msg + ControlChars.CrLf + ex1.Message.Trim)
            RaiseEvent AcaoExecutada2(acao)
        Catch ex As Exception
            RaiseEvent AcaoExecutada2(New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, ex.Message.Trim))
        Finally
            ' Runs on success and on every caught error, which releases the waiting loop.
            iniciado = False
        End Try
    End Sub
End Class
