' Reads, writes and deletes planned-total service rows (PlanTotal) and their structure rows
' (EstruturaPlanTotal, and the month rows in EstruturaPlan) for one company and job. It works
' through the data-access entities' Where/Query objects and, in several queries, through SQL text
' built with String.Format, with single quotes in text arguments doubled. The two high-level
' structure methods load every structure row of a service into a list, run a Validar* method,
' write the row, and then recompute the enclosing level's quantity as the sum of the item rows
' under it. Each Validar* method passes the user held in _usuario to the permission manager, so
' the user must be set through the constructor or Usuario before those calls. Business-rule
' failures come back as a ResultadoExecucao with Sucesso not set to True and a Mensagem, while
' database errors are rethrown. Option Strict Off lets late-bound field values and narrowing
' conversions, such as Integer to Short, compile without explicit casts.
Option Strict Off
Option Explicit On
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' The only instance state is the user name and the disposal flag. Every method creates its own
''' entity objects, so calls share nothing except _usuario, and methods may be called in any order
''' once the user is set.
''' </summary>
<ComClass()> Public Class GerPlanTotal
    Implements IDisposable

    ''' <summary>
    ''' Login checked by the Validar* methods. An empty or Nothing value makes the two PlanTotal
    ''' validations stop with a message, while the two structure validations hand it straight to the
    ''' permission check.
    ''' </summary>
    Private _usuario As String
    Private disposedValue As Boolean ' To detect redundant calls

    Public Property Usuario As String
        Get
            Return _usuario
        End Get
        Set(value As String)
            _usuario = value
        End Set
    End Property


    ''' <summary>
    ''' Leaves the user unset. Set Usuario before calling a Validar* method or the high-level
    ''' structure insert and update, because those check permissions with it.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores the login that the Validar* methods and the structure insert and update use for their
    ''' permission checks.
    ''' </summary>
    Public Sub New(ByVal usuario As String)
        _usuario = usuario
    End Sub

    ''' <summary>
    ''' The values 0 and 1 are what Tipo_ept stores. InserirEstruturaPlanTotal rejects any other
    ''' value. A Nivel row carries the sum of the Item rows whose sequence starts with its own, and
    ''' ValidarAtualizacaoEstruturaPlanejamento refuses direct edits to Nivel rows.
    ''' </summary>
    Public Enum EnTipoEstruturaPL
        Nivel
        Item
    End Enum

    Private Enum EnTipoControleExterno
        SemControle
        Orcamento
        Planejamento
        Ambos
    End Enum

