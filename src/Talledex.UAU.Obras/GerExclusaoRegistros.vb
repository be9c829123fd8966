' Deletes rows from a table and deals with the rows in other tables that depend on them through
' foreign keys. ExcluirDadosTabelas creates the work table comandosAlterFK if it is missing and
' renames foreign keys that have dots in their names. It can then walk the foreign-key graph
' outward from the root table, storing one row per foreign key: a drop-and-re-add script and a
' DELETE for orphaned child rows. ExecutarComandoExclusaoPeloRS reads those rows back, swaps and
' disables each constraint, deletes the root rows, and removes orphans. It then rebuilds each
' constraint and re-enables it. The rows for a root table must be built once with
' executarMontagemFK True before execution can find anything, and progress is reported through
' EventosAcoesValue.
Imports System.Runtime.InteropServices
Imports System.Text

<ComClass()> _
Public Class GerExclusaoRegistros
    ''' <summary>
    ''' Keys of the form "childTable-fkName" that have already been recursed into, so a cycle of
    ''' foreign keys cannot recurse forever; cleared at the start of each build.
    ''' </summary>
    Dim tabelas As New List(Of String)()
    ''' <summary>
    ''' One entry per distinct ALTER script collected in the current build; AddComando uses it to
    ''' skip duplicates, and the one-argument GerarComando walks it to build the orphan deletes.
    ''' </summary>
    Dim ListaDeComandos As New List(Of ComandosGeral)
    ''' <summary>
    ''' Entries that failed in ExecutarComandoExclusao; Except compares ComandosGeral by reference,
    ''' which works because the same instances are added here.
    ''' </summary>
    Dim comandosComErro As New List(Of ComandosGeral)
    ''' <summary>
    ''' Accumulates every orphan DELETE built by InserirComandoDeleteManual; ExecutarComandoExclusao
    ''' runs them in order.
    ''' </summary>
    Dim ListcomandosDeleteManual As New List(Of String)


    ''' <summary>
    ''' Shared connection wrapper used by most methods; the two-argument GerarComando and
    ''' ExecutarComandoExclusao declare their own local instance instead.
    ''' </summary>
    Private cmd As New DAL.SqlClientEntity()
    Private comandos As New StringBuilder()

    Private _EventosAcoesValue As New Obras.Eventos.ObrasEventos

    Public ReadOnly Property EventosAcoesValue As Obras.Eventos.ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property

    ''' <summary>
    ''' condicaoExclusao is placed verbatim after WHERE in the root DELETE, and
    ''' valorRegistroExcluido only appears in progress messages. The returned result comes entirely
    ''' from ExecutarComandoExclusaoPeloRS.
    ''' </summary>
    Public Function ExcluirDadosTabelas(nomeTabela As String, condicaoExclusao As String, executarMontagemFK As Boolean, valorRegistroExcluido As String) As Comp.ResultadoExecucao

        Try

            Dim resultadoExecucao = New Comp.ResultadoExecucao
            Dim rs As New UAUADODB.Recordset()
            resultadoExecucao.Sucesso = True

            ' Each work row holds comando ("ALTER ... DROP CONSTRAINT x;" newline "ALTER ... ADD
            ' CONSTRAINT x ... ON DELETE CASCADE"), comandoDelete (the orphan DELETE), fkname and
            ' tabelaRaiz (the root table the walk started from).
            If cmd.LoadSqlRecordset("SELECT * FROM sys.objects WHERE NAME = 'comandosAlterFK'").RecordCount = 0 Then
                cmd.ExecuteSql("CREATE TABLE comandosAlterFK (comando VARCHAR(MAX), comandoDelete VARCHAR(MAX), fkname VARCHAR(MAX), tabelaRaiz VARCHAR(MAX))")
            End If

            ' Runs before the graph walk, so the scripts stored afterwards already use the renamed
            ' constraints.
            ValidarFkComCaracteresEspeciais()

            ' With False, whatever rows an earlier build stored for this root table are reused
            ' unchanged.
            If executarMontagemFK Then
                GerarComando(nomeTabela)
            End If

            Return ExecutarComandoExclusaoPeloRS(nomeTabela, condicaoExclusao, valorRegistroExcluido)

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub GerarComando(nomeTabelaEx As String)
        Try

            Dim tabelaFilha As String = String.Empty

            Dim rs As New UAUADODB.RecordsetClass()
            Dim rsAux As Integer = 0

            ' Removes the previous rows for this root, so a rebuild replaces them instead of
            ' adding duplicates; single quotes are doubled to stay inside the SQL literal.
            If cmd.LoadSqlRecordset($"SELECT * FROM comandosAlterFK WHERE tabelaRaiz = '{Replace(nomeTabelaEx, "'", "''")}' ").RecordCount > 0 Then
                cmd.ExecuteSql($"DELETE FROM comandosAlterFK WHERE tabelaRaiz = '{Replace(nomeTabelaEx, "'", "''")}' ")
            End If

            ListaDeComandos.Clear()
            tabelas.Clear()
            GerarComando(nomeTabelaEx, nomeTabelaEx)

            ' AddComando already inserted one row per entry, so each orphan DELETE is attached to
            ' that row by an UPDATE matched on comando text and root table.
            For Each item In ListaDeComandos
                rsAux += 1
                _EventosAcoesValue.onExecutarAcao($"Montando os comandos de exclusão das tabelas relacionadas a tabela '{nomeTabelaEx}' ...", rsAux, ListaDeComandos.Count)

                cmd.ExecuteSql(InserirComandoDeleteManual(item, nomeTabelaEx))

            Next
            _EventosAcoesValue.onExecutarAcao($"Fim da montagem de comandos de exclusão dos relacionamentos da tabela '{nomeTabelaEx}'.")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a DELETE that removes child rows whose foreign-key columns are not null yet have no
    ''' parent row. For one key (ObraId -&gt; Id) from Item to Obra it gives "DELETE TF FROM Item TF
    ''' LEFT JOIN Obra TP ON TF.ObraId = TP.Id WHERE TP.Id IS NULL AND TF.ObraId IS NOT NULL;". A
    ''' composite key adds one AND join and one IS NOT NULL test per column.
    ''' </summary>
    Private Function InserirComandoDeleteManual(comandosComErro As ComandosGeral, nomeTabelaEx As String) As String
        Try
            Dim comandoAux As New StringBuilder
            Dim id As String = String.Empty
            comandoAux.Clear()

            id = String.Empty
            comandoAux.AppendLine($"DELETE TF FROM {comandosComErro.TabelaFilha} TF")
            comandoAux.AppendLine($"LEFT JOIN {comandosComErro.TabelaPai} TP")
            For Each chave In comandosComErro.Chaves
                ' Equals on the Chave instance puts ON before the first pair and AND before the
                ' rest; Chaves must not be empty or First throws, which AdicionarNaListaComando
                ' ensures by returning early.
                If comandosComErro.Chaves.First.Equals(chave) Then
                    comandoAux.AppendLine($"ON TF.{chave.ChaveFilha} = TP.{chave.ChavePai}")
                Else
                    comandoAux.AppendLine($"AND TF.{chave.ChaveFilha} = TP.{chave.ChavePai}")
                End If
                id = id + $" AND TF.{chave.ChaveFilha} IS NOT NULL {Environment.NewLine}"
            Next
            ' Testing only the first parent column is enough, because an unmatched LEFT JOIN
            ' leaves every parent column NULL.
            comandoAux.Append($"WHERE TP.{comandosComErro.Chaves.First.ChavePai} IS NULL")
            comandoAux.Append(id)
            comandoAux.Append(";")

            ListcomandosDeleteManual.Add(comandoAux.ToString)
            ' The SQL for the work table is returned for the caller to run, while the bare DELETE
            ' is also kept in ListcomandosDeleteManual.
            Return $"UPDATE ComandosAlterFK set comandoDelete = '{Replace(comandoAux.ToString, "'", "''")}' WHERE COMANDO = '{Replace(comandosComErro.Comando, "'", "''")}' AND tabelaRaiz = '{Replace(nomeTabelaEx, "'", "''")}';"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The list entry and the work-table row are added together, so a foreign key reached by
    ''' several paths is stored once and the later UPDATE always finds its row.
    ''' </summary>
    Private Sub AddComando(tabelaFilha As String, tabelaPai As String, comando As String, chaves As List(Of Chave), fkname As String, nomeTabelaEx As String)
        Try
            If ListaDeComandos.FindIndex(Function(x As ComandosGeral) x.Comando = comando) = -1 Then
                ListaDeComandos.Add(New ComandosGeral With {.TabelaPai = tabelaPai, .TabelaFilha = tabelaFilha, .Comando = comando, .Chaves = chaves})
                cmd.ExecuteSql(String.Format("INSERT INTO comandosAlterFK (comando, comandoDelete, fkname, tabelaRaiz) values ('{0}', NULL, '{1}', '{2}')", Replace(comando, "'", "''"), Replace(fkname, "'", "''"), Replace(nomeTabelaEx, "'", "''")))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Joins, one per line, the scripts of every collected command that is not in comandosComErro.
    ''' </summary>
    Private Function GetComandos() As String
        Try
            Me.comandos.Clear()
            For Each c In ListaDeComandos.Except(comandosComErro)
                Me.comandos.AppendLine(c.Comando)
            Next
            Return Me.comandos.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Recursive step. sp_fkeys returns one row per column of each foreign key that references
    ''' nomeTabela, and nomeTabelaPrincipal stays the original root for messages and for tabelaRaiz.
    ''' </summary>
    Private Sub GerarComando(nomeTabela As String, nomeTabelaPrincipal As String)
        Try
            Dim cmd = New DAL.SqlClientEntity

            Dim rs As UAUADODB.Recordset
            Dim rsClone As UAUADODB.Recordset

            Dim fktableNamePrevious = String.Empty
            Dim tabelaFilha As String = String.Empty
            Dim tabelaPai As String = String.Empty


            rs = cmd.LoadSqlRecordset($"EXEC sp_fkeys '{Replace(nomeTabela, "'", "''")}'")
            If rs.RecordCount() = 0 Then
                Return
            End If

            ' The clone is taken before sorting and is filtered by AdicionarNaListaComando, so
            ' collecting one key's columns never moves this loop's cursor.
            rsClone = rs.Clone
            ' Sorting puts the column rows of one child/key pair next to each other, which the
            ' fktableNamePrevious check below depends on.
            rs.Sort = "FKTABLE_NAME,FK_NAME"

            Do While Not rs.EOF
                _EventosAcoesValue.onExecutarAcao($"Verificando as chaves relacionadas a tabela '{nomeTabelaPrincipal}'.", rs.AbsolutePosition, rs.RecordCount)

                ' A non-zero count means the child table is itself referenced by other tables: its
                ' key is recorded and the walk continues into it. For a multi-column key this
                ' branch runs once per column, but AddComando drops the repeats.
                If cmd.LoadSqlRecordset($"EXEC sp_fkeys '{rs.Fields("FKTABLE_NAME").Value}'").RecordCount() Then

                    AdicionarNaListaComando(rs, rsClone, nomeTabelaPrincipal)

                    If Not tabelas.Contains(rs.Fields("FKTABLE_NAME").Value & "-" & rs.Fields("FK_NAME").Value) Then
                        tabelas.Add(rs.Fields("FKTABLE_NAME").Value & "-" & rs.Fields("FK_NAME").Value)
                        GerarComando(rs.Fields("FKTABLE_NAME").Value, nomeTabelaPrincipal)
                    End If

                Else
                    ' Child with no dependents: because of the sort, only the first column row of
                    ' each key adds it and the following rows of the same key are skipped.
                    If fktableNamePrevious <> rs.Fields("FKTABLE_NAME").Value & "-" & rs.Fields("FK_NAME").Value Then
                        AdicionarNaListaComando(rs, rsClone, nomeTabelaPrincipal)
                        fktableNamePrevious = rs.Fields("FKTABLE_NAME").Value & "-" & rs.Fields("FK_NAME").Value
                    End If
                End If

                rs.MoveNext()
            Loop
            Me._EventosAcoesValue.onExecutarAcao($"Fim da verificação das chaves da tabela '{nomeTabelaPrincipal}'.")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gathers one foreign key's column pairs in KEY_SEQ order and builds its cascade script.
    ''' Despite the names, pkColumn holds the child columns and fkColumn holds the parent columns,
    ''' and they are used that way below.
    ''' </summary>
    Private Sub AdicionarNaListaComando(ByVal rs As UAUADODB.Recordset, ByVal rsClone As UAUADODB.Recordset, nomeTabelaEx As String)
        Dim fkColumn = ""
        Dim pkColumn = ""

        Try
            rsClone.Filter = "FKTABLE_NAME = '" & rs.Fields("FKTABLE_NAME").Value & "' AND FK_NAME = '" & rs.Fields("FK_NAME").Value & "'"
            rsClone.Sort = "KEY_SEQ"

            If rsClone.RecordCount() = 0 Then
                Return
            End If

            Dim chaves As New List(Of Chave)

            Do While Not rsClone.EOF

                chaves.Add(New Chave() With {.ChaveFilha = rsClone.Fields("FKCOLUMN_NAME").Value, .ChavePai = rsClone.Fields("PKCOLUMN_NAME").Value})
                pkColumn = pkColumn & rsClone.Fields("FKCOLUMN_NAME").Value & ","
                fkColumn = fkColumn & rsClone.Fields("PKCOLUMN_NAME").Value & ","

                rsClone.MoveNext()
            Loop

            ' Drops the trailing comma; the RecordCount check guarantees at least one column.
            pkColumn = pkColumn.Substring(0, pkColumn.Length - 1)
            fkColumn = fkColumn.Substring(0, fkColumn.Length - 1)

            ' For FK_Item_Obra on Item(ObraId) referencing Obra(Id): "ALTER TABLE Item DROP
            ' CONSTRAINT FK_Item_Obra;" newline "ALTER TABLE Item ADD CONSTRAINT FK_Item_Obra
            ' FOREIGN KEY (ObraId) REFERENCES Obra (Id) ON DELETE CASCADE". The ";" is what later
            ' Split(";") calls rely on: index 0 is the drop and index 1 the add.
            Dim cmd = String.Format("ALTER TABLE {0} DROP CONSTRAINT {1};{2}ALTER TABLE {3} ADD CONSTRAINT {4} FOREIGN KEY ({5}) REFERENCES {6} ({7}) ON DELETE CASCADE", rs.Fields("FKTABLE_NAME").Value, rs.Fields("FK_NAME").Value, Environment.NewLine, rs.Fields("FKTABLE_NAME").Value, rs.Fields("FK_NAME").Value, pkColumn, rs.Fields("PKTABLE_NAME").Value, fkColumn)

            AddComando(rs.Fields("FKTABLE_NAME").Value, rs.Fields("PKTABLE_NAME").Value, cmd, chaves, rs.Fields("FK_NAME").Value, nomeTabelaEx)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Three passes in one transaction: cascade scripts, then orphan deletes, then the scripts
    ''' again without ON DELETE CASCADE. Script failures are only recorded in comandosComErro and
    ''' skipped later, but a failing orphan delete rolls everything back.
    ''' </summary>
    Private Sub ExecutarComandoExclusao()
        Dim trans As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
        Dim cmd = New DAL.SqlClientEntity

        Try
            trans.BeginTransaction()

            For Each c In ListaDeComandos.Except(comandosComErro)
                Try
                    cmd.ExecuteSql(c.Comando)
                Catch ex As Exception
                    comandosComErro.Add(c)
                End Try
            Next

            For Each item In ListcomandosDeleteManual
                Try
                    cmd.ExecuteSql(item)
                Catch ex As Exception
                    Throw
                End Try
            Next

            For Each c In ListaDeComandos.Except(comandosComErro)
                Try
                    cmd.ExecuteSql(c.Comando.Replace("ON DELETE CASCADE", ""))
                Catch ex As Exception
                    comandosComErro.Add(c)
                End Try
            Next

            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs in four stages over the stored rows. First it validates each key, installs the cascade
    ''' version, and disables it with NOCHECK. Next it deletes the root rows and runs the orphan
    ''' deletes. Then it rebuilds each constraint without cascade. Last it re-enables every disabled
    ''' key with CHECK. Errors are mostly collected into the result rather than thrown.
    ''' </summary>
    Private Function ExecutarComandoExclusaoPeloRS(nomeTabelaExclusao As String, condicaoExclusaoTabela As String, valorExcluido As String) As Comp.ResultadoExecucao
        Try
            Dim arrComandoWithNoCheck As New List(Of String)
            Dim rsComando As UAUADODB.Recordset

            Dim resultadoExecucao = New Comp.ResultadoExecucao
            Dim contador As Integer = 0

            Dim tentarExcluirCombinacao As Boolean = True

            Dim comandosDeleteTemp As New List(Of String)
            Dim aux As Integer = 0
            Dim aux2 As Integer = 0
            Dim auxMsgErro As String = ""

            resultadoExecucao.Sucesso = True

            rsComando = cmd.LoadSqlRecordset($"SELECT comando, ISnull(comandoDelete, '') AS comandoDelete, fkname FROM comandosAlterFK WHERE tabelaRaiz = '{Replace(nomeTabelaExclusao, "'", "''")}'")
            Do While Not rsComando.EOF
                _EventosAcoesValue.onExecutarAcao($"Validando o relacionamento entre as tabelas '{rsComando.Fields("fkname").Value.ToString.Replace("FK_", "")}' para a exclusão da tabela '{nomeTabelaExclusao}' - '{valorExcluido}'.", rsComando.AbsolutePosition, rsComando.RecordCount)


                Try
                    resultadoExecucao.AddResultado(ValidarExclusaoFK(rsComando))

                    Try
                        ' OBJECT_ID is NULL when the constraint no longer exists (for example
                        ' after ValidarExclusaoFK dropped it), so only the ADD half runs;
                        ' otherwise the whole drop-and-add script runs.
                        If IsDBNull(cmd.LoadSqlRecordset($"SELECT OBJECT_ID('dbo.{rsComando.Fields("fkname").Value}') AS FkIdentificador").Fields("FkIdentificador").Value) Then
                            cmd.ExecuteSql(rsComando.Fields("COMANDO").Value.ToString.Split(";")(1))
                        Else
                            cmd.ExecuteSql(rsComando.Fields("COMANDO").Value.ToString)
                        End If

                    Catch ex As Exception
                        Try
                            resultadoExecucao.AddResultado(ValidarExclusaoFK(rsComando))
                        Catch ex2 As Exception
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.AddMensagem(ex2.Message)
                        End Try
                    End Try

                    ' Turns the drop half into "ALTER TABLE x NOCHECK CONSTRAINT y", which
                    ' disables the key; the same text is kept so the final stage can swap NOCHECK
                    ' back to CHECK.
                    Dim delete = rsComando.Fields("comando").Value.ToString.Split(";")(0).Replace("DROP", "NOCHECK")
                    cmd.ExecuteSql(delete)
                    arrComandoWithNoCheck.Add(delete)

                Catch ex As Exception
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem(ex.Message)
                End Try

                rsComando.MoveNext()
            Loop
            _EventosAcoesValue.onExecutarAcao($"Fim da validação das chaves, e iniciaando a exclusão da tabela '{nomeTabelaExclusao}'")

            ' Rewinds the recordset for the following stages.
            rsComando.MoveFirst()

            ' The caller's condition must be a valid predicate on this table; it is inserted as
            ' given.
            cmd.ExecuteSql(String.Format("DELETE FROM {0} WHERE {1}", nomeTabelaExclusao, condicaoExclusaoTabela))

            ' The query mapped NULL comandoDelete to '', so rows whose orphan delete was never
            ' built are skipped here.
            rsComando.Filter = "comandoDelete <> ''"
            Do While Not rsComando.EOF
                Try
                    _EventosAcoesValue.onExecutarAcao($"Excluindo os registros relacionados a tabela '{nomeTabelaExclusao}' - '{valorExcluido}'.", rsComando.AbsolutePosition, rsComando.RecordCount)
                    cmd.ExecuteSql(rsComando.Fields("comandoDelete").Value)
                Catch ex As Exception
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem(ex.Message)
                End Try
                rsComando.MoveNext()
            Loop
            rsComando.Filter = ""
            rsComando.MoveFirst()

            ' A separate clone lets the retry loop filter by fkname without disturbing rsComando's
            ' position.
            Dim rsFK = rsComando.Clone

            Do While Not rsComando.EOF
                Try
                    _EventosAcoesValue.onExecutarAcao($"Verificando as chaves da tabela '{nomeTabelaExclusao}' - '{valorExcluido}', e os registros vinculados a ela.", rsComando.AbsolutePosition, rsComando.RecordCount)
                    ' Drops the key and re-adds it without cascade; adding fails while rows still
                    ' break the key, which leads to the cleanup below.
                    cmd.ExecuteSql(rsComando.Fields("COMANDO").Value.ToString.Replace("ON DELETE CASCADE", ""))
                Catch ex As Exception
                    Try
                        comandosDeleteTemp.Clear()
                        comandosDeleteTemp.Add(rsComando.Fields("comandoDelete").Value)

                        tentarExcluirCombinacao = True
                        Do While tentarExcluirCombinacao
                            Try
                                For Each item In comandosDeleteTemp
                                    cmd.ExecuteSql(item)
                                Next
                                tentarExcluirCombinacao = False

                            Catch ex2 As Exception
                                tentarExcluirCombinacao = True

                                ' Gets the blocking key's name from the error text between "FK_"
                                ' and ". The", minus the character before ". The": a message
                                ' containing `constraint "FK_A_B". The` gives FK_A_B. That key's
                                ' orphan delete is queued and the key disabled, then the whole
                                ' list is retried until it succeeds.
                                aux = InStr(ex2.Message, "FK_")
                                aux2 = InStr(ex2.Message, ". The")
                                auxMsgErro = Mid(ex2.Message, aux, aux2 - aux - 1)
                                rsFK.Filter = "fkname = '" & auxMsgErro & "'"
                                If rsFK.RecordCount > 0 Then
                                    comandosDeleteTemp.Add(rsFK.Fields("comandoDelete").Value)
                                End If
                                cmd.ExecuteSql(rsFK.Fields("comando").Value.ToString.Split(";")(0).Replace("DROP", "NOCHECK"))
                                rsFK.Filter = ""
                            End Try
                        Loop

                        ' Once the orphan deletes succeed, only the ADD half is needed, because
                        ' the drop already ran in the failed attempt.
                        cmd.ExecuteSql(rsComando.Fields("COMANDO").Value.ToString.Split(";")(1).Replace("ON DELETE CASCADE", ""))

                    Catch ex2 As Exception
                        Try
                            ' Last resort: WITH NOCHECK adds the key without checking existing
                            ' rows; only if that also fails is the error recorded.
                            cmd.ExecuteSql(rsComando.Fields("COMANDO").Value.ToString.Split(";")(1).Replace("ON DELETE CASCADE", "").Replace("ADD", "WITH NOCHECK ADD"))
                        Catch ex3 As Exception
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.AddMensagem(ex3.Message)
                        End Try
                    End Try

                End Try

                rsComando.MoveNext()
            Loop

            ' Runs "ALTER TABLE x CHECK CONSTRAINT y" for every key disabled earlier, which
            ' re-enables it without checking existing rows.
            For Each comando In arrComandoWithNoCheck
                Try
                    contador += 1
                    _EventosAcoesValue.onExecutarAcao($"Finalizando a verificação dos relacionamentos da tabela '{nomeTabelaExclusao}' - '{valorExcluido}'.", contador, arrComandoWithNoCheck.Count)
                    cmd.ExecuteSql(comando.Replace("NOCHECK", "CHECK"))
                Catch ex As Exception
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem(ex.Message)
                End Try
            Next

            _EventosAcoesValue.onExecutarAcao($"Exclusão realizada.")
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tries, in order: dropping the key, re-adding it without cascade, running its orphan delete
    ''' and re-adding, and re-adding WITH NOCHECK. The result fails only when all four fail. A
    ''' successful first step leaves the key dropped, which the caller then detects through
    ''' OBJECT_ID.
    ''' </summary>
    Private Function ValidarExclusaoFK(rsCmdFK As UAUADODB.Recordset) As Comp.ResultadoExecucao
        Dim resultadoExecucao = New Comp.ResultadoExecucao
        resultadoExecucao.Sucesso = True
        Try
            cmd.ExecuteSql(rsCmdFK.Fields("COMANDO").Value.ToString.Split(";")(0))
        Catch ex As Exception
            Try
                cmd.ExecuteSql(rsCmdFK.Fields("COMANDO").Value.ToString.Split(";")(1).Replace("ON DELETE CASCADE", ""))

            Catch ex2 As Exception
                Try
                    cmd.ExecuteSql(rsCmdFK.Fields("comandoDelete").Value.ToString)
                    cmd.ExecuteSql(rsCmdFK.Fields("COMANDO").Value.ToString.Split(";")(1).Replace("ON DELETE CASCADE", ""))
                Catch ex3 As Exception
                    Try
                        cmd.ExecuteSql(rsCmdFK.Fields("COMANDO").Value.ToString.Split(";")(1).Replace("ON DELETE CASCADE", "").Replace("ADD", "WITH NOCHECK ADD"))
                    Catch ex4 As Exception
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.AddMensagem(ex4.Message)
                    End Try
                End Try

            End Try
        End Try
        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Recreates every foreign key whose name contains a dot under a name with dots replaced,
    ''' because the later scripts embed constraint names unquoted, where a dot would act as a name
    ''' separator. "._" is collapsed first, so "FK_A._B" and "FK_A.B" both become "FK_A_B".
    ''' </summary>
    Private Sub ValidarFkComCaracteresEspeciais()
        Try
            Dim rs As New UAUADODB.Recordset
            Dim rsCampos As New UAUADODB.Recordset
            Dim fkColumn = ""
            Dim pkColumn = ""
            Dim fkTable As String = ""

            rs = cmd.LoadSqlRecordset($"SELECT k.name AS nameFK, o.name AS nameTAB FROM sys.foreign_keys k
	                                        INNER JOIN sys.objects AS o ON k.referenced_object_id = o.[object_id]  
                                          WHERE k.name LIKE '%.%'")
            Do While Not rs.EOF
                pkColumn = ""
                fkColumn = ""

                ' sp_fkeys on the referenced table lists every key that points at it; the filter
                ' keeps only the columns of this dotted key.
                rsCampos = cmd.LoadSqlRecordset($"EXEC sp_fkeys '{rs.Fields("nameTAB").Value}'")
                rsCampos.Filter = $"fk_name = '{rs.Fields("nameFK").Value}'"
                Do While Not rsCampos.EOF
                    fkTable = rsCampos.Fields("FKTABLE_NAME").Value
                    fkColumn = fkColumn & rsCampos.Fields("FKCOLUMN_NAME").Value & ","
                    pkColumn = pkColumn & rsCampos.Fields("PKCOLUMN_NAME").Value & ","
                    rsCampos.MoveNext()
                Loop
                rsCampos.Filter = ""

                fkColumn = fkColumn.Substring(0, fkColumn.Length - 1)
                pkColumn = pkColumn.Substring(0, pkColumn.Length - 1)

                ' The old name is double-quoted so the dot stays part of the identifier; the new
                ' key is added without ON DELETE CASCADE.
                cmd.ExecuteSql($"ALTER TABLE {fkTable} DROP CONSTRAINT ""{rs.Fields("nameFK").Value}""")
                cmd.ExecuteSql($"ALTER TABLE {fkTable} ADD CONSTRAINT {Replace(Replace(rs.Fields("nameFK").Value, "._", "_"), ".", "_")} FOREIGN KEY ({fkColumn}) REFERENCES {rs.Fields("nameTAB").Value} ({pkColumn})")

                rs.MoveNext()
            Loop

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' One foreign-key relationship found during the walk: child table, parent table, its
    ''' drop-and-add script and its column pairs.
    ''' </summary>
    Public Class ComandosGeral
        Public Property TabelaFilha As String
        Public Property TabelaPai As String
        Public Property Comando As String
        Public Property Chaves As New List(Of Chave)
    End Class

    ''' <summary>
    ''' One column pair of a foreign key: the child column and the parent column it references.
    ''' </summary>
    Public Class Chave
        Public Property ChaveFilha As String
        Public Property ChavePai As String
    End Class

End Class
