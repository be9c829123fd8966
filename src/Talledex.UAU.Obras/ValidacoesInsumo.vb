' Validates edited planning input rows and returns the collected error text, or the permission
' result when nothing fails. ValidarInsumos drives the flow in order: a permission check that can
' end it early, then list-wide checks, then per-row checks whose messages are grouped under a
' header built by GerPlanejamento.MontarMsgPL. Each public check returns message text that the
' caller counts as a failure only when it is not null or empty. Several checks replace the shared
' oGerPlanejamento field with a new instance, so later calls use whichever instance was assigned
' last.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Public Class ValidacoesInsumo

    ''' <summary>
    ''' Used by the list-wide checks, and reassigned to a fresh instance inside the encargo,
    ''' approved-folha and ItemPedSiTemp checks.
    ''' </summary>
    Private oGerPlanejamento As New GerPlanejamento
    Private validacoesGerais As New ValidacoesPlanejamento

    Public Function ValidarInsumos(lista As List(Of Planejamento), _
                                   usuarioLogado As String) As String
        Dim listaPLAlterados As New List(Of Planejamento)
        Dim msgsPlErro As New StringBuilder
        Dim msgsIns As New StringBuilder
        Dim msgPermissao As String
        Try
            ' Permission is checked first. Any non-empty result is returned on its own and skips
            ' every other check.
            msgPermissao = ValidarPermissoesInclusaoInsumoPlanejamento(usuarioLogado)
            If Not String.IsNullOrEmpty(msgPermissao) Then
                Return msgPermissao
            End If

            ' Only rows that have an insumo code and whose price or quantity differs from the
            ' original value are validated row by row.
            listaPLAlterados = lista.Where(Function(insumo) (insumo.Preco <> insumo.PrecoOriginal Or insumo.Qtde <> insumo.QtdeOriginal) And insumo.Insumo <> "").ToList

            Dim msg As String
            msg = MontarMensagemValidacao(ValidarParametrosInsumos(listaPLAlterados))
            If Not String.IsNullOrEmpty(msg) Then
                msgsPlErro.AppendLine(msg)
            End If

            ' Unlike the other checks, this one receives the whole list, including unchanged rows.
            msg = VerificarPlAlterado(lista)
            If Not String.IsNullOrEmpty(msg) Then
                msgsPlErro.AppendLine(msg)
            End If

            For Each planejamento As Planejamento In listaPLAlterados
                ' Cleared for each row so that a row's header is followed only by that row's own
                ' messages.
                msgsIns.Clear()
                msg = MontarMensagemValidacao(ValidarAlteracaoPrecoInsumoEncargo(planejamento))
                If Not String.IsNullOrEmpty(msg) Then
                    msgsIns.AppendLine(msg)
                End If

                msg = VerificaTransacaoFinanceiraInsumo(planejamento)
                If Not String.IsNullOrEmpty(msg) Then
                    msgsIns.AppendLine(msg)
                End If

                msg = MontarMensagemValidacao(ValidarInsumoFolhaAprovado(planejamento))
                If Not String.IsNullOrEmpty(msg) Then
                    msgsIns.AppendLine(msg)
                End If

                msg = ValidarItemPedSiTemp(planejamento)
                If Not String.IsNullOrEmpty(msg) Then
                    msgsIns.AppendLine(msg)
                End If

                ' A row with no failing check adds nothing. Otherwise its header, its messages and
                ' a blank line are appended.
                If msgsIns.Length > 0 Then
                    msgsPlErro.AppendLine(oGerPlanejamento.MontarMsgPL(planejamento, True)). _
                        Append(msgsIns).Append(vbNewLine)
                End If
            Next

            If msgsPlErro.Length > 0 Then
                Return msgsPlErro.ToString
            End If

            ' Reached only when no check failed. msgPermissao is null or empty here, which the
            ' caller reads as success.
            Return msgPermissao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function MontarMensagemValidacao(mensagem As String) As String
        Try
            ' Null or empty input is returned unchanged, so callers' IsNullOrEmpty tests still see
            ' no error. Any other text gets a leading Chr(7) and a trailing newline.
            If Not String.IsNullOrEmpty(mensagem) Then
                Return $"{Chr(7)} {mensagem} {vbNewLine}"
            End If
            Return mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarAlteracaoPrecoInsumoEncargo(oPlanejamento As Planejamento) As String
        Dim insumosEncargo As New Repositorio.Insumos
        Dim msg As String
        Try
            oGerPlanejamento = New GerPlanejamento
            insumosEncargo = oGerPlanejamento.ConsultarInsumoTipoEncargo(oPlanejamento.Empresa, oPlanejamento.Obra, oPlanejamento.Contrato, oPlanejamento.Produto,
                                                        oPlanejamento.Item, oPlanejamento.Servico, oPlanejamento.Mes, oPlanejamento.Insumo)
            msg = ""
            ' Any matching encargo row blocks the edit, whatever the new price is.
            If insumosEncargo.RowCount > 0 Then
                msg = "Não permite alteração. O preço do insumo de encargo é calculado automaticamente."
            End If
            Return msg
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ValidarPermissoesInclusaoInsumoPlanejamento(usuarioLogado As String) As String
        Try
            Return validacoesGerais.ValidarPermissao(EnumPermissaoUAU.IncluirEditarTotalizacao, "OBINSOBR", usuarioLogado)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function VerificaTransacaoFinanceiraInsumo(planejamento As Planejamento) As String
        Dim gerSI As New GerSi

        Try
            ' The final True is passed to GerSi as given, and only the Mensagem of its result is
            ' returned.
            Return gerSI.VerificaTransacaoFinanceira(planejamento.Empresa, planejamento.Obra, planejamento.Mes, planejamento.Servico, planejamento.Insumo, True).Mensagem.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ValidarInsumoFolhaAprovado(oPlanejamento As Planejamento) As String
        Dim rs As New ItemProcSI
        Dim msg As New StringBuilder
        Try
            oGerPlanejamento = New GerPlanejamento
            rs = oGerPlanejamento.ConsultarInsumoFolhaAprovado(oPlanejamento.Empresa, oPlanejamento.Obra, oPlanejamento.Contrato, oPlanejamento.Produto,
                                            oPlanejamento.Item, oPlanejamento.Servico, oPlanejamento.Mes, oPlanejamento.Insumo)
            ' With no matching row there is nothing to compare, so the check passes. Otherwise the
            ' Preco_itsi value from the result's default view must equal the edited price.
            If rs.RowCount > 0 Then
                If rs.DefaultView.Fields("Preco_itsi").Value <> oPlanejamento.Preco Then
                    msg.Append("O preço não pode ser diferente do preço da SI aprovada para insumo mão de obra.")
                End If
            End If
            Return msg.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ValidarParametrosInsumos(lista As List(Of Planejamento), _
                                             Optional acumularMsg As Boolean = False, _
                                             Optional ByRef listaCompInsSemParam As List(Of CompInsInfo) = Nothing) As String
        Dim rs As ICompIns
        Try
            ' Looks up the component rows for all planning keys in the list in one query, then
            ' hands the view and its row count to GerPlanejamento. acumularMsg and
            ' listaCompInsSemParam are passed through unchanged, the latter by reference.
            rs = oGerPlanejamento.BuscarCompinsPorChavePLConcatenada(lista)
            Return oGerPlanejamento.ValidarParametrosInsumos(rs.DefaultView, rs.RowCount, False, acumularMsg, listaCompInsSemParam).Mensagem.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificarPlAlterado(planejamento As List(Of Planejamento)) As String
        Try
            Return oGerPlanejamento.VerificarPlAlterado(planejamento)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarItemPedSiTemp(planejamento As Planejamento) As String
        Try
            oGerPlanejamento = New GerPlanejamento
            Return oGerPlanejamento.ValidarItemPedSiTemp(planejamento)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
