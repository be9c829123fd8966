' Describes, as XmlSerializer data classes, the nested pieces of a payments record:
' judicial-process expenses with a list of lawyers, the source of funds, a payment to a resident
' abroad, and a beneficiary abroad with address and fiscal data. Each class stores values through
' plain properties and computes or validates nothing. Every data property has an XmlIgnore Boolean
' companion named after it plus Specified, which XmlSerializer reads to decide whether the element
' is written and sets to True when the element appears in XML it reads. Parents hold children by
' reference, so a caller builds the tree, assigns each child and turns on each flag it wants
' emitted.
Imports System.Xml.Serialization


Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos

    ''' <summary>
    ''' Expense block of a judicial process: court costs, lawyer fees and a per-lawyer breakdown. A
    ''' fresh instance serializes as an empty element because every flag starts False, and assigning
    ''' a value never turns its flag on, so each value needs its Specified property set to True as
    ''' well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
        System.SerializableAttribute(),
        System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJud

#Region "Properties"

        ''' <summary>
        ''' Decimal defaults to 0, which looks the same as a real zero amount, so only
        ''' _vlrDespCustasSpecified tells whether the costs are reported.
        ''' </summary>
        Private _vlrDespCustas As Decimal
        Private _vlrDespCustasSpecified As Boolean
        ''' <summary>
        ''' The fee total is stored as given and is not recomputed from the ideAdvogado entries, so
        ''' keeping it in line with their vlrAdvogado amounts is up to the caller.
        ''' </summary>
        Private _vlrDespAdvogados As Decimal
        Private _vlrDespAdvogadosSpecified As Boolean
        ''' <summary>
        ''' Starts as Nothing, so a caller must assign a list before adding lawyers, or calling Add
        ''' on it throws NullReferenceException.
        ''' </summary>
        Private _ideAdvogado As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado)
        Private _ideAdvogadoSpecified As Boolean

#End Region

#Region "Construtor"

        ''' <summary>
        ''' Setting the flags here means no field of this block is emitted until the caller opts in
        ''' for it.
        ''' </summary>
        Public Sub New()
            Me.vlrDespCustasSpecified = False
            Me.vlrDespAdvogadosSpecified = False
            Me.ideAdvogadoSpecified = False
        End Sub

#End Region

#Region "Métodos de Acesso"

        Public Property vlrDespCustas As Decimal
            Get
                Return Me._vlrDespCustas
            End Get
            Set(value As Decimal)
                Me._vlrDespCustas = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer pairs this with vlrDespCustas by name. When it is False the element is
        ''' skipped on write. On read, the serializer sets it True only if the element was present,
        ''' so a missing element reads back as 0 with the flag False.
        ''' </summary>
        <XmlIgnore()> Public Property vlrDespCustasSpecified As Boolean
            Get
                Return Me._vlrDespCustasSpecified
            End Get
            Set(value As Boolean)
                Me._vlrDespCustasSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written with XmlConvert in invariant culture, so a value of 2500.75 appears as 2500.75
        ''' with a dot whatever the machine's regional settings.
        ''' </summary>
        Public Property vlrDespAdvogados As Decimal
            Get
                Return Me._vlrDespAdvogados
            End Get
            Set(value As Decimal)
                Me._vlrDespAdvogados = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set True alongside vlrDespAdvogados, otherwise the fee total is dropped from the
        ''' output even when nonzero.
        ''' </summary>
        <XmlIgnore()> Public Property vlrDespAdvogadosSpecified As Boolean
            Get
                Return Me._vlrDespAdvogadosSpecified
            End Get
            Set(value As Boolean)
                Me._vlrDespAdvogadosSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a List writes each item as its own sibling ideAdvogado element with no
        ''' wrapping container, so three lawyers give three consecutive ideAdvogado elements; an
        ''' empty or Nothing list writes none.
        ''' </summary>
        <XmlElement("ideAdvogado")> Public Property ideAdvogado As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado)
            Get
                Return Me._ideAdvogado
            End Get
            Set(value As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado))
                Me._ideAdvogado = value
            End Set
        End Property

        ''' <summary>
        ''' Governs the whole repeated group: while False no ideAdvogado element is written, however
        ''' many entries the list holds.
        ''' </summary>
        <XmlIgnore()> Public Property ideAdvogadoSpecified As Boolean
            Get
                Return Me._ideAdvogadoSpecified
            End Get
            Set(value As Boolean)
                Me._ideAdvogadoSpecified = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' One lawyer in the expense breakdown, given by inscription type and number with the amount
    ''' attributed to that lawyer; each of the three fields is emitted only when its own flag is
    ''' True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
        System.SerializableAttribute(),
        System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado

#Region "Properties"

        ''' <summary>
        ''' As SByte, the type code is mapped to xs:byte and limited to -128 through 127, so
        ''' incoming XML with a larger number fails to deserialize.
        ''' </summary>
        Private _tpInscAdvogado As SByte
        Private _tpInscAdvogadoSpecified As Boolean
        ''' <summary>
        ''' As a String, the number keeps its text as given, leading zeros included; a Nothing value
        ''' writes no element even when its flag is True.
        ''' </summary>
        Private _nrInscAdvogado As String
        Private _nrInscAdvogadoSpecified As Boolean
        Private _vlrAdvogado As Decimal
        Private _vlrAdvogadoSpecified As Boolean

#End Region

#Region "Construtor"

        ''' <summary>
        ''' The three flags start False, so a lawyer added to the list with only its values set
        ''' serializes as an empty ideAdvogado element.
        ''' </summary>
        Public Sub New()
            Me.tpInscAdvogadoSpecified = False
            Me.nrInscAdvogadoSpecified = False
            Me.vlrAdvogadoSpecified = False
        End Sub

#End Region

#Region "Métodos de Acesso"

        Public Property tpInscAdvogado As SByte
            Get
                Return Me._tpInscAdvogado
            End Get
            Set(value As SByte)
                Me._tpInscAdvogado = value
            End Set
        End Property

        <XmlIgnore()> Public Property tpInscAdvogadoSpecified As Boolean
            Get
                Return Me._tpInscAdvogadoSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscAdvogadoSpecified = value
            End Set
        End Property

        Public Property nrInscAdvogado As String
            Get
                Return Me._nrInscAdvogado
            End Get
            Set(value As String)
                Me._nrInscAdvogado = value
            End Set
        End Property

        <XmlIgnore()> Public Property nrInscAdvogadoSpecified As Boolean
            Get
                Return Me._nrInscAdvogadoSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscAdvogadoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Amount for this lawyer alone; nothing here sums these amounts or compares them with the
        ''' parent's vlrDespAdvogados.
        ''' </summary>
        Public Property vlrAdvogado As Decimal
            Get
                Return Me._vlrAdvogado
            End Get
            Set(value As Decimal)
                Me._vlrAdvogado = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other flags, this one is not raised by the vlrAdvogado setter and must be set
        ''' separately.
        ''' </summary>
        <XmlIgnore()> Public Property vlrAdvogadoSpecified As Boolean
            Get
                Return Me._vlrAdvogadoSpecified
            End Get
            Set(value As Boolean)
                Me._vlrAdvogadoSpecified = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Holds the CNPJ of the entity that supplied the funds, as one optional string element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
        System.SerializableAttribute(),
        System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudOrigemRecursos

#Region "Properties"

        ''' <summary>
        ''' Kept as String, so formatting such as punctuation or leading zeros is written exactly as
        ''' supplied; nothing here checks its length or digits.
        ''' </summary>
        Private _cnpjOrigemRecursos As String
        Private _cnpjOrigemRecursosSpecified As Boolean

#End Region

#Region "Construtor"

        Public Sub New()
            Me.cnpjOrigemRecursosSpecified = False
        End Sub

#End Region

#Region "Métodos de Acesso"

        Public Property cnpjOrigemRecursos As String
            Get
                Return Me._cnpjOrigemRecursos
            End Get
            Set(value As String)
                Me._cnpjOrigemRecursos = value
            End Set
        End Property

        ''' <summary>
        ''' When True but cnpjOrigemRecursos is Nothing, the serializer still writes no element, so
        ''' the parent element comes out empty.
        ''' </summary>
        <XmlIgnore()> Public Property cnpjOrigemRecursosSpecified As Boolean
            Get
                Return Me._cnpjOrigemRecursosSpecified
            End Get
            Set(value As Boolean)
                Me._cnpjOrigemRecursosSpecified = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' A payment to a resident abroad: payment date, income type, taxation form, amount paid and
    ''' amount withheld, each emitted only while its own flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
        System.SerializableAttribute(),
        System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt

