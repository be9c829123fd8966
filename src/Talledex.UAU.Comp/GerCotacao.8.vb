' Queries quotation data for the planning and purchasing flow. The first two methods share one SQL
' pattern: ItemPedSI order items are joined to quotation rows in ItensCot_Temp and Insumos, and
' each quantity is split into five buckets by comparing its planning month with a reference month.
' One overload sums the buckets in memory for a single planned input; the other lets SQL compute
' them for a whole list of planned items. The remaining methods load Cotacao, CotacaoForn and
' CotacaoGeral repository objects by key, by filters or by raw SQL, and hand them back. Every
' method builds its own StringBuilder and repository object and rethrows any exception, so calls
' share no state and can run in any order.
Option Strict Off
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports System.Text
Imports Vbl = Microsoft.VisualBasic




Partial Public Class GerCotacao

    ''' <summary>
    ''' Returns five running totals for one planned input and PL month: index 0 is earlier months, 1
    ''' later, 2 the same month, 3 earlier or same, 4 later or same. Indexes 3 and 4 overlap the
    ''' others, so 3 always equals 0 plus 2 and 4 equals 1 plus 2. With blnApenasTipoMedicao set,
    ''' only order items whose month has an InsumoMes row with Tpagto_insm = 1 are counted. When no
    ''' rows match, all five totals stay zero.
    ''' </summary>
    Public Function BuscarQtdesEmCotacaoPorInsumoPL(ByVal Empresa_temp As Short, ByVal Obra_temp As String, ByVal PlMes_temp As String, _
                                           ByVal Servico_temp As String, ByVal InsVinc_temp As String, ByVal Item_temp As String, _
                                           ByVal Contrato_temp As Integer, ByVal Produto_temp As Integer, Optional blnApenasTipoMedicao As Boolean = False) As Decimal()

        Try
            Dim strSQL As New StringBuilder

            'Configura a data sem hora
            PlMes_temp = Format(DateTime.Parse(PlMes_temp), "MM/dd/yyyy")

            ' PlMes_temp has been reformatted as month/day/year text, and that text is embedded as
            ' a literal in every CASE. The month comparisons therefore run in SQL against
            ' PlMes_pedsi, not in .NET.
            strSQL.AppendLine("SELECT ")
            ' Each CASE returns the row's quantity in its bucket and 0 otherwise. A row whose
            ' month equals the reference counts in buckets MesIgual, MesMenorOuIgual and
            ' MesMaiorOuIgual at the same time.
            strSQL.AppendLine(String.Format("CASE WHEN ItemPedSI.PlMes_pedsi < '{0}' THEN ISNULL(Qtde_pedsi, 0) ELSE 0 END AS 'Qtde_pedsi_MesMenor',", PlMes_temp))
            strSQL.AppendLine(String.Format("CASE WHEN ItemPedSI.PlMes_pedsi > '{0}' THEN ISNULL(Qtde_pedsi, 0) ELSE 0 END AS 'Qtde_pedsi_MesMaior',", PlMes_temp))
            strSQL.AppendLine(String.Format("CASE WHEN ItemPedSI.PlMes_pedsi = '{0}' THEN ISNULL(Qtde_pedsi, 0) ELSE 0 END AS 'Qtde_pedsi_MesIgual',", PlMes_temp))
            strSQL.AppendLine(String.Format("CASE WHEN ItemPedSI.PlMes_pedsi <= '{0}' THEN ISNULL(Qtde_pedsi, 0) ELSE 0 END AS 'Qtde_pedsi_MesMenorOuIgual',", PlMes_temp))
            strSQL.AppendLine(String.Format("CASE WHEN ItemPedSI.PlMes_pedsi >= '{0}' THEN ISNULL(Qtde_pedsi, 0) ELSE 0 END AS 'Qtde_pedsi_MesMaiorOuIgual',", PlMes_temp))
            ' The ISNULL defaults matter because ConversaoUnid is left-joined. Without a
            ' conversion row the factor becomes 1 and both units become '', so the unit comparison
            ' in the loop below never meets a null.
            strSQL.AppendLine("ISNULL(Fator_cu, 1) AS Fator_cu,")
            strSQL.AppendLine("ISNULL(Unid_temp, '') AS Unid_temp,")
            strSQL.AppendLine("ISNULL(UnidPL_cu, '') AS UnidPL_cu")
            strSQL.AppendLine("FROM ItemPedSI")
            strSQL.AppendLine("INNER JOIN ItensCot_Temp")
            strSQL.AppendLine("ON ItemPedSI.Empresa_pedsi = ItensCot_temp.Empresa_temp")
            strSQL.AppendLine("AND ItemPedSI.Obra_pedsi = ItensCot_temp.Obra_temp")
            strSQL.AppendLine("AND ItemPedSI.Insumo_pedsi = ItensCot_temp.Insumo_temp")
            strSQL.AppendLine("AND ItemPedSI.NumPedido_pedsi = ItensCot_temp.NumPedido_temp")
            strSQL.AppendLine("AND ItemPedSI.ItemPed_pedsi = ItensCot_temp.ItemPed_temp")
            strSQL.AppendLine("INNER JOIN Insumos")
            strSQL.AppendLine("ON ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins")
            strSQL.AppendLine("AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins")
            strSQL.AppendLine("AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins")
            ' This LEFT JOIN keeps order items that have no conversion from the input's own unit
            ' to the quotation item's unit. Those quantities are then summed unconverted.
            strSQL.AppendLine("LEFT JOIN ConversaoUnid")
            strSQL.AppendLine("ON ConversaoUnid.UnidConvertida_cu = Insumos.Unid_ins")
            strSQL.AppendLine("AND ConversaoUnid.UnidPL_cu = ItensCot_temp.Unid_temp")
            'Inclui a tabela InsumoMes caso seja medição.
            If blnApenasTipoMedicao Then
                ' The month is part of this join, so only order items whose own PL month has an
                ' InsumoMes record for the linked input survive. Because it is an INNER JOIN,
                ' items without such a record are dropped.
                strSQL.AppendLine("INNER JOIN InsumoMes")
                strSQL.AppendLine("ON ItemPedSI.Empresa_pedsi = InsumoMes.Empresa_insm")
                strSQL.AppendLine("AND ItemPedSI.Obra_pedsi = InsumoMes.Obra_insm")
                strSQL.AppendLine("AND ItemPedSI.InsVinc_pedsi = InsumoMes.CodIns_insm")
                strSQL.AppendLine("AND ItemPedSI.PLMes_pedsi = InsumoMes.Mes_insm")
            End If
            ' Text values have their single quotes doubled before being embedded. Numeric keys go
            ' in as formatted numbers.
            strSQL.AppendLine(String.Format("WHERE Empresa_temp = {0}", Empresa_temp))
            strSQL.AppendLine(String.Format("AND Obra_temp      = '{0}'", Replace(Obra_temp, "'", "''")))
            strSQL.AppendLine("AND Excluido_temp   = 0")
            strSQL.AppendLine("AND Estagio_temp    <> 5")
            strSQL.AppendLine(String.Format("AND InsVinc_pedsi  = '{0}'", Replace(InsVinc_temp, "'", "''")))
            strSQL.AppendLine(String.Format("AND Servico_pedsi  = '{0}'", Replace(Servico_temp, "'", "''")))
            strSQL.AppendLine(String.Format("AND Item_pedsi     = '{0}'", Replace(Item_temp, "'", "''")))
            strSQL.AppendLine(String.Format("AND Contrato_pedsi = {0}", Contrato_temp))
            strSQL.AppendLine(String.Format("AND Produto_pedsi  = {0}", Produto_temp))
            ' Only inputs with G1G2_ins = 1 are counted, in both modes.
            strSQL.AppendLine("AND G1G2_ins        = 1")
            'Upa-50.Ética de fornecimento e pagamento discriminada por itens de pl
            If blnApenasTipoMedicao Then
                ' This filter is only valid when the InsumoMes join above was added, which is why
                ' both depend on the same flag.
                strSQL.AppendLine("AND InsumoMes.Tpagto_insm = 1")
            End If
            ' The order item key, the month, the quantity and the units are all grouped. Duplicate
            ' rows produced by the joins, such as several matching ItensCot_Temp rows for one
            ' order item, therefore collapse to a single row, and each order item's quantity is
            ' counted once per distinct unit pair.
            strSQL.AppendLine("GROUP BY ItemPedSI.PlMes_pedsi, ItemPedSI.Empresa_pedsi, ItemPedSI.Obra_pedsi, ItemPedSI.Insumo_pedsi, ItemPedSI.NumPedido_pedsi, ItemPedSI.ItemPed_pedsi, UnidPL_cu, Unid_temp, Qtde_pedsi, ISNULL(Fator_cu, 1)")

            ' The raw SQL fills the repository's default view, which is then walked row by row
            ' with GetColumn.
            Dim dr As New Repositorio.ItensCot_temp()
            dr.loadDefaultView(strSQL.ToString)

            ' An upper bound of 4 gives five Decimal elements, all starting at zero.
            Dim dcmQtdes(4) As Decimal
            Do While Not dr.DefaultView.EOF
                ' The factor is applied only when the conversion's PL unit equals the quotation
                ' item's unit. For example, a quantity of 10 with Fator_cu 2.5 adds 25 to each
                ' bucket it falls in; without a matching conversion it adds 10. Option Strict Off
                ' lets these Object values be compared directly with =.
                If dr.GetColumn("UnidPL_cu") = dr.GetColumn("Unid_temp") Then
                    dcmQtdes(0) += Convert.ToDecimal(dr.GetColumn("Qtde_pedsi_MesMenor")) * Convert.ToDecimal(dr.GetColumn("Fator_cu"))
                    dcmQtdes(1) += Convert.ToDecimal(dr.GetColumn("Qtde_pedsi_MesMaior")) * Convert.ToDecimal(dr.GetColumn("Fator_cu"))
                    dcmQtdes(2) += Convert.ToDecimal(dr.GetColumn("Qtde_pedsi_MesIgual")) * Convert.ToDecimal(dr.GetColumn("Fator_cu"))
                    dcmQtdes(3) += Convert.ToDecimal(dr.GetColumn("Qtde_pedsi_MesMenorOuIgual")) * Convert.ToDecimal(dr.GetColumn("Fator_cu"))
                    dcmQtdes(4) += Convert.ToDecimal(dr.GetColumn("Qtde_pedsi_MesMaiorOuIgual")) * Convert.ToDecimal(dr.GetColumn("Fator_cu"))
                Else
                    dcmQtdes(0) += Convert.ToDecimal(dr.GetColumn("Qtde_pedsi_MesMenor"))
                    dcmQtdes(1) += Convert.ToDecimal(dr.GetColumn("Qtde_pedsi_MesMaior"))
                    dcmQtdes(2) += Convert.ToDecimal(dr.GetColumn("Qtde_pedsi_MesIgual"))
                    dcmQtdes(3) += Convert.ToDecimal(dr.GetColumn("Qtde_pedsi_MesMenorOuIgual"))
                    dcmQtdes(4) += Convert.ToDecimal(dr.GetColumn("Qtde_pedsi_MesMaiorOuIgual"))
                End If
                ' Without MoveNext, EOF would never become true and the loop would not end.
                dr.DefaultView.MoveNext()
            Loop

            Return dcmQtdes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca as quantidades em cotações já emitidas
    ''' </summary>
    ''' <returns>Retorna as quantidades com base no campo Mes_cins( MesMenor, MesMaior, MesIgual, MesMenorOuIgual, MesMaiorOuIgual )</returns>
    Public Function BuscarQtdesEmCotacaoPorInsumoPL(ByVal listaInsumosPlan As List(Of Planejamento)) As Repositorio.ItemPedSI
        ' Empresa keeps its default of 0 and Obra stays "" when the list is empty, so the query
        ' then filters on those values.
        Dim strSQL As StringBuilder
        Dim Empresa As Short
        Try
            Dim itensPedido As New Repositorio.ItemPedSI
            strSQL = New StringBuilder
            Dim Obra As String = ""

            ' Empresa and Obra come from the first planned item only, so the WHERE clause assumes
            ' every item in the list belongs to the same company and job.
            If listaInsumosPlan.Count <> 0 Then
                Empresa = CShort(listaInsumosPlan.First.Empresa)
                Obra = listaInsumosPlan.First.Obra
            End If

            ' Works like the single-input overload, but for a list: placeholder {0} receives the
            ' planned item keys built by MontarStringItensConcatenados, joined by ';', and
            ' Fn_SplitForTable turns them into rows. These rows are matched against CompIns by
            ' concatenating Empresa|Obra|Prod|Contrato|Item|Comp|Ins|Mes, with Mes_cins converted
            ' in style 103 (day/month/year), so the generated keys must use exactly that layout.
            ' The inner query buckets each order item against that item's Mes_cins and collapses
            ' join duplicates. The outer query sums per planned item, but its GROUP BY also
            ' includes Qtde_pedsi and both units, so one planned item can produce several rows.
            strSQL.Append(String.Format(" SELECT Empresa_pedsi
                                ,Obra_pedsi
                                ,Qtde_pedsi
                                ,Mes_cins
                                ,Produto_pedsi
                                ,Contrato_pedsi
                                ,Item_pedsi
                                ,Servico_pedsi
                                ,InsVinc_pedsi
                                ,CASE
		                            WHEN Unid_temp = Tabela.UnidPL_cu THEN SUM(Qtde_pedsi_MesMenor * Tabela.Fator_cu)
		                            ELSE SUM(Qtde_pedsi_MesMenor)
	                            END AS Qtde_pedsi_MesMenor
                                ,CASE
		                            WHEN Unid_temp = Tabela.UnidPL_cu THEN SUM(Qtde_pedsi_MesMaior * Tabela.Fator_cu)
		                            ELSE SUM(Qtde_pedsi_MesMaior)
	                            END AS Qtde_pedsi_MesMaior
                                ,CASE
		                            WHEN Unid_temp = Tabela.UnidPL_cu THEN SUM(Qtde_pedsi_MesIgual * Tabela.Fator_cu)
		                            ELSE SUM(Qtde_pedsi_MesIgual)
	                            END AS Qtde_pedsi_MesIgual
                                ,CASE
		                            WHEN Unid_temp = Tabela.UnidPL_cu THEN SUM(Qtde_pedsi_MesMenorOuIgual * Tabela.Fator_cu)
		                            ELSE SUM(Qtde_pedsi_MesMenorOuIgual)
	                            END AS Qtde_pedsi_MesMenorOuIgual
                                ,CASE
		                            WHEN Unid_temp = Tabela.UnidPL_cu THEN SUM(Qtde_pedsi_MesMaiorOuIgual * Tabela.Fator_cu)
		                            ELSE SUM(Qtde_pedsi_MesMaiorOuIgual)
	                            END AS Qtde_pedsi_MesMaiorOuIgual
                            FROM (SELECT
		                            ItemPedSI.PlMes_pedsi
	                                ,ItemPedSI.Empresa_pedsi
	                                ,ItemPedSI.Obra_pedsi
	                                ,Qtde_pedsi
	                                ,CompIns.Mes_cins
	                                ,Produto_pedsi
	                                ,Contrato_pedsi
	                                ,Item_pedsi
	                                ,Servico_pedsi
	                                ,InsVinc_pedsi
	                                ,CASE
			                            WHEN ItemPedSI.PlMes_pedsi < CompIns.Mes_cins THEN ISNULL(Qtde_pedsi, 0)
			                            ELSE 0
		                            END AS Qtde_pedsi_MesMenor
	                                ,CASE
			                            WHEN ItemPedSI.PlMes_pedsi > CompIns.Mes_cins THEN ISNULL(Qtde_pedsi, 0)
			                            ELSE 0
		                            END AS Qtde_pedsi_MesMaior
	                                ,CASE
			                            WHEN ItemPedSI.PlMes_pedsi = CompIns.Mes_cins THEN ISNULL(Qtde_pedsi, 0)
			                            ELSE 0
		                            END AS Qtde_pedsi_MesIgual
	                                ,CASE
			                            WHEN ItemPedSI.PlMes_pedsi <= CompIns.Mes_cins THEN ISNULL(Qtde_pedsi, 0)
			                            ELSE 0
		                            END AS Qtde_pedsi_MesMenorOuIgual
	                                ,CASE
			                            WHEN ItemPedSI.PlMes_pedsi >= CompIns.Mes_cins THEN ISNULL(Qtde_pedsi, 0)
			                            ELSE 0
		                            END AS Qtde_pedsi_MesMaiorOuIgual
	                                ,ISNULL(Fator_cu, 1) AS Fator_cu
	                                ,ISNULL(Unid_temp, '') AS Unid_temp
	                                ,ISNULL(UnidPL_cu, '') AS UnidPL_cu
	                            FROM ItemPedSI
	                            INNER JOIN ItensCot_Temp
		                            ON ItemPedSI.Empresa_pedsi = ItensCot_temp.Empresa_temp
		                            AND ItemPedSI.Obra_pedsi = ItensCot_temp.Obra_temp
		                            AND ItemPedSI.Insumo_pedsi = ItensCot_temp.Insumo_temp
		                            AND ItemPedSI.NumPedido_pedsi = ItensCot_temp.NumPedido_temp
		                            AND ItemPedSI.ItemPed_pedsi = ItensCot_temp.ItemPed_temp
	                            INNER JOIN Insumos
		                            ON ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins
		                            AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins
		                            AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins
	                            LEFT JOIN ConversaoUnid
		                            ON ConversaoUnid.UnidConvertida_cu = Insumos.Unid_ins
		                            AND ConversaoUnid.UnidPL_cu = ItensCot_temp.Unid_temp
	                            INNER JOIN (SELECT
			                            CompIns.*
		                            FROM CompIns
		                            INNER JOIN Fn_SplitForTable('{0}', ';' ) AS lista
			                            ON CONVERT(VARCHAR, compins.Empresa_cins, 103) + '|' + compins.Obra_cins + '|' + CONVERT(VARCHAR, compins.Prod_cins, 103) + '|' + CONVERT(VARCHAR, compins.Contrato_cins, 103)
			                            + '|' + compins.Item_cins + '|' + compins.Comp_cins + '|' + compins.Ins_cins + '|' + CONVERT(VARCHAR, Mes_cins, 103) = lista.item) AS CompIns
		                            ON CompIns.Empresa_cins = Empresa_temp
		                            AND CompIns.Obra_cins = Obra_temp
		                            AND CompIns.Prod_cins = Produto_pedsi
		                            AND CompIns.Contrato_cins = Contrato_pedsi
		                            AND CompIns.Item_cins = Item_pedsi
		                            AND CompIns.Comp_cins = Servico_pedsi
		                            AND CompIns.Ins_cins = InsVinc_pedsi
	                            WHERE Empresa_temp = {1}
                                  AND Obra_temp = '{2}'
                                AND Excluido_temp = 0
	                            AND Estagio_temp <> 5
	                            AND G1G2_ins = 1
	                            GROUP BY ItemPedSI.PlMes_pedsi
			                            ,ItemPedSI.Empresa_pedsi
			                            ,ItemPedSI.Obra_pedsi
			                            ,Produto_pedsi
			                            ,Contrato_pedsi
			                            ,Item_pedsi
			                            ,Servico_pedsi
			                            ,InsVinc_pedsi
			                            ,UnidPL_cu
			                            ,Unid_temp
			                            ,Qtde_pedsi
			                            ,ISNULL(Fator_cu, 1)
			                            ,ItemPedSI.NumPedido_pedsi
			                            ,ItemPedSI.ItemPed_pedsi
			                            ,CompIns.Mes_cins) AS Tabela
                            GROUP BY Empresa_pedsi
		                            ,Obra_pedsi
		                            ,Qtde_pedsi
		                            ,Mes_cins
		                            ,Produto_pedsi
		                            ,Contrato_pedsi
		                            ,Item_pedsi
		                            ,Servico_pedsi
		                            ,InsVinc_pedsi
		                            ,Unid_temp
		                            ,UnidPL_cu", Replace(String.Join(";", New GerPlanejamento().MontarStringItensConcatenados(listaInsumosPlan, GerPlanejamento.enmTipoAltPl.insumo, True)), "'", "''"), Empresa, Replace(Obra, "'", "''")))

            ' Each row holds one planned item and Mes_cins with its five totals. Unlike the other
            ' overload, buckets are measured against each item's own Mes_cins. The factor is
            ' applied where Unid_temp and UnidPL_cu are equal.
            itensPedido.loadDefaultView(strSQL.ToString)

            ' The returned object holds the result rows in its default view. Callers read the
            ' Qtde_pedsi_Mes* columns per row, and there are no rows when no planned key matched.
            Return itensPedido
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' CShort narrows the company number, so a value outside the Short range raises an
    ''' OverflowException, which is rethrown. The object is returned whether or not a row was found,
    ''' so the caller must check for itself.
    ''' </summary>
    Public Function ConsultarCotacaoPorChave(ByVal intEmpresaCot As Integer, ByVal intNumCot As Integer) As Repositorio.Cotacao
        Try
            Dim cot As New Repositorio.Cotacao
            cot.LoadByPrimaryKey(CShort(intEmpresaCot), intNumCot)

            Return cot
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The key order is supplier, company, quotation. Company is narrowed to Short, as in
    ''' ConsultarCotacaoPorChave.
    ''' </summary>
    Public Function ConsultarCotacaoFornPorChave(ByVal fornecedor As Integer, ByVal empresa As Integer, ByVal cotacao As Integer) As Repositorio.CotacaoForn
        Try
            Dim cotForn As New Repositorio.CotacaoForn
            cotForn.LoadByPrimaryKey(fornecedor, CShort(empresa), cotacao)

            Return cotForn
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' No supplier is given, so this loads every supplier row for the quotation.
    ''' </summary>
    Public Function ConsultarCotacaoFornPorEmpresaECotacao(ByVal empresa As Integer, ByVal cotacao As Integer) As Repositorio.CotacaoForn
        Try
            Dim cotForn As New Repositorio.CotacaoForn
            With cotForn
                .Where.Empresa_cotForn.Value = empresa
                .Where.NumCot_cotForn.Value = cotacao
                .Query.Load()
            End With
            Return cotForn
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up the quotation number of a payment process in two places, Dados_Proc and
    ''' ContasPagas. UNION removes duplicates, and the result column takes the first SELECT's name,
    ''' numcot_proc, so that name works whichever table supplied the value. Only the first row is
    ''' read, and 0 is returned when neither table has a match.
    ''' </summary>
    Public Function ConsultarCotacaoPorProcessoPagamento(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As Integer
        Dim strSQL As New StringBuilder
        Dim cot As New Repositorio.Cotacao
        Dim numCot As Integer

        Try

            strSQL.Append(String.Format("SELECT DISTINCT numcot_proc
                          FROM Dados_Proc
                         WHERE Empresa_proc = {0} 
                           AND Obra_proc = '{1}' 
                           AND Num_Proc = {2}
                          UNION
                         SELECT numcot_pag 
                           FROM ContasPagas
                          WHERE Empresa_pag =  {3} 
                            AND Obraproc_Pag = '{4}' 
                            AND NumProc_Pag = {5} ", empresa, Replace(obra, "'", "''"), processo, empresa, Replace(obra, "'", "''"), processo))
            ' The quotation repository is used only as a carrier for the raw SQL result, not for
            ' its own table's columns.
            cot.loadDefaultView(strSQL.ToString)
            If cot.RowCount <> 0 Then
                ' The value passes through MetodosGerais.Dbl before CInt converts it to the
                ' returned Integer.
                numCot = CInt(MetodosGerais.Dbl(cot.GetColumn("numcot_proc")))
            End If

            Return numCot

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' When the general-quotation flag is set and its number is positive, the filter is only
    ''' NumCotG_cot, with no company condition. Otherwise empresa and numeroCotacao are passed as
    ''' text to IN conditions, so either may hold several values.
    ''' </summary>
    Public Function ConsultarCotacao(ByVal cotacaoGeral As Boolean, ByVal numeroCotacao As String, ByVal empresa As String, ByVal numeroCotacaoGeral As Integer) As Repositorio.Cotacao
        Dim ColCotacao As New Repositorio.Cotacao

        Try

            With ColCotacao

                ' All Cotacao columns are selected.
                .Query.AddResultExpression("Cotacao.*")

                If numeroCotacaoGeral > 0 And cotacaoGeral = True Then
                    .Where.NumCotG_cot.Value = numeroCotacaoGeral
                Else
                    .Where.Empresa_cot.Operator = WhereParameter.Operand.[In]
                    .Where.Empresa_cot.Value = empresa
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(Num_cot)", Data.SqlDbType.Int, WhereParameter.Operand.[In], numeroCotacao)
                End If

                .Query.Load()

            End With
            Return ColCotacao

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Returns the fields used by the quotation e-mail. In general mode, Num_CotG and
    ''' Descricao_CotG are aliased to Num_cot and Descricao_cot, so callers read the same column
    ''' names in both modes.
    ''' </summary>
    Public Function ConsultarCotacaoPadraoEmail(ByVal tipoCotacaoGeral As Boolean, ByVal numeroCotacao As String, ByVal empresa As String, ByVal numeroCotacaoGeral As Integer) As Repositorio.Cotacao
        Dim ColCotacao As New Repositorio.Cotacao

        Try

            With ColCotacao
                .Query.AddResultColumn("Cotador_cot")
                .Query.AddResultColumn("Empresa_cot")
                .Query.AddResultColumn("Desc_emp")
                If tipoCotacaoGeral = True Then
                    .Query.AddResultColumn("Num_CotG", "Num_cot")
                    .Query.AddResultColumn("Descricao_CotG", "Descricao_cot")
                Else
                    .Query.AddResultColumn("Num_cot")
                    .Query.AddResultColumn("Descricao_cot")
                End If

                ' The inner join to Empresas on Codigo_emp supplies Desc_emp. CotacaoGeral is
                ' left-joined, so quotations with no general quotation are still returned.
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").AddJoinCondition(.Joins("Cotacao"), Repositorio._Cotacao.Parameters.Empresa_cot, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"
                .Joins.Add("CotacaoGeral", DAL.JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("CotacaoGeral").AddJoinCondition(.Joins("Cotacao"), Repositorio._Cotacao.Parameters.NumCotG_cot, WhereParameter.Operand.Equal).JoinColumn = "Num_CotG"

                ' The number filter takes the general number only when the flag is set and the
                ' number is positive. Otherwise it uses Num_cot equality with the text value.
                If numeroCotacaoGeral > 0 And tipoCotacaoGeral = True Then
                    .Where.NumCotG_cot.Value = numeroCotacaoGeral
                Else
                    .Where.Num_cot.Value = numeroCotacao
                End If

                ' Unlike ConsultarCotacao, the company filter is applied in both branches.
                .Where.Empresa_cot.Value = empresa
                .Query.Load()

            End With

            Return ColCotacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' When the flag is false or the number is zero or negative, no filter is set and every
    ''' CotacaoGeral row is loaded.
    ''' </summary>
    Public Function ConsultarCotacaoGeral(ByVal cotacaoGeral As Boolean, ByVal numeroCotacaoGeral As Integer) As Repositorio.CotacaoGeral
        Dim ColCotacaoGeral As New Repositorio.CotacaoGeral

        Try

            With ColCotacaoGeral
                .Query.AddResultExpression("CotacaoGeral.*")
                If numeroCotacaoGeral > 0 And cotacaoGeral = True Then
                    .Where.Num_CotG.Value = numeroCotacaoGeral
                End If
                .Query.Load()
            End With
            Return ColCotacaoGeral
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
