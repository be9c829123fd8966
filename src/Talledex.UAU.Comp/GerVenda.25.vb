' Builds the text of a parenthesized SQL subquery that spreads each sale parcel's amounts across
' the sale's items, for the sales report and for the real-estate profit map. In the ordinary mode
' the subquery reads NomeTabela directly and weighs each value by PorcentItem_itv. In map mode the
' method also executes three statements at once on UAUADODBUtil.Cnuau: an index on NomeTabela and
' two SELECT INTO temporary tables. The returned text reads from those tables. The caller must
' therefore run the result on that same connection, give it its own alias, and can reuse the
' temporary-table names passed back through the ByRef parameters.
Imports UAU.Interfaces.Infra
Imports Microsoft.Office.Interop
Imports System.Text
Imports UAUADODB.ConnectionClass
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports Talledex.UAU.Utils
Imports Talledex.UAU.Helpers.Types
Imports UAU.Repositorio
Imports Talledex.UAU.Utils.Excel

Partial Public Class GerVenda
    Implements IDisposable

#Region "Relatório de Vendas"
#Region "Private Functions"

    ''' <summary>
    ''' função responsável por retornar campos e INNER JOIN usado na Montagem da instrução SQL para visão RelatorioVendas utilizado para gerar tabela temporária usada no relatório Quadro Síntese de Vendas.
    ''' </summary>
    ''' <param name="NomeTabela">Nome da tabela temporária com os dados da Relatório de Vendas.</param>
    ''' <param name="FiltroPersonalizacao">condição para a funcionalidade Filtro por Produto/Personalização.</param>
    ''' <param name="TabTempVendaCessaoDireitoMapaImob">Nome da tabela temporária com os dados da cessão de direito para o mapa de lucro imobiliária.(**novo***)</param>
    ''' <param name="strObraProcesssamento">Letra da obra passada no momento para o wprocessamento</param>
    ''' <param name="strCamposComposicaoReceita">Campos que irão compor a receita</param>
    ''' <param name="TipoReconhecimentoReceita">Informa qual campo deve ser usado para reconhecimento da receita</param>
    ''' <param name="ProjetoMapa">Projeto utilizado no mapa</param>
    ''' <param name="EmpresaProjetoMapa">Código da filial do projeto</param>
    ''' <param name="usuarioSuporte">Informa se o usuário é de suporte</param> 
    ''' <param name="tabTempDadosMapaVendasParcPreCalculo">Tabela temporária com os dados das parcelas para o cálculo do mapa de lucro imob</param> 
    ''' <param name="tabTempDadosMapaPercentualUnidadePreCalculo">Tabela temporária com os dados do percentual da unidade no mapa de lucro imob</param> 
    ''' <returns>retorna Campos e INNER JOIN que serão usado na Montagem da instrução SQL para visão Relatório de Vendas.</returns>
    ''' <remarks>
    ''' Data........: 06/04/2020
    ''' Histórico...: 10/08/2020
    ''' 
    '''     Ajustes realizados:.
    '''         . Foi adicionado o comparamento do cálculo do percentual para unidades da obra através de parâmetro. 
    ''' </remarks>
    Public Function MontarINNERItensVenda(NomeTabela As String,
                                          Optional FiltroPersonalizacao As String = "",
                                          Optional ProcessandoMapaLucroImob As Boolean = False,
                                          Optional TabTempVendaCessaoDireitoMapaImob As String = "",
                                          Optional DataVisao As Date = #12:00:00 AM#,
                                          Optional strObraProcesssamento As String = "",
                                          Optional strCamposComposicaoReceita As String = "ValPrincipalReal_Prc + ValorCorrecao_prc + ValJurosReal_Prc",
                                          Optional PocMapa As String = "",
                                          Optional TipoReconhecimentoReceita As Byte = 0,
                                          Optional ProjetoMapa As Integer = 0,
                                          Optional EmpresaProjetoMapa As Integer = 0,
                                          Optional usuarioSuporte As Boolean = False,
                                          Optional ByRef tabTempDadosMapaVendasParcPreCalculo As String = "",
                                          Optional ByRef tabTempDadosMapaPercentualUnidadePreCalculo As String = "") As String

        ' strSql collects the subquery that is returned. strInsertTabela holds the statements that
        ' map mode executes inside this method, and it is emptied with Clear between them.
        Dim strSql As New StringBuilder
        Dim strInsertTabela As New StringBuilder
        Dim strPercentualUnidade As String = ""
        Dim strDataReconhecimento As String = ""

        ' strTaxaPercent_ven reaches the output only in the map branch. The ordinary branch writes
        ' its own TaxaPercent_ven column from PorcentItem_itv.
        Dim strTaxaPercent_ven As String = ""
        Dim objGerConfUau As New GerConfiguracoesUAU

        If (ProcessandoMapaLucroImob) Then
            strTaxaPercent_ven = "PorcentItem_itv"
            ' The general setting WCalcularPorcentUnidadeNoMapa, read with a default of NAO,
            ' switches the map's item rate from the stored PorcentItem_itv to the item's net share
            ' of the sale total. Example: price 200000 times quantity 1, minus commission 10000,
            ' over a total of 380000 gives 0.5, cast to 18 decimals. The cessão total replaces the
            ' sale total whenever one exists.
            If (objGerConfUau.ConsultarConfigGerais("ConfGeral", "WCalcularPorcentUnidadeNoMapa", "NAO").ToUpper = "SIM") Then
                strTaxaPercent_ven = "CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven)) AS NUMERIC(30, 18))"
            End If
        End If

        ' Default temporary names are chosen only when the parcel table name arrives empty, and in
        ' that case the percentual name is overwritten too. If the first name was supplied, the
        ' second is left exactly as passed. Support users get ## global tables, which other
        ' sessions can also see; everyone else gets # tables local to the session. Both parameters
        ' are ByRef, so the caller receives the names used here.
        If String.IsNullOrEmpty(tabTempDadosMapaVendasParcPreCalculo) Then
            If usuarioSuporte Then
                tabTempDadosMapaVendasParcPreCalculo = "##DadosMapaVendasParcPreCalculo"
                tabTempDadosMapaPercentualUnidadePreCalculo = "##DadosMapaPercentualUnidadePreCalculo"
            Else
                tabTempDadosMapaVendasParcPreCalculo = "#DadosMapaVendasParcPreCalculo"
                tabTempDadosMapaPercentualUnidadePreCalculo = "#DadosMapaPercentualUnidadePreCalculo"
            End If
        End If

        ' An empty composition falls back to the same expression as the optional default, so the
        ' receivable totals below always have something to sum.
        If String.IsNullOrEmpty(strCamposComposicaoReceita) Then
            strCamposComposicaoReceita = "ValPrincipalReal_Prc + ValorCorrecao_prc + ValJurosReal_Prc"
        End If

        ' The revenue fields are redirected to the _PrcVenda columns of the parcel table. Tracing
        ' the default: it is lowercased to valprincipalreal_prc + valorcorrecao_prc +
        ' valjurosreal_prc, and then each _prc becomes _prcVenda. Because this replace hits every
        ' name ending in _prc, the next lines turn valortaxabol and valdescontocusta back to their
        ' _prc form. That matches how the SELECT lists below read those two columns.
        strCamposComposicaoReceita = Replace(LCase(strCamposComposicaoReceita), "_prc", "_prcVenda")
        ' LCase runs again and lowercases the _prcVenda suffix added above. That is why the text
        ' being searched for is written entirely in lowercase.
        strCamposComposicaoReceita = Replace(LCase(strCamposComposicaoReceita), "valortaxabol_prcvenda", "valortaxabol_prc")

        strCamposComposicaoReceita = Replace(LCase(strCamposComposicaoReceita), "valdescontocusta_prcvenda", "valdescontocusta_prc")

        ' TipoReconhecimentoReceita decides how PocUnidade is computed. With 0, the PocMapa
        ' expression is used as is and no recognition date is output. With 1, PocMapa applies only
        ' when DataReconhecimentoReceitaMapa_unid is earlier than DataVisao. Any other value
        ' yields 1 when DataEntregaChaves_unid is earlier than DataVisao. In the date cases, a
        ' null or later date gives 0.
        If TipoReconhecimentoReceita = 0 Then
            strPercentualUnidade = " {0} As PocUnidade "
            strPercentualUnidade = String.Format(strPercentualUnidade, PocMapa)
            strDataReconhecimento = " NULL "
        ElseIf TipoReconhecimentoReceita = 1 Then
            strPercentualUnidade = " CASE WHEN (PercentualUnidade.DataReconhecimentoReceitaMapa_unid < '{0}' AND PercentualUnidade.DataReconhecimentoReceitaMapa_unid IS NOT NULL) THEN {1} ELSE 0 END AS PocUnidade "
            ' Dates are written as MM/dd/yyyy string literals. For a DataVisao of 10 August 2020
            ' the condition compares the column against '08/10/2020'. The same literal form is
            ' used for every date comparison built below.
            strPercentualUnidade = String.Format(strPercentualUnidade, DataVisao.ToString("MM/dd/yyyy"), PocMapa)

            ' The date column chosen here is also output as DataReconhecimentoReceita_mpr, while
            ' type 0 outputs NULL in that column.
            strDataReconhecimento = "PercentualUnidade.DataReconhecimentoReceitaMapa_unid"
        Else
            strPercentualUnidade = " CASE WHEN (PercentualUnidade.DataEntregaChaves_unid < '{0}' AND PercentualUnidade.DataEntregaChaves_unid IS NOT NULL) THEN {1} ELSE 0 END AS PocUnidade "
            strPercentualUnidade = String.Format(strPercentualUnidade, DataVisao.ToString("MM/dd/yyyy"), 1)

            strDataReconhecimento = "PercentualUnidade.DataEntregaChaves_unid"
        End If

        ' The parenthesis opened here is closed by the one appended just before the return. The
        ' result is therefore a derived table without an alias, which the caller must name.
        strSql.AppendLine(" (SELECT /*** Valores proporcionais por item da venda ***/ ")

        ' In the map branch every amount is the parcel value times the item's net share of the
        ' sale, cast to two decimals, and then multiplied by the unit's PorcImovel percentage.
        ' That percentage comes from the percentual table joined further down.
        If ProcessandoMapaLucroImob Then
            strSql.AppendLine("(PercentualUnidade.PorcImovel)/100 AS PercentualImovel,")
            ' VendaUltimaCessao is null when the sale has no row in
            ' TabTempVendaCessaoDireitoMapaImob. In that case each COALESCE falls back to the
            ' sale's own number, client, name, provisions, date and total.
            strSql.AppendLine("VendaUltimaCessao, COALESCE(VendaUltimaCessao, NumVend_prc) AS VendaReceita,")
            strSql.AppendLine(" COALESCE(ClienteCessao, Cliente_prc) AS Cliente,")
            strSql.AppendFormat(" COALESCE(NomeClienteCessao, {0}) AS NomeCliente,", IIf(ProcessandoMapaLucroImob, "Nome_pes", "NomeCliente_ve"))
            strSql.AppendLine("")
            strSql.AppendLine(" COALESCE(VendaValProvisaoCurtoLongoCessao, (ValProvisaoCurto_Ven + ValProvisaoLongo_Ven)) * PercentualUnidade.PorcImovel/100 AS VendaValProvisaoCurtoLongo,")
            strSql.AppendLine(" COALESCE(DataVendaCessao, Data_Ven) AS DataVenda,")
            ' A cancellation dated on or after DataVisao is reported as NULL, so the sale still
            ' counts as active on the view date. The cessão's cancel date is used when a cessão
            ' exists, otherwise the sale's own.
            strSql.AppendLine(" CASE WHEN VendaUltimaCessao IS NOT NULL")
            strSql.AppendLine("    THEN ")
            strSql.AppendFormat("       CASE WHEN DataCancelCessao >= '{0}'", DataVisao.ToString("MM/dd/yyyy"))
            strSql.AppendLine("")
            strSql.AppendLine("    THEN NULL")
            strSql.AppendLine("          ELSE DataCancelCessao")
            strSql.AppendLine("       END ")
            strSql.AppendLine("    ELSE ")
            strSql.AppendFormat("       CASE WHEN DataCancel_ven >= '{0}'", DataVisao.ToString("MM/dd/yyyy"))
            strSql.AppendLine("")
            strSql.AppendLine("          THEN NULL")
            strSql.AppendLine("          ELSE DataCancel_ven")
            strSql.AppendLine("       END")
            strSql.AppendLine(" END AS DataCancelamento,")
            ' Example: PrecoProc_Itv 200000, Qtde_Itv 1, ValComissaoDir_Itv 10000 and a total of
            ' 380000 give a share of 0.5. A Valor_PrcVenda of 1000 then becomes 500.00 after the
            ' cast, and with PorcImovel 80 the column is 400. The cast is applied before the
            ' PorcImovel factor, so the final value can carry more than two decimals.
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* Valor_PrcVenda                      AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS Valor_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValorCorrecao_PrcVenda              AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorCorrecao_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValorCorrecaoAtr_PrcVenda           AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorCorrecaoAtr_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValorJurosParc_PrcVenda             AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorJurosParc_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValorMulta_PrcVenda                 AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorMulta_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValorJuros_PrcVenda                 AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorJuros_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValorAcres_PrcVenda                 AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorAcres_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValorTaxaBol_prc                    AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorTaxaBoleto_prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValDescontoCusta_prc                AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorDescontoCusta_prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValorDesconto_PrcVenda              AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorDesconto_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValorDescontoCondicional_PrcVenda   AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorDescontoCondicional_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* VlCorrecaoEmb_PrcVenda              AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS VlCorrecaoEmb_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* VlrDescAdiant_PrcVenda              AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS VlrDescAdiant_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* VlrPrincipal_PrcVenda               AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS VlrPrincipal_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValPrincipalReal_PrcVenda           AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValPrincipalReal_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValJurosReal_PrcVenda               AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValJurosReal_Prc, ")
            strSql.AppendLine("        CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven))* ValorDeposito_Venda                 AS NUMERIC(18, 2)) * PercentualUnidade.PorcImovel/100 AS ValorDeposito, ")
            ' The short- and long-term split uses DataVisao plus 12 months. With DataVisao
            ' 08/10/2020 the cutoff is 08/10/2021: a parcel due 05/01/2021 sets
            ' PercentualCurtoPrazo, and one due 09/01/2021 sets PercentualLongoPrazo. Each flag is
            ' 1 or 0, and the two pairs differ only in Calculado_ven being 1 or 2. Any other
            ' Calculado_ven value leaves all four flags at 0.
            strSql.AppendFormat("        CASE WHEN DATEADD(M,12, '{0}') > Data_prc  AND Calculado_ven = 1 THEN 1 ELSE 0 END AS PercentualCurtoPrazo,", DataVisao.ToString("MM/dd/yyyy"))
            strSql.AppendFormat("        CASE WHEN DATEADD(M,12, '{0}') <= Data_prc AND Calculado_ven = 1 THEN 1 ELSE 0 END AS PercentualLongoPrazo,", DataVisao.ToString("MM/dd/yyyy"))
            strSql.AppendFormat("        CASE WHEN DATEADD(M,12, '{0}') > Data_prc  AND Calculado_ven = 2 THEN 1 ELSE 0 END AS PercentualCurtoPrazoRecebimento,", DataVisao.ToString("MM/dd/yyyy"))
            strSql.AppendFormat("        CASE WHEN DATEADD(M,12, '{0}') <= Data_prc AND Calculado_ven = 2 THEN 1 ELSE 0 END AS PercentualLongoPrazoRecebimento,", DataVisao.ToString("MM/dd/yyyy"))
            ' TotalReceberCurto applies the rewritten composition to parcels inside the 12-month
            ' window whatever Calculado_ven holds. The two PercContasReceber columns count only
            ' Calculado_ven = 1, and the second of them ignores the date window.
            strSql.AppendFormat("        CASE WHEN DATEADD(M,12, '{0}') > Data_prc THEN (CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven)) * ({1})  AS NUMERIC(18, 2))) ELSE 0 END * PercentualUnidade.PorcImovel/100 AS TotalReceberCurto,", DataVisao.ToString("MM/dd/yyyy"), strCamposComposicaoReceita)
            strSql.AppendFormat("        CASE WHEN Calculado_ven = 1 THEN CASE WHEN DATEADD(M,12, '{0}') > Data_prc THEN (CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven)) * ({1})  AS NUMERIC(18, 2))) ELSE 0 END ELSE 0 END * PercentualUnidade.PorcImovel/100 AS TotalReceberCurtoPercContasReceber,", DataVisao.ToString("MM/dd/yyyy"), strCamposComposicaoReceita)
            strSql.AppendFormat("        (CASE WHEN Calculado_ven = 1 THEN CAST((((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) / COALESCE(ValorTotVenCessao, ValorTot_Ven)) * ({0})  AS NUMERIC(18, 2)) ELSE 0 END) * PercentualUnidade.PorcImovel/100 AS TotalReceberPercContasReceber,", strCamposComposicaoReceita)
            ' The PocUnidade expression and the recognition type and date chosen above end the
            ' computed columns. AppendFormat adds no line break, so the trailing commas are what
            ' keep the column list valid.
            strSql.AppendFormat("     {0},", strPercentualUnidade)
            strSql.AppendFormat("     {0} As TipoReconhecimentoReceita_mpr,", TipoReconhecimentoReceita)
            strSql.AppendFormat("     {0} As DataReconhecimentoReceita_mpr,", strDataReconhecimento)
            strSql.AppendLine("")
            strSql.AppendLine("        /*** Dados do produto e personalização ***/ ")
            strSql.AppendLine("        Produto_Itv, CodPerson_Itv, PrecoProc_Itv, Qtde_Itv, ValComissaoDir_Itv,  ")
            ' TaxaPercent_ven holds either the stored PorcentItem_itv or the computed net share,
            ' depending on the setting read at the start.
            strSql.AppendLine(String.Format("        {0} AS TaxaPercent_ven, ", strTaxaPercent_ven))
            strSql.AppendLine("        Identificador_unid, DataEntrega_obe, Data_prc, cap_prc, JurosParc_Prc, ValorDesconto_PrcVenda, Tipo_ven, Calculado_ven, DataPror_prc, DataCessao_ven, VlrDistDescAntecipAVP, Obra_prc, Empresa_prc, NumVend_prc, NumParc_prc, Tipo_Prc, NumParcGer_prc, ValorTaxaBol_prc, ValDescontoCusta_prc, RET_ven, NumRet_ven, PossuiVendaCarteira, ParcPossuiVendaCarteira")
            strSql.AppendLine("")
            ' The rows come from the pre-calculated parcel table. That table is created further
            ' down in this same call, before the text is returned, so it already exists when the
            ' caller runs the query.
            strSql.AppendFormat(String.Format("  FROM {0} AS ParcelasCalculadas", tabTempDadosMapaVendasParcPreCalculo))
            strSql.AppendLine("")

        Else
            ' In the ordinary branch each parcel amount is multiplied by the item's stored
            ' PorcentItem_itv and cast to two decimals. For example, a rate of 0.25 on a
            ' Valor_PrcVenda of 1000.00 gives 250.00.
            strSql.AppendLine("        CAST(PorcentItem_itv * Valor_PrcVenda              AS NUMERIC(18, 2)) AS Valor_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValorCorrecao_PrcVenda      AS NUMERIC(18, 2)) AS ValorCorrecao_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValorCorrecaoAtr_PrcVenda   AS NUMERIC(18, 2)) AS ValorCorrecaoAtr_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValorJurosParc_PrcVenda     AS NUMERIC(18, 2)) AS ValorJurosParc_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValorMulta_PrcVenda         AS NUMERIC(18, 2)) AS ValorMulta_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValorJuros_PrcVenda         AS NUMERIC(18, 2)) AS ValorJuros_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValorAcres_PrcVenda         AS NUMERIC(18, 2)) AS ValorAcres_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValorTaxaBol_prc            AS NUMERIC(18, 2)) AS ValorTaxaBoleto_prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValDescontoCusta_Prc        AS NUMERIC(18, 2)) AS ValorDescontoCusta_prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValorDesconto_PrcVenda      AS NUMERIC(18, 2)) AS ValorDesconto_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValorDescontoCondicional_PrcVenda   AS NUMERIC(18, 2)) AS ValorDescontoCondicional_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * VlCorrecaoEmb_PrcVenda      AS NUMERIC(18, 2)) AS VlCorrecaoEmb_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * VlrDescAdiant_PrcVenda      AS NUMERIC(18, 2)) AS VlrDescAdiant_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * VlrPrincipal_PrcVenda       AS NUMERIC(18, 2)) AS VlrPrincipal_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValPrincipalReal_PrcVenda   AS NUMERIC(18, 2)) AS ValPrincipalReal_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValJurosReal_PrcVenda       AS NUMERIC(18, 2)) AS ValJurosReal_Prc, ")
            strSql.AppendLine("        CAST(PorcentItem_itv * ValorDeposito_Venda         AS NUMERIC(18, 2)) AS ValorDeposito, ")
            ' ReceitaOperacional applies the same rate to the rewritten composition expression. A
            ' null RecebimentoOperacional counts as 0 rather than turning the product into null.
            strSql.AppendFormat("      CAST(PorcentItem_itv * ({0})                       AS NUMERIC(18, 2)) AS ReceitaOperacional, ", strCamposComposicaoReceita)
            strSql.AppendLine("        CAST(PorcentItem_itv * ISNULL(RecebimentoOperacional,0) AS NUMERIC(18, 2)) AS RecebimentoOperacionalPercItenVenda, ")
            strSql.AppendLine("        /*** Dados do produto e personalização ***/ ")
            strSql.AppendLine("        Produto_Itv, CodPerson_Itv, PrecoProc_Itv, Qtde_Itv, ValComissaoDir_Itv,  ")
            strSql.AppendLine("        CAST(PorcentItem_itv  AS NUMERIC(30, 18)) AS TaxaPercent_ven, ")
            ' NomeTabela.* carries every column of the report table alongside the computed ones,
            ' so the width of the output depends on that table.
            strSql.AppendFormat("        Identificador_unid, FracaoIdeal_unid, DataEntrega_obe, {0}.*  ", NomeTabela)
            strSql.AppendLine("")
            strSql.AppendFormat("  FROM {0}", NomeTabela)
            strSql.AppendLine("")
        End If

        ' Map mode executes statements immediately on UAUADODBUtil.Cnuau, in this order: the index
        ' on NomeTabela, the parcel pre-calculation table, then the unit percentual table. The
        ' index name is fixed, and SELECT INTO fails when its target already exists. A second call
        ' on the same tables in the same session therefore needs them dropped first.
        If ProcessandoMapaLucroImob Then
            strInsertTabela.AppendFormat("CREATE NONCLUSTERED INDEX Idx{0} ON {1}( ", "TabelaReceberRecebidaSpedComINCLUDE", NomeTabela)
            strInsertTabela.AppendLine("[Empresa_prc], ")
            strInsertTabela.AppendLine("[Obra_Prc], ")
            strInsertTabela.AppendLine("[NumVend_prc], ")
            strInsertTabela.AppendLine("[DataCessao_ven] ")
            strInsertTabela.AppendLine(") ")
            strInsertTabela.AppendLine("INCLUDE([NumParc_prc], [ValorCorrecao_PrcVenda], [ValorCorrecaoAtr_PrcVenda], [ValorJurosParc_PrcVenda], [ValorMulta_PrcVenda], [ValorJuros_PrcVenda], [ValorAcres_PrcVenda], [ValorDesconto_PrcVenda], [ValorDescontoCondicional_PrcVenda], [VlCorrecaoEmb_PrcVenda], [VlJurosParcEmb_PrcVenda], [VlrDescAdiant_PrcVenda], [Valor_PrcVenda], [VlrPrincipal_prcvenda], [ValPrincipalReal_PrcVenda], [ValJurosReal_prcVenda], [ValorDeposito_Venda], [TIPO_ven], [Calculado_ven], [NumParcGer_prc], [VlrDistDescAntecipAVP], [Tipo_prc], [Cap_prc], [JurosParc_prc], [ValorTaxaBol_prc], [ValDescontoCusta_prc], [DataPror_Prc], [Data_prc], [Empresa_ven], [Obra_Ven], [Num_Ven], [Data_ven], [DataCancel_ven], [ValorTot_Ven], [ValProvisaoCurto_Ven], [ValProvisaoLongo_Ven], [Cliente_Prc], [RET_ven], [NumRet_ven], [Cod_pes], [Nome_pes]) ")

            ' Each statement is executed before the next one is built. An error raised here stops
            ' the method before either temporary table is created.
            UAUADODBUtil.Cnuau.Execute(strInsertTabela.ToString())
            strInsertTabela.Clear()
            strInsertTabela.AppendLine("  /*** Montar a tabela temporária #DadosMapaVendasParcPreCalculo para GANHO DE PERFORMANCE... ***/ ")
            ' Every parcel of NomeTabela is joined to its sale items. A sale with two items
            ' therefore yields two rows per parcel, each later scaled by that item's own share.
            strInsertTabela.AppendLine(String.Format("  SELECT * INTO {0} FROM ( ", tabTempDadosMapaVendasParcPreCalculo))
            strInsertTabela.AppendLine("     SELECT ParcelasCalculadas.*, Itens.*, VendaCessaoDireitoMapaImob.*, ObraBlocoEtapa.DataEntrega_obe, UnidadePer.Empresa_unid, UnidadePer.Obra_unid, UnidadePer.NumPer_unid, UnidadePer.Prod_unid, UnidadePer.Identificador_unid  ")
            strInsertTabela.AppendLine("     FROM ( ")
            strInsertTabela.AppendLine("       /*** Itens da Venda ***/ ")
            strInsertTabela.AppendLine("          SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv, PrecoProc_Itv, ")
            strInsertTabela.AppendLine("             Qtde_Itv, Contrato_Itv, Item_Itv, ValComissaoDir_Itv, PorcentComissao_itv,PorcentItem_itv ")
            strInsertTabela.AppendLine("          FROM ItensVenda ")
            ' CROSS APPLY keeps only items whose obra belongs to map project ProjetoMapa of
            ' company EmpresaProjetoMapa with Tipo_mpobr 0 or 2. Items with no matching MapaObra
            ' row are dropped, and UNION removes rows repeated across ItensVenda and
            ' ItensRecebidas.
            strInsertTabela.AppendLine("          CROSS APPLY ( SELECT * FROM MapaObra  ")
            strInsertTabela.AppendLine("                        WHERE  Empresa_mpobr = " & EmpresaProjetoMapa)
            strInsertTabela.AppendLine("                           AND NumMpj_mpobr = " & ProjetoMapa)
            strInsertTabela.AppendLine("                           AND Tipo_mpobr IN (0, 2)   ")
            strInsertTabela.AppendLine("                           AND Empresa_mpobr = Empresa_itv  ")
            strInsertTabela.AppendLine("                           AND Obra_mpobr = Obra_Itv  ")
            strInsertTabela.AppendLine("          ) As MapaObra ")
            strInsertTabela.AppendLine("          UNION ")
            strInsertTabela.AppendLine("          SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr, PrecoProc_Itr, ")
            strInsertTabela.AppendLine("             Qtde_Itr, Contrato_Itr, Item_Itr, ValComissaoDir_Itr, PorcentComissao_itr,PorcentItem_itr ")
            strInsertTabela.AppendLine("          FROM ItensRecebidas ")
            strInsertTabela.AppendLine("          CROSS APPLY ( SELECT * FROM MapaObra  ")
            strInsertTabela.AppendLine("                        WHERE  Empresa_mpobr = " & EmpresaProjetoMapa)
            strInsertTabela.AppendLine("                           AND NumMpj_mpobr = " & ProjetoMapa)
            strInsertTabela.AppendLine("                           AND Tipo_mpobr IN (0, 2)   ")
            strInsertTabela.AppendLine("                           AND Empresa_mpobr = Empresa_itr  ")
            strInsertTabela.AppendLine("                           AND Obra_mpobr = Obra_Itr  ")
            strInsertTabela.AppendLine("          ) As MapaObra ")
            strInsertTabela.AppendLine("   ) AS Itens ")
            strInsertTabela.AppendFormat("   INNER JOIN  {0} AS ParcelasCalculadas", NomeTabela)
            strInsertTabela.AppendLine("")
            strInsertTabela.AppendLine("   ON Itens.Empresa_itv = ParcelasCalculadas.Empresa_prc  ")
            strInsertTabela.AppendLine("   AND Itens.Obra_Itv = ParcelasCalculadas.Obra_prc ")
            strInsertTabela.AppendLine("   AND Itens.NumVend_Itv = ParcelasCalculadas.NumVend_prc ")
            strInsertTabela.AppendLine("  /*** Dados da unidade (Identificador) ***/ ")
            ' Unlike the ordinary branch, UnidadePer is an inner join here, so items without a
            ' unit are dropped. The unit's obra must also belong to the map project, through the
            ' same CROSS APPLY test.
            strInsertTabela.AppendLine("  INNER JOIN UnidadePer  ")
            strInsertTabela.AppendLine("     ON Itens.Empresa_itv = UnidadePer.Empresa_unid ")
            strInsertTabela.AppendLine("     AND Itens.Produto_itv = UnidadePer.Prod_unid ")
            strInsertTabela.AppendLine("     AND Itens.CodPerson_itv = UnidadePer.NumPer_unid ")
            strInsertTabela.AppendLine("   CROSS APPLY ( SELECT * FROM MapaObra  ")
            strInsertTabela.AppendLine("                 WHERE  Empresa_mpobr = " & EmpresaProjetoMapa)
            strInsertTabela.AppendLine("                    AND NumMpj_mpobr = " & ProjetoMapa)
            strInsertTabela.AppendLine("                    AND Tipo_mpobr IN (0, 2)   ")
            strInsertTabela.AppendLine("                    AND Empresa_mpobr = UnidadePer.Empresa_unid  ")
            strInsertTabela.AppendLine("                    AND Obra_mpobr = UnidadePer.Obra_unid   ")
            strInsertTabela.AppendLine("   ) As MapaObra ")
            strInsertTabela.AppendLine("  /*** Dados Do bloco/etapa (Data de entrega da unidade) ***/ ")
            ' The LEFT JOIN keeps units that have no ObraBlocoEtapa row; DataEntrega_obe is then
            ' null for them.
            strInsertTabela.AppendLine("  LEFT JOIN ObraBlocoEtapa  ")
            strInsertTabela.AppendLine("     ON UnidadePer.Empresa_unid = ObraBlocoEtapa.Empresa_obe ")
            strInsertTabela.AppendLine("     AND UnidadePer.Obra_unid = ObraBlocoEtapa.Obra_obe ")
            strInsertTabela.AppendLine("     AND UnidadePer.NumObe_unid = ObraBlocoEtapa.Num_obe ")
            ' For each company, obra and sale, this subquery picks the highest VendaUltimaCessao
            ' in TabTempVendaCessaoDireitoMapaImob. It then joins back to read that row's client,
            ' name, provisions, date, total and cancel date. Because it is a LEFT JOIN, sales
            ' without a cessão keep nulls in these columns, which the COALESCE calls above rely
            ' on.
            strInsertTabela.AppendLine("  LEFT JOIN (")
            strInsertTabela.AppendLine("                SELECT VendasCessao.EmpresaCessao, VendasCessao.ObraCessao, VendasCessao.VendaCessao, VendasCessao.VendaUltimaCessao,")
            strInsertTabela.AppendLine("                       VendasCessaoCliente.ClienteCessao, VendasCessaoCliente.NomeClienteCessao, VendaValProvisaoCurtoLongoCessao, DataVendaCessao, ValorTotVenCessao, DataCancelCessao")
            strInsertTabela.AppendLine("                FROM (")
            strInsertTabela.AppendLine("                        SELECT EmpresaCessao, ObraCessao, VendaCessao, MAX(VendaUltimaCessao) As VendaUltimaCessao")
            strInsertTabela.AppendFormat("                        FROM {0}", TabTempVendaCessaoDireitoMapaImob)
            strInsertTabela.AppendLine("")
            strInsertTabela.AppendLine("                        GROUP BY EmpresaCessao, ObraCessao, VendaCessao")
            strInsertTabela.AppendLine("                ) VendasCessao")
            strInsertTabela.AppendLine("                INNER JOIN (")
            strInsertTabela.AppendFormat("                        SELECT * FROM {0}", TabTempVendaCessaoDireitoMapaImob)
            strInsertTabela.AppendLine("                ) VendasCessaoCliente On VendasCessaoCliente.EmpresaCessao = VendasCessao.EmpresaCessao")
            strInsertTabela.AppendLine("                AND VendasCessaoCliente.ObraCessao = VendasCessao.ObraCessao")
            strInsertTabela.AppendLine("                AND VendasCessaoCliente.VendaCessao = VendasCessao.VendaCessao")
            strInsertTabela.AppendLine("                AND VendasCessaoCliente.VendaUltimaCessao = VendasCessao.VendaUltimaCessao")
            strInsertTabela.AppendLine("  ) As VendaCessaoDireitoMapaImob")
            strInsertTabela.AppendLine("     ON VendaCessaoDireitoMapaImob.EmpresaCessao = ParcelasCalculadas.Empresa_prc")
            strInsertTabela.AppendLine("     AND VendaCessaoDireitoMapaImob.ObraCessao = ParcelasCalculadas.Obra_prc")
            strInsertTabela.AppendLine("     AND VendaCessaoDireitoMapaImob.VendaCessao = ParcelasCalculadas.NumVend_prc")

            ' The caller's FiltroPersonalizacao is written first in the WHERE, followed by the
            ' obra filter. The obra letter is quoted with any single quote doubled, so O'A becomes
            ' 'O''A'.
            strInsertTabela.AppendFormat(" WHERE {0} AND Obra_prc = '{1}'", FiltroPersonalizacao, Replace(strObraProcesssamento, "'", "''"))
            strInsertTabela.AppendLine("")
            strInsertTabela.AppendLine(" ) AS ParcelasCalculadas")

            UAUADODBUtil.Cnuau.Execute(strInsertTabela.ToString())
            strInsertTabela.Clear()
            strInsertTabela.AppendLine("  /*** Gerando a tabela temporária #DadosMapaPercentualUnidadePreCalculo para GANHO DE PERFORMANCE... ***/ ")
            strInsertTabela.AppendLine(String.Format("  SELECT * INTO {0} ", tabTempDadosMapaPercentualUnidadePreCalculo))
            ' The unit percentual rows come from MontaConsultaPercentualUnidade for the same view
            ' date, project, company and obra. They are wrapped as a derived table and stored in
            ' the second temporary table.
            strInsertTabela.AppendLine("  FROM (" & MontaConsultaPercentualUnidade(DataVisao, ProjetoMapa, EmpresaProjetoMapa, strObraProcesssamento))
            strInsertTabela.AppendLine("  ) AS  DadosMapaPercentualUnidadePreCalculo")
            UAUADODBUtil.Cnuau.Execute(strInsertTabela.ToString())

            ' The percentual table is joined on the unit's company, obra, personalização and
            ' product carried in the parcel table. Parcels whose unit has no percentual row are
            ' left out of the map.
            strSql.AppendFormat(String.Format("  INNER JOIN {0} AS PercentualUnidade", tabTempDadosMapaPercentualUnidadePreCalculo))
            strSql.AppendLine("")
            strSql.AppendLine("      ON PercentualUnidade.Empresa = ParcelasCalculadas.Empresa_unid  ")
            strSql.AppendLine("      AND PercentualUnidade.Obra = ParcelasCalculadas.Obra_unid ")
            strSql.AppendLine("      AND PercentualUnidade.Personalizacao = ParcelasCalculadas.NumPer_unid ")
            strSql.AppendLine("      AND PercentualUnidade.Produto = ParcelasCalculadas.Prod_unid ")


        Else

            ' The ordinary branch builds its joins inline. Parcels with no item are dropped by the
            ' inner join. Unit and bloco data come through LEFT JOINs, so a missing unit only
            ' leaves Identificador_unid, FracaoIdeal_unid and DataEntrega_obe null.
            strSql.AppendLine("  /*** Itens da Venda ***/ ")
            strSql.AppendLine("  INNER JOIN ( ")
            strSql.AppendLine("     SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv, PrecoProc_Itv, ")
            strSql.AppendLine("        Qtde_Itv, Contrato_Itv, Item_Itv, ValComissaoDir_Itv, PorcentComissao_itv,PorcentItem_itv ")
            strSql.AppendLine("     FROM ItensVenda ")
            strSql.AppendLine("     UNION ")
            strSql.AppendLine("     SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr, PrecoProc_Itr, ")
            strSql.AppendLine("        Qtde_Itr, Contrato_Itr, Item_Itr, ValComissaoDir_Itr, PorcentComissao_itr,PorcentItem_itr ")
            strSql.AppendLine("     FROM ItensRecebidas ")
            strSql.AppendFormat("  ) AS Itens ON Itens.Empresa_itv = {0}.Empresa_prc  ", NomeTabela)
            strSql.AppendLine("")
            strSql.AppendFormat("     AND Itens.NumVend_Itv = {0}.NumVend_prc ", NomeTabela)
            strSql.AppendLine("")
            strSql.AppendFormat("     AND Itens.Obra_Itv = {0}.Obra_prc ", NomeTabela)
            strSql.AppendLine("")
            strSql.AppendLine("  /*** Dados da unidade (Identificador) ***/ ")
            strSql.AppendLine("  LEFT JOIN UnidadePer  ")
            strSql.AppendLine("     ON Itens.Empresa_itv = UnidadePer.Empresa_unid ")
            strSql.AppendLine("     AND Itens.Produto_itv = UnidadePer.Prod_unid ")
            strSql.AppendLine("     AND Itens.CodPerson_itv = UnidadePer.NumPer_unid ")
            strSql.AppendLine("  /*** Dados Do bloco/etapa (Data de entrega da unidade) ***/ ")
            strSql.AppendLine("  LEFT JOIN ObraBlocoEtapa On UnidadePer.Empresa_unid = ObraBlocoEtapa.Empresa_obe ")
            strSql.AppendLine("     AND UnidadePer.Obra_unid = ObraBlocoEtapa.Obra_obe ")
            strSql.AppendLine("     AND UnidadePer.NumObe_unid = ObraBlocoEtapa.Num_obe ")

            ' The WHERE is built from FiltroPersonalizacao and the obra being processed. With
            ' neither of them set, the subquery has no WHERE and covers every row of NomeTabela.
            If Not String.IsNullOrEmpty(FiltroPersonalizacao) Then
                strSql.AppendFormat(String.Format(" WHERE ( {0} {1} ) ", FiltroPersonalizacao, IIf(strObraProcesssamento = "", "", String.Format(" AND Obra_prc = '{0}' AND Empresa_prc = {1}", Replace(strObraProcesssamento, "'", "''"), EmpresaProjetoMapa))))
            End If

            If Not String.IsNullOrEmpty(FiltroPersonalizacao) And Not String.IsNullOrEmpty(strObraProcesssamento) Then
                strSql.AppendFormat(String.Format(" AND Obra_prc = '{0}' AND Empresa_prc = {1}", Replace(strObraProcesssamento, "'", "''"), EmpresaProjetoMapa))
            End If

            ' When only an obra is given, rows are limited to that obra letter within company
            ' EmpresaProjetoMapa. The company value defaults to 0 when the caller omits it.
            If String.IsNullOrEmpty(FiltroPersonalizacao) And Not String.IsNullOrEmpty(strObraProcesssamento) Then
                strSql.AppendFormat(String.Format(" WHERE Obra_prc = '{0}' AND Empresa_prc = {1}", Replace(strObraProcesssamento, "'", "''"), EmpresaProjetoMapa))
            End If

        End If


        ' This closing parenthesis ends the derived table opened at the start, in both branches.
        strSql.AppendLine(" ) ")

        Return strSql.ToString()

    End Function

#End Region
#End Region

End Class
