' Starts the SQL Server stand-in (stubs/SqlServerStandIn) with the product's tables (078's Schema.sql) on a
' free port, and points the data layer's settings (appSettings UAUConnection, UauRolePass and ConnStringUtilizar, as the site's Web.config sets them) at it.
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

Public NotInheritable Class BancoFixture
    Implements IDisposable

    Private ReadOnly _servidor As Process
    Private ReadOnly _pasta As String
    Public ReadOnly Conexao As String

    Public Sub New()
        Dim raiz As String = Path.GetDirectoryName(GetType(BancoFixture).Assembly.Location)
        While raiz IsNot Nothing AndAlso Not File.Exists(Path.Combine(raiz, "Backend.sln"))
            raiz = Path.GetDirectoryName(raiz)
        End While
        If raiz Is Nothing Then Throw New InvalidOperationException("Backend.sln not found above the test assembly.")

        _pasta = Path.Combine(Path.GetTempPath(), "standin-comp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(_pasta)
        Dim sonda As New TcpListener(IPAddress.Loopback, 0)
        sonda.Start()
        Dim porta As Integer = CType(sonda.LocalEndpoint, IPEndPoint).Port
        sonda.Stop()

        Dim exe As String = Path.Combine(raiz, "stubs", "SqlServerStandIn", "bin", "Release", "SqlServerStandIn.exe")
        Dim schema As String = Path.Combine(raiz, "src", "Talledex.UAU.Repositorio", "Schema.sql")
        _servidor = Process.Start(New ProcessStartInfo("mono", $"""{exe}"" --port {porta} --schema ""{schema}"" --database ""{Path.Combine(_pasta, "uau.db")}""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim linha As String = _servidor.StandardOutput.ReadLine()
        If linha Is Nothing OrElse Not linha.StartsWith("listening") Then Throw New InvalidOperationException("stand-in did not start: " & _servidor.StandardError.ReadToEnd())
        _servidor.BeginErrorReadLine()
        Conexao = $"Data Source=127.0.0.1,{porta};Initial Catalog=UAU;User ID=uau;Password=123;Encrypt=false;Pooling=false"

        ' The tests run inside the runner's process (-noappdomain); the keys the data layer reads are
        ' added to the configuration it was loaded with.
        Dim sistema As Object = GetType(ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim configuracao As Configuration = CType(sistema.GetType().GetProperty("Configuration", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(sistema), Configuration)
        For Each chave As String In {"UAUConnection", "UauRolePass", "ConnStringUtilizar"}
            configuracao.AppSettings.Settings.Remove(chave)
        Next
        configuracao.AppSettings.Settings.Add("UAUConnection", Conexao)
        configuracao.AppSettings.Settings.Add("UauRolePass", "senha")
        configuracao.AppSettings.Settings.Add("ConnStringUtilizar", "0")
    End Sub

    Public Sub Executar(ByVal sql As String)
        Using c As New SqlClient.SqlConnection(Conexao)
            c.Open()
            Using cmd As New SqlClient.SqlCommand(sql, c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' The first column of the first row of sql, read on a connection of its own (outside the thread's transaction).
    Public Function Consultar(ByVal sql As String) As Object
        Using c As New SqlClient.SqlConnection(Conexao)
            c.Open()
            Using cmd As New SqlClient.SqlCommand(sql, c)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not _servidor.HasExited Then _servidor.Kill()
            _servidor.WaitForExit(5000)
        Catch ex As InvalidOperationException
        End Try
        Try
            Directory.Delete(_pasta, True)
        Catch ex As IOException
        End Try
    End Sub
End Class

<CollectionDefinition("Banco")>
Public NotInheritable Class BancoCollection
    Implements ICollectionFixture(Of BancoFixture)
End Class