#Region "Properties"

        ''' <summary>
        ''' Date defaults to its minimum value, which would be written if dtPagtoSpecified were
        ''' turned on without assigning a date.
        ''' </summary>
        Private _dtPagto As Date
        Private _dtPagtoSpecified As Boolean
        Private _tpRendimento As String
        Private _tpRendimentoSpecified As Boolean
        Private _formaTributacao As String
        Private _formaTributacaoSpecified As Boolean
        Private _vlrPgto As Decimal
        Private _vlrPgtoSpecified As Boolean
        Private _vlrRet As Decimal
        Private _vlrRetSpecified As Boolean

#End Region

#Region "Construtor"

        Public Sub New()
            Me.dtPagtoSpecified = False
            Me.tpRendimentoSpecified = False
            Me.formaTributacaoSpecified = False
            Me.vlrPgtoSpecified = False
            Me.vlrRetSpecified = False
        End Sub

#End Region

#Region "Métodos de Acesso"

        ''' <summary>
        ''' DataType date writes only the calendar part, so any time of day stored in dtPagto is
        ''' dropped from the output.
        ''' </summary>
        <XmlElement(DataType:="date")>
        Public Property dtPagto As Date
            Get
                Return Me._dtPagto
            End Get
            Set(value As Date)
                Me._dtPagto = value
            End Set
        End Property

        <XmlIgnore()> Public Property dtPagtoSpecified As Boolean
            Get
                Return Me._dtPagtoSpecified
            End Get
            Set(value As Boolean)
                Me._dtPagtoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Held as String but mapped to xs:integer; the text is carried as given, so keeping it a
        ''' whole number is up to the caller.
        ''' </summary>
        <XmlElement(DataType:="integer")>
        Public Property tpRendimento As String
            Get
                Return Me._tpRendimento
            End Get
            Set(value As String)
                Me._tpRendimento = value
            End Set
        End Property

        <XmlIgnore()> Public Property tpRendimentoSpecified As Boolean
            Get
                Return Me._tpRendimentoSpecified
            End Get
            Set(value As Boolean)
                Me._tpRendimentoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Free text with no DataType, unlike tpRendimento, so any string is written as is.
        ''' </summary>
        Public Property formaTributacao As String
            Get
                Return Me._formaTributacao
            End Get
            Set(value As String)
                Me._formaTributacao = value
            End Set
        End Property

        <XmlIgnore()> Public Property formaTributacaoSpecified As Boolean
            Get
                Return Me._formaTributacaoSpecified
            End Get
            Set(value As Boolean)
                Me._formaTributacaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The paid and withheld amounts are separate values; nothing here checks that vlrRet stays
        ''' within vlrPgto or derives one from the other.
        ''' </summary>
        Public Property vlrPgto As Decimal
            Get
                Return Me._vlrPgto
            End Get
            Set(value As Decimal)
                Me._vlrPgto = value
            End Set
        End Property

        <XmlIgnore()> Public Property vlrPgtoSpecified As Boolean
            Get
                Return Me._vlrPgtoSpecified
            End Get
            Set(value As Boolean)
                Me._vlrPgtoSpecified = value
            End Set
        End Property

        Public Property vlrRet As Decimal
            Get
                Return Me._vlrRet
            End Get
            Set(value As Decimal)
                Me._vlrRet = value
            End Set
        End Property

        ''' <summary>
        ''' Setting vlrRet without raising this flag leaves the withheld amount out of the output.
        ''' </summary>
        <XmlIgnore()> Public Property vlrRetSpecified As Boolean
            Get
                Return Me._vlrRetSpecified
            End Get
            Set(value As Boolean)
                Me._vlrRetSpecified = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Groups the address and fiscal data of a beneficiary living abroad; both children are
    ''' references that start as Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
        System.SerializableAttribute(),
        System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExt

#Region "Properties"

        ''' <summary>
        ''' If infoEnderSpecified is True while _infoEnder is still Nothing, no element is written,
        ''' so the child object must be assigned as well as flagged.
        ''' </summary>
        Private _infoEnder As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder
        Private _infoEnderSpecified As Boolean
        Private _infoFiscal As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal
        Private _infoFiscalSpecified As Boolean

#End Region

#Region "Construtor"

        ''' <summary>
        ''' Both flags start False, so even assigned children stay out of the output until their
        ''' flags are set.
        ''' </summary>
        Public Sub New()
            Me.infoEnderSpecified = False
            Me.infoFiscalSpecified = False
        End Sub

#End Region

#Region "Métodos de Acesso"

        Public Property infoEnder As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder
            Get
                Return Me._infoEnder
            End Get
            Set(value As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder)
                Me._infoEnder = value
            End Set
        End Property

        <XmlIgnore()> Public Property infoEnderSpecified As Boolean
            Get
                Return Me._infoEnderSpecified
            End Get
            Set(value As Boolean)
                Me._infoEnderSpecified = value
            End Set
        End Property

        Public Property infoFiscal As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal
            Get
                Return Me._infoFiscal
            End Get
            Set(value As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal)
                Me._infoFiscal = value
            End Set
        End Property

        <XmlIgnore()> Public Property infoFiscalSpecified As Boolean
            Get
                Return Me._infoFiscalSpecified
            End Get
            Set(value As Boolean)
                Me._infoFiscalSpecified = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Foreign address of the beneficiary, as seven optional text fields, each with its own flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
        System.SerializableAttribute(),
        System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder

#Region "Properties"

        ''' <summary>
        ''' Country of residence is stored as free text; no code list is applied here.
        ''' </summary>
        Private _paisResid As String
        Private _paisResidSpecified As Boolean
        Private _dscLograd As String
        Private _dscLogradSpecified As Boolean
        Private _nrLograd As String
        Private _nrLogradSpecified As Boolean
        Private _complem As String
        Private _complemSpecified As Boolean
        Private _bairro As String
        Private _bairroSpecified As Boolean
        Private _cidade As String
        Private _cidadeSpecified As Boolean
        Private _codPostal As String
        Private _codPostalSpecified As Boolean

