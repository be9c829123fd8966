' Process-deletion support for the payment module: it removes a process's measurement
' installments, due dates, process links, site-administration links and asset records, updates
' process and installment rows, and writes audit events describing what was removed. Most
' deletions build SQL text and run it through SqlClientEntity, escaping the site code by doubling
' single quotes, while the rest go through repository objects. Each method rethrows any exception
' unchanged, so the caller decides how to handle failures. The freight check and the event writers
' read data that the deletions remove, so callers need them to run before the corresponding
' deletes.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' ParcProcMedicao has no site column in this query, so the delete joins vwDadosProc on
    ''' company, contract, measurement and process number to keep only rows whose process belongs to
    ''' the given site. For example, a site code O'B is sent as 'O''B'.
    ''' </summary>
    Public Sub ExcluirParcProcMedicaoPorProcesso(empresa As Short, obra As String, processo As Integer)
        Dim sql As New StringBuilder
        Dim Rs As New SqlClientEntity
        Try
            sql.Append(String.Format(" DELETE ParcProcMedicao
                            FROM ParcProcMedicao
                        INNER JOIN vwDadosProc AS vdp
                              ON ParcProcMedicao.Empresa_Proc = vdp.Empresa_dproc
                             AND ParcProcMedicao.Contrato_Proc = vdp.Contrato_dproc
                             AND ParcProcMedicao.CodMed_Proc = vdp.CodMed_dproc
                             AND ParcProcMedicao.Num_Proc = vdp.NumProc_dproc
                           WHERE Empresa_Proc = {0}
                             AND vdp.Obra_dproc = '{1}'
                             AND Num_Proc = {2} ", empresa, Replace(obra, "'", "''"), processo))
            With Rs
                .ExecuteSql(sql.ToString)
            End With


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' When parcela is left at 0, or is negative, every due date of the process is deleted; a
    ''' positive value restricts the delete to that installment.
    ''' </summary>
    Public Sub ExcluirVencimentosProcesso(empresa As Short, obra As String, processo As Integer, Optional parcela As Integer = 0)
        Dim sql As New StringBuilder
        Dim Rs As New SqlClientEntity
        Try
            sql.Append(" DELETE FROM Vencimentos ")
            sql.Append(" WHERE Empresa_Vcto = " & empresa)
            sql.Append("   AND Obra_Vcto = '" & Replace(obra, "'", "''") & "'")
            sql.Append("   AND Processo_Vcto = " & processo)
            If parcela > 0 Then
                sql.Append("  AND Parcela_Vcto =  " & parcela)
            End If

            With Rs
                .ExecuteSql(sql.ToString)
            End With


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The Using block disposes the repository as soon as Alter returns, even if it throws.
    ''' </summary>
    Public Sub AlterarDadosProc(infoDadosProc As Dados_ProcInfo)
        Try
            Using Repositorio As New Dados_Proc
                With Repositorio
                    .Alter(infoDadosProc)
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AlterarParcProc(infoParcProc As Parc_ProcInfo)
        Try

            Using Repositorio As New Parc_Proc
                With Repositorio
                    .Alter(infoParcProc)
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the payment date of the installment changes; every other column is written back as it
    ''' was read. If no installment matches the key, the method returns without error.
    ''' </summary>
    Public Sub ProrrogarVencimentoParc(empresa As Short, obra As String, processo As Integer, parcela As Integer, vencimento As Date)
        Try
            Dim repoItensProc As New Parc_Proc
            ' The new Parc_Proc created above is discarded and replaced by the repository returned
            ' from the lookup.
            repoItensProc = ConsultarParcProcPorChave(empresa, obra, processo, parcela)
            With repoItensProc
                If .RowCount > 0 Then
                    Dim info = .GetInfoData
                    info.DtPagParc_Proc = vencimento

                    .Alter(info)
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Clears the process from ProcVinc in both directions: first the rows where it is the main
    ''' process, then the rows where it is the linked process.
    ''' </summary>
    Public Function ExcluirProcVincReagrupado(empresa As Short, obra As String, numProcesso As Integer) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        Dim repositorioProcVinc As New ProcVinc

        Try
            With repositorioProcVinc
                .Where.Empresa_PrVinc.Value = empresa
                .Where.Obra_PrVinc.Value = obra
                .Where.NumProc_PrVinc.Value = numProcesso
                .Query.DeleteFromQuery("AND")

                .Where.Empresa_PrVinc.Value = empresa
                .Where.Obra_PrVinc.Value = obra
                .Where.NumProcVinc_PrVinc.Value = numProcesso
                .Query.DeleteFromQuery("AND")
            End With

            objResultado.Sucesso = True

            ' Sucesso is set only after both deletes succeed; any failure reaches the caller as an
            ' exception rather than as a false result.
            ExcluirProcVincReagrupado = objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' With processoVinculado nonzero, rows are matched on the linked-process columns and processo
    ''' is ignored. With processoVinculado at 0, rows are matched on processo, and RelAdmObraProc is
    ''' also cleaned below. In both branches a positive parcela narrows the match to one
    ''' installment.
    ''' </summary>
    Public Sub ExcluirRelAdmObraProcVinc(empresa As Short, obra As String,
                                         Optional processo As Integer = 0, Optional processoVinculado As Integer = 0, Optional parcela As Integer = 0)
        Dim sql As New StringBuilder
        Dim Rs As New SqlClientEntity

        Try
            sql.Append(" DELETE FROM RelAdmObraProcVinc ")
            sql.Append(" WHERE Empresa_RelProcVinc = " & empresa)
            sql.Append("   AND ObraProc_RelProcVinc = '" & Replace(obra, "'", "''") & "'")

            If processoVinculado <> 0 Then
                sql.Append("   AND NumProcVinc_ProcParVinc = " & processoVinculado)
                If parcela > 0 Then
                    sql.Append(String.Format(" AND NumParcProcVinc_ProcParVinc = {0}", parcela))
                End If
            Else
                sql.Append("   AND NumProc_RelProcVinc = " & processo)
                If parcela > 0 Then
                    sql.Append(String.Format(" AND NumParc_RelProcVinc = {0}", parcela))
                End If
            End If
            With Rs
                .ExecuteSql(sql.ToString)
            End With

            ' This second delete only runs when no linked process was given, so RelAdmObraProc is
            ' touched only in the direct-process case. The same StringBuilder is reused here
            ' without being cleared.
            If processoVinculado = 0 Then
                sql.Append(" DELETE FROM RelAdmObraProc ")
                sql.Append(" WHERE Empresa_RelProc = " & empresa)
                sql.Append(" AND ObraProc_RelProc = '" & Replace(obra, "'", "''") & "'")
                sql.Append(" AND NumProc_RelProc = " & processo)
                If parcela > 0 Then
                    sql.Append(String.Format(" AND NumParc_RelProc = {0}", parcela))
                End If
                With Rs
                    .ExecuteSql(sql.ToString)
                End With
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Walks every asset row created by the process. For each one it deletes depreciation, service
    ''' hours and the asset itself, then updates rental billing items, detaches the process from the
    ''' maintenance items and cancels their maintenance records.
    ''' </summary>
    Public Function ExcluirTabelasPatrimonio(empresa As Short, obra As String, numProcesso As Integer) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        Dim repoGerPatrimonio As New GerPatrimonio
        Dim repoPatrimonio As New Patrimonio
        Dim repoGerManutencaoPat As New GerManutencaoPat
        Dim itemManut As ItensManut
        Dim manut As Manutencao

        Try

            repoPatrimonio = repoGerPatrimonio.ConsultarPatrimonioPorProcesso(empresa, obra, numProcesso)

            With repoPatrimonio
                Do While Not .DefaultView.EOF
                    ' objResultado is overwritten by each call in the loop; only the final Sucesso
                    ' = True assignment decides what the caller gets back.
                    objResultado = repoGerPatrimonio.ExcluirDepreciacaoPatrimonio(.DefaultView.Fields("Empresa_pat").Value, .DefaultView.Fields("Obra_pat").Value, .DefaultView.Fields("NumProc_pat").Value, .DefaultView.Fields("Num_pat").Value)

                    objResultado = repoGerPatrimonio.ExcluirPatrimonioHorasServ(.DefaultView.Fields("Num_pat").Value)

                    objResultado = repoGerPatrimonio.ExcluirPatrimonio(.DefaultView.Fields("Empresa_pat").Value, .DefaultView.Fields("Obra_pat").Value, .DefaultView.Fields("NumProc_pat").Value, .DefaultView.Fields("Num_pat").Value)

                    objResultado = repoGerManutencaoPat.AlterarItensFatLoc(.DefaultView.Fields("Empresa_pat").Value, .DefaultView.Fields("Obra_pat").Value, .DefaultView.Fields("NumProc_pat").Value)

                    itemManut = New ItensManut
                    ' The maintenance items are looked up by company, site and process from the
                    ' current asset row, not by asset number.
                    itemManut = repoGerManutencaoPat.ConsultarItensManutPorProcesso(.DefaultView.Fields("Empresa_pat").Value, .DefaultView.Fields("Obra_pat").Value, .DefaultView.Fields("NumProc_pat").Value)

                    Do While Not itemManut.DefaultView.EOF
                        ' Clearing the payment process number detaches the maintenance item from
                        ' this process before the item is saved.
                        itemManut.SetColumnNull("NumProcPag_ItensMnt")
                        repoGerManutencaoPat.AlterarItemManutencao(itemManut.GetInfoData)

                        manut = New Manutencao
                        ' The maintenance record is found by the item's maintenance number and
                        ' asset number, then saved with Cancelada status.
                        manut = repoGerManutencaoPat.ConsultarManutencao(CInt(itemManut.DefaultView.Fields("NumMnt_ItensMnt").Value), CInt(itemManut.DefaultView.Fields("NumPat_ItensMnt").Value))
                        manut.Status_Mnt = GerManutencaoPat.StatusManutencao.Cancelada
                        repoGerManutencaoPat.AlterarManutencao(manut.GetInfoData())
                        itemManut.MoveNext()
                    Loop

                    .MoveNext()
                Loop
            End With

            objResultado.Sucesso = True
            ExcluirTabelasPatrimonio = objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary> Grava uma linha na tabela de eventos sobre a exclusão do processo.</summary>
    Public Sub GravarEventoExclusaoProcesso(empresa As Integer, obra As String, processo As Integer, usuario As String)
        Try

            ' For company 1, process 25 and site ABC the key is "1-Proc:25-ABC".
            Dim chave As String = CStr(empresa) & "-Proc:" & CStr(processo) & "-" & obra
            Dim valorProcesso As Double = ConsultarValorTotalProcesso(empresa, obra, processo, 0, -1, -1, -1, False)
            Dim valorAcresc As Double = ConsultarAcrescimoPorProcesso(empresa, obra, CStr(processo))
            Dim valorDesconto As Double = ConsultarDescontoPorProcesso(empresa, obra, CStr(processo), -1, "", "")
            ' Net value is gross plus surcharge minus discount: gross 1000, surcharge 50 and
            ' discount 20 give 1030. The values are turned into text with CStr, so their format
            ' follows the current culture.
            Dim descricao As String = " Valor bruto processo: " & CStr(valorProcesso) & " - Valor do desconto processo: " & CStr(valorDesconto) & " - Valor acresc. processo: " & CStr(valorAcresc) & " - Valor líquido processo.: " & CStr(valorProcesso + valorAcresc - valorDesconto)
            Dim evento As EventosInfo = New EventosInfo With {
            .Chave_ev = chave,
            .Data_ev = Now.Date,
            .Descricao_ev = descricao,
            .Origem_ev = "Acompanhamento de Entrega",
            .Evento_ev = "Reagrupamento de processos",
            .Hora_ev = Date.Now.ToString("HH:mm:ss"),
            .Objeto_ev = "Processo",
            .Usuario_ev = usuario
            }
            Dim RepoEventos As GerEventos = New GerEventos
            RepoEventos.InserirEventos(evento)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary> Grava uma linha na tabela de eventos sobre a exclusão da parcela.</summary>
    Public Sub GravarEventoExclusaoParcela(empresa As Integer, obra As String, processo As Integer, parcela As Integer, usuario As String, origem As String, evento As String)
        ' No separator is placed between the installment number and the site. For company 1,
        ' process 25, installment 3 and site ABC the key is "1-Proc:25-3ABC".
        Dim chave As String = $"{empresa}-Proc:{processo}-{parcela}{obra}"
        Dim descricao As String = String.Empty
        Dim valorProcesso As Double
        Dim valorAcresc As Double
        Dim valorDesconto As Double
        Dim valorLiquido As Double
        Dim RepoParcProc As New Parc_Proc
        Dim RepoItemProcSI As New GerItemProcSI
        Dim objEventos As New EventosInfo
        Dim objGerEventos As New GerEventos
        Try
            RepoParcProc = ConsultarParcProcPorChave(empresa, obra, processo, parcela)
            ' If the installment is not found, all values stay at zero and the history stays
            ' empty, but the event is still written.
            If RepoParcProc.RowCount <> 0 Then
                valorProcesso = RepoParcProc.ValorParc_Proc
                valorAcresc = RepoParcProc.AcrescParc_Proc
                valorDesconto = RepoParcProc.DescParc_Proc
                valorLiquido = (valorProcesso + valorAcresc - valorDesconto)
                ' A missing accounting history is replaced by an empty string so that the
                ' description text below can still be built.
                descricao = If(RepoParcProc.HistLanc_Proc, "")
            End If
            descricao = $" Valor bruto da parcela: {valorProcesso} - Valor de desconto da parcela: {valorDesconto} - Valor de acréscimo da parcela: {valorAcresc} - Valor líquido da parcela: {valorLiquido} - Histórico Lançamento Contábil a Pagar: {descricao}"
            Dim itens = RepoItemProcSI.ConsultarItemProcSiPorProcesso(CShort(empresa), obra, processo, False).GetDataSet.Tables(0).AsEnumerable
            ' Each PL month string is parsed with the current culture and reduced to "MM/yyyy".
            ' Distinct collapses items that fall in the same month into a single entry. With no
            ' items the list ends up empty.
            Dim listMes = (From mes In itens Select Date.Parse(CStr(mes("PLMes_itsi"))).ToString("MM/yyyy")).Distinct().ToList
            descricao &= " - Mês PL das SIs Aprovadas: " & String.Join(", ", listMes.ToArray)
            With objEventos
                .Chave_ev = chave
                .Data_ev = Now.Date
                .Descricao_ev = descricao
                .Origem_ev = origem
                .Evento_ev = evento
                .Hora_ev = Date.Now.ToString("HH:mm:ss")
                .Objeto_ev = "Processo"
                .Usuario_ev = usuario
            End With
            objGerEventos.InserirEventos(objEventos)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Sucesso = True here means freight-origin items exist and a confirmation message was added;
    ''' False means there are none and the caller can go on without asking the user.
    ''' </summary>
    Public Function ValidarProcessosComPedidosDeFrete(codEmpresa As Integer, codObra As String, numProcesso As Integer) As ResultadoExecucao
        Try
            Dim objResultado As New ResultadoExecucao
            Dim repoItensProc As New Itens_Proc
            Dim descItensProc As String

            objResultado.Sucesso = False
            descItensProc = ""
            repoItensProc = ConsultarItensProcessoComPedidoDeFretePorProcesso(codEmpresa, codObra, numProcesso)
            If repoItensProc.RowCount > 0 Then
                ' Only the item on the repository's current row is described in the message, even
                ' when the query returns several items.
                descItensProc = "Processo : " & repoItensProc.NumProc_Item & vbNewLine &
                                "Cotação  : " & repoItensProc.NumCotProc_Item & vbNewLine &
                                "Insumo   : " & repoItensProc.CodInsProc_Item &
                                " - " & repoItensProc.GetColumn("Descr_ins")

                objResultado.AddMensagem("Os itens do processo que foram originados de pedidos do tipo 'Frete', " & vbNewLine &
                    "não terão suas quantidades reaproveitadas, elas serão excluídas!" & vbNewLine &
                    descItensProc & vbNewLine & vbNewLine &
                    "Deseja continuar?")
                objResultado.Sucesso = True
            End If
            Return objResultado
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Filters on NumProcVinc_PrVinc, so the rows returned are those where the given process is the
    ''' linked one, not the main one.
    ''' </summary>
    Public Function ConsultarProcVincPorProcesso(Empresa_PrVinc As Short, Obra_PrVinc As String, NumProcVinc_PrVinc As Integer) As ProcVinc
        Dim repositorio As New ProcVinc
        Dim sql As New StringBuilder
        Try
            sql.AppendLine("SELECT * FROM ProcVinc AS pv ")
            sql.AppendLine(String.Format("WHERE pv.Empresa_PrVinc = {0} ", Empresa_PrVinc))
            sql.AppendLine(String.Format("AND pv.Obra_PrVinc = '{0}'", Replace(Obra_PrVinc, "'", "''")))
            sql.AppendLine(String.Format("AND pv.NumProcVinc_PrVinc = {0}", NumProcVinc_PrVinc))

            repositorio.loadDefaultView(sql.ToString)
            Return repositorio
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Items are left-joined to ItensCot_temp on company, site, quotation and input, then to
    ''' Pedidos through the temporary row's company, site and order number, and then to InsumosGeral
    ''' for the input description.
    ''' </summary>
    Public Function ConsultarItensProcessoComPedidoDeFretePorProcesso(codEmpresa As Integer, codObra As String, numProcesso As Integer) As Itens_Proc
        Try

            Dim repoItensProc As New Itens_Proc
            Dim repoPedidos As New Pedidos

            With repoItensProc
                .Query.AddResultColumn("Empresa_item")
                .Query.AddResultColumn("ObraProc_Item")
                .Query.AddResultColumn("NumProc_Item")
                .Query.AddResultColumn("NumCotProc_Item")
                .Query.AddResultColumn("CodInsProc_Item")
                .Query.AddResultColumn("Descr_ins")

                .Joins.Add("ItensCot_temp", JoinParameter.enumJoinType.LeftJoin)
                .Joins("ItensCot_temp").Empresa_item.JoinColumn = "Empresa_temp"
                .Joins("ItensCot_temp").ObraProc_Item.JoinColumn = "Obra_temp"
                .Joins("ItensCot_temp").NumCotProc_Item.JoinColumn = "Cotacao_temp"
                .Joins("ItensCot_temp").CodInsProc_Item.JoinColumn = "Insumo_temp"

                .Joins.Add("Pedidos", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Pedidos").AddJoinCondition(.Joins("ItensCot_temp"), _ItensCot_temp.Parameters.Empresa_temp, WhereParameter.Operand.Igual).JoinColumn = "Empresa_ped"
                .Joins("Pedidos").AddJoinCondition(.Joins("ItensCot_temp"), _ItensCot_temp.Parameters.Obra_temp, WhereParameter.Operand.Igual).JoinColumn = "Obra_ped"
                .Joins("Pedidos").AddJoinCondition(.Joins("ItensCot_temp"), _ItensCot_temp.Parameters.NumPedido_temp, WhereParameter.Operand.Igual).JoinColumn = "Cod_ped"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LeftJoin)
                .Joins("InsumosGeral").CodInsProc_Item.JoinColumn = "Cod_ins"

                .Where.Empresa_item.Value = codEmpresa
                .Where.ObraProc_Item.Value = codObra
                .Where.NumProc_Item.Value = numProcesso

                ' The order-type condition is built on a separate Pedidos repository's where
                ' parameter and then added to the items query, so the filter applies to the joined
                ' Pedidos table.
                repoPedidos.Where.Tipo_ped.Value = 5
                .Query.AddWhereParemeter(repoPedidos.Where.Tipo_ped)
                ' "AND" combines the item key filters with the order-type filter.
                .Query.Load("AND")
            End With

            Return repoItensProc

        Catch
            Throw
        End Try
    End Function
End Class
