' Holds XML-serializable data classes for the service-provider part of a REINF services-taken
' event. A provider entry (IdePrestServ) carries totals plus three lists: invoices (Nfs), main
' process records (InfoProcRetPr) and additional process records (InfoProcRetAd). Each invoice
' carries its own list of InfoTpServ entries. XmlSerializer walks this tree and maps each public
' read/write property to a child element of the same name. Every value is paired with a Boolean
' flag named after it plus Specified: the element is written only when the flag is True, and on
' reading the flag is set True for each element found. The classes only store values, so callers
' must set both a value and its flag.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.TomadorServicos

    ''' <summary>
    ''' One additional process record with four optional values, each gated by its own flag. An
    ''' instance placed in a list with every flag False still produces its element, but that element
    ''' has no children.
    ''' </summary>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd

        ''' <summary>
        ''' A Byte ranges from 0 to 255 and can never be Nothing. A default of 0 looks the same as a
        ''' real 0, so the paired flag is the only way to leave this value out of the XML.
        ''' </summary>
        Private _tpProcRetAdic As Byte

        Private _tpProcRetAdicSpecified As Boolean

        Private _nrProcRetAdic As String

        Private _nrProcRetAdicSpecified As Boolean

        ''' <summary>
        ''' An unsigned 64-bit value, so negative numbers cannot be stored at all. As with the Byte
        ''' above, its zero default can only be told apart from an intended zero through the flag.
        ''' </summary>
        Private _codSuspAdic As ULong

        Private _codSuspAdicSpecified As Boolean

        ''' <summary>
        ''' Kept as text rather than a number, so the serializer writes it exactly as given. Any
        ''' decimal separator, padding or rounding has to be applied before assignment, because
        ''' nothing here formats or checks it.
        ''' </summary>
        Private _valorAdic As String

        Private _valorAdicSpecified As Boolean

        ''' <summary>
        ''' Clears every flag, so a new instance writes no child elements until the caller sets a
        ''' value together with its flag. Boolean fields already start as False, so these
        ''' assignments restate the default rather than change it.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpProcRetAdicSpecified = False
            Me.nrProcRetAdicSpecified = False
            Me.codSuspAdicSpecified = False
            Me.valorAdicSpecified = False
        End Sub

        ''' <summary>
        ''' Example: setting tpProcRetAdic = 3 alone adds nothing to the output. Once
        ''' tpProcRetAdicSpecified is also set to True, a tpProcRetAdic element holding 3 appears.
        ''' </summary>
        Public Property tpProcRetAdic() As Byte
            Get
                Return Me._tpProcRetAdic
            End Get
            Set(value As Byte)
                Me._tpProcRetAdic = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds the flag by
        ''' its name, the value property's name plus Specified, so renaming either property breaks
        ''' the pairing and the value is then always written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcRetAdicSpecified() As Boolean
            Get
                Return Me._tpProcRetAdicSpecified
            End Get
            Set(value As Boolean)
                Me._tpProcRetAdicSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The flag decides output on its own, regardless of content: an empty string with the flag
        ''' True still gives an element, only an empty one.
        ''' </summary>
        Public Property nrProcRetAdic() As String
            Get
                Return Me._nrProcRetAdic
            End Get
            Set(value As String)
                Me._nrProcRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcRetAdicSpecified() As Boolean
            Get
                Return Me._nrProcRetAdicSpecified
            End Get
            Set(value As Boolean)
                Me._nrProcRetAdicSpecified = value
            End Set
        End Property

        Public Property codSuspAdic() As ULong
            Get
                Return Me._codSuspAdic
            End Get
            Set(value As ULong)
                Me._codSuspAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspAdicSpecified() As Boolean
            Get
                Return Me._codSuspAdicSpecified
            End Get
            Set(value As Boolean)
                Me._codSuspAdicSpecified = value
            End Set
        End Property

        Public Property valorAdic() As String
            Get
                Return Me._valorAdic
            End Get
            Set(value As String)
                Me._valorAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property valorAdicSpecified() As Boolean
            Get
                Return Me._valorAdicSpecified
            End Get
            Set(value As Boolean)
                Me._valorAdicSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Mirrors the additional process record field for field, using Princ names instead of Adic.
    ''' The two are distinct types held in separate lists of IdePrestServ, so each serializes under
    ''' its own element name.
    ''' </summary>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr

        ''' <summary>
        ''' Like tpProcRetAdic, a Byte that cannot be absent by itself; only tpProcRetPrincSpecified
        ''' can keep it out of the output.
        ''' </summary>
        Private _tpProcRetPrinc As Byte

        Private _tpProcRetPrincSpecified As Boolean

        Private _nrProcRetPrinc As String

        Private _nrProcRetPrincSpecified As Boolean

        ''' <summary>
        ''' An unsigned 64-bit code whose zero default is written as 0 if its flag is set True
        ''' without a value being assigned.
        ''' </summary>
        Private _codSuspPrinc As ULong

        Private _codSuspPrincSpecified As Boolean

        Private _valorPrinc As String

        Private _valorPrincSpecified As Boolean

        ''' <summary>
        ''' Clears the four flags, so every value here starts out omitted from the XML.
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
            Set(value As Byte)
                Me._tpProcRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcRetPrincSpecified() As Boolean
            Get
                Return Me._tpProcRetPrincSpecified
            End Get
            Set(value As Boolean)
                Me._tpProcRetPrincSpecified = value
            End Set
        End Property

        Public Property nrProcRetPrinc() As String
            Get
                Return Me._nrProcRetPrinc
            End Get
            Set(value As String)
                Me._nrProcRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcRetPrincSpecified() As Boolean
            Get
                Return Me._nrProcRetPrincSpecified
            End Get
            Set(value As Boolean)
                Me._nrProcRetPrincSpecified = value
            End Set
        End Property

        Public Property codSuspPrinc() As ULong
            Get
                Return Me._codSuspPrinc
            End Get
            Set(value As ULong)
                Me._codSuspPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspPrincSpecified() As Boolean
            Get
                Return Me._codSuspPrincSpecified
            End Get
            Set(value As Boolean)
                Me._codSuspPrincSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Text, written verbatim, so any numeric formatting is the caller's job, as with
        ''' valorAdic.
        ''' </summary>
        Public Property valorPrinc() As String
            Get
                Return Me._valorPrinc
            End Get
            Set(value As String)
                Me._valorPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property valorPrincSpecified() As Boolean
            Get
                Return Me._valorPrincSpecified
            End Get
            Set(value As Boolean)
                Me._valorPrincSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds one provider's totals next to its nested lists. The totals are stored as given:
    ''' nothing here derives vlrTotalBruto or the retention totals from the nfs entries or the
    ''' process records. Each total is emitted only when its own flag is True.
    ''' </summary>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServ

        ''' <summary>
        ''' Stored and written exactly as assigned; no length or digit check is applied.
        ''' </summary>
        Private _cnpjPrestador As String

        Private _cnpjPrestadorSpecified As Boolean

        ''' <summary>
        ''' This total and the six that follow are all strings written verbatim. Their text format
        ''' is fixed by whoever assigns them, not by this class.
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
        ''' A Byte, so it needs indCPRBSpecified to be left out; otherwise 0 could be written by
        ''' mistake.
        ''' </summary>
        Private _indCPRB As Byte

        Private _indCPRBSpecified As Boolean

        ''' <summary>
        ''' The constructor does not create this list, so it is Nothing until assigned. Code that
        ''' adds invoices must assign a list first.
        ''' </summary>
        Private _nfs As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs)

        ''' <summary>
        ''' The same Specified convention applies to the list: with this flag False, no nfs elements
        ''' are written even if the list holds items.
        ''' </summary>
        Private _nfsSpecified As Boolean

        ''' <summary>
        ''' Also starts as Nothing. The same applies to _infoProcRetAd below.
        ''' </summary>
        Private _infoProcRetPr As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr)

        Private _infoProcRetPrSpecified As Boolean

        Private _infoProcRetAd As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd)

        Private _infoProcRetAdSpecified As Boolean

        ''' <summary>
        ''' Clears all eleven flags, covering both the scalar totals and the three lists. A new
        ''' instance therefore serializes as an empty provider element.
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
            Set(value As String)
                Me._cnpjPrestador = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjPrestadorSpecified() As Boolean
            Get
                Return Me._cnpjPrestadorSpecified
            End Get
            Set(value As Boolean)
                Me._cnpjPrestadorSpecified = value
            End Set
        End Property

        Public Property vlrTotalBruto() As String
            Get
                Return Me._vlrTotalBruto
            End Get
            Set(value As String)
                Me._vlrTotalBruto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalBrutoSpecified() As Boolean
            Get
                Return Me._vlrTotalBrutoSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalBrutoSpecified = value
            End Set
        End Property

        Public Property vlrTotalBaseRet() As String
            Get
                Return Me._vlrTotalBaseRet
            End Get
            Set(value As String)
                Me._vlrTotalBaseRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalBaseRetSpecified() As Boolean
            Get
                Return Me._vlrTotalBaseRetSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalBaseRetSpecified = value
            End Set
        End Property

        Public Property vlrTotalRetPrinc() As String
            Get
                Return Me._vlrTotalRetPrinc
            End Get
            Set(value As String)
                Me._vlrTotalRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalRetPrincSpecified() As Boolean
            Get
                Return Me._vlrTotalRetPrincSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalRetPrincSpecified = value
            End Set
        End Property

        Public Property vlrTotalRetAdic() As String
            Get
                Return Me._vlrTotalRetAdic
            End Get
            Set(value As String)
                Me._vlrTotalRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalRetAdicSpecified() As Boolean
            Get
                Return Me._vlrTotalRetAdicSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalRetAdicSpecified = value
            End Set
        End Property

        Public Property vlrTotalNRetPrinc() As String
            Get
                Return Me._vlrTotalNRetPrinc
            End Get
            Set(value As String)
                Me._vlrTotalNRetPrinc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalNRetPrincSpecified() As Boolean
            Get
                Return Me._vlrTotalNRetPrincSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalNRetPrincSpecified = value
            End Set
        End Property

        Public Property vlrTotalNRetAdic() As String
            Get
                Return Me._vlrTotalNRetAdic
            End Get
            Set(value As String)
                Me._vlrTotalNRetAdic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalNRetAdicSpecified() As Boolean
            Get
                Return Me._vlrTotalNRetAdicSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalNRetAdicSpecified = value
            End Set
        End Property

        Public Property indCPRB() As Byte
            Get
                Return Me._indCPRB
            End Get
            Set(value As Byte)
                Me._indCPRB = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indCPRBSpecified() As Boolean
            Get
                Return Me._indCPRBSpecified
            End Get
            Set(value As Boolean)
                Me._indCPRBSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a list writes each item as its own repeated nfs element directly under
        ''' this one, with no wrapping container element. An empty list writes no nfs elements at
        ''' all, even when nfsSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("nfs")>
        Public Property nfs() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs)
            Get
                Return Me._nfs
            End Get
            Set(value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs))
                Me._nfs = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nfsSpecified() As Boolean
            Get
                Return Me._nfsSpecified
            End Get
            Set(value As Boolean)
                Me._nfsSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each process record is written as a repeated infoProcRetPr element, following the same
        ''' unwrapped list layout as nfs.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRetPr")>
        Public Property infoProcRetPr() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr)
            Get
                Return Me._infoProcRetPr
            End Get
            Set(value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr))
                Me._infoProcRetPr = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoProcRetPrSpecified() As Boolean
            Get
                Return Me._infoProcRetPrSpecified
            End Get
            Set(value As Boolean)
                Me._infoProcRetPrSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each record is written as a repeated infoProcRetAd element, placed after the
        ''' infoProcRetPr items, following the order of the properties in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcRetAd")>
        Public Property infoProcRetAd() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd)
            Get
                Return Me._infoProcRetAd
            End Get
            Set(value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd))
                Me._infoProcRetAd = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoProcRetAdSpecified() As Boolean
            Get
                Return Me._infoProcRetAdSpecified
            End Get
            Set(value As Boolean)
                Me._infoProcRetAdSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One invoice inside a provider entry, with optional identification fields, date, amount,
    ''' remark and a nested list of InfoTpServ entries. Like the other classes, every member is
    ''' gated by a flag.
    ''' </summary>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs

        Private _serie As String

        Private _serieSpecified As Boolean

        Private _numDocto As String

        Private _numDoctoSpecified As Boolean

        ''' <summary>
        ''' Date is a value type whose default is the year-1 minimum value. If dtEmissaoNFSpecified
        ''' were set True without assigning a real date, that minimum would be written.
        ''' </summary>
        Private _dtEmissaoNF As Date

        Private _dtEmissaoNFSpecified As Boolean

        ''' <summary>
        ''' The invoice amount, kept as text and written verbatim, like the totals in IdePrestServ.
        ''' </summary>
        Private _vlrBruto As String

        Private _vlrBrutoSpecified As Boolean

        Private _obs As String

        Private _obsSpecified As Boolean

        ''' <summary>
        ''' Nothing until assigned, since the constructor only clears flags and does not create
        ''' lists.
        ''' </summary>
        Private _infoTpServ As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ)

        Private _infoTpServSpecified As Boolean

        ''' <summary>
        ''' Clears all six flags, so nothing is written for an invoice until its fields are set and
        ''' flagged.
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
            Set(value As String)
                Me._serie = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property serieSpecified() As Boolean
            Get
                Return Me._serieSpecified
            End Get
            Set(value As Boolean)
                Me._serieSpecified = value
            End Set
        End Property

        Public Property numDocto() As String
            Get
                Return Me._numDocto
            End Get
            Set(value As String)
                Me._numDocto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property numDoctoSpecified() As Boolean
            Get
                Return Me._numDoctoSpecified
            End Get
            Set(value As Boolean)
                Me._numDoctoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType date makes the serializer write only the calendar-day part in year-month-day
        ''' form, dropping the time of day. On reading, the value comes back with a midnight time.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dtEmissaoNF() As Date
            Get
                Return Me._dtEmissaoNF
            End Get
            Set(value As Date)
                Me._dtEmissaoNF = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dtEmissaoNFSpecified() As Boolean
            Get
                Return Me._dtEmissaoNFSpecified
            End Get
            Set(value As Boolean)
                Me._dtEmissaoNFSpecified = value
            End Set
        End Property

        Public Property vlrBruto() As String
            Get
                Return Me._vlrBruto
            End Get
            Set(value As String)
                Me._vlrBruto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBrutoSpecified() As Boolean
            Get
                Return Me._vlrBrutoSpecified
            End Get
            Set(value As Boolean)
                Me._vlrBrutoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A free-text remark written as given. As with the other strings, its flag rather than its
        ''' content decides whether the element appears.
        ''' </summary>
        Public Property obs() As String
            Get
                Return Me._obs
            End Get
            Set(value As String)
                Me._obs = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property obsSpecified() As Boolean
            Get
                Return Me._obsSpecified
            End Get
            Set(value As Boolean)
                Me._obsSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry is written as a repeated infoTpServ element under this invoice, without a
        ''' wrapper element, and only when infoTpServSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoTpServ")>
        Public Property infoTpServ() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ)
            Get
                Return Me._infoTpServ
            End Get
            Set(value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ))
                Me._infoTpServ = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoTpServSpecified() As Boolean
            Get
                Return Me._infoTpServSpecified
            End Get
            Set(value As Boolean)
                Me._infoTpServSpecified = value
            End Set
        End Property

    End Class
End Namespace
