' Loads, for one sales proposal, every received installment row with its amounts totalled per
' component, along with its installment, due-date type, index, proposal, project, customer and
' billing data. ConsultarPropostaParcelaRecebida builds the whole query on a
' PropostaParcelaRecebida object in a fixed order: computed totals and copied columns first, then
' the joins, then the filters and ordering, and finally it loads the object and returns it. A
' general setting read through GerConfiguracoesUAU decides whether extra bank account joins and a
' per-user account filter are added; it is read twice, and the filter only makes sense when the
' joins were added. An optional receipt number excludes that receipt from the result.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Utils.Excel

Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Web.Services.Protocols
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports Talledex.UAU.DAL.Properties
Imports Talledex.UAU.Comp.UAUAPI

Partial Public Class GerPropostaVenda

    ''' <summary>
    ''' Returns the loaded PropostaParcelaRecebida, so callers read the rows from it. numeroProposta
    ''' selects the proposal, usuario limits bank accounts when the account setting is on, and a
    ''' blank, whitespace or Nothing numRecebimento means no receipt is excluded.
    ''' </summary>
    Public Function ConsultarPropostaParcelaRecebida(ByVal numeroProposta As Integer, ByVal usuario As String, Optional ByVal numRecebimento As String = "") As PropostaParcelaRecebida
        ' Any exception is rethrown with Throw, so the caller gets the original exception and
        ' stack trace; nothing is handled or logged here.
        Try
            Dim oPcr As New PropostaParcelaRecebida
            Dim sql As New StringBuilder
            ' Settings reader used for the WPermissaoContaParcela check, which is made twice
            ' below, once for the joins and once for the filter.
            Dim ConfsVendas As New GerConfiguracoesUAU
            With oPcr
                ' Distinct collapses repeated identical rows. PropostaClientes and
                ' PropostaRecebePgtoDiv are joined below but none of their columns are selected,
                ' so several matching rows there would otherwise repeat each receipt unchanged.
                .Query.Distinct = True
                ' TotParcel is the full net amount of the receipt: the eight gross components
                ' minus the four discount components, computed once for the plain columns and once
                ' for their Conf counterparts, then added, so it equals TotNConf plus TotConf.
                ' Example: Valor_ppr 100, VlJuros_ppr 5, VlDesconto_ppr 10, ValorConf_ppr 20 and
                ' every other component 0 give TotNConf 95, TotConf 20 and TotParcel 115.
                .Query.AddResultExpression(" (((" & vbTab & "    propostaparcelaRecebida.Valor_ppr +      propostaparcelaRecebida.VlJurosParc_ppr +" _
                    & vbTab & "    propostaparcelaRecebida.VlCorrecao_ppr + propostaparcelaRecebida.VlAcres_ppr +" _
                    & vbTab & "    propostaparcelaRecebida.VlTaxaBol_ppr +  propostaparcelaRecebida.VlMulta_ppr +" _
                    & vbTab & "    propostaparcelaRecebida.VlJuros_ppr +    propostaparcelaRecebida.VlCorrecaoAtr_ppr" _
                    & vbTab & "    ) - (" _
                    & vbTab & "    propostaparcelaRecebida.VlDesconto_ppr + propostaparcelaRecebida.ValDescontoCusta_ppr +" _
                    & vbTab & "    propostaparcelaRecebida.ValDescontoImposto_ppr + propostaparcelaRecebida.ValDescontoCondicional_ppr" _
                    & vbTab & "    )    ) + (" _
                    & vbTab & "    (" _
                    & vbTab & "    propostaparcelaRecebida.ValorConf_ppr + propostaparcelaRecebida.VlJurosParcConf_ppr +" _
                    & vbTab & "    propostaparcelaRecebida.VlCorrecaoConf_ppr + propostaparcelaRecebida.VlAcresConf_ppr +" _
                    & vbTab & "    propostaparcelaRecebida.VlTaxaBolConf_ppr + propostaparcelaRecebida.VlMultaConf_ppr +" _
                    & vbTab & "    propostaparcelaRecebida.VlJurosConf_ppr + propostaparcelaRecebida.VlCorrecaoAtrConf_ppr" _
                    & vbTab & "    ) - (" _
                    & vbTab & "    propostaparcelaRecebida.VlDescontoConf_ppr + propostaparcelaRecebida.ValDescontoCustaConf_ppr +" _
                    & vbTab & "    propostaparcelaRecebida.ValDescontoImpostoConf_ppr + propostaparcelaRecebida.ValDescontoCondicionalConf_ppr" _
                    & vbTab & " ))) " & vbTab, "TotParcel")

                ' TotConf applies the same gross-minus-discount rule to the Conf columns only;
                ' with the example above it is 20.
                .Query.AddResultExpression(" ((" & vbTab & " propostaparcelaRecebida.ValorConf_ppr + propostaparcelaRecebida.VlJurosParcConf_ppr +" _
                    & vbTab & " propostaparcelaRecebida.VlCorrecaoConf_ppr + propostaparcelaRecebida.VlAcresConf_ppr +" _
                    & vbTab & " propostaparcelaRecebida.VlTaxaBolConf_ppr + propostaparcelaRecebida.VlMultaConf_ppr +" _
                    & vbTab & " propostaparcelaRecebida.VlJurosConf_ppr + propostaparcelaRecebida.VlCorrecaoAtrConf_ppr" _
                    & vbTab & "  ) " _
                    & vbTab & "  -(propostaparcelaRecebida.VlDescontoConf_ppr + propostaparcelaRecebida.ValDescontoCustaConf_ppr +" _
                    & vbTab & "               propostaparcelaRecebida.ValDescontoImpostoConf_ppr + propostaparcelaRecebida.ValDescontoCondicionalConf_ppr" _
                    & vbTab & "  )) ", "TotConf")

                ' TotNConf is the same rule on the plain columns only; with the example above it
                ' is 95. A change to the component list has to be made here, in TotConf and in
                ' TotParcel together, or the three totals stop adding up.
                .Query.AddResultExpression("       (" & vbTab & "           (" _
                    & vbTab & "               propostaparcelaRecebida.Valor_ppr + propostaparcelaRecebida.VlJurosParc_ppr " _
                    & vbTab & "               + propostaparcelaRecebida.VlCorrecao_ppr + propostaparcelaRecebida.VlAcres_ppr " _
                    & vbTab & "               + propostaparcelaRecebida.VlTaxaBol_ppr + propostaparcelaRecebida.VlMulta_ppr " _
                    & vbTab & "               + propostaparcelaRecebida.VlJuros_ppr + propostaparcelaRecebida.VlCorrecaoAtr_ppr" _
                    & vbTab & "           ) " _
                    & vbTab & "           -(" _
                    & vbTab & "               propostaparcelaRecebida.VlDesconto_ppr + propostaparcelaRecebida.ValDescontoCusta_ppr " _
                    & vbTab & "               + propostaparcelaRecebida.ValDescontoImposto_ppr + propostaparcelaRecebida.ValDescontoCondicional_ppr" _
                    & vbTab & "           )" _
                    & vbTab & "       )  ", "TotNConf")

                ' TotDesc sums the ordinary and conditional discounts of both column sets; the
                ' conditional ones are also reported alone as TotDescCondic, so they appear in
                ' both totals. Cost and tax discounts stay out of it and have their own totals
                ' below.
                .Query.AddResultExpression("       (propostaparcelaRecebida.VlDesconto_ppr + propostaparcelaRecebida.VlDescontoConf_ppr + propostaparcelaRecebida.ValDescontoCondicional_ppr + propostaparcelaRecebida.ValDescontoCondicionalConf_ppr) ", "TotDesc")

                .Query.AddResultExpression("       (propostaparcelaRecebida.ValDescontoCusta_ppr + propostaparcelaRecebida.ValDescontoCustaConf_ppr) ", "TotDescCusta")

                .Query.AddResultExpression("       (propostaparcelaRecebida.ValDescontoImposto_ppr + propostaparcelaRecebida.ValDescontoImpostoConf_ppr) ", "TotDescImposto")

                ' This and the other unaliased expressions name their column with the SQL Server
                ' "alias = expression" form instead of a second argument. For Tipo_ppr 'R' or 'A'
                ' the principal is reported as 0 and moved into TotCorrecao, so TotPrinc plus
                ' TotCorrecao is the same either way. Example: Valor_ppr 100, ValorConf_ppr 20,
                ' VlCorrecao_ppr 3 give TotPrinc 0 and TotCorrecao 123 for type 'R', but TotPrinc
                ' 120 and TotCorrecao 3 for any other type.
                .Query.AddResultExpression("       TotPrinc = CASE WHEN propostaparcelaRecebida.Tipo_ppr IN ('R', 'A') THEN 0 ELSE PropostaParcelaRecebida.Valor_ppr + PropostaParcelaRecebida.ValorConf_ppr END ")
                .Query.AddResultExpression("       (PropostaParcelaRecebida.VlJurosParc_ppr + PropostaParcelaRecebida.VlJurosParcConf_ppr) ", "TotJurParc")
                ' Counterpart of TotPrinc: for 'R' and 'A' rows the correction total absorbs
                ' Valor_ppr and ValorConf_ppr; for every other type it is just the two correction
                ' columns.
                .Query.AddResultExpression("       TotCorrecao = CASE " & vbTab & vbTab & vbTab & "    WHEN propostaparcelarecebida.Tipo_ppr IN ('R', 'A') THEN " & vbTab _
                    & "                propostaparcelarecebida.VlCorrecao_ppr + propostaparcelarecebida.VlCorrecaoConf_ppr + propostaparcelarecebida.Valor_ppr + propostaparcelarecebida.ValorConf_ppr" & vbTab _
                    & "           ELSE " & vbTab & vbTab & vbTab & vbTab & vbTab & " propostaparcelarecebida.VlCorrecao_ppr + propostaparcelarecebida.VlCorrecaoConf_ppr" & vbTab _
                    & "           END")
                .Query.AddResultExpression("       (PropostaParcelaRecebida.VlMulta_ppr + PropostaParcelaRecebida.VlMultaConf_ppr) ", "TotMulta")
                .Query.AddResultExpression("       (PropostaParcelaRecebida.VlJuros_ppr + PropostaParcelaRecebida.VlJurosConf_ppr) ", "TotJuros")
                .Query.AddResultExpression("       (PropostaParcelaRecebida.VlAcres_ppr + PropostaParcelaRecebida.VlAcresConf_ppr) ", "TotAcresc")
                .Query.AddResultExpression("       (PropostaParcelaRecebida.VlCorrecaoAtr_ppr + PropostaParcelaRecebida.VlCorrecaoAtrConf_ppr) ", "TotCorrecaoAtr")
                .Query.AddResultExpression("       (PropostaParcelaRecebida.VlTaxaBol_ppr + PropostaParcelaRecebida.VlTaxaBolConf_ppr) ", "TotTaxaBol")
                ' JurosEmb comes from the VlJurosParcEmb columns, which are not among the
                ' components of TotParcel.
                .Query.AddResultExpression("       (PropostaParcelaRecebida.VlJurosParcEmb_ppr + PropostaParcelaRecebida.VlJurosParcEmbConf_ppr) ", "JurosEmb")
                ' From here on, columns are mostly copied under _Rec or _VRec aliases; those given
                ' no alias keep their own column names in the result.
                .Query.AddResultColumn("Empresa_pven", "Empresa_Rec")
                .Query.AddResultColumn("Tipo_ppr", "Tipo_Rec")
                .Query.AddResultColumn("NumParc_ppr", "NumParc_Rec")
                .Query.AddResultColumn("Data_ppr", "Data_Rec")
                ' Data_ppar is the installment date from PropostaParcela, exposed as
                ' DataVenci_Rec, and it is also the column the rows are ordered by.
                .Query.AddResultColumn("Data_ppar", "DataVenci_Rec")
                .Query.AddResultColumn("Status_ppr", "Status_Rec")
                .Query.AddResultColumn("VlrDescAdiant_ppr", "VlrDescAdiant_Rec")

                ' Per-column form of the same 'R'/'A' rule used for TotPrinc and TotCorrecao: the
                ' value columns are zeroed and their amounts shifted into the matching correction
                ' columns, separately for the plain and the Conf set. Example: type 'A', Valor_ppr
                ' 50 and VlCorrecao_ppr 2 give Valor_Rec 0 and VlCorrecao_Rec 52.
                .Query.AddResultExpression(" Valor_Rec = CASE WHEN propostaparcelarecebida.Tipo_ppr IN ('R', 'A') THEN 0 ELSE (propostaparcelarecebida.Valor_ppr) END ")
                .Query.AddResultExpression(" ValorConf_Rec = CASE WHEN propostaparcelarecebida.Tipo_ppr IN ('R', 'A') THEN 0 ELSE propostaparcelarecebida.ValorConf_ppr END ")
                .Query.AddResultExpression(" VlCorrecao_Rec = CASE WHEN propostaparcelarecebida.Tipo_ppr IN ('R', 'A') THEN (propostaparcelarecebida.Valor_ppr) + (propostaparcelarecebida.VlCorrecao_ppr) ELSE (propostaparcelarecebida.VlCorrecao_ppr) END ")
                .Query.AddResultExpression(" VlCorrecaoConf_Rec = CASE WHEN propostaparcelarecebida.Tipo_ppr IN ('R', 'A') THEN (propostaparcelarecebida.ValorConf_ppr) + (propostaparcelarecebida.VlCorrecaoConf_ppr) ELSE (propostaparcelarecebida.VlCorrecaoConf_ppr) END ")

                ' These two keep their source names, unlike their neighbours, so readers of the
                ' result must look them up as VlJurosParc_ppr and VlJurosParcConf_ppr.
                .Query.AddResultColumn("VlJurosParc_ppr")
                .Query.AddResultColumn("VlJurosParcConf_ppr")
                .Query.AddResultColumn("VlMulta_ppr", "VlMulta_Rec")
                .Query.AddResultColumn("VlMultaConf_ppr", "VlMultaConf_Rec")
                .Query.AddResultColumn("VlJuros_ppr", "VlJuros_Rec")
                .Query.AddResultColumn("VlJurosConf_ppr", "VlJurosConf_Rec")
                .Query.AddResultColumn("VlDesconto_ppr", "VlDesconto_Rec")
                .Query.AddResultColumn("VlDescontoConf_ppr", "VlDescontoConf_Rec")
                .Query.AddResultColumn("VlAcres_ppr", "VlAcres_Rec")
                .Query.AddResultColumn("VlAcresConf_ppr", "VlAcresConf_Rec")
                .Query.AddResultColumn("NumReceb_ppr", "NumReceb_Rec")
                ' NumParcGer_ppr is exposed twice, as OrigParc_ppr here and as NumParcGer_Rec
                ' below; NumProp_ppr, Obra_pven and Cod_pes likewise each appear under two aliases
                ' carrying the same value.
                .Query.AddResultColumn("NumParcGer_ppr", "OrigParc_ppr")
                .Query.AddResultColumn("User_ppr", "User_Rec")
                .Query.AddResultColumn("PorcentVl_ppr", "PorcentVl_Rec")
                .Query.AddResultColumn("NumProp_ppr", "NumVend_Rec")
                .Query.AddResultColumn("NumProp_ppr", "Num_VRec")
                .Query.AddResultColumn("Obra_pven", "Obra_Rec")
                .Query.AddResultColumn("Obra_pven", "Obra_VRec")
                .Query.AddResultColumn("Cod_pes", "Cliente_Rec")
                .Query.AddResultColumn("Cod_pes", "Cliente_VRec")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("GrupoParc_ppar")
                .Query.AddResultColumn("UserDesc_ppr", "UserDesc_Rec")
                ' JurosParc_ppar is selected here as JurosParc_Rec and again further down under
                ' its own name.
                .Query.AddResultColumn("TotParc_ppar", "TotParc_Rec")
                .Query.AddResultColumn("JurosParc_ppar", "JurosParc_Rec")
                .Query.AddResultColumn("CodIdx_ppar", "IdxReaj_Rec")
                .Query.AddResultColumn("ValorResiduo_ppr", "ValorResiduo_Rec")
                .Query.AddResultColumn("GrupoIdx_ppar", "GrupoIdx_Rec")
                .Query.AddResultColumn("DataIdxParc_ppar", "DtIdxParc_Rec")
                .Query.AddResultColumn("DtCalReaj_ppr", "DtCalReaj_Rec")
                .Query.AddResultColumn("AmortParc_ppar", "AmortParc_Rec")
                .Query.AddResultColumn("JurosParc_ppar")
                .Query.AddResultColumn("DataParc_ppar", "dtParc_Rec")
                .Query.AddResultColumn("DataJurParc_ppar", "DtJurParc_Rec")
                .Query.AddResultColumn("CodTv_ppar", "ComoParc_Rec")
                .Query.AddResultColumn("NumParcGer_ppr", "NumParcGer_Rec")
                .Query.AddResultColumn("Cap_ppr", "Cap_Rec")
                .Query.AddResultColumn("EParte_ppr", "EParte_Rec")
                .Query.AddResultColumn("VlCorrecaoAtr_ppr", "VlCorrecaoAtr_Rec")
                .Query.AddResultColumn("VlTaxaBol_ppr", "VlTaxaBol_Rec")
                .Query.AddResultColumn("VlCorrecaoAtrConf_ppr", "VlCorrecaoAtrConf_Rec")
                .Query.AddResultColumn("VlTaxaBolConf_ppr", "VlTaxaBolConf_Rec")
                .Query.AddResultColumn("Anexos_ppr", "Anexos_Rec")
                .Query.AddResultColumn("BeginEndParc_ppar", "BegEndParc_rec")
                .Query.AddResultColumn("ValDescontoCusta_ppr", "ValDescontoCusta_Rec")
                .Query.AddResultColumn("ValDescontoCustaConf_ppr", "ValDescontoCustaConf_Rec")
                .Query.AddResultColumn("ValDescontoImposto_ppr", "ValDescontoImposto_Rec")
                .Query.AddResultColumn("ValDescontoImpostoConf_ppr", "ValDescontoImpostoConf_Rec")
                .Query.AddResultColumn("TotParcGrupo_ppar", "TotParcGrupo_Rec")
                .Query.AddResultColumn("DataCad_ppr")
                .Query.AddResultColumn("DtJurosComJuros_ppar", "DtJurosComJuros_Rec")
                ' Constant columns such as this NULL Obs_Rec, the 0 for AniversarioContr_VRec and
                ' the NULL Descr_Ctp give the result those columns without reading them from any
                ' joined table.
                .Query.AddResultExpression("NULL", "Obs_Rec")
                .Query.AddResultColumn("DataSegJuros_ppar", "DataSegJuros_rec")
                .Query.AddResultColumn("PorcSegJuros_ppar", "PorcSegJuros_rec")
                .Query.AddResultColumn("CarenciaAtraso_ppar")
                .Query.AddResultColumn("CarenciaAtrasoCorrecao_ppar")
                .Query.AddResultColumn("CobrarJurosProRata_ppar")
                .Query.AddResultColumn("TipoSeguro_ppr")
                .Query.AddResultColumn("CobrarJurosProRataPrimeiroMes_ppr", "CobrarJurosProRataPrimeiroMes_rec")
                .Query.AddResultColumn("ValDescontoCondicional_ppr", "ValDescontoCondicional_rec")
                .Query.AddResultColumn("ValDescontoCondicionalConf_ppr", "ValDescontoCondicionalConf_rec")
                .Query.AddResultColumn("DataIniPeriodoAluguel_ppar")
                .Query.AddResultExpression(" (PropostaParcelaRecebida.ValDescontoCondicional_ppr + PropostaParcelaRecebida.ValDescontoCondicionalConf_ppr) ", "TotDescCondic")
                .Query.AddResultColumn("Cod_tv")
                .Query.AddResultColumn("Descr_tv")
                .Query.AddResultColumn("Freq_tv")
                .Query.AddResultColumn("Fixo_tv")
                .Query.AddResultColumn("Dia_tv")
                .Query.AddResultColumn("Interv_tv")
                .Query.AddResultColumn("TipoInt_tv")
                .Query.AddResultColumn("TipoCont_tv")
                .Query.AddResultColumn("Inicio_tv")
                .Query.AddResultColumn("Util_tv")
                .Query.AddResultColumn("AtInat_tv")
                .Query.AddResultColumn("Anexos_Tv")
                .Query.AddResultColumn("AntProrr_tv")
                .Query.AddResultColumn("ValidaFeriado_Obr")
                .Query.AddResultColumn("Tipo_idx")
                ' PesVenda is left joined, so a customer with no PesVenda row still returns;
                ' ISNULL then sets mail delivery to 1 and e-mail delivery to 0, which also happens
                ' when the stored flag is NULL.
                .Query.AddResultExpression(" ISNULL(PesVenda.RecebeBoletoCorreio_pven, CAST(1 AS BIT)) ", "RecebeBoletoCorreio_pven")
                .Query.AddResultExpression(" ISNULL(PesVenda.RecebeBoletoEmail_pven, CAST(0 AS BIT)) ", "RecebeBoletoEmail_pven")
                .Query.AddResultColumn("NumPcbAvulso_obr")
                .Query.AddResultColumn("Descr_obr")
                ' Read through the ParamCobBoletoAvulso alias, so it comes from the join on the
                ' project's NumPcbAvulso_obr and not from the optional proposal join on
                ' ParametroCobranca below.
                .Query.AddResultExpression("ParamCobBoletoAvulso.Descr_pcb", "DescrPcbAvulso")
                .Query.AddResultColumn("Descricao_par")
                .Query.AddResultExpression(0, "AniversarioContr_VRec")
                .Query.AddResultExpression("NULL", "Descr_Ctp")
                .Query.AddResultColumn("JurContrato_pven", "JurContrato_VRec")
                .Query.AddResultColumn("DataProposta_pven", "Data_VRec")
                .Query.AddResultColumn("NumMdrPreferencial_ppr", "NumMdrPreferencial_ppr")

                ' PropostaParcela is matched on all four of proposal number, installment number,
                ' type and NumParcGer; together these tie each receipt to its own installment row,
                ' whose dates, index and type codes feed the joins that follow.
                .Joins.Add("PropostaParcela", JoinParameter.enumJoinType.INNER)
                .Joins("PropostaParcela").NumProp_ppr.JoinColumn = Repositorio._PropostaParcela.ColumnNames.NumProp_ppar
                .Joins("PropostaParcela").NumParc_ppr.JoinColumn = Repositorio._PropostaParcela.ColumnNames.NumParc_ppar
                .Joins("PropostaParcela").Tipo_ppr.JoinColumn = Repositorio._PropostaParcela.ColumnNames.Tipo_pPar
                .Joins("PropostaParcela").NumParcGer_ppr.JoinColumn = Repositorio._PropostaParcela.ColumnNames.NumParcGer_ppar
                ' Inner join on Num_ppr: a receipt with no PropostaRecebePgtoDiv row is left out
                ' of the result.
                .Joins.Add("PropostaRecebePgtoDiv", JoinParameter.enumJoinType.INNER)
                .Joins("PropostaRecebePgtoDiv").Num_ppr.JoinColumn = Repositorio._PropostaRecebePgtoDiv.ColumnNames.NumPpr_rpd
                ' TipoVenc and Indices are reached through the installment's CodTv_ppar and
                ' CodIdx_ppar; as inner joins, an installment whose code has no match drops its
                ' receipt from the result.
                .Joins.Add("TipoVenc", JoinParameter.enumJoinType.INNER)
                .Joins("TipoVenc").AddJoinCondition(.Joins("PropostaParcela"), Repositorio._PropostaParcela.Parameters.CodTv_ppar, WhereParameter.Operand.Equal).JoinColumn = Repositorio._TipoVenc.ColumnNames.Cod_tv
                .Joins.Add("Indices", JoinParameter.enumJoinType.INNER)
                .Joins("Indices").AddJoinCondition(.Joins("PropostaParcela"), Repositorio._PropostaParcela.Parameters.CodIdx_ppar, WhereParameter.Operand.Equal).JoinColumn = Repositorio._Indices.ColumnNames.Cod_idx
                ' PropostaVenda is reached through the installment's proposal number, and Obras
                ' through both the proposal's company and its project, since both columns are
                ' needed for the match.
                .Joins.Add("PropostaVenda", JoinParameter.enumJoinType.INNER)
                .Joins("PropostaVenda").AddJoinCondition(.Joins("PropostaParcela"), Repositorio._PropostaParcela.Parameters.NumProp_ppar, WhereParameter.Operand.Equal).JoinColumn = Repositorio._PropostaVenda.ColumnNames.NumProp_pven
                .Joins.Add("Obras", JoinParameter.enumJoinType.INNER)
                .Joins("Obras").AddJoinCondition(.Joins("PropostaVenda"), Repositorio._PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = Repositorio._Obras.ColumnNames.Empresa_obr
                .Joins("Obras").AddJoinCondition(.Joins("PropostaVenda"), Repositorio._PropostaVenda.Parameters.Obra_pven, WhereParameter.Operand.Equal).JoinColumn = Repositorio._Obras.ColumnNames.Cod_obr
                ' The customer comes from the proposal's NumPptCliente_pven through Prospect to
                ' Pessoas; Nome_pes and Cod_pes are read from the end of this chain, and PesVenda
                ' hangs off Pessoas.
                .Joins.Add("Prospect", JoinParameter.enumJoinType.INNER)
                .Joins("Prospect").AddJoinCondition(.Joins("PropostaVenda"), Repositorio._PropostaVenda.Parameters.NumPptCliente_pven, WhereParameter.Operand.Equal).JoinColumn = Repositorio._Prospect.ColumnNames.Num_ppt
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.INNER)
                .Joins("Pessoas").AddJoinCondition(.Joins("Prospect"), Repositorio._Prospect.Parameters.CodPes_ppt, WhereParameter.Operand.Equal).JoinColumn = Repositorio._Pessoas.ColumnNames.Cod_pes
                .Joins.Add("PropostaClientes", JoinParameter.enumJoinType.LEFT)
                .Joins("PropostaClientes").AddJoinCondition(.Joins("PropostaVenda"), Repositorio._PropostaVenda.Parameters.NumProp_pven, WhereParameter.Operand.Equal).JoinColumn = Repositorio._PropostaClientes.ColumnNames.NumProp_pcli
                .Joins.Add("PesVenda", JoinParameter.enumJoinType.LEFT)
                .Joins("PesVenda").AddJoinCondition(.Joins("Pessoas"), Repositorio._Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = Repositorio._PesVenda.ColumnNames.CodPes_pven
                ' ParametroCobranca is added here under the alias ParamCobBoletoAvulso, so the
                ' optional join on the same table further down, which uses the table name, can
                ' exist alongside it. This one is matched on the project's company and
                ' NumPcbAvulso_obr.
                .Joins.Add("ParametroCobranca", "ParamCobBoletoAvulso", JoinParameter.enumJoinType.LEFT, False)
                .Joins("ParamCobBoletoAvulso").AddJoinCondition(.Joins("Obras"), Repositorio._Obras.Parameters.Empresa_obr, WhereParameter.Operand.Equal).JoinColumn = Repositorio._ParametroCobranca.ColumnNames.Empresa_pcb
                .Joins("ParamCobBoletoAvulso").AddJoinCondition(.Joins("Obras"), Repositorio._Obras.Parameters.NumPcbAvulso_obr, WhereParameter.Operand.Equal).JoinColumn = Repositorio._ParametroCobranca.ColumnNames.Num_pcb
                ' The setting is compared after ToUpper, so any casing of SIM turns the bank
                ' account joins on; when the setting is absent, the default "-1" leaves them off.
                If ConfsVendas.ConsultarConfigGerais("ConfGeral", "WPermissaoContaParcela", "-1").ToString.ToUpper.Equals("SIM") Then
                    ' Chain: the proposal to its ParametroCobranca by company and NumPcb_pven,
                    ' that to CCorrente by company, bank number and account, and that to the
                    ' user's BancoContaUsuarios rows; all are left joins, so a missing link does
                    ' not by itself remove a receipt.
                    .Joins.Add("ParametroCobranca", JoinParameter.enumJoinType.LEFT)
                    .Joins("ParametroCobranca").AddJoinCondition(.Joins("propostaVenda"), Repositorio._PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = Repositorio._ParametroCobranca.ColumnNames.Empresa_pcb
                    .Joins("ParametroCobranca").AddJoinCondition(.Joins("propostaVenda"), Repositorio._PropostaVenda.Parameters.NumPcb_pven, WhereParameter.Operand.Equal).JoinColumn = Repositorio._ParametroCobranca.ColumnNames.Num_pcb
                    .Joins.Add("CCorrente", JoinParameter.enumJoinType.LEFT)
                    .Joins("CCorrente").AddJoinCondition(.Joins("ParametroCobranca"), Repositorio._ParametroCobranca.Parameters.Empresa_pcb, WhereParameter.Operand.Equal).JoinColumn = Repositorio._CCorrente.ColumnNames.Empresa_banco
                    .Joins("CCorrente").AddJoinCondition(.Joins("ParametroCobranca"), Repositorio._ParametroCobranca.Parameters.NumeroBanco_pcb, WhereParameter.Operand.Equal).JoinColumn = Repositorio._CCorrente.ColumnNames.Numero_banco
                    .Joins("CCorrente").AddJoinCondition(.Joins("ParametroCobranca"), Repositorio._ParametroCobranca.Parameters.ContaBanco_pcb, WhereParameter.Operand.Equal).JoinColumn = Repositorio._CCorrente.ColumnNames.Conta_banco

                    sql.Clear()
                    ' The user name is placed inside the SQL literal with each single quote
                    ' doubled, so a'b becomes a''b; the resulting select is joined as a derived
                    ' table under the BancoContaUsuarios alias.
                    sql.AppendLine(" SELECT * FROM BancoContaUsuarios WHERE Usuario_BcoCont = '" + Replace(usuario, "'", "''") + "'")
                    .Joins.Add(sql.ToString, "BancoContaUsuarios", JoinParameter.enumJoinType.LEFT, True)
                    ' The user's account rows must match CCorrente on all three of company,
                    ' account and bank.
                    .Joins("BancoContaUsuarios").AddJoinCondition(.Joins("CCorrente"), Repositorio._CCorrente.Parameters.Empresa_banco, WhereParameter.Operand.Equal).JoinColumn = Repositorio._BancoContaUsuarios.ColumnNames.Empresa_BcoCont
                    .Joins("BancoContaUsuarios").AddJoinCondition(.Joins("CCorrente"), Repositorio._CCorrente.Parameters.Conta_banco, WhereParameter.Operand.Equal).JoinColumn = Repositorio._BancoContaUsuarios.ColumnNames.Conta_BcoCont
                    .Joins("BancoContaUsuarios").AddJoinCondition(.Joins("CCorrente"), Repositorio._CCorrente.Parameters.Numero_banco, WhereParameter.Operand.Equal).JoinColumn = Repositorio._BancoContaUsuarios.ColumnNames.Banco_BcoCont
                End If
                ' Parcelas is matched on the installment type only and supplies Descricao_par;
                ' being an inner join, a type with no Parcelas row drops the receipt.
                .Joins.Add("Parcelas", JoinParameter.enumJoinType.INNER)
                .Joins("Parcelas").AddJoinCondition(.Joins("PropostaParcela"), Repositorio._PropostaParcela.Parameters.Tipo_pPar, WhereParameter.Operand.Equal).JoinColumn = Repositorio._Parcelas.ColumnNames.Tipo_par
                ' The proposal number is an Integer and UseParameter is False, so its value is
                ' written into the SQL text instead of being sent as a parameter.
                .Where.NumProp_ppr.Operator = WhereParameter.Operand.Equal
                .Where.NumProp_ppr.Value = numeroProposta
                .Where.NumProp_ppr.UseParameter = False
                ' Trim and Len treat Nothing and whitespace as empty, so only a non-blank number
                ' excludes a receipt. Example: "15" keeps every receipt whose NumReceb_ppr is not
                ' 15, while "  " keeps them all.
                If Len(Trim(numRecebimento)) > 0 Then
                    .Where.NumReceb_ppr.Operator = WhereParameter.Operand.Diferent
                    .Where.NumReceb_ppr.Value = numRecebimento
                    .Where.NumReceb_ppr.UseParameter = True
                End If
                ' Same setting, checked again because Conta_BcoCont exists only when the
                ' BancoContaUsuarios join above was added; if the two checks disagreed, this
                ' condition would name a column absent from the query.
                If ConfsVendas.ConsultarConfigGerais("ConfGeral", "WPermissaoContaParcela", "-1").ToString.ToUpper.Equals("SIM") Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Conta_BcoCont", SqlDbType.VarChar, WhereParameter.Operand.IsNullOrEqual, "")
                End If
                ' Rows come back in ascending installment date, the column exposed as
                ' DataVenci_Rec.
                .Query.AddOrderBy(Repositorio._PropostaParcela.ColumnNames.Data_ppar, WhereParameter.Dir.ASC)
                ' Runs the assembled columns, joins, filters and ordering and fills oPcr with the
                ' resulting rows before it is returned.
                .Query.Load("AND")
            End With
            Return oPcr
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
