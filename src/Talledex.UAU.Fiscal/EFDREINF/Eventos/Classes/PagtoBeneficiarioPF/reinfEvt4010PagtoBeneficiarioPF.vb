' Model the evt4010PagtoBeneficiarioPF event as an object tree that XmlSerializer turns into XML
' and back. Reinf is the document root, holding one ReinfEvtRetPF and an optional xmldsig
' Signature; ReinfEvtRetPF branches into ideContri and ideEstab nodes, down to ideBenef and its
' repeated ideDep entries. Every member below the root is paired with a Boolean Specified flag:
' XmlSerializer writes the member only when its flag is True, and sets the flag when it reads the
' member back. No constructor below the root creates child objects or lists, so a caller builds
' the tree top-down, assigning each child and switching its flag on before serializing.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF
	
	
    ''' <summary>
    ''' XmlRoot makes this class the document element, in the same evt4010 namespace its children
    ''' use, and declares that root element non-nillable in the serializer's mapping.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02", IsNullable:=false)>  _
    Public Class Reinf
        
        ''' <summary>
        ''' evtRetPF has no Specified flag, so it is written whenever it is not Nothing. The
        ''' constructor fills it, so a new Reinf always carries one.
        ''' </summary>
        Private _evtRetPF As ReinfEvtRetPF
        
        ''' <summary>
        ''' Stays Nothing until something assigns it, and a Nothing value here means no Signature
        ''' element is written at all.
        ''' </summary>
        Private _Signature As Talledex.UAU.Fiscal.Certificado.SignatureType
        
        Public Sub New()
            MyBase.New
            ' This is the only child object created eagerly among these classes. Callers can set
            ' evtRetPF's members at once without building the event node, but that node's own
            ' children still start as Nothing.
            Me._evtRetPF = New ReinfEvtRetPF()
        End Sub
        
        Public Property evtRetPF() As ReinfEvtRetPF
            Get
                Return Me._evtRetPF
            End Get
            Set
                Me._evtRetPF = value
            End Set
        End Property
        
        ''' <summary>
        ''' Placed in the W3C xmldsig namespace instead of the event namespace, because XML
        ''' signature elements are defined there. Changing this namespace would change the element's
        ''' qualified name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set
                Me._Signature = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Event node under the root. Its child elements and its id attribute are all gated by flags
    ''' that the constructor clears.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
    Public Class ReinfEvtRetPF
        
        Private _ideEvento As ReinfEvtRetPFIdeEvento
        
        Private _ideEventoSpecified As Boolean
        
        Private _ideContri As ReinfEvtRetPFIdeContri
        
        Private _ideContriSpecified As Boolean
        
        Private _ideEstab As ReinfEvtRetPFIdeEstab
        
        Private _ideEstabSpecified As Boolean
        
        Private _id As String
        
        Private _idSpecified As Boolean
        
        ''' <summary>
        ''' Only the flags are set here. ideEvento, ideContri, ideEstab and id remain Nothing, so
        ''' each must be both assigned and flagged before it can appear in the output.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.ideEventoSpecified = false
            Me.ideContriSpecified = false
            Me.ideEstabSpecified = false
            Me.idSpecified = false
        End Sub
        
        Public Property ideEvento() As ReinfEvtRetPFIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set
                Me._ideEvento = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set
                Me._ideEventoSpecified = value
            End Set
        End Property
        
        Public Property ideContri() As ReinfEvtRetPFIdeContri
            Get
                Return Me._ideContri
            End Get
            Set
                Me._ideContri = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set
                Me._ideContriSpecified = value
            End Set
        End Property
        
        Public Property ideEstab() As ReinfEvtRetPFIdeEstab
            Get
                Return Me._ideEstab
            End Get
            Set
                Me._ideEstab = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideEstabSpecified() As Boolean
            Get
                Return Me._ideEstabSpecified
            End Get
            Set
                Me._ideEstabSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as an attribute of evtRetPF rather than as a child element. DataType ID maps
        ''' it to xs:ID, whose value must be an XML name that is unique within the document.
        ''' idSpecified decides whether the attribute is written at all.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set
                Me._id = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set
                Me._idSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups tpInsc, nrInsc and the optional infoComplContri block, and all three start unflagged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
    Public Class ReinfEvtRetPFIdeContri
        
        ''' <summary>
        ''' Byte limits tpInsc to 0 through 255 and defaults to 0. Since a value type is never
        ''' Nothing, tpInscSpecified is the only way to leave the element out instead of writing 0.
        ''' </summary>
        Private _tpInsc As Byte
        
        Private _tpInscSpecified As Boolean
        
        Private _nrInsc As String
        
        Private _nrInscSpecified As Boolean
        
        Private _infoComplContri As ReinfEvtRetPFIdeContriInfoComplContri
        
        Private _infoComplContriSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            Me.tpInscSpecified = false
            Me.nrInscSpecified = false
            Me.infoComplContriSpecified = false
        End Sub
        
        Public Property tpInsc() As Byte
            Get
                Return Me._tpInsc
            End Get
            Set
                Me._tpInsc = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set
                Me._tpInscSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Held as a String, so any leading zeros in the number survive serialization, unlike the
        ''' Byte-typed tpInsc.
        ''' </summary>
        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set
                Me._nrInsc = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set
                Me._nrInscSpecified = value
            End Set
        End Property
        
        Public Property infoComplContri() As ReinfEvtRetPFIdeContriInfoComplContri
            Get
                Return Me._infoComplContri
            End Get
            Set
                Me._infoComplContri = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infoComplContriSpecified() As Boolean
            Get
                Return Me._infoComplContriSpecified
            End Get
            Set
                Me._infoComplContriSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a single natJur string nested under ideContri. It is written only when
    ''' infoComplContriSpecified is True on the parent; natJur inside it appears only when
    ''' natJurSpecified is also True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
    Public Class ReinfEvtRetPFIdeContriInfoComplContri
        
        Private _natJur As String
        
        Private _natJurSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            Me.natJurSpecified = false
        End Sub
        
        Public Property natJur() As String
            Get
                Return Me._natJur
            End Get
            Set
                Me._natJur = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property natJurSpecified() As Boolean
            Get
                Return Me._natJurSpecified
            End Get
            Set
                Me._natJurSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
    Public Class ReinfEvtRetPFIdeEstab
        
        ''' <summary>
        ''' Same Byte pattern as tpInsc. With tpInscEstabSpecified False the default 0 is not
        ''' emitted; with it True, a value of 0 is written as 0.
        ''' </summary>
        Private _tpInscEstab As Byte
        
        Private _tpInscEstabSpecified As Boolean
        
        Private _nrInscEstab As String
        
        Private _nrInscEstabSpecified As Boolean
        
        ''' <summary>
        ''' ideBenef is one node per establishment, unlike the lists it contains.
        ''' </summary>
        Private _ideBenef As ReinfEvtRetPFIdeEstabIdeBenef
        
        Private _ideBenefSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            Me.tpInscEstabSpecified = false
            Me.nrInscEstabSpecified = false
            Me.ideBenefSpecified = false
        End Sub
        
        Public Property tpInscEstab() As Byte
            Get
                Return Me._tpInscEstab
            End Get
            Set
                Me._tpInscEstab = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpInscEstabSpecified() As Boolean
            Get
                Return Me._tpInscEstabSpecified
            End Get
            Set
                Me._tpInscEstabSpecified = value
            End Set
        End Property
        
        Public Property nrInscEstab() As String
            Get
                Return Me._nrInscEstab
            End Get
            Set
                Me._nrInscEstab = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrInscEstabSpecified() As Boolean
            Get
                Return Me._nrInscEstabSpecified
            End Get
            Set
                Me._nrInscEstabSpecified = value
            End Set
        End Property
        
        Public Property ideBenef() As ReinfEvtRetPFIdeEstabIdeBenef
            Get
                Return Me._ideBenef
            End Get
            Set
                Me._ideBenef = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideBenefSpecified() As Boolean
            Get
                Return Me._ideBenefSpecified
            End Get
            Set
                Me._ideBenefSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
    Public Class ReinfEvtRetPFIdeEstabIdeBenef
        
        Private _cpfBenef As String
        
        Private _cpfBenefSpecified As Boolean
        
        Private _nmBenef As String
        
        Private _nmBenefSpecified As Boolean
        
        Private _ideEvtAdic As String
        
        Private _ideEvtAdicSpecified As Boolean
        
        ''' <summary>
        ''' The three list fields start as Nothing, and the constructor does not allocate them, so
        ''' callers must create each list before adding items.
        ''' </summary>
        Private _ideDep As Global.System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdeDep)
        
        Private _ideDepSpecified As Boolean
        
        Private _idePgto As Global.System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgto)
        
        Private _idePgtoSpecified As Boolean
        
        Private _ideOpSaude As Global.System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaude)
        
        Private _ideOpSaudeSpecified As Boolean
        
        ''' <summary>
        ''' All six flags start False, so a node with only cpfBenef assigned still serializes as an
        ''' empty ideBenef element.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.cpfBenefSpecified = false
            Me.nmBenefSpecified = false
            Me.ideEvtAdicSpecified = false
            Me.ideDepSpecified = false
            Me.idePgtoSpecified = false
            Me.ideOpSaudeSpecified = false
        End Sub
        
        Public Property cpfBenef() As String
            Get
                Return Me._cpfBenef
            End Get
            Set
                Me._cpfBenef = value
            End Set
        End Property
        
        ''' <summary>
        ''' When reading XML, XmlSerializer sets this to True on finding a cpfBenef element, which
        ''' lets consuming code tell an absent cpfBenef from one that was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cpfBenefSpecified() As Boolean
            Get
                Return Me._cpfBenefSpecified
            End Get
            Set
                Me._cpfBenefSpecified = value
            End Set
        End Property
        
        Public Property nmBenef() As String
            Get
                Return Me._nmBenef
            End Get
            Set
                Me._nmBenef = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nmBenefSpecified() As Boolean
            Get
                Return Me._nmBenefSpecified
            End Get
            Set
                Me._nmBenefSpecified = value
            End Set
        End Property
        
        Public Property ideEvtAdic() As String
            Get
                Return Me._ideEvtAdic
            End Get
            Set
                Me._ideEvtAdic = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideEvtAdicSpecified() As Boolean
            Get
                Return Me._ideEvtAdicSpecified
            End Get
            Set
                Me._ideEvtAdicSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement with the item name and no XmlArray makes the list flat: each item becomes its
        ''' own ideDep element directly inside ideBenef, with no wrapper. For example, two items
        ''' give two sibling ideDep elements, and an empty list with the flag True writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ideDep")>  _
        Public Property ideDep() As Global.System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdeDep)
            Get
                Return Me._ideDep
            End Get
            Set
                Me._ideDep = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideDepSpecified() As Boolean
            Get
                Return Me._ideDepSpecified
            End Get
            Set
                Me._ideDepSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same flat layout as ideDep, giving one idePgto sibling per item in list order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("idePgto")>  _
        Public Property idePgto() As Global.System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgto)
            Get
                Return Me._idePgto
            End Get
            Set
                Me._idePgto = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idePgtoSpecified() As Boolean
            Get
                Return Me._idePgtoSpecified
            End Get
            Set
                Me._idePgtoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat like the other two lists. An ideOpSaude element is written per item only while
        ''' ideOpSaudeSpecified is True, so filling the list alone produces no output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ideOpSaude")>  _
        Public Property ideOpSaude() As Global.System.Collections.Generic.List(Of ReinfEvtRetPFIdeEstabIdeBenefIdeOpSaude)
            Get
                Return Me._ideOpSaude
            End Get
            Set
                Me._ideOpSaude = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideOpSaudeSpecified() As Boolean
            Get
                Return Me._ideOpSaudeSpecified
            End Get
            Set
                Me._ideOpSaudeSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Item type of the ideDep list. Each instance becomes one ideDep element carrying up to three
    ''' optional children.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>  _
    Public Class ReinfEvtRetPFIdeEstabIdeBenefIdeDep
        
        Private _cpfDep As String
        
        Private _cpfDepSpecified As Boolean
        
        ''' <summary>
        ''' relDep is a Byte like tpInsc, so it defaults to 0 and is written only when
        ''' relDepSpecified is True. A real value of 0 still needs the flag.
        ''' </summary>
        Private _relDep As Byte
        
        Private _relDepSpecified As Boolean
        
        Private _descrDep As String
        
        Private _descrDepSpecified As Boolean
        
        ''' <summary>
        ''' With these flags cleared, a newly added ideDep item serializes as an empty ideDep
        ''' element until its fields are flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.cpfDepSpecified = false
            Me.relDepSpecified = false
            Me.descrDepSpecified = false
        End Sub
        
        Public Property cpfDep() As String
            Get
                Return Me._cpfDep
            End Get
            Set
                Me._cpfDep = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cpfDepSpecified() As Boolean
            Get
                Return Me._cpfDepSpecified
            End Get
            Set
                Me._cpfDepSpecified = value
            End Set
        End Property
        
        Public Property relDep() As Byte
            Get
                Return Me._relDep
            End Get
            Set
                Me._relDep = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property relDepSpecified() As Boolean
            Get
                Return Me._relDepSpecified
            End Get
            Set
                Me._relDepSpecified = value
            End Set
        End Property
        
        Public Property descrDep() As String
            Get
                Return Me._descrDep
            End Get
            Set
                Me._descrDep = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property descrDepSpecified() As Boolean
            Get
                Return Me._descrDepSpecified
            End Get
            Set
                Me._descrDepSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
