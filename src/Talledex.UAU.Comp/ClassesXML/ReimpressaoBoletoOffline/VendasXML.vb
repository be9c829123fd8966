' Holds one sale contract record as a flat set of typed values that XmlSerializer writes to XML
' and reads back, and it does nothing beyond storing and returning each value. With no root
' attribute set, serialization uses the class name, VendasXML, as the root element, with one child
' element per property. Each property reads and writes only its own private field, so no property
' depends on another and callers can assign values in any order. The one ordering need is that
' every property backed by a Nullable field must be assigned before serializing, because writing
' reads every getter.
Namespace ClassesXML.ReimpressaoBoletoOffline
''' <summary>
''' XmlSerializer maps each public read/write property to one unqualified child element, in
''' declaration order. It also needs the implicit public parameterless constructor. Renaming or
''' reordering a property changes the element name or position expected in files already written.
''' </summary>
Public Class VendasXML

    ''' <summary>
    ''' Fields declared Nullable start with no value, but each property exposes only the underlying
    ''' type. That empty state can therefore never be written to XML; reading it throws instead, and
    ''' once set it cannot be cleared through the property. Fields of plain value types start at 0,
    ''' False or Date.MinValue and are always written.
    ''' </summary>
    Private _Empresa As Short
    ''' <summary>
    ''' Held exactly as given, with no trimming, length limit or format check. This holds for every
    ''' String field in the class, because each setter is a bare assignment.
    ''' </summary>
    Private _Obra As String
    ''' <summary>
    ''' The Integer range is -2147483648 to 2147483647, written as xs:int. A file holding a number
    ''' beyond that range cannot be deserialized into this field.
    ''' </summary>
    Private _Numero As Integer
    ''' <summary>
    ''' Contrato through Desconto form one run of Nullable fields, and each needs a value before
    ''' export. Empresa and Numero above are plain types and do not.
    ''' </summary>
    Private _Contrato As Nullable(Of Integer)
    Private _Vendedor As Nullable(Of Integer)
    ''' <summary>
    ''' Typed as a number although its property is String. The conversion between the two happens
    ''' inside the property, so this field never holds text, only an Integer or no value.
    ''' </summary>
    Private _Cliente As Nullable(Of Integer)
    ''' <summary>
    ''' Nothing in the class ties ValorTotal to Juros, Multa, Desconto or Acrescimo. Each is stored
    ''' on its own, so a total of 1000 set alongside Juros of 50 stays 1000 until a caller assigns a
    ''' new total.
    ''' </summary>
    Private _ValorTotal As Nullable(Of Double)
    Private _Juros As Nullable(Of Double)
    Private _Multa As Nullable(Of Double)
    Private _Desconto As Nullable(Of Double)
    ''' <summary>
    ''' A Nothing string is omitted from the XML, while an empty string is written as an empty
    ''' element. After reading back, a missing element leaves the field Nothing, so the two cases
    ''' stay distinct.
    ''' </summary>
    Private _User As String
    Private _IntExt As String
    ''' <summary>
    ''' First of the Nullable(Of Date) fields. Among all date fields, only _DataCad is a plain Date;
    ''' every other one must be assigned before export.
    ''' </summary>
    Private _Data As Nullable(Of Date)
    ''' <summary>
    ''' Nullable(Of Byte), like _PlanoIndexador, _JurContrato, _Adiantamento, _ReajusteAnual,
    ''' _GerarResiduo and _Anexos. The remaining Byte fields are plain and export 0 when untouched.
    ''' </summary>
    Private _Status As Nullable(Of Byte)
    ''' <summary>
    ''' Stored apart from _Status, so setting one never updates the other. As a String it may stay
    ''' Nothing, while _Status must be assigned.
    ''' </summary>
    Private _UserStatus As String
    Private _Acrescimo As Nullable(Of Double)
    Private _PlanoIndexador As Nullable(Of Byte)
    Private _JurContrato As Nullable(Of Byte)
    Private _Adiantamento As Nullable(Of Byte)
    Private _StatusEscritura As String
    Private _StatusCobranca As String
    Private _ValorCorretagem As Nullable(Of Double)
    Private _ValorLiberarCorretor As Nullable(Of Double)
    Private _ReajusteAnual As Nullable(Of Byte)
    Private _GerarResiduo As Nullable(Of Byte)
    ''' <summary>
    ''' Like _Empresa, the plain Short fields _CarenciaAtraso, _RetroagirIdx,
    ''' _CarenciaAtrasoCorrecao and _PeriodoMesJuros start at 0 and always appear in the output.
    ''' _CodDvg, _NumFin and _PeriodoMesReajuste are the Nullable(Of Short) ones that must be set
    ''' first.
    ''' </summary>
    Private _CarenciaAtraso As Short
    Private _RetroagirIdx As Short
    Private _DataBaseResiduo As Nullable(Of Date)
    ''' <summary>
    ''' A plain Byte, as is every Byte field from here to the end except _Anexos. A new record
    ''' therefore exports 0 for these without any assignment.
    ''' </summary>
    Private _CorrecaoAtr As Byte
    Private _CorrecaoProRata As Byte
    Private _Anexos As Nullable(Of Byte)
    ''' <summary>
    ''' _DataCessao and _DataCancel are independent Nullable dates. Nothing here orders them or
    ''' compares them with _DataCad or the contract start and end dates.
    ''' </summary>
    Private _DataCessao As Nullable(Of Date)
    Private _DataCancel As Nullable(Of Date)
    Private _CodDvg As Nullable(Of Short)
    Private _NumFin As Nullable(Of Short)
    Private _AniversarioContr As Byte
    Private _CobrarTaxaBoleto As Byte
    Private _DataCad As Date
    Private _AlmoxCentral As Byte
    Private _ObraFiscal As String
    Private _TipoVenda As Byte
    Private _DiaRepasse As Byte
    ''' <summary>
    ''' The provision amounts here, and the Baixa and Cessao ones further down, are all plain
    ''' Doubles. They start at 0 and are written even when never set. No sum or cap links them, so a
    ''' Baixa value larger than its base amount is kept as given.
    ''' </summary>
    Private _ValorProvisaoCurto As Double
    Private _ValorProvisaoLongo As Double
    ''' <summary>
    ''' Linked to the two amounts above only by name. The class does not require a text here when an
    ''' amount is non-zero, and a Nothing value simply drops the element.
    ''' </summary>
    Private _CapProvisaoCurto As String
    Private _CapProvisaoLongo As String
    Private _CarenciaAtrasoCorrecao As Short
    Private _AntecipaCorrecao As Byte
    Private _CobrarJurosRecPosChave As Byte
    Private _DataIniContrato As Nullable(Of Date)
    Private _DataFimContrato As Nullable(Of Date)
    ''' <summary>
    ''' A plain Byte, while _DataFianca and _ValorFianca are Nullable. A record left untouched
    ''' exports 0 for this field, yet fails on those two.
    ''' </summary>
    Private _TipoFianca As Byte
    ''' <summary>
    ''' Three separate text fields, each written as its own element. They are never joined or split
    ''' here, so text longer than one field does not flow into the next.
    ''' </summary>
    Private _Txt1Fianca As String
    Private _Txt2Fianca As String
    Private _Txt3Fianca As String
    Private _DataFianca As Nullable(Of Date)
    Private _ValorFianca As Nullable(Of Double)
    Private _NomeSegIncendio As String
    Private _ApoliceSegIncendio As String
    Private _ValorSegIncendio As Nullable(Of Double)
    Private _DataVencimentoSegIncendio As Nullable(Of Date)
    ''' <summary>
    ''' Boolean fields start as False and are written as false when untouched. A reader of the file
    ''' therefore cannot tell a flag that was never set from one set to False.
    ''' </summary>
    Private _MultaFracionada As Boolean
    Private _AntecipaJurosLinear As Boolean
    ''' <summary>
    ''' A plain Double, unlike _Desconto, which is Nullable. This one exports 0 when unset, while
    ''' Desconto throws.
    ''' </summary>
    Private _ValorDescontoImposto As Double
    Private _PeriodoMesReajuste As Nullable(Of Short)
    ''' <summary>
    ''' The history texts here and _HistLancBaixaProvisao below are kept as given. A CR LF pair
    ''' inside one comes back as a single LF after reading, because XML parsing normalizes line
    ''' ends.
    ''' </summary>
    Private _HistLanc As String
    Private _HistLancRec As String
    Private _HistLancJurosCorrecao As String
    Private _ZerarCorrecaoNegativa As Boolean
    Private _JuroAtrasoMensal As Boolean
    Private _CorrecaoCrescente As Boolean
    Private _SPEDPisCofins As Boolean
    Private _CorrecaoAtrasoPerson As Boolean
    ''' <summary>
    ''' Kept as text rather than a number, so leading zeros and separators survive a round trip.
    ''' Cliente, stored as an Integer, loses them.
    ''' </summary>
    Private _ContratoCEF As String
    Private _Atividade As Byte
    ''' <summary>
    ''' None of these four is derived from _ValorProvisaoCurto or _ValorProvisaoLongo. A caller sets
    ''' each one directly, and any left alone exports 0.
    ''' </summary>
    Private _ValorProvisaoCurtoBaixa As Double
    Private _ValorProvisaoLongoBaixa As Double
    Private _ValorProvisaoCurtoCessao As Double
    Private _ValorProvisaoLongoCessao As Double
    Private _CapProvisaoCurtoBaixa As String
    Private _CapProvisaoLongoBaixa As String
    Private _HistLancBaixaProvisao As String
    ''' <summary>
    ''' The only Nullable field after _PeriodoMesReajuste. Every field from _JurosAnual to the end
    ''' is a plain type with a default value.
    ''' </summary>
    Private _Validador As Nullable(Of Double)
    Private _JurosAnual As Byte
    Private _PeriodoMesJuros As Short
    Private _ValorPrestacaoServico As Double
    ''' <summary>
    ''' Declared last and, through its property, written as the final child element of each record.
    ''' </summary>
    Private _AnteciparCorrecaoProximoPeriodo As Boolean

    ''' <summary>
    ''' Plain Short: values outside -32768 to 32767 cannot be assigned, and unset records export 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Empresa() As Short
        Get
            ' Returns the Short directly with no conversion, so reading this property never
            ' throws, even on a fresh instance.
            Return Me._Empresa
        End Get
        Set(ByVal value As Short)
            Me._Empresa = value
        End Set
    End Property

    ''' <summary>
    ''' Unqualified form keeps this child element, like every other one here, out of any default
    ''' namespace the serializer may be given for the root element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Obra() As String
        Get
            Return Me._Obra
        End Get
        Set(ByVal value As String)
            Me._Obra = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Integer, so an unset record is written with 0 rather than failing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Numero() As Integer
        Get
            Return Me._Numero
        End Get
        Set(ByVal value As Integer)
            Me._Numero = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by a Nullable(Of Integer) but exposed as Integer, so the getter relies on an implicit
    ''' narrowing conversion that compiles only with Option Strict Off. If the field was never
    ''' assigned, that conversion throws InvalidOperationException. XmlSerializer reads every getter
    ''' while writing, so one unset nullable-backed property stops the whole record from
    ''' serializing. Assign it before export.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Contrato() As Integer
        Get
            Return Me._Contrato
        End Get
        Set(ByVal value As Integer)
            ' Assigning wraps the Integer in the Nullable, so after any set HasValue is True and
            ' the getter stops throwing. Assigning 0 counts as set: it exports 0 instead of
            ' failing.
            Me._Contrato = value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable(Of Integer) backing as Contrato. Deserializing calls a setter only for
    ''' elements present in the file. An object read from a file without a Vendedor element
    ''' therefore cannot be serialized again until Vendedor is assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Vendedor() As Integer
        Get
            Return Me._Vendedor
        End Get
        Set(ByVal value As Integer)
            Me._Vendedor = value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as Nullable(Of Integer) but exposed as String. Text given to the setter
    ''' must convert to an Integer, or the assignment throws InvalidCastException. Reading returns
    ''' the number as text, so formatting is not kept: "0042" set here reads back and serializes as
    ''' "42".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Cliente() As String
        Get
            Return Me._Cliente
        End Get
        Set(ByVal value As String)
            ' During deserialization, the element text passes through this setter. A non-numeric
            ' or empty Cliente element therefore makes reading the whole record fail with an
            ' exception, not just this value.
            Me._Cliente = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Double) underneath; an unassigned total throws when read, it does not come out
    ''' as 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorTotal() As Double
        Get
            Return Me._ValorTotal
        End Get
        Set(ByVal value As Double)
            Me._ValorTotal = value
        End Set
    End Property

    ''' <summary>
    ''' Doubles are written in a culture-independent form with a dot as the decimal separator. For
    ''' example, 12.5 is written as 12.5 whatever the regional settings of the machine that runs the
    ''' export.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Juros() As Double
        Get
            Return Me._Juros
        End Get
        Set(ByVal value As Double)
            Me._Juros = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable-backed like Juros and Desconto. A record still needs Multa assigned, 0 included,
    ''' before it can be written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Multa() As Double
        Get
            Return Me._Multa
        End Get
        Set(ByVal value As Double)
            Me._Multa = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Desconto() As Double
        Get
            Return Me._Desconto
        End Get
        Set(ByVal value As Double)
            Me._Desconto = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property User() As String
        Get
            Return Me._User
        End Get
        Set(ByVal value As String)
            Me._User = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property IntExt() As String
        Get
            Return Me._IntExt
        End Get
        Set(ByVal value As String)
            Me._IntExt = value
        End Set
    End Property

    ''' <summary>
    ''' DataType "date" makes XmlSerializer write only the calendar day, as yyyy-MM-dd. A value with
    ''' a time of 14:30 loses the time and comes back at 00:00 after a round trip. The backing field
    ''' is Nullable(Of Date), so it must be set before serializing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property Data() As Date
        Get
            Return Me._Data
        End Get
        Set(ByVal value As Date)
            ' Keeps the full value, time included. The time is dropped only when serializing, so
            ' before export the getter still returns exactly what was assigned.
            Me._Data = value
        End Set
    End Property

    ''' <summary>
    ''' Byte properties accept only 0 to 255 and are written as xs:unsignedByte. A file holding 300
    ''' for one of them fails to deserialize. The backing field here is Nullable(Of Byte), so it
    ''' must be assigned before export.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Status() As Byte
        Get
            Return Me._Status
        End Get
        Set(ByVal value As Byte)
            Me._Status = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property UserStatus() As String
        Get
            Return Me._UserStatus
        End Get
        Set(ByVal value As String)
            Me._UserStatus = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Double) backing, so, like ValorTotal, it throws when read while unset instead of
    ''' giving 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Acrescimo() As Double
        Get
            Return Me._Acrescimo
        End Get
        Set(ByVal value As Double)
            Me._Acrescimo = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property PlanoIndexador() As Byte
        Get
            Return Me._PlanoIndexador
        End Get
        Set(ByVal value As Byte)
            Me._PlanoIndexador = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property JurContrato() As Byte
        Get
            Return Me._JurContrato
        End Get
        Set(ByVal value As Byte)
            Me._JurContrato = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Adiantamento() As Byte
        Get
            Return Me._Adiantamento
        End Get
        Set(ByVal value As Byte)
            Me._Adiantamento = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as text, separate from the numeric Status. Assigning StatusEscritura or
    ''' StatusCobranca never changes Status, and the reverse is also true.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property StatusEscritura() As String
        Get
            Return Me._StatusEscritura
        End Get
        Set(ByVal value As String)
            Me._StatusEscritura = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property StatusCobranca() As String
        Get
            Return Me._StatusCobranca
        End Get
        Set(ByVal value As String)
            Me._StatusCobranca = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorCorretagem() As Double
        Get
            Return Me._ValorCorretagem
        End Get
        Set(ByVal value As Double)
            Me._ValorCorretagem = value
        End Set
    End Property

    ''' <summary>
    ''' No rule ties ValorLiberarCorretor to ValorCorretagem. Each holds whatever was last assigned,
    ''' and both are Nullable, so both need values before export.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorLiberarCorretor() As Double
        Get
            Return Me._ValorLiberarCorretor
        End Get
        Set(ByVal value As Double)
            Me._ValorLiberarCorretor = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ReajusteAnual() As Byte
        Get
            Return Me._ReajusteAnual
        End Get
        Set(ByVal value As Byte)
            Me._ReajusteAnual = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property GerarResiduo() As Byte
        Get
            Return Me._GerarResiduo
        End Get
        Set(ByVal value As Byte)
            Me._GerarResiduo = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Short: written as 0 when never set.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CarenciaAtraso() As Short
        Get
            Return Me._CarenciaAtraso
        End Get
        Set(ByVal value As Short)
            Me._CarenciaAtraso = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Short that accepts negative values down to -32768. No sign or range check is made
    ''' beyond what the type allows.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property RetroagirIdx() As Short
        Get
            Return Me._RetroagirIdx
        End Get
        Set(ByVal value As Short)
            Me._RetroagirIdx = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable-backed date: a contract without this date still needs a value assigned, or the
    ''' getter throws during export.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataBaseResiduo() As Date
        Get
            Return Me._DataBaseResiduo
        End Get
        Set(ByVal value As Date)
            Me._DataBaseResiduo = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Byte, so a new record exports 0 here without any assignment, unlike the
    ''' Nullable-backed Byte properties such as Status.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CorrecaoAtr() As Byte
        Get
            Return Me._CorrecaoAtr
        End Get
        Set(ByVal value As Byte)
            Me._CorrecaoAtr = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CorrecaoProRata() As Byte
        Get
            Return Me._CorrecaoProRata
        End Get
        Set(ByVal value As Byte)
            Me._CorrecaoProRata = value
        End Set
    End Property

    ''' <summary>
    ''' The one Nullable(Of Byte) among the later Byte properties. Unlike CorrecaoAtr or
    ''' AniversarioContr, it must be set before export or serialization fails at this getter.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Anexos() As Byte
        Get
            Return Me._Anexos
        End Get
        Set(ByVal value As Byte)
            Me._Anexos = value
        End Set
    End Property

    ''' <summary>
    ''' Same constraint as DataBaseResiduo: the getter throws if the cession date was never
    ''' assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataCessao() As Date
        Get
            Return Me._DataCessao
        End Get
        Set(ByVal value As Date)
            Me._DataCessao = value
        End Set
    End Property

    ''' <summary>
    ''' Same constraint as DataBaseResiduo: the getter throws if the cancellation date was never
    ''' assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataCancel() As Date
        Get
            Return Me._DataCancel
        End Get
        Set(ByVal value As Date)
            Me._DataCancel = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Short) underneath, range -32768 to 32767; must be assigned before the getter is
    ''' read.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CodDvg() As Short
        Get
            Return Me._CodDvg
        End Get
        Set(ByVal value As Short)
            Me._CodDvg = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Short), like CodDvg. It must be set before export even when 0 is the value to
    ''' write.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property NumFin() As Short
        Get
            Return Me._NumFin
        End Get
        Set(ByVal value As Short)
            Me._NumFin = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property AniversarioContr() As Byte
        Get
            Return Me._AniversarioContr
        End Get
        Set(ByVal value As Byte)
            Me._AniversarioContr = value
        End Set
    End Property

    ''' <summary>
    ''' A Byte rather than a Boolean. Any value from 0 to 255 is kept and written as a number, never
    ''' as true or false.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CobrarTaxaBoleto() As Byte
        Get
            Return Me._CobrarTaxaBoleto
        End Get
        Set(ByVal value As Byte)
            Me._CobrarTaxaBoleto = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other dates, the backing field is a plain Date. An unset value is therefore
    ''' written as Date.MinValue, 0001-01-01, instead of making serialization fail.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataCad() As Date
        Get
            Return Me._DataCad
        End Get
        Set(ByVal value As Date)
            Me._DataCad = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property AlmoxCentral() As Byte
        Get
            Return Me._AlmoxCentral
        End Get
        Set(ByVal value As Byte)
            Me._AlmoxCentral = value
        End Set
    End Property

    ''' <summary>
    ''' Stored separately from Obra, so setting one leaves the other unchanged, and either may be
    ''' Nothing on its own.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ObraFiscal() As String
        Get
            Return Me._ObraFiscal
        End Get
        Set(ByVal value As String)
            Me._ObraFiscal = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Byte. The class gives its values no meaning and accepts anything from 0 to 255.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property TipoVenda() As Byte
        Get
            Return Me._TipoVenda
        End Get
        Set(ByVal value As Byte)
            Me._TipoVenda = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property DiaRepasse() As Byte
        Get
            Return Me._DiaRepasse
        End Get
        Set(ByVal value As Byte)
            Me._DiaRepasse = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorProvisaoCurto() As Double
        Get
            Return Me._ValorProvisaoCurto
        End Get
        Set(ByVal value As Double)
            Me._ValorProvisaoCurto = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorProvisaoLongo() As Double
        Get
            Return Me._ValorProvisaoLongo
        End Get
        Set(ByVal value As Double)
            Me._ValorProvisaoLongo = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CapProvisaoCurto() As String
        Get
            Return Me._CapProvisaoCurto
        End Get
        Set(ByVal value As String)
            Me._CapProvisaoCurto = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CapProvisaoLongo() As String
        Get
            Return Me._CapProvisaoLongo
        End Get
        Set(ByVal value As String)
            Me._CapProvisaoLongo = value
        End Set
    End Property

    ''' <summary>
    ''' Separate from CarenciaAtraso. Both are plain Short, start at 0 and are always written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CarenciaAtrasoCorrecao() As Short
        Get
            Return Me._CarenciaAtrasoCorrecao
        End Get
        Set(ByVal value As Short)
            Me._CarenciaAtrasoCorrecao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property AntecipaCorrecao() As Byte
        Get
            Return Me._AntecipaCorrecao
        End Get
        Set(ByVal value As Byte)
            Me._AntecipaCorrecao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CobrarJurosRecPosChave() As Byte
        Get
            Return Me._CobrarJurosRecPosChave
        End Get
        Set(ByVal value As Byte)
            Me._CobrarJurosRecPosChave = value
        End Set
    End Property

    ''' <summary>
    ''' The start and end dates are each stored as Nullable(Of Date). Both must be assigned before
    ''' export, and only the day part is written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataIniContrato() As Date
        Get
            Return Me._DataIniContrato
        End Get
        Set(ByVal value As Date)
            Me._DataIniContrato = value
        End Set
    End Property

    ''' <summary>
    ''' Read and written independently of DataIniContrato. Nothing checks their order, so an end
    ''' date earlier than the start date is kept as given.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataFimContrato() As Date
        Get
            Return Me._DataFimContrato
        End Get
        Set(ByVal value As Date)
            Me._DataFimContrato = value
        End Set
    End Property

    ''' <summary>
    ''' Exports 0 when untouched, while DataFianca and ValorFianca, which follow in the output,
    ''' throw in that state. Setting TipoFianca alone is therefore not enough to export a record.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property TipoFianca() As Byte
        Get
            Return Me._TipoFianca
        End Get
        Set(ByVal value As Byte)
            Me._TipoFianca = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Txt1Fianca() As String
        Get
            Return Me._Txt1Fianca
        End Get
        Set(ByVal value As String)
            Me._Txt1Fianca = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Txt2Fianca() As String
        Get
            Return Me._Txt2Fianca
        End Get
        Set(ByVal value As String)
            Me._Txt2Fianca = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Txt3Fianca() As String
        Get
            Return Me._Txt3Fianca
        End Get
        Set(ByVal value As String)
            Me._Txt3Fianca = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable-backed date, like DataVencimentoSegIncendio; both must be assigned before export
    ''' and are written as a day without time.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataFianca() As Date
        Get
            Return Me._DataFianca
        End Get
        Set(ByVal value As Date)
            Me._DataFianca = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable-backed, like ValorSegIncendio; both must be assigned even when the contract has no
    ''' guarantee or insurance.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorFianca() As Double
        Get
            Return Me._ValorFianca
        End Get
        Set(ByVal value As Double)
            Me._ValorFianca = value
        End Set
    End Property

    ''' <summary>
    ''' NomeSegIncendio and ApoliceSegIncendio are Strings and may stay Nothing. ValorSegIncendio
    ''' and DataVencimentoSegIncendio, by contrast, must be assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property NomeSegIncendio() As String
        Get
            Return Me._NomeSegIncendio
        End Get
        Set(ByVal value As String)
            Me._NomeSegIncendio = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ApoliceSegIncendio() As String
        Get
            Return Me._ApoliceSegIncendio
        End Get
        Set(ByVal value As String)
            Me._ApoliceSegIncendio = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorSegIncendio() As Double
        Get
            Return Me._ValorSegIncendio
        End Get
        Set(ByVal value As Double)
            Me._ValorSegIncendio = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataVencimentoSegIncendio() As Date
        Get
            Return Me._DataVencimentoSegIncendio
        End Get
        Set(ByVal value As Date)
            Me._DataVencimentoSegIncendio = value
        End Set
    End Property

    ''' <summary>
    ''' Booleans are written as "true" or "false" and default to False when not set.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property MultaFracionada() As Boolean
        Get
            Return Me._MultaFracionada
        End Get
        Set(ByVal value As Boolean)
            Me._MultaFracionada = value
        End Set
    End Property

    ''' <summary>
    ''' On reading, xs:boolean also accepts 1 and 0. A file holding 1 here reads back as True and is
    ''' written out again as true.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property AntecipaJurosLinear() As Boolean
        Get
            Return Me._AntecipaJurosLinear
        End Get
        Set(ByVal value As Boolean)
            Me._AntecipaJurosLinear = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorDescontoImposto() As Double
        Get
            Return Me._ValorDescontoImposto
        End Get
        Set(ByVal value As Double)
            Me._ValorDescontoImposto = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Short) underneath, unlike PeriodoMesJuros, which is a plain Short and writes 0
    ''' when unset.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property PeriodoMesReajuste() As Short
        Get
            Return Me._PeriodoMesReajuste
        End Get
        Set(ByVal value As Short)
            Me._PeriodoMesReajuste = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property HistLanc() As String
        Get
            Return Me._HistLanc
        End Get
        Set(ByVal value As String)
            Me._HistLanc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property HistLancRec() As String
        Get
            Return Me._HistLancRec
        End Get
        Set(ByVal value As String)
            Me._HistLancRec = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property HistLancJurosCorrecao() As String
        Get
            Return Me._HistLancJurosCorrecao
        End Get
        Set(ByVal value As String)
            Me._HistLancJurosCorrecao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ZerarCorrecaoNegativa() As Boolean
        Get
            Return Me._ZerarCorrecaoNegativa
        End Get
        Set(ByVal value As Boolean)
            Me._ZerarCorrecaoNegativa = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property JuroAtrasoMensal() As Boolean
        Get
            Return Me._JuroAtrasoMensal
        End Get
        Set(ByVal value As Boolean)
            Me._JuroAtrasoMensal = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CorrecaoCrescente() As Boolean
        Get
            Return Me._CorrecaoCrescente
        End Get
        Set(ByVal value As Boolean)
            Me._CorrecaoCrescente = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property SPEDPisCofins() As Boolean
        Get
            Return Me._SPEDPisCofins
        End Get
        Set(ByVal value As Boolean)
            Me._SPEDPisCofins = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CorrecaoAtrasoPerson() As Boolean
        Get
            Return Me._CorrecaoAtrasoPerson
        End Get
        Set(ByVal value As Boolean)
            Me._CorrecaoAtrasoPerson = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ContratoCEF() As String
        Get
            Return Me._ContratoCEF
        End Get
        Set(ByVal value As String)
            Me._ContratoCEF = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Atividade() As Byte
        Get
            Return Me._Atividade
        End Get
        Set(ByVal value As Byte)
            Me._Atividade = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorProvisaoCurtoBaixa() As Double
        Get
            Return Me._ValorProvisaoCurtoBaixa
        End Get
        Set(ByVal value As Double)
            Me._ValorProvisaoCurtoBaixa = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorProvisaoLongoBaixa() As Double
        Get
            Return Me._ValorProvisaoLongoBaixa
        End Get
        Set(ByVal value As Double)
            Me._ValorProvisaoLongoBaixa = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorProvisaoCurtoCessao() As Double
        Get
            Return Me._ValorProvisaoCurtoCessao
        End Get
        Set(ByVal value As Double)
            Me._ValorProvisaoCurtoCessao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorProvisaoLongoCessao() As Double
        Get
            Return Me._ValorProvisaoLongoCessao
        End Get
        Set(ByVal value As Double)
            Me._ValorProvisaoLongoCessao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CapProvisaoCurtoBaixa() As String
        Get
            Return Me._CapProvisaoCurtoBaixa
        End Get
        Set(ByVal value As String)
            Me._CapProvisaoCurtoBaixa = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property CapProvisaoLongoBaixa() As String
        Get
            Return Me._CapProvisaoLongoBaixa
        End Get
        Set(ByVal value As String)
            Me._CapProvisaoLongoBaixa = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property HistLancBaixaProvisao() As String
        Get
            Return Me._HistLancBaixaProvisao
        End Get
        Set(ByVal value As String)
            Me._HistLancBaixaProvisao = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Double) underneath; reading before assignment throws.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Validador() As Double
        Get
            Return Me._Validador
        End Get
        Set(ByVal value As Double)
            Me._Validador = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Byte written as a number. A value of 2 is kept as 2, not reduced to a yes or no.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property JurosAnual() As Byte
        Get
            Return Me._JurosAnual
        End Get
        Set(ByVal value As Byte)
            Me._JurosAnual = value
        End Set
    End Property

    ''' <summary>
    ''' These last accessors use the field name without Me., which refers to the same instance field
    ''' as the Me.-qualified form used above.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property PeriodoMesJuros() As Short
        Get
            Return _PeriodoMesJuros
        End Get
        Set(ByVal value As Short)
            _PeriodoMesJuros = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Double, written as 0 when never set. NaN or infinity assigned here is written as
    ''' NaN, INF or -INF and reads back as the same value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorPrestacaoServico() As Double
        Get
            Return _ValorPrestacaoServico
        End Get
        Set(ByVal value As Double)
            _ValorPrestacaoServico = value
        End Set
    End Property

    ''' <summary>
    ''' Declared last, so this is the final child element written for each record.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property AnteciparCorrecaoProximoPeriodo() As Boolean
        Get
            Return _AnteciparCorrecaoProximoPeriodo
        End Get
        Set(ByVal value As Boolean)
            _AnteciparCorrecaoProximoPeriodo = value
        End Set
    End Property
End Class
End Namespace
