' Holds one sale record as a flat set of public read/write properties so that
' System.Xml.Serialization.XmlSerializer can turn it into XML elements and back, each element
' named after its property. Part of the properties are plain auto-properties with the usual
' defaults, while the rest keep their value in a private Nullable field that starts as Nothing.
' Those backed getters return the field's Value, so each such property must be assigned, by code
' or by a matching element during deserialization, before it is read or the object is serialized.
' Properties marked with the date data type travel as calendar dates only.
Namespace ClassesXML.ReimpressaoBoletoOffline
    Public Class VendasRecebidasXML
        ''' <summary>
        ''' Backing stores for the properties that have explicit Get/Set blocks; each stays Nothing
        ''' until its setter runs. Reading Value while a field is Nothing throws
        ''' InvalidOperationException, so a fresh instance serialized without assigning, say,
        ''' Contrato fails as soon as the serializer calls that getter.
        ''' </summary>
        Private _Contrato As Integer?
        Private _Vendedor As Integer?
        Private _Cliente As Integer?
        Private _ValorTotal As Double?
        Private _Juros As Double?
        Private _Multa As Double?
        Private _Desconto As Double?
        Private _Data As Date?
        Private _Status As Byte?
        Private _Acrescimo As Double?
        Private _PlanoIndexador As Byte?
        Private _JurContrato As Byte?
        Private _Adiantamento As Byte?
        Private _ValorCorretagem As Double?
        Private _ValorLiberarCorretor As Double?
        Private _ReajusteAnual As Byte?
        Private _GerarResiduo As Byte?
        Private _DataBaseResiduo As Date?
        Private _Anexos As Byte?
        Private _DataCessao As Date?
        Private _DataCancel As Date?
        ''' <summary>
        ''' Short and Int16 are the same type, so the CodDvg, NumFin and PeriodoMesReajuste
        ''' properties move values in and out of these fields with no conversion or range change.
        ''' </summary>
        Private _CodDvg As Short?
        Private _NumFin As Short?
        Private _DataIniContrato As Date?
        Private _DataFimContrato As Date?
        Private _DataFianca As Date?
        Private _ValorFianca As Double?
        Private _ValorSegIncendio As Double?
        Private _DataVencimentoSegIncendio As Date?
        Private _PeriodoMesReajuste As Short?
        Private _Validador As Double?

        ''' <summary>
        ''' Auto-property with no Nullable backing: an unassigned instance reads 0 here and is
        ''' serialized as 0, unlike Contrato below, which throws until it has been set.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Empresa As Int16
        ''' <summary>
        ''' A String left as Nothing produces no element at all when serialized, and a missing
        ''' element deserializes back to Nothing, so empty text and absent text are different
        ''' states.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Obra As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Numero As Int32
        ''' <summary>
        ''' The setter widens the Int32 into the Nullable field and the getter unwraps it; once
        ''' assigned, nothing in this class can return the field to Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Contrato As Int32
            Get
                Return _Contrato.Value
            End Get
            Set(value As Int32)
                _Contrato = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Vendedor As Int32
            Get
                Return _Vendedor.Value
            End Get
            Set(value As Int32)
                _Vendedor = value
            End Set
        End Property
        ''' <summary>
        ''' Exposed as a String but stored as an Integer: the setter converts with CInt and the
        ''' getter formats with CStr. Non-numeric text makes CInt throw InvalidCastException, and
        ''' leading zeros do not survive, e.g. setting "007" stores 7 and reading back gives "7", so
        ''' the XML written out can differ from the XML read in.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Cliente As String
            Get
                Return CStr(_Cliente.Value)
            End Get
            Set(value As String)
                _Cliente = CInt(value)
            End Set
        End Property
        ''' <summary>
        ''' XmlSerializer writes Double values in a culture-invariant format, so the decimal
        ''' separator is always a point whatever the machine culture is.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorTotal As Double
            Get
                Return _ValorTotal.Value
            End Get
            Set(value As Double)
                _ValorTotal = value
            End Set
        End Property
        ''' <summary>
        ''' No amount is derived here: ValorTotal is not computed from Juros, Multa or Desconto and
        ''' no sign is checked, so whatever the caller or the XML supplies is kept unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Juros As Double
            Get
                Return _Juros.Value
            End Get
            Set(value As Double)
                _Juros = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Multa As Double
            Get
                Return _Multa.Value
            End Get
            Set(value As Double)
                _Multa = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Desconto As Double
            Get
                Return _Desconto.Value
            End Get
            Set(value As Double)
                _Desconto = value
            End Set
        End Property
        ''' <summary>
        ''' User, IntExt and UserStatus are free text with no length or content rules in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property User As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property IntExt As String
        ''' <summary>
        ''' The date data type makes XmlSerializer write only the year-month-day part, so any time
        ''' of day is dropped on output and the value comes back at midnight on input. Because the
        ''' backing field starts as Nothing, an input document missing this element leaves the
        ''' property unreadable.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property Data As Date
            Get
                Return _Data.Value
            End Get
            Set(value As Date)
                _Data = value
            End Set
        End Property
        ''' <summary>
        ''' Byte properties accept only 0 through 255; an element holding 256 or a negative number
        ''' fails during deserialization instead of wrapping around.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Status As Byte
            Get
                Return _Status.Value
            End Get
            Set(value As Byte)
                _Status = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property UserStatus As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Acrescimo As Double
            Get
                Return _Acrescimo.Value
            End Get
            Set(value As Double)
                _Acrescimo = value
            End Set
        End Property
        ''' <summary>
        ''' PlanoIndexador, JurContrato and Adiantamento are validated only by the Byte range; any
        ''' value in 0 to 255 is stored as given.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property PlanoIndexador As Byte
            Get
                Return _PlanoIndexador.Value
            End Get
            Set(value As Byte)
                _PlanoIndexador = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property JurContrato As Byte
            Get
                Return _JurContrato.Value
            End Get
            Set(value As Byte)
                _JurContrato = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Adiantamento As Byte
            Get
                Return _Adiantamento.Value
            End Get
            Set(value As Byte)
                _Adiantamento = value
            End Set
        End Property
        ''' <summary>
        ''' StatusEscritura and StatusCobranca are auto-properties, so unlike Status they can stay
        ''' Nothing and are then simply left out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property StatusEscritura As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property StatusCobranca As String
        ''' <summary>
        ''' ValorCorretagem and ValorLiberarCorretor are stored independently; nothing here keeps
        ''' one within the other or requires both to be present.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorCorretagem As Double
            Get
                Return _ValorCorretagem.Value
            End Get
            Set(value As Double)
                _ValorCorretagem = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorLiberarCorretor As Double
            Get
                Return _ValorLiberarCorretor.Value
            End Get
            Set(value As Double)
                _ValorLiberarCorretor = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReajusteAnual As Byte
            Get
                Return _ReajusteAnual.Value
            End Get
            Set(value As Byte)
                _ReajusteAnual = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property GerarResiduo As Byte
            Get
                Return _GerarResiduo.Value
            End Get
            Set(value As Byte)
                _GerarResiduo = value
            End Set
        End Property
        ''' <summary>
        ''' Plain Int16 auto-properties: they default to 0 and hold -32768 through 32767, and an XML
        ''' value outside that range fails on deserialization.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CarenciaAtraso As Int16
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property RetroagirIdx As Int16
        ''' <summary>
        ''' Like Data, a date-only element backed by a Nullable field; a document without it still
        ''' deserializes, but reading the property afterwards, or serializing the object again,
        ''' throws.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property DataBaseResiduo As Date
            Get
                Return _DataBaseResiduo.Value
            End Get
            Set(value As Date)
                _DataBaseResiduo = value
            End Set
        End Property
        ''' <summary>
        ''' CorrecaoAtr and CorrecaoProRata default to 0 when never assigned, so a missing element
        ''' is indistinguishable from an explicit 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CorrecaoAtr As Byte
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CorrecaoProRata As Byte
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Anexos As Byte
            Get
                Return _Anexos.Value
            End Get
            Set(value As Byte)
                _Anexos = value
            End Set
        End Property
        ''' <summary>
        ''' DataCessao and DataCancel have no empty state a caller can read back: the getter either
        ''' returns a stored date or throws, so a record without such a date cannot be serialized
        ''' until some value is assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property DataCessao As Date
            Get
                Return _DataCessao.Value
            End Get
            Set(value As Date)
                _DataCessao = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property DataCancel As Date
            Get
                Return _DataCancel.Value
            End Get
            Set(value As Date)
                _DataCancel = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CodDvg As Int16
            Get
                Return _CodDvg.Value
            End Get
            Set(value As Int16)
                _CodDvg = value
            End Set
        End Property
        ''' <summary>
        ''' NumFin is backed like CodDvg; both must be set before serializing even when their value
        ''' is 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property NumFin As Int16
            Get
                Return _NumFin.Value
            End Get
            Set(value As Int16)
                _NumFin = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property AniversarioContr As Byte
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CobrarTaxaBoleto As Byte
        ''' <summary>
        ''' DataCad is an auto-property, so when never set it holds Date.MinValue and is written as
        ''' 0001-01-01 instead of failing like the backed dates.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property DataCad As Date
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property AlmoxCentral As Byte
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ObraFiscal As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property TipoVenda As Byte
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property DiaRepasse As Byte
        ''' <summary>
        ''' The provision amounts and their Cap strings are auto-properties; the amounts default to
        ''' 0 and the strings to Nothing, which leaves their elements out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorProvisaoCurto As Double
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorProvisaoLongo As Double
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CapProvisaoCurto As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CapProvisaoLongo As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CarenciaAtrasoCorrecao As Int16
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property AntecipaCorrecao As Byte
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CobrarJurosRecPosChave As Byte
        ''' <summary>
        ''' No order between DataIniContrato and DataFimContrato is enforced; either can be assigned
        ''' any date independently of the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property DataIniContrato As Date
            Get
                Return _DataIniContrato.Value
            End Get
            Set(value As Date)
                _DataIniContrato = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property DataFimContrato As Date
            Get
                Return _DataFimContrato.Value
            End Get
            Set(value As Date)
                _DataFimContrato = value
            End Set
        End Property
        ''' <summary>
        ''' TipoFianca and the three Txt Fianca strings are stored as given; nothing ties them to
        ''' DataFianca or ValorFianca, which are backed and must be assigned before serializing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property TipoFianca As Byte
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Txt1Fianca As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Txt2Fianca As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Txt3Fianca As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property DataFianca As Date
            Get
                Return _DataFianca.Value
            End Get
            Set(value As Date)
                _DataFianca = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorFianca As Double
            Get
                Return _ValorFianca.Value
            End Get
            Set(value As Double)
                _ValorFianca = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property NomeSegIncendio As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ApoliceSegIncendio As String
        ''' <summary>
        ''' ValorSegIncendio and DataVencimentoSegIncendio are backed fields, while NomeSegIncendio
        ''' and ApoliceSegIncendio are optional strings, so a record carries the amount and due date
        ''' even when the name is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorSegIncendio As Double
            Get
                Return _ValorSegIncendio.Value
            End Get
            Set(value As Double)
                _ValorSegIncendio = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property DataVencimentoSegIncendio As Date
            Get
                Return _DataVencimentoSegIncendio.Value
            End Get
            Set(value As Date)
                _DataVencimentoSegIncendio = value
            End Set
        End Property
        ''' <summary>
        ''' Boolean properties are written as true or false; when reading, XmlSerializer also
        ''' accepts 1 and 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property MultaFracionada As Boolean
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property AntecipaJurosLinear As Boolean
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorDescontoImposto As Double
        ''' <summary>
        ''' Backed Int16, so unlike the auto-property PeriodoMesJuros further down it has no default
        ''' of 0 and must be assigned before use.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property PeriodoMesReajuste As Int16
            Get
                Return _PeriodoMesReajuste.Value
            End Get
            Set(value As Int16)
                _PeriodoMesReajuste = value
            End Set
        End Property
        ''' <summary>
        ''' The history strings are plain text carried through unchanged; XmlSerializer escapes
        ''' characters such as &lt; and &amp; when writing them.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property HistLanc As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property HistLancRec As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property HistLancJurosCorrecao As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ZerarCorrecaoNegativa As Boolean
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property JuroAtrasoMensal As Boolean
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CorrecaoCrescente As Boolean
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property SPEDPisCofins As Boolean
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CorrecaoAtrasoPerson As Boolean
        ''' <summary>
        ''' ContratoCEF is kept as a String, so leading zeros and non-digit characters survive a
        ''' round trip, unlike Cliente, which passes through an Integer.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ContratoCEF As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Atividade As Byte
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorProvisaoCurtoBaixa As Double
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorProvisaoLongoBaixa As Double
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorProvisaoCurtoCessao As Double
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorProvisaoLongoCessao As Double
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CapProvisaoCurtoBaixa As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CapProvisaoLongoBaixa As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property HistLancBaixaProvisao As String
        ''' <summary>
        ''' Validador is backed like the other amounts, so it throws when read unset; nothing in
        ''' this class computes or checks it against the other values.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Validador As Double
            Get
                Return _Validador.Value
            End Get
            Set(value As Double)
                _Validador = value
            End Set
        End Property
        ''' <summary>
        ''' JurosAnual and PeriodoMesJuros are auto-properties defaulting to 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property JurosAnual As Byte
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property PeriodoMesJuros As Int16
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ValorPrestacaoServico As Double
        ''' <summary>
        ''' Although it carries no XmlElement attribute, this public read/write property is still
        ''' serialized by XmlSerializer as an element named after itself, and it reads False
        ''' whenever the element is absent.
        ''' </summary>
        Public Property AnteciparCorrecaoProximoPeriodo As Boolean

    End Class
End Namespace
