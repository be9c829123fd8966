''' <summary>
''' Reads the planning of a work: planned services (PlanTotal, PlanServ by month) and the inputs
''' planned for them (CompIns by month, Insumos of the work).
''' </summary>
<ComClass()>
Public Class GerPlanejamento

    ''' <summary>
    ''' The input of the work, or Nothing when the work has no such input. G1G2_ins tells the
    ''' kind of the input.
    ''' </summary>
    Public Function ConsultarTipoSi(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String) As Repositorio.InsumosInfo
        Dim oInsumos As New Repositorio.Insumos
        Try
            oInsumos.LoadByPrimaryKey(insumo, CShort(empresa), obra)
            If oInsumos.RowCount = 0 Then Return Nothing
            Return oInsumos.GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Every CompIns row of the work that plans the input in the month, whatever its service,
    ''' item, product and contract.
    ''' </summary>
    Public Function ConsultarCompInsPorInsumoEMes(ByVal empresa As Integer, ByVal obra As String, ByVal mes As Date, ByVal insumo As String) As Repositorio.CompIns
        Dim oCompIns As New Repositorio.CompIns
        Try
            With oCompIns.Where
                .Empresa_cins.Value = empresa
                .Obra_cins.Value = obra
                .Mes_cins.Value = mes
                .Ins_cins.Value = insumo
            End With
            oCompIns.Query.Load("AND")
            Return oCompIns
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' CompIns rows of the work for the month compared by operadorMes. A product or contract of 0
    ''' and an empty item, service or input are not filtered. With somentePreco (somenteCoeficiente)
    ''' only rows with a price (coefficient) above zero count. The rows come nearest month first:
    ''' latest first for LessThan and LessThanOrEqual, earliest first otherwise.
    ''' </summary>
    Public Function ConsultarCoefPrecoCompIns(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                              ByVal item As String, ByVal servico As String, ByVal insumo As String, ByVal mes As Date,
                                              ByVal operadorMes As WhereParameter.Operand, ByVal somentePreco As Boolean, ByVal somenteCoeficiente As Boolean) As Repositorio.CompIns
        Dim oCompIns As New Repositorio.CompIns
        Try
            With oCompIns.Where
                .Empresa_cins.Value = empresa
                .Obra_cins.Value = obra
                If produto <> 0 Then .Prod_cins.Value = produto
                If contrato <> 0 Then .Contrato_cins.Value = contrato
                If item <> "" Then .Item_cins.Value = item
                If servico <> "" Then .Comp_cins.Value = servico
                If insumo <> "" Then .Ins_cins.Value = insumo
                .Mes_cins.Value = mes
                .Mes_cins.Operator = operadorMes
                If somentePreco Then
                    .Preco_cins.Value = 0
                    .Preco_cins.Operator = WhereParameter.Operand.GreaterThan
                End If
                If somenteCoeficiente Then
                    .Coef_cins.Value = 0
                    .Coef_cins.Operator = WhereParameter.Operand.GreaterThan
                End If
            End With
            oCompIns.Query.AddOrderBy(Repositorio.CompIns.ColumnNames.Mes_cins, DirecaoMaisProxima(operadorMes))
            oCompIns.Query.Load("AND")
            Return oCompIns
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The planned total of the service, or Nothing when the service is not planned.
    ''' </summary>
    Public Function ConsultarPlanTotalPorChave(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal servico As String,
                                               ByVal produto As Integer, ByVal contrato As Integer) As Repositorio.PlanTotalInfo
        Dim oPlanTotal As New Repositorio.PlanTotal()
        Try
            oPlanTotal.LoadByPrimaryKey(contrato, CShort(empresa), item, obra, produto, servico)
            If oPlanTotal.RowCount = 0 Then Return Nothing
            Return oPlanTotal.GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The PlanServ row of the service for the month compared by operadorMes, the nearest month
    ''' first, or Nothing when there is none.
    ''' </summary>
    Public Function ConsultarQuantidadeServico(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                               ByVal item As String, ByVal servico As String, ByVal mes As Date,
                                               Optional ByVal operadorMes As WhereParameter.Operand = WhereParameter.Operand.Equal) As Repositorio.PlanServInfo
        Dim oPlanServ As New Repositorio.PlanServ
        Try
            With oPlanServ.Where
                .Empresa_pls.Value = empresa
                .Obra_pls.Value = obra
                .Prod_pls.Value = produto
                .Contrato_pls.Value = contrato
                .Item_pls.Value = item
                .Serv_pls.Value = servico
                .Mes_pls.Value = mes
                .Mes_pls.Operator = operadorMes
            End With
            oPlanServ.Query.AddOrderBy(Repositorio.PlanServ.ColumnNames.Mes_pls, DirecaoMaisProxima(operadorMes))
            oPlanServ.Query.Top = 1
            oPlanServ.Query.Load("AND")
            If oPlanServ.RowCount = 0 Then Return Nothing
            Return oPlanServ.GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The first month after mes (given as MM/dd/yyyy) in which the service is planned and whose
    ''' month closing (Volta) has not been made, or an empty string when there is none.
    ''' </summary>
    Public Function ConsultarMesAbertoPlanejado(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                                ByVal item As String, ByVal servico As String, ByVal mes As String) As String
        Dim oPlanServ As New Repositorio.PlanServ
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            With parametros
                .Add(Repositorio.PlanServ.Parameters.Empresa_pls, empresa)
                .Add(Repositorio.PlanServ.Parameters.Obra_pls, obra)
                .Add(Repositorio.PlanServ.Parameters.Prod_pls, produto)
                .Add(Repositorio.PlanServ.Parameters.Contrato_pls, contrato)
                .Add(Repositorio.PlanServ.Parameters.Item_pls, item)
                .Add(Repositorio.PlanServ.Parameters.Serv_pls, servico)
                .Add(Repositorio.PlanServ.Parameters.Mes_pls, Date.ParseExact(mes, "MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture))
            End With
            With strSQL
                .Append("SELECT TOP 1 Mes_pls FROM PlanServ ")
                .AppendFormat("WHERE Empresa_pls = {0} AND Obra_pls = {1} ", Repositorio.PlanServ.Parameters.Empresa_pls.Name, Repositorio.PlanServ.Parameters.Obra_pls.Name)
                .AppendFormat("AND Prod_pls = {0} AND Contrato_pls = {1} ", Repositorio.PlanServ.Parameters.Prod_pls.Name, Repositorio.PlanServ.Parameters.Contrato_pls.Name)
                .AppendFormat("AND Item_pls = {0} AND Serv_pls = {1} ", Repositorio.PlanServ.Parameters.Item_pls.Name, Repositorio.PlanServ.Parameters.Serv_pls.Name)
                .AppendFormat("AND Mes_pls > {0} ", Repositorio.PlanServ.Parameters.Mes_pls.Name)
                .Append("AND NOT EXISTS(SELECT NULL FROM Volta WHERE Empresa_vo = Empresa_pls AND Obra_vo = Obra_pls AND Mes_vo = Mes_pls) ")
                .Append("ORDER BY Mes_pls")
            End With
            oPlanServ.LoadFromSql(strSQL.ToString, parametros)
            If oPlanServ.RowCount = 0 Then Return ""
            Return CStr(oPlanServ.Mes_pls)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The quantity of the service distributed over the months (the sum of its PlanServ rows), 0
    ''' when it has none.
    ''' </summary>
    Public Function ConsultarQtdeDistribuidaDoServicoPlanejamento(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal servico As String,
                                                                  ByVal produto As Integer, ByVal contrato As Integer) As Double
        Dim oPlanServ As New Repositorio.PlanServ
        Try
            With oPlanServ
                .Query.AddResultColumn("ISNULL(SUM(Qdade_pls),0)", "Qdade_pls")
                .Where.Empresa_pls.Value = empresa
                .Where.Obra_pls.Value = obra
                .Where.Item_pls.Value = item
                .Where.Serv_pls.Value = servico
                .Where.Prod_pls.Value = produto
                .Where.Contrato_pls.Value = contrato
                .Query.Load("AND")
            End With
            Return CDbl(oPlanServ.GetColumn("Qdade_pls"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The description of the input of the work, or an empty string when the work has no such input.
    ''' </summary>
    Public Function BuscarDescrInsumosDaObra(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String) As String
        Dim oInsumos As New Repositorio.Insumos
        Try
            oInsumos.LoadByPrimaryKey(insumo, CShort(empresa), obra)
            If oInsumos.RowCount = 0 Then Return ""
            Return oInsumos.GetColumn(Repositorio.Insumos.ColumnNames.Descr_ins) & ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The description of the product of the work (PlanProd), or an empty string when the work has
    ''' no such product.
    ''' </summary>
    Public Function BuscarDescrProdutoObra(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As String
        Dim oPlanProd As New Repositorio.PlanProd
        Try
            oPlanProd.LoadByPrimaryKey(CShort(empresa), obra, produto)
            If oPlanProd.RowCount = 0 Then Return ""
            Return oPlanProd.Descricao_ppl & ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The name of the person (client) of the product of the work, or an empty string when the
    ''' product has none.
    ''' </summary>
    Public Function BuscarClienteProdutoObra(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As String
        Dim oPlanProd As New Repositorio.PlanProd
        Dim oPessoas As New Repositorio.Pessoas
        Try
            oPlanProd.LoadByPrimaryKey(CShort(empresa), obra, produto)
            If oPlanProd.RowCount = 0 OrElse oPlanProd.IsColumnNull("CodPes_ppl") Then Return ""
            oPessoas.LoadByPrimaryKey(oPlanProd.CodPes_ppl)
            If oPessoas.RowCount = 0 Then Return ""
            Return oPessoas.Nome_pes & ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The SI change history rows (HistoricoAlteracaoSI) of the planning approval request item.
    ''' </summary>
    Public Function ConsultaHistoricoSiPorItemSolicitacao(ByVal numItemSolicitacao As Integer) As Repositorio.HistoricoAlteracaoSI
        Dim oHistorico As New Repositorio.HistoricoAlteracaoSI
        Try
            oHistorico.Where.NumIsap_hsi.Value = numItemSolicitacao
            oHistorico.Query.Load("AND")
            Return oHistorico
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ExcluirHistoricoSi(ByVal info As Repositorio.HistoricoAlteracaoSIInfo)
        Dim oHistorico As New Repositorio.HistoricoAlteracaoSI
        Try
            oHistorico.Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The order that puts the month nearest the compared one first.
    ''' </summary>
    Private Function DirecaoMaisProxima(ByVal operadorMes As WhereParameter.Operand) As WhereParameter.Dir
        If operadorMes = WhereParameter.Operand.LessThan OrElse operadorMes = WhereParameter.Operand.LessThanOrEqual Then
            Return WhereParameter.Dir.DESC
        End If
        Return WhereParameter.Dir.ASC
    End Function

    ''' <summary>
    ''' What a planning change is keyed by.
    ''' </summary>
    Public Enum enmTipoAltPl
        insumo
    End Enum

    ''' <summary>
    ''' One key per planned input: Empresa|Obra|Produto|Contrato|Item|Servico|Insumo|Mes, the month as
    ''' dd/MM/yyyy (CONVERT style 103), as the callers' Fn_SplitForTable joins compare them. With
    ''' distintos, a key that repeats is given once, so no row is matched twice.
    ''' </summary>
    Public Function MontarStringItensConcatenados(ByVal listaPlanejamento As List(Of Planejamento), ByVal tipo As enmTipoAltPl, ByVal distintos As Boolean) As List(Of String)
        Dim itens As New List(Of String)
        For Each pl As Planejamento In listaPlanejamento
            Dim chave As String = String.Join("|", pl.Empresa.ToString(), pl.Obra, pl.Produto.ToString(), pl.Contrato.ToString(),
                                              pl.Item, pl.Servico, pl.Insumo, pl.MesDate.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture))
            If distintos AndAlso itens.Contains(chave) Then Continue For
            itens.Add(chave)
        Next
        Return itens
    End Function

End Class
