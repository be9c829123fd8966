' Computes how much has been measured on construction contracts, plus additions and readjustments,
' either for one contract on demand or for many contracts in one batch. CalculaValorMedido queries
' the database directly for a single contract and item. The batch path has a set order:
' AddContratoCalculoValoresEmLote queues contracts by company and contract,
' CalculaValoresContratoEmLote builds OR-joined filters and fills dictionaries shared on the
' instance, and the Obter* getters then read those dictionaries, returning zero for keys that were
' never filled. Contract header data is read either one contract at a time into an instance cache
' or for a whole list of measurements in one query.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.Helper
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports System.Runtime.Remoting
Imports UAU.CalculoParcelas
Imports System.Text
Imports UAU.CalculoParcelas.Services
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAU.ContratosObras

Imports Talledex.UAU.Obras.Eventos

Partial Public Class MedicaoContrato

    ' iterator stands once, in MedicaoContrato.vb.
#If False Then
    ''' <summary>
    ''' The False condition keeps this declaration out of compilation, so iterator in
    ''' CalculaValoresContratoEmLote resolves to the class member.
    ''' </summary>
    Dim iterator As Integer
#End If

    ''' <summary>
    ''' Builds the total in three stages. The base measured value is summed from ItensMedicao, or
    ''' taken from valorMedido when consideraParametro is True. Additions are then added, then
    ''' readjustment amounts per contract item. When blnReajuste is False, only the base is
    ''' returned. Example: base 1000, additions 50, two readjustment groups worth 30 and 20 give
    ''' 1100.
    ''' </summary>
    Public Function CalculaValorMedido(ByVal numContrato As Integer, Optional blnReajuste As Boolean = True, Optional empresaAtual As Integer = 0, Optional obra As String = "", Optional blnVincItemCont As Boolean = False, Optional valorMedido As Double = 0, Optional vAlorAcrescimo As Double = 0, Optional consideraParametro As Boolean = False, Optional itemCont As Integer = 0) As Double
        Dim Sql As String
        Dim Rst As UAUADODB.Recordset
        Dim objBanco As New SqlClientEntity()
        Dim ValMedido As Double
        ' Separate instance used only for the RetornarValAcresMedicao call at the end, not for
        ' state on Me.
        Dim contrato As MedicaoContrato = New MedicaoContrato()

        Dim ValorAcrescimoContrato As Double
        Try

            ' An empty Sql marks "no additions query to run" for the check further down, which
            ' matters when consideraParametro skips every query.
            Sql = ""

            If Not consideraParametro Then

                Sql = ""
                Sql = Sql & " SELECT SUM(CAST(Total_item AS NUMERIC(18,2))) AS ValorMedido " & " " &
                          "FROM Medicoes " & " " &
                          "  INNER JOIN ItensMedicao " & " " &
                          "      ON  ItensMedicao.Empresa_Item = Medicoes.Empresa_med " & " " &
                          "      AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med " & " " &
                          "      AND ItensMedicao.CodMed_Item = Medicoes.Cod_med" & " " &
                          "WHERE Empresa_med = " & empresaAtual & " " & " " &
                          "  AND Contrato_med = " & numContrato
                ' The item filter needs both flags, so an itemCont above zero without
                ' blnVincItemCont still sums every item of the contract.
                If blnVincItemCont And itemCont > 0 Then
                    Sql += " AND ItensMedicao.ItensCont_Item = " & itemCont
                End If

                Rst = objBanco.LoadSqlRecordset(Sql)

                If Not Rst.EOF Then
                    ValMedido = Dbl(Rst.Fields("ValorMedido").Value)
                Else
                    ValMedido = 0
                End If
            Else
                ' With consideraParametro the caller supplies the measured value and no query is
                ' run for it.
                ValMedido = valorMedido
            End If


            If Not blnReajuste Then
                Return ValMedido
            End If

            ' Without an item, additions come from AcresDescMedicao rows with Tipo_Acd = 0, or
            ' from vAlorAcrescimo when consideraParametro is set. With an item, they come from
            ' Reaj_item on measurements with Status_med = 2, whatever consideraParametro is.
            If itemCont <= 0 Then
                If Not consideraParametro Then
                    Sql = "SELECT CAST(ISNULL(SUM(Valor_Acd),0) AS NUMERIC(18,2)) AS Acrescimos " &
                         " From AcresDescMedicao" & " " &
                         " WHERE Empresa_Acd = " & empresaAtual & " AND " &
                         "Contrato_Acd = " & numContrato & " AND " &
                         "Tipo_Acd = 0 "
                Else
                    ' Sql stays empty on this branch, so the additions query below is skipped and
                    ' only the caller's value counts.
                    ValMedido = ValMedido + vAlorAcrescimo
                End If
            Else
                Sql = " SELECT CAST(ISNULL(SUM(im.Reaj_item), 0) AS NUMERIC (18,2)) AS Acrescimos 
 FROM Medicoes 
    INNER JOIN ItensMedicao AS im 
          ON  im.Empresa_Item = Medicoes.Empresa_med 
          AND im.Contrato_Item = Medicoes.Contrato_med 
          AND im.CodMed_Item = Medicoes.Cod_med 
 WHERE Empresa_med = " & empresaAtual & "
 AND Contrato_med = " & numContrato & "
 AND im.ItensCont_Item = " & itemCont & "
 AND Status_med = 2 "
            End If

            ' Both additions queries are aggregates without GROUP BY, so they return a single row,
            ' and ISNULL turns an empty sum into 0.
            If Sql <> "" Then
                Rst = objBanco.LoadSqlRecordset(Sql)
                ValMedido = ValMedido + Dbl(Rst.Fields("Acrescimos").Value)
            End If


            ' Selects measurements whose status is not 1 or 2, on contract items with Reaj_itens
            ' above zero. Amounts are grouped by readjustment date, with the current date standing
            ' in when it is null, and by input, item and readjustment index. Each group becomes
            ' one ItemContrato below.
            Sql = "SELECT ISNULL(Medicoes.DataReajuste_med, GETDATE()) AS DataReajuste_med, " &
                "ItensMedicao.Ins_Item, " &
                "ItensMedicao.ItensCont_Item, " &
                "ItensContrato.Reaj_itens, " &
                "SUM(CAST(Total_item AS NUMERIC(18,2))) AS Valor " &
                "FROM Medicoes  " &
                "   INNER JOIN ItensMedicao  " &
                "       ON  ItensMedicao.Empresa_Item = Medicoes.Empresa_med  " &
                "       AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med  " &
                "       AND ItensMedicao.CodMed_Item = Medicoes.Cod_med  " &
                "   INNER JOIN ItensContrato  " &
                "       ON  ItensContrato.Empresa_itens = ItensMedicao.Empresa_Item  " &
                "       AND ItensContrato.Contrato_itens = ItensMedicao.Contrato_Item  " &
                "       AND ItensContrato.Serv_itens = ItensMedicao.Ins_Item  " &
                "       AND ItensContrato.Item_Itens = ItensMedicao.ItensCont_Item " &
                "WHERE (Medicoes.Empresa_med = " & empresaAtual & ")  " &
                "  AND (Medicoes.Contrato_med = " & numContrato & ")"


            If itemCont > 0 Then
                Sql = Sql + " AND ItensMedicao.ItensCont_Item = " & itemCont
            End If

            Sql = Sql + "   AND (Medicoes.Status_med NOT IN (1, 2))  " &
                " AND  ItensContrato.Reaj_itens > 0" &
                " GROUP BY ISNULL(Medicoes.DataReajuste_med, GETDATE()), ItensMedicao.Ins_Item, ItensContrato.Reaj_itens, ItensMedicao.ItensCont_Item"

            Rst = objBanco.LoadSqlRecordset(Sql)
            Dim itemContratoAtual As MedicaoContrato.ItemContrato
            While (Not (Rst.EOF))
                itemContratoAtual = New MedicaoContrato.ItemContrato

                itemContratoAtual.insumo = Rst.Fields("Ins_Item").Value
                itemContratoAtual.item = Rst.Fields("ItensCont_Item").Value
                itemContratoAtual.reajuste = Rst.Fields("Reaj_itens").Value
                itemContratoAtual.subTotal = Rst.Fields("Valor").Value
                ' Each group's readjustment is accumulated. The fixed arguments pass the current
                ' time, True, an empty string and 0 for every group.
                ValorAcrescimoContrato += RetornarValorAcrescimoContrato(itemContratoAtual, CShort(empresaAtual), numContrato, obra, Now, True, "", 0)
                Rst.MoveNext()
            End While

            ' Adds the measurement-level additions returned for the whole contract on top of the
            ' per-item readjustments.
            ValorAcrescimoContrato = Dbl(ValorAcrescimoContrato) + contrato.RetornarValAcresMedicao(CShort(empresaAtual), numContrato, "", 0, 1, 0)

            ValMedido = ValMedido + ValorAcrescimoContrato

            Rst = Nothing

            Return ValMedido

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Forwards progress text and counters to _EventosAcoesValue. If that member is not set, the
    ''' resulting exception propagates to the caller.
    ''' </summary>
    Private Sub DispararLogEvento(ByVal TextoExecucao As String, NumeroAtual As Integer, TotalExecucoes As Integer)
        Try
            Me._EventosAcoesValue.onExecutarAcao(TextoExecucao, NumeroAtual, TotalExecucoes)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Queues a contract for the batch calculation under the key "empresa_contrato", for example
    ''' company 1 and contract 15 give "1_15". Only the first call for a key is kept, so later
    ''' values for the same contract are ignored.
    ''' </summary>
    Sub AddContratoCalculoValoresEmLote(ByVal empresa As Int32, ByVal contrato As Int32, ByVal valorMedido As Double, ByVal valorAcrescimo As Double, ByVal obra As String)
        Try
            Dim chave As String
            chave = String.Format("{0}_{1}", empresa, contrato)

            If _ContratosValoresMedidos.ContainsKey(chave) Then
                'Retornando evitando adicionar chaves duplicadas do mesmo contrato
                Exit Sub
            End If

            _ContratosValoresMedidos(chave) = (New ContratoValorMedido() With
            {
                .empresa = empresa,
                .contrato = contrato,
                .valorMedido = valorMedido,
                .valorAcrescimo = valorAcrescimo,
                .obra = obra
            })

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Obtém dados do contrato para medição com cache
    ''' </summary>
    Private Function ObterDadosContratoMedicao(empresa As Int32, contrato As Int32) As DadosContratoMedicao
        ' The cache key uses a hyphen, "1-15", while the batch dictionaries use an underscore.
        ' Contract data is read through GerContratos only the first time a key is requested on
        ' this instance.
        Try
            If Not _cacheDadosContratoMedicao.ContainsKey($"{empresa}-{contrato}") Then
                Dim repos As New GerContratos()
                Dim contr As ContratosInfo = repos.ConsultarContratoPorChave(CShort(empresa), contrato).GetInfoData
                Me._cacheDadosContratoMedicao($"{empresa}-{contrato}") = New DadosContratoMedicao() With {
                    .empresa = empresa,
                    .obra = contr.Obra_cont,
                    .contrato = contrato,
                    .fornecedor = contr.CodPes_cont,
                    .contratoAtual = contr.ContratoAtual_cont
                }
            End If
            ' Concatenating with "-" produces the same string as the interpolated key used above,
            ' so the lookup hits the entry just stored.
            Return Me._cacheDadosContratoMedicao(empresa & "-" & contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obtém todos os dados de contratos de medição para lista de contratos em um único acesso
    ''' </summary>
    ''' <param name="listaMedicoes">Lista de medições para consultar os contratos disponíveis em uma única consulta</param>
    ''' <returns>Dicionário de objetos DadosContratoMedicao com chave de Empresa-Contrato</returns>
    Private Function ObterDadosContratoMedicaoLote(listaMedicoes As List(Of MedicoesInfo)) As Dictionary(Of String, DadosContratoMedicao)
        ' Returns a new dictionary and leaves _cacheDadosContratoMedicao untouched. A null or
        ' empty list returns before any SQL is built, because an empty VALUES list would not form
        ' a valid query.
        Try
            Dim cache As New Dictionary(Of String, DadosContratoMedicao)()
            Dim repositorio As New Medicoes()
            If listaMedicoes Is Nothing OrElse listaMedicoes.Count = 0 Then Return cache

            ' Keeps one measurement per company and contract pair, so each contract appears once
            ' in the VALUES list.
            Dim listaDistinctiva = listaMedicoes.GroupBy(Function(m) $"{m.Empresa_med}-{m.Contrato_med}").Select(Function(g) g.First()).ToList()

            Dim contratoComp As New GerContratos()
            Dim enumerar = ", "
            ' Produces rows such as "(1, 15), (1, 16)" for the TempContratos table. Contracts with
            ' no match in Contratos get no entry in the result.
            Dim valores = String.Join(enumerar, listaDistinctiva.Select(Function(c) $"({c.Empresa_med}, {c.Contrato_med})"))
            Dim consultar = String.Format("
        WITH TempContratos AS (
            SELECT * FROM (VALUES {0}) AS T(Empresa, Contrato)
        )
        SELECT 
            c.Empresa_cont,
            c.Cod_cont,
            c.Obra_cont,
            c.CodPes_cont,
            c.ContratoAtual_cont
        FROM TempContratos tc
        INNER JOIN Contratos c 
            ON c.Empresa_cont = tc.Empresa
            AND c.Cod_cont = tc.Contrato", valores)

            Dim Rst = repositorio.LoadSqlRecordset(consultar)

            While Not Rst.EOF
                Dim empresa As Int32 = Rst.Fields("Empresa_cont").Value
                Dim contrato As Int32 = Rst.Fields("Cod_cont").Value

                Dim chave = $"{empresa}-{contrato}"

                ' Null obra, supplier or current-contract columns are stored as 0 instead of
                ' failing the conversion.
                cache(chave) = New DadosContratoMedicao() With {
                    .empresa = empresa,
                    .obra = If(IsDBNull(Rst.Fields.Item("Obra_cont").Value), 0, Rst.Fields.Item("Obra_cont").Value),
                    .contrato = contrato,
                    .fornecedor = If(IsDBNull(Rst.Fields.Item("CodPes_cont").Value), 0, Rst.Fields.Item("CodPes_cont").Value),
                    .contratoAtual = If(IsDBNull(Rst.Fields.Item("ContratoAtual_cont").Value), 0, Rst.Fields.Item("ContratoAtual_cont").Value)
                }

                Rst.MoveNext()
            End While

            Rst.Close()

            Return cache
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Requires AddContratoCalculoValoresEmLote to have queued contracts first. Every queued
    ''' contract is reset to zero in the shared result dictionaries, and each one adds an OR-joined
    ''' condition to every filter. The four batch queries then run once for the whole set.
    ''' </summary>
    Sub CalculaValoresContratoEmLote(ByVal blnReajuste As Boolean, consideraParametro As Boolean)
        Try
            Dim listaKeysContratos = New List(Of String)()
            Dim listaKeysCtasPagasEApagar = New List(Of String)()
            Dim acumValorMedidoContrato = New Dictionary(Of String, Double)()

            Dim whereValMedidoContrato = New StringBuilder()
            Dim whereValorSaldoReajustadoContratos = New StringBuilder()
            Dim whereValorTotalCtasPagas = New StringBuilder()
            Dim whereValorTotalCtasApagar = New StringBuilder()

            ' The three counters drive progress events. A logged event fires each time contador
            ' reaches a multiple of factor.
            contador = 0
            iterator = 1
            factor = 0

            For Each dadosContrato In _ContratosValoresMedidos
                Dim key = $"{dadosContrato.Value.empresa}_{dadosContrato.Value.contrato}"

                listaKeysContratos.Add(key)

                valoresMedidosPorContrato(key) = 0.0
                valoresSaldoReajustadoPorContrato(key) = 0.0

                contador += 1

                If consideraParametro Then
                    ' With consideraParametro the queued valorMedido pre-fills the contract's
                    ' entry before the batch query runs.
                    valoresMedidosPorContrato(key) = dadosContrato.Value.valorMedido
                End If

                'Valor medido por contrato
                If whereValMedidoContrato.ToString() <> "" Then
                    whereValMedidoContrato.AppendLine(" OR ")
                End If
                whereValMedidoContrato.AppendLine($"(Empresa_med = {dadosContrato.Value.empresa} AND Contrato_med = {dadosContrato.Value.contrato})")
                ' CInt rounds halves to even. For 30 contracts factor is 3 and events fire at 3,
                ' 6, … 30. For 25 contracts factor is 2. For fewer than 5 contracts factor is 0,
                ' and since contador starts at 1, no event fires.
                factor = CInt(_ContratosValoresMedidos.Count / 10)

                If contador = iterator * factor Then
                    DispararLogEvento(String.Format("Calculando valores do contrato: {0} Empresa: {1} Obra: {2} ", dadosContrato.Value.contrato, dadosContrato.Value.empresa, dadosContrato.Value.obra), contador, _ContratosValoresMedidos.Count)
                    iterator += 1
                End If
                'Saldo reajustado por contrato
                If blnReajuste = True Then
                    If whereValorSaldoReajustadoContratos.ToString() <> "" Then
                        whereValorSaldoReajustadoContratos.AppendLine(" OR ")
                    End If
                    whereValorSaldoReajustadoContratos.AppendLine($"(Empresa_itens = {dadosContrato.Value.empresa} AND Contrato_itens = {dadosContrato.Value.contrato})")

                    'Valor Total de Contas pagas por contrato 
                    key = $"{dadosContrato.Value.empresa}_{dadosContrato.Value.obra}_{dadosContrato.Value.contrato}"
                    listaKeysCtasPagasEApagar.Add(key)
                    valoresTotalContasPagasPorContrato(key) = 0.0
                    valoresTotalContasAPagarPorContrato(key) = 0.0
                    acumValorMedidoContrato.Add(key, 0.0)

                    ' Doubling single quotes keeps an obra code containing an apostrophe inside
                    ' its SQL string literal.
                    Dim obraSql As String = Replace(dadosContrato.Value.obra, "'", "''")

                    If whereValorTotalCtasPagas.ToString() <> "" Then
                        whereValorTotalCtasPagas.AppendLine(" OR ")
                    End If
                    whereValorTotalCtasPagas.AppendLine($"(Empresa_pag = {dadosContrato.Value.empresa} AND ObraProc_Pag = '{obraSql}' AND Contrato_AdCont = {dadosContrato.Value.contrato})")

                    'Valor Total de Contas a pagar por contrato 
                    If whereValorTotalCtasApagar.ToString() <> "" Then
                        whereValorTotalCtasApagar.AppendLine(" OR ")
                    End If
                    whereValorTotalCtasApagar.AppendLine($"(Empresa_proc = {dadosContrato.Value.empresa} AND Obra_proc = '{obraSql}' AND Contrato_AdCont = {dadosContrato.Value.contrato})")
                End If
            Next

            'Processando valor medido por contrato em lote

            If listaKeysContratos.Count > 0 Then

                ' The result dictionaries are only reassigned when at least one contract was
                ' queued. Otherwise they keep whatever they held before.
                valoresMedidosContratos = CalculaValorMedidoMultiplosContratos(blnReajuste, consideraParametro, whereValMedidoContrato, listaKeysContratos)

                'Processando valor Total de contas pagas por contrato em lote
                If blnReajuste = True Then
                    ' The reajusted balance and both payables totals are recomputed only when
                    ' blnReajuste is True. Otherwise those dictionaries keep their earlier
                    ' contents.
                    valoresSaldoReajustadoContratos = CalcularSaldoReajustadoMultiplosContratos(blnReajuste, whereValorSaldoReajustadoContratos, listaKeysContratos)

                    valoresTotalContasPagasPorContratos = CalcularTotalContasPagasMultiplosContratos(whereValorTotalCtasPagas, listaKeysCtasPagasEApagar)

                    'Processando valor Total de contas a pagar por contrato em lote
                    valoresTotalContasAPagarPorContratos = CalcularTotalContasAPagarMultiplosContratos(whereValorTotalCtasApagar, listaKeysCtasPagasEApagar)
                End If
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reads the batch result and returns 0 when the contract was not part of the last batch run.
    ''' </summary>
    Function ObterValorMedidoContrato(empresa As Int16, contrato As Int32) As Double
        Try
            Dim key As String = $"{empresa}_{contrato}"
            If valoresMedidosContratos.ContainsKey(key) Then
                Return valoresMedidosContratos($"{empresa}_{contrato}")
            End If
            Return 0.0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as ObterValorMedidoContrato, against the reajusted balance results.
    ''' </summary>
    Function ObterValorSaldoReajustadoContrato(empresa As Int16, contrato As Int32) As Double
        Try
            Dim key As String = $"{empresa}_{contrato}"
            If valoresSaldoReajustadoContratos.ContainsKey(key) Then
                Return valoresSaldoReajustadoContratos($"{empresa}_{contrato}")
            End If
            Return 0.0
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Keyed by company, obra and contract. The obra must match the unescaped text used when the
    ''' contract was queued.
    ''' </summary>
    Function ObterValorTotalContasPagasPorContrato(empresa As Int16, contrato As Int32, obra As String) As Double
        Try
            Dim key As String = $"{empresa}_{obra}_{contrato}"
            If valoresTotalContasPagasPorContratos.ContainsKey(key) Then
                Return valoresTotalContasPagasPorContratos($"{empresa}_{obra}_{contrato}")
            End If
            Return 0.0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as the paid totals, against the payable totals.
    ''' </summary>
    Function ObterValorTotalContasAPagarPorContrato(empresa As Int16, contrato As Int32, obra As String) As Double
        Try
            Dim key As String = $"{empresa}_{obra}_{contrato}"
            If valoresTotalContasAPagarPorContratos.ContainsKey(key) Then
                Return valoresTotalContasAPagarPorContratos($"{empresa}_{obra}_{contrato}")
            End If
            Return 0.0
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Only the measured-value key is checked. Adding the balance therefore assumes the batch was
    ''' run with blnReajuste True for this contract, since that is what fills
    ''' valoresSaldoReajustadoContratos. Example: measured 1000 plus balance 250 gives 1250.
    ''' </summary>
    Function ObterValorTotalContrato(empresa As Int16, contrato As Int32) As Double
        Try
            Dim key As String = $"{empresa}_{contrato}"

            If valoresMedidosContratos.ContainsKey(key) = True Then
                Return valoresMedidosContratos($"{empresa}_{contrato}") + valoresSaldoReajustadoContratos($"{empresa}_{contrato}")
            End If

            Return 0.0
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
