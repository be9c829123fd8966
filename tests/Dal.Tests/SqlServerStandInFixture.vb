' Starts the SQL Server stand-in (stubs/SqlServerStandIn) on a free port and points the DAL's
' connection settings (appSettings UAUConnection and UauRolePass) at it.
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

Public NotInheritable Class SqlServerStandInFixture
    Implements IDisposable

    ''' <summary>
    ''' The server process, killed on Dispose.
    ''' </summary>
    Private ReadOnly _server As Process
    ''' <summary>
    ''' A temporary folder, unique by its GUID, that holds the database file and is deleted on
    ''' Dispose.
    ''' </summary>
    Private ReadOnly _folder As String
    Public ReadOnly ConnectionString As String

    Public Sub New()
        ' Walks up from the test assembly's folder to the first folder holding Backend.sln, then
        ' builds the server executable's path from there.
        Dim root As String = Path.GetDirectoryName(GetType(SqlServerStandInFixture).Assembly.Location)
        While root IsNot Nothing AndAlso Not File.Exists(Path.Combine(root, "Backend.sln"))
            root = Path.GetDirectoryName(root)
        End While
        If root Is Nothing Then Throw New InvalidOperationException("Backend.sln not found above the test assembly.")
        Dim exe As String = Path.Combine(root, "stubs", "SqlServerStandIn", "bin", "Release", "SqlServerStandIn.exe")

        _folder = Path.Combine(Path.GetTempPath(), "standin-dal-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(_folder)
        ' Listening on port 0 makes the system pick a free port, which is read and then released
        ' for the server.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()

        _server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ --port " & port & " --database """ & Path.Combine(_folder, "db.sqlite") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' ReadLine blocks until the server's first line, so the constructor returns only after it
        ' reports "listening". Otherwise the exception carries its standard error.
        Dim line As String = _server.StandardOutput.ReadLine()
        If line Is Nothing OrElse Not line.StartsWith("listening") Then Throw New InvalidOperationException("stand-in did not start: " & _server.StandardError.ReadToEnd())
        ' From here on, standard error is drained asynchronously so the redirected pipe cannot
        ' fill.
        _server.BeginErrorReadLine()
        ' With Pooling=false, each Execute or Scalar gets a real connection that closes with its
        ' Using block.
        ConnectionString = "Data Source=127.0.0.1," & port & ";Initial Catalog=UAU;User ID=uau;Password=123;Encrypt=false;Pooling=false"

        ' The tests run inside the runner's process (-noappdomain), whose .config is the one
        ' ConfigurationManager reads; mono builds AppSettings afresh from that cached Configuration
        ' on every read, so the keys the DAL looks up are added to it.
        Dim system As Object = GetType(ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim configuration As Configuration = CType(system.GetType().GetProperty("Configuration", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(system), Configuration)
        ' Old values are removed first so each key ends with just the value added below.
        For Each key As String In {"UAUConnection", "UauRolePass"}
            configuration.AppSettings.Settings.Remove(key)
        Next
        configuration.AppSettings.Settings.Add("UAUConnection", ConnectionString)
        configuration.AppSettings.Settings.Add("UauRolePass", "senha")
    End Sub

    ''' <summary>
    ''' Runs the text without reading results; one text may hold several statements, as the tests'
    ''' inserts do.
    ''' </summary>
    Public Sub Execute(ByVal sql As String)
        Using c As New SqlClient.SqlConnection(ConnectionString)
            c.Open()
            Using cmd As New SqlClient.SqlCommand(sql, c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when no row matches.
    ''' </summary>
    Public Function Scalar(ByVal sql As String) As Object
        Using c As New SqlClient.SqlConnection(ConnectionString)
            c.Open()
            Using cmd As New SqlClient.SqlCommand(sql, c)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Errors from a process that is already gone, or from a folder still in use, are caught so
    ''' Dispose does not throw.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not _server.HasExited Then _server.Kill()
            _server.WaitForExit(5000)
        Catch ex As InvalidOperationException
        End Try
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub
End Class

''' <summary>
''' xUnit creates one fixture for all classes marked with this collection name and disposes it after
''' their last test.
''' </summary>
<CollectionDefinition("SqlServerStandIn")>
Public NotInheritable Class SqlServerStandInCollection
    Implements ICollectionFixture(Of SqlServerStandInFixture)
End Class
