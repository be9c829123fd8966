Imports System.ServiceProcess

''' <summary>
''' Shared helpers of the module manager: processes, the event log and the /P= and /F parameters of
''' a command line.
''' </summary>
Public Class GerModulos

    Public Shared Function FecharProcesso(ByVal Id As Int32) As Boolean
        Try
            ' GetProcessById throws ArgumentException when no process has that id, which counts as
            ' already closed.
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

    Public Shared Function GetFileName(ByVal ProcessID As Integer) As String
        Dim oProcess As Process
        Try
            oProcess = Process.GetProcessById(ProcessID)
            ' Only the file name is returned, without its folder. Only ArgumentException becomes
            ' "", and other errors propagate.
            Return My.Computer.FileSystem.GetName(oProcess.MainModule.FileName)
        Catch ex As ArgumentException
            Return ""
        End Try
    End Function

#Region "Registro de Log"
    Public Shared Sub RegistrarEventLog(ByVal Mensagem As String)
        Try
            EventLog.WriteEntry("GerModulosUAU", Mensagem, EventLogEntryType.Information)
        Catch
            'Não faz nada. Essa rotina só é chamada para fazer o módulos serviço registrar no log.
        End Try

    End Sub
#End Region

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
                    ' A file counts as registered at the origin when it can be loaded as a
                    ' library.
                    Arquivo.REgistradoNaOrigem = DLLRegister.IsDLLAvailable(caminhoutin)
                Catch ex As System.IO.FileNotFoundException
                    'Se não existe atualiza e trabalha com o próximo
                    Arquivo.ExisteNaOrigem = False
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
        ' Parameters are split on "/", so no file name, version or path can contain "/".
        Dim vetParametros() As String = Parametros.Split("/")
        Try
            'Captura todos os arquivos que precisam ser processados.
            Dim strParam As String
            For Each strParam In vetParametros
                Dim Versao As String = ""
                Dim NomeArquivo As String = ""
                If strParam.StartsWith("F", True, Nothing) Then
                    'Captura dados do DLL
                    If strParam.IndexOf("-V") >= 0 Then Versao = strParam.Substring(strParam.IndexOf("-V") + 2).Trim
                    NomeArquivo = strParam.Substring(1).Trim
                    ' A "-V" at position 0 is not cut from the name.
                    If NomeArquivo.IndexOf("-V") > 0 Then
                        NomeArquivo = NomeArquivo.Remove(NomeArquivo.IndexOf("-V"))
                    End If

                    If NomeArquivo.Trim = "" Then
                        Throw New Exception("Não foi informado o nome do arquivo corretamente.")
                    End If

                    Dim ArquivoAtual As New ArquivoInfo(NomeArquivo, Versao)
                    Arquivos.Add(ArquivoAtual)
                End If
            Next

            'Redimensiona Vetor de acordo com o tamanho do array list e copia para o vetor.
            Dim vetArquivos(Arquivos.Count - 1) As ArquivoInfo
            ' With no F parameter the upper bound is -1, which gives an empty array.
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

    Public Shared Function ExtrairCaminhoDestinoArquivos(ByVal Parametros As String) As String
        Dim caminhoHOrigemETEX As String = ""
        Try
            Dim vetParametros() As String = Parametros.Split("/")
            Dim strParam As String
            For Each strParam In vetParametros
                ' Only the first P= parameter is used, matched without case and trimmed.
                If strParam.StartsWith("P=", True, Nothing) Then
                    'Captura o caminho
                    caminhoHOrigemETEX = strParam.Substring(2).Trim
                    Exit For
                End If
            Next

            ' A missing or blank path is an error rather than an empty result.
            If caminhoHOrigemETEX.Trim = "" Then
                Throw New Exception("Não foi informado o caminho dos Módulos UAU corretamente.")
            End If
            Return caminhoHOrigemETEX
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class

