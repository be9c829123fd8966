' Holds a flat set of values that outside code fills in and reads back through COM-visible
' properties: text descriptions, and widths that are mostly Integers. Each property reads and
' writes one private field of its own and touches nothing else. Calls therefore need no order, and
' no call changes what another property returns. The class computes, converts, validates and
' formats nothing, so a value set is exactly the value later read. Any meaning given to a width,
' or any link between a description and a width, is applied by the code that reads them.
#Region " Option(s) & Import(s) "

Option Strict On
Option Explicit On

#End Region

Namespace Boletos

Partial Public Class GerBoleto
    <ComClass()>
    Partial Public Class MensagemEstrutura

#Region "Campos de Descrição"

        ''' <summary>
        ''' The ComClass attribute exposes every public member of this class to COM. Renaming,
        ''' removing or retyping a public property changes that interface and breaks COM clients
        ''' built against it. COM creation also needs a public parameterless constructor. Adding a
        ''' constructor that takes parameters removes the implicit one unless a parameterless
        ''' constructor is declared as well. Every description field starts as Nothing until a
        ''' client sets it, so readers must handle Nothing. Accessors read and write plain fields
        ''' with no locking, so one instance shared across threads gets no ordering between a set
        ''' and a later get.
        ''' </summary>
        Private descrCampoDescricaoObraValue As String
        ''' <summary>
        ''' Most descriptions below have a width with a close name in the next region, here
        ''' TamCampoDescricaoObra. The class keeps them in separate fields, so setting this text
        ''' never changes that width, and a text longer than the width is still stored whole.
        ''' </summary>
        Public Property DescrCampoDescricaoObra() As String
            Get
                ' The getter returns by assigning to the property's own name, which Visual Basic
                ' treats as the implicit return variable. Every accessor in this class uses this
                ' form, and adding a Return statement would have the same effect.
                DescrCampoDescricaoObra = descrCampoDescricaoObraValue
            End Get
            Set(ByVal Value As String)
                ' Strings in .NET are immutable, so keeping the caller's reference is enough.
                ' Nothing the caller does afterwards can change the stored text. The setter keeps
                ' the value exactly as given, with no trimming, length check or Nothing check.
                descrCampoDescricaoObraValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Held as text, so a value set as "03" reads back as "03" with its leading zero. No
        ''' conversion to a number happens here, and text that is not a number is kept as well.
        ''' </summary>
        Private descrCampoNumeroParcelaValue As String
        Public Property DescrCampoNumeroParcela() As String
            Get
                DescrCampoNumeroParcela = descrCampoNumeroParcelaValue
            End Get
            Set(ByVal Value As String)
                descrCampoNumeroParcelaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept apart from DescrCampoNumeroParcela. Both may hold the same text, since no setter
        ''' compares its value with any other property.
        ''' </summary>
        Private descrCampoNumeroVendaValue As String
        Public Property DescrCampoNumeroVenda() As String
            Get
                DescrCampoNumeroVenda = descrCampoNumeroVendaValue
            End Get
            Set(ByVal Value As String)
                descrCampoNumeroVendaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The TipoCompetenciaValor description has two variants below, SemTaxa and Numero, each
        ''' with its own field. Setting this one leaves both variants as they were, so a caller that
        ''' needs all three must set all three.
        ''' </summary>
        Private descrCampoTipoCompetenciaValorValue As String
        Public Property DescrCampoTipoCompetenciaValor() As String
            Get
                DescrCampoTipoCompetenciaValor = descrCampoTipoCompetenciaValorValue
            End Get
            Set(ByVal Value As String)
                descrCampoTipoCompetenciaValorValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Not derived from DescrCampoTipoCompetenciaValor or DescrCampoValorTaxaBoleto. Whatever
        ''' text the caller sets is the whole value, even if it disagrees with those two.
        ''' </summary>
        Private descrCampoTipoCompetenciaValorSemTaxaValue As String
        Public Property DescrCampoTipoCompetenciaValorSemTaxa() As String
            Get
                DescrCampoTipoCompetenciaValorSemTaxa = descrCampoTipoCompetenciaValorSemTaxaValue
            End Get
            Set(ByVal Value As String)
                descrCampoTipoCompetenciaValorSemTaxaValue = Value
            End Set
        End Property

        Private descrCampoTipoCompetenciaValorNumeroValue As String
        ''' <summary>
        ''' Despite the Numero ending, the type is String. A number set as "7" reads back as the
        ''' text "7", and Option Strict On forbids assigning it to an Integer without an explicit
        ''' conversion.
        ''' </summary>
        Public Property DescrCampoTipoCompetenciaValorNumero() As String
            Get
                DescrCampoTipoCompetenciaValorNumero = descrCampoTipoCompetenciaValorNumeroValue
            End Get
            Set(ByVal Value As String)
                descrCampoTipoCompetenciaValorNumeroValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Held as free text, so a month written with a slash and the same month written with a
        ''' dash are two different stored values. No parsing or normalising takes place.
        ''' </summary>
        Private descrCampoCompetenciaValue As String
        Public Property DescrCampoCompetencia() As String
            Get
                DescrCampoCompetencia = descrCampoCompetenciaValue
            End Get
            Set(ByVal Value As String)
                descrCampoCompetenciaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' DescrCampoBalanceteDemonstrativo and the SemResumo property after it use two fields.
        ''' Setting only this one and then reading the SemResumo property gives that property's own
        ''' value, Nothing if never set, not a copy of this text.
        ''' </summary>
        Private descrCampoBalanceteDemonstrativoValue As String
        Public Property DescrCampoBalanceteDemonstrativo() As String
            Get
                DescrCampoBalanceteDemonstrativo = descrCampoBalanceteDemonstrativoValue
            End Get
            Set(ByVal Value As String)
                descrCampoBalanceteDemonstrativoValue = Value
            End Set
        End Property

        Private descrCampoBalanceteDemonstrativoSemResumoValue As String
        Public Property DescrCampoBalanceteDemonstrativoSemResumo() As String
            Get
                DescrCampoBalanceteDemonstrativoSemResumo = descrCampoBalanceteDemonstrativoSemResumoValue
            End Get
            Set(ByVal Value As String)
                descrCampoBalanceteDemonstrativoSemResumoValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Independent of DescrCampoDescricaoObra. The two may be set in either order, and changing
        ''' one afterwards leaves the other's stored text as it was.
        ''' </summary>
        Private descrCampoCodigoObraValue As String
        Public Property DescrCampoCodigoObra() As String
            Get
                DescrCampoCodigoObra = descrCampoCodigoObraValue
            End Get
            Set(ByVal Value As String)
                descrCampoCodigoObraValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text with no numeric type, so "10,5" and "10.5" stay two different values. The
        ''' class applies no culture when storing or returning it.
        ''' </summary>
        Private descrCampoValorResiduoValue As String
        Public Property DescrCampoValorResiduo() As String
            Get
                DescrCampoValorResiduo = descrCampoValorResiduoValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorResiduoValue = Value
            End Set
        End Property

        ''' <summary>
        ''' DescrCampoTipoParcela and DescrCampoCodigoTipoParcela further down are two fields.
        ''' Setting a code does not fill in this description, and setting this description does not
        ''' fill in the code.
        ''' </summary>
        Private descrCampoTipoParcelaValue As String
        Public Property DescrCampoTipoParcela() As String
            Get
                DescrCampoTipoParcela = descrCampoTipoParcelaValue
            End Get
            Set(ByVal Value As String)
                descrCampoTipoParcelaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' No check ties this to DescrCampoValorTotalParcela or DescrCampoValorParcelaSemTaxa. Each
        ''' holds whatever its own setter last received, and they may contradict each other.
        ''' </summary>
        Private descrCampoValorParcelaValue As String
        Public Property DescrCampoValorParcela() As String
            Get
                DescrCampoValorParcela = descrCampoValorParcelaValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorParcelaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' A total here is just text. With DescrCampoValorParcela at "100" and this at "50", both
        ''' are stored and returned as given, with no check that the total is the larger.
        ''' </summary>
        Private descrCampoValorTotalParcelaValue As String
        Public Property DescrCampoValorTotalParcela() As String
            Get
                DescrCampoValorTotalParcela = descrCampoValorTotalParcelaValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorTotalParcelaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Not used to compute any other property. For example, with DescrCampoValorParcela set to
        ''' "110" and this set to "10", DescrCampoValorParcelaSemTaxa still reads whatever it last
        ''' held, Nothing if never set, until a caller sets it to "100" itself.
        ''' </summary>
        Private descrCampoValorTaxaBoletoValue As String
        Public Property DescrCampoValorTaxaBoleto() As String
            Get
                DescrCampoValorTaxaBoleto = descrCampoValorTaxaBoletoValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorTaxaBoletoValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The TipoNumeroValorParcela text and its SemTaxa form further down are two fields, and
        ''' neither setter writes the other.
        ''' </summary>
        Private descrCampoTipoNumeroValorParcelaValue As String
        Public Property DescrCampoTipoNumeroValorParcela() As String
            Get
                DescrCampoTipoNumeroValorParcela = descrCampoTipoNumeroValorParcelaValue
            End Get
            Set(ByVal Value As String)
                descrCampoTipoNumeroValorParcelaValue = Value
            End Set
        End Property

        Private descrCampoValorParcelaSemTaxaValue As String
        Public Property DescrCampoValorParcelaSemTaxa() As String
            Get
                DescrCampoValorParcelaSemTaxa = descrCampoValorParcelaSemTaxaValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorParcelaSemTaxaValue = Value
            End Set
        End Property

        Private descrCampoTipoNumeroValorParcelaSemTaxaValue As String
        Public Property DescrCampoTipoNumeroValorParcelaSemTaxa() As String
            Get
                DescrCampoTipoNumeroValorParcelaSemTaxa = descrCampoTipoNumeroValorParcelaSemTaxaValue
            End Get
            Set(ByVal Value As String)
                descrCampoTipoNumeroValorParcelaSemTaxaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Multa and juros values are separate fields with separate widths. Nothing adds either of
        ''' them into DescrCampoValorParcela or DescrCampoValorTotalParcela.
        ''' </summary>
        Private descrCampoValorMultaAtrasoValue As String
        Public Property DescrCampoValorMultaAtraso() As String
            Get
                DescrCampoValorMultaAtraso = descrCampoValorMultaAtrasoValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorMultaAtrasoValue = Value
            End Set
        End Property

        Private descrCampoValorJurosAtrasoValue As String
        Public Property DescrCampoValorJurosAtraso() As String
            Get
                DescrCampoValorJurosAtraso = descrCampoValorJurosAtrasoValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorJurosAtrasoValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a String rather than a Date, so no parsing, calendar check or time zone applies
        ''' here. The text set is the exact text later read.
        ''' </summary>
        Private descrCampoDataVencimentoValue As String
        Public Property DescrCampoDataVencimento() As String
            Get
                DescrCampoDataVencimento = descrCampoDataVencimentoValue
            End Get
            Set(ByVal Value As String)
                descrCampoDataVencimentoValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The three desconto descriptions are this one, DescrCampoValorParcelaSemDesconto and
        ''' DescrCampoDescricaoDesconto, and each is kept in its own field. Setting a discount value
        ''' does not recompute the value without discount.
        ''' </summary>
        Private descrCampoValorDescontoValue As String
        Public Property DescrCampoValorDesconto() As String
            Get
                DescrCampoValorDesconto = descrCampoValorDescontoValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorDescontoValue = Value
            End Set
        End Property

        Private descrCampoValorParcelaSemDescontoValue As String
        Public Property DescrCampoValorParcelaSemDesconto() As String
            Get
                DescrCampoValorParcelaSemDesconto = descrCampoValorParcelaSemDescontoValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorParcelaSemDescontoValue = Value
            End Set
        End Property

        Private descrCampoDescricaoDescontoValue As String
        Public Property DescrCampoDescricaoDesconto() As String
            Get
                DescrCampoDescricaoDesconto = descrCampoDescricaoDescontoValue
            End Get
            Set(ByVal Value As String)
                descrCampoDescricaoDescontoValue = Value
            End Set
        End Property

        Private descrCampoObsParcelaDeCustaValue As String
        Public Property DescrCampoObsParcelaDeCusta() As String
            Get
                DescrCampoObsParcelaDeCusta = descrCampoObsParcelaDeCustaValue
            End Get
            Set(ByVal Value As String)
                descrCampoObsParcelaDeCustaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The combined text is its own field. Changing DescrCampoNumeroParcela later leaves this
        ''' text as it was, so after changing either one, the other still holds its earlier text.
        ''' </summary>
        Private descrCampoNumeroParcelaETotalParcelaValue As String
        Public Property DescrCampoNumeroParcelaETotalParcela() As String
            Get
                DescrCampoNumeroParcelaETotalParcela = descrCampoNumeroParcelaETotalParcelaValue
            End Get
            Set(ByVal Value As String)
                descrCampoNumeroParcelaETotalParcelaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The width with the closest name is TamCampoFimMensagemAntecipacao, without the Parc
        ''' ending, so a search for an exact matching width name finds none. The same holds for
        ''' DescrCampoInicioMensagemAntecipacaoParc.
        ''' </summary>
        Private descrCampoFimMensagemAntecipacaoParcValue As String
        Public Property DescrCampoFimMensagemAntecipacaoParc() As String
            Get
                DescrCampoFimMensagemAntecipacaoParc = descrCampoFimMensagemAntecipacaoParcValue
            End Get
            Set(ByVal Value As String)
                descrCampoFimMensagemAntecipacaoParcValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The UltimaParc descriptions are this one, DescrCampoValorUltimaParcela and
        ''' DescrCampoValorAntecipadoUltimaParc, and they hold separate texts. None is calculated
        ''' from the others or from DescrCampoValorParcela.
        ''' </summary>
        Private descrCampoValorDescontoUltimaParcValue As String
        Public Property DescrCampoValorDescontoUltimaParc() As String
            Get
                DescrCampoValorDescontoUltimaParc = descrCampoValorDescontoUltimaParcValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorDescontoUltimaParcValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept apart from DescrCampoValorParcela, so the last parcel's value may differ from the
        ''' others without any setter noticing.
        ''' </summary>
        Private descrCampoValorUltimaParcelaValue As String
        Public Property DescrCampoValorUltimaParcela() As String
            Get
                DescrCampoValorUltimaParcela = descrCampoValorUltimaParcelaValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorUltimaParcelaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Not computed from DescrCampoValorUltimaParcela and DescrCampoValorDescontoUltimaParc.
        ''' For example, with "500" and "20" set there, this still reads its own last value until a
        ''' caller sets it, such as to "480".
        ''' </summary>
        Private descrCampoValorAntecipadoUltimaParcValue As String
        Public Property DescrCampoValorAntecipadoUltimaParc() As String
            Get
                DescrCampoValorAntecipadoUltimaParc = descrCampoValorAntecipadoUltimaParcValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorAntecipadoUltimaParcValue = Value
            End Set
        End Property

        ''' <summary>
        ''' As with the other date-like descriptions, the text is stored unparsed, so its format is
        ''' whatever the caller chose.
        ''' </summary>
        Private descrCampoDataCalculoAntecipacaoValue As String
        Public Property DescrCampoDataCalculoAntecipacao() As String
            Get
                DescrCampoDataCalculoAntecipacao = descrCampoDataCalculoAntecipacaoValue
            End Get
            Set(ByVal Value As String)
                descrCampoDataCalculoAntecipacaoValue = Value
            End Set
        End Property

        Private descrCampoInicioMensagemAntecipacaoParcValue As String
        Public Property DescrCampoInicioMensagemAntecipacaoParc() As String
            Get
                DescrCampoInicioMensagemAntecipacaoParc = descrCampoInicioMensagemAntecipacaoParcValue
            End Get
            Set(ByVal Value As String)
                descrCampoInicioMensagemAntecipacaoParcValue = Value
            End Set
        End Property


        ''' <summary>
        ''' This field differs from its property only by the Value suffix, and that suffix is what
        ''' keeps the two names apart. The capital first letter does not, because Visual Basic
        ''' ignores case.
        ''' </summary>
        Private DescrCampoCodigoTipoParcelaValue As String
        ''' <summary>
        ''' The width property with the matching name is the String tamCampoCodigoTipoParcela, not
        ''' an Integer, so code pairing the two reads a text width.
        ''' </summary>
        Public Property DescrCampoCodigoTipoParcela() As String
            Get
                DescrCampoCodigoTipoParcela = DescrCampoCodigoTipoParcelaValue
            End Get
            Set(ByVal Value As String)
                DescrCampoCodigoTipoParcelaValue = Value
            End Set
        End Property

        Private DescrCampoCodigoClienteValue As String
        ''' <summary>
        ''' No width property is named CodigoCliente. The String property tamCampoCodigoFornecedor
        ''' is the one whose private field, tamCampoCodigoClienteValue, carries the Cliente name.
        ''' </summary>
        Public Property DescrCampoCodigoCliente() As String
            Get
                DescrCampoCodigoCliente = DescrCampoCodigoClienteValue
            End Get
            Set(ByVal Value As String)
                DescrCampoCodigoClienteValue = Value
            End Set
        End Property

#End Region

#Region "Propriedades da classe"

        ''' <summary>
        ''' Widths are Integer fields that read as 0 until a client sets them. The setters accept
        ''' any Int32 value, including zero and negatives, with no range check. Any code that uses a
        ''' width to cut or pad text has to bound it itself.
        ''' </summary>
        Private tamCampoDescricaoObraValue As Integer
        ''' <summary>
        ''' Integer here is the 32-bit Int32, and a VB6 client sees it as Long because VB6's own
        ''' Integer is 16 bits. An unset width applied with Strings.Left returns no characters,
        ''' since Left with a length of 0 yields nothing.
        ''' </summary>
        Public Property TamCampoDescricaoObra() As Integer
            Get
                TamCampoDescricaoObra = tamCampoDescricaoObraValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoDescricaoObraValue = Value
            End Set
        End Property

        ''' <summary>
        ''' A negative width is stored as given. Strings.Left throws ArgumentException for a
        ''' negative length, and String.PadRight throws ArgumentOutOfRangeException for a negative
        ''' total width, so code applying the width must check its sign first.
        ''' </summary>
        Private tamCampoNumeroParcelaValue As Integer
        Public Property TamCampoNumeroParcela() As Integer
            Get
                TamCampoNumeroParcela = tamCampoNumeroParcelaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoNumeroParcelaValue = Value
            End Set
        End Property

        Private tamCampoNumeroVendaValue As Integer
        Public Property TamCampoNumeroVenda() As Integer
            Get
                TamCampoNumeroVenda = tamCampoNumeroVendaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoNumeroVendaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' TamCampoCodigoObra and TamCampoDescricaoObra are separate widths. A caller placing both
        ''' texts on one line has to add the two itself, for example 10 and 30 for 40 characters.
        ''' </summary>
        Private tamCampoCodigoObraValue As Integer
        Public Property TamCampoCodigoObra() As Integer
            Get
                TamCampoCodigoObra = tamCampoCodigoObraValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoCodigoObraValue = Value
            End Set
        End Property

        Private tamCampoValorResiduoValue As Integer
        Public Property TamCampoValorResiduo() As Integer
            Get
                TamCampoValorResiduo = tamCampoValorResiduoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorResiduoValue = Value
            End Set
        End Property

        Private tamCampoTipoParcelaValue As Integer
        Public Property TamCampoTipoParcela() As Integer
            Get
                TamCampoTipoParcela = tamCampoTipoParcelaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoTipoParcelaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Worked case: a text of 5 characters padded with PadRight to a width of 8 becomes 8
        ''' characters. With a width of 3, PadRight returns it unchanged at 5, since PadRight never
        ''' shortens, so cutting needs a separate step.
        ''' </summary>
        Private tamCampoValorParcelaValue As Integer
        Public Property TamCampoValorParcela() As Integer
            Get
                TamCampoValorParcela = tamCampoValorParcelaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorParcelaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Each width is independent of every other. No property holds a sum of widths, so a total
        ''' line length has to be added up by the caller.
        ''' </summary>
        Private tamCampoValorTotalParcelaValue As Integer
        Public Property TamCampoValorTotalParcela() As Integer
            Get
                TamCampoValorTotalParcela = tamCampoValorTotalParcelaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorTotalParcelaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' A width of 0 and a width never set read the same, so code reading this property cannot
        ''' tell whether a client chose 0 or left it alone.
        ''' </summary>
        Private tamCampoValorTaxaBoletoValue As Integer
        Public Property TamCampoValorTaxaBoleto() As Integer
            Get
                TamCampoValorTaxaBoleto = tamCampoValorTaxaBoletoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorTaxaBoletoValue = Value
            End Set
        End Property

        Private tamCampoTipoNumeroValorParcelaValue As Integer
        ''' <summary>
        ''' This is the width with the matching name for DescrCampoTipoNumeroValorParcela. The
        ''' SemTaxa width below is a separate field and starts at 0 on its own.
        ''' </summary>
        Public Property TamCampoTipoNumeroValorParcela() As Integer
            Get
                TamCampoTipoNumeroValorParcela = tamCampoTipoNumeroValorParcelaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoTipoNumeroValorParcelaValue = Value
            End Set
        End Property

        Private tamCampoValorParcelaSemTaxaValue As Integer
        Public Property TamCampoValorParcelaSemTaxa() As Integer
            Get
                TamCampoValorParcelaSemTaxa = tamCampoValorParcelaSemTaxaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorParcelaSemTaxaValue = Value
            End Set
        End Property

        Private tamCampoTipoNumeroValorParcelaSemTaxaValue As Integer
        Public Property TamCampoTipoNumeroValorParcelaSemTaxa() As Integer
            Get
                TamCampoTipoNumeroValorParcelaSemTaxa = tamCampoTipoNumeroValorParcelaSemTaxaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoTipoNumeroValorParcelaSemTaxaValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The multa and juros widths are independent. Setting one to 12 leaves the other at
        ''' whatever it held, 0 if never set.
        ''' </summary>
        Private tamCampoValorMultaAtrasoValue As Integer
        Public Property TamCampoValorMultaAtraso() As Integer
            Get
                TamCampoValorMultaAtraso = tamCampoValorMultaAtrasoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorMultaAtrasoValue = Value
            End Set
        End Property

        Private tamCampoValorJurosAtrasoValue As Integer
        Public Property TamCampoValorJurosAtraso() As Integer
            Get
                TamCampoValorJurosAtraso = tamCampoValorJurosAtrasoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorJurosAtrasoValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The date is held as text, so this width says nothing about its format. A date written
        ''' with a four-digit year needs two more characters than one with a two-digit year.
        ''' </summary>
        Private tamCampoDataVencimentoValue As Integer
        Public Property TamCampoDataVencimento() As Integer
            Get
                TamCampoDataVencimento = tamCampoDataVencimentoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoDataVencimentoValue = Value
            End Set
        End Property

        Private tamCampoValorDescontoValue As Integer
        Public Property TamCampoValorDesconto() As Integer
            Get
                TamCampoValorDesconto = tamCampoValorDescontoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorDescontoValue = Value
            End Set
        End Property

        Private tamCampoValorParcelaSemDescontoValue As Integer
        Public Property TamCampoValorParcelaSemDesconto() As Integer
            Get
                TamCampoValorParcelaSemDesconto = tamCampoValorParcelaSemDescontoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorParcelaSemDescontoValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The three TipoCompetenciaValor widths are separate, like their descriptions. Setting
        ''' this one leaves the SemTaxa and Numero widths at 0 unless they are set too.
        ''' </summary>
        Private tamCampoTipoCompetenciaValorValue As Integer
        Public Property TamCampoTipoCompetenciaValor() As Integer
            Get
                TamCampoTipoCompetenciaValor = tamCampoTipoCompetenciaValorValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoTipoCompetenciaValorValue = Value
            End Set
        End Property

        Private tamCampoTipoCompetenciaValorSemTaxaValue As Integer
        Public Property TamCampoTipoCompetenciaValorSemTaxa() As Integer
            Get
                TamCampoTipoCompetenciaValorSemTaxa = tamCampoTipoCompetenciaValorSemTaxaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoTipoCompetenciaValorSemTaxaValue = Value
            End Set
        End Property

        Private tamCampoTipoCompetenciaValorNumeroValue As Integer
        Public Property TamCampoTipoCompetenciaValorNumero() As Integer
            Get
                TamCampoTipoCompetenciaValorNumero = tamCampoTipoCompetenciaValorNumeroValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoTipoCompetenciaValorNumeroValue = Value
            End Set
        End Property

        Private tamCampoCompetenciaValue As Integer
        Public Property TamCampoCompetencia() As Integer
            Get
                TamCampoCompetencia = tamCampoCompetenciaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoCompetenciaValue = Value
            End Set
        End Property

        Private tamCampoBalanceteDemonstrativoValue As Integer
        ''' <summary>
        ''' Visual Basic ignores case in identifiers, so this lower-case property name is the same
        ''' name as TamCampoBalanceteDemonstrativo. No other member may be added under that name in
        ''' any casing. The backing field stays distinct only through its Value suffix. The same
        ''' holds for the other lower-case properties in this region.
        ''' </summary>
        Public Property tamCampoBalanceteDemonstrativo() As Integer
            Get
                tamCampoBalanceteDemonstrativo = tamCampoBalanceteDemonstrativoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoBalanceteDemonstrativoValue = Value
            End Set
        End Property

        Private tamCampoBalanceteDemonstrativoSemResumoValue As Integer
        ''' <summary>
        ''' Case-sensitive callers such as C# code or reflection see the declared lower-case t, so
        ''' they must write tamCampoBalanceteDemonstrativoSemResumo exactly. Visual Basic callers
        ''' may use any casing.
        ''' </summary>
        Public Property tamCampoBalanceteDemonstrativoSemResumo() As Integer
            Get
                tamCampoBalanceteDemonstrativoSemResumo = tamCampoBalanceteDemonstrativoSemResumoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoBalanceteDemonstrativoSemResumoValue = Value
            End Set
        End Property

        Private tamCampoDescricaoDescontoValue As Integer
        ''' <summary>
        ''' The description with the same ending is DescrCampoDescricaoDesconto. This setter does
        ''' not look at it, so a width shorter than text already set is accepted.
        ''' </summary>
        Public Property TamCampoDescricaoDesconto() As Integer
            Get
                TamCampoDescricaoDesconto = tamCampoDescricaoDescontoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoDescricaoDescontoValue = Value
            End Set
        End Property

        Private tamCampoObsParcelaDeCustaValue As Integer
        Public Property TamCampoObsParcelaDeCusta() As Integer
            Get
                TamCampoObsParcelaDeCusta = tamCampoObsParcelaDeCustaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoObsParcelaDeCustaValue = Value
            End Set
        End Property

        Private tamCampoValorDescontoCondicionalValue As Integer
        ''' <summary>
        ''' This width defaults to 0 like the others, while DescrCampoValorDescontoCondicional
        ''' defaults to Nothing. A caller that sets only the description still reads 0 here.
        ''' </summary>
        Public Property tamCampoValorDescontoCondicional() As Integer
            Get
                tamCampoValorDescontoCondicional = tamCampoValorDescontoCondicionalValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorDescontoCondicionalValue = Value
            End Set
        End Property

        Private tamCampoDataLimiteDescontoCondicionalValue As Integer
        Public Property tamCampoDataLimiteDescontoCondicional() As Integer
            Get
                tamCampoDataLimiteDescontoCondicional = tamCampoDataLimiteDescontoCondicionalValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoDataLimiteDescontoCondicionalValue = Value
            End Set
        End Property

        Private descrCampoValorDescontoCondicionalValue As String
        ''' <summary>
        ''' This description setter, like the others, stores the text as given. Any limit on its
        ''' length has to come from the matching width property, applied by the caller.
        ''' </summary>
        Public Property DescrCampoValorDescontoCondicional() As String
            Get
                DescrCampoValorDescontoCondicional = descrCampoValorDescontoCondicionalValue
            End Get
            Set(ByVal Value As String)
                descrCampoValorDescontoCondicionalValue = Value
            End Set
        End Property

        Private descrCampoDataLimiteDescontoCondicionalValue As String
        ''' <summary>
        ''' Stored as text like the other date-like descriptions, so no check compares it with
        ''' DescrCampoDataVencimento.
        ''' </summary>
        Public Property DescrCampoDataLimiteDescontoCondicional() As String
            Get
                DescrCampoDataLimiteDescontoCondicional = descrCampoDataLimiteDescontoCondicionalValue
            End Get
            Set(ByVal Value As String)
                descrCampoDataLimiteDescontoCondicionalValue = Value
            End Set
        End Property

        Private tamCampoNumeroParcelaETotalParcelaValue As Integer
        ''' <summary>
        ''' This width for the combined number-and-total text does not follow from
        ''' TamCampoNumeroParcela, so setting that width leaves this one unchanged.
        ''' </summary>
        Public Property tamCampoNumeroParcelaETotalParcela() As Integer
            Get
                tamCampoNumeroParcelaETotalParcela = tamCampoNumeroParcelaETotalParcelaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoNumeroParcelaETotalParcelaValue = Value
            End Set
        End Property

        Private tamCampoInicioMensagemAntecipacaoValue As Integer
        ''' <summary>
        ''' The description with the closest name is DescrCampoInicioMensagemAntecipacaoParc. Both
        ''' this property and its field tamCampoInicioMensagemAntecipacaoValue lack the Parc ending.
        ''' </summary>
        Public Property TamCampoInicioMensagemAntecipacao() As Integer
            Get
                TamCampoInicioMensagemAntecipacao = tamCampoInicioMensagemAntecipacaoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoInicioMensagemAntecipacaoValue = Value
            End Set
        End Property

        Private tamCampoValorDescontoUltimaParcValue As Integer
        ''' <summary>
        ''' The three UltimaParc widths, like their descriptions, are set one by one, and none
        ''' defaults from TamCampoValorParcela.
        ''' </summary>
        Public Property TamCampoValorDescontoUltimaParc() As Integer
            Get
                TamCampoValorDescontoUltimaParc = tamCampoValorDescontoUltimaParcValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorDescontoUltimaParcValue = Value
            End Set
        End Property

        Private tamCampoValorUltimaParcelaValue As Integer
        Public Property TamCampoValorUltimaParcela() As Integer
            Get
                TamCampoValorUltimaParcela = tamCampoValorUltimaParcelaValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorUltimaParcelaValue = Value
            End Set
        End Property

        Private tamCampoValorAntecipadoUltimaParcValue As Integer
        Public Property TamCampoValorAntecipadoUltimaParc() As Integer
            Get
                TamCampoValorAntecipadoUltimaParc = tamCampoValorAntecipadoUltimaParcValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoValorAntecipadoUltimaParcValue = Value
            End Set
        End Property

        Private tamCampoDataCalculoAntecipacaoValue As Integer
        ''' <summary>
        ''' Held as an Integer even though its description is free text. Nothing here checks that
        ''' the text, once set, fits this many characters.
        ''' </summary>
        Public Property TamCampoDataCalculoAntecipacao() As Integer
            Get
                TamCampoDataCalculoAntecipacao = tamCampoDataCalculoAntecipacaoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoDataCalculoAntecipacaoValue = Value
            End Set
        End Property

        Private tamCampoFimMensagemAntecipacaoValue As Integer
        ''' <summary>
        ''' The description with the closest name is DescrCampoFimMensagemAntecipacaoParc, and
        ''' nothing in the class links the two.
        ''' </summary>
        Public Property TamCampoFimMensagemAntecipacao() As Integer
            Get
                TamCampoFimMensagemAntecipacao = tamCampoFimMensagemAntecipacaoValue
            End Get
            Set(ByVal Value As Integer)
                tamCampoFimMensagemAntecipacaoValue = Value
            End Set
        End Property


        ''' <summary>
        ''' This width is held as a String, unlike the Integer widths above. Callers receive text
        ''' and must convert it, and an unset value reads as Nothing rather than 0. Under Option
        ''' Strict On, assigning it to an Integer needs an explicit conversion.
        ''' </summary>
        Private tamCampoCodigoTipoParcelaValue As String
        Public Property tamCampoCodigoTipoParcela() As String
            Get
                ' Returns the text as stored. Integer.Parse on an unset value receives Nothing and
                ' throws ArgumentNullException, and on text such as "abc" it throws
                ' FormatException. Integer.TryParse returns False in both cases instead.
                tamCampoCodigoTipoParcela = tamCampoCodigoTipoParcelaValue
            End Get
            Set(ByVal Value As String)
                tamCampoCodigoTipoParcelaValue = Value
            End Set
        End Property

        Private tamCampoCodigoClienteValue As String
        ''' <summary>
        ''' Callers and COM clients see only the property name tamCampoCodigoFornecedor. The private
        ''' field tamCampoCodigoClienteValue can be renamed without affecting them, but renaming the
        ''' property cannot be done that way.
        ''' </summary>
        Public Property tamCampoCodigoFornecedor() As String
            Get
                ' Getter and setter both use tamCampoCodigoClienteValue, so a value written
                ' through this property reads back unchanged. That field is distinct from
                ' DescrCampoCodigoClienteValue because the two differ in their Descr and tam
                ' prefixes, so this width and that description never overwrite each other.
                tamCampoCodigoFornecedor = tamCampoCodigoClienteValue
            End Get
            Set(ByVal Value As String)
                tamCampoCodigoClienteValue = Value
            End Set
        End Property


#End Region

    End Class
End Class

End Namespace
