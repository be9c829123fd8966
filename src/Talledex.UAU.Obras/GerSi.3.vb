Partial Public Class GerSi


    ''' <summary>
    ''' Consulta SIs correspondentes a um item do pedido
    ''' </summary>
    ''' <param name="empresaPed">Código da empresa</param>
    ''' <param name="obraPed">Código da obra</param>
    ''' <param name="insumoPed">Código do insumo do pedido</param>
    ''' <param name="itemPed">Código do item do pedido</param>
    ''' <param name="codPedido">Código do pedido</param>
    ''' <returns>Recordset contendo o resultado</returns>
    Public Function ConsultarSIsItemPedido(ByVal empresaPed As Integer, ByVal obraPed As String, ByVal insumoPed As String, ByVal itemPed As Integer, codPedido As Integer) As Repositorio.ItemPedSI

        Dim repPedSI As New Repositorio.ItemPedSI
        Dim paramCond As UAU.DAL.JoinCondition

        Try
            With repPedSI

                'Select
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.Insumo_pedsi)
                .Query.AddResultColumn(Repositorio.InsumosGeral.ColumnNames.Descr_ins, Nothing, "InsumosGeral")
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.PlMes_pedsi)
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.Qtde_pedsi)
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.Produto_pedsi)
                .Query.AddResultColumn(Repositorio.PlanProd.ColumnNames.Descricao_ppl, "DescProduto")
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.Servico_pedsi)
                .Query.AddResultColumn(Repositorio.PlanTotal.ColumnNames.Descr_plt, "DescServico")
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.Contrato_pedsi)
                .Query.AddResultColumn(Repositorio.ItensCot.ColumnNames.Nome_pes, "DescContrato")
                ' Insumos is left-joined on InsVinc_pedsi. When no linked input exists, G1G2_ins
                ' is NULL, the WHEN fails, and the row shows "2 - Verba".
                .Query.AddResultColumn("CASE WHEN Insumos.G1G2_ins = '1' THEN '1 - Qtde' ELSE '2 - Verba' END", "DescTipoSi")
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.InsVinc_pedsi)
                .Query.AddResultColumn("InsumosGeralVinc.Descr_ins", "Descr_InsVinc")
                ' The unit comes from the linked input in Insumos when found, otherwise from its
                ' default unit in UnidInsumoGeral.
                .Query.AddResultColumn("COALESCE(Insumos.Unid_ins ,UnidInsumoGeral.CodUn_UnIns)", Repositorio.ItemPedSI.ColumnNames.Unid_pedsi)

                'Join entre PedidoSI e ItensCot_temp
                .Joins.Add(Repositorio.ItensCot_temp.Table, UAU.DAL.JoinParameter.enumJoinType.INNER_JOIN)
                ' Inner join, so only SIs that also have a matching row in ItensCot_temp for the
                ' same order, input and item are returned.
                .Joins(Repositorio.ItensCot_temp.Table).Empresa_pedsi.JoinColumn = Repositorio.ItensCot_temp.ColumnNames.Empresa_temp
                .Joins(Repositorio.ItensCot_temp.Table).Obra_pedsi.JoinColumn = Repositorio.ItensCot_temp.ColumnNames.Obra_temp
                .Joins(Repositorio.ItensCot_temp.Table).NumPedido_pedsi.JoinColumn = Repositorio.ItensCot_temp.ColumnNames.NumPedido_temp
                .Joins(Repositorio.ItensCot_temp.Table).Insumo_pedsi.JoinColumn = Repositorio.ItensCot_temp.ColumnNames.Insumo_temp
                .Joins(Repositorio.ItensCot_temp.Table).ItemPed_pedsi.JoinColumn = Repositorio.ItensCot_temp.ColumnNames.ItemPed_Temp

                'Join entre PedidoSI e Insumos
                .Joins.Add(Repositorio.Insumos.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN)
                .Joins(Repositorio.Insumos.Table).Empresa_pedsi.JoinColumn = Repositorio.Insumos.ColumnNames.Empresa_ins
                .Joins(Repositorio.Insumos.Table).Obra_pedsi.JoinColumn = Repositorio.Insumos.ColumnNames.Obra_ins
                .Joins(Repositorio.Insumos.Table).InsVinc_pedsi.JoinColumn = Repositorio.Insumos.ColumnNames.Cod_ins

                'Join entre PedidoSI e InsumosGeral
                .Joins.Add(Repositorio.InsumosGeral.Table, UAU.DAL.JoinParameter.enumJoinType.INNER_JOIN)
                ' Inner join on the SI's own input code. An SI whose input is missing from
                ' InsumosGeral is excluded.
                .Joins(Repositorio.InsumosGeral.Table).Insumo_pedsi.JoinColumn = Repositorio.InsumosGeral.ColumnNames.Cod_ins

                'Join entre PedidoSI e PlanTotal
                .Joins.Add(Repositorio.PlanTotal.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN)
                .Joins(Repositorio.PlanTotal.Table).Empresa_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Empresa_plt
                .Joins(Repositorio.PlanTotal.Table).Obra_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Obra_plt
                .Joins(Repositorio.PlanTotal.Table).Item_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Item_plt
                .Joins(Repositorio.PlanTotal.Table).Servico_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Serv_plt
                .Joins(Repositorio.PlanTotal.Table).Produto_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Prod_plt
                .Joins(Repositorio.PlanTotal.Table).Contrato_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Contrato_plt

                'Join entre PedidoSI e PlanProd
                .Joins.Add(Repositorio.PlanProd.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN)
                .Joins(Repositorio.PlanProd.Table).Empresa_pedsi.JoinColumn = Repositorio.PlanProd.ColumnNames.Empresa_ppl
                .Joins(Repositorio.PlanProd.Table).Obra_pedsi.JoinColumn = Repositorio.PlanProd.ColumnNames.Obra_ppl
                .Joins(Repositorio.PlanProd.Table).Produto_pedsi.JoinColumn = Repositorio.PlanProd.ColumnNames.Prod_ppl
                .Joins(Repositorio.PlanProd.Table).Contrato_pedsi.JoinColumn = Repositorio.PlanProd.ColumnNames.Contrato_ppl

                'Join entre PlanProd e Pessoas
                .Joins.Add(Repositorio.Pessoas.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN)
                ' Pessoas is joined through PlanProd's CodPes_ppl rather than through PedidoSI, so
                ' the PlanProd join must be added before this one.
                .Joins(Repositorio.Pessoas.Table).AddJoinCondition(.Joins(Repositorio.PlanProd.Table), Repositorio.PlanProd.Parameters.CodPes_ppl).JoinColumn = Repositorio.Pessoas.ColumnNames.Cod_pes
                'CHAMADO 40590 - Preciso fazer self join na tabela InsumosGeral pois quanto entra VerbaFis em VerbaRecup, basta ter alguma cotação gerada para o VerbaFis para aparecer o detalhamento da verba nesas telas, entretanto não tem como SI de Recup poder olhar cotação, então usa-se o CodInsVinc que é o VerbaFis da SI no lugar do CodIns, para que no select da Insumos e da InsumosGeral ao invés de buscar o grupo do VerbaFis ou dos Insumos da SI, busque o grupo do VerbaRecup lá fez um de/para entre os Iguais, aproveito p coloquei um outro self join na tabela UnidInsumoGeral para obter a unidade do Insumo
                .Joins.Add(Repositorio.InsumosGeral.Table, Repositorio.InsumosGeralVinc.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN, False)
                ' Second instance of InsumosGeral under the InsumosGeralVinc alias, joined on the
                ' linked input. The select column "InsumosGeralVinc.Descr_ins" refers to this
                ' alias by literal text, so renaming the alias breaks the query.
                .Joins.Item(Repositorio.InsumosGeralVinc.Table).InsVinc_pedsi.JoinColumn = Repositorio.InsumosGeralVinc.ColumnNames.Cod_ins

                'Join entre PedidoSI e UnidInsumoGeral para quando o item do insume é de K1K2
                .Joins.Add(Repositorio.UnidInsumoGeral.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN)
                .Joins.Item(Repositorio.UnidInsumoGeral.Table).InsVinc_pedsi.JoinColumn = Repositorio.UnidInsumoGeral.ColumnNames.CodIns_UnIns

                ' Restricts the unit join to the row with Padrao_UnIns = 1. Without it, an input
                ' with several units could repeat each SI row.
                paramCond = .Joins.Item(Repositorio.UnidInsumoGeral.Table).AddJoinCondition(.Joins.Item(Repositorio.UnidInsumoGeral.Table), Repositorio.UnidInsumoGeral.Parameters.Padrao_UnIns)
                paramCond.UseParameter = True
                paramCond.Value = 1

                'where
                .Where.Empresa_pedsi.Value = empresaPed
                .Where.Obra_pedsi.Value = obraPed
                .Where.Insumo_pedsi.Value = insumoPed
                .Where.ItemPed_pedsi.Value = itemPed
                .Where.NumPedido_pedsi.Value = codPedido

                .Query.Load()

            End With
        Catch ex As Exception
            ' Rethrown with the original stack. The repository is returned only after a successful
            ' load.
            Throw
        End Try

        Return repPedSI

    End Function
    ''' <summary>
    ''' Consulta SIs correspondentes a um item de serviço do pedido
    ''' </summary>
    ''' <param name="empresaPed">Código da empresa</param>
    ''' <param name="obraPed">Código da obra</param>
    ''' <param name="insumoPed">Código do insumo do pedido</param>
    ''' <param name="itemPed">Código do item do pedido</param>
    ''' <param name="codPedido">Código do pedido</param>
    ''' <returns>Recordset contendo o resultado</returns>
    Public Function ConsultarSIsItemPedidoServico(ByVal empresaPed As Integer, ByVal obraPed As String, ByVal insumoPed As String, ByVal itemPed As Integer, codPedido As Integer) As Repositorio.ItemPedSI

        Dim repPedSI As New Repositorio.ItemPedSI

        Try
            With repPedSI

                'Select
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.Insumo_pedsi)
                .Query.AddResultColumn(Repositorio.Composicoes.ColumnNames.Descr_comp, Repositorio.InsumosGeral.ColumnNames.Descr_ins)
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.PlMes_pedsi)
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.Qtde_pedsi)
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.Produto_pedsi)
                .Query.AddResultColumn(Repositorio.PlanProd.ColumnNames.Descricao_ppl, "DescProduto")
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.Servico_pedsi)
                .Query.AddResultColumn(Repositorio.PlanTotal.ColumnNames.Descr_plt, "DescServico")
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.Contrato_pedsi)
                .Query.AddResultColumn(Repositorio.ItensCot.ColumnNames.Nome_pes, "DescContrato")
                ' Here G1G2_ins comes from InsumosGeral joined on the linked input. A missing link
                ' gives NULL and therefore "2 - Verba".
                .Query.AddResultColumn("CASE WHEN InsumosGeral.G1G2_ins = '1' THEN '1 - Qtde' ELSE '2 - Verba' END", "DescTipoSi")
                .Query.AddResultColumn(Repositorio.ItemPedSI.ColumnNames.InsVinc_pedsi)
                .Query.AddResultColumn(Repositorio.InsumosGeral.ColumnNames.Descr_ins, "Descr_InsVinc")
                ' The unit comes from Composicoes and is NULL when no composition matches.
                .Query.AddResultColumn(Repositorio.Composicoes.ColumnNames.Unid_comp, Repositorio.ItemPedSI.ColumnNames.Unid_pedsi)

                'Join entre PedidoSI e ItensCotServ_temp
                .Joins.Add(Repositorio.ItensCotServ_temp.Table, UAU.DAL.JoinParameter.enumJoinType.INNER_JOIN)
                .Joins(Repositorio.ItensCotServ_temp.Table).Empresa_pedsi.JoinColumn = Repositorio.ItensCotServ_temp.ColumnNames.Empresa_ServTemp
                .Joins(Repositorio.ItensCotServ_temp.Table).Obra_pedsi.JoinColumn = Repositorio.ItensCotServ_temp.ColumnNames.Obra_ServTemp
                .Joins(Repositorio.ItensCotServ_temp.Table).NumPedido_pedsi.JoinColumn = Repositorio.ItensCotServ_temp.ColumnNames.NumPedido_ServTemp
                ' In this query the SI's input column is matched against the service code of
                ' ItensCotServ_temp.
                .Joins(Repositorio.ItensCotServ_temp.Table).Insumo_pedsi.JoinColumn = Repositorio.ItensCotServ_temp.ColumnNames.Serv_ServTemp
                .Joins(Repositorio.ItensCotServ_temp.Table).ItemPed_pedsi.JoinColumn = Repositorio.ItensCotServ_temp.ColumnNames.ItemPed_ServTemp

                'Join entre PedidoSI e Composicoes
                .Joins.Add(Repositorio.Composicoes.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN)
                ' Composicoes is matched on code alone, with no company or job columns.
                .Joins(Repositorio.Composicoes.Table).Insumo_pedsi.JoinColumn = Repositorio.Composicoes.ColumnNames.Cod_comp

                'Join entre PedidoSI e PlanTotal
                .Joins.Add(Repositorio.PlanTotal.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN)
                .Joins(Repositorio.PlanTotal.Table).Empresa_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Empresa_plt
                .Joins(Repositorio.PlanTotal.Table).Obra_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Obra_plt
                .Joins(Repositorio.PlanTotal.Table).Item_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Item_plt
                .Joins(Repositorio.PlanTotal.Table).Servico_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Serv_plt
                .Joins(Repositorio.PlanTotal.Table).Produto_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Prod_plt
                .Joins(Repositorio.PlanTotal.Table).Contrato_pedsi.JoinColumn = Repositorio.PlanTotal.ColumnNames.Contrato_plt

                'Join entre PedidoSI e PlanProd
                .Joins.Add(Repositorio.PlanProd.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN)
                .Joins(Repositorio.PlanProd.Table).Empresa_pedsi.JoinColumn = Repositorio.PlanProd.ColumnNames.Empresa_ppl
                .Joins(Repositorio.PlanProd.Table).Obra_pedsi.JoinColumn = Repositorio.PlanProd.ColumnNames.Obra_ppl
                .Joins(Repositorio.PlanProd.Table).Produto_pedsi.JoinColumn = Repositorio.PlanProd.ColumnNames.Prod_ppl
                .Joins(Repositorio.PlanProd.Table).Contrato_pedsi.JoinColumn = Repositorio.PlanProd.ColumnNames.Contrato_ppl

                'Join entre PlanProd e Pessoas
                .Joins.Add(Repositorio.Pessoas.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN)
                .Joins(Repositorio.Pessoas.Table).AddJoinCondition(.Joins(Repositorio.PlanProd.Table), Repositorio.PlanProd.Parameters.CodPes_ppl).JoinColumn = Repositorio.Pessoas.ColumnNames.Cod_pes

                'Join entre PedidoSI e InsumosGeral
                .Joins.Add(Repositorio.InsumosGeral.Table, UAU.DAL.JoinParameter.enumJoinType.LEFT_JOIN)
                ' Unlike the item query, InsumosGeral is joined on InsVinc_pedsi, so Descr_InsVinc
                ' is the linked input's description.
                .Joins(Repositorio.InsumosGeral.Table).InsVinc_pedsi.JoinColumn = Repositorio.InsumosGeral.ColumnNames.Cod_ins

                'where
                .Where.Empresa_pedsi.Value = empresaPed
                .Where.Obra_pedsi.Value = obraPed
                .Where.Insumo_pedsi.Value = insumoPed
                .Where.ItemPed_pedsi.Value = itemPed
                .Where.NumPedido_pedsi.Value = codPedido

                .Query.Load()

            End With
        Catch ex As Exception
            Throw
        End Try

        Return repPedSI

    End Function


