' Uploads the local SQL log to the remote site in blocks and deletes each uploaded block locally.
' IniciarAcao checks the company number and refuses test-licensed databases, then calls
' ProcessoEnviarLog. That method counts the rows and repeatedly asks GerLogSql for up to
' QTDE_REG_BLOCO rows. EnviarLogSql turns each block into a JSON list of DTOLogSql, compresses it,
' sends it through SuporteNetSite and deletes the same rows by key inside the thread's
' transaction. ConsultarLogSql takes only a count, so moving on to new rows depends on that delete
' removing the rows just sent.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Comp.AtualizacaoAutomatica
Imports Newtonsoft.Json

Namespace AtualizacaoAutomatica

    Public Class AcaoEnviarLogSql : Inherits AcaoAtualizacaoAutomatica

        ''' <summary>
        ''' Rows requested, sent and deleted per block; it also bounds the number of parameters in
        ''' the DELETE built by DeletarLogSql.
        ''' </summary>
        Private Const QTDE_REG_BLOCO As Integer = 50

        Public Overrides ReadOnly Property Descricao() As String
            Get
                Return "Envio de log sql!"
            End Get
        End Property

        Public Overrides Sub IniciarAcao()



            Dim GerConfiguracoes As New GerConfiguracoesUAU
            Dim CodigoEmpresaTalledex As String
            Dim _gerRegistro As New GerRegistro

            OnExecutandoAcao("Consultando número da empresa ... ")
            ' The default here is the string "-1", compared below with Equals; when it is
            ' returned, nothing is sent and no OnAcaoFinalizada is raised.
            CodigoEmpresaTalledex = GerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1")
            Try

                If (Not CodigoEmpresaTalledex.Equals("-1")) Then
                    OnExecutandoAcao("Verificando tipo de banco de dados...")

                    ' The exception is caught by the Catch below, so a test database ends as a
                    ' failure carrying this message.
                    If (_gerRegistro.VerificarTipoBancoTeste()) Then
                        Throw New ExceptionValidacaoUAU("Banco de dados registrado como licença de TESTES não são enviados os logs de sql.", Nothing, EnumErrosUAU.ErroLogInconsistencia)
                    End If

                    ' The Boolean result is not inspected; failures from the blocks arrive as
                    ' exceptions rethrown by ProcessoEnviarLog.
                    ProcessoEnviarLog(QTDE_REG_BLOCO, CodigoEmpresaTalledex)
                    OnAcaoFinalizada(True, " ")
                End If
            Catch ex As Exception
                OnAcaoFinalizada(False, ex.Message)
            Finally
                If Not GerConfiguracoes Is Nothing Then
                    GerConfiguracoes = Nothing
                End If
            End Try

        End Sub

        Private Function ProcessoEnviarLog(ByVal qtdeRegistroEnviar As Integer, ByVal numeroEmpresaSite As String) As Boolean
            Dim LogSql As New Repositorio.LogSQL
            Dim GerLog As New GerLogSql
            Dim qtdeLogsUAU As Integer
            Dim totalBlocosEnviar As Integer

            Try

                OnExecutandoAcao("Consultando log de sql do UAU... ")

                qtdeLogsUAU = (GerLog.ConsultarQtdeRegistros())

                ' Integer division plus one: 120 rows at 50 per block gives 2 + 1 = 3 passes, and
                ' 0 rows still gives 1 pass, which the RecordCount check skips.
                totalBlocosEnviar = (qtdeLogsUAU \ qtdeRegistroEnviar) + 1

                For indice As Integer = 1 To totalBlocosEnviar
                    ' Each pass asks for the first rows still in the table, which are new only
                    ' because EnviarLogSql deleted the previous block.
                    LogSql = GerLog.ConsultarLogSql(qtdeRegistroEnviar)
                    OnExecutandoAcao("Processando bloco " & indice & " de " & totalBlocosEnviar)
                    If (LogSql.DefaultView.RecordCount() > 0) Then
                        EnviarLogSql(LogSql.DefaultView, numeroEmpresaSite)
                        ' One-second pause after each block actually sent; empty passes do not
                        ' wait.
                        System.Threading.Thread.Sleep(1000)
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Rethrown so IniciarAcao reports the message through OnAcaoFinalizada(False,
                ' ...).
                Throw

            Finally
                If Not LogSql Is Nothing Then
                    LogSql = Nothing
                End If
                If Not GerLog Is Nothing Then
                    GerLog = Nothing
                End If

            End Try

        End Function


        ''' <summary>
        ''' Walks the recordset to EOF, appending one INSERT for LogSqlTemp per row, with booleans
        ''' written as 1/0, duration converted with CInt and single quotes stripped from the SQL and
        ''' Origem text.
        ''' </summary>
        Private Function MontaInsertsLogSql(ByVal dadosLogSql As UAUADODB.Recordset, ByVal numeroEmpresaSite As String) As String

            Dim strBuilder As New StringBuilder

            While Not dadosLogSql.EOF
                ' Each row is wrapped in its own Try so a bad field value does not stop the loop;
                ' MoveNext runs in both branches so the loop always advances.
                Try

                    With strBuilder
                        .Append("INSERT INTO LogSqlTemp(NumEmp_LogSQLt, NumModulo_LogSQLt, UsuarioUAU_LogSQLt, DataHora_LogSQLt, ExecutouSucesso_LogSQLt, Assincrono_LogSQLt, Duracao_LogSQLt, SQL_LogSQLt, Origem_LogSQLt)")
                        .Append("VALUES (")

                        'Empresa site 
                        .Append(numeroEmpresaSite & ",")

                        'Número do módulo
                        .Append(dadosLogSql.Fields("NumModulo_LogSQL").Value & ",")

                        'Usuário UAU 
                        .Append("'" & dadosLogSql.Fields("UsuarioUAU_LogSQL").Value.ToString() & "',")

                        'Data e hora
                        .Append("'" & Format(dadosLogSql.Fields("DataHora_LogSQL").Value, "MM/dd/yyyy HH:mm:ss") & "',")

                        'Executou sucesso
                        .Append(IIf(dadosLogSql.Fields("ExecutouSucesso_LogSQL").Value = True, 1, 0) & ",")

                        'Assincrono
                        .Append(IIf(dadosLogSql.Fields("Assincrono_LogSQL").Value = True, 1, 0) & ",")

                        'Duração
                        .Append(CInt(dadosLogSql.Fields("Duracao_LogSQL").Value) & ",")

                        'Sql
                        .Append("'" & dadosLogSql.Fields("SQL_LogSQL").Value.ToString().Replace("'", "") & "',")

                        'Origem 
                        .Append("'" & dadosLogSql.Fields("Origem_LogSQL").Value.ToString().Replace("'", "") & "')")

                    End With
                    dadosLogSql.MoveNext()
                Catch ex As Exception
                    dadosLogSql.MoveNext()
                End Try

            End While

            Return strBuilder.ToString()

        End Function


        ''' <summary>
        ''' Builds the JSON payload from the block, sends it compressed, deletes the sent rows and
        ''' records the send time. It rethrows any error after rolling back, so ProcessoEnviarLog
        ''' stops at the first failed block.
        ''' </summary>
        Public Sub EnviarLogSql(ByVal dadosLogUso As UAUADODB.Recordset, ByVal numeroEmpresaSite As String)

            Dim trans As Talledex.UAU.DAL.TransactionMgr = Nothing
            Dim GerConfiguracoes As New GerConfiguracoesUAU
            Dim ValoresInsert As String
            Dim byteFinal As New List(Of Byte())
            Dim strCompactada As Byte()
            Dim compactador As New Compactador
            Dim dtoLogSql As New DTOLogSql
            Dim listaLogsSql As New List(Of DTOLogSql)
            ' Taken before the Try so the Catch can roll back the same transaction manager.
            trans = TransactionMgr.ThreadTransactionMgr()
            Try
                OnExecutandoAcao("   Montando dados de log sql! para enviar ... ")

                ValoresInsert = MontaInsertsLogSql(dadosLogUso, numeroEmpresaSite)

                ' MontaInsertsLogSql has left the recordset at EOF, so it must be rewound or this
                ' loop would read nothing.
                dadosLogUso.MoveFirst()

                While Not dadosLogUso.EOF

                    ' Copies the row into the current DTO; NumEmpresa_LogSQL comes from the
                    ' parameter rather than from the recordset.
                    dtoLogSql.Num_LogSQL = dadosLogUso.Fields("Num_LogSQL").Value
                    dtoLogSql.NumModulo_LogSQL = dadosLogUso.Fields("NumModulo_LogSQL").Value
                    dtoLogSql.UsuarioUAU_LogSQL = dadosLogUso.Fields("UsuarioUAU_LogSQL").Value
                    dtoLogSql.DataHora_LogSQL = dadosLogUso.Fields("DataHora_LogSQL").Value
                    dtoLogSql.ExecutouSucesso_LogSQL = dadosLogUso.Fields("ExecutouSucesso_LogSQL").Value
                    dtoLogSql.Assincrono_LogSQL = dadosLogUso.Fields("Assincrono_LogSQL").Value
                    dtoLogSql.Duracao_LogSQL = dadosLogUso.Fields("Duracao_LogSQL").Value
                    dtoLogSql.SQL_LogSQL = dadosLogUso.Fields("SQL_LogSQL").Value
                    dtoLogSql.NumEmpresa_LogSQL = numeroEmpresaSite
                    listaLogsSql.Add(dtoLogSql)
                    ' A new DTO is needed for every row because the list keeps references; reusing
                    ' one object would make every entry hold the last row's values.
                    dtoLogSql = New DTOLogSql
                    dadosLogUso.MoveNext()

                End While
                Dim json = JsonConvert.SerializeObject(listaLogsSql)
                OnExecutandoAcao("   Compactando informações de log sql! para enviar ... ")
                strCompactada = compactador.CompactarConteudoString(json, Nothing)

                OnExecutandoAcao("   Enviando dados de log sql! ... ")
                ' Begins only after the payload is built; the upload, delete and date write all
                ' run before the commit, and any exception among them triggers RollbackTransaction
                ' and a rethrow.
                trans.BeginTransaction()

                SuporteNetSite.AtuAutomatica(0).AtualizarLogSqlTempBuffer(strCompactada)

                OnExecutandoAcao("   Excluindo os logs sql ... ")

                ' Removes exactly the rows serialized above, using their Num_LogSQL values.
                DeletarLogSql(listaLogsSql)

                OnExecutandoAcao("   Gravando data do último envio de log sql!. ")
                GerConfiguracoes.GravarConfigGerais("UltimaAtualizDados", "LogSql", Now.ToString("dd/MM/yyyy HH:mm:ss"), False)
                trans.CommitTransaction()

            Catch excLogUso As Exception

                trans.RollbackTransaction()
                Throw
            Finally
                If Not trans Is Nothing Then
                    trans = Nothing
                End If

                If Not GerConfiguracoes Is Nothing Then
                    GerConfiguracoes = Nothing
                End If

            End Try

        End Sub

        Private Sub DeletarLogSql(ByVal logsEnviados As List(Of DTOLogSql))
            Dim chaves As New List(Of String)
            Dim parametros As New System.Collections.Specialized.ListDictionary
            Dim LogSql As New Talledex.UAU.Repositorio.LogSQL

            For Each item As DTOLogSql In logsEnviados
                chaves.Add("@Num" & chaves.Count)
                parametros.Add(UAUADODBUtil.CriaADODBAParameter(chaves(chaves.Count - 1), SqlDbType.Int), item.Num_LogSQL)
            Next

            LogSql.ExecuteSql("DELETE FROM " & LogSql.QuerySource & " WHERE Num_LogSQL IN(" & String.Join(",", chaves.ToArray()) & ")", parametros)
        End Sub

    End Class

End Namespace
