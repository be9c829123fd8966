' Builds the commission records generated for a sale and supports validating a proposal's
' commissions. PreencherControleComissaoVenda works on one distribution (one person or cargo) and
' its split rules. It first passes the rules through AgruparDistribuicaoComissao and
' NovasParcComisComDistribParcelamento. It then creates one DTOAssistenteVendaComissao per
' resulting rule and appends it to the caller's list, continuing the caller's running commission
' number. ValidarGeracaoComissoesProposta copies the proposal recordsets into DTOs and hands them
' to ValidarGeracaoComissaoVenda. DistribuicaoComissaoEhMultinivel asks the database whether a
' commission model has more than one distinct first integrant.
#Region "Imports"


Imports Talledex.UAU.Repositorio
Imports UAU.Comp

Imports Talledex.UAU.Comp

Imports UAU.DAL.Interfaces
Imports UAU.ContratosVendas

Imports Talledex.UAU.Vendas.DTOs.Comissao
Imports Talledex.UAU.Vendas.DTOs

Imports Talledex.UAU.Vendas.Enumeradores

Imports UAU.Helpers
Imports System.Text
Imports Talledex.UAU.Comp.Calculadora


Imports UAU.CalculoParcelas
Imports UAU.CalculoParcelas.Models
Imports UAU.CalculoParcelas.Services
Imports UAU.Injector

#End Region

Namespace Gerenciadores
Partial Public Class GerComissoes
    Implements IDisposable

#Region "Métodos Públicos"

#Region "Assistente de Vendas"


#End Region

#Region "Proposta"

#End Region

#Region "Contrato"

#End Region

#End Region

#Region "Métodos Privados"

