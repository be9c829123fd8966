' Calls a duplex WCF service over TCP on localhost port 8731 that registers components and copies
' files. CriarCanal must run first to build the channel, and it forwards callback events as
' AcaoExecutada and AcaoExecutada2. ExecutarRegistroAsync runs executarREgistro on a worker thread
' and pumps UI messages until iniciado is cleared. Errors from the registration call become
' ErroOcorrido notifications. copiarArquivo calls the service on the caller's thread with no error
' handling, so its exceptions reach the caller.
Imports System.ServiceModel
Imports System.Threading

''' <summary>
''' The contract and operation Name values are the names on the wire. The service must match
''' "IRegUAUComp" and "RegistraComponentesUAU", not the VB names.
''' </summary>
<ServiceContract(Name:="IRegUAUComp", CallbackContract:=GetType(IWCFClientCallback), SessionMode:=SessionMode.Required)> _
Public Interface IRegDRADEVIOComp

    <OperationContract(Name:="RegistraComponentesUAU")> _
    Function RegistraComponentesDRADEVIO(ByVal Parametros As String) As String

    <OperationContract()> _
    Sub CopiarArquivo(ByVal caminhoarquivo As String)
End Interface

Public Class WcfRegCompsClient

    Dim REgistradorDRADEVIO As IRegDRADEVIOComp
    Dim FabricaCanal As DuplexChannelFactory(Of IRegDRADEVIOComp)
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
    Public Function CriarCanal() As String
        Dim Registrador As New GerModulosCallBack
        AddHandler Registrador.EventoOcorrido, AddressOf Me.NotificaAcao
        AddHandler Registrador.EventoOcorrido2, AddressOf Me.NotificaAcao2
        Dim Binding As New NetTcpBinding(SecurityMode.None)
        ' TimeSpan(0, 30, 0) is 30 minutes, shorter than the 1 hour 30 used by the other two
        ' clients.
        Binding.ReceiveTimeout = New TimeSpan(0, 30, 0)
        Binding.SendTimeout = New TimeSpan(0, 30, 0)

        Dim C As New DuplexChannelFactory(Of IRegDRADEVIOComp)(Registrador, Binding, New EndpointAddress("net.tcp://localhost:8731/GerModulosSvc/RegUAUComp"))
        ' A repeated call aborts the factory being replaced.
        If FabricaCanal IsNot Nothing Then FabricaCanal.Abort()
        FabricaCanal = C
        REgistradorDRADEVIO = C.CreateChannel
        Return ""

    End Function
    Public Sub ExecutarRegistroAsync()
        Try
            Dim trd As New Thread(AddressOf executarREgistro)
            trd.Name = "RegistrarComponentesDRADEVIO"
            iniciado = True
            trd.Start()
            Dim i As Integer = 0

            ' Busy-waits with DoEvents until the worker's Finally clears iniciado.
            While iniciado
                i += 1
                Application.DoEvents()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub executarREgistro()
        Try
            ' The returned string is not read. Results arrive only through events.
            REgistradorDRADEVIO.RegistraComponentesDRADEVIO(Parametros)
        Catch ex1 As EndpointNotFoundException
            Dim msg As String = "Não foi possível conectar ao serviço, verifique se o serviço do windows ""DRADEVIOGerModulos"" está iniciado e se possui permissões suficientes."
            Dim acao As New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, msg + ControlChars.CrLf + ex1.Message.Trim)
            RaiseEvent AcaoExecutada2(acao)
        Catch ex As Exception
            RaiseEvent AcaoExecutada2(New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, ex.Message.Trim))
        Finally
            iniciado = False
        End Try
    End Sub
    Public Sub copiarArquivo(ByVal Arquivo As String)
        ' Uses the same channel and session as the registration, so CriarCanal must have run.
        REgistradorDRADEVIO.CopiarArquivo(Arquivo)
    End Sub
    Sub New(ByVal ParametrosGerModulos As String)
        Parametros = ParametrosGerModulos
    End Sub

End Class
