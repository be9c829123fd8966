' Wraps IIS administration through Microsoft.Web.Administration: checking that IIS is present,
' starting and stopping application pools, switching a pool's identity, and finding which pool
' serves a physical folder. Each method opens and disposes its own ServerManager, so no state is
' shared between calls. Most methods turn any exception into False or an empty string.
' RetornarPoolAppPorDiretorioFisico rethrows instead, and it depends on ObterHostName to choose
' the server it opens.
Imports Microsoft.Web.Administration
Imports System.Net
Imports System.Net.NetworkInformation
Public Class IIS
    ''' <summary>
    ''' Presence is judged only by reading version info of inetsrv\w3wp.exe under the System folder;
    ''' GetVersionInfo throws when the file is missing, and that exception becomes False.
    ''' </summary>
    Public Function IISInstalado() As Boolean

        Try
            Dim ret As Boolean = True

            Dim caminhoBaseIIS As String = String.Empty
            Dim infoIIS As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "inetsrv\w3wp.exe"))

            Return ret

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True also when the pool is already started; an unknown pool name or any failure
    ''' returns False.
    ''' </summary>
    Public Function StartAppPool(ByVal pool As String) As Boolean
        Try
            Dim ret As Boolean = True

            Using serverManager As ServerManager = New ServerManager()
                Dim appPool As ApplicationPool = serverManager.ApplicationPools(pool)

                If appPool IsNot Nothing Then
                    If appPool.State <> ObjectState.Started Then
                        appPool.Start()
                    End If
                Else
                    Return False
                End If

                Return ret
            End Using

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Mirror of StartAppPool: already stopped still gives True, an unknown pool or exception gives
    ''' False.
    ''' </summary>
    Public Function StopAppPool(ByVal pool As String) As Boolean
        Try
            Dim ret As Boolean = True

            Using serverManager As ServerManager = New ServerManager()
                Dim appPool As ApplicationPool = serverManager.ApplicationPools(pool)

                If appPool IsNot Nothing Then
                    If appPool.State <> ObjectState.Stopped Then
                        appPool.Stop()
                    End If
                Else
                    Return False
                End If

                Return ret
            End Using

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds a fully qualified name: host "srv01" with domain "corp.local" becomes
    ''' "srv01.corp.local". With no domain, EndsWith("") is True, so the bare host name is returned.
    ''' Any failure gives an empty string.
    ''' </summary>
    Public Function ObterHostName() As String
        Try
            Dim domain As String = IPGlobalProperties.GetIPGlobalProperties().DomainName
            Dim ret As String = Dns.GetHostName

            If Not ret.EndsWith(domain) Then
                ret &= Convert.ToString(".") & domain
            End If

            Return ret
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Edits applicationHost configuration directly: finds the "add" element whose name equals the
    ''' pool, ignoring case, sets processModel identityType to LocalSystem, and commits. A missing
    ''' pool returns False without committing.
    ''' </summary>
    Public Function SetAppPoolLocalSystem(ByVal pool As String) As Boolean
        Try
            Dim ret As Boolean = True

            Using serverManager As New ServerManager()
                Dim config = serverManager.GetApplicationHostConfiguration()
                Dim appPoolsSection = config.GetSection("system.applicationHost/applicationPools")
                Dim appPoolsCollection = appPoolsSection.GetCollection()

                Dim appPool = BuscarElementoPool(appPoolsCollection, "add", "name", pool)
                If appPool IsNot Nothing Then
                    Dim processModel = appPool.GetChildElement("processModel")
                    processModel("identityType") = ProcessModelIdentityType.LocalSystem
                    serverManager.CommitChanges()
                Else
                    Return False
                End If

                Return ret
            End Using

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Scans every site, application and virtual directory on the server named by ObterHostName. It
    ''' expands %SystemDrive% in each physical path and compares it with the given folder after
    ''' trailing backslashes are removed from both. The first match returns its application's pool
    ''' name, and no match returns an empty string.
    ''' </summary>
    Public Function RetornarPoolAppPorDiretorioFisico(ByVal diretorioFisico As String) As String
        Try
            Dim ret As String = String.Empty

            Dim host As String = String.Empty
            host = Me.ObterHostName()

            Dim nomeSite As String = String.Empty
            Dim appsCollection As String = String.Empty
            Dim virtDirCollection As String = String.Empty
            Dim physPath As String = String.Empty

            Using mgr As ServerManager = ServerManager.OpenRemote(host)
                For Each site As Site In mgr.Sites

                    For Each app As Application In mgr.Sites(site.Name).Applications

                        For Each vdir As VirtualDirectory In app.VirtualDirectories

                            physPath = vdir.PhysicalPath
                            physPath = physPath.Replace("%SystemDrive%", Environment.GetEnvironmentVariable("SystemDrive"))

                            If diretorioFisico.TrimEnd("\") = physPath.TrimEnd("\") Then
                                ret = app.ApplicationPoolName
                                Return ret
                            End If

                        Next

                    Next

                Next

            End Using

            Return ret

        Catch ex As Exception
            ' Unlike the other methods here, errors propagate to the caller.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Treats chaves as attribute name/value pairs: index 0 is a name, index 1 its value, and so
    ''' on. An element matches when its tag equals tagName and every pair matches, ignoring case. An
    ''' attribute with no value fails unless the expected value is Nothing. With no pairs, the first
    ''' element with the tag is returned. An odd count raises an index error, which is caught and
    ''' gives Nothing.
    ''' </summary>
    Private Function BuscarElementoPool(ByVal collection As ConfigurationElementCollection,
                                       ByVal tagName As String,
                                       ParamArray chaves() As String) As ConfigurationElement
        Try
            For Each item As ConfigurationElement In collection
                If String.Equals(item.ElementTagName, tagName, StringComparison.OrdinalIgnoreCase) Then
                    Dim matchesAll As Boolean = True

                    For i As Integer = 0 To chaves.Length - 1 Step 2
                        Dim currentValueObj As Object = item.GetAttributeValue(chaves(i))
                        Dim currentValue As String = Nothing
                        If currentValueObj IsNot Nothing Then
                            currentValue = currentValueObj.ToString()
                        End If

                        If Not String.Equals(currentValue, chaves(i + 1), StringComparison.OrdinalIgnoreCase) Then
                            matchesAll = False
                            Exit For
                        End If
                    Next

                    If matchesAll Then
                        Return item
                    End If
                End If
            Next

            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
