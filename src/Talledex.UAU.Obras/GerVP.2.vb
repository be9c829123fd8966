' Turns a list of pending items into SQL statements that create or accumulate planning rows in
' PlanVen, PlanVenProd, PlanRecProd, VendaPlanejParametro and PlanProd, and then runs them as one
' batch. GerarVPInternaPorComandos first loads the existing rows for every distinct transfer key
' into in-memory lists. It then walks the items and decides, against those lists, whether each row
' needs an INSERT or an UPDATE. The Montar* builders produce the SQL text for each statement. The
' lists are updated as statements are queued, so a later item with the same key accumulates onto
' the earlier one instead of inserting a duplicate.
Option Strict Off
Imports System.Text

Partial Public Class GerVP

    ''' <summary>
    ''' Returns the result of MontarMensagem when it fails for any key, a failure message when the
    ''' batch fails, and otherwise a successful result after the sale numbers are refreshed.
    ''' </summary>
    Public Function GerarVPInternaPorComandos(ByVal listaVp As VpSiPendente) As Comp.ResultadoExecucao

        Dim resultado As New Comp.ResultadoExecucao()
        Dim MesPlanVen As Date
        Dim lIndicePlVen As Integer
        Dim lQtdeInsumo As Double
        Dim lPrecoIns As Double
        Dim lValorParcela As Double
        ' Despite its name, this holds a "*obra-produto-contrato*" marker for each key already
        ' checked, so the control check below runs once per key. Empresa is not part of the
        ' marker.
        Dim notasFiscais As String = ""
        Dim situacao As Integer
        Dim totalQuantidade As Double
        Dim objGerPlan As New Comp.GerPlanejamento()
        Dim objGerProd As New Comp.GerProdutoServico
        Dim infoPV As Repositorio.PlanVenInfo
        Dim infoPRP As New Repositorio.PlanRecProdInfo
        Dim infoPP As New Repositorio.PlanProdInfo
        Dim insumos As New Repositorio.Insumos
        Dim InfoPlanVenProd As New Repositorio.PlanVenProdInfo
        Dim infoVendaPlanejParam As New Repositorio.VendaPlanejParametroInfo()
        Dim objPlanVenProd As New Repositorio.PlanVenProd()
        Dim objPlanRecProd As New Repositorio.PlanRecProd()

        Dim listaVps As List(Of Vp)
        Dim listaPlanVen As New List(Of Repositorio.PlanVenInfo)
        Dim listaPlanProd As New List(Of Repositorio.PlanProdInfo)
        Dim listaPlanVenProd As New List(Of Repositorio.PlanVenProdInfo)
        Dim listaPlanVenProdMaxVenda As New List(Of Repositorio.PlanVenProdInfo)
        ' Both indexes use -1 for "not cached", the value FindIndex returns when no element
        ' matches.
        Dim indicePlVen As Integer = -1
        Dim indicePlVP As Integer = -1

        Try

            lIndicePlVen = -1

            'limpa VP
            listaVps = listaVp.Itens.GroupBy(Function(x) (x.EmpresatransfPlVp, x.ObraTransfPlVp, x.ProdutoTransfPlVp, x.ContratoTransfPlVp)) _
                .Select(Function(w) New Vp() With {.EmpresatransfPlVp = w.Key.EmpresatransfPlVp,
                                     .ObraTransfPlVp = w.Key.ObraTransfPlVp,
                                     .ProdutoTransfPlVp = w.Key.ProdutoTransfPlVp,
                                     .ContratoTransfPlVp = w.Key.ContratoTransfPlVp}).ToList()

            ' listaVps has one Vp per distinct (empresa, obra, produto, contrato) transfer tuple,
            ' so each group's rows are read from the database only once here, however many items
            ' share the key.
            For Each itemVp As Vp In listaVps

                listaPlanVen.AddRange(objGerPlan.ConsultarPlanVenPorProdutoEContrato(itemVp.EmpresatransfPlVp, itemVp.ObraTransfPlVp, itemVp.ProdutoTransfPlVp, itemVp.ContratoTransfPlVp).GetToList(Of Repositorio.PlanVenInfo)())
                listaPlanProd.AddRange(objGerPlan.ConsultarPlanProd(itemVp.EmpresatransfPlVp, itemVp.ObraTransfPlVp, itemVp.ProdutoTransfPlVp, itemVp.ContratoTransfPlVp).GetToList(Of Repositorio.PlanProdInfo)())
                listaPlanVenProd.AddRange(objGerPlan.ConsultarPlanVenProdPorProdutoEContrato(itemVp.EmpresatransfPlVp, itemVp.ObraTransfPlVp, itemVp.ProdutoTransfPlVp, itemVp.ContratoTransfPlVp).GetToList(Of Repositorio.PlanVenProdInfo)())
                ' Holds the highest sale number per key as returned by RetornarNumVenVPs; new
                ' PlanVenProd rows below take the next number from this list.
                listaPlanVenProdMaxVenda.AddRange(RetornarNumVenVPs(itemVp.EmpresatransfPlVp, itemVp.ObraTransfPlVp, itemVp.ProdutoTransfPlVp, itemVp.ContratoTransfPlVp).GetToList(Of Repositorio.PlanVenProdInfo)())
            Next


            ' Overwritten by MontarMensagem for each new key. An empty item list therefore returns
            ' this success value with nothing queued.
            resultado.Sucesso = True

            For Each itemVp As Vp In listaVp.Itens

                'verifica se existe controle
                If InStr(notasFiscais, "*" & itemVp.ObraTransfPlVp & "-" & itemVp.ProdutoTransfPlVp & "-" & itemVp.ContratoTransfPlVp & "*") = 0 Then

                    ' The returned status is passed on to MontarMensagem together with the item's
                    ' own control flag.
                    situacao = objGerProd.ConsultarControlePlanProd(itemVp.EmpresatransfPlVp, itemVp.ObraTransfPlVp, itemVp.ProdutoTransfPlVp, itemVp.ContratoTransfPlVp)

                    'Status 1 = sem controle / 0 = com Controle
                    '8/4/08
                    resultado = MontarMensagem(itemVp.EmpresatransfPlVp, itemVp.ObraTransfPlVp, itemVp.ProdutoTransfPlVp, itemVp.ContratoTransfPlVp, itemVp.MesPlVp, itemVp.ItemPlVp, itemVp.ServicoPlVp,
                                             itemVp.InsumoPlVp, itemVp.ControlePlVp, situacao, itemVp.EmpresaPlVp, itemVp.ObraPlVp, itemVp.ProdutoPlVp, itemVp.ContratoPlVp)

                    ' An early return leaves the statements queued so far unexecuted, because
                    ' ExecutarComandos is only reached after the loop.
                    If resultado.Sucesso = False Then Return resultado


                    ' The marker is appended only after MontarMensagem succeeds for the key.
                    notasFiscais = notasFiscais & "*" & itemVp.ObraTransfPlVp & "-" & itemVp.ProdutoTransfPlVp & "-" & itemVp.ContratoTransfPlVp & "*"

                End If

                ' Holds quantity times price. It is only kept by the controlled branch; the
                ' uncontrolled branch replaces it.
                totalQuantidade = itemVp.QtdeInsumoPlVp * itemVp.PrecoInsumoPlVp

                ' Uncontrolled items keep their own quantity and price. Controlled items carry
                ' their value as the quantity with a unit price of 1. Example: quantity 3 and
                ' price 12.5 give lQtdeInsumo 37.5 and lPrecoIns 1.
                If itemVp.ControlePlVp = 1 Then 'sem controle
                    'atualiza quantidade devido a contria da nota
                    lQtdeInsumo = FormatNumber(itemVp.QtdeInsumoPlVp, 2)
                    lValorParcela = lQtdeInsumo * itemVp.QtdeInsumoPlVp
                    lPrecoIns = itemVp.PrecoInsumoPlVp
                    totalQuantidade = lQtdeInsumo
                Else 'com controle
                    'Atualiza quantidade remanescente
                    lQtdeInsumo = FormatNumber(totalQuantidade, 2)
                    ' FormatNumber rounds to two decimals and returns a string, which Option
                    ' Strict Off converts back to Double on assignment.
                    lPrecoIns = 1
                    totalQuantidade = lQtdeInsumo
                End If ' controlePlVP

                ' PLANVEN   ******************************************************************************************************************************************************
                indicePlVen = listaPlanVen.FindIndex(AddressOf itemVp.BuscarMesPlVp)

                ' No cached PlanVen row matches this item's BuscarMesPlVp predicate. Its end date
                ' is one month after MesPlVp.
                If indicePlVen = -1 Then

                    ' The new row starts with this item's quantity. It is added to the cache right
                    ' after, so the next matching item takes the update path.
                    infoPV = objGerPlan.PreencheInfoPlanVen(itemVp.EmpresatransfPlVp, itemVp.ObraTransfPlVp, itemVp.ProdutoTransfPlVp, itemVp.ContratoTransfPlVp, itemVp.MesPlVp, itemVp.MesPlVp, DateAdd(DateInterval.Month, 1, itemVp.MesPlVp), lQtdeInsumo)

                    AdicionarComando(MontarInsertPlanVen(infoPV))
                    listaPlanVen.Add(infoPV)
                Else

                    ' The new total is the cached quantity plus this item's quantity, built before
                    ' the cache itself is changed. Example: cached 10 plus 5 queues an UPDATE to
                    ' 15.
                    infoPV = objGerPlan.PreencheInfoPlanVen(listaPlanVen(indicePlVen).Empresa_plv, listaPlanVen(indicePlVen).Obra_plv, listaPlanVen(indicePlVen).Prod_plv, listaPlanVen(indicePlVen).Contrato_plv, itemVp.MesPlVp, itemVp.MesPlVp, DateAdd(DateInterval.Month, 1, itemVp.MesPlVp), listaPlanVen(indicePlVen).Qdade_plv + lQtdeInsumo)

                    ' Keeps the cache equal to what the queued UPDATE will write, so further items
                    ' keep adding to the right total.
                    listaPlanVen(indicePlVen).Qdade_plv = CDec(listaPlanVen(indicePlVen).Qdade_plv) + CDec(lQtdeInsumo)
                    AdicionarComando(MontarUpdatePlanVen(infoPV))

                End If

                infoPV = Nothing

                'PLANVENPROD *********************************************************************************************************************************************
                Dim Venda As Integer = 0


                ' The same index is tested again after the three info objects are built, to choose
                ' between INSERT and UPDATE.
                indicePlVP = listaPlanVenProd.FindIndex(AddressOf itemVp.BuscarPlVenProd)

                ' For an existing row, the cached quantity grows by this item's quantity, and
                ' totalQuantidade becomes that running total.
                If indicePlVP <> -1 Then   ' pv existe
                    'alterado 09112005 para atualizar PV com o mes da nota e nao com o mes atual

                    listaPlanVenProd(indicePlVP).Qdade_pv += lQtdeInsumo
                    If itemVp.ControlePlVp = 1 Then
                        totalQuantidade = listaPlanVenProd(indicePlVP).Qdade_pv
                    Else
                        totalQuantidade = FormatNumber(listaPlanVenProd(indicePlVP).Qdade_pv, 2)
                    End If
                    ' An existing row keeps its sale number, so the UPDATE and the PlanRecProd
                    ' delete and reinsert address the same row.
                    Venda = listaPlanVenProd(indicePlVP).NVen_pv
                    ' Only an uncontrolled item with zero price falls back to the cached row's
                    ' price; controlled items always use 1.
                    If lPrecoIns = 0 And itemVp.ControlePlVp = 1 Then
                        lPrecoIns = listaPlanVenProd(indicePlVP).Preco_pv
                    End If

                Else

                    ' Items with zero or negative quantity get no sale number, leaving Venda at 0,
                    ' and no INSERTs are queued for them further down.
                    If lQtdeInsumo > 0 Then

                        Venda = 1

                        ' Finds the highest number known for this key. If none exists, an entry
                        ' for the key and month is added so numbering can start from its NVen_pv.
                        Dim indicePlVendaProdNVP = listaPlanVenProdMaxVenda.FindIndex(AddressOf itemVp.BuscarPlVendaProdNVP)
                        If indicePlVendaProdNVP = -1 Then
                            listaPlanVenProdMaxVenda.Add(New Repositorio.PlanVenProdInfo() With
                                {
                                    .Empresa_pv = itemVp.EmpresatransfPlVp,
                                    .Obra_pv = itemVp.ObraTransfPlVp,
                                    .Prod_pv = itemVp.ProdutoTransfPlVp,
                                    .Contrato_pv = itemVp.ContratoTransfPlVp,
                                    .Mes_pv = itemVp.MesPlVp
                            })
                            ' The entry just added is the last element of the list.
                            indicePlVendaProdNVP = listaPlanVenProdMaxVenda.Count() - 1
                        End If

                        ' Incrementing the cached maximum gives sequential numbers within one run.
                        ' Example: a stored maximum of 3 gives 4 to this row and 5 to the next new
                        ' one.
                        listaPlanVenProdMaxVenda(indicePlVendaProdNVP).NVen_pv += 1
                        Venda = listaPlanVenProdMaxVenda(indicePlVendaProdNVP).NVen_pv

                    End If

                End If ' indice = -1

                ' The plan code is ObraPlVp followed by "*". DtVen is left as Nothing when
                ' DtVenPlVp is empty, and the registration date is today's date as dd/MM/yyyy.
                InfoPlanVenProd = objGerPlan.PreencheInfoPlanVenProd(itemVp.EmpresatransfPlVp, itemVp.ObraTransfPlVp, itemVp.ProdutoTransfPlVp, itemVp.ContratoTransfPlVp, itemVp.MesPlVp, itemVp.ObraPlVp & "*", Venda, If(String.IsNullOrEmpty(itemVp.DtVenPlVp), Nothing, DateTime.Parse(itemVp.DtVenPlVp).ToString("dd/MM/yyyy")), totalQuantidade, lPrecoIns, 0, itemVp.ObraPlVp, itemVp.InsumoPlVp, 0, itemVp.usuarioPlVp, DateTime.Parse(DateTime.Now).ToString("dd/MM/yyyy"), itemVp.EmpresaPlVp, 0, 0)

                ' Builds a single parcel of type "P", number 1, dated on the sale date and valued
                ' at quantity times price for both value fields.
                infoPRP = objGerPlan.PreencheInfoPlanRecProd(itemVp.EmpresatransfPlVp, itemVp.ObraTransfPlVp, itemVp.MesPlVp, itemVp.ProdutoTransfPlVp, itemVp.ContratoTransfPlVp, Venda, itemVp.ObraPlVp & "*", DateTime.Parse(itemVp.DtVenPlVp).ToString("dd/MM/yyyy"), "P", 1, DateTime.Parse(itemVp.DtVenPlVp).ToString("dd/MM/yyyy"), totalQuantidade * lPrecoIns, totalQuantidade * lPrecoIns)


                ' PossuiReaj is 0 when ReajusteParcPlVp is "R$" and 1 otherwise. The parcel
                ' percentage is fixed at 100.
                infoVendaPlanejParam = objGerPlan.PreencherInfoVendaPlanejParametro(1, itemVp.EmpresatransfPlVp, itemVp.ObraTransfPlVp, itemVp.MesPlVp, itemVp.ProdutoTransfPlVp, itemVp.ContratoTransfPlVp, Venda, itemVp.ObraPlVp & "*", DateTime.Parse(itemVp.DtVenPlVp).ToString("dd/MM/yyyy"), 1, "P", itemVp.MesPlVp, itemVp.MesPlVp, itemVp.MesPlVp, 0, 100, itemVp.TVenderPlVp, If(itemVp.ReajusteParcPlVp = "R$", 0, 1), 0, 0, itemVp.ReajusteParcPlVp, itemVp.DtJurosComJurosPlVp, Nothing, 0)

                ' indicePlVP still holds the PlanVenProd lookup; the PlanProd lookup reassigns it
                ' only after this block.
                If indicePlVP = -1 Then

                    ' Only rows with a nonzero sale number enter the cache, so later items with
                    ' the same key update them.
                    If InfoPlanVenProd.NVen_pv <> 0 Then
                        listaPlanVenProd.Add(InfoPlanVenProd)
                    End If

                    ' All three INSERTs share the key and sale number. PlanRecProd is inserted
                    ' without the IF EXISTS guard because its PlanVenProd row is inserted just
                    ' before it.
                    If lQtdeInsumo > 0 Then
                        AdicionarComando(MontarInsertPlanVenProd(InfoPlanVenProd))
                        AdicionarComando(MontarInsertPlanRecProd(infoPRP, False))
                        AdicionarComando(MontarInsertVendaPlanejParametro(infoVendaPlanejParam))
                    End If

                Else

                    ' When this lookup returns rows, the price is replaced by the average from
                    ' CalculaMediaPrecoVP, and both parcel values are recomputed from the running
                    ' total.
                    If ConsultarInsumoMOCalEncargo(itemVp.EmpresaPlVp, itemVp.ObraPlVp, itemVp.InsumoPlVp,
                                                   If(String.IsNullOrEmpty(itemVp.MesPlVp) = True, Nothing, itemVp.MesPlVp)).RowCount > 0 Then

                        InfoPlanVenProd.Preco_pv = CalculaMediaPrecoVP(itemVp.EmpresaPlVp, itemVp.ObraPlVp, itemVp.InsumoPlVp, If(String.IsNullOrEmpty(itemVp.MesPlVp) = True, Nothing, itemVp.MesPlVp))
                        lPrecoIns = InfoPlanVenProd.Preco_pv
                        infoPRP.Valor_Pr = totalQuantidade * lPrecoIns
                        infoPRP.ValorReaj_Pr = totalQuantidade * lPrecoIns

                    End If

                    ' The UPDATE writes the accumulated quantity and price. The delete and
                    ' reinsert below replace the single parcel so that its value matches the new
                    ' total.
                    AdicionarComando(MontarUpdatePlanVenProd(InfoPlanVenProd))
                    ' The DELETE matches the full parcel key, including type "P", parcel 1 and
                    ' month.
                    AdicionarComando(MontarExclusaoPlanRecProd(infoPRP))

                    ' A total of zero or less leaves the row with no parcel at all.
                    If totalQuantidade > 0 Then
                        AdicionarComando(MontarInsertPlanRecProd(infoPRP, True))
                    End If

                End If

                'Atualiza qtdeVen_ppl 
                'alterado 20112005
                indicePlVP = listaPlanProd.FindIndex(AddressOf itemVp.BuscarPlVenProd)
                ' Runs even for zero quantity. The cached sold quantity plus this item's quantity
                ' is written and stored back. Example: cached 20 plus 5 writes 25.
                If indicePlVP <> -1 Then  'alterado 20112005 para enrrar tb quando qtde=0
                    lQtdeInsumo += listaPlanProd(indicePlVP).QtdeVen_ppl
                    AdicionarComando(MontarUpdatePlanProd(listaPlanProd(indicePlVP), lQtdeInsumo))
                    listaPlanProd(indicePlVP).QtdeVen_ppl = lQtdeInsumo
                End If

                ' Progress uses IndexOf, which returns the first element equal to this item, out
                ' of the total item count.
                _EventosAcoesValue.onExecutarAcao("Gerando a VP interna...", listaVp.Itens.IndexOf(itemVp), listaVp.Itens.Count)

                infoPV = Nothing

            Next

            ' SQL text is passed to AdicionarComando during the loop, and ExecutarComandos is
            ' called once here, after every item has been processed.
            Dim objRetorno As Comp.ResultadoExecucao = ExecutarComandos(False)

            If objRetorno.Sucesso = False Then
                resultado.Sucesso = False
                ' Tells the user to run the generation again; the underlying error from the batch
                ' is not passed on.
                resultado.Mensagem = "Por favor, execute novamente a geração de SI, pois ocorreu uma falha na execução atual!"
                Return resultado
            End If

            _EventosAcoesValue.onExecutarAcao("Atualizando Número de controle das VPs...")

            ' Sale numbers are refreshed only for the grouped keys, and only after the batch has
            ' succeeded.
            If listaVps.Count <> 0 Then
                AtualizarNumVenVPs(listaVps, False)
            End If

            Return resultado

        Catch
            ' Rethrows without changing the exception or its stack trace.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal. Nothing is returned
    ''' unchanged, and String.Format renders it as empty text.
    ''' </summary>
    Private Shared Function EscaparTextoSql(ByVal valor As String) As String
        If valor Is Nothing Then Return Nothing
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds a one-row INSERT. Dates use the MM/dd/yyyy pattern, and Str writes the quantity with
    ''' a period as the decimal separator whatever the culture.
    ''' </summary>
    Public Function MontarInsertPlanVen(ByVal info As Repositorio.PlanVenInfo) As String
        Dim sql As New StringBuilder

        Try

            sql.AppendLine("INSERT INTO PlanVen( Empresa_plv, Obra_plv, Mes_plv, Prod_plv, Contrato_plv, qdade_plv, dini_plv, dfim_plv )")

            ' Numeric key columns are written unquoted, while Obra and the dates are quoted.
            sql.AppendFormat(" VALUES({0}, '{1}', '{2}', {3}, {4}, {5}, '{6}', '{7}')", info.Empresa_plv, EscaparTextoSql(info.Obra_plv), info.Mes_plv.ToString("MM/dd/yyyy"),
                info.Prod_plv, info.Contrato_plv, Str(info.Qdade_plv), info.Dini_plv.ToString("MM/dd/yyyy"), info.Dfim_plv.ToString("MM/dd/yyyy"))

            Return sql.ToString

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rewrites quantity and dates on the row identified by empresa, obra, produto, contrato and
    ''' month, the same columns that MontarInsertPlanVen fills.
    ''' </summary>
    Public Function MontarUpdatePlanVen(ByVal info As Repositorio.PlanVenInfo) As String
        Dim sql As New StringBuilder

        Try

            ' The multi-line literal keeps its line breaks and indentation, which SQL ignores as
            ' whitespace.
            sql.AppendLine(String.Format("UPDATE PlanVen
                            SET qdade_plv = {0},
	                            dini_plv = '{1}',
	                            dfim_plv = '{2}'
                            WHERE Empresa_plv = {3} 
                            AND Obra_plv = '{4}'
                            AND Prod_plv = {5}
                            AND Contrato_plv = {6} 
                            AND Mes_plv = '{7}'", Str(info.Qdade_plv), info.Dini_plv.ToString("MM/dd/yyyy"), info.Dfim_plv.ToString("MM/dd/yyyy"),
                                         info.Empresa_plv, EscaparTextoSql(info.Obra_plv), info.Prod_plv, info.Contrato_plv, info.Mes_plv.ToString("MM/dd/yyyy")))

            Return sql.ToString

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Optional columns become the SQL keyword null when the property is Nothing. Anexos_pv is
    ''' always written as null.
    ''' </summary>
    Public Function MontarInsertPlanVenProd(ByVal info As Repositorio.PlanVenProdInfo) As String
        Dim sql As New StringBuilder

        Try

            sql.AppendLine("INSERT INTO PlanVenProd ( Empresa_pv,Obra_pv,Mes_pv,Prod_pv,Contrato_pv,Plano_pv,NVen_pv,DtVen_pv,qdade_pv,Preco_pv,
                                                   QtdeVen_pv,ObraSi_pv,InsumoSI_pv,Anexos_pv,UsrCad_pv,DataCad_pv,EmpresaSi_pv,NumVenda_pv,Status_pv )")

            ' NumVenda_pv is tested through GetValueColumn rather than the property itself before
            ' writing null. Status_pv is written unquoted.
            sql.AppendFormat(" VALUES({0}, '{1}', '{2}', '{3}', {4}, '{5}', {6}, '{7}', {8}, {9}, {10}, {11}, {12}, {13}, '{14}', '{15}', {16}, {17}, {18})", info.Empresa_pv, EscaparTextoSql(info.Obra_pv), info.Mes_pv.ToString("MM/dd/yyyy"), info.Prod_pv, info.Contrato_pv, EscaparTextoSql(info.Plano_pv), info.NVen_pv,
                info.DtVen_pv.ToString("MM/dd/yyyy"), Str(info.Qdade_pv), Str(info.Preco_pv), Str(info.QtdeVen_pv), If(IsNothing(info.ObraSi_pv), "null", "'" & EscaparTextoSql(info.ObraSi_pv) & "'"), If(IsNothing(info.InsumoSI_pv), "null", "'" & EscaparTextoSql(info.InsumoSI_pv) & "'"), "null", EscaparTextoSql(info.UsrCad_pv), info.DataCad_pv.ToString("MM/dd/yyyy"),
                If(IsNothing(info.EmpresaSi_pv), "null", info.EmpresaSi_pv), If(IsNothing(info.GetValueColumn("NumVenda_pv")), "null", info.NumVenda_pv), info.Status_pv)

            Return sql.ToString

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Updates price and quantity on the row found by its full key, including plan, sale number and
    ''' sale date, so those fields must match the row that was inserted.
    ''' </summary>
    Public Function MontarUpdatePlanVenProd(ByVal info As Repositorio.PlanVenProdInfo) As String
        Dim sql As New StringBuilder

        Try

            ' Str keeps the decimal point for price and quantity in any culture.
            sql.AppendLine(String.Format("UPDATE PlanVenProd
                                SET Preco_pv = {0},
                                    qdade_pv = {1} 
                                WHERE Empresa_pv = {2} 
                                AND Obra_pv = '{3}'
                                AND Prod_pv = {4} 
                                AND Contrato_pv = {5} 
                                AND Plano_pv = '{6}'
                                AND NVen_pv = {7} 
                                AND DtVen_pv = '{8}'
                                AND Mes_pv = '{9}'", Str(info.Preco_pv), Str(info.Qdade_pv), info.Empresa_pv, EscaparTextoSql(info.Obra_pv), info.Prod_pv, info.Contrato_pv,
                                                    EscaparTextoSql(info.Plano_pv), info.NVen_pv, info.DtVen_pv.ToString("MM/dd/yyyy"), info.Mes_pv.ToString("MM/dd/yyyy")))

            Return sql.ToString

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' With verificarSeExistePlanVenProd set, an IF EXISTS prefix makes the following INSERT run
    ''' only when the parent PlanVenProd row with the same key, sale number, date and plan is
    ''' present.
    ''' </summary>
    Public Function MontarInsertPlanRecProd(ByVal info As Repositorio.PlanRecProdInfo, ByVal verificarSeExistePlanVenProd As Boolean) As String
        Dim sql As New StringBuilder

        Try

            ' The guard is used on the update path, where the parcel is deleted and reinserted
            ' after PlanVenProd has been updated in the same batch.
            If verificarSeExistePlanVenProd Then
                sql.AppendLine(String.Format("IF EXISTS(SELECT * FROM PlanVenProd
                                            WHERE PlanVenProd.Empresa_pv = {0}
                                            AND PlanVenProd.Obra_pv = '{1}'
                                            AND PlanVenProd.Mes_pv = '{2}'
                                            AND PlanVenProd.Prod_pv = {3}
                                            AND PlanVenProd.Contrato_pv = {4}
                                            AND PlanVenProd.NVen_pv = {5}
                                            AND PlanVenProd.DtVen_pv = '{6}'
                                            AND PlanVenProd.Plano_pv = '{7}')", info.Empresa_pr, EscaparTextoSql(info.Obra_pr), info.Mes_pr.ToString("MM/dd/yyyy"),
                                                                              info.Prod_pr, info.Contrato_pr, info.Venda_pr,
                                                                              info.DtVen_Pr.ToString("MM/dd/yyyy"), EscaparTextoSql(info.Plano_pr)))
            End If

            ' Parcel values go through Str, and text columns are escaped.
            sql.AppendLine("INSERT INTO PlanRecProd ( Empresa_pr,Obra_pr,Mes_pr,Prod_pr,Contrato_pr,Venda_pr,DtVen_Pr,Plano_pr,TipoParc_Pr,Parcela_pr,Data_Pr,Valor_Pr,ValorReaj_Pr )")

            sql.AppendFormat(" VALUES({0}, '{1}', '{2}', {3}, {4}, {5}, '{6}', '{7}', '{8}', {9}, '{10}', {11}, '{12}')", info.Empresa_pr, EscaparTextoSql(info.Obra_pr), info.Mes_pr.ToString("MM/dd/yyyy"),
                                           info.Prod_pr, info.Contrato_pr, info.Venda_pr, info.DtVen_Pr.ToString("MM/dd/yyyy"), EscaparTextoSql(info.Plano_pr), EscaparTextoSql(info.TipoParc_Pr), info.Parcela_pr,
                                           info.Data_Pr.ToString("MM/dd/yyyy"), Str(info.Valor_Pr), Str(info.ValorReaj_Pr))

            Return sql.ToString

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a DELETE keyed on every identifying column, including parcel type and number, so only
    ''' that one parcel is removed.
    ''' </summary>
    Public Function MontarExclusaoPlanRecProd(ByVal info As Repositorio.PlanRecProdInfo) As String
        Dim sql As New StringBuilder

        Try

            ' Obra, plan, parcel type and the dates are quoted; the numeric keys are not.
            sql.AppendLine(String.Format("DELETE FROM PlanRecProd
                                WHERE Empresa_pr = {0}
                                AND Obra_pr = '{1}' 
                                AND Prod_pr = {2} 
                                AND Contrato_pr = {3} 
                                AND Plano_pr = '{4}'
                                AND Venda_pr = {5} 
                                AND DtVen_pr = '{6}'
                                AND TipoParc_Pr = '{7}'
                                AND Parcela_pr = {8} 
                                AND Mes_pr = '{9}'", info.Empresa_pr, EscaparTextoSql(info.Obra_pr), info.Prod_pr, info.Contrato_pr, EscaparTextoSql(info.Plano_pr),
                                 info.Venda_pr, info.DtVen_Pr.ToString("MM/dd/yyyy"), EscaparTextoSql(info.TipoParc_Pr), info.Parcela_pr, info.Mes_pr.ToString("MM/dd/yyyy")))

            Return sql.ToString

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes the sale-parameter row that is queued next to a new PlanVenProd insert.
    ''' </summary>
    Public Function MontarInsertVendaPlanejParametro(ByVal info As Repositorio.VendaPlanejParametroInfo) As String
        Dim sql As New StringBuilder

        Try

            sql.AppendLine("INSERT INTO VendaPlanejParametro
                            ( Num_vpp,Empresa_vpp,Obra_vpp,Mes_vpp,Prod_vpp,Contrato_vpp,Nven_vpp,Plano_vpp,DataVen_vpp,NumParcela_vpp,TipoPar_vpp,DataInicio_vpp,DataJuros_vpp,DataReaj_vpp,
	                            FixarData_vpp,PorcTipoParc_vpp,CodFreq_vpp,PossuiReaj_vpp,PorcJuros_vpp,AmortTipo_vpp,CodIdx_vpp,DtJurosComJuros_vpp,DataSegJuros_vpp,PorcSegJuros_vpp )")

            ' CodFreq becomes null when it is empty, and DataSegJuros becomes null when it equals
            ' Date.MinValue. The percentages go through Str so they keep a period as the decimal
            ' separator.
            sql.AppendFormat(" VALUES({0}, {1}, '{2}', '{3}', {4}, {5}, {6}, '{7}', '{8}', {9}, '{10}', '{11}', '{12}', '{13}', {14}, {15}, {16}, {17}, {18}, {19}, '{20}', {21}, {22}, {23})", info.Num_vpp, info.Empresa_vpp, EscaparTextoSql(info.Obra_vpp), info.Mes_vpp.ToString("MM/dd/yyyy"),
                                                    info.Prod_vpp, info.Contrato_vpp, info.Nven_vpp, EscaparTextoSql(info.Plano_vpp), info.DataVen_vpp.ToString("MM/dd/yyyy"),
                                                    info.NumParcela_vpp, EscaparTextoSql(info.TipoPar_vpp), info.DataInicio_vpp.ToString("MM/dd/yyyy"),
                                                    info.DataJuros_vpp.ToString("MM/dd/yyyy"), info.DataReaj_vpp.ToString("MM/dd/yyyy"), info.FixarData_vpp,
                                                    Str(info.PorcTipoParc_vpp), If(String.IsNullOrEmpty(info.CodFreq_vpp) = True, "null", "'" & EscaparTextoSql(info.CodFreq_vpp) & "'"),
                                                    info.PossuiReaj_vpp, Str(info.PorcJuros_vpp), info.AmortTipo_vpp, EscaparTextoSql(info.CodIdx_vpp), info.DtJurosComJuros_vpp, If(info.DataSegJuros_vpp.Equals(Date.MinValue), "null", "'" & info.DataSegJuros_vpp.ToString("MM/dd/yyyy") & "'"), Str(info.PorcSegJuros_vpp))

            Return sql.ToString

        Catch
            Throw
        End Try

    End Function

End Class
