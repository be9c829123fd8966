' Describes one product line of a sale contract: company, obra, product, unit, the Acompanhamento,
' Medicao, Contrato, Item and Controle numbers, quantity and prices, fiscal service, municipality,
' client and tax totals. Identity and price data are read-only, so whichever of the five
' constructors is used fixes them. Any field that constructor does not take keeps its default for
' the object's whole life. Only the tax total, Cliente, DTOImpostos and ListaImpostosDetalhados
' can change afterwards. Those are where a DTONotaFiscalSaida and a list of
' DTOInformacoesImpostoContratoVenda get attached.
Namespace DTOs
    ''' <summary>
    ''' ComClass requires the public parameterless constructor for COM. Since most properties are
    ''' read-only, an object built that way can only ever report zeros and Nothing for them.
    ''' </summary>
    <ComClass()>
    Public Class DTOProdutoContratoVenda

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Fills only empresa, obra, produto and the fiscal service code; ObraVenda, Unidade,
        ''' quantities, prices, IdServicoFiscal and municipality stay empty or zero, and DTOImpostos
        ''' stays Nothing.
        ''' </summary>
        Public Sub New(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal codServFiscal As String)
            _empresa = empresa
            _obra = obra
            _produto = produto
            _codServicoFiscal = codServFiscal
        End Sub

        ''' <summary>
        ''' Takes full price data but no municipality. ValorTotal is kept as passed, not computed:
        ''' quantidade 2 and valorUnitario 50 with valorTotal 90 reports ValorTotal 90.
        ''' </summary>
        Public Sub New(ByVal empresa As Short, ByVal obra As String, ByVal obraVenda As String, ByVal produto As Integer, ByVal unidade As String,
                       ByVal acompanhamento As Integer, ByVal quantidade As Double, ByVal valorUnitario As Double, ByVal valorTotal As Double,
                       ByVal idServFiscal As Integer, ByVal codServFiscal As String)
            _empresa = empresa
            _obra = obra
            _obraVenda = obraVenda
            _produto = produto
            _unidade = unidade
            _acompanhamento = acompanhamento
            _quantidade = quantidade
            _valorUnitario = valorUnitario
            _valorTotal = valorTotal
            _idServicoFiscal = idServFiscal
            _codServicoFiscal = codServFiscal
        End Sub

        ''' <summary>
        ''' Same as the previous overload plus municipio and descMunicipio; Medicao, Contrato, Item,
        ''' Controle, Cliente and the item tax total stay zero.
        ''' </summary>
        Public Sub New(ByVal empresa As Short, ByVal obra As String, ByVal obraVenda As String, ByVal produto As Integer, ByVal unidade As String,
                       ByVal acompanhamento As Integer, ByVal quantidade As Double, ByVal valorUnitario As Double, ByVal valorTotal As Double,
                       ByVal idServFiscal As Integer, ByVal codServFiscal As String,
                       ByVal municipio As Integer, ByVal descMunicipio As String)
            _empresa = empresa
            _obra = obra
            _obraVenda = obraVenda
            _produto = produto
            _unidade = unidade
            _acompanhamento = acompanhamento
            _quantidade = quantidade
            _valorUnitario = valorUnitario
            _valorTotal = valorTotal
            _idServicoFiscal = idServFiscal
            _codServicoFiscal = codServFiscal
            _municipio = municipio
            _descricaoMunicipio = descMunicipio
        End Sub

        ''' <summary>
        ''' The widest overload, adding Medicao, Contrato, Item, Controle, Cliente and the item tax
        ''' total. Controle is a Byte, so only values 0 to 255 fit.
        ''' </summary>
        Public Sub New(ByVal empresa As Short, ByVal obra As String, ByVal obraVenda As String, ByVal produto As Integer, ByVal unidade As String,
                       ByVal acompanhamento As Integer, ByVal medicao As Integer, ByVal contrato As Integer, ByVal item As Integer,
                       ByVal controle As Byte, ByVal quantidade As Double, ByVal valorUnitario As Double, ByVal valorTotal As Double,
                       ByVal idServFiscal As Integer, ByVal codServFiscal As String,
                       ByVal municipio As Integer, ByVal descMunicipio As String, ByVal cliente As Integer, ByVal totalImpostoItens As Double)
            _empresa = empresa
            _obra = obra
            _obraVenda = obraVenda
            _produto = produto
            _unidade = unidade
            _acompanhamento = acompanhamento
            _medicao = medicao
            _contrato = contrato
            _item = item
            _controle = controle
            _quantidade = quantidade
            _valorUnitario = valorUnitario
            _valorTotal = valorTotal
            _idServicoFiscal = idServFiscal
            _codServicoFiscal = codServFiscal
            _municipio = municipio
            _descricaoMunicipio = descMunicipio
            _cliente = cliente
            _valorTotalImpostosItem = totalImpostoItens
            ' Only this overload creates a DTONotaFiscalSaida; after any other constructor
            ' DTOImpostos is Nothing, so code reading it must check for Nothing or assign it
            ' first.
            _dtoImpostos = New Fiscal.DTONotaFiscalSaida
        End Sub

#Region "Variáveis"
        ''' <summary>
        ''' Short, so the company number is limited to -32768 through 32767.
        ''' </summary>
        Private _empresa As Short
        Private _obra As String
        Private _obraVenda As String
        Private _produto As Integer
        Private _unidade As String
        Private _acompanhamento As Integer
        Private _medicao As Integer
        Private _contrato As Integer
        Private _item As Integer
        Private _controle As Byte
        Private _quantidade As Double
        Private _valorUnitario As Double
        Private _valorTotal As Double
        Private _idServicoFiscal As Integer
        Private _codServicoFiscal As String
        Private _municipio As Integer
        Private _descricaoMunicipio As String
        ''' <summary>
        ''' Set by the widest constructor from totalImpostoItens and writable later. Nothing here
        ''' sums ListaImpostosDetalhados into it, so the two values can disagree.
        ''' </summary>
        Private _valorTotalImpostosItem As Double
        Private _cliente As Integer
        Private _dtoImpostos As Fiscal.DTONotaFiscalSaida
        ''' <summary>
        ''' No constructor creates this list, so it is Nothing until assigned through
        ''' ListaImpostosDetalhados; items can only be added after a list has been assigned.
        ''' </summary>
        Private _listaImpostosDetalhados As List(Of DTOInformacoesImpostoContratoVenda)
