' Validates a proposed renegotiation of a sales proposal's installments, and builds and runs SQL
' that groups and counts a proposal's installments by their parameter columns. It also writes a
' per-group installment count back to PropostaLogParc, and reads and logs changes to the
' proposal's TermoReserva_pven flag. ValidarRenegociacao collects every problem as text, so an
' empty result means the renegotiation passed. RetornaCamposPropostaLogParcDasParcelas supplies
' one column list, which MontaConsultaPropostaParcela selects and
' BuscarParcelasPropostaLogParcAgrup both selects and groups by, keeping the two lists identical.
' The methods shown keep their state only in locals and repository objects they create themselves.
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.Repositorio

Partial Public Class GerPropostaVenda
    Implements IDisposable

    ''' <summary>
    ''' Keys in listPropParcSel use the form "proposal-parcel-generalParcel-type". The method
    ''' returns early for a blocked status, a proposal with no installments, or any message from
    ''' ExistePropostaParcela. Past those checks it does not stop at the first problem: it runs
    ''' every remaining check and joins all messages into one string.
    ''' </summary>
    Public Function ValidarRenegociacao(ByVal oPropVendaInfo As Talledex.UAU.Repositorio.PropostaVendaInfo, ByVal listPropParcSel As List(Of String), ByVal listPropParcGeradas As List(Of PropostaParcelasGeradas)) As String
        ' stbMensagem holds the messages of the current step or the current generated installment.
        ' sCorpoMsg collects the final report that is returned after the per-installment loop.
        Dim stbMensagem = New System.Text.StringBuilder()
        Dim sCorpoMsg As New System.Text.StringBuilder()
        Dim oPropParcInfo As List(Of Talledex.UAU.Repositorio.PropostaParcelaInfo) = Nothing
        Dim oPropParcRecInfo As List(Of Talledex.UAU.Repositorio.PropostaParcelaRecebidaInfo) = Nothing
        Dim chaveAux As String()
        Dim somaParcelasSelecionadas As Decimal
        Dim somaParcelasRecebidas As Decimal
        Dim hs As HashSet(Of String) = Nothing

        Dim oParcelasInfo As List(Of Talledex.UAU.Repositorio.ParcelasInfo) = Nothing
        Dim oTipoVencInfo As List(Of Talledex.UAU.Repositorio.TipoVencInfo) = Nothing
        Dim oIndicesInfo As List(Of Talledex.UAU.Repositorio.IndicesInfo) = Nothing
        Dim oMeiosDeRecebimentoInfo As List(Of Talledex.UAU.Repositorio.MeiosDeRecebimentoInfo) = Nothing

        Try
            ' Only statuses 4, 5 and 6 block renegotiation. Any other status falls through without
            ' a message.
            Select Case oPropVendaInfo.Status_pven
                Case 4
                    stbMensagem.AppendLine($"Não é possível renegociar a proposta {oPropVendaInfo.NumProp_pven}, pois ela está cancelada!")
                Case 5
                    stbMensagem.AppendLine($"Não é possível renegociar a proposta {oPropVendaInfo.NumProp_pven}, pois ela está vendida!")
                Case 6
                    stbMensagem.AppendLine($"Não é possível renegociar a proposta {oPropVendaInfo.NumProp_pven}, pois ela está quitada!")
            End Select

            If Not String.IsNullOrEmpty(stbMensagem.ToString()) Then
                Return stbMensagem.ToString()
            End If

            ' These installment rows feed three later steps: the existence check of the selected
            ' keys, the sum of all installments and the sum of the selected ones.
            Dim oPropParc As Talledex.UAU.Repositorio.PropostaParcela = ConsultarPropostaParcela(oPropVendaInfo.NumProp_pven, EnumOrderPropostaParcela.NumParc, False)
            oPropParcInfo = New List(Of Repositorio.PropostaParcelaInfo)
            oPropParcInfo = oPropParc.FillList(Of Talledex.UAU.Repositorio.PropostaParcelaInfo)(oPropParc.GetDataTable(""))

            If oPropParcInfo Is Nothing Or Not oPropParcInfo.Any Then
                stbMensagem.AppendLine($"Não existem parcelas à receber para a proposta {oPropVendaInfo.NumProp_pven}!")
                Return stbMensagem.ToString()
            End If

            ' Any non-blank text returned here ends validation before the lookup tables are loaded
            ' and before the generated installments are checked.
            Dim msgParcInex = ExistePropostaParcela(oPropParcInfo, listPropParcSel)
            If Not String.IsNullOrWhiteSpace(msgParcInex) Then
                stbMensagem.AppendLine(msgParcInex)
            End If
            If Not String.IsNullOrEmpty(stbMensagem.ToString()) Then
                Return stbMensagem.ToString()
            End If

            'validações parcela geral                
            Using dtoParcelasTipos As New Talledex.UAU.Repositorio.Parcelas
                ' Only rows with AtInat_par = 0 are loaded, and the same filter is used for the
                ' next three lookups. A code that exists but is inactive is therefore reported as
                ' "não existe" in the checks below.
                dtoParcelasTipos.LoadFromSqlRepository("SELECT Tipo_par FROM Parcelas WHERE AtInat_par = 0", Nothing)
                oParcelasInfo = dtoParcelasTipos.FillList(Of Talledex.UAU.Repositorio.ParcelasInfo)(dtoParcelasTipos.GetDataTable(""))
            End Using

            Using dtoParcelasTipoVencimento As New Talledex.UAU.Repositorio.TipoVenc
                dtoParcelasTipoVencimento.LoadFromSqlRepository("SELECT cod_tv FROM TipoVenc WHERE AtInat_tv = 0", Nothing)
                oTipoVencInfo = dtoParcelasTipoVencimento.FillList(Of Talledex.UAU.Repositorio.TipoVencInfo)(dtoParcelasTipoVencimento.GetDataTable(""))
            End Using

            Using dtoParcelasIndices As New Talledex.UAU.Repositorio.Indices
                dtoParcelasIndices.LoadFromSqlRepository("SELECT Cod_idx FROM Indices WHERE AtInat_idx = 0", Nothing)
                oIndicesInfo = dtoParcelasIndices.FillList(Of Talledex.UAU.Repositorio.IndicesInfo)(dtoParcelasIndices.GetDataTable(""))
            End Using

            Using dtoParcelasMeiosDeRecebimento As New Talledex.UAU.Repositorio.MeiosDeRecebimento
                dtoParcelasMeiosDeRecebimento.LoadFromSqlRepository("SELECT Num_Mdr FROM MeiosDeRecebimento WHERE AtInat_Mdr = 0", Nothing)
                oMeiosDeRecebimentoInfo = dtoParcelasMeiosDeRecebimento.FillList(Of Talledex.UAU.Repositorio.MeiosDeRecebimentoInfo)(dtoParcelasMeiosDeRecebimento.GetDataTable(""))
            End Using
            ' No early return happens inside this loop, so every generated installment is checked.
            ' The messages for one installment accumulate in stbMensagem and are then moved under
            ' a header that names that installment.
            For Each parcGeradas In listPropParcGeradas
                If parcGeradas.dataVencimento < oPropVendaInfo.DataProposta_pven Then
                    stbMensagem.AppendLine("Data de vencimento menor que a data da proposta.")
                End If

                ' Begin/End 0 combined with amortization 0 is rejected. Amortization values 1 to 4
                ' pass this particular check.
                If parcGeradas.beginEndParcela = 0 And parcGeradas.amortizacaoParcela = 0 Then
                    stbMensagem.AppendLine($"Parcela inconsistente! (Número: {parcGeradas.numeroParcela}, parc. geral: {parcGeradas.chaveParcelaGerada}, tipo: {parcGeradas.tipoParcela}: A opção [0 - Begin] só pode ser configurada nas parcelas com amortização do tipo [1 - Price].")
                End If

                ' With jurosComJuros = 1, only amortization 1 or 2 is accepted. For example,
                ' amortization 3 adds this message.
                If parcGeradas.jurosComJuros = 1 And parcGeradas.amortizacaoParcela <> 1 And parcGeradas.amortizacaoParcela <> 2 Then
                    stbMensagem.AppendLine("A opção cobra juros no primeiro período só pode ser preenchida como (1 - Sim) quando a amortização for (1 - Price) ou (2 - Sac).")
                End If

                If String.IsNullOrWhiteSpace(parcGeradas.tipoParcela) Then
                    stbMensagem.AppendLine("Tipo de parcela não preenchido.")
                End If

                ' The fields below are checked only against an upper bound: amortization up to 4,
                ' and each flag up to 1.
                If parcGeradas.amortizacaoParcela > 4 Then
                    stbMensagem.AppendLine("O valor inserido no campo Amortização é maior que o valor permitido.")
                End If

                If parcGeradas.beginEndParcela > 1 Then
                    stbMensagem.AppendLine("O valor inserido no campo Begin/End é maior que o valor permitido.")
                End If

                If parcGeradas.jurosComJuros > 1 Then
                    stbMensagem.AppendLine("O valor inserido no campo Cobrar juros no primeiro período é maior que o valor permitido.")
                End If

                If parcGeradas.cobrarJurosProRata > 1 Then
                    stbMensagem.AppendLine("O valor inserido no campo Cobrar juros pro-rata é maior que o valor permitido.")
                End If

                If parcGeradas.cobrarJurosProRataPrimeiroMes > 1 Then
                    stbMensagem.AppendLine("O valor inserido no campo Cobrar juros pro-rata no primeiro mês é maior que o valor permitido.")
                End If

                If parcGeradas.beginEndParcela = 0 And parcGeradas.amortizacaoParcela = 0 Then
                    stbMensagem.AppendLine("A opção [0 - Begin] só pode ser configurada nas parcelas com amortização do tipo [1 - Price].")
                End If

                If parcGeradas.cobrarJurosProRataPrimeiroMes = 1 And parcGeradas.amortizacaoParcela = 0 Then
                    stbMensagem.AppendLine("A opção cobra juros no primeiro período só pode ser preenchida como (1 - Sim) quando a amortização for (1 - Price) ou (2 - Sac).")
                End If

                If String.IsNullOrWhiteSpace(parcGeradas.tipoParcela) Then
                    stbMensagem.AppendLine("O tipo de parcela não foi informado.")
                ElseIf oParcelasInfo.FirstOrDefault(Function(pInfo) pInfo.Tipo_par = parcGeradas.tipoParcela) Is Nothing Then
                    stbMensagem.AppendLine("O tipo de parcela informado não existe.")
                End If

                If String.IsNullOrWhiteSpace(parcGeradas.tipoVencimentoParcela) Then
                    stbMensagem.AppendLine("A frequência de vencimento da parcela não foi informada.")
                ElseIf oTipoVencInfo.FirstOrDefault(Function(pInfo) pInfo.Cod_tv = parcGeradas.tipoVencimentoParcela) Is Nothing Then
                    stbMensagem.AppendLine("A frequência de vencimento da parcela informada não existe.")
                End If

                If String.IsNullOrWhiteSpace(parcGeradas.planoIndexReajuste) Then
                    stbMensagem.AppendLine("O índice do plano indexador de reajuste da parcela não foi informado.")
                ElseIf oIndicesInfo.FirstOrDefault(Function(pInfo) pInfo.Cod_idx = parcGeradas.planoIndexReajuste) Is Nothing Then
                    stbMensagem.AppendLine("O índice do plano indexador de reajuste da parcela informado não existe.")
                End If

                ' A value of 0 or less means no preferred receiving method is given, so the lookup
                ' is skipped. Only positive values must match an active Num_Mdr.
                If parcGeradas.meioPreferencialRecebimento > 0 AndAlso oMeiosDeRecebimentoInfo.FirstOrDefault(Function(pInfo) pInfo.Num_Mdr = parcGeradas.meioPreferencialRecebimento) Is Nothing Then
                    stbMensagem.AppendLine("O meio preferencial de recebimento da parcela informado não existe.")
                End If

                ' Once the installment has any message, a header and the messages are moved to
                ' sCorpoMsg. stbMensagem is then cleared, so the next installment starts empty and
                ' the next check reads only its own messages.
                If Not String.IsNullOrWhiteSpace(stbMensagem.ToString()) Then
                    sCorpoMsg.AppendLine($"Inconsistência na parcela: {parcGeradas.numeroParcela}, parc. geral: {parcGeradas.chaveParcelaGerada}, tipo: {parcGeradas.tipoParcela} :")
                    sCorpoMsg.AppendLine(stbMensagem.ToString())
                    sCorpoMsg.AppendLine("")
                    stbMensagem.Clear()
                End If

            Next
            ' These are the proposal's already received installments. They are used only to reject
            ' selected keys that were received before.
            Dim oPropParcRecebida As Talledex.UAU.Repositorio.PropostaParcelaRecebida = ConsultarPropostaParcelaRecebida(oPropVendaInfo.NumProp_pven)
            oPropParcRecInfo = New List(Of Repositorio.PropostaParcelaRecebidaInfo)
            oPropParcRecInfo = oPropParcRecebida.FillList(Of Talledex.UAU.Repositorio.PropostaParcelaRecebidaInfo)(oPropParcRecebida.GetDataTable(""))

            'checando se alguma parcela selecionada já foi recebida
            hs = New HashSet(Of String)(oPropParcRecInfo.Select(Function(p) $"{p.NumProp_ppr}-{p.NumParc_ppr}-{p.NumParcGer_ppr}-{p.Tipo_ppr}"), StringComparer.OrdinalIgnoreCase)
            ' A selected key must match the formatted received key exactly, apart from letter
            ' case. For example, "123-4-1-P" matches a received row with proposal 123, parcel 4,
            ' general parcel 1 and type "p". Such a match is reported, but the checks that follow
            ' still run.
            For i As Integer = 0 To listPropParcSel.Count - 1
                If hs.Contains(listPropParcSel(i)) Then
                    ' After the split, index 0 holds the proposal number. The message uses parts 1
                    ' to 3: parcel, general parcel and type.
                    chaveAux = listPropParcSel(i).Split("-")
                    sCorpoMsg.AppendLine($"A parcela: {chaveAux(1)}, parc. geral: {chaveAux(2)}, tipo: {chaveAux(3)}, já foi recebida!")
                End If
            Next

            ' Despite the variable's name, this sums Valor_ppar over every installment returned by
            ' ConsultarPropostaParcela, received or not.
            somaParcelasRecebidas = oPropParcInfo.Sum(Function(pp) pp.Valor_ppar)

            ' Each selected key must have four dash-separated parts, with the first three
            ' numeric. A non-numeric part throws FormatException and fewer parts throw
            ' IndexOutOfRangeException. tipoParcela is matched in any case of letters, as in
            ' the received-installment check above.
            Dim list = New HashSet(Of (numeroParcela As Integer, numeroParcelaGeral As Integer, numeroEndosso As Integer, tipoParcela As String))(
                listPropParcSel.Select(Function(listPropSelItens)
                                           Dim aux = listPropSelItens.Split("-")
                                           Return (Integer.Parse(aux(0)), Integer.Parse(aux(1)), Integer.Parse(aux(2)), aux(3).ToUpper())
                                       End Function))

            ' Tuple equality compares elements by position, and the element names are ignored. The
            ' first element of each selected key is therefore matched against NumProp_ppar. For
            ' example, the selected key "123-4-1-p" becomes (123, 4, 1, "P") and sums the row with
            ' proposal 123, parcel 4, general parcel 1 and type "p".
            somaParcelasSelecionadas = oPropParcInfo.Where(Function(parc) list.Contains((parc.NumProp_ppar, parc.NumParc_ppar, parc.NumParcGer_ppar, parc.Tipo_ppar.ToUpper))).Sum(Function(p) p.Valor_ppar)

            'testa a diferença entre parcelas geradas e parcelas recebidas para verificar se o valor abate em centavos
            If Decimal.Parse(listPropParcGeradas.Sum(Function(pg) pg.valorParcela).ToString("F6")) <> Decimal.Parse(somaParcelasSelecionadas.ToString("F6")) Then
                ' The proposal total is ValorTot_pven plus Acrescimo_pven minus Desconto_pven. It
                ' is compared with the schedule that would result: all current installments, plus
                ' the generated ones, minus the selected ones being replaced.
                Dim totalProposta = Math.Round(oPropVendaInfo.ValorTot_pven + oPropVendaInfo.Acrescimo_pven - oPropVendaInfo.Desconto_pven, 6)
                Dim totalParcelas = Math.Round(Convert.ToDouble(somaParcelasRecebidas) + listPropParcGeradas.Sum(Function(pg) pg.valorParcela) - Convert.ToDouble(somaParcelasSelecionadas), 6)
                ' Worked example: a total of 10000 with all installments summing to 10000, 3000
                ' selected and 3000.50 generated gives totalParcelas 10000.50. That exceeds
                ' totalProposta, so the "menor" message is added. If the two totals are exactly
                ' equal, no message is added.
                If totalProposta > totalParcelas Then
                    sCorpoMsg.AppendLine("O valor total da proposta considerando acréscimo e desconto informados, está maior que o valor total de parcelas abatendo o valor das parcelas selecionadas!")
                ElseIf totalProposta < totalParcelas Then
                    sCorpoMsg.AppendLine("O valor total da proposta considerando acréscimo e desconto informados, está menor que o valor total de parcelas abatendo o valor das parcelas selecionadas!")
                End If
            End If

            ' An empty string means every check passed. Otherwise the string holds every message
            ' collected from the loop, the received-installment check and the total check.
            Return sCorpoMsg.ToString()

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace.
            Throw
        Finally
            ' The Finally block only drops the local references. It runs on both the return path
            ' and the exception path.
            If oPropParcInfo IsNot Nothing Then
                oPropParcInfo = Nothing
            End If
            If oPropParcRecInfo IsNot Nothing Then
                oPropParcRecInfo = Nothing
            End If
            If hs IsNot Nothing Then
                hs = Nothing
            End If
            If oParcelasInfo IsNot Nothing Then
                oParcelasInfo = Nothing
            End If
            If oTipoVencInfo IsNot Nothing Then
                oTipoVencInfo = Nothing
            End If
            If oIndicesInfo IsNot Nothing Then
                oIndicesInfo = Nothing
            End If
            If oMeiosDeRecebimentoInfo IsNot Nothing Then
                oMeiosDeRecebimentoInfo = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per distinct combination of parameter columns among the proposal's
    ''' installments, with QtdeParc counting the installments in that combination. Rows with types
    ''' '0', '1', 'A' and 'R' are excluded by the inner query.
    ''' </summary>
    Public Function BuscarParcelasPropostaLogParcAgrup(proposta As Integer) As UAUADODB.Recordset
        Dim propLogParc As New Talledex.UAU.Repositorio.PropostaLogParc()
        Dim sSql As New System.Text.StringBuilder()
        Dim rsPropLogParc As New UAUADODB.Recordset()

        Try
            ' The same column list is used in SELECT and GROUP BY, so every non-aggregated column
            ' is grouped. A column added to RetornaCamposPropostaLogParcDasParcelas is both
            ' selected and grouped by here.
            sSql.AppendLine($"SELECT {RetornaCamposPropostaLogParcDasParcelas()}, COUNT(NumProp_ppar) AS QtdeParc")
            sSql.AppendLine("FROM   ( ")
            sSql.AppendLine($"{MontaConsultaPropostaParcela(proposta)}")
            sSql.AppendLine("       ) AS Parcelas ")
            sSql.AppendLine("GROUP BY ")
            sSql.AppendLine($"        {RetornaCamposPropostaLogParcDasParcelas()}")
            sSql.AppendLine("ORDER BY NumProp_ppar, Tipo_ppar")

            ' The generated SQL text is passed as it stands, and the loaded recordset is returned
            ' to the caller.
            rsPropLogParc = propLogParc.LoadSqlRecordset(sSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try

        Return rsPropLogParc
    End Function

    ''' <summary>
    ''' The column list has no leading or trailing comma, so callers can write "SELECT " before it
    ''' and either ", COUNT(...)" or a FROM clause after it. Each line ends with a line break, which
    ''' keeps the following SQL keywords separated.
    ''' </summary>
    Public Function RetornaCamposPropostaLogParcDasParcelas() As String
        Dim stb As New System.Text.StringBuilder()

        stb.AppendLine("NumProp_ppar, GrupoParc_ppar, Tipo_ppar, Valor_ppar, JurosParc_ppar, CodTv_ppar, CodIdx_ppar, ")
        stb.AppendLine("AmortParc_ppar, BeginEndParc_ppar, DataParc_ppar, DataJurParc_ppar, GrupoIdx_ppar, DataIdxParc_ppar, DtJurosComJuros_ppar, DataSegJuros_ppar, ")
        stb.AppendLine("PorcSegJuros_ppar, CarenciaAtraso_ppar, CarenciaAtrasoCorrecao_ppar, CobrarJurosProRata_ppar, CobrarJurosProRataPrimeiroMes_ppar")

        Return stb.ToString()
    End Function

    ''' <summary>
    ''' Selects the parameter columns of the proposal's installments, excluding types '0', '1', 'A'
    ''' and 'R'. The result is used as the derived table "Parcelas" in
    ''' BuscarParcelasPropostaLogParcAgrup. The proposal is an Integer, so only a number is placed
    ''' into the WHERE clause.
    ''' </summary>
    Public Function MontaConsultaPropostaParcela(proposta As Integer) As String
        Dim stb As New System.Text.StringBuilder()

        ' Append is enough here because the column list already ends with a line break, so FROM
        ' starts on its own line.
        stb.Append("SELECT " & RetornaCamposPropostaLogParcDasParcelas())
        stb.AppendLine("FROM   PropostaParcela ")
        stb.AppendLine($"WHERE  PropostaParcela.NumProp_ppar =  {proposta}")
        stb.AppendLine("   AND PropostaParcela.Tipo_ppar NOT IN ('0', '1', 'A', 'R') ")

        Return stb.ToString()
    End Function
    ''' <summary>
    ''' Counts, per proposal, group and type, the installments whose parameter columns all equal the
    ''' columns of a PropostaLogParc row. The group value GrupoParc_ppar is joined to NumParam_plp.
    ''' </summary>
    Public Function BuscaQtdParc(proposta As Integer) As UAUADODB.Recordset
        Dim sSql As New Text.StringBuilder()
        Dim propLogParc As New Talledex.UAU.Repositorio.PropostaParcela()
        Dim rsPropParc As UAUADODB.Recordset

        Try
            sSql.AppendLine($"SELECT NumProp_ppar, GrupoParc_ppar, Tipo_ppar, COUNT(NumParc_ppar) AS QtdeParc ")
            sSql.AppendLine($"FROM PropostaParcela")
            ' An inner join with plain equality on each column drops installments that have no
            ' fully matching log row. Under standard SQL, a NULL on either side of any of these
            ' comparisons also prevents a match.
            sSql.AppendLine($"INNER JOIN PropostaLogParc ")
            sSql.AppendLine($"   ON PropostaLogParc.NumProp_plp                       = PropostaParcela.NumProp_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.NumParam_plp                      = PropostaParcela.GrupoParc_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.TipoPar_plp                       = PropostaParcela.Tipo_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.PorcJuros_plp                     = PropostaParcela.JurosParc_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.CodTv_plp                         = PropostaParcela.CodTv_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.IdxReaj_plp                       = PropostaParcela.CodIdx_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.Amort_plp                         = PropostaParcela.AmortParc_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.BeginEnd_plp                      = PropostaParcela.BeginEndParc_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.DataParc_plp                      = PropostaParcela.DataParc_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.DataJuros_plp                     = PropostaParcela.DataJurParc_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.DataReaj_plp                      = PropostaParcela.DataIdxParc_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.DtJurosComJuros_plp               = PropostaParcela.DtJurosComJuros_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.DataSegJuros_plp                  = PropostaParcela.DataSegJuros_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.PorcSegJuros_plp                  = PropostaParcela.PorcSegJuros_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.CarenciaAtraso_plp                = PropostaParcela.CarenciaAtraso_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.CarenciaAtrasoCorrecao_plp        = PropostaParcela.CarenciaAtrasoCorrecao_ppar ")
            sSql.AppendLine($"   AND PropostaLogParc.CobrarJurosProRata_plp            = PropostaParcela.CobrarJurosProRata_ppar")
            sSql.AppendLine($"   AND PropostaLogParc.CobrarJurosProRataPrimeiroMes_plp = PropostaParcela.CobrarJurosProRataPrimeiroMes_ppar")
            sSql.AppendLine($"WHERE NumProp_ppar = " & proposta)
            ' This excludes the same types as MontaConsultaPropostaParcela, so both methods count
            ' over the same kinds of installments.
            sSql.AppendLine($"   AND Tipo_ppar NOT IN ('0', '1', 'A', 'R') ")
            sSql.AppendLine($"GROUP BY NumProp_ppar, GrupoParc_ppar, Tipo_ppar ")
            sSql.AppendLine($"ORDER BY NumProp_ppar")

            rsPropParc = propLogParc.LoadSqlRecordset(sSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
        Return rsPropParc
    End Function
    ''' <summary>
    ''' Sets NumParc_plp to qtdeParc on every PropostaLogParc row with the given proposal and
    ''' NumParam_plp, whatever the TipoPar_plp of that row. The param value corresponds to
    ''' GrupoParc_ppar through the join in BuscaQtdParc.
    ''' </summary>
    Public Sub AtualizaPropostaLogParcPorChave(proposta As Integer, param As Integer, qtdeParc As Integer)
        Dim propLogParcInfo As New Talledex.UAU.Repositorio.PropostaLogParcInfo()
        Dim propLogParc As New Talledex.UAU.Repositorio.PropostaLogParc()
        Dim sSql As New Text.StringBuilder()

        Try
            sSql.AppendLine($"UPDATE PropostaLogParc SET NumParc_plp = {qtdeParc}")
            sSql.AppendLine($"WHERE NumProp_plp   = {proposta}")
            sSql.AppendLine($"   AND NumParam_plp = {param}")
            propLogParc.ExecuteSql(sSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        Finally
            If propLogParcInfo IsNot Nothing Then
                propLogParcInfo = Nothing
            End If
            If propLogParc IsNot Nothing Then
                propLogParc = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Loads only TermoReserva_pven for the given proposal and returns the value the repository
    ''' object holds after the load.
    ''' </summary>
    Public Function BuscaTermoReserva(proposta As Integer) As Byte
        Dim propVendaTermoReserva As Byte
        Dim propVenda As New Talledex.UAU.Repositorio.PropostaVenda()
        Dim sSql = "SELECT TermoReserva_pven FROM PropostaVenda "

        Try
            sSql = sSql & $"WHERE NumProp_pven = {proposta} "

            propVenda.LoadFromSqlRepository(sSql, Nothing)
            propVendaTermoReserva = propVenda.TermoReserva_pven

        Catch ex As Exception
            Throw
        End Try
        Return propVendaTermoReserva
    End Function

    ''' <summary>
    ''' Records a comment on the proposal that shows the reservation-term flag before and after the
    ''' change, with each value followed by a label. For example, current 0 and new 1 produce "Foi
    ''' alterado o termo reserva de 0 - Não para 1 - Sim".
    ''' </summary>
    Public Sub GravaComentarioAtualizaTermo(proposta As Integer, termoReservaAtual As Byte, termoReservaNovo As Byte, login As String)
        Dim comentarioTermoReserva As New GerAnexo

        Try
            ' A value of 0 is labelled "Não" and any other value "Sim". IIf returns Object, which
            ' is converted to String on assignment.
            Dim novoTermoReserva As String = IIf(termoReservaNovo = 0, "Não", "Sim")
            Dim termoReservaAtualStr As String = IIf(termoReservaAtual = 0, "Não", "Sim")

            comentarioTermoReserva.GravarComentarioAnexo("proposta", $"{proposta}", $"Foi alterado o termo reserva de {termoReservaAtual} - {termoReservaAtualStr} para {termoReservaNovo} - {novoTermoReserva}", login, "0", GerAnexo.TipoSelecaoComentario.Usuario, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
