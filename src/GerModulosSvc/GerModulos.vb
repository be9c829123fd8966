' Helpers shared by the command executors: parsing the slash-separated parameter string into a
' destination path and a list of ArquivoInfo entries, probing those files on disk, process
' handling, logging, and ini-key reads and writes. ExtrairCaminhoDestinoArquivos and
' ExtrairInfoArquivos both split the same string on "/" and pick segments by prefix.
' BuscarInformacoesARquivos then joins the path with each file name to fill in existence, version
' and loadability. GerArquivosIni wraps the Win32 profile-string calls and maps its enum to key
' names in the "SQL Server" section of uaubd.ini.
Imports System.ServiceProcess
Imports GerModulosUAU

Public Class GerModulos


    ''' <summary>
    ''' Kills the process and waits for it to end; GetProcessById throws ArgumentException for an id
    ''' with no running process, which counts as already closed.
    ''' </summary>
    Public Shared Function FecharProcesso(ByVal Id As Int32) As Boolean
        Try
            Using processo As Process = Process.GetProcessById(Id)
                processo.Kill()
                processo.WaitForExit()
            End Using
        Catch ex As ArgumentException
            'Processo já foi fechado. Sucesso
            Return True
        Catch ex As Exception
            Throw ex
        End Try

        For contadorTentativas As Int16 = 0 To 3
            If FecharProcesso(Id) Then Return True
        Next contadorTentativas
        Return False

    End Function

    ''' <summary>
    ''' Returns only the file-name part of the process's main module path, or "" when no process has
    ''' that id; other exceptions propagate.
    ''' </summary>
    Public Shared Function GetFileName(ByVal ProcessID As Integer) As String
        Dim oProcess As Process
        Try
            oProcess = Process.GetProcessById(ProcessID)
            Return My.Computer.FileSystem.GetName(oProcess.MainModule.FileName)
        Catch ex As ArgumentException
            Return ""
        End Try
    End Function

