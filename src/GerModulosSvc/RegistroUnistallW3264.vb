' Looks up installed programs by matching DisplayName against the Uninstall entries of the local
' machine registry. It answers whether a program is installed, whether a given version of it is
' installed, or whether a given version may be installed. A single shared instance opens both
' Uninstall keys once in its constructor and keeps them for later queries. Each query reads every
' subkey of the Wow6432Node key first and falls back to the other key only when that gives no
' match. Public queries log any exception and then rethrow it.
Imports Microsoft.Win32

''' <summary>
''' Registro para obter as informações do registro do windows
''' </summary>
Public Class RegistroUnistallW3264

    ''' <summary>
    ''' Holds the DisplayName and DisplayVersion of one Uninstall subkey. Either one is Nothing when
    ''' that value is absent, because CStr of Nothing gives Nothing.
    ''' </summary>
    Public Class ObjetosInstall
        Public Property Nome As String
        Public Property Versao As String
    End Class

    Private ReadOnly regkey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    Private ReadOnly regKeyWow As String = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall"
    ''' <summary>
    ''' Created on first access through Get. Later accesses reuse it, so the registry keys are
    ''' opened once per process.
    ''' </summary>
    Private Shared Reg As RegistroUnistallW3264

    ''' <summary>
    ''' key64 holds the Wow6432Node key and key32 holds the other Uninstall key. Each stays Nothing
    ''' when its open fails or the key is absent, and lookups on it then return an empty list.
    ''' </summary>
    Dim key64 As RegistryKey
    Dim key32 As RegistryKey

    ''' <summary>
    ''' Controle de classe singleton
    ''' </summary>
    Public Shared ReadOnly Property [Get] As RegistroUnistallW3264
        Get
            If Reg Is Nothing Then
                Reg = New RegistroUnistallW3264
            End If
            Return Reg
        End Get
    End Property

    ''' <summary>
    ''' Private, so instances come only from Get. Each key is opened in its own Try, so a failure on
    ''' one still leaves the other usable.
    ''' </summary>
    Private Sub New()
        Try
            key32 = Registry.LocalMachine.OpenSubKey(regkey)
        Catch
        End Try
        Try
            key64 = Registry.LocalMachine.OpenSubKey(regKeyWow)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se o nome do programa existe no registro
    ''' </summary>
    ''' <param name="nome"></param>
    ''' <returns></returns>
    Public Function ExisteProgramaInstalado(nome As String) As Boolean
        Try
            ' An empty name counts as installed here, while PodeInstalarEssaVersao treats it as
            ' not installable.
            If String.IsNullOrEmpty(nome) Then
                Return True
            End If
            ' The second key is read only when the first gives no entry with this name, so matches
            ' are never merged from both keys.
            Dim objetosInstalados As List(Of ObjetosInstall) = GetObjetos64bits(nome)
            If objetosInstalados.Count = 0 Then
                objetosInstalados = GetObjetos32bits(nome)
            End If
            Return objetosInstalados.Count > 0
        Catch ex As Exception
            ValidarErrosLog(ex, "ExisteProgramaInstalado")
            Throw
        End Try
    End Function

    ''' <summary>
    '''  Verifica se o nome do programa com versão existe no registro
    ''' </summary>
    ''' <param name="nome"></param>
    ''' <param name="versao"></param>
    ''' <returns></returns>
    Public Function ExisteProgramaInstalado(nome As String, versao As String) As Boolean
        Try
            If String.IsNullOrEmpty(nome) Then
                Return True
            End If
            Dim objetosInstalados As List(Of ObjetosInstall) = GetObjetos64bits(nome)
            If objetosInstalados.Count = 0 Then
                objetosInstalados = GetObjetos32bits(nome)
            End If
            If objetosInstalados.Count > 0 Then
                ' An entry matches when GetSoNumeros gives equal results for its DisplayVersion
                ' and the requested version. Entries whose version is Nothing are passed through
                ' unchanged.
                Return objetosInstalados.Where(Function(x) GetSoNumeros(x.Versao) = GetSoNumeros(versao)).ToList.Count > 0
            Else
                Return False
            End If

        Catch ex As Exception
            ValidarErrosLog(ex, "ExisteProgramaInstalado ComVersao")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o nome pode ser instalado
    ''' </summary>
    ''' <param name="nome"></param>
    ''' <param name="versao"></param>
    ''' <returns></returns>
    Public Function PodeInstalarEssaVersao(nome As String, versao As String) As Boolean
        Try
            If String.IsNullOrEmpty(nome) Then
                Return False
            End If
            Dim objetosInstalados As List(Of ObjetosInstall) = GetObjetos64bits(nome)
            If objetosInstalados.Count = 0 Then
                objetosInstalados = GetObjetos32bits(nome)
            End If
            ' For example, with installed versions 1.9 and 2.0.1, a request for 2.0.5 is greater
            ' than both and answers True. A request for 2.0.0 answers False.
            If objetosInstalados.Count > 0 Then
                ' The new version must be strictly greater, part by part, than every installed
                ' one, so the same version answers False.
                Return objetosInstalados.All(Function(x) CompararVersoes(If(versao, ""), If(x.Versao, "")) > 0)
            Else
                ' No entry with this name means any version may be installed.
                Return True
            End If
        Catch ex As Exception
            ValidarErrosLog(ex, "PodeInstalarEssaVersao")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Buscar informações do produto instalado
    ''' </summary>
    ''' <param name="nome"></param>
    ''' <returns></returns>
    Public Function BuscarProgramasInstalados(nome As String) As List(Of ObjetosInstall)
        Try
            If String.IsNullOrEmpty(nome) Then
                ' Returns an empty list rather than Nothing, so callers can read Count directly.
                Return New List(Of ObjetosInstall) From {}
            End If
            Dim objetosInstalados As List(Of ObjetosInstall) = GetObjetos64bits(nome)
            If objetosInstalados.Count = 0 Then
                objetosInstalados = GetObjetos32bits(nome)
            End If
            Return objetosInstalados
        Catch ex As Exception
            ValidarErrosLog(ex, "BuscarProgramasInstalados")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Buscar as chaves do registro 32 bits
    ''' </summary>
    ''' <param name="nomechave"></param>
    ''' <returns></returns>
    Private Function GetObjetos32bits(nomechave As String) As List(Of ObjetosInstall)
        Try
            If key32 Is Nothing Then
                Return New List(Of ObjetosInstall) From {}
            End If

            ' The query is deferred and runs at ToList. For each subkey it opens the key, reads
            ' it, and has LerEFecharSubChave dispose it.
            Dim SubKeys = From subKeyName As String In key32.GetSubKeyNames()
                          Let subkey As RegistryKey = key32.OpenSubKey(subKeyName)
                          Select LerEFecharSubChave(subkey)
            Dim ListaTemp = SubKeys.ToList()
            If ListaTemp Is Nothing Then
                Return New List(Of ObjetosInstall) From {}
            Else
                ' Matching ignores case and surrounding spaces on both sides, so " Foo App "
                ' matches "foo app". Entries without a DisplayName are skipped.
                Return ListaTemp.Where(Function(x) x.Nome IsNot Nothing AndAlso x.Nome.ToLower.Trim = nomechave.ToLower.Trim).ToList
            End If
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Buscar as chaves do registro 64 bits
    ''' </summary>
    ''' <param name="nomechave"></param>
    ''' <returns></returns>
    Private Function GetObjetos64bits(nomechave As String) As List(Of ObjetosInstall)
        Try
            If key64 Is Nothing Then
                Return New List(Of ObjetosInstall) From {}
            End If
            Dim SubKeys = From subKeyName As String In key64.GetSubKeyNames()
                          Let subkey As RegistryKey = key64.OpenSubKey(subKeyName)
                          Select LerEFecharSubChave(subkey)
            Dim ListaTemp = SubKeys.ToList()
            If ListaTemp Is Nothing Then
                Return New List(Of ObjetosInstall) From {}
            Else
                Return ListaTemp.Where(Function(x) x.Nome IsNot Nothing AndAlso x.Nome.ToLower.Trim = nomechave.ToLower.Trim).ToList
            End If
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Both values are read before the Using block disposes the subkey. The caller therefore never
    ''' holds an open subkey.
    ''' </summary>
    Private Shared Function LerEFecharSubChave(subkey As RegistryKey) As ObjetosInstall
        Using subkey
            Return New ObjetosInstall() With {.Nome = CStr(subkey.GetValue("DisplayName")), .Versao = CStr(subkey.GetValue("DisplayVersion"))}
        End Using
    End Function

End Class
