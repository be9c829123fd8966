' Gathers shared helpers for a module-updating service: writing to the Windows event log and a
' text log file, resolving relative paths, comparing file versions and write times, and reading
' command-line parameters. The update checks resolve both paths with SubPath, read ProductVersion
' through BuscarVersaoArquivo and compare it with CompararVersoes, which reduces each part to
' digits with GetSoNumeros. RegistraLog keeps shared state across calls: one lazily created log
' file and an indentation prefix that grows and shrinks as groups open and close. Only
' GravarLogEventos and log need an instance.
Imports System.IO
Imports System.Text

Public Class Utils

    ''' <summary>
    ''' Prefix put before each line RegistraLog writes; it starts as Nothing, which VB concatenation
    ''' treats as an empty string, and changes in steps of five spaces.
    ''' </summary>
    Shared TextoIdentador As String
    ''' <summary>
    ''' Created on the first RegistraLog call and then reused by every later call.
    ''' </summary>
    Shared objArquivoLog As ArquivoLog

    ''' <summary>
    ''' The source is registered under the Application log if missing. ErroOcorrido entries are
    ''' written as Error and every other type as Information.
    ''' </summary>
    Public Sub GravarLogEventos(Acao As AcaoDetalhes)

        Try
            ' Create the source, if it does not already exist.
            If Not EventLog.SourceExists("GerModulosSVC") Then
                EventLog.CreateEventSource("GerModulosSVC", "Application")
            End If

            If Acao.Tipo = TipoAcaoNoficada.ErroOcorrido Then
                ' Write an event entry to the event log.
                EventLog.WriteEntry("GerModulosSVC",
                                    Acao.Descricao,
                                    EventLogEntryType.Error)
            Else
                ' Write an event entry to the event log.
                EventLog.WriteEntry("GerModulosSVC",
                                    Acao.Descricao,
                                    EventLogEntryType.Information)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub log(tipoNotificacao As TipoAcaoNoficada, mensagem As String)

        Try
            ' Wraps the pair into an AcaoDetalhes so callers can log without building one.
            Dim acao As New AcaoDetalhes(tipoNotificacao, mensagem)
            GravarLogEventos(acao)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Pega somente números da String
    ''' </summary>
    Public Shared Function GetSoNumeros(ByVal value As Object) As String


        Try
            Dim tmp As String = ""

            If Not value Is Nothing Then
                tmp = value.ToString.Trim
            End If

            Dim rtn As New StringBuilder()
            ' Each character is tested on its own, so "v1.2a" gives "12". Nothing, an empty string
            ' or a string with no digits gives "0", so CLng on the result never sees an empty
            ' string.
            For Each c As Char In tmp
                If Text.RegularExpressions.Regex.IsMatch(c.ToString, "^[0-9]+$") Then
                    rtn.Append(c)
                End If
            Next
            If String.IsNullOrEmpty(rtn.ToString) Then
                Return "0"
            Else
                Return rtn.ToString
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Shared Function ExisteVersaoOuDAtaMaisNOva(CaminhoOrigem As String, CaminhoDestino As String, NomeArquivo As String)
        ' True if the source is newer by ProductVersion or by last write time; either check alone
        ' is enough.
        If ExisteNovaVersaoArquivo(CaminhoOrigem, CaminhoDestino, NomeArquivo) OrElse ExisteArquivoComDataMaisNova(CaminhoOrigem, CaminhoDestino, NomeArquivo) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function ExisteNovaVersaoArquivo(CaminhoOrigem As String, CaminhoDestino As String, NomeArquivo As String) As Boolean
        ExisteNovaVersaoArquivo = False
        Try
            If String.IsNullOrEmpty(NomeArquivo) Then
                Exit Function
            End If

            Dim ArquivoOrigem As FileInfo = New FileInfo(SubPath(CaminhoOrigem, NomeArquivo))
            Dim ArquivoDestino As FileInfo = New FileInfo(SubPath(CaminhoDestino, NomeArquivo))

            ' A missing source never counts as newer; a present source with a missing destination
            ' always does, so it gets copied.
            If Not ArquivoOrigem.Exists Then
                Return False
            ElseIf Not ArquivoDestino.Exists Then
                Return True
            End If

            Dim versaoOrgiem As String = BuscarVersaoArquivo(CaminhoOrigem, NomeArquivo)
            Dim versaoDestino As String = BuscarVersaoArquivo(CaminhoDestino, NomeArquivo)

            ' The versions are compared part by part, so 1.3 is newer than 1.2.10.
            If CompararVersoes(versaoOrgiem, versaoDestino) > 0 Then
                Return True
            End If

            Return False
        Catch ex As Exception
            ' ValidarErrosLog writes the log and the Throw below passes the error on to the caller.
            ValidarErrosLog(ex, "ExisteNovaVersaoArquivo")
            Throw
        End Try
    End Function

    Public Shared Function CompararVersoes(v1 As String, v2 As String) As Integer
        ' Missing parts count as 0, so "1.2" equals "1.2.0". Each part is cut down to its digits,
        ' so a part like "rc" or an empty version string becomes 0. Result is negative, 0 or
        ' positive, as with CompareTo.
        Dim p1() As String = v1.Split("."c)
        Dim p2() As String = v2.Split("."c)
        For i As Integer = 0 To Math.Max(p1.Length, p2.Length) - 1
            Dim n1 As Long = If(i < p1.Length, CLng(GetSoNumeros(p1(i))), 0L)
            Dim n2 As Long = If(i < p2.Length, CLng(GetSoNumeros(p2(i))), 0L)
            If n1 <> n2 Then Return n1.CompareTo(n2)
        Next
        Return 0
    End Function

    Public Shared Function ExisteArquivoComDataMaisNova(CaminhoOrigem As String, CaminhoDestino As String, NomeArquivo As String) As Boolean
        ExisteArquivoComDataMaisNova = False
        Try
            If String.IsNullOrEmpty(NomeArquivo) Then
                Exit Function
            End If
            Dim ArquivoOrigem As FileInfo = New FileInfo(SubPath(CaminhoOrigem, NomeArquivo))
            Dim ArquivoDestino As FileInfo = New FileInfo(SubPath(CaminhoDestino, NomeArquivo))

            If Not ArquivoOrigem.Exists Then
                Return False
            ElseIf Not ArquivoDestino.Exists Then
                Return True
            End If

            ' Only a strictly later source write time counts; equal times return False.
            If ArquivoOrigem.LastWriteTime > ArquivoDestino.LastWriteTime Then
                Return True
            End If
            Return False
        Catch ex As Exception
            ValidarErrosLog(ex, "ExisteNovaVersaoArquivo")
            Throw
        End Try
    End Function

    Public Shared Function ExisteArquivo(path As String, arquivo As String, versao As String) As Boolean

        Try
            Dim file As FileInfo = New FileInfo(SubPath(path, arquivo))
            If Not file.Exists Then
                Return False
            End If
            ' Both versions are reduced to all their digits before comparing, so "1.2.3" and
            ' "12.3" both become 123.
            Dim fileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(file.FullName)

            If fileVersionInfo.ProductVersion Is Nothing Then Return False

            If CLng(GetSoNumeros(versao)) = CLng(GetSoNumeros(fileVersionInfo.ProductVersion)) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function ExisteArquivo(path As String, arquivo As String) As Boolean
        Try
            Return New FileInfo(SubPath(path, arquivo)).Exists
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function SubPath(LocalAtual As String, LocalFinal As String) As String

        Try
            ' An empty second part returns the first unchanged, and an empty first part returns
            ' the second, even when that is empty too.
            If String.IsNullOrEmpty(LocalFinal) AndAlso Not String.IsNullOrEmpty(LocalAtual) Then
                Return LocalAtual
            ElseIf String.IsNullOrEmpty(LocalAtual) Then
                Return LocalFinal
            End If
            Dim statusUnc As Boolean = False

            Try
                ' Substring throws on strings shorter than two characters; the empty Catch leaves
                ' statusUnc False for them.
                statusUnc = LocalAtual.Substring(0, 2) = "\\"
            Catch
            End Try

            Dim localAtualSplit As String() = LocalAtual.Split("\")
            ' Empty segments are dropped, which also strips the leading "\\" of a UNC path; it is
            ' put back at the end.
            Dim pathAtual() As String = localAtualSplit.Where(Function(i) Not String.IsNullOrEmpty(i.Trim)).ToArray
            Dim pathFinal As List(Of String) = LocalFinal.Split("\").ToList
            ' Counts every ".." segment in LocalFinal, not only the leading ones, and removes that
            ' many trailing folders from LocalAtual. Example: "C:\a\b\c" with "..\d\e.dll" gives
            ' qtd 1, so "C:\a\b\" is kept.
            Dim qtd As Integer = pathFinal.Where(Function(i) i = ".." AndAlso Not String.IsNullOrEmpty(i.Trim)).ToList.Count
            Dim paramPathFinal As String = String.Empty

            ' When qtd is at least the number of folders, this loop does not run and the result
            ' starts with LocalFinal's own segments.
            For index = 0 To pathAtual.Length() - qtd - 1
                paramPathFinal += pathAtual(index) & "\"
            Next

            pathFinal = LocalFinal.Split("\").ToList
            pathAtual = pathFinal.Where(Function(i) i <> ".." AndAlso Not String.IsNullOrEmpty(i.Trim)).ToArray()

            For index = 0 To pathAtual.Length() - 1
                ' Continuing the example, the segments that are not "..", "d" and "e.dll", are
                ' joined to give "C:\a\b\d\e.dll".
                paramPathFinal &= IIf(index = 0, "", "\") & pathAtual(index)
            Next

            Return IIf(statusUnc, "\\" & paramPathFinal, paramPathFinal)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function BuscarVersaoArquivo(path As String, arquivo As String) As String

        Try
            Dim file As FileVersionInfo = FileVersionInfo.GetVersionInfo(SubPath(path, arquivo))
            ' A file without version info yields "", which CompararVersoes treats as 0.
            If file.ProductVersion Is Nothing Then
                Return ""
            End If
            Return file.ProductVersion
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Sub ValidarErrosLog(ex As Exception, chave As String)
        RegistraLog("Erro ocorrido na chave : " & chave & vbCrLf &
                        "MENSAGEM : " & ex.Message & vbCrLf &
                        "DETALHES: " & ex.StackTrace)

    End Sub

    Public Shared Sub RegistraLog(ByVal Texto As String, Optional Identacao As opcaoIdentacao = opcaoIdentacao.Normal)

        If objArquivoLog Is Nothing Then
            objArquivoLog = New ArquivoLog("GerModuloslog.txt")
        End If

        Try
            ' The line is written with the current prefix before it changes, so an IniciarGrupo
            ' line stays at its own level and only the lines after it are indented five more
            ' spaces.
            objArquivoLog.Log(TextoIdentador + Texto)

            Select Case Identacao

                Case opcaoIdentacao.IniciarGrupo
                    TextoIdentador = TextoIdentador + "     "

                Case opcaoIdentacao.FecharGrupo
                    ' The length check keeps an extra FecharGrupo from cutting below zero
                    ' indentation.
                    If TextoIdentador.Length >= 5 Then
                        TextoIdentador = TextoIdentador.Substring(0, TextoIdentador.Length - 5)
                    End If

                Case opcaoIdentacao.Resetar
                    TextoIdentador = ""

            End Select

        Catch ex As Exception
            ' If the file log fails, the text goes to the event log, and if that write also fails,
            ' a second entry adds the original file error's message and stack trace.
            Try
                EventLog.WriteEntry("GerModulosUAU", Texto, EventLogEntryType.Information)
            Catch exA As Exception
                EventLog.WriteEntry("GerModulosUAU", "Erro ocorrido ao gravar arquivo de log do GerModulos. Log : " & Texto & vbCrLf &
                "MENSAGEM : " & ex.Message & vbCrLf &
                "DETALHES: " & ex.StackTrace, EventLogEntryType.Information)
            End Try

        End Try
    End Sub

    Public Shared Function TestaPermissaoEscritaNaPasta(Caminho As String) As Boolean

        If String.IsNullOrEmpty(Caminho) Then
            Return False
        End If

        If Not Directory.Exists(Caminho) Then
            Return False
        End If

        Try
            ' A random name avoids clashing with existing files, and DeleteOnClose removes the
            ' file when the Using block ends, so the test leaves nothing behind.
            Using fs As FileStream = File.Create(Path.Combine(Caminho, Path.GetRandomFileName()), 1, FileOptions.DeleteOnClose)
            End Using
            Return True

        Catch ex As Exception
            RegistraLog("Err no teste de escrita na pasta " & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the first entry that starts with Parametro, ignoring case and trimmed, or "" if none
    ''' match. Example: "/DIR= C:\x" with "/dir=" and removal on gives "C:\x".
    ''' </summary>
    Public Shared Function BuscaParametro(Vetparams As String(), Parametro As String, blnRemoverParametro As Boolean) As String
        BuscaParametro = ""
        For Each param As String In Vetparams
            If param.StartsWith(Parametro, True, Nothing) Then
                If blnRemoverParametro Then
                    BuscaParametro = param.Remove(0, Parametro.Length)
                Else
                    BuscaParametro = param
                End If
                BuscaParametro = BuscaParametro.Trim
                Exit For
            End If
        Next
    End Function

    Public Shared Function BuscaListaParametro(VetParams As String(), PArametro As String, blnRemoverParametro As Boolean) As String()

        Try
            Dim ArrayList As New ArrayList
            Dim nomeVetor() As String

            For Each param As String In VetParams

                ' Unlike BuscaParametro, this match is case-sensitive and collects every matching
                ' entry instead of stopping at the first.
                If param.StartsWith(PArametro) Then
                    If blnRemoverParametro Then
                        param = param.Remove(0, PArametro.Length)
                    End If

                    ArrayList.Add(param.Trim)

                End If
            Next

            ' Returns Nothing rather than an empty array when nothing matches, so callers must
            ' check for Nothing.
            If ArrayList.Count = 0 Then Return Nothing

            ReDim nomeVetor(ArrayList.Count - 1)
            ArrayList.CopyTo(nomeVetor, 0)

            Return nomeVetor

        Catch ex As ApplicationException
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The checks run in order and stop at the first failure, giving (False, message); (True, "")
    ''' means both ini files were found. The first file is looked up in the process's current
    ''' directory.
    ''' </summary>
    Public Shared Function VerificarUAUSvrEVAlido() As (Boolean, String)
        Dim GerArquivosIni As New GerArquivosIni
        ' verificar se existe o arquivo ini 
        If Not File.Exists(Path.Combine(Environment.CurrentDirectory, "uausvr.ini")) Then
            Return (False, "A pasta atual não possui o arquivo UAUSVR.ini .")
        End If
        Dim CaminhoUau As String = GerArquivosIni.LErCaminhoDoUAUSvr(Environment.CurrentDirectory)

        If CaminhoUau = "" Then
            Return (False, "O caminho informado no UAUsvr.ini está em branco.")
        End If

        If Not File.Exists(Path.Combine(CaminhoUau, "uaubd.ini")) Then
            Return (False, $"O caminho informado {CaminhoUau} não possui um arquivo UAUBD.ini.")
        End If

        Return (True, "")
    End Function

End Class
