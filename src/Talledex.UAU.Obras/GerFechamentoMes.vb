' Holds the state and web-facing actions that a month-closing run uses for pending purchase-order
' items, on a class exposed to COM with its generic lists hidden from COM clients.
' ValidacoesTransferirItensPedidos fills ListaPedidos and ListaPedidosFrete from recordsets,
' turning each row into an ItensPedidosFechamento through MontarListaItensPedidoDoFechamento. When
' AcaoPedidosEmCotacao_va is 0, any pending item is written to the closing log, one entry per
' month, through MontarMensagemItemPedidoATransferir, and validation fails.
' ExecutarAcoesTransferirItensPedidos later reads those same lists, so validation must run first
' on the same instance. CarregarDescricoes fetches the descriptions for the log text in one
' batched query.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Talledex
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SQL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Math
Imports Talledex.UAU.Obras.General
Imports Talledex.UAU.Obras.General.Constantes

<ComClass()> _
Partial Public Class GerFechamentoMes

#Region " Variaveis Globais"

    ''' <summary>
    ''' Created with the default origin when the instance is built; the EventosAcoesValue getter
    ''' replaces it with a new instance whenever it is read with the ProUAU origin.
    ''' </summary>
    Private _EventosAcoesValue As New [Eventos].ObrasEventos
    ''' <summary>
    ''' Passed unchanged to TransferirItemPedSIAutomatico for both the order transfer and the
    ''' freight transfer.
    ''' </summary>
    Private _repServicoAnterior As New PlanServ
    Private _rsServicoAnteriorBkp As Recordset
    Private _rsInsumosSaldoVerba As Recordset
    Private _listaServicoQtdeAlterada As New List(Of PlanServInfo)
    ''' <summary>
    ''' The leading # makes these local temporary tables, which live only in the database session
    ''' that creates them, so any code using them must stay on one connection.
    ''' </summary>
    Private Const _tabTempPlanSincOrcPreFechamento As String = "#tabTempPlanSincOrcPreFechamento"
    Private Const _tabTempPlanSincOrcPosFechamento As String = "#tabTempPlanSincOrcPosFechamento"
    Private Const _tabTempCustoInsumoPLPreFechamento As String = "#tabTempCustoInsumoPLPreFechamento"
    Private Const _tabTempCustoInsumoPLPosFechamento As String = "#tabTempCustoInsumoPLPosFechamento"
    Private _ParamExclusaoFechamentoMes As New ParamExclusaoFechamentoMes

    Private _ListSIMesReaberto As New List(Of SIMesReaberto)
    Private _PossuiMesObraFechado As Boolean
    Private _Sistema As String
    Private _descEmpresa As String
    Private _descObra As String
    Private _fecharMesAutomaticoObra As Boolean
    ''' <summary>
    ''' These lists start empty rather than Nothing, so callers can AddRange into them or iterate
    ''' them without a null check until a setter replaces them.
    ''' </summary>
    Private _listaParcelasProrrogacao As List(Of DadosParcelaProc) = New List(Of DadosParcelaProc)
    ''' <summary>
    ''' Read and written through the ListaParcelasSemConfQ property, whose name differs from this
    ''' field's.
    ''' </summary>
    Private _listaProcessosSemConfQ As List(Of DadosParcelaProc) = New List(Of DadosParcelaProc)
    Private _listaDadosObrasFech As List(Of DadosObraFecharMes) = New List(Of DadosObraFecharMes)
    Private _listaServicosSemAcompanhamento As List(Of ServicoFechadoInfo) = New List(Of ServicoFechadoInfo)
    Private _listaServicosAprovados As List(Of ServicosFechadosAprov) = New List(Of ServicosFechadosAprov)
    ''' <summary>
    ''' Freight counterpart of _listaPedidos; its items are built with transporte True, so they
    ''' carry the quotation, payment condition, supplier and Cap columns.
    ''' </summary>
    Private _listaPedidosFrete As List(Of ItensPedidosFechamento) = New List(Of ItensPedidosFechamento)
    ''' <summary>
    ''' Filled by ValidacoesTransferirItensPedidos and read by ExecutarAcoesTransferirItensPedidos;
    ''' nothing in this class clears it, so validating twice on one instance appends the rows a
    ''' second time.
    ''' </summary>
    Private _listaPedidos As List(Of ItensPedidosFechamento) = New List(Of ItensPedidosFechamento)
    Private _ListaVoltaLogExecucao As New List(Of VoltaLogExecucaoInfo)
    Private _DicDescComposicoes As New Dictionary(Of String, String)
    Private _DicUltimoNumLogMes As New Dictionary(Of String, Integer)

    Private _listaInsumosVerbaComSaldo As New List(Of InsumosVerbaSaldoPL)
    Private _ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux As New List(Of InsumosVerbaSaldoPL)
    Private _ListaInsumosVerbaComSaldoDistribuindoPorPeriodo As New List(Of SiPendDistribuidoTransfPeriodoMes)
    Private _listaInsumosQtdeComSaldo As New List(Of InsumosQuantidadeSaldoPL)
    Private _usuario As String
    Private _moedaAtiva As String
    Private _validarDesembolso As Boolean

    Private _comandosEmSQL As New ComandosSQLNoQuery

#Region "Indicadores de usuarios com acesso a multiplas obras e suporte."

    Private _CommitUsuarioSuporte As Boolean 'Indica que o acesso eh normal.

#End Region

#End Region

#Region "Propriedades Públicas"

    Public Property ParamExclusaoFechamentoMes() As ParamExclusaoFechamentoMes
        Get
            Return _ParamExclusaoFechamentoMes
        End Get
        Set(value As ParamExclusaoFechamentoMes)
            _ParamExclusaoFechamentoMes = value
        End Set
    End Property
    Public Property ListSIMesReaberto() As List(Of SIMesReaberto)
        Get
            Return _ListSIMesReaberto
        End Get
        Set(value As List(Of SIMesReaberto))
            _ListSIMesReaberto = value
        End Set
    End Property

    Public Property PossuiMesObraFechado As Boolean
        Get
            Return _PossuiMesObraFechado
        End Get
        Set(value As Boolean)
            _PossuiMesObraFechado = value
        End Set
    End Property
    Public Property Sistema() As String
        Get
            Return _Sistema
        End Get
        Set(value As String)
            _Sistema = value
        End Set
    End Property

#End Region

#Region "Propriedades Exposta"
    ''' <summary>
    ''' Gerencia os eventos da classe
    ''' </summary>
    ''' <param name="Origem">Indica de onde foi solicitada a instância dos eventos.</param>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public ReadOnly Property EventosAcoesValue(Optional Origem As [Eventos].ObrasEventos.EnOrigem = [Eventos].ObrasEventos.EnOrigem.Outros) As [Eventos].ObrasEventos
        Get
            ' Each read with the ProUAU origin builds and stores a fresh instance, so a reference
            ' a caller obtained earlier is no longer the one later reads return; any other origin
            ' returns the stored instance as it is.
            If Origem = [Eventos].ObrasEventos.EnOrigem.ProUAU Then
                Me._EventosAcoesValue = New [Eventos].ObrasEventos([Eventos].ObrasEventos.EnOrigem.ProUAU)
            End If
            Return Me._EventosAcoesValue
        End Get
    End Property
    ''' <summary>
    ''' Propriedade que contém a descrição da empresa
    ''' </summary>
    Public Property DescEmpresa As String
        Get
            Return _descEmpresa
        End Get
        Set(value As String)
            _descEmpresa = value
        End Set
    End Property
    ''' <summary>
    ''' Propriedade que contém a descrição da obra
    ''' </summary>
    Public Property DescObra As String
        Get
            Return _descObra
        End Get
        Set(value As String)
            _descObra = value
        End Set
    End Property
    ''' <summary>
    ''' Propriedade que informa se o sistema deve fechar o mês automáticamente 
    ''' para todas as obras superiores à obra onde está sendo feito o fechamento.
    ''' </summary>
    Public Property FecharMesAutomaticoObra As Boolean
        Get
            Return _fecharMesAutomaticoObra
        End Get
        Set(value As Boolean)
            _fecharMesAutomaticoObra = value
        End Set
    End Property
    ''' <summary>
    ''' Propriedade que contém a lista de parcelas a prorrogar
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaParcelasProrrogacao As List(Of DadosParcelaProc)
        Get
            Return _listaParcelasProrrogacao
        End Get
        Set(value As List(Of DadosParcelaProc))
            _listaParcelasProrrogacao = value
        End Set
    End Property
    ''' <summary>
    ''' Generic lists cannot be marshalled to COM, so this and the other List properties marked this
    ''' way are hidden from COM clients and are usable only from .NET.
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaParcelasSemConfQ As List(Of DadosParcelaProc)
        Get
            Return _listaProcessosSemConfQ
        End Get
        Set(value As List(Of DadosParcelaProc))
            _listaProcessosSemConfQ = value
        End Set
    End Property
    ''' <summary>
    ''' Propriedade que contém a lista de dados das obras para o fechamento do mês
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaDadosObrasFech As List(Of DadosObraFecharMes)
        Get
            Return _listaDadosObrasFech
        End Get
        Set(value As List(Of DadosObraFecharMes))
            _listaDadosObrasFech = value
        End Set
    End Property
    ''' <summary>
    ''' Propriedade que contém a lista de PLs de valor previsto com serviço fechados
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaServicosSemAcompanhamento As List(Of ServicoFechadoInfo)
        Get
            Return _listaServicosSemAcompanhamento
        End Get
        Set(value As List(Of ServicoFechadoInfo))
            _listaServicosSemAcompanhamento = value
        End Set
    End Property
    ''' <summary>
    ''' Propriedade que contém a lista de PLs de serviço que possuem ordem de serviço de aprovação e estão em acompanhamento.
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaServicosAprovados As List(Of ServicosFechadosAprov)
        Get
            Return _listaServicosAprovados
        End Get
        Set(value As List(Of ServicosFechadosAprov))
            _listaServicosAprovados = value
        End Set
    End Property
    ''' <summary>
    ''' Propriedade que contém a lista de itens de pedidos de frete
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaPedidosFrete As List(Of ItensPedidosFechamento)
        Get
            Return _listaPedidosFrete
        End Get
        Set(value As List(Of ItensPedidosFechamento))
            _listaPedidosFrete = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing this list between validation and transfer changes exactly which items
    ''' ExecutarAcoesTransferirItensPedidos sends for transfer.
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaPedidos As List(Of ItensPedidosFechamento)
        Get
            Return _listaPedidos
        End Get
        Set(value As List(Of ItensPedidosFechamento))
            _listaPedidos = value
        End Set
    End Property
    Public Property ListaVoltaLogExecucao As List(Of VoltaLogExecucaoInfo)
        Get
            Return Me._ListaVoltaLogExecucao
        End Get
        Set(value As List(Of VoltaLogExecucaoInfo))
            Me._ListaVoltaLogExecucao = value
        End Set
    End Property

    ''' <summary>
    ''' Dicionário de código de composição e descrição.
    ''' </summary>
    Public Property DicDescComposicoes() As Dictionary(Of String, String)
        Get
            Return Me._DicDescComposicoes
        End Get
        Set(value As Dictionary(Of String, String))
            Me._DicDescComposicoes = value
        End Set
    End Property
    ''' <summary>
    ''' Último num de log utilizado para cada mês
    ''' </summary>
    Public Property DicUltimoNumLogMes() As Dictionary(Of String, Integer)
        Get
            Return Me._DicUltimoNumLogMes
        End Get
        Set(value As Dictionary(Of String, Integer))
            Me._DicUltimoNumLogMes = value
        End Set
    End Property


    ''' <summary>
    ''' Propriedade que contém a lista de insumos verba com saldo a ser remanejado
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaInsumosVerbaComSaldo As List(Of InsumosVerbaSaldoPL)
        Get
            Return _listaInsumosVerbaComSaldo
        End Get
        Set(value As List(Of InsumosVerbaSaldoPL))
            _listaInsumosVerbaComSaldo = value
        End Set
    End Property
    ''' <summary>
    ''' Lista de informações do saldo pendente para distribuição entre os Ps
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux As List(Of InsumosVerbaSaldoPL)
        Get
            Return _ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux
        End Get
        Set(value As List(Of InsumosVerbaSaldoPL))
            _ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux = value
        End Set
    End Property

    <ComVisible(False)>
    Public Property ListaInsumosVerbaComSaldoDistribuindoPorPeriodo As List(Of SiPendDistribuidoTransfPeriodoMes)
        Get
            Return _ListaInsumosVerbaComSaldoDistribuindoPorPeriodo
        End Get
        Set(value As List(Of SiPendDistribuidoTransfPeriodoMes))
            _ListaInsumosVerbaComSaldoDistribuindoPorPeriodo = value
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que contém a lista de insumos quantidade com saldo a ser remanejado
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaInsumosQtdeComSaldo As List(Of InsumosQuantidadeSaldoPL)
        Get
            Return _listaInsumosQtdeComSaldo
        End Get
        Set(value As List(Of InsumosQuantidadeSaldoPL))
            _listaInsumosQtdeComSaldo = value
        End Set
    End Property
    ''' <summary>
    ''' Propriedade que contém o usuário do UAU logado
    ''' </summary>
    Public Property usuario As String
        Get
            Return _usuario
        End Get
        Set(value As String)
            _usuario = value
        End Set
    End Property
    ''' <summary>
    ''' Propriedade que contém a moeda ativa na instalação do sistema
    ''' </summary>
    Public Property MoedaAtiva() As String
        Get
            Return _moedaAtiva
        End Get
        Set(value As String)
            _moedaAtiva = value
        End Set
    End Property
    ''' <summary>
    ''' Indica se o desembolso devera ser validado antes de gerar o processo de pagamento
    ''' </summary>
    Public Property ValidarDesembolso() As Boolean
        Get
            Return _validarDesembolso
        End Get
        Set(value As Boolean)
            _validarDesembolso = value
        End Set
    End Property

