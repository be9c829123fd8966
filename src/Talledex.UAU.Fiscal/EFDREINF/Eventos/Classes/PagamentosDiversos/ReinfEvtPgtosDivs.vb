' Builds the element tree for one payments event for XmlSerializer: Reinf is the root, wrapping
' one ReinfEvtPgtosDivs and an optional XML digital signature, and ReinfEvtPgtosDivs carries the
' event identification, the contributor, the beneficiary and an Id attribute. Reinf has no
' Specified flags, so its two children are written whenever they are not Nothing, while each
' member of ReinfEvtPgtosDivs is written only after its Specified flag is set True, since the
' constructor starts all four at False.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagamentosDiversos
    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Reinf
        Private _evtPgtosDivs As ReinfEvtPgtosDivs

        ''' <summary>
        ''' Written in the W3C XML-DSig namespace instead of the parent's namespace; left Nothing,
        ''' no Signature element is written.
        ''' </summary>
        Private _Signature As Talledex.UAU.Fiscal.Certificado.SignatureType

        ''' <summary>
        ''' Creates neither child, so both start as Nothing and must be assigned before serializing.
        ''' </summary>
        Sub New()
        End Sub

        Public Property evtPgtosDivs() As ReinfEvtPgtosDivs
            Get
                Return Me._evtPgtosDivs
            End Get
            Set(ByVal value As ReinfEvtPgtosDivs)
                Me._evtPgtosDivs = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set(ByVal value As Talledex.UAU.Fiscal.Certificado.SignatureType)
                Me._Signature = value
            End Set
        End Property
    End Class

    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtPgtosDivs
        ''' <summary>
        ''' Assigning this object is not enough to write it; ideEventoSpecified must also be True.
        ''' </summary>
        Private _ideEvento As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico
        Private _ideEventoSpecified As Boolean

        Private _ideContri As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
        Private _ideContriSpecified As Boolean

        Private _ideBenef As ReinfEvtPgtosDivsIdeBenef
        Private _ideBenefSpecified As Boolean

        ''' <summary>
        ''' Written as an attribute of the event element, not as a child, and only while IdSpecified
        ''' is True.
        ''' </summary>
        Private _Id As String
        Private _IdSpecified As Boolean

        ''' <summary>
        ''' All four flags start False, so even a fully assigned event serializes as an empty
        ''' element until the flags are set.
        ''' </summary>
        Sub New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.ideBenefSpecified = False
            Me.IdSpecified = False
        End Sub

        Public Property ideEvento() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico)
                Me._ideEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        Public Property ideContri() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        Public Property ideBenef() As ReinfEvtPgtosDivsIdeBenef
            Get
                Return Me._ideBenef
            End Get
            Set(ByVal value As ReinfEvtPgtosDivsIdeBenef)
                Me._ideBenef = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideBenefSpecified() As Boolean
            Get
                Return Me._ideBenefSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideBenefSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Typed as xs:ID, so by XML rules the value must be a valid name that does not start with
        ''' a digit and must be unique within the document.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property Id() As String
            Get
                Return Me._Id
            End Get
            Set(ByVal value As String)
                Me._Id = value
            End Set
        End Property

        ''' <summary>
        ''' Matched to Id by name; a Nothing Id with this flag True writes no attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IdSpecified() As Boolean
            Get
                Return Me._IdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._IdSpecified = value
            End Set
        End Property
    End Class
End Namespace
