Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPJ
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02", IsNullable:=false)>  _
    Public Class Reinf
        Inherits Object
        
        Private _evtRetPJ As ReinfEvtRetPJ
        
        Private _Signature As Certificado.SignatureType
        
        Public Sub New()
            MyBase.New()
            Me._evtRetPJ = New ReinfEvtRetPJ()
        End Sub
        
        '''<remarks/>
        Public Property evtRetPJ() As ReinfEvtRetPJ
            Get
                Return Me._evtRetPJ
            End Get
            Set
                Me._evtRetPJ = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set
                Me._Signature = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")>  _
    Public Class ReinfEvtRetPJ
        Inherits Object
        
        Private _ideEvento As ReinfEvtRetPJIdeEvento
        
        Private _ideEventoSpecified As Boolean
        
        Private _ideContri As ReinfEvtRetPJIdeContri
        
        Private _ideContriSpecified As Boolean
        
        Private _ideEstab As ReinfEvtRetPJIdeEstab
        
        Private _ideEstabSpecified As Boolean
        
        Private _id As String
        
        Private _idSpecified As Boolean
        
        Public Sub New()
            MyBase.New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.ideEstabSpecified = False
            Me.idSpecified = False
        End Sub
        
        '''<remarks/>
        Public Property ideEvento() As ReinfEvtRetPJIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set
                Me._ideEvento = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set
                Me._ideEventoSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ideContri() As ReinfEvtRetPJIdeContri
            Get
                Return Me._ideContri
            End Get
            Set
                Me._ideContri = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set
                Me._ideContriSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ideEstab() As ReinfEvtRetPJIdeEstab
            Get
                Return Me._ideEstab
            End Get
            Set
                Me._ideEstab = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideEstabSpecified() As Boolean
            Get
                Return Me._ideEstabSpecified
            End Get
            Set
                Me._ideEstabSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set
                Me._id = value
            End Set
        End Property
        
        '''<remarks/>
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


End Namespace
