' Validates a sale's client list and loads a sale record for parcel import into this Venda object.
' ConsultarDadosVendaImportacaoParcela looks the sale up by company, number and work, first among
' active sales and then among received sales. It passes the record it finds to
' CarregarDadosVendaImportacaoParcela. That method copies each column into the object's
' properties, turning null columns into defaults and unknown enum codes into fallback members. It
' then loads shopping rent, items, clients and plans using the key properties it has just set.
' ValideDadosListaDeClientes adds its messages to the shared _inconsistencias list and returns
' False when a client rule fails.
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Validacoes
Imports Talledex.UAU.Vendas.Utilitarios
Imports Helpers = Talledex.UAU.Vendas.Utilitarios

Namespace ObjetosDeNegocio.Venda

    Partial Public Class Venda
        Implements IDisposable


#Region "Validação dos dados da venda"

        ''' <summary>
        ''' Every rule is checked without stopping at the first failure, so one call can add several
        ''' messages to _inconsistencias. The result is True only when none of them failed.
        ''' tipoVenda only changes the wording of the percentage message: Venda or Revenda uses the
        ''' sale holders text, and any other type uses the rental tenants text.
        ''' </summary>
        Private Function ValideDadosListaDeClientes(ByVal tipoVenda As EnumeradoresVenda.TipoDeVenda) As Boolean

            ' Starts True and is only ever set to False, so any single failing rule makes the
            ' whole result False.
            Dim retorno As Boolean = True

            ' Used only for the percentage check on the holder clients.
            Dim validacoes As New ValidacoesDaVenda()

            Try

                ' A count of zero means no client is flagged to receive a payment slip.
                If QuantidadeClientesParaEmitirBoleto() <= 0 Then
                    retorno = False
                    _inconsistencias.Add("- É necessário informar pelo menos um cliente para emissão de boleto.")
                End If

                If QuantidadeClientesTitulares() <= 0 Then
                    retorno = False
                    _inconsistencias.Add("- Deve ser definido um cliente como titular da venda.")
                End If

                ' The two principal checks together require exactly one principal client: with 2
                ' principals only this message is added, and with 0 only the next one is.
                If QuantidadeClientesPrincipal() > 1 Then
                    retorno = False
                    _inconsistencias.Add("- Apenas um cliente deve ser definido como principal.")
                End If

                ' The message tells the user that the sale's client must also be in the client
                ' list before it can be marked as principal.
                If QuantidadeClientesPrincipal() < 1 Then
                    retorno = False
                    _inconsistencias.Add("- Deve ser definido um cliente titular da venda como principal. Para isso, o cliente da venda deve estar na lista de clientes da venda.")
                End If

                ' Only the clients returned by ClientesTitulares are checked, not the whole client
                ' list. For Venda and Revenda the message asks for a total of 100% across the
                ' holders.
                If Not validacoes.PercentualTotalClientesDaVendaEstaValido(ClientesTitulares()) Then
                    If (tipoVenda.Equals(EnumeradoresVenda.TipoDeVenda.Venda) OrElse tipoVenda.Equals(EnumeradoresVenda.TipoDeVenda.Revenda)) Then
                        retorno = False
                        _inconsistencias.Add("- A soma do percentual de todos os titulares da venda deve ser igual a 100%.")
                    Else
                        retorno = False
                        _inconsistencias.Add("- A soma do percentual de todos os locatários do contrato de aluguel deve ser igual a 100%.")
                    End If

                End If

                ' Returned inside the Try, so the Catch below only sees exceptions raised by the
                ' counting and validation calls.
                Return retorno

            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace. Nothing
                ' is logged or changed here.
                Throw

            End Try

        End Function

#End Region

