' Validates the payment lines of a receipt and splits the received payments across the
' installments being paid, posting one slice for each payment and installment pair. Each
' ValidarLista function checks one payment kind. All of them write into a ResultadoExecucao passed
' by reference, so failures and messages add up across calls. GuardoRecebidaPgtoDiv takes payments
' largest first and installments smallest first, and uses up each payment against what is still
' open on each installment. It splits partial slices into components in proportion to the
' installment's original amounts, then checks each slice and posts it through the sale routine or
' the proposal routine, depending on where the receipt came from.
Imports Talledex.GAComponents
Imports Talledex.UAU.Recebimentos.DTO.Adaptadores
Imports Talledex.UAU.Recebimentos.DTO.Output.Boletos
Imports Talledex.UAU.Recebimentos.DTO.Input.Cobrancas
Imports Talledex.UAU.Components
Imports Talledex.UAU.Recebimentos.Bo.Bordero
Imports Talledex.UAU.Recebimentos.DTO.Output.Boletos.Banco
Imports Talledex.UAU.Recebimentos.Fachada
Imports Talledex.UAU.Recebimentos.DTO.Input.ArquivoRetorno
Imports Talledex.UAU.Recebimentos.DTO.ValidacaoInputArquivoRetorno
Imports Talledex.UAU.Recebimentos.DTO.Repositorios.Cobranca
Imports Talledex.UAU.Recebimentos.Comp.Interfaces
Imports Talledex.UAU.Recebimentos.Comp.Helpers
Imports Talledex.UAU.Recebimentos.Bo.Arquivo
Imports Talledex.UAU.Recebimentos.DTO.Repositorios
Imports Talledex.UAU.Recebimentos.DTO.Output.PresentationModel
Imports Talledex.UAU.Recebimentos.DTO.Output.PresentationModel.RegistroRecebiveis
Imports Talledex.UAU.Recebimentos.DTO.Input.Justificativa
Imports Talledex.UAU.Recebimentos.DTO
Imports Talledex.UAU.Components.Entidades.EntidadesGenericas
Imports Talledex.UAU.Recebimentos.DTO.Input.RetiraRecebimento
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.CalculoParcelas.Services
Imports Talledex.UAU.CalculoParcelas.Repositorio

Imports Talledex.UAU.Vendas.BO.Recebimento
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.VendasProxy.ModelosNegocio.Recebimento
Imports Talledex.UAU.Vendas.Repositorios.Interface.Recebimentos
Imports Newtonsoft.Json
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Helpers.Entidades
Imports Talledex.UAU.Recebimentos.AdaptadoresDTO.DTOs.Adaptadores
Imports Talledex.UAU.Components.Arquivo.Layout.UAU.ServicosCompartilhados
Imports Talledex.UAU.Vendas.BO.Modelos
Imports Talledex.UAU.ContratosVendas.Entidades
Imports Talledex.UAU.Recebimentos.BO.Boleto
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Enumeracao
Imports System.Collections.Concurrent

