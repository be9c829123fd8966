''' <summary>
''' Holds the data of one discount and one tax entry linked to a fiscal service code: descriptive
''' codes and texts, supplier and seller numbers, payment history texts, tax value, rate, base value
''' and due date. Every property is a plain Overridable get/set over a private field with no
''' validation or computation, so callers fill and read the record directly. The AutoDual class
''' interface exposes these members to COM clients, which bind to the layout of the generated
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class DescontoImpostoCodigoServicoFiscal
    ''' <summary>
    ''' String fields start as empty strings rather than Nothing, so a new instance reads as blank
    ''' text; a setter still stores Nothing if it is given Nothing.
    ''' </summary>
    Private _CodigoDesconto As String = ""
    Private _DescricaoDesconto As String = ""
    Private _ItemProcesso As String = ""
    Private _DescricaoItem As String = ""
    ''' <summary>
    ''' Numeric fields default to 0 and there is no "not set" flag, so an unset value can't be told
    ''' apart from a real zero.
    ''' </summary>
    Private _CodFornecedor As Int32 = 0
    Private _DescricaoFornecedor As String = ""
    Private _TipoDesconto As Int32 = 0
    Private _ChqNominal As String = ""
    Private _VencimentoDesconto As String = ""
    Private _Cap As String = ""
    Private _DescricaoCAP As String = ""

    ''' <summary>
    ''' NumImposto is a Long while the supplier and seller codes are Int32, so converting it to an
    ''' Int32 overflows for values above 2,147,483,647.
    ''' </summary>
    Private _NumImposto As Long = 0
    Private _CodImposto As String = ""
    Private _CodigoCmf As String = ""
    Private _DescricaoCmf As String = ""
    Private _TipoPagto As String = ""
    Private _HistLancPago As String = ""
    Private _HistLancPagar As String = ""
    Private _FornProcPrincipal As Boolean = False
    ''' <summary>
    ''' ValorImposto, TaxaImposto and ValorBase are stored independently; nothing here derives the
    ''' tax from the base and the rate, so whoever sets one must keep the others consistent.
    ''' </summary>
    Private _ValorImposto As Double = 0
    ''' <summary>
    ''' With no initializer this is DateTime.MinValue (year 1) until set. It is separate from the
    ''' text field VencimentoDesconto and is not kept in sync with it.
    ''' </summary>
    Private _DataVencimento As DateTime
    Private _CodObraFiscal As String = ""
    Private _DescObraFiscal As String = ""
    Private _TipoVencimento As String = ""
    Private _TaxaImposto As Double = 0
    Private _CodVendedor As Int32 = 0
    Private _ValorBase As Double = 0

    ''' <summary>
    ''' Overridable lets a subclass replace any getter or setter, so code that reads through the
    ''' properties picks up those overrides, while the private fields are touched only inside these
    ''' accessors.
    ''' </summary>
    Public Overridable Property CodigoDesconto As String
        Get
            Return Me._CodigoDesconto
        End Get
        Set(value As String)
            Me._CodigoDesconto = value
        End Set
    End Property

    Public Overridable Property DescricaoDesconto As String
        Get
            Return Me._DescricaoDesconto
        End Get
        Set(value As String)
            Me._DescricaoDesconto = value
        End Set
    End Property

    Public Overridable Property ItemProcesso As String
        Get
            Return Me._ItemProcesso
        End Get
        Set(value As String)
            Me._ItemProcesso = value
        End Set
    End Property

    Public Overridable Property DescricaoItem As String
        Get
            Return Me._DescricaoItem
        End Get
        Set(value As String)
            Me._DescricaoItem = value
        End Set
    End Property

    Public Overridable Property CodFornecedor As Int32
        Get
            Return Me._CodFornecedor
        End Get
        Set(value As Int32)
            Me._CodFornecedor = value
        End Set
    End Property

    Public Overridable Property DescricaoFornecedor As String
        Get
            Return Me._DescricaoFornecedor
        End Get
        Set(value As String)
            Me._DescricaoFornecedor = value
        End Set
    End Property

    Public Overridable Property TipoDesconto As Int32
        Get
            Return Me._TipoDesconto
        End Get
        Set(value As Int32)
            Me._TipoDesconto = value
        End Set
    End Property

    Public Overridable Property ChqNominal As String
        Get
            Return Me._ChqNominal
        End Get
        Set(value As String)
            Me._ChqNominal = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text, so no date parsing or validation happens on assignment; its format is whatever
    ''' the caller supplies.
    ''' </summary>
    Public Overridable Property VencimentoDesconto As String
        Get
            Return Me._VencimentoDesconto
        End Get
        Set(value As String)
            Me._VencimentoDesconto = value
        End Set
    End Property

    Public Overridable Property Cap As String
        Get
            Return Me._Cap
        End Get
        Set(value As String)
            Me._Cap = value
        End Set
    End Property

    Public Overridable Property DescricaoCAP As String
        Get
            Return Me._DescricaoCAP
        End Get
        Set(value As String)
            Me._DescricaoCAP = value
        End Set
    End Property

    Public Overridable Property NumImposto As Long
        Get
            Return Me._NumImposto
        End Get
        Set(value As Long)
            Me._NumImposto = value
        End Set
    End Property

    Public Overridable Property CodImposto As String
        Get
            Return Me._CodImposto
        End Get
        Set(value As String)
            Me._CodImposto = value
        End Set
    End Property

    Public Overridable Property CodigoCmf As String
        Get
            Return Me._CodigoCmf
        End Get
        Set(value As String)
            Me._CodigoCmf = value
        End Set
    End Property

    Public Overridable Property DescricaoCmf As String
        Get
            Return Me._DescricaoCmf
        End Get
        Set(value As String)
            Me._DescricaoCmf = value
        End Set
    End Property

    Public Overridable Property TipoPagto As String
        Get
            Return Me._TipoPagto
        End Get
        Set(value As String)
            Me._TipoPagto = value
        End Set
    End Property

    Public Overridable Property HistLancPago As String
        Get
            Return Me._HistLancPago
        End Get
        Set(value As String)
            Me._HistLancPago = value
        End Set
    End Property

    Public Overridable Property HistLancPagar As String
        Get
            Return Me._HistLancPagar
        End Get
        Set(value As String)
            Me._HistLancPagar = value
        End Set
    End Property

    Public Overridable Property FornProcPrincipal As Boolean
        Get
            Return Me._FornProcPrincipal
        End Get
        Set(value As Boolean)
            Me._FornProcPrincipal = value
        End Set
    End Property

    Public Overridable Property ValorImposto As Double
        Get
            Return Me._ValorImposto
        End Get
        Set(value As Double)
            Me._ValorImposto = value
        End Set
    End Property

    Public Overridable Property DataVencimento As DateTime
        Get
            Return Me._DataVencimento
        End Get
        Set(value As DateTime)
            Me._DataVencimento = value
        End Set
    End Property

    Public Overridable Property CodObraFiscal As String
        Get
            Return Me._CodObraFiscal
        End Get
        Set(value As String)
            Me._CodObraFiscal = value
        End Set
    End Property

    Public Overridable Property DescObraFiscal As String
        Get
            Return Me._DescObraFiscal
        End Get
        Set(value As String)
            Me._DescObraFiscal = value
        End Set
    End Property

    Public Overridable Property TipoVencimento As String
        Get
            Return Me._TipoVencimento
        End Get
        Set(value As String)
            Me._TipoVencimento = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, with no scale applied, so whether a value like 5 means 5 percent or a
    ''' factor of 5 is decided by the callers, not by this class.
    ''' </summary>
    Public Overridable Property TaxaImposto As Double
        Get
            Return Me._TaxaImposto
        End Get
        Set(value As Double)
            Me._TaxaImposto = value
        End Set
    End Property

    Public Overridable Property CodVendedor As Int32
        Get
            Return Me._CodVendedor
        End Get
        Set(value As Int32)
            Me._CodVendedor = value
        End Set
    End Property

    ''' <summary>
    ''' Adding, removing or reordering public members changes the AutoDual COM interface layout, so
    ''' early-bound COM clients must be rebuilt after any such change.
    ''' </summary>
    Public Overridable Property ValorBase As Double
        Get
            Return Me._ValorBase
        End Get
        Set(value As Double)
            Me._ValorBase = value
        End Set
    End Property

End Class