#Region "ROTINAS GERAÇÃO COMISSÃO PROPOSTA E CONTRATO"

    ''' <summary>
    ''' Appends to comissoes and increments numeroComissao, both ByRef, so calls made one after
    ''' another for different distributions share a single list and one continuous numbering.
    ''' parcelamentoVenda is a list reference passed ByVal, so re-sorting it below only changes the
    ''' local variable.
    ''' </summary>
    Private Sub PreencherControleComissaoVenda(ByRef comissoes As List(Of DTOAssistenteVendaComissao), _
                        parcelasDist As List(Of DTOComissaoParcelamento), _
                        distribuicao As DTOComissaoDistribuicao, _
                        ByVal valorVenda As Double, _
                        ByVal dataVenda As DateTime, _
                        ByRef numeroComissao As Integer, _
                        ByVal empresa As Integer, _
                        parcelamentoVenda As List(Of DTOAssistenteVendaParcela), _
                        ByVal usuarioLogado As String, _
                        Optional listaDistribuicao As List(Of DTOComissaoDistribuicao) = Nothing, _
                        Optional listaParcelamento As List(Of DTOComissaoParcelamento) = Nothing)

        Dim objGerComissao As New GerComissao
        Dim objGerParcela As New GerParcelas
        ' Remembers sale installments already linked to rules that have no type and no number, so
        ' that successive such rules take successive installments in due-date order.
        Dim linhasParcelasComissaoProcessadas As List(Of DTOAssistenteVendaParcela) = New List(Of DTOAssistenteVendaParcela)()
        Dim parcelaProcessada As DTOAssistenteVendaParcela = New DTOAssistenteVendaParcela()

        ' Same bookkeeping as above, but for rules that name an installment type without a number;
        ' each rule takes the next unused installment of that type.
        Dim linhasParcelasTipoParProcessadas As List(Of DTOAssistenteVendaParcela) = New List(Of DTOAssistenteVendaParcela)()
        Dim valorRestante As Double = 0.0

        Dim valorDistribuicao As Decimal = 0

        Try

            ' Returns without adding anything or touching numeroComissao when there are no split
            ' rules, no distribution, or a distribution value of zero or less.
            If parcelasDist Is Nothing OrElse parcelasDist.Count = 0 Then Exit Sub
            If distribuicao Is Nothing OrElse distribuicao.ValorCalculado <= 0 Then Exit Sub

            ' Starts at the full calculated value and is reduced by each generated amount;
            ' whatever is left is added to the last generated record to absorb rounding.
            valorRestante = distribuicao.ValorCalculado

            ' When listaParcelamento is given, listaDistribuicao is read as well. Each rule's
            ' TotalComissao becomes the sum of Valor_cob over every listaParcelamento entry with
            ' the same cargo, type and installment number, using the first distribution of that
            ' cargo. For example, two matching entries whose cargo has Valor_cob 5 give 10.
            If listaParcelamento IsNot Nothing Then

                For Each dParcDist As DTOComissaoParcelamento In parcelasDist
                    valorDistribuicao = 0.00

                    Dim totaisDistribuicao = From dParc As DTOComissaoParcelamento In listaParcelamento _
                                             Where dParc.CodCargo_cop = dParcDist.CodCargo_cop _
                                         AndAlso dParc.TipoPar_cop = dParcDist.TipoPar_cop _
                                         AndAlso dParc.NumParcelaVenda_cop = dParcDist.NumParcelaVenda_cop _
                                            Select (From Dist As DTOComissaoDistribuicao In listaDistribuicao Where Dist.CodCargo_cob = dParc.CodCargo_cop).FirstOrDefault

                    For Each valor In totaisDistribuicao
                        ' FirstOrDefault yields Nothing when no distribution has the cargo, so
                        ' that entry adds nothing.
                        If valor IsNot Nothing Then
                            valorDistribuicao += valor.Valor_cob
                        End If
                    Next

                    dParcDist.TotalComissao = valorDistribuicao
                Next

            Else
                valorDistribuicao = 100
            End If

            ' The rules are grouped and then expanded against the sale installments, so the loop
            ' below and quantidadeComissoes both see the reshaped list rather than the one passed
            ' in.
            parcelasDist = AgruparDistribuicaoComissao(parcelasDist)
            parcelasDist = NovasParcComisComDistribParcelamento(parcelasDist, parcelamentoVenda)

            Dim data_ger As DateTime
            ' The generation date is the later of today and the sale date, so a sale dated in the
            ' future keeps its own date.
            data_ger = IIf(Date.Today <= dataVenda, dataVenda, Date.Today)

            Dim data_lib As DateTime

            Dim quantidadeComissoes As Integer = parcelasDist.Count

            For Each dParcDist As DTOComissaoParcelamento In parcelasDist

                ' Incremented before the record is built, so the first record of this call gets
                ' the incoming value plus one.
                numeroComissao += 1

                Dim obj As New DTOAssistenteVendaComissao

                obj.CodigoPessoa = distribuicao.CodigoPessoa
                obj.ParcelamentoAut = dParcDist.ParcelamentoAut_cop
                obj.TotalComissao = dParcDist.TotalComissao

                ' The cargo code is copied only when it is non-empty and does not match the Like
                ' pattern "Integrante:*", meaning it does not begin with that text.
                If distribuicao.CodCargo_cob <> "" Then
                    If Not distribuicao.CodCargo_cob Like "Integrante:*" Then
                        obj.CodigoDoCargo = distribuicao.CodCargo_cob
                    End If
                End If

                obj.GerarProcessoDePagamento = distribuicao.GerarProcesso_cob
                obj.TipoDePagamento = distribuicao.PgtoDireto_cob
                obj.TipoDeLancamento = distribuicao.TipoLancamento

                ' Surcharge and discount are carried over only when both PgtoDireto_cob and
                ' TipoLancamento are False; otherwise the record keeps no surcharge or discount
                ' data.
                If distribuicao.PgtoDireto_cob = False And distribuicao.TipoLancamento = False Then
                    If distribuicao.ValAcrescimo > 0 Then
                        obj.UsuarioAcrescimo = distribuicao.UsrAcrescimo
                        obj.ValorAcrescimo = distribuicao.ValAcrescimo
                        obj.DataAcrescimoDaComissao = distribuicao.DataAcrescimo
                    End If
                    If distribuicao.ValDesconto > 0 Then
                        obj.UsuarioDesconto = distribuicao.UsrDesconto
                        obj.ValorDesconto = distribuicao.ValDesconto
                        obj.DataDescontoDoComissao = distribuicao.DataDesconto
                    End If
                End If

                ' The record's share is the calculated value times the rule percentage, rounded to
                ' 2 places. For example, 1000 × 33.33 / 100 gives 333.30.
                obj.ValorDaComissao = ArredN(distribuicao.ValorCalculado * (dParcDist.PorcentParcCom_cop / 100), 2)
                obj.PorcentagemComissao = distribuicao.Valor_cob

                'Se a comissão é maior que zero e a comissão distribuída é menor que 1 centavo
                'setamos a comissão com 1 centavo para compensar a não geração da comissão.
                If distribuicao.ValorCalculado >= 0.01 And obj.ValorDaComissao < 0.01 Then
                    obj.ValorDaComissao = 0.01
                End If

                valorRestante -= obj.ValorDaComissao 'Alterar o valor restate com o valor a ser gerado para que possa ser gerado um controle da comissão quando a divisão não for exata.

                obj.NumeroComissao = numeroComissao
                obj.PorcentagemVenda = dParcDist.PorcentRec_cop
                obj.NomeDoCargo = distribuicao.Descr_cad

                ' Payment company, bank and account are filled only when a default payment account
                ' exists; otherwise they are zeroed and the account left as Nothing.
                If String.IsNullOrEmpty(distribuicao.ContaPadraoPgto) Then
                    obj.EmpresaPagamento = 0
                    obj.BancoPagamento = 0
                    obj.ContaPagamento = Nothing
                Else
                    obj.EmpresaPagamento = empresa
                    obj.BancoPagamento = distribuicao.BancoPadraoPgto
                    obj.ContaPagamento = distribuicao.ContaPadraoPgto
                End If

                ' The release rule decides the status, the expected payment date and, for linked
                ' installments, which sale installment the record points to.
                Select Case dParcDist.FormaLiberacao_cop
                    Case Enumeradores.EnumeradoresComissao.Regra_Liberacao.Recebimento_de_Parcela
                        ' Liq direct payment marks the record as already paid; any other value
                        ' marks it as released.
                        obj.StatusComissao = IIf(distribuicao.PgtoDireto_cob = _
                            Enumeradores.EnumeradoresComissao.Regra_PagamentoDireto.Liq, _
                            EnumeradoresVenda.StatusComissao.Pago, _
                            EnumeradoresVenda.StatusComissao.Liberado)

                        ' With more than one rule and Prev payment, each record is released
                        ' numeroComissao months after the generation date. Because the counter is
                        ' the running one, a counter of 3 gives three months after data_ger even
                        ' if earlier calls produced numbers 1 and 2.
                        If quantidadeComissoes > 1 And distribuicao.PgtoDireto_cob = _
                                    Enumeradores.EnumeradoresComissao.Regra_PagamentoDireto.Prev Then
                            data_lib = DateAdd(DateInterval.Month, numeroComissao, data_ger)
                        Else
                            data_lib = data_ger
                        End If
                        obj.DataLiberacaoDaComissao = data_lib
                        obj.DataPrevistaPagamento = data_lib

                        obj.UsuarioLiberacao = usuarioLogado

                        If distribuicao.PgtoDireto_cob = Enumeradores.EnumeradoresComissao.Regra_PagamentoDireto.Liq Then
                            obj.UsuarioRealizouPagamento = usuarioLogado
                            obj.DataPagamento = data_ger

                            ' A receipt number is requested from GerComissao for each paid record,
                            ' per person and company.
                            obj.NumeroRecibo = objGerComissao.RetornaProximoNumeroReciboComissao(distribuicao.CodigoPessoa, empresa)
                        End If

                    Case Enumeradores.EnumeradoresComissao.Regra_Liberacao.Recebimento_Boleto_Banco
                        obj.StatusComissao = EnumeradoresVenda.StatusComissao.Parcela_Aguardando_Liberacao
                        ' The expected date is derived from the percentage of the sale that must
                        ' be received, the sale value and the installment schedule.
                        obj.DataPrevistaPagamento = _
                            CalcularDataPrevistaParaPgtoComissao(dParcDist.PorcentRec_cop, valorVenda, parcelamentoVenda)


                    Case Enumeradores.EnumeradoresComissao.Regra_Liberacao.Recebimento_de_Parcelas_Vinculadas
                        obj.StatusComissao = EnumeradoresVenda.StatusComissao.Parcela_Aguardando_Liberacao

                        ' A rule with neither type nor number takes the earliest not-yet-used
                        ' installment of the whole sale, ordered by due date.
                        If String.IsNullOrEmpty(dParcDist.TipoPar_cop) AndAlso dParcDist.NumParcelaVenda_cop = 0 Then
                            parcelamentoVenda = parcelamentoVenda.OrderBy(Function(p) p.DataVencimento).ToList
                            For Each parc In parcelamentoVenda
                                If Not linhasParcelasComissaoProcessadas.Contains(parc) Then
                                    'Se for a primeira parcela da sequencia da comissão que não tem parc vinculada
                                    linhasParcelasComissaoProcessadas.Add(parc)

                                    obj.DataPrevistaPagamento = parc.DataVencimento
                                    obj.NumParcelaVinculada = parc.NumeroParcela
                                    obj.NumParcelaGeralVinculada = parc.NumeroParcelaGeral
                                    obj.TipoParcelaVinculada = parc.TipoParcela

                                    Exit For
                                End If
                            Next
                        End If

                        ' Type and number should match an existing installment. When none
                        ' matches, no link is set.
                        If Not String.IsNullOrEmpty(dParcDist.TipoPar_cop) AndAlso dParcDist.NumParcelaVenda_cop <> 0 Then
                            parcelaProcessada = (From parc As DTOAssistenteVendaParcela In parcelamentoVenda _
                                                 Where parc.NumeroParcela = dParcDist.NumParcelaVenda_cop _
                                                 AndAlso parc.TipoParcela = dParcDist.TipoPar_cop).FirstOrDefault

                            If parcelaProcessada IsNot Nothing Then
                                obj.DataPrevistaPagamento = parcelaProcessada.DataVencimento
                                obj.NumParcelaVinculada = parcelaProcessada.NumeroParcela
                                obj.NumParcelaGeralVinculada = parcelaProcessada.NumeroParcelaGeral
                                obj.TipoParcelaVinculada = parcelaProcessada.TipoParcela
                            End If
                        Else
                            ' A rule with a type but no number takes the earliest unused
                            ' installment of that type, in due-date order.
                            If Not String.IsNullOrEmpty(dParcDist.TipoPar_cop) Then
                                Dim parcelasDoTipoGatilho = (From parc As DTOAssistenteVendaParcela In parcelamentoVenda _
                                    Where parc.TipoParcela = dParcDist.TipoPar_cop).OrderBy(Function(p) p.DataVencimento).ToList

                                For Each parcelaDoTipo In parcelasDoTipoGatilho
                                    If Not linhasParcelasTipoParProcessadas.Contains(parcelaDoTipo) Then
                                        'Se for a primeira parcela da sequencia da comissão que não tem parc vinculada
                                        linhasParcelasTipoParProcessadas.Add(parcelaDoTipo)

                                        obj.DataPrevistaPagamento = parcelaDoTipo.DataVencimento
                                        obj.NumParcelaVinculada = parcelaDoTipo.NumeroParcela
                                        obj.NumParcelaGeralVinculada = parcelaDoTipo.NumeroParcelaGeral
                                        obj.TipoParcelaVinculada = parcelaDoTipo.TipoParcela

                                        Exit For
                                    End If
                                Next
                            Else
                                ' A rule with a number but no type matches the first installment
                                ' carrying that number, whatever its type.
                                If dParcDist.NumParcelaVenda_cop <> 0 Then
                                    parcelaProcessada = (From parc As DTOAssistenteVendaParcela In parcelamentoVenda _
                                                    Where parc.NumeroParcela = dParcDist.NumParcelaVenda_cop).FirstOrDefault

                                    obj.DataPrevistaPagamento = parcelaProcessada.DataVencimento
                                    obj.NumParcelaVinculada = parcelaProcessada.NumeroParcela
                                    obj.NumParcelaGeralVinculada = parcelaProcessada.NumeroParcelaGeral
                                    obj.TipoParcelaVinculada = parcelaProcessada.TipoParcela
                                End If
                            End If
                        End If

                    Case Enumeradores.EnumeradoresComissao.Regra_Liberacao.Momento_Escritura
                        obj.StatusComissao = EnumeradoresVenda.StatusComissao.Parcela_Aguardando_Liberacao
                        ' The default expected date is the latest due date of the sale; it is
                        ' replaced below when a financing-type installment exists.
                        obj.DataPrevistaPagamento = _
                            parcelamentoVenda.OrderBy(Function(p) p.DataVencimento).Last.DataVencimento
                        obj.StatusEscritura = dParcDist.CodStatusEscritura_cop

                        ''Retorna a primeira data de vencimento de parcela "Financiamento
                        For Each gropParcelas In parcelamentoVenda.GroupBy(Function(x) x.TipoParcela).ToList
                            ' Groups follow the order in which each type first appears in the
                            ' list. Find returns the first installment of the matching type in the
                            ' list's current order, which is due-date order if the sort above has
                            ' already run in this call.
                            If objGerParcela.ParcelaEhDoTipoFinanciamento(gropParcelas.Key) = True Then
                                obj.DataPrevistaPagamento = parcelamentoVenda. _
                                     Find(Function(x) x.TipoParcela = gropParcelas.Key).DataVencimento
                                Exit For 'Captura primeira data vencimento de Parcela financiada
                            End If
                        Next
                End Select

                ' The record is added before the remaining-value check, so the record that uses up
                ' the value is still kept.
                comissoes.Add(obj)

                ' Generation stops once less than one cent remains, so fewer records than rules
                ' can be produced.
                If valorRestante < 0.01 Then Exit For

            Next

            ' The leftover, positive or negative, goes onto the last record in the list. For
            ' example, 100.00 split 33.33% three ways gives 33.33 each with 0.01 left, so the last
            ' record becomes 33.34.
            comissoes(comissoes.Count - 1).ValorDaComissao = ArredN(comissoes(comissoes.Count - 1).ValorDaComissao + valorRestante, 2)

            ' The record is dropped if the adjustment leaves it under one cent; numeroComissao
            ' keeps the increment it already received.
            If comissoes(comissoes.Count - 1).ValorDaComissao < 0.01 Then
                comissoes.RemoveAt(comissoes.Count - 1)
            End If

        Catch ex As Exception
            ' Rethrows with the original stack trace; no handling happens here.
            Throw
        End Try

    End Sub

