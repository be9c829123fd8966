' Describes a nested element tree for XmlSerializer: ReinfEvtComProdInfoComProd holds one
' establishment block and a list of process entries, the establishment holds a list of sale-type
' entries, and each sale type holds a list of invoice entries. Every member sits in a private
' field behind a property and is paired with a Boolean ...Specified property that XmlSerializer
' reads to decide whether the member is written, and sets to True when it reads the member back
' in. Each constructor sets every flag to False, so an object built in code serializes nothing
' until the caller both assigns a value and sets its flag. Amounts are held as strings and written
' verbatim, so their number format is decided by whoever fills them.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.InfoProdutorRural
<Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtComProdInfoComProd
    ''' <summary>
    ''' Single establishment child; with no XmlElement attribute its element takes the property name
    ''' ideEstab, and it is written only while ideEstabSpecified is True.
    ''' </summary>
    Private _ideEstab As ReinfEvtComProdInfoComProdIdeEstab
    ''' <summary>
    ''' Starts False through the constructor, so assigning ideEstab alone is not enough: the block
    ''' is dropped from the output until this flag is also set.
    ''' </summary>
    Private _ideEstabSpecified As Boolean

    ''' <summary>
    ''' Not created by the constructor, so infoProc is Nothing until a list is assigned; callers
    ''' must create the list before adding entries.
    ''' </summary>
    Private _infoProc As System.Collections.Generic.List(Of ReinfEvtComProdInfoComProdInfoProc)
    Private _infoProcSpecified As Boolean

    ''' <summary>
    ''' Both flags start False here, so a fresh object writes neither the establishment nor any
    ''' process entry until the caller opts in.
    ''' </summary>
    Sub New()
        Me.ideEstabSpecified = False
        Me.infoProcSpecified = False
    End Sub

    Public Property ideEstab() As ReinfEvtComProdInfoComProdIdeEstab
        Get
            Return Me._ideEstab
        End Get
        Set(ByVal value As ReinfEvtComProdInfoComProdIdeEstab)
            Me._ideEstab = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML; XmlSerializer still links it to ideEstab by
    ''' name, so the name must stay exactly the member name followed by Specified.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ideEstabSpecified() As Boolean
        Get
            Return Me._ideEstabSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._ideEstabSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Each list item becomes its own infoProc element directly under this element, with no
    ''' wrapping list element around them.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoProc")> _
    Public Property infoProc() As System.Collections.Generic.List(Of ReinfEvtComProdInfoComProdInfoProc)
        Get
            Return Me._infoProc
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtComProdInfoComProdInfoProc))
            Me._infoProc = value
        End Set
    End Property

    ''' <summary>
    ''' When False the whole infoProc list is left out even if it has items; when True with a
    ''' Nothing or empty list no infoProc element appears either.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infoProcSpecified() As Boolean
        Get
            Return Me._infoProcSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._infoProcSpecified = value
        End Set
    End Property
End Class

<Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtComProdInfoComProdIdeEstab
    ''' <summary>
    ''' Unsigned, so it reads 0 until assigned; if the flag is set True without a value, the element
    ''' is written as 0 rather than omitted.
    ''' </summary>
    Private _tpInscEstab As UInteger
    Private _tpInscEstabSpecified As Boolean

    ''' <summary>
    ''' Kept as text, so any leading zeros or punctuation the caller puts in are written unchanged.
    ''' </summary>
    Private _nrInscEstab As String
    Private _nrInscEstabSpecified As Boolean

    ''' <summary>
    ''' Amount held as text and written exactly as given; no parsing or rounding happens in this
    ''' class, so the caller must supply the decimal separator and number of places the receiving
    ''' side expects.
    ''' </summary>
    Private _vlrRecBrutaTotal As String
    Private _vlrRecBrutaTotalSpecified As Boolean

    Private _vlrCPApur As String
    Private _vlrCPApurSpecified As Boolean

    Private _vlrRatApur As String
    Private _vlrRatApurSpecified As Boolean

    Private _vlrSenarApur As String
    Private _vlrSenarApurSpecified As Boolean

    ''' <summary>
    ''' Repeated tipoCom elements, one per list item and without a wrapper; nothing here compares
    ''' their vlrRecBruta values with vlrRecBrutaTotal, so keeping the total consistent is up to the
    ''' caller.
    ''' </summary>
    Private _tipoCom As System.Collections.Generic.List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom)
    Private _tipoComSpecified As Boolean

    ''' <summary>
    ''' All seven flags start False, so every member of the establishment is omitted until its own
    ''' flag is turned on, even members whose values were assigned.
    ''' </summary>
    Sub New()
        Me.tpInscEstabSpecified = False
        Me.nrInscEstabSpecified = False
        Me.vlrRecBrutaTotalSpecified = False
        Me.vlrCPApurSpecified = False
        Me.vlrRatApurSpecified = False
        Me.vlrSenarApurSpecified = False
        Me.tipoComSpecified = False
    End Sub

    Public Property tpInscEstab() As UInteger
        Get
            Return Me._tpInscEstab
        End Get
        Set(ByVal value As UInteger)
            Me._tpInscEstab = value
        End Set
    End Property

    ''' <summary>
    ''' Matched by name to tpInscEstab; because a UInteger has no empty state, this flag is the only
    ''' way to leave the element out.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpInscEstabSpecified() As Boolean
        Get
            Return Me._tpInscEstabSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpInscEstabSpecified = value
        End Set
    End Property

    Public Property nrInscEstab() As String
        Get
            Return Me._nrInscEstab
        End Get
        Set(ByVal value As String)
            Me._nrInscEstab = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrInscEstabSpecified() As Boolean
        Get
            Return Me._nrInscEstabSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nrInscEstabSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other amounts, a Nothing value with the flag True produces no element, since
    ''' XmlSerializer skips null strings here.
    ''' </summary>
    Public Property vlrRecBrutaTotal() As String
        Get
            Return Me._vlrRecBrutaTotal
        End Get
        Set(ByVal value As String)
            Me._vlrRecBrutaTotal = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRecBrutaTotalSpecified() As Boolean
        Get
            Return Me._vlrRecBrutaTotalSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrRecBrutaTotalSpecified = value
        End Set
    End Property

    Public Property vlrCPApur() As String
        Get
            Return Me._vlrCPApur
        End Get
        Set(ByVal value As String)
            Me._vlrCPApur = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrCPApurSpecified() As Boolean
        Get
            Return Me._vlrCPApurSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrCPApurSpecified = value
        End Set
    End Property

    Public Property vlrRatApur() As String
        Get
            Return Me._vlrRatApur
        End Get
        Set(ByVal value As String)
            Me._vlrRatApur = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRatApurSpecified() As Boolean
        Get
            Return Me._vlrRatApurSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrRatApurSpecified = value
        End Set
    End Property

    Public Property vlrSenarApur() As String
        Get
            Return Me._vlrSenarApur
        End Get
        Set(ByVal value As String)
            Me._vlrSenarApur = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrSenarApurSpecified() As Boolean
        Get
            Return Me._vlrSenarApurSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrSenarApurSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Each entry is written as a separate tipoCom element under the establishment element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("tipoCom")> _
    Public Property tipoCom() As System.Collections.Generic.List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom)
        Get
            Return Me._tipoCom
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom))
            Me._tipoCom = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tipoComSpecified() As Boolean
        Get
            Return Me._tipoComSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tipoComSpecified = value
        End Set
    End Property
End Class

<Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtComProdInfoComProdIdeEstabTipoCom
    ''' <summary>
    ''' Unsigned and 0 until assigned; with indComSpecified True an unassigned value is written as
    ''' 0.
    ''' </summary>
    Private _indCom As UInteger
    Private _indComSpecified As Boolean

    Private _vlrRecBruta As String
    Private _vlrRecBrutaSpecified As Boolean

    ''' <summary>
    ''' Plain text code written verbatim when its flag is True.
    ''' </summary>
    Private _codAnaCont As String
    Private _codAnaContSpecified As Boolean

    ''' <summary>
    ''' Not created by the constructor, so nfs stays Nothing until a list is assigned.
    ''' </summary>
    Private _nfs As System.Collections.Generic.List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs)
    Private _nfsSpecified As Boolean

    ''' <summary>
    ''' All four flags start False, so a sale-type entry added to tipoCom serializes as an empty
    ''' element until its flags are set.
    ''' </summary>
    Sub New()
        Me.indComSpecified = False
        Me.vlrRecBrutaSpecified = False
        Me.codAnaContSpecified = False
        Me.nfsSpecified = False
    End Sub

    Public Property indCom() As UInteger
        Get
            Return Me._indCom
        End Get
        Set(ByVal value As UInteger)
            Me._indCom = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property indComSpecified() As Boolean
        Get
            Return Me._indComSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._indComSpecified = value
        End Set
    End Property

    Public Property vlrRecBruta() As String
        Get
            Return Me._vlrRecBruta
        End Get
        Set(ByVal value As String)
            Me._vlrRecBruta = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRecBrutaSpecified() As Boolean
        Get
            Return Me._vlrRecBrutaSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrRecBrutaSpecified = value
        End Set
    End Property

    Public Property codAnaCont() As String
        Get
            Return Me._codAnaCont
        End Get
        Set(ByVal value As String)
            Me._codAnaCont = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property codAnaContSpecified() As Boolean
        Get
            Return Me._codAnaContSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._codAnaContSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Each invoice in the list becomes its own nfs element directly under the tipoCom element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("nfs")> _
    Public Property nfs() As System.Collections.Generic.List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs)
        Get
            Return Me._nfs
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs))
            Me._nfs = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nfsSpecified() As Boolean
        Get
            Return Me._nfsSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nfsSpecified = value
        End Set
    End Property
End Class

<Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtComProdInfoComProdIdeEstabTipoComNfs
    Private _serie As String
    Private _serieSpecified As Boolean

    Private _numDocto As String
    Private _numDoctoSpecified As Boolean

    ''' <summary>
    ''' A Date never assigned holds Date.MinValue, so the Specified flag is what keeps an unset date
    ''' out of the output.
    ''' </summary>
    Private _dtEmissaoNF As Date

    Private _dtEmissaoNFSpecified As Boolean

    Private _vlrBruto As String
    Private _vlrBrutoSpecified As Boolean

    ''' <summary>
    ''' All four flags start False, so every invoice field is omitted until the caller sets its
    ''' flag.
    ''' </summary>
    Sub New()
        Me.serieSpecified = False
        Me.numDoctoSpecified = False
        Me.dtEmissaoNFSpecified = False
        Me.vlrBrutoSpecified = False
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
    ''' The date DataType writes only the calendar day in xs:date form, so any time of day held in
    ''' the value is dropped on output and reads back as midnight.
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
End Class

<Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtComProdInfoComProdInfoProc
    ''' <summary>
    ''' Byte limits the value to 0 through 255; it is 0 until assigned and written as 0 if the flag
    ''' is True.
    ''' </summary>
    Private _tpProc As Byte
    Private _tpProcSpecified As Boolean

    Private _nrProc As String
    Private _nrProcSpecified As Boolean

    ''' <summary>
    ''' Unsigned 64-bit, so it reads 0 until assigned and cannot hold negative codes.
    ''' </summary>
    Private _codSusp As ULong
    Private _codSuspSpecified As Boolean

    ''' <summary>
    ''' Suspended amounts are held as text and written unchanged, like the assessed amounts in the
    ''' establishment class.
    ''' </summary>
    Private _vlrCPSusp As String
    Private _vlrCPSuspSpecified As Boolean

    Private _vlrRatSusp As String
    Private _vlrRatSuspSpecified As Boolean

    Private _vlrSenarSusp As String
    Private _vlrSenarSuspSpecified As Boolean

    ''' <summary>
    ''' All six flags start False, so a process entry writes none of its fields until each flag is
    ''' set.
    ''' </summary>
    Sub New()
        Me.tpProcSpecified = False
        Me.nrProcSpecified = False
        Me.codSuspSpecified = False
        Me.vlrCPSuspSpecified = False
        Me.vlrRatSuspSpecified = False
        Me.vlrSenarSuspSpecified = False
    End Sub

    Public Property tpProc() As Byte
        Get
            Return Me._tpProc
        End Get
        Set(ByVal value As Byte)
            Me._tpProc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpProcSpecified() As Boolean
        Get
            Return Me._tpProcSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpProcSpecified = value
        End Set
    End Property

    Public Property nrProc() As String
        Get
            Return Me._nrProc
        End Get
        Set(ByVal value As String)
            Me._nrProc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrProcSpecified() As Boolean
        Get
            Return Me._nrProcSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nrProcSpecified = value
        End Set
    End Property

    Public Property codSusp() As ULong
        Get
            Return Me._codSusp
        End Get
        Set(ByVal value As ULong)
            Me._codSusp = value
        End Set
    End Property

    ''' <summary>
    ''' Pairs by name with codSusp; leave it False to omit the code, since 0 would otherwise be
    ''' written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property codSuspSpecified() As Boolean
        Get
            Return Me._codSuspSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._codSuspSpecified = value
        End Set
    End Property

    Public Property vlrCPSusp() As String
        Get
            Return Me._vlrCPSusp
        End Get
        Set(ByVal value As String)
            Me._vlrCPSusp = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrCPSuspSpecified() As Boolean
        Get
            Return Me._vlrCPSuspSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrCPSuspSpecified = value
        End Set
    End Property

    Public Property vlrRatSusp() As String
        Get
            Return Me._vlrRatSusp
        End Get
        Set(ByVal value As String)
            Me._vlrRatSusp = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRatSuspSpecified() As Boolean
        Get
            Return Me._vlrRatSuspSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrRatSuspSpecified = value
        End Set
    End Property

    Public Property vlrSenarSusp() As String
        Get
            Return Me._vlrSenarSusp
        End Get
        Set(ByVal value As String)
            Me._vlrSenarSusp = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrSenarSuspSpecified() As Boolean
        Get
            Return Me._vlrSenarSuspSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrSenarSuspSpecified = value
        End Set
    End Property
End Class
End Namespace
