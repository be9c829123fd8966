' Works out which approval applies to a company and a project (obra) for requisitions, purchase
' orders, over-limit items and other department types. The lookups read project-level data (the
' ObraAprovacoes row or ConsultarAprovacaoObra) before company-level approval records or company
' configuration keys read through GerConfiguracoesUAU. When the caller sets the over-limit flag,
' the over-limit settings are checked before the regular ones. Results are either an AprovEmpresa
' record or an approval number, with -1, 0 or "0" as the fallback.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Aprovacao.Classes


Partial Public Class GerAprovacao
    Inherits DtoAprovacao

#Region "Requisicao de compras"

    ''' <summary>
    ''' Returns the approval record that governs a requisition, or a freshly created AprovEmpresa
    ''' when an approval number is already stored on the project or in the over-limit configuration.
    ''' When origemRequisicaoCompra equals FaturamentoDireto, every department lookup and column
    ''' switches from requisition to direct billing.
    ''' </summary>
    Public Function ConsultarAprovacaoEmpresaObraRequisicao(ByVal empresa As Integer, ByVal obra As String, ByVal verificaConfExtrapolado As Boolean,
                                                           ByVal tipoAprovacao As EnTipoAprovacao, origemRequisicaoCompra As EnTipoAprovacao) As AprovEmpresa
        Dim cadAprovEmpresa As New AprovEmpresa

        Dim op As New GerConfiguracoesUAU
        Dim confEmpr As New ConfigEmpresas
        Dim objObraAprov As New ObraAprovacoes


        Try

            If verificaConfExtrapolado Then
                ' Consulto para ver se tem aprovacao na Obra caso o Pedido tenha sido extrapolado
                cadAprovEmpresa = ConsultarAprovacaoObra(empresa, obra, EnTipoAprovacaoDepto.PedidoExtrapolado)

                ' The project record comes first, and the company record for over-limit orders is
                ' read only when the project has none.
                If cadAprovEmpresa.RowCount = 0 Then
                    cadAprovEmpresa = ConsultarEmpresaAprovacao(empresa, EnTipoAprovacaoDepto.PedidoExtrapolado)
                End If
                ' Se na Obra ou na empresa tiver aprovacao preenchida, retorna o cadastro
                If cadAprovEmpresa.RowCount > 0 Then
                    Return cadAprovEmpresa
                End If

                ' Verifica Item Extrapolado, se já foi aprovado no pedido, nao precisa de aprovar o item
                objObraAprov = objObraAprov.ConsultarObraAprovacoesPorChave(empresa, obra)
                ' This is reached only when neither the project nor the company has an over-limit
                ' record. A positive over-limit number on the project row ends the lookup with a
                ' fresh AprovEmpresa instead of going on to the requisition checks.
                If objObraAprov.RowCount > 0 AndAlso
                    Dbl(objObraAprov.NumAprovItemExtrapolado_oa) > 0 Then
                    Return New AprovEmpresa
                End If

                ' The key is read with 0 as the second argument, and a value that Dbl turns into
                ' more than 0 also stops the search. For example, Valor_cfg "4" returns a fresh
                ' AprovEmpresa, while "0" continues to the requisition lookup.
                confEmpr = op.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoPedidoExtrapolado")

                If confEmpr.RowCount > 0 AndAlso
                     Dbl(confEmpr.Valor_cfg) > 0 Then
                    Return New AprovEmpresa
                End If
            End If

            ':::Consultar Obra;
            ' Se tiver na empresa, retorne o número
            ' Se não tiver obra, empresa retorne vazio
            cadAprovEmpresa = ConsultarAprovacaoObra(empresa, obra, IIf(origemRequisicaoCompra = EnTipoAprovacao.FaturamentoDireto, EnTipoAprovacaoDepto.FaturamentoDireto, EnTipoAprovacaoDepto.RequisicaoCompra))
            ' When the project has no approval record of the chosen type, the stored number column
            ' is checked before the company-level record.
            If cadAprovEmpresa.RowCount = 0 Then

                ' Verifica Item Requisição de Compra,
                'Caso tenha na requisição de compra, o item extrapolado ja foi aprovado e no cadastro item o numero aprovacao é o mesmo do pedido, passa direto
                objObraAprov = objObraAprov.ConsultarObraAprovacoesPorChave(empresa, obra)
                ' The column is concatenated with "" so that a null value compares as an empty
                ' string. Any non-empty value, even "0", returns a fresh AprovEmpresa.
                If objObraAprov.RowCount > 0 AndAlso
                    IIf(origemRequisicaoCompra <> EnTipoAprovacao.FaturamentoDireto, objObraAprov.GetColumn("NumAprovItemReqCompra_oa") & "", objObraAprov.GetColumn("NumAprovFaturamentoDireto_oa") & "") <> "" Then
                    Return New AprovEmpresa
                End If
                ' This reads the company-level record of the same type, passing "" as the third
                ' argument, and the result is returned as found, whether or not it has rows.
                cadAprovEmpresa = ConsultarAprovacaoEmpresa(empresa, IIf(origemRequisicaoCompra = EnTipoAprovacao.FaturamentoDireto, EnTipoAprovacaoDepto.FaturamentoDireto, EnTipoAprovacaoDepto.RequisicaoCompra), "")
            End If

            Return cadAprovEmpresa
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Aprovação Pedido de Compras"

    ''' <summary>
    ''' Returns the order approval number, trying the project's over-limit number, then
    ''' WAprovacaoPedidoExtrapolado, then the project's NumAprovItemPedido_oa, then WstrConfirmaCot,
    ''' and -1 when none holds a value. For example, with the flag set, a project row with
    ''' NumAprovItemExtrapolado_oa 0 and a config value of "5" returns 5.
    ''' </summary>
    Public Function ConsultarNumeroDeAprovacaoPedidoCadEmpresaObra(ByVal empresa As Integer, ByVal obra As String, ByVal verificaConfExtrapolado As Boolean) As Integer
        Dim aprovEmpr As New AprovEmpresa
        Dim op As New GerConfiguracoesUAU
        Dim confEmpr As New ConfigEmpresas
        Dim objObraAprov As New ObraAprovacoes
        Dim infoObraAprov As New ObraAprovacoesInfo

        Try
            ' The project row is loaded once and reused by both the over-limit branch and the
            ' order column check.
            objObraAprov = objObraAprov.ConsultarObraAprovacoesPorChave(empresa, obra)
            If verificaConfExtrapolado = True Then
                If objObraAprov.RowCount > 0 AndAlso
                    objObraAprov.NumAprovItemExtrapolado_oa > 0 Then
                    Return objObraAprov.NumAprovItemExtrapolado_oa
                End If
                confEmpr = op.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoPedidoExtrapolado")
                If confEmpr.RowCount > 0 AndAlso
                     Dbl(confEmpr.Valor_cfg) > 0 Then
                    Return CInt(confEmpr.Valor_cfg)
                End If
            End If

            ' Unlike the over-limit check, which needs a value above 0, this accepts any non-null
            ' value, so a stored 0 is returned as 0.
            If objObraAprov.RowCount > 0 Then
                infoObraAprov = objObraAprov.GetInfoData
                If (Not infoObraAprov.IsColumnNull("NumAprovItemPedido_oa")) Then
                    Return infoObraAprov.NumAprovItemPedido_oa
                End If
            End If

            confEmpr = op.ConsultarConfigEmpresaPorChave(empresa, 0, "WstrConfirmaCot")
            If confEmpr.RowCount > 0 Then
                ' Valor_cfg is a string that is converted to Integer on return, and an empty value
                ' gives -1 just like a missing key.
                If confEmpr.Valor_cfg <> "" Then
                    Return confEmpr.Valor_cfg
                Else
                    Return -1
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses the same over-limit checks as the order lookup but returns a string. For a missing key
    ''' the fallback is "0", while an existing key's value is returned even when it is empty.
    ''' </summary>
    Public Function ConsultarNumeroDeAprovacaoReqCompraCadEmpresaObra(ByVal empresa As Integer, ByVal obra As String,
                                                                      ByVal verificaConfExtrapolado As Boolean, Optional ByVal pedido As Integer = 0) As String
        Dim aprovEmpr As New AprovEmpresa
        Dim op As New GerConfiguracoesUAU
        Dim confEmpr As New ConfigEmpresas
        Dim objObraAprov As New ObraAprovacoes
        Dim infoObraAprov As New ObraAprovacoesInfo
        Dim objRequisicaoCompra As New GerRequisicaoCompra
        Dim origemPedido As Integer
        Dim objIRC As _RequisicaoCompra

        Try
            objObraAprov = objObraAprov.ConsultarObraAprovacoesPorChave(empresa, obra)
            If verificaConfExtrapolado = True Then
                If objObraAprov.RowCount > 0 AndAlso
                   objObraAprov.NumAprovItemExtrapolado_oa > 0 Then
                    Return objObraAprov.NumAprovItemExtrapolado_oa
                End If
                confEmpr = op.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoPedidoExtrapolado")
                If confEmpr.RowCount > 0 AndAlso
                     Dbl(confEmpr.Valor_cfg) > 0 Then
                    Return confEmpr.Valor_cfg
                End If
            End If

            ' Se Pedido != 0 verifica a Origem_ReqComp, -> caso seja Faturamento Direto: pegar o NumAprovFaturamentoDireto_oa, 
            ' Caso não seja faturamento Direto ou Pedido = 0, Pegar o NumAprovItemReqCompra_oa

            If pedido > 0 Then
                ' Only a positive pedido is looked up. With pedido 0, origemPedido stays 0 and the
                ' requisition branch is taken.
                objIRC = objRequisicaoCompra.ConsultarRequisicaoPorChave(empresa, pedido, obra)
                origemPedido = objIRC.Origem_ReqComp
            End If

            ' Origins below 3 use the requisition column and key, while 3 or more use direct
            ' billing. For example, pedido 12 with Origem_ReqComp 3 reads
            ' NumAprovFaturamentoDireto_oa and then WAprovacaoFaturamentoDireto.
            If pedido = 0 Or origemPedido < 3 Then
                If objObraAprov.RowCount > 0 Then
                    infoObraAprov = objObraAprov.GetInfoData
                    If (Not infoObraAprov.IsColumnNull("NumAprovItemReqCompra_oa")) Then
                        Return infoObraAprov.NumAprovItemReqCompra_oa
                    End If
                End If

                confEmpr = op.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoRequisicaoCompra")

                If confEmpr.RowCount > 0 Then
                    Return confEmpr.Valor_cfg
                Else
                    Return "0"
                End If
            Else
                If objObraAprov.RowCount > 0 Then
                    infoObraAprov = objObraAprov.GetInfoData
                    If (Not infoObraAprov.IsColumnNull("NumAprovFaturamentoDireto_oa")) Then
                        Return infoObraAprov.NumAprovFaturamentoDireto_oa
                    End If
                End If
                confEmpr = op.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoFaturamentoDireto")
                If confEmpr.RowCount > 0 Then
                    Return confEmpr.Valor_cfg
                Else
                    Return "0"
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns only the over-limit number. A positive project value wins; otherwise the
    ''' WAprovacaoPedidoExtrapolado value is converted through Dbl and CInt, and 0 is returned when
    ''' the key is absent.
    ''' </summary>
    Public Function ConsultarNumeroDeAprovacaoItemExtrapoladoCadEmpresaObra(ByVal empresa As Integer, ByVal obra As String) As Integer
        Dim op As New GerConfiguracoesUAU
        Dim confEmpr As New ConfigEmpresas
        Dim objObraAprov As New ObraAprovacoes

        Try
            objObraAprov = objObraAprov.ConsultarObraAprovacoesPorChave(empresa, obra)
            If objObraAprov.RowCount > 0 AndAlso
                objObraAprov.NumAprovItemExtrapolado_oa > 0 Then
                Return objObraAprov.NumAprovItemExtrapolado_oa
            End If
            confEmpr = op.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoPedidoExtrapolado")
            If confEmpr.RowCount > 0 Then
                Return CInt(Dbl(confEmpr.Valor_cfg))
            End If
            Return 0
        Catch ex As Exception
            Throw
        End Try

    End Function



    ''' <summary>
    ''' Returns the approval number found by value range for the department type, or 0 when there is
    ''' no range structure or the project already holds a number for this type.
    ''' </summary>
    Public Function ConsultarNumeroDeAprovacaoPorFaixa(ByVal empresa As Integer, ByVal obra As String, ByVal valor As Double, ByVal tipo As EnTipoAprovacaoDepto) As Integer

        Dim cadAprovEmpresa As New AprovEmpresa

        Dim op As New GerConfiguracoesUAU
        Dim confEmpr As New ConfigEmpresas
        Dim objObraAprov As New ObraAprovacoes
        Dim NumeroAprovCaso2 As Integer = 0

        Dim estruturaAprovEmpresa As New EstruturaAprovEmpresa

        Try
            cadAprovEmpresa = ConsultarAprovacaoObra(empresa, obra, tipo)
            If cadAprovEmpresa.RowCount = 0 Then 'caso não tenha na obra
                ' For EmissaoPagamentos the project number column is not consulted, and the lookup
                ' goes straight to the company record.
                If tipo <> EnTipoAprovacaoDepto.EmissaoPagamentos Then
                    objObraAprov = objObraAprov.ConsultarObraAprovacoesPorChave(empresa, obra)
                    ' The column is the one named by retornaColunaNumAprovObra(tipo). A positive
                    ' number there returns 0, so no range lookup happens.
                    If objObraAprov.RowCount > 0 AndAlso
                        Dbl(objObraAprov.GetColumn(estruturaAprovEmpresa.retornaColunaNumAprovObra(tipo))) > 0 Then
                        Return 0
                    End If
                End If
                cadAprovEmpresa = ConsultarAprovacaoEmpresa(empresa, tipo, "")

            End If

            'Caso tenha numero de aprovacao, buscar a faixa valor, para encontrar o numero de aprovacao
            If cadAprovEmpresa.RowCount > 0 AndAlso
                cadAprovEmpresa.NumEstruturaAprovacao_ApEmp > 0 Then
                ' A value of 0 is searched as 0.01, so it is matched against the range that holds
                ' 0.01. For example, valor 0 with structure 7 calls the range lookup with (7,
                ' 0.01).
                If (valor = 0) Then
                    valor = 0.01
                End If
                NumeroAprovCaso2 = ConsultarNumeroDeAprovacaoFaixaValorPorEstrutura(cadAprovEmpresa.NumEstruturaAprovacao_ApEmp, valor)
            End If
            ' This stays 0 when no record was found or when NumEstruturaAprovacao_ApEmp is 0 or
            ' below.
            Return NumeroAprovCaso2

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Requisições e Reservas"
    ''' <summary>
    ''' Looks up the number for requisitions and reservations: first the project column for tipo,
    ''' then the company key named by confEmpresa, with -1 when neither has a value.
    ''' </summary>
    Public Function BuscarNumeroAprovacaoCadEmpresaObra(ByVal empresa As Integer, ByVal obra As String, ByVal confEmpresa As String, ByVal tipo As EnTipoAprovacaoDepto) As Integer
        Dim op As New GerConfiguracoesUAU
        Dim confEmpr As New ConfigEmpresas
        Dim objObraAprov As New ObraAprovacoes
        Dim infoObraAprov As New ObraAprovacoesInfo
        Dim estruturaAprovEmpresa As New EstruturaAprovEmpresa

        Try

            If tipo <> EnTipoAprovacaoDepto.EmissaoPagamentos Then

                objObraAprov = objObraAprov.ConsultarObraAprovacoesPorChave(empresa, obra)
                If objObraAprov.RowCount > 0 Then
                    infoObraAprov = objObraAprov.GetInfoData
                    ' Any non-null value is returned after conversion through Dbl and CInt,
                    ' including 0. EmissaoPagamentos skips this step.
                    If (Not infoObraAprov.IsColumnNull(estruturaAprovEmpresa.retornaColunaNumAprovObra(tipo))) Then
                        Return CInt(Dbl(infoObraAprov.GetValueColumn(estruturaAprovEmpresa.retornaColunaNumAprovObra(tipo))))
                    End If
                End If

            End If

            ' The caller supplies the key name. An empty or missing value gives -1; otherwise the
            ' string is converted to Integer on return.
            confEmpr = op.ConsultarConfigEmpresaPorChave(empresa, 0, confEmpresa)
            If confEmpr.RowCount > 0 Then
                If confEmpr.Valor_cfg <> "" Then
                    Return confEmpr.Valor_cfg
                Else
                    Return -1
                End If
            Else
                Return -1
            End If

        Catch ex As Exception
            Throw ex

        End Try
    End Function

#End Region

End Class
