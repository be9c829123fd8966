' Gathers the parts of a sales proposal in one object: the proposal header, clients, items,
' retention costs, indexer plans, insurance, commissions, installments and payment receipts, each
' held as its own type. The constructor creates most of these parts empty. It also has
' InicializaComissaoParcelamento build the commission installment table with a fixed 14-column
' schema, passing the field by reference so the new table lands in it. Comments, received
' installments, collection and the payment-receipt parts are not created and stay Nothing until a
' caller sets them. Properties only get and set fields, except UsuarioLogado, which upper-cases
' the name.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs

<Microsoft.VisualBasic.ComClass()>
Public Class DTOPropostaVenda
    Implements IDisposable

#Region "Atributos"
    Private _usuarioLogado As String

    Private _propostaVenda As PropostaVenda
    Private _clientes As PropostaClientes
    Private _ItensVenda As PropostaItens
    Private _custaRetencao As PropostaCustasRetencao
    Private _custaRetencaoParcela As PropostaCustasRetencaoParcela
    Private _PlanosIndexador As PropostaPlanoIndexador
    Private _Seguro As PropostaVendaSeguro
    Private _Comissoes As PropostaComissao
    Private _comissoesParcelamento As DataTable
    Private _Comentarios As List(Of DTOAssistenteVendaComentario)
    Private _Parcelas As PropostaParcela
    Private _parcelasRecebidas As PropostaParcelaRecebida
    Private _cap As PropostaCAP
    Private _Cobranca As DTOPopupCobranca
    Private _Shopping As PropostaShopping
    Private _RecebePgto As PropostaRecebePgto
    Private _RecebePgtoCartao As PropostaRecebePgtoCartao
    Private _recebePgtoDiv As PropostaRecebePgtoDiv
    Private _recebeAuto As PropostaRecebAuto
#End Region

#Region "Construtor"
    ''' <summary>
    ''' Creates eleven parts plus the commission table; any part not created here must be assigned
    ''' before a caller fills it.
    ''' </summary>
    Public Sub New()
        _propostaVenda = New PropostaVenda
        _clientes = New PropostaClientes
        _ItensVenda = New PropostaItens
        _custaRetencao = New PropostaCustasRetencao
        _custaRetencaoParcela = New PropostaCustasRetencaoParcela
        _Parcelas = New PropostaParcela
        _cap = New PropostaCAP
        _Shopping = New PropostaShopping
        _PlanosIndexador = New PropostaPlanoIndexador
        _Seguro = New PropostaVendaSeguro
        _Comissoes = New PropostaComissao
        _comissoesParcelamento = Nothing
        ' The field is passed ByRef because InicializaComissaoParcelamento assigns its parameter a
        ' new DataTable; with ByVal this field would stay Nothing.
        InicializaComissaoParcelamento(_comissoesParcelamento)
        _Shopping = New PropostaShopping
    End Sub
#End Region

