' Records change comments for purchase order items, maintains item approvals and confirmation
' flags, and builds SQL text that lists service and material items not yet in a quotation.
' GravaComentarioAlteracaoItensPedido turns a before/after pair into formatted text and passes it
' to GerAnexo under a key that identifies the order item. GravarAprovacaoItemPedido picks one of
' several writes by operation code: it inserts an approval row through GerPedidos or runs a delete
' or update through SqlClientEntity. The two Montar functions only return query strings, and their
' callers run them. Rows are identified by company, obra, order number and insumo or service code,
' and material items also use the item number.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Net.Http

Partial Public Class GerParametrizacoesGrupo
#Region "Funções Privadas"

#End Region

#Region "Funções Publicas"

    ' Métodos Públicos

    ' Grava os comentario da alteração do prazo, quantidade, preço,
    ' controle de estoque e unidade do item ou servico do pedido
    ' bytTipoItemPedido - 2 serviço
    '                     demais valores material/equipamento
    ' bytOpcao - 0 Data de entrega
    '            1 Preço Orçado
    '            2 Data de início
    '            3 Quantidade
    '            4 Controle de estoque
    '            5 Unidade e preço orçado
    '            6 Marca
    '            7 Data de Entrega calculada pela alteração da data inicial do serviço
    '            8 Data de Entrega calculada pela alteração da quantidade do serviço
    Public Function GravaComentarioAlteracaoItensPedido(ByVal bytTipoItemPedido As Byte, ByVal bytOpcao As Byte, ByVal strValorAnterior As String, ByVal strValorPosterior As String, ByVal intEmpresa As Integer, ByVal strObra As String, ByVal strServInsumo As String, ByVal strLocalAlteracao As String, ByVal lngPedido As Integer, ByVal usuario As String, Optional ByVal intItemPedido As Integer = -1) As Boolean

        ' If bytOpcao matches none of the listed cases, this stays empty and the empty text is
        ' still inserted as the comment.
        Dim strComment As String = String.Empty
        Dim strCriteria As String
        Dim strKeys As String
        Dim objInsumoGeral As New Talledex.UAU.Comp.GerInsumosGeral
        Dim rowInsumoGeral As Repositorio.InsumosGeral
        Dim objAnexo As New Talledex.UAU.Comp.GerAnexo

        Try
            ' Values that are equal after trimming produce no comment and count as success, so "
            ' 10" against "10 " records nothing.
            If Trim(strValorAnterior) = Trim(strValorPosterior) Then
                Return True
            End If

            ' Type 2 means a service and uses the service key; any other value is treated as a
            ' material or equipment item.
            If bytTipoItemPedido <> 2 Then
                strKeys = "Empresa_temp = " & intEmpresa & vbNewLine & " AND Obra_temp = '" & strObra & "'" & vbNewLine & " AND Insumo_temp = '" & strServInsumo & "'" & vbNewLine & " AND NumPedido_temp = " & lngPedido & vbNewLine & " AND ItemPed_Temp = " & intItemPedido
                ' With obra "A01", insumo "CIM01", order 15 and item 3, the key is "ITEMPEDIDOMAT
                ' A01-CIM01-15-3". If intItemPedido is omitted, the suffix is "-1".
                strCriteria = "ITEMPEDIDOMAT " & strObra & "-" & strServInsumo & "-" & lngPedido & "-" & intItemPedido
            Else
                strKeys = "Empresa_ServTemp = " & intEmpresa & vbNewLine & " AND Obra_ServTemp = '" & strObra & "'" & vbNewLine & " AND NumPedido_ServTemp = " & lngPedido & vbNewLine & " AND Serv_ServTemp = '" & strServInsumo & "'"
                ' Service keys have no item number, so obra "A01", order 15 and service "SV02"
                ' give "ITEMPEDIDOSERV A01-15-SV02".
                strCriteria = "ITEMPEDIDOSERV " & strObra & "-" & lngPedido & "-" & strServInsumo
            End If

            Select Case bytOpcao
                Case 0, 2, 7, 8 'Data de entrega
                    If bytOpcao = 0 Then
                        strComment = "Alteração da Data de Entrega" & vbNewLine
                    ElseIf bytOpcao = 2 Then
                        strComment = "Alteração da Data de Início do Serviço" & vbNewLine
                    Else
                        strComment = "Alteração automática da Data de Entrega" & vbNewLine
                    End If
                    ' All four date options share the same local/previous/new layout, and only the
                    ' heading above differs.
                    strComment = strComment & "Local da alteração : " & strLocalAlteracao & vbNewLine &
                    "Data Anterior : " & strValorAnterior & vbNewLine &
                    "Nova Data     : " & strValorPosterior & vbNewLine
                    ' The automatic recalculations (7 and 8) also show the insumo's purchase lead
                    ' time in days, read from its general record using strServInsumo as the key.
                    If bytOpcao = 7 Or bytOpcao = 8 Then
                        rowInsumoGeral = objInsumoGeral.ConsultarInsumosGeralPorChave(strServInsumo)
                        strComment = strComment & "Dias de compra do insumo: " & rowInsumoGeral.Compra_ins & " dias."
                    End If
                Case 1 'Preço Orçado
                    strComment = "Alteração do Preço Orçado" & vbNewLine &
                    "Local da alteração : " & strLocalAlteracao & vbNewLine &
                    "Preço Anterior : " & strValorAnterior & vbNewLine &
                    "Novo Preço     : " & strValorPosterior
                Case 3 'Quantidade
                    strComment = "Alteração da Quantidade" & vbNewLine &
                    "Local da alteração  : " & strLocalAlteracao & vbNewLine &
                    "Quantidade Anterior : " & strValorAnterior & vbNewLine &
                    "Nova Quantidade     : " & strValorPosterior
                Case 4 'Controle de estoque
                    ' Only the first character of each trimmed value counts: "1" becomes "1 -
                    ' Controla estoque", and anything else, including an empty value, becomes "0 -
                    ' Não controla estoque".
                    strComment = "Alteração do controle de estoque" & vbNewLine &
                    "Local da alteração : " & strLocalAlteracao & vbNewLine &
                    "Controle de Estoque Anterior : " & If(Mid(Trim(strValorAnterior), 1, 1) = "1", "1 - Controla estoque", "0 - Não controla estoque") & vbNewLine &
                    "Novo Controle de Estoque     : " & If(Mid(Trim(strValorPosterior), 1, 1) = "1", "1 - Controla estoque", "0 - Não controla estoque")
                Case 5 'Unidade e Preço Orçado
                    ' Both values must have the form "unit|price". For example, "KG|12,50" splits
                    ' into unit "KG" and price "12,50". A value without "|" makes index (1) throw,
                    ' and the Catch rethrows that exception.
                    strComment = "Alteração da Unidade e Preço Orçado" & vbNewLine &
                    "Local da alteração  : " & strLocalAlteracao & vbNewLine &
                    "Unidade anterior    : " & Split(strValorAnterior, "|")(0) & vbNewLine &
                    "Nova unidade        : " & Split(strValorPosterior, "|")(0) & vbNewLine &
                    "Preço Anterior      : " & Split(strValorAnterior, "|")(1) & vbNewLine &
                    "Novo Preço          : " & Split(strValorPosterior, "|")(1)
                Case 6 'Marca
                    strComment = "Alteração da Marca" & vbNewLine &
                    "Local da alteração : " & strLocalAlteracao & vbNewLine &
                    "Marca Anterior : " & strValorAnterior & vbNewLine &
                    "Nova Marca     : " & strValorPosterior
            End Select


            ' The comment is stored as an Alterado comment stamped with the current time. The same
            ' key is then passed to AtualizarVinculos for the Pedido attachment type, so both
            ' calls refer to the same item.
            objAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Alterado, strCriteria, strComment, Now, usuario, intEmpresa)
            objAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Pedido, strCriteria, intEmpresa)

            ' Failures are rethrown instead of returned, so callers see either True or an
            ' exception and never False.
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Enum EnAprovacoesIntensPedido
        Aprovado = 2
    End Enum

    Public Enum EnPedidoPreco
        Aprovado = 0
        NaoAprovado = 1
    End Enum

    ''' <summary>
    ''' intOperacao 1 inserts an approval, 0 deletes approvals, 2 sets Confirmado on a material temp
    ''' item and 3 sets it on a service temp item. Any other code does nothing.
    ''' </summary>
    Private Sub GravarAprovacaoItemPedido(ByVal lngEmpObra As Integer, ByVal lngNumPedido As Integer, ByVal strObra As String, ByVal strInsumoServico As String, ByVal strUsuarioAprov As String, ByVal intOperacao As Integer, Optional ByVal intConfirmado As Integer = 0, Optional IntItemPed As Integer = 0, Optional ByVal dtAprovacaoItem As Date = Nothing, Optional ByVal strCodDepartamento As String = "", Optional ByVal strCodCargo As String = "", Optional ByVal lngNumJustAprov As Integer = 0)

        Dim strCriteria As String
        Dim objPedidos As New Comp.GerPedidos
        Dim rowAprovacaoPedServInfo As Repositorio.AprovacaoPedServInfo
        Dim objEntity As New SqlClientEntity
        Try
            Select Case intOperacao
                Case 1 'Inserir
                    rowAprovacaoPedServInfo = New Repositorio.AprovacaoPedServInfo
                    ' The approval date defaults to now. An omitted dtAprovacaoItem is Nothing,
                    ' which equals Date.MinValue, so only a supplied date replaces it.
                    rowAprovacaoPedServInfo.DataAprov_ApPedS = Now
                    If dtAprovacaoItem <> Date.MinValue Then
                        rowAprovacaoPedServInfo.DataAprov_ApPedS = dtAprovacaoItem
                    End If
                    ' CShort raises an overflow for company codes outside the Short range, so the
                    ' row is never inserted.
                    rowAprovacaoPedServInfo.Empresa_ApPedS = CShort(lngEmpObra)
                    rowAprovacaoPedServInfo.NumPedido_ApPedS = lngNumPedido
                    rowAprovacaoPedServInfo.Obra_ApPedS = strObra
                    rowAprovacaoPedServInfo.Serv_ApPedS = strInsumoServico
                    rowAprovacaoPedServInfo.UsrAprov_ApPedS = strUsuarioAprov
                    ' Department, cargo and justification number are set only when supplied, so an
                    ' empty string or zero leaves the row's own default.
                    If strCodDepartamento <> "" Then
                        rowAprovacaoPedServInfo.CodDep_ApPedS = strCodDepartamento
                    End If
                    If strCodCargo <> "" Then
                        rowAprovacaoPedServInfo.CodCargo_ApPedS = strCodCargo
                    End If
                    If lngNumJustAprov > 0 Then
                        rowAprovacaoPedServInfo.NumJusAprov_ApPedS = lngNumJustAprov
                    End If
                    objPedidos.InserirAprovacaoPedServico(rowAprovacaoPedServInfo)
                Case 0 'Excluir
                    ' The delete matches company, obra, order and service, and single quotes in
                    ' text values are doubled before they are placed in the SQL.
                    strCriteria = " Delete AprovacaoPedServ "
                    strCriteria = strCriteria & " Where  Empresa_ApPedS   =  " & lngEmpObra
                    strCriteria = strCriteria & "   and  Obra_ApPedS      = '" & Replace(strObra, "'", "''") & "'"
                    strCriteria = strCriteria & "   and  NumPedido_ApPedS =  " & lngNumPedido
                    strCriteria = strCriteria & "   and  Serv_ApPedS      = '" & Replace(strInsumoServico, "'", "''") & "'"
                    ' When no approving user is given, the delete removes every user's approval
                    ' for that order service.
                    If strUsuarioAprov <> "" Then
                        strCriteria = strCriteria & "   and  UsrAprov_ApPedS      = '" & Replace(strUsuarioAprov, "'", "''") & "'"
                    End If
                    objEntity.ExecuteSql(strCriteria)
                ' This is the only operation that uses IntItemPed, which defaults to 0 when
                ' omitted.
                Case 2 'Atualizar Confirmado ItensCot_temp
                    strCriteria = " UPDATE ItensCot_temp " &
                    " SET    Confirmado_temp =  " & (intConfirmado) &
                    " Where  Empresa_temp    =  " & (lngEmpObra) & _
                    "   and  Obra_temp       = '" & Replace(strObra, "'", "''") & "'" & _
                    "   and  Insumo_temp     = '" & Replace(strInsumoServico, "'", "''") & "'" & _
                    "   and  NumPedido_temp  =  " & lngNumPedido & _
                    "   and  ItemPed_Temp    =  " & IntItemPed
                    objEntity.ExecuteSql(strCriteria)
                ' Service temp rows are keyed without an item number, so the update affects every
                ' row that matches the order and service.
                Case 3 'Atualizar Confirmado ItensCotServ_temp
                    strCriteria = " UPDATE ItensCotServ_temp " &
                            " SET    Confirmado_ServTemp =  " & (intConfirmado) &
                            " Where  Empresa_ServTemp    =  " & (lngEmpObra) & _
                            "   and  Obra_ServTemp       = '" & Replace(strObra, "'", "''") & "'" & _
                            "   and  NumPedido_ServTemp  = '" & lngNumPedido & "'" & _
                            "   and  Serv_ServTemp       = '" & Replace(strInsumoServico, "'", "''") & "'"
                    objEntity.ExecuteSql(strCriteria)
            End Select
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <returns>Monta o SQL para buscar os serviços que não estão em cotação</returns>
    Private Function MontarConsultaServicosNaoEstaoEmCotacao(ByVal empresa As Short, ByVal obra As String) As String
        Try
            Dim strSQL As String
            ' The query selects service temp items that have no quotation, are not marked Cotada
            ' 2, are not excluded and are not confirmed, filtered by company. The Short company
            ' code goes into the text as a number.
            strSQL = String.Format("SELECT Empresa_ServTemp, Obra_ServTemp,NumPedido_ServTemp , Serv_ServTemp  
                        FROM ItensCotServ_temp  
                            LEFT JOIN Pedidos  
                                    ON  ItensCotServ_temp.Empresa_Servtemp = Pedidos.Empresa_ped  
                                    AND ItensCotServ_temp.Obra_Servtemp = Pedidos.Obra_ped  
                                    AND ItensCotServ_temp.NumPedido_Servtemp = Pedidos.Cod_ped  
                        WHERE Cotacao_Servtemp Is Null  
                            AND Cotada_Servtemp <> 2  
                            AND Excluido_ServTemp = 0  
                            AND Confirmado_ServTemp = 0  
                            AND ItensCotServ_temp.Empresa_Servtemp =  {0}", empresa)
            ' An empty obra leaves the query covering every obra of the company.
            If obra <> "" Then
                strSQL += String.Format(" AND ItensCotServ_temp.Obra_Servtemp = '{0}'", Replace(obra, "'", "''"))
            End If
            Return strSQL
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <returns>Monta o SQL que busca os insumos que não estão em cotação</returns>
    Private Function MontarConsultaInsumosNaoEstaoEmCotacao(ByVal empresa As Short, ByVal obra As String, extrapolado As Boolean) As String
        Try
            Dim strSQL As String
            ' Material items must have Cotacao_temp 0, a stage other than 6, no exclusion and no
            ' confirmation. ISNULL turns a missing order type into 0, so items with no matching
            ' order pass the type-8 filter.
            strSQL = String.Format("SELECT Empresa_temp, Obra_temp, Insumo_temp, NumPedido_temp, ItemPed_Temp, Tipo_Ped, PercExtrapolado_temp  
                      FROM ItensCot_temp  
                           LEFT JOIN Pedidos  
                                ON  ItensCot_temp.Empresa_temp   = Pedidos.Empresa_ped  
                                AND ItensCot_temp.Obra_temp      = Pedidos.Obra_ped  
                                AND ItensCot_temp.NumPedido_temp = Pedidos.Cod_ped  
                     WHERE Cotacao_temp = 0  
                           AND Estagio_temp <> 6  
                           AND Excluido_temp = 0  
                           AND Cotada_temp <> 2  
                           AND Confirmado_temp = 0  
                           AND ISNULL(Pedidos.Tipo_ped,0) <> 8
                           AND ItensCot_temp.Empresa_temp = {0}", empresa)
            ' With an obra given, the obra filter is the only addition before the extrapolation
            ' block, and the approver checks below are skipped.
            If obra <> "" Then
                strSQL += String.Format(" AND ItensCot_temp.Obra_temp = '{0}'", Replace(obra, "'", "''"))
            Else
                ' Without an obra and outside extrapolated mode, the query drops items whose obra
                ' has a type-1 company approval structure above zero, or any ObraAprovacoes row
                ' with NumAprovItemReqCompra_oa of zero or more.
                If extrapolado = False Then
                    strSQL += "   AND NOT EXISTS(" _
                              & "SELECT NULL FROM AprovEmpresa AS ap2 " _ 'busca aprovadores da empresa
                              & "WHERE ap2.Empresa_ApEmp = ItensCot_temp.Empresa_temp " _
                              & " And ap2.Obra_ApEmp = ItensCot_temp.Obra_temp" _
                              & " And ap2.Tipo_ApEmp = 1 AND NumEstruturaAprovacao_ApEmp > 0" _
                              & " )   AND NOT EXISTS" _
                              & "(SELECT NULL FROM ObraAprovacoes As oa " _
                              & "WHERE oa.Empresa_oa = ItensCot_temp.Empresa_temp " _
                              & "And oa.Obra_oa = ItensCot_temp.Obra_temp " _
                              & "And NumAprovItemReqCompra_oa >= 0" _
                              & ")" 'busca aprovadores da obra
                End If
            End If
            ' In normal mode, an item with a positive extrapolated percentage is dropped when its
            ' obra has extrapolated approvers, or when the company setting
            ' WAprovacaoPedidoExtrapolado is above zero. Items with zero or null percentage are
            ' never dropped by this block.
            If extrapolado = False Then
                strSQL += "   AND NOT EXISTS " _
                                      & "(SELECT NULL FROM ObraAprovacoes " _
                                      & "WHERE Empresa_oa = ItensCot_temp.Empresa_temp " _
                                      & "AND Obra_oa = ItensCot_temp.Obra_temp " _
                                      & " AND NumAprovItemExtrapolado_oa > 0" _
                                      & " AND ISNULL(PercExtrapolado_temp, 0) > 0) " _
                                      & "   AND NOT EXISTS" _
                                      & " (SELECT NULL FROM ConfigEmpresas " _
                                      & "WHERE CodEmp_cfg = ItensCot_temp.Empresa_temp " _
                                      & "AND Configuracao_cfg = 'WAprovacaoPedidoExtrapolado' " _
                                      & "AND Valor_cfg > 0 " _
                                      & "AND ISNULL(PercExtrapolado_temp,0) > 0) " 'o Where esta parte do processo que verifica as aprovacoes de extrapolado  
            Else
                ' In extrapolated mode, only items with a positive extrapolated percentage remain,
                ' with null counted as 0.
                strSQL += "   AND ISNULL(PercExtrapolado_temp,0) > 0 "
                ' For a given obra, the obra itself must have extrapolated approvers, so
                ' obra-level approval decides.
                If obra <> "" Then
                    strSQL += "   AND EXISTS " _
                                         & "(SELECT NULL FROM ObraAprovacoes " _
                                         & "WHERE Empresa_oa = ItensCot_temp.Empresa_temp " _
                                         & "AND Obra_oa = ItensCot_temp.Obra_temp " _
                                         & " AND NumAprovItemExtrapolado_oa > 0) "
                Else
                    ' Without an obra, the company setting must be enabled and the item's obra
                    ' must have no extrapolated approvers of its own. Obras with their own
                    ' approvers are therefore left out of the company-level list.
                    strSQL += "   AND EXISTS" _
            & " (SELECT NULL FROM ConfigEmpresas " _
            & "WHERE CodEmp_cfg = ItensCot_temp.Empresa_temp " _
            & "AND Configuracao_cfg = 'WAprovacaoPedidoExtrapolado' " _
            & "AND Valor_cfg > 0) " _
                                     & "   AND NOT EXISTS " _
                                         & "(SELECT NULL FROM ObraAprovacoes " _
                                         & "WHERE Empresa_oa = ItensCot_temp.Empresa_temp " _
                                         & "AND Obra_oa = ItensCot_temp.Obra_temp " _
                                         & "AND NumAprovItemExtrapolado_oa > 0) "
                End If
            End If
            ' The string is returned unexecuted, and every clause added above is joined with AND
            ' onto the base WHERE.
            Return strSQL
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
