' Moves a cost amount tied to one proc from an origin ContratoPL key (contract, product, item,
' service, input and PL month) to a destination key, inside every contract that carries that proc.
' It also adjusts the ItensContSi, AdContSi and AdContSiMed rows that depend on that key. Current
' rows are read through Repositorio.FEstoque.LoadSqlRecordset and the UAUObras and UAUAlmox
' helpers. The resulting INSERT, UPDATE and DELETE text is appended to the caller's vetAd list
' rather than executed here. Order in that list matters, because several later statements assume
' rows that earlier queued inserts create. Only updates to the #ItensContSi temp table for the
' FRMANALISEFIN form run at once, and an instance field makes the final AdContSi insert for a
' given destination key happen once per instance.
Imports Talledex.UAU.Comp.MetodosGerais

Namespace MobileIntegration.AplicacaoMaterial.Utilitarios
    ''' <summary>
    ''' The only state kept between calls is strChaveAc. The once-only rule for the final AdContSi
    ''' insert therefore spans every call made on one instance and starts over with a new instance.
    ''' </summary>
    Public Class TransferenciaCusto

#Region " Class Fields "
        ''' <summary>
        ''' Pipe-separated keys of the AdContSi inserts this instance has queued at the end of the
        ''' method. Each key joins destination item, product, contract, service, input, PL month,
        ''' contract code, advance number, contract item and proc input with hyphens. An InStr
        ''' lookup against it turns a repeated key into an UPDATE of Preco_AdSi.
        ''' </summary>
        Private strChaveAc As String = ""
