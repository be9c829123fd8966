' Turns one loaded sales-history data set into a list of HistoricoVenda objects, one for each
' history header row in VendasHist. For each header, the main method first builds the base object
' from the header's columns. It then filters every child collection down to the rows whose sale
' number, Empresa and Obra values equal the header's, and hands each filtered list to a Preencher
' method. Each of those methods creates a new list on the object and fills it, so a header with no
' matching children still gets empty lists rather than Nothing. Seller and client CPF/CNPJ values
' are resolved against person lists held in the same data set.
Imports System.Runtime.Caching
Imports System.Web.Http
Imports Talledex.UAU.Vendas.DTOs.Venda
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers
Imports UAU.Injector
Imports UAU.Interfaces.Infra
Imports UAU.Interfaces.Infra.DTO
Imports UAUApi.Models.Venda
Imports UAUApi.Helpers
Imports Swashbuckle.Swagger.Annotations
Imports Microsoft.AspNet.WebApi.Versioning
Imports System.Web.Http.Results
Imports UAU.Cobranca.Services.AppService.Interfaces
Imports Talledex.UAU.Cobranca.Services.DTO
Imports Talledex.UAU.Repositorio.Cobranca
Imports UAUApi.Venda
Imports Talledex.UAU.Vendas.DTOs.HistoricoVenda
Imports UAUApi.Services

Namespace Venda

    Partial Public Class VendaController
        Inherits ApiController


