Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Starts the published UAUApi (out/UAUApi, made by build.sh) with the web host that stands in for
''' xsp4 (stubs/WebHost) on 127.0.0.1 and a free port, as the README does, and stops it when the
''' tests of the collection end.
''' </summary>
Public Class ApiFixture
    Implements IDisposable

    Private ReadOnly servidor As Process
    Public ReadOnly Property Cliente As HttpClient
    Public ReadOnly Property Site As String

    Public Sub New()
        Dim raiz = Path.GetDirectoryName(GetType(ApiFixture).Assembly.Location)
        While Not File.Exists(Path.Combine(raiz, "Backend.sln"))
            raiz = Path.GetDirectoryName(raiz.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Site = If(Environment.GetEnvironmentVariable("UAUAPI_SITE"), Path.Combine(raiz, "out", "UAUApi"))
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim porta = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()

        Dim host = Path.Combine(raiz, "stubs", "WebHost", "bin", "Release", "UauWebHost.exe")
        Dim inicio As New ProcessStartInfo("mono", $"""{host}"" --address 127.0.0.1 --port {porta} --root ""{Site}""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        servidor = Process.Start(inicio)
        servidor.BeginOutputReadLine()
        servidor.BeginErrorReadLine()

        Cliente = New HttpClient() With {.BaseAddress = New Uri($"http://127.0.0.1:{porta}/"), .Timeout = TimeSpan.FromMinutes(2)}
        Dim limite = DateTime.Now.AddSeconds(60)
        Do
            Try
                Using conexao As New TcpClient("127.0.0.1", porta)
                    Exit Do
                End Using
            Catch ex As SocketException
                If DateTime.Now > limite Then Throw New TimeoutException("the web host did not start", ex)
                Thread.Sleep(250)
            End Try
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Cliente.Dispose()
        If Not servidor.HasExited Then servidor.Kill()
        servidor.WaitForExit(10000)
    End Sub
End Class

<CollectionDefinition("Api")>
Public Class ApiCollection
    Implements ICollectionFixture(Of ApiFixture)
End Class
