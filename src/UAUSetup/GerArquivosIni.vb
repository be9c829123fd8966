' Reads and writes INI keys through the Windows ANSI profile-string API. LerChave and GravarChave
' wrap the two calls. The other members fix the file and section: DBPath in section DRADEVIOPath
' of UAUSVR.ini, and the [SQL Server] section of uaubd.ini. For uaubd.ini, keys are chosen by enum
' and mapped to their text names by NomeChave. The folder is passed in each time, and the file
' name is joined to it.
Imports System.Text
Public Class GerArquivosIni
    Private Declare Function GetPrivateProfileStringKey _
        Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, _
            ByVal lpKeyName As String, ByVal lpDefault As String, _
            ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, _
            ByVal lpFileName As String) As Integer

    Private Declare Function WritePrivateProfileString _
        Lib "KERNEL32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, _
            ByVal lpKeyName As String, ByVal lpVAlorString As String, _
            ByVal lpFileName As String) As Integer

    Function LerChave( _
      ByVal strArquivo As String, _
      ByVal strSecao As String, _
      ByVal strChave As String) As String
        Dim lngResult As Integer
        ' Values longer than the buffer come back truncated by the API. The same size, 1000, is
        ' passed as nSize.
        Dim sbRetorno As New System.Text.StringBuilder(1000)
        Try
            ' The empty default means a missing file, section or key yields "" rather than an
            ' error. The result is trimmed.
            lngResult = GetPrivateProfileStringKey(strSecao, strChave, "", _
                                                   sbRetorno, 1000, strArquivo)

            Return sbRetorno.ToString.Trim
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Function GravarChave( _
      ByVal strArquivo As String, _
      ByVal strSecao As String, _
      ByVal strChave As String, _
      ByVal strVAlor As String _
   ) As Integer

        Try

            ' The API returns nonzero on success and zero on failure. That value is passed
            ' straight back.
            GravarChave = WritePrivateProfileString( _
                    strSecao, strChave, strVAlor, strArquivo)
        Catch ex As Exception

            Throw ex

        End Try
    End Function
    ''' <summary>
    ''' Reads DBPath from section DRADEVIOPath of UAUSVR.ini in the given folder. Returns an empty
    ''' string when it is absent.
    ''' </summary>
    Public Function LErCaminhoDoDRADEVIOSvr(ByVal StrCaminhoDRADEVIOSvr As String) As String
        Dim strCaminho As String = ""
        ' Example: folder "C:\Svr" reads DBPath from section [DRADEVIOPath] of
        ' "C:\Svr\UAUSVR.ini".
        strCaminho = LerChave(My.Computer.FileSystem.CombinePath(StrCaminhoDRADEVIOSvr, "UAUSVR.ini"), _
                                     "DRADEVIOPath", "DBPath")
        Return strCaminho
    End Function

    Public Enum UAUBDChave
        DataSource
        Catalog
        Provider
        Si
        Usr
        Role
    End Enum
    Public Function LerChaveUAUBDINi(ByVal strCaminhoUAUBD As String, _
                                     ByVal ChaveALer As UAUBDChave) As String
        Dim NomeDaChave As String = Me.NomeChave(ChaveALer)
        Dim Valor As String
        ' Example: ChaveALer DataSource reads key "Data Source" in [SQL Server] of uaubd.ini in
        ' the given folder.
        Valor = LerChave(My.Computer.FileSystem.CombinePath(strCaminhoUAUBD, "uaubd.ini"), "SQL Server", NomeDaChave)
        Return Valor
    End Function
    Public Sub GravarChaveUAUBD(ByVal strCaminhoUAUBD As String, _
                                ByVal ChaveAGravar As UAUBDChave, _
                                ByVal strValor As String)
        Dim Gravado As Integer = GravarChave(My.Computer.FileSystem.CombinePath(strCaminhoUAUBD, "uaubd.ini"), _
                                             "SQL Server", Me.NomeChave(ChaveAGravar), strValor)
        ' A zero return from the write means the API failed, so it is raised as an exception here.
        If Gravado = 0 Then Throw New Exception("Não foi possível gravar a chave no arquivo uaubd.ini.")

    End Sub
    ''' <summary>
    ''' Each enum member has a key name. Only the Data Source name differs from the member's own
    ''' spelling, since it has a space.
    ''' </summary>
    Private Function NomeChave(ByVal Chave As UAUBDChave) As String
        Dim strNome As String = ""
        Select Case Chave
            Case UAUBDChave.Catalog
                strNome = "Catalog"
            Case UAUBDChave.DataSource
                strNome = "Data Source"
            Case UAUBDChave.Provider
                strNome = "Provider"
            Case UAUBDChave.Si
                strNome = "Si"
            Case UAUBDChave.Role
                strNome = "Role"
            Case UAUBDChave.Usr
                strNome = "Usr"
        End Select
        ' Catches an enum value with no mapping, such as a member added without a matching Case.
        If strNome.Trim = "" Then Throw New Exception("Chave informada não mapeada na rotina NomeChave. Favor crie o mapeamento.")
        Return strNome
    End Function
End Class
