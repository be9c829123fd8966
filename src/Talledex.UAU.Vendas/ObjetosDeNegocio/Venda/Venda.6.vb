' Fills a Venda object from one repository row of sale data and then loads the collections that
' hang off the sale. Plain columns are copied straight to properties. Nullable columns fall back
' to Nothing, String.Empty or 0. Integer flags become the SimNao enumeration, and stored enum
' codes are checked against their enumeration, with a fixed default when a code is not recognised.
' The three key values Empresa, Obra and Numero are set first because every follow-up load from
' AluguelShopping onward is keyed by them. Any exception is rethrown unchanged, leaving the object
' partly filled.
Imports Talledex.UAU.Vendas.Utilitarios

Namespace ObjetosDeNegocio.Venda

    Partial Public Class Venda : Implements IDisposable

        ''' <summary>
        ''' Expects dadosDaVenda to refer to a loaded row; if it is Nothing, the first member access
        ''' raises a NullReferenceException before any property is set.
        ''' </summary>
        Public Sub Carregar(ByVal dadosDaVenda As Repositorio.VendasInfo)
            ' Stays 0 when the row has no Cliente_Ven value, and is later handed to
            ' CarregarClientesDaVenda as the client code.
            Dim clienteNaoAssociado As Integer = 0
            Try

                ' These key properties must be assigned before anything else, since the loads at
                ' the end of the method query by Empresa, Obra and Numero.
                Empresa = dadosDaVenda.Empresa_ven
                Obra = dadosDaVenda.Obra_Ven
                Numero = dadosDaVenda.Num_Ven
                ContratoDeMedicao = dadosDaVenda.Contrato_Ven

                ' A null seller column becomes 0 instead of being read through the accessor.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.Vendedor_Ven) Then
                    CodigoVendedor = 0
                Else
                    CodigoVendedor = dadosDaVenda.Vendedor_Ven
                End If

                ' Both rates pass through the same conversion helper before being stored, while
                ' Desconto is copied exactly as stored.
                PercentualJurosAtraso = Utilitarios.Funcoes.Converter1PercentualPara100(dadosDaVenda.Juros_Ven)
                Multa = Utilitarios.Funcoes.Converter1PercentualPara100(dadosDaVenda.Multa_Ven)
                Desconto = dadosDaVenda.Desconto_Ven

                ' A null user column becomes an empty string, so Usuario is never Nothing after
                ' loading.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.User_Ven) Then
                    Usuario = String.Empty
                Else
                    Usuario = dadosDaVenda.User_Ven
                End If

                DataDaVenda = dadosDaVenda.Data_Ven

                ' The stored status code is accepted only if it appears in the integer list built
                ' from the StatusDaVenda enumeration; any other code, such as one not defined in
                ' that enumeration, is replaced by Normal.
                If Funcoes.ConverterEnumeradorParaListaDeInteiros(GetType(Enumeradores.EnumeradoresVenda.StatusDaVenda)).Contains(dadosDaVenda.Status_Ven) Then
                    StatusVenda = dadosDaVenda.Status_Ven
                Else
                    StatusVenda = Enumeradores.EnumeradoresVenda.StatusDaVenda.Normal
                End If

                Acrescimo = dadosDaVenda.Acrescimo_Ven

                ' IIf returns Object, hence the CType back to SimNao; a stored 0 maps to Nao and
                ' any other number, for example 1 or -1, maps to Sim.
                ContinuarCobrandoJurosContratualAoAtrasarParcela = CType(IIf(dadosDaVenda.JurContrato_ven = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, _
                                                               Enumeradores.EnumeradoresVenda.SimNao.Sim), Enumeradores.EnumeradoresVenda.SimNao)

                ' Building the deed-status and collection-status lists from their stored values is
                ' left to these two helpers.
                CarregaListaDeStatusDaEscritura(dadosDaVenda.StatusEscritura_Ven)
                CarregaListaDeStatusDeCobranca(dadosDaVenda.StatusCobranca_Ven)

                PossuiReajusteAnual = dadosDaVenda.ReajusteAnual_Ven
                GerarResiduo = dadosDaVenda.GerarResiduo_Ven
                CarenciaAtraso = dadosDaVenda.CarenciaAtraso_Ven
                QuantidadeMesesRetroagirCorrecao = dadosDaVenda.RetroagirIdx_Ven
                DataBaseResiduo = dadosDaVenda.DataBaseResiduo_Ven
                PossuiCorrecaoPorAtraso = dadosDaVenda.CorrecaoAtr_Ven
                PossuiCorrecaoProRata = dadosDaVenda.CorrecaoProRata_Ven

                ' A null date column assigns Nothing; if the property is a non-nullable Date, that
                ' becomes DateTime.MinValue rather than an empty value, so readers must test
                ' accordingly.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataCessao_Ven) Then
                    DataCessaoDeDireito = Nothing
                Else
                    DataCessaoDeDireito = dadosDaVenda.DataCessao_Ven
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataCancel_Ven) Then
                    DataCancelamento = Nothing
                Else
                    DataCancelamento = dadosDaVenda.DataCancel_Ven
                End If

                ' The three code columns below follow the same rule; for an Integer property,
                ' Nothing is stored as 0.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CodDvg_Ven) Then
                    CodigoDeDivulgacao = Nothing
                Else
                    CodigoDeDivulgacao = dadosDaVenda.CodDvg_Ven
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NumFin_Ven) Then
                    CodigoFinalidade = Nothing
                Else
                    CodigoFinalidade = dadosDaVenda.NumFin_Ven
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NumCsf_ven) Then
                    CodigoServico = Nothing
                Else
                    CodigoServico = dadosDaVenda.NumCsf_ven
                End If

                CobrarTaxaDeBoleto = CType(IIf(dadosDaVenda.CobrarTaxaBol_Ven = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim), Enumeradores.EnumeradoresVenda.SimNao)
                DataDeCadastro = dadosDaVenda.DataCad_Ven

                ObraFiscal = dadosDaVenda.ObraFiscal_Ven

                ' An unrecognised sale-type code falls back to TipoDeVenda.Venda.
                If Funcoes.ConverterEnumeradorParaListaDeInteiros(GetType(Enumeradores.EnumeradoresVenda.TipoDeVenda)).Contains(dadosDaVenda.TipoVenda_Ven) Then
                    TipoDeVenda = dadosDaVenda.TipoVenda_Ven
                Else
                    TipoDeVenda = Enumeradores.EnumeradoresVenda.TipoDeVenda.Venda
                End If

                DiaDoRepasse = dadosDaVenda.DiaRepasse_Ven

                ' The provision amounts are read without a null check, unlike their account
                ' companions that follow.
                ValorProvisaoCurto = dadosDaVenda.ValProvisaoCurto_Ven
                ValorProvisaoLongo = dadosDaVenda.ValProvisaoLongo_Ven

                ' A null account column becomes an empty string rather than Nothing.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoCurto_Ven) Then
                    CapProvisaoCurto = String.Empty
                Else
                    CapProvisaoCurto = dadosDaVenda.CapProvisaoCurto_Ven
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoLongo_Ven) Then
                    CapProvisaoLongo = String.Empty
                Else
                    CapProvisaoLongo = dadosDaVenda.CapProvisaoLongo_Ven
                End If

                DiasCarenciaCorrecaoPorAtraso = dadosDaVenda.CarenciaAtrasoCorrecao_ven
                AnteciparCorrecao = dadosDaVenda.AntecipaCorrecao_ven

                ' Same 0-to-Nao, otherwise-Sim mapping as the other SimNao flags.
                CobrarJurosPosChave = CType(IIf(dadosDaVenda.CobrarJurosRecPosChave_ven = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim), Enumeradores.EnumeradoresVenda.SimNao)

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataIniContrato_Ven) Then
                    DataInicioContrato = Nothing
                Else
                    DataInicioContrato = dadosDaVenda.DataIniContrato_Ven
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataFimContrato_Ven) Then
                    DataFimContrato = Nothing
                Else
                    DataFimContrato = dadosDaVenda.DataFimContrato_Ven
                End If

                ' An unrecognised guarantee-type code falls back to SemFianca.
                If Funcoes.ConverterEnumeradorParaListaDeInteiros(GetType(Enumeradores.EnumeradoresVenda.TipoDeFianca)).Contains(dadosDaVenda.TipoFianca_ven) Then
                    TipoDeFianca = dadosDaVenda.TipoFianca_ven
                Else
                    TipoDeFianca = Enumeradores.EnumeradoresVenda.TipoDeFianca.SemFianca
                End If

                DadosDaFianca1 = dadosDaVenda.Txt1Fianca_ven
                DadosDaFianca2 = dadosDaVenda.Txt2Fianca_ven
                DadosDaFianca3 = dadosDaVenda.Txt3Fianca_ven

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataFianca_ven) Then
                    DataDaFianca = Nothing
                Else
                    DataDaFianca = dadosDaVenda.DataFianca_ven
                End If

                ' A null amount becomes 0, so after loading, a missing value and a real zero can
                ' no longer be told apart.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ValFianca_ven) Then
                    ValorDaFianca = 0
                Else
                    ValorDaFianca = dadosDaVenda.ValFianca_ven
                End If

                ' OrElse short-circuits, so the name accessor is read only when the column is not
                ' null; an accessor that returns Nothing is also turned into an empty string.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NomeSegIncendio_ven) OrElse dadosDaVenda.NomeSegIncendio_ven Is Nothing Then
                    NomeSeguroIncendio = String.Empty
                Else
                    NomeSeguroIncendio = dadosDaVenda.NomeSegIncendio_ven
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ApoliceSegIncendio_ven) Then
                    ApoliceSeguroIncendio = Nothing
                Else
                    ApoliceSeguroIncendio = dadosDaVenda.ApoliceSegIncendio_ven
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ValSegIncendio_ven) Then
                    ValorSeguroIncendio = 0
                Else
                    ValorSeguroIncendio = dadosDaVenda.ValSegIncendio_ven
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataVencSegIncendio_ven) Then
                    DataVencimentoSeguroIncendio = Nothing
                Else
                    DataVencimentoSeguroIncendio = dadosDaVenda.DataVencSegIncendio_ven
                End If

                ' Fractional fine, monthly late interest, SPED PIS/COFINS, RET and the later flags
                ' all use the same numeric-to-SimNao rule.
                CobrarMultaFracionada = CType(IIf(dadosDaVenda.MultaFracionada_ven = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim), Enumeradores.EnumeradoresVenda.SimNao)

                AnteciparJurosLinear = dadosDaVenda.AntecipaJurosLinear_ven

                ValorDescontoImposto = dadosDaVenda.ValDescontoImposto_ven
                PeriodoDeReajuste = dadosDaVenda.PeriodoMesReajuste_ven
                HistoricoLancamentoContabilVenda = dadosDaVenda.HistLanc_ven
                HistoricoLancamentoContabilParcela = dadosDaVenda.HistLancRec_ven
                HistoricoLancamentoContabilJurosCorrecao = dadosDaVenda.HistLancJurosCorrecao_ven
                ZerarCorrecaoNegativa = dadosDaVenda.ZerarCorrecaoNegativa_ven

                CobrarJurosPorAtrasoMensal = CType(IIf(dadosDaVenda.JuroAtrasoMensal_ven = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim), Enumeradores.EnumeradoresVenda.SimNao)
                CorrecaoCrescente = dadosDaVenda.CorrecaoCrescente_ven

                EnviarSpedPisCofins = CType(IIf(dadosDaVenda.SPEDPisCofins_ven = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim), Enumeradores.EnumeradoresVenda.SimNao)
                TributadoPeloRet = CType(IIf(dadosDaVenda.RET_ven = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, _
                                   Enumeradores.EnumeradoresVenda.SimNao.Sim), Enumeradores.EnumeradoresVenda.SimNao)

                ' The RET code is set to Nothing when absent, independent of the TributadoPeloRet
                ' flag set just above.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NumRet_ven) Then
                    TributacaoRET = Nothing
                Else
                    TributacaoRET = dadosDaVenda.NumRet_ven
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ContratoCEF_ven) Then
                    ContratoCaixaEconomicaFederal = String.Empty
                Else
                    ContratoCaixaEconomicaFederal = dadosDaVenda.ContratoCEF_ven
                End If

                ' An unrecognised activity code falls back to AtividadeImobiliaria.
                If Funcoes.ConverterEnumeradorParaListaDeInteiros(GetType(Enumeradores.EnumeradoresVenda.Atividade)).Contains(dadosDaVenda.Atividade_ven) Then
                    Atividade = dadosDaVenda.Atividade_ven
                Else
                    Atividade = Enumeradores.EnumeradoresVenda.Atividade.AtividadeImobiliaria
                End If

                ' The provision amounts for baixa and cessão are copied directly; only their
                ' account columns below are null-checked.
                ValorProvisaoCurtoBaixa = dadosDaVenda.ValProvisaoCurtoBaixa_ven
                ValorProvisaoLongoBaixa = dadosDaVenda.ValProvisaoLongoBaixa_ven
                ValorProvisaoCurtoCessao = dadosDaVenda.ValProvisaoCurtoCessao_ven
                ValorProvisaoLongoCessao = dadosDaVenda.ValProvisaoLongoCessao_ven

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoCurtoBaixa_ven) Then
                    CapProvisaoCurtoBaixa = String.Empty
                Else
                    CapProvisaoCurtoBaixa = dadosDaVenda.CapProvisaoCurtoBaixa_ven
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoLongoBaixa_ven) Then
                    CapProvisaoLongoBaixa = String.Empty
                Else
                    CapProvisaoLongoBaixa = dadosDaVenda.CapProvisaoLongoBaixa_ven
                End If

                HistoricoLancamentoBaixaProvisao = dadosDaVenda.HistLancBaixaProvisao_ven

                ' A stored 0 gives Nao, and any other value gives Sim.
                CobrarCorrecaoMaisProrataMesRecebimento = CType(IIf(dadosDaVenda.CorrecaoAtrasoPerson_ven = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim), Enumeradores.EnumeradoresVenda.SimNao)

                CobrarJurosAnual = CType(IIf(dadosDaVenda.JurosAnual_ven = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim), Enumeradores.EnumeradoresVenda.SimNao)
                PeriodoCobrancaDeJuros = dadosDaVenda.PeriodoMesJuros_ven
                ValorPrestacaoDeServicos = dadosDaVenda.ValPrestServico_ven
                AnteciparCorrecaoProximoPeriodo = dadosDaVenda.AnteciparCorrecaoProxPer_ven
                UtilizarDescontoUltimaParcela = CType(IIf(dadosDaVenda.UtilizarDescUltimaParc_ven = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim), Enumeradores.EnumeradoresVenda.SimNao)

                ' Both objects are queried by the sale key, so they must already be instantiated
                ' on this Venda; a Nothing member here raises a NullReferenceException.
                AluguelShopping.Consultar(Empresa, Obra, Numero)
                Me.VendaVinculada.Consultar(Empresa, Obra, Numero)

                ' Items and insurance are loaded before clients, and installments are loaded last.
                CarregarItensDaVenda(Empresa, Obra, Numero)
                CarregarSegurosDaVenda(Empresa, Obra, Numero)

                ' Only a non-null client column overrides the default of 0 set at the start of the
                ' method.
                If Not dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.Cliente_Ven) Then
                    clienteNaoAssociado = dadosDaVenda.Cliente_Ven
                End If

                CarregarClientesDaVenda(Empresa, Obra, Numero, clienteNaoAssociado)
                ' These calls take the key from the row fields rather than from the properties
                ' assigned above.
                CarregarComissoesDaVenda(dadosDaVenda.Empresa_ven, dadosDaVenda.Obra_Ven, dadosDaVenda.Num_Ven)
                CarregarFiancasDaVenda(dadosDaVenda.Empresa_ven, dadosDaVenda.Obra_Ven, dadosDaVenda.Num_Ven)
                CarregarPlanosIndexadoresDaVenda(Empresa, Obra, Numero)
                CarregarComentariosDaVenda(dadosDaVenda.Empresa_ven, dadosDaVenda.Obra_Ven, dadosDaVenda.Num_Ven)
                CarregarImpostoDaVenda(Empresa, Obra, Numero)
                ' The sale type passed here is the raw column cast to the enumeration, not the
                ' validated TipoDeVenda property; for an unrecognised code, this call receives
                ' that code while the property holds Venda.
                CarregarParcelasDaVenda(dadosDaVenda.Empresa_ven, dadosDaVenda.Obra_Ven, dadosDaVenda.Num_Ven, CType(dadosDaVenda.TipoVenda_Ven, Enumeradores.EnumeradoresVenda.TipoDeVenda))

            Catch e As Exception

                ' A bare Throw keeps the original stack trace; properties assigned before the
                ' failure keep their new values.
                Throw

            End Try

        End Sub

    End Class

End Namespace
