' Recalculates the values of a sale's discount installments from their current receivable rows in
' the database. CalcularValorDasParcelasDeDeconto turns the installment keys in the list into an
' SQL filter fragment, loads the matching rows through GerVenda.BuscaParcAReceber, and passes that
' table to one of two updaters. AtualizarValoresDaListaDTODinamico handles lists with any
' dynamic-discount item, and AtualizarValoresDaListaDTO handles the rest.
' AtualizarValoresDaListaDTO recalculates each row and overwrites the matching DTO in place,
' scaling monetary amounts by the campaign's factor. The caller gets back the same list instance
' it passed in, now filled.
Imports Talledex.UAU.Vendas.DTOs.Desconto
Imports Talledex.UAU.Vendas.Enumeradores
Imports System.Text

Imports UAU.CalculoParcelas.Services.Interfaces

Namespace Gerenciadores
    Partial Public Class GerRecebidasPontuacaoDesconto

        ''' <summary>
        ''' An empty list is returned untouched, with no query. Company, obra and sale come from the
        ''' first item here but from the last item in the fetch call, so every item is expected to
        ''' belong to the same sale.
        ''' </summary>
        Public Function CalcularValorDasParcelasDeDeconto(ByVal listaDeParcelasAdicionar As List(Of DTODescontoParcela), ByVal dataCalculo As DateTime, ByVal dataCorrecao As DateTime, ByVal antecipacao As Boolean, ByVal numeroDaCampanhaDeDesconto As Integer) As List(Of DTODescontoParcela)
            If listaDeParcelasAdicionar.Count < 1 Then
                Return listaDeParcelasAdicionar
            Else
                Try
                    Dim strBuilder As StringBuilder
                    Dim contador As Integer = 0
                    Dim dtParcelas As DataTable
                    Dim ultimaParcela As DTODescontoParcela

                    strBuilder = New StringBuilder
                    ' The fragment opens with AND so it can follow existing conditions, and single
                    ' quotes in text values are doubled. Example: Empresa 1, Obra A1, sale 5 gives
                    ' " AND (Empresa_prc = 1 AND Obra_Prc = 'A1' AND NumVend_prc = 5) AND ( ".
                    strBuilder.Append(String.Format(" AND (Empresa_prc = {0} AND Obra_Prc = '{1}' AND NumVend_prc = {2}) AND ( ", listaDeParcelasAdicionar.Item(contador).Empresa, Replace(listaDeParcelasAdicionar.Item(contador).Obra, "'", "''"), listaDeParcelasAdicionar.Item(contador).NumVenda))
                    ' Stops at Count - 2 so every item except the last is followed by OR; the last
                    ' is written after the loop with no trailing OR. With three items, indexes 0
                    ' and 1 get an OR and index 2 closes the group. With one item the loop does
                    ' not run.
                    For contador = 0 To listaDeParcelasAdicionar.Count - 2
                        With listaDeParcelasAdicionar.Item(contador)
                            strBuilder.Append(String.Format(" (NumParc_Prc = {0} AND NumParcGer_Prc = {1} AND Tipo_Prc = '{2}') ", .NumParc, .NumParcGer, .TipoParc.ToUpper.Replace("'", "''")))
                            strBuilder.Append("OR")
                        End With
                    Next

                    ultimaParcela = listaDeParcelasAdicionar.Last

                    ' The closing parenthesis appended next ends the OR group opened by the first
                    ' fragment.
                    strBuilder.Append(String.Format(" (NumParc_Prc = {0} AND NumParcGer_Prc = {1} AND Tipo_Prc = '{2}') ", ultimaParcela.NumParc, ultimaParcela.NumParcGer, ultimaParcela.TipoParc.ToUpper.Replace("'", "''")))

                    strBuilder.Append(")")

                    ' The sort string orders rows by frequency, first-interest date and due date;
                    ' the fetched rows are then converted into a DataTable.
                    dtParcelas = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(New Talledex.UAU.Comp.GerVenda().BuscaParcAReceber(ultimaParcela.Empresa, ultimaParcela.Obra, ultimaParcela.NumVenda, True, False, False, False, strBuilder.ToString, False, DateTime.MinValue, False, String.Empty, "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc", False))

                    dtParcelas.TableName = "ParcelasAdicionadas"

                    ' A single dynamic-discount item sends the whole list down the dynamic path.
                    If listaDeParcelasAdicionar.Where(Function(f) f.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoDinamico).Count > 0 Then
                        AtualizarValoresDaListaDTODinamico(dtParcelas, listaDeParcelasAdicionar, dataCalculo, dataCorrecao, antecipacao, numeroDaCampanhaDeDesconto)
                    Else
                        AtualizarValoresDaListaDTO(dtParcelas, listaDeParcelasAdicionar, dataCalculo, dataCorrecao, antecipacao, numeroDaCampanhaDeDesconto)
                    End If

                    Return listaDeParcelasAdicionar
                Catch ex As Exception

                    ' Rethrows with the original stack trace; the catch adds no handling.
                    Throw
                End Try

            End If
        End Function


        ''' <summary>
        ''' For each fetched row, gets recalculated amounts from GerVenda.RetornaValorReajustado,
        ''' finds the DTO with the same six-part key and overwrites its fields. The DTOs are changed
        ''' in place; the list reference itself is never reassigned.
        ''' </summary>
        Private Sub AtualizarValoresDaListaDTO(ByVal dtParcelas As DataTable, ByRef listaDTOOriginal As List(Of DTODescontoParcela), ByVal dataCalculo As DateTime, ByVal dataCorrecao As DateTime, ByVal antecipacao As Boolean, ByVal numeroDaCampanhaDeDesconto As Integer)
            Dim venda As GerVenda
            Dim _parcelaCalculada As clsParcelaCalculada
            Dim parcelaBuscada As DTODescontoParcela
            Dim campanha As New Repositorio.CampanhaDesconto
            ' Factor applied to monetary amounts; 1 means the full amount is used.
            Dim valorCalculo As Double = 1
            Dim empresa As Integer
            Dim obra As String
            Dim numVenda As Integer
            Dim numParc As Integer
            Dim numParcGer As Integer
            Dim tipoParc As String

            venda = New GerVenda

            For Each row As DataRow In dtParcelas.Rows
                _parcelaCalculada = venda.RetornaValorReajustado(row, dataCalculo, dataCorrecao, antecipacao, 0)
                empresa = row("Empresa_Ven")
                obra = row("Obra_Ven")
                numVenda = row("NumVend_prc")
                numParc = row("NumParc_Prc")
                numParcGer = row("NumParcGer_Prc")
                tipoParc = row("Tipo_Prc")

                ' First throws if a row has no matching DTO. If two DTOs share a key, only the
                ' first is updated. Obra is matched against Obra_Ven, not Obra_Prc.
                parcelaBuscada = listaDTOOriginal.Where(Function(x) x.Empresa = empresa AndAlso x.Obra = obra AndAlso x.NumVenda = numVenda AndAlso x.NumParc = numParc AndAlso x.NumParcGer = numParcGer AndAlso x.TipoParc = tipoParc).First

                ' The same campaign key is reloaded on every row, so the factor is the same for
                ' all rows. Type 2 turns the percentage into a fraction, e.g. 30 becomes 0.3. Any
                ' other type keeps 1.
                campanha.LoadByPrimaryKey(numeroDaCampanhaDeDesconto)
                If campanha.TipoDesconto_cd = 2 Then
                    valorCalculo = campanha.PorcentagemDesconto_cd / 100
                Else
                    valorCalculo = 1
                End If

                With parcelaBuscada

                    ' Monetary components are multiplied by the factor, while the rate fields
                    ' (Taxa*) are copied unscaled.
                    .ValorCorrecaoLanc = _parcelaCalculada.dblValCorrecao * valorCalculo
                    .TaxaCorrecao = _parcelaCalculada.dblValTxCorrecao
                    .ValorCorrecaoNObrig = _parcelaCalculada.dblValCorrecaoNObrig * valorCalculo
                    .TaxaCorrecaoNObrig = _parcelaCalculada.dblValTxCorrecaoNObrig
                    .ValorJurosParcelaLanc = _parcelaCalculada.dblValJurosParcela * valorCalculo
                    .ValorMultaLanc = _parcelaCalculada.dblValMulta * valorCalculo
                    .ValorMultaResiduo = _parcelaCalculada.dblValMultaResiduo * valorCalculo
                    .TaxaMultaAtraso = _parcelaCalculada.dblValTxMulta
                    .ValorJurosAtrasoLanc = _parcelaCalculada.dblValJuroAtraso * valorCalculo
                    .ValorJurosAtrasoResiduo = _parcelaCalculada.dblValJurosAtrResiduo * valorCalculo
                    ' Both net amounts are fixed at one cent, and the discount below is computed
                    ' to leave exactly that cent.
                    .ValorLiquidoReceber = 0.01
                    .ValorLiquidoRecebido = 0.01
                    If campanha.TipoDesconto_cd = 2 Then
                        ' Example: an installment of 1000 at 30% gives 300 - 0.01 = 299.99. With
                        ' any other type and a 5 slip fee, the discount is 1000 - 5 - 0.01 =
                        ' 994.99.
                        .ValorDescontoLanc = (_parcelaCalculada.dblValorParcela * valorCalculo) - .ValorLiquidoRecebido
                    Else
                        .ValorDescontoLanc = _parcelaCalculada.dblValorParcela - _parcelaCalculada.dblValTaxaBoleto - .ValorLiquidoRecebido
                    End If
                    .TaxaJurosAtr = _parcelaCalculada.dblValTxJuroAtra
                    .TaxaJuros = _parcelaCalculada.dblValTxJuros
                    ' ValorResiduoGerado is the residue stored on the row, while ValorResiduo
                    ' below is the recalculated one.
                    .ValorResiduoGerado = CDbl(row!ValorResiduo_Prc)
                    .ValorResiduo = _parcelaCalculada.dblValResiduo
                    .DataCalcReaj = dataCalculo
                    .ValorCorrAtrasoLanc = _parcelaCalculada.dblValCorrecaoAtr * valorCalculo
                    .TaxaCorrAtraso = _parcelaCalculada.dblValTxCorrecaoAtr
                    .ValorCorrecaoAcumulada = _parcelaCalculada.dblValCorrecaoEmb * valorCalculo
                    .TaxaCorrecaoAcomulada = _parcelaCalculada.dblValTxCorrecaoEmb
                    .PeriodoAniversContrato = _parcelaCalculada.blnPeriodoAniversContr
                    .AniversarioContrato = row.Item("AniversarioContr_Ven")
                    .ValorTaxaBolLanc = _parcelaCalculada.dblValTaxaBoleto
                    .ValorDescAdiantLanc = _parcelaCalculada.dblValDescAdiantamento * valorCalculo
                    If campanha.TipoDesconto_cd = 2 Then
                        ' Only under type 2 are the real and posted principal scaled; otherwise
                        ' both keep full values.
                        .ValorPrincRealReceb = _parcelaCalculada.dblValPrincReal * valorCalculo
                        .ValorPrincLanc = row.Item("Valor_Prc") * valorCalculo
                    Else
                        .ValorPrincRealReceb = _parcelaCalculada.dblValPrincReal
                        .ValorPrincLanc = row.Item("Valor_Prc")
                    End If

                    .ValorPrincReal = 0.00
                    .ValorJurosReal = 0.00
                    .ValorJurosRealReceb = _parcelaCalculada.dblValJurosReal * valorCalculo
                    ' Key fields are rewritten from the row; Obra takes Obra_Prc here.
                    .Obra = row("Obra_Prc")
                    .NumVenda = row("NumVend_prc")
                    .NumParc = row("NumParc_Prc")
                    .NumParcGer = row("NumParcGer_Prc")
                    .TipoParc = row("Tipo_Prc")
                    .ValorPrincipal = row("Valor_Prc")
                    .StatusParc = CByte(row("Status_Prc"))
                    .DataVencimento = CDate(row("Data_Prc"))
                    .DataParc = CDate(row("DtParc_prc"))
                    .DataVencimentoNova = CDate(row("Data_Prc"))
                    .IdxReaj = row("IdxReaj_Prc")
                    .DataIdxParc = CDate(row("DtIdxParc_Prc"))
                    .CodCliente = CInt(row("Cliente_Prc"))
                    .ObraFiscal = .ObraFiscal
                    .OrigemParc = CInt(row("Origem_Prc"))
                    .PrimeiraTaxaJurosParc = CDbl(row("JurosParc_Prc"))
                    .DataProrrogacao = CDate(row("DataPror_Prc"))
                    .FrequenciaParc = row("ComoParc_Prc")
                    .TipoAmortizacao = CByte(row("AmortParc_Prc"))
                    .BeginEnd = CByte(row("BegEndParc_Prc"))
                    .TotalParc = CInt(row("TotParc_Prc"))
                    .DataPrimeiraJuros = CDate(row("DtJurParc_Prc"))
                    ' Only the Nao value turns residue generation off; any other stored value
                    ' turns it on.
                    .GerarResiduo = IIf(row("GerarResiduo_Ven") = Enumeradores.EnumeradoresVenda.SimNao.Nao, False, True)
                    .DataBaseResiduo = CDate(row("DataBaseResiduo_Ven"))
                    .GrupoIdxParc = CInt(row("GrupoIdx_Prc"))
                    .GrupoParc = CInt(row("GrupoParc_Prc"))
                    .AniversarioContrato = CBool(row("AniversarioContr_Ven"))
                    ' The cost-type number is read only for TipoParc "1"; for other types the DTO
                    ' keeps its previous value.
                    If .TipoParc = "1" Then

                        .NumTipoCusta = CInt(row("NumCtp_prc"))
                    End If
                    .OrigemCusta = CByte(row("OrigemCusta_prc"))
                    .CobrarMulta = CBool(row("CobrarMulta_prc"))
                    .CobrarJurosAtraso = CBool(row("CobrarJurosAtr_prc"))
                    .CobrarTaxaAdmin = CBool(row("CobrarTxAdm_prc"))
                    .CobrarImposto = CBool(row("CobrarImposto_prc"))
                    .CobrarCorrecao = CBool(row("CobrarCorrecao_prc"))
                    .CobrarCPMF = CBool(row("CobrarCPMF_prc"))
                    .RepassarLocador = CBool(row("RepassarLocador_prc"))
                    .ValorDescontoCusta = row("ValDescontoCusta_prc") * valorCalculo
                    .ValorDescontoImposto = row("ValDescontoImposto_prc") * valorCalculo
                    ' Anexos becomes -1 only when the column is null; otherwise the DTO's existing
                    ' value stays.
                    If IsDBNull(row("Anexos_Prc")) Then
                        .Anexos = -1
                    End If

                    .TotalParcGeral = CInt(row("TotParcGrupo_prc"))
                    .DataCadastro = CDate(row("DataCad_Prc"))
                    .DataJurosComJuros = CByte(row("DtJurosComJuros_Prc"))
                    .Observacao = row("Obs_Prc").ToString()

                    .PeriodoMesReajuste = row("PeriodoMesReajuste_ven")

                    ' Nullable columns are read only when present, so a null leaves the DTO's
                    ' earlier value in place.
                    If Not IsDBNull(row("NumPcb_prc")) Then
                        .NumPadraoCob = CInt(row("NumPcb_prc"))
                    End If
                    ' The second-interest date is read only when a second-interest percentage
                    ' exists.
                    If Not IsDBNull(row("PorcSegJuros_prc")) Then
                        .PorcSegJuros = CDbl(row("PorcSegJuros_prc"))
                        .DataSegJuros = CDate(row("DataSegJuros_prc"))
                    End If
                    .CarenciaAtraso = row("CarenciaAtraso_prc")
                    .CarenciaAtrasoCorrecao = row("CarenciaAtrasoCorrecao_prc")
                    .CobrarJurosProRata = row("CobrarJurosProRata_prc")
                    If Not IsDBNull(row("TipoSeguro_prc")) Then
                        .TipoSeguro = row("TipoSeguro_prc")
                    End If
                    .CobrarJurosProRataPrimeiroMes = row("CobrarJurosProRataPrimeiroMes_prc")
                    ' Conditional discount and embedded installment interest are reset to zero
                    ' rather than taken from the row.
                    .ValorDescontoCondicional = 0.0
                    If Not IsDBNull(row("DataIniPeriodoAluguel_prc")) Then .DataIniPeriodoAluguel = row("DataIniPeriodoAluguel_prc")
                    .ValorJurosParcEmb = 0.00
                    ' CAP fields are copied straight from the row, without the campaign factor.
                    .CAPsParcela.CAPPrincipal = row("Cap_Prc")
                    .CAPsParcela.CAPCorrecaoAtraso = row("CapCorrecaoAtr_Prc")
                    .CAPsParcela.CAPJuros = row("CapJuros_Prc")
                    .CAPsParcela.CAPCorrecao = row("CapCorrecao_Prc")
                    .CAPsParcela.CAPMulta = row("CapMulta_Prc")
                    .CAPsParcela.CAPJurosAtraso = row("CapJurosAtr_Prc")
                    .CAPsParcela.CAPAcrescimo = row("CapAcrescimo_Prc")
                    .CAPsParcela.CAPDesconto = row("CapDesconto_Prc")
                    .CAPsParcela.CAPDescontoCusta = row("CapDescontoCusta_prc")
                    .CAPsParcela.CAPDescontoAntecipacao = row("CapDescontoAntec_Prc")
                    .CAPsParcela.CAPTaxaBoleto = row("CapTaxaBol_prc")
                    .CAPsParcela.CAPRepasse = row("CapRepasse_Prc")
                    .CAPsParcela.CAPDescontoCondicional = row("CapDescontoCondicional_prc")
                    ' The receipt type follows the campaign type, so type 2 marks items as dynamic
                    ' discount even though this path runs only when no item was dynamic.
                    If campanha.TipoDesconto_cd = 2 Then
                        .TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoDinamico
                    Else
                        .TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoTotal
                    End If
                    ' A missing preferred payment method defaults to 1.
                    If IsDBNull(row("NumMdrPreferencial_prc")) Then
                        .MeioPreferencial = 1
                    Else
                        .MeioPreferencial = row("NumMdrPreferencial_prc")
                    End If
                    ' Without a collection client on the row, one is derived from the sale's
                    ' holders, which costs an extra lookup per such row.
                    If IsDBNull(row("Cliente_pcc")) Then
                        .NumClienteCobranca = venda.PreencherClienteCobranca(venda.BuscarTitularesVenda(empresa, obra, numVenda))
                    Else
                        .NumClienteCobranca = row("Cliente_pcc")
                    End If
                End With
            Next
        End Sub

    End Class
End Namespace
