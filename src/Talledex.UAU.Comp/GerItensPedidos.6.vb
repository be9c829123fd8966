' Builds, as one SQL text, the query that lists material and service order items awaiting
' approval, together with the given user's place in the approval chain. Two data-layer query
' objects produce the material and service selects with matching column aliases. Their generated
' SQL is joined by UNION ALL and wrapped in an outer select that adds the approver position and
' the day counts. A CROSS APPLY, assembled piece by piece in a StringBuilder, picks the user's
' approval structure for each item from one of three rule sets, and an OUTER APPLY counts the
' approvals already recorded. Optional filters are appended last, after a WHERE 0 = 0, and the
' caller runs the returned text.
Option Explicit On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio


Partial Public Class GerItensPedidos

#Region "   Métodos Próprios"


    ''' <summary>
    ''' Only the company/site list and the user are always used. The two pending-key lists take
    ''' effect only when tipoConsulta is Pendentes. Pendentes also adds the sequence checks and
    ''' drops items this user already approved. PendentesNaEstrutura adds confirmado = 0 and the
    ''' type filter on the service branch. The defaults of numPedido (0), diasAprovacao (-1) and
    ''' tipoPedido (Material_Servico) each mean "no filter". usuario is compared with obrusr.Usr_uo
    ''' in every apply branch, so an item survives only if that user has rows there.
    ''' </summary>
    Private Function MontarConsultaItensPedidosPendentesLista(ByVal empresaObra As String, ByVal listaPedidosPendentesMat As String, ByVal listaPedidosPendentesServ As String, Optional ByVal tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes, Optional ByVal usuario As String = "", Optional ByVal departamento As String = "", Optional ByVal cargo As String = "", Optional ByVal numPedido As Integer = 0, Optional ByVal diasAprovacao As Integer = -1, Optional ByVal tipoPedido As Aprovacao.Enumeradores.EnTipoPedido = Aprovacao.Enumeradores.EnTipoPedido.Material_Servico)

        ' Text is added in this order: outer head, material select, UNION ALL, service select,
        ' company and site joins, apply blocks, filters. In the head, PosicaoDoAprovador takes the
        ' first CASE branch that matches. It is 1 if usuario already approved the item. For type 3
        ' it is SequenciaAprovador. With sequence control off it is 0. Otherwise
        ' SequenciaAprovador - 1 is compared with QtdAprovacoes: sequence 3 with 2 approvals gives
        ' 0, with 1 approval gives 2, and with 4 approvals gives 1. When departamento is empty,
        ' the branch inserted at {0} turns that last case into 0.
        Dim sConsulta As String

        ' These two builders are used only to produce SQL text through GenerateSQL; no rows are
        ' loaded into them here.
        Dim colItensCot_temp As New ItensCot_temp
        Dim colItensCotServ_temp As New ItensCotServ_temp
        ' colPedidos only supplies a detached Tipo_ped condition through TearOff, which is added
        ' to the other builders' where lists. This is valid only because both builders join
        ' Pedidos.
        Dim colPedidos As New Pedidos
        ' The same variable is reused for the service branch, but it gets a new TearOff there, so
        ' the two branches never share one condition object.
        Dim relTipoPedido As WhereParameter
        ' The apply blocks are split across several appends, and the parentheses opened in one
        ' append close in a later one. The order of the AppendLine calls is therefore part of the
        ' SQL syntax.
        Dim sbSegurancaAprovacao As New System.Text.StringBuilder

        Try

            ' Quotes are doubled because these values are concatenated inside quoted SQL literals:
            ' D'Avila becomes D''Avila and reads back as D'Avila. numPedido and diasAprovacao are
            ' integers written as numbers, so they need no doubling.
            empresaObra = Replace(empresaObra, "'", "''")
            listaPedidosPendentesMat = Replace(listaPedidosPendentesMat, "'", "''")
            listaPedidosPendentesServ = Replace(listaPedidosPendentesServ, "'", "''")
            usuario = Replace(usuario, "'", "''")
            departamento = Replace(departamento, "'", "''")
            cargo = Replace(cargo, "'", "''")

            With colItensCot_temp

                ' UNION ALL matches columns by position, not by alias. Both branches list the same
                ' 22 columns in the same order, so adding, removing or moving a column here needs
                ' the same change in the service select.
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Insumo_temp, "CodItem")
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Anexos_temp, "Anexos")
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Unid_temp, "UnidItem")
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.QtdeCot_temp, "QtdeItem")
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.PrecoOrc_temp, "PrecoItem")
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.DtEntrega_temp, "DtEntregaItem")
                ' Material items have no service start date, so NULL holds that position. The
                ' head's DtPrevista uses DtEntregaItem and falls back to DtInicioServItem when the
                ' delivery date is NULL.
                .Query.AddResultColumn("NULL", "DtInicioServItem")
                .Query.AddResultColumn("Empresa_temp", "EmpresaItem")
                .Query.AddResultColumn("Obra_temp", "ObraItem")
                ' The total is rounded to two places: quantity 3 at 1.255 gives 3.765, which
                ' rounds to 3.77. This total also picks the value band in the type 2 branch of the
                ' CROSS APPLY.
                .Query.AddResultColumn("ROUND((QtdeCot_temp * PrecoOrc_temp), 2)", "ValrTotalItem")
                .Query.AddResultColumn(InsumosGeral.ColumnNames.Descr_ins, "DescItem")
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.ItemPed_Temp, "NumItemPed")
                .Query.AddResultColumn("OBS_temp", "OBS_temp")
                .Query.AddResultColumn("Especificacao_temp", "Especificacao_temp")
                .Query.AddResultColumn("NumContServico_temp", "NumContServico_temp")
                ' Tipo_ped and Cod_ped keep their plain names because the appended filters and the
                ' apply blocks refer to them as Tipo_ped and cod_ped.
                .Query.AddResultColumn(Pedidos.ColumnNames.Tipo_ped)
                ' Codes not listed here yield a NULL description. Service codes are described in
                ' the service branch.
                .Query.AddResultColumn("CASE WHEN Tipo_ped = 0  THEN '0 - Material regular'
                                             WHEN Tipo_ped = 1  THEN '1 - Material adiant. contrato'
                                             WHEN Tipo_ped = 3  THEN '3 - Patrimônio'
                                             WHEN Tipo_ped = 4  THEN '4 - Material contrato'
                                             WHEN Tipo_ped = 6  THEN '6 - Material emergencial'
                                             WHEN Tipo_ped = 7  THEN '7 - Manutenção de patrimônio'
                                             WHEN Tipo_ped = 9  THEN '9 - Material regularização' 
                                             WHEN Tipo_ped = 10 THEN '10 - Material complemento' 
                                             END",
                                             "DescTipoPed")
                .Query.AddResultColumn("Cod_ped")
                .Query.AddResultColumn(Pedidos.ColumnNames.ObsPedido_ped, "ObsPedido_ped")
                .Query.AddResultColumn(Pedidos.ColumnNames.Quem_ped, "UsrSolicitacaoPed")
                .Query.AddResultColumn(Pedidos.ColumnNames.DtPedido_ped, "DtSolicitacaoPed")
                ' confirmado is read only by the PendentesNaEstrutura filter appended at the end.
                .Query.AddResultColumn("ItensCot_temp.Confirmado_temp", "confirmado")


                ' This is an inner join, so a material item whose Insumo_temp has no matching
                ' Cod_ins is dropped rather than shown without a description.
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.Inner)
                .Joins("InsumosGeral").Insumo_temp.JoinColumn = InsumosGeral.ColumnNames.Cod_ins

                'Efetuando join com Pedidos para poder ordenar pelo cod_ped
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.Inner)
                ' Matching on company, site and order number brings in Tipo_ped, Cod_ped and the
                ' request fields. An item without its order header is dropped.
                .Joins("Pedidos").Empresa_temp.JoinColumn = Pedidos.ColumnNames.Empresa_ped
                .Joins("Pedidos").Obra_temp.JoinColumn = Pedidos.ColumnNames.Obra_ped
                .Joins("Pedidos").NumPedido_temp.JoinColumn = Pedidos.ColumnNames.Cod_ped

                'Tratando o JOIN para qual a lista de pedidos será usada
                'Se tiver preenchida e for a aprovação então será uma função da UAU:
                'fn_ListChaveAprovacaoPedido que já trás todos os pendentes na sequencia informada.
                If listaPedidosPendentesMat <> "" AndAlso tipoConsulta = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes Then
                    ' GROUP BY collapses repeated keys, so an item listed twice in the string
                    ' still yields one row. The inner join limits material rows to exactly the
                    ' listed keys, matching ItemPedido against Insumo_temp. In this branch the
                    ' company/site list is not applied.
                    .Joins.Add("Select Empresa, obra, Pedido, ItemPedido  " &
                               " FROM dbo.fn_ListChaveAprovacaoPedido('" & listaPedidosPendentesMat & "', ',') GROUP BY Empresa, obra,Pedido,ItemPedido", "PedidosPendentes", JoinParameter.enumJoinType.Inner, True)
                    .Joins("PedidosPendentes").Empresa_temp.JoinColumn = "Empresa"
                    .Joins("PedidosPendentes").Obra_temp.JoinColumn = "obra"
                    .Joins("PedidosPendentes").Insumo_temp.JoinColumn = "ItemPedido"
                    .Joins("PedidosPendentes").NumPedido_temp.JoinColumn = "Pedido"
                Else
                    ' This branch is used when the pending list is empty or the query is not
                    ' Pendentes. In those cases any pending list passed in is ignored and rows are
                    ' limited to the companies and sites that fn_ListEmpObr yields.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & empresaObra & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                    .Joins("EmpObras").Empresa_temp.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_temp.JoinColumn = "Obra"
                End If


                'Montando as condições para que retorne os itens dos pedidos que estão aguardando aprovação.
                'E o valor total para aprovação fique todo junto, tanto de materiais quanto serviços.


                relTipoPedido = colPedidos.Where.TearOff.Tipo_ped
                ' The generated text is embedded in a larger string and returned without parameter
                ' values, so every condition here is written into the SQL directly instead of as a
                ' placeholder.
                relTipoPedido.UseParameter = False
                relTipoPedido.Operator = WhereParameter.Operand.NotIn
                ' The comma list goes inside NOT IN, so material rows of types 8 and 14 are
                ' excluded in every query mode.
                relTipoPedido.Value = "8, 14"
                .Query.AddWhereParemeter(relTipoPedido)

                ' Material rows need Cotacao_temp = 0, while the service branch only requires
                ' Cotacao_ServTemp to be non-null.
                .Where.Cotacao_temp.Value = 0
                .Where.Cotacao_temp.UseParameter = False

                'Tratando para ver se o item está na cotação para o usuário conseguir visualizar na coluna de detalhes, clicando no botão (detalhes) 
                .Where.Excluido_temp.Value = 0
                .Where.Excluido_temp.UseParameter = False

                ' Material rows exclude stages 6 and 7; the service branch excludes only stage 7.
                .Where.Estagio_temp.Operator = WhereParameter.Operand.NotIn
                .Where.Estagio_temp.Value = "6, 7"
                .Where.Estagio_temp.UseParameter = False

                ' Rows with Cotada 2 are excluded in both branches.
                .Where.Cotada_temp.Operator = WhereParameter.Operand.NotEqual
                .Where.Cotada_temp.Value = 2
                .Where.Cotada_temp.UseParameter = False

            End With

            ' This service select must produce the same 22 columns in the same order as the
            ' material select so that UNION ALL lines them up.
            With colItensCotServ_temp

                .Query.AddResultColumn("Serv_ServTemp", "CodItem")
                .Query.AddResultColumn("Anexos_ServTemp", "Anexos")
                .Query.AddResultColumn("Unid_ServTemp", "UnidItem")
                .Query.AddResultColumn("QtdeCot_ServTemp", "QtdeItem")
                .Query.AddResultColumn("PrecoOrc_ServTemp", "PrecoItem")
                ' Services have no delivery date, so NULL holds that position and DtPrevista falls
                ' back to DtInicioServItem.
                .Query.AddResultColumn("NULL", "DtEntregaItem")
                .Query.AddResultColumn("DtInicio_ServTemp", "DtInicioServItem")
                .Query.AddResultColumn("Empresa_ServTemp", "EmpresaItem")
                .Query.AddResultColumn("Obra_ServTemp", "ObraItem")
                .Query.AddResultColumn("ROUND((QtdeCot_ServTemp * PrecoOrc_ServTemp), 2)", "ValrTotalItem")
                ' Composicoes is left-joined, so a service code with no composition is kept and
                ' shown with the fixed text instead of being dropped.
                .Query.AddResultColumn("COALESCE(descr_comp, 'Serviço Excluido')", "DescItem")
                .Query.AddResultColumn("ItemPed_ServTemp", "NumItemPed")
                .Query.AddResultColumn("Obs_ServTemp", "OBS_temp")
                .Query.AddResultColumn("Especificacao_ServTemp", "Especificacao_temp")
                ' The contract number takes the material branch's alias so that readers of the
                ' result find one column name for both item kinds.
                .Query.AddResultColumn("Contrato_ServTemp", "NumContServico_temp")
                .Query.AddResultColumn(Pedidos.ColumnNames.Tipo_ped)
                ' Service type codes not listed here yield a NULL DescTipoPed.
                .Query.AddResultColumn("CASE WHEN Tipo_ped = 2  THEN '2 - Serviço regular'
                                             WHEN Tipo_ped = 11  THEN '11 - Serviço emergencial'
                                             WHEN Tipo_ped = 12  THEN '12 - Serviço regularização'
                                             WHEN Tipo_ped = 13  THEN '13 - Serviço complemento'                                             
                                             WHEN Tipo_ped = 15  THEN '15 - Serviço adiant. contrato'
                                             WHEN Tipo_ped = 16  THEN '16 - Serviço contrato'
                                             END",
                                             "DescTipoPed")
                .Query.AddResultColumn("Cod_ped")
                .Query.AddResultColumn(Pedidos.ColumnNames.ObsPedido_ped, "ObsPedido_ped")
                .Query.AddResultColumn(Pedidos.ColumnNames.Quem_ped, "UsrSolicitacaoPed")
                .Query.AddResultColumn(Pedidos.ColumnNames.DtPedido_ped, "DtSolicitacaoPed")
                .Query.AddResultColumn("ItensCotServ_temp.Confirmado_ServTemp ", "confirmado")

                'Efetuando join com Pedidos para poder ordenar pelo cod_ped
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.Inner)
                ' This is the same order-header join as the material branch, supplying Tipo_ped,
                ' Cod_ped and the request fields for services.
                .Joins("Pedidos").Empresa_ServTemp.JoinColumn = Pedidos.ColumnNames.Empresa_ped
                .Joins("Pedidos").Obra_ServTemp.JoinColumn = Pedidos.ColumnNames.Obra_ped
                .Joins("Pedidos").NumPedido_ServTemp.JoinColumn = Pedidos.ColumnNames.Cod_ped

                ' This is a left join, unlike the material branch's InsumosGeral join, so that the
                ' COALESCE above can label services that have no composition.
                .Joins.Add("Composicoes", JoinParameter.enumJoinType.Left)
                .Joins("Composicoes").Serv_ServTemp.JoinColumn = Composicoes.ColumnNames.Cod_comp

                'Tratando o JOIN para qual a lista de pedidos será usada
                'Se tiver preenchida e for a aprovação então será uma função da UAU:
                'fn_ListChaveAprovacaoPedido que já trás todos os pendentes na sequencia informada.

                If listaPedidosPendentesServ <> "" AndAlso tipoConsulta = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes Then
                    ' This uses the same de-duplicated key list as the material branch, but
                    ' ItemPedido is matched against the service code Serv_ServTemp.
                    .Joins.Add("SELECT Empresa, obra,Pedido,ItemPedido  " &
                               " FROM dbo.fn_ListChaveAprovacaoPedido('" & listaPedidosPendentesServ & "', ',') GROUP BY Empresa, obra,Pedido,ItemPedido", "PedidosPendentes", JoinParameter.enumJoinType.Inner, True)
                    .Joins("PedidosPendentes").Empresa_ServTemp.JoinColumn = "Empresa"
                    .Joins("PedidosPendentes").Obra_ServTemp.JoinColumn = "obra"
                    .Joins("PedidosPendentes").Serv_ServTemp.JoinColumn = "ItemPedido"
                    .Joins("PedidosPendentes").NumPedido_ServTemp.JoinColumn = "Pedido"
                Else
                    ' The company/site fallback works the same way as in the material branch.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & empresaObra & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                    .Joins("EmpObras").Empresa_ServTemp.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_ServTemp.JoinColumn = "Obra"
                End If

                'Montando as condições para que retorne os itens dos pedidos que estão aguardando aprovação.
                'E o valor total para aprovação fique todo junto, tanto de materiais quanto serviços.

                .Where.Cotacao_ServTemp.Operator = WhereParameter.Operand.IsNotNull
                ' IsNotNull needs no value; only the operator and the choice of no parameter are
                ' set.
                .Where.Cotacao_ServTemp.UseParameter = False

                .Where.Excluido_Servtemp.Value = 0
                .Where.Excluido_Servtemp.UseParameter = False

                ' Only stage 7 is excluded for services, so a service at stage 6 still appears.
                .Where.Estagio_ServTemp.Operator = WhereParameter.Operand.NotEqual
                .Where.Estagio_ServTemp.Value = 7
                .Where.Estagio_ServTemp.UseParameter = False

                .Where.Cotada_ServTemp.Operator = WhereParameter.Operand.NotEqual
                .Where.Cotada_ServTemp.Value = 2
                .Where.Cotada_ServTemp.UseParameter = False
                ' The service branch excludes types 8 and 14 only in PendentesNaEstrutura mode. In
                ' Pendentes mode, service rows are not filtered by type here.
                If tipoConsulta = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.PendentesNaEstrutura Then
                    relTipoPedido = colPedidos.Where.TearOff.Tipo_ped
                    relTipoPedido.UseParameter = False
                    relTipoPedido.Operator = WhereParameter.Operand.NotIn
                    relTipoPedido.Value = "8, 14"
                    .Query.AddWhereParemeter(relTipoPedido)
                End If

            End With


            'Monta o SQL dos itens normais (material e serviço)
            sConsulta = String.Format("SELECT CONSULTA.* 
                            FROM(SELECT *,ROW_NUMBER() OVER(ORDER BY Cod_ped DESC) AS Row, 1 AS AprovacaoSeqUsuario,
                            CASE 
                                WHEN TotalDeAprovacoes.QtdAprovUsr > 0 THEN 1
                                WHEN EstruturaAprov.TipoEstruturaAprov = 3 THEN EstruturaAprov.SequenciaAprovador
                                WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND  ControlaSequencia = 0 THEN CASE WHEN TotalDeAprovacoes.QtdAprovUsr > 0 THEN 1 ELSE 0 END
                                {0}
                                WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1 ) = TotalDeAprovacoes.QtdAprovacoes  THEN 0
                                WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1 ) < TotalDeAprovacoes.QtdAprovacoes  THEN 1
                                WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1 ) > TotalDeAprovacoes.QtdAprovacoes  THEN 2
                                ELSE 0
                            END AS PosicaoDoAprovador,
                            DATEDIFF(DAY, [DtSolicitacaoPed], GETDATE()) AS DiasTotais,
                            CASE 
                                WHEN TotalDeAprovacoes.DiasAprovacao1 IS NULL THEN DATEDIFF(DAY, [DtSolicitacaoPed], GETDATE())
                                ELSE TotalDeAprovacoes.DiasAprovacao1
                            END AS DiasAprovacao,
                            CASE WHEN CONSULTA.DtEntregaItem IS NULL THEN CONSULTA.DtInicioServItem ELSE CONSULTA.DtEntregaItem END AS DtPrevista, Empresas.Desc_emp AS [DescEmpresa] ,Obras.descr_obr AS [DescObra]
                            FROM(", (If(String.IsNullOrEmpty(departamento), " WHEN EstruturaAprov.TipoEstruturaAprov <> 3 AND (EstruturaAprov.SequenciaAprovador - 1 ) < TotalDeAprovacoes.QtdAprovacoes AND TotalDeAprovacoes.QtdAprovUsr = 0 THEN 0", "")))

            'Obtem os itens de materiais
            sConsulta &= colItensCot_temp.Query.GenerateSQL("AND")

            ' UNION ALL keeps every row from both selects without removing duplicates: material
            ' rows come first, then service rows.
            sConsulta &= " UNION ALL "

            'Obtem os itens de serviços
            sConsulta &= colItensCotServ_temp.Query.GenerateSQL("AND")

            ' This closes the inner derived table opened by the head. The inner joins drop items
            ' whose company or site is not registered and supply DescEmpresa and DescObra. In the
            ' head, DiasTotais counts days since the request, and DiasAprovacao counts days since
            ' the latest recorded approval, or equals DiasTotais when there is none. Example:
            ' requested 10 days ago with the last approval 3 days ago gives 10 and 3.
            sConsulta &= ") AS CONSULTA 
            INNER JOIN Empresas ON Empresas.Codigo_emp = EmpresaItem
            INNER JOIN Obras AS Obras ON EmpresaItem = Obras.Empresa_obr and obras.cod_obr = ObraItem "

            ' The CROSS APPLY removes any item for which no branch returns a row, so only items
            ' where usuario appears in an approval structure remain. Branch 1 uses the department
            ' structure and keeps the user's lowest sequence through RowNum = 1. A configuration
            ' for the specific site is used when one exists; otherwise the company-wide one
            ' applies. The departamento filter is added only when a department is given.
            sbSegurancaAprovacao.AppendLine(String.Format(" 
                                CROSS APPLY( 
                                          /*'Regra
                                          ' -> TipoEstruturaAprov
                                          '     1 - Estrutura de Aprovação por Departamento
                                          '     2 - Estrutura de Aprovação por Faixa de Aprovação (Cargo e Departamento)
                                          '     3 - Não utilizar as aprovações acima e sim as configurações de qtd. de aprovação na empresa ou obra nos respectivos cadastros.
                                          ' ->  PosicaoDoAprovador
                                          '      0 - Atual - Aprovador atual do processo.
                                          '      1 - Anterior - Aprovador anterior do processo, ou seja, já aprovei e estou aguardando as outras aprovações.
                                          '      2 - Posterior - Aprovador posterior do processo, ou seja, estou aguardando as outras aprovações.
                                          ' ->  DiasTotais
                                          '      Representa a quantidade de dias entre a criação da medição até a ultima aprovação.
                                          ' ->  DiasAprovacao
                                          '      Representa a quantidade de dias da ultima aprovação com a data atual.
                                          'Obs: - A definição da Posicao está relacionado com a sequencia do usuário na estrutura e a quantidade de aprovações do processo.
			                                    - Colocado o TOP 1 para situações em que o usuário não seleciona departamento e o mesmo pertence a mais de uma sequência na estrutura,
					                              Sempre deve considerar a primeira sequencia.
                                          */
                                       SELECT * FROM ( SELECT 1 As TipoEstruturaAprov, aed.Sequencia_ApEmpDep As SequenciaAprovador , ae.ControlarSeq_ApEmp As ControlaSequencia,ROW_NUMBER() OVER (ORDER BY  aed.Sequencia_ApEmpDep ASC) AS RowNum
						                FROM obrusr 
							                    INNER JOIN AprovEmpresa ae ON obrusr.Emp_uo = ae.Empresa_ApEmp 
							                    INNER JOIN AprovEmpDepartamento aed ON ae.Num_ApEmp = aed.Num_ApEmpDep 
							                    INNER JOIN UsrLot ul ON aed.CodDep_ApEmpDep = ul.Depto_ul  AND ul.User_ul = obrusr.Usr_uo 
							                    WHERE obrusr.Obr_uo =  ObraItem
							                    AND obrusr.Emp_uo =  EmpresaItem
							                    AND obrusr.Usr_uo = '{0}' 
							                    AND ae.Tipo_ApEmp = 1 
							                    AND ((ae.Obra_ApEmp IS NULL 
										                AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpresaItem  AND ap2.Obra_ApEmp = ObraItem AND ap2.Tipo_ApEmp = 1)) 
										                OR (ae.Obra_ApEmp = ObraItem)
								                    ) 
							                    {1}", usuario, If(String.IsNullOrEmpty(departamento), "", String.Format("AND  ul.Depto_ul = '{0}' ", departamento))))

            ' When sequence control is on, the user's department must hold the next sequence for
            ' the item, which is the count of approvals already recorded plus one. For example,
            ' with 2 approvals recorded, only the department at sequence 3 passes.
            If tipoConsulta = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes Then
                ' Service approvals carry a NULL ItemPed in this union, so ISNULL makes them match
                ' any NumItemPed. Material approvals must match the item number exactly.
                sbSegurancaAprovacao.AppendLine(" And ((ae.ControlarSeq_ApEmp = 0) 
		                              or (ae.ControlarSeq_ApEmp = 1
			                            AND   ul.Depto_ul = (SELECT aed2.CodDep_ApEmpDep 
								                            FROM AprovEmpDepartamento aed2 
								                            WHERE aed2.Num_ApEmpDep = aed.Num_ApEmpDep 
								                            AND aed2.Sequencia_ApEmpDep = ((SELECT COUNT(1) + 1 
                                             					                            FROM ( SELECT Empresa_ApPedM As Empresa , Obra_ApPedM As Obra , NumPedido_ApPedM As Pedido , ItemPed_ApPedM As ItemPed , CodDep_ApPedM As CodDep , Insumo_ApPedM As CompIns , CodCargo_ApPedM As CodCargo , UsrAprov_ApPedM As Usuario FROM AprovacaoPedMat
																		                            UNION ALL
																		                            SELECT Empresa_ApPedS As Empresa , Obra_ApPedS As Obra , NumPedido_ApPedS As Pedido , NULL As ItemPed , CodDep_ApPedS As CodDep , Serv_ApPedS As CompIns , CodCargo_ApPedS As CodCargo , UsrAprov_ApPedS As Usuario FROM AprovacaoPedServ
																	                            ) As AprovacoesPedidos
																                            WHERE AprovacoesPedidos.Empresa = EmpresaItem 
																                            AND AprovacoesPedidos.Obra= ObraItem
																                            AND AprovacoesPedidos.Pedido = cod_ped
																                            AND AprovacoesPedidos.CompIns= CodItem
																                            AND ISNULL(AprovacoesPedidos.ItemPed, NumItemPed) = NumItemPed)))))")
            End If
            ' This closes branch 1 and adds branch 2, which uses value bands with cargo and
            ' department. A total of zero is treated as 0.01, so it still falls into a band
            ' starting at 0.01. The department and cargo filters are each added only when given.
            ' Branches 1 and 2 can both return a row, and then the item appears once for each.
            sbSegurancaAprovacao.AppendLine(String.Format("   ) As Estrutura WHERE Estrutura.RowNum = 1
                              UNION ALL
				                    SELECT * FROM (SELECT 2 As TipoEstruturaAprov,
                                        FaixaAprovDepartamento.Sequencia_fApDep As SequenciaAprovador , ae.ControlarSeq_ApEmp As ControlaSequencia,ROW_NUMBER() OVER (ORDER BY FaixaAprovDepartamento.Sequencia_fApDep ASC) AS RowNum
							                    FROM obrusr 
							                    INNER JOIN AprovEmpresa ae ON obrusr.Emp_uo = ae.Empresa_ApEmp 
							                    INNER JOIN EstruturaAprovacao ON EstruturaAprovacao.Num_EstAp = ae.NumEstruturaAprovacao_ApEmp 
							                    INNER JOIN FaixaAprovacao 
								                ON FaixaAprovacao.NumEstAp_faixaAp = EstruturaAprovacao.Num_EstAp 
							                    AND FaixaAprovacao.ValorInicial_faixaAp <= CASE WHEN ValrTotalItem = 0 THEN 0.01 ELSE ValrTotalItem END
							                    AND FaixaAprovacao.ValorFinal_faixaAp >=  CASE WHEN ValrTotalItem = 0 THEN 0.01 ELSE ValrTotalItem END
							                    INNER JOIN FaixaAprovDepartamento 
								                ON FaixaAprovDepartamento.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp 
							                    AND FaixaAprovDepartamento.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp 
							                    INNER JOIN UsrLot ul 
								                ON ul.Depto_ul = FaixaAprovDepartamento.CodCadDepartamentos_fApDep 
							                    AND ul.Cargo_ul = FaixaAprovDepartamento.CodCadCargos_fApDep 
							                    AND ul.User_ul = obrusr.Usr_uo 
							                    WHERE ObrUsr.Obr_uo =  ObraItem
							                    AND ObrUsr.Emp_uo =  EmpresaItem
							                    AND ObrUsr.Usr_uo = '{0}' 
							                    AND ae.Tipo_ApEmp = 1
							                    AND ((ae.Obra_ApEmp IS NULL 
							                    AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp =  EmpresaItem  AND ap2.Obra_ApEmp = ObraItem AND ap2.Tipo_ApEmp = 1)) 
							                    OR (ae.Obra_ApEmp =  ObraItem)) 
                                                {1}
                                                {2} ", usuario, If(String.IsNullOrEmpty(departamento), "", String.Format("AND  ul.Depto_ul = '{0}'", departamento)), If(String.IsNullOrEmpty(cargo), "", String.Format("AND  ul.Cargo_ul = '{0}'", cargo))))

            ' This is the same next-sequence rule as branch 1, checked inside the band, department
            ' and cargo that matched the item's total: recorded approvals plus one must equal the
            ' sequence of the user's department.
            If tipoConsulta = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes Then
                sbSegurancaAprovacao.AppendLine("AND ((ae.ControlarSeq_ApEmp = 0) 
                                                         OR ( ae.ControlarSeq_ApEmp = 1 
                                                              AND   ul.Depto_ul = (SELECT FaixaAprovDepartamento.CodCadDepartamentos_fApDep 
                                                                                  FROM FaixaAprovDepartamento faixa 
                                                                                  WHERE faixa.CodCadDepartamentos_fApDep = FaixaAprovDepartamento.CodCadDepartamentos_fApDep 
                                                                                                             AND faixa.CodCadCargos_fApDep =FaixaAprovDepartamento.CodCadCargos_fApDep 
                                                                                  AND faixa.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp 
                                                                                  AND faixa.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp 
                                                                                 AND faixa.Sequencia_fApDep = (SELECT COUNT(1) + 1 
                                             					                                                      FROM ( SELECT Empresa_ApPedM As Empresa , Obra_ApPedM As Obra , NumPedido_ApPedM As Pedido , ItemPed_ApPedM As ItemPed , CodDep_ApPedM As CodDep , Insumo_ApPedM As CompIns , CodCargo_ApPedM As CodCargo , UsrAprov_ApPedM As Usuario FROM AprovacaoPedMat
                                                                                                                                           UNION ALL
                                                                                                                                             SELECT Empresa_ApPedS As Empresa , Obra_ApPedS As Obra , NumPedido_ApPedS As Pedido , NULL As ItemPed , CodDep_ApPedS As CodDep , Serv_ApPedS As CompIns , CodCargo_ApPedS As CodCargo , UsrAprov_ApPedS As Usuario FROM AprovacaoPedServ
                                                                                                                                           ) As AprovacoesPedidos
                                                                                                                                               WHERE AprovacoesPedidos.Empresa = EmpresaItem
                                                                                                                                                 AND AprovacoesPedidos.Obra= ObraItem
                                                                                                                                                 AND AprovacoesPedidos.Pedido = cod_ped
                                                                                                                                                 AND AprovacoesPedidos.CompIns= CodItem
                                             			                                                    AND ISNULL(AprovacoesPedidos.ItemPed, NumItemPed) = NumItemPed))))")
            End If


            ' Branch 3 applies only when neither a company-wide nor a site-specific type 1
            ' configuration exists, so it never overlaps branches 1 and 2. Its SequenciaAprovador
            ' is the count of this user's own approvals on the item, or 0 if there are none. The
            ' OUTER APPLY always returns one row: the larger of the material and service approval
            ' counts, the most recent approval's day count, and the user's approvals summed.
            ' usuario fills all five slots, and the last two are trimmed.
            sbSegurancaAprovacao.AppendLine(String.Format("    ) As Estrutura WHERE Estrutura.RowNum = 1
                               UNION ALL
                                SELECT TOP 1 3 As TipoEstruturaAprov, 
                                    ISNULL(Aprovacoes.QtdAprovada,0) As SequenciaAprovador, ae.ControlarSeq_ApEmp As ControlaSequencia, 0 AS RowNum FROM obrusr 
						                LEFT JOIN AprovEmpresa ae 
							                    ON obrusr.Emp_uo = ae.Empresa_ApEmp 
							                    AND ae.Obra_ApEmp IS NULL 
							                    AND ae.Tipo_ApEmp = 1
						                LEFT JOIN AprovEmpresa aeo 
							                    ON obrusr.Emp_uo = aeo.Empresa_ApEmp 
							                    AND aeo.Obra_ApEmp =  ObraItem
							                    AND aeo.Tipo_ApEmp = 1
					                    LEFT JOIN ( SELECT TOP 1 *
													FROM (
														SELECT count(*) As QtdAprovada , UsrAprov_ApPedM as UsrAprov_ApPed
															FROM AprovacaoPedMat 
																WHERE AprovacaoPedMat.Empresa_ApPedM = EmpresaItem
																AND AprovacaoPedMat.Obra_ApPedM = ObraItem
																AND AprovacaoPedMat.NumPedido_ApPedM = cod_ped
																AND AprovacaoPedMat.ItemPed_ApPedM = NumItemPed						
																AND AprovacaoPedMat.UsrAprov_ApPedM = '{0}' 
																GROUP BY UsrAprov_ApPedM
														union all
														SELECT count(*) As QtdAprovada , UsrAprov_ApPedS as UsrAprov_ApPed
															FROM AprovacaoPedServ 
																WHERE AprovacaoPedServ.Empresa_ApPedS = EmpresaItem
																AND AprovacaoPedServ.Obra_ApPedS = ObraItem
																AND AprovacaoPedServ.NumPedido_ApPedS = cod_ped
																AND AprovacaoPedServ.Serv_ApPedS = CodItem						
																AND AprovacaoPedServ.UsrAprov_ApPedS = '{1}' 
																GROUP BY UsrAprov_ApPedS
													) AS Aprovacoes
												) As Aprovacoes
						                ON Aprovacoes.UsrAprov_ApPed =  obrusr.Usr_uo 
							                    WHERE obrusr.Obr_uo = ObraItem
							                    AND obrusr.Emp_uo =  EmpresaItem
							                    AND obrusr.Usr_uo =  '{2}' 
							                    AND NOT EXISTS (SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpresaItem AND (ap2.Obra_ApEmp IS NULL OR ap2.Obra_ApEmp = ObraItem) AND ap2.Tipo_ApEmp = 1)) AS EstruturaAprov                              
                                        OUTER APPLY (
											                     SELECT MAX(QtdAprovacoes) QtdAprovacoes, MAX(DiasAprovacao) As DiasAprovacao1, SUM(QtdAprovUsr) As QtdAprovUsr
                                                                  FROM (
												                                     SELECT COUNT(*) As QtdAprovacoes, DATEDIFF(DAY, MAX(DataAprov_ApPedM), GETDATE()) As DiasAprovacao,
                                                                           (SELECT COUNT(*) AS QtdAprovUsr 
                                                                                 FROM AprovacaoPedMat Aprov
									                                                      WHERE Aprov.Empresa_ApPedM = EmpresaItem
										                                                      AND Aprov.Obra_ApPedM = ObraItem
                                                                                    AND Aprov.NumPedido_ApPedM = cod_ped
                                                                                    AND ISNULL(ItemPed_ApPedM, NumItemPed) = NumItemPed
                                                                                    AND Aprov.UsrAprov_ApPedM = '{3}'
                                                                            ) AS QtdAprovUsr 
												                                     FROM AprovacaoPedMat 
												                                     WHERE AprovacaoPedMat.Empresa_ApPedM = EmpresaItem
												                                       AND AprovacaoPedMat.Obra_ApPedM = ObraItem
												                                       AND AprovacaoPedMat.NumPedido_ApPedM = cod_ped
												                                       AND AprovacaoPedMat.ItemPed_ApPedM = NumItemPed
												                                  UNION ALL
												                                  SELECT COUNT(*) As QtdAprovacoes, DATEDIFF(DAY, MAX(DataAprov_ApPedS), GETDATE()) As DiasAprovacao,
                                                                             (SELECT COUNT(*) AS QtdAprovUsr 
                                                                                 FROM AprovacaoPedServ Aprov
									                                                      WHERE Aprov.Empresa_ApPedS = EmpresaItem
										                                                      AND Aprov.Obra_ApPedS = ObraItem
                                                                                    AND Aprov.NumPedido_ApPedS = cod_ped
                                                                                    AND Aprov.Serv_ApPedS = CodItem
                                                                                    AND Aprov.UsrAprov_ApPedS = '{4}'
                                                                            ) AS QtdAprovUsr
												                                  FROM AprovacaoPedServ 
												                                  WHERE AprovacaoPedServ.Empresa_ApPedS = EmpresaItem
												                                    AND AprovacaoPedServ.Obra_ApPedS = ObraItem
												                                    AND AprovacaoPedServ.NumPedido_ApPedS = cod_ped
												                                    AND AprovacaoPedServ.Serv_ApPedS = CodItem
											 ) TotalDeAprovacoes
							      ) AS TotalDeAprovacoes", usuario, usuario, usuario, Trim(usuario), Trim(usuario)))


            ' In Pendentes mode, items on which this user already recorded any approval are
            ' removed, so the list holds only items still waiting for them.
            If tipoConsulta = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes Then
                sbSegurancaAprovacao.AppendLine(String.Format(" WHERE NOT EXISTS (SELECT NULL FROM  (SELECT Empresa_ApPedM As Empresa , Obra_ApPedM As Obra , NumPedido_ApPedM As Pedido , ItemPed_ApPedM As ItemPed , CodDep_ApPedM As CodDep , Insumo_ApPedM As CompIns , CodCargo_ApPedM As CodCargo , UsrAprov_ApPedM As Usuario FROM AprovacaoPedMat
			                                                    UNION ALL
		                                                       SELECT Empresa_ApPedS As Empresa , Obra_ApPedS As Obra , NumPedido_ApPedS As Pedido , NULL As ItemPed , CodDep_ApPedS As CodDep , Serv_ApPedS As CompIns , CodCargo_ApPedS As CodCargo , UsrAprov_ApPedS As Usuario FROM AprovacaoPedServ
		                                                  ) As AprovacoesPedidos
                                                        WHERE AprovacoesPedidos.Empresa = EmpresaItem 
                                                            AND AprovacoesPedidos.Obra = ObraItem
                                                            And AprovacoesPedidos.Pedido = cod_ped
                                                            AND AprovacoesPedidos.CompIns= CodItem
														AND ISNULL(AprovacoesPedidos.ItemPed, NumItemPed) = NumItemPed
                                                            AND AprovacoesPedidos.Usuario = '{0}')", usuario))

            End If

            ' This closes the outer derived table. WHERE 0 = 0 is always true and lets each
            ' optional filter below start with AND, whichever ones are added.
            sConsulta &= String.Concat(sbSegurancaAprovacao.ToString(), " ) AS CONSULTA  WHERE 0 = 0")
            If tipoConsulta = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.PendentesNaEstrutura Then
                ' In PendentesNaEstrutura mode, only items whose confirmado value is 0 are kept.
                sConsulta &= " AND confirmado = 0"
            End If
            If numPedido > 0 Then
                ' 0, the default, skips this filter. Any positive value restricts the result to
                ' that single order number.
                sConsulta &= String.Format(" AND Cod_ped = {0}", numPedido)
            End If
            If diasAprovacao > -1 Then
                ' -1, the default, skips this filter. A value of 0 keeps every row with a
                ' non-negative day count, and 5 keeps items waiting 5 days or more since their
                ' last approval or request.
                sConsulta &= String.Format(" AND DiasAprovacao >= {0}", diasAprovacao)
            End If
            If tipoPedido <> Aprovacao.Enumeradores.EnTipoPedido.Material_Servico Then
                ' Material_Servico means both kinds of item, so no filter is added. Any other
                ' value becomes the IN list built by MontarStringTipoPedidoConcatenado.
                sConsulta &= String.Format(" AND Tipo_ped IN ({0})", MontarStringTipoPedidoConcatenado(tipoPedido))
            End If
            ' The text is returned without being executed; running it and reading the aliased
            ' columns is left to the caller.
            Return sConsulta

        Catch ex As Exception
            ' The exception is rethrown unchanged with its original stack trace, so callers see
            ' the same failure as if there were no Try.
            Throw
        End Try

    End Function


#End Region

End Class
