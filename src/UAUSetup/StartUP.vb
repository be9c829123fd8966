' Program entry point. With arguments, it shows frmMensagemEventos and strips the program folder
' from the raw command line. It then logs the result, builds the command through
' InterpretadorComandos, runs it synchronously and closes the form. Without arguments, it builds a
' "/REGCOMP" line listing every .dll and .ocx file in the current directory and runs that the same
' way. Any exception is shown in a message box titled with its type name and then rethrown.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Public Class StartUP
    Private Const MAX_PATH As Integer = 256

    <DllImport("mscoree.dll", EntryPoint:="GetCORSystemDirectory", ExactSpelling:=True, CharSet:=CharSet.Unicode)> _
    Public Shared Function GetCORSystemDirectory(ByVal buf As StringBuilder, ByVal cchBuf As Integer, ByRef cchRequired As Integer) As Integer
    End Function

    <STAThread()> _
    Public Shared Sub Main()
        Try
            If My.Application.CommandLineArgs.Count > 0 Then
                If My.Application.CommandLineArgs.Count > 0 Then
                    Application.EnableVisualStyles()
                    Application.SetCompatibleTextRenderingDefault(False)
                    Dim Executor As CmdExecutor
                    Dim frm As New frmMensagemEventos
                    frm = New frmMensagemEventos
                    Dim Parametros As String
                    ' Environment.CommandLine holds the program path too. Example: folder "C:\App"
                    ' and line "C:\App\UAUSetup.exe /COPIARQ /P=X" leave "UAUSetup.exe /COPIARQ
                    ' /P=X". The leftover file name sits before the first "/", where the
                    ' interpreter ignores it. A quoted path fails StartsWith and the line is kept
                    ' whole.
                    If Environment.CommandLine.StartsWith(My.Application.Info.DirectoryPath) Then
                        Parametros = Environment.CommandLine.Remove(0, My.Application.Info.DirectoryPath.Length + 1)
                    Else
                        Parametros = Environment.CommandLine
                    End If
                    GerModulos.RegistrarEventLog("Parametros de entrada: " + Parametros)
                    frm.Show()
                    Executor = InterpretadorComandos.CriarCmdExecutor(Parametros)
                    frm.Executor = Executor
                    ' Blocks until the command finishes. Only then is the form closed.
                    frm.Executor.Executar()
                    frm.FecharFormulario()
                End If
            Else
                RegistrarDLLDiretorioCorrente()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.GetType.Name)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text after the first token starting with "P=", matched case-insensitively and
    ''' trimmed. Example: "/REGCOMP /P=C:\Mods /Fa.dll" gives "C:\Mods". A missing or blank path
    ''' throws.
    ''' </summary>
    Public Shared Function ExtrairCaminhoArquivos(ByVal Parametros As String) As String
        Dim strCaminho As String = ""
        Try
            Dim TokenParametros() As String = Parametros.Split("/"c)
            For Each Token As String In TokenParametros
                If Token.StartsWith("P=", True, Nothing) Then
                    strCaminho = Token.Substring(2).Trim
                    Exit For
                End If
            Next
            If strCaminho.Trim = "" Then Throw New Exception("Não foi informado o caminho dos Módulos DRADEVIO corretamente.")
            Return strCaminho
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Shared Sub RegistrarDLLDiretorioCorrente()
        Dim Diretorio As DirectoryInfo
        Dim ListaArquivos As New List(Of FileInfo)
        Dim Arquivo As FileInfo
        Dim i As Integer
        Dim Executor As CmdExecutor
        Dim frm As New frmMensagemEventos
        frm.Show()
        Diretorio = New DirectoryInfo(My.Computer.FileSystem.CurrentDirectory)
        ' The "*.dll" and "*.ocx" patterns follow Windows matching rules, so they can also match
        ' longer extensions that begin with those three letters.
        ListaArquivos.AddRange(Diretorio.GetFiles("*.dll"))
        ListaArquivos.AddRange(Diretorio.GetFiles("*.ocx"))
        Dim Parametros As String = ""
        For i = 0 To ListaArquivos.ToArray.Length - 1
            Arquivo = CType(ListaArquivos.ToArray.GetValue(i), FileInfo)
            ' Each file becomes " /F" plus its name, for example " /Fa.dll /Fb.ocx".
            Parametros = Parametros + " /F" + Arquivo.Name
        Next
        ' An empty directory still yields "/REGCOMP /P=<dir> ". That line has an action token, so
        ' the interpreter accepts it.
        Parametros = "/REGCOMP /P=" + Diretorio.FullName + " " + Parametros
        Executor = InterpretadorComandos.CriarCmdExecutor(Parametros)
        frm.Executor = Executor
        Executor.Executar()
        frm.FecharFormulario()
    End Sub

    Public Shared Function GetNetFrameworkDirectory() As String
        ' The directory of the runtime this process is running on.
        Return RuntimeEnvironment.GetRuntimeDirectory()
    End Function
End Class
