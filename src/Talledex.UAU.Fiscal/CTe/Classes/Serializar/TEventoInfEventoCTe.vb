' Maps an event's information block for XmlSerializer: eight child elements, one of them the
' nested detEvento block and one a CNPJ/CPF choice, plus an Id attribute. Each value is paired
' with an XxxSpecified flag marked XmlIgnore. The serializer writes a member only when its flag is
' True, and when reading it sets the flag True for each member it finds. Callers therefore fill a
' value and set its flag together, and after deserialization they can test the flags to tell an
' absent element from an empty one.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace CTe.Classes.Serializar

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=True)> _
    Public Class TEventoInfEventoCTe

        Private _cOrgao As TCOrgaoIBGE

        Private _cOrgaoSpecified As Boolean

        Private _tpAmb As TAmb

        Private _tpAmbSpecified As Boolean

        Private _CpfCnpj As String

        Private _CpfCnpjSpecified As Boolean

        ''' <summary>
        ''' Not serialized itself; it tells the serializer whether the CpfCnpj string is written
        ''' under the element name CNPJ or CPF.
        ''' </summary>
        Private _CpfCnpjElementName As ItemChoiceTypeCTe

        Private _chCTe As String

        Private _chCTeSpecified As Boolean

        Private _dhEvento As String

        Private _dhEventoSpecified As Boolean

        Private _tpEvento As String

        Private _tpEventoSpecified As Boolean

        Private _nSeqEvento As String

        Private _nSeqEventoSpecified As Boolean

        Private _detEvento As TEventoInfEventoDetEventoCTe

        Private _detEventoSpecified As Boolean

        Private _Id As String

        Private _IdSpecified As Boolean

        ''' <summary>
        ''' Every flag starts False, so a new instance serializes as an empty element until the
        ''' caller sets flags. detEvento is created so callers can fill it in place, but it is still
        ''' left out until detEventoSpecified is True.
        ''' </summary>
        Public Sub New()
            Me.cOrgaoSpecified = False
            Me.tpAmbSpecified = False
            Me.CpfCnpjSpecified = False
            Me.chCTeSpecified = False
            Me.dhEventoSpecified = False
            Me.tpEventoSpecified = False
            Me.nSeqEventoSpecified = False
            Me.IdSpecified = False
            Me.detEventoSpecified = False
            Me.detEvento = New TEventoInfEventoDetEventoCTe()
        End Sub

        Public Property cOrgao() As TCOrgaoIBGE
            Get
                Return Me._cOrgao
            End Get
            Set(ByVal value As TCOrgaoIBGE)
                Me._cOrgao = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer only consults it because
        ''' of its Specified suffix.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cOrgaoSpecified() As Boolean
            Get
                Return Me._cOrgaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cOrgaoSpecified = value
            End Set
        End Property

        Public Property tpAmb() As TAmb
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As TAmb)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' One string backs two alternative elements. On writing, the CpfCnpjElementName value
        ''' picks whether the text goes out as CNPJ or CPF; on reading, whichever of the two is
        ''' present fills CpfCnpj and sets CpfCnpjElementName to match. If the string is set without
        ''' also setting the choice, it is written under whatever name the enum's current value maps
        ''' to.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),
     System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("CpfCnpjElementName")> _
        Public Property CpfCnpj() As String
            Get
                Return Me._CpfCnpj
            End Get
            Set(ByVal value As String)
                Me._CpfCnpj = value
            End Set
        End Property

        ''' <summary>
        ''' Governs the CNPJ/CPF element as a whole; when False neither name is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CpfCnpjSpecified() As Boolean
            Get
                Return Me._CpfCnpjSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CpfCnpjSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CpfCnpjElementName() As ItemChoiceTypeCTe
            Get
                Return Me._CpfCnpjElementName
            End Get
            Set(ByVal value As ItemChoiceTypeCTe)
                Me._CpfCnpjElementName = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and written as plain text with no length or format check here. The same holds for
        ''' dhEvento, tpEvento and nSeqEvento, so the caller must do any formatting of the timestamp
        ''' or padding of the sequence.
        ''' </summary>
        Public Property chCTe() As String
            Get
                Return Me._chCTe
            End Get
            Set(ByVal value As String)
                Me._chCTe = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property chCTeSpecified() As Boolean
            Get
                Return Me._chCTeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._chCTeSpecified = value
            End Set
        End Property

        Public Property dhEvento() As String
            Get
                Return Me._dhEvento
            End Get
            Set(ByVal value As String)
                Me._dhEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dhEventoSpecified() As Boolean
            Get
                Return Me._dhEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dhEventoSpecified = value
            End Set
        End Property

        Public Property tpEvento() As String
            Get
                Return Me._tpEvento
            End Get
            Set(ByVal value As String)
                Me._tpEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpEventoSpecified() As Boolean
            Get
                Return Me._tpEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpEventoSpecified = value
            End Set
        End Property

        Public Property nSeqEvento() As String
            Get
                Return Me._nSeqEvento
            End Get
            Set(ByVal value As String)
                Me._nSeqEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nSeqEventoSpecified() As Boolean
            Get
                Return Me._nSeqEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nSeqEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The explicit element attribute only restates the property name and type; the nested
        ''' block is written through its own class, including its own Specified flags.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("detEvento", GetType(TEventoInfEventoDetEventoCTe))>
        Public Property detEvento() As TEventoInfEventoDetEventoCTe
            Get
                Return Me._detEvento
            End Get
            Set(ByVal value As TEventoInfEventoDetEventoCTe)
                Me._detEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property detEventoSpecified() As Boolean
            Get
                Return Me._detEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._detEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of the event information element rather than as a child, typed
        ''' as xs:ID, and only when IdSpecified is True.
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
