' Holds the fields of one bank payment slip as a flat set of public read/write properties, so that
' XmlSerializer can write it to XML and read it back. Each setter stores the assigned value in its
' private backing field with no validation, so whatever the serializer or a caller assigns is kept
' as given. Each element is named after its property and carries no namespace prefix. Every date
' uses the date-only XML form, and doubles and booleans use the invariant XML forms. Two dates
' keep a nullable backing field behind a non-nullable property, which hides the unset state from
' the serializer.
Namespace ClassesXML.ReimpressaoBoletoOffline
    ''' <summary>
    ''' Payment slip stored as XML so it can be reprinted offline. With no XmlRoot, the root element
    ''' is "BoletoXML". XmlSerializer needs the implicit public parameterless constructor, so any
    ''' constructor with parameters must come with one that has none.
    ''' </summary>
    Public Class BoletoXML

        ''' <summary>
        ''' Int64 covers values up to 9223372036854775807. The element holds the plain integer text
        ''' with no padding, so 4521 is written as "4521".
        ''' </summary>
        Private _SeuNumero As Int64
        ''' <summary>
        ''' Unqualified writes the element without a namespace prefix. Value-type members like this
        ''' are always written, and a missing element on read leaves 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property SeuNumero() As Int64
            Get
                Return Me._SeuNumero
            End Get
            Set(value As Int64)
                Me._SeuNumero = value
            End Set
        End Property

        ''' <summary>
        ''' Int16, so a bank number above 32767 fails deserialization.
        ''' </summary>
        Private _Banco As Int16
        ''' <summary>
        ''' No padding is kept here, so bank 1 is written and read back as 1. Any fixed-width form
        ''' of the number is not stored in this member.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Banco() As Int16
            Get
                Return Me._Banco
            End Get
            Set(value As Int16)
                Me._Banco = value
            End Set
        End Property

        ''' <summary>
        ''' The default is Date.MinValue when never set. An unset issue date is therefore written as
        ''' 0001-01-01 rather than left out, as for every non-nullable member here.
        ''' </summary>
        Private _DataEmissao As Date
        ''' <summary>
        ''' DataType "date" writes only the yyyy-MM-dd part. Any time of day is dropped and reads
        ''' back as midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataEmissao() As Date
            Get
                Return Me._DataEmissao
            End Get
            Set(value As Date)
                ' A value with a time part is stored whole in memory, and only the XML form loses
                ' it. A value compared before and after a round trip can differ: 10:30 on a day
                ' comes back as midnight of that day.
                Me._DataEmissao = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the same date-only form as DataEmissao, so after a round trip a comparison of
        ''' DataGeracao with DataEmissao compares calendar days only.
        ''' </summary>
        Private _DataGeracao As Date
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataGeracao() As Date
            Get
                Return Me._DataGeracao
            End Get
            Set(value As Date)
                Me._DataGeracao = value
            End Set
        End Property

        ''' <summary>
        ''' Int32. A larger number in the file fails deserialization.
        ''' </summary>
        Private _NumeroArquivo As Int32
        ''' <summary>
        ''' Absent and 0 both read back as 0, so a file number of 0 cannot be told apart from a file
        ''' that lacks this element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroArquivo() As Int32
            Get
                Return Me._NumeroArquivo
            End Get
            Set(value As Int32)
                Me._NumeroArquivo = value
            End Set
        End Property

        ''' <summary>
        ''' A string member set to Nothing is left out of the XML and reads back as Nothing. An
        ''' empty string is written as an empty element and reads back as "".
        ''' </summary>
        Private _LocalPagamento As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property LocalPagamento() As String
            Get
                Return Me._LocalPagamento
            End Get
            Set(value As String)
                ' No trimming or length check is done. The text is kept in memory exactly as
                ' assigned, including any surrounding spaces.
                Me._LocalPagamento = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so a document number with letters or leading zeros is written and read
        ''' back unchanged.
        ''' </summary>
        Private _NumeroDocumento As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroDocumento() As String
            Get
                Return Me._NumeroDocumento
            End Get
            Set(value As String)
                Me._NumeroDocumento = value
            End Set
        End Property

        Private _Aceite As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Aceite() As String
            Get
                Return Me._Aceite
            End Get
            Set(value As String)
                Me._Aceite = value
            End Set
        End Property

        Private _Especie As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Especie() As String
            Get
                Return Me._Especie
            End Get
            Set(value As String)
                Me._Especie = value
            End Set
        End Property

        Private _Carteira As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Carteira() As String
            Get
                Return Me._Carteira
            End Get
            Set(value As String)
                Me._Carteira = value
            End Set
        End Property

        ''' <summary>
        ''' A separate element from Especie. The two are independent, and setting one does not
        ''' change the other.
        ''' </summary>
        Private _EspecieDocumento As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property EspecieDocumento() As String
            Get
                Return Me._EspecieDocumento
            End Get
            Set(value As String)
                Me._EspecieDocumento = value
            End Set
        End Property

        ''' <summary>
        ''' The value is one text element and is not split or checked here.
        ''' </summary>
        Private _AgCodCed As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property AgCodCed() As String
            Get
                Return Me._AgCodCed
            End Get
            Set(value As String)
                Me._AgCodCed = value
            End Set
        End Property

        ''' <summary>
        ''' As text, leading zeros survive: "00123" reads back as "00123", where a numeric type
        ''' would give 123.
        ''' </summary>
        Private _NossoNumero As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NossoNumero() As String
            Get
                Return Me._NossoNumero
            End Get
            Set(value As String)
                Me._NossoNumero = value
            End Set
        End Property

        ''' <summary>
        ''' Doubles use invariant culture with "." as the decimal separator. 10.5 is written as
        ''' "10.5" whatever the machine's regional settings, and "10,5" in the file fails
        ''' deserialization.
        ''' </summary>
        Private _ValorDesconto As Double
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDesconto() As Double
            Get
                Return Me._ValorDesconto
            End Get
            Set(value As Double)
                ' Stored as binary floating point, so 0.1 + 0.2 is held as 0.30000000000000004. It
                ' is written with enough digits to read back that same value.
                Me._ValorDesconto = value
            End Set
        End Property

        Private _ValorDeducao As Double
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDeducao() As Double
            Get
                Return Me._ValorDeducao
            End Get
            Set(value As Double)
                Me._ValorDeducao = value
            End Set
        End Property

        Private _ValorMoraMulta As Double
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorMoraMulta() As Double
            Get
                Return Me._ValorMoraMulta
            End Get
            Set(value As Double)
                Me._ValorMoraMulta = value
            End Set
        End Property

        Private _ValorAcrescimo As Double
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorAcrescimo() As Double
            Get
                Return Me._ValorAcrescimo
            End Get
            Set(value As Double)
                Me._ValorAcrescimo = value
            End Set
        End Property

        ''' <summary>
        ''' ValorCobrado is not computed from ValorDocumento or the discount and surcharge amounts
        ''' here. Each amount is stored exactly as assigned.
        ''' </summary>
        Private _ValorCobrado As Double
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorCobrado() As Double
            Get
                Return Me._ValorCobrado
            End Get
            Set(value As Double)
                Me._ValorCobrado = value
            End Set
        End Property

        Private _ValorDocumento As Double
        ''' <summary>
        ''' Special values use their XML forms: positive infinity is written as "INF" and NaN as
        ''' "NaN", and both read back to the same values.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDocumento() As Double
            Get
                Return Me._ValorDocumento
            End Get
            Set(value As Double)
                Me._ValorDocumento = value
            End Set
        End Property

        ''' <summary>
        ''' Characters such as &amp; and &lt; are escaped on write and restored on read, so the
        ''' instruction text can contain them.
        ''' </summary>
        Private _Instrucao As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Instrucao() As String
            Get
                Return Me._Instrucao
            End Get
            Set(value As String)
                Me._Instrucao = value
            End Set
        End Property

        Private _CampoLivre As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CampoLivre() As String
            Get
                Return Me._CampoLivre
            End Get
            Set(value As String)
                Me._CampoLivre = value
            End Set
        End Property

        ''' <summary>
        ''' The backing field is nullable, but the property exposes a plain Date.
        ''' </summary>
        Private _DataCorrecao As System.Nullable(Of Date)
        ''' <summary>
        ''' The getter yields Date.MinValue when the field is unset, so an unset correction date is
        ''' written as 0001-01-01 rather than left out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCorrecao() As Date
            Get
                ' Reading before any assignment returns Date.MinValue.
                Return Me._DataCorrecao.GetValueOrDefault()
            End Get
            Set(value As Date)
                ' Assigning wraps the value, so the field holds a value from then on, even when
                ' Date.MinValue is assigned. The property offers no way to set it back to Nothing.
                Me._DataCorrecao = value
            End Set
        End Property

        Private _UsoBanco As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property UsoBanco() As String
            Get
                Return Me._UsoBanco
            End Get
            Set(value As String)
                Me._UsoBanco = value
            End Set
        End Property

        ''' <summary>
        ''' Int32, so a value above 2147483647 in the file fails deserialization. Negative values
        ''' are accepted and read back as written.
        ''' </summary>
        Private _ClienteVenda As Int32
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ClienteVenda() As Int32
            Get
                Return Me._ClienteVenda
            End Get
            Set(value As Int32)
                Me._ClienteVenda = value
            End Set
        End Property

        ''' <summary>
        ''' A missing element on read leaves Date.MinValue.
        ''' </summary>
        Private _DataVencimento As Date
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataVencimento() As Date
            Get
                Return Me._DataVencimento
            End Get
            Set(value As Date)
                Me._DataVencimento = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given. This class does not combine it with any other amount or date.
        ''' </summary>
        Private _ValorDiaAtraso As Double
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorDiaAtraso() As Double
            Get
                Return Me._ValorDiaAtraso
            End Get
            Set(value As Double)
                Me._ValorDiaAtraso = value
            End Set
        End Property

        ''' <summary>
        ''' Like ValorDiaAtraso, this value is independent of ValorDocumento and DataVencimento.
        ''' Nothing here derives one from another.
        ''' </summary>
        Private _ValorMultaAtraso As Double
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorMultaAtraso() As Double
            Get
                Return Me._ValorMultaAtraso
            End Get
            Set(value As Double)
                Me._ValorMultaAtraso = value
            End Set
        End Property

        ''' <summary>
        ''' Int16, so a company number above 32767 fails deserialization.
        ''' </summary>
        Private _Empresa As Int16
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Empresa() As Int16
            Get
                Return Me._Empresa
            End Get
            Set(value As Int16)
                Me._Empresa = value
            End Set
        End Property

        ''' <summary>
        ''' Text, so leading zeros and separators are kept exactly as stored.
        ''' </summary>
        Private _ContaBanco As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ContaBanco() As String
            Get
                Return Me._ContaBanco
            End Get
            Set(value As String)
                Me._ContaBanco = value
            End Set
        End Property

        ''' <summary>
        ''' Written as "true" or "false". Reading also accepts "1" and "0".
        ''' </summary>
        Private _BoletoParcial As Boolean
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property BoletoParcial() As Boolean
            Get
                Return Me._BoletoParcial
            End Get
            Set(value As Boolean)
                Me._BoletoParcial = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of Instrucao. The two elements are written and read separately, and neither
        ''' is copied into the other.
        ''' </summary>
        Private _InstrucaoImp As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property InstrucaoImp() As String
            Get
                Return Me._InstrucaoImp
            End Get
            Set(value As String)
                Me._InstrucaoImp = value
            End Set
        End Property

        ''' <summary>
        ''' Held as text, so any spaces and dots in it are written and read back as given. Nothing
        ''' here builds it from the other fields or checks it against them.
        ''' </summary>
        Private _LinhaDigitavel As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property LinhaDigitavel() As String
            Get
                Return Me._LinhaDigitavel
            End Get
            Set(value As String)
                Me._LinhaDigitavel = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same nullable-behind-Date pattern as DataCorrecao. The serializer sees only
        ''' the plain Date, so an unassigned value is written as 0001-01-01 and the nullable state
        ''' never reaches the XML.
        ''' </summary>
        Private _DataAlteracao As System.Nullable(Of Date)
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataAlteracao() As Date
            Get
                ' Returns Date.MinValue if never assigned.
                Return Me._DataAlteracao.GetValueOrDefault()
            End Get
            Set(value As Date)
                ' Any assignment, including the one the serializer makes while reading XML, leaves
                ' the field with a value.
                Me._DataAlteracao = value
            End Set
        End Property

        ''' <summary>
        ''' When set to Nothing, its element is omitted, so a file without this element still reads
        ''' back and leaves the property as Nothing.
        ''' </summary>
        Private _CedenteRemessa As String
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CedenteRemessa() As String
            Get
                Return Me._CedenteRemessa
            End Get
            Set(value As String)
                Me._CedenteRemessa = value
            End Set
        End Property

    End Class


End Namespace
