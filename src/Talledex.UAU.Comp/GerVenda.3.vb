' Answers yes-or-no questions about a single sale, looks up its tax discounts, and builds one
' large report query over a list of works and a date range. TemTaxaAdm and TemCessaoDireito each
' send a SELECT keyed by company, work code and sale number, and turn whether a matching row
' exists into a Boolean. ConsultarVendaDescontoImposto runs a similar keyed query but returns the
' recordset itself. RetornarConsultaResumoVendasVGV runs nothing. It assembles and returns SQL
' text that merges current and received sales with their first history record, commissions, a
' dated price table and linked proposals, giving one row per sale item. The methods build SQL by
' concatenation, doubling single quotes in string arguments, and pass any exception on to the
' caller.
Imports Talledex.UAU.Config
Imports Talledex.UAU.Utils
Imports Talledex.UAU.ItensVenda
Imports Talledex.UAU.Tabelas
Imports Talledex.UAU.Contabilidade1
Imports Talledex.UAU.Pessoas
Imports Talledex.UAU.Cobranca
Imports Talledex.UAU.Estoque
Imports Talledex.UAU.Associacao
Imports Talledex.UAU.LogsSistemas
Imports Talledex.UAU.Financeiro
Imports Talledex.UAU.Obras.OrcamentoConstrutora
Imports Talledex.UAU.LogsAcessosRestritos
Imports Talledex.UAU.Contratos
Imports System.Text

Imports OrcamentoConstrutora = Talledex.UAU.Obras.OrcamentoConstrutora
Imports GestaoCallCenter = Talledex.UAU.SAC.GestaoCallCenter
Imports LayoutGenericoIntegracao = Talledex.UAU.Integracoes.LayoutGenericoIntegracao.Geracao

