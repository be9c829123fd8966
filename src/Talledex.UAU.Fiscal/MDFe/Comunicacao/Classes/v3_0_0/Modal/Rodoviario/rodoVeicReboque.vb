' Models one towed vehicle for the MDF-e XML. It holds identification and capacity values as
' strings, an owner held in a nested rodoVeicReboqueProp, and the enum values tpCar and UF. Every
' member has a Boolean XxxSpecified partner marked XmlIgnore. The XML serializer writes a member
' only when that partner is True, and sets the partner to True when reading. The prop member holds
' a reference, so the object assigned to it is the one serialized, and that object's own flags
' decide which of its fields appear.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario
''' <summary>
    '''<para>Informações dos Veículos com características de reboque que arrastam ou rebocam o veículo tratorado ou unidade de carga (ex.: Caminhão Trator arrastando Carreta) que está transportando a carga.</para>
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class rodoVeicReboque
        
        ''' <summary>
        ''' cInt has its own flag, but neither constructor sets it, so it stays False from the field
        ''' default until cIntSpecified is set directly.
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
        
        ''' <summary>
        ''' Holds a reference to the owner object. Nested output needs propSpecified set to True,
        ''' and the nested object's own flags set for the fields it should contain.
        ''' </summary>
        Private _prop As rodoVeicReboqueProp
        
        Private _propSpecified As Boolean
        
        ''' <summary>
        ''' Enum fields always hold a value, starting at the enum's zero value, so the Specified
        ''' flag is the only way to tell the serializer to leave them out.
        ''' </summary>
        Private _tpCar As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.rodoVeicReboqueTpCar
        
        Private _tpCarSpecified As Boolean
        
        Private _UF As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TUf
        
        Private _UFSpecified As Boolean
        
        ''' <summary>
        ''' Sets seven of the eight flags to False explicitly. cIntSpecified is also False by
        ''' default, so the result is an instance that writes nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._placaSpecified = false
            Me._RENAVAMSpecified = false
            Me._taraSpecified = false
            Me._capKGSpecified = false
            Me._capM3Specified = false
            Me._propSpecified = false
            Me._tpCarSpecified = false
            Me._UFSpecified = false
        End Sub
        
        ''' <summary>
        ''' Copies the argument to every flag except cIntSpecified. With True, tpCar and UF are
        ''' written with their zero values even if never assigned, and prop is flagged even while it
        ''' is still Nothing.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me._placaSpecified = specified
            Me._RENAVAMSpecified = specified
            Me._taraSpecified = specified
            Me._capKGSpecified = specified
            Me._capM3Specified = specified
            Me._propSpecified = specified
            Me._tpCarSpecified = specified
            Me._UFSpecified = specified
        End Sub
        
        ''' <summary>
        ''' The brackets let the name match the element without clashing with the Visual Basic CInt
        ''' conversion function, since the language ignores case.
        ''' </summary>
        Public Property [cInt]() As String
            Get
                Return Me._cInt
            End Get
            Set
                Me._cInt = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property RENAVAMSpecified() As Boolean
            Get
                Return Me._RENAVAMSpecified
            End Get
            Set
                Me._RENAVAMSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' tara and the two capacity properties are strings, so the caller supplies the exact text
        ''' that appears in the XML; no numeric check happens here.
        ''' </summary>
        Public Property tara() As String
            Get
                Return Me._tara
            End Get
            Set
                Me._tara = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property capM3Specified() As Boolean
            Get
                Return Me._capM3Specified
            End Get
            Set
                Me._capM3Specified = value
            End Set
        End Property
        
        Public Property prop() As rodoVeicReboqueProp
            Get
                Return Me._prop
            End Get
            Set
                Me._prop = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gate for the nested prop element. When reading, the serializer creates a
        ''' rodoVeicReboqueProp, assigns it to prop and sets this flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property propSpecified() As Boolean
            Get
                Return Me._propSpecified
            End Get
            Set
                Me._propSpecified = value
            End Set
        End Property
        
        Public Property tpCar() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.rodoVeicReboqueTpCar
            Get
                Return Me._tpCar
            End Get
            Set
                Me._tpCar = value
            End Set
        End Property
        
        ''' <summary>
        ''' Turning this off is the only way to leave out tpCar, since an enum-typed element cannot
        ''' be Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpCarSpecified() As Boolean
            Get
                Return Me._tpCarSpecified
            End Get
            Set
                Me._tpCarSpecified = value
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
        
        ''' <summary>
        ''' Gate for UF. When it is True, the TUf value is written by its member name, or by the
        ''' XmlEnum name if the enum defines one.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set
                Me._UFSpecified = value
            End Set
        End Property
    End Class
End Namespace
