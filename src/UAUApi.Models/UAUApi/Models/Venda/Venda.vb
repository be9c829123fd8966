' Holds one sale as a mutable model: scalar settings plus owned child objects and lists of
' clients, items, installments, taxes, commissions, insurance, index plans and comments. The
' constructor creates every child object and list, so a fresh instance has no Nothing members. The
' read-only totals are recomputed from those lists on every read. Dispose walks the same children,
' disposing each one and emptying its list. A flag stops the release from running twice.
Imports UAUApi.Models.Venda

Namespace UAUApi.Models.Venda
    ''' <summary>
    ''' The class implements IDisposable because the children it creates are themselves disposable
    ''' and are released through this object.
    ''' </summary>
    Public Class Venda : Implements IDisposable
        ''' <summary>
        ''' This flag is set only inside the disposing branch, so a call with disposing False leaves
        ''' it False and a later Dispose() still releases the children.
        ''' </summary>
        Private disposed As Boolean = False
        ''' <summary>
        ''' With disposing True, this releases the single child objects and every element of each
        ''' owned list. With False it does nothing. It is Overridable so a subclass can extend the
        ''' release.
        ''' </summary>
        Protected Overridable Overloads Sub Dispose(disposing As Boolean)
            If Not (Me.disposed) Then
                If (disposing) Then
                    ' The single child objects are checked for Nothing first, because the
                    ' properties are public and may have been reassigned after construction.
                    If AluguelShopping IsNot Nothing Then AluguelShopping.Dispose()
                    If Me.VendaVinculada IsNot Nothing Then Me.VendaVinculada.Dispose()
                    If Clientes IsNot Nothing Then
                        ' Each element is disposed before the list is cleared, so the sale keeps
                        ' no references to disposed children. An element that is Nothing would
                        ' raise NullReferenceException here and stop the remaining releases.
                        For Each obj In Clientes
                            obj.Dispose()
                        Next
                        Clientes.Clear()
                    End If
                    If Itens IsNot Nothing Then
                        For Each obj In Itens
                            obj.Dispose()
                        Next
                        Itens.Clear()
                    End If
                    If Parcelas IsNot Nothing Then
                        For Each obj In Parcelas
                            obj.Dispose()
                        Next
                        Parcelas.Clear()
                    End If
                    If Impostos IsNot Nothing Then
                        For Each obj In Impostos
                            obj.Dispose()
                        Next
                        Impostos.Clear()
                    End If
                    If Comissoes IsNot Nothing Then
                        For Each obj In Comissoes
                            obj.Dispose()
                        Next
                        Comissoes.Clear()
                    End If
                    If Seguros IsNot Nothing Then
                        For Each obj In Seguros
                            obj.Dispose()
                        Next
                        Seguros.Clear()
                    End If
                    If PlanosIndexadores IsNot Nothing Then
                        For Each obj In PlanosIndexadores
                            obj.Dispose()
                        Next
                        PlanosIndexadores.Clear()
                    End If
                    If Comentarios IsNot Nothing Then
                        For Each obj In Comentarios
                            obj.Dispose()
                        Next
                        Comentarios.Clear()
                    End If
                    If FinanciamentoImobiliario IsNot Nothing Then FinanciamentoImobiliario.Dispose()
                    ' The flag is set only after every child has been released. An exception in
                    ' any earlier Dispose call leaves it False, so a later call starts over.
                    Me.disposed = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' The public entry point releases the children through the disposing path and then tells
        ''' the garbage collector not to run a finalizer for this instance.
        ''' </summary>
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Every list and child object starts empty rather than Nothing. This lets the computed
        ''' totals and the Dispose loops run on a new sale without null checks on the lists.
        ''' </summary>
        Sub New()
            AluguelShopping = New AluguelDeShopping
            Me.VendaVinculada = New VendaVinculada
            Clientes = New List(Of ClienteDaVenda)
            Itens = New List(Of ItemDaVenda)
            Parcelas = New List(Of Parcela)
            Impostos = New List(Of ImpostoDaVenda)
            Comissoes = New List(Of ControleDeComissaoDaVenda)
            Seguros = New List(Of Seguro)
            PlanosIndexadores = New List(Of PlanoIndexadorDaVenda)
            Comentarios = New List(Of ComentarioDaVenda)
            StatusCobranca = New List(Of Integer)
            StatusEscritura = New List(Of Integer)
            ' StatusEscritura, StatusCobranca and Parametros are created here but are not touched
            ' by Dispose(Boolean).
            Parametros = New List(Of ParametrosDaVenda)
            FinanciamentoImobiliario = New VendasFinancImob
        End Sub
        Public Property Empresa As Int16
        Public Property Obra As String
        Public Property Numero As Integer
        Public Property ContratoDeMedicao As Integer
        Public Property CodigoVendedor As Integer?
        Public Property CpfCnpjVendedor As String
        Public ReadOnly Property ValorTotal As Decimal
            Get
                ' The total is gross item value minus direct commissions, recomputed on each read.
                ' Items 2×100 (commission 10) and 1×50 (commission 0) give 250 − 10 = 240. An
                ' empty list gives 0. Setting Itens to Nothing makes this throw.
                Return Itens.Sum(Function(totalVenda) CDec(totalVenda.Quantidade * totalVenda.Preco)) - Itens.Sum(Function(totalComissaoDireta) totalComissaoDireta.ValorComissaoDireta)
            End Get
        End Property
        Public Property PercentualJurosAtraso As Double
        Public Property Multa As Decimal
        Public Property Desconto As Decimal
        Public Property Usuario As String
        Public Property DataDaVenda As Date?
        Public Property StatusVenda As EnumeradoresVenda.StatusDaVenda
        Public Property Acrescimo As Decimal
        Public Property ContinuarCobrandoJurosContratualAoAtrasarParcela As EnumeradoresVenda.SimNao
        ''' <summary>
        ''' These status lists hold plain integers and start empty from the constructor.
        ''' </summary>
        Public Property StatusEscritura As List(Of Integer)
        Public Property StatusCobranca As List(Of Integer)
        Public Property PossuiReajusteAnual As Int16
        Public Property GerarResiduo As Int16
        Public Property CarenciaAtraso As Integer
        Public Property QuantidadeMesesRetroagirCorrecao As Integer
        Public Property DataBaseResiduo As Date?
        Public Property PossuiCorrecaoPorAtraso As Int16
        Public Property PossuiCorrecaoProRata As Int16
        Public Property DataCessaoDeDireito As Date?
        Public Property DataCancelamento As Date?
        Public Property CodigoDeDivulgacao As Short?
        Public Property CodigoFinalidade As Short?
        Public Property CobrarTaxaDeBoleto As EnumeradoresVenda.SimNao
        Public Property DataDeCadastro As Nullable(Of Date)
        Public Property ObraFiscal As String
        Public Property TipoDeVenda As EnumeradoresVenda.TipoDeVenda
        Public Property AluguelShopping As AluguelDeShopping
        Public Property DiaDoRepasse As Integer
        Public Property ValorProvisaoCurto As Decimal
        Public Property ValorProvisaoLongo As Decimal
        Public Property CapProvisaoCurto As String
        Public Property CapProvisaoLongo As String
        Public Property DiasCarenciaCorrecaoPorAtraso As Int32
        Public Property AnteciparCorrecao As Int16
        Public Property CobrarJurosPosChave As EnumeradoresVenda.SimNao
        Public Property DataInicioContrato As Date?
        Public Property DataFimContrato As Date?
        Public Property TipoDeFianca As EnumeradoresVenda.TipoDeFianca
        Public Property DadosDaFianca1 As String
        Public Property DadosDaFianca2 As String
        Public Property DadosDaFianca3 As String
        Public Property DataDaFianca As Date?
        Public Property ValorDaFianca As Decimal
        Public Property NomeSeguroIncendio As String
        Public Property ApoliceSeguroIncendio As String
        Public Property ValorSeguroIncendio As Decimal
        Public Property DataVencimentoSeguroIncendio As Date?
        Public Property CobrarMultaFracionada As EnumeradoresVenda.SimNao
        Public Property AnteciparJurosLinear As Int16
        Public Property ValorDescontoImposto As Decimal
        Public Property PeriodoDeReajuste As Integer
        Public Property HistoricoLancamentoContabilVenda As String
        Public Property HistoricoLancamentoContabilParcela As String
        Public Property HistoricoLancamentoContabilJurosCorrecao As String
        Public Property ZerarCorrecaoNegativa As Int16
        Public Property CobrarJurosPorAtrasoMensal As EnumeradoresVenda.SimNao
        Public Property CorrecaoCrescente As Int16
        Public Property EnviarSpedPisCofins As EnumeradoresVenda.SimNao
        Public Property ContratoCaixaEconomicaFederal As String
        Public Property Atividade As EnumeradoresVenda.Atividade
        Public Property ValorProvisaoCurtoBaixa As Decimal
        Public Property ValorProvisaoLongoBaixa As Decimal
        Public Property ValorProvisaoCurtoCessao As Decimal
        Public Property ValorProvisaoLongoCessao As Decimal
        Public Property CapProvisaoCurtoBaixa As String
        Public Property CapProvisaoLongoBaixa As String
        Public Property HistoricoLancamentoBaixaProvisao As String
        Public Property CobrarCorrecaoMaisProrataMesRecebimento As EnumeradoresVenda.SimNao
        Public Property CobrarJurosAnual As EnumeradoresVenda.SimNao
        Public Property PeriodoCobrancaDeJuros As Integer
        Public Property ValorPrestacaoDeServicos As Decimal
        Public Property AnteciparCorrecaoProximoPeriodo As Int16
        Public Property VendaVinculada As VendaVinculada
        Public Property CodigoUltimaManutencao As Integer?
        Public Property TributadoPeloRet As EnumeradoresVenda.SimNao
        Public Property TributacaoRET As String
        Public Property CodigoServico As Integer?
        ''' <summary>
        ''' The result is not stored; each read recomputes it from Impostos.
        ''' </summary>
        Public ReadOnly Property ValorTotalImposto As Decimal
            Get
                ' ValorImposto() is called once per tax on every read and each result is converted
                ' with CDec. Taxes of 12.5 and 7.5 give 20, and an empty list gives 0.
                Return Impostos.Sum(Function(imposto) CDec(imposto.ValorImposto()))
            End Get
        End Property
        Public ReadOnly Property ValorTotalComissao As Decimal
            Get
                ' The sum covers every commission record, each converted with CDec. An empty list
                ' gives 0. This total is separate from the direct commissions that ValorTotal
                ' subtracts from the items.
                Return Comissoes.Sum(Function(comissao) CDec(comissao.ValorDaComissao))
            End Get
        End Property

        ''' <summary>
        ''' This list has a setter like the others, so a caller may replace it after construction.
        ''' </summary>
        Public Property Parametros As List(Of ParametrosDaVenda)


        'Instancia de entidades.
        Public Property Clientes As List(Of ClienteDaVenda)
        ''' <summary>
        ''' The lists are publicly settable. Replacing one with Nothing makes Dispose skip it, and
        ''' for Itens, Impostos or Comissoes it makes the matching total throw.
        ''' </summary>
        Public Property Itens As List(Of ItemDaVenda)
        Public Property Parcelas As List(Of Parcela)
        Public Property Impostos As List(Of ImpostoDaVenda)
        Public Property Comissoes As List(Of ControleDeComissaoDaVenda)
        Public Property Seguros As List(Of Seguro)
        Public Property PlanosIndexadores As List(Of PlanoIndexadorDaVenda)


        ''' <summary>
        ''' Comments are disposed element by element like the other owned lists.
        ''' </summary>
        Public Property Comentarios As List(Of ComentarioDaVenda)
        ''' <summary>
        ''' This child object is created in the constructor and released last by Dispose(Boolean),
        ''' after all the lists.
        ''' </summary>
        Public Property FinanciamentoImobiliario As VendasFinancImob
    End Class
End Namespace