#End Region

#Region "Construtor"

        ''' <summary>
        ''' Each of the seven address fields has its own flag, so an address with only some flags
        ''' set writes just those fields and leaves the rest out.
        ''' </summary>
        Public Sub New()
            Me.paisResidSpecified = False
            Me.dscLogradSpecified = False
            Me.nrLogradSpecified = False
            Me.complemSpecified = False
            Me.bairroSpecified = False
            Me.cidadeSpecified = False
            Me.codPostalSpecified = False
        End Sub

#End Region

#Region "Métodos de Acesso"

        Public Property paisResid As String
            Get
                Return Me._paisResid
            End Get
            Set(value As String)
                Me._paisResid = value
            End Set
        End Property

        <XmlIgnore()> Public Property paisResidSpecified As Boolean
            Get
                Return Me._paisResidSpecified
            End Get
            Set(value As Boolean)
                Me._paisResidSpecified = value
            End Set
        End Property

        Public Property dscLograd As String
            Get
                Return Me._dscLograd
            End Get
            Set(value As String)
                Me._dscLograd = value
            End Set
        End Property

        <XmlIgnore()> Public Property dscLogradSpecified As Boolean
            Get
                Return Me._dscLogradSpecified
            End Get
            Set(value As Boolean)
                Me._dscLogradSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' As a String, the street number can hold letters or a text marker as well as digits.
        ''' </summary>
        Public Property nrLograd As String
            Get
                Return Me._nrLograd
            End Get
            Set(value As String)
                Me._nrLograd = value
            End Set
        End Property

        <XmlIgnore()> Public Property nrLogradSpecified As Boolean
            Get
                Return Me._nrLogradSpecified
            End Get
            Set(value As Boolean)
                Me._nrLogradSpecified = value
            End Set
        End Property

        Public Property complem As String
            Get
                Return Me._complem
            End Get
            Set(value As String)
                Me._complem = value
            End Set
        End Property

        <XmlIgnore()> Public Property complemSpecified As Boolean
            Get
                Return Me._complemSpecified
            End Get
            Set(value As Boolean)
                Me._complemSpecified = value
            End Set
        End Property

        Public Property bairro As String
            Get
                Return Me._bairro
            End Get
            Set(value As String)
                Me._bairro = value
            End Set
        End Property

        <XmlIgnore()> Public Property bairroSpecified As Boolean
            Get
                Return Me._bairroSpecified
            End Get
            Set(value As Boolean)
                Me._bairroSpecified = value
            End Set
        End Property

        Public Property cidade As String
            Get
                Return Me._cidade
            End Get
            Set(value As String)
                Me._cidade = value
            End Set
        End Property

        <XmlIgnore()> Public Property cidadeSpecified As Boolean
            Get
                Return Me._cidadeSpecified
            End Get
            Set(value As Boolean)
                Me._cidadeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' As a String, the postal code accepts letters and spaces as well as digits.
        ''' </summary>
        Public Property codPostal As String
            Get
                Return Me._codPostal
            End Get
            Set(value As String)
                Me._codPostal = value
            End Set
        End Property

        <XmlIgnore()> Public Property codPostalSpecified As Boolean
            Get
                Return Me._codPostalSpecified
            End Get
            Set(value As Boolean)
                Me._codPostalSpecified = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Fiscal identification of the beneficiary abroad, as an indicator code, a tax number and the
    ''' relationship to the paying source.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
        System.SerializableAttribute(),
        System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal

#Region "Properties"

        ''' <summary>
        ''' No link between indNIF and nifBenef is enforced; each is written or left out according
        ''' to its own flag alone.
        ''' </summary>
        Private _indNIF As SByte
        Private _indNIFSpecified As Boolean
        Private _nifBenef As String
        Private _nifBenefSpecified As Boolean
        Private _relFontePagad As String
        Private _relFontePagadSpecified As Boolean

#End Region

#Region "Construtor"

        Public Sub New()
            Me.indNIFSpecified = False
            Me.nifBenefSpecified = False
            Me.relFontePagadSpecified = False
        End Sub

#End Region

#Region "Métodos de Acesso"

        Public Property indNIF As SByte
            Get
                Return Me._indNIF
            End Get
            Set(value As SByte)
                Me._indNIF = value
            End Set
        End Property

        <XmlIgnore()> Public Property indNIFSpecified As Boolean
            Get
                Return Me._indNIFSpecified
            End Get
            Set(value As Boolean)
                Me._indNIFSpecified = value
            End Set
        End Property

        Public Property nifBenef As String
            Get
                Return Me._nifBenef
            End Get
            Set(value As String)
                Me._nifBenef = value
            End Set
        End Property

        <XmlIgnore()> Public Property nifBenefSpecified As Boolean
            Get
                Return Me._nifBenefSpecified
            End Get
            Set(value As Boolean)
                Me._nifBenefSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Like tpRendimento, held as String but mapped to xs:integer, so its text is written
        ''' unchanged.
        ''' </summary>
        <XmlElement(DataType:="integer")>
        Public Property relFontePagad As String
            Get
                Return Me._relFontePagad
            End Get
            Set(value As String)
                Me._relFontePagad = value
            End Set
        End Property

        <XmlIgnore()> Public Property relFontePagadSpecified As Boolean
            Get
                Return Me._relFontePagadSpecified
            End Get
            Set(value As Boolean)
                Me._relFontePagadSpecified = value
            End Set
        End Property

#End Region

    End Class


End Namespace
