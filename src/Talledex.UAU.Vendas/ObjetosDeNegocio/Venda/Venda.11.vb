' Fills a Venda from a VendasRecebidasInfo row for installment import, then loads the sale's
' related records, and identifies a sale by its key. Nullable columns become 0, String.Empty or
' Nothing rather than being read. Integer codes become enum values only when the enum defines
' them; anything else falls back to a fixed default member. Numeric and Boolean flag columns
' become SimNao. Once the row is copied, the shopping rental, items, clients and index plans are
' loaded using the same Empresa, Obra and Num values, and PossuiPlanoIndexador reports on the
' index plans loaded by that step.
#Region "Imports"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.Utilitarios

#End Region

Namespace ObjetosDeNegocio.Venda
    Partial Public Class Venda
#Region "Métodos Carregar Dados"
        ''' <summary>
        ''' Copies every sale-level column first, and only then loads the dependent collections, all
        ''' keyed by the row's Empresa, Obra and Num. Calling PossuiPlanoIndexador is only
        ''' meaningful after this method has run, because PlanosIndexadores is filled by its last
        ''' step. Any exception from a column read or a loader is rethrown unchanged, so the object
        ''' may be left partly filled.
        ''' </summary>
        Public Sub CarregarDadosVendaImportacaoParcela(ByVal dadosDaVenda As VendasRecebidasInfo)
            Try
                Me.Empresa = dadosDaVenda.Empresa_vrec
                Me.Obra = dadosDaVenda.Obra_VRec
                Me.Numero = dadosDaVenda.Num_VRec
                Me.ContratoDeMedicao = dadosDaVenda.Contrato_VRec
                ' A null seller is stored as code 0 instead of reading the column, so 0 stands for
                ' "no seller" from here on.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.Vendedor_VRec) Then
                    Me.CodigoVendedor = 0
                Else
                    Me.CodigoVendedor = dadosDaVenda.Vendedor_VRec
                End If

                ' Interest and fine both pass through Converter1PercentualPara100 before being
                ' stored. Only the interest result is converted again to Double to fit
                ' PercentualJurosAtraso.
                Me.PercentualJurosAtraso = Convert.ToDouble(Converter1PercentualPara100(dadosDaVenda.Juros_VRec))
                Me.Multa = Converter1PercentualPara100(dadosDaVenda.Multa_VRec)
                Me.Desconto = dadosDaVenda.Desconto_VRec
                ' A null user becomes an empty string rather than Nothing, so later string use of
                ' Usuario does not need a null check.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.User_VRec) Then
                    Me.Usuario = String.Empty
                Else
                    Me.Usuario = dadosDaVenda.User_VRec
                End If

                Me.DataDaVenda = dadosDaVenda.Data_VRec
                ' The stored code is accepted only if it is one of the integer values listed for
                ' StatusDaVenda. A code the enum does not define, for example one added to the
                ' table later, becomes Normal instead of an undefined enum value.
                If ConverterEnumeradorParaListaDeInteiros(GetType(StatusDaVenda)).Contains(dadosDaVenda.Status_VRec) Then
                    Me.StatusVenda = CType(dadosDaVenda.Status_VRec, StatusDaVenda)
                Else
                    Me.StatusVenda = StatusDaVenda.Normal
                End If

                Me.Acrescimo = dadosDaVenda.Acrescimo_VRec

                ' Any nonzero value maps to Sim and only 0 maps to Nao, so a stored 2 is treated
                ' the same as 1. IIf evaluates both branches and returns Object, so the result is
                ' cast back to SimNao.
                Me.ContinuarCobrandoJurosContratualAoAtrasarParcela = CType(IIf(dadosDaVenda.JurContrato_VRec = 0,
                                                                                SimNao.Nao,
                                                                                SimNao.Sim),
                                                                            SimNao)

                ' The raw escritura and cobrança status values are handed to their own list
                ' loaders rather than being stored directly on this object.
                CarregaListaDeStatusDaEscritura(dadosDaVenda.StatusEscritura_VRec)

                CarregaListaDeStatusDeCobranca(dadosDaVenda.StatusCobranca_VRec)

                Me.PossuiReajusteAnual = dadosDaVenda.ReajusteAnual_VRec

                Me.GerarResiduo = dadosDaVenda.GerarResiduo_VRec

                Me.CarenciaAtraso = dadosDaVenda.CarenciaAtraso_VRec

                Me.QuantidadeMesesRetroagirCorrecao = dadosDaVenda.RetroagirIdx_VRec

                Me.DataBaseResiduo = dadosDaVenda.DataBaseResiduo_Vrec

                Me.PossuiCorrecaoPorAtraso = dadosDaVenda.CorrecaoAtr_VRec

                Me.PossuiCorrecaoProRata = dadosDaVenda.CorrecaoProRata_VRec

                ' Each nullable date is set to Nothing when the column is null, so the property
                ' holds its type's default instead of a value read from a null column.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataCessao_Vrec) Then
                    Me.DataCessaoDeDireito = Nothing
                Else
                    Me.DataCessaoDeDireito = dadosDaVenda.DataCessao_Vrec
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataCancel_Vrec) Then
                    Me.DataCancelamento = Nothing
                Else
                    Me.DataCancelamento = dadosDaVenda.DataCancel_Vrec
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CodDvg_Vrec) Then
                    Me.CodigoDeDivulgacao = Nothing
                Else
                    Me.CodigoDeDivulgacao = dadosDaVenda.CodDvg_Vrec
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NumFin_Vrec) Then
                    Me.CodigoFinalidade = 0
                Else
                    Me.CodigoFinalidade = dadosDaVenda.NumFin_Vrec
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NumCsf_vrec) Then
                    Me.CodigoServico = 0
                Else
                    Me.CodigoServico = dadosDaVenda.NumCsf_vrec
                End If

                ' This uses the same zero/nonzero rule as the contractual interest flag: only 0
                ' means Nao.
                Me.CobrarTaxaDeBoleto = CType(IIf(dadosDaVenda.CobrarTaxaBol_Vrec = 0,
                                                  SimNao.Nao,
                                                  SimNao.Sim),
                                              SimNao)

                Me.DataDeCadastro = dadosDaVenda.DataCad_Vrec

                Me.ObraFiscal = dadosDaVenda.ObraFiscal_Vrec

                ' An undefined sale type falls back to TipoDeVenda.Venda, following the same
                ' membership check used for the status.
                If ConverterEnumeradorParaListaDeInteiros(GetType(TipoDeVenda)).Contains(dadosDaVenda.TipoVenda_VRec) Then
                    Me.TipoDeVenda = CType(dadosDaVenda.TipoVenda_VRec, TipoDeVenda)
                Else
                    Me.TipoDeVenda = TipoDeVenda.Venda
                End If

                Me.DiaDoRepasse = dadosDaVenda.DiaRepasse_VRec

                Me.ValorProvisaoCurto = dadosDaVenda.ValProvisaoCurto_Vrec

                Me.ValorProvisaoLongo = dadosDaVenda.ValProvisaoLongo_VRec

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoCurto_Vrec) Then
                    Me.CapProvisaoCurto = String.Empty
                Else
                    Me.CapProvisaoCurto = dadosDaVenda.CapProvisaoCurto_Vrec
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoLongo_Vrec) Then
                    Me.CapProvisaoLongo = String.Empty
                Else
                    Me.CapProvisaoLongo = dadosDaVenda.CapProvisaoLongo_Vrec
                End If

                Me.DiasCarenciaCorrecaoPorAtraso = dadosDaVenda.CarenciaAtrasoCorrecao_Vrec

                ' The correction-anticipation column is narrowed to Short. The same is done for
                ' the other Antecipar*, ZerarCorrecaoNegativa and CorrecaoCrescente fields below.
                Me.AnteciparCorrecao = CType(dadosDaVenda.AntecipaCorrecao_Vrec, Short)

                Me.CobrarJurosPosChave = CType(IIf(dadosDaVenda.CobrarJurosRecPosChave_Vrec = 0,
                                                   SimNao.Nao,
                                                   SimNao.Sim),
                                               SimNao)

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataIniContrato_Vrec) Then
                    Me.DataInicioContrato = Nothing
                Else
                    Me.DataInicioContrato = dadosDaVenda.DataIniContrato_Vrec
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataFimContrato_Vrec) Then
                    Me.DataFimContrato = Nothing
                Else
                    Me.DataFimContrato = dadosDaVenda.DataFimContrato_Vrec
                End If

                ' A fiança code that TipoDeFianca does not define is treated as SemFianca.
                If ConverterEnumeradorParaListaDeInteiros(GetType(TipoDeFianca)).Contains(dadosDaVenda.TipoFianca_vrec) Then
                    Me.TipoDeFianca = CType(dadosDaVenda.TipoFianca_vrec, TipoDeFianca)
                Else
                    Me.TipoDeFianca = TipoDeFianca.SemFianca
                End If

                Me.DadosDaFianca1 = dadosDaVenda.Txt1Fianca_vrec

                Me.DadosDaFianca2 = dadosDaVenda.Txt2Fianca_vrec

                Me.DadosDaFianca3 = dadosDaVenda.Txt3Fianca_vrec

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataFianca_vrec) Then
                    Me.DataDaFianca = Nothing
                Else
                    Me.DataDaFianca = dadosDaVenda.DataFianca_vrec
                End If

                ' Null monetary columns here become 0D, so a missing guarantee or insurance value
                ' reads as zero rather than as absent.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ValFianca_vrec) Then
                    Me.ValorDaFianca = 0D
                Else
                    Me.ValorDaFianca = dadosDaVenda.ValFianca_vrec
                End If

                ' The insurer name is checked both for a null column and for a Nothing value, and
                ' either case yields String.Empty.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NomeSegIncendio_vrec) OrElse
                   dadosDaVenda.NomeSegIncendio_vrec Is Nothing Then
                    Me.NomeSeguroIncendio = String.Empty
                Else
                    Me.NomeSeguroIncendio = dadosDaVenda.NomeSegIncendio_vrec
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ApoliceSegIncendio_vrec) Then
                    Me.ApoliceSeguroIncendio = String.Empty
                Else
                    Me.ApoliceSeguroIncendio = dadosDaVenda.ApoliceSegIncendio_vrec
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ValSegIncendio_vrec) Then
                    Me.ValorSeguroIncendio = 0D
                Else
                    Me.ValorSeguroIncendio = dadosDaVenda.ValSegIncendio_vrec
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataVencSegIncendio_vrec) Then
                    Me.DataVencimentoSeguroIncendio = Nothing
                Else
                    Me.DataVencimentoSeguroIncendio = dadosDaVenda.DataVencSegIncendio_vrec
                End If

                ' Boolean columns are mapped by comparing with False, so True gives Sim. The same
                ' rule is used for every later Boolean flag.
                Me.CobrarMultaFracionada = CType(IIf(dadosDaVenda.MultaFracionada_Vrec = False,
                                                     SimNao.Nao,
                                                     SimNao.Sim),
                                                 SimNao)

                Me.AnteciparJurosLinear = CType(dadosDaVenda.AntecipaJurosLinear_vrec, Short)

                Me.ValorDescontoImposto = dadosDaVenda.ValDescontoImposto_vrec

                Me.PeriodoDeReajuste = dadosDaVenda.PeriodoMesReajuste_vrec

                Me.HistoricoLancamentoContabilVenda = dadosDaVenda.HistLanc_vrec

                Me.HistoricoLancamentoContabilParcela = dadosDaVenda.HistLancRec_vrec

                Me.HistoricoLancamentoContabilJurosCorrecao = dadosDaVenda.HistLancJurosCorrecao_vrec

                Me.ZerarCorrecaoNegativa = CType(dadosDaVenda.ZerarCorrecaoNegativa_vrec, Short)

                Me.CobrarJurosPorAtrasoMensal = CType(IIf(dadosDaVenda.JuroAtrasoMensal_vrec = False,
                                                          SimNao.Nao,
                                                          SimNao.Sim),
                                                      SimNao)

                Me.CorrecaoCrescente = CType(dadosDaVenda.CorrecaoCrescente_VRec, Short)

                Me.EnviarSpedPisCofins = CType(IIf(dadosDaVenda.SPEDPisCofins_vrec = False,
                                                   SimNao.Nao,
                                                   SimNao.Sim),
                                               SimNao)

                Me.TributadoPeloRet = CType(IIf(dadosDaVenda.RET_vrec = False,
                                                SimNao.Nao,
                                                SimNao.Sim),
                                            SimNao)

                ' When the RET number is present it is stored as text through CStr. When it is
                ' null, TributacaoRET is Nothing rather than an empty string.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NumRet_vrec) Then
                    Me.TributacaoRET = Nothing
                Else
                    Me.TributacaoRET = CStr(dadosDaVenda.NumRet_vrec)
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ContratoCEF_vrec) Then
                    Me.ContratoCaixaEconomicaFederal = String.Empty
                Else
                    Me.ContratoCaixaEconomicaFederal = dadosDaVenda.ContratoCEF_vrec
                End If

                ' An activity code that Atividade does not define falls back to
                ' AtividadeImobiliaria.
                If ConverterEnumeradorParaListaDeInteiros(GetType(Atividade)).Contains(dadosDaVenda.Atividade_vrec) Then
                    Me.Atividade = CType(dadosDaVenda.Atividade_vrec, Atividade)
                Else
                    Me.Atividade = Atividade.AtividadeImobiliaria
                End If

                Me.ValorProvisaoCurtoBaixa = dadosDaVenda.ValProvisaoCurtoBaixa_vrec

                Me.ValorProvisaoLongoBaixa = dadosDaVenda.ValProvisaoLongoBaixa_vrec

                Me.ValorProvisaoCurtoCessao = dadosDaVenda.ValProvisaoCurtoCessao_vrec

                Me.ValorProvisaoLongoCessao = dadosDaVenda.ValProvisaoLongoCessao_vrec

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoCurtoBaixa_vrec) Then
                    Me.CapProvisaoCurtoBaixa = String.Empty
                Else
                    Me.CapProvisaoCurtoBaixa = dadosDaVenda.CapProvisaoCurtoBaixa_vrec
                End If

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoLongoBaixa_vrec) Then
                    Me.CapProvisaoLongoBaixa = String.Empty
                Else
                    Me.CapProvisaoLongoBaixa = dadosDaVenda.CapProvisaoLongoBaixa_vrec
                End If

                Me.HistoricoLancamentoBaixaProvisao = dadosDaVenda.HistLancBaixaProvisao_vrec

                Me.CobrarCorrecaoMaisProrataMesRecebimento = CType(IIf(dadosDaVenda.CorrecaoAtrasoPerson_vrec = False,
                                                                       SimNao.Nao,
                                                                       SimNao.Sim),
                                                                   SimNao)

                ' The annual-interest column is numeric, so any nonzero value means Sim.
                Me.CobrarJurosAnual = CType(IIf(dadosDaVenda.JurosAnual_vrec = 0,
                                                SimNao.Nao,
                                                SimNao.Sim),
                                            SimNao)

                Me.PeriodoCobrancaDeJuros = dadosDaVenda.PeriodoMesJuros_vrec

                Me.ValorPrestacaoDeServicos = dadosDaVenda.ValPrestServico_vrec

                Me.AnteciparCorrecaoProximoPeriodo = CType(dadosDaVenda.AnteciparCorrecaoProxPer_vrec, Short)

                Me.UtilizarDescontoUltimaParcela = CType(IIf(dadosDaVenda.UtilizarDescUltimaParc_vrec = False,
                                                             SimNao.Nao,
                                                             SimNao.Sim),
                                                         SimNao)

                ' The dependent loads run only after all scalar fields are set. Each one is passed
                ' the row's own key values rather than the properties copied above.
                Me.AluguelShopping.Consultar(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)

                Me.CarregarItensDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)

                ' If the client column is null, codigoClienteVenda keeps its Integer default of 0,
                ' and that 0 is what CarregarClientesDaVenda receives.
                Dim codigoClienteVenda As Integer
                If Not dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.Cliente_VRec) Then
                    codigoClienteVenda = dadosDaVenda.Cliente_VRec
                End If

                Me.CarregarClientesDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec, codigoClienteVenda)

                ' This last step fills PlanosIndexadores, which PossuiPlanoIndexador reads.
                Me.CarregarPlanosIndexadoresDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)

            Catch ex As Exception
                ' A bare Throw rethrows the original exception with its stack trace intact.
                Throw

            End Try
        End Sub

#End Region

#Region "CalculoParcelas"

        ''' <summary>
        ''' Returns True when one or more index plans are loaded. An empty PlanosIndexadores gives
        ''' False.
        ''' </summary>
        Public Function PossuiPlanoIndexador() As Boolean
            Return Me.PlanosIndexadores.Count > 0
        End Function

#End Region

#Region "Métodos Sobrecarregados"

        ''' <summary>
        ''' Two sales are equal when Empresa, Obra and Numero all match, and the other fields are
        ''' ignored. The members of obj are read by late binding, so obj must expose Empresa, Obra
        ''' and Numero for the comparison to run.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Return _
                Me.Empresa = obj.Empresa AndAlso Me.Obra = obj.Obra AndAlso
                Me.Numero = obj.Numero
        End Function

#End Region

#Region "Classes aninhadas"

#End Region

    End Class
End Namespace
