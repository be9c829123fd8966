' Maps the resEvento root element onto a class that XmlSerializer fills one member at a time.
' Timestamp and sequence fields are plain strings, so their text passes through with no parsing or
' formatting and callers must interpret it themselves. The CNPJ/CPF pair is a schema choice: one
' value property holds the text, and a separate discriminator decides which element name it uses.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes
    ''' <summary>
    ''' The namespace in XmlType and XmlRoot must exactly match the root element of an incoming
    ''' document. Otherwise XmlSerializer reports the element as unexpected and deserialization
    ''' fails. With IsNullable False, a Nothing root is not written as an xsi:nil element.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.81.0"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", AnonymousType:=True), _
     System.Xml.Serialization.XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False)> _
    Public Class resEvento
        Private cOrgaoField As TCodUfIBGE
        Private CpfCnpjField As String
        Private CpfCnpjElementNameField As ItemChoiceType
        Private chNFeField As String
        Private dhEventoField As String
        Private tpEventoField As String
        Private nSeqEventoField As String
        Private xEventoField As String
        Private dhRecbtoField As String
        Private nProtField As String
        Private versaoField As TVerDistDFe

        Public Property cOrgao() As TCodUfIBGE
            Get
                Return Me.cOrgaoField
            End Get
            Set(ByVal value As TCodUfIBGE)
                Me.cOrgaoField = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the text of whichever of CNPJ or CPF is present. XmlChoiceIdentifier links this
        ''' property to CpfCnpjElementName, which requires ItemChoiceType to have members matching
        ''' both element names. For example, with CpfCnpjElementName = ItemChoiceType.CPF, the value
        ''' is written inside a CPF element; reading a CNPJ element sets the discriminator to CNPJ.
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
        ''' XmlIgnore keeps the discriminator out of the XML. Before writing, it must be set to
        ''' match the value in CpfCnpj, because it alone decides the element name that is emitted.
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

        Public Property chNFe() As String
            Get
                Return Me.chNFeField
            End Get
            Set(ByVal value As String)
                Me.chNFeField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as raw text, so the timestamp arrives exactly as it appears in the XML, including
        ''' any offset. Nothing here validates its format.
        ''' </summary>
        Public Property dhEvento() As String
            Get
                Return Me.dhEventoField
            End Get
            Set(ByVal value As String)
                Me.dhEventoField = value
            End Set
        End Property

        Public Property tpEvento() As String
            Get
                Return Me.tpEventoField
            End Get
            Set(ByVal value As String)
                Me.tpEventoField = value
            End Set
        End Property

        ''' <summary>
        ''' A string rather than a number, so padding such as leading zeros is preserved as
        ''' received.
        ''' </summary>
        Public Property nSeqEvento() As String
            Get
                Return Me.nSeqEventoField
            End Get
            Set(ByVal value As String)
                Me.nSeqEventoField = value
            End Set
        End Property

        Public Property xEvento() As String
            Get
                Return Me.xEventoField
            End Get
            Set(ByVal value As String)
                Me.xEventoField = value
            End Set
        End Property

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

        ''' <summary>
        ''' Written as an attribute on the root element rather than as a child element. There is no
        ''' Specified companion, so it is always present on write.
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
