' Validation for the installment-receipt wizard, with three private checks. One checks proposal
' headers and the bank, account and accounting-history fields used for electronic credit. One
' checks contract installments against accounts receivable. One checks proposal installments. Each
' runs every check, collects one message per failed rule in a ResultadoExecucao and returns its
' Mensagem, so a single call reports all problems together. ValidarRecebimentoProposta also strips
' line breaks from the DTO's HistContabil, Banco and Conta in place, so the caller sees the
' cleaned values afterwards.
Imports UAU.ContratosVendas
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.Comp.Financeiro
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Gerenciadores.GerContratosDataSet
Imports Talledex.UAU.Vendas.Gerenciadores.GerContratosDataSet.RecebimentosAlterarDataTable
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.CalculoParcelas.DTOs
Imports Talledex.UAU.RegistroRecebiveis.Interfaces
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.RegistroRecebiveis.DataProviders
Imports Talledex.UAU.CalculoParcelas.Exceptions
Imports Talledex.UAU.CalculoParcelas.Interfaces

Namespace Gerenciadores
Partial Public Class GerRecebimento
    ' _GerRecebimento is the interface that ComClass declared for the class in another version; a class can't inherit it.
#If False Then
    Inherits GerRecebimento._GerRecebimento
#End If

    ''' <summary>
    ''' Checks the proposals behind the installments and, only when the payment form has electronic
    ''' credits, the financial-control fields. It relies on the DTO's Empresa, DataRecebimento,
    ''' pre-dated fields and Parcelas, plus dtoFormaPagamento.CredEletro.
    ''' </summary>
    Private Function ValidarRecebimentoProposta(DTOAssistenteRecebimento As DTOAssistenteRecebimento, dtoFormaPagamento As DTOFormaPagamento) As String
        Try
            Dim resultadoValidacao As New ResultadoExecucao
            Dim listaProspect As New List(Of String)
            Dim objProspect As New Prospect
            Dim objProspectClass As New GerProspect
            Dim objObrasReserva As New ObraReserva

            Using objGerPropostaVenda As New GerPropostaVenda
                ' Each proposal is checked once. The key Obra|NumVenda is compared
                ' case-insensitively, so installments ("OB1", 10) and ("ob1", 10) produce a single
                ' lookup and a single set of messages.
                For Each linhaParcela As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                    If listaProspect.Contains(linhaParcela.Obra & "|" & linhaParcela.NumVenda, StringComparer.CurrentCultureIgnoreCase) Then
                        Continue For
                    End If
                    listaProspect.Add(linhaParcela.Obra & "|" & linhaParcela.NumVenda)

                    ' When no proposal row is found, only the "does not exist" message is added.
                    ' The date, prospect and billing-pattern checks need the proposal row, so they
                    ' run only in the Else branch.
                    Dim objPropostaVenda As PropostaVenda = objGerPropostaVenda.ConsultarPropostaPorChaveEmpresaObra(linhaParcela.NumVenda, DTOAssistenteRecebimento.Empresa, linhaParcela.Obra)
                    If objPropostaVenda.RowCount = 0 Then
                        resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "] A proposta informada não existe!")
                    Else
                        If DTOAssistenteRecebimento.DataRecebimento < objPropostaVenda.DataProposta_pven Then
                            resultadoValidacao.AddMensagem("A data de recebimento não pode ser inferior a data da proposta!")
                        End If
                        ' The pre-dated due date is compared only when pre-dated interest is
                        ' positive. With zero interest, DataParcelaPreDatada is ignored.
                        If DTOAssistenteRecebimento.ValorJurosPreDatado > 0 AndAlso DTOAssistenteRecebimento.DataParcelaPreDatada < objPropostaVenda.DataProposta_pven Then
                            resultadoValidacao.AddMensagem("A data de vencimento da parcela pré-datada não pode ser inferior a data da proposta!")
                        End If
                        ' The proposal's client prospect is loaded by NumPptCliente_pven. A DBNull
                        ' CodPes_ppt is what marks it as not migrated.
                        Dim CodProspect As Prospect = objProspectClass.ConsultarProspectPorChave(objPropostaVenda.NumPptCliente_pven)
                        If IsDBNull(CodProspect.DefaultView.Fields.Item("CodPes_ppt").Value) Then
                            resultadoValidacao.AddMensagem("[" & objPropostaVenda.NumPptCliente_pven & "] O prospect não está migrado!")
                        End If
                        ' A DBNull NumPcb_pven on the proposal means no billing pattern is set.
                        If IsDBNull(objPropostaVenda.DefaultView.Fields.Item("NumPcb_pven").Value) Then
                            resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "] A proposta informada não possui padrão de cobrança!")
                        End If
                    End If
                Next
            End Using


            ' Everything from here down to the return applies only when at least one electronic
            ' credit is present. Without one, only the proposal checks above can produce messages.
            If dtoFormaPagamento.CredEletro.Count > 0 Then

                Dim lancarContabil As Boolean
                Using gerConfig As New GerConfiguracoesUAU
                    ' lancarContabil is True only when the company setting WHistoricoContabil,
                    ' upper-cased, equals "SIM". So "sim" or "Sim" also enable it, and any other
                    ' value disables it. This flag decides which field-combination rule applies at
                    ' the end.
                    lancarContabil = IIf(gerConfig.ConsultaConfigEmpresa(DTOAssistenteRecebimento.Empresa, "WHistoricoContabil", "").ToUpper <> "SIM", False, True)
                End Using
                Using objBoleto As New Boletos.GerBoleto
                    'Tratamento para remover quebra de linha dos campos de mensagem.
                    If Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.HistContabil) Then
                        ' Line breaks are removed before the field is tested for blankness below.
                        ' The cleaned text is written back into the DTO, not just into a local
                        ' variable.
                        DTOAssistenteRecebimento.HistContabil = objBoleto.RemoverCRLFMensagem(DTOAssistenteRecebimento.HistContabil, False)
                    End If

                    If Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Banco) Then
                        'Tratamento para remover quebra de linha dos campos de mensagem.
                        DTOAssistenteRecebimento.Banco = objBoleto.RemoverCRLFMensagem(DTOAssistenteRecebimento.Banco, False)

                        'Verifica se existe o banco informado
                        Using objBanco As New GerBanco
                            ' An empty result set means the bank code does not exist.
                            ' Whitespace-only Banco values never reach this lookup.
                            Dim bancoConsultado As Bancos = objBanco.ConsultarBancoPorChave(DTOAssistenteRecebimento.Banco)
                            If bancoConsultado.RowCount = 0 Then
                                resultadoValidacao.AddMensagem("O banco informado para controle financeiro não existe.")
                            End If
                        End Using
                    End If

                    If Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Conta) Then
                        'Tratamento para remover quebra de linha dos campos de mensagem.
                        DTOAssistenteRecebimento.Conta = objBoleto.RemoverCRLFMensagem(DTOAssistenteRecebimento.Conta, False)

                        'Verifica se existe a conta informada
                        If Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Banco) Then
                            ' The account is looked up only when a bank was also given, keyed by
                            ' company, bank and account. A Nothing result is treated as "account
                            ' not found".
                            Using objGerPermissoes As New GerBanco
                                Dim contaCorrenteConsultada As CCorrenteInfo = objGerPermissoes.ConsultaContaCorrente(DTOAssistenteRecebimento.Empresa, DTOAssistenteRecebimento.Banco, DTOAssistenteRecebimento.Conta)
                                If IsNothing(contaCorrenteConsultada) Then
                                    resultadoValidacao.AddMensagem("A conta corrente informada para controle financeiro não existe.")
                                End If
                            End Using
                        End If
                    End If
                End Using

                ' Each installment's work is loaded from the reserve table. If no row loads,
                ' nothing is reported. Installments sharing a work repeat its messages once per
                ' installment.
                For Each linhaParcela As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                    If objObrasReserva.LoadByPrimaryKey(DTOAssistenteRecebimento.Empresa, linhaParcela.Obra) Then
                        'Para efetuar o controle do crédito eletrônico é necessário consistir:
                        If IsDBNull(objObrasReserva.DefaultView.Fields.Item("CAPEntradaReceb_obrv").Value) Then
                            resultadoValidacao.AddMensagem("Para efetuar o controle financeiro do crédito eletrônico, o CAP de entrada deve estar preenchido no cadastro da obra.")
                        End If
                        If IsDBNull(objObrasReserva.DefaultView.Fields.Item("CodCategFinanEntReceb_obrv").Value) Then
                            resultadoValidacao.AddMensagem("Para efetuar o controle financeiro do crédito eletrônico, a categoria do controle financeiro deve estar preenchida no cadastro da obra.")
                        End If
                    End If
                Next

                ' The field-combination rules use & "" so that Nothing counts as empty. A
                ' whitespace-only value counts as filled here, even though the lookups above
                ' skipped it.
                If lancarContabil Then
                    ' With accounting enabled, history, bank and account must all be filled or all
                    ' be blank. For example, history "X", bank "001" and account "" is rejected,
                    ' while all three blank passes.
                    If (DTOAssistenteRecebimento.HistContabil & "" <> "" And DTOAssistenteRecebimento.Banco & "" <> "" And DTOAssistenteRecebimento.Conta & "" <> "") Or (DTOAssistenteRecebimento.HistContabil & "" = "" And DTOAssistenteRecebimento.Banco & "" = "" And DTOAssistenteRecebimento.Conta & "" = "") Then
                        ' Ok
                    Else
                        resultadoValidacao.AddMensagem("Para efetuar o controle financeiro do crédito eletrônico, devem estar preenchidos os campos histórico contábil, banco e conta.")
                    End If
                Else
                    If DTOAssistenteRecebimento.HistContabil & "" = "" Then
                        ' And binds tighter than Or, so this reads (bank and account both filled)
                        ' or (both blank). Giving only one of the two is rejected when no history
                        ' is given.
                        If DTOAssistenteRecebimento.Banco & "" <> "" And DTOAssistenteRecebimento.Conta & "" <> "" Or (DTOAssistenteRecebimento.Banco & "" = "" And DTOAssistenteRecebimento.Conta & "" = "") Then
                            'Ok
                        Else
                            resultadoValidacao.AddMensagem("Para efetuar o controle financeiro do crédito eletrônico, devem estar preenchidos os campos banco e conta.")
                        End If
                    Else
                        ' Once a history is given without accounting enabled, both bank and
                        ' account become mandatory.
                        If DTOAssistenteRecebimento.Banco & "" = "" Or DTOAssistenteRecebimento.Conta & "" = "" Then
                            resultadoValidacao.AddMensagem("Ao informar o histórico do lançamento contábil, o banco e a conta devem ser informados.")
                        End If
                    End If
                End If
            End If

            ' The returned text is built only from the messages added above.
            Return resultadoValidacao.Mensagem

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack intact, so this Try adds
            ' no handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates installments of a sales contract against accounts receivable. validarAlcada
    ''' switches on the discount-limit and discount-permission checks for installments with a
    ''' positive discount.
    ''' </summary>
    Private Function ValidarRecebimentoVendaParcelas(DTOAssistenteRecebimento As DTOAssistenteRecebimento, validarAlcada As Boolean) As String
        Try
            Dim resultadoValidacao As New ResultadoExecucao
            Using gerParcelas As New GerContasReceber

                Dim obraPossuiPermissao As String = String.Empty

                'Verifica se as parcelas informadas existem e são válidas para recebimento
                For Each linhaParcela As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                    Dim objParcelasReceber As New ContasReceber
                    ' The receivable is looked up by company, NumParc, NumParcGer, NumVenda, Obra
                    ' and TipoParc. When no row is found, only the "does not exist" message is
                    ' added for that installment.
                    objParcelasReceber = gerParcelas.ConsultarContasReceberPorChave(DTOAssistenteRecebimento.Empresa, linhaParcela.NumParc, linhaParcela.NumParcGer, linhaParcela.NumVenda, linhaParcela.Obra, linhaParcela.TipoParc)
                    If objParcelasReceber.RowCount = 0 Then
                        resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] A parcela informada não existe em contas a receber!")
                    Else

                        If String.IsNullOrWhiteSpace(linhaParcela.ObraFiscal) Then
                            resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] A ObraFiscal não foi informada!")
                        End If

                        ' The principal must be strictly positive, so a zero principal is rejected
                        ' as well as a negative one.
                        If linhaParcela.ValorPrincLanc <= 0 Then
                            resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] O valor principal recebido não pode ser menor ou igual a zero!")
                        End If

                        ' A negative discount is rejected outright. A zero discount skips the
                        ' limit and permission checks. A positive discount is checked only when
                        ' validarAlcada is True.
                        If linhaParcela.ValorDescontoLanc < 0 Then
                            resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] O valor do desconto não pode ser menor que zero!")
                        ElseIf linhaParcela.ValorDescontoLanc > 0 And validarAlcada Then
                            'Verifica alçada de desconto para a venda
                            'da parcela
                            Dim resultadoAlçada As New ResultadoExecucao
                            Using objAlcada As New GerAlcada
                                ' The discount limit is measured against the net amount plus the
                                ' surcharge being posted. For example, a net of 1000, a surcharge
                                ' of 50 and a discount of 30 are checked as 30 against a base of
                                ' 1050. The proposal variant below uses the net amount alone.
                                resultadoAlçada = objAlcada.ValidaAlcadaUsuario(
                                    DTOAssistenteRecebimento.Empresa, linhaParcela.Obra, String.Empty, String.Empty, linhaParcela.ValorDescontoLanc,
                                    DTOAssistenteRecebimento.UsuarioLogado, GerAlcada.EnumTipoAlcada.DescontoEmRecebimentoDeParcelas, linhaParcela.ValorLiquidoReceber + linhaParcela.ValorAcrescimoLanc)
                            End Using
                            If Not resultadoAlçada.Sucesso Then
                                resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] O usuário não tem alçada para aplicar o desconto no recebimento da parcela!")
                            End If

                            'Verifica permissão para aplicar desconto
                            Using objPermissoes As New GerPermissoes
                                If obraPossuiPermissao.ToUpper <> linhaParcela.Obra.ToUpper Then
                                    ' Besides the limit, the user needs the FIDESCONTO permission
                                    ' at approval level on the installment's work. A failed check
                                    ' adds its own message, separate from the limit message.
                                    Dim resultadoPermissao As Comp.Seguranca.ValidadePermissao = objPermissoes.UsuarioPossuiPermissao(DTOAssistenteRecebimento.UsuarioLogado, DTOAssistenteRecebimento.Empresa, linhaParcela.Obra, "FIDESCONTO", EnumPermissaoUAU.Autorizacao_Aprovacao)
                                    If resultadoPermissao.TemPermissao = False Then
                                        'Não possui permissão para aplicar desconto na obra informada!
                                        resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] O usuário não tem permissão para aplicar desconto nessa Obra!")
                                    End If
                                End If
                            End Using
                        End If
                    End If
                Next
            End Using
            Return resultadoValidacao.Mensagem

        Catch ex As Exception
            ' Rethrows unchanged, as in the other validators.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates proposal installments before receipt. Each must exist in the proposal and must not
    ''' already be received, and it gets the same ObraFiscal, principal and discount rules as
    ''' contract installments. validarAlcada again controls the limit and permission checks.
    ''' </summary>
    Private Function ValidaRecebimentoPropostaParcelas(DTOAssistenteRecebimento As DTOAssistenteRecebimento, validarAlcada As Boolean) As String
        Try
            Dim resultadoValidacao As New ResultadoExecucao
            Using objPropostaVenda As New GerPropostaVenda
                Dim objParcelas As PropostaParcela
                Dim objParcelasRecebida As PropostaParcelaRecebida

                Dim obraPossuiPermissao As String = String.Empty

                'Verifica se as parcelas informadas existem e são válidas para recebimento
                For Each linhaParcela As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                    objParcelas = New PropostaParcela
                    ' The proposal installment is looked up by NumVenda, company, Obra, NumParc,
                    ' NumParcGer and TipoParc. When none is found, the remaining checks for that
                    ' installment are skipped.
                    objParcelas = objPropostaVenda.ConsultarParcelaPropostaPorChave(linhaParcela.NumVenda, DTOAssistenteRecebimento.Empresa, linhaParcela.Obra, linhaParcela.NumParc, linhaParcela.NumParcGer, linhaParcela.TipoParc)
                    If objParcelas.RowCount = 0 Then
                        resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] A parcela informada não existe na proposta!")
                    Else
                        objParcelasRecebida = New PropostaParcelaRecebida
                        ' The received-installment lookup uses only NumVenda, NumParc, NumParcGer
                        ' and TipoParc, without company or work. Any matching row marks the
                        ' installment as already received.
                        objParcelasRecebida = objPropostaVenda.ConsultarParcelaPropostaRecebidaPorChave(linhaParcela.NumVenda, linhaParcela.NumParc, linhaParcela.NumParcGer, linhaParcela.TipoParc)
                        If objParcelasRecebida.RowCount > 0 Then
                            resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] A parcela informada já foi recebida!")
                        End If
                        If String.IsNullOrWhiteSpace(linhaParcela.ObraFiscal) Then
                            resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] A ObraFiscal não foi informada!")
                        End If

                        If linhaParcela.ValorPrincLanc <= 0 Then
                            resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] O valor principal recebido não pode ser menor ou igual a zero!")
                        End If

                        If linhaParcela.ValorDescontoLanc < 0 Then
                            resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] O valor do desconto não pode ser menor que zero!")
                        ElseIf linhaParcela.ValorDescontoLanc > 0 And validarAlcada Then
                            'Verifica alçada de desconto para a venda
                            'da parcela
                            Dim resultadoAlçada As New ResultadoExecucao
                            Using objAlcada As New GerAlcada
                                ' Here the limit base is the net amount only, with no surcharge
                                ' added. A discount of 30 on a net of 1000 is checked against
                                ' 1000.
                                resultadoAlçada = objAlcada.ValidaAlcadaUsuario(
                                     DTOAssistenteRecebimento.Empresa, linhaParcela.Obra, String.Empty, String.Empty, linhaParcela.ValorDescontoLanc,
                                     DTOAssistenteRecebimento.UsuarioLogado, GerAlcada.EnumTipoAlcada.DescontoEmRecebimentoDeParcelas, linhaParcela.ValorLiquidoReceber)
                            End Using

                            If Not resultadoAlçada.Sucesso Then
                                resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] O usuário não tem alçada para aplicar o desconto no recebimento da parcela!")
                            End If

                            'Verifica permissão para aplicar desconto
                            Using objPermissoes As New GerPermissoes
                                If obraPossuiPermissao.ToUpper <> linhaParcela.Obra.ToUpper Then
                                    ' The same per-work FIDESCONTO approval permission is required
                                    ' as for contract installments.
                                    Dim resultadoPermissao As Comp.Seguranca.ValidadePermissao = objPermissoes.UsuarioPossuiPermissao(DTOAssistenteRecebimento.UsuarioLogado, DTOAssistenteRecebimento.Empresa, linhaParcela.Obra, "FIDESCONTO", EnumPermissaoUAU.Autorizacao_Aprovacao)
                                    If resultadoPermissao.TemPermissao = False Then
                                        'Não possui permissão para aplicar desconto na obra informada!
                                        resultadoValidacao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-[" & linhaParcela.Obra & "]-[" & linhaParcela.NumVenda & "]-[" & linhaParcela.NumParc & "]-[" & linhaParcela.NumParcGer & "]-[" & linhaParcela.TipoParc & "] O usuário não tem permissão para aplicar desconto nessa Obra!")
                                    End If
                                End If
                            End Using
                        End If
                    End If
                Next
            End Using
            ' All messages collected for every installment are returned together.
            Return resultadoValidacao.Mensagem

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
