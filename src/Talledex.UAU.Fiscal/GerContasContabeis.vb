' Supports chart-of-accounts management: it reads a mask's accounts, keeps each user's saved
' account-range filters per report, checks whether a mask of a fiscal year may be deleted or
' copied, carries out that deletion or copy to the next year, and writes spreadsheet templates and
' exports. All database work goes through the ExecuteSql method of PlanoContas or MascaraPlcEmp
' instances, which run SQL text built here and hand back ADO recordsets. The filter methods share
' one five-part key (mask, year, initial account, user, report), and CriaDataTableConsultar and
' CriaDataTableRow fix the grid columns that ConsultaFiltroContaContabil fills. The two Validar
' methods return an empty string or a message. Neither EliminarMascaraPlanoDeContas nor
' ReplicarMascaraPlanoDeContas runs those checks, so a caller must run them first. Each of the two
' runs inside one thread transaction, and the deletion reports its progress through the
' Executar_Acao event.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports UAUADODB.RecordsetClass
Imports Talledex.UAU.DAL.TransactionMgr
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.Impostos

''' <summary>
''' Classe de comunicação com o layout Gerenciamento de Contas Contábeis.
''' </summary>
<ComClass()>
Public Class GerContasContabeis
    ''' <summary>
    ''' Header list for the plan-of-accounts spreadsheet layout. GerarModeloLayoutlPlanoConta writes
    ''' it as the template header and VerificaColunasPlanoConta checks imported data against it, so
    ''' adding or renaming a column here changes both the template and the check at once.
    ''' </summary>
    Private Const colunasPlanoConta As String = "MASCARA, ANO, CONTA, RESUMO, DESCRICAO, TIPO"
    ''' <summary>
    ''' Header list for the referential-account layout, shared in the same way by
    ''' GerarModeloLayoutContaReferencialPLC and VerificaColunasContaReferencialPLC. Unlike
    ''' colunasPlanoConta it has no space after each comma, and ArquivoExcel decides how such a list
    ''' is split.
    ''' </summary>
    Private Const colunasContaReferencialPLC As String = "NUMMSC_PLC,ANO_PLC,CONTA_PLC,CONTAREFERENCIAL_PLC"
