' Looks up installed programs by display name in the machine's Uninstall registry keys and answers
' whether one is installed, whether it has a given version, or whether a given version is newer
' than every installed one. The one shared instance opens both keys in its constructor and reuses
' them. Each public query searches the key in key64 (the Wow6432Node path) first and reads key32
' (the native path) only when that search finds no match. Failures are logged through
' Utils.ValidarErrosLog and rethrown.
Imports Microsoft.Win32

Public Class RegistroUnistallW3264
    ''' <summary>
    ''' Both paths are under HKEY_LOCAL_MACHINE, and each subkey is one product with DisplayName and
    ''' DisplayVersion values.
    ''' </summary>
    Private ReadOnly regkey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    Private ReadOnly regKeyWow As String = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall"

    Private Shared Reg As RegistroUnistallW3264
    ''' <summary>
    ''' The instance is built on the first read and returned again on later reads, so all callers
    ''' share its open keys.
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
    ''' Each key stays Nothing when it is absent or fails to open, and its Get method then returns
    ''' an empty list.
    ''' </summary>
    Private key64 As RegistryKey
    Private key32 As RegistryKey

    ''' <summary>
    ''' Each open has its own Try, so a failure on one key still leaves the other usable.
    ''' </summary>
    Private Sub New()
        Try
            key32 = Registry.LocalMachine.OpenSubKey(regkey)
        Catch : End Try
        Try
            key64 = Registry.LocalMachine.OpenSubKey(regKeyWow)
        Catch : End Try
    End Sub

    Function ExisteProgramaInstalado(nome As String) As Boolean
        Try
            ' An empty or Nothing name counts as installed, with no search.
            If String.IsNullOrEmpty(nome) Then Return True
            Dim lista As List(Of ObjetosInstall) = GetObjetos64bits(nome)
            If lista.Count = 0 Then
                lista = GetObjetos32bits(nome)
            End If
            Return lista.Count > 0
        Catch ex As Exception
            Utils.ValidarErrosLog(ex, "ExisteProgramaInstalado")
            Throw
        End Try
    End Function

    Function ExisteProgramaInstalado(nome As String, versao As String) As Boolean
        Try
            If String.IsNullOrEmpty(nome) Then Return True
            Dim lista As List(Of ObjetosInstall) = GetObjetos64bits(nome)
            If lista.Count = 0 Then
                lista = GetObjetos32bits(nome)
            End If
            If lista.Count > 0 Then
                ' Only digits are compared, so "1.2.10" matches "12.10" (both become "1210") and a
                ' missing DisplayVersion reads as "0". Only the list chosen above is checked, so a
                ' Wow6432Node match hides the native entries.
                Dim lista2 As List(Of ObjetosInstall) = (From x In lista Where Utils.GetSoNumeros(x.Versao) = Utils.GetSoNumeros(versao)).ToList

                Return lista2.Count > 0
            Else
                Return False
            End If
        Catch ex As Exception
            Utils.ValidarErrosLog(ex, "ExisteProgramaInstalado ComVersao")
            Throw
        End Try
    End Function

    Function PodeInstalarEssaVersao(nome As String, versao As String) As Boolean
        Try
            ' Unlike the existence checks, an empty name gives False here.
            If String.IsNullOrEmpty(nome) Then Return False
            Dim lista As List(Of ObjetosInstall) = GetObjetos64bits(nome)
            If lista.Count = 0 Then
                lista = GetObjetos32bits(nome)
            End If
            If lista.Count > 0 Then
                ' This passes only if versao is strictly newer than every entry. For "2.1" against
                ' "2.0.5" the parts give 2=2 and then 1>0, so it passes, while an equal version
                ' gives 0 and fails. Nothing is compared as an empty string.
                Return lista.All(Function(x) Utils.CompararVersoes(If(versao, ""), If(x.Versao, "")) > 0)
            Else
                Return True
            End If

        Catch ex As Exception
            Utils.ValidarErrosLog(ex, "PodeInstalarEssaVersao")
            Throw
        End Try
    End Function

    Function BuscarProgramasInstalados(nome As String) As List(Of ObjetosInstall)
        Try
            If String.IsNullOrEmpty(nome) Then Return New List(Of ObjetosInstall)

            Dim lista As List(Of ObjetosInstall) = GetObjetos64bits(nome)
            If lista.Count = 0 Then
                lista = GetObjetos32bits(nome)
            End If
            Return lista
        Catch ex As Exception
            Utils.ValidarErrosLog(ex, "BuscarProgramasInstalados")
            Throw
        End Try
    End Function

    Public Class ObjetosInstall
        Property Nome As String
        Property Versao As String
    End Class

    Private Shared Function LerObjeto(chave As RegistryKey, nome As String) As ObjetosInstall
        ' The subkey is disposed once both values are read, and a value the entry lacks comes back
        ' as Nothing.
        Using subchave As RegistryKey = chave.OpenSubKey(nome)
            Return New ObjetosInstall With {
                .Nome = subchave.GetValue("DisplayName"),
                .Versao = subchave.GetValue("DisplayVersion")}
        End Using
    End Function

    Private Function GetObjetos32bits(nomechave As String) As List(Of ObjetosInstall)
        Try
            If key32 Is Nothing Then
                Return New List(Of ObjetosInstall)
            End If
            ' Every subkey is read, then only those whose DisplayName equals the wanted name after
            ' trimming and lower-casing are kept, so " Foo App" matches "foo app". Entries with no
            ' DisplayName drop out.
            Dim lista2 As List(Of ObjetosInstall) = (From nome As String In key32.GetSubKeyNames
                                                    Select LerObjeto(key32, nome)).ToList

            If lista2 Is Nothing Then Return New List(Of ObjetosInstall)

            Dim lista3 = (From x In lista2
                          Where x.Nome IsNot Nothing AndAlso x.Nome.ToLower.Trim = nomechave.ToLower.Trim).ToList

            Return lista3

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same search as GetObjetos32bits, over the Wow6432Node key.
    ''' </summary>
    Private Function GetObjetos64bits(nomechave As String) As List(Of ObjetosInstall)
        Try
            If key64 Is Nothing Then
                Return New List(Of ObjetosInstall)
            End If
            Dim lista2 As List(Of ObjetosInstall) = (From nome As String In key64.GetSubKeyNames
                                                    Select LerObjeto(key64, nome)).ToList

            If lista2 Is Nothing Then Return New List(Of ObjetosInstall)

            Dim lista3 = (From x In lista2
                          Where x.Nome IsNot Nothing AndAlso x.Nome.ToLower.Trim = nomechave.ToLower.Trim).ToList

            Return lista3
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
