Imports System.Net.Sockets
Imports System.Threading

' The tests change the current folder and the services listen on fixed ports: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Where the built programs stand, and how the tests start them: the services under mono-service,
''' the WinForms programs on an X display (an Xvfb of our own when there is none).
''' </summary>
Public Module Programas
    Public ReadOnly Raiz As String = AcharRaiz()
    Public ReadOnly Configuracao As String = If(Path.GetDirectoryName(GetType(Programas).Assembly.Location).Replace("\", "/").Contains("/bin/Release"), "Release", "Debug")
    Private xvfb As Process

    Private Function AcharRaiz() As String
        Dim pasta As New DirectoryInfo(Path.GetDirectoryName(GetType(Programas).Assembly.Location))
        While Not File.Exists(Path.Combine(pasta.FullName, "Backend.sln"))
            pasta = pasta.Parent
        End While
        Return pasta.FullName
    End Function

    ''' <summary>
    ''' The configurator's assembly and its libraries are loaded from its own output folder, where the build
    ''' put them (the test project references only the configurator itself).
    ''' </summary>
    Public Sub CarregarDoConfigurador()
        Static feito As Boolean
        If feito Then Return
        feito = True
        AddHandler AppDomain.CurrentDomain.AssemblyResolve,
            Function(s, e)
                Dim arquivo = Path.Combine(Saida("UAUWebConfigurador"), New Reflection.AssemblyName(e.Name).Name)
                For Each extensao In {".dll", ".exe"}
                    If File.Exists(arquivo & extensao) Then Return Reflection.Assembly.LoadFrom(arquivo & extensao)
                Next
                Return Nothing
            End Function
    End Sub

    ''' <summary>The output folder of a part, built in the tests' own configuration.</summary>
    Public Function Saida(parte As String) As String
        Return Path.Combine(Raiz, "src", parte, "bin", Configuracao)
    End Function

    ''' <summary>A new folder under the temporary one, deleted when the tests end.</summary>
    Public Function PastaTemporaria() As String
        Dim pasta = Path.Combine(Path.GetTempPath(), "programas-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pasta)
        AddHandler AppDomain.CurrentDomain.ProcessExit,
            Sub()
                Try
                    Directory.Delete(pasta, True)
                Catch ex As IOException
                End Try
            End Sub
        Return pasta
    End Function

    Public Sub GarantirTela()
        If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("DISPLAY")) Then Return
        Dim n = Enumerable.Range(90, 60).First(Function(i) Not File.Exists("/tmp/.X" & i & "-lock"))
        xvfb = Process.Start(New ProcessStartInfo("Xvfb", ":" & n & " -nolisten tcp") With {.UseShellExecute = False})
        AddHandler AppDomain.CurrentDomain.ProcessExit,
            Sub()
                If Not xvfb.HasExited Then xvfb.Kill()
                ' A killed Xvfb leaves its lock and socket behind.
                File.Delete("/tmp/.X" & n & "-lock")
                File.Delete("/tmp/.X11-unix/X" & n)
            End Sub
        Environment.SetEnvironmentVariable("DISPLAY", ":" & n)
        For i = 1 To 100
            If File.Exists("/tmp/.X11-unix/X" & n) Then Exit For
            Thread.Sleep(100)
        Next
    End Sub

    ''' <summary>Runs a program with mono in a folder and returns what it wrote; it is ended after the time given, or
    ''' as soon as <paramref name="ate"/> holds or it has written <paramref name="ateEscrever"/>.</summary>
    Public Function Rodar(pasta As String, programa As String, argumentos As String, Optional segundos As Integer = 60, Optional caminho As String = Nothing, Optional ate As Func(Of Boolean) = Nothing, Optional ateEscrever As String = Nothing) As String
        Dim info As New ProcessStartInfo("mono", """" & programa & """ " & argumentos) With {
            .UseShellExecute = False, .WorkingDirectory = pasta, .RedirectStandardOutput = True, .RedirectStandardError = True}
        If caminho IsNot Nothing Then info.EnvironmentVariables("PATH") = caminho & ":" & Environment.GetEnvironmentVariable("PATH")
        Dim saidaTexto As New Text.StringBuilder
        Using processo As New Process With {.StartInfo = info}
            AddHandler processo.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then SyncLock saidaTexto : saidaTexto.AppendLine(e.Data) : End SyncLock
            AddHandler processo.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing Then SyncLock saidaTexto : saidaTexto.AppendLine(e.Data) : End SyncLock
            processo.Start()
            processo.BeginOutputReadLine()
            processo.BeginErrorReadLine()
            Dim escreveu = Function()
                               SyncLock saidaTexto
                                   Return ateEscrever IsNot Nothing AndAlso saidaTexto.ToString().Contains(ateEscrever)
                               End SyncLock
                           End Function
            Dim fim = DateTime.Now.AddSeconds(segundos)
            Do Until processo.WaitForExit(500) OrElse DateTime.Now > fim OrElse (ate IsNot Nothing AndAlso ate()) OrElse escreveu()
            Loop
            If Not processo.HasExited Then processo.Kill()
            processo.WaitForExit()
        End Using
        SyncLock saidaTexto
            Return saidaTexto.ToString()
        End SyncLock
    End Function

    ''' <summary>Waits until something listens on the port.</summary>
    Public Sub EsperarPorta(porta As Integer)
        For i = 1 To 200
            Try
                Using cliente As New TcpClient("127.0.0.1", porta)
                    Return
                End Using
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException("nothing listens on port " & porta)
    End Sub
End Module

''' <summary>A service started with mono-service --debug (in the foreground) from its output folder, ended on Dispose.</summary>
Public Class Servico
    Implements IDisposable
    Private ReadOnly processo As Process
    Private ReadOnly trava As String

    Public Sub New(parte As String, exe As String, porta As Integer)
        Dim pasta = Saida(parte)
        trava = Path.Combine(Path.GetTempPath(), exe & "-" & Guid.NewGuid().ToString("N") & ".lock")
        Dim info As New ProcessStartInfo("mono-service", "--debug -l:" & trava & " " & exe) With {
            .UseShellExecute = False, .WorkingDirectory = pasta, .RedirectStandardOutput = True, .RedirectStandardError = True}
        info.EnvironmentVariables("MONO_PATH") = pasta
        processo = Process.Start(info)
        processo.BeginOutputReadLine()
        processo.BeginErrorReadLine()
        EsperarPorta(porta)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not processo.HasExited Then processo.Kill()
        processo.WaitForExit()
        File.Delete(trava)
    End Sub
End Class
