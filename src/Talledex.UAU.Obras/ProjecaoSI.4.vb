' Builds pending SI rows (SiPend) for one company and obra, and builds Vp entries for planning
' rows that point at a product in another company or obra. The three list helpers share one
' qualifying test and return the distinct services, insumos or months that pass it.
' RetornarDadosVendaInterna applies a similar test to one row, reads the control value from a
' cache in _listaPlanProd, and appends a Vp to _listaVP. GerarSITransacao sets _fechaAutomatico,
' deletes the existing SiPend rows, computes the open quantity and price for each recordset row,
' queues inserts through AdicionarComando and runs them all with ExecutarComandos.
Imports System.Collections.Generic
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.Eventos

Partial Public Class ProjecaoSI


#Region " Private Fields "

#End Region
#Region " Private Methods "

    ''' <summary>
    ''' Returns each distinct Servico_inspl among qualifying rows, in order of first appearance
    ''' because GroupBy keeps that order; an empty input gives an empty list.
    ''' </summary>
    Private Function RetornarServicosVendaInterna(listaInsumosPL As List(Of InsumoPL)) As List(Of String)
        Try

            ' And binds tighter than Or, so a row qualifies when DIniProduto_inspl is non-empty,
            ' ProdTransF_inspl is non-empty, and either IntExt_inspl is "I" or it is "E" with both
            ' ObraTransF_inspl and EmpTransF_inspl filled. Or and And do not short-circuit, so
            ' every operand is evaluated.
            Return listaInsumosPL. _
                FindAll(Function(si As InsumoPL) If(CStr(si.DIniProduto_inspl), "") <> "" AndAlso
                            (
                                (si.IntExt_inspl.ToString().ToUpper = "I" Or si.IntExt_inspl.ToString().ToUpper = "E" And
                                 (If(si.ObraTransF_inspl, "") <> "") And
                                 (If(CStr(si.EmpTransF_inspl), "") <> "")
                                ) And
                                (If(CStr(si.ProdTransF_inspl), "") <> "")
                            )
                       ). _
                GroupBy(Function(w As InsumoPL) w.Servico_inspl). _
                Select(Function(x As IGrouping(Of String, InsumoPL)) x.Key). _
                ToList
        Catch ex As Exception
            ' Rethrows unchanged so callers see the original exception and stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same qualifying test as the service list but groups by Insumo_inspl, giving each
    ''' distinct insumo code once.
    ''' </summary>
    Private Function RetornarInsumosVendaInterna(listaInsumosPL As List(Of InsumoPL)) As List(Of String)
        Try
            Return listaInsumosPL. _
                FindAll(Function(si As InsumoPL) If(CStr(si.DIniProduto_inspl), "") <> "" AndAlso
                            (
                                (si.IntExt_inspl.ToString().ToUpper = "I" Or si.IntExt_inspl.ToString().ToUpper = "E" And
                                 (If(si.ObraTransF_inspl, "") <> "") And
                                 (If(CStr(si.EmpTransF_inspl), "") <> "")
                                ) And
                                (If(CStr(si.ProdTransF_inspl), "") <> "")
                            )
                       ). _
                GroupBy(Function(w As InsumoPL) w.Insumo_inspl). _
                Select(Function(x As IGrouping(Of String, InsumoPL)) x.Key). _
                ToList
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same qualifying test but groups by the Mes_inspl date and returns each distinct
    ''' month as text.
    ''' </summary>
    Private Function RetornarMesesVendaInterna(listaInsumosPL As List(Of InsumoPL)) As List(Of String)
        Try

            ' The "/" in the "MM/dd/yyyy" format is the current culture's date separator, so the
            ' text can differ between machines.
            Return listaInsumosPL. _
                FindAll(Function(si As InsumoPL) If(CStr(si.DIniProduto_inspl), "") <> "" AndAlso
                            (
                                (si.IntExt_inspl.ToString().ToUpper = "I" Or si.IntExt_inspl.ToString().ToUpper = "E" And
                                 (If(si.ObraTransF_inspl, "") <> "") And
                                 (If(CStr(si.EmpTransF_inspl), "") <> "")
                                ) And
                                (If(CStr(si.ProdTransF_inspl), "") <> "")
                            )
                       ). _
                GroupBy(Function(w As InsumoPL) w.Mes_inspl). _
                Select(Function(x As IGrouping(Of Date, InsumoPL)) x.Key.ToString("MM/dd/yyyy")). _
                ToList
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds one Vp entry to _listaVP for a qualifying row, but only when gerSI confirms the
    ''' financial transaction for this company, obra, month, service and insumo.
    ''' </summary>
    Private Sub RetornarDadosVendaInterna(si As InsumoPL,
                                          ByRef gerSI As GerSi,
                                          quantidadeSI As Double,
                                          precoSI As Double,
                                          quantidadeSolicitada As Double,
                                          quantidadeSiap As Double,
                                          usuarioGer As String,
                                          moedaAtiva As String
                                          )
        Try
            ' Unlike the list helpers, this checks DIniProduto_inspl only for Nothing, so an empty
            ' value still passes. The rest of the test is the same I/E rule.
            If Not IsNothing(si.DIniProduto_inspl) And
                (
                    (si.IntExt_inspl.ToString().ToUpper = "I" Or si.IntExt_inspl.ToString().ToUpper = "E" And
                     (If(si.ObraTransF_inspl, "") <> "") And
                     (If(CStr(si.EmpTransF_inspl), "") <> "")
                    ) And
                    (If(CStr(si.ProdTransF_inspl), "") <> "")
                ) Then

                ' The month goes in as Date.ToString(), which uses the current culture's default
                ' format. When Sucesso is false, nothing is added.
                If gerSI.VerificaTransacaoFinanceira(_empresa, _obra, si.Mes_inspl.ToString(), si.Servico_inspl, si.Insumo_inspl, False).Sucesso Then
                    Dim itemVp As Vp = New Vp
                    With itemVp
                        .ObraTransfPlVp = si.ObraTransF_inspl
                        .MesPlVp = si.Mes_inspl
                        .ProdutoTransfPlVp = si.ProdTransF_inspl
                        .ContratoTransfPlVp = si.ContratoTransF_inspl
                        .ObraPlVp = _obra
                        .EmpresaPlVp = _empresa

                        ' Looks in the cache for an entry keyed by the transfer company, obra,
                        ' product and contract, so each key reaches the database at most once per
                        ' list lifetime.
                        Dim indexPP As Integer = _listaPlanProd.FindIndex(Function(pp As PlanProdInfo) pp.Empresa_ppl = si.EmpTransF_inspl AndAlso
                                pp.Obra_ppl = si.ObraTransF_inspl AndAlso
                                pp.Prod_ppl = si.ProdTransF_inspl AndAlso
                                pp.Contrato_ppl = si.ContratoTransF_inspl
                                )
                        ' On a cache miss, loads PlanProd and stores its Controle_ppl. When the
                        ' query returns no rows, it stores the row's own G1G2_inspl instead.
                        If indexPP = -1 Then
                            Dim planProd As PlanProd = New GerPlanejamento().ConsultarPlanProd(si.EmpTransF_inspl,
                                                                                               si.ObraTransF_inspl,
                                                                                               si.ProdTransF_inspl,
                                                                                               si.ContratoTransF_inspl
                                                                                               )
                            _listaPlanProd.Add(New PlanProdInfo With {
                                               .Empresa_ppl = si.EmpTransF_inspl,
                                               .Obra_ppl = si.ObraTransF_inspl,
                                               .Prod_ppl = si.ProdTransF_inspl,
                                               .Contrato_ppl = si.ContratoTransF_inspl,
                                               .Controle_ppl = If(planProd.RowCount <> 0, planProd.Controle_ppl,
                                                                  si.G1G2_inspl
                                                                  )
                                               })
                            ' Points indexPP at the entry just appended, so the read that follows
                            ' works for both cached and new keys.
                            indexPP = _listaPlanProd.IndexOf(_listaPlanProd.Last)
                        End If
                        .ControlePlVp = _listaPlanProd(indexPP).Controle_ppl

                        ' The cases are tried in order. A zero product of the SI quantity and
                        ' price zeroes both fields. Otherwise, TipoIns 1 without encargo uses
                        ' requested minus Siap quantity at the unit price.
                        If quantidadeSI * precoSI = 0 Then
                            .QtdeInsumoPlVp = 0
                            .PrecoInsumoPlVp = 0
                        ElseIf si.TipoIns_inspl = 1 And si.Encargo_inspl = 0 Then
                            .QtdeInsumoPlVp = Dec(quantidadeSolicitada) - Dec(quantidadeSiap)
                            .PrecoInsumoPlVp = si.Preco_inspl
                        Else
                            ' For G1G2 1, control 1 keeps the unit quantity and price. Any other
                            ' control sends a single lump, for example 10 × 2.5 as quantity 1 at
                            ' 25. Every G1G2 other than 1 uses quantity 1 at precoSI.
                            If si.G1G2_inspl = 1 Then
                                If .ControlePlVp = 1 Then
                                    .QtdeInsumoPlVp = quantidadeSI
                                    .PrecoInsumoPlVp = Dec(si.Preco_inspl)
                                Else
                                    .QtdeInsumoPlVp = 1
                                    .PrecoInsumoPlVp = Dec(quantidadeSI) * Dec(si.Preco_inspl)
                                End If
                            Else
                                .QtdeInsumoPlVp = 1
                                .PrecoInsumoPlVp = precoSI
                            End If
                        End If

                        .InsumoPlVp = si.Insumo_inspl
                        .ServicoPlVp = si.Servico_inspl
                        .ItemPlVp = si.Item_inspl
                        .ProdutoPlVp = si.Prod_inspl
                        .ContratoPlVp = si.Contrato_inspl
                        .TVenderPlVp = si.Tcompra_inspl
                        .TPagarPlVp = si.Tvenc_inspl

                        ' The readjustment field takes the active currency passed in, not a value
                        ' from the row.
                        .ReajusteParcPlVp = moedaAtiva

                        .EmpresatransfPlVp = si.EmpTransF_inspl

                        .DtJurosComJurosPlVp = 0
                        .usuarioPlVp = usuarioGer
                        ' The item is appended to the shared _listaVP through AdicionarListaVp.
                        ' Clearing itemVp only drops the local reference.
                        _listaVP.AdicionarListaVp(itemVp)
                        itemVp = Nothing
                    End With
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Reponsável por gerar as SI's de transferência entre obras
    ''' </summary>
    ''' 
    ''' <param name="CodigoEmpresa">Codigo da empresa de origem das SI's.</param>
    ''' <param name="CodigoObra">Código da obra de origem.</param>
    ''' 
    ''' <returns>ResultadoExecução com um boolean, se a ação foi executada com sucesso, e uma mensagem à ser apresentada para o usuário, caso seja requerido.</returns>
    Public Function GerarSITransacao(CodigoEmpresa As Integer, CodigoObra As String) As ResultadoExecucao
        ' Declared outside the loop, so each branch that uses the running total must reset it per
        ' row.
        Dim somaPrecoTransacaoFinanceira As Double
        Try
            Dim gerObra As GerObras = New GerObras
            ' Stored in a field because later steps of this method branch on it.
            _fechaAutomatico = gerObra.VerificarFechamentoAutomatico(CodigoEmpresa, CodigoObra)

            Dim gerPlan As GerPlanejamento = New GerPlanejamento
            ' Blank filter arguments ask for every valid composition/insumo row of this company
            ' and obra.
            Dim rsInsumosComposicoesValidos As Recordset = gerPlan.ConsultarCompInsSI(CodigoEmpresa,
                                                                                     CodigoObra,
                                                                                     "", "", "", 0, 0, "", False, False, False
                                                                                     )

            Dim gSI As GerSi = New GerSi
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao

            Dim fgbSIVp As PlanProd = New PlanProd
            ' Runs right away, ahead of the queued inserts, so pending rows are cleared even when
            ' nothing is generated. If the batch later fails, the old rows are already gone, which
            ' is why the failure message asks the user to run generation again. Doubling the
            ' quotes keeps an apostrophe in the obra code inside the SQL literal.
            fgbSIVp.ExecuteSql(String.Format("DELETE FROM SiPend WHERE Empresa_si = {0} AND Obra_si = '{1}'",
                                             CodigoEmpresa, If(CodigoObra, "").Replace("'", "''")),
                               Nothing, CommandTypeEnum.adCmdText, 0)

            ' An empty recordset counts as success, with an informational message.
            If (rsInsumosComposicoesValidos.EOF) Then
                resultadoExecucao.Sucesso = True
                resultadoExecucao.Mensagem = "Não há SIs para serem geradas!"
                Return resultadoExecucao
            End If

            Dim itemProcSI As ItemProcSI = New ItemProcSI

            ' Loads the SiFrete items only when automatic closing is on. Otherwise itemProcSI
            ' stays the freshly created instance, not Nothing.
            If _fechaAutomatico Then
                itemProcSI = gerPlan.ConsultarSIFrete(CodigoEmpresa, CodigoObra, -1, -1, "", "", "", "")
            End If


            ' RecordCount and the 1-based AbsolutePosition feed the progress event, for example "3
            ' of 40".
            Dim maxRow As Integer = rsInsumosComposicoesValidos.RecordCount
            While Not rsInsumosComposicoesValidos.EOF
                _EventosAcoesValue.onExecutarAcao(String.Format("Adicionando comandos para geração de SIs ({0} de {1}). Empresa: {2}, Obra: {3}",
                                                           rsInsumosComposicoesValidos.AbsolutePosition, maxRow, CodigoEmpresa, CodigoObra),
                                                           rsInsumosComposicoesValidos.AbsolutePosition,
                                                           maxRow
                                                           )

                ' Adds up prior transaction prices unless the row is G1G2 2 and automatic closing
                ' is off. That sum is read only in the G1G2 2 automatic branch.
                If Not (rsInsumosComposicoesValidos.Fields("G1G2_inspl").Value = 2 And Not _fechaAutomatico) Then
                    somaPrecoTransacaoFinanceira = 0

                    If Not IsNothing(itemProcSI) Then
                        ' Filters the items on product, contract, item, insumo, composition and
                        ' month of the current row. The text fields are quoted; the month uses the
                        ' Date's default string conversion.
                        itemProcSI.Filter = "Prod_itsi = " & rsInsumosComposicoesValidos.Fields("Prod_inspl").Value _
                        & " AND Contrato_itsi = " & rsInsumosComposicoesValidos.Fields("Contrato_inspl").Value _
                        & " AND Item_itsi = '" & rsInsumosComposicoesValidos.Fields("Item_inspl").Value & "'" _
                        & " AND InsumoPL_itsi = '" & rsInsumosComposicoesValidos.Fields("Insumo_inspl").Value _
                        & "' AND Comp_itsi = '" & rsInsumosComposicoesValidos.Fields("Servico_inspl").Value _
                        & "' AND PLMes_itsi = '" & rsInsumosComposicoesValidos.Fields("Mes_inspl").Value & "'"

                        If itemProcSI.RowCount > 0 Then
                            Do Until itemProcSI.DefaultView.EOF
                                somaPrecoTransacaoFinanceira += itemProcSI.Preco_itsi
                                itemProcSI.DefaultView.MoveNext()
                            Loop
                        End If
                    End If
                End If

                Dim eq As Double = If(Dec(rsInsumosComposicoesValidos.Fields("ProdEq_inspl").Value) = 0, 1, Dec(rsInsumosComposicoesValidos.Fields("ProdEq_inspl").Value))

                Dim tipoIns As Integer = CType(rsInsumosComposicoesValidos.Fields("TipoIns_inspl").Value, Integer) 'idtipins_insi

                ' The final divisor is 1 unless the insumo type is 1 or 2 and ProdEq_inspl is
                ' positive.
                eq = 1
                If (tipoIns = 1 Or tipoIns = 2) And Dec(rsInsumosComposicoesValidos.Fields("ProdEq_inspl").Value) > 0 Then
                    eq = Dec(rsInsumosComposicoesValidos.Fields("ProdEq_inspl").Value)
                End If

                ' For example, a service quantity of 100, a coefficient of 0.5 and eq 2 give 25.
                Dim quantidadeSI As Double = (Dec(rsInsumosComposicoesValidos.Fields("QdadeServico_inspl").Value) * rsInsumosComposicoesValidos.Fields("Coef_inspl").Value) / eq

                Dim quantidadeAprovadaAuxiliar As Double = 0
                Dim precoAprovadaAuxiliar As Double = 0

                ' For G1G2 2, the already-approved amount is a price: the approved value plus the
                ' summed transactions under automatic closing, or the approved price otherwise.
                ' For any other G1G2 it is the approved quantity.
                If rsInsumosComposicoesValidos.Fields("G1G2_inspl").Value = 2 Then
                    If _fechaAutomatico Then
                        precoAprovadaAuxiliar = ArredN(Dec(rsInsumosComposicoesValidos.Fields("ValorAprovSI_inspl").Value) + somaPrecoTransacaoFinanceira, 2)
                        somaPrecoTransacaoFinanceira = 0
                    Else
                        precoAprovadaAuxiliar = ArredN(Dec(rsInsumosComposicoesValidos.Fields("PrecoAprovSI_inspl").Value), 2)
                    End If
                Else
                    quantidadeAprovadaAuxiliar = Dec(rsInsumosComposicoesValidos.Fields("QtdeAprovSI_inspl").Value)
                End If

                Dim quantidade As Double
                Dim preco As Double

                ' TipoIns 1 without encargo, and then G1G2 1, both leave the unapproved quantity
                ' at the unit price. Under automatic closing, G1G2 1 prefers PrecoRealizado_inspl
                ' unless the type is 1 or that price is 0.
                If rsInsumosComposicoesValidos.Fields("TipoIns_inspl").Value = 1 And rsInsumosComposicoesValidos.Fields("Encargo_inspl").Value = 0 Then
                    quantidade = Dec(quantidadeSI) - Dec(quantidadeAprovadaAuxiliar)
                    preco = rsInsumosComposicoesValidos.Fields("Preco_inspl").Value
                ElseIf rsInsumosComposicoesValidos.Fields("G1G2_inspl").Value = 1 Then
                    quantidade = Dec(quantidadeSI) - Dec(quantidadeAprovadaAuxiliar)
                    preco = rsInsumosComposicoesValidos.Fields("Preco_inspl").Value

                    If _fechaAutomatico Then
                        If rsInsumosComposicoesValidos.Fields("TipoIns_inspl").Value = 1 Or rsInsumosComposicoesValidos.Fields("PrecoRealizado_inspl").Value = 0 Then
                            preco = rsInsumosComposicoesValidos.Fields("Preco_inspl").Value
                        Else
                            preco = rsInsumosComposicoesValidos.Fields("PrecoRealizado_inspl").Value
                        End If
                    End If
                Else
                    ' Every other case becomes one lump: for example, 100 × 0.5 × 4 / 2 = 100,
                    ' minus an approved 30, gives 70.
                    quantidade = 1
                    preco = ArredN(Dec(rsInsumosComposicoesValidos.Fields("QdadeServico_inspl").Value * rsInsumosComposicoesValidos.Fields("Coef_inspl").Value * rsInsumosComposicoesValidos.Fields("Preco_inspl").Value / eq) - Dec(precoAprovadaAuxiliar), 2)
                End If

                ' Only a positive total is queued, so fully or over-approved rows produce no
                ' SiPend insert. Str always writes "." as the decimal separator.
                If quantidade * preco > 0 Then AdicionarComando(gSI.MontaInsertSiPend(CodigoEmpresa, CodigoObra, rsInsumosComposicoesValidos.Fields("Insumo_inspl").Value, rsInsumosComposicoesValidos.Fields("Servico_inspl").Value, rsInsumosComposicoesValidos.Fields("Item_inspl").Value, quantidade, preco, rsInsumosComposicoesValidos.Fields("Mes_inspl").Value, rsInsumosComposicoesValidos.Fields("Contrato_inspl").Value, rsInsumosComposicoesValidos.Fields("Prod_inspl").Value, Str(rsInsumosComposicoesValidos.Fields("Coef_inspl").Value), Str(rsInsumosComposicoesValidos.Fields("Preco_inspl").Value)))

                rsInsumosComposicoesValidos.MoveNext()
            End While

            ' When the batch fails, the method returns with only the retry message set; Sucesso is
            ' not set to True.
            If Not ExecutarComandos().Sucesso Then
                resultadoExecucao.Mensagem = "Por favor, execute novamente a geração de SI, pois ocorreu uma falha na execução atual!"
                Return resultadoExecucao
            End If

            ' Drops the local references before the success result is returned.
            gerPlan = Nothing
            gSI = Nothing
            gerObra = Nothing

            itemProcSI = Nothing

            resultadoExecucao.Mensagem = ""
            resultadoExecucao.Sucesso = True

            Return resultadoExecucao

        Catch ex As Exception
            ' Rethrows unchanged; because the delete has already run, an exception mid-loop also
            ' leaves SiPend cleared.
            Throw
        End Try
    End Function
#End Region
End Class
