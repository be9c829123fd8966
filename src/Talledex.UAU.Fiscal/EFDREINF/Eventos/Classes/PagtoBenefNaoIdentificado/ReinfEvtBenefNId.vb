' Root object of the evt4040 event, shaped for XmlSerializer. It holds the ideEvento, ideContri
' and ideEstab blocks as child elements and id as an attribute of the root element. Each member is
' paired with a Boolean flag marked XmlIgnore: XmlSerializer writes a member only while its flag
' is True, and raises the flag when it reads that member back. A caller builds the tree by
' assigning each block, filling it and setting the matching flags at every level before
' serializing, since anything left unflagged is dropped from the XML.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBenefNaoIdentificado
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4040PagtoBenefNaoIdentificado/v2_01_02")>  _
    Public Class ReinfEvtBenefNId
        
        ''' <summary>
        ''' Each child block starts as Nothing and the constructor creates none of them, so a caller
        ''' must assign a new instance before filling its members.
        ''' </summary>
        Private _ideEvento As ReinfEvtBenefNIdIdeEvento
        
        Private _ideEventoSpecified As Boolean
        
        Private _ideContri As ReinfEvtBenefNIdIdeContri
        
        Private _ideContriSpecified As Boolean
        
        Private _ideEstab As ReinfEvtBenefNIdIdeEstab
        
        Private _ideEstabSpecified As Boolean
        
        Private _id As String
        
        Private _idSpecified As Boolean
        
        ''' <summary>
        ''' Sets every flag False, so a new root serializes with no child elements and no id
        ''' attribute until flags are raised.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._ideEventoSpecified = false
            Me._ideContriSpecified = false
            Me._ideEstabSpecified = false
            Me._idSpecified = false
        End Sub
        
        Public Property ideEvento() As ReinfEvtBenefNIdIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set
                Me._ideEvento = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set True together with ideEvento, otherwise the assigned block is skipped on
        ''' output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set
                Me._ideEventoSpecified = value
            End Set
        End Property
        
        Public Property ideContri() As ReinfEvtBenefNIdIdeContri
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
        
        Public Property ideEstab() As ReinfEvtBenefNIdIdeEstab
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
        ''' Mapped to an XML attribute on the root element rather than to a child element; it is
        ''' left off whenever idSpecified is False, even if id holds text.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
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
End Namespace
