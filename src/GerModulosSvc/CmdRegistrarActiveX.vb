' Registers COM components with regsvr32: Executar gets the destination folder and the file list
' from the parameters through GerModulos, lets GerModulos.BuscarInformacoesARquivos fill in the
' file details, then RegistrarArquivos runs regsvr32 silently on each file in turn. A failing file
' does not stop the others; all failure texts are joined and thrown as one exception after the
' last file, so Executar either returns True or throws.
Imports System
Imports System.Diagnostics

Public Class CmdRegistrarActiveX
    Inherits CmdExecutor

    Sub New(ByVal PArametros As String)
        MyBase.New(PArametros)
    End Sub


    Public Overrides Function Executar() As Boolean
        Dim objInterpretador As InterpretadorComandos = New InterpretadorComandos
        Dim componente As GerModulos = New GerModulos
        Dim arquivos As ArquivoInfo()
        Dim strCaminho As String

        Try
            OnExecutarAcao("Extrair caminho dos arquivos para registro...")

            ' Both values come from GerModulos; any failure here is rethrown wrapped, with the
            ' original as inner exception.
            strCaminho = componente.ExtrairCaminhoDestinoArquivos(Me.Parametros)
            arquivos = componente.ExtrairInfoArquivos(Me.Parametros)

            Dim TipoPesquisa As Integer = Me.Parametros.IndexOf("SegundoLogin")

        Catch ex As Exception
            Throw New Exception("Erro ao interpretar os comandos", ex)
        End Try


        OnExecutarAcao("Buscando Informações dos arquivos...")
        ' Outside the Try blocks, so its errors reach the caller unchanged.
        GerModulos.BuscarInformacoesARquivos(strCaminho, arquivos)

        Try

            OnExecutarAcao("Iniciar registro dos arquivos...")

            RegistrarArquivos(strCaminho, arquivos) ' Primeira tentativa de registro.
        Catch ex As UnauthorizedAccessException
            Throw
        End Try
        Return True
    End Function

#Region "Register test"

    Private Sub RegistrarArquivos(ByVal strcaminho As String, ByVal vetARquivos As ArquivoInfo())

        Dim MyProcess As Process
        Dim MyStartInfo As ProcessStartInfo
        Dim arquivo As String
        Dim msgErro As String

        ' Each file is tried even after an earlier one failed; errors are gathered in msgErro and
        ' thrown together after the loop.
        For Each reader As ArquivoInfo In vetARquivos

            Try
                OnExecutarAcao(String.Format("Registrando componente {0} ", reader.Nome))

                MyProcess = New Process
                MyStartInfo = New ProcessStartInfo
                ' The path is quoted so a folder with spaces stays one argument: C:\Meu App and
                ' x.ocx give "C:\Meu App\x.ocx".
                arquivo = """" & strcaminho & "\" & reader.Nome & """"

                MyStartInfo.FileName = "regsvr32.exe"
                ' /s keeps regsvr32 from showing a message box, which would leave WaitForExit
                ' waiting.
                MyStartInfo.Arguments = arquivo & " /s "
                MyStartInfo.CreateNoWindow = True
                MyStartInfo.UseShellExecute = False

                MyProcess.StartInfo = MyStartInfo
                MyProcess.Start()
                MyProcess.WaitForExit()

                ' Any code but 0 throws; 3 and 5 get their own texts, and the Catch below turns
                ' each into a line of msgErro.
                Select Case MyProcess.ExitCode
                    Case 0
                        OnExecutarAcao(String.Format("Registrado com sucesso {0}", reader.Nome))
                    Case 3
                        OnExecutarAcao(String.Format("Erro no registro componente {0} , erro {1}", reader.Nome, MyProcess.ExitCode))
                        Throw New Exception("Não foi possível encontrar o arquivo: " & reader.Nome & ".")
                    Case 5
                        OnExecutarAcao(String.Format("Erro no registro componente {0} , erro {1}", reader.Nome, MyProcess.ExitCode))
                        Throw New UnauthorizedAccessException("Não tem permissão!")
                    Case Else
                        OnExecutarAcao(String.Format("Erro no registro componente {0} , erro {1}", reader.Nome, MyProcess.ExitCode))
                        Throw New Exception("Falha no registro do componente " & reader.Nome & ", código " & MyProcess.ExitCode & ".")
                End Select
            Catch ex As Exception
                ' This also catches the UnauthorizedAccessException thrown for code 5, so it too
                ' ends up in the plain Exception raised after the loop.
                msgErro = msgErro & "Falha tentando registrar arquivo " & reader.Nome & ex.Message
            Finally
                If MyProcess IsNot Nothing Then MyProcess.Dispose()
            End Try
        Next

        ' msgErro starts as Nothing, which VB compares equal to "", so a run with no failures
        ' throws nothing.
        If msgErro <> "" Then
            Throw New Exception(msgErro)
        End If
    End Sub

#End Region

End Class
