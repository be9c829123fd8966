' Projects purchase and payment schedules for budget inputs (insumos). Each InsumoOrcamento
' becomes a series of purchase rows, each with request, order, purchase-order, delivery and
' application dates, and optionally installment and discount rows, all appended to ListaSimulacao.
' Two entry paths feed the same engine: SimularProjecaoInsumo builds one insumo from parameters in
' simulation mode, while CalcularCronogramaCompras loads the insumos and discounts of a list of
' budgets from the database and then filters, groups and date-ranges the rows.
' MontarParametrosProjecao must run before any simulation because it loads the due-date types that
' CarregarInfoTipoVencimento filters. Simulation mutates each insumo as it goes, so purchase and
' payment steps must stay paired and in order.
Imports System.Collections.Generic
Imports System.Linq
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

<ComClass()>
Public Class ProjecaoOrcamento

#Region "Propriedades"
    Public Property EventosAcoesValue As New Eventos.ObrasEventos

    ''' <summary>
    ''' Insumos waiting to be projected. AdicionarInsumoLista appends to it,
    ''' MontarListaDadosInsCalcCronograma replaces it wholesale, and SimularProjecaoPorLista reads
    ''' it.
    ''' </summary>
    Dim _listaInsumoOrc As New List(Of InsumoOrcamento)
    ''' <summary>
    ''' Discount entries, read through the backing field _listaDesconto. They are read at two
    ''' points: when an insumo is filled, to sum porcDesconto, and in SimularProjecaoPagamento,
    ''' which emits one discount row per matching entry for every installment.
    ''' </summary>
    Public Property ListaDesconto As New List(Of InsumoOrcDesc)
    ''' <summary>
    ''' Set only when the general setting WFreqSobrePrimeiroPedidoProj is "sim". When set, even the
    ''' first purchase date passes through ProximaData. Nothing in this class sets it back to False.
    ''' </summary>
    Dim _FreqSobrePrimeiroPedido As Boolean
    ''' <summary>
    ''' All due-date types loaded by MontarParametrosProjecao. Its Filter is set to one code, read
    ''' through GetInfoData and then cleared, so it must be left unfiltered between lookups.
    ''' </summary>
    Dim _listaTVenc As New TipoVenc

    ''' <summary>
    ''' Output rows. _listaSimulacao is this auto-property's backing field. Nothing in this class
    ''' clears it, so rows from earlier calls on the same instance remain in it.
    ''' </summary>
    Public Property ListaSimulacao As New List(Of SimulacaoComprasPgto)
    ''' <summary>
    ''' True only in the SimularProjecaoInsumo path, where it adds payments, blank separator rows
    ''' and a total row. Once set it stays True for this instance.
    ''' </summary>
    Dim _simulacao As Boolean

    ''' <summary>
    ''' Due-date rules for the insumo currently being simulated, reloaded for each insumo by
    ''' CarregarInfoTipoVencimento. The purchase rule steps application dates; the payment rule
    ''' steps installment dates.
    ''' </summary>
    Dim _infoTipoVencCompra As TipoVencInfo
    Dim _infoTipoVencPgto As TipoVencInfo

    ''' <summary>
    ''' Value of EnumOrigemCalcCronograma for the cronograma path. 5 (Pagamento) makes
    ''' SimularProjecao also emit payment rows and selects which date CalcularCronogramaCompras
    ''' filters on.
    ''' </summary>
    Dim _origem As Byte

#End Region

