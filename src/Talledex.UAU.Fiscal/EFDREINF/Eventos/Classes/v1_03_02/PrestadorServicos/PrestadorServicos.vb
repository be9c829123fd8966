' Root element and event body of a service-provider event, mapped by XmlSerializer into a fixed
' schema namespace, with an optional XML digital signature beside the event. A new root already
' holds an event object, created when its field is initialised, while the event's own children and
' its id attribute start as Nothing with their flags False. Each optional member pairs with an
' XmlIgnore XxxSpecified flag, which XmlSerializer reads to decide whether to write the member and
' sets when it reads one back.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos

Namespace EFDREINF.Eventos.Classes.v1_03_02.PrestadorServicos
''' <remarks/>
<System.Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtPrestadorServicos/v1_03_02"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtPrestadorServicos/v1_03_02", IsNullable:=false)>  _
Partial Public Class Reinf
    
    ''' <summary>
    ''' Created at field initialisation, so a new Reinf never holds Nothing here unless a caller
    ''' assigns Nothing.
    ''' </summary>
    Private _evtServPrest As ReinfEvtServPrest = New ReinfEvtServPrest()
    
    ''' <summary>
    ''' No Specified flag pairs with this. The signature element is written whenever the reference
    ''' is not Nothing, and left out while it is Nothing.
    ''' </summary>
    Private _Signature As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
    
    '''<remarks/>
    Public Property evtServPrest() As ReinfEvtServPrest
        Get
            Return Me._evtServPrest
        End Get
        Set
            Me._evtServPrest = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
    Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
        Get
            ' The XmlElement namespace places Signature in the xmldsig namespace rather than the
            ' event's own schema namespace.
            Return Me._Signature
        End Get
        Set
            Me._Signature = value
        End Set
    End Property
End Class

'''<remarks/>
<System.Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtServPrest
    
    ''' <summary>
    ''' The identification types come from the imported Tipos namespace. Each is written only when
    ''' its Specified flag is True.
    ''' </summary>
    Private _ideEvento As TIdeEventoRecibo
    
    Private _ideEventoSpecified As Boolean
    
    Private _ideContri As TIdeContribuinte
    
    Private _ideContriSpecified As Boolean
    
    Private _infoServPrest As ReinfEvtServPrestInfoServPrest
    
    Private _infoServPrestSpecified As Boolean
    
    ''' <summary>
    ''' Written as an attribute rather than an element, and it too is governed by idSpecified.
    ''' </summary>
    Private _id As String
    
    Private _idSpecified As Boolean
    
    ''' <summary>
    ''' All four flags cleared, so the event writes no children and no id attribute until the caller
    ''' sets them.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.ideEventoSpecified = False
        Me.ideContriSpecified = False
        Me.infoServPrestSpecified = False
        Me.idSpecified = False
    End Sub
    
    '''<remarks/>
    Public Property ideEvento() As TIdeEventoRecibo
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
    Public Property ideContri() As TIdeContribuinte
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
    Public Property infoServPrest() As ReinfEvtServPrestInfoServPrest
        Get
            Return Me._infoServPrest
        End Get
        Set
            Me._infoServPrest = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoServPrestSpecified() As Boolean
        Get
            Return Me._infoServPrestSpecified
        End Get
        Set
            Me._infoServPrestSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            ' With the schema ID type, the value must be a valid NCName, with no leading digit and
            ' no spaces, and it must be unique within the document.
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

'''<remarks/>
<System.Serializable(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtServPrestIdeContri
    
    ''' <summary>
    ''' UInt32 accepts 0 to 4294967295, so a negative value in the XML fails deserialization.
    ''' </summary>
    Private _tpInsc As UInt32
    
    Private _tpInscSpecified As Boolean
    
    ''' <summary>
    ''' Registration number kept as text, so leading zeros survive. No length or digit checks are
    ''' done here.
    ''' </summary>
    Private _nrInsc As String
    
    Private _nrInscSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me.tpInscSpecified = False
        Me.nrInscSpecified = False
    End Sub
    
    '''<remarks/>
    Public Property tpInsc() As UInt32
        Get
            ' The code is written only while tpInscSpecified is True. A stored 0 is
            ' indistinguishable from "unset" except through that flag.
            Return Me._tpInsc
        End Get
        Set
            Me._tpInsc = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me._tpInscSpecified
        End Get
        Set
            Me._tpInscSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set
            Me._nrInsc = value
        End Set
    End Property
    
    '''<remarks/>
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
