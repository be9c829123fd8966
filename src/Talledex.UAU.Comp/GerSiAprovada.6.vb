' Queries and updates records tied to approved service items of a contract plan. It recomputes
' item percentages against a plan entry's linked value, reads price, quantity, contract item and
' unit data by key, totals approved values per input for one or many plan entries, builds exit
' records and computes remaining advance balances. Most methods build SQL text by hand, doubling
' single quotes in string values and inserting numbers directly, then load results through the
' entity classes or an ADO recordset. The methods keep no shared state. ConverterUnidade depends
' on RetornarUnidadeInsumo for both units, and the two balance functions run the same query for
' one or several advance numbers.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerSiAprovada

    ''' <summary>
    ''' Sets each matching ItensContSi row's Porc_ItSi to its Total_ItSi divided by the plan entry's
    ''' ValorVinc_ContPl, in one UPDATE run on the server. Example: Total_ItSi 250 and
    ''' ValorVinc_ContPl 1000 give 0.25.
    ''' </summary>
    Public Sub AtualizarPorcItensContSi(ByVal Empresa As Short, ByVal Obra As String, ByVal CodContrato As Integer, ByVal ContratoPL As Integer, ByVal ProdPL As Integer, ByVal ItemPL As String, ByVal CompPL As String, ByVal InsumoPL As String)
        Dim objcontpl As New ContratoPl
        Dim comando As New StringBuilder
        Try

            Call objcontpl.LoadByPrimaryKey(CodContrato, ContratoPL, Empresa, InsumoPL, ItemPL, Obra, ProdPL, CompPL)

            ' With no plan entry for this key there is no divisor, so nothing is updated.
            If objcontpl.DefaultView.EOF Then
                Exit Sub
            End If

            ' A zero linked value would make the generated UPDATE divide by zero on the server, so
            ' the method returns first.
            If Str(objcontpl.GetColumn("ValorVinc_ContPl")) = 0 Then Exit Sub

            With comando
                .Append("UPDATE ItensContSi SET ")
                ' Str writes the divisor with a period as decimal separator whatever the current
                ' culture, so the number stays valid SQL.
                .AppendFormat("{0} = {1} / {2} ", "Porc_ItSi", "Total_ItSi", Str(objcontpl.GetColumn("ValorVinc_ContPl")))
                .Append(" WHERE ")
                ' Numeric keys go in as they are; each text key below has its single quotes
                ' doubled so it stays inside its SQL literal.
                .AppendFormat("{0} = {1} AND ", "Empresa_ItSi", Empresa)
                .AppendFormat("{0} = '{1}' AND ", "Obra_ItSi", Replace(Obra, "'", "''"))
                .AppendFormat("{0} = {1} AND ", "Contrato_ItSi", CodContrato)
                .AppendFormat("{0} = {1} AND ", "ContratoPl_ItSi", ContratoPL)
                .AppendFormat("{0} = {1} AND ", "Produto_ItSi", ProdPL)
                .AppendFormat("{0} = '{1}' AND ", "ItemPl_ItSi", Replace(ItemPL, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", "Serv_ItSi", Replace(CompPL, "'", "''"))
                .AppendFormat("{0} = '{1}' ", "Ins_ItSi", Replace(InsumoPL, "'", "''"))
            End With

            ' A separate ContratoPl repository runs the statement and is disposed as soon as it
            ' finishes.
            Using objcontratopl1 As New Repositorio.ContratoPl
                objcontratopl1.ExecuteSql(comando.ToString())
            End Using
        Catch ex As Exception
            Throw
        Finally
            If comando IsNot Nothing Then comando = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads the ItemProcSI row by its ten-part key from InfoSiAp and returns its unit price, or 0
    ''' when no row exists.
    ''' </summary>
    Public Function RetornarValorSi(ByVal InfoSiAp As ItemProcSIInfo) As Double
        Dim obj As New ItemProcSI
        Try
            With InfoSiAp
                Call obj.LoadByPrimaryKey(.Comp_itsi, .Contrato_itsi, .Empresa_itsi, .InsumoPL_itsi, .InsumoProc_itsi, .Item_itsi, .NumProc_itsi, .Obra_itsi, .PLMes_itsi, .Prod_itsi)
            End With

            Return If(obj.RowCount > 0, obj.Preco_itsi, 0)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same key lookup as RetornarValorSi, returning the quantity instead of the price, or 0 when
    ''' no row exists.
    ''' </summary>
    Public Function RetornarQtdeSi(ByVal InfoSiAp As ItemProcSIInfo) As Double
        Dim obj As New ItemProcSI
        Try
            With InfoSiAp
                Call obj.LoadByPrimaryKey(.Comp_itsi, .Contrato_itsi, .Empresa_itsi, .InsumoPL_itsi, .InsumoProc_itsi, .Item_itsi, .NumProc_itsi, .Obra_itsi, .PLMes_itsi, .Prod_itsi)
            End With

            Return If(obj.RowCount > 0, obj.Qtde_itsi, 0)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Filters Itens_Proc on company, project, process input and process number, all combined with
    ''' AND. It returns the contract item number from the first loaded row, or 0 when nothing
    ''' matches.
    ''' </summary>
    Public Function RetornarItemContratoPorItemProcesso(ByVal empresa As Short, ByVal obra As String, ByVal insumoProc As String, ByVal numProcesso As Integer) As Integer
        Dim itenProcObj As New Itens_Proc
        Try
            With itenProcObj
                .Where.Empresa_item.Value = empresa
                .Where.ObraProc_Item.Value = obra
                .Where.CodInsProc_Item.Value = insumoProc
                .Where.NumProc_Item.Value = numProcesso
                .Query.Load("AND")
            End With

            If itenProcObj.DefaultView.EOF Then Return 0

            Return itenProcObj.ItemContProc_Item

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the unit of an input in a given company and project, or an empty string when the
    ''' input is not found.
    ''' </summary>
    Public Function RetornarUnidadeInsumo(ByVal empresa As Long, ByVal obra As String, ByVal insumo As String) As String
        Dim insumoObj As New Insumos
        Try

            With insumoObj
                .Where.Empresa_ins.Value = empresa
                .Where.Obra_ins.Value = obra
                .Where.Cod_ins.Value = insumo
                .Query.Load("AND")
            End With

            If insumoObj.DefaultView.EOF = False Then Return insumoObj.Unid_ins

            Return ""

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Converts the quantity and the price to move from the planning input's unit to the pending SI
    ''' input's unit. Both ByRef arguments are given to Converter as source and destination, so the
    ''' caller reads the values back from the same variables.
    ''' </summary>
    Public Sub ConverterUnidade(ByVal infoSIap As ItemProcSIInfo, ByVal infoSiPend As SiPendInfo,
                                ByRef QtdSiATransfDest As Double, ByRef PrecoSiATransfDest As Double)
        Dim gerCovUn As New GerConversaoUnid
        Try

            ' The planning unit comes from the approved item's InsumoPL and the target unit from
            ' the pending item's Ins_si. Both are looked up in the same Insumos table.
            Dim unidadePL As String = RetornarUnidadeInsumo(infoSIap.Empresa_itsi, infoSIap.Obra_itsi, infoSIap.InsumoPL_itsi)
            Dim unidadeSI As String = RetornarUnidadeInsumo(infoSiPend.Empresa_si, infoSiPend.Obra_si, infoSiPend.Ins_si)

            ' conversão de unidade
            gerCovUn.Converter(0, QtdSiATransfDest, QtdSiATransfDest, unidadePL, unidadeSI, 0, False, True, "", "")
            Call gerCovUn.Converter(1, PrecoSiATransfDest, PrecoSiATransfDest, unidadePL, unidadeSI, 0, False, True, "", "")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''ok 12/11/2018
    Public Function ConsultarValSiApPorInsumo(ByVal Empresa_itsi As Int16, ByVal Obra_itsi As String, ByVal PlMes_itsi As String, ByVal Comp_itsi As String,
                                              ByVal InsumoPL_itsi As String, ByVal Item_itsi As String, ByVal Contrato_itsi As Int16,
                                              ByVal Prod_itsi As Int16, ByVal G1G2_ins As Byte) As Double

        ' Totals the approved SI for one plan entry (product, contract, item, composition, input,
        ' month). For G1G2_ins 1 the total is a quantity sum. Otherwise it is a money sum, and
        ' with automatic month closing and G1G2_ins 2, freight plus additions minus discounts and
        ' excluded parcels are added in.
        Try
                Dim itemProcSi As New ItemProcSI
                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                ' Only the quantity sum is selected for group 1, so the Acresc, Desc and
                ' ParcelaExc columns exist only in the other branch, which is the only branch that
                ' reads them.
                If G1G2_ins = 1 Then ''INSUMO TIPO UNIDADE SI USA QTDE
                    sql.AppendLine("ISNULL(SUM(Qtde_itsi), 0) AS 'TotalSi',")
                Else
                    sql.AppendLine("ISNULL(SUM(Qtde_itsi * Preco_itsi), 0) AS 'TotalSi',")
                    sql.AppendLine("ISNULL(SUM(ValAcrescimo_itsi), 0) AS 'Acresc',")
                    sql.AppendLine("ISNULL(SUM(ValDesconto_itsi), 0) AS 'Desc',")
                    sql.AppendLine("ISNULL(SUM(ValParcelaExcluida_itsi), 0) AS 'ParcelaExc',")
                End If
                ' FecharMesAutomatico_obr comes from the joined Obras row and is the only GROUP BY
                ' column. With the project fixed, that gives one row, or none when no ItemProcSI
                ' matches.
                sql.AppendLine("Obras.FecharMesAutomatico_obr")
                sql.AppendLine("FROM ItemProcSI")
                sql.AppendLine("INNER JOIN Obras")
                sql.AppendLine("ON ItemProcSI.Empresa_itsi = Obras.Empresa_obr")
                sql.AppendLine("AND ItemProcSI.Obra_itsi  = Obras.Cod_obr")
                sql.AppendLine(String.Format("WHERE Empresa_itsi = {0}", Empresa_itsi))
                sql.AppendLine(String.Format("AND Obra_itsi = '{0}'", Replace(Obra_itsi, "'", "''")))
                sql.AppendLine(String.Format("AND Comp_itsi = '{0}'", Replace(Comp_itsi, "'", "''")))
                sql.AppendLine(String.Format("AND InsumoPL_itsi = '{0}'", Replace(InsumoPL_itsi, "'", "''")))
                sql.AppendLine(String.Format("AND Item_itsi = '{0}'", Replace(Item_itsi, "'", "''")))
                sql.AppendLine(String.Format("AND Contrato_itsi = {0}", Contrato_itsi))
                sql.AppendLine(String.Format("AND Prod_itsi = {0}", Prod_itsi))
                ' The month string is parsed and rewritten month-first so the server reads it as a
                ' date literal.
                sql.AppendLine(String.Format("AND PLMes_itsi = '{0}'", Format(Date.Parse(PlMes_itsi), "MM/dd/yyyy")))
                sql.AppendLine("GROUP BY FecharMesAutomatico_obr")

                itemProcSi.loadDefaultView(sql.ToString)

                ' Because of the GROUP BY, no matching items means no row at all rather than a row
                ' of zeros, hence the 0 below.
                If itemProcSi.RowCount > 0 Then

                    If itemProcSi.GetColumn("FecharMesAutomatico_obr") = True And G1G2_ins = 2 Then


                        Dim gerPl As New GerPlanejamento
                        Dim valFrete = Convert.ToDouble(gerPl.ConsultarValorSIFrete(Empresa_itsi, Obra_itsi, Prod_itsi, Contrato_itsi, Item_itsi, Comp_itsi, InsumoPL_itsi, CDate(PlMes_itsi)))
                        ' Example: TotalSi 1000, freight 50, Acresc 20, Desc 10 and ParcelaExc 5
                        ' give 1000 + 50 + 20 - 10 - 5 = 1055. The result is passed through a
                        ' string and parsed back to Double.
                        ConsultarValSiApPorInsumo = Double.Parse(String.Format(Double.Parse(itemProcSi.GetColumn("TotalSi")) + valFrete + Double.Parse(itemProcSi.GetColumn("Acresc")) - Double.Parse(itemProcSi.GetColumn("Desc")) - Double.Parse(itemProcSi.GetColumn("ParcelaExc")), 6))

                    Else

                        ' Covers group 1 and any project without automatic month closing. In both
                        ' cases freight, additions and deductions are left out.
                        ConsultarValSiApPorInsumo = Double.Parse(itemProcSi.GetColumn("TotalSi"))
                    End If

                Else
                    Return 0

                End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Batch form of ConsultarValSiApPorInsumo. It returns one row per matching plan entry with raw
    ''' TotalSi, Acresc, Desc and ParcelaExc sums and the closing flag, without adding freight or
    ''' applying additions and deductions.
    ''' </summary>
    Public Function ConsultarValSiApPorInsumos(ByVal listaInsumosPlan As List(Of Planejamento)) As ItemProcSI
        Try
            Dim itemProcSi As New ItemProcSI
            Dim sql As New StringBuilder
            Dim Empresa_itsi As Int16
            Dim obra As String = ""

            ' Company and project come from the first list entry only, so all entries must belong
            ' to that project. An empty list leaves company 0 and an empty project.
            If listaInsumosPlan.Count Then
                Empresa_itsi = CShort(listaInsumosPlan.First.Empresa)
                obra = listaInsumosPlan.First.Obra
            End If

            sql.AppendLine("SELECT")
            ' G1G2_ins is a GROUP BY column, so each row picks quantity sum or value sum from its
            ' own input's group.
            sql.AppendLine("CASE WHEN G1G2_ins = 1 THEN ISNULL(SUM(Qtde_itsi), 0) ELSE ISNULL(SUM(Qtde_itsi * Preco_itsi), 0) END AS 'TotalSi',")
            sql.AppendLine("ISNULL(SUM(ValAcrescimo_itsi), 0) AS 'Acresc',")
            sql.AppendLine("ISNULL(SUM(ValDesconto_itsi), 0) AS 'Desc',")
            sql.AppendLine("ISNULL(SUM(ValParcelaExcluida_itsi), 0) AS 'ParcelaExc',")
            sql.AppendLine("Obras.FecharMesAutomatico_obr, Empresa_itsi, Obra_itsi, Prod_itsi, Contrato_itsi, Item_itsi, Comp_itsi, InsumoPL_itsi, PLMes_itsi ")
            sql.AppendLine("FROM ItemProcSI")
            sql.AppendLine("INNER JOIN Obras")
            sql.AppendLine("ON ItemProcSI.Empresa_itsi = Obras.Empresa_obr")
            sql.AppendLine("AND ItemProcSI.Obra_itsi  = Obras.Cod_obr")

            sql.AppendLine("INNER JOIN Insumos ")
            sql.AppendLine(" ON Empresa_ins = Empresa_itsi  ")
            sql.AppendLine("AND Obra_ins = Obra_itsi  ")
            sql.AppendLine("AND Cod_ins = InsumoPL_itsi  ")
            ' Each ItemProcSI row is kept only when its pipe-separated key matches one of the
            ' ';'-separated strings built by MontarStringItensConcatenados. The month is rendered
            ' with CONVERT style 103 (dd/mm/yyyy), so those strings must use the same order and
            ' formats, or the rows drop out silently.
            sql.AppendLine(String.Format("INNER JOIN Fn_SplitForTable('{0}', ';' ) AS lista
			                         ON CONVERT(VARCHAR, Empresa_itsi, 103) + '|' + Obra_itsi + '|' + CONVERT(VARCHAR, Prod_itsi, 103) + '|' + CONVERT(VARCHAR, Contrato_itsi, 103)
			                            + '|' + Item_itsi + '|' + Comp_itsi + '|' + InsumoPL_itsi + '|' + CONVERT(VARCHAR, PLMes_itsi, 103) = lista.item",
                                          Replace(String.Join(";", (New GerPlanejamento).MontarStringItensConcatenados(listaInsumosPlan, GerPlanejamento.enmTipoAltPl.insumo, True)), "'", "''")))

            sql.AppendLine(String.Format(" WHERE Empresa_itsi = {0}  
                                AND Obra_itsi = '{1}' ", Empresa_itsi, Replace(obra, "'", "''")))

            sql.AppendLine("GROUP BY FecharMesAutomatico_obr, Empresa_itsi, Obra_itsi, Prod_itsi, Contrato_itsi, Item_itsi, Comp_itsi, InsumoPL_itsi, PLMes_itsi, G1G2_ins ")

            itemProcSi.loadDefaultView(sql.ToString)

            Return itemProcSi

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''ok 12/11/2018
    Public Function ConsultarItemProcSI(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, Optional ByVal itemprocesso As String = "") As ItemProcSI
        Try
            Dim itemProcMaObj As New ItemProcSI
            Dim sql As String = String.Empty

            sql = String.Format("SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Contrato_itsi, Prod_itsi, Comp_itsi, Item_itsi, InsumoPL_itsi, PLMes_itsi,
	                        Qtde_itsi, Preco_itsi, Porc_itsi, PorcItem_itsi, ValAcrescimo_itsi, ValDesconto_itsi, ValParcelaExcluida_itsi, G1G2_ins, Unid_ins
                       FROM ItemProcSI 
                      INNER JOIN insumos 
                         ON insumos.Empresa_ins = ItemProcSI.Empresa_itsi    
                        AND insumos.Obra_ins = ItemProcSI.Obra_itsi 
                        AND insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                      WHERE Empresa_itsi    = {0}
                        AND Obra_itsi       = '{1}'
                        AND NumProc_itsi    = {2}", empresa, Replace(obra, "'", "''"), processo)

            If itemprocesso <> "" Then sql = sql & String.Format(" AND InsumoProc_itsi = '{0}'", Replace(itemprocesso, "'", "''"))

            itemProcMaObj.loadDefaultView(sql)

            Return itemProcMaObj

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads every ProcVinc row of the given process in the given company and project.
    ''' </summary>
    Public Function ConsultarProcVinc(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As ProcVinc
        Try
            Dim procVincObj As New ProcVinc
            procVincObj.loadDefaultView(String.Format(" SELECT *
                                          FROM ProcVinc
                                         WHERE Empresa_PrVinc = {0}
                                           AND Obra_PrVinc = '{1}'
                                           AND NumProcVinc_PrVinc = {2} ", empresa, Replace(obra, "'", "''"), processo))

            Return procVincObj

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only copies the arguments into a new SiSaidaInfo. Total and difference are stored as given,
    ''' not computed here. mesPl is turned into a date with CDate, so it must be a date string
    ''' readable in the current culture.
    ''' </summary>
    Public Function MontarInfoSiSaida(ByVal empresa As Short, ByVal obra As String, ByVal numSaida As Integer, ByVal numeroProcesso As Integer,
                                 ByVal insumoProcesso As String, ByVal itemSiSaida As Integer, ByVal produto As Integer, ByVal contrato As Integer,
                                 ByVal composicao As String, ByVal insumoPl As String, ByVal mesPl As String, ByVal qtdeSaida As Double, ByVal qtdeAplicada As Double,
                                 ByVal preco As Double, ByVal total As Double, ByVal valDiferenca As Double) As Talledex.UAU.Repositorio.SiSaidaInfo

        Dim infoSaidaSi As New Talledex.UAU.Repositorio.SiSaidaInfo
        Try

            With infoSaidaSi
                .Empresa_sisai = empresa
                .Obra_sisai = obra
                .NumSai_sisai = numSaida
                .NumProc_sisai = numeroProcesso
                .InsumoProc_sisai = insumoProcesso
                .Item_sisai = itemSiSaida
                .Prod_sisai = produto
                .Contrato_sisai = contrato
                .Comp_sisai = composicao
                .InsumoPL_sisai = insumoPl
                .PLMes_sisai = CDate(mesPl)

                .QtdeSaida_sisai = qtdeSaida
                .Qtde_sisai = qtdeAplicada
                .Preco_sisai = preco
                .Total_sisai = total
                .ValDiferenca_sisai = valDiferenca
            End With

            Return infoSaidaSi

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Remaining balance of one advance: its price minus the measured amounts net of their excess.
    ''' Example: price 1000 with measurements of 300 (excess 50) and 200 give 1000 - 450 = 550.
    ''' </summary>
    Private Function RetornarSaldoAdiantamento(ByVal IDadContSiDest As Integer) As Double
        Try

            ' OUTER APPLY keeps advances with no measurements, whose NULL sum becomes 0 so the
            ' full price counts. The outer ISNULL returns 0 when the number matches no advance.
            Dim sql As String = $"SELECT ISNULL(SUM(acs.Preco_AdSi - ISNULL(acsm.Valor_AdSiMed, 0)), 0) SaldoAdiantamento 
                    FROM AdContSi AS acs
                    OUTER APPLY (SELECT SUM(acsm.Valor_AdSiMed - ISNULL(acsm.ValorExcedente_AdSiMed, 0)) Valor_AdSiMed 
                                 FROM AdContSiMed AS acsm
                                 WHERE acsm.NumAdContSi_AdSiMed = acs.Num_AdSi) acsm
                    WHERE acs.Num_AdSi = {IDadContSiDest}"

            Dim sqlClientEntity As New Talledex.UAU.DAL.SqlClientEntity
            Dim rs As UAUADODB.Recordset
            Dim SaldoAdiantamento As Double = 0

            rs = sqlClientEntity.LoadSqlRecordset(sql)
            If rs.RecordCount <> 0 Then SaldoAdiantamento = rs.Fields("SaldoAdiantamento").Value

            Return SaldoAdiantamento

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same balance as the private overload, summed over several advances. A number listed twice is
    ''' counted once, because of IN.
    ''' </summary>
    Public Function RetornarSaldoAdiantamento(ByVal IDsadContSiDest As List(Of Integer)) As Double
        Try
            ' An empty list returns 0 before the query is built, since it would otherwise produce
            ' an empty IN () clause.
            If IDsadContSiDest.Count = 0 Then Return 0

            Dim sql As String = $"SELECT ISNULL(SUM(acs.Preco_AdSi - ISNULL(acsm.Valor_AdSiMed, 0)), 0) SaldoAdiantamento 
                    FROM AdContSi AS acs
                    OUTER APPLY (SELECT SUM(acsm.Valor_AdSiMed - ISNULL(acsm.ValorExcedente_AdSiMed, 0)) Valor_AdSiMed 
                                 FROM AdContSiMed AS acsm
                                 WHERE acsm.NumAdContSi_AdSiMed = acs.Num_AdSi) acsm
                    WHERE acs.Num_AdSi IN ({String.Join(",", IDsadContSiDest.ToArray)})"

            Dim sqlClientEntity As New Talledex.UAU.DAL.SqlClientEntity
            Dim rs As UAUADODB.Recordset
            Dim SaldoAdiantamento As Double = 0

            rs = sqlClientEntity.LoadSqlRecordset(sql)
            If rs.RecordCount <> 0 Then SaldoAdiantamento = rs.Fields("SaldoAdiantamento").Value

            Return SaldoAdiantamento

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
