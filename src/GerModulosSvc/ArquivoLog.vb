Imports System.IO

''' <summary>
''' Text log kept beside the program: each Log call appends one line, after the date and time.
''' </summary>
Public Class ArquivoLog
    Private ReadOnly CaminhoArquivo As String

    Public Sub New(ByVal NomeArquivo As String)
        CaminhoArquivo = Path.Combine(My.Application.Info.DirectoryPath, NomeArquivo)
    End Sub

    Public Sub Log(ByVal Texto As String)
        SyncLock GetType(ArquivoLog)
            File.AppendAllText(CaminhoArquivo, Now.ToString("dd/MM/yyyy HH:mm:ss") & " " & Texto & vbCrLf)
        End SyncLock
    End Sub
End Class
