' Holds the values that XmlSerializer turns into nested XML elements for one establishment: totals
' at the top, then repeated tipoCod children, each of which owns its own repeated tipoAjuste and
' infoProc children. Every member has a Boolean companion named after it plus Specified.
' XmlSerializer reads that flag to decide whether to write the member, and sets it to True when it
' reads the member back in. Each constructor resets every flag to False, so a caller must assign a
' value and then set its flag for it to appear. Amounts, dates and most codes are plain strings
' that the serializer writes exactly as given, so they must be formatted before they are assigned.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoCPRB
    ''' <summary>
    ''' Top node of this nesting: it names the establishment by a registration type and number,
    ''' holds three total amounts, and owns the tipoCod list that carries the per-activity detail.
    ''' </summary>
    <Serializable()>
    <DesignerCategory("code")>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
    Public Class ReinfEvtCPRBInfoCPRBIdeEstab
        #Region "XMLs e variaveis do XML"
        ''' <summary>
        ''' Serialized as xs:unsignedInt. Zero is a valid UInt32, so only tpInscEstabSpecified tells
        ''' an unset field apart from an explicit 0.
        ''' </summary>
        Private _tpInscEstab As UInt32
        Private _tpInscEstabSpecified As Boolean

        Private _nrInscEstab As String
        Private _nrInscEstabSpecified As Boolean

        ''' <summary>
        ''' Amount kept as text: the serializer writes the string unchanged, so separator and
        ''' precision are exactly what the caller put in. A Nothing string is left out of the output
        ''' even when its flag is True.
        ''' </summary>
        Private _vlrRecBrutaTotal As String
        Private _vlrRecBrutaTotalSpecified As Boolean

        Private _vlrCPApurTotal As String
        Private _vlrCPApurTotalSpecified As Boolean

        Private _vlrCPRBSuspTotal As String
        Private _vlrCPRBSuspTotalSpecified As Boolean
        ''' <summary>
        ''' Starts as Nothing and the constructor does not create it, so a caller must assign a list
        ''' before adding tipoCod items.
        ''' </summary>
        Private _tipoCod As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCod)
        Private _tipoCodSpecified As Boolean

        ''' <summary>
        ''' Boolean fields already default to False. Setting every flag here means a new instance
        ''' serializes with no child elements until flags are turned on.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            tpInscEstabSpecified = False
            nrInscEstabSpecified = False
            vlrRecBrutaTotalSpecified = False
            vlrCPApurTotalSpecified = False
            vlrCPRBSuspTotalSpecified = False
            tipoCodSpecified = False
        End Sub

        Public Property tpInscEstab As UInt32
            Get
                Return _tpInscEstab
            End Get
            Set
                _tpInscEstab = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by name
        ''' and uses it to decide whether tpInscEstab is written.
        ''' </summary>
        <XmlIgnore()>
        Public Property tpInscEstabSpecified As Boolean
            Get
                Return _tpInscEstabSpecified
            End Get
            Set
                _tpInscEstabSpecified = value
            End Set
        End Property

        Public Property nrInscEstab As String
            Get
                Return _nrInscEstab
            End Get
            Set
                _nrInscEstab = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property nrInscEstabSpecified As Boolean
            Get
                Return _nrInscEstabSpecified
            End Get
            Set
                _nrInscEstabSpecified = value
            End Set
        End Property

        Public Property vlrRecBrutaTotal As String
            Get
                Return _vlrRecBrutaTotal
            End Get
            Set
                _vlrRecBrutaTotal = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrRecBrutaTotalSpecified As Boolean
            Get
                Return _vlrRecBrutaTotalSpecified
            End Get
            Set
                _vlrRecBrutaTotalSpecified = value
            End Set
        End Property

        Public Property vlrCPApurTotal As String
            Get
                Return _vlrCPApurTotal
            End Get
            Set
                _vlrCPApurTotal = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrCPApurTotalSpecified As Boolean
            Get
                Return _vlrCPApurTotalSpecified
            End Get
            Set
                _vlrCPApurTotalSpecified = value
            End Set
        End Property

        Public Property vlrCPRBSuspTotal As String
            Get
                Return _vlrCPRBSuspTotal
            End Get
            Set
                _vlrCPRBSuspTotal = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrCPRBSuspTotalSpecified As Boolean
            Get
                Return _vlrCPRBSuspTotalSpecified
            End Get
            Set
                _vlrCPRBSuspTotalSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each list item is written as its own sibling tipoCod element in list order, with no
        ''' wrapping element. An empty list with the flag True produces no tipoCod elements at all.
        ''' </summary>
        <XmlElement("tipoCod")>
        Public Property tipoCod As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCod)
            Get
                Return _tipoCod
            End Get
            Set
                _tipoCod = value
            End Set
        End Property

        ''' <summary>
        ''' This single flag gates the whole list. With it False, no tipoCod element is written
        ''' however many items the list holds.
        ''' </summary>
        <XmlIgnore()>
        Public Property tipoCodSpecified As Boolean
            Get
                Return _tipoCodSpecified
            End Get
            Set
                _tipoCodSpecified = value
            End Set
        End Property
        #End Region
    End Class

    ''' <summary>
    ''' Process details attached to the establishment: a suspended amount, process type and number,
    ''' and a suspension code. Here codSusp is numeric, while the class of the same shape used under
    ''' tipoCod keeps codSusp as text.
    ''' </summary>
    <Serializable()>
    <DesignerCategory("code")>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabInfoProc

        #Region "XMLs e variaveis do XML"
        Private _vlrCPRBSusp As String
        Private _vlrCPRBSuspSpecified As Boolean

        ''' <summary>
        ''' Serialized as xs:unsignedByte, so only 0 to 255 fit. Converting a larger Integer such as
        ''' 300 into this property raises OverflowException before anything is stored.
        ''' </summary>
        Private _tpProc As Byte
        Private _tpProcSpecified As Boolean

        Private _nrProc As String
        Private _nrProcSpecified As Boolean

        ''' <summary>
        ''' As a ULong the value is written as xs:unsignedLong in plain digits, so leading zeros are
        ''' not kept: a code of 0123 is written as 123.
        ''' </summary>
        Private _codSusp As ULong
        Private _codSuspSpecified As Boolean

        ''' <summary>
        ''' Starts with all four members switched off, the same as the other classes here.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            vlrCPRBSuspSpecified = False
            tpProcSpecified = False
            nrProcSpecified = False
            codSuspSpecified = False
        End Sub

        Public Property vlrCPRBSusp As String
            Get
                Return _vlrCPRBSusp
            End Get
            Set
                _vlrCPRBSusp = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrCPRBSuspSpecified As Boolean
            Get
                Return _vlrCPRBSuspSpecified
            End Get
            Set
                _vlrCPRBSuspSpecified = value
            End Set
        End Property

        Public Property tpProc As Byte
            Get
                Return _tpProc
            End Get
            Set
                _tpProc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property tpProcSpecified As Boolean
            Get
                Return _tpProcSpecified
            End Get
            Set
                _tpProcSpecified = value
            End Set
        End Property

        Public Property nrProc As String
            Get
                Return _nrProc
            End Get
            Set
                _nrProc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property nrProcSpecified As Boolean
            Get
                Return _nrProcSpecified
            End Get
            Set
                _nrProcSpecified = value
            End Set
        End Property

        Public Property codSusp As ULong
            Get
                Return _codSusp
            End Get
            Set
                _codSusp = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property codSuspSpecified As Boolean
            Get
                Return _codSuspSpecified
            End Get
            Set
                _codSuspSpecified = value
            End Set
        End Property
        #End Region

    End Class

    ''' <summary>
    ''' One activity code inside an establishment: the activity's gross revenue, exclusions,
    ''' additions, calculation base and computed amount, plus two nested lists of adjustments and
    ''' process details.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
    <SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCod

        #Region "XMLs e variaveis do XML"
        ''' <summary>
        ''' Text, so the code is written exactly as assigned, with any leading zeros or punctuation
        ''' kept.
        ''' </summary>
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
        ''' Items become repeated tipoAjuste elements. The list is not created by the constructor
        ''' and starts as Nothing.
        ''' </summary>
        Private _tipoAjuste As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste)
        Private _tipoAjusteSpecified As Boolean

        ''' <summary>
        ''' Items are of the tipoCod-level process class below, not the establishment-level
        ''' ReinfEvtCPRBInfoCPRBIdeEstabInfoProc above.
        ''' </summary>
        Private _infoProc As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc)
        Private _infoProcSpecified As Boolean

        ''' <summary>
        ''' Clears all eight flags, including the two list flags, so a new instance writes neither
        ''' list until its flag is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            codAtivEconSpecified = False
            vlrRecBrutaAtivSpecified = False
            vlrExcRecBrutaSpecified = False
            vlrAdicRecBrutaSpecified = False
            vlrBcCPRBSpecified = False
            vlrCPRBapurSpecified = False
            tipoAjusteSpecified = False
            infoProcSpecified = False
        End Sub

        Public Property codAtivEcon As String
            Get
                Return _codAtivEcon
            End Get
            Set
                _codAtivEcon = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property codAtivEconSpecified As Boolean
            Get
                Return _codAtivEconSpecified
            End Get
            Set
                _codAtivEconSpecified = value
            End Set
        End Property

        Public Property vlrRecBrutaAtiv As String
            Get
                Return _vlrRecBrutaAtiv
            End Get
            Set
                _vlrRecBrutaAtiv = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrRecBrutaAtivSpecified As Boolean
            Get
                Return _vlrRecBrutaAtivSpecified
            End Get
            Set
                _vlrRecBrutaAtivSpecified = value
            End Set
        End Property

        Public Property vlrExcRecBruta As String
            Get
                Return _vlrExcRecBruta
            End Get
            Set
                _vlrExcRecBruta = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrExcRecBrutaSpecified As Boolean
            Get
                Return _vlrExcRecBrutaSpecified
            End Get
            Set
                _vlrExcRecBrutaSpecified = value
            End Set
        End Property

        Public Property vlrAdicRecBruta As String
            Get
                Return _vlrAdicRecBruta
            End Get
            Set
                _vlrAdicRecBruta = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrAdicRecBrutaSpecified As Boolean
            Get
                Return _vlrAdicRecBrutaSpecified
            End Get
            Set
                _vlrAdicRecBrutaSpecified = value
            End Set
        End Property

        Public Property vlrBcCPRB As String
            Get
                Return _vlrBcCPRB
            End Get
            Set
                _vlrBcCPRB = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrBcCPRBSpecified As Boolean
            Get
                Return _vlrBcCPRBSpecified
            End Get
            Set
                _vlrBcCPRBSpecified = value
            End Set
        End Property

        Public Property vlrCPRBapur As String
            Get
                Return _vlrCPRBapur
            End Get
            Set
                _vlrCPRBapur = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrCPRBapurSpecified As Boolean
            Get
                Return _vlrCPRBapurSpecified
            End Get
            Set
                _vlrCPRBapurSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No wrapping element: each adjustment is written as a sibling tipoAjuste element under
        ''' this tipoCod, in list order.
        ''' </summary>
        <XmlElement("tipoAjuste")>
        Public Property tipoAjuste As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste)
            Get
                Return _tipoAjuste
            End Get
            Set
                _tipoAjuste = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property tipoAjusteSpecified As Boolean
            Get
                Return _tipoAjusteSpecified
            End Get
            Set
                _tipoAjusteSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as repeated infoProc elements directly under this tipoCod. The serializer omits
        ''' them all while infoProcSpecified is False.
        ''' </summary>
        <XmlElement("infoProc")>
        Public Property infoProc As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc)
            Get
                Return _infoProc
            End Get
            Set
                _infoProc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property infoProcSpecified As Boolean
            Get
                Return _infoProcSpecified
            End Get
            Set
                _infoProcSpecified = value
            End Set
        End Property
        #End Region
    End Class

    ''' <summary>
    ''' Process details for one activity code. It has the same four member names as the
    ''' establishment-level class but orders tpProc first and stores codSusp as a string.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
    <SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc

        #Region "XMLs e variaveis do XML"
        Private _tpProc As Byte
        Private _tpProcSpecified As Boolean

        Private _nrProc As String
        Private _nrProcSpecified As Boolean

        ''' <summary>
        ''' Unlike the ULong codSusp in ReinfEvtCPRBInfoCPRBIdeEstabInfoProc, this string is written
        ''' verbatim, so a value of "0123" keeps its leading zero.
        ''' </summary>
        Private _codSusp As String
        Private _codSuspSpecified As Boolean

        Private _vlrCPRBSusp As String
        Private _vlrCPRBSuspSpecified As Boolean

        Public Sub New()
            MyBase.New()
            tpProcSpecified = False
            nrProcSpecified = False
            codSuspSpecified = False
            vlrCPRBSuspSpecified = False
        End Sub

        Public Property tpProc As Byte
            Get
                Return _tpProc
            End Get
            Set
                _tpProc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property tpProcSpecified As Boolean
            Get
                Return _tpProcSpecified
            End Get
            Set
                _tpProcSpecified = value
            End Set
        End Property

        Public Property nrProc As String
            Get
                Return _nrProc
            End Get
            Set
                _nrProc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property nrProcSpecified As Boolean
            Get
                Return _nrProcSpecified
            End Get
            Set
                _nrProcSpecified = value
            End Set
        End Property

        Public Property codSusp As String
            Get
                Return _codSusp
            End Get
            Set
                _codSusp = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property codSuspSpecified As Boolean
            Get
                Return _codSuspSpecified
            End Get
            Set
                _codSuspSpecified = value
            End Set
        End Property

        Public Property vlrCPRBSusp As String
            Get
                Return _vlrCPRBSusp
            End Get
            Set
                _vlrCPRBSusp = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrCPRBSuspSpecified As Boolean
            Get
                Return _vlrCPRBSuspSpecified
            End Get
            Set
                _vlrCPRBSuspSpecified = value
            End Set
        End Property
        #End Region
    End Class

    ''' <summary>
    ''' One adjustment to an activity's revenue: a type, a code, an amount, a free-text description
    ''' and a date, each written only when its flag is True.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
    <SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste

        #Region "XMLs e variaveis do XML"
        ''' <summary>
        ''' Serialized as xs:unsignedByte, so it holds only 0 to 255.
        ''' </summary>
        Private _tpAjuste As Byte
        Private _tpAjusteSpecified As Boolean

        Private _codAjuste As String
        Private _codAjusteSpecified As Boolean

        Private _vlrAjuste As String
        Private _vlrAjusteSpecified As Boolean

        Private _descAjuste As String
        Private _descAjusteSpecified As Boolean

        ''' <summary>
        ''' The date is stored as text and written unchanged, so its format is decided entirely by
        ''' whoever assigns it.
        ''' </summary>
        Private _dtAjuste As String
        Private _dtAjusteSpecified As Boolean

        Public Sub New()
            MyBase.New()
            tpAjusteSpecified = False
            codAjusteSpecified = False
            vlrAjusteSpecified = False
            descAjusteSpecified = False
            dtAjusteSpecified = False
        End Sub

        Public Property tpAjuste As Byte
            Get
                Return _tpAjuste
            End Get
            Set
                _tpAjuste = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property tpAjusteSpecified As Boolean
            Get
                Return _tpAjusteSpecified
            End Get
            Set
                _tpAjusteSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The property stays a String, but the serializer maps it to xs:integer. This keeps
        ''' arbitrarily long digit strings out of any fixed-size .NET numeric type.
        ''' </summary>
        <XmlElement(DataType:="integer")>
        Public Property codAjuste As String
            Get
                Return _codAjuste
            End Get
            Set
                _codAjuste = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property codAjusteSpecified As Boolean
            Get
                Return _codAjusteSpecified
            End Get
            Set
                _codAjusteSpecified = value
            End Set
        End Property

        Public Property vlrAjuste As String
            Get
                Return _vlrAjuste
            End Get
            Set
                _vlrAjuste = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrAjusteSpecified As Boolean
            Get
                Return _vlrAjusteSpecified
            End Get
            Set
                _vlrAjusteSpecified = value
            End Set
        End Property

        Public Property descAjuste As String
            Get
                Return _descAjuste
            End Get
            Set
                _descAjuste = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property descAjusteSpecified As Boolean
            Get
                Return _descAjusteSpecified
            End Get
            Set
                _descAjusteSpecified = value
            End Set
        End Property

        Public Property dtAjuste As String
            Get
                Return _dtAjuste
            End Get
            Set
                _dtAjuste = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property dtAjusteSpecified As Boolean
            Get
                Return _dtAjusteSpecified
            End Get
            Set
                _dtAjusteSpecified = value
            End Set
        End Property
        #End Region
    End Class

End Namespace
