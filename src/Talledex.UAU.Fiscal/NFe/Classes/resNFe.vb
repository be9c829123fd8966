' Maps the resNFe root element to a class that XmlSerializer fills member by member, using the
' same CNPJ/CPF choice pattern as resEvento. Amounts and timestamps stay as strings, so they keep
' their exact XML text. digVal is the only binary member and is carried as base64 in the XML.
' String and byte-array members left as Nothing are simply omitted when writing, since no element
' here is marked nullable.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes
    ''' <summary>
    ''' The namespace declared here must match incoming documents for the root to be recognized. A
    ''' document rooted in a different namespace fails to deserialize into this class.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False)> _
    Public Class resNFe
        Private chNFeField As String
        Private CpfCnpjField As String
        Private CpfCnpjElementNameField As ItemChoiceType
        Private xNomeField As String
        Private IEField As String
        Private dhEmiField As String
        Private tpNFField As resNFeTpNF
        Private vNFField As String
        Private digValField() As Byte
        Private dhRecbtoField As String
        Private nProtField As String
        Private cSitNFeField As resNFeCSitNFe
        Private versaoField As TVerDistDFe

        Public Property chNFe() As String
            Get
                Return Me.chNFeField
            End Get
            Set(ByVal value As String)
                Me.chNFeField = value
            End Set
        End Property

        ''' <summary>
        ''' Either a CNPJ or a CPF element fills this one property. CpfCnpjElementName records which
        ''' one was read and must be set before writing to choose which is emitted. Setting only
        ''' CpfCnpj writes whatever element name the discriminator currently holds.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("CNPJ"), _
         System.Xml.Serialization.XmlElement("CPF"), _
         System.Xml.Serialization.XmlChoiceIdentifier("CpfCnpjElementName")> _
        Public Property CpfCnpj() As String
            Get
                Return Me.CpfCnpjField
            End Get
            Set(ByVal value As String)
                Me.CpfCnpjField = value
            End Set
        End Property

        ''' <summary>
        ''' Excluded from the XML itself. It exists only to tell XmlSerializer which of the two
        ''' element names pairs with CpfCnpj.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property CpfCnpjElementName() As ItemChoiceType
            Get
                Return Me.CpfCnpjElementNameField
            End Get
            Set(ByVal value As ItemChoiceType)
                Me.CpfCnpjElementNameField = value
            End Set
        End Property

        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set(ByVal value As String)
                Me.xNomeField = value
            End Set
        End Property

        Public Property IE() As String
            Get
                Return Me.IEField
            End Get
            Set(ByVal value As String)
                Me.IEField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as the raw timestamp text from the XML. Conversion to a date, and handling of any
        ''' offset, is left to the caller.
        ''' </summary>
        Public Property dhEmi() As String
            Get
                Return Me.dhEmiField
            End Get
            Set(ByVal value As String)
                Me.dhEmiField = value
            End Set
        End Property

        Public Property tpNF() As resNFeTpNF
            Get
                Return Me.tpNFField
            End Get
            Set(ByVal value As resNFeTpNF)
                Me.tpNFField = value
            End Set
        End Property

        ''' <summary>
        ''' The amount stays a string. No decimal conversion takes place, so digits and separators
        ''' round-trip exactly, and any arithmetic requires the caller to parse first.
        ''' </summary>
        Public Property vNF() As String
            Get
                Return Me.vNFField
            End Get
            Set(ByVal value As String)
                Me.vNFField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer decodes the base64 element text into these bytes on read and encodes them
        ''' back to base64 on write. If digVal is Nothing, the element is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> _
        Public Property digVal() As Byte()
            Get
                Return Me.digValField
            End Get
            Set(ByVal value As Byte())
                Me.digValField = value
            End Set
        End Property

        ''' <summary>
        ''' Like dhEmi, the receipt timestamp is stored as unparsed text.
        ''' </summary>
        Public Property dhRecbto() As String
            Get
                Return Me.dhRecbtoField
            End Get
            Set(ByVal value As String)
                Me.dhRecbtoField = value
            End Set
        End Property

        Public Property nProt() As String
            Get
                Return Me.nProtField
            End Get
            Set(ByVal value As String)
                Me.nProtField = value
            End Set
        End Property

        Public Property cSitNFe() As resNFeCSitNFe
            Get
                Return Me.cSitNFeField
            End Get
            Set(ByVal value As resNFeCSitNFe)
                Me.cSitNFeField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute on the resNFe element itself. It is always emitted on write
        ''' because it has no Specified flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As TVerDistDFe
            Get
                Return Me.versaoField
            End Get
            Set(ByVal value As TVerDistDFe)
                Me.versaoField = value
            End Set
        End Property
    End Class
End Namespace