#End Region

        ''' <summary>
        ''' Returns True on every path that doesn't throw, including the early exits, so the real
        ''' result is what gets appended to vetAd. dblValorTransf is the amount still to move and
        ''' dblQtdTransf the amount moved per contract item. vetAd is created when it is Nothing,
        ''' and statements already in vetAd or VetAdBkp are checked so the same INSERT is not queued
        ''' twice.
        ''' </summary>
        Public Function TransfCustoProcMedicaoEAdiant(lngEmpresa As Long,
                                                      strObra As String,
                                                      lngProc As Long,
                                                      strInsumoProc As String,
                                                      lngContratoOr As String,
                                                      lngProdOr As String,
                                                      strItemPlOr As String,
                                                      strCompOr As String,
                                                      strInsumoPLOr As String,
                                                      strPLMesOr As String,
                                                      dblQtdTransf As Double,
                                                      dblValorTransf As Double,
                                                      bytG1G2SiAprovada As Byte,
                                                      bytG1G2SiPend As Byte,
                                                      lngContratoDest As Long,
                                                      lngProdDest As String,
                                                      strItemPlDest As String,
                                                      strInsumoPLDest As String,
                                                      strCompDest As String,
                                                      strPLMesDest As String,
                                                      usuario As String,
                                                      Optional lngContrato As Long = 0,
                                                      Optional intItemCont As Integer = 0,
                                                      Optional ByRef vetAd As ArrayList = Nothing,
                                                      Optional dblVlrOr As Double = 0,
                                                      Optional VetAdBkp As ArrayList = Nothing,
                                                      Optional strForm As String = "") As Boolean

            Try
                'Os códigos entram entre aspas em todo SQL montado aqui e no UAUObras que os recebe: as aspas são dobradas uma vez aqui (o RetornaSQLContratoVincPorItemIncos, que as dobra ele mesmo, recebe os códigos como vieram); os números que chegam como texto são lidos como números
                strObra = Replace(strObra, "'", "''") : strInsumoProc = Replace(strInsumoProc, "'", "''") : usuario = Replace(usuario, "'", "''")
                strItemPlOr = Replace(strItemPlOr, "'", "''") : strCompOr = Replace(strCompOr, "'", "''") : strInsumoPLOr = Replace(strInsumoPLOr, "'", "''")
                strItemPlDest = Replace(strItemPlDest, "'", "''") : strCompDest = Replace(strCompDest, "'", "''") : strInsumoPLDest = Replace(strInsumoPLDest, "'", "''")
                ' lngContratoOr, lngProdOr and lngProdDest are String parameters, so CLng
                ' normalises their text and stores it back, for example " 007" becomes "7". Text
                ' that is not a number throws here, before any SQL is built.
                lngContratoOr = CLng(lngContratoOr) : lngProdOr = CLng(lngProdOr) : lngProdDest = CLng(lngProdDest)

                Dim rs As UAUADODB.Recordset
                Dim rsAdSI As UAUADODB.Recordset
                Dim rsItensContrato As UAUADODB.Recordset
                Dim rsMed As UAUADODB.Recordset

                Dim strSelect As String
                Dim sqlInsContSi As String
                Dim WherePL As String
                Dim WhereContSI As String
                ' Pattern used to round to two decimals by formatting a value and converting the
                ' text back, for example 10.456 becomes 10.46.
                Dim strFormatoNumerico As String = "###,###,###,###,##0.00"
                ' vetAdSi holds {contract item, service} pairs for the current contract, and
                ' vetItens holds the contract codes still to process.
                Dim vetAdSi As New ArrayList
                ' k is a loop counter and also serves as a marker into vetAd during the advance
                ' handling.
                Dim i As Long, j As Long, k As Long
                Dim blnContSim As Boolean
                ' blnT stays True while no statement with the same INSERT prefix is queued; it is
                ' reused for the ContratoPL insert and the ItensContSi insert.
                Dim blnT As Boolean
                ' dblValorizado carries the part of a quantity not covered by an advance over to
                ' the next contract item.
                Dim dblValorizado As Double
                Dim dblValSI As Double
                Dim vetItens As New ArrayList
                ' strNumsAdps accumulates consumed Num_AdSi values as "5, 7, ". It is never reset
                ' per contract, so a row used once stays excluded for the rest of the call.
                Dim strNumsAdps As String = ""
                Dim rsAdMed As UAUADODB.Recordset
                ' lngNumAd is the advance found for the current item; 0 skips all AdContSi and
                ' AdContSiMed moves.
                Dim lngNumAd As Long
                Dim blnPrim As Boolean = True

                Dim dblValorRestante As Double
                Dim strWhereAdSi As String
                Dim strWhereAdSiMed As String
                Dim strWherePL As String
                Dim strWhereContSI As String
                Dim strInsert As String
                Dim strAux As String
                Dim dblNovoValor As Double
                Dim decNovoValor As Decimal

                ' One repository object serves every read and the direct temp-table updates; every
                ' other change only goes into vetAd.
                Dim objFEstoque As New Repositorio.FEstoque

                ' Empty recordsets with ContratoPl's columns (1 = 0 returns no rows), so rsAdMed
                ' and rsMed are objects from the start. rsAdMed is handed to
                ' BuscaDadosContratoAdiant and its Preco_AdSi is read right after that call.
                rsAdMed = objFEstoque.LoadSqlRecordset("SELECT * FROM ContratoPl WHERE 1 = 0", Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                rsMed = objFEstoque.LoadSqlRecordset("SELECT * FROM ContratoPl WHERE 1 = 0", Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                ' When a specific contract is given and the obra has no ContratoPl rows for it,
                ' the call ends with True and adds nothing to vetAd.
                If lngContrato > 0 Then
                    strSelect = String.Format("SELECT * FROM ContratoPl cp WHERE cp.Empresa_ContPl = {0}
                                AND cp.CodCont_ContPl = {1}
                                AND cp.Obra_ContPl = '{2}'", lngEmpresa, lngContrato, strObra)

                    rs = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                    If rs.EOF Then
                        TransfCustoProcMedicaoEAdiant = True
                        Exit Function
                    End If
                End If

                ' Resets the running values. From here on, dblValorizado and strNumsAdps carry
                ' over across all contracts and items of this call.
                dblValorizado = 0
                lngNumAd = 0
                blnPrim = True
                strNumsAdps = ""

                'busca Todos os contratos que possuem o proc vinc
                UAUObras.VerificaProcAdContrato(CInt(lngEmpresa), strObra, CInt(lngProc), False, "", vetItens)

                ' When no contract carries the proc, the method falls back to the contract passed
                ' in (0 when omitted) and clears blnPrim. That switches off the advance handling
                ' and narrows the item lookup to the proc input.
                If vetItens.Count = 0 Then
                    vetItens.Add(lngContrato)
                    blnPrim = False
                Else
                    ' Iterates over a copy because vetItens loses entries inside the loop. A
                    ' contract is kept only if it has ContratoPL rows and an AdContSI row for the
                    ' same proc, proc input and full origin key, including the PL month formatted
                    ' by FormatarDataBD. Otherwise it is removed.
                    For Each s As Object In New ArrayList(vetItens)
                        strSelect = "SELECT * FROM ContratoPL" &
                                    " WHERE Empresa_ContPL = " & lngEmpresa & " AND CodCont_ContPL = " & s

                        rs = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                        If Not rs.EOF Then
                            'ver se existem si nesse contrato
                            strSelect = "select * from AdContSI" &
                                        " WHERE Empresa_AdSi = " & lngEmpresa & " AND Obra_AdSi = '" & strObra & "' AND NumContrato_AdSi = " & s &
                                        " /*AND NumAd_AdSi =  & lngNumAd*/ AND NumProc_AdSi = " & Trim(lngProc) &
                                        " AND InsumoProc_AdSi = '" & Trim(strInsumoProc) & "' AND Item_AdSi = '" & Trim(strItemPlOr) &
                                        "' AND Prod_AdSi = " & Trim(lngProdOr) & " AND Contrato_AdSi = " & Trim(lngContratoOr) &
                                        " AND Comp_AdSi = '" & strCompOr & "'" &
                                        " AND InsumoPL_AdSi = '" & strInsumoPLOr & "'" &
                                        " AND PLMes_AdSi = " & FormatarDataBD(CDate(strPLMesOr), False)

                            rsAdSI = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                            If rsAdSI.EOF Then
                                'se não existir tira o proc da coleção que a função retorna
                                If vetItens.Count > 0 Then
                                    vetItens.Remove(s)
                                Else
                                    vetItens.Clear()
                                End If
                            End If
                        Else
                            If vetItens.Count > 0 Then
                                vetItens.Remove(s)
                            Else
                                vetItens.Clear()
                            End If
                        End If

                    Next
                End If

                ' One pass per remaining contract. lngNumAd, vetAdSi and blnContSim restart for
                ' each contract, while the amounts keep falling across contracts.
                For i = 0 To vetItens.Count - 1

                    lngNumAd = 0
                    vetAdSi.Clear()
                    blnContSim = False

                    ' dblValorTransf drops by dblQtdTransf after each item at the bottom of the
                    ' inner loop. Once it reaches zero or below, nothing is left and the call ends
                    ' with True.
                    If dblValorTransf <= 0 Then
                        TransfCustoProcMedicaoEAdiant = True
                        Exit Function
                    End If

                    ' When bytG1G2SiPend is 2, the quantity is replaced by the value, rounded to
                    ' two decimals through the format pattern and the implicit conversion back to
                    ' Double.
                    If bytG1G2SiPend = 2 Then
                        dblQtdTransf = Format(dblValorTransf, strFormatoNumerico)
                    End If

                    ' Filters for the origin (WherePL) and destination (WhereContSI) ContratoPL
                    ' rows of the current contract. Each one is reused by several updates and
                    ' deletes queued below.
                    WherePL = " WHERE Empresa_ContPL = " & lngEmpresa & " AND CodCont_ContPL = " & vetItens(i) &
                                " AND Contrato_ContPL = " & lngContratoOr & " AND Produto_ContPL = " & lngProdOr &
                                " AND Item_ContPL = '" & strItemPlOr & "'" &
                                " AND Serv_ContPL = '" & strCompOr & "'" &
                                " AND Ins_ContPL = '" & strInsumoPLOr & "'"

                    WhereContSI = " WHERE Empresa_ContPL = " & lngEmpresa & " AND CodCont_ContPL = " & vetItens(i) &
                                " AND Contrato_ContPL = " & lngContratoDest & " AND Produto_ContPL = " & lngProdDest &
                                " AND Item_ContPL = '" & strItemPlDest & "'" &
                                " AND Ins_ContPL = '" & strInsumoPLDest & "'" &
                                " AND Serv_ContPL = '" & strCompDest & "'"

                    ' rsAdSI now holds the destination ContratoPL row, if there is one. Its EOF
                    ' later decides between inserting and updating the destination, and its
                    ' ValorVinc and ValorAprov feed the linked amount.
                    strSelect = "SELECT * FROM ContratoPL" & WhereContSI

                    rsAdSI = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                    'Se tiver a Si correspondente
                    strSelect = "SELECT * FROM ItensContrato " &
                                " INNER JOIN ItensContSi " &
                                "    ON ItensContSi.Empresa_ItSi = ItensContrato.Empresa_Itens " &
                                "    AND ItensContSi.Contrato_ItSi = ItensContrato.Contrato_Itens " &
                                "    AND ItensContSi.Item_ItSi = ItensContrato.Item_itens " &
                                " WHERE Empresa_itens = " & lngEmpresa &
                                "    AND Contrato_itens = " & vetItens(i) &
                                "    AND Obra_itSi = '" & strObra & "'"

                    'classifica no proc vinc 
                    If Not blnPrim Then
                        ' Without the proc link, only items whose Serv_itens equals the proc input
                        ' count as having an SI.
                        strSelect = strSelect & "    AND Serv_itens = '" & strInsumoProc & "'"
                    End If

                    rsItensContrato = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                    'Existe Si vinculada??
                    If Not rsItensContrato.EOF Then

                        ' Any row means the contract has ItensContSi entries in this obra.
                        ' blnContSim then turns on the SI bookkeeping and the linked-amount
                        ' calculation below.
                        blnContSim = True
                        'lista de itens e insumos dos popups
                        If blnPrim Then

                            ' For the FRMANALISEFIN form, the pairs come from the session temp
                            ' table #ItensContSi, which this method also keeps in step further
                            ' down. Only rows with a positive Total_Itsi are taken, largest first.
                            If strForm = "FRMANALISEFIN" Then
                                strSelect = "SELECT ItemCont_AdSi, Serv_itens " &
                                    "  FROM #ItensContSi " &
                                    " WHERE Total_Itsi       > 0 " &
                                    "   AND Empresa_AdSi     = " & lngEmpresa &
                                    "   AND Obra_AdSi        = '" & strObra & "'" &
                                    "   AND NumContrato_AdSi = " & vetItens(i) &
                                    "   AND NumProc_AdSi     = " & lngProc &
                                    "   AND InsumoProc_AdSi  = '" & strInsumoProc & "'" &
                                    "   AND Item_AdSi        = '" & strItemPlOr & "'" &
                                    "   AND Prod_AdSi        = " & lngProdOr &
                                    "   AND Contrato_AdSi    = " & lngContratoOr &
                                    "   AND Comp_AdSi        = '" & strCompOr & "'" &
                                    "   AND InsumoPL_AdSi    = '" & strInsumoPLOr & "'" &
                                    "   AND PLMes_AdSi       = " & FormatarDataBD(CDate(strPLMesOr), False) &
                                    " ORDER by Total_Itsi desc"

                            Else


                                ' Otherwise the pairs come from this proc's AdContSi rows for the
                                ' origin key. They are joined to the matching ItensContSi and
                                ' ItensContrato rows, which yields each linked contract item
                                ' together with its service.
                                strSelect = "select acs.ItemCont_AdSi, ic.Serv_itens from AdcontSi acs " &
                                            "INNER JOIN ItensContSi ics " &
                                            "      ON  ics.Empresa_ItSi = acs.Empresa_AdSi  " &
                                            "  AND ics.Contrato_ItSi = acs.NumContrato_AdSi " &
                                            "     AND ics.Item_ItSi = acs.ItemCont_AdSi " &
                                            "    AND ics.Obra_ItSi = acs.Obra_AdSi  " &
                                            "      AND ics.Ins_ItSi = acs.InsumoPL_AdSi " &
                                            "     AND ics.Serv_ItSi = acs.Comp_AdSi  " &
                                            "     AND ics.ItemPl_ItSi = acs.Item_AdSi  " &
                                            "     AND ics.Produto_ItSi = acs.Prod_AdSi  " &
                                            "     AND ics.ContratoPl_ItSi = acs.Contrato_AdSi" &
                                            " INNER JOIN ItensContrato ic" &
                                            " ON ic.Empresa_itens = ics.Empresa_ItSi" &
                                            " AND ic.Contrato_itens = ics.Contrato_ItSi" &
                                            " AND ic.Item_itens = ics.Item_ItSi" &
                                            " WHERE Empresa_AdSi = " & lngEmpresa & " AND Obra_AdSi = '" & strObra & "' AND NumContrato_AdSi = " & vetItens(i) & " AND NumProc_AdSi = " & lngProc &
                                             " AND InsumoProc_AdSi = '" & strInsumoProc & "'" &
                                             " AND Item_AdSi = '" & strItemPlOr & "'" &
                                             " AND Prod_AdSi = " & lngProdOr & " AND Contrato_AdSi = " & lngContratoOr &
                                             " AND Comp_AdSi = '" & strCompOr & "'" &
                                             " AND InsumoPL_AdSi = '" & strInsumoPLOr & "'" &
                                             " AND PLMes_AdSi = " & FormatarDataBD(CDate(strPLMesOr), False)

                            End If

                            rsItensContrato = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                            While Not rsItensContrato.EOF
                                ' Index 0 of each pair is used as the contract item in the filters
                                ' and inserts below, and index 1 as the medição input in the
                                ' AdContSiMed filters.
                                vetAdSi.Add(New Object() {rsItensContrato.Fields("ItemCont_AdSI").Value, rsItensContrato.Fields("Serv_itens").Value})
                                rsItensContrato.MoveNext()
                            End While

                        Else

                            ' Without the proc link, a single contract item is taken: the item of
                            ' this contract and obra whose service is the proc input. It is
                            ' restricted to intItemCont when one was given.
                            strSelect = "SELECT ItensContrato.Item_itens " &
                                " FROM Contratos " &
                                " INNER JOIN ItensContrato " &
                                "    ON Contratos.Empresa_cont = ItensContrato.Empresa_itens " &
                                "    AND Contratos.Cod_cont = ItensContrato.Contrato_itens " &
                                " WHERE Contratos.Empresa_cont = " & lngEmpresa &
                                "    AND Contratos.Cod_cont = " & vetItens(i) &
                                "    AND Contratos.Obra_cont = '" & strObra & "'" &
                                "    AND ItensContrato.Serv_itens = '" & strInsumoProc & "'"

                            If intItemCont > 0 Then
                                strSelect = strSelect & "    AND Item_itens = " & intItemCont
                            End If

                            rsItensContrato = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                            ' Only the first row is read. intItemCont is overwritten, so the item
                            ' found for one contract becomes the filter for the next. An empty
                            ' result makes this field read throw, and the Catch passes the
                            ' exception on.
                            intItemCont = rsItensContrato.Fields("Item_itens").Value

                            vetAdSi.Add(New Object() {intItemCont, strInsumoProc})
                        End If
                    End If

                    ' Guarantees at least one pair, so the inner loop runs at least once per
                    ' contract. The pair uses intItemCont (possibly 0) and the proc input.
                    If vetAdSi.Count = 0 Then
                        vetAdSi.Add(New Object() {intItemCont, strInsumoProc})
                    End If

                    ' One pass per contract item; each pass moves dblQtdTransf for that item and
                    ' queues its statements.
                    For j = 0 To vetAdSi.Count - 1

                        ' Stops once neither the remaining value nor the amount carried over from
                        ' a split is positive.
                        If dblValorTransf + dblValorizado <= 0 Then
                            TransfCustoProcMedicaoEAdiant = True
                            Exit Function
                        End If

                        ' Advance handling applies only when the contracts came from the proc
                        ' link.
                        If blnPrim Then

                            ' A split on the previous item left dblValorizado as the part its
                            ' advance did not cover, and that part becomes this item's quantity.
                            If dblValorizado > 0 Then
                                dblQtdTransf = dblValorizado
                            End If

                            'Novo insumo
                            UAUObras.BuscaDadosContratoAdiant(lngEmpresa, strObra, lngProc, rsAdMed, strInsumoPLOr, strItemPlOr, CLng(lngProdOr), CLng(lngContratoOr), strCompOr, strPLMesOr, strInsumoProc, 0, 0)

                            ' A zero Preco_AdSi after BuscaDadosContratoAdiant means no price came
                            ' from the AD/SI link, so the advance value is computed from the
                            ' process and its payments.
                            If rsAdMed.Fields("Preco_AdSi").Value = 0 Then
                                'verifica apenas o adiantamento

                                strSelect = "      SELECT DISTINCT Num_AdCont " &
                                                      ", ( " &
                                                        "(COALESCE((SELECT CAST(SUM(((CAST(ValorParc_Proc AS NUMERIC(18,2)) + CAST(AcrescParc_Proc AS NUMERIC(18,2))) - CAST(DescParc_Proc AS NUMERIC(18,2)))) AS NUMERIC(18,2)) AS Valor " &
                                                           "FROM Parc_Proc " &
                                                            "WHERE Empresa_Proc = Empresa_AdCont " &
                                                            "AND Obra_Proc = Obra_AdCont " &
                                                            "AND Num_Proc = NumProc_AdCont),0) ) + " &
                                                        "(COALESCE((SELECT SUM(CAST(ValorProc_Pag AS NUMERIC(18,2))) AS Valor " &
                                                            "FROM ContasPagas " &
                                                            "WHERE Empresa_Pag = Empresa_AdCont " &
                                                            "AND ObraProc_Pag = Obra_AdCont " &
                                                            "AND Status_Pag = 1 " &
                                                            "AND NumProc_Pag = NumProc_AdCont),0) ) " &
                                                      ") * (Valor_AdCont/100) as Preco_AdSi " &
                                                       " FROM AdiantamentoContrato AD " &
                                      "      WHERE Empresa_AdCont = " & lngEmpresa & " " &
                                      "        AND Contrato_AdCont = " & vetItens(i) &
                                      "         AND AD.Obra_AdCont = '" & strObra & "'" &
                                      "         AND AD.NumProc_AdCont = " & lngProc

                                ' The query prices the advance as (sum of parcel value plus
                                ' additions minus discounts, plus amounts paid with Status_Pag 1)
                                ' times Valor_AdCont/100. For example, parcels of 1000, payments
                                ' of 200 and Valor_AdCont 10 give 120.
                                rsAdMed = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                                If Not rsAdMed.EOF Then
                                    ' Ends the call when the origin value left after this quantity
                                    ' still covers the advance. For example, dblVlrOr 300,
                                    ' quantity 80 and price 120 give 220 >= 120.
                                    If dblVlrOr - dblQtdTransf >= rsAdMed.Fields("Preco_AdSi").Value Then
                                        TransfCustoProcMedicaoEAdiant = True
                                        Exit Function
                                    Else
                                        ' Otherwise the advance price is consumed. With quantity
                                        ' 80 and price 120, dblValorizado is -40 and is clamped to
                                        ' 0, dblValorTransf and dblVlrOr each drop by 120 with a
                                        ' floor of 0, and the quantity becomes 0 for this item.
                                        dblValorizado = dblQtdTransf - rsAdMed.Fields("Preco_AdSi").Value

                                        If dblValorizado < 0 Then
                                            dblValorizado = 0
                                        End If

                                        dblValorTransf = dblValorTransf - rsAdMed.Fields("Preco_AdSi").Value

                                        If dblValorTransf < 0 Then
                                            dblValorTransf = 0
                                        End If

                                        dblQtdTransf = 0

                                        dblVlrOr = dblVlrOr - rsAdMed.Fields("Preco_AdSi").Value

                                        If dblVlrOr < 0 Then
                                            dblVlrOr = 0
                                        End If

                                        dblValorRestante = 0
                                    End If
                                End If
                            Else

                                'Se tiver adiantamento vinculado a que ta sendo transf entao pula
                                If Not rsAdMed.EOF AndAlso dblVlrOr - dblQtdTransf >= rsAdMed.Fields("Preco_AdSi").Value Then
                                    ' Same early exit as in the computed branch, but using the
                                    ' price BuscaDadosContratoAdiant left in rsAdMed.
                                    TransfCustoProcMedicaoEAdiant = True
                                    Exit Function
                                End If


                                'Verificar se uma das SIs transf ja estah vinculada a um AD, nesse caso, ir para o proximo item
                                strSelect = " SELECT Num_AdCont, " &
                                            " sum(Preco_AdSi) Preco_AdSi, Num_AdSi " &
                                            " FROM " &
                                            "   AdiantamentoContrato ac" &
                                            " INNER JOIN AdContSi acs" &
                                            " ON acs.Empresa_AdSi = ac.Empresa_AdCont AND acs.NumContrato_AdSi = ac.Contrato_AdCont " &
                                            " AND acs.NumAd_AdSi = ac.Num_AdCont" &
                                            " WHERE " &
                                            " ac.Empresa_AdCont = " & lngEmpresa &
                                            "       AND ac.Contrato_AdCont = " & vetItens(i) &
                                            "       AND ac.Obra_AdCont = '" & strObra & "'" &
                                            "       AND acs.NumProc_AdSi  =  " & lngProc &
                                            "       AND InsumoProc_AdSi = '" & strInsumoProc & "'" &
                                            "       AND Item_AdSi = '" & strItemPlOr & "'" &
                                            "       AND Prod_AdSi = " & lngProdOr &
                                            "       AND Contrato_AdSi = " & lngContratoOr &
                                            "       AND Comp_AdSi = '" & strCompOr & "'" &
                                            "       AND InsumoPL_AdSi = '" & strInsumoPLOr & "'" &
                                            "       AND PLMes_AdSi = " & FormatarDataBD(CDate(strPLMesOr), False)

                                ' Limits the advance lookup to the pair's contract item when it
                                ' has one; item 0 leaves all items in.
                                If vetAdSi(j)(0) > 0 Then
                                    strSelect = strSelect & "       AND acs.ItemCont_AdSi =  " & vetAdSi(j)(0)
                                End If

                                ' Excludes AdContSi rows already consumed earlier in this call.
                                ' The list ends with a comma, so a trailing 0 closes it: "5, 7, "
                                ' gives not in ( 5, 7, 0).
                                If strNumsAdps <> "" Then
                                    strSelect = strSelect & " and Num_AdSi not in ( " & strNumsAdps & "0)"
                                End If

                                ' Grouping per advance and SI row, then ordering by Num_AdCont,
                                ' puts the lowest-numbered unused advance in the first row.
                                strSelect = strSelect & " Group by Num_AdCont,Num_AdSi "
                                strSelect = strSelect & " order by Num_AdCont"

                                rsAdMed = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                            End If

                            ' The first row fixes lngNumAd, which enables the AdContSi and
                            ' AdContSiMed moves further down. Its Num_AdSi joins the exclusion
                            ' list, so the next item picks a different row.
                            If Not rsAdMed.EOF Then
                                strNumsAdps = strNumsAdps & rsAdMed.Fields("Num_AdSi").Value & ", "
                                lngNumAd = rsAdMed.Fields("Num_AdCont").Value

                                ' When the price covers the quantity, the whole quantity sits
                                ' under that advance and nothing carries over.
                                If rsAdMed.Fields("Preco_AdSi").Value >= dblQtdTransf Then
                                    'Todo o valor transf ja estah vinculado a um AD
                                    dblValorizado = 0
                                Else
                                    'Parte do valor transf ja estah vinculado a um AD, sendo necessário transf o valor do AD e SI vinc item e 
                                    dblValorizado = dblQtdTransf - rsAdMed.Fields("Preco_AdSi").Value
                                    ' Split case: quantity 150 against price 100 moves 100 now,
                                    ' carries 50 to the next item through dblValorizado, and
                                    ' lowers dblVlrOr by 100.
                                    dblQtdTransf = rsAdMed.Fields("Preco_AdSi").Value

                                    'decrementar, pois o valor que ja estah vinculado a um AD nao eh mais dev. para o cliente
                                    dblVlrOr = dblVlrOr - rsAdMed.Fields("Preco_AdSi").Value
                                End If
                            End If

                        End If

                        blnT = True

                        ' When the destination ContratoPL row is missing, the INSERT is built
                        ' without its two values, so the prefix can be matched against statements
                        ' already queued.
                        If rsAdSI.EOF Then
                            sqlInsContSi = "INSERT INTO ContratoPL(Empresa_ContPL, Obra_ContPL, CodCont_ContPL, Contrato_ContPL, " &
                                    "Produto_ContPL, Item_ContPL, Ins_ContPL, Serv_ContPL, ValorVinc_ContPL, ValorAprov_ContPL) " &
                                 "VALUES(" & lngEmpresa & ",'" & strObra & "', " & vetItens(i) & ", " &
                                 lngContratoDest & ", " & lngProdDest &
                                 ", '" & strItemPlDest & "'" &
                                 ", '" & strInsumoPLDest & "'" &
                                 ", '" & strCompDest & "'"

                            ' vetAd is ByRef, so a list created here goes back to the caller.
                            If vetAd Is Nothing Then
                                vetAd = New ArrayList
                            End If

                            'verifica se há insert no vetAd para nao duplicar
                            For k = 0 To vetAd.Count - 1
                                ' InStr = 1 means a queued statement starts with this exact
                                ' prefix, ignoring case, whatever amount follows. A second
                                ' transfer to the same destination in one batch therefore doesn't
                                ' insert the row twice.
                                If InStr(UCase(vetAd(k)), UCase(sqlInsContSi)) = 1 Then
                                    blnT = False
                                    Exit For
                                End If
                            Next

                            'verifica se há insert no vetAd para nao duplicar
                            If blnT AndAlso Not VetAdBkp Is Nothing Then
                                For k = 0 To VetAdBkp.Count - 1
                                    ' VetAdBkp is checked the same way, so a destination whose
                                    ' insert sits in that list is not inserted again.
                                    If InStr(UCase(VetAdBkp(k)), UCase(sqlInsContSi)) = 1 Then
                                        blnT = False
                                        Exit For
                                    End If
                                Next
                            End If

                        End If

                        ' A new destination row is queued only when no matching insert exists and
                        ' the quantity is positive. A zero quantity queues nothing here.
                        If rsAdSI.EOF And blnT Then

                            If dblQtdTransf > 0 Then


                                ' The destination gets the quantity as both its linked and its
                                ' approved value. Str writes a period as decimal separator
                                ' whatever the culture.
                                sqlInsContSi = sqlInsContSi & ", " & Str(dblQtdTransf) & ", " & Str(dblQtdTransf) & ")"
                                vetAd.Add(sqlInsContSi)

                                ' The origin row loses the same amount from both values, keeping
                                ' the total across the two keys unchanged.
                                sqlInsContSi = "UPDATE ContratoPL SET ValorVinc_ContPL = ValorVinc_ContPL - " & Str(dblQtdTransf) &
                                                " , ValorAprov_ContPL = ValorAprov_ContPL - " & Str(dblQtdTransf) & WherePL
                                vetAd.Add(sqlInsContSi)

                                decNovoValor = Dec(dblQtdTransf)

                            End If
                        Else

                            ' The destination row exists, or its insert is already queued. This
                            ' branch works out how much of the quantity also counts as linked
                            ' value (decNovoValor); the approved value always moves by the full
                            ' quantity.
                            If blnContSim Then
                                'pegar pra vincular tudo ou parte
                                strSelect = " SELECT * FROM ( " & vbNewLine

                                ' The query from RetornaSQLContratoVincPorItemIncos is wrapped as
                                ' a derived table and sorted, so the row read below is the first
                                ' in company, obra, contract and item order.
                                strSelect = strSelect & UAUAlmox.RetornaSQLContratoVincPorItemIncos(lngEmpresa, Replace(strObra, "''", "'"), CLng(vetItens(i)), "", False, True, CLng(vetAdSi(j)(0)), Replace(strInsumoPLDest, "''", "'"), Replace(strCompDest, "''", "'"), Replace(strItemPlDest, "''", "'"), CLng(lngProdDest), lngContratoDest) & vbNewLine

                                strSelect = strSelect & " ) Tabela " & vbNewLine
                                strSelect = strSelect & " ORDER BY Empresa_itsi, Obra_itsi, Contrato_itsi, Item_itsi "

                                rsItensContrato = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                                If Not rsItensContrato.EOF Then
                                    ' Only the part of the quantity not covered by the item's free
                                    ' linked value counts. For example, quantity 100,
                                    ' ValorVincItem 300 and TotalSIsApMaisAdContSI 250 give 100 -
                                    ' 50 = 50.
                                    decNovoValor = Dec(CDbl(dblQtdTransf - Dec(rsItensContrato.Fields("ValorVincItem").Value - Dec(rsItensContrato.Fields("TotalSIsApMaisAdContSI").Value))))
                                Else
                                    ' When that query returns no row, the whole quantity counts as
                                    ' linked.
                                    decNovoValor = Dec(Dec(dblQtdTransf))
                                End If

                            ElseIf Not rsAdSI.EOF Then
                                ' Without SIs, the destination row's own gap is used: quantity 100
                                ' with ValorVinc 500 and ValorAprov 480 gives 80.
                                decNovoValor = CDec(dblQtdTransf - (rsAdSI.Fields("ValorVinc_ContPL").Value - rsAdSI.Fields("ValorAprov_ContPL").Value))
                            Else
                                decNovoValor = Dec(dblQtdTransf)
                            End If

                            ' Rounds to two decimals by formatting and converting back to Decimal.
                            decNovoValor = Format(decNovoValor, strFormatoNumerico)

                            ' Positive: the destination gains decNovoValor as linked value and the
                            ' full quantity as approved value, and the origin loses the same
                            ' amounts. With 50 and 100, the destination gets +50 linked and +100
                            ' approved.
                            If Dec(decNovoValor) > Dec(0) Then

                                sqlInsContSi = "UPDATE ContratoPL SET ValorVinc_ContPL = ValorVinc_ContPL + " & Str(decNovoValor) &
                                                " , ValorAprov_ContPL = ValorAprov_ContPL + " & Str(dblQtdTransf) & WhereContSI

                                vetAd.Add(sqlInsContSi)

                                sqlInsContSi = "UPDATE ContratoPL SET ValorVinc_ContPL = ValorVinc_ContPL - " & Str(decNovoValor) &
                                                " , ValorAprov_ContPL = ValorAprov_ContPL - " & Str(dblQtdTransf) & WherePL

                                vetAd.Add(sqlInsContSi)

                            Else

                                'Neste caso (Contrato_ItSi negativo) o valor vinculado não é decrementado.
                                strAux = "UPDATE ContratoPL SET"

                                ' Zero or negative: only the approved values move by the quantity,
                                ' and the linked values of both rows stay as they are.
                                sqlInsContSi = strAux & " ValorAprov_ContPL = ValorAprov_ContPL + " & Str(dblQtdTransf) & WhereContSI
                                vetAd.Add(sqlInsContSi)

                                sqlInsContSi = strAux & " ValorAprov_ContPL = ValorAprov_ContPL - " & Str(dblQtdTransf) & WherePL
                                vetAd.Add(sqlInsContSi)


                            End If


                        End If


                        ' SI bookkeeping for contracts that have ItensContSi rows. The quantity
                        ' comes off the origin SI of this item and is added to the destination SI,
                        ' which is created when needed. Finally every percentage of the contract
                        ' is recomputed.
                        If blnContSim Then

                            sqlInsContSi = " UPDATE ItensContSi SET Total_ItSi = Total_ItSi - " & Str(Dec(dblQtdTransf)) &
                                    " FROM ItensContSi " &
                                    " WHERE Empresa_itsi = " & lngEmpresa &
                                    "    AND Contrato_ItSi = " & vetItens(i) &
                                    "    AND Obra_ItSi = '" & strObra & "' AND Item_ItSi = " & vetAdSi(j)(0) &
                                    "    AND ItemPL_ItSi = '" & strItemPlOr & "'" &
                                    "    AND Produto_ItSi =" & lngProdOr &
                                    "    AND ContratoPL_ItSi = " & lngContratoOr &
                                    "    AND Serv_ItSi = '" & strCompOr & "'" &
                                    "    AND Ins_ItSi = '" & strInsumoPLOr & "'"
                            vetAd.Add(sqlInsContSi)

                            ' #ItensContSi is changed at once rather than queued, so the pairs
                            ' read from it for the next contract already reflect this item.
                            If strForm = "FRMANALISEFIN" Then
                                strSelect = "UPDATE #ItensContSi set Total_itsi = Total_itsi - " & Str(Dec(dblQtdTransf)) & " where ItemCont_AdSI = " & vetAdSi(j)(0)
                                objFEstoque.ExecuteSql(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                            End If

                            'Verificar se existe o contrato pl destino. se não existir, inserir, senão incrementar
                            strSelect = "SELECT Empresa_ItSi " &
                                        " FROM ItensContSi" &
                                        " WHERE Empresa_ItSi = " & lngEmpresa &
                                        "     AND Contrato_ItSi = " & vetItens(i) &
                                        "     AND Item_ItSi = " & vetAdSi(j)(0) &
                                        "     AND Obra_ItSi = '" & strObra & "'" &
                                        "     AND Ins_ItSi = '" & strInsumoPLDest & "'" &
                                        "     AND Serv_ItSi = '" & strCompDest & "'" &
                                        "     AND ItemPL_ItSi = '" & strItemPlDest & "'" &
                                        "     AND Produto_ItSi = " & lngProdDest &
                                        "     AND ContratoPl_ItSi = " & lngContratoDest

                            ' Looks for the destination SI row of this contract item.
                            rsItensContrato = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                            blnT = True

                            If rsItensContrato.EOF Then

                                ' The prefix leaves out Porc and Total, so a queued insert for the
                                ' same key is detected whatever its amounts.
                                sqlInsContSi = "INSERT INTO ItensContSi(Empresa_ItSi, Contrato_ItSi, Item_ItSi, Obra_ItSi, " &
                                               "Ins_ItSi, Serv_ItSi, ItemPL_ItSi, Produto_ItSi, ContratoPl_ItSi, Porc_ItSi, Total_ItSi) " &
                                             "VALUES(" & lngEmpresa & ", " & vetItens(i) & ", " & vetAdSi(j)(0) & ", '" & strObra &
                                               "', '" & strInsumoPLDest & "'" &
                                               ", '" & strCompDest & "'" &
                                               ", '" & strItemPlDest & "'" &
                                               ", " & lngProdDest &
                                               ", " & lngContratoDest

                                For k = 0 To vetAd.Count - 1
                                    If InStr(UCase(vetAd(k)), UCase(sqlInsContSi)) = 1 Then
                                        blnT = False
                                        Exit For
                                    End If
                                Next

                                'verifica se há insert no vetAd para nao duplicar
                                If blnT AndAlso Not VetAdBkp Is Nothing Then
                                    For k = 0 To VetAdBkp.Count - 1
                                        If InStr(UCase(VetAdBkp(k)), UCase(sqlInsContSi)) = 1 Then
                                            blnT = False
                                            Exit For
                                        End If
                                    Next
                                End If

                                If blnT Then
                                    ' A new SI row starts with percentage 0 and the quantity as
                                    ' its total; the percentage is set by the update queued after
                                    ' it.
                                    sqlInsContSi = sqlInsContSi & ", 0, " & Str(dblQtdTransf) & ")"
                                    vetAd.Add(sqlInsContSi)
                                End If
                            End If

                            ' Adds the quantity to an existing destination SI, or to one whose
                            ' insert was queued earlier (blnT False). A freshly queued insert
                            ' already carries the quantity, so this update is skipped then. The
                            ' join with the summed ContratoPl per key limits the update to SIs
                            ' whose key has ContratoPl rows in this contract.
                            If Not rsItensContrato.EOF Or Not blnT Then
                                'calcular porcentagem total e atualizar Si
                                sqlInsContSi = " UPDATE ItensContSi SET Total_ItSi = Total_ItSi + " & Str(Dec(dblQtdTransf)) &
                                    " FROM ItensContSi " &
                                    " INNER JOIN (SELECT Item_ContPl, Produto_ContPl, Contrato_ContPl, Serv_ContPl, Ins_ContPl, " &
                                            "COALESCE(SUM(ContratoPl.ValorVinc_ContPl), 0) AS TotalVincCont " &
                                            " FROM ContratoPl " &
                                            " WHERE Empresa_ContPl = " & lngEmpresa & " AND CodCont_ContPl = " & vetItens(i) & " AND Obra_ContPl = '" & strObra & "'" &
                                            " GROUP BY Item_ContPl, Produto_ContPl, Contrato_ContPl, Serv_ContPl, Ins_ContPl) tabela" &
                                            " on ItemPL_ItSi = tabela.Item_ContPl " &
                                            "    AND Produto_ItSi = tabela.Produto_ContPl " &
                                            "    AND ContratoPL_ItSi = tabela.Contrato_ContPl " &
                                            "    AND Serv_ItSi = tabela.Serv_ContPl " &
                                            "    AND Ins_ItSi = tabela.Ins_ContPl " &
                                            " WHERE Empresa_itsi = " & lngEmpresa &
                                            "    AND Contrato_ItSi = " & vetItens(i) &
                                            "    AND Obra_ItSi = '" & strObra & "'" &
                                            "    AND ItemPL_ItSi = '" & strItemPlDest & "'" &
                                            "    AND Produto_ItSi =" & lngProdDest &
                                            "    AND ContratoPL_ItSi = " & lngContratoDest &
                                            "    AND Serv_ItSi = '" & strCompDest & "'" &
                                            "    AND Ins_ItSi = '" & strInsumoPLDest & "'" &
                                            "    AND Item_itSi = " & vetAdSi(j)(0)

                                vetAd.Add(sqlInsContSi)

                                ' Mirrors the increment in #ItensContSi immediately, as with the
                                ' decrement above.
                                If strForm = "FRMANALISEFIN" Then
                                    strSelect = "UPDATE #ItensContSi set Total_itsi = Total_itsi + " & Str(Dec(dblQtdTransf)) & " where ItemCont_AdSI = " & vetAdSi(j)(0)
                                    objFEstoque.ExecuteSql(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                                End If

                            End If

                            ' Recomputes Porc_ItSi for every SI of the contract as its total over
                            ' the summed ValorVinc_ContPL of its key, or 0 when that sum is not
                            ' positive. For example, total 40 against 200 gives 0.2. It is queued
                            ' after the ContratoPL changes, so it sees their results when the list
                            ' runs in order.
                            sqlInsContSi = " UPDATE ItensContSi SET Porc_ItSi = (CASE WHEN tabela.TotalVincCont > 0 THEN (ItensContSi.Total_ItSi) / tabela.TotalVincCont " &
                                            " ELSE 0 END) " &
                                            " FROM ItensContSi " &
                                            " INNER JOIN (SELECT Item_ContPl, Produto_ContPl, Contrato_ContPl, Serv_ContPl, Ins_ContPl, " &
                                                                "COALESCE(SUM(ContratoPl.ValorVinc_ContPL), 0) AS TotalVincCont " &
                                            " FROM ContratoPl " &
                                            " WHERE Empresa_ContPl = " & lngEmpresa & " AND CodCont_ContPl = " & vetItens(i) & " AND Obra_ContPl = '" & strObra & "'" &
                                            " GROUP BY Item_ContPl, Produto_ContPl, Contrato_ContPl, Serv_ContPl, Ins_ContPl) tabela" &
                                            " on ItemPL_ItSi = tabela.Item_ContPl " &
                                            "    AND Produto_ItSi = tabela.Produto_ContPl " &
                                            "    AND ContratoPL_ItSi = tabela.Contrato_ContPl " &
                                            "    AND Serv_ItSi = tabela.Serv_ContPl " &
                                            "    AND Ins_ItSi = tabela.Ins_ContPl " &
                                            " WHERE Empresa_itsi = " & lngEmpresa &
                                            "    AND Contrato_ItSi = " & vetItens(i) &
                                            "    AND Obra_ItSi = '" & strObra & "'"

                            vetAd.Add(sqlInsContSi)

                        End If

                        ' These four filters stay empty unless an advance was found. Empty
                        ' strWhereAdSiMed and strWherePL later mean that no AdContSiMed rows are
                        ' handled.
                        strWhereAdSiMed = ""

                        strWhereAdSi = ""

                        strWherePL = ""

                        strWhereContSI = ""

                        ' dblValorRestante is the part of the quantity still to be placed on the
                        ' destination AdContSi.
                        dblValorRestante = dblQtdTransf

                        k = 0

                        ' With an advance found, k takes vetAd's current size. The scans for a
                        ' queued AdContSi insert further down then look only at statements added
                        ' from that point, such as those appended by AlteraSIAdiantMedicao.
                        If lngNumAd > 0 Then
                            'transf do valor de custo achando adiantamentos caso existam
                            'filtra as si's que serão transferidas pelo adiantamento,
                            'verifica se o saldo permite, insere nova SI vinculando o item de custo
                            '(o item e insumo do adiantamento),
                            'reduz o valor da SI de onde está transferindo o custo
                            'reduz os custos e de itens da Si nova deste procadiantamento
                            k = vetAd.Count

                            ' Origin AdContSi rows for this advance, proc and origin key, using
                            ' the origin PL month.
                            strWhereAdSi = " WHERE Empresa_AdSi = " & lngEmpresa &
                                           " AND Obra_AdSi = '" & strObra & "'" &
                                           " AND NumContrato_AdSi = " & vetItens(i) &
                                           " AND NumAd_AdSi = " & lngNumAd &
                                           " AND NumProc_AdSi = " & lngProc &
                                           " AND InsumoProc_AdSi = '" & strInsumoProc & "'" &
                                           " AND Item_AdSi = '" & strItemPlOr & "'" &
                                           " AND Prod_AdSi = " & lngProdOr &
                                           " AND Contrato_AdSi = " & lngContratoOr &
                                           " AND Comp_AdSi = '" & strCompOr & "'" &
                                           " AND InsumoPL_AdSi = '" & strInsumoPLOr & "'" &
                                           " AND PLMes_AdSi = " & FormatarDataBD(CDate(strPLMesOr), False)

                            ' Destination AdContSi rows: same advance and proc, but the
                            ' destination key and destination PL month.
                            strWhereContSI = " WHERE Empresa_AdSi = " & lngEmpresa &
                                             " AND Obra_AdSi = '" & strObra & "'" &
                                             " AND NumContrato_AdSi = " & vetItens(i) &
                                             " AND NumAd_AdSi = " & lngNumAd &
                                             " AND NumProc_AdSi = " & lngProc &
                                             " AND InsumoProc_AdSi = '" & strInsumoProc & "'" &
                                             " AND Item_AdSi = '" & strItemPlDest & "'" &
                                             " AND Prod_AdSi = " & lngProdDest &
                                             " AND Contrato_AdSi = " & lngContratoDest &
                                             " AND Comp_AdSi = '" & strCompDest & "'" &
                                             " AND InsumoPL_AdSi = '" & strInsumoPLDest & "'" &
                                             " AND PLMes_AdSi = " & FormatarDataBD(CDate(strPLMesDest), False)

                            ' With a contract item, both AdContSi filters narrow to it and the
                            ' AdContSiMed filters are built. Item 0 leaves the AdContSiMed filters
                            ' empty.
                            If vetAdSi(j)(0) > 0 Then

                                strWhereAdSi = strWhereAdSi & " AND ItemCont_AdSi = " & vetAdSi(j)(0)
                                strWhereContSI = strWhereContSI & " AND ItemCont_AdSi = " & vetAdSi(j)(0)

                                ' Origin AdContSiMed rows for this contract, the pair's service as
                                ' medição input, the origin key and the item.
                                strWhereAdSiMed = " WHERE Empresa_AdSiMed = " & lngEmpresa &
                                          " AND Obra_AdSiMed = '" & strObra & "'" &
                                          " AND Contrato_AdSiMed = " & vetItens(i) &
                                          " AND InsMed__AdSiMed = '" & vetAdSi(j)(1) & "'" &
                                          " AND Prod_AdSiMed = " & lngProdOr &
                                          " AND ContratoPl_AdSiMed = " & lngContratoOr &
                                          " AND ItemPl_AdSiMed = '" & strItemPlOr & "'" &
                                          " AND Comp_AdSiMed = '" & strCompOr & "'" &
                                          " AND InsumoPl_AdSiMed = '" & strInsumoPLOr & "'" &
                                          " AND ItemContrato_AdSiMed = " & vetAdSi(j)(0)

                                ' Also restricts the rows by NumAdiantVinc: it must equal this
                                ' advance, or match a NumAdiantVinc other than this advance on a
                                ' row that shares the same medição, keys and NumAdContSi. The
                                ' subquery refers to the outer table by the name AdContSiMed, so
                                ' these filters only fit statements on AdContSiMed without an
                                ' alias.
                                strWhereAdSiMed = strWhereAdSiMed & "AND (NumAdiantVinc_AdSiMed = " & lngNumAd & vbNewLine &
                                             " OR  NumAdiantVinc_AdSiMed in (SELECT acsm.NumAdiantVinc_AdSiMed " & vbNewLine &
                                             "                                 FROM AdContSiMed acsm " & vbNewLine &
                                             "                                WHERE acsm.Empresa_AdSiMed       = AdContSiMed.Empresa_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.Obra_AdSiMed          = AdContSiMed.Obra_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.Contrato_AdSiMed      = AdContSiMed.Contrato_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.CodMed_AdSiMed        = AdContSiMed.CodMed_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.InsMed__AdSiMed       = AdContSiMed.InsMed__AdSiMed " & vbNewLine &
                                             "                                  AND acsm.Prod_AdSiMed          = AdContSiMed.Prod_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.ContratoPl_AdSiMed    = AdContSiMed.ContratoPl_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.ItemPl_AdSiMed        = AdContSiMed.ItemPl_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.Comp_AdSiMed          = AdContSiMed.Comp_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.InsumoPl_AdSiMed      = AdContSiMed.InsumoPl_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.ItemContrato_AdSiMed  = AdContSiMed.ItemContrato_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.NumAdContSi_AdSiMed   = AdContSiMed.NumAdContSi_AdSiMed " & vbNewLine &
                                             "                                  AND acsm.NumAdiantVinc_AdSiMed <> " & lngNumAd & "))"

                                ' strWherePL is reused here as the destination AdContSiMed filter,
                                ' built like the origin one but with the destination key.
                                strWherePL = " WHERE Empresa_AdSiMed = " & lngEmpresa &
                                          " AND Obra_AdSiMed = '" & strObra & "'" &
                                          " AND Contrato_AdSiMed = " & vetItens(i) &
                                          " AND InsMed__AdSiMed = '" & vetAdSi(j)(1) & "'" &
                                          " AND Prod_AdSiMed = " & lngProdDest &
                                          " AND ContratoPl_AdSiMed = " & lngContratoDest &
                                          " AND ItemPl_AdSiMed = '" & strItemPlDest & "'" &
                                          " AND Comp_AdSiMed = '" & strCompDest & "'" &
                                          " AND InsumoPl_AdSiMed = '" & strInsumoPLDest & "'" &
                                          " AND ItemContrato_AdSiMed = " & vetAdSi(j)(0)

                                strWherePL = strWherePL & "AND (NumAdiantVinc_AdSiMed = " & lngNumAd & vbNewLine &
                                             " OR NumAdiantVinc_AdSiMed in (SELECT acsm.NumAdiantVinc_AdSiMed " & vbNewLine &
                                             "                                FROM AdContSiMed acsm " & vbNewLine &
                                             "                               WHERE acsm.Empresa_AdSiMed       = AdContSiMed.Empresa_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.Obra_AdSiMed          = AdContSiMed.Obra_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.Contrato_AdSiMed      = AdContSiMed.Contrato_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.CodMed_AdSiMed        = AdContSiMed.CodMed_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.InsMed__AdSiMed       = AdContSiMed.InsMed__AdSiMed " & vbNewLine &
                                             "                                 AND acsm.Prod_AdSiMed          = AdContSiMed.Prod_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.ContratoPl_AdSiMed    = AdContSiMed.ContratoPl_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.ItemPl_AdSiMed        = AdContSiMed.ItemPl_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.Comp_AdSiMed          = AdContSiMed.Comp_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.InsumoPl_AdSiMed      = AdContSiMed.InsumoPl_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.ItemContrato_AdSiMed  = AdContSiMed.ItemContrato_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.NumAdContSi_AdSiMed   = AdContSiMed.NumAdContSi_AdSiMed " & vbNewLine &
                                             "                                 AND acsm.NumAdiantVinc_AdSiMed <> " & lngNumAd & "))"

                            End If

                            ' Start of an AdContSi insert with company, obra, proc and proc input.
                            ' AlteraSIAdiantMedicao receives this prefix, and it is completed
                            ' further down when a leftover has to be placed.
                            sqlInsContSi = "INSERT INTO AdContSi " &
                                 "(Empresa_AdSi, Obra_AdSi, NumProc_AdSi, InsumoProc_AdSi, " &
                                 "Item_AdSi, Prod_AdSi, Contrato_AdSi, " &
                                 "Comp_AdSi, InsumoPL_AdSi, PLMes_AdSi, Preco_AdSi, NumContrato_AdSi, NumAd_AdSi, ItemCont_AdSi) " &
                                 "VALUES(" & lngEmpresa &
                                     ",'" & strObra & "'," & lngProc & ",'" & strInsumoProc & "'"

                            ' Start of an AdContSiMed insert holding company, obra and contract,
                            ' handed to AlteraSIAdiantMedicao.
                            strInsert = "INSERT INTO AdContSiMed  " &
                                                   "(Empresa_AdSiMed, Obra_AdSiMed, Contrato_AdSiMed, CodMed_AdSiMed, " &
                                                   " InsMed__AdSiMed, Prod_AdSiMed, ContratoPl_AdSiMed, ItemPl_AdSiMed, " &
                                                   "Comp_AdSiMed, InsumoPl_AdSiMed, " &
                                                   " ItemContrato_AdSiMed, Valor_AdSiMed, UsrAlt_AdSiMed, " &
                                                   "DataAlt_AdSiMed, NumAdContSi_AdSiMed, NumAdiantVinc_AdSiMed) " &
                                                   "VALUES ( " & lngEmpresa & ", '" & strObra & "', " & vetItens(i)

                            'se existir um novo custo menor que o valor dos adiantamentos vinculados, reduz o custo da SI vinculada
                            strSelect = " SELECT sum(Preco_Adsi) Preco_Adsi " &
                                         "FROM AdContSi  " & strWhereAdSi

                            ' The total advance price on the origin rows decides between moving
                            ' those rows whole and moving only part of them.
                            rsItensContrato = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                            If rsItensContrato.Fields("Preco_Adsi").Value > 0 Then
                                ' Equal amounts, such as remaining 100 against total 100, send the
                                ' whole origin AdContSi under this advance to the destination. The
                                ' last flag passed to AlteraSIAdiantMedicao is False when no
                                ' AdContSiMed filter was built.
                                If dblValorRestante / Dbl(rsItensContrato.Fields("Preco_Adsi").Value) = 1 Then
                                    'Todo o valor de custo ta vinc por Adiantamento, então move toda a parte não adiantamento
                                    UAUObras.AlteraSIAdiantMedicao(strWhereAdSi, strWhereAdSiMed, strWhereContSI, strWherePL, sqlInsContSi, strInsert, strItemPlDest, lngProdDest, lngContratoDest, strCompDest, strInsumoPLDest, strPLMesDest, dblQtdTransf, vetItens(i), lngNumAd, vetAdSi(j)(0), vetAd, usuario, 0, dblNovoValor, CBool(IIf(strWherePL = "", False, True)), strPLMesOr, strInsumoProc)

                                    ' With medição filters, the origin AdContSiMed rows are
                                    ' deleted before their AdContSi rows, because this delete
                                    ' reads Num_Adsi from AdContSi.
                                    If Trim(strWhereAdSiMed) <> "" Then
                                        strSelect = "DELETE FROM AdContSiMed " & strWhereAdSiMed &
                                            " AND NumAdContSi_AdSiMed in " &
                                            " (SELECT Num_Adsi FROM AdContSi " & strWhereAdSi & ")"

                                        vetAd.Add(strSelect)
                                    Else
                                        ' Without medição filters, dblNovoValor is total minus
                                        ' remaining, which is 0 in this branch. If an AdContSi
                                        ' insert was queued since k, the remaining also becomes 0
                                        ' and no top-up follows; otherwise the full remaining is
                                        ' placed on the destination further down.
                                        dblNovoValor = Dbl(rsItensContrato.Fields("Preco_Adsi").Value) - dblValorRestante

                                        For k = k To vetAd.Count - 1
                                            If InStr(UCase(vetAd(k)), "INSERT INTO ADCONTSI ") = 1 Then
                                                dblValorRestante = Dbl(rsItensContrato.Fields("Preco_Adsi").Value) - dblValorRestante
                                                Exit For
                                            End If
                                        Next
                                    End If

                                    ' The origin AdContSi rows are deleted after being handed to
                                    ' AlteraSIAdiantMedicao.
                                    strSelect = "DELETE FROM AdContSi" & strWhereAdSi
                                    vetAd.Add(strSelect)

                                    ' dblValSI keeps the part that is not moved, and the remaining
                                    ' drops by dblNovoValor.
                                    dblValSI = Dbl(rsItensContrato.Fields("Preco_Adsi").Value) - dblValorRestante
                                    dblValorRestante = dblValorRestante - dblNovoValor

                                Else
                                    ' Unequal amounts: the origin rows are walked from the highest
                                    ' price down, consuming the remaining.
                                    strSelect = " select Num_Adsi, Preco_Adsi FROM AdContSi " & strWhereAdSi & " ORDER BY Preco_Adsi DESC "
                                    rsItensContrato = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                                    While Not rsItensContrato.EOF
                                        ' A row whose price fits within the remaining is handed to
                                        ' AlteraSIAdiantMedicao with the full quantity. Its
                                        ' AdContSiMed rows and then the row itself are deleted,
                                        ' and remaining and dblValSI are zeroed before the
                                        ' subtraction below.
                                        If rsItensContrato.Fields("Preco_Adsi").Value <= dblValorRestante Then
                                            'Necessário rodar toda a SI movendo a parte Adiantamento
                                            UAUObras.AlteraSIAdiantMedicao(strWhereAdSi, strWhereAdSiMed, strWhereContSI, strWherePL, sqlInsContSi, strInsert, strItemPlDest, lngProdDest, lngContratoDest, strCompDest, strInsumoPLDest, strPLMesDest, dblQtdTransf, vetItens(i), lngNumAd, vetAdSi(j)(0), vetAd, usuario, 0, dblNovoValor, True, strPLMesOr, strInsumoProc)

                                            If Trim(strWhereAdSiMed) <> "" Then
                                                strSelect = "DELETE FROM AdContSiMed " & strWhereAdSiMed &
                                                " AND NumAdContSi_AdSiMed = " & rsItensContrato.Fields("Num_Adsi").Value

                                                vetAd.Add(strSelect)
                                            End If

                                            strSelect = "DELETE FROM AdContSi" & strWhereAdSi & " AND Num_Adsi = " & rsItensContrato.Fields("Num_Adsi").Value
                                            vetAd.Add(strSelect)

                                            dblValorRestante = 0
                                            dblValSI = 0
                                        Else
                                            'Apenas Tirar a parte do custo que ta vinculada ao adiantamento - Isso acarreta em tirar a SI toda, mas varrer toda a aditivação pra passar todo o custo para a SI de destino
                                            strSelect = "UPDATE AdContSi SET Preco_Adsi = Preco_Adsi - " & Str(dblValorRestante) & " WHERE Num_Adsi = " & rsItensContrato.Fields("Num_Adsi").Value
                                            ' A larger row only loses the remaining from its
                                            ' price, and dblNovoValor records that amount so the
                                            ' remaining can be reduced by it. For example, price
                                            ' 150 with remaining 100 leaves 50 on the row.
                                            dblNovoValor = dblValorRestante

                                            vetAd.Add(strSelect)

                                            ' The row's medição values are summed per CodMed, so
                                            ' the split can be applied one medição at a time.
                                            If strWhereAdSiMed <> "" Then
                                                strSelect = "SELECT sum(Valor_AdSiMed) as Valor_AdSiMed, CodMed_AdSiMed from AdContSiMed " & strWhereAdSiMed &
                                                            " AND NumAdContSi_AdSiMed = " & rsItensContrato.Fields("Num_Adsi").Value &
                                                            " Group by CodMed_AdSiMed"

                                                rsMed = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                                            End If

                                            ' dblValSI is what stays on the row, for example 150 -
                                            ' 100 = 50.
                                            dblValSI = Dbl(rsItensContrato.Fields("Preco_Adsi").Value) - dblValorRestante

                                            If strWhereAdSiMed <> "" Then
                                                ' Without medição rows, nothing counts as moved and
                                                ' the remaining stays for the next row.
                                                If rsMed.EOF Then
                                                    dblNovoValor = 0
                                                End If

                                                While Not rsMed.EOF
                                                    ' A medição whose value covers dblValSI absorbs the
                                                    ' move. With value 80, dblValSI 50 and remaining
                                                    ' 100, 50 is below 100, so 80 - 50 = 30 is moved for
                                                    ' that medição and its AdContSiMed value is set to
                                                    ' 80 - 30 = 50. When dblValSI is at least the
                                                    ' remaining, exactly the remaining is moved.
                                                    If dblValSI <= rsMed.Fields("Valor_AdSiMed").Value Then
                                                        If dblValSI >= dblValorRestante Then
                                                            dblValSI = dblValorRestante
                                                        Else
                                                            dblValSI = rsMed.Fields("Valor_AdSiMed").Value - dblValSI
                                                        End If

                                                        'Alterar todos os itens de med que possuem a infos do Contrato_AdSiMed para prefixo + NovoContrato para isso, achar o Contrato_AdSiMed de cada SiMed com base no Contrato_AdSi
                                                        UAUObras.AlteraSIAdiantMedicao(strWhereAdSi, strWhereAdSiMed, strWhereContSI, strWherePL, sqlInsContSi, strInsert, strItemPlDest, lngProdDest, lngContratoDest, strCompDest, strInsumoPLDest, strPLMesDest, dblValSI, vetItens(i), lngNumAd, vetAdSi(j)(0), vetAd, usuario, rsMed.Fields("CodMed_AdSiMed").Value, dblNovoValor, True, strPLMesOr, strInsumoProc)

                                                        'se existir um Med_AdSiMed com nomeclatura NovoContrato entao manter, senao, trocar a nomenclatura pelo prefixo + NovoContrato
                                                        strSelect = "Update AdContSiMed set " &
                                                                    "Valor_AdSiMed = " & Str(rsMed.Fields("Valor_AdSiMed").Value - dblValSI) &
                                                                    strWhereAdSiMed & " AND CodMed_AdSiMed = " & rsMed.Fields("CodMed_AdSiMed").Value &
                                                                    " AND NumAdContSi_AdSiMed = " & rsItensContrato.Fields("Num_Adsi").Value

                                                        vetAd.Add(strSelect)

                                                        ' Zeroing dblValSI ends the medição loop after the
                                                        ' first medição that absorbs the move.
                                                        dblValSI = 0
                                                    Else
                                                        'precisa rodar toda a SI
                                                        dblValSI = dblValorRestante
                                                        ' A medição too small for dblValSI moves nothing.
                                                        ' The next medição is tried with the full remaining,
                                                        ' and this row doesn't reduce the remaining.
                                                        dblNovoValor = 0
                                                    End If

                                                    If dblValSI <= 0 Then
                                                        Exit While
                                                    End If

                                                    rsMed.MoveNext()

                                                End While
                                            Else

                                                ' With no medição filter, nothing counts as moved
                                                ' for this row.
                                                dblNovoValor = 0

                                            End If
                                        End If

                                        'seguir para a Si com menor custo
                                        dblValorRestante = dblValorRestante - dblNovoValor

                                        ' After subtracting what this row took, a used-up
                                        ' remaining ends the walk; otherwise the next,
                                        ' lower-priced row is tried.
                                        If dblValorRestante <= 0 Then
                                            Exit While
                                        End If

                                        rsItensContrato.MoveNext()
                                    End While
                                End If
                            End If

                            'Si sem vinculo com os adiantamentos do procedimento do adcontrato
                            If dblValorRestante > 0 Then
                                ' A leftover remaining goes onto the destination AdContSi row with
                                ' the highest price. The loop runs k up to vetAd.Count inclusive,
                                ' so after scanning the statements queued since the marker, one
                                ' extra pass with k = Count handles the case where no insert was
                                ' found.
                                strSelect = " SELECT NUM_ADSI FROM ADCONTSI " & strWhereContSI & " AND Preco_AdSi = (SELECT  max(preco_adsi) FROM AdContSi " & strWhereContSI & ")"

                                For k = k To vetAd.Count

                                    ' A queued AdContSi insert means the destination row will
                                    ' exist when the list runs. The update therefore finds the row
                                    ' through the max-price subquery at run time instead of
                                    ' reading it now.
                                    If k < vetAd.Count AndAlso InStr(UCase(vetAd(k)), "INSERT INTO ADCONTSI ") = 1 Then
                                        strSelect = " UPDATE ADCONTSI SET PRECO_ADSI = PRECO_ADSI + " & Str(dblValorRestante) & strWhereContSI & " AND NUM_ADSI =  (" & strSelect & ")"
                                        Exit For
                                    End If
                                    ' When no insert is queued, the destination row is read from
                                    ' the database now.
                                    If k = vetAd.Count Then
                                        'Se chegar aqui é pq o loop percorreu a coleção inteira e não achou o insert
                                        'então executar o select dentro do banco
                                        rsItensContrato = objFEstoque.LoadSqlRecordset(strSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                                        ' When there is no destination row, one is inserted with
                                        ' the remaining, but only the first time this instance
                                        ' sees the key. A repeated key becomes an update that adds
                                        ' the remaining to Preco_AdSi of every matching
                                        ' destination row.
                                        If rsItensContrato.EOF Then
                                            'Se eof é pq o valor de custo de todas as SI vinculadas de outro procedimento estão vinculadas a adiantamentos
                                            If InStr(strChaveAc, strItemPlDest & "-" & lngProdDest & "-" & lngContratoDest & "-" & strCompDest & "-" & strInsumoPLDest & "-" & strPLMesDest & "-" & vetItens(i) & "-" & lngNumAd & "-" & vetAdSi(j)(0) & "-" & strInsumoProc) = 0 Then
                                                'Eh gravado o insert apenas uma vez, caso mais de um procedimento adiantado tiver essa mesma configuração de custos
                                                If vetAdSi.Count > 0 Then
                                                    ' vetAdSi always has at least one pair here, so
                                                    ' intItemCont becomes the current item and the
                                                    ' stored key matches the one just checked.
                                                    intItemCont = vetAdSi(j)(0)
                                                End If

                                                ' Completes the AdContSi insert prefix with the
                                                ' destination key, PL month, remaining as price,
                                                ' contract, advance and item, writing item 0 as
                                                ' null.
                                                strSelect = sqlInsContSi & ",'" & strItemPlDest & "'," & lngProdDest & "," & lngContratoDest & ",'" & strCompDest & "','" & strInsumoPLDest & "'," & FormatarDataBD(CDate(strPLMesDest), False) & "," & Str(dblValorRestante) & "," & vetItens(i) & "," & lngNumAd & "," & IIf(intItemCont = 0, "null", intItemCont) & ")"

                                                strChaveAc = strChaveAc & "|" & strItemPlDest & "-" & lngProdDest & "-" & lngContratoDest & "-" & strCompDest & "-" & strInsumoPLDest & "-" & strPLMesDest & "-" & vetItens(i) & "-" & lngNumAd & "-" & intItemCont & "-" & strInsumoProc
                                            Else
                                                strSelect = "UPDATE AdContSi SET Preco_AdSi = Preco_AdSi + " & Str(dblValorRestante) & strWhereContSI
                                            End If
                                        Else
                                            ' When the destination row exists, the remaining is
                                            ' added to that Num_AdSi.
                                            strSelect = " UPDATE ADCONTSI SET PRECO_ADSI = PRECO_ADSI + " & Str(dblValorRestante) & strWhereContSI & " AND NUM_ADSI = " & rsItensContrato.Fields("NUM_ADSI").Value
                                        End If

                                    End If
                                Next k

                                ' Exactly one statement is queued per leftover, whichever case
                                ' built it.
                                vetAd.Add(strSelect)
                            End If

                        End If

                        'verifica e deleta Si sem custo
                        strSelect = "DELETE FROM AdContSiMed " &
                             " WHERE Empresa_AdSiMed = " & lngEmpresa &
                            "     AND contrato_adsimed = " & vetItens(i) &
                             "     AND Obra_AdSiMed = '" & strObra & "'" &
                             "     AND Valor_AdSiMed = 0"

                        ' The cleanup deletes are queued after each item's moves, so rows these
                        ' statements brought to zero are removed when the list runs in order.
                        vetAd.Add(strSelect)


                        strSelect = "DELETE FROM AdContSi " &
                             " WHERE Empresa_AdSi = " & lngEmpresa &
                            "     AND Numcontrato_adsi = " & vetItens(i) &
                             "     AND Obra_AdSi = '" & strObra & "'" &
                             "     AND Preco_AdSi = 0"

                        ' Removes AdContSi rows of this contract and obra whose price is 0.
                        vetAd.Add(strSelect)

                        ' Only contracts with SIs touch ItensContSi, so only they get the
                        ' zero-total cleanup.
                        If blnContSim Then
                            'deleta item sem custo
                            strSelect = "DELETE FROM ItensContSi " &
                                " WHERE Empresa_itSi = " & lngEmpresa &
                                "     AND Contrato_Itsi = " & vetItens(i) &
                                "     AND Obra_ItSi = '" & strObra & "'" &
                                "     AND Total_ItSi = 0"
                            vetAd.Add(strSelect)
                        End If


                        sqlInsContSi = "DELETE FROM ContratoPL" & WherePL & " AND ValorVinc_ContPL = 0"
                        ' The origin ContratoPL row is removed once its linked value reaches 0.
                        vetAd.Add(sqlInsContSi)

                        ' The amount moved for this item comes off the amount still to transfer,
                        ' which the checks at the top of both loops test.
                        dblValorTransf = dblValorTransf - dblQtdTransf

                    Next

                Next

                ' Reaching the end after all contracts and items also returns True.
                TransfCustoProcMedicaoEAdiant = True
            Catch ex As Exception
                ' A failed read or conversion reaches the caller. Statements already appended stay
                ' in vetAd, and temp-table updates already run stay applied.
                Throw ex
            End Try
        End Function
    End Class
End Namespace
