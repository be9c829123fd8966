' Plain data classes whose public properties XmlSerializer maps one-to-one onto child elements,
' written without a namespace prefix because of Form Unqualified. The classes hold no logic and
' never call one another; each one is a standalone record. Properties marked with DataType "date"
' are written as xs:date text, so only the calendar day survives a write and reread. Only two
' properties in ContasReceberXML and CustasTipoXML run code, through backing fields. Instances can
' be built with the implicit parameterless constructor that XmlSerializer needs.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace ClassesXML.ReimpressaoBoletoOffline

#Region "internal Class"

    ''' <summary>
    ''' Six of the eight properties are value types, which XmlSerializer always writes, so an unset
    ''' SeuNumero or Banco still produces an element holding 0. TipoPrc and ObraPrc are strings, and
    ''' a Nothing string is left out of the output entirely.
    ''' </summary>
    Public Class BoletoParaExcluirXML
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property SeuNumero As Long
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Banco As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroParcPrc As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property TipoPrc As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroParcGeralPrc As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Empresa As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ObraPrc As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroVendaPrc As Integer
    End Class


    ''' <summary>
    ''' On read, TipoCobranca and Status must hold text that parses to 0 through 255. Text outside
    ''' that range makes Deserialize throw InvalidOperationException with the parse error as its
    ''' inner exception.
    ''' </summary>
    Public Class CobrancaPadraoXML
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Banco As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property TipoCobranca As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property DescricaoPadrao As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Status As Byte
    End Class

    Public Class ConfigPadraoEmailXML
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Tipo As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property AssuntoPadrao As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CorpoEmailPadrao As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property UsrCad As String
        ''' <summary>
        ''' Written as xs:boolean "true" or "false". On read, "1" and "0" are accepted as well.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Principal As Boolean
        ''' <summary>
        ''' A DataCad of 14:30 on some day is written as only that day's yyyy-MM-dd and reads back
        ''' at midnight. An unset value is written as 0001-01-01.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCad As Date
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Descr As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Codigo As Byte
    End Class

    ''' <summary>
    ''' Flat record whose numeric fields follow XmlConvert rules. For example, Valor 1234.5 is
    ''' written as "1234.5" with a dot whatever the machine's culture, and is parsed the same way on
    ''' read.
    ''' </summary>
    Public Class ContasReceberXML

        ''' <summary>
        ''' Holds the parsed number behind the String property CarenciaAtrasoCorrecao. Because it
        ''' starts at 0, a new instance reports "0" and is written with that value.
        ''' </summary>
        Private _CarenciaAtrasoCorrecao As Short

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroParcela As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Tipo As String
        ''' <summary>
        ''' Typed as String, so the element text is copied as-is with no numeric parsing on read.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroParcelaGeral As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Empresa As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Obra As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroVenda As Integer
        ''' <summary>
        ''' Every date-typed property here works the same way, including DataPror, DataIdxParc,
        ''' DataJurParc, DataParc, DataCad, DataIniPeriodoAluguel and DataSegJuros. They are written
        ''' as yyyy-MM-dd with the time dropped, and an unset one is written as 0001-01-01, never
        ''' left out.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property Data As Date
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Valor As Double
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Status As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property EmBanco As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Origem As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Cliente As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataPror As Date
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property JurosParc As Double
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ComoParc As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property IdxReajuste As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property AmortParc As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property BegEndParc As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataIdxParc As Date
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataJurParc As Date
        ''' <summary>
        ''' The Cap-prefixed properties are plain strings. If one is Nothing, its element is omitted
        ''' rather than written empty.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Cap As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property TotalParc As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataParc As Date
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorResiduo As Double
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property GrupoIdx As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property GrupoParc As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property StatusCbr As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapCorrecaoAtraso As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapJuros As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapCorrecao As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapMulta As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapJurosAtraso As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapAcrescimo As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapDesconto As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Anexos As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapDescontoAntecipacao As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapTaxaBoleto As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorTaxaBoleto As Double
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroCtp As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property OrigemCusta As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarMulta As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarJurosAtraso As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarTaxaAdministracao As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarImposto As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarCorrecao As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarCPMF As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property RepassarLocador As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorDescontoCusta As Double
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapDescontoCusta As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorDescontoImposto As Double
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property TotalParcGrupo As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCad As Date
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property DtJurosComJuros As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Obs As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataIniPeriodoAluguel As Date
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapRepasse As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroBanco As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ContaBanco As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroPcb As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataSegJuros As Date
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property PorcSegJuros As Double
        ''' <summary>
        ''' CarenciaAtraso is a Short and is written as a number. The property
        ''' CarenciaAtrasoCorrecao, just below, is exposed as text instead.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CarenciaAtraso As Short
        ''' <summary>
        ''' Exposed as String over a Short field, so the element carries text while the value is
        ''' kept numeric. A set of "007" is stored as 7 and read back as "7".
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CarenciaAtrasoCorrecao As String
            Get
                Return CStr(_CarenciaAtrasoCorrecao)
            End Get
            Set(value As String)
                ' CShort does the conversion when the property is set, which includes
                ' deserialization. Text that is not numeric throws InvalidCastException, and a
                ' number above 32767, such as "40000", throws OverflowException. During
                ' Deserialize, either one surfaces wrapped in InvalidOperationException.
                _CarenciaAtrasoCorrecao = CShort(value)
            End Set
        End Property
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarJurosProRata As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property TipoSeguro As Byte
        ''' <summary>
        ''' Unlike the Byte-typed Cobrar flags above, this one is a Boolean and is written as "true"
        ''' or "false".
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarJurosProRataPrimeiroMes As Boolean
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CapDescontoCondicional As String

    End Class

    ''' <summary>
    ''' Type of extra charge with its own charge flags. CobrarCorrecao reads as 0 until it is
    ''' assigned.
    ''' </summary>
    Public Class CustasTipoXML

        Private _CobrarCorrecao As Byte?

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Numero As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Descricao As String
        ''' <summary>
        ''' Written with only the day, yyyy-MM-dd, so any time part is lost on a write and reread.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCad As Date
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property UsrCad As String
        ''' <summary>
        ''' The Cobrar flags and AtInat are Bytes, so element text outside 0 through 255 fails
        ''' deserialization.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarTaxaAdm As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarJuros As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarMulta As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarImposto As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property AtInat As Byte
        ''' <summary>
        ''' The getter reads the nullable field with GetValueOrDefault, so it returns 0 until
        ''' something has been assigned. XmlSerializer reads every public property when
        ''' writing, so a new instance without CobrarCorrecao set is written with 0. A file
        ''' read without this element leaves the field as Nothing, and the same rule applies.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarCorrecao As Byte
            Get
                ' GetValueOrDefault collapses Nothing into 0. Callers therefore cannot tell a
                ' stored 0 apart from a value that was never assigned.
                Return _CobrarCorrecao.GetValueOrDefault()
            End Get
            Set(value As Byte)
                ' Any assigned Byte, 0 included, makes the nullable field hold a value.
                _CobrarCorrecao = value
            End Set
        End Property
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrarCPMF As Byte
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property RepassarLocador As Byte

    End Class

#End Region

End Namespace
