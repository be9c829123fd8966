' Defines the XmlSerializer classes for the traction unit of a road vehicle in the MDFe namespace.
' rodoVeicTracao holds the vehicle data and nests one rodoVeicTracaoProp owner record and an array
' of rodoVeicTracaoCondutor driver records. Each serialized member is paired with a Boolean
' <name>Specified property that XmlSerializer checks by name. When the flag is False the member is
' left out of the written XML, and when XML is read the serializer sets the flag to True for each
' element it finds. A parent's flag only decides whether the child element appears; the child's
' own flags decide which fields go inside it.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario

    ''' <summary>
    ''' AnonymousType:=True makes XmlSerializer treat the class as inline content of whatever
    ''' element holds it, so the element name comes from the parent property (for example prop or
    ''' condutor), not from the class name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe", AnonymousType:=True)> _
    Public Class rodoVeicTracao

        ''' <summary>
        ''' The string fields keep text exactly as assigned: nothing here trims, pads or checks it.
        ''' Values such as tara, capKG and capM3 are therefore written verbatim and must already be
        ''' formatted by the caller.
        ''' </summary>
        Private _cInt As String

        Private _cIntSpecified As Boolean

        Private _placa As String

        Private _placaSpecified As Boolean

        Private _RENAVAM As String

        Private _RENAVAMSpecified As Boolean

        Private _tara As String

        Private _taraSpecified As Boolean

        Private _capKG As String

        Private _capKGSpecified As Boolean

        Private _capM3 As String

        Private _capM3Specified As Boolean

        Private _prop As rodoVeicTracaoProp

        Private _propSpecified As Boolean

        ''' <summary>
        ''' Array of drivers, written as repeated condutor elements; Nothing and an empty array both
        ''' produce no condutor element.
        ''' </summary>
        Private _condutor() As rodoVeicTracaoCondutor

        Private _condutorSpecified As Boolean

        ''' <summary>
        ''' Enum fields are value types and can never be Nothing, so an unassigned one still holds
        ''' the enum's default member. Its Specified flag is the only thing that keeps that default
        ''' out of the XML.
        ''' </summary>
        Private _tpRod As Enumeradores.rodoVeicTracaoTpRod

        Private _tpRodSpecified As Boolean

        Private _tpCar As Enumeradores.rodoVeicTracaoTpCar

        Private _tpCarSpecified As Boolean

        Private _UF As Enumeradores.TUf

        Private _UFSpecified As Boolean

        ''' <summary>
        ''' Leaves every flag False. A fresh instance therefore serializes as an empty element until
        ''' the caller assigns values and sets the matching flags.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.placaSpecified = false
            Me.RENAVAMSpecified = false
            Me.taraSpecified = false
            Me.capKGSpecified = false
            Me.capM3Specified = false
            Me.propSpecified = false
            Me.condutorSpecified = false
            Me.tpRodSpecified = false
            Me.tpCarSpecified = false
            Me.UFSpecified = false
        End Sub

        ''' <summary>
        ''' Sets the flags from placa through UF to the argument in one step. With New(True), any
        ''' enum member the caller never assigns is still written, carrying the enum's default
        ''' value.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            Me.placaSpecified = specified
            Me.RENAVAMSpecified = specified
            Me.taraSpecified = specified
            Me.capKGSpecified = specified
            Me.capM3Specified = specified
            Me.propSpecified = specified
            Me.condutorSpecified = specified
            Me.tpRodSpecified = specified
            Me.tpCarSpecified = specified
            Me.UFSpecified = specified
        End Sub

        Public Property [cInt]() As String
            Get
                Return Me._cInt
            End Get
            Set
                Me._cInt = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the flag from being written as its own element. XmlSerializer still
        ''' finds it through the cIntSpecified name and uses it to decide whether cInt is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cIntSpecified() As Boolean
            Get
                Return Me._cIntSpecified
            End Get
            Set
                Me._cIntSpecified = value
            End Set
        End Property

        Public Property placa() As String
            Get
                Return Me._placa
            End Get
            Set
                Me._placa = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property placaSpecified() As Boolean
            Get
                Return Me._placaSpecified
            End Get
            Set
                Me._placaSpecified = value
            End Set
        End Property

        Public Property RENAVAM() As String
            Get
                Return Me._RENAVAM
            End Get
            Set
                Me._RENAVAM = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RENAVAMSpecified() As Boolean
            Get
                Return Me._RENAVAMSpecified
            End Get
            Set
                Me._RENAVAMSpecified = value
            End Set
        End Property

        Public Property tara() As String
            Get
                Return Me._tara
            End Get
            Set
                Me._tara = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property taraSpecified() As Boolean
            Get
                Return Me._taraSpecified
            End Get
            Set
                Me._taraSpecified = value
            End Set
        End Property

        Public Property capKG() As String
            Get
                Return Me._capKG
            End Get
            Set
                Me._capKG = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property capKGSpecified() As Boolean
            Get
                Return Me._capKGSpecified
            End Get
            Set
                Me._capKGSpecified = value
            End Set
        End Property

        Public Property capM3() As String
            Get
                Return Me._capM3
            End Get
            Set
                Me._capM3 = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property capM3Specified() As Boolean
            Get
                Return Me._capM3Specified
            End Get
            Set
                Me._capM3Specified = value
            End Set
        End Property

        Public Property prop() As rodoVeicTracaoProp
            Get
                Return Me._prop
            End Get
            Set
                Me._prop = value
            End Set
        End Property

        ''' <summary>
        ''' When True, the prop element is emitted, but its contents depend on the flags inside
        ''' rodoVeicTracaoProp. Setting this flag alone on a default-built owner gives an empty prop
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property propSpecified() As Boolean
            Get
                Return Me._propSpecified
            End Get
            Set
                Me._propSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on an array writes each item as a sibling condutor element directly under the
        ''' vehicle, with no wrapper. For example, an array of three drivers gives three consecutive
        ''' condutor elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("condutor")>
        Public Property condutor() As rodoVeicTracaoCondutor()
            Get
                Return Me._condutor
            End Get
            Set
                Me._condutor = value
            End Set
        End Property

        ''' <summary>
        ''' One flag covers the whole array. If it is False, no driver is written even when the
        ''' array holds items.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property condutorSpecified() As Boolean
            Get
                Return Me._condutorSpecified
            End Get
            Set
                Me._condutorSpecified = value
            End Set
        End Property

        Public Property tpRod() As Enumeradores.rodoVeicTracaoTpRod
            Get
                Return Me._tpRod
            End Get
            Set
                Me._tpRod = value
            End Set
        End Property

        ''' <summary>
        ''' tpRod, tpCar and UF are enums, so the serializer writes the enum member's name as
        ''' element text, and only when the matching flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpRodSpecified() As Boolean
            Get
                Return Me._tpRodSpecified
            End Get
            Set
                Me._tpRodSpecified = value
            End Set
        End Property

        Public Property tpCar() As Enumeradores.rodoVeicTracaoTpCar
            Get
                Return Me._tpCar
            End Get
            Set
                Me._tpCar = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpCarSpecified() As Boolean
            Get
                Return Me._tpCarSpecified
            End Get
            Set
                Me._tpCarSpecified = value
            End Set
        End Property

        Public Property UF() As Enumeradores.TUf
            Get
                Return Me._UF
            End Get
            Set
                Me._UF = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set
                Me._UFSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Driver record. Each instance becomes one condutor element under rodoVeicTracao, and its name
    ''' and CPF appear only when their own flags are set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe", AnonymousType:=True)> _
    Public Class rodoVeicTracaoCondutor

        Private _xNome As String

        Private _xNomeSpecified As Boolean

        Private _CPF As String

        Private _CPFSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.xNomeSpecified = false
            Me.CPFSpecified = false
        End Sub

        ''' <summary>
        ''' Sets both driver flags at once, which is handy when xNome and CPF are always filled
        ''' together.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            Me.xNomeSpecified = specified
            Me.CPFSpecified = specified
        End Sub

        Public Property xNome() As String
            Get
                Return Me._xNome
            End Get
            Set
                Me._xNome = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xNomeSpecified() As Boolean
            Get
                Return Me._xNomeSpecified
            End Get
            Set
                Me._xNomeSpecified = value
            End Set
        End Property

        Public Property CPF() As String
            Get
                Return Me._CPF
            End Get
            Set
                Me._CPF = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CPFSpecified() As Boolean
            Get
                Return Me._CPFSpecified
            End Get
            Set
                Me._CPFSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Owner record reached through rodoVeicTracao.prop. Unlike the vehicle class, its constructors
    ''' set every flag it declares.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe", AnonymousType:=True)> _
    Public Class rodoVeicTracaoProp

        ''' <summary>
        ''' CNPJ and CPF are separate members with separate flags, so which one is written depends
        ''' only on which flag the caller sets.
        ''' </summary>
        Private _CNPJ As String

        Private _CNPJSpecified As Boolean

        Private _CPF As String

        Private _CPFSpecified As Boolean

        Private _RNTRC As String

        Private _RNTRCSpecified As Boolean

        Private _xNome As String

        Private _xNomeSpecified As Boolean

        Private _IE As String

        Private _IESpecified As Boolean

        Private _UF As Enumeradores.TUf

        Private _UFSpecified As Boolean

        ''' <summary>
        ''' tpProp is an enum, so it always has a value. tpPropSpecified decides whether that value
        ''' is written.
        ''' </summary>
        Private _tpProp As Enumeradores.rodoVeicTracaoPropTpProp

        Private _tpPropSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.CNPJSpecified = false
            Me.CPFSpecified = false
            Me.RNTRCSpecified = false
            Me.xNomeSpecified = false
            Me.IESpecified = false
            Me.UFSpecified = false
            Me.tpPropSpecified = false
        End Sub

        ''' <summary>
        ''' New(True) flags all seven owner members. Any enum left unassigned (UF, tpProp) is then
        ''' written with its default member.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            Me.CNPJSpecified = specified
            Me.CPFSpecified = specified
            Me.RNTRCSpecified = specified
            Me.xNomeSpecified = specified
            Me.IESpecified = specified
            Me.UFSpecified = specified
            Me.tpPropSpecified = specified
        End Sub

        Public Property CNPJ() As String
            Get
                Return Me._CNPJ
            End Get
            Set
                Me._CNPJ = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CNPJSpecified() As Boolean
            Get
                Return Me._CNPJSpecified
            End Get
            Set
                Me._CNPJSpecified = value
            End Set
        End Property

        Public Property CPF() As String
            Get
                Return Me._CPF
            End Get
            Set
                Me._CPF = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CPFSpecified() As Boolean
            Get
                Return Me._CPFSpecified
            End Get
            Set
                Me._CPFSpecified = value
            End Set
        End Property

        Public Property RNTRC() As String
            Get
                Return Me._RNTRC
            End Get
            Set
                Me._RNTRC = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RNTRCSpecified() As Boolean
            Get
                Return Me._RNTRCSpecified
            End Get
            Set
                Me._RNTRCSpecified = value
            End Set
        End Property

        Public Property xNome() As String
            Get
                Return Me._xNome
            End Get
            Set
                Me._xNome = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xNomeSpecified() As Boolean
            Get
                Return Me._xNomeSpecified
            End Get
            Set
                Me._xNomeSpecified = value
            End Set
        End Property

        Public Property IE() As String
            Get
                Return Me._IE
            End Get
            Set
                Me._IE = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IESpecified() As Boolean
            Get
                Return Me._IESpecified
            End Get
            Set
                Me._IESpecified = value
            End Set
        End Property

        Public Property UF() As Enumeradores.TUf
            Get
                Return Me._UF
            End Get
            Set
                Me._UF = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set
                Me._UFSpecified = value
            End Set
        End Property

        Public Property tpProp() As Enumeradores.rodoVeicTracaoPropTpProp
            Get
                Return Me._tpProp
            End Get
            Set
                Me._tpProp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpPropSpecified() As Boolean
            Get
                Return Me._tpPropSpecified
            End Get
            Set
                Me._tpPropSpecified = value
            End Set
        End Property
    End Class

End Namespace
