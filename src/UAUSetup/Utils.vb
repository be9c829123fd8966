' Shared helpers for the setup: version comparison, path joining, file and product-version checks,
' Windows event-log writing, a folder write test and command-line parameter lookup. GetSoNumeros
' reduces version text to its digits. CompararVersoes applies it to each dot-separated part, while
' the three-argument ExisteArquivo compares the whole digit string as one number. SubPath builds
' every file path these helpers open. Most methods rethrow errors unchanged, and
' ExisteNovaVersaoArquivo logs them through ValidarErrosLog first.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class Utils
    ''' <summary>
    ''' On first use this registers the GerModulosSVC source under the Application log, which needs
    ''' administrative rights. ErroOcorrido entries are written as errors and all others as
    ''' information.
    ''' </summary>
    Public Sub GravarLogEventos(Acao As AcaoDetalhes)
        Try
            If EventLog.SourceExists("GerModulosSVC") = False Then
                EventLog.CreateEventSource("GerModulosSVC", "Application")
            End If
            If Acao.Tipo = TipoAcaoNoficada.ErroOcorrido Then
                EventLog.WriteEntry("GerModulosSVC", Acao.Descricao, EventLogEntryType.Error)
            Else
                EventLog.WriteEntry("GerModulosSVC", Acao.Descricao, EventLogEntryType.Information)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub log(tipoNotificacao As TipoAcaoNoficada, mensagem As String)
        Try
            Dim Acao As New AcaoDetalhes(tipoNotificacao, mensagem)
            GravarLogEventos(Acao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Keeps only the characters 0-9, in order, so "v1.2-beta3" gives "123". Nothing, blank or
    ''' digit-free input gives "0", never an empty string.
    ''' </summary>
    Public Shared Function GetSoNumeros(value As Object) As String
        Try
            Dim strValue As String = ""
            If value IsNot Nothing Then
                strValue = value.ToString.Trim
            End If

            ' Keep only the digits.
            Dim stringBuffer As New StringBuilder
            For Each c As Char In strValue
                If Regex.IsMatch(c, "^[0-9]+$") Then
                    stringBuffer.Append(c)
                End If
            Next

            ' If there are no digits, return zero.
            If String.IsNullOrEmpty(stringBuffer.ToString) Then
                Return "0"
            End If

            ' Return number.
            Return stringBuffer.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns False for an empty name or a missing source file and True when the destination file
    ''' is missing. Otherwise it returns True only if CompararVersoes finds the source's product
    ''' version newer.
    ''' </summary>
    Public Shared Function ExisteNovaVersaoArquivo(CaminhoOrigem As String, CaminhoDestino As String, NomeArquivo As String) As Boolean
        Try
            If String.IsNullOrEmpty(NomeArquivo) Then Return False

            Dim fiOrigem As New IO.FileInfo(SubPath(CaminhoOrigem, NomeArquivo))
            Dim fiDestino As New IO.FileInfo(SubPath(CaminhoDestino, NomeArquivo))

            If fiOrigem.Exists = False Then Return False
            If fiDestino.Exists = False Then Return True

            Dim VersaoOrigem As String = Utils.BuscarVersaoArquivo(CaminhoOrigem, NomeArquivo)
            Dim VersaoDestino As String = Utils.BuscarVersaoArquivo(CaminhoDestino, NomeArquivo)
            If CompararVersoes(VersaoOrigem, VersaoDestino) > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            ValidarErrosLog(ex, "ExisteNovaVersaoArquivo")
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Compares dot-separated parts as numbers from the left and pads the shorter version with
    ''' zeros, so "1.10" beats "1.9" (10 &gt; 9) and "1.2" equals "1.2.0". The sign of the result
    ''' gives the order. A Nothing argument throws, and a part with more digits than a Long holds
    ''' throws OverflowException.
    ''' </summary>
    Public Shared Function CompararVersoes(v1 As String, v2 As String) As Integer
        Dim p1() As String = v1.Split("."c)
        Dim p2() As String = v2.Split("."c)
        For i As Integer = 0 To Math.Max(p1.Length, p2.Length) - 1
            Dim n1 As Long = If(i < p1.Length, CType(GetSoNumeros(p1(i)), Long), 0L)
            Dim n2 As Long = If(i < p2.Length, CType(GetSoNumeros(p2(i)), Long), 0L)
            If n1 <> n2 Then Return n1.CompareTo(n2)
        Next
        Return 0
    End Function
    Public Shared Function ExisteArquivo(path As String, arquivo As String, versao As String) As Boolean
        Try
            Dim fi As New IO.FileInfo(SubPath(path, arquivo))
            If fi.Exists = False Then Return False

            Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(fi.FullName)
            If info.ProductVersion Is Nothing Then Return False

            ' The whole digit strings are compared, so "1.2.3" equals "12.3" (both become 123).
            If CType(Utils.GetSoNumeros(versao), Long) = CType(Utils.GetSoNumeros(info.ProductVersion), Long) Then
                Return True
            End If
            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Shared Function ExisteArquivo(path As String, arquivo As String) As Boolean
        Try
            Dim fi As New IO.FileInfo(SubPath(path, arquivo))
            Return fi.Exists
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins a base folder and a relative path, dropping one trailing base segment for each ".."
    ''' anywhere in LocalFinal. For example, "C:\App\Bin" with "..\Data\x.dll" has one "..", so the
    ''' base becomes "C:\App\" and the result "C:\App\Data\x.dll". Empty segments are dropped, so
    ''' doubled backslashes collapse.
    ''' </summary>
    Public Shared Function SubPath(LocalAtual As String, LocalFinal As String) As String
        Try
            If String.IsNullOrEmpty(LocalFinal) AndAlso (Not String.IsNullOrEmpty(LocalAtual)) Then Return LocalAtual
            If String.IsNullOrEmpty(LocalAtual) Then Return LocalFinal

            Dim isFullPathComp As Boolean = False
            Try
                ' A base shorter than two characters throws here and stays non-UNC. A leading "\\"
                ' is put back at the end because the split below removes it.
                isFullPathComp = (LocalAtual.Substring(0, 2) = "\\")
            Catch : End Try
            Dim tempAtual() As String = (From i In LocalAtual.Split("\")
                                          Where Not String.IsNullOrEmpty(i.Trim)).ToArray

            Dim tempFinal As List(Of String) = (From i In LocalFinal.Split("\") Select i).ToList

            Dim Voltar As Integer = (From i In tempFinal Where i = ".." AndAlso (Not String.IsNullOrEmpty(i.Trim))).ToList.Count
            Dim str As String = String.Empty

            ' When there are more ".." than base segments, this loop never runs and the whole base
            ' is dropped.
            For i As Integer = 0 To tempAtual.Length - Voltar - 1
                str = str & tempAtual(i) & "\"
            Next

            tempFinal = (From i In LocalFinal.Split("\") Where i <> ".." AndAlso (Not String.IsNullOrEmpty(i.Trim)) Select i).ToList

            For i As Integer = 0 To tempFinal.Count - 1
                str = str & IIf(i = 0, "", "\") & tempFinal(i)
            Next

            Return IIf(isFullPathComp, "\\" & str, str)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns "" when the file carries no product version.
    ''' </summary>
    Public Shared Function BuscarVersaoArquivo(path As String, arquivo As String) As String
        Try
            Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(SubPath(path, arquivo))
            If info.ProductVersion Is Nothing Then Return ""
            Return info.ProductVersion
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The key, the message and the stack trace go on separate lines of one text, which is handed
    ''' to GerModulos.RegistrarEventLog.
    ''' </summary>
    Public Shared Sub ValidarErrosLog(ByVal ex As Exception, chave As String)
        GerModulos.RegistrarEventLog("Erro ocorrido na chave : " & chave & vbCrLf & "MENSAGEM : " & ex.Message & vbCrLf & "DETALHES: " & ex.StackTrace)
    End Sub

    Public Shared Function TestaPermissaoEscritaNaPasta(Caminho As String) As Boolean
        Try
            If String.IsNullOrEmpty(Caminho) OrElse (Not Directory.Exists(Caminho)) Then Return False
            Try
                ' The random-named file is opened with DeleteOnClose, so disposing it removes it.
                ' Any failure to create it answers False.
                Using fs As FileStream = File.Create( _
                    Path.Combine(Caminho, _
                                 Path.GetRandomFileName()), _
                    1, _
                    FileOptions.DeleteOnClose _
                    )
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Shared Function BuscaParametro(Vetparams As String(), Parametro As String, blnRemoverParametro As Boolean) As String
        Dim retorno As String = ""
        For Each param As String In Vetparams
            ' Only the first match is returned, and matching ignores case. For "/dir=C:\x" and
            ' "/DIR=" with removal, the result is "C:\x". No match gives "".
            If param.StartsWith(Parametro, True, Nothing) Then
                If blnRemoverParametro Then
                    retorno = param.Remove(0, Parametro.Length)
                Else
                    retorno = param
                End If
                retorno = retorno.Trim
                Exit For
            End If
        Next
        Return retorno
    End Function

    Public Shared Function BuscaListaParametro(VetParams As String(), PArametro As String, blnRemoverParametro As Boolean) As String()
        Try
            Dim lista As New System.Collections.ArrayList
            For Each param As String In VetParams
                ' Unlike BuscaParametro, matching here is case-sensitive and every match is kept
                ' in order. No match returns Nothing rather than an empty array.
                If param.StartsWith(PArametro) Then
                    If blnRemoverParametro Then param = param.Remove(0, PArametro.Length)
                    lista.Add(param.Trim)
                End If
            Next
            If lista.Count = 0 Then Return Nothing
            Dim retorno(0 To lista.Count - 1) As String
            lista.CopyTo(retorno, 0)
            Return retorno

        Catch ex As ApplicationException
            Throw
        End Try
    End Function

End Class