Partial Public Class GerVenda
#Region "destaque"
    ''' <summary>
    ''' Returns True when at least one unit in the sale, listed in either ItensVenda or
    ''' ItensRecebidas, has a PorcTaxaAdm_udt above zero in UnidadeDetalhe. Zero, negative or NULL
    ''' percentages all count as no fee, and a sale with no item rows returns False.
    ''' </summary>
    Public Function TemTaxaAdm(empresa As Short, obra As String, venda As Integer) As Boolean


        Dim strSQL As String
        ' Created per call; the only thing read from its ExecuteSql result is EOF.
        Dim objEntity As New DAL.SqlClientEntity

        Try
            ' The derived table stacks the product and CodPerson keys of the sale from both item
            ' tables, and UNION merges a unit that appears in both into one row. A UNION takes its
            ' column names from its first SELECT, so the outer join refers to Empresa_itv,
            ' Produto_Itv and CodPerson_Itv even for rows that came from ItensRecebidas. Replace
            ' doubles every quote, so a work code O'1 becomes 'O''1' inside the literal.
            strSQL = "SELECT PorcTaxaAdm_udt FROM (" & _
                        "   SELECT Empresa_itv, Produto_itv, CodPerson_itv" & _
                        "   FROM ItensVenda" & _
                        "   WHERE Empresa_itv = " & empresa & _
                        "      AND Obra_Itv = '" & Replace(obra, "'", "''") & "'" & _
                        "      AND NumVend_Itv = " & venda & _
                        "   UNION" & _
                        "   SELECT Empresa_itr, Produto_itr, CodPerson_itr" & _
                        "   FROM ItensRecebidas" & _
                        "   WHERE Empresa_itr = " & empresa & _
                        "      AND Obra_itr = '" & Replace(obra, "'", "''") & "'" & _
                        "      AND NumVend_Itr = " & venda & _
                        " )ItensVenda INNER JOIN UnidadeDetalhe" & _
                        "   ON ItensVenda.Empresa_itv = UnidadeDetalhe.Empresa_udt" & _
                        "   AND ItensVenda.Produto_Itv = UnidadeDetalhe.Prod_udt" & _
                        "   AND ItensVenda.CodPerson_Itv = UnidadeDetalhe.NumPer_udt" & _
                        " WHERE PorcTaxaAdm_udt > 0"

            ' EOF is True only for an empty result, so its negation is True as soon as one unit
            ' with a positive fee percentage exists; the percentage value itself is never read.
            TemTaxaAdm = objEntity.ExecuteSql(strSQL).EOF = False

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace; the Try
            ' block adds no handling of its own.
            Throw
        End Try

    End Function

#End Region
#Region "Cessão de Direito"
    ''' <summary>
    ''' Returns True only when the sale exists in Vendas and its DataCessao_Ven holds a value. A
    ''' NULL date and a missing sale both give False. VendasRecebidas is not consulted.
    ''' </summary>
    Public Function TemCessaoDireito(empresa As Short, obra As String, venda As Integer) As Boolean


        Dim strSQL As String
        ' Supplies LoadSqlRecordset for this lookup; only EOF and one field of the result are
        ' used.
        Dim oBusiness As New Repositorio.Vendas
        Dim rs As UAUADODB.Recordset

        Try
            ' Reads only the cession date column for the one sale identified by company, work and
            ' number, with obra quote-doubled as in TemTaxaAdm.
            strSQL = "SELECT DataCessao_Ven" & _
                     " FROM Vendas" & _
                     " WHERE Empresa_Ven = " & empresa & _
                     " AND Obra_Ven = '" & Replace(obra, "'", "''") & "'" & _
                     " AND Num_Ven = " & venda

            rs = oBusiness.LoadSqlRecordset(strSQL)

            ' AndAlso short-circuits, so Fields is read only when a row exists; on an empty
            ' recordset the EOF test alone decides and control reaches Return False. IsDBNull
            ' separates a stored NULL from a real date.
            If Not rs.EOF AndAlso Not IsDBNull(rs.Fields("DataCessao_Ven").Value) Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "Proposta"

    ''' <summary>
    ''' Builds and returns, without running it, the SQL for the VGV sales summary over the works
    ''' listed in obras and sale dates from dataInicio to dataFim, both ends included by BETWEEN.
    ''' Each result row is one sale item with its sale, unit, client, commission, price table, first
    ''' history and proposal data. When preencheTabTemp is True, the text stops after the WHERE
    ''' clause with no ORDER BY.
    ''' </summary>
    Public Function RetornarConsultaResumoVendasVGV(obras As String, dataInicio As Date, dataFim As Date, Optional preencheTabTemp As Boolean = False) As String

        ' AppendLine ends every fragment with a line break, which also keeps SQL tokens from
        ' adjacent fragments apart.
        Dim sqlString As New StringBuilder

        Try

            ' DataAgora is the server's current date written as day number, Portuguese month name
            ' and year, followed by the time in style 8 (hh:mi:ss). It uses GETDATE, so it follows
            ' the database server clock, not the client's.
            sqlString.AppendLine("SELECT CAST(DAY(GETDATE()) AS VARCHAR) +")
            sqlString.AppendLine("       Case MONTH(GETDATE())                                                                                                                ")
            sqlString.AppendLine("            When 1 Then ' de janeiro de '                                                                                                   ")
            sqlString.AppendLine("            WHEN 2 THEN ' de fevereiro de '                                                                                                 ")
            sqlString.AppendLine("            WHEN 3 THEN ' de março de '                                                                                                     ")
            sqlString.AppendLine("            WHEN 4 THEN ' de abril de '                                                                                                     ")
            sqlString.AppendLine("            WHEN 5 THEN ' de maio de '                                                                                                      ")
            sqlString.AppendLine("           WHEN 6 THEN ' de junho de '                                                                                                      ")
            sqlString.AppendLine("            WHEN 7 THEN ' de julho de '                                                                                                     ")
            sqlString.AppendLine("            WHEN 8 THEN ' de agosto de '                                                                                                    ")
            sqlString.AppendLine("            WHEN 9 THEN ' de setembro de '                                                                                                  ")
            sqlString.AppendLine("            WHEN 10 THEN ' de outubro de '                                                                                                  ")
            sqlString.AppendLine("            WHEN 11 THEN ' de novembro de '                                                                                                 ")
            sqlString.AppendLine("            WHEN 12 THEN ' de dezembro de '                                                                                                 ")
            sqlString.AppendLine("       END +                                                                                                                                ")
            sqlString.AppendLine("       CAST(YEAR(GETDATE()) AS VARCHAR) + ' ' +                                                                                             ")
            sqlString.AppendLine("       CONVERT(VARCHAR, GETDATE(), 8)    AS DataAgora,                                                                                      ")
            ' The report bounds are echoed as columns by casting the same FormatarDataBD output
            ' that the WHERE clauses below compare against, so the row shows exactly the range
            ' that was filtered.
            sqlString.AppendLine(String.Format("       CAST({0} AS DATETIME)   AS DataIni,                                                                                         ", FormatarDataBD(dataInicio, False)))
            sqlString.AppendLine(String.Format("       CAST({0} AS DATETIME)  AS DataFim,                                                                                          ", FormatarDataBD(dataFim, False)))

            ' Company and work codes come from the merged sale rows; the name columns come from
            ' the Empresas and Obras joins further down.
            sqlString.AppendLine("       DadosVendasItens.Empresa_ven,                                                                                                        ")
            sqlString.AppendLine("       Empresas.Desc_emp                 AS NomeEmpresa,                                                                                    ")
            sqlString.AppendLine("       DadosVendasItens.Obra_Ven,                                                                                                           ")
            sqlString.AppendLine("       Obra_Ven + ' - ' + Obras.descr_obr                 AS Nome_Obra,                                                                                      ")
            ' VD_PR is just the last two characters of the work code.
            sqlString.AppendLine("       RIGHT(DadosVendasItens.Obra_Ven, 2) AS VD_PR,                                                                                        ")
            sqlString.AppendLine("       DadosVendasItens.Num_Ven,                                                                                                            ")
            sqlString.AppendLine("       DadosVendasItens.Status_Ven,                                                                                                         ")
            sqlString.AppendLine("       DadosVendasItens.[STATUS],                                                                                                           ")
            sqlString.AppendLine("       DadosVendasItens.Cliente_Ven,                                                                                                        ")
            ' Keeps only the first 30 characters of the client name.
            sqlString.AppendLine("       SUBSTRING(Pessoas.nome_pes, 1, 30)                  AS NomeCliente,                                                                                    ")
            sqlString.AppendLine("       DadosVendasItens.ValorTot_Ven,                                                                                                       ")
            sqlString.AppendLine("       DadosVendasItens.Acrescimo_Ven,                                                                                                      ")
            sqlString.AppendLine("       DadosVendasItens.Desconto_Ven,                                                                                                       ")
            sqlString.AppendLine("       DadosVendasItens.Data_Ven,                                                                                                           ")
            ' Style 103 renders dd/mm/yyyy, and keeping the rightmost seven characters leaves
            ' mm/yyyy. The registration date gets the same treatment two columns below.
            sqlString.AppendLine("       RIGHT(CONVERT(VARCHAR, DadosVendasItens.Data_Ven, 103), 7) AS MesAnoData_ven,                                                        ")
            sqlString.AppendLine("       DadosVendasItens.DataCad_Ven      AS DataCadVenda,                                                                                   ")
            sqlString.AppendLine("       RIGHT(CONVERT(VARCHAR, DadosVendasItens.DataCad_Ven, 103), 7) AS MesAnoDataCadVenda,                                                 ")
            sqlString.AppendLine("       DadosVendasItens.Produto_Itv,                                                                                                        ")
            sqlString.AppendLine("       DadosVendasItens.CodPerson_Itv,                                                                                                      ")
            ' Unit identifier, quantity and ideal fraction come from the UnidadePer row matched on
            ' company, product and CodPerson.
            sqlString.AppendLine("       UnidadePer.Identificador_unid     AS identificador,                                                                                  ")
            sqlString.AppendLine("       UnidadePer.Qtde_unid              AS QTDE,                                                                                           ")
            sqlString.AppendLine("       UnidadePer.FracaoIdeal_unid       AS FracaoIdeal,                                                                                    ")
            ' A constant 1 per row, so summing this column counts sale items.
            sqlString.AppendLine("       1                                 AS Contagem,                                                                                       ")
            ' Commission comes from the ComissaoVenda aggregate, and a sale with no commission
            ' rows gets 0 instead of NULL, which keeps the subtraction on the next line from
            ' yielding NULL. For example, a total of 300000 with commissions of 9000 gives a net
            ' of 291000. Commission is summed per sale while rows are per item, so a two-item sale
            ' shows the same commission on both rows.
            sqlString.AppendLine("       COALESCE(ComissaoVenda.ValComissao_ctrc, 0) AS ValorComissao,                                                                        ")
            sqlString.AppendLine("       DadosVendasItens.ValorTot_Ven - COALESCE(ComissaoVenda.ValComissao_ctrc, 0) AS ValorLiquidoVenda,                                    ")
            ' The cash table price and its date fall back to 0 when CategoriasPre finds no price
            ' row dated on or before the sale.
            sqlString.AppendLine("       COALESCE(CategoriasPre.Valor_cpp, 0) AS ValorTabelaVendaAVista,                                                                      ")
            sqlString.AppendLine("       COALESCE(CategoriasPre.Data_cpp, 0) AS DataTabelaVendaAVista,                                                                        ")
            ' Codigo_Unid is the price code that CategoriasPre matches against Codigo_cpp.
            sqlString.AppendLine("       UnidadePer.Codigo_Unid            AS CodigoTabelaPreco,                                                                              ")
            ' These columns come from the sale's earliest VendaHist record and are NULL when the
            ' sale has no history rows.
            sqlString.AppendLine("       VendasPrimeiroHistorico.NumVendaHistorico,                                                                                           ")
            sqlString.AppendLine("       VendasPrimeiroHistorico.NumHistoricoVendaHistorico,                                                                                  ")
            sqlString.AppendLine("       VendasPrimeiroHistorico.DataCadaVendaHistorico,                                                                                      ")
            ' Each historical value falls back to the current sale's own total, discount or
            ' surcharge when there is no history record, so these three columns are NULL only if
            ' the sale's own value is NULL.
            sqlString.AppendLine("       COALESCE(                                                                                                                            ")
            sqlString.AppendLine("           VendasPrimeiroHistorico.ValorTotalHistorico,                                                                                     ")
            sqlString.AppendLine("           DadosVendasItens.ValorTot_Ven                                                                                                    ")
            sqlString.AppendLine("       )                                 AS ValorTotalHistorico,                                                                            ")
            sqlString.AppendLine("       COALESCE(                                                                                                                            ")
            sqlString.AppendLine("           VendasPrimeiroHistorico.ValorDescontoHistorico,                                                                                  ")
            sqlString.AppendLine("           DadosVendasItens.Desconto_Ven                                                                                                    ")
            sqlString.AppendLine("       )                                 AS ValorDescontoHistorico,                                                                         ")
            sqlString.AppendLine("       COALESCE(                                                                                                                            ")
            sqlString.AppendLine("           VendasPrimeiroHistorico.ValorAcrescimentoHistorico,                                                                              ")
            sqlString.AppendLine("           DadosVendasItens.Acrescimo_Ven                                                                                                   ")
            sqlString.AppendLine("       )                                 AS ValorAcrescimentoHistorico,                                                                     ")
            ' VGV_de_Venda is quantity times processed unit price, plus surcharge, minus discount.
            ' Each adjustment is taken first from the linked proposal, then from the first history
            ' record, then from the current sale. For example, 1 × 200000 with a proposal
            ' surcharge of 5000 and a proposal discount of 10000 gives 195000. Sale-level
            ' adjustments are applied on every item row of the sale.
            sqlString.AppendLine("        ((DadosVendasItens.Qtde_Itv * DadosVendasItens.PrecoProc_Itv)          " & vbCrLf &
                                 "                                     + COALESCE(PropostaVenda.Acrescimo_pven, VendasPrimeiroHistorico.ValorAcrescimentoHistorico, DadosVendasItens.Acrescimo_Ven )" & vbCrLf &
                                 "                                     - COALESCE(PropostaVenda.Desconto_pven, VendasPrimeiroHistorico.ValorDescontoHistorico, DadosVendasItens.Desconto_Ven)    " & vbCrLf &
                                 "                                     ) AS VGV_de_Venda,    ")
            ' VGV_A_Vista uses the same price and discount chain but leaves out the surcharge;
            ' with the numbers above it is 190000.
            sqlString.AppendLine("           ((DadosVendasItens.Qtde_Itv * DadosVendasItens.PrecoProc_Itv) - COALESCE(PropostaVenda.Desconto_pven, VendasPrimeiroHistorico.ValorDescontoHistorico, DadosVendasItens.Desconto_Ven))                     ")
            sqlString.AppendLine("        AS VGV_A_Vista                                                                                     ")
            ' DadosVendasItens merges Vendas with ItensVenda and VendasRecebidas with
            ' ItensRecebidas into one row per item. Both branches are limited to the listed works
            ' and the sale date range, and both exclude sales that have a cession date.
            sqlString.AppendLine("FROM   (                                                                                                                                    ")
            sqlString.AppendLine("           SELECT Vendas.Empresa_ven,                                                                                                       ")
            sqlString.AppendLine("                  Vendas.Obra_Ven,                                                                                                          ")
            sqlString.AppendLine("                  Vendas.Num_Ven,                                                                                                           ")
            sqlString.AppendLine("                  Vendas.Status_Ven,                                                                                                        ")
            ' Status codes 0 to 4 map to labels; any other code leaves STATUS NULL.
            sqlString.AppendLine("                  CASE                                                                                                                      ")
            sqlString.AppendLine("                       WHEN Vendas.Status_Ven = 0 THEN 'Normal'                                                                             ")
            sqlString.AppendLine("                       WHEN Vendas.Status_Ven = 1 THEN 'Cancelada'                                                                          ")
            sqlString.AppendLine("                       WHEN Vendas.Status_Ven = 2 THEN 'Alterado'                                                                           ")
            sqlString.AppendLine("                       WHEN Vendas.Status_Ven = 3 THEN 'Quitado'                                                                            ")
            sqlString.AppendLine("                       WHEN Vendas.Status_Ven = 4 THEN 'Em Aberto'                                                                          ")
            sqlString.AppendLine("                  END AS STATUS,                                                                                                            ")
            sqlString.AppendLine("                  Vendas.Cliente_Ven,                                                                                                       ")
            sqlString.AppendLine("                  Vendas.ValorTot_Ven,                                                                                                      ")
            sqlString.AppendLine("                  Vendas.Acrescimo_Ven,                                                                                                     ")
            sqlString.AppendLine("                  Vendas.Desconto_Ven,                                                                                                      ")
            sqlString.AppendLine("                  Vendas.Data_Ven,                                                                                                          ")
            sqlString.AppendLine("                  Vendas.DataCad_Ven,                                                                                                       ")
            sqlString.AppendLine("                  ItensVenda.Produto_Itv,                                                                                                   ")
            sqlString.AppendLine("                  ItensVenda.CodPerson_Itv,                                                                                                 ")
            sqlString.AppendLine("                  ItensVenda.Qtde_Itv,                                                                                                      ")
            sqlString.AppendLine("                  ItensVenda.PrecoProc_Itv,                                                                                                 ")
            sqlString.AppendLine("                  ItensVenda.ValComissaoDir_Itv                                                                                             ")
            sqlString.AppendLine("           FROM   Vendas                                                                                                                    ")
            sqlString.AppendLine("                  INNER JOIN ItensVenda                                                                                                     ")
            sqlString.AppendLine("                       ON  ItensVenda.NumVend_Itv = Vendas.Num_Ven                                                                          ")
            sqlString.AppendLine("                       AND ItensVenda.Empresa_itv = Vendas.Empresa_ven                                                                      ")
            sqlString.AppendLine("                       AND ItensVenda.Obra_Itv = Vendas.Obra_Ven                                                                            ")
            ' fn_ListEmpObr is called with the quote-doubled obras text and a comma separator, and
            ' sales are kept only where company and work match its Empresa and obra columns. The
            ' same call is repeated in every branch and subquery that needs this restriction.
            sqlString.AppendLine(String.Format("                  INNER JOIN fn_ListEmpObr('{0}', ',') AS fn_ListEmpObr                                                                ", Replace(obras, "'", "''")))
            sqlString.AppendLine("                       ON  Vendas.Empresa_ven = Empresa                                                                                     ")
            sqlString.AppendLine("                       AND Vendas.Obra_Ven = obra                                                                                           ")
            ' Only statuses 0 and 1 are taken from Vendas, while the VendasRecebidas branch below
            ' accepts 0 through 4.
            sqlString.AppendLine("           WHERE  Vendas.Status_Ven IN (0, 1)                                                                                               ")
            sqlString.AppendLine("                  AND Vendas.DataCessao_Ven IS NULL                                                                                         ")
            ' The range test uses the same FormatarDataBD literals as the DataIni and DataFim
            ' columns.
            sqlString.AppendLine(String.Format("                  AND Vendas.Data_Ven BETWEEN {0} AND {1} ", FormatarDataBD(dataInicio, False), FormatarDataBD(dataFim, False)))
            ' UNION, not UNION ALL, removes rows that are identical in every selected column, both
            ' across the two branches and within each one.
            sqlString.AppendLine("           UNION                                                                                                                            ")
            ' This branch lists the VendasRecebidas and ItensRecebidas columns in the same order
            ' as the first branch, and the result takes the first branch's names, such as
            ' Empresa_ven and Produto_Itv.
            sqlString.AppendLine("           SELECT VendasRecebidas.Empresa_vrec,                                                                                             ")
            sqlString.AppendLine("                  VendasRecebidas.Obra_VRec,                                                                                                ")
            sqlString.AppendLine("                  VendasRecebidas.Num_VRec,                                                                                                 ")
            sqlString.AppendLine("                  VendasRecebidas.Status_VRec,                                                                                              ")
            sqlString.AppendLine("                  CASE                                                                                                                      ")
            sqlString.AppendLine("                       WHEN VendasRecebidas.Status_VRec = 0 THEN 'Normal'                                                                   ")
            sqlString.AppendLine("                       WHEN VendasRecebidas.Status_VRec = 1 THEN 'Cancelada'                                                                ")
            sqlString.AppendLine("                       WHEN VendasRecebidas.Status_VRec = 2 THEN 'Alterado'                                                                 ")
            sqlString.AppendLine("                       WHEN VendasRecebidas.Status_VRec = 3 THEN 'Quitado'                                                                  ")
            sqlString.AppendLine("                       WHEN VendasRecebidas.Status_VRec = 4 THEN 'Em Aberto'                                                                ")
            sqlString.AppendLine("                  END AS STATUS,                                                                                                            ")
            sqlString.AppendLine("                  VendasRecebidas.Cliente_VRec,                                                                                             ")
            sqlString.AppendLine("                  VendasRecebidas.ValorTot_VRec,                                                                                            ")
            sqlString.AppendLine("                  VendasRecebidas.Acrescimo_VRec,                                                                                           ")
            sqlString.AppendLine("                  VendasRecebidas.Desconto_VRec,                                                                                            ")
            sqlString.AppendLine("                  VendasRecebidas.Data_VRec,                                                                                                ")
            sqlString.AppendLine("                  VendasRecebidas.DataCad_Vrec,                                                                                             ")
            sqlString.AppendLine("                  ItensRecebidas.Produto_Itr,                                                                                               ")
            sqlString.AppendLine("                  ItensRecebidas.CodPerson_Itr,                                                                                             ")
            sqlString.AppendLine("                  ItensRecebidas.Qtde_Itr,                                                                                                  ")
            sqlString.AppendLine("                  ItensRecebidas.PrecoProc_Itr,                                                                                             ")
            sqlString.AppendLine("                  ItensRecebidas.ValComissaoDir_itr                                                                                         ")
            sqlString.AppendLine("           FROM   VendasRecebidas                                                                                                           ")
            sqlString.AppendLine("                  INNER JOIN ItensRecebidas                                                                                                 ")
            sqlString.AppendLine("                       ON  ItensRecebidas.Empresa_itr = VendasRecebidas.Empresa_vrec                                                        ")
            sqlString.AppendLine("                       AND ItensRecebidas.Obra_Itr = VendasRecebidas.Obra_VRec                                                              ")
            sqlString.AppendLine("                       AND ItensRecebidas.NumVend_Itr = VendasRecebidas.Num_VRec                                                            ")
            sqlString.AppendLine(String.Format("                  INNER JOIN fn_ListEmpObr('{0}', ',') AS fn_ListEmpObr                                                                ", Replace(obras, "'", "''")))
            sqlString.AppendLine("                       ON  VendasRecebidas.Empresa_vrec = Empresa                                                                           ")
            sqlString.AppendLine("                       AND VendasRecebidas.Obra_VRec = obra                                                                                 ")
            ' The status list includes every code the CASE above labels.
            sqlString.AppendLine("           WHERE  VendasRecebidas.Status_VRec IN (0, 1, 2, 3, 4)                                                                            ")
            sqlString.AppendLine("                  AND VendasRecebidas.DataCessao_Vrec IS NULL                                                                               ")
            sqlString.AppendLine(String.Format("                  AND VendasRecebidas.Data_VRec BETWEEN {0} AND {1} ", FormatarDataBD(dataInicio, False), FormatarDataBD(dataFim, False)))
            sqlString.AppendLine("       )                                 As DadosVendasItens                                                                                ")
            ' Propostas pulls a proposal number out of Comentario texts that contain the phrase
            ' about a sale created from a sales proposal, keeping the document number and company
            ' so it can be matched to a sale.
            sqlString.AppendLine("       LEFT  JOIN (                                                                                                                         ")
            ' Keeps characters up to the first non-digit. The appended 't' guarantees PATINDEX
            ' finds a non-digit, so a number at the very end of the text is kept whole. For
            ' example, '...de número 457 em ...' gives subsrt '457 em ...', PATINDEX returns 4,
            ' and LEFT takes 3 characters: '457'.
            sqlString.AppendLine("                Select LEFT(t.subsrt, PATINDEX('%[^0-9]%', t.subsrt + 't') - 1) AS numProposta,                                             ")
            sqlString.AppendLine("                       t.NumDoc_Com,                                                                                                        ")
            sqlString.AppendLine("                       t.Empresa_Com                                                                                                        ")
            sqlString.AppendLine("                FROM   (                                                                                                                    ")
            ' Cuts the comment from its first digit to the end. The digit found is the first one
            ' anywhere in the text, not necessarily the one after the phrase.
            sqlString.AppendLine("                           SELECT subsrt = SUBSTRING(d.string, d.pos, LEN(d.string)),                                                       ")
            sqlString.AppendLine("                                  d.NumDoc_Com,                                                                                             ")
            sqlString.AppendLine("                                  d.Empresa_Com                                                                                             ")
            sqlString.AppendLine("                           FROM   (                                                                                                         ")
            ' The comment is cast to VARCHAR(500), so digits after the 500th character are never
            ' seen.
            sqlString.AppendLine("                                      SELECT CAST(Comentario.Comentario_Com AS VARCHAR(500)) AS string,                                     ")
            sqlString.AppendLine("                                             pos = PATINDEX('%[0-9]%', CAST(Comentario.Comentario_Com AS VARCHAR(500))),                    ")
            sqlString.AppendLine("                                             Comentario.NumDoc_Com,                                                                         ")
            sqlString.AppendLine("                                             Comentario.Empresa_Com                                                                         ")
            sqlString.AppendLine("                                      FROM   Comentario                                                                                     ")
            sqlString.AppendLine("                                      WHERE  Comentario.Comentario_Com LIKE '%a partir da proposta de venda de número%'                     ")
            sqlString.AppendLine("                                  ) AS d                                                                                                    ")
            sqlString.AppendLine("                       ) AS t                                                                                                               ")
            sqlString.AppendLine("            )                            AS Propostas                                                                                       ")
            ' Comments are tied to a sale through NumDoc_Com built as 'VENDAS ' + number + '-' +
            ' work code; for example, sale 15 of work OB1 matches 'VENDAS 15-OB1'. A sale with
            ' several matching comments produces one row per comment.
            sqlString.AppendLine("            ON  Propostas.NumDoc_Com = 'VENDAS ' + CAST(DadosVendasItens.Num_Ven AS VARCHAR) + '-' + DadosVendasItens.Obra_Ven              ")
            sqlString.AppendLine("            AND Propostas.Empresa_Com = DadosVendasItens.Empresa_ven                                                                        ")
            ' The inner joins to UnidadePer, Obras, Empresas and Pessoas drop any item whose unit,
            ' work, company or client row is missing.
            sqlString.AppendLine("       INNER JOIN UnidadePer                                                                                                                ")
            sqlString.AppendLine("            ON  UnidadePer.Empresa_unid = DadosVendasItens.Empresa_ven                                                                      ")
            sqlString.AppendLine("            AND UnidadePer.Prod_unid = DadosVendasItens.Produto_Itv                                                                         ")
            sqlString.AppendLine("            AND UnidadePer.NumPer_unid = DadosVendasItens.CodPerson_Itv                                                                     ")
            sqlString.AppendLine("       INNER JOIN Obras                                                                                                                     ")
            sqlString.AppendLine("            ON  Obras.Empresa_obr = DadosVendasItens.Empresa_ven                                                                            ")
            sqlString.AppendLine("            AND Obras.cod_obr = DadosVendasItens.Obra_Ven                                                                                   ")
            sqlString.AppendLine("       INNER JOIN Empresas                                                                                                                  ")
            sqlString.AppendLine("            ON  Empresas.Codigo_emp = Obras.Empresa_obr                                                                                     ")
            sqlString.AppendLine("       INNER JOIN Pessoas                                                                                                                   ")
            sqlString.AppendLine("            ON  Pessoas.cod_pes = DadosVendasItens.Cliente_Ven                                                                              ")
            ' ComissaoVenda sums ValComissao_ctrc per company, work and sale, limited to the
            ' listed works, so several commission rows for one sale become one value instead of
            ' multiplying the item rows.
            sqlString.AppendLine("       LEFT JOIN (                                                                                                                          ")
            sqlString.AppendLine("                SELECT ControleComissao.Empresa_ctrc,                                                                                       ")
            sqlString.AppendLine("                       ControleComissao.Obra_ctrc,                                                                                          ")
            sqlString.AppendLine("                       ControleComissao.NumVend_ctrc,                                                                                       ")
            sqlString.AppendLine("                       SUM(ControleComissao.ValComissao_ctrc) AS ValComissao_ctrc                                                           ")
            sqlString.AppendLine("                FROM   ControleComissao                                                                                                     ")
            sqlString.AppendLine(String.Format("                       INNER JOIN fn_ListEmpObr('{0}', ',') AS fn_ListEmpObr                                                           ", Replace(obras, "'", "''")))
            sqlString.AppendLine("                            ON  ControleComissao.Empresa_ctrc = Empresa                                                                     ")
            sqlString.AppendLine("                            AND ControleComissao.Obra_ctrc = obra                                                                           ")
            sqlString.AppendLine("                GROUP BY                                                                                                                    ")
            sqlString.AppendLine("                       ControleComissao.Empresa_ctrc,                                                                                       ")
            sqlString.AppendLine("                       ControleComissao.Obra_ctrc,                                                                                          ")
            sqlString.AppendLine("                       ControleComissao.NumVend_ctrc                                                                                        ")
            sqlString.AppendLine("            )                            AS ComissaoVenda                                                                                   ")
            sqlString.AppendLine("            ON  ComissaoVenda.Empresa_ctrc = DadosVendasItens.Empresa_ven                                                                   ")
            sqlString.AppendLine("            AND ComissaoVenda.Obra_ctrc = DadosVendasItens.Obra_Ven                                                                         ")
            sqlString.AppendLine("            AND ComissaoVenda.NumVend_ctrc = DadosVendasItens.Num_Ven                                                                       ")
            ' OUTER APPLY is evaluated for each item row and keeps the row even when nothing is
            ' found. Grouping on value, date and the unit keys lets HAVING compare those keys with
            ' the outer UnidadePer row and the sale date.
            sqlString.AppendLine("       OUTER APPLY (                                                                                                                        ")
            sqlString.AppendLine("    SELECT TOP(1) CategoriasPrecoProd.Valor_cpp,                                                                                            ")
            sqlString.AppendLine("           CategoriasPrecoProd.Data_cpp                                                                                                     ")
            sqlString.AppendLine("    FROM   CategoriasPrecoProd                                                                                                              ")
            sqlString.AppendLine("    GROUP BY                                                                                                                                ")
            sqlString.AppendLine("           CategoriasPrecoProd.Valor_cpp,                                                                                                   ")
            sqlString.AppendLine("           CategoriasPrecoProd.Data_cpp,                                                                                                    ")
            sqlString.AppendLine("           CategoriasPrecoProd.Empresa_cpp,                                                                                                 ")
            sqlString.AppendLine("           CategoriasPrecoProd.NumProd_cpp,                                                                                                 ")
            sqlString.AppendLine("           CategoriasPrecoProd.Codigo_cpp                                                                                                   ")
            ' Only price rows dated on or before the sale date, for the unit's company, product
            ' and price code, qualify.
            sqlString.AppendLine("    HAVING MAX(CategoriasPrecoProd.Data_cpp) <= DadosVendasItens.Data_Ven                                                                   ")
            sqlString.AppendLine("    AND CategoriasPrecoProd.Empresa_cpp = UnidadePer.Empresa_unid                                                                           ")
            sqlString.AppendLine("    AND CategoriasPrecoProd.NumProd_cpp = UnidadePer.Prod_unid                                                                              ")
            sqlString.AppendLine("    AND CategoriasPrecoProd.Codigo_cpp = UnidadePer.Codigo_Unid                                                                             ")
            ' TOP(1) with the latest date first picks the most recent qualifying price. For
            ' example, prices dated D1 and D2 with D1 < D2 and a sale between them return D1's
            ' price; a sale after D2 returns D2's.
            sqlString.AppendLine("        ORDER BY MAX(CategoriasPrecoProd.Data_cpp) DESC                                                                                     ")
            sqlString.AppendLine(")                                        AS CategoriasPre                                                                                   ")
            ' VendasPrimeiroHistorico finds each sale's lowest Num_vhist and reads that record's
            ' registration date, total, discount and surcharge; a sale with history records 1, 2
            ' and 3 uses record 1.
            sqlString.AppendLine("LEFT JOIN (                                                                                                                                 ")
            sqlString.AppendLine("                SELECT VendasMinHist.Empresa_vhist AS EmpresaVendaHistorico,                                                                ")
            sqlString.AppendLine("                       VendasMinHist.Obra_vhist AS ObraVendaHistorico,                                                                      ")
            sqlString.AppendLine("                       VendasMinHist.NumVend_vhist AS NumVendaHistorico,                                                                    ")
            sqlString.AppendLine("                       VendasMinHist.Num_vhist AS NumHistoricoVendaHistorico,                                                               ")
            sqlString.AppendLine("                       VendaHistComplemento.DataCad_vhist AS DataCadaVendaHistorico,                                                        ")
            sqlString.AppendLine("                       VendaHistComplemento.ValorTot_vhist AS ValorTotalHistorico,                                                          ")
            sqlString.AppendLine("                       VendaHistComplemento.ValDesconto_vhist AS ValorDescontoHistorico,                                                    ")
            sqlString.AppendLine("                       VendaHistComplemento.ValAcrescimo_vhist AS ValorAcrescimentoHistorico                                                ")
            sqlString.AppendLine("                FROM   (                                                                                                                    ")
            sqlString.AppendLine("                           SELECT VendaHist.Empresa_vhist,                                                                                  ")
            sqlString.AppendLine("                                  VendaHist.Obra_vhist,                                                                                     ")
            sqlString.AppendLine("                                  VendaHist.NumVend_vhist,                                                                                  ")
            ' MIN gives one history number per company, work and sale, so the rejoin below returns
            ' at most one row per sale when those four keys identify a VendaHist row.
            sqlString.AppendLine("                                  MIN(VendaHist.Num_vhist) AS Num_vhist                                                                     ")
            sqlString.AppendLine("                           FROM   VendaHist                                                                                                 ")
            sqlString.AppendLine("                           GROUP BY                                                                                                         ")
            sqlString.AppendLine("                                  VendaHist.Empresa_vhist,                                                                                  ")
            sqlString.AppendLine("                                  VendaHist.Obra_vhist,                                                                                     ")
            sqlString.AppendLine("                                  VendaHist.NumVend_vhist                                                                                   ")
            sqlString.AppendLine("                       ) AS VendasMinHist                                                                                                   ")
            ' The rejoin on all four keys brings back the value columns that cannot sit beside MIN
            ' in a grouped query.
            sqlString.AppendLine("                       INNER JOIN VendaHist AS VendaHistComplemento                                                                         ")
            sqlString.AppendLine("                            ON  VendasMinHist.Empresa_vhist = VendaHistComplemento.Empresa_vhist                                            ")
            sqlString.AppendLine("                            AND VendasMinHist.Obra_vhist = VendaHistComplemento.Obra_vhist                                                  ")
            sqlString.AppendLine("                            AND VendasMinHist.NumVend_vhist = VendaHistComplemento.NumVend_vhist                                            ")
            sqlString.AppendLine("                            AND VendasMinHist.Num_vhist = VendaHistComplemento.Num_vhist                                                    ")
            sqlString.AppendLine(String.Format("                       INNER JOIN fn_ListEmpObr('{0}', ',') AS fn_ListEmpObr                                                           ", Replace(obras, "'", "''")))
            sqlString.AppendLine("                            ON  VendasMinHist.Empresa_vhist = Empresa                                                                       ")
            sqlString.AppendLine("                            AND VendasMinHist.Obra_vhist = obra                                                                             ")
            sqlString.AppendLine("            )                            AS VendasPrimeiroHistorico                                                                         ")
            sqlString.AppendLine("            ON  VendasPrimeiroHistorico.EmpresaVendaHistorico = DadosVendasItens.Empresa_ven                                                ")
            sqlString.AppendLine("            AND VendasPrimeiroHistorico.ObraVendaHistorico = DadosVendasItens.Obra_Ven                                                      ")
            sqlString.AppendLine("            AND VendasPrimeiroHistorico.NumVendaHistorico = DadosVendasItens.Num_Ven                                                        ")
            ' PropostaVenda is matched on the extracted number alone; sales with no matching
            ' comment or proposal get NULLs here.
            sqlString.AppendLine("       LEFT JOIN PropostaVenda                                                                                                              ")
            sqlString.AppendLine("            ON  PropostaVenda.NumProp_pven = Propostas.numProposta                                                                          ")
            ' Keeps rows whose linked proposal has status 5, plus rows where no proposal was
            ' found. A sale linked to a proposal with any other status is dropped. Because this
            ' test is in WHERE, it filters the LEFT JOIN's matched rows rather than just leaving
            ' them unmatched.
            sqlString.AppendLine("WHERE  (PropostaVenda.Status_pven = 5 OR PropostaVenda.NumProp_pven IS NULL)                                                                ")

            ' The ORDER BY is appended only when preencheTabTemp is False; otherwise the text ends
            ' at the WHERE clause and the order of rows is left to whatever consumes them.
            If preencheTabTemp = False Then

                ' Sorts by company, work and sale, so all items of a sale come out together.
                sqlString.AppendLine("ORDER BY                                                                                                                                    ")
                sqlString.AppendLine("       DadosVendasItens.Empresa_ven,                                                                                                        ")
                sqlString.AppendLine("       DadosVendasItens.Obra_Ven,                                                                                                           ")
                sqlString.AppendLine("       DadosVendasItens.Num_Ven                                                                                                             ")

            End If

            ' Only the text is returned; executing it is up to the caller.
            Return sqlString.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Returns the tax discount rows stored for one installment of a sale, identified by company,
    ''' work, sale number, installment type, installment number and NumParcelaGer. Each row carries
    ''' the amount as Valor, the column built from MontaCaseSQLTipoImposto, and the raw tax type as
    ''' Codigo.
    ''' </summary>
    Public Function ConsultarVendaDescontoImposto(codEmpresa As Short, codObra As String, numVenda As Integer, numParcela As Integer, NumParcelaGer As Integer, tipo As String) As UAUADODB.Recordset

        ' Supplies LoadSqlRecordset for this query; the recordset it returns becomes the
        ' function's result.
        Dim oBusiness As New Repositorio.VendaDescontoImposto
        Dim sqlString As New StringBuilder

        Try
            sqlString.AppendLine("SELECT ValImposto_vdi AS Valor, ")
            ' The text returned by MontaCaseSQLTipoImposto for TipoImposto_vdi becomes the second
            ' select column. AppendFormat adds no line break, so the trailing comma and space
            ' separate it from the next column.
            sqlString.AppendFormat("{0}, ", MontaCaseSQLTipoImposto("TipoImposto_vdi"))
            sqlString.AppendLine("       TipoImposto_vdi AS Codigo ")
            sqlString.AppendLine("FROM   VendaDescontoImposto ")
            ' Each filter fragment ends with a space because AppendFormat does not break the line;
            ' without it, conditions would run together, as in '= 1AND'.
            sqlString.AppendFormat("WHERE  Empresa_vdi = {0} ", codEmpresa)
            sqlString.AppendFormat("       AND Obra_vdi = '{0}' ", Replace(codObra, "'", "''"))
            sqlString.AppendFormat("       AND NumVend_vdi = {0} ", numVenda)
            ' tipo, like codObra, has its quotes doubled, while the numeric keys are formatted
            ' straight into the text.
            sqlString.AppendFormat("       AND TipoParc_vdi = '{0}' ", Replace(tipo, "'", "''"))
            sqlString.AppendFormat("       AND NumParc_vdi = {0} ", numParcela)
            sqlString.AppendFormat("       AND NumParcGer_vdi = {0} ", NumParcelaGer)

            ' Passes the text, Nothing as the second argument and the adCmdStoredProc command type
            ' to LoadSqlRecordset, whose handling of them decides how the statement runs. The
            ' recordset it returns is assigned as the function's value.
            ConsultarVendaDescontoImposto = oBusiness.LoadSqlRecordset(sqlString.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw ex
        End Try

    End Function
End Class
