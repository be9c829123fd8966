' Records an installment-plan snapshot in two log tables and answers four period reports on sales
' contracts, as members of the partial GerVenda class. The logging routine reads the sale key from
' the first row of one DataTable and the plan lines from another. It inserts log rows only when no
' log exists yet for that sale and the first line's parameter number. One report builds its query
' through the repository's query builder. The other three concatenate SQL text: they double quotes
' in the work code and pass status lists through ListaInteirosSql, so only integers reach the
' statement. Each method with a Try block rethrows what it catches.
Imports System.Data.SqlClient
Imports Talledex.UAU
Imports System.Text
Imports System.Math
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerVenda
    Implements IDisposable


    ''' <summary>
    ''' Gravar vendas log parc.
    ''' </summary>
    Private Sub GravarVendasLogParc(parcSelReneg As DataTable, grupoParcelas As DataTable)
        ' The instance created here is replaced by the result of ConsultaNumParamPorChave below.
        ' That returned object serves both as the existence check and as the target of the
        ' inserts.
        Dim objVendasLogParc As VendasLogParc = New VendasLogParc()
        Dim objVendRecLogParc As VendRecLogParc = New VendRecLogParc()
        Dim itemObjVendasLogParc As VendasLogParcInfo
        Dim itemObjVendRecLogParc As VendRecLogParcInfo
        Dim rst As New UAUADODB.Recordset

        Try
            ' The sale key (number, work, company) always comes from the first row of
            ' parcSelReneg, and only the first plan line's NumParam_pp is checked. Both tables
            ' must therefore hold at least one row, or Rows(0) throws. The sale number is parsed
            ' as Double for the lookup but as Integer for the log rows.
            objVendasLogParc = ConsultaNumParamPorChave(Double.Parse(parcSelReneg.Rows(0)("NumVend_prc").ToString()), parcSelReneg.Rows(0)("Obra_Prc").ToString(), Short.Parse(parcSelReneg.Rows(0)("Empresa_prc").ToString), Double.Parse(grupoParcelas.Rows(0)("NumParam_pp").ToString))
            ' EOF on the default view means no log exists for this key and parameter. If one
            ' exists, the method writes nothing, so a second call for the same plan does not
            ' duplicate the log.
            If objVendasLogParc.DefaultView.EOF Then

                ' Each plan line becomes one VendasLogParc row. Values pass through ToString and
                ' Parse, so a DBNull in a required column turns into an empty string. Parse then
                ' throws a FormatException, which ends the loop and propagates.
                For Each row As DataRow In grupoParcelas.Rows
                    itemObjVendasLogParc = New VendasLogParcInfo()
                    itemObjVendasLogParc.Empresa_vlp = Short.Parse(parcSelReneg.Rows(0)("Empresa_prc").ToString)
                    itemObjVendasLogParc.Obra_Vlp = parcSelReneg.Rows(0)("Obra_Prc").ToString
                    itemObjVendasLogParc.NumVen_Vlp = Integer.Parse(parcSelReneg.Rows(0)("NumVend_prc").ToString)
                    itemObjVendasLogParc.NumParc_Vlp = Integer.Parse(row("NumParc_pp").ToString)
                    itemObjVendasLogParc.NumParam_Vlp = Integer.Parse(row("NumParam_pp").ToString)
                    itemObjVendasLogParc.Tipo_Vlp = row("Tipo_pp").ToString
                    itemObjVendasLogParc.Valor_Vlp = Double.Parse(row("ValorPar_pp").ToString)
                    itemObjVendasLogParc.Juros_Vlp = Double.Parse(row("Juros_pp").ToString)
                    itemObjVendasLogParc.Como_Vlp = row("Como_pp").ToString
                    itemObjVendasLogParc.IdxReaj_Vlp = row("IdxReaj_pp").ToString
                    itemObjVendasLogParc.Amort_Vlp = Byte.Parse(row("Amort_pp").ToString)
                    itemObjVendasLogParc.BeginEnd_Vlp = Byte.Parse(row("BegEnd_pp").ToString)
                    ' DateTime.Parse and Double.Parse use the current culture, the same culture
                    ' ToString used to produce the text, so the values parse back under unchanged
                    ' settings.
                    itemObjVendasLogParc.DtParc_Vlp = DateTime.Parse(row("DataParc_pp").ToString())
                    itemObjVendasLogParc.DtJuros_Vlp = DateTime.Parse(row("DtJur_pp").ToString())
                    itemObjVendasLogParc.DtReaj_Vlp = DateTime.Parse(row("DtReaj_pp").ToString())
                    itemObjVendasLogParc.DtJurosComJuros_vlp = Byte.Parse(row("DtJurosComJuros_pp").ToString())
                    ' The second-interest date and percentage are optional. An empty or DBNull
                    ' value skips the assignment and leaves the property at the default of the new
                    ' info object.
                    If Not String.IsNullOrEmpty(row("DataSegJuros_pp").ToString()) Then
                        itemObjVendasLogParc.DataSegJuros_vlp = DateTime.Parse(row("DataSegJuros_pp").ToString())
                    End If
                    If Not String.IsNullOrEmpty(row("PorcSegJuros_pp").ToString()) Then
                        itemObjVendasLogParc.PorcSegJuros_vlp = Double.Parse(row("PorcSegJuros_pp").ToString())
                    End If
                    itemObjVendasLogParc.CarenciaAtraso_vlp = Short.Parse(row("CarenciaAtraso_pp").ToString())
                    itemObjVendasLogParc.CarenciaAtrasoCorrecao_vlp = Short.Parse(row("CarenciaAtrasoCorrecao_pp").ToString())
                    itemObjVendasLogParc.CobrarJurosProRata_vlp = Short.Parse(row("CobrarJurosProRata_pp").ToString())
                    ' The source column is a byte flag: 0 maps to False, and any other value, such
                    ' as 1 or 2, maps to True.
                    itemObjVendasLogParc.CobrarJurosProRataPrimeiroMes_Vlp = If(Byte.Parse(row("CobrarJurosProRataPrimeiroMes_pp").ToString()) = 0, False, True)
                    ' Insert runs once per plan line, so a group of four lines writes four log
                    ' rows.
                    objVendasLogParc.Insert(itemObjVendasLogParc)

                    ' ConsultaNumVendaRec gets the same sale key on every pass, so its answer is
                    ' the same for each line. When it finds the sale, each plan line is also
                    ' copied into VendRecLogParc, with the same conversions, optional fields and
                    ' byte-to-Boolean rule as above.
                    If Not ConsultaNumVendaRec(Double.Parse(parcSelReneg.Rows(0)("NumVend_prc").ToString()), parcSelReneg.Rows(0)("Obra_Prc").ToString(), Short.Parse(parcSelReneg.Rows(0)("Empresa_prc").ToString)).EOF Then
                        itemObjVendRecLogParc = New VendRecLogParcInfo()
                        itemObjVendRecLogParc.NumVen_Vrl = Integer.Parse(parcSelReneg.Rows(0)("NumVend_prc").ToString)
                        itemObjVendRecLogParc.Obra_Vrl = parcSelReneg.Rows(0)("Obra_Prc").ToString
                        itemObjVendRecLogParc.Empresa_vrl = Short.Parse(parcSelReneg.Rows(0)("Empresa_prc").ToString)
                        itemObjVendRecLogParc.NumParam_Vrl = Integer.Parse(row("NumParam_pp").ToString)
                        itemObjVendRecLogParc.Tipo_Vrl = row("Tipo_pp").ToString
                        itemObjVendRecLogParc.NumParc_Vrl = Integer.Parse(row("NumParc_pp").ToString)
                        itemObjVendRecLogParc.Valor_Vrl = Double.Parse(row("ValorPar_pp").ToString)
                        itemObjVendRecLogParc.Juros_Vrl = Double.Parse(row("Juros_pp").ToString)
                        itemObjVendRecLogParc.Como_Vrl = row("Como_pp").ToString
                        itemObjVendRecLogParc.IdxReaj_Vrl = row("IdxReaj_pp").ToString
                        itemObjVendRecLogParc.Amort_Vrl = Byte.Parse(row("Amort_pp").ToString)
                        itemObjVendRecLogParc.BeginEnd_Vrl = Byte.Parse(row("BegEnd_pp").ToString)
                        itemObjVendRecLogParc.DtParc_Vrl = DateTime.Parse(row("DataParc_pp").ToString())
                        itemObjVendRecLogParc.DtJuros_Vrl = DateTime.Parse(row("DtJur_pp").ToString())
                        itemObjVendRecLogParc.DtReaj_Vrl = DateTime.Parse(row("DtReaj_pp").ToString())
                        itemObjVendRecLogParc.DtJurosComJuros_Vrl = Byte.Parse(row("DtJurosComJuros_pp").ToString())
                        If Not String.IsNullOrEmpty(row("DataSegJuros_pp").ToString()) Then
                            itemObjVendRecLogParc.DataSegJuros_vrl = DateTime.Parse(row("DataSegJuros_pp").ToString())
                        End If
                        If Not String.IsNullOrEmpty(row("PorcSegJuros_pp").ToString()) Then
                            itemObjVendRecLogParc.PorcSegJuros_vrl = Double.Parse(row("PorcSegJuros_pp").ToString())
                        End If
                        itemObjVendRecLogParc.CarenciaAtraso_vrl = Short.Parse(row("CarenciaAtraso_pp").ToString())
                        itemObjVendRecLogParc.CarenciaAtrasoCorrecao_vrl = Short.Parse(row("CarenciaAtrasoCorrecao_pp").ToString())
                        itemObjVendRecLogParc.CobrarJurosProRata_vrl = Short.Parse(row("CobrarJurosProRata_pp").ToString())
                        itemObjVendRecLogParc.CobrarJurosProRataPrimeiroMes_vrl = If(Byte.Parse(row("CobrarJurosProRataPrimeiroMes_pp").ToString()) = 0, False, True)
                        objVendRecLogParc.Insert(itemObjVendRecLogParc)
                    End If
                Next

            End If

        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists sales that were registered in the period or have a type 2 history entry maintained in
    ''' the period. It returns the loaded repository object rather than a recordset.
    ''' </summary>
    Public Function ConsultarContratosInseridosPeriodo(ByVal dataInicio As DateTime, ByVal dataFim As DateTime, Optional ByVal statusVenda As String = "", Optional ByVal codigoEmpresa As Short = Nothing, Optional codigoObra As String = "") As Repositorio.Vendas
        Dim objVendas As New Repositorio.Vendas
        Dim objVendaHist As New VendaHist
        Try

            'Col de propriedades 
            With objVendas
                ' These result columns come from Vendas, Empresas, Obras, ItensVenda and PrdSrv.
                ' The joins added below bring in the last four.
                .Query.AddResultColumn(_Vendas.ColumnNames.Num_Ven)
                .Query.AddResultColumn(_Vendas.ColumnNames.Empresa_ven)
                .Query.AddResultColumn(Repositorio.Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(_Vendas.ColumnNames.Cliente_Ven)
                .Query.AddResultColumn(_Vendas.ColumnNames.Obra_Ven)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Descr_obr)
                .Query.AddResultColumn(Repositorio.ItensVenda.ColumnNames.Produto_Itv)
                .Query.AddResultColumn(Repositorio.ItensVenda.ColumnNames.CodPerson_Itv)
                .Query.AddResultColumn(Repositorio.PrdSrv.ColumnNames.Descricao_psc)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Ender_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Setor_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Cep_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Cid_obr)
                .Query.AddResultColumn(Repositorio.Obras.ColumnNames.Uf_obr)
                .Query.AddResultColumn(_Vendas.ColumnNames.Data_Ven)
                .Query.AddResultColumn(_Vendas.ColumnNames.ValorTot_Ven)
                .Query.AddResultColumn(_Vendas.ColumnNames.Acrescimo_Ven)
                .Query.AddResultColumn(_Vendas.ColumnNames.Desconto_Ven)
                .Query.AddResultColumn(_Vendas.ColumnNames.Status_Ven)

                Dim SelectMaxhist As String

                ' The derived table keeps history entries of types 2 and 8 and reports the highest
                ' entry number per group. Date, type and new sale number are all in GROUP BY, so a
                ' sale with entries on two maintenance dates forms two groups and can appear
                ' twice.
                SelectMaxhist = " SELECT MAX(vendaHist.Num_vhist)[num_vhist], Empresa_vhist,Obra_vhist,NumVend_vhist,DataMnt_vhist, TipoMnt_vhist, NumNovaVend_vhist"
                SelectMaxhist = SelectMaxhist + " FROM vendahist "
                SelectMaxhist = SelectMaxhist + " WHERE TipoMnt_vhist in (2,8)  "
                SelectMaxhist = SelectMaxhist + " GROUP BY Empresa_vhist,Obra_vhist,NumVend_vhist,DataMnt_vhist, TipoMnt_vhist, NumNovaVend_vhist "

                'Inner join com a vendahist  aonde a data da manutenção esta entre as datas passadas e tambem apresente o status 02 - Substituido
                .Joins.Add(SelectMaxhist, "VendaHist", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("VendaHist").Empresa_ven.JoinColumn = Repositorio.VendaHist.ColumnNames.Empresa_vhist
                .Joins("VendaHist").Obra_Ven.JoinColumn = Repositorio.VendaHist.ColumnNames.Obra_vhist
                ' Num_Ven is matched against NumNovaVend_vhist, not NumVend_vhist. A sale is
                ' therefore found through the history entry that names it as the new sale.
                .Joins("VendaHist").Num_Ven.JoinColumn = Repositorio.VendaHist.ColumnNames.NumNovaVend_vhist
                .Joins("VendaHist").AddResultColumn(Repositorio.VendaHist.ColumnNames.DataMnt_vhist)


                'Inner join que une as Venda com os itens da venda.
                .Joins.Add(_ItensVenda._Nome, JoinParameter.enumJoinType.Inner)
                .Joins(_ItensVenda._Nome).Empresa_ven.JoinColumn = _ItensVenda.ColumnNames.Empresa_itv
                .Joins(_ItensVenda._Nome).Obra_Ven.JoinColumn = _ItensVenda.ColumnNames.Obra_Itv
                .Joins(_ItensVenda._Nome).Num_Ven.JoinColumn = _ItensVenda.ColumnNames.NumVend_Itv

                'Inner join que une as Vendas a PrdSrv para pegar a identificação do produto
                .Joins.Add(_PrdSrv.TableName, JoinParameter.enumJoinType.Inner)
                ' PrdSrv joins to ItensVenda, not to Vendas, by matching the item's product number
                ' to NumProd_psc. Each item of a sale gives its own result row.
                .Joins(_PrdSrv.TableName).AddJoinCondition(.Joins(_ItensVenda._Nome), _ItensVenda.Parameters.Produto_Itv, WhereParameter.Operand.Equal).JoinColumn = _PrdSrv.ColumnNames.NumProd_psc

                .Joins.Add(_Empresas.Schema.Name, JoinParameter.enumJoinType.Inner)
                .Joins(_Empresas.Schema.Name).Empresa_ven.JoinColumn = _Empresas.ColumnNames.Codigo_emp

                .Joins.Add(_Obras.TableName, JoinParameter.enumJoinType.Inner)
                .Joins(_Obras.TableName).Empresa_ven.JoinColumn = _Obras.ColumnNames.Empresa_obr
                .Joins(_Obras.TableName).Obra_Ven.JoinColumn = _Obras.ColumnNames.Cod_obr

                ' The parentheses group the date and type tests, so the optional filters added
                ' after CloseParenthesis apply to the group as a whole.
                .Query.OpenParenthesis()
                ' Only the calendar part of each argument is used. dataInicio becomes 00:00:00 of
                ' its day and dataFim becomes 23:59:59 of its day, whatever time the caller
                ' passed.
                .Where.DataCad_Ven.BetweenBeginValue = New Date(dataInicio.Year, dataInicio.Month, dataInicio.Day, 0, 0, 0, 0)
                .Where.DataCad_Ven.BetweenEndValue = New Date(dataFim.Year, dataFim.Month, dataFim.Day, 23, 59, 59, 0)
                .Where.DataCad_Ven.Operator = WhereParameter.Operand._Between
                objVendaHist.Where.DataMnt_vhist.BetweenBeginValue = New Date(dataInicio.Year, dataInicio.Month, dataInicio.Day, 0, 0, 0, 0)
                objVendaHist.Where.DataMnt_vhist.BetweenEndValue = New Date(dataFim.Year, dataFim.Month, dataFim.Day, 23, 59, 59, 0)
                objVendaHist.Where.DataMnt_vhist.Operator = WhereParameter.Operand._Between
                ' The Or conjunction admits a sale when either its registration date or its
                ' history maintenance date lies in the range.
                objVendaHist.Where.DataMnt_vhist.Conjuction = WhereParameter.Conj._Or
                .Query.AddWhereParemeter(objVendaHist.Where.DataMnt_vhist)
                ' This adds TipoMnt_vhist <> 8 to the group. The joined history holds only types 2
                ' and 8, so this test admits only type 2 entries.
                objVendaHist.Where.TipoMnt_vhist.Value = 8
                objVendaHist.Where.TipoMnt_vhist.Operator = WhereParameter.Operand.NotEqual
                .Query.AddWhereParemeter(objVendaHist.Where.TipoMnt_vhist)

                .Query.CloseParenthesis()

                ' statusVenda is sent as one Int-typed value. It is not split into a list as in
                ' ConsultarContratosAlteradosPeriodo.
                If statusVenda <> "" Then .Query.AddWhereParemeter(WhereParameter.Conj._And, "Status_ven", SqlDbType.Int, WhereParameter.Operand.Equal, statusVenda)
                ' codigoEmpresa defaults to Nothing, which is 0 for Short. The company filter is
                ' therefore off by default and also off for negative codes; the other report
                ' functions use the same test.
                If codigoEmpresa > 0 Then .Query.AddWhereParemeter(WhereParameter.Conj._And, "Empresa_ven", SqlDbType.Int, WhereParameter.Operand.Equal, codigoEmpresa)
                If codigoObra <> "" Then .Query.AddWhereParemeter(WhereParameter.Conj._And, "Obra_ven", SqlDbType.VarChar, WhereParameter.Operand.Equal, codigoObra)
                .Query.Load("AND")
            End With
        Catch ex As Exception
            Throw
        End Try

        ' On an exception nothing is returned, because the error propagates from the Catch block.
        Return objVendas
    End Function

    ''' <summary>
    ''' Lists open and paid-off sales whose history has an entry of type 0, 1, 2, 4, 5 or 6
    ''' maintained in the period. It returns one row per matching history group and sold item.
    ''' </summary>
    Public Function ConsultarContratosAlteradosPeriodo(ByVal dataInicio As DateTime, ByVal dataFim As DateTime, Optional ByVal statusVenda As String = "", Optional ByVal codigoEmpresa As Short = Nothing, Optional codigoObra As String = "") As Talledex.UAU.DAL.UAUrecordset
        Dim rstVendas As New Talledex.UAU.DAL.UAUrecordset
        Dim objVendas As New Repositorio.Vendas

        Try

            Dim sql As String
            ' Both unions add the paid-off tables to the open ones; UNION drops rows identical in
            ' every column, so a sale with the same values in both tables appears once. The bounds
            ' are sent as month/day/year with no time, so the server must read that order, and the
            ' range ends just before midnight at the start of the day after dataFim.
            sql = "SELECT [Num_Ven], [Empresa_ven], [Desc_emp], [Cliente_Ven], [Obra_Ven], [Descr_obr], [Produto_Itv], [CodPerson_Itv],
                            [Descricao_psc], [Ender_obr], [Setor_obr], [Cep_obr], [Cid_obr], [Uf_obr], [Data_Ven], [ValorTot_Ven],
                            [Acrescimo_Ven], [Desconto_Ven], [Status_Ven], [VendaHist].[DataMnt_vhist]
                    FROM(SELECT [Num_ven], [Empresa_ven], [Cliente_Ven], [Obra_Ven], [Data_Ven], [Valortot_ven], [Acrescimo_Ven], [Desconto_Ven], [Status_Ven]  FROM vendas
                            UNION
                                SELECT [Num_VRec], [Empresa_vrec], [Cliente_Vrec], [Obra_Vrec], [Data_Vrec], [Valortot_vrec], [Acrescimo_Vrec], [Desconto_Vrec], [Status_Vrec] FROM VendasRecebidas  
                    ) AS Vendas
                            INNER Join(
                                    SELECT MAX(vendaHist.Num_vhist)[num_vhist], Empresa_vhist, Obra_vhist, NumVend_vhist, DataMnt_vhist, TipoMnt_vhist
                                    From vendahist
                                    Where TipoMnt_vhist In (0, 1, 2, 4, 5, 6)
                                    GROUP BY
                                            Empresa_vhist, Obra_vhist, NumVend_vhist, DataMnt_vhist, TipoMnt_vhist
                                )                   AS [VendaHist]
                                On  [Vendas].[Empresa_ven] = [VendaHist].[Empresa_vhist]
                                And [Vendas].[Obra_Ven] = [VendaHist].[Obra_vhist]
                                And [Vendas].[Num_Ven] = [VendaHist].[NumVend_vhist]
                            INNER Join(SELECT [Empresa_itv], [Obra_Itv], [NumVend_Itv], [Produto_Itv], [CodPerson_Itv] FROM ItensVenda
                                        UNION
                                    SELECT [Empresa_itr], [Obra_Itr], [NumVend_Itr], [Produto_Itr], [CodPerson_Itr] FROM ItensRecebidas) As [ItensVenda]
                                On  [Vendas].[Empresa_ven] = [ItensVenda].[Empresa_itv]
                                And [Vendas].[Obra_Ven] = [ItensVenda].[Obra_Itv]
                                And [Vendas].[Num_Ven] = [ItensVenda].[NumVend_Itv]
                            INNER Join [PrdSrv]      AS [PrdSrv]
                                On  [ItensVenda].[Produto_Itv] = [PrdSrv].[NumProd_psc]
                            INNER Join [Empresas]    AS [Empresas]
                                On  [Vendas].[Empresa_ven] = [Empresas].[Codigo_emp]
                            INNER Join [Obras]       AS [Obras]
                                On  [Vendas].[Empresa_ven] = [Obras].[Empresa_obr]
                                And [Vendas].[Obra_Ven] = [Obras].[Cod_obr]
                    WHERE([VendaHist].[DataMnt_vhist] >= '" & Format(dataInicio, "MM/dd/yyyy") & "' And [VendaHist].[DataMnt_vhist] < '" & Format(dataFim.AddDays(1), "MM/dd/yyyy") & "' ) "
            ' The status list goes through ListaInteirosSql, so "0, 1" becomes IN (0, 1). Any
            ' piece that is not an integer throws a FormatException before the query runs.
            If statusVenda <> "" Then
                sql = sql & " And Status_ven IN (" & ListaInteirosSql(statusVenda) & ") "
            End If
            If codigoEmpresa > 0 Then
                ' codigoEmpresa is a Short and is appended as its number, so it needs no quoting.
                sql = sql & " And Empresa_ven = " & codigoEmpresa & " "
            End If
            If codigoObra <> "" Then
                ' Doubling each single quote keeps the work code inside its literal. For example,
                ' O'B is sent as 'O''B'.
                sql = sql & " And Obra_ven = '" & Replace(codigoObra, "'", "''") & "' "
            End If

            ' The filters name Status_ven, Empresa_ven and Obra_ven. The derived table Vendas
            ' takes these names from the first branch of its UNION, so they also match rows from
            ' VendasRecebidas.
            rstVendas = objVendas.LoadSqlRecordset(sql)

        Catch ex As Exception
            Throw
        End Try

        Return rstVendas

    End Function

    ''' <summary>
    ''' Turns comma-separated integer text into SQL list text. Each piece is trimmed, parsed with
    ''' the invariant culture allowing only a leading sign, and written back out, so " +5, -3,2"
    ''' becomes "5, -3, 2". An empty piece, such as one after a trailing comma, or any other
    ''' character throws a FormatException. A value beyond the Integer range throws an
    ''' OverflowException.
    ''' </summary>
    Private Shared Function ListaInteirosSql(ByVal valores As String) As String
        Dim itens As New System.Collections.Generic.List(Of String)
        For Each item As String In valores.Split(","c)
            itens.Add(Integer.Parse(item.Trim(), Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(", ", itens)
    End Function

    ''' <summary>
    ''' Lists paid-off sales (status 3 in VendasRecebidas) whose last receipt date falls in the
    ''' period, one row per sold item. There is no status parameter because the status is fixed.
    ''' </summary>
    Public Function ConsultarContratosQuitadosPeriodo(ByVal dataInicio As DateTime, ByVal dataFim As DateTime, Optional ByVal codigoEmpresa As Short = Nothing, Optional codigoObra As String = "") As Talledex.UAU.DAL.UAUrecordset
        Dim rstVendas As New Talledex.UAU.DAL.UAUrecordset
        Dim objVendas As New Repositorio.Vendas

        Try
            Dim sql As String
            ' The derived table ParcRec gives each sale its latest Data_Rec. The period test uses
            ' BETWEEN on plain dates, which is inclusive at both ends, unlike the half-open range
            ' in ConsultarContratosAlteradosPeriodo.
            sql = "SELECT [Num_VRec], [Empresa_vrec], [Desc_emp], [Cliente_vrec], [Obra_vrec], [Descr_obr],
                       [Produto_Itr], [CodPerson_Itr], [Descricao_psc], [Ender_obr], [Setor_obr],
                       [Cep_obr], [Cid_obr], [Uf_obr], [Data_vrec], [ValorTot_vrec], [Acrescimo_vrec],
                       [Desconto_vrec], [Status_vrec]
                       FROM   vendasRecebidas        AS vr
                       INNER JOIN (
                                SELECT DISTINCT MAX(recebidas.Data_Rec) AS dataUltimoRec,
                                       Empresa_rec,
                                       Numvend_rec,
                                       Obra_Rec
                                FROM   recebidas
                                GROUP BY
                                       Empresa_rec,
                                       Numvend_rec,
                                       Obra_Rec
                            )                 AS ParcRec
                            ON  ParcRec.Empresa_rec = vr.Empresa_vrec
                            AND ParcRec.Numvend_rec = vr.Num_VRec
                            AND ParcRec.Obra_Rec = vr.Obra_VRec
                       INNER JOIN ItensRecebidas
                            ON  [Empresa_vrec] = ItensRecebidas.[Empresa_itr]
                            AND [Obra_Vrec] = ItensRecebidas.[Obra_Itr]
                            AND [Num_Vrec] = ItensRecebidas.[NumVend_Itr]
                       INNER JOIN [PrdSrv]    AS [PrdSrv]
                            ON  ItensRecebidas.[Produto_Itr] = [PrdSrv].[NumProd_psc]
                       INNER JOIN [Empresas]  AS [Empresas]
                            ON  [Empresa_vrec] = [Empresas].[Codigo_emp]
                       INNER JOIN [Obras]     AS [Obras]
                            ON  [Empresa_vrec] = [Obras].[Empresa_obr]
                            AND [Obra_Vrec] = [Obras].[Cod_obr]
                WHERE  vr.Status_VRec = 3 AND ParcRec.dataUltimoRec BETWEEN '" & Format(dataInicio, "MM/dd/yyyy") & "' And  '" & Format(dataFim, "MM/dd/yyyy") & "'"

            ' The filters use the _vrec column names because this query reads only paid-off sales
            ' and their items.
            If codigoEmpresa > 0 Then
                sql = sql & " And Empresa_vrec = " & codigoEmpresa & " "
            End If

            If codigoObra <> "" Then
                sql = sql & " And Obra_vrec = '" & Replace(codigoObra, "'", "''") & "' "
            End If

            rstVendas = objVendas.LoadSqlRecordset(sql)

        Catch ex As Exception
            Throw
        End Try

        Return rstVendas
    End Function

    ''' <summary>
    ''' Counts one sale's installments across paid (Recebidas) and open (ContasReceber) records and
    ''' reports the smallest due day of the month among them.
    ''' </summary>
    Public Function ConsultarParcelasContratosPeriodo(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer) As Talledex.UAU.DAL.UAUrecordset
        Dim objRecebidas As New Repositorio.Recebidas
        Dim rstParcelas As New Talledex.UAU.DAL.UAUrecordset

        Dim sql As New System.Text.StringBuilder

        Try

            ' Without GROUP BY, the aggregates always return exactly one row. For a sale with no
            ' installments, QtdeParc is 0 and DiaVenc is NULL. Paid rows due on day 10 plus open
            ' rows due on day 5 give DiaVenc 5.
            sql.Append(" Select COUNT(numparc_rec) As QtdeParc, MIN(diaVenc) As DiaVenc FROM (  ")
            sql.Append(" Select ")
            sql.Append("Empresa_rec, ")
            sql.Append("Obra_Rec, ")
            sql.Append("NumVend_Rec, ")
            sql.Append("Tipo_Rec, ")
            sql.Append("NumParc_Rec, ")
            sql.Append("NumParcGer_Rec, ")
            ' UNION drops rows equal in all seven columns, so an installment stored with identical
            ' values in both tables is counted once. The day of the month is one of those columns,
            ' so the same installment with two different due days counts twice.
            sql.Append(" DAY( DataVenci_Rec) As diaVenc ")
            sql.Append(" FROM Recebidas ")
            sql.Append("  UNION ")
            sql.Append(" Select ")
            sql.Append("Empresa_prc, ")
            sql.Append("Obra_Prc, ")
            sql.Append("NumVend_prc, ")
            sql.Append("Tipo_Prc, ")
            sql.Append("NumParc_Prc, ")
            sql.Append("NumParcGer_Prc, ")
            sql.Append(" DAY( Data_Prc) As diaVenc ")
            sql.Append(" FROM ContasReceber ) As Parcelas ")
            sql.Append(" WHERE ")
            ' The outer WHERE uses the first branch's names, which the derived table Parcelas
            ' applies to both branches. empresa and venda are integers appended as text, and the
            ' work code has its quotes doubled.
            sql.Append(" Empresa_Rec =  " & empresa & " ")
            sql.Append(" And Obra_Rec =  '" & Replace(obra, "'", "''") & "' ")
            sql.Append(" AND NumVend_Rec =  " & venda & " ")

            ' The SQL is run through the Recebidas repository object, while the report methods
            ' above run theirs through Vendas.
            rstParcelas = objRecebidas.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception

            Throw ex
        End Try

        Return rstParcelas

    End Function

End Class
