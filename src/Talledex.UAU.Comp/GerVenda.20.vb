' Recomputes and reads sale data through SQL built as text. GravaPorcentagemItemVenda sets each
' item's share of its sale total in one of three item/sale table pairs chosen by tipo. It then
' adds the rounding remainder to a single item so the shares add up to 1. It either executes the
' two statements in order on the class's Cnuau connection or returns them as text in sqlRetorno.
' BuscaParcAReceber builds separate column, filter and join fragments from its flags, has
' RetornarConsultaParcelas combine them with the sort order, and loads the resulting query through
' a ContasReceber instance into the Recordset it returns.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerVenda


#Region "GravaPorcentagemItemVenda"

    ''' <summary>
    ''' tipo picks the table pair: 0 uses ItensVenda/Vendas, 1 uses ItensVendaHist/VendaHist
    ''' narrowed to the history number in strSqlNumHist, and 2 uses ItensRecebidas/VendasRecebidas.
    ''' Any other value matches no Case, so nothing is executed and sqlRetorno is left untouched.
    ''' Each case runs the share update first and the remainder correction second, because the
    ''' second statement reads the shares the first one wrote.
    ''' </summary>
    Public Sub GravaPorcentagemItemVenda(ByVal tipo As Byte,
                                         ByVal empresa As Short,
                                         ByVal obra As String,
                                         ByVal numVenda As Integer,
                                         Optional ByVal strSqlNumHist As String = "",
                                         Optional ByVal blnNaoExecutar As Boolean = False,
                                         Optional ByRef sqlRetorno As String = "")

        ' One builder is reused for both statements of a case, and it is cleared before each one
        ' so the second statement never carries text from the first.
        Dim sql As New StringBuilder

        Try
            ' Doubles any apostrophe so the work code can be placed inside the quoted SQL literals
            ' below without ending the string early.
            obra = Replace(obra, "'", "''")

            Select Case tipo
                Case 0
                    With sql
                        .Clear()

                        .AppendLine("UPDATE ItensVenda")
                        ' Share is the item's net value over the sale total. For example, price
                        ' 100, quantity 2, direct commission 20 and sale total 540 give (200 - 20)
                        ' / 540 = 0.3333…, stored at the column's precision.
                        .AppendLine("SET PorcentItem_itv = ((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / ValorTot_Ven")
                        .AppendLine("FROM ItensVenda WITH(NOLOCK)")
                        .AppendLine("INNER JOIN Vendas WITH(NOLOCK)")
                        .AppendLine("ON Vendas.Empresa_ven  = ItensVenda.Empresa_itv")
                        .AppendLine("   AND Vendas.Obra_Ven = ItensVenda.Obra_Itv")
                        .AppendLine("   AND Vendas.Num_Ven  = ItensVenda.NumVend_Itv")
                        ' empresa and numVenda are numeric parameters, so they are formatted
                        ' unquoted, while obra is quoted.
                        .AppendLine(String.Format("WHERE ItensVenda.Empresa_itv  = {0}", empresa))
                        .AppendLine(String.Format("   AND ItensVenda.Obra_Itv    = '{0}'", obra))
                        .AppendLine(String.Format("   AND ItensVenda.NumVend_Itv = {0};", numVenda))

                        ' In text-only mode, plain assignment replaces whatever sqlRetorno held on
                        ' entry, and the second statement is appended later with &=. The caller
                        ' gets both statements separated by a semicolon and newline and must run
                        ' them in this order.
                        If blnNaoExecutar Then
                            sqlRetorno = sql.ToString
                        Else
                            ' Runs at once so that the remainder query built next sees the freshly
                            ' written shares.
                            Cnuau.Execute(sql.ToString)
                        End If

                        .Clear()

                        .AppendLine("UPDATE ItensVenda")
                        ' Adds the remainder to the one item chosen by the subquery. For example,
                        ' three items stored as 0.3333 each sum to 0.9999, so 0.0001 is added to
                        ' one of them and the total becomes exactly 1.
                        .AppendLine("SET ItensVenda.PorcentItem_itv = ItensVenda.PorcentItem_itv + ItensDiferenca.ValDiferenca")
                        .AppendLine("FROM ItensVenda WITH(NOLOCK)")
                        .AppendLine("INNER JOIN (")
                        ' MAX over the "product-CodPerson" text picks one item per sale. The
                        ' comparison is textual, so "9-1" wins over "10-1".
                        .AppendLine("               SELECT MAX(CAST(Diferenca.Produto_itv AS VARCHAR) + '-' + CAST(Diferenca.CodPerson_itv AS VARCHAR)) AS CodPersonParaAtualizacao,")
                        .AppendLine("               Diferenca.ValDiferenca, Diferenca.Empresa_itv, Diferenca.NumVend_itv, Diferenca.Obra_itv")
                        .AppendLine("               FROM (")
                        .AppendLine("                       SELECT Empresa_itv, Obra_itv, NumVend_itv, Produto_itv, CodPerson_itv, PrecoProc_itv,")
                        .AppendLine("                       Qtde_itv, ValComissaoDir_itv, ValorTot_Ven, PorcentItem_itv,")
                        ' The window sum runs per sale, so every row of that sale carries the same
                        ' difference from 1. The inner GROUP BY lists every selected column, which
                        ' leaves one row per distinct item line.
                        .AppendLine("                       1 - (SUM(PorcentItem_itv) OVER (PARTITION BY Empresa_itv, Obra_itv, NumVend_itv)) as ValDiferenca")
                        .AppendLine("                       FROM ItensVenda WITH(NOLOCK)")
                        .AppendLine("                       INNER JOIN Vendas WITH(NOLOCK)")
                        .AppendLine("                       ON ItensVenda.Empresa_itv     = Vendas.Empresa_ven")
                        .AppendLine("                          AND ItensVenda.Obra_Itv    = Vendas.Obra_Ven")
                        .AppendLine("                          AND ItensVenda.NumVend_Itv = Vendas.Num_Ven")
                        .AppendLine(String.Format("                       WHERE ItensVenda.Empresa_itv  = {0}", empresa))
                        .AppendLine(String.Format("                          AND ItensVenda.Obra_Itv    = '{0}'", obra))
                        .AppendLine(String.Format("                          AND ItensVenda.NumVend_Itv = {0}", numVenda))
                        .AppendLine("                       GROUP BY Empresa_itv, Obra_itv, NumVend_itv, Produto_itv, CodPerson_itv, PrecoProc_itv,")
                        .AppendLine("                       Qtde_itv, ValComissaoDir_itv, ValorTot_Ven, PorcentItem_itv")
                        .AppendLine("               ) Diferenca")
                        ' When the shares already add up to exactly 1, no row survives, the join
                        ' is empty and the UPDATE changes nothing.
                        .AppendLine("               WHERE Diferenca.ValDiferenca <> 0")
                        ' Grouping by the sale and its single difference value collapses the sale
                        ' to one row holding the chosen item key.
                        .AppendLine("               GROUP BY Empresa_itv, Obra_itv, NumVend_itv, Diferenca.ValDiferenca")
                        .AppendLine(") ItensDiferenca")
                        .AppendLine("ON ItensVenda.Empresa_itv     = ItensDiferenca.Empresa_itv")
                        .AppendLine("   AND ItensVenda.Obra_itv    = ItensDiferenca.Obra_itv")
                        .AppendLine("   AND ItensVenda.NumVend_itv = ItensDiferenca.NumVend_itv")
                        ' The item is matched by rebuilding the same text key that MAX selected,
                        ' so the key format here must stay identical to the one in the subquery.
                        .AppendLine("   AND CAST(ItensVenda.Produto_itv AS VARCHAR) + '-' + CAST(ItensVenda.CodPerson_itv AS VARCHAR) = ItensDiferenca.CodPersonParaAtualizacao")
                        ' Restricts the outer UPDATE to the requested sale, in addition to the
                        ' join.
                        .AppendLine(String.Format("WHERE ItensVenda.Empresa_itv  = {0}", empresa))
                        .AppendLine(String.Format("   AND ItensVenda.Obra_Itv    = '{0}'", obra))
                        .AppendLine(String.Format("   AND ItensVenda.NumVend_Itv = {0}", numVenda))

                        If blnNaoExecutar Then
                            sqlRetorno &= sql.ToString
                        Else
                            Cnuau.Execute(sql.ToString)
                        End If
                    End With

                Case 1
                    With sql
                        .Clear()

                        .AppendLine("UPDATE ItensVendaHist")
                        ' Same net-value-over-total formula, using the history item and history
                        ' sale columns.
                        .AppendLine("  SET PorcentItem_itvh = ((ValProd_Itvh * QtdeProd_Itvh) - ValComissaoDir_Itvh) / ValorTot_vhist")
                        .AppendLine("FROM ItensVendaHist WITH(NOLOCK)")
                        .AppendLine("INNER JOIN VendaHist WITH(NOLOCK)")
                        .AppendLine("ON VendaHist.Empresa_vhist     = ItensVendaHist.Empresa_Itvh")
                        .AppendLine("   AND VendaHist.Obra_vhist    = ItensVendaHist.Obra_Itvh")
                        .AppendLine("   AND VendaHist.NumVend_vhist = ItensVendaHist.NumVend_Itvh")
                        ' The history number is part of the join, so each item pairs only with the
                        ' sale history record of its own version.
                        .AppendLine("   AND VendaHist.Num_vhist     = ItensVendaHist.NumVhist_Itvh")
                        .AppendLine(String.Format("WHERE Empresa_Itvh   = {0}", empresa))
                        .AppendLine(String.Format("   AND Obra_Itvh     = '{0}'", obra))
                        .AppendLine(String.Format("   AND NumVend_Itvh  = {0}", numVenda))
                        ' strSqlNumHist is inserted as given and without quotes, so the caller
                        ' must pass text that SQL reads as the history number.
                        .AppendLine(String.Format("   AND NumVhist_Itvh = {0};", strSqlNumHist))

                        If blnNaoExecutar Then
                            ' Same overwrite-then-append pattern as case 0: this assignment starts
                            ' sqlRetorno afresh.
                            sqlRetorno = sql.ToString
                        Else
                            Cnuau.Execute(sql.ToString)
                        End If

                        .Clear()

                        .AppendLine("UPDATE ItensVendaHist")
                        .AppendLine("   SET ItensVendaHist.PorcentItem_itvh = ItensVendaHist.PorcentItem_itvh + ItensDiferenca.ValDiferenca")
                        .AppendLine("FROM ItensVendaHist WITH(NOLOCK)")
                        .AppendLine("INNER JOIN (")
                        .AppendLine("               SELECT MAX(CAST(Diferenca.NumProdPsc_itvh   AS VARCHAR) + '-' + CAST(Diferenca.CodPerson_itvh AS VARCHAR)) AS CodPersonParaAtualizacao,")
                        .AppendLine("               Diferenca.ValDiferenca, Diferenca.Empresa_itvh, Diferenca.NumVend_itvh, Diferenca.NumVhist_Itvh, Diferenca.Obra_itvh")
                        .AppendLine("               FROM (")
                        .AppendLine("                       SELECT Empresa_itvh, Obra_itvh, NumVend_itvh, NumVhist_Itvh, NumProdPsc_itvh , CodPerson_itvh, ValProd_Itvh,")
                        .AppendLine("                       QtdeProd_Itvh, ValComissaoDir_itvh, ValorTot_vhist, PorcentItem_itvh,")
                        ' The partition includes the history number, so each history version is
                        ' balanced to 1 on its own. The inner WHERE does not filter by history;
                        ' the outer WHERE limits the update to strSqlNumHist.
                        .AppendLine("                       1 - (SUM(PorcentItem_itvh) OVER (PARTITION BY Empresa_itvh, Obra_itvh, NumVend_itvh, NumVhist_Itvh)) as ValDiferenca")
                        .AppendLine("                       FROM ItensVendaHist WITH(NOLOCK)")
                        .AppendLine("                       INNER JOIN VendaHist WITH(NOLOCK)")
                        .AppendLine("                       ON VendaHist.Empresa_vhist     = ItensVendaHist.Empresa_Itvh")
                        .AppendLine("                          AND VendaHist.Obra_vhist    = ItensVendaHist.Obra_Itvh")
                        .AppendLine("                          AND VendaHist.NumVend_vhist = ItensVendaHist.NumVend_Itvh")
                        .AppendLine("                          AND VendaHist.Num_vhist     = ItensVendaHist.NumVhist_Itvh")
                        .AppendLine(String.Format("                       WHERE ItensVendaHist.Empresa_Itvh  = {0}", empresa))
                        .AppendLine(String.Format("                          AND ItensVendaHist.Obra_Itvh    = '{0}'", obra))
                        .AppendLine(String.Format("                          AND ItensVendaHist.NumVend_Itvh = {0}", numVenda))
                        .AppendLine("                       GROUP BY Empresa_itvh, Obra_itvh, NumVend_itvh, NumVhist_Itvh, NumProdPsc_itvh, CodPerson_itvh,")
                        .AppendLine("                       ValProd_Itvh, QtdeProd_Itvh, ValComissaoDir_itvh, ValorTot_vhist, PorcentItem_itvh")
                        .AppendLine("               ) Diferenca")
                        .AppendLine("               WHERE Diferenca.ValDiferenca <> 0")
                        ' Groups one row per sale history version, carrying its single difference
                        ' value and the MAX-chosen "NumProdPsc-CodPerson" key.
                        .AppendLine("               GROUP BY Empresa_itvh, Obra_itvh, NumVend_itvh, NumVhist_Itvh, Diferenca.ValDiferenca")
                        .AppendLine(") ItensDiferenca")
                        .AppendLine("ON ItensVendaHist.Empresa_itvh      = ItensDiferenca.Empresa_itvh")
                        .AppendLine("   AND ItensVendaHist.NumVend_itvh  = ItensDiferenca.NumVend_itvh")
                        .AppendLine("   AND ItensVendaHist.Obra_itvh     = ItensDiferenca.Obra_itvh")
                        .AppendLine("   AND ItensVendaHist.NumVhist_Itvh = ItensDiferenca.NumVhist_Itvh")
                        ' The history item is matched by rebuilding the "NumProdPsc-CodPerson"
                        ' key, mirroring the MAX expression above.
                        .AppendLine("   AND CAST(ItensVendaHist.NumProdPsc_itvh   AS VARCHAR) + '-' + CAST(ItensVendaHist.CodPerson_itvh AS VARCHAR) = ItensDiferenca.CodPersonParaAtualizacao")
                        .AppendLine(String.Format("WHERE ItensVendaHist.Empresa_Itvh   = {0}", empresa))
                        .AppendLine(String.Format("   AND ItensVendaHist.Obra_Itvh     = '{0}'", obra))
                        .AppendLine(String.Format("   AND ItensVendaHist.NumVend_Itvh  = {0}", numVenda))
                        ' Only items of the requested history version receive the correction, even
                        ' though differences were computed for every version of the sale.
                        .AppendLine(String.Format("   AND ItensVendaHist.NumVhist_Itvh = {0}", strSqlNumHist))

                        If blnNaoExecutar Then
                            sqlRetorno &= sql.ToString
                        Else
                            Cnuau.Execute(sql.ToString)
                        End If
                    End With

                Case 2
                    With sql
                        .Clear()

                        .AppendLine("UPDATE ItensRecebidas")
                        ' Same share formula, computed over the received-sale item and
                        ' received-sale tables.
                        .AppendLine("SET PorcentItem_itr = ((PrecoProc_Itr * Qtde_Itr) - ValComissaoDir_itr) / ValorTot_VRec")
                        .AppendLine("FROM ItensRecebidas WITH(NOLOCK)")
                        .AppendLine("INNER JOIN VendasRecebidas WITH(NOLOCK)")
                        .AppendLine("ON VendasRecebidas.Empresa_vrec  = ItensRecebidas.Empresa_itr")
                        .AppendLine("   AND VendasRecebidas.Obra_VRec = ItensRecebidas.Obra_Itr")
                        .AppendLine("   AND VendasRecebidas.Num_VRec  = ItensRecebidas.NumVend_Itr")
                        .AppendLine(String.Format("WHERE ItensRecebidas.Empresa_Itr  = {0}", empresa))
                        .AppendLine(String.Format("   AND ItensRecebidas.Obra_Itr    = '{0}'", obra))
                        .AppendLine(String.Format("   AND ItensRecebidas.NumVend_Itr = {0};", numVenda))

                        If blnNaoExecutar Then
                            ' Overwrites sqlRetorno with the first statement; the correction below
                            ' is appended to it.
                            sqlRetorno = sql.ToString
                        Else
                            Cnuau.Execute(sql.ToString)
                        End If

                        .Clear()

                        .AppendLine("UPDATE ItensRecebidas")
                        .AppendLine("SET ItensRecebidas.PorcentItem_itr = ItensRecebidas.PorcentItem_itr + ItensDiferenca.ValDiferenca")
                        .AppendLine("FROM ItensRecebidas WITH(NOLOCK)")
                        .AppendLine("INNER JOIN (")
                        .AppendLine("               SELECT MAX(CAST(Diferenca.Produto_Itr AS VARCHAR) + '-' + CAST(Diferenca.CodPerson_Itr AS VARCHAR)) AS CodPersonParaAtualizacao,")
                        .AppendLine("               Diferenca.ValDiferenca, Diferenca.Empresa_itr, Diferenca.NumVend_Itr, Diferenca.Obra_Itr")
                        .AppendLine("               FROM (")
                        .AppendLine("                       SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr, PrecoProc_Itr,")
                        .AppendLine("                       Qtde_Itr, ValComissaoDir_itr, ValorTot_vrec, PorcentItem_itr,")
                        ' The difference from 1 is computed per received sale, partitioned by
                        ' company, work and sale number.
                        .AppendLine("                       1 - (SUM(PorcentItem_itr) OVER (PARTITION BY Empresa_itr, Obra_Itr, NumVend_Itr)) as ValDiferenca")
                        .AppendLine("                       FROM ItensRecebidas WITH(NOLOCK)")
                        .AppendLine("                       INNER JOIN VendasRecebidas WITH(NOLOCK)")
                        .AppendLine("                       ON ItensRecebidas.Empresa_itr     = VendasRecebidas.Empresa_vrec")
                        .AppendLine("                          AND ItensRecebidas.Obra_Itr    = VendasRecebidas.Obra_vrec")
                        .AppendLine("                          AND ItensRecebidas.NumVend_Itr = VendasRecebidas.Num_vrec")
                        .AppendLine(String.Format("                       WHERE ItensRecebidas.Empresa_itr  = {0}", empresa))
                        .AppendLine(String.Format("                          AND ItensRecebidas.Obra_Itr    = '{0}'", obra))
                        .AppendLine(String.Format("                          AND ItensRecebidas.NumVend_Itr = {0}", numVenda))
                        .AppendLine("                       GROUP BY Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr, PrecoProc_Itr,")
                        .AppendLine("                       Qtde_Itr, ValComissaoDir_itr, ValorTot_vrec, PorcentItem_itr")
                        .AppendLine("               ) Diferenca")
                        .AppendLine("               WHERE diferenca.ValDiferenca <> 0")
                        .AppendLine("               GROUP BY Empresa_itr, Obra_Itr, NumVend_Itr, Diferenca.ValDiferenca")
                        .AppendLine(") ItensDiferenca")
                        .AppendLine("ON ItensRecebidas.Empresa_itr     = ItensDiferenca.Empresa_itr")
                        .AppendLine("   AND ItensRecebidas.Obra_itr    = ItensDiferenca.Obra_Itr")
                        .AppendLine("   AND ItensRecebidas.NumVend_itr = ItensDiferenca.NumVend_Itr")
                        ' The correction lands on the item whose "product-CodPerson" key matches
                        ' the MAX-chosen one.
                        .AppendLine("   AND CAST(ItensRecebidas.Produto_Itr AS VARCHAR) + '-' + CAST(ItensRecebidas.CodPerson_Itr AS VARCHAR) = ItensDiferenca.CodPersonParaAtualizacao")
                        .AppendLine(String.Format("WHERE ItensRecebidas.Empresa_itr  = {0}", empresa))
                        .AppendLine(String.Format("   AND ItensRecebidas.Obra_Itr    = '{0}'", obra))
                        .AppendLine(String.Format("   AND ItensRecebidas.NumVend_Itr = {0}", numVenda))

                        If blnNaoExecutar Then
                            sqlRetorno &= sql.ToString
                        Else
                            Cnuau.Execute(sql.ToString)
                        End If

                    End With

            End Select

        Catch ex As Exception
            ' Rethrows the original exception unchanged. A failed first statement therefore stops
            ' the method before the correction is built or run.
            Throw

        Finally
            If Not sql Is Nothing Then
                sql = Nothing
            End If
        End Try

    End Sub

#End Region

#Region "BuscaParcAReceber1"

    ''' <summary>
    ''' Each Boolean flag adds its own filter or join fragment. numVen at or below zero lists
    ''' installments of every sale of the work. customFiltro must not be Nothing, because Trim is
    ''' called on it before the emptiness check.
    ''' </summary>
    Public Function BuscaParcAReceber(ByVal empresa As Short,
                                                    ByVal obra As String,
                                                    ByVal numVen As Double,
                                                    ByVal ExibirParcEnvCob As Boolean,
                                                    ByVal SomenteParcAtraso As Boolean,
                                                    ByVal RenegWeb As Boolean,
                                                    ByVal parcelasEnviadasBanco As Boolean,
                                                    ByVal customFiltro As String,
                                                    ByVal gerarResiduoCorrecao As Boolean,
                                                    ByVal dataRecebimento As Date,
                                                    ByVal somenteParcPermissao As Boolean,
                                                    ByVal usuario As String,
                                                    ByVal ordem As String,
                                                    Optional ByVal DesconsiderarParcelasVendaCarteira As Boolean = False) As Recordset

        ' Used only to load the final query text into a Recordset.
        Dim cParcs As New ContasReceber
        ' This instance is replaced by the Recordset that LoadSqlRecordset returns.
        Dim rPagto As New Recordset
        Dim sqlCampos As New StringBuilder
        Dim sqlWhere As New StringBuilder
        Dim sqlJoin As New StringBuilder

        Try
            With sqlCampos
                ' Column fragments end in commas so that they join into one select list. The last
                ' fragment, ending at Ordenacao, has no trailing comma.
                .AppendLine(" ContasReceber.*, Empresa_Ven, Obra_ven, Num_Ven, Juros_Ven, Multa_Ven,    ")
                .AppendLine(" JurContrato_Ven, Adiantamento_Ven, Cliente_Ven, Pessoas.nome_pes, RetroagirIdx_Ven, ")
                .AppendLine(" Data_Ven,  CarenciaAtraso_Ven, ")
                .AppendLine("  CorrecaoProRata_Ven, AniversarioContr_Ven,  ")
                .AppendLine(" CASE WHEN CustasTipo.Descr_Ctp IS NULL ")
                .AppendLine("    THEN Parcelas.Descricao_par ELSE ")
                .AppendLine(" CustasTipo.Descr_Ctp END AS Descr_ctp, Parcelas.Descricao_par, ")
                .AppendLine(" TotParcGrupo_prc, DataCad_Prc, CobrarJurosRecPosChave_Ven, AntecipaCorrecao_Ven, CarenciaAtrasoCorrecao_Ven, ")
                .AppendLine(" MultaFracionada_ven, AntecipaJurosLinear_ven,  HistLancRec_ven, ZerarCorrecaoNegativa_ven, ")
                .AppendLine(" JuroAtrasoMensal_ven, CorrecaoCrescente_ven, CorrecaoAtrasoPerson_ven, JurosAnual_ven, PeriodoMesJuros_ven, AnteciparCorrecaoProxPer_ven, Desc_emp, ")

                ' When set, the sale's readjustment settings are replaced by constants: annual
                ' readjustment and residue are on, the period is 12 months, and the residue base
                ' date is dataRecebimento. CorrecaoAtr becomes 1 whenever the sale has no annual
                ' readjustment.
                If gerarResiduoCorrecao Then
                    ' dataRecebimento is turned into text by VB's default Date-to-String
                    ' conversion and parsed with CONVERT style 103, which reads day/month/year.
                    ' The two formats must agree in order for the date to come out right.
                    .AppendLine(" 1 AS ReajusteAnual_ven, 1 AS GerarResiduo_ven, 12 AS PeriodoMesReajuste_ven, CONVERT(DATETIME, '" & dataRecebimento & "', 103) AS DataBaseResiduo_ven, " & vbCrLf &
                                " Case WHEN ReajusteAnual_Ven = 0 THEN 1 ELSE Vendas.CorrecaoAtr_ven END  AS CorrecaoAtr_ven, ")
                Else
                    .AppendLine(" ReajusteAnual_Ven, GerarResiduo_Ven, PeriodoMesReajuste_ven, DataBaseResiduo_Ven, CorrecaoAtr_Ven, ")
                End If

                ' Constant columns such as 0, 0.0 and 'False' give every returned row these fields
                ' with fixed starting values. DebitoAutomatico_reaj becomes 0 when the TipoDebito
                ' join below finds no match.
                .AppendLine(" 0 as NumHistorico_ven, 0.0 as ValorReaj, 0.0 as vlrJurosParcela, 0.0 as vlrCorrecao, 0.0 as vlrJurosAtraso, 0.0 AS ValorMulta, 0.0  as txJuros, 0.0 as txCorrecao, " & vbCrLf &
                            " 0.0 as txMulta, 0.0 as txJurosAtra, 0.0  as vlrCorrecaoNObrig, 0.0 txCorrecaoNObrig, 0.0 as vlrResiduo, 0.0 as vlrDescAdiantamento, 0.0 as vlrCorrecaoAtra, 0.0 as txCorrecaoAtra, " & vbCrLf &
                            " 0.0 as vlrCorrecaoEmb, 0.0 as txCorrecaoEmb, 0.0 as vlrPrincReal, 0.0 as vlrJurosReal, 0.0 as vlrTxBoleto, 0.0 as vlrJurosAtraResiduo, 0.0 as vlrMultaResiduo, 'False' as PeriodoAniversContr, Parcelas.DesconsiderarNoDescQuitacao_par, ISNULL(DebitoAutomatico, 0)  AS DebitoAutomatico_reaj,  " & vbCrLf &
                            " 0 as TemIdxData_reaj, 0 As Ordenacao ")
            End With

            With sqlWhere
                ' The filter fragments start without AND so that the first condition can follow
                ' WHERE directly. Each later line begins with AND.
                .AppendLine(String.Format("        ContasReceber.Empresa_Prc = {0}", empresa))
                .AppendLine(String.Format("   AND ContasReceber.Obra_Prc     =  '{0}'", Replace(obra, "'", "''")))

                If numVen > 0 Then
                    .AppendLine(String.Format("   AND ContasReceber.NumVend_Prc = {0}", numVen))
                End If

                ' Only installments whose Status_Prc is 0 or 1 are returned.
                .AppendLine("   AND ContasReceber.Status_Prc  IN ( 0,1 ) ")

                If Not parcelasEnviadasBanco Then
                    ' Unless parcelasEnviadasBanco is set, installments flagged as being at the
                    ' bank are excluded.
                    .AppendLine("   AND ContasReceber.EmBancoPrc  = 0 ")
                End If

                If DesconsiderarParcelasVendaCarteira Then
                    ' Refers to the alias parcela, which the join added under the same flag
                    ' further down. The filter and join fragments are assembled separately, so
                    ' their order in the code does not matter. An installment passes when it has
                    ' no VendaCarteiraReceberRecebida row or only one marked as deleted.
                    .AppendLine(" And (parcela.Id_vcr is null OR parcela.Excluida_vcr = 1) ")
                End If

                If RenegWeb Then
                    ' Renegotiation filters exclude type '2' installments and installments with a
                    ' custa discount.
                    .AppendLine("   AND Contasreceber.Tipo_prc not in ('2') ")
                    .AppendLine("   AND Contasreceber.ValDescontoCusta_Prc = 0 ")
                    ' The SPCSerasa join below matches only Status_spc = 0 rows. An installment
                    ' therefore survives only when no such row exists, which makes Num_spc NULL.
                    .AppendLine("   AND (Num_spc IS NULL OR status_spc <> 0) ")

                    If ExibirParcEnvCob Then
                        ' INNER JOIN keeps only installments that have a DicobWeb record whose
                        ' DataBaixaOcor_dcw is still NULL.
                        With sqlJoin
                            .AppendLine(" INNER JOIN DicobWeb dw")
                            .AppendLine("   ON ContasReceber.NumParc_Prc = dw.NumParc_dcw ")
                            .AppendLine("   AND ContasReceber.Tipo_Prc = dw.TipoParc_dcw ")
                            .AppendLine("  AND ContasReceber.NumParcGer_Prc = dw.NumParcGer_dcw ")
                            .AppendLine("  AND ContasReceber.Empresa_prc = dw.Empresa_dcw ")
                            .AppendLine("    AND ContasReceber.Obra_Prc = dw.Obra_dcw ")
                            .AppendLine("   AND ContasReceber.NumVend_prc = dw.NumVen_dcw ")
                            .AppendLine("     AND dw.DataBaixaOcor_dcw IS NULL ")

                        End With
                    Else
                        ' The overdue-only filter applies only under RenegWeb and only when the
                        ' DicobWeb join is not used. It keeps installments whose due date is
                        ' before today.
                        If SomenteParcAtraso Then
                            .AppendLine(String.Format(" And ('{0}' > ContasReceber.Data_prc) ", Format(Date.Today, "MM/dd/yyyy")))
                        End If
                    End If

                    With sqlJoin
                        .AppendLine(" LEFT JOIN  SPCSerasa s On ")
                        .AppendLine(" ContasReceber.Empresa_prc = s.Empresa_spc ")
                        .AppendLine(" And contasreceber.Obra_Prc = s.Obra_spc ")
                        .AppendLine(" And contasreceber.NumVend_prc = s.NumVen_spc ")
                        .AppendLine(" And contasreceber.Tipo_Prc = s.TipoPar_spc ")
                        .AppendLine(" And contasreceber.NumParc_Prc = s.NumParc_spc ")
                        .AppendLine(" And contasreceber.NumParcGer_Prc = s.NumParcGer_spc ")
                        .AppendLine(" And Status_spc = 0  ")
                    End With
                End If

                ' Flags bank and collection-type pairs as automatic debit. Rows from fn_ListEmpObr
                ' for the literal list are exposed as banco and tipocobranca with DebitoAutomatico
                ' set to 1. NumeroBanco_pcb and TipoCobrancaCbc_pcb are unqualified, so they
                ' resolve against whichever joined table carries them.
                sqlJoin.AppendLine(" LEFT JOIN   (  ")
                sqlJoin.AppendLine("            SELECT empresa                 AS banco  ")
                sqlJoin.AppendLine("                 , CONVERT(TINYINT, obra)  AS tipocobranca  ")
                sqlJoin.AppendLine("                 , 1                       AS DebitoAutomatico  ")
                sqlJoin.AppendLine("            FROM   fn_ListEmpObr('1|2,341|2', ',')  ")
                sqlJoin.AppendLine("        )                            AS TipoDebito  ")
                sqlJoin.AppendLine("    ON  TipoDebito.banco        = NumeroBanco_pcb      ")
                sqlJoin.AppendLine("    AND TipoDebito.TipoCobranca = TipoCobrancaCbc_pcb  ")

                ' Chains ParametroCobranca, Bancos, CCorrente and BancoContaUsuarios for the given
                ' user, all as LEFT JOINs. Installments without a collection parameter therefore
                ' still flow through with NULLs.
                If somenteParcPermissao Then
                    sqlJoin.AppendLine(" LEFT JOIN ParametroCobranca ")
                    sqlJoin.AppendLine("     ON  ParametroCobranca.Empresa_pcb = ContasReceber.Empresa_prc ")
                    sqlJoin.AppendLine("     And ParametroCobranca.Num_pcb = ContasReceber.NumPcb_prc ")
                    sqlJoin.AppendLine(" LEFT JOIN Bancos ")
                    sqlJoin.AppendLine("      ON  Bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
                    sqlJoin.AppendLine(" LEFT JOIN CCorrente ")
                    sqlJoin.AppendLine("     ON  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb ")
                    sqlJoin.AppendLine("     And CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
                    sqlJoin.AppendLine("     And CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb ")
                    sqlJoin.AppendLine(" LEFT JOIN BancoContaUsuarios ")
                    sqlJoin.AppendLine("     ON  BancoContaUsuarios.Empresa_BcoCont = CCorrente.Empresa_banco ")
                    sqlJoin.AppendLine("     And BancoContaUsuarios.Conta_BcoCont = CCorrente.Conta_banco ")
                    sqlJoin.AppendLine("     And BancoContaUsuarios.Banco_BcoCont = CCorrente.Numero_banco ")
                    ' Doubles apostrophes in the user name so that it fits inside the quoted
                    ' literal.
                    sqlJoin.AppendLine(String.Format("     And BancoContaUsuarios.Usuario_BcoCont = '{0}'", Replace(usuario, "'", "''")))

                    ' This condition belongs to sqlWhere because of the enclosing With. It keeps
                    ' only installments for which no BancoContaUsuarios row matched this user and
                    ' account.
                    .AppendLine(" AND BancoContaUsuarios.Conta_BcoCont IS NULL ")
                End If
            End With

            If DesconsiderarParcelasVendaCarteira Then
                ' Supplies the parcela alias that the DesconsiderarParcelasVendaCarteira filter
                ' above depends on. It matches on company, work, sale, installment number,
                ' generated installment number and type.
                sqlJoin.AppendLine(" LEFT JOIN VendaCarteiraReceberRecebida parcela           ")
                sqlJoin.AppendLine("ON parcela.Empresa_vcr = ContasReceber.Empresa_prc        ")
                sqlJoin.AppendLine("AND parcela.Obra_vcr = ContasReceber.Obra_prc             ")
                sqlJoin.AppendLine("AND parcela.NumVend_vcr = ContasReceber.NumVend_prc       ")
                sqlJoin.AppendLine("AND parcela.NumParc_vcr = ContasReceber.NumParc_prc       ")
                sqlJoin.AppendLine("AND parcela.NumParcGer_vcr = ContasReceber.NumParcGer_prc ")
                sqlJoin.AppendLine("AND parcela.Tipo_vcr = ContasReceber.Tipo_prc ")
            End If

            If Not String.IsNullOrWhiteSpace(customFiltro.Trim()) Then
                ' The custom filter is appended as given after the built conditions, so it must
                ' begin with its own AND or OR to continue the WHERE.
                sqlWhere.AppendLine(customFiltro.ToString())
            End If

            ' The column, filter and join fragments and the ordem sort text are passed to
            ' RetornarConsultaParcelas, which returns the full query. The query is loaded as
            ' command text with Nothing as the second argument.
            rPagto = cParcs.LoadSqlRecordset(RetornarConsultaParcelas(0,
                                                                      sqlCampos.ToString,
                                                                      sqlWhere.ToString,
                                                                      ordem,
                                                                      "",
                                                                      True,
                                                                      True,
                                                                      True,
                                                                      "",
                                                                      False,
                                                                      True,
                                                                      False,
                                                                      "", "", False, sqlJoin.ToString, ""), Nothing, CommandTypeEnum.adCmdText)


        Catch ex As Exception
            ' Rethrows with the original stack, so callers see the load or query-building failure
            ' directly.
            Throw

        End Try

        ' Returns the loaded installments. The computed columns hold the constant starting values
        ' set in the select list.
        Return rPagto

    End Function

#End Region

End Class
