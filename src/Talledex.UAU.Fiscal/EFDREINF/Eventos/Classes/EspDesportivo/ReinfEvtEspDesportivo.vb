' Holds one event tree as plain get/set objects for the XmlSerializer. ReinfEvtEspDesportivo
' carries an ideEvento object, an ideContri object and an id written as an XML attribute.
' ideContri carries a byte type code, a number string and one ideEstab. ideEstab carries its own
' type code and number, a list of boletim entries and one receitaTotal. Each data property has a
' paired Specified flag, itself kept out of the XML, which the serializer reads to decide whether
' to write the member and sets when it reads one in. Each constructor starts every flag False, so
' a caller must set each value and its flag together before serializing.
Namespace EFDREINF.Eventos.Classes.EspDesportivo
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    Serializable(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivo
        ''' <summary>
        ''' Backing store for the ideEvento child element; with no XmlElement attribute renaming it,
        ''' the serializer names the element after the property, so it appears as ideEvento.
        ''' </summary>
        Private _ideEvento As ReinfEvtEspDesportivoIdeEvento
        Private _ideEventoSpecified As Boolean
        Private _ideContri As ReinfEvtEspDesportivoIdeContri
        Private _ideContriSpecified As Boolean
        Private _id As String
        Private _idSpecified As Boolean

        ''' <summary>
        ''' Clearing all three flags makes a new, unfilled instance serialize as an empty element
        ''' with no children and no id attribute.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ideEventoSpecified = False
            ideContriSpecified = False
            idSpecified = False
        End Sub

        Public Property ideEvento() As ReinfEvtEspDesportivoIdeEvento
            Get
                Return _ideEvento
            End Get
            Set(ByVal value As ReinfEvtEspDesportivoIdeEvento)
                _ideEvento = value
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML, yet XmlSerializer still pairs it with ideEvento
        ''' by its name and skips ideEvento while it is False, even when ideEvento holds an object.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEventoSpecified() As Boolean
            Get
                Return _ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                _ideEventoSpecified = value
            End Set
        End Property
        Public Property ideContri() As ReinfEvtEspDesportivoIdeContri
            Get
                Return _ideContri
            End Get
            Set(ByVal value As ReinfEvtEspDesportivoIdeContri)
                _ideContri = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideContriSpecified() As Boolean
            Get
                Return _ideContriSpecified
            End Get
            Set(ByVal value As Boolean)
                _ideContriSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Written as an attribute of the event element, not as a child element; with id set to
        ''' "A1" and idSpecified True the element carries id="A1", and with the flag False the
        ''' attribute is left off.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As String
            Get
                Return _id
            End Get
            Set(ByVal value As String)
                _id = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idSpecified() As Boolean
            Get
                Return _idSpecified
            End Get
            Set(ByVal value As Boolean)
                _idSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Contents of the ideContri element: a registration type code, its number and one ideEstab
    ''' child, each written only while its own Specified flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    Serializable(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivoIdeContri
        Private _tpInsc As Byte
        Private _tpInscSpecified As Boolean
        Private _nrInsc As String
        Private _nrInscSpecified As Boolean
        Private _ideEstab As ReinfEvtEspDesportivoIdeContriIdeEstab
        Private _ideEstabSpecified As Boolean

        Public Sub New()
            MyBase.New()
            tpInscSpecified = False
            nrInscSpecified = False
            ideEstabSpecified = False
        End Sub

        ''' <summary>
        ''' Byte holds 0 to 255, so XML text outside that range or not a number makes
        ''' deserialization fail rather than wrap; since 0 is also the default, only tpInscSpecified
        ''' tells a real 0 from an unset value.
        ''' </summary>
        Public Property tpInsc() As Byte
            Get
                Return _tpInsc
            End Get
            Set(ByVal value As Byte)
                _tpInsc = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscSpecified() As Boolean
            Get
                Return _tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                _tpInscSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as a string, so the text is written exactly as given, leading zeros included, and
        ''' nothing here checks its length or digits.
        ''' </summary>
        Public Property nrInsc() As String
            Get
                Return _nrInsc
            End Get
            Set(ByVal value As String)
                _nrInsc = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscSpecified() As Boolean
            Get
                Return _nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                _nrInscSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Holds a single establishment; assigning a new object replaces the old one.
        ''' </summary>
        Public Property ideEstab() As ReinfEvtEspDesportivoIdeContriIdeEstab
            Get
                Return _ideEstab
            End Get
            Set(ByVal value As ReinfEvtEspDesportivoIdeContriIdeEstab)
                _ideEstab = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEstabSpecified() As Boolean
            Get
                Return _ideEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                _ideEstabSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Contents of ideEstab: its own type code and number, any number of boletim entries and one
    ''' receitaTotal object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    Serializable(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstab
        Private _tpInscEstab As Byte
        Private _tpInscEstabSpecified As Boolean
        Private _nrInscEstab As String
        Private _nrInscEstabSpecified As Boolean
        ''' <summary>
        ''' Starts as Nothing, since the constructor never creates a list; the caller must assign
        ''' one before adding entries.
        ''' </summary>
        Private _boletim As System.Collections.Generic.List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletim)
        Private _boletimSpecified As Boolean
        Private _receitaTotal As ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal
        Private _receitaTotalSpecified As Boolean

        Public Sub New()
            MyBase.New()
            tpInscEstabSpecified = False
            nrInscEstabSpecified = False
            boletimSpecified = False
            receitaTotalSpecified = False
        End Sub

        Public Property tpInscEstab() As Byte
            Get
                Return _tpInscEstab
            End Get
            Set(ByVal value As Byte)
                _tpInscEstab = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscEstabSpecified() As Boolean
            Get
                Return _tpInscEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                _tpInscEstabSpecified = value
            End Set
        End Property
        Public Property nrInscEstab() As String
            Get
                Return _nrInscEstab
            End Get
            Set(ByVal value As String)
                _nrInscEstab = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscEstabSpecified() As Boolean
            Get
                Return _nrInscEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                _nrInscEstabSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' A named XmlElement on a list, with no XmlArray attribute, makes each item a repeated
        ''' boletim element directly inside ideEstab with no wrapping element, so two items give two
        ''' sibling boletim elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("boletim")>
        Public Property boletim() As System.Collections.Generic.List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletim)
            Get
                Return _boletim
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletim))
                _boletim = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property boletimSpecified() As Boolean
            Get
                Return _boletimSpecified
            End Get
            Set(ByVal value As Boolean)
                _boletimSpecified = value
            End Set
        End Property
        Public Property receitaTotal() As ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal
            Get
                Return _receitaTotal
            End Get
            Set(ByVal value As ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal)
                ' VB identifiers ignore case, so this assigns the same _receitaTotal field that
                ' the getter returns.
                _Receitatotal = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property receitaTotalSpecified() As Boolean
            Get
                Return _receitaTotalSpecified
            End Get
            Set(ByVal value As Boolean)
                ' As with the other flags, this alone writes nothing; it only lets the current
                ' receitaTotal object be emitted.
                _receitaTotalSpecified = value
            End Set
        End Property
    End Class

End Namespace
