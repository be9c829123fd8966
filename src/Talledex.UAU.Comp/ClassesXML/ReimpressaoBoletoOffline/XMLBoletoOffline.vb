' Maps a person record, two receivable-record shapes, a reprinted-slip record and a reply to XML
' through XmlSerializer attributes. Only RetornoBoletoOffline refers to another class here: it
' owns a list of BoletoReimpresso items alongside a database identifier string. Every mapped
' member uses Unqualified form, so child elements carry no namespace even when the enclosing
' element has one. Many value-type properties sit on Nullable backing fields whose getters read
' .Value, so those properties must be assigned, either by code or by a matching XML element,
' before the object is serialized or read.
Imports System.Xml
Imports System.Xml.Serialization

Namespace ClassesXML.ReimpressaoBoletoOffline
    ''' <summary>
    ''' Person record. Properties with an explicit Nullable backing field throw
    ''' InvalidOperationException from their getter until set. Auto-properties such as Codigo,
    ''' TipoEndereco or Proprio instead fall back to 0, Nothing or False.
    ''' </summary>
    Public Class PessoasXML
        ''' <summary>
        ''' XmlSerializer ignores private fields. These fields only record whether the matching
        ''' public property has been assigned. The serializer calls every public getter, so a
        ''' PessoasXML whose Tipo was never set fails to serialize instead of writing a default 0.
        ''' </summary>
        Private _Tipo As Byte?
        Private _DataCad As DateTime?
        Private _DataNascimento As DateTime?
        Private _IntExt As Byte?
        Private _Status As Byte?
        Private _DataAlteracao As DateTime?
        Private _Anexos As Byte?
        Private _SiglaEmp As Short?
        Private _NumeroCid As Integer?
        Private _NumeroBrr As Integer?
        Private _NumeroLogr As Integer?
        Private _DataCadPortal As DateTime?

        ''' <summary>
        ''' Schema.XmlSchemaForm resolves through the System.Xml import. Unqualified keeps this
        ''' child element out of any target namespace.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Codigo As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Nome As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Tipo As Byte
            Get
                ' Throws InvalidOperationException while _Tipo is Nothing. After deserialization,
                ' that is the case when the source XML had no Tipo element.
                Return _Tipo.Value
            End Get
            Set(value As Byte)
                _Tipo = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Cpf As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Endereco As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoEndereco As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ComplementoEndereco As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Setor As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Cidade As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Uf As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Cep As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ReferenciaEndereco As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Proprio As Byte

        ''' <summary>
        ''' DataType date makes the serializer write and read only the calendar part. A value at
        ''' 14:30 comes back at midnight of the same day after a round trip.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCad As DateTime
            Get
                Return _DataCad.Value
            End Get
            Set(value As DateTime)
                _DataCad = value
            End Set
        End Property

        ''' <summary>
        ''' Like DataCad, this is date-only and throws when read before assignment.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataNascimento As DateTime
            Get
                Return _DataNascimento.Value
            End Get
            Set(value As DateTime)
                _DataNascimento = value
            End Set
        End Property

        ''' <summary>
        ''' Same nullable-backed pattern as Tipo, so a missing IntExt element leaves the getter
        ''' throwing.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property IntExt As Byte
            Get
                Return _IntExt.Value
            End Get
            Set(value As Byte)
                _IntExt = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property UsrCad As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property UsrAlt As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Status As Byte
            Get
                Return _Status.Value
            End Get
            Set(value As Byte)
                _Status = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Tratamento As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property SiglaObr As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Email As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property EndWWW As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Matricula As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property AtInat As Byte

        ''' <summary>
        ''' Date-only like DataCad, so any time of day on the alteration is dropped in the XML.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataAlteracao As DateTime
            Get
                Return _DataAlteracao.Value
            End Get
            Set(value As DateTime)
                _DataAlteracao = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NomeFantasia As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Anexos As Byte
            Get
                Return _Anexos.Value
            End Get
            Set(value As Byte)
                _Anexos = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property InscricaoMunicipal As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property InscricaoEstadual As String

        ''' <summary>
        ''' Short-valued, unlike the Byte status fields, and backed by Short? so it throws until
        ''' assigned.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property SiglaEmp As Short
            Get
                Return _SiglaEmp.Value
            End Get
            Set(value As Short)
                _SiglaEmp = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Login As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Senha As String

        ''' <summary>
        ''' NumeroCid, NumeroBrr and NumeroLogr all use Integer? backing, so each must be present in
        ''' the XML or set in code before the object is serialized.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroCid As Integer
            Get
                Return _NumeroCid.Value
            End Get
            Set(value As Integer)
                _NumeroCid = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroEnd As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroBrr As Integer
            Get
                Return _NumeroBrr.Value
            End Get
            Set(value As Integer)
                _NumeroBrr = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroLogr As Integer
            Get
                Return _NumeroLogr.Value
            End Get
            Set(value As Integer)
                _NumeroLogr = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CNAE As String

        ''' <summary>
        ''' Date-only and nullable-backed. An instance built in code without a DataCadPortal cannot
        ''' be serialized.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCadPortal As DateTime
            Get
                Return _DataCadPortal.Value
            End Get
            Set(value As DateTime)
                _DataCadPortal = value
            End Set
        End Property

        ''' <summary>
        ''' Plain Boolean auto-property. It is written as true or false and reads False when the
        ''' element is absent.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CadastradoPrefeituraGyn As Boolean

    End Class

    ''' <summary>
    ''' Receivable record. Its dates, the amounts ValorParcela, ValorDesconto, ValorRecebido and
    ''' ValorDescontoCondicional, Status and NumeroArquivo use the nullable-backed pattern, so they
    ''' throw until set. Every other member is an auto-property with a zero or Nothing default.
    ''' </summary>
    Public Class RecebAutoXML
        Private _DataEmissao As DateTime?
        Private _ValorParcela As Double?
        Private _Status As Integer?
        Private _DataGeracao As DateTime?
        Private _NumeroArquivo As Integer?
        Private _ValorDesconto As Double?
        Private _ValorRecebido As Double?
        Private _ValorDescontoCondicional As Double?

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property SeuNumero As Long

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Banco As Short

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroParcPrc As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoPrc As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroParcGeralPrc As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Empresa As Short

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ObraPrc As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroVendaPrc As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Agrupado As Byte

        ''' <summary>
        ''' Date-only, so the emission time is truncated to midnight in the XML.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataEmissao As DateTime
            Get
                Return _DataEmissao.Value
            End Get
            Set(value As DateTime)
                _DataEmissao = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorParcela As Double
            Get
                Return _ValorParcela.Value
            End Get
            Set(value As Double)
                _ValorParcela = value
            End Set
        End Property

        ''' <summary>
        ''' Integer here, while PessoasXML.Status is a Byte. Values above 255 fit in this class
        ''' only.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Status As Integer
            Get
                Return _Status.Value
            End Get
            Set(value As Integer)
                _Status = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ComRes As Byte

        ''' <summary>
        ''' ValorRes is an auto-property and reads 0 when unset. ValorParcela, by contrast, throws
        ''' when unset, so the two amounts behave differently on incomplete input.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorRes As Double

        ''' <summary>
        ''' Date-only and nullable-backed in this class. RecebAutoConfirmadoXML declares the same
        ''' element as a plain auto-property.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataGeracao As DateTime
            Get
                Return _DataGeracao.Value
            End Get
            Set(value As DateTime)
                _DataGeracao = value
            End Set
        End Property

        ''' <summary>
        ''' Throws until assigned. The RecebAutoConfirmadoXML counterpart defaults to 0 instead.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroArquivo As Integer
            Get
                Return _NumeroArquivo.Value
            End Get
            Set(value As Integer)
                _NumeroArquivo = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Antecipado As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property StatusCarteira As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDesconto As Double
            Get
                Return _ValorDesconto.Value
            End Get
            Set(value As Double)
                _ValorDesconto = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorRecebido As Double
            Get
                Return _ValorRecebido.Value
            End Get
            Set(value As Double)
                _ValorRecebido = value
            End Set
        End Property

        ''' <summary>
        ''' Last of the nullable-backed amounts. Each of them must be set before serialization or
        ''' the whole write fails.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDescontoCondicional As Double
            Get
                Return _ValorDescontoCondicional.Value
            End Get
            Set(value As Double)
                _ValorDescontoCondicional = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Confirmed receivable record. It repeats the RecebAutoXML fields and adds exclusion data,
    ''' customer, document value, bank number and due date. Here DataGeracao and NumeroArquivo are
    ''' auto-properties, so they default to DateTime.MinValue and 0 rather than throwing.
    ''' </summary>
    Public Class RecebAutoConfirmadoXML
        Private _ValorParcela As Double?
        Private _Status As Integer?
        ''' <summary>
        ''' A plain Byte, not nullable, so StatusCarteira yields the text "0" before any assignment
        ''' instead of throwing.
        ''' </summary>
        Private _StatusCarteira As Byte
        Private _DataExclusao As DateTime?
        Private _DataEmissao As DateTime?
        Private _ClienteVenda As Integer?
        Private _ValorDesconto As Double?
        Private _StatusConstrugiro As Byte?
        Private _DataVencimento As DateTime?

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property SeuNumero As Long

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Banco As Short

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroParcPrc As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoPrc As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroParcGeralPrc As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Empresa As Short

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ObraPrc As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroVendaPrc As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Agrupado As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorParcela As Double
            Get
                Return _ValorParcela.Value
            End Get
            Set(value As Double)
                _ValorParcela = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Status As Integer
            Get
                Return _Status.Value
            End Get
            Set(value As Integer)
                _Status = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ComRes As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorRes As Double

        ''' <summary>
        ''' Auto-property with DataType date. When it is never set, the minimum DateTime is written
        ''' as its date part rather than an exception being raised.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataGeracao As DateTime

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroArquivo As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Antecipado As Byte

        ''' <summary>
        ''' The XML carries a string, but the value is stored as a Byte. CStr writes digits such as
        ''' "3", and CByte parses them back on read. Element text that is not numeric or lies
        ''' outside 0 to 255 makes the setter throw, which aborts deserialization of the whole
        ''' document.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property StatusCarteira As String
            Get
                Return CStr(_StatusCarteira)
            End Get
            Set(value As String)
                _StatusCarteira = CByte(value)
            End Set
        End Property

        ''' <summary>
        ''' Auto-property, so it reads 0 when the element is missing, unlike ValorParcela above.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDocBoleto As Double

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property UsrCad As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property UsrAlt As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property OcorrenciaExclusao As Integer

        ''' <summary>
        ''' Date-only and nullable-backed, so an object with no DataExclusao cannot be serialized.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataExclusao As DateTime
            Get
                Return _DataExclusao.Value
            End Get
            Set(value As DateTime)
                _DataExclusao = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataEmissao As DateTime
            Get
                Return _DataEmissao.Value
            End Get
            Set(value As DateTime)
                _DataEmissao = value
            End Set
        End Property

        ''' <summary>
        ''' Integer? backing means a missing ClienteVenda element leaves the getter throwing after
        ''' deserialization.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ClienteVenda As Integer
            Get
                Return _ClienteVenda.Value
            End Get
            Set(value As Integer)
                _ClienteVenda = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDesconto As Double
            Get
                Return _ValorDesconto.Value
            End Get
            Set(value As Double)
                _ValorDesconto = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NossoNumeroBco As String

        ''' <summary>
        ''' Byte? backing, read through .Value, so it must be assigned before any serialization.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property StatusConstrugiro As Byte
            Get
                Return _StatusConstrugiro.Value
            End Get
            Set(value As Byte)
                _StatusConstrugiro = value
            End Set
        End Property

        ''' <summary>
        ''' Date-only, unlike BoletoReimpresso.DataVencimento, which keeps the time of day.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataVencimento As DateTime
            Get
                Return _DataVencimento.Value
            End Get
            Set(value As DateTime)
                _DataVencimento = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Reprinted slip record. Every member is an auto-property, so an empty instance serializes
    ''' without error. Strings left as Nothing are omitted, numbers are written as 0, and dates as
    ''' DateTime.MinValue.
    ''' </summary>
    Public Class BoletoReimpresso
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Banco As Short

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property SeuNumero As Long

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorBoleto As Double

        ''' <summary>
        ''' No DataType is given, so the value is written as a full xs:dateTime including time and
        ''' offset information, unlike the date-only dates in the other classes.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property DataVencimento As DateTime

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property LinhaDigitavel As String

        ''' <summary>
        ''' Also a full dateTime with no date-only truncation.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property DataAlteracao As DateTime
    End Class

    ''' <summary>
    ''' Reply message that groups the reprinted slips with an identifier string.
    ''' </summary>
    Public Class RetornoBoletoOffline
        ''' <summary>
        ''' XmlArray wraps the list in one BoletosReimpressos element with one BoletoReimpresso
        ''' child per item. The list is created with the object, so a fresh reply serializes an
        ''' empty wrapper element rather than nothing.
        ''' </summary>
        <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)>
        <XmlArrayItem("BoletoReimpresso", IsNullable:=False, Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property BoletosReimpressos As New List(Of BoletoReimpresso)

        ''' <summary>
        ''' A plain string element. When it is Nothing, the element is left out of the output.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property IdentificacaoBaseDeDados As String
    End Class


End Namespace