#Region "Carregar Dados de adiantamento"

        ''' <summary>
        ''' Returns True when the sale is found in either repository and its data has been loaded
        ''' into this object. Returns False when neither has it. Note that LoadByPrimaryKey takes
        ''' the key as company, number, work, which is not the order of this method's parameters.
        ''' </summary>
        Public Function ConsultarDadosVendaImportacaoParcela(ByVal empresa As Short, ByVal obra As String, ByVal numero As Integer) As Boolean
            '----------------------------------------------------------------------------------------
            '   Função para retornar a Data Base, o residuo.
            '----------------------------------------------------------------------------------------

            Dim objVendas As New Repositorio.Vendas
            ' Both repositories are created up front, but the received sales one is only queried
            ' when the lookup in Vendas fails.
            Dim objVendasRecebida As New Repositorio.VendasRecebidas

            Try

                If objVendas.LoadByPrimaryKey(empresa, numero, obra) Then

                    CarregarDadosVendaImportacaoParcela(objVendas.GetInfoData)

                    Return True

                ElseIf objVendasRecebida.LoadByPrimaryKey(empresa, numero, obra) Then

                    CarregarDadosVendaImportacaoParcela(objVendasRecebida.GetInfoData)

                    Return True

                Else
                    ' Nothing was loaded, so the object's properties keep whatever values they had
                    ' before the call.
                    Return False
                End If

            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' Takes a VendasInfo from either repository. Empresa, Obra and Numero are assigned first
        ''' because the loaders at the end read Me.Empresa, Me.Obra and Me.Numero. Moving those
        ''' loaders earlier would query with stale key values.
        ''' </summary>
        Public Sub CarregarDadosVendaImportacaoParcela(dadosDaVenda As Repositorio.VendasInfo)

            ' Stays 0 when the sale's client column is null, and that value is passed on to the
            ' client loader.
            Dim contratoDenominador As Integer = 0

            Try

                Empresa = dadosDaVenda.Empresa_ven

                Obra = dadosDaVenda.Obra_Ven

                Numero = dadosDaVenda.Num_Ven

                ContratoDeMedicao = dadosDaVenda.Contrato_Ven


                ' Same pattern for every nullable column below: the typed property is read only
                ' when the column holds a value. Otherwise a default is assigned, 0 for this code.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.Vendedor_Ven) Then
                    CodigoVendedor = 0
                Else
                    CodigoVendedor = dadosDaVenda.Vendedor_Ven
                End If

                ' Interest and fine go through Converter1PercentualPara100, while Desconto is
                ' copied exactly as stored with no conversion.
                PercentualJurosAtraso = Funcoes.Converter1PercentualPara100(dadosDaVenda.Juros_Ven)
                Multa = Funcoes.Converter1PercentualPara100(dadosDaVenda.Multa_Ven)
                Desconto = dadosDaVenda.Desconto_Ven

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.User_Ven) Then
                    Usuario = String.Empty
                Else
                    Usuario = dadosDaVenda.User_Ven
                End If

                DataDaVenda = dadosDaVenda.Data_Ven

                ' ConverterEnumeradorParaListaDeInteiros yields the integer values of
                ' StatusDaVenda. A stored status that is not one of them is not copied, and Normal
                ' is assigned instead.
                If (Utilitarios.Funcoes.ConverterEnumeradorParaListaDeInteiros(GetType(EnumeradoresVenda.StatusDaVenda)).Contains(dadosDaVenda.Status_Ven)) Then

                    StatusVenda = dadosDaVenda.Status_Ven
                Else

                    StatusVenda = EnumeradoresVenda.StatusDaVenda.Normal
                End If

                Acrescimo = dadosDaVenda.Acrescimo_Ven

                ' Flag columns map 0 to Nao and any other value to Sim, so a stored 2 also becomes
                ' Sim. IIf evaluates both branches and returns Object, which is converted on
                ' assignment.
                ContinuarCobrandoJurosContratualAoAtrasarParcela = IIf(dadosDaVenda.JurContrato_ven = 0, EnumeradoresVenda.SimNao.Nao, EnumeradoresVenda.SimNao.Sim)

                '-- Execução do método para carregar os status da escritura
                CarregaListaDeStatusDaEscritura(dadosDaVenda.StatusEscritura_Ven)

                '-- Execução do método para carregar os status de Cobrança 
                CarregaListaDeStatusDeCobranca(dadosDaVenda.StatusCobranca_Ven)

                PossuiReajusteAnual = dadosDaVenda.ReajusteAnual_Ven

                GerarResiduo = dadosDaVenda.GerarResiduo_Ven

                CarenciaAtraso = dadosDaVenda.CarenciaAtraso_Ven

                QuantidadeMesesRetroagirCorrecao = dadosDaVenda.RetroagirIdx_Ven

                DataBaseResiduo = dadosDaVenda.DataBaseResiduo_Ven

                PossuiCorrecaoPorAtraso = dadosDaVenda.CorrecaoAtr_Ven

                PossuiCorrecaoProRata = dadosDaVenda.CorrecaoProRata_Ven

                ' A null date column sets the property to Nothing, and the date column is not read
                ' at all.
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

                CobrarTaxaDeBoleto = IIf(dadosDaVenda.CobrarTaxaBol_Ven = 0, EnumeradoresVenda.SimNao.Nao, EnumeradoresVenda.SimNao.Sim)

                DataDeCadastro = dadosDaVenda.DataCad_Ven

                ObraFiscal = dadosDaVenda.ObraFiscal_Ven

                ' Unknown sale type codes fall back to Venda, which is also the type that
                ' ValideDadosListaDeClientes words as a sale rather than a rental.
                If (Utilitarios.Funcoes.ConverterEnumeradorParaListaDeInteiros(GetType(EnumeradoresVenda.TipoDeVenda)).Contains(dadosDaVenda.TipoVenda_Ven)) Then

                    TipoDeVenda = dadosDaVenda.TipoVenda_Ven
                Else

                    TipoDeVenda = EnumeradoresVenda.TipoDeVenda.Venda
                End If

                DiaDoRepasse = dadosDaVenda.DiaRepasse_Ven

                ValorProvisaoCurto = dadosDaVenda.ValProvisaoCurto_Ven

                ValorProvisaoLongo = dadosDaVenda.ValProvisaoLongo_Ven

                ' Provision account fields use String.Empty for null, not Nothing, unlike the code
                ' fields above.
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

                CobrarJurosPosChave = IIf(dadosDaVenda.CobrarJurosRecPosChave_ven = 0, EnumeradoresVenda.SimNao.Nao, EnumeradoresVenda.SimNao.Sim)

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

                ' Guarantee type codes outside TipoDeFianca fall back to SemFianca.
                If (Utilitarios.Funcoes.ConverterEnumeradorParaListaDeInteiros(GetType(EnumeradoresVenda.TipoDeFianca)).Contains(dadosDaVenda.TipoFianca_ven)) Then

                    TipoDeFianca = dadosDaVenda.TipoFianca_ven
                Else

                    TipoDeFianca = EnumeradoresVenda.TipoDeFianca.SemFianca
                End If

                DadosDaFianca1 = dadosDaVenda.Txt1Fianca_ven

                DadosDaFianca2 = dadosDaVenda.Txt2Fianca_ven

                DadosDaFianca3 = dadosDaVenda.Txt3Fianca_ven

                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataFianca_ven) Then
                    DataDaFianca = Nothing
                Else
                    DataDaFianca = dadosDaVenda.DataFianca_ven
                End If

                ' Null monetary columns become 0 so the value can be used directly in arithmetic.
                If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ValFianca_ven) Then
                    ValorDaFianca = 0
                Else
                    ValorDaFianca = dadosDaVenda.ValFianca_ven
                End If

                ' An empty string is assigned both for a null column and when the accessor returns
                ' Nothing.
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

                ' Same 0 to Nao, non-zero to Sim mapping as the other flag columns.
                CobrarMultaFracionada = IIf(dadosDaVenda.MultaFracionada_ven = 0, EnumeradoresVenda.SimNao.Nao, EnumeradoresVenda.SimNao.Sim)

                AnteciparJurosLinear = dadosDaVenda.AntecipaJurosLinear_ven

                ValorDescontoImposto = dadosDaVenda.ValDescontoImposto_ven

                PeriodoDeReajuste = dadosDaVenda.PeriodoMesReajuste_ven

                HistoricoLancamentoContabilVenda = dadosDaVenda.HistLanc_ven

                HistoricoLancamentoContabilParcela = dadosDaVenda.HistLancRec_ven

                HistoricoLancamentoContabilJurosCorrecao = dadosDaVenda.HistLancJurosCorrecao_ven

                ZerarCorrecaoNegativa = dadosDaVenda.ZerarCorrecaoNegativa_ven

                CobrarJurosPorAtrasoMensal = IIf(dadosDaVenda.JuroAtrasoMensal_ven = 0, EnumeradoresVenda.SimNao.Nao, EnumeradoresVenda.SimNao.Sim)

                CorrecaoCrescente = dadosDaVenda.CorrecaoCrescente_ven

                EnviarSpedPisCofins = IIf(dadosDaVenda.SPEDPisCofins_ven = 0, EnumeradoresVenda.SimNao.Nao, EnumeradoresVenda.SimNao.Sim)

                TributadoPeloRet = IIf(dadosDaVenda.RET_ven = 0, EnumeradoresVenda.SimNao.Nao, EnumeradoresVenda.SimNao.Sim)

                ' A null RET code sets TributacaoRET to Nothing even though TributadoPeloRet was
                ' just set from a separate column.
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

                ' Activity codes outside the Atividade enum fall back to AtividadeImobiliaria.
                If (Utilitarios.Funcoes.ConverterEnumeradorParaListaDeInteiros(GetType(EnumeradoresVenda.Atividade)).Contains(dadosDaVenda.Atividade_ven)) Then

                    Atividade = dadosDaVenda.Atividade_ven
                Else

                    Atividade = EnumeradoresVenda.Atividade.AtividadeImobiliaria
                End If

                ValorProvisaoCurtoBaixa = dadosDaVenda.ValProvisaoCurtoBaixa_ven

                ValorProvisaoLongoBaixa = dadosDaVenda.ValProvisaoLongoBaixa_ven

                ValorProvisaoCurtoCessao = dadosDaVenda.ValProvisaoCurtoCessao_ven

                ValorProvisaoLongoCessao = dadosDaVenda.ValProvisaoLongoCessao_ven

                ' Write-off provision accounts follow the same null to String.Empty rule as the
                ' short and long provision accounts.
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

                CobrarCorrecaoMaisProrataMesRecebimento = IIf(dadosDaVenda.CorrecaoAtrasoPerson_ven = 0, EnumeradoresVenda.SimNao.Nao, EnumeradoresVenda.SimNao.Sim)

                CobrarJurosAnual = IIf(dadosDaVenda.JurosAnual_ven = 0, EnumeradoresVenda.SimNao.Nao, EnumeradoresVenda.SimNao.Sim)

                PeriodoCobrancaDeJuros = dadosDaVenda.PeriodoMesJuros_ven

                ValorPrestacaoDeServicos = dadosDaVenda.ValPrestServico_ven

                AnteciparCorrecaoProximoPeriodo = dadosDaVenda.AnteciparCorrecaoProxPer_ven

                ' This is the last scalar column copied. The calls after it load related data
                ' keyed on Empresa, Obra and Numero.
                UtilizarDescontoUltimaParcela = IIf(dadosDaVenda.UtilizarDescUltimaParc_ven = 0, EnumeradoresVenda.SimNao.Nao, EnumeradoresVenda.SimNao.Sim)

                '--- carrega aluguel de shopping
                AluguelShopping.Consultar(Me.Empresa, Me.Obra, Me.Numero)

                '-- Carrega os itens da venda
                CarregarItensDaVenda(Me.Empresa, Me.Obra, Me.Numero)

                '--- analisar se tem denominador comum
                If Not dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.Cliente_Ven) Then
                    ' Cliente_Ven is read only when it is not null and is passed to the client
                    ' loader as contratoDenominador. With a null column the loader receives 0.
                    contratoDenominador = dadosDaVenda.Cliente_Ven
                End If

                ' Clients are loaded after the sale items and before the plans and indexers. Each
                ' loader uses the same company, work and number key.
                CarregarClientesDaVenda(Me.Empresa, Me.Obra, Me.Numero, contratoDenominador)

                '-- Carrega os planos e indexadores da venda
                CarregarPlanosIndexadoresDaVenda(Me.Empresa, Me.Obra, Me.Numero)

            Catch ex As Exception
                '-- Lanca a excessao
                Throw

            End Try

        End Sub

#End Region


    End Class

End Namespace
