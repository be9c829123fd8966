' Holds data for MDFe addresses, locations and unloading municipalities, read and written by
' System.Xml.Serialization.XmlSerializer under the portalfiscal mdfe XML namespace. Each value
' property is paired with a Boolean XxxSpecified property that the serializer checks. When the
' flag is False the element is left out of the output, and when an element is read the serializer
' sets its flag to True. Values and flags are stored separately, so a caller must set both for a
' member to appear. The types nest: TMDFeInfMDFeInfMunDescarga holds arrays of
' TMDFeInfMDFeInfMunDescargaInfCTe, which may hold one
' TMDFeInfMDFeInfMunDescargaInfCTeInfEntregaParcial.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais

    ''' <summary>
    ''' Puts TEndReEnt and its child elements in the mdfe XML namespace, so elements are written and
    ''' matched under that namespace. Serializable lets runtime formatters copy every private field,
    ''' flags included.
    ''' </summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/mdfe"), Serializable()>
    <DesignerCategory("code"), DebuggerStepThrough(), CodeDom.Compiler.GeneratedCode("xsd", "4.7.2558.0")> _
    Public Class TEndReEnt

        ''' <summary>
        ''' Holds the text of whichever CNPJ or CPF element is in use; the element name itself is
        ''' kept separately in _ItemElementName.
        ''' </summary>
        Private _Item As String
        ''' <summary>
        ''' Each _xxxSpecified field backs its flag property. It is set only by the constructors or
        ''' by its setter, and it never changes when the paired value is assigned.
        ''' </summary>
        Private _ItemSpecified As Boolean

        ''' <summary>
        ''' Records which of the two element names Item is written under, and which one was found
        ''' when reading.
        ''' </summary>
        Private _ItemElementName As ItemChoiceType3
        Private _ItemElementNameSpecified As Boolean

        Private _xNome As String
        Private _xNomeSpecified As Boolean

        Private _xLgr As String
        Private _xLgrSpecified As Boolean

        Private _nro As String
        Private _nroSpecified As Boolean

        Private _xCpl As String
        Private _xCplSpecified As Boolean

        Private _xBairro As String
        Private _xBairroSpecified As Boolean

        Private _cMun As String
        Private _cMunSpecified As Boolean

        Private _xMun As String
        Private _xMunSpecified As Boolean

        Private _UF As TUf
        Private _UFSpecified As Boolean

        ''' <summary>
        ''' Clears every flag, so a new instance serializes with no child elements until the caller
        ''' sets both values and flags. XmlSerializer also builds objects through this constructor
        ''' when reading, so any element missing from the input leaves its flag False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ItemSpecified = False
            Me.ItemElementNameSpecified = False
            Me.xNomeSpecified = False
            Me.xLgrSpecified = False
            Me.nroSpecified = False
            Me.xCplSpecified = False
            Me.xBairroSpecified = False
            Me.cMunSpecified = False
            Me.xMunSpecified = False
            Me.UFSpecified = False
        End Sub

        ''' <summary>
        ''' Sets every flag to one value. After New(True), UF is a value type and is written even if
        ''' never assigned, carrying its default TUf value. String members still left as Nothing
        ''' produce no element.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New()
            Me.ItemSpecified = specified
            Me.ItemElementNameSpecified = specified
            Me.xNomeSpecified = specified
            Me.xLgrSpecified = specified
            Me.nroSpecified = specified
            Me.xCplSpecified = specified
            Me.xBairroSpecified = specified
            Me.cMunSpecified = specified
            Me.xMunSpecified = specified
            Me.UFSpecified = specified
        End Sub

        ''' <summary>
        ''' The two XmlElement attributes let this one string serialize as either a CNPJ or a CPF
        ''' element. XmlChoiceIdentifier makes the serializer take the name from ItemElementName, so
        ''' that property must hold the matching choice before writing; on reading it is filled from
        ''' the element found.
        ''' </summary>
        <XmlElement("CNPJ", GetType(String)), XmlElement("CPF", GetType(String)), XmlChoiceIdentifier("ItemElementName")> _
        Public Property Item() As String
            Get
                Return Me._Item
            End Get
            Set(ByVal value As String)
                Me._Item = value
            End Set
        End Property

        ''' <summary>
        ''' While False, neither the CNPJ nor the CPF element is written, whatever Item holds.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ItemSpecified() As Boolean
            Get
                Return Me._ItemSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ItemSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the choice being written as an element of its own; its only role is to
        ''' steer the name used for Item.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ItemElementName() As ItemChoiceType3
            Get
                Return Me._ItemElementName
            End Get
            Set(ByVal value As ItemChoiceType3)
                Me._ItemElementName = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ItemElementNameSpecified() As Boolean
            Get
                Return Me._ItemElementNameSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ItemElementNameSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as the xNome element only while xNomeSpecified is True. Assigning a value here
        ''' does not raise that flag.
        ''' </summary>
        Public Property xNome() As String
            Get
                Return Me._xNome
            End Get
            Set(ByVal value As String)
                Me._xNome = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property xNomeSpecified() As Boolean
            Get
                Return Me._xNomeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xNomeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same pairing as xNome: a value set here stays out of the XML until
        ''' xLgrSpecified is True.
        ''' </summary>
        Public Property xLgr() As String
            Get
                Return Me._xLgr
            End Get
            Set(ByVal value As String)
                Me._xLgr = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property xLgrSpecified() As Boolean
            Get
                Return Me._xLgrSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xLgrSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a string, so a number such as "S/N" or "120A" is written exactly as given, with
        ''' no numeric check.
        ''' </summary>
        Public Property nro() As String
            Get
                Return Me._nro
            End Get
            Set(ByVal value As String)
                Me._nro = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property nroSpecified() As Boolean
            Get
                Return Me._nroSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nroSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Optional complement element. Leaving xCplSpecified False omits it even when text has
        ''' been assigned.
        ''' </summary>
        Public Property xCpl() As String
            Get
                Return Me._xCpl
            End Get
            Set(ByVal value As String)
                Me._xCpl = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property xCplSpecified() As Boolean
            Get
                Return Me._xCplSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xCplSpecified = value
            End Set
        End Property

        Public Property xBairro() As String
            Get
                Return Me._xBairro
            End Get
            Set(ByVal value As String)
                Me._xBairro = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property xBairroSpecified() As Boolean
            Get
                Return Me._xBairroSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xBairroSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a string, so the text is written exactly as assigned, leading zeros included.
        ''' This class applies no length or format check.
        ''' </summary>
        Public Property cMun() As String
            Get
                Return Me._cMun
            End Get
            Set(ByVal value As String)
                Me._cMun = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property cMunSpecified() As Boolean
            Get
                Return Me._cMunSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cMunSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The name is stored independently of cMun, and nothing here keeps the code and the name
        ''' consistent with each other.
        ''' </summary>
        Public Property xMun() As String
            Get
                Return Me._xMun
            End Get
            Set(ByVal value As String)
                Me._xMun = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property xMunSpecified() As Boolean
            Get
                Return Me._xMunSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xMunSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized through the XML names defined on TUf. A numeric value cast into the enum that
        ''' TUf does not define makes serialization throw.
        ''' </summary>
        Public Property UF() As TUf
            Get
                Return Me._UF
            End Get
            Set(ByVal value As TUf)
                Me._UF = value
            End Set
        End Property

        ''' <summary>
        ''' UF always holds some TUf value because it is a value type, so this flag is the only way
        ''' to leave the UF element out.
        ''' </summary>
        <XmlIgnore()> _
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._UFSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries an optional municipality code, name and state under the same mdfe namespace. Each
    ''' member is written only when its flag is True.
    ''' </summary>
    <Serializable()> _
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/mdfe"), DesignerCategory("code"), CodeDom.Compiler.GeneratedCode("xsd", "4.7.2558.0"), DebuggerStepThrough()> _
    Public Class TLocal

        ''' <summary>
        ''' Stored as text with no format check; it is written exactly as assigned while
        ''' cMunSpecified is True.
        ''' </summary>
        Private _cMun As String

        Private _cMunSpecified As Boolean

        Private _xMun As String

        Private _xMunSpecified As Boolean

        Private _UF As TUf

        Private _UFSpecified As Boolean

        ''' <summary>
        ''' Starts with all three flags False, so an empty TLocal serializes with no children. This
        ''' is also the state the serializer starts from when reading.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.cMunSpecified = False
            Me.xMunSpecified = False
            Me.UFSpecified = False
        End Sub

        ''' <summary>
        ''' With True, UF is written even if never set, because its default enum value counts as
        ''' present.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New()
            Me.cMunSpecified = specified
            Me.xMunSpecified = specified
            Me.UFSpecified = specified
        End Sub

        Public Property cMun() As String
            Get
                Return Me._cMun
            End Get
            Set(ByVal value As String)
                Me._cMun = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property cMunSpecified() As Boolean
            Get
                Return Me._cMunSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cMunSpecified = value
            End Set
        End Property

        Public Property xMun() As String
            Get
                Return Me._xMun
            End Get
            Set(ByVal value As String)
                Me._xMun = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property xMunSpecified() As Boolean
            Get
                Return Me._xMunSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xMunSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Value-type member. Only UFSpecified decides whether it is emitted, not whether a value
        ''' was ever assigned.
        ''' </summary>
        Public Property UF() As TUf
            Get
                Return Me._UF
            End Get
            Set(ByVal value As TUf)
                Me._UF = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._UFSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' AnonymousType:=True gives this class no named XML type of its own; its shape applies only
    ''' where the enclosing element declares it inline.
    ''' </summary>
    <SerializableAttribute(), _
    XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe"), _
    DesignerCategoryAttribute("code"), _
    CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    DebuggerStepThroughAttribute()> _
    Public Class TMDFeInfMDFeInfMunDescarga

        ''' <summary>
        ''' Code and name of the unloading municipality. Each needs its own flag set to reach the
        ''' XML.
        ''' </summary>
        Private _cMunDescarga As String

        Private _cMunDescargaSpecified As Boolean

        Private _xMunDescarga As String

        Private _xMunDescargaSpecified As Boolean

        ''' <summary>
        ''' Array written as repeated infCTe elements. Nothing or an empty array produces none.
        ''' </summary>
        Private _infCTe() As TMDFeInfMDFeInfMunDescargaInfCTe

        Private _infCTeSpecified As Boolean

        Private _infNFe() As TMDFeInfMDFeInfMunDescargaInfNFe

        Private _infNFeSpecified As Boolean

        Private _infMDFeTransp() As TMDFeInfMDFeInfMunDescargaInfMDFeTransp

        Private _infMDFeTranspSpecified As Boolean

        ''' <summary>
        ''' Clears all five flags, so even filled arrays stay out of the output until their flags
        ''' are raised.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.cMunDescargaSpecified = False
            Me.xMunDescargaSpecified = False
            Me.infCTeSpecified = False
            Me.infNFeSpecified = False
            Me.infMDFeTranspSpecified = False
        End Sub

        ''' <summary>
        ''' New(True) raises the three array flags too, but arrays left as Nothing still write no
        ''' elements.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New()
            Me.cMunDescargaSpecified = specified
            Me.xMunDescargaSpecified = specified
            Me.infCTeSpecified = specified
            Me.infNFeSpecified = specified
            Me.infMDFeTranspSpecified = specified
        End Sub

        Public Property cMunDescarga() As String
            Get
                Return Me._cMunDescarga
            End Get
            Set(ByVal value As String)
                Me._cMunDescarga = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property cMunDescargaSpecified() As Boolean
            Get
                Return Me._cMunDescargaSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cMunDescargaSpecified = value
            End Set
        End Property

        Public Property xMunDescarga() As String
            Get
                Return Me._xMunDescarga
            End Get
            Set(ByVal value As String)
                Me._xMunDescarga = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property xMunDescargaSpecified() As Boolean
            Get
                Return Me._xMunDescargaSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xMunDescargaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on an array makes each item a sibling infCTe element with no wrapping
        ''' element. On reading, every infCTe found is gathered into a new array.
        ''' </summary>
        <XmlElementAttribute("infCTe")> _
        Public Property infCTe() As TMDFeInfMDFeInfMunDescargaInfCTe()
            Get
                Return Me._infCTe
            End Get
            Set(ByVal value As TMDFeInfMDFeInfMunDescargaInfCTe())
                Me._infCTe = value
            End Set
        End Property

        ''' <summary>
        ''' Clearing this flag drops every infCTe element at once, even when the array has items.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property infCTeSpecified() As Boolean
            Get
                Return Me._infCTeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infCTeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same repeated-element layout as infCTe. For example, a three-item array becomes three
        ''' consecutive infNFe elements.
        ''' </summary>
        <XmlElementAttribute("infNFe")> _
        Public Property infNFe() As TMDFeInfMDFeInfMunDescargaInfNFe()
            Get
                Return Me._infNFe
            End Get
            Set(ByVal value As TMDFeInfMDFeInfMunDescargaInfNFe())
                Me._infNFe = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property infNFeSpecified() As Boolean
            Get
                Return Me._infNFeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infNFeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as repeated infMDFeTransp elements after the infCTe and infNFe groups, following
        ''' property order.
        ''' </summary>
        <XmlElementAttribute("infMDFeTransp")> _
        Public Property infMDFeTransp() As TMDFeInfMDFeInfMunDescargaInfMDFeTransp()
            Get
                Return Me._infMDFeTransp
            End Get
            Set(ByVal value As TMDFeInfMDFeInfMunDescargaInfMDFeTransp())
                Me._infMDFeTransp = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property infMDFeTranspSpecified() As Boolean
            Get
                Return Me._infMDFeTranspSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infMDFeTranspSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one infCTe entry inside an unloading municipality. Its optional members and nested
    ''' arrays use the same flag pairing.
    ''' </summary>
    <SerializableAttribute(), _
    XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe"), _
    DesignerCategoryAttribute("code"), _
    CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    DebuggerStepThroughAttribute()> _
    Public Class TMDFeInfMDFeInfMunDescargaInfCTe

        ''' <summary>
        ''' Stored as text and written unchanged; this class does not check its length or digits.
        ''' </summary>
        Private _chCTe As String

        Private _chCTeSpecified As Boolean

        Private _SegCodBarra As String

        Private _SegCodBarraSpecified As Boolean

        ''' <summary>
        ''' Enum-typed field; like UF, it always holds a value, so only its flag decides whether it
        ''' is written.
        ''' </summary>
        Private _indReentrega As TMDFeInfMDFeInfMunDescargaInfCTeIndReentrega

        Private _indReentregaSpecified As Boolean

        ''' <summary>
        ''' Array of TUnidadeTransp written as repeated infUnidTransp elements. Its contents are
        ''' serialized according to TUnidadeTransp's own attributes.
        ''' </summary>
        Private _infUnidTransp() As TUnidadeTransp

        Private _infUnidTranspSpecified As Boolean

        Private _peri() As TMDFeInfMDFeInfMunDescargaInfCTePeri

        Private _periSpecified As Boolean

        ''' <summary>
        ''' A single nested object rather than an array. Its quantities are written only through its
        ''' own flags.
        ''' </summary>
        Private _infEntregaParcial As TMDFeInfMDFeInfMunDescargaInfCTeInfEntregaParcial

        Private _infEntregaParcialSpecified As Boolean

        ''' <summary>
        ''' Clears all six flags, so a bare instance writes an empty infCTe element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.chCTeSpecified = False
            Me.SegCodBarraSpecified = False
            Me.indReentregaSpecified = False
            Me.infUnidTranspSpecified = False
            Me.periSpecified = False
            Me.infEntregaParcialSpecified = False
        End Sub

        ''' <summary>
        ''' Sets all six flags alike. indReentrega is then written with its default enum value even
        ''' if never assigned.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New()
            Me.chCTeSpecified = specified
            Me.SegCodBarraSpecified = specified
            Me.indReentregaSpecified = specified
            Me.infUnidTranspSpecified = specified
            Me.periSpecified = specified
            Me.infEntregaParcialSpecified = specified
        End Sub

        Public Property chCTe() As String
            Get
                Return Me._chCTe
            End Get
            Set(ByVal value As String)
                Me._chCTe = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property chCTeSpecified() As Boolean
            Get
                Return Me._chCTeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._chCTeSpecified = value
            End Set
        End Property

        Public Property SegCodBarra() As String
            Get
                Return Me._SegCodBarra
            End Get
            Set(ByVal value As String)
                Me._SegCodBarra = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property SegCodBarraSpecified() As Boolean
            Get
                Return Me._SegCodBarraSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._SegCodBarraSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Value-type member. Leaving indReentregaSpecified False is the only way to keep it out of
        ''' the XML.
        ''' </summary>
        Public Property indReentrega() As TMDFeInfMDFeInfMunDescargaInfCTeIndReentrega
            Get
                Return Me._indReentrega
            End Get
            Set(ByVal value As TMDFeInfMDFeInfMunDescargaInfCTeIndReentrega)
                Me._indReentrega = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property indReentregaSpecified() As Boolean
            Get
                Return Me._indReentregaSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indReentregaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each item becomes its own infUnidTransp element. A Nothing array writes none, even when
        ''' the flag is True.
        ''' </summary>
        <XmlElementAttribute("infUnidTransp")> _
        Public Property infUnidTransp() As TUnidadeTransp()
            Get
                Return Me._infUnidTransp
            End Get
            Set(ByVal value As TUnidadeTransp())
                Me._infUnidTransp = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property infUnidTranspSpecified() As Boolean
            Get
                Return Me._infUnidTranspSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infUnidTranspSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as repeated peri elements. The flag and the array must both be set for any to
        ''' appear.
        ''' </summary>
        <XmlElementAttribute("peri")> _
        Public Property peri() As TMDFeInfMDFeInfMunDescargaInfCTePeri()
            Get
                Return Me._peri
            End Get
            Set(ByVal value As TMDFeInfMDFeInfMunDescargaInfCTePeri())
                Me._peri = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property periSpecified() As Boolean
            Get
                Return Me._periSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._periSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Both this flag and the inner qtdTotalSpecified and qtdParcialSpecified must be True for
        ''' the quantities to appear. With only this flag set, an empty infEntregaParcial element is
        ''' written.
        ''' </summary>
        Public Property infEntregaParcial() As TMDFeInfMDFeInfMunDescargaInfCTeInfEntregaParcial
            Get
                Return Me._infEntregaParcial
            End Get
            Set(ByVal value As TMDFeInfMDFeInfMunDescargaInfCTeInfEntregaParcial)
                Me._infEntregaParcial = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property infEntregaParcialSpecified() As Boolean
            Get
                Return Me._infEntregaParcialSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infEntregaParcialSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs a total quantity with a partial one for an infCTe entry. Both are optional and stored
    ''' as text.
    ''' </summary>
    <SerializableAttribute(), _
    XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe"), _
    DesignerCategoryAttribute("code"), _
    CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    DebuggerStepThroughAttribute()> _
    Public Class TMDFeInfMDFeInfMunDescargaInfCTeInfEntregaParcial

        ''' <summary>
        ''' Kept as a string, so text such as "10.5000" is written unchanged. The class does not
        ''' compare it with qtdParcial.
        ''' </summary>
        Private _qtdTotal As String

        Private _qtdTotalSpecified As Boolean

        Private _qtdParcial As String

        Private _qtdParcialSpecified As Boolean

        ''' <summary>
        ''' Starts with both flags False, so the element stays empty until a caller raises them.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.qtdTotalSpecified = False
            Me.qtdParcialSpecified = False
        End Sub

        ''' <summary>
        ''' With True, both quantities are marked present. Values left as Nothing still write no
        ''' element.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New()
            Me.qtdTotalSpecified = specified
            Me.qtdParcialSpecified = specified
        End Sub

        Public Property qtdTotal() As String
            Get
                Return Me._qtdTotal
            End Get
            Set(ByVal value As String)
                Me._qtdTotal = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property qtdTotalSpecified() As Boolean
            Get
                Return Me._qtdTotalSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._qtdTotalSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of qtdTotal: either can be written without the other, depending only on its
        ''' own flag.
        ''' </summary>
        Public Property qtdParcial() As String
            Get
                Return Me._qtdParcial
            End Get
            Set(ByVal value As String)
                Me._qtdParcial = value
            End Set
        End Property

        ''' <summary>
        ''' Controls only the qtdParcial element. Clearing it keeps the stored text but drops the
        ''' element from the output.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property qtdParcialSpecified() As Boolean
            Get
                Return Me._qtdParcialSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._qtdParcialSpecified = value
            End Set
        End Property
    End Class
End Namespace
