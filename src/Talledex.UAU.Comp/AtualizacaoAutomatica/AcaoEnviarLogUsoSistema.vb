' Uploads the local system-usage log in blocks of up to QTDE_REG_BLOCO rows and removes each
' uploaded block locally. IniciarAcao reads the company number, counts the rows and loops over the
' blocks. For each block, EnviarLogUsoSistema turns the rows into INSERT statements for
' LogUsoUAUTemp through MontaInsertsLogUsoSistema, compresses that text and sends it through
' SuporteNetSite. It then calls DeletarLogUsoSistema, which removes as many rows as the block
' held, chosen by its own ordering rather than by key. The send, delete and date write share the
' thread's transaction.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Comp.AtualizacaoAutomatica
Imports Newtonsoft.Json

Namespace AtualizacaoAutomatica

    Public Class AcaoEnviarLogUsoSistema : Inherits AcaoAtualizacaoAutomatica

        ''' <summary>
        ''' Rows per block; also the count passed to ConsultarLogUsoSistema on every pass.
        ''' </summary>
        Private Const QTDE_REG_BLOCO As Integer = 10000

        Public Overrides ReadOnly Property Descricao() As String
            Get
                Return "Envio de log de uso do UAU!"
            End Get
        End Property

        Public Overrides Sub IniciarAcao()

            Dim LogUsoSistema As New Repositorio.LogUsoSistema
            Dim GerLog As New GerLogUsoSistema
            Dim GerConfiguracoes As New GerConfiguracoesUAU
            Dim SuporteNetsite As New SuporteNetSite
            Try

                OnExecutandoAcao("Consultando número da empresa ... ")


                Dim CodigoEmpresaTalledex As String = GerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1")
                If (Not CodigoEmpresaTalledex.Equals("-1")) Then

                    OnExecutandoAcao("Consultando log de uso do UAU! ... ")
                    Dim qtdeLogsUAU As Integer = GerLog.ConsultarQtdeRegistros()
                    ' Integer division plus one: 25,000 rows gives 2 + 1 = 3 passes; a pass that
                    ' finds no rows is skipped by the RecordCount check.
                    Dim totalBlocosEnviar As Integer = (qtdeLogsUAU \ QTDE_REG_BLOCO) + 1

                    For indice As Integer = 1 To totalBlocosEnviar
                        ' Only a count is requested, so each pass returns fresh rows only because
                        ' the previous block was deleted.
                        LogUsoSistema = GerLog.ConsultarLogUsoSistema(QTDE_REG_BLOCO)
                        OnExecutandoAcao("Processando bloco " & indice & " de " & totalBlocosEnviar)
                        If (LogUsoSistema.DefaultView.RecordCount() > 0) Then
                            EnviarLogUsoSistema(LogUsoSistema.DefaultView, CodigoEmpresaTalledex)
                        End If
                    Next
                    OnAcaoFinalizada(True, " ")
                End If

            Catch ex As Exception
                ' Errors from any block, including those rethrown by EnviarLogUsoSistema, end the
                ' loop and are reported here.
                OnAcaoFinalizada(False, ex.Message)
            Finally
                If Not LogUsoSistema Is Nothing Then
                    LogUsoSistema = Nothing
                End If

                If Not GerLog Is Nothing Then
                    GerLog = Nothing
                End If

                If Not GerConfiguracoes Is Nothing Then
                    GerConfiguracoes = Nothing
                End If

            End Try

        End Sub
        ''' <summary>
        ''' Produces one INSERT per line, each ending with ";". It doubles single quotes in user and
        ''' screen, passes Detalhe through MetodosGerais.TrocarCaracteresEspeciais, and writes the
        ''' quantity unquoted and BancoTipoProducao quoted.
        ''' </summary>
        Private Function MontaInsertsLogUsoSistema(ByVal dadosLogUso As UAUADODB.Recordset, ByVal numeroEmpresaSite As String) As String

            Dim strBuilder As New StringBuilder

            While Not dadosLogUso.EOF

                Dim modulo As String
                ' Enum.Parse is called without ignoreCase, so the uppercased name matches only
                ' enum members spelled in upper case.
                Dim enumTemp As String = dadosLogUso.Fields("Modulo_lus").Value.ToString.ToUpper
                ' A module name that is not in EnumModulos makes Parse throw; the Catch then drops
                ' that row and moves on.
                Try
                    modulo = System.Enum.Parse(GetType(GerConfiguracoesUAU.EnumModulos), enumTemp).GetHashCode.ToString

                    strBuilder.AppendLine("INSERT INTO LogUsoUAUTemp (NumEmp_LogUsot, NumModulo_LogUsot, UsuarioUAU_LogUsot, Data_LogUsot, TelaRecurso_LogUsot, Detalhe_LogUsot, QtdeUso_LogUsot, BancoTipoProducao_LogUsot)" _
                                      & " VALUES(" _
                                      & numeroEmpresaSite & ", " _
                                      & modulo & "," _
                                      & " '" & dadosLogUso.Fields("Usuario_lus").Value.ToString().Replace("'", "''") & "'," _
                                      & " '" & Format(dadosLogUso.Fields("Data_lus").Value, "MM/dd/yyyy HH:mm:ss") & "'," _
                                      & " '" & dadosLogUso.Fields("Telarecurso_lus").Value.ToString().Replace("'", "''") & "'," _
                                      & " '" & MetodosGerais.TrocarCaracteresEspeciais(dadosLogUso.Fields("Detalhe_lus").Value.ToString()) & "', " _
                                      & dadosLogUso.Fields("Qtdeuso_lus").Value.ToString() & ", '" _
                                      & dadosLogUso.Fields("BancoTipoProducao_lus").Value.ToString() & "');")
                    dadosLogUso.MoveNext()
                Catch ex As Exception
                    dadosLogUso.MoveNext()
                End Try

            End While

            Return strBuilder.ToString()

        End Function

        Public Sub EnviarLogUsoSistema(ByVal dadosLogUso As UAUADODB.Recordset, ByVal numeroEmpresaSite As String)

            Dim trans As Talledex.UAU.DAL.TransactionMgr = Nothing
            Dim GerConfiguracoes As New GerConfiguracoesUAU
            Dim ValoresInsert As String
            Dim byteFinal As New List(Of Byte())
            Dim strCompactada As Byte()
            Dim compactador As New Compactador
            ' Taken before the Try so the Catch can roll back through the same manager.
            trans = TransactionMgr.ThreadTransactionMgr()
            Try
                OnExecutandoAcao("   Montando dados de log de uso do UAU! para enviar ... ")

                ValoresInsert = MontaInsertsLogUsoSistema(dadosLogUso, numeroEmpresaSite)

                OnExecutandoAcao("   Compactando informações de log de uso do UAU! para enviar ... ")
                strCompactada = compactador.CompactarConteudoString(ValoresInsert, Nothing)

                OnExecutandoAcao("   Enviando dados de log de uso do UAU! ... ")
                ' Started after compression, so the upload, delete and date write run inside it
                ' and any failure there rolls back and is rethrown.
                trans.BeginTransaction()

                SuporteNetSite.AtuAutomatica(0).AtualizarLogUsoUauTempBuffer(strCompactada)

                OnExecutandoAcao("   Excluindo os logs de uso enviados ... ")

                ' Deletes by count, not by key: the number of rows in this block is the TOP value
                ' for the delete query.
                DeletarLogUsoSistema(dadosLogUso.RecordCount)

                OnExecutandoAcao("   Gravando data do último envio de log de uso do UAU!. ")
                GerConfiguracoes.GravarConfigGerais("UltimaAtualizDados", "LogUsoSistema", Now.ToString("dd/MM/yyyy HH:mm:ss"), False)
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


        ''' <summary>
        ''' Deletes every row whose concatenated Modulo, Usuario, Data, Telarecurso and Detalhe text
        ''' is among the first N grouped keys, ordered by Data_lus, Modulo_lus, Telarecurso_lus,
        ''' Detalhe_lus and Usuario_lus. Because the subquery groups, identical rows share one key:
        ''' with N = 2 and three rows of which two are identical, all three are removed.
        ''' </summary>
        Private Sub DeletarLogUsoSistema(ByVal numeroRegistrosLog As Integer)
            Dim strSQL As New System.Text.StringBuilder

            Dim LogUsoSis As New Talledex.UAU.Repositorio.LogUsoSistema

            With strSQL
                .AppendLine("DELETE FROM " & LogUsoSis.QuerySource)
                .AppendLine(" WHERE (CAST(Modulo_lus as varchar) +")
                .AppendLine(" CAST(Usuario_lus as varchar)+")
                .AppendLine(" CAST(Data_lus as varchar) + ")
                .AppendLine("Telarecurso_lus + Detalhe_lus) IN")
                .AppendLine(" (SELECT TOP " & numeroRegistrosLog.ToString & " (CAST(Modulo_lus as varchar)")
                .AppendLine(" + CAST(Usuario_lus as varchar)")
                .AppendLine(" + CAST(Data_lus as varchar) + ")
                .AppendLine("Telarecurso_lus + Detalhe_lus) as Teste")
                .AppendLine(" FROM " & LogUsoSis.QuerySource)
                .AppendLine(" GROUP BY Modulo_lus, Usuario_lus, ")
                .AppendLine("Data_lus, Telarecurso_lus, ")
                .AppendLine("Detalhe_lus")
                .AppendLine(" ORDER BY Data_lus, ")
                .AppendLine("Modulo_lus, Telarecurso_lus, ")
                .AppendLine("Detalhe_lus, Usuario_lus)")
            End With

            LogUsoSis.ExecuteSql(strSQL.ToString)
        End Sub

    End Class

End Namespace
