' Builds the queries and lists behind item-level approval screens for purchase orders, and cleans
' item records before they are written. The pending-approval entry points first turn the caller's
' company and site into an "empresa|obra" key. They then check the ALPEDIDO permission and gather
' comma-joined lists of pending order numbers for materials and for services. Those lists go to
' further query methods that return either a DataSet or DTOs. The other methods each handle one
' item task: reading service item details, inserting items, turning placeholder values into nulls,
' logging automatic delivery-date changes, loading stock data for items, and deleting process
' links.
Option Strict Off
Option Explicit On

Imports System.Linq
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Aprovacao
Imports UAUADODB


Partial Public Class GerItensPedidos



#Region "Métodos para buscar dados do Serviço do Pedido"


    ''' <summary>
    ''' Método para buscar as informações detalhadas de um Item de pedido
    ''' </summary>
    Public Function ConsultarDetalhesItemPedidoServico(ByVal empresa As Integer,
                                                       ByVal obra As String,
                                                       ByVal codItem As String,
                                                       ByVal codPedido As Integer) As Recordset

        ' The query is rooted on the temporary service-quote item table, and every other table is
        ' reached through the joins below.
        Dim rec As New Repositorio.ItensCotServ_temp

        Try
            With rec
                .Query.AddResultColumn(ItensCotServ_temp.Parameters.NumPedido_ServTemp.ColumnName, "Cod_ped")
                .Query.AddResultColumn(ItensCotServ_temp.Parameters.Unid_ServTemp.ColumnName, "UnidItem")
                .Query.AddResultColumn(ItensCotServ_temp.Parameters.QtdeCot_ServTemp.ColumnName, "QtdeItem")
                .Query.AddResultColumn(ItensCotServ_temp.Parameters.PrecoOrc_ServTemp.ColumnName, "PrecoItem")
                ' The line total is computed in SQL, so 2.5 units at 40.00 give 100.00; if either
                ' factor is NULL the product is NULL and COALESCE returns 0.
                .Query.AddResultColumn("COALESCE((QtdeCot_ServTemp * PrecoOrc_ServTemp), 0)", "ValrTotalItem")
                .Query.AddResultColumn(ItensCotServ_temp.Parameters.Empresa_ServTemp.ColumnName, "EmpresaItem")
                .Query.AddResultColumn(ItensCotServ_temp.Parameters.Obra_ServTemp.ColumnName, "ObraItem")
                .Query.AddResultColumn(ItensCotServ_temp.Parameters.ItemPed_ServTemp.ColumnName, "NumItemPed")
                .Query.AddResultColumn(ItensCotServ_temp.Parameters.Serv_ServTemp.ColumnName, "CodItem")
                ' The Composicoes join below is a left join, so a service code with no matching
                ' composition still returns a row, with this fixed description.
                .Query.AddResultColumn("COALESCE(descr_comp, 'Serviço Excluído')", "DescItem")
                .Query.AddResultColumn(ItensCotServ_temp.Parameters.DtInicio_ServTemp.ColumnName, "DtInicioServItem")
                .Query.AddResultColumn(ItensCotServ_temp.Parameters.Obs_ServTemp.ColumnName, "ObservacaoItem")
                ' Converting to a dd/mm/yyyy string (style 103) and back drops the time part, so
                ' the request date comes back at midnight.
                .Query.AddResultExpression("Convert(DateTime,CONVERT(VARCHAR(10) ,Pedidos.DtPedido_ped ,103),103)", "DtSolicitacaoPed")
                .Query.AddResultColumn(Pedidos.Parameters.Quem_ped.ColumnName, "UsrSolicitacaoPed")
                .Query.AddResultColumn(Usuarios.Parameters.Nome_usr.ColumnName, "NomeUsrSolicitacaoPed")
                .Query.AddResultColumn(Pedidos.Parameters.ObsPedido_ped.ColumnName, "ObservacaoPed")

                .Query.AddResultColumn(Pedidos.Parameters.Tipo_ped.ColumnName)
                ' Only order types 2, 11, 12 and 13 get a label; any other Tipo_ped gives NULL in
                ' DescTipoPed.
                .Query.AddResultColumn("CASE WHEN Tipo_ped = 2 THEN '2 - Serviço regular'
                                             WHEN Tipo_ped = 11 THEN '11 - Serviço emergencial'
                                             WHEN Tipo_ped = 12 THEN '12 - Serviço regularização'
                                             WHEN Tipo_ped = 13 THEN '13 - Serviço complemento'
                                    END", "DescTipoPed")
                ' This is an inner join on company, site and order number, so an item with no
                ' matching order header returns no row at all.
                .Joins.Add(Pedidos.ClassName, DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins(Pedidos.ClassName).Empresa_ServTemp.JoinColumn = Pedidos.Parameters.Empresa_ped.ColumnName
                .Joins(Pedidos.ClassName).Obra_ServTemp.JoinColumn = Pedidos.Parameters.Obra_ped.ColumnName
                .Joins(Pedidos.ClassName).NumPedido_ServTemp.JoinColumn = Pedidos.Parameters.Cod_ped.ColumnName

                ' This is a left join from the order's requester (Quem_ped) to the user login, so
                ' an unknown requester leaves NomeUsrSolicitacaoPed NULL but keeps the row.
                .Joins.Add(Usuarios.ClassName, DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins(Usuarios.ClassName) _
                    .AddJoinCondition(.Joins(Pedidos.ClassName), Pedidos.Parameters.Quem_ped, DAL.WhereParameter.Operand.Equal) _
                    .JoinColumn = Usuarios.Parameters.Login_usr.ColumnName

                .Joins.Add(Composicoes.ClassName, DAL.JoinParameter.enumJoinType.LeftJoin)
                ' Compositions are matched on the service code alone, not on company or site.
                .Joins(Composicoes.ClassName).Serv_ServTemp.JoinColumn = Composicoes.Parameters.Cod_comp.ColumnName

                ' All four filters are combined, so the result is narrowed to one service code
                ' within one order of one company and site.
                .Where.Empresa_ServTemp.Value = empresa
                .Where.Obra_ServTemp.Value = obra
                .Where.Serv_ServTemp.Value = codItem
                .Where.NumPedido_ServTemp.Value = codPedido
                .Query.Load()
            End With

            ' The loaded data is handed back through DefaultView, returned as a Recordset.
            Return rec.DefaultView
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace unchanged; the
            ' same pattern is used in every method below.
            Throw
        End Try
    End Function

#End Region

#Region "Validar itens do pedido que ainda não foram aprovados"

    ''' <summary>
    ''' Returns an empty DataSet when the user lacks the ALPEDIDO permission. Otherwise it always
    ''' collects both the material and the service lists, with no order-type filter.
    ''' </summary>
    Public Function ConsultarItensPedidosPendentesAPP(ByVal empresa As Integer, _
                                                      ByVal obra As String, _
                                                      ByVal usuario As String, _
                                                      ByVal limit As Integer, _
                                                      ByVal whereClausule As String, _
                                                      ByVal departamento As String, _
                                                      ByVal cargo As String) As DataSet

        Dim recItemPed As New Repositorio.ItensCot_temp
        Dim GerApr As New GerAprovacoesPendentes
        Dim listaPedidosCom As String
        Dim listaPedidosSC As String
        Dim objGerObras As New GerObras
        Dim empresaObra As String
        Dim ds As New DataSet
        Try
            If empresa > 0 Then
                ' When a company is given, the key is built from it and the site, so company 3 and
                ' site "OB1" give "3|OB1".
                empresaObra = CStr(empresa) + "|" + obra
            Else
                ' A company of zero or less means no company was chosen, so the key covers every
                ' company and site tied to the user.
                empresaObra = objGerObras.ObterEmpresaObraConcatenadasDoUsuario(usuario)
            End If

            ' 1 - Verificar se possui permissão de aprovação de pedido (Permissão ALPEDIDO)
            If ValidarPermissaoAprovacaoPedido(usuario) Then

                ' 2 - Se Possuía, Montar a lista pedido de aprovação pendente para o usuário
                '     CELULA PARA QUANDO NÃO TIVER EMPRESA OBRA
                listaPedidosCom = MontarListaPedidosMaterialPendentesPorUsuario(usuario, empresaObra, departamento, cargo)
                ' Both lists are built the same way as in the Mob method, and each keeps the
                ' trailing commas added by the list builders.
                listaPedidosSC = MontarListaPedidosServicoPendentesPorUsuario(usuario, empresaObra, departamento, cargo)

                '' 3 - Executar as mesmas regras dos selects de app GetItemPedidosMat e GetItemPedidosServ
                '' usando como filtro a lista de pedidos contida em ListaPedidos

                ' Separa as contratação em Servicos e Materiais
                ds = ConsultarItensPedidosPendentesMob(empresaObra, _
                                                       listaPedidosCom, _
                                                       listaPedidosSC, _
                                                       limit, _
                                                       whereClausule)
            End If

            ' Until the permission check passes, ds is still the empty DataSet created above.
            Return ds
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the pending items as DTOs; TipoPedido picks which kinds of orders are searched, and
    ''' the list is empty when the user lacks ALPEDIDO.
    ''' </summary>
    Public Function ConsultarItensPedidosPendentesMob(ByVal empresa As Integer, _
                                                      ByVal obra As String, _
                                                      ByVal usuario As String, _
                                                      ByVal limit As Integer, _
                                                      ByVal whereClausule As String, _
                                                      ByVal departamento As String, _
                                                      ByVal cargo As String, _
                                                      ByVal TipoPedido As Integer) As List(Of ItensPedidosDTO)

        Dim recItemPed As New Repositorio.ItensCot_temp
        Dim GerApr As New GerAprovacoesPendentes
        Dim listaPedidosCom As String
        Dim listaPedidosSC As String
        Dim objGerObras As New GerObras
        Dim empresaObra As String
        Dim lstItensPedidosDto As New List(Of ItensPedidosDTO)
        Try
            If empresa > 0 Then
                empresaObra = CStr(empresa) + "|" + obra
            Else
                empresaObra = objGerObras.ObterEmpresaObraConcatenadasDoUsuario(usuario)
            End If

            ' 1 - Verificar se possui permissão de aprovação de pedido (Permissão ALPEDIDO)
            If ValidarPermissaoAprovacaoPedido(usuario) Then

                ' 2 - Se Possuía, Montar a lista pedido de aprovação pendente para o usuário
                '     CELULA PARA QUANDO NÃO TIVER EMPRESA OBRA

                If TipoPedido = 0 Or TipoPedido = 1 Then
                    ' TipoPedido 0 (all) or 1 (material) triggers the material search.
                    listaPedidosCom = MontarListaPedidosMaterialPendentesPorUsuario(usuario, empresaObra, departamento, cargo)
                Else
                    ' A single space stands in for an empty list when materials are not wanted. A
                    ' TipoPedido other than 0, 1 or 2 leaves both lists as a single space.
                    listaPedidosCom = " "
                End If

                ' TipoPedido 0 (all) or 2 (service) triggers the service search.
                If TipoPedido = 0 Or TipoPedido = 2 Then
                    listaPedidosSC = MontarListaPedidosServicoPendentesPorUsuario(usuario, empresaObra, departamento, cargo)
                Else
                    listaPedidosSC = " "
                End If

                '' 3 - Executar as mesmas regras dos selects de app GetItemPedidosMat e GetItemPedidosServ
                '' usando como filtro a lista de pedidos contida em ListaPedidos

                ' Separa as contratação em Servicos e Materiais
                lstItensPedidosDto = ConsultarItensPedidosPendentesLista(empresaObra, _
                                                                         listaPedidosCom, _
                                                                         listaPedidosSC, _
                                                                         limit, _
                                                                         whereClausule, _
                                                                         usuario)
            End If

            ' The user is passed on to the list query, unlike in the DataSet variant.
            Return lstItensPedidosDto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Concatenates every order number pending this user's approval across the material order
    ''' types, using modules 1 and 6.
    ''' </summary>
    Public Function MontarListaPedidosMaterialPendentesPorUsuario(ByVal usuario As String, _
                                                                  ByVal empresaObra As String, _
                                                                  ByVal departamento As String, _
                                                                  ByVal cargo As String) As String
        Dim GerApr As New GerAprovacoesPendentes
        Dim listaPedidos As String = ""
        Try
            'BUSCAR TODOS OS PEDIDOS DE MODULES 1 e 6 DE MATERIAL PENDENTES DELE
            Dim Tipomat() As String = Split("0,1,3,4,6,7,9,10", ",")

            For j As Integer = 0 To UBound(Tipomat)

                ' A fresh approvals object is created before each filtered lookup so no filter
                ' state carries over from the previous module or type.
                GerApr = New GerAprovacoesPendentes()
                GerApr.CriaInstanciaComFiltro(usuario, "", empresaObra, 1, Tipomat(j), departamento, cargo)
                ' A comma is appended after every lookup even when it finds nothing, so the result
                ' always ends in a comma and can contain empty entries such as ",,".
                listaPedidos = listaPedidos + GerApr.CriarListaAprovacaoPendentes(Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes) + ","

                GerApr = New GerAprovacoesPendentes()
                GerApr.CriaInstanciaComFiltro(usuario, "", empresaObra, 6, Tipomat(j), departamento, cargo)
                listaPedidos = listaPedidos + GerApr.CriarListaAprovacaoPendentes(Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes) + ","

            Next

            Return listaPedidos
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Concatenates every order number pending this user's approval across the service order types.
    ''' </summary>
    Public Function MontarListaPedidosServicoPendentesPorUsuario(ByVal usuario As String, _
                                                                  ByVal empresaObra As String, _
                                                                  ByVal departamento As String, _
                                                                  ByVal cargo As String) As String
        Dim GerApr As New GerAprovacoesPendentes
        Dim listaPedidos As String = ""

        Try

            'BUSCAR TODOS OS PEDIDOS DE MODULES 2 DE SERVICO PENDENTES DELES
            Dim Tiposervico() As String = Split("2,11,12,13,15,16", ",")

            For j As Integer = 0 To UBound(Tiposervico)
                GerApr = New GerAprovacoesPendentes()
                GerApr.CriaInstanciaComFiltro(usuario, "", empresaObra, 1, Tiposervico(j), departamento, cargo)
                ' As in the material list, a comma follows every lookup, so the string always ends
                ' with a comma.
                listaPedidos = listaPedidos + GerApr.CriarListaAprovacaoPendentes(Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes) + ","
            Next

            Return listaPedidos

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função que testa se usuário possui a permissão ALPEDIDO
    ''' </summary>
    ''' <param name="Usuario">Usuário logado</param>
    ''' <returns>True para possuia e False para não</returns>
    Protected Friend Function ValidarPermissaoAprovacaoPedido(ByVal Usuario As String) As Boolean
        Try
            ' Instancia a camada de segurança para validar a permissão
            Dim PermissaoTO As Comp.Seguranca.ValidadePermissao
            Dim GerPermissao As New GerPermissoes
            ' The check is made through GerPermissoes for the ALPEDIDO code at the
            ' approval-authorization level, and only its TemPermissao flag is returned.
            Return GerPermissao.UsuarioPossuiPermissao(Usuario, "ALPEDIDO", EnumPermissaoUAU.Autorizacao_Aprovacao).TemPermissao
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Sub InserirItemPedSiNoItemDoPedido(ByVal Info As ItemPedSIInfo)
        Dim rec As New Repositorio.ItemPedSI
        Try
            ' A contract item number of 0 is stored as NULL instead of as the value 0; a column
            ' that is already NULL is left alone.
            If Not Info.IsColumnNull(Info.Parameters.ItemContrato_PedSi.ColumnName) Then
                If Info.ItemContrato_PedSi = 0 Then
                    Info.SetColumnNull(Info.Parameters.ItemContrato_PedSi.ColumnName)
                End If
            End If
            ' Only the date part of the planned month is kept, so any time of day is removed
            ' before insert.
            Info.PlMes_pedsi = Info.PlMes_pedsi.Date
            Call rec.Insert(Info)
            Return
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Changes the passed record in place and returns that same object. Placeholder values are
    ''' turned into NULLs: Date.MinValue in the four date columns, 0 in the four numeric columns,
    ''' and blank or whitespace-only text in the three text columns.
    ''' </summary>
    Public Function CorrigirValorEmColunasQuePermitemNullItemPedido(ByVal infoItens As ItensCot_tempInfo) As ItensCot_tempInfo
        Try

            ' The IsColumnNull guard makes sure the typed property is only read when the column
            ' holds a value.
            If Not infoItens.IsColumnNull(infoItens.Parameters.DataConf_temp.ColumnName) Then
                If infoItens.DataConf_temp.Equals(Date.MinValue) Then
                    infoItens.SetColumnNull(infoItens.Parameters.DataConf_temp.ColumnName)
                End If
            End If

            If Not infoItens.IsColumnNull(infoItens.Parameters.Data_temp.ColumnName) Then
                If infoItens.Data_temp.Equals(Date.MinValue) Then
                    infoItens.SetColumnNull(infoItens.Parameters.Data_temp.ColumnName)
                End If
            End If

            If Not infoItens.IsColumnNull(infoItens.Parameters.DataAlt_temp.ColumnName) Then
                If infoItens.DataAlt_temp.Equals(Date.MinValue) Then
                    infoItens.SetColumnNull(infoItens.Parameters.DataAlt_temp.ColumnName)
                End If
            End If

            If Not infoItens.IsColumnNull(infoItens.Parameters.DataDel_temp.ColumnName) Then
                If infoItens.DataDel_temp.Equals(Date.MinValue) Then
                    infoItens.SetColumnNull(infoItens.Parameters.DataDel_temp.ColumnName)
                End If
            End If

            If Not infoItens.IsColumnNull(infoItens.Parameters.NumContServico_temp.ColumnName) Then
                If infoItens.NumContServico_temp = 0 Then
                    infoItens.SetColumnNull(infoItens.Parameters.NumContServico_temp.ColumnName)
                End If
            End If

            If Not infoItens.IsColumnNull(infoItens.Parameters.NumAditivo_Temp.ColumnName) Then
                If infoItens.NumAditivo_Temp = 0 Then
                    infoItens.SetColumnNull(infoItens.Parameters.NumAditivo_Temp.ColumnName)
                End If
            End If

            If Not infoItens.IsColumnNull(infoItens.Parameters.Anexo_temp.ColumnName) Then
                If infoItens.Anexo_temp = 0 Then
                    infoItens.SetColumnNull(infoItens.Parameters.Anexo_temp.ColumnName)
                End If
            End If

            If Not infoItens.IsColumnNull(infoItens.Parameters.Anexos_temp.ColumnName) Then
                If infoItens.Anexos_temp = 0 Then
                    infoItens.SetColumnNull(infoItens.Parameters.Anexos_temp.ColumnName)
                End If
            End If

            ' Trim removes spaces, so a value of only spaces counts as empty and is stored as
            ' NULL.
            If Trim(infoItens.OBS_temp) = "" Then
                infoItens.SetColumnNull(infoItens.Parameters.OBS_temp.ColumnName)
            End If

            If Trim(infoItens.Especificacao_temp) = "" Then
                infoItens.SetColumnNull(infoItens.Parameters.Especificacao_temp.ColumnName)
            End If

            If Trim(infoItens.CategMovFin_temp) = "" Then
                infoItens.SetColumnNull(infoItens.Parameters.CategMovFin_temp.ColumnName)
            End If

            Return infoItens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Grava o anexo de alteração automática da data de entrega para estar de acordo com a data de compra do insumo
    ''' Retorna as mensagens de retorno para a tela
    ''' </summary>
    Public Function GravarAnexoAlteracaoDataEntregaInsumo(ByVal codigoEmpresa As Short,
                                                          ByVal codigoObra As String,
                                                          ByVal usuarioLogado As String,
                                                          ByVal numeroPedido As Integer,
                                                          ByVal listInfoItensPed As List(Of Talledex.UAU.Repositorio.ItensCot_tempInfo),
                                                          ByVal localAlteracao As String) As String

        Try
            Dim gerInsumo As New GerInsumosGeral
            Dim infoInsumo As New Repositorio.InsumosGeral
            Dim objGerAnexo As New GerAnexo

            Dim TextoComentario As String
            Dim msgRetorno As String = ""
            ' Each item whose delivery date differs from its original date adds one internal
            ' comment and one message line; when no dates differ, an empty string is returned.
            For Each itemPedido In listInfoItensPed

                ' Grava o anexo de alteração de data de entrega que não acata o proposto de alterar para a data indicada na aba
                ' Atualmente só grava anexo para a alteração automática do Logística Completa
                If CDate(FormatDateTime(itemPedido.DtEntregaOrig_temp, DateFormat.ShortDate)) <> CDate(FormatDateTime(itemPedido.DtEntrega_temp, DateFormat.ShortDate)) Then

                    ' The input's purchase lead time (Compra_ins) is read here and quoted in both
                    ' the comment and the returned message.
                    infoInsumo = gerInsumo.ConsultarInsumosGeralPorChave(itemPedido.Insumo_temp)
                    TextoComentario = "Alteração automática da data de entrega " & vbCrLf &
                        "Local da alteração: " & localAlteracao & "" & vbCrLf &
                        "Data anterior : " & CStr(CDate(FormatDateTime(itemPedido.DtEntregaOrig_temp, DateFormat.ShortDate))) & vbCrLf &
                        "Nova data     : " & CStr(CDate(FormatDateTime(itemPedido.DtEntrega_temp, DateFormat.ShortDate))) & vbCrLf &
                        "Dias de compra do insumo: " & infoInsumo.Compra_ins & " dias."

                    'Atribuição da mensagem de retorno 
                    msgRetorno += vbCrLf & "Para o insumo " & infoInsumo.Cod_ins & " - " & infoInsumo.Descr_ins & " são necessários, pelo menos, " & infoInsumo.Compra_ins & " dias para compra/entrega " &
                     "portanto, a data de entrega foi recalculada!."

                    ' Gravando comentário no anexo em comentário                        
                    objGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("ITEMPEDIDOMAT " & codigoObra & "-" & itemPedido.Insumo_temp & "-" & numeroPedido & "-" & itemPedido.ItemPed_Temp), TextoComentario, Date.Now, CStr(usuarioLogado), CShort(codigoEmpresa))

                    ' Atualiza o anexo em comentário
                    objGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("ITEMPEDIDOMAT " & codigoObra & "-" & itemPedido.Insumo_temp & "-" & numeroPedido & "-" & itemPedido.ItemPed_Temp), codigoEmpresa, True)
                End If
            Next

            Return msgRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Para ser montado sobre o conjunto de itens que serão gravados
    ''' Busca os dados da CAP e Estoque posterior ao cadastramento do item 
    ''' </summary>
    Public Function ConsultarDadosInsumoGeral(ByVal listaItemPedido As List(Of ItemPedidoValidacao)) As List(Of ItemPedidoValidacao)

        ' Changes the passed items in place and returns the same list, each enriched with CAP,
        ' stock and specification from the general input register.
        Dim gerInsumoGeral As New GerInsumosGeral
        Dim infoInsumoGeral As Repositorio.InsumosGeral

        Try

            For Each itemPedido In listaItemPedido

                infoInsumoGeral = gerInsumoGeral.ConsultarInsumosGeralPorChave(itemPedido.InsumoItemPedido, True)

                ' Items whose input is not found keep whatever CAP, stock and specification they
                ' already had.
                If infoInsumoGeral.RowCount > 0 Then
                    itemPedido.CAP = infoInsumoGeral.Cap_ins
                    itemPedido.Estoque = infoInsumoGeral.Est_ins

                    ' A carga desse campo estava quebrando quando chamado nas outras rotinas como Autorizar e Inserir
                    If Not Convert.IsDBNull(infoInsumoGeral.GetColumn(infoInsumoGeral.Parameters.especi_ins.ColumnName)) Then
                        itemPedido.Especificacao = CType(infoInsumoGeral.GetColumn(infoInsumoGeral.Parameters.especi_ins.ColumnName), String)
                    End If

                End If
            Next

            Return listaItemPedido

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes every process-link row for one input in one process of a company and site.
    ''' </summary>
    Public Sub ExcluirItemPedProcessoPorItemProcesso(Empresa As Integer, Obra As String, Processo As Integer, Insumo As String)
        Try
            Dim RecItemPedProcesso As New Repositorio.ItemPedProcesso
            ' All four filters are set before DeleteFromQuery, so only rows matching every key are
            ' removed.
            RecItemPedProcesso.Where.Empresa_ItemProc.Value = Empresa
            RecItemPedProcesso.Where.Obra_ItemProc.Value = Obra
            RecItemPedProcesso.Where.NumProc_ItemProc.Value = Processo
            RecItemPedProcesso.Where.Insumo_ItemProc.Value = Insumo
            RecItemPedProcesso.Query.DeleteFromQuery()
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region


End Class
