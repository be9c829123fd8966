' Holds the XML-serialization shapes for four NF-e parts: a product's batch trace, a payment
' detail, the card data nested in that payment, and an intermediary record. Each class is a set of
' properties over private fields, with no validation or conversion, so every stored value is
' written as given. Where a class pairs an element with a Boolean XxxSpecified property,
' XmlSerializer reads that flag to decide whether to write the element and sets it when the
' element is read. Constructors start every flag at False, so callers assign a value and then
' switch its flag on. TNFeInfNFePagDetPag creates and owns a TNFeInfNFePagDetPagCard in its
' constructor.
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Partial Public Class TNFeInfNFeDetProdRastro

        ''' <summary>
        ''' There is nothing to initialise: this class has no Specified flags, so XmlSerializer
        ''' leaves out each element only while its string is Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' None of the batch fields has a presence flag, so an empty string still produces an empty
        ''' element, while Nothing omits it.
        ''' </summary>
        Private nLoteField As String

        ''' <summary>
        ''' The quantity is kept as text, so a caller that stores "10,5" gets exactly "10,5" in the
        ''' XML; no number formatting happens here.
        ''' </summary>
        Private qLoteField As String

        ''' <summary>
        ''' Dates stay strings, with no DateTime parsing or formatting, so the text set here is the
        ''' text emitted.
        ''' </summary>
        Private dFabField As String

        Private dValField As String

        Private cAgregField As String

        Public Property nLote() As String
            Get
                Return Me.nLoteField
            End Get
            Set(value As String)
                Me.nLoteField = value
            End Set
        End Property

        Public Property qLote() As String
            Get
                Return Me.qLoteField
            End Get
            Set(value As String)
                Me.qLoteField = value
            End Set
        End Property

        Public Property dFab() As String
            Get
                Return Me.dFabField
            End Get
            Set(value As String)
                Me.dFabField = value
            End Set
        End Property

        Public Property dVal() As String
            Get
                Return Me.dValField
            End Get
            Set(value As String)
                Me.dValField = value
            End Set
        End Property

        Public Property cAgreg() As String
            Get
                Return Me.cAgregField
            End Get
            Set(value As String)
                Me.cAgregField = value
            End Set
        End Property

    End Class

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Partial Public Class TNFeInfNFePagDetPagCard

        ''' <summary>
        ''' As an enum value type it always holds some member (the default is the enum's zero
        ''' value), so only the flag below can keep it out of the XML.
        ''' </summary>
        Private tpIntegraField As TNFeInfNFePagDetPagCardTpIntegra

        Private tpIntegraFieldSpecified As Boolean

        ''' <summary>
        ''' CNPJ is a string but is still gated: while CNPJSpecified is False, the element is
        ''' omitted even if a value was assigned.
        ''' </summary>
        Private CNPJField As String

        Private CNPJFieldSpecified As Boolean

        ''' <summary>
        ''' The same rule as tpIntegra applies: without tBandSpecified set to True, the default enum
        ''' member is never written.
        ''' </summary>
        Private tBandField As TNFeInfNFePagDetPagCardTBand

        Private tBandFieldSpecified As Boolean

        Private cAutField As String

        Private cAutFieldSpecified As Boolean

        ''' <summary>
        ''' Clears all four flags, so a new card writes no child elements until each is opted in.
        ''' Boolean fields already start False, so these lines make that default explicit rather
        ''' than change it.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpIntegraSpecified = False
            Me.CNPJSpecified = False
            Me.tBandSpecified = False
            Me.cAutSpecified = False
        End Sub


        Public Property tpIntegra() As TNFeInfNFePagDetPagCardTpIntegra
            Get
                Return Me.tpIntegraField
            End Get
            Set(value As TNFeInfNFePagDetPagCardTpIntegra)
                Me.tpIntegraField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the flag from being written as an element of its own. XmlSerializer
        ''' still pairs it with tpIntegra by its name, skipping tpIntegra on write while it is False
        ''' and setting it True when tpIntegra is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpIntegraSpecified() As Boolean
            Get
                Return Me.tpIntegraFieldSpecified
            End Get
            Set(value As Boolean)
                Me.tpIntegraFieldSpecified = value
            End Set
        End Property

        Public Property CNPJ() As String
            Get
                Return Me.CNPJField
            End Get
            Set(value As String)
                Me.CNPJField = value
            End Set
        End Property

        ''' <summary>
        ''' The CNPJ element is written only while this flag is True, whatever the string holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CNPJSpecified() As Boolean
            Get
                Return Me.CNPJFieldSpecified
            End Get
            Set(value As Boolean)
                Me.CNPJFieldSpecified = value
            End Set
        End Property

        Public Property tBand() As TNFeInfNFePagDetPagCardTBand
            Get
                Return Me.tBandField
            End Get
            Set(value As TNFeInfNFePagDetPagCardTBand)
                Me.tBandField = value
            End Set
        End Property

        ''' <summary>
        ''' This flag gates tBand on write, and XmlSerializer sets it to True when a tBand element
        ''' is read back.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tBandSpecified() As Boolean
            Get
                Return Me.tBandFieldSpecified
            End Get
            Set(value As Boolean)
                Me.tBandFieldSpecified = value
            End Set
        End Property

        Public Property cAut() As String
            Get
                Return Me.cAutField
            End Get
            Set(value As String)
                Me.cAutField = value
            End Set
        End Property

        ''' <summary>
        ''' This flag gates cAut the same way. Assigning cAut alone leaves the element out.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cAutSpecified() As Boolean
            Get
                Return Me.cAutFieldSpecified
            End Get
            Set(value As Boolean)
                Me.cAutFieldSpecified = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Partial Public Class TNFeInfNFePagDetPag

        ''' <summary>
        ''' The enum value type always holds some member, so indPagSpecified is the only way to omit
        ''' it.
        ''' </summary>
        Private indPagField As TNFeInfNFePagDetPagIndPag

        Private indPagFieldSpecified As Boolean

        Private tPagField As String

        Private tPagFieldSpecified As Boolean

        Private xPagField As String

        Private xPagFieldSpecified As Boolean

        ''' <summary>
        ''' The amount is kept as text, and whatever is stored, such as "150.00", is written
        ''' verbatim with no decimal conversion.
        ''' </summary>
        Private vPagField As String

        Private vPagFieldSpecified As Boolean

        ''' <summary>
        ''' This field holds the nested card object, which the constructor fills so it is not
        ''' Nothing unless the setter later replaces it.
        ''' </summary>
        Private cardField As TNFeInfNFePagDetPagCard

        Private cardFieldSpecified As Boolean

        ''' <summary>
        ''' Builds the card up front so callers can fill card.cAut and the other card values without
        ''' a null check. cardSpecified stays False, so the card element is still omitted until the
        ''' caller turns it on.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.card = New TNFeInfNFePagDetPagCard()
            Me.indPagSpecified = False
            Me.tPagSpecified = False
            Me.xPagSpecified = False
            Me.vPagSpecified = False
            Me.cardSpecified = False
        End Sub

        Public Property indPag() As TNFeInfNFePagDetPagIndPag
            Get
                Return Me.indPagField
            End Get
            Set(value As TNFeInfNFePagDetPagIndPag)
                Me.indPagField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indPagSpecified() As Boolean
            Get
                Return Me.indPagFieldSpecified
            End Get
            Set(value As Boolean)
                Me.indPagFieldSpecified = value
            End Set
        End Property

        Public Property tPag() As String
            Get
                Return Me.tPagField
            End Get
            Set(value As String)
                Me.tPagField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tPagSpecified() As Boolean
            Get
                Return Me.tPagFieldSpecified
            End Get
            Set(value As Boolean)
                Me.tPagFieldSpecified = value
            End Set
        End Property

        Public Property xPag() As String
            Get
                Return Me.xPagField
            End Get
            Set(value As String)
                Me.xPagField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xPagSpecified() As Boolean
            Get
                Return Me.xPagFieldSpecified
            End Get
            Set(value As Boolean)
                Me.xPagFieldSpecified = value
            End Set
        End Property

        Public Property vPag() As String
            Get
                Return Me.vPagField
            End Get
            Set(value As String)
                Me.vPagField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vPagSpecified() As Boolean
            Get
                Return Me.vPagFieldSpecified
            End Get
            Set(value As Boolean)
                Me.vPagFieldSpecified = value
            End Set
        End Property

        Public Property card() As TNFeInfNFePagDetPagCard
            Get
                Return Me.cardField
            End Get
            Set(value As TNFeInfNFePagDetPagCard)
                Me.cardField = value
            End Set
        End Property

        ''' <summary>
        ''' Turning this on without also switching on the card's own flags writes a card element
        ''' with no children, because those flags also start False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cardSpecified() As Boolean
            Get
                Return Me.cardFieldSpecified
            End Get
            Set(value As Boolean)
                Me.cardFieldSpecified = value
            End Set
        End Property
    End Class

    <ComVisible(False)>
    Partial Public Class TNFeInfNFeInfIntermed

        ''' <summary>
        ''' Unlike the classes above, this one has no XmlType attribute and so declares no namespace
        ''' of its own. Each value is a string paired with a presence flag.
        ''' </summary>
        Private CNPJField As String
        Private CNPJFieldSpecified As Boolean


        Private idCadIntTranField As String
        Private idCadIntTranFieldSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so an intermediary object contributes no child elements until a
        ''' caller sets a value and its flag.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.CNPJSpecified = False
            Me.idCadIntTranSpecified = False
        End Sub

        Public Property CNPJ As String
            Get
                Return Me.CNPJField
            End Get
            Set(value As String)
                Me.CNPJField = value
            End Set
        End Property

        ''' <summary>
        ''' This flag is excluded from the XML itself and decides whether CNPJ is written.
        ''' XmlSerializer sets it when CNPJ is read.
        ''' </summary>
        <XmlIgnore>
        Public Property CNPJSpecified() As Boolean
            Get
                Return Me.CNPJFieldSpecified
            End Get
            Set(value As Boolean)
                Me.CNPJFieldSpecified = value
            End Set
        End Property

        Public Property idCadIntTran As String
            Get
                Return Me.idCadIntTranField
            End Get
            Set(value As String)
                Me.idCadIntTranField = value
            End Set
        End Property

        ''' <summary>
        ''' idCadIntTran is written only while this is True; a non-empty string alone is not enough.
        ''' </summary>
        <XmlIgnore>
        Public Property idCadIntTranSpecified() As Boolean
            Get
                Return Me.idCadIntTranFieldSpecified
            End Get
            Set(value As Boolean)
                Me.idCadIntTranFieldSpecified = value
            End Set
        End Property


    End Class

End Namespace
