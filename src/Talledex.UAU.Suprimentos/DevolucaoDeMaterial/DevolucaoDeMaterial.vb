' Holds the state of one material return against an inbound invoice. It loads the invoice's
' purchase rows per process, validates the return, and spreads each requested quantity between the
' amounts each process still has to pay and those already paid. It then writes the return records
' and adjusts the affected processes. Because each method depends on state another one sets,
' callers go in this order: CarregarProcessosVinculadosNF, AtualizarQtdeDevolverItem,
' CalcularTotaisDevolucaoMaterial, AddListaTipoAcaoDevolucao, then EfetivarDevolucao. The
' apportioning methods share mutable budgets, targets, quantity counters and a last-record flag,
' so they only work inside the calculation loop and in its order. Money is rounded to cents by
' Round2 and quantities to the configured system decimals by Round.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Suprimentos.Enumeradores
Imports System.Runtime.InteropServices

Namespace DevolucaoDeMaterial
    ''' <summary>
    ''' Devolucao
    ''' </summary>
    ''' <remarks>
    ''' Data: 02/07/2013
    ''' </remarks>
    <ComClass()> _
    Public Class DevolucaoDeMaterial

        ''' <summary>
        ''' Tolerance used throughout: a remaining budget at or below it counts as used up, and
        ''' EfetivarDevolucao rejects a discount that leaves a process's net to-pay minus abatement
        ''' at or below it.
        ''' </summary>
        Const VALOR_FINAL As Double = 0.02

        ''' <summary>
        ''' Set in the quantity loop of CalcularTotaisDevolucaoMaterial, and true only for the last
        ''' row of the last item code. Without a supplier split, UltimoRegistroPago returns it,
        ''' which is where the final rounding differences are settled.
        ''' </summary>
        Private _ultimoRegistro As Boolean
        ''' <summary>
        ''' Guards the single automatic rerun in
        ''' CalcularTotaisDevolucaoMaterialDoPagoConformeSaldoQtdeNaoApropriada. It is reset only
        ''' when CalcularTotaisDevolucaoMaterial starts with both targets at zero.
        ''' </summary>
        Private _recalculoRealizado As Boolean
        ''' <summary>
        ''' Price decimal places, read from configuration when the row list is built and zero before
        ''' that. Parcel values in AjustarValoresProcessoAPagar are also rounded with it.
        ''' </summary>
        Private _casaDecValor As Integer
        ''' <summary>
        ''' System quantity decimals, read in the constructors. Round uses it, so both quantity
        ''' counters below are kept at this precision.
        ''' </summary>
        Private _casaDecQtdeSistema As Integer
        Private _qtdeDevolucaoPorItem As Double
        ''' <summary>
        ''' Quantity of the current item code still to be spread over process rows during
        ''' CalcularTotaisDevolucaoMaterial. Negative values are clamped to zero and values are
        ''' rounded to the system decimals, so a leftover of -0.0001 becomes 0 and ends the row
        ''' loop.
        ''' </summary>
        Public Property QtdeDevolucaoPorItem() As Double
            Get
                Return _qtdeDevolucaoPorItem
            End Get
            Set(value As Double)
                If value < 0 Then
                    value = 0
                End If
                _qtdeDevolucaoPorItem = Round(value)
            End Set
        End Property
        Private _qtdeDevolucaoItemPorProcesso As Double
        ''' <summary>
        ''' Quantity offered to the current process row. The to-pay and paid steps read it, subtract
        ''' what they placed and return the rest. It gets the same clamping and rounding as
        ''' QtdeDevolucaoPorItem.
        ''' </summary>
        Public Property QtdeDevolucaoItemPorProcesso() As Double
            Get
                Return _qtdeDevolucaoItemPorProcesso
            End Get
            Set(value As Double)
                If value < 0 Then
                    value = 0
                End If
                _qtdeDevolucaoItemPorProcesso = Round(value)
            End Set
        End Property
        ''' <summary>
        ''' Targets as last assigned through the public setters. The working fields below are
        ''' consumed as budgets during apportioning while these keep the target, and
        ''' CalcularTotaisDevolucaoMaterial assigns them back at the end to refill the budgets.
        ''' </summary>
        Private _valorTotalParaAbaterAPagarOriginal As Double
        Private _valorTotalParaAbaterPagoOriginal As Double
        Private _valorDevolvidoPeloFornecedorOriginal As Double
        Private _valorEmCreditoComFornecedorOriginal As Double

        Private _valorTotalParaAbaterAPagar As Double
        ''' <summary>
        ''' Remaining budget of value to take from the to-pay side. The setter clamps negatives to
        ''' zero and also overwrites the original target. RetornarValorParaAbaterTotalAPagarDoItem
        ''' lowers only the backing field, so reading this during apportioning gives what is left,
        ''' in cents.
        ''' </summary>
        Public Property ValorTotalParaAbaterAPagar() As Double
            Get
                Return Round2(_valorTotalParaAbaterAPagar)
            End Get
            Set(value As Double)
                If value < 0 Then
                    value = 0
                End If
                _valorTotalParaAbaterAPagar = value
                _valorTotalParaAbaterAPagarOriginal = value
            End Set
        End Property
        Private _valorTotalParaAbaterPago As Double
        ''' <summary>
        ''' Paid-side counterpart of the budget above. Unlike it, the setter does not clamp negative
        ''' values.
        ''' </summary>
        Public Property ValorTotalParaAbaterPago() As Double
            Get
                Return Round2(_valorTotalParaAbaterPago)
            End Get
            Set(value As Double)
                _valorTotalParaAbaterPago = value
                _valorTotalParaAbaterPagoOriginal = value
            End Set
        End Property
        Private _valorDevolvidoPeloFornecedor As Double
        ''' <summary>
        ''' Part of the paid value the supplier gives back. When this or the credit value is
        ''' non-zero, each row's paid quantity is split between the two in proportion to the paid
        ''' target.
        ''' </summary>
        Public Property ValorDevolvidoPeloFornecedor() As Double
            Get
                Return _valorDevolvidoPeloFornecedor
            End Get
            Set(value As Double)
                _valorDevolvidoPeloFornecedor = value
            End Set
        End Property
        Private _valorEmCreditoComFornecedor As Double
        Public Property ValorEmCreditoComFornecedor() As Double
            Get
                Return _valorEmCreditoComFornecedor
            End Get
            Set(value As Double)
                _valorEmCreditoComFornecedor = value
            End Set
        End Property
        Private _capCreditoComFornecedor As String
        ''' <summary>
        ''' Passed to GerarCreditoComFornecedor and stored as Cap_edm on the supplier credit
        ''' statement row.
        ''' </summary>
        Public Property CapCreditoComFornecedor() As String
            Get
                Return _capCreditoComFornecedor
            End Get
            Set(value As String)
                _capCreditoComFornecedor = value
            End Set
        End Property

        Private _histLancAPagar As String
        ''' <summary>
        ''' Copied into the credit statement row as HistLanc_edm; HistLancPago goes into
        ''' HistLancPago_edm.
        ''' </summary>
        Public Property HistLancAPagar() As String
            Get
                Return _histLancAPagar
            End Get
            Set(value As String)
                _histLancAPagar = value
            End Set
        End Property

        Private _histLancPago As String
        Public Property HistLancPago() As String
            Get
                Return _histLancPago
            End Get
            Set(value As String)
                _histLancPago = value
            End Set
        End Property

        ''' <summary>
        ''' Unrounded sum of every row's to-pay abatement across all processes.
        ''' </summary>
        Public ReadOnly Property GetValorAbaterTotalAPagar() As Double
            Get
                Return listaItensDevolucao.Sum(Function(x) x.ValorAbaterTotalAPagar)
            End Get
        End Property

        ''' <summary>
        ''' To-pay side rebuilt from quantities: each row's to-pay quantity times its price, plus
        ''' its to-pay difference. The result is compared with the requested total to find rounding
        ''' gaps.
        ''' </summary>
        Public ReadOnly Property GetValorAbaterTotalAPagarPelaQuantidade() As Double
            Get
                Return listaItensDevolucao.Sum(Function(x) x.QtdeDevolverPorItemAPagar * x.Preco + x.ValDiferencaAPagar)
            End Get
        End Property

        Public ReadOnly Property GetValorAbaterTotalPago() As Double
            Get
                Return listaItensDevolucao.Sum(Function(x) x.ValorAbaterTotalPago)
            End Get
        End Property

        ''' <summary>
        ''' Paid side rebuilt from quantities. Only one family of differences counts at a time: with
        ''' a supplier split they come from the supplier-return and credit differences, otherwise
        ''' from ValDiferencaPago.
        ''' </summary>
        Public ReadOnly Property GetValorAbaterTotalPagoPelaQuantidade() As Double
            Get
                Dim valor As Double
                If _valorDevolvidoPeloFornecedor <> 0 Or _valorEmCreditoComFornecedor <> 0 Then
                    valor = listaItensDevolucao.Sum(Function(x) x.QtdeDevolverPorItemPago * x.Preco + (x.ValDiferencaValorDevolvidoFornecedor + x.ValDiferencaEmCreditoComFornecedor))
                Else
                    valor = listaItensDevolucao.Sum(Function(x) x.QtdeDevolverPorItemPago * x.Preco + x.ValDiferencaPago)
                End If
                Return valor
            End Get
        End Property

        Public ReadOnly Property GetTotalDevolvidoPeloFornecedor() As Double
            Get
                ' Value returned by the supplier, rebuilt per row from its supplier-return
                ' quantity and difference. ApropriarDistribuicaoDoPago compares it with the typed
                ' supplier value.
                Return listaItensDevolucao.Sum(Function(x) x.QtdeDevolvidoPeloFornecedor * x.Preco + x.ValDiferencaValorDevolvidoFornecedor)
            End Get
        End Property

        Public ReadOnly Property GetTotalEmCreditoComFornecedor() As Double
            Get
                Return listaItensDevolucao.Sum(Function(x) x.QtdeCreditoComFornecedor * x.Preco + x.ValDiferencaEmCreditoComFornecedor)
            End Get
        End Property

        ''' <summary>
        ''' Per-process variant that EfetivarDevolucao uses to value the supplier credit of a single
        ''' process.
        ''' </summary>
        Public ReadOnly Property GetTotalEmCreditoComFornecedor(processo As Integer) As Double
            Get
                Return listaItensDevolucao.FindAll(Function(y) y.NumeroProcesso = processo).Sum(Function(x) x.QtdeCreditoComFornecedor * x.Preco + x.ValDiferencaEmCreditoComFornecedor)
            End Get
        End Property

        ''' <summary>
        ''' Cent-rounded total of the rows' to-pay amounts. The per-code overload below is not
        ''' rounded, so its callers apply Round2 themselves.
        ''' </summary>
        Public ReadOnly Property GetTotalAPagar() As Double
            Get
                Return Round2(listaItensDevolucao.Sum(Function(x) x.TotalAPagar))
            End Get
        End Property

        Public ReadOnly Property GetTotalAPagar(codigoItem As String) As Double
            Get
                Return listaItensDevolucao.Where(Function(y) y.CodigoItem = codigoItem).Sum(Function(x) x.TotalAPagar)
            End Get
        End Property

        Public ReadOnly Property GetTotalPago() As Double
            Get
                Return Round2(listaItensDevolucao.Sum(Function(x) x.TotalPago))
            End Get
        End Property

        Public ReadOnly Property GetTotalPago(codigoItem As String) As Double
            Get
                Return listaItensDevolucao.Where(Function(y) y.CodigoItem = codigoItem).Sum(Function(x) x.TotalPago)
            End Get
        End Property

        ''' <summary>
        ''' Public field that the parameterless ValidarDevolucaoInicial fills with the overall
        ''' outcome. Several methods declare a local with the same name, which hides it inside them.
        ''' </summary>
        Public _resultado As ResultadoExecucao
        Dim Validador As New ValidacaoDevolucaoMaterial
        Dim gerDevolucao As New GerDevolucaoMaterial
        Dim gerProcPagamento As New Talledex.UAU.Comp.GerProcessoPagamento
        ''' <summary>
        ''' Created fresh for each process in EfetivarDevolucao. The changed items and parcels are
        ''' recorded on it before AjustarValoresProcessoAPagar saves it.
        ''' </summary>
        Dim _ajusteProcesso As AjusteProcesso

        ''' <summary>
        ''' Rows grouped per process by MontarListaItensAgrupadosPorProcesso. Each group also
        ''' carries the actions the return will run for that process.
        ''' </summary>
        Private _itensAgrupadosPorProcesso As New List(Of ProcessoAfetado)
        ''' <summary>
        ''' Filled from the invoice query by PreenherListaItensDevolucao. Every total and
        ''' apportioning step reads these rows and rewrites their quantity and difference fields.
        ''' </summary>
        Private listaItensDevolucao As New List(Of ItemDevolucao) 'La no banco ele ja foi agrupado.
        ''' <summary>
        ''' Parcels of each affected process as first read. CalcularValorLiquidoProcessoVincNF
        ''' appends to this list and never clears it.
        ''' </summary>
        Private _listaParcelasProcessoOriginal As New List(Of Parc_ProcInfo)
        ''' <summary>
        ''' Working parcel list. PreencherParcelasProcesso replaces it, and EfetivarDevolucao
        ''' replaces it again per process with that process's parcels to pay.
        ''' </summary>
        Private listaParcelasProcesso As New List(Of Parc_ProcInfo)
        ''' <summary>
        ''' One entry per written header (process, action, number). EfetivarDevolucao clears it at
        ''' the start and GetNumeroDevolucao reads it.
        ''' </summary>
        Private _listaNumerosDevolucao As New List(Of NumeroDevolucao)
        ''' <summary>
        ''' Buffer of item rows for the header being written; it is cleared before each action.
        ''' </summary>
        Private listaItensDevolucaoMaterial As New List(Of ItensDevolucaoMaterialInfo)
        ''' <summary>
        ''' NumEdm_acd values found on the processes' discount rows by
        ''' VerificarSeProcessoUtilizouCreditoDeDevolucao.
        ''' </summary>
        Private _IDsCreditoDevolucaoUtilizados As New List(Of Integer)

        Private _empresa As Int16
        Private _obra As String
        Private _numProcesso As Integer
        Private _tipoProcesso As Integer
        Private _usuario As String
        Private _moeda As String
        Private _numParcela As Integer
        Private _numeroNf As Integer
        Private _numeroNFSaida As Integer
        Private _observacao As String
        Private _tipoAcaoDevolucao As AcaoDevolucao
        Private _infoEntSaiEmpAplic As New EntSaiEmpAplicInfo

