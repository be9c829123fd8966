' Defines the object tree that XmlSerializer turns into a complete XML document for one event, and
' back again. Reinf is the document root, with a fixed XmlRoot namespace; it holds one
' ReinfEvtServPrest and an XML-signature element. ReinfEvtServPrest in turn holds identification
' objects from Classes.Tipos, an info object and an id attribute. Each member has a Specified flag
' that the serializer consults, and the constructors start every flag at False. The caller
' therefore has to set both each value and its flag, starting with the event element, before
' anything beneath it is written.
Option Explicit On
Option Strict Off

Imports System
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.PrestadorServicos
    
    ''' <summary>
    ''' AnonymousType with the namespace means the type name is not a named schema type; the root
    ''' element takes the class name Reinf in that namespace, and IsNullable false means a Nothing
    ''' root is not written as a nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtPrestadorServicos/v1_05_01"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtPrestadorServicos/v1_05_01", IsNullable:=false)>  _
    Public Class Reinf
        
        Private _evtServPrest As ReinfEvtServPrest
        
        Private _Signature As Talledex.UAU.Fiscal.Certificado.SignatureType
        
        Private _evtServPrestSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            ' The event object is created eagerly so its members can be filled without a null
            ' check. Its flag stays False, however, so the event element is left out until
            ' evtServPrestSpecified is set to True.
            Me._evtServPrest = New ReinfEvtServPrest
            Me.evtServPrestSpecified = false
        End Sub
        
        Public Property evtServPrest() As ReinfEvtServPrest
            Get
                Return Me._evtServPrest
            End Get
            Set
                Me._evtServPrest = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element is placed in the XML digital-signature namespace. It has no Specified flag
        ''' and starts as Nothing, so it is omitted until a SignatureType object is assigned.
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property evtServPrestSpecified() As Boolean
            Get
                Return Me._evtServPrestSpecified
            End Get
            Set
                Me._evtServPrestSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the content of the event element; every child and the id attribute start with their
    ''' flags False, so none is written until the caller sets it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtServPrest
        
        ''' <summary>
        ''' Typed from Classes.Tipos, so its inner layout is defined outside this file; only the
        ''' reference and its flag are managed here.
        ''' </summary>
        Private _ideEvento As Classes.Tipos.TIdeEventoRecibo
        
        Private _ideEventoSpecified As Boolean
        
        Private _ideContri As Classes.Tipos.TIdeContribuinte
        
        Private _ideContriSpecified As Boolean
        
        Private _infoServPrest As ReinfEvtServPrestInfoServPrest
        
        Private _infoServPrestSpecified As Boolean
        
        Private _id As String
        
        Private _idSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            Me.ideEventoSpecified = false
            Me.ideContriSpecified = false
            Me.infoServPrestSpecified = false
            Me.idSpecified = false
        End Sub
        
        Public Property ideEvento() As Classes.Tipos.TIdeEventoRecibo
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
        
        Public Property ideContri() As Classes.Tipos.TIdeContribuinte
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
        
        Public Property infoServPrest() As ReinfEvtServPrestInfoServPrest
            Get
                Return Me._infoServPrest
            End Get
            Set
                Me._infoServPrest = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infoServPrestSpecified() As Boolean
            Get
                Return Me._infoServPrestSpecified
            End Get
            Set
                Me._infoServPrestSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute of the event element rather than a child element. The ID data
        ''' type requires an XML name, which cannot start with a digit and cannot contain spaces.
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
    ''' Maps an element with a numeric inscription type and a text number, each with a presence
    ''' flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtServPrestIdeContri
        
        ''' <summary>
        ''' UInteger rejects negative values when they are assigned, and the value is written as
        ''' plain digits.
        ''' </summary>
        Private _tpInsc As UInteger
        
        Private _tpInscSpecified As Boolean
        
        Private _nrInsc As String
        
        Private _nrInscSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            
            ' Both flags start False, so an instance serializes as an empty element until tpInsc
            ' and nrInsc are assigned and flagged.
            Me.tpInscSpecified = false
            Me.nrInscSpecified = false
        End Sub
        
        Public Property tpInsc() As UInteger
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
    End Class
    
End Namespace
