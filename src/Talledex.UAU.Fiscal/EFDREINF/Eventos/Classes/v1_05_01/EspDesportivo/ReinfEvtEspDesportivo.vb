' Four XML-serializable data classes shape part of an event document for the XmlSerializer: a
' boletim record with scalar fields and two repeating child lists, the two child item classes, and
' a receita-total record that no class here references. Each value property is backed by a private
' field and paired with an XmlIgnore'd Boolean named with the Specified suffix. The serializer
' writes a value only while its flag is True, and sets the flag to True when it reads that element
' back in. Each constructor clears every flag, so a new object serializes as an empty element
' until the caller sets values and flags together. No property validates, formats or derives
' anything, so every range, format and cross-field rule is left to the caller.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.EspDesportivo

    ''' <summary>
    ''' Root of the boletim part: scalar members come first, then the receitaIngressos and
    ''' outrasReceitas lists, whose item types are declared below. With no Order attributes, output
    ''' follows the order in which the serializer finds the public properties, so reordering them
    ''' can change the XML sequence. DesignerCategory("code") stops the designer opening the class
    ''' as a component, and GeneratedCode only tags the tool that produced it.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletim

        ''' <summary>
        ''' Each data field sits next to its flag field; the paired property reads and writes it
        ''' directly, with no checks or side effects.
        ''' </summary>
        Private _nrBoletim As String
        Private _nrBoletimSpecified As Boolean
        ''' <summary>
        ''' Byte holds only 0 to 255; element text outside that range, or that is not an integer,
        ''' makes deserialization throw instead of being clipped.
        ''' </summary>
        Private _tpCompeticao As Byte
        Private _tpCompeticaoSpecified As Boolean
        Private _categEvento As Byte
        Private _categEventoSpecified As Boolean
        Private _modDesportiva As String
        Private _modDesportivaSpecified As Boolean
        Private _nomeCompeticao As String
        Private _nomeCompeticaoSpecified As Boolean
        Private _cnpjMandante As String
        Private _cnpjMandanteSpecified As Boolean
        Private _cnpjVisitante As String
        Private _cnpjVisitanteSpecified As Boolean
        Private _nomeVisitante As String
        Private _nomeVisitanteSpecified As Boolean
        Private _pracaDesportiva As String
        Private _pracaDesportivaSpecified As Boolean
        ''' <summary>
        ''' UShort holds 0 to 65535, so text such as 70000 in incoming XML fails to deserialize.
        ''' </summary>
        Private _codMunic As UShort
        Private _codMunicSpecified As Boolean
        Private _uf As String
        Private _ufSpecified As Boolean
        ''' <summary>
        ''' Both attendance counts are independent UShorts, and nothing compares them or adds them
        ''' up.
        ''' </summary>
        Private _qtdePagantes As UShort
        Private _qtdePagantesSpecified As Boolean
        Private _qtdeNaoPagantes As UShort
        Private _qtdeNaoPagantesSpecified As Boolean
        ''' <summary>
        ''' Stays Nothing until the caller assigns a list, because the constructor creates neither
        ''' collection.
        ''' </summary>
        Private _receitaIngressos As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos)
        Private _receitaIngressosSpecified As Boolean
        Private _outrasReceitas As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas)
        Private _outrasReceitasSpecified As Boolean

        ''' <summary>
        ''' The Boolean fields already default to False, so these assignments only make the starting
        ''' state explicit. They go through the property setters, which store into the same backing
        ''' fields.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            nrBoletimSpecified = False
            tpCompeticaoSpecified = False
            categEventoSpecified = False
            modDesportivaSpecified = False
            nomeCompeticaoSpecified = False
            cnpjMandanteSpecified = False
            cnpjVisitanteSpecified = False
            nomeVisitanteSpecified = False
            pracaDesportivaSpecified = False
            codMunicSpecified = False
            ufSpecified = False
            qtdePagantesSpecified = False
            qtdeNaoPagantesSpecified = False
            receitaIngressosSpecified = False
            outrasReceitasSpecified = False
        End Sub

        ''' <summary>
        ''' Stored and written verbatim, with no trimming, padding or length check.
        ''' </summary>
        Public Property nrBoletim() As String
            Get
                Return Me._nrBoletim
            End Get
            Set(value As String)
                Me._nrBoletim = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML, while the serializer still finds it by the
        ''' exact name nrBoletim plus Specified. Renaming either member breaks the pairing, and the
        ''' value is then always written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrBoletimSpecified() As Boolean
            Get
                Return Me._nrBoletimSpecified
            End Get
            Set(value As Boolean)
                Me._nrBoletimSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A value type cannot signal absence through Nothing, so the flag decides. For example,
        ''' setting tpCompeticao to 3 without setting tpCompeticaoSpecified to True emits no element
        ''' at all.
        ''' </summary>
        Public Property tpCompeticao() As Byte
            Get
                Return Me._tpCompeticao
            End Get
            Set(value As Byte)
                Me._tpCompeticao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpCompeticaoSpecified() As Boolean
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

        ''' <summary>
        ''' When an incoming document lacks categEvento, this stays False and categEvento keeps its
        ''' default of 0. Callers must test the flag to tell absence apart from a real 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property categEventoSpecified() As Boolean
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property modDesportivaSpecified() As Boolean
            Get
                Return Me._modDesportivaSpecified
            End Get
            Set(value As Boolean)
                Me._modDesportivaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A String property left as Nothing produces no element even when its flag is True; the
        ''' flag only matters once the text is set.
        ''' </summary>
        Public Property nomeCompeticao() As String
            Get
                Return Me._nomeCompeticao
            End Get
            Set(value As String)
                Me._nomeCompeticao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nomeCompeticaoSpecified() As Boolean
            Get
                Return Me._nomeCompeticaoSpecified
            End Get
            Set(value As Boolean)
                Me._nomeCompeticaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The text is kept exactly as given, so any punctuation or leading characters the caller
        ''' includes pass straight into the XML.
        ''' </summary>
        Public Property cnpjMandante() As String
            Get
                Return Me._cnpjMandante
            End Get
            Set(value As String)
                Me._cnpjMandante = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjMandanteSpecified() As Boolean
            Get
                Return Me._cnpjMandanteSpecified
            End Get
            Set(value As Boolean)
                Me._cnpjMandanteSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of cnpjMandante: the two flags and values can be set in any combination.
        ''' </summary>
        Public Property cnpjVisitante() As String
            Get
                Return Me._cnpjVisitante
            End Get
            Set(value As String)
                Me._cnpjVisitante = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjVisitanteSpecified() As Boolean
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nomeVisitanteSpecified() As Boolean
            Get
                Return Me._nomeVisitanteSpecified
            End Get
            Set(value As Boolean)
                Me._nomeVisitanteSpecified = value
            End Set
        End Property

        Public Property pracaDesportiva() As String
            Get
                Return Me._pracaDesportiva
            End Get
            Set(value As String)
                Me._pracaDesportiva = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pracaDesportivaSpecified() As Boolean
            Get
                Return Me._pracaDesportivaSpecified
            End Get
            Set(value As Boolean)
                Me._pracaDesportivaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Numeric here, unlike uf below which is text, so a value in the XML that does not parse
        ''' as an unsigned 16-bit integer makes reading fail.
        ''' </summary>
        Public Property codMunic() As UShort
            Get
                Return Me._codMunic
            End Get
            Set(value As UShort)
                Me._codMunic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codMunicSpecified() As Boolean
            Get
                Return Me._codMunicSpecified
            End Get
            Set(value As Boolean)
                Me._codMunicSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Free text with no length or case check.
        ''' </summary>
        Public Property uf() As String
            Get
                Return Me._uf
            End Get
            Set(value As String)
                Me._uf = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ufSpecified() As Boolean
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qtdePagantesSpecified() As Boolean
            Get
                Return Me._qtdePagantesSpecified
            End Get
            Set(value As Boolean)
                Me._qtdePagantesSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as qtdePagantes: its own flag, range 0 to 65535, and no link to the other
        ''' count.
        ''' </summary>
        Public Property qtdeNaoPagantes() As UShort
            Get
                Return Me._qtdeNaoPagantes
            End Get
            Set(value As UShort)
                Me._qtdeNaoPagantes = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qtdeNaoPagantesSpecified() As Boolean
            Get
                Return Me._qtdeNaoPagantesSpecified
            End Get
            Set(value As Boolean)
                Me._qtdeNaoPagantesSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a list writes each item as its own receitaIngressos element directly
        ''' inside the boletim, with no wrapping element. An empty list therefore adds nothing to
        ''' the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("receitaIngressos")>
        Public Property receitaIngressos() As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos)
            Get
                Return Me._receitaIngressos
            End Get
            Set(value As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos))
                Me._receitaIngressos = value
            End Set
        End Property

        ''' <summary>
        ''' Gates the whole list. With this False, no receitaIngressos element is written, however
        ''' many items the list holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property receitaIngressosSpecified() As Boolean
            Get
                Return Me._receitaIngressosSpecified
            End Get
            Set(value As Boolean)
                Me._receitaIngressosSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized the same way as receitaIngressos: repeated outrasReceitas elements with no
        ''' wrapper, placed after the receitaIngressos items.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("outrasReceitas")>
        Public Property outrasReceitas() As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas)
            Get
                Return Me._outrasReceitas
            End Get
            Set(value As List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas))
                Me._outrasReceitas = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property outrasReceitasSpecified() As Boolean
            Get
                Return Me._outrasReceitasSpecified
            End Get
            Set(value As Boolean)
                Me._outrasReceitasSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One item of the boletim's outrasReceitas list. Each instance becomes one outrasReceitas
    ''' element when it is in the list and the parent's outrasReceitasSpecified is True.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas

        ''' <summary>
        ''' Byte-typed, so only whole numbers from 0 to 255 survive a round trip.
        ''' </summary>
        Private _tpReceita As Byte
        Private _tpReceitaSpecified As Boolean
        ''' <summary>
        ''' An amount kept as text: the decimal separator, number of places and sign are whatever
        ''' string the caller sets, because the serializer does no numeric formatting.
        ''' </summary>
        Private _vlrReceita As String
        Private _vlrReceitaSpecified As Boolean
        Private _descReceita As String
        Private _descReceitaSpecified As Boolean

        ''' <summary>
        ''' After construction all three flags are False, so an item added to the list unchanged
        ''' serializes as an empty outrasReceitas element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            tpReceitaSpecified = False
            vlrReceitaSpecified = False
            descReceitaSpecified = False
        End Sub

        Public Property tpReceita() As Byte
            Get
                Return Me._tpReceita
            End Get
            Set(value As Byte)
                Me._tpReceita = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpReceitaSpecified() As Boolean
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrReceitaSpecified() As Boolean
            Get
                Return Me._vlrReceitaSpecified
            End Get
            Set(value As Boolean)
                Me._vlrReceitaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Free text, written only when descReceitaSpecified is True and the string is not Nothing.
        ''' </summary>
        Public Property descReceita() As String
            Get
                Return Me._descReceita
            End Get
            Set(value As String)
                Me._descReceita = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property descReceitaSpecified() As Boolean
            Get
                Return Me._descReceitaSpecified
            End Get
            Set(value As Boolean)
                Me._descReceitaSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One item of the boletim's receitaIngressos list, holding quantities and prices for a single
    ''' entry. Its members follow the same value-plus-flag pattern as the boletim.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos

        Private _tpIngresso As Byte
        Private _tpIngressoSpecified As Boolean
        Private _descIngr As String
        Private _descIngrSpecified As Boolean
        ''' <summary>
        ''' These three UShort quantities are not cross-checked: a sold count larger than the
        ''' offered count, or a returned count larger than the sold count, is stored and written
        ''' unchanged.
        ''' </summary>
        Private _qtdeIngrVenda As UShort
        Private _qtdeIngrVendaSpecified As Boolean
        Private _qtdeIngrVendidos As UShort
        Private _qtdeIngrVendidosSpecified As Boolean
        Private _qtdeIngrDev As UShort
        Private _qtdeIngrDevSpecified As Boolean
        ''' <summary>
        ''' precoIndiv and vlrTotal are both text, and nothing here computes one from the other or
        ''' from the quantities; the caller must supply both strings already formatted.
        ''' </summary>
        Private _precoIndiv As String
        Private _precoIndivSpecified As Boolean
        Private _vlrTotal As String
        Private _vlrTotalSpecified As Boolean

        Public Sub New()
            MyBase.New()
            tpIngressoSpecified = False
            descIngrSpecified = False
            qtdeIngrVendaSpecified = False
            qtdeIngrVendidosSpecified = False
            qtdeIngrDevSpecified = False
            precoIndivSpecified = False
            vlrTotalSpecified = False
        End Sub

        ''' <summary>
        ''' Byte range 0 to 255; the value is written only after tpIngressoSpecified is set to True.
        ''' </summary>
        Public Property tpIngresso() As Byte
            Get
                Return Me._tpIngresso
            End Get
            Set(value As Byte)
                Me._tpIngresso = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpIngressoSpecified() As Boolean
            Get
                Return Me._tpIngressoSpecified
            End Get
            Set(value As Boolean)
                Me._tpIngressoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Left as Nothing, it is omitted whatever its flag says; an empty string with the flag
        ''' True yields an empty element.
        ''' </summary>
        Public Property descIngr() As String
            Get
                Return Me._descIngr
            End Get
            Set(value As String)
                Me._descIngr = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property descIngrSpecified() As Boolean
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qtdeIngrVendaSpecified() As Boolean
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qtdeIngrVendidosSpecified() As Boolean
            Get
                Return Me._qtdeIngrVendidosSpecified
            End Get
            Set(value As Boolean)
                Me._qtdeIngrVendidosSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of qtdeIngrVendidos: each count has its own flag, so either can be present
        ''' without the other.
        ''' </summary>
        Public Property qtdeIngrDev() As UShort
            Get
                Return Me._qtdeIngrDev
            End Get
            Set(value As UShort)
                Me._qtdeIngrDev = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qtdeIngrDevSpecified() As Boolean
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property precoIndivSpecified() As Boolean
            Get
                Return Me._precoIndivSpecified
            End Get
            Set(value As Boolean)
                Me._precoIndivSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written verbatim when vlrTotalSpecified is True. A sum the caller works out elsewhere
        ''' must be turned into text before it is assigned.
        ''' </summary>
        Public Property vlrTotal() As String
            Get
                Return Me._vlrTotal
            End Get
            Set(value As String)
                Me._vlrTotal = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrTotalSpecified() As Boolean
            Get
                Return Me._vlrTotalSpecified
            End Get
            Set(value As Boolean)
                Me._vlrTotalSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Standalone receita-total record: no class in this file holds a member of this type. Its
    ''' amounts are text, its process fields are numbers or text, and each has its own flag.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal

        ''' <summary>
        ''' Three amount fields are strings, so any arithmetic between them, such as comparing vlrCP
        ''' with vlrCPSusp, has to happen outside this class.
        ''' </summary>
        Private _vlrReceitaTotal As String
        Private _vlrReceitaTotalSpecified As Boolean
        Private _vlrCP As String
        Private _vlrCPSpecified As Boolean
        Private _vlrCPSusp As String
        Private _vlrCPSuspSpecified As Boolean
        ''' <summary>
        ''' tpProcesso, nrProcesso and codSusp carry separate flags, so any of them can be emitted
        ''' without the others; no rule ties them together here.
        ''' </summary>
        Private _tpProcesso As Byte
        Private _tpProcessoSpecified As Boolean
        Private _nrProcesso As String
        Private _nrProcessoSpecified As Boolean
        ''' <summary>
        ''' ULong accepts 0 to 18446744073709551615. Negative or non-integer text in the XML makes
        ''' reading throw.
        ''' </summary>
        Private _codSusp As ULong
        Private _codSuspSpecified As Boolean
        Private _vlrReceitaClubes As String
        Private _vlrReceitaClubesSpecified As Boolean
        Private _vlrRetParc As String
        Private _vlrRetParcSpecified As Boolean
        Private _codAnaCont As String
        Private _codAnaContSpecified As Boolean

        ''' <summary>
        ''' Clears all nine flags, so a new instance serializes with no child elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            vlrReceitaTotalSpecified = False
            vlrCPSpecified = False
            vlrCPSuspSpecified = False
            tpProcessoSpecified = False
            nrProcessoSpecified = False
            codSuspSpecified = False
            vlrReceitaClubesSpecified = False
            vlrRetParcSpecified = False
            codAnaContSpecified = False
        End Sub

        Public Property vlrReceitaTotal() As String
            Get
                Return Me._vlrReceitaTotal
            End Get
            Set(value As String)
                Me._vlrReceitaTotal = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrReceitaTotalSpecified() As Boolean
            Get
                Return Me._vlrReceitaTotalSpecified
            End Get
            Set(value As Boolean)
                Me._vlrReceitaTotalSpecified = value
            End Set
        End Property

        Public Property vlrCP() As String
            Get
                Return Me._vlrCP
            End Get
            Set(value As String)
                Me._vlrCP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCPSpecified() As Boolean
            Get
                Return Me._vlrCPSpecified
            End Get
            Set(value As Boolean)
                Me._vlrCPSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text like the other amounts, and written only when vlrCPSuspSpecified is True.
        ''' </summary>
        Public Property vlrCPSusp() As String
            Get
                Return Me._vlrCPSusp
            End Get
            Set(value As String)
                Me._vlrCPSusp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCPSuspSpecified() As Boolean
            Get
                Return Me._vlrCPSuspSpecified
            End Get
            Set(value As Boolean)
                Me._vlrCPSuspSpecified = value
            End Set
        End Property

        Public Property tpProcesso() As Byte
            Get
                Return Me._tpProcesso
            End Get
            Set(value As Byte)
                Me._tpProcesso = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcessoSpecified() As Boolean
            Get
                Return Me._tpProcessoSpecified
            End Get
            Set(value As Boolean)
                Me._tpProcessoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Text, so any characters or separators in the number are preserved exactly as assigned.
        ''' </summary>
        Public Property nrProcesso() As String
            Get
                Return Me._nrProcesso
            End Get
            Set(value As String)
                Me._nrProcesso = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcessoSpecified() As Boolean
            Get
                Return Me._nrProcessoSpecified
            End Get
            Set(value As Boolean)
                Me._nrProcessoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Setting codSusp alone emits nothing; codSuspSpecified must also be True, because 0 and
        ''' every other ULong value look alike to the serializer.
        ''' </summary>
        Public Property codSusp() As ULong
            Get
                Return Me._codSusp
            End Get
            Set(value As ULong)
                Me._codSusp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspSpecified() As Boolean
            Get
                Return Me._codSuspSpecified
            End Get
            Set(value As Boolean)
                Me._codSuspSpecified = value
            End Set
        End Property

        Public Property vlrReceitaClubes() As String
            Get
                Return Me._vlrReceitaClubes
            End Get
            Set(value As String)
                Me._vlrReceitaClubes = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrReceitaClubesSpecified() As Boolean
            Get
                Return Me._vlrReceitaClubesSpecified
            End Get
            Set(value As Boolean)
                Me._vlrReceitaClubesSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Another text amount, with no check against vlrReceitaTotal or vlrReceitaClubes.
        ''' </summary>
        Public Property vlrRetParc() As String
            Get
                Return Me._vlrRetParc
            End Get
            Set(value As String)
                Me._vlrRetParc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRetParcSpecified() As Boolean
            Get
                Return Me._vlrRetParcSpecified
            End Get
            Set(value As Boolean)
                Me._vlrRetParcSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored verbatim, with no length or format rule applied.
        ''' </summary>
        Public Property codAnaCont() As String
            Get
                Return Me._codAnaCont
            End Get
            Set(value As String)
                Me._codAnaCont = value
            End Set
        End Property

        ''' <summary>
        ''' The last flag of the class; it follows the same naming rule as the rest, so renaming
        ''' codAnaCont without renaming this property means codAnaCont is always written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codAnaContSpecified() As Boolean
            Get
                Return Me._codAnaContSpecified
            End Get
            Set(value As Boolean)
                Me._codAnaContSpecified = value
            End Set
        End Property

    End Class

End Namespace
