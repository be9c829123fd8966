' Holds plain data classes shaped for System.Xml.Serialization.XmlSerializer, each pairing a value
' property with a Boolean flag whose name ends in Specified. When an object is serialized, a value
' is written only if its flag is True; when XML is read back, the serializer sets the flag to True
' for each element it finds. ReinfEvtCPRBInfoCPRBIdeEstabTipoCod is the container: it owns lists
' of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste and
' ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc, which become repeated child elements.
' ReinfEvtCPRBInfoCPRBIdeEstabInfoProc has the same four members as the nested InfoProc class, but
' types codSusp as ULong rather than String. None of the classes validates or converts anything,
' so callers must set each value and its flag together.
#Region "XML para bloco InfoCPRB"

Namespace EFDREINF.Eventos.Classes.InfoCPRB

    ''' <summary>
    ''' Standalone process block. Its codSusp is numeric, so it differs from
    ''' ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc, which takes the code as text; callers filling
    ''' one from the other must convert the value.
    ''' </summary>
    <Serializable(),
           System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
           System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabInfoProc
        ''' <summary>
        ''' Stored as a String, so the serializer writes the text unchanged: decimal separator,
        ''' digit count and padding are whatever the caller supplies.
        ''' </summary>
        Private _vlrCPRBSusp As String

        Private _vlrCPRBSuspSpecified As Boolean

        Private _tpProc As Byte

        Private _tpProcSpecified As Boolean

        Private _nrProc As String

        Private _nrProcSpecified As Boolean

        ''' <summary>
        ''' As a ULong it is written with XmlConvert digits and no leading zeros, so a code typed as
        ''' "0012" by the user comes out as 12.
        ''' </summary>
        Private _codSusp As ULong

        Private _codSuspSpecified As Boolean

        ''' <summary>
        ''' Clearing every flag matches the Boolean default, so a fresh instance serializes with
        ''' none of its four elements until the caller opts each one in.
        ''' </summary>
        Public Sub New()
            Me.vlrCPRBSuspSpecified = False
            Me.tpProcSpecified = False
            Me.nrProcSpecified = False
            Me.codSuspSpecified = False
        End Sub

        ''' <summary>
        ''' Only emitted when vlrCPRBSuspSpecified is True; setting this property does not touch the
        ''' flag.
        ''' </summary>
        Public Property vlrCPRBSusp() As String
            Get
                Return Me._vlrCPRBSusp
            End Get
            Set(value As String)
                Me._vlrCPRBSusp = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still recognises it by
        ''' the name suffix and uses it to decide whether vlrCPRBSusp is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCPRBSuspSpecified() As Boolean
            Get
                Return Me._vlrCPRBSuspSpecified
            End Get
            Set(value As Boolean)
                Me._vlrCPRBSuspSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A Byte, so it holds 0 to 255. The value is written only under its flag: tpProc = 1 with
        ''' tpProcSpecified = True gives &lt;tpProc&gt;1&lt;/tpProc&gt;, and with the flag False
        ''' nothing is written even though the field holds 1.
        ''' </summary>
        Public Property tpProc() As Byte
            Get
                Return Me._tpProc
            End Get
            Set(value As Byte)
                Me._tpProc = value
            End Set
        End Property

        ''' <summary>
        ''' If this is set True without assigning tpProc, the default 0 is written as
        ''' &lt;tpProc&gt;0&lt;/tpProc&gt; rather than being omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcSpecified() As Boolean
            Get
                Return Me._tpProcSpecified
            End Get
            Set(value As Boolean)
                Me._tpProcSpecified = value
            End Set
        End Property

        Public Property nrProc() As String
            Get
                Return Me._nrProc
            End Get
            Set(value As String)
                Me._nrProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcSpecified() As Boolean
            Get
                Return Me._nrProcSpecified
            End Get
            Set(value As Boolean)
                Me._nrProcSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with codSuspSpecified like the other values; a codSusp of 0 is written only when
        ''' that flag is True.
        ''' </summary>
        Public Property codSusp() As ULong
            Get
                Return Me._codSusp
            End Get
            Set(value As ULong)
                Me._codSusp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspSpecified() As Boolean
            Get
                Return Me._codSuspSpecified
            End Get
            Set(value As Boolean)
                Me._codSuspSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Container for one activity-code block. Its six String values are written as text, and its
    ''' two lists expand into repeated tipoAjuste and infoProc child elements. Every member, lists
    ''' included, is gated by its own Specified flag.
    ''' </summary>
    <Serializable>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCod

        Private _codAtivEcon As String

        Private _codAtivEconSpecified As Boolean

        Private _vlrRecBrutaAtiv As String

        Private _vlrRecBrutaAtivSpecified As Boolean

        Private _vlrExcRecBruta As String

        Private _vlrExcRecBrutaSpecified As Boolean

        Private _vlrAdicRecBruta As String

        Private _vlrAdicRecBrutaSpecified As Boolean

        Private _vlrBcCPRB As String

        Private _vlrBcCPRBSpecified As Boolean

        Private _vlrCPRBapur As String

        Private _vlrCPRBapurSpecified As Boolean

        ''' <summary>
        ''' Starts as Nothing; nothing in this class creates the list, so a caller must assign one
        ''' before adding adjustments.
        ''' </summary>
        Private _tipoAjuste As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste)

        Private _tipoAjusteSpecified As Boolean

        Private _infoProc As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc)

        Private _infoProcSpecified As Boolean

        ''' <summary>
        ''' All eight flags start False, so a newly built block serializes as an empty element until
        ''' the caller sets values and their flags.
        ''' </summary>
        Public Sub New()
            Me.codAtivEconSpecified = False
            Me.vlrRecBrutaAtivSpecified = False
            Me.vlrExcRecBrutaSpecified = False
            Me.vlrAdicRecBrutaSpecified = False
            Me.vlrBcCPRBSpecified = False
            Me.vlrCPRBapurSpecified = False
            Me.tipoAjusteSpecified = False
            Me.infoProcSpecified = False
        End Sub

        Public Property codAtivEcon() As String
            Get
                Return Me._codAtivEcon
            End Get
            Set(value As String)
                Me._codAtivEcon = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codAtivEconSpecified() As Boolean
            Get
                Return Me._codAtivEconSpecified
            End Get
            Set(value As Boolean)
                Me._codAtivEconSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The monetary amounts here are Strings with no parsing or range check, so sums or
        ''' comparisons across them must be done by the caller before assignment.
        ''' </summary>
        Public Property vlrRecBrutaAtiv() As String
            Get
                Return Me._vlrRecBrutaAtiv
            End Get
            Set(value As String)
                Me._vlrRecBrutaAtiv = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRecBrutaAtivSpecified() As Boolean
            Get
                Return Me._vlrRecBrutaAtivSpecified
            End Get
            Set(value As Boolean)
                Me._vlrRecBrutaAtivSpecified = value
            End Set
        End Property

        Public Property vlrExcRecBruta() As String
            Get
                Return Me._vlrExcRecBruta
            End Get
            Set(value As String)
                Me._vlrExcRecBruta = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrExcRecBrutaSpecified() As Boolean
            Get
                Return Me._vlrExcRecBrutaSpecified
            End Get
            Set(value As Boolean)
                Me._vlrExcRecBrutaSpecified = value
            End Set
        End Property

        Public Property vlrAdicRecBruta() As String
            Get
                Return Me._vlrAdicRecBruta
            End Get
            Set(value As String)
                Me._vlrAdicRecBruta = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrAdicRecBrutaSpecified() As Boolean
            Get
                Return Me._vlrAdicRecBrutaSpecified
            End Get
            Set(value As Boolean)
                Me._vlrAdicRecBrutaSpecified = value
            End Set
        End Property

        Public Property vlrBcCPRB() As String
            Get
                Return Me._vlrBcCPRB
            End Get
            Set(value As String)
                Me._vlrBcCPRB = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBcCPRBSpecified() As Boolean
            Get
                Return Me._vlrBcCPRBSpecified
            End Get
            Set(value As Boolean)
                Me._vlrBcCPRBSpecified = value
            End Set
        End Property

        Public Property vlrCPRBapur() As String
            Get
                Return Me._vlrCPRBapur
            End Get
            Set(value As String)
                Me._vlrCPRBapur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCPRBapurSpecified() As Boolean
            Get
                Return Me._vlrCPRBapurSpecified
            End Get
            Set(value As Boolean)
                Me._vlrCPRBapurSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Because the list is marked XmlElement rather than XmlArray, each item becomes its own
        ''' sibling &lt;tipoAjuste&gt; element with no wrapping element around them. Two items in
        ''' the list give two consecutive &lt;tipoAjuste&gt; elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("tipoAjuste")>
        Public Property tipoAjuste() As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste)
            Get
                Return Me._tipoAjuste
            End Get
            Set(value As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste))
                Me._tipoAjuste = value
            End Set
        End Property

        ''' <summary>
        ''' Suppresses every tipoAjuste element while False, even if the list has items. On reading,
        ''' it becomes True once at least one tipoAjuste element is found.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tipoAjusteSpecified() As Boolean
            Get
                Return Me._tipoAjusteSpecified
            End Get
            Set(value As Boolean)
                Me._tipoAjusteSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same flat layout as tipoAjuste: each list item is written as a separate &lt;infoProc&gt;
        ''' element directly under this block.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProc")>
        Public Property infoProc() As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc)
            Get
                Return Me._infoProc
            End Get
            Set(value As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc))
                Me._infoProc = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for any infoProc item to be written; filling the list alone is not enough.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoProcSpecified() As Boolean
            Get
                Return Me._infoProcSpecified
            End Get
            Set(value As Boolean)
                Me._infoProcSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Item type for the infoProc list. Its values and flags work exactly as in the other classes,
    ''' each element written only when its flag is True.
    ''' </summary>
    <Serializable, System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc

        Private _tpProc As Byte

        Private _tpProcSpecified As Boolean

        Private _nrProc As String

        Private _nrProcSpecified As Boolean

        ''' <summary>
        ''' Kept as text here, unlike the ULong in ReinfEvtCPRBInfoCPRBIdeEstabInfoProc, so leading
        ''' zeros or non-digit characters pass through to the XML unchanged.
        ''' </summary>
        Private _codSusp As String

        Private _codSuspSpecified As Boolean

        Private _vlrCPRBSusp As String

        Private _vlrCPRBSuspSpecified As Boolean

        ''' <summary>
        ''' Flags start False, so an item added to infoProc writes an empty &lt;infoProc/&gt; until
        ''' its members are marked as specified.
        ''' </summary>
        Public Sub New()
            Me.tpProcSpecified = False
            Me.nrProcSpecified = False
            Me.codSuspSpecified = False
            Me.vlrCPRBSuspSpecified = False
        End Sub

        Public Property tpProc() As Byte
            Get
                Return Me._tpProc
            End Get
            Set(value As Byte)
                Me._tpProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcSpecified() As Boolean
            Get
                Return Me._tpProcSpecified
            End Get
            Set(value As Boolean)
                Me._tpProcSpecified = value
            End Set
        End Property

        Public Property nrProc() As String
            Get
                Return Me._nrProc
            End Get
            Set(value As String)
                Me._nrProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcSpecified() As Boolean
            Get
                Return Me._nrProcSpecified
            End Get
            Set(value As Boolean)
                Me._nrProcSpecified = value
            End Set
        End Property

        Public Property codSusp() As String
            Get
                Return Me._codSusp
            End Get
            Set(value As String)
                Me._codSusp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspSpecified() As Boolean
            Get
                Return Me._codSuspSpecified
            End Get
            Set(value As Boolean)
                Me._codSuspSpecified = value
            End Set
        End Property

        Public Property vlrCPRBSusp() As String
            Get
                Return Me._vlrCPRBSusp
            End Get
            Set(value As String)
                Me._vlrCPRBSusp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCPRBSuspSpecified() As Boolean
            Get
                Return Me._vlrCPRBSuspSpecified
            End Get
            Set(value As Boolean)
                Me._vlrCPRBSuspSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Item type for the tipoAjuste list. It holds two Byte codes, then an amount, a description
    ''' and a date, all kept as Strings except the codes.
    ''' </summary>
    <Serializable>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste

        Private _tpAjuste As Byte

        Private _tpAjusteSpecified As Boolean

        ''' <summary>
        ''' Byte range 0 to 255; a larger code would overflow on assignment rather than be stored.
        ''' </summary>
        Private _codAjuste As Byte

        Private _codAjusteSpecified As Boolean

        Private _vlrAjuste As String

        Private _vlrAjusteSpecified As Boolean

        Private _descAjuste As String

        Private _descAjusteSpecified As Boolean

        ''' <summary>
        ''' The date is a plain String, so the XML gets exactly the text assigned; no date format is
        ''' applied or checked.
        ''' </summary>
        Private _dtAjuste As String

        Private _dtAjusteSpecified As Boolean

        ''' <summary>
        ''' Every flag starts False, so a caller has to set each value and its flag together for
        ''' that element to appear.
        ''' </summary>
        Public Sub New()
            Me.tpAjusteSpecified = False
            Me.codAjusteSpecified = False
            Me.vlrAjusteSpecified = False
            Me.descAjusteSpecified = False
            Me.dtAjusteSpecified = False
        End Sub

        ''' <summary>
        ''' Written only under tpAjusteSpecified. As with every Byte member here, turning the flag
        ''' on while leaving the value unset writes 0.
        ''' </summary>
        Public Property tpAjuste() As Byte
            Get
                Return Me._tpAjuste
            End Get
            Set(value As Byte)
                Me._tpAjuste = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAjusteSpecified() As Boolean
            Get
                Return Me._tpAjusteSpecified
            End Get
            Set(value As Boolean)
                Me._tpAjusteSpecified = value
            End Set
        End Property

        Public Property codAjuste() As Byte
            Get
                Return Me._codAjuste
            End Get
            Set(value As Byte)
                Me._codAjuste = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codAjusteSpecified() As Boolean
            Get
                Return Me._codAjusteSpecified
            End Get
            Set(value As Boolean)
                Me._codAjusteSpecified = value
            End Set
        End Property

        Public Property vlrAjuste() As String
            Get
                Return Me._vlrAjuste
            End Get
            Set(value As String)
                Me._vlrAjuste = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrAjusteSpecified() As Boolean
            Get
                Return Me._vlrAjusteSpecified
            End Get
            Set(value As Boolean)
                Me._vlrAjusteSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Free text written as-is; the serializer escapes XML special characters, so an ampersand
        ''' becomes &amp;amp; in the output.
        ''' </summary>
        Public Property descAjuste() As String
            Get
                Return Me._descAjuste
            End Get
            Set(value As String)
                Me._descAjuste = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property descAjusteSpecified() As Boolean
            Get
                Return Me._descAjusteSpecified
            End Get
            Set(value As Boolean)
                Me._descAjusteSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' With dtAjusteSpecified True and dtAjuste still Nothing, the serializer has no value to
        ''' write for a null string and omits the element.
        ''' </summary>
        Public Property dtAjuste() As String
            Get
                Return Me._dtAjuste
            End Get
            Set(value As String)
                Me._dtAjuste = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dtAjusteSpecified() As Boolean
            Get
                Return Me._dtAjusteSpecified
            End Get
            Set(value As Boolean)
                Me._dtAjusteSpecified = value
            End Set
        End Property
    End Class

End Namespace

#End Region
