' Defines the XmlSerializer classes for an MDFe event request. TEvento is the document root,
' written as eventoMDFe with a versao attribute, a TEventoInfEvento body and an XML Signature
' element. The event data sits in TEventoInfEvento, with the detail payload in a nested
' TEventoInfEvento. Each member has a <name>Specified flag that XmlSerializer checks by name: a
' member is written only when its flag is True, and reading sets the flag for each element found.
' The parameterless constructors start with every flag False, so both the body's fields and the
' root's flags must be set before serializing.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Certificado

Namespace MDFe.Comunicacao.Classes.v3_0_0.RecepcaoEvento.Envio

    ''' <summary>
    ''' XmlRoot makes a serialized TEvento appear as the eventoMDFe element in the MDFe namespace
    ''' instead of under its class name. It is the only class in these files with an XmlRoot
    ''' attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe"), _
     System.Xml.Serialization.XmlRootAttribute("eventoMDFe", Namespace:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=False)> _
    Public Class TEvento

        Private _infEvento As TEventoInfEvento

        Private _infEventoSpecified As Boolean

        ''' <summary>
        ''' Holds the XML signature as a SignatureType from the Certificado namespace. It is
        ''' serialized like any other member, so it is written only if assigned and flagged.
        ''' </summary>
        Private _Signature As SignatureType

        Private _SignatureSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' All three flags start False, so a default-built TEvento writes an empty eventoMDFe
        ''' element with no versao attribute.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.infEventoSpecified = false
            Me.SignatureSpecified = false
            Me.versaoSpecified = false
        End Sub

        ''' <summary>
        ''' Sets the infEvento, Signature and versao flags together. With True, a Signature that is
        ''' still Nothing is simply not written.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            Me.infEventoSpecified = specified
            Me.SignatureSpecified = specified
            Me.versaoSpecified = specified
        End Sub

        Public Property infEvento() As TEventoInfEvento
            Get
                Return Me._infEvento
            End Get
            Set
                Me._infEvento = value
            End Set
        End Property

        ''' <summary>
        ''' This flag only governs the infEvento wrapper element. The fields inside it appear only
        ''' according to TEventoInfEvento's own flags.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infEventoSpecified() As Boolean
            Get
                Return Me._infEventoSpecified
            End Get
            Set
                Me._infEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Namespace on XmlElement places the Signature element in the W3C XML Signature namespace
        ''' rather than the MDFe namespace used by its siblings.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As SignatureType
            Get
                Return Me._Signature
            End Get
            Set
                Me._Signature = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property SignatureSpecified() As Boolean
            Get
                Return Me._SignatureSpecified
            End Get
            Set
                Me._SignatureSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' versao is written as an attribute of eventoMDFe rather than as a child element.
        ''' versaoSpecified governs the attribute the same way other flags govern elements.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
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
    ''' Body of the event, written as the infEvento element inside eventoMDFe. AnonymousType gives
    ''' it no schema type name of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe", AnonymousType:=True)> _
    Public Class TEventoInfEvento

        ''' <summary>
        ''' cOrgao and tpAmb are enums, so each always holds a value. Only their flags decide
        ''' whether they appear.
        ''' </summary>
        Private _cOrgao As TCOrgaoIBGE

        Private _cOrgaoSpecified As Boolean

        Private _tpAmb As TAmb

        Private _tpAmbSpecified As Boolean

        ''' <summary>
        ''' CNPJ and CPF are independent members with separate flags, so the caller chooses which
        ''' one is emitted by flagging it.
        ''' </summary>
        Private _CNPJ As String

        Private _CNPJSpecified As Boolean

        Private _CPF As String

        Private _CPFSpecified As Boolean

        Private _chMDFe As String

        Private _chMDFeSpecified As Boolean

        ''' <summary>
        ''' The event timestamp is kept as a string, so the caller must supply it already formatted.
        ''' The serializer applies no date conversion.
        ''' </summary>
        Private _dhEvento As String

        Private _dhEventoSpecified As Boolean

        ''' <summary>
        ''' tpEvento and nSeqEvento are strings, so a sequence given as "01" is written as "01" and
        ''' "1" as "1". No numeric normalization happens here.
        ''' </summary>
        Private _tpEvento As String

        Private _tpEventoSpecified As Boolean

        Private _nSeqEvento As String

        Private _nSeqEventoSpecified As Boolean

        ''' <summary>
        ''' detEvento carries the event-specific detail. As with infEvento, its flag only adds the
        ''' wrapper element.
        ''' </summary>
        Private _detEvento As TEventoInfEventoDetEvento

        Private _detEventoSpecified As Boolean

        Private _Id As String

        Private _IdSpecified As Boolean

        ''' <summary>
        ''' Clears all ten flags, so an unfilled infEvento serializes as an empty element even if
        ''' its parent flags it.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.cOrgaoSpecified = false
            Me.tpAmbSpecified = false
            Me.CNPJSpecified = false
            Me.CPFSpecified = false
            Me.chMDFeSpecified = false
            Me.dhEventoSpecified = false
            Me.tpEventoSpecified = false
            Me.nSeqEventoSpecified = false
            Me.detEventoSpecified = false
            Me.IdSpecified = false
        End Sub

        ''' <summary>
        ''' Applies one value to all ten flags. With True, enum fields cOrgao and tpAmb that were
        ''' never assigned are written with their enum defaults.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            Me.cOrgaoSpecified = specified
            Me.tpAmbSpecified = specified
            Me.CNPJSpecified = specified
            Me.CPFSpecified = specified
            Me.chMDFeSpecified = specified
            Me.dhEventoSpecified = specified
            Me.tpEventoSpecified = specified
            Me.nSeqEventoSpecified = specified
            Me.detEventoSpecified = specified
            Me.IdSpecified = specified
        End Sub

        Public Property cOrgao() As TCOrgaoIBGE
            Get
                Return Me._cOrgao
            End Get
            Set
                Me._cOrgao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cOrgaoSpecified() As Boolean
            Get
                Return Me._cOrgaoSpecified
            End Get
            Set
                Me._cOrgaoSpecified = value
            End Set
        End Property

        Public Property tpAmb() As TAmb
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property CNPJ() As String
            Get
                Return Me._CNPJ
            End Get
            Set
                Me._CNPJ = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CNPJSpecified() As Boolean
            Get
                Return Me._CNPJSpecified
            End Get
            Set
                Me._CNPJSpecified = value
            End Set
        End Property

        Public Property CPF() As String
            Get
                Return Me._CPF
            End Get
            Set
                Me._CPF = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CPFSpecified() As Boolean
            Get
                Return Me._CPFSpecified
            End Get
            Set
                Me._CPFSpecified = value
            End Set
        End Property

        Public Property chMDFe() As String
            Get
                Return Me._chMDFe
            End Get
            Set
                Me._chMDFe = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property chMDFeSpecified() As Boolean
            Get
                Return Me._chMDFeSpecified
            End Get
            Set
                Me._chMDFeSpecified = value
            End Set
        End Property

        Public Property dhEvento() As String
            Get
                Return Me._dhEvento
            End Get
            Set
                Me._dhEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dhEventoSpecified() As Boolean
            Get
                Return Me._dhEventoSpecified
            End Get
            Set
                Me._dhEventoSpecified = value
            End Set
        End Property

        Public Property tpEvento() As String
            Get
                Return Me._tpEvento
            End Get
            Set
                Me._tpEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpEventoSpecified() As Boolean
            Get
                Return Me._tpEventoSpecified
            End Get
            Set
                Me._tpEventoSpecified = value
            End Set
        End Property

        Public Property nSeqEvento() As String
            Get
                Return Me._nSeqEvento
            End Get
            Set
                Me._nSeqEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nSeqEventoSpecified() As Boolean
            Get
                Return Me._nSeqEventoSpecified
            End Get
            Set
                Me._nSeqEventoSpecified = value
            End Set
        End Property

        Public Property detEvento() As TEventoInfEventoDetEvento
            Get
                Return Me._detEvento
            End Get
            Set
                Me._detEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property detEventoSpecified() As Boolean
            Get
                Return Me._detEventoSpecified
            End Get
            Set
                Me._detEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Id is written as an attribute of infEvento typed as xs:ID, giving the element an
        ''' identifier that other parts of the document can reference. It appears only when
        ''' IdSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property Id() As String
            Get
                Return Me._Id
            End Get
            Set
                Me._Id = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IdSpecified() As Boolean
            Get
                Return Me._IdSpecified
            End Get
            Set
                Me._IdSpecified = value
            End Set
        End Property
    End Class

End Namespace
