Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.Repositorio
Imports UAUADODB
#Region "Imports"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.Comp.ConfigInadimplencia

#End Region

Partial Public Class GerPropostaVenda

#Region "Métodos Públicos"

    ''' <summary>
    ''' Cancels the proposal and returns an empty string on success or the first validation message
    ''' otherwise. The slip query runs before validation because both the validation and the slip
    ''' removal use its rows.
    ''' </summary>
    Public Function CancelarProposta(numeroProposta As Integer, usuarioLogado As String, cancelarVendida As Boolean, excluirPIXBoletos As Boolean) As String
        Try
            Dim objItens As New PropostaItens
            Dim GerPerson As New GerPersonalizacoes
            Dim retorno As String = String.Empty
            Dim propostaRecebAuto As New PropostaRecebAuto
            Dim objPixTransacaoCobParcelas As New PixTransacaoCobParcelasProposta

            'Verifica se é uma proposta boleto e se há boletos em aberto vinculados a ela, caso exista, não permite cancelar a proposta
            propostaRecebAuto = ConsultarPropostaBoleto(numeroProposta, usuarioLogado, False)

            retorno = ValidarCancelarProposta(numeroProposta, usuarioLogado, cancelarVendida, propostaRecebAuto, excluirPIXBoletos)

            ' Any message stops here, before anything is changed, so a rejected cancellation
            ' leaves slips, PIX and units as they were.
            If retorno <> "" Then
                Return retorno
            End If

            ' Slips are removed only when the caller asks for it. Without the flag, validation has
            ' already rejected any proposal with linked slips.
            If Not propostaRecebAuto.DefaultView.EOF Then

                If (excluirPIXBoletos) Then
                    Call ExcluirBoletosDaProposta(propostaRecebAuto, usuarioLogado)
                End If
            End If

            ' PIX rows are updated and deleted only with the flag. Without it, validation has
            ' already rejected any proposal with a generated PIX.
            If (excluirPIXBoletos) Then
                'Atualizando o PIX para Cancelado
                Call AtualizarStatusPixTransacaoCobProposta(numeroProposta, 34, usuarioLogado)

                'Excluir PIXTransacaoCobParcelasProposta por NumProposta
                Call ExcluirPixTransacaoCobParcelasPropostaPorNumProposta(numeroProposta, False)

            End If

            ' The cancelling user and time are recorded before the status changes to Cancelada.
            Call AlterarUsuarioStatusProposta(EnumOpcaoUsuarioStatus.UsrCancelamento, numeroProposta, usuarioLogado, Date.Now)
            Call AlterarStatusPropostaVenda(EnumStatusProposta.Cancelada, numeroProposta)

            ' Every unit of the proposal gets its status reverted and a webhook fired, one call
            ' pair per item row.
            objItens = ConsultarPropostaItens(numeroProposta)
            Do While Not objItens.DefaultView.EOF
                GerPerson.VoltarStatusUnidade(objItens.Empresa_pit, objItens.Prod_pit, objItens.NumPer_pit, usuarioLogado, Date.Now, False, True, GerVenda.EnumMensagemStatusUnidade.PropostaVenda)
                GerPerson.DispararWebhookStatusUnidade(objItens.Empresa_pit, objItens.Prod_pit, objItens.NumPer_pit)
                objItens.DefaultView.MoveNext()
            Loop

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Marks each open slip row of the proposal for deletion, then runs the slip deletion once for
    ''' the user and proposal type.
    ''' </summary>
    Public Sub ExcluirBoletosDaProposta(propostaRecebAuto As PropostaRecebAuto, usuarioLogado As String)
        Dim objGerPropPag As New GerVenda
        Dim objBoleto As New Boletos.GerBoleto
        Dim bancoBoleto As String = "0"
        Dim nossoNumeroBoleto As String = String.Empty
        Try

            With propostaRecebAuto.DefaultView
                Do While Not .EOF
                    ' Only rows with Status_Rea = 0 are marked. Rows with any other status are
                    ' left untouched.
                    If .Fields.Item("Status_Rea").Value = 0 Then
                        'Para cada boleto diferente, marca a ocorrência de exclusão
                        If Not ((bancoBoleto = .Fields.Item("Banco_Rea").Value.ToString) And (nossoNumeroBoleto = .Fields.Item("SeuNum_Rea").Value.ToString)) Then
                            ' Rows are skipped only when they match the bank and SeuNum of the
                            ' last marked row. This relies on rows of the same slip coming next to
                            ' each other. A slip whose rows are not adjacent is marked again.
                            objGerPropPag.AtualizarStatusPropostaRecebAuto(.Fields.Item("NumVendPrc_Rea").Value, .Fields.Item("NumParcPrc_Rea").Value, .Fields.Item("NumParcGerPpar_rea").Value, .Fields.Item("TipoPrc_Rea").Value, .Fields.Item("Banco_Rea").Value, .Fields.Item("SeuNum_Rea").Value, 0, 0, EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ExclusaoEmCancelamentoDePropostaAPI, usuarioLogado, True)
                            bancoBoleto = CType(.Fields.Item("Banco_Rea").Value, String)
                            nossoNumeroBoleto = CType(.Fields.Item("SeuNum_Rea").Value, String)
                        End If
                    End If
                    propostaRecebAuto.MoveNext()
                Loop
            End With

            ' This runs even when no row was marked above.
            objBoleto.ExcluiBoleto(usuarioLogado, EnumeradoresBoleto.TipoBoleto.Proposta)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns an empty string when the proposal may be cancelled, otherwise a message for the
    ''' caller. Checks run in order: status, permissions, then linked slips and PIX.
    ''' </summary>
    Public Function ValidarCancelarProposta(numeroProposta As Integer, usuarioLogado As String, cancelarVendida As Boolean, propRecebAuto As Repositorio.PropostaRecebAuto, excluirPIXBoleto As Boolean) As String
        Try
            Dim GerPropVenda As New GerPropostaVenda
            Dim objPropVenda As New PropostaVenda
            Dim GerPerm As New GerPermissoes
            Dim GerObras As New GerObras
            Dim GerPessoas As New GerPessoas
            Dim objPessoas As New Pessoas
            Dim objVenda As New Vendas
            Dim objItens As New PropostaItens
            Dim GerProspect As New GerProspect
            Dim objProspect As New Prospect
            Dim retorno As String = String.Empty

            objPropVenda = GerPropVenda.ConsultarPropostaVendaPorChave(numeroProposta)

            'Verificando status da proposta
            If objPropVenda.DefaultView.EOF Then
                retorno = "Não foi possível cancelar a proposta, pois a mesma não foi encontrada!"
                Return retorno

            Else
                ' Statuses 3, 4 and 5 are handled here. Any other status goes straight on to the
                ' permission checks.
                Select Case objPropVenda.Status_pven
                    Case 3
                        retorno = "Não foi possível cancelar a proposta, pois a mesma está expirada!"
                        Return retorno

                    Case 4
                        retorno = "Não foi possível cancelar a proposta, pois a mesma já foi cancelada!"
                        Return retorno

                    Case 5
                        If cancelarVendida = False Then
                            retorno = "Não foi possível cancelar a proposta, pois a mesma já foi vendida! Para cancelar Propostas vendidas, informe 'True' na opção 'cancelarVendida'."
                            Return retorno
                        Else
                            'Alterado para possibilitar opção de cancelar uma proposta vendida
                            objItens = ConsultarPropostaItens(numeroProposta)
                            Do While Not objItens.DefaultView.EOF
                                ' Only units flagged as sold are checked. The sale is looked up by
                                ' product, unit, the client prospect's person code and the
                                ' proposal date.
                                If objItens.DefaultView.Fields("Vendido_unid").Value = 1 Then
                                    objProspect = GerProspect.ConsultarProspectPorChave(objPropVenda.DefaultView.Fields("NumPptCliente_pven").Value)
                                    Dim rstVendas As Recordset
                                    rstVendas = ConsultarVenda(objItens.DefaultView.Fields("Prod_pit").Value, objItens.DefaultView.Fields("NumPer_pit").Value, objProspect.DefaultView.Fields("CodPes_ppt").Value, objPropVenda.DefaultView.Fields("DataCad_pven").Value)

                                    If rstVendas.RecordCount >= 1 Then
                                        ' Only the first returned sale row is examined.
                                        If rstVendas.Fields("Status_Ven").Value <> 0 Then
                                            retorno = "Não foi possível cancelar a proposta vendida, pois possui venda cancelada para unidade " & objItens.DefaultView.Fields("NumPer_pit").Value & " e para a pessoa da proposta de venda."
                                            Return retorno
                                        End If
                                    Else
                                        retorno = "Não foi possível cancelar a proposta vendida, pois possui venda ativa para unidade " & objItens.DefaultView.Fields("NumPer_pit").Value & " e para a pessoa da proposta de venda."
                                        Return retorno
                                    End If

                                End If
                                objItens.MoveNext()
                            Loop

                        End If
                End Select
            End If

            'Validando permissão de alteração
            If Not GerPerm.PossuiPermissao(usuarioLogado, "CRPROPOSTAVENDA", EnumPermissaoUAU.Alteracao) Then
                ' There is no return here. The message is returned at the end unless a later check
                ' returns its own message first.
                retorno = "O usuário " & usuarioLogado & ", não possui permissão para alterar propostas!"
            End If

            'Validando permissão autorização para empresa e obra
            If InStr(", " & GerObras.ObterEmpresaObraConcatenadasDoUsuario(usuarioLogado) & ",", CStr(", " & objPropVenda.Empresa_pven & "|" & objPropVenda.Obra_pven & ","), CompareMethod.Text) = 0 Then
                retorno = "O usuário " & usuarioLogado & ", não possui permissão para a empresa e obra da proposta " & objPropVenda.NumProp_pven & "!"
                Return retorno
            End If

            'Validando se usuário é responsável pela venda ou se possui permissão de aprovação
            If GerPerm.PossuiPermissao(usuarioLogado, "CRPROPOSTAVENDA", EnumPermissaoUAU.Autorizacao_Aprovacao) = False Then

                objPessoas = GerPessoas.ConsultarPessoasPorLoginUsuario(usuarioLogado)

                'Verifica se o código de pessoa do resp da proposta refere-se ao código de pessoa logada, caso não refira, retorna erro, pois o usuário não possui permissões necessárias
                If objPessoas.DefaultView.EOF OrElse ((objPessoas.Cod_pes <> objPropVenda.CodPesVendedor_pven)) Then
                    retorno = "O usuário " & usuarioLogado & ", não possui permissão de aprovação de propostas ou não é o responsável pela proposta " & objPropVenda.NumProp_pven & "!"
                    Return retorno
                End If
            End If

            If Not excluirPIXBoleto Then
                'Verificando existência de vinculação com Recebimentos Automáticos
                If Not propRecebAuto.DefaultView.EOF Then
                    retorno = "Não foi possível cancelar a proposta, pois a mesma possui boleto vinculado!"
                    Return retorno
                End If

                Dim listaPix = ConsultarPropostaPix(numeroProposta)
                If Not listaPix.DefaultView.EOF Then
                    retorno = "Não foi possível cancelar a proposta, pois a mesma possui PIX gerado vinculado!"
                    Return retorno
                End If
            End If

            Return retorno


        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Valida todos os métodos de persistence da proposta de venda.
    ''' </summary>
    ''' <param name="login">Login do usuário que está gravando.</param>
    ''' <param name="propostaInfo">Objeto Repositorio.PropostaVendaInfo.</param>
    ''' <param name="propostaClient">Objeto Repositorio.PropostaClientes.</param>
    ''' <param name="propostaItens">Objeto Repositorio.PropostaItens.</param>
    Public Function ValidarGravarPropostaVenda(login As String, propostaInfo As Repositorio.PropostaVendaInfo, propostaClient As Repositorio.PropostaClientes, propostaItens As Repositorio.PropostaItens, propostaComissao As Repositorio.PropostaComissao, propComissaoParc As Repositorio.PropostaComissaoParcelamento, propostaModelo As Repositorio.PropostaModeloParc, propostaParam As Repositorio.PropostaLogParc, propPlanoIndx As Repositorio.PropostaPlanoIndexador, propCustaRet As Repositorio.PropostaCustasRetencao, propCustaRetParc As Repositorio.PropostaCustasRetencaoParcela, propostaCap As Repositorio.PropostaCAP, propostaSeguro As Repositorio.PropostaVendaSeguro, propostaParcelas As Repositorio.PropostaParcela, propostaShopping As PropostaShopping) As String
        Dim msgResult As String = String.Empty
        Dim rstUsuarios As New GerUsuarios
        Dim rstPessoas As New GerPessoas
        Dim rstProspectResp As New Prospect
        Dim gerMail As New GerMailInterno
        Dim GerPerm As New GerPermissoes

        Try

            ' A proposal number above zero means an existing proposal, so alteration permission is
            ' required. Zero or less means a new one, which needs inclusion permission.
            If propostaInfo.NumProp_pven > 0 Then

                If Not GerPerm.PossuiPermissao(login, "CRPROPOSTAVENDA", EnumPermissaoUAU.Alteracao) Then
                    'Retorno com a mensagem de erro de validação.
                    msgResult = "O usuário de login [" & login & "] não possui permissão para alteração."
                    Return msgResult
                End If
            Else
                If Not GerPerm.PossuiPermissao(login, "CRPROPOSTAVENDA", EnumPermissaoUAU.Inclusao) Then
                    'Retorno com a mensagem de erro de validação.
                    msgResult = "O usuário de login [" & login & "] não possui permissão para inclusão."
                    Return msgResult
                End If
            End If


            'Valida os dados básico da proposta.
            msgResult = ValidarDadosProposta(propostaInfo, login, propostaItens, propostaParcelas)
            If Not String.IsNullOrEmpty(msgResult) Then
                'Retorno com mensagem de erro de validação.
                Return msgResult
            End If

            'Valida os dados básico da proposta modelo.
            msgResult = ValidarDadosPramModeloProposta(propostaModelo, propostaInfo.TipoVenda_pven)
            If Not String.IsNullOrEmpty(msgResult) Then
                'Retorno com mensagem de erro de validação.
                Return msgResult
            End If

            'Valida os dados básico da proposta parâmetro.
            msgResult = ValidarDadosPramProposta(propostaParam, propostaInfo.TipoVenda_pven)
            If Not String.IsNullOrEmpty(msgResult) Then
                'Retorno com mensagem de erro de validação.
                Return msgResult
            End If

            'Valida os dados básico da proposta plano indexador
            msgResult = ValidarDadosPropostaPlanoIndexador(propPlanoIndx, propostaInfo.DataCad_pven)
            If Not String.IsNullOrEmpty(msgResult) Then
                'Retorno com mensagem de erro de validação.
                Return msgResult
            End If

            'Valida a proposta de comissão.
            msgResult = ValidaDadorPropostaComissao(propostaInfo, propostaItens, propostaComissao, propComissaoParc)
            If Not String.IsNullOrEmpty(msgResult) Then
                'Retorno com mensagem de erro de validação.
                Return msgResult
            End If

            'valida o total da comissao propostaComissao.TotComissaoPaga
            msgResult = ValidarTotComissaoPaga(propostaInfo, propostaComissao, propostaItens)
            If Not String.IsNullOrEmpty(msgResult) Then
                'Retorno com mensagem de erro de validação.
                Return msgResult
            End If

            'Valida a proposta de CAP.
            msgResult = ValidarDadosPropostaCap(propostaCap)
            If Not String.IsNullOrEmpty(msgResult) Then
                'Retorno com mensagem de erro de validação.
                Return msgResult
            End If

            'Valida a proposta de Seguro.
            msgResult = ValidarDadosSegruroProposta(propostaSeguro)
            If Not String.IsNullOrEmpty(msgResult) Then
                'Retorno com mensagem de erro de validação.
                Return msgResult
            End If


            ' Client validation is skipped when no client object is given. Earlier validations
            ' receive their objects even when they are Nothing.
            If IsNothing(propostaClient) = False Then
                'Valida os dados dos clientes.
                msgResult = ValidarDadosCliente(propostaClient, propostaInfo.CodPesVendedor_pven, login, propostaInfo.NumPptCliente_pven, propostaInfo.CodPesVendedor_pven)
                If Not String.IsNullOrEmpty(msgResult) Then
                    'Retorno com mensagem de erro de validação.
                    Return msgResult
                End If
            End If


            'Valida os dados dos itens da proposta.
            msgResult = ValidarDadosPropostaItens(propostaItens, propostaInfo, propCustaRet, propCustaRetParc, propostaParcelas, propostaComissao, login)
            If Not String.IsNullOrEmpty(msgResult) Then
                'Retorno com mensagem de erro de validação.
                Return msgResult
            End If

            ' Installment cost validation runs only when the object is given. The item validation
            ' above already receives it either way.
            If Not IsNothing(propCustaRetParc) Then
                'Valida os dados dos itens da parcela custaRetencao.
                msgResult = ValidarDadosParcelaCusta(propCustaRetParc)
                If Not String.IsNullOrEmpty(msgResult) Then
                    'Retorno com mensagem de erro de validação.
                    Return msgResult
                End If
            End If

            ' Shopping validation runs only when the object is given, and it uses the model and
            ' parameter objects validated earlier.
            If Not IsNothing(propostaShopping) Then
                'Valida os dados dos itens do Shopping
                msgResult = ValidarDadosShoppingProposta(propostaShopping, propostaModelo, propostaParam, propostaInfo.TipoVenda_pven)
                If Not String.IsNullOrEmpty(msgResult) Then
                    'Retorno com mensagem de erro de validação.
                    Return msgResult
                End If
            End If

            ' This is always the empty string here, because every non-empty result has already
            ' been returned.
            Return msgResult


        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