#Region "Methods"
    ''' <summary>
    ''' Loads at most the single row of the full six-part service key. Callers test existence
    ''' through RowCount or GetInfoData on the returned entity.
    ''' </summary>
    Public Function ConsultarPlanTotalPorChave(Empresa As Short, Obra As String, Item As String, Servico As String,
                                               Produto As Integer, Contrato As Integer) As PlanTotal
        Dim oPlanTotal As New PlanTotal()
        Try
            ' LoadByPrimaryKey takes the key as contract, company, item, job, product, service, so
            ' the arguments are reordered here. Swapping two of the same-typed string arguments
            ' would still compile but would look up a different row.
            oPlanTotal.LoadByPrimaryKey(Contrato, Empresa, Item, Obra, Produto, Servico)
            Return oPlanTotal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the quantity not yet distributed month by month, computed as the service total minus
    ''' the sum of its PlanServ rows. Example: Qtde_plt 100 with PlanServ rows of 30 and 20 gives
    ''' 50. Because the join is INNER, a service with no PlanServ rows yields no row at all, and the
    ''' method returns 0 rather than the full total.
    ''' </summary>
    Public Function ConsultarSaldoServicoPlanejado(empresa As Short, obra As String, item As String, servico As String,
         produto As Short, contrato As Short) As Double
        Dim sql As New Text.StringBuilder
        Dim oPlanTotal As New PlanTotal
        Dim saldoServico As Double = 0

        Try
            ' Grouping by Qtde_plt lets the single total sit next to the aggregate SUM in the
            ' select list. Numeric keys go in as literals, and text keys have their quotes
            ' doubled, so a job code A'1 becomes 'A''1'.
            sql.Append(String.Format("SELECT PlanTotal.Qtde_plt - SUM(PlanServ.qdade_pls) AS QUANTIDADE_PL
                         FROM PlanTotal
                         INNER JOIN PlanServ 
                         ON PlanTotal.Empresa_plt = PlanServ.Empresa_pls
                         AND PlanTotal.Obra_plt = PlanServ.Obra_pls
                         AND PlanTotal.Item_plt = PlanServ.Item_pls
                         AND PlanTotal.Serv_plt = PlanServ.Serv_pls
                         AND PlanTotal.Prod_plt = PlanServ.Prod_pls
                         AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
                         WHERE Empresa_plt = {0} 
                         AND Obra_plt = '{1}' 
                         AND Item_plt = '{2}' 
                         AND Serv_plt = '{3}' 
                         AND Prod_plt = {4} 
                         AND Contrato_plt = {5}
                         GROUP BY Qtde_plt", empresa, Replace(obra, "'", "''"), Replace(item, "'", "''"), Replace(servico, "'", "''"), produto, contrato))

            oPlanTotal.loadDefaultView(sql.ToString)

            If oPlanTotal.RowCount > 0 Then
                ' The field value is late-bound and converted to Double under Option Strict Off.
                ' Only the first row is read, which is fine because the full key filter returns at
                ' most one group.
                saldoServico = oPlanTotal.DefaultView.Fields("QUANTIDADE_PL").Value

            End If

            Return saldoServico

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Filters on the external integration code only, so the entity may hold several rows or none.
    ''' Callers must check RowCount before reading fields.
    ''' </summary>
    Public Function ConsultarPlanTotalPorCodigoExterno(Codigoexterno As String) As PlanTotal
        Dim oInfoPlanTotal As New PlanTotal()
        Try
            oInfoPlanTotal.Where.CodExternoInteg_plt.Value = Codigoexterno
            oInfoPlanTotal.Query.Load()
            Return oInfoPlanTotal
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Leaves out rows whose service code is '-1', which ConsultarPlanTotalPorObraComItem keeps.
    ''' The result is sorted by the key columns, with contract and product ahead of item and
    ''' service.
    ''' </summary>
    Public Function ConsultarPlanTotalPorObra(empresa As Short, obra As String) As PlanTotal
        Dim oPlanTotal As New PlanTotal()
        Dim sql As New Text.StringBuilder
        Try
            sql.Append(String.Format(" SELECT * FROM PlanTotal   
                          WHERE Empresa_plt = {0} AND Obra_plt = '{1}' AND serv_plt <> '-1'
                          ORDER BY Empresa_plt, Obra_plt, Contrato_plt, Prod_plt, Item_plt, Serv_plt ", empresa, Replace(obra, "'", "''")))
            oPlanTotal.loadDefaultView(sql.ToString)
            ConsultarPlanTotalPorObra = oPlanTotal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same query as ConsultarPlanTotalPorObra but without the service '-1' exclusion, so every
    ''' PlanTotal row of the job comes back in key order.
    ''' </summary>
    Public Function ConsultarPlanTotalPorObraComItem(empresa As Short, obra As String) As PlanTotal
        Dim oPlanTotal As New PlanTotal()
        Dim sql As New Text.StringBuilder
        Try
            sql.Append(String.Format(" SELECT * FROM PlanTotal   
                          WHERE Empresa_plt = {0} 
                          AND Obra_plt = '{1}' 
                          ORDER BY Empresa_plt, Obra_plt, Contrato_plt, Prod_plt, Item_plt, Serv_plt ", empresa, Replace(obra, "'", "''")))

            oPlanTotal.loadDefaultView(sql.ToString)
            ConsultarPlanTotalPorObraComItem = oPlanTotal

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Selects service rows that carry an external integration code while Integrado_plt is 0. Rows
    ''' with service '-1' and rows without an external code are left out.
    ''' </summary>
    Public Function ConsultarServicoPlanejadoDesintegrado(empresa As Short, obra As String) As PlanTotal
        Dim oPlanTotal As New PlanTotal()
        Dim sql As New Text.StringBuilder
        Try
            sql.Append(String.Format(" SELECT * FROM PlanTotal 
                          WHERE Empresa_plt = {0} AND Obra_plt = '{1}' AND serv_plt <> '-1' AND Integrado_plt = 0 AND CodExternoInteg_plt IS NOT NULL
                          ORDER BY Empresa_plt, Obra_plt, Contrato_plt, Prod_plt, Item_plt, Serv_plt ", empresa, Replace(obra, "'", "''")))
            oPlanTotal.loadDefaultView(sql.ToString)
            Return oPlanTotal
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sucesso becomes True only when Insert returns without an exception. Any failure reaches the
    ''' caller as an exception, never as a result message.
    ''' </summary>
    Public Function InserirPlanTotal(Info As PlanTotalInfo) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim oPlanTotal As New PlanTotal()
        Try
            oPlanTotal.Insert(Info)
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes every column of Info back through Alter. Unlike the structure update path, no
    ''' Validar* method runs here, so callers validate first if they need to.
    ''' </summary>
    Public Function AtualizarPlanTotal(Info As PlanTotalInfo) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim oPlanTotal As New PlanTotal()
        Try
            oPlanTotal.Alter(Info)
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the delete filter column by column. A key column is filtered when it is not null in
    ''' Info; only a null column falls through to the value test. Any key column left out widens the
    ''' delete to every row matching the remaining columns. Dependent rows in other tables are not
    ''' touched.
    ''' </summary>
    Public Function ExcluirPlanTotal(InfoPlanTotal As PlanTotalInfo) As ResultadoExecucao

        Dim oResultadoExecucao As New ResultadoExecucao
        Dim oPlanTotal As New PlanTotal()
        Try


            With oPlanTotal
                If Not InfoPlanTotal.IsColumnNull(PlanTotal.ColumnNames.Empresa_plt) OrElse
                   InfoPlanTotal.Empresa_plt > 0 Then
                    .Where.Empresa_plt.Value = InfoPlanTotal.Empresa_plt
                End If
                If Not InfoPlanTotal.IsColumnNull(PlanTotal.ColumnNames.Obra_plt) OrElse
                   InfoPlanTotal.Obra_plt <> "" Then
                    .Where.Obra_plt.Value = InfoPlanTotal.Obra_plt
                End If
                If Not InfoPlanTotal.IsColumnNull(PlanTotal.ColumnNames.Prod_plt) OrElse
                   InfoPlanTotal.Prod_plt > 0 Then
                    .Where.Prod_plt.Value = InfoPlanTotal.Prod_plt
                End If
                If Not InfoPlanTotal.IsColumnNull(PlanTotal.ColumnNames.Contrato_plt) OrElse
                   InfoPlanTotal.Contrato_plt > 0 Then
                    .Where.Contrato_plt.Value = InfoPlanTotal.Contrato_plt
                End If
                If Not InfoPlanTotal.IsColumnNull(PlanTotal.ColumnNames.Item_plt) OrElse
                   InfoPlanTotal.Item_plt <> "" Then
                    .Where.Item_plt.Value = InfoPlanTotal.Item_plt
                End If
                If Not InfoPlanTotal.IsColumnNull(PlanTotal.ColumnNames.Serv_plt) OrElse
                   InfoPlanTotal.Serv_plt <> "" Then
                    .Where.Serv_plt.Value = InfoPlanTotal.Serv_plt
                End If
                ' DeleteFromQuery runs the delete with the Where values set above, so it must come
                ' after all of them.
                .Query.DeleteFromQuery()
            End With
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' All six key columns are always filtered, so this deletes at most the rows of that exact
    ''' service key. Dependent tables are cleared separately by ExcluirDependenciasPlanTotal.
    ''' </summary>
    Public Function ExcluirPlanTotal(empresa As Short, obra As String, item As String, servico As String,
                                     produto As Integer, contrato As Integer) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim oPlanTotal As New PlanTotal()
        Try
            With oPlanTotal
                .Where.Empresa_plt.Value = empresa
                .Where.Obra_plt.Value = obra
                .Where.Prod_plt.Value = produto
                .Where.Contrato_plt.Value = contrato
                .Where.Item_plt.Value = item
                .Where.Serv_plt.Value = servico
                .Query.DeleteFromQuery()
            End With
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Removes the rows in other tables tied to one service key: compositions, structure,
    ''' controlled items, equipment hours, month values, de-para links, predecessor links in both
    ''' directions, closed-service rows, production tipology links and task links. The PlanTotal row
    ''' itself stays. No transaction is opened here, so an exception partway through reaches the
    ''' caller after the earlier deletes have already run.
    ''' </summary>
    Public Function ExcluirDependenciasPlanTotal(empresa As Short, obra As String, item As String, servico As String,
                                                 produto As Integer, contrato As Integer) As ResultadoExecucao

        Dim infoPlanTotal As New PlanTotalInfo
        Dim oResultadoExecucao As New ResultadoExecucao

        Try
            Try
                ' The PlanTotal row is read first only to get Id_plt, which the predecessor links
                ' use instead of the composite key. Any exception while loading the row or reading
                ' its data becomes the "no record" message, Sucesso is not set, and nothing is
                ' deleted.
                infoPlanTotal = ConsultarPlanTotalPorChave(empresa, obra, item, servico, produto, contrato).GetInfoData()
            Catch ex As Exception
                oResultadoExecucao.Mensagem = "Não há registro de serviço para o código informado"
                Return oResultadoExecucao
            End Try

            'Excluindo composições
            Using oCompInsMatriz As New CompInsMatriz
                ' Each block filters on all six key columns under that table's own column names.
                ' The Using statement disposes the entity as soon as its delete has run.
                With oCompInsMatriz
                    oCompInsMatriz.Where.Empresa_CinsM.Value = empresa
                    oCompInsMatriz.Where.Obra_CinsM.Value = obra
                    oCompInsMatriz.Where.Item_CInsM.Value = item
                    oCompInsMatriz.Where.Serv_CInsM.Value = servico
                    oCompInsMatriz.Where.Prod_CInsM.Value = produto
                    oCompInsMatriz.Where.Contrato_CInsM.Value = contrato
                    .Query.DeleteFromQuery()
                End With
            End Using

            'Excluindo estrutura de planejamento total
            Using oEstruturaPlanTotal As New EstruturaPlanTotal
                With oEstruturaPlanTotal
                    oEstruturaPlanTotal.Where.Empresa_ept.Value = empresa
                    oEstruturaPlanTotal.Where.Obra_ept.Value = obra
                    oEstruturaPlanTotal.Where.Item_ept.Value = item
                    oEstruturaPlanTotal.Where.Serv_ept.Value = servico
                    oEstruturaPlanTotal.Where.Prod_ept.Value = produto
                    oEstruturaPlanTotal.Where.Contrato_ept.Value = contrato
                    .Query.DeleteFromQuery()
                End With
            End Using

            'Excluindo itens controlado?
            Using oItensContPl As New ItensContPl
                With oItensContPl
                    oItensContPl.Where.Empresa_icp.Value = empresa
                    oItensContPl.Where.Obra_icp.Value = obra
                    oItensContPl.Where.Item_icp.Value = item
                    oItensContPl.Where.Serv_icp.Value = servico
                    oItensContPl.Where.Prod_icp.Value = produto
                    oItensContPl.Where.Contrato_icp.Value = contrato
                    .Query.DeleteFromQuery()
                End With
            End Using

            ' This table names its product column Produto_phs rather than following the Prod_
            ' pattern of the other tables.
            Using oPatrimonioHorasServ As New PatrimonioHorasServ
                With oPatrimonioHorasServ
                    oPatrimonioHorasServ.Where.Empresa_phs.Value = empresa
                    oPatrimonioHorasServ.Where.Obra_phs.Value = obra
                    oPatrimonioHorasServ.Where.Item_phs.Value = item
                    oPatrimonioHorasServ.Where.Serv_phs.Value = servico
                    oPatrimonioHorasServ.Where.Produto_phs.Value = produto
                    oPatrimonioHorasServ.Where.Contrato_phs.Value = contrato
                    .Query.DeleteFromQuery()
                End With
            End Using

            'Excluindo valores mês a mês
            Using oPlanServ As New PlanServ
                With oPlanServ
                    oPlanServ.Where.Empresa_pls.Value = empresa
                    oPlanServ.Where.Obra_pls.Value = obra
                    oPlanServ.Where.Item_pls.Value = item
                    oPlanServ.Where.Serv_pls.Value = servico
                    oPlanServ.Where.Prod_pls.Value = produto
                    oPlanServ.Where.Contrato_pls.Value = contrato
                    .Query.DeleteFromQuery()
                End With
            End Using

            'Excluindo composições que predecessoras
            Using oPlantTotalDePara As New PlantTotalDePara

                With oPlantTotalDePara
                    oPlantTotalDePara.Where.Empresa_pltdp.Value = empresa
                    oPlantTotalDePara.Where.Obra_pltdp.Value = obra
                    oPlantTotalDePara.Where.Item_pltdp.Value = item
                    oPlantTotalDePara.Where.Serv_pltdp.Value = servico
                    oPlantTotalDePara.Where.Prod_pltdp.Value = produto
                    oPlantTotalDePara.Where.Contrato_pltdp.Value = contrato
                    .Query.DeleteFromQuery()
                End With

            End Using

            'Excluindo composições com predecessoras
            Using oPredPlanServFilhos As New PredPlanServ
                ' Deletes links in which this service is the predecessor, matched through
                ' IdPred_pps.
                With oPredPlanServFilhos
                    oPredPlanServFilhos.Where.Empresa_pps.Value = empresa
                    oPredPlanServFilhos.Where.Obra_pps.Value = obra
                    ' Links are keyed by company, job and the service's numeric Id. That is why
                    ' Id_plt had to be loaded before any delete ran.
                    oPredPlanServFilhos.Where.IdPred_pps.Value = infoPlanTotal.Id_plt
                    .Query.DeleteFromQuery()
                End With

            End Using

            'Excluindo composições com predecessores
            Using oPredPlanServPai As New PredPlanServ

                ' Deletes links in which this service is the successor, matched through Id_pps.
                ' Both passes are needed so that no link refers to the Id in either role.
                With oPredPlanServPai
                    oPredPlanServPai.Where.Empresa_pps.Value = empresa
                    oPredPlanServPai.Where.Obra_pps.Value = obra
                    oPredPlanServPai.Where.Id_pps.Value = infoPlanTotal.Id_plt
                    .Query.DeleteFromQuery()
                End With

            End Using

            Using oServicoFechado As New ServicoFechado
                With oServicoFechado
                    oServicoFechado.Where.Empresa_sf.Value = empresa
                    oServicoFechado.Where.Obra_sf.Value = obra
                    oServicoFechado.Where.Item_sf.Value = item
                    ' This table holds the service code in Comp_sf instead of a Serv_ column.
                    oServicoFechado.Where.Comp_sf.Value = servico
                    oServicoFechado.Where.Prod_sf.Value = produto
                    oServicoFechado.Where.Contrato_sf.Value = contrato
                    .Query.DeleteFromQuery()
                End With
            End Using

            Using oServicosTipologiaProducao As New ServicosTipologiaProducao
                With oServicosTipologiaProducao
                    oServicosTipologiaProducao.Where.Empresa_stp.Value = empresa
                    oServicosTipologiaProducao.Where.Obra_stp.Value = obra
                    oServicosTipologiaProducao.Where.Item_stp.Value = item
                    oServicosTipologiaProducao.Where.Serv_stp.Value = servico
                    oServicosTipologiaProducao.Where.Prod_stp.Value = produto
                    oServicosTipologiaProducao.Where.Contrato_stp.Value = contrato
                    .Query.DeleteFromQuery()
                End With
            End Using

            Using oTarefaServico As New TarefaServico
                With oTarefaServico
                    oTarefaServico.Where.Empresa_TarSer.Value = empresa
                    oTarefaServico.Where.Obra_TarSer.Value = obra
                    oTarefaServico.Where.Item_TarSer.Value = item
                    oTarefaServico.Where.Serv_TarSer.Value = servico
                    oTarefaServico.Where.Produto_TarSer.Value = produto
                    oTarefaServico.Where.Contrato_TarSer.Value = contrato
                    .Query.DeleteFromQuery()
                End With
            End Using

            ' Reached only after every delete has returned without an exception.
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every PlanTotal row carrying that external code, which may be several rows or none.
    ''' Dependent tables are not cleared, so ExcluirDependenciasPlanTotal has to run per key
    ''' beforehand if those rows must go too.
    ''' </summary>
    Public Function ExcluirPlanTotalPorCodigoExterno(codigoExterno As String) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim oInfoPlanTotal As New PlanTotal()
        Try
            With oInfoPlanTotal
                .Where.CodExternoInteg_plt.Value = codigoExterno
                .Query.DeleteFromQuery()
            End With
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads one structure row. LoadByPrimaryKey expects contract first and the sequence between
    ''' product and service, so the arguments are reordered.
    ''' </summary>
    Public Function ConsultarEstruturaPlanTotalPorChave(Empresa As Short, Obra As String, Item As String, Servico As String,
                                                        Produto As Integer, Contrato As Integer, Sequencia As String) As EstruturaPlanTotal
        Dim oEstruturaPlanTotal As New EstruturaPlanTotal()
        Try
            oEstruturaPlanTotal.LoadByPrimaryKey(Contrato, Empresa, Item, Obra, Produto, Sequencia, Servico)
            Return oEstruturaPlanTotal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every structure sequence of one service, both Nivel and Item rows. Both high-level
    ''' structure methods turn this result into a list and work on it in memory.
    ''' </summary>
    Public Function ConsultarEstruturaPlanTotalPorServico(Empresa As Short, Obra As String, Produto As Integer, Contrato As Integer,
                                                          Item As String, Servico As String) As EstruturaPlanTotal
        Dim oEstruturaPlanTotal As New EstruturaPlanTotal()
        Try
            With oEstruturaPlanTotal
                .Where.Empresa_ept.Value = Empresa
                .Where.Obra_ept.Value = Obra
                .Where.Prod_ept.Value = Produto
                .Where.Contrato_ept.Value = Contrato
                .Where.Item_ept.Value = Item
                .Where.Serv_ept.Value = Servico
                .Query.Load()
                Return oEstruturaPlanTotal
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Plain insert with no validation and no level roll-up. Use the overload taking separate
    ''' values to get both.
    ''' </summary>
    Public Function InserirEstruturaPlanTotal(Info As EstruturaPlanTotalInfo) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim oEstruturaPlanTotal As New EstruturaPlanTotal
        Try
            oEstruturaPlanTotal.Insert(Info)
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserts a structure row of the EstruturaPlan table. ConsultarEstruturaPlanPorChave shows
    ''' that these rows are also keyed by month.
    ''' </summary>
    Public Function InserirEstruturaPlan(Info As EstruturaPlanInfo) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim oEstruturaPlan As New EstruturaPlan
        Try
            oEstruturaPlan.Insert(Info)
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns every month row of one structure sequence. ValidarAtualizacaoEstruturaPlanejamento
    ''' adds up their Qtde_ep to get the already distributed quantity.
    ''' </summary>
    Public Function ConsultarEstruturaPlanPorServico(empresa As Short, obra As String, produto As Integer, contrato As Integer,
                                                     item As String, servico As String, sequencia As String) As EstruturaPlan
        Dim oEstruturaPlan As New EstruturaPlan
        Try
            With oEstruturaPlan
                .Where.Empresa_ep.Value = empresa
                .Where.Obra_ep.Value = obra
                .Where.Prod_ep.Value = produto
                .Where.Contrato_ep.Value = contrato
                .Where.Item_ep.Value = item
                .Where.Serv_ep.Value = servico
                .Where.Sequencia_ep.Value = sequencia
                .Query.Load()
                Return oEstruturaPlan
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads one month row. The key order LoadByPrimaryKey expects puts the month between item and
    ''' job.
    ''' </summary>
    Public Function ConsultarEstruturaPlanPorChave(codigoEmpresa As Integer, codigoObra As String, produtoPl As Integer,
                                                   contratoPl As Integer, codigoItemPl As String, codigoServico As String,
                                                   mesPl As String, sequenciaEst As String) As EstruturaPlan
        Dim oEstruturaPlan As New EstruturaPlan
        Try
            oEstruturaPlan.LoadByPrimaryKey(contratoPl, codigoEmpresa, codigoItemPl, mesPl, codigoObra, produtoPl, sequenciaEst, codigoServico)
            Return oEstruturaPlan
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the row as given, with no validation. The high-level methods call it both for the
    ''' changed item row and for the recomputed level row.
    ''' </summary>
    Public Function AtualizarEstruturaPlanTotal(Info As EstruturaPlanTotalInfo) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim oEstruturaPlanTotal As New EstruturaPlanTotal
        Try
            oEstruturaPlanTotal.Alter(Info)
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sets a new quantity on one Item structure row, validates it, writes it, and then recomputes
    ''' the quantity of the level above it. Returns a message and writes nothing when the service
    ''' has no structure, when the sequence is not an Item row, or when validation fails.
    ''' </summary>
    Public Function AtualizarEstruturaPlanTotal(empresa As Short, obra As String, produto As Integer, contrato As Integer,
                                                item As String, servico As String, sequencia As String,
                                                qtde As Double) As ResultadoExecucao

        Dim infoEstruturaPlanTotal As EstruturaPlanTotalInfo
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim Conversor As New DataSetConverter
        Dim listaEstruturaPlanTotal As List(Of EstruturaPlanTotalInfo) = New List(Of EstruturaPlanTotalInfo)
        Dim indexEstruturaPlanTotal As Integer

        Try
            ' Tables(0) of the loaded entity is converted into typed info objects, so the lookups
            ' below run in memory without further queries.
            listaEstruturaPlanTotal = Conversor.DataTableToList(Of EstruturaPlanTotalInfo)(ConsultarEstruturaPlanTotalPorServico(empresa, obra, produto, contrato, item, servico).GetDataSet().Tables(0))

            If listaEstruturaPlanTotal.Count = 0 Then
                oResultadoExecucao.Mensagem = "Não há estrutura de planejamento para os parâmetros informados, verifique."
                Return oResultadoExecucao
            End If


            If listaEstruturaPlanTotal.Count <> 0 Then
                'atualizar item de estrutura tipo item
                indexEstruturaPlanTotal = listaEstruturaPlanTotal.FindIndex(Function(x) (x.Sequencia_ept = sequencia And x.Tipo_ept = EnTipoEstruturaPL.Item))

                If indexEstruturaPlanTotal = -1 Then
                    oResultadoExecucao.Mensagem = "Não existe item de estrutra de planejamento para os parâmetros informados, verifique."
                    Return oResultadoExecucao
                End If
                infoEstruturaPlanTotal = listaEstruturaPlanTotal(indexEstruturaPlanTotal)
                ' The new quantity is set before validation so that it is compared against the
                ' month-by-month distribution of this sequence.
                infoEstruturaPlanTotal.Qtde_ept = qtde

                ' The validation result replaces the result object. On failure its message is
                ' returned and neither row is written.
                oResultadoExecucao = ValidarAtualizacaoEstruturaPlanejamento(infoEstruturaPlanTotal)
                If oResultadoExecucao.Sucesso = True Then
                    AtualizarEstruturaPlanTotal(infoEstruturaPlanTotal)
                    'Atualizar item de estrutura tipo nível
                    indexEstruturaPlanTotal = listaEstruturaPlanTotal.FindIndex(Function(x) (x.Tipo_ept = EnTipoEstruturaPL.Nivel And
                                                                                     infoEstruturaPlanTotal.Sequencia_ept.StartsWith(x.Sequencia_ept)))

                    If indexEstruturaPlanTotal <> -1 Then
                        Dim totalizador As Double = 0.0
                        infoEstruturaPlanTotal = listaEstruturaPlanTotal(indexEstruturaPlanTotal)

                        ' Sums every Item row under the level's prefix. Example: level 01 with
                        ' items 01.01 = 5 and 01.02 = 3 gives 8, while 02.01 is not counted.
                        Dim listaNivelSuperior = listaEstruturaPlanTotal.FindAll(Function(x) (x.Tipo_ept = EnTipoEstruturaPL.Item And
                                                                                     x.Sequencia_ept.StartsWith(infoEstruturaPlanTotal.Sequencia_ept)))

                        totalizador = listaNivelSuperior.Sum(Function(x) x.Qtde_ept)

                        infoEstruturaPlanTotal.Qtde_ept = totalizador
                        ' The level row is written through the unvalidated overload.
                        ' ValidarAtualizacaoEstruturaPlanejamento would reject it because it is a
                        ' Nivel row.
                        AtualizarEstruturaPlanTotal(infoEstruturaPlanTotal)
                    End If


                End If
            End If
            ' Returns the validation result. The writes report failures only by throwing.
            Return oResultadoExecucao

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Adds one structure row to a service and then rolls its quantity up into the enclosing level.
    ''' The checks run in this order: sequence not already used, item code registered, service
    ''' present, type 0 or 1, then permission and integration. The first check that fails returns
    ''' its message.
    ''' </summary>
    Public Function InserirEstruturaPlanTotal(empresa As Short, obra As String, produto As Integer, contrato As Integer,
                                             item As String, servico As String, sequencia As String, codigoItem As String,
                                             tipo As EnTipoEstruturaPL, qtde As Double) As ResultadoExecucao

        Dim infoEstruturaPlanTotal As EstruturaPlanTotalInfo
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim Conversor As New DataSetConverter
        Dim listaEstruturaPlanTotal As List(Of EstruturaPlanTotalInfo) = New List(Of EstruturaPlanTotalInfo)
        Dim oGerFVSUnidadeEstrutura As New GerFVSUnidadeEstrutura
        Dim indexEstruturaPlanTotal As Integer

        Try


            listaEstruturaPlanTotal = Conversor.DataTableToList(Of EstruturaPlanTotalInfo)(ConsultarEstruturaPlanTotalPorServico(empresa, obra, produto,
                                                                                                                                contrato, item, servico).GetDataSet().Tables(0))

            ' The duplicate test compares only the sequence, so a Nivel row and an Item row cannot
            ' share a sequence either.
            indexEstruturaPlanTotal = listaEstruturaPlanTotal.FindIndex(Function(x) (x.Sequencia_ept = sequencia))

            If (indexEstruturaPlanTotal <> -1) Then
                oResultadoExecucao.Mensagem = "O item de estrutura informado já existe no planejamento."
                Return oResultadoExecucao
            End If

            ' The item code must load at least one row from the structure-item register before
            ' anything is written.
            If oGerFVSUnidadeEstrutura.ConsultarItensDeEstruturaPorChave(codigoItem).RowCount = 0 Then
                oResultadoExecucao.Mensagem = "O código do item de estrutura informado não está cadastrado no sistema, verifique."
                Return oResultadoExecucao
            End If

            If ConsultarPlanTotalPorChave(empresa, obra, item, servico, produto, contrato).RowCount = 0 Then
                oResultadoExecucao.Mensagem = "O serviço informado para a estrutura não está cadastrado no sistema, verifique."
                Return oResultadoExecucao
            End If

            ' A type of 2 fails this test and returns the message. A negative type makes CByte
            ' throw OverflowException, which is rethrown.
            If Not (New Byte() {0, 1}).Contains(CByte(tipo)) Then
                oResultadoExecucao.Mensagem = "O tipo informado não corresponde aos tipos suportados. 0 - Nível; 1 - Item."
                Return oResultadoExecucao
            End If

            infoEstruturaPlanTotal = New EstruturaPlanTotalInfo With {
               .Empresa_ept = empresa,
               .Obra_ept = obra,
               .Prod_ept = produto,
               .Contrato_ept = contrato,
               .Item_ept = item,
               .Serv_ept = servico,
               .Sequencia_ept = sequencia,
               .CodItem_ept = codigoItem,
               .Qtde_ept = qtde,
               .Tipo_ept = tipo
            }

            ' ValidarInsercaoEstruturaPlanejamento checks the inclusion permission and refuses a
            ' non-zero quantity on an integrated service.
            oResultadoExecucao = ValidarInsercaoEstruturaPlanejamento(infoEstruturaPlanTotal)

            If oResultadoExecucao.Sucesso = True Then
                InserirEstruturaPlanTotal(infoEstruturaPlanTotal)
                ' The new row is added to the in-memory list so that the level sum includes it
                ' without reloading. Example: level 01 with item 01.01 = 5 plus the new 01.02 = 3
                ' is rewritten as 8.
                listaEstruturaPlanTotal.Add(infoEstruturaPlanTotal)

                ' The first matching Nivel row in list order wins. A newly inserted Nivel row
                ' matches its own sequence, so with no earlier level prefix it receives the sum of
                ' the items already under it.
                indexEstruturaPlanTotal = listaEstruturaPlanTotal.FindIndex(Function(x) (x.Tipo_ept = EnTipoEstruturaPL.Nivel And
                                                               infoEstruturaPlanTotal.Sequencia_ept.StartsWith(x.Sequencia_ept)))

                If indexEstruturaPlanTotal <> -1 Then
                    Dim totalizador As Double = 0.0
                    infoEstruturaPlanTotal = listaEstruturaPlanTotal(indexEstruturaPlanTotal)

                    Dim listaNivelSuperior = listaEstruturaPlanTotal.FindAll(Function(x) (x.Tipo_ept = EnTipoEstruturaPL.Item And
                                                                                     x.Sequencia_ept.StartsWith(infoEstruturaPlanTotal.Sequencia_ept)))

                    totalizador = listaNivelSuperior.Sum(Function(x) x.Qtde_ept)

                    infoEstruturaPlanTotal.Qtde_ept = totalizador
                    ' As in the update path, the level is written without validation.
                    AtualizarEstruturaPlanTotal(infoEstruturaPlanTotal)
                End If
            End If
            Return oResultadoExecucao

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Deletes exactly the row described by Info. Level quantities are not recomputed afterwards.
    ''' </summary>
    Public Function ExcluirEstruturaPlanTotal(Info As EstruturaPlanTotalInfo) As ResultadoExecucao
        Dim oResultadoExecucao As New ResultadoExecucao
        Dim oEstruturaPlanTotal As New EstruturaPlanTotal
        Try
            oEstruturaPlanTotal.Delete(Info)
            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns Descr_plt of the service key, or an empty string when no row loads.
    ''' </summary>
    Public Function BuscarDescrServicoObra(Empresa_plt As Short, Obra_plt As String, Contrato_plt As Integer, Prod_plt As Integer,
                                           Item_plt As String, Serv_plt As String) As String

        'Esta Function é utilizada para retornar a descrição abreviada de um procedimento(serviço)

        Dim oInfoPlanTotal As PlanTotal
        Dim DescrServico As String

        Try
            oInfoPlanTotal = New PlanTotal()
            oInfoPlanTotal.LoadByPrimaryKey(Contrato_plt, Empresa_plt, Item_plt, Obra_plt, Prod_plt, Serv_plt)

            If oInfoPlanTotal.RowCount > 0 Then
                DescrServico = oInfoPlanTotal.Descr_plt
            Else
                DescrServico = ""
            End If

            Return DescrServico

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each argument filters only when it is set. A company of zero or less, an empty code, or a
    ''' product or contract of 0 leave that column unfiltered. Example: an empty CodItem returns any
    ''' item of the job. Only one info object comes back even when several rows match.
    ''' </summary>
    Public Function ConsultarProducaoEquipe(CodEmpresa As Short, CodObra As String, Produto As Integer, Contrato As Integer,
                                            CodItem As String, Codservico As String) As PlanTotalInfo


        'Essa function cria o RecordSet utilizado na tela de calculo da produção de equipe (FMTAR206)
        'A tela foi alterada para ao selecionar o produto, visualizar os itens e servicos ... só será carregado as agrupações
        'dos itens planejdado nesse produto

        Dim oPlanTotal As PlanTotal
        Dim oInfo As New PlanTotalInfo
        Try

            oPlanTotal = New PlanTotal()

            'Carregando Recorset

            If CodEmpresa > 0 Then
                oPlanTotal.Where.Empresa_plt.Value = CodEmpresa
                oPlanTotal.Where.Empresa_plt.Operator = WhereParameter.Operand.Equal
            End If
            If CodObra <> "" Then
                oPlanTotal.Where.Obra_plt.Value = CodObra
                oPlanTotal.Where.Obra_plt.Operator = WhereParameter.Operand.Equal
            End If
            If Produto <> 0 Then
                oPlanTotal.Where.Prod_plt.Value = Produto
                oPlanTotal.Where.Prod_plt.Operator = WhereParameter.Operand.Equal
            End If
            If Contrato <> 0 Then
                oPlanTotal.Where.Contrato_plt.Value = Contrato
                oPlanTotal.Where.Contrato_plt.Operator = WhereParameter.Operand.Equal
            End If
            If CodItem <> "" Then
                oPlanTotal.Where.Item_plt.Value = CodItem
                oPlanTotal.Where.Item_plt.Operator = WhereParameter.Operand.Equal
            End If
            If Codservico <> "" Then
                oPlanTotal.Where.Serv_plt.Value = Codservico
                oPlanTotal.Where.Serv_plt.Operator = WhereParameter.Operand.Equal
            End If

            oPlanTotal.Query.Load()

            If oPlanTotal.DefaultView.RecordCount > 0 Then
                oInfo = oPlanTotal.GetInfoData()
                Return oInfo
            Else
                ' Callers receive Nothing when no row matches, and must check for it before
                ' reading fields.
                oInfo = Nothing
                Return oInfo
            End If


        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns the job's planned services (service not '-1') minus those already linked in
    ''' ServicosTipologiaProducao, using EXCEPT. With Tipologia T1, a service linked only to
    ''' tipology T2 still appears, because only T1 links are subtracted.
    ''' </summary>
    Public Function ConsultarServicosPorEmpObra(Optional EmpresasObras As String = "", Optional Tipologia As String = "") As UAUADODB.Recordset

        'Alterada esta rotina para listar somente os serviços planejados que ainda não foram associados a tipologia. Assim o planejador consegue ter controle de quais serviços ainda não foram associados.

        'essa function cria o recordset que irá alimentar o combo de serviços de acordo com as empresas e obras selecionados pelo usuário
        'esse recordset serve apenas para a tela de distribuição por tipologia de produção (FMTAR210)

        Dim oPlanTotal As New PlanTotal
        Dim ListDictionary As ListDictionary = Nothing
        Dim rsEstruturapltotSelecao As New UAUADODB.RecordsetClass
        Dim sqlCommand As String
        Try

            oPlanTotal = New PlanTotal()

            ' The joins add the company name, job name and product description, which makes each
            ' row carry the same nine columns the second SELECT builds.
            sqlCommand = " SELECT Empresa_plt, Desc_emp, Obra_plt, Descr_obr, Item_plt, Descricao_ppl, Serv_plt, Descr_plt, " _
                                    & "Prod_plt, Contrato_plt, Qtde_plt " _
                                    & " FROM   PlanTotal " _
                                    & " INNER JOIN Empresas ON PlanTotal.Empresa_plt = Empresas.Codigo_emp " _
                                    & " INNER JOIN Obras ON PlanTotal.Empresa_plt = Obras.Empresa_obr " _
                                    & " AND        PlanTotal.Obra_plt = Obras.Cod_obr " _
                                    & " INNER JOIN PlanProd ON PlanTotal.Empresa_plt = PlanProd.Empresa_ppl " _
                                    & " AND        PlanTotal.Obra_plt = PlanProd.Obra_ppl " _
                                    & " AND        PlanTotal.Prod_plt = PlanProd.Prod_ppl " _
                                    & " AND        PlanTotal.Contrato_plt = PlanProd.Contrato_ppl "

            ' The same company and job list, split by fn_ListEmpObr on commas, filters both
            ' halves, so EXCEPT compares like with like.
            If Not String.IsNullOrEmpty(EmpresasObras) Then

                sqlCommand = sqlCommand + " INNER JOIN (SELECT * FROM fn_ListEmpObr('" & Replace(EmpresasObras, "'", "''") & "',',')) AS EmpObras " _
                                    & " ON         PlanTotal.Empresa_plt = EmpObras.Empresa " _
                                    & " AND        PlanTotal.Obra_plt = EmpObras.Obra " _
                                    & " WHERE             PlanTotal.Serv_plt <>   '-1' "

            Else
                sqlCommand = sqlCommand + " WHERE             PlanTotal.Serv_plt <>   '-1' "

            End If

            ' EXCEPT matches rows by column position and value, so both select lists must keep the
            ' same order and types. The second half joins PlanTotal to pull Descr_plt and
            ' Qtde_plt, so its rows can be identical to rows of the first half.
            sqlCommand = sqlCommand + " EXCEPT " _
                                & " SELECT Empresa_stp, Desc_emp, Obra_stp, Descr_obr, Item_stp, Descricao_ppl, Serv_stp, Descr_plt, Prod_stp, " _
                                    & "Contrato_stp, Qtde_plt " _
                                    & " FROM   ServicosTipologiaProducao " _
                                    & " INNER JOIN Empresas ON ServicosTipologiaProducao.Empresa_stp = Empresas.Codigo_emp " _
                                    & " INNER JOIN Obras ON ServicosTipologiaProducao.Empresa_stp = Obras.Empresa_obr " _
                                    & " AND        ServicosTipologiaProducao.Obra_stp = Obras.Cod_obr " _
                                    & " INNER JOIN PlanProd ON ServicosTipologiaProducao.Empresa_stp = PlanProd.Empresa_ppl " _
                                    & " AND        ServicosTipologiaProducao.Obra_stp = PlanProd.Obra_ppl " _
                                    & " AND        ServicosTipologiaProducao.Prod_stp = PlanProd.Prod_ppl " _
                                    & " AND        ServicosTipologiaProducao.Contrato_stp = PlanProd.Contrato_ppl " _
                                    & " INNER JOIN PlanTotal ON  " _
                                    & " ServicosTipologiaProducao.Empresa_stp = PlanTotal.Empresa_plt " _
                                    & " AND ServicosTipologiaProducao.Obra_stp = PlanTotal.Obra_plt " _
                                    & " AND ServicosTipologiaProducao.Item_stp = PlanTotal.Item_plt " _
                                    & " AND ServicosTipologiaProducao.Serv_stp = PlanTotal.Serv_plt " _
                                    & " AND ServicosTipologiaProducao.Prod_stp = PlanTotal.Prod_plt " _
                                    & " AND ServicosTipologiaProducao.Contrato_stp = PlanTotal.Contrato_plt "

            If Not String.IsNullOrEmpty(EmpresasObras) Then

                sqlCommand = sqlCommand + " INNER JOIN  (SELECT * FROM fn_ListEmpObr('" & Replace(EmpresasObras, "'", "''") & "',',')) AS EmpObras " _
                                    & " ON           ServicosTipologiaProducao.Empresa_stp = EmpObras.Empresa " _
                                    & " AND          ServicosTipologiaProducao.Obra_stp = EmpObras.Obra " _
                                    & " WHERE             ServicosTipologiaProducao.Serv_stp <>   '-1' "

                ' The tipology filter applies only to the subtracted half. The result therefore
                ' lists services not yet linked to that tipology, not services that are linked to
                ' it.
                If Tipologia <> "" Then
                    sqlCommand = sqlCommand + " AND        ServicosTipologiaProducao.CodTipProd_stp = '" & Replace(Tipologia, "'", "''") & "'"
                End If


            Else
                sqlCommand = sqlCommand + " WHERE            ServicosTipologiaProducao.Serv_stp <>   '-1' "
                If Tipologia <> "" Then
                    sqlCommand = sqlCommand + " AND        ServicosTipologiaProducao.CodTipProd_stp = '" & Replace(Tipologia, "'", "''") & "'"
                End If
            End If

            ' The GROUP BY belongs to the second SELECT and lists every grouped column, so it only
            ' collapses duplicate rows there. The ORDER BY sorts the combined result.
            sqlCommand = sqlCommand + "  GROUP BY " _
                                & " PlanTotal.Empresa_plt, " _
                                & "ServicosTipologiaProducao.Empresa_stp, " _
                                & " Empresas.Desc_emp, " _
                                & " PlanTotal.Obra_plt, " _
                                & " ServicosTipologiaProducao.Obra_stp, " _
                                & " Obras.Descr_obr, " _
                                & " PlanTotal.Item_plt, ServicosTipologiaProducao.Item_stp, PlanProd.Descricao_ppl, " _
                                & "PlanTotal.Serv_plt, ServicosTipologiaProducao.Serv_stp, PlanTotal.Descr_plt, PlanTotal.Prod_plt, " _
                                & "ServicosTipologiaProducao.Prod_stp, PlanTotal.Contrato_plt, ServicosTipologiaProducao.Contrato_stp, " _
                                & "PlanTotal.Qtde_plt " _
                                & " ORDER BY PlanTotal.Empresa_plt, " _
                                & "          PlanTotal.Obra_plt, " _
                                & "         PlanTotal.Item_plt, " _
                                & "         PlanTotal.Serv_plt, " _
                                & "         PlanTotal.Prod_plt, " _
                                & "         PlanTotal.Contrato_plt "

            ' No parameter dictionary is passed because all values are already written into the
            ' text.
            rsEstruturapltotSelecao = oPlanTotal.LoadSqlRecordset(sqlCommand, ListDictionary, UAUADODB.CommandTypeEnum.adCmdText)

            Return rsEstruturapltotSelecao

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Looks for service-start rows in AcServico on the full six-column key, joined through the
    ''' service's contract. The result is inverted: Sucesso is True when no such row exists and
    ''' False when at least one does.
    ''' </summary>
    Public Function VerificarAcServico(CodEmp As Short, CodObra As String, CodItem As String, CodProd As Integer, CodServ As String, CodCont As Integer) As ResultadoExecucao


        '12/03/2007 Chamado 792. Rotina que verifica se existe um início de serviço planejado por produto, para o serviço 
        'que deseja-se excluir o serviço do PlanTotal e o item que ele pertence. Devido ao item de estrutura 0002558, associado
        'ao serviço em questão no AcServico

        Dim oPlanTotal As PlanTotal
        Dim resultado As New ResultadoExecucao
        Try

            oPlanTotal = New PlanTotal()
            'Filtrando dados solicitados
            oPlanTotal.Query.AddResultColumn("Empresa_plt")
            oPlanTotal.Query.AddResultColumn("Obra_plt")
            oPlanTotal.Query.AddResultColumn("Prod_plt")
            oPlanTotal.Query.AddResultColumn("Contrato_plt")
            oPlanTotal.Query.AddResultColumn("Item_plt")
            oPlanTotal.Query.AddResultColumn("Serv_plt")

            'Join com Contratos
            Dim oContratos As New Contratos
            ' Links the contract column to Cod_cont, so only services whose contract exists in
            ' Contratos can match.
            oPlanTotal.Joins.Add("Contratos")
            oPlanTotal.Joins("Contratos").Contrato_plt.JoinColumn = "Cod_cont"

            'Join com AcServico
            Dim oAcServico As New AcServico
            oPlanTotal.Joins.Add("AcServico")
            oPlanTotal.Joins("AcServico").Empresa_plt.JoinColumn = "Empresa_acs"
            oPlanTotal.Joins("AcServico").Obra_plt.JoinColumn = "Obra_acs"
            oPlanTotal.Joins("AcServico").Item_plt.JoinColumn = "Item_acs"
            oPlanTotal.Joins("AcServico").Prod_plt.JoinColumn = "Prod_acs"
            oPlanTotal.Joins("AcServico").Serv_plt.JoinColumn = "Serv_acs"
            oPlanTotal.Joins("AcServico").Contrato_plt.JoinColumn = "Contrato_acs"

            'Filtros
            oPlanTotal.Where.Empresa_plt.Value = CodEmp
            oPlanTotal.Where.Empresa_plt.Operator = WhereParameter.Operand.Equal
            oPlanTotal.Where.Obra_plt.Value = CodObra
            oPlanTotal.Where.Obra_plt.Operator = WhereParameter.Operand.Equal
            oPlanTotal.Where.Item_plt.Value = CodItem
            oPlanTotal.Where.Item_plt.Operator = WhereParameter.Operand.Equal
            oPlanTotal.Where.Prod_plt.Value = CodProd
            oPlanTotal.Where.Prod_plt.Operator = WhereParameter.Operand.Equal
            oPlanTotal.Where.Serv_plt.Value = CodServ
            oPlanTotal.Where.Serv_plt.Operator = WhereParameter.Operand.Equal
            oPlanTotal.Where.Contrato_plt.Value = CodCont
            oPlanTotal.Where.Contrato_plt.Operator = WhereParameter.Operand.Equal

            'Executar 
            oPlanTotal.Query.Load()
            If oPlanTotal.DefaultView.RecordCount > 0 Then

                'Existem registros então: 
                resultado.Sucesso = False

            Else
                'Não existem registros também é uma informação importante para o ACO
                resultado.Sucesso = True

            End If

        Catch ex As Exception
            Throw ex

        End Try
        ' Reached only when the query ran. Exceptions leave the method from the Catch before this
        ' line.
        Return resultado
    End Function

    ''' <summary>
    ''' Sucesso is True when the service has at least one structure row of any type.
    ''' AtualizarTipoControleDependentes uses a False result to decide which rows get the new
    ''' control type.
    ''' </summary>
    Public Function VerificarSePlanejametoTemEstrutura(Empresa As Integer, Obra As String, Item As String, Contrato As Integer, Prod As Integer, Serv As String) As ResultadoExecucao

        Dim oResultadoExecucao As New ResultadoExecucao
        Dim oEstruturaPlanTotal As EstruturaPlanTotal
        Try

            oEstruturaPlanTotal = New EstruturaPlanTotal()

            'Filtrando
            oEstruturaPlanTotal.Query.AddResultColumn("Sequencia_ept")
            oEstruturaPlanTotal.Where.Empresa_ept.Value = Empresa
            oEstruturaPlanTotal.Where.Obra_ept.Value = Obra
            oEstruturaPlanTotal.Where.Item_ept.Value = Item
            oEstruturaPlanTotal.Where.Contrato_ept.Value = Contrato
            oEstruturaPlanTotal.Where.Prod_ept.Value = Prod
            oEstruturaPlanTotal.Where.Serv_ept.Value = Serv
            oEstruturaPlanTotal.Query.Load()

            If oEstruturaPlanTotal.RowCount > 0 Then
                oResultadoExecucao.Sucesso = True
            Else
                oResultadoExecucao.Sucesso = False
            End If


            Return oResultadoExecucao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns MAX(Id_plt) + 1 within the company and job, so Ids are numbered per job. Example: a
    ''' highest Id of 41 gives 42. When no row loads, 1 is returned.
    ''' </summary>
    Public Function ConsultarProximoNumeroPlantotal(codigoEmpresa As Short, obra As String) As Integer
        Dim oPlanTotal As New PlanTotal
        Try

            With oPlanTotal
                .Aggregate.Id_plt.Function = AggregateParameter.Func.Max
                .Aggregate.Id_plt.Alias = "Id"
                .Where.Empresa_plt.Value = codigoEmpresa
                .Where.Obra_plt.Value = obra
                .Query.Load()
            End With

            If oPlanTotal.RowCount > 0 Then
                Return ValC(oPlanTotal.DefaultView.Fields("Id").Value) + 1
            Else
                Return 1
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same maximum as ConsultarProximoNumeroPlantotal without the increment, returning 0 when no
    ''' row loads.
    ''' </summary>
    Public Function ConsultarUltimoNumeroPlantotal(codigoEmpresa As Short, obra As String) As Integer
        Dim oPlanTotal As New PlanTotal
        Try

            With oPlanTotal
                .Aggregate.Id_plt.Function = AggregateParameter.Func.Max
                .Aggregate.Id_plt.Alias = "Id"
                .Where.Empresa_plt.Value = codigoEmpresa
                .Where.Obra_plt.Value = obra
                .Query.Load()
            End With

            If oPlanTotal.RowCount > 0 Then
                Return ValC(oPlanTotal.DefaultView.Fields("Id").Value)
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when at least one service of the job, restricted to the listed contract|product pairs,
    ''' has a non-zero control type while the job itself has solicitation control off.
    ''' </summary>
    Public Function PlanejamentoControlado(Empresa As Short, obra As String, ContProd As String) As Boolean
        Dim oPlanTotal As New PlanTotal
        Dim oObras As New Obras
        Try

            With oPlanTotal
                .Aggregate.Empresa_plt.Function = AggregateParameter.Func.Count
                .Aggregate.Empresa_plt.Alias = "QtdeReg"
                ' The INNER join to Obras on company and job lets the filter on
                ' ControleSolicitacao_obr below apply.
                .Joins.Add("Obras", JoinParameter.enumJoinType.INNER)
                .Joins("Obras").Empresa_plt.JoinColumn = "Empresa_obr"
                .Joins("Obras").Obra_plt.JoinColumn = "Cod_obr"

                .Where.Empresa_plt.Value = Empresa
                .Where.Obra_plt.Value = obra
                ' ContProd goes in as given: each comma-separated pair becomes its own IN value.
                ' Example: "10|1,10|2" gives "10|1" and "10|2".
                ' The expression builds the same form from the row. Example: contract 10 and
                ' product 2 give "10|2".
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CAST(Contrato_plt AS VARCHAR(10)) + '|' + CAST(Prod_plt AS VARCHAR(10))", SqlDbType.Text, WhereParameter.Operand.IsIn, ContProd)


                ' A null control type counts as 0, so services without a control type never count.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "ISNULL(TipoControle_plt, 0" & ")", SqlDbType.Int, WhereParameter.Operand.Different, 0)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "ISNULL(ControleSolicitacao_obr, 0)", SqlDbType.Int, WhereParameter.Operand.Equal, 0)

                .Query.Load()

            End With

            ' GetColumn is late-bound, and the comparison with 0 relies on Option Strict Off.
            Return oPlanTotal.GetColumn("QtdeReg") > 0


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Counts rows of one item and service, across every listed contract|product pair, that have a
    ''' non-zero control type. Unlike PlanejamentoControlado, the job's solicitation setting is not
    ''' checked.
    ''' </summary>
    Public Function ServicoControlado(Empresa As Short, Obra As String, Item As String, Servico As String, ContProd As String) As Boolean
        Dim oPlanTotal As New PlanTotal
        Try

            With oPlanTotal
                .Aggregate.Empresa_plt.Function = AggregateParameter.Func.Count
                .Aggregate.Empresa_plt.Alias = "QtdeReg"

                .Where.Empresa_plt.Value = Empresa
                .Where.Obra_plt.Value = Obra
                .Where.Item_plt.Value = Item
                .Where.Serv_plt.Value = Servico

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "ISNULL(TipoControle_plt, 0)", SqlDbType.Int, WhereParameter.Operand.Different, 0)
                ' ContProd goes in as given: each comma-separated pair becomes its own IN value.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CAST(Contrato_plt AS VARCHAR(10)) + '|' + CAST(Prod_plt AS VARCHAR(10))", SqlDbType.Text, WhereParameter.Operand.IsIn, ContProd)

                .Query.Load()
            End With
            ' When the count is 0 the function reaches its end without a Return, so Visual Basic
            ' returns the Boolean default, False.
            If oPlanTotal.GetColumn("QtdeReg") > 0 Then
                Return True
            End If
        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Visits every row of the contract and product whose item code starts with Item, across all
    ''' services. Each row without structure rows gets TipoControle and is written back. Example:
    ''' Item 3.01 matches 3.01 and 3.01.002.
    ''' </summary>
    Public Function AtualizarTipoControleDependentes(Empresa As Short, Obra As String, Produto As Integer, Contrato As Integer,
                                                     Item As String, Servico As String, TipoControle As Integer) As Boolean
        Dim oPlanTotal As New PlanTotal
        Dim oPlanTotalInfo As New PlanTotalInfo
        Dim resultado As New ResultadoExecucao
        Try

            With oPlanTotal
                .Where.Empresa_plt.Value = Empresa
                .Where.Obra_plt.Value = Obra
                .Where.Contrato_plt.Value = Contrato
                .Where.Prod_plt.Value = Produto
                .Where.Item_plt.Value = Item & "%"
                .Where.Item_plt.Operator = WhereParameter.Operand.Like

                .Query.Load()

                If Not oPlanTotal.DefaultView.EOF Then
                    While Not oPlanTotal.DefaultView.EOF

                        oPlanTotalInfo = oPlanTotal.GetInfoData()

                        ' Runs one structure query and possibly one update per visited row, so the
                        ' cost grows with the number of matching services.
                        If VerificarSePlanejametoTemEstrutura(oPlanTotalInfo.Empresa_plt, oPlanTotalInfo.Obra_plt, oPlanTotalInfo.Item_plt,
                                                              oPlanTotalInfo.Contrato_plt, oPlanTotalInfo.Prod_plt, oPlanTotalInfo.Serv_plt).Sucesso = False Then
                            oPlanTotalInfo.TipoControle_plt = TipoControle
                            AtualizarPlanTotal(oPlanTotalInfo)
                        End If

                        ' Advancing the view is what ends the loop. Without MoveNext, EOF never
                        ' becomes True.
                        oPlanTotal.DefaultView.MoveNext()
                    End While

                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the services matching codServico together with the rows whose service is '-1', for
    ''' every item that starts with the part of codItem before its first dot.
    ''' </summary>
    Public Function ConsultarEstruturaItemEServicoPorServico(codEmpresa As Integer, codObra As String, codProduto As Integer,
                                                             codContrato As Integer, codItem As String, codServico As String) As PlanTotal
        Dim oPlanTotal As New PlanTotal
        Dim oPlanTotalAux As New PlanTotal
        Dim itemSimplificado As String
        Try
            'Carrega somatório mês a mês, utilizado no evento Form_Load e Btok_Click.
            'item simplificado é utilizado na seguinte condição, exemplo, no banco de dados existe o serviço SR.1 e o usuário solicita a consulta do serviço SR.1.001, para o código de serviço acima o SQL deve retornar os itens que deverão ser integrados com o GPL, sendo assim do item não refere-se ao item do componente
            itemSimplificado = codItem
            ' Example: 3.02.001 becomes 3 and is matched as LIKE '3%'. A code without a dot is
            ' used whole, followed by the wildcard.
            If InStr(codItem, ".") > 0 Then
                itemSimplificado = Mid(codItem, 1, InStr(codItem, ".") - 1)
            End If

            With oPlanTotal
                .Where.Empresa_plt.Value = codEmpresa
                .Where.Obra_plt.Value = codObra
                .Where.Prod_plt.Value = codProduto
                .Where.Contrato_plt.Value = codContrato
                .Where.Item_plt.Operator = WhereParameter.Operand.Like
                .Where.Item_plt.Value = itemSimplificado & "%"
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                ' The parentheses make the result Serv_plt = codServico OR Serv_plt = '-1', and
                ' that group is ANDed with the other filters.
                .Query.OpenParenthesis()
                .Where.Serv_plt.Value = codServico
                ' A second entity supplies a stand-alone Serv_plt parameter with the OR
                ' conjunction, since the main entity's Serv_plt already holds the equality test.
                oPlanTotalAux.Where.Serv_plt.Conjuction = WhereParameter.Conj.OR_
                oPlanTotalAux.Where.Serv_plt.Value = "-1"
                .Query.AddWhereParemeter(oPlanTotalAux.Where.Serv_plt)
                .Query.CloseParenthesis()

                .Query.Load()

                Return oPlanTotal

            End With


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the services of every company, job and product listed in the comma-separated argument,
    ''' with the extra column QtdePlanServ. Rows with service '-1' are excluded. When somenteAtivo
    ''' is set, only rows whose AtInat_plt is null or 0 are kept.
    ''' </summary>
    Public Function ConsultarPlanTotalPorListaProdutos(listaEmpObraProduto As String, somenteAtivo As Boolean) As PlanTotal
        Dim oPlanTotal As New PlanTotal
        Try

            With oPlanTotal
                .Query.Distinct = True
                .Query.AddResultExpression("PlanTotal.*")
                'SQL IN carrega a quantidade do item, no tabela de serviço planejados (PlanServ). Para os olhos do usuário é como se estivesse listando todos os itens e servicos (totais) (Isso é necessáio, pois um item pode ser planejado com várias datas ao mesmo tempo e realmente ele não é continua no banco de dados)
                .Query.AddResultColumn("(SELECT ISNULL(SUM(qdade_pls), 0) " _
                                      & "   FROM PlanServ " _
                                      & "  WHERE Empresa_plt = PlanServ.Empresa_pls " _
                                      & "AND Obra_plt = PlanServ.Obra_pls " _
                                      & "AND Item_plt = PlanServ.Item_pls " _
                                      & "    AND Serv_plt = PlanServ.Serv_pls " _
                                      & "And Prod_plt = PlanServ.Prod_pls " _
                                      & "And Contrato_plt = PlanServ.Contrato_pls)" _
                                      , "QtdePlanServ")
                ' The list is split by fn_ListEmpObrNum on commas. Its Empresa, Obra and Numero
                ' columns are joined below to company, job and product.
                .Joins.Add("SELECT * FROM fn_ListEmpObrNum('" & Replace(listaEmpObraProduto, "'", "''") & "',',')", "EmpObrProd", JoinParameter.enumJoinType.INNER, True)
                .Joins("EmpObrProd").AddJoinCondition(.Joins("PlanTotal"), _PlanTotal.Parameters.Empresa_plt, WhereParameter.Operand.Equal).JoinColumn = "Empresa"
                .Joins("EmpObrProd").AddJoinCondition(.Joins("PlanTotal"), _PlanTotal.Parameters.Obra_plt, WhereParameter.Operand.Equal).JoinColumn = "Obra"
                .Joins("EmpObrProd").AddJoinCondition(.Joins("PlanTotal"), _PlanTotal.Parameters.Prod_plt, WhereParameter.Operand.Equal).JoinColumn = "Numero"
                .Where.Serv_plt.Operator = WhereParameter.Operand.Different
                .Where.Serv_plt.Value = "-1"
                If somenteAtivo Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "ISNULL(AtInat_plt, 0)", SqlDbType.Int, WhereParameter.Operand.Equal, 0)
                End If

                .Query.Load()
            End With

            Return oPlanTotal

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the predecessor links in which the given service Id is the predecessor, within the
    ''' company and job.
    ''' </summary>
    Public Function ConsultarServicoPredecessorPorIdServico(codigoEmpresa As Integer, codigoObra As String, identificadortServico As Integer) As PredPlanServ
        Try
            Dim oPredPlanServ As New PredPlanServ
            With oPredPlanServ
                .Where.Empresa_pps.Value = codigoEmpresa
                .Where.Obra_pps.Value = codigoObra
                .Where.IdPred_pps.Value = identificadortServico
                .Query.Load()
            End With
            Return oPredPlanServ
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Checks, in order, that a user is set, that the user has alteration permission on the job,
    ''' and that the new total is not below the quantity already distributed month by month.
    ''' Example: Qtde_plt 80 against 100 distributed fails with five message lines. Equal values
    ''' pass.
    ''' </summary>
    Public Function ValidarAtualizacaoPlanTotalPlanejamento(info As PlanTotalInfo) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim oGerPermissoes As New GerPermissoes
        Dim oGerPlanejamento As New GerPlanejamento

        Try
            'Validações de usuario
            If String.IsNullOrEmpty(_usuario) Then
                resultado.Mensagem = "O usuário não foi informado, verifique."
                Return resultado

            End If

            'Verificando permissões do usuário
            Dim oValidadePermissao As Seguranca.ValidadePermissao = oGerPermissoes.UsuarioPossuiPermissao(_usuario, info.Empresa_plt, info.Obra_plt, "OBPLNOBR", EnumPermissaoUAU.Alteracao)

            If oValidadePermissao.TemPermissao = False Then
                resultado.Mensagem = oValidadePermissao.MensValidacao.ToString
                Return resultado
            End If

            'Não permitir inferior ao total mês a mês
            Dim qtdeMesAMes As Double = oGerPlanejamento.ConsultarQtdeDistribuidaDoServicoPlanejamento(info.Empresa_plt,
                                                                                                      info.Obra_plt,
                                                                                                      info.Item_plt,
                                                                                                      info.Serv_plt,
                                                                                                      info.Prod_plt,
                                                                                                      info.Contrato_plt)

            If info.Qtde_plt < qtdeMesAMes Then
                resultado.AddMensagem("A quantidade informada é menor que a quantidade distribuída mês a mês, verifique.")
                resultado.AddMensagem(String.Format("Item: {0}", info.Item_plt))
                resultado.AddMensagem(String.Format("Serviço: {0}", info.Serv_plt))
                resultado.AddMensagem(String.Format("Quantidade informada: {0}", info.Qtde_plt))
                resultado.AddMensagem(String.Format("Quantidade distribuída: {0}", qtdeMesAMes))
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only the user and the alteration permission are checked. No quantity rule is applied.
    ''' </summary>
    Public Function ValidarAtualizacaoItemPlanejamento(info As PlanTotalInfo) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim oGerPermissoes As New GerPermissoes
        Dim oValidadePermissao As Seguranca.ValidadePermissao = New Seguranca.ValidadePermissao

        Try
            'Validações de usuario
            If String.IsNullOrEmpty(_usuario) Then
                resultado.Mensagem = "O usuário não foi informado, verifique."
                Return resultado
            End If

            oValidadePermissao = oGerPermissoes.UsuarioPossuiPermissao(_usuario, info.Empresa_plt, info.Obra_plt, "OBPLNOBR", EnumPermissaoUAU.Alteracao)

            If oValidadePermissao.TemPermissao = False Then
                resultado.Mensagem = oValidadePermissao.MensValidacao.ToString
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Checks, in order, that the row is not a level, the alteration permission, the quantity
    ''' against the month rows of this sequence, and that the service is not integrated. Unlike the
    ''' PlanTotal validations, an empty user is not rejected here and goes straight to the
    ''' permission check.
    ''' </summary>
    Public Function ValidarAtualizacaoEstruturaPlanejamento(info As EstruturaPlanTotalInfo) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim oGerPermissoes As New GerPermissoes
        Dim oValidadePermissao As Seguranca.ValidadePermissao = New Seguranca.ValidadePermissao

        Try
            'Não permitir alteração de estrutura de nível
            If info.Tipo_ept = EnTipoEstruturaPL.Nivel Then
                resultado.Mensagem = "Não é possível realizar alteração em nível de estrutura, verifique."
                Return resultado
            End If

            'Verificando permissões do usuário
            oValidadePermissao = oGerPermissoes.UsuarioPossuiPermissao(_usuario, info.Empresa_ept, info.Obra_ept, "OBPLNOBR", EnumPermissaoUAU.Alteracao)

            If oValidadePermissao.TemPermissao = False Then
                resultado.Mensagem = oValidadePermissao.MensValidacao.ToString
                Return resultado
            End If

            'Não permitir inferior ao total mês a mês
            ' With no structure rows the SUM is DBNull, which ValC turns into 0.
            Dim somaQtdeDistribuidaEstrutura As Double = ValC(ConsultarEstruturaPlanPorServico(info.Empresa_ept, info.Obra_ept,
                                                                                          info.Prod_ept, info.Contrato_ept,
                                                                                          info.Item_ept, info.Serv_ept,
                                                                                          info.Sequencia_ept).GetDataSet().Tables(0).Compute("SUM(Qtde_ep)", ""))

            ' Example: month rows of 4 and 6 give 10, so a quantity of 8 fails while 10 passes.
            If info.Qtde_ept < somaQtdeDistribuidaEstrutura Then
                resultado.AddMensagem("A quantidade informada é menor do que a quantidade distribuída mês a mês, verifique.")
                resultado.AddMensagem(String.Format("Quantidade informada: {0}", info.Qtde_ept))
                resultado.AddMensagem(String.Format("Quantidade distribuída: {0}", somaQtdeDistribuidaEstrutura))
                Return resultado
            End If

            'Verificando se o serviço é integrado com o GPL
            If ConsultarPlanTotalPorChave(info.Empresa_ept, info.Obra_ept, info.Item_ept, info.Serv_ept, info.Prod_ept, info.Contrato_ept).GetInfoData().Integrado_plt = True Then
                resultado.Mensagem = "Não é possível que a quantidade da estrutura seja alterada, pois o serviço está integrado com software externo."
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Checks the inclusion permission, then refuses a non-zero quantity on an integrated service.
    ''' A quantity of 0 passes even when the service is integrated.
    ''' </summary>
    Public Function ValidarInsercaoEstruturaPlanejamento(info As EstruturaPlanTotalInfo) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim oGerPermissoes As New GerPermissoes
        Dim oValidadePermissao As Seguranca.ValidadePermissao = New Seguranca.ValidadePermissao

        Try
            'Verificando permissões do usuário
            oValidadePermissao = oGerPermissoes.UsuarioPossuiPermissao(_usuario, info.Empresa_ept, info.Obra_ept, "OBPLNOBR", EnumPermissaoUAU.Inclusao)

            If oValidadePermissao.TemPermissao = False Then
                resultado.Mensagem = oValidadePermissao.MensValidacao.ToString
                Return resultado
            End If

            'Verificando se o serviço é integrado com o GPL
            If info.Qtde_ept <> 0 And ConsultarPlanTotalPorChave(info.Empresa_ept, info.Obra_ept, info.Item_ept, info.Serv_ept, info.Prod_ept, info.Contrato_ept).GetInfoData().Integrado_plt = True Then
                resultado.Mensagem = "Não é possível realizar a inserção da quantidade de estrutura de planejamento, pois o serviço está integrado com software externo."
                Return resultado
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per structure sequence of each service, or a single row for a service
    ''' without structure. Quantidade is the structure quantity when one exists, otherwise the
    ''' service total. Example: a service with sequences 01 = 5 and 02 = 3 gives two rows with 5 and
    ''' 3.
    ''' </summary>
    Public Function ConsultarItensPlanejamento(empresa As Short, obra As String, contrato As Short, produto As Short) As UAUADODB.Recordset
        Dim oPlanejamento As New PlanTotal
        Dim rsItens As New UAUADODB.RecordsetClass
        Dim sqlCommand As New Text.StringBuilder

        Try

            sqlCommand.AppendLine(" SELECT DISTINCT PlanTotal.Empresa_plt AS CodigoEmpresa, PlanTotal.Obra_plt AS CodigoObra, PlanTotal.Contrato_plt AS CodigoContrato, ")
            sqlCommand.AppendLine(" PlanTotal.Prod_plt AS CodigoProduto, PlanTotal.Item_plt AS Item, PlanTotal.Serv_plt AS CodigoServico, PlanTotal.Descr_plt AS Descricao, ")
            ' The structure description appears only when the row's item code is found in
            ' ItensDeEstrutura, otherwise NULL.
            sqlCommand.AppendLine(" CASE WHEN ItensDeEstrutura.Codigo_cger IS NOT NULL ")
            sqlCommand.AppendLine("     THEN ItensDeEstrutura.Desc_cger ")
            sqlCommand.AppendLine("     ELSE NULL ")
            sqlCommand.AppendLine(" END AS Estrutura, ")
            sqlCommand.AppendLine(" CASE WHEN ep.Qtde_ept IS NULL ")
            sqlCommand.AppendLine("     THEN PlanTotal.Qtde_plt ")
            sqlCommand.AppendLine("     ELSE ep.Qtde_ept ")
            sqlCommand.AppendLine(" END AS Quantidade, ")
            sqlCommand.AppendLine(" ep.Sequencia_ept AS Sequencia, ")
            sqlCommand.AppendLine(" PlanTotal.DataIni_plt AS DataInicio, ")
            sqlCommand.AppendLine(" PlanTotal.DataFim_plt AS DataFim, ")
            sqlCommand.AppendLine(" PlanTotal.Unid_plt AS Unidade, ")
            sqlCommand.AppendLine(" PlanTotal.Integrado_plt AS Integrado, ")
            sqlCommand.AppendLine(" PlanTotal.CodExternoInteg_plt AS CodigoExternoIntegracao, ")
            sqlCommand.AppendLine(" ep.Tipo_ept AS Tipo")

            sqlCommand.AppendLine(" FROM PlanTotal ")
            sqlCommand.AppendLine(" LEFT JOIN EstruturaPlanTotal AS ep ")
            sqlCommand.AppendLine("     ON PlanTotal.Empresa_plt = ep.Empresa_ept ")
            sqlCommand.AppendLine("     AND PlanTotal.Obra_plt = ep.Obra_ept ")
            sqlCommand.AppendLine("     AND PlanTotal.Contrato_plt = ep.Contrato_ept ")
            sqlCommand.AppendLine("     AND PlanTotal.Prod_plt = ep.Prod_ept ")
            sqlCommand.AppendLine("     AND PlanTotal.Serv_plt = ep.Serv_ept ")
            sqlCommand.AppendLine("     AND PlanTotal.Item_plt = ep.Item_ept ")
            sqlCommand.AppendLine(" LEFT JOIN ItensDeEstrutura ")
            sqlCommand.AppendLine("     ON ItensDeEstrutura.Codigo_cger = ep.CodItem_ept ")

            ' Company, contract and product are formatted as numeric literals. The job code is
            ' quoted with its quotes doubled.
            sqlCommand.AppendLine(String.Format(" WHERE Empresa_plt = {0} AND ", empresa))
            sqlCommand.AppendLine(String.Format("       Obra_plt = '{0}' AND ", Replace(obra, "'", "''")))
            sqlCommand.AppendLine(String.Format("       Contrato_plt = {0} AND ", contrato))
            sqlCommand.AppendLine(String.Format("       Prod_plt = {0} AND", produto))
            sqlCommand.AppendLine("        Serv_plt <> '-1' ")

            sqlCommand.AppendLine(" ORDER BY PlanTotal.Empresa_plt, ")
            sqlCommand.AppendLine("          PlanTotal.Obra_plt, ")
            sqlCommand.AppendLine("          PlanTotal.Contrato_plt,")
            sqlCommand.AppendLine("          PlanTotal.Prod_plt, ")
            sqlCommand.AppendLine("          PlanTotal.Item_plt, ")
            sqlCommand.AppendLine("          PlanTotal.Serv_plt, ")
            sqlCommand.AppendLine("          ep.Sequencia_ept ")

            Return oPlanejamento.LoadSqlRecordset(sqlCommand.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the rows in which this service's Id is the predecessor in PredPlanServ, with the
    ''' PlanTotal columns followed by the link columns.
    ''' </summary>
    Public Function ConsultarPredecessoraPorServico(codigoEmpresa As Short, codigoObra As String, numeroContrato As Integer, numeroProduto As Integer, itemPl As String, codigoServico As String) As PlanTotal

        'Rotina criada para consultar se o serviço é o pai de outro serviço (composição com predecessor)
        'Alterada esta para aceitar o código do serviço (serv_pl), pois pode ter duas composições exatamente iguais, mudando apenas o parâmetro e isso fazendo o PAI ter mais de um predecessor
        Try
            Dim sqlCommand As New Text.StringBuilder
            Dim oPlanTotal As New PlanTotal

            ' The values are placed in variables declared as VARCHAR(5), VARCHAR(50) and
            ' VARCHAR(10) for job, item and service, so longer text is cut to those lengths before
            ' the comparisons.
            sqlCommand.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                            SET @EmpresaPar = {0};
                            DECLARE @ObraPar VARCHAR(5);
                            SET @ObraPar = '{1}';
                            DECLARE @ProdutoPar INT;
                            SET @ProdutoPar = {2};
                            DECLARE @ContratoPar INT;
                            SET @ContratoPar = {3};
                            DECLARE @ItemPar VARCHAR(50);
                            SET @ItemPar = '{4}';
                            DECLARE @ServicoPar VARCHAR(10);
                            SET @ServicoPar = '{5}';
                            SELECT * FROM PlanTotal 
	                            INNER JOIN PredPlanServ 
		                            ON PredPlanServ.IdPred_pps = PlanTotal.Id_plt 
		                            AND PredPlanServ.Obra_pps = PlanTotal.Obra_plt 
		                            AND PredPlanServ.Empresa_pps = PlanTotal.Empresa_plt
                            WHERE Empresa_plt = @EmpresaPar AND Obra_plt = @ObraPar
                                AND Prod_plt = @ProdutoPar AND Contrato_plt = @ContratoPar
                                AND Item_plt = @ItemPar AND Serv_plt = @ServicoPar ",
                            codigoEmpresa, Replace(codigoObra, "'", "''"), numeroProduto, numeroContrato, Replace(itemPl, "'", "''"), Replace(codigoServico, "'", "''")))

            oPlanTotal.loadDefaultView(sqlCommand.ToString())

            Return oPlanTotal

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' The key list is split by fn_ListaChaveInsumoPlanejamento on commas into company, job,
    ''' product, contract, item and service. Only listed services that are predecessors are
    ''' returned.
    ''' </summary>
    Public Function ConsultarPredecessoraServicoPorChaves(ByVal strchave As String) As PlanTotal

        Try

            Dim oPlanTotal As New PlanTotal()

            oPlanTotal.loadDefaultView(String.Format("SELECT * FROM PlanTotal 
	                                                 INNER JOIN PredPlanServ 
		                                                 ON PredPlanServ.IdPred_pps = PlanTotal.Id_plt 
		                                                 AND PredPlanServ.Obra_pps = PlanTotal.Obra_plt 
		                                                 AND PredPlanServ.Empresa_pps = PlanTotal.Empresa_plt
                                                   INNER JOIN dbo.fn_ListaChaveInsumoPlanejamento('{0}',',') as item
                                                         ON item.Empresa   = PlanTotal.Empresa_plt
                                                                 AND item.Obra      = PlanTotal.Obra_plt
                                                                 AND item.Produto   = PlanTotal.Prod_plt
                                                                 AND item.Contrato  = PlanTotal.Contrato_plt
                                                                 AND item.Item      = PlanTotal.Item_plt
                                                                 AND item.Servico   = PlanTotal.Serv_plt", Replace(strchave, "'", "''")))

            Return oPlanTotal

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the service row only when it has no PlanServ row for the given month. Because the
    ''' month test sits in the LEFT JOIN's ON clause, rows from other months do not count, and the
    ''' null test then keeps only the unmatched rows.
    ''' </summary>
    Public Function ConsultarPlanTotalSemPlanServ(codigoEmpresa As Short, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer, itemPl As String, codigoServico As String, mesPL As Date) As PlanTotal
        Try
            Dim sqlCommand As New Text.StringBuilder
            Dim oPlanTotal As New PlanTotal
            ' The '/' in the MM/dd/yyyy pattern is replaced by the current culture's date
            ' separator, so the date literal the server parses depends on that culture.
            sqlCommand.Append(String.Format("select pt.* 
                            from PlanTotal pt 
                            left join PlanServ ps
                            ON pt.Empresa_plt = ps.Empresa_pls
                            AND pt.Obra_plt = ps.Obra_pls
                            AND pt.Contrato_plt = ps.Contrato_pls
                            AND pt.Prod_plt = ps.Prod_pls
                            AND pt.Item_plt = ps.Item_pls
                            AND pt.Serv_plt = ps.Serv_pls
                            and ps.mes_pls  = '{0}'
                            where empresa_plt = {1}
                            and obra_plt = '{2}'
                            and prod_plt = {3}
                            and contrato_plt = {4}
                            and item_plt = '{5}'
                            and serv_plt = '{6}'
                            and isnull(ps.Empresa_pls, 0) = 0 ", mesPL.ToString("MM/dd/yyyy"), codigoEmpresa, Replace(codigoObra, "'", "''"), numeroProduto, numeroContrato, Replace(itemPl, "'", "''"), Replace(codigoServico, "'", "''")))

            oPlanTotal.loadDefaultView(sqlCommand.ToString())

            Return oPlanTotal
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only records that disposal happened. The class holds no handles or connections of its
        ' own to release.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Stops the runtime from running a finalizer for this instance after an explicit Dispose.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' A nested holder of four auto-properties with no logic. The flag is typed as Byte.
    ''' </summary>
    Public Class InsumoComposicao
        Public Property Ins_cins As String
        Public Property Descr_ins As String
        Public Property AtInat_ins As Byte
        Public Property CodUn_UnIns As String

    End Class
End Class