#Region "EVENTOS"
    ''' <summary>
    ''' EliminarMascaraPlanoDeContas raises this event through OnExecutarAcao before each table
    ''' step, so a subscriber gets one message per step while the deletion is still running.
    ''' </summary>
    Public Event Executar_Acao(sender As GerContasContabeis, e As MDFe.Notificacao.Eventos.MDFeExecutarAcaoEventArgs)
    ''' <summary>
    ''' Wraps the message in MDFeExecutarAcaoEventArgs with a fixed second argument of 0 and raises
    ''' Executar_Acao with this instance as sender. When no handler is attached, RaiseEvent does
    ''' nothing.
    ''' </summary>
    Public Sub OnExecutarAcao(mensagem As String)
        RaiseEvent Executar_Acao(Me, New MDFe.Notificacao.Eventos.MDFeExecutarAcaoEventArgs(mensagem, 0))
    End Sub
#End Region
    ''' <summary>
    ''' Set once per instance, when the object is created, from MDFeUtil.NotificacaoMDFe(False).
    ''' Being ReadOnly, it cannot be replaced afterwards.
    ''' </summary>
    Public ReadOnly Property NotificacaoMDFe As MDFe.Notificacao.MDFeNotificacao = MDFe.Utils.MDFeUtil.NotificacaoMDFe(False)
    ''' <summary>
    ''' MÉTODOS PARA CONSULTA DE PLANO DE CONTAS
    ''' </summary>
    Public Function ConsultaPlanoContas(ByVal intAnoFiscal As Integer, ByVal intNumeroMascara As Integer, ByVal intRelatorio As Integer) As PlanoContas
        Dim Consulta As New PlanoContas
        ' The inner join yields one row per linked company, so without DISTINCT an account of a
        ' mask shared by three companies would come back three times.
        Consulta.Query.Distinct = True
        Consulta.Query.AddResultColumn(PlanoContas.ColumnNames.Conta_plc)
        Consulta.Query.AddResultColumn(PlanoContas.ColumnNames.Desc_plc)
        Consulta.Query.AddResultColumn(PlanoContas.ColumnNames.ContaReduz_plc)
        ' The join columns are mapped in pairs, plan year to Ano_mge and mask number to
        ' NumMsc_mge. Changing one without the other would join plans to the masks of a different
        ' year or number.
        Consulta.Joins.Add("MascaraGeralEmpresa", JoinParameter.enumJoinType.InnerJoin)
        Consulta.Joins("MascaraGeralEmpresa").Ano_plc.JoinColumn = "Ano_mge"
        Consulta.Joins("MascaraGeralEmpresa").NumMsc_plc.JoinColumn = "NumMsc_mge"
        Consulta.Where.NumMsc_plc.Value = intNumeroMascara
        Consulta.Where.Ano_plc.Value = intAnoFiscal

        Consulta.Query.AddOrderBy(PlanoContas.ColumnNames.Conta_plc, WhereParameter.Dir.ASC)

        ' Load runs the query built above and joins the two Where conditions with the conjunction
        ' given, so a row must match both the mask and the year.
        Consulta.Query.Load("AND")

        Return Consulta
    End Function

    ''' <summary>
    ''' Consulta filtro conta contábil com as devidas descrições
    ''' </summary>
    Public Function ConsultaFiltroContaContabil(ByVal intAnoFiscal As Integer, ByVal intNumeroMascara As Integer, ByVal intRelatorio As Integer, ByVal strUsuario As String) As DataTable
        Dim Consulta As New PlanoContas
        Dim rs As Recordset
        Dim rs2 As Recordset
        ' The table is created before any query runs, so an empty result still returns all ten
        ' grid columns with no rows.
        Dim tabela As DataTable = CriaDataTableConsultar()
        Dim dr As DataRow
        Dim strSQL As String = ""

        ' The inner join on year, mask and initial account drops any filter whose initial account
        ' is missing from PlanoContas for that mask and year, so such filters never reach the
        ' grid. Single quotes in the user name are doubled, so a'b becomes a''b and stays one SQL
        ' string literal.
        strSQL = "SELECT DISTINCT ContaInicial_fcc, Desc_plc AS 'DescInicial_plc', ContaFinal_plc, Ano_fcc, Relatorio_fcc, Mascara_fcc, " &
        FiltroContaContabil.ColumnNames.UserFiltro_fcc & ", " &
        FiltroContaContabil.ColumnNames.UtilizarFiltro_fcc & ", " &
        FiltroContaContabil.ColumnNames.DescricaoFiltro_fcc & vbCrLf &
 " FROM FiltroContaContabil" & vbCrLf &
 " INNER JOIN PlanoContas" & vbCrLf &
"    ON FiltroContaContabil.Ano_fcc = PlanoContas.Ano_plc" & vbCrLf &
"    AND FiltroContaContabil.Mascara_fcc = PlanoContas.NumMsc_plc" & vbCrLf &
"    AND FiltroContaContabil.ContaInicial_fcc = PlanoContas.Conta_plc" & vbCrLf &
 " WHERE Mascara_fcc = " & intNumeroMascara & vbCrLf &
 " AND Ano_fcc = " & intAnoFiscal & vbCrLf &
 " AND UserFiltro_fcc = '" & Replace(strUsuario, "'", "''") & "'" & vbCrLf &
 " AND Relatorio_fcc = " & intRelatorio & vbCrLf &
 " ORDER BY ContaInicial_fcc"


        ' The main query runs on the PlanoContas instance. An empty result skips the loop and
        ' returns the empty table.
        rs = Consulta.ExecuteSql(strSQL)

        Do While rs.EOF <> True
            ' Each row starts from CriaDataTableRow's defaults before the recordset values are
            ' copied over them. The row is not part of the table until Rows.Add.
            dr = CriaDataTableRow(tabela)
            dr(FiltroContaContabil.ColumnNames.ContaInicial_fcc) = rs.Fields(FiltroContaContabil.ColumnNames.ContaInicial_fcc).Value
            dr("DescInicial_plc") = rs.Fields("DescInicial_plc").Value
            dr(FiltroContaContabil.ColumnNames.Ano_fcc) = rs.Fields(FiltroContaContabil.ColumnNames.Ano_fcc).Value
            dr(FiltroContaContabil.ColumnNames.Relatorio_fcc) = rs.Fields(FiltroContaContabil.ColumnNames.Relatorio_fcc).Value
            dr(FiltroContaContabil.ColumnNames.Mascara_fcc) = rs.Fields(FiltroContaContabil.ColumnNames.Mascara_fcc).Value
            dr(FiltroContaContabil.ColumnNames.UserFiltro_fcc) = rs.Fields(FiltroContaContabil.ColumnNames.UserFiltro_fcc).Value
            dr(FiltroContaContabil.ColumnNames.DescricaoFiltro_fcc) = rs.Fields(FiltroContaContabil.ColumnNames.DescricaoFiltro_fcc).Value
            dr(FiltroContaContabil.ColumnNames.UtilizarFiltro_fcc) = rs.Fields(FiltroContaContabil.ColumnNames.UtilizarFiltro_fcc).Value
            ' The raw final account is copied here even when it is DBNull; the else branch below
            ' then overwrites it with an empty string, so the grid never holds DBNull in that
            ' column.
            dr(FiltroContaContabil.ColumnNames.ContaFinal_plc) = rs.Fields(FiltroContaContabil.ColumnNames.ContaFinal_plc).Value
            'Filtro Conta Final
            If Not IsDBNull(rs.Fields(FiltroContaContabil.ColumnNames.ContaFinal_plc).Value) Then
                ' The final account's description is looked up within the same mask and year, with
                ' the account code written as a quoted string literal.
                strSQL = "SELECT " & PlanoContas.ColumnNames.Desc_plc & " AS 'DescFinal_plc'" & vbCrLf &
                         " FROM PlanoContas" & vbCrLf &
                         " WHERE NumMsc_plc = " & intNumeroMascara & vbCrLf &
                         " AND Ano_plc = " & intAnoFiscal & vbCrLf &
                         " AND Conta_plc = '" & rs.Fields(FiltroContaContabil.ColumnNames.ContaFinal_plc).Value & "'"

                ' A second recordset is used so the outer cursor rs keeps its place for the
                ' MoveNext at the end of the loop.
                rs2 = Consulta.ExecuteSql(strSQL)

                ' The description is read from the lookup's current row, which is its first match
                ' for that account code.
                dr("DescFinal_plc") = rs2.Fields("DescFinal_plc").Value
                dr("DescFinal_plc") = rs2.Fields("DescFinal_plc").Value
            Else
                ' With no final account, both final-account columns get empty strings instead of
                ' staying DBNull, which keeps the String columns uniform for the grid.
                dr("DescFinal_plc") = ""
                dr(FiltroContaContabil.ColumnNames.ContaFinal_plc) = ""
            End If
            ' The row is added only after every field is set, so an exception while reading a
            ' record leaves no partial row in the table.
            tabela.Rows.Add(dr)
            rs.MoveNext()
        Loop

        Return tabela
    End Function

    ''' <summary>
    ''' Cria Data Table para o Grid
    ''' </summary>
    Public Function CriaDataTableConsultar() As DataTable
        Dim tabela As New DataTable

        tabela.Columns.Add(FiltroContaContabil.ColumnNames.ContaInicial_fcc, GetType(String))
        tabela.Columns.Add("DescInicial_plc", GetType(String))
        tabela.Columns.Add(FiltroContaContabil.ColumnNames.ContaFinal_plc, GetType(String))
        tabela.Columns.Add("DescFinal_plc", GetType(String))
        tabela.Columns.Add(FiltroContaContabil.ColumnNames.Ano_fcc, GetType(String))
        tabela.Columns.Add(FiltroContaContabil.ColumnNames.Relatorio_fcc, GetType(String))
        tabela.Columns.Add(FiltroContaContabil.ColumnNames.Mascara_fcc, GetType(String))
        tabela.Columns.Add(FiltroContaContabil.ColumnNames.UserFiltro_fcc, GetType(String))
        tabela.Columns.Add(FiltroContaContabil.ColumnNames.DescricaoFiltro_fcc, GetType(String))
        tabela.Columns.Add(FiltroContaContabil.ColumnNames.UtilizarFiltro_fcc, GetType(Boolean))

        Return tabela
    End Function

    ''' <summary>
    ''' Cria linha da DataTable do Grid.
    ''' </summary>
    Public Function CriaDataTableRow(ByVal tabela) As DataRow
        Dim dr As DataRow = tabela.NewRow

        dr.Item(FiltroContaContabil.ColumnNames.ContaInicial_fcc) = ""
        dr.Item("DescInicial_plc") = ""
        dr.Item(FiltroContaContabil.ColumnNames.ContaFinal_plc) = ""
        dr.Item("DescFinal_plc") = ""
        dr.Item(FiltroContaContabil.ColumnNames.Ano_fcc) = ""
        dr.Item(FiltroContaContabil.ColumnNames.Relatorio_fcc) = ""
        dr.Item(FiltroContaContabil.ColumnNames.Mascara_fcc) = ""
        dr.Item(FiltroContaContabil.ColumnNames.UserFiltro_fcc) = ""
        dr.Item(FiltroContaContabil.ColumnNames.DescricaoFiltro_fcc) = ""
        dr.Item(FiltroContaContabil.ColumnNames.UtilizarFiltro_fcc) = True

        Return dr

    End Function

    ''' <summary>
    ''' Cadastra filtro de conta contábil
    ''' </summary>
    Public Sub CadastraFiltroContaContabil(ByVal strConta As String, ByVal intAnoFiscal As Integer, ByVal intNumeroMascara As Integer, ByVal intRelatorio As Integer, ByVal strUsuario As String)

        Dim consulta As New PlanoContas
        Dim sb As New StringBuilder

        Try
            ' @existing receives the mask number of the matching row, or NULL when none matches.
            ' The scalar subquery expects at most one match, and the IF guard keeps that true for
            ' the rows this method inserts.
            sb.AppendLine("DECLARE @existing VARCHAR(1000)")
            sb.AppendLine("SET @existing = (")
            sb.AppendLine("        SELECT Mascara_fcc")
            sb.AppendLine("        FROM   FiltroContaContabil")
            sb.AppendLine("        WHERE  Mascara_fcc              = " & intNumeroMascara)

            sb.AppendLine("               AND Ano_fcc              = " & intAnoFiscal)

            sb.AppendLine("               AND ContaInicial_fcc     = '" & Replace(strConta, "'", "''") & "'")

            sb.AppendLine("               AND UserFiltro_fcc       = '" & Replace(strUsuario, "'", "''") & "'")

            sb.AppendLine("               AND Relatorio_fcc        = " & intRelatorio)

            sb.AppendLine("    )")
            ' Only a NULL @existing leads to the INSERT, so a repeated call with the same key
            ' inserts nothing.
            sb.AppendLine("IF @existing IS NULL")
            sb.AppendLine("BEGIN")
            sb.AppendLine("    INSERT INTO FiltroContaContabil")

            sb.AppendLine("      (")
            sb.AppendLine("        Mascara_fcc,")
            sb.AppendLine("        Ano_fcc,")
            sb.AppendLine("        ContaInicial_fcc,")
            sb.AppendLine("        UserFiltro_fcc,")
            sb.AppendLine("        UtilizarFiltro_fcc,")
            sb.AppendLine("        Relatorio_fcc")
            sb.AppendLine("      )")
            sb.AppendLine("    VALUES")
            sb.AppendLine("      (")
            sb.AppendLine("        " & intNumeroMascara & ",")
            sb.AppendLine("        " & intAnoFiscal & ",")
            sb.AppendLine("        '" & Replace(strConta, "'", "''") & "',")
            sb.AppendLine("        '" & Replace(strUsuario, "'", "''") & "',")
            ' UtilizarFiltro_fcc starts as 1. ContaFinal_plc and DescricaoFiltro_fcc are not
            ' listed, so they take whatever the table gives omitted columns, and
            ' ConsultaFiltroContaContabil shows a NULL final account as an empty string.
            sb.AppendLine("        1,")
            sb.AppendLine("        " & intRelatorio)

            sb.AppendLine("      )")
            sb.AppendLine("END")

            ' The whole batch is sent in a single call, and no result is read from it.
            consulta.ExecuteSql(sb.ToString)


        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace intact.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Atualiza filtro de conta contábil
    ''' </summary>
    Public Sub AtualizaFiltroContaContabil(ByVal strContaInicial As String, ByVal Valor As String,
                                           ByVal Campo As String, ByVal intAnoFiscal As Integer,
                                           ByVal intNumeroMascara As Integer, ByVal intRelatorio As Integer, ByVal strUsuario As String)

        Dim consulta As New PlanoContas
        Dim SQL As String = ""

        ' The column name is put in brackets with any ] doubled, so it reads as one identifier.
        ' Valor is always sent as a quoted string with ' doubled, and the database converts it to
        ' the column's type. For example, Campo UtilizarFiltro_fcc with Valor 0 becomes SET
        ' [UtilizarFiltro_fcc] = '0'.
        SQL = "UPDATE " & FiltroContaContabil.TableName & " " & vbCrLf &
        " SET " & vbCrLf &
              " [" & Replace(Campo, "]", "]]") & "] = '" & Replace(Valor, "'", "''") & "'" & vbCrLf &
              " WHERE " & vbCrLf &
              " Mascara_fcc = " & intNumeroMascara & " " & vbCrLf &
              " AND Ano_fcc = " & intAnoFiscal & " " & vbCrLf &
              " AND ContaInicial_fcc = '" & Replace(strContaInicial, "'", "''") & "' " & vbCrLf &
              " AND UserFiltro_fcc = '" & Replace(strUsuario, "'", "''") & "' " & vbCrLf &
              " AND Relatorio_fcc = " & intRelatorio
        consulta.ExecuteSql(SQL)

    End Sub

    ''' <summary>
    ''' Deleta filtro de conta contábil
    ''' </summary>
    Public Sub DeletaFiltroContaContabil(ByVal strContaInicial As String, ByVal intAnoFiscal As Integer,
                                         ByVal intNumeroMascara As Integer, ByVal intRelatorio As Integer,
                                         ByVal strUsuario As String)
        Dim consulta As New PlanoContas
        Dim SQL As String = ""

        SQL = "DELETE FROM " & FiltroContaContabil.TableName & vbCrLf &
        " WHERE " & vbCrLf &
              " Mascara_fcc = " & intNumeroMascara & " " & vbCrLf &
              " AND Ano_fcc = " & intAnoFiscal & " " & vbCrLf &
              " AND ContaInicial_fcc = '" & Replace(strContaInicial, "'", "''") & "' " & vbCrLf &
              " AND UserFiltro_fcc = '" & Replace(strUsuario, "'", "''") & "' " & vbCrLf &
              " AND Relatorio_fcc = " & intRelatorio

        consulta.ExecuteSql(SQL)
    End Sub

    Public Sub FormataSelecaoContas(ByRef intervalo As String, ByVal relatorio As Integer,
                                    ByVal mascara As Integer, ByVal ano As Integer, ByVal usuario As String)

    End Sub

    ''' <summary>
    ''' Valida eliminação de máscara do plano de contas, retornado uma mensagem de erro caso não seja possível.
    ''' </summary>
    Public Function ValidarEliminacaoMascaraPlanoDeContas(ByVal intNumeroMascara As Integer, ByVal intAnoFiscal As Integer) As String

        Dim plcCnt As New PlanoContas
        Dim strSQL As String = ""
        Dim rs As Recordset

        Try
            'Validar se a máscara a ser eliminada já foi migrada para um ano posterior
            strSQL = "SELECT Ano_msc, Num_msc, Descr_msc " & vbCrLf &
                     "FROM PlanoContasProxAno  " & vbCrLf &
                     "INNER JOIN MascaraPlcEmp " & vbCrLf &
                     "   ON PlanoContasProxAno.ProxNumMsc_ppa = MascaraPlcEmp.Num_msc" & vbCrLf &
                     "   AND PlanoContasProxAno.ProxAno_ppa = MascaraPlcEmp.Ano_msc" & vbCrLf &
                     "WHERE NumMsc_ppa = " & intNumeroMascara & vbCrLf &
                     "   AND Ano_ppa = " & intAnoFiscal

            ' Looks for PlanoContasProxAno rows where this mask and year are the source
            ' (NumMsc_ppa, Ano_ppa), joining MascaraPlcEmp on the target to name the later mask.
            ' EliminarMascaraPlanoDeContas deletes only rows where the mask is the target, so this
            ' check is what refuses deletion while source rows exist.
            rs = plcCnt.ExecuteSql(strSQL)

            ' EOF right after opening means no carry-over exists, so the entry check runs next.
            ' Otherwise the else branch reports the target mask.
            If rs.EOF Then

                'Validar se existe lançamento contábeis para esta máscara, pois caso exista não será possível eliminá-la
                strSQL = "SELECT ISNULL(SUM(QtdeReg), 0) AS QtdeReg   " & vbCrLf &
                         "FROM (" & vbCrLf &
                         "   SELECT COUNT(NumMsc_lf) AS QtdeReg" & vbCrLf &
                         "   FROM LancFiscal " & vbCrLf &
                         "  WHERE NumMsc_lf = " & intNumeroMascara & vbCrLf &
                         "      AND Ano_lf = " & intAnoFiscal & vbCrLf &
                         "   UNION ALL " & vbCrLf &
                         "   SELECT COUNT(NumMsc_ls) AS QtdeReg" & vbCrLf &
                         "   FROM LancSocietario " & vbCrLf &
                         "  WHERE NumMsc_ls = " & intNumeroMascara & vbCrLf &
                         "     AND Ano_ls = " & intAnoFiscal & vbCrLf &
                         ") AS RegMigrados"

                ' UNION ALL keeps the two counts as separate rows even when they are equal. With 3
                ' fiscal and 3 corporate entries the sum is 3 + 3 = 6, whereas UNION would merge
                ' them into one row of 3. The sum is 0 when neither table has entries.
                rs = plcCnt.ExecuteSql(strSQL)

                ' A single entry in either table is enough to block the deletion.
                If rs.Fields("QtdeReg").Value > 0 Then
                    Return "Existem lançamentos contábeis/societários para a máscara a ser excluída."
                End If

            Else
                ' Only the current, first row of the result is used. The other rows, such as
                ' repeats of the same target for other linked accounts, do not appear in the
                ' message.
                Return "A máscara já foi migrada para o ano posterior ao ano em que deseja efetuar a exclusão. " &
                       "Ano: " & rs.Fields("Ano_msc").Value & "; " &
                       "Máscara: " & rs.Fields("Num_msc").Value & " - " & rs.Fields("Descr_msc").Value & "."
            End If

            ' The empty string signals that both checks passed.
            Return ""

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Valida replicação de máscara do plano de contas, retornado uma mensagem de erro caso não seja possível.
    ''' </summary>
    Public Function ValidarReplicacaoMascaraPlanoDeContas(ByVal intNumeroMascara As Integer, ByVal intAnoFiscal As Integer) As String

        Dim plcCnt As New PlanoContas
        Dim strSQL As String = ""
        Dim rs As Recordset

        Try
            'Validar se existe plano de contas vinculado na máscara selecionada para replicação
            strSQL = "SELECT NumMsc_plc" & vbCrLf &
                     "FROM PlanoContas  " & vbCrLf &
                     "WHERE NumMsc_plc = " & intNumeroMascara & vbCrLf &
                     "   AND Ano_plc = " & intAnoFiscal

            rs = plcCnt.ExecuteSql(strSQL)

            ' EOF means the mask has no accounts in that year, so a copy would carry no plan of
            ' accounts.
            If rs.EOF Then
                Return "A máscara selecionada para replicação não possui plano de contas vinculado nela, portanto não poderá ser replicada."
            End If

            strSQL = "SELECT MascaraGeralEmpresaAnoSeguinte.Empresa_mge " & vbCrLf &
                     "FROM MascaraGeralEmpresa  " & vbCrLf &
                     "INNER JOIN MascaraGeralEmpresa AS MascaraGeralEmpresaAnoSeguinte " & vbCrLf &
                     "   ON MascaraGeralEmpresaAnoSeguinte.Empresa_mge = MascaraGeralEmpresa.Empresa_mge" & vbCrLf &
                     "   AND MascaraGeralEmpresaAnoSeguinte.Ano_mge = " & intAnoFiscal + 1 & vbCrLf &
                     "WHERE MascaraGeralEmpresa.NumMsc_mge = " & intNumeroMascara & vbCrLf &
                     "   AND MascaraGeralEmpresa.Ano_mge = " & intAnoFiscal

            ' The self-join pairs each company of the source mask with that company's
            ' MascaraGeralEmpresa rows in the next year. If companies 1 and 2 are on the mask, a
            ' next-year row for company 2 under any mask number returns a row and blocks the copy.
            rs = plcCnt.ExecuteSql(strSQL)

            'Validar se já existe máscara replicada para o ano posterior
            If Not rs.EOF Then
                Return "Não pode haver máscara no ano posterior para nenhuma das empresas vinculadas na máscara selecionada para replicação."
            End If

            ' Reached only when both checks pass.
            Return ""

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Elimina uma máscara do plano de contas
    ''' </summary>
    ''' <param name="intNumeroMascara"></param>
    ''' <param name="intAnoFiscal"></param>
    Public Sub EliminarMascaraPlanoDeContas(ByVal intNumeroMascara As Integer, ByVal intAnoFiscal As Integer)

        ' ThreadTransactionMgr supplies the current thread's TransactionMgr, and this one instance
        ' begins, commits or rolls back the work.
        Dim transacao As TransactionMgr = ThreadTransactionMgr()
        Dim plcCnt As New MascaraPlcEmp
        Dim strSQL As String = ""

        Try

            transacao.BeginTransaction()

            'Excluir registros da tabela ContaContabilHierarquia
            OnExecutarAcao("Excluindo registros da tabela ContaContabilHierarquia...")
            ' Dependent tables are emptied before the rows they point to, child before parent, as
            ' with BalancoConta, BalancoGrupo and Balanco further down.
            strSQL = "DELETE FROM ContaContabilHierarquia WHERE Mascara_cch = " & intNumeroMascara & " And Ano_cch = " & intAnoFiscal
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela PlanoContasProxAno
            OnExecutarAcao("Excluindo registros da tabela PlanoContasProxAno...")
            ' Only links whose target is this mask and year are removed here. Links that have this
            ' mask as their source are what ValidarEliminacaoMascaraPlanoDeContas refuses.
            strSQL = "DELETE FROM PlanoContasProxAno WHERE ProxNumMsc_ppa = " & intNumeroMascara &
                     " And ProxAno_ppa = " & intAnoFiscal & " "
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela HistoricoPadrao_PersoCap
            OnExecutarAcao("Excluindo registros da tabela HistoricoPadrao_PersoCap...")
            ' The companies are found through MascaraGeralEmpresa, so this delete and the PersoCap
            ' one must run before MascaraGeralEmpresa is emptied further down. Moved after it,
            ' they would match no company and delete nothing. Every row of each linked company for
            ' that year is removed.
            strSQL = "DELETE FROM HistoricoPadrao_PersoCap " & vbCrLf &
                     "FROM HistoricoPadrao_PersoCap " & vbCrLf &
                     "INNER JOIN MascaraGeralEmpresa " & vbCrLf &
                     "   ON HistoricoPadrao_PersoCap.EmpresaPer_CgerPer = MascaraGeralEmpresa.Empresa_mge" & vbCrLf &
                     "   AND HistoricoPadrao_PersoCap.AnoPer_CgerPer = MascaraGeralEmpresa.Ano_mge" & vbCrLf &
                     "WHERE NumMsc_mge = " & intNumeroMascara & vbCrLf &
                     "   AND Ano_mge = " & intAnoFiscal
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela PersoCap
            OnExecutarAcao("Excluindo registros da tabela PersoCap...")
            ' History rows go first because they match PersoCap on company, Cap_per, ProvReal_per,
            ' Etapa_per and CredDeb_per, as the join in ReplicarMascaraPlanoDeContas shows.
            strSQL = "DELETE FROM PersoCap " & vbCrLf &
                     "FROM PersoCap " & vbCrLf &
                     "INNER JOIN MascaraGeralEmpresa " & vbCrLf &
                     "   ON PersoCap.Empresa_per = MascaraGeralEmpresa.Empresa_mge" & vbCrLf &
                     "   AND PersoCap.Ano_Per = MascaraGeralEmpresa.Ano_mge" & vbCrLf &
                     "WHERE NumMsc_mge = " & intNumeroMascara & vbCrLf &
                     "   AND Ano_mge = " & intAnoFiscal
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela SaldoContas
            OnExecutarAcao("Excluindo registros da tabela SaldoContas...")
            strSQL = String.Format("DELETE FROM SaldoContas WHERE NumMsc_sdc = {0} AND Ano_sdc = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela SaldoContasSocietario
            OnExecutarAcao("Excluindo registros da tabela SaldoContasSocietario...")
            strSQL = String.Format("DELETE FROM SaldoContasSocietario WHERE NumMsc_scs = {0} AND Ano_scs = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela AuditoriaContabilConciliacao
            OnExecutarAcao("Excluindo registros da tabela AuditoriaContabilConciliacao...")
            strSQL = String.Format("DELETE FROM AuditoriaContabilConciliacao WHERE NumMsc_accl = {0} AND Ano_accl = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela AuditoriaContabilContaContabil
            OnExecutarAcao("Excluindo registros da tabela AuditoriaContabilContaContabil...")
            strSQL = String.Format("DELETE FROM AuditoriaContabilContaContabil WHERE NumMsc_acc = {0} AND Ano_acc = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela FiltroContaContabil
            OnExecutarAcao("Excluindo registros da tabela FiltroContaContabil...")
            strSQL = String.Format("DELETE FROM FiltroContaContabil WHERE Mascara_fcc = {0} AND Ano_fcc = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela BalancoConta
            OnExecutarAcao("Excluindo registros da tabela BalancoConta...")
            ' The balance, income statement and Dacon families each go child first: account rows,
            ' then group rows, then the header table.
            strSQL = String.Format("DELETE FROM BalancoConta WHERE NumMsc_balc = {0} And Ano_balc = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela BalancoGrupo
            OnExecutarAcao("Excluindo registros da tabela BalancoGrupo...")
            strSQL = String.Format("DELETE FROM BalancoGrupo WHERE NumMsc_balg = {0} And Ano_balg = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela Balanco
            OnExecutarAcao("Excluindo registros da tabela Balanco...")
            strSQL = String.Format("DELETE FROM Balanco WHERE NumMsc_bal = {0} And Ano_bal = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela DemonstrativoConta
            OnExecutarAcao("Excluindo registros da tabela DemonstrativoConta...")
            strSQL = String.Format("DELETE FROM DemonstrativoConta WHERE NumMscPlc_demc = {0} And AnoPlc_demc = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela DREConta
            OnExecutarAcao("Excluindo registros da tabela DREConta...")
            strSQL = String.Format("DELETE FROM DREConta WHERE NumMsc_drec = {0}   And Ano_drec = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela DREGrupo
            OnExecutarAcao("Excluindo registros da tabela DREGrupo...")
            strSQL = String.Format("DELETE FROM DREGrupo WHERE NumMsc_dreg = {0} And Ano_dreg = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela DRE
            OnExecutarAcao("Excluindo registros da tabela DRE...")
            strSQL = String.Format("DELETE FROM DRE WHERE NumMsc_dre = {0} And Ano_dre = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela DaconContaContabil
            OnExecutarAcao("Excluindo registros da tabela DaconContaContabil...")
            strSQL = String.Format("DELETE FROM DaconContaContabil WHERE NumMsc_dcnc = {0} And AnoPlc_dcnc = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela DaconTipoLancamento
            OnExecutarAcao("Excluindo registros da tabela DaconTipoLancamento...")
            strSQL = String.Format("DELETE FROM DaconTipoLancamento WHERE NumMsc_dtl = {0} And Ano_dtl = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela Dacon
            OnExecutarAcao("Excluindo registros da tabela Dacon...")
            strSQL = String.Format("DELETE FROM Dacon WHERE NumMsc_dcn = {0} And Ano_dcn = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela LancAjusteSocietario
            OnExecutarAcao("Excluindo registros da tabela LancAjusteSocietario...")
            strSQL = String.Format("DELETE FROM LancAjusteSocietario WHERE NumMsc_las = {0} And Ano_las = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela ConfigSPEDPisCofinsConta
            OnExecutarAcao("Excluindo registros da tabela ConfigSPEDPisCofinsConta...")
            strSQL = String.Format("DELETE FROM ConfigSPEDPisCofinsConta WHERE NumMscPlc_cspcc = {0} And AnoPlc_cspcc = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela DepreciacaoContaContabil
            OnExecutarAcao("Excluindo registros da tabela DepreciacaoContaContabil...")
            strSQL = String.Format("DELETE FROM DepreciacaoContaContabil WHERE NumMscPlc_depcc = {0} And AnoPlc_depcc = {1}",
                                   intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir as contas contábeis da tabela ItensNotaFiscalEntProduto
            OnExecutarAcao("Excluindo as contas contábeis da tabela ItensNotaFiscalEntProduto...")
            ' Invoice items are kept. Only their account column is set to NULL while their mask
            ' and year columns stay, so no item still names an account that is about to be
            ' deleted.
            strSQL = "UPDATE ItensNotaFiscalEntProduto SET ContaPlc_infep = NULL " & vbCrLf &
                     "WHERE NumMscPlc_infep = " & intNumeroMascara & vbCrLf &
                     "   AND AnoPlc_infep = " & intAnoFiscal
            plcCnt.ExecuteSql(strSQL)

            'Excluir as contas contábeis da tabela ItensNotaFiscalEnt
            OnExecutarAcao("Excluindo as contas contábeis da tabela ItensNotaFiscalEnt...")
            strSQL = "UPDATE ItensNotaFiscalEnt SET ContaPlc_infe = NULL " & vbCrLf &
                     "WHERE NumMscPlc_infe = " & intNumeroMascara & vbCrLf &
                     "   AND AnoPlc_infe = " & intAnoFiscal
            plcCnt.ExecuteSql(strSQL)

            'Excluir as contas contábeis da tabela ItensNotaFiscal
            OnExecutarAcao("Excluindo as contas contábeis da tabela ItensNotaFiscal...")
            strSQL = "UPDATE ItensNotaFiscal SET ContaPlc_inf = NULL " & vbCrLf &
                     "WHERE NumMscPlc_inf = " & intNumeroMascara & vbCrLf &
                     "   AND AnoPlc_inf = " & intAnoFiscal
            plcCnt.ExecuteSql(strSQL)

            'Excluir as contas contábeis da tabela ItensNotaFiscalProduto
            OnExecutarAcao("Excluindo as contas contábeis da tabela ItensNotaFiscalProduto...")
            strSQL = "UPDATE ItensNotaFiscalProduto SET ContaPlc_infp = NULL " & vbCrLf &
                     "WHERE NumMscPlc_infp = " & intNumeroMascara & vbCrLf &
                     "   AND AnoPlc_infp = " & intAnoFiscal
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela MascaraGrupoObra
            OnExecutarAcao("Excluindo registros da tabela MascaraGrupoObra...")
            strSQL = String.Format("DELETE FROM MascaraGrupoObra  WHERE NumMsc_mgo = {0} AND Ano_mgo = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela SaldoEliminacaoConsolidado
            OnExecutarAcao("Excluindo registros da tabela SaldoEliminacaoConsolidado...")
            ' The same mask number fills all three placeholders, so a consolidation row is deleted
            ' when this mask appears in any of its three mask columns for the year.
            strSQL = String.Format("DELETE FROM  SaldoEliminacaoConsolidado WHERE ( NumMsc_lec = {0} OR NumMscInvestida_lec = {1} OR NumMscSaldo_lec = {2} ) AND Ano_lec = {3}", intNumeroMascara, intNumeroMascara, intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela MascaraGeralEmpresa
            OnExecutarAcao("Excluindo registros da tabela MascaraGeralEmpresa...")

            strSQL = String.Format("DELETE FROM MascaraGeralEmpresa WHERE NumMsc_mge = {0}  And Ano_mge = {1} ",
                                   intNumeroMascara, intAnoFiscal)
            ' MascaraGeralEmpresa is cleared only after every statement above that joins through
            ' it.
            plcCnt.ExecuteSql(strSQL)

            'Excluir CONSTRAINTs relacionadas com a tabela PlanoContas
            OnExecutarAcao("Excluindo CONSTRAINTs relacionadas com a tabela PlanoContas...")
            ' Each foreign key that references PlanoContas is dropped so the DELETE below can run
            ' even while tables not cleared above, such as LancFiscal, Patrimonio or
            ' SaldoContasSped, still hold rows for this mask. Each of the 33 constraints dropped
            ' here is re-added below under the same name.
            plcCnt.ExecuteSql("ALTER TABLE ApuracaoIRPJCSLLLancamentoContabil DROP CONSTRAINT FK_ApuracaoIRPJCSLLLancamentoContabil_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE AuditoriaContabilContaContabil DROP CONSTRAINT  FK_AuditoriaContabilContaContabil_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE BalancoConta DROP CONSTRAINT  FK_BalancoConta_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE ConfigSPEDPisCofinsConta DROP CONSTRAINT  FK_ConfigSPEDPisCofinsConta_PlanoContasFinanceira")
            plcCnt.ExecuteSql("ALTER TABLE ConfigSPEDPisCofinsConta DROP CONSTRAINT  FK_ConfigSPEDPisCofinsConta_PlanoContasOperacional")
            plcCnt.ExecuteSql("ALTER TABLE ContaContabilHierarquia DROP CONSTRAINT  FK_ContaContabilHierarquia_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE ContaContabilHierarquia DROP CONSTRAINT  FK_ContaContabilHierarquia_PlanoContas1")
            plcCnt.ExecuteSql("ALTER TABLE DemonstrativoConta DROP CONSTRAINT  FK_DemonstrativoConta_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE DemonstrativoParteConta DROP CONSTRAINT  FK_DemonstrativoParteConta_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE DepreciacaoContaContabil DROP CONSTRAINT  FK_DepreciacaoContaContabil_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE DREConta DROP CONSTRAINT  FK_DREConta_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE FiltroContaContabil DROP CONSTRAINT  FK_FiltroContaContabil_PlanoContas_1")
            plcCnt.ExecuteSql("ALTER TABLE FiltroContaContabil DROP CONSTRAINT  FK_FiltroContaContabil_PlanoContas_2")
            plcCnt.ExecuteSql("ALTER TABLE ItensNotaFiscal DROP CONSTRAINT  FK_ItensNotaFiscal_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE ItensNotaFiscalEnt DROP CONSTRAINT  FK_ItensNotaFiscalEnt_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE ItensNotaFiscalEntProduto DROP CONSTRAINT  FK_ItensNotaFiscalEntProduto_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE ItensNotaFiscalProduto DROP CONSTRAINT  FK_ItensNotaFiscalProduto_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE LancAjusteSocietario DROP CONSTRAINT  FK_LancAjusteSocietario_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE LancAjusteSocietario DROP CONSTRAINT  FK_LancAjusteSocietario_PlanoContas1")
            plcCnt.ExecuteSql("ALTER TABLE LancFiscal DROP CONSTRAINT  FK_LancFiscal_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE LancFiscal DROP CONSTRAINT  FK_LancFiscal_PlanoContas2")
            plcCnt.ExecuteSql("ALTER TABLE LancSocietario DROP CONSTRAINT  FK_LancSocietario_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE LancSocietario DROP CONSTRAINT  FK_LancSocietario_PlanoContas2")
            plcCnt.ExecuteSql("ALTER TABLE Patrimonio DROP CONSTRAINT  FK_Patrimonio_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE PlanoContasProxAno DROP CONSTRAINT  FK_PlanoContasProxAno_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE PlanoContasProxAno DROP CONSTRAINT  FK_PlanoContasProxAno_PlanoContas1")
            plcCnt.ExecuteSql("ALTER TABLE SaldoContas DROP CONSTRAINT  FK_SaldoContas_PlanoContas1")
            plcCnt.ExecuteSql("ALTER TABLE SaldoContasSocietario DROP CONSTRAINT  FK_SaldoContasSocietario_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE SaldoContasSocietarioSped DROP CONSTRAINT  FK_SaldoContasSocietarioSped_PlanoContas1")
            plcCnt.ExecuteSql("ALTER TABLE SaldoContasSped DROP CONSTRAINT  FK_SaldoContasSped_PlanoContas")
            plcCnt.ExecuteSql("ALTER TABLE SaldoEliminacaoConsolidado DROP CONSTRAINT  FK_SaldoEliminacaoConsolidado_PlanoContas1")
            plcCnt.ExecuteSql("ALTER TABLE SaldoEliminacaoConsolidado DROP CONSTRAINT  FK_SaldoEliminacaoConsolidado_PlanoContas4")
            plcCnt.ExecuteSql("ALTER TABLE SpedFCONTContaResultado DROP CONSTRAINT  FK_SpedFCONTContaResultado_PlanoContas")

            'Excluir registros da tabela PlanoContas
            OnExecutarAcao("Excluindo registros da tabela PlanoContas...")
            ' Runs while no foreign key points at PlanoContas, so no reference check can stop it.
            strSQL = String.Format("DELETE FROM PlanoContas WHERE NumMsc_plc = {0} And Ano_plc = {1}", intNumeroMascara, intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Recriar CONSTRAINTs relacionadas com a tabela PlanoContas
            OnExecutarAcao("Recriando CONSTRAINTs relacionadas com a tabela PlanoContas...")
            ' WITH NOCHECK adds each constraint back without validating existing rows, so rows
            ' still pointing at the deleted accounts do not make the ALTER fail. New inserts and
            ' updates are checked again.
            plcCnt.ExecuteSql("ALTER TABLE ApuracaoIRPJCSLLLancamentoContabil  With NOCHECK ADD CONSTRAINT FK_ApuracaoIRPJCSLLLancamentoContabil_PlanoContas FOREIGN KEY (NumMsc_aiclc, AnoPlc_aiclc, Conta_aiclc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE AuditoriaContabilContaContabil  With NOCHECK ADD CONSTRAINT FK_AuditoriaContabilContaContabil_PlanoContas FOREIGN KEY (NumMsc_acc, Ano_acc, Conta_acc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE BalancoConta  With NOCHECK ADD CONSTRAINT FK_BalancoConta_PlanoContas FOREIGN KEY (NumMsc_balc, Ano_balc, Conta_balc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE ConfigSPEDPisCofinsConta  With NOCHECK ADD CONSTRAINT FK_ConfigSPEDPisCofinsConta_PlanoContasFinanceira FOREIGN KEY (NumMscPlc_cspcc, AnoPlc_cspcc, ContaRecFinanceira_cspcc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE ConfigSPEDPisCofinsConta  With NOCHECK ADD CONSTRAINT FK_ConfigSPEDPisCofinsConta_PlanoContasOperacional FOREIGN KEY (NumMscPlc_cspcc, AnoPlc_cspcc, ContaRecOperacional_cspcc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE ContaContabilHierarquia  With NOCHECK ADD CONSTRAINT FK_ContaContabilHierarquia_PlanoContas FOREIGN KEY (Mascara_cch, Ano_cch, ContaLancamento_cch) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE ContaContabilHierarquia  With NOCHECK ADD CONSTRAINT FK_ContaContabilHierarquia_PlanoContas1 FOREIGN KEY (Mascara_cch, Ano_cch, ContaPlanoContas_cch) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE DemonstrativoConta  With NOCHECK ADD CONSTRAINT FK_DemonstrativoConta_PlanoContas FOREIGN KEY (NumMscPlc_demc, AnoPlc_demc, ContaPlc_demc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE DemonstrativoParteConta  With NOCHECK ADD CONSTRAINT FK_DemonstrativoParteConta_PlanoContas FOREIGN KEY (NumMscPlc_dgc, Ano_dgc, Conta_dgc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE DepreciacaoContaContabil  With NOCHECK ADD CONSTRAINT FK_DepreciacaoContaContabil_PlanoContas FOREIGN KEY (NumMscPlc_depcc, AnoPlc_depcc, ContaPlc_depcc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE DREConta  With NOCHECK ADD CONSTRAINT FK_DREConta_PlanoContas FOREIGN KEY (NumMsc_drec, Ano_drec, Conta_drec) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE FiltroContaContabil  With NOCHECK ADD CONSTRAINT FK_FiltroContaContabil_PlanoContas_1 FOREIGN KEY (Mascara_fcc, Ano_fcc, ContaInicial_fcc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE FiltroContaContabil  With NOCHECK ADD CONSTRAINT FK_FiltroContaContabil_PlanoContas_2 FOREIGN KEY (Mascara_fcc, Ano_fcc, ContaFinal_plc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE ItensNotaFiscal  With NOCHECK ADD CONSTRAINT FK_ItensNotaFiscal_PlanoContas FOREIGN KEY (NumMscPlc_inf, AnoPlc_inf, ContaPlc_inf) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE ItensNotaFiscalEnt  With NOCHECK ADD CONSTRAINT FK_ItensNotaFiscalEnt_PlanoContas FOREIGN KEY (NumMscPlc_infe, AnoPlc_infe, ContaPlc_infe) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE ItensNotaFiscalEntProduto  With NOCHECK ADD CONSTRAINT FK_ItensNotaFiscalEntProduto_PlanoContas FOREIGN KEY (NumMscPlc_infep, AnoPlc_infep, ContaPlc_infep) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE ItensNotaFiscalProduto  With NOCHECK ADD CONSTRAINT FK_ItensNotaFiscalProduto_PlanoContas FOREIGN KEY (NumMscPlc_infp, AnoPlc_infp, ContaPlc_infp) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE LancAjusteSocietario  With NOCHECK ADD CONSTRAINT FK_LancAjusteSocietario_PlanoContas FOREIGN KEY (NumMsc_las, Ano_las, ContaFiscal_las) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE LancAjusteSocietario  With NOCHECK ADD CONSTRAINT FK_LancAjusteSocietario_PlanoContas1 FOREIGN KEY (NumMsc_las, Ano_las, ContaSocietaria_las) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE LancFiscal  With NOCHECK ADD CONSTRAINT FK_LancFiscal_PlanoContas FOREIGN KEY (NumMsc_lf, Ano_lf, ContaCPartida_lf) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE LancFiscal  With NOCHECK ADD CONSTRAINT FK_LancFiscal_PlanoContas2 FOREIGN KEY (NumMsc_lf, Ano_lf, Conta_lf) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE LancSocietario  With NOCHECK ADD CONSTRAINT FK_LancSocietario_PlanoContas FOREIGN KEY (NumMsc_ls, Ano_ls, ContaCPartida_ls) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE LancSocietario  With NOCHECK ADD CONSTRAINT FK_LancSocietario_PlanoContas2 FOREIGN KEY (NumMsc_ls, Ano_ls, Conta_ls) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE Patrimonio  With NOCHECK ADD CONSTRAINT FK_Patrimonio_PlanoContas FOREIGN KEY (NumMscPlc_Pat, AnoPlc_Pat, ContaPlc_Pat) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE PlanoContasProxAno  With NOCHECK ADD CONSTRAINT FK_PlanoContasProxAno_PlanoContas FOREIGN KEY (NumMsc_ppa, Ano_ppa, ContaPlc_ppa) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE PlanoContasProxAno  With NOCHECK ADD CONSTRAINT FK_PlanoContasProxAno_PlanoContas1 FOREIGN KEY (ProxNumMsc_ppa, ProxAno_ppa, ProxContaPlc_ppa) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE SaldoContas With NOCHECK ADD CONSTRAINT FK_SaldoContas_PlanoContas1 FOREIGN KEY (NumMsc_sdc, Ano_sdc, Conta_sdc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE SaldoContasSocietario With NOCHECK ADD CONSTRAINT FK_SaldoContasSocietario_PlanoContas FOREIGN KEY (NumMsc_scs, Ano_scs, Conta_scs) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE SaldoContasSocietarioSped  With NOCHECK ADD CONSTRAINT FK_SaldoContasSocietarioSped_PlanoContas1 FOREIGN KEY (NumMsc_scs, Ano_scs, Conta_scs) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE SaldoContasSped  With NOCHECK ADD CONSTRAINT FK_SaldoContasSped_PlanoContas FOREIGN KEY (NumMsc_sdc, Ano_sdc, Conta_sdc) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE SaldoEliminacaoConsolidado  With NOCHECK ADD CONSTRAINT FK_SaldoEliminacaoConsolidado_PlanoContas1 FOREIGN KEY (NumMscInvestida_lec, Ano_lec, ContaInvestida_lec) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE SaldoEliminacaoConsolidado  With NOCHECK ADD CONSTRAINT FK_SaldoEliminacaoConsolidado_PlanoContas4 FOREIGN KEY (NumMscSaldo_lec, Ano_lec, ContaSaldo_lec) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")
            plcCnt.ExecuteSql("ALTER TABLE SpedFCONTContaResultado  With NOCHECK ADD CONSTRAINT FK_SpedFCONTContaResultado_PlanoContas FOREIGN KEY (NumMsc_fcontcr, Ano_fcontcr, Conta_fcontcr) REFERENCES PlanoContas (NumMsc_plc, Ano_plc, Conta_plc)")

            'Excluir registros da tabela MascaraPlcEmp
            strSQL = String.Format("DELETE FROM MascaraPlcEmp WHERE Num_msc = {0} And Ano_msc = {1}", intNumeroMascara, intAnoFiscal)
            ' The mask header row goes last, after everything that refers to it by mask number.
            plcCnt.ExecuteSql(strSQL)

            'Excluir registros da tabela NumControl
            OnExecutarAcao("Excluindo registros da tabela MascaraPlcEmp...")
            ' Any other mask left in the same year keeps that year's counter.
            strSQL = String.Format("Select Num_msc FROM MascaraPlcEmp WHERE Ano_msc = {0}", intAnoFiscal)
            Dim rs = plcCnt.ExecuteSql(strSQL)

            ' When the year has no mask left, its NumControl key MASCARAPLC-<year> is removed, so
            ' the next ReplicarMascaraPlanoDeContas into that year starts numbering at 1 again.
            If rs.EOF Then
                OnExecutarAcao("Excluindo registros da tabela NumControl...")
                strSQL = String.Format("DELETE FROM NumControl WHERE Chave_Nc = 'MASCARAPLC-{0}' ", intAnoFiscal)
                plcCnt.ExecuteSql(strSQL)
            End If

            transacao.CommitTransaction()

        Catch ex As Exception
            ' Rollback is called before the original exception is rethrown, so the caller still
            ' receives the failure.
            transacao.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Replica máscara do plano de contas
    ''' </summary>
    ''' <param name="intNumeroMascara"></param>
    ''' <param name="intAnoFiscal"></param>
    Public Sub ReplicarMascaraPlanoDeContas(ByVal intNumeroMascara As Integer, ByVal intAnoFiscal As Integer, ByVal UsuarioLogado As String)

        Dim transacao As TransactionMgr = ThreadTransactionMgr()
        Dim plcCnt As New MascaraPlcEmp
        Dim strSQL As String = ""
        Dim grupoEmpresa, novoNumeroMascara As Integer
        Dim rsEmpresas As Recordset

        ' The user name is escaped once here and then embedded in every UsrCad column below.
        UsuarioLogado = Replace(UsuarioLogado, "'", "''")

        Try
            transacao.BeginTransaction()

            ' The counter key is MASCARAPLC- followed by the target year, so each year numbers its
            ' masks on its own. rsEmpresas holds this lookup before it is reused for the company
            ' list.
            strSQL = String.Format("SELECT Ultimonum_nc FROM NumControl WHERE Chave_Nc = 'MASCARAPLC-{0}' ", intAnoFiscal + 1)
            rsEmpresas = plcCnt.ExecuteSql(strSQL)

            'Obter número da máscara a ser inserida, pode ser reset ou não
            If rsEmpresas.EOF Then
                ' No counter exists yet for the target year, for example after
                ' EliminarMascaraPlanoDeContas removed that year's last mask, so numbering starts
                ' at 1 and the key is created.
                novoNumeroMascara = 1

                strSQL = String.Format("INSERT NumControl (Chave_Nc, UltimoNum_Nc) VALUES ('MASCARAPLC-{0}', {1})",
                                              intAnoFiscal + 1, novoNumeroMascara)
                plcCnt.ExecuteSql(strSQL)

            Else
                ' Otherwise the next number is the last one plus 1. With Ultimonum_nc 4, the copy
                ' becomes mask 5 and the counter is saved as 5.
                novoNumeroMascara = rsEmpresas.Fields("Ultimonum_nc").Value + 1

                strSQL = String.Format("UPDATE NumControl SET UltimoNum_Nc = {0} WHERE Chave_Nc = 'MASCARAPLC-{1}' ",
                                              novoNumeroMascara, intAnoFiscal + 1)
                plcCnt.ExecuteSql(strSQL)

            End If

            'Tabelas sem Empresa:
            'MascaraPlcEmp
            strSQL = "INSERT INTO MascaraPlcEmp " &
                     "(Num_msc, Ano_msc, Mascara_msc, GrupoCliente_msc, GrupoFornecedor_msc, UsrCad_msc, DataCad_msc, " & vbCrLf &
                     " TipoReferencial_msc, Descr_msc, MostrarContaReduzida_msc, NivelContaSPED_msc, CriaContaNaSequencia_msc, EmpresaDefaultPersoCap_msc)" & vbCrLf &
                     String.Format("SELECT {0} AS Num_msc, {1} AS Ano_msc, Mascara_msc, GrupoCliente_msc, GrupoFornecedor_msc, '{2}' As UsrCad_msc, '{3}' AS DataCad_msc, ", novoNumeroMascara, intAnoFiscal + 1, UsuarioLogado, Date.Now.ToString("MM/dd/yyyy")) & vbCrLf &
                     " TipoReferencial_msc, Descr_msc, MostrarContaReduzida_msc, NivelContaSPED_msc, CriaContaNaSequencia_msc, EmpresaDefaultPersoCap_msc" & vbCrLf &
                     "FROM MascaraPlcEmp " & vbCrLf &
                     String.Format("WHERE Num_msc = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_msc = {0}", intAnoFiscal)
            ' The header is copied first, with the new number, the target year, the logged user
            ' and today's date as month/day/year text. Every other column comes from the source
            ' mask.
            plcCnt.ExecuteSql(strSQL)

            'Tabela MascaraGeralEmpresa
            strSQL = "INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge, UsrCad_mge, DataCad_mge)" & vbCrLf &
                     String.Format("SELECT Empresa_mge, {0} AS Ano_mge, {1} AS NumMsc_mge, '{2}' As UsrCad_mge, '{3}' AS DataCad_mge ", intAnoFiscal + 1, novoNumeroMascara, UsuarioLogado, Date.Now.ToString("MM/dd/yyyy")) & vbCrLf &
                     "FROM MascaraGeralEmpresa " & vbCrLf &
                     String.Format("WHERE NumMsc_mge = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_mge = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela MascaraGrupoObra
            strSQL = "INSERT INTO MascaraGrupoObra (NumMsc_mgo, Ano_mgo, Empresa_mgo, Obra_mgo, GrupoContaObra_mgo, UsrCad_mgo, DataCad_mgo, Anexos_mgo)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_mgo, {1} AS Ano_mgo, Empresa_mgo, Obra_mgo, GrupoContaObra_mgo, '{2}' As UsrCad_mgo, '{3}' AS DataCad_mgo, Anexos_mgo ", novoNumeroMascara, intAnoFiscal + 1, UsuarioLogado, Date.Now.ToString("MM/dd/yyyy")) & vbCrLf &
                     "FROM MascaraGrupoObra " & vbCrLf &
                     String.Format("WHERE NumMsc_mgo = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_mgo = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela PlanoContas
            strSQL = "INSERT INTO PlanoContas (NumMsc_plc, Ano_plc, Conta_plc, Desc_plc, Tipo_plc, ResCnt_plc, ContaReduz_plc, ContaReferencial_plc, NaturezaSPEDContabil_plc, Anexos_plc)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_plc, {1} AS Ano_plc, Conta_plc, Desc_plc, Tipo_plc, ResCnt_plc, ContaReduz_plc, ContaReferencial_plc, NaturezaSPEDContabil_plc, Anexos_plc ", novoNumeroMascara, intAnoFiscal + 1) & vbCrLf &
                     "FROM PlanoContas " & vbCrLf &
                     String.Format("WHERE NumMsc_plc = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_plc = {0}", intAnoFiscal)
            ' Account codes are copied unchanged, which lets PlanoContasProxAno below map each
            ' account to the same code in the new mask. This copy must come before
            ' ContaContabilHierarquia, whose foreign keys reference PlanoContas accounts.
            plcCnt.ExecuteSql(strSQL)

            'Tabela ContaContabilHierarquia
            strSQL = "INSERT INTO ContaContabilHierarquia  (Mascara_cch, Ano_cch, ContaLancamento_cch, ContaPlanoContas_cch)" & vbCrLf &
                     String.Format("SELECT {0} AS Mascara_cch, {1} AS Ano_cch, ContaLancamento_cch, ContaPlanoContas_cch ", novoNumeroMascara, intAnoFiscal + 1) & vbCrLf &
                     "FROM ContaContabilHierarquia " & vbCrLf &
                     String.Format("WHERE Mascara_cch = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_cch = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            '*******************************************
            'Tabelas relacionadas com a tabela MascaraGeralEmpresa
            strSQL = "SELECT Empresa_mge " & vbCrLf &
                     "FROM MascaraGeralEmpresa " & vbCrLf &
                     String.Format("WHERE NumMsc_mge = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_mge = {0}", intAnoFiscal)
            ' The list of companies linked to the source mask drives the three per-company loops
            ' below. MoveFirst rewinds it before the second and third loops so each loop visits
            ' every company.
            rsEmpresas = plcCnt.ExecuteSql(strSQL)

            Do While rsEmpresas.EOF <> True

                'Tabela PlanoContasProxAno
                strSQL = String.Format("SELECT DISTINCT {0} AS NumMsc_ppa, {1} AS Ano_ppa, ProxContaPlc_ppa AS ContaPlc_ppa, Empresa_ppa, {2} AS ProxNumMsc_ppa, {3} AS ProxAno_ppa, ProxContaPlc_ppa ", intNumeroMascara, intAnoFiscal, novoNumeroMascara, intAnoFiscal + 1) & vbCrLf &
                         "FROM PlanoContasProxAno " & vbCrLf &
                         String.Format("WHERE ProxNumMsc_ppa = {0}", intNumeroMascara) & vbCrLf &
                         String.Format("   AND ProxAno_ppa = {0}", intAnoFiscal) & vbCrLf &
                         String.Format("   AND Empresa_ppa = {0}", rsEmpresas.Fields("Empresa_mge").Value)

                ' This query only tests whether the company already has links leading into the
                ' source mask from the year before.
                Dim rs = plcCnt.ExecuteSql(strSQL)

                strSQL = "INSERT INTO PlanoContasProxAno " &
                         "(NumMsc_ppa, Ano_ppa, ContaPlc_ppa, Empresa_ppa, ProxNumMsc_ppa, ProxAno_ppa, ProxContaPlc_ppa)" & vbCrLf

                ' BOF on a freshly opened recordset is true only when it is empty, so this branch
                ' runs when such links exist. The target account is reused as both ends of the new
                ' link: a link that ended at account X of the source mask becomes X of the source
                ' mask to X of the new mask. DISTINCT keeps one row when several older accounts
                ' led to the same X.
                If Not rs.BOF Then
                    strSQL = strSQL & String.Format("SELECT DISTINCT {0} AS NumMsc_ppa, {1} AS Ano_ppa, ProxContaPlc_ppa AS ContaPlc_ppa, Empresa_ppa, {2} AS ProxNumMsc_ppa, {3} AS ProxAno_ppa, ProxContaPlc_ppa ", intNumeroMascara, intAnoFiscal, novoNumeroMascara, intAnoFiscal + 1) & vbCrLf &
                             "FROM PlanoContasProxAno " & vbCrLf &
                             String.Format("WHERE ProxNumMsc_ppa = {0}", intNumeroMascara) & vbCrLf &
                             String.Format("   AND ProxAno_ppa = {0}", intAnoFiscal) & vbCrLf &
                             String.Format("   AND Empresa_ppa = {0}", rsEmpresas.Fields("Empresa_mge").Value)
                Else
                    ' With no earlier links, every account of the source mask is linked to the
                    ' same code in the new mask for this company.
                    strSQL = strSQL & String.Format("SELECT {0} AS NumMsc_ppa, {1} AS Ano_ppa, Conta_plc AS ContaPlc_ppa, {2} AS Empresa_ppa, {3} AS ProxNumMsc_ppa, {4} AS ProxAno_ppa, Conta_plc AS ProxContaPlc_ppa ", intNumeroMascara, intAnoFiscal, rsEmpresas.Fields("Empresa_mge").Value, novoNumeroMascara, intAnoFiscal + 1) & vbCrLf &
                             "FROM PlanoContas " & vbCrLf &
                             String.Format("WHERE NumMsc_plc = {0}", intNumeroMascara) & vbCrLf &
                             String.Format("   AND Ano_plc = {0}", intAnoFiscal)
                End If

                plcCnt.ExecuteSql(strSQL)

                rsEmpresas.MoveNext()

            Loop

            '*******************************************
            'Tabelas relacionadas com a tabela MascaraGeralEmpresa e que possuem campo para informar a empresa
            rsEmpresas.MoveFirst()

            ' Copies each linked company's PersoCap rows of the source year into the next year,
            ' keeping the company and changing only Ano_Per.
            Do While rsEmpresas.EOF <> True

                'Tabela PersoCap
                strSQL = "INSERT INTO PersoCap (Empresa_per, Cap_per, ProvReal_per, Etapa_per, CredDeb_per, EspObrBcoFor_per, Compl_per, HistPadrao_per, Anexos_Per, Ano_Per)" & vbCrLf &
                         String.Format("SELECT Empresa_per, Cap_per, ProvReal_per, Etapa_per, CredDeb_per, EspObrBcoFor_per, Compl_per, HistPadrao_per, Anexos_Per, {0} AS Ano_Per", intAnoFiscal + 1) & vbCrLf &
                         "FROM PersoCap " & vbCrLf &
                         "INNER JOIN MascaraGeralEmpresa " & vbCrLf &
                         "   ON PersoCap.Empresa_per = MascaraGeralEmpresa.Empresa_mge" & vbCrLf &
                         "   AND PersoCap.Ano_Per = MascaraGeralEmpresa.Ano_mge" & vbCrLf &
                         String.Format("WHERE NumMsc_mge = {0}", intNumeroMascara) & vbCrLf &
                         String.Format("   AND Ano_mge = {0}", intAnoFiscal) & vbCrLf &
                         String.Format("   AND Empresa_mge = {0}", rsEmpresas.Fields("Empresa_mge").Value)

                plcCnt.ExecuteSql(strSQL)

                rsEmpresas.MoveNext()

            Loop

            '*******************************************
            'Tabelas relacionadas com as tabela MascaraGeralEmpresa (pode haver mais de um registro para cada empresa, por exemplo, HistoricoPadrao_PersoCap possui uma sequencia) e PersoCap (que está sendo alterada anteriormente)
            rsEmpresas.MoveFirst()

            ' This loop must follow the PersoCap loop, because its join needs PersoCap rows
            ' already in the target year (Ano_Per = intAnoFiscal + 1); run earlier, it would copy
            ' nothing. Grouping by every copied column gives one new history row per distinct
            ' entry.
            Do While rsEmpresas.EOF <> True

                'Tabela HistoricoPadrao_PersoCap
                'Como essa tabela (HistoricoPadrao_PersoCap) possui uma sequencia (campo CodId_Per), obtem-se o seu maior valor para inserir no novo registro
                strSQL = "INSERT INTO HistoricoPadrao_PersoCap (CodigoCger_CgerPer, EmpresaPer_CgerPer, CapPer_CgerPer, ProvRealPer_CgerPer, EtapaPer_CgerPer, CredDebPer_CgerPer, CodIdPer_CgerPer, AnoPer_CgerPer, TipoCger_CgerPer)" & vbCrLf &
                         String.Format("SELECT CodigoCger_CgerPer, EmpresaPer_CgerPer, CapPer_CgerPer, ProvRealPer_CgerPer, EtapaPer_CgerPer, CredDebPer_CgerPer, MAX(CodId_Per) AS CodIdPer_CgerPer, {0} AS AnoPer_CgerPer, TipoCger_CgerPer", intAnoFiscal + 1) & vbCrLf &
                         "FROM HistoricoPadrao_PersoCap " & vbCrLf &
                         "INNER JOIN MascaraGeralEmpresa " & vbCrLf &
                         "   ON HistoricoPadrao_PersoCap.EmpresaPer_CgerPer = MascaraGeralEmpresa.Empresa_mge" & vbCrLf &
                         "   AND HistoricoPadrao_PersoCap.AnoPer_CgerPer = MascaraGeralEmpresa.Ano_mge" & vbCrLf &
                         "INNER JOIN PersoCap " & vbCrLf &
                         "   ON Empresa_per = EmpresaPer_CgerPer" & vbCrLf &
                         "   AND Cap_per = CapPer_CgerPer" & vbCrLf &
                         "   AND ProvReal_per = ProvRealPer_CgerPer" & vbCrLf &
                         "   AND Etapa_per = EtapaPer_CgerPer" & vbCrLf &
                         "   AND CredDeb_per = CredDebPer_CgerPer" & vbCrLf &
                         String.Format("   AND Ano_Per = {0}", intAnoFiscal + 1) & vbCrLf &
                         String.Format("WHERE NumMsc_mge = {0}", intNumeroMascara) & vbCrLf &
                         String.Format("   AND Ano_mge = {0}", intAnoFiscal) & vbCrLf &
                         String.Format("   AND Empresa_mge = {0}", rsEmpresas.Fields("Empresa_mge").Value) & vbCrLf &
                         "GROUP BY CodigoCger_CgerPer, EmpresaPer_CgerPer, CapPer_CgerPer, ProvRealPer_CgerPer, EtapaPer_CgerPer, CredDebPer_CgerPer, TipoCger_CgerPer"


                plcCnt.ExecuteSql(strSQL)

                rsEmpresas.MoveNext()

            Loop

            '*******************************************
            'Demais tabelas do PCT
            'Tabela Balanco
            strSQL = "INSERT INTO Balanco (NumMsc_bal, Ano_bal, Tipo_bal, GrupoAtivoPassivo_bal, BalancoPersonalizado_bal, UsrCad_bal, DataCad_bal)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_bal, {1} AS Ano_bal, Tipo_bal, GrupoAtivoPassivo_bal, BalancoPersonalizado_bal, '{2}' AS UsrCad_bal, '{3}' AS DataCad_bal ", novoNumeroMascara, intAnoFiscal + 1, UsuarioLogado, Date.Now.ToString("MM/dd/yyyy")) & vbCrLf &
                     "FROM Balanco " & vbCrLf &
                     String.Format("WHERE NumMsc_bal = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_bal = {0}", intAnoFiscal)
            ' Balanco is copied before BalancoGrupo and BalancoConta, the reverse of the deletion
            ' order, so the parent rows exist first.
            plcCnt.ExecuteSql(strSQL)

            'Tabela BalancoGrupo
            strSQL = "INSERT INTO BalancoGrupo (NumMsc_balg, Ano_balg, Tipo_balg, Grupo_balg, UsrCad_balg, DataCad_balg, TipoGrupo_balg, Desc_balg, Ordem_balg)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_balg, {1} AS Ano_balg, Tipo_balg, Grupo_balg, '{2}' AS UsrCad_balg, '{3}' AS DataCad_balg, TipoGrupo_balg, Desc_balg, Ordem_balg ", novoNumeroMascara, intAnoFiscal + 1, UsuarioLogado, Date.Now.ToString("MM/dd/yyyy")) & vbCrLf &
                     "FROM BalancoGrupo " & vbCrLf &
                     String.Format("WHERE NumMsc_balg = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_balg = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela BalancoConta
            strSQL = "INSERT INTO BalancoConta (NumMsc_balc, Ano_balc, Conta_balc, Tipo_balc, Grupo_balc, UsrCad_balc, DataCad_balc)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_balc, {1} AS Ano_balc, Conta_balc, Tipo_balc, Grupo_balc, '{2}' AS UsrCad_balc, '{3}' AS DataCad_balc ", novoNumeroMascara, intAnoFiscal + 1, UsuarioLogado, Date.Now.ToString("MM/dd/yyyy")) & vbCrLf &
                     "FROM BalancoConta " & vbCrLf &
                     String.Format("WHERE NumMsc_balc = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_balc = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela DRE
            strSQL = "INSERT INTO DRE (NumMsc_dre, Ano_dre, Parte_dre, DescParte_dre, DataCad_dre, UsrCad_dre, TipoCalculo_dre, Ordem_dre, UsarSinalSaldo_dre)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_dre, {1} AS Ano_dre, Parte_dre, DescParte_dre,'{2}' AS DataCad_dre, '{3}' AS UsrCad_dre, TipoCalculo_dre, Ordem_dre, UsarSinalSaldo_dre ", novoNumeroMascara, intAnoFiscal + 1, Date.Now.ToString("MM/dd/yyyy"), UsuarioLogado) & vbCrLf &
                     "FROM DRE " & vbCrLf &
                     String.Format("WHERE NumMsc_dre = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_dre = {0}", intAnoFiscal)
            ' From this statement on, the placeholders put the date in {2} and the user in {3},
            ' the reverse of the Balanco statements above, to follow the column order of each
            ' SELECT. Check the argument order whenever a placeholder is moved.
            plcCnt.ExecuteSql(strSQL)

            'Tabela DREGrupo
            strSQL = "INSERT INTO DREGrupo (NumMsc_dreg, Ano_dreg, Parte_dreg, Grupo_dreg, Desc_dreg, Ordem_dreg, DataCad_dreg, UsrCad_dreg)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_dreg, {1} AS Ano_dreg, Parte_dreg, Grupo_dreg, Desc_dreg, Ordem_dreg ,'{2}' AS DataCad_dreg, '{3}' AS UsrCad_dreg", novoNumeroMascara, intAnoFiscal + 1, Date.Now.ToString("MM/dd/yyyy"), UsuarioLogado) & vbCrLf &
                     "FROM DREGrupo " & vbCrLf &
                     String.Format("WHERE NumMsc_dreg = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_dreg = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela DREConta
            strSQL = "INSERT INTO DREConta (NumMsc_drec, Ano_drec, Conta_drec, Parte_drec, Grupo_drec, DataCad_drec, UsrCad_drec)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_drec, {1} AS Ano_drec, Conta_drec, Parte_drec, Grupo_drec,'{2}' AS DataCad_drec, '{3}' AS UsrCad_drec ", novoNumeroMascara, intAnoFiscal + 1, Date.Now.ToString("MM/dd/yyyy"), UsuarioLogado) & vbCrLf &
                     "FROM DREConta " & vbCrLf &
                     String.Format("WHERE NumMsc_drec = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_drec = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela DemonstrativoConta
            strSQL = "INSERT INTO DemonstrativoConta (NumMscPlc_demc, AnoPlc_demc, ContaPlc_demc, CodigoDem_demc, ParteDem_demc, GrupoDemg_demc, TipoLancamento_demc, DataCad_demc, UsrCad_demc)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMscPlc_demc, {1} AS AnoPlc_demc, ContaPlc_demc, CodigoDem_demc, ParteDem_demc, GrupoDemg_demc, TipoLancamento_demc, '{2}' AS DataCad_demc, '{3}' AS UsrCad_demc ", novoNumeroMascara, intAnoFiscal + 1, Date.Now.ToString("MM/dd/yyyy"), UsuarioLogado) & vbCrLf &
                     "FROM DemonstrativoConta " & vbCrLf &
                     String.Format("WHERE NumMscPlc_demc = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND AnoPlc_demc = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela Dacon
            strSQL = "INSERT INTO DACON (NumMsc_dcn, Ano_dcn, SituacaoEspecial_dcn, DataEvento_dcn, Desenquadramento_dcn, DataDesenquadra_dcn, QualificacaoPJ_dcn, TipoEntidade_dcn, RegimePISCofins_dcn, ApuraCredImportacao_dcn, " & vbCrLf &
                     " ApuraAliqDiferenContrib_dcn, ApuraAliqDiferenSubTribut_dcn, ApuraAliqUnidMedContribuinte_dcn, ApuraAliqUnidMedSubTribut_dcn, AdicaoCredDifMesAnterior_dcn, DiferContribCredMes_dcn, " & vbCrLf &
                     " CredTransfSucedMes_dcn, ContCredDifTransfNoMes_dcn, DescMesCredTransfPJ_dcn, MetodoDetCredito_dcn, TipoLogradouro_dcn, CodPesResp_dcn, CodPesRepLegal_dcn) " & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_dcn, {1} AS Ano_dcn, SituacaoEspecial_dcn, DataEvento_dcn, Desenquadramento_dcn, DataDesenquadra_dcn, QualificacaoPJ_dcn, TipoEntidade_dcn, RegimePISCofins_dcn, ApuraCredImportacao_dcn, ", novoNumeroMascara, intAnoFiscal + 1) & vbCrLf &
                     " ApuraAliqDiferenContrib_dcn, ApuraAliqDiferenSubTribut_dcn, ApuraAliqUnidMedContribuinte_dcn, ApuraAliqUnidMedSubTribut_dcn, AdicaoCredDifMesAnterior_dcn, DiferContribCredMes_dcn, " & vbCrLf &
                     " CredTransfSucedMes_dcn, ContCredDifTransfNoMes_dcn, DescMesCredTransfPJ_dcn, MetodoDetCredito_dcn, TipoLogradouro_dcn, CodPesResp_dcn, CodPesRepLegal_dcn" & vbCrLf &
                     "FROM DACON " & vbCrLf &
                     String.Format("WHERE NumMsc_dcn = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_dcn = {0}", intAnoFiscal)
            ' Dacon is copied before DaconTipoLancamento and DaconContaContabil, parent first as
            ' with the balance and DRE tables.
            plcCnt.ExecuteSql(strSQL)

            'Tabela DaconTipoLancamento
            strSQL = "INSERT INTO DaconTipoLancamento (NumMsc_dtl, Ano_dtl, Folder_dtl, Ficha_dtl, Linha_dtl, Coluna_dtl, TipoLancamento_dtl)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_dtl, {1} AS Ano_dtl, Folder_dtl, Ficha_dtl, Linha_dtl, Coluna_dtl, TipoLancamento_dtl ", novoNumeroMascara, intAnoFiscal + 1) & vbCrLf &
                     "FROM DaconTipoLancamento " & vbCrLf &
                     String.Format("WHERE NumMsc_dtl = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_dtl = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela DaconContaContabil
            strSQL = "INSERT INTO DaconContaContabil (NumMsc_dcnc, AnoPlc_dcnc, ContaPlc_dcnc, Folder_dcnc, Ficha_dcnc,  Linha_dcnc, Coluna_dcnc, DataCad_dcnc, UsrCad_dcnc)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_dcnc, {1} AS AnoPlc_dcnc, ContaPlc_dcnc, Folder_dcnc, Ficha_dcnc,  Linha_dcnc, Coluna_dcnc, '{2}' AS DataCad_dcnc, '{3}' AS UsrCad_dcnc", novoNumeroMascara, intAnoFiscal + 1, Date.Now.ToString("MM/dd/yyyy"), UsuarioLogado) & vbCrLf &
                     "FROM DaconContaContabil " & vbCrLf &
                     String.Format("WHERE NumMsc_dcnc = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND AnoPlc_dcnc = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela LancAjusteSocietario
            strSQL = "INSERT INTO LancAjusteSocietario (NumMsc_las, Ano_las, ContaFiscal_las, ContaSocietaria_las, Acao_las)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMsc_las, {1} AS Ano_las, ContaFiscal_las, ContaSocietaria_las, Acao_las", novoNumeroMascara, intAnoFiscal + 1) & vbCrLf &
                     "FROM LancAjusteSocietario " & vbCrLf &
                     String.Format("WHERE NumMsc_las = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND Ano_las = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela ConfigSPEDPisCofinsConta
            strSQL = "INSERT INTO ConfigSPEDPisCofinsConta (NumMscPlc_cspcc, AnoPlc_cspcc, NumCspc_cspcc, CAP_cspcc, ContaRecOperacional_cspcc, ContaRecFinanceira_cspcc, DataCad_cspcc, UsrCad_cspcc)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMscPlc_cspcc, {1} AS AnoPlc_cspcc, NumCspc_cspcc, CAP_cspcc, ContaRecOperacional_cspcc, ContaRecFinanceira_cspcc, '{2}' AS DataCad_cspcc, '{3}' AS UsrCad_cspcc", novoNumeroMascara, intAnoFiscal + 1, Date.Now.ToString("MM/dd/yyyy"), UsuarioLogado) & vbCrLf &
                     "FROM ConfigSPEDPisCofinsConta " & vbCrLf &
                     String.Format("WHERE NumMscPlc_cspcc = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND AnoPlc_cspcc = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'Tabela DepreciacaoContaContabil
            strSQL = "INSERT INTO DepreciacaoContaContabil (NumMscPlc_depcc, AnoPlc_depcc, CodDep_depcc, ContaPlc_depcc, DataCad_depcc, UsrCad_depcc)" & vbCrLf &
                     String.Format("SELECT {0} AS NumMscPlc_depcc, {1} AS AnoPlc_depcc, CodDep_depcc, ContaPlc_depcc, '{2}' AS DataCad_depcc, '{3}' AS UsrCad_depcc", novoNumeroMascara, intAnoFiscal + 1, Date.Now.ToString("MM/dd/yyyy"), UsuarioLogado) & vbCrLf &
                     "FROM DepreciacaoContaContabil " & vbCrLf &
                     String.Format("WHERE NumMscPlc_depcc = {0}", intNumeroMascara) & vbCrLf &
                     String.Format("   AND AnoPlc_depcc = {0}", intAnoFiscal)
            plcCnt.ExecuteSql(strSQL)

            'A replicação não irá replicar as seguintes tabelas do PCT:
            '   Demonstrativo
            '   DemonstrativoParteConta
            '   FiltroContaContabil
            '   AuditoriaContabilConciliacao
            '   AuditoriaContabilContaContabil

            transacao.CommitTransaction()

        Catch ex As Exception
            transacao.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Retorna o validador do layout conta referencial PLC
    ''' </summary>
    Public Function GerarModeloLayoutContaReferencialPLC(ByVal caminhoArquivo As String) As ResultadoExecucao

        Try
            Dim arquivoExcel As New ArquivoExcel()
            Dim dependenciasEmSheet As List(Of String) = New List(Of String)()
            Dim nomeSheet As String = "Planilha1"

            Return arquivoExcel.GerarModeloSemDependenciaExcel(caminhoArquivo, nomeSheet, colunasContaReferencialPLC, dependenciasEmSheet, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o validador do layout plano de conta
    ''' </summary>
    Public Function GerarModeloLayoutlPlanoConta(ByVal caminhoArquivo As String) As ResultadoExecucao

        Try
            Dim arquivoExcel As New ArquivoExcel()
            Dim dependenciasEmSheet As List(Of String) = New List(Of String)()
            Dim nomeSheet As String = "Planilha1"

            ' The same template as the referential layout, but with the plan-of-accounts header
            ' colunasPlanoConta.
            Return arquivoExcel.GerarModeloSemDependenciaExcel(caminhoArquivo, nomeSheet, colunasPlanoConta, dependenciasEmSheet, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks the columns of an imported recordset against colunasContaReferencialPLC. The verdict
    ''' comes from ArquivoExcel.VerificarColunas and is returned as is.
    ''' </summary>
    Public Function VerificaColunasContaReferencialPLC(ByVal rsDados As Recordset) As ResultadoExecucao
        Try
            Dim arquivoExcel As New ArquivoExcel()

            Return arquivoExcel.VerificarColunas(colunasContaReferencialPLC, rsDados)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function VerificaColunasPlanoConta(ByVal rsDados As Recordset) As ResultadoExecucao
        Try
            Dim arquivoExcel As New ArquivoExcel()

            ' The same column check, against colunasPlanoConta.
            Return arquivoExcel.VerificarColunas(colunasPlanoConta, rsDados)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Exportar grid para excel
    ''' </summary>
    ''' <param name="caminhoArquivo">Caminho do arquivo a ser gerado</param>
    ''' <param name="rsDados">Recordset para preenchimento do grid</param>
    ''' <param name="cabecalho">Strings separadas por vírgula contendo os cabeçalhos do grid</param>
    Public Function GerarExportacaoConsolidacao(ByVal caminhoArquivo As String, ByVal rsDados As Recordset, ByVal cabecalho As String, ByVal mostraContaReduz As Boolean) As ResultadoExecucao
        Try
            Dim arquivoExcel As New ArquivoExcel()
            Dim dependenciasEmSheet As New List(Of String)
            Dim nomeSheet As String = "Planilha1"
            Dim corCabecalho() As Integer = {255, 242, 242, 242}
            Dim colunasNaoVisiveis() As String = {"Anexos_plc", "MostrarContaReduzida_msc", "Parte_demp"}
            Dim formatoCelulas As New Dictionary(Of Integer, Tuple(Of Boolean, String, Integer, Boolean))
            Dim formatoMoeda As String = String.Empty
            ' Number format with two decimals and thousands separators, showing negatives in
            ' parentheses and zero as a dash.
            Dim formatoNegativo = "_(* #,##0.00_);_(* (#,##0.00);_(* ""-""??_);_(@_)"
            Dim arrayCabecalho() As String = cabecalho.Split(",")
            ' IndexOf is 0-based, so adding 1 gives the 1-based column of the description header,
            ' or 0 when it is absent. Entries are matched exactly after splitting on commas, so
            ' for Conta,Descrição conta contábil,Saldo the value is 2, but a space after a comma
            ' would stop the match.
            Dim colunaValor = Array.IndexOf(arrayCabecalho, "Descrição conta contábil") + 1
            Dim corpoCelulasFormatoMonetario As New Dictionary(Of Integer, Tuple(Of Integer(), Integer(), Boolean, Integer, Integer, Boolean, Double))
            Dim ultimaColunaSemValor

            If Not mostraContaReduz Then
                colunasNaoVisiveis = colunasNaoVisiveis.Concat(New String() {"ContaReduz_plc"}).ToArray
            End If

            ' Counts the visible columns plus 1. With 10 fields and mostraContaReduz False there
            ' are 4 hidden names, giving 10 - 4 + 1 = 7. The count is right only if each hidden
            ' name is one of the recordset's fields.
            ultimaColunaSemValor = rsDados.Fields.Count - colunasNaoVisiveis.Length + 1

            'Formatação cabeçalho
            For i As Integer = 1 To arrayCabecalho.Length
                ' Header columns up to and including the description get True with an empty
                ' format, and later ones get False with formatoNegativo. With colunaValor 2 and
                ' four headers, columns 1-2 take the first tuple and 3-4 the second; with
                ' colunaValor 0, every column takes the second.
                If i <= colunaValor Then
                    formatoCelulas(i) = Tuple.Create(True, formatoMoeda, 9, True)
                Else
                    formatoCelulas(i) = Tuple.Create(False, formatoNegativo, 9, True)
                End If
            Next

            ' The last column gets the first colour set, the two before it the second, and the
            ' rest the third. With ultimaColunaSemValor 7 that means column 7, then columns 5 and
            ' 6, then columns 1 to 4. At 3 or less, every column before the last takes the second
            ' set.
            For i As Integer = 1 To ultimaColunaSemValor
                If i = ultimaColunaSemValor Then
                    corpoCelulasFormatoMonetario.Add(i, Tuple.Create(New Integer() {255, 99, 37, 35}, New Integer() {255, 255, 255, 255}, False, 2, 10, True, 24.0))
                ElseIf i >= ultimaColunaSemValor - 2 Then
                    corpoCelulasFormatoMonetario.Add(i, Tuple.Create(New Integer() {255, 15, 36, 62}, New Integer() {255, 255, 255, 255}, False, 2, 10, True, 24.0))
                Else
                    corpoCelulasFormatoMonetario.Add(i, Tuple.Create(New Integer() {255, 31, 73, 125}, New Integer() {255, 255, 255, 255}, False, 2, 10, True, 24.0))
                End If
            Next

            ' The header colours, body formats, header formats and hidden columns all go in one
            ' call. The header is passed as the original comma-separated string, not the split
            ' array.
            Return arquivoExcel.GerarModeloSemDependenciaExcel(caminhoArquivo, nomeSheet, cabecalho, dependenciasEmSheet, rsDados, corCabecalho, corpoCelulasFormatoMonetario, formatoCelulas, colunasNaoVisiveis, Nothing)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
