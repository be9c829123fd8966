' Reads and writes keys in Windows INI files through the ANSI profile functions of kernel32.
' LerChave and GravarChave wrap the raw calls. The other methods build a file path from a folder
' and a fixed file name and then delegate to them. The UAUBD methods always use the "SQL Server"
' section of uaubd.ini, and NomeChave turns each enum member into the key name written in that
' file.
Imports System.Text

Namespace UAU.Utils
    Public Class GerArquivosIni
        Private Declare Function GetPrivateProfileStringKey Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Private Declare Function WritePrivateProfileString Lib "KERNEL32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpVAlorString As String, ByVal lpFileName As String) As Integer

        ''' <summary>
        ''' Each member needs a case in NomeChave, or both reading and writing it throw.
        ''' </summary>
        Public Enum UAUBDChave
            DataSource
            Catalog
            Provider
            Si
            Usr
            Role
            Usuario
            MaxPool
        End Enum

        Public Function LerChave(ByVal strArquivo As String, ByVal strSecao As String, ByVal strChave As String) As String
            Dim strBuffer As New StringBuilder(1000)

            Try
                Dim strDefault As String = ""
                ' A missing file, section or key yields the empty default, so the caller cannot
                ' tell a missing key from an empty one. Values longer than the 1000-character
                ' buffer come back truncated, and the returned count is ignored.
                GetPrivateProfileStringKey(strSecao, strChave, strDefault, strBuffer, 1000, strArquivo)
                Return strBuffer.ToString.Trim
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function GravarChave(ByVal strArquivo As String, ByVal strSecao As String, ByVal strChave As String, ByVal strVAlor As String) As Integer
            Dim returnValue As Integer
            Try
                ' The API returns zero on failure. This method passes that result through
                ' unchanged, and GravarChaveUAUBD turns zero into an exception.
                returnValue = WritePrivateProfileString(strSecao, strChave, strVAlor, strArquivo)
            Catch ex As Exception
                Throw ex
            End Try

            Return returnValue
        End Function

        Public Function LErCaminhoDoUAUSvr(StrCaminhoUAUSvr As String) As String
            ' With folder "C:\UAU", this reads key DBPath from section [UAUPath] of
            ' C:\UAU\UAUSVR.ini.
            Return LerChave(My.Computer.FileSystem.CombinePath(StrCaminhoUAUSvr, "UAUSVR.ini"), "UAUPath", "DBPath")
        End Function

#Region "ini do UAUBD.ini"

        Public Function LerChaveUAUBDINi(ByVal strCaminhoUAUBD As String, ChaveALer As UAUBDChave) As String
            Dim FinNomeChave As String = NomeChave(ChaveALer)

            ' For example, UAUBDChave.DataSource reads key "Data Source" from section [SQL
            ' Server].
            Return LerChave(My.Computer.FileSystem.CombinePath(strCaminhoUAUBD, "uaubd.ini"), "SQL Server", FinNomeChave)
        End Function

        Public Sub GravarChaveUAUBD(strCaminhoUAUBD As String, ChaveAGravar As UAUBDChave, strValor As String)
            Dim Gravado As Integer = GravarChave(My.Computer.FileSystem.CombinePath(strCaminhoUAUBD, "uaubd.ini"), "SQL Server", NomeChave(ChaveAGravar), strValor)
            If Gravado = 0 Then Throw New Exception("Não foi possível gravar a chave no arquivo uaubd.ini.")
        End Sub

        Private Function NomeChave(Chave As UAUBDChave) As String
            Dim FinNomeChave As String = ""

            Select Case Chave
                Case UAUBDChave.Catalog
                    FinNomeChave = "Catalog"
                Case UAUBDChave.DataSource
                    FinNomeChave = "Data Source"
                Case UAUBDChave.Provider
                    FinNomeChave = "Provider"
                Case UAUBDChave.Si
                    FinNomeChave = "Si"
                Case UAUBDChave.Role
                    FinNomeChave = "Role"
                Case UAUBDChave.Usr
                    FinNomeChave = "Usr"
                Case UAUBDChave.Usuario
                    FinNomeChave = "Usuario"
                Case UAUBDChave.MaxPool
                    FinNomeChave = "MaxPool"
            End Select

            ' An enum value with no case leaves the name empty, so it throws here instead of
            ' reading or writing a key with an empty name.
            If FinNomeChave.Trim = "" Then
                Throw New Exception("Chave informada não mapeada na rotina NomeChave. Favor crie o mapeamento.")
            End If

            Return FinNomeChave
        End Function

#End Region

    End Class

End Namespace
