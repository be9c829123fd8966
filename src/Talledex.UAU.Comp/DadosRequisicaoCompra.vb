' These are two mutable holder classes with no validation. DadosRequisicaoCompra gathers the state
' of a purchase request while it is built: the selected order, item lists, links, the due date and
' the generated request numbers. CondicaoPgtoFaturamento holds the billing terms and is nested in
' it. Callers grow the lists through the Adicionar methods or replace them through the properties.
' Each property only reads or writes its backing field.
Imports Talledex.UAU.Repositorio
''' <summary>
''' Holds the state of a purchase request being generated.
''' </summary>
Public Class DadosRequisicaoCompra
    ''' <summary>
    ''' The lists and the payment condition start out non-null, so the Adicionar methods work
    ''' without any setup.
    ''' </summary>
    Private _Pedido As New PedidosInfo
    ''' <summary>
    ''' These three Byte fields read as 0 until set, and nothing here limits which values they take.
    ''' </summary>
    Private _tipoPedidoSelecionado As Byte
    Private _controlaEstoque As Byte
    Private _acompanhaEntrega As Byte
    ''' <summary>
    ''' This is 0 until a request number is written back, and the string fields below are Nothing
    ''' until set.
    ''' </summary>
    Private _numRequisicaoGerada As Integer
    Private _numRequisicoesGeradas As String
    Private _AtualizouReq As Boolean
    Private _listaItemReqMat As New List(Of GerItensCotacao.InfoItensCot_temp)
    ''' <summary>
    ''' This field is Public, so it can be replaced directly as well as through ListaItemReqServ.
    ''' Both routes write the same field.
    ''' </summary>
    Public _listaItemReqServ As New List(Of GerItensCotacao.InfoItensCotServ_temp)
    Private _listaVinculos As New List(Of ItemPedSIInfo)
    ''' <summary>
    ''' Holds Date.MinValue until it is set.
    ''' </summary>
    Private _dataVencimento As Date
    ''' <summary>
    ''' Its own Justificativa is created along with it, so CondicaoPagtoFaturamento.Justificativa
    ''' can be read without a null check unless one of the two setters is given Nothing.
    ''' </summary>
    Private _condicaoPagtoFaturamento As New CondicaoPgtoFaturamento
    Private _todosPedReqGerados As String
    Private _fornecedorRequisicaoCompra As Integer


    ''' <summary>
    ''' The setter accepts Nothing, and the getter then returns Nothing until a new PedidosInfo is
    ''' set.
    ''' </summary>
    Public Property Pedido() As PedidosInfo
        Get
            Return _Pedido
        End Get
        Set(ByVal value As PedidosInfo)
            _Pedido = value
        End Set
    End Property

    Public Property NumRequisicaoGerada() As Integer
        Get
            Return _numRequisicaoGerada
        End Get
        Set(ByVal value As Integer)
            _numRequisicaoGerada = value
        End Set
    End Property

    Public Property numRequisicoesGeradas() As String
        Get
            Return _numRequisicoesGeradas
        End Get
        Set(ByVal value As String)
            _numRequisicoesGeradas = value
        End Set
    End Property
    Public Property AtualizouReq() As Boolean
        Get
            Return _AtualizouReq
        End Get
        Set(ByVal value As Boolean)
            _AtualizouReq = value
        End Set
    End Property
    Public Property tipoPedidoSelecionado() As Byte
        Get
            Return _tipoPedidoSelecionado
        End Get
        Set(ByVal value As Byte)
            _tipoPedidoSelecionado = value
        End Set
    End Property

    Public Property ControlaEstoque() As Byte
        Get
            Return _controlaEstoque
        End Get
        Set(ByVal value As Byte)
            _controlaEstoque = value
        End Set
    End Property

    Public Property AcompanhaEntrega() As Byte
        Get
            Return _acompanhaEntrega
        End Get
        Set(ByVal value As Byte)
            _acompanhaEntrega = value
        End Set
    End Property

    Public Property ListaItemReqMat() As List(Of GerItensCotacao.InfoItensCot_temp)
        Get
            Return _listaItemReqMat
        End Get
        Set(ByVal value As List(Of GerItensCotacao.InfoItensCot_temp))
            ' Setting Nothing makes the next AdicionarListaItemReqMat call throw.
            _listaItemReqMat = value
        End Set
    End Property


    ''' <summary>
    ''' This adds to the field directly, not through the property. The result is the same, because
    ''' the property returns that field.
    ''' </summary>
    Public Sub AdicionarListaItemReqMat(ByVal info As GerItensCotacao.InfoItensCot_temp)
        Try
            ' There is no duplicate check, so adding the same instance twice puts it in the list
            ' twice.
            _listaItemReqMat.Add(info)
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace, so the Try block
            ' changes nothing about what callers see.
            Throw
        End Try
    End Sub
    Public Property ListaItemReqServ() As List(Of GerItensCotacao.InfoItensCotServ_temp)
        Get
            Return _listaItemReqServ
        End Get
        Set(ByVal value As List(Of GerItensCotacao.InfoItensCotServ_temp))
            _listaItemReqServ = value
        End Set
    End Property

    ''' <summary>
    ''' Goes through the property, so a list that was replaced through ListaItemReqServ is the
    ''' one that grows.
    ''' </summary>
    Public Sub AdicionarListaItemPedServAcordo(ByVal info As GerItensCotacao.InfoItensCotServ_temp)
        Try
            ' If ListaItemReqServ was set to Nothing, this raises NullReferenceException, which
            ' the Catch passes on.
            ListaItemReqServ.Add(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Property ListaVinculos() As List(Of ItemPedSIInfo)
        Get
            Return _listaVinculos
        End Get
        Set(ByVal value As List(Of ItemPedSIInfo))
            _listaVinculos = value
        End Set
    End Property

    ''' <summary>
    ''' Adds to the list currently held by ListaVinculos.
    ''' </summary>
    Public Sub AdicionarListaVinculo(ByVal info As ItemPedSIInfo)
        Try
            ' Links are appended in call order, with no duplicate or null check on info.
            ListaVinculos.Add(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Property DataVencimento As Date
        Get
            Return _dataVencimento
        End Get
        Set(value As Date)
            ' Any Date is stored as given, including dates in the past.
            _dataVencimento = value
        End Set
    End Property
    Public Property CondicaoPagtoFaturamento() As CondicaoPgtoFaturamento
        Get
            Return _condicaoPagtoFaturamento
        End Get
        Set(ByVal value As CondicaoPgtoFaturamento)
            ' This replaces the whole object. Code that kept a reference to the earlier instance
            ' still sees the old terms.
            _condicaoPagtoFaturamento = value
        End Set
    End Property

    Public Property TodosPedReqGerados As String
        Get
            Return _todosPedReqGerados
        End Get
        Set(value As String)
            _todosPedReqGerados = value
        End Set
    End Property
    Public Property fornecedorRequisicaoCompra As Integer
        Get
            Return _fornecedorRequisicaoCompra
        End Get
        Set(ByVal value As Integer)
            _fornecedorRequisicaoCompra = value
        End Set
    End Property

End Class

''' <summary>
''' Payment and delivery terms used for direct billing.
''' </summary>
Public Class CondicaoPgtoFaturamento
    ''' <summary>
    ''' Int16 and Short are the same type, so the property converts nothing. The range is -32768 to
    ''' 32767, and the value is 0 until set.
    ''' </summary>
    Private _diasEmissao As Int16
    ''' <summary>
    ''' Nothing on a Date means Date.MinValue, not an empty value.
    ''' </summary>
    Private _dataEntrega As Date = Nothing
    ''' <summary>
    ''' Starts as an empty justification, so it is never Nothing unless set that way.
    ''' </summary>
    Private _justificativa As New JustificativaReqCompFatDiretoInfo

    Public Property DiasEmissao As Short
        Get
            Return _diasEmissao
        End Get
        Set(value As Short)
            _diasEmissao = value
        End Set
    End Property

    Public Property DataEntrega As Date
        Get
            Return _dataEntrega
        End Get
        Set(ByVal value As Date)
            ' DataEntrega is not checked against DataVencimento or any other date in this code.
            _dataEntrega = value
        End Set
    End Property


    Public Property Justificativa As JustificativaReqCompFatDiretoInfo
        Get
            Return _justificativa
        End Get
        Set(value As JustificativaReqCompFatDiretoInfo)
            ' Assigning Nothing here removes the non-null starting justification for later
            ' readers.
            _justificativa = value
        End Set
    End Property
End Class