#Region "Construtores"
        ''' <summary>
        '''  Inicia a Classe Devoluação com os valores para as Properties Abaixo
        ''' </summary>
        ''' <remarks>
        ''' Data: 26/06/2013
        ''' </remarks>

        Public Sub New()
            ' Takes the quantity decimals from the first row of the configuration result; an empty
            ' result throws here.
            Using ger As New GerConfiguracoesUAU
                'Casa decimais
                _casaDecQtdeSistema = ger.ConsultarConfigGeraisPorChave("ConfGeral", "WQtdeCasasDec").GetDataSet.Tables(0).Rows(0)("Valor_cfg")
            End Using
        End Sub

        ''' <summary>
        ''' Stores the identifiers used by the validations and writes, then reads the quantity
        ''' decimals as the parameterless constructor does. The user name is stored as given, not
        ''' upper-cased as the usuario setter would.
        ''' </summary>
        Public Sub New(ByVal empresa As Int16, ByVal obra As String, ByVal numProcesso As Integer, ByVal tipoProcesso As Integer, ByVal usuario As String, ByVal numeroNF As Integer)
            Try
                _empresa = empresa
                _obra = obra
                _numProcesso = numProcesso
                _tipoProcesso = tipoProcesso
                _usuario = usuario
                _numeroNf = numeroNF

                'Casa decimais
                Using ger As New GerConfiguracoesUAU
                    _casaDecQtdeSistema = ger.ConsultarConfigGeraisPorChave("ConfGeral", "WQtdeCasasDec").GetDataSet.Tables(0).Rows(0)("Valor_cfg")
                End Using

            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region


        ''' <summary>
        ''' Exposes only the Sucesso flag of ValidarPossibilidadeAplicarMaterial. It is true only
        ''' when a stock-controlled process exists, every such process passed the delivery check,
        ''' and some process has a discount, supplier-return or credit action.
        ''' </summary>
        ReadOnly Property AplicarMaterial() As Boolean
            Get
                Return ValidarPossibilidadeAplicarMaterial.Sucesso
            End Get
        End Property

        Public Sub LimparListaAcaoTipoDevolucao()
            ' Empties every process's action list so AddListaTipoAcaoDevolucao can rebuild the
            ' choices from scratch.
            _itensAgrupadosPorProcesso.ForEach(Sub(x) x.ListaAcaoTipoDevolucao.Clear())
        End Sub

        ''' <summary>
        ''' Adds the action only to processes with at least one row whose abatement on the matching
        ''' side is non-zero, so the totals must be calculated first. Other action values, such as
        ''' supplier return or credit, match no case and add nothing. Calling twice with the same
        ''' action adds it twice, and EfetivarDevolucao would then run it twice.
        ''' </summary>
        Public Sub AddListaTipoAcaoDevolucao(ByVal tipoAcaoDevolucao As AcaoDevolucao)
            Try

                Select Case tipoAcaoDevolucao
                    Case AcaoDevolucao.ReduzirProcessoAPagar, AcaoDevolucao.LancarComoDescontoAPagar
                        For Each processo In _itensAgrupadosPorProcesso
                            If processo.Itens.FindAll(Function(x) x.ValorAbaterTotalAPagar <> 0).Count <> 0 Then
                                processo.ListaAcaoTipoDevolucao.Add(tipoAcaoDevolucao)
                            End If
                        Next
                    Case AcaoDevolucao.ReduzirProcessoPago, AcaoDevolucao.LancarComoDescontoPago
                        For Each processo In _itensAgrupadosPorProcesso
                            If processo.Itens.FindAll(Function(x) x.ValorAbaterTotalPago <> 0).Count <> 0 Then
                                processo.ListaAcaoTipoDevolucao.Add(tipoAcaoDevolucao)
                            End If
                        Next
                End Select

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Stores the identifiers on the instance before delegating, so later calls also see these
        ''' values.
        ''' </summary>
        Public Function ValidarDevolucaoInicial(ByVal usuario_ As String, ByVal tipoProcesso_ As Integer, ByVal empresa_ As Short, ByVal obra_ As String, ByVal numProcesso_ As Integer, ByVal numeroNf_ As Integer) As ResultadoExecucao
            Dim _resultado As New ResultadoExecucao
            Try
                Me._empresa = empresa_
                Me._obra = obra_
                Me._numProcesso = numProcesso_
                Me._tipoProcesso = tipoProcesso_
                Me._usuario = usuario_
                Me._numeroNf = numeroNf_

                ' The parameterless overload does the actual checks with the fields just set.
                Return ValidarDevolucaoInicial()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Uses the type and process number passed in, but the instance's empresa, obra and invoice
        ''' number.
        ''' </summary>
        Public Function ValidarTipoProcesso(ByVal tipoProcesso As Integer, ByVal numProcesso As Integer) As ResultadoExecucao
            Dim _resultado As New ResultadoExecucao
            Try
                Return Validador.ValidarTipoProcesso(tipoProcesso, Me.empresa, Me.obra, numProcesso, _numeroNf)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Hands the whole instance to the validator, which reads its state through the public
        ''' members.
        ''' </summary>
        Public Function ValidarProcessoPagamentoDevolucao() As ResultadoExecucao
            Try
                Return Validador.ValidarProcessoPagamentoDevolucao(Me)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Runs the initial checks in a fixed order, and the last failing message is the one kept.
        ''' The type, contract-advance, invoice-existence, mixed-type, price and delivery checks
        ''' return at once. Failures of the permission, invoice and financial-input checks are only
        ''' recorded, and stop the method at the test that follows ValidarProcessoVincNF.
        ''' </summary>
        Public Function ValidarDevolucaoInicial() As ResultadoExecucao
            Dim _resultado As New ResultadoExecucao
            Me._resultado = New ResultadoExecucao
            Me._resultado.Sucesso = True
            Try
                'Obter a Lista dos Itens a serem Devolvidos
                If Me.listaItensDevolucao.Count = 0 Then
                    ' Loads rows only when none are loaded yet, so rows set up by
                    ' CarregarProcessosVinculadosNF keep their quantities.
                    Call PreenherListaItensDevolucao(Me.empresa, _numeroNf)
                End If
                'Verificar a Permissão de Acesso
                _resultado = Validador.ValidarPermissao(EnumPermissaoUAU.Suprimentos, "ALDEVMATERIAL", Me.usuario)
                ' A permission failure does not return here; it is acted on after the
                ' linked-process check.
                If Not _resultado.Sucesso Then
                    Me._resultado.Mensagem = _resultado.Mensagem
                    Me._resultado.Sucesso = False
                End If
                'Validar Processo
                _resultado = Validador.ValidarTipoProcesso(Me.tipoProcesso, Me.empresa, Me.obra, Me.numProcesso, _numeroNf)
                If Not _resultado.Sucesso Then
                    Me._resultado.Mensagem = _resultado.Mensagem
                    Me._resultado.Sucesso = False
                    Return Me._resultado
                End If
                'Validar se o processo está vinculado a nota fiscal de adiantamento de contrato e se está liberado
                _resultado = Validador.VerificarSeProcessoVinculadoANFEAdiantamentoContratoMedido(Me.empresa, Me.obra, Me._numeroNf)
                ' Inverted test: success means the process is linked to an invoice for a contract
                ' advance, and that blocks the return.
                If _resultado.Sucesso Then
                    Me._resultado.Mensagem = _resultado.Mensagem
                    Me._resultado.Sucesso = False
                    Return Me._resultado
                End If
                'Validar se existe nota fiscal
                _resultado = Validador.ValidarSeExisteNotaFiscal(Me.empresa, Me.obra, Me.numProcesso)
                If Not _resultado.Sucesso Then
                    Me._resultado.Mensagem = _resultado.Mensagem
                    Me._resultado.Sucesso = False
                    Return Me._resultado
                End If
                'Validar se há mais de um Tipo de Processo Afetado
                _resultado = Validador.ValidarTipoDiferenteProcessoAfetado(Me.listaItensDevolucao)
                If Not _resultado.Sucesso Then
                    Me._resultado.Mensagem = _resultado.Mensagem
                    Me._resultado.Sucesso = False
                    Return Me._resultado
                End If
                'Validar a Nota Fiscal
                _resultado = Validador.ValidarNotaFiscalProcesso(Me.empresa, Me.obra, Me.numProcesso)
                ' Like the permission check, this failure and the next are recorded without
                ' returning.
                If Not _resultado.Sucesso Then
                    Me._resultado.Mensagem = _resultado.Mensagem
                    Me._resultado.Sucesso = False
                End If
                ' Validar se possui itens de insumo ativado ver a transacao financeira
                _resultado = Validador.ValidarInsumoTransacaoFinanceira(Me.empresa, Me.obra, Me.numProcesso)
                If Not _resultado.Sucesso Then
                    Me._resultado.Sucesso = False
                    Me._resultado.Mensagem = _resultado.Mensagem
                End If
                'Verificar Processos Vinculados a NF
                _resultado = Validador.ValidarProcessoVincNF(Me.empresa, Me.obra, Me.numProcesso)
                If Not _resultado.Sucesso Then
                    Me._resultado.Sucesso = False
                    Me._resultado.Mensagem = _resultado.Mensagem
                    Return Me._resultado
                End If
                ' Stops if any earlier non-returning check failed. The price and delivery checks
                ' below run only when all of those passed.
                If Not Me._resultado.Sucesso Then
                    Return Me._resultado
                End If
                _resultado = Validador.ValidarItensCompraMesmoCodigoComPrecosDiferentes(Me.empresa, Me.obra, Me.numProcesso)
                If Not _resultado.Sucesso Then
                    Me._resultado.Sucesso = False
                    Me._resultado.Mensagem = _resultado.Mensagem
                    Return Me._resultado
                End If
                'Validar se possui acompanhamento de entrega, caso este seja selecionado no wizard
                _resultado = gerDevolucao.ValidarSeFoiRealizadoAcompanhamentoDeEntrega(Me.empresa, Me._numeroNf)
                If Not _resultado.Sucesso Then
                    Me._resultado.Sucesso = False
                    Me._resultado.Mensagem = _resultado.Mensagem
                    Return Me._resultado
                End If

                ' Reaching this point discards any earlier message and reports success.
                Me._resultado.Sucesso = True
                Me._resultado.LimparMensagem()

                Return Me._resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Updates empresa and the invoice number, but validates the rows already loaded; nothing
        ''' is reloaded for the new invoice.
        ''' </summary>
        Public Function ValidarTipoDiferenteProcessoAfetado(ByVal empresa As Int16, ByVal numeroNF As Int32)
            Try
                Me._empresa = empresa
                Me._numeroNf = numeroNF
                Return Validador.ValidarTipoDiferenteProcessoAfetado(Me.listaItensDevolucao)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a comma-separated list of quoted process numbers and loads their parcels into
        ''' listaParcelasProcesso. Only consecutive repeats are skipped, so rows must be in process
        ''' order: 10, 10, 12 gives '10', '12', while 10, 12, 10 gives '10', '12', '10'.
        ''' </summary>
        Public Sub PreencherParcelasProcesso()
            Dim parcProc As New Parc_Proc
            Dim conv As New DataSetConverter
            Dim params As String = ""
            Dim processo As Integer
            Try
                'Consultava parcelas para processos repetidos, retirando a repetição do processo a seguir.
                For Each item As ItemDevolucao In Me.listaItensDevolucao
                    If Not processo.Equals(item.NumeroProcesso) Then
                        'O processo acima já é igual a zero, então verifica string params para proteger sua concatenação.
                        If Not "".Equals(params) Then params += ", "
                        params = params & "'" & CType(item.NumeroProcesso, String) & "'"
                        processo = item.NumeroProcesso
                    End If
                Next item
                parcProc = gerProcPagamento.ConsultarParcProcPorProcessos(Me.empresa, Me.obra, params)
                Me.listaParcelasProcesso = conv.DataTableToList(Of Parc_ProcInfo)(parcProc.GetDataSet.Tables(0))
            Catch ex As Exception
                Throw
            End Try

        End Sub


        ''' <summary>
        ''' Walks the rows ordered by process. On each new process number it reads the process
        ''' total, stores it on every row of that process, and appends that process's parcels to the
        ''' original parcel list.
        ''' </summary>
        Private Sub CalcularValorLiquidoProcessoVincNF()
            Dim processoSelecionado As Integer
            Dim conv As New DataSetConverter
            Try
                For Each item In Me.listaItensDevolucao.OrderBy(Function(x As ItemDevolucao) x.NumeroProcesso).ToList
                    If processoSelecionado <> item.NumeroProcesso Then
                        processoSelecionado = item.NumeroProcesso

                        Dim valorTotalProcesso As Double = gerProcPagamento.ConsultarValorTotalProcesso(item.Empresa, item.Obra, processoSelecionado, 1, -1, -1, -1, False)
                        ' Every row of the process receives the same total, so later steps can
                        ' read it from any of them.
                        Me.listaItensDevolucao.FindAll(Function(x As ItemDevolucao) x.NumeroProcesso = processoSelecionado).ForEach(Sub(x As ItemDevolucao) x.valorLiquidoDoProcessso = valorTotalProcesso)

                        Me._listaParcelasProcessoOriginal.AddRange(conv.DataTableToList(Of Parc_ProcInfo)(gerProcPagamento.ConsultarParcProcPorProcessos(item.Empresa, item.Obra, processoSelecionado).GetDataSet.Tables(0)))
                    End If
                Next
            Catch ex As Exception
                Throw
            End Try

        End Sub
        ''' <summary>
        ''' Passes the query straight to the return manager; nothing on the instance changes.
        ''' </summary>
        Public Function ConsultarItensCompraASeremDevolvidosPorNotaFiscalEntrada(codigoEmpresa As Integer, numeroNFEntrada As String) As Itens_Proc
            Dim _itensProc As New Itens_Proc
            Try
                Return gerDevolucao.ConsultarItensCompraASeremDevolvidosPorNotaFiscalEntrada(codigoEmpresa, numeroNFEntrada)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Prepares the instance for an invoice in dependency order: load the rows, group them by
        ''' process, read process totals and parcels, then collect the return credits already used.
        ''' Grouping must follow loading because it reads listaItensDevolucao, and the calculation
        ''' and EfetivarDevolucao both rely on the groups.
        ''' </summary>
        Public Sub CarregarProcessosVinculadosNF(ByVal empresa As Int16, ByVal numeroNF As Integer)
            Try
                Me._empresa = empresa
                Me._numeroNf = numeroNF

                'Popula a lista com todos os Processos e Itens que serao devolvidas
                PreenherListaItensDevolucao(empresa, numeroNF)

                'Popula os processos e seus itens que serão Devolvidos
                Me._itensAgrupadosPorProcesso = MontarListaItensAgrupadosPorProcesso(Me.listaItensDevolucao)

                CalcularValorLiquidoProcessoVincNF()

                VerificarSeProcessoUtilizouCreditoDeDevolucao()
            Catch ex As Exception
                Throw
            End Try
        End Sub


        Private Sub PreenherListaItensDevolucao(ByVal empresa As Int16, ByVal numeroNF As Integer)
            Try
                'Obter a Lista dos Itens a serem Devolvidos
                Dim itensProc As Notfisc_Proc = gerDevolucao.ConsultarProcessosVinculadosNF(empresa, numeroNF)
                ' Replaces the whole row list, which drops any requested quantities set before.
                Me.listaItensDevolucao = MontarListaItensDevolucao(itensProc.GetDataSet.Tables(0))
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Rows with a non-zero abatement on either side, so the result reflects the last
        ''' calculation.
        ''' </summary>
        Public Function RetornarProcessosEItensVinculadosNF() As ItemDevolucao()
            Try
                Return Me.listaItensDevolucao.FindAll(Function(x) x.ValorAbaterTotalAPagar <> 0 Or x.ValorAbaterTotalPago <> 0).ToArray
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Rows of stock-controlled processes with a to-pay abatement; the next method does the
        ''' same for the paid side.
        ''' </summary>
        Public Function RetornarProcessosEItensVinculadosNFContasAPagar() As ItemDevolucao()
            Try
                Return Me.listaItensDevolucao.FindAll(Function(x) x.ValorAbaterTotalAPagar <> 0 And x.ControlaEstoque = True).ToArray
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function RetornarProcessosEItensVinculadosNFContasPagas() As ItemDevolucao()
            Try
                Return Me.listaItensDevolucao.FindAll(Function(x) x.ValorAbaterTotalPago <> 0 And x.ControlaEstoque = True).ToArray
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads quantity and price decimals, defaulting to 2 when not configured, and maps each
        ''' query row to an ItemDevolucao. Quantities to pay and paid are derived from amounts:
        ''' totalAPagar 150 at unit price 7.5 gives QtdeAPagar 20. Amounts are rounded to the price
        ''' decimals, and QtdeDevolver starts at zero.
        ''' </summary>
        Private Function MontarListaItensDevolucao(ByVal dt As DataTable) As List(Of ItemDevolucao)
            Dim casaDecQtde As Integer
            'Casa decimais
            Using ger As New GerConfiguracoesUAU
                casaDecQtde = ger.ConsultarConfigGerais("ConfGeral", "WQtdeCasasDec", "2")
                _casaDecValor = ger.ConsultarConfigGerais("ConfGeral", "WPreUnitCasasDec", "2")
            End Using

            Try
                ' The stock-control flag set below decides which processes
                ' ValidarPossibilidadeAplicarMaterial checks and which rows the ContasAPagar and
                ' ContasPagas lists return.
                Return (From item As DataRow In dt
                        Select New ItemDevolucao With {
                            .Empresa = CShort(item("Empresa_Proc")),
                            .Obra = CStr(item("Obra_Proc")),
                            .NumeroProcesso = CInt(item("Num_Proc")),
                            .ControlaEstoque = New Byte() {0, 2, 11}.Contains(CByte(item("TipoDoc_Proc"))),
                            .NumeroNF = CInt(item("NumNfe_Proc")),
                            .CodFornecedor = CInt(item("CodPes_nfe")),
                            .CodigoCotacao = CInt(item("NumCot_Proc")),
                            .OrdemCompra = CInt(item("OrdemCompra_Proc")),
                            .CodigoMedidcao = CInt(item("CodMed_Proc")),
                            .CodigoContrato = CInt(item("Contrato_Proc")),
                            .CodigoItem = CStr(item("Cod_ins")),
                            .DescricaoItem = CStr(item("Descr_ins")),
                            .Unidade = CStr(If(IsDBNull(item("Unid_ins")), "", item("Unid_ins"))),
                            .QtdeComprada = item("qtdeComprada"),
                            .QtdeAPagar = CDbl(item("totalAPagar") / item("ValUnitProc_Item")),
                            .QtdePago = CDbl(item("totalPago") / item("ValUnitProc_Item")),
                            .Preco = item("ValUnitProc_Item"),
                            .QtdeAplicada = item("QtdeAplicada"),
                            .QtdeDevolvida = item("QtdeDevolvida"),
                            .ValorDevolvidoDescontoProcesso = item("ValorDevolvidoDescontoProcesso"),
                            .QtdeDevolver = 0,
                            .TotalItem = ArredN(item("totalAPagar") + item("totalPago"), Me._casaDecValor),
                            .TotalAPagar = ArredN(item("totalAPagar"), Me._casaDecValor),
                            .TotalAPagarLiquido = ArredN(item("totalAPagarLiquido"), Me._casaDecValor),
                            .TotalPago = ArredN(item("totalPago"), Me._casaDecValor),
                            .TotalPagoLiquido = ArredN(item("totalPagoLiquido"), Me._casaDecValor),
                            .SituacaoPgtoItem = CByte(item("SituacaoPagamentoItem")),
                            .TipoProcesso = CInt(item("TipoDoc_Proc")),
                            .CasaDecQtde = casaDecQtde,
                            .CasaDecPreco = Me._casaDecValor,
                            .casaDecQtdeSistema = _casaDecQtdeSistema,
                            .QtdeDeProcessos = CInt(item("qtdeDeProcessos"))
                            }).ToList

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Groups rows by empresa, obra, process number and stock-control flag, ordered by process
        ''' number. Rows of one process that disagreed on the flag would therefore form two groups
        ''' with the same number.
        ''' </summary>
        Private Function MontarListaItensAgrupadosPorProcesso(ByVal listaItensDevolucao As List(Of ItemDevolucao)) As List(Of ProcessoAfetado)
            Dim listaItensAgrupados As New List(Of ProcessoAfetado)
            Try
                Dim itensAgruaoPorProcessos = From item As ItemDevolucao In listaItensDevolucao
                                              Group item By empresa = item.Empresa, obra = item.Obra, processo = item.NumeroProcesso, controlaEstoque = item.ControlaEstoque Into itens = Group
                                              Order By processo
                                              Select New ProcessoAfetado With {
                                                  .Empresa = empresa,
                                                  .Obra = obra,
                                                  .NumeroProcesso = processo,
                                                  .ControlaEstoque = controlaEstoque,
                                                  .Itens = itens.ToList
                                              }
                Return itensAgruaoPorProcessos.ToList
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Checks a to-pay abatement typed by the user against the current requested quantities. An
        ''' unchanged value passes at once. Otherwise the value must lie between the part that
        ''' cannot come from paid amounts (total minus all paid) and the whole to-pay amount, and it
        ''' must also meet per-code minimums. A failure returns only a message; success is set only
        ''' at the end.
        ''' </summary>
        Public Function ValidarAlteracaoManualTotalAPagarParaDevolucao(ByVal totalInformadoParaAPagar As Double) As ResultadoExecucao
            Dim _resultado As New ResultadoExecucao
            Dim totalAPagar As Double
            Dim totalPago As Double
            Dim totalAPagarCalculo As Double
            Dim totalPagoCalculo As Double
            Dim total = RetornarTotalDevolucaoFormatado()
            Dim _TotalAPagar = GetTotalAPagar()
            Dim _TotalPago = GetTotalPago()
            Try
                ' Comparing with the stored target, not the remaining budget, lets the value
                ' produced by the last calculation through untouched.
                If _valorTotalParaAbaterAPagarOriginal = totalInformadoParaAPagar Then
                    _resultado.Sucesso = True
                    Return _resultado
                End If


                If totalInformadoParaAPagar > _TotalAPagar Then
                    _resultado.Mensagem = String.Format("Foi gerado o valor de R$ {0} para abatimento do contas a pagar, considere o valor máximo de R$ {1}", totalInformadoParaAPagar.ToString, _TotalAPagar.ToString)
                    Return _resultado
                End If


                If totalInformadoParaAPagar < (total - _TotalPago) Then
                    _resultado.Mensagem = String.Format("Foi gerado o valor de R$ {0} para abatimento do contas a pagar, considere o valor mínimo de R$ {1}", totalInformadoParaAPagar.ToString, (total - _TotalPago).ToString)
                    Return _resultado
                End If

                ' Takes one row per item code with a requested quantity. Value beyond what was
                ' paid must come from the to-pay side and is summed into totalPago. Value beyond
                ' what is to pay must come from the paid side and is summed into totalAPagar.
                ' Example: 10 units at 5 are 50 against 30 paid, so at least 20 of the typed value
                ' must be to-pay.
                For Each item In (From x In listaItensDevolucao Group x By y = x.CodigoItem Into z = Group Select z.First).Where(Function(w) w.QtdeDevolver <> 0).ToList
                    totalPagoCalculo = Round2(Me.GetTotalPago(item.CodigoItem))

                    If Round2(item.QtdeDevolver * item.Preco) > totalPagoCalculo Then
                        totalPago += Round2(item.QtdeDevolver * item.Preco) - totalPagoCalculo
                    End If

                    totalAPagarCalculo = Round2(Me.GetTotalAPagar(item.CodigoItem))

                    If Round2(item.QtdeDevolver * item.Preco) > totalAPagarCalculo Then
                        totalAPagar += Round2(Round2(item.QtdeDevolver * item.Preco) - Round2(totalAPagarCalculo))
                    End If
                Next

                ' The typed to-pay value must cover the per-code minimum gathered in totalPago.
                If totalInformadoParaAPagar < totalPago Then
                    _resultado.Mensagem = String.Format("Foi gerado o valor de R$ {0} para abatimento do contas a pagar, considere o valor mínimo de R$ {1}", totalInformadoParaAPagar.ToString, totalPago.ToString)
                    Return _resultado
                End If

                ' What is left for the paid side (total minus the typed value) must cover the
                ' per-code minimum gathered in totalAPagar.
                If Round2(total - totalInformadoParaAPagar) < totalAPagar Then
                    _resultado.Mensagem = String.Format("Foi gerado o valor de R$ {0} para abatimento do contas pagas, considere o valor mínimo de R$ {1}", Round2(total - totalInformadoParaAPagar).ToString, totalAPagar.ToString)
                    Return _resultado
                End If

                'Se chegou aqui é porque o valor passou em todas as validações
                _resultado.Sucesso = (_resultado.Mensagem.Trim = "")
                Return _resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sets the requested quantity on every row with the code across all processes. The totals
        ''' read it from the first row of each code, so every row must carry the same value.
        ''' </summary>
        Public Sub AtualizarQtdeDevolverItem(ByVal codigoItem As String, ByVal QtdeDevolver As Double)
            Try
                For Each item As ItemDevolucao In Me.listaItensDevolucao.FindAll(Function(x) x.CodigoItem = codigoItem)
                    item.QtdeDevolver = QtdeDevolver
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        'Corrige o Cap para as informações alteradas do Wizard de Devolução de Material
        Public Sub AjustarCapItem(ByVal capAplic As String, ByVal codigoItem As String)
            ' Sets CapItem on every row of the code across processes.
            Try
                Me.listaItensDevolucao.FindAll(Function(x) x.CodigoItem = codigoItem).ForEach(Sub(x) x.CapItem = capAplic)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Writes the return. After the stock, contract-advance and near-zero-discount checks, it
        ''' handles each process in turn. It loads the process's to-pay parcels and, for each chosen
        ''' action, writes a header and its item rows. It then reduces the process, posts discounts,
        ''' creates a financial-control entry or records a supplier credit. Any failing step returns
        ''' at once.
        ''' </summary>
        Public Function EfetivarDevolucao() As ResultadoExecucao
            Dim _resultado As New ResultadoExecucao
            Dim conv As New DataSetConverter

            Try
                'Validar possibilidade de Aplicar Material
                _resultado = ValidarPossibilidadeAplicarMaterial()
                ' A failure with an empty message does not stop the return.
                ' ValidarPossibilidadeAplicarMaterial sets a message only when a stock process
                ' lacks delivery tracking and reducing the to-pay amount was chosen for it.
                If Not _resultado.Sucesso AndAlso _resultado.Mensagem.Trim <> "" Then
                    Return _resultado
                End If

                _resultado = Validador.ValidarSeProcessoEhAdiantamentoDeContrato(_itensAgrupadosPorProcesso)
                If Not _resultado.Sucesso Then
                    Return _resultado
                End If

                For Each processo As ProcessoAfetado In _itensAgrupadosPorProcesso
                    If processo.ListaAcaoTipoDevolucao.Contains(AcaoDevolucao.LancarComoDescontoAPagar) Then
                        Dim totalItensDevolucao As Double = Round2(processo.Itens.Sum(Function(x) x.TotalAPagarLiquido))
                        ' Example: net to-pay 100.00 with abatement 99.99 leaves 0.01, which is at
                        ' or below 0.02, so the return is rejected.
                        If totalItensDevolucao - Round2(processo.Itens.Sum(Function(x) x.ValorAbaterTotalAPagar)) <= VALOR_FINAL Then
                            _resultado.Mensagem = String.Format("A devolução informada produziu valor zerado para o processo {0}, verifique.", processo.NumeroProcesso)
                            _resultado.Sucesso = False
                            Return _resultado
                        End If
                    End If
                Next

                Dim devolucao As Integer
                ' Cleared so that only headers written by this call are found by
                ' GetNumeroDevolucao.
                Me._listaNumerosDevolucao.Clear()
                For Each processo As ProcessoAfetado In Me._itensAgrupadosPorProcesso
                    ' A new adjustment per process keeps the item and parcel changes of one
                    ' process apart from another's.
                    Me._ajusteProcesso = New AjusteProcesso(processo.Itens.FirstOrDefault.Empresa, processo.Itens.FirstOrDefault.Obra, processo.NumeroProcesso)
                    ' Replaces the working parcels with this process's parcels to pay; the
                    ' reduction and discount actions both read this list.
                    Me.listaParcelasProcesso = conv.DataTableToList(Of Parc_ProcInfo)(gerProcPagamento.ConsultarParcelasAPagarPorProcesso(processo.Itens.FirstOrDefault.Empresa, processo.Itens.FirstOrDefault.Obra, processo.NumeroProcesso, False).GetDataSet.Tables(0))

                    For Each acao As AcaoDevolucao In processo.ListaAcaoTipoDevolucao
                        ' Cleared per action because the item rows differ by action.
                        listaItensDevolucaoMaterial.Clear()

                        'Popula Tabela ItensDevolucaoMaterial
                        Call Me.AdicionarNaListaItensDevolucaoMaterial(acao, processo.Itens)
                        ' If an action has zero quantity on all its rows, the whole return stops
                        ' with a message.
                        If listaItensDevolucaoMaterial.Count = 0 Then
                            _resultado.Mensagem = "Devolução está sendo gerada sem itens, verifique os processos afetados e tente novamente"
                            _resultado.Sucesso = False
                            Return _resultado
                        End If

                        'Grava DevolucaoMaterial
                        devolucao = Me.GravarDadosDevolucaoMaterial(processo.NumeroProcesso, acao)

                        Me._listaNumerosDevolucao.Add(New NumeroDevolucao() With {.Processo = processo.NumeroProcesso, .Numero = devolucao, .Acao = acao})

                        'Grava ItensDevolucaoMaterial
                        Call Me.GravarDadosItensDevolucaoMaterial(devolucao, listaItensDevolucaoMaterial)

                        ' Only the reduction and discount branches return a result. The
                        ' supplier-return and credit branches leave the previous result in place,
                        ' so the check below tests that earlier value.
                        Select Case acao
                            Case AcaoDevolucao.ReduzirProcessoAPagar
                                _resultado = Me.AjustarValoresProcessoAPagar(processo)
                            Case AcaoDevolucao.LancarComoDescontoAPagar
                                _resultado = Me.LancarDevolucaoComoDescontoNasParcelasAPagar(processo, devolucao)
                            Case AcaoDevolucao.DevolvidoPeloFornecedor
                                Call GerarEntradaControleFinanceiro(processo.Empresa, devolucao)
                            Case AcaoDevolucao.CreditoComFornecedor
                                ' The supplier code comes from the first row of the whole list,
                                ' because all rows come from one invoice query.
                                GerarCreditoComFornecedor(devolucao,
                                                          Me.listaItensDevolucao.FirstOrDefault.CodFornecedor,
                                                          Me.GetTotalEmCreditoComFornecedor(processo.NumeroProcesso),
                                                          Me._capCreditoComFornecedor, processo.NumeroProcesso)
                        End Select

                        If Not _resultado.Sucesso Then
                            Return _resultado
                        End If
                    Next

                    ' If the cost and disbursement check fails for the process, its
                    ' ApropDataPgto_procpar flag is switched off in its parameters.
                    If Not Me.gerProcPagamento.ValidarCustoDesembolsoDataPgtoProcesso(processo.Empresa, processo.Obra, processo.NumeroProcesso, False).Sucesso Then
                        ' Atualiza o  procpar com  valor false  se o aproc  data pagto true
                        Dim infoProcPar As New DadosProcParamInfo
                        With Me.gerProcPagamento
                            infoProcPar = .ConsultarDadosProcParamPorChave(processo.Empresa, processo.Obra, processo.NumeroProcesso).GetInfoData()
                            infoProcPar.ApropDataPgto_procpar = False
                            .AlterarDadosProcParam(infoProcPar)
                            infoProcPar = Nothing
                        End With
                    End If
                Next

                ' Only when some process took the discount action does the final result become the
                ' zero-process check. That check runs over all affected process numbers joined as,
                ' e.g., "10,12".
                If Me._itensAgrupadosPorProcesso.FindIndex(Function(x) x.ListaAcaoTipoDevolucao.Contains(AcaoDevolucao.LancarComoDescontoAPagar)) <> -1 Then
                    _resultado = Validador.VerificarSeProcessoZerado(Me._itensAgrupadosPorProcesso.First.Empresa, Me._itensAgrupadosPorProcesso.First.Obra,
                                                                     String.Join(",", Me._itensAgrupadosPorProcesso.Select(Function(x) x.NumeroProcesso)))
                End If

                Dim aprovador As New GerControleStatusPlanejamento()
                ' Uses the first process's company and the first row's invoice number; First
                ' throws if no process is loaded.
                aprovador.AtualizarVinculosPLAlteradosDevolucaoCompra(Me._itensAgrupadosPorProcesso.First().Empresa, Me._itensAgrupadosPorProcesso.First().Itens.First().NumeroNF, Me._usuario)

                Return _resultado
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Writes one statement row for the credit, dated today, then fills the credit DTO and has
        ''' it e-mail the supplier about the generated return.
        ''' </summary>
        Private Sub GerarCreditoComFornecedor(ByVal numeroDevolucao As Integer, ByVal codFornecedor As Integer, ByVal valorCredito As Double, ByVal capCredito As String, ByVal processo As Integer)
            Dim extrato As New ExtratoDevolucaoMaterial
            Dim oDescontoCreditoDevolucao As New DescontoCreditoDevolucao
            Try
                extrato.Insert(New ExtratoDevolucaoMaterialInfo With
                               {.CodForn_edm = codFornecedor,
                                .DataCad_edm = Now.Date,
                                .Valor_edm = valorCredito,
                                .Tipo_edm = 0,
                                .NumDev_edm = numeroDevolucao,
                                .UsrCad_edm = Me._usuario,
                                .EmailForn_edm = False,
                                .Cap_edm = capCredito,
                                .HistLanc_edm = Me._histLancAPagar,
                                .HistLancPago_edm = Me._histLancPago})
                ' Enviar e-mail
                oDescontoCreditoDevolucao.oCreditoFornecedorDTO.CodigoFornecedor = codFornecedor
                oDescontoCreditoDevolucao.oCreditoFornecedorDTO.valorDesconto = valorCredito
                oDescontoCreditoDevolucao.oCreditoFornecedorDTO.Processo = processo
                Call oDescontoCreditoDevolucao.EnviarEmailParaFornecedor(Me._usuario, DescontoCreditoDevolucao.EnTipoMovimento.eGeracaoDevolucao)

            Catch ex As Exception
                Throw
            Finally
                extrato = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Builds the item rows for one action. For the to-pay actions, every row is also
        ''' registered in the process adjustment with its new purchase quantity, even when none of
        ''' it is returned. For the supplier actions, only rows with a quantity for that action
        ''' count. Only rows with a non-zero return quantity become item rows.
        ''' </summary>
        Private Sub AdicionarNaListaItensDevolucaoMaterial(ByVal acao As AcaoDevolucao, ByVal itensPorProcesso As List(Of ItemDevolucao))
            Dim qtdeDevolucao As Double
            Dim qtdeDevolucaoSolicitada As Double
            Dim valDiferenca As Double
            Dim diferencaTotal As Double

            Try
                For Each item As ItemDevolucao In itensPorProcesso
                    qtdeDevolucao = 0
                    valDiferenca = 0
                    diferencaTotal = 0

                    Select Case acao
                        Case AcaoDevolucao.ReduzirProcessoAPagar, AcaoDevolucao.LancarComoDescontoAPagar
                            qtdeDevolucao = item.QtdeDevolverPorItemAPagar
                            ' Quantity left on the process. Example: 10 bought, 4 returned from
                            ' the to-pay side at 2.5 leaves 6. diferencaTotal is then 25.00 minus
                            ' 10.00 minus 15.00, which is zero; a non-zero value carries the cent
                            ' lost to rounding each part separately.
                            qtdeDevolucaoSolicitada = Math.Round(item.QtdeComprada - qtdeDevolucao, item.CasaDecQtde, MidpointRounding.AwayFromZero)

                            ' A remaining quantity worth 0.00 or less after rounding is treated as
                            ' fully returned.
                            If Round2(qtdeDevolucaoSolicitada * item.Preco) <= 0 Then
                                qtdeDevolucaoSolicitada = 0
                            End If
                            valDiferenca = item.ValDiferencaAPagar
                            diferencaTotal = Round2(Round2(item.QtdeComprada * item.Preco) - Round2(qtdeDevolucao * item.Preco)) - Round2(qtdeDevolucaoSolicitada * item.Preco)
                            _ajusteProcesso.AddListaItensAlterados(item.CodigoItem, 0.0, item.QtdeComprada, item.Preco, qtdeDevolucaoSolicitada, item.Preco, item.QtdeAplicada, diferencaTotal)

                        Case AcaoDevolucao.DevolvidoPeloFornecedor
                            If item.QtdeDevolvidoPeloFornecedor <> 0 Then
                                valDiferenca = item.ValDiferencaValorDevolvidoFornecedor
                                qtdeDevolucao = item.QtdeDevolvidoPeloFornecedor
                            End If
                        Case AcaoDevolucao.CreditoComFornecedor
                            If item.QtdeCreditoComFornecedor <> 0 Then
                                valDiferenca = item.ValDiferencaEmCreditoComFornecedor
                                qtdeDevolucao = item.QtdeCreditoComFornecedor
                            End If
                    End Select


                    If qtdeDevolucao <> 0 Then
                        Me.listaItensDevolucaoMaterial.Add(Me.RetornarInfoItensDevolucaoMaterial(item, qtdeDevolucao, valDiferenca))
                    End If
                Next

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Puts the rounding remainder between the paid quantity and its supplier split on one
        ''' share: the credit share if it is non-zero, else the supplier-return share. Example: paid
        ''' 3 with shares 1.999 and 0.999 leaves 0.002, which is added to the credit share.
        ''' </summary>
        Private Sub CorrigirDiferencaQtdePaga(ByVal item As ItemDevolucao)
            Dim diferenca As Double
            Try
                diferenca = item.QtdeDevolverPorItemPago - (item.QtdeDevolvidoPeloFornecedor + item.QtdeCreditoComFornecedor)
                If diferenca <> 0 Then
                    If item.QtdeCreditoComFornecedor <> 0 Then
                        item.QtdeCreditoComFornecedor += diferenca
                    ElseIf item.QtdeDevolvidoPeloFornecedor <> 0 Then
                        item.QtdeDevolvidoPeloFornecedor += diferenca
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Maps a row to an item record. The quantity is rounded to the row's quantity decimals,
        ''' but the total uses the unrounded quantity times price, and the value difference is kept
        ''' in its own field.
        ''' </summary>
        Private Function RetornarInfoItensDevolucaoMaterial(ByVal item As ItemDevolucao, ByVal qtdeItemDevolucao As Double, ByVal valDiferenca As Double) As ItensDevolucaoMaterialInfo
            Try
                Return New ItensDevolucaoMaterialInfo With {
                                            .Empresa_idm = Me._empresa,
                                            .Obra_idm = Me._obra,
                                            .NumProc_idm = item.NumeroProcesso,
                                            .CodInsProc_idm = item.CodigoItem,
                                            .QtdeDev_idm = Math.Round(qtdeItemDevolucao, item.CasaDecQtde, MidpointRounding.AwayFromZero),
                                            .Preco_idm = item.Preco,
                                            .Total_idm = qtdeItemDevolucao * item.Preco,
                                            .ValDiferenca_idm = valDiferenca}
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Numbers the rows from 1 in list order under the given header, then saves and flushes
        ''' them in one batch. The elements of the list passed in are changed, since each gets the
        ''' header and item numbers.
        ''' </summary>
        Public Function GravarDadosItensDevolucaoMaterial(ByVal numeroDevolucao As Integer, ByVal listaItens As List(Of ItensDevolucaoMaterialInfo)) As ResultadoExecucao
            Dim _resultado As New ResultadoExecucao
            Dim itensDevolucaoDal As New ItensDevolucaoMaterial
            Dim numeroItem As Integer = 1

            Try
                For Each item As ItensDevolucaoMaterialInfo In listaItens
                    item.NumDev_idm = numeroDevolucao
                    item.Item_idm = numeroItem
                    itensDevolucaoDal.AddNew(item)
                    numeroItem += 1
                Next

                itensDevolucaoDal.Save(False)
                itensDevolucaoDal.FlushData()
                _resultado.Sucesso = True
                Return _resultado
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' The result is left unset unless a stock-controlled process exists. The first such
        ''' process without delivery tracking ends the check at once, and only carries a message
        ''' when reducing the to-pay amount was chosen for it. If all pass, success also needs some
        ''' process to carry a discount, supplier-return or credit action.
        ''' </summary>
        Private Function ValidarPossibilidadeAplicarMaterial() As ResultadoExecucao
            Dim _resultado As New ResultadoExecucao
            Try
                If Me._itensAgrupadosPorProcesso.FindIndex(Function(x) x.ControlaEstoque) <> -1 Then

                    For Each processoTemAplicacao As ProcessoAfetado In Me._itensAgrupadosPorProcesso.FindAll(Function(x) x.ControlaEstoque)
                        If Not Me.gerDevolucao.ValidarSeFoiRealizadoAcompanhamentoDeEntrega(processoTemAplicacao.Empresa, processoTemAplicacao.Obra, processoTemAplicacao.NumeroProcesso) Then
                            If processoTemAplicacao.ListaAcaoTipoDevolucao.Contains(AcaoDevolucao.ReduzirProcessoAPagar) Then
                                _resultado.Mensagem = String.Format(
                                    "A devolução não poderá ser realizada, pois foi selecionado para que seja ajustado o valor dos processos e o acompanhamento de entrega do processo {0} não foi realizado, verifique.",
                                    processoTemAplicacao.NumeroProcesso)
                            End If
                            Return _resultado
                        End If
                    Next

                    If Me._itensAgrupadosPorProcesso.FindIndex(Function(x) x.ListaAcaoTipoDevolucao.Any(Function(y) New List(Of AcaoDevolucao) From {AcaoDevolucao.LancarComoDescontoAPagar, AcaoDevolucao.DevolvidoPeloFornecedor, AcaoDevolucao.CreditoComFornecedor}.Contains(y))) <> -1 Then
                        _resultado.Sucesso = True
                    End If
                End If

                Return _resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Spreads the process's to-pay abatement over its parcels not marked "V", in proportion to
        ''' their net value. It writes one discount record per parcel tagged with the return number
        ''' and raises each parcel's discount. Finally it updates the process through GerSiAprov and
        ''' returns that result.
        ''' </summary>
        Private Function LancarDevolucaoComoDescontoNasParcelasAPagar(ByVal processo As ProcessoAfetado, ByVal numeroDevolucao As Integer) As ResultadoExecucao
            Dim _resultado As New ResultadoExecucao
            Dim acrescDescProcDal As New AcrescDesc_Proc
            Dim acrescDescProcInfo As AcrescDesc_ProcInfo
            Dim parcProcDal As New Parc_Proc
            Dim parcelasAPagar As New List(Of Parc_ProcInfo)
            Dim totalProcessoAPagar As Double
            Dim valorParcelaAfetada As Double
            Dim somaParcelas As Double

            Try
                parcelasAPagar = Me.listaParcelasProcesso.FindAll(Function(x) Not x.Conf_Proc.Contains("V"))
                ' The net value of all eligible parcels is the base for each parcel's share.
                totalProcessoAPagar = parcelasAPagar.Sum(Function(x) x.ValorParc_Proc + x.AcrescParc_Proc - x.DescParc_Proc)

                Dim totalAPagar As Double = processo.Itens.Sum(Function(x) x.ValorAbaterTotalAPagar)
                For Each parcela As Parc_ProcInfo In parcelasAPagar
                    acrescDescProcInfo = New AcrescDesc_ProcInfo

                    ' Example: parcels of net 300 and 700 with abatement 100 get 30 and 70. If the
                    ' shares do not add up exactly to 100, the last parcel absorbs the gap.
                    valorParcelaAfetada = ((parcela.ValorParc_Proc + parcela.AcrescParc_Proc - parcela.DescParc_Proc) / totalProcessoAPagar) * totalAPagar

                    somaParcelas += valorParcelaAfetada
                    If parcela.Equals(parcelasAPagar.Last) AndAlso somaParcelas <> totalAPagar Then
                        valorParcelaAfetada += (totalAPagar - somaParcelas)
                    End If

                    parcela.DescParc_Proc += valorParcelaAfetada

                    acrescDescProcInfo.Empresa_acd = Me._empresa
                    acrescDescProcInfo.Numero_acd = Me.gerProcPagamento.ConsultarProximoNumeroAcrescDescProc(Me._empresa, Me._obra, processo.NumeroProcesso, 1)
                    acrescDescProcInfo.NumProc_acd = processo.NumeroProcesso
                    acrescDescProcInfo.NumParc_acd = parcela.NumParc_Proc
                    acrescDescProcInfo.Obra_acd = Me._obra
                    acrescDescProcInfo.Tipo_acd = 1 'Desconto
                    acrescDescProcInfo.Modo_acd = 0 'Valor
                    acrescDescProcInfo.Descricao_acd = String.Format("Desconto originado da devolução {0}", numeroDevolucao)
                    acrescDescProcInfo.Valor_acd = valorParcelaAfetada
                    acrescDescProcInfo.Data_acd = Now.Date
                    acrescDescProcInfo.UsrCAd_Acd = Me._usuario
                    acrescDescProcInfo.ModoOrigem_Acd = 0
                    acrescDescProcInfo.DAtaCad_Acd = Now.Date
                    acrescDescProcInfo.TipoAcrescDesc_acd = 1
                    acrescDescProcInfo.DescCompensacao_acd = False
                    acrescDescProcInfo.NumDev_acd = numeroDevolucao

                    acrescDescProcDal.AddNew(acrescDescProcInfo)
                    parcProcDal.Alter(parcela)
                Next

                ' Discount records are saved once after the loop, while parcels are altered one by
                ' one inside it.
                acrescDescProcDal.Save(False)
                acrescDescProcDal.FlushData()

                Return New GerSiAprov().AtualizaPorcentItemProcSi(Me._empresa, Me._obra, processo.NumeroProcesso, Me._moeda, Me._usuario, False, False, True, 0, CType(2, GerSiAprov.FechamentoAutomatico), False, False)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reduces the open parcels by the share of the to-pay total being abated, then saves the
        ''' process adjustment. It refuses when the process already has return discounts and the
        ''' un-abated value left after those discounts would be under 0.02.
        ''' </summary>
        Private Function AjustarValoresProcessoAPagar(ByVal processo As ProcessoAfetado) As ResultadoExecucao
            Dim _resultado As New ResultadoExecucao
            Dim sumParcelas As Double
            Dim itensProcesso As New List(Of ItemDevolucao)

            Try
                itensProcesso = processo.Itens
                Dim totalAPagarItensProcesso As Double = itensProcesso.Sum(Function(x) x.ValorAbaterTotalAPagar)
                'Multipica o valor a ser abatido pelo percentual
                Dim percentual As Double = totalAPagarItensProcesso / itensProcesso.Sum(Function(x) x.TotalAPagar)
                Dim totalNaoAbatido As Double = Round2(itensProcesso.Sum(Function(x) x.TotalAPagar) - itensProcesso.Sum(Function(x) x.ValorAbaterTotalAPagar))
                Dim totalDevolvidoDescontoProcessoAPagar As Double = Round2(itensProcesso.Sum(Function(x) x.ValorDevolvidoDescontoProcesso))

                ' Example: 1000 to pay with 990 abated leaves 10.00; if earlier returns already
                ' discounted 9.99, only 0.01 remains, which is under 0.02, so the reduction is
                ' refused.
                If totalDevolvidoDescontoProcessoAPagar <> 0 AndAlso Round2(totalNaoAbatido - totalDevolvidoDescontoProcessoAPagar) < VALOR_FINAL Then
                    _resultado.Mensagem = String.Format("A devolução informada produziu valor zerado para o processo {0}, isso não pode acontecer devido ao fato de haver desconto de devolução gerado, verifique.",
                                                        processo.NumeroProcesso)
                    Return _resultado
                End If

                'Calcula das Parcelas de AReceber/APagar
                For Each parcela As Parc_ProcInfo In Me.listaParcelasProcesso
                    ' Only parcels with status 0 and no "V" in Conf_Proc are scaled; every other
                    ' parcel is recorded unchanged.
                    If parcela.StatusParc_proc = 0 And (Not parcela.Conf_Proc.Contains("V")) Then
                        parcela.ValorParc_Proc = parcela.ValorParc_Proc * (1 - percentual)
                        ' The running sum uses the scaled value from before the zeroing below.
                        sumParcelas += parcela.ValorParc_Proc

                        ' A parcel whose value minus discount is 0.01 or less is zeroed, and an
                        ' exclusion event is recorded for it.
                        If (parcela.ValorParc_Proc - parcela.DescParc_Proc) <= 0.01 Then 'Parcela zerada
                            parcela.ValorParc_Proc = 0

                            gerProcPagamento.GravarEventoExclusaoParcela(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc, Me.usuario, "Devolução de compra", "Exclusão")
                        End If

                        _ajusteProcesso.AddListaParcelasAlteradas(parcela.NumParc_Proc, ArredN(parcela.ValorParc_Proc, Me._casaDecValor))
                    Else
                        _ajusteProcesso.AddListaParcelasAlteradas(parcela.NumParc_Proc, ArredN(parcela.ValorParc_Proc, Me._casaDecValor))
                    End If
                Next

                ' The last parcel in the list absorbs any gap between the un-abated total and the
                ' sum of the scaled parcels.
                If totalNaoAbatido <> sumParcelas Then
                    _ajusteProcesso.AjustarValorParcela(Me.listaParcelasProcesso.LastOrDefault.NumParc_Proc, totalNaoAbatido - sumParcelas)
                End If

                _ajusteProcesso.GravarAjusteProcesso(itensProcesso.FirstOrDefault.Empresa, itensProcesso.FirstOrDefault.Obra, processo.NumeroProcesso, Me._usuario, Me._moeda, True)

                gerProcPagamento.AjustarDiferencaDosItensDosProcessosESeusVinculos(itensProcesso.FirstOrDefault.Empresa, itensProcesso.FirstOrDefault.Obra, processo.NumeroProcesso)
                ' The altered process value is the net to-pay plus net paid amounts minus the
                ' to-pay abatement, summed over the process rows.
                _ajusteProcesso.ValorProcessoAlterado = Round2(itensProcesso.Sum(Function(x) Double.Parse(x.TotalAPagarLiquido + x.TotalPagoLiquido) - Double.Parse(x.ValorAbaterTotalAPagar)))
                _ajusteProcesso.AjustarAdiantamentoContrato()
                _resultado.Sucesso = (_resultado.Mensagem.Trim = "")

                Return _resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Inserts the return header for one process and action and adds a comment on the process
        ''' naming the new return number. The value depends on the action and is computed from that
        ''' process's rows only. The outbound invoice number comes from the instance, and the
        ''' inbound one and the supplier from the first row.
        ''' </summary>
        Public Function GravarDadosDevolucaoMaterial(ByVal processo As Integer, ByVal acaoDevolucao As AcaoDevolucao) As Integer
            Dim devolucaoMaterialDal As New DevolucaoMaterial
            Dim infoDevolucao As New DevolucaoMaterialInfo
            Dim devolucao As Integer

            Try
                infoDevolucao.Empresa_devm = Me._empresa
                infoDevolucao.NumNfSai_devm = Me._numeroNFSaida
                infoDevolucao.NumNfEnt_devm = Me.listaItensDevolucao.FirstOrDefault.NumeroNF
                infoDevolucao.CodForn_devm = Me.listaItensDevolucao.FirstOrDefault.CodFornecedor
                infoDevolucao.Operacao_devm = acaoDevolucao
                With infoDevolucao
                    .DataCad_devm = Now.Date
                    .UsrCad_devm = Me._usuario
                    .Excluido_devm = False
                    .Obs_devm = Me._observacao
                    .Anexos_devm = 0

                    Select Case acaoDevolucao
                        Case AcaoDevolucao.ReduzirProcessoAPagar, AcaoDevolucao.LancarComoDescontoAPagar
                            .Valor_devm = Round2(Me.listaItensDevolucao.Where(Function(x) x.NumeroProcesso = processo).Sum(Function(x) x.ValorAbaterTotalAPagar))
                        Case AcaoDevolucao.DevolvidoPeloFornecedor
                            .Valor_devm = Round2(Me.listaItensDevolucao.Where(Function(x) x.NumeroProcesso = processo).Sum(Function(x) x.QtdeDevolvidoPeloFornecedor * x.Preco + x.ValDiferencaValorDevolvidoFornecedor))
                        Case AcaoDevolucao.CreditoComFornecedor
                            .Valor_devm = Round2(Me.listaItensDevolucao.Where(Function(x) x.NumeroProcesso = processo).Sum(Function(x) x.QtdeCreditoComFornecedor * x.Preco + x.ValDiferencaEmCreditoComFornecedor))
                    End Select
                End With

                devolucao = devolucaoMaterialDal.Insert(infoDevolucao)

                Using anexo As New Talledex.UAU.Comp.GerAnexo()
                    Dim comentario As String = String.Empty
                    comentario = String.Format("O processo foi alterado em decorrência de devolução de compra de número {0}", devolucao)
                    ' The comment key is upper-cased: process 15 and obra "ab01" give "PROCESSO
                    ' 15-AB01".
                    anexo.InserirComentario(GerAnexo.TipoComentario.Processo, UCase("PROCESSO " & processo & "-" & Me._obra),
                                            comentario, Now, Me._usuario, Me._empresa, Nothing, CType(1, GerAnexo.TipoSelecaoComentario), Nothing)
                    anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROCESSO " & processo & "-" & Me._obra), Me._empresa, True)
                End Using

                Return devolucao
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Completes the caller-filled InfoEntSaiEmpAplic as an entry dated today, numbered from
        ''' the "Controles-Financeiros" sequence and tied to the return number, then inserts it.
        ''' Fields the caller set that are not assigned here keep their values.
        ''' </summary>
        Private Function GerarEntradaControleFinanceiro(ByVal empresa As Short, ByVal numeroDevolucao As Integer) As Boolean
            Dim entSaiEmpAplicDal As New EntSaiEmpAplic
            Dim gera As New GerNumControl

            Try
                With Me.InfoEntSaiEmpAplic
                    'Controles-Financeiros

                    .Num_es = gera.GeraNumControl("Controles-Financeiros", empresa)
                    .Empresa_es = empresa
                    .EntSai_es = 0 'Entrada
                    .Usuario_es = Me._usuario
                    .Data_es = Now.Date
                    .DataCad_es = Now.Date
                    .NumSeq_es = 0
                    .LancManual_es = False
                    .PossuiLink_es = False
                    .NumDev_es = numeroDevolucao

                    ' Concatenating with an empty string turns a Nothing document number into an
                    ' empty string.
                    .NumDoc_es = .NumDoc_es & ""

                    entSaiEmpAplicDal.Insert(Me.InfoEntSaiEmpAplic)

                    Return True
                End With
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Applies the user's typed split. When any of the three values differs from the current
        ''' one, the paid target becomes the formatted total minus the to-pay value and the
        ''' apportioning is redone. Example: a total of 500.00 with 120.00 to-pay gives 380.00 paid.
        ''' </summary>
        Public Sub CalcularTotaisDevolucaoMaterialValorInformadoManualmente(valorAbaterAPagar As Double, valorDevolvidoPeloFornecedor As Double, valorEmCreditoComFornecedor As Double)
            Try
                If Me.ValorTotalParaAbaterAPagar <> valorAbaterAPagar OrElse Me.ValorDevolvidoPeloFornecedor <> valorDevolvidoPeloFornecedor OrElse Me.ValorEmCreditoComFornecedor <> valorEmCreditoComFornecedor Then
                    Me.ValorTotalParaAbaterAPagar = valorAbaterAPagar
                    Me.ValorTotalParaAbaterPago = Round2(RetornarTotalDevolucaoFormatado() - valorAbaterAPagar)
                    Me.ValorDevolvidoPeloFornecedor = valorDevolvidoPeloFornecedor
                    Me.ValorEmCreditoComFornecedor = valorEmCreditoComFornecedor
                    CalcularTotaisDevolucaoMaterial()
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Spreads each item code's requested quantity over the process rows of that code, filling
        ''' to-pay first and then paid while consuming the two value budgets. Codes present in fewer
        ''' processes go first. Within a code, rows with more quantity still available go first,
        ''' then those with larger to-pay totals. Quantity no row can take is recorded and handled
        ''' by the second pass.
        ''' </summary>
        Public Sub CalcularTotaisDevolucaoMaterial()
            Dim itensPorCodigo As New List(Of ItemDevolucao)
            Dim itensDoCodigo As New List(Of ItemDevolucao)

            ' With no targets set, the full to-pay and paid totals become the targets and the
            ' supplier split is cleared. The setters also store these values as the originals.
            If ValorTotalParaAbaterAPagar = 0 And ValorTotalParaAbaterPago = 0 Then
                ValorTotalParaAbaterAPagar = GetTotalAPagar
                ValorTotalParaAbaterPago = GetTotalPago
                ValorDevolvidoPeloFornecedor = 0
                ValorEmCreditoComFornecedor = 0
                _recalculoRealizado = False
            End If

            Dim processo As ProcessoAfetado
            Dim qtdeDisponivel As Double
            Try
                ' Wipes the previous apportioning so that repeated runs start from zero.
                ZerarValoresAbatimentos()

                ' One row per code with a requested quantity, since every row of a code carries
                ' the same request.
                itensPorCodigo = listaItensDevolucao.FindAll(Function(k) k.QtdeDevolver <> 0).GroupBy(Function(y) y.CodigoItem).Select(Function(w) w.First).OrderBy(Function(x) x.QtdeDeProcessos).ToList

                For Each item As ItemDevolucao In itensPorCodigo
                    QtdeDevolucaoPorItem = item.QtdeDevolver

                    itensDoCodigo = listaItensDevolucao.FindAll(Function(x) x.CodigoItem = item.CodigoItem).OrderByDescending(Function(y) y.QtdeComprada - y.QtdeDevolvida).ThenByDescending(Function(w) w.TotalAPagar).ToList

                    For Each itemProcesso As ItemDevolucao In itensDoCodigo
                        If QtdeDevolucaoPorItem <= 0 Then
                            Exit For
                        End If

                        ' Example: request 10 against a row with 8 bought and 2 returned: 6 is
                        ' available, so 6 is offered here and 4 stays for the next row.
                        qtdeDisponivel = itemProcesso.QtdeComprada - itemProcesso.QtdeDevolvida
                        QtdeDevolucaoItemPorProcesso = QtdeDevolucaoPorItem
                        If qtdeDisponivel < QtdeDevolucaoPorItem Then
                            QtdeDevolucaoItemPorProcesso = qtdeDisponivel
                        End If
                        QtdeDevolucaoPorItem -= QtdeDevolucaoItemPorProcesso

                        ' True only for the last row of the last code, where the rounding
                        ' differences are settled.
                        _ultimoRegistro = itensPorCodigo.Last.Equals(item) And itensDoCodigo.Last.Equals(itemProcesso)

                        processo = ItensAgrupadosPorProcesso.Find(Function(x) x.NumeroProcesso = itemProcesso.NumeroProcesso)
                        ' The to-pay step takes part of the offered quantity and returns the rest,
                        ' which the paid step then takes. Whatever neither step places goes back
                        ' into the code's remaining quantity for the next row.
                        QtdeDevolucaoItemPorProcesso = ApropriarAPagarPorQuantidade(itemProcesso, processo, _ultimoRegistro)
                        QtdeDevolucaoItemPorProcesso = ApropriarPagoPorQuantidade(itemProcesso, processo)

                        If QtdeDevolucaoItemPorProcesso <> 0 Then
                            QtdeDevolucaoPorItem += QtdeDevolucaoItemPorProcesso
                        End If
                    Next

                    With item
                        ' Records the part of the request that could not be placed, for the second
                        ' pass.
                        If .QtdeDevolver <> QtdeDevolverApropriadaDoItem(.CodigoItem) Then
                            .QtdeNaoApropriada = .QtdeDevolver - QtdeDevolverApropriadaDoItem(.CodigoItem)
                        End If
                    End With
                Next

                CalcularTotaisDevolucaoMaterialDoPagoConformeSaldoQtdeNaoApropriada(itensPorCodigo)

                ' Assigning the originals back through the setters refills the budgets consumed
                ' above.
                ValorTotalParaAbaterAPagar = _valorTotalParaAbaterAPagarOriginal
                ValorTotalParaAbaterPago = _valorTotalParaAbaterPagoOriginal
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Second pass for unplaced quantities. It places them on the paid side only, on rows of
        ''' codes whose placed quantity still differs from the request. If the formatted total then
        ''' differs from the value rebuilt from quantities, the whole calculation reruns once, with
        ''' a to-pay target equal to the total minus the paid side.
        ''' </summary>
        Private Sub CalcularTotaisDevolucaoMaterialDoPagoConformeSaldoQtdeNaoApropriada(itensOrdenadosPorQtdeDeProcessos As List(Of ItemDevolucao))
            Dim processo As ProcessoAfetado
            Try
                ' Cleared so that, without a supplier split, no row in this pass counts as the
                ' last.
                _ultimoRegistro = False

                For Each item As ItemDevolucao In itensOrdenadosPorQtdeDeProcessos.FindAll(Function(x) x.QtdeNaoApropriada <> 0)
                    QtdeDevolucaoItemPorProcesso = item.QtdeNaoApropriada

                    For Each itemProcesso As ItemDevolucao In listaItensDevolucao.FindAll(Function(x) x.CodigoItem = item.CodigoItem).OrderByDescending(Function(y) y.QtdeComprada - y.QtdeDevolvida).ToList
                        If QtdeDevolucaoItemPorProcesso <= 0 Then
                            Exit For
                        End If

                        If RetornarQtdeApropriadoItem(itemProcesso.CodigoItem) <> itemProcesso.QtdeDevolver Then
                            processo = ItensAgrupadosPorProcesso.Find(Function(x) x.NumeroProcesso = itemProcesso.NumeroProcesso)
                            QtdeDevolucaoItemPorProcesso = ApropriarPagoPorQuantidade(itemProcesso, processo)
                        End If
                    Next
                Next

                If RetornarTotalDevolucaoFormatado() <> RetornarTotalDevolucaoCalculadoAPartirDasQuantidadesApropriadas() AndAlso Not _recalculoRealizado Then
                    ' Set before the rerun so the nested calculation cannot trigger another one.
                    _recalculoRealizado = True
                    Dim valorAbaterAPagar As Double = Round2(RetornarTotalDevolucaoFormatado() - GetValorAbaterTotalPagoPelaQuantidade)
                    CalcularTotaisDevolucaoMaterialValorInformadoManualmente(valorAbaterAPagar, ValorDevolvidoPeloFornecedor, ValorEmCreditoComFornecedor)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Values the offered quantity at the row's price and takes what the process's to-pay
        ''' balance and the budget allow. When the budget is nearly spent, rounding gaps go into the
        ''' row's to-pay difference. Returns the quantity still unplaced after subtracting the row's
        ''' to-pay quantity.
        ''' </summary>
        Private Function ApropriarAPagarPorQuantidade(item As ItemDevolucao, processo As ProcessoAfetado, ultimoRegistro As Boolean) As Double
            Try
                If QtdeDevolucaoItemPorProcesso = 0 Then
                    Return QtdeDevolucaoItemPorProcesso
                End If

                ' The product goes through its string form to Decimal before being rounded to
                ' cents.
                Dim totalDevolucaoItem As Double = Round2(CDbl(Decimal.Parse(CStr(QtdeDevolucaoItemPorProcesso * item.Preco))))
                Dim valorAbaterTotalAPagar As Double = RetornarValorParaAbaterTotalAPagarDoItem(totalDevolucaoItem, processo)

                If valorAbaterTotalAPagar = 0 Then
                    Return QtdeDevolucaoItemPorProcesso
                End If

                Dim valorAbaterTotalAPagarAcumulado As Double = 0
                If Math.Abs(ValorTotalParaAbaterAPagar) <= VALOR_FINAL Then
                    ' The accumulated value is what the to-pay side already holds by quantity,
                    ' plus this abatement converted to a quantity and back. With 4 quantity
                    ' decimals, 10.00 at price 3 becomes 3.3333 units, that is 9.9999.
                    valorAbaterTotalAPagarAcumulado = listaItensDevolucao.Sum(Function(x) x.QtdeDevolverPorItemAPagar * x.Preco) + Round(valorAbaterTotalAPagar / item.Preco) * item.Preco
                    AjustarValDiferencaValorAPagar(item, valorAbaterTotalAPagar, valorAbaterTotalAPagarAcumulado, ultimoRegistro)
                End If

                processo.SetvalorAbaterTotalAPagar(item.CodigoItem, valorAbaterTotalAPagar)

                ' When the placed quantity is off from the request, the gap is added to this row's
                ' to-pay quantity. The difference is then recomputed once the budget is at or
                ' below 0.02.
                If DeveAjustarDiferencaAPagar(item) Then
                    item.QtdeDevolverPorItemAPagar += (item.QtdeDevolver - QtdeDevolverApropriadaDoItem(item.CodigoItem))

                    If ValorTotalParaAbaterAPagar <= VALOR_FINAL Then
                        valorAbaterTotalAPagarAcumulado = listaItensDevolucao.Sum(Function(x) x.QtdeDevolverPorItemAPagar * x.Preco)
                        AjustarValDiferencaValorAPagar(item, valorAbaterTotalAPagar, valorAbaterTotalAPagarAcumulado, ultimoRegistro)
                    End If
                End If

                ' The property clamps the result at zero, so a row that took more than was offered
                ' hands nothing back.
                QtdeDevolucaoItemPorProcesso -= item.QtdeDevolverPorItemAPagar

                Return QtdeDevolucaoItemPorProcesso
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Paid counterpart of the to-pay step. It takes what the process's paid balance and the
        ''' paid budget allow and settles the final differences on the last record. It then fixes
        ''' quantity gaps, subtracts the row's paid quantity, and splits that quantity between
        ''' supplier return and credit.
        ''' </summary>
        Private Function ApropriarPagoPorQuantidade(item As ItemDevolucao, processo As ProcessoAfetado) As Double
            Try
                If QtdeDevolucaoItemPorProcesso = 0 Then
                    Return QtdeDevolucaoItemPorProcesso
                End If

                ' Unlike the to-pay step, this value is not rounded to cents before it is compared
                ' with the balance.
                Dim totalDevolucaoItem As Double = CDbl(Decimal.Parse(CStr(QtdeDevolucaoItemPorProcesso * item.Preco)))
                Dim valorAbaterTotalPago As Double = RetornarValorParaAbaterTotalPagoDoItem(totalDevolucaoItem, processo)

                If valorAbaterTotalPago = 0 Then
                    Return QtdeDevolucaoItemPorProcesso
                End If

                If UltimoRegistroPago() Then
                    valorAbaterTotalPago = AjustarValDiferencaValorPago(valorAbaterTotalPago, item)
                End If

                processo.SetvalorAbaterTotalPago(item.CodigoItem, valorAbaterTotalPago)

                If DeveAjustarDiferencaPago(item) Then
                    item.QtdeDevolverPorItemPago += (item.QtdeDevolver - QtdeDevolverApropriadaDoItem(item.CodigoItem))
                End If

                QtdeDevolucaoItemPorProcesso -= item.QtdeDevolverPorItemPago

                ApropriarDistribuicaoDoPago(item)

                Return QtdeDevolucaoItemPorProcesso
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Chooses the to-pay value for a row. It takes the full row value when it fits both the
        ''' process balance and the budget, or the process balance when the row value exceeds it and
        ''' the budget covers it. Failing both, it takes the whole remaining budget if that fits the
        ''' balance. Example: balance 80, row value 50, budget 30 gives 30. The cent-rounded amount
        ''' is taken from the budget.
        ''' </summary>
        Private Function RetornarValorParaAbaterTotalAPagarDoItem(totalDevolucaoItemPorProcesso As Double, processo As ProcessoAfetado) As Double
            Dim valorAbater As Double
            Try
                If totalDevolucaoItemPorProcesso <= processo.SaldovalorAPagar Then
                    If ValorTotalParaAbaterAPagar >= totalDevolucaoItemPorProcesso Then
                        valorAbater = totalDevolucaoItemPorProcesso
                    End If
                ElseIf ValorTotalParaAbaterAPagar >= processo.SaldovalorAPagar Then
                    valorAbater = processo.SaldovalorAPagar
                End If

                If valorAbater = 0 And ValorTotalParaAbaterAPagar <= processo.SaldovalorAPagar Then
                    valorAbater = ValorTotalParaAbaterAPagar
                End If

                _valorTotalParaAbaterAPagar -= Round2(valorAbater)

                Return valorAbater
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Applies when the to-pay target differs from both the full to-pay total and the
        ''' accumulated value, or when the budget is nearly spent. The gap between target and
        ''' accumulated value then becomes the row's to-pay difference. On the last paid record, the
        ''' supplier credit and return gaps go onto the last row that has either share. On the last
        ''' record with no gap, the remainder of the formatted total is added instead.
        ''' </summary>
        Private Sub AjustarValDiferencaValorAPagar(item As ItemDevolucao, valorAbaterTotalAPagar As Double, valorAbaterTotalAPagarAcumulado As Double, ultimoRegistro As Boolean)
            Dim diferenca As Double
            Try
                Dim diferencaPago As Double
                Dim ultimoItemPago As ItemDevolucao

                If (_valorTotalParaAbaterAPagarOriginal <> GetTotalAPagar AndAlso _valorTotalParaAbaterAPagarOriginal <> valorAbaterTotalAPagarAcumulado) Or ValorTotalParaAbaterAPagar <= VALOR_FINAL Then
                    diferenca = _valorTotalParaAbaterAPagarOriginal - valorAbaterTotalAPagarAcumulado
                    item.ValDiferencaAPagar = diferenca

                    If UltimoRegistroPago() Then
                        ultimoItemPago = listaItensDevolucao.FindAll(Function(x) x.QtdeDevolvidoPeloFornecedor <> 0 Or x.QtdeCreditoComFornecedor <> 0).LastOrDefault

                        diferencaPago = _valorEmCreditoComFornecedor - listaItensDevolucao.Sum(Function(x) x.QtdeCreditoComFornecedor * x.Preco + x.ValDiferencaEmCreditoComFornecedor)
                        If diferencaPago <> 0 Then
                            ultimoItemPago.ValDiferencaEmCreditoComFornecedor += diferencaPago
                        End If

                        diferencaPago = _valorDevolvidoPeloFornecedor - listaItensDevolucao.Sum(Function(x) x.QtdeDevolvidoPeloFornecedor * x.Preco + x.ValDiferencaValorDevolvidoFornecedor)
                        If diferencaPago <> 0 Then
                            ultimoItemPago.ValDiferencaValorDevolvidoFornecedor += diferencaPago
                        End If
                    End If
                End If

                If ultimoRegistro AndAlso diferenca = 0 AndAlso QtdeDevolucaoItemPorProcesso - Round(valorAbaterTotalAPagar / item.Preco) <= 0 Then
                    diferenca = RetornarTotalDevolucaoFormatado() - (valorAbaterTotalAPagarAcumulado + GetValorAbaterTotalPagoPelaQuantidade)
                    item.ValDiferencaAPagar += diferenca
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Paid counterpart of the to-pay chooser: the same three cases, using the process's paid
        ''' balance and the paid budget.
        ''' </summary>
        Private Function RetornarValorParaAbaterTotalPagoDoItem(totalDevolucaoItemPorProcesso As Double, processo As ProcessoAfetado) As Double
            Dim valorAbater As Double
            Try
                If totalDevolucaoItemPorProcesso <= processo.SaldovalorPago Then
                    If ValorTotalParaAbaterPago >= totalDevolucaoItemPorProcesso Then
                        valorAbater = totalDevolucaoItemPorProcesso
                    End If
                ElseIf ValorTotalParaAbaterPago >= processo.SaldovalorPago Then
                    valorAbater = processo.SaldovalorPago
                End If

                If valorAbater = 0 And ValorTotalParaAbaterPago <= processo.SaldovalorPago Then
                    valorAbater = ValorTotalParaAbaterPago
                End If

                _valorTotalParaAbaterPago -= Round2(valorAbater)

                Return valorAbater
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Caps the value so paid abatements never exceed the paid target. Example: target 100, 70
        ''' already placed and 40 offered gives 30. When the quantity is then exactly covered, the
        ''' rest of the formatted total is added to the value and stored as the row's paid
        ''' difference.
        ''' </summary>
        Private Function AjustarValDiferencaValorPago(valorAbaterTotalPago As Double, item As ItemDevolucao) As Double
            Try
                If valorAbaterTotalPago + GetValorAbaterTotalPago > _valorTotalParaAbaterPagoOriginal Then
                    valorAbaterTotalPago += _valorTotalParaAbaterPagoOriginal - (valorAbaterTotalPago + GetValorAbaterTotalPago)
                End If

                If QtdeDevolucaoItemPorProcesso - Round(valorAbaterTotalPago / item.Preco) = 0 Then
                    Dim diferenca As Double = RetornarTotalDevolucaoFormatado() - (valorAbaterTotalPago + RetornarTotalDevolucaoCalculadoAPartirDasQuantidadesApropriadas())
                    If diferenca <> 0 Then
                        valorAbaterTotalPago += diferenca
                        item.ValDiferencaPago = diferenca
                    End If
                End If

                Return valorAbaterTotalPago
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' With a supplier split, each row's paid quantity is divided by the share each supplier
        ''' value has in the paid target. Example: target 100, supplier return 60, credit 40 and a
        ''' paid quantity of 5 give 3 and 2. On the last paid record, the value gaps against the
        ''' typed supplier totals are stored on this row.
        ''' </summary>
        Private Sub ApropriarDistribuicaoDoPago(item As ItemDevolucao)
            Try
                If _valorDevolvidoPeloFornecedor <> 0 Or _valorEmCreditoComFornecedor <> 0 Then
                    item.QtdeDevolvidoPeloFornecedor = item.QtdeDevolverPorItemPago * (_valorDevolvidoPeloFornecedor / _valorTotalParaAbaterPagoOriginal)
                    item.QtdeCreditoComFornecedor = item.QtdeDevolverPorItemPago * (_valorEmCreditoComFornecedor / _valorTotalParaAbaterPagoOriginal)

                    CorrigirDiferencaQtdePaga(item)

                    If UltimoRegistroPago() Then
                        Dim totalDevolvido As Double = GetTotalDevolvidoPeloFornecedor
                        If _valorDevolvidoPeloFornecedor <> totalDevolvido Then
                            item.ValDiferencaValorDevolvidoFornecedor = _valorDevolvidoPeloFornecedor - totalDevolvido
                        End If

                        Dim totalCredito As Double = GetTotalEmCreditoComFornecedor
                        If _valorEmCreditoComFornecedor <> totalCredito Then
                            item.ValDiferencaEmCreditoComFornecedor = _valorEmCreditoComFornecedor - totalCredito
                        End If
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Resets the abatement quantities, differences and originals on every row of every
        ''' process, and the process totals, so nothing from an earlier run carries over.
        ''' </summary>
        Private Sub ZerarValoresAbatimentos()
            Try
                For Each processo As ProcessoAfetado In _itensAgrupadosPorProcesso
                    For Each item As ItemDevolucao In processo.Itens
                        With item
                            .ValorAbaterTotalAPagarOriginal = 0
                            .ValorAbaterTotalPagoOriginal = 0
                            .QtdeDevolverPorItemAPagar = 0
                            .QtdeDevolverPorItemPago = 0
                            .QtdeDevolvidoPeloFornecedor = 0
                            .QtdeCreditoComFornecedor = 0
                            .QtdeNaoApropriada = 0
                            .ValDiferencaAPagar = 0
                            .ValDiferencaPago = 0
                            .ValDiferencaValorDevolvidoFornecedor = 0
                            .ValDiferencaEmCreditoComFornecedor = 0
                        End With
                    Next
                    processo.TotalAbaterValorAPagar = 0
                    processo.TotalAbaterValorPago = 0
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Rounds to the configured system quantity decimals, away from zero: with 3 places, 0.0625
        ''' becomes 0.063.
        ''' </summary>
        Private Function Round(value As Double) As Double
            Return Math.Round(value, _casaDecQtdeSistema, MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>
        ''' Money rounding to cents, away from zero: 0.125 becomes 0.13.
        ''' </summary>
        Public Function Round2(value As Double) As Double
            Return Math.Round(value, 2, MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>
        ''' Quantity placed so far for a code, on both sides, across all processes.
        ''' </summary>
        Private Function QtdeDevolverApropriadaDoItem(codigoItem As String) As Double
            Try
                Return listaItensDevolucao.Where(Function(x) x.CodigoItem = codigoItem).Sum(Function(y) y.QtdeDevolverPorItemAPagar + y.QtdeDevolverPorItemPago)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes the first row of each code, because the request is the same on all rows of a code,
        ''' and sums quantity times price without rounding.
        ''' </summary>
        Public Function RetornarTotalDevolucao() As Double
            Try
                Return (From grupo In (From x In _listaItensDevolucao Group x By y = x.CodigoItem Into z = Group Select z.First) Select grupo).Sum(Function(w) w.QtdeDevolver * w.Preco)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same as above, but each code's value is rounded to cents before the sum: two codes of 1
        ''' × 0.125 give 0.26, against 0.25 unformatted.
        ''' </summary>
        Public Function RetornarTotalDevolucaoFormatado() As Double
            Try
                Return Round2((From grupo In (From x In _listaItensDevolucao
                                              Group x By y = x.CodigoItem
                            Into z = Group
                                              Select z.First) Select grupo).Sum(Function(w) Round2(w.QtdeDevolver * w.Preco)))
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Total rebuilt from placed quantities and differences; it is compared with the formatted
        ''' total to detect rounding gaps.
        ''' </summary>
        Public Function RetornarTotalDevolucaoCalculadoAPartirDasQuantidadesApropriadas() As Double
            Try
                Return Round2(GetValorAbaterTotalAPagarPelaQuantidade() + GetValorAbaterTotalPagoPelaQuantidade())
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Restores each row's abatement values from their originals where the two differ.
        ''' </summary>
        Private Sub RetornarValoresAbatimentoOriginais()
            Try
                For Each item In Me.listaItensDevolucao.FindAll(Function(x) x.ValorAbaterTotalAPagar <> x.ValorAbaterTotalAPagarOriginal Or x.ValorAbaterTotalPago <> x.ValorAbaterTotalPagoOriginal)
                    item.ValorAbaterTotalAPagar = item.ValorAbaterTotalAPagarOriginal
                    item.ValorAbaterTotalPago = item.ValorAbaterTotalPagoOriginal
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Without a supplier split it follows the last-row flag; with one, it is true once both
        ''' budgets are at or under their thresholds.
        ''' </summary>
        Private Function UltimoRegistroPago() As Boolean
            Try
                If _valorDevolvidoPeloFornecedor = 0 And _valorEmCreditoComFornecedor = 0 Then
                    Return _ultimoRegistro
                Else
                    Return ValorTotalParaAbaterPago <= ValorFinalPago() AndAlso ValorTotalParaAbaterAPagar <= VALOR_FINAL
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Paid threshold: 0.02 plus the negated sum of the to-pay differences. Example: to-pay
        ''' differences summing to -0.03 give 0.05.
        ''' </summary>
        Private Function ValorFinalPago() As Double
            Return VALOR_FINAL + (Me.listaItensDevolucao.Sum(Function(x) x.ValDiferencaAPagar) * -1)
        End Function

        ''' <summary>
        ''' Unlike QtdeDevolverApropriadaDoItem, this counts the two supplier shares instead of the
        ''' paid quantity.
        ''' </summary>
        Private Function RetornarQtdeApropriadoItem(codigoItem As String) As Double
            Try
                Return Me.listaItensDevolucao.FindAll(Function(x) x.CodigoItem = codigoItem).Sum(Function(y) y.QtdeDevolverPorItemAPagar + y.QtdeDevolvidoPeloFornecedor + y.QtdeCreditoComFornecedor)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' True in three cases: both budgets are spent and the code's quantity is off; more was
        ''' placed than requested; or placed and requested quantities differ while their cent values
        ''' agree. Example: request 3 and placed 2.9999 at price 1 both give 3.00, so the 0.0001 is
        ''' added.
        ''' </summary>
        Private Function DeveAjustarDiferencaAPagar(item As ItemDevolucao) As Boolean
            Try
                If Me.ValorTotalParaAbaterAPagar <= VALOR_FINAL AndAlso Me.ValorTotalParaAbaterPago <= ValorFinalPago() AndAlso (item.QtdeDevolver <> QtdeDevolverApropriadaDoItem(item.CodigoItem)) Then Return True
                If (item.QtdeDevolver < QtdeDevolverApropriadaDoItem(item.CodigoItem)) Then Return True

                Dim testeQtdePago As Double = QtdeDevolverApropriadaDoItem(item.CodigoItem)
                If ((Round2(item.QtdeDevolver * item.Preco) = Round2(testeQtdePago * item.Preco)) AndAlso (item.QtdeDevolver <> testeQtdePago)) Then Return True

                Return False
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same tests as DeveAjustarDiferencaAPagar, used by the paid step.
        ''' </summary>
        Private Function DeveAjustarDiferencaPago(item As ItemDevolucao) As Boolean

            Dim testeQtdePago As Double = QtdeDevolverApropriadaDoItem(item.CodigoItem)

            Try
                If Me.ValorTotalParaAbaterAPagar <= VALOR_FINAL AndAlso Me.ValorTotalParaAbaterPago <= ValorFinalPago() AndAlso (item.QtdeDevolver <> QtdeDevolverApropriadaDoItem(item.CodigoItem)) Then Return True
                If (item.QtdeDevolver < testeQtdePago) Then Return True
                If ((Round2(item.QtdeDevolver * item.Preco) = Round2(testeQtdePago * item.Preco)) AndAlso (item.QtdeDevolver <> testeQtdePago)) Then Return True

                Return False
            Catch ex As Exception
                Throw
            End Try
        End Function

#Region "Helper"
        Public Property empresa() As Int16
            Get
                Return _empresa
            End Get
            Set(ByVal Value As Int16)
                _empresa = Value
            End Set
        End Property

        Public Property obra() As String
            Get
                Return _obra
            End Get
            Set(ByVal Value As String)
                _obra = Value
            End Set
        End Property

        Public Property numProcesso() As Integer
            Get
                Return _numProcesso
            End Get
            Set(ByVal Value As Integer)
                _numProcesso = Value
            End Set
        End Property
        Public Property tipoProcesso() As Integer
            Get
                Return _tipoProcesso
            End Get
            Set(ByVal Value As Integer)
                _tipoProcesso = Value
            End Set
        End Property
        ''' <summary>
        ''' Assigning through this property upper-cases the name; the constructors and
        ''' ValidarDevolucaoInicial store it as given.
        ''' </summary>
        Public Property usuario() As String
            Get
                Return _usuario
            End Get
            Set(ByVal Value As String)
                _usuario = Value.ToUpper
            End Set
        End Property
        ''' <summary>
        ''' Currency passed on when the reduction and discount actions update the process.
        ''' </summary>
        Public WriteOnly Property Moeda() As String
            Set(ByVal Value As String)
                _moeda = Value
            End Set
        End Property
        Public Property numParcela() As Integer
            Get
                Return _numParcela
            End Get
            Set(ByVal Value As Integer)
                _numParcela = Value
            End Set
        End Property
        Public Property numeroNF() As Integer
            Get
                Return _numeroNf
            End Get
            Set(ByVal Value As Integer)
                _numeroNf = Value
            End Set
        End Property
        Public Property NumeroNFSaida() As Integer
            Get
                Return _numeroNFSaida
            End Get
            Set(ByVal Value As Integer)
                _numeroNFSaida = Value
            End Set
        End Property
        Public Property Observacao As String
            Get
                Return _observacao
            End Get
            Set(value As String)
                _observacao = value
            End Set
        End Property
        Public WriteOnly Property TipoAcaoDevolucao As AcaoDevolucao
            Set(value As AcaoDevolucao)
                Me._tipoAcaoDevolucao = value
            End Set
        End Property
        ''' <summary>
        ''' Filled by the caller before a supplier-return action; GerarEntradaControleFinanceiro
        ''' completes and inserts it.
        ''' </summary>
        Public Property InfoEntSaiEmpAplic As EntSaiEmpAplicInfo
            Get
                Return Me._infoEntSaiEmpAplic
            End Get
            Set(value As EntSaiEmpAplicInfo)
                Me._infoEntSaiEmpAplic = value
            End Set
        End Property

        ''' <summary>
        ''' Find yields Nothing when no written header matches, and reading Numero then throws.
        ''' </summary>
        Public Function GetNumeroDevolucao(numeroProcesso As Integer, acao As AcaoDevolucao) As Integer
            Try
                Return Me._listaNumerosDevolucao.Find(Function(x) x.Processo = numeroProcesso And x.Acao = acao).Numero
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#Region "Properties"
        ''' <summary>
        ''' Hands out the row list itself, so changes to its rows affect every later calculation.
        ''' </summary>
        Public ReadOnly Property _listaItensDevolucao() As List(Of ItemDevolucao)
            Get
                Return Me.listaItensDevolucao
            End Get
        End Property

        Public ReadOnly Property _listaParcelasProcesso() As List(Of Parc_ProcInfo)
            Get
                Return Me.listaParcelasProcesso
            End Get
        End Property

        Public ReadOnly Property ListaParcelasProcessoOriginal() As List(Of Parc_ProcInfo)
            Get
                Return _listaParcelasProcessoOriginal
            End Get
        End Property

        Public ReadOnly Property ItensAgrupadosPorProcesso() As List(Of ProcessoAfetado)
            Get
                Return _itensAgrupadosPorProcesso
            End Get
        End Property

        Public ReadOnly Property ExisteAcaoDevolucao(ByVal tipo As Enumeradores.AcaoDevolucao) As Boolean
            Get
                ' True when any process carries the given action.
                Return Me._itensAgrupadosPorProcesso.FindAll(Function(x) x.ListaAcaoTipoDevolucao.FindIndex(Function(y) y = tipo) <> -1).Count <> 0
            End Get
        End Property

        ReadOnly Property PossuiProcessoPatrimonio As Boolean
            Get
                ' True when any row's process type equals the Patrimonio document type.
                Return Me.listaItensDevolucao.FindIndex(Function(x) x.TipoProcesso = EnumTipoDocumento.Patrimonio) <> -1
            End Get
        End Property

        ReadOnly Property ProcessoUtilizouCreditoDeDevolucao As Boolean
            Get
                Return _IDsCreditoDevolucaoUtilizados.Count <> 0
            End Get
        End Property

        ReadOnly Property IDsCreditoDevolucaoUtilizados As String
            Get
                ' Comma-joined with repeats kept, e.g. "4,7,4".
                Return String.Join(",", _IDsCreditoDevolucaoUtilizados.ToArray)
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Every process in the list is queried. IDs are collected from their discount rows where
        ''' NumEdm_acd is not null.
        ''' </summary>
        Public Function VerificarSeProcessoUtilizouCreditoDeDevolucao()

            Try
                Me._IDsCreditoDevolucaoUtilizados.Clear()

                ' With no rows loaded, the ID list stays empty and False is returned.
                If listaItensDevolucao.Count = 0 Then
                    Return False
                End If

                ' One pass: the first item of each process, in list order.
                For Each itemProcesso As ItemDevolucao In (From x In listaItensDevolucao Group x By numProc = x.NumeroProcesso Into g = Group Select g.First)
                    Dim creditos As List(Of AcrescDesc_ProcInfo) = gerProcPagamento.ConsultarAcrescDescProc(itemProcesso.Empresa, itemProcesso.Obra, itemProcesso.NumeroProcesso, 0, 1, -1).GetToList(Of AcrescDesc_ProcInfo)()
                    ' IDs from all processes are appended as found, without removing repeats.
                    Me._IDsCreditoDevolucaoUtilizados.AddRange((From x In creditos.FindAll(Function(x) Not x.IsColumnNull("NumEdm_acd")) Select x.NumEdm_acd).ToList)
                Next

                Return Me._IDsCreditoDevolucaoUtilizados.Count <> 0
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
    ''' <summary>
    ''' Record of one written header: the process, the action and the number returned by the insert.
    ''' EfetivarDevolucao adds one per process and action.
    ''' </summary>
    Public Class NumeroDevolucao
        Public Property Processo As Integer
        Public Property Numero As Integer
        Public Property Acao As AcaoDevolucao
    End Class

End Namespace
