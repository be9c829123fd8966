' Collects SQL statements into semicolon-terminated batches and runs them through a SQL client
' entity. AdicionarComando appends each statement to the last batch until that batch reaches the
' length limit, then starts a new one. ExecutarComandos either sends each batch whole or splits it
' and sends its statements one by one, raising a progress event per batch. The pending list is
' emptied after a run, whether it succeeds or fails. The two formatting functions turn batches
' into readable text, one statement per line.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Sistema

<ComClass()>
Public Class ComandosSQLNoQuery

    Private _listaComando As New List(Of String)

    Public Property EventosAcoesValue As Obras.Eventos.ObrasEventos = New Obras.Eventos.ObrasEventos

    ''' <summary>
    ''' The limit is checked before appending, so a batch can grow past it: with the default 10000,
    ''' a batch of 9990 characters still takes the next statement, and only a batch of 10000 or more
    ''' starts a new entry.
    ''' </summary>
    Private _maxLength As Double = 10000
    Public WriteOnly Property TamanhoMaximoComandos As Integer
        Set(value As Integer)
            _maxLength = value
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Sub New(maxCommandLength As Double)
        _maxLength = maxCommandLength
    End Sub

    Public Function ObterComandosFormatados() As String
        Try
            Dim resultado As New Text.StringBuilder
            For Each linha In _listaComando

                ' Each batch is split back into statements so every statement gets its own line
                ' ending in a single semicolon.
                For Each sql As String In linha.Split(";")

                    If String.IsNullOrWhiteSpace(sql) = False Then
                        resultado.AppendLine(sql.Trim & ";")
                    End If

                Next

            Next linha
            Return resultado.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub AdicionarComando(comandoSQL As String)
        Try

            If _listaComando.Count = 0 Then
                _listaComando.Add(comandoSQL & ";")
            Else
                Dim sqlAnterior = _listaComando.Item(_listaComando.Count - 1)

                If sqlAnterior.Length >= _maxLength Then
                    _listaComando.Add(comandoSQL & ";")
                Else
                    _listaComando.Item(_listaComando.Count - 1) = sqlAnterior & comandoSQL & ";"
                End If

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ObterSqlsFormatados(sqls As String) As String

        ' Line breaks are removed inside each statement, so a multi-line statement comes out as
        ' one line.
        Dim listaSeparada = sqls.Split(";") _
            .Select(Function(c) c.Trim.Replace(vbCrLf, "").Replace(vbLf, "").Replace(vbCr, "")) _
            .Where(Function(c) String.IsNullOrEmpty(c) = False) _
            .ToList
        Dim sqlsFormatados = String.Join(Environment.NewLine, listaSeparada)

        Return sqlsFormatados

    End Function

    Public Function ExecutarComandos(nomeAtualizacao As String, Optional executarPrompt As Boolean = True, Optional executarIndividualmente As Boolean? = Nothing) As ResultadoExecucao
        Dim entity As New DAL.SqlClientEntity()
        Dim result As New ResultadoExecucao()
        ' One-based batch counter, sent with the batch total in each progress event.
        Dim i = 1

        Try
            ' With no explicit choice, individual execution is on only when the general setting
            ' reads "SIM" in any letter case; the default is "Nao".
            If executarIndividualmente Is Nothing Then
                Dim config As New GerConfiguracoesUAU
                executarIndividualmente = (UCase(config.ConsultarConfigGerais("Suporte", "ExecutarComandosIndividualmente", "Nao")) = "SIM")
            End If

            If executarIndividualmente Then

                For Each comando In _listaComando

                    ' The trailing semicolon leaves an empty piece, which is dropped here, as is a
                    ' piece that is exactly a line break.
                    Dim listItems = comando.Split(";").Where(Function(c) Not String.IsNullOrEmpty(c) And c <> vbCrLf).ToList()

                    If executarPrompt Then
                        ' Here i counts batches, and the total passed is the number of
                        ' batches.
                        _EventosAcoesValue.onExecutarAcao(String.Format("Executando comandos de atualização em {0} ({1})", nomeAtualizacao, i.ToString), i, _listaComando.Count)
                    End If

                    For Each item In listItems

                        Try
                            entity.ExecuteSql(item)
                        Catch ex As Exception

                            ' The failing statement and then its whole batch are logged before
                            ' rethrowing; statements that already ran are not undone here.
                            UAUInfra.UAULogger.LogError(ex.StackTrace & Environment.NewLine & Environment.NewLine & item)
                            UAUInfra.UAULogger.LogError(ex.StackTrace & Environment.NewLine & Environment.NewLine & ObterSqlsFormatados(comando))
                            Throw
                        End Try

                    Next
                    'fim for do comando string after split

                    i += 1

                Next

                _listaComando.Clear()

                result.Sucesso = True
                Return result

            End If

            For Each comando In _listaComando

                If executarPrompt Then
                    _EventosAcoesValue.onExecutarAcao(String.Format("Executando comandos de atualização em {0} ({1})", nomeAtualizacao, i.ToString), i, _listaComando.Count)
                End If

                entity.ExecuteSql(comando)
                i += 1
            Next

            _listaComando.Clear()

            result.Sucesso = True

            Return result

        Catch ex As Exception

            ' Pending commands are discarded on failure, so a retry has to add them again.
            _listaComando.Clear()
            Throw

        End Try

    End Function

End Class
