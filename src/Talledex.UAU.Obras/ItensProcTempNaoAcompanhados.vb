''' <summary>
''' Carries one process item linked to a planning line, together with descriptive text: the input's
''' unit and description, a general input description and unit, and a plan description. It also
''' holds a quantity, a price, a total, a realized composition value and a planned quantity. It
''' shares most fields with ItensProcNaoAcompanhados but adds a company and these text fields, lacks
''' that class's discount, stock and unapplied amounts, and has no enumerator. All properties pass
''' values straight through.
''' </summary>
Public Class ItensProcTempNaoAcompanhados

    Private _empresa As Integer
    Private _obra As String
    Private _produto As Integer
    Private _contrato As Integer
    Private _itemPl As String
    Private _servico As String
    Private _insumoPl As String
    Private _mesPl As Date
    ''' <summary>
    ''' The two unit fields (_unidadeInsPl and _unidInsGeral) and the description fields are held
    ''' separately, and each must be filled by the caller; any left unset is Nothing.
    ''' </summary>
    Private _unidadeInsPl As String
    Private _descInsumoPl As String
    Private _insumoProc As String
    Private _numeroProc As Integer
    ''' <summary>
    ''' Decimal quantity and price keep base-ten amounts such as 0.01 exactly.
    ''' </summary>
    Private _quantidade As Decimal
    Private _preco As Decimal
    ''' <summary>
    ''' G1G2 and TipoSI default to 0 and accept any Integer.
    ''' </summary>
    Private _g1g2 As Integer
    Private _tipoSI As Integer
    ''' <summary>
    ''' A stored field, not Quantidade × Preco. If a caller sets quantity 2 and price 5 without
    ''' setting Total, Total still reads 0.
    ''' </summary>
    Private _total As Decimal
    ''' <summary>
    ''' Exposed through the property DescPlanTotal, whose name differs from this field's shorter
    ''' form.
    ''' </summary>
    Private _descPlanTot As String
    Private _descInsumoGeral As String
    Private _unidInsGeral As String
    ''' <summary>
    ''' Exposed through ValorCompoReal, so a search for the field's spelling will not find the
    ''' property.
    ''' </summary>
    Private _valorCompReal As Decimal
    ''' <summary>
    ''' Kept beside the process Quantidade; the two are independent, and nothing compares them.
    ''' </summary>
    Private _quantidadePlanej As Decimal

    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property Obra As String
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

    Public Property Produto As Integer
        Get
            Return _produto
        End Get
        Set(value As Integer)
            _produto = value
        End Set
    End Property

    Public Property Contrato As Integer
        Get
            Return _contrato
        End Get
        Set(value As Integer)
            _contrato = value
        End Set
    End Property

    Public Property ItemPl As String
        Get
            Return _itemPl
        End Get
        Set(value As String)
            _itemPl = value
        End Set
    End Property

    Public Property Servico As String
        Get
            Return _servico
        End Get
        Set(value As String)
            _servico = value
        End Set
    End Property

    Public Property InsumoPl As String
        Get
            Return _insumoPl
        End Get
        Set(value As String)
            _insumoPl = value
        End Set
    End Property

    Public Property MesPl As Date
        Get
            Return _mesPl
        End Get
        Set(value As Date)
            _mesPl = value
        End Set
    End Property

    Public Property UnidadeInsPl As String
        Get
            Return _unidadeInsPl
        End Get
        Set(value As String)
            _unidadeInsPl = value
        End Set
    End Property

    Public Property DescInsumoPl As String
        Get
            Return _descInsumoPl
        End Get
        Set(value As String)
            _descInsumoPl = value
        End Set
    End Property

    Public Property InsumoProc As String
        Get
            Return _insumoProc
        End Get
        Set(value As String)
            _insumoProc = value
        End Set
    End Property

    Public Property NumeroProc As Integer
        Get
            Return _numeroProc
        End Get
        Set(value As Integer)
            _numeroProc = value
        End Set
    End Property

    Public Property Quantidade As Decimal
        Get
            Return _quantidade
        End Get
        Set(value As Decimal)
            _quantidade = value
        End Set
    End Property

    Public Property Preco As Decimal
        Get
            Return _preco
        End Get
        Set(value As Decimal)
            _preco = value
        End Set
    End Property

    Public Property G1G2 As Integer
        Get
            Return _g1g2
        End Get
        Set(value As Integer)
            _g1g2 = value
        End Set
    End Property

    Public Property TipoSI As Integer
        Get
            Return _tipoSI
        End Get
        Set(value As Integer)
            _tipoSI = value
        End Set
    End Property

    Public Property Total As Decimal
        Get
            Return _total
        End Get
        Set(value As Decimal)
            _total = value
        End Set
    End Property

    Public Property DescPlanTotal As String
        Get
            Return _descPlanTot
        End Get
        Set(value As String)
            _descPlanTot = value
        End Set
    End Property

    Public Property DescInsumoGeral As String
        Get
            Return _descInsumoGeral
        End Get
        Set(value As String)
            _descInsumoGeral = value
        End Set
    End Property

    Public Property UnidInsGeral As String
        Get
            Return _unidInsGeral
        End Get
        Set(value As String)
            _unidInsGeral = value
        End Set
    End Property

    Public Property ValorCompoReal As Decimal
        Get
            Return _valorCompReal
        End Get
        Set(value As Decimal)
            _valorCompReal = value
        End Set
    End Property

    Public Property QuantidadePlanej As Decimal
        Get
            Return _quantidadePlanej
        End Get
        Set(value As Decimal)
            _quantidadePlanej = value
        End Set
    End Property

End Class
