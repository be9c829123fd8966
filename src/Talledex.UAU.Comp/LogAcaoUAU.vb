''' <summary>
''' Appends timestamped, one-line entries to a text log file and exposes this to COM. Either
''' constructor or CriarInstanciaVB6 runs ConfigurarLog, which fixes the starting path and the
''' encoding. LogAcao then appends entries and rolls over to a new file once the current one reaches
''' 30,000,000 bytes. SequenciaValue, shared with MontaNomeArquivoLog, numbers each rolled file.
''' </summary>
<ComClass()>
Public Class LogAcaoUAU
    Private PathValue As String
    Private SequenciaValue As Integer
    Private EncoderValue As System.Text.Encoding
    Private NomePersonalizado As Boolean
    Private PathBaseValue As String

    Private Function MontaNomeArquivoLog() As String
        Dim FullPath As String
        If NomePersonalizado Then
            Dim fi = My.Computer.FileSystem.GetFileInfo(PathBaseValue)
            ' fi.Name keeps its extension, so base "C:\x\app.log" at sequence 2 gives
            ' "C:\x\app.log-2.log".
            FullPath = My.Computer.FileSystem.CombinePath(fi.DirectoryName, fi.Name) + "-" + SequenciaValue.ToString() +
                       CStr(IIf(fi.Extension <> "" AndAlso fi.Extension <> ".", fi.Extension, ""))
        Else
            Dim ProcessCurrent As Process = Process.GetCurrentProcess
            ' Process id 1234 at 09:05, sequence 1, gives "1234COMPONENTES-UAU-<ddMMyyyy>-0905-1"
            ' in the working directory, with no extension; each rollover takes a fresh timestamp.
            FullPath = My.Computer.FileSystem.CombinePath(System.Environment.CurrentDirectory, ProcessCurrent.Id.ToString + "COMPONENTES-UAU-" + DateTime.Now.ToString("ddMMyyyy-HHmm") + "-" & SequenciaValue)
        End If

        Return FullPath

    End Function

    Public Sub New()


    End Sub

    <Obsolete("Para uso exclusivo no VB6, não deve ser utilizado esse metódo dentro do .NET")>
    Public Overloads Sub CriarInstanciaVB6(Optional PathArquivo As String = "", Optional Encoder As String = "ISO-8859-1")
        ConfigurarLog(PathArquivo, Encoder)
    End Sub

    Private Sub ConfigurarLog(PathArquivo As String, Encoder As String)
        Try
            SequenciaValue = 1
            ' A path that does not exist yet falls back to a generated name; an existing one is
            ' first written under its own name, without a suffix.
            If Not String.IsNullOrEmpty(PathArquivo) AndAlso My.Computer.FileSystem.FileExists(PathArquivo) Then
                PathValue = PathArquivo
                PathBaseValue = PathArquivo
                NomePersonalizado = True
            Else
                PathValue = MontaNomeArquivoLog()
                NomePersonalizado = False
            End If

            Select Case Encoder.ToUpper()
                Case "UTF8"
                    EncoderValue = System.Text.Encoding.UTF8
                Case "UTF7"
                    EncoderValue = System.Text.Encoding.UTF7
                Case "UTF32"
                    EncoderValue = System.Text.Encoding.UTF32
                Case "ASCII"
                    EncoderValue = System.Text.Encoding.ASCII
                Case "UNICODE"
                    EncoderValue = System.Text.Encoding.Unicode
                ' Other names, including the default ISO-8859-1, go to GetEncoding, which throws
                ' on unknown names.
                Case Else
                    EncoderValue = System.Text.Encoding.GetEncoding(Encoder)
            End Select

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub New(Optional PathArquivo As String = "", Optional Encoder As String = "ISO-8859-1")
        ConfigurarLog(PathArquivo, Encoder)
    End Sub

    Public Sub LogAcao(Origem As String, Menssagem As String)
        Try
            Dim fi = My.Computer.FileSystem.GetFileInfo(PathValue)
            ' Size is checked before writing, so a file can pass the limit by one entry.
            If fi.Exists AndAlso fi.Length >= 30 * 1000 * 1000 Then
                SequenciaValue += 1
                PathValue = MontaNomeArquivoLog()
            End If
            Dim Descricao As String = DateTime.Now.ToString("HH:mm:ss") + " | " + Origem + " | " +
                                      Menssagem.Replace(vbLf, " ").Replace(vbCr, " ")

            System.IO.File.AppendAllText(PathValue, Descricao + vbNewLine, EncoderValue)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
