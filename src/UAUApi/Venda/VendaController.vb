' Builds a renegotiated sale business object from an API renegotiation request, ready to be passed
' on to the sales services. A null request yields an empty VendaRenegociada. Otherwise the header
' fields are copied, and one charge-client code is resolved from the sale's holders. Two
' per-installment-type lookups are then built, one for the default payment method and one for the
' default charge standard. Each generated installment is mapped into a Parcela that reads those
' lookups and the shared client code. Index plans, when present, are converted by
' ConverterPlanoIndexadorParaPlanoDaVenda and appended, and any exception is rethrown unchanged.
Imports System.Web.Http
Imports Talledex.UAU.Vendas.AppService
Imports System.Net.Http
Imports UAUApi.Client
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.AppService.CalculoParcelas.UI
Imports Talledex.UAU.Vendas.AppService.CalculoParcelas.Models
Imports Talledex.UAU.Vendas.AppService.Models.Venda
Imports UAUApi.Models.Venda
Imports UAUApi.Models.Venda.Dtos
Imports Talledex.UAU.ChavePix.AppService.Models
Imports System.Web
Imports System.ServiceModel
Imports UAU.Obras.AppService
Imports UAUApi.Models.Obras
Imports UAUApi.Models.Obras.Enumeradores
Imports Helper
Imports Microsoft.AspNet.WebApi
Imports UAUApi.Models
Imports GrapeCity.ActiveReports.Aggregates
Imports Newtonsoft.Json
Imports UAUApi.Models.Financeiro.Taxas.TaxaInstrucoesCobrancaPadrao
Imports Talledex.UAU.Cobranca.Services
Imports UAUApi.Models.Cobranca
Imports UAUApi.Models.Cobranca.Dtos
Imports UAUApi.Models.ChavePix
Imports UAU.Reports.Services.Interfaces
Imports Microsoft.AspNet.WebApi.Versioning
Imports FluentValidation

