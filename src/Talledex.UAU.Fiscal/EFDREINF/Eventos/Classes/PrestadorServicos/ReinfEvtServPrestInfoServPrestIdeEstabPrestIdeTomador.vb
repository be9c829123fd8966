' Four plain data classes that XmlSerializer turns into XML elements and back. The first class
' holds one set of totals and owns three repeatable child groups: nfs, infoProcRetPr and
' infoProcRetAd. Each nfs item in turn carries its own infoTpServ list. Every value is paired with
' an XxxSpecified Boolean that the serializer reads by naming convention to decide whether that
' element is written, and sets when reading. Constructors clear all flags, so a caller must assign
' a value and then set its flag. Nothing here validates, rounds or formats input; amounts pass
' through as text.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PrestadorServicos
''' <summary>
''' Root of this group of classes: nine scalar values plus three lists whose item types follow
''' below. Serializable lets formatters copy every private field, flags included, so a copied
''' instance keeps the same set of elements to emit.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador
    
    ''' <summary>
    ''' 0 is a legal UInteger value and also the default, so only _tpInscTomadorSpecified tells an
    ''' unset value apart from a real zero.
    ''' </summary>
    Private _tpInscTomador As UInteger
    
    ''' <summary>
    ''' Backing field for the flag the serializer checks before writing tpInscTomador; while it is
    ''' False the element is left out, whatever the number holds.
    ''' </summary>
    Private _tpInscTomadorSpecified As Boolean
    
    Private _nrInscTomador As String
    
    Private _nrInscTomadorSpecified As Boolean
    
    ''' <summary>
    ''' Same pattern as _tpInscTomador: the UInteger defaults to 0, and that 0 is written only once
    ''' _indObraSpecified is True.
    ''' </summary>
    Private _indObra As UInteger
    
    Private _indObraSpecified As Boolean
    
    ''' <summary>
    ''' Amounts are kept as String, so the serializer writes the text exactly as given. For example,
    ''' "1500.5" goes out as 1500.5 and is not padded to two decimals or converted by culture. The
    ''' caller must format it.
    ''' </summary>
    Private _vlrTotalBruto As String
    
    Private _vlrTotalBrutoSpecified As Boolean
    
    Private _vlrTotalBaseRet As String
    
    Private _vlrTotalBaseRetSpecified As Boolean
    
    Private _vlrTotalRetPrinc As String
    
    Private _vlrTotalRetPrincSpecified As Boolean
    
    Private _vlrTotalRetAdic As String
    
    Private _vlrTotalRetAdicSpecified As Boolean
    
    ''' <summary>
    ''' This field and the other vlrTotal* String fields behave the same way: free text, no numeric
    ''' checks, each gated by its own flag.
    ''' </summary>
    Private _vlrTotalNRetPrinc As String
    
    Private _vlrTotalNRetPrincSpecified As Boolean
    
    Private _vlrTotalNRetAdic As String
    
    Private _vlrTotalNRetAdicSpecified As Boolean
    
    ''' <summary>
    ''' Starts as Nothing because the constructor creates no list. A caller must assign a List
    ''' before adding items, or Add fails on a null reference.
    ''' </summary>
    Private _nfs As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs)
    
    Private _nfsSpecified As Boolean
    
    Private _infoProcRetPr As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr)
    
    Private _infoProcRetPrSpecified As Boolean
    
    Private _infoProcRetAd As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd)
    
    Private _infoProcRetAdSpecified As Boolean
    
    ''' <summary>
    ''' Sets every flag to False, so a new instance serializes with none of these child elements.
    ''' Each element appears only after its value is filled and its flag is set True.
    ''' </summary>
    Public Sub New()
        Me.tpInscTomadorSpecified = false
        Me.nrInscTomadorSpecified = false
        Me.indObraSpecified = false
        Me.vlrTotalBrutoSpecified = false
        Me.vlrTotalBaseRetSpecified = false
        Me.vlrTotalRetPrincSpecified = false
        Me.vlrTotalRetAdicSpecified = false
        Me.vlrTotalNRetPrincSpecified = false
        Me.vlrTotalNRetAdicSpecified = false
        Me.nfsSpecified = false
        Me.infoProcRetPrSpecified = false
        Me.infoProcRetAdSpecified = false
    End Sub
    
    ''' <summary>
    ''' Plain pass-through with no range check. Any UInteger from 0 to 4294967295 is stored and
    ''' later written as decimal digits.
    ''' </summary>
    Public Property tpInscTomador() As UInteger
        Get
            Return Me._tpInscTomador
        End Get
        Set
            Me._tpInscTomador = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still finds it through the
    ''' tpInscTomador + "Specified" name, and when reading it sets the flag True if the element was
    ''' present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscTomadorSpecified() As Boolean
        Get
            Return Me._tpInscTomadorSpecified
        End Get
        Set
            Me._tpInscTomadorSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Accepts any string, including empty, with no length or character check. The text is written
    ''' unchanged when nrInscTomaDorSpecified is True.
    ''' </summary>
    Public Property nrInscTomador() As String
        Get
            Return Me._nrInscTomador
        End Get
        Set
            Me._nrInscTomador = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscTomadorSpecified() As Boolean
        Get
            Return Me._nrInscTomadorSpecified
        End Get
        Set
            Me._nrInscTomadorSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored as given. Like tpInscTomador, it is emitted only when indObraSpecified is True, so
    ''' setting indObra alone changes nothing in the output.
    ''' </summary>
    Public Property indObra() As UInteger
        Get
            Return Me._indObra
        End Get
        Set
            Me._indObra = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indObraSpecified() As Boolean
        Get
            Return Me._indObraSpecified
        End Get
        Set
            Me._indObraSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting the text does not set vlrTotalBrutoSpecified. Both must be assigned for the element
    ''' to appear.
    ''' </summary>
    Public Property vlrTotalBruto() As String
        Get
            Return Me._vlrTotalBruto
        End Get
        Set
            Me._vlrTotalBruto = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrTotalBrutoSpecified() As Boolean
        Get
            Return Me._vlrTotalBrutoSpecified
        End Get
        Set
            Me._vlrTotalBrutoSpecified = value
        End Set
    End Property
    
    Public Property vlrTotalBaseRet() As String
        Get
            Return Me._vlrTotalBaseRet
        End Get
        Set
            Me._vlrTotalBaseRet = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrTotalBaseRetSpecified() As Boolean
        Get
            Return Me._vlrTotalBaseRetSpecified
        End Get
        Set
            Me._vlrTotalBaseRetSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' vlrTotalRetPrinc and vlrTotalRetAdic are separate strings. The code does not tie them to
    ''' each other or to vlrTotalBaseRet, so any relation between the totals must be kept by the
    ''' caller.
    ''' </summary>
    Public Property vlrTotalRetPrinc() As String
        Get
            Return Me._vlrTotalRetPrinc
        End Get
        Set
            Me._vlrTotalRetPrinc = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrTotalRetPrincSpecified() As Boolean
        Get
            Return Me._vlrTotalRetPrincSpecified
        End Get
        Set
            Me._vlrTotalRetPrincSpecified = value
        End Set
    End Property
    
    Public Property vlrTotalRetAdic() As String
        Get
            Return Me._vlrTotalRetAdic
        End Get
        Set
            Me._vlrTotalRetAdic = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrTotalRetAdicSpecified() As Boolean
        Get
            Return Me._vlrTotalRetAdicSpecified
        End Get
        Set
            Me._vlrTotalRetAdicSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Independent of vlrTotalRetPrinc: no sum or difference is computed here.
    ''' </summary>
    Public Property vlrTotalNRetPrinc() As String
        Get
            Return Me._vlrTotalNRetPrinc
        End Get
        Set
            Me._vlrTotalNRetPrinc = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrTotalNRetPrincSpecified() As Boolean
        Get
            Return Me._vlrTotalNRetPrincSpecified
        End Get
        Set
            Me._vlrTotalNRetPrincSpecified = value
        End Set
    End Property
    
    Public Property vlrTotalNRetAdic() As String
        Get
            Return Me._vlrTotalNRetAdic
        End Get
        Set
            Me._vlrTotalNRetAdic = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrTotalNRetAdicSpecified() As Boolean
        Get
            Return Me._vlrTotalNRetAdicSpecified
        End Get
        Set
            Me._vlrTotalNRetAdicSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlElement on a List writes each item as its own sibling nfs element with no wrapping
    ''' container. A list of three items gives three nfs elements, and an empty list gives none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("nfs")>  _
    Public Property nfs() As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs)
        Get
            Return Me._nfs
        End Get
        Set
            Me._nfs = value
        End Set
    End Property
    
    ''' <summary>
    ''' When False, the whole nfs list is skipped even if it holds items. When True, every item is
    ''' written in list order.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nfsSpecified() As Boolean
        Get
            Return Me._nfsSpecified
        End Get
        Set
            Me._nfsSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Items are written as repeated infoProcRetPr elements, in the same unwrapped way as nfs.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoProcRetPr")>  _
    Public Property infoProcRetPr() As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr)
        Get
            Return Me._infoProcRetPr
        End Get
        Set
            Me._infoProcRetPr = value
        End Set
    End Property
    
    ''' <summary>
    ''' Gates the infoProcRetPr list as a whole; the individual items carry their own flags.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoProcRetPrSpecified() As Boolean
        Get
            Return Me._infoProcRetPrSpecified
        End Get
        Set
            Me._infoProcRetPrSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Repeated infoProcRetAd elements, one per list item, in list order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoProcRetAd")>  _
    Public Property infoProcRetAd() As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd)
        Get
            Return Me._infoProcRetAd
        End Get
        Set
            Me._infoProcRetAd = value
        End Set
    End Property
    
    ''' <summary>
    ''' Set True together with a filled infoProcRetAd list for those elements to be written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoProcRetAdSpecified() As Boolean
        Get
            Return Me._infoProcRetAdSpecified
        End Get
        Set
            Me._infoProcRetAdSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One item of the parent's infoProcRetAd list. It has the same four-value shape as the
''' infoProcRetPr item class, with Adic instead of Princ names, and each value has its own Specified
''' flag.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetAd
    
    ''' <summary>
    ''' UInteger defaulting to 0, written only when tpProcRetAdicSpecified is True.
    ''' </summary>
    Private _tpProcRetAdic As UInteger
    
    Private _tpProcRetAdicSpecified As Boolean
    
    Private _nrProcRetAdic As String
    
    Private _nrProcRetAdicSpecified As Boolean
    
    ''' <summary>
    ''' ULong, 0 to 18446744073709551615. Being numeric, it keeps no leading zeros: text 0012 read
    ''' in comes back out as 12.
    ''' </summary>
    Private _codSuspAdic As ULong
    
    Private _codSuspAdicSpecified As Boolean
    
    ''' <summary>
    ''' Free-text amount, written verbatim like the parent's totals.
    ''' </summary>
    Private _valorAdic As String
    
    Private _valorAdicSpecified As Boolean
    
    ''' <summary>
    ''' Clears all four flags, so a new item contributes an empty infoProcRetAd element until values
    ''' and flags are set.
    ''' </summary>
    Public Sub New()
        Me.tpProcRetAdicSpecified = false
        Me.nrProcRetAdicSpecified = false
        Me.codSuspAdicSpecified = false
        Me.valorAdicSpecified = false
    End Sub
    
    Public Property tpProcRetAdic() As UInteger
        Get
            Return Me._tpProcRetAdic
        End Get
        Set
            Me._tpProcRetAdic = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpProcRetAdicSpecified() As Boolean
        Get
            Return Me._tpProcRetAdicSpecified
        End Get
        Set
            Me._tpProcRetAdicSpecified = value
        End Set
    End Property
    
    Public Property nrProcRetAdic() As String
        Get
            Return Me._nrProcRetAdic
        End Get
        Set
            Me._nrProcRetAdic = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrProcRetAdicSpecified() As Boolean
        Get
            Return Me._nrProcRetAdicSpecified
        End Get
        Set
            Me._nrProcRetAdicSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' No range or format check; any ULong is accepted.
    ''' </summary>
    Public Property codSuspAdic() As ULong
        Get
            Return Me._codSuspAdic
        End Get
        Set
            Me._codSuspAdic = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codSuspAdicSpecified() As Boolean
        Get
            Return Me._codSuspAdicSpecified
        End Get
        Set
            Me._codSuspAdicSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Not checked against the parent's vlrTotalRetAdic or any other total.
    ''' </summary>
    Public Property valorAdic() As String
        Get
            Return Me._valorAdic
        End Get
        Set
            Me._valorAdic = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property valorAdicSpecified() As Boolean
        Get
            Return Me._valorAdicSpecified
        End Get
        Set
            Me._valorAdicSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One item of the parent's infoProcRetPr list. It mirrors the infoProcRetAd item class member for
''' member.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorInfoProcRetPr
    
    Private _tpProcRetPrinc As UInteger
    
    Private _tpProcRetPrincSpecified As Boolean
    
    Private _nrProcRetPrinc As String
    
    Private _nrProcRetPrincSpecified As Boolean
    
    ''' <summary>
    ''' Numeric code, so leading zeros are lost on a read-write round trip, as with codSuspAdic.
    ''' </summary>
    Private _codSuspPrinc As ULong
    
    Private _codSuspPrincSpecified As Boolean
    
    ''' <summary>
    ''' Text amount passed through unchanged. Decimal separator and precision are the caller's
    ''' choice.
    ''' </summary>
    Private _valorPrinc As String
    
    Private _valorPrincSpecified As Boolean
    
    ''' <summary>
    ''' All four flags start False, the same as in the other item classes.
    ''' </summary>
    Public Sub New()
        Me.tpProcRetPrincSpecified = false
        Me.nrProcRetPrincSpecified = false
        Me.codSuspPrincSpecified = false
        Me.valorPrincSpecified = false
    End Sub
    
    Public Property tpProcRetPrinc() As UInteger
        Get
            Return Me._tpProcRetPrinc
        End Get
        Set
            Me._tpProcRetPrinc = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpProcRetPrincSpecified() As Boolean
        Get
            Return Me._tpProcRetPrincSpecified
        End Get
        Set
            Me._tpProcRetPrincSpecified = value
        End Set
    End Property
    
    Public Property nrProcRetPrinc() As String
        Get
            Return Me._nrProcRetPrinc
        End Get
        Set
            Me._nrProcRetPrinc = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrProcRetPrincSpecified() As Boolean
        Get
            Return Me._nrProcRetPrincSpecified
        End Get
        Set
            Me._nrProcRetPrincSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored as is and emitted only while codSuspPrincSpecified is True.
    ''' </summary>
    Public Property codSuspPrinc() As ULong
        Get
            Return Me._codSuspPrinc
        End Get
        Set
            Me._codSuspPrinc = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codSuspPrincSpecified() As Boolean
        Get
            Return Me._codSuspPrincSpecified
        End Get
        Set
            Me._codSuspPrincSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting valorPrinc does not set valorPrincSpecified; both are needed.
    ''' </summary>
    Public Property valorPrinc() As String
        Get
            Return Me._valorPrinc
        End Get
        Set
            Me._valorPrinc = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property valorPrincSpecified() As Boolean
        Get
            Return Me._valorPrincSpecified
        End Get
        Set
            Me._valorPrincSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One item of the parent's nfs list. It holds scalar values plus its own repeatable infoTpServ
