' Builds and saves a new sale that records a construction-interest recognition taken from a
' financial control entry, then links that sale back to the control record.
' PreencherReconhecimentoJurosObraNoObjetoDaVenda fills the sale DTO from a sale model and the
' recognition configuration. GravarVendaReconhecimento validates the sale and writes it inside the
' thread's transaction, then calls AtualizarVendaReconhecimentoFinanceiro and attaches an audit
' comment to the principal sale's obra. PreencherParcelaJurosObra fills one installment from the
' model's installment row and stores the chosen installment type and numbers in the shared
' DTOReconhecimentoFinanceiro. The save step and the back-link read those stored numbers, so the
' installment fill must run before the save.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.Utilitarios
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Contratos.Vendas
Imports System.Linq
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda

Namespace Gerenciadores

    Partial Public Class GerGestaoDebitoFinanciamento

        ''' <summary>
        ''' Fills installment p from the configured sale model's installment row with contract type
        ''' 0. Returns False after logging code 14 when that row cannot be found uniquely, and True
        ''' otherwise. Both arguments are changed: p is filled in, and paramsVendaDto receives the
        ''' chosen installment type and numbers.
        ''' </summary>
        Private Function PreencherParcelaJurosObra(ByRef paramsVendaDto As DTOReconhecimentoFinanceiro, ByRef p As ObjetosDeNegocio.Venda.Parcela) As Boolean
            Dim _modVenParcela = New ModVenParcela()
            Dim g = New Talledex.UAU.Comp.GerVenda()
            Dim gerMeioRecebimento As New GerMeiosRecebimento

            Try
                _modVenParcela.Where.NumMven_MvPar.Value = paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.NumMvenMvObr_crjo
                _modVenParcela.Where.TipoParcContrato_MvPar.Value = 0

                'Incluído para corrigir erro quando há 2 registros na mod_ven (SR.03499968)
                _modVenParcela.Query.AddOrderBy("Qtde_MvPar", WhereParameter.Dir.ASC)
                _modVenParcela.Query.Load()
                ' Exactly one row is required. With zero rows or several rows, the function logs
                ' code 14 with empty text and returns False before p is touched.
                If _modVenParcela.DefaultView.RecordCount <> 1 Then
                    GravarLogReconhecimentoControleFinanceiro(PreencherLogReconhecimentoControleFinanceiro(paramsVendaDto, 14, ""))
                    Return False
                End If

                p.ValorPrincipal = CDec(paramsVendaDto.Valor)
                p.OrigemCusta = OrigemCusta.Obra
                p.GrupoPlanoIndexador = 1
                p.TipoDaCusta = 0
                p.FrequenciaVencimento = _modVenParcela.GetInfoData.Frequencia_MvPar
                p.IndiceReajuste = _modVenParcela.GetInfoData.Reajuste_MvPar
                ' The base due date is the informed installment date when the flag is set,
                ' otherwise the control entry's date.
                If paramsVendaDto.UtilizarDataDaVendaInformada Then
                    p.DataVencimento = paramsVendaDto.DataDaParcelaInformada
                Else
                    p.DataVencimento = paramsVendaDto.Data
                End If
                'SR 836959
                If Not paramsVendaDto.UtilizarDataDaVendaInformada Then
                    ' The model's BuscaDtContrParc setting is applied only to a date that was not
                    ' informed. Values 0 and 1 keep the date, 2 adds QtdDifMesesDtContrParc
                    ' months, and any other value leaves it unchanged. DateAdd clamps to the
                    ' month's end, so day 31 plus one month lands on the last day of a shorter
                    ' next month.
                    Select Case _modVenParcela.GetInfoData.BuscaDtContrParc_MvPar
                        Case 0
                            p.DataVencimento = p.DataVencimento.Value
                        Case 1
                            p.DataVencimento = p.DataVencimento.Value
                        Case 2
                            p.DataVencimento = DateAdd("m", _modVenParcela.GetInfoData.QtdDifMesesDtContrParc_MvPar, p.DataVencimento)
                    End Select
                End If

                ' These three dates start from the due date after any model shift has been
                ' applied.
                p.DataPrimeiraParcelaGrupo = p.DataVencimento
                p.DataProrrogacao = p.DataVencimento
                p.DataInicioPrimeiroJuros = p.DataVencimento
                'SR 836959
                Select Case _modVenParcela.GetInfoData.BuscaDtContrJuros_MvPar
                    Case 0
                        p.DataInicioPrimeiroJuros = p.DataVencimento.Value
                    Case 1
                        p.DataInicioPrimeiroJuros = p.DataVencimento.Value
                    Case 2
                        p.DataInicioPrimeiroJuros = DateAdd("m", _modVenParcela.GetInfoData.QtdDifMesesDtContrJuros_MvPar, p.DataVencimento)
                End Select

                p.DataCalculoReajuste = p.DataVencimento
                'SR 836959
                Select Case _modVenParcela.GetInfoData.BuscaDtContrReaj_MvPar
                    Case 0
                        p.DataCalculoReajuste = p.DataVencimento.Value
                    Case 1
                        p.DataCalculoReajuste = p.DataVencimento.Value
                    Case 2
                        p.DataCalculoReajuste = DateAdd("m", _modVenParcela.GetInfoData.QtdDifMesesDtContrReaj_MvPar, p.DataVencimento)
                End Select

                p.TaxaPrimeiroJuros = _modVenParcela.GetInfoData.Juros_MvPar
                ' The second interest start is set one month after the first interest start only
                ' when DataSegJuros is not null and PorcSegJuros is non-zero. The stored
                ' DataSegJuros value itself is not used, and otherwise the property keeps whatever
                ' p already held.
                If Not _modVenParcela.IsColumnNull("DataSegJuros_MvPar") Then
                    If _modVenParcela.GetInfoData.PorcSegJuros_MvPar <> 0 Then
                        p.DataInicioSegundoJuros = DateAdd("m", 1, p.DataInicioPrimeiroJuros)
                    End If
                End If
                ' The second rate defaults to 0 and takes the model's percentage only when that
                ' column is non-null and non-zero.
                p.TaxaSegundoJuros = 0
                If Not _modVenParcela.IsColumnNull("PorcSegJuros_MvPar") Then
                    If _modVenParcela.GetInfoData.PorcSegJuros_MvPar <> 0 Then
                        p.TaxaSegundoJuros = _modVenParcela.GetInfoData.PorcSegJuros_MvPar
                    End If
                End If

                p.DataInicioReajuste = p.DataCalculoReajuste
                p.PadraoCobranca = paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.NumPcb_crjo
                p.ObservacaoCusta = String.Empty
                p.CobrarJurosAtrasoCusta = SimNao.Sim
                p.CobrarMultaCusta = SimNao.Sim
                p.CobrarCorrecaoCusta = SimNao.Sim
                p.CobrarImpostoCusta = SimNao.Sim
                p.CobrarTaxaAdministracaoCusta = SimNao.Nao
                p.RepassarValorLocadorCusta = SimNao.Nao
                ' The rental period start comes from the recognition record's due date, not from
                ' the due date computed above.
                p.DataInicioPeriodoAluguel = paramsVendaDto.ReconhecimentoJurosObra.DT_VENCIMENTO_RJO
                p.TipoParcela = _modVenParcela.GetInfoData.TipoPar_MvPar
                p.ParcelaRecebida = SimNao.Nao
                p.Amortizacao = _modVenParcela.GetInfoData.Amortizacao_MvPar
                p.BeginEndPrice = _modVenParcela.GetInfoData.BegEndParc_MvPar
                p.CobrarJurosPrimeiroPeriodo = _modVenParcela.GetInfoData.DtJurosComJuros_MvPar
                p.CobrarJurosProRata = _modVenParcela.GetInfoData.CobrarJurosProRata_mvpar
                p.CobrarJurosProRataPrimeiroMes = CType(_modVenParcela.GetInfoData.CobrarJurosProRataPrimeiroMes_MvPar, SimNao)
                p.DiasCarenciaCorrecaoAtraso = _modVenParcela.GetInfoData.CarenciaAtrasoCorrecao_mvpar
                p.DiasCarenciaMultaJurosAtraso = _modVenParcela.GetInfoData.CarenciaAtraso_mvpar

                p.NumeroDoGrupoDaParcela = 1

                ' Numbers are taken from the destination sale in paramsVendaDto. The general
                ' number is the last general number plus one, and the per-type number is the last
                ' number of the same TipoParcela plus one. Example: with the last general number
                ' at 7 and the last of this type at 2, the installment gets 8 and 3, and
                ' OrigemParcela is also 8.
                p.NumeroParcelaGeral = g.BuscaUltimoNumParcGer(paramsVendaDto.NumeroVendaDestino, paramsVendaDto.ObraVendaDestino, CShort(paramsVendaDto.EmpresaVendaDestino))
                p.NumeroParcelaGeral = p.NumeroParcelaGeral + 1

                p.NumeroParcela = g.BuscaUltimoNumParc(paramsVendaDto.NumeroVendaDestino, paramsVendaDto.ObraVendaDestino, CShort(paramsVendaDto.EmpresaVendaDestino), p.TipoParcela)
                p.NumeroParcela = p.NumeroParcela + 1

                p.OrigemParcela = p.NumeroParcelaGeral

                p.TotalParcelasDoGrupo = 1
                p.TotalParcelasDoGrupoInformado = 1

                Dim rst As New UAUADODB.Recordset
                ' The cap values are read from the current row of the recordset that the model
                ' lookup returns for installment type 0.
                rst = New GerModeloVenda().ConsultarCapsModeloVendaPorTipoParcelamento(paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.NumMvenMvObr_crjo, 0)

                p.CapPrincipal = rst.Fields("CapPrinicipal_MVen").Value
                p.CapAcrescimo = rst.Fields("CapAcrescimo_MVen").Value
                p.CapCorrecao = rst.Fields("CapCorrecao_MVen").Value
                p.CapCorrecaoAtraso = rst.Fields("CapCorrecaoAtr_MVen").Value
                p.CapDesconto = rst.Fields("CapDesconto_MVen").Value
                p.CapDescontoAntecipacao = rst.Fields("CapDescontoAntec_MVen").Value
                p.CapDescontoCondicional = rst.Fields("CapDescontoCondicional_MVen").Value
                p.CapDescontoCusta = rst.Fields("CapDescontoCusta_MVen").Value
                p.CapJuros = rst.Fields("CapJuros_MVen").Value
                p.CapJurosAtraso = rst.Fields("CapJurosAtr_MVen").Value
                p.CapMulta = rst.Fields("CapMulta_MVen").Value
                p.CapRepasse = rst.Fields("CapRepasse_MVen").Value
                p.CapTaxaBoleto = rst.Fields("CapTaxaBol_MVen").Value

                ' These values are stored on the DTO so that GravarVendaReconhecimento can print
                ' them in the obra comment and AtualizarVendaReconhecimentoFinanceiro can write
                ' them to the control record.
                paramsVendaDto.NumParcDestino = p.NumeroParcela
                paramsVendaDto.NumParcGerDestino = p.NumeroParcelaGeral
                paramsVendaDto.TipoParcDestino = p.TipoParcela

                ' The preferred receiving method is the default for the destination company, obra
                ' and installment type.
                p.MeioRecebimentoPreferencial = gerMeioRecebimento.RetornarMeioDeRecebimentoPadraoDaParcela(CShort(paramsVendaDto.EmpresaVendaDestino), paramsVendaDto.ObraVendaDestino, p.TipoParcela)

                Return True
            Catch ex As Exception
                ' The exception is rethrown unchanged; nothing is cleaned up or logged here.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Translates the DTO into a business sale, collects negative VP inconsistencies and
        ''' validates the sale. Only a valid sale opens a transaction on the thread's manager and is
        ''' saved. The result carries Sucesso and, on a validation or save failure, the
        ''' inconsistency text from GerVenda.
        ''' </summary>
        Private Function GravarVendaReconhecimento(dtoVenda As DTOAssistenteVenda, paramsVendaDto As DTOReconhecimentoFinanceiro) As ResultadoExecucao
            Dim rex As New ResultadoExecucao
            Dim venda As New ObjetosDeNegocio.Venda.Venda
            Dim tradutor As New TradutoraDTOsAssistenteVenda
            Dim inconsistencias As New List(Of PlanVenInfo)
            Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            Dim gerVenda = New GerVenda()

            Try
                venda = tradutor.TraduzDTOVendaEmVenda(dtoVenda)
                inconsistencias = gerVenda.PreencherListaDeVpsNegativasDeUmaVenda(venda)

                ' A validation failure returns before BeginTransaction, so that path makes no
                ' rollback call.
                If gerVenda.ValidarUmaVenda(venda, paramsVendaDto.Usuario, inconsistencias, 0) Then
                    tm.BeginTransaction()

                    ' After a successful save, the new sale number is copied into both DTOs before
                    ' the back-link runs, because AtualizarVendaReconhecimentoFinanceiro reads
                    ' NumeroVendaDestino.
                    If gerVenda.GravarVenda(venda, paramsVendaDto.Usuario, Talledex.UAU.Comp.GerVenda.EnumMensagemStatusUnidade.InserindoVenda) Then
                        dtoVenda.NumeroVenda = gerVenda.NumeroVenda
                        paramsVendaDto.NumeroVendaDestino = dtoVenda.NumeroVenda
                        ' This runs after BeginTransaction and before CommitTransaction, and an
                        ' exception here reaches the catch that rolls back.
                        AtualizarVendaReconhecimentoFinanceiro(paramsVendaDto)

                        ' SR-3224063.
                        Dim gerAnexo = New GerAnexo()
                        Dim AssuntoComentarioAnexo = String.Empty
                        Dim TextoComentarioAnexo = String.Empty

                        ' The subject identifies the principal sale as "VENDAS number-obra". The
                        ' same string is passed to AtualizarVinculos below, so the two calls must
                        ' build it the same way.
                        AssuntoComentarioAnexo = $"VENDAS {paramsVendaDto.NumeroVendaPrincipal}-{paramsVendaDto.ObraVendaPrincipal}"
                        ' The text is built line by line between two asterisk rules. A separator
                        ' line divides the created sale and installment details from the control
                        ' entry details.
                        TextoComentarioAnexo = String.Format("******************************************************************************{0}", vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, "Criada a seguinte venda/parcela a partir do processamendo do controle financeiro de juros de obra: ", vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Empresa da parcela: {0}", venda.Empresa), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Obra da parcela: {0}", venda.Obra), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Venda da parcela: {0}", dtoVenda.NumeroVenda), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Tipo da parcela: {0}", paramsVendaDto.TipoParcDestino), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Número da parcela: {0}", paramsVendaDto.NumParcDestino), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Número geral da parcela: {0}", paramsVendaDto.NumParcGerDestino), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("______________________________________________________________________________"), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Empresa do controle: {0}", paramsVendaDto.Empresa), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Banco do controle: {0}", paramsVendaDto.Banco), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Conta do controle: {0}", paramsVendaDto.Conta), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Data do controle: {0}", paramsVendaDto.Data), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Valor do controle: {0}", paramsVendaDto.Valor), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("Nº controle de reconhecimento: {0}", paramsVendaDto.NumeroReconhecimentoJurosObra), vbNewLine)
                        TextoComentarioAnexo = String.Concat(TextoComentarioAnexo, String.Format("******************************************************************************"))
                        ' The comment is attached to the obra type under the principal sale's
                        ' company. Integer.Parse throws on a non-numeric company, which reaches
                        ' the catch and rolls back the saved sale.
                        gerAnexo.InserirComentario(GerAnexo.TipoComentario.Obra, AssuntoComentarioAnexo, TextoComentarioAnexo, Now(), paramsVendaDto.Usuario, paramsVendaDto.EmpresaVendaPrincipal, Nothing, GerAnexo.TipoSelecaoComentario.Nenhum, Nothing)
                        gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Obra, AssuntoComentarioAnexo, Integer.Parse(paramsVendaDto.EmpresaVendaPrincipal))
                        ' SR-3224063.

                        rex.Sucesso = True

                        ' The commit happens only after the sale, the back-link, the comment and
                        ' the link update have all completed without an exception.
                        tm.CommitTransaction()
                    Else
                        ' When GravarVenda returns False, the transaction is rolled back and the
                        ' inconsistencies are returned instead of being thrown.
                        tm.RollbackTransaction()
                        rex.Sucesso = False
                        rex.Mensagem = gerVenda.BuscarInconsistenciasSalvarVenda()
                    End If
                Else
                    rex.Sucesso = False
                    rex.Mensagem = gerVenda.BuscarInconsistenciasSalvarVenda()
                End If

                Return rex
            Catch ex As Exception
                ' Any exception, including one raised by translation or validation before
                ' BeginTransaction, calls RollbackTransaction and is then rethrown.
                tm.RollbackTransaction()
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Loads the control record by bank, account, company, operation flag and entry number.
        ''' When a destination obra is set, it writes the generated sale's and installment's
        ''' identity there and marks VendaParcelaGerada. Alter runs whenever the row exists, even if
        ''' no field was changed.
        ''' </summary>
        Private Sub AtualizarVendaReconhecimentoFinanceiro(paramsDto As DTOReconhecimentoFinanceiro)
            Dim infoRCF As New ReconhecimentoControleFinanceiroInfo
            Try
                Using rcf As ReconhecimentoControleFinanceiro = New ReconhecimentoControleFinanceiro
                    ' The operation is normalised for the key: 0 stays 0 and any other value
                    ' becomes 1, so an Operacao of 2 loads the record keyed with 1.
                    rcf.LoadByPrimaryKey(
                        CShort(paramsDto.Banco),
                        paramsDto.Conta,
                        CShort(paramsDto.Empresa),
                        IIf(paramsDto.Operacao = 0, 0, 1),
                        paramsDto.NumeroEntradaSaida
                    )

                    ' When no record matches, the method returns without any change or error.
                    If rcf.RowCount > 0 Then
                        infoRCF = rcf.GetInfoData()

                        With infoRCF
                            If Not String.IsNullOrEmpty(paramsDto.ObraVendaDestino) Then
                                .EmpVendaGerada_rcf = CShort(paramsDto.EmpresaVendaDestino)
                                .ObraVendaGerada_rcf = paramsDto.ObraVendaDestino
                                .NumVendaGerada_rcf = paramsDto.NumeroVendaDestino
                                .TipoParcVendaGerada_rcf = paramsDto.TipoParcDestino
                                .NumParcVendaGerada_rcf = paramsDto.NumParcDestino
                                .NumParcGerVendaGerada = paramsDto.NumParcGerDestino
                                .VendaParcelaGerada_rcf = True
                            End If
                        End With
                        rcf.Alter(infoRCF)
                    End If
                End Using
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Delegates directly to PreencherReconhecimentoJurosObraNoObjetoDaVenda and passes its
        ''' result and exceptions through.
        ''' </summary>
        Private Function PreencherObjetoDTODaVendaDeReconhecimento(ByRef dtoVenda As DTOAssistenteVenda, paramsVendaDto As DTOReconhecimentoFinanceiro) As Boolean
            Try
                Return PreencherReconhecimentoJurosObraNoObjetoDaVenda(dtoVenda, paramsVendaDto)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the destination sale DTO from the model and configuration. It returns False only
        ''' when PreencherDadosParcela fails, in which case the DTO is left partly filled.
        ''' </summary>
        Private Function PreencherReconhecimentoJurosObraNoObjetoDaVenda(ByRef dtoVenda As DTOAssistenteVenda, paramsVendaDto As DTOReconhecimentoFinanceiro) As Boolean
            Dim rst As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim g = New GerVenda()
            Dim c As DTOAssistenteVendaComentario
            Dim sbTextoDoComentario As StringBuilder
            Try
                ' The sale date is set first because it is passed into the model-based fill below.
                If paramsVendaDto.UtilizarDataDaVendaInformada Then
                    dtoVenda.DataDaVenda = paramsVendaDto.DataDaVendaInformada
                Else
                    dtoVenda.DataDaVenda = paramsVendaDto.Data
                End If

                ' The caller's dtoVenda is replaced by the object returned from the model. Because
                ' the parameter is ByRef, the caller receives that new object, and only the sale
                ' date from the old one is carried over through the argument.
                dtoVenda = g.PreencherObjetoVendaPorUmModeloDeVenda(
                    CShort(paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.NumMvenMvObr_crjo),
                    dtoVenda.DataDaVenda,
                    Nothing
                )
                ' Company, obra, seller and billing pattern come from the recognition
                ' configuration. The sale number is 0 here and is filled in by
                ' GravarVendaReconhecimento after GravarVenda.
                dtoVenda.Empresa = paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.EmpresaVendaDestino_crjo
                dtoVenda.Obra = paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.ObraVendaDestino_crjo
                dtoVenda.NumeroVenda = 0
                dtoVenda.CodigoVendedor = paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.CodPesVendedor_crjo
                dtoVenda.Cobranca.PadraoDeCobrancaDaVenda = paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.NumPcb_crjo

                ' Clients and items are filled before the installment data. An installment failure
                ' returns False at this point, skipping everything below.
                PreencherClientesDaVendaDestino(paramsVendaDto, dtoVenda)
                PreencherItensDaVendaDestino(paramsVendaDto, dtoVenda)
                If Not PreencherDadosParcela(paramsVendaDto, dtoVenda) Then Return False

                dtoVenda.Usuario = paramsVendaDto.Usuario
                dtoVenda.TipoDeFianca = 1
                dtoVenda.StatusVenda = 0
                ' The registration date is today without a time part, obtained through a
                ' short-date string round trip that depends on the current culture.
                dtoVenda.DataDeCadastro = CDate(Now.ToShortDateString)
                ' The contract start and end dates both equal the sale date.
                dtoVenda.Cobranca.DataInicioContrato = dtoVenda.DataDaVenda
                dtoVenda.Cobranca.DataFimContrato = dtoVenda.DataDaVenda

                ' SR-3224063.
                Using modVendas As New Talledex.UAU.Repositorio.Vendas
                    ' The CEF contract number is copied, trimmed, from the principal sale when
                    ' that sale loads. Otherwise it falls back to NumeroContrato from the
                    ' parameters.
                    If modVendas.LoadByPrimaryKey(CShort(paramsVendaDto.EmpresaVendaPrincipal), paramsVendaDto.NumeroVendaPrincipal, paramsVendaDto.ObraVendaPrincipal) Then
                        dtoVenda.CRM.ContratoCaixaEconomicaFederal = modVendas.ContratoCEF_ven.ToString.Trim
                    Else
                        dtoVenda.CRM.ContratoCaixaEconomicaFederal = paramsVendaDto.NumeroContrato
                    End If
                End Using

                ' A linked sale is added only when the principal sale's company equals the
                ' configured destination company. If the principal sale is itself recorded as a
                ' link target in VendasVinculo, the link points to the sale it belongs to;
                ' otherwise it points to the principal sale.
                If (paramsVendaDto.EmpresaVendaPrincipal = paramsVendaDto.ConfiguracaoReconhecimentoJurosObra.EmpresaVendaDestino_crjo) Then
                    Dim vincula As New DTOAssistenteVendaVinculada
                    vincula.DataDeCadastro = Today

                    Dim dalVendaVinculo = New VendasVinculo()
                    dalVendaVinculo.Where.EmpresaLink_vvc.Value = paramsVendaDto.EmpresaVendaPrincipal
                    dalVendaVinculo.Where.ObraLink_vvc.Value = paramsVendaDto.ObraVendaPrincipal
                    dalVendaVinculo.Where.NumVendLink_vvc.Value = paramsVendaDto.NumeroVendaPrincipal
                    dalVendaVinculo.Query.Load()

                    If (dalVendaVinculo.DefaultView.RecordCount = 0) Then
                        vincula.Empresa = paramsVendaDto.EmpresaVendaPrincipal
                        vincula.Numero = paramsVendaDto.NumeroVendaPrincipal
                        vincula.Obra = paramsVendaDto.ObraVendaPrincipal
                    Else
                        ' When several link rows match, the values come from the row the view is
                        ' currently positioned on.
                        vincula.Empresa = dalVendaVinculo.DefaultView.Fields.Item("Empresa_vvc").Value
                        vincula.Numero = dalVendaVinculo.DefaultView.Fields.Item("NumVend_vvc").Value
                        vincula.Obra = dalVendaVinculo.DefaultView.Fields.Item("Obra_vvc").Value
                    End If

                    vincula.UsuarioDeCadastro = paramsVendaDto.Usuario
                    dtoVenda.AdicionarVendaVinculada(vincula)
                End If
                ' SR-3224063.

                'Valor de provisão de custo 
                dtoVenda.Fiscal.ValorProvisaoCurto = paramsVendaDto.Valor

                ' The sale comment records the control entry's identity, including
                ' NumeroEntradaSaida and the recognition's Num_RJO. The obra comment written in
                ' GravarVendaReconhecimento uses NumeroReconhecimentoJurosObra instead.
                c = New DTOAssistenteVendaComentario
                sbTextoDoComentario = New StringBuilder

                sbTextoDoComentario.AppendLine("Venda gerada a partir do controle financeiro de juros de obra: ")
                sbTextoDoComentario.AppendLine($"Empresa do controle: {paramsVendaDto.Empresa}")
                sbTextoDoComentario.AppendLine($"Banco do controle: {paramsVendaDto.Banco}")
                sbTextoDoComentario.AppendLine($"Conta do controle: {paramsVendaDto.Conta}")
                sbTextoDoComentario.AppendLine($"Data do controle: {paramsVendaDto.Data}")
                sbTextoDoComentario.AppendLine($"Valor do controle: {paramsVendaDto.Valor}")
                sbTextoDoComentario.AppendLine($"Nº do controle: {paramsVendaDto.NumeroEntradaSaida}")
                sbTextoDoComentario.AppendLine($"Nº controle de reconhecimento: {paramsVendaDto.ReconhecimentoJurosObra.Num_RJO}")

                c.Comentario = sbTextoDoComentario.ToString()
                c.Usuario = paramsVendaDto.Usuario
                ' The comment is dated today without a time, while the obra comment is stamped
                ' with Now.
                c.Data = Today

                dtoVenda.AdicionarComentario(c)

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
