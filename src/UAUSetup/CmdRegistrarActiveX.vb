''' <summary>
''' Registers the files described by the parameter string with regsvr32. Executar gets the target
''' folder and the ArquivoInfo list from GerModulos, wrapping any parsing error. It then lets
''' GerModulos fill in the file information, and RegistrarArquivos runs regsvr32 once per file, in
''' order, waiting for each run to finish.
''' </summary>
Public Class CmdRegistrarActiveX
    Inherits CmdExecutor

    Public Sub New(ByVal PArametros As String)
        MyBase.New(PArametros)
    End Sub

    Public Overrides Function Executar() As Boolean
        Dim msgEvento As New frmMensagemEventos()
        Dim objinterpreta As New InterpretadorComandos()
        Dim objinstanciaGercomp As New GerModulos()
        Dim strCaminho As String
        Dim VetARquivos() As ArquivoInfo
        Dim acaologinGeral As Boolean = False

        Try
            OnExecutarAcao("Extrair caminho dos arquivos para registro...")
            strCaminho = GerModulos.ExtrairCaminhoDestinoArquivos(Parametros)
            VetARquivos = GerModulos.ExtrairInfoArquivos(Parametros)

            If Parametros.IndexOf("SegundoLogin") > 0 Then
                acaologinGeral = True
            End If
        Catch ex As Exception
            ' Only parsing errors are wrapped here; failures in BuscarInformacoesARquivos below
            ' propagate unwrapped.
            Throw New Exception("Erro ao interpretar os comandos", ex)
        End Try

        OnExecutarAcao("Buscando Informações dos arquivos...")
        GerModulos.BuscarInformacoesARquivos(strCaminho, VetARquivos)
        Try
            OnExecutarAcao("Iniciar registro dos arquivos...")
            RegistrarArquivos(strCaminho, VetARquivos)
            Return True
        Catch ex As UnauthorizedAccessException
            Throw New UnauthorizedAccessException("Não foi possível registrar os componentes, usuário não possui permissão.")
        End Try
    End Function
     
    Private Sub RegistrarArquivos(ByVal strcaminho As String, ByVal vetARquivos() As ArquivoInfo)

        Try
            Dim strmensagem As String
            Dim strArquivocomp As String
            For i As Integer = 0 To vetARquivos.Length - 1
                OnExecutarAcao(String.Format("Registrando componente {0} ", vetARquivos(i).Nome))

                Using oProcess As New System.Diagnostics.Process()
                Dim oStartInfo As New System.Diagnostics.ProcessStartInfo()
                ' Quoting the full path keeps a folder with spaces as one argument. /s suppresses
                ' regsvr32's message boxes, and the process runs with no window while this thread
                ' waits for it.
                strArquivocomp = """" + strcaminho + "\" + vetARquivos(i).Nome + """" 'cuidado com as aspas.. 
                oStartInfo.FileName = "regsvr32.exe"
                oStartInfo.Arguments = strArquivocomp + " /s "
                oStartInfo.CreateNoWindow = True
                oStartInfo.UseShellExecute = False
                oProcess.StartInfo = oStartInfo
                oProcess.Start()
                oProcess.WaitForExit()

                ' Any exit code other than 0 stops the loop with an error.
                Select Case oProcess.ExitCode
                    ' Code 3 becomes a missing-file error and code 5 an
                    ' UnauthorizedAccessException, which Executar turns into its permission
                    ' message. Files registered earlier in the loop stay registered.
                    Case 0
                        strmensagem = "Executou com sucesso!"
                    Case 3
                        Throw New Exception("Não foi possível encontrar o arquivo: " + vetARquivos(i).Nome + ".")
                    Case 5
                        Throw New UnauthorizedAccessException("Não tem permissão!")
                    Case Else
                        Throw New Exception("Falha no registro do componente " + vetARquivos(i).Nome + ", código " + oProcess.ExitCode.ToString() + ".")
                End Select
                End Using
            Next


        Catch ex As Exception
            Throw ex
        End Try

    End Sub
End Class
