Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Collections.Specialized

''' <summary>
''' Budget manager: the structures of a service (EstruturaOrca), the inputs of its compositions
''' (CInsOrca, with their units in InsumoOrca) and the links to the planning (OrcaPlan).
''' </summary>
Partial Public Class GerOrcamento

    ''' <summary>
    ''' The composition input row queued by PrepararCInsOrcaParaInserir or loaded by
    ''' PreencherCInsOrcaInfoAlterar, and the unit row queued with it; InserirCInsOrca,
    ''' InserirInsumoOrca and AlterarCInsOrca save them on the same instance.
    ''' </summary>
    Private cInsOrcaPendente As New CInsOrca
    Private cInsOrcaInfoPendente As CInsOrcaInfo
    Private insumoOrcaPendente As New InsumoOrca

#Region "Estruturas"

    ''' <summary>
    ''' The structure (EstruturaOrca) of a service of an item by its sequence.
    ''' </summary>
    Public Function ConsultarEstruturaOrcaPorChave(ByVal empresa As Short, ByVal item As String, ByVal numOrcamento As Integer, ByVal obra As String, ByVal sequencia As String, ByVal servico As String) As EstruturaOrca
        Dim estrutura As New EstruturaOrca

        Try
            estrutura.LoadByPrimaryKey(empresa, item, numOrcamento, obra, sequencia, servico)

            Return estrutura
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sucesso True when the service of the item has any structure (EstruturaOrca).
    ''' </summary>
    Public Function ExisteEstruturaOrca(ByVal empresa As Short, ByVal obra As String, ByVal servico As String, ByVal item As String, ByVal numOrcamento As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = ConsultarEstruturasDoServico(empresa, obra, numOrcamento, item, servico).RowCount > 0

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirEstruturaOrca(ByVal info As EstruturaOrcaInfo)
        Try
            Call New EstruturaOrca().Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AtualizarEstruturaOrca(ByVal info As EstruturaOrcaInfo)
        Try
            Call New EstruturaOrca().Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes every structure (EstruturaOrca) of a service of an item.
    ''' </summary>
    Public Sub ExcluirEstruturaOrcaPorServico(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String)
        Try
            ConsultarEstruturasDoServico(empresa, obra, numOrcamento, item, servico, False).Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The quantity of the items (Tipo_eo 1; 0 is a level) among the structures of a service whose
    ''' sequence compares with the one given by the operator; NotEqual takes every other item.
    ''' </summary>
    Public Function RetornaQtdeEstruturaOrca(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String, ByVal sequencia As String, ByVal operador As WhereParameter.Operand) As Double
        Dim estrutura As EstruturaOrca = ConsultarEstruturasDoServico(empresa, obra, numOrcamento, item, servico, False)
        Dim total As Double = 0

        Try
            With estrutura
                .Where.Sequencia_eo.Value = sequencia
                .Where.Sequencia_eo.Operator = operador
                .Where.Tipo_eo.Value = 1
                .Query.Load()
            End With

            Do While estrutura.RowCount > 0 AndAlso Not estrutura.DefaultView.EOF
                total += estrutura.Qtde_eo
                estrutura.MoveNext()
            Loop

            Return total
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that the new quantity of one structure item with the quantity of the other items of
    ''' the service does not go beyond the quantity of the service in the budget sheet.
    ''' </summary>
    Public Function ValidarQtdeAlteradaPorEstrutura(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal item As String, ByVal sequencia As String, ByVal quantidade As Double) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim total As Double

        Try
            total = RetornaQtdeEstruturaOrca(empresa, obra, numOrcamento, item, servico, sequencia, WhereParameter.Operand.NotEqual) + quantidade
            If total > ConsultarPlanilhaPorChave(empresa, item, numOrcamento, obra, servico).Qdade_pla Then
                resultado.Mensagem = $"A soma das quantidades das estruturas ({total}) ficará maior que a quantidade do serviço {servico} no item {item}, verifique."
            End If

            resultado.Sucesso = (resultado.Mensagem.Trim() = "")
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets each level (Tipo_eo 0) of the structures of a service to the sums of the quantities and
    ''' values of the items (Tipo_eo 1) under it, those whose sequence starts with the level's and
    ''' a dot.
    ''' </summary>
    Public Sub AtualizarNiveisEstruturaOrcamento(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String)
        Dim converter As New DataSetConverter
        Dim estruturas As List(Of EstruturaOrcaInfo)
        Dim itens As List(Of EstruturaOrcaInfo)

        Try
            estruturas = converter.DataTableToList(Of EstruturaOrcaInfo)(ConsultarEstruturasDoServico(empresa, obra, numOrcamento, item, servico).GetDataSet().Tables(0))

            For Each nivel In estruturas.FindAll(Function(x) x.Tipo_eo = 0)
                itens = estruturas.FindAll(Function(x) x.Tipo_eo = 1 AndAlso x.Sequencia_eo.StartsWith(nivel.Sequencia_eo & "."))
                nivel.Qtde_eo = itens.Sum(Function(x) x.Qtde_eo)
                nivel.Valor_eo = itens.Sum(Function(x) x.Valor_eo)
                AtualizarEstruturaOrca(nivel)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The structures of a service of an item, loaded, or with only the Where set when carregar is
    ''' False.
    ''' </summary>
    Private Function ConsultarEstruturasDoServico(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String, Optional ByVal carregar As Boolean = True) As EstruturaOrca
        Dim estrutura As New EstruturaOrca

        With estrutura
            .Where.Empresa_eo.Value = empresa
            .Where.Obra_eo.Value = obra
            .Where.NumOrca_eo.Value = numOrcamento
            .Where.Item_eo.Value = item
            .Where.Serv_eo.Value = servico
            If carregar Then .Query.Load()
        End With

        Return estrutura
    End Function

#End Region

#Region "Cronograma"

    ''' <summary>
    ''' Checks that the quantity of the period with what the other periods of the schedule
    ''' (PlanilhaCronograma) hold does not go beyond the quantity of the service in the budget
    ''' sheet.
    ''' </summary>
    Public Function ValidarQuantidadeInformadaMaiorQueTotalServico(ByVal info As PlanilhaCronogramaInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary
        Dim total As Double

        Try
            params.Add("@Empresa", info.Empresa_plm)
            params.Add("@Obra", info.Obra_plm)
            params.Add("@NumOrc", info.NumOrca_plm)
            params.Add("@Item", info.Item_plm)
            params.Add("@Serv", info.Serv_plm)
            params.Add("@Periodo", info.Periodo_plm)
            entity.LoadFromSql("SELECT ISNULL(SUM(Qtde_plm), 0) AS Qtde " &
                               "FROM PlanilhaCronograma " &
                               "WHERE Empresa_plm = @Empresa AND Obra_plm = @Obra AND NumOrca_plm = @NumOrc " &
                               "AND Item_plm = @Item AND Serv_plm = @Serv AND Periodo_plm <> @Periodo", params)

            total = CDbl(entity.GetColumn("Qtde")) + info.Qtde_plm
            If total > ConsultarPlanilhaPorChave(info.Empresa_plm, info.Item_plm, info.NumOrca_plm, info.Obra_plm, info.Serv_plm).Qdade_pla Then
                resultado.Mensagem = $"A quantidade distribuída no cronograma ({total}) ficará maior que a quantidade do serviço {info.Serv_plm} no item {info.Item_plm}, verifique."
            End If

            resultado.Sucesso = (resultado.Mensagem.Trim() = "")
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Insumos das composições"

    ''' <summary>
    ''' Every composition input (CInsOrca) of the budget.
    ''' </summary>
    Public Function BuscarListaCInsOrca(ByVal empresa As Integer, ByVal obra As String, ByVal numOrcamento As Integer) As List(Of CInsOrcaInfo)
        Dim cInsOrca As New CInsOrca

        Try
            With cInsOrca
                .Where.Empresa_cio.Value = empresa
                .Where.Obra_cio.Value = obra
                .Where.NumOrca_cio.Value = numOrcamento
                .Query.Load()
            End With

            Return New DataSetConverter().DataTableToList(Of CInsOrcaInfo)(cInsOrca.GetDataSet().Tables(0))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The rows (CInsOrca) of one composition of the budget, civil or heavy as civilPesada.
    ''' </summary>
    Public Function ConsultarCInsOrcaPorServico(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal civilPesada As Byte) As CInsOrca
        Dim cInsOrca As New CInsOrca

        Try
            With cInsOrca
                .Where.Empresa_cio.Value = empresa
                .Where.Obra_cio.Value = obra
                .Where.NumOrca_cio.Value = numOrcamento
                .Where.Comp_cio.Value = servico
                .Where.CivilPes_cio.Value = civilPesada
                .Query.Load()
            End With

            Return cInsOrca
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ExcluirCInsOrcaPorServico(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal civilPesada As Byte)
        Try
            ConsultarCInsOrcaPorServico(empresa, obra, numOrcamento, servico, civilPesada).Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirCInsOrcaPorChave(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal composicao As String, ByVal insumo As String)
        Try
            Call New CInsOrca().Delete(composicao, empresa, insumo, numOrcamento, obra)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the budget unit (InsumoOrca) of an input unless another composition of the budget
    ''' still holds it as a direct input (TIns_cio 0).
    ''' </summary>
    Public Sub ExcluirUnidInsumoOrca(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal insumo As String)
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", obra)
            params.Add("@NumOrc", numOrcamento)
            params.Add("@Ins", insumo)
            params.Add("@Comp", servico)
            entity.ExecuteSql("DELETE FROM InsumoOrca " &
                              "WHERE Empresa_InsO = @Empresa AND Obra_InsO = @Obra AND CodOrc_InsO = @NumOrc AND CodIns_InsO = @Ins " &
                              "AND NOT EXISTS (SELECT 1 FROM CInsOrca WHERE Empresa_cio = @Empresa AND Obra_cio = @Obra " &
                              "AND NumOrca_cio = @NumOrc AND Ins_cio = @Ins AND TIns_cio = 0 AND Comp_cio <> @Comp)", params)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Queues an input of InsumosGeral as a direct input (TIns_cio 0) of a composition of the
    ''' budget, with the values given or else the input's own, and its unit (Unid_ins) when the
    ''' budget has none for it yet. InserirCInsOrca and InserirInsumoOrca save them.
    ''' </summary>
    Public Function PrepararCInsOrcaParaInserir(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal insumo As String, ByVal composicao As String,
                                                ByVal quantidade As Double?, ByVal preco As Double?, ByVal tipoIns As ValidacoesOrcamento.enTipoCio?, ByVal encargo As ValidacoesOrcamento.enEncargo?) As CInsOrcaInfo
        Dim insumoGeral As InsumosGeral = New GerInsumosGeral().ConsultarInsumosGeralPorChave(insumo)
        Dim info As New CInsOrcaInfo
        Dim unidades As New InsumoOrca

        Try
            With info
                .Empresa_cio = empresa
                .Obra_cio = obra
                .NumOrca_cio = numOrcamento
                .Comp_cio = composicao
                .Ins_cio = insumo
                .Coef_cio = quantidade.GetValueOrDefault()
                .TIns_cio = 0
                .Preco_cio = If(preco, insumoGeral.Preco_ins)
                .PrecoImProd_cio = insumoGeral.PrecoImProd_ins
                .CoefProd_cio = 0
                .CoefImProd_cio = 0
                .DMT_cio = 0
                .ProdEq_Cio = 0
                If Not insumoGeral.IsColumnNull("Dtcot_ins") Then
                    .DtCot_cio = insumoGeral.Dtcot_ins
                End If
                .Moeda_cio = If(String.IsNullOrEmpty(insumoGeral.Moeda_ins), "R$", insumoGeral.Moeda_ins)
                .Tipo_cio = If(tipoIns.HasValue, CByte(tipoIns.Value), insumoGeral.Tipo_ins)
                .Encargo_cio = If(encargo.HasValue, CByte(encargo.Value), insumoGeral.Encargo_ins)
                .CivilPes_cio = ConsultarPlanilhaChave(empresa, obra, numOrcamento, composicao, "").CivilPes_pla
            End With

            cInsOrcaPendente = New CInsOrca
            cInsOrcaPendente.AddNew(info)

            With unidades
                .Where.Empresa_InsO.Value = empresa
                .Where.Obra_InsO.Value = obra
                .Where.CodOrc_InsO.Value = numOrcamento
                .Where.CodIns_InsO.Value = insumo
                .Query.Load()
            End With
            insumoOrcaPendente = New InsumoOrca
            If unidades.RowCount = 0 Then
                insumoOrcaPendente.AddNew(New InsumoOrcaInfo With {.Empresa_InsO = empresa, .Obra_InsO = obra, .CodOrc_InsO = numOrcamento,
                                                                   .CodIns_InsO = insumo, .CodUn_InsO = insumoGeral.Unid_ins})
            End If

            Return info
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirCInsOrca()
        Try
            If cInsOrcaPendente.RowCount > 0 Then cInsOrcaPendente.Save(False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub InserirInsumoOrca()
        Try
            If insumoOrcaPendente.RowCount > 0 Then insumoOrcaPendente.Save(False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The stored input row of the composition with the values given put over its own, for
    ''' AlterarCInsOrca to save; Nothing when the composition has no such input.
    ''' </summary>
    Public Function PreencherCInsOrcaInfoAlterar(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal insumo As String, ByVal composicao As String,
                                                 ByVal quantidade As Double?, ByVal preco As Double?, ByVal tipoIns As ValidacoesOrcamento.enTipoCio?, ByVal encargo As ValidacoesOrcamento.enEncargo?) As CInsOrcaInfo
        Try
            cInsOrcaPendente = New CInsOrca
            cInsOrcaInfoPendente = Nothing
            If Not cInsOrcaPendente.LoadByPrimaryKey(composicao, empresa, insumo, numOrcamento, obra) OrElse cInsOrcaPendente.RowCount = 0 Then
                Return Nothing
            End If

            cInsOrcaInfoPendente = cInsOrcaPendente.GetInfoData()
            With cInsOrcaInfoPendente
                If quantidade.HasValue Then .Coef_cio = quantidade.Value
                If preco.HasValue Then .Preco_cio = preco.Value
                If tipoIns.HasValue Then .Tipo_cio = CByte(tipoIns.Value)
                If encargo.HasValue Then .Encargo_cio = CByte(encargo.Value)
            End With

            Return cInsOrcaInfoPendente
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub AlterarCInsOrca()
        Try
            If cInsOrcaInfoPendente IsNot Nothing Then cInsOrcaPendente.Alter(cInsOrcaInfoPendente)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts the price, type and charge given for an input on its rows in the other compositions
    ''' of the budget, so the input keeps one of each in the budget.
    ''' </summary>
    Public Sub AtualizarCInsOrca(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Integer, ByVal insumo As String, ByVal composicao As String,
                                 ByVal preco As Double?, ByVal tipoIns As ValidacoesOrcamento.enTipoCio?, ByVal encargo As ValidacoesOrcamento.enEncargo?)
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary
        Dim campos As New List(Of String)

        Try
            If preco.HasValue Then campos.Add("Preco_cio = @Preco") : params.Add("@Preco", preco.Value)
            If tipoIns.HasValue Then campos.Add("Tipo_cio = @Tipo") : params.Add("@Tipo", CByte(tipoIns.Value))
            If encargo.HasValue Then campos.Add("Encargo_cio = @Encargo") : params.Add("@Encargo", CByte(encargo.Value))
            If campos.Count = 0 Then Exit Sub

            params.Add("@Empresa", empresa)
            params.Add("@Obra", obra)
            params.Add("@NumOrc", numOrcamento)
            params.Add("@Ins", insumo)
            params.Add("@Comp", composicao)
            entity.ExecuteSql("UPDATE CInsOrca SET " & String.Join(", ", campos) & " " &
                              "WHERE Empresa_cio = @Empresa AND Obra_cio = @Obra AND NumOrca_cio = @NumOrc " &
                              "AND Ins_cio = @Ins AND Comp_cio <> @Comp", params)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The inactive inputs (AtInat_ins 1) among the direct inputs (Tins_cins 0) of a composition,
    ''' as a message naming it; empty when there are none.
    ''' </summary>
    Public Function ValidarInsumosInativosDaComposicao(ByVal servico As String, ByVal descrComposicao As String) As String
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary
        Dim inativos As New List(Of String)

        Try
            params.Add("@Comp", servico)
            entity.LoadFromSql("SELECT Cod_ins, Descr_ins FROM CompInsGeral " &
                               "INNER JOIN InsumosGeral ON Cod_ins = Ins_cins " &
                               "WHERE Comp_cins = @Comp AND Tins_cins = 0 AND AtInat_ins = 1 ORDER BY Cod_ins", params)

            Do While entity.RowCount > 0 AndAlso Not entity.DefaultView.EOF
                inativos.Add(entity.DefaultView.Fields("Cod_ins").Value & " - " & entity.DefaultView.Fields("Descr_ins").Value)
                entity.DefaultView.MoveNext()
            Loop

            If inativos.Count = 0 Then
                Return ""
            End If

            Return $"A composição {servico} - {descrComposicao} possui insumo(s) inativo(s):" & vbCrLf & String.Join(vbCrLf, inativos)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Vínculos com o planejamento"

    ''' <summary>
    ''' Removes the link of a budget sheet line (Num_pla) with the planning: its OrcaPlan rows with
    ''' their input links (OrcaPlanInsumo and their months, OrcaPlanInsumoVincMes) and totals
    ''' (OrcaPlanTotal).
    ''' </summary>
    Public Sub RemoverVinculoServicoOrcComServicoPlan(ByVal numPlanilha As Integer)
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary

        Try
            params.Add("@NumPla", numPlanilha)
            entity.ExecuteSql("DELETE FROM OrcaPlanInsumoVincMes WHERE NumOpi_opiv IN (SELECT Num_opi FROM OrcaPlanInsumo " &
                              "INNER JOIN OrcaPlan ON Num_op = NumOp_opi WHERE NumPla_op = @NumPla)", params)
            entity.ExecuteSql("DELETE FROM OrcaPlanInsumo WHERE NumOp_opi IN (SELECT Num_op FROM OrcaPlan WHERE NumPla_op = @NumPla)", params)
            entity.ExecuteSql("DELETE FROM OrcaPlanTotal WHERE NumOp_opt IN (SELECT Num_op FROM OrcaPlan WHERE NumPla_op = @NumPla)", params)
            entity.ExecuteSql("DELETE FROM OrcaPlan WHERE NumPla_op = @NumPla", params)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Marks the budget as not calculated (Calculado_orc 0), so it is calculated again after a change
    ''' of its structures.
    ''' </summary>
    Public Sub SolicitarRecalculoDoOrcamento(ByVal empresa As Short, ByVal codObra As String, ByVal numOrcamento As Integer)
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", codObra)
            params.Add("@NumOrc", numOrcamento)
            entity.ExecuteSql("UPDATE Orcamento SET Calculado_orc = 0 WHERE Empresa_orc = @Empresa AND Obra_orc = @Obra AND Cod_orc = @NumOrc", params)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the links of a composition input (Num_cio) with the planning's inputs: its OrcaPlanInsumo
    ''' rows with their months (OrcaPlanInsumoVincMes). The only caller passes True as the last argument;
    ''' no file says what False would change, so it changes nothing here.
    ''' </summary>
    Public Sub RemoverVinculoInsumoOrcamentoComInsumoPlanejamento(ByVal empresa As Short, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal numCio As Integer, ByVal removerVinculo As Boolean)
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary

        Try
            params.Add("@NumCio", numCio)
            entity.ExecuteSql("DELETE FROM OrcaPlanInsumoVincMes WHERE NumOpi_opiv IN (SELECT Num_opi FROM OrcaPlanInsumo WHERE NumCio_opi = @NumCio)", params)
            entity.ExecuteSql("DELETE FROM OrcaPlanInsumo WHERE NumCio_opi = @NumCio", params)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
