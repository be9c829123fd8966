' Builds SQL fragments and loads data-access entities for sale proposals. It covers a column list
' that maps proposal columns onto sale-style aliases, lookups of bank slips tied to a proposal
' through auto-receipt records, lookups of the highest-numbered confirmed slip, a due-date check
' over a proposal's slips, and a check whether a financial-control entry is linked to a sold
' proposal. Each query method builds a fresh entity, adds joins and where parameters, calls
' Query.Load and returns the loaded entity; callers read rows through DefaultView and EOF.
' DataDaVendaMaiorQueDataVencimentoDosBoletosDaProposta depends on the one-argument
' ConsultarBoletoProposta. ControleFinanceiroPossuiVinculoComPropostaVendida depends on
' RetornarControleFinanceiroDeParcelasRecebidasDaPropostaVendida and the card-fee variant. Every
' Catch rethrows the exception unchanged.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerPropostaVenda
    Implements IDisposable

#Region "Interface"

    ''' <summary>
    ''' Returns only a select-list (no SELECT keyword and no FROM) that exposes a proposal under the
    ''' same column aliases as a sale, so the caller must supply a FROM that includes PropostaVenda
    ''' and Prospect. Some columns, such as CodPesVendedor_pven and ValorTot_pven, are unqualified
    ''' and must stay unambiguous in that FROM. Sale columns with no proposal counterpart are filled
    ''' with constants (-1, 0, NULL or 'E').
    ''' </summary>
    Public Function RetornarCamposPropostaComAliasVenda() As String

        Dim sb As New Text.StringBuilder

        Try

            sb.AppendLine(" PropostaVenda.Empresa_pven As Empresa_ven, PropostaVenda.Obra_pven As Obra_Ven,  PropostaVenda.NumProp_pven As Num_Ven, ")
            ' Contrato_Ven is fixed at -1. Juros and Multa are divided by 100, so a stored 2 is
            ' returned as 2/100.
            sb.AppendLine(" -1 As Contrato_Ven, CodPesVendedor_pven As Vendedor_Ven, Prospect.CodPes_ppt As Cliente_Ven, ValorTot_pven As ValorTot_Ven, PropostaVenda.Juros_pven /100 As Juros_Ven, ")
            ' IntExt_Ven is the literal 'E' for every row, and Data_Ven comes from the proposal
            ' date.
            sb.AppendLine(" PropostaVenda.Multa_pven /100 As Multa_Ven, PropostaVenda.Desconto_pven As Desconto_Ven, PropostaVenda.UsrCad_pven As User_Ven, 'E' AS IntExt_Ven, PropostaVenda.DataProposta_pven AS Data_Ven, ")
            sb.AppendLine(" PropostaVenda.Status_pven AS Status_Ven, NULL AS UserStatus_Ven, PropostaVenda.Acrescimo_pven AS Acrescimo_Ven, PropostaVenda.PlanoIndexador_pven AS PlanoIndexador_Ven, ")
            sb.AppendLine(" PropostaVenda.JurContrato_pven As JurContrato_Ven, PropostaVenda.Adiantamento_pven AS Adiantamento_Ven, NULL StatusEscritura_Ven, NULL AS StatusCobranca_Ven, ")
            sb.AppendLine(" 0 As VlrCorretagem_Ven, 0 AS VlrLiberarCorretor_Ven, PropostaVenda.ReajusteAnual_pven AS ReajusteAnual_Ven, PropostaVenda.GerarResiduo_pven As GerarResiduo_Ven, ")
            sb.AppendLine(" PropostaVenda.CarenciaAtraso_pven AS CarenciaAtraso_Ven, PropostaVenda.RetroagirIdx_pven As RetroagirIdx_Ven, PropostaVenda.DataBaseResiduo_pven AS DataBaseResiduo_Ven, ")
            sb.AppendLine(" PropostaVenda.CorrecaoAtr_pven  As CorrecaoAtr_Ven, PropostaVenda.CorrecaoProRata_pven AS CorrecaoProRata_Ven, PropostaVenda.Anexos_pven As Anexos_ven, NULL AS DataCessao_Ven, ")
            sb.AppendLine(" PropostaVenda.DataCancel_pven AS DataCancel_Ven, PropostaVenda.CodDvg_pven AS CodDvg_Ven, PropostaVenda.NumFin_pven As NumFin_Ven, 0 AS AniversarioContr_Ven, ")
            ' ObraFiscal_Ven repeats Obra_pven, so the fiscal work always equals the proposal's
            ' work.
            sb.AppendLine(" PropostaVenda.CobrarTaxaBol_pven AS CobrarTaxaBol_Ven, PropostaVenda.DataCad_pven As DataCad_Ven, 0 AS AlmoxCentral_Ven, PropostaVenda.Obra_pven AS ObraFiscal_Ven, ")
            sb.AppendLine(" PropostaVenda.TipoVenda_pven As TipoVenda_Ven, PropostaVenda.DiaRepasse_pven AS DiaRepasse_Ven, PropostaVenda.ValProvisaoCurto_pven As ValProvisaoCurto_Ven, ")
            sb.AppendLine(" PropostaVenda.ValProvisaoLongo_pven AS ValProvisaoLongo_Ven, PropostaVenda.CarenciaAtrasoCorrecao_pven As CarenciaAtrasoCorrecao_Ven, PropostaVenda.AntecipaCorrecao_pven AS AntecipaCorrecao_Ven, ")
            sb.AppendLine(" PropostaVenda.CobrarJurosRecPosChave_pven As CobrarJurosRecPosChave_Ven, PropostaVenda.DataIniContrato_pven AS DataIniContrato_Ven, PropostaVenda.DataFimContrato_pven As DataFimContrato_Ven, ")
            sb.AppendLine(" PropostaVenda.TipoFianca_pven AS TipoFianca_ven, PropostaVenda.Txt1Fianca_pven As Txt1Fianca_ven, PropostaVenda.Txt2Fianca_pven AS Txt2Fianca_ven, PropostaVenda.Txt3Fianca_pven As Txt3Fianca_ven, ")
            sb.AppendLine(" PropostaVenda.DataFianca_pven AS DataFianca_ven, PropostaVenda.ValFianca_pven As ValFianca_ven, PropostaVenda.NomeSegIncendio_pven AS NomeSegIncendio_ven, PropostaVenda.ApoliceSegIncendio_pven As ApoliceSegIncendio_ven, ")
            sb.AppendLine(" PropostaVenda.ValSegIncendio_pven AS ValSegIncendio_ven, PropostaVenda.DataVencSegIncendio_pven As DataVencSegIncendio_ven, PropostaVenda.MultaFracionada_pven AS MultaFracionada_ven,  ")
            sb.AppendLine(" PropostaVenda.AntecipaJurosLinear_pven As AntecipaJurosLinear_ven, 0 AS ValDescontoImposto_ven, PropostaVenda.PeriodoMesReajuste_pven AS PeriodoMesReajuste_ven, ")
            sb.AppendLine(" PropostaVenda.HistLanc_pven As HistLanc_ven, PropostaVenda.HistLancRec_pven AS HistLancRec_ven, PropostaVenda.HistLancJurosCorrecao_pven As HistLancJurosCorrecao_ven, ")
            sb.AppendLine(" PropostaVenda.ZerarCorrecaoNegativa_pven AS ZerarCorrecaoNegativa_ven, PropostaVenda.JuroAtrasoMensal_pven As JuroAtrasoMensal_ven, PropostaVenda.CorrecaoCrescente_pven AS CorrecaoCrescente_ven, ")
            sb.AppendLine(" PropostaVenda.SPEDPisCofins_pven As SPEDPisCofins_ven, PropostaVenda.CorrecaoAtrasoPerson_pven AS CorrecaoAtrasoPerson_Ven, PropostaVenda.ContratoCEF_pven As ContratoCEF_ven, ")
            sb.AppendLine(" PropostaVenda.Atividade_pven AS Atividade_ven, 0 AS ValProvisaoCurtoBaixa_ven, 0 AS ValProvisaoLongoBaixa_ven, 0 AS ValProvisaoCurtoCessao_ven, 0 AS ValProvisaoLongoCessao_ven, ")
            sb.AppendLine(" NULL AS CapProvisaoCurtoBaixa_ven, NULL As CapProvisaoLongoBaixa_ven, NULL AS HistLancBaixaProvisao_ven, 0 As Validador_ven, PropostaVenda.JurosAnual_pven AS JurosAnual_ven, ")
            sb.AppendLine(" PropostaVenda.PeriodoMesJuros_pven As PeriodoMesJuros_ven, 0 AS ValPrestServico_ven, PropostaVenda.AnteciparCorrecaoProxPer_pven AS AnteciparCorrecaoProxPer_ven, ")
            ' This must remain the last fragment because it is the only one without a trailing
            ' comma. New columns go before it, and the comma must move with them.
            sb.AppendLine(" PropostaVenda.RET_pven As RET_ven, PropostaVenda.NumRet_pven AS NumRet_ven, PropostaVenda.NumCsf_pven AS NumCsf_ven ")

            Return sb.ToString()


        Catch ex As Exception
            ' A bare Throw keeps the original stack trace. The Catch adds no handling.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads Boleto rows that have a matching PropostaRecebAuto row, inner-joined on SeuNum and
    ''' Banco, filtered by proposal, parcel, generated-parcel number and parcel type. When nothing
    ''' matches, the entity is empty and DefaultView.EOF is true.
    ''' </summary>
    Public Function ConsultarBoletoProposta(numProposta As Integer, numParcela As Integer, numParcelaGer As Integer, tipoParcela As String) As Boleto

        Dim entBoleto As New Boleto

        ' Used only to build where parameters on PropostaRecebAuto columns, which are then
        ' attached to the Boleto query with AddWhereParemeter, because Boleto's own Where has no
        ' such columns.
        Dim entBoletoRegAuto As New PropostaRecebAuto()

        Try

            'Join com PropostaRecebAuto
            entBoleto.Joins.Add(_PropostaRecebAuto.NomeTabela, JoinParameter.enumJoinType.Inner)
            entBoleto.Joins(_PropostaRecebAuto.NomeTabela).SeuNum_Bol.JoinColumn = _PropostaRecebAuto.ColumnNames.SeuNum_rea
            entBoleto.Joins(_PropostaRecebAuto.NomeTabela).Banco_Bol.JoinColumn = _PropostaRecebAuto.ColumnNames.Banco_rea

            entBoletoRegAuto.Where.NumProp_rea.Operator = WhereParameter.Operand.Equal
            entBoletoRegAuto.Where.NumProp_rea.Value = numProposta
            entBoleto.Query.AddWhereParemeter(entBoletoRegAuto.Where.NumProp_rea)

            entBoletoRegAuto.Where.NumParcGerPpar_rea.Operator = WhereParameter.Operand.Equal
            entBoletoRegAuto.Where.NumParcGerPpar_rea.Value = numParcelaGer
            entBoleto.Query.AddWhereParemeter(entBoletoRegAuto.Where.NumParcGerPpar_rea)

            entBoletoRegAuto.Where.NumParcPpar_rea.Operator = WhereParameter.Operand.Equal
            entBoletoRegAuto.Where.NumParcPpar_rea.Value = numParcela
            entBoleto.Query.AddWhereParemeter(entBoletoRegAuto.Where.NumParcPpar_rea)

            entBoletoRegAuto.Where.TipoPpar_rea.Operator = WhereParameter.Operand.Equal
            entBoletoRegAuto.Where.TipoPpar_rea.Value = tipoParcela
            entBoleto.Query.AddWhereParemeter(entBoletoRegAuto.Where.TipoPpar_rea)

            ' All four filters are combined in one query. Passing the wrong tipoParcela or
            ' numParcelaGer gives an empty result, not an error.
            entBoleto.Query.Load()

            Return entBoleto

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Overload keyed only by proposal number that returns every PropostaRecebAuto row of the
    ''' proposal. Each row also carries the due date of its joined Boleto.
    ''' </summary>
    Public Function ConsultarBoletoProposta(numProposta As Integer) As PropostaRecebAuto

        Dim entBoleto As New Boleto

        Dim entPropostaRecebeAuto As New PropostaRecebAuto()

        Try

            ' The explicit result list keeps all PropostaRecebAuto columns and adds DataVenc_bol.
            ' DataDaVendaMaiorQueDataVencimentoDosBoletosDaProposta reads that field by name, so
            ' removing it would break that method.
            entPropostaRecebeAuto.Query.AddResultExpression("PropostaRecebAuto.*")
            entPropostaRecebeAuto.Query.AddResultColumn("DataVenc_bol")
            entPropostaRecebeAuto.Joins.Add(_Boleto.NomeTabela, JoinParameter.enumJoinType.Inner)
            entPropostaRecebeAuto.Joins(_Boleto.NomeTabela).SeuNum_rea.JoinColumn = _Boleto.ColumnNames.SeuNum_Bol
            entPropostaRecebeAuto.Joins(_Boleto.NomeTabela).Banco_rea.JoinColumn = _Boleto.ColumnNames.Banco_Bol

            ' The only filter is the proposal, so every slip linked to it comes back.
            entPropostaRecebeAuto.Where.NumProp_rea.Operator = WhereParameter.Operand.Equal
            entPropostaRecebeAuto.Where.NumProp_rea.Value = numProposta

            entPropostaRecebeAuto.Query.Load()

            Return entPropostaRecebeAuto

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Joins BoletoConfirmado to a derived table, UltimoBoleto, that keeps, for each Banco/SeuNum
    ''' pair linked to the proposal, the maximum Num_Bol. The inner join on all three columns then
    ''' returns the full confirmed-slip row for that number. For example, confirmed slips 1, 2 and 3
    ''' for bank 1 and SeuNum 500 give (3, 1, 500), and only slip 3 is loaded. A proposal whose
    ''' slips span two pairs yields two rows.
    ''' </summary>
    Public Function ConsultarUltimoBoletoConfirmadoProposta(numeroProposta As Integer) As BoletoConfirmado

        Dim entBoletoConfirmado As New BoletoConfirmado
        Try

            Dim strUltimoBoleto As New StringBuilder
            strUltimoBoleto.Append(" SELECT MAX(BoletoConfirmado.Num_Bol) AS NumeroBoleto, BoletoConfirmado.Banco_Bol AS BancoBoleto , BoletoConfirmado.SeuNum_Bol AS SeuNumeroBoleto ")
            strUltimoBoleto.Append(" FROM   BoletoConfirmado ")
            strUltimoBoleto.Append(" LEFT JOIN PropostaRecebAutoConfirmado ")
            strUltimoBoleto.Append("     ON  BoletoConfirmado.SeuNum_Bol = PropostaRecebAutoConfirmado.SeuNum_rea ")
            strUltimoBoleto.Append("     AND BoletoConfirmado.Banco_Bol =  PropostaRecebAutoConfirmado.Banco_rea ")
            strUltimoBoleto.Append("     AND BoletoConfirmado.Num_Bol = PropostaRecebAutoConfirmado.NumBol_rea ")
            ' The WHERE on PropostaRecebAutoConfirmado.NumProp_rea drops confirmed slips with no
            ' linked record, despite the LEFT JOIN. The integer proposal number is concatenated
            ' directly into the SQL text.
            strUltimoBoleto.Append(" WHERE  PropostaRecebAutoConfirmado.NumProp_rea = " & numeroProposta)
            strUltimoBoleto.Append(" GROUP BY BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol ")

            ' The aliases NumeroBoleto, BancoBoleto and SeuNumeroBoleto in the subquery text must
            ' match the JoinColumn strings below. Renaming one side alone breaks the join.
            entBoletoConfirmado.Joins.Add(strUltimoBoleto.ToString(), "UltimoBoleto", JoinParameter.enumJoinType.Inner, True)
            entBoletoConfirmado.Joins("UltimoBoleto").AddJoinCondition(entBoletoConfirmado.Joins("BoletoConfirmado"), _BoletoConfirmado.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNumeroBoleto"
            entBoletoConfirmado.Joins("UltimoBoleto").AddJoinCondition(entBoletoConfirmado.Joins("BoletoConfirmado"), _BoletoConfirmado.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "BancoBoleto"
            entBoletoConfirmado.Joins("UltimoBoleto").AddJoinCondition(entBoletoConfirmado.Joins("BoletoConfirmado"), _BoletoConfirmado.Parameters.Num_Bol, WhereParameter.Operand.Equal).JoinColumn = "NumeroBoleto"

            entBoletoConfirmado.Query.Load()

            Return entBoletoConfirmado

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Uses the same highest-Num_Bol subquery as ConsultarUltimoBoletoConfirmadoProposta, but loads
    ''' PropostaRecebAutoConfirmado records. Results are narrowed to the given SeuNum and bank, so
    ''' at most the records of one pair's latest slip are returned.
    ''' </summary>
    Public Function ConsultarPropostaBoletoConfirmado(numeroProposta As Integer, seuNumero As Long, banco As Short) As PropostaRecebAutoConfirmado

        Dim entPropostaBoleto As New PropostaRecebAutoConfirmado

        Try

            Dim strUltimoBoleto As New StringBuilder

            strUltimoBoleto.Append(" SELECT MAX(BoletoConfirmado.Num_Bol) AS NumeroBoleto, BoletoConfirmado.Banco_Bol AS BancoBoleto, BoletoConfirmado.SeuNum_Bol AS SeuNumeroBoleto  ")
            strUltimoBoleto.Append(" FROM   BoletoConfirmado ")
            strUltimoBoleto.Append(" LEFT JOIN PropostaRecebAutoConfirmado ")
            strUltimoBoleto.Append("    ON  BoletoConfirmado.SeuNum_Bol = PropostaRecebAutoConfirmado.SeuNum_rea ")
            strUltimoBoleto.Append("    AND BoletoConfirmado.Banco_Bol = PropostaRecebAutoConfirmado.Banco_rea ")
            strUltimoBoleto.Append("    AND BoletoConfirmado.Num_Bol = PropostaRecebAutoConfirmado.NumBol_rea")
            strUltimoBoleto.Append(" WHERE  PropostaRecebAutoConfirmado.NumProp_rea = " & numeroProposta)
            strUltimoBoleto.Append(" GROUP BY BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol ")

            entPropostaBoleto.Joins.Add(strUltimoBoleto.ToString(), "UltimoBoleto", JoinParameter.enumJoinType.Inner, True)
            ' Each condition ties a PropostaRecebAutoConfirmado key (SeuNum_rea, Banco_rea,
            ' NumBol_rea) to the matching alias of UltimoBoleto.
            entPropostaBoleto.Joins("UltimoBoleto").AddJoinCondition(entPropostaBoleto.Joins("BoletoConfirmado"), _PropostaRecebAutoConfirmado.Parameters.SeuNum_rea, WhereParameter.Operand.Equal).JoinColumn = "SeuNumeroBoleto"
            entPropostaBoleto.Joins("UltimoBoleto").AddJoinCondition(entPropostaBoleto.Joins("BoletoConfirmado"), _PropostaRecebAutoConfirmado.Parameters.Banco_rea, WhereParameter.Operand.Equal).JoinColumn = "BancoBoleto"
            entPropostaBoleto.Joins("UltimoBoleto").AddJoinCondition(entPropostaBoleto.Joins("BoletoConfirmado"), _PropostaRecebAutoConfirmado.Parameters.NumBol_rea, WhereParameter.Operand.Equal).JoinColumn = "NumeroBoleto"

            ' These filters sit on the entity's own Where, so they need no AddWhereParemeter,
            ' unlike filters taken from another entity.
            entPropostaBoleto.Where.SeuNum_rea.Operator = WhereParameter.Operand.Equal
            entPropostaBoleto.Where.SeuNum_rea.Value = seuNumero
            entPropostaBoleto.Where.Banco_rea.Operator = WhereParameter.Operand.Equal
            entPropostaBoleto.Where.Banco_rea.Value = banco


            entPropostaBoleto.Query.Load()

            Return entPropostaBoleto

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns True as soon as one slip of the proposal falls due before dataVenda. DateDiff(Day,
    ''' dataVenda, due) is negative only when the due date is earlier. For a sale on the 10th, a
    ''' slip due on the 8th gives -2 and returns True, while a slip due on the 10th gives 0 and does
    ''' not count. A proposal with no slips returns False.
    ''' </summary>
    Public Function DataDaVendaMaiorQueDataVencimentoDosBoletosDaProposta(numeroProposta As Integer, dataVenda As Date) As Boolean

        ' This instance is replaced by the loaded result of ConsultarBoletoProposta below.
        Dim entPropostaRecAuto As New PropostaRecebAuto()

        Dim existeBoleto As Boolean = False

        Try

            entPropostaRecAuto = Me.ConsultarBoletoProposta(numeroProposta)

            While Not entPropostaRecAuto.DefaultView.EOF

                ' Reads the DataVenc_bol column that the one-argument ConsultarBoletoProposta adds
                ' to its result.
                If DateDiff(DateInterval.Day, dataVenda, CDate(entPropostaRecAuto.DefaultView.Fields("DataVenc_bol").Value)) < 0 Then

                    existeBoleto = True

                    Exit While

                End If

                ' Advancing the cursor is what ends the loop when no slip qualifies. Without it,
                ' the While never reaches EOF.
                entPropostaRecAuto.MoveNext()

            End While

            Return existeBoleto

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when the financial-control entry is reached either through received parcels or through
    ''' card fees of a sold proposal. Both queries always run, even after the first finds a row.
    ''' </summary>
    Public Function ControleFinanceiroPossuiVinculoComPropostaVendida(empresa As Short, banco As Short, conta As String, numeroControleFinanceiro As Integer) As Boolean

        Dim possuiVinculo As Boolean = False

        Try


            ' Only the presence of a row matters, so duplicate rows from the join chain do not
            ' change the result.
            If Not RetornarControleFinanceiroDeParcelasRecebidasDaPropostaVendida(empresa, banco, conta, numeroControleFinanceiro).DefaultView.EOF Then
                possuiVinculo = True
            End If

            If Not RetornarControleFinanceiroDeTaxaCartaoDaPropostaVendida(empresa, banco, conta, numeroControleFinanceiro).DefaultView.EOF Then
                possuiVinculo = True
            End If

            Return possuiVinculo

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the financial-control entry by its key with Empresa, Banco, Conta, Num and EntSai_es =
    ''' 0. The entry is kept only when a join chain reaches a PropostaVenda with status Vendida. The
    ''' chain runs through EntSaiEmpAplicPropostaRecebePgto, PropostaRecebePgto,
    ''' PropostaRecebePgtoDiv and PropostaParcelaRecebida. An entry linked to several received
    ''' parcels can appear once per path.
    ''' </summary>
    Public Function RetornarControleFinanceiroDeParcelasRecebidasDaPropostaVendida(empresa As Short, banco As Short, conta As String, numeroControleFinanceiro As Integer) As Repositorio.EntSaiEmpAplic

        Dim entControleFinanceiro As New EntSaiEmpAplic
        ' Used only as a source for the status where parameter, because EntSaiEmpAplic's Where has
        ' no PropostaVenda columns.
        Dim entPropostaVenda As New PropostaVenda

        Try

            With entControleFinanceiro

                ' Links the entry to its payment record on all five key columns, including
                ' EntSai_es, so only the same entry/exit side matches.
                .Joins.Add(_EntSaiEmpAplicPropostaRecebePgto.NomeTabela, JoinParameter.enumJoinType.Inner)
                .Joins(_EntSaiEmpAplicPropostaRecebePgto.NomeTabela).Empresa_es.JoinColumn = _EntSaiEmpAplicPropostaRecebePgto.ColumnNames.Empresa_es
                .Joins(_EntSaiEmpAplicPropostaRecebePgto.NomeTabela).Banco_es.JoinColumn = _EntSaiEmpAplicPropostaRecebePgto.ColumnNames.Banco_es
                .Joins(_EntSaiEmpAplicPropostaRecebePgto.NomeTabela).Conta_es.JoinColumn = _EntSaiEmpAplicPropostaRecebePgto.ColumnNames.Conta_es
                .Joins(_EntSaiEmpAplicPropostaRecebePgto.NomeTabela).Num_es.JoinColumn = _EntSaiEmpAplicPropostaRecebePgto.ColumnNames.Num_es
                .Joins(_EntSaiEmpAplicPropostaRecebePgto.NomeTabela).EntSai_es.JoinColumn = _EntSaiEmpAplicPropostaRecebePgto.ColumnNames.EntSai_es

                .Joins.Add(_PropostaRecebePgto.NomeTabela, JoinParameter.enumJoinType.Inner)
                ' Each following join is attached to the previous table, so the order of these
                ' Joins.Add calls follows the chain and must be kept.
                .Joins(_PropostaRecebePgto.NomeTabela).AddJoinCondition(.Joins(_EntSaiEmpAplicPropostaRecebePgto.NomeTabela), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Num_prpg, WhereParameter.Operand.Equal).JoinColumn = _PropostaRecebePgto.ColumnNames.Num_prpg

                .Joins.Add(_PropostaRecebePgtoDiv.NomeTabela, JoinParameter.enumJoinType.Inner)
                .Joins(_PropostaRecebePgtoDiv.NomeTabela).AddJoinCondition(.Joins(_PropostaRecebePgto.NomeTabela), _PropostaRecebePgto.Parameters.Num_prpg, WhereParameter.Operand.Equal).JoinColumn = _PropostaRecebePgtoDiv.ColumnNames.NumPrpg_rpd

                .Joins.Add(_PropostaParcelaRecebida.NomeTabela, JoinParameter.enumJoinType.Inner)
                .Joins(_PropostaParcelaRecebida.NomeTabela).AddJoinCondition(.Joins(_PropostaRecebePgtoDiv.NomeTabela), _PropostaRecebePgtoDiv.Parameters.NumPpr_rpd, WhereParameter.Operand.Equal).JoinColumn = _PropostaParcelaRecebida.ColumnNames.Num_ppr

                .Joins.Add(_PropostaVenda.NomeTabela, JoinParameter.enumJoinType.Inner)
                .Joins(_PropostaVenda.NomeTabela).AddJoinCondition(.Joins(_PropostaParcelaRecebida.NomeTabela), _PropostaParcelaRecebida.Parameters.NumProp_ppr, WhereParameter.Operand.Equal).JoinColumn = _PropostaVenda.ColumnNames.NumProp_pven


                .Where.Empresa_es.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_es.Value = empresa

                .Where.Banco_es.Operator = WhereParameter.Operand.Equal
                .Where.Banco_es.Value = banco

                .Where.Conta_es.Operator = WhereParameter.Operand.Equal
                .Where.Conta_es.Value = conta

                .Where.Num_es.Operator = WhereParameter.Operand.Equal
                .Where.Num_es.Value = numeroControleFinanceiro

                ' Only entries whose EntSai_es equals 0 are considered.
                .Where.EntSai_es.Operator = WhereParameter.Operand.Equal
                .Where.EntSai_es.Value = 0

                ' Proposals in any other status are excluded, so a linked proposal that is not
                ' sold does not count as a link.
                entPropostaVenda.Where.Status_pven.Operator = WhereParameter.Operand.Equal
                entPropostaVenda.Where.Status_pven.Value = EnumStatusProposta.Vendida
                .Query.AddWhereParemeter(entPropostaVenda.Where.Status_pven)

            End With

            entControleFinanceiro.Query.Load()

            Return entControleFinanceiro

        Catch ex As Exception
            Throw
        End Try

    End Function



#End Region

End Class
