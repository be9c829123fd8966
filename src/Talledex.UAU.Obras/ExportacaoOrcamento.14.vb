' Part of ExportacaoOrcamento that reads budget input compositions, recalculates charge-type
' inputs per month, validates pending CompIns insertions and rewrites the synchronized values of
' OrcaPlanInsumo. CalcularPrecoEncargo and ValidarParametrosInsumos work from the class's
' _listaPlanilha and _listCompinsInsercao lists. All SQL is built with String.Format, and text
' values get their single quotes doubled before they are embedded. Some methods run each statement
' at once, while others queue them in a ComandosSQLNoQuery and execute the batch at the end.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports Talledex.UAU.Obras.Classes
Imports System.Linq
Imports Talledex.UAU.CalculoParcelas
Imports Newtonsoft.Json

Partial Public Class ExportacaoOrcamento

    ''' <summary>
    ''' Builds one SELECT over CInsOrca for a single company, obra and budget, loads it into a new
    ''' CInsOrca through loadDefaultView and returns that object. Servico and Item narrow the result
    ''' only when they are given. exportacao changes the query shape: a parent self-join in normal
    ''' mode, or a UNION with a second branch in export mode.
    ''' </summary>
    Private Function ConsultarDadosInsumosDoOrcamento(ByVal Empresa As Int16, ByVal Obra As String, ByVal Orcamento As Integer, Optional ByVal Servico As String = "", Optional ByVal Item As String = "", Optional exportacao As Boolean = False) As CInsOrca
        Dim InsOrca As New CInsOrca
        Try
            Dim comando As String
            Dim take As String

            ' The column text in take fills the {0} slot of the select list. In export mode the
            ' first branch returns NULL for insPaiEmpresa_cio, because the insPai alias is not
            ' joined there; the UNION branch supplies the parent value instead.
            If exportacao Then
                take = "NULL AS insPaiEmpresa_cio"
            Else
                take = "insPai.Empresa_cio AS insPaiEmpresa_cio"
            End If

            ' For Tipo_cio 1 or 2, Coef_cio is divided by the parent composition's ProdEq_cio only
            ' when the row has no Planilha ProdEq_pla; otherwise it is divided by 1. Example: Coef
            ' 4 with no Planilha match and parent ProdEq_cio 2 gives 2. With CivilPes_cio = 1, a
            ' Tipo 2 price is CoefProd*Preco + CoefImProd*PrecoImProd: with 0.8*10 + 0.2*5 the
            ' price is 9. Tipo 5 multiplies that by DMT_placio, or by 1 when it is null, so DMT 3
            ' gives 27. A null price becomes 0.
            comando = String.Format("SELECT DISTINCT CinsOrca.Empresa_cio,
                           CinsOrca.Obra_cio,
                           CinsOrca.NumOrca_cio,
                           CinsOrca.Ins_cio,
                           CinsOrca.TIns_cio,
                           CinsOrca.Tipo_cio,
                           CinsOrca.Encargo_cio,
                           CodUn_InsO,
                           CinsOrca.Comp_cio,
                           Item_pla,
                           (
                               CASE 
                                    WHEN (CinsOrca.Tipo_cio IN (1, 2)) THEN CinsOrca.Coef_cio / (
                                             CASE 
                                                  WHEN ProdEq_pla IS NULL THEN (
                                                           SELECT TOP 1 ProdEq_cio
                                                           FROM   CinsOrca Cins
                                                           WHERE  Empresa_cio = CinsOrca.Empresa_cio
                                                                  AND obra_cio = CInsOrca.obra_cio
                                                                  AND Ins_cio = CInsOrca.Comp_cio
                                                                  AND NumOrca_cio = CInsOrca.NumOrca_cio
                                                       )
                                                  ELSE 1
                                             END
                                         )
                                    ELSE CinsOrca.Coef_cio
                               END
                           )                             AS Coef_cio,
                           ISNULL((
                               CASE CinsOrca.CivilPes_cio
                                    WHEN 1 THEN (
                                             CASE CinsOrca.Tipo_cio
                                                  WHEN 2 THEN (
                                                           (CinsOrca.CoefProd_cio * CinsOrca.Preco_cio) + (CinsOrca.CoefImProd_cio * CinsOrca.PrecoImProd_cio)
                                                       )
                                                  WHEN 5 THEN (
                                                           (
                                                               (CinsOrca.Preco_cio * CinsOrca.CoefProd_cio) + (CinsOrca.CoefImProd_cio * CinsOrca.PrecoImProd_cio)
                                                           ) * ISNULL(DMT_placio, 1)
                                                       )
                                                  ELSE (CinsOrca.Preco_cio)
                                             END
                                         )
                                    ELSE CinsOrca.Preco_cio
                               END
                           ), 0) AS Preco_cio, {0}
                    FROM   CInsOrca
                    LEFT JOIN Planilha         AS Planilha
                      ON  CInsOrca.Empresa_cio = Planilha.Empresa_pla
                     AND CInsOrca.Obra_cio = Planilha.Obra_pla
                     AND CInsOrca.NumOrca_cio = Planilha.NumOrca_pla
                     AND CInsOrca.Comp_cio = Planilha.Serv_pla
                    LEFT JOIN InsumoOrca        AS InsumoOrca
                      ON  CInsOrca.Empresa_cio = InsumoOrca.Empresa_InsO
                     AND CInsOrca.Obra_cio = InsumoOrca.Obra_InsO
                     AND CInsOrca.NumOrca_cio = InsumoOrca.CodOrc_InsO
                     AND CInsOrca.Ins_cio = InsumoOrca.CodIns_InsO
                    LEFT JOIN PlanilhaCInsOrca  AS PlanilhaCInsOrca
                      ON  CInsOrca.Empresa_cio = PlanilhaCInsOrca.Empresa_PlaCIo
                     AND CInsOrca.Obra_cio = PlanilhaCInsOrca.Obra_PlaCIo
                     AND CInsOrca.NumOrca_cio = PlanilhaCInsOrca.NumOrca_PlaCIo
                     AND CInsOrca.Comp_cio = PlanilhaCInsOrca.Comp_PlaCIo
                     AND CInsOrca.Ins_cio = PlanilhaCInsOrca.Ins_PlaCIo
                     AND Item_pla = PlanilhaCInsOrca.Item_PlaCIo", take)

            ' Joins each row to the CInsOrca row whose Ins_cio equals its Comp_cio, which is a
            ' composition nested inside another input. The OR added below then keeps such rows
            ' even when no Planilha service matches.
            If exportacao = False Then
                comando += " LEFT JOIN CInsOrca AS insPai 
                                On insPai.Empresa_cio = CinsOrca.Empresa_cio
                                And insPai.Obra_cio = CinsOrca.Obra_cio
                                And insPai.NumOrca_cio = CinsOrca.NumOrca_cio 
                                And insPai.Ins_cio = CinsOrca.Comp_cio"
            End If

            ' The WHERE opens a parenthesis that the If below closes, with or without the insPai
            ' test. Both branches must keep it balanced or the statement will not parse. A null
            ' Obra is treated as an empty string.
            comando += String.Format(" WHERE  CInsOrca.Empresa_cio = {0}
                             And CInsOrca.Obra_cio = '{1}'
                             And CInsOrca.NumOrca_cio = {2}
                             And (Planilha.Empresa_pla Is Not NULL", Empresa, If(Obra, "").Replace("'", "''"), Orcamento)

            If exportacao = False Then
                comando += " OR insPai.Empresa_cio Is Not NULL)"
            Else
                comando += ")"
            End If

            ' Servico is compared after Trim, so a blank or spaces-only value adds no filter.
            If Not Servico.Trim = "" Then
                comando += String.Format(" And CinsOrca.Comp_cio = '{0}' ", Servico.Replace("'", "''"))
            End If

            ' Item is not trimmed, so a value made only of spaces still becomes a filter.
            If Not Item = "" Then
                comando += String.Format(" AND Item_pla = '{0}' ", Item.Replace("'", "''"))
            End If

            ' The export branch is appended after the Servico and Item filters, so those filters
            ' restrict only the first SELECT. This branch INNER JOINs the parent input and takes
            ' Planilha through the parent's Comp_cio. Its coefficient is always divided by the
            ' parent's ProdEq_cio, and it returns NULL for Item_pla. UNION drops rows that are
            ' identical across both branches.
            If exportacao Then
                comando +=
                    String.Format(" UNION SELECT DISTINCT CinsOrca.Empresa_cio,
                           CinsOrca.Obra_cio,
                           CinsOrca.NumOrca_cio,
                           CinsOrca.Ins_cio,
                           CinsOrca.TIns_cio,
                           CinsOrca.Tipo_cio,
                           CinsOrca.Encargo_cio,
                           CodUn_InsO,
                           CinsOrca.Comp_cio,
                           NULL AS Item_pla,
                           (
                               CASE 
                                    WHEN (CinsOrca.Tipo_cio IN (1, 2)) THEN CinsOrca.Coef_cio / (
                                                           SELECT TOP 1 ProdEq_cio
                                                           FROM   CinsOrca Cins
                                                           WHERE  Empresa_cio = CinsOrca.Empresa_cio
                                                                  AND obra_cio = CInsOrca.obra_cio
                                                                  AND Ins_cio = CInsOrca.Comp_cio
                                                                  AND NumOrca_cio = CInsOrca.NumOrca_cio
                                         )
                                    ELSE CinsOrca.Coef_cio
                               END
                           ) AS Coef_cio,
                           ISNULL((
                               CASE CinsOrca.CivilPes_cio
                                    WHEN 1 THEN (
                                             CASE CinsOrca.Tipo_cio
                                                  WHEN 2 THEN (
                                                           (CinsOrca.CoefProd_cio * CinsOrca.Preco_cio) + (CinsOrca.CoefImProd_cio * CinsOrca.PrecoImProd_cio)
                                                       )
                                                  WHEN 5 THEN (
                                                           (
                                                               (CinsOrca.Preco_cio * CinsOrca.CoefProd_cio) + (CinsOrca.CoefImProd_cio * CinsOrca.PrecoImProd_cio)
                                                           ) * ISNULL(DMT_placio, 1)
                                                       )
                                                  ELSE (CinsOrca.Preco_cio)
                                             END
                                         )
                                    ELSE CinsOrca.Preco_cio
                               END
                           ), 0) AS Preco_cio, insPai.Empresa_cio AS insPaiEmpresa_cio
                    FROM   CInsOrca
                    INNER JOIN CInsOrca AS insPai 
                      ON insPai.Empresa_cio = CinsOrca.Empresa_cio
                     AND insPai.Obra_cio = CinsOrca.Obra_cio
                     AND insPai.NumOrca_cio = CinsOrca.NumOrca_cio 
                     AND insPai.Ins_cio = CinsOrca.Comp_cio
                    LEFT JOIN Planilha          AS Planilha
                    ON  insPai.Empresa_cio = Planilha.Empresa_pla
                    AND insPai.Obra_cio = Planilha.Obra_pla
                    AND insPai.NumOrca_cio = Planilha.NumOrca_pla
                    AND insPai.Comp_cio = Planilha.Serv_pla
                    LEFT JOIN InsumoOrca AS InsumoOrca
                      ON  CInsOrca.Empresa_cio = InsumoOrca.Empresa_InsO
                     AND CInsOrca.Obra_cio = InsumoOrca.Obra_InsO
                     AND CInsOrca.NumOrca_cio = InsumoOrca.CodOrc_InsO
                     AND CInsOrca.Ins_cio = InsumoOrca.CodIns_InsO
                    LEFT JOIN PlanilhaCInsOrca  AS PlanilhaCInsOrca
                      ON  CInsOrca.Empresa_cio = PlanilhaCInsOrca.Empresa_PlaCIo
                     AND CInsOrca.Obra_cio = PlanilhaCInsOrca.Obra_PlaCIo
                     AND CInsOrca.NumOrca_cio = PlanilhaCInsOrca.NumOrca_PlaCIo
                     AND CInsOrca.Comp_cio = PlanilhaCInsOrca.Comp_PlaCIo
                     AND CInsOrca.Ins_cio = PlanilhaCInsOrca.Ins_PlaCIo
                     AND Planilha.Item_pla = PlanilhaCInsOrca.Item_PlaCIo
                   WHERE  CInsOrca.Empresa_cio = {0}
                     AND CInsOrca.Obra_cio = '{1}'
                     AND CInsOrca.NumOrca_cio = {2}", Empresa, If(Obra, "").Replace("'", "''"), Orcamento)
            End If
            ' The whole composed statement runs here. An error from either building or loading is
            ' rethrown below unchanged.
            InsOrca.loadDefaultView(comando)
            Return InsOrca
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only runs for planilhas in _listaPlanilha that have at least one export input with Tipo_cio
    ''' 1 or 2 and Encargo_cio = 1. For each such input and each month, it calls
    ''' EfetivarAprovacaoPlanejamento.CalcularPrecoEncargo, reads the budget's Qtde_orc and then
    ''' rewrites the matching CompIns coefficients. Each UPDATE runs immediately instead of being
    ''' batched.
    ''' </summary>
    Public Sub CalcularPrecoEncargo()
        Dim comando As String
        Dim sqlDAL As New SqlClientEntity
        Dim rs As New UAUADODB.Recordset
        Dim efetivarAprovacao As New EfetivarAprovacaoPlanejamento

        Try
            ' FindIndex returning anything other than -1 means at least one matching input exists
            ' in that planilha's export list.
            For Each Planilha In _listaPlanilha.FindAll(Function(x) x.listCInsOrcaExportacao.FindIndex(Function(y) {1, 2}.Contains(y.CInsOrca.Tipo_cio) And y.CInsOrca.Encargo_cio = 1) <> -1)
                ' Planilhas without months are skipped entirely, and the log event is raised only
                ' for those that have months.
                If Planilha.Meses.Count > 0 Then
                    DispararLogEvento("Calculando preço de insumos do tipo encargo")
                    ' The loop variable is not read inside the body. A planilha with two matching
                    ' inputs therefore runs the same per-month calls and UPDATE twice.
                    For Each insumoEncargo In Planilha.listCInsOrcaExportacao.FindAll(Function(x) {1, 2}.Contains(x.CInsOrca.Tipo_cio) And x.CInsOrca.Encargo_cio = 1)
                        For Each mes In Planilha.Meses
                            efetivarAprovacao.CalcularPrecoEncargo(Planilha.Empresa_pla, Planilha.Obra_pla, Planilha.Produto, Planilha.Item_pla, Planilha.Serv_pla, CStr(mes))
                            ' Qtde_orc is read only to serve as the decimal scale of the NUMERIC
                            ' conversion in the UPDATE below.
                            comando = String.Format("SELECT Qtde_orc FROM Orcamento WHERE Empresa_orc = {0} AND Obra_orc = '{1}' AND Cod_orc = {2}", Planilha.Empresa_pla, If(Planilha.Obra_pla, "").Replace("'", "''"), Planilha.NumOrca_pla)
                            rs = sqlDAL.LoadSqlRecordset(comando)

                            ' Sets the coefficient to (ProdEq_pla*CustoUnitMao_pla - Preco)/Preco
                            ' and clamps it at 0 when negative. It is left unchanged when
                            ' Preco_cins is 0, then rounded to Qtde_orc decimals. Example: ProdEq
                            ' 2, CustoUnitMao 15 and Preco 20 give (30-20)/20 = 0.5, while Preco
                            ' 40 gives a negative result and so 0. Only inputs with Encargo_ins =
                            ' 1 are touched, and the month is matched in MM/dd/yyyy form.
                            comando = String.Format("UPDATE CompIns
                                SET Coef_cins = CONVERT(NUMERIC(18, {0}), CASE  WHEN CI.Preco_cins = 0 THEN Coef_cins 
                                    WHEN (((Planilha.ProdEq_pla * CustoUnitMao_pla) - CI.Preco_cins) / CI.Preco_cins) < 0 THEN 0 
                                    ELSE (((Planilha.ProdEq_pla * CustoUnitMao_pla) - CI.Preco_cins) / CI.Preco_cins) END, 0) 
                                FROM CompIns AS CI 
                                INNER JOIN Planilha ON Empresa_pla = CI.Empresa_cins AND Obra_pla = CI.Obra_cins AND Serv_pla = CI.Comp_cins AND Item_pla = CI.Item_cins 
                                INNER JOIN Insumos ON Empresa_ins = CI.Empresa_cins AND Obra_ins = CI.Obra_cins AND Cod_ins = CI.Ins_cins
                                WHERE CI.Empresa_cins =  {1}
                                AND CI.Obra_cins = '{2}' 
                                AND CI.Item_cins = '{3}' 
                                AND CI.Mes_cins = '{4}' 
                                AND CI.Comp_cins = '{5}' 
                                AND CI.Prod_cins = '{6}' 
                                AND CI.Contrato_cins = {7}
                                AND Encargo_ins = 1 
                                AND NumOrca_pla =  {8}", rs.Fields("Qtde_orc").Value, Planilha.Empresa_pla, If(Planilha.Obra_pla, "").Replace("'", "''"), If(Planilha.Item_pla, "").Replace("'", "''"), mes.ToString("MM/dd/yyyy"), If(Planilha.Serv_pla, "").Replace("'", "''"), Planilha.Produto, Planilha.Contrato, Planilha.NumOrca_pla)
                            sqlDAL.ExecuteSql(comando)
                        Next
                    Next
                End If
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the validation message from ValidacoesInsumo, or an empty string when _listaPlanilha
    ''' is empty or there are no pending CompIns insertions. Rows returned in listaAlteracoes are
    ''' zeroed and updated in one batch.
    ''' </summary>
    Public Function ValidarParametrosInsumos() As String

        Dim validacoes As New ValidacoesInsumo
        Dim Planejamento As New List(Of Comp.Planejamento)
        Dim pla As New Comp.GerPlanejamento
        Dim ComandoSql As New ComandosSQLNoQuery
        Dim listaAlteracoes As New List(Of CompInsInfo)

        Try
            Dim msgAux As String = ""

            If _listaPlanilha.Count > 0 Then
                For Each compInsI In _listCompinsInsercao
                    ' Each pending CompIns insertion becomes one Planejamento entry. Here the
                    ' month is passed as text in dd/MM/yyyy form, unlike the MM/dd/yyyy form used
                    ' in the SQL above.
                    Planejamento.Add(New Comp.Planejamento() With {.Empresa = compInsI.Empresa_cins, .Obra = compInsI.Obra_cins, .Contrato = compInsI.Contrato_cins, .Produto = compInsI.Prod_cins, .Item = compInsI.Item_cins, .Servico = compInsI.Comp_cins, .Insumo = compInsI.Ins_cins, .Mes = compInsI.Mes_cins.ToString("dd/MM/yyyy")})
                Next

                If Planejamento.Count > 0 Then
                    ' listaAlteracoes is read after this call, so whatever rows the validator
                    ' places in it are the ones cleared below.
                    msgAux = validacoes.ValidarParametrosInsumos(Planejamento, True, listaAlteracoes)

                    If Not listaAlteracoes.Count = 0 Then
                        ' Coefficient, price, realized price and balance price are all set to 0
                        ' before the update command is built, so the stored rows carry zeros.
                        For Each item In listaAlteracoes
                            item.Coef_cins = 0
                            item.Preco_cins = 0
                            item.PrecoRealizado_Cins = 0
                            item.PrecoSaldo_Cins = 0
                            ComandoSql.AdicionarComando(pla.MontarUpdateCompins(item))
                        Next
                        ' Runs all queued CompIns updates together. Nothing executes when
                        ' listaAlteracoes is empty.
                        ComandoSql.ExecutarComandos("CompIns")
                    End If

                End If

            End If

            Return msgAux

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Rewrites the synchronized value of each OrcaPlanInsumo and its month links. First it clears
    ''' every existing link and value for the services of listaPlanilha. Then it sets each value to
    ''' the sum of its entries in listaInsumos and inserts the positive month entries. Every
    ''' statement is queued and executed once at the end.
    ''' </summary>
    Private Sub AtualizarValorSincronizadoOrcaPlanInsumo(ByVal listaInsumos As List(Of OrcaPlanInsumoVincMesInfo), listaPlanilha As List(Of Classes.Planilha))
        Dim ComandoSql As New ComandosSQLNoQuery
        Dim cfg As New GerConfiguracoesUAU
        Dim dalOrcaPlanInsumo As New OrcaPlanInsumo
        Dim itensInsumo As List(Of OrcaPlanInsumoVincMesInfo)
        Dim textoComando As String

        Try
            Dim stringJoin As String

            ' MontarValuesPlanilha must yield a derived table with Empresa, Obra, NumOrca, Item
            ' and Servico columns, since the join uses those names through the SERVS alias.
            dalOrcaPlanInsumo.loadDefaultView(String.Format(" SELECT *
                                            FROM OrcaPlanInsumo
                                      INNER JOIN OrcaPlan
                                              ON NumOp_opi = Num_op
                                      INNER JOIN Planilha AS Pla
                                              ON NumPla_op = Num_pla
                                      INNER JOIN ({0}) SERVS 
                                             ON SERVS.Empresa = Empresa_pla
                                                AND SERVS.Obra = Obra_pla
                                                AND SERVS.NumOrca = NumOrca_pla
                                                AND SERVS.Item = PLA.Item_pla
                                                AND SERVS.Servico = PLA.Serv_pla ", MontarValuesPlanilha(listaPlanilha)))

            If dalOrcaPlanInsumo.RowCount <> 0 Then
                Dim valuesTableVar As String

                dalOrcaPlanInsumo.GetDataTable()
                stringJoin = ", "

                ' Joins the loaded Num_opi ids into one list for fnSplit, for example "12, 15" for
                ' ids 12 and 15.
                valuesTableVar = String.Join(stringJoin, dalOrcaPlanInsumo.GetDataTable().AsEnumerable().Select(Function(row) row.Field(Of Integer)("Num_opi")).ToArray())

                ' Removes the month links and zeroes the value for every loaded input. Inputs of
                ' these services that are absent from listaInsumos therefore end with no links and
                ' a value of 0.
                ComandoSql.AdicionarComando(String.Format("DELETE OpVm
                                            FROM OrcaPlanInsumoVincMes AS OpVm
                                      INNER JOIN dbo.fnSplit('{0}',',',0,'') AS fn
                                              ON NumOpi_opiv = fn.Value;", valuesTableVar))

                ComandoSql.AdicionarComando(String.Format("UPDATE OrcaPlanInsumo SET ValorSincronizado_opi = 0
                                            FROM OrcaPlanInsumo
                                      INNER JOIN dbo.fnSplit('{0}',',',0,'') AS fn
                                              ON Num_opi = fn.Value;", valuesTableVar))

            End If

            ' Groups entries by NumOpi_opiv and sums their values. Two months of 100 and 50 for
            ' the same input give 150.
            itensInsumo = listaInsumos.GroupBy(Function(x) x.NumOpi_opiv).Select(
                                                 Function(y) New OrcaPlanInsumoVincMesInfo() With {
                                                 .NumOpi_opiv = y.First().NumOpi_opiv,
                                                 .ValorVinc_opiv = y.Sum(Function(v) v.ValorVinc_opiv)
                                                 }).ToList()

            For Each item In itensInsumo
                ' Str always writes the decimal point as a period regardless of culture, which
                ' keeps the SQL number literal valid.
                textoComando = String.Format("UPDATE OrcaPlanInsumo SET ValorSincronizado_opi = {0}
	                     WHERE Num_opi = {1}", Str(item.ValorVinc_opiv), item.NumOpi_opiv)
                ComandoSql.AdicionarComando(textoComando)

                ' Deletes links again for each input being written, which also covers inputs that
                ' the earlier load did not return.
                textoComando = String.Format("DELETE FROM OrcaPlanInsumoVincMes
	                     WHERE NumOpi_opiv = {0} ", item.NumOpi_opiv)
                ComandoSql.AdicionarComando(textoComando)
            Next

            ' Only positive month values get a link row, but the sum above includes all of them.
            ' Months of 100 and -20 give a synchronized value of 80, yet only the 100 row is
            ' inserted.
            For Each item In listaInsumos.Where(Function(x) x.ValorVinc_opiv > 0).ToList()
                textoComando = String.Format(" INSERT INTO OrcaPlanInsumoVincMes
                              (NumOpi_opiv, 
                               MesVinc_opiv, 
                               ValorVinc_opiv, 
                               DataAlt_opiv)
                        VALUES({0},
                               {1},
                               {2},
                               GETDATE())", item.NumOpi_opiv, FormatarDataBD(item.MesVinc_opiv), Str(item.ValorVinc_opiv))
                ComandoSql.AdicionarComando(textoComando)
            Next

            ' Executes every queued DELETE, UPDATE and INSERT in the order they were added.
            ComandoSql.ExecutarComandos("OrcaPlanInsumo")

        Catch ex As Exception
            Throw

        End Try

    End Sub


End Class