''' group, so nfs elements nest one level deeper than the other lists.
''' </summary>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfs
    
    Private _serie As String
    
    Private _serieSpecified As Boolean
    
    Private _numDocto As String
    
    Private _numDoctoSpecified As Boolean
    
    ''' <summary>
    ''' A Date field defaults to the type's minimum value. _dtEmissaoNFSpecified keeps that default
    ''' out of the XML until a real date is assigned.
    ''' </summary>
    Private _dtEmissaoNF As Date
    
    Private _dtEmissaoNFSpecified As Boolean
    
    Private _vlrBruto As String
    
    Private _vlrBrutoSpecified As Boolean
    
    Private _obs As String
    
    Private _obsSpecified As Boolean
    
    ''' <summary>
    ''' Like the parent's lists, this starts as Nothing and must be assigned before items are added.
    ''' </summary>
    Private _infoTpServ As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ)
    
    Private _infoTpServSpecified As Boolean
    
    ''' <summary>
    ''' Clears all six flags. A new nfs item writes an empty element until values are filled and
    ''' their flags are set.
    ''' </summary>
    Public Sub New()
        Me.serieSpecified = false
        Me.numDoctoSpecified = false
        Me.dtEmissaoNFSpecified = false
        Me.vlrBrutoSpecified = false
        Me.obsSpecified = false
        Me.infoTpServSpecified = false
    End Sub
    
    Public Property serie() As String
        Get
            Return Me._serie
        End Get
        Set
            Me._serie = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property serieSpecified() As Boolean
        Get
            Return Me._serieSpecified
        End Get
        Set
            Me._serieSpecified = value
        End Set
    End Property
    
    Public Property numDocto() As String
        Get
            Return Me._numDocto
        End Get
        Set
            Me._numDocto = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property numDoctoSpecified() As Boolean
        Get
            Return Me._numDoctoSpecified
        End Get
        Set
            Me._numDoctoSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' DataType "date" makes the serializer write only the year-month-day part, dropping any time
    ''' of day. Reading the element back yields that day at midnight.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property dtEmissaoNF() As Date
        Get
            Return Me._dtEmissaoNF
        End Get
        Set
            Me._dtEmissaoNF = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dtEmissaoNFSpecified() As Boolean
        Get
            Return Me._dtEmissaoNFSpecified
        End Get
        Set
            Me._dtEmissaoNFSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Free text with no check against the parent's vlrTotalBruto; any sum across nfs items is left
    ''' to the caller.
    ''' </summary>
    Public Property vlrBruto() As String
        Get
            Return Me._vlrBruto
        End Get
        Set
            Me._vlrBruto = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrBrutoSpecified() As Boolean
        Get
            Return Me._vlrBrutoSpecified
        End Get
        Set
            Me._vlrBrutoSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Any text is accepted and written as given.
    ''' </summary>
    Public Property obs() As String
        Get
            Return Me._obs
        End Get
        Set
            Me._obs = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property obsSpecified() As Boolean
        Get
            Return Me._obsSpecified
        End Get
        Set
            Me._obsSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each list item becomes a separate infoTpServ element inside this nfs element, with no
    ''' container element around them.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoTpServ")>  _
    Public Property infoTpServ() As List(Of ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomadorNfsInfoTpServ)
        Get
            Return Me._infoTpServ
        End Get
        Set
            Me._infoTpServ = value
        End Set
    End Property
    
    ''' <summary>
    ''' When False, the infoTpServ list is skipped entirely, even if it holds items.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoTpServSpecified() As Boolean
        Get
            Return Me._infoTpServSpecified
        End Get
        Set
            Me._infoTpServSpecified = value
        End Set
    End Property
End Class
End Namespace
