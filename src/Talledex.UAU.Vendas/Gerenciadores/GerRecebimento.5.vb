Option Strict On

Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Enumeradores

Namespace Gerenciadores

    Partial Public Class GerRecebimento

        ''' <summary>
        ''' Starts as successful and collects every failure as a message. Any message turns Sucesso
        ''' to False. Validation happens in two stages, and the second stage only runs when the
        ''' first stage adds no message.
        ''' </summary>
        Public Function ValidarRecebimento(ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento, ByVal dtoFormaPagamento As DTOFormaPagamento, ByVal valorLiquidoRecebido As Double, ByVal validarAlcada As Boolean) As Talledex.UAU.Comp.ResultadoExecucao
            Dim resultExec As New ResultadoExecucao
            Dim resultExecCaixaContabil As New ResultadoExecucao
            Dim gerenciadorFechamento As New GerFechamFiscal
            Dim listaRecebLancados As New List(Of DTORecebimentoLancado)
            Dim listaMsgsErro As New List(Of String)
            Dim strErro As String = String.Empty
            Try
                resultExec.Sucesso = True

                ' An empty list does not stop the method here. The message is collected with the
                ' others and ends it at the early return below.
                If DTOAssistenteRecebimento.Parcelas.Count = 0 Then
                    resultExec.AddMensagem("Não foram informadas parcelas para o recebimento! Favor verificar as parcelas do recebimento.")
                End If

                ' The caller's list is replaced by a copy sorted by Obra, then NumVenda, so the
                ' later validations and the caller see the installments in that order.
                DTOAssistenteRecebimento.Parcelas = DTOAssistenteRecebimento.Parcelas.OrderBy(Function(f) f.Obra).ThenBy(Function(f) f.NumVenda).ToList

                ' Any message from the accounting cash-close check for the receipt date and
                ' company is added to this method's result.
                resultExecCaixaContabil = gerenciadorFechamento.FechouCaixaContabil(DTOAssistenteRecebimento.DataRecebimento, 0, DTOAssistenteRecebimento.Empresa,
                                                                                          DTOAssistenteRecebimento.DataRecebimento, 0, 0, "", True)

                If Not resultExecCaixaContabil.Sucesso Then
                    resultExec.AddMensagem(resultExecCaixaContabil.Mensagem)
                End If

                If DTOAssistenteRecebimento.OrigemRecebimento = EnumeradoresVenda.OrigemRecebimento.Venda Then
                    'Valida a Venda antes de prosseguir na busca das Parcelas marcadas para Recebimento
                    strErro = ValidarRecebimentoVenda(DTOAssistenteRecebimento, dtoFormaPagamento)
                    If Not String.IsNullOrEmpty(strErro) Then resultExec.AddMensagem(strErro)
                Else
                    strErro = ValidarRecebimentoProposta(DTOAssistenteRecebimento, dtoFormaPagamento)
                    If Not String.IsNullOrEmpty(strErro) Then resultExec.AddMensagem(strErro)
                End If

                'trecho de validação para identificar se existe inconsistências nos dados informados.
                'Ao gerar o recebimento pela tela de parcelas, foi verificado este usuário e o local de recebimento, se for via integração
                'não existe esta validação. Dessa Forma, esta validação foi inserida, por nao ter problemas para demais fluxos.
                Using gerUsuario As New GerUsuarios
                    If gerUsuario.ConsultarUsuarioPorChave(DTOAssistenteRecebimento.UsuarioLogado).RowCount = 0 Then
                        resultExec.AddMensagem("O usuário [" & DTOAssistenteRecebimento.UsuarioLogado & "] não existe!")
                    End If
                End Using


                If LocalDeRecebimentoExiste(DTOAssistenteRecebimento.LocalRecebimento) = False Then
                    resultExec.AddMensagem("O local de recebimento [" & DTOAssistenteRecebimento.LocalRecebimento & "] não existe!")
                End If

                ' Assumes the receipt type values run contiguously from TotalParc to
                ' TotalParcParteRes. A new type outside that range is rejected until these bounds
                ' change.
                If DTOAssistenteRecebimento.TipoRecebimento > EnumeradoresVenda.TipoRecebimento.TotalParcParteRes Or DTOAssistenteRecebimento.TipoRecebimento < EnumeradoresVenda.TipoRecebimento.TotalParcelas Then
                    resultExec.AddMensagem("O tipo de recebimento [" & DTOAssistenteRecebimento.TipoRecebimento & "] não existe!")
                End If

                'validação adicionada pois no combo da tela, sempre retorna um dos itens seguintes independentemente do vencimento ser alterado para 1 ou 2
                If (DTOAssistenteRecebimento.VencimentoResiduo < 0) Or (DTOAssistenteRecebimento.VencimentoResiduo > 1) Then
                    resultExec.AddMensagem("O Vencimento residuo está fora do intervalo aceito [0,1]!")
                End If

                'Ao informar o valor para o juros pré-datado, devemos obrigatoriamente definir a data de vencimento dele
                If DTOAssistenteRecebimento.ValorJurosPreDatado > 0 _
                   AndAlso DTOAssistenteRecebimento.DataParcelaPreDatada = Nothing Then
                    resultExec.AddMensagem("A data para cobrança referente ao Juros perdido pelos cheques pré-datados deve ser informada, quando se informa o valor do juros pré-datado.")
                End If

                'Caso haja algum erro, interrompe o método sem validar mais as informações do DTO de recebimento
                If resultExec.Mensagem.Length > 0 Then
                    resultExec.Sucesso = False
                    Return resultExec
                End If

                strErro = String.Empty
                If DTOAssistenteRecebimento.OrigemRecebimento = EnumeradoresVenda.OrigemRecebimento.Venda Then
                    strErro = ValidarRecebimentoVendaParcelas(DTOAssistenteRecebimento, validarAlcada)
                    If Not String.IsNullOrEmpty(strErro) Then resultExec.AddMensagem(strErro)
                Else
                    strErro = ValidaRecebimentoPropostaParcelas(DTOAssistenteRecebimento, validarAlcada)
                    If Not String.IsNullOrEmpty(strErro) Then resultExec.AddMensagem(strErro)
                End If

                'Trecho de validação das informação recebimento -> parcelas
                'Definir se informação do valor total lançado esta condizente com a soma do valor de todas as parcela, 
                Dim tmpResult As New ResultadoExecucao
                tmpResult = ValidarFormasDePagamento(dtoFormaPagamento, DTOAssistenteRecebimento.DataRecebimento, DTOAssistenteRecebimento.UsuarioLogado, DTOAssistenteRecebimento.Empresa, DTOAssistenteRecebimento.OrigemRecebimento, DTOAssistenteRecebimento.Parcelas)

                If Not tmpResult.Sucesso Then
                    resultExec.AddMensagem(tmpResult.Mensagem)
                End If

                Dim listaRecebimentosLancados As List(Of DTORecebimentoLancado)
                listaRecebimentosLancados = CriaListaRecebLancado(dtoFormaPagamento)

                Dim somaValorTotalRecebForma As Double = Math.Round(listaRecebimentosLancados.Sum(Function(r) r.valor), 2)
                Dim somaValorTotalLiquidoParcelas As Double = Math.Round(DTOAssistenteRecebimento.Parcelas.Sum(Function(p) p.ValorLiquidoRecebido), 2)

                If DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalParcParteRes Then

                    Dim somaResiduo As Double = Math.Round(DTOAssistenteRecebimento.Parcelas.Sum(Function(p) p.ValorResiduoLanc), 2)
                    ' The residual launched on each installment counts as received in this mode,
                    ' so it is added to the installment total.
                    somaValorTotalLiquidoParcelas += somaResiduo

                    Dim somaVencimento As Double = Math.Round(DTOAssistenteRecebimento.Parcelas.Sum(Function(p) p.ValorResiduo), 2)
                    Dim somaValorLiquidoSemRes As Double = Math.Round(DTOAssistenteRecebimento.Parcelas.Sum(Function(p) p.ValorLiquidoReceber - p.ValorDescontoLanc + p.ValorAcrescimoLanc), 2)

                    'Validar somaVencimento, este valor corresponde ao que a empresa quer cobrar do cliente de forma proporcional nas parcelas com resíduo.
                    'Caso de apropriação de residuo via Parâmetro, o somaValorLiquidoSemRes será maior que o somaValorTotalLiquidoParcelas, pois
                    'somaValorTotalLiquidoParcelas - tem o resíduo distribuido nas parcelas
                    'somaValorLiquidoSemRes - tem o resíduo apropriado integralmente em uma parcela
                    If somaVencimento > 0 Then
                        ' Both bounds are strict. With installments netting 1000.00 and a residual
                        ' of 50.00, the amount received must be above 1000.00 and below 1050.00,
                        ' so exactly 1000.00 or 1050.00 is rejected.
                        If valorLiquidoRecebido <= somaValorLiquidoSemRes OrElse valorLiquidoRecebido >= Math.Round(somaValorLiquidoSemRes + somaVencimento, 2) Then
                            resultExec.AddMensagem("O valor total lançado deve ser maior que o total das parcelas e menor que o total das parcelas + resíduo.! " &
                                              "Valor liquido recebido: " & valorLiquidoRecebido & ". Valor parcelas + resíduos: " & Math.Round(somaVencimento + somaValorLiquidoSemRes, 2) & " " &
                                              "Valor total das parcelas: " & somaValorLiquidoSemRes)
                        End If
                    Else
                        resultExec.AddMensagem("Esta opção de recebimento só pode ser usada em parcelas que possuam resíduos!")
                    End If

                    ' In the partial-residual mode the typed total, not the installment sum, must
                    ' equal the payment-method total exactly. Only the method total is rounded to
                    ' 2 decimals here, so the typed value needs no more than two decimals to
                    ' match.
                    If valorLiquidoRecebido <> somaValorTotalRecebForma Then
                        resultExec.AddMensagem("O valor total lançado deve ser igual ao valor total recebido nas formas de pagamento! " &
                                                  "Valor liquido recebido: " & valorLiquidoRecebido & ". Valor recebido nas formas de pagamento: " & somaValorTotalRecebForma)
                    End If

                Else
                    ' In every other mode the amount typed by the user is not used. The
                    ' installments' net total and the payment-method total are each rounded to 2
                    ' decimals and must be exactly equal.
                    If somaValorTotalLiquidoParcelas <> somaValorTotalRecebForma Then
                        resultExec.AddMensagem("O valor total lançado deve ser igual ao valor total recebido nas formas de pagamento! " &
                                                  "Valor liquido recebido: " & somaValorTotalLiquidoParcelas & ". Valor recebido nas formas de pagamento: " & somaValorTotalRecebForma)
                    End If
                End If

                ' Any message from the installment, payment-method or total checks marks the
                ' result as failed.
                If resultExec.Mensagem.Length > 0 Then
                    resultExec.Sucesso = False
                    Return resultExec
                End If

                Return resultExec

            Catch ex As Exception
                ' Rethrows the exception with its original stack trace, without adding any
                ' message.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Basta acrescentar aqui os novos locais de recebimento para que sejam consideradas validos.
        ''' </summary>
        Private Function LocalDeRecebimentoExiste(ByVal local As EnumeradoresVenda.LocalRecebimento) As Boolean
            ' A place of receipt not listed here is reported as nonexistent, even when it is a
            ' valid enum member.
            Dim listLocaisValidos As New List(Of EnumeradoresVenda.LocalRecebimento) From {
                EnumeradoresVenda.LocalRecebimento.AssistRecebimento, EnumeradoresVenda.LocalRecebimento.Recebimento, EnumeradoresVenda.LocalRecebimento.RecebimentoAuto,
                EnumeradoresVenda.LocalRecebimento.RecebimentoAssociativo, EnumeradoresVenda.LocalRecebimento.RecebimentoAssociativoAuto, EnumeradoresVenda.LocalRecebimento.Webservice,
                EnumeradoresVenda.LocalRecebimento.Pix, EnumeradoresVenda.LocalRecebimento.ProUau
            }
            Return listLocaisValidos.Contains(local)
        End Function
    End Class

End Namespace
