' Wraps a transport-mode block whose content is not mapped to typed properties: its child element
' is kept as a raw XmlElement, next to a version attribute. On serialization the stored element is
' written unchanged inside the block, and on deserialization the child found there is captured
' whole, so callers build or parse the modal content themselves. Both members follow the Specified
' flag pattern and start False under New().
Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.Xml
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais


    ''' <summary>
    ''' Informações do modal
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Class TMDFeInfMDFeInfModal

        Private _versaoModal As String
        Private _versaoModalSpecified As Boolean

        Private _Any As XmlElement
        Private _AnySpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.versaoModalSpecified = False
            Me.AnySpecified = False
        End Sub

        Public Sub New(specified As Boolean)
            MyBase.New()
            Me.versaoModalSpecified = specified
            Me.AnySpecified = specified
        End Sub

        ''' <summary>
        ''' The unmapped child is kept as a whole, with its own name, namespace and descendants, and
        ''' written back in the same form.
        ''' </summary>
        <XmlAnyElementAttribute()>
        Public Property Any() As XmlElement
            Get
                Return Me._Any
            End Get
            Set(value As XmlElement)
                Me._Any = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property AnySpecified() As Boolean
            Get
                Return Me._AnySpecified
            End Get
            Set(value As Boolean)
                Me._AnySpecified = value
            End Set
        End Property

        ''' <summary>
        '''  Versão do leiaute específico deste modal
        ''' </summary>
        <XmlAttributeAttribute()>
        Public Property versaoModal() As String
            Get
                ' Serialized as an XML attribute of the modal block rather than as a child
                ' element; the text goes out exactly as assigned.
                Return Me._versaoModal
            End Get
            Set(value As String)
                Me._versaoModal = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property versaoModalSpecified() As Boolean
            Get
                Return Me._versaoModalSpecified
            End Get
            Set(value As Boolean)
                Me._versaoModalSpecified = value
            End Set
        End Property

    End Class


End Namespace