#Region "Propriedades"
    ''' <summary>
    ''' Stores and returns the name upper-cased with the current culture, so "adm01" reads back as
    ''' "ADM01"; assigning Nothing, or reading before any assignment, throws NullReferenceException
    ''' because ToUpper is called on the value.
    ''' </summary>
    Public Property UsuarioLogado As String
        Set(value As String)
            _usuarioLogado = value.ToUpper
        End Set
        Get
            Return _usuarioLogado.ToUpper
        End Get
    End Property

    Public Property PropostaVenda As PropostaVenda
        Set(value As PropostaVenda)
            _propostaVenda = value
        End Set
        Get
            Return _propostaVenda
        End Get
    End Property

    Public Property Clientes As PropostaClientes
        Set(value As PropostaClientes)
            _clientes = value
        End Set
        Get
            Return _clientes
        End Get
    End Property

    Public Property Itens As PropostaItens
        Set(value As PropostaItens)
            _ItensVenda = value
        End Set
        Get
            Return _ItensVenda
        End Get
    End Property

    Public Property CustaRetencao As PropostaCustasRetencao
        Set(value As PropostaCustasRetencao)
            _custaRetencao = value
        End Set
        Get
            Return _custaRetencao
        End Get
    End Property

    Public Property CustaRetencaoParcela As PropostaCustasRetencaoParcela
        Set(value As PropostaCustasRetencaoParcela)
            _custaRetencaoParcela = value
        End Set
        Get
            Return _custaRetencaoParcela
        End Get
    End Property

    Public Property PlanosIndexador As PropostaPlanoIndexador
        Set(value As PropostaPlanoIndexador)
            _PlanosIndexador = value
        End Set
        Get
            Return _PlanosIndexador
        End Get
    End Property

    Public Property Seguro As PropostaVendaSeguro
        Set(value As PropostaVendaSeguro)
            _Seguro = value
        End Set
        Get
            Return _Seguro
        End Get
    End Property


    Public Property Comissoes As PropostaComissao
        Set(value As PropostaComissao)
            _Comissoes = value
        End Set
        Get
            Return _Comissoes
        End Get
    End Property

    ''' <summary>
    ''' The setter takes any DataTable or Nothing without checking columns, so a replacement need
    ''' not match the schema built in InicializaComissaoParcelamento.
    ''' </summary>
    Public Property ComissoesParcelamento As DataTable
        Set(value As DataTable)
            _comissoesParcelamento = value
        End Set
        Get
            Return _comissoesParcelamento
        End Get
    End Property

    ''' <summary>
    ''' Not created by the constructor, so this returns Nothing until a list is assigned, unlike the
    ''' parts built in New.
    ''' </summary>
    Public Property Comentarios As List(Of DTOAssistenteVendaComentario)
        Set(value As List(Of DTOAssistenteVendaComentario))
            _Comentarios = value
        End Set
        Get
            Return _Comentarios
        End Get
    End Property


    Public Property Parcelas As PropostaParcela
        Set(value As PropostaParcela)
            _Parcelas = value
        End Set
        Get
            Return _Parcelas
        End Get
    End Property

    ''' <summary>
    ''' Like Cobranca and the RecebePgto and RecebeAuto parts below, this starts as Nothing because
    ''' the constructor does not create it.
    ''' </summary>
    Public Property ParcelasRecebidas As PropostaParcelaRecebida
        Set(value As PropostaParcelaRecebida)
            _parcelasRecebidas = value
        End Set
        Get
            Return _parcelasRecebidas
        End Get
    End Property

    Public Property CAP As PropostaCAP
        Set(value As PropostaCAP)
            _cap = value
        End Set
        Get
            Return _cap
        End Get
    End Property


    Public Property Cobranca As DTOPopupCobranca
        Set(value As DTOPopupCobranca)
            _Cobranca = value
        End Set
        Get
            Return _Cobranca
        End Get
    End Property

    Public Property Shopping As PropostaShopping
        Set(value As PropostaShopping)
            _Shopping = value
        End Set
        Get
            Return _Shopping
        End Get
    End Property

    Public Property RecebePgto As PropostaRecebePgto
        Set(value As PropostaRecebePgto)
            _RecebePgto = value
        End Set
        Get
            Return _RecebePgto
        End Get
    End Property

    Public Property RecebePgtoCartao As PropostaRecebePgtoCartao
        Set(value As PropostaRecebePgtoCartao)
            _RecebePgtoCartao = value
        End Set
        Get
            Return _RecebePgtoCartao
        End Get
    End Property

    Public Property RecebePgtoDiv As PropostaRecebePgtoDiv
        Set(value As PropostaRecebePgtoDiv)
            _recebePgtoDiv = value
        End Set
        Get
            Return _recebePgtoDiv
        End Get
    End Property

    Public Property RecebeAuto As PropostaRecebAuto
        Set(value As PropostaRecebAuto)
            _recebeAuto = value
        End Set
        Get
            Return _recebeAuto
        End Get
    End Property

#End Region

#Region "Métodos"
    Private disposedValue As Boolean

    ''' <summary>
    ''' Only sets disposedValue; Dispose() calls this with disposing True, and derived classes can
    ''' override it to add their own cleanup.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub


    ''' <summary>
    ''' Builds a new, empty DataTable named PropostaComissaoParcelamento with 14 typed columns and
    ''' assigns it to the caller's variable, replacing whatever that variable held; the old table is
    ''' not disposed here.
    ''' </summary>
    Private Sub InicializaComissaoParcelamento(ByRef TabelaComissaoParcelamento As DataTable)

        TabelaComissaoParcelamento = Nothing

        TabelaComissaoParcelamento = New DataTable("PropostaComissaoParcelamento")
        ' Columns are added in this order, and Rows.Add with an array of values fills them by
        ' position, so reordering these lines changes which value goes to which column; each
        ' column keeps the default AllowDBNull of True.
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("Empresa_cop", GetType(Int32)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("Obra_cop", GetType(String)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("CodHrq_cop", GetType(Int32)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("NumComissao_cop", GetType(Int32)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("CodCargo_cop", GetType(String)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("NumParcel_cop", GetType(Int32)))
        ' These two percentage columns are Double, so the table stores values as binary floating
        ' point and does not round them.
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("PorcentRec_cop", GetType(Double)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("PorcentParcCom_cop", GetType(Double)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("IntegranteEstrutura_cop", GetType(Int32)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("FormaLiberacao_cop", GetType(Int32)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("NumParcelaVenda_cop", GetType(Int32)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("TipoPar_cop", GetType(String)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("CodStatusEscritura_cop", GetType(Int32)))
        TabelaComissaoParcelamento.Columns.Add(New DataColumn("ParcelamentoAut_cop", GetType(Int32)))

    End Sub

#End Region

End Class
