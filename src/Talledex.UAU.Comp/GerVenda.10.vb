' Builds and runs SQL text for two areas: the parcel-parameter log tables of a sale, and the
' automatic bank-receipt records. The field-list helpers supply matching column lists, so open
' parcels (ContasReceber) and received parcels (Recebidas) can be merged with UNION. BuscaQtdParc
' counts the parcels of each log group, and AtualizaVendasLogParcPorChave or
' AtualizaVendRecLogParcPorChave can write such a count back using the same sale key and group
' number. In the receipt section, callers pass a ready WHERE clause, and each method either runs
' the statement or returns its text for the caller to batch.
Option Strict Off
Option Explicit On

Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.DalFactory

Partial Public Class GerVenda

#Region " Vendas Log Parc "

    Public Function BuscaQtdParc(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer) As Recordset
        Dim vsql As New System.Text.StringBuilder
        Dim oCr As New ContasReceber
        Dim rs As Recordset
        Try

            'Passo 1) Buscar a quantidade de registros YY.
            vsql.Append(" SELECT Empresa_prc, NumVend_prc, Obra_Prc, GrupoParc_Prc, Tipo_Prc, COUNT(NumParc_Prc) AS QtdeParc ")
            vsql.Append(" FROM ( ")
            ' The derived table merges open and received parcels of every sale. UNION pairs
            ' columns by position and takes their names from the first SELECT, so the outer query
            ' refers to received rows through the _prc names as well.
            vsql.Append(" SELECT " & RetornaCamposVendasLogParcDasParcelas())
            vsql.Append("   , NumParc_Prc")
            vsql.Append(" FROM ContasReceber ")
            vsql.Append(" UNION ")
            vsql.Append(" SELECT " & RetornaCamposVendasLogParcDasParcelasRec())
            vsql.Append("   , NumParc_rec ")
            vsql.Append(" FROM Recebidas ")
            vsql.Append(" ) AS ContasReceber ")
            ' A parcel is counted only when every parameter column equals the log row. Under SQL
            ' equality a NULL on either side never matches, so such parcels drop out of the count.
            vsql.Append(" INNER JOIN VendasLogParc ")
            vsql.Append("   ON VendasLogParc.Empresa_vlp                 = ContasReceber.Empresa_prc ")
            vsql.Append("   AND VendasLogParc.Obra_Vlp                   = ContasReceber.Obra_Prc ")
            vsql.Append("   AND VendasLogParc.NumVen_Vlp                 = ContasReceber.NumVend_prc ")
            ' GrupoParc_Prc is matched to NumParam_Vlp, and that is the same group number the
            ' Atualiza methods take as numParam.
            vsql.Append("   AND VendasLogParc.NumParam_Vlp               = ContasReceber.GrupoParc_Prc ")
            vsql.Append("   AND VendasLogParc.Tipo_Vlp                   = ContasReceber.Tipo_prc ")
            vsql.Append("   AND VendasLogParc.Juros_Vlp                  = ContasReceber.JurosParc_prc ")
            vsql.Append("   AND VendasLogParc.Como_Vlp                   = ContasReceber.ComoParc_prc ")
            vsql.Append("   AND VendasLogParc.IdxReaj_Vlp                = ContasReceber.IdxReaj_prc ")
            vsql.Append("   AND VendasLogParc.Amort_Vlp                  = ContasReceber.AmortParc_prc ")
            vsql.Append("   AND VendasLogParc.BeginEnd_Vlp               = ContasReceber.BegEndParc_prc ")
            vsql.Append("   AND VendasLogParc.DtParc_Vlp                 = ContasReceber.DtParc_prc ")
            vsql.Append("   AND VendasLogParc.DtJuros_Vlp                = ContasReceber.DtJurParc_prc ")
            vsql.Append("   AND VendasLogParc.DtReaj_Vlp                 = ContasReceber.DtIdxParc_prc ")
            vsql.Append("   AND VendasLogParc.DtJurosComJuros_vlp        = ContasReceber.DtJurosComJuros_prc ")
            vsql.Append("   AND VendasLogParc.DataSegJuros_vlp           = ContasReceber.DataSegJuros_prc ")
            vsql.Append("   AND VendasLogParc.PorcSegJuros_vlp           = ContasReceber.PorcSegJuros_prc ")
            vsql.Append("   AND VendasLogParc.CarenciaAtraso_vlp         = ContasReceber.CarenciaAtraso_prc ")
            vsql.Append("   AND VendasLogParc.CarenciaAtrasoCorrecao_vlp = ContasReceber.CarenciaAtrasoCorrecao_prc ")
            vsql.Append("   AND VendasLogParc.CobrarJurosProRata_vlp     = ContasReceber.CobrarJurosProRata_prc")
            vsql.Append("   AND VendasLogParc.CobrarJurosProRataPrimeiroMes_vlp     = ContasReceber.CobrarJurosProRataPrimeiroMes_prc")
            vsql.Append(" WHERE  Empresa_prc = " & CStr(empresa))
            ' Single quotes in obra are doubled so the value stays one SQL string literal. For
            ' example, O'Brien becomes 'O''Brien'.
            vsql.Append("   AND Obra_Prc    ='" & Replace(obra, "'", "''") & "'")
            vsql.Append("   AND NumVend_prc = " & numVenda)
            ' Parcels whose type is 0, 1, A or R are left out here and in
            ' BuscarParcelasVendaLogParc, so both queries count the same set of parcel types.
            vsql.Append("   AND Tipo_Prc NOT IN ('0', '1', 'A', 'R') ")
            ' Each result row gives one group/type pair of the sale. QtdeParc is how many parcel
            ' numbers fall in that pair.
            vsql.Append(" GROUP BY Empresa_prc, NumVend_prc, Obra_Prc, GrupoParc_Prc, Tipo_Prc ")
            vsql.Append(" ORDER BY Empresa_prc, Obra_Prc, NumVend_prc")

            rs = oCr.LoadSqlRecordset(vsql.ToString, Nothing, 4)

            Return rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarParcelasVendaLogParcAgrup(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer) As Recordset
        Dim objVLP As New VendasLogParc
        Dim vsql As New System.Text.StringBuilder
        Dim rs As New Recordset
        Try

            ' Parcels that share every parameter column, including Valor_Prc, are collapsed into
            ' one row per sale flag combination. Two parcels with different values therefore land
            ' in separate rows.
            vsql.Append(" SELECT " & RetornaCamposVendasLogParcDasParcelas())
            ' Receber is 1 when the sale is in Vendas, and Recebida is 2 when it is in
            ' VendasRecebidas. Their sum tells the cases apart: 1 means only Vendas, 2 means only
            ' VendasRecebidas, and 3 means both.
            vsql.Append("      , (Receber + Recebida) AS Tipo ")
            vsql.Append("      , COUNT(Empresa_prc)   AS QtdeParc ")
            vsql.Append(" FROM   ( ")
            ' The parcel query is embedded as text, so its WHERE filters on empresa, obra and
            ' numVenda apply inside the derived table.
            vsql.Append(BuscarParcelasVendaLogParc(empresa, obra, numVenda))
            vsql.Append("        ) AS ParcelasVenda ")
            vsql.Append(" WHERE ParcelasVenda.Receber + ParcelasVenda.Recebida IN (1, 2, 3)")
            vsql.Append(" GROUP BY ")
            vsql.Append("        " & RetornaCamposVendasLogParcDasParcelas())
            vsql.Append("        , Receber ")
            vsql.Append("        , Recebida ")
            vsql.Append(" ORDER BY Empresa_prc, Obra_Prc, NumVend_prc, Tipo_Prc")
            rs = objVLP.LoadSqlRecordset(vsql.ToString, Nothing, 4)


            Return rs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This list and RetornaCamposVendasLogParcDasParcelasRec each hold 21 columns in the same
    ''' order. UNION matches columns by position, so a column added, removed or moved in one list
    ''' must be changed the same way in the other. The leading spaces let the text follow "SELECT "
    ''' or "GROUP BY" directly.
    ''' </summary>
    Public Function RetornaCamposVendasLogParcDasParcelas() As String
        Dim vsql As New StringBuilder
        vsql.Append("       Empresa_Prc ")
        vsql.Append("     , NumVend_Prc ")
        vsql.Append("     , Obra_Prc ")
        vsql.Append("     , GrupoParc_Prc ")
        vsql.Append("     , Tipo_Prc ")
        vsql.Append("     , Valor_Prc ")
        vsql.Append("     , JurosParc_Prc ")
        vsql.Append("     , ComoParc_Prc ")
        vsql.Append("     , IdxReaj_Prc ")
        vsql.Append("     , AmortParc_Prc ")
        vsql.Append("     , BegEndParc_Prc ")
        vsql.Append("     , DtParc_Prc ")
        vsql.Append("     , DtJurParc_Prc ")
        vsql.Append("     , DtIdxParc_Prc ")
        vsql.Append("     , DtJurosComJuros_Prc ")
        vsql.Append("     , DataSegJuros_Prc ")
        vsql.Append("     , PorcSegJuros_Prc ")
        vsql.Append("     , CarenciaAtraso_Prc ")
        vsql.Append("     , CarenciaAtrasoCorrecao_Prc ")
        vsql.Append("     , CobrarJurosProRata_Prc ")
        vsql.Append("     , CobrarJurosProRataPrimeiroMes_Prc ")

        Return vsql.ToString
    End Function
    Public Function RetornaCamposVendasLogParcDasParcelasRec() As String
        Dim vsql As New StringBuilder
        vsql.Append("       Empresa_Rec ")
        vsql.Append("     , NumVend_Rec ")
        vsql.Append("     , Obra_Rec ")
        vsql.Append("     , GrupoParc_Rec ")
        vsql.Append("     , Tipo_Rec ")
        ' For received parcels the value column is principal plus ValorConf_Rec. It is aliased
        ' back to Valor_Rec so it lines up with Valor_Prc in the union.
        vsql.Append("     , " & TotalPrincipalRecebidas("Valor_Rec"))
        vsql.Append("     , JurosParc_Rec ")
        vsql.Append("     , ComoParc_Rec ")
        vsql.Append("     , IdxReaj_Rec ")
        vsql.Append("     , AmortParc_Rec ")
        vsql.Append("     , BegEndParc_Rec ")
        vsql.Append("     , DtParc_Rec ")
        vsql.Append("     , DtJurParc_Rec ")
        vsql.Append("     , DtIdxParc_Rec ")
        vsql.Append("     , DtJurosComJuros_Rec ")
        vsql.Append("     , DataSegJuros_Rec ")
        vsql.Append("     , PorcSegJuros_Rec ")
        vsql.Append("     , CarenciaAtraso_Rec ")
        vsql.Append("     , CarenciaAtrasoCorrecao_Rec ")
        vsql.Append("     , CobrarJurosProRata_Rec ")
        vsql.Append("     , CobrarJurosProRataPrimeiroMes_Rec ")

        Return vsql.ToString
    End Function

    ''' <summary>
    ''' Returns the received-principal expression, with an alias only when campo is not blank. For
    ''' example, campo "Valor_Rec" gives "(Recebidas.Valor_Rec + Recebidas.ValorConf_Rec) AS
    ''' Valor_Rec", while "" or "  " gives the bare expression. The columns are qualified with
    ''' Recebidas, so the text only fits a query where that name is in scope.
    ''' </summary>
    Public Function TotalPrincipalRecebidas(Optional campo As String = "") As String
        Dim principal As String = " (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec) "
        If Trim(campo) <> "" Then
            principal += " AS " & campo
        End If

        Return principal
    End Function


    ''' <summary>
    ''' Only builds and returns the SELECT text; it does not execute anything.
    ''' BuscarParcelasVendaLogParcAgrup wraps this text as a derived table and groups it.
    ''' </summary>
    Public Function BuscarParcelasVendaLogParc(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer) As String
        Dim vsql As New System.Text.StringBuilder
        vsql.Append(" SELECT " & RetornaCamposVendasLogParcDasParcelas())
        vsql.Append("      , NumParc_Prc ")
        vsql.Append("      , NumParcGer_Prc ")
        vsql.Append("      , Receber ")
        vsql.Append("      , Recebida ")
        vsql.Append(" FROM   ( ")
        ' MAX collapses the union to one row per sale key. A sale found in both tables gets
        ' Receber 1 from Vendas and Recebida 2 from VendasRecebidas on the same row.
        vsql.Append("      SELECT MAX(Receber)   AS Receber ")
        vsql.Append("              , MAX(Recebida)  AS Recebida ")
        vsql.Append("              , Empresa_ven, Obra_Ven, Num_Ven ")
        vsql.Append("         FROM   ( ")
        vsql.Append("                 SELECT 1  AS Receber ")
        vsql.Append("                      , 0  AS Recebida ")
        vsql.Append("                      , Empresa_ven, Obra_Ven, Num_Ven ")
        vsql.Append("                 FROM   Vendas ")
        vsql.Append("                 UNION ")
        vsql.Append("                 SELECT 0  AS Receber ")
        vsql.Append("                      , 2  AS Recebida ")
        ' The VendasRecebidas columns take the names Empresa_ven, Obra_Ven and Num_Ven from the
        ' first SELECT. That is why the GROUP BY and the join can use the Vendas names.
        vsql.Append("                      , Empresa_vrec, Obra_VRec, Num_VRec ")
        vsql.Append("                 FROM   VendasRecebidas ")
        vsql.Append("               ) AS VendasTotal ")
        vsql.Append("      GROUP BY Empresa_ven, Obra_Ven, Num_Ven ")
        vsql.Append("        ) Vendas ")
        ' The inner join keeps only parcels whose sale key exists in Vendas or VendasRecebidas.
        vsql.Append(" INNER JOIN (")
        vsql.Append("             SELECT " & RetornaCamposVendasLogParcDasParcelas())
        vsql.Append("                , NumParc_Prc ")
        vsql.Append("                , NumParcGer_Prc ")
        vsql.Append("             FROM   ContasReceber ")
        vsql.Append("             UNION  ")
        vsql.Append("             SELECT " & RetornaCamposVendasLogParcDasParcelasRec())
        vsql.Append("                , NumParc_Rec ")
        vsql.Append("                , NumParcGer_Rec ")
        vsql.Append("             FROM   Recebidas ")
        vsql.Append("            ) AS ContasReceber ")
        vsql.Append("    ON  ContasReceber.Empresa_prc = Vendas.Empresa_ven ")
        vsql.Append("    AND ContasReceber.Obra_Prc    = Vendas.Obra_Ven ")
        vsql.Append("    AND ContasReceber.NumVend_prc = Vendas.Num_Ven ")
        vsql.Append(" WHERE  ContasReceber.Empresa_prc = " & CStr(empresa))
        vsql.Append("    AND ContasReceber.Obra_Prc    ='" & Replace(obra, "'", "''") & "'")
        vsql.Append("    AND ContasReceber.NumVend_prc = " & numVenda)
        vsql.Append("    AND ContasReceber.Tipo_Prc NOT IN ('0', '1', 'A', 'R') ")

        Return vsql.ToString
    End Function


    ''' <summary>
    ''' Removes every VendasLogParc row of the sale, across all its parameter groups. The key values
    ''' are written into the SQL text, with quotes in obra doubled.
    ''' </summary>
    Public Sub ExcluiVendasLogParcPorChave(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer)
        Dim oVLP As New VendasLogParc
        Dim vsql As New System.Text.StringBuilder
        Try
            vsql.Append("DELETE FROM VendasLogParc ")
            vsql.AppendFormat("WHERE {0} = {1} AND {2} = '{3}' AND {4} = {5}", "Empresa_vlp", empresa.ToString, "Obra_Vlp", Replace(obra, "'", "''"), "NumVen_Vlp", numVenda.ToString)
            oVLP.ExecuteSql(vsql.ToString, Nothing, 1, 0)
        Catch ex As Exception
            Throw
        Finally
            If oVLP IsNot Nothing Then
                oVLP = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same as ExcluiVendasLogParcPorChave, but for VendRecLogParc and its _vrl key columns.
    ''' </summary>
    Public Sub ExcluiVendRecLogParcPorChave(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer)
        Dim oVRLP As New VendRecLogParc
        Dim vsql As New System.Text.StringBuilder
        Try
            vsql.Append("DELETE FROM VendRecLogParc ")
            vsql.AppendFormat("WHERE {0} = {1} AND {2} = '{3}' AND {4} = {5}", "Empresa_vrl", empresa.ToString, "Obra_Vrl", Replace(obra, "'", "''"), "NumVen_Vrl", numVenda.ToString)
            oVRLP.ExecuteSql(vsql.ToString, Nothing, 1, 0)
        Catch ex As Exception
            Throw
        Finally
            If oVRLP IsNot Nothing Then
                oVRLP = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sets the stored parcel count of one parameter group of the sale. The qtdeParc value is
    ''' typically a QtdeParc returned by BuscaQtdParc for the matching GrupoParc_Prc. If no row has
    ''' this key, nothing changes.
    ''' </summary>
    Public Sub AtualizaVendasLogParcPorChave(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, ByVal numParam As Integer, ByVal qtdeParc As Integer)
        Dim oVLPI As New VendasLogParcInfo
        Dim oVLP As New VendasLogParc
        Dim vsql As New System.Text.StringBuilder
        Try
            vsql.Append("UPDATE VendasLogParc SET ")
            vsql.Append("      NumParc_Vlp = " & CStr(qtdeParc))
            vsql.Append(" WHERE Empresa_vlp  = " & CStr(empresa))
            vsql.Append("   AND Obra_Vlp     ='" & Replace(obra, "'", "''") & "'")
            vsql.Append("   AND NumVen_Vlp   = " & CStr(numVenda))
            vsql.Append("   AND NumParam_Vlp = " & CStr(numParam))

            oVLP.ExecuteSql(vsql.ToString, Nothing, 1, 0)
        Catch ex As Exception
            Throw
        Finally
            If oVLPI IsNot Nothing Then
                oVLPI = Nothing
            End If

            If oVLP IsNot Nothing Then
                oVLP = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same as AtualizaVendasLogParcPorChave, but for VendRecLogParc and its _vrl key columns.
    ''' </summary>
    Public Sub AtualizaVendRecLogParcPorChave(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, ByVal numParam As Integer, ByVal qtdeParc As Integer)
        Dim oVRLPI As New VendRecLogParcInfo
        Dim oVRLP As New VendRecLogParc
        Dim vsql As New System.Text.StringBuilder
        Try
            vsql.Append(" UPDATE VendRecLogParc SET ")
            vsql.Append("      NumParc_Vrl = " & CStr(qtdeParc))
            vsql.Append(" WHERE  Empresa_vrl  = " & CStr(empresa))
            vsql.Append("    AND Obra_Vrl     ='" & Replace(obra, "'", "''") & "'")
            vsql.Append("    AND NumVen_Vrl   = " & CStr(numVenda))
            vsql.Append("    AND NumParam_Vrl = " & CStr(numParam))

            oVRLP.ExecuteSql(vsql.ToString, Nothing, 1, 0)
        Catch ex As Exception
            Throw
        Finally
            If oVRLPI IsNot Nothing Then
                oVRLPI = Nothing
            End If

            If oVRLP IsNot Nothing Then
                oVRLP = Nothing
            End If
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Returns the Banco_Rea/SeuNum_Rea pairs of grouped records for which every grouped row
    ''' already has the received status. Both builders add conditions with UseParameter set to
    ''' False, so the values are written into the generated SQL. This keeps the text usable when it
    ''' is embedded and run with no parameter collection.
    ''' </summary>
    Public Function BuscarRegBolAgrup() As Recordset
        Dim oRa As New RecebAuto
        Dim oRaT As New RecebAuto
        Dim rs As Recordset
        Dim sql As New System.Text.StringBuilder
        Dim sqlItem As New System.Text.StringBuilder
        'Recebidos
        Try
            oRa.Query.AddResultColumn("Banco_Rea")
            oRa.Query.AddResultColumn("SeuNum_Rea")
            oRa.Query.AddResultExpression("COUNT(Empresa_rea)", "qtd")

            oRa.Where.Agrupado_Rea.Value = EnumeradoresBoleto.TipoAgrupamento.Agrupado
            oRa.Where.Agrupado_Rea.UseParameter = False

            ' Recebidos counts only the grouped rows that are received. Total, built below, counts
            ' all grouped rows of the same pair.
            oRa.Where.Status_Rea.Value = EnumeradoresBoleto.StatusParcelaBoleto.Recebida
            oRa.Where.Status_Rea.UseParameter = False

            oRa.Query.AddGroupBy("Banco_Rea")
            oRa.Query.AddGroupBy("SeuNum_Rea")

            'Total
            oRaT.Query.AddResultColumn("Banco_Rea")
            ' The same query as above without the status filter, giving the total number of
            ' grouped rows per Banco_Rea/SeuNum_Rea pair.
            oRaT.Query.AddResultColumn("SeuNum_Rea")
            oRaT.Query.AddResultExpression("COUNT(Empresa_rea)", "qtd")

            oRaT.Where.Agrupado_Rea.Value = EnumeradoresBoleto.TipoAgrupamento.Agrupado
            oRaT.Where.Agrupado_Rea.UseParameter = False

            oRaT.Query.AddGroupBy("Banco_Rea")
            oRaT.Query.AddGroupBy("SeuNum_Rea")

            sql.Append(" SELECT Recebidos.Banco_Rea, Recebidos.SeuNum_Rea ")
            sql.Append(" FROM   (  ")
            sql.Append(oRa.Query.GenerateSQL("AND"))
            sql.Append("        ) AS Recebidos")
            sql.Append(" INNER JOIN ( ")
            sql.Append(oRaT.Query.GenerateSQL("AND"))
            sql.Append("     ) AS Total")
            sql.Append("     ON  Total.Banco_Rea  = Recebidos.Banco_Rea")
            sql.Append("     AND Total.SeuNum_Rea = Recebidos.SeuNum_Rea")
            ' The join on qtd keeps a pair only when both counts agree. For example, 3 grouped
            ' rows with 2 received gives 2 against 3, and the pair is dropped. Once all 3 are
            ' received, it gives 3 against 3, and the pair is returned. Pairs with no received
            ' rows have no Recebidos row at all.
            sql.Append("     AND Total.qtd        = Recebidos.qtd")
            rs = oRa.LoadSqlRecordset(sql.ToString, Nothing, 4)

            Return rs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' whereString is appended straight after the SET list and is followed by " AND ...", so it
    ''' must be a complete clause that starts with WHERE. When executar is False, the statement is
    ''' returned instead of run, and it ends in ";" so callers can chain several statements. When
    ''' executar is True, the method runs it and returns an empty string.
    ''' </summary>
    Public Function AtualizaHistoricoRecebAutoConfirmado(ByVal statusExclusao As Integer, ByVal dtmExclusao As Date, ByVal whereString As String, ByVal usuarioLogado As String, ByVal executar As Boolean, ByVal statusParcela As Byte) As String
        Dim oRegistro As New RecebAutoConfirmado
        Dim sqlUpdateRAC As New System.Text.StringBuilder

        Try

            With sqlUpdateRAC 'Atualiza histórico (status exclusão)
                .Append(" UPDATE RecebAutoConfirmado SET ")
                .Append(String.Format("   Status_Rea             = {0} ", statusParcela))
                .Append(String.Format(" , OcorrenciaExclusao_Rea = {0} ", statusExclusao))
                ' The user name is upper-cased and its single quotes are doubled before being
                ' written as a literal.
                .Append(String.Format(" , UsrAlt_Rea             ='{0}' ", Replace(usuarioLogado.ToUpper, "'", "''")))
                .Append(String.Format(" , DataExclusao_Rea       = {0} ", MetodosGerais.FormatarDataBD(dtmExclusao, True)))

                .Append(whereString)
                ' Only rows whose OcorrenciaExclusao_Rea is still 0 are touched. A row that
                ' already has an exclusion occurrence keeps its first status, user and date when
                ' the update is repeated.
                .Append(" AND (OcorrenciaExclusao_Rea = 0) ;")

                If executar Then
                    oRegistro.ExecuteSql(sqlUpdateRAC.ToString, Nothing, 1, 0)
                    Return String.Empty
                Else
                    Return sqlUpdateRAC.ToString
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same statement and executar behaviour as AtualizaHistoricoRecebAutoConfirmado, but against
    ''' PropostaRecebAutoConfirmado.
    ''' </summary>
    Public Function AtualizaHistoricoPropostaRecebAutoConfirmado(ByVal statusExclusao As Integer, ByVal dtmExclusao As Date, ByVal whereString As String, ByVal usuarioLogado As String, ByVal executar As Boolean, ByVal statusParcela As Byte) As String
        Try
            Dim oRegistro As New PropostaRecebAutoConfirmado
            Dim sqlUpdateRAC As New System.Text.StringBuilder

            With sqlUpdateRAC 'Atualiza histórico (status exclusão)
                .Append(" UPDATE PropostaRecebAutoConfirmado SET ")
                .Append(String.Format("   Status_Rea             = {0} ", statusParcela))
                .Append(String.Format(" , OcorrenciaExclusao_Rea = {0} ", statusExclusao))
                .Append(String.Format(" , UsrAlt_Rea             ='{0}' ", Replace(usuarioLogado.ToUpper, "'", "''")))
                .Append(String.Format(" , DataExclusao_Rea       = {0} ", MetodosGerais.FormatarDataBD(dtmExclusao, True)))

                .Append(whereString)
                .Append(" AND (OcorrenciaExclusao_Rea = 0) ;")

                If executar Then
                    oRegistro.ExecuteSql(sqlUpdateRAC.ToString, Nothing, 1, 0)
                    Return String.Empty
                Else
                    Return sqlUpdateRAC.ToString
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' quantidadeRegistrosAfetados is ByRef and passed straight to ExecuteSql, so whatever
    ''' ExecuteSql stores in it reaches the caller.
    ''' </summary>
    Public Sub ExcluiRegRecebAuto(ByVal whereString As String, Optional ByRef quantidadeRegistrosAfetados As Integer = 0)
        Dim oRa As New RecebAuto
        Try
            oRa.ExecuteSql(ExcluiRegRecebAutoSql(whereString), Nothing, 1, quantidadeRegistrosAfetados)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the text from AtualizaRegRecebAutoSql and passes quantidadeRegistrosAfetados through
    ''' ByRef, as ExcluiRegRecebAuto does.
    ''' </summary>
    Public Sub AtualizaRegRecebAuto(ByVal whereString As String, Optional ByRef quantidadeRegistrosAfetados As Integer = 0)
        Dim oRa As New RecebAuto
        Try
            oRa.ExecuteSql(AtualizaRegRecebAutoSql(whereString), Nothing, 1, quantidadeRegistrosAfetados)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' whereString is inserted unchanged and must include the WHERE keyword. An empty string
    ''' produces "DELETE FROM RecebAuto  ;", which has no filter and affects every row.
    ''' </summary>
    Public Function ExcluiRegRecebAutoSql(ByVal whereString As String) As String
        Try
            Return String.Format("DELETE FROM RecebAuto {0} ;", whereString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets Status_rea to 1 on the rows selected by whereString. As with the delete, an empty
    ''' whereString applies the update to every row.
    ''' </summary>
    Public Function AtualizaRegRecebAutoSql(ByVal whereString As String) As String
        Try
            Return String.Format("UPDATE RecebAuto SET Status_rea = 1 {0} ;", whereString)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
