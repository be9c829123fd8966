' Holds, as plain XmlSerializer-mapped objects, one IdePrestServ block with its totals, an
' indicator and three repeated child collections, plus classes for the entries of the
' InfoProcRetAd, InfoProcRetPr and nfs collections. Each optional value is paired with a Boolean
' property named after it plus "Specified" and marked XmlIgnore. XmlSerializer writes the value
' only when that flag is True, and sets the flag to True when it reads the element back. Every
' constructor starts every flag at False, so a caller must set a value and its flag together or
' the element is left out without error. No member holds logic: data goes from caller code into
' the properties and out through the serializer, or the reverse.
Namespace EFDREINF.Eventos.Classes.TomadorServicos

    'Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.TomadorServicos

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
         System.SerializableAttribute(),
         System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServ
        ''' <summary>
        ''' The serializer pairs each backing value with the Boolean field that follows it through
        ''' the matching public Specified property, not through the field names themselves.
        ''' </summary>
        Private _cnpjPrestador As String
        Private _cnpjPrestadorSpecified As Boolean
        ''' <summary>
        ''' The totals are strings, so the serializer writes their text exactly as assigned, with no
        ''' numeric formatting, rounding or range check; any required decimal layout must be
        ''' produced before the value is set here.
        ''' </summary>
        Private _vlrTotalBruto As String
        Private _vlrTotalBrutoSpecified As Boolean
        Private _vlrTotalBaseRet As String
        Private _vlrTotalBaseRetSpecified As Boolean
        Private _vlrTotalRetPrinc As String
        Private _vlrTotalRetPrincSpecified As Boolean
        Private _vlrTotalRetAdic As String
        Private _vlrTotalRetAdicSpecified As Boolean
        Private _vlrTotalNRetPrinc As String
        Private _vlrTotalNRetPrincSpecified As Boolean
        Private _vlrTotalNRetAdic As String
        Private _vlrTotalNRetAdicSpecified As Boolean
        ''' <summary>
        ''' As a Byte this serializes as an unsignedByte, so only 0 to 255 can be held; an unset
        ''' field is 0 but is not written while indCPRBSpecified stays False.
        ''' </summary>
        Private _indCPRB As Byte
        Private _indCPRBSpecified As Boolean
        ''' <summary>
        ''' Each list holds child objects that are written one element per entry, and a list left as
        ''' Nothing produces no elements at all.
        ''' </summary>
        Private _nfs As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs)
        Private _nfsSpecified As Boolean
        Private _infoProcRetPr As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr)
        Private _infoProcRetPrSpecified As Boolean
        Private _infoProcRetAd As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd)
        Private _infoProcRetAdSpecified As Boolean

        ''' <summary>
        ''' Sets every presence flag to False through its property, so a fresh instance serializes
        ''' to an empty IdePrestServ element until the caller fills in values and raises the
        ''' matching flags.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.cnpjPrestadorSpecified = False
            Me.vlrTotalBrutoSpecified = False
            Me.vlrTotalBaseRetSpecified = False
            Me.vlrTotalRetPrincSpecified = False
            Me.vlrTotalRetAdicSpecified = False
            Me.vlrTotalNRetPrincSpecified = False
            Me.vlrTotalNRetAdicSpecified = False
            Me.indCPRBSpecified = False
            Me.nfsSpecified = False
            Me.infoProcRetPrSpecified = False
            Me.infoProcRetAdSpecified = False
        End Sub
        Public Property cnpjPrestador() As String
            Get
                Return Me._cnpjPrestador
            End Get
            Set(ByVal value As String)
                Me._cnpjPrestador = value
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps the flag from being written as an element of its own, while the
        ''' serializer still reads it by name to decide whether cnpjPrestador is emitted; for
        ''' example, setting cnpjPrestador but leaving this False drops the CNPJ from the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cnpjPrestadorSpecified() As Boolean
            Get
                Return Me._cnpjPrestadorSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cnpjPrestadorSpecified = value
            End Set
        End Property
        Public Property vlrTotalBruto() As String
            Get
                Return Me._vlrTotalBruto
            End Get
            Set(ByVal value As String)
                Me._vlrTotalBruto = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalBrutoSpecified() As Boolean
            Get
                Return Me._vlrTotalBrutoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalBrutoSpecified = value
            End Set
        End Property
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me._vlrTotalBaseRet
            End Get
            Set(ByVal value As String)
                Me._vlrTotalBaseRet = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalBaseRetSpecified() As Boolean
            Get
                Return Me._vlrTotalBaseRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalBaseRetSpecified = value
            End Set
        End Property
        Public Property vlrTotalRetPrinc() As String
            Get
                Return Me._vlrTotalRetPrinc
            End Get
            Set(ByVal value As String)
                Me._vlrTotalRetPrinc = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalRetPrincSpecified() As Boolean
            Get
                Return Me._vlrTotalRetPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalRetPrincSpecified = value
            End Set
        End Property
        Public Property vlrTotalRetAdic() As String
            Get
                Return Me._vlrTotalRetAdic
            End Get
            Set(ByVal value As String)
                Me._vlrTotalRetAdic = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalRetAdicSpecified() As Boolean
            Get
                Return Me._vlrTotalRetAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalRetAdicSpecified = value
            End Set
        End Property
        Public Property vlrTotalNRetPrinc() As String
            Get
                Return Me._vlrTotalNRetPrinc
            End Get
            Set(ByVal value As String)
                Me._vlrTotalNRetPrinc = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalNRetPrincSpecified() As Boolean
            Get
                Return Me._vlrTotalNRetPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalNRetPrincSpecified = value
            End Set
        End Property
        Public Property vlrTotalNRetAdic() As String
            Get
                Return Me._vlrTotalNRetAdic
            End Get
            Set(ByVal value As String)
                Me._vlrTotalNRetAdic = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalNRetAdicSpecified() As Boolean
            Get
                Return Me._vlrTotalNRetAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalNRetAdicSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' When read from XML, a value outside 0 to 255 cannot be held in a Byte and fails
        ''' deserialization rather than being truncated.
        ''' </summary>
        Public Property indCPRB() As Byte
            Get
                Return Me._indCPRB
            End Get
            Set(ByVal value As Byte)
                Me._indCPRB = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indCPRBSpecified() As Boolean
            Get
                Return Me._indCPRBSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indCPRBSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' XmlElement on a list makes each entry a sibling "nfs" element placed directly inside the
        ''' parent, with no wrapping collection element; two entries therefore yield two consecutive
        ''' nfs elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("nfs")> _
        Public Property nfs() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs)
            Get
                Return Me._nfs
            End Get
            Set(ByVal value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs))
                Me._nfs = value
            End Set
        End Property
        ''' <summary>
        ''' The flag pairs with the nfs list like the scalar flags do; when it is False the nfs
        ''' entries are not written even if the list holds items.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nfsSpecified() As Boolean
            Get
                Return Me._nfsSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nfsSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Entries are written as repeated "infoProcRetPr" siblings with no container, in list
        ''' order, so their order in the list is their order in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRetPr")> _
        Public Property infoProcRetPr() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr)
            Get
                Return Me._infoProcRetPr
            End Get
            Set(ByVal value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr))
                Me._infoProcRetPr = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoProcRetPrSpecified() As Boolean
            Get
                Return Me._infoProcRetPrSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoProcRetPrSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Entries are written as repeated "infoProcRetAd" siblings directly under the parent,
        ''' following any infoProcRetPr elements because the serializer emits members in declaration
        ''' order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRetAd")> _
        Public Property infoProcRetAd() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd)
            Get
                Return Me._infoProcRetAd
            End Get
            Set(ByVal value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd))
                Me._infoProcRetAd = value
            End Set
        End Property
        ''' <summary>
        ''' With this left False the infoProcRetAd list is skipped on output, so both the list and
        ''' this flag must be set for those elements to appear.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoProcRetAdSpecified() As Boolean
            Get
                Return Me._infoProcRetAdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoProcRetAdSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry of the InfoProcRetAd list, made of four optional values, each gated by its own
    ''' Specified flag in the same way as the parent's members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
         System.SerializableAttribute(),
         System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd
        ''' <summary>
        ''' A Byte type code, limited to 0 to 255, that is written only when tpProcRetAdicSpecified
        ''' is True.
        ''' </summary>
        Private _tpProcRetAdic As Byte
        Private _tpProcRetAdicSpecified As Boolean
        Private _nrProcRetAdic As String
        Private _nrProcRetAdicSpecified As Boolean
        ''' <summary>
        ''' ULong accepts 0 up to 18446744073709551615 and serializes as unsignedLong; a negative or
        ''' larger number in incoming XML makes deserialization fail.
        ''' </summary>
        Private _codSuspAdic As ULong
        Private _codSuspAdicSpecified As Boolean
        ''' <summary>
        ''' Kept as text and written verbatim, so the caller supplies the final formatted amount.
        ''' </summary>
        Private _valorAdic As String
        Private _valorAdicSpecified As Boolean

        ''' <summary>
        ''' Starts all four flags False, so a new entry added to the parent list is written as an
        ''' empty infoProcRetAd element until its values are flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpProcRetAdicSpecified = False
            Me.nrProcRetAdicSpecified = False
            Me.codSuspAdicSpecified = False
            Me.valorAdicSpecified = False
        End Sub
        Public Property tpProcRetAdic() As Byte
            Get
                Return Me._tpProcRetAdic
            End Get
            Set(ByVal value As Byte)
                Me._tpProcRetAdic = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcRetAdicSpecified() As Boolean
            Get
                Return Me._tpProcRetAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpProcRetAdicSpecified = value
            End Set
        End Property
        Public Property nrProcRetAdic() As String
            Get
                Return Me._nrProcRetAdic
            End Get
            Set(ByVal value As String)
                Me._nrProcRetAdic = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcRetAdicSpecified() As Boolean
            Get
                Return Me._nrProcRetAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrProcRetAdicSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Zero is a valid stored value, so only codSuspAdicSpecified, not the number itself, tells
        ''' whether the code is present.
        ''' </summary>
        Public Property codSuspAdic() As ULong
            Get
                Return Me._codSuspAdic
            End Get
            Set(ByVal value As ULong)
                Me._codSuspAdic = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspAdicSpecified() As Boolean
            Get
                Return Me._codSuspAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._codSuspAdicSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Setting valorAdic alone writes nothing; valorAdicSpecified must also be True.
        ''' </summary>
        Public Property valorAdic() As String
            Get
                Return Me._valorAdic
            End Get
            Set(ByVal value As String)
                Me._valorAdic = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property valorAdicSpecified() As Boolean
            Get
                Return Me._valorAdicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._valorAdicSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry of the InfoProcRetPr list, with the same four-value layout and Specified gating as
    ''' the InfoProcRetAd entry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
            System.SerializableAttribute(),
            System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr
        Private _tpProcRetPrinc As Byte
        Private _tpProcRetPrincSpecified As Boolean
        Private _nrProcRetPrinc As String
        Private _nrProcRetPrincSpecified As Boolean
        ''' <summary>
        ''' Same ULong range rules as codSuspAdic: 0 to 18446744073709551615, with out-of-range
        ''' input failing on read.
        ''' </summary>
        Private _codSuspPrinc As ULong
        Private _codSuspPrincSpecified As Boolean
        Private _valorPrinc As String
        Private _valorPrincSpecified As Boolean

        ''' <summary>
        ''' Clears the four presence flags, so each value must be assigned and flagged before it
        ''' reaches the output.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpProcRetPrincSpecified = False
            Me.nrProcRetPrincSpecified = False
            Me.codSuspPrincSpecified = False
            Me.valorPrincSpecified = False
        End Sub
        Public Property tpProcRetPrinc() As Byte
            Get
                Return Me._tpProcRetPrinc
            End Get
            Set(ByVal value As Byte)
                Me._tpProcRetPrinc = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcRetPrincSpecified() As Boolean
            Get
                Return Me._tpProcRetPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpProcRetPrincSpecified = value
            End Set
        End Property
        Public Property nrProcRetPrinc() As String
            Get
                Return Me._nrProcRetPrinc
            End Get
            Set(ByVal value As String)
                Me._nrProcRetPrinc = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcRetPrincSpecified() As Boolean
            Get
                Return Me._nrProcRetPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrProcRetPrincSpecified = value
            End Set
        End Property
        Public Property codSuspPrinc() As ULong
            Get
                Return Me._codSuspPrinc
            End Get
            Set(ByVal value As ULong)
                Me._codSuspPrinc = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspPrincSpecified() As Boolean
            Get
                Return Me._codSuspPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._codSuspPrincSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' A string amount written exactly as given; an empty string with valorPrincSpecified True
        ''' still yields an element, just with no text.
        ''' </summary>
        Public Property valorPrinc() As String
            Get
                Return Me._valorPrinc
            End Get
            Set(ByVal value As String)
                Me._valorPrinc = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property valorPrincSpecified() As Boolean
            Get
                Return Me._valorPrincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._valorPrincSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry of the parent's nfs list, holding document identifiers, an issue date, an amount,
    ''' a note and a nested infoTpServ list, each gated by its own Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
             System.SerializableAttribute(),
             System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs
        Private _serie As String
        Private _serieSpecified As Boolean
        Private _numDocto As String
        Private _numDoctoSpecified As Boolean
        ''' <summary>
        ''' An unset Date holds Date.MinValue, which stays out of the output only because
        ''' dtEmissaoNFSpecified starts False.
        ''' </summary>
        Private _dtEmissaoNF As Date
        Private _dtEmissaoNFSpecified As Boolean
        Private _vlrBruto As String
        Private _vlrBrutoSpecified As Boolean
        Private _obs As String
        Private _obsSpecified As Boolean
        Private _infoTpServ As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ)
        Private _infoTpServSpecified As Boolean

        ''' <summary>
        ''' Starts all six flags False, including the one for the nested infoTpServ list, so an nfs
        ''' entry carries only what the caller explicitly flags.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.serieSpecified = False
            Me.numDoctoSpecified = False
            Me.dtEmissaoNFSpecified = False
            Me.vlrBrutoSpecified = False
            Me.obsSpecified = False
            Me.infoTpServSpecified = False
        End Sub
        Public Property serie() As String
            Get
                Return Me._serie
            End Get
            Set(ByVal value As String)
                Me._serie = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property serieSpecified() As Boolean
            Get
                Return Me._serieSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._serieSpecified = value
            End Set
        End Property
        Public Property numDocto() As String
            Get
                Return Me._numDocto
            End Get
            Set(ByVal value As String)
                Me._numDocto = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property numDoctoSpecified() As Boolean
            Get
                Return Me._numDoctoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._numDoctoSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' DataType "date" makes the serializer write only the calendar date, for example 2 March
        ''' 2020 at 14:30 becomes 2020-03-02, and the time part is dropped; a value read back has
        ''' its time at midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property dtEmissaoNF() As Date
            Get
                Return Me._dtEmissaoNF
            End Get
            Set(ByVal value As Date)
                Me._dtEmissaoNF = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dtEmissaoNFSpecified() As Boolean
            Get
                Return Me._dtEmissaoNFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dtEmissaoNFSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text, so the serializer does no numeric conversion; the string must already be
        ''' in the form the receiving schema expects.
        ''' </summary>
        Public Property vlrBruto() As String
            Get
                Return Me._vlrBruto
            End Get
            Set(ByVal value As String)
                Me._vlrBruto = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrBrutoSpecified() As Boolean
            Get
                Return Me._vlrBrutoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrBrutoSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' An optional free-text note, written only while obsSpecified is True; a Nothing value
        ''' with the flag True writes no element.
        ''' </summary>
        Public Property obs() As String
            Get
                Return Me._obs
            End Get
            Set(ByVal value As String)
                Me._obs = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property obsSpecified() As Boolean
            Get
                Return Me._obsSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._obsSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Each infoTpServ entry becomes a repeated "infoTpServ" element inside this nfs element,
        ''' nesting the list one level below the parent's nfs entries.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoTpServ")> _
        Public Property infoTpServ() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ)
            Get
                Return Me._infoTpServ
            End Get
            Set(ByVal value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ))
                Me._infoTpServ = value
            End Set
        End Property
        ''' <summary>
        ''' Gates the nested infoTpServ list on output, like the other list flags; raise it together
        ''' with filling the list, or no infoTpServ elements are written under this nfs entry.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoTpServSpecified() As Boolean
            Get
                Return Me._infoTpServSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoTpServSpecified = value
            End Set
        End Property
    End Class

End Namespace
