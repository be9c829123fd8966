' Defines plain data holders that XmlSerializer turns into NFSe XML and back, with no calculation
' or checking of their own. Valores keeps each amount, rate or choice in a private field beside
' its own Boolean flag, and a value reaches the output only when its flag is True. On save the
' serializer reads each flag and writes only the flagged members. On load it creates the object
' through the parameterless constructor, then fills the value and raises the flag for each element
' it finds. ArrayOfXmlNfseServicoItem wraps one XmlNfseServicoItem and, unlike Valores, raises its
' flag itself when Item is assigned.
Namespace NFSe.Talledex

    ''' <summary>
    ''' Holds invoice amounts, rates and retention choices with no calculation or checking, so any
    ''' value, including a negative one, is kept as given. With no XmlElement or XmlType attributes,
    ''' element names come from the property names, so renaming a public property changes the XML.
    ''' ComClass exposes the public properties to COM clients. Serializable lets binary formatters
    ''' copy the private fields, flags included. DebuggerStepThrough makes the debugger step over
    ''' these accessors.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3053")>
    <DebuggerStepThrough()>
    <System.ComponentModel.DesignerCategory("code")>
    <ComClass()>
    Public Class Valores

        ''' <summary>
        ''' Each value field keeps its .NET default (0, False or Nothing) until set. Nothing in this
        ''' class ties a value to its flag except the serializer's naming rule.
        ''' </summary>
        Private totalServicosValue As Double
        ''' <summary>
        ''' No field is derived from another. With TotalServicos at 1000 and ValorDeducoes at 200,
        ''' BaseCalculo still reads 0 until the caller assigns 800 to it, and each of the three
        ''' needs its own flag set to be written.
        ''' </summary>
        Private valorDeducoesValue As Double
        Private valorPisValue As Double
        Private valorCofinsValue As Double
        Private valorInssValue As Double
        Private valorIrValue As Double
        Private valorCsllValue As Double
        ''' <summary>
        ''' The only Boolean among the leading amounts. It sits between ValorCsll and ValorIss in
        ''' the field list and among the properties, and nothing here ties its value to
        ''' ValorIssRetido.
        ''' </summary>
        Private issRetidoValue As Boolean
        Private valorIssValue As Double
        ''' <summary>
        ''' Not tied to IssRetido: with IssRetido False this amount is still kept, and it is written
        ''' whenever its own flag is True.
        ''' </summary>
        Private valorIssRetidoValue As Double
        Private outrasRetencoesValue As Double
        Private baseCalculoValue As Double
        ''' <summary>
        ''' The rate is stored exactly as given, with no scale enforced. Whether a five percent rate
        ''' is held as 5 or as 0.05 is decided entirely by the caller and by whatever reads the XML.
        ''' </summary>
        Private valorAliquotaISSValue As Double
        ''' <summary>
        ''' Not computed from the amounts above it. The net value is whatever the caller assigns,
        ''' and nothing compares it with TotalServicos minus the retentions.
        ''' </summary>
        Private valorLiquidoNfseValue As Double
        ''' <summary>
        ''' A discount is stored exactly as given, positive or negative, and nothing subtracts it
        ''' from TotalServicos or BaseCalculo.
        ''' </summary>
        Private descontoIncondicionadoValue As Double
        ''' <summary>
        ''' Each Deduzir flag sits beside the rate of the same tax, but nothing here links them.
        ''' DeduzirPIS can be True while ValorAliquotaPIS is 0, and the rate is kept and written the
        ''' same way whether the flag is True or False.
        ''' </summary>
        Private deduzirPISValue As Boolean
        Private valorAliquotaPISValue As Double
        Private deduzirCOFINSValue As Boolean
        Private valorAliquotaCOFINSValue As Double
        Private deduzirINSSValue As Boolean
        Private valorAliquotaINSSValue As Double
        Private deduzirIRRFValue As Boolean
        Private valorAliquotaIRRFValue As Double
        Private deduzirCSSLValue As Boolean
        Private valorAliquotaCSSLValue As Double
        ''' <summary>
        ''' Byte rather than Integer, so on load an element whose number falls outside 0 to 255
        ''' makes deserialization fail instead of being stored.
        ''' </summary>
        Private tipoRetencaoPISCOFINSValue As Byte
        ''' <summary>
        ''' The only reference-typed value field, and so the only value that starts as Nothing
        ''' rather than 0 or False.
        ''' </summary>
        Private situacaoTributariaPISCOFINSValue As String
        Private valorBasePISCOFINSValue As Double
        ''' <summary>
        ''' The last value field. The fields, flags and Specified properties all follow this same
        ''' order, and the constructor does too, apart from placing issRetido later.
        ''' </summary>
        Private valorDeducaoBaseISSValue As Double

        ''' <summary>
        ''' There is one flag per value field, and each backs the matching Specified property below.
        ''' </summary>
        Private totalServicosValueSpecified As Boolean
        ''' <summary>
        ''' These flags are independent of the values they describe. Clearing a flag keeps the
        ''' stored value in its field, and setting the flag back to True writes that old value
        ''' again.
        ''' </summary>
        Private valorDeducoesValueSpecified As Boolean
        Private valorPisValueSpecified As Boolean
        Private valorCofinsValueSpecified As Boolean
        Private valorInssValueSpecified As Boolean
        Private valorIrValueSpecified As Boolean
        Private valorCsllValueSpecified As Boolean
        Private issRetidoValueSpecified As Boolean
        Private valorIssValueSpecified As Boolean
        Private valorIssRetidoValueSpecified As Boolean
        Private outrasRetencoesValueSpecified As Boolean
        Private baseCalculoValueSpecified As Boolean
        Private valorAliquotaISSValueSpecified As Boolean
        Private valorLiquidoNfseValueSpecified As Boolean
        Private descontoIncondicionadoValueSpecified As Boolean
        Private deduzirPISValueSpecified As Boolean
        Private valorAliquotaPISValueSpecified As Boolean
        Private deduzirCOFINSValueSpecified As Boolean
        Private valorAliquotaCOFINSValueSpecified As Boolean
        Private deduzirINSSValueSpecified As Boolean
        Private valorAliquotaINSSValueSpecified As Boolean
        Private deduzirIRRFValueSpecified As Boolean
        Private valorAliquotaIRRFValueSpecified As Boolean
        Private deduzirCSSLValueSpecified As Boolean
        Private valorAliquotaCSSLValueSpecified As Boolean
        Private tipoRetencaoPISCOFINSValueSpecified As Boolean
        Private situacaoTributariaPISCOFINSValueSpecified As Boolean
        Private valorBasePISCOFINSValueSpecified As Boolean
        Private valorDeducaoBaseISSValueSpecified As Boolean

        ''' <summary>
        ''' Starts with every flag False, so a new object writes none of its values until their
        ''' flags are set. A public parameterless constructor is required both by XmlSerializer and
        ''' for COM clients to create the class.
        ''' </summary>
        Public Sub New()
            ' Boolean fields already start False, so these assignments make the starting state
            ' explicit rather than change it. All 29 flags are cleared, one per value field, and
            ' the order of the lines has no effect, so issRetido appearing out of declaration
            ' order below changes nothing.
            totalServicosValueSpecified = False
            valorDeducoesValueSpecified = False
            valorPisValueSpecified = False
            valorCofinsValueSpecified = False
            valorInssValueSpecified = False
            valorIrValueSpecified = False
            valorCsllValueSpecified = False
            valorIssValueSpecified = False
            valorIssRetidoValueSpecified = False
            outrasRetencoesValueSpecified = False
            baseCalculoValueSpecified = False
            valorAliquotaISSValueSpecified = False
            valorLiquidoNfseValueSpecified = False
            descontoIncondicionadoValueSpecified = False
            issRetidoValueSpecified = False
            deduzirPISValueSpecified = False
            valorAliquotaPISValueSpecified = False
            deduzirCOFINSValueSpecified = False
            valorAliquotaCOFINSValueSpecified = False
            deduzirINSSValueSpecified = False
            valorAliquotaINSSValueSpecified = False
            deduzirIRRFValueSpecified = False
            valorAliquotaIRRFValueSpecified = False
            deduzirCSSLValueSpecified = False
            valorAliquotaCSSLValueSpecified = False
            tipoRetencaoPISCOFINSValueSpecified = False
            situacaoTributariaPISCOFINSValueSpecified = False
            valorBasePISCOFINSValueSpecified = False
            ' After this line no value has been flagged, so serializing a new Valores yields an
            ' element with no children.
            valorDeducaoBaseISSValueSpecified = False
        End Sub

        ''' <summary>
        ''' Setting a value here does not set TotalServicosSpecified. Unless the caller also sets
        ''' that flag to True, XmlSerializer omits the element and the value is lost on save. The
        ''' same holds for every value property in this class.
        ''' </summary>
        Public Property TotalServicos As Double
            Get
                ' The getter returns the stored field whatever its flag says. A value read from an
                ' unflagged property is whatever was last assigned, or the default 0.
                Return totalServicosValue
            End Get
            Set(value As Double)
                ' No range check is made: negative numbers, NaN and infinities are all stored.
                ' XmlSerializer writes them through XmlConvert, which renders infinity as INF and
                ' NaN as NaN. Values are written in invariant culture, with a dot as the decimal
                ' separator.
                totalServicosValue = value
            End Set
        End Property

        Public Property ValorDeducoes As Double
            Get
                Return valorDeducoesValue
            End Get
            Set(value As Double)
                valorDeducoesValue = value
            End Set
        End Property

        ''' <summary>
        ''' After a load, an absent ValorPis element leaves this getter returning 0, the same as an
        ''' element holding 0. Only ValorPisSpecified tells the two cases apart, and this holds for
        ''' every Double property in the class.
        ''' </summary>
        Public Property ValorPis As Double
            Get
                Return valorPisValue
            End Get
            Set(value As Double)
                valorPisValue = value
            End Set
        End Property

        Public Property ValorCofins As Double
            Get
                Return valorCofinsValue
            End Get
            Set(value As Double)
                valorCofinsValue = value
            End Set
        End Property

        Public Property ValorInss As Double
            Get
                Return valorInssValue
            End Get
            Set(value As Double)
                valorInssValue = value
            End Set
        End Property

        Public Property ValorIr As Double
            Get
                Return valorIrValue
            End Get
            Set(value As Double)
                valorIrValue = value
            End Set
        End Property

        Public Property ValorCsll As Double
            Get
                Return valorCsllValue
            End Get
            Set(value As Double)
                valorCsllValue = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean values follow the same rule. With the flag False, neither True nor False is
        ''' written. On load, an absent element leaves the field at False, so "not stated" and False
        ''' look the same afterwards.
        ''' </summary>
        Public Property IssRetido As Boolean
            Get
                Return issRetidoValue
            End Get
            Set(value As Boolean)
                issRetidoValue = value
            End Set
        End Property

        Public Property ValorIss As Double
            Get
                Return valorIssValue
            End Get
            Set(value As Double)
                valorIssValue = value
            End Set
        End Property

        Public Property ValorIssRetido As Double
            Get
                Return valorIssRetidoValue
            End Get
            Set(value As Double)
                valorIssRetidoValue = value
            End Set
        End Property

        Public Property OutrasRetencoes As Double
            Get
                Return outrasRetencoesValue
            End Get
            Set(value As Double)
                outrasRetencoesValue = value
            End Set
        End Property

        ''' <summary>
        ''' BaseCalculo is set on its own. Changing TotalServicos, ValorDeducoes or
        ''' DescontoIncondicionado later leaves it as it was.
        ''' </summary>
        Public Property BaseCalculo As Double
            Get
                Return baseCalculoValue
            End Get
            Set(value As Double)
                baseCalculoValue = value
            End Set
        End Property

        Public Property ValorAliquotaISS As Double
            Get
                Return valorAliquotaISSValue
            End Get
            Set(value As Double)
                valorAliquotaISSValue = value
            End Set
        End Property

        Public Property ValorLiquidoNfse As Double
            Get
                Return valorLiquidoNfseValue
            End Get
            Set(value As Double)
                valorLiquidoNfseValue = value
            End Set
        End Property

        Public Property DescontoIncondicionado As Double
            Get
                Return descontoIncondicionadoValue
            End Get
            Set(value As Double)
                descontoIncondicionadoValue = value
            End Set
        End Property

        Public Property DeduzirPIS As Boolean
            Get
                Return deduzirPISValue
            End Get
            Set(value As Boolean)
                deduzirPISValue = value
            End Set
        End Property

        ''' <summary>
        ''' Rate fields pair with amount fields by tax name only. Setting ValorAliquotaPIS to 0.0065
        ''' with ValorBasePISCOFINS at 1000 does not put 6.5 in ValorPis, which keeps whatever was
        ''' last assigned to it.
        ''' </summary>
        Public Property ValorAliquotaPIS As Double
            Get
                Return valorAliquotaPISValue
            End Get
            Set(value As Double)
                valorAliquotaPISValue = value
            End Set
        End Property

        Public Property DeduzirCOFINS As Boolean
            Get
                Return deduzirCOFINSValue
            End Get
            Set(value As Boolean)
                deduzirCOFINSValue = value
            End Set
        End Property

        Public Property ValorAliquotaCOFINS As Double
            Get
                Return valorAliquotaCOFINSValue
            End Get
            Set(value As Double)
                valorAliquotaCOFINSValue = value
            End Set
        End Property

        Public Property DeduzirINSS As Boolean
            Get
                Return deduzirINSSValue
            End Get
            Set(value As Boolean)
                deduzirINSSValue = value
            End Set
        End Property

        Public Property ValorAliquotaINSS As Double
            Get
                Return valorAliquotaINSSValue
            End Get
            Set(value As Double)
                valorAliquotaINSSValue = value
            End Set
        End Property

        Public Property DeduzirIRRF As Boolean
            Get
                Return deduzirIRRFValue
            End Get
            Set(value As Boolean)
                deduzirIRRFValue = value
            End Set
        End Property

        Public Property ValorAliquotaIRRF As Double
            Get
                Return valorAliquotaIRRFValue
            End Get
            Set(value As Double)
                valorAliquotaIRRFValue = value
            End Set
        End Property

        Public Property DeduzirCSSL As Boolean
            Get
                Return deduzirCSSLValue
            End Get
            Set(value As Boolean)
                deduzirCSSLValue = value
            End Set
        End Property

        Public Property ValorAliquotaCSSL As Double
            Get
                Return valorAliquotaCSSLValue
            End Get
            Set(value As Double)
                valorAliquotaCSSLValue = value
            End Set
        End Property

        ''' <summary>
        ''' Byte limits this value to 0 through 255. Assigning anything outside that range fails at
        ''' conversion, before the setter runs.
        ''' </summary>
        Public Property TipoRetencaoPISCOFINS As Byte
            Get
                Return tipoRetencaoPISCOFINSValue
            End Get
            Set(value As Byte)
                tipoRetencaoPISCOFINSValue = value
            End Set
        End Property

        ''' <summary>
        ''' This is a reference type, so it starts as Nothing. It is written only when
        ''' SituacaoTributariaPISCOFINSSpecified is True.
        ''' </summary>
        Public Property SituacaoTributariaPISCOFINS As String
            Get
                Return situacaoTributariaPISCOFINSValue
            End Get
            Set(value As String)
                ' Any string is accepted, with no length or content check. It is written as
                ' element text, and XmlSerializer escapes characters such as less-than and
                ' ampersand.
                situacaoTributariaPISCOFINSValue = value
            End Set
        End Property

        ''' <summary>
        ''' Separate from BaseCalculo. The PIS/COFINS base and the ISS base are held apart, so a
        ''' caller that needs them equal must assign both.
        ''' </summary>
        Public Property ValorBasePISCOFINS As Double
            Get
                Return valorBasePISCOFINSValue
            End Get
            Set(value As Double)
                valorBasePISCOFINSValue = value
            End Set
        End Property

        ''' <summary>
        ''' Kept apart from ValorDeducoes. The two deduction amounts are never summed or compared
        ''' here.
        ''' </summary>
        Public Property ValorDeducaoBaseISS As Double
            Get
                Return valorDeducaoBaseISSValue
            End Get
            Set(value As Double)
                valorDeducaoBaseISSValue = value
            End Set
        End Property

#Region " Specified "

        ''' <summary>
        ''' XmlSerializer pairs a public Boolean member named &lt;Name&gt;Specified with the member
        ''' &lt;Name&gt;. On save it writes &lt;Name&gt; only when the flag is True, and on load it
        ''' sets the flag to True when the element is present. XmlIgnore keeps the flag from
        ''' becoming an element itself. Renaming either side of a pair breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property TotalServicosSpecified As Boolean
            Get
                ' Raising a flag without assigning its value writes the default. Setting
                ' TotalServicosSpecified to True on a new object writes TotalServicos with the
                ' value 0.
                Return totalServicosValueSpecified
            End Get
            Set(value As Boolean)
                ' COM clients see this as an ordinary property and must set it themselves after
                ' each value, because ComClass adds no link between the pair.
                totalServicosValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorDeducoesSpecified As Boolean
            Get
                Return valorDeducoesValueSpecified
            End Get
            Set(value As Boolean)
                valorDeducoesValueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Only the public property name matters to the serializer. The private field name
        ''' valorPisValueSpecified plays no part in the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorPisSpecified As Boolean
            Get
                Return valorPisValueSpecified
            End Get
            Set(value As Boolean)
                valorPisValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorCofinsSpecified As Boolean
            Get
                Return valorCofinsValueSpecified
            End Get
            Set(value As Boolean)
                valorCofinsValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorInssSpecified As Boolean
            Get
                Return valorInssValueSpecified
            End Get
            Set(value As Boolean)
                valorInssValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorIrSpecified As Boolean
            Get
                Return valorIrValueSpecified
            End Get
            Set(value As Boolean)
                valorIrValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorCsllSpecified As Boolean
            Get
                Return valorCsllValueSpecified
            End Get
            Set(value As Boolean)
                valorCsllValueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Because IssRetido is Boolean, this flag is the only way to tell a stated False from an
        ''' absent element after a load.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IssRetidoSpecified As Boolean
            Get
                Return issRetidoValueSpecified
            End Get
            Set(value As Boolean)
                issRetidoValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorIssSpecified As Boolean
            Get
                Return valorIssValueSpecified
            End Get
            Set(value As Boolean)
                valorIssValueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This flag and IssRetidoSpecified are set independently. The retained amount can be
        ''' written while the retention choice is left out, or the reverse.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorIssRetidoSpecified As Boolean
            Get
                Return valorIssRetidoValueSpecified
            End Get
            Set(value As Boolean)
                valorIssRetidoValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property OutrasRetencoesSpecified As Boolean
            Get
                Return outrasRetencoesValueSpecified
            End Get
            Set(value As Boolean)
                outrasRetencoesValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property BaseCalculoSpecified As Boolean
            Get
                Return baseCalculoValueSpecified
            End Get
            Set(value As Boolean)
                baseCalculoValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorAliquotaISSSpecified As Boolean
            Get
                Return valorAliquotaISSValueSpecified
            End Get
            Set(value As Boolean)
                valorAliquotaISSValueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A caller that computes the net value elsewhere must raise this flag too. Otherwise the
        ''' computed amount stays in the field and is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorLiquidoNfseSpecified As Boolean
            Get
                Return valorLiquidoNfseValueSpecified
            End Get
            Set(value As Boolean)
                valorLiquidoNfseValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property DescontoIncondicionadoSpecified As Boolean
            Get
                Return descontoIncondicionadoValueSpecified
            End Get
            Set(value As Boolean)
                descontoIncondicionadoValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property DeduzirPISSpecified As Boolean
            Get
                Return deduzirPISValueSpecified
            End Get
            Set(value As Boolean)
                deduzirPISValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorAliquotaPISSpecified As Boolean
            Get
                Return valorAliquotaPISValueSpecified
            End Get
            Set(value As Boolean)
                valorAliquotaPISValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property DeduzirCOFINSSpecified As Boolean
            Get
                Return deduzirCOFINSValueSpecified
            End Get
            Set(value As Boolean)
                deduzirCOFINSValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorAliquotaCOFINSSpecified As Boolean
            Get
                Return valorAliquotaCOFINSValueSpecified
            End Get
            Set(value As Boolean)
                valorAliquotaCOFINSValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property DeduzirINSSSpecified As Boolean
            Get
                Return deduzirINSSValueSpecified
            End Get
            Set(value As Boolean)
                deduzirINSSValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorAliquotaINSSSpecified As Boolean
            Get
                Return valorAliquotaINSSValueSpecified
            End Get
            Set(value As Boolean)
                valorAliquotaINSSValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property DeduzirIRRFSpecified As Boolean
            Get
                Return deduzirIRRFValueSpecified
            End Get
            Set(value As Boolean)
                deduzirIRRFValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorAliquotaIRRFSpecified As Boolean
            Get
                Return valorAliquotaIRRFValueSpecified
            End Get
            Set(value As Boolean)
                valorAliquotaIRRFValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property DeduzirCSSLSpecified As Boolean
            Get
                Return deduzirCSSLValueSpecified
            End Get
            Set(value As Boolean)
                deduzirCSSLValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorAliquotaCSSLSpecified As Boolean
            Get
                Return valorAliquotaCSSLValueSpecified
            End Get
            Set(value As Boolean)
                valorAliquotaCSSLValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property TipoRetencaoPISCOFINSSpecified As Boolean
            Get
                Return tipoRetencaoPISCOFINSValueSpecified
            End Get
            Set(value As Boolean)
                tipoRetencaoPISCOFINSValueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' For a String member the pairing works the same way as for value types. Text assigned
        ''' while this flag is False is not written, even though the value is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property SituacaoTributariaPISCOFINSSpecified As Boolean
            Get
                Return situacaoTributariaPISCOFINSValueSpecified
            End Get
            Set(value As Boolean)
                situacaoTributariaPISCOFINSValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorBasePISCOFINSSpecified As Boolean
            Get
                Return valorBasePISCOFINSValueSpecified
            End Get
            Set(value As Boolean)
                valorBasePISCOFINSValueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last of the 29 pairs. A new value property needs its own flag field,
        ''' constructor line and Specified property with XmlIgnore; with no other rule in place, it
        ''' is otherwise written every time.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property ValorDeducaoBaseISSSpecified As Boolean
            Get
                Return valorDeducaoBaseISSValueSpecified
            End Get
            Set(value As Boolean)
                valorDeducaoBaseISSValueSpecified = value
            End Set
        End Property

#End Region

    End Class

End Namespace

Namespace NFSe.Importacao.Classes

#Region " ArrayOfXmlNfseServicoItem "
    ''' <summary>
    ''' Wraps a single XmlNfseServicoItem, with ItemSpecified deciding whether Item is written on
    ''' save.
    ''' </summary>
    Public Class ArrayOfXmlNfseServicoItem

        ''' <summary>
        ''' Holds one reference. Assigning Item again replaces it, so only the last assigned item is
        ''' kept and written.
        ''' </summary>
        Private ItemValue As XmlNfseServicoItem

        ''' <summary>
        ''' Item starts unflagged, so an object that is never given an Item writes no Item element.
        ''' </summary>
        Public Sub New()
            ' Goes through the ItemSpecified auto-property, whose hidden backing field is already
            ' False. Item itself stays Nothing.
            ItemSpecified = False
        End Sub

        ''' <summary>
        ''' With no XmlElement attribute, the child element takes its name Item from this property,
        ''' so renaming the property renames the element.
        ''' </summary>
        Public Property Item() As XmlNfseServicoItem
            Get
                ' Returns Nothing until assigned. On load, XmlSerializer fills Item through the
                ' setter below, which also raises ItemSpecified, so a loaded object with an Item
                ' element reports ItemSpecified True.
                Return ItemValue
            End Get
            Set(value As XmlNfseServicoItem)
                ' Unlike Valores, assigning Item also marks it for output, so callers need not set
                ' ItemSpecified themselves. This happens even when the value assigned is Nothing.
                ItemSpecified = True
                ' DebuggerStepThrough is applied only to Valores, not to this class, so the
                ' debugger stops in this setter.
                ItemValue = value
            End Set
        End Property

#Region " Specified "

        ''' <summary>
        ''' An auto-property with a public setter, so XmlSerializer can set it on load. Callers can
        ''' also set it back to False to suppress Item after assigning it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property ItemSpecified() As Boolean

#End Region

    End Class
#End Region

End Namespace
