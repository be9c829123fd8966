' Holds the data of an event reporting resources passed on to a sports association, as plain
' property holders that XmlSerializer reads and writes. The establishment-level class carries four
' text values and owns two repeatable lists, whose items are the InfoRecurso and InfoProc classes.
' ReinfEvtAssocDespRepIdeEvento is a separate identification block with no link to them in this
' code. Nothing here validates, computes or totals anything; every value, money amounts included,
' goes out exactly as the caller set it. Each field has a paired ...Specified flag that decides
' whether it is written, and all flags start False, so a caller must turn each flag on after
' filling its value.
#Region "ASSOCIAÇÃO DESPORTIVA / RECURSOS REPASSADOS"

Namespace EFDREINF.Eventos.Classes.v1_05_01.RecursoRepassadoAssociacao

    ''' <summary>
    ''' Establishment-level block holding the association's cnpjAssocDesp, three totals and two
    ''' repeatable child lists. It has no XmlType or XmlRoot attribute, so the name of its element
    ''' comes from the property that holds it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep

        ''' <summary>
        ''' Kept as a String, so any leading zeros or punctuation are written exactly as given. It
        ''' is written only when cnpjAssocDespSpecified is True.
        ''' </summary>
        Private _cnpjAssocDesp As String

        Private _cnpjAssocDespSpecified As Boolean

        ''' <summary>
        ''' The three totals are strings, not numbers. The serializer writes them verbatim, so the
        ''' caller chooses the decimal separator and the number of places. Nothing here rounds them
        ''' or checks them against the sums of the infoRecurso or infoProc lines.
        ''' </summary>
        Private _vlrTotalRep As String

        Private _vlrTotalRepSpecified As Boolean

        Private _vlrTotalRet As String

        Private _vlrTotalRetSpecified As Boolean

        Private _vlrTotalNRet As String

        Private _vlrTotalNRetSpecified As Boolean

        ''' <summary>
        ''' The property carries XmlElement rather than XmlArray, so each list item becomes its own
        ''' infoRecurso element placed directly under this block, with no wrapper element. A list
        ''' left as Nothing writes no elements.
        ''' </summary>
        Private _infoRecurso As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso)

        Private _infoRecursoSpecified As Boolean

        Private _infoProc As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoProc)

        Private _infoProcSpecified As Boolean

        ''' <summary>
        ''' Turns the Specified flags off, so a fresh object writes none of its optional elements.
        ''' infoProcSpecified is not set here, but a Boolean field already starts False, so the
        ''' outcome is the same.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.cnpjAssocDespSpecified = False
            Me.vlrTotalRepSpecified = False
            Me.vlrTotalRetSpecified = False
            Me.vlrTotalNRetSpecified = False
            Me.infoRecursoSpecified = False
        End Sub

        Public Property cnpjAssocDesp() As String
            Get
                Return Me._cnpjAssocDesp
            End Get
            Set(ByVal value As String)
                Me._cnpjAssocDesp = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer pairs this flag with cnpjAssocDesp by name. On writing, it emits
        ''' cnpjAssocDesp only when the flag is True; on reading, it sets the flag True when that
        ''' element is present. XmlIgnore keeps the flag itself out of the XML, and every other
        ''' ...Specified property here follows the same rule.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cnpjAssocDespSpecified() As Boolean
            Get
                Return Me._cnpjAssocDespSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cnpjAssocDespSpecified = value
            End Set
        End Property

        Public Property vlrTotalRep() As String
            Get
                Return Me._vlrTotalRep
            End Get
            Set(ByVal value As String)
                Me._vlrTotalRep = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalRepSpecified() As Boolean
            Get
                Return Me._vlrTotalRepSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalRepSpecified = value
            End Set
        End Property

        Public Property vlrTotalRet() As String
            Get
                Return Me._vlrTotalRet
            End Get
            Set(ByVal value As String)
                Me._vlrTotalRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalRetSpecified() As Boolean
            Get
                Return Me._vlrTotalRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalRetSpecified = value
            End Set
        End Property

        Public Property vlrTotalNRet() As String
            Get
                Return Me._vlrTotalNRet
            End Get
            Set(ByVal value As String)
                Me._vlrTotalNRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrTotalNRetSpecified() As Boolean
            Get
                Return Me._vlrTotalNRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrTotalNRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning a list does not turn on infoRecursoSpecified. Both steps are needed before the
        ''' lines are written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoRecurso")> _
        Public Property infoRecurso() As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso)
            Get
                Return Me._infoRecurso
            End Get
            Set(ByVal value As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso))
                Me._infoRecurso = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoRecursoSpecified() As Boolean
            Get
                Return Me._infoRecursoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoRecursoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same layout as infoRecurso: one infoProc element per item, with no wrapper. The items
        ''' appear only when infoProcSpecified is also True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProc")> _
        Public Property infoProc() As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoProc)
            Get
                Return Me._infoProc
            End Get
            Set(ByVal value As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoProc))
                Me._infoProc = value
            End Set
        End Property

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

    ''' <summary>
    ''' One legal-process line in the establishment block. tpProc is numeric, while nrProc, codSusp
    ''' and the amount vlrNRet are strings written as given.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoProc

        ''' <summary>
        ''' As a UInteger, tpProc defaults to 0, and that 0 is written if tpProcSpecified is True
        ''' and no value was assigned.
        ''' </summary>
        Private _tpProc As UInteger

        Private _tpProcRetSpecified As Boolean

        Private _nrProc As String

        Private _nrProcSpecified As Boolean

        Private _codSusp As String

        Private _codSuspSpecified As Boolean

        Private _vlrNRet As String

        Private _vlrNRetSpecified As Boolean

        ''' <summary>
        ''' Clears the four flags. Clearing tpProcRetSpecified also clears tpProcSpecified, because
        ''' both share one field.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpProcRetSpecified = False
            Me.nrProcSpecified = False
            Me.codSuspSpecified = False
            Me.vlrNRetSpecified = False
        End Sub

        Public Property tpProc() As UInteger
            Get
                Return Me._tpProc
            End Get
            Set(ByVal value As UInteger)
                Me._tpProc = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the same field as tpProcSpecified. Setting either one therefore
        ''' switches tpProc on or off in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcRetSpecified() As Boolean
            Get
                Return Me._tpProcRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpProcRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This is the flag the serializer pairs with tpProc, since its name matches.
        ''' tpProcRetSpecified matches no member, so the serializer takes no cue from it; it is
        ''' reached only through the field the two properties share.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcSpecified() As Boolean
            Get
                Return Me._tpProcRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpProcRetSpecified = value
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

        Public Property codSusp() As String
            Get
                Return Me._codSusp
            End Get
            Set(ByVal value As String)
                Me._codSusp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspSpecified() As Boolean
            Get
                Return Me._codSuspSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._codSuspSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Amount kept as text and written verbatim. No code here relates it to vlrTotalNRet on the
        ''' parent block.
        ''' </summary>
        Public Property vlrNRet() As String
            Get
                Return Me._vlrNRet
            End Get
            Set(ByVal value As String)
                Me._vlrNRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrNRetSpecified() As Boolean
            Get
                Return Me._vlrNRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrNRetSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One resource line inside the establishment block. All four values are strings, so codes and
    ''' amounts go out exactly as the caller formats them, and nothing compares vlrRetApur with
    ''' vlrBruto.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso

        Private _tpRepasse As String

        Private _tpRepasseSpecified As Boolean

        Private _descRecurso As String

        Private _descRecursoSpecified As Boolean

        Private _vlrBruto As String

        Private _vlrBrutoSpecified As Boolean

        Private _vlrRetApur As String

        Private _vlrRetApurSpecified As Boolean

        ''' <summary>
        ''' All four flags start off. An InfoRecurso added to the list with values filled in but no
        ''' flags set serializes as an empty infoRecurso element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpRepasseSpecified = False
            Me.descRecursoSpecified = False
            Me.vlrBrutoSpecified = False
            Me.vlrRetApurSpecified = False
        End Sub

        Public Property tpRepasse() As String
            Get
                Return Me._tpRepasse
            End Get
            Set(ByVal value As String)
                Me._tpRepasse = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpRepasseSpecified() As Boolean
            Get
                Return Me._tpRepasseSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpRepasseSpecified = value
            End Set
        End Property

        Public Property descRecurso() As String
            Get
                Return Me._descRecurso
            End Get
            Set(ByVal value As String)
                Me._descRecurso = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property descRecursoSpecified() As Boolean
            Get
                Return Me._descRecursoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._descRecursoSpecified = value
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

        Public Property vlrRetApur() As String
            Get
                Return Me._vlrRetApur
            End Get
            Set(ByVal value As String)
                Me._vlrRetApur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRetApurSpecified() As Boolean
            Get
                Return Me._vlrRetApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRetApurSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Event identification block. indRetif, tpAmb and procEmi are Bytes, so they hold 0 to 255 and
    ''' default to 0; a default 0 is still written when its flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRepIdeEvento

        Private _indRetif As Byte

        Private _indRetifSpecified As Boolean

        Private _nrRecibo As String

        Private _nrReciboSpecified As Boolean

        ''' <summary>
        ''' Held as a full Date, and the property gives no DataType. The serializer therefore writes
        ''' it in xs:dateTime form with the time part, not as a bare year and month.
        ''' </summary>
        Private _perApur As Date

        Private _perApurSpecified As Boolean

        Private _tpAmb As Byte

        Private _tpAmbSpecified As Boolean

        Private _procEmi As Byte

        Private _procEmiSpecified As Boolean

        Private _verProc As String

        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' All six flags start off, so filling a value is not enough. For example, setting tpAmb to
        ''' 1 writes nothing for tpAmb until tpAmbSpecified is also True.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.indRetifSpecified = False
            Me.nrReciboSpecified = False
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        Public Property indRetif() As Byte
            Get
                Return Me._indRetif
            End Get
            Set(ByVal value As Byte)
                Me._indRetif = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indRetifSpecified() As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indRetifSpecified = value
            End Set
        End Property

        Public Property nrRecibo() As String
            Get
                Return Me._nrRecibo
            End Get
            Set(ByVal value As String)
                Me._nrRecibo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrReciboSpecified() As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrReciboSpecified = value
            End Set
        End Property

        Public Property perApur() As Date
            Get
                Return Me._perApur
            End Get
            Set(ByVal value As Date)
                Me._perApur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        Public Property tpAmb() As Byte
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As Byte)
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

        Public Property procEmi() As Byte
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As Byte)
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class

End Namespace
#End Region
