' Validates receipt requests before they are posted. It collects every problem as a Portuguese
' message in a ResultadoExecucao instead of stopping at the first one.
' ValidarRecebimentoSimplificado is the public entry point: it sorts the parcels, hands them to
' the sale validator or the proposal validator according to OrigemRecebimento, then adds a
' net-value rule for partial receipts. Each private validator checks every distinct obra/contract
' pair once against its sale or proposal, and then checks each parcel on its own.
' ValidarRecebimentoVenda applies the same sale checks to the assistant DTO and adds bank, account
' and accounting-history rules for electronic credits. Every method rethrows exceptions unchanged.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Tabelas = Talledex.UAU.Repositorio
Namespace Gerenciadores
Partial Public Class GerRecebimento
#Region "Validacões"

    ''' <summary>
    ''' Validates the sale side of a simplified receipt and returns the accumulated message text,
    ''' which is empty when every check passed. The first loop runs sale-level checks once per
    ''' obra|contract pair. The second loop runs parcel-level checks on every parcel, including
    ''' parcels whose sale was already reported as missing.
    ''' </summary>
    Private Function ValidarRecebimentoSimplificadoVenda(ByVal dtoRecebimentoSimplificado As DTORecebimentoSimplificado) As String

        ' Holds the "obra|contrato" keys already validated, so a sale with several parcels is
        ' queried only once. For example, parcels (O1,C5,1) and (O1,C5,2) lead to a single
        ' ConsultarVendaPorChave call and at most one set of sale messages.
        Dim lstObraNumContrato As New List(Of String)
        Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao

        Try

            'Vendas
            Using gerVenda As New Talledex.UAU.Comp.GerVenda

                'Parcelas
                For Each DTORecebimentoParcela As DTORecebimentoParcelaSimplificada In dtoRecebimentoSimplificado.Parcelas

                    ' The lookup ignores case under the current culture while the key is stored as
                    ' given, so "ob1|10" and "OB1|10" count as the same sale.
                    If Not lstObraNumContrato.Contains(DTORecebimentoParcela.Obra & "|" & DTORecebimentoParcela.NumeroContrato, StringComparer.CurrentCultureIgnoreCase) Then

                        lstObraNumContrato.Add(DTORecebimentoParcela.Obra & "|" & DTORecebimentoParcela.NumeroContrato)
                        'Venda existe?
                        Dim Venda As Tabelas.Vendas = gerVenda.ConsultarVendaPorChave(dtoRecebimentoSimplificado.Empresa, DTORecebimentoParcela.Obra, DTORecebimentoParcela.NumeroContrato)

                        ' A missing sale adds one message and skips the date and
                        ' pending-maintenance checks, because there is no sale row to read
                        ' Data_Ven from.
                        If Venda.RowCount = 0 Then

                            resultadoExecucao.AddMensagem("[" & dtoRecebimentoSimplificado.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumeroContrato & "] A venda informada não existe!")

                        Else

                            'Data 
                            If dtoRecebimentoSimplificado.DataRecebimento < Venda.Data_Ven Then
                                resultadoExecucao.AddMensagem("A data de recebimento não pode ser inferior a data da venda!")
                            End If

                            ' The pre-dated parcel due date is compared with the sale date only
                            ' when pre-dated interest is positive. With zero or negative interest,
                            ' DataParcelaPreDatada is never checked.
                            If dtoRecebimentoSimplificado.ValorJurosPreDatado > 0 Then

                                If dtoRecebimentoSimplificado.DataParcelaPreDatada < Venda.Data_Ven Then
                                    resultadoExecucao.AddMensagem("A data de vencimento da parcela pré-datada não pode ser inferior a data da venda!")
                                End If

                            End If

                            ' DateTime.MinValue counts as "no new due date supplied", so a
                            ' NovaDataVenc that was never set cannot trigger the message below.
                            If dtoRecebimentoSimplificado.NovaDataVenc <> DateTime.MinValue Then

                                If dtoRecebimentoSimplificado.NovaDataVenc < Venda.Data_Ven Then
                                    resultadoExecucao.AddMensagem("A nova data de vencimento, utilizada para parcelas que são criadas em recebimentos parciais, não pode ser inferior a data da venda!")
                                End If

                            End If

                            ' Asks GerVenda whether the sale has pending maintenance history,
                            ' using TipoValidacao Tudo. If the result reports Pendente, the
                            ' receipt is blocked for that sale.
                            Dim dtoManutencoes As New Talledex.UAU.Comp.DTOParmsVendaHistPendente
                            dtoManutencoes.Empresa = dtoRecebimentoSimplificado.Empresa
                            dtoManutencoes.Obra = DTORecebimentoParcela.Obra
                            dtoManutencoes.NumeroVenda = DTORecebimentoParcela.NumeroContrato
                            dtoManutencoes.TipoValidacao = Talledex.UAU.Comp.EnTipoValidacao.Tudo
                            Dim result = gerVenda.VendaHistPendente(dtoManutencoes)

                            If result.Pendente Then

                                resultadoExecucao.AddMensagem("[" & dtoRecebimentoSimplificado.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumeroContrato & "] Não será possível realizar o recebimento, pois a venda escolhida possui manutenções pendentes.")

                            End If

                        End If

                    End If

                Next

            End Using

            'Contas a Receber
            Using gerContasReceber As New Talledex.UAU.Comp.GerContasReceber

                Dim msgCampanha As String = String.Empty
                ' Full parcel keys (obra|contract|parcel|general parcel|type) seen so far in this
                ' request, used to detect repeated parcels.
                Dim lstPrimarykeys As New List(Of String)

                For Each DTORecebimentoParcela As DTORecebimentoParcelaSimplificada In dtoRecebimentoSimplificado.Parcelas

                    Dim ContasReceber As New Tabelas.ContasReceber
                    ' Each parcel must exist in contas a receber under the company, both parcel
                    ' numbers, the contract, the obra and the parcel type.
                    ContasReceber = gerContasReceber.ConsultarContasReceberPorChave(dtoRecebimentoSimplificado.Empresa, DTORecebimentoParcela.NumParc, DTORecebimentoParcela.NumParcGer, DTORecebimentoParcela.NumeroContrato, DTORecebimentoParcela.Obra, DTORecebimentoParcela.TipoParc)

                    If ContasReceber.RowCount = 0 Then

                        resultadoExecucao.AddMensagem("[" & dtoRecebimentoSimplificado.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumeroContrato & "]-" & "[" & DTORecebimentoParcela.NumParc & "]-" &
                                                      "[" & DTORecebimentoParcela.NumParcGer & "]-" & "[" & DTORecebimentoParcela.TipoParc & "] A parcela informada não existe em contas a receber!")

                    End If

                    ' The duplicate test runs before the key is added, so the first occurrence
                    ' passes and each later identical one adds a message. Three copies of the same
                    ' parcel give two messages. The comparison ignores case.
                    If lstPrimarykeys.Contains(DTORecebimentoParcela.Obra & "|" & DTORecebimentoParcela.NumeroContrato & "|" & DTORecebimentoParcela.NumParc & "|" & DTORecebimentoParcela.NumParcGer & "|" & DTORecebimentoParcela.TipoParc, StringComparer.CurrentCultureIgnoreCase) Then

                        resultadoExecucao.AddMensagem("[" & dtoRecebimentoSimplificado.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumeroContrato & "]-" & "[" & DTORecebimentoParcela.NumParc & "]-" &
                                "[" & DTORecebimentoParcela.NumParcGer & "]-" & "[" & DTORecebimentoParcela.TipoParc & "] A parcela está duplicada na lista.!")

                    End If

                    lstPrimarykeys.Add(DTORecebimentoParcela.Obra & "|" & DTORecebimentoParcela.NumeroContrato & "|" & DTORecebimentoParcela.NumParc & "|" & DTORecebimentoParcela.NumParcGer & "|" & DTORecebimentoParcela.TipoParc)

                Next

            End Using

            ' Assigning to the function name sets the return value. The public caller appends this
            ' text only when it is non-empty.
            ValidarRecebimentoSimplificadoVenda = resultadoExecucao.Mensagem

        Catch ex As Exception
            ' A bare Throw rethrows the exception and keeps its original stack trace.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Proposal counterpart of the sale validator. For each distinct obra/contract it checks that
    ''' the proposal exists and that dates are not before DataProposta_pven. It also requires a
    ''' migrated prospect, a billing pattern and status 2. Each parcel must then exist in the
    ''' proposal, must not already be received, and must not appear twice.
    ''' </summary>
    Private Function ValidarRecebimentoSimplificadoProposta(ByVal dtoRecebimentoSimplificado As DTORecebimentoSimplificado) As String

        Dim lstObraNumContrato As New List(Of String)
        Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
        ' The same GerProspect instance is reused for every distinct proposal in the loop below.
        Dim GerProspect As New Talledex.UAU.Comp.GerProspect
        Dim Prospect As New Talledex.UAU.Repositorio.Prospect

        Try

            'Proposta
            Using gerPropostaVenda As New Talledex.UAU.Comp.GerPropostaVenda

                'Parcelas
                For Each DTORecebimentoParcela As DTORecebimentoParcelaSimplificada In dtoRecebimentoSimplificado.Parcelas

                    If Not lstObraNumContrato.Contains(DTORecebimentoParcela.Obra & "|" & DTORecebimentoParcela.NumeroContrato, StringComparer.CurrentCultureIgnoreCase) Then

                        lstObraNumContrato.Add(DTORecebimentoParcela.Obra & "|" & DTORecebimentoParcela.NumeroContrato)

                        'Proposta existe?
                        Dim PropostaVenda As Tabelas.PropostaVenda = gerPropostaVenda.ConsultarPropostaPorChaveEmpresaObra(DTORecebimentoParcela.NumeroContrato, dtoRecebimentoSimplificado.Empresa, DTORecebimentoParcela.Obra)

                        ' A missing proposal adds one message and skips every later proposal-level
                        ' check, because those checks read fields of the proposal row.
                        If PropostaVenda.RowCount = 0 Then

                            resultadoExecucao.AddMensagem("[" & dtoRecebimentoSimplificado.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumeroContrato & "] A proposta informada não existe!")

                        Else

                            'Data 
                            If dtoRecebimentoSimplificado.DataRecebimento < PropostaVenda.DataProposta_pven Then
                                resultadoExecucao.AddMensagem("A data de recebimento não pode ser inferior a data da proposta!")
                            End If

                            If dtoRecebimentoSimplificado.ValorJurosPreDatado > 0 Then

                                If dtoRecebimentoSimplificado.DataParcelaPreDatada < PropostaVenda.DataProposta_pven Then
                                    resultadoExecucao.AddMensagem("A data de vencimento da parcela pré-datada não pode ser inferior a data da proposta!")
                                End If

                            End If

                            If dtoRecebimentoSimplificado.NovaDataVenc <> DateTime.MinValue Then

                                If dtoRecebimentoSimplificado.NovaDataVenc < PropostaVenda.DataProposta_pven Then
                                    resultadoExecucao.AddMensagem("A nova data de vencimento, utilizada para parcelas que são criadas em recebimentos parciais, não pode ser inferior a data da proposta!")
                                End If

                            End If

                            'Prospect migrado?
                            If IsDBNull(GerProspect.ConsultarProspectPorChave(PropostaVenda.NumPptCliente_pven).DefaultView.Fields("CodPes_ppt").Value) Then
                                ' The prospect row is found through the proposal's
                                ' NumPptCliente_pven. A DBNull CodPes_ppt on that row is reported
                                ' as a prospect that is not migrated.
                                resultadoExecucao.AddMensagem("[" & PropostaVenda.NumPptCliente_pven & "]" & " O prospect não está migrado!")
                            End If

                            ' A proposal whose NumPcb_pven field is DBNull is rejected for having
                            ' no charging pattern.
                            If IsDBNull(PropostaVenda.DefaultView.Fields("NumPcb_pven").Value) Then
                                resultadoExecucao.AddMensagem("[" & dtoRecebimentoSimplificado.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumeroContrato & "] A proposta informada não possui padrão de cobrança!")
                            End If

                            ' Only status 2 is accepted, named Confirmada in the message. Any
                            ' other status value adds a message.
                            If PropostaVenda.DefaultView.Fields("Status_pven").Value <> 2 Then
                                resultadoExecucao.AddMensagem("[" & dtoRecebimentoSimplificado.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumeroContrato & "] O status da proposta informada deve ser 2 - Confirmada!")
                            End If
                        End If
                    End If

                Next

            End Using

            ' A second GerPropostaVenda instance serves the parcel-level lookups. These run for
            ' every parcel, even when the proposal itself was reported missing.
            Using gerPropostaParcela As New Talledex.UAU.Comp.GerPropostaVenda

                Dim msgCampanha As String = String.Empty
                Dim lstPrimarykeys As New List(Of String)

                For Each DTORecebimentoParcela As DTORecebimentoParcelaSimplificada In dtoRecebimentoSimplificado.Parcelas

                    Dim PropostaParcela As New Tabelas.PropostaParcela
                    ' Looks the parcel up inside the proposal by contract, company, obra, both
                    ' parcel numbers and type. An empty result means the parcel is not part of
                    ' that proposal.
                    PropostaParcela = gerPropostaParcela.ConsultarParcelaPropostaPorChave(DTORecebimentoParcela.NumeroContrato, dtoRecebimentoSimplificado.Empresa, DTORecebimentoParcela.Obra, DTORecebimentoParcela.NumParc,
                                                                                          DTORecebimentoParcela.NumParcGer, DTORecebimentoParcela.TipoParc)
                    If PropostaParcela.RowCount = 0 Then

                        resultadoExecucao.AddMensagem("[" & dtoRecebimentoSimplificado.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumeroContrato & "]-" & "[" & DTORecebimentoParcela.NumParc & "]-" &
                                                      "[" & DTORecebimentoParcela.NumParcGer & "]-" & "[" & DTORecebimentoParcela.TipoParc & "] A parcela informada não existe na proposta!")

                    End If

                    'Consultando parcela já recebida
                    Dim PropostaParcelaRecebida As New Tabelas.PropostaParcelaRecebida
                    ' The already-received lookup uses the contract, the two parcel numbers and
                    ' the type, without company or obra. Any returned row marks the parcel as
                    ' already received.
                    PropostaParcelaRecebida = gerPropostaParcela.ConsultarParcelaPropostaRecebidaPorChave(DTORecebimentoParcela.NumeroContrato, DTORecebimentoParcela.NumParc,
                                                                                          DTORecebimentoParcela.NumParcGer, DTORecebimentoParcela.TipoParc)
                    If PropostaParcelaRecebida.RowCount > 0 Then

                        resultadoExecucao.AddMensagem("[" & dtoRecebimentoSimplificado.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumeroContrato & "]-" & "[" & DTORecebimentoParcela.NumParc & "]-" &
                                                      "[" & DTORecebimentoParcela.NumParcGer & "]-" & "[" & DTORecebimentoParcela.TipoParc & "] A parcela informada já foi recebida!")

                    End If

                    ' Same rule as the sale validator: the first occurrence of a parcel key
                    ' passes, each later one adds a message, and case is ignored.
                    If lstPrimarykeys.Contains(DTORecebimentoParcela.Obra & "|" & DTORecebimentoParcela.NumeroContrato & "|" & DTORecebimentoParcela.NumParc & "|" & DTORecebimentoParcela.NumParcGer & "|" & DTORecebimentoParcela.TipoParc, StringComparer.CurrentCultureIgnoreCase) Then
                        resultadoExecucao.AddMensagem("[" & dtoRecebimentoSimplificado.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumeroContrato & "]-" & "[" & DTORecebimentoParcela.NumParc & "]-" &
                                    "[" & DTORecebimentoParcela.NumParcGer & "]-" & "[" & DTORecebimentoParcela.TipoParc & "] A parcela está duplicada na lista.!")
                    End If

                    lstPrimarykeys.Add(DTORecebimentoParcela.Obra & "|" & DTORecebimentoParcela.NumeroContrato & "|" & DTORecebimentoParcela.NumParc & "|" & DTORecebimentoParcela.NumParcGer & "|" & DTORecebimentoParcela.TipoParc)

                Next

            End Using

            ' The caller treats any non-empty text returned here as a validation failure.
            ValidarRecebimentoSimplificadoProposta = resultadoExecucao.Mensagem

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Public entry point. Sucesso starts as True and becomes False at the end if any message was
    ''' collected. This lets all checks run so the caller receives every problem at once rather than
    ''' only the first.
    ''' </summary>
    Public Function ValidarRecebimentoSimplificado(dtoRecebimentoSimplificado As DTORecebimentoSimplificado) As ResultadoExecucao

        Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
        Dim ValidacaoEspecifica As String = String.Empty

        Try

            resultadoExecucao.Sucesso = True

            ' An empty parcel list adds a message but does not stop validation. The later loops
            ' then do nothing, and the net-value rules still run.
            If dtoRecebimentoSimplificado.Parcelas.Count = 0 Then
                resultadoExecucao.AddMensagem("Não foram informadas parcelas para o recebimento! Favor verificar as parcelas do recebimento.")
            End If

            'Ordena pela obra/num contrato 
            dtoRecebimentoSimplificado.Parcelas = dtoRecebimentoSimplificado.Parcelas.OrderBy(Function(f) f.Obra).ThenBy(Function(f) f.NumeroContrato).ToList()

            ' Parcelas has just been replaced by a new list sorted by Obra and then
            ' NumeroContrato, and the caller's DTO sees this change. Any origin other than Venda
            ' is validated as a proposal.
            If dtoRecebimentoSimplificado.OrigemRecebimento = EnumOrigemRecebimento.Venda Then

                ValidacaoEspecifica = ValidarRecebimentoSimplificadoVenda(dtoRecebimentoSimplificado)

                ' The private validators return an empty string on success, so only non-empty text
                ' is appended to the result.
                If Not String.IsNullOrEmpty(ValidacaoEspecifica) Then
                    resultadoExecucao.AddMensagem(ValidacaoEspecifica)
                End If

                'Valor líquido recebido
                If dtoRecebimentoSimplificado.ValorLiquidoRecebido <= 0 And (dtoRecebimentoSimplificado.TipoRecebimento = TipoRecebimento.ParteParcelas Or
                    dtoRecebimentoSimplificado.TipoRecebimento = TipoRecebimento.TotalParcParteRes) Then
                    ' For sales, a zero or negative ValorLiquidoRecebido is rejected when the
                    ' receipt type is ParteParcelas or TotalParcParteRes. For example, value 0
                    ' with TotalParcParteRes adds this message.
                    resultadoExecucao.AddMensagem("É obrigatório informar o valor liquido recebido para recebimentos parciais (Parte parcela ou Total parcela e parte Residuo.)")
                End If

            Else

                ' Proposal receipts go through their own validator, which checks the proposal and
                ' its parcels instead of contas a receber.
                ValidacaoEspecifica = ValidarRecebimentoSimplificadoProposta(dtoRecebimentoSimplificado)

                If Not String.IsNullOrEmpty(ValidacaoEspecifica) Then
                    resultadoExecucao.AddMensagem(ValidacaoEspecifica)
                End If

                'Valor líquido recebido
                If dtoRecebimentoSimplificado.ValorLiquidoRecebido <= 0 And dtoRecebimentoSimplificado.TipoRecebimento = TipoRecebimento.ParteParcelas Then
                    ' For proposals, only ParteParcelas requires a positive net value.
                    ' TotalParcParteRes is not checked on this branch.
                    resultadoExecucao.AddMensagem("É obrigatório informar o valor liquido recebido para recebimentos parciais (Parte parcela.)")
                End If

            End If

            ' Success depends only on whether any message text was collected. A single message
            ' from any branch makes Sucesso False.
            If resultadoExecucao.Mensagem.Length > 0 Then
                resultadoExecucao.Sucesso = False
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validates a receipt built in the assistant and returns the message text, which is empty when
    ''' all checks pass. It runs the sale checks once per obra|sale pair and then the
    ''' electronic-credit deposit rules. It does not check parcel existence or duplicates.
    ''' </summary>
    Private Function ValidarRecebimentoVenda(ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento, ByVal dtoFormaPagamento As DTOFormaPagamento) As String

        Dim resultadoExecucao As New ResultadoExecucao
        Dim lstPrimarykeys As New List(Of String)

        Try

            'Vendas
            Using GerVenda As New Talledex.UAU.Comp.GerVenda

                'Parcelas
                For Each DTORecebimentoParcela As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas

                    ' Keys here combine Obra and NumVenda, and the lookup ignores case. Each sale
                    ' is therefore queried and validated only once, however many of its parcels
                    ' are listed.
                    If Not lstPrimarykeys.Contains(DTORecebimentoParcela.Obra & "|" & DTORecebimentoParcela.NumVenda, StringComparer.CurrentCultureIgnoreCase) Then

                        lstPrimarykeys.Add(DTORecebimentoParcela.Obra & "|" & DTORecebimentoParcela.NumVenda)
                        'Venda existe?

                        Dim Venda As Tabelas.Vendas = GerVenda.ConsultarVendaPorChave(DTOAssistenteRecebimento.Empresa, DTORecebimentoParcela.Obra, DTORecebimentoParcela.NumVenda)

                        ' A missing sale adds one message and skips the date and
                        ' pending-maintenance checks for it.
                        If Venda.RowCount = 0 Then

                            resultadoExecucao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumVenda & "] A venda informada não existe!")

                        Else

                            'Data 
                            If DTOAssistenteRecebimento.DataRecebimento < Venda.Data_Ven Then
                                resultadoExecucao.AddMensagem("A data de recebimento não pode ser inferior a data da venda!")

                            End If

                            ' As in the simplified flow, the pre-dated due date is compared with
                            ' the sale date only when pre-dated interest is positive.
                            If DTOAssistenteRecebimento.ValorJurosPreDatado > 0 Then

                                If DTOAssistenteRecebimento.DataParcelaPreDatada < Venda.Data_Ven Then
                                    resultadoExecucao.AddMensagem("A data de vencimento da parcela pré-datada não pode ser inferior a data da venda!")

                                End If

                            End If

                            ' Same pending-maintenance query as the simplified sale validator,
                            ' with TipoValidacao Tudo. A Pendente result blocks the receipt for
                            ' this sale.
                            Dim dtoManutencoes As New DTOParmsVendaHistPendente
                            dtoManutencoes.Empresa = DTOAssistenteRecebimento.Empresa
                            dtoManutencoes.Obra = DTORecebimentoParcela.Obra
                            dtoManutencoes.NumeroVenda = DTORecebimentoParcela.NumVenda
                            dtoManutencoes.TipoValidacao = EnTipoValidacao.Tudo
                            Dim result = GerVenda.VendaHistPendente(dtoManutencoes)

                            If result.Pendente Then

                                resultadoExecucao.AddMensagem("[" & DTOAssistenteRecebimento.Empresa & "]-" & "[" & DTORecebimentoParcela.Obra & "]-" & "[" & DTORecebimentoParcela.NumVenda & "] Não será possível realizar o recebimento, pois a venda escolhida possui manutenções pendentes.")

                            End If

                        End If

                    End If

                Next

            End Using


            ' The deposit rules below apply only when the payment has at least one electronic
            ' credit. With none, Banco, Conta and HistContabil are neither rewritten nor checked.
            If dtoFormaPagamento.CredEletro.Count > 0 Then

                Dim historicoContabil As Boolean

                Using gerConfiguracoesUAU As New GerConfiguracoesUAU
                    ' The company setting WHistoricoContabil is upper-cased and compared with
                    ' "SIM". Any other value, including an empty one, leaves the history
                    ' requirement off.
                    historicoContabil = IIf(gerConfiguracoesUAU.ConsultaConfigEmpresa(DTOAssistenteRecebimento.Empresa, "WHistoricoContabil", "").ToUpper = "SIM", True, False)
                End Using

                Using gerBoleto As New Comp.Boletos.GerBoleto

                    If Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.HistContabil) Then
                        ' HistContabil, Banco and Conta are passed through RemoverCRLFMensagem and
                        ' written back into the caller's DTO. The existence checks and the later
                        ' rules therefore use the rewritten values.
                        DTOAssistenteRecebimento.HistContabil = gerBoleto.RemoverCRLFMensagem(DTOAssistenteRecebimento.HistContabil, False)
                    End If

                    If Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Banco) Then
                        DTOAssistenteRecebimento.Banco = gerBoleto.RemoverCRLFMensagem(DTOAssistenteRecebimento.Banco, False)
                        Using gerBanco As New GerBanco
                            ' Banco is converted with CInt before the lookup. A non-numeric value
                            ' throws, and the exception propagates through the Catch instead of
                            ' becoming a message.
                            Dim bancoEmpresa As Tabelas.Bancos = gerBanco.ConsultarBancoPorChave(CInt(DTOAssistenteRecebimento.Banco))
                            If bancoEmpresa.RowCount = 0 Then
                                resultadoExecucao.AddMensagem("O banco informado para depósito não existe.")
                            End If
                        End Using
                    End If

                    If Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Conta) Then
                        DTOAssistenteRecebimento.Conta = gerBoleto.RemoverCRLFMensagem(DTOAssistenteRecebimento.Conta, False)
                        If Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Banco) Then
                            Using gerBanco As New GerBanco
                                ' The account is looked up only when Banco is also filled, with
                                ' Banco converted by CShort. A Nothing result is reported as a
                                ' nonexistent account.
                                Dim contaEmpresa As Tabelas.CCorrenteInfo = gerBanco.ConsultaContaCorrente(DTOAssistenteRecebimento.Empresa, CShort(DTOAssistenteRecebimento.Banco), DTOAssistenteRecebimento.Conta)
                                If IsNothing(contaEmpresa) Then
                                    resultadoExecucao.AddMensagem("A conta corrente informada para depósito não existe.")
                                End If
                            End Using
                        End If
                    End If

                End Using

                ' With the setting on, Banco, Conta and HistContabil must be either all filled or
                ' all blank. For example, Banco "1", Conta "123" and a blank HistContabil adds the
                ' message below.
                If historicoContabil Then

                    'O histórico contábil deve estar preenchido ao utilizar depósito em C/C de crédito eletrônico [!HistContab][!NotaFiscal] [!Cobranca]
                    If Not ((Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Banco) And
                            Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Conta) And
                            Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.HistContabil)) Or
                            (String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Banco) And
                             String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Conta) And
                             String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.HistContabil))) Then

                        resultadoExecucao.AddMensagem("Para efetuar o depósito do crédito eletrônico, os campos Banco, Conta e Histórico contábil devem estar preenchidos.")

                    End If

                ElseIf String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.HistContabil) Then

                    ' With the setting off and HistContabil blank, Banco and Conta must both be
                    ' filled or both be blank. Filling only one of them adds the message below.
                    If Not ((Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Banco) And Not String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Conta)) Or
                          (String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Banco) And String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Conta))) Then

                        resultadoExecucao.AddMensagem("Para efetuar o depósito do crédito eletrônico, os campos Banco e Conta devem estar preenchidos.")

                    End If

                ElseIf String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Banco) Or String.IsNullOrWhiteSpace(DTOAssistenteRecebimento.Conta) Then

                    ' With the setting off and HistContabil filled, both Banco and Conta are
                    ' required. A blank value in either one adds this message.
                    resultadoExecucao.AddMensagem("Para utilizar o campo Histórico contábil, os campos Banco e conta devem estar preenchidos.")

                End If

            End If

            ' The caller receives only the message text. Sucesso on this local ResultadoExecucao
            ' is never set here.
            ValidarRecebimentoVenda = resultadoExecucao.Mensagem

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
End Namespace
