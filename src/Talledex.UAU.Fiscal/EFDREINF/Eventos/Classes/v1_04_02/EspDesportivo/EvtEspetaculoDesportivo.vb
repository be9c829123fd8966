' Builds the object tree that XmlSerializer writes to, and reads back from, the XML of a
' sports-event revenue report. A contributor holds one establishment. The establishment holds a
' list of boletim entries and one receitaTotal object. Each boletim holds lists of ticket-revenue
' and other-revenue items. Every data property has an XmlIgnore Boolean named after it with
' Specified added; the serializer checks it to decide whether to write that element and sets it
' when it finds the element on reading. All flags start False, so a caller must set both the value
' and its flag, or the element is left out.
Option Explicit On

Imports System.Xml.Serialization
Imports System.Collections.Generic

Namespace EFDREINF.Eventos.Classes.v1_04_02.EspDesportivo

    ''' <summary>
    ''' Outermost of the types here. It carries the contributor's inscription type code and number,
    ''' and owns the single establishment block beneath it.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
    Public Class ReinfEvtEspDesportivoIdeContri

        ''' <summary>
        ''' Byte holds 0 through 255. The serializer writes it as plain decimal text, so a value of
        ''' 1 becomes &lt;tpInsc&gt;1&lt;/tpInsc&gt;, but only while tpInscSpecified is True.
        ''' </summary>
        Private _tpInsc As Byte
        Private _tpInscSpecified As Boolean
        ''' <summary>
        ''' Kept as text, so any leading zeros in the number reach the XML unchanged. No length or
        ''' digit check is made on assignment.
        ''' </summary>
        Private _nrInsc As String
        Private _nrInscSpecified As Boolean
        ''' <summary>
        ''' A single nested object rather than a list, so at most one establishment element can
        ''' appear under a contributor.
        ''' </summary>
        Private _ideEstab As ReinfEvtEspDesportivoIdeContriIdeEstab
        Private _ideEstabSpecified As Boolean

        Public Property tpInsc() As Byte
            Get
                Return Me._tpInsc
            End Get
            Set(value As Byte)
                Me._tpInsc = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds it only by name, so
        ''' it must stay exactly the data property's name plus Specified, or the pairing is lost and
        ''' the value is always written.
        ''' </summary>
        <XmlIgnoreAttribute()> Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property
        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(value As String)
                Me._nrInsc = value
            End Set
        End Property
        ''' <summary>
        ''' If this flag is False, nrInsc is dropped even when it holds a non-empty string. Setting
        ''' the string alone is not enough to emit it.
        ''' </summary>
        <XmlIgnoreAttribute()> Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property

        Public Property ideEstab() As ReinfEvtEspDesportivoIdeContriIdeEstab
            Get
                Return Me._ideEstab
            End Get
            Set(value As ReinfEvtEspDesportivoIdeContriIdeEstab)
                Me._ideEstab = value
            End Set
        End Property

        ''' <summary>
        ''' This flag must be True for the establishment block to be written. Leaving it False drops
        ''' the whole subtree, including every boletim and the revenue totals under it.
        ''' </summary>
        <XmlIgnoreAttribute()> Public Property ideEstabSpecified() As Boolean
            Get
                Return Me._ideEstabSpecified
            End Get
            Set(value As Boolean)
                Me._ideEstabSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The False assignments match the Boolean default and make the starting state explicit: a
        ''' fresh object serializes with no child elements until values and flags are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._tpInscSpecified = False
            Me._nrInscSpecified = False
            Me._ideEstabSpecified = False
        End Sub

    End Class

    ''' <summary>
    ''' Establishment level. It holds the establishment's inscription type and number, the repeated
    ''' boletim entries, and one receitaTotal object.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstab

        ''' <summary>
        ''' Same 0 to 255 range and decimal output as the contributor's tpInsc. It is written only
        ''' when tpInscEstabSpecified is True.
        ''' </summary>
        Private _tpInscEstab As Byte
        Private _tpInscEstabSpecified As Boolean
        Private _nrInscEstab As String
        Private _nrInscEstabSpecified As Boolean
        ''' <summary>
        ''' Starts as Nothing and no constructor here creates it. A caller must assign a new List
        ''' before calling Add; calling Add on Nothing throws a NullReferenceException.
        ''' </summary>
        Private _boletim As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletim)
        Private _boletimSpecified As Boolean
        Private _receitaTotal As ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal
        Private _receitaTotalSpecified As Boolean

        Public Property tpInscEstab() As Byte
            Get
                Return Me._tpInscEstab
            End Get
            Set(value As Byte)
                Me._tpInscEstab = value
            End Set
        End Property

        <XmlIgnoreAttribute()> Public Property tpInscEstabSpecified() As Boolean
            Get
                Return Me._tpInscEstabSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscEstabSpecified = value
            End Set
        End Property
        Public Property nrInscEstab() As String
            Get
                Return Me._nrInscEstab
            End Get
            Set(value As String)
                Me._nrInscEstab = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property nrInscEstabSpecified() As Boolean
            Get
                Return Me._nrInscEstabSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscEstabSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' XmlElement with the name boletim flattens the list. Each item is written as its own
        ''' &lt;boletim&gt; element directly under the establishment, with no wrapper element, so
        ''' three items give three sibling &lt;boletim&gt; elements. On reading, the serializer
        ''' collects them back into this list in document order.
        ''' </summary>
        <XmlElementAttribute("boletim")> Public Property boletim() As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletim)
            Get
                Return Me._boletim
            End Get
            Set(value As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletim))
                Me._boletim = value
            End Set
        End Property
        ''' <summary>
        ''' Also gates the list. With boletimSpecified False, the entries are not written even if
        ''' the list holds items.
        ''' </summary>
        <XmlIgnoreAttribute()> Public Property boletimSpecified() As Boolean
            Get
                Return Me._boletimSpecified
            End Get
            Set(value As Boolean)
                Me._boletimSpecified = value
            End Set
        End Property
        Public Property receitaTotal() As ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal
            Get
                Return Me._receitaTotal
            End Get
            Set(value As ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal)
                Me._receitaTotal = value
            End Set
        End Property

        ''' <summary>
        ''' The flag and the object work together. Leaving the flag False drops the totals block
        ''' even when a receitaTotal object is assigned.
        ''' </summary>
        <XmlIgnoreAttribute()> Public Property receitaTotalSpecified() As Boolean
            Get
                Return Me._receitaTotalSpecified
            End Get
            Set(value As Boolean)
                Me._receitaTotalSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Only the four flags are set. boletim and receitaTotal stay Nothing until a caller
        ''' assigns them.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._tpInscEstabSpecified = False
            Me._nrInscEstabSpecified = False
            Me._boletimSpecified = False
            Me._receitaTotalSpecified = False
        End Sub

    End Class

    ''' <summary>
    ''' One boletim entry: the competition, the home and visiting teams, the venue and its location,
    ''' attendance counts, and the ticket and other revenue lists. No element Order is given, so the
    ''' order of the emitted elements depends on the order in which the properties are declared;
    ''' moving a property can move its element.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletim

        Private _nrBoletim As String
        Private _nrBoletimSpecified As Boolean
        ''' <summary>
        ''' A competition type code stored as a Byte (0 to 255), written as decimal text when its
        ''' flag is set.
        ''' </summary>
        Private _tpCompeticao As Byte
        Private _tpCompeticaoSpecified As Boolean
        ''' <summary>
        ''' A separate Byte code from tpCompeticao. Nothing here links the two values or limits
        ''' their combinations.
        ''' </summary>
        Private _categEvento As Byte
        Private _categEventoSpecified As Boolean
        Private _modDesportiva As String
        Private _modDesportivaSpecified As Boolean
        Private _nomeCompeticao As String
        Private _nomeCompeticaoSpecified As Boolean
        ''' <summary>
        ''' Kept as text so that leading zeros and the full digit string of the home team's
        ''' registration number are written exactly as assigned.
        ''' </summary>
        Private _cnpjMandante As String
        Private _cnpjMandanteSpecified As Boolean
        ''' <summary>
        ''' The visitor's registration number and the visitor's name have independent flags. Nothing
        ''' here requires either one or enforces a choice between them.
        ''' </summary>
        Private _cnpjVisitante As String
        Private _cnpjVisitanteSpecified As Boolean
        Private _nomeVisitante As String
        Private _nomeVisitanteSpecified As Boolean
        Private _pracaDesportiva As String
        Private _pracaDesportivaSpecified As Boolean
        ''' <summary>
        ''' UShort limits this to 0 through 65535, so only codes within that range can be stored and
        ''' written.
        ''' </summary>
        Private _codMunic As UShort
        Private _codMunicSpecified As Boolean
        Private _uf As String
        Private _ufSpecified As Boolean
        ''' <summary>
        ''' Worked case: with qtdePagantes = 1200 and qtdePagantesSpecified left False, nothing is
        ''' written. After the flag is set True, the output holds
        ''' &lt;qtdePagantes&gt;1200&lt;/qtdePagantes&gt;. The largest count it can hold is 65535.
        ''' </summary>
        Private _qtdePagantes As UShort
        Private _qtdePagantesSpecified As Boolean
        ''' <summary>
        ''' Same 0 to 65535 range as the paying count. The two counts are not added or compared
        ''' anywhere here.
        ''' </summary>
        Private _qtdeNaoPagantes As UShort
        Private _qtdeNaoPagantesSpecified As Boolean
        ''' <summary>
        ''' Starts as Nothing, like outrasReceitas below. Assign a List before adding ticket-revenue
        ''' items.
        ''' </summary>
        Private _receitaIngressos As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos)
        Private _receitaIngressosSpecified As Boolean
        Private _outrasReceitas As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas)
        Private _outrasReceitasSpecified As Boolean
        ''' <summary>
        ''' Clears all fifteen flags, so every optional element of a new entry is omitted until set.
        ''' The list fields are not created here.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._nrBoletimSpecified = False
            Me._tpCompeticaoSpecified = False
            Me._categEventoSpecified = False
            Me._modDesportivaSpecified = False
            Me._nomeCompeticaoSpecified = False
            Me._cnpjMandanteSpecified = False
            Me._cnpjVisitanteSpecified = False
            Me._nomeVisitanteSpecified = False
            Me._pracaDesportivaSpecified = False
            Me._codMunicSpecified = False
            Me._ufSpecified = False
            Me._qtdePagantesSpecified = False
            Me._qtdeNaoPagantesSpecified = False
            Me._receitaIngressosSpecified = False
            Me._outrasReceitasSpecified = False
        End Sub
        ''' <summary>
        ''' Free text with no length check. It is written only while nrBoletimSpecified is True.
        ''' </summary>
        Public Property nrBoletim() As String
            Get
                Return Me._nrBoletim
            End Get
            Set(value As String)
                Me._nrBoletim = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property nrBoletimSpecified() As Boolean
            Get
                Return Me._nrBoletimSpecified
            End Get
            Set(value As Boolean)
                Me._nrBoletimSpecified = value
            End Set
        End Property
        Public Property tpCompeticao() As Byte
            Get
                Return Me._tpCompeticao
            End Get
            Set(value As Byte)
                Me._tpCompeticao = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property tpCompeticaoSpecified() As Boolean
            Get
                Return Me._tpCompeticaoSpecified
            End Get
            Set(value As Boolean)
                Me._tpCompeticaoSpecified = value
            End Set
        End Property
        Public Property categEvento() As Byte
            Get
                Return Me._categEvento
            End Get
            Set(value As Byte)
                Me._categEvento = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property categEventoSpecified() As Boolean
            Get
                Return Me._categEventoSpecified
            End Get
            Set(value As Boolean)
                Me._categEventoSpecified = value
            End Set
        End Property
        Public Property modDesportiva() As String
            Get
                Return Me._modDesportiva
            End Get
            Set(value As String)
                Me._modDesportiva = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property modDesportivaSpecified() As Boolean
            Get
                Return Me._modDesportivaSpecified
            End Get
            Set(value As Boolean)
                Me._modDesportivaSpecified = value
            End Set
        End Property
        Public Property nomeCompeticao() As String
            Get
                Return Me._nomeCompeticao
            End Get
            Set(value As String)
                Me._nomeCompeticao = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property nomeCompeticaoSpecified() As Boolean
            Get
                Return Me._nomeCompeticaoSpecified
            End Get
            Set(value As Boolean)
                Me._nomeCompeticaoSpecified = value
            End Set
        End Property
        Public Property cnpjMandante() As String
            Get
                Return Me._cnpjMandante
            End Get
            Set(value As String)
                Me._cnpjMandante = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property cnpjMandanteSpecified() As Boolean
            Get
                Return Me._cnpjMandanteSpecified
            End Get
            Set(value As Boolean)
                Me._cnpjMandanteSpecified = value
            End Set
        End Property
        Public Property cnpjVisitante() As String
            Get
                Return Me._cnpjVisitante
            End Get
            Set(value As String)
                Me._cnpjVisitante = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property cnpjVisitanteSpecified() As Boolean
            Get
                Return Me._cnpjVisitanteSpecified
            End Get
            Set(value As Boolean)
                Me._cnpjVisitanteSpecified = value
            End Set
        End Property
        Public Property nomeVisitante() As String
            Get
                Return Me._nomeVisitante
            End Get
            Set(value As String)
                Me._nomeVisitante = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property nomeVisitanteSpecified() As Boolean
            Get
                Return Me._nomeVisitanteSpecified
            End Get
            Set(value As Boolean)
                Me._nomeVisitanteSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' The venue name is free text. Its city and state come from the separate codMunic and uf
        ''' properties, each with its own flag.
        ''' </summary>
        Public Property pracaDesportiva() As String
            Get
                Return Me._pracaDesportiva
            End Get
            Set(value As String)
                Me._pracaDesportiva = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property pracaDesportivaSpecified() As Boolean
            Get
                Return Me._pracaDesportivaSpecified
            End Get
            Set(value As Boolean)
                Me._pracaDesportivaSpecified = value
            End Set
        End Property
        Public Property codMunic() As UShort
            Get
                Return Me._codMunic
            End Get
            Set(value As UShort)
                Me._codMunic = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property codMunicSpecified() As Boolean
            Get
                Return Me._codMunicSpecified
            End Get
            Set(value As Boolean)
                Me._codMunicSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as whatever text is assigned; no list of accepted values is checked.
        ''' </summary>
        Public Property uf() As String
            Get
                Return Me._uf
            End Get
            Set(value As String)
                Me._uf = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property ufSpecified() As Boolean
            Get
                Return Me._ufSpecified
            End Get
            Set(value As Boolean)
                Me._ufSpecified = value
            End Set
        End Property
        Public Property qtdePagantes() As UShort
            Get
                Return Me._qtdePagantes
            End Get
            Set(value As UShort)
                Me._qtdePagantes = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property qtdePagantesSpecified() As Boolean
            Get
                Return Me._qtdePagantesSpecified
            End Get
            Set(value As Boolean)
                Me._qtdePagantesSpecified = value
            End Set
        End Property
        Public Property qtdeNaoPagantes() As UShort
            Get
                Return Me._qtdeNaoPagantes
            End Get
            Set(value As UShort)
                Me._qtdeNaoPagantes = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property qtdeNaoPagantesSpecified() As Boolean
            Get
                Return Me._qtdeNaoPagantesSpecified
            End Get
            Set(value As Boolean)
                Me._qtdeNaoPagantesSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Flattened like boletim: each ticket-revenue item becomes its own
        ''' &lt;receitaIngressos&gt; element inside the boletim, and all such elements are read back
        ''' into this one list.
        ''' </summary>
        <XmlElementAttribute("receitaIngressos")> Public Property receitaIngressos() As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos)
            Get
                Return Me._receitaIngressos
            End Get
            Set(value As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos))
                Me._receitaIngressos = value
            End Set
        End Property
        ''' <summary>
        ''' Must be True as well as the list holding items, or no ticket-revenue elements are
        ''' written for this entry.
        ''' </summary>
        <XmlIgnoreAttribute()> Public Property receitaIngressosSpecified() As Boolean
            Get
                Return Me._receitaIngressosSpecified
            End Get
            Set(value As Boolean)
                Me._receitaIngressosSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Flattened the same way. Each item becomes a sibling &lt;outrasReceitas&gt; element under
        ''' the boletim.
        ''' </summary>
        <XmlElementAttribute("outrasReceitas")> Public Property outrasReceitas() As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas)
            Get
                Return Me._outrasReceitas
            End Get
            Set(value As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas))
                Me._outrasReceitas = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property outrasReceitasSpecified() As Boolean
            Get
                Return Me._outrasReceitasSpecified
            End Get
            Set(value As Boolean)
                Me._outrasReceitasSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One ticket batch in a boletim: ticket type and description, the quantities offered, sold and
    ''' returned, the unit price, and the batch total.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos

        Private _tpIngresso As Byte
        Private _tpIngressoSpecified As Boolean
        Private _descIngr As String
        Private _descIngrSpecified As Boolean
        ''' <summary>
        ''' The three ticket counts are UShort (0 to 65535). No relation among them is checked: 500
        ''' offered, 480 sold and 10 returned are stored and written exactly as given.
        ''' </summary>
        Private _qtdeIngrVenda As UShort
        Private _qtdeIngrVendaSpecified As Boolean
        Private _qtdeIngrVendidos As UShort
        Private _qtdeIngrVendidosSpecified As Boolean
        Private _qtdeIngrDev As UShort
        Private _qtdeIngrDevSpecified As Boolean
        ''' <summary>
        ''' The amount is kept as text, and the serializer writes the string verbatim. The caller
        ''' therefore decides the decimal separator and the number of places; "25,00" appears
        ''' exactly so.
        ''' </summary>
        Private _precoIndiv As String
        Private _precoIndivSpecified As Boolean
        ''' <summary>
        ''' Not derived from precoIndiv and the counts. The caller supplies it, and nothing here
        ''' checks that 480 sold at 25,00 gives 12000,00.
        ''' </summary>
        Private _vlrTotal As String
        Private _vlrTotalSpecified As Boolean

        ''' <summary>
        ''' Clears the seven flags, so a new batch writes no child elements until values and flags
        ''' are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._tpIngressoSpecified = False
            Me._descIngrSpecified = False
            Me._qtdeIngrVendaSpecified = False
            Me._qtdeIngrVendidosSpecified = False
            Me._qtdeIngrDevSpecified = False
            Me._precoIndivSpecified = False
            Me._vlrTotalSpecified = False
        End Sub

        Public Property tpIngresso() As Byte
            Get
                Return Me._tpIngresso
            End Get
            Set(value As Byte)
                Me._tpIngresso = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with tpIngresso by name. Renaming either one breaks the serializer's link between
        ''' them.
        ''' </summary>
        <XmlIgnoreAttribute()> Public Property tpIngressoSpecified() As Boolean
            Get
                Return Me._tpIngressoSpecified
            End Get
            Set(value As Boolean)
                Me._tpIngressoSpecified = value
            End Set
        End Property

        Public Property descIngr() As String
            Get
                Return Me._descIngr
            End Get
            Set(value As String)
                Me._descIngr = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property descIngrSpecified() As Boolean
            Get
                Return Me._descIngrSpecified
            End Get
            Set(value As Boolean)
                Me._descIngrSpecified = value
            End Set
        End Property
        Public Property qtdeIngrVenda() As UShort
            Get
                Return Me._qtdeIngrVenda
            End Get
            Set(value As UShort)
                Me._qtdeIngrVenda = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property qtdeIngrVendaSpecified() As Boolean
            Get
                Return Me._qtdeIngrVendaSpecified
            End Get
            Set(value As Boolean)
                Me._qtdeIngrVendaSpecified = value
            End Set
        End Property
        Public Property qtdeIngrVendidos() As UShort
            Get
                Return Me._qtdeIngrVendidos
            End Get
            Set(value As UShort)
                Me._qtdeIngrVendidos = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property qtdeIngrVendidosSpecified() As Boolean
            Get
                Return Me._qtdeIngrVendidosSpecified
            End Get
            Set(value As Boolean)
                Me._qtdeIngrVendidosSpecified = value
            End Set
        End Property
        Public Property qtdeIngrDev() As UShort
            Get
                Return Me._qtdeIngrDev
            End Get
            Set(value As UShort)
                Me._qtdeIngrDev = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property qtdeIngrDevSpecified() As Boolean
            Get
                Return Me._qtdeIngrDevSpecified
            End Get
            Set(value As Boolean)
                Me._qtdeIngrDevSpecified = value
            End Set
        End Property
        Public Property precoIndiv() As String
            Get
                Return Me._precoIndiv
            End Get
            Set(value As String)
                Me._precoIndiv = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property precoIndivSpecified() As Boolean
            Get
                Return Me._precoIndivSpecified
            End Get
            Set(value As Boolean)
                Me._precoIndivSpecified = value
            End Set
        End Property
        Public Property vlrTotal() As String
            Get
                Return Me._vlrTotal
            End Get
            Set(value As String)
                Me._vlrTotal = value
            End Set
        End Property
        <XmlIgnoreAttribute()> Public Property vlrTotalSpecified() As Boolean
            Get
                Return Me._vlrTotalSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One extra revenue line in a boletim: a type code, an amount kept as text, and a description,
    ''' each behind its own flag.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas

        Private _tpReceita As Byte
        Private _tpReceitaSpecified As Boolean
        ''' <summary>
        ''' Written verbatim like the ticket amounts. Its format is whatever string the caller
        ''' assigns.
        ''' </summary>
        Private _vlrReceita As String
        Private _vlrReceitaSpecified As Boolean
        Private _descReceita As String
        Private _descReceitaSpecified As Boolean

        ''' <summary>
        ''' Clears all three flags. A new item written without setting any of them produces an empty
        ''' &lt;outrasReceitas&gt; element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._tpReceitaSpecified = False
            Me._vlrReceitaSpecified = False
            Me._descReceitaSpecified = False
        End Sub

        Public Property tpReceita() As Byte
            Get
                Return Me._tpReceita
            End Get
            Set(value As Byte)
                Me._tpReceita = value
            End Set
        End Property

        <XmlIgnoreAttribute()> Public Property tpReceitaSpecified() As Boolean
            Get
                Return Me._tpReceitaSpecified
            End Get
            Set(value As Boolean)
                Me._tpReceitaSpecified = value
            End Set
        End Property

        Public Property vlrReceita() As String
            Get
                Return Me._vlrReceita
            End Get
            Set(value As String)
                Me._vlrReceita = value
            End Set
        End Property

        <XmlIgnoreAttribute()> Public Property vlrReceitaSpecified() As Boolean
            Get
                Return Me._vlrReceitaSpecified
            End Get
            Set(value As Boolean)
                Me._vlrReceitaSpecified = value
            End Set
        End Property

        Public Property descReceita() As String
            Get
                Return Me._descReceita
            End Get
            Set(value As String)
                Me._descReceita = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of tpReceita and vlrReceita. A description can be written without a type or
        ''' an amount, and the reverse also holds.
        ''' </summary>
        <XmlIgnoreAttribute()> Public Property descReceitaSpecified() As Boolean
            Get
                Return Me._descReceitaSpecified
            End Get
            Set(value As Boolean)
                Me._descReceitaSpecified = value
            End Set
        End Property

    End Class

End Namespace
