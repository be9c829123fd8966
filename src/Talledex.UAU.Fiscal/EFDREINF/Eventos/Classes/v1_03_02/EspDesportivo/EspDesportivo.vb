' Holds one establishment's sports-event data as plain objects that
' System.Xml.Serialization.XmlSerializer turns into XML elements and back. An establishment object
' carries a list of boletim objects and one receitaTotal object; each boletim carries lists of
' receitaIngressos and outrasReceitas entries. Every data property has a Boolean partner ending in
' Specified, and XmlSerializer writes the element only while that partner is True. On reading, it
' sets the partner to True for each element it finds. Every constructor sets all partners to
' False, so a caller must fill a value and then set its flag, or the element is left out of the
' XML.
Namespace EFDREINF.Eventos.Classes.v1_03_02.EspDesportivo
    
    ''' <summary>
    ''' Top of this file's object tree: one establishment with its boletim list and its
    ''' receitaTotal. Serializable also allows the runtime's binary and formatter-based
    ''' serialization, not only XML. No method here checks or links the values; each property only
    ''' stores what it is given.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstab
        
        ''' <summary>
        ''' Byte limits tpInscEstab to 0–255; on reading, an element whose number falls outside that
        ''' range makes deserialization fail rather than wrap.
        ''' </summary>
        Private _tpInscEstab As Byte
        
        ''' <summary>
        ''' Each of the *Specified fields in these classes is the presence switch for the field just
        ''' above it. XmlSerializer finds the pairing through the name pattern, so renaming either
        ''' half silently breaks it.
        ''' </summary>
        Private _tpInscEstabSpecified As Boolean
        
        ''' <summary>
        ''' Kept as a String, so the text is written exactly as given, with no padding or digit
        ''' check. Leading zeros survive only because of this choice of type.
        ''' </summary>
        Private _nrInscEstab As String
        
        Private _nrInscEstabSpecified As Boolean
        
        ''' <summary>
        ''' The constructor never creates this List, so it is Nothing until a caller assigns one.
        ''' Calling Add on boletim before assigning a list throws a NullReferenceException.
        ''' </summary>
        Private _boletim As Global.System.Collections.Generic.List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletim)
        
        Private _boletimSpecified As Boolean
        
        ''' <summary>
        ''' A single child object rather than a list, so at most one receitaTotal element is written
        ''' per establishment.
        ''' </summary>
        Private _receitaTotal As ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal
        
        Private _receitaTotalSpecified As Boolean
        
        ''' <summary>
        ''' Sets each of the four flags to False, so a new object serializes with none of its child
        ''' elements until the caller sets the matching flags to True.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpInscEstabSpecified = False
            Me.nrInscEstabSpecified = False
            Me.boletimSpecified = False
            Me.receitaTotalSpecified = False
        End Sub
        
        ''' <summary>
        ''' Setting this value leaves tpInscEstabSpecified as it was. Assigning 3 alone still writes
        ''' no tpInscEstab element.
        ''' </summary>
        Public Property tpInscEstab() As Byte
            Get
                Return Me._tpInscEstab
            End Get
            Set
                Me._tpInscEstab = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still reads it to decide
        ''' whether tpInscEstab is emitted, and sets it when the element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpInscEstabSpecified() As Boolean
            Get
                Return Me._tpInscEstabSpecified
            End Get
            Set
                Me._tpInscEstabSpecified = value
            End Set
        End Property
        
        Public Property nrInscEstab() As String
            Get
                Return Me._nrInscEstab
            End Get
            Set
                Me._nrInscEstab = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrInscEstabSpecified() As Boolean
            Get
                Return Me._nrInscEstabSpecified
            End Get
            Set
                Me._nrInscEstabSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement on a List writes each item as its own boletim element directly under the
        ''' establishment, with no wrapping array element. Three items give three sibling boletim
        ''' elements, in list order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("boletim")>  _
        Public Property boletim() As Global.System.Collections.Generic.List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletim)
            Get
                Return Me._boletim
            End Get
            Set
                Me._boletim = value
            End Set
        End Property
        
        ''' <summary>
        ''' When False, the whole boletim list is skipped even if it holds items. A list of two
        ''' boletim objects with this flag left False produces no boletim elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property boletimSpecified() As Boolean
            Get
                Return Me._boletimSpecified
            End Get
            Set
                Me._boletimSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored reference as is, so changes made through the returned object show up
        ''' in what is later serialized.
        ''' </summary>
        Public Property receitaTotal() As ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal
            Get
                Return Me._receitaTotal
            End Get
            Set
                Me._receitaTotal = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for receitaTotal to appear in the output, even when receitaTotal is not
        ''' Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property receitaTotalSpecified() As Boolean
            Get
                Return Me._receitaTotalSpecified
            End Get
            Set
                Me._receitaTotalSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One boletim entry with its descriptive fields, counts and two revenue lists. The class keeps
    ''' no rule between fields; for example, nothing compares cnpjMandante with cnpjVisitante or
    ''' checks uf against codMunic.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletim
        
        ''' <summary>
        ''' String, so the value goes out exactly as assigned; an empty string is a value like any
        ''' other and is written whenever nrBoletimSpecified is True.
        ''' </summary>
        Private _nrBoletim As String
        
        Private _nrBoletimSpecified As Boolean
        
        ''' <summary>
        ''' Byte-typed like categEvento below, so each accepts only 0–255 when read from XML.
        ''' </summary>
        Private _tpCompeticao As Byte
        
        Private _tpCompeticaoSpecified As Boolean
        
        Private _categEvento As Byte
        
        Private _categEventoSpecified As Boolean
        
        Private _modDesportiva As String
        
        Private _modDesportivaSpecified As Boolean
        
        Private _nomeCompeticao As String
        
        Private _nomeCompeticaoSpecified As Boolean
        
        ''' <summary>
        ''' Both cnpjMandante and cnpjVisitante are plain strings with no length or digit check, so
        ''' any text assigned here reaches the XML unchanged.
        ''' </summary>
        Private _cnpjMandante As String
        
        Private _cnpjMandanteSpecified As Boolean
        
        Private _cnpjVisitante As String
        
        Private _cnpjVisitanteSpecified As Boolean
        
        Private _nomeVisitante As String
        
        Private _nomeVisitanteSpecified As Boolean
        
        Private _pracaDesportiva As String
        
        Private _pracaDesportivaSpecified As Boolean
        
        ''' <summary>
        ''' UShort holds 0–65535. On reading, a larger number or a negative one makes
        ''' deserialization fail.
        ''' </summary>
        Private _codMunic As UShort
        
        Private _codMunicSpecified As Boolean
        
        Private _uf As String
        
        Private _ufSpecified As Boolean
        
        ''' <summary>
        ''' Both attendance counts are UShort, so each caps at 65535. A crowd of 70000 cannot be
        ''' stored in qtdePagantes, and a document carrying 70000 fails to deserialize.
        ''' </summary>
        Private _qtdePagantes As UShort
        
        Private _qtdePagantesSpecified As Boolean
        
        Private _qtdeNaoPagantes As UShort
        
        Private _qtdeNaoPagantesSpecified As Boolean
        
        ''' <summary>
        ''' Like boletim in the establishment class, this list and outrasReceitas below start as
        ''' Nothing and must be assigned before items are added.
        ''' </summary>
        Private _receitaIngressos As Global.System.Collections.Generic.List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos)
        
        Private _receitaIngressosSpecified As Boolean
        
        Private _outrasReceitas As Global.System.Collections.Generic.List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas)
        
        Private _outrasReceitasSpecified As Boolean
        
        ''' <summary>
        ''' Clears all fifteen flags, so a fresh boletim serializes as an empty boletim element
        ''' until the caller sets the flags for the fields it filled.
        ''' </summary>
        Public Sub New()
            MyBase.New()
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
        
        Public Property nrBoletim() As String
            Get
                Return Me._nrBoletim
            End Get
            Set
                Me._nrBoletim = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrBoletimSpecified() As Boolean
            Get
                Return Me._nrBoletimSpecified
            End Get
            Set
                Me._nrBoletimSpecified = value
            End Set
        End Property
        
        Public Property tpCompeticao() As Byte
            Get
                Return Me._tpCompeticao
            End Get
            Set
                Me._tpCompeticao = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpCompeticaoSpecified() As Boolean
            Get
                Return Me._tpCompeticaoSpecified
            End Get
            Set
                Me._tpCompeticaoSpecified = value
            End Set
        End Property
        
        Public Property categEvento() As Byte
            Get
                Return Me._categEvento
            End Get
            Set
                Me._categEvento = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property categEventoSpecified() As Boolean
            Get
                Return Me._categEventoSpecified
            End Get
            Set
                Me._categEventoSpecified = value
            End Set
        End Property
        
        Public Property modDesportiva() As String
            Get
                Return Me._modDesportiva
            End Get
            Set
                Me._modDesportiva = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property modDesportivaSpecified() As Boolean
            Get
                Return Me._modDesportivaSpecified
            End Get
            Set
                Me._modDesportivaSpecified = value
            End Set
        End Property
        
        Public Property nomeCompeticao() As String
            Get
                Return Me._nomeCompeticao
            End Get
            Set
                Me._nomeCompeticao = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nomeCompeticaoSpecified() As Boolean
            Get
                Return Me._nomeCompeticaoSpecified
            End Get
            Set
                Me._nomeCompeticaoSpecified = value
            End Set
        End Property
        
        Public Property cnpjMandante() As String
            Get
                Return Me._cnpjMandante
            End Get
            Set
                Me._cnpjMandante = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cnpjMandanteSpecified() As Boolean
            Get
                Return Me._cnpjMandanteSpecified
            End Get
            Set
                Me._cnpjMandanteSpecified = value
            End Set
        End Property
        
        Public Property cnpjVisitante() As String
            Get
                Return Me._cnpjVisitante
            End Get
            Set
                Me._cnpjVisitante = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cnpjVisitanteSpecified() As Boolean
            Get
                Return Me._cnpjVisitanteSpecified
            End Get
            Set
                Me._cnpjVisitanteSpecified = value
            End Set
        End Property
        
        Public Property nomeVisitante() As String
            Get
                Return Me._nomeVisitante
            End Get
            Set
                Me._nomeVisitante = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nomeVisitanteSpecified() As Boolean
            Get
                Return Me._nomeVisitanteSpecified
            End Get
            Set
                Me._nomeVisitanteSpecified = value
            End Set
        End Property
        
        Public Property pracaDesportiva() As String
            Get
                Return Me._pracaDesportiva
            End Get
            Set
                Me._pracaDesportiva = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pracaDesportivaSpecified() As Boolean
            Get
                Return Me._pracaDesportivaSpecified
            End Get
            Set
                Me._pracaDesportivaSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only stores the number; nothing checks it against uf.
        ''' </summary>
        Public Property codMunic() As UShort
            Get
                Return Me._codMunic
            End Get
            Set
                Me._codMunic = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property codMunicSpecified() As Boolean
            Get
                Return Me._codMunicSpecified
            End Get
            Set
                Me._codMunicSpecified = value
            End Set
        End Property
        
        Public Property uf() As String
            Get
                Return Me._uf
            End Get
            Set
                Me._uf = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ufSpecified() As Boolean
            Get
                Return Me._ufSpecified
            End Get
            Set
                Me._ufSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' No total is derived here: the sum of qtdePagantes and qtdeNaoPagantes is not stored or
        ''' checked anywhere in this class.
        ''' </summary>
        Public Property qtdePagantes() As UShort
            Get
                Return Me._qtdePagantes
            End Get
            Set
                Me._qtdePagantes = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qtdePagantesSpecified() As Boolean
            Get
                Return Me._qtdePagantesSpecified
            End Get
            Set
                Me._qtdePagantesSpecified = value
            End Set
        End Property
        
        Public Property qtdeNaoPagantes() As UShort
            Get
                Return Me._qtdeNaoPagantes
            End Get
            Set
                Me._qtdeNaoPagantes = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qtdeNaoPagantesSpecified() As Boolean
            Get
                Return Me._qtdeNaoPagantesSpecified
            End Get
            Set
                Me._qtdeNaoPagantesSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each item is written as a separate receitaIngressos element inside the boletim. When
        ''' reading, each such element found adds one item to the list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("receitaIngressos")>  _
        Public Property receitaIngressos() As Global.System.Collections.Generic.List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos)
            Get
                Return Me._receitaIngressos
            End Get
            Set
                Me._receitaIngressos = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for any receitaIngressos element to be written. An empty list with the flag
        ''' True writes no elements, because there are no items to emit.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property receitaIngressosSpecified() As Boolean
            Get
                Return Me._receitaIngressosSpecified
            End Get
            Set
                Me._receitaIngressosSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Works like receitaIngressos: one outrasReceitas element per list item, with no wrapper,
        ''' placed after the receitaIngressos elements because XmlSerializer writes members in
        ''' declaration order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("outrasReceitas")>  _
        Public Property outrasReceitas() As Global.System.Collections.Generic.List(Of ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas)
            Get
                Return Me._outrasReceitas
            End Get
            Set
                Me._outrasReceitas = value
            End Set
        End Property
        
        ''' <summary>
        ''' Left False, the outrasReceitas list is skipped whatever it holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property outrasReceitasSpecified() As Boolean
            Get
                Return Me._outrasReceitasSpecified
            End Get
            Set
                Me._outrasReceitasSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One other-revenue line of a boletim: a type code, an amount and a description, each with its
    ''' own presence flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletimOutrasReceitas
        
        ''' <summary>
        ''' Byte, so a tpReceita read from XML must lie within 0–255.
        ''' </summary>
        Private _tpReceita As Byte
        
        Private _tpReceitaSpecified As Boolean
        
        ''' <summary>
        ''' The amount is a String, so XmlSerializer applies no number formatting. "1500.50" and
        ''' "1500,50" are both written exactly as given, and the caller chooses the format.
        ''' </summary>
        Private _vlrReceita As String
        
        Private _vlrReceitaSpecified As Boolean
        
        Private _descReceita As String
        
        Private _descReceitaSpecified As Boolean
        
        ''' <summary>
        ''' Clears the three flags; a new entry serializes as an empty outrasReceitas element until
        ''' they are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpReceitaSpecified = False
            Me.vlrReceitaSpecified = False
            Me.descReceitaSpecified = False
        End Sub
        
        Public Property tpReceita() As Byte
            Get
                Return Me._tpReceita
            End Get
            Set
                Me._tpReceita = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpReceitaSpecified() As Boolean
            Get
                Return Me._tpReceitaSpecified
            End Get
            Set
                Me._tpReceitaSpecified = value
            End Set
        End Property
        
        Public Property vlrReceita() As String
            Get
                Return Me._vlrReceita
            End Get
            Set
                Me._vlrReceita = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrReceitaSpecified() As Boolean
            Get
                Return Me._vlrReceitaSpecified
            End Get
            Set
                Me._vlrReceitaSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Free text with no length limit applied here.
        ''' </summary>
        Public Property descReceita() As String
            Get
                Return Me._descReceita
            End Get
            Set
                Me._descReceita = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property descReceitaSpecified() As Boolean
            Get
                Return Me._descReceitaSpecified
            End Get
            Set
                Me._descReceitaSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One ticket category of a boletim: a type code, a description, three UShort counts and two
    ''' amounts kept as text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtEspDesportivoIdeContriIdeEstabBoletimReceitaIngressos
        
        Private _tpIngresso As Byte
        
        Private _tpIngressoSpecified As Boolean
        
        Private _descIngr As String
        
        Private _descIngrSpecified As Boolean
        
        ''' <summary>
        ''' qtdeIngrVenda, qtdeIngrVendidos and qtdeIngrDev are independent UShort values. Nothing
        ''' here checks that tickets sold or returned stay within tickets offered.
        ''' </summary>
        Private _qtdeIngrVenda As UShort
        
        Private _qtdeIngrVendaSpecified As Boolean
        
        Private _qtdeIngrVendidos As UShort
        
        Private _qtdeIngrVendidosSpecified As Boolean
        
        Private _qtdeIngrDev As UShort
        
        Private _qtdeIngrDevSpecified As Boolean
        
        ''' <summary>
        ''' Both precoIndiv and vlrTotal are strings that are only stored. Nothing multiplies or
        ''' compares them.
        ''' </summary>
        Private _precoIndiv As String
        
        Private _precoIndivSpecified As Boolean
        
        Private _vlrTotal As String
        
        Private _vlrTotalSpecified As Boolean
        
        ''' <summary>
        ''' Clears all seven flags, so a new entry writes none of its fields until the caller opts
        ''' each one in.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpIngressoSpecified = False
            Me.descIngrSpecified = False
            Me.qtdeIngrVendaSpecified = False
            Me.qtdeIngrVendidosSpecified = False
            Me.qtdeIngrDevSpecified = False
            Me.precoIndivSpecified = False
            Me.vlrTotalSpecified = False
        End Sub
        
        Public Property tpIngresso() As Byte
            Get
                Return Me._tpIngresso
            End Get
            Set
                Me._tpIngresso = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpIngressoSpecified() As Boolean
            Get
                Return Me._tpIngressoSpecified
            End Get
            Set
                Me._tpIngressoSpecified = value
            End Set
        End Property
        
        Public Property descIngr() As String
            Get
                Return Me._descIngr
            End Get
            Set
                Me._descIngr = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property descIngrSpecified() As Boolean
            Get
                Return Me._descIngrSpecified
            End Get
            Set
                Me._descIngrSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Capped at 65535 like the other counts; reading a larger value makes deserialization
        ''' fail.
        ''' </summary>
        Public Property qtdeIngrVenda() As UShort
            Get
                Return Me._qtdeIngrVenda
            End Get
            Set
                Me._qtdeIngrVenda = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qtdeIngrVendaSpecified() As Boolean
            Get
                Return Me._qtdeIngrVendaSpecified
            End Get
            Set
                Me._qtdeIngrVendaSpecified = value
            End Set
        End Property
        
        Public Property qtdeIngrVendidos() As UShort
            Get
                Return Me._qtdeIngrVendidos
            End Get
            Set
                Me._qtdeIngrVendidos = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qtdeIngrVendidosSpecified() As Boolean
            Get
                Return Me._qtdeIngrVendidosSpecified
            End Get
            Set
                Me._qtdeIngrVendidosSpecified = value
            End Set
        End Property
        
        Public Property qtdeIngrDev() As UShort
            Get
                Return Me._qtdeIngrDev
            End Get
            Set
                Me._qtdeIngrDev = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qtdeIngrDevSpecified() As Boolean
            Get
                Return Me._qtdeIngrDevSpecified
            End Get
            Set
                Me._qtdeIngrDevSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Text, not a number. If precoIndiv is "25.00" and qtdeIngrVendidos is 40, vlrTotal stays
        ''' whatever the caller assigned; the class never works out 1000.00.
        ''' </summary>
        Public Property precoIndiv() As String
            Get
                Return Me._precoIndiv
            End Get
            Set
                Me._precoIndiv = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property precoIndivSpecified() As Boolean
            Get
                Return Me._precoIndivSpecified
            End Get
            Set
                Me._precoIndivSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returned exactly as stored. Any total is the caller's own figure.
        ''' </summary>
        Public Property vlrTotal() As String
            Get
                Return Me._vlrTotal
            End Get
            Set
                Me._vlrTotal = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for vlrTotal to be written. After deserialization it is True only when the
        ''' source XML held a vlrTotal element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vlrTotalSpecified() As Boolean
            Get
                Return Me._vlrTotalSpecified
            End Get
            Set
                Me._vlrTotalSpecified = value
            End Set
        End Property
    End Class
End Namespace
