' Entry point when the executable is started directly. With command-line arguments, it strips the
' program folder from the raw command line and passes the rest to InterpretadorComandos, which
' builds the CmdExecutor to run. With no arguments, it registers every DLL found beside the
' executable through a generated /REGCOMP command.
Imports GER.UAU.GerModulos
Imports System.Environment
Imports System.Runtime.InteropServices
Imports System.IO


Public Class StartUP
    Private Const MAX_PATH As Integer = 256

    Public Shared Sub Main()
        Try

            If My.Application.CommandLineArgs.Count > 0 Then
                If My.Application.CommandLineArgs.Count > 0 Then
                    Dim cmd As String
                    ' Example: with program folder C:\Svc and command line C:\Svc\app.exe
                    ' /REGCOMP, the result is app.exe /REGCOMP, since the extra character removed
                    ' is the backslash after the folder. A quoted path does not match StartsWith
                    ' and is kept whole.
                    If CommandLine.StartsWith(My.Application.Info.DirectoryPath) Then
                        cmd = CommandLine.Remove(0, My.Application.Info.DirectoryPath.Length + 1)
                    Else
                        cmd = CommandLine
                    End If

                    RegistrarEventLog(cmd)
                    Executarcomandos(cmd)
                End If
            Else
                RegistrarDLLDiretorioCorrente()
            End If

        Catch ex As Exception
            Throw ex

        End Try


    End Sub


    Public Shared Sub Executarcomandos(ByVal Parametros As String)
        Try
            Dim cmd As CmdExecutor
            Dim p As New PublicadorCallBacks
            ' An empty string falls back to registering the DLLs in the program folder, the same
            ' as running without arguments.
            If Parametros = "" Then
                RegistrarDLLDiretorioCorrente()
                Exit Sub

            End If

            cmd = InterpretadorComandos.CriarCmdExecutor(Parametros)
            ' Assigning Executor before Executar hooks the executor's events to the publisher.
            p.Executor = cmd
            cmd.Executar()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Shared Sub RegistrarDLLDiretorioCorrente()
        Dim p As New PublicadorCallBacks
        Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(My.Application.Info.DirectoryPath)
        Dim arquivos As IO.FileInfo() = di.GetFiles("*.dll")

        Dim arquivo As IO.FileInfo
        Dim cmdstr As String = ""
        Dim cmd As CmdExecutor
        For i As Integer = 0 To arquivos.Length - 1
            arquivo = CType(arquivos.GetValue(i), IO.FileInfo)

            ' Example: a.dll and b.dll in C:\Svc produce "/REGCOMP /P=C:\Svc  /Fa.dll /Fb.dll";
            ' each file gets its own /F switch with no space before the name.
            cmdstr &= " " & "/F" & arquivo.Name

        Next
        cmdstr = "/REGCOMP /P=" & di.FullName & " " & cmdstr

        cmd = InterpretadorComandos.CriarCmdExecutor(cmdstr)
        p.Executor = cmd
        cmd.Executar()

    End Sub

    ''' <summary>
    ''' Obtem o diretorio onde esta instado o .net framework.Utilizar esta função para obter o diretorio do Framework.
    ''' </summary>
    Public Shared Function GetNetFrameworkDirectory() As String
        ' Returns the folder of the common language runtime the process is running on.
        Return RuntimeEnvironment.GetRuntimeDirectory
    End Function


End Class
