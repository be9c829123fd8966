' Builds and runs the SQL that reads parcel rows of sales proposals, joining each PropostaParcela
' row with its PropostaVenda, client, parcel type, obra, due-date type and index. Every column is
' aliased to a _Prc or _Ven name, and constant columns fill names that have no proposal source. In
' BuscaParcelasProposta, the flags variasPropostas and blnGeracaoBoleto and the value of
' numProposta decide three things: which extra joins are added, whether the pivoted cap values are
' joined in, and which conditions go into the WHERE clause. ConsultarCapsParcela runs the same cap
' pivot for one proposal on its own. Each call builds its own SQL text, passes it to
' PropostaParcela.LoadSqlRecordset and rethrows any error unchanged.
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerPropostaVenda

#Region "Consultar vendas"

    ''' <summary>
    '''     Consulta Parcelas dentro do cadastro de vendas
    ''' </summary>
    ''' <param name="strEmpresaObra">Lista de empresas/obras ('1|1, 1|2, 2|1')</param>
    ''' <param name="numProposta">Número da proposta a ser consultada ('0' = todas)</param>
    ''' <param name="customFiltro">Filtro customizado para SELECT</param>
    ''' <param name="variasPropostas">Indica se a consulta é por uma ou diversas propostas</param>
    ''' <param name="blnGeracaoBoleto">Indica se a consulta fro disparada da tela de geração de boleto</param>
    ''' <remarks> Tela Cadastro de vendas/ | #5287 - Redução do tempo de carregamento das parcelas </remarks>
    Public Function BuscaParcelasProposta(strEmpresaObra As String, numProposta As Double, customFiltro As String, camposOrderBy As String, Optional variasPropostas As Boolean = False, Optional blnGeracaoBoleto As Boolean = False) As UAUADODB.Recordset
        ' The repository object is used here only to run the finished SQL text.
        Dim objProposta As New Talledex.UAU.Repositorio.PropostaParcela
        ' strFiltro collects the WHERE conditions, joined with AND; if no flag adds a condition it
        ' stays empty and no WHERE keyword is written.
        Dim rstProposta As New UAUADODB.Recordset, strSql As New StringBuilder(), strFiltro As String = String.Empty

        Try
            With strSql

                ' Every parcel column is renamed with a _Prc suffix and every proposal column with
                ' a _Ven suffix; literals such as 0.0 AS ValDescontoCusta_Prc give those names the
                ' same fixed value in every row.
                .AppendLine("SELECT PropostaParcela.Tipo_pPar AS Tipo_Prc, PropostaParcela.CodIdx_ppar AS IdxReaj_Prc,")
                .AppendLine("PropostaParcela.Valor_ppar AS Valor_Prc, 0.0 AS ValDescontoCusta_Prc, 0.0 AS ValDescontoImposto_prc,")
                .AppendLine("PropostaParcela.TotParc_ppar As TotParc_Prc, 0.0 AS ValorTaxaBol_Prc,")
                .AppendLine("PropostaParcela.jurosParc_ppar AS JurosParc_Prc, PropostaParcela.PorcSegJuros_ppar AS PorcSegJuros_prc,")
                .AppendLine("PropostaParcela.AmortParc_ppar AS AmortParc_Prc, PropostaParcela.CarenciaAtraso_ppar AS CarenciaAtraso_prc,")
                .AppendLine("PropostaParcela.GrupoIdx_ppar AS GrupoIdx_Prc, PropostaParcela.Data_ppar AS Data_Prc,")
                .AppendLine("PropostaParcela.DataIdxParc_ppar AS DtIdxParc_Prc, PropostaParcela.DataJurParc_ppar AS DtJurParc_Prc,")
                .AppendLine("PropostaParcela.DataSegJuros_ppar AS DataSegJuros_prc, PropostaParcela.DataParc_ppar As DtParc_Prc,")
                .AppendLine("PropostaParcela.BeginEndParc_ppar AS BegEndParc_Prc, 0.0 AS ValorResiduo_Prc, PropostaParcela.DtJurosComJuros_ppar AS DtJurosComJuros_prc,")
                ' CobrarCorrecao_prc is the constant 1 for every row, while the other Cobrar flags
                ' next to it are read from PropostaParcela.
                .AppendLine("PropostaParcela.CarenciaAtrasoCorrecao_ppar AS CarenciaAtrasoCorrecao_prc, PropostaParcela.CobrarMulta_ppar AS CobrarMulta_prc, 1 AS CobrarCorrecao_prc,")
                .AppendLine("PropostaParcela.CobrarJurosAtr_ppar As CobrarJurosAtr_prc, PropostaParcela.CobrarJurosProRata_ppar AS CobrarJurosProRata_prc,")
                .AppendLine("PropostaParcela.CobrarJurosProRataPrimeiroMes_ppar AS CobrarJurosProRataPrimeiroMes_prc,")
                .AppendLine("PropostaParcela.NumParc_ppar AS NumParc_Prc, PropostaParcela.NumParcGer_ppar AS NumParcGer_Prc,")
                .AppendLine("Propostavenda.Obra_pven AS Obra_Prc, PropostaParcela.NumProp_ppar AS NumVend_prc, 0 AS Status_Prc,")
                ' Data_ppar is read twice, as Data_Prc and as DataPror_Prc, so both names start
                ' with the same date.
                .AppendLine("Prospect.CodPes_ppt AS Cliente_Prc, PropostaParcela.Origem_ppar AS Origem_Prc, PropostaParcela.Data_ppar AS DataPror_Prc,")
                .AppendLine("PropostaParcela.CodTv_ppar AS ComoParc_Prc, PropostaParcela.GrupoParc_ppar AS GrupoParc_Prc,")
                .AppendLine("0 AS OrigemCusta_prc, PropostaParcela.CobrarTaxaAdm_ppar AS CobrarTxAdm_prc, PropostaParcela.CobrarImposto_ppar AS CobrarImposto_prc,")
                .AppendLine("PropostaParcela.CobrarCPMF_ppar AS CobrarCPMF_prc, NULL AS Anexos_Prc,")
                .AppendLine("NULL AS Obs_Prc, PropostaVenda.NumPcb_pven AS NumPcb_prc, 0 AS RepassarLocador_prc, 0.0 AS Valor_dcv,")
                ' DesconsiderarNoDescQuitacao_par has no table prefix, so it must exist in exactly
                ' one joined table or SQL Server rejects the query as ambiguous.
                .AppendLine("PropostaParcela.DataIniPeriodoAluguel_ppar AS DataIniPeriodoAluguel_prc, NULL AS TipoSeguro_prc, DesconsiderarNoDescQuitacao_par,")
                .AppendLine("PropostaParcela.NumMdrPreferencial_ppar AS NumMdrPreferencial_prc,")
                .AppendLine("PropostaVenda.Empresa_pven AS Empresa_Ven, PropostaVenda.Obra_pven AS Obra_ven,")
                ' Juros and Multa are divided by 100 in SQL, so a stored 2.5 reaches callers as
                ' 0.025 on a non-integer column; on an integer column SQL Server would use integer
                ' division instead.
                .AppendLine("PropostaVenda.NumProp_pven AS Num_Ven, PropostaVenda.Juros_pven /100 AS Juros_Ven,")
                .AppendLine("PropostaVenda.Multa_pven /100 As Multa_Ven, PropostaVenda.DataBaseResiduo_pven AS DataBaseResiduo_Ven,")
                .AppendLine("PropostaVenda.JurContrato_pven AS JurContrato_Ven, PropostaVenda.Adiantamento_pven AS Adiantamento_Ven,")
                .AppendLine("Prospect.CodPes_ppt AS Cliente_Ven, Pessoas.nome_pes, PropostaVenda.RetroagirIdx_pven AS RetroagirIdx_Ven,")
                .AppendLine("PropostaVenda.DataProposta_pven AS Data_Ven, PropostaVenda.ReajusteAnual_pven AS ReajusteAnual_Ven,")
                .AppendLine("PropostaVenda.GerarResiduo_pven AS GerarResiduo_Ven, PropostaVenda.CarenciaAtraso_pven  AS CarenciaAtraso_Ven,")
                .AppendLine("PropostaVenda.CorrecaoAtr_pven AS CorrecaoAtr_Ven, PropostaVenda.CorrecaoAtrasoPerson_pven AS CorrecaoAtrasoPerson_Ven,")
                .AppendLine("PropostaVenda.CorrecaoProRata_pven AS CorrecaoProRata_Ven, 0 AS AniversarioContr_Ven, Parcelas.Descricao_par AS Descr_ctp,")
                .AppendLine("PropostaVenda.Empresa_pven AS Empresa_prc, NULL AS ContaBanco_prc, NULL AS NumeroBanco_prc,")
                .AppendLine("NULL AS NumCtp_prc, NULL AS StatusCbr_Prc, 0 AS EmBanco_Prc, -1 AS Contrato_Ven, PropostaVenda.CodPesVendedor_pven AS Vendedor_Ven,")
                .AppendLine("PropostaVenda.ValorTot_pven AS ValorTot_Ven, PropostaVenda.Desconto_pven AS Desconto_Ven, PropostaVenda.UsrCad_pven AS User_Ven,")
                .AppendLine("'E' AS IntExt_Ven, PropostaVenda.Status_pven AS Status_Ven, NULL AS UserStatus_Ven, PropostaVenda.Acrescimo_pven AS Acrescimo_Ven,")
                .AppendLine("PropostaVenda.PlanoIndexador_pven AS PlanoIndexador_Ven, NULL StatusEscritura_Ven, NULL AS StatusCobranca_Ven, 0 AS VlrCorretagem_Ven,")
                .AppendLine("0 AS VlrLiberarCorretor_Ven, PropostaVenda.Anexos_pven AS Anexos_ven, NULL AS DataCessao_Ven,")
                .AppendLine("PropostaVenda.DataCancel_pven AS DataCancel_Ven, PropostaVenda.CodDvg_pven AS CodDvg_Ven, PropostaVenda.NumFin_pven AS NumFin_Ven,")
                .AppendLine("PropostaVenda.CobrarTaxaBol_pven AS CobrarTaxaBol_Ven, PropostaVenda.DataCad_pven AS DataCad_Ven,")
                .AppendLine("0 AS AlmoxCentral_Ven, PropostaVenda.TipoVenda_pven AS TipoVenda_Ven, PropostaVenda.DiaRepasse_pven AS DiaRepasse_Ven,")
                .AppendLine("PropostaVenda.ValProvisaoCurto_pven AS ValProvisaoCurto_Ven, PropostaVenda.ValProvisaoLongo_pven AS ValProvisaoLongo_Ven,")
                .AppendLine("PropostaVenda.Obra_pven AS ObraFiscal_Ven, PropostaVenda.TermoReserva_pven,")
                .AppendLine("PropostaVenda.Empresa_pven AS Empresa_Ven, PropostaVenda.Obra_pven AS Obra_ven, PropostaVenda.NumProp_pven AS Num_Ven,")
                .AppendLine("PropostaVenda.Juros_pven /100 AS Juros_Ven, PropostaVenda.Multa_pven /100 As Multa_Ven,")
                .AppendLine("PropostaVenda.DataBaseResiduo_pven AS DataBaseResiduo_Ven, PropostaVenda.JurContrato_pven AS JurContrato_Ven,")
                .AppendLine("PropostaVenda.Adiantamento_pven AS Adiantamento_Ven, Prospect.CodPes_ppt AS Cliente_Ven, Pessoas.nome_pes,")
                .AppendLine("PropostaVenda.RetroagirIdx_pven AS RetroagirIdx_Ven, PropostaVenda.DataProposta_pven AS Data_Ven,")
                .AppendLine("PropostaVenda.ReajusteAnual_pven AS ReajusteAnual_Ven, PropostaVenda.GerarResiduo_pven AS GerarResiduo_Ven,")
                .AppendLine("PropostaVenda.CarenciaAtraso_pven  AS CarenciaAtraso_Ven, PropostaVenda.CorrecaoAtr_pven AS CorrecaoAtr_Ven,")
                .AppendLine("PropostaVenda.CorrecaoAtrasoPerson_pven AS CorrecaoAtrasoPerson_Ven, PropostaVenda.CorrecaoProRata_pven AS CorrecaoProRata_Ven,")
                .AppendLine("0 AS AniversarioContr_Ven, Parcelas.Descricao_par AS Descr_ctp, PropostaVenda.Empresa_pven AS Empresa_prc,")
                .AppendLine("NULL AS ContaBanco_prc, NULL AS NumeroBanco_prc, NULL AS NumCtp_prc, NULL AS StatusCbr_Prc, 0 AS EmBanco_Prc,")
                .AppendLine("-1 AS Contrato_Ven, PropostaVenda.CodPesVendedor_pven AS Vendedor_Ven, PropostaVenda.ValorTot_pven AS ValorTot_Ven,")
                .AppendLine("PropostaVenda.Desconto_pven AS Desconto_Ven, PropostaVenda.UsrCad_pven AS User_Ven, 'E' AS IntExt_Ven, PropostaVenda.Status_pven AS Status_Ven,")
                .AppendLine("NULL AS UserStatus_Ven, PropostaVenda.Acrescimo_pven AS Acrescimo_Ven, PropostaVenda.PlanoIndexador_pven AS PlanoIndexador_Ven,")
                .AppendLine("NULL StatusEscritura_Ven, NULL AS StatusCobranca_Ven, 0 AS VlrCorretagem_Ven,")
                .AppendLine("0 AS VlrLiberarCorretor_Ven, PropostaVenda.Anexos_pven AS Anexos_ven, NULL AS DataCessao_Ven, PropostaVenda.DataCancel_pven AS DataCancel_Ven,")
                .AppendLine("PropostaVenda.CodDvg_pven AS CodDvg_Ven, PropostaVenda.NumFin_pven AS NumFin_Ven,")
                .AppendLine("PropostaVenda.CobrarTaxaBol_pven AS CobrarTaxaBol_Ven, PropostaVenda.DataCad_pven AS DataCad_Ven, 0 AS AlmoxCentral_Ven,")
                .AppendLine("PropostaVenda.TipoVenda_pven AS TipoVenda_Ven, PropostaVenda.DiaRepasse_pven AS DiaRepasse_Ven,")
                .AppendLine("PropostaVenda.ValProvisaoCurto_pven AS ValProvisaoCurto_Ven, PropostaVenda.ValProvisaoLongo_pven AS ValProvisaoLongo_Ven,")
                .AppendLine("PropostaVenda.Obra_pven AS ObraFiscal_Ven, PropostaVenda.TermoReserva_pven,")
                .AppendLine("PropostaVenda.DataIniContrato_pven AS DataIniContrato_Ven, PropostaVenda.DataFimContrato_pven AS DataFimContrato_Ven,")
                .AppendLine("PropostaVenda.TipoFianca_pven AS TipoFianca_ven, PropostaVenda.Txt1Fianca_pven AS Txt1Fianca_ven,")
                .AppendLine("PropostaVenda.Txt2Fianca_pven AS Txt2Fianca_ven, PropostaVenda.Txt3Fianca_pven AS Txt3Fianca_ven, PropostaVenda.DataFianca_pven AS DataFianca_ven,")
                .AppendLine("PropostaVenda.ValFianca_pven AS ValFianca_ven, PropostaVenda.NomeSegIncendio_pven AS NomeSegIncendio_ven,")
                .AppendLine("PropostaVenda.ApoliceSegIncendio_pven AS ApoliceSegIncendio_ven, PropostaVenda.ValSegIncendio_pven AS ValSegIncendio_ven,")
                .AppendLine("PropostaVenda.DataVencSegIncendio_pven AS DataVencSegIncendio_ven, 0 AS ValDescontoImposto_ven,")
                .AppendLine("PropostaVenda.HistLanc_pven AS HistLanc_ven, PropostaVenda.HistLancJurosCorrecao_pven AS HistLancJurosCorrecao_ven,")
                .AppendLine("PropostaVenda.ContratoCEF_pven AS ContratoCEF_ven, PropostaVenda.Atividade_pven AS Atividade_ven,")
                .AppendLine("0 AS ValProvisaoCurtoBaixa_ven, 0 AS ValProvisaoLongoBaixa_ven, 0 AS ValProvisaoCurtoCessao_ven, 0 AS ValProvisaoLongoCessao_ven,")
                .AppendLine("NULL AS HistLancBaixaProvisao_ven,")
                .AppendLine("0 AS Validador_ven, 0 AS ValPrestServico_ven, PropostaVenda.RET_pven AS RET_ven, PropostaVenda.NumRet_pven AS NumRet_ven,")
                .AppendLine("PropostaVenda.NumCsf_pven AS NumCsf_ven, NULL As TipoValor_dcv, NULL AS ReferenciaDataLimite_dcv, NULL AS Dia_dcv,")
                ' DataParc_ppar is exposed a second time as DataCad_Prc, alongside DtParc_Prc
                ' above.
                .AppendLine("PropostaParcela.TotParcGrupo_ppar  AS TotParcGrupo_prc, PropostaParcela.DataParc_ppar AS DataCad_Prc,")
                .AppendLine("PropostaVenda.CobrarJurosRecPosChave_pven AS CobrarJurosRecPosChave_Ven, PropostaVenda.AntecipaCorrecao_pven As AntecipaCorrecao_Ven,")
                .AppendLine("PropostaVenda.CarenciaAtrasoCorrecao_pven AS CarenciaAtrasoCorrecao_Ven, PropostaVenda.MultaFracionada_pven AS MultaFracionada_ven, ")
                .AppendLine("PropostaVenda.AntecipaJurosLinear_pven AS AntecipaJurosLinear_ven, PropostaVenda.PeriodoMesReajuste_pven AS PeriodoMesReajuste_ven,")
                .AppendLine("PropostaVenda.HistLancRec_pven AS HistLancRec_ven, PropostaVenda.ZerarCorrecaoNegativa_pven As ZerarCorrecaoNegativa_ven,")
                .AppendLine("PropostaVenda.JuroAtrasoMensal_pven As JuroAtrasoMensal_ven, PropostaVenda.CorrecaoCrescente_pven As CorrecaoCrescente_ven, ")
                .AppendLine("PropostaVenda.JurosAnual_pven AS JurosAnual_ven, PropostaVenda.PeriodoMesJuros_pven As PeriodoMesJuros_ven,")
                .AppendLine("PropostaVenda.AnteciparCorrecaoProxPer_pven AS AnteciparCorrecaoProxPer_ven,")

                ' VB gives Not precedence over And, and And over Or, so this reads as
                ' (variasPropostas And Not blnGeracaoBoleto) Or (Not variasPropostas And
                ' numProposta > 0). These are exactly the two cases that later add the CapsParcela
                ' join; with variasPropostas=True and blnGeracaoBoleto=True, neither the columns
                ' nor the join are emitted.
                If variasPropostas And Not blnGeracaoBoleto Or Not variasPropostas And numProposta > 0 Then
                    .AppendLine("CapsParcela.Cap_Prc, CapsParcela.CapCorrecaoAtr_Prc, CapsParcela.CapJuros_Prc, CapsParcela.CapCorrecao_Prc,")
                    .AppendLine("CapsParcela.CapMulta_Prc, CapsParcela.CapJurosAtr_Prc, CapsParcela.CapAcrescimo_Prc, ")
                    .AppendLine("CapsParcela.CapDesconto_Prc, CapsParcela.CapDescontoCusta_prc, CapsParcela.CapDescontoAntec_Prc,")
                    .AppendLine("CapsParcela.CapTaxaBol_prc, CapsParcela.CapRepasse_Prc, CapsParcela.CapDescontoCondicional_prc,")
                    .AppendLine("CapsParcela.CapProvisaoCurto_Ven, CapsParcela.CapProvisaoLongo_Ven,")
                End If

                ' The trailing comma is needed because the select list goes on below whether or
                ' not the cap columns were inserted.
                .AppendLine("PropostaVenda.SPEDPisCofins_pven AS SPEDPisCofins_ven, NULL AS Empresa_vvc, NULL AS Obra_vvc, NULL AS NumVend_vvc,")

                '#300717 - Variaveis utilizadas na função SetValoresEmbAntec
                .AppendLine("0 As NumHistorico_ven, 0.0 As ValorReaj, 0.0 As vlrJurosParcela, 0.0 As vlrCorrecao, 0.0 As vlrJurosAtraso,")
                ' These zero columns start at 0.0 in every row, so their fields have numeric type
                ' before anything else reads or writes them.
                .AppendLine("0.0 As ValorMulta, 0.0  As txJuros, 0.0 As txCorrecao, 0.0 As txMulta, 0.0 As txJurosAtra,")
                .AppendLine("0.0  As vlrCorrecaoNObrig, 0.0 AS txCorrecaoNObrig, 0.0 As vlrResiduo, 0.0 As vlrDescAdiantamento,")
                .AppendLine("0.0 As vlrCorrecaoAtra, 0.0 As txCorrecaoAtra, 0.0 As vlrCorrecaoEmb, 0.0 As txCorrecaoEmb, 0.0 As vlrPrincReal,")
                ' PeriodoAniversContr is the text 'False', a string and not a bit value.
                .AppendLine("0.0 As vlrJurosReal, 0.0 As vlrTxBoleto, 0.0 As vlrJurosAtraResiduo, 0.0 As vlrMultaResiduo, 'False' as PeriodoAniversContr,")

                ' TipoVenc columns keep their own names and come from the due-date type matched on
                ' CodTv_ppar.
                .AppendLine("TipoVenc.Cod_tv, TipoVenc.Descr_tv, TipoVenc.Freq_tv, TipoVenc.Fixo_tv, TipoVenc.Dia_tv, TipoVenc.Interv_tv, TipoVenc.TipoInt_tv,")
                .AppendLine("TipoVenc.TipoCont_tv, TipoVenc.Inicio_tv, TipoVenc.Util_tv, TipoVenc.AtInat_tv, TipoVenc.Anexos_Tv, TipoVenc.AntProrr_tv,")

                .AppendLine("Obras.ValidaFeriado_Obr, Indices.Tipo_idx,")

                ' PesVenda is left-joined, so a client without a PesVenda row gets 1 for the post
                ' flag and 0 for the e-mail flag instead of NULL.
                .AppendLine("ISNULL(PesVenda.RecebeBoletoCorreio_pven, CAST(1 As BIT)) As RecebeBoletoCorreio_pven,")
                .AppendLine("ISNULL(PesVenda.RecebeBoletoEmail_pven, CAST(0 As BIT)) As RecebeBoletoEmail_pven,")
                ' DebitoAutomatico_reaj is 1 only when the proposal's charging parameter matches a
                ' pair in TipoDebito, otherwise 0; it is the last column, so it has no trailing
                ' comma.
                .AppendLine("Obras.NumPcbAvulso_obr, ParametroCobranca.Descr_pcb AS DescrPcbAvulso, ISNULL(DebitoAutomatico, 0)  AS DebitoAutomatico_reaj")
                .AppendLine("FROM PropostaVenda")
                ' Every INNER JOIN here drops a parcel whose related row is missing; for example,
                ' a parcel whose CodIdx_ppar has no Indices row does not appear at all.
                .AppendLine("INNER JOIN PropostaParcela")
                .AppendLine("   ON PropostaParcela.NumProp_ppar = PropostaVenda.NumProp_pven")
                .AppendLine("INNER JOIN Prospect")
                .AppendLine("   ON Prospect.Num_ppt = PropostaVenda.NumPptCliente_pven")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("   ON Pessoas.cod_pes = Prospect.CodPes_ppt")
                .AppendLine("INNER JOIN Parcelas")
                .AppendLine("   ON Parcelas.Tipo_par = PropostaParcela.Tipo_pPar")
                .AppendLine("INNER JOIN Obras")
                .AppendLine("   ON Obras.Empresa_obr = PropostaVenda.Empresa_pven")
                .AppendLine("   AND Obras.cod_obr = PropostaVenda.Obra_pven")
                .AppendLine("INNER JOIN TipoVenc")
                .AppendLine("   ON PropostaParcela.CodTv_ppar = TipoVenc.cod_tv")
                .AppendLine("INNER JOIN Indices")
                .AppendLine("   ON Indices.Cod_idx = PropostaParcela.CodIdx_ppar")
                ' Unlike the joins above, a missing PesVenda row keeps the parcel and leaves its
                ' PesVenda columns NULL.
                .AppendLine("LEFT JOIN PesVenda")
                .AppendLine("   ON PesVenda.CodPes_pven = Pessoas.cod_pes")
                ' ParametroCobranca is matched on both number and empresa; with no match,
                ' DescrPcbAvulso is NULL and no debit pair can match.
                .AppendLine("LEFT JOIN ParametroCobranca")
                .AppendLine("   ON ParametroCobranca.Num_pcb = PropostaVenda.NumPcb_pven")
                .AppendLine("   AND ParametroCobranca.Empresa_pcb = PropostaVenda.Empresa_pven")
                .AppendLine("LEFT JOIN (")
                ' fn_ListEmpObr splits the fixed list at ',' into pairs, and here its Empresa
                ' column is read as a bank number and its Obra column as a collection type
                ' converted to TINYINT, giving the pairs (1,2) and (341,2).
                .AppendLine("               SELECT empresa AS banco, CONVERT(TINYINT, obra) AS tipocobranca, 1 AS DebitoAutomatico")
                .AppendLine("               FROM fn_ListEmpObr('1|2,341|2', ',')")
                .AppendLine("           ) AS TipoDebito")
                .AppendLine("   ON TipoDebito.banco = ParametroCobranca.NumeroBanco_pcb")
                .AppendLine("   AND TipoDebito.TipoCobranca = ParametroCobranca.TipoCobrancaCbc_pcb")

                If variasPropostas Then
                    ' PropostaRecebAuto is left-joined on all four parcel key parts so that the IS
                    ' NULL test below keeps only parcels with no matching row.
                    .AppendLine("LEFT JOIN PropostaRecebAuto")
                    .AppendLine("  ON  PropostaParcela.NumProp_ppar = PropostaRecebAuto.NumProp_rea")
                    .AppendLine("  AND PropostaParcela.NumParc_ppar = PropostaRecebAuto.NumParcPpar_rea")
                    .AppendLine("  AND PropostaParcela.NumParcGer_ppar = PropostaRecebAuto.NumParcGerPpar_rea")
                    .AppendLine("  AND PropostaParcela.Tipo_pPar = PropostaRecebAuto.TipoPpar_rea")


                    ' Melhoria de performance #8779
                    .AppendLine("LEFT JOIN PropostaParcelaRecebida")
                    ' This join is matched on the same four key parts; its IS NULL test is added
                    ' only in the boleto case without a proposal number, further down.
                    .AppendLine("   ON PropostaParcelaRecebida.NumProp_ppr = PropostaParcela.NumProp_ppar  ")
                    .AppendLine("   AND  PropostaParcelaRecebida.NumParc_ppr = PropostaParcela.NumParc_ppar")
                    .AppendLine("   AND  PropostaParcelaRecebida.Tipo_ppr = PropostaParcela.Tipo_pPar ")
                    .AppendLine("   AND  PropostaParcelaRecebida.NumParcGer_ppr = PropostaParcela.NumParcGer_ppar")

                    ' With variasPropostas, the WHERE clause always starts with this anti-join
                    ' condition, and later conditions are prefixed with AND.
                    strFiltro &= "   PropostaRecebAuto.NumProp_rea IS NULL "

                    If Not blnGeracaoBoleto Then
                        '#305069 - Traz os valores de Repasse e provisões de baixa/cessão das Caps
                        '#198655 - As caps são filtradas pelas empresas/obras informadas para não trazer
                        'informações de outras empresas.

                        .AppendLine("INNER JOIN (")
                        ' Each pivot column is renamed to a cap field; note that [1] maps to
                        ' CapCorrecaoAtr_Prc although it is listed after [5], and a cap type with
                        ' no row for the proposal comes out NULL.
                        .AppendLine("               SELECT P.NumProp_pcap AS NumeroProposta, [0] AS Cap_Prc, [2] AS CapJuros_Prc, [3] AS CapCorrecao_Prc, [4] AS CapMulta_Prc,")
                        .AppendLine("               [5] AS CapJurosAtr_Prc, [1] AS CapCorrecaoAtr_Prc, [6] AS CapAcrescimo_Prc, [7] AS CapDesconto_Prc, [8] AS CapDescontoAntec_Prc,")
                        .AppendLine("               [9] AS CapTaxaBol_prc,  [10]  AS CapDescontoCusta_prc, [11]  AS CapProvisaoCurto_Ven, [12]  AS CapProvisaoLongo_Ven,")
                        .AppendLine("               [13] AS CapRepasse_Prc, [14]  AS CapDescontoCondicional_prc")
                        .AppendLine("               FROM (")
                        ' PropostaCap is joined to PropostaVenda only to reach empresa and obra
                        ' for the optional filter below.
                        .AppendLine("                       SELECT PropostaCap.*")
                        .AppendLine("                       FROM PropostaCap")
                        .AppendLine("                       INNER JOIN PropostaVenda")
                        .AppendLine("                           ON PropostaVenda.NumProp_pven = PropostaCap.NumProp_pcap")

                        ' When strEmpresaObra is empty, caps of every proposal are pivoted, and
                        ' only the outer join on NumeroProposta limits which ones reach the
                        ' result.
                        If Not String.IsNullOrEmpty(strEmpresaObra) Then
                            ' Single quotes are doubled so the value stays inside the SQL literal,
                            ' e.g. a'b becomes a''b while 1|1 is unchanged.
                            .AppendLine(String.Format("                       INNER JOIN fn_ListEmpObr('{0}', ',') AS fnObras", strEmpresaObra.Replace("'", "''")))
                            .AppendLine("                          ON fnObras.Empresa = PropostaVenda.Empresa_pven")
                            .AppendLine("                          AND fnobras.obra = PropostaVenda.Obra_pven")
                        End If

                        .AppendLine("               ) AS CAPS")
                        ' PIVOT turns each NumTipoCap_pcap value from 0 to 14 into its own column
                        ' holding MAX(CAP_pcap), grouped by the remaining PropostaCap columns;
                        ' type numbers outside that list are not shown.
                        .AppendLine("               PIVOT( MAX(CAP_pcap) FOR NumTipoCap_pcap IN ([0], [1], [2], [3], [4], [5], [6], [7], [8], [9], [10], [11], [12], [13], [14]))  P")
                        .AppendLine("           ) CapsParcela")
                        ' Being an INNER JOIN, this drops the parcels of any proposal that has no
                        ' PropostaCap rows, because PIVOT gives it no row.
                        .AppendLine("   ON CapsParcela.NumeroProposta = PropostaVenda.NumProp_pven")

                    End If

                ElseIf numProposta > 0 Then
                    'Mesmo sem a flag variasPropostas, pode estar sendo consultando uma única proposta pelo código na tela de vendas
                    '#305069 - Traz os valores de Repasse e provisões de baixa/cessão das Caps

                    .AppendLine("INNER JOIN (")
                    ' This mapping of pivot columns to cap names is the same as in the
                    ' several-proposals branch, so both branches expose identical column names.
                    .AppendLine("               SELECT P.NumProp_pcap AS NumeroProposta, [0] AS Cap_Prc, [2] AS CapJuros_Prc, [3] AS CapCorrecao_Prc, [4] AS CapMulta_Prc,")
                    .AppendLine("               [5] AS CapJurosAtr_Prc, [1] AS CapCorrecaoAtr_Prc, [6] AS CapAcrescimo_Prc, [7] AS CapDesconto_Prc, [8] AS CapDescontoAntec_Prc,")
                    .AppendLine("               [9] AS CapTaxaBol_prc,  [10]  AS CapDescontoCusta_prc, [11]  AS CapProvisaoCurto_Ven, [12]  AS CapProvisaoLongo_Ven,")
                    .AppendLine("               [13] AS CapRepasse_Prc, [14]  AS CapDescontoCondicional_prc")
                    .AppendLine("               FROM (")
                    .AppendLine("                       SELECT *")
                    .AppendLine("                       FROM PropostaCap")
                    ' numProposta is formatted straight into the text, so a proposal 1523 gives
                    ' WHERE NumProp_pcap = 1523.
                    .AppendLine(String.Format("                       WHERE NumProp_pcap = {0}) CAPS", numProposta))
                    .AppendLine("                       PIVOT( MAX(CAP_pcap) FOR NumTipoCap_pcap IN ([0], [1], [2], [3], [4], [5], [6], [7], [8], [9], [10], [11], [12], [13], [14]))  P ) CapsParcela")
                    ' ON 1 = 1 attaches the pivoted cap row to every parcel row; this is right
                    ' because the subquery holds only this proposal's caps and the WHERE below
                    ' keeps only this proposal.
                    .AppendLine("               ON  1 = 1")

                End If

                ' This outer filter reuses the alias fnObras, but the alias inside the cap
                ' subquery is in a separate scope, so the two do not clash.
                If Not String.IsNullOrEmpty(strEmpresaObra) Then
                    .AppendLine(String.Format("INNER JOIN fn_ListEmpObr('{0}', ',') AS fnObras", strEmpresaObra.Replace("'", "''")))
                    .AppendLine("   ON fnObras.Empresa = PropostaVenda.Empresa_pven")
                    .AppendLine("   AND fnobras.obra = PropostaVenda.Obra_pven")
                End If

                ' Example: with variasPropostas=True and numProposta=15, strFiltro becomes the
                ' PropostaRecebAuto IS NULL condition followed by AND PropostaVenda.NumProp_pven =
                ' 15.
                If numProposta > 0 Then
                    If Not String.IsNullOrEmpty(strFiltro) Then
                        strFiltro &= "   AND "
                    End If

                    strFiltro &= "   PropostaVenda.NumProp_pven = " & numProposta & vbNewLine

                ElseIf variasPropostas And blnGeracaoBoleto Then
                    If Not String.IsNullOrEmpty(strFiltro) Then
                        strFiltro += "   AND "
                    End If

                    ' Keeps only parcels with no PropostaParcelaRecebida row, using the left join
                    ' added in the variasPropostas block.
                    strFiltro &= "   PropostaParcelaRecebida.NumParc_ppr IS NULL" ' Melhoria de performance #8779

                End If

                ' For boleto generation, only proposals whose Status_pven is 2 are kept, in every
                ' combination of the other flags.
                If blnGeracaoBoleto Then
                    If Not String.IsNullOrEmpty(strFiltro) Then
                        strFiltro &= " AND "
                    End If

                    strFiltro &= " PropostaVenda.Status_pven = 2"
                End If

                ' Example: with variasPropostas=True, blnGeracaoBoleto=True and numProposta=0, the
                ' clause is WHERE PropostaRecebAuto.NumProp_rea IS NULL AND
                ' PropostaParcelaRecebida.NumParc_ppr IS NULL AND PropostaVenda.Status_pven = 2.
                If Not String.IsNullOrEmpty(strFiltro) Then
                    .AppendLine(String.Format("WHERE {0}", strFiltro))
                End If

                ' customFiltro is added as it is, after any WHERE, so the caller must pass a
                ' fragment that fits: it starts with AND when strFiltro produced a WHERE, and
                ' carries its own WHERE when it did not.
                If Not String.IsNullOrEmpty(customFiltro) Then
                    .AppendLine(String.Format("{0}", customFiltro))
                End If

                ' camposOrderBy is added verbatim after ORDER BY, so it must be a valid column
                ' list for this select.
                If Not String.IsNullOrEmpty(camposOrderBy) Then
                    .AppendLine(String.Format("ORDER BY {0}", camposOrderBy))
                End If


            End With
            ' The full text built above goes to LoadSqlRecordset with Nothing as its second
            ' argument.
            rstProposta = objProposta.LoadSqlRecordset(strSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace, so a
            ' caller never receives a partly filled recordset from this method.
            Throw
        End Try

        ' Reached only when the query ran; the Recordset created at the start has been replaced by
        ' the loaded one.
        Return rstProposta
    End Function

#End Region

    ''' <summary>
    ''' Returns only the pivoted cap values of one proposal, with the same fifteen cap column names
    ''' as BuscaParcelasProposta but without a proposal number column.
    ''' </summary>
    Public Function ConsultarCapsParcela(ByVal numProposta As Double) As UAUADODB.Recordset
        Dim rstCapsParcela As New UAUADODB.Recordset
        Dim strSql As String = String.Empty

        Try

            ' numProposta is concatenated into the text as its string form, so proposal 1523 gives
            ' NumProp_pcap = 1523; a proposal with no PropostaCap rows gives an empty result,
            ' because PIVOT yields no row.
            strSql = "Select [0] AS Cap_Prc, [2] AS CapJuros_Prc, [3] AS CapCorrecao_Prc, [4] AS CapMulta_Prc, [5] AS CapJurosAtr_Prc, [1] AS CapCorrecaoAtr_Prc, " & _
                "           [6] AS CapAcrescimo_Prc, [7] AS CapDesconto_Prc, [8] AS CapDescontoAntec_Prc, [9] AS CapTaxaBol_prc,  [10]  AS CapDescontoCusta_prc, " & _
                "           [11]  AS CapProvisaoCurto_Ven, [12]  AS CapProvisaoLongo_Ven, [13] AS CapRepasse_Prc,  [14]  AS CapDescontoCondicional_prc " & _
                "FROM " & _
                "(SELECT * FROM Propostacap WHERE  NumProp_pcap " & _
                " = " & numProposta & "  )CAPS " & _
                "PIVOT( MAX(CAP_pcap) " & _
                "FOR NumTipoCap_pcap " & _
                "IN ([0], [1], [2], [3], [4], [5], [6], " & _
                "[7], [8], [9], [10], [11], [12], [13]," & _
                     "[14]))  P "

            Dim oPropostaParcela As New PropostaParcela


            ' The pivot text is run through the same repository call as the parcel query, also
            ' with Nothing as its second argument.
            rstCapsParcela = oPropostaParcela.LoadSqlRecordset(strSql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            ' Rethrows the original exception unchanged, as the parcel query does.
            Throw
        End Try
        ' Returned only when LoadSqlRecordset completed without an exception.
        Return rstCapsParcela

    End Function

End Class
