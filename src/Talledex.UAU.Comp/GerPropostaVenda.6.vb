' Two queries over the installments of sales proposals. ConsultarPropostaParcela builds and runs a
' repository query for one proposal, joining due type, index, proposal, received installment and
' works rows, and can leave out received installments. ConsultarPropostaParcelaBoleto touches no
' database and only returns SQL text. That SQL maps every proposal installment onto columns ending
' in _Prc, turns the per-proposal cap values into columns, and flags installments that have a
' pending automatic receipt. The two methods share no state, and the caller has to run the
' returned SQL.
Imports UAU.BoletoRegistroOnline
Imports UAU.BoletoRegistroOnline.Objects
Imports UAU.Cobranca.Services
Imports UAU.Interfaces.Infra
Imports UAU.Repositorio
Imports UAU.DAL
Imports UAU.Dal.Contracts
Imports UAU.Dal.Interfaces
Imports UAU.TeldeLin
Imports UAU.Utils.Tracing
Imports UAU.ContratosVendas
Imports UAU.Pagamentos.Services
Imports UAU.Pagamentos.Objects
Imports UAU.Cobranca.Objects
Imports UAU.Pessoas.Services
Imports UAU.Pessoas.Objects
Imports UAU.Pessoas
Imports UAU.Recebimentos.Dal.Contracts
Imports UAU.Utils.Excel
Imports UAU.Recebimentos.Objects
Imports System.Text
Imports System.Web
Imports UAU.Dal.DynamicQuery
Imports UAU.Interfaces.Dal
Imports UAU.Seguranca.Dal.Contracts
Imports UAU.TeldeLin.Exceptions

Partial Public Class GerPropostaVenda
    Inherits _GerPropostaVenda
    Implements IDisposable

