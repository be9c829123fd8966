Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Collections.Specialized

''' <summary>
''' Budget manager: the budget sheet lines (Planilha), their schedule distribution
''' (PlanilhaCronograma, EstruturaOrcaCronograma) and their follow-ups (PlanilhaAcServico).
''' </summary>
Partial Public Class GerOrcamento

    ''' <summary>
    ''' Every budget sheet line (Planilha) of the budget.
    ''' </summary>
    Public Function BuscarListaPlanilha(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer) As List(Of PlanilhaInfo)
        Dim planilha As New UAU.Repositorio.Planilha

        Try
            With planilha
                .Where.Empresa_pla.Value = empresa
                .Where.Obra_pla.Value = codObra
                .Where.NumOrca_pla.Value = numOrcamento
                .Query.Load()
            End With

            Return ListarPlanilha(planilha)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The services of the budget that carry an external integration code but are not integrated
    ''' (Integrado_pla 0); item lines (servico "-1") are left out.
    ''' </summary>
    Public Function BuscarListaPlanilhaPorServicoDesintegrado(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer) As List(Of PlanilhaInfo)
        Dim planilha As New UAU.Repositorio.Planilha

        Try
            With planilha
                .Where.Empresa_pla.Value = empresa
                .Where.Obra_pla.Value = codObra
                .Where.NumOrca_pla.Value = numOrcamento
                .Where.Serv_pla.Value = "-1"
                .Where.Serv_pla.Operator = WhereParameter.Operand.NotEqual
                .Where.Integrado_pla.Value = False
                .Where.CodExternoInteg_pla.Operator = WhereParameter.Operand.IsNotNull
                .Query.Load()
            End With

            Return ListarPlanilha(planilha)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ListarPlanilha(ByVal planilha As UAU.Repositorio.Planilha) As List(Of PlanilhaInfo)
        Dim lista As New List(Of PlanilhaInfo)

        Do While planilha.RowCount > 0 AndAlso Not planilha.DefaultView.EOF
            lista.Add(planilha.GetInfoData())
            planilha.DefaultView.MoveNext()
        Loop

        Return lista
    End Function

    ''' <summary>
    ''' The budget sheet lines of a service, as a recordset; an empty item takes the service in
    ''' every item.
    ''' </summary>
    Public Function ConsultarPlanilha(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal item As String) As UAUADODB.Recordset
        Try
            Return ConsultarPlanilhaChave(empresa, codObra, numOrcamento, servico, item).DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The budget sheet lines (Planilha) with the external integration code given.
    ''' </summary>
    Public Function ConsultarPlanilhaPorChaveIntegracao(ByVal codExternoIntegracao As String) As UAU.Repositorio.Planilha
        Dim planilha As New UAU.Repositorio.Planilha

        Try
            planilha.Where.CodExternoInteg_pla.Value = codExternoIntegracao
            planilha.Query.Load()

            Return planilha
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirPlanilha(ByVal info As PlanilhaInfo)
        Using planilha As New UAU.Repositorio.Planilha
            planilha.Insert(info)
        End Using
    End Sub

    Public Sub AtualizarPlanilha(ByVal info As PlanilhaInfo)
        Using planilha As New UAU.Repositorio.Planilha
            planilha.Alter(info)
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the budget sheet line by its key (empresa, obra, budget, item and service).
    ''' </summary>
    Public Sub ExcluirPlanilha(ByVal info As PlanilhaInfo)
        Using planilha As New UAU.Repositorio.Planilha
            planilha.Delete(info)
        End Using
    End Sub

    ''' <summary>
    ''' The schedule distribution (PlanilhaCronograma) of a service of an item, by period.
    ''' </summary>
    Public Function ConsultarPlanilhaCronograma(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String) As PlanilhaCronograma
        Dim cronograma As New PlanilhaCronograma

        Try
            With cronograma
                .Where.Empresa_plm.Value = empresa
                .Where.Obra_plm.Value = codObra
                .Where.NumOrca_plm.Value = numOrcamento
                .Where.Item_plm.Value = item
                .Where.Serv_plm.Value = servico
                .Query.AddOrderBy(PlanilhaCronograma.ColumnNames.Periodo_plm)
                .Query.Load()
            End With

            Return cronograma
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The quantity distributed in the schedule (PlanilhaCronograma) for a service of an item.
    ''' </summary>
    Public Function ConsultarTotalPlanilhaCronograma(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String) As Double
        Return CDbl(ConsultarDistribuicaoOrc(True, empresa, codObra, numOrcamento, servico, item, "").Fields("Total").Value)
    End Function

    ''' <summary>
    ''' The schedule distribution (PlanilhaCronograma) of a service of an item, in the period
    ''' given or, when it is empty, in every period: somenteTotal gives one row, Total, the
    ''' quantity distributed; otherwise the rows.
    ''' </summary>
    Public Function ConsultarDistribuicaoOrc(ByVal somenteTotal As Boolean, ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal item As String, ByVal periodo As String) As UAUADODB.Recordset
        Dim cronograma As New PlanilhaCronograma
        Dim params As New ListDictionary
        Dim sql As String

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", codObra)
            params.Add("@NumOrc", numOrcamento)
            params.Add("@Serv", servico)
            params.Add("@Item", item)
            sql = If(somenteTotal, "SELECT ISNULL(SUM(Qtde_plm), 0) AS Total ", "SELECT * ") &
                  "FROM PlanilhaCronograma " &
                  "WHERE Empresa_plm = @Empresa AND Obra_plm = @Obra AND NumOrca_plm = @NumOrc " &
                  "AND Serv_plm = @Serv AND Item_plm = @Item"
            If Not String.IsNullOrEmpty(periodo) Then
                params.Add("@Periodo", CDate(periodo))
                sql &= " AND Periodo_plm = @Periodo"
            End If

            Return cronograma.LoadSqlRecordset(sql, params)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirPlanilhaCronograma(ByVal info As PlanilhaCronogramaInfo)
        Using cronograma As New PlanilhaCronograma
            cronograma.Insert(info)
        End Using
    End Sub

    Public Sub AtualizarPlanilhaCronograma(ByVal info As PlanilhaCronogramaInfo)
        Using cronograma As New PlanilhaCronograma
            cronograma.Alter(info)
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the schedule distribution of one period of a service (PlanilhaCronograma).
    ''' </summary>
    Public Sub ExcluirPlanilhaCronograma(ByVal info As PlanilhaCronogramaInfo)
        Using cronograma As New PlanilhaCronograma
            cronograma.Delete(info)
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the whole schedule distribution of a service of an item: every period of the
    ''' service (PlanilhaCronograma) and of its structures (EstruturaOrcaCronograma).
    ''' </summary>
    Public Sub ExcluirDistribuicaoCronogramaGeral(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String)
        Dim cronograma As New PlanilhaCronograma
        Dim estruturaCronograma As New EstruturaOrcaCronograma

        Try
            With estruturaCronograma
                .Where.Empresa_eoc.Value = empresa
                .Where.Obra_eoc.Value = codObra
                .Where.NumOrca_eoc.Value = numOrcamento
                .Where.Item_eoc.Value = item
                .Where.Serv_eoc.Value = servico
                .Query.DeleteFromQuery("AND")
            End With

            With cronograma
                .Where.Empresa_plm.Value = empresa
                .Where.Obra_plm.Value = codObra
                .Where.NumOrca_plm.Value = numOrcamento
                .Where.Item_plm.Value = item
                .Where.Serv_plm.Value = servico
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The schedule distribution of the structures of a service (EstruturaOrcaCronograma) in one
    ''' period; an empty sequence takes every structure.
    ''' </summary>
    Public Function ConsultarEstruturaOrcaCronograma(ByVal empresa As Short, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String, ByVal sequencia As String, ByVal periodo As Date) As EstruturaOrcaCronograma
        Dim estruturaCronograma As New EstruturaOrcaCronograma

        Try
            With estruturaCronograma
                .Where.Empresa_eoc.Value = empresa
                .Where.Obra_eoc.Value = codObra
                .Where.NumOrca_eoc.Value = numOrcamento
                .Where.Item_eoc.Value = item
                .Where.Serv_eoc.Value = servico
                .Where.Periodo_eoc.Value = periodo
                If Not String.IsNullOrEmpty(sequencia) Then
                    .Where.Sequencia_eoc.Value = sequencia
                End If
                .Query.Load()
            End With

            Return estruturaCronograma
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ExcluirEstruturaOrcaCronograma(ByVal info As EstruturaOrcaCronogramaInfo)
        Using estruturaCronograma As New EstruturaOrcaCronograma
            estruturaCronograma.Delete(info)
        End Using
    End Sub

    ''' <summary>
    ''' The follow-ups (PlanilhaAcServico) of one structure (sequence) of a service of an item, or, with Like, of the
    ''' structures whose sequence matches the pattern given.
    ''' </summary>
    Public Function ConsultarPlanilhaAcServico(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal item As String, ByVal sequencia As String, Optional ByVal operador As WhereParameter.Operand = WhereParameter.Operand.Equal) As PlanilhaAcServico
        Dim acompanhamento As New PlanilhaAcServico

        Try
            With acompanhamento
                .Where.Empresa_pas.Value = empresa
                .Where.Obra_pas.Value = codObra
                .Where.NumOrca_pas.Value = numOrcamento
                .Where.Serv_pas.Value = servico
                .Where.Item_pas.Value = item
                .Where.Sequencia_pas.Value = sequencia
                .Where.Sequencia_pas.Operator = operador
                .Query.Load()
            End With

            Return acompanhamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every follow-up (PlanilhaAcServico) of a service of an item.
    ''' </summary>
    Public Sub ExcluirPlanilhaAcServicoPorChave(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal item As String, ByVal servico As String)
        Dim acompanhamento As New PlanilhaAcServico

        Try
            With acompanhamento
                .Where.Empresa_pas.Value = empresa
                .Where.Obra_pas.Value = codObra
                .Where.NumOrca_pas.Value = numOrcamento
                .Where.Item_pas.Value = item
                .Where.Serv_pas.Value = servico
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The quantity followed up (PlanilhaAcServico) for a service of an item, in every period.
    ''' </summary>
    Public Function ConsultarQtdeAcompOrcaPorServico(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal item As String) As Double
        Return SomarAcompOrca(empresa, codObra, numOrcamento, "AND Serv_pas = @Serv AND Item_pas = @Item",
                              New ListDictionary From {{"@Serv", servico}, {"@Item", item}})
    End Function

    ''' <summary>
    ''' The quantity followed up (PlanilhaAcServico) for the services of an item: the item itself
    ''' and the items below it (the item plus a dot, as 02.01 below 02).
    ''' </summary>
    Public Function ConsultarQtdeAcompOrcaPorItem(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal item As String) As Double
        Return SomarAcompOrca(empresa, codObra, numOrcamento, "AND (Item_pas = @Item OR Item_pas LIKE @ItemAbaixo)",
                              New ListDictionary From {{"@Item", item}, {"@ItemAbaixo", item & ".%"}})
    End Function

    ''' <summary>
    ''' True when a service of an item has a follow-up (PlanilhaAcServico) in a month before the
    ''' month of dataInicio or after the month of dataFim; a date left empty ("") sets no bound.
    ''' </summary>
    Public Function VerificarAcompForaPeriodo(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal item As String, ByVal dataInicio As Object, ByVal dataFim As Object) As Boolean
        Dim params As New ListDictionary From {{"@Serv", servico}, {"@Item", item}}
        Dim limites As New List(Of String)

        If IsDate(dataInicio) Then
            params.Add("@Inicio", New Date(CDate(dataInicio).Year, CDate(dataInicio).Month, 1))
            limites.Add("Periodo_pas < @Inicio")
        End If
        If IsDate(dataFim) Then
            params.Add("@FimSeguinte", New Date(CDate(dataFim).Year, CDate(dataFim).Month, 1).AddMonths(1))
            limites.Add("Periodo_pas >= @FimSeguinte")
        End If
        If limites.Count = 0 Then
            Return False
        End If

        Return SomarAcompOrca(empresa, codObra, numOrcamento, "AND Serv_pas = @Serv AND Item_pas = @Item AND (" & String.Join(" OR ", limites) & ")", params) <> 0
    End Function

    ''' <summary>
    ''' The sum of Qtde_pas of the follow-ups of the budget that meet the condition given, with
    ''' the values it takes in params.
    ''' </summary>
    Private Function SomarAcompOrca(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal condicao As String, ByVal params As ListDictionary) As Double
        Dim entity As New SqlClientEntity

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", codObra)
            params.Add("@NumOrc", numOrcamento)
            entity.LoadFromSql("SELECT ISNULL(SUM(Qtde_pas), 0) AS Qtde " &
                               "FROM PlanilhaAcServico " &
                               "WHERE Empresa_pas = @Empresa AND Obra_pas = @Obra AND NumOrca_pas = @NumOrc " & condicao, params)

            If entity.RowCount = 0 OrElse IsDBNull(entity.GetColumn("Qtde")) Then
                Return 0
            End If

            Return CDbl(entity.GetColumn("Qtde"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>What BuscaValoresEstruturaCronograma sums over a structure's schedule.</summary>
    Public Enum EnEstrutCronog
        ''' <summary>The quantity distributed (Qtde_eoc).</summary>
        QuantidadeDistribuida
    End Enum

    ''' <summary>
    ''' The quantity distributed in the schedule of one structure (sequence) of a service of an item
    ''' (EstruturaOrcaCronograma), in the period given or, when it is empty, in every period.
    ''' </summary>
    Public Function BuscaValoresEstruturaCronograma(ByVal valor As EnEstrutCronog, ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer, ByVal servico As String, ByVal item As String, ByVal sequencia As String, ByVal periodo As String) As Double
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary
        Dim sql As String

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", codObra)
            params.Add("@NumOrc", numOrcamento)
            params.Add("@Serv", servico)
            params.Add("@Item", item)
            params.Add("@Seq", sequencia)
            sql = "SELECT ISNULL(SUM(Qtde_eoc), 0) AS Total FROM EstruturaOrcaCronograma " &
                  "WHERE Empresa_eoc = @Empresa AND Obra_eoc = @Obra AND NumOrca_eoc = @NumOrc " &
                  "AND Serv_eoc = @Serv AND Item_eoc = @Item AND Sequencia_eoc = @Seq"
            If Not String.IsNullOrEmpty(periodo) Then
                params.Add("@Periodo", CDate(periodo))
                sql &= " AND Periodo_eoc = @Periodo"
            End If
            entity.LoadFromSql(sql, params)

            Return CDbl(entity.GetColumn("Total"))
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
