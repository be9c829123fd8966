''' <summary>
''' Base class for commands built from one slash-separated parameter string. Subclasses implement
''' Executar and report through the ExecutarAcao and ErroAtualizandoArquivo events, which are also
''' written to the Windows event log. Reporting an error sets the OcorreuErros flag, and the Busca*
''' helpers pick values out of the split parameter array.
''' </summary>
Public MustInherit Class CmdExecutor
    Protected Parametros As String

    Public Sub New(ByVal Params As String)
        Parametros = Params
    End Sub

    Public MustOverride Function Executar() As Boolean

    Public Event ExecutarAcao(ByVal Acao As String)
    ''' <summary>
    ''' The event is raised before logging, so listeners get the message even when writing to the
    ''' event log fails; any logging error is ignored.
    ''' </summary>
    Protected Sub OnExecutarAcao(ByVal Acao As String)
        RaiseEvent ExecutarAcao(Acao)
        'Log Acao
        Try
            EventLog.WriteEntry("GerModulosUAU", Acao, EventLogEntryType.Information)
        Catch ex As Exception

        End Try
    End Sub

    Public Event AcaoFinalizada()
    Protected Sub OnAcaoFinalizada()
        RaiseEvent AcaoFinalizada()
    End Sub

    Public Event ErroAtualizandoArquivo(ByVal MensagemErro As String)
    Protected Sub OnErroAtualizandoArquivo(ByVal msgErro As String)
        ' Errors are logged with the Information entry type as well. OcorreuErrosValue is only
        ' ever set to True, so once an error is reported the flag stays set for the life of the
        ' instance.
        RaiseEvent ErroAtualizandoArquivo(msgErro)
        OcorreuErrosValue = True
        'Log Erro 
        Try
            EventLog.WriteEntry("GerModulosUAU", msgErro, EventLogEntryType.Information)
        Catch ex As Exception

        End Try
    End Sub

    Private OcorreuErrosValue As Boolean
    Public ReadOnly Property OcorreuErros() As Boolean
        Get
            Return OcorreuErrosValue
        End Get
    End Property

#Region "Metodos"
    ''' <summary>
    ''' Returns the first item that starts with Parametro, ignoring case, trimmed and with the
    ''' prefix removed when blnRemoverParametro is True: "id=12 " with "ID=" gives "12". No match
    ''' returns an empty string, and later duplicates are ignored.
    ''' </summary>
    Protected Function BuscaParametro(ByVal Vetparams() As String, ByVal Parametro As String, ByVal blnRemoverParametro As Boolean) As String
        Dim valorParametro As String = ""
        For Each Item As String In Vetparams
            If Item.StartsWith(Parametro, True, Nothing) Then
                If blnRemoverParametro Then
                    valorParametro = Item.Remove(0, Parametro.Length)
                Else
                    valorParametro = Item.Trim
                End If
                valorParametro = valorParametro.Trim
                Exit For
            End If
        Next
        Return valorParametro
    End Function

    ''' <summary>
    ''' Here the prefix match is case-sensitive. Returns Nothing when nothing matches.
    ''' </summary>
    Protected Function BuscaListaParametro(ByVal VetParams() As String, ByVal PArametro As String, ByVal blnRemoverParametro As Boolean) As String()
        Try
            ' Keeps every match in parameter order, each trimmed after the prefix is removed.
            Dim lista As New ArrayList
            For Each Item As String In VetParams
                If Item.StartsWith(PArametro) Then
                    If blnRemoverParametro Then
                        Item = Item.Remove(0, PArametro.Length)
                    End If
                    lista.Add(Item.Trim)
                End If
            Next
            If lista.Count = 0 Then
                Return Nothing
            Else
                Dim result(lista.Count - 1) As String
                lista.CopyTo(result)
                Return result
            End If
        Catch ex As ApplicationException
            Throw ex
        End Try
    End Function
#End Region

End Class