#Region "Projeções de custo de mão de obra"

    ''' <summary>
    ''' Monta a string com os totais dos insumos agrupados por mes para ser utilizado
    ''' ao amarrar o SIPend com a tabela de totais
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa</param>
    ''' <param name="codObra">Código da obra</param>
    ''' <param name="insumosMeses">String padrão com todos os insumos-meses desejados</param>
    ''' <returns>String montada</returns>
    Public Function MontarStringTotalSiPendPorEmpresaObra(codEmpresa As Integer, codObra As String, insumosMeses As String) As String
        ' Builds a SELECT that totals pending SIs per company, job, input and month, limited to
        ' the input-month pairs passed in.
        Dim rep = New Repositorio.SiPend
        Dim strQuery As New System.Text.StringBuilder
        Dim strLoad As String

        Try
            With strQuery

                .Append(" SELECT empresa_si, obra_si, ins_si, plmes_si, g1g2_ins,")
                ' The total depends on G1G2_ins: 1 sums quantities, anything else sums quantity
                ' times price. Totaldesembolso is always the value. For example, with rows (qty 2,
                ' price 10) and (qty 3, price 5), total is 5 when G1G2_ins = 1 and 35 otherwise,
                ' and totaldesembolso is 35 in both cases.
                .Append("         (CASE WHEN Insumos.G1G2_ins = 1 THEN ")
                .Append("             SUM(Qdade_si) ")
                .Append("         Else ")
                .Append("             SUM(Qdade_si * Preco_si) ")
                .Append("         End ) AS total, ")
                .Append("         SUM(Qdade_si * Preco_si) AS totaldesembolso")
                ' NOLOCK reads uncommitted rows, so the totals can include changes still in
                ' progress.
                .Append(" FROM SIPend  WITH(NOLOCK) ")
                .Append("   INNER JOIN Insumos WITH(NOLOCK) ")
                .Append("   ON Empresa_si = Empresa_ins")
                .Append("   And Obra_si = Obra_ins")
                .Append("   And Ins_si = Cod_ins")
                ' Single quotes are doubled so that quotes inside the list stay within the SQL
                ' string literal. Items are split on commas.
                .Append("   INNER JOIN fn_SplitForTable('" & Replace(insumosMeses, "'", "''") & "',',') AS Lista ")
                ' Each list item must match the input code, a "|", and the month formatted with
                ' CONVERT style 101 (mm/dd/yyyy, zero-padded). Items in any other format join
                ' nothing.
                .Append("   ON Ins_si + '|' + CONVERT(varchar, PlMes_si, 101) = Lista.Item ")
                ' The company code is an Integer and is concatenated as is. The job code is
                ' quote-doubled like the list.
                .Append(" WHERE Empresa_si = " & codEmpresa)
                .Append("   AND Obra_si = '" & Replace(codObra, "'", "''") & "'")
                .Append(" GROUP BY Empresa_si, Obra_si, Ins_si, PlMes_si, G1G2_ins ")
                ' Groups whose total is zero or negative are dropped. The comparison is made after
                ' casting to Numeric(38,14).
                .Append(" HAVING CAST((CASE WHEN G1G2_ins = 1 THEN SUM(Qdade_si) ELSE SUM(Qdade_si * Preco_si) END) AS Numeric(38,14)) > 0 ")

                ' Only the SQL text is returned; nothing is run here.
                strLoad = .ToString()

            End With
        Catch ex As Exception
            Throw
        End Try

        Return strLoad
    End Function

    ''' <summary>
    ''' Atualiza o valor das SIs de pagamento para os medidos
    ''' </summary>
    ''' <param name="empresa">Codigo da empresa</param>
    ''' <param name="obra">Codigo da obra</param>
    ''' <param name="lstAcresc">Lista de acréscimos</param>
    ''' <param name="insumo">Codigo do insumo para filtro de SIs</param>
    ''' <param name="servico">Codigo do servico para filtro de SIs</param>
    ''' <param name="itemPl">Codigo do item para filtro de SIs</param>
    ''' <param name="mesPl">Codigo do mes para filtro de SIs</param>
    ''' <param name="contratoPl">Codigo do contrato para filtro de SIs</param>
    ''' <param name="produtoPl">Codigo do produto para filtro de SIs</param>
    Public Sub AtualizarMedicaoPLSIZerada(empresa As Integer, obra As String, lstAcresc As ContratosServicos.Classes.ListaAcrescimos, Optional insumo As String = "", Optional servico As String = "",
                                     Optional itemPl As String = "", Optional mesPl As String = "", Optional contratoPl As Integer = 0, Optional produtoPl As Integer = 0)

        Dim repMedPl As New Repositorio.MedicaoPL
        Dim objProjecao As New GerProjecao
        Dim lstMedpl As New List(Of Repositorio.MedicaoPLInfo)

        Dim vetor As String()
        Dim i As Integer = 0
        Dim txtConsulta As String = ""
        Dim lstSis As List(Of String)

        Try

            With repMedPl

                .Query.AddResultColumn(Repositorio.MedicaoPL.ColumnNames.Empresa_medpl)
                .Query.AddResultColumn(Repositorio.MedicaoPL.ColumnNames.Obra_medpl)
                .Query.AddResultColumn(Repositorio.MedicaoPL.ColumnNames.Produto_medpl)
                .Query.AddResultColumn(Repositorio.MedicaoPL.ColumnNames.Contrato_medpl)
                .Query.AddResultColumn(Repositorio.MedicaoPL.ColumnNames.Item_medpl)
                .Query.AddResultColumn(Repositorio.MedicaoPL.ColumnNames.Serv_medpl)
                .Query.AddResultColumn(Repositorio.MedicaoPL.ColumnNames.Ins_medpl)
                .Query.AddResultColumn(Repositorio.MedicaoPL.ColumnNames.Mes_medpl)

                .Where.Empresa_medpl.Value = empresa
                .Where.Obra_medpl.Value = obra

                ' Blank or whitespace-only text filters are left out of the WHERE clause.
                If Trim(insumo) <> "" Then
                    .Where.Ins_medpl.Value = insumo
                End If

                If Trim(servico) <> "" Then
                    .Where.Serv_medpl.Value = servico
                End If

                If Trim(itemPl) <> "" Then
                    .Where.Item_medpl.Value = itemPl
                End If

                If Trim(mesPl) <> "" Then
                    .Where.Mes_medpl.Value = mesPl
                End If

                ' A contract of 0 means no contract filter.
                If contratoPl <> 0 Then
                    .Where.Contrato_medpl.Value = contratoPl
                End If

                If produtoPl <> 0 Then
                    .Where.Produto_medpl.Value = produtoPl
                End If

                .Query.Load()
            End With

            ' Every measurement row matching the filters is visited once. The SI payments are
            ' generated once, after the loop.
            While Not repMedPl.DefaultView.EOF

                ' For each measurement row, the projection is refreshed first. Then that row's
                ' input-month pair is appended without a duplicate check, so the same pair can
                ' occur more than once in the final list.
                lstMedpl = objProjecao.AtualizarCustoProjecaoMedicao(repMedPl.DefaultView.Fields(Repositorio.MedicaoPL.ColumnNames.Empresa_medpl).Value, repMedPl.DefaultView.Fields(Repositorio.MedicaoPL.ColumnNames.Obra_medpl).Value, repMedPl.DefaultView.Fields(Repositorio.MedicaoPL.ColumnNames.Produto_medpl).Value, repMedPl.DefaultView.Fields(Repositorio.MedicaoPL.ColumnNames.Contrato_medpl).Value, repMedPl.DefaultView.Fields(Repositorio.MedicaoPL.ColumnNames.Item_medpl).Value, repMedPl.DefaultView.Fields(Repositorio.MedicaoPL.ColumnNames.Serv_medpl).Value, repMedPl.DefaultView.Fields(Repositorio.MedicaoPL.ColumnNames.Ins_medpl).Value, repMedPl.DefaultView.Fields(Repositorio.MedicaoPL.ColumnNames.Mes_medpl).Value).ToList
                txtConsulta = txtConsulta & repMedPl.DefaultView.Fields(Repositorio.MedicaoPL.ColumnNames.Ins_medpl).Value & "-" & repMedPl.DefaultView.Fields(Repositorio.MedicaoPL.ColumnNames.Mes_medpl).Value & "|"

                For Each projMedpl In lstMedpl
                    ' The lookup is enclosed in "|" on both sides so that a pair is only skipped when its
                    ' full "input-month|" text is already present.
                    If InStr("|" & txtConsulta, "|" & projMedpl.Ins_medpl & "-" & projMedpl.Mes_medpl & "|") = 0 Then   'Caso já tenha adicionado a projecao de medicao, não inserir novamente
                        txtConsulta = txtConsulta & projMedpl.Ins_medpl & "-" & projMedpl.Mes_medpl & "|"
                    End If
                Next

                repMedPl.DefaultView.MoveNext()

            End While

            ' The accumulated text always ends with "|", so Split yields one trailing empty
            ' element. For example, "A-m1|B-m2|" gives three elements, and the loop stops at
            ' UBound - 1 to skip the empty one. With no measurement rows the text is "", UBound is
            ' 0, the loop never runs, and an empty list is still passed on.
            vetor = Split(txtConsulta, "|")
            lstSis = New List(Of String)

            For i = 0 To UBound(vetor) - 1
                ' The text before the first "-" becomes the input code and the rest becomes the
                ' month. Insumo and mesPl are ByVal, so overwriting them here does not affect the
                ' caller, and the query that used them as filters has already been loaded.
                insumo = Trim(Mid(vetor(i), 1, InStr(vetor(i), "-") - 1))
                mesPl = Trim(Replace(vetor(i), insumo & "-", ""))

                ' Entries are rebuilt with "|" as separator, in the form "input|month".
                lstSis.Add(insumo & "|" & mesPl)
            Next

            ' This runs even when the list is empty.
            GerarSIPagamentosMedicao(empresa, obra, lstSis, lstAcresc)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

End Class
