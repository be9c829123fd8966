' Holds the inner nodes of a payment record for XML serialization. These are the judicial deposit
' amount, the period and taxable amount, deductions, and a judicial-process node with its
' expenses, lawyer entries and fund origin. A second process node has its own expense and lawyer
' types. Every class is a plain data holder: each element value sits in a private field paired
' with a Boolean flag, and XmlSerializer writes an element only when its flag is True. The
' constructors clear every flag, so a newly built object writes no child elements until a caller
' assigns a value and then sets the matching Specified property. Process nodes hold expense
' objects, and expense objects hold lists of lawyer entries; the serializer rebuilds the same
' graph when reading and sets the flags for the elements it finds.
Namespace EFDREINF.Eventos.Classes.PagamentosDiversos

    ''' <summary>
    ''' Carries a single decimal amount. While vlrDepJudicialSpecified is False, the serializer
    ''' leaves out the vlrDepJudicial element even if the amount is nonzero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial

        ''' <summary>
        ''' Starts at 0D. With the flag set but no amount assigned, the element is written with the
        ''' value 0.
        ''' </summary>
        Private vlrDepJudicialField As Decimal

        Private vlrDepJudicialFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' Clearing the flag keeps a bare instance from writing an element. Callers must set
            ' the flag after assigning an amount, or the amount is silently dropped.
            Me.vlrDepJudicialFieldSpecified = false
        End Sub

        ''' <summary>
        ''' XmlSerializer writes Decimal in the invariant culture, with a dot as separator, and
        ''' keeps the scale. For example, 1500.50D is written as 1500.50.
        ''' </summary>
        Public Property vlrDepJudicial() As Decimal
            Get
                Return Me.vlrDepJudicialField
            End Get
            Set
                Me.vlrDepJudicialField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds it by the name
        ''' pattern vlrDepJudicial plus Specified: it reads the flag to decide whether to write and
        ''' sets it to True when the element appears on read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrDepJudicialSpecified() As Boolean
            Get
                Return Me.vlrDepJudicialFieldSpecified
            End Get
            Set
                Me.vlrDepJudicialFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups two text values and one amount, each gated by its own flag, so any subset of the
    ''' three elements can be written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet

        ''' <summary>
        ''' Holds free text with no check here. If its flag is True but the string is Nothing, the
        ''' serializer still writes no element, because null references are skipped.
        ''' </summary>
        Private indPerReferenciaField As String

        Private indPerReferenciaFieldSpecified As Boolean

        ''' <summary>
        ''' The text is written exactly as stored. Any format the receiving side expects for a
        ''' period must be applied by the caller before assignment.
        ''' </summary>
        Private perRefPagtoField As String

        Private perRefPagtoFieldSpecified As Boolean

        ''' <summary>
        ''' A Decimal cannot be Nothing, so only vlrRendTributavelSpecified decides whether this
        ''' amount appears. A real zero must be flagged to be sent.
        ''' </summary>
        Private vlrRendTributavelField As Decimal

        Private vlrRendTributavelFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.indPerReferenciaFieldSpecified = False
            Me.perRefPagtoFieldSpecified = False
            ' All three flags start False, so a bare instance writes no child elements at all.
            Me.vlrRendTributavelFieldSpecified = False
        End Sub

        ''' <summary>
        ''' Setting this value does not touch indPerReferenciaSpecified. The two properties are
        ''' independent and must both be set to produce the element.
        ''' </summary>
        Public Property indPerReferencia() As String
            Get
                Return Me.indPerReferenciaField
            End Get
            Set
                Me.indPerReferenciaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indPerReferenciaSpecified() As Boolean
            Get
                Return Me.indPerReferenciaFieldSpecified
            End Get
            Set
                Me.indPerReferenciaFieldSpecified = value
            End Set
        End Property

        Public Property perRefPagto() As String
            Get
                Return Me.perRefPagtoField
            End Get
            Set
                Me.perRefPagtoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property perRefPagtoSpecified() As Boolean
            Get
                Return Me.perRefPagtoFieldSpecified
            End Get
            Set
                Me.perRefPagtoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' When read back, an absent element leaves the amount at 0D and the flag False. Callers
        ''' can tell that case apart from an explicit zero only through the flag.
        ''' </summary>
        Public Property vlrRendTributavel() As Decimal
            Get
                Return Me.vlrRendTributavelField
            End Get
            Set
                Me.vlrRendTributavelField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRendTributavelSpecified() As Boolean
            Get
                Return Me.vlrRendTributavelFieldSpecified
            End Get
            Set
                Me.vlrRendTributavelFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs a deduction type code, kept as text, with its decimal amount. Each has its own flag,
    ''' so one can be written without the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao

        Private indTpDeducaoField As String

        Private indTpDeducaoFieldSpecified As Boolean

        ''' <summary>
        ''' Scale survives the round trip. For example, 150.00D is written as 150.00 and read back
        ''' as 150.00D, not 150D.
        ''' </summary>
        Private vlrDeducaoField As Decimal

        Private vlrDeducaoFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.indTpDeducaoFieldSpecified = false
            ' Both flags start cleared, matching the pattern of the other classes here.
            Me.vlrDeducaoFieldSpecified = false
        End Sub

        Public Property indTpDeducao() As String
            Get
                Return Me.indTpDeducaoField
            End Get
            Set
                Me.indTpDeducaoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indTpDeducaoSpecified() As Boolean
            Get
                Return Me.indTpDeducaoFieldSpecified
            End Get
            Set
                Me.indTpDeducaoFieldSpecified = value
            End Set
        End Property

        Public Property vlrDeducao() As Decimal
            Get
                Return Me.vlrDeducaoField
            End Get
            Set
                Me.vlrDeducaoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrDeducaoSpecified() As Boolean
            Get
                Return Me.vlrDeducaoFieldSpecified
            End Get
            Set
                Me.vlrDeducaoFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one judicial process. It holds three text values and two child objects, and each
    ''' child object carries a flag that controls its whole subtree.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud

        Private nrProcJudField As String

        Private nrProcJudFieldSpecified As Boolean

        Private codSuspField As String

        Private codSuspFieldSpecified As Boolean

        Private indOrigemRecursosField As String

        Private indOrigemRecursosFieldSpecified As Boolean

        ''' <summary>
        ''' A reference to a nested expense node that starts as Nothing. When despProcJudSpecified
        ''' is False, the serializer skips the whole subtree, whatever the object holds.
        ''' </summary>
        Private despProcJudField As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud

        Private despProcJudFieldSpecified As Boolean

        Private origemRecursosField As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos

        Private origemRecursosFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.nrProcJudFieldSpecified = False
            Me.codSuspFieldSpecified = False
            Me.indOrigemRecursosFieldSpecified = False
            Me.despProcJudFieldSpecified = False
            ' Five flags are cleared here, one per element. Adding an element means adding its
            ' field, its flag, and a reset in this constructor.
            Me.origemRecursosFieldSpecified = False
        End Sub

        Public Property nrProcJud() As String
            Get
                Return Me.nrProcJudField
            End Get
            Set
                Me.nrProcJudField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcJudSpecified() As Boolean
            Get
                Return Me.nrProcJudFieldSpecified
            End Get
            Set
                Me.nrProcJudFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The value is held as text, but its schema type is xs:integer. The string should hold
        ''' only a valid integer literal, with an optional sign and digits, or serialization of this
        ''' element can fail.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
        Public Property codSusp() As String
            Get
                Return Me.codSuspField
            End Get
            Set
                Me.codSuspField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspSpecified() As Boolean
            Get
                Return Me.codSuspFieldSpecified
            End Get
            Set
                Me.codSuspFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same integer-as-text mapping as codSusp. For example, assigning "1" writes the content
        ''' 1, while leading or trailing spaces are not trimmed here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
        Public Property indOrigemRecursos() As String
            Get
                Return Me.indOrigemRecursosField
            End Get
            Set
                Me.indOrigemRecursosField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indOrigemRecursosSpecified() As Boolean
            Get
                Return Me.indOrigemRecursosFieldSpecified
            End Get
            Set
                Me.indOrigemRecursosFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning an object here does not set despProcJudSpecified. Without the flag, the
        ''' assigned expense node and its lawyer list stay out of the output.
        ''' </summary>
        Public Property despProcJud() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud
            Get
                Return Me.despProcJudField
            End Get
            Set
                Me.despProcJudField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property despProcJudSpecified() As Boolean
            Get
                Return Me.despProcJudFieldSpecified
            End Get
            Set
                Me.despProcJudFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The fund-origin node is optional in the same way. When read, it is created only if its
        ''' element is present, and otherwise it stays Nothing with the flag False.
        ''' </summary>
        Public Property origemRecursos() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos
            Get
                Return Me.origemRecursosField
            End Get
            Set
                Me.origemRecursosField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property origemRecursosSpecified() As Boolean
            Get
                Return Me.origemRecursosFieldSpecified
            End Get
            Set
                Me.origemRecursosFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Expense node for the judicial process. It holds two decimal totals and a list of lawyer
    ''' entries. No code here checks that the list values add up to either total.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud

        Private vlrDespCustasField As Decimal

        Private vlrDespCustasFieldSpecified As Boolean

        Private vlrDespAdvogadosField As Decimal

        Private vlrDespAdvogadosFieldSpecified As Boolean

        ''' <summary>
        ''' The constructor does not create this list, so it is Nothing on a new instance. Callers
        ''' must assign a list before adding entries. On read, the serializer creates and fills one.
        ''' </summary>
        Private ideAdvogadoField As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado)

        Private ideAdvogadoFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.vlrDespCustasFieldSpecified = False
            Me.vlrDespAdvogadosFieldSpecified = False
            ' Three flags start False, including the one for the list.
            Me.ideAdvogadoFieldSpecified = False
        End Sub

        Public Property vlrDespCustas() As Decimal
            Get
                Return Me.vlrDespCustasField
            End Get
            Set
                Me.vlrDespCustasField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrDespCustasSpecified() As Boolean
            Get
                Return Me.vlrDespCustasFieldSpecified
            End Get
            Set
                Me.vlrDespCustasFieldSpecified = value
            End Set
        End Property

        Public Property vlrDespAdvogados() As Decimal
            Get
                Return Me.vlrDespAdvogadosField
            End Get
            Set
                Me.vlrDespAdvogadosField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrDespAdvogadosSpecified() As Boolean
            Get
                Return Me.vlrDespAdvogadosFieldSpecified
            End Get
            Set
                Me.vlrDespAdvogadosFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The name in XmlElement makes each list item its own ideAdvogado element, directly under
        ''' this node, with no wrapping element. For example, two entries produce two sibling
        ''' ideAdvogado elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ideAdvogado")> _
        Public Property ideAdvogado() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado)
            Get
                Return Me.ideAdvogadoField
            End Get
            Set
                Me.ideAdvogadoField = value
            End Set
        End Property

        ''' <summary>
        ''' This one flag governs the whole list. If it is False, no lawyer entries are written,
        ''' even when the list holds items.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideAdvogadoSpecified() As Boolean
            Get
                Return Me.ideAdvogadoFieldSpecified
            End Get
            Set
                Me.ideAdvogadoFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One lawyer entry. It holds a small numeric registration type, the registration number as
    ''' text, and an amount.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado

        ''' <summary>
        ''' SByte allows values from -128 to 127. An assignment outside that range fails in the
        ''' calling code, before serialization.
        ''' </summary>
        Private tpInscAdvogadoField As SByte

        Private tpInscAdvogadoFieldSpecified As Boolean

        Private nrInscAdvogadoField As String

        Private nrInscAdvogadoFieldSpecified As Boolean

        Private vlrAdvogadoField As Decimal

        Private vlrAdvogadoFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpInscAdvogadoFieldSpecified = False
            Me.nrInscAdvogadoFieldSpecified = False
            Me.vlrAdvogadoFieldSpecified = False
        End Sub

        ''' <summary>
        ''' Written as plain integer text. For example, 1 becomes the content 1, and reading content
        ''' that does not fit in SByte makes deserialization fail.
        ''' </summary>
        Public Property tpInscAdvogado() As SByte
            Get
                Return Me.tpInscAdvogadoField
            End Get
            Set
                Me.tpInscAdvogadoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscAdvogadoSpecified() As Boolean
            Get
                Return Me.tpInscAdvogadoFieldSpecified
            End Get
            Set
                Me.tpInscAdvogadoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The registration number stays text, so leading zeros survive. For example, "012" is
        ''' written and read back as "012".
        ''' </summary>
        Public Property nrInscAdvogado() As String
            Get
                Return Me.nrInscAdvogadoField
            End Get
            Set
                Me.nrInscAdvogadoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscAdvogadoSpecified() As Boolean
            Get
                Return Me.nrInscAdvogadoFieldSpecified
            End Get
            Set
                Me.nrInscAdvogadoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry's amount is gated separately by vlrAdvogadoSpecified. An entry can therefore
        ''' appear in the list with no amount element.
        ''' </summary>
        Public Property vlrAdvogado() As Decimal
            Get
                Return Me.vlrAdvogadoField
            End Get
            Set
                Me.vlrAdvogadoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrAdvogadoSpecified() As Boolean
            Get
                Return Me.vlrAdvogadoFieldSpecified
            End Get
            Set
                Me.vlrAdvogadoFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Wraps a single text value inside its own element, so the value appears one level deeper than
    ''' the fields of the process node.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos

        Private cnpjOrigemRecursosField As String

        Private cnpjOrigemRecursosFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.cnpjOrigemRecursosFieldSpecified = False
        End Sub

        ''' <summary>
        ''' Written verbatim, with no length or digit check in this class.
        ''' </summary>
        Public Property cnpjOrigemRecursos() As String
            Get
                Return Me.cnpjOrigemRecursosField
            End Get
            Set
                Me.cnpjOrigemRecursosField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cnpjOrigemRecursosSpecified() As Boolean
            Get
                Return Me.cnpjOrigemRecursosFieldSpecified
            End Get
            Set
                Me.cnpjOrigemRecursosFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Second process node. Its shape differs from the first: it has a numeric process type, a
    ''' month count, and its own expense node type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA

        ''' <summary>
        ''' Stored as SByte, like tpInscAdvogado. An unset value is 0 and is written only when
        ''' tpProcRRASpecified is True.
        ''' </summary>
        Private tpProcRRAField As SByte

        Private tpProcRRAFieldSpecified As Boolean

        Private nrProcRRAField As String

        Private nrProcRRAFieldSpecified As Boolean

        ''' <summary>
        ''' Has the same name and integer-as-text mapping as the codSusp on the judicial-process
        ''' node. It is a separate field, so values set on one node do not carry over to the other.
        ''' </summary>
        Private codSuspField As String

        Private codSuspFieldSpecified As Boolean

        Private natRRAField As String

        Private natRRAFieldSpecified As Boolean

        ''' <summary>
        ''' The month count is text typed as xs:integer. For example, "12" writes the content 12,
        ''' while a non-numeric string can make serialization fail.
        ''' </summary>
        Private qtdMesesRRAField As String

        Private qtdMesesRRAFieldSpecified As Boolean

        ''' <summary>
        ''' Refers to the expense type for this node, which is distinct from the one under the
        ''' judicial-process node. Instances cannot be moved between the two nodes without copying
        ''' their values.
        ''' </summary>
        Private despProcJudField As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud

        Private despProcJudFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpProcRRAFieldSpecified = False
            Me.nrProcRRAFieldSpecified = False
            Me.codSuspFieldSpecified = False
            Me.natRRAFieldSpecified = False
            Me.qtdMesesRRAFieldSpecified = False
            ' Six flags are reset, one per element, so a new instance writes an empty process
            ' node.
            Me.despProcJudFieldSpecified = False
        End Sub

        Public Property tpProcRRA() As SByte
            Get
                Return Me.tpProcRRAField
            End Get
            Set
                Me.tpProcRRAField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpProcRRASpecified() As Boolean
            Get
                Return Me.tpProcRRAFieldSpecified
            End Get
            Set
                Me.tpProcRRAFieldSpecified = value
            End Set
        End Property

        Public Property nrProcRRA() As String
            Get
                Return Me.nrProcRRAField
            End Get
            Set
                Me.nrProcRRAField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrProcRRASpecified() As Boolean
            Get
                Return Me.nrProcRRAFieldSpecified
            End Get
            Set
                Me.nrProcRRAFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
        Public Property codSusp() As String
            Get
                Return Me.codSuspField
            End Get
            Set
                Me.codSuspField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property codSuspSpecified() As Boolean
            Get
                Return Me.codSuspFieldSpecified
            End Get
            Set
                Me.codSuspFieldSpecified = value
            End Set
        End Property

        Public Property natRRA() As String
            Get
                Return Me.natRRAField
            End Get
            Set
                Me.natRRAField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property natRRASpecified() As Boolean
            Get
                Return Me.natRRAFieldSpecified
            End Get
            Set
                Me.natRRAFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
        Public Property qtdMesesRRA() As String
            Get
                Return Me.qtdMesesRRAField
            End Get
            Set
                Me.qtdMesesRRAField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property qtdMesesRRASpecified() As Boolean
            Get
                Return Me.qtdMesesRRAFieldSpecified
            End Get
            Set
                Me.qtdMesesRRAFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' As with the other process node, assigning here leaves despProcJudSpecified unchanged.
        ''' The subtree is written only after the flag is set.
        ''' </summary>
        Public Property despProcJud() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud
            Get
                Return Me.despProcJudField
            End Get
            Set
                Me.despProcJudField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property despProcJudSpecified() As Boolean
            Get
                Return Me.despProcJudFieldSpecified
            End Get
            Set
                Me.despProcJudFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Has the same members and flags as the judicial-process expense node, but it is a separate
    ''' type with its own lawyer entry type. Changes to one are not reflected in the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud

        Private vlrDespCustasField As Decimal

        Private vlrDespCustasFieldSpecified As Boolean

        Private vlrDespAdvogadosField As Decimal

        Private vlrDespAdvogadosFieldSpecified As Boolean

        ''' <summary>
        ''' Starts as Nothing because the constructor leaves it unset. A caller must create the list
        ''' before adding entries.
        ''' </summary>
        Private ideAdvogadoField As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado)

        Private ideAdvogadoFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.vlrDespCustasFieldSpecified = False
            Me.vlrDespAdvogadosFieldSpecified = False
            Me.ideAdvogadoFieldSpecified = False
        End Sub

        Public Property vlrDespCustas() As Decimal
            Get
                Return Me.vlrDespCustasField
            End Get
            Set
                Me.vlrDespCustasField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrDespCustasSpecified() As Boolean
            Get
                Return Me.vlrDespCustasFieldSpecified
            End Get
            Set
                Me.vlrDespCustasFieldSpecified = value
            End Set
        End Property

        Public Property vlrDespAdvogados() As Decimal
            Get
                Return Me.vlrDespAdvogadosField
            End Get
            Set
                Me.vlrDespAdvogadosField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrDespAdvogadosSpecified() As Boolean
            Get
                Return Me.vlrDespAdvogadosFieldSpecified
            End Get
            Set
                Me.vlrDespAdvogadosFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The entries are flattened into repeated ideAdvogado elements under this node. An empty
        ''' list with its flag set writes no entries.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ideAdvogado")> _
        Public Property ideAdvogado() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado)
            Get
                Return Me.ideAdvogadoField
            End Get
            Set
                Me.ideAdvogadoField = value
            End Set
        End Property

        ''' <summary>
        ''' If this is False, the whole list is left out of the output, and on read it is True only
        ''' when at least one ideAdvogado element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideAdvogadoSpecified() As Boolean
            Get
                Return Me.ideAdvogadoFieldSpecified
            End Get
            Set
                Me.ideAdvogadoFieldSpecified = value
            End Set
        End Property
    End Class

End Namespace