#End Region

#End Region

#Region "Métodos Públicos Auxiliares Transações Externas"
    ''' <summary>
    ''' Valida a geração das comissões de uma proposta
    ''' </summary>
    ''' <param name="propInfo"></param>
    ''' <param name="propComissao"></param>
    ''' <param name="propComissaoParc"></param>
    ''' <param name="oPropParc"></param>
    ''' <returns>Mensagem de validação ou vazio</returns>
    Public Function ValidarGeracaoComissoesProposta(ByVal propInfo As PropostaVendaInfo, _
                                                    ByVal propComissao As PropostaComissao, _
                                                    ByVal propComissaoParc As PropostaComissaoParcelamento, _
                                                    ByVal oPropParc As PropostaParcela) As String
        Try

            Dim Comissao As New DTOComissao()
            Dim PropDistribuicao As DTOComissaoDistribuicao
            Dim PropParcelamento As DTOComissaoParcelamento

            ' OBJETO DE INTERFACE PARA GERACAO DA COMISSAO
            Dim assistente As New DTOAssistenteVenda
            Dim infoAssistenteParc As New DTOAssistenteVendaParcela

            ' A proposal with no distribution rows returns an empty string, which the summary
            ' describes as no validation message.
            If propComissao.DefaultView.RecordCount = 0 Then
                Return String.Empty
            End If
            propComissao.DefaultView.MoveFirst()
            ' Each distribution row becomes a DTOComissaoDistribuicao added to the DTOComissao
            ' that is validated at the end.
            Do While propComissao.DefaultView.EOF = False
                PropDistribuicao = New DTOComissaoDistribuicao With {
                    .CodCargo_cob = propComissao.CodCad_pcs,
                    .CodigoPessoa = propComissao.CodPes_pcs,
                    .ValorCalculado = propComissao.ValComissao_pcs,
                    .TipoLancamento = propComissao.TipoLanc_pcs,
                    .GerarProcesso_cob = propComissao.GerarProcesso_pcs,
                    .PgtoDireto_cob = propComissao.TipoPgto_pcs,
                    .GerarComissao_cob = propComissao.GerarComissao_pcs,
                    .FazParteDaEstrutura = propComissao.ParteHierarquia_pcs,
                    .RegraLiberacao_cob = propComissao.RegraLiberacao_pcs,
                    .ValAcrescimo = propComissao.ValAcrescimo_pcs,
                    .ValDesconto = propComissao.ValDesconto_pcs
                }
                Comissao.AdicionarDistribuicao(PropDistribuicao)
                propComissao.MoveNext()
            Loop
            ' LOOP PERCORRENDO PARCELAMENTO COMISSAO
            propComissaoParc.DefaultView.MoveFirst()
            Do While propComissaoParc.DefaultView.EOF = False

                ' PESQUISANDO A DISTRIBUICAO DA COMISSAO
                propComissao.DefaultView.Filter = ""
                ' The view filter is cleared so that Find searches every distribution row for the
                ' one this split row belongs to, by num_pcs. If no row is found, the method
                ' returns a message naming that number instead of validating.
                propComissao.DefaultView.Find(" num_pcs = " & propComissaoParc.NumPcs_pcp)
                If propComissao.DefaultView.EOF = True Then Return String.Format("Não foi encontrado o parcelamento da comissão nº {0} no objeto.", propComissaoParc.NumPcs_pcp)

                ' The cargo comes from the distribution row that Find positioned on, not from the
                ' split row itself.
                PropParcelamento = New DTOComissaoParcelamento With {
                        .CodCargo_cop = propComissao.CodCad_pcs,
                        .PorcentParcCom_cop = propComissaoParc.PorcentParcCom_pcp,
                        .PorcentRec_cop = propComissaoParc.PorcentRec_pcp,
                        .FormaLiberacao_cop = propComissaoParc.FormaLiberacao_pcp
                    }
                ' Nullable columns are copied only when present, so absent values keep the DTO
                ' defaults. Generation reads an empty type and number 0 as "no specific
                ' installment".
                If propComissaoParc.IsColumnNull("TipoPar_pcp") = False Then PropParcelamento.TipoPar_cop = propComissaoParc.TipoPar_pcp
                If propComissaoParc.IsColumnNull("NumParcelaProposta_pcp") = False Then PropParcelamento.NumParcelaVenda_cop = propComissaoParc.NumParcelaProposta_pcp
                If propComissaoParc.IsColumnNull("CodigoStatusEscritura_pcp") = False Then PropParcelamento.CodStatusEscritura_cop = propComissaoParc.CodigoStatusEscritura_pcp
                Comissao.AdicionarParcelamentoDistribuicao(PropParcelamento)
                propComissaoParc.MoveNext()
            Loop

            assistente.Empresa = propInfo.Empresa_pven
            assistente.Obra = propInfo.Obra_pven
            assistente.DataDaVenda = propInfo.DataProposta_pven

            oPropParc.DefaultView.MoveFirst()
            Do While oPropParc.DefaultView.EOF = False

                ' DataVencimento and DataProrrogacao are both taken from Data_ppar.
                infoAssistenteParc = New DTOAssistenteVendaParcela With {
                    .NumeroParcela = oPropParc.NumParc_ppar,
                    .NumeroParcelaGeral = oPropParc.NumParcGer_ppar,
                    .TipoParcela = oPropParc.Tipo_pPar,
                    .ValorPrincipal = oPropParc.Valor_ppar,
                    .DataVencimento = oPropParc.Data_ppar,
                    .DataPrimeiraParcelaGrupo = oPropParc.DataParc_ppar,
                    .DataProrrogacao = oPropParc.Data_ppar
                }
                assistente.AdicionarParcela(infoAssistenteParc)
                oPropParc.MoveNext()
            Loop

            ' The proposal's NumComissao_pven is passed together with the assembled sale and
            ' commission DTOs, and the message from ValidarGeracaoComissaoVenda is returned as is.
            Return ValidarGeracaoComissaoVenda(propInfo.NumComissao_pven, assistente, Comissao)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna se uma modelo de comissão possui mais de um integrante 
    ''' </summary>
    ''' <param name="numModelo">Número do modelo de comissão (Comissão.num_com)</param>
    ''' <returns>Boolean</returns>
    Public Function DistribuicaoComissaoEhMultinivel(ByVal numModelo As Integer) As Boolean
        Dim strSql As New StringBuilder()
        Dim objModelo As New Talledex.UAU.Repositorio.Comissao
        Try
            ' Counts the distinct first integrants of the model's distribution rows; the model is
            ' multilevel when there is more than one.
            strSql.AppendLine("SELECT DISTINCT(CodPrimeiroIntegrante_cob) FROM ComissaoDistribuicao ")
            strSql.AppendLine(String.Format("WHERE NumCom_cob = {0} ", numModelo))

            ' RecordCount of the loaded recordset is the number of distinct values, so one or zero
            ' rows yield False.
            Return objModelo.LoadSqlRecordset(strSql.ToString).RecordCount > 1

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
End Namespace
