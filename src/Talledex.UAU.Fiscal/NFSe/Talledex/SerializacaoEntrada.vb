' Declares plain data classes that XmlSerializer maps to and from XML, grouped into a sending
' region (ItensNotaFiscal, LoteRPS) and a return region (Mensagens). Each public value property is
' paired with a Boolean XxxSpecified property marked XmlIgnore. By the XmlSerializer convention
' that flag decides whether the matching element is written, and on reading the serializer sets it
' when the element is present. All flags start False, so a new object writes none of those
' elements until the caller sets both a value and its flag. LoteRPS links to a Pessoa and a list
' of NotaFiscal, and Mensagens to one NotaFiscal, all created in the constructors. No getter or
' setter validates or computes anything; each one only reads or writes its backing field.
Imports System.Xml.Serialization
Imports System.Xml

Namespace NFSe.Talledex
#Region "################################# Informações para o Envio #################################"

    ''' <summary>
    ''' Serializable allows runtime serialization, DebuggerStepThrough makes the debugger step over
    ''' these members, and ComVisible(False) keeps the type out of COM. None of these attributes
    ''' changes the XML shape, which comes from the public property names because no element
    ''' attributes are set.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class ItensNotaFiscal

        ''' <summary>
        ''' Backing fields hold values whether or not their flags are set. An unassigned Integer,
        ''' Double or Decimal reads as 0, so 0 can be a real zero or a value never assigned, and
        ''' only the flag decides whether it is written.
        ''' </summary>
        Private codigoControleValue As Integer

        Private descricaoItemValue As String

        ''' <summary>
        ''' Quantidade is a Double while the two money values are Decimal, so any arithmetic
        ''' combining them mixes floating and decimal types.
        ''' </summary>
        Private quantidadeValue As Double

        Private valorUnitarioValue As Decimal

        Private valorTotalValue As Decimal

        ''' <summary>
        ''' XmlSerializer pairs flag and value by the public names CodigoControle and
        ''' CodigoControleSpecified, not by these private field names.
        ''' </summary>
        Private codigoControleValueSpecified As Boolean

        Private descricaoItemValueSpecified As Boolean

        Private quantidadeValueSpecified As Boolean

        Private valorUnitarioValueSpecified As Boolean

        Private valorTotalValueSpecified As Boolean

        ''' <summary>
        ''' CalculaImposto uses underscore-prefixed fields and parameterless Set blocks, but it
        ''' follows the same value-plus-flag pairing as the other members.
        ''' </summary>
        Private _CalculaImposto As Integer

        Private _CalculaImpostoSpecified As Boolean

        ''' <summary>
        ''' The explicit False assignments repeat the Boolean default, so a new item serializes with
        ''' none of its optional elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.codigoControleValueSpecified = False
            Me.descricaoItemValueSpecified = False
            Me.quantidadeValueSpecified = False
            Me.valorUnitarioValueSpecified = False
            Me.valorTotalValueSpecified = False
            ' Goes through the property instead of the field, which has the same effect because
            ' the setter only stores the value.
            Me.CalculaImpostoSpecified = False
        End Sub

        ''' <summary>
        ''' Setting a value does not flip CodigoControleSpecified, so a caller that wants the
        ''' element written must set both members.
        ''' </summary>
        Public Property CodigoControle() As Integer
            Get
                Return Me.codigoControleValue
            End Get
            Set(ByVal value As Integer)
                Me.codigoControleValue = value
            End Set
        End Property

        ''' <summary>
        ''' With DescricaoItemSpecified False the text is left out even if non-empty. With the flag
        ''' True and the string Nothing, XmlSerializer still writes no element.
        ''' </summary>
        Public Property DescricaoItem() As String
            Get
                Return Me.descricaoItemValue
            End Get
            Set(ByVal value As String)
                Me.descricaoItemValue = value
            End Set
        End Property

        Public Property Quantidade() As Double
            Get
                Return Me.quantidadeValue
            End Get
            Set(ByVal value As Double)
                Me.quantidadeValue = value
            End Set
        End Property

        ''' <summary>
        ''' ValorUnitario and ValorTotal are stored independently, and Decimal keeps cents exact,
        ''' for example 10.50 stays 10.50 rather than a binary approximation.
        ''' </summary>
        Public Property ValorUnitario() As Decimal
            Get
                Return Me.valorUnitarioValue
            End Get
            Set(ByVal value As Decimal)
                Me.valorUnitarioValue = value
            End Set
        End Property

        ''' <summary>
        ''' ValorTotal is never derived from the other fields. With Quantidade 2 and ValorUnitario
        ''' 10.50 the item still holds whatever ValorTotal was assigned, so keeping it at 21.00 is
        ''' the caller's job.
        ''' </summary>
        Public Property ValorTotal() As Decimal
            Get
                Return Me.valorTotalValue
            End Get
            Set(ByVal value As Decimal)
                Me.valorTotalValue = value
            End Set
        End Property

        ''' <summary>
        ''' Any Integer is stored without a range check; this class gives no meaning to particular
        ''' values.
        ''' </summary>
        Public Property CalculaImposto() As Integer
            Get
                Return Me._CalculaImposto
            End Get
            Set
                Me._CalculaImposto = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, so it acts only as a switch for
        ''' CodigoControle.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CodigoControleSpecified() As Boolean
            Get
                Return Me.codigoControleValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.codigoControleValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DescricaoItemSpecified() As Boolean
            Get
                Return Me.descricaoItemValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.descricaoItemValueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Setting this to True with Quantidade still 0 writes an element holding 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property QuantidadeSpecified() As Boolean
            Get
                Return Me.quantidadeValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.quantidadeValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ValorUnitarioSpecified() As Boolean
            Get
                Return Me.valorUnitarioValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.valorUnitarioValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ValorTotalSpecified() As Boolean
            Get
                Return Me.valorTotalValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.valorTotalValueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Pairs with CalculaImposto like the other flags, though it uses the underscore field
        ''' style.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CalculaImpostoSpecified() As Boolean
            Get
                Return Me._CalculaImpostoSpecified
            End Get
            Set
                Me._CalculaImpostoSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries header values for a batch, a Pessoa in PessoaLote and NotaFiscal entries in
    ''' ListaRps, each gated by its own Specified flag.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class LoteRPS

        Private NumeroControleValue As Integer

        Private NumeroLoteValue As String

        Private ProtocoloValue As String

        ''' <summary>
        ''' Unassigned Date fields hold Date.MinValue. Only the matching flag keeps that value out
        ''' of the XML.
        ''' </summary>
        Private DataCadastroValue As Date
        Private DataPrimeiraRPSValue As Date
        Private DataUltimaRPSValue As Date

        ''' <summary>
        ''' ValorTotalLote and ValorTotalDeducoes are not summed from ListaRps; the caller must
        ''' assign totals that agree with the entries.
        ''' </summary>
        Private ValorTotalLoteValue As Decimal
        Private ValorTotalDeducoesValue As Decimal
        ''' <summary>
        ''' QuantidadeRPS is not tied to the list. After adding three NotaFiscal entries it still
        ''' reads 0 until set to 3.
        ''' </summary>
        Private QuantidadeRPSValue As Integer
        Private PessoaLoteValue As Pessoa

        Private ListaRpsValue As List(Of NotaFiscal)

        Private NumeroControleValueSpecified As Boolean

        Private NumeroLoteValueSpecified As Boolean

        Private ProtocoloValueSpecified As Boolean

        Private DataCadastroValueSpecified As Boolean
        Private DataPrimeiraRPSValueSpecified As Boolean
        Private DataUltimaRPSValueSpecified As Boolean

        Private ValorTotalLoteValueSpecified As Boolean
        Private ValorTotalDeducoesValueSpecified As Boolean
        Private QuantidadeRPSValueSpecified As Boolean

        Private PessoaLoteValueSpecified As Boolean

        ''' <summary>
        ''' Backs the public ListaRpsSpecified. Pairing follows the public names ListaRps and
        ''' ListaRpsSpecified, so this field's shorter name has no effect on serialization.
        ''' </summary>
        Private ListaValueSpecified As Boolean

        ''' <summary>
        ''' _VersaoSistemaSpecified is not assigned in the constructor, but as a Boolean it also
        ''' starts False, matching the other flags.
        ''' </summary>
        Private _VersaoSistema As String

        Private _VersaoSistemaSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.NumeroControleValueSpecified = False
            Me.NumeroLoteValueSpecified = False
            Me.ProtocoloValueSpecified = False
            Me.DataCadastroValueSpecified = False
            Me.DataPrimeiraRPSValueSpecified = False
            Me.DataUltimaRPSValueSpecified = False
            Me.ValorTotalLoteValueSpecified = False
            Me.ValorTotalDeducoesValueSpecified = False
            Me.QuantidadeRPSValueSpecified = False
            ' PessoaLote exists from construction, so callers can fill its members without a
            ' Nothing check even while PessoaLoteSpecified is False.
            Me.PessoaLoteValue = New Pessoa
            Me.PessoaLoteValueSpecified = False
            ' Starts as an empty list ready for Add. While ListaRpsSpecified is False the list is
            ' not written, however many items it holds.
            Me.ListaRpsValue = New List(Of NotaFiscal)
            Me.ListaValueSpecified = False
        End Sub

        Public Property NumeroControle() As Integer
            Get
                Return Me.NumeroControleValue
            End Get
            Set(ByVal value As Integer)
                Me.NumeroControleValue = Value
            End Set
        End Property

        Public Property NumeroLote() As String
            Get
                Return Me.NumeroLoteValue
            End Get
            Set(ByVal value As String)
                Me.NumeroLoteValue = Value
            End Set
        End Property

        Public Property Protocolo() As String
            Get
                Return Me.ProtocoloValue
            End Get
            Set(ByVal value As String)
                Me.ProtocoloValue = Value
            End Set
        End Property

        Public Property DataCadastro() As Date
            Get
                Return Me.DataCadastroValue
            End Get
            Set(ByVal value As Date)
                Me.DataCadastroValue = Value
            End Set
        End Property

        Public Property DataPrimeiraRPS() As Date
            Get
                Return Me.DataPrimeiraRPSValue
            End Get
            Set(ByVal value As Date)
                Me.DataPrimeiraRPSValue = Value
            End Set
        End Property

        Public Property DataUltimaRPS() As Date
            Get
                Return Me.DataUltimaRPSValue
            End Get
            Set(ByVal value As Date)
                Me.DataUltimaRPSValue = Value
            End Set
        End Property

        Public Property ValorTotalLote() As Decimal
            Get
                Return Me.ValorTotalLoteValue
            End Get
            Set(ByVal value As Decimal)
                Me.ValorTotalLoteValue = Value
            End Set
        End Property

        Public Property ValorTotalDeducoes() As Decimal
            Get
                Return Me.ValorTotalDeducoesValue
            End Get
            Set(ByVal value As Decimal)
                Me.ValorTotalDeducoesValue = Value
            End Set
        End Property

        Public Property QuantidadeRPS() As Integer
            Get
                Return Me.QuantidadeRPSValue
            End Get
            Set(ByVal value As Integer)
                Me.QuantidadeRPSValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Assigning Nothing replaces the instance made in the constructor, and later reads of
        ''' PessoaLote then return Nothing.
        ''' </summary>
        Public Property PessoaLote() As Pessoa
            Get
                Return Me.PessoaLoteValue
            End Get
            Set(ByVal value As Pessoa)
                Me.PessoaLoteValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the given reference as is, so a list assigned here stays shared with
        ''' the caller and later changes on either side are seen by both.
        ''' </summary>
        Public Property ListaRps() As List(Of NotaFiscal)
            Get
                Return Me.ListaRpsValue
            End Get
            Set(ByVal value As List(Of NotaFiscal))
                Me.ListaRpsValue = Value
            End Set
        End Property

        ''' <summary>
        ''' VersaoSistema starts as Nothing and is written only when VersaoSistemaSpecified is True
        ''' and a value has been set.
        ''' </summary>
        Public Property VersaoSistema() As String
            Get
                Return Me._VersaoSistema
            End Get
            Set
                Me._VersaoSistema = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NumeroControleSpecified() As Boolean
            Get
                Return Me.NumeroControleValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.NumeroControleValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NumeroLoteSpecified() As Boolean
            Get
                Return Me.NumeroLoteValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.NumeroLoteValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ProtocoloSpecified() As Boolean
            Get
                Return Me.ProtocoloValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ProtocoloValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DataCadastroSpecified() As Boolean
            Get
                Return Me.DataCadastroValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.DataCadastroValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DataPrimeiraRPSSpecified() As Boolean
            Get
                Return Me.DataPrimeiraRPSValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.DataPrimeiraRPSValueSpecified = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DataUltimaRPSSpecified() As Boolean
            Get
                Return Me.DataUltimaRPSValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.DataUltimaRPSValueSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' This flag is declared before ValorTotalLoteSpecified, the reverse of the value
        ''' properties. Pairing goes by name, so the order does not change which flag controls which
        ''' value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ValorTotalDeducoesSpecified() As Boolean
            Get
                Return Me.ValorTotalDeducoesValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ValorTotalDeducoesValueSpecified = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ValorTotalLoteSpecified() As Boolean
            Get
                Return Me.ValorTotalLoteValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ValorTotalLoteValueSpecified = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property QuantidadeRPSSpecified() As Boolean
            Get
                Return Me.QuantidadeRPSValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.QuantidadeRPSValueSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' PessoaLoteSpecified gates the whole nested object; with it False none of the Pessoa's
        ''' members are written, even if they were filled.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property PessoaLoteSpecified() As Boolean
            Get
                Return Me.PessoaLoteValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.PessoaLoteValueSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Like the other flags, this one is independent of the list's content. An empty list with
        ''' the flag True is still emitted as an element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ListaRpsSpecified() As Boolean
            Get
                Return Me.ListaValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ListaValueSpecified = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property VersaoSistemaSpecified() As Boolean
            Get
                Return Me._VersaoSistemaSpecified
            End Get
            Set
                Me._VersaoSistemaSpecified = Value
            End Set
        End Property
    End Class
#End Region

#Region "################################# Informações para o Retorno #################################"
    ''' <summary>
    ''' Holds Codigo, Descricao and Correcao text plus one NotaFiscal. When XmlSerializer reads XML
    ''' into this type, it sets each Specified flag only for the elements it finds.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class Mensagens

        Private codigoValue As String

        Private descricaoValue As String

        Private correcaoValue As String

        ''' <summary>
        ''' A NotaFiscal is attached to each instance, so code reading a deserialized Mensagens can
        ''' reach it without a Nothing check unless something assigns Nothing.
        ''' </summary>
        Private NotaFiscalValue As NotaFiscal


        Private codigoValueSpecified As Boolean

        Private descricaoValueSpecified As Boolean

        Private correcaoValueSpecified As Boolean

        Private NotaFiscalValueSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.codigoValueSpecified = False
            Me.descricaoValueSpecified = False
            Me.correcaoValueSpecified = False
            ' Creating NotaFiscal here means a Mensagens built in code carries an empty
            ' NotaFiscal, which is left out of the XML while NotaFiscalSpecified stays False.
            Me.NotaFiscalValue = New NotaFiscal
            Me.NotaFiscalValueSpecified = False
        End Sub

        ''' <summary>
        ''' Codigo is text, not a number, so values keep any leading zeros exactly as given.
        ''' </summary>
        Public Property Codigo() As String
            Get
                Return Me.codigoValue
            End Get
            Set(ByVal value As String)
                Me.codigoValue = value
            End Set
        End Property

        Public Property Descricao() As String
            Get
                Return Me.descricaoValue
            End Get
            Set(ByVal value As String)
                Me.descricaoValue = value
            End Set
        End Property

        Public Property Correcao() As String
            Get
                Return Me.correcaoValue
            End Get
            Set(ByVal value As String)
                Me.correcaoValue = value
            End Set
        End Property


        ''' <summary>
        ''' The setter stores the given reference, replacing the instance from the constructor.
        ''' </summary>
        Public Property NotaFiscal() As NotaFiscal
            Get
                Return Me.NotaFiscalValue
            End Get
            Set(ByVal value As NotaFiscal)
                Me.NotaFiscalValue = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CodigoSpecified() As Boolean
            Get
                Return Me.codigoValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.codigoValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DescricaoSpecified() As Boolean
            Get
                Return Me.descricaoValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.descricaoValueSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CorrecaoSpecified() As Boolean
            Get
                Return Me.correcaoValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.correcaoValueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A caller reading received data should check NotaFiscalSpecified, because NotaFiscal is
        ''' never Nothing after construction and so cannot by itself show whether the element
        ''' arrived.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NotaFiscalSpecified() As Boolean
            Get
                Return Me.NotaFiscalValueSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.NotaFiscalValueSpecified = value
            End Set
        End Property
    End Class
#End Region

End Namespace
