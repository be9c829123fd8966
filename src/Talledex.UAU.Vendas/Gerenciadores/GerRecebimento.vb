' Builds the full receipt wizard DTO from a simplified receipt request, so that installments can
' be received through the GerVenda queries. Company settings are read first, then header fields
' are copied from the request. The request's installments are grouped into unique work/contract
' pairs. For each pair, a SQL filter is built for the selected installments, and the readjusted
' rows are loaded from the sale or proposal tables. The work's Fisc_obr value is read, and the
' rows become DTORecebimentoParcela items through PreencheDTORecebimentoParcelas. For intermediary
' receipts, a final pass compares the received net amount with the rounded total to absorb
' rounding cents.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio

Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Comp

Namespace Gerenciadores

    Partial Public Class GerRecebimento

        ''' <summary>
        ''' Returns a new DTOAssistenteRecebimento and reorders the request's Parcelas list in place
        ''' as a side effect.
        ''' </summary>
        Public Function PreencheDTOAssistenteRecebimento(dtoRecebimentoSimplificado As DTOs.Recebimento.DTORecebimentoSimplificado) As DTOs.Recebimento.DTOAssistenteRecebimento
            Dim dtoRecebimento As New DTOs.Recebimento.DTOAssistenteRecebimento
            ' Holds one "obra|contract" key per distinct pair, in first-seen order, and drives the
            ' per-contract loop below.
            Dim chavesObraContrato As New List(Of String)

            Try
                ' Configurações
                Dim quebraParcela As String
                Dim vencRes As String
                Using gerConfiguracoes As New GerConfiguracoesUAU
                    ' Both settings are read per company with an empty default, and they feed
                    ' QuebraParcela and VencimentoResiduo further down.
                    quebraParcela = gerConfiguracoes.ConsultaConfigEmpresa(dtoRecebimentoSimplificado.Empresa, "wquebraparcela", "")
                    vencRes = gerConfiguracoes.ConsultaConfigEmpresa(dtoRecebimentoSimplificado.Empresa, "WgstrVencRes", "")
                End Using

                With dtoRecebimento
                    .Banco = dtoRecebimentoSimplificado.Banco
                    .Conta = dtoRecebimentoSimplificado.Conta
                    .DataParcelaPreDatada = dtoRecebimentoSimplificado.DataParcelaPreDatada
                    ' Taking only the date part drops the time of day, so the
                    ' receipt date keeps only the calendar day.
                    .DataRecebimento = CDate(dtoRecebimentoSimplificado.DataRecebimento).Date
                    .Empresa = dtoRecebimentoSimplificado.Empresa
                    .HistContabil = dtoRecebimentoSimplificado.HistContabil

                    ' Only the listed origins are passed through unchanged; any other value
                    ' received is stored as Webservice.
                    Select Case dtoRecebimentoSimplificado.LocalRecebimento
                        Case EnumeradoresVenda.LocalRecebimento.AssistRecebimento, EnumeradoresVenda.LocalRecebimento.ProUau, 10, 11
                            .LocalRecebimento = dtoRecebimentoSimplificado.LocalRecebimento
                        Case Else
                            .LocalRecebimento = EnumeradoresVenda.LocalRecebimento.Webservice
                    End Select

                    ' The comparison ignores case, so a setting of "sim" or "Sim" gives True,
                    ' while an empty or any other value gives False.
                    .QuebraParcela = IIf(quebraParcela.ToUpper.Equals("SIM"), True, False)
                    .TipoRecebimento = dtoRecebimentoSimplificado.TipoRecebimento
                    .UsuarioLogado = dtoRecebimentoSimplificado.UsuarioLogado
                    .ValorJurosPreDatado = dtoRecebimentoSimplificado.ValorJurosPreDatado
                    ' An empty setting becomes 0; otherwise the setting string is assigned as read
                    ' and converted to the property's type.
                    .VencimentoResiduo = IIf(vencRes = "", 0, vencRes)
                    .DataDeCorrecao = dtoRecebimentoSimplificado.DataCalculo
                    .RecebimentoAntecipado = dtoRecebimentoSimplificado.Antecipacao
                    .OrigemRecebimento = dtoRecebimentoSimplificado.OrigemRecebimento
                    .MotivoExclusaoBoleto = EnumeradoresBoleto.OcorrenciaExclusaoBoleto.RecebimentoDeParcelas
                    .NumeroPedido = dtoRecebimentoSimplificado.NumeroPedido
                    .VincularNovaParcelaNoPedido = dtoRecebimentoSimplificado.VincularNovaParcelaNoPedido
                    .CategControleFinancDeposito = dtoRecebimentoSimplificado.CategControleFinancDeposito
                    ' When correction residue is requested, the sale comment is tagged
                    ' "[Recebimento Associativo]"; otherwise it stays empty.
                    .GerarComentarioDaVenda = IIf(dtoRecebimentoSimplificado.GerarResiduoDeCorrecao, "[Recebimento Associativo]", String.Empty)
                    .TxidTransacaoPix = dtoRecebimentoSimplificado.TxidTransacaoPix
                    .EhRecebimentoIntermediarioDigital = dtoRecebimentoSimplificado.EhRecebimentoIntermediario
                    .DataCreditoIntermediarioDigital = dtoRecebimentoSimplificado.DataCreditoIntermediarioDigital
                End With
                ' Sorting by work and then contract makes the unique keys below come out in that
                ' order, which also fixes the order in which parcels are added to
                ' dtoRecebimento.Parcelas.
                dtoRecebimentoSimplificado.Parcelas = dtoRecebimentoSimplificado.Parcelas.OrderBy(Function(f) f.Obra).ThenBy(Function(f) f.NumeroContrato).ToList

                Using gerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
                    ' Popula obras/contratos Unicos
                    For Each parcs As DTOs.Recebimento.DTORecebimentoParcelaSimplificada In dtoRecebimentoSimplificado.Parcelas
                        ' The duplicate check ignores case, so obra "ab01" with contract 5 and
                        ' obra "AB01" with contract 5 give the single key "ab01|5", kept in the
                        ' casing seen first.
                        If Not chavesObraContrato.Contains(parcs.Obra & "|" & parcs.NumeroContrato, StringComparer.CurrentCultureIgnoreCase) Then
                            chavesObraContrato.Add(parcs.Obra & "|" & parcs.NumeroContrato)
                        End If
                    Next

                    For Each chaveObraContrato As String In chavesObraContrato
                        ' Splitting on "|" yields the work in index 0 and the contract in index 1,
                        ' and the contract is parsed later with CInt.
                        Dim chaveObraContratoArray() As String = Split(chaveObraContrato, "|")
                        ' Selects the request installments belonging to the current pair, using
                        ' the same case-insensitive work match as the key.
                        Dim parcela = dtoRecebimentoSimplificado.Parcelas.Where(Function(x) x.Obra.Equals(chaveObraContratoArray(0), StringComparison.CurrentCultureIgnoreCase) And x.NumeroContrato.Equals(CInt(chaveObraContratoArray(1)))).
                            Select(Function(parcelas) parcelas)
                        Dim sqlFilterString As String = String.Empty
                        ' The filter is appended to the queries as " AND ( clause OR clause ...
                        ' )", with one clause per requested installment.
                        sqlFilterString = " AND ("
                        ' Sale receipts filter on the _prc columns, and other origins filter on
                        ' the proposal _ppar columns.
                        If dtoRecebimento.OrigemRecebimento = Enumeradores.EnumeradoresVenda.OrigemRecebimento.Venda Then
                            For Each linha As DTOs.Recebimento.DTORecebimentoParcelaSimplificada In parcela
                                ' For example, NumParc 3, NumParcGer 1 and TipoParc "P" append "
                                ' (NumParc_prc = 3 AND NumParcGer_prc = 1 AND  Tipo_prc = 'P')
                                ' OR". Single quotes in the type are doubled.
                                sqlFilterString = sqlFilterString & " (NumParc_prc = " & CStr(linha.NumParc) & " AND NumParcGer_prc = " & CStr(linha.NumParcGer) & " AND  Tipo_prc = '" & Replace(linha.TipoParc, "'", "''") & "') OR"
                            Next
                        Else
                            For Each linha As DTOs.Recebimento.DTORecebimentoParcelaSimplificada In parcela
                                sqlFilterString = sqlFilterString & " (NumParc_ppar = " & CStr(linha.NumParc) & " AND NumParcGer_ppar = " & CStr(linha.NumParcGer) & " AND  Tipo_ppar = '" & Replace(linha.TipoParc, "'", "''") & "') OR"
                            Next
                        End If

                        ' Each key came from at least one installment, so the string ends in "
                        ' OR", and dropping the last three characters removes it before the
                        ' closing parenthesis.
                        sqlFilterString = sqlFilterString.Remove(sqlFilterString.Length - 3)
                        sqlFilterString = sqlFilterString & ")"

                        Dim dataTablePagtoParc As DataTable
                        Dim fisc As String
                        ' Sale receipts use the correction-residue flag, the receipt date and an
                        ' explicit ordering by ComoParc, DtJurParc and Data. The proposal query
                        ' takes only the filter, both calculation dates and the anticipation flag.
                        If dtoRecebimento.OrigemRecebimento = Enumeradores.EnumeradoresVenda.OrigemRecebimento.Venda Then
                            ' Busca as parcelas reajustadas e filtro aplicado
                            dataTablePagtoParc = gerVenda.RetornarParcelasReajustadasVenda(dtoRecebimento.Empresa, chaveObraContratoArray(0), chaveObraContratoArray(1), False,
                                                                                       False, False, True, dtoRecebimentoSimplificado.DataCalculo, dtoRecebimentoSimplificado.DataCalculo,
                                                                                               dtoRecebimentoSimplificado.Antecipacao, sqlFilterString,
                                                                                               dtoRecebimentoSimplificado.GerarResiduoDeCorrecao, dtoRecebimentoSimplificado.DataRecebimento,
                                                                                               False, String.Empty, False,
                                                                                               "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc")
                        Else
                            ' Busca parcelas de Proposta
                            dataTablePagtoParc = gerVenda.RetornarParcelasReajustadasProposta(dtoRecebimento.Empresa, chaveObraContratoArray(0), chaveObraContratoArray(1), sqlFilterString,
                                                                                          dtoRecebimentoSimplificado.DataCalculo, dtoRecebimentoSimplificado.DataCalculo,
                                                                                          dtoRecebimentoSimplificado.Antecipacao)

                        End If

                        Using gerObra As New GerObras
                            ' The work lookup's result is read as a recordset, and its Fisc_obr
                            ' field is passed on to build the installment DTOs.
                            fisc = CType(CType(gerObra.ConsultarObraChave(dtoRecebimentoSimplificado.Empresa, chaveObraContratoArray(0)), BusinessEntity).DefaultView, UAUADODB.RecordsetClass).Fields("Fisc_obr").Value
                        End Using
                        ' Preenche as parcelas reajustadas do recebimento
                        Dim itensDTORecebimento As New List(Of DTOs.Recebimento.DTORecebimentoParcela)
                        ' Converts the readjusted rows into installment DTOs, using the new due
                        ' date, the calculation date, the receipt date and the origin from the
                        ' request.
                        itensDTORecebimento = PreencheDTORecebimentoParcelas(dataTablePagtoParc, fisc, dtoRecebimentoSimplificado.NovaDataVenc,
                                                                             dtoRecebimentoSimplificado.DataCalculo, dtoRecebimentoSimplificado.DataRecebimento,
                                                                             dtoRecebimentoSimplificado.OrigemRecebimento)
                        For Each dtoRecebimentoParc As DTOs.Recebimento.DTORecebimentoParcela In itensDTORecebimento
                            ' Every readjusted parcel of the pair is matched against all request
                            ' installments of that same pair, not against a single installment.
                            Dim itensFiltrados = dtoRecebimentoSimplificado.Parcelas.Where(Function(x) x.NumeroContrato.Equals(CInt(chaveObraContratoArray(1))) And x.Obra.Equals(chaveObraContratoArray(0),
                                                           StringComparison.CurrentCultureIgnoreCase)).
                            Select(Function(parcelas) parcelas)
                            ' Each pass overwrites the two values, so the parcel ends up with the
                            ' discount and addition of the last matching request installment.
                            For Each parc As DTOs.Recebimento.DTORecebimentoParcelaSimplificada In itensFiltrados
                                dtoRecebimentoParc.ValorDescontoLanc = parc.ValorDesconto
                                dtoRecebimentoParc.ValorAcrescimoLanc = parc.ValorAcrecimo
                            Next
                            dtoRecebimento.Parcelas.Add(dtoRecebimentoParc)
                        Next
                    Next

                    ' Recalcula o juros e desconto para aplicar o centavo de arredondamento
                    ' Runs once, after every work/contract pair has been loaded.
                    If dtoRecebimentoSimplificado.EhRecebimentoIntermediario AndAlso chavesObraContrato.Count > 0 Then
                        ' Net amounts to receive are summed across all pairs and rounded to cents
                        ' before being compared with the amount actually received.
                        Dim totalJurosEDesconto As Double = Math.Round(dtoRecebimento.Parcelas.Sum(Function(p) p.ValorLiquidoReceber), 2)
                        ' For example, 100.01 received against a total of 100.00 puts an addition
                        ' of 0.01 on the first parcel, replacing that parcel's ValorAcrescimoLanc.
                        If dtoRecebimentoSimplificado.ValorLiquidoRecebido > totalJurosEDesconto Then
                            Dim ValorAcrecimo = Math.Round(dtoRecebimentoSimplificado.ValorLiquidoRecebido - totalJurosEDesconto, 2)
                            dtoRecebimento.Parcelas(0).ValorAcrescimoLanc = ValorAcrecimo
                        End If
                        ' For example, 99.99 received against 100.00 yields 0.01, which is written
                        ' to the request's ValorDesconto rather than to a parcel.
                        If dtoRecebimentoSimplificado.ValorLiquidoRecebido < totalJurosEDesconto Then
                            Dim ValorDesconto = Math.Round(totalJurosEDesconto - dtoRecebimentoSimplificado.ValorLiquidoRecebido, 2)
                            dtoRecebimentoSimplificado.ValorDesconto = ValorDesconto
                        End If
                    End If
                End Using

                Return dtoRecebimento
            Catch ex As Exception
                ' A bare Throw rethrows the original exception with its stack trace preserved.
                Throw
            End Try
        End Function

    End Class

End Namespace
