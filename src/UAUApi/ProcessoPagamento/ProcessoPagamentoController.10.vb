' Helpers for the payment-process controller that turn a GravarProcessoRequest and a Talledex
' ProcessoPagamento into Talledex repository records. PreencherInfoItensProc builds the process
' items from the request, with planning links, contract additive splits and stock entries. The
' other helpers read a ProcessoPagamento whose Dados_proc, ListaItensProcesso, listaAcrescDesc,
' ListaParcProc and DadosProcParam must already be filled, and build purchase-order, order-item
' and cash records from it. Only PreencherInfoHistoricoDtEntrega writes anything, through
' GerEstoque; the rest return unsaved objects. Every Catch rethrows with a bare Throw, so callers
' see the original exception and stack.
Imports System.Web.Http
Imports System.Web.Http.Description
Imports UAUApi.Models.ProcessoPagamento
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.Hosting
Imports System.Net.Http
Imports UAUApi.Models
Imports System.ComponentModel.DataAnnotations
Imports Dradevio.Utils.ValidationHelper
Imports System.Web.Http.Results
Imports System.Web
Imports UAU.Comp

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController
        ''' <summary>
        ''' Builds one ItensProcessoPagamento per request item and collects them in a local
        ''' ProcessoPagamento, whose list is returned. The desconto entries are summed and split
        ''' across each item's planning links in proportion to their gross value. When itensProc is
        ''' Nothing, no item is added.
        ''' </summary>
        Private Function PreencherInfoItensProc(itensProc As List(Of ItensProcesso), desconto As List(Of Talledex.UAU.Repositorio.AcrescDesc_ProcInfo), processoPgto As GravarProcessoRequest) As List(Of Talledex.UAU.Comp.ItensProcessoPagamento)
            Dim itProcInfo As New Talledex.UAU.Repositorio.Itens_ProcInfo
            Dim itemProcSIInfo As New Talledex.UAU.Repositorio.ItemProcSIInfo
            Dim adContSI As New Talledex.UAU.Repositorio.AdContSiInfo

            Dim processoPagamento As New Talledex.UAU.Comp.ProcessoPagamento

            Dim itemProcPgto As New Talledex.UAU.Comp.ItensProcessoPagamento()
            Dim descontoProc As Double = 0
            Dim valorTotalProc As Double = 0
            Dim fEstoqueInfo As New Talledex.UAU.Repositorio.FEstoqueInfo
            Dim planejamentoComp2 As New Talledex.UAU.Comp.GerPlanejamento
            Dim conversaoDeUnid As New Talledex.UAU.Comp.GerConversaoUnid
            Dim qtdeInsumoConv As Double
            Dim precoInsumoConv As Double
            Dim insumo As New Talledex.UAU.Repositorio.Insumos
            Dim unid_ins As New Talledex.UAU.Repositorio.UnidInsumoGeral
            Dim diferencaDesconto As Double

            If Not IsNothing(itensProc) Then
                ' The gross total of all items is formatted to two decimals and converted back to
                ' Double. It is the denominator for every proportional discount share below, so a
                ' zero total would make those shares infinite or NaN.
                valorTotalProc = Format(itensProc.Sum(Function(f) f.Preco * f.Quantidade), "#,##0.00")
                For Each itemProc In itensProc
                    itProcInfo = New Talledex.UAU.Repositorio.Itens_ProcInfo
                    itemProcPgto = New Talledex.UAU.Comp.ItensProcessoPagamento

                    itProcInfo.Empresa_item = processoPgto.Empresa
                    itProcInfo.ObraProc_Item = processoPgto.Obra
                    itProcInfo.CodInsProc_Item = itemProc.Item
                    ' NumCotProc_Item is -1 only when stock is not controlled and TipoProcesso is
                    ' not 11; every other combination gets -2.
                    If processoPgto.ControlarEstoque = 0 And Not processoPgto.TipoProcesso = 11 Then
                        itProcInfo.NumCotProc_Item = -1
                    Else
                        itProcInfo.NumCotProc_Item = -2
                    End If
                    ' Each optional field follows the same rule: null or empty text stores a
                    ' database null, not a zero or an empty string.
                    If String.IsNullOrEmpty(itemProc.Quantidade) Then
                        itProcInfo.SetColumnNull(itProcInfo.ColumnNames.QtdeProc_Item)
                    Else
                        itProcInfo.QtdeProc_Item = itemProc.Quantidade
                    End If
                    If String.IsNullOrEmpty(itemProc.Preco) Then
                        itProcInfo.SetColumnNull(itProcInfo.ColumnNames.ValUnitProc_Item)
                    Else
                        itProcInfo.ValUnitProc_Item = itemProc.Preco
                    End If
                    If String.IsNullOrEmpty(itemProc.Cap) Then
                        itProcInfo.SetColumnNull(itProcInfo.ColumnNames.CapInsProc_Item)
                    Else
                        itProcInfo.CapInsProc_Item = itemProc.Cap
                    End If
                    If String.IsNullOrEmpty(itemProc.CategoriaMovimentacaoFinanceira) Then
                        itProcInfo.SetColumnNull(itProcInfo.ColumnNames.CategMovFin_Item)
                    Else
                        itProcInfo.CategMovFin_Item = itemProc.CategoriaMovimentacaoFinanceira
                    End If
                    If String.IsNullOrEmpty(itemProc.Unidade) Then
                        itProcInfo.SetColumnNull(itProcInfo.ColumnNames.UnidProc_Item)
                    Else
                        itProcInfo.UnidProc_Item = itemProc.Unidade
                    End If
                    itProcInfo.ValDiferenca_Item = 0
                    itProcInfo.SetColumnNull(itProcInfo.ColumnNames.ItemContProc_Item)

                    itemProcPgto.tipoItem = processoPgto.TipoItem

                    itemProcPgto.Itens_proc = itProcInfo
                    ' Planning links are processed only when VinculoPL is present. In that case
                    ' desconto must not be Nothing, because Sum on Nothing throws.
                    If Not IsNothing(itemProc.VinculoPL) Then
                        descontoProc = desconto.Sum(Function(f) f.Valor_acd)
                        ' The rounding residue is reset per item, so each item's last link absorbs
                        ' only the residue of that item's own links.
                        diferencaDesconto = 0
                        For Each vnc In itemProc.VinculoPL
                            itemProcSIInfo = New Talledex.UAU.Repositorio.ItemProcSIInfo
                            itemProcSIInfo.Empresa_itsi = processoPgto.Empresa
                            itemProcSIInfo.Obra_itsi = processoPgto.Obra
                            itemProcSIInfo.InsumoProc_itsi = itemProc.Item
                            itemProcSIInfo.Item_itsi = vnc.Item
                            itemProcSIInfo.Prod_itsi = vnc.CodigoProduto
                            itemProcSIInfo.Contrato_itsi = vnc.Contrato
                            itemProcSIInfo.Comp_itsi = vnc.Servico
                            itemProcSIInfo.InsumoPL_itsi = vnc.Insumo

                            ' Stored as the first day of the planning month: "01/" followed by the
                            ' two-digit month and four-digit year.
                            itemProcSIInfo.PLMes_itsi = "01" & "/" & vnc.MesPlanejamento.ToString("MM/yyyy")
                            insumo = planejamentoComp2.ConsultarInsumosPorChave(processoPgto.Empresa, processoPgto.Obra, vnc.Insumo)
                            ' The request's price and quantity are converted to the insumo's
                            ' registered unit only when the insumo is found, G1G2_ins is 1, a unit
                            ' was sent and it differs from the registered one. In every other case
                            ' the values are stored as they came, taking the price from the item
                            ' when G1G2_ins is 1 and from the link otherwise.
                            If Not insumo.DefaultView.EOF Then
                                If insumo.G1G2_ins = 1 Then
                                    If Not String.IsNullOrEmpty(itemProc.Unidade) Then
                                        If Not itemProc.Unidade = insumo.Unid_ins Then
                                            ' Converter reports success as a Boolean. The price
                                            ' (mode 1) is converted only when the quantity (mode
                                            ' 0) converted, and the quantity is stored as its
                                            ' absolute value.
                                            If conversaoDeUnid.Converter(0, vnc.Quantidade, qtdeInsumoConv, itemProc.Unidade, insumo.Unid_ins, 0, False, True, "", "") Then
                                                conversaoDeUnid.Converter(1, itemProc.Preco, precoInsumoConv, itemProc.Unidade, insumo.Unid_ins, 0, False, True, "", "")
                                            End If
                                            itemProcSIInfo.Preco_itsi = precoInsumoConv
                                            itemProcSIInfo.Qtde_itsi = Math.Abs(qtdeInsumoConv)
                                        Else
                                            itemProcSIInfo.Preco_itsi = itemProc.Preco
                                            itemProcSIInfo.Qtde_itsi = vnc.Quantidade
                                        End If
                                    Else
                                        itemProcSIInfo.Preco_itsi = itemProc.Preco
                                        itemProcSIInfo.Qtde_itsi = vnc.Quantidade
                                    End If
                                Else
                                    itemProcSIInfo.Qtde_itsi = vnc.Quantidade
                                    itemProcSIInfo.Preco_itsi = vnc.Preco
                                End If
                            Else
                                itemProcSIInfo.Qtde_itsi = vnc.Quantidade
                                itemProcSIInfo.Preco_itsi = vnc.Preco
                            End If
                            itemProcSIInfo.Porc_itsi = 0
                            ' Porc_itsi was just set to zero, so this discount always evaluates to
                            ' zero.
                            itemProcSIInfo.ValDesconto_itsi = descontoProc * itemProcSIInfo.Porc_itsi
                            itemProcSIInfo.ValAcrescimo_itsi = 0
                            itemProcSIInfo.ValParcelaExcluida_itsi = 0
                            itemProcSIInfo.PorcItem_itsi = 0
                            itemProcPgto.AdicionarItemProcSI(itemProcSIInfo)
                            ' Contract additive rows are built only when the request carries a
                            ' positive contract number, with one row per planning link.
                            If processoPgto.NumeroContrato > 0 Then

                                adContSI = New Talledex.UAU.Repositorio.AdContSiInfo
                                adContSI.Empresa_AdSi = processoPgto.Empresa
                                adContSI.Obra_AdSi = processoPgto.Obra
                                adContSI.NumProc_AdSi = 0
                                adContSI.InsumoProc_AdSi = itemProc.Item
                                adContSI.Item_AdSi = vnc.Item
                                adContSI.Prod_AdSi = vnc.CodigoProduto
                                adContSI.Contrato_AdSi = vnc.Contrato
                                adContSI.Comp_AdSi = vnc.Servico
                                adContSI.InsumoPL_AdSi = vnc.Insumo
                                adContSI.PLMes_AdSi = "01" & "/" & vnc.MesPlanejamento.ToString("MM/yyyy")
                                adContSI.NumContrato_AdSi = processoPgto.NumeroContrato
                                adContSI.NumAd_AdSi = 0
                                ' ItemCont_AdSi stays unset when the link has no positive contract
                                ' item number.
                                If vnc.NumeroItemContrato > 0 Then
                                    adContSI.ItemCont_AdSi = vnc.NumeroItemContrato
                                End If


                                ' The link's net price is its gross value (quantity times price)
                                ' minus its discount share, rounded to two decimals away from
                                ' zero. Example: a discount of 10 and a total of 30, with three
                                ' links worth 10 each, gives each link a share of 3.3333. That
                                ' rounds to 3.33, for a net price of 6.67.
                                adContSI.Preco_AdSi = vnc.Quantidade * vnc.Preco - Talledex.UAU.Comp.MetodosGerais.Round(Talledex.UAU.Comp.MetodosGerais.Dbl(descontoProc * ((vnc.Quantidade * vnc.Preco) / valorTotalProc)), 2, MidpointRounding.AwayFromZero)
                                ' The part of each share lost to rounding is accumulated here. In
                                ' the example above, three links each lose 0.00333, so the residue
                                ' reaches 0.01.
                                diferencaDesconto += descontoProc * ((vnc.Quantidade * vnc.Preco) / valorTotalProc) - Talledex.UAU.Comp.MetodosGerais.Round(Talledex.UAU.Comp.MetodosGerais.Dbl(descontoProc * ((vnc.Quantidade * vnc.Preco) / valorTotalProc)), 2, MidpointRounding.AwayFromZero)
                                ' Only the last link of the item, found by its position, takes the
                                ' accumulated residue. In the example it becomes 6.66, so the
                                ' three net prices add up to exactly 30 minus 10.
                                If itemProc.VinculoPL.IndexOf(vnc) = (itemProc.VinculoPL.Count - 1) Then
                                    adContSI.Preco_AdSi -= diferencaDesconto
                                End If
                                itemProcPgto.AdicionarAdContSi(adContSI)
                            End If
                        Next

                    End If
                    processoPagamento.AdicionarItensProcesso(itemProcPgto)
                    ' A stock entry is added when stock is controlled, delivery is tracked, or the
                    ' item type is not 2 and a forecast delivery date other than DateTime.MinValue
                    ' was given. VB's And/Or evaluate every operand.
                    If processoPgto.ControlarEstoque = 1 Or processoPgto.AcompanhaEntrega = 1 Or (processoPgto.TipoItem <> 2 And (Not IsNothing(processoPgto.DataPrevisaoEntrega) And (processoPgto.DataPrevisaoEntrega <> DateTime.MinValue And processoPgto.DataPrevisaoEntrega <> DateTime.MinValue))) Then
                        fEstoqueInfo = New Talledex.UAU.Repositorio.FEstoqueInfo()
                        fEstoqueInfo.Empresa_est = processoPgto.Empresa
                        fEstoqueInfo.Obra_Est = processoPgto.Obra
                        fEstoqueInfo.NumCot_Est = -2
                        fEstoqueInfo.Ins_Est = itemProc.Item
                        ' The registration date is stored as text in the current culture's short
                        ' date format.
                        fEstoqueInfo.DataCad_Est = Now.ToString("d")
                        fEstoqueInfo.Qtde_Est = itemProc.Quantidade
                        fEstoqueInfo.ValPrecoUnit_Est = itemProc.Preco

                        fEstoqueInfo.Status_Est = 1

                        ' Any nonzero ControlarEstoque value is stored as 1.
                        fEstoqueInfo.ControlaEst_Est = IIf(Not processoPgto.ControlarEstoque = 0, 1, 0)
                        fEstoqueInfo.NumOC_Est = 0
                        itemProcPgto.AdicionarFEstoque(fEstoqueInfo)
                    End If


                Next

            End If
            Return processoPagamento.ListaItensProcesso
        End Function
        ''' <summary>
        ''' Builds an unsaved purchase-order header from the process data and the construction
        ''' site's settings. The discount is the rounded sum of the process's additions/discounts
        ''' list, and the origin code depends on the document type and the delivery-tracking flag.
        ''' </summary>
        Private Function PreencherInfoOrdemCompra(processo As Talledex.UAU.Comp.ProcessoPagamento, processoPgto As GravarProcessoRequest) As Talledex.UAU.Repositorio.OrdemCompraInfo
            Dim compResultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim ordemCompra As New Talledex.UAU.Repositorio.OrdemCompraInfo
            Dim descontoProc As Double

            Dim ObraInfo As New Talledex.UAU.Repositorio.Obras
            Dim ObraComp As New Talledex.UAU.Comp.GerObras
            Try
                compResultado.Sucesso = False


                ordemCompra.Empresa_Ocp = processo.Dados_proc.Empresa_proc
                ordemCompra.Obra_Ocp = processo.Dados_proc.Obra_Proc
                ordemCompra.CodForn_Ocp = processo.Dados_proc.CodForn_Proc
                ordemCompra.DataGer_Ocp = processo.Dados_proc.Data_Proc
                ordemCompra.Usuario_Ocp = processo.Dados_proc.User_Proc


                ' The site record decides the order type and whether payer, billing company and
                ' addresses are filled in.
                ObraInfo = ObraComp.ConsultarObraChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc)

                If Not ObraInfo.DefaultView.EOF Then
                    ' With TipoOC_obr 0, the payer and billing columns are set to database null.
                    ' Any other value copies them from the process and builds both addresses from
                    ' the site's delivery fields.
                    If ObraInfo.TipoOC_obr = 0 Then
                        ordemCompra.Tipo_Ocp = 0
                        ordemCompra.SetColumnNull(ordemCompra.ColumnNames.EmpPaga_Ocp)
                        ordemCompra.SetColumnNull(ordemCompra.ColumnNames.EmpFatura_Ocp)
                    Else
                        ordemCompra.Tipo_Ocp = 1
                        ordemCompra.EmpPaga_Ocp = processo.Dados_proc.EmpPaga_Proc
                        ordemCompra.EmpFatura_Ocp = processo.Dados_proc.EmpFatura_Proc
                        ' Produces "street, sector city-  UF, CEP: code", cut to its first 150
                        ' characters by Left.
                        ordemCompra.EndPag_Ocp = Left(ObraInfo.EnderEntr_obr & ", " & ObraInfo.SetorEntr_obr & " " & ObraInfo.CidEntr_obr & "-  " & ObraInfo.UfEntr_obr & ", CEP: " & ObraInfo.CepEntr_obr, 150)
                        ordemCompra.EndEntr_Ocp = Left(ObraInfo.EnderEntr_obr & ", " & ObraInfo.SetorEntr_obr & " " & ObraInfo.CidEntr_obr & "-  " & ObraInfo.UfEntr_obr & ", CEP: " & ObraInfo.CepEntr_obr, 150)

                    End If
                Else
                    ' When no site record is found, the payer and billing companies get 0 instead
                    ' of null.
                    ordemCompra.Tipo_Ocp = 0
                    ordemCompra.EmpPaga_Ocp = 0
                    ordemCompra.EmpFatura_Ocp = 0
                End If

                ' Summed and formatted to two decimals before conversion, so Desc_Ocp carries at
                ' most two decimals.
                descontoProc = Format(processo.listaAcrescDesc.Sum(Function(f) f.Valor_acd), "#,##0.00")
                ordemCompra.Desc_Ocp = descontoProc
                ordemCompra.TipoEndPag_Ocp = 0
                ordemCompra.TemFrete_Ocp = 0
                ordemCompra.TipoEndEntr_Ocp = 0
                ordemCompra.TipoEndPag_Ocp = 0
                ordemCompra.NumCot_Ocp = 0
                ordemCompra.TipoPgto_Ocp = 0
                ' Document type 11 gives origin 7; otherwise origin is 2 when delivery is tracked
                ' and 3 when it is not.
                If processo.Dados_proc.TipoDoc_Proc = 11 Then
                    ordemCompra.Origem_Ocp = 7
                Else
                    ordemCompra.Origem_Ocp = IIf(Not processoPgto.AcompanhaEntrega = 0, 2, 3)
                End If

                ordemCompra.TransfCusto_Ocp = 0
                ordemCompra.CasaDecQtde_Ocp = processo.DadosProcParam.CasaDecQtde_ProcPar
                ordemCompra.CasaDecPreco_Ocp = processo.DadosProcParam.CasaDecPreco_ProcPar
                PreencherInfoOrdemCompra = ordemCompra
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Creates one order item per process item, copying its insumo, unit, quantity and price
        ''' and zeroing the tax and transfer fields. Each one is appended to processo itself, and
        ''' that list is returned.
        ''' </summary>
        Private Function PreencherInfoItemOrdemCompra(processo As Talledex.UAU.Comp.ProcessoPagamento) As List(Of Talledex.UAU.Repositorio.ItensOrdemCompraInfo)
            Dim itemOrdemCompra As New Talledex.UAU.Repositorio.ItensOrdemCompraInfo
            Dim contadorItemOC As Integer
            Try

                Dim itensOrderBy = processo.ListaItensProcesso.OrderBy(Function(f) f.Itens_proc.CodInsProc_Item)
                For Each itemProc In processo.ListaItensProcesso
                    itemOrdemCompra = New Talledex.UAU.Repositorio.ItensOrdemCompraInfo()
                    ' The counter starts at the Integer default of 0, so items are numbered 1, 2,
                    ' 3 in ListaItensProcesso order.
                    contadorItemOC = contadorItemOC + 1
                    itemOrdemCompra.Empresa_Ioc = itemProc.Itens_proc.Empresa_item
                    itemOrdemCompra.Obra_Ioc = itemProc.Itens_proc.ObraProc_Item
                    itemOrdemCompra.Item_Ioc = contadorItemOC
                    itemOrdemCompra.CodInsumo_Ioc = itemProc.Itens_proc.CodInsProc_Item
                    itemOrdemCompra.Unidade_Ioc = itemProc.Itens_proc.UnidProc_Item
                    itemOrdemCompra.Qtde_Ioc = itemProc.Itens_proc.QtdeProc_Item
                    itemOrdemCompra.Preco_Ioc = itemProc.Itens_proc.ValUnitProc_Item
                    itemOrdemCompra.QtdeTrans_Ioc = 0
                    itemOrdemCompra.QtdeAMais_Ioc = 0
                    itemOrdemCompra.PorcIpi_Ioc = 0
                    itemOrdemCompra.ValorIpi_Ioc = 0
                    itemOrdemCompra.PorcIcms_Ioc = 0
                    itemOrdemCompra.ValorIcms_Ioc = 0
                    itemOrdemCompra.Cotacao_Ioc = 0

                    processo.AdicionarItemOrdemCompra(itemOrdemCompra)

                Next


                PreencherInfoItemOrdemCompra = processo.ListaItemOrdemCompra
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Writes one delivery-date history entry for the given order and process, and returns
        ''' GravarHistoricoDtEntrega's result without checking it.
        ''' </summary>
        Private Function PreencherInfoHistoricoDtEntrega(processo As Talledex.UAU.Comp.ProcessoPagamento, numOrdemCompra As Integer, dataEntrega As DateTime) As Talledex.UAU.Comp.ResultadoExecucao
            Dim estoqueComp As New Talledex.UAU.Comp.GerEstoque
            Dim historicoEntregaInfo As New Talledex.UAU.Repositorio.HistoricoDtEntregaInfo
            Dim resultadoExec As New Talledex.UAU.Comp.ResultadoExecucao
            Try
                historicoEntregaInfo.Empresa_HDt = processo.Dados_proc.Empresa_proc
                ' The site code is stored upper-cased, but the lookup of the last sequence number
                ' below passes it unchanged.
                historicoEntregaInfo.Obra_HDt = processo.Dados_proc.Obra_Proc.ToUpper
                historicoEntregaInfo.NumOC_HDt = numOrdemCompra
                historicoEntregaInfo.NumProc_HDt = processo.Dados_proc.Num_Proc
                ' Both the delivery date and the change date are stored as text in the current
                ' culture's short date format.
                historicoEntregaInfo.DataEntrega_HDt = dataEntrega.ToString("d")
                historicoEntregaInfo.Anexos_HDt = 0
                historicoEntregaInfo.UsrAlt_HDt = processo.Dados_proc.User_Proc
                historicoEntregaInfo.DataAlt_HDt = Now.ToString("d")
                historicoEntregaInfo.SetColumnNull(historicoEntregaInfo.ColumnNames.DataRealEnt_HDt)
                historicoEntregaInfo.SetColumnNull(historicoEntregaInfo.ColumnNames.UsrRealEnt_HDT)
                ' Sequence number is the last one stored for this company, site, order and process
                ' plus one: if the last is 3, this entry gets 4.
                historicoEntregaInfo.Num_HDt = estoqueComp.BuscarUltimoHistoricoDTEntrega(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, numOrdemCompra, processo.Dados_proc.Num_Proc, False) + 1

                resultadoExec = estoqueComp.GravarHistoricoDTEntrega(historicoEntregaInfo)
                PreencherInfoHistoricoDtEntrega = resultadoExec
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Fills a single cash-entry record of type "C" from the process header, its items and its
        ''' installments, and returns it without saving.
        ''' </summary>
        Private Function PreencherInfoCaixaObra(processoPgto As Talledex.UAU.Comp.ProcessoPagamento) As Talledex.UAU.Repositorio.CaixaObraInfo
            Dim resultadoGeracao As New Talledex.UAU.Comp.ResultadoExecucao
            Dim caixaObraInfo As New Talledex.UAU.Repositorio.CaixaObraInfo
            Dim caixaObra As New Talledex.UAU.Repositorio.CaixaObra
            Try
                resultadoGeracao.Sucesso = False
                caixaObraInfo.CodPes_Cx = processoPgto.Dados_proc.CodForn_Proc
                caixaObraInfo.Empresa_Cx = processoPgto.Dados_proc.Empresa_proc
                caixaObraInfo.CodObr_Cx = processoPgto.Dados_proc.Obra_Proc
                ' The item fields are reassigned on every pass, so the record ends with the
                ' insumo, quantity, price and cost-appropriation values of the last item in the
                ' list.
                For Each itemProcessoPgto In processoPgto.ListaItensProcesso
                    caixaObraInfo.CodIns_Cx = itemProcessoPgto.Itens_proc.CodInsProc_Item
                    caixaObraInfo.Qtde_Cx = itemProcessoPgto.Itens_proc.QtdeProc_Item
                    caixaObraInfo.Preco_Cx = itemProcessoPgto.Itens_proc.ValUnitProc_Item
                    caixaObraInfo.Cap_Cx = itemProcessoPgto.Itens_proc.CapInsProc_Item
                Next
                ' Likewise, the payment date, bank, account, category and history text come from
                ' the last installment. The due date is used as both the payment date and the
                ' registration date.
                For Each itemParc In processoPgto.ListaParcProc
                    caixaObraInfo.DataPgto_Cx = itemParc.DtVencParc_Proc
                    caixaObraInfo.DataCad_Cx = itemParc.DtVencParc_Proc
                    caixaObraInfo.Banco_Cx = itemParc.BanContParc_proc
                    caixaObraInfo.Conta_Cx = itemParc.Conta_Proc
                    caixaObraInfo.CatMovFin_Cx = itemParc.CategMovFin_Proc
                    caixaObraInfo.HistLanc_cx = itemParc.HistLanc_Proc
                Next


                caixaObraInfo.Tipo_Cx = "C"
                caixaObraInfo.SetColumnNull(caixaObraInfo.ColumnNames.CatIns_Cx)
                caixaObraInfo.SetColumnNull(caixaObraInfo.ColumnNames.EntSai_Cx)
                caixaObraInfo.SetColumnNull(caixaObraInfo.ColumnNames.Obs_Cx)
                caixaObraInfo.UsrCad_Cx = processoPgto.Dados_proc.User_Proc
                caixaObraInfo.SetColumnNull(caixaObraInfo.ColumnNames.UsrAlt_Cx)
                caixaObraInfo.SetColumnNull(caixaObraInfo.ColumnNames.DataAlt_Cx)
                caixaObraInfo.SetColumnNull(caixaObraInfo.ColumnNames.Anexos_Cx)
                caixaObraInfo.ObraFisc_Cx = processoPgto.Dados_proc.ObrFiscal_Proc
                caixaObraInfo.SetColumnNull(caixaObraInfo.ColumnNames.NumNfe_Cx)
                PreencherInfoCaixaObra = caixaObraInfo

            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
