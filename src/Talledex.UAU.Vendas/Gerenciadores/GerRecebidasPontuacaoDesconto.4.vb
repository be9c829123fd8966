' Recalculates each installment row of a sale and writes the results onto its matching discount
' DTO. Each monetary amount is scaled by the summed percentage of the DTO's discount campaigns,
' and the DTO is marked as a dynamic-discount receipt. For each row,
' GerVenda.RetornaValorReajustado produces the readjusted values, and the DTO is found by a
' six-field key. The campaign percentages are read through Repositorio.CampanhaDesconto, and the
' results are written back together with the row's raw columns. A second method appends receipt
' DTOs to a sale's list, and Option Strict Off lets late-bound arithmetic on DataRow values
' compile.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.DTOs.Desconto
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports UAU.CalculoParcelas.Services.Interfaces

Namespace Gerenciadores
Partial Public Class GerRecebidasPontuacaoDesconto


#Region " Métodos Públicos "

    ''' <summary>
    ''' Every row of dtParcelas needs a DTO in listaDTOOriginal with the same Empresa, Obra,
    ''' NumVenda, NumParc, NumParcGer and TipoParc, and every column read below must exist.
    ''' numeroDaCampanhaDeDesconto is not read; the campaigns come from each DTO's own code list.
    ''' </summary>
    Private Sub AtualizarValoresDaListaDTODinamico(ByVal dtParcelas As DataTable, ByRef listaDTOOriginal As List(Of DTODescontoParcela), ByVal dataCalculo As Date, ByVal dataCorrecao As Date, ByVal antecipacao As Boolean, ByVal numeroDaCampanhaDeDesconto As Integer)
        Dim geradorVenda As New GerVenda
        Dim parcelaCalculada As clsParcelaCalculada
        Dim campanhaDeDesconto As New Repositorio.CampanhaDesconto
        Dim porcentagemDeDesconto As Double = 1

        For Each row As DataRow In dtParcelas.Rows

            ' The readjusted parcel supplies every correction, interest, fine, residue and
            ' principal amount used below, calculated as a sale contract at dataCalculo with
            ' correction date dataCorrecao and the antecipacao flag.
            parcelaCalculada = geradorVenda.RetornaValorReajustado(row, dataCalculo, dataCorrecao, antecipacao, Comp.Enumeradores.TipoContrato.Venda)

            Dim empresa = CInt(row("Empresa_Ven"))
            Dim obra = CStr(row("Obra_Ven"))
            Dim numVenda = CInt(row("NumVend_prc"))
            Dim parc = CInt(row("NumParc_Prc"))
            Dim parcGer = CInt(row("NumParcGer_Prc"))
            Dim tipoPrc = CStr(row("Tipo_Prc"))

            ' Reset for each row so percentages from the previous parcel are not added to this
            ' one; the initial value of 1 is never used as a factor.
            porcentagemDeDesconto = 0

            ' First throws InvalidOperationException when no DTO matches, which aborts the whole
            ' loop; And does not short-circuit, so all six comparisons run.
            Dim dtoOriginal = listaDTOOriginal.Where(Function(dto) dto.Empresa = empresa And dto.Obra = obra And dto.NumVenda = numVenda And dto.NumParc = parc And dto.NumParcGer = parcGer And dto.TipoParc = tipoPrc).First

            'Se os descontos da parcela foram calculados juntos, significa que eles tem a mesma campanha de desconto. 
            'Logo, a porcentagem de desconto pode ser pega de 1 campanha de desconto qualquer(no caso, a primeira)
            'por isso, a lista de códigos de desconto deve ter apenas 1 código, se não irá somar as taxas de desconto de V campanhas de desconto diferentes.
            For Each numeroCampanhaDeDesconto In dtoOriginal.CodigoCampanhaDescontoList

                campanhaDeDesconto.LoadByPrimaryKey(numeroCampanhaDeDesconto)

                porcentagemDeDesconto += campanhaDeDesconto.PorcentagemDesconto_cd

                ' A new instance for each code, so each LoadByPrimaryKey works on its own
                ' repository object.
                campanhaDeDesconto = New Repositorio.CampanhaDesconto
            Next

            ' Percentages are whole numbers, summed across codes; a total of 100 or more becomes
            ' the full factor 1. For example, 60 + 50 = 110 gives 1, while a single 30 gives 0.30.
            ' An empty code list leaves 0, which zeroes every scaled amount below.
            If porcentagemDeDesconto >= 100 Then
                porcentagemDeDesconto = 1
            Else
                porcentagemDeDesconto = porcentagemDeDesconto / 100
            End If


            ' Only amounts are multiplied by the factor and rounded to 2 places, while rates are
            ' copied unscaled. So a 30 percent campaign on a correction of 200.00 stores 60.00
            ' alongside the full correction rate.
            dtoOriginal.ValorCorrecaoLanc = MetodosGerais.ArredN(parcelaCalculada.dblValCorrecao * porcentagemDeDesconto, 2)
            dtoOriginal.TaxaCorrecao = parcelaCalculada.dblValTxCorrecao
            dtoOriginal.ValorCorrecaoNObrig = MetodosGerais.ArredN(parcelaCalculada.dblValCorrecaoNObrig * porcentagemDeDesconto, 2)
            dtoOriginal.TaxaCorrecaoNObrig = parcelaCalculada.dblValTxCorrecaoNObrig
            dtoOriginal.ValorJurosParcelaLanc = MetodosGerais.ArredN(parcelaCalculada.dblValJurosParcela * porcentagemDeDesconto, 2)
            dtoOriginal.ValorMultaLanc = MetodosGerais.ArredN(parcelaCalculada.dblValMulta * porcentagemDeDesconto, 2)
            dtoOriginal.ValorMultaResiduo = MetodosGerais.ArredN(parcelaCalculada.dblValMultaResiduo * porcentagemDeDesconto, 2)
            dtoOriginal.TaxaMultaAtraso = (parcelaCalculada.dblValTxMulta)
            dtoOriginal.ValorJurosAtrasoLanc = MetodosGerais.ArredN(parcelaCalculada.dblValJuroAtraso * porcentagemDeDesconto, 2)
            dtoOriginal.ValorJurosAtrasoResiduo = MetodosGerais.ArredN(parcelaCalculada.dblValJurosAtrResiduo * porcentagemDeDesconto, 2)
            ' The net amounts are fixed at 0.01, and that cent is subtracted from the discount.
            ' With factor 0.30 and a parcel value of 1000, ValorDescontoLanc is 300 - 0.01 =
            ' 299.99. With factor 0, the value passed to ArredN is -0.01.
            dtoOriginal.ValorLiquidoReceber = 0.01
            dtoOriginal.ValorLiquidoRecebido = 0.01
            dtoOriginal.ValorDescontoLanc = MetodosGerais.ArredN((parcelaCalculada.dblValorParcela * porcentagemDeDesconto) - dtoOriginal.ValorLiquidoRecebido, 2)
            dtoOriginal.TaxaJurosAtr = parcelaCalculada.dblValTxJuroAtra
            dtoOriginal.TaxaJuros = parcelaCalculada.dblValTxJuros
            dtoOriginal.ValorResiduoGerado = row("ValorResiduo_Prc")
            dtoOriginal.ValorResiduo = parcelaCalculada.dblValResiduo
            dtoOriginal.DataCalcReaj = dataCalculo
            dtoOriginal.ValorCorrAtrasoLanc = MetodosGerais.ArredN(parcelaCalculada.dblValCorrecaoAtr * porcentagemDeDesconto, 2)
            dtoOriginal.TaxaCorrAtraso = parcelaCalculada.dblValTxCorrecaoAtr
            dtoOriginal.ValorCorrecaoAcumulada = MetodosGerais.ArredN(parcelaCalculada.dblValCorrecaoEmb * porcentagemDeDesconto, 2)
            dtoOriginal.TaxaCorrecaoAcomulada = parcelaCalculada.dblValTxCorrecaoEmb
            dtoOriginal.PeriodoAniversContrato = parcelaCalculada.blnPeriodoAniversContr
            dtoOriginal.AniversarioContrato = CBool(row("AniversarioContr_Ven"))
            dtoOriginal.ValorTaxaBolLanc = parcelaCalculada.dblValTaxaBoleto
            dtoOriginal.ValorDescAdiantLanc = MetodosGerais.ArredN(parcelaCalculada.dblValDescAdiantamento * porcentagemDeDesconto, 2)
            dtoOriginal.ValorPrincRealReceb = MetodosGerais.ArredN(parcelaCalculada.dblValPrincReal * porcentagemDeDesconto, 2)
            ' The launched principal is scaled from the raw Valor_Prc column, not the readjusted
            ' value; ValorPrincipal below keeps that column unscaled.
            dtoOriginal.ValorPrincLanc = MetodosGerais.ArredN(row("Valor_Prc") * porcentagemDeDesconto, 2)
            dtoOriginal.ValorPrincReal = 0
            dtoOriginal.ValorJurosReal = 0
            dtoOriginal.ValorJurosRealReceb = MetodosGerais.ArredN(parcelaCalculada.dblValJurosReal * porcentagemDeDesconto, 2)
            ' From here the key and parcel attributes are copied from the row as they stand; Obra
            ' comes from Obra_Prc, whereas the lookup matched on Obra_Ven.
            dtoOriginal.Obra = CStr(row("Obra_Prc"))
            dtoOriginal.NumVenda = CInt(row("NumVend_prc"))
            dtoOriginal.NumParc = CInt(row("NumParc_Prc"))
            dtoOriginal.NumParcGer = CInt(row("NumParcGer_Prc"))
            dtoOriginal.TipoParc = CStr(row("Tipo_Prc"))
            dtoOriginal.ValorPrincipal = CDbl(row("Valor_Prc"))
            dtoOriginal.StatusParc = CByte(row("Status_Prc"))
            dtoOriginal.DataVencimento = CDate(row("Data_Prc"))
            dtoOriginal.DataParc = CDate(row("DtParc_prc"))
            dtoOriginal.DataVencimentoNova = CDate(row("Data_Prc"))
            dtoOriginal.IdxReaj = CStr(row("IdxReaj_Prc"))
            dtoOriginal.DataIdxParc = CDate(row("DtIdxParc_Prc"))
            dtoOriginal.CodCliente = CInt(row("Cliente_Prc"))
            dtoOriginal.ObraFiscal = dtoOriginal.ObraFiscal
            dtoOriginal.OrigemParc = CInt(row("Origem_Prc"))
            dtoOriginal.PrimeiraTaxaJurosParc = CDbl(row("JurosParc_Prc"))
            dtoOriginal.DataProrrogacao = CDate(row("DataPror_Prc"))
            dtoOriginal.FrequenciaParc = CStr(row("ComoParc_Prc"))
            dtoOriginal.TipoAmortizacao = CByte(row("AmortParc_Prc"))
            dtoOriginal.BeginEnd = CByte(row("BegEndParc_Prc"))
            dtoOriginal.TotalParc = CInt(row("TotParc_Prc"))
            dtoOriginal.DataPrimeiraJuros = CDate(row("DtJurParc_Prc"))
            ' Only the Nao value disables residue generation; any other value of GerarResiduo_Ven
            ' gives True.
            dtoOriginal.GerarResiduo = IIf(row("GerarResiduo_Ven") = Enumeradores.EnumeradoresVenda.SimNao.Nao, False, True)
            dtoOriginal.DataBaseResiduo = CDate(row("DataBaseResiduo_Ven"))
            dtoOriginal.GrupoIdxParc = CInt(row("GrupoIdx_Prc"))
            dtoOriginal.GrupoParc = CInt(row("GrupoParc_Prc"))
            dtoOriginal.AniversarioContrato = CBool(row("AniversarioContr_Ven"))

            ' The cost type number is read only for parcels of type "1"; other types keep whatever
            ' NumTipoCusta the DTO already had.
            If dtoOriginal.TipoParc = "1" Then
                dtoOriginal.NumTipoCusta = CInt(row("NumCtp_prc"))
            End If

            dtoOriginal.OrigemCusta = CByte(row("OrigemCusta_prc"))
            dtoOriginal.CobrarMulta = CBool(row("CobrarMulta_prc"))
            dtoOriginal.CobrarJurosAtraso = CBool(row("CobrarJurosAtr_prc"))
            dtoOriginal.CobrarTaxaAdmin = row("CobrarTxAdm_prc")
            dtoOriginal.CobrarImposto = CBool(row("CobrarImposto_prc"))
            dtoOriginal.CobrarCorrecao = CBool(row("CobrarCorrecao_prc"))
            dtoOriginal.CobrarCPMF = CBool(row("CobrarCPMF_prc"))
            dtoOriginal.RepassarLocador = CBool(row("RepassarLocador_prc"))
            ' The row's own cost and tax discount columns are scaled by the same campaign factor
            ' as the readjusted amounts.
            dtoOriginal.ValorDescontoCusta = MetodosGerais.ArredN(row("ValDescontoCusta_prc") * porcentagemDeDesconto, 2)
            dtoOriginal.ValorDescontoImposto = MetodosGerais.ArredN(row("ValDescontoImposto_prc") * porcentagemDeDesconto, 2)
            If IsDBNull(row("Anexos_Prc")) Then
                dtoOriginal.Anexos = -1
            End If
            dtoOriginal.TotalParcGeral = CInt(row("TotParcGrupo_prc"))
            dtoOriginal.DataCadastro = CDate(row("DataCad_Prc"))
            dtoOriginal.DataJurosComJuros = CByte(row("DtJurosComJuros_Prc"))
            dtoOriginal.Observacao = row("Obs_Prc").ToString
            dtoOriginal.PeriodoMesReajuste = row("PeriodoMesReajuste_ven")
            ' For the nullable columns, a null leaves the DTO's previous value untouched;
            ' PorcSegJuros and DataSegJuros are set together, and only when the percentage is
            ' present.
            If Not IsDBNull(row("NumPcb_prc")) Then
                dtoOriginal.NumPadraoCob = CInt(row("NumPcb_prc"))
            End If
            If Not IsDBNull(row("PorcSegJuros_prc")) Then
                dtoOriginal.PorcSegJuros = CDbl(row("PorcSegJuros_prc"))
                dtoOriginal.DataSegJuros = CDate(row("DataSegJuros_prc"))
            End If
            dtoOriginal.CarenciaAtraso = CInt(row("CarenciaAtraso_prc"))
            dtoOriginal.CarenciaAtrasoCorrecao = CInt(row("CarenciaAtrasoCorrecao_prc"))
            dtoOriginal.CobrarJurosProRata = CInt(row("CobrarJurosProRata_prc"))
            If Not IsDBNull(row("TipoSeguro_prc")) Then
                dtoOriginal.TipoSeguro = CInt(row("TipoSeguro_prc"))
            End If
            dtoOriginal.CobrarJurosProRataPrimeiroMes = CBool(row("CobrarJurosProRataPrimeiroMes_prc"))
            dtoOriginal.ValorDescontoCondicional = 0
            If Not IsDBNull(row("DataIniPeriodoAluguel_prc")) Then
                dtoOriginal.DataIniPeriodoAluguel = CDate(row("DataIniPeriodoAluguel_prc"))
            End If
            dtoOriginal.ValorJurosParcEmb = 0
            dtoOriginal.CAPsParcela.CAPPrincipal = CStr(row("Cap_Prc"))
            dtoOriginal.CAPsParcela.CAPCorrecaoAtraso = CStr(row("CapCorrecaoAtr_Prc"))
            dtoOriginal.CAPsParcela.CAPJuros = CStr(row("CapJuros_Prc"))
            dtoOriginal.CAPsParcela.CAPCorrecao = CStr(row("CapCorrecao_Prc"))
            dtoOriginal.CAPsParcela.CAPMulta = CStr(row("CapMulta_Prc"))
            dtoOriginal.CAPsParcela.CAPJurosAtraso = CStr(row("CapJurosAtr_Prc"))
            dtoOriginal.CAPsParcela.CAPAcrescimo = CStr(row("CapAcrescimo_Prc"))
            dtoOriginal.CAPsParcela.CAPDesconto = CStr(row("CapDesconto_Prc"))
            dtoOriginal.CAPsParcela.CAPDescontoCusta = CStr(row("CapDescontoCusta_prc"))
            dtoOriginal.CAPsParcela.CAPDescontoAntecipacao = CStr(row("CapDescontoAntec_Prc"))
            dtoOriginal.CAPsParcela.CAPTaxaBoleto = CStr(row("CapTaxaBol_prc"))
            dtoOriginal.CAPsParcela.CAPRepasse = CStr(row("CapRepasse_Prc"))
            dtoOriginal.CAPsParcela.CAPDescontoCondicional = CStr(row("CapDescontoCondicional_prc"))
            ' Tags the DTO so later receipt processing treats it as a dynamic discount.
            dtoOriginal.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoDinamico

            ' A null preferred payment method falls back to method 1.
            If IsDBNull(row("NumMdrPreferencial_prc")) Then
                dtoOriginal.MeioPreferencial = 1
            Else
                dtoOriginal.MeioPreferencial = CInt(row("NumMdrPreferencial_prc"))
            End If

            ' Without a billing client on the row, one is chosen from the sale's holders through
            ' GerVenda, one lookup for each such row.
            If IsDBNull(row("Cliente_pcc")) Then
                dtoOriginal.NumClienteCobranca = geradorVenda.PreencherClienteCobranca(geradorVenda.BuscarTitularesVenda(empresa, obra, numVenda))
            Else
                dtoOriginal.NumClienteCobranca = CInt(row("Cliente_pcc"))
            End If

        Next
    End Sub
    ''' <summary>
    ''' The returned list is the same object as ListaDeParcelasRecebidasDaVenda, so the caller's
    ''' list grows by the added items in their order, with no duplicate check. The list created at
    ''' declaration is discarded, and a Nothing second argument makes For Each throw
    ''' NullReferenceException.
    ''' </summary>
    Public Function AdicionarParcelasDeDescontoNaListaDeParcelasRecebidas(ByVal ListaDeParcelasRecebidasDaVenda As List(Of DTORecebimentoParcela), ByVal ListaDeParcelasParaAdd As List(Of DTORecebimentoParcela)) As List(Of DTORecebimentoParcela)
        Dim ListaFinal As New List(Of DTORecebimentoParcela)

        Try

            ListaFinal = ListaDeParcelasRecebidasDaVenda

            For Each parcela In ListaDeParcelasParaAdd
                ListaFinal.Add(parcela)
            Next

            Return ListaFinal

        Catch ex As Exception

            ' Rethrows the caught exception unchanged, keeping its original stack trace.
            Throw

        End Try
    End Function

    Public Function DistribuirDescontosNasParcelasRecebidasDaVenda(ByVal ListaDeParcelasRecebidasDaVenda As List(Of DTORecebimentoParcela)) As List(Of DTORecebimentoParcela)

        Return Nothing

    End Function



#End Region



End Class


End Namespace
