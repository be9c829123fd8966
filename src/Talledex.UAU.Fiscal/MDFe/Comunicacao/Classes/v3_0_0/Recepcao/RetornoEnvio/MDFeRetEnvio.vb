' Holds the XmlSerializer binding classes for two MDF-e reply documents in the MDF-e XML
' namespace: retMDFe (TRetMDFe), which can carry a protMDFe protocol, and retEnviMDFe
' (TRetEnviMDFe), whose nested infRec element maps to TRetEnviMDFeInfRec. Each data property is
' paired with an XmlIgnore Boolean named after it plus Specified. The serializer writes a property
' only when its flag is True, and when reading it sets the flag True for each element it finds.
' The parameterless constructors leave all flags False, so a caller building a document must set
' each value and its flag together.
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.Recepcao.RetornoEnvio
    
    ''' <summary>
    ''' Root type for the retMDFe element. tpAmb and cUF are enum-typed, so a missing element leaves
    ''' them at the enum's zero value; after deserialization they mean something only when the
    ''' matching Specified flag is True.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe"),  _
     System.Xml.Serialization.XmlRootAttribute("retMDFe", [Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
    Public Class TRetMDFe
        
        Private _tpAmb As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TAmb
        
        ''' <summary>
        ''' Each value field is followed by its flag field. The flag, not the value, decides whether
        ''' the element exists in the XML, so a value whose flag stays False is dropped on output
        ''' without any error.
        ''' </summary>
        Private _tpAmbSpecified As Boolean
        
        Private _cUF As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE
        
        Private _cUFSpecified As Boolean
        
        Private _verAplic As String
        
        Private _verAplicSpecified As Boolean
        
        Private _cStat As String
        
        Private _cStatSpecified As Boolean
        
        Private _xMotivo As String
        
        Private _xMotivoSpecified As Boolean
        
        ''' <summary>
        ''' Typed with the TProtMDFe class from the ConsultaManifesto namespace, so a protocol read
        ''' here is an instance of that same class.
        ''' </summary>
        Private _protMDFe As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.ConsultaManifesto.TProtMDFe
        
        Private _protMDFeSpecified As Boolean
        
        Private _versao As String
        
        Private _versaoSpecified As Boolean
        
        ''' <summary>
        ''' Clears the flags one by one. protMDFeSpecified is not assigned here, but as a Boolean
        ''' field it already starts False, so a new instance writes nothing but the root element.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.tpAmbSpecified = false
            Me.cUFSpecified = false
            Me.verAplicSpecified = false
            Me.cStatSpecified = false
            Me.xMotivoSpecified = false
            Me.versaoSpecified = false
        End Sub
        
        ''' <summary>
        ''' Sets each listed flag to the given value; for example, New(True) marks tpAmb, cUF,
        ''' verAplic, cStat, xMotivo and versao as present. protMDFeSpecified is not among them, so
        ''' it stays False and must be set on its own before a protMDFe can be written.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me.tpAmbSpecified = specified
            Me.cUFSpecified = specified
            Me.verAplicSpecified = specified
            Me.cStatSpecified = specified
            Me.xMotivoSpecified = specified
            Me.versaoSpecified = specified
        End Sub
        
        ''' <summary>
        ''' When tpAmbSpecified is True the enum is always written, even if it was never assigned,
        ''' in which case the enum's zero value goes out.
        ''' </summary>
        Public Property tpAmb() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TAmb
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = value
            End Set
        End Property
        
        Public Property cUF() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE
            Get
                Return Me._cUF
            End Get
            Set
                Me._cUF = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cUFSpecified() As Boolean
            Get
                Return Me._cUFSpecified
            End Get
            Set
                Me._cUFSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A string element is written only when its flag is True and the value is not Nothing; the
        ''' serializer omits a Nothing string rather than writing an empty element.
        ''' </summary>
        Public Property verAplic() As String
            Get
                Return Me._verAplic
            End Get
            Set
                Me._verAplic = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property verAplicSpecified() As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set
                Me._verAplicSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as text and never parsed, so callers compare the status code as a string.
        ''' </summary>
        Public Property cStat() As String
            Get
                Return Me._cStat
            End Get
            Set
                Me._cStat = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cStatSpecified() As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set
                Me._cStatSpecified = value
            End Set
        End Property
        
        Public Property xMotivo() As String
            Get
                Return Me._xMotivo
            End Get
            Set
                Me._xMotivo = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xMotivoSpecified() As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set
                Me._xMotivoSpecified = value
            End Set
        End Property
        
        Public Property protMDFe() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.ConsultaManifesto.TProtMDFe
            Get
                Return Me._protMDFe
            End Get
            Set
                Me._protMDFe = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property protMDFeSpecified() As Boolean
            Get
                Return Me._protMDFeSpecified
            End Get
            Set
                Me._protMDFeSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as the versao attribute of the root rather than as a child element; like the
        ''' elements, it is omitted unless versaoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set
                Me._versaoSpecified = value
            End Set
        End Property
        
    End Class
    
    ''' <summary>
    ''' Root type for retEnviMDFe. Besides the common status fields it carries infRec, and unlike
    ''' TRetMDFe, both constructors here also set the flag of the nested block.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe"), _
     System.Xml.Serialization.XmlRootAttribute("retEnviMDFe", [Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)> _
    Public Class TRetEnviMDFe

        ''' <summary>
        ''' Stored as Object, while the XmlElement attribute on tpAmb names TAmb as the only type
        ''' expected there. Reading therefore yields a boxed TAmb that callers cast back, and
        ''' assigning a value of any other type makes serialization fail.
        ''' </summary>
        Private _tpAmb As Object

        Private _tpAmbSpecified As Boolean

        Private _cUF As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE

        Private _cUFSpecified As Boolean

        Private _verAplic As String

        Private _verAplicSpecified As Boolean

        Private _cStat As String

        Private _cStatSpecified As Boolean

        Private _xMotivo As String

        Private _xMotivoSpecified As Boolean

        Private _infRec As TRetEnviMDFeInfRec

        Private _infRecSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' Default state: nothing is flagged, so the serializer would write only an empty
        ''' retEnviMDFe root.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpAmbSpecified = False
            Me.cUFSpecified = False
            Me.verAplicSpecified = False
            Me.cStatSpecified = False
            Me.xMotivoSpecified = False
            Me.infRecSpecified = False
            Me.versaoSpecified = False
        End Sub

        ''' <summary>
        ''' Every flag in this class is covered here, so New(True) marks all seven members present,
        ''' including infRec and the versao attribute.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New()
            Me.tpAmbSpecified = specified
            Me.cUFSpecified = specified
            Me.verAplicSpecified = specified
            Me.cStatSpecified = specified
            Me.xMotivoSpecified = specified
            Me.infRecSpecified = specified
            Me.versaoSpecified = specified
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(GetType(Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TAmb))> _
        Public Property tpAmb() As Object
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = Value
            End Set
        End Property

        Public Property cUF() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE
            Get
                Return Me._cUF
            End Get
            Set
                Me._cUF = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cUFSpecified() As Boolean
            Get
                Return Me._cUFSpecified
            End Get
            Set
                Me._cUFSpecified = Value
            End Set
        End Property

        Public Property verAplic() As String
            Get
                Return Me._verAplic
            End Get
            Set
                Me._verAplic = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verAplicSpecified() As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set
                Me._verAplicSpecified = Value
            End Set
        End Property

        Public Property cStat() As String
            Get
                Return Me._cStat
            End Get
            Set
                Me._cStat = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cStatSpecified() As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set
                Me._cStatSpecified = Value
            End Set
        End Property

        Public Property xMotivo() As String
            Get
                Return Me._xMotivo
            End Get
            Set
                Me._xMotivo = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xMotivoSpecified() As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set
                Me._xMotivoSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Written only when infRecSpecified is True and the object is not Nothing. After reading,
        ''' a Nothing value with the flag False means the reply had no receipt block.
        ''' </summary>
        Public Property infRec() As TRetEnviMDFeInfRec
            Get
                Return Me._infRec
            End Get
            Set
                Me._infRec = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infRecSpecified() As Boolean
            Get
                Return Me._infRecSpecified
            End Get
            Set
                Me._infRecSpecified = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set
                Me._versaoSpecified = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Anonymous XML type with no XmlRoot of its own; it is written as the content of the infRec
    ''' element of TRetEnviMDFe.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Class TRetEnviMDFeInfRec

        Private _nRec As String

        Private _nRecSpecified As Boolean

        Private _dhRecbto As Date

        Private _dhRecbtoSpecified As Boolean

        Private _tMed As String

        Private _tMedSpecified As Boolean

        ''' <summary>
        ''' Starts with all three flags False, so if infRec is flagged and this object is attached
        ''' unchanged, it is written as an empty infRec element.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.nRecSpecified = false
            Me.dhRecbtoSpecified = false
            Me.tMedSpecified = false
        End Sub
        
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me.nRecSpecified = specified
            Me.dhRecbtoSpecified = specified
            Me.tMedSpecified = specified
        End Sub
        
        Public Property nRec() As String
            Get
                Return Me._nRec
            End Get
            Set
                Me._nRec = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nRecSpecified() As Boolean
            Get
                Return Me._nRecSpecified
            End Get
            Set
                Me._nRecSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as Date, so the serializer parses the element as xs:dateTime on read and formats
        ''' it back on write. Text that is not a valid dateTime fails deserialization, unlike the
        ''' String dhRecbto of TRetConsStatServ. With the flag False the field keeps the default
        ''' Date value, so check the flag before using it.
        ''' </summary>
        Public Property dhRecbto() As Date
            Get
                Return Me._dhRecbto
            End Get
            Set
                Me._dhRecbto = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dhRecbtoSpecified() As Boolean
            Get
                Return Me._dhRecbtoSpecified
            End Get
            Set
                Me._dhRecbtoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as a String but mapped to xs:integer, so the element keeps the exact digits
        ''' received and is not converted to a .NET numeric type; callers convert it themselves.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property tMed() As String
            Get
                Return Me._tMed
            End Get
            Set
                Me._tMed = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other flags it is XmlIgnore, so it never appears as an element; it only decides
        ''' whether tMed is written, or records whether it was read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tMedSpecified() As Boolean
            Get
                Return Me._tMedSpecified
            End Get
            Set
                Me._tMedSpecified = value
            End Set
        End Property

    End Class
    
End Namespace
