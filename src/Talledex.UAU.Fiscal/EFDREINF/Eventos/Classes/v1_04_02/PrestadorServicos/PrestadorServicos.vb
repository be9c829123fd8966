' Holds the data for one document and its per-service-type amounts, in a shape XmlSerializer can
' write and read. The outer class carries the document fields plus a list of the inner class,
' which the serializer writes as repeated infoTpServ child elements. Every value has a paired
' Boolean ...Specified flag. The serializer writes an element only when its flag is True and sets
' the flag to True when it reads that element. A caller must therefore set both the value and its
' flag, or the value is silently left out of the XML.
Namespace EFDREINF.Eventos.Classes.v1_04_02.PrestadorServicos
    ''' <summary>
    ''' Document-level node: each public value property becomes a child element named after the
    ''' property, and the ...Specified properties decide which of them are actually emitted.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs

        ''' <summary>
        ''' Each value field is paired with a Boolean flag below it. The serializer reads the flag
        ''' only through the public ...Specified property, so the two must be kept in step by the
        ''' caller.
        ''' </summary>
        Private serieField As String

        Private serieFieldSpecified As Boolean

        Private numDoctoField As String

        Private numDoctoFieldSpecified As Boolean

        ''' <summary>
        ''' Date is a value type and can never be Nothing, so the ...Specified flag is the only way
        ''' to tell an unset date from a real one.
        ''' </summary>
        Private dtEmissaoNFField As Date

        Private dtEmissaoNFFieldSpecified As Boolean

        ''' <summary>
        ''' A String rather than a numeric type, so the serializer writes it verbatim. For example,
        ''' "1234.56" and "1234,56" are emitted exactly as given, so the caller decides the number
        ''' format.
        ''' </summary>
        Private vlrBrutoField As String

        Private vlrBrutoFieldSpecified As Boolean

        Private obsField As String

        Private obsFieldSpecified As Boolean

        ''' <summary>
        ''' Not created by the constructor. It stays Nothing until assigned, so callers must assign
        ''' a list before adding items to it.
        ''' </summary>
        Private infoTpServField As System.Collections.Generic.List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ)

        Private infoTpServFieldSpecified As Boolean

        ''' <summary>
        ''' All flags start False, so a freshly built instance serializes with none of its child
        ''' elements even after values are assigned.
        ''' </summary>
        Public Sub New()
            serieFieldSpecified = False
            numDoctoFieldSpecified = False
            dtEmissaoNFFieldSpecified = False
            vlrBrutoFieldSpecified = False
            obsFieldSpecified = False
            infoTpServFieldSpecified = False
        End Sub

        Public Property serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still uses it, by its
        ''' name, to decide whether serie is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property serieSpecified() As Boolean
            Get
                Return Me.serieFieldSpecified
            End Get
            Set
                Me.serieFieldSpecified = value
            End Set
        End Property

        Public Property numDocto() As String
            Get
                Return Me.numDoctoField
            End Get
            Set
                Me.numDoctoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property numDoctoSpecified() As Boolean
            Get
                Return Me.numDoctoFieldSpecified
            End Get
            Set
                Me.numDoctoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType "date" makes the serializer write only the calendar date, so any time of day
        ''' held in the value is dropped in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dtEmissaoNF() As Date
            Get
                Return Me.dtEmissaoNFField
            End Get
            Set
                Me.dtEmissaoNFField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set to True for dtEmissaoNF to appear. Otherwise the default Date value is never
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dtEmissaoNFSpecified() As Boolean
            Get
                Return Me.dtEmissaoNFFieldSpecified
            End Get
            Set
                Me.dtEmissaoNFFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when vlrBrutoSpecified is True. A non-empty string with the flag False is
        ''' still omitted.
        ''' </summary>
        Public Property vlrBruto() As String
            Get
                Return Me.vlrBrutoField
            End Get
            Set
                Me.vlrBrutoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBrutoSpecified() As Boolean
            Get
                Return Me.vlrBrutoFieldSpecified
            End Get
            Set
                Me.vlrBrutoFieldSpecified = value
            End Set
        End Property

        Public Property obs() As String
            Get
                Return Me.obsField
            End Get
            Set
                Me.obsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property obsSpecified() As Boolean
            Get
                Return Me.obsFieldSpecified
            End Get
            Set
                Me.obsFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a List makes each item its own sibling infoTpServ element directly under
        ''' this node, with no wrapping collection element. An empty list produces no infoTpServ
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoTpServ")>
        Public Property infoTpServ() As System.Collections.Generic.List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ)
            Get
                Return Me.infoTpServField
            End Get
            Set
                Me.infoTpServField = value
            End Set
        End Property

        ''' <summary>
        ''' Governs the whole list. While False, none of the infoTpServ items are written, however
        ''' many the list holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoTpServSpecified() As Boolean
            Get
                Return Me.infoTpServFieldSpecified
            End Get
            Set
                Me.infoTpServFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Per-service-type node, written once for each entry in the outer class's infoTpServ list. It
    ''' uses the same value-plus-Specified pattern, with every value kept as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ

        ''' <summary>
        ''' Every field here is a String, so nothing is checked or converted on serialization.
        ''' Whatever text is assigned, and whatever text is read back, passes through unchanged.
        ''' </summary>
        Private tpServicoField As String

        Private tpServicoFieldSpecified As Boolean

        Private vlrBaseRetField As String

        Private vlrBaseRetFieldSpecified As Boolean

        Private vlrRetencaoField As String

        Private vlrRetencaoFieldSpecified As Boolean

        Private vlrRetSubField As String

        Private vlrRetSubFieldSpecified As Boolean

        Private vlrNRetPrincField As String

        Private vlrNRetPrincFieldSpecified As Boolean

        ''' <summary>
        ''' vlrServicos15, vlrServicos20 and vlrServicos25 are independent elements. Setting one
        ''' flag does not make the others appear.
        ''' </summary>
        Private vlrServicos15Field As String

        Private vlrServicos15FieldSpecified As Boolean

        Private vlrServicos20Field As String

        Private vlrServicos20FieldSpecified As Boolean

        Private vlrServicos25Field As String

        Private vlrServicos25FieldSpecified As Boolean

        Private vlrAdicionalField As String

        Private vlrAdicionalFieldSpecified As Boolean

        Private vlrNRetAdicField As String

        Private vlrNRetAdicFieldSpecified As Boolean

        ''' <summary>
        ''' All ten flags start False, so an item added to the list with only its values filled in
        ''' serializes as an empty infoTpServ element.
        ''' </summary>
        Public Sub New()
            tpServicoFieldSpecified = False
            vlrBaseRetFieldSpecified = False
            vlrRetencaoFieldSpecified = False
            vlrRetSubFieldSpecified = False
            vlrNRetPrincFieldSpecified = False
            vlrServicos15FieldSpecified = False
            vlrServicos20FieldSpecified = False
            vlrServicos25FieldSpecified = False
            vlrAdicionalFieldSpecified = False
            vlrNRetAdicFieldSpecified = False
        End Sub

        ''' <summary>
        ''' tpServico is optional to the serializer like every other member here. It is emitted only
        ''' when tpServicoSpecified is True.
        ''' </summary>
        Public Property tpServico() As String
            Get
                Return Me.tpServicoField
            End Get
            Set
                Me.tpServicoField = value
            End Set
        End Property

        ''' <summary>
        ''' After deserialization this flag is True only if a tpServico element was present in the
        ''' input. That lets a reader tell a missing element apart from an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpServicoSpecified() As Boolean
            Get
                Return Me.tpServicoFieldSpecified
            End Get
            Set
                Me.tpServicoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The value is written as plain text under the element name vlrBaseRet, because no
        ''' XmlElement attribute renames it.
        ''' </summary>
        Public Property vlrBaseRet() As String
            Get
                Return Me.vlrBaseRetField
            End Get
            Set
                Me.vlrBaseRetField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBaseRetSpecified() As Boolean
            Get
                Return Me.vlrBaseRetFieldSpecified
            End Get
            Set
                Me.vlrBaseRetFieldSpecified = value
            End Set
        End Property

        Public Property vlrRetencao() As String
            Get
                Return Me.vlrRetencaoField
            End Get
            Set
                Me.vlrRetencaoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRetencaoSpecified() As Boolean
            Get
                Return Me.vlrRetencaoFieldSpecified
            End Get
            Set
                Me.vlrRetencaoFieldSpecified = value
            End Set
        End Property

        Public Property vlrRetSub() As String
            Get
                Return Me.vlrRetSubField
            End Get
            Set
                Me.vlrRetSubField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRetSubSpecified() As Boolean
            Get
                Return Me.vlrRetSubFieldSpecified
            End Get
            Set
                Me.vlrRetSubFieldSpecified = value
            End Set
        End Property

        Public Property vlrNRetPrinc() As String
            Get
                Return Me.vlrNRetPrincField
            End Get
            Set
                Me.vlrNRetPrincField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrNRetPrincSpecified() As Boolean
            Get
                Return Me.vlrNRetPrincFieldSpecified
            End Get
            Set
                Me.vlrNRetPrincFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each of these three properties has its own flag. A value assigned here with
        ''' vlrServicos15Specified left False is dropped from the output.
        ''' </summary>
        Public Property vlrServicos15() As String
            Get
                Return Me.vlrServicos15Field
            End Get
            Set
                Me.vlrServicos15Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrServicos15Specified() As Boolean
            Get
                Return Me.vlrServicos15FieldSpecified
            End Get
            Set
                Me.vlrServicos15FieldSpecified = value
            End Set
        End Property

        Public Property vlrServicos20() As String
            Get
                Return Me.vlrServicos20Field
            End Get
            Set
                Me.vlrServicos20Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrServicos20Specified() As Boolean
            Get
                Return Me.vlrServicos20FieldSpecified
            End Get
            Set
                Me.vlrServicos20FieldSpecified = value
            End Set
        End Property

        Public Property vlrServicos25() As String
            Get
                Return Me.vlrServicos25Field
            End Get
            Set
                Me.vlrServicos25Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrServicos25Specified() As Boolean
            Get
                Return Me.vlrServicos25FieldSpecified
            End Get
            Set
                Me.vlrServicos25FieldSpecified = value
            End Set
        End Property

        Public Property vlrAdicional() As String
            Get
                Return Me.vlrAdicionalField
            End Get
            Set
                Me.vlrAdicionalField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrAdicionalSpecified() As Boolean
            Get
                Return Me.vlrAdicionalFieldSpecified
            End Get
            Set
                Me.vlrAdicionalFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Last value of the node. Its element name and its flag follow the same rule as the
        ''' others: the property name, and vlrNRetAdicSpecified.
        ''' </summary>
        Public Property vlrNRetAdic() As String
            Get
                Return Me.vlrNRetAdicField
            End Get
            Set
                Me.vlrNRetAdicField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML while still letting the serializer consult it
        ''' by name for vlrNRetAdic.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrNRetAdicSpecified() As Boolean
            Get
                Return Me.vlrNRetAdicFieldSpecified
            End Get
            Set
                Me.vlrNRetAdicFieldSpecified = value
            End Set
        End Property

    End Class
End Namespace