Namespace Venda
    Partial Public Class VendaController
        Inherits ApiController

        ''' <summary>
        ''' Maps one RenegociarVendaRequest into a VendaRenegociada, stamping it with the logged
        ''' user and developer code. It gets its result in three passes: header copy, per-type
        ''' lookups, then installment mapping. Callers must supply Parc_Geradas, since both loops
        ''' enumerate it without a null check.
        ''' </summary>
        Private Function ConverterRenegociacaoRequestParaVenda(
                                                               renegociacao As Models.Venda.RenegociarVenda.RenegociarVendaRequest,
                                                               usuarioLogado As String,
                                                               codDesenvolvedor As String) As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.VendaRenegociada
            Try

                ' A missing request does not raise an error; the caller receives a
                ' VendaRenegociada with every property at its default and no installments.
                If IsNothing(renegociacao) Then
                    Return New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.VendaRenegociada
                End If

                Dim venda As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.VendaRenegociada
                ' The sales and payment-method managers are created fresh on each call and used
                ' only for lookups that read the sale, work and installment types.
                Dim venGer As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
                Dim meioRecebimentoGer As New Talledex.UAU.Vendas.Gerenciadores.GerMeiosRecebimento
                ' Starts at 0 and is overwritten once by the holder lookup below, then copied
                ' unchanged onto every Parcela.
                Dim codigoClienteCobranca As Integer = 0
                ' Each entry pairs a trimmed installment type with its default payment method; the
                ' installment loop searches it by TipoParcela.
                Dim listaDescricoesMeioRecebimento As List(Of Tuple(Of String, Integer)) = New List(Of Tuple(Of String, Integer))
                ' Each entry pairs a trimmed installment type with the charge standard linked to
                ' that type for the work; a value of 0 means no type-specific standard.
                Dim listaDescricoesPadrao As List(Of Tuple(Of String, Integer)) = New List(Of Tuple(Of String, Integer))

                venda.Empresa = renegociacao.Empresa
                venda.Obra = renegociacao.Obra
                venda.Numero = renegociacao.Venda
                venda.Desconto = renegociacao.ValDesc_reneg
                venda.Acrescimo = renegociacao.ValAcresc_reneg
                venda.Usuario = usuarioLogado
                venda.RenegociarValorReajustado = renegociacao.Valor_Reajustado
                ' Marks the object as coming through the API and sets the renegotiation type to 0,
                ' regardless of anything in the request.
                venda.RenegociaVendaAPI = True
                venda.CodigoDesenvolvedor = codDesenvolvedor
                venda.TipoRenegocicao = 0
                ' When the request omits the calculation date, today is used. IIf evaluates both
                ' branches, which is harmless here because neither branch has side effects.
                venda.DataCalculo = IIf(renegociacao.DataCalculo Is Nothing, Date.Today, renegociacao.DataCalculo)
                ' Date.Today carries only the date with a midnight time, so the maintenance date
                ' never includes the current clock time.
                venda.DataDaManutencao = CDate(Date.Today)

                ' The holders of the sale are fetched by company, work and sale number, and
                ' PreencherClienteCobranca reduces them to a single code shared by all
                ' installments.
                codigoClienteCobranca = venGer.PreencherClienteCobranca(venGer.BuscarTitularesVenda(renegociacao.Empresa, renegociacao.Obra, renegociacao.Venda))

                ' Iterates once per distinct raw Tipo_pg value, taking the first installment of
                ' each group. Grouping is on the untrimmed value, so "1", "0", "1" gives two
                ' iterations, while "1" and "1 " would count as two types. The same LINQ query is
                ' rebuilt at each use below, and index i always stays within the group count.
                For i As Integer = 0 To renegociacao.
                                        Parc_Geradas.
                                        GroupBy(Function(p) p.Tipo_pg).
                                        Select(Function(g) g.First).
                                        Count() - 1
                    ' Blank or whitespace-only types are skipped, so they get no entry in either
                    ' lookup. Their installments then fall back to the Parcela defaults and the
                    ' request-level charge standard.
                    If (Not String.IsNullOrWhiteSpace(renegociacao.
                                                       Parc_Geradas.
                                                       GroupBy(Function(p) p.Tipo_pg).
                                                       Select(Function(g) g.First).
                                                       ElementAtOrDefault(i).Tipo_pg)) Then

                        ' The tuple key and the service call both use the trimmed Tipo_pg.
                        listaDescricoesMeioRecebimento.
                            Add(
                               New Tuple(Of String, Integer)(
                                                               renegociacao.
                                                                  Parc_Geradas.
                                                                  GroupBy(Function(p) p.Tipo_pg).
                                                                  Select(Function(g) g.First).
                                                                  ElementAtOrDefault(i).Tipo_pg.Trim(),
                                                               meioRecebimentoGer.
                                                                  RetornarMeioDeRecebimentoPadraoDaParcela(renegociacao.
                                                                                                                 Empresa,
                                                                                                                 renegociacao.
                                                                                                                 Obra,
                                                                                                                 renegociacao.
                                                                                                                 Parc_Geradas.
                                                                                                                 GroupBy(Function(p) p.Tipo_pg).
                                                                                                                 Select(Function(g) g.First).
                                                                                                                 ElementAtOrDefault(i).Tipo_pg.
                                                                                                                 Trim()
                                                                                                            )
                                 )
                            )

                        'BUSCA DESCRICOES PADROES
                        listaDescricoesPadrao.
                            Add(
                               New Tuple(Of String, Integer)(
                                                               renegociacao.
                                                                  Parc_Geradas.
                                                                  GroupBy(Function(p) p.Tipo_pg).
                                                                  Select(Function(g) g.First).
                                                                  ElementAtOrDefault(i).Tipo_pg.Trim(),
                                                               venGer.
                                                                  ConsultarNumeroPadraoCobrancaVinculadoAoTipoParcelaPorObra(
                                                                                                                                  renegociacao.
                                                                                                                                    Empresa,
                                                                                                                                  renegociacao.
                                                                                                                                    Obra,
                                                                                                                                  renegociacao.
                                                                                                                                    Parc_Geradas.
                                                                                                                                    GroupBy(Function(p) p.Tipo_pg).
                                                                                                                                    Select(Function(g) g.First).
                                                                                                                                    ElementAtOrDefault(i).Tipo_pg.
                                                                                                                                    Trim()
                                                                                                                            )
                                 )
                            )
                    End If
                Next

                ' Every generated installment is converted in request order into one Parcela
                ' appended to venda.Parcelas. The trimmed type is used both here and for lookup
                ' matching, so padding in Tipo_pg does not break the match.
                For i As Integer = 0 To renegociacao.Parc_Geradas.Count - 1
                    Dim parcela As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela
                    parcela.NumeroParcela = renegociacao.Parc_Geradas(i).NumParc_pg
                    parcela.NumeroParcelaGeral = renegociacao.Parc_Geradas(i).NumParcGer_pg
                    parcela.TipoParcela = renegociacao.Parc_Geradas(i).Tipo_pg.Trim()
                    ' Each nullable request field is copied only when it has a value; when it is
                    ' absent, the Parcela keeps whatever default its own constructor gives.
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).Valor_pg)) Then : parcela.ValorPrincipal = renegociacao.Parc_Geradas(i).Valor_pg.Value : End If
                    ' Installments produced by a renegotiation always start as not received.
                    parcela.ParcelaRecebida = 0
                    parcela.DataVencimento = renegociacao.Parc_Geradas(i).Data_pg
                    parcela.DataPrimeiraParcelaGrupo = renegociacao.Parc_Geradas(i).DtParc_pg
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).AmortParc_pg)) Then : parcela.Amortizacao = renegociacao.Parc_Geradas(i).AmortParc_pg.Value : End If
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).BeginEndParc_pg)) Then : parcela.BeginEndPrice = renegociacao.Parc_Geradas(i).BeginEndParc_pg.Value : End If
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).GrupoParc_pg)) Then : parcela.NumeroDoGrupoDaParcela = renegociacao.Parc_Geradas(i).GrupoParc_pg.Value : End If
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).TotParcGrupo_pg)) Then : parcela.TotalParcelasDoGrupo = renegociacao.Parc_Geradas(i).TotParcGrupo_pg.Value : End If
                    parcela.FrequenciaVencimento = renegociacao.Parc_Geradas(i).ComoParc_pg
                    parcela.DataInicioPrimeiroJuros = renegociacao.Parc_Geradas(i).DtJurParc_pg
                    ' The first-period interest rate is converted to Double because that is the
                    ' type the Parcela property holds.
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).JurosParc_pg)) Then : parcela.TaxaPrimeiroJuros = Convert.ToDouble(renegociacao.Parc_Geradas(i).JurosParc_pg.Value) : End If
                    ' The second interest period is set only as a pair, when DataEhValida accepts
                    ' the date and a rate is given. If either is missing, both Parcela fields stay
                    ' at their defaults. The non-short-circuit And evaluates both tests, which has
                    ' no side effect here.
                    If (DataEhValida(renegociacao.Parc_Geradas(i).DataSegJuros_pg) And
                       (Not IsNothing(renegociacao.Parc_Geradas(i).PorcSegJuros_pg))) Then
                        parcela.DataInicioSegundoJuros = renegociacao.Parc_Geradas(i).DataSegJuros_pg
                        parcela.TaxaSegundoJuros = Convert.ToDouble(renegociacao.Parc_Geradas(i).PorcSegJuros_pg.Value)
                    End If
                    ' These reajustment start and index values are taken from the request, but the
                    ' start date is replaced for type "0" further down.
                    parcela.DataInicioReajuste = renegociacao.Parc_Geradas(i).DtIdxParc_pg
                    parcela.IndiceReajuste = renegociacao.Parc_Geradas(i).IdxReaj_pg
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).GrupoIdx_pg)) Then : parcela.GrupoPlanoIndexador = renegociacao.Parc_Geradas(i).GrupoIdx_pg.Value : End If
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).DtJurosComJuros_pg)) Then : parcela.CobrarJurosPrimeiroPeriodo = renegociacao.Parc_Geradas(i).DtJurosComJuros_pg.Value : End If
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).CobrarJurosProRata_pg)) Then : parcela.CobrarJurosProRata = renegociacao.Parc_Geradas(i).CobrarJurosProRata_pg.Value : End If
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).CobrarJurosProRataPrimeiroMes_pg)) Then : parcela.CobrarJurosProRataPrimeiroMes = renegociacao.Parc_Geradas(i).CobrarJurosProRataPrimeiroMes_pg.Value : End If
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).CarenciaAtraso_pg)) Then : parcela.DiasCarenciaMultaJurosAtraso = renegociacao.Parc_Geradas(i).CarenciaAtraso_pg.Value : End If
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).CarenciaAtrasoCorrecao_pg)) Then : parcela.DiasCarenciaCorrecaoAtraso = renegociacao.Parc_Geradas(i).CarenciaAtrasoCorrecao_pg.Value : End If
                    If (Not IsNothing(renegociacao.Parc_Geradas(i).TotParc_pg)) Then : parcela.TotalParcelasDoGrupoInformado = renegociacao.Parc_Geradas(i).TotParc_pg.Value : End If
                    ' The capitalisation flags are copied for every installment type without null
                    ' checks.
                    parcela.CapPrincipal = renegociacao.Parc_Geradas(i).Cap_pg
                    parcela.CapAcrescimo = renegociacao.Parc_Geradas(i).CapAcrescimo_pg
                    parcela.CapDesconto = renegociacao.Parc_Geradas(i).CapDesconto_pg
                    parcela.CapDescontoCusta = renegociacao.Parc_Geradas(i).CapDescontoCusta_pg
                    parcela.CapDescontoAntecipacao = renegociacao.Parc_Geradas(i).CapDescontoAntec_pg
                    parcela.CapCorrecao = renegociacao.Parc_Geradas(i).CapCorrecao_pg
                    parcela.CapCorrecaoAtraso = renegociacao.Parc_Geradas(i).CapCorrecaoAtr_pg
                    parcela.CapDescontoCondicional = renegociacao.Parc_Geradas(i).CapDescontoCondicional_pg
                    parcela.CapJuros = renegociacao.Parc_Geradas(i).CapJuros_pg
                    parcela.CapJurosAtraso = renegociacao.Parc_Geradas(i).CapJurosAtr_pg
                    parcela.CapMulta = renegociacao.Parc_Geradas(i).CapMulta_pg
                    parcela.CapRepasse = renegociacao.Parc_Geradas(i).CapRepasse_pg
                    parcela.CapTaxaBoleto = renegociacao.Parc_Geradas(i).CapTaxaBol_pg
                    ' Only type "1" installments take their cost-related flags, origin and cost
                    ' type from the request. Of those, only the fields the caller actually sent
                    ' are copied.
                    If (parcela.TipoParcela = "1") Then
                        If (Not IsNothing(renegociacao.Parc_Geradas(i).CobrarMulta_pg)) Then : parcela.CobrarMultaCusta = renegociacao.Parc_Geradas(i).CobrarMulta_pg.Value : End If
                        If (Not IsNothing(renegociacao.Parc_Geradas(i).CobrarJurosAtr_pg)) Then : parcela.CobrarJurosAtrasoCusta = renegociacao.Parc_Geradas(i).CobrarJurosAtr_pg.Value : End If
                        If (Not IsNothing(renegociacao.Parc_Geradas(i).CobrarCorrecao_pg)) Then : parcela.CobrarCorrecaoCusta = renegociacao.Parc_Geradas(i).CobrarCorrecao_pg.Value : End If
                        If (Not IsNothing(renegociacao.Parc_Geradas(i).CobrarTxAdm_pg)) Then : parcela.CobrarTaxaAdministracaoCusta = renegociacao.Parc_Geradas(i).CobrarTxAdm_pg.Value : End If
                        If (Not IsNothing(renegociacao.Parc_Geradas(i).CobrarImposto_pg)) Then : parcela.CobrarImpostoCusta = renegociacao.Parc_Geradas(i).CobrarImposto_pg.Value : End If
                        If (Not IsNothing(renegociacao.Parc_Geradas(i).OrigemCusta_pg)) Then : parcela.OrigemCusta = renegociacao.Parc_Geradas(i).OrigemCusta_pg.Value : End If
                        If (Not IsNothing(renegociacao.Parc_Geradas(i).RepassarLocador_pg)) Then : parcela.RepassarValorLocadorCusta = renegociacao.Parc_Geradas(i).RepassarLocador_pg.Value : End If
                        If (Not IsNothing(renegociacao.Parc_Geradas(i).NumCtp_pg)) Then : parcela.TipoDaCusta = renegociacao.Parc_Geradas(i).NumCtp_pg.Value : End If
                        ' The cost observation is always cleared for type "1", since the request
                        ' carries no field for it.
                        parcela.ObservacaoCusta = String.Empty
                    Else
                        ' Every type other than "1" gets fixed cost settings instead. Origin,
                        ' administration fee and tax are set to 0, while fine, late interest,
                        ' correction and landlord pass-through are set to 1; any values sent in
                        ' the request are ignored.
                        parcela.OrigemCusta = 0
                        parcela.CobrarMultaCusta = 1
                        parcela.CobrarJurosAtrasoCusta = 1
                        parcela.CobrarTaxaAdministracaoCusta = 0
                        parcela.CobrarImpostoCusta = 0
                        parcela.CobrarCorrecaoCusta = 1
                        parcela.RepassarValorLocadorCusta = 1
                    End If
                    parcela.DataInicioPeriodoAluguel = renegociacao.Parc_Geradas(i).DataCompetencia_pg
                    ' For type "0" the reajustment start date is overwritten with the
                    ' installment's due date, replacing DtIdxParc_pg, and the insurance type is
                    ' copied from the request.
                    If parcela.TipoParcela = "0" Then
                        parcela.DataInicioPeriodoAluguel = renegociacao.Parc_Geradas(i).DataCompetencia_pg
                        parcela.DataInicioReajuste = renegociacao.Parc_Geradas(i).Data_pg
                        parcela.TipoSeguro = renegociacao.Parc_Geradas(i).TipoSeguro_pg
                    End If

                    ' A charge standard is assigned only when the request supplies
                    ' NumeroPadraoCobranca; otherwise PadraoCobranca keeps its default for every
                    ' installment.
                    If (Not Information.IsNothing(renegociacao.NumeroPadraoCobranca)) Then
                        ' FirstOrDefault returns 0 both when the type has no lookup entry and when
                        ' its linked standard is 0.
                        Dim padraoDoTipo As Integer = listaDescricoesPadrao.Where(Function(p) p.Item1 = parcela.TipoParcela).Select(Function(p) p.Item2).FirstOrDefault()
                        ' A type-specific standard wins over the request's standard. For example,
                        ' with a request value of 5 and a lookup value of 3 for type "1", the
                        ' result is 3. If the lookup yields 0, the result falls back to 5.
                        parcela.PadraoCobranca = IIf(padraoDoTipo = 0,
                                                    renegociacao.NumeroPadraoCobranca,
                                                    padraoDoTipo
                                                 )
                    End If

                    ' The preferred payment method comes from the per-type lookup built above,
                    ' keyed by the installment's type; a type without an entry keeps the Parcela's default.
                    Dim meioDoTipo As Tuple(Of String, Integer) = listaDescricoesMeioRecebimento.FirstOrDefault(Function(p) p.Item1 = parcela.TipoParcela)
                    If meioDoTipo IsNot Nothing Then parcela.MeioRecebimentoPreferencial = meioDoTipo.Item2
                    ' Every installment receives the same charge-client code resolved from the
                    ' sale's holders before the loops.
                    parcela.ClienteCobrancaNum = codigoClienteCobranca
                    venda.Parcelas.Add(parcela)
                Next

                ' Index plans are converted only when the request carries at least one; a null or
                ' empty Tabelaplano_idx leaves venda.PlanosIndexadores untouched.
                If Not renegociacao.Tabelaplano_idx Is Nothing AndAlso renegociacao.Tabelaplano_idx.Any() Then

                    ' The whole request is passed to the converter, which returns the list
                    ' appended below; the result must not be Nothing, because Any is called on it
                    ' directly.
                    Dim planoIndexador As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.PlanoIndexadorDaVenda) = ConverterPlanoIndexadorParaPlanoDaVenda(renegociacao)

                    ' An empty conversion result adds nothing, so PlanosIndexadores only gains
                    ' entries the converter actually produced.
                    If planoIndexador.Any() Then
                        venda.PlanosIndexadores.AddRange(planoIndexador)
                    End If
                End If

                Return venda

            Catch ex As Exception
                ' The bare Throw rethrows with the original stack trace intact. No wrapping or
                ' logging happens here, so callers see exactly what the managers or the mapping
                ' raised.
                Throw
            End Try

        End Function

    End Class
End Namespace