Namespace Gerenciadores
    Partial Public Class GerRecebimento

        ''' <summary>
        ''' Flags each non-null cheque whose Valor is zero or negative. For each one it sets Sucesso
        ''' to False and adds a message naming bank, branch, account, number and amount. A Nothing
        ''' list returns True without reading resultado. Otherwise the result is resultado.Sucesso
        ''' as it stands after the loop, so a failure recorded earlier by another validator on the
        ''' same resultado also makes this return False. Null items are skipped rather than
        ''' reported.
        ''' </summary>
        Private Function ValidarListaCheque(ByVal cheques As IEnumerable(Of Vendas.DTOs.Recebimento.DTOCheque), ByRef resultado As Comp.ResultadoExecucao) As Boolean

            ' Nothing means no cheques were given, which counts as valid.
            If cheques Is Nothing Then Return True

            For Each itemCheque As Vendas.DTOs.Recebimento.DTOCheque In cheques
                If itemCheque IsNot Nothing AndAlso itemCheque.Valor <= 0 Then
                    ' pt-BR makes the "C" format print the amount in reais, for example 150
                    ' becomes "R$ 150,00".
                    Dim culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("pt-BR")
                    resultado.Sucesso = False
                    resultado.AddMensagem(String.Format("O pagamento em Cheque do banco [{0}], agencia [{1}], conta [{2}], número [{3}], com valor [{4}] está inválido.", itemCheque.Banco, itemCheque.Agencia, itemCheque.Conta, itemCheque.NumCheque, itemCheque.Valor.ToString("C", culture)))
                End If
            Next
            Return resultado.Sucesso
        End Function

        ''' <summary>
        ''' Applies the same rule to goods taken as payment: a Valor of 0 or less fails, and the
        ''' message identifies the item only by its Descricao.
        ''' </summary>
        Private Function ValidarListaBens(ByVal bens As IEnumerable(Of Vendas.DTOs.Recebimento.DTOBens), ByRef resultado As Comp.ResultadoExecucao) As Boolean

            If bens Is Nothing Then Return True

            For Each itemBens As Vendas.DTOs.Recebimento.DTOBens In bens
                If itemBens IsNot Nothing AndAlso itemBens.Valor <= 0 Then
                    Dim culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("pt-BR")
                    resultado.Sucesso = False
                    resultado.AddMensagem(String.Format("O pagamento em bem [{0}], com valor [{1}] está inválido.", itemBens.Descricao, itemBens.Valor.ToString("C", culture)))
                End If
            Next
            Return resultado.Sucesso
        End Function

        ''' <summary>
        ''' Applies the same rule to cash lines, which the message identifies by NumControle.
        ''' </summary>
        Private Function ValidarListaDinheiro(ByVal dinheiro As IEnumerable(Of Vendas.DTOs.Recebimento.DTODinheiro), ByRef resultado As Comp.ResultadoExecucao) As Boolean

            If dinheiro Is Nothing Then Return True

            For Each itemDinheiro As Vendas.DTOs.Recebimento.DTODinheiro In dinheiro
                If itemDinheiro IsNot Nothing AndAlso itemDinheiro.Valor <= 0 Then
                    Dim culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("pt-BR")
                    resultado.Sucesso = False
                    resultado.AddMensagem(String.Format("O pagamento em dinheiro número [{0}], com valor [{1}] está inválido.", itemDinheiro.NumControle, itemDinheiro.Valor.ToString("C", culture)))
                End If
            Next
            Return resultado.Sucesso
        End Function

        ''' <summary>
        ''' Applies the same rule to electronic credit lines, also identified by NumControle.
        ''' </summary>
        Private Function ValidarListaCreditoEletronico(ByVal credEletro As IEnumerable(Of Vendas.DTOs.Recebimento.DTOCreditoEletronico), ByRef resultado As Comp.ResultadoExecucao) As Boolean

            If credEletro Is Nothing Then Return True

            For Each itemCredEletro As Vendas.DTOs.Recebimento.DTOCreditoEletronico In credEletro
                If itemCredEletro IsNot Nothing AndAlso itemCredEletro.Valor <= 0 Then
                    Dim culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("pt-BR")
                    resultado.Sucesso = False
                    resultado.AddMensagem(String.Format("O pagamento em crédito eletrônico número [{0}], com valor [{1}] está inválido.", itemCredEletro.NumControle, itemCredEletro.Valor.ToString("C", culture)))
                End If
            Next
            Return resultado.Sucesso
        End Function

        ''' <summary>
        ''' Applies the same rule to card lines, identified in the message by NSU, Modalidade and
        ''' NumTerminal.
        ''' </summary>
        Private Function ValidarListaCartao(ByVal cartoes As IEnumerable(Of Vendas.DTOs.Recebimento.DTOCartao), ByRef resultado As Comp.ResultadoExecucao) As Boolean
            If cartoes Is Nothing Then Return True

            For Each itemCartao As Vendas.DTOs.Recebimento.DTOCartao In cartoes
                If itemCartao IsNot Nothing AndAlso itemCartao.Valor <= 0 Then
                    Dim culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("pt-BR")
                    resultado.Sucesso = False
                    resultado.AddMensagem(String.Format("O pagamento em cartão número NSU [{0}], modalidade [{1}], terminal [{2}], com valor [{3}] está inválido.", itemCartao.NSU, itemCartao.Modalidade, itemCartao.NumTerminal, itemCartao.Valor.ToString("C", culture)))
                End If
            Next
            Return resultado.Sucesso
        End Function


        ''' <summary>
        ''' Distributes every payment of dtoFormaPagamento over the given installments and posts
        ''' each resulting slice under numRecebimento. Sucesso starts True and becomes False if any
        ''' slice is rejected, but processing does not stop. Slices that pass are still posted, and
        ''' a rejected slice's amount stays deducted from both its payment and its installment.
        ''' Exceptions from the helpers or the posting routines propagate to the caller unchanged.
        ''' </summary>
        Public Function GuardoRecebidaPgtoDiv(ByVal numRecebimento As Integer, dtoFormaPagamento As Vendas.DTOs.Recebimento.DTOFormaPagamento, dadosRecebimento As Vendas.DTOs.Recebimento.DTOAssistenteRecebimento, ByVal parcelas As List(Of Vendas.DTOs.Recebimento.DTORecebimentoParcela), formasPgto As String) As Comp.ResultadoExecucao
            Dim listRecebimentos As New List(Of Vendas.DTOs.Recebimento.DTORecebimentoLancado)
            Dim listParcelasDivididas As New List(Of Vendas.DTOs.Recebimento.DTORecebimentoValDividosParcela)
            Dim resultado As New Comp.ResultadoExecucao
            Try
                resultado.Sucesso = True
                listRecebimentos = Me.CriaListaRecebLancado(dtoFormaPagamento)
                ' Largest payment first, so the first payment settles the smallest installments
                ' whole before any installment has to be split.
                listRecebimentos = (From p In listRecebimentos Order By p.valor Descending).ToList
                ' Ascending by net amount received. This reassigns the ByVal parameter to a new
                ' sorted list, so the caller's list keeps its order.
                parcelas = (From p In parcelas Order By p.ValorLiquidoRecebido).ToList

                ' The loop treats each record's Valor and components as what is still open on the
                ' installment. It treats the matching Restante fields as the running total already
                ' given to earlier slices. ParcelaOrig keeps the installment's original amounts.
                listParcelasDivididas = PreencherListValoresDividosParcela(parcelas)

                ' Example: payments 250 and 100, installments 50 and 300. The 250 pays the 50 in
                ' full and 200 of the 300. The 100 then skips the settled installment and pays the
                ' last 100 of the 300.
                For Each recebimento As Vendas.DTOs.Recebimento.DTORecebimentoLancado In listRecebimentos
                    For Each parcela As Vendas.DTOs.Recebimento.DTORecebimentoValDividosParcela In listParcelasDivididas
                        Dim tempRecebParcialDiv As New Vendas.DTOs.Recebimento.DTORecebimentoValDividosParcela
                        ' An installment whose original net amount is 0 is never touched. This
                        ' also keeps the proportional divisions below from dividing by zero.
                        If parcela.ParcelaOrig.ValorLiquidoRecebido <> 0 Then
                            ' Full case: the payment covers everything still open, so the slice
                            ' takes the installment's open amounts exactly as they are.
                            If Math.Round(recebimento.valor, 2) >= Math.Round(parcela.Valor, 2) And Math.Round(parcela.Valor, 2) > 0 Then
                                tempRecebParcialDiv.Valor = Math.Round(parcela.Valor, 2)
                                tempRecebParcialDiv.Principal = Math.Round(parcela.Principal, 2)
                                tempRecebParcialDiv.Correcao = Math.Round(parcela.Correcao, 2)
                                tempRecebParcialDiv.JurosCompensatorio = Math.Round(parcela.JurosCompensatorio, 2)
                                tempRecebParcialDiv.JurosAtraso = Math.Round(parcela.JurosAtraso, 2)
                                tempRecebParcialDiv.Multa = Math.Round(parcela.Multa, 2)
                                tempRecebParcialDiv.Acrescimo = Math.Round(parcela.Acrescimo, 2)
                                tempRecebParcialDiv.Desconto = Math.Round(parcela.Desconto, 2)
                                tempRecebParcialDiv.CorrecaoAtraso = Math.Round(parcela.CorrecaoAtraso, 2)
                                tempRecebParcialDiv.DescontoAntecipacao = Math.Round(parcela.DescontoAntecipacao, 2)
                                tempRecebParcialDiv.CorrecaoEmbutida = Math.Round(parcela.CorrecaoEmbutida, 2)
                                tempRecebParcialDiv.TaxaBoleto = Math.Round(parcela.TaxaBoleto, 2)
                                tempRecebParcialDiv.DescontoImposto = Math.Round(parcela.DescontoImposto, 2)
                                tempRecebParcialDiv.PrincipalReal = Math.Round(parcela.PrincipalReal, 2)
                                tempRecebParcialDiv.JurosReal = Math.Round(parcela.JurosReal, 2)
                                tempRecebParcialDiv.DescontoCondicional = Math.Round(parcela.DescontoCondicional, 2)
                            Else
                                ' Partial case: the slice is the whole remaining payment. Each
                                ' component is that payment times the component's share of the
                                ' original net amount. For example, 100 paid against a net 300
                                ' made of principal 100, correction 100 and fine 100 gives 33.33
                                ' for each.
                                If Math.Round(parcela.Valor, 2) > 0 And Math.Round(recebimento.valor, 2) > 0 Then
                                    With tempRecebParcialDiv
                                        .Valor = Math.Round(recebimento.valor, 2)
                                        .Principal = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorPrincLanc / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .Correcao = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorCorrecaoLanc / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .JurosCompensatorio = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorJurosParcelaLanc / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .JurosAtraso = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorJurosAtrasoLanc / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .Multa = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorMultaLanc / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .Acrescimo = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorAcrescimoLanc / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .Desconto = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorDescontoLanc / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .CorrecaoAtraso = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorCorrAtrasoLanc / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .DescontoAntecipacao = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorDescAdiantLanc / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .CorrecaoEmbutida = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorCorrecaoAcumulada / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .TaxaBoleto = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorTaxaBolLanc / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .DescontoImposto = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorDescontoImposto / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .PrincipalReal = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorPrincRealReceb / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .JurosReal = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorJurosRealReceb / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)
                                        .DescontoCondicional = Math.Round(recebimento.valor * parcela.ParcelaOrig.ValorDescontoCondicional / parcela.ParcelaOrig.ValorLiquidoRecebido, 2)

                                        ' Rounding residue between the slice value and its net
                                        ' composition: additive components minus Desconto,
                                        ' DescontoImposto and DescontoCondicional.
                                        ' DescontoAntecipacao, CorrecaoEmbutida, PrincipalReal and
                                        ' JurosReal are left out of this sum. In the example, 100
                                        ' - 99.99 = 0.01.
                                        Dim somaRestante As Object = Math.Round(.Valor - (.Principal + .Correcao + .JurosCompensatorio + .JurosAtraso + .Multa + .Acrescimo + .CorrecaoAtraso + .TaxaBoleto - .Desconto - .DescontoImposto - .DescontoCondicional), 2)
                                        ' The residue goes to the first non-zero component, in
                                        ' this order: CorrecaoAtraso, JurosAtraso, Multa,
                                        ' Correcao, JurosCompensatorio. A component is skipped if
                                        ' the residue exceeds it. In the example, the fine becomes
                                        ' 33.34. Principal takes the residue with no such limit
                                        ' when nothing earlier qualifies.
                                        If somaRestante <= .CorrecaoAtraso And .CorrecaoAtraso <> 0 Then
                                            .CorrecaoAtraso = Math.Round(.CorrecaoAtraso + somaRestante, 2)
                                        ElseIf somaRestante <= .JurosAtraso And .JurosAtraso <> 0 Then
                                            .JurosAtraso = Math.Round(.JurosAtraso + somaRestante, 2)
                                        ElseIf somaRestante <= .Multa And .Multa <> 0 Then
                                            .Multa = Math.Round(.Multa + somaRestante, 2)
                                        ElseIf somaRestante <= .Correcao And .Correcao <> 0 Then
                                            .Correcao = Math.Round(.Correcao + somaRestante, 2)
                                        ElseIf somaRestante <= .JurosCompensatorio And .JurosCompensatorio <> 0 Then
                                            .JurosCompensatorio = Math.Round(.JurosCompensatorio + somaRestante, 2)
                                            ' JurosReal follows JurosCompensatorio and also takes
                                            ' the same residue, if it is non-zero and at least as
                                            ' large.
                                            If somaRestante <= .JurosReal And .JurosReal <> 0 Then
                                                .JurosReal = Math.Round(.JurosReal + somaRestante, 2)
                                            End If
                                        Else
                                            .Principal = Math.Round(.Principal + somaRestante, 2)
                                            ' PrincipalReal likewise follows Principal when it is
                                            ' non-zero and not smaller than the residue.
                                            If somaRestante <= .PrincipalReal And .PrincipalReal <> 0 Then
                                                .PrincipalReal = Math.Round(.PrincipalReal + somaRestante, 2)
                                            End If
                                        End If

                                    End With
                                End If
                            End If

                            ' This is true whenever one of the branches above built a slice. It is
                            ' false once the payment is used up or the installment is already
                            ' settled, and then nothing is deducted or posted.
                            If Math.Round(parcela.Valor, 2) > 0 And Math.Round(recebimento.valor, 2) > 0 Then
                                ' Both the payment and the installment are reduced, so the next
                                ' installment sees only what is left of this payment, and the next
                                ' payment sees only what is left open here.
                                recebimento.valor = Math.Round(recebimento.valor - tempRecebParcialDiv.Valor, 2)
                                parcela.Valor = Math.Round(parcela.Valor - tempRecebParcialDiv.Valor, 2)
                                parcela.Principal = Math.Round(parcela.Principal - tempRecebParcialDiv.Principal, 2)
                                parcela.Correcao = Math.Round(parcela.Correcao - tempRecebParcialDiv.Correcao, 2)
                                parcela.JurosCompensatorio = Math.Round(parcela.JurosCompensatorio - tempRecebParcialDiv.JurosCompensatorio, 2)
                                parcela.JurosAtraso = Math.Round(parcela.JurosAtraso - tempRecebParcialDiv.JurosAtraso, 2)
                                parcela.Multa = Math.Round(parcela.Multa - tempRecebParcialDiv.Multa, 2)
                                parcela.Acrescimo = Math.Round(parcela.Acrescimo - tempRecebParcialDiv.Acrescimo, 2)
                                parcela.Desconto = Math.Round(parcela.Desconto - tempRecebParcialDiv.Desconto, 2)
                                parcela.CorrecaoAtraso = Math.Round(parcela.CorrecaoAtraso - tempRecebParcialDiv.CorrecaoAtraso, 2)
                                parcela.DescontoAntecipacao = Math.Round(parcela.DescontoAntecipacao - tempRecebParcialDiv.DescontoAntecipacao, 2)
                                parcela.CorrecaoEmbutida = Math.Round(parcela.CorrecaoEmbutida - tempRecebParcialDiv.CorrecaoEmbutida, 2)
                                parcela.TaxaBoleto = Math.Round(parcela.TaxaBoleto - tempRecebParcialDiv.TaxaBoleto, 2)
                                parcela.DescontoImposto = Math.Round(parcela.DescontoImposto - tempRecebParcialDiv.DescontoImposto, 2)
                                parcela.PrincipalReal = Math.Round(parcela.PrincipalReal - tempRecebParcialDiv.PrincipalReal, 2)
                                parcela.JurosReal = Math.Round(parcela.JurosReal - tempRecebParcialDiv.JurosReal, 2)
                                parcela.DescontoCondicional = Math.Round(parcela.DescontoCondicional - tempRecebParcialDiv.DescontoCondicional, 2)

                                ' Anything at or below 0.001 counts as settled. The final slice is
                                ' then rebuilt as original amount minus what earlier slices
                                ' already took. That way the slices of one installment add up
                                ' exactly to its original figures, and all rounding drift lands in
                                ' the last one. For example, after 100 of a 300 installment, the
                                ' closing slice is 300 - 100 = 200.
                                If parcela.Valor <= 0.001 Then
                                    tempRecebParcialDiv.Valor = Math.Round(parcela.ParcelaOrig.ValorLiquidoRecebido - parcela.ValorRestante, 2)
                                    tempRecebParcialDiv.Principal = Math.Round(parcela.ParcelaOrig.ValorPrincLanc - parcela.PrincipalRestante, 2)
                                    tempRecebParcialDiv.Correcao = Math.Round(parcela.ParcelaOrig.ValorCorrecaoLanc - parcela.CorrecaoRestante, 2)
                                    tempRecebParcialDiv.JurosCompensatorio = Math.Round(parcela.ParcelaOrig.ValorJurosParcelaLanc - parcela.JurosCompensatorioRestante, 2)
                                    tempRecebParcialDiv.JurosAtraso = Math.Round(parcela.ParcelaOrig.ValorJurosAtrasoLanc - parcela.JurosAtrasoRestante, 2)
                                    tempRecebParcialDiv.Multa = Math.Round(parcela.ParcelaOrig.ValorMultaLanc - parcela.MultaRestante, 2)
                                    tempRecebParcialDiv.Acrescimo = Math.Round(parcela.ParcelaOrig.ValorAcrescimoLanc - parcela.AcrescimoRestante, 2)
                                    tempRecebParcialDiv.Desconto = Math.Round(parcela.ParcelaOrig.ValorDescontoLanc - parcela.DescontoRestante, 2)
                                    tempRecebParcialDiv.CorrecaoAtraso = Math.Round(parcela.ParcelaOrig.ValorCorrAtrasoLanc - parcela.CorrecaoAtrasoRestante, 2)
                                    tempRecebParcialDiv.DescontoAntecipacao = Math.Round(parcela.ParcelaOrig.ValorDescAdiantLanc - parcela.DescontoAntecipacaoRestante, 2)
                                    tempRecebParcialDiv.CorrecaoEmbutida = Math.Round(parcela.ParcelaOrig.ValorCorrecaoAcumulada - parcela.CorrecaoEmbutidaRestante, 2)
                                    tempRecebParcialDiv.TaxaBoleto = Math.Round(parcela.ParcelaOrig.ValorTaxaBolLanc - parcela.TaxaBoletoRestante, 2)
                                    tempRecebParcialDiv.DescontoImposto = Math.Round(parcela.ParcelaOrig.ValorDescontoImposto - parcela.DescontoImpostoRestante, 2)
                                    tempRecebParcialDiv.PrincipalReal = Math.Round(parcela.ParcelaOrig.ValorPrincRealReceb - parcela.PrincipalRealRestante, 2)
                                    tempRecebParcialDiv.JurosReal = Math.Round(parcela.ParcelaOrig.ValorJurosRealReceb - parcela.JurosRealRestante, 2)
                                    tempRecebParcialDiv.DescontoCondicional = Math.Round(parcela.ParcelaOrig.ValorDescontoCondicional - parcela.DescontoCondicionalRestante, 2)
                                Else
                                    ' The installment stays open, so this slice is added to the
                                    ' allocated totals that a later closing slice will subtract.
                                    parcela.ValorRestante = Math.Round(parcela.ValorRestante + tempRecebParcialDiv.Valor, 2)
                                    parcela.PrincipalRestante = Math.Round(parcela.PrincipalRestante + tempRecebParcialDiv.Principal, 2)
                                    parcela.CorrecaoRestante = Math.Round(parcela.CorrecaoRestante + tempRecebParcialDiv.Correcao, 2)
                                    parcela.JurosCompensatorioRestante = Math.Round(parcela.JurosCompensatorioRestante + tempRecebParcialDiv.JurosCompensatorio, 2)
                                    parcela.JurosAtrasoRestante = Math.Round(parcela.JurosAtrasoRestante + tempRecebParcialDiv.JurosAtraso, 2)
                                    parcela.MultaRestante = Math.Round(parcela.MultaRestante + tempRecebParcialDiv.Multa, 2)
                                    parcela.AcrescimoRestante = Math.Round(parcela.AcrescimoRestante + tempRecebParcialDiv.Acrescimo, 2)
                                    parcela.DescontoRestante = Math.Round(parcela.DescontoRestante + tempRecebParcialDiv.Desconto, 2)
                                    parcela.CorrecaoAtrasoRestante = Math.Round(parcela.CorrecaoAtrasoRestante + tempRecebParcialDiv.CorrecaoAtraso, 2)
                                    parcela.DescontoAntecipacaoRestante = Math.Round(parcela.DescontoAntecipacaoRestante + tempRecebParcialDiv.DescontoAntecipacao, 2)
                                    parcela.CorrecaoEmbutidaRestante = Math.Round(parcela.CorrecaoEmbutidaRestante + tempRecebParcialDiv.CorrecaoEmbutida, 2)
                                    parcela.TaxaBoletoRestante = Math.Round(parcela.TaxaBoletoRestante + tempRecebParcialDiv.TaxaBoleto, 2)
                                    parcela.DescontoImpostoRestante = Math.Round(parcela.DescontoImpostoRestante + tempRecebParcialDiv.DescontoImposto, 2)
                                    parcela.PrincipalRealRestante = Math.Round(parcela.PrincipalRealRestante + tempRecebParcialDiv.PrincipalReal, 2)
                                    parcela.JurosRealRestante = Math.Round(parcela.JurosRealRestante + tempRecebParcialDiv.JurosReal, 2)
                                    parcela.DescontoCondicionalRestante = Math.Round(parcela.DescontoCondicionalRestante + tempRecebParcialDiv.DescontoCondicional, 2)
                                End If
                                ' The installment's ValorDescontoCusta is added to this slice's
                                ' Principal and PrincipalReal. It is also passed to
                                ' ValidarValoresDivididos together with the slice.
                                tempRecebParcialDiv.Principal = Math.Round(tempRecebParcialDiv.Principal + parcela.ParcelaOrig.ValorDescontoCusta, 2)
                                tempRecebParcialDiv.PrincipalReal = Math.Round(tempRecebParcialDiv.PrincipalReal + parcela.ParcelaOrig.ValorDescontoCusta, 2)
                                ' If the check fails, the slice is not posted and a message is
                                ' recorded. Its value is formatted with two decimals in pt-BR
                                ' style, for example 0,00.
                                If ValidarValoresDivididos(tempRecebParcialDiv, parcela.ParcelaOrig.ValorDescontoCusta) Then
                                    ' Sale receipts get the installment's CAPsParcela recomputed
                                    ' by AjustaCAPReceitaSecuritizacao before posting. Receipts of
                                    ' any other origin go to the proposal posting routine instead.
                                    If dadosRecebimento.OrigemRecebimento = Enumeradores.EnumeradoresVenda.OrigemRecebimento.Venda Then
                                        parcela.ParcelaOrig.CAPsParcela = AjustaCAPReceitaSecuritizacao(dadosRecebimento.Empresa, parcela.ParcelaOrig)
                                        GravarRecebePgtoDiv(numRecebimento, dadosRecebimento, parcela.ParcelaOrig, tempRecebParcialDiv, recebimento, formasPgto)
                                    Else
                                        GravarPropostaRecebePgtoDiv(numRecebimento, dadosRecebimento, parcela.ParcelaOrig, tempRecebParcialDiv, recebimento, formasPgto)
                                    End If
                                Else
                                    Dim culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("pt-BR")
                                    resultado.AddMensagem(String.Format("O pagamento do tipo [{0}] no valor [{1}] iria gerar um item de depósito com valor menor que 0,01.", recebimento.tipoReceb, tempRecebParcialDiv.Valor.ToString("N2", culture)))
                                    resultado.Sucesso = False
                                End If
                                ' This is cleared after the first slice that reaches this point
                                ' for the installment, whether it was posted or rejected. Later
                                ' slices of the same installment therefore do not add the amount
                                ' again.
                                parcela.ParcelaOrig.ValorDescontoCusta = 0
                            End If
                        End If
                    Next
                Next
                ' Returns after every payment has met every installment. A Nothing for
                ' dtoFormaPagamento-derived lists or parcelas is not guarded here.
                Return resultado
            Catch ex As Exception
                ' Rethrows with the original stack trace; the caller receives no ResultadoExecucao
                ' in this case.
                Throw
            End Try
        End Function


    End Class

End Namespace
