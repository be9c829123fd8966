' Holds the inputs of one receipt operation (company, bank account, user, receipt type and origin,
' dates, boleto and financing flags, financial-control categories, Pix transaction id) together
' with the list of installments being received. Installments are added through AdicionarParcela
' into Parcelas, and the read-only DataVencimentoPrimeiraParcela and NumeroParcela read the first
' entry of that list, so at least one installment must be added before either is read. Most
' properties simply store what they are given, but UsuarioLogado upper-cases its text and
' LocalRecebimento keeps the enum as text. Dispose releases nothing, so the object can be used in
' a Using block without side effects.
Imports Talledex.UAU.Comp.EnumeradoresBoleto
Imports Talledex.UAU.Helpers.Recebiveis
Imports Talledex.UAU.Helpers.Recebiveis.Enumeradores
Imports Talledex.UAU.Vendas.DTOs.Estorno

Namespace DTOs.Recebimento
    ''' <summary>
    ''' ComClass makes Visual Basic generate the COM class and interfaces for the public members, so
    ''' COM clients can create and use this object as well as .NET code.
    ''' </summary>
    <ComClass()>
    Public Class DTOAssistenteRecebimento
        Implements IDisposable

        Public Sub New()
            ' Starting with an empty list lets AdicionarParcela and readers of Parcelas work on a
            ' fresh instance; PedidoReceb gets no such default and stays Nothing until it is
            ' assigned.
            Me.Parcelas = New List(Of DTORecebimentoParcela)
        End Sub

        Public Property Empresa As Integer

        Public Property SeuNumeroBoleto As Long

        Public Property SeuNumeroBoletoVB6 As String

        Public Property Banco As String

        Public Property Conta As String

        Public Property HistContabil As String

        Private _UsuarioLogado As String
        ''' <summary>
        ''' The text is upper-cased both when stored and when read, so "joao" is stored and returned
        ''' as "JOAO" and comparisons against it should use upper case.
        ''' </summary>
        Public Property UsuarioLogado As String
            Get
                ' ToUpper is called on the stored value, so reading before any assignment throws
                ' NullReferenceException; assigning Nothing throws in the setter for the same
                ' reason.
                Return _UsuarioLogado.ToUpper
            End Get
            Set(value As String)
                _UsuarioLogado = value.ToUpper
            End Set
        End Property

        Public Property TipoRecebimento As Enumeradores.EnumeradoresVenda.TipoRecebimento

        Public Property DataRecebimento As Date

        Public Property ValorJurosPreDatado As Double

        Public Property DataParcelaPreDatada As Date

        Private _LocalRecebimento As String
        ''' <summary>
        ''' The enum is kept in a String field: the setter converts it to its numeric text (for
        ''' example "2") and the getter turns that text back into the number with CInt.
        ''' </summary>
        Public Property LocalRecebimento As Enumeradores.EnumeradoresVenda.LocalRecebimento
            Get
                Return CInt(_LocalRecebimento)
            End Get
            Set(value As Enumeradores.EnumeradoresVenda.LocalRecebimento)
                _LocalRecebimento = value
            End Set
        End Property

        Public Property VencimentoResiduo As Byte

        Public Property QuebraParcela As Boolean

        Public Property GerarComentarioDaVenda As String

        Public Property conciliaAuto As Boolean

        Public Property OrigemRecebimento As Enumeradores.EnumeradoresVenda.OrigemRecebimento

        ''' <summary>
        ''' Appends one installment to Parcelas; the first one added becomes the source of
        ''' DataVencimentoPrimeiraParcela and NumeroParcela.
        ''' </summary>
        Public Sub AdicionarParcela(parcela As DTORecebimentoParcela)
            Try
                ' Parcelas has a public setter, so it can have been set to Nothing; a new list is
                ' created here so the add cannot fail on a null list.
                If IsNothing(Me.Parcelas) Then
                    Me.Parcelas = New List(Of DTORecebimentoParcela)
                End If

                Me.Parcelas.Add(parcela)
            Catch ex As Exception
                ' Throw without an argument rethrows the same exception with its stack trace, so
                ' the Try block changes nothing about how errors reach the caller.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Callers can replace or clear this list directly, bypassing AdicionarParcela; the order
        ''' of entries matters because index 0 feeds the two read-only properties below.
        ''' </summary>
        Public Property Parcelas As List(Of DTORecebimentoParcela)

        Private _dataDeCorrecao As Date
        Public Property DataDeCorrecao As Date
            Get
                Return _dataDeCorrecao
            End Get
            Set(value As Date)
                _dataDeCorrecao = value

            End Set
        End Property


        Private _recebimentoAntecipado As Boolean
        Public Property RecebimentoAntecipado As Boolean
            Get
                Return _recebimentoAntecipado
            End Get
            Set(value As Boolean)
                _recebimentoAntecipado = value

            End Set
        End Property

        Private _numControleFinanceiroVinculadoRecebimento As Integer
        Public Property NumControleFinanceiroVinculadoRecebimento As Integer
            Get
                Return _numControleFinanceiroVinculadoRecebimento
            End Get
            Set(value As Integer)
                _numControleFinanceiroVinculadoRecebimento = value

            End Set
        End Property

        Private _EhRecebimentoDeBoleto As Boolean
        Public Property EhRecebimentoDeBoleto As Boolean
            Get
                Return Me._EhRecebimentoDeBoleto
            End Get
            Set(ByVal Value As Boolean)
                Me._EhRecebimentoDeBoleto = Value
            End Set
        End Property

        Private _EhRecebimentoDeFinanciamentoAssociativo As Boolean
        Public Property EhRecebimentoDeFinanciamentoAssociativo As Boolean
            Get
                Return Me._EhRecebimentoDeFinanciamentoAssociativo
            End Get
            Set(ByVal Value As Boolean)
                Me._EhRecebimentoDeFinanciamentoAssociativo = Value
            End Set
        End Property

        Private _EhRecebimentoIntermediarioDigital As Boolean
        Public Property EhRecebimentoIntermediarioDigital As Boolean
            Get
                Return Me._EhRecebimentoIntermediarioDigital
            End Get
            Set(ByVal Value As Boolean)
                Me._EhRecebimentoIntermediarioDigital = Value
            End Set
        End Property

        Private _NomeTabelaTemporariaDosArquivosDeRetorno As String
        Public Property NomeTabelaTemporariaDosArquivosDeRetorno As String
            Get
                Return Me._NomeTabelaTemporariaDosArquivosDeRetorno
            End Get
            Set(ByVal Value As String)
                Me._NomeTabelaTemporariaDosArquivosDeRetorno = Value
            End Set
        End Property

        Private _MotivoExclusaoBoleto As OcorrenciaExclusaoBoleto
        Public Property MotivoExclusaoBoleto() As OcorrenciaExclusaoBoleto

            Get
                Return _MotivoExclusaoBoleto
            End Get

            Set(ByVal Value As OcorrenciaExclusaoBoleto)
                _MotivoExclusaoBoleto = Value
            End Set

        End Property

        Public ReadOnly Property DataVencimentoPrimeiraParcela() As Date
            Get
                ' Requires at least one installment: on an empty list this index throws
                ' ArgumentOutOfRangeException, and if Parcelas is Nothing it throws
                ' NullReferenceException.
                Return Me.Parcelas(0).DataVencimento
            End Get

        End Property

        Private _numeroParcela As Integer
        Public ReadOnly Property NumeroParcela() As Integer
            Get
                ' Like DataVencimentoPrimeiraParcela, this reads only the first installment, so
                ' with several installments it reports the number of whichever was added or placed
                ' first.
                Return Me.Parcelas(0).NumParc
            End Get

        End Property

        Private _acaoValorAcrescimoRecebido As AcaoValorAcrescimo
        Public Property AcaoValorAcrescimoRecebido As AcaoValorAcrescimo
            Get
                Return Me._acaoValorAcrescimoRecebido
            End Get
            Set(value As AcaoValorAcrescimo)
                Me._acaoValorAcrescimoRecebido = value
            End Set
        End Property

        Private _capControleFinanc As String
        Public Property CapControleFinanc As String
            Get
                Return _capControleFinanc
            End Get
            Set(value As String)
                _capControleFinanc = value
            End Set
        End Property

        Private _categControleFinanc As String
        Public Property CategControleFinanc As String
            Get
                Return _categControleFinanc
            End Get
            Set(value As String)
                _categControleFinanc = value
            End Set
        End Property

        Private _histContControleFinanc As String
        Public Property HistContControleFinanc As String
            Get
                Return _histContControleFinanc
            End Get
            Set(value As String)
                _histContControleFinanc = value
            End Set
        End Property

        Private _numeroPedido As Integer
        Public Property NumeroPedido As Integer
            Get
                Return _numeroPedido
            End Get
            Set(value As Integer)
                _numeroPedido = value
            End Set
        End Property

        Private _txidTransacaoPix As String
        Public Property TxidTransacaoPix As String
            Get
                Return _txidTransacaoPix
            End Get
            Set(value As String)
                _txidTransacaoPix = value
            End Set
        End Property

        Private _vincularNovaParcelaNoPedido As Integer
        ''' <summary>
        ''' The Boolean is kept in an Integer field: True is stored as -1 and False as 0, and
        ''' reading converts any nonzero value back to True.
        ''' </summary>
        Public Property VincularNovaParcelaNoPedido As Boolean
            Get
                Return Me._vincularNovaParcelaNoPedido
            End Get
            Set(ByVal value As Boolean)
                Me._vincularNovaParcelaNoPedido = value
            End Set
        End Property

        Private _PedidoReceb As List(Of String)
        ''' <summary>
        ''' The caller's list is stored by reference, so later changes to that list are seen through
        ''' this property.
        ''' </summary>
        Public Property PedidoReceb As List(Of String)
            Get
                Return _PedidoReceb
            End Get
            Set(value As List(Of String))
                _PedidoReceb = value
            End Set
        End Property

        Private _categControleFinancDeposito As String
        Public Property CategControleFinancDeposito As String
            Get
                Return _categControleFinancDeposito
            End Get
            Set(value As String)
                _categControleFinancDeposito = value
            End Set
        End Property


        Private _dataCreditoIntermediarioDigital As Date
        Public Property DataCreditoIntermediarioDigital As Date
            Get
                Return _dataCreditoIntermediarioDigital
            End Get
            Set(value As Date)
                _dataCreditoIntermediarioDigital = value

            End Set
        End Property

        ''' <summary>
        ''' Holds no resources; the body is empty, so calling Dispose, even more than once, has no
        ''' effect on the object's data.
        ''' </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose
        End Sub
    End Class
End Namespace
