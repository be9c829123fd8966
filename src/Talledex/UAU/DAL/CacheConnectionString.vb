Namespace UAU.DAL
    ''' <summary>
    ''' What UAUADODBUtil keeps between calls: the shared connection, the connection string already
    ''' worked out and the UauBD.ini values read, so each is looked up once per process.
    ''' </summary>
    Friend NotInheritable Class CacheConnectionString
        Friend Shared _cnuau As UAUADODB.Connection
        Friend Shared CacheStringConexao As String = ""
        Friend Shared StringConexaoUAU As String = ""
    End Class
End Namespace
