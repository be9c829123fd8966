' Defines data classes that System.Xml.Serialization reads and writes, each keeping its values as
' raw strings next to a Boolean XxxSpecified flag. XmlSerializer follows the well-known convention
' of writing a member only while its matching Specified property is True. The XmlIgnore on each
' flag keeps the flag itself out of the XML. Every value setter raises its flag before storing, so
' any assignment marks the value present, whether it comes from code or from the serializer
' filling an object while reading. Constructors start all flags False, and the classes share no
' state and need no call order.
Imports System.Xml.Serialization

Namespace NFSe.Importacao.Classes

    ''' <summary>
    ''' Keeps four values as raw strings, so text such as "5,00" is stored and written back exactly
    ''' as given, with no numeric or date conversion and no validation.
    ''' </summary>
    Public Class XmlNfseImpostosIss

        ''' <summary>
        ''' Backing field read and written only through BaseCalculo; assigning it directly would
        ''' skip the setter's flag update and leave BaseCalculoSpecified unchanged.
        ''' </summary>
        Private BaseCalculoValue As String

        Private AliquotaValue As String

        Private VlrValue As String

        Private DtVencValue As String

        ''' <summary>
        ''' Backing store for BaseCalculoSpecified; the four underscore fields are independent, so
        ''' one value can be present while another is omitted.
        ''' </summary>
        Private _BaseCalculoSpecified As Boolean

        Private _AliquotaSpecified As Boolean

        Private _VlrSpecified As Boolean

        Private _DtVencSpecified As Boolean

        ''' <summary>
        ''' Every flag starts False, so a new instance contributes none of these child elements
        ''' until a property is assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.BaseCalculoSpecified = False
            Me.AliquotaSpecified = False
            Me.VlrSpecified = False
            Me.DtVencSpecified = False
        End Sub

        Public Property BaseCalculo() As String
            Get
                Return Me.BaseCalculoValue
            End Get
            Set(ByVal value As String)
                ' The flag is raised before the value is stored and regardless of the value, so
                ' assigning Nothing or "" still marks BaseCalculo as present.
                Me.BaseCalculoSpecified = True
                Me.BaseCalculoValue = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML, but XmlSerializer still consults it by name and
        ''' writes BaseCalculo only while it is True. For example, BaseCalculo = "1000.00" followed
        ''' by BaseCalculoSpecified = False keeps "1000.00" readable in code but leaves it out of
        ''' the output.
        ''' </summary>
        <XmlIgnore()>
        Public Property BaseCalculoSpecified() As Boolean
            Get
                Return Me._BaseCalculoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._BaseCalculoSpecified = value
            End Set
        End Property

        Public Property Aliquota() As String
            Get
                Return Me.AliquotaValue
            End Get
            Set(ByVal value As String)
                ' Same order as BaseCalculo: the flag flips first, then the text is kept verbatim.
                Me.AliquotaSpecified = True
                Me.AliquotaValue = value
            End Set
        End Property

        ''' <summary>
        ''' Clearing this flag hides Aliquota from serialization without erasing AliquotaValue;
        ''' setting Aliquota again turns it back on.
        ''' </summary>
        <XmlIgnore()>
        Public Property AliquotaSpecified() As Boolean
            Get
                Return Me._AliquotaSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._AliquotaSpecified = value
            End Set
        End Property

        Public Property Vlr() As String
            Get
                Return Me.VlrValue
            End Get
            Set(ByVal value As String)
                ' Any assignment counts, including "0" or an empty string; the flag records that a
                ' value was assigned, not that it is meaningful.
                Me.VlrSpecified = True
                Me.VlrValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property VlrSpecified() As Boolean
            Get
                Return Me._VlrSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._VlrSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a string, so no date format is enforced; whatever text the XML held is returned
        ''' unchanged.
        ''' </summary>
        Public Property DtVenc() As String
            Get
                Return Me.DtVencValue
            End Get
            Set(ByVal value As String)
                ' Reading an XML element calls this setter, so a document that contains DtVenc
                ' yields DtVencSpecified = True after deserialization.
                Me.DtVencSpecified = True
                Me.DtVencValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property DtVencSpecified() As Boolean
            Get
                Return Me._DtVencSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._DtVencSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds twelve string values in six Alq/Vlr pairs, each with its own Specified flag. The pairs
    ''' are independent, so one member of a pair can be present while its partner is absent, and
    ''' nothing checks one value against the other.
    ''' </summary>
    Public Class XmlNfseImpostosRetidos

        ''' <summary>
        ''' Value fields are touched only through their properties in this class; assigning them
        ''' directly would bypass the flag update.
        ''' </summary>
        Private AlqCsllValue As String

        Private VlrCsllValue As String

        Private AlqCofinsValue As String

        Private VlrCofinsValue As String

        Private AlqPisPasepValue As String

        Private VlrPisPasepValue As String

        Private AlqIrrfValue As String

        Private VlrIrrfValue As String

        Private AlqIssRetidoValue As String

        Private VlrIssRetidoValue As String

        Private AlqInssValue As String

        Private VlrInssValue As String

        ''' <summary>
        ''' The flags map one to one onto the twelve value fields above.
        ''' </summary>
        Private _AlqCsllSpecified As Boolean

        Private _VlrCsllSpecified As Boolean

        Private _AlqCofinsSpecified As Boolean

        Private _VlrCofinsSpecified As Boolean

        Private _AlqPisPasepSpecified As Boolean

        Private _VlrPisPasepSpecified As Boolean

        Private _AlqIrrfSpecified As Boolean

        Private _VlrIrrfSpecified As Boolean

        Private _AlqIssRetidoSpecified As Boolean

        Private _VlrIssRetidoSpecified As Boolean

        Private _AlqInssSpecified As Boolean

        Private _VlrInssSpecified As Boolean

        ''' <summary>
        ''' All twelve flags start False, so only properties assigned later, by code or by the
        ''' serializer reading an element, take part in output.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.AlqCsllSpecified = False
            Me.VlrCsllSpecified = False
            Me.AlqCofinsSpecified = False
            Me.VlrCofinsSpecified = False
            Me.AlqPisPasepSpecified = False
            Me.VlrPisPasepSpecified = False
            Me.AlqIrrfSpecified = False
            Me.VlrIrrfSpecified = False
            Me.AlqIssRetidoSpecified = False
            Me.VlrIssRetidoSpecified = False
            Me.AlqInssSpecified = False
            Me.VlrInssSpecified = False
        End Sub

        Public Property AlqCsll() As String
            Get
                Return Me.AlqCsllValue
            End Get
            Set(ByVal value As String)
                ' Because each set raises the flag, a read-then-write round trip reproduces only
                ' the elements present in the input. An empty <AlqCsll/> sets "" and is written
                ' back, while a missing one stays missing.
                Me.AlqCsllSpecified = True
                Me.AlqCsllValue = value
            End Set
        End Property

        ''' <summary>
        ''' Marked XmlIgnore so it never appears as an element; it only decides whether AlqCsll is
        ''' emitted.
        ''' </summary>
        <XmlIgnore()>
        Public Property AlqCsllSpecified() As Boolean
            Get
                Return Me._AlqCsllSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._AlqCsllSpecified = value
            End Set
        End Property

        Public Property VlrCsll() As String
            Get
                Return Me.VlrCsllValue
            End Get
            Set(ByVal value As String)
                ' Same pattern as AlqCsll: the flag is set first, then the raw text is stored.
                Me.VlrCsllSpecified = True
                Me.VlrCsllValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property VlrCsllSpecified() As Boolean
            Get
                Return Me._VlrCsllSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._VlrCsllSpecified = value
            End Set
        End Property

        Public Property AlqCofins() As String
            Get
                Return Me.AlqCofinsValue
            End Get
            Set(ByVal value As String)
                ' No range or format check is applied; any string is accepted and marks the value
                ' present.
                Me.AlqCofinsSpecified = True
                Me.AlqCofinsValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AlqCofinsSpecified() As Boolean
            Get
                Return Me._AlqCofinsSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._AlqCofinsSpecified = value
            End Set
        End Property

        Public Property VlrCofins() As String
            Get
                Return Me.VlrCofinsValue
            End Get
            Set(ByVal value As String)
                ' Assigning "0,00" still counts as present; the flag tracks assignment, not
                ' whether the amount is non-zero.
                Me.VlrCofinsSpecified = True
                Me.VlrCofinsValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property VlrCofinsSpecified() As Boolean
            Get
                Return Me._VlrCofinsSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._VlrCofinsSpecified = value
            End Set
        End Property

        Public Property AlqPisPasep() As String
            Get
                Return Me.AlqPisPasepValue
            End Get
            Set(ByVal value As String)
                ' The setter always sets the flag to True and never back to False; only
                ' AlqPisPasepSpecified itself can clear it.
                Me.AlqPisPasepSpecified = True
                Me.AlqPisPasepValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AlqPisPasepSpecified() As Boolean
            Get
                Return Me._AlqPisPasepSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._AlqPisPasepSpecified = value
            End Set
        End Property

        Public Property VlrPisPasep() As String
            Get
                Return Me.VlrPisPasepValue
            End Get
            Set(ByVal value As String)
                ' Storing the text and raising the flag happen together, so VlrPisPasep and its
                ' flag cannot drift apart through this setter.
                Me.VlrPisPasepSpecified = True
                Me.VlrPisPasepValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property VlrPisPasepSpecified() As Boolean
            Get
                Return Me._VlrPisPasepSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._VlrPisPasepSpecified = value
            End Set
        End Property

        Public Property AlqIrrf() As String
            Get
                Return Me.AlqIrrfValue
            End Get
            Set(ByVal value As String)
                ' Raises AlqIrrfSpecified on any assignment, including Nothing.
                Me.AlqIrrfSpecified = True
                Me.AlqIrrfValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AlqIrrfSpecified() As Boolean
            Get
                Return Me._AlqIrrfSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._AlqIrrfSpecified = value
            End Set
        End Property

        Public Property VlrIrrf() As String
            Get
                Return Me.VlrIrrfValue
            End Get
            Set(ByVal value As String)
                ' Same set-marks-present rule as the other amounts in this class.
                Me.VlrIrrfSpecified = True
                Me.VlrIrrfValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property VlrIrrfSpecified() As Boolean
            Get
                Return Me._VlrIrrfSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._VlrIrrfSpecified = value
            End Set
        End Property

        Public Property AlqIssRetido() As String
            Get
                Return Me.AlqIssRetidoValue
            End Get
            Set(ByVal value As String)
                ' Stored as text, so no arithmetic relation to VlrIssRetido is enforced.
                Me.AlqIssRetidoSpecified = True
                Me.AlqIssRetidoValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AlqIssRetidoSpecified() As Boolean
            Get
                Return Me._AlqIssRetidoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._AlqIssRetidoSpecified = value
            End Set
        End Property

        Public Property VlrIssRetido() As String
            Get
                Return Me.VlrIssRetidoValue
            End Get
            Set(ByVal value As String)
                ' Setting VlrIssRetido marks only its own flag; AlqIssRetidoSpecified is not
                ' touched.
                Me.VlrIssRetidoSpecified = True
                Me.VlrIssRetidoValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property VlrIssRetidoSpecified() As Boolean
            Get
                Return Me._VlrIssRetidoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._VlrIssRetidoSpecified = value
            End Set
        End Property

        Public Property AlqInss() As String
            Get
                Return Me.AlqInssValue
            End Get
            Set(ByVal value As String)
                ' The flag is set first, so a reader checking AlqInssSpecified right after the
                ' assignment sees True.
                Me.AlqInssSpecified = True
                Me.AlqInssValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AlqInssSpecified() As Boolean
            Get
                Return Me._AlqInssSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._AlqInssSpecified = value
            End Set
        End Property

        Public Property VlrInss() As String
            Get
                Return Me.VlrInssValue
            End Get
            Set(ByVal value As String)
                ' Last of the twelve pairs; it follows the same rule, so a new instance writes
                ' VlrInss only after this setter has run.
                Me.VlrInssSpecified = True
                Me.VlrInssValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property VlrInssSpecified() As Boolean
            Get
                Return Me._VlrInssSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._VlrInssSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one text value and a list of strings, each with its own Specified flag.
    ''' </summary>
    Public Class XmlNfsePedidoCompra

        Private NumeroValue As String

        ''' <summary>
        ''' Created empty in the constructor, so Itens is not Nothing on a new instance and callers
        ''' can Add to it at once.
        ''' </summary>
        Private ItensValue As List(Of String)

        Private _NumeroSpecified As Boolean

        Private _ItensSpecified As Boolean

        ''' <summary>
        ''' The list is created after the flags are cleared and without going through the Itens
        ''' setter, so ItensSpecified stays False even though Itens already holds an empty list.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.NumeroSpecified = False
            Me.ItensSpecified = False
            Me.ItensValue = New List(Of String)()
        End Sub

        Public Property Numero() As String
            Get
                Return Me.NumeroValue
            End Get
            Set(ByVal value As String)
                ' Same rule as elsewhere: assigning Numero, even to Nothing, raises
                ' NumeroSpecified.
                Me.NumeroSpecified = True
                Me.NumeroValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property NumeroSpecified() As Boolean
            Get
                Return Me._NumeroSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._NumeroSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArray names the wrapper after the property and XmlArrayItem names each string Item.
        ''' For example, entries "1" and "2" become
        ''' &lt;Itens&gt;&lt;Item&gt;1&lt;/Item&gt;&lt;Item&gt;2&lt;/Item&gt;&lt;/Itens&gt;.
        ''' IsNullable makes a Nothing list be written as a nil element instead of being dropped.
        ''' </summary>
        <XmlArray(IsNullable:=True), _
         XmlArrayItem("Item")> _
        Public Property Itens() As List(Of String)
            Get
                Return Me.ItensValue
            End Get
            Set(ByVal value As List(Of String))
                ' Only replacing the whole list raises ItensSpecified; adding to the list returned
                ' by the getter changes its contents but leaves the flag as it was.
                Me.ItensSpecified = True
                Me.ItensValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property ItensSpecified() As Boolean
            Get
                Return Me._ItensSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ItensSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a single text value under the same rule as the other classes: assigning Item raises
    ''' ItemSpecified.
    ''' </summary>
    Public Class XmlNfsePedidoCompraItem

        Private ItemValue As String

        Private _ItemSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' Starts False, so a new instance writes no Item element until the property is
            ' assigned.
            Me.ItemSpecified = False
        End Sub

        Public Property Item() As String
            Get
                Return Me.ItemValue
            End Get
            Set(ByVal value As String)
                Me.ItemSpecified = True
                ' The raw string is stored after the flag, with no trimming or checks.
                Me.ItemValue = value
            End Set
        End Property

        ''' <summary>
        ''' Excluded from the XML, but it controls whether Item is written.
        ''' </summary>
        <XmlIgnore()>
        Public Property ItemSpecified() As Boolean
            Get
                Return Me._ItemSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ItemSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Four text values with flags; Numero here is separate from XmlNfsePedidoCompra.Numero,
    ''' because the classes share no state.
    ''' </summary>
    Public Class XmlNfseRps

        Private NumeroValue As String

        Private SerieValue As String

        Private TipoValue As String

        Private DtEmissaoValue As String

        Private _NumeroSpecified As Boolean

        Private _SerieSpecified As Boolean

        Private _TipoSpecified As Boolean

        Private _DtEmissaoSpecified As Boolean

        ''' <summary>
        ''' All four flags start False, so an empty instance carries no child values when
        ''' serialized.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.NumeroSpecified = False
            Me.SerieSpecified = False
            Me.TipoSpecified = False
            Me.DtEmissaoSpecified = False
        End Sub

        Public Property Numero() As String
            Get
                Return Me.NumeroValue
            End Get
            Set(ByVal value As String)
                ' Each setter in this class raises only its own flag, so Numero can be present
                ' while Serie stays absent.
                Me.NumeroSpecified = True
                Me.NumeroValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property NumeroSpecified() As Boolean
            Get
                Return Me._NumeroSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._NumeroSpecified = value
            End Set
        End Property

        Public Property Serie() As String
            Get
                Return Me.SerieValue
            End Get
            Set(ByVal value As String)
                Me.SerieSpecified = True
                Me.SerieValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property SerieSpecified() As Boolean
            Get
                Return Me._SerieSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._SerieSpecified = value
            End Set
        End Property

        Public Property Tipo() As String
            Get
                Return Me.TipoValue
            End Get
            Set(ByVal value As String)
                Me.TipoSpecified = True
                ' Tipo is free text; no set of allowed values is enforced here.
                Me.TipoValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property TipoSpecified() As Boolean
            Get
                Return Me._TipoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._TipoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a string, so the date text passes through unchanged and is never parsed or
        ''' validated.
        ''' </summary>
        Public Property DtEmissao() As String
            Get
                Return Me.DtEmissaoValue
            End Get
            Set(ByVal value As String)
                Me.DtEmissaoSpecified = True
                Me.DtEmissaoValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property DtEmissaoSpecified() As Boolean
            Get
                Return Me._DtEmissaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._DtEmissaoSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Five properties with flags; Tributavel is the only one not typed as String.
    ''' </summary>
    Public Class XmlNfseServicoItem

        Private DescricaoValue As String

        ''' <summary>
        ''' Typed as XmlNfseSimNao; its flag is raised by the setter in the same way, so
        ''' TributavelSpecified is what marks it present.
        ''' </summary>
        Private TributavelValue As XmlNfseSimNao

        Private QtdeValue As String

        Private VlrUnitarioValue As String

        Private VlrTotalValue As String

        Private _DescricaoSpecified As Boolean

        Private _TributavelSpecified As Boolean

        Private _QtdeSpecified As Boolean

        Private _VlrUnitarioSpecified As Boolean

        Private _VlrTotalSpecified As Boolean

        ''' <summary>
        ''' All five flags start False, including Tributavel's, so it is left out until assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.DescricaoSpecified = False
            Me.TributavelSpecified = False
            Me.QtdeSpecified = False
            Me.VlrUnitarioSpecified = False
            Me.VlrTotalSpecified = False
        End Sub

        Public Property Descricao() As String
            Get
                Return Me.DescricaoValue
            End Get
            Set(ByVal value As String)
                Me.DescricaoSpecified = True
                Me.DescricaoValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property DescricaoSpecified() As Boolean
            Get
                Return Me._DescricaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._DescricaoSpecified = value
            End Set
        End Property

        Public Property Tributavel() As XmlNfseSimNao
            Get
                Return Me.TributavelValue
            End Get
            Set(ByVal value As XmlNfseSimNao)
                ' The flag is set before the value, matching the order used by every other setter
                ' in the file.
                Me.TributavelSpecified = True
                Me.TributavelValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property TributavelSpecified() As Boolean
            Get
                Return Me._TributavelSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._TributavelSpecified = value
            End Set
        End Property

        Public Property Qtde() As String
            Get
                Return Me.QtdeValue
            End Get
            Set(ByVal value As String)
                ' Qtde is text, so a value like "1,5" is kept as is without any number parsing.
                Me.QtdeSpecified = True
                Me.QtdeValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property QtdeSpecified() As Boolean
            Get
                Return Me._QtdeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._QtdeSpecified = value
            End Set
        End Property

        Public Property VlrUnitario() As String
            Get
                Return Me.VlrUnitarioValue
            End Get
            Set(ByVal value As String)
                Me.VlrUnitarioSpecified = True
                Me.VlrUnitarioValue = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property VlrUnitarioSpecified() As Boolean
            Get
                Return Me._VlrUnitarioSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._VlrUnitarioSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored independently of Qtde and VlrUnitario, and nothing here computes or checks it.
        ''' For example, Qtde "2" and VlrUnitario "10,00" with VlrTotal "25,00" are all kept exactly
        ''' as given.
        ''' </summary>
        Public Property VlrTotal() As String
            Get
                Return Me.VlrTotalValue
            End Get
            Set(ByVal value As String)
                Me.VlrTotalSpecified = True
                Me.VlrTotalValue = value
            End Set
        End Property

        ''' <summary>
        ''' Clearing this flag omits VlrTotal from the output while the stored text remains
        ''' available in code.
        ''' </summary>
        <XmlIgnore()>
        Public Property VlrTotalSpecified() As Boolean
            Get
                Return Me._VlrTotalSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._VlrTotalSpecified = value
            End Set
        End Property
    End Class

End Namespace
