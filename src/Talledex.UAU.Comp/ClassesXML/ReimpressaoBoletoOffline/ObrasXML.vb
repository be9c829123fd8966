' Declares a flat data carrier whose public properties map one-to-one to child elements when the
' type is processed by System.Xml.Serialization.XmlSerializer, and it holds no logic beyond
' storing values. Most properties are plain auto-properties, so an unset one reads as its type's
' default. The rest keep their value in a private Nullable field that starts empty and gets a
' value only through the setter. Those getters read .Value, so reading any of them before
' assignment, including when the serializer writes the object, raises InvalidOperationException.
' Date properties are marked as xs:date, so only the calendar day passes through XML.
Namespace ClassesXML.ReimpressaoBoletoOffline

    ''' <summary>
    ''' No constructor is declared, so the implicit public parameterless one serves XmlSerializer,
    ''' which creates the object and then calls each setter for the elements found in the input.
    ''' Element names come from the property names as written, since no ElementName is given, so
    ''' renaming a property changes the XML the class reads and writes.
    ''' </summary>
    Public Class ObrasXML
        ''' <summary>
        ''' Form Unqualified writes this element without a namespace, even when the enclosing
        ''' document declares a default namespace. Every element in the class has the same setting,
        ''' so producers of input must put them in the empty namespace, under their local names.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Codigo As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Fisc As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Descricao As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Endereco As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Setor As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Cidade As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Uf As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Cep As String

        ''' <summary>
        ''' DataType date maps the value to xs:date, so serialization writes only year, month and
        ''' day in yyyy-MM-dd form and drops the time of day. A Date that carries a time therefore
        ''' comes back at midnight after a round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DataInicio As Date

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DataFim As Date

        ''' <summary>
        ''' Byte limits the XML text to 0 through 255; an input value such as 256 or -1 makes
        ''' deserialization fail rather than wrap around.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Status As Byte

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Fone As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Fax As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoGrupo As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoObra As Byte

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property FiscRec As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property EnderecoEntr As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property SetorEntr As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CidadeEntr As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property UfEntr As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CepEntr As String

        ''' <summary>
        ''' Starts empty, with HasValue False. Only the TipoOC setter fills it, and nothing in the
        ''' class resets it, so once assigned it stays set for the object's lifetime.
        ''' </summary>
        Private _TipoOC As System.Nullable(Of Byte)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoOC As Byte
            Get
                ' Reading .Value on an empty Nullable throws InvalidOperationException, so TipoOC
                ' must be assigned before it is read. This includes serialization, which reads
                ' every public property here, because there is no Specified or ShouldSerialize
                ' member to skip it.
                Return _TipoOC.Value
            End Get
            Set(value As Byte)
                ' Wrapping the argument always yields HasValue True, so assigning 0 still counts
                ' as set. The public Byte type cannot show the difference between 0 and never
                ' assigned; it appears only as the exception on read.
                _TipoOC = New System.Nullable(Of Byte)(value)
            End Set
        End Property

        ''' <summary>
        ''' Same empty-until-set pattern as _TipoOC. An input document without an EmpPaga element
        ''' leaves this empty, so a later read of EmpPaga throws rather than returning 0.
        ''' </summary>
        Private _EmpPaga As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property EmpPaga As Integer
            Get
                Return _EmpPaga.Value
            End Get
            Set(value As Integer)
                _EmpPaga = New System.Nullable(Of Integer)(value)
            End Set
        End Property

        Private _EmpFatura As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property EmpFatura As Integer
            Get
                Return _EmpFatura.Value
            End Get
            Set(value As Integer)
                _EmpFatura = New System.Nullable(Of Integer)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoObrNet As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoCentroCustoNet As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoEnderecoEntregaNet As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoRegiaoNet As String

        ''' <summary>
        ''' Combines the empty-until-set rule with the xs:date mapping. If the element is absent on
        ''' read, the field stays empty; if it is present, only the day part is stored.
        ''' </summary>
        Private _DataCad As System.Nullable(Of Date)

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DataCad As Date
            Get
                Return _DataCad.Value
            End Get
            Set(value As Date)
                _DataCad = New System.Nullable(Of Date)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property UsrCad As String

        Private _DataAlt As System.Nullable(Of Date)

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DataAlt As Date
            Get
                Return _DataAlt.Value
            End Get
            Set(value As Date)
                _DataAlt = New System.Nullable(Of Date)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property UsrAlt As String

        ''' <summary>
        ''' The setter accepts 0 through 255 like the other Byte properties, but unlike Status, an
        ''' unset Anexos has no default value to fall back on.
        ''' </summary>
        Private _Anexos As System.Nullable(Of Byte)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Anexos As Byte
            Get
                Return _Anexos.Value
            End Get
            Set(value As Byte)
                _Anexos = New System.Nullable(Of Byte)(value)
            End Set
        End Property

        Private _CarenciaAtraso As System.Nullable(Of Byte)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CarenciaAtraso As Byte
            Get
                Return _CarenciaAtraso.Value
            End Get
            Set(value As Byte)
                _CarenciaAtraso = New System.Nullable(Of Byte)(value)
            End Set
        End Property

        ''' <summary>
        ''' Doubles travel as xs:double text, which the serializer writes and parses
        ''' culture-independently. A decimal point is used whatever the machine's regional settings,
        ''' and input with a comma as decimal separator fails to parse.
        ''' </summary>
        Private _Multa As System.Nullable(Of Double)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Multa As Double
            Get
                Return _Multa.Value
            End Get
            Set(value As Double)
                _Multa = New System.Nullable(Of Double)(value)
            End Set
        End Property

        ''' <summary>
        ''' Juros and Multa are checked independently: code that reads both needs both assigned,
        ''' because either getter alone can throw.
        ''' </summary>
        Private _Juros As System.Nullable(Of Double)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Juros As Double
            Get
                Return _Juros.Value
            End Get
            Set(value As Double)
                _Juros = New System.Nullable(Of Double)(value)
            End Set
        End Property

        ''' <summary>
        ''' Unlike Juros, JurosContrato is a plain Byte. When unset it reads and serializes as 0, so
        ''' a real 0 cannot be told apart from a missing value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property JurosContrato As Byte

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CorrecaoAtraso As Byte

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoUtilFis As Byte

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoUtilFin As Byte

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property FoneEntr As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property FaxEntr As String

        Private _MesReplanejar As System.Nullable(Of Date)

        ''' <summary>
        ''' With the xs:date mapping, a value set at 14:30 on some day is written as just that day
        ''' and reads back at 00:00 of the same day.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property MesReplanejar As Date
            Get
                Return _MesReplanejar.Value
            End Get
            Set(value As Date)
                _MesReplanejar = New System.Nullable(Of Date)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ContaPlc As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ContaBanco As String

        ''' <summary>
        ''' Short limits the element to -32768 through 32767. The Nullable wrapper only records
        ''' whether a value was assigned; it does not widen the range.
        ''' </summary>
        Private _NumeroBanco As System.Nullable(Of Short)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroBanco As Short
            Get
                Return _NumeroBanco.Value
            End Get
            Set(value As Short)
                _NumeroBanco = New System.Nullable(Of Short)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Carteira As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property LotacaoFolha As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CEI As String

        ''' <summary>
        ''' A failed parse of the NumeroCid element leaves this field as it was; only a completed
        ''' set moves it out of the empty state.
        ''' </summary>
        Private _NumeroCid As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroCid As Integer
            Get
                Return _NumeroCid.Value
            End Get
            Set(value As Integer)
                _NumeroCid = New System.Nullable(Of Integer)(value)
            End Set
        End Property

        Private _NumeroCidEntr As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroCidEntr As Integer
            Get
                Return _NumeroCidEntr.Value
            End Get
            Set(value As Integer)
                _NumeroCidEntr = New System.Nullable(Of Integer)(value)
            End Set
        End Property

        ''' <summary>
        ''' No range check is applied. Any text that xs:double accepts, including negative values,
        ''' is stored as given.
        ''' </summary>
        Private _PorcTolEntrega As System.Nullable(Of Double)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property PorcTolEntrega As Double
            Get
                Return _PorcTolEntrega.Value
            End Get
            Set(value As Double)
                _PorcTolEntrega = New System.Nullable(Of Double)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ContaBancoPg As String

        Private _NumeroBancoPg As System.Nullable(Of Short)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroBancoPg As Short
            Get
                Return _NumeroBancoPg.Value
            End Get
            Set(value As Short)
                _NumeroBancoPg = New System.Nullable(Of Short)(value)
            End Set
        End Property

        ''' <summary>
        ''' Empresa is a plain Short, while EmpresaIntermediadora and EmpSet below use Nullable
        ''' backing fields. Only this one can be read without prior assignment, and then it gives 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Empresa As Short

        Private _NumeroBancoAdm As System.Nullable(Of Short)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroBancoAdm As Short
            Get
                Return _NumeroBancoAdm.Value
            End Get
            Set(value As Short)
                _NumeroBancoAdm = New System.Nullable(Of Short)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ContaBancoAdm As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CarteiraAdm As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValidaFeriado As Byte

        Private _NumSet As System.Nullable(Of Short)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumSet As Short
            Get
                Return _NumSet.Value
            End Get
            Set(value As Short)
                _NumSet = New System.Nullable(Of Short)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumContEmpree As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumEmpree As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ReajusteAnual As Byte

        Private _DataLancamento As System.Nullable(Of Date)

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DataLancamento As Date
            Get
                Return _DataLancamento.Value
            End Get
            Set(value As Date)
                _DataLancamento = New System.Nullable(Of Date)(value)
            End Set
        End Property

        ''' <summary>
        ''' Integer-backed like _NumeroCid. An XML value such as 3000000000 exceeds Int32 and fails
        ''' to parse rather than being truncated.
        ''' </summary>
        Private _NumeroCreci As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroCreci As Integer
            Get
                Return _NumeroCreci.Value
            End Get
            Set(value As Integer)
                _NumeroCreci = New System.Nullable(Of Integer)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoCreci As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property FimAnuncio As String

        ''' <summary>
        ''' Boolean elements follow xs:boolean. On read the texts true, false, 1 and 0 are accepted,
        ''' and on write the serializer emits true or false. An unset DiaUtil is False and is still
        ''' emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DiaUtil As Boolean

        ''' <summary>
        ''' Follows the same rule as the other Nullable-backed fields: read EmpresaIntermediadora
        ''' only after it has been set, either by caller code or by a matching element during
        ''' deserialization.
        ''' </summary>
        Private _EmpresaIntermediadora As System.Nullable(Of Short)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property EmpresaIntermediadora As Short
            Get
                Return _EmpresaIntermediadora.Value
            End Get
            Set(value As Short)
                _EmpresaIntermediadora = New System.Nullable(Of Short)(value)
            End Set
        End Property

        Private _EmpSet As System.Nullable(Of Short)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property EmpSet As Short
            Get
                Return _EmpSet.Value
            End Get
            Set(value As Short)
                _EmpSet = New System.Nullable(Of Short)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CustoDesembolso As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DDDFone As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DDDFoneEntr As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DDDFax As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property DDDFaxEnt As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property BoletoDetalhado As Boolean

        ''' <summary>
        ''' PorcTaxaAdm is Nullable-backed, while CaucaoTaxaAdm and ImpostosTaxaAdm below are plain
        ''' Doubles. A document lacking all three elements yields 0 for those two but leaves
        ''' PorcTaxaAdm unreadable.
        ''' </summary>
        Private _PorcTaxaAdm As System.Nullable(Of Double)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property PorcTaxaAdm As Double
            Get
                Return _PorcTaxaAdm.Value
            End Get
            Set(value As Double)
                _PorcTaxaAdm = New System.Nullable(Of Double)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property FecharMesAutomatico As Boolean

        ''' <summary>
        ''' A Nullable(Of Boolean) holds three internal states (empty, False and True), yet the
        ''' property exposes only two, so the empty state shows up only as an exception on read.
        ''' </summary>
        Private _TipoCaucaoTaxaAdm As System.Nullable(Of Boolean)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoCaucaoTaxaAdm As Boolean
            Get
                Return _TipoCaucaoTaxaAdm.Value
            End Get
            Set(value As Boolean)
                _TipoCaucaoTaxaAdm = New System.Nullable(Of Boolean)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CaucaoTaxaAdm As Double

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ImpostosTaxaAdm As Double

        ''' <summary>
        ''' NumeroPcbObra, NumeroPcbAdm and NumeroPcbAvulso each keep their own backing field, so
        ''' assigning one never makes the others readable.
        ''' </summary>
        Private _NumeroPcbObra As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroPcbObra As Integer
            Get
                Return _NumeroPcbObra.Value
            End Get
            Set(value As Integer)
                _NumeroPcbObra = New System.Nullable(Of Integer)(value)
            End Set
        End Property

        Private _NumeroPcbAdm As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroPcbAdm As Integer
            Get
                Return _NumeroPcbAdm.Value
            End Get
            Set(value As Integer)
                _NumeroPcbAdm = New System.Nullable(Of Integer)(value)
            End Set
        End Property

        Private _NumeroPcbAvulso As System.Nullable(Of Integer)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroPcbAvulso As Integer
            Get
                Return _NumeroPcbAvulso.Value
            End Get
            Set(value As Integer)
                _NumeroPcbAvulso = New System.Nullable(Of Integer)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property AtInat As Boolean

        ''' <summary>
        ''' Same three-state storage as _TipoCaucaoTaxaAdm. TipoTaxaAdm must be assigned separately
        ''' even when TipoCaucaoTaxaAdm already has a value.
        ''' </summary>
        Private _TipoTaxaAdm As System.Nullable(Of Boolean)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoTaxaAdm As Boolean
            Get
                Return _TipoTaxaAdm.Value
            End Get
            Set(value As Boolean)
                _TipoTaxaAdm = New System.Nullable(Of Boolean)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ApropriarCustoDataPagamento As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ProcessoPago As Boolean

        ''' <summary>
        ''' Like NumeroBanco, NumeroBancoPg and NumeroBancoAdm, this Short is Nullable-backed, so
        ''' all four must be set before serialization. That holds even when the string properties
        ''' next to them are left Nothing and therefore omitted.
        ''' </summary>
        Private _NumeroBancoBI As System.Nullable(Of Short)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroBancoBI As Short
            Get
                Return _NumeroBancoBI.Value
            End Get
            Set(value As Short)
                _NumeroBancoBI = New System.Nullable(Of Short)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ContaBI As String

        ''' <summary>
        ''' Follows the same throw-when-empty, set-makes-present rule as _Multa. The double value is
        ''' stored exactly as given, with no scaling or rounding.
        ''' </summary>
        Private _PorcTotalPrecoUnit As System.Nullable(Of Double)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property PorcTotalPrecoUnit As Double
            Get
                Return _PorcTotalPrecoUnit.Value
            End Get
            Set(value As Double)
                _PorcTotalPrecoUnit = New System.Nullable(Of Double)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ApontSiAplic As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ControlaEstornoPL As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property FiscFolha As String

        ''' <summary>
        ''' This is the last Nullable-backed property. When building an instance to serialize, every
        ''' such property from TipoOC down to this one must be given a value first, or
        ''' XmlSerializer.Serialize fails with an InvalidOperationException whose inner cause is the
        ''' getter's own.
        ''' </summary>
        Private _ParcCustaAdm As System.Nullable(Of Boolean)

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ParcCustaAdm As Boolean
            Get
                Return _ParcCustaAdm.Value
            End Get
            Set(value As Boolean)
                _ParcCustaAdm = New System.Nullable(Of Boolean)(value)
            End Set
        End Property

        ''' <summary>
        ''' Like the other strings, Nothing here leaves the element out on write, while an empty
        ''' string is written as an empty element. A reader of the produced XML therefore sees
        ''' absence and emptiness as two different cases.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ConvenioBancoPg As String

    End Class

End Namespace