#End Region

#Region "Propriedades"
        ''' <summary>
        ''' Has no setter, and the same holds for every property down to DescricaoMunicipio, so
        ''' these values change only by building a new object.
        ''' </summary>
        Public ReadOnly Property Empresa() As Short
            Get
                Return _empresa
            End Get
        End Property
        Public ReadOnly Property Obra() As String
            Get
                Return _obra
            End Get
        End Property
        Public ReadOnly Property ObraVenda() As String
            Get
                Return _obraVenda
            End Get
        End Property
        Public ReadOnly Property Produto() As Integer
            Get
                Return _produto
            End Get
        End Property
        Public ReadOnly Property Unidade() As String
            Get
                Return _unidade
            End Get
        End Property
        Public ReadOnly Property Acompanhamento() As Integer
            Get
                Return _acompanhamento
            End Get
        End Property
        Public ReadOnly Property Medicao() As Integer
            Get
                Return _medicao
            End Get
        End Property
        Public ReadOnly Property Contrato() As Integer
            Get
                Return _contrato
            End Get
        End Property
        Public ReadOnly Property Item() As Integer
            Get
                Return _item
            End Get
        End Property
        Public ReadOnly Property Controle() As Byte
            Get
                Return _controle
            End Get
        End Property
        Public ReadOnly Property Quantidade() As Double
            Get
                Return _quantidade
            End Get
        End Property
        Public ReadOnly Property ValorUnitario() As Double
            Get
                Return _valorUnitario
            End Get
        End Property
        Public ReadOnly Property ValorTotal() As Double
            Get
                Return _valorTotal
            End Get
        End Property
        Public ReadOnly Property IdServicoFiscal As Integer
            Get
                Return _idServicoFiscal
            End Get
        End Property
        Public ReadOnly Property CodServicoFiscal As String
            Get
                Return _codServicoFiscal
            End Get
        End Property
        Public ReadOnly Property Municipio As Integer
            Get
                Return _municipio
            End Get
        End Property
        Public ReadOnly Property DescricaoMunicipio As String
            Get
                Return _descricaoMunicipio
            End Get
        End Property

        ''' <summary>
        ''' From here on the properties have setters, so tax results and the client can be attached
        ''' after construction.
        ''' </summary>
        Public Property ValorTotalImpostosItem As Double
            Get
                Return _valorTotalImpostosItem
            End Get
            Set(value As Double)
                _valorTotalImpostosItem = value
            End Set
        End Property

        Public Property Cliente As Integer
            Get
                Return _cliente
            End Get
            Set(value As Integer)
                _cliente = value
            End Set
        End Property

        Public Property DTOImpostos As Fiscal.DTONotaFiscalSaida
            Get
                Return _dtoImpostos
            End Get
            Set(value As Fiscal.DTONotaFiscalSaida)
                _dtoImpostos = value
            End Set
        End Property

        ''' <summary>
        ''' The setter replaces the list reference, and the getter hands out that same list, so
        ''' items added through it land on this product.
        ''' </summary>
        Public Property ListaImpostosDetalhados As List(Of DTOInformacoesImpostoContratoVenda)
            Get
                Return _listaImpostosDetalhados
            End Get
            Set(value As List(Of DTOInformacoesImpostoContratoVenda))
                _listaImpostosDetalhados = value
            End Set
        End Property
#End Region
    End Class
End Namespace
