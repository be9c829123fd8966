' Serves two WCF operations. One copies a file into the folder of the running executable while
' notifying the client. The other runs the setup and component-registration commands described by
' a slash-separated parameter string.
Imports GER.UAU.GerModulos
Imports GerModulosUAU.ExecutorScriptsReflexao
Imports System.IO

Public Class RegUAUComp
    Implements IRegUAUComp


    Public Sub CopiarArquivo(ByVal caminhoarquivo As String) Implements IRegUAUComp.CopiarArquivo
        Dim Cliente As IWCFClientCallback
        Cliente = System.ServiceModel.OperationContext.Current.GetCallbackChannel(Of IWCFClientCallback)()
        Cliente.NotifiCarEvento("iniciar copia ")
        Cliente.NotificarEvento2(New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, "Copia detalhada"))
        ' The file keeps its name and is placed in My.Application.Info.DirectoryPath, the folder
        ' of this executable.
        FileCopy(caminhoarquivo, My.Application.Info.DirectoryPath & "\" & Path.GetFileName(caminhoarquivo))
        Cliente.NotifiCarEvento("copiou")
    End Sub

    Public Function RegistraComponentesUAU(ByVal Parametros As String) As String Implements IRegUAUComp.RegistraComponentesUAU
        RegistrarEventLog("Parametros de entrada no GerModulosSvc: " & Parametros)
        Dim cmdReg As New CmdRegistrarComp(Parametros)
        Dim p As New PublicadorCallBacks
        Dim ut As New Utils
        Dim parametros_array() As String
        ' Example: "/REGCOMP /SETUP /P=C:\x" splits into "", "REGCOMP", "SETUP" and "P=C:\x"; only
        ' an exact, trimmed token passes the SETUP test below.
        parametros_array = Array.ConvertAll(Parametros.Split("/"), Function(item) item.Trim)

        ' The setup command always runs first, with the keyword REGCOMP changed to SETUPSP in the
        ' same parameter text.
        Dim cmdInstall As New CmdExecutaSetupUAU(Parametros.ToString.Replace("REGCOMP", "SETUPSP").ToString)
        p.Executor = cmdInstall
        p.Executor.Executar()
        ' With a SETUP token, registration runs only if RegistroUnistallW3264 reports the program
        ' and version named by cmdInstall as installed; without one, registration always runs.
        If Array.IndexOf(parametros_array, "SETUP") >= 0 Then
            If RegistroUnistallW3264.Get.ExisteProgramaInstalado(cmdInstall.SETUPUAU, cmdInstall.SETUPUAUVersao) Then
                p.Executor = cmdReg
                p.Executor.Executar()
            End If
        Else
            p.Executor = cmdReg
            p.Executor.Executar()
        End If

        Return " Executados " & Parametros
    End Function
End Class
