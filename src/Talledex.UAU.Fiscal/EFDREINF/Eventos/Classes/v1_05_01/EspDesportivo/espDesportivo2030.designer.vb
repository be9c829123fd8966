Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.EspDesportivo

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtEspDesportivo/v1_05_01"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtEspDesportivo/v1_05_01", IsNullable:=False)>  _
Public Class Reinf
    
    Private evtEspDesportivoField As ReinfEvtEspDesportivo
    
    Private signatureField As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
    
    Public Property evtEspDesportivo() As ReinfEvtEspDesportivo
        Get
            Return Me.evtEspDesportivoField
        End Get
        Set
            Me.evtEspDesportivoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
        Get
            Return Me.signatureField
        End Get
        Set
            Me.signatureField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtEspDesportivo
    
    Private ideEventoField As ReinfEvtEspDesportivoIdeEvento
    
    Private ideContriField As ReinfEvtEspDesportivoIdeContri
    
    Private idField As String
    
    Private ideEventoFieldSpecified As Boolean
    
    Private ideContriFieldSpecified As Boolean
    
    Private idFieldSpecified As Boolean
    
    Public Sub New()
        Me.ideEventoSpecified = False
        Me.ideContriSpecified = False
        Me.idSpecified = False
    End Sub
    
    Public Property ideEvento() As ReinfEvtEspDesportivoIdeEvento
        Get
            Return Me.ideEventoField
        End Get
        Set
            Me.ideEventoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideEventoSpecified() As Boolean
        Get
            Return Me.ideEventoFieldSpecified
        End Get
        Set
            Me.ideEventoFieldSpecified = value
        End Set
    End Property
    
    Public Property ideContri() As ReinfEvtEspDesportivoIdeContri
        Get
            Return Me.ideContriField
        End Get
        Set
            Me.ideContriField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideContriSpecified() As Boolean
        Get
            Return Me.ideContriFieldSpecified
        End Get
        Set
            Me.ideContriFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property idSpecified() As Boolean
        Get
            Return Me.idFieldSpecified
        End Get
        Set
            Me.idFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtEspDesportivoIdeContri
    
    Private tpInscField As Byte
    
    Private nrInscField As String
    
    Private ideEstabField As ReinfEvtEspDesportivoIdeContriIdeEstab
    
    Private tpInscFieldSpecified As Boolean
    
    Private nrInscFieldSpecified As Boolean
    
    Private ideEstabFieldSpecified As Boolean
    
    Public Sub New()
        Me.tpInscSpecified = False
        Me.nrInscSpecified = False
        Me.ideEstabSpecified = False
    End Sub
    
    Public Property tpInsc() As Byte
        Get
            Return Me.tpInscField
        End Get
        Set
            Me.tpInscField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me.tpInscFieldSpecified
        End Get
        Set
            Me.tpInscFieldSpecified = value
        End Set
    End Property
    
    Public Property nrInsc() As String
        Get
            Return Me.nrInscField
        End Get
        Set
            Me.nrInscField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me.nrInscFieldSpecified
        End Get
        Set
            Me.nrInscFieldSpecified = value
        End Set
    End Property
    
    Public Property ideEstab() As ReinfEvtEspDesportivoIdeContriIdeEstab
        Get
            Return Me.ideEstabField
        End Get
        Set
            Me.ideEstabField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideEstabSpecified() As Boolean
        Get
            Return Me.ideEstabFieldSpecified
        End Get
        Set
            Me.ideEstabFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtEspDesportivoIdeContriIdeEstab
    
    Private tpInscEstabField As Byte
    
    Private nrInscEstabField As String
    
    Private boletimField As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletim)
    
    Private receitaTotalField As ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal
    
    Private tpInscEstabFieldSpecified As Boolean
    
    Private nrInscEstabFieldSpecified As Boolean
    
    Private boletimFieldSpecified As Boolean
    
    Private receitaTotalFieldSpecified As Boolean
    
    Public Sub New()
        Me.tpInscEstabSpecified = False
        Me.nrInscEstabSpecified = False
        Me.boletimSpecified = False
        Me.receitaTotalSpecified = False
    End Sub
    
    Public Property tpInscEstab() As Byte
        Get
            Return Me.tpInscEstabField
        End Get
        Set
            Me.tpInscEstabField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscEstabSpecified() As Boolean
        Get
            Return Me.tpInscEstabFieldSpecified
        End Get
        Set
            Me.tpInscEstabFieldSpecified = value
        End Set
    End Property
    
    Public Property nrInscEstab() As String
        Get
            Return Me.nrInscEstabField
        End Get
        Set
            Me.nrInscEstabField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscEstabSpecified() As Boolean
        Get
            Return Me.nrInscEstabFieldSpecified
        End Get
        Set
            Me.nrInscEstabFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("boletim")>  _
    Public Property boletim() As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletim)
        Get
            Return Me.boletimField
        End Get
        Set
            Me.boletimField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property boletimSpecified() As Boolean
        Get
            Return Me.boletimFieldSpecified
        End Get
        Set
            Me.boletimFieldSpecified = value
        End Set
    End Property
    
    Public Property receitaTotal() As ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal
        Get
            Return Me.receitaTotalField
        End Get
        Set
            Me.receitaTotalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property receitaTotalSpecified() As Boolean
        Get
            Return Me.receitaTotalFieldSpecified
        End Get
        Set
            Me.receitaTotalFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
