' Fills a Venda from one sale record row and then loads the sale's related collections from
' repository tables keyed by empresa, obra and sale number. Carregar first copies the scalar
' columns. It replaces null columns with 0, an empty string or Nothing, and replaces stored
' integers outside an enumeration with a default member. It then calls the private loaders in a
' fixed order. Most loaders set the Where values of a repository object, call Query.Load, walk its
' DefaultView until EOF, wrap each row in a domain object through that object's Carregar, and
' append it to a collection on this instance. Nothing here clears those collections before
' appending.
Imports System.Xml.Serialization
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports System.Web.Script.Serialization
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Utilitarios.Funcoes
Imports Talledex.UAU.Repositorio.Enumeradores
Imports Talledex.UAU.Injector

Namespace ObjetosDeNegocio.Venda
Partial Public Class Venda

    ''' <summary>
    ''' Expects a non-null row. Columns read without an IsColumnNull check, such as Empresa, Obra,
    ''' Data_VRec or the provision values, are assumed to hold values. The Try block only rethrows,
    ''' so any failure from a column read or a child loader reaches the caller unchanged.
    ''' </summary>
    Public Sub Carregar(ByVal dadosDaVenda As Talledex.UAU.Repositorio.VendasRecebidasInfo)
        Try

            Empresa = dadosDaVenda.Empresa_vrec
            Obra = dadosDaVenda.Obra_VRec
            Numero = dadosDaVenda.Num_VRec
            ContratoDeMedicao = dadosDaVenda.Contrato_VRec

            ' A null seller column becomes 0, so CodigoVendedor always ends up holding a number
            ' rather than failing on the null read.
            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.Vendedor_VRec) Then
                CodigoVendedor = 0
            Else
                CodigoVendedor = dadosDaVenda.Vendedor_VRec
            End If

            ' Interest and fine rates go through Converter1PercentualPara100 before assignment.
            ' Desconto and Acrescimo are copied exactly as stored, without that conversion.
            PercentualJurosAtraso = Converter1PercentualPara100(dadosDaVenda.Juros_VRec)
            Multa = Converter1PercentualPara100(dadosDaVenda.Multa_VRec)

            Desconto = dadosDaVenda.Desconto_VRec
            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.User_VRec) Then
                Usuario = String.Empty
            Else
                Usuario = dadosDaVenda.User_VRec
            End If

            DataDaVenda = dadosDaVenda.Data_VRec

            ' The stored status is kept only if it appears among the integers that
            ' ConverterEnumeradorParaListaDeInteiros returns for StatusDaVenda. Any other stored
            ' number falls back to Normal instead of becoming an undefined enum value.
            If ConverterEnumeradorParaListaDeInteiros(GetType(Enumeradores.EnumeradoresVenda.StatusDaVenda)).Contains(dadosDaVenda.Status_VRec) Then
                StatusVenda = dadosDaVenda.Status_VRec
            Else
                StatusVenda = Enumeradores.EnumeradoresVenda.StatusDaVenda.Normal
            End If

            Acrescimo = dadosDaVenda.Acrescimo_VRec
            ' The integer flag column maps to SimNao: 0 gives Nao, and any nonzero value, for
            ' example 1 or 5, gives Sim. The same rule is repeated for every IIf flag below.
            ContinuarCobrandoJurosContratualAoAtrasarParcela = IIf(dadosDaVenda.JurContrato_VRec = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim)
            ' The raw escritura and cobrança status columns are passed straight to their list
            ' builders, with no null check at this point.
            CarregaListaDeStatusDaEscritura(dadosDaVenda.StatusEscritura_VRec)
            CarregaListaDeStatusDeCobranca(dadosDaVenda.StatusCobranca_VRec)
            PossuiReajusteAnual = dadosDaVenda.ReajusteAnual_VRec
            GerarResiduo = dadosDaVenda.GerarResiduo_VRec
            CarenciaAtraso = dadosDaVenda.CarenciaAtraso_VRec
            QuantidadeMesesRetroagirCorrecao = dadosDaVenda.RetroagirIdx_VRec
            DataBaseResiduo = dadosDaVenda.DataBaseResiduo_Vrec
            PossuiCorrecaoPorAtraso = dadosDaVenda.CorrecaoAtr_VRec
            PossuiCorrecaoProRata = dadosDaVenda.CorrecaoProRata_VRec

            ' Optional dates use the same pattern as the other nullable columns: a null column
            ' yields Nothing, and only a present value is read.
            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataCessao_Vrec) Then
                DataCessaoDeDireito = Nothing
            Else
                DataCessaoDeDireito = dadosDaVenda.DataCessao_Vrec
            End If

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataCancel_Vrec) Then
                DataCancelamento = Nothing
            Else
                DataCancelamento = dadosDaVenda.DataCancel_Vrec
            End If

            ' Unlike CodigoFinalidade and CodigoServico below, which default to 0, a null
            ' divulgação code becomes Nothing.
            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CodDvg_Vrec) Then
                CodigoDeDivulgacao = Nothing
            Else
                CodigoDeDivulgacao = dadosDaVenda.CodDvg_Vrec
            End If

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NumFin_Vrec) Then
                CodigoFinalidade = 0
            Else
                CodigoFinalidade = dadosDaVenda.NumFin_Vrec
            End If

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NumCsf_vrec) Then
                CodigoServico = 0
            Else
                CodigoServico = dadosDaVenda.NumCsf_vrec
            End If

            CobrarTaxaDeBoleto = IIf(dadosDaVenda.CobrarTaxaBol_Vrec = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim)
            DataDeCadastro = dadosDaVenda.DataCad_Vrec
            ObraFiscal = dadosDaVenda.ObraFiscal_Vrec

            ' Sale type uses the same membership check as the status, falling back to Venda.
            ' CarregarParcelasDaVenda later receives the raw column value, not this checked
            ' property.
            If ConverterEnumeradorParaListaDeInteiros(GetType(Enumeradores.EnumeradoresVenda.TipoDeVenda)).Contains(dadosDaVenda.TipoVenda_VRec) Then
                TipoDeVenda = dadosDaVenda.TipoVenda_VRec
            Else
                TipoDeVenda = Enumeradores.EnumeradoresVenda.TipoDeVenda.Venda
            End If

            DiaDoRepasse = dadosDaVenda.DiaRepasse_VRec
            ValorProvisaoCurto = dadosDaVenda.ValProvisaoCurto_Vrec
            ValorProvisaoLongo = dadosDaVenda.ValProvisaoLongo_VRec

            ' Provision account fields default to an empty string when null, so they are never
            ' left as Nothing by this method.
            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoCurto_Vrec) Then
                CapProvisaoCurto = String.Empty
            Else
                CapProvisaoCurto = dadosDaVenda.CapProvisaoCurto_Vrec
            End If

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoLongo_Vrec) Then
                CapProvisaoLongo = String.Empty
            Else
                CapProvisaoLongo = dadosDaVenda.CapProvisaoLongo_Vrec
            End If

            DiasCarenciaCorrecaoPorAtraso = dadosDaVenda.CarenciaAtrasoCorrecao_Vrec
            AnteciparCorrecao = dadosDaVenda.AntecipaCorrecao_Vrec
            CobrarJurosPosChave = IIf(dadosDaVenda.CobrarJurosRecPosChave_Vrec = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim)

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataIniContrato_Vrec) Then
                DataInicioContrato = Nothing
            Else
                DataInicioContrato = dadosDaVenda.DataIniContrato_Vrec
            End If

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataFimContrato_Vrec) Then
                DataFimContrato = Nothing
            Else
                DataFimContrato = dadosDaVenda.DataFimContrato_Vrec
            End If

            ' A stored guarantee type that is not a TipoDeFianca member falls back to SemFianca.
            If ConverterEnumeradorParaListaDeInteiros(GetType(Enumeradores.EnumeradoresVenda.TipoDeFianca)).Contains(dadosDaVenda.TipoFianca_vrec) Then
                TipoDeFianca = dadosDaVenda.TipoFianca_vrec
            Else
                TipoDeFianca = Enumeradores.EnumeradoresVenda.TipoDeFianca.SemFianca
            End If

            ' The three guarantee text columns are copied without a null check.
            DadosDaFianca1 = dadosDaVenda.Txt1Fianca_vrec
            DadosDaFianca2 = dadosDaVenda.Txt2Fianca_vrec
            DadosDaFianca3 = dadosDaVenda.Txt3Fianca_vrec

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataFianca_vrec) Then
                DataDaFianca = Nothing
            Else
                DataDaFianca = dadosDaVenda.DataFianca_vrec
            End If

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ValFianca_vrec) Then
                ValorDaFianca = 0
            Else
                ValorDaFianca = dadosDaVenda.ValFianca_vrec
            End If

            ' Only the insurance name is also tested for Nothing after the null-column check.
            ' Either condition yields an empty string.
            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NomeSegIncendio_vrec) OrElse dadosDaVenda.NomeSegIncendio_vrec Is Nothing Then
                NomeSeguroIncendio = String.Empty
            Else
                NomeSeguroIncendio = dadosDaVenda.NomeSegIncendio_vrec
            End If

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ApoliceSegIncendio_vrec) Then
                ApoliceSeguroIncendio = String.Empty
            Else
                ApoliceSeguroIncendio = dadosDaVenda.ApoliceSegIncendio_vrec
            End If

            ' A missing fire insurance value becomes 0, and a missing due date below becomes
            ' Nothing.
            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ValSegIncendio_vrec) Then
                ValorSeguroIncendio = 0
            Else
                ValorSeguroIncendio = dadosDaVenda.ValSegIncendio_vrec
            End If

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.DataVencSegIncendio_vrec) Then
                DataVencimentoSeguroIncendio = Nothing
            Else
                DataVencimentoSeguroIncendio = dadosDaVenda.DataVencSegIncendio_vrec
            End If

            CobrarMultaFracionada = IIf(dadosDaVenda.MultaFracionada_Vrec = 0,
                                        Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim)

            AnteciparJurosLinear = dadosDaVenda.AntecipaJurosLinear_vrec
            ValorDescontoImposto = dadosDaVenda.ValDescontoImposto_vrec
            PeriodoDeReajuste = dadosDaVenda.PeriodoMesReajuste_vrec
            HistoricoLancamentoContabilVenda = dadosDaVenda.HistLanc_vrec
            HistoricoLancamentoContabilParcela = dadosDaVenda.HistLancRec_vrec
            HistoricoLancamentoContabilJurosCorrecao = dadosDaVenda.HistLancJurosCorrecao_vrec
            ZerarCorrecaoNegativa = dadosDaVenda.ZerarCorrecaoNegativa_vrec
            CobrarJurosPorAtrasoMensal = IIf(dadosDaVenda.JuroAtrasoMensal_vrec = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim)

            CorrecaoCrescente = dadosDaVenda.CorrecaoCrescente_VRec

            ' SPED and RET flags follow the 0 to Nao, otherwise Sim mapping.
            EnviarSpedPisCofins = IIf(dadosDaVenda.SPEDPisCofins_vrec = 0,
                                      Enumeradores.EnumeradoresVenda.SimNao.Nao,
                                      Enumeradores.EnumeradoresVenda.SimNao.Sim)

            TributadoPeloRet = IIf(dadosDaVenda.RET_vrec = 0,
                                   Enumeradores.EnumeradoresVenda.SimNao.Nao,
                                   Enumeradores.EnumeradoresVenda.SimNao.Sim)

            ' The RET tax code is left as Nothing when its column is null, even though
            ' TributadoPeloRet above is always set from its own column.
            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.NumRet_vrec) Then
                TributacaoRET = Nothing
            Else
                TributacaoRET = dadosDaVenda.NumRet_vrec
            End If

            ' A null CEF contract column becomes an empty string.
            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.ContratoCEF_vrec) Then
                ContratoCaixaEconomicaFederal = String.Empty
            Else
                ContratoCaixaEconomicaFederal = dadosDaVenda.ContratoCEF_vrec
            End If

            ' An activity number outside the Atividade enumeration defaults to
            ' AtividadeImobiliaria.
            If ConverterEnumeradorParaListaDeInteiros(GetType(Enumeradores.EnumeradoresVenda.Atividade)).Contains(dadosDaVenda.Atividade_vrec) Then
                Atividade = dadosDaVenda.Atividade_vrec
            Else
                Atividade = Enumeradores.EnumeradoresVenda.Atividade.AtividadeImobiliaria
            End If

            ValorProvisaoCurtoBaixa = dadosDaVenda.ValProvisaoCurtoBaixa_vrec
            ValorProvisaoLongoBaixa = dadosDaVenda.ValProvisaoLongoBaixa_vrec
            ValorProvisaoCurtoCessao = dadosDaVenda.ValProvisaoCurtoCessao_vrec
            ValorProvisaoLongoCessao = dadosDaVenda.ValProvisaoLongoCessao_vrec

            ' Same null-to-empty rule as the earlier provision accounts, applied here to the
            ' write-off (baixa) accounts.
            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoCurtoBaixa_vrec) Then
                CapProvisaoCurtoBaixa = String.Empty
            Else
                CapProvisaoCurtoBaixa = dadosDaVenda.CapProvisaoCurtoBaixa_vrec
            End If

            If dadosDaVenda.IsColumnNull(dadosDaVenda.ColumnNames.CapProvisaoLongoBaixa_vrec) Then
                CapProvisaoLongoBaixa = String.Empty
            Else
                CapProvisaoLongoBaixa = dadosDaVenda.CapProvisaoLongoBaixa_vrec
            End If

            HistoricoLancamentoBaixaProvisao = dadosDaVenda.HistLancBaixaProvisao_vrec
            CobrarCorrecaoMaisProrataMesRecebimento = IIf(dadosDaVenda.CorrecaoAtrasoPerson_vrec = 0,
                                        Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim)

            CobrarJurosAnual = IIf(dadosDaVenda.JurosAnual_vrec = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim)
            PeriodoCobrancaDeJuros = dadosDaVenda.PeriodoMesJuros_vrec
            ValorPrestacaoDeServicos = dadosDaVenda.ValPrestServico_vrec
            AnteciparCorrecaoProximoPeriodo = dadosDaVenda.AnteciparCorrecaoProxPer_vrec
            UtilizarDescontoUltimaParcela = IIf(dadosDaVenda.UtilizarDescUltimaParc_vrec = 0, Enumeradores.EnumeradoresVenda.SimNao.Nao, Enumeradores.EnumeradoresVenda.SimNao.Sim)
            ' From here on, related data is loaded in sequence, using the key columns of the row
            ' rather than the properties just assigned. The first failing loader stops the rest,
            ' leaving the instance partly filled. AluguelShopping and VendaVinculada must already
            ' be instantiated for these calls.
            AluguelShopping.Consultar(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)
            VendaVinculada.Consultar(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)
            CarregarItensDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)
            CarregarSegurosDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)

            ' The row's main client code goes to the client loader so it can mark which loaded
            ' client is principal.
            CarregarClientesDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec, dadosDaVenda.Cliente_VRec)
            CarregarComissoesDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)
            CarregarFiancasDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)
            CarregarPlanosIndexadoresDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)
            ' Installments are loaded after the indexing plans and receive the unchecked sale-type
            ' column.
            CarregarParcelasDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec, dadosDaVenda.TipoVenda_VRec)
            CarregarComentariosDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)
            CarregarImpostoDaVenda(dadosDaVenda.Empresa_vrec, dadosDaVenda.Obra_VRec, dadosDaVenda.Num_VRec)

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace, unlike Throw ex.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends one PlanoIndexadorDaVenda per matching plan row. An empty result leaves
    ''' PlanosIndexadores unchanged, because the EOF test is true before the first pass.
    ''' </summary>
    Private Sub CarregarPlanosIndexadoresDaVenda(ByVal empresa As Int16, ByVal obra As String, ByVal numero As Integer)
        Dim planosDoRepositorio As New PlanoIndexador()
        planosDoRepositorio.Where.Empresa_pidx.Value = empresa
        planosDoRepositorio.Where.ObraVen_pidx.Value = obra
        planosDoRepositorio.Where.NumVen_pidx.Value = numero
        ' Query.Load runs the query built from the three Where values. The loop below then reads
        ' the loaded rows one at a time through GetInfoData.
        planosDoRepositorio.Query.Load()

        While Not planosDoRepositorio.DefaultView.EOF
            Dim planoDaVenda As New PlanoIndexadorDaVenda()
            planoDaVenda.Carregar(planosDoRepositorio.GetInfoData())
            PlanosIndexadores.Add(planoDaVenda)
            planosDoRepositorio.MoveNext()
        End While
    End Sub

    ''' <summary>
    ''' Reads clients from VendaClientes first. Only when that query returns zero rows does it read
    ''' VendaRecClientes. Rows from both tables are never mixed.
    ''' </summary>
    Private Sub CarregarClientesDaVenda(ByVal empresa As Int16, ByVal obra As String, ByVal numero As Integer, ByVal codigoClientePrincipal As Integer)
        Dim clientesDaVenda As New VendaClientes()
        clientesDaVenda.Where.Empresa_cven.Value = empresa
        clientesDaVenda.Where.Obra_CVen.Value = obra
        clientesDaVenda.Where.Num_CVen.Value = numero
        clientesDaVenda.Query.Load()

        If clientesDaVenda.RowCount > 0 Then
            While Not clientesDaVenda.DefaultView.EOF
                Dim cliente As New ClienteDaVenda()
                cliente.Carregar(clientesDaVenda.GetInfoData())

                ' Only a client whose code equals the main client code gets Principal = 1. With
                ' clients 10 and 25 and principal 25, only 25 is flagged. If no code matches, no
                ' client is flagged.
                If cliente.CodigoCliente.Equals(codigoClientePrincipal) Then cliente.Principal = 1
                Clientes.Add(cliente)
                clientesDaVenda.MoveNext()
            End While
        Else
            ' Fallback source used only when VendaClientes had no rows for this sale. If this
            ' table is also empty, Clientes gets nothing added.
            Dim clientesDaVendaRecebida As New Talledex.UAU.Repositorio.VendaRecClientes
            clientesDaVendaRecebida.Where.Empresa_vrc.Value = empresa
            clientesDaVendaRecebida.Where.Obra_Vrc.Value = obra
            clientesDaVendaRecebida.Where.Num_Vrc.Value = numero
            clientesDaVendaRecebida.Query.Load()
            If clientesDaVendaRecebida.RowCount > 0 Then
                While Not clientesDaVendaRecebida.DefaultView.EOF
                    Dim cliente As New ClienteDaVenda()
                    cliente.Carregar(clientesDaVendaRecebida.GetInfoData())

                    If cliente.CodigoCliente.Equals(codigoClientePrincipal) Then cliente.Principal = 1
                    Clientes.Add(cliente)
                    clientesDaVendaRecebida.MoveNext()
                End While
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delegates the item query to ItemDaVenda.RetornarListaItensVenda and appends the returned
    ''' list to Itens.
    ''' </summary>
    Private Sub CarregarItensDaVenda(ByVal empresa As Int16, ByVal obra As String, ByVal numeroDaVenda As Integer)

        Try
            Dim item As New ItemDaVenda()
            Itens.AddRange(item.RetornarListaItensVenda(empresa, obra, numeroDaVenda))
        Catch ex As Exception
            ' Rethrows unchanged, so an item loading failure aborts Carregar before seguros,
            ' clientes and later loaders run.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Has no RowCount guard. An empty result simply skips the loop, because EOF is already true.
    ''' </summary>
    Private Sub CarregarSegurosDaVenda(ByVal empresa As Int16, ByVal obra As String, ByVal numero As Integer)
        Dim vendasSeguros As New VendasSeguro()
        vendasSeguros.Where.Empresa_vseg.Value = empresa
        vendasSeguros.Where.Obra_vseg.Value = obra
        vendasSeguros.Where.NumVend_vseg.Value = numero
        vendasSeguros.Query.Load()
        While Not vendasSeguros.DefaultView.EOF
            Dim seguroDaVenda As New Seguro()
            seguroDaVenda.Carregar(vendasSeguros.GetInfoData())
            Seguros.Add(seguroDaVenda)
            vendasSeguros.MoveNext()
        End While
    End Sub

    ''' <summary>
    ''' Loads commission control rows for the sale into Comissoes, one ControleDeComissaoDaVenda per
    ''' row.
    ''' </summary>
    Private Sub CarregarComissoesDaVenda(ByVal empresa As Int16, ByVal obra As String, ByVal numero As Integer)
        Dim controleDeComissao As New Talledex.UAU.Repositorio.ControleComissao()
        controleDeComissao.Where.Empresa_ctrc.Value = empresa
        controleDeComissao.Where.Obra_ctrc.Value = obra
        controleDeComissao.Where.NumVend_ctrc.Value = numero
        controleDeComissao.Query.Load()

        If controleDeComissao.RowCount > 0 Then
            While Not controleDeComissao.DefaultView.EOF
                Dim comissao As New ControleDeComissaoDaVenda()
                comissao.Carregar(controleDeComissao.GetInfoData())
                Comissoes.Add(comissao)
                ' This loop advances through DefaultView.MoveNext, while the plan, client and
                ' insurance loaders call MoveNext on the repository object itself.
                controleDeComissao.DefaultView.MoveNext()
            End While
        End If
    End Sub


    ''' <summary>
    ''' Loads guarantee rows for the sale into Fiancas, one FiancasDaVenda per row. When no rows
    ''' match, the RowCount guard skips the loop and Fiancas is unchanged.
    ''' </summary>
    Private Sub CarregarFiancasDaVenda(ByVal empresa As Int16, ByVal obra As String, ByVal numero As Integer)
        Dim vendasFiancas As New Talledex.UAU.Repositorio.VendasFiancas()
        vendasFiancas.Where.Empresa_vf.Value = empresa
        vendasFiancas.Where.Obra_vf.Value = obra
        vendasFiancas.Where.NumVen_vf.Value = numero
        vendasFiancas.Query.Load()

        If vendasFiancas.RowCount > 0 Then
            While Not vendasFiancas.DefaultView.EOF
                Dim controleDeFianca As New FiancasDaVenda()
                controleDeFianca.Carregar(vendasFiancas.GetInfoData())
                Fiancas.Add(controleDeFianca)
                vendasFiancas.DefaultView.MoveNext()
            End While
        End If
    End Sub

End Class
End Namespace
