' Reads and writes purchase orders, their items and the process items linked to them, through the
' entity classes of the data layer, and also maintains the integration settings table. Most
' methods fill one entity's filters, or build one SQL text, then load or execute it and return the
' entity or a result object; wherever string values are placed into SQL text, single quotes are
' doubled first. GravarOrdemCompra ties several steps together: it draws the next order number,
' fills the addresses and notes, inserts the order and then points the originating process at it.
' The email helpers read the stored order back to fill subject templates, choose a recipient, and
' decide whether the supplier confirmation must be reset when the order is sent again. Every
' method lets exceptions reach the caller.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' The ComClass attribute exposes the public members below to COM clients as well as to .NET
''' callers.
''' </summary>
<ComClass()>
Public Class GerOrdemCompra

#Region "Métodos Gerados"

#Region "Métodos Openhouse"

#Region "Consultas"

#End Region

#Region "Inserções"

#End Region

#Region "Alterações"


#End Region

#Region "Exclusões"
#End Region

#End Region

#End Region

    ''' <summary>
    ''' Método responsável por montar o corpo do email
    ''' </summary>
    ''' <param name="numeroOrdemCompra">Numero da Ordem de compra</param>
    ''' <param name="numEmpresa">Numero da Empresa</param>
    ''' <param name="numObra">Numero da obra</param>
    ''' <param name="listaComNomeDosCampos">Lista com os nomes dos campos que serão trocados pelo valor de cada um que está na Ordem de Compra</param>
    ''' <param name="assuntoEmail">Assunto do email. Os campos serão trocados pelos valores</param>
    ''' <returns>Corpo do email montado e preenchido.</returns>
    ''' <remarks>Caso o campo esteja sem valor, será apresentado "n/a", para o usuário verificar e alterar roteiro caso necessário.</remarks>
    Public Function MontarTextoParaEmailOrdemCompra(numeroOrdemCompra As Integer, numEmpresa As Integer, numObra As String, listaComNomeDosCampos As Object, assuntoEmail As String) As String
        ' The order starts as a new empty entity and is replaced by the loaded one, so the
        ' placeholders are only replaced when the lookup finds a row.
        Dim OrdemCompra As New OrdemCompra
        Dim nomeRealDoCampo As String
        Dim textoParaRetornar As String
        ' The subject is the starting text, so it comes back unchanged when the order is not found
        ' or none of its names match a column.
        textoParaRetornar = assuntoEmail
        Try
            OrdemCompra = ConsultarOrdemCompraPorNumero(numeroOrdemCompra, numEmpresa, numObra)

            ' Only the first row of the lookup is used; when no order matches the number, company
            ' and work, the subject comes back untouched.
            If Not OrdemCompra.DefaultView.EOF Then
                For Each nomeDoCampo As String In listaComNomeDosCampos
                    ' Each name is expected to carry one delimiter character at each end, which
                    ' this strips: a name such as "#NumeroOC_Ocp#" becomes "NumeroOC_Ocp". Every
                    ' name must therefore be at least two characters long.
                    nomeRealDoCampo = nomeDoCampo.Substring(1, nomeDoCampo.Length - 2)
                    ' A name that is not one of the columns loaded by
                    ' ConsultarOrdemCompraPorNumero is skipped, so its placeholder stays in the
                    ' text as written.
                    If VerificaSeCampoExisteNaTabela(nomeRealDoCampo, OrdemCompra.DefaultView) Then
                        If Not IsDBNull(OrdemCompra.DefaultView.Fields(nomeRealDoCampo).Value) Then
                            ' Replace swaps every occurrence of the delimited name, so a
                            ' placeholder repeated in the subject is filled everywhere it appears.
                            textoParaRetornar = textoParaRetornar.Replace(nomeDoCampo, CType(OrdemCompra.DefaultView.Fields(nomeRealDoCampo).Value, String))
                        Else
                            ' A column with no value is shown as "n/a", so the user can spot it in
                            ' the message instead of getting an empty gap.
                            textoParaRetornar = textoParaRetornar.Replace(nomeDoCampo, "n/a")
                        End If
                    End If
                Next
            End If
            Return textoParaRetornar
        Catch exG As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Chooses the recipient in a fixed order: the email of the corporate agreement on the
    ''' requisitions of this order, then the supplier's own email, and an empty string when neither
    ''' gives a value.
    ''' </summary>
    Public Function RetornaEmailFornecedorOrdemCompra(empresa As Integer, obra As String, ordemCompra As Integer, fornecedor As Integer) As String
        Dim requisicaoCompra As New GerRequisicaoCompra
        Dim requisicao As RequisicaoCompra = New RequisicaoCompra
        Dim acordoCorporativo As AcordoCorporativo = New AcordoCorporativo
        Dim pessoas As Pessoas = New Pessoas
        Dim gerPessoas As GerPessoas = New GerPessoas


        Try
            requisicao = requisicaoCompra.ConsultarRequisicaoPorOrdemCompra(empresa, ordemCompra, obra)
            If requisicao.RowCount > 0 Then
                ' The requisitions are ordered by agreement number, highest first, before that
                ' number is read. A requisition with no agreement has 0 and does not use the
                ' agreement path.
                requisicao.Sort = "NumAc_ReqComp Desc"
                If requisicao.NumAc_ReqComp > 0 Then
                    acordoCorporativo.ConsultarPorChave(requisicao.NumAc_ReqComp)
                    ' An agreement with an empty email does not end the search; control goes on to
                    ' the supplier record.
                    If Not String.IsNullOrEmpty(acordoCorporativo.Email_ac) Then
                        Return acordoCorporativo.Email_ac
                    End If
                End If
            End If

            pessoas = gerPessoas.ConsultarPessoasPorChave(fornecedor)
            If pessoas.RowCount > 0 Then
                ' The person's email is returned as stored, even when it is empty.
                Return pessoas.Email_pes
            End If

            Return ""
        Catch exG As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the supplier confirmation status of the order tied to a process. A null status in
    ''' the table comes back as 1, and 0 is returned when no order matches.
    ''' </summary>
    Public Function RetornaStatusDoFornecedorPorProcesso(empresa As Short, obra As String, proceso As Integer) As Integer
        Dim sql As New SqlClientEntity
        Dim dwTabela As UAUADODB.Recordset
        Dim retornoStatus As Integer
        Try
            ' The join with vwDadosProc finds the order through the process number, since the
            ' order itself has no process column here. The work code has its quotes doubled, and
            ' the numbers are formatted directly into the text.
            Dim strSQL As String = String.Format(" SELECT ISNULL(OrdemCompra.StatusConfForn_Ocp,1) AS StatusConfForn_Ocp 
                                                   FROM OrdemCompra
			                                       INNER JOIN vwDadosProc ON
			                                            vwDadosProc.Empresa_dproc = OrdemCompra.Empresa_Ocp
			                                            AND vwDadosProc.Obra_dproc = OrdemCompra.Obra_Ocp
			                                            AND vwDadosProc.NumOc_dproc = OrdemCompra.NumeroOC_Ocp
                                                   WHERE OrdemCompra.Empresa_Ocp = {0}
                                                     AND OrdemCompra.Obra_Ocp = '{1}'
                                                     AND vwDadosProc.NumProc_dproc = {2}
                                                  ", empresa, Replace(obra, "'", "''"), proceso)

            dwTabela = sql.LoadSqlRecordset(strSQL)
            If Not dwTabela.EOF Then
                ' When several orders match, only the status of the first row read is returned.
                retornoStatus = dwTabela.Fields("StatusConfForn_Ocp").Value
            End If
            Return retornoStatus
        Catch exg As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads a single item by its full primary key. The argument order must match the key order
    ''' that LoadByPrimaryKey expects: input, company, item, order and work.
    ''' </summary>
    Public Function ConsultarItemOrdemCompraPorChave(codInsumo_Ioc As String, empresa_Ioc As Integer, item_Ioc As Integer, numeroOC_Ioc As Integer, obra_Ioc As String) As ItensOrdemCompra
        Try
            Dim OCItens As New ItensOrdemCompra
            OCItens.LoadByPrimaryKey(codInsumo_Ioc, empresa_Ioc, item_Ioc, numeroOC_Ioc, obra_Ioc)
            Return OCItens
        Catch exG As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters by company, work, order and input code and returns all columns. An input that
    ''' appears on several item lines of the order yields several rows.
    ''' </summary>
    Public Function ConsultarOrdemCompraPorInsumo(empresa As Short, obra As String, ordemCompra As Integer, Insumo As String) As ItensOrdemCompra
        Dim ordemCompraItens As New ItensOrdemCompra

        Try

            With ordemCompraItens
                .Query.AddResultExpression("* ")
                .Where.Empresa_Ioc.Value = empresa
                .Where.Obra_Ioc.Value = obra
                .Where.NumeroOC_Ioc.Value = ordemCompra
                .Where.CodInsumo_Ioc.Value = Insumo
                .Query.Load()
            End With

            Return ordemCompraItens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves the given item values through the entity's Alter; which row is changed is decided by
    ''' the key fields inside Info.
    ''' </summary>
    Public Sub AlterarItensOrdemCompra(Info As ItensOrdemCompraInfo)
        Dim ordemCompraItens As New ItensOrdemCompra

        Try
            ordemCompraItens.Alter(Info)
        Catch exG As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the columns that MontarTextoParaEmailOrdemCompra can use as placeholders: company,
    ''' work and supplier codes with their descriptions or names, plus the order and quote numbers.
    ''' </summary>
    Private Function ConsultarOrdemCompraPorNumero(numeroOrdemCompra As Integer, numEmpresa As Integer, numObra As String) As OrdemCompra
        Try
            Using ordemCompra As New OrdemCompra
                ordemCompra.Query.AddResultColumn(OrdemCompra.ColumnNames.Empresa_Ocp)
                ordemCompra.Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
                ordemCompra.Query.AddResultColumn(OrdemCompra.ColumnNames.Obra_Ocp)
                ordemCompra.Query.AddResultColumn(Obras.ColumnNames.Descr_obr)
                ordemCompra.Query.AddResultColumn(OrdemCompra.ColumnNames.NumeroOC_Ocp)
                ordemCompra.Query.AddResultColumn(OrdemCompra.ColumnNames.CodForn_Ocp)
                ordemCompra.Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)
                ordemCompra.Query.AddResultColumn(OrdemCompra.ColumnNames.NumCot_Ocp)

                ' Works are joined on both the work code and the company, so a work code that is
                ' reused in another company does not match.
                ordemCompra.Joins.Add("Obras")
                ordemCompra.Joins("Obras").Obra_Ocp.JoinColumn = "Cod_obr"
                ordemCompra.Joins("Obras").Empresa_Ocp.JoinColumn = "Empresa_obr"

                ordemCompra.Joins.Add("Empresas")
                ' Companies are reached through the work's company column, not through the order
                ' directly.
                ordemCompra.Joins("Empresas").AddJoinCondition(ordemCompra.Joins("Obras"), Obras.Parameters.Empresa_obr, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"

                ' Left join, so an order whose supplier has no person record still returns a row,
                ' with an empty name.
                ordemCompra.Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                ordemCompra.Joins("Pessoas").CodForn_Ocp.JoinColumn = "Cod_pes"

                ordemCompra.Where.NumeroOC_Ocp.Value = numeroOrdemCompra

                Dim obra As Obras
                obra = New Obras
                obra.Where.Cod_obr.Value = numObra
                ' The work and company filters are built on Obras and Empresas entities and then
                ' added to this query, because those columns belong to the joined tables rather
                ' than to OrdemCompra.
                ordemCompra.Query.AddWhereParemeter(obra.Where.Cod_obr)
                Dim Empresa As Empresas
                Empresa = New Empresas
                Empresa.Where.Codigo_emp.Value = numEmpresa
                ordemCompra.Query.AddWhereParemeter(Empresa.Where.Codigo_emp)

                ordemCompra.Query.Load()
                Return ordemCompra
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function VerificaSeCampoExisteNaTabela(nomeCampo As String, ordemCompra As UAUADODB.Recordset) As Boolean
        Try
            For i As Integer = 0 To ordemCompra.Fields.Count - 1 Step +1
                If ordemCompra.Fields(i).Name = nomeCampo Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the items of one order, each with the plan services that the order's processes
    ''' assigned to it. An item split across several services appears once per service, ordered by
    ''' item and then by service code.
    ''' </summary>
    Public Function ConsultarItensOrdemCompraComServicosPlPorOrdemCompra(empresa As Integer, obra As String, ordemCompra As Integer) As ItensOrdemCompra
        Dim itemOrdemCompra As New ItensOrdemCompra
        Try
            With itemOrdemCompra
                ' The input description falls back to the composition description, because an item
                ' code can refer either to an input or to a composition.
                .Query.AddResultExpression("ItensOrdemCompra.* ")
                .Query.AddResultColumn("COALESCE(Descr_ins, Composicoes.Descr_comp)", "Descr_ins")

                ' Descr_ServPL joins the service code and its description, for example "01.02 -
                ' Pintura"; it is null for items with no linked service.
                .Query.AddResultExpression("Comp_itsi + ' - ' + ItemProcSI.Descr_comp", "Descr_ServPL")
                .Query.AddResultExpression("QtdeServ")
                .Query.AddResultExpression("ItemProcSI.Unid_comp")
                ' The total counts the extra quantity as well: 10 units plus 2 extra at 5.0 give
                ' (10 + 2) * 5.0 = 60.
                .Query.AddResultExpression("((ItensOrdemCompra.Qtde_Ioc + ItensOrdemCompra.QtdeAMais_Ioc) * ItensOrdemCompra.Preco_Ioc)", "VlTotal")

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.Left)
                .Joins.Item("InsumosGeral").CodInsumo_Ioc.JoinColumn = "Cod_ins"
                .Joins.Add("Composicoes", JoinParameter.enumJoinType.Left)
                .Joins.Item("Composicoes").CodInsumo_Ioc.JoinColumn = "Cod_comp"
                ' The derived table totals, for each service, company, work, input and order, a
                ' service quantity QtdeServ. When the input flag G1G2_ins is 1, the item quantity
                ' is used, divided by the conversion factor (default 1) when the plan unit equals
                ' the order unit. Otherwise the quantity is the process price divided by the order
                ' item price. Processes come from Dados_Proc together with payments whose
                ' Status_pag is 1. Because it is a left join, items with no service still appear.
                .Joins.Add(" SELECT Comp_itsi        ,Descr_plt AS Descr_comp        ,Unid_plt AS Unid_comp        ,Empresa_itsi        ,Obra_itsi        ,InsumoProc_itsi        ,OrdemCompra_Proc        ,SUM(            CASE                  WHEN Insumos.G1G2_ins = 1 THEN (                          CASE                                WHEN UnidPL_cu = Unidade_Ioc THEN CAST(Qtde_itsi / COALESCE(Fator_cu ,1) AS NUMERIC(30 ,18))                               ELSE Qtde_itsi                          END                      )                 ELSE CAST(Preco_itsi / ioc.Preco_Ioc AS NUMERIC(30 ,18))            END        )                                  QtdeServ  FROM   ItensOrdemCompra                AS ioc         INNER JOIN (                  SELECT Num_Proc                        ,Obra_Proc                        ,Empresa_Proc                        ,OrdemCompra_Proc                   FROM  Dados_Proc UNION     SELECT NumProc_Pag AS Num_Proc                                                    ,ObraProc_Pag AS Obra_Proc                                                    ,Empresa_pag AS Empresa_Proc                                                    ,OrdemCompra_Pag AS                                                      OrdemCompra_Proc                                                FROM ContasPagas                                               WHERE Status_pag = 1             )                          AS Dados_Proc             ON  ioc.Empresa_Ioc = Empresa_Proc             AND ioc.Obra_Ioc = Obra_Proc             AND ioc.NumeroOC_Ioc = OrdemCompra_Proc        INNER JOIN ItemProcSI           AS ips             ON  Empresa_itsi = Dados_Proc.Empresa_Proc             AND Obra_itsi = Dados_Proc.Obra_Proc             AND NumProc_itsi = Dados_Proc.Num_Proc             AND ips.InsumoProc_itsi = ioc.CodInsumo_Ioc        LEFT JOIN [Insumos]             AS [Insumos]             ON  InsumoPL_itsi = [Insumos].[Cod_ins]             AND Empresa_itsi = [Insumos].[Empresa_ins]             AND Obra_itsi = [Insumos].[Obra_ins]        LEFT JOIN [PlanTotal]         AS [PlanTotal]             ON  ips.Empresa_itsi = PlanTotal.Empresa_plt             AND ips.Obra_itsi = PlanTotal.Obra_plt             AND ips.Prod_itsi = PlanTotal.Prod_plt             AND ips.Contrato_itsi = PlanTotal.Contrato_plt             AND ips.Item_itsi = PlanTotal.Item_plt             AND ips.Comp_itsi = PlanTotal.Serv_plt        LEFT JOIN [ConversaoUnid]       AS [ConversaoUnid]             ON  ioc.Unidade_Ioc = [ConversaoUnid].[UnidPL_cu]             AND [Insumos].[Unid_ins] = [ConversaoUnid].[UnidConvertida_cu]  GROUP BY        Comp_itsi       ,Descr_plt       ,Unid_plt       ,Empresa_itsi       ,Obra_itsi       ,InsumoProc_itsi       ,OrdemCompra_Proc ", "ItemProcSI", JoinParameter.enumJoinType.Left, True)
                .Joins.Item("ItemProcSI").Empresa_Ioc.JoinColumn = "Empresa_itsi"
                .Joins.Item("ItemProcSI").Obra_Ioc.JoinColumn = "Obra_itsi"
                ' The derived table is linked to the item through the order number stored on the
                ' process and the input code of the process item, alongside company and work.
                .Joins.Item("ItemProcSI").NumeroOC_Ioc.JoinColumn = "OrdemCompra_Proc"
                .Joins.Item("ItemProcSI").CodInsumo_Ioc.JoinColumn = "InsumoProc_itsi"

                .Where.Empresa_Ioc.Value = empresa
                .Where.Obra_Ioc.Value = obra
                .Where.NumeroOC_Ioc.Value = ordemCompra

                .Query.AddOrderBy(ItensOrdemCompra.ColumnNames.Item_Ioc, WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Comp_itsi", WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return itemOrdemCompra
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the items of the processes tied to an order for one process input, counting only the
    ''' document types listed below. Leaving numProc at 0 returns the items from every matching
    ''' process.
    ''' </summary>
    Public Function ConsultarItensProcessoPorOrdemCompra(codEmpresa As Integer, codObra As String, numOrdemCompra As Integer, insumoProc As String, Optional numProc As Integer = 0) As Itens_Proc
        Dim resultExecucao As New ResultadoExecucao
        Dim itensProcesso As New Itens_Proc
        Dim sql As New StringBuilder


        Try
            ' Only the company, work, order and input values are placed into the text; the string
            ' ends with a space so that the optional process filter can be appended directly.
            sql.AppendFormat("SELECT Itens_proc.* FROM  Dados_Proc        
           INNER JOIN Parc_Proc ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc 
           And Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc 
           And Dados_Proc.Num_Proc = Parc_Proc.Num_Proc 
           INNER JOIN Itens_Proc ON Itens_Proc.Empresa_item =Parc_Proc.Empresa_proc 
           And Itens_Proc.ObraProc_Item =Parc_Proc.Obra_Proc 
           And Itens_Proc.NumProc_Item =Parc_Proc.Num_Proc 
  WHERE  Dados_Proc.Empresa_proc = " & codEmpresa & "
  AND Dados_Proc.Obra_Proc = '" & Replace(codObra, "'", "''") & "'
  AND Dados_Proc.OrdemCompra_Proc = " & numOrdemCompra & "
  AND Itens_Proc.CodInsProc_Item = '" & Replace(insumoProc, "'", "''") & "'
  AND (Dados_Proc.TipoDoc_Proc = 0 
       OR Dados_Proc.TipoDoc_Proc = 2 
       OR Dados_Proc.TipoDoc_Proc = 10 
       OR Dados_Proc.TipoDoc_Proc = 11 
       OR Dados_Proc.TipoDoc_Proc = 26) ", Environment.NewLine)

            If numProc <> 0 Then
                ' The extra condition narrows the result to a single process when a non-zero
                ' number is given.
                sql.Append("AND Dados_proc.Num_Proc = " & numProc.ToString)
            End If

            itensProcesso.loadDefaultView(sql.ToString)
            Return itensProcesso
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Replaces the three free-text fields of one order (general notes, delivery terms and payment
    ''' terms) in one UPDATE. It returns True when the statement runs; an order that does not exist
    ''' is not reported.
    ''' </summary>
    Public Function AlterarObservacaoOC(empresa As Short, obra As String, ordemCompra As Integer, observacoes As String, condicoesEntrega As String, condicoesPagamento As String) As Boolean
        Dim sql As New StringBuilder
        Dim ordemCompraGer As New OrdemCompra

        Try
            sql.Append("UPDATE OrdemCompra ")
            sql.Append(" SET Obs_Ocp = '" & Replace(observacoes, "'", "''") & "'")
            sql.Append(" , ObsEntreg_Ocp = '" & Replace(condicoesEntrega, "'", "''") & "'")
            sql.Append(" , ObsPag_Ocp = '" & Replace(condicoesPagamento, "'", "''") & "'")
            sql.Append(" WHERE Empresa_Ocp = " & CType(empresa, String))
            sql.Append(" AND Obra_Ocp = '" & Replace(obra, "'", "''") & "'")
            sql.Append(" AND NumeroOc_OCp = " & CType(ordemCompra, String))

            ordemCompraGer.ExecuteSql(sql.ToString)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The order of steps matters. The order number is drawn first, because the insert and the
    ''' process update both use it, and the process is updated only after the insert has succeeded.
    ''' Sucesso stays False until both statements have run.
    ''' </summary>
    Public Function GravarOrdemCompra(ordemInfo As OrdemCompraInfo, numeroPocesso As Integer, numeroRequisicao As Integer) As ResultadoExecucao
        Dim ordemCompra As New OrdemCompra
        Dim resultExecucao As New ResultadoExecucao
        Dim sql As New StringBuilder
        Dim gerRequistacaoCompra As New GerRequisicaoCompra
        Dim dwEndereco As UAUADODB.Recordset
        Dim pedidos As New Pedidos

        Try
            resultExecucao.Sucesso = False
            Dim GerControl As New GerNumControl
            ' The control key combines a fixed prefix with the work code, so each work within a
            ' company has its own number sequence.
            Dim strf As String = "ORDEMCOMPRA-" & ordemInfo.Obra_Ocp
            ordemInfo.NumeroOC_Ocp = GerControl.GeraNumControl(strf, ordemInfo.Empresa_Ocp)

            dwEndereco = gerRequistacaoCompra.ConsultarEnderecoEntregaPagamento(ordemInfo.Empresa_Ocp, ordemInfo.Obra_Ocp)
            ' Payment and delivery addresses, and their configuration types, come from the work's
            ' settings; when nothing is returned, the values already in ordemInfo are kept.
            If Not dwEndereco.EOF Then
                ordemInfo.EndPag_Ocp = dwEndereco.Fields("enderecoPagamento").Value
                ordemInfo.TipoEndPag_Ocp = dwEndereco.Fields("configuracaoPagamento").Value
                ordemInfo.EndEntr_Ocp = dwEndereco.Fields("enderecoEntrega").Value
                ordemInfo.TipoEndEntr_Ocp = dwEndereco.Fields("configuracaoEntrega").Value
            End If

            ' The notes of the purchase request behind the requisition are used only when the
            ' caller gave no notes or only blanks.
            If IsNothing(ordemInfo.Obs_Ocp) OrElse String.IsNullOrEmpty(Trim(ordemInfo.Obs_Ocp)) Then
                pedidos.LoadFromSqlRepository(String.Format("SELECT ObsPedido_ped
                                          FROM RequisicaoCompra
                                          INNER JOIN Pedidos ON Pedidos.Empresa_ped = Empresa_ReqComp
                                          AND Pedidos.Obra_ped = Obra_ReqComp
                                          AND Pedidos.cod_ped = NumPed_ReqComp
                                          WHERE Empresa_ReqComp = {0}
                                            AND Obra_ReqComp = '{1}'
                                            AND Num_ReqComp = {2}", ordemInfo.Empresa_Ocp, Replace(ordemInfo.Obra_Ocp, "'", "''"), numeroRequisicao))

                ' Appending "" turns a null column into an empty string before Trim, so an empty
                ' or blank request note leaves the order notes as they were.
                If pedidos.RowCount > 0 AndAlso Not String.IsNullOrEmpty(Trim(pedidos.DefaultView.Fields("ObsPedido_ped").Value & "")) Then
                    ordemInfo.Obs_Ocp = pedidos.ObsPedido_ped
                End If
            End If

            ordemCompra.Insert(ordemInfo)

            ' Writes the new order number onto the process, so that later queries by process (such
            ' as RetornaStatusDoFornecedorPorProcesso) find this order.
            sql.Append(" UPDATE Dados_Proc")
            sql.Append(" SET OrdemCompra_Proc = " & CType(ordemInfo.NumeroOC_Ocp, String) & "")
            sql.Append(" WHERE Empresa_proc = " & CType(ordemInfo.Empresa_Ocp, String) & "")
            sql.Append("       And Obra_Proc = '" & Replace(ordemInfo.Obra_Ocp, "'", "''") & "'")
            sql.Append("       And Num_Proc = " & CType(numeroPocesso, String) & "")

            ordemCompra.ExecuteSql(sql.ToString)

            resultExecucao.Sucesso = True
            Return resultExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds the value to the current discount instead of replacing it: a discount of 10 with
    ''' desconto 2.5 becomes 12.5, and a negative value lowers it.
    ''' </summary>
    Public Function AlterarValoresOrdemCompra(empresa As Integer, obra As String, ordemCompra As Integer, desconto As Double) As ResultadoExecucao
        Dim resultExecucao As New ResultadoExecucao
        Dim sql As New StringBuilder
        Dim ordemCompraGer As New OrdemCompra

        Try
            sql.Append("UPDATE OrdemCompra ")
            ' Str always writes a dot as the decimal separator, whatever the machine's culture, so
            ' the number is read correctly in the SQL text.
            sql.Append(" SET Desc_Ocp = Desc_Ocp + " & Str(desconto))
            sql.Append(" WHERE Empresa_Ocp = " & CType(empresa, String))
            sql.Append(" AND Obra_Ocp = '" & Replace(obra, "'", "''") & "'")
            sql.Append(" AND NumeroOc_OCp = " & CType(ordemCompra, String))

            ordemCompraGer.ExecuteSql(sql.ToString)

            resultExecucao.Sucesso = True
            Return resultExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserts one item row as given; Sucesso turns True only after the insert returns.
    ''' </summary>
    Public Function GravarItensOrdemcompara(intensOrdemCompara As ItensOrdemCompraInfo) As ResultadoExecucao
        Dim ordemCompraItens As New ItensOrdemCompra
        Dim resultExecucao As New ResultadoExecucao
        Try
            resultExecucao.Sucesso = False

            ordemCompraItens.Insert(intensOrdemCompara)

            resultExecucao.Sucesso = True
            Return resultExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads an order by company, work and number. It has no handler of its own, so errors reach
    ''' the caller directly.
    ''' </summary>
    Public Function ConsultarOrdemCompra(empresa As Integer, obra As String, numOrdemCompra As Integer) As OrdemCompra
        Dim OrdemCompra As OrdemCompra
        OrdemCompra = New OrdemCompra

        OrdemCompra.Where.Empresa_Ocp.Value = empresa
        OrdemCompra.Where.Obra_Ocp.Value = obra
        OrdemCompra.Where.NumeroOC_Ocp.Value = numOrdemCompra
        OrdemCompra.Query.Load()
        Return OrdemCompra
    End Function
    ''' <summary>
    ''' Loads every item row of one order using only the ItensOrdemCompra columns, with no joins.
    ''' </summary>
    Public Function ConsultarItensOrdemCompra(empresa As Integer, obra As String, numOrdemCompra As Integer) As ItensOrdemCompra

        Dim itensOrdemCompra As New ItensOrdemCompra

        Try

            itensOrdemCompra.Where.Empresa_Ioc.Value = empresa
            itensOrdemCompra.Where.Obra_Ioc.Value = obra
            itensOrdemCompra.Where.NumeroOC_Ioc.Value = numOrdemCompra
            itensOrdemCompra.Query.Load()


            Return itensOrdemCompra
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Same lookup by company, work and number as ConsultarOrdemCompra, but taking the company as
    ''' Short; AtualizarStatusEnvioOC relies on it.
    ''' </summary>
    Public Function ConsultarOrdemCompraPorChave(empresa As Short, obra As String, numeroOrdemCompra As Integer) As OrdemCompra

        Dim OrdemCompraGer As New OrdemCompra
        Dim OrdemCompra As OrdemCompra

        Try
            OrdemCompraGer.Where.Empresa_Ocp.Value = empresa
            OrdemCompraGer.Where.Obra_Ocp.Value = obra
            OrdemCompraGer.Where.NumeroOC_Ocp.Value = numeroOrdemCompra

            OrdemCompraGer.Query.Load()

            OrdemCompra = OrdemCompraGer

            Return OrdemCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The send status only moves upward. A request equal to or below the stored value is ignored,
    ''' except that a request for 0 on an order at 1 is turned into 2. Example: stored 1 with
    ''' requested 0 writes 2, while stored 2 with requested 1 writes nothing.
    ''' </summary>
    Public Sub AtualizarStatusEnvioOC(empresa As Short, obra As String, numeroOrdemCompra As Integer, status As Byte)
        Dim ordemCompraGer As New OrdemCompra
        ' -1 stands for a null stored status, so any requested status of 0 or more is written over
        ' it.
        Dim statusAtual As Integer = -1

        Try

            ordemCompraGer = ConsultarOrdemCompraPorChave(empresa, obra, numeroOrdemCompra)
            If ordemCompraGer.RowCount = 0 Then
                ' A missing order is ignored and raises no error.
                Exit Sub
            End If

            If Not ordemCompraGer.GetInfoData().IsColumnNull("StatusEnvio_Ocp") Then
                statusAtual = ordemCompraGer.StatusEnvio_Ocp
                If statusAtual = 1 And status = 0 Then status = 2
            End If

            If statusAtual >= status Then Exit Sub

            ordemCompraGer.StatusEnvio_Ocp = status
            ' The row data is taken again after the property has been set, so the new status is
            ' what gets saved.
            ordemCompraGer.Alter(ordemCompraGer.GetInfoData())

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads every integration setting with no filter.
    ''' </summary>
    Public Function ConsultarConfigIntegracoes() As ConfigIntegracoes
        Dim ConfigIntegracao As New ConfigIntegracoes
        Try
            ConfigIntegracao.LoadAll()
            Return ConfigIntegracao
        Catch exG As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A code of 0 means an insert and any other code updates the setting with that number. The
    ''' URL, the user's ALCONFIGEDI permission and, for inserts only, uniqueness of URL plus key are
    ''' checked in that order. The first failure returns its message with Sucesso unset.
    ''' </summary>
    Public Function GravarConfigIntegracoes(codigoConfigucacao As Integer, descricao As String, rota As String, chave As String, usuario As String) As ResultadoExecucao
        Dim resultExecucao As New ResultadoExecucao
        Dim ConfigIntegracao As New ConfigIntegracoes
        Dim ListInt As List(Of ConfigIntegracoesInfo)
        Dim index As Integer

        Try
            ' All settings are loaded first because both the duplicate check and the update search
            ' this in-memory list, not the database.
            Call ConfigIntegracao.LoadAll()
            ListInt = ConfigIntegracao.GetToList(Of ConfigIntegracoesInfo)()

            'Validar a URL antes de salvar
            If Not MetodosGerais.VerificarURLValida(rota) Then
                resultExecucao.Mensagem = "A rota (URL) informada não é valida, verifique."
                Return resultExecucao
            End If

            Using GerPermissoes As New GerPermissoes
                ' The permission checked depends on the operation: inclusion for code 0,
                ' alteration otherwise.
                Dim ValidadePermissao = GerPermissoes.UsuarioPossuiPermissao(usuario, "ALCONFIGEDI", If(codigoConfigucacao = 0, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao))
                If Not ValidadePermissao.TemPermissao Then
                    resultExecucao.Mensagem = ValidadePermissao.MensValidacao
                    Return resultExecucao
                End If
            End Using
            'Validar se já nao existe configuração para a rota e chave passadas (nao permitir a duplicidade)
            If codigoConfigucacao = 0 Then 'Inserção
                index = ListInt.FindIndex(Function(x) x.Url_ci = rota AndAlso x.Chave_ci = chave)
                If index <> -1 Then
                    resultExecucao.Mensagem = "Já existe configuração cadastrada para essa rota e chave."
                    Return resultExecucao
                End If
            Else 'Atualização - precisa encontrar o Codigo da configuração salva para efetuar a alteração
                ' An update whose code is not in the list finds index -1; nothing is written, and
                ' the call still reports success when there is no message.
                index = ListInt.FindIndex(Function(x) x.Num_ci = codigoConfigucacao)
            End If

            If codigoConfigucacao = 0 Then
                ' New settings are stored with type 0 and the user and time of creation; the
                ' number is not set here.
                ConfigIntegracao.Insert(New ConfigIntegracoesInfo With {.Descricao_ci = descricao, .Url_ci = rota, .Chave_ci = chave, .Tipo_ci = 0, .DataCad_ci = Now, .UsrCad_ci = usuario})
            Else
                If index <> -1 Then
                    ListInt(index).Descricao_ci = descricao
                    ListInt(index).Url_ci = rota
                    ListInt(index).Chave_ci = chave
                    ListInt(index).DataAlt_ci = Now
                    ListInt(index).UsrAlt_ci = usuario
                    ' The updated entry from the loaded list is passed to Alter, so its other
                    ' fields are kept as loaded.
                    ConfigIntegracao.Alter(ListInt(index))
                End If
            End If

            ' Success is decided by the message alone: any earlier validation message makes the
            ' result false.
            resultExecucao.Sucesso = resultExecucao.Mensagem.Trim = ""

            Return resultExecucao
        Catch exG As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Records the send time from the database clock and the address the order was sent to. When
    ''' the current confirmation status is 2 or 3, it also resets the status to 0 and clears who
    ''' confirmed receipt and when.
    ''' </summary>
    Public Function AtualizarDadosEnvioEmailOCFollowUP(empresa As Short, obra As String, ordemCompra As Integer, emailFornecedorEnvioOC As String) As Boolean
        Dim sql As New StringBuilder
        Dim ordemCompraGer As New OrdemCompra

        Try
            sql.Append("UPDATE OrdemCompra ")
            sql.Append(" SET DataEnvioEmail_Ocp = GETDATE()  ") 'Nas alterações do envio da OC, o campo DataEnvioEmail_Ocp é atualizado apenas quando ha o envio da OC, nao é permitido reenviar a OC (isso hoje nao é verificado nas alterações, estamos considerando apenas o primeiro envio do e-mail)
            sql.Append(", EMailFornecedor_Ocp = '" & Replace(emailFornecedorEnvioOC, "'", "''") & "'")
            ' The Byte status is turned into text for Like, so the pattern matches only the single
            ' digits 2 and 3. VerificaStatusConfFornFollowUP gives 0 when no supplier email was
            ' stored, so the reset only happens on an order that already has one.
            If VerificaStatusConfFornFollowUP(empresa, obra, ordemCompra) Like "[23]" Then
                sql.Append(", StatusConfForn_Ocp = 0")
                sql.Append(", QuemConfReceb_Ocp = NULL")
                sql.Append(", DataConfReceb_Ocp = NULL")
            End If
            sql.Append(" WHERE Empresa_Ocp = " & CType(empresa, String))
            sql.Append(" AND Obra_Ocp = '" & Replace(obra, "'", "''") & "'")
            sql.Append(" AND NumeroOc_OCp = " & CType(ordemCompra, String))

            ordemCompraGer.ExecuteSql(sql.ToString)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Packs the order key and the answer type into a query-string style text and encodes its UTF-8
    ''' bytes as Base64. For example, empresa 1, obra "A1", numeroOC 5 and tipoResposta 0 encode
    ''' "Empresa=1&amp;Obra=A1&amp;OrdemCompra=5&amp;tipoResposta=0". The work is written as given,
    ''' without escaping.
    ''' </summary>
    Public Function ConverterNumeroOCBase64(empresa As Integer, obra As String, numeroOC As Integer, tipoResposta As Byte) As String
        Dim strConverte As String
        Try
            Dim strStringNumeroOC As String = String.Empty
            Dim retorno As String = String.Empty

            strStringNumeroOC = String.Format("Empresa={0}&Obra={1}&OrdemCompra={2}&tipoResposta={3}", empresa, obra, numeroOC, tipoResposta)

            strConverte = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(strStringNumeroOC))

            Return strConverte
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns, as text, the highest order number for a quote and supplier within a company, across
    ''' all works, or an empty string when there is none.
    ''' </summary>
    Public Function RetornarUltimaOrdemCompraCotacaoPorFornecedor(codEmpresa As Integer, numCot As Integer, codFornecedor As Integer) As String
        Dim resultExecucao As New ResultadoExecucao
        Dim ordemcompra As New OrdemCompra
        Dim dwOC As New UAUrecordset
        Try

            ' Only integers are placed into this text. TOP 1 together with the descending sort
            ' picks the latest order number.
            Dim strSQL As String = " SELECT TOP 1 NumeroOC_Ocp 
 FROM OrdemCompra 
 WHERE Empresa_Ocp = " & codEmpresa & "
 AND   NumCot_Ocp = " & numCot & "
 AND   CodForn_Ocp = " & codFornecedor & "
 ORDER BY NumeroOc_Ocp DESC"
            dwOC = ordemcompra.LoadSqlRecordset(strSQL)
            If Not dwOC.EOF Then
                Return dwOC.Fields("NumeroOC_Ocp").Value
            End If

            Return ""

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the supplier email stored on the order when it was last sent, or an empty string
    ''' when the order is missing or has no email.
    ''' </summary>
    Public Function RetornaEmailFornecedorOrdemCompraFollowUP(empresa As Integer, obra As String, ordemCompra As Integer) As String
        Dim gerOrdemCompra As New GerOrdemCompra
        Dim ordemCompraConsulta As OrdemCompra = New OrdemCompra

        Try
            ordemCompraConsulta = gerOrdemCompra.ConsultarOrdemCompra(empresa, obra, ordemCompra)
            If ordemCompraConsulta.RowCount > 0 AndAlso Not String.IsNullOrEmpty(ordemCompraConsulta.EMailFornecedor_Ocp) Then
                Return ordemCompraConsulta.EMailFornecedor_Ocp
            End If

            Return ""
        Catch exG As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored confirmation status only for an order that has a supplier email; a
    ''' missing order or an order with no email gives 0.
    ''' </summary>
    Public Function VerificaStatusConfFornFollowUP(empresa As Integer, obra As String, ordemCompra As Integer) As Byte
        Dim gerOrdemCompra As New GerOrdemCompra
        Dim ordemCompraConsulta As OrdemCompra = New OrdemCompra

        Try
            ordemCompraConsulta = gerOrdemCompra.ConsultarOrdemCompra(empresa, obra, ordemCompra)
            If ordemCompraConsulta.RowCount > 0 Then
                If Not String.IsNullOrEmpty(ordemCompraConsulta.EMailFornecedor_Ocp) Then
                    Return ordemCompraConsulta.StatusConfForn_Ocp
                Else
                    Return 0
                End If
            End If

            Return 0
        Catch exG As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sets the same follow-up flag on every row of both tables, since neither UPDATE has a WHERE
    ''' clause: first the works, then the work group settings.
    ''' </summary>
    Public Sub AtualizarHabilitarFollowUPObras(status As Byte)
        Dim sql As New StringBuilder

        Dim obrasGeral As New ObraSuprimentos
        Dim obrasConfig As New ConfigSuprimentosGruposDeObra

        Try
            sql.Append("UPDATE ObraSuprimentos ")
            sql.Append(" SET HabilitarFollowUP_obrSup = " & CType(status, String))
            obrasGeral.ExecuteSql(sql.ToString)

            ' The builder is cleared and reused, so the second statement does not carry the first
            ' one's text.
            sql.Clear()
            sql.Append("UPDATE ConfigSuprimentosGruposDeObra ")
            sql.Append(" SET HabilitarFollowUP_csgo = " & CType(status, String))
            obrasConfig.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
