' Builds and runs the SQL behind NVen_pv numbering in PlanVenProd, and holds checks and queries
' used when a VP is generated. NumControl keeps the last number for each company, work, month,
' product and contract under a key of the form VP-Empresa-Obra-MMddyyyy-Produto-Contrato.
' RetornarNumVenVP builds that key in VB, while the lookup and resync routines rebuild it in SQL
' with CONVERT style 101 and the slashes removed, so both spellings must stay identical. The
' resync routines move NumControl to the highest NVen_pv stored in PlanVenProd. The other members
' compute a Coef-weighted average price of an Insumo, query Insumos rows and assemble the
' parametrization error message for an internal VP.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Versioning
Imports UAU.Dal.Interfaces
Imports UAU.TeldeLin
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports UAU.CalculoParcelas

Partial Public Class GerVP


    ''' <summary>
    ''' Only builds the UPDATE text and does not run it. Text keys have their single quotes doubled,
    ''' and numeric keys are inlined as they are. Str writes qtdeVenda with a period as the decimal
    ''' separator whatever the culture, so 12.5 becomes " 12.5" with a leading space for a
    ''' non-negative value, which SQL Server reads as a number. Formatting it with the culture could
    ''' put a comma there instead.
    ''' </summary>
    Public Function MontarUpdatePlanProd(ByVal info As PlanProdInfo, ByVal qtdeVenda As Double) As String
        Dim sSql As String
        Dim sqlBuilder As StringBuilder = New StringBuilder
        Try


            sqlBuilder.AppendLine(String.Format("UPDATE PlanProd
                            SET QtdeVen_ppl = {0}
                            WHERE Empresa_ppl = {1} 
                            AND Obra_ppl = '{2}' 
                            AND Prod_ppl = {3} 
                            AND Contrato_ppl = {4} 
                            AND Item_ppl = '{5}'", Str(qtdeVenda), info.Empresa_ppl, Replace(info.Obra_ppl, "'", "''"), info.Prod_ppl, info.Contrato_ppl, Replace(info.Item_ppl, "'", "''")))

            sSql = sqlBuilder.ToString

        Catch ex As Exception

            ' Every Try in this class ends in a bare Throw, which rethrows with the original stack
            ' trace. The blocks add no handling of their own.
            Throw

        End Try

        Return sSql
    End Function

    ''' <summary>
    ''' Draws numbers from GerNumControl for the key until it gets one that no PlanVenProd row of
    ''' this company, work, month, product and contract already uses, then returns that number. The
    ''' loop stops only when such a number comes back, so it depends on each GeraNumControl call
    ''' yielding a number not tried before.
    ''' </summary>
    Public Function RetornarNumVenVP(ByVal Empresa As Integer, ByVal Obra As String, ByVal MesVP As String, _
                                     ByVal Produto As Integer, ByVal Contrato As Integer) As Integer
        Try
            Dim objNumControl As GerNumControl = New GerNumControl
            Dim continua As Boolean
            Dim planVenProd As New PlanVenProd
            Dim sSqlMax As String

            continua = True
            Dim chave As String
            Dim NVen_pv As Integer
            Do While continua = True
                ' MesVP is parsed with the current culture and rewritten as MM/dd/yyyy. With the
                ' slashes removed this gives the eight-digit month part of the key, in the same
                ' form as CONVERT(varchar, Mes_pv, 101) with slashes stripped in the SQL routines
                ' below. For example, Empresa 1, Obra "OB1", Produto 10 and Contrato 5 give
                ' VP-1-OB1-<MMddyyyy>-10-5.
                chave = DateTime.Parse(MesVP).ToString("MM/dd/yyyy")

                chave = "VP-" & Empresa & "-" & Obra & "-" & Replace(chave, "/", "") & "-" & Produto & "-" & Contrato
                NVen_pv = objNumControl.GeraNumControl(chave, 0)

                ' The month is compared as an MM/dd/yyyy literal. TOP 1 is enough because only the
                ' existence of a row matters.
                sSqlMax = "SELECT TOP 1 NVen_pv FROM PlanVenProd WITH (NOLOCK) WHERE Empresa_pv = " & Empresa & _
                                  "  AND Obra_pv = '" & Replace(Obra, "'", "''") & _
                                  "'  AND Mes_pv = '" & DateTime.Parse(MesVP).ToString("MM/dd/yyyy") & _
                                  "'  AND Prod_pv = " & Produto & _
                                  "  AND Contrato_pv = " & Contrato & _
                                  "  AND NVen_pv = " & NVen_pv

                ' EOF means no row holds this number, so it is free and the loop ends.
                If planVenProd.LoadSqlRecordset(sSqlMax).EOF Then
                    continua = False
                End If

            Loop

            RetornarNumVenVP = NVen_pv

            Exit Function

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' For each month of the given company, work, product and contract, returns the last number
    ''' NumControl holds for that month's key, in a column named NVen_pv. OUTER APPLY looks up the
    ''' control row for each PlanVenProd row. The IS NOT NULL filter drops months that have no
    ''' control row. GROUP BY folds the many PlanVenProd rows of one month into a single row.
    ''' </summary>
    Private Function RetornarNumVenVPs(ByVal Empresa As Integer, ByVal Obra As String,
                                     ByVal Produto As Integer, ByVal Contrato As Integer) As Repositorio.PlanVenProd

        Dim pvp As New Repositorio.PlanVenProd

        Try
            Dim sSqlMax = String.Format("SELECT pvp.Empresa_pv, pvp.Obra_pv, pvp.Prod_pv, pvp.Contrato_pv, pvp.Mes_pv, nc.UltimoNum_Nc NVen_pv
                            FROM PlanVenProd pvp
                            OUTER APPLY (SELECT nc.UltimoNum_Nc
                                         FROM NumControl AS nc
                                         WHERE nc.Chave_Nc = 'VP-' + cast(pvp.Empresa_pv AS VARCHAR(10)) + '-' + cast(pvp.Obra_pv AS VARCHAR(10)) + '-' + replace(CONVERT(varchar, pvp.Mes_pv, 101), '/', '') + '-' + CAST(pvp.Prod_pv AS VARCHAR(10)) + '-' + CAST(pvp.Contrato_pv AS VARCHAR(10))) nc
                            WHERE pvp.Empresa_pv = {0}
                            AND pvp.Obra_pv = '{1}'
                            AND pvp.Prod_pv = {2} 
                            AND pvp.Contrato_pv = {3}
                            AND nc.UltimoNum_Nc IS NOT NULL
                            GROUP BY pvp.Empresa_pv, pvp.Obra_pv, pvp.Prod_pv, pvp.Contrato_pv, pvp.Mes_pv, nc.UltimoNum_Nc", Empresa, Replace(Obra, "'", "''"), Produto, Contrato)
            pvp.loadDefaultView(sSqlMax)
            Return pvp

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Performs the same lookup as the overload above, narrowed to the month mes. That month is
    ''' sent as an MM/dd/yyyy literal and matched to Mes_pv by equality.
    ''' </summary>
    Private Function RetornarNumVenVPs(ByVal Empresa As Integer, ByVal Obra As String,
                                     ByVal Produto As Integer, ByVal Contrato As Integer, ByVal mes As DateTime) As Repositorio.PlanVenProd

        Dim pvp As New Repositorio.PlanVenProd

        Try
            Dim sSqlMax = String.Format("SELECT pvp.Empresa_pv, pvp.Obra_pv, pvp.Prod_pv, pvp.Contrato_pv, pvp.Mes_pv, nc.UltimoNum_Nc NVen_pv
                            FROM PlanVenProd pvp
                            OUTER APPLY (SELECT nc.UltimoNum_Nc
                                         FROM NumControl AS nc
                                         WHERE nc.Chave_Nc = 'VP-' + cast(pvp.Empresa_pv AS VARCHAR(10)) + '-' + cast(pvp.Obra_pv AS VARCHAR(10)) + '-' + replace(CONVERT(varchar, pvp.Mes_pv, 101), '/', '') + '-' + CAST(pvp.Prod_pv AS VARCHAR(10)) + '-' + CAST(pvp.Contrato_pv AS VARCHAR(10))) nc
                            WHERE pvp.Empresa_pv = {0}
                            AND pvp.Obra_pv = '{1}'
                            AND pvp.Prod_pv = {2} 
                            AND pvp.Contrato_pv = {3}
                            AND pvp.Mes_pv = '{4}'
                            AND nc.UltimoNum_Nc IS NOT NULL
                            GROUP BY pvp.Empresa_pv, pvp.Obra_pv, pvp.Prod_pv, pvp.Contrato_pv, pvp.Mes_pv, nc.UltimoNum_Nc", Empresa, Replace(Obra, "'", "''"), Produto, Contrato, mes.ToString("MM/dd/yyyy"))
            pvp.loadDefaultView(sSqlMax)
            Return pvp

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Resyncs NumControl for all keys in listaVPAgrupada in one query. The query finds each key
    ''' whose highest NVen_pv in PlanVenProd has no NumControl row with that same last number,
    ''' meaning the control row is missing or holds another value. Each such key is passed with its
    ''' maximum to GeraNumControlPorNumDefinido, and keys already in step are skipped. When
    ''' possuiMesNaLista is False, every month of each listed product and contract is checked.
    ''' </summary>
    Private Sub AtualizarNumVenVPs(ByVal listaVPAgrupada As List(Of Vp), ByVal possuiMesNaLista As Boolean)

        Dim pvp As New Repositorio.PlanVenProd
        Dim sInnerJoin As String
        Dim sSql As String
        Dim objNumControl As New GerNumControl

        Try
            sInnerJoin = GerarInnerJoinChaveInsumoPlanejamento(listaVPAgrupada, possuiMesNaLista)
            ' The inner query rebuilds the key in the same shape as RetornarNumVenVP and takes
            ' MAX(NVen_pv) per month. The LEFT JOIN matches on both the key and the number, and
            ' the IS NULL filter keeps only keys whose control value differs or is absent.
            sSql = "SELECT PlanVenProd.*  
                         FROM(SELECT 'VP-' + cast(pvp.Empresa_pv AS VARCHAR(10)) + '-' + cast(pvp.Obra_pv AS VARCHAR(10)) + '-' + replace(CONVERT(varchar, pvp.Mes_pv, 101), '/', '') + '-' + CAST(pvp.Prod_pv AS VARCHAR(10)) + '-' + CAST(pvp.Contrato_pv AS VARCHAR(10)) AS Chave
			                        ,MAX(pvp.NVen_pv) NVen_pv
					           FROM  PlanVenProd pvp
                          " + sInnerJoin + " GROUP BY pvp.Empresa_pv, pvp.Obra_pv, pvp.Prod_pv, pvp.Contrato_pv, pvp.Mes_pv
                            ) AS PlanVenProd
			   LEFT JOIN NumControl AS nc 
						      ON nc.Chave_Nc = PlanVenProd.Chave
						     AND nc.UltimoNum_Nc = PlanVenProd.NVen_pv       
                        WHERE nc.Chave_Nc IS NULL"
            pvp.loadDefaultView(sSql)
            ' Rows are read one at a time from the loaded view. An empty view means there is
            ' nothing to resync.
            Do While Not pvp.DefaultView.EOF
                objNumControl.GeraNumControlPorNumDefinido(pvp.GetColumn("Chave"), pvp.GetColumn("NVen_pv"), 0)
                pvp.MoveNext()
            Loop


        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds the INNER JOIN that limits PlanVenProd to the listed keys. Each Vp becomes a
    ''' pipe-separated tuple, and the tuples are separated by the same ',' that is passed to
    ''' fn_ListaChaveInsumoPlanejamento. A value containing ',' or '|' would therefore split into
    ''' the wrong fields. For example, Empresa 1, Obra "OB1", Produto 10 and Contrato 5 give
    ''' 1|OB1|10|5.
    ''' </summary>
    Private Function GerarInnerJoinChaveInsumoPlanejamento(ByVal listaVPAgrupada As List(Of Vp), ByVal possuiMesNaLista As Boolean) As String

        Dim sInnerJoin As String
        Try
            Dim vpStr As String
            If possuiMesNaLista Then
                ' Three empty fields put the month in the eighth field, as in
                ' 1|OB1|10|5||||<date>. The month is written with the culture's short date pattern
                ' ("d"), and in this branch the join also matches Mes_pv to the function's mesPl.
                vpStr = String.Join(",", listaVPAgrupada.Select(Function(x) String.Format("{0}|{1}|{2}|{3}||||{4}", x.EmpresatransfPlVp, x.ObraTransfPlVp, x.ProdutoTransfPlVp, x.ContratoTransfPlVp, x.MesPlVp.ToString("d"))))
                ' Quotes are doubled once on the whole list, because the list is embedded as a
                ' single SQL string literal.
                sInnerJoin = String.Format("INNER JOIN DBO.fn_ListaChaveInsumoPlanejamento('{0}', ',') pl
                    ON pvp.Empresa_pv = pl.Empresa
                    AND pvp.Obra_pv = pl.Obra
                    AND pvp.Prod_pv = pl.Produto 
                    AND pvp.Contrato_pv = pl.Contrato
                    AND pvp.Mes_pv = pl.mesPl", Replace(vpStr, "'", "''"))
            Else
                vpStr = String.Join(",", listaVPAgrupada.Select(Function(x) String.Format("{0}|{1}|{2}|{3}", x.EmpresatransfPlVp, x.ObraTransfPlVp, x.ProdutoTransfPlVp, x.ContratoTransfPlVp)))
                sInnerJoin = String.Format("INNER JOIN DBO.fn_ListaChaveInsumoPlanejamento('{0}', ',') pl
                ON pvp.Empresa_pv = pl.Empresa
                AND pvp.Obra_pv = pl.Obra
                AND pvp.Prod_pv = pl.Produto 
                AND pvp.Contrato_pv = pl.Contrato", Replace(vpStr, "'", "''"))
            End If


            GerarInnerJoinChaveInsumoPlanejamento = sInnerJoin
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Resyncs NumControl for one month using two statements sent as separate ExecuteSql calls. The
    ''' UPDATE sets an existing control row to that month's highest NVen_pv, whether that moves it
    ''' up or down. For example, numbers 3 and 7 in PlanVenProd leave UltimoNum_Nc at 7. The INSERT
    ''' then adds the row if the key has none.
    ''' </summary>
    Private Sub AtualizarNumVenVPs(ByVal Empresa As Integer, ByVal Obra As String, ByVal Produto As Integer,
                                   ByVal Contrato As Integer, ByVal mes As DateTime)

        Dim pvp As New Repositorio.PlanVenProd
        Dim sSql As String

        Try
            ' All key columns are fixed by the WHERE clause, so the derived table yields at most
            ' one row. Its join condition must build the key exactly as the other routines do.
            sSql = String.Format("UPDATE nc
                        SET UltimoNum_Nc = pvp.NVen_pv 
                        FROM NumControl nc 
                        INNER JOIN  (
	                        SELECT pvp.Empresa_pv, pvp.Obra_pv, pvp.Prod_pv, pvp.Contrato_pv, pvp.Mes_pv, MAX(pvp.NVen_pv) NVen_pv
	                        FROM PlanVenProd pvp
	                        WHERE pvp.Empresa_pv = {0}
                            AND pvp.Obra_pv = '{1}'
                            AND pvp.Prod_pv = {2} 
                            AND pvp.Contrato_pv = {3}
                            AND pvp.Mes_pv = '{4}'
	                        GROUP BY pvp.Empresa_pv, pvp.Obra_pv, pvp.Prod_pv, pvp.Contrato_pv, pvp.Mes_pv
                        ) pvp ON nc.Chave_Nc = 'VP-' + cast(pvp.Empresa_pv AS VARCHAR(10)) + '-' + cast(pvp.Obra_pv AS VARCHAR(10)) + '-' + replace(CONVERT(varchar, pvp.Mes_pv, 101), '/', '') + '-' + CAST(pvp.Prod_pv AS VARCHAR(10)) + '-' + CAST(pvp.Contrato_pv AS VARCHAR(10))", Empresa, Replace(Obra, "'", "''"), Produto, Contrato, mes.ToString("MM/dd/yyyy"))
            pvp.ExecuteSql(sSql)

            ' An INSERT without a column list needs NumControl to have exactly these two columns
            ' in this order. Only keys with no control row yet are added, set to the highest
            ' NVen_pv in use, so
            ' running this after the UPDATE leaves the rows just updated as they are.
            sSql = String.Format("INSERT INTO NumControl
                        SELECT 'VP-' + cast(pvp.Empresa_pv AS VARCHAR(10)) + '-' + cast(pvp.Obra_pv AS VARCHAR(10)) + '-' + replace(CONVERT(varchar, pvp.Mes_pv, 101), '/', '') + '-' + CAST(pvp.Prod_pv AS VARCHAR(10)) + '-' + CAST(pvp.Contrato_pv AS VARCHAR(10)) chave, MAX(pvp.NVen_pv) ultimoNum
                        FROM  PlanVenProd          pvp
                        LEFT JOIN NumControl AS nc ON nc.Chave_Nc = 'VP-' + cast(pvp.Empresa_pv AS VARCHAR(10)) + '-' + cast(pvp.Obra_pv AS VARCHAR(10)) + '-' + replace(CONVERT(varchar, pvp.Mes_pv, 101), '/', '') + '-' + CAST(pvp.Prod_pv AS VARCHAR(10)) + '-' + CAST(pvp.Contrato_pv AS VARCHAR(10))
                        WHERE  pvp.Empresa_pv = {0}  
                        AND pvp.Obra_pv = '{1}'
                        AND pvp.Prod_pv = {2}
                        AND pvp.Contrato_pv = {3}
                        AND pvp.Mes_pv = '{4}'
                        AND nc.Chave_Nc IS NULL
                        GROUP BY pvp.Empresa_pv, pvp.Obra_pv, pvp.Prod_pv, pvp.Contrato_pv, pvp.Mes_pv", Empresa, Replace(Obra, "'", "''"), Produto, Contrato, mes.ToString("MM/dd/yyyy"))
            pvp.ExecuteSql(sSql)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Returns the Coef-weighted average price of Insumo for the month. TotalPreco is
    ''' SUM(Coef*Preco) and TotalQtde is SUM(Coef), so coefficients 2 and 3 with prices 10 and 20
    ''' give 80/5 = 16. Mes is parsed with the current culture before it is passed on.
    ''' </summary>
    Public Function CalculaMediaPrecoVP(ByVal Empresa As Short, ByVal Obra As String, ByVal Insumo As String, ByVal Mes As String) As Double

        Dim cins As New Repositorio.CompIns

        Try

            Dim MediaPreco As Double = 0
            Dim TotalPreco As Double = 0
            Dim TotalQtde As Double = 0

            Dim rs As UAUADODB.Recordset
            rs = ConsultarCoefPrecoComPinsVP(Empresa, Obra, Insumo, DateTime.Parse(Mes)).UAURecordset()

            If Not rs.EOF Then
                TotalPreco = rs.Fields("TotalPreco").Value
                TotalQtde = rs.Fields("TotalQtde").Value

                ' If either total is zero or negative, the result stays 0 and no division takes
                ' place. This includes the case of no matching rows, where COALESCE turns both
                ' sums into 0.
                If (TotalPreco > 0 And TotalQtde > 0) Then
                    MediaPreco = Convert.ToDouble(Decimal.Divide(TotalPreco, TotalQtde))
                End If
            End If

            CalculaMediaPrecoVP = MediaPreco

        Catch ex As Exception

            Throw

        End Try


    End Function

    ' Esta função está duplicada na GerVPAumQtde. Qualquer alteração deve ser feita nas duas funções
    Public Function ConsultarCoefPrecoComPinsVP(empresa As Integer, obra As String, insumo As String, mes As Date) As Repositorio.CompIns

        Try
            Dim cins As New Repositorio.CompIns
            ' Both result columns are aggregates without grouping, which yields one row of two
            ' sums. COALESCE returns 0 instead of NULL when nothing matches.
            cins.Query.AddResultColumn("COALESCE(SUM(CompIns.Coef_cins * ComPins.Preco_cins),0)", "TotalPreco")
            cins.Query.AddResultColumn("COALESCE(SUM(CompIns.Coef_cins),0)", "TotalQtde")

            ' PlanServ is joined on seven columns including the month, so only CompIns rows that
            ' have a PlanServ row for the same month are counted. PlanTotal is joined on six
            ' columns, without the month.
            cins.Joins.Add("PlanServ", DAL.JoinParameter.enumJoinType.InnerJoin)
            cins.Joins("PlanServ").Empresa_cins.JoinColumn = "Empresa_pls"
            cins.Joins("PlanServ").Obra_cins.JoinColumn = "Obra_pls"
            cins.Joins("PlanServ").Contrato_cins.JoinColumn = "Contrato_pls"
            cins.Joins("PlanServ").Prod_cins.JoinColumn = "Prod_pls"
            cins.Joins("PlanServ").Item_cins.JoinColumn = "Item_pls"
            cins.Joins("PlanServ").Comp_cins.JoinColumn = "Serv_pls"
            cins.Joins("PlanServ").Mes_cins.JoinColumn = "Mes_pls"

            cins.Joins.Add("PlanTotal", DAL.JoinParameter.enumJoinType.InnerJoin)
            cins.Joins("PlanTotal").Empresa_cins.JoinColumn = "Empresa_plt"
            cins.Joins("PlanTotal").Obra_cins.JoinColumn = "Obra_plt"
            cins.Joins("PlanTotal").Contrato_cins.JoinColumn = "Contrato_plt"
            cins.Joins("PlanTotal").Prod_cins.JoinColumn = "Prod_plt"
            cins.Joins("PlanTotal").Item_cins.JoinColumn = "Item_plt"
            cins.Joins("PlanTotal").Comp_cins.JoinColumn = "Serv_plt"


            cins.Where.Empresa_cins.Value = empresa
            cins.Where.Obra_cins.Value = obra
            cins.Where.Ins_cins.Value = insumo
            cins.Where.Mes_cins.Value = mes

            ' Load("AND") combines the four Where values with AND. The loaded CompIns object is
            ' returned for the caller to read TotalPreco and TotalQtde.
            cins.Query.Load("AND")

            ConsultarCoefPrecoComPinsVP = cins

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Queries Insumos rows for the given company, work and code whose Tipo_ins and Encargo_ins are
    ''' both 1, joined to InsumoMes on company, work and code. Only Empresa_ins is selected for each
    ''' matching row.
    ''' </summary>
    Public Function ConsultarInsumoMOCalEncargo(empresa As Integer, obra As String, insumo As String, mes As Date) As Repositorio.Insumos

        Try
            Dim ins As New Repositorio.Insumos

            ins.Query.AddResultColumn("Empresa_ins")
            'Join com a tabela InsumoMes
            ins.Joins.Add("InsumoMes", DAL.JoinParameter.enumJoinType.InnerJoin)
            ins.Joins("InsumoMes").Empresa_ins.JoinColumn = "Empresa_insm"
            ins.Joins("InsumoMes").Obra_ins.JoinColumn = "Obra_insm"
            ins.Joins("InsumoMes").Cod_ins.JoinColumn = "CodIns_insm"

            ins.Where.Empresa_ins.Value = empresa
            ins.Where.Obra_ins.Value = obra
            ins.Where.Cod_ins.Value = insumo
            ins.Where.Tipo_ins.Value = 1
            ins.Where.Encargo_ins.Value = 1

            'Where específico para o join da tabela de meses
            With New Repositorio.InsumoMes
                .Where.Mes_insm.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Mes_insm.Value = mes
            End With

            ins.Query.Load("AND")

            ConsultarInsumoMOCalEncargo = ins

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Monta a mensagem de vp interna ou vp.
    ''' Quando vp interna, a mensagem corresponde a uma vp normal.
    ''' Caso contrário, é verificado se o produto/contrato foi cadastrado na planprod. Cadastro no planserv não é obrigatório 
    ''' uma vez que pode inserir serviço no planserv por outra vp internamente. Caso não tenha nada parametrizado para atender
    ''' o Insumo, as telas devem apresentar a mensagem de erro e a VP/VP Interna não deve ser gerada.
    ''' </summary>
    ''' <param name="CodEmpresaTransf"></param>
    ''' <param name="CodObraTransf"></param>
    ''' <param name="CodProdutoTransf"></param>
    ''' <param name="CodContratoTransf"></param>
    ''' <param name="MesPl"></param>
    ''' <param name="CodItem"></param>
    ''' <param name="CodServico"></param>
    ''' <param name="CodInsumo"></param>
    ''' <param name="ControlePlVp"></param>
    ''' <param name="TipoControle"></param>
    ''' <returns></returns>
    ''' <remarks>Quando se tratato de uma Vp Interna, ela só pode ser gerada para um insumo
    ''' do tipo quantidade (1). Caso seja verba (2), o ControlePlVp deve ser quantidade (1)
    ''' uma vez que o cadastro do produto contrato causaria adição de quantidade em produtos
    ''' que não são do contrato.
    '''
    ''' Quando TipoControle é igual a -1 significa que o insumo possui erro de parametrização, 
    ''' sendo necessário cadastrar o produto/contrato na planprod.</remarks>
    Public Function MontarMensagem(CodEmpresaTransf As Short, CodObraTransf As String, CodProdutoTransf As Integer,
                                    CodContratoTransf As Integer, MesPl As String, CodItem As String, CodServico As String, CodInsumo As String,
                                   ControlePlVp As Short, TipoControle As Short, CodEmpresa As Short, CodObra As String, CodProduto As Integer,
                                    CodContrato As Integer) As ResultadoExecucao

        ' The result starts as a success. Each error branch writes its message and sets Sucesso to
        ' False. Any other combination returns success, with Mensagem left as ResultadoExecucao
        ' sets it.
        Dim result As ResultadoExecucao = New ResultadoExecucao

        Try
            result.Sucesso = True

            ' TipoControle = -1 is tested first, so it produces its message whatever value
            ' ControlePlVp holds.
            If (TipoControle = -1) Then

                ' The multi-line literal keeps its embedded line breaks, so the lines and aligned
                ' labels appear exactly as written. MesPl is parsed with the current culture and
                ' shown as MM/yyyy, and a MesPl that cannot be parsed throws instead of producing
                ' a message.
                result.Mensagem = "O Insumo abaixo possui erro de parametrização!
