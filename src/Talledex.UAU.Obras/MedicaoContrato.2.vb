' Recalculates the discounts and surcharges of a batch of contract measurements and saves them
' together. The batch is first reloaded, then every lookup it needs comes from one batched query
' each, stored in dictionaries keyed by composite strings. Each measurement is then processed in
' turn, using the class fields `_totalDesconto`, `_totalAcrescimo` and `_totalDescontoVinculado`
' as scratch totals that are reset per measurement. SQL updates are queued in one
' `ComandosSQLNoQuery` instead of running at once. They run in a single `ExecutarComandos` call
' after every measurement, its `UPDATE Medicoes` statement and its excess have been handled.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.ContratosServicos.Classes
Imports Talledex.UAU.Helpers.Sistema.UAUInfra

Partial Public Class MedicaoContrato
    Implements IDisposable

    '*********************************************************************************
    'Descrição:   Contém o descontos principais, extras da medição
    '*********************************************************************************
    '*********************************************************************************
    'Descrição: A tabela utilizada para acessar os itens da Medicao
    '*********************************************************************************

#Region "Cálculo de descontos e acréscimos por Lista Medição"
    ''' <summary>
    ''' Returns the `_totalDesconto` left by the last measurement processed, not a sum over the
    ''' batch. The main side effects are the queued updates and the changed `MedicoesInfo` objects.
    ''' </summary>
    Private Function CalcularDescontosEAcrescimosPorListaMedicao(listaMedicoes As List(Of MedicoesInfo)) As Double
        Dim dadosMedicao As DadosContratoMedicao = New DadosContratoMedicao()
        Dim dalEntity As SqlClientEntity
        Dim gerMedicao As GerMedicao
        Dim cmd As ComandosSQLNoQuery = New ComandosSQLNoQuery()

        Try
            ' From here on the loop works on the objects returned by this query, not on the list
            ' the caller passed in.
            listaMedicoes = ConsultarMedicoesPorLista(listaMedicoes)

            Dim contemMedicoesZeradas As New Dictionary(Of String, Boolean)
            ' Keyed by "Empresa|Contrato|Cod". `Item` throws `KeyNotFoundException` on a missing
            ' key, so every measurement in the list must have an entry.
            Dim medicaoZerada As Dictionary(Of String, Boolean) = MedicoesZeradas(listaMedicoes, contemMedicoesZeradas)
            ' The lookups use different key shapes: contract data uses "Empresa-Contrato",
            ' linked-advance flags use "Empresa|Contrato", and the per-measurement values use
            ' "Empresa|Contrato|Cod".
            Dim dadosContratosPorMedicoes = ObterDadosContratoMedicaoLote(listaMedicoes)
            Dim descontosDasMedicoes = RetornarValDescMedicaoLote(listaMedicoes)
            Dim adiantamentosDasMedicoes = VerificarVinculoItemLote(listaMedicoes)
            Dim descontosPrincipal = BuscarAdiantamentosDescontoLote(listaMedicoes)
            Dim descontoExtraPorMedicao = BuscarDescCalcDescLote(listaMedicoes)
            Dim itensDasMedicoes = ObterItensContratoLote(listaMedicoes, Me._itensMedicao)
            ' Declared `As Object`, so `ContainsKey` and the indexer below are late-bound calls on
            ' the returned dictionary.
            Dim saldoPorItemAdiantLote As Object = ObterSaldoPorItemAdiantLote(listaMedicoes)
            Dim qtdMedicoes As Integer = 1
            ' Converting the Double quotient to Integer rounds it, and a half rounds to the even
            ' integer. For 25 measurements, 2.5 becomes 2, so progress is reported every 2nd
            ' measurement. Below 5 measurements the result is 0, the counter never equals it, and
            ' no progress event fires.
            Dim ParteMedicao As Integer = listaMedicoes.Count / 10

            Dim qtdMedicoesProcessadas As Integer = 0

            For Each medicao In listaMedicoes
                qtdMedicoesProcessadas += 1
                ' Progress fires each time the counter reaches the next multiple of
                ' `ParteMedicao`. `qtdMedicoes` then moves the target on to the next multiple.
                If qtdMedicoesProcessadas = (qtdMedicoes * ParteMedicao) Then
                    _EventosAcoesValue.onExecutarAcao($"Atualizando acréscimo e desconto do contrato: {medicao.Contrato_med} medição: {medicao.Cod_med}", listaMedicoes.IndexOf(medicao), listaMedicoes.Count)

                    qtdMedicoes += 1
                End If

                Dim valorDescontoPrincipal As Double = 0
                Dim valorAcrescimo As Double = 0
                Dim valorItem As Double = 0
                Dim adiantFaturadoAprov As Double = 0
                Dim adiantamentosSALDOItemValor As Double = 0
                Dim percDescontoAcrescimo As Double = 0
                Dim totalMedicao As Double = 0
                Dim fornecedorItem As Integer
                Dim medicaoCmd As Repositorio.Medicoes
                Dim medicoesInfo As New MedicoesInfo
                Dim listaItensMedicao As New ListaItensMedicao()
                Dim itens As List(Of ItemContrato) = New List(Of ItemContrato)
                dalEntity = New SqlClientEntity()
                gerMedicao = New GerMedicao()

                ' The totals are class fields shared with the discount helpers. They are reset per
                ' measurement so that values from the previous measurement don't carry into this
                ' one.
                Me._valorIndiceReajuste = 0
                Me._totalAcrescimo = 0
                Me._totalDesconto = 0
                Me._totalDescontoVinculado = 0
                Me._listaDescontosMedicao = New ListaDescontosMedicao()

                Me.LimparListaDeAdiantamentos()

                UAULogger.LogInformation($"Iniciando calculo desconto e acréscimo, medicao.Contrato_med: {medicao.Contrato_med} medição: {medicao.Cod_med}")

                ' A status-2 measurement whose values are all zero is handled as status 1 from
                ' here on. This covers the recalculation branch and `GravarExcedenteMedicao`, but
                ' only in memory: the `Medicoes` update never writes the status.
                If medicao.Status_med = 2 AndAlso medicaoZerada.Item($"{medicao.Empresa_med}|{medicao.Contrato_med}|{medicao.Cod_med}") Then
                    medicao.Status_med = 1
                End If

                medicoesInfo = medicao

                ' Statuses 0, 1 and 4 are recalculated item by item, and status 2 reads its
                ' measured values. Any other status keeps the reset zero totals, which are still
                ' written to `Desc_med` below.
                If ({0, 1, 4}).Contains(medicao.Status_med) Then
                    medicaoCmd = New Repositorio.Medicoes
                    If Not medicoesInfo.IsColumnNull("Valor_med") Then
                        totalMedicao = medicoesInfo.Valor_med
                    End If

                    dadosMedicao = dadosContratosPorMedicoes.Item($"{medicao.Empresa_med}-{medicao.Contrato_med}")

                    ' A measurement that is already calculated, and is approved or in status 1,
                    ' only copies its stored totals into the fields. Element 1 of the
                    ' normal-discount pair is used. `Continue For` skips the writes after the
                    ' branch, so its `MedicoesInfo` stays unchanged apart from the batch `UPDATE`.
                    If (_flagMedAprovada Or medicao.Status_med = 1) And medicoesInfo.CalcAprov_med Then
                        _totalDescontoVinculado = medicoesInfo.DescVinc_med
                        _totalDesconto = medicoesInfo.Desc_med
                        _totalAcrescimo = medicoesInfo.Acres_med
                        _totalDescontoNormal = descontosDasMedicoes.Item(Double.Parse(medicao.Empresa_med) & "|" & medicao.Contrato_med & "|" & medicao.Cod_med)(1)
                        Continue For
                    End If

                    ' When this flag is true, the advance is linked to items. The batched value
                    ' then becomes the measurement's remaining advance balance, and the advance
                    ' for each item is taken from the per-item balances. When it is false, the
                    ' value is a contract-level advance that is split across the items by their
                    ' share.
                    Dim descontoEOuAdiantamentoNaMedicao As Boolean =
                        adiantamentosDasMedicoes.Item($"{medicao.Empresa_med}|{medicao.Contrato_med}")

                    If Not descontoEOuAdiantamentoNaMedicao Then
                        adiantFaturadoAprov = descontosPrincipal.Item(medicao.Empresa_med & "|" & medicao.Contrato_med & "|" & medicao.Cod_med)
                    Else
                        adiantamentosSALDOItemValor = descontosPrincipal.Item(medicao.Empresa_med & "|" & medicao.Contrato_med & "|" & medicao.Cod_med)
                    End If

                    valorDescontoPrincipal = descontoExtraPorMedicao.Item(medicao.Empresa_med & "|" & medicao.Contrato_med & "|" & medicao.Cod_med)
                    itens = itensDasMedicoes($"{medicao.Empresa_med}|{medicao.Contrato_med}|{medicao.Cod_med}")

                    ' The item loop builds `listaItensMedicao` for the discount calculation, adds
                    ' up the surcharge and queues one `Reaj_item` update per item.
                    For Each item In itens
                        valorAcrescimo = 0

                        If descontoEOuAdiantamentoNaMedicao Then
                            'Pegar o saldo do item do adiantamento
                            Dim chaveSaldoPorItem As String = $"{medicao.Empresa_med}|{medicao.Contrato_med}|{medicao.Cod_med}|{item.item}|{item.insumo}"
                            ' Reset for each item, so an item without an entry in the per-item
                            ' balances gets no advance deducted.
                            adiantFaturadoAprov = 0

                            If saldoPorItemAdiantLote.ContainsKey(chaveSaldoPorItem) Then
                                adiantFaturadoAprov = saldoPorItemAdiantLote(chaveSaldoPorItem)
                            End If
                        End If
                        Dim chaveReajusteEAdiantamento As String = $"{medicao.Empresa_med}-{dadosMedicao.obra}-{medicao.Contrato_med}-{item.reajuste}-{If(medicoesInfo.IsColumnNull("DataReajuste_med"), "", medicoesInfo.DataReajuste_med):yyyyMMdd}-{item.subTotal}"

                        valorAcrescimo = RetornarValorAcrescimoContrato(item, medicao.Empresa_med, medicao.Contrato_med, dadosMedicao.obra, If(medicoesInfo.IsColumnNull("DataReajuste_med"), "", medicoesInfo.DataReajuste_med), True, "", 0)

                        valorItem = item.subTotal - If(descontoEOuAdiantamentoNaMedicao, adiantFaturadoAprov, 0)

                        If totalMedicao <> 0 Then
                            ' The `*100 … /100` cancels, so this is the item's fraction of the
                            ' measurement. For example, subtotal 2,000 against a total of 10,000
                            ' gives 0.2. When the total is 0 the fraction stays 0 for every item.
                            percDescontoAcrescimo = valorItem * 100 / totalMedicao / 100
                        End If

                        If Not adiantFaturadoAprov = 0 And Not descontoEOuAdiantamentoNaMedicao Then

                            ' Deducts the item's share of the contract-level advance. With an
                            ' advance of 500 and a fraction of 0.2, 2,000 becomes 1,900. `Format`
                            ' rounds to `_formatoPreco` and the string is converted back to
                            ' Double.
                            valorItem = Format(valorItem - Double.Parse(adiantFaturadoAprov * percDescontoAcrescimo), _formatoPreco)
                        End If

                        If totalMedicao <> 0 Then
                            If descontoEOuAdiantamentoNaMedicao And valorDescontoPrincipal > 0 Then
                                ' In the linked case the extra discount is split by the item's net
                                ' value over the total minus the advance balance. With total
                                ' 10,000, balance 1,000, item 1,800 and discount 300, the share is
                                ' 300 × 1,800 / 9,000 = 60, which gives 1,740.
                                valorItem = Format(valorItem - Double.Parse(valorDescontoPrincipal * (valorItem / (totalMedicao - adiantamentosSALDOItemValor))), _formatoPreco)
                            ElseIf valorDescontoPrincipal > 0 Then
                                ' Without linked advances the share is based on the raw subtotal
                                ' fraction: 300 × 0.2 = 60. This branch is not rounded with
                                ' `Format`.
                                valorItem = valorItem - (valorDescontoPrincipal * (Double.Parse(item.subTotal) * 100 / totalMedicao / 100))
                            End If
                        End If

                        ' The surcharge is added after all the deductions, so it is never reduced
                        ' by the discount shares.
                        valorItem = valorItem + valorAcrescimo
                        ' The measurement's own supplier wins when `CodPes_med` has a value.
                        ' Otherwise the contract's supplier is used.
                        fornecedorItem =
                            If(IsNothing((medicoesInfo.GetValueColumn("CodPes_med"))), dadosMedicao.fornecedor,
                               medicoesInfo.CodPes_med)

                        listaItensMedicao.Adicionar(medicao.Empresa_med, medicao.Contrato_med, medicao.Cod_med,
                                                    item.insumo, valorItem, adiantFaturadoAprov, valorAcrescimo,
                                                    fornecedorItem, Not item.tipoServicoMaterial AndAlso dadosMedicao.contratoAtual,
                                                    item.item, item.valorDeducaoBaseIss, item.valorDeducaoBaseInss)

                        Me._totalAcrescimo += (valorAcrescimo)

                        If Not medicao.Status_med = 2 And Not medicoesInfo.CalcAprov_med Then
                            ' `Str` always writes a period as the decimal separator, whatever the
                            ' culture. Single quotes in the item and input codes are doubled so
                            ' the text literals stay well formed.
                            Dim comando As String = String.Format("UPDATE {0} SET Reaj_item = {1} 
                                                  WHERE Empresa_Item = {2} AND Contrato_Item = {3} AND CodMed_Item = {4} 
                                                  AND Ins_Item = '{5}' AND ItensCont_Item = '{6}'", _itensMedicao, Str(valorAcrescimo), medicao.Empresa_med, medicao.Contrato_med, medicao.Cod_med, Replace(item.insumo, "'", "''"), Replace(item.item, "'", "''"))
                            cmd.AdicionarComando(comando)
                        End If
                    Next

                    ' The discount calculator is called only when there are items. Otherwise
                    ' `_totalDesconto` keeps its reset value of 0.
                    If Not listaItensMedicao.Itens.Count = 0 Then
                        Me._totalDesconto = Format(Double.Parse(gerDescMed.CalcularDescontosContratoPorMedicao(listaItensMedicao)), _formatoPreco)
                    End If

                    Me._listaDescontosMedicao = gerDescMed.listaDesc

                    ' Queues the discount update for this measurement's items. It is built from
                    ' the items of the current measurement only.
                    cmd.AdicionarComando(AtualizarDescontosMedicao(itens, medicao.Empresa_med, medicao.Contrato_med, medicao.Cod_med, _itensMedicao, medicao.Status_med, True))

                    ' Marking the measurement as calculated sends later runs for approved or
                    ' status-1 measurements down the short path at the top of the branch.
                    If (_flagMedAprovada Or medicao.Status_med = 1) Then
                        medicoesInfo.Acres_med = Me._totalAcrescimo
                        medicoesInfo.CalcAprov_med = True
                    End If

                    '//*** Converter adiantamentos abatidos em descontos vinculados
                    medicaoCmd.loadDefaultView($"SELECT ISNULL(SUM(Valor_AdMed), 0) as ValorAd FROM {_vincAdiantMedicao} WHERE Empresa_AdMed = {medicao.Empresa_med} AND Contrato_AdMed = {medicao.Contrato_med} AND CodMed_AdMed = {medicao.Cod_med}")
                    ' The calculated discounts become the linked discount, and the deducted
                    ' advances are added on top. For example, discounts of 300 and advances of 500
                    ' give a `DescVinc_med` of 300 and a `Desc_med` of 800.
                    Me._totalDescontoVinculado = Me._totalDesconto
                    Me._totalDesconto += Double.Parse(medicaoCmd.GetColumn("ValorAd"))

                ElseIf medicao.Status_med = 2 Then
                    ' Status-2 measurements take their discount and surcharge from the measured
                    ' values instead of recalculating them per item.
                    Me._totalDesconto = retornarDescontoMedicaoMedida(medicao.Empresa_med, medicao.Contrato_med, medicao.Cod_med, True)
                    Me._totalAcrescimo = retornarAcrescimoMedicaoMedida(medicao.Empresa_med, medicao.Contrato_med, medicao.Cod_med)
                End If

                medicoesInfo.Desc_med = Me._totalDesconto
                medicoesInfo.DescVinc_med = Me._totalDescontoVinculado
                ' This is a separate query for each measurement, not the batched lookup. It is
                ' also run for measurements that are neither status 0, 1, 4 nor 2.
                Me._totalDescontoNormal = retornarValDescMedicao(medicao.Empresa_med, medicao.Contrato_med, medicao.Cod_med)(1)
                ' Here the surcharge is written only while the measurement is not marked
                ' calculated, or when its values come from the measured data of status 2.
                If Not medicoesInfo.CalcAprov_med Or medicao.Status_med = 2 Then
                    medicoesInfo.Acres_med = Me._totalAcrescimo
                End If

                UAULogger.LogInformation($"Finalizando calculo desconto e acréscimo, medicao.Contrato_med: {medicao.Contrato_med} medição: {medicao}")
            Next medicao

            ' One `UPDATE` is generated for every measurement, including those taken through the
            ' short path. These are queued after all the per-item commands.
            For Each comando As String In Me.GerarComandosUpdateMedicoes(listaMedicoes)
                cmd.AdicionarComando(comando)
            Next
            'ao final, iniciar a gravação das informações
            For Each medicao In listaMedicoes
                ' Excess is written for every measurement except status 2. This includes the
                ' zeroed status-2 measurements that were switched to status 1 above.
                If medicao.Status_med <> 2 Then
                    Me.GravarExcedenteMedicao(medicao.Empresa_med, medicao.Contrato_med, medicao.Cod_med, medicao.Acres_med, medicao.Status_med)
                End If
            Next

            ' No queued command runs before this call. Any exception earlier in the method is
            ' rethrown before this point, so none of the batch's queued updates are executed.
            cmd.ExecutarComandos("DescMedicao", True, Nothing)
            Return Me._totalDesconto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one `UPDATE Medicoes` per measurement, setting the calculated flag as 1 or 0 plus the
    ''' three totals. Each statement ends with ";" and is matched by company, contract and
    ''' measurement code.
    ''' </summary>
    Private Function GerarComandosUpdateMedicoes(listaMedicoes As List(Of MedicoesInfo)) As List(Of String)
        Dim listaComandos As New List(Of String)
        Dim sb As StringBuilder

        Try
            For Each medicao In listaMedicoes
                sb = New StringBuilder()

                sb.Append("UPDATE Medicoes SET ")
                sb.AppendFormat("CalcAprov_med = {0}, ", If(medicao.CalcAprov_med, "1", "0"))

                sb.AppendFormat("DescVinc_med = {0}, ", FormatNullableDouble(medicao.DescVinc_med))
                sb.AppendFormat("Desc_med = {0}, ", FormatNullableDouble(medicao.Desc_med))
                sb.AppendFormat("Acres_med = {0} ", FormatNullableDouble(medicao.Acres_med))

                sb.AppendFormat("WHERE Empresa_med = {0} AND Contrato_med = {1} AND Cod_med = {2};",
                                medicao.Empresa_med, medicao.Contrato_med, medicao.Cod_med)
                listaComandos.Add(sb.ToString())
            Next
            Return listaComandos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes up to 8 decimals with no trailing zeros and no group separator. A decimal comma is
    ''' turned into a period, so 1234.5 becomes "1234.5" in any culture. A missing value becomes the
    ''' literal `NULL`.
    ''' </summary>
    Private Function FormatNullableDouble(valor As Double?) As String
        Try
            If valor.HasValue Then
                Return Replace(valor.Value.ToString("0.########"), ",", ".")
            Else
                Return "NULL"
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "Consulta de itens de contrato via Query"

    ''' <summary>
    ''' Returns, per key "Empresa|Contrato|Medicao|item|insumo", the total of the query's
    ''' `VincNessaMedicao` column. This is the same key shape that the item loop of the discount
    ''' calculation looks up. Only advances with `CalcDesc_AdCont = 1` are included.
    ''' </summary>
    Private Function ObterSaldoPorItemAdiantLote(listaMedicoes As List(Of MedicoesInfo)) As Dictionary(Of String, Double)

        Dim medicoes As New Repositorio.Medicoes
        Dim gerMedicao As New GerMedicao
        Dim resultado As New Dictionary(Of String, Double)

        Try
            ' An empty batch returns an empty dictionary before any SQL is built, because the
            ' `VALUES` list below can't be empty.
            If listaMedicoes Is Nothing OrElse listaMedicoes.Count = 0 Then Return resultado

            ' Produces tuples such as "(1, 25, 3), (1, 25, 4)". These feed the `TempMedicoes` CTE,
            ' so the whole batch is read in one query.
            Dim medicoesString = String.Join(", ", listaMedicoes.Select(Function(m) $"({m.Empresa_med}, {m.Contrato_med}, {m.Cod_med})"))
            Dim sql As String = $"
        WITH TempMedicoes AS (
            SELECT * FROM (VALUES {medicoesString}) AS T(Empresa, Contrato, Medicao)
        ),
        SaldoPorSi AS (
            SELECT 
                tm.Empresa, tm.Contrato, tm.Medicao,
                CAST(CAST(tm.Empresa AS VARCHAR(10)) + '|' + CAST(tm.Contrato AS VARCHAR(10)) + '|' + CAST(tm.Medicao AS VARCHAR(10)) AS VARCHAR(50)) AS ChaveMedicao,
                adsi.NumAd_AdSi, adsi.Empresa_AdSi, adsi.obra_adsi, adsi.Contrato_AdSi, 
                adsi.ItemCont_AdSi, acsm.ItemContrato_AdSiMed, acsm.InsMed__AdSiMed, 
                acsm.InsumoPl_AdSiMed, adsi.InsumoPl_AdSi, adsi.NumProc_AdSi, adsi.NumContrato_AdSi,
                adsi.Preco_AdSi + ISNULL((
                    SELECT SUM(ad2.preco_adsi)  
                    FROM adcontsi ad2
                    INNER JOIN AdiantamentoContrato ac2 ON ac2.Empresa_AdCont = ad2.Empresa_AdSi 
                        AND ac2.Contrato_AdCont = ad2.NumContrato_AdSi 
                        AND ac2.Num_AdCont = ad2.NumAd_AdSi  
                    WHERE ad2.Empresa_AdSi = adsi.Empresa_AdSi  
                        AND ad2.Obra_AdSi = adsi.Obra_AdSi   
                        AND ad2.NumContrato_AdSi = adsi.NumContrato_AdSi 
                        AND ad2.NumProc_AdSi = adsi.NumProc_AdSi   
                        AND ac2.DescontoVinc_AdCont = 1 
                        AND ad2.ItemCont_AdSi = adsi.ItemCont_AdSi
                        AND NOT EXISTS(SELECT * FROM AdContSi adsi2 WHERE adsi2.Empresa_AdSi = ad2.Empresa_AdSi AND adsi2.Obra_AdSi = ad2.Obra_AdSi AND adsi2.NumContrato_AdSi = ad2.NumContrato_AdSi AND adsi2.NumAd_AdSi = ad2.NumAd_AdSi)
                ), 0) AS TotalAdiantPorSi,
                (adsi.Preco_AdSi - ISNULL(SUM(acsm.Valor_AdSiMed), 0)) AS SaldoPorSi,
                ISNULL(SUM(acsm.Valor_AdSiMed), 0) + ISNULL((
                    SELECT SUM(acsm2.Valor_AdSiMed)  
                    FROM adcontsi ad2  
                    INNER JOIN AdContSiMed acsm2 ON acsm2.NumAdContSi_AdSiMed = ad2.Num_AdSi 
                    INNER JOIN AdiantamentoContrato ac2 ON ac2.Empresa_AdCont = ad2.Empresa_AdSi 
                        AND ac2.Contrato_AdCont = ad2.NumContrato_AdSi 
                        AND ac2.Num_AdCont = ad2.NumAd_AdSi  
                    WHERE ad2.Empresa_AdSi = adsi.Empresa_AdSi  
                        AND ad2.Obra_AdSi = adsi.Obra_AdSi   
                        AND ad2.NumContrato_AdSi = adsi.NumContrato_AdSi 
                        AND ad2.NumProc_AdSi = adsi.NumProc_AdSi   
                        AND ac2.DescontoVinc_AdCont = 1 
                        AND ad2.ItemCont_AdSi = adsi.ItemCont_AdSi
                        AND NOT EXISTS(SELECT * FROM AdContSi adsi2 WHERE adsi2.Empresa_AdSi = ad2.Empresa_AdSi AND adsi2.Obra_AdSi = ad2.Obra_AdSi AND adsi2.NumContrato_AdSi = ad2.NumContrato_AdSi AND adsi2.NumAd_AdSi = ad2.NumAd_AdSi)
                ), 0) AS VinculadoPorSi,
                acsm.NumAdContSi_AdSiMed, adsi.InsumoProc_AdSi, adsi.Num_AdSi
            FROM TempMedicoes tm
            INNER JOIN AdContSi adsi ON adsi.Empresa_AdSi = tm.Empresa 
                AND adsi.NumContrato_AdSi = tm.Contrato
            INNER JOIN AdiantamentoContrato adcont ON adcont.Empresa_AdCont = adsi.Empresa_AdSi
                AND adcont.Contrato_AdCont = adsi.NumContrato_AdSi
                AND adcont.Num_AdCont = adsi.NumAd_AdSi
                AND adcont.CalcDesc_AdCont = 1
            LEFT JOIN AdContSiMed acsm ON adsi.Num_AdSi = acsm.NumAdContSi_AdSiMed
                AND acsm.CodMed_AdSiMed = tm.Medicao
            GROUP BY tm.Empresa, tm.Contrato, tm.Medicao, adsi.NumAd_AdSi, adsi.NumContrato_AdSi, 
                adsi.Empresa_AdSi, adsi.Contrato_AdSi, acsm.InsumoPl_AdSiMed, adsi.InsumoPl_AdSi, 
                adsi.Preco_AdSi, adsi.NumProc_AdSi, adsi.Obra_AdSi, adsi.ItemCont_AdSi, 
                acsm.ItemContrato_AdSiMed, acsm.InsMed__AdSiMed, acsm.NumAdContSi_AdSiMed, 
                adsi.InsumoProc_AdSi, adsi.Num_AdSi, adsi.NumContrato_AdSi
        )
        SELECT 
            ChaveMedicao,
            NumAd_AdSi, Empresa_AdSi, Contrato_AdSi, NumProc_AdSi, Obra_AdSi, ItemCont_AdSi, 
            ItemContrato_AdSiMed, InsMed__AdSiMed,
            SUM(TotalAdiantPorSi) AS TotalAdiantPorItem, 
            SUM(VinculadoPorSi) AS VinculadoPorItem,
            (SUM(TotalAdiantPorSi) - SUM(VinculadoPorSi)) AS SaldoPorItem,
            ISNULL((SELECT SUM(acsm.Valor_AdSiMed)
                FROM AdContSiMed acsm 
                WHERE acsm.NumAdContSi_AdSiMed = SaldoPorSi.NumAdContSi_AdSiMed 
                    AND acsm.CodMed_AdSiMed = SaldoPorSi.Medicao), 0) +
            (ISNULL((SELECT SUM(acsm.Valor_AdSiMed)  
                FROM adcontsi ad  
                INNER JOIN AdContSiMed acsm ON acsm.NumAdContSi_AdSiMed = ad.Num_AdSi 
                INNER JOIN AdiantamentoContrato ac ON ac.Empresa_AdCont = ad.Empresa_AdSi 
                    AND ac.Contrato_AdCont = ad.NumContrato_AdSi 
                    AND ac.Num_AdCont = ad.NumAd_AdSi  
                WHERE ad.Empresa_AdSi = SaldoPorSi.Empresa_AdSi  
                    AND ad.Obra_AdSi = SaldoPorSi.Obra_AdSi   
                    AND ad.NumContrato_AdSi = SaldoPorSi.NumContrato_AdSi 
                    AND ad.NumProc_AdSi = SaldoPorSi.NumProc_AdSi   
                    AND ac.DescontoVinc_AdCont = 1 
                    AND ad.ItemCont_AdSi = SaldoPorSi.ItemCont_AdSi 
                    AND acsm.CodMed_AdSiMed = SaldoPorSi.Medicao
                    AND NOT EXISTS(SELECT * FROM AdContSi adsi WHERE adsi.Empresa_AdSi = ad.Empresa_AdSi AND adsi.Obra_AdSi = ad.Obra_AdSi AND adsi.NumContrato_AdSi = ad.NumContrato_AdSi AND adsi.NumAd_AdSi = ad.NumAd_AdSi)
            ), 0)) AS VincNessaMedicao
        FROM SaldoPorSi
        GROUP BY ChaveMedicao, NumAd_AdSi, Empresa_AdSi, Contrato_AdSi, NumProc_AdSi, Obra_AdSi, 
            ItemCont_AdSi, ItemContrato_AdSiMed, InsMed__AdSiMed, NumAdContSi_AdSiMed, NumContrato_AdSi, Medicao
        ORDER BY ChaveMedicao"

            medicoes.loadDefaultView(sql)

            While Not medicoes.DefaultView.EOF
                Dim chaveGeral As String = medicoes.GetColumn("ChaveMedicao").ToString()
                ' A row with no measured advance item uses item "0" and an empty input code, so it
                ' ends up under its own key.
                Dim itemMedido As String = If(IsDBNull(medicoes.GetColumn("ItemContrato_AdSiMed")), "0", medicoes.GetColumn("ItemContrato_AdSiMed").ToString())
                Dim insumo As String = If(IsDBNull(medicoes.GetColumn("InsMed__AdSiMed")), "", medicoes.GetColumn("InsMed__AdSiMed").ToString())
                Dim saldoAdiantSi As Double = CDbl(medicoes.GetColumn("VincNessaMedicao"))
                Dim chaveInsumo As String = $"{chaveGeral}|{itemMedido}|{insumo}"

                ' The query groups by more columns than this key holds, such as advance and
                ' process numbers. Several rows can therefore map to the same key, and their
                ' values are added together.
                If resultado.ContainsKey(chaveInsumo) Then resultado(chaveInsumo) += saldoAdiantSi Else resultado(chaveInsumo) = saldoAdiantSi

                medicoes.DefaultView.MoveNext()
            End While
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