#Region "Registro de Log"
    ''' <summary>
    ''' Errors from Utils.RegistraLog are swallowed, so logging never makes the caller fail.
    ''' </summary>
    Public Shared Sub RegistrarEventLog(ByVal Mensagem As String)
        Try
            Utils.RegistraLog(Mensagem, opcaoIdentacao.Normal)
        Catch
            'Não faz nada. Essa rotina só é chamada para fazer o módulos serviço registrar no log.
            'Se der erro, reporta que conseguiu registrar :) 
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Each file is looked up as strCaminho\Nome, and GetVersionInfo throwing FileNotFoundException
    ''' serves as the existence test.
    ''' </summary>
    Public Shared Sub BuscarInformacoesARquivos(ByVal strCaminho As String, ByRef vetArquivos() As ArquivoInfo)
        Try
            Dim Arquivo As ArquivoInfo
            For Each Arquivo In vetArquivos
                Dim caminhoutin As String = strCaminho & "\" + Arquivo.Nome
                Try
                    'Verifica se existe na origem
                    Dim VersaoArquivo As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(caminhoutin)
                    Arquivo.ExisteNaOrigem = True
                    Try
                        Arquivo.Versao = VersaoArquivo.FileVersion
                    Catch ex As Exception
                        Throw ex
                    End Try
                    ' REgistradoNaOrigem reflects only whether LoadLibrary can load the file,
                    ' through DLLRegister.IsDLLAvailable.
                    Arquivo.REgistradoNaOrigem = DLLRegister.IsDLLAvailable(caminhoutin)
                Catch ex As System.IO.FileNotFoundException
                    'Se não existe atualiza e trabalha com o próximo
                    Arquivo.ExisteNaOrigem = False
                    ' Missing files get Versao 0 and the loop moves on; any other error stops the
                    ' whole scan.
                    Arquivo.Versao = 0
                Catch ex As Exception
                    Throw ex
                End Try

            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Shared Function ExtrairInfoArquivos(ByVal Parametros As String) As ArquivoInfo()
        Dim Arquivos As New System.Collections.ArrayList
        Dim vetParametros() As String = Parametros.Split("/")
        Try
            'Captura todos os arquivos que precisam ser processados.
            Dim strParam As String
            For Each strParam In vetParametros
                Dim Versao As String = ""
                Dim NomeArquivo As String = ""
                ' For "/P=C:\M /FModulo.dll -V1.2" the segments are "", "P=C:\M " and "FModulo.dll
                ' -V1.2"; only the last starts with F, giving Versao "1.2" and the name taken from
                ' after the F up to the -V marker.
                If strParam.StartsWith("F", True, Nothing) Then
                    'Captura dados do DLL
                    If strParam.IndexOf("-V") >= 0 Then Versao = strParam.Substring(strParam.IndexOf("-V") + 2).Trim
                    NomeArquivo = strParam.Substring(1).Trim
                    ' -V is matched case-sensitively; a segment without it keeps an empty version.
                    If NomeArquivo.IndexOf("-V") > 0 Then
                        NomeArquivo = NomeArquivo.Remove(NomeArquivo.IndexOf("-V"))
                    End If

                    ' A bare F segment fails the whole parse.
                    If NomeArquivo.Trim = "" Then
                        Throw New Exception("Não foi informado o nome do arquivo corretamente.")
                    End If

                    Dim ArquivoAtual As New ArquivoInfo(NomeArquivo, Versao)
                    Arquivos.Add(ArquivoAtual)
                End If
            Next

            'Redimensiona Vetor de acordo com o tamanho do array list e copia para o vetor.
            Dim vetArquivos(Arquivos.Count - 1) As ArquivoInfo
            ' With no F segments the array was declared with upper bound -1, so an empty array is
            ' returned rather than Nothing.
            Try
                Arquivos.CopyTo(vetArquivos, 0)
            Catch ex As ApplicationException
                Throw ex
            End Try
            Return vetArquivos
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' The first segment starting with P=, in any letter case, wins; a missing or blank path
    ''' throws.
    ''' </summary>
    Public Shared Function ExtrairCaminhoDestinoArquivos(ByVal Parametros As String) As String
        Dim caminhoHOrigemETEX As String = ""
        Try
            Dim vetParametros() As String = Parametros.Split("/")
            Dim strParam As String
            For Each strParam In vetParametros
                If strParam.StartsWith("P=", True, Nothing) Then
                    'Captura o caminho
                    caminhoHOrigemETEX = strParam.Substring(2).Trim
                    Exit For
                End If
            Next

            If caminhoHOrigemETEX.Trim = "" Then
                Throw New Exception("Não foi informado o caminho dos Módulos UAU corretamente.")
            End If
            Return caminhoHOrigemETEX
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class

Public Class GerArquivosIni

    ''' <summary>
    ''' Members reach ini key names only through NomeChave, which must map every one of them.
    ''' </summary>
    Public Enum UAUBDChave
        DataSource
        Catalog
        Provider
        Si
        Usr
        Role
    End Enum

    Private Declare Function GetPrivateProfileStringKey Lib "kernel32" _
    Alias "GetPrivateProfileStringA" _
    (ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, _
    ByVal lpDefault As String, _
    ByVal lpReturnedString As System.Text.StringBuilder, _
    ByVal nSize As Integer, _
    ByVal lpFileName As String) As Integer

    Private Declare Function WritePrivateProfileString Lib "KERNEL32" Alias "WritePrivateProfileStringA" ( _
    ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, _
    ByVal lpVAlorString As String, _
    ByVal lpFileName As String) As _
    Integer

    ''' <summary>
    ''' Reads into a 1000-character buffer, so longer values are truncated; a missing file, section
    ''' or key yields the empty default, and the result is trimmed.
    ''' </summary>
    Public Function LerChave(ByVal strArquivo As String, ByVal strSecao As String, ByVal strChave As String) As String
        'Esta função é responsável por buscar o conteúdo de uma determinada chave 
        'presente em um arquivo .Ini

        Dim strRetorno As New System.Text.StringBuilder(1000)
        Try
            Dim valorPadrao As String = ""
            GetPrivateProfileStringKey(strSecao, strChave, valorPadrao, strRetorno, 1000, strArquivo)
            Return strRetorno.ToString.Trim()
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function GravarChave(ByVal strArquivo As String, ByVal strSecao As String, ByVal strChave As String, ByVal strVAlor As String) As Integer
        'Esta função é responsável por gravar o conteúdo de uma determinada chave 
        'presente em um arquivo .Ini


        Try
            ' Returns the Win32 result, non-zero on success and zero on failure; GravarChaveUAUBD
            ' turns zero into an exception.
            Return WritePrivateProfileString(strSecao, strChave, strVAlor, strArquivo)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function LErCaminhoDoUAUSvr(ByVal StrCaminhoUAUSvr As String) As String
        ' Reads the DBPath key of the UAUPath section in UAUSVR.ini inside the given folder.
        Return Me.LerChave(My.Computer.FileSystem.CombinePath(StrCaminhoUAUSvr, "UAUSVR.ini"), "UAUPath", "DBPath")
    End Function

    Public Function LerChaveUAUBDINi(ByVal strCaminhoUAUBD As String, ByVal ChaveALer As GerArquivosIni.UAUBDChave) As String
        Dim strNomeChave As String = Me.NomeChave(ChaveALer)
        ' All uaubd.ini keys live in the "SQL Server" section.
        Return Me.LerChave(My.Computer.FileSystem.CombinePath(strCaminhoUAUBD, "uaubd.ini"), "SQL Server", strNomeChave)
    End Function
    Public Sub GravarChaveUAUBD(ByVal strCaminhoUAUBD As String, ByVal ChaveAGravar As GerArquivosIni.UAUBDChave, ByVal strValor As String)
        Dim Gravado As Integer = Me.GravarChave(My.Computer.FileSystem.CombinePath(strCaminhoUAUBD, "uaubd.ini"), "SQL Server", Me.NomeChave(ChaveAGravar), strValor)
        If Gravado = 0 Then Throw New Exception("Não foi possível gravar a chave no arquivo uaubd.ini.")
    End Sub
    ''' <summary>
    ''' DataSource is the only member whose key differs from its name ("Data Source"); an unmapped
    ''' value leaves nome empty and throws.
    ''' </summary>
    Private Function NomeChave(ByVal Chave As GerArquivosIni.UAUBDChave) As String

        Dim nome As String = ""
        Select Case Chave
            Case GerArquivosIni.UAUBDChave.Catalog
                nome = "Catalog"
            Case GerArquivosIni.UAUBDChave.DataSource
                nome = "Data Source"
            Case GerArquivosIni.UAUBDChave.Provider
                nome = "Provider"
            Case GerArquivosIni.UAUBDChave.Si
                nome = "Si"
            Case GerArquivosIni.UAUBDChave.Role
                nome = "Role"
            Case GerArquivosIni.UAUBDChave.Usr
                nome = "Usr"
        End Select

        If nome.Trim = "" Then
            Throw New Exception("Chave informada não mapeada na rotina NomeChave. Favor crie o mapeamento.")
        End If

        Return nome
    End Function
End Class
