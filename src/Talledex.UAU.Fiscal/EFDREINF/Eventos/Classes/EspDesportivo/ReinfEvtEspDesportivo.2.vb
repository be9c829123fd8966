' Defines four plain data classes that XmlSerializer maps to and from XML elements; they hold
' values and do no logic of their own. Each value property is paired with a Boolean named after it
' plus Specified, marked XmlIgnore. XmlSerializer reads that flag to decide whether to write the
' element, and sets it when the element is read back.
' ReinfEvtEspDesportivoIdeContriIdeEstabBoletim holds lists of ReceitaIngressos and OutrasReceitas
' items, which become repeated child elements, while
' ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal stands alone here. Every constructor clears
' every flag, so a caller must set each value and raise its flag before it appears in output.
Imports System.Xml.Serialization
Namespace EFDREINF.Eventos.Classes.EspDesportivo
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletim

        ''' <summary>
        ''' Backing store for nrBoletim, Nothing until assigned; the text is written exactly as
        ''' given, because no setter in these classes trims, pads or validates anything.
        ''' </summary>
        Private _nrBoletim As String

        ''' <summary>
        ''' Kept apart from _nrBoletim so that output depends on the flag alone: a number assigned
        ''' while this stays False is not written, following the XmlSerializer Specified convention.
        ''' </summary>
        Private _nrBoletimSpecified As Boolean

        ''' <summary>
        ''' Byte limits the code to 0 through 255, and a Byte cannot be Nothing, so its default 0
        ''' would look like a real value; that is why presence is tracked by _tpCompeticaoSpecified
        ''' rather than by the value.
        ''' </summary>
        Private _tpCompeticao As Byte

        Private _tpCompeticaoSpecified As Boolean

        ''' <summary>
        ''' Same 0 to 255 Byte range as _tpCompeticao, with presence carried by
        ''' _categEventoSpecified for the same reason.
        ''' </summary>
        Private _categEvento As Byte

        Private _categEventoSpecified As Boolean

        ''' <summary>
        ''' Free text with no length or content check here; written only when
        ''' _modDesportivaSpecified is True.
        ''' </summary>
        Private _modDesportiva As String

        Private _modDesportivaSpecified As Boolean

        Private _nomeCompeticao As String

        Private _nomeCompeticaoSpecified As Boolean

        ''' <summary>
        ''' Held as String rather than a number, so leading zeros in the text survive a round trip;
        ''' no format check is made in this class.
        ''' </summary>
        Private _cnpjMandante As String

        Private _cnpjMandanteSpecified As Boolean

        ''' <summary>
        ''' Independent of _cnpjMandante; nothing here compares the two or requires one when the
        ''' other is set.
        ''' </summary>
        Private _cnpjVisitante As String

        Private _cnpjVisitanteSpecified As Boolean

        Private _nomeVisitante As String

        Private _nomeVisitanteSpecified As Boolean

        Private _pracaDesportiva As String

        Private _pracaDesportivaSpecified As Boolean

        ''' <summary>
        ''' UShort holds 0 to 65535, so incoming XML with a larger number cannot be stored in this
        ''' field and reading that document fails instead of wrapping.
        ''' </summary>
        Private _codMunic As UShort

        Private _codMunicSpecified As Boolean

        Private _uf As String

        Private _ufSpecified As Boolean

        ''' <summary>
        ''' For example, 1200 with qtdePagantesSpecified True writes
        ''' &lt;qtdePagantes&gt;1200&lt;/qtdePagantes&gt;; with the flag left False nothing is
        ''' written, even though the field still holds 1200.
        ''' </summary>
        Private _qtdePagantes As UShort

        Private _qtdePagantesSpecified As Boolean

        ''' <summary>
        ''' Counted separately from _qtdePagantes; the class never adds or compares the two counts.
        ''' </summary>
        Private _qtdeNaoPagantes As UShort

        Private _qtdeNaoPagantesSpecified As Boolean

        ''' <summary>
        ''' Stays Nothing until a caller assigns a list, because the class never creates one, so
        ''' calling Add through receitaIngressos on a fresh object throws NullReferenceException.
        ''' </summary>
        Private _receitaIngressos As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos)

        ''' <summary>
        ''' Paired with the list rather than inferred from its count, so it must be raised before
        ''' the list's items are written.
        ''' </summary>
        Private _receitaIngressosSpecified As Boolean

        ''' <summary>
        ''' Like _receitaIngressos, this starts as Nothing and must be assigned before items can be
        ''' added.
        ''' </summary>
        Private _outrasReceitas As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas)

        Private _outrasReceitasSpecified As Boolean

        ''' <summary>
        ''' Clears all fifteen flags through their properties, so a newly built bulletin serializes
        ''' as an empty element until values are set and their flags raised.
        ''' </summary>
        Public Sub New()
            Me.nrBoletimSpecified = False
            Me.tpCompeticaoSpecified = False
            Me.categEventoSpecified = False
            Me.modDesportivaSpecified = False
            Me.nomeCompeticaoSpecified = False
            Me.cnpjMandanteSpecified = False
            Me.cnpjVisitanteSpecified = False
            Me.nomeVisitanteSpecified = False
            Me.pracaDesportivaSpecified = False
            Me.codMunicSpecified = False
            Me.ufSpecified = False
            Me.qtdePagantesSpecified = False
            Me.qtdeNaoPagantesSpecified = False
            Me.receitaIngressosSpecified = False
            Me.outrasReceitasSpecified = False
        End Sub

        '''<remarks/>
        Public Property nrBoletim() As String
            Get
                Return Me._nrBoletim
            End Get
            Set(value As String)
                ' Stores the value as given and leaves nrBoletimSpecified untouched, so assigning
                ' a value never makes it appear in output on its own.
                Me._nrBoletim = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property nrBoletimSpecified() As Boolean
            Get
                Return Me._nrBoletimSpecified
            End Get
            Set(value As Boolean)
                ' XmlSerializer sets this to True when it reads an nrBoletim element, so after
                ' deserializing, the flag shows whether the element was present.
                Me._nrBoletimSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property tpCompeticao() As Byte
            Get
                Return Me._tpCompeticao
            End Get
            Set(value As Byte)
                ' Any Byte is accepted; ranges narrower than 0 to 255 are not enforced here.
                Me._tpCompeticao = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property tpCompeticaoSpecified() As Boolean
            Get
                ' XmlSerializer reads this while writing; False means no tpCompeticao element,
                ' even if _tpCompeticao is non-zero.
                Return Me._tpCompeticaoSpecified
            End Get
            Set(value As Boolean)
                ' Set to True by XmlSerializer when the element is read, which is how a real 0 is
                ' told apart from a missing element after deserializing.
                Me._tpCompeticaoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property categEvento() As Byte
            Get
                Return Me._categEvento
            End Get
            Set(value As Byte)
                ' As with every setter here, assigning does not touch categEventoSpecified.
                Me._categEvento = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property categEventoSpecified() As Boolean
            Get
                Return Me._categEventoSpecified
            End Get
            Set(value As Boolean)
                ' Raising this with categEvento still at its default writes
                ' <categEvento>0</categEvento>, since a Byte has no empty state.
                Me._categEventoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property modDesportiva() As String
            Get
                Return Me._modDesportiva
            End Get
            Set(value As String)
                Me._modDesportiva = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property modDesportivaSpecified() As Boolean
            Get
                Return Me._modDesportivaSpecified
            End Get
            Set(value As Boolean)
                Me._modDesportivaSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property nomeCompeticao() As String
            Get
                Return Me._nomeCompeticao
            End Get
            Set(value As String)
                Me._nomeCompeticao = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property nomeCompeticaoSpecified() As Boolean
            Get
                Return Me._nomeCompeticaoSpecified
            End Get
            Set(value As Boolean)
                Me._nomeCompeticaoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property cnpjMandante() As String
            Get
                Return Me._cnpjMandante
            End Get
            Set(value As String)
                ' No normalization happens here; punctuation in the text is written as given.
                Me._cnpjMandante = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property cnpjMandanteSpecified() As Boolean
            Get
                Return Me._cnpjMandanteSpecified
            End Get
            Set(value As Boolean)
                Me._cnpjMandanteSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property cnpjVisitante() As String
            Get
                Return Me._cnpjVisitante
            End Get
            Set(value As String)
                Me._cnpjVisitante = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property cnpjVisitanteSpecified() As Boolean
            Get
                Return Me._cnpjVisitanteSpecified
            End Get
            Set(value As Boolean)
                Me._cnpjVisitanteSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property nomeVisitante() As String
            Get
                Return Me._nomeVisitante
            End Get
            Set(value As String)
                Me._nomeVisitante = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property nomeVisitanteSpecified() As Boolean
            Get
                Return Me._nomeVisitanteSpecified
            End Get
            Set(value As Boolean)
                Me._nomeVisitanteSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property pracaDesportiva() As String
            Get
                Return Me._pracaDesportiva
            End Get
            Set(value As String)
                Me._pracaDesportiva = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property pracaDesportivaSpecified() As Boolean
            Get
                Return Me._pracaDesportivaSpecified
            End Get
            Set(value As Boolean)
                Me._pracaDesportivaSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property codMunic() As UShort
            Get
                Return Me._codMunic
            End Get
            Set(value As UShort)
                ' Accepts any UShort; nothing here checks that the code names an existing place.
                Me._codMunic = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property codMunicSpecified() As Boolean
            Get
                Return Me._codMunicSpecified
            End Get
            Set(value As Boolean)
                ' Must be raised for codMunic to appear; a 0 stored with this False is simply
                ' omitted.
                Me._codMunicSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property uf() As String
            Get
                Return Me._uf
            End Get
            Set(value As String)
                ' No length or case check is made; lowercase text is written lowercase.
                Me._uf = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property ufSpecified() As Boolean
            Get
                Return Me._ufSpecified
            End Get
            Set(value As Boolean)
                Me._ufSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property qtdePagantes() As UShort
            Get
                Return Me._qtdePagantes
            End Get
            Set(value As UShort)
                ' Independent of qtdeNaoPagantes; both can be set with no total kept anywhere.
                Me._qtdePagantes = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property qtdePagantesSpecified() As Boolean
            Get
                Return Me._qtdePagantesSpecified
            End Get
            Set(value As Boolean)
                ' For example, with the flag True and qtdePagantes never set, 0 is written, not an
                ' empty element.
                Me._qtdePagantesSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property qtdeNaoPagantes() As UShort
            Get
                Return Me._qtdeNaoPagantes
            End Get
            Set(value As UShort)
                ' UShort caps this count at 65535 as well.
                Me._qtdeNaoPagantes = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property qtdeNaoPagantesSpecified() As Boolean
            Get
                Return Me._qtdeNaoPagantesSpecified
            End Get
            Set(value As Boolean)
                Me._qtdeNaoPagantesSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlElement("receitaIngressos")>
        Public Property receitaIngressos() As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos)
            Get
                ' Returns the stored list itself, so items added through this getter change what
                ' is serialized.
                Return Me._receitaIngressos
            End Get
            Set(value As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos))
                ' Keeps the caller's list reference, not a copy, so later changes the caller makes
                ' to that list show up here too.
                Me._receitaIngressos = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property receitaIngressosSpecified() As Boolean
            Get
                Return Me._receitaIngressosSpecified
            End Get
            Set(value As Boolean)
                ' With the XmlElement mapping above, two items and this flag True write two
                ' sibling receitaIngressos elements directly inside the bulletin, with no wrapping
                ' element.
                Me._receitaIngressosSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlElement("outrasReceitas")>
        Public Property outrasReceitas() As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas)
            Get
                ' Same reference behaviour as receitaIngressos: edits made through the returned
                ' list change the serialized output.
                Return Me._outrasReceitas
            End Get
            Set(value As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas))
                ' Assigning Nothing removes the list; any later Add through the getter would then
                ' throw.
                Me._outrasReceitas = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property outrasReceitasSpecified() As Boolean
            Get
                Return Me._outrasReceitasSpecified
            End Get
            Set(value As Boolean)
                ' Gates the outrasReceitas elements just as receitaIngressosSpecified gates
                ' receitaIngressos.
                Me._outrasReceitasSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas

        ''' <summary>
        ''' Byte code from 0 to 255 whose default 0 is indistinguishable from a real 0, hence
        ''' _tpReceitaSpecified.
        ''' </summary>
        Private _tpReceita As Byte

        Private _tpReceitaSpecified As Boolean

        ''' <summary>
        ''' The amount is held as text, so the serializer writes exactly the characters given; for
        ''' example, "1500.00" stays "1500.00", and no decimal parsing or rounding happens in this
        ''' class.
        ''' </summary>
        Private _vlrReceita As String

        Private _vlrReceitaSpecified As Boolean

        ''' <summary>
        ''' Free text written only when _descReceitaSpecified is True.
        ''' </summary>
        Private _descReceita As String

        Private _descReceitaSpecified As Boolean

        ''' <summary>
        ''' Clears all three flags, so an item added to outrasReceitas writes as an empty
        ''' outrasReceitas element until its flags are raised.
        ''' </summary>
        Public Sub New()
            Me.tpReceitaSpecified = False
            Me.vlrReceitaSpecified = False
            Me.descReceitaSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpReceita() As Byte
            Get
                Return Me._tpReceita
            End Get
            Set(value As Byte)
                ' Stores the code without touching tpReceitaSpecified.
                Me._tpReceita = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property tpReceitaSpecified() As Boolean
            Get
                Return Me._tpReceitaSpecified
            End Get
            Set(value As Boolean)
                Me._tpReceitaSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrReceita() As String
            Get
                Return Me._vlrReceita
            End Get
            Set(value As String)
                ' No numeric validation, so a value such as "abc" is stored and written unchanged.
                Me._vlrReceita = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property vlrReceitaSpecified() As Boolean
            Get
                Return Me._vlrReceitaSpecified
            End Get
            Set(value As Boolean)
                ' XmlSerializer sets this when it reads vlrReceita, so after reading, False means
                ' the element was absent.
                Me._vlrReceitaSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property descReceita() As String
            Get
                Return Me._descReceita
            End Get
            Set(value As String)
                ' Nothing links this text to tpReceita; each is emitted on its own flag.
                Me._descReceita = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property descReceitaSpecified() As Boolean
            Get
                Return Me._descReceitaSpecified
            End Get
            Set(value As Boolean)
                Me._descReceitaSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos

        ''' <summary>
        ''' Byte code from 0 to 255; presence is tracked by _tpIngressoSpecified, since the default
        ''' 0 cannot signal absence.
        ''' </summary>
        Private _tpIngresso As Byte

        Private _tpIngressoSpecified As Boolean

        ''' <summary>
        ''' Free text with no checks, written when _descIngrSpecified is True.
        ''' </summary>
        Private _descIngr As String

        Private _descIngrSpecified As Boolean

        ''' <summary>
        ''' The three ticket counts below are each capped at 65535 by UShort, and the class does not
        ''' check any relation between them.
        ''' </summary>
        Private _qtdeIngrVenda As UShort

        Private _qtdeIngrVendaSpecified As Boolean

        Private _qtdeIngrVendidos As UShort

        Private _qtdeIngrVendidosSpecified As Boolean

        ''' <summary>
        ''' Stored independently of the other counts; nothing subtracts it from _qtdeIngrVendidos.
        ''' </summary>
        Private _qtdeIngrDev As UShort

        Private _qtdeIngrDevSpecified As Boolean

        ''' <summary>
        ''' A price kept as text, like every amount in this document, so its decimal format is
        ''' whatever the caller supplies.
        ''' </summary>
        Private _precoIndiv As String

        Private _precoIndivSpecified As Boolean

        ''' <summary>
        ''' Not derived from _precoIndiv or _qtdeIngrVendidos: 100 tickets at "50.00" still need the
        ''' caller to supply "5000.00" here.
        ''' </summary>
        Private _vlrTotal As String

        Private _vlrTotalSpecified As Boolean

        ''' <summary>
        ''' Clears all seven flags, so a new ticket item writes no child elements until its values
        ''' are set and flagged.
        ''' </summary>
        Public Sub New()
            Me.tpIngressoSpecified = False
            Me.descIngrSpecified = False
            Me.qtdeIngrVendaSpecified = False
            Me.qtdeIngrVendidosSpecified = False
            Me.qtdeIngrDevSpecified = False
            Me.precoIndivSpecified = False
            Me.vlrTotalSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpIngresso() As Byte
            Get
                Return Me._tpIngresso
            End Get
            Set(value As Byte)
                ' Assigning a code leaves tpIngressoSpecified False until the caller raises it.
                Me._tpIngresso = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property tpIngressoSpecified() As Boolean
            Get
                Return Me._tpIngressoSpecified
            End Get
            Set(value As Boolean)
                Me._tpIngressoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property descIngr() As String
            Get
                Return Me._descIngr
            End Get
            Set(value As String)
                Me._descIngr = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property descIngrSpecified() As Boolean
            Get
                Return Me._descIngrSpecified
            End Get
            Set(value As Boolean)
                Me._descIngrSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property qtdeIngrVenda() As UShort
            Get
                Return Me._qtdeIngrVenda
            End Get
            Set(value As UShort)
                ' Accepts any UShort; a count above 65535 cannot reach this setter because the
                ' type does not hold it.
                Me._qtdeIngrVenda = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property qtdeIngrVendaSpecified() As Boolean
            Get
                Return Me._qtdeIngrVendaSpecified
            End Get
            Set(value As Boolean)
                Me._qtdeIngrVendaSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property qtdeIngrVendidos() As UShort
            Get
                Return Me._qtdeIngrVendidos
            End Get
            Set(value As UShort)
                ' No check against qtdeIngrVenda; a sold count larger than the for-sale count is
                ' stored as is.
                Me._qtdeIngrVendidos = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property qtdeIngrVendidosSpecified() As Boolean
            Get
                Return Me._qtdeIngrVendidosSpecified
            End Get
            Set(value As Boolean)
                Me._qtdeIngrVendidosSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property qtdeIngrDev() As UShort
            Get
                Return Me._qtdeIngrDev
            End Get
            Set(value As UShort)
                ' Set on its own; nothing adjusts qtdeIngrVendidos when this changes.
                Me._qtdeIngrDev = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property qtdeIngrDevSpecified() As Boolean
            Get
                Return Me._qtdeIngrDevSpecified
            End Get
            Set(value As Boolean)
                Me._qtdeIngrDevSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property precoIndiv() As String
            Get
                Return Me._precoIndiv
            End Get
            Set(value As String)
                ' Stores the text unchanged; vlrTotal is not recalculated.
                Me._precoIndiv = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property precoIndivSpecified() As Boolean
            Get
                Return Me._precoIndivSpecified
            End Get
            Set(value As Boolean)
                Me._precoIndivSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrTotal() As String
            Get
                Return Me._vlrTotal
            End Get
            Set(value As String)
                ' The total is whatever the caller assigns; the class keeps no arithmetic link to
                ' the price or the counts.
                Me._vlrTotal = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property vlrTotalSpecified() As Boolean
            Get
                Return Me._vlrTotalSpecified
            End Get
            Set(value As Boolean)
                ' Must be raised for vlrTotal to appear, even when the string is non-empty.
                Me._vlrTotalSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal
        ''' <summary>
        ''' An amount as text, written verbatim when _vlrReceitaTotalSpecified is True; this class
        ''' does not sum any bulletin receipts into it.
        ''' </summary>
        Private _vlrReceitaTotal As String

        Private _vlrReceitaTotalSpecified As Boolean

        ''' <summary>
        ''' Text amount with no link to _vlrReceitaTotal computed here.
        ''' </summary>
        Private _vlrCP As String

        Private _vlrCPSpecified As Boolean

        ''' <summary>
        ''' Held separately from _vlrCP; nothing here checks that it stays within _vlrCP.
        ''' </summary>
        Private _vlrCPSusp As String

        Private _vlrCPSuspSpecified As Boolean

        ''' <summary>
        ''' Byte code from 0 to 255, with presence tracked by _tpProcessoSpecified.
        ''' </summary>
        Private _tpProcesso As Byte

        Private _tpProcessoSpecified As Boolean

        ''' <summary>
        ''' Free text, independent of _tpProcesso; setting one does not require the other.
        ''' </summary>
        Private _nrProcesso As String

        Private _nrProcessoSpecified As Boolean

        ''' <summary>
        ''' ULong takes 0 to 18446744073709551615, so long numeric codes fit, but like the other
        ''' value types it defaults to 0, hence _codSuspSpecified.
        ''' </summary>
        Private _codSusp As ULong

        Private _codSuspSpecified As Boolean

        ''' <summary>
        ''' Text amount; nothing here relates it to _vlrReceitaTotal.
        ''' </summary>
        Private _vlrReceitaClubes As String

        Private _vlrReceitaClubesSpecified As Boolean

        ''' <summary>
        ''' Text amount with no checks, written only when its flag is raised.
        ''' </summary>
        Private _vlrRetParc As String

        Private _vlrRetParcSpecified As Boolean

        ''' <summary>
        ''' Free text, written as given.
        ''' </summary>
        Private _codAnaCont As String

        Private _codAnaContSpecified As Boolean

        ''' <summary>
        ''' Clears all nine flags, so a new instance writes an empty element until values are set
        ''' and flagged.
        ''' </summary>
        Public Sub New()
            Me.vlrReceitaTotalSpecified = False
            Me.vlrCPSpecified = False
            Me.vlrCPSuspSpecified = False
            Me.tpProcessoSpecified = False
            Me.nrProcessoSpecified = False
            Me.codSuspSpecified = False
            Me.vlrReceitaClubesSpecified = False
            Me.vlrRetParcSpecified = False
            Me.codAnaContSpecified = False
        End Sub

        '''<remarks/>
        Public Property vlrReceitaTotal() As String
            Get
                Return Me._vlrReceitaTotal
            End Get
            Set(value As String)
                Me._vlrReceitaTotal = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property vlrReceitaTotalSpecified() As Boolean
            Get
                Return Me._vlrReceitaTotalSpecified
            End Get
            Set(value As Boolean)
                Me._vlrReceitaTotalSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrCP() As String
            Get
                Return Me._vlrCP
            End Get
            Set(value As String)
                Me._vlrCP = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property vlrCPSpecified() As Boolean
            Get
                Return Me._vlrCPSpecified
            End Get
            Set(value As Boolean)
                Me._vlrCPSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrCPSusp() As String
            Get
                Return Me._vlrCPSusp
            End Get
            Set(value As String)
                Me._vlrCPSusp = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property vlrCPSuspSpecified() As Boolean
            Get
                Return Me._vlrCPSuspSpecified
            End Get
            Set(value As Boolean)
                Me._vlrCPSuspSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property tpProcesso() As Byte
            Get
                Return Me._tpProcesso
            End Get
            Set(value As Byte)
                ' Stores the code; nrProcesso is neither required nor cleared by this setter.
                Me._tpProcesso = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property tpProcessoSpecified() As Boolean
            Get
                Return Me._tpProcessoSpecified
            End Get
            Set(value As Boolean)
                Me._tpProcessoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property nrProcesso() As String
            Get
                Return Me._nrProcesso
            End Get
            Set(value As String)
                Me._nrProcesso = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property nrProcessoSpecified() As Boolean
            Get
                Return Me._nrProcessoSpecified
            End Get
            Set(value As Boolean)
                Me._nrProcessoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property codSusp() As ULong
            Get
                Return Me._codSusp
            End Get
            Set(value As ULong)
                ' Any ULong is accepted; no range narrower than the type is enforced.
                Me._codSusp = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property codSuspSpecified() As Boolean
            Get
                Return Me._codSuspSpecified
            End Get
            Set(value As Boolean)
                ' XmlSerializer sets this to True when a codSusp element is read, separating a
                ' real 0 from a missing code.
                Me._codSuspSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrReceitaClubes() As String
            Get
                Return Me._vlrReceitaClubes
            End Get
            Set(value As String)
                Me._vlrReceitaClubes = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property vlrReceitaClubesSpecified() As Boolean
            Get
                Return Me._vlrReceitaClubesSpecified
            End Get
            Set(value As Boolean)
                Me._vlrReceitaClubesSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrRetParc() As String
            Get
                Return Me._vlrRetParc
            End Get
            Set(value As String)
                ' Stores the text without parsing, so any decimal separator the caller uses is
                ' kept.
                Me._vlrRetParc = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property vlrRetParcSpecified() As Boolean
            Get
                Return Me._vlrRetParcSpecified
            End Get
            Set(value As Boolean)
                Me._vlrRetParcSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property codAnaCont() As String
            Get
                Return Me._codAnaCont
            End Get
            Set(value As String)
                Me._codAnaCont = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnore()>
        Public Property codAnaContSpecified() As Boolean
            Get
                Return Me._codAnaContSpecified
            End Get
            Set(value As Boolean)
                ' The last flag here; like every other one, it governs output only and does not
                ' clear or check codAnaCont.
                Me._codAnaContSpecified = value
            End Set
        End Property

    End Class

End Namespace
