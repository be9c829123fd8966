' Sends one JSON request per TCP connection to a service on the local host and returns the entire
' raw reply. The port comes from the app setting `PortaParcelasTempProxy`, defaulting to 8900, and
' `SelectPort` can replace it with a value read from an environment variable. `Host` and `Port`
' are shared, so a `SelectPort` call changes the target of every later `SendRequest` in the
' process.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.IO

Public Class SocketClient
    Public Shared Host As String = "127.0.0.1"
    ''' <summary>
    ''' `CInt` on a non-numeric setting throws while the class's shared fields are initialised.
    ''' </summary>
    Public Shared Port As Integer = CInt(If(System.Configuration.ConfigurationManager.AppSettings("PortaParcelasTempProxy"), "8900"))
    Friend Const MinPort As Integer = 8900
    Friend Const MaxPort As Integer = 65535
    Public Shared ProcessID As Integer = 0

    ''' <summary>
    ''' Shape of the server reply: an outcome flag, an error message and the payload as a string.
    ''' </summary>
    Public Class ResultAction
        Public Property Success As Boolean
        Public Property Message As String
        Public Property Body As String
    End Class

    ''' <summary>
    ''' `AutoFlush` pushes the request line out before reading starts. `ReadToEnd` then blocks until
    ''' the server closes the connection, so the server must close after it replies.
    ''' </summary>
    Public Shared Function SendRequest(methodIndex As Int32, model As Object, Optional modelIndex As Int32 = 1) As String
        Using client As TcpClient = New TcpClient(Host, Port)
            Using stream As Stream = client.GetStream()
                Using Writer As New StreamWriter(stream, Encoding.UTF8)
                    Writer.AutoFlush = True
                    Using Reader As New StreamReader(stream, Encoding.UTF8)
                        Dim Request As New RequestDto
                        Request.modelIndex = modelIndex
                        Request.methodIndex = methodIndex
                        ' The model is serialized twice: first into `parameter` as a string, then
                        ' again inside the outer `RequestDto` JSON.
                        Request.parameter = Newtonsoft.Json.JsonConvert.SerializeObject(model)
                        Writer.WriteLine(Newtonsoft.Json.JsonConvert.SerializeObject(Request))
                        Return Reader.ReadToEnd
                    End Using
                End Using
            End Using
        End Using
    End Function

    Public Shared Sub SelectPort(variableName As String)
        If Not HttpListener.IsSupported Then
            Throw New NotSupportedException("HTTP Listener não é suportado neste sistema.")
        End If

        Dim filename = $"{variableName}.txt"
        Dim ValuePort = ""

        ' Aguarda até 15 segundos para a variável de ambiente estar disponível (para não precisar envirar screen ao iniciar o proUAU, e também para funcionar com o IIS, pois todas as threads rodam no mesmo processo e compartilha variáveis de ambiente)
        Dim startTime = DateTime.Now
        ' Polls once per second and gives up after about 15 seconds, then reads the variable one
        ' more time below.
        While String.IsNullOrEmpty(Environment.GetEnvironmentVariable(variableName))
            Thread.Sleep(1000) ' Espera 1 segundo antes de verificar novamente
            If startTime.AddSeconds(15) <= DateTime.Now Then
                Exit While
            End If
        End While

        If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable(variableName)) Then
            ValuePort = Environment.GetEnvironmentVariable(variableName)
        End If

        If String.IsNullOrEmpty(ValuePort) Then
            Throw New Exception($"Controle de instância {variableName} não encontrado.")
        Else
            ' `Int32.Parse` throws on a non-numeric value. The variable is cleared after reading,
            ' so the next caller has to wait for a fresh value.
            Port = Int32.Parse(ValuePort)
            Environment.SetEnvironmentVariable(variableName, "")
        End If
    End Sub

End Class
