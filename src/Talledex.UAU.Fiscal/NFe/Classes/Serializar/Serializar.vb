' Holds two groups of values as plain objects that XmlSerializer writes to XML and reads back from
' it. Each value sits in a private backing field behind a public property, paired with a Boolean
' property named after it plus "Specified". The serializer matches that flag by name, writes the
' value only when the flag is True, and sets it True when the value is read. The constructors
' leave every flag False, so a fresh object serializes with none of its elements or attributes
' until the caller sets both the value and its flag. In the second class, one string can be
' written under any of three element names, chosen by a companion enum property.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar.ModeloNovo

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' ComVisible(False) keeps this class out of COM type libraries even if the assembly as a whole
    ''' is exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TCancNFeInfCanc

        Private tpAmbField As TAmb

        ''' <summary>
        ''' The flag is needed because an enum field always holds some value, so the serializer
        ''' cannot otherwise tell an assigned tpAmb from the zero default.
        ''' </summary>
        Private tpAmbFieldSpecified As Boolean

        Private xServField As TCancNFeInfCancXServ

        Private xServFieldSpecified As Boolean

        Private chNFeField As String

        Private chNFeFieldSpecified As Boolean

        Private nProtField As String

        Private nProtFieldSpecified As Boolean

        Private xJustField As String

        Private xJustFieldSpecified As Boolean

        Private IdField As String

        Private IdFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' CType(0, TAmb) stores the enum's zero value whether or not a named member has that
            ' value; this is harmless while tpAmbFieldSpecified stays False.
            Me.tpAmbField = CType(0, TAmb)
            Me.tpAmbFieldSpecified = False
            Me.xServField = CType(0, TCancNFeInfCancXServ)
            Me.xServFieldSpecified = False
            ' The string fields are left as Nothing; only their flags are reset here.
            Me.chNFeFieldSpecified = False
            Me.nProtFieldSpecified = False
            Me.xJustFieldSpecified = False
            Me.IdFieldSpecified = False
        End Sub

        Public Property tpAmb() As TAmb
            Get
                Return Me.tpAmbField
            End Get
            Set(ByVal value As TAmb)
                Me.tpAmbField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer still reads it by name to
        ''' decide whether tpAmb is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me.tpAmbFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.tpAmbFieldSpecified = value
            End Set
        End Property

        Public Property xServ() As TCancNFeInfCancXServ
            Get
                Return Me.xServField
            End Get
            Set(ByVal value As TCancNFeInfCancXServ)
                Me.xServField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xServSpecified() As Boolean
            Get
                Return Me.xServFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.xServFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning chNFe alone does not put it in the output; chNFeSpecified must also be True.
        ''' </summary>
        Public Property chNFe() As String
            Get
                Return Me.chNFeField
            End Get
            Set(ByVal value As String)
                Me.chNFeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property chNFeSpecified() As Boolean
            Get
                Return Me.chNFeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.chNFeFieldSpecified = value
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

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nProtSpecified() As Boolean
            Get
                Return Me.nProtFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.nProtFieldSpecified = value
            End Set
        End Property

        Public Property xJust() As String
            Get
                Return Me.xJustField
            End Get
            Set(ByVal value As String)
                Me.xJustField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xJustSpecified() As Boolean
            Get
                Return Me.xJustFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.xJustFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Id is written as an attribute of the enclosing element rather than as a child element,
        ''' with the schema type xs:ID, and is still a String in .NET. Like the elements, it depends
        ''' on IdSpecified being True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property Id() As String
            Get
                Return Me.IdField
            End Get
            Set(ByVal value As String)
                Me.IdField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IdSpecified() As Boolean
            Get
                Return Me.IdFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.IdFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Uses the same value-plus-flag pattern as TCancNFeInfCanc, and adds a single value whose
    ''' element name varies.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TConsCadInfCons

        Private xServField As TConsCadInfConsXServ

        Private xServFieldSpecified As Boolean

        Private UFField As TUfCons

        Private UFFieldSpecified As Boolean

        Private ItemField As String

        Private ItemFieldSpecified As Boolean

        ''' <summary>
        ''' Records which of the three element names Item is written under and read from. The
        ''' constructor leaves it at the enum's zero value.
        ''' </summary>
        Private ItemElementNameField As ItemChoiceType

        Private ItemElementNameFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.xServField = CType(0, TConsCadInfConsXServ)
            Me.xServFieldSpecified = False
            Me.UFField = CType(0, TUfCons)
            Me.UFFieldSpecified = False
            Me.ItemFieldSpecified = False
            Me.ItemElementNameFieldSpecified = False
        End Sub

        Public Property xServ() As TConsCadInfConsXServ
            Get
                Return Me.xServField
            End Get
            Set(ByVal value As TConsCadInfConsXServ)
                Me.xServField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xServSpecified() As Boolean
            Get
                Return Me.xServFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.xServFieldSpecified = value
            End Set
        End Property

        Public Property UF() As TUfCons
            Get
                Return Me.UFField
            End Get
            Set(ByVal value As TUfCons)
                Me.UFField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UFSpecified() As Boolean
            Get
                Return Me.UFFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.UFFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlChoiceIdentifier ties Item to ItemElementName. For example, with Item = "X",
        ''' ItemElementName set to the CPF member and ItemSpecified True, the serializer writes
        ''' &lt;CPF&gt;X&lt;/CPF&gt;. Reading &lt;IE&gt;X&lt;/IE&gt; sets Item to "X" and
        ''' ItemElementName to the IE member. The ItemChoiceType members must carry the element
        ''' names for this mapping to resolve.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),
         System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),
         System.Xml.Serialization.XmlElementAttribute("IE", GetType(String)),
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>
        Public Property Item() As String
            Get
                Return Me.ItemField
            End Get
            Set(ByVal value As String)
                Me.ItemField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for any of the three elements to appear. Set ItemElementName before
        ''' serializing too, otherwise the zero-valued ItemChoiceType member picks the name.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemSpecified() As Boolean
            Get
                Return Me.ItemFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ItemFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore is required here because the choice never appears as its own element or
        ''' attribute; it is carried only by the name of the element that Item is written under.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemElementName() As ItemChoiceType
            Get
                Return Me.ItemElementNameField
            End Get
            Set(ByVal value As ItemChoiceType)
                Me.ItemElementNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemElementNameSpecified() As Boolean
            Get
                Return Me.ItemElementNameFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ItemElementNameFieldSpecified = value
            End Set
        End Property
    End Class

End Namespace
