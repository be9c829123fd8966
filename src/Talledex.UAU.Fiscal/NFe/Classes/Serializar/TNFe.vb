' Models the invoice payment group for XmlSerializer: TNFeInfNFePag holds the payment list, change
' amount, payment type and value, card data and dPag, and TNFeInfNFePagCard holds the card fields
' nested under it through the card property. Each optional value is paired with a Boolean
' ...Specified property marked XmlIgnore. The serializer reads that flag to decide whether to
' write the matching value, and sets it when it reads the value back. Both constructors clear
' every flag, so a caller fills a value and then sets its flag to True to have it written.
Namespace NFe.Classes.Serializar
''' <summary>
''' ComVisible(False) hides the class from COM clients. The public parameterless constructor below
''' is what XmlSerializer needs to create instances when it reads XML.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFePag

    ''' <summary>
    ''' Each field is paired with the Boolean that follows it. The serializer decides whether to
    ''' write the field by looking at that Boolean, not at the field itself.
    ''' </summary>
    Private _detPag As List(Of TNFeInfNFePagDetPag)
    Private _detPagSpecified As Boolean
    Private _vTroco As String
    Private _vTrocoSpecified As Boolean
    Private _tPag As TNFeInfNFePagTPag
    Private _tPagSpecified As Boolean
    Private _vPag As String
    Private _vPagSpecified As Boolean
    Private _card As TNFeInfNFePagCard
    Private _cardSpecified As Boolean
    Private _dPag As TNFeInfNFePagdPag
    Private _dPagSpecified As Boolean

    ''' <summary>
    ''' Setting the flags to False repeats the Boolean default, but it makes the starting state
    ''' explicit: a new instance writes none of the flagged values.
    ''' </summary>
    Public Sub New()
        Me.tPagSpecified = False
        Me.vPagSpecified = False
        ' card gets an empty instance so callers can set its fields without first checking for
        ' Nothing. cardSpecified stays False, so this blank card is not written until the caller
        ' sets the flag.
        Me.card = New TNFeInfNFePagCard()
        Me.cardSpecified = False
        ' detPag starts as an empty list, so items can be added with Add right away. tPag, vPag,
        ' vTroco and dPag are not initialised here.
        Me.detPag = New List(Of TNFeInfNFePagDetPag)()
        Me.detPagSpecified = False
        Me.vTrocoSpecified = False
        Me.dPagSpecified = False
    End Sub

    ''' <summary>
    ''' XmlElement on a list writes each item as its own repeated detPag element with no wrapper
    ''' element, so an empty list produces no detPag elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("detPag")>
    Public Property detPag() As List(Of TNFeInfNFePagDetPag)
        Get
            Return Me._detPag
        End Get
        Set(ByVal value As List(Of TNFeInfNFePagDetPag))
            Me._detPag = value
        End Set
    End Property

    ''' <summary>
    ''' Marked XmlIgnore, so the flag never appears in the XML itself. It only steers whether the
    ''' serializer writes detPag.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property detPagSpecified As Boolean
        Get
            Return Me._detPagSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._detPagSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The amount is a string written exactly as given. The caller must format it, for example the
    ''' decimal separator and the number of places, because nothing here parses or checks it.
    ''' </summary>
    Public Property vTroco() As String
        Get
            Return Me._vTroco
        End Get
        Set(ByVal value As String)
            Me._vTroco = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set to True alongside vTroco for the change amount to be written. When XML is read
    ''' back, the serializer sets it whenever a vTroco element is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vTrocoSpecified As Boolean
        Get
            Return Me._vTrocoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vTrocoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' With no XmlElement attribute, the element name comes from the property name. Reordering the
    ''' properties in this class can change the order of elements in the output.
    ''' </summary>
    Public Property tPag() As TNFeInfNFePagTPag
        Get
            Return Me._tPag
        End Get
        Set(ByVal value As TNFeInfNFePagTPag)
            Me._tPag = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tPagSpecified() As Boolean
        Get
            Return Me._tPagSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tPagSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Like vTroco, vPag is stored as text and written verbatim, with no numeric check.
    ''' </summary>
    Public Property vPag() As String
        Get
            Return Me._vPag
        End Get
        Set(ByVal value As String)
            Me._vPag = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vPagSpecified() As Boolean
        Get
            Return Me._vPagSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vPagSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing card with a new instance drops the one built by the constructor. Its flag must
    ''' still be set separately.
    ''' </summary>
    Public Property card() As TNFeInfNFePagCard
        Get
            Return Me._card
        End Get
        Set(ByVal value As TNFeInfNFePagCard)
            Me._card = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cardSpecified() As Boolean
        Get
            Return Me._cardSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._cardSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' dPag is not created by the constructor, so the caller assigns it before setting
    ''' dPagSpecified.
    ''' </summary>
    Public Property dPag() As TNFeInfNFePagdPag
        Get
            Return Me._dPag
        End Get
        Set(ByVal value As TNFeInfNFePagdPag)
            Me._dPag = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dPagSpecified() As Boolean
        Get
            Return Me._dPagSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._dPagSpecified = value
        End Set
    End Property


End Class

''' <summary>
''' Holds the card fields for a payment. Every member uses the same value-plus-flag pairing as the
''' parent class, and all six flags start False.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TNFeInfNFePagCard
    Private _tpIntegra As TNFeInfNFePagCardTpIntegra
    Private _tpIntegraSpecified As Boolean
    Private _CNPJ As String
    Private _CNPJSpecified As Boolean
    Private _tBand As String
    Private _tBandSpecified As Boolean
    Private _cAut As String
    Private _cAutSpecified As Boolean
    Private _CNPJReceb As String
    Private _CNPJRecebSpecified As Boolean
    Private _idTermPag As String
    Private _idTermPagSpecified As Boolean

    ''' <summary>
    ''' Unlike the parent constructor, this creates no objects. It only clears the six flags, so
    ''' every field starts unset.
    ''' </summary>
    Public Sub New()
        Me.tpIntegraSpecified = False
        Me.CNPJSpecified = False
        Me.tBandSpecified = False
        Me.cAutSpecified = False
        Me.CNPJRecebSpecified = False
        Me.idTermPagSpecified = False
    End Sub

    Public Property tpIntegra() As TNFeInfNFePagCardTpIntegra
        Get
            Return Me._tpIntegra
        End Get
        Set(ByVal value As TNFeInfNFePagCardTpIntegra)
            Me._tpIntegra = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpIntegraSpecified() As Boolean
        Get
            Return Me._tpIntegraSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpIntegraSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' CNPJ, tBand, cAut, CNPJReceb and idTermPag are all free text written verbatim. Length and
    ''' digit rules are the caller's job.
    ''' </summary>
    Public Property CNPJ() As String
        Get
            Return Me._CNPJ
        End Get
        Set(ByVal value As String)
            Me._CNPJ = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property CNPJSpecified() As Boolean
        Get
            Return Me._CNPJSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._CNPJSpecified = value
        End Set
    End Property

    Public Property tBand() As String
        Get
            Return Me._tBand
        End Get
        Set(ByVal value As String)
            Me._tBand = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tBandSpecified() As Boolean
        Get
            Return Me._tBandSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tBandSpecified = value
        End Set
    End Property


    Public Property cAut() As String
        Get
            Return Me._cAut
        End Get
        Set(ByVal value As String)
            Me._cAut = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cAutSpecified() As Boolean
        Get
            Return Me._cAutSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._cAutSpecified = value
        End Set
    End Property

    Public Property CNPJReceb() As String
        Get
            Return Me._CNPJReceb
        End Get
        Set(ByVal value As String)
            Me._CNPJReceb = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property CNPJRecebSpecified() As Boolean
        Get
            Return Me._CNPJRecebSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._CNPJRecebSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Each value here is written only when its own flag is True, and independently of the others.
    ''' A card may carry any mix of these fields.
    ''' </summary>
    Public Property idTermPag() As String
        Get
            Return Me._idTermPag
        End Get
        Set(ByVal value As String)
            Me._idTermPag = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property idTermPagSpecified() As Boolean
        Get
            Return Me._idTermPagSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._idTermPagSpecified = value
        End Set
    End Property


End Class

End Namespace