#Region "Indicadores de usuarios com acesso a multiplas obras e suporte."

    Public Property CommitUsuarioSuporte() As Boolean
        Get
            Return _CommitUsuarioSuporte
        End Get
        Set(value As Boolean)
            _CommitUsuarioSuporte = value
        End Set
    End Property

    Private _identificadoresVolta As String
    Public Property IdentificadoresVolta() As String
        Get
            Return _identificadoresVolta
        End Get
        Set(value As String)
            _identificadoresVolta = value
        End Set
    End Property


#End Region

#End Region

#Region "Acoes Web"

    ''' <summary>
    ''' Executa a validação.
    ''' Nao será feito processamento no UAU. Todos as informações para a validação serão levantadas por este evento.
    ''' </summary>
    Public Function ExecutarAcoesPreFechamentoTransferirItemPed(ByVal dadosObra As DadosObraFecharMes, ByVal mesFechamento As Date) As ResultadoExecucao
        Try
            ExecutarAcoesPreFechamentoTransferirItemPed = New ResultadoExecucao With {.Sucesso = False}
            ' The whole result comes from ValidacoesTransferirItensPedidos, including its side
            ' effects on the two item lists; any exception reaches the caller unchanged.
            Return ValidacoesTransferirItensPedidos(dadosObra, mesFechamento)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Sucesso True only when neither the order list nor the freight list produced
    ''' pending-item messages; along the way it appends rows to ListaPedidos and ListaPedidosFrete
    ''' and may set dadosObra.DadosParaTransferir.
    ''' </summary>
    Public Function ValidacoesTransferirItensPedidos(dadosObra As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao With {.Sucesso = True}

            ' Starts True so that when the message step is skipped the extra lookups below still
            ' run.
            Dim ValidacaoStatusCotacao As Boolean = True

            Dim rs As Recordset = New Recordset()

            ' Each query gets the month being closed and the MesSubsequente of the first entry in
            ' listaMesesFechamento; First throws on an empty sequence, so that list must hold at
            ' least one month.
            rs = ConsultarItemPedSiTransferirAutomatico(dadosObra.Empresa, dadosObra.Obra,
                                                 mesFechamento, dadosObra.listaMesesFechamento.First.MesSubsequente)
            Me.ListaPedidos.AddRange(Me.MontarListaItensPedidoDoFechamento(rs, False))
            ' MontarListaItensPedidoDoFechamento reads to EOF but leaves the recordset open, so it
            ' is closed here before rs is reassigned.
            rs.Close()

            rs = ConsultarTranspSiTransferirAutomatico(dadosObra.Empresa, dadosObra.Obra,
                                                mesFechamento, dadosObra.listaMesesFechamento.First.MesSubsequente)
            ' Freight rows are read with transporte True because only this recordset has the
            ' *_TransSi columns.
            Me.ListaPedidosFrete.AddRange(Me.MontarListaItensPedidoDoFechamento(rs, True))
            rs.Close()

            ' Only with value 0 are pending items turned into log entries and a failed result;
            ' with any other value both flags stay True and the code goes straight to the extra
            ' lookups.
            If dadosObra.infoVoltaAutomatico.AcaoPedidosEmCotacao_va = 0 Then
                ' Both calls run whatever the first returns, so orders and freight each get their
                ' own log entries; each call returns False whenever its list holds any item.
                ValidacaoStatusCotacao = Me.MontarMensagemItemPedidoATransferir(Me.ListaPedidos, dadosObra)
                resultado.Sucesso = Me.MontarMensagemItemPedidoATransferir(Me.ListaPedidosFrete, dadosObra)
            End If

            ' Rows from processes and requisitions are added only when validation passed, so after
            ' a failure the lists hold only the rows loaded above.
            If ValidacaoStatusCotacao And resultado.Sucesso Then
                rs = BuscarItemPedSIProcNaoAcompanhadosPedidos(dadosObra.Empresa, dadosObra.Obra,
                                                               mesFechamento, dadosObra.listaMesesFechamento.First.MesSubsequente)
                Me.ListaPedidos.AddRange(Me.MontarListaItensPedidoDoFechamento(rs, False))
                rs.Close()

                rs = BuscarItemPedSIProcNaoAcompanhadosRequisicoes(dadosObra.Empresa, dadosObra.Obra,
                                                                   mesFechamento, dadosObra.listaMesesFechamento.First.MesSubsequente)
                Me.ListaPedidos.AddRange(Me.MontarListaItensPedidoDoFechamento(rs, False))
                rs.Close()

                ' DadosParaTransferir is only ever set to True here, never cleared, and it counts
                ' rows from all four queries together.
                If Me.ListaPedidosFrete.Count > 0 OrElse Me.ListaPedidos.Count > 0 Then
                    dadosObra.DadosParaTransferir = True
                End If
            End If

            ' Combines the two message outcomes. Example: pending orders and no freight give
            ' ValidacaoStatusCotacao False and Sucesso True, so the final result is False.
            If resultado.Sucesso Then resultado.Sucesso = ValidacaoStatusCotacao

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Transfers items only when AcaoPedidosEmCotacao_va is 1; any other value returns Sucesso True
    ''' without touching the lists. It depends on the lists that ValidacoesTransferirItensPedidos
    ''' filled on this same instance.
    ''' </summary>
    Public Function ExecutarAcoesTransferirItensPedidos(dadosObra As DadosObraFecharMes, mesFechar As Date) As ResultadoExecucao
        Try

            Dim resultado As New ResultadoExecucao With {.Sucesso = True}

            Select Case dadosObra.infoVoltaAutomatico.AcaoPedidosEmCotacao_va
                Case 1
                    ' With an empty order list resultado keeps its initial True, so freight items
                    ' are still transferred.
                    If Me.ListaPedidos.Count > 0 Then
                        resultado = TransferirItemPedSIAutomatico(Me.ListaPedidos, Me.usuario, Me._repServicoAnterior, False)
                    End If
                    If Me.ListaPedidosFrete.Count > 0 AndAlso resultado.Sucesso Then
                        ' The freight transfer only runs when the order transfer succeeded,
                        ' so an order failure is what the caller sees.
                        resultado = TransferirItemPedSIAutomatico(Me.ListaPedidosFrete, Me.usuario, Me._repServicoAnterior, True)
                    End If
            End Select

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    <ComVisible(False)>
    Public Function MontarListaItensPedidoDoFechamento(recordPedidos As Recordset, transporte As Boolean) As List(Of ItensPedidosFechamento)
        Try
            Dim listPedidos As New List(Of ItensPedidosFechamento)
            While Not recordPedidos.EOF
                Dim item As New ItensPedidosFechamento
                ' Only PlMes_pedsiDest and Ins_cins are checked for DBNull below; every other
                ' column is assigned directly.
                item.Empresa = recordPedidos.Fields("Empresa").Value
                item.Obra = recordPedidos.Fields("Obra").Value
                item.Produto = recordPedidos.Fields("Prod").Value
                item.Contrato = recordPedidos.Fields("Contrato").Value
                item.ItemPl = recordPedidos.Fields("Item").Value
                item.Servico = recordPedidos.Fields("Comp").Value
                item.InsumoPl = recordPedidos.Fields("InsumoPL").Value
                item.MesPl = recordPedidos.Fields("MesPL").Value
                item.MesPlSaldo = recordPedidos.Fields("Mes_pls").Value
                item.InsumoPed = recordPedidos.Fields("Insumo").Value
                item.NumeroPed = recordPedidos.Fields("NumPed").Value
                item.ItemPed = recordPedidos.Fields("ItemPed").Value
                item.QtdePed = recordPedidos.Fields("Qtde").Value
                item.G1G2 = recordPedidos.Fields("G1G2_ins").Value
                item.QtdeServ = recordPedidos.Fields("Qdade_pls").Value
                item.ProdEquip = recordPedidos.Fields("ProdEq_plt").Value
                item.PrecoIns = recordPedidos.Fields("preco_cins").Value
                'Preenchimento de Insumo e Mês PL de Destino, caso exista
                If Not IsDBNull(recordPedidos.Fields("PlMes_pedsiDest").Value) Then item.MesPlDest = recordPedidos.Fields("PlMes_pedsiDest").Value
                ' When either column is null, MesPlDest or InsumoCins keeps the value a new
                ' ItensPedidosFechamento starts with.
                If Not IsDBNull(recordPedidos.Fields("Ins_cins").Value) Then item.InsumoCins = recordPedidos.Fields("Ins_cins").Value
                ' The same item type serves both lists: freight rows fill the quotation fields
                ' from the *_TransSi columns, and order rows get zeros and an empty Cap instead.
                If transporte Then
                    item.NumeroCot = recordPedidos.Fields("Numcot_TransSi").Value
                    item.CondicaoPg = recordPedidos.Fields("CondPag_TransSi").Value
                    item.CodigoForn = recordPedidos.Fields("CodForn_TransSi").Value
                    item.Cap = recordPedidos.Fields("CapIns_TransSi").Value
                Else
                    item.NumeroCot = 0
                    item.CondicaoPg = 0
                    item.CodigoForn = 0
                    item.Cap = ""
                End If
                listPedidos.Add(item)
                recordPedidos.MoveNext()
            End While
            Return listPedidos

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta a mensagem de itens de pedido a transferir
    ''' </summary>
    <ComVisible(False)>
    Public Function MontarMensagemItemPedidoATransferir(listPed As List(Of ItensPedidosFechamento), dadosObra As DadosObraFecharMes) As Boolean
        Try
            Dim mensItens As String = String.Empty
            Dim mensCabec As String = String.Empty
            Dim mensFinal As String = String.Empty
            Dim sucess As Boolean = True
            ' Nothing gives the Date its default value, which the loop below treats as meaning no
            ' month has been seen yet.
            Dim mesAtual As Date = Nothing
            Dim numContador As Integer = 0

            If listPed.Count = 0 Then Return True

            ' The header takes Empresa and Obra from the first item only, together with
            ' DescEmpresa and DescObra, which must be set beforehand; the same header opens every
            ' per-month log entry.
            mensCabec = "Não será possível realizar o fechamento do mês, pois existem itens de pedidos pendentes no mês" &
                            vbNewLine & "Empresa : " & listPed.Item(0).Empresa & " - " & Me.DescEmpresa &
                            vbNewLine & "Obra    : " & listPed.Item(0).Obra & " - " & Me.DescObra &
                            vbNewLine

            mensFinal = "Exclua os pedidos de compra, ou finalize o processo de compra dos pedidos, gerando os processos de pagamento."

            ' A case-insensitive set, so each code is looked up only once even when it appears
            ' with different letter case; empty codes are left out.
            Dim codigos As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

            For Each item In listPed
                If Not String.IsNullOrEmpty(item.InsumoPed) Then codigos.Add(item.InsumoPed)
                If Not String.IsNullOrEmpty(item.InsumoPl) Then codigos.Add(item.InsumoPl)
                If Not String.IsNullOrEmpty(item.Servico) Then codigos.Add(item.Servico)
            Next

            ' One query for all codes replaces a separate lookup for each item.
            Dim dicDescricao = CarregarDescricoes(codigos)

            ' Sorting by MesPl keeps items of the same month together, which the flush logic
            ' depends on. Example: months Mar, Mar, Apr give three passes; the Apr pass flushes
            ' both Mar items as one entry, and as the last pass it then flushes the Apr item as a
            ' second entry.
            For Each item In listPed.OrderBy(Function(x) x.MesPl)
                sucess = False
                ' Counts items in sorted order; when the count reaches listPed.Count the current
                ' item is the last, and its text is flushed at the end of this pass.
                numContador += 1

                ' When the month changes and a month was already seen, the text gathered so
                ' far is written under the previous month before this item is added.
                If item.MesPl <> mesAtual AndAlso mesAtual <> Nothing Then
                    AddLogFechamentoAutomatico(dadosObra, mesAtual, 2, mensCabec & mensItens & mensFinal, 1, False)
                    mensItens = ""
                End If

                ' Descriptions that came from Composicoes carry the "(Tipo-Servico) " prefix that
                ' CarregarDescricoes adds to them.
                Dim descrInsumoPed = GetDescricao(dicDescricao, item.InsumoPed)
                Dim descrInsumoPl = GetDescricao(dicDescricao, item.InsumoPl)
                Dim descrServico = GetDescricao(dicDescricao, item.Servico)

                ' The prefix shows that the order code matched a Composicoes row, so the line is
                ' labelled as a service and the prefix is removed from the text.
                If descrInsumoPed.StartsWith("(Tipo-Servico)") Then
                    mensItens = mensItens & "Serviço Ped.: " & item.InsumoPed & " - " & descrInsumoPed.Replace("(Tipo-Servico) ", "") & vbNewLine
                Else
                    mensItens = mensItens & "Insumo Ped.: " & item.InsumoPed & " - " & descrInsumoPed & vbNewLine
                End If

                mensItens = mensItens &
                    "Insumo PL  : " & item.InsumoPl & " - " & descrInsumoPl.Replace("(Tipo-Servico) ", "") & vbNewLine &
                    "Serviço    : " & item.Servico & " - " & descrServico.Replace("(Tipo-Servico) ", "") & vbNewLine &
                    "Item PL    : " & item.ItemPl & vbNewLine &
                    "Produto    : " & item.Produto & vbNewLine &
                    "Contrato   : " & item.Contrato & vbNewLine &
                    "Num. Pedido: " & item.NumeroPed & vbNewLine &
                    vbNewLine

                ' At the last item the header, the gathered item text and the footer are
                ' written as one log entry under this item's month, and the item text is
                ' cleared.
                If numContador = listPed.Count Then
                    AddLogFechamentoAutomatico(dadosObra, item.MesPl, 2, mensCabec & mensItens & mensFinal, 1, False)
                    mensItens = ""
                End If
                ' Updated after the checks so the next pass compares its month with this item's
                ' month.
                mesAtual = item.MesPl
            Next

            Return sucess

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a case-insensitive map from code to description, drawing on InsumosGeral and
    ''' Composicoes in a single round trip.
    ''' </summary>
    Private Function CarregarDescricoes(chaves As HashSet(Of String)) As Dictionary(Of String, String)
        Dim dic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ' An empty set returns an empty map without running a query, since an empty IN () list is
        ' not valid SQL.
        If chaves.Count = 0 Then Return dic

        ' Each code becomes a quoted SQL literal with any single quote doubled, so the code A'1
        ' becomes 'A''1'; the same list feeds both halves of the UNION.
        Dim inList = String.Join(",", chaves.Select(Function(c) "'" & c.Replace("'", "''") & "'"))

        ' Rows from Composicoes get the "(Tipo-Servico) " prefix, which
        ' MontarMensagemItemPedidoATransferir tests for and then strips.
        Dim rs = (New InsumosGeral).LoadSqlRecordset(
            "
                SELECT Cod_ins AS Codigo, Descr_ins AS Descricao
                FROM InsumosGeral
                WHERE Cod_ins IN (" & inList & ")
                UNION ALL
                SELECT Cod_comp AS Codigo, '(Tipo-Servico) ' + Descr_comp AS Descricao
                FROM Composicoes
                WHERE Cod_comp IN (" & inList & ")
"
        )

        While Not rs.EOF
            Dim codigo As String = rs.Fields("Codigo").Value
            Dim descricao As String = rs.Fields("Descricao").Value

            ' A code found in both tables keeps the first row read; later duplicates are skipped,
            ' so Add never throws.
            If Not dic.ContainsKey(codigo) Then
                dic.Add(codigo, descricao)
            End If
            rs.MoveNext()
        End While
        ' The recordset is closed here, unlike the ones returned by
        ' MontarListaItensPedidoDoFechamento's callers, because it never leaves this method.
        rs.Close()

        Return dic
    End Function

#End Region

End Class
