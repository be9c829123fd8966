Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Collections.Specialized

''' <summary>
''' Budget manager: approval and physical-control checks of a budget and the removal of a budget
''' management snapshot (an ABC curve with its items).
''' </summary>
Partial Public Class GerOrcamento

    ''' <summary>
    ''' Kind of a budget sheet line: an item (a grouping line) or a service; ambos takes both.
    ''' </summary>
    Public Enum enTpItem
        item = 0
        servico = 1
        ambos = 2
    End Enum

    ''' <summary>
    ''' True when the budget has an approval that was not deleted (OrcamentoAprov with UsrDel_OrcAp
    ''' empty).
    ''' </summary>
    Public Function VerificarOrcamentoAprovado(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer) As Boolean
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", codObra)
            params.Add("@NumOrc", numOrcamento)
            entity.LoadFromSql("SELECT COUNT(*) AS Qtde " &
                               "FROM OrcamentoAprov " &
                               "WHERE Empresa_OrcAp = @Empresa AND Obra_OrcAp = @Obra AND CodOrc_OrcAp = @NumOrc " &
                               "AND UsrDel_OrcAp IS NULL", params)

            Return entity.RowCount > 0 AndAlso CInt(entity.GetColumn("Qtde")) > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the budget is kept under physical/financial control (ControleFisico_orc).
    ''' </summary>
    Public Function VerificarControleFisicoOrcamento(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer) As Boolean
        Dim orcamento As New Orcamento

        Try
            With orcamento
                .Where.Empresa_orc.Value = empresa
                .Where.Obra_orc.Value = codObra
                .Where.Cod_orc.Value = numOrcamento
                .Query.Load()
            End With

            Return orcamento.RowCount > 0 AndAlso Not orcamento.IsColumnNull(Orcamento.ColumnNames.ControleFisico_orc) AndAlso orcamento.ControleFisico_orc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes one budget management snapshot: the items of the ABC curve numbered numeroGestao,
    ''' then the curve.
    ''' </summary>
    Public Function ExcluirGestaoOrcamento(ByVal numeroGestao As Integer) As ResultadoExecucao
        Dim gerCurva As New GerCurvaABC
        Dim resultado As ResultadoExecucao

        Try
            resultado = gerCurva.ExcluirItensCurvaABCPorABC(numeroGestao)
            If resultado.Sucesso Then
                resultado = gerCurva.ExcluirCurvaABCPorChave(numeroGestao)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The budget by its key (Orcamento), empty when there is none.
    ''' </summary>
    Public Function ConsultarOrcamentoPorChave(ByVal numOrcamento As Integer, ByVal empresa As Integer, ByVal codObra As String) As Orcamento
        Dim orcamento As New Orcamento

        Try
            With orcamento
                .Where.Empresa_orc.Value = empresa
                .Where.Obra_orc.Value = codObra
                .Where.Cod_orc.Value = numOrcamento
                .Query.Load()
            End With

            Return orcamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The budget of the work that is kept under physical/financial control (ControleFisico_orc),
    ''' Nothing when the work has none.
    ''' </summary>
    Public Function ConsultarOrcamentoComControleFisicoPorObra(ByVal empresa As Integer, ByVal codObra As String) As OrcamentoInfo
        Dim orcamento As New Orcamento

        Try
            With orcamento
                .Where.Empresa_orc.Value = empresa
                .Where.Obra_orc.Value = codObra
                .Where.ControleFisico_orc.Value = True
                .Query.Load()
            End With

            If orcamento.RowCount = 0 Then
                Return Nothing
            End If

            Return orcamento.GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The budget sheet line (Planilha) of one service in one item.
    ''' </summary>
    Public Function ConsultarPlanilhaPorChave(ByVal empresa As Integer, ByVal item As String, ByVal numOrcamento As Integer, ByVal codObra As String, ByVal servico As String) As UAU.Repositorio.Planilha
        Dim planilha As New UAU.Repositorio.Planilha

        Try
            With planilha
                .Where.Empresa_pla.Value = empresa
                .Where.Obra_pla.Value = codObra
                .Where.NumOrca_pla.Value = numOrcamento
                .Where.Item_pla.Value = item
                .Where.Serv_pla.Value = servico
                .Query.Load()
            End With

            Return planilha
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The budget sheet lines of a service; an empty item takes the service in every item.
    ''' </summary>
    Public Function ConsultarPlanilhaChave(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal item As String) As UAU.Repositorio.Planilha
        Dim planilha As New UAU.Repositorio.Planilha

        Try
            With planilha
                .Where.Empresa_pla.Value = empresa
                .Where.Obra_pla.Value = codObra
                .Where.NumOrca_pla.Value = numOrcamento
                .Where.Serv_pla.Value = servico
                If Not String.IsNullOrEmpty(item) Then
                    .Where.Item_pla.Value = item
                End If
                .Query.Load()
            End With

            Return planilha
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The schedule distribution (PlanilhaCronograma) of a service of an item in one period.
    ''' </summary>
    Public Function ConsultarPlanilhaCronogramaPorChave(ByVal empresa As Integer, ByVal item As String, ByVal numOrcamento As Integer, ByVal codObra As String, ByVal periodo As Date, ByVal servico As String) As PlanilhaCronograma
        Dim cronograma As New PlanilhaCronograma

        Try
            With cronograma
                .Where.Empresa_plm.Value = empresa
                .Where.Obra_plm.Value = codObra
                .Where.NumOrca_plm.Value = numOrcamento
                .Where.Item_plm.Value = item
                .Where.Serv_plm.Value = servico
                .Where.Periodo_plm.Value = periodo
                .Query.Load()
            End With

            Return cronograma
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The quantity already followed up (PlanilhaAcServico) for a service of an item in one period.
    ''' </summary>
    Public Function ConsultarQtdeAcompOrcaPorPeriodo(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal item As String, ByVal periodo As Date) As Double
        Return SomarAcompOrca(empresa, codObra, numOrcamento, "AND Serv_pas = @Serv AND Item_pas = @Item AND Periodo_pas = @Periodo",
                              New ListDictionary From {{"@Serv", servico}, {"@Item", item}, {"@Periodo", periodo}})
    End Function

    ''' <summary>
    ''' The composition inputs (CInsOrca) of a budget by input, compared with the operator given,
    ''' and by service when one is given.
    ''' </summary>
    Public Function ConsultarCInsOrca(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal insumo As String, ByVal operador As WhereParameter.Operand, ByVal servico As String) As CInsOrca
        Dim cInsOrca As New CInsOrca

        Try
            With cInsOrca
                .Where.Empresa_cio.Value = empresa
                .Where.Obra_cio.Value = codObra
                .Where.NumOrca_cio.Value = numOrcamento
                .Where.Ins_cio.Value = insumo
                .Where.Ins_cio.Operator = operador
                If Not String.IsNullOrEmpty(servico) Then
                    .Where.Comp_cio.Value = servico
                End If
                .Query.Load()
            End With

            Return cInsOrca
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The compositions of the budget that already hold the input as a charge (Encargo_cio); empty
    ''' when none does.
    ''' </summary>
    Public Function ValidarCInsOrcaEncargo(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal insumo As String) As CInsOrca
        Dim cInsOrca As New CInsOrca

        Try
            With cInsOrca
                .Where.Empresa_cio.Value = empresa
                .Where.Obra_cio.Value = codObra
                .Where.NumOrca_cio.Value = numOrcamento
                .Where.Ins_cio.Value = insumo
                .Where.Encargo_cio.Value = 1
                .Query.Load()
            End With

            Return cInsOrca
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that the period falls in the months between the start (Dini_pla) and the end
    ''' (Dfim_pla) of the service in the budget sheet.
    ''' </summary>
    Public Function ValidarPeriodoServicoOrcamento(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal item As String, ByVal periodo As Date) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim planilha As UAU.Repositorio.Planilha
        Dim mes As New Date(periodo.Year, periodo.Month, 1)

        Try
            resultado.Sucesso = True
            planilha = ConsultarPlanilhaPorChave(empresa, item, numOrcamento, codObra, servico)

            If planilha.RowCount = 0 Then
                resultado.Sucesso = False
                resultado.Mensagem = "O serviço " & servico & " do item " & item & " não foi encontrado no orçamento."
                Return resultado
            End If

            If Not planilha.IsColumnNull(UAU.Repositorio.Planilha.ColumnNames.Dini_pla) AndAlso
               mes < New Date(planilha.Dini_pla.Year, planilha.Dini_pla.Month, 1) Then
                resultado.Sucesso = False
            End If

            If Not planilha.IsColumnNull(UAU.Repositorio.Planilha.ColumnNames.Dfim_pla) AndAlso
               mes > New Date(planilha.Dfim_pla.Year, planilha.Dfim_pla.Month, 1) Then
                resultado.Sucesso = False
            End If

            If Not resultado.Sucesso Then
                resultado.Mensagem = "O período " & periodo.ToString("MM/yyyy") & " está fora do período do serviço no orçamento."
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The text of the synchronisation critiques (OrcaPlanPendenciaSinc with StatusPend_opps 1) of
    ''' the budget sheet lines whose numbers (Num_pla) come comma-separated: one block per line,
    ''' its item and service and then each critique.
    ''' </summary>
    Public Function RetornarCriticasSimulacaoSincOrcPlan(ByVal numerosPlanilha As String) As String
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary
        Dim nomes As New List(Of String)
        Dim stbLinhas As New System.Text.StringBuilder
        Dim linhaAtual As Integer = -1

        Try
            For Each numero As String In numerosPlanilha.Split(","c)
                If Not String.IsNullOrWhiteSpace(numero) Then
                    nomes.Add("@NumPla" & nomes.Count)
                    params.Add(nomes(nomes.Count - 1), CInt(numero.Trim))
                End If
            Next

            If nomes.Count = 0 Then
                Return ""
            End If

            entity.LoadFromSql("SELECT Num_pla, Item_pla, Serv_pla, Descr_pla, DescPendencia_opps " &
                               "FROM OrcaPlanPendenciaSinc " &
                               "INNER JOIN Planilha ON Num_pla = NumPla_opps " &
                               "WHERE StatusPend_opps = 1 AND NumPla_opps IN (" & String.Join(", ", nomes) & ") " &
                               "ORDER BY Item_pla, Serv_pla, Num_opps", params)

            Do While entity.RowCount > 0 AndAlso Not entity.DefaultView.EOF
                If CInt(entity.DefaultView.Fields("Num_pla").Value) <> linhaAtual Then
                    linhaAtual = CInt(entity.DefaultView.Fields("Num_pla").Value)
                    stbLinhas.AppendLine(String.Format("Item: {0} Serviço: {1} - {2}", entity.DefaultView.Fields("Item_pla").Value,
                                                       entity.DefaultView.Fields("Serv_pla").Value, entity.DefaultView.Fields("Descr_pla").Value))
                End If
                stbLinhas.AppendLine(String.Format("    {0}", entity.DefaultView.Fields("DescPendencia_opps").Value))
                entity.DefaultView.MoveNext()
            Loop

            Return stbLinhas.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The services of the budget (Planilha lines other than the items, whose service is "-1") with
    ''' their structures (EstruturaOrca, named in ItensDeEstrutura), as the budget export reads them:
    ''' a structure's quantity in place of the service's where it has one.
    ''' </summary>
    Public Function ConsultarItensOrcamento(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Short) As UAUADODB.Recordset
        Dim params As New ListDictionary

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", obra)
            params.Add("@NumOrc", numOrcamento)

            Return New UAU.Repositorio.Planilha().LoadSqlRecordset("SELECT " & CamposItensOrcamento & " " & OrigemItensOrcamento &
                                                                   " ORDER BY Item_pla, Serv_pla, eo.Sequencia_eo", params)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' One page (from 1) of ConsultarItensOrcamento, with the number of pages.
    ''' </summary>
    Public Function ConsultarItensOrcamentoPaginado(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Short, ByVal page As Integer, ByVal pageSize As Integer) As IntegracaoMobileAPI.Orcamento.DTOs.ExportarOrcamentoEstruturaResponsePaginada
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary
        Dim ret As New IntegracaoMobileAPI.Orcamento.DTOs.ExportarOrcamentoEstruturaResponsePaginada

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", obra)
            params.Add("@NumOrc", numOrcamento)
            params.Add("@Inicio", (page - 1) * pageSize + 1)
            params.Add("@Fim", page * pageSize)
            entity.LoadFromSql("SELECT * FROM (SELECT " & CamposItensOrcamento & ", " &
                               "ROW_NUMBER() OVER(ORDER BY Item_pla, Serv_pla, eo.Sequencia_eo) AS RowN, COUNT(*) OVER() AS totalPage " &
                               OrigemItensOrcamento & ") AS A WHERE A.RowN BETWEEN @Inicio AND @Fim ORDER BY A.RowN", params)

            ret.Page = page
            ret.Lista = entity.GetToList(Of IntegracaoMobileAPI.Orcamento.DTOs.ExportarOrcamentoEstruturaList)()
            ret.TotalPage = If(ret.Lista.Count > 0, CInt(Math.Ceiling(ret.Lista(0).totalPage / pageSize)), 1)

            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Const CamposItensOrcamento As String =
        "Empresa_pla AS CodigoEmpresa, Obra_pla AS CodigoObra, NumOrca_pla AS CodigoOrcamento, Item_pla AS Item, " &
        "Serv_pla AS CodigoServico, Descr_pla AS Descricao, eo.CodItem_eo AS CodigoEstrutura, Desc_cger AS Estrutura, " &
        "ISNULL(eo.Qtde_eo, Qdade_pla) AS Quantidade, eo.Sequencia_eo AS Sequencia, Dini_pla AS DataInicio, " &
        "Dfim_pla AS DataFim, Unid_pla AS Unidade, Integrado_pla AS Integrado, " &
        "CodExternoInteg_pla AS CodigoExternoIntegracao, eo.Tipo_eo AS Tipo"

    Private Const OrigemItensOrcamento As String =
        "FROM Planilha " &
        "LEFT JOIN EstruturaOrca AS eo ON eo.Empresa_eo = Empresa_pla AND eo.Obra_eo = Obra_pla " &
        "AND eo.NumOrca_eo = NumOrca_pla AND eo.Item_eo = Item_pla AND eo.Serv_eo = Serv_pla " &
        "LEFT JOIN ItensDeEstrutura ON Codigo_cger = eo.CodItem_eo " &
        "WHERE Empresa_pla = @Empresa AND Obra_pla = @Obra AND NumOrca_pla = @NumOrc AND Serv_pla <> '-1'"

    ''' <summary>
    ''' The budget sheet lines of one kind (the items, whose service is "-1", the services, or both),
    ''' each with the quantity followed up so far (PlanilhaAcServico) as QtdeAcomp.
    ''' </summary>
    Public Function ConsultarPlanilhaPorOrcamentoComAcompanhamento(ByVal empresa As Short, ByVal obra As String, ByVal numOrcamento As Short, ByVal tipoItem As enTpItem) As UAU.Repositorio.Planilha
        Dim planilha As New UAU.Repositorio.Planilha
        Dim params As New ListDictionary

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", obra)
            params.Add("@NumOrc", numOrcamento)
            planilha.LoadFromSql("SELECT Planilha.*, (SELECT ISNULL(SUM(Qtde_pas), 0) FROM PlanilhaAcServico " &
                                 "WHERE Empresa_pas = Empresa_pla AND Obra_pas = Obra_pla AND NumOrca_pas = NumOrca_pla " &
                                 "AND Item_pas = Item_pla AND Serv_pas = Serv_pla) AS QtdeAcomp " &
                                 "FROM Planilha WHERE Empresa_pla = @Empresa AND Obra_pla = @Obra AND NumOrca_pla = @NumOrc" &
                                 If(tipoItem = enTpItem.item, " AND Serv_pla = '-1'", If(tipoItem = enTpItem.servico, " AND Serv_pla <> '-1'", "")) &
                                 " ORDER BY Item_pla, Serv_pla", params)

            Return planilha
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The structures (EstruturaOrca) of a service of an item, each with the quantity followed up so
    ''' far for its sequence (PlanilhaAcServico) as QtdeAcomp.
    ''' </summary>
    Public Function ConsultarEstruturaOrcaComAcompanhamento(ByVal empresa As Integer, ByVal obra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String) As EstruturaOrca
        Dim estrutura As New EstruturaOrca
        Dim params As New ListDictionary

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", obra)
            params.Add("@NumOrc", numOrcamento)
            params.Add("@Item", item)
            params.Add("@Serv", servico)
            estrutura.LoadFromSql("SELECT EstruturaOrca.*, (SELECT ISNULL(SUM(Qtde_pas), 0) FROM PlanilhaAcServico " &
                                  "WHERE Empresa_pas = Empresa_eo AND Obra_pas = Obra_eo AND NumOrca_pas = NumOrca_eo " &
                                  "AND Item_pas = Item_eo AND Serv_pas = Serv_eo AND Sequencia_pas = Sequencia_eo) AS QtdeAcomp " &
                                  "FROM EstruturaOrca WHERE Empresa_eo = @Empresa AND Obra_eo = @Obra AND NumOrca_eo = @NumOrc " &
                                  "AND Item_eo = @Item AND Serv_eo = @Serv ORDER BY Sequencia_eo", params)

            Return estrutura
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The composition inputs (CInsOrca) of the budget in the works of a "empresa|obra,..." list, of one
    ''' composition when one is given, and only the charges (Encargo_cio 1) when somenteEncargos.
    ''' </summary>
    Public Function ConsultarInsumosOrcamento(ByVal empresaObra As String, ByVal numOrcamento As Integer, ByVal somenteEncargos As Boolean, ByVal composicao As String) As CInsOrca
        Dim cInsOrca As New CInsOrca
        Dim params As New ListDictionary

        Try
            params.Add("@EmpresaObra", empresaObra)
            params.Add("@NumOrc", numOrcamento)
            params.Add("@Comp", If(composicao, ""))
            cInsOrca.LoadFromSql("SELECT CInsOrca.* FROM CInsOrca " &
                                 "INNER JOIN fn_ListEmpObr(@EmpresaObra, ',') AS EmpObr ON EmpObr.Empresa = Empresa_cio AND EmpObr.Obra = Obra_cio " &
                                 "WHERE NumOrca_cio = @NumOrc AND (@Comp = '' OR Comp_cio = @Comp)" &
                                 If(somenteEncargos, " AND Encargo_cio = 1", "") & " ORDER BY Comp_cio, Ins_cio", params)

            Return cInsOrca
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
