' Describes the owner of a towed vehicle for the MDF-e XML. It holds one identifier, written as
' either a CNPJ or a CPF element, plus RNTRC, name, IE, state and tpProp. The identifier uses the
' serializer's choice pattern: Item holds the text and ItemElementName picks which element name
' carries it. As with the other rodo types, each member is paired with an ignored Boolean flag
' that decides whether it is written and is set when the element is read.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario
''' <summary>
    '''<para>(Todos campos de Preenchimento Obrigatório para pessoa Jurídica ou física, exceto IE, RNTRC e tpProp) </para>
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class rodoVeicReboqueProp
        
        ''' <summary>
        ''' A single field stores whichever identifier is chosen, so one object can hold only one of
        ''' CNPJ and CPF at a time.
        ''' </summary>
        Private _Item As String
        
        Private _ItemSpecified As Boolean
        
        ''' <summary>
        ''' Chooses the element name for Item. The enum's member names must match the element names
        ''' CNPJ and CPF for the serializer to map them.
        ''' </summary>
        Private _ItemElementName As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.ItemChoiceType4
        
        Private _ItemElementNameSpecified As Boolean
        
        Private _RNTRC As String
        
        Private _RNTRCSpecified As Boolean
        
        Private _xNome As String
        
        Private _xNomeSpecified As Boolean
        
        Private _IE As String
        
        Private _IESpecified As Boolean
        
        Private _UF As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TUf
        
        Private _UFSpecified As Boolean
        
        Private _tpProp As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.rodoVeicReboquePropTpProp
        
        Private _tpPropSpecified As Boolean
        
        ''' <summary>
        ''' All flags start False. When reading, the XML serializer builds instances through this
        ''' parameterless constructor and then turns on only the flags of the elements it finds.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._ItemSpecified = false
            Me._ItemElementNameSpecified = false
            Me._RNTRCSpecified = false
            Me._xNomeSpecified = false
            Me._IESpecified = false
            Me._UFSpecified = false
            Me._tpPropSpecified = false
        End Sub
        
        ''' <summary>
        ''' Sets all seven flags to the argument. With True, UF and tpProp are written with their
        ''' zero values unless they are assigned first.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me._ItemSpecified = specified
            Me._ItemElementNameSpecified = specified
            Me._RNTRCSpecified = specified
            Me._xNomeSpecified = specified
            Me._IESpecified = specified
            Me._UFSpecified = specified
            Me._tpPropSpecified = specified
        End Sub
        
        ''' <summary>
        ''' When writing, the serializer picks the XmlElement attribute whose name matches
        ''' ItemElementName, so setting ItemElementName to CPF wraps the Item text in a CPF element.
        ''' When reading, whichever of CNPJ or CPF appears fills Item and sets ItemElementName to
        ''' match. Both choices are declared as String, so the type alone cannot pick the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),  _
         System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String
            Get
                Return Me._Item
            End Get
            Set
                Me._Item = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gate for the identifier element as a whole. While it is on, ItemElementName decides the
        ''' element name, so set the two together.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemSpecified() As Boolean
            Get
                Return Me._ItemSpecified
            End Get
            Set
                Me._ItemSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept out of the XML because its value is expressed through the element name chosen for
        ''' Item, not as an element of its own.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.ItemChoiceType4
            Get
                Return Me._ItemElementName
            End Get
            Set
                Me._ItemElementName = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementNameSpecified() As Boolean
            Get
                Return Me._ItemElementNameSpecified
            End Get
            Set
                Me._ItemElementNameSpecified = value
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xNomeSpecified() As Boolean
            Get
                Return Me._xNomeSpecified
            End Get
            Set
                Me._xNomeSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' IE is left out of the XML simply by keeping IESpecified False.
        ''' </summary>
        Public Property IE() As String
            Get
                Return Me._IE
            End Get
            Set
                Me._IE = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IESpecified() As Boolean
            Get
                Return Me._IESpecified
            End Get
            Set
                Me._IESpecified = value
            End Set
        End Property
        
        Public Property UF() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TUf
            Get
                Return Me._UF
            End Get
            Set
                Me._UF = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set
                Me._UFSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' tpProp is an enum, so with tpPropSpecified True a value is always written, falling back
        ''' to the enum's zero value if it was never assigned.
        ''' </summary>
        Public Property tpProp() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.rodoVeicReboquePropTpProp
            Get
                Return Me._tpProp
            End Get
            Set
                Me._tpProp = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
