' Supports the renegotiation of a sale's installments with independent helpers that hold no state
' of their own and each create their own data-access objects. One helper copies renegotiation DTO
' items into sale items; another copies the competence dates of the selected type "0" installments
' onto the generated type "0" installments. A third checks which CAP fields a popup DTO must have
' filled for its installment type. The rest manage rows in ParcelasCriadasNaRenegociacao and
' ContasReceber: MontarInfoParcelasCriadasNarenegociacao builds the record that
' InserirParcelasCriadasNaRenegociacao and AtualizarDataCadastroParcelasCriadasNaRenegociacao
' consume, while deletion and the boleto report select those rows by renegotiation history number.
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.CalculoParcelas
Imports System.Text
Imports Talledex.UAU.Comp.MetodosGerais
Imports UAU.CalculoIndexadores.DTOs
Imports Talledex.UAU.Helpers

Namespace Gerenciadores
Partial Public Class GerRenegociacao

    ''' <summary>
    ''' Copies the competence dates of the selected type "0" installments, in ascending order, onto
    ''' DataInicioPeriodoAluguel of the generated type "0" installments, one date per installment in
    ''' list order. When the selection has more such dates than the generation needs, only the
    ''' latest ones are used.
    ''' </summary>
    Private Function AjustarDataReferenciaSeguro(parcelasSelecionadas As List(Of DTOs.DTOAssistenteVendaParcela),
                                                parcelasGeradas As List(Of ObjetosDeNegocio.Venda.Parcela)) As List(Of ObjetosDeNegocio.Venda.Parcela)

        ' Index into dtData; it advances only after a type "0" generated installment is filled.
        Dim i As Integer = 0
        Try
            'pego o numero de parcelas de seguro da renegociacao
            Dim countSeguro As Integer = (From parc As ObjetosDeNegocio.Venda.Parcela In parcelasGeradas
                                          Where parc.TipoParcela.ToString = "0").Count

            ' With no type "0" generated installment, the list is returned untouched.
            If countSeguro > 0 Then
                'verifico se o número de parcelas de seguro da renegociação é maior do que a de seguro selecionada, se sim, crio as datas de referencia caso não, pego as datas de referencia das parcelas originais
                Dim dtData As List(Of Date)
                ' Example: five selected dates Jan to May and three generated installments give
                ' Mar, Apr, May, because the extra dates are dropped from the earliest end.
                If (From parc As DTOs.DTOAssistenteVendaParcela In parcelasSelecionadas
                    Where parc.TipoParcela.ToString = "0").Count > countSeguro Then


                    ' Sorting ascending, reversing, taking countSeguro and reversing again keeps
                    ' the latest countSeguro dates while leaving them in ascending order.
                    dtData = (From parcSel As DTOs.DTOAssistenteVendaParcela In parcelasSelecionadas
                              Where parcSel.TipoParcela.ToString = "0"
                              Order By parcSel.DataCompetencia
                              Select parcSel.DataCompetencia).Reverse.Take(countSeguro).Reverse.ToList


                Else
                    ' This list may be shorter than countSeguro. It must hold at least one date
                    ' whenever a type "0" installment was generated, or Item(0) below raises an
                    ' out-of-range error.
                    dtData = (From parcSel As DTOs.DTOAssistenteVendaParcela In parcelasSelecionadas
                              Where parcSel.TipoParcela.ToString = "0"
                              Order By parcSel.DataCompetencia
                              Select parcSel.DataCompetencia).ToList

                End If

                'atribuo as datas as parcelas geradas
                For Each parc In parcelasGeradas
                    If parc.TipoParcela.ToString = "0" Then
                        ' The generated installment objects are changed in place, so the caller's
                        ' list already reflects the new dates.
                        parc.DataInicioPeriodoAluguel = Date.Parse(dtData.Item(i).ToString)

                        'caso o tamanho da lista das parcelas de renegociação seja maior que as preenchidas, nao incremento o contador de data, 
                        'assim pego a ultima data disponivel
                        If i < dtData.Count - 1 Then
                            ' The index stops at the last date. Example: selected Jan and Feb with
                            ' four generated installments give Jan, Feb, Feb, Feb.
                            i = i + 1
                        End If
                    End If
                Next
            End If
            ' Returns the same list instance that was passed in.
            Return parcelasGeradas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns False at the first required CAP that equals Nothing. In Visual Basic that comparison
    ''' also matches a type's default value, such as an empty string or zero.
    ''' </summary>
    Public Function ValidarPreenchimentoDosCaps(dtoCap As DTOs.DTOPopupCap) As Boolean
        'Valida se todos os CAPs necessários ao tipo de parcelamento estão preenchidos
        Try

            ' Type 2 requires only the principal CAP; every other check is skipped.
            If dtoCap.TipoParcelamento = 2 Then
                If dtoCap.CapPrincipal = Nothing Then
                    Return False
                End If
            Else
                'Não faz a validação dos CAPs de Provisão para as parcelas de renegociação 
                If dtoCap.TipoParcelamento = 0 Then
                    ' The two provision CAPs are demanded only when the installment type is 0.
                    If dtoCap.CapProvisaoCurto = Nothing Then
                        Return False
                    End If
                    If dtoCap.CapProvisaoLongo = Nothing Then
                        Return False
                    End If
                End If

                ' From here on, each CAP is required for every installment type other than 2.
                If dtoCap.CapJuros = Nothing Then
                    Return False
                End If

                If dtoCap.CapMulta = Nothing Then
                    Return False
                End If

                If dtoCap.CapRepasse = Nothing Then
                    Return False
                End If

                If dtoCap.CapDesconto = Nothing Then
                    Return False
                End If

                If dtoCap.CapCorrecao = Nothing Then
                    Return False
                End If

                If dtoCap.CapDesconto = Nothing Then
                    Return False
                End If

                If dtoCap.CapPrincipal = Nothing Then
                    Return False
                End If

                If dtoCap.CapAcrescimo = Nothing Then
                    Return False
                End If

                If dtoCap.CapPrincipal = Nothing Then
                    Return False
                End If

                If dtoCap.CapTaxaBoleto = Nothing Then
                    Return False
                End If

                If dtoCap.CapJurosAtraso = Nothing Then
                    Return False
                End If

                If dtoCap.CapDescontoCusta = Nothing Then
                    Return False
                End If

                If dtoCap.CapCorrecaoAtraso = Nothing Then
                    Return False
                End If

                If dtoCap.CapDescontoAntecipacao = Nothing Then
                    Return False
                End If

                If dtoCap.CapDescontoCondicional = Nothing Then
                    Return False
                End If

            End If
            ' Reached only when no required CAP matched Nothing.
            Return True
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Função responsável por excluir as parcelas criadas no processo de renegociação
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa solicitada na renegociação</param>
    ''' <param name="codigoObra">Código da Obra solicitada na renegociação </param>
    ''' <param name="numeroVenda">Numero da venda principal solicitado na renegociação</param>
    ''' <param name="numeroHistVenda">Numero do histórico de venda resultante do processo de renegociação </param>
    Public Sub ExcluirParcelasCriadasNaRenegociacaoDeParcelas(codigoEmpresa As Integer,
                                                              codigoObra As String,
                                                              numeroVenda As Integer,
                                                              numeroHistVenda As Integer)
        Try
            ' Removes every row registered for this company, obra, sale and renegotiation history
            ' number. It therefore undoes all installments recorded by one renegotiation at once.
            Dim parcelasCricadasNaRenegociacao As New ParcelasCriadasNaRenegociacao
            With parcelasCricadasNaRenegociacao
                .Where.Empresa_pcr.Value = codigoEmpresa
                .Where.Obra_pcr.Value = codigoObra
                .Where.NumVend_pcr.Value = numeroVenda
                .Where.NumVhist_pcr.Value = numeroHistVenda
                ' The "AND" argument combines the four filters set above, so a row must match all
                ' of them.
                .Query.DeleteFromQuery("AND")

            End With


        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Função responsável por fazer a inserção das parcelas criadas na renegociação
    ''' </summary>
    ''' <param name="infoParcelas"></param>
    ''' <remarks></remarks>
    Public Sub InserirParcelasCriadasNaRenegociacao(infoParcelas As ParcelasCriadasNaRenegociacaoInfo)
        Try
            ' Stores the record as given, normally one built by
            ' MontarInfoParcelasCriadasNarenegociacao.
            Dim parcCriNaReneg As New ParcelasCriadasNaRenegociacao
            parcCriNaReneg.Insert(infoParcelas)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Atualiza a data de cadastro nas contas a receber de acordo com a data de referência da renegociação informada no contrato
    ''' </summary>
    ''' <param name="data"></param>
    ''' <param name="infoParcelas"></param>   
    Public Sub AtualizarDataCadastroParcelasCriadasNaRenegociacao(data As Date, infoParcelas As ParcelasCriadasNaRenegociacaoInfo)
        Dim cmdUpdate As New StringBuilder
        Dim contasReceber As New ContasReceber

        Try

            With cmdUpdate
                ' Writes the date as text through FormatarDataBD, so the update depends on that
                ' helper's output matching the database's date syntax.
                .Append($"  UPDATE ContasReceber SET DataCad_Prc = {MetodosGerais.FormatarDataBD(data)}")
                ' The row is identified by company, obra, sale, installment number, type and
                ' general installment number. NumVhist_pcr is not part of this filter.
                .Append($" WHERE Empresa_prc = {infoParcelas.Empresa_pcr} ")
                ' Single quotes inside text values are doubled so they stay inside the SQL
                ' literal; numeric values are written as they are.
                .Append($" AND Obra_Prc = '{Replace(infoParcelas.Obra_pcr, "'", "''")}' ")
                .Append($" AND NumVend_prc = {infoParcelas.NumVend_pcr} ")
                .Append($" AND NumParc_Prc = {infoParcelas.NumParc_pcr} ")
                .Append($" AND Tipo_Prc = '{Replace(infoParcelas.Tipo_pcr, "'", "''")}' ")
                .Append($" AND NumParcGer_Prc = {infoParcelas.NumParcGer_pcr} ")
                contasReceber.ExecuteSql(.ToString())
            End With




        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Monta infos das parcelas que foram criadas no processo de renegociação de parcelas
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa solicitada na renegociação</param>
    ''' <param name="tipoParcelaOrigem">Tipo da parcela de origem</param> 
    ''' <remarks></remarks>
    Public Function MontarInfoParcelasCriadasNarenegociacao(codigoEmpresa As Integer,
                                                            codigoObra As String,
                                                            numeroVenda As Integer,
                                                            numeroHistVenda As Integer,
                                                            tipoParcelas As String,
                                                            numeroParcela As Integer,
                                                            numeroGeralParcela As Integer,
                                                            Optional tipoParcelaOrigem As String = "",
                                                            Optional numeroParcelaOrigem As Integer = 0,
                                                            Optional numeroGeralParcelaOrigem As Integer = 0) As ParcelasCriadasNaRenegociacaoInfo
        Try
            Dim parcelasCriadasNaRenegociacaoInfo As New ParcelasCriadasNaRenegociacaoInfo
            With parcelasCriadasNaRenegociacaoInfo
                .Empresa_pcr = codigoEmpresa
                .Obra_pcr = codigoObra
                .NumVend_pcr = numeroVenda
                .NumVhist_pcr = numeroHistVenda
                .Tipo_pcr = tipoParcelas
                .NumParc_pcr = numeroParcela
                .NumParcGer_pcr = numeroGeralParcela

                'Dados da parcela origem que possuia a cobrança dividida

                If Not String.IsNullOrEmpty(tipoParcelaOrigem) Then
                    .TipoOrigem_pcr = tipoParcelaOrigem
                    .NumParcOrigem_pcr = numeroParcelaOrigem
                    .NumParcGerOrigem_pcr = numeroGeralParcelaOrigem
                End If


            End With
            Return parcelasCriadasNaRenegociacaoInfo
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns a readable list of the installments created by renegotiation numeroRenegociacao that
    ''' have an automatic receipt linked to a boleto. If there are none, it returns a zero-length
    ''' string.
    ''' </summary>
    Public Function ExisteBoletoRenegociacaoParcela(empresa As Integer, obra As String, numVenda As Integer, numeroRenegociacao As Integer) As String
        Try
            Dim recebAuto As New RecebAuto
            Dim cmdMenDespesa As New StringBuilder
            With cmdMenDespesa
                ' DISTINCT makes an installment with several matching boletos appear once.
                .AppendLine("SELECT DISTINCT Empresa_Rea, ObraPrc_Rea, NumVendPrc_Rea, TipoPrc_Rea, NumParcPrc_Rea, NumParcGerPrc_Rea")
                .AppendLine("FROM   RecebAuto")
                .AppendLine("       INNER JOIN Boleto")
                .AppendLine("            ON  RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol")
                ' A receipt counts only when a boleto matches it on both SeuNum and bank.
                .AppendLine("            AND RecebAuto.Banco_Rea = Boleto.Banco_bol")
                .AppendLine($"WHERE  Empresa_rea = {empresa}")
                .AppendLine($"       AND ObraPrc_rea = '{Replace(obra, "'", "''")}'")
                .AppendLine($"       AND NumVendPrc_rea = {numVenda}")
                ' Only receipts with status 0 are reported.
                .AppendLine("       AND Status_rea = 0")
                ' This restricts the result to installments recorded in
                ' ParcelasCriadasNaRenegociacao for the given history number.
                .AppendLine("       AND EXISTS (")
                .AppendLine("               SELECT *")
                .AppendLine("               FROM   ParcelasCriadasNaRenegociacao")
                .AppendLine($"               WHERE  NumVhist_pcr           = {numeroRenegociacao}")
                .AppendLine("                      AND Empresa_pcr        = RecebAuto.Empresa_rea")
                .AppendLine("                      AND Obra_pcr           = RecebAuto.ObraPrc_Rea")
                .AppendLine("                      AND NumVend_pcr        = RecebAuto.NumVendPrc_Rea")
                .AppendLine("                      AND Tipo_pcr           = RecebAuto.TipoPrc_Rea")
                .AppendLine("                      AND NumParc_pcr        = RecebAuto.NumParcPrc_Rea")
                .AppendLine("                      AND NumParcGer_pcr     = RecebAuto.NumParcGerPrc_Rea")
                .AppendLine("           )")
                .AppendLine("ORDER BY RecebAuto.Empresa_Rea, RecebAuto.ObraPrc_Rea, RecebAuto.NumVendPrc_Rea")
                recebAuto.LoadFromSqlRepository(.ToString)

                ' The builder that held the query is emptied and reused for the message.
                .Clear()
                If recebAuto.DefaultView.EOF = False Then
                    ' The outer AppendLine adds a leading blank line and returns the same builder,
                    ' which the nested With then writes to.
                    With .AppendLine
                        .AppendLine($"A renegociação tem boleto(s) gerado(s) para a(s) parcela(s) abaixo:")
                        ' The -15 format pads each column on the right to 15 characters, so the
                        ' header and the rows line up.
                        .AppendLine($"{"Parcela",-15} {"Parc. Geral",-15} {"Tipo",-15}")
                        Do While recebAuto.DefaultView.EOF = False

                            .AppendLine($"{recebAuto.GetColumn("NumParcPrc_Rea"),-15} {recebAuto.GetColumn("NumParcGerPrc_Rea"),-15} {recebAuto.GetColumn("TipoPrc_Rea"),-15}")
                            recebAuto.DefaultView.MoveNext()
                        Loop
                    End With


                End If
                ' Without rows nothing was appended after Clear, which yields the zero-length
                ' result.
                Return .ToString


            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds one new ItemDaVenda per DTO item, in the same order, copying each field one to one.
    ''' An empty ItensVenda gives an empty list.
    ''' </summary>
    Private Function TraduzListaDTOItemEmItens(venda As DTOs.DTOAssistenteRenegociacao) As List(Of ObjetosDeNegocio.Venda.ItemDaVenda)
        Dim listaItens As New List(Of ObjetosDeNegocio.Venda.ItemDaVenda)
        Dim itemVenda As ObjetosDeNegocio.Venda.ItemDaVenda
        Try
            For Each DTOIt As DTOs.DTOAssistenteVendaItemVenda In venda.ItensVenda
                itemVenda = New ObjetosDeNegocio.Venda.ItemDaVenda
                itemVenda.CodigoProduto = DTOIt.CodigoProduto
                itemVenda.CodigoPersonalizacao = DTOIt.CodigoPersonalizacao
                itemVenda.Preco = DTOIt.Preco
                itemVenda.Quantidade = DTOIt.Quantidade
                itemVenda.ValorComissaoDireta = DTOIt.ValorComissaoDireta
                itemVenda.PercentualComissao = DTOIt.PercentualComissao
                itemVenda.Contrato = DTOIt.Contrato
                itemVenda.NumeroItem = DTOIt.NumeroItem
                itemVenda.PercentualDoItem = DTOIt.PercentualDoItem
                itemVenda.CodEmpresaOriginal = DTOIt.CodEmpresaOriginal
                itemVenda.CodPersonalizacaoOriginal = DTOIt.CodPersonalizaoOriginal
                itemVenda.CodProdutoOriginal = DTOIt.CodProdutoOriginal
                ' The DTO field UnicaUnidadeDimob feeds UnicoItemDimob under a different name.
                itemVenda.UnicoItemDimob = DTOIt.UnicaUnidadeDimob
                listaItens.Add(itemVenda)
            Next

            Return listaItens
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
End Namespace