#Region "CDO usado para gerar os boletos para impressão ou registro"

    ''' <summary>
    ''' Loads the installments of proposal NumProp_ppar into a new PropostaParcela repository. By
    ''' default they are sorted by NumParcGer_ppar and received installments are left out.
    ''' Exceptions from the load are rethrown unchanged.
    ''' </summary>
    Public Function ConsultarPropostaParcela(ByVal NumProp_ppar As Integer, Optional ByVal EnumOrderPropParc As EnumOrderPropostaParcela = EnumOrderPropostaParcela.NumParcGer, Optional ByVal exibeParcelasRecebidas As Boolean = False) As Repositorio.PropostaParcela

        Try
            ' The query and joins are only configured on this object, and nothing is read until
            ' Query.Load runs below.
            Dim propostaparcela As New Repositorio.PropostaParcela

            With propostaparcela
                ' Every column of PropostaParcela and TipoVenc is selected, plus single columns
                ' from the other joined tables. Num_ppr and the two dates come from the
                ' received-installment join and are NULL when no receipt row matches.
                .Query.AddResultExpression("PropostaParcela.*")
                .Query.AddResultExpression("TipoVenc.*")
                .Query.AddResultColumn("ValidaFeriado_Obr")
                .Query.AddResultColumn("Tipo_idx")
                .Query.AddResultColumn("Num_ppr")
                .Query.AddResultColumn("DtCalReaj_ppr")
                .Query.AddResultColumn("Data_ppr")
                ' These are inner joins, so an installment with no matching due type, index,
                ' proposal or works row is dropped from the result.
                .joins.Add("TipoVenc", DAL.JoinParameter.enumJoinType.jtINNER)
                .joins("TipoVenc").CodTv_ppar.JoinColumn = "Cod_tv"
                .joins.Add("Indices", DAL.JoinParameter.enumJoinType.jtINNER)
                .joins("Indices").CodIdx_ppar.JoinColumn = "Cod_idx"
                .joins.Add("PropostaVenda", DAL.JoinParameter.enumJoinType.jtINNER)
                .joins("PropostaVenda").NumProp_ppar.JoinColumn = "NumProp_pven"
                ' The left join keys on all four installment columns: proposal, installment,
                ' general installment and type. A receipt counts only when all four match.
                .joins.Add("PropostaParcelaRecebida", DAL.JoinParameter.enumJoinType.jtLeft)
                .joins("PropostaParcelaRecebida").NumProp_ppar.JoinColumn = "NumProp_ppr"
                .joins("PropostaParcelaRecebida").NumParc_ppar.JoinColumn = "NumParc_ppr"
                .joins("PropostaParcelaRecebida").NumParcGer_ppar.JoinColumn = "NumParcGer_ppr"
                .joins("PropostaParcelaRecebida").Tipo_pPar.JoinColumn = "Tipo_ppr"

                .joins.Add("Obras", DAL.JoinParameter.enumJoinType.jtINNER)
                ' Works is joined through the proposal's company and work columns, so both
                ' conditions must hold for a row to match.
                .joins("Obras").AddJoinCondition(.joins("PropostaVenda"), Repositorio.PropostaVenda.Parameters.Empresa_pven, DAL.WhereParameter.Operand.Igual).JoinColumn = "Empresa_obr"
                .joins("Obras").AddJoinCondition(.joins("PropostaVenda"), Repositorio.PropostaVenda.Parameters.Obra_pven, DAL.WhereParameter.Operand.Igual).JoinColumn = "Cod_obr"

                .Where.NumProp_ppar.Operator = DAL.WhereParameter.Operand.Igual
                .Where.NumProp_ppar.Value = NumProp_ppar

                ' With exibeParcelasRecebidas False, only rows whose left join found no receipt
                ' are kept. Installment 2 with a PropostaParcelaRecebida row has a non-null
                ' Num_ppr and is removed. With True, no filter is added and received installments
                ' appear with their receipt columns filled.
                If Not exibeParcelasRecebidas Then
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "Num_ppr", SqlDbType.BigInt, DAL.WhereParameter.Operand.IsNull, 0)
                End If

                ' An enum value not listed here adds no ORDER BY, and the row order is then left
                ' to the database.
                Select Case EnumOrderPropParc

                    Case EnumOrderPropostaParcela.NumParc
                        .Query.AddOrderBy("NumParc_ppar", DAL.WhereParameter.Dir.ASC)

                    Case EnumOrderPropostaParcela.NumParcGer
                        .Query.AddOrderBy("NumParcGer_ppar", DAL.WhereParameter.Dir.ASC)

                    Case EnumOrderPropostaParcela.Tipo
                        .Query.AddOrderBy("Tipo_pPar", DAL.WhereParameter.Dir.ASC)

                    Case EnumOrderPropostaParcela.Data
                        .Query.AddOrderBy("Data_ppar", DAL.WhereParameter.Dir.ASC)

                End Select
                ' The query runs here, and the loaded rows become available on the returned
                ' object.
                .Query.Load("AND")
            End With

            Return propostaparcela

        Catch ex As Exception
            ' The bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try

    End Function


#End Region

#Region "CDO usado para gera a segunda via dos boletos"
    ''' <summary>
    ''' Returns SQL text only and runs nothing. The text has no WHERE clause, so it covers all
    ''' proposals, and any narrowing has to be added by the caller.
    ''' </summary>
    Public Function ConsultarPropostaParcelaBoleto() As String
        Dim sqlQuery As New StringBuilder

        Try

            ' Columns that have no counterpart in proposal installments are filled with constants,
            ' such as 0 for Status_Prc, 0.0 for the residue and tax values, and NULL for notes and
            ' bank fields.
            sqlQuery.AppendLine(" SELECT PropostaVenda.Empresa_pven AS Empresa_prc, PropostaVenda.Obra_pven AS Obra_Prc, PropostaVenda.NumProp_pven AS NumVend_prc,  ")
            sqlQuery.AppendLine("		PropostaParcela.NumParc_ppar AS NumParc_Prc, PropostaParcela.NumParcGer_ppar AS NumParcGer_Prc, PropostaParcela.Data_ppar AS Data_Prc, ")
            sqlQuery.AppendLine("        PropostaParcela.Valor_ppar AS Valor_Prc,  0 AS Status_Prc, PropostaParcela.Tipo_pPar AS Tipo_Prc, ")
            ' Both flags depend on whether the filtered PropostaRecebAuto subquery matched. If
            ' installment 3 of proposal 10 has a row with Status_Rea = 0, EmBancoPrc is 1 and
            ' Empresa_rea is the proposal's company. Otherwise EmBancoPrc is 0 and Empresa_rea is
            ' NULL.
            sqlQuery.AppendLine("        CASE WHEN PropostaRecebAuto.NumProp_rea IS NULL THEN NULL ELSE PropostaVenda.Empresa_pven END AS Empresa_rea, ")
            sqlQuery.AppendLine("        CASE WHEN PropostaRecebAuto.NumProp_rea IS NULL THEN 0 ELSE 1 END AS EmBancoPrc, ")
            ' Data_ppar feeds both Data_Prc and DataPror_Prc. Further down, DataParc_ppar likewise
            ' feeds both DtParc_Prc and DataCad_Prc.
            sqlQuery.AppendLine("        PropostaParcela.Origem_ppar AS Origem_Prc, PropostaParcela.Data_ppar AS DataPror_Prc, ")
            sqlQuery.AppendLine("        PropostaParcela.JurosParc_ppar AS JurosParc_Prc, PropostaParcela.CodTv_ppar AS ComoParc_Prc, PropostaParcela.CodIdx_ppar AS IdxReaj_Prc, ")
            sqlQuery.AppendLine("        PropostaParcela.AmortParc_ppar AS AmortParc_Prc, PropostaParcela.BeginEndParc_ppar AS BegEndParc_Prc, PropostaParcela.DataIdxParc_ppar AS DtIdxParc_Prc, ")
            sqlQuery.AppendLine("        PropostaParcela.DataJurParc_ppar AS DtJurParc_Prc, CapsParcela.Cap_Prc, PropostaParcela.TotParc_ppar AS TotParc_Prc, ")
            sqlQuery.AppendLine("        0.0 AS ValorResiduo_Prc, NULL AS StatusCbr_Prc, PropostaParcela.GrupoIdx_ppar AS GrupoIdx_Prc, PropostaParcela.GrupoParc_ppar AS GrupoParc_Prc, ")
            sqlQuery.AppendLine("        CapsParcela.CapCorrecaoAtr_Prc, CapsParcela.CapJuros_Prc, CapsParcela.CapCorrecao_Prc, CapsParcela.CapMulta_Prc, CapsParcela.CapJurosAtr_Prc, ")
            sqlQuery.AppendLine("        CapsParcela.CapAcrescimo_Prc, CapsParcela.CapDesconto_Prc, NULL AS Anexos_Prc, CapsParcela.CapDescontoAntec_Prc, CapsParcela.CapTaxaBol_prc,  ")
            sqlQuery.AppendLine("		0.0 AS ValorTaxaBol_Prc, NULL AS NumCtp_prc, 0 AS OrigemCusta_prc, PropostaParcela.CobrarMulta_ppar AS CobrarMulta_prc, PropostaParcela.CobrarJurosAtr_ppar AS CobrarJurosAtr_prc, ")
            sqlQuery.AppendLine("        PropostaParcela.CobrarTaxaAdm_ppar AS CobrarTxAdm_prc, PropostaParcela.CobrarImposto_ppar AS CobrarImposto_prc, 1 AS CobrarCorrecao_prc,  ")
            sqlQuery.AppendLine("		PropostaParcela.CobrarCPMF_ppar AS CobrarCPMF_prc, 0 AS RepassarLocador_prc, 0.0 AS ValDescontoCusta_Prc, CapsParcela.CapDescontoCusta_prc, ")
            sqlQuery.AppendLine("        0.0 AS ValDescontoImposto_prc, PropostaParcela.DataParc_ppar AS DtParc_Prc, PropostaParcela.TotParcGrupo_ppar  AS TotParcGrupo_prc, ")
            sqlQuery.AppendLine("        PropostaParcela.DataParc_ppar AS DataCad_Prc, PropostaParcela.DtJurosComJuros_ppar AS DtJurosComJuros_prc, NULL AS Obs_Prc,  ")
            sqlQuery.AppendLine("		PropostaParcela.DataIniPeriodoAluguel_ppar AS DataIniPeriodoAluguel_prc, CapsParcela.CapRepasse_Prc, NULL AS NumeroBanco_prc, NULL AS ContaBanco_prc, ")
            sqlQuery.AppendLine("        PropostaVenda.NumPcb_pven AS NumPcb_prc, PropostaParcela.DataSegJuros_ppar  AS DataSegJuros_prc, ")
            sqlQuery.AppendLine("        PropostaParcela.PorcSegJuros_ppar AS PorcSegJuros_prc, PropostaParcela.CarenciaAtraso_ppar AS CarenciaAtraso_prc,  ")
            sqlQuery.AppendLine("		PropostaParcela.CarenciaAtrasoCorrecao_ppar AS CarenciaAtrasoCorrecao_prc, PropostaParcela.CobrarJurosProRata_ppar AS CobrarJurosProRata_prc, NULL AS TipoSeguro_prc, ")
            sqlQuery.AppendLine("        PropostaParcela.CobrarJurosProRataPrimeiroMes_ppar AS CobrarJurosProRataPrimeiroMes_prc, CapsParcela.CapDescontoCondicional_prc, ")
            sqlQuery.AppendLine("        CapsParcela.CapProvisaoCurto_Ven, CapsParcela.CapProvisaoLongo_Ven ")
            sqlQuery.AppendLine(" FROM   PropostaParcela ")
            sqlQuery.AppendLine("        INNER JOIN PropostaVenda ON  PropostaVenda.NumProp_pven = PropostaParcela.NumProp_ppar ")
            ' This is an inner join, so a proposal with no Propostacap rows at all contributes no
            ' installments to the result.
            sqlQuery.AppendLine("        INNER JOIN ( ")
            ' The bracketed names are NumTipoCap_pcap values, and each is mapped to an alias by
            ' value, not by position. For example, type 1 becomes CapCorrecaoAtr_Prc and type 2
            ' becomes CapJuros_Prc. Changing an alias changes which cap type a consumer reads.
            sqlQuery.AppendLine("            SELECT P.NumProp_pcap  AS NumeroProposta, [0] AS Cap_Prc, [2] AS CapJuros_Prc, [3] AS CapCorrecao_Prc, ")
            sqlQuery.AppendLine("                   [4] AS CapMulta_Prc, [5] AS CapJurosAtr_Prc, [1] AS CapCorrecaoAtr_Prc, [6] AS CapAcrescimo_Prc, ")
            sqlQuery.AppendLine("                   [7] AS CapDesconto_Prc, [8] AS CapDescontoAntec_Prc, [9] AS CapTaxaBol_prc, ")
            sqlQuery.AppendLine("                   [10] AS CapDescontoCusta_prc, [11] AS CapProvisaoCurto_Ven, [12] AS CapProvisaoLongo_Ven, ")
            sqlQuery.AppendLine("                   [13] AS CapRepasse_Prc, [14]  AS CapDescontoCondicional_prc ")
            sqlQuery.AppendLine("            FROM   ( SELECT * FROM Propostacap )CAPS ")
            ' PIVOT takes MAX(CAP_pcap) for each cap type. A type with no row yields NULL, and
            ' several rows of one type collapse to their maximum. Because the source is SELECT *,
            ' PIVOT groups by every other Propostacap column. A proposal therefore gives a single
            ' row only when no such column varies.
            sqlQuery.AppendLine("            PIVOT( MAX(CAP_pcap) FOR NumTipoCap_pcap IN ([0], [1], [2], [3], [4], [5], [6], [7], [8], [9], [10], [11], [12], [13], [14])) P ")
            sqlQuery.AppendLine("             ) CapsParcela ON  CapsParcela.NumeroProposta = PropostaVenda.NumProp_pven ")
            sqlQuery.AppendLine("        LEFT JOIN ( ")
            ' DISTINCT leaves at most one row per installment key, so several pending receipts for
            ' one installment do not duplicate that installment in the outer result.
            sqlQuery.AppendLine("            SELECT DISTINCT PropostaRecebAuto.NumProp_rea, PropostaRecebAuto.NumParcGerPpar_rea,  ")
            ' Only receipts with Status_Rea = 0 count. Installments whose receipts all have
            ' another status get EmBancoPrc = 0.
            sqlQuery.AppendLine("			PropostaRecebAuto.NumParcPpar_rea, PropostaRecebAuto.TipoPpar_rea FROM   PropostaRecebAuto AS PropostaRecebAuto WHERE (Status_Rea = 0) ")
            sqlQuery.AppendLine("			) AS PropostaRecebAuto ")
            sqlQuery.AppendLine("             ON  PropostaParcela.NumProp_ppar = PropostaRecebAuto.NumProp_rea ")
            sqlQuery.AppendLine("             AND PropostaParcela.NumParc_ppar = PropostaRecebAuto.NumParcPpar_rea ")
            sqlQuery.AppendLine("             AND PropostaParcela.NumParcGer_ppar = PropostaRecebAuto.NumParcGerPpar_rea ")
            sqlQuery.AppendLine("             AND PropostaParcela.Tipo_pPar = PropostaRecebAuto.TipoPpar_rea ")

            ' The text is returned with its line breaks, ready to run or to be wrapped by further
            ' SQL.
            Return sqlQuery.ToString

        Catch ex As Exception
            Throw
        End Try


    End Function

#End Region

End Class
