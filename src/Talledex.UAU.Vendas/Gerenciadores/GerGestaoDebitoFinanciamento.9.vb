' Builds the pieces of a destination sale for a financial recognition. The pieces are one
' installment taken from a sale model, items priced as shares of the recognized amount, the
' clients of the original sale, and the destination unit personalizations.
' BuscaPersonalizacaoDaNovaVendaReconhecimento reads the unit identifiers of the original sale and
' calls CarregarListaPersonalizacaoNovaVenda for each one, which appends the matching destination
' UnidadePer rows to paramsVendaDto.PersonalizacoesDestino. PreencherItensDaVendaDestino iterates
' that list, so it only produces items after the list has been filled. Every method changes the
' DTOs it is passed and rethrows any exception unchanged.
Option Explicit On

Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.DTOs

Namespace Gerenciadores

    Partial Public Class GerGestaoDebitoFinanciamento

        ''' <summary>
        ''' Turns the configured sale model's installment row into exactly one installment on
        ''' dtoVenda, with paramsVendaDto.Valor as its principal. It returns False after logging
        ''' when the model does not yield exactly one row, and True once the installment is added.
        ''' Besides dtoVenda, it writes the destination company, obra, installment numbers and
        ''' installment type back onto paramsVendaDto.
        ''' </summary>
        Private Function PreencherDadosParcela(ByRef paramsVendaDto As DTOReconhecimentoFinanceiro, ByRef dtoVenda As DTOAssistenteVenda) As Boolean

            Dim dtoVendaParcela = New DTOAssistenteVendaParcela()
            Dim repoModVenParcela = New ModVenParcela

            Dim gerenciadorMeiosRecebimento = New GerMeiosRecebimento
            Dim gerenciadorVenda = New GerVenda

            Try
                ' Only rows of the configured model with TipoParcContrato_MvPar = 0 are loaded.
                repoModVenParcela.Where.NumMven_MvPar.Value = paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.NumMvenMvObr_crjo
                repoModVenParcela.Where.TipoParcContrato_MvPar.Value = 0
                repoModVenParcela.Query.AddOrderBy("Qtde_MvPar", WhereParameter.Dir.ASC)

                repoModVenParcela.Query.Load()

                ' Zero rows and two or more rows both end here, with a log entry built with code
                ' 14 and empty text. Nothing has been assigned to either DTO yet, so both are
                ' returned untouched.
                If repoModVenParcela.DefaultView.RecordCount <> 1 Then
                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsVendaDto, 14, ""))
                    Return False
                End If

                'Popula os dados da parcela de acordo com os dados existentes no repo (ModVenParcela)
                dtoVendaParcela.NumeroParcela = 1
                ' Group number and general number are both 1, since this method adds a single
                ' installment and sets the group totals to 1 further down.
                dtoVendaParcela.NumeroParcelaGeral = 1
                dtoVendaParcela.TipoParcela = repoModVenParcela.GetInfoData.TipoPar_MvPar
                ' Callers reading paramsVendaDto afterwards see the configured destination company
                ' and obra, installment 1, and the model's installment type.
                paramsVendaDto.EmpresaVendaDestino = paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.EmpresaVendaDestino_crjo
                paramsVendaDto.ObraVendaDestino = paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.ObraVendaDestino_crjo
                paramsVendaDto.NumParcDestino = dtoVendaParcela.NumeroParcela
                paramsVendaDto.NumParcGerDestino = dtoVendaParcela.NumeroParcelaGeral
                paramsVendaDto.TipoParcDestino = dtoVendaParcela.TipoParcela
                ' The whole recognized amount goes to principal, while residue and boleto fee are
                ' zero.
                dtoVendaParcela.ValorPrincipal = paramsVendaDto.Valor
                dtoVendaParcela.ValorResiduo = 0
                dtoVendaParcela.ValorTaxaBoleto = 0

                ' A caller-supplied date wins outright. Only when paramsVendaDto.Data is the base
                ' does the model's month-offset rule below apply.
                If paramsVendaDto.UtilizarDataDaVendaInformada Then
                    dtoVendaParcela.DataVencimento = paramsVendaDto.DataDaParcelaInformada
                Else
                    dtoVendaParcela.DataVencimento = paramsVendaDto.Data
                End If

                If Not (paramsVendaDto.UtilizarDataDaVendaInformada) Then
                    ' Codes 0 and 1 keep the base date, code 2 adds QtdDifMesesDtContrParc_MvPar
                    ' months, and any other code leaves it as is. DateAdd clamps to the month's
                    ' end, so 31 Jan plus 1 month gives the last day of February.
                    Select Case repoModVenParcela.GetInfoData.BuscaDtContrParc_MvPar
                        Case 0         'Base da Obra   
                            dtoVendaParcela.DataVencimento = dtoVendaParcela.DataVencimento

                        Case 1     'Objetivo
                            dtoVendaParcela.DataVencimento = dtoVendaParcela.DataVencimento

                        Case 2     'Dia
                            dtoVendaParcela.DataVencimento = DateAdd("m", CDbl(repoModVenParcela.GetInfoData.QtdDifMesesDtContrParc_MvPar), dtoVendaParcela.DataVencimento)
                    End Select
                End If

                ' Group first date and extension date copy the final due date, so they already
                ' include any month shift.
                dtoVendaParcela.DataPrimeiraParcelaGrupo = dtoVendaParcela.DataVencimento
                dtoVendaParcela.DataProrrogacao = dtoVendaParcela.DataVencimento
                dtoVendaParcela.Amortizacao = repoModVenParcela.GetInfoData.Amortizacao_MvPar
                dtoVendaParcela.BeginEndPrice = repoModVenParcela.GetInfoData.BegEndParc_MvPar
                dtoVendaParcela.FrequenciaVencimento = repoModVenParcela.GetInfoData.Frequencia_MvPar

                'Preenche a data inicial para o primeiro juros
                dtoVendaParcela.DataInicioPrimeiroJuros = dtoVendaParcela.DataVencimento
                ' The same 0/1/2 rule is applied to the first interest start. It runs even when
                ' the caller supplied the date, and it starts from the already shifted due date. A
                ' due date of 10 Mar shifted once more by QtdDifMesesDtContrJuros_MvPar = 2
                ' becomes 10 May.
                Select Case repoModVenParcela.GetInfoData.BuscaDtContrJuros_MvPar
                    Case 0 ' "BaseObra" 
                        dtoVendaParcela.DataInicioPrimeiroJuros = dtoVendaParcela.DataVencimento
                    Case 1
                        dtoVendaParcela.DataInicioPrimeiroJuros = dtoVendaParcela.DataVencimento
                    Case 2
                        dtoVendaParcela.DataInicioPrimeiroJuros = DateAdd("m", CDbl(repoModVenParcela.GetInfoData.QtdDifMesesDtContrJuros_MvPar), dtoVendaParcela.DataVencimento)
                End Select

                dtoVendaParcela.TaxaPrimeiroJuros = repoModVenParcela.GetInfoData.Juros_MvPar
                ' The stored DataSegJuros_MvPar value is not read. When that column is non-null
                ' and PorcSegJuros_MvPar is nonzero, the second interest starts one month after
                ' the first, so 15 Apr gives 15 May. Otherwise the DTO keeps its default.
                If Not repoModVenParcela.IsColumnNull("DataSegJuros_MvPar") AndAlso repoModVenParcela.GetInfoData.PorcSegJuros_MvPar <> 0 Then
                    dtoVendaParcela.DataInicioSegundoJuros = DateAdd("m", 1, dtoVendaParcela.DataInicioPrimeiroJuros)
                End If
                ' The rate starts at zero and is replaced only by a non-null, nonzero
                ' PorcSegJuros_MvPar.
                dtoVendaParcela.TaxaSegundoJuros = 0
                If Not repoModVenParcela.IsColumnNull("PorcSegJuros_MvPar") AndAlso repoModVenParcela.GetInfoData.PorcSegJuros_MvPar <> 0 Then
                    dtoVendaParcela.TaxaSegundoJuros = repoModVenParcela.GetInfoData.PorcSegJuros_MvPar
                End If


                ' The readjustment start follows the same rule from the due date, with code 2
                ' adding QtdDifMesesDtContrReaj_MvPar months.
                dtoVendaParcela.DataInicioReajuste = dtoVendaParcela.DataVencimento
                'Preenche a data inicial para reajuste
                Select Case repoModVenParcela.GetInfoData.BuscaDtContrReaj_MvPar
                    Case 0        'Base da Obra   
                        dtoVendaParcela.DataInicioReajuste = dtoVendaParcela.DataVencimento

                    Case 1      'Objetivo
                        dtoVendaParcela.DataInicioReajuste = dtoVendaParcela.DataVencimento

                    Case 2      'Dia
                        dtoVendaParcela.DataInicioReajuste = DateAdd("m", CDbl(repoModVenParcela.GetInfoData.QtdDifMesesDtContrReaj_MvPar), dtoVendaParcela.DataVencimento)
                End Select

                dtoVendaParcela.IndiceReajuste = repoModVenParcela.GetInfoData.Reajuste_MvPar
                dtoVendaParcela.GrupoPlanoIndexador = repoModVenParcela.GetInfoData.PlanoIdx_MvPar
                dtoVendaParcela.CobrarJurosPrimeiroPeriodo = repoModVenParcela.GetInfoData.DtJurosComJuros_MvPar
                dtoVendaParcela.DiasCarenciaMultaJurosAtraso = repoModVenParcela.GetInfoData.CarenciaAtraso_mvpar
                dtoVendaParcela.DiasCarenciaCorrecaoAtraso = repoModVenParcela.GetInfoData.CarenciaAtrasoCorrecao_mvpar
                dtoVendaParcela.CobrarJurosProRata = repoModVenParcela.GetInfoData.CobrarJurosProRata_mvpar
                dtoVendaParcela.CobrarJurosProRataPrimeiroMes = CShort(repoModVenParcela.GetInfoData.CobrarJurosProRataPrimeiroMes_MvPar)

                Dim rsCaps As Recordset = New Recordset
                ' The account caps come from the same sale model with parcelamento type 0, and
                ' every field is read from the current row of the returned recordset.
                rsCaps = New GerModeloVenda().ConsultarCapsModeloVendaPorTipoParcelamento(paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.NumMvenMvObr_crjo, 0)
                dtoVendaParcela.CapPrincipal = CStr(rsCaps.Fields("CapPrinicipal_MVen").Value)
                dtoVendaParcela.CapAcrescimo = CStr(rsCaps.Fields("CapAcrescimo_MVen").Value)
                dtoVendaParcela.CapCorrecao = CStr(rsCaps.Fields("CapCorrecao_MVen").Value)
                dtoVendaParcela.CapCorrecaoAtraso = CStr(rsCaps.Fields("CapCorrecaoAtr_MVen").Value)
                dtoVendaParcela.CapDesconto = CStr(rsCaps.Fields("CapDesconto_MVen").Value)
                dtoVendaParcela.CapDescontoAntecipacao = CStr(rsCaps.Fields("CapDescontoAntec_MVen").Value)
                dtoVendaParcela.CapDescontoCondicional = CStr(rsCaps.Fields("CapDescontoCondicional_MVen").Value)
                dtoVendaParcela.CapDescontoCusta = CStr(rsCaps.Fields("CapDescontoCusta_MVen").Value)
                dtoVendaParcela.CapJuros = CStr(rsCaps.Fields("CapJuros_MVen").Value)
                dtoVendaParcela.CapJurosAtraso = CStr(rsCaps.Fields("CapJurosAtr_MVen").Value)
                dtoVendaParcela.CapMulta = CStr(rsCaps.Fields("CapMulta_MVen").Value)
                dtoVendaParcela.CapRepasse = CStr(rsCaps.Fields("CapRepasse_MVen").Value)
                dtoVendaParcela.CapTaxaBoleto = CStr(rsCaps.Fields("CapTaxaBol_MVen").Value)
                ' The charging standard is taken from the sale already being assembled.
                dtoVendaParcela.PadraoCobranca = dtoVenda.Cobranca.PadraoDeCobrancaDaVenda
                dtoVendaParcela.TotalParcelasDoGrupo = 1
                dtoVendaParcela.TotalParcelasDoGrupoInformado = 1
                ' The competence date comes from the recognition record's DT_VENCIMENTO_RJO, not
                ' from the due date computed above.
                dtoVendaParcela.DataCompetencia = paramsVendaDto.ReconhecimentoJurosObra.DT_VENCIMENTO_RJO
                ' The payment method lookup uses dtoVenda.Empresa and dtoVenda.Obra, not the
                ' destination values just written to paramsVendaDto. The billing client is derived
                ' from dtoVenda.Clientes as it stands at this moment.
                dtoVendaParcela.MeioPreferencial = gerenciadorMeiosRecebimento.RetornarMeioDeRecebimentoPadraoDaParcela(dtoVenda.Empresa, dtoVenda.Obra, dtoVendaParcela.TipoParcela)
                dtoVendaParcela.ClienteCobranca = gerenciadorVenda.PreencherClienteCobranca(dtoVenda.Clientes)

                'Adiciona a parcela
                dtoVenda.AdicionarParcela(dtoVendaParcela)
                Return True
            Catch ex As Exception
                ' Throw without an argument passes the original exception and stack trace to the
                ' caller, with no cleanup or logging here.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Creates one item per destination personalization whose Identificador_unid has an item in
        ''' the original sale. Each item is priced at its original percentage of
        ''' paramsVendaDto.Valor, and the last item absorbs any rounding difference so that the
        ''' prices total Valor.
        ''' </summary>
        Private Sub PreencherItensDaVendaDestino(ByRef paramsVendaDto As DTOReconhecimentoFinanceiro, ByRef dtoVenda As DTOAssistenteVenda)

            Dim repo = New ItensVenda
            Dim repUnidade As New UnidadePer
            Dim itemVenda As DTOAssistenteVendaItemVenda
            Dim gerenciadorProdutoServico = New GerProdutoServico
            Dim sqlBuilder = New StringBuilder

            Try
                repo.Where.Empresa_itv.Value = paramsVendaDto.EmpresaVendaPrincipal
                repo.Where.NumVend_Itv.Value = paramsVendaDto.NumeroVendaPrincipal
                repo.Where.Obra_Itv.Value = paramsVendaDto.ObraVendaPrincipal
                repo.Query.Load()

                ' These hold the running total of rounded prices and the last item added, both
                ' needed for the final adjustment.
                Dim valorTotalItemVendaAtual As Double = 0
                Dim ultimoItemVenda As DTOAssistenteVendaItemVenda = Nothing

                'Para cada unidade
                For Each rep As UnidadePerInfo In paramsVendaDto.PersonalizacoesDestino

                    'Preenche os itens da venda referente a mesma unidade
                    itemVenda = New DTOAssistenteVendaItemVenda
                    itemVenda.CodEmpresaOriginal = rep.Empresa_unid
                    itemVenda.CodigoProduto = rep.Prod_unid
                    itemVenda.CodigoPersonalizacao = rep.NumPer_unid
                    Dim repItensVenda = New ItensVenda

                    ' The builder is shared across iterations, and without Clear each query would
                    ' carry the previous ones appended in front of it.
                    sqlBuilder.Clear()
                    ' Items of ItensVenda and ItensRecebidas are merged under the ItensVenda
                    ' column names. Rows identical in every column appear once because UNION
                    ' removes duplicates.
                    sqlBuilder.AppendLine("SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv, Qtde_Itv,PrecoProc_Itv, ValComissaoDir_Itv, Identificador_unid, PorcentItem_itv, PorcentComissao_itv ")
                    sqlBuilder.AppendLine("FROM (SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv, Qtde_Itv, PrecoProc_Itv, ValComissaoDir_Itv, PorcentItem_itv, PorcentComissao_itv ")
                    sqlBuilder.AppendLine("      FROM ItensVenda ")
                    sqlBuilder.AppendLine("      UNION ")
                    sqlBuilder.AppendLine("      SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr, Qtde_Itr, PrecoProc_Itr, ValComissaoDir_itr, PorcentItem_itr, PorcentComissao_itr")
                    sqlBuilder.AppendLine("      FROM ItensRecebidas) AS ItensVenda ")
                    sqlBuilder.AppendLine("INNER JOIN UnidadePer ")

                    '-- incluido código e obra aqui para não trazer personalizações das subunidades
                    sqlBuilder.AppendLine(vbTab & "ON ItensVenda.Empresa_itv = UnidadePer.Empresa_unid ")
                    sqlBuilder.AppendLine(vbTab & "AND ItensVenda.Produto_Itv = UnidadePer.Prod_unid ")
                    sqlBuilder.AppendLine(vbTab & "AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid ")
                    sqlBuilder.AppendLine(vbTab & "AND ItensVenda.Obra_Itv = UnidadePer.Obra_unid ")

                    sqlBuilder.AppendLine($"WHERE ItensVenda.Empresa_itv = {paramsVendaDto.EmpresaVendaPrincipal} ")
                    ' Single quotes are doubled inside the quoted text values, while the numeric
                    ' company and sale numbers are inserted as they are.
                    sqlBuilder.AppendLine($"AND ItensVenda.Obra_Itv = '{Replace(paramsVendaDto.ObraVendaPrincipal, "'", "''")}' ")
                    sqlBuilder.AppendLine($"AND ItensVenda.NumVend_Itv = {paramsVendaDto.NumeroVendaPrincipal} ")
                    ' The destination unit is matched to the original-sale unit that shares its
                    ' Identificador_unid, whatever their product or personalization codes.
                    sqlBuilder.AppendLine($"AND Identificador_unid = '{Replace(rep.Identificador_unid, "'", "''")}' ")

                    repItensVenda.LoadFromSqlRepository(sqlBuilder.ToString)

                    ' A destination unit whose identifier has no item in the original sale gets no
                    ' item here.
                    If Not repItensVenda.DefaultView.EOF Then
                        ' Only the first result row is used. PorcentItem_itv is multiplied
                        ' directly as a fraction, so 0.3333 × 100 gives 33.33, and with quantity 1
                        ' that is the whole item value.
                        itemVenda.Preco = ArredN(CDbl(repItensVenda.DefaultView.Fields("PorcentItem_itv").Value * paramsVendaDto.Valor), 2)

                        itemVenda.Quantidade = 1
                        valorTotalItemVendaAtual = valorTotalItemVendaAtual + itemVenda.Preco

                        Dim repPlanProd As New PlanProd
                        ' Contract and item number come from the product's first planning row. If
                        ' the product has no planning, both keep their defaults.
                        repPlanProd = gerenciadorProdutoServico.ConsultarPlanejamentosDoProduto(rep.Empresa_unid, rep.Obra_unid, rep.Prod_unid)
                        If repPlanProd.RowCount > 0 Then
                            itemVenda.Contrato = repPlanProd.GetInfoData.Contrato_ppl
                            itemVenda.NumeroItem = repPlanProd.GetInfoData.Item_ppl
                        End If

                        itemVenda.ValorComissaoDireta = 0
                        ' The percentage is copied from the original item, while direct commission
                        ' and commission percentage are zeroed.
                        itemVenda.PercentualDoItem = CDbl(repItensVenda.DefaultView.Fields("PorcentItem_itv").Value)
                        itemVenda.PercentualComissao = CStr(0)
                        itemVenda.UnicaUnidadeDimob = 0

                        dtoVenda.AdicionarItemVenda(itemVenda)
                        ultimoItemVenda = itemVenda

                    End If
                Next

                'Ajuste o último item de acordo com o valor original da venda
                If ultimoItemVenda IsNot Nothing AndAlso valorTotalItemVendaAtual <> paramsVendaDto.Valor Then
                    ' The adjustment changes the object last passed to AdicionarItemVenda. Three
                    ' items at 0.3333 of 100 total 99.99, so the last one becomes 33.34. When no
                    ' item was added, nothing is adjusted.
                    ultimoItemVenda.Preco += (paramsVendaDto.Valor - valorTotalItemVendaAtual)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Copies the clients of the original sale from VendaClientes. Only when dtoVenda then has
        ''' no clients does it fall back to VendaRecClientes. The titular flag is set by comparing
        ''' each client with the sale's principal titular code.
        ''' </summary>
        Private Sub PreencherClientesDaVendaDestino(ByRef paramsVendaDto As DTOReconhecimentoFinanceiro, ByRef dtoVenda As DTOAssistenteVenda)

            Dim repoVendaClientes = New VendaClientes
            Dim dtoCliente As DTOAssistenteVendaCliente
            Dim gerenciadorVenda = New GerVenda


            Try
                'Busca o titular principal da venda
                Dim codigoTitularPrinc = gerenciadorVenda.ObtenhaCodigoDoTitularPrincipal(CShort(paramsVendaDto.EmpresaVendaPrincipal), paramsVendaDto.ObraVendaPrincipal, paramsVendaDto.NumeroVendaPrincipal)

                repoVendaClientes.Where.Empresa_cven.Value = paramsVendaDto.EmpresaVendaPrincipal
                repoVendaClientes.Where.Num_CVen.Value = paramsVendaDto.NumeroVendaPrincipal
                repoVendaClientes.Where.Obra_CVen.Value = paramsVendaDto.ObraVendaPrincipal
                repoVendaClientes.Query.Load()

                'Preenche todos os clientes
                While Not repoVendaClientes.DefaultView.EOF
                    dtoCliente = New DTOAssistenteVendaCliente()
                    dtoCliente.CodigoCliente = repoVendaClientes.GetInfoData.Cliente_CVen
                    dtoCliente.TipoDeCliente = repoVendaClientes.GetInfoData.Tipo_Cven
                    ' A null titular percentage leaves the DTO's default in place.
                    If Not (repoVendaClientes.IsColumnNull("PorcTitular_Cven")) Then
                        dtoCliente.PercentualDoTitular = repoVendaClientes.GetInfoData.PorcTitular_Cven
                    End If
                    ' Any nonzero EmiteBoleto value, such as 2 or -1, becomes 1, and zero stays 0.
                    dtoCliente.EmitirBoleto = CShort(IIf(CInt(repoVendaClientes.GetInfoData.EmiteBoleto_CVen) = 0, 0, 1))

                    ' Every client whose code equals the titular code is flagged, duplicates
                    ' included. If no code matches, all clients get 0.
                    If codigoTitularPrinc = dtoCliente.CodigoCliente Then
                        dtoCliente.Principal = 1
                    Else
                        dtoCliente.Principal = 0
                    End If

                    dtoVenda.AdicionarCliente(dtoCliente)
                    repoVendaClientes.MoveNext()
                End While


                ' The count includes clients that were already in dtoVenda before this call, so
                ' any existing client also suppresses the fallback.
                If dtoVenda.Clientes.Count > 0 Then Return
                Dim repoClientesRec As VendaRecClientes

                repoClientesRec = New VendaRecClientes

                repoClientesRec.Where.Empresa_vrc.Value = paramsVendaDto.EmpresaVendaPrincipal
                repoClientesRec.Where.Num_Vrc.Value = paramsVendaDto.NumeroVendaPrincipal
                repoClientesRec.Where.Obra_Vrc.Value = paramsVendaDto.ObraVendaPrincipal
                repoClientesRec.Query.Load()

                ' The fallback applies the same mapping to the _Vrc columns.
                While Not repoClientesRec.DefaultView.EOF

                    dtoCliente = New DTOAssistenteVendaCliente()
                    dtoCliente.CodigoCliente = repoClientesRec.GetInfoData.Cliente_Vrc
                    dtoCliente.TipoDeCliente = repoClientesRec.GetInfoData.Tipo_Vrc
                    If Not (repoClientesRec.IsColumnNull("PorcTitular_Vrc")) Then
                        dtoCliente.PercentualDoTitular = repoClientesRec.GetInfoData.PorcTitular_Vrc
                    End If
                    dtoCliente.EmitirBoleto = CShort(IIf(CInt(repoClientesRec.GetInfoData.EmiteBoleto_Vrc) = 0, 0, 1))

                    If codigoTitularPrinc = dtoCliente.CodigoCliente Then
                        dtoCliente.Principal = 1
                    Else
                        dtoCliente.Principal = 0
                    End If

                    dtoVenda.AdicionarCliente(dtoCliente)
                    repoClientesRec.MoveNext()
                End While

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Lists the distinct unit identifiers of the original sale, leaving out null ones, and
        ''' loads the destination personalization for each. It returns True only when
        ''' PersonalizacoesDestino ends up with exactly as many entries as the query returned rows.
        ''' The list is not cleared here, so entries already in it count too, and so does an
        ''' identifier that matches several destination rows.
        ''' </summary>
        Private Function BuscaPersonalizacaoDaNovaVendaReconhecimento(ByVal paramsDto As DTOReconhecimentoFinanceiro) As Boolean
            Dim builder = New StringBuilder()
            Dim repo = New ReconhecimentoControleFinanceiro()
            Dim repoConfReconJurosObra As New ConfigReconhecimentoJurosObraInfo

            Try
                ' DISTINCT applies to the identifier and status pair. An identifier that appears
                ' with two Vendido_unid values yields two rows and is loaded twice.
                builder.AppendLine("SELECT DISTINCT UnidadePer.Identificador_unid, UnidadePer.Vendido_unid AS StatusDaPersonalizacao ")
                builder.AppendLine("FROM (SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv ")
                builder.AppendLine(vbTab & vbTab & " FROM ItensVenda ")
                builder.AppendLine(vbTab & vbTab & "UNION ")
                builder.AppendLine(vbTab & vbTab & "SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr ")
                builder.AppendLine(vbTab & vbTab & "FROM ItensRecebidas) AS ItensVenda ")
                builder.AppendLine(" INNER JOIN UnidadePer ")
                builder.AppendLine(vbTab & " ON ItensVenda.Empresa_itv = UnidadePer.Empresa_unid ")
                builder.AppendLine(vbTab & "AND ItensVenda.Produto_Itv = UnidadePer.Prod_unid ")
                builder.AppendLine(vbTab & "AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid ")
                builder.AppendLine(vbTab & "AND ItensVenda.Obra_Itv = UnidadePer.Obra_unid ")
                builder.AppendLine("WHERE Identificador_unid IS NOT NULL ")
                builder.AppendLine($"  AND ItensVenda.Empresa_itv = {paramsDto.EmpresaVendaPrincipal} ")
                builder.AppendLine($"  AND ItensVenda.Obra_Itv = '{Replace(paramsDto.ObraVendaPrincipal, "'", "''")}'")
                builder.AppendLine($"  AND ItensVenda.NumVend_Itv = {paramsDto.NumeroVendaPrincipal}")

                repo.LoadFromSqlRepository(builder.ToString)


                ' GetColumn reads the current row, so MoveNext is what advances the loop through
                ' the result.
                For i As Integer = 0 To repo.RowCount - 1

                    Call CarregarListaPersonalizacaoNovaVenda(paramsDto, CType(repo.GetColumn("Identificador_unid"), String))

                    repo.MoveNext()
                Next

                Return (paramsDto.PersonalizacoesDestino.Count = repo.RowCount)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Appends every destination UnidadePer row for the configured company, obra and product
        ''' that has this identifier. Units with no UnidadeDetalhe row are kept because of the LEFT
        ''' JOIN, and units whose detail has a nonzero TipoContrato_udt are excluded.
        ''' </summary>
        Private Sub CarregarListaPersonalizacaoNovaVenda(paramsDto As DTOReconhecimentoFinanceiro, identificador As String)
            Dim builder = New StringBuilder()
            Dim repo = New UnidadePer

            Try
                builder.AppendLine("SELECT UnidadePer.* ")
                builder.AppendLine("FROM UnidadePer ")
                builder.AppendLine("LEFT JOIN UnidadeDetalhe ")
                ' Detail rows are matched on personalization, company and product only.
                builder.AppendLine("   ON NumPer_udt = NumPer_unid  ")
                builder.AppendLine("   AND Empresa_udt = Empresa_unid ")
                builder.AppendLine("   AND Prod_udt = Prod_unid ")
                builder.AppendLine($"WHERE Empresa_unid = {paramsDto.ConfiguracaoReconhecimentoJurosObra.EmpresaVendaDestino_crjo}")
                builder.AppendLine($"   AND Obra_unid = '{Replace(paramsDto.ConfiguracaoReconhecimentoJurosObra.ObraVendaDestino_crjo, "'", "''")}' ")
                builder.AppendLine($"   AND Prod_unid = {paramsDto.ConfiguracaoReconhecimentoJurosObra.NumProd_crjo} ")
                builder.AppendLine($"   AND Identificador_unid = '{Replace(identificador, "'", "''")}'")
                builder.AppendLine("   AND (TipoContrato_udt IS NULL OR TipoContrato_udt = 0) ")

                repo.LoadFromSqlRepository(builder.ToString)

                If repo.RowCount > 0 Then
                    paramsDto.PersonalizacoesDestino.AddRange(repo.GetToList(Of UnidadePerInfo).ToArray)
                Else
                    ' When nothing is found, this exception passes through the caller's rethrow,
                    ' so one missing identifier aborts the whole personalization search.
                    Throw New Exception($"Não foi possível carregar os dados da unidade, informaçoes não encontradas!")
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

End Namespace
