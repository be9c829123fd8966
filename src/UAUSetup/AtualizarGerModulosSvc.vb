' Calls a duplex WCF service over a local named pipe to update modules from a list of source
' files. CriarCanal must run before either execute method, because it builds the channel they call
' through. It also wires a GerModulosCallBack whose two events are re-raised as AcaoExecutada and
' AcaoExecutada2. ExecutarRegistroAsync starts the call on a worker thread. It then pumps the
' Windows Forms message loop until the worker clears iniciado, so the caller blocks while the UI
' keeps repainting. Failures of the call are reported as ErroOcorrido notifications and are not
' thrown.
Imports System.ServiceModel
Imports System.Threading

<ServiceContract(CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)> _
Public Interface IAtualizadorGerModulosSvc
    <OperationContract()> _
    Function AtualizarGerModulos(ByVal ArquivosDeORigem() As String) As Boolean
End Interface


Public Class WcfAtualizadorGerModulosClient

    Dim REgistradorDRADEVIO As IAtualizadorGerModulosSvc
    Dim FabricaCanal As DuplexChannelFactory(Of IAtualizadorGerModulosSvc)
    Dim Parametros As String
    Dim arquivos() As String
    ''' <summary>
    ''' Set True just before the worker starts and cleared in the worker's Finally. That clearing
    ''' ends the wait loop.
    ''' </summary>
    Dim iniciado As Boolean = False
    Event AcaoExecutada(ByVal Acao As String)
    Event AcaoExecutada2(ByVal Acao As AcaoDetalhes)
    Public Sub NotificaAcao(ByVal Acao As String)
        RaiseEvent AcaoExecutada(Acao)
    End Sub
    Public Sub NotificaAcao2(ByVal Acao As AcaoDetalhes)
        RaiseEvent AcaoExecutada2(Acao)
    End Sub

    Public Function CriarCanal() As String
        Dim Registrador As New GerModulosCallBack
        AddHandler Registrador.EventoOcorrido, AddressOf Me.NotificaAcao
        AddHandler Registrador.EventoOcorrido2, AddressOf Me.NotificaAcao2
        Dim Binding As New NetNamedPipeBinding
        ' TimeSpan(1, 30, 0) is 1 hour 30 minutes, so a long update does not time out the session.
        Binding.ReceiveTimeout = New TimeSpan(1, 30, 0)
        Binding.SendTimeout = New TimeSpan(1, 30, 0)

        Dim C As New DuplexChannelFactory(Of IAtualizadorGerModulosSvc)(Registrador, Binding, New EndpointAddress("net.pipe://localhost/GerModulosSvc/AtualizarGerModulos"))
        ' A second CriarCanal call aborts the factory it replaces before building the new channel.
        If FabricaCanal IsNot Nothing Then FabricaCanal.Abort()
        FabricaCanal = C
        REgistradorDRADEVIO = C.CreateChannel
        Return ""

    End Function
    Public Sub ExecutarRegistroAsync()
        Try
            Dim trd As New Thread(AddressOf ExecutarRegistroInterno)
            trd.Name = ".."
            iniciado = True
            trd.Start()
            Dim i As Integer = 0

            ' Spins without sleeping. DoEvents lets queued UI messages run while the worker is
            ' busy.
            While iniciado
                i += 1
                Application.DoEvents()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub ExecutarRegistro()
        ExecutarRegistroInterno()
    End Sub
    Private Sub ExecutarRegistroInterno()
        Try
            ' Runs on the worker thread when started by ExecutarRegistroAsync, so the error events
            ' below are raised on that thread.
            REgistradorDRADEVIO.AtualizarGerModulos(arquivos)
        Catch ex1 As EndpointNotFoundException
            ' An unreachable endpoint gets an explanatory text in front of the exception message.
            ' Other exceptions pass on only their trimmed message.
            Dim msg As String = "Não foi possível conectar ao serviço, verifique se o serviço do windows ""DRADEVIOGerModulos"" está iniciado e se possui permissões suficientes."
            Dim acao As New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, msg + ControlChars.CrLf + ex1.Message.Trim)
            RaiseEvent AcaoExecutada2(acao)
        Catch ex As Exception
            RaiseEvent AcaoExecutada2(New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, ex.Message.Trim))
        Finally
            iniciado = False
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the given array, which is sent as is on each execution.
    ''' </summary>
    Sub New(ByVal ParametrosGerModulos() As String)
        arquivos = ParametrosGerModulos
    End Sub

End Class