Não será possível gerar a VP Interna, pois não foi possível vincular o Insumo ao Produto '" & CodProdutoTransf & "' do Contrato '" & CodContratoTransf & "' 
da Empresa e Obra '" & CodEmpresaTransf & "/" & CodObraTransf & "'.

Empresa  : " & CodEmpresa &
"
Obra     : " & CodObra &
"
Produto  : " & CodProduto &
"
Contrato : " & CodContrato &
"
Mês      : " & DateTime.Parse(MesPl).ToString("MM/yyyy") &
"
Item     : " & CodItem &
"
Serviço  : " & CodServico &
"
Insumo:  : " & CodInsumo

                result.Sucesso = False

            ElseIf (TipoControle = 1 And ControlePlVp = 2) Then
                ' This branch runs only when TipoControle is 1 and ControlePlVp is 2. It uses the
                ' same layout as the message above, with a different reason line.
                result.Mensagem = "O Insumo abaixo possui erro de parametrização!
Não será possível gerar a VP Interna, pois o Insumo é do tipo Verba e o Produto '" & CodProdutoTransf & "' do Contrato '" & CodContratoTransf & "' 
da Empresa e Obra '" & CodEmpresaTransf & "/" & CodObraTransf & "' é do tipo Quantidade.

Empresa  : " & CodEmpresa &
"
Obra     : " & CodObra &
"
Produto  : " & CodProduto &
"
Contrato : " & CodContrato &
"
Mês      : " & DateTime.Parse(MesPl).ToString("MM/yyyy") &
"
Item     : " & CodItem &
"
Serviço  : " & CodServico &
"
Insumo:  : " & CodInsumo

                result.Sucesso = False

            End If

            Return result
        Catch ex As Exception

            Throw
        End Try

    End Function


End Class
