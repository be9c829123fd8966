' Turns a list of pending items into sales planning records. Each item's target key (empresa,
' obra, produto, contrato) is checked once through MontarMensagem. Quantity and price are then
' converted according to ControlePlVp. After that the code creates or updates, in order, the sale
' header, the sale product row, its receivable row and the sale parameters. Last, it adds the
' item's quantity to the product's sold total. GerarVPInterna drives all of this through one
' GerPlanejamento and one GerProdutoServico instance per call.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.Eventos

<ComClass()>
Partial Public Class GerVP

    ''' <summary>
    ''' Backing field for EventosAcoesValue; it starts as a new ObrasEventos, so reading the
    ''' property returns an instance unless a caller assigns Nothing.
    ''' </summary>
    Private _EventosAcoesValue As New ObrasEventos()
    Public Property EventosAcoesValue() As ObrasEventos
        Get
            Return Me._EventosAcoesValue
        End Get
        Set(value As ObrasEventos)
            Me._EventosAcoesValue = value
        End Set
    End Property

    Private _listaComando As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Returns the first failing validation result unchanged. Otherwise it returns the last result
    ''' from MontarMensagem, which is still marked successful. Exceptions reach the caller.
    ''' </summary>
    Public Function GerarVPInterna(listaVp As VpSiPendente) As ResultadoExecucao
        Dim numVenda As Integer
        Dim resultado As New ResultadoExecucao()
        Dim tipoControle As Byte
        ' Holds one "*obra-produto-contrato*" token per key already validated, so repeated keys
        ' skip the check. After an item with obra A, produto 1 and contrato 2, the string is
        ' "*A-1-2*".
        Dim chavesVerificadas As String = ""
        Dim quantidade As Double
        Dim preco As Double
        Dim qtdeVenda As Double
        Dim gerPlanejamento As New GerPlanejamento()
        Dim gerProdutoServico As New GerProdutoServico()
        Dim planVen As New PlanVen()
        Dim planVenInfo As New PlanVenInfo()
        Dim planVenProd As New PlanVenProd()
        Dim planRecProdInfo As New PlanRecProdInfo()
        Dim planProdInfo As New PlanProdInfo()
        Dim planProd As New PlanProd()
        Dim planVenProdInfo As New PlanVenProdInfo()
        Dim vendaPlanejParametroInfo As New VendaPlanejParametroInfo()

        Try
            resultado.Sucesso = True

            For Each vp As Vp In listaVp.Itens
                ' InStr gives 0 when the token is absent, so only unseen keys are validated.
                If InStr(chavesVerificadas, "*" & vp.ObraTransfPlVp & "-" & vp.ProdutoTransfPlVp & "-" & vp.ContratoTransfPlVp & "*") = 0 Then
                    tipoControle = CByte(gerProdutoServico.ConsultarControlePlanProd(CShort(vp.EmpresatransfPlVp), vp.ObraTransfPlVp, vp.ProdutoTransfPlVp, vp.ContratoTransfPlVp))
                    resultado = MontarMensagem(CShort(vp.EmpresatransfPlVp), vp.ObraTransfPlVp, vp.ProdutoTransfPlVp, vp.ContratoTransfPlVp, CStr(vp.MesPlVp), vp.ItemPlVp, vp.ServicoPlVp, vp.InsumoPlVp, CShort(vp.ControlePlVp), tipoControle, CShort(vp.EmpresaPlVp), vp.ObraPlVp, vp.ProdutoPlVp, vp.ContratoPlVp)
                    ' A failed check stops the loop at once, but rows written for earlier items
                    ' are not undone here.
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If
                    chavesVerificadas = chavesVerificadas & "*" & vp.ObraTransfPlVp & "-" & vp.ProdutoTransfPlVp & "-" & vp.ContratoTransfPlVp & "*"
                End If

                ' With control 1, the rounded quantity and unit price are kept. Any other control
                ' stores the line total as the quantity, with price 1. For example, quantity 3 and
                ' price 2.5 give 3.00 at 2.5 under control 1, and 7.50 at 1 otherwise.
                qtdeVenda = vp.QtdeInsumoPlVp * vp.PrecoInsumoPlVp
                If vp.ControlePlVp = 1 Then
                    quantidade = CDbl(FormatNumber(vp.QtdeInsumoPlVp, 2))
                    preco = vp.PrecoInsumoPlVp
                    qtdeVenda = quantidade
                Else
                    quantidade = CDbl(FormatNumber(qtdeVenda, 2))
                    preco = 1
                    qtdeVenda = quantidade
                End If

                ' The header is keyed by month. A missing header is inserted with this quantity.
                ' An existing one is rewritten with its Qdade_plv plus this quantity, and its
                ' period ends one month after MesPlVp.
                planVen = gerPlanejamento.ConsultarPlanVenPorChave(CShort(vp.EmpresatransfPlVp), vp.ObraTransfPlVp, CStr(vp.MesPlVp), vp.ProdutoTransfPlVp, vp.ContratoTransfPlVp)
                If planVen.RowCount = 0 Then
                    planVenInfo = gerPlanejamento.PreencheInfoPlanVen(CShort(vp.EmpresatransfPlVp), vp.ObraTransfPlVp, vp.ProdutoTransfPlVp, vp.ContratoTransfPlVp, vp.MesPlVp, vp.MesPlVp, DateAdd(DateInterval.Month, 1, vp.MesPlVp), quantidade)
                    gerPlanejamento.InserirPlanVen(planVenInfo)
                Else
                    planVenInfo = gerPlanejamento.PreencheInfoPlanVen(planVen.Empresa_plv, planVen.Obra_plv, planVen.Prod_plv, planVen.Contrato_plv, vp.MesPlVp, vp.MesPlVp, DateAdd(DateInterval.Month, 1, vp.MesPlVp), planVen.Qdade_plv + quantidade)
                    gerPlanejamento.AlterarPlanVen(planVenInfo)
                End If
                planVenInfo = Nothing

                planVenProd = gerPlanejamento.ConsultarPlanVenProd(CShort(vp.EmpresatransfPlVp), vp.ObraTransfPlVp, CStr(If(String.IsNullOrEmpty(CStr(vp.MesPlVp)), DateTime.MinValue, vp.MesPlVp)), vp.ProdutoTransfPlVp, vp.ContratoTransfPlVp, vp.ObraPlVp & "*", CDate(DateTime.Parse(CStr(vp.DtVenPlVp)).ToString("dd/MM/yyyy")), CShort(vp.EmpresaPlVp), vp.ObraPlVp, vp.InsumoPlVp)
                ' Adds a condition that QtdeVen_pv be zero and reloads with AND, so RowCount below
                ' counts only matching rows.
                planVenProd.Where.QtdeVen_pv.Value = 0
                planVenProd.Query.Load("AND")

                ' For an existing row, the quantity accumulates onto Qdade_pv, and NVen_pv is
                ' reused as the sale number. Its stored price is taken only when the price is zero
                ' under control 1. With no row and a positive quantity, a new sale number comes
                ' from RetornarNumVenVP.
                If planVenProd.RowCount > 0 Then
                    If vp.ControlePlVp = 1 Then
                        qtdeVenda = planVenProd.Qdade_pv + quantidade
                    Else
                        qtdeVenda = CDbl(FormatNumber(planVenProd.Qdade_pv + quantidade, 2))
                    End If
                    numVenda = planVenProd.NVen_pv
                    If preco = 0 And vp.ControlePlVp = 1 Then
                        preco = planVenProd.Preco_pv
                    End If
                ElseIf quantidade > 0 Then
                    numVenda = RetornarNumVenVP(vp.EmpresatransfPlVp, vp.ObraTransfPlVp, DateTime.Parse(CStr(vp.MesPlVp)).ToString("dd/MM/yyyy"), vp.ProdutoTransfPlVp, vp.ContratoTransfPlVp)
                End If

                ' All three records are built before the insert-or-update choice. The receivable
                ' value is qtdeVenda * preco; 3 at 2.5 gives 7.5.
                planVenProdInfo = gerPlanejamento.PreencheInfoPlanVenProd(CShort(vp.EmpresatransfPlVp), vp.ObraTransfPlVp, vp.ProdutoTransfPlVp, vp.ContratoTransfPlVp, vp.MesPlVp, vp.ObraPlVp & "*", numVenda, CDate(If(String.IsNullOrEmpty(CStr(vp.DtVenPlVp)), Nothing, DateTime.Parse(CStr(vp.DtVenPlVp)).ToString("dd/MM/yyyy"))), qtdeVenda, preco, 0, vp.ObraPlVp, vp.InsumoPlVp, 0, vp.usuarioPlVp, CDate(DateTime.Parse(CStr(DateTime.Now)).ToString("dd/MM/yyyy")), CShort(vp.EmpresaPlVp), 0, 0)
                planRecProdInfo = gerPlanejamento.PreencheInfoPlanRecProd(CShort(vp.EmpresatransfPlVp), vp.ObraTransfPlVp, vp.MesPlVp, vp.ProdutoTransfPlVp, vp.ContratoTransfPlVp, numVenda, vp.ObraPlVp & "*", CDate(DateTime.Parse(CStr(vp.DtVenPlVp)).ToString("dd/MM/yyyy")), "P", 1, CDate(DateTime.Parse(CStr(vp.DtVenPlVp)).ToString("dd/MM/yyyy")), qtdeVenda * preco, qtdeVenda * preco)
                vendaPlanejParametroInfo = gerPlanejamento.PreencherInfoVendaPlanejParametro(1, CShort(vp.EmpresatransfPlVp), vp.ObraTransfPlVp, CStr(vp.MesPlVp), vp.ProdutoTransfPlVp, vp.ContratoTransfPlVp, numVenda, vp.ObraPlVp & "*", DateTime.Parse(CStr(vp.DtVenPlVp)).ToString("dd/MM/yyyy"), 1, "P", CStr(vp.MesPlVp), CStr(vp.MesPlVp), CStr(vp.MesPlVp), 0, 100.0, vp.TVenderPlVp, If(vp.ReajusteParcPlVp = "R$", 0, 1), 0.0, 0, vp.ReajusteParcPlVp, vp.DtJurosComJurosPlVp, DateTime.MinValue, 0.0)

                ' A new product row and its receivable and parameters are written only for a
                ' positive quantity. An existing row is updated instead, and its receivable is
                ' deleted before it is reinserted.
                If planVenProd.RowCount = 0 Then
                    If quantidade > 0 Then
                        gerPlanejamento.InserirPlanVenProd(planVenProdInfo)
                        gerPlanejamento.InserirPlanRecProd(planRecProdInfo)
                        gerPlanejamento.InserirVendaPlanejParametro(vendaPlanejParametroInfo)
                    End If
                Else
                    ' When ConsultarInsumoMOCalEncargo returns rows for the month, the price
                    ' becomes the value from CalculaMediaPrecoVP. Both receivable values are then
                    ' recomputed with that price.
                    If ConsultarInsumoMOCalEncargo(vp.EmpresaPlVp, vp.ObraPlVp, vp.InsumoPlVp, If(String.IsNullOrEmpty(CStr(vp.MesPlVp)), DateTime.MinValue, vp.MesPlVp)).RowCount > 0 Then
                        planVenProdInfo.Preco_pv = CalculaMediaPrecoVP(CShort(vp.EmpresaPlVp), vp.ObraPlVp, vp.InsumoPlVp, CStr(If(String.IsNullOrEmpty(CStr(vp.MesPlVp)), DateTime.MinValue, vp.MesPlVp)))
                        preco = CDbl(planVenProdInfo.Preco_pv)
                        planRecProdInfo.Valor_Pr = qtdeVenda * preco
                        planRecProdInfo.ValorReaj_Pr = qtdeVenda * preco
                    End If
                    gerPlanejamento.AlterarPlanVenProd(planVenProdInfo)
                    gerPlanejamento.ExcluirPlanRecProd(planRecProdInfo)
                    ' A receivable is reinserted only when the accumulated quantity is positive.
                    If qtdeVenda > 0 Then
                        gerPlanejamento.InserirPlanRecProd(planRecProdInfo)
                    End If
                End If

                ' After the addition, quantidade is the product's stored QtdeVen_ppl plus this
                ' item's quantity. The other fields of the product row are copied back unchanged.
                planProd = gerPlanejamento.ConsultarPlanProd(CShort(vp.EmpresatransfPlVp), vp.ObraTransfPlVp, vp.ProdutoTransfPlVp, vp.ContratoTransfPlVp)
                quantidade += planProd.QtdeVen_ppl
                planProdInfo = gerPlanejamento.PreencheInfoPlanProd(planProd.Empresa_ppl, planProd.Obra_ppl, planProd.Prod_ppl, planProd.Contrato_ppl, planProd.Item_ppl, planProd.Dini_ppl, planProd.Dfim_ppl, planProd.Descricao_ppl, planProd.Unid_ppl, planProd.Qtde_ppl, quantidade, planProd.Controle_ppl, planProd.Tipo_ppl, planProd.CodPes_ppl, planProd.Anexos_ppl, CInt(planProd.PorcentComissao_ppl), If(String.IsNullOrEmpty(planProd.CatProd_ppl), Nothing, planProd.CatProd_ppl), planProd.ProdutoRateioPadrao_ppl)
                gerPlanejamento.AlterarPlanProd(planProdInfo)

                ' Clears the per-item references so the next iteration starts from fresh query
                ' results.
                planVen = Nothing
                planVenInfo = Nothing
                planProd = Nothing
                planProdInfo = Nothing
            Next

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