#Region "Funcoes Inerentes pela Classe"

    ''' <summary>
    ''' Values stored in SimulacaoComprasPgto.tipoParcela: 0 for a purchase row, 1 for a payment
    ''' installment, 2 for a discount row. Elsewhere the code compares tipoParcela with the numeric
    ''' literals.
    ''' </summary>
    Public Enum EnumTipoParcelaProjecao
        Compra = 0
        Pagamento
        Desconto
    End Enum

    ''' <summary>
    ''' Starts at 1 so that 0 can mean "not given", which CalcularCronogramaCompras turns into
    ''' Pagamento (5). The rest of the code compares with the literal 5.
    ''' </summary>
    Public Enum EnumOrigemCalcCronograma
        Pedido = 1
        OrdemCompra
        Entrega
        Aplicacao
        Pagamento
    End Enum
#End Region

#Region "Funções Públicas"

    ''' <summary>
    ''' Builds one insumo from the parameters, appends it to _listaInsumoOrc and runs
    ''' SimularProjecaoPorLista over the whole list. Each call therefore re-projects every insumo
    ''' added earlier and appends to the same ListaSimulacao. Discounts registered with
    ''' AdicionarInsumoDesconto must exist before this call, because porcDesconto is summed while
    ''' the insumo is built.
    ''' </summary>
    Public Function SimularProjecaoInsumo(empresa As Short, obra As String, orcamento As Integer, insumo As String,
                                       inicio As Byte, fim As Byte, coeficiente As Double, qtdePlanejada As Double, mes As Date,
                                       compraDias As Byte, entregaDias As Byte, utilizacaoDias As Byte, numeroCompras As Byte,
                                       FreqCompra As String, TipoPgtoSobre As Byte, preco As Double, NumeroPgto As Short, comoPagar As String,
                                       grupo As Byte, prodEquipe As Double) As List(Of SimulacaoComprasPgto)

        Try
            MontarParametrosProjecao()

            Dim insumoOrcamento As InsumoOrcamento = PreencherDadosInsumoOrcProjecao(empresa, obra, orcamento, insumo, inicio, fim, coeficiente, qtdePlanejada, mes,
                                                                                     compraDias, entregaDias, utilizacaoDias, numeroCompras, FreqCompra, TipoPgtoSobre, preco, NumeroPgto, comoPagar, grupo, prodEquipe)
            ' Set before the loop runs, so SimularProjecao emits payment rows, one blank row after
            ' each purchase group and a final "Total: " row.
            _simulacao = True

            AdicionarInsumoLista(insumoOrcamento)
            SimularProjecaoPorLista()

            Return _listaSimulacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converts raw parameters into the working InsumoOrcamento that the simulation methods mutate.
    ''' The application window runs from day inicio to day fim of the month in mes. The whole
    ''' quantity is split evenly across numeroCompras purchases, and qtdeSolicitadaP keeps the
    ''' unadjusted per-purchase share for the payment split.
    ''' </summary>
    Private Function PreencherDadosInsumoOrcProjecao(empresa As Short, obra As String, orcamento As Integer, insumo As String,
                                           inicio As Byte, fim As Byte, coeficiente As Double, qtdePlanejada As Double,
                                           mes As Date, compraDias As Byte, entregaDias As Byte, utilizacaoDias As Byte,
                                           numeroCompras As Byte, FreqCompra As String, TipoPgtoSobre As Byte, preco As Double,
                                           NumeroPgto As Short, comoPagar As String, grupo As Byte, prodEquipe As Double) As InsumoOrcamento

        Try
            Dim insumoOrcamento As InsumoOrcamento = New InsumoOrcamento
            insumoOrcamento.Empresa = empresa
            insumoOrcamento.Obra = obra
            insumoOrcamento.orcamento = orcamento
            insumoOrcamento.insumo = insumo
            ' Builds the text "day/MM/yyyy" from inicio and the month of mes, then converts it
            ' with CDate. For example, inicio 5 and mes in March 2024 give "5/03/2024".
            insumoOrcamento.dataAplicacao = CDate(CStr(inicio) & "/" & mes.ToString("MM/yyyy"))
            insumoOrcamento.dataFimDoMes = CDate(CStr(fim) & "/" & mes.ToString("MM/yyyy"))
            insumoOrcamento.TVencCompra = FreqCompra
            insumoOrcamento.TVencPgto = comoPagar

            ' For grupo 1 or 2 the quantity is divided by team productivity, and a productivity of
            ' 0 counts as 1. Example: 100 × 0.5 / 4 = 12.5. Any other grupo gives 100 × 0.5 = 50.
            If {1, 2}.Contains(grupo) Then
                insumoOrcamento.qtdeTotalSolicitada = qtdePlanejada * coeficiente / If(prodEquipe = 0, 1, prodEquipe)
            Else
                insumoOrcamento.qtdeTotalSolicitada = qtdePlanejada * coeficiente
            End If

            ' Per-purchase quantity from Round(…, 2, AwayFromZero). SimularProjecaoCompra corrects
            ' the last purchase so the purchases add up to the total. The cronograma query only
            ' returns rows with Ncompra_insO > 0.
            insumoOrcamento.qtdeSolicitadaC = Talledex.UAU.Comp.MetodosGerais.Round(insumoOrcamento.qtdeTotalSolicitada / numeroCompras, 2, MidpointRounding.AwayFromZero)
            insumoOrcamento.qtdeSolicitadaP = insumoOrcamento.qtdeSolicitadaC
            insumoOrcamento.CompraDias = compraDias
            insumoOrcamento.EntregaDias = entregaDias
            insumoOrcamento.UtilDias = utilizacaoDias

            insumoOrcamento.Ncompra = numeroCompras
            insumoOrcamento.NumPgto = NumeroPgto

            insumoOrcamento.Mes = mes

            insumoOrcamento.TipoPgtoSobreEntPed = TipoPgtoSobre
            insumoOrcamento.preco = preco
            ' Sums every discount percentage registered for this exact empresa, obra, orcamento
            ' and insumo. For example, entries of 5 and 3 give porcDesconto 8. With no entries the
            ' sum is 0, and the payment rows are left undiscounted.
            insumoOrcamento.porcDesconto = _listaDesconto.Where(Function(x) x.insumoOrc = insumoOrcamento.insumo And x.Empresa = empresa And x.Obra = obra And x.orcamento = orcamento).Sum(Function(v) v.Porcentual)

            Return insumoOrcamento

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the projection for every insumo of the budgets in listaOrcamentos. It keeps only
    ''' purchase rows, or only payment and discount rows when origem is Pagamento (or 0). It then
    ''' merges rows with identical descriptive keys and, when dataInicial is given, keeps rows whose
    ''' date for that origem lies within the inclusive range.
    ''' </summary>
    Public Function CalcularCronogramaCompras(listaOrcamentos As String, origem As Byte, dataInicial As Date, dataFinal As Date) As List(Of SimulacaoComprasPgto)

        Try
            MontarParametrosProjecao()
            ' Discounts are loaded before the insumos because PreencherDadosInsumoOrcProjecao
            ' reads ListaDesconto while building each insumo to set porcDesconto.
            MontarListaDescontosInsCalcCronograma(listaOrcamentos)
            MontarListaDadosInsCalcCronograma(listaOrcamentos)

            ' 0 means no origem was given and defaults to Pagamento (5).
            _origem = If(origem = 0, EnumOrigemCalcCronograma.Pagamento, origem)

            SimularProjecaoPorLista()

            ' With origem 5, only rows with tipoParcela 1 or 2 (payments and discounts) remain.
            ' With any other origem, only purchase rows (tipoParcela 0) remain.
            _listaSimulacao = _listaSimulacao.Where(Function(x) If(_origem = 5, x.tipoParcela > 0, False) OrElse If(_origem <> 5, x.tipoParcela = 0, False)).ToList()

            ' Rows that agree on every listed key collapse into one row whose total is the group
            ' sum. For Controle 2 or discount rows, preco becomes the summed total and quantity 1.
            ' Example: two discount rows of 10 and 5 become preco 15, quantity 1, total 15. Other
            ' groups sum both preco and qtdeSolicitada.
            _listaSimulacao = (From item In _listaSimulacao
                               Group By keys = New With {Key item.Categoria, Key item.CodServico, Key item.Contrato, Key item.Controle, Key item.dataAplicacao, Key item.dataEntrega,
                               Key item.dataOrdemCompra, Key item.dataPagamento, Key item.dataPedido, Key item.dataSolicitacao, Key item.DescContrato, Key item.DescEmpresa, Key item.DescInsumo,
                               Key item.DescObra, Key item.DescOrcamento, Key item.DescProduto, Key item.DescServico, Key item.Empresa, Key item.insumo, Key item.Item, Key item.Mes, Key item.Obra,
                               Key item.orcamento, Key item.Origem, Key item.Produto, Key item.TipoPagamento, Key item.tipoParcela, Key item.Unidade, Key item.DescricaoItem} Into Group
                               Select New SimulacaoComprasPgto With {.Categoria = keys.Categoria, .CodServico = keys.CodServico, .Contrato = keys.Contrato, .Controle = keys.Controle, .dataAplicacao = keys.dataAplicacao,
                               .dataEntrega = keys.dataEntrega, .dataOrdemCompra = keys.dataOrdemCompra, .dataPagamento = keys.dataPagamento, .dataPedido = keys.dataPedido, .dataSolicitacao = keys.dataSolicitacao,
                               .DescContrato = keys.DescContrato, .DescEmpresa = keys.DescEmpresa, .DescInsumo = keys.DescInsumo, .DescObra = keys.DescObra, .DescOrcamento = keys.DescOrcamento, .DescProduto = keys.DescProduto,
                               .DescServico = keys.DescServico, .Empresa = keys.Empresa, .insumo = keys.insumo, .Item = keys.Item, .DescricaoItem = keys.DescricaoItem, .Mes = keys.Mes, .Obra = keys.Obra,
                               .orcamento = keys.orcamento, .Origem = CByte(If(origem = 5, EnumOrigemCalcCronograma.Pedido, EnumOrigemCalcCronograma.OrdemCompra)),
                               .preco = If(keys.Controle = 2 OrElse keys.tipoParcela = 2, Group.Sum(Function(x) x.total), Group.Sum(Function(x) x.preco)), .Produto = keys.Produto,
                               .qtdeSolicitada = If(keys.Controle = 2 OrElse keys.tipoParcela = 2, 1, Group.Sum(Function(x) x.qtdeSolicitada)), .TipoPagamento = keys.TipoPagamento, .tipoParcela = keys.tipoParcela,
                               .total = Group.Sum(Function(x) x.total), .Unidade = keys.Unidade}).ToList


            ' The filter is skipped for an empty result or when dataInicial is Date.MinValue. Both
            ' bounds are inclusive and compared against the date that matches _origem.
            If _listaSimulacao.Count <> 0 AndAlso dataInicial <> Date.MinValue Then

                Select Case _origem

                    Case EnumOrigemCalcCronograma.Pagamento
                        _listaSimulacao = _listaSimulacao.Where(Function(x) x.dataPagamento >= dataInicial And x.dataPagamento <= dataFinal).ToList

                    Case EnumOrigemCalcCronograma.Pedido
                        _listaSimulacao = _listaSimulacao.Where(Function(x) x.dataPedido >= dataInicial And x.dataPedido <= dataFinal).ToList

                    Case EnumOrigemCalcCronograma.OrdemCompra
                        _listaSimulacao = _listaSimulacao.Where(Function(x) x.dataOrdemCompra >= dataInicial And x.dataOrdemCompra <= dataFinal).ToList

                    Case EnumOrigemCalcCronograma.Entrega
                        _listaSimulacao = _listaSimulacao.Where(Function(x) x.dataEntrega >= dataInicial And x.dataEntrega <= dataFinal).ToList

                    Case EnumOrigemCalcCronograma.Aplicacao
                        _listaSimulacao = _listaSimulacao.Where(Function(x) x.dataAplicacao >= dataInicial And x.dataAplicacao <= dataFinal).ToList

                End Select

            End If

            Return _listaSimulacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per elementary insumo, per spreadsheet item and per month of the physical
    ''' schedule, already joined to its purchase settings, descriptions and unit price. Quotes in
    ''' listaOrcamentos are doubled so the list stays inside the SQL string literal passed to
    ''' fn_ListEmpObrNum.
    ''' </summary>
    Private Function ConsultarDadosInsCalcCronograma(listaOrcamentos As String) As CInsOrca

        Dim sql As New System.Text.StringBuilder
        Dim insOrc As New CInsOrca

        Try
            ' The recursive CTE starts at compositions used in the spreadsheet and descends into
            ' sub-compositions. Coefficients are multiplied along the path, and the path is kept
            ' in pai, origem and nivel. Only TIns_cio = 0 rows are summed per item. Quantities are
            ' totalled per month start via DATEADD/DATEDIFF. DescricaoItem is the title row
            ' (Serv_pla '-1') with the longest item code that is a prefix of this item. Rows
            ' lacking a coefficient, quantity, price, purchase count, payment count or due-date
            ' codes are dropped.
            sql.Append(String.Format("WITH CTE AS 
                        ( 
                            SELECT 
                                cins.Empresa_cio, 
                                cins.Obra_cio, 
                                cins.NumOrca_cio, 
                                cins.Comp_cio, 
                                cins.Ins_cio, 
                                cins.TIns_cio, 
                                cins.ProdEq_Cio,
                                cins.civilPes_cio,
								cins.Tipo_cio,
                                CAST(cins.Coef_cio AS NUMERIC(18,6)) Coef_cio,
                                CAST(cins.coefProd_cio AS NUMERIC(18,6)) coefProd_cio, 
                                CAST(cins.coefImProd_cio AS NUMERIC(18,6)) coefImProd_cio,
                                cins.Preco_cio, cins.precoImProd_cio,
                                CAST(Comp_cio AS VARCHAR(MAX)) AS pai, 
                                CAST('' AS VARCHAR(MAX)) AS origem, 
                                0 AS nivel, 
                                CAST(Planilha.Item_pla AS VARCHAR(20)) AS Item_pla,
                                cins.Num_cio
                            FROM 
                                Planilha 
                            INNER JOIN 
                                CInsOrca cins ON  cins.Empresa_cio = Planilha.Empresa_pla 
                                                AND cins.Obra_cio = Planilha.Obra_pla 
                                                AND cins.NumOrca_cio = Planilha.NumOrca_pla 
                                                AND cins.Comp_cio = Planilha.Serv_pla
                                                AND cins.civilPes_cio = CivilPes_pla
                           INNER JOIN dbo.fn_ListEmpObrNum('{0}',',') AS Orcamentos
						   ON cins.Empresa_cio = Orcamentos.Empresa
						   AND cins.Obra_cio = Orcamentos.Obra
						   AND cins.NumOrca_cio = Orcamentos.Numero
                            UNION ALL
                            SELECT 
                                cins2.Empresa_cio, 
                                cins2.Obra_cio, 
                                cins2.NumOrca_cio, 
                                c.Comp_cio, 
                                cins2.Ins_cio, 
                                cins2.TIns_cio, 
                                cins2.ProdEq_Cio,
                                cins2.civilPes_cio,
								cins2.Tipo_cio,
                                CAST(c.Coef_cio * cins2.Coef_cio AS NUMERIC(18,6)) Coef_cio, 
                                CAST(c.coefProd_cio * cins2.coefProd_cio AS NUMERIC(18,6)) coefProd_cio,
                                CAST(c.coefImProd_cio * cins2.coefImProd_cio AS NUMERIC(18,6)) coefImProd_cio,
                                cins2.Preco_cio, cins2.precoImProd_cio,
                                CAST(c.ins_cio AS VARCHAR(MAX)) AS pai, 
                                CAST(origem + CASE WHEN origem = '' THEN '' ELSE '|' END + pai AS VARCHAR(MAX)) AS origem, 
                                nivel + 1 AS nivel, 
                                CAST(c.Item_pla AS VARCHAR(20)) AS Item_pla,
                                cins2.Num_cio
                            FROM 
                                CInsOrca cins2 
                            INNER JOIN 
                                CTE c ON cins2.Comp_cio = c.Ins_cio 
                                      AND CAST(origem + CASE WHEN origem = '' THEN '' ELSE '|' END + pai AS VARCHAR(100)) LIKE origem + '%' 
                            WHERE 
                                cins2.Empresa_cio = C.Empresa_cio 
                                AND cins2.Obra_cio = c.Obra_cio 
                                AND cins2.NumOrca_cio = c.NumOrca_cio 
                                AND cins2.comp_cio = c.ins_cio 
                        )		
                SELECT co.*, Qtde_plm, Periodo_plm, pla.descr_pla, CASE WHEN pla.prodeq_pla = 0 THEN 1 ELSE pla.prodeq_pla END prodeq_pla, 
                           ISNULL((
                               CASE CivilPes_cio
                                    WHEN 1 THEN (
                                             CASE Tipo_cio
                                                  WHEN 2 THEN (
                                                           (co.coefProd_cio * co.Preco_cio) + (co.coefImProd_cio * co.precoImProd_cio)
                                                       )
                                                  WHEN 5 THEN (
                                                           (
                                                               (co.Preco_cio * co.coefProd_cio) + (co.CoefImProd_cio * co.PrecoImProd_cio)
                                                           ) * ISNULL(PlanilhaCInsOrca.DMT_PlaCIo, 1)
                                                       )
                                                  ELSE co.Preco_cio
                                             END
                                         )
                                    ELSE co.Preco_cio
                               END
                           ), 0) AS PrecoInsOrca, InsumoOrca.*,  op.Prod_op, CASE WHEN op.Prod_op = -3 THEN 'Indireto' ELSE PlanProd.descricao_ppl END DescProduto,
						   op.Contrato_op, CASE WHEN op.Contrato_op = -3 THEN 'Indireto' ELSE Nome_pes END DescContrato, Empresas.Desc_emp, Obras.descr_obr, Descr_ins, Orcamento.Desc_orc,
                           CASE WHEN Codigo_cger IS NOT NULL THEN Codigo_cger + ' - ' + Desc_cger ELSE '' END AS DescCategoria,
                            DescricaoItem
                    FROM Planilha pla
					LEFT JOIN OrcaPlan op
                        ON pla.Num_pla = op.NumPla_op
                        AND pla.Serv_pla <> '-1'
                    INNER JOIN (
						SELECT Empresa_cio ,
							   Obra_cio ,
							   NumOrca_cio ,
							   Comp_cio ,
							   Ins_cio ,
							   TIns_cio ,
							   ProdEq_Cio ,
                               civilPes_cio,
							   Tipo_cio,
							   SUM(Coef_cio) Coef_cio,
							   SUM(coefProd_cio) coefProd_cio,
							   SUM(coefImProd_cio) coefImProd_cio,
							   Preco_cio ,
							   precoImProd_cio ,
							   Item_pla ,
							   MIN(Num_cio) Num_cio
						FROM cte
						WHERE TIns_cio = 0
						GROUP BY Empresa_cio ,
								 Obra_cio ,
								 NumOrca_cio ,
								 Comp_cio ,
								 Ins_cio ,
								 TIns_cio ,
								 ProdEq_Cio ,
                                 civilPes_cio,
							     Tipo_cio,
								 Preco_cio ,
								 precoImProd_cio ,
								 Item_pla) co 
                        ON co.Empresa_cio = pla.Empresa_pla
                        AND co.Obra_cio = pla.Obra_pla
                        AND co.NumOrca_cio = pla.NumOrca_pla
                        AND co.Comp_cio = pla.Serv_pla
		            CROSS APPLY (SELECT SUM(pc.Qtde_plm) Qtde_plm, DATEADD(MONTH, DATEDIFF(MONTH, 0, pc.Periodo_plm), 0) Periodo_plm
							FROM PlanilhaCronograma pc
							WHERE pc.Empresa_plm = pla.Empresa_pla
							AND pc.Obra_plm = pla.Obra_pla
							AND pc.NumOrca_plm = pla.NumOrca_pla
							AND pc.Serv_plm = pla.Serv_pla
							and pc.Item_plm = pla.Item_pla
							GROUP BY DATEADD(MONTH, DATEDIFF(MONTH, 0, pc.Periodo_plm), 0)) PC
					INNER JOIN Orcamento
					ON Empresa_orc = co.Empresa_cio
					AND Obra_orc = co.Obra_cio
					AND Cod_orc = co.NumOrca_cio
						INNER JOIN InsumoOrca
						ON Empresa_InsO = co.Empresa_cio
						AND Obra_InsO = co.Obra_cio
						AND CodOrc_InsO = co.NumOrca_cio
						AND CodIns_InsO = co.Ins_cio
						LEFT JOIN PlanilhaCInsOrca  AS PlanilhaCInsOrca
                          ON  co.Empresa_cio = PlanilhaCInsOrca.Empresa_PlaCIo
                         AND co.Obra_cio = PlanilhaCInsOrca.Obra_PlaCIo
                         AND co.NumOrca_cio = PlanilhaCInsOrca.NumOrca_PlaCIo
                         AND co.Comp_cio = PlanilhaCInsOrca.Comp_PlaCIo
                         AND co.Ins_cio = PlanilhaCInsOrca.Ins_PlaCIo
                         AND co.Item_pla = PlanilhaCInsOrca.Item_PlaCIo
                        LEFT JOIN InsumosGeral
                           ON Cod_ins = co.Ins_cio
                        LEFT JOIN CategoriasDeInsumo
                           ON Categ_ins = Codigo_cger
						LEFT JOIN PlanProd
						ON Prod_ppl = op.Prod_op
						AND Contrato_ppl = op.Contrato_op
                        AND Empresa_ppl = co.Empresa_cio
                        AND Obra_ppl = co.Obra_cio
				    LEFT JOIN Pessoas
	                            ON cod_pes = CodPes_ppl
								LEFT JOIN Empresas
								ON co.Empresa_cio = Empresas.Codigo_emp
								LEFT JOIN Obras
								ON co.Empresa_cio = Obras.Empresa_obr
								AND co.Obra_cio = Obras.cod_obr
             OUTER APPLY (SELECT descr_pla DescricaoItem
	                FROM (SELECT
			                MAX(Planilha.Item_pla) OVER () AS ItemPai
		                   ,descr_pla
		                   ,Planilha.Item_pla
		                FROM Planilha
		                WHERE Serv_pla = '-1'
		                AND Planilha.Empresa_pla = pla.Empresa_pla
		                AND Planilha.Obra_pla = pla.Obra_pla
		                AND Planilha.NumOrca_pla = pla.NumOrca_pla
		                AND pla.Item_pla LIKE Planilha.Item_pla + '%'
		           GROUP BY descr_pla
				           ,Planilha.Item_pla) AS Resultado
	                  WHERE Resultado.Item_pla = Resultado.ItemPai) AS Resultado
                    WHERE co.Coef_cio > 0
                      AND PC.Qtde_plm > 0
                      AND co.Preco_cio > 0
                      AND InsumoOrca.Ncompra_insO > 0
                      AND InsumoOrca.NumPgto_insO > 0 
                      AND ISNULL(InsumoOrca.TFcompra_insO,'') <> ''
                      AND ISNULL(InsumoOrca.Tvenc_insO,'') <> ''", Replace(listaOrcamentos, "'", "''")))

            insOrc.loadDefaultView(sql.ToString)

            Return insOrc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Maps one query row into an InsumoOrcamento spanning the whole month of Periodo_plm: day 1 up
    ''' to that month's day count. Tipo_cio and prodeq_pla drive the productivity division. DBNull
    ''' report fields are turned into empty strings by concatenating with "". A missing
    ''' PgtoEntPed_insO counts as 0, a missing Tpagto_insO as 0, and a missing G1G2_insO as Controle
    ''' 2.
    ''' </summary>
    Private Function PreencherDadosInsumoOrcCronograma(dados As DataRow) As InsumoOrcamento

        Try
            Dim insumoOrcamento As New InsumoOrcamento


            insumoOrcamento = PreencherDadosInsumoOrcProjecao(CShort(dados("Empresa_cio")), CStr(dados("Obra_cio")), CInt(dados("NumOrca_cio")), CStr(dados("Ins_cio")), 1, CByte(Date.DaysInMonth(CDate(dados("Periodo_plm")).Year,
            CDate(dados("Periodo_plm")).Month)), CDbl(dados("Coef_cio")), CDbl(dados("Qtde_plm")), CDate(dados("Periodo_plm")), CByte(dados("CompraDias_insO")), CByte(dados("EntregaDias_insO")),
            CByte(dados("UtilDias_insO")), CByte(dados("Ncompra_insO")), CStr(dados("TFcompra_insO")), CByte(If(IsDBNull(dados("PgtoEntPed_insO")), 0, dados("PgtoEntPed_insO"))),
            CDbl(dados("PrecoInsOrca")), CShort(dados("NumPgto_insO")), CStr(dados("Tvenc_insO")), dados("Tipo_cio"), dados("prodeq_pla"))

            insumoOrcamento.DescEmpresa = CStr(dados("Desc_emp") & "")
            insumoOrcamento.DescObra = CStr(dados("descr_obr") & "")
            insumoOrcamento.DescOrcamento = CStr(dados("Desc_orc") & "")
            insumoOrcamento.DescInsumo = CStr(dados("Descr_ins") & "")

            If (dados("Tpagto_insO") & "") <> "" Then
                insumoOrcamento.TipoPagamento = dados("Tpagto_insO")
            Else
                insumoOrcamento.TipoPagamento = CByte(0)
            End If
            insumoOrcamento.Item = CStr(dados("Item_pla") & "")
            insumoOrcamento.DescricaoItem = CStr(dados("DescricaoItem") & "")
            insumoOrcamento.CodServico = CStr(dados("Comp_cio") & "")
            insumoOrcamento.DescServico = CStr(dados("descr_pla") & "")
            insumoOrcamento.Unidade = CStr(dados("CodUn_InsO") & "")
            insumoOrcamento.Categoria = CStr(dados("DescCategoria") & "")

            ' Product and contract come from a LEFT JOIN, so they are copied only when the row has
            ' one.
            If dados("Prod_op") & "" <> "" Then
                insumoOrcamento.Produto = dados("Prod_op")
                insumoOrcamento.DescProduto = CStr(dados("DescProduto"))
                insumoOrcamento.Contrato = dados("Contrato_op")
                insumoOrcamento.DescContrato = CStr(dados("DescContrato"))
            End If

            If dados("G1G2_insO") & "" <> "" Then
                insumoOrcamento.Controle = dados("G1G2_insO")
            Else
                insumoOrcamento.Controle = 2
            End If
            insumoOrcamento.Origem = _origem

            Return insumoOrcamento

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies the report-only fields of the insumo onto a result row. It is used only outside
    ''' simulation mode, where rows are later grouped by these fields. A null or zero Produto leaves
    ''' product and contract unset on the row.
    ''' </summary>
    Private Sub PreencherDadosRetornoVisualizacaoCronograma(insumo As InsumoOrcamento, insumoSimulacao As SimulacaoComprasPgto)

        Try

            insumoSimulacao.Empresa = insumo.Empresa
            insumoSimulacao.Obra = insumo.Obra
            insumoSimulacao.orcamento = insumo.orcamento
            insumoSimulacao.insumo = insumo.insumo
            insumoSimulacao.DescEmpresa = insumo.DescEmpresa
            insumoSimulacao.DescObra = insumo.DescObra
            insumoSimulacao.DescOrcamento = insumo.DescOrcamento
            insumoSimulacao.DescInsumo = insumo.DescInsumo
            insumoSimulacao.TipoPagamento = insumo.TipoPagamento
            insumoSimulacao.Controle = insumo.Controle
            insumoSimulacao.Item = insumo.Item
            insumoSimulacao.DescricaoItem = insumo.DescricaoItem
            insumoSimulacao.CodServico = insumo.CodServico
            insumoSimulacao.DescServico = insumo.DescServico
            insumoSimulacao.Unidade = insumo.Unidade
            insumoSimulacao.Categoria = insumo.Categoria

            If insumo.Produto <> 0 Then
                insumoSimulacao.Produto = insumo.Produto
                insumoSimulacao.DescProduto = insumo.DescProduto
                insumoSimulacao.Contrato = insumo.Contrato
                insumoSimulacao.DescContrato = insumo.DescContrato
            End If
            insumoSimulacao.Mes = insumo.Mes
            insumoSimulacao.Origem = insumo.Origem

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub MontarListaDadosInsCalcCronograma(listaOrcamentos As String)

        Dim sql As New System.Text.StringBuilder
        Dim dadosInsOrca As New CInsOrca

        Try

            dadosInsOrca = ConsultarDadosInsCalcCronograma(listaOrcamentos)

            ' Replaces _listaInsumoOrc entirely, so insumos added earlier through
            ' AdicionarInsumoLista are dropped.
            _listaInsumoOrc = dadosInsOrca.GetDataSet.Tables(0).AsEnumerable.Select(Function(x) PreencherDadosInsumoOrcCronograma(x)).ToList

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Function ConsultarDescontosInsCalcCronograma(listaOrcamentos As String) As InsumoOrcaDesconto

        Dim sql As New System.Text.StringBuilder
        Dim desconto As New InsumoOrcaDesconto

        Try
            ' Loads every discount attached to an InsumoOrca of the listed budgets, along with the
            ' budget keys it is matched on later. Quotes in the list are doubled as in the main
            ' query.
            sql.Append(String.Format("SELECT InsumoOrcaDesconto.InsumoDesc_ciod,
                                InsumoOrcaDesconto.Porc_ciod, 
                                InsumoOrcaDesconto.TVenc_ciod, 
                                Empresa_InsO, 
                                Obra_InsO, 
                                CodIns_InsO, 
                                CodOrc_InsO
		                   FROM InsumoOrcaDesconto
		             INNER JOIN InsumoOrca
		                     ON NumInsO_ciod = Num_insO
		             INNER JOIN dbo.fn_ListEmpObrNum('{0}',',') AS Orcamentos
						     ON InsumoOrca.Empresa_InsO = Orcamentos.Empresa
						    AND InsumoOrca.Obra_InsO = Orcamentos.Obra
						    AND InsumoOrca.CodOrc_InsO = Orcamentos.Numero", Replace(listaOrcamentos, "'", "''")))

            desconto.loadDefaultView(sql.ToString)

            Return desconto

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub MontarListaDescontosInsCalcCronograma(listaOrcamentos As String)

        Dim sql As New System.Text.StringBuilder
        Dim cInsOrcaDesconto As New InsumoOrcaDesconto

        Try

            cInsOrcaDesconto = ConsultarDescontosInsCalcCronograma(listaOrcamentos)

            ' Replaces ListaDesconto, so discounts added with AdicionarInsumoDesconto before this
            ' call are discarded.
            ListaDesconto = cInsOrcaDesconto.GetDataSet.Tables(0).AsEnumerable.Select(Function(x) New InsumoOrcDesc With {
            .Empresa = CShort(x("Empresa_InsO")),
            .Obra = CStr(x("Obra_InsO")),
            .orcamento = CInt(x("CodOrc_InsO")),
            .insumoOrc = CStr(x("CodIns_InsO")),
            .insumoDesc = CStr(x("InsumoDesc_ciod")),
            .Porcentual = CDbl(x("Porc_ciod")),
            .TVenc = CStr(x("TVenc_ciod"))
            }).ToList

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Projects every insumo in _listaInsumoOrc in list order, appending to ListaSimulacao.
    ''' MontarParametrosProjecao must already have loaded _listaTVenc.
    ''' </summary>
    Public Sub SimularProjecaoPorLista()

        Try

            For Each item In _listaInsumoOrc
                SimularProjecao(item)
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Funções Privadas"

    ''' <summary>
    ''' Loads the settings every simulation depends on: the first-order frequency flag and the full
    ''' due-date type table. Both public entry points call it before projecting.
    ''' </summary>
    Private Sub MontarParametrosProjecao()
        Dim gerTipoDuracao As New GerTipoVencimento

        Try

            ' Compared case-insensitively, with "nao" as the default when the setting is absent.
            If New GerConfiguracoesUAU().ConsultarConfigGerais("ConfGeral", "WFreqSobrePrimeiroPedidoProj", "nao").ToLower() = "sim" Then
                _FreqSobrePrimeiroPedido = True
            End If

            _listaTVenc = gerTipoDuracao.ConsultarTipoVencimento()

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' An insumo with price 0 produces no rows. Otherwise each purchase is added and, in simulation
    ''' mode or with origem 5, is immediately followed by its payments. SimularProjecaoPagamento
    ''' reads the last row added and insumo.dataBase, so the two calls must stay in this order.
    ''' </summary>
    Private Sub SimularProjecao(insumo As InsumoOrcamento)

        Try

            If insumo.preco = 0 Then
                Exit Sub
            End If

            CarregarInfoTipoVencimento(insumo)

            ' Purchases are numbered from 1 so that SimularProjecaoCompra can tell the first
            ' purchase from the last.
            For x = 1 To insumo.Ncompra

                _listaSimulacao.Add(SimularProjecaoCompra(CByte(x), insumo))

                If _simulacao Or (Not _simulacao And _origem = 5) Then
                    Dim listaPagamento As List(Of SimulacaoComprasPgto) = SimularProjecaoPagamento(insumo)
                    _listaSimulacao.AddRange(listaPagamento)
                End If

                ' In simulation mode, an all-Nothing row separates each purchase group from the
                ' next.
                If _simulacao Then _listaSimulacao.Add(New SimulacaoComprasPgto)

            Next

            ' The total row uses the string property dataSolicitacao as a label, and its total is
            ' the full quantity times price.
            If _simulacao Then
                _listaSimulacao.Add(New SimulacaoComprasPgto() With {.dataSolicitacao = "Total: ", .qtdeSolicitada = insumo.qtdeTotalSolicitada,
                               .preco = insumo.preco, .total = insumo.qtdeTotalSolicitada * insumo.preco})
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the purchase and payment due-date rules for the insumo's codes by filtering
    ''' _listaTVenc and reading GetInfoData. The filter is cleared after each lookup so later
    ''' lookups start from the full table.
    ''' </summary>
    Private Sub CarregarInfoTipoVencimento(insumo As InsumoOrcamento)

        Dim gerTVenc As New GerTipoVencimento

        Try

            _listaTVenc.Filter = "Cod_tv = '" & insumo.TVencCompra & "'"
            _infoTipoVencCompra = _listaTVenc.GetInfoData
            _listaTVenc.Filter = ""

            _listaTVenc.Filter = "Cod_tv = '" & insumo.TVencPgto & "'"
            _infoTipoVencPgto = _listaTVenc.GetInfoData
            _listaTVenc.Filter = ""

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Computes one purchase by stepping insumo.dataAplicacao forward from the previous purchase,
    ''' which mutates the insumo. The date is clamped to the window end, and the other dates are
    ''' derived backwards from it. Example: application on the 20th, CompraDias 5, EntregaDias 3,
    ''' UtilDias 2 give request and order on the 10th, purchase order on the 15th and delivery on
    ''' the 18th. It also sets insumo.dataBase, the starting date for the payments.
    ''' </summary>
    Private Function SimularProjecaoCompra(contNumCompra As Byte, insumo As InsumoOrcamento) As SimulacaoComprasPgto

        Dim gerTVenc As New GerTipoVencimento
        Dim totPMES As Integer
        Dim dataSolicitacao, dataAux As Date
        Dim dataPedido As Date
        Dim dataOrdemCompra As Date
        Dim dataEntrega As Date
        Dim novaCompra As SimulacaoComprasPgto

        Try

            totPMES = insumo.CompraDias + insumo.EntregaDias + insumo.UtilDias

            ' With the flag set, every purchase passes through ProximaData, and only the first
            ' passes True. Otherwise the first purchase keeps the window start and later ones are
            ' stepped with False.
            If _FreqSobrePrimeiroPedido Then
                insumo.dataAplicacao = gerTVenc.ProximaData(insumo.dataAplicacao, _infoTipoVencCompra, (IIf(contNumCompra > 1, False, True)), 1, CInt(insumo.Empresa), insumo.Obra)
            ElseIf contNumCompra > 1 Then
                insumo.dataAplicacao = gerTVenc.ProximaData(insumo.dataAplicacao, _infoTipoVencCompra, False, 1, CInt(insumo.Empresa), insumo.Obra)
            End If

            ' Purchases that would fall past the window end all land on its last day.
            If insumo.dataAplicacao > insumo.dataFimDoMes Then
                insumo.dataAplicacao = insumo.dataFimDoMes
            End If

            dataSolicitacao = insumo.dataAplicacao.AddDays(-1 * totPMES)

            dataPedido = DateAdd("d", -1 * (insumo.CompraDias + insumo.EntregaDias + insumo.UtilDias), insumo.dataAplicacao)
            dataEntrega = DateAdd("d", -1 * insumo.UtilDias, insumo.dataAplicacao)
            dataOrdemCompra = DateAdd("d", -1 * insumo.EntregaDias, dataEntrega)

            ' The last purchase absorbs the rounding remainder. For example, if Round gives 33.33
            ' for 100 / 3, the last purchase takes 100 − 66.66 = 33.34.
            If contNumCompra = insumo.Ncompra Then
                insumo.qtdeSolicitadaC = Talledex.UAU.Comp.MetodosGerais.Round(insumo.qtdeTotalSolicitada - (insumo.qtdeSolicitadaC * (insumo.Ncompra - 1)), 2, MidpointRounding.AwayFromZero)
            End If

            novaCompra = New SimulacaoComprasPgto With {.Empresa = insumo.Empresa, .Obra = insumo.Obra, .insumo = insumo.insumo, .dataAplicacao = insumo.dataAplicacao, .dataEntrega = dataEntrega,
                .dataOrdemCompra = dataOrdemCompra, .dataPedido = dataPedido, .dataSolicitacao = dataSolicitacao, .qtdeSolicitada = insumo.qtdeSolicitadaC, .preco = insumo.preco, .total = insumo.qtdeSolicitadaC * insumo.preco, .tipoParcela = 0}


            ' In the cronograma path, purchase rows get Date.MinValue as their payment date plus
            ' the report fields used for grouping.
            If Not _simulacao Then
                novaCompra.dataPagamento = Date.MinValue
                PreencherDadosRetornoVisualizacaoCronograma(insumo, novaCompra)
            End If

            ' Payments start from the delivery date when TipoPgtoSobreEntPed is 1. Otherwise they
            ' start from request date + CompraDias. In the example above these are the 18th and
            ' the 15th.
            dataAux = insumo.dataAplicacao.AddDays(-insumo.UtilDias)

            If insumo.TipoPgtoSobreEntPed = 1 Then
                insumo.dataBase = dataAux
            Else
                insumo.dataBase = dataSolicitacao.AddDays(insumo.CompraDias)
            End If

            Return novaCompra

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Splits one purchase into NumPgto installments, with due dates chained through the payment
    ''' rule from insumo.dataBase. Every discount entry of the insumo adds a separate row per
    ''' installment, carrying its share of the undiscounted value on its own due-date rule. The rows
    ''' are returned sorted by payment date.
    ''' </summary>
    Private Function SimularProjecaoPagamento(insumo As InsumoOrcamento) As List(Of SimulacaoComprasPgto)

        Dim gerTVenc As New GerTipoVencimento
        Dim totalParcela As Double
        Dim i As Integer
        Dim dataVencimento As Date
        Dim novoPgto As SimulacaoComprasPgto
        Dim valorParcela, ultimoValorParcela As Double
        Dim listaPagamentoBanco As New List(Of SimulacaoComprasPgto)
        Dim infoTVencimento As TipoVencInfo
        Dim pos As Integer

        Try

            ' Per-installment quantity: the insumo total divided by purchases and then by
            ' payments, using Round(…, 2, AwayFromZero).
            totalParcela = Talledex.UAU.Comp.MetodosGerais.Round((insumo.qtdeTotalSolicitada / insumo.Ncompra) / insumo.NumPgto, 2, MidpointRounding.AwayFromZero)
            i = 1
            dataVencimento = insumo.dataBase
            ' Index of the purchase row SimularProjecao added just before this call. Its request
            ' date is the earliest allowed due date.
            pos = _listaSimulacao.Count - 1

            For i = 1 To insumo.NumPgto
                novoPgto = New SimulacaoComprasPgto()
                novoPgto.Empresa = insumo.Empresa
                novoPgto.Obra = insumo.Obra
                If i = 1 Then
                    dataVencimento = gerTVenc.ProximaData(dataVencimento, _infoTipoVencPgto, True, 1, CInt(insumo.Empresa), insumo.Obra)
                Else
                    dataVencimento = gerTVenc.ProximaData(dataVencimento, _infoTipoVencPgto, False, 1, CInt(insumo.Empresa), insumo.Obra)
                End If

                ' dataSolicitacao is stored as text, so it is converted back with CDate. A due
                ' date earlier than the request is moved up to the request date.
                If (dataVencimento < CDate(_listaSimulacao(pos).dataSolicitacao)) Then
                    dataVencimento = _listaSimulacao(pos).dataSolicitacao
                End If

                novoPgto.dataPagamento = dataVencimento

                ' Each installment steps from the previous one, and the discount rows below use
                ' this installment's date.
                insumo.dataBase = dataVencimento

                ' The last installment takes qtdeSolicitadaP minus the earlier ones. Example: with
                ' qtdeSolicitadaP 33.33 and 16.67 per installment over 2 payments, the last gets
                ' 16.66.
                If i = insumo.NumPgto Then
                    valorParcela = Talledex.UAU.Comp.MetodosGerais.ArredN(insumo.qtdeSolicitadaP - (totalParcela * (insumo.NumPgto - 1)), 2)
                Else
                    valorParcela = totalParcela
                End If

                ' Value = quantity × price at 2 decimals. With porcDesconto above 0, the payment
                ' row is net of the whole discount and its quantity is recomputed from price.
                ' Example: 16.67 × 10 = 166.70 with 10% gives 150.03 and quantity from 15.003.
                ultimoValorParcela = CDbl(FormatNumber(valorParcela * insumo.preco, 2))
                If insumo.porcDesconto > 0 Then
                    ultimoValorParcela = CDbl(Format(ultimoValorParcela - (ultimoValorParcela * (insumo.porcDesconto / 100)), "Standard"))
                    novoPgto.qtdeSolicitada = Talledex.UAU.Comp.MetodosGerais.ArredN(ultimoValorParcela / insumo.preco, 2)
                Else
                    novoPgto.qtdeSolicitada = valorParcela
                End If

                novoPgto.preco = insumo.preco
                novoPgto.total = ultimoValorParcela
                novoPgto.tipoParcela = 1

                If Not _simulacao Then
                    novoPgto.dataAplicacao = Date.MinValue
                    novoPgto.dataEntrega = Date.MinValue
                    novoPgto.dataOrdemCompra = Date.MinValue
                    novoPgto.dataPedido = Date.MinValue

                    PreencherDadosRetornoVisualizacaoCronograma(insumo, novoPgto)
                End If

                listaPagamentoBanco.Add(novoPgto)

                ' Resets to the undiscounted value so that each discount row takes its percentage
                ' of the gross amount. In the example, a 10% entry gives 16.67, and 150.03 + 16.67
                ' = 166.70.
                ultimoValorParcela = FormatNumber(valorParcela * insumo.preco, 2)

                ' Every discount entry for this insumo adds a tipoParcela 2 row, priced by its own
                ' due-date rule looked up in _listaTVenc.
                For Each item In _listaDesconto.Where(Function(x) x.Empresa = insumo.Empresa And x.Obra = insumo.Obra And x.orcamento = insumo.orcamento And x.insumoOrc = insumo.insumo).ToList()

                    infoTVencimento = New TipoVencInfo
                    _listaTVenc.Filter = "Cod_tv = '" & item.TVenc & "'"
                    infoTVencimento = _listaTVenc.GetInfoData
                    _listaTVenc.Filter = ""

                    novoPgto = New SimulacaoComprasPgto()
                    novoPgto.Empresa = insumo.Empresa
                    novoPgto.Obra = insumo.Obra
                    novoPgto.total = CDbl(FormatNumber((ultimoValorParcela * (item.Porcentual / 100)), 2))
                    novoPgto.preco = insumo.preco
                    novoPgto.qtdeSolicitada = Talledex.UAU.Comp.MetodosGerais.ArredN(novoPgto.total / insumo.preco, 2)

                    ' True is passed only while the list holds just the first installment, meaning
                    ' only for the discount rows of the first installment before any discount row
                    ' has been added.
                    If listaPagamentoBanco.Count = 1 Then
                        novoPgto.dataPagamento = gerTVenc.ProximaData(insumo.dataBase, infoTVencimento, True, 1, CInt(insumo.Empresa), insumo.Obra)
                    Else
                        novoPgto.dataPagamento = gerTVenc.ProximaData(insumo.dataBase, infoTVencimento, False, 1, CInt(insumo.Empresa), insumo.Obra)
                    End If

                    novoPgto.tipoParcela = 2

                    If Not _simulacao Then
                        novoPgto.dataAplicacao = Date.MinValue
                        novoPgto.dataEntrega = Date.MinValue
                        novoPgto.dataOrdemCompra = Date.MinValue
                        novoPgto.dataPedido = Date.MinValue

                        PreencherDadosRetornoVisualizacaoCronograma(insumo, novoPgto)
                    End If

                    listaPagamentoBanco.Add(novoPgto)

                Next
            Next

            ' Payments and discounts are interleaved by due date before they are appended after
            ' their purchase.
            listaPagamentoBanco = listaPagamentoBanco.OrderBy(Function(x) x.dataPagamento).ToList()
            Return listaPagamentoBanco

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Appends without any duplicate check, so the same insumo added twice is projected twice.
    ''' </summary>
    Private Sub AdicionarInsumoLista(insumoOrc As InsumoOrcamento)

        Try

            _listaInsumoOrc.Add(insumoOrc)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Registers a discount that SimularProjecaoInsumo will see. It must be called before that
    ''' method, since porcDesconto is summed when the insumo is built. CalcularCronogramaCompras
    ''' replaces the whole list.
    ''' </summary>
    Public Sub AdicionarInsumoDesconto(empresa As Short, obra As String, orcamento As Integer, insumoOrc As String, insumoDesconto As String, porcentual As Double, tVencimento As String)

        Dim NovoDesconto As New InsumoOrcDesc

        Try

            NovoDesconto.Empresa = empresa
            NovoDesconto.Obra = obra
            NovoDesconto.orcamento = orcamento
            NovoDesconto.insumoOrc = insumoOrc
            NovoDesconto.insumoDesc = insumoDesconto
            NovoDesconto.Porcentual = porcentual
            NovoDesconto.TVenc = tVencimento

            _listaDesconto.Add(NovoDesconto)

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region


#Region "Classes"
    ''' <summary>
    ''' One discount on a budget insumo: Porcentual is a percentage of each installment's value, and
    ''' TVenc is the due-date type code for its discount rows.
    ''' </summary>
    Public Class InsumoOrcDesc
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property orcamento As Integer
        Public Property insumoOrc As String
        Public Property insumoDesc As String
        Public Property Porcentual As Double
        Public Property TVenc As String
    End Class

    ''' <summary>
    ''' Working state for one insumo. dataAplicacao, qtdeSolicitadaC and dataBase are rewritten
    ''' during simulation, so one instance serves one projection in purchase order.
    ''' </summary>
    Public Class InsumoOrcamento

        Public Property Empresa As Short
        Public Property Obra As String
        Public Property orcamento As Integer
        Public Property insumo As String
        Public Property dataAplicacao As Date
        Public Property dataFimDoMes As Date
        Public Property qtdeSolicitadaC As Double
        Public Property qtdeSolicitadaP As Double
        Public Property qtdeTotalSolicitada As Double

        Public Property preco As Double
        Public Property porcDesconto As Double

        Public Property Mes As Date
        Public Property Ncompra As Integer
        Public Property NumPgto As Integer
        Public Property TipoPgtoSobreEntPed As Integer
        Public Property CompraDias As Integer
        Public Property EntregaDias As Integer
        Public Property UtilDias As Integer

        Public Property TVencPgto As String
        Public Property TVencCompra As String
        ''' <summary>
        ''' Start date for the installments. SimularProjecaoCompra sets it, and
        ''' SimularProjecaoPagamento advances it to each due date it computes.
        ''' </summary>
        Public Property dataBase As Date

        'Desnecessarios na logica, porem adicionados para a emissao de Relatorio
        Public Property DescEmpresa As String
        Public Property DescObra As String
        Public Property DescOrcamento As String
        Public Property DescInsumo As String
        Public Property TipoPagamento As Byte?
        Public Property Controle As Byte?
        Public Property Item As String
        Public Property DescricaoItem As String
        Public Property CodServico As String
        Public Property DescServico As String
        Public Property Unidade As String
        Public Property Categoria As String
        Public Property Origem As Byte
        Public Property Produto As Integer?
        Public Property DescProduto As String
        Public Property Contrato As Integer?
        Public Property DescContrato As String

    End Class

    ''' <summary>
    ''' One output row: a purchase (tipoParcela 0), a payment (1), a discount (2), a blank
    ''' separator, or the simulation total. The nullable fields let separator rows stay empty.
    ''' </summary>
    Public Class SimulacaoComprasPgto

        Public Property Empresa As Short
        Public Property Obra As String
        Public Property orcamento As Integer
        Public Property insumo As String

        ''' <summary>
        ''' Text rather than a date so that the simulation total row can carry the "Total: " label.
        ''' Purchase rows store the date as its string form.
        ''' </summary>
        Public Property dataSolicitacao As String
        Public Property dataPagamento As Date?
        Public Property qtdeSolicitada As Double?
        Public Property preco As Double?
        Public Property total As Double?
        Public Property dataPedido As Date?
        Public Property dataOrdemCompra As Date?
        Public Property dataEntrega As Date?
        Public Property dataAplicacao As Date?
        Public Property tipoParcela As Byte?

        'Desnecessarios na logica, porem adicionados para a emissao de Relatorio
        Public Property DescEmpresa As String
        Public Property DescObra As String
        Public Property DescOrcamento As String
        Public Property DescInsumo As String
        Public Property TipoPagamento As Byte?
        Public Property Controle As Byte?
        Public Property Item As String
        Public Property DescricaoItem As String
        Public Property CodServico As String
        Public Property DescServico As String
        Public Property Unidade As String
        Public Property Categoria As String
        Public Property Origem As Byte
        Public Property Produto As Integer
        Public Property DescProduto As String
        Public Property Contrato As Integer
        Public Property DescContrato As String

        Public Property Mes As Date

    End Class
#End Region

End Class
