' Defines the object graph that XmlSerializer maps to and from a process-table event document.
' Reinf is the root element and holds one ReinfEvtTabProcesso plus an optional Signature in the
' XML digital signature namespace. The event holds identification, contributor data and an
' infoProcesso whose single Item is one of three operation types. Every value below the root is
' gated by an XmlIgnore flag named xxxSpecified, which the constructors set to False, so callers
' must raise each flag for its element or attribute to appear.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.TabelaProcesso

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02")>  _
<System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02", IsNullable:=false)> _
Partial Public Class Reinf
    
    ''' <summary>
    ''' Created eagerly, so a new Reinf already has an event object to fill, and serializing it
    ''' never drops evtTabProcesso for being Nothing.
    ''' </summary>
    Private _evtTabProcesso As ReinfEvtTabProcesso = New ReinfEvtTabProcesso
    
    ''' <summary>
    ''' Stays Nothing until a signature is attached; a Nothing value is simply omitted, so an
    ''' unsigned document still serializes.
    ''' </summary>
    Private _Signature As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
    
    Public Property evtTabProcesso() As ReinfEvtTabProcesso
        Get
            Return Me._evtTabProcesso
        End Get
        Set
            Me._evtTabProcesso = Value
        End Set
    End Property
    
    ''' <summary>
    ''' This element is placed in the XML digital signature namespace rather than the event
    ''' namespace that the root uses.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
        Get
            Return Me._Signature
        End Get
        Set
            Me._Signature = Value
        End Set
    End Property
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtTabProcesso
    
    Private _ideEvento As TIdeEvento
    
    Private _ideEventoSpecified As Boolean
    
    Private _ideContri As TIdeContribuinte
    
    Private _ideContriSpecified As Boolean
    
    Private _infoProcesso As ReinfEvtTabProcessoInfoProcesso
    
    Private _infoProcessoSpecified As Boolean
    
    Private _id As String
    
    Private _idSpecified As Boolean
    
    ''' <summary>
    ''' With all four flags False, a fresh event writes an evtTabProcesso element with no children
    ''' and no id attribute, even after ideEvento, ideContri or infoProcesso have been assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._ideEventoSpecified = false
        Me._ideContriSpecified = false
        Me._infoProcessoSpecified = false
        Me._idSpecified = false
    End Sub
    
    Public Property ideEvento() As TIdeEvento
        Get
            Return Me._ideEvento
        End Get
        Set
            Me._ideEvento = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideEventoSpecified() As Boolean
        Get
            Return Me._ideEventoSpecified
        End Get
        Set
            Me._ideEventoSpecified = Value
        End Set
    End Property
    
    Public Property ideContri() As TIdeContribuinte
        Get
            Return Me._ideContri
        End Get
        Set
            Me._ideContri = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideContriSpecified() As Boolean
        Get
            Return Me._ideContriSpecified
        End Get
        Set
            Me._ideContriSpecified = Value
        End Set
    End Property
    
    Public Property infoProcesso() As ReinfEvtTabProcessoInfoProcesso
        Get
            Return Me._infoProcesso
        End Get
        Set
            Me._infoProcesso = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoProcessoSpecified() As Boolean
        Get
            Return Me._infoProcessoSpecified
        End Get
        Set
            Me._infoProcessoSpecified = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as an attribute of evtTabProcesso typed xs:ID, gated by idSpecified just like the
    ''' elements. An XML ID must be unique in the document and must start with a letter or
    ''' underscore, so a purely numeric string is not a valid ID.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            Return Me._id
        End Get
        Set
            Me._id = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property idSpecified() As Boolean
        Get
            Return Me._idSpecified
        End Get
        Set
            Me._idSpecified = Value
        End Set
    End Property
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtTabProcessoIdeContri
    
    ''' <summary>
    ''' UInteger allows 0 through 4294967295 and is written as a decimal number; a value of 0 cannot
    ''' be told apart from "unset" except through tpInscSpecified.
    ''' </summary>
    Private _tpInsc As UInteger
    
    Private _tpInscSpecified As Boolean
    
    ''' <summary>
    ''' nrInsc is text, so leading zeros in the value are kept exactly as assigned.
    ''' </summary>
    Private _nrInsc As String
    
    Private _nrInscSpecified As Boolean
    
    Public Sub New()
        MyBase.New()
        Me._tpInscSpecified = false
        Me._nrInscSpecified = false
    End Sub
    
    Public Property tpInsc() As UInteger
        Get
            Return Me._tpInsc
        End Get
        Set
            Me._tpInsc = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me._tpInscSpecified
        End Get
        Set
            Me._tpInscSpecified = Value
        End Set
    End Property
    
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set
            Me._nrInsc = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set
            Me._nrInscSpecified = Value
        End Set
    End Property
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtTabProcessoIdeEvento
    
    Private _tpAmb As Byte
    
    Private _tpAmbSpecified As Boolean
    
    Private _procEmi As Byte
    
    Private _procEmiSpecified As Boolean
    
    Private _verProc As String
    
    Private _verProcSpecified As Boolean
    
    ''' <summary>
    ''' Three flags start False, so tpAmb, procEmi and verProc are all omitted until each flag is
    ''' raised.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tpAmbSpecified = false
        Me._procEmiSpecified = false
        Me._verProcSpecified = false
    End Sub
    
    Public Property tpAmb() As Byte
        Get
            Return Me._tpAmb
        End Get
        Set
            Me._tpAmb = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set
            Me._tpAmbSpecified = Value
        End Set
    End Property
    
    Public Property procEmi() As Byte
        Get
            Return Me._procEmi
        End Get
        Set
            Me._procEmi = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me._procEmiSpecified
        End Get
        Set
            Me._procEmiSpecified = Value
        End Set
    End Property
    
    Public Property verProc() As String
        Get
            Return Me._verProc
        End Get
        Set
            Me._verProc = Value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property verProcSpecified() As Boolean
        Get
            Return Me._verProcSpecified
        End Get
        Set
            Me._verProcSpecified = Value
        End Set
    End Property
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtTabProcessoInfoProcesso
    
    ''' <summary>
    ''' Holds exactly one choice and is typed Object, so any of the three operation classes can be
    ''' stored in it.
    ''' </summary>
    Private _Item As Object
    
    Private _ItemSpecified As Boolean
    
    Public Sub New()
        MyBase.New()
        Me._ItemSpecified = false
    End Sub
    
    ''' <summary>
    ''' The three attributes map runtime type to element name. A
    ''' ReinfEvtTabProcessoInfoProcessoInclusao instance is written as inclusao, and reading an
    ''' exclusao element yields a ReinfEvtTabProcessoInfoProcessoExclusao. Assigning any other type
    ''' makes serialization fail with an InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("alteracao", GetType(ReinfEvtTabProcessoInfoProcessoAlteracao)),  _
     System.Xml.Serialization.XmlElementAttribute("exclusao", GetType(ReinfEvtTabProcessoInfoProcessoExclusao)),  _
     System.Xml.Serialization.XmlElementAttribute("inclusao", GetType(ReinfEvtTabProcessoInfoProcessoInclusao))>  _
    Public Property Item() As Object
        Get
            Return Me._Item
        End Get
        Set
            Me._Item = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Must be True alongside a non-Nothing Item; otherwise infoProcesso is written without any
    ''' operation element.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemSpecified() As Boolean
        Get
            Return Me._ItemSpecified
        End Get
        Set
            Me._ItemSpecified = Value
        End Set
    End Property
    
End Class
End Namespace
