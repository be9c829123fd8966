' Classes that map the individual-payee payment block of a REINF event to and from XML through
' XmlSerializer, with no logic beyond storing values. The top class holds dates, amounts and
' indicators, single nested objects (judicial compensation, judicial deposit) and repeated lists
' (deductions, exempt income, competence details, RRA info, judicial process info). Judicial
' process info in turn nests expense details, which hold a list of lawyer entries. Each value
' member here has a Boolean partner named with a Specified suffix that decides whether it is
' written. Callers must therefore set both a value and its flag, in either order, before
' serializing.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.PagamentosDiversos

    ''' <summary>
    ''' Root of this payment block. Its scalar members become child elements named after the
    ''' properties, its object members become nested elements, and its list members become repeated
    ''' sibling elements. Nothing here checks that amounts are non-negative or that indicator
    ''' strings hold allowed codes, so the caller must enforce those rules before serializing.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF

        ''' <summary>
        ''' Starts at Date.MinValue, which is indistinguishable from an unset date. Only the
        ''' dtPgtoSpecified flag tells the serializer whether to emit it.
        ''' </summary>
        Private _dtPgto As Date

        Private _dtPgtoSpecified As Boolean

        Private _indSuspExig As String

        Private _indSuspExigSpecified As Boolean

        Private _indDecTerceiro As String

        Private _indDecTerceiroSpecified As Boolean

        ''' <summary>
        ''' Decimal fields start at 0. Without their flags, 0 cannot be told apart from a missing
        ''' amount, either before writing or after reading.
        ''' </summary>
        Private _vlrRendTributavel As Decimal

        Private _vlrRendTributavelSpecified As Boolean

        Private _vlrIRRF As Decimal

        Private _vlrIRRFSpecified As Boolean

        Private _detDeducao As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao)

        Private _detDeducaoSpecified As Boolean

        Private _rendIsento As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento)

        Private _rendIsentoSpecified As Boolean

        Private _detCompet As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet)

        Private _detCompetSpecified As Boolean

        Private _compJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud

        Private _compJudSpecified As Boolean

        Private _infoRRA As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA)

        Private _infoRRASpecified As Boolean

        Private _infoProcJud As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud)

        Private _infoProcJudSpecified As Boolean

        Private _depJudicial As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial

        Private _depJudicialSpecified As Boolean

        ''' <summary>
        ''' Boolean fields already start as False, so these assignments only restate the default. A
        ''' fresh instance therefore serializes as an empty element until flags are turned on. For
        ''' example, setting vlrIRRF = 150.5D alone still writes nothing for vlrIRRF, while setting
        ''' vlrIRRF = 0D together with vlrIRRFSpecified = True writes an element holding 0.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.dtPgtoSpecified = False
            Me.indSuspExigSpecified = False
            Me.indDecTerceiroSpecified = False
            Me.vlrRendTributavelSpecified = False
            Me.vlrIRRFSpecified = False
            Me.detDeducaoSpecified = False
            Me.rendIsentoSpecified = False
            Me.detCompetSpecified = False
            Me.compJudSpecified = False
            Me.infoRRASpecified = False
            Me.infoProcJudSpecified = False
            Me.depJudicialSpecified = False
        End Sub

        ''' <summary>
        ''' DataType "date" makes the serializer write only the calendar part as yyyy-MM-dd and drop
        ''' the time of day. On reading, it parses the same form back with a zero time.
        ''' </summary>
        <XmlElement(DataType:="date")>
        Public Property dtPgto As Date
            Get
                Return Me._dtPgto
            End Get
            Set
                Me._dtPgto = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer reads it by name to
        ''' decide whether to write dtPgto, and sets it to True when a dtPgto element is found while
        ''' deserializing. After a read, False means the element was absent and dtPgto holds
        ''' Date.MinValue.
        ''' </summary>
        <XmlIgnore>
        Public Property dtPgtoSpecified As Boolean
            Get
                Return Me._dtPgtoSpecified
            End Get
            Set
                Me._dtPgtoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Indicator kept as free text. Its content goes out exactly as assigned, and its own flag
        ''' governs whether it appears at all.
        ''' </summary>
        Public Property indSuspExig As String
            Get
                Return Me._indSuspExig
            End Get
            Set
                Me._indSuspExig = value
            End Set
        End Property

        <XmlIgnore>
        Public Property indSuspExigSpecified As Boolean
            Get
                Return Me._indSuspExigSpecified
            End Get
            Set
                Me._indSuspExigSpecified = value
            End Set
        End Property

        Public Property indDecTerceiro As String
            Get
                Return Me._indDecTerceiro
            End Get
            Set
                Me._indDecTerceiro = value
            End Set
        End Property

        <XmlIgnore>
        Public Property indDecTerceiroSpecified As Boolean
            Get
                Return Me._indDecTerceiroSpecified
            End Get
            Set
                Me._indDecTerceiroSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Decimals are written in invariant form by the serializer, for example 1234.5 becomes
        ''' 1234.5, with no thousands separator or local decimal comma. Any rounding to two places
        ''' has to happen before assignment.
        ''' </summary>
        Public Property vlrRendTributavel As Decimal
            Get
                Return Me._vlrRendTributavel
            End Get
            Set
                Me._vlrRendTributavel = value
            End Set
        End Property

        <XmlIgnore>
        Public Property vlrRendTributavelSpecified As Boolean
            Get
                Return Me._vlrRendTributavelSpecified
            End Get
            Set
                Me._vlrRendTributavelSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of vlrRendTributavel. No relation between withheld tax and taxable income is
        ''' checked here.
        ''' </summary>
        Public Property vlrIRRF As Decimal
            Get
                Return Me._vlrIRRF
            End Get
            Set
                Me._vlrIRRF = value
            End Set
        End Property

        <XmlIgnore>
        Public Property vlrIRRFSpecified As Boolean
            Get
                Return Me._vlrIRRFSpecified
            End Get
            Set
                Me._vlrIRRFSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a list makes each item a sibling detDeducao element directly under this
        ''' node, with no wrapping element, in list order. A list with three items yields three
        ''' consecutive detDeducao elements.
        ''' </summary>
        <XmlElement("detDeducao")>
        Public Property detDeducao As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao)
            Get
                Return Me._detDeducao
            End Get
            Set
                Me._detDeducao = value
            End Set
        End Property

        ''' <summary>
        ''' Lists follow the same flag rule as scalars. A filled detDeducao list is still left out
        ''' while this flag is False, so callers must set it after adding items.
        ''' </summary>
        <XmlIgnore>
        Public Property detDeducaoSpecified As Boolean
            Get
                Return Me._detDeducaoSpecified
            End Get
            Set
                Me._detDeducaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same repeated-element mapping as detDeducao. The rendIsentoSpecified flag controls
        ''' whether any rendIsento elements appear.
        ''' </summary>
        <XmlElement("rendIsento")>
        Public Property rendIsento As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento)
            Get
                Return Me._rendIsento
            End Get
            Set
                Me._rendIsento = value
            End Set
        End Property

        <XmlIgnore>
        Public Property rendIsentoSpecified As Boolean
            Get
                Return Me._rendIsentoSpecified
            End Get
            Set
                Me._rendIsentoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each item carries its own reference period and taxable amount. Nothing here ties their
        ''' sum to the top-level vlrRendTributavel.
        ''' </summary>
        <XmlElement("detCompet")>
        Public Property detCompet As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet)
            Get
                Return Me._detCompet
            End Get
            Set
                Me._detCompet = value
            End Set
        End Property

        <XmlIgnore>
        Public Property detCompetSpecified As Boolean
            Get
                Return Me._detCompetSpecified
            End Get
            Set
                Me._detCompetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Single nested object written as one compJud element. Its two amounts keep their own
        ''' flags, so compJudSpecified True with both inner flags False yields an empty compJud
        ''' element.
        ''' </summary>
        Public Property compJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud
            Get
                Return Me._compJud
            End Get
            Set
                Me._compJud = value
            End Set
        End Property

        <XmlIgnore>
        Public Property compJudSpecified As Boolean
            Get
                Return Me._compJudSpecified
            End Get
            Set
                Me._compJudSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Repeated infoRRA siblings, written only while infoRRASpecified is True.
        ''' </summary>
        <XmlElement("infoRRA")>
        Public Property infoRRA As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA)
            Get
                Return Me._infoRRA
            End Get
            Set
                Me._infoRRA = value
            End Set
        End Property

        <XmlIgnore>
        Public Property infoRRASpecified As Boolean
            Get
                Return Me._infoRRASpecified
            End Get
            Set
                Me._infoRRASpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Repeated infoProcJud siblings, one per judicial process, each described by the
        ''' InfoProcJud class below.
        ''' </summary>
        <XmlElement("infoProcJud")>
        Public Property infoProcJud As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud)
            Get
                Return Me._infoProcJud
            End Get
            Set
                Me._infoProcJud = value
            End Set
        End Property

        <XmlIgnore>
        Public Property infoProcJudSpecified As Boolean
            Get
                Return Me._infoProcJudSpecified
            End Get
            Set
                Me._infoProcJudSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Single nested deposit object. As with compJud, the outer flag and the inner
        ''' vlrDepJudicialSpecified flag must both be True for the amount to be written.
        ''' </summary>
        Public Property depJudicial As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial
            Get
                Return Me._depJudicial
            End Get
            Set
                Me._depJudicial = value
            End Set
        End Property

        <XmlIgnore>
        Public Property depJudicialSpecified As Boolean
            Get
                Return Me._depJudicialSpecified
            End Get
            Set
                Me._depJudicialSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds two compensation amounts, split by calendar year, that are optional independently.
    ''' Setting only vlrCompAnoCalend and its flag writes one child element and omits vlrCompAnoAnt.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud

        Private _vlrCompAnoCalend As Decimal

        Private _vlrCompAnoCalendSpecified As Boolean

        Private _vlrCompAnoAnt As Decimal

        Private _vlrCompAnoAntSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so a new instance referenced from compJud produces an empty
        ''' element until one amount is flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.vlrCompAnoCalendSpecified = False
            Me.vlrCompAnoAntSpecified = False
        End Sub

        Public Property vlrCompAnoCalend As Decimal
            Get
                Return Me._vlrCompAnoCalend
            End Get
            Set
                Me._vlrCompAnoCalend = value
            End Set
        End Property

        ''' <summary>
        ''' Set True by the serializer when a vlrCompAnoCalend element is read. False after a read
        ''' means the 0 held in the value is a default, not data.
        ''' </summary>
        <XmlIgnore>
        Public Property vlrCompAnoCalendSpecified As Boolean
            Get
                Return Me._vlrCompAnoCalendSpecified
            End Get
            Set
                Me._vlrCompAnoCalendSpecified = value
            End Set
        End Property

        Public Property vlrCompAnoAnt As Decimal
            Get
                Return Me._vlrCompAnoAnt
            End Get
            Set
                Me._vlrCompAnoAnt = value
            End Set
        End Property

        <XmlIgnore>
        Public Property vlrCompAnoAntSpecified As Boolean
            Get
                Return Me._vlrCompAnoAntSpecified
            End Get
            Set
                Me._vlrCompAnoAntSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Wraps a single deposit amount. It exists as a separate class so that the deposit appears as
    ''' its own depJudicial element with a vlrDepJudicial child.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial

        Private _vlrDepJudicial As Decimal

        Private _vlrDepJudicialSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' Leaving this False while the parent depJudicialSpecified is True writes an empty
            ' depJudicial element.
            Me.vlrDepJudicialSpecified = False
        End Sub

        Public Property vlrDepJudicial As Decimal
            Get
                Return Me._vlrDepJudicial
            End Get
            Set
                Me._vlrDepJudicial = value
            End Set
        End Property

        <XmlIgnore>
        Public Property vlrDepJudicialSpecified As Boolean
            Get
                Return Me._vlrDepJudicialSpecified
            End Get
            Set
                Me._vlrDepJudicialSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One competence detail item, used as an element of the detCompet list. The period indicator,
    ''' the period text and the amount are each optional on their own.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet

        Private _indPerReferencia As String

        Private _indPerReferenciaSpecified As Boolean

        ''' <summary>
        ''' Reference period kept as plain text. No format or range check happens here, so the
        ''' caller decides its layout before assignment.
        ''' </summary>
        Private _perRefPagto As String

        Private _perRefPagtoSpecified As Boolean

        Private _vlrRendTributavel As Decimal

        Private _vlrRendTributavelSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' Each item in a detCompet list starts with every field suppressed. Items added
            ' without setting flags serialize as empty detCompet elements.
            Me.indPerReferenciaSpecified = False
            Me.perRefPagtoSpecified = False
            Me.vlrRendTributavelSpecified = False
        End Sub

        Public Property indPerReferencia As String
            Get
                Return Me._indPerReferencia
            End Get
            Set
                Me._indPerReferencia = value
            End Set
        End Property

        <XmlIgnore>
        Public Property indPerReferenciaSpecified As Boolean
            Get
                Return Me._indPerReferenciaSpecified
            End Get
            Set
                Me._indPerReferenciaSpecified = value
            End Set
        End Property

        Public Property perRefPagto As String
            Get
                Return Me._perRefPagto
            End Get
            Set
                Me._perRefPagto = value
            End Set
        End Property

        <XmlIgnore>
        Public Property perRefPagtoSpecified As Boolean
            Get
                Return Me._perRefPagtoSpecified
            End Get
            Set
                Me._perRefPagtoSpecified = value
            End Set
        End Property

        Public Property vlrRendTributavel As Decimal
            Get
                Return Me._vlrRendTributavel
            End Get
            Set
                Me._vlrRendTributavel = value
            End Set
        End Property

        <XmlIgnore>
        Public Property vlrRendTributavelSpecified As Boolean
            Get
                Return Me._vlrRendTributavelSpecified
            End Get
            Set
                Me._vlrRendTributavelSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One deduction entry in the detDeducao list, pairing a type indicator with an amount. Several
    ''' entries with the same indicator are kept as separate elements, and nothing merges or totals
    ''' them.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao

        Private _indTpDeducao As String

        Private _indTpDeducaoSpecified As Boolean

        Private _vlrDeducao As Decimal

        Private _vlrDeducaoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' Both flags start False. An entry needs indTpDeducaoSpecified and vlrDeducaoSpecified
            ' set to True before its values are written.
            Me.indTpDeducaoSpecified = False
            Me.vlrDeducaoSpecified = False
        End Sub

        Public Property indTpDeducao As String
            Get
                Return Me._indTpDeducao
            End Get
            Set
                Me._indTpDeducao = value
            End Set
        End Property

        <XmlIgnore>
        Public Property indTpDeducaoSpecified As Boolean
            Get
                Return Me._indTpDeducaoSpecified
            End Get
            Set
                Me._indTpDeducaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The amount is stored as given. A negative value or one above the payment is not rejected
        ''' here.
        ''' </summary>
        Public Property vlrDeducao As Decimal
            Get
                Return Me._vlrDeducao
            End Get
            Set
                Me._vlrDeducao = value
            End Set
        End Property

        <XmlIgnore>
        Public Property vlrDeducaoSpecified As Boolean
            Get
                Return Me._vlrDeducaoSpecified
            End Get
            Set
                Me._vlrDeducaoSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One judicial process entry for the infoProcJud list. It holds identification text, two
    ''' integer-typed codes and two nested objects, each with its own Specified flag.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud

        Private _nrProcJud As String

        Private _nrProcJudSpecified As Boolean

        Private _codSusp As String

        Private _codSuspSpecified As Boolean

        Private _indOrigemRecursos As String

        Private _indOrigemRecursosSpecified As Boolean

        Private _despProcJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud

        Private _despProcJudSpecified As Boolean

        Private _origemRecursos As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos

        Private _origemRecursosSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.nrProcJudSpecified = False
            Me.codSuspSpecified = False
            Me.indOrigemRecursosSpecified = False
            Me.despProcJudSpecified = False
            Me.origemRecursosSpecified = False
        End Sub

        ''' <summary>
        ''' Process number kept as text, so any leading zeros survive unchanged in both directions.
        ''' </summary>
        Public Property nrProcJud As String
            Get
                Return Me._nrProcJud
            End Get
            Set
                Me._nrProcJud = value
            End Set
        End Property

        <XmlIgnore>
        Public Property nrProcJudSpecified As Boolean
            Get
                Return Me._nrProcJudSpecified
            End Get
            Set
                Me._nrProcJudSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType "integer" labels the element with the XML Schema integer type while the member
        ''' stays a String. The text goes out as assigned, so a caller must put only digits here.
        ''' </summary>
        <XmlElement(DataType:="integer")>
        Public Property codSusp As String
            Get
                Return Me._codSusp
            End Get
            Set
                Me._codSusp = value
            End Set
        End Property

        <XmlIgnore>
        Public Property codSuspSpecified As Boolean
            Get
                Return Me._codSuspSpecified
            End Get
            Set
                Me._codSuspSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same integer-typed text mapping as codSusp. The value is not converted to a number on
        ''' either read or write.
        ''' </summary>
        <XmlElement(DataType:="integer")>
        Public Property indOrigemRecursos As String
            Get
                Return Me._indOrigemRecursos
            End Get
            Set
                Me._indOrigemRecursos = value
            End Set
        End Property

        <XmlIgnore>
        Public Property indOrigemRecursosSpecified As Boolean
            Get
                Return Me._indOrigemRecursosSpecified
            End Get
            Set
                Me._indOrigemRecursosSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Nested expense details, written as one despProcJud element only while
        ''' despProcJudSpecified is True. Inside it, custas and lawyer amounts follow their own
        ''' flags.
        ''' </summary>
        Public Property despProcJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud
            Get
                Return Me._despProcJud
            End Get
            Set
                Me._despProcJud = value
            End Set
        End Property

        <XmlIgnore>
        Public Property despProcJudSpecified As Boolean
            Get
                Return Me._despProcJudSpecified
            End Get
            Set
                Me._despProcJudSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Nested resource-origin object, emitted under the same outer-flag rule as despProcJud.
        ''' </summary>
        Public Property origemRecursos As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos
            Get
                Return Me._origemRecursos
            End Get
            Set
                Me._origemRecursos = value
            End Set
        End Property

        <XmlIgnore>
        Public Property origemRecursosSpecified As Boolean
            Get
                Return Me._origemRecursosSpecified
            End Get
            Set
                Me._origemRecursosSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Expense details of one judicial process. They hold court costs, lawyer fees and a list of
    ''' lawyer identification entries, each optional on its own.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud

        Private _vlrDespCustas As Decimal

        Private _vlrDespCustasSpecified As Boolean

        Private _vlrDespAdvogados As Decimal

        Private _vlrDespAdvogadosSpecified As Boolean

        Private _ideAdvogado As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado)

        Private _ideAdvogadoSpecified As Boolean

        ''' <summary>
        ''' All three flags start False, so a new instance writes an empty despProcJud element until
        ''' values are flagged.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.vlrDespCustasSpecified = False
            Me.vlrDespAdvogadosSpecified = False
            Me.ideAdvogadoSpecified = False
        End Sub

        Public Property vlrDespCustas As Decimal
            Get
                Return Me._vlrDespCustas
            End Get
            Set
                Me._vlrDespCustas = value
            End Set
        End Property

        <XmlIgnore>
        Public Property vlrDespCustasSpecified As Boolean
            Get
                Return Me._vlrDespCustasSpecified
            End Get
            Set
                Me._vlrDespCustasSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept apart from the ideAdvogado list. A total here is not compared with or derived from
        ''' the entries below.
        ''' </summary>
        Public Property vlrDespAdvogados As Decimal
            Get
                Return Me._vlrDespAdvogados
            End Get
            Set
                Me._vlrDespAdvogados = value
            End Set
        End Property

        <XmlIgnore>
        Public Property vlrDespAdvogadosSpecified As Boolean
            Get
                Return Me._vlrDespAdvogadosSpecified
            End Get
            Set
                Me._vlrDespAdvogadosSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each lawyer entry becomes a sibling ideAdvogado element inside despProcJud, in list
        ''' order. Two entries give two consecutive ideAdvogado elements.
        ''' </summary>
        <XmlElement("ideAdvogado")>
        Public Property ideAdvogado As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado)
            Get
                Return Me._ideAdvogado
            End Get
            Set
                Me._ideAdvogado = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for the ideAdvogado list to be written. On reading, the serializer sets it
        ''' when at least one ideAdvogado element is present.
        ''' </summary>
        <XmlIgnore>
        Public Property ideAdvogadoSpecified As Boolean
            Get
                Return Me._ideAdvogadoSpecified
            End Get
            Set
                Me._ideAdvogadoSpecified = value
            End Set
        End Property

    End Class

End Namespace