#Region "HISTÓRICO VENDA"

        ''' <summary>
        ''' Builds the result in the same order as listaRsVendasHist.VendasHist.
        ''' PreencherUmRegistroDoHistorico must run first for each header because it creates the
        ''' object that every later Preencher call writes into. Each child collection is scanned
        ''' with Where once per header, so the work grows with headers times child rows. For
        ''' example, 50 headers and 2,000 parcel rows means 100,000 comparisons for parcels alone.
        ''' </summary>
        Private Function TraduzRecordSetVendasHistEmObjeto(listaRsVendasHist As DTOHistoricoVenda) As List(Of HistoricoVenda)
            Try
                Dim listaVendasHistorico As New List(Of HistoricoVenda)

                ' An empty VendasHist gives an empty list. A Nothing argument, or a child
                ' collection that is Nothing, raises NullReferenceException, which is rethrown.
                For Each vendaHist In listaRsVendasHist.VendasHist
                    Dim hist As New HistoricoVenda

                    'Dados do historico de venda
                    hist = PreencherUmRegistroDoHistorico(vendaHist)

                    'Responsável
                    Dim vendedor = listaRsVendasHist.CPFCNPJVendedor.Where(Function(x) CLng(x.Cod_pes) = vendaHist.Vendedor_vhist).FirstOrDefault
                    ' The seller is the first person whose Cod_pes, converted with CLng, equals
                    ' Vendedor_vhist. If Cod_pes cannot be converted to Long, the exception
                    ' propagates. If no person matches, CpfCnpjVendedor keeps the value
                    ' HistoricoVenda gives it by default. If several people share the code, only
                    ' the first in list order counts.
                    If Not IsNothing(vendedor) Then hist.CpfCnpjVendedor = vendedor.Cpf_pes

                    'Itens da venda
                    Dim itensDaVendaHist = listaRsVendasHist.ItensVendaHist.Where(Function(x) x.Num_iti = vendaHist.NumVend_vhist And x.Obra_iti = vendaHist.Obra_vhist And x.Empresa_vhist = vendaHist.Empresa_vhist).ToList
                    ' Items are matched on Num_iti, Obra_iti and the item row's own Empresa_vhist.
                    ' VB's And evaluates all three comparisons, not just until one fails. For
                    ' example, header sale 10 / Obra "A01" / Empresa 1 takes only item rows with
                    ' exactly those three values. A row for sale 10 of another Empresa is left
                    ' out.
                    PreencherItensVendaHistorico(itensDaVendaHist, hist)

                    'Contas a receber
                    Dim parcelasDaVendaHist = listaRsVendasHist.ContasReceberHist.Where(Function(x) x.NumVenda_rec = vendaHist.NumVend_vhist And x.Empresa_rec = vendaHist.Empresa_vhist And x.Obra_rec = vendaHist.Obra_vhist).ToList
                    ' Conditional-discount rows are selected with the same sale number, Empresa
                    ' and Obra match as the parcels. The key fields here end in _dcv.
                    Dim desconCondicionalVinculadoHist = listaRsVendasHist.DescontoCondicionalVinculadoHist.Where(Function(x) x.NumVenda_dcv = vendaHist.NumVend_vhist And x.Empresa_dcv = vendaHist.Empresa_vhist And x.Obra_dcv = vendaHist.Obra_vhist).ToList
                    ' Tax-discount rows are filtered the same way, on their _vdi key fields.
                    Dim descontoImpostoHist = listaRsVendasHist.DescontoImpostoHist.Where(Function(x) x.NumVenda_vdi = vendaHist.NumVend_vhist And x.Empresa_vdi = vendaHist.Empresa_vhist And x.Obra_vdi = vendaHist.Obra_vhist).ToList
                    ' The three filtered lists go to PreencherContasReceberHistorico. It rebuilds
                    ' hist.Parcelas from the contas-a-receber rows.
                    PreencherContasReceberHistorico(parcelasDaVendaHist, desconCondicionalVinculadoHist, descontoImpostoHist, hist)

                    'Plano Indexador
                    Dim planoIndexadorDaVendaHist = listaRsVendasHist.PlanoIndexadorHist.Where(Function(x) x.NumVenda_pi = vendaHist.NumVend_vhist And x.Empresa_pi = vendaHist.Empresa_vhist And x.Obra_pi = vendaHist.Obra_vhist).ToList
                    ' Plan rows are keyed by NumVenda_pi, Empresa_pi and Obra_pi. The result
                    ' replaces hist.PlanosIndexadores.
                    PreencherPlanoIndexadorHistorico(planoIndexadorDaVendaHist, hist)

                    'Clientes
                    Dim vendaClienteHist = listaRsVendasHist.VendaClienteHist.Where(Function(x) x.NumVenda_vcl = vendaHist.NumVend_vhist And x.Empresa_vcl = vendaHist.Empresa_vhist And x.Obra_vcl = vendaHist.Obra_vhist).ToList
                    ' Besides the matching client rows, the whole CPFCNPJCliente person list is
                    ' passed along. This lets each client's CPF/CNPJ be resolved from its client
                    ' code.
                    PreencherClienteHistorico(vendaClienteHist, listaRsVendasHist.CPFCNPJCliente, hist)

                    'Impostos
                    Dim impostoVendaHist = listaRsVendasHist.VendaImpostoHist.Where(Function(x) x.NumVenda_vim = vendaHist.NumVend_vhist And x.Empresa_vim = vendaHist.Empresa_vhist And x.Obra_vim = vendaHist.Obra_vhist).ToList
                    ' Tax rows for this header are matched on their _vim keys, then copied into
                    ' hist.Impostos.
                    PreencherImpostoHistorico(impostoVendaHist, hist)

                    'Seguros
                    Dim seguroVendaHist = listaRsVendasHist.VendasSeguroHist.Where(Function(x) x.NumVenda_vsg = vendaHist.NumVend_vhist And x.Empresa_vsg = vendaHist.Empresa_vhist And x.Obra_vsg = vendaHist.Obra_vhist).ToList
                    ' Insurance rows are matched on their _vsg keys, then copied into
                    ' hist.Seguros.
                    PreencherSeguroHistorico(seguroVendaHist, hist)

                    'Parâmetros
                    Dim parametrosVendaHist = listaRsVendasHist.VendasLogParcHist.Where(Function(x) x.NumVenda_vl = vendaHist.NumVend_vhist And x.Empresa_vl = vendaHist.Empresa_vhist And x.Obra_vl = vendaHist.Obra_vhist).ToList
                    ' Parameter-log rows come from VendasLogParcHist, matched on their _vl keys.
                    ' They fill hist.Parametros.
                    PreencherParametrosDaVendaHistorico(parametrosVendaHist, hist)

                    ' The object is added only after all child lists are filled. An exception in
                    ' any step stops the whole conversion, and no partial list is returned.
                    listaVendasHistorico.Add(hist)
                Next
                ' Returned list count equals the number of rows in VendasHist. Order follows that
                ' collection.
                Return listaVendasHistorico
            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace, so
                ' callers see where the failure happened.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps one VendaHistInfo row to a new HistoricoVenda, mostly one column per property.
        ''' AluguelShopping and VendaVinculada are always set to Nothing here. Child collections are
        ''' not touched; the caller fills them later.
        ''' </summary>
        Private Function PreencherUmRegistroDoHistorico(vendaHist As VendaHistInfo) As HistoricoVenda
            Dim hist As New HistoricoVenda
            Try
                ' Creates the returned instance with every non-nullable-checked column copied
                ' directly. The values keep the types of the row's properties.
                hist = New HistoricoVenda With
                    {
                        .NumeroHistorico = vendaHist.Num_vhist,
                        .Empresa = vendaHist.Empresa_vhist,
                        .Obra = vendaHist.Obra_vhist,
                        .Numero = vendaHist.NumVend_vhist,
                        .TipoManutencao = vendaHist.TipoMnt_vhist,
                        .UsuarioManutencao = vendaHist.UsrCad_vhist,
                        .DataManutencao = vendaHist.DataMnt_vhist,
                        .ContratoDeMedicao = vendaHist.Contrato_vhist,
                        .CodigoVendedor = vendaHist.Vendedor_vhist,
                        .PercentualJurosAtraso = vendaHist.Juros_vhist,
                        .Multa = vendaHist.Multa_vhist,
                        .Desconto = vendaHist.ValDesconto_vhist,
                        .Usuario = vendaHist.UsrCadVen_vhist,
                        .DataDaVenda = vendaHist.DataVen_vhist,
                        .StatusVenda = vendaHist.StatusVen_vhist,
                        .Acrescimo = vendaHist.ValAcrescimo_vhist,
                        .ContinuarCobrandoJurosContratualAoAtrasarParcela = vendaHist.JurContrato_vhist,
                        .PossuiReajusteAnual = vendaHist.ReajusteAnual_vhist,
                        .GerarResiduo = vendaHist.GerarResiduo_vhist,
                        .CarenciaAtraso = vendaHist.CarenciaAtraso_vhist,
                        .QuantidadeMesesRetroagirCorrecao = vendaHist.RetroagirIdx_vhist,
                        .DataBaseResiduo = vendaHist.DataBaseResiduo_vhist,
                        .PossuiCorrecaoPorAtraso = vendaHist.CorrecaoAtr_vhist,
                        .PossuiCorrecaoProRata = vendaHist.CorrecaoProRata_vhist,
                        .CobrarTaxaDeBoleto = vendaHist.CobrarTaxaBol_vhist,
                        .DataDeCadastro = vendaHist.DataCad_vhist,
                        .ObraFiscal = vendaHist.ObraFiscal_vhist,
                        .TipoDeVenda = vendaHist.TipoVenda_vhist,
                        .DiaDoRepasse = vendaHist.DiaRepasse_vhist,
                        .ValorProvisaoCurto = vendaHist.ValProvisaoCurto_vhist,
                        .ValorProvisaoLongo = vendaHist.ValProvisaoLongo_vhist,
                        .CapProvisaoCurto = vendaHist.CapProvisaoCurto_vhist,
                        .CapProvisaoLongo = vendaHist.CapProvisaoLongo_vhist,
                        .DiasCarenciaCorrecaoPorAtraso = vendaHist.CarenciaAtrasoCorrecao_vhist,
                        .AnteciparCorrecao = vendaHist.AntecipaCorrecao_vhist,
                        .CobrarJurosPosChave = vendaHist.CobrarJurosRecPosChave_vhist,
                        .TipoDeFianca = vendaHist.TipoFianca_vhist,
                        .DadosDaFianca1 = vendaHist.Txt1Fianca_vhist,
                        .DadosDaFianca2 = vendaHist.Txt2Fianca_vhist,
                        .DadosDaFianca3 = vendaHist.Txt3Fianca_vhist,
                        .NomeSeguroIncendio = vendaHist.NomeSegIncendio_vhist,
                        .ApoliceSeguroIncendio = vendaHist.ApoliceSegIncendio_vhist,
                        .ValorSeguroIncendio = vendaHist.ValSegIncendio_vhist,
                        .CobrarMultaFracionada = vendaHist.MultaFracionada_vhist,
                        .AnteciparJurosLinear = vendaHist.AntecipaJurosLinear_vhist,
                        .ValorDescontoImposto = vendaHist.ValDescontoImposto_vhist,
                        .PeriodoDeReajuste = vendaHist.PeriodoMesReajuste_vhist,
                        .HistoricoLancamentoContabilVenda = vendaHist.HistLanc_vhist,
                        .HistoricoLancamentoContabilParcela = vendaHist.HistLancRec_vhist,
                        .HistoricoLancamentoContabilJurosCorrecao = vendaHist.HistLancJurosCorrecao_vhist,
                        .ZerarCorrecaoNegativa = vendaHist.ZerarCorrecaoNegativa_vhist,
                        .CobrarJurosPorAtrasoMensal = vendaHist.JuroAtrasoMensal_vhist,
                        .CorrecaoCrescente = vendaHist.CorrecaoCrescente_vhist,
                        .EnviarSpedPisCofins = vendaHist.SPEDPisCofins_vhist,
                        .ContratoCaixaEconomicaFederal = vendaHist.ContratoCEF_vhist,
                        .Atividade = vendaHist.Atividade_vhist,
                        .ValorProvisaoCurtoBaixa = vendaHist.ValProvisaoCurtoBaixa_vhist,
                        .ValorProvisaoLongoBaixa = vendaHist.ValProvisaoLongoBaixa_vhist,
                        .ValorProvisaoCurtoCessao = vendaHist.ValProvisaoCurtoCessao_vhist,
                        .ValorProvisaoLongoCessao = vendaHist.ValProvisaoLongoCessao_vhist,
                        .CapProvisaoCurtoBaixa = vendaHist.CapProvisaoCurtoBaixa_vhist,
                        .CapProvisaoLongoBaixa = vendaHist.CapProvisaoLongoBaixa_vhist,
                        .HistoricoLancamentoBaixaProvisao = vendaHist.HistLancBaixaProvisao_vhist,
                        .CobrarJurosAnual = vendaHist.JurosAnual_vhist,
                        .PeriodoCobrancaDeJuros = vendaHist.PeriodoMesJuros_vhist,
                        .ValorPrestacaoDeServicos = vendaHist.ValPrestServico_vhist,
                        .AnteciparCorrecaoProximoPeriodo = vendaHist.AnteciparCorrecaoProxPer_vhist,
                        .TributadoPeloRet = vendaHist.RET_vhist,
                        .AluguelShopping = Nothing,
                        .VendaVinculada = Nothing
                    }

                ' Twelve columns, from here through DataFimContrato_vhist, are read only when
                ' IsColumnNull reports the row's column is not null. When a column is null, the
                ' matching property is not assigned and keeps the default HistoricoVenda gives it.
                ' So a sale with no cancellation date leaves DataCancelamento untouched.
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.NumCsf_vhist) Then hist.CodigoServico = vendaHist.NumCsf_vhist
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.DataCessao_vhist) Then hist.DataCessaoDeDireito = vendaHist.DataCessao_vhist
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.DataCancel_vhist) Then hist.DataCancelamento = vendaHist.DataCancel_vhist
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.CodDvg_vhist) Then hist.CodigoDeDivulgacao = vendaHist.CodDvg_vhist
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.NumFin_vhist) Then hist.CodigoFinalidade = vendaHist.NumFin_vhist
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.DataFianca_vhist) Then hist.DataDaFianca = vendaHist.DataFianca_vhist
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.DataVencSegIncendio_vhist) Then hist.DataVencimentoSeguroIncendio = vendaHist.DataVencSegIncendio_vhist
                ' NumRet_vhist feeds TributacaoRET, and is separate from TributadoPeloRet, which
                ' is copied unconditionally from RET_vhist above.
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.NumRet_vhist) Then hist.TributacaoRET = vendaHist.NumRet_vhist
                ' NumNovaVend_vhist is the source of NumVendaCessao and is only present when the
                ' column has a value.
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.NumNovaVend_vhist) Then hist.NumVendaCessao = vendaHist.NumNovaVend_vhist
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.ValFianca_vhist) Then hist.ValorDaFianca = vendaHist.ValFianca_vhist
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.DataIniContrato_vhist) Then hist.DataInicioContrato = vendaHist.DataIniContrato_vhist
                If Not vendaHist.IsColumnNull(vendaHist.ColumnNames.DataFimContrato_vhist) Then hist.DataFimContrato = vendaHist.DataFimContrato_vhist

                ' Returns the object with its child lists not yet assigned by this method.
                Return hist

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Converts the filtered item rows into ItemDaVenda objects, one per row and in the same
        ''' order. CodigoEmpresa is taken from the item row's Empresa_vhist field. TipoCorrecao
        ''' comes from TipCor_iti1000, and PercentualSubsidio from CESubsidio2000_iti.
        ''' </summary>
        Private Sub PreencherItensVendaHistorico(itensVendaHist As List(Of ItensVendaHistInfo), hist As HistoricoVenda)
            Try
                ' Any existing Itens list on hist is replaced, not appended to. With zero matching
                ' rows, Itens ends up as an empty list.
                hist.Itens = New List(Of ItemDaVenda)
                ' List.ForEach runs the lambda synchronously for each element in index order, so
                ' items keep the filtered order. A Nothing itensVendaHist would throw here.
                itensVendaHist.ForEach(Sub(iti)
                                                     hist.Itens.Add(New ItemDaVenda With {
                                                                        .NumeroVenda = iti.Num_iti,
                                                                        .NumeroSeqItemVenda = iti.NumSeq_iti,
                                                                        .CodigoObra = iti.Obra_iti,
                                                                        .CodigoEmpresa = iti.Empresa_vhist,
                                                                        .CodigoItem = iti.CodItm_iti,
                                                                        .PercentualDeParticipacao = iti.Prc_iti,
                                                                        .NumeroProcesso = iti.NumPro_iti,
                                                                        .NumeroDaEtapa = iti.NumEta_iti,
                                                                        .CodigoBemCRC = iti.CodBem_iti,
                                                                        .TipoCorrecao = iti.TipCor_iti1000,
                                                                        .PercentualSubsidio = iti.CESubsidio2000_iti})
                                                 End Sub)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds hist.Parcelas from the contas-a-receber rows, creating one Parcela per row in
        ''' list order. Only contasReceberHist is read in the body; the two discount lists are
        ''' parameters alongside it.
        ''' </summary>
        Private Sub PreencherContasReceberHistorico(contasReceberHist As List(Of ContasReceberHistInfo), descontoVinculadoHist As List(Of DescontoCondicionalVinculadoHistInfo), descontoImpostoHist As List(Of VendaDescontoImpostoHistInfo), hist As HistoricoVenda)
            Try
                ' Starting from a fresh list means a header with no parcels gets an empty Parcelas
                ' list.
                hist.Parcelas = New List(Of Parcela)
                contasReceberHist.ForEach(Sub(parc)
                                                         ' Parcela is created through a positional
                                                         ' constructor. The argument order here must match
                                                         ' that constructor's parameter order exactly, since
                                                         ' swapping two arguments of the same type would
                                                         ' compile but store values in the wrong fields. The
                                                         ' last two arguments are passed as the literal 0 for
                                                         ' every history parcel.
                                                         hist.Parcelas.Add(New Parcela(
                                                                               parc.Recno,
                                                                               parc.NumVenda_rec,
                                                                               parc.Empresa_rec,
                                                                               parc.Obra_rec,
                                                                               parc.NumSeqItem_rec,
                                                                               parc.NumPrest_rec,
                                                                               parc.DtBaseIdx_rec,
                                                                               parc.TipoCorrecao_rec,
                                                                               parc.PercParticipacao_rec,
                                                                               parc.DataParcela_rec,
                                                                               parc.ValParcela_rec,
                                                                               parc.NumTitulo_rec,
                                                                               parc.ValTitulo_rec,
                                                                               parc.TipoManutencao_rec,
                                                                               parc.UsuarioManutencao_rec,
                                                                               parc.DataManutencao_rec,
                                                                               parc.UsuaFat_rec,
                                                                               parc.NumLcto_rec,
                                                                               parc.NumDoc_rec,
                                                                               parc.IndTipoJuros_rec,
                                                                               parc.ValJurosMulta_rec,
                                                                               parc.ValDesconto_rec,
                                                                               parc.DataMaxDesc_rec,
                                                                               parc.HrMaxDesc_rec,
                                                                               parc.ValParcelaOrig_rec,
                                                                               parc.Variacao_rec,
                                                                               parc.DtVarIdx_rec,
                                                                               parc.PercFatura_rec,
                                                                               parc.NumQuebraImp_rec,
                                                                               parc.DescricaoParcela_rec,
                                                                               parc.DataEntCaixa_rec,
                                                                               parc.UsrBxa_rec,
                                                                               parc.DtHrBxa_rec,
                                                                               parc.ValMoeda_rec,
                                                                               parc.Prorrogacao_rec,
                                                                               parc.NumeroCorrecao,
                                                                               parc.CorrecaoProRata_rec,
                                                                               parc.ValParcelaComProRata_rec,
                                                                               parc.QA_rec,
                                                                               parc.CodFinGer_rec,
                                                                               parc.CodIndexador_rec,
                                                                               parc.TipoRecRes_rec,
                                                                               parc.PosicaoInicialResiduo_rec,
                                                                               parc.VariacaoIdxMoeda_rec,
                                                                               parc.VariacaoIdxDolar_rec,
                                                                               parc.TaxaDolar_rec,
                                                                               parc.DescontoCondicional_rec,
                                                                               parc.TipoProrrogacao_rec,
                                                                               parc.CmPlano_rec,
                                                                               parc.InscrMunicipal_rec,
                                                                               parc.NumSeqPrest_rec,
                                                                               parc.MesInicialCorrecao_rec,
                                                                               parc.IdAdiantamentoNota_rec,
                                                                               parc.NumEventoCobrarDebito_rec,
                                                                               0,
                                                                               0)
                                                                                 )
                                                     End Sub)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Each plan row becomes a PlanoIndexadorDaVenda carrying only the sale number, Obra,
        ''' Empresa and the CodPi_pi plan code. With no rows, PlanosIndexadores is an empty list.
        ''' </summary>
        Private Sub PreencherPlanoIndexadorHistorico(planoIndexadorHist As List(Of PlanoIndexadorHistInfo), hist As HistoricoVenda)
            Try
                hist.PlanosIndexadores = New List(Of PlanoIndexadorDaVenda)
                ' Rows are added in the order they appear in the filtered list. Duplicate plan
                ' rows are kept as separate entries.
                planoIndexadorHist.ForEach(Sub(pi)
                                                         hist.PlanosIndexadores.Add(New PlanoIndexadorDaVenda With {
                                                                                        .Numero = pi.NumVenda_pi,
                                                                                        .CodigoObra = pi.Obra_pi,
                                                                                        .CodigoEmpresa = pi.Empresa_pi,
                                                                                        .CodigoPlano = pi.CodPi_pi})
                                                     End Sub)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds hist.Clientes, with one ClienteDaVenda per client row. For each client, the
        ''' CPF/CNPJ is filled by CpfCnpjCliente, given the full person list and that row's
        ''' CodCli_vcl. Because the lookup runs once per client, the cost grows with clients times
        ''' persons when that helper scans the list.
        ''' </summary>
        Private Sub PreencherClienteHistorico(clienteHist As List(Of VendaClienteHistInfo), pessoas As List(Of PessoasInfo), hist As HistoricoVenda)
            Try
                hist.Clientes = New List(Of ClienteDaVenda)
                ' Maintenance type, user and date come from the client history row itself. They
                ' can differ from the header's maintenance fields.
                clienteHist.ForEach(Sub(cl)
                                                  hist.Clientes.Add(New ClienteDaVenda With {
                                                                        .CodigoCliente = cl.CodCli_vcl,
                                                                        .NumeroVenda = cl.NumVenda_vcl,
                                                                        .CodigoEmpresa = cl.Empresa_vcl,
                                                                        .CodigoObra = cl.Obra_vcl,
                                                                        .TipoManutencao = cl.TipoMnt_vcl,
                                                                        .UsuarioManutencao = cl.UsrMnt_vcl,
                                                                        .DataManutencao = cl.DataMnt_vcl,
                                                                        .CpfCnpjCliente = CpfCnpjCliente(pessoas, cl.CodCli_vcl)})
                                              End Sub)
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Only the tax code and its reduced code are copied. The ImpostoDaVenda objects carry no
        ''' sale, Empresa or Obra values of their own, so they depend on hist for that context.
        ''' </summary>
        Private Sub PreencherImpostoHistorico(impostoHist As List(Of VendaImpostoHistInfo), hist As HistoricoVenda)
            Try
                hist.Impostos = New List(Of ImpostoDaVenda)
                ' One ImpostoDaVenda is added per matching tax row, in list order. Zero rows leave
                ' an empty Impostos list.
                impostoHist.ForEach(Sub(imp)
                                                  hist.Impostos.Add(New ImpostoDaVenda With {
                                                                        .CodigoDoImposto = imp.CodImp_vim,
                                                                        .CodigoReduzidoDoImposto = imp.CodImpRed_vim})
                                              End Sub)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Each insurance row becomes a Seguro with the sale keys, maintenance data, start and end
        ''' dates, and the CodSeg_vsg code. Dates are copied as they are, without any range check
        ''' between DataInicio and DataFim.
        ''' </summary>
        Private Sub PreencherSeguroHistorico(seguroHist As List(Of VendasSeguroHistInfo), hist As HistoricoVenda)
            Try
                hist.Seguros = New List(Of Seguro)
                ' Rows are processed in filtered order, and a fresh Seguros list replaces any
                ' previous one.
                seguroHist.ForEach(Sub(seg)
                                                 hist.Seguros.Add(New Seguro With {
                                                                      .NumeroVenda = seg.NumVenda_vsg,
                                                                      .CodigoEmpresa = seg.Empresa_vsg,
                                                                      .CodigoObra = seg.Obra_vsg,
                                                                      .TipoManutencao = seg.TipoMnt_vsg,
                                                                      .UsuarioManutencao = seg.UsrMnt_vsg,
                                                                      .DataManutencao = seg.DataMnt_vsg,
                                                                      .DataInicio = seg.DataIni_vsg,
                                                                      .DataFim = seg.DataFim_vsg,
                                                                      .CodigoDoSeguro = seg.CodSeg_vsg})
                                             End Sub)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies the parameter-log rows into ParametrosDaVenda objects. DataParametro comes from
        ''' data_vl, TipoManutencao from mnt_vl, and DataManutencao from MntMnt_vl. Visual is copied
        ''' from Visual_vl.
        ''' </summary>
        Private Sub PreencherParametrosDaVendaHistorico(parametrosHist As List(Of VendasLogParcHistInfo), hist As HistoricoVenda)
            Try
                hist.Parametros = New List(Of ParametrosDaVenda)
                ' An empty parametrosHist yields an empty Parametros list. Entries keep the order
                ' of the filtered rows.
                parametrosHist.ForEach(Sub(param)
                                                     hist.Parametros.Add(New ParametrosDaVenda With {
                                                                             .CodigoEmpresa = param.Empresa_vl,
                                                                             .CodigoObra = param.Obra_vl,
                                                                             .NumeroVenda = param.NumVenda_vl,
                                                                             .DataParametro = param.data_vl,
                                                                             .TipoManutencao = param.mnt_vl,
                                                                             .UsuarioManutencao = param.UsrMnt_vl,
                                                                             .DataManutencao = param.MntMnt_vl,
                                                                             .Visual = param.Visual_vl
                                                                         })
                                                 End Sub)
            Catch ex As Exception
                ' Rethrown unchanged so the caller's Catch, and finally the caller of
                ' TraduzRecordSetVendasHistEmObjeto, receives the original exception.
                Throw
            End Try
        End Sub


#End Region

    End Class

End Namespace
