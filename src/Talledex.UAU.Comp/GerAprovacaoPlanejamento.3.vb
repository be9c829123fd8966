' Handles the items of planning approval requests: wrappers that insert, change or delete one
' item, checks that decide whether an item may be removed, and routines that remove items when a
' quote's cost changes or a month is closed. Each removal routine first logs a public comment,
' then deletes the item, then recomputes the request's cost impact. When a request's item count
' drops to one, the request is set to status 2 instead of losing its last item. Every method
' rethrows whatever it catches, so a ResultadoExecucao returned here always has Sucesso True.
' Comments are keyed by upper-case text built from the request number or the item number.
Imports System.Data
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols



Partial Public Class GerAprovacaoPlanejamento


    ''' <summary>
    ''' Inserts one item through a fresh ItensSolicitacaoAprovacaoPlanejamento object.
    ''' </summary>
    Public Function InserirItensSolicitacaoAprovacaoPlanejamento(ByVal InfoItensSolicitacaoAprovacaoPlanejamento As ItensSolicitacaoAprovacaoPlanejamentoInfo) As ResultadoExecucao
        Dim Retorno As New ResultadoExecucao
        Dim itensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        ' Sucesso starts False, but the Catch rethrows, so a caller gets either Sucesso True or an
        ' exception; never a result with Sucesso False.
        Retorno.Sucesso = False
        Try
            itensSolicAprovPl.Insert(InfoItensSolicitacaoAprovacaoPlanejamento)
            Retorno.Sucesso = True
            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates one item through a fresh data object, with the same success and exception behaviour
    ''' as the insert.
    ''' </summary>
    Public Function AlterarItensSolicitacaoAprovacaoPlanejamento(ByVal InfoItensSolicitacaoAprovacaoPlanejamento As ItensSolicitacaoAprovacaoPlanejamentoInfo) As ResultadoExecucao
        Dim Retorno As New ResultadoExecucao
        Dim itensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        Retorno.Sucesso = False
        Try
            itensSolicAprovPl.Alter(InfoItensSolicitacaoAprovacaoPlanejamento)
            Retorno.Sucesso = True
            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes one item through its own data object; the cascade routines below call it once per
    ''' removed item.
    ''' </summary>
    Public Function ExcluirItensSolicitacaoAprovacaoPlanejamento(ByVal InfoItensSolicitacaoAprovacaoPlanejamento As ItensSolicitacaoAprovacaoPlanejamentoInfo) As ResultadoExecucao
        Dim Retorno As New ResultadoExecucao
        Dim itensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        Retorno.Sucesso = False
        Try
            itensSolicAprovPl.Delete(InfoItensSolicitacaoAprovacaoPlanejamento)
            Retorno.Sucesso = True
            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns False only when the two SI lines share every key field but differ in month, and the
    ''' work's setting for the SI's kind is nonzero; every other case returns True.
    ''' </summary>
    Public Function VerificaExcluirItensSolicitacaoAprovacaoPL(ByVal siAprovada As CompInsInfo, ByVal siPendente As CompInsInfo) As Boolean

        Try
            ' The default result is True, and both Exit Function branches below hand back this
            ' value unchanged.
            VerificaExcluirItensSolicitacaoAprovacaoPL = True

            ' The comparisons are joined with And rather than AndAlso, so all eight are evaluated
            ' even after one fails.
            If siAprovada.Empresa_cins = siPendente.Empresa_cins And siAprovada.Obra_cins = siPendente.Obra_cins And
            siAprovada.Prod_cins = siPendente.Prod_cins And siAprovada.Contrato_cins = siPendente.Contrato_cins And
            siAprovada.Item_cins = siPendente.Item_cins And siAprovada.Comp_cins = siPendente.Comp_cins And
            siAprovada.Ins_cins = siPendente.Ins_cins And
            siAprovada.Mes_cins <> siPendente.Mes_cins Then
                Dim planejamento As New GerPlanejamento
                Dim insumo As InsumosInfo = planejamento.ConsultarTipoSi(siPendente.Empresa_cins, siPendente.Obra_cins, siPendente.Ins_cins)
                Dim obras As New GerObras

                ' A G1G2_ins of 1 selects the work's TipoUtilFis_Obr; any other value selects
                ' TipoUtilFin_Obr. Example: G1G2_ins 1 with TipoUtilFis_Obr 0 gives True, and with
                ' TipoUtilFis_Obr 2 it gives False.
                If insumo.G1G2_ins = 1 Then
                    If obras.ConsultarObraChave(siPendente.Empresa_cins, siPendente.Obra_cins).TipoUtilFis_Obr = 0 Then
                        Exit Function
                    Else
                        VerificaExcluirItensSolicitacaoAprovacaoPL = False
                    End If
                Else
                    If obras.ConsultarObraChave(siPendente.Empresa_cins, siPendente.Obra_cins).TipoUtilFin_Obr = 0 Then
                        Exit Function
                    Else
                        VerificaExcluirItensSolicitacaoAprovacaoPL = False
                    End If
                End If

            End If
            Return VerificaExcluirItensSolicitacaoAprovacaoPL
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Applies the same G1G2_ins and work-setting test as the method above, for a single input,
    ''' without comparing two SI lines or their months.
    ''' </summary>
    Public Function VerificaExcluirItensSolicitacaoAprovacaoPLInsumo(ByVal empresa As Short, ByVal obra As String, ByVal insumoPL As String) As Boolean

        Try
            VerificaExcluirItensSolicitacaoAprovacaoPLInsumo = True

            Dim planejamento As New GerPlanejamento
            Dim insumo As InsumosInfo = planejamento.ConsultarTipoSi(empresa, obra, insumoPL)
            Dim obras As New GerObras

            If insumo.G1G2_ins = 1 Then
                If obras.ConsultarObraChave(empresa, obra).TipoUtilFis_Obr = 0 Then
                    Exit Function
                Else
                    VerificaExcluirItensSolicitacaoAprovacaoPLInsumo = False
                End If
            Else
                If obras.ConsultarObraChave(empresa, obra).TipoUtilFin_Obr = 0 Then
                    Exit Function
                Else
                    VerificaExcluirItensSolicitacaoAprovacaoPLInsumo = False
                End If
            End If
            Return VerificaExcluirItensSolicitacaoAprovacaoPLInsumo
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Cascade for a quote whose cost changed: each pending request tied to the quote loses items
    ''' until one remains, and that last item marks the request with status 2.
    ''' </summary>
    Public Function ExcluirItensSolicitacaoAprovacaoPlanejamentoCotacao(ByVal siAprovada As CompInsInfo, ByVal siPendente As CompInsInfo, ByVal cotacao As Integer, ByVal UsuarioLogado As String) As ResultadoExecucao
        Dim Retorno As New ResultadoExecucao
        Dim itensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        Dim solicAprovPl As New SolicitacaoAprovacaoPlanejamento
        Dim infoSolicAprovPl As New SolicitacaoAprovacaoPlanejamentoInfo
        Dim notCol As Integer
        Dim infoItensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamentoInfo

        Retorno.Sucesso = False

        Try
            ' When the check returns False, nothing is touched and the result still reports
            ' success.
            If VerificaExcluirItensSolicitacaoAprovacaoPL(siAprovada, siPendente) Then

                solicAprovPl = ConsultarSolicitacoesPendentesPorCotacao(siAprovada.Empresa_cins, siAprovada.Obra_cins, cotacao)

                While Not solicAprovPl.DefaultView.EOF
                    ' The request's info is read once, before its items are walked, so the status
                    ' written below is based on this snapshot.
                    infoSolicAprovPl = solicAprovPl.GetInfoData()

                    'Verifica a quantidade de itens da solicitação
                    itensSolicAprovPl = ConsultarItensSolicitacaoPlPorSolicitacao(solicAprovPl.Num_sap)

                    ' The count is taken once per request and decremented by hand. Example: with 3
                    ' items, the first two are deleted (3 to 2 to 1) and the third sets the
                    ' request's status instead of being deleted. With 1 item, nothing is deleted.
                    notCol = itensSolicAprovPl.DefaultView.RecordCount
                    While Not itensSolicAprovPl.DefaultView.EOF

                        If notCol > 1 Then

                            'Item da solicitação de aprovação do planejamento foi removido devido à alteração do custo do pedido.
                            infoItensSolicAprovPl = itensSolicAprovPl.GetInfoData()
                            'Gera comentário de exclusão item da solicitação
                            GerarComentarioExclusaoItemSolicitacaoCotacao(siAprovada.Empresa_cins, siAprovada.Obra_cins, cotacao, UsuarioLogado, infoItensSolicAprovPl)

                            ExcluirItensSolicitacaoAprovacaoPlanejamento(infoItensSolicAprovPl)

                            ' The impact value is recomputed after each deletion, so it always
                            ' follows the items that remain.
                            AtualizarValorImpactoCustoSolicitacaoAprovacao(solicAprovPl.Num_sap)

                            notCol = notCol - 1
                        Else
                            'Status = Rejeitada
                            infoSolicAprovPl.StatusAprovacao_sap = 2
                            AlterarSolicitacaoAprovacaoPlanejamento(infoSolicAprovPl)

                        End If
                        itensSolicAprovPl.MoveNext()
                    End While

                    solicAprovPl.MoveNext()
                End While

            End If

            Retorno.Sucesso = True
            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    'WDTS-962, acertar solicitação de pedido pendente de aprovação
    Public Function ExcluirItensSolicitacaoAprovacaoPlanejamentoFechamentoMes(ByVal empresa As Short, ByVal obra As String, ByVal mesFechado As String, ByVal UsuarioLogado As String) As ResultadoExecucao
        ' Cascade for a closed month: walks the pending items for the month and, per item, either
        ' deletes it or sets its request to status 2 when it is the request's only item left.
        Dim Retorno As New ResultadoExecucao
        Dim itensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        Dim solicAprovPl As New SolicitacaoAprovacaoPlanejamento
        Dim infoSolicAprovPl As New SolicitacaoAprovacaoPlanejamentoInfo
        Dim notCol As Integer
        Dim infoItensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamentoInfo

        Retorno.Sucesso = False

        Try

            ' The month arrives as text and is parsed by CDate under the current culture; the
            ' meaning of the last two arguments is not visible here.
            itensSolicAprovPl = ConsultarItensSolicitacoesPendentesPorMes(empresa, obra, CDate(mesFechado), 0, False)

            While Not itensSolicAprovPl.DefaultView.EOF
                ' The parent request is loaded per item, so two items of one request load it
                ' twice.
                solicAprovPl = ConsultarSolicitacaoAprovacaoPlanejamentoPorChave(itensSolicAprovPl.NumSap_isap)
                infoSolicAprovPl = solicAprovPl.GetInfoData()

                ' The count is queried again for every item, so deletions made earlier in this
                ' loop are counted. Example: a request whose 2 items are both pending in the month
                ' loses the first item, then the second sees a count of 1 and sets the status.
                notCol = ConsultarItensSolicitacaoPlPorSolicitacao(solicAprovPl.Num_sap).DefaultView.RecordCount

                If notCol > 1 Then

                    'Item da solicitação de aprovação do planejamento foi removido devido à alteração do custo do pedido.
                    infoItensSolicAprovPl = itensSolicAprovPl.GetInfoData()
                    'Gera comentário de exclusão item da solicitação
                    GerarComentarioExclusaoItemSolicitacaoFechamentoMes(itensSolicAprovPl.Empresa_isap, itensSolicAprovPl.Obra_isap, itensSolicAprovPl.PLMes_isap, infoItensSolicAprovPl, UsuarioLogado)

                    ' The item's own month is passed to the comment, not the mesFechado parameter.
                    ExcluirItensSolicitacaoAprovacaoPlanejamento(infoItensSolicAprovPl)

                    'atualizar Valor Impacto Custo
                    AtualizarValorImpactoCustoSolicitacaoAprovacao(solicAprovPl.Num_sap)

                    notCol = notCol - 1
                Else
                    'Status = Rejeitada
                    infoSolicAprovPl.StatusAprovacao_sap = 2
                    ' Only the request's status changes here; the item itself stays in place.
                    AlterarSolicitacaoAprovacaoPlanejamento(infoSolicAprovPl)

                End If

                itensSolicAprovPl.MoveNext()
            End While

            Retorno.Sucesso = True
            Return Retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Records why an item was removed after a quote change, then clears the notes kept under that
    ''' item's own key.
    ''' </summary>
    Public Sub GerarComentarioExclusaoItemSolicitacaoCotacao(ByVal empresa As Short, ByVal obra As String, ByVal cotacao As Integer, ByVal UsuarioLogado As String, ByVal infoItensSolicitacao As ItensSolicitacaoAprovacaoPlanejamentoInfo) 'WDTS-555

        Dim solAprovPlanejamento As New SolicitacaoAprovacaoPlanejamento
        Dim anexo As New GerAnexo
        Try
            Dim comentario As String
            ' The key uses the request number, so every removal comment for one request lands
            ' under the same key.
            Dim chaveComentario = UCase("PAINELAPROVACAO2 " & infoItensSolicitacao.NumSap_isap)

            comentario = "Item da solicitação de aprovação do planejamento foi excluído devido à alteração do custo do pedido." & vbCrLf
            comentario = comentario & "Empresa:  " & CStr(empresa) & vbCrLf
            comentario = comentario & "Obra: " & obra & vbCrLf
            comentario = comentario & "Cotação: " & CStr(cotacao) & vbCrLf
            comentario = comentario & "Produto: " & CStr(infoItensSolicitacao.Prod_isap) & vbCrLf
            comentario = comentario & "Contrato: " & CStr(infoItensSolicitacao.Contrato_isap) & vbCrLf
            comentario = comentario & "Item: " & infoItensSolicitacao.Item_isap & vbCrLf
            comentario = comentario & "Serviço: " & infoItensSolicitacao.Comp_isap & vbCrLf
            comentario = comentario & "Insumo: " & infoItensSolicitacao.Ins_isap & vbCrLf

            comentario = comentario & "Código do item da solicitação: " & CStr(infoItensSolicitacao.Num_isap)

            ' The comment is public, stamped with the current time and the given user, and uses
            ' group selection; the zero and Nothing arguments are passed through as they stand.
            anexo.InserirComentario(GerAnexo.TipoComentario.Publica, chaveComentario, comentario, Date.Now, UsuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveComentario, CStr(0), True)

            ' The cleanup key is built from the item number with the prefix that has no 2.
            ' Example: request 15 and item 42 add a comment under PAINELAPROVACAO2 15 and remove
            ' notes under PAINELAPROVACAO 42.
            ExcluirComentarioExclusaoItemSolicitacaoPedido(infoItensSolicitacao.Num_isap)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Month-closing counterpart of the method above; it writes the same comment layout, with the
    ''' closed month in place of the quote number.
    ''' </summary>
    Public Sub GerarComentarioExclusaoItemSolicitacaoFechamentoMes(ByVal empresa As Short, ByVal obra As String, ByVal mesFechado As Date, ByVal infoItensAprovacao As ItensSolicitacaoAprovacaoPlanejamentoInfo, ByVal UsuarioLogado As String) 'WDTS-555

        Dim solAprovPlanejamento As New SolicitacaoAprovacaoPlanejamento
        Dim anexo As New GerAnexo
        Try

            ' Formatting as MM/yyyy and parsing back keeps only the month and year, which is all
            ' the text below shows.
            mesFechado = CDate(Format(mesFechado, "MM/yyyy"))


            Dim comentario As String
            Dim chaveComentario = UCase("PAINELAPROVACAO2 " & infoItensAprovacao.NumSap_isap)

            comentario = "Item da solicitação de aprovação do planejamento foi excluído devido à transferência de custo no fechamento de mês. " & vbCrLf
            ' Company and work in the text come from the item record, not from the empresa and
            ' obra parameters.
            comentario = comentario & "Empresa: " & CStr(infoItensAprovacao.Empresa_isap) & vbCrLf
            comentario = comentario & "Obra: " & infoItensAprovacao.Obra_isap & vbCrLf
            comentario = comentario & "Mês fechado: " & Format(mesFechado, "MM/yyyy") & vbCrLf
            comentario = comentario & "Produto: " & CStr(infoItensAprovacao.Prod_isap) & vbCrLf
            comentario = comentario & "Contrato: " & CStr(infoItensAprovacao.Contrato_isap) & vbCrLf
            comentario = comentario & "Item: " & infoItensAprovacao.Item_isap & vbCrLf
            comentario = comentario & "Serviço: " & infoItensAprovacao.Comp_isap & vbCrLf
            comentario = comentario & "Insumo: " & infoItensAprovacao.Ins_isap & vbCrLf

            comentario = comentario & "Código do item da solicitação: " & CStr(infoItensAprovacao.Num_isap)

            anexo.InserirComentario(GerAnexo.TipoComentario.Publica, chaveComentario, comentario, Date.Now, UsuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveComentario, CStr(0), True)

            ' Notes stored under the deleted item's own key are removed after the removal comment
            ' is saved.
            ExcluirComentarioExclusaoItemSolicitacaoFechamentoMes(infoItensAprovacao.Num_isap)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Logs that an item's PL month moved through a cost transfer. The note is stored under the
    ''' item's own key, so the two cleanup methods below delete it if the item is later removed.
    ''' </summary>
    Public Sub GerarComentarioTransferenciaItemSolicitacao(ByVal infoItensSolicitacao As ItensSolicitacaoAprovacaoPlanejamentoInfo, ByVal UsuarioLogado As String, ByVal mesOrigem As Date) 'WDTS-1179

        Dim solAprovPlanejamento As New SolicitacaoAprovacaoPlanejamento
        Dim anexo As New GerAnexo
        Try
            Dim comentario As String

            ' This uses the same key format that ExcluirComentarioExclusaoItemSolicitacaoPedido
            ' and the month-closing cleanup delete.
            Dim chaveComentario = UCase("PAINELAPROVACAO " & infoItensSolicitacao.Num_isap)

            comentario = "Mês PL da solicitação de aprovação do planejamento foi alterado devido à transferência de custo." & vbCrLf
            comentario = comentario & "Mês origem: " & Format(mesOrigem, "MM/yyyy") & vbCrLf
            comentario = comentario & "Empresa: " & CStr(infoItensSolicitacao.Empresa_isap) & vbCrLf
            comentario = comentario & "Obra: " & infoItensSolicitacao.Obra_isap & vbCrLf
            comentario = comentario & "Produto: " & CStr(infoItensSolicitacao.Prod_isap) & vbCrLf
            comentario = comentario & "Contrato: " & CStr(infoItensSolicitacao.Contrato_isap) & vbCrLf
            comentario = comentario & "Item: " & infoItensSolicitacao.Item_isap & vbCrLf
            comentario = comentario & "Serviço: " & infoItensSolicitacao.Comp_isap & vbCrLf
            ' The text ends without a line break or item code, because the key already names the
            ' item.
            comentario = comentario & "Insumo: " & infoItensSolicitacao.Ins_isap

            anexo.InserirComentario(GerAnexo.TipoComentario.Publica, chaveComentario, comentario, Date.Now, UsuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveComentario, CStr(0), True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every attachment stored under the item's key; the quote cascade calls it after
    ''' logging a removal comment.
    ''' </summary>
    Public Sub ExcluirComentarioExclusaoItemSolicitacaoPedido(ByVal numItemSolicitacao As Integer)
        'WDTS-555
        Dim anexo As New GerAnexo
        Try
            Dim chaveComentario = UCase("PAINELAPROVACAO " & numItemSolicitacao)
            anexo.ExcluirAnexos(chaveComentario, 0, True, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The body is the same as the method above, but it takes a Long; the month-closing comment
    ''' routine calls it.
    ''' </summary>
    Public Sub ExcluirComentarioExclusaoItemSolicitacaoFechamentoMes(ByVal numItemSolicitacao As Long)
        'WDTS-555
        Dim anexo As New GerAnexo
        Try
            Dim chaveComentario = UCase("PAINELAPROVACAO " & numItemSolicitacao)
            anexo.ExcluirAnexos(chaveComentario, 0, True, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever Where filters the caller set on the given object, joined with AND, and returns
    ''' the same object now loaded.
    ''' </summary>
    Public Function ConsultarItensSolicitacaoAprovacaoPlanejamento(ByVal ItensSolicAprovPl As ItensSolicitacaoAprovacaoPlanejamento) As ItensSolicitacaoAprovacaoPlanejamento
        Try
            ItensSolicAprovPl.Query.Load("AND")
            Return ItensSolicAprovPl
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the single item whose primary key is Num_isap.
    ''' </summary>
    Public Function ConsultarItensSolicitacaoAprovacaoPlanejamentoPorChave(ByVal Num_isap As Integer) As ItensSolicitacaoAprovacaoPlanejamento
        Dim itensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        Try
            itensSolicAprovPl.LoadByPrimaryKey(Num_isap)
            Return itensSolicAprovPl
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters on all seven SI key fields combined with AND; a row must match every one of them to
    ''' be returned.
    ''' </summary>
    Public Function ConsultarItensSolicitacaoAprovacaoPlanejamentoPorCompins(ByVal Empresa As Short, ByVal Obra As String, ByVal Item As String, ByVal Servico As String, ByVal Produto As Short, ByVal Contrato As Short, ByVal Insumo As String) As ItensSolicitacaoAprovacaoPlanejamento

        Dim itensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        Try
            With itensSolicAprovPl
                .Where.Empresa_isap.Value = Empresa
                .Where.Obra_isap.Value = Obra
                .Where.Item_isap.Value = Item
                .Where.Comp_isap.Value = Servico
                .Where.Prod_isap.Value = Produto
                .Where.Contrato_isap.Value = Contrato
                .Where.Ins_isap.Value = Insumo
                .Query.Load("AND")
            End With
            Return itensSolicAprovPl
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This is the same kind of lookup as the one above, keyed on company, work and request number,
    ''' with the equality operator set explicitly on each filter.
    ''' </summary>
    Public Function ConsultarItensSolicitacaoAprovacaoPlanejamentoPorEmpresaObraSolicitacao(ByVal empresa_isap As Integer, ByVal obra_isap As String, ByVal NumSap_isap As Integer) As ItensSolicitacaoAprovacaoPlanejamento
        Dim ItensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        Try
            With ItensSolicAprovPl
                .Where.Empresa_isap.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_isap.Value = empresa_isap
                .Where.Obra_isap.Operator = WhereParameter.Operand.Igual
                .Where.Obra_isap.Value = obra_isap
                .Where.NumSap_isap.Operator = WhereParameter.Operand.Igual
                .Where.NumSap_isap.Value = NumSap_isap
                .Query.Load("AND")
            End With
            Return ItensSolicAprovPl
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarMaxItensSolicitacaoAprovacaoPlanejamentoPorSolicitacao(ByVal empresa_isap As Integer, ByVal obra_isap As String, ByVal NumSap_isap As Integer) As Double
        Dim ItensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        Try
            With ItensSolicAprovPl
                ' ISNULL makes an empty match return 0 instead of NULL. Example: items 3, 7 and 9
                ' return 9, and no items returns 0.
                .Query.AddResultColumn("ISNULL(MAX(Num_isap),0)", "Num_isap")
                .Where.Empresa_isap.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_isap.Value = empresa_isap
                .Where.Obra_isap.Operator = WhereParameter.Operand.Igual
                .Where.Obra_isap.Value = obra_isap
                .Where.NumSap_isap.Operator = WhereParameter.Operand.Igual
                .Where.NumSap_isap.Value = NumSap_isap
                .Query.Load("AND")
            End With

            ' The result is read from the aliased column and returned as a Double, even though
            ' item numbers are integers.
            Return CDbl(ItensSolicAprovPl.GetColumn("Num_isap"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes every item that matches an SI key, together with the SI history rows recorded for
    ''' each item.
    ''' </summary>
    Public Function EliminarItensSolicitacaoPorCompins(ByVal Empresa As Short, ByVal Obra As String, ByVal Item As String, ByVal Servico As String, ByVal Produto As Integer, ByVal Contrato As Integer, ByVal Insumo As String) As ResultadoExecucao
        Dim Retorno As New ResultadoExecucao
        Dim itensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        Dim historicosi As New HistoricoAlteracaoSI
        Dim historicosiInfo As New HistoricoAlteracaoSIInfo
        Dim itensSolicAprovPlInfo As New ItensSolicitacaoAprovacaoPlanejamentoInfo
        Dim planejamento As New GerPlanejamento
        Retorno.Sucesso = False

        Try
            ' CShort throws an OverflowException when Produto or Contrato falls outside -32768 to
            ' 32767.
            itensSolicAprovPl = ConsultarItensSolicitacaoAprovacaoPlanejamentoPorCompins(Empresa, Obra, Item, Servico, CShort(Produto), CShort(Contrato), Insumo)

            If Not itensSolicAprovPl.DefaultView.EOF Then

                While Not itensSolicAprovPl.DefaultView.EOF

                    itensSolicAprovPlInfo = itensSolicAprovPl.GetInfoData()

                    ' History rows found by the item number are deleted before the item, so none
                    ' are left referring to a removed item number.
                    historicosi = planejamento.ConsultaHistoricoSiPorItemSolicitacao(itensSolicAprovPlInfo.Num_isap)
                    While Not historicosi.DefaultView.EOF
                        historicosiInfo = historicosi.GetInfoData()
                        planejamento.ExcluirHistoricoSi(historicosiInfo)
                        historicosi.DefaultView.MoveNext()
                    End While

                    ' No comment is written and no impact is recomputed here, unlike the two
                    ' cascade routines.
                    ExcluirItensSolicitacaoAprovacaoPlanejamento(itensSolicAprovPlInfo)

                    itensSolicAprovPl.DefaultView.MoveNext()
                End While
            End If

            Retorno.Sucesso = True
            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads all items of one request, whatever their state; the cascades use its row count to
    ''' decide between deleting an item and setting the request's status.
    ''' </summary>
    Public Function ConsultarItensSolicitacaoPlPorSolicitacao(ByVal NumSap As Integer) As ItensSolicitacaoAprovacaoPlanejamento
        Dim itensSolicAprovPl As New ItensSolicitacaoAprovacaoPlanejamento()
        Try
            With itensSolicAprovPl
                .Where.NumSap_isap.Value = NumSap
                .Query.Load("AND")
            End With
            Return itensSolicAprovPl
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
