' Pushes a group of works' approval settings down to each work (obra) in that group. The public
' entry point reads the group's configuration record. When approvals are switched off, it only
' copies the partial-change flag to every work. Otherwise it loads or creates each work's approval
' record, copies every approval count that differs from the group's, and discards approvals still
' in progress for each changed count so they restart under the new rule.
' ValidarSeAlterouConfiguracao decides what counts as a change, ExcluirConfirmacaoItem rebuilds
' the confirmations of order items, and every error is rethrown unchanged to the caller.
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Diagnostics.CodeAnalysis

Partial Public Class GerParametrizacoesGrupo

#Region "Controle de Aprovações do Grupo de Obras"

    ''' <summary>
    ''' Applies the group configuration to every work whose CodGrupo_obr matches CodGrpObra_caeo.
    ''' Any exception raised by a repository or manager call propagates, and the loop does not roll
    ''' back works already saved, so a failure midway leaves earlier works updated and later ones
    ''' untouched.
    ''' </summary>
    Public Function AtualizarConfiguracoesAprovacoesDaObra(configAprovacaoGruposDeObraInfo As ConfigAprovacaoGruposDeObraInfo, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim obras As New Repositorio.Obras
        Dim obrasList As List(Of ObrasInfo)
        Dim obraAprovacoesInfo As ObraAprovacoesInfo
        Dim obraAprovacoes As ObraAprovacoes
        Dim valor As String
        Dim gerAprovacao As New GerAprovacao
        Dim gerObras As New Comp.GerObras

        Try
            valor = configAprovacaoGruposDeObraInfo.GetValueColumn("UtilizarAprovacoes_caeo")

            ' A missing or zero UtilizarAprovacoes_caeo takes the short path. The per-work
            ' approval counts and the pending approvals are then left as they are, and only the
            ' partial-change flag is propagated.
            If valor Is Nothing OrElse CDbl(valor) = 0 Then
                AtualizarObrasConfig(configAprovacaoGruposDeObraInfo, usuario)

                resultado.Sucesso = True

                Return resultado
            End If

            ' The group code is embedded in the SQL text with single quotes doubled, so a code
            ' such as A'B becomes 'A''B' and stays one literal. AtualizarObrasConfig builds the
            ' same query, so a change to the group filter must be made in both places.
            obras.loadDefaultView(String.Format("SELECT * FROM obras WHERE CodGrupo_obr = '{0}'", Replace(CStr(configAprovacaoGruposDeObraInfo.CodGrpObra_caeo), "'", "''")))
            obrasList = obras.GetToList(Of ObrasInfo)()

            For Each obrasInfo As ObrasInfo In obrasList
                obraAprovacoesInfo = New ObraAprovacoesInfo
                obraAprovacoes = New ObraAprovacoes
                obraAprovacoes = obraAprovacoes.ConsultarObraAprovacoesPorChave(obrasInfo.Empresa_obr, obrasInfo.Cod_obr)

                ' A work with no approval row yet gets a blank record keyed only by empresa and
                ' obra, so the save below has its key. Every count on such a record starts empty,
                ' so any non-empty group value counts as a change and is copied.
                If obraAprovacoes.RowCount() <> 0 Then
                    obraAprovacoesInfo = obraAprovacoes.GetInfoData()
                Else
                    obraAprovacoesInfo.Empresa_oa = obrasInfo.Empresa_obr
                    obraAprovacoesInfo.Obra_oa = obrasInfo.Cod_obr
                End If
                ' 1-UAU_Pedidos - colunaGravar.NumAprovacaoItensPedido_caeo
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoItensPedido_caeo")
                ' Every approval type follows the same pattern. The work's current column is
                ' compared with the group value. On a change, the value is copied, or the column
                ' is set null when the group has none, and the work's pending items of that type
                ' are then cleared. Types whose value is unchanged keep their pending approvals.
                If ValidarSeAlterouConfiguracao(obraAprovacoesInfo.GetValueColumn("NumAprovItemPedido_oa"), valor) Then
                    If Not valor Is Nothing Then
                        obraAprovacoesInfo.NumAprovItemPedido_oa = valor
                    Else
                        obraAprovacoesInfo.SetColumnNull("NumAprovItemPedido_oa")
                    End If

                    ' Passes the new regular count, which is Nothing when the group cleared it,
                    ' with extrapolado False. The order items are therefore rebuilt using the
                    ' regular count only.
                    ExcluirConfirmacaoItem(obrasInfo.Empresa_obr, obrasInfo.Cod_obr, valor, Nothing, False, usuario)
                End If

                'Aprovações feitas pela tela de Aprovação de Contrato.
                ' 2-UAU_Contratos SendMessage cboNumAprov_Lost, CB_GETCURSEL, 0, signed32
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoContrato_caeo")
                If ValidarSeAlterouConfiguracao(obraAprovacoesInfo.GetValueColumn("NumAprovContrato_oa"), valor) Then
                    If Not valor Is Nothing Then
                        obraAprovacoesInfo.NumAprovContrato_oa = valor
                    Else
                        obraAprovacoesInfo.SetColumnNull("NumAprovContrato_oa")
                    End If

                    ' Only approvals not yet concluded are removed, so the contract approvals
                    ' restart under the new number while finished ones stay.
                    gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.Contrato, obrasInfo.Empresa_obr, obrasInfo.Cod_obr)
                End If

                ' 3-UAU_Suprimentos - solicitação de Reajuste
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoMedicao_caeo")
                If ValidarSeAlterouConfiguracao(obraAprovacoesInfo.GetValueColumn("NumAprovMedicao_oa"), valor) Then
                    If Not valor Is Nothing Then
                        obraAprovacoesInfo.NumAprovMedicao_oa = valor
                    Else
                        obraAprovacoesInfo.SetColumnNull("NumAprovMedicao_oa")
                    End If

                    gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.Medicao, obrasInfo.Empresa_obr, obrasInfo.Cod_obr)
                End If

                ' 4-UAU_Contratos SendMessage cboNumAprov_SolPagto, CB_GETCURSEL, 0, signed32 UAU_Contratos SendMessage cboNumAprov_SolPagto, CB_GETCURSEL, 0, signed32
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoSolicitacaoPgto_caeo")
                If ValidarSeAlterouConfiguracao(obraAprovacoesInfo.GetValueColumn("NumAprovSolicitacaoPlan_oa"), valor) Then
                    If Not valor Is Nothing Then
                        obraAprovacoesInfo.NumAprovSolicitacaoPlan_oa = valor
                    Else
                        obraAprovacoesInfo.SetColumnNull("NumAprovSolicitacaoPlan_oa")
                    End If

                    gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.Planejamento, obrasInfo.Empresa_obr, obrasInfo.Cod_obr)
                End If

                ' 1-UAU_Pedidos - colunaGravar.NumAprovacaoItensPedido_caeo
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoItensExtrapolados_caeo")
                If ValidarSeAlterouConfiguracao(obraAprovacoesInfo.GetValueColumn("NumAprovItemExtrapolado_oa"), valor) Then
                    If Not valor Is Nothing Then
                        obraAprovacoesInfo.NumAprovItemExtrapolado_oa = valor
                    Else
                        obraAprovacoesInfo.SetColumnNull("NumAprovItemExtrapolado_oa")
                    End If

                    ' Both the regular and the extrapolated counts come straight from the group
                    ' record, with extrapolado True. This lets items with a positive
                    ' PercExtrapolado use the extrapolated count. Requisition items are reset as
                    ' well, using the group's requisition count.
                    ExcluirConfirmacaoItem(obrasInfo.Empresa_obr, obrasInfo.Cod_obr, configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoItensPedido_caeo"), configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoItensExtrapolados_caeo"), True, usuario)
                    ExcluirConfirmacaoItemReqCompra(obrasInfo.Empresa_obr, obrasInfo.Cod_obr, configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoRequisicao_caeo"), True, configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoItensExtrapolados_caeo"), 0)
                End If

                ' 5-UAU_Suprimentos cboNumAprov_PedidoPreco
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoCotacaoPorObra_caeo")
                If ValidarSeAlterouConfiguracao(obraAprovacoesInfo.GetValueColumn("NumAprovSimulacao_oa"), valor) Then
                    If Not valor Is Nothing Then
                        obraAprovacoesInfo.NumAprovSimulacao_oa = valor
                    Else
                        obraAprovacoesInfo.SetColumnNull("NumAprovSimulacao_oa")
                    End If

                    gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.Simulacao, obrasInfo.Empresa_obr, obrasInfo.Cod_obr)
                End If

                ' 6-UAU_Suprimentos cbo NumAprov_ItemReq
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoRequisicao_caeo")
                If ValidarSeAlterouConfiguracao(obraAprovacoesInfo.GetValueColumn("NumAprovItemReqCompra_oa"), valor) Then
                    If Not valor Is Nothing Then
                        obraAprovacoesInfo.NumAprovItemReqCompra_oa = valor
                    Else
                        obraAprovacoesInfo.SetColumnNull("NumAprovItemReqCompra_oa")
                    End If

                    ' Requisition item confirmations are redone with the group's requisition count
                    ' whenever that count changes.
                    ExcluirConfirmacaoItemReqCompra(obrasInfo.Empresa_obr, obrasInfo.Cod_obr, configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoRequisicao_caeo"), False, "", 1)
                End If

                ' 9-UAU_Suprimentos cbo NumAprov_FatDireto
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoFatDireto_caeo")
                If ValidarSeAlterouConfiguracao(obraAprovacoesInfo.GetValueColumn("NumAprovFaturamentoDireto_oa"), valor) Then
                    If Not valor Is Nothing Then
                        obraAprovacoesInfo.NumAprovFaturamentoDireto_oa = valor
                    Else
                        obraAprovacoesInfo.SetColumnNull("NumAprovFaturamentoDireto_oa")
                    End If

                    ' A change in direct-billing approvals resets both the requisition-side
                    ' confirmations and the direct-billing approvals that are not yet concluded.
                    ExcluirConfirmacaoItemReqCompra(obrasInfo.Empresa_obr, obrasInfo.Cod_obr, configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoFatDireto_caeo"), False, "", 2)

                    gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.FaturamentoDireto, obrasInfo.Empresa_obr, obrasInfo.Cod_obr)
                End If

                ' 3-UAU_Suprimentos NumAprov_FechaCompra
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovFechaCompra_caeo")
                If ValidarSeAlterouConfiguracao(obraAprovacoesInfo.GetValueColumn("NumAprovFechaCompra_oa"), valor) Then
                    If Not valor Is Nothing Then
                        obraAprovacoesInfo.NumAprovFechaCompra_oa = valor
                    Else
                        obraAprovacoesInfo.SetColumnNull("NumAprovFechaCompra_oa")
                    End If

                    gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.FechamentoCompra, obrasInfo.Empresa_obr, obrasInfo.Cod_obr)
                End If

                ' 1-UAU_Almoxarifado NumAprov_MovEstoque 
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("NumAprovacaoFatDireto_caeo")
                If ValidarSeAlterouConfiguracao(obraAprovacoesInfo.GetValueColumn("NumAprovFaturamentoDireto_oa"), valor) Then
                    If Not valor Is Nothing Then
                        obraAprovacoesInfo.NumAprovFaturamentoDireto_oa = valor
                    Else
                        obraAprovacoesInfo.SetColumnNull("NumAprovFaturamentoDireto_oa")
                    End If

                    gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.FaturamentoDireto, obrasInfo.Empresa_obr, obrasInfo.Cod_obr)
                End If

                ' The work's approval record is saved once, after every type has been applied. The
                ' deletions of pending approvals made above have already run by the time of this
                ' save.
                gerObras.AtualizarControleAprovacoesPorObra(obraAprovacoesInfo)

                ' 1-UAU_Pedidos NumAprov_AlterarSemConfir colunaGravarAlteraEsp.AlterarParcialContAprov_caeo
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("AlterarParcialContAprov_caeo")
                ' The group's AlterarParcialContAprov_caeo value is converted with CBool and
                ' applied to each work. This happens on both paths, the one with approvals enabled
                ' and the short path.
                gerObras.AtualizarControleObrasConfig(obrasInfo.Empresa_obr, obrasInfo.Cod_obr, usuario, CBool(valor))

            Next

            ' Success is reported only when Mensagem is blank after trimming. This method never
            ' writes Mensagem itself.
            resultado.Sucesso = resultado.Mensagem.Trim = ""

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs when approvals are disabled for the group. It selects the group's works with the same
    ''' quote-escaped query and applies only the partial-change flag to each one.
    ''' </summary>
    Private Sub AtualizarObrasConfig(configAprovacaoGruposDeObraInfo As ConfigAprovacaoGruposDeObraInfo, usuario As String)
        Dim obras As New Repositorio.Obras
        Dim obrasList As List(Of ObrasInfo)
        Dim valor As String
        Dim gerObras As New Comp.GerObras

        Try
            obras.loadDefaultView(String.Format("SELECT * FROM obras WHERE CodGrupo_obr = '{0}'", Replace(CStr(configAprovacaoGruposDeObraInfo.CodGrpObra_caeo), "'", "''")))
            obrasList = obras.GetToList(Of ObrasInfo)()

            For Each obrasInfo As ObrasInfo In obrasList
                ' 1-UAU_Pedidos NumAprov_AlterarSemConfir colunaGravarAlteraEsp.AlterarParcialContAprov_caeo
                valor = configAprovacaoGruposDeObraInfo.GetValueColumn("AlterarParcialContAprov_caeo")
                gerObras.AtualizarControleObrasConfig(obrasInfo.Empresa_obr, obrasInfo.Cod_obr, usuario, CBool(valor))
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reports whether a work's stored value differs from the group value. Nothing and empty
    ''' strings are treated as the same "no value".
    ''' </summary>
    Private Function ValidarSeAlterouConfiguracao(valorAtual As String, valorInformado As String) As Boolean

        Try
            ' AndAlso binds tighter than OrElse, so the expression reads A OrElse B OrElse (C
            ' AndAlso D). Exactly one side empty gives True. Both sides empty gives False.
            ' Otherwise the result is the string comparison, which treats Nothing as "". Examples:
            ' "2" and "3" give True, "2" and Nothing give True, "" and Nothing give False, "2" and
            ' "2" give False.
            Return (String.IsNullOrEmpty(valorAtual) And Not String.IsNullOrEmpty(valorInformado)) OrElse
                   (Not String.IsNullOrEmpty(valorAtual) And String.IsNullOrEmpty(valorInformado)) OrElse
                   (Not (String.IsNullOrEmpty(valorAtual) And String.IsNullOrEmpty(valorInformado))) _
                   AndAlso (valorAtual <> valorInformado)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds purchase-order item confirmations for one company and work, optionally restricted
    ''' to extrapolated items. Every earlier approval on each affected item is deleted. The number
    ''' of confirmations each item now needs is then resolved, and the item's approval status is
    ''' written from that number. Service items are handled at the end by
    ''' ExcluirConfirmacaoItemServico.
    ''' </summary>
    Private Sub ExcluirConfirmacaoItem(empresa As Short, obra As String,
                                       qtdeConfirmacoes As Byte?,
                                       qtdeConfirmacoesExtrapolado As Byte?,
                                       extrapolado As Boolean,
                                       usuario As String)
        Dim gerUsuarios As New GerUsuarios
        Dim usrLot As UsrLot
        Dim gerCotacao As New GerCotacao
        Dim gerAprovacao As New GerAprovacao
        Dim configEmpresas As New ConfigEmpresas
        Dim depto As String = String.Empty
        Dim cargo As String = String.Empty
        Dim qtdeConfirmacoesDaCompra As Byte
        Dim qtdeConfirmacoesExtrapoladoConfig As Byte
        Dim recordset As Global.UAUADODB.Recordset
        Dim itensCot_temp As New ItensCot_temp
        Dim aprovacaoPedMat As New AprovacaoPedMat
        Dim qtdeConfirmacoesDoItem As Byte?
        Dim qtdeConfirmacoesExtrapolar As Byte?
        Dim obraAprovacoes As New ObraAprovacoes

        Try

            ' With a Byte? parameter, "= 0" yields Nothing when no count was given, and If treats
            ' that as False. The user's latest cargo and department are therefore fetched only for
            ' an explicit zero. That is the case in which an automatic approval is recorded in the
            ' user's name further down.
            If qtdeConfirmacoes = 0 Then
                usrLot = gerUsuarios.ConsultarUltimaLotacaoCadastroUsuario(usuario)

                If usrLot.RowCount <> 0 Then
                    cargo = usrLot.Cargo_ul
                    depto = usrLot.Depto_ul
                End If
            End If

            ' Company-wide defaults: WstrConfirmaCot gives the regular count and
            ' WAprovacaoPedidoExtrapolado gives the extrapolated count. Either one stays 0 when
            ' its key is not configured for the company.
            configEmpresas = gerConfigUau.ConsultarConfigEmpresaPorChave(empresa, 0, "WstrConfirmaCot", 0)
            If configEmpresas.RowCount <> 0 Then
                qtdeConfirmacoesDaCompra = CInt(configEmpresas.Valor_cfg)
            End If

            configEmpresas = gerConfigUau.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoPedidoExtrapolado", 0)
            If configEmpresas.RowCount <> 0 Then
                qtdeConfirmacoesExtrapoladoConfig = CInt(configEmpresas.Valor_cfg)
            End If

            ' The rows come from a stored procedure built by
            ' MontarConsultaInsumosNaoEstaoEmCotacao. Each row carries Empresa_temp, Obra_temp,
            ' NumPedido_temp, ItemPed_temp, Insumo_temp and PercExtrapolado_temp.
            recordset = itensCot_temp.LoadSqlRecordset(MontarConsultaInsumosNaoEstaoEmCotacao(empresa, obra, extrapolado), Nothing, Global.UAUADODB.CommandTypeEnum.adCmdStoredProc)

            While Not recordset.EOF
                ' Every approval recorded for this order item is deleted first, so confirmations
                ' given under the old count do not carry over. When an approval has a nonzero
                ' NumJusAprov_ApPedM, its justification is also removed if no approval is linked
                ' to it any longer.
                aprovacaoPedMat.ConsultarAprovacaoPorPedidoEInsumo(empresa, CStr(recordset.Fields("Obra_temp").Value), CInt(recordset.Fields("ItemPed_temp").Value), CInt(recordset.Fields("NumPedido_temp").Value), CStr(recordset.Fields("Insumo_temp").Value))

                While Not aprovacaoPedMat.DefaultView.EOF
                    gerCotacao.ExcluirAprovacaoPedMat(empresa, CStr(recordset.Fields("Obra_temp").Value), CStr(recordset.Fields("Insumo_temp").Value), CInt(recordset.Fields("NumPedido_temp").Value), CShort(recordset.Fields("ItemPed_temp").Value), aprovacaoPedMat.UsrAprov_ApPedM)

                    If aprovacaoPedMat.NumJusAprov_ApPedM <> 0 Then
                        gerAprovacao.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.PedidoDeCompraMaterial, aprovacaoPedMat.NumJusAprov_ApPedM)
                    End If

                    aprovacaoPedMat.DefaultView.MoveNext()
                End While

                ' The item starts from the count passed in. Example: with qtdeConfirmacoes 2 and a
                ' row whose PercExtrapolado is 0, both fallback blocks leave it at 2. Since 2 is
                ' positive, the item is written with price status Aprovado.
                qtdeConfirmacoesDoItem = qtdeConfirmacoes

                qtdeConfirmacoesExtrapolar = 0

                ' Extrapolated rows are considered only when the caller asked for them. When the
                ' passed extrapolated count is zero or absent, the fallback is the company's
                ' extrapolated default for a named work, or the work's own
                ' NumAprovItemExtrapolado_oa when obra is empty. Example: a company default of 3
                ' with obra "X" makes the item need 3 confirmations.
                If Dbl(recordset.Fields("PercExtrapolado_temp").Value) > 0 And extrapolado Then
                    qtdeConfirmacoesExtrapolar = CByte(Val(qtdeConfirmacoesExtrapolado))

                    If Val(qtdeConfirmacoesExtrapolar) = 0 Then
                        If obra <> "" Then
                            qtdeConfirmacoesExtrapolar = qtdeConfirmacoesExtrapoladoConfig
                        Else
                            qtdeConfirmacoesExtrapolar = obraAprovacoes.ConsultarObraAprovacoesPorTipoAprovacao(empresa, CStr(recordset.Fields("Obra_temp").Value), "NumAprovItemExtrapolado_oa")
                        End If

                        If Val(qtdeConfirmacoesExtrapolar) > 0 Then
                            qtdeConfirmacoesDoItem = qtdeConfirmacoesExtrapolar
                        End If

                    End If
                End If

                ' When no extrapolated count applies, a named work with no count passed takes the
                ' company's WstrConfirmaCot default. With an empty obra, the count is read from
                ' the row's work, using NumAprovItemPedido_oa.
                If Val(qtdeConfirmacoesExtrapolar) = 0 Then
                    If obra <> "" And Not qtdeConfirmacoes.HasValue Then
                        qtdeConfirmacoesExtrapolar = qtdeConfirmacoesDaCompra
                        qtdeConfirmacoesDoItem = qtdeConfirmacoesExtrapolar
                    Else
                        If obra = "" Then
                            qtdeConfirmacoesExtrapolar = obraAprovacoes.ConsultarObraAprovacoesPorTipoAprovacao(empresa, CStr(recordset.Fields("Obra_temp").Value), "NumAprovItemPedido_oa")

                            ' For a Byte? holding a value this test is always true, so whatever
                            ' the work returns, including 0, becomes the item's count.
                            If qtdeConfirmacoesExtrapolar >= 0 Then
                                qtdeConfirmacoesDoItem = qtdeConfirmacoesExtrapolar
                            End If
                        End If
                    End If
                End If

                ' A positive count writes the item with EnPedidoPreco.Aprovado and no further
                ' steps. A zero count writes NaoAprovado, recalculates the delivery date with the
                ' company-config reason text, and inserts an approval for the current user,
                ' stamped with Now and the cargo and department found above.
                If Val(qtdeConfirmacoesDoItem) > 0 Then
                    GravarAprovacaoItemPedido(CInt(recordset.Fields("Empresa_temp").Value), CInt(recordset.Fields("NumPedido_temp").Value), CStr(recordset.Fields("Obra_temp").Value), CStr(recordset.Fields("Insumo_temp").Value), "",
                                        EnAprovacoesIntensPedido.Aprovado, EnPedidoPreco.Aprovado, CInt(recordset.Fields("ItemPed_Temp").Value), Nothing, "", "", 0)
                Else
                    GravarAprovacaoItemPedido(CInt(recordset.Fields("Empresa_temp").Value), CInt(recordset.Fields("NumPedido_temp").Value), CStr(recordset.Fields("Obra_temp").Value), CStr(recordset.Fields("Insumo_temp").Value), "",
                                        EnAprovacoesIntensPedido.Aprovado, EnPedidoPreco.NaoAprovado, CInt(recordset.Fields("ItemPed_Temp").Value), Nothing, "", "", 0)

                    RecalcularDataDeEntregaDoItemPedido(CShort(recordset.Fields("Empresa_temp").Value), CStr(recordset.Fields("Obra_temp").Value), CInt(recordset.Fields("NumPedido_temp").Value), CInt(recordset.Fields("ItemPed_Temp").Value), CStr(recordset.Fields("Insumo_temp").Value), usuario,
                                                            "Cadastro da empresa - 0 (zero) Número de confirmações necessárias para os itens do pedido participarem da cotação")

                    gerCotacao.InserirAprovacaoPedMat(CShort(recordset.Fields("Empresa_temp").Value), CStr(recordset.Fields("Obra_temp").Value), CStr(recordset.Fields("Insumo_temp").Value), CInt(recordset.Fields("NumPedido_temp").Value), CShort(recordset.Fields("ItemPed_temp").Value), usuario, Now, depto, cargo, 0)
                End If

                recordset.MoveNext()
            End While

            ' Service items of the same company and work are reset with the same count, user,
            ' cargo and department.
            ExcluirConfirmacaoItemServico(empresa, obra, qtdeConfirmacoes, cargo, depto, usuario)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
