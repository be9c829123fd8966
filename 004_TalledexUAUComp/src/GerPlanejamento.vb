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
