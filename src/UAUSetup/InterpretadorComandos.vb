''' <summary>
''' Turns a command line into the command object for its action. The line is split on "/", and the
''' second piece, trimmed and upper-cased, selects one of six command classes. The whole unsplit
''' line is passed to the chosen command. Example: "UAUSetup.exe /regcomp /P=C:\x" selects
''' CmdRegistrarComp. A line with no "/" is rejected, and so is an unknown action.
''' </summary>
Public Class InterpretadorComandos

    Public Shared Function CriarCmdExecutor(ByVal Parametros As String) As CmdExecutor
        Dim strAcao As String
        Dim Cmd As CmdExecutor
        Dim TokenParametros() As String
        TokenParametros = Parametros.Split("/"c)

        If TokenParametros.GetUpperBound(0) <= 0 Then Throw New Exception("Comandos informados insuficientes.")
        strAcao = TokenParametros(1).Trim.ToUpper
        Select Case strAcao
            Case "REGCOMP"
                Cmd = New CmdRegistrarComp(Parametros)
            Case "COPIARQ"
                Cmd = New CmdCopiarArquivos(Parametros)
            Case "UPDATEGERMODULOS"
                Cmd = New CmdAtualizarGermodulosSVC(Parametros)
            Case "UPDATEINFOUAU"
                Cmd = New CmdAtualizarInfoUau(Parametros)
            Case "SETUPSP"
                Cmd = New CmdExecutaSetupUAU(Parametros)
            Case "REGCOMPSETUPSP"
                Cmd = New CmdRegistrarCompSetupUAU(Parametros)
            Case Else
                Throw New Exception("O parâmentro de ação informado : '" & _
                            strAcao + "' não foi encontrado ou é inválido." + ControlChars.CrLf + _
                            "Linha complea: " + Parametros)
        End Select
        Return Cmd
    End Function

End Class
