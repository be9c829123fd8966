' Holds one sale instalment's data for receipt handling: identifiers, principal, correction,
' interest, fine, discount and fee amounts, rates, dates, charging flags and a linked
' DTORecebimentoCAPParcelas object. Every property either passes straight through to a private
' field or is an auto-property, so nothing here is computed or validated, and keeping related
' amounts consistent is left to callers. Sub New puts a fresh DTORecebimentoCAPParcelas in
' CAPsParcela. AdicionarCAPParcela later swaps in the caller's object. Clone gives a shallow copy
' of the whole state, including the Decimal breakdown properties declared after the Double fields.
Namespace DTOs.Recebimento
''' <summary>
''' ComClass makes Visual Basic generate COM class and interface definitions for the public members,
''' so the class can be created and used from COM clients. COM creation relies on the public
''' parameterless Sub New declared further down, so that constructor must stay public and take no
''' arguments.
''' </summary>
<ComClass()>
Public Class DTORecebimentoParcela
    Implements IDisposable

#Region "CAMPOS"
    ''' <summary>
    ''' Only three members are set in Sub New. Every other value-type field starts at its type
    ''' default (0, False or Date.MinValue) until a caller assigns it, and the class gives no
    ''' identifier any uniqueness or range check.
    ''' </summary>
    Private _NumParc As Integer
    Private _NumParcGer As Integer
    Private _NumVenda As Integer
    ''' <summary>
    ''' The String fields start as Nothing, not as an empty string, because the constructor never
    ''' sets them. Visual Basic's = operator treats Nothing as "" when comparing strings, but
    ''' calling a String method on an unset value raises NullReferenceException.
    ''' </summary>
    Private _Obra As String
    Private _TipoParc As String
    ''' <summary>
    ''' The amounts in this region are Double, while the breakdown properties at the end of the
    ''' class are Decimal. The two sets are stored separately, and nothing in this class converts
    ''' one into the other or keeps them in step.
    ''' </summary>
    Private _ValorPrincipal As Double
    ''' <summary>
    ''' Several fields ending in Lanc sit beside a field without that suffix, such as ValorPrincipal
    ''' and ValorPrincLanc or ValorCorrecao and ValorCorrecaoLanc. Each pair is two independent
    ''' values, so setting one never changes its partner.
    ''' </summary>
    Private _ValorPrincLanc As Double
    Private _ValorCorrecao As Double
    Private _GerarResiduo As Boolean
    Private _ValorCorrecaoNObrig As Double '(Campo Não presente no contrato)
    Private _taxaCorrecaoNObrig As Double  '(Campo Não presente no contrato)
    Private _ValorCorrecaoLanc As Double
    ''' <summary>
    ''' Rate fields (Taxa…) are plain Doubles. The class does not fix whether a rate is a fraction
    ''' or a percentage, and it neither clamps nor rejects negative values.
    ''' </summary>
    Private _TaxaCorrecao As Double
    Private _ValorJurosParcela As Double
    Private _ValorJurosParcelaLanc As Double
    Private _ValorMulta As Double
    Private _ValorMultaResiduo As Double
    Private _ValorMultaLanc As Double
    Private _TaxaMultaAtraso As Double
    Private _ValorJurosAtraso As Double
    Private _ValorJurosAtrasoResiduo As Double
    Private _ValorJurosAtrasoLanc As Double
    Private _ValorDescontoLanc As Double
    Private _ValorAcrescimoLanc As Double
    Private _valorDoAcrescimo As Double
    Private _ValorLiquidoReceber As Double
    Private _ValorLiquidoRecebido As Double
    ''' <summary>
    ''' Date fields default to Date.MinValue. An unset date is found by comparing with Date.MinValue
    ''' or Nothing, not with IsNothing: Date is a value type, so IsNothing on it returns False.
    ''' </summary>
    Private _DataVencimento As Date
    Private _TaxaJurosAtr As Double
    Private _TaxaJuros As Double
    Private _DataVencimentoNova As Date
    Private _ValorPorcParc As Double
    Private _ValorResiduo As Double
    Private _ValorResiduoLanc As Double
    Private _PorcResiduoLancTotalPago As Double
    Private _IdxReaj As String
    Private _DataIdxParc As Date
    Private _CodCliente As Integer
    Private _ObraFiscal As String
    Private _OrigemParc As Integer
    Private _PrimeiraTaxaJurosParc As Double
    Private _DataProrrogacao As Date
    Private _FrequenciaParc As String
    ''' <summary>
    ''' Byte fields hold only 0 to 255. A checked conversion such as CByte raises OverflowException
    ''' for a value outside that range before the setter ever runs.
    ''' </summary>
    Private _TipoAmortizacao As Byte
    Private _BeginEnd As Byte
    Private _TotalParc As Integer
    Private _DataPrimeiraJuros As Date
    Private _DataParc As Date
    Private _ValorResiduoGerado As Double
    Private _DataBaseResiduo As Date
    Private _GrupoIdxParc As Integer
    Private _GrupoParc As Integer
    Private _DataCalcReaj As Date
    Private _ValorCorrAtraso As Double
    Private _ValorCorrAtrasoLanc As Double
    Private _TaxaCorrAtraso As Double
    Private _ValorCorrecaoAcumulada As Double
    Private _TaxaCorrecaoAcomulada As Double
    Private _PeriodoAniversContrato As Boolean
    Private _AniversarioContrato As Boolean
    Private _ValorTaxaBol As Double
    Private _ValorTaxaBolLanc As Double
    Private _NumTipoCusta As Integer
    Private _OrigemCusta As Byte
    Private _CobrarMulta As Boolean
    Private _CobrarJurosAtraso As Boolean
    Private _CobrarTaxaAdmin As Boolean
    Private _CobrarImposto As Boolean
    Private _CobrarCorrecao As Boolean
    Private _CobrarCPMF As Boolean
    Private _RepassarLocador As Boolean
    Private _ValorDescontoCusta As Double
    Private _ValorDescontoImposto As Double
    ''' <summary>
    ''' Short holds -32768 to 32767. As with the other fields, negative counts are accepted without
    ''' complaint.
    ''' </summary>
    Private _Anexos As Short
    Private _TotalParcGeral As Integer
    Private _DataCadastro As Date
    Private _DataJurosComJuros As Byte
    Private _Observacao As String
    Private _PeriodoMesReajuste As Integer
    Private _ValorDescAdiantLanc As Double
    Private _ValorDescAdiant As Double
    Private _NumPadraoCob As Integer
    Private _DataSegJuros As Date
    Private _PorcSegJuros As Double
    Private _CarenciaAtraso As Integer
    Private _CarenciaAtrasoCorrecao As Integer
    Private _CobrarJurosProRata As Integer
    Private _TipoSeguro As Integer
    Private _ValorPrincReal As Double
    Private _ValorPrincRealReceb As Double
    Private _ValorJurosReal As Double
    Private _ValorJurosRealReceb As Double
    Private _CobrarJurosProRataPrimeiroMes As Boolean
    Private _ValorDescontoCondicional As Double
    Private _DataLimite As Date
    Private _DataIniPeriodoAluguel As Date
    Private _ValorJurosParcEmb As Double
    Private _EParte As Boolean
    Private _OrdenacaoParcelaParcial As Integer
    Private _StatusParc As Byte
    Private _JaFoiRecebida As Boolean
    Private _MeioPreferencial As Integer
    Private _NumClienteCobranca As Integer
    ''' <summary>
    ''' This field holds whatever object the constructor, the CAPsParcela setter or
    ''' AdicionarCAPParcela last assigned, and that may be Nothing. A clone also carries this same
    ''' field value.
    ''' </summary>
    Private _CAPsParcela As DTORecebimentoCAPParcelas
    ''' <summary>
    ''' Sub New sets this explicitly to Nothing, which for a Date is Date.MinValue, the "no forced
    ''' date" value.
    ''' </summary>
    Private _DataVencimentoForcadoResiduo As Date
    Private _NotaFiscalVinculada As Double
    Private _ValorTaxaBolIntermediario As Double
    Private _NumPadraoCobrancaBoleto As Integer
    ''' <summary>
    ''' Exposed through the property emVendaCarteira. Visual Basic identifiers are case-insensitive,
    ''' so VB callers reach the same member whatever casing they type, but reflection and COM report
    ''' the property's declared lowercase name.
    ''' </summary>
    Private _EmVendaCarteira As Boolean
#End Region

#Region "GETs e SETs"
    ''' <summary>
    ''' Like every property in this region, this is a bare get/set over its field with no
    ''' validation, events or side effects. Assigning a value takes effect at once, and reading
    ''' returns exactly what was last stored.
    ''' </summary>
    Public Property NumParc As Integer
        Get
            Return _NumParc
        End Get
        Set(value As Integer)
            _NumParc = value
        End Set
    End Property

    Public Property NumParcGer As Integer
        Get
            Return _NumParcGer
        End Get
        Set(value As Integer)
            _NumParcGer = value
        End Set
    End Property

    Public Property NumVenda As Integer
        Get
            Return _NumVenda
        End Get
        Set(value As Integer)
            _NumVenda = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts Nothing and empty strings alike and stores them as given.
    ''' </summary>
    Public Property Obra As String
        Get
            Return _Obra
        End Get
        Set(value As String)
            _Obra = value
        End Set
    End Property

    Public Property TipoParc As String
        Get
            Return _TipoParc
        End Get
        Set(value As String)
            _TipoParc = value
        End Set
    End Property

    Public Property ValorPrincipal As Double
        Get
            Return _ValorPrincipal
        End Get
        Set(value As Double)
            _ValorPrincipal = value
        End Set
    End Property

    Public Property ValorPrincLanc As Double
        Get
            Return _ValorPrincLanc
        End Get
        Set(value As Double)
            _ValorPrincLanc = value
        End Set
    End Property

    Public Property ValorCorrecao As Double
        Get
            Return _ValorCorrecao
        End Get
        Set(value As Double)
            _ValorCorrecao = value
        End Set
    End Property

    ''' <summary>
    ''' A stored flag only. Nothing in this class reads it or acts on it.
    ''' </summary>
    Public Property GerarResiduo As Boolean
        Get
            Return _GerarResiduo
        End Get
        Set(value As Boolean)
            _GerarResiduo = value
        End Set
    End Property

    Public Property ValorCorrecaoNObrig As Double
        Get
            Return _ValorCorrecaoNObrig
        End Get
        Set(value As Double)
            _ValorCorrecaoNObrig = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field here is _taxaCorrecaoNObrig with a lowercase t. Because VB is
    ''' case-insensitive, it is the same field the region declares.
    ''' </summary>
    Public Property TaxaCorrecaoNObrig As Double
        Get
            Return _taxaCorrecaoNObrig
        End Get
        Set(value As Double)
            _taxaCorrecaoNObrig = value
        End Set
    End Property

    Public Property ValorCorrecaoLanc As Double
        Get
            Return _ValorCorrecaoLanc
        End Get
        Set(value As Double)
            _ValorCorrecaoLanc = value
        End Set
    End Property

    Public Property TaxaCorrecao As Double
        Get
            Return _TaxaCorrecao
        End Get
        Set(value As Double)
            _TaxaCorrecao = value
        End Set
    End Property

    Public Property ValorJurosParcela As Double
        Get
            Return _ValorJurosParcela
        End Get
        Set(value As Double)
            _ValorJurosParcela = value
        End Set
    End Property

    Public Property ValorJurosParcelaLanc As Double
        Get
            Return _ValorJurosParcelaLanc
        End Get
        Set(value As Double)
            _ValorJurosParcelaLanc = value
        End Set
    End Property

    Public Property ValorMulta As Double
        Get
            Return _ValorMulta
        End Get
        Set(value As Double)
            _ValorMulta = value
        End Set
    End Property

    Public Property ValorMultaResiduo As Double
        Get
            Return _ValorMultaResiduo
        End Get
        Set(value As Double)
            _ValorMultaResiduo = value
        End Set
    End Property

    Public Property ValorMultaLanc As Double
        Get
            Return _ValorMultaLanc
        End Get
        Set(value As Double)
            _ValorMultaLanc = value
        End Set
    End Property

    Public Property TaxaMultaAtraso As Double
        Get
            Return _TaxaMultaAtraso
        End Get
        Set(value As Double)
            _TaxaMultaAtraso = value
        End Set
    End Property

    Public Property ValorJurosAtraso As Double
        Get
            Return _ValorJurosAtraso
        End Get
        Set(value As Double)
            _ValorJurosAtraso = value
        End Set
    End Property

    Public Property ValorJurosAtrasoResiduo As Double
        Get
            Return _ValorJurosAtrasoResiduo
        End Get
        Set(value As Double)
            _ValorJurosAtrasoResiduo = value
        End Set
    End Property

    Public Property ValorJurosAtrasoLanc As Double
        Get
            Return _ValorJurosAtrasoLanc
        End Get
        Set(value As Double)
            _ValorJurosAtrasoLanc = value
        End Set
    End Property

    Public Property ValorDescontoLanc As Double
        Get
            Return _ValorDescontoLanc
        End Get
        Set(value As Double)
            _ValorDescontoLanc = value
        End Set
    End Property

    Public Property ValorAcrescimoLanc As Double
        Get
            Return _ValorAcrescimoLanc
        End Get
        Set(value As Double)
            _ValorAcrescimoLanc = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by _valorDoAcrescimo, a separate field from _ValorAcrescimoLanc, so the two addition
    ''' amounts are stored independently.
    ''' </summary>
    Public Property ValorDoAcrescimo As Double
        Get
            Return _valorDoAcrescimo
        End Get
        Set(value As Double)
            _valorDoAcrescimo = value
        End Set
    End Property

    ''' <summary>
    ''' ValorLiquidoReceber and ValorLiquidoRecebido are separate fields. Nothing here derives one
    ''' from the other or from the component amounts.
    ''' </summary>
    Public Property ValorLiquidoReceber As Double
        Get
            Return _ValorLiquidoReceber
        End Get
        Set(value As Double)
            _ValorLiquidoReceber = value
        End Set
    End Property

    Public Property ValorLiquidoRecebido As Double
        Get
            Return _ValorLiquidoRecebido
        End Get
        Set(value As Double)
            _ValorLiquidoRecebido = value
        End Set
    End Property

    Public Property DataVencimento As Date
        Get
            Return _DataVencimento
        End Get
        Set(value As Date)
            _DataVencimento = value
        End Set
    End Property

    Public Property TaxaJurosAtr As Double
        Get
            Return _TaxaJurosAtr
        End Get
        Set(value As Double)
            _TaxaJurosAtr = value
        End Set
    End Property

    Public Property TaxaJuros As Double
        Get
            Return _TaxaJuros
        End Get
        Set(value As Double)
            _TaxaJuros = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from DataVencimento. Setting a new date does not overwrite the original due date.
    ''' </summary>
    Public Property DataVencimentoNova As Date
        Get
            Return _DataVencimentoNova
        End Get
        Set(value As Date)
            _DataVencimentoNova = value
        End Set
    End Property

    ''' <summary>
    ''' Percentage-style values are stored as given, with no 0–100 or 0–1 range enforced.
    ''' </summary>
    Public Property ValorPorcParc As Double
        Get
            Return _ValorPorcParc
        End Get
        Set(value As Double)
            _ValorPorcParc = value
        End Set
    End Property

    Public Property ValorResiduo As Double
        Get
            Return _ValorResiduo
        End Get
        Set(value As Double)
            _ValorResiduo = value
        End Set
    End Property

    Public Property ValorResiduoLanc As Double
        Get
            Return _ValorResiduoLanc
        End Get
        Set(value As Double)
            _ValorResiduoLanc = value
        End Set
    End Property

    Public Property PorcResiduoLancTotalPago As Double
        Get
            Return _PorcResiduoLancTotalPago
        End Get
        Set(value As Double)
            _PorcResiduoLancTotalPago = value
        End Set
    End Property

    Public Property IdxReaj As String
        Get
            Return _IdxReaj
        End Get
        Set(value As String)
            _IdxReaj = value
        End Set
    End Property

    Public Property DataIdxParc As Date
        Get
            Return _DataIdxParc
        End Get
        Set(value As Date)
            _DataIdxParc = value
        End Set
    End Property

    Public Property CodCliente As Integer
        Get
            Return _CodCliente
        End Get
        Set(value As Integer)
            _CodCliente = value
        End Set
    End Property

    Public Property ObraFiscal As String
        Get
            Return _ObraFiscal
        End Get
        Set(value As String)
            _ObraFiscal = value
        End Set
    End Property

    Public Property OrigemParc As Integer
        Get
            Return _OrigemParc
        End Get
        Set(value As Integer)
            _OrigemParc = value
        End Set
    End Property

    Public Property PrimeiraTaxaJurosParc As Double
        Get
            Return _PrimeiraTaxaJurosParc
        End Get
        Set(value As Double)
            _PrimeiraTaxaJurosParc = value
        End Set
    End Property

    Public Property DataProrrogacao As Date
        Get
            Return _DataProrrogacao
        End Get
        Set(value As Date)
            _DataProrrogacao = value
        End Set
    End Property

    Public Property FrequenciaParc As String
        Get
            Return _FrequenciaParc
        End Get
        Set(value As String)
            _FrequenciaParc = value
        End Set
    End Property

    ''' <summary>
    ''' Byte typed, so only values 0 to 255 can be held.
    ''' </summary>
    Public Property TipoAmortizacao As Byte
        Get
            Return _TipoAmortizacao
        End Get
        Set(value As Byte)
            _TipoAmortizacao = value
        End Set
    End Property

    Public Property BeginEnd As Byte
        Get
            Return _BeginEnd
        End Get
        Set(value As Byte)
            _BeginEnd = value
        End Set
    End Property

    Public Property TotalParc As Integer
        Get
            Return _TotalParc
        End Get
        Set(value As Integer)
            _TotalParc = value
        End Set
    End Property

    Public Property DataPrimeiraJuros As Date
        Get
            Return _DataPrimeiraJuros
        End Get
        Set(value As Date)
            _DataPrimeiraJuros = value
        End Set
    End Property

    Public Property DataParc As Date
        Get
            Return _DataParc
        End Get
        Set(value As Date)
            _DataParc = value
        End Set
    End Property

    Public Property ValorResiduoGerado As Double
        Get
            Return _ValorResiduoGerado
        End Get
        Set(value As Double)
            _ValorResiduoGerado = value
        End Set
    End Property

    Public Property DataBaseResiduo As Date
        Get
            Return _DataBaseResiduo
        End Get
        Set(value As Date)
            _DataBaseResiduo = value
        End Set
    End Property

    Public Property GrupoIdxParc As Integer
        Get
            Return _GrupoIdxParc
        End Get
        Set(value As Integer)
            _GrupoIdxParc = value
        End Set
    End Property

    Public Property GrupoParc As Integer
        Get
            Return _GrupoParc
        End Get
        Set(value As Integer)
            _GrupoParc = value
        End Set
    End Property

    Public Property DataCalcReaj As Date
        Get
            Return _DataCalcReaj
        End Get
        Set(value As Date)
            _DataCalcReaj = value
        End Set
    End Property

    Public Property ValorCorrAtraso As Double
        Get
            Return _ValorCorrAtraso
        End Get
        Set(value As Double)
            _ValorCorrAtraso = value
        End Set
    End Property

    Public Property ValorCorrAtrasoLanc As Double
        Get
            Return _ValorCorrAtrasoLanc
        End Get
        Set(value As Double)
            _ValorCorrAtrasoLanc = value
        End Set
    End Property

    Public Property TaxaCorrAtraso As Double
        Get
            Return _TaxaCorrAtraso
        End Get
        Set(value As Double)
            _TaxaCorrAtraso = value
        End Set
    End Property

    Public Property ValorCorrecaoAcumulada As Double
        Get
            Return _ValorCorrecaoAcumulada
        End Get
        Set(value As Double)
            _ValorCorrecaoAcumulada = value
        End Set
    End Property

    Public Property TaxaCorrecaoAcomulada As Double
        Get
            Return _TaxaCorrecaoAcomulada
        End Get
        Set(value As Double)
            _TaxaCorrecaoAcomulada = value
        End Set
    End Property

    Public Property PeriodoAniversContrato As Boolean
        Get
            Return _PeriodoAniversContrato
        End Get
        Set(value As Boolean)
            _PeriodoAniversContrato = value
        End Set
    End Property

    Public Property AniversarioContrato As Boolean
        Get
            Return _AniversarioContrato
        End Get
        Set(value As Boolean)
            _AniversarioContrato = value
        End Set
    End Property

    Public Property ValorTaxaBol As Double
        Get
            Return _ValorTaxaBol
        End Get
        Set(value As Double)
            _ValorTaxaBol = value
        End Set
    End Property

    Public Property ValorTaxaBolLanc As Double
        Get
            Return _ValorTaxaBolLanc
        End Get
        Set(value As Double)
            _ValorTaxaBolLanc = value
        End Set
    End Property

    Public Property NumTipoCusta As Integer
        Get
            Return _NumTipoCusta
        End Get
        Set(value As Integer)
            _NumTipoCusta = value
        End Set
    End Property

    Public Property OrigemCusta As Byte
        Get
            Return _OrigemCusta
        End Get
        Set(value As Byte)
            _OrigemCusta = value
        End Set
    End Property

    Public Property CobrarMulta As Boolean
        Get
            Return _CobrarMulta
        End Get
        Set(value As Boolean)
            _CobrarMulta = value
        End Set
    End Property

    Public Property CobrarJurosAtraso As Boolean
        Get
            Return _CobrarJurosAtraso
        End Get
        Set(value As Boolean)
            _CobrarJurosAtraso = value
        End Set
    End Property

    Public Property CobrarTaxaAdmin As Boolean
        Get
            Return _CobrarTaxaAdmin
        End Get
        Set(value As Boolean)
            _CobrarTaxaAdmin = value
        End Set
    End Property

    Public Property CobrarImposto As Boolean
        Get
            Return _CobrarImposto
        End Get
        Set(value As Boolean)
            _CobrarImposto = value
        End Set
    End Property

    Public Property CobrarCorrecao As Boolean
        Get
            Return _CobrarCorrecao
        End Get
        Set(value As Boolean)
            _CobrarCorrecao = value
        End Set
    End Property

    Public Property CobrarCPMF As Boolean
        Get
            Return _CobrarCPMF
        End Get
        Set(value As Boolean)
            _CobrarCPMF = value
        End Set
    End Property

    Public Property RepassarLocador As Boolean
        Get
            Return _RepassarLocador
        End Get
        Set(value As Boolean)
            _RepassarLocador = value
        End Set
    End Property

    Public Property ValorDescontoCusta As Double
        Get
            Return _ValorDescontoCusta
        End Get
        Set(value As Double)
            _ValorDescontoCusta = value
        End Set
    End Property

    Public Property ValorDescontoImposto As Double
        Get
            Return _ValorDescontoImposto
        End Get
        Set(value As Double)
            _ValorDescontoImposto = value
        End Set
    End Property

    Public Property Anexos As Short
        Get
            Return _Anexos
        End Get
        Set(value As Short)
            _Anexos = value
        End Set
    End Property

    ''' <summary>
    ''' TotalParcGeral and TotalParc are independent Integers with no enforced relation between them
    ''' or to NumParc.
    ''' </summary>
    Public Property TotalParcGeral As Integer
        Get
            Return _TotalParcGeral
        End Get
        Set(value As Integer)
            _TotalParcGeral = value
        End Set
    End Property

    Public Property DataCadastro As Date
        Get
            Return _DataCadastro
        End Get
        Set(value As Date)
            _DataCadastro = value
        End Set
    End Property

    Public Property DataJurosComJuros As Byte
        Get
            Return _DataJurosComJuros
        End Get
        Set(value As Byte)
            _DataJurosComJuros = value
        End Set
    End Property

    Public Property Observacao As String
        Get
            Return _Observacao
        End Get
        Set(value As String)
            _Observacao = value
        End Set
    End Property

    Public Property PeriodoMesReajuste As Integer
        Get
            Return _PeriodoMesReajuste
        End Get
        Set(value As Integer)
            _PeriodoMesReajuste = value
        End Set
    End Property

    Public Property ValorDescAdiantLanc As Double
        Get
            Return _ValorDescAdiantLanc
        End Get
        Set(value As Double)
            _ValorDescAdiantLanc = value
        End Set
    End Property

    Public Property ValorDescAdiant As Double
        Get
            Return _ValorDescAdiant
        End Get
        Set(value As Double)
            _ValorDescAdiant = value
        End Set
    End Property

    Public Property NumPadraoCob As Integer
        Get
            Return _NumPadraoCob
        End Get
        Set(value As Integer)
            _NumPadraoCob = value
        End Set
    End Property

    Public Property DataSegJuros As Date
        Get
            Return _DataSegJuros
        End Get
        Set(value As Date)
            _DataSegJuros = value
        End Set
    End Property

    Public Property PorcSegJuros As Double
        Get
            Return _PorcSegJuros
        End Get
        Set(value As Double)
            _PorcSegJuros = value
        End Set
    End Property

    Public Property CarenciaAtraso As Integer
        Get
            Return _CarenciaAtraso
        End Get
        Set(value As Integer)
            _CarenciaAtraso = value
        End Set
    End Property

    Public Property CarenciaAtrasoCorrecao As Integer
        Get
            Return _CarenciaAtrasoCorrecao
        End Get
        Set(value As Integer)
            _CarenciaAtrasoCorrecao = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike CobrarJurosProRataPrimeiroMes, which is Boolean, this member is an Integer. Any
    ''' integer is stored, so callers must not treat the two alike.
    ''' </summary>
    Public Property CobrarJurosProRata As Integer
        Get
            Return _CobrarJurosProRata
        End Get
        Set(value As Integer)
            _CobrarJurosProRata = value
        End Set
    End Property

    Public Property TipoSeguro As Integer
        Get
            Return _TipoSeguro
        End Get
        Set(value As Integer)
            _TipoSeguro = value
        End Set
    End Property

    Public Property ValorPrincReal As Double
        Get
            Return _ValorPrincReal
        End Get
        Set(value As Double)
            _ValorPrincReal = value
        End Set
    End Property

    Public Property ValorPrincRealReceb As Double
        Get
            Return _ValorPrincRealReceb
        End Get
        Set(value As Double)
            _ValorPrincRealReceb = value
        End Set
    End Property

    Public Property ValorJurosReal As Double
        Get
            Return _ValorJurosReal
        End Get
        Set(value As Double)
            _ValorJurosReal = value
        End Set
    End Property

    Public Property ValorJurosRealReceb As Double
        Get
            Return _ValorJurosRealReceb
        End Get
        Set(value As Double)
            _ValorJurosRealReceb = value
        End Set
    End Property

    Public Property CobrarJurosProRataPrimeiroMes As Boolean
        Get
            Return _CobrarJurosProRataPrimeiroMes
        End Get
        Set(value As Boolean)
            _CobrarJurosProRataPrimeiroMes = value
        End Set
    End Property

    Public Property ValorDescontoCondicional As Double
        Get
            Return _ValorDescontoCondicional
        End Get
        Set(value As Double)
            _ValorDescontoCondicional = value
        End Set
    End Property

    Public Property DataLimite As Date
        Get
            Return _DataLimite
        End Get
        Set(value As Date)
            _DataLimite = value
        End Set
    End Property

    Public Property DataIniPeriodoAluguel As Date
        Get
            Return _DataIniPeriodoAluguel
        End Get
        Set(value As Date)
            _DataIniPeriodoAluguel = value
        End Set
    End Property

    Public Property ValorJurosParcEmb As Double
        Get
            Return _ValorJurosParcEmb
        End Get
        Set(value As Double)
            _ValorJurosParcEmb = value
        End Set
    End Property

    Public Property EParte As Boolean
        Get
            Return _EParte
        End Get
        Set(value As Boolean)
            _EParte = value
        End Set
    End Property

    Public Property OrdenacaoParcelaParcial As Integer
        Get
            Return _OrdenacaoParcelaParcial
        End Get
        Set(value As Integer)
            _OrdenacaoParcelaParcial = value
        End Set
    End Property

    Public Property StatusParc As Byte
        Get
            Return _StatusParc
        End Get
        Set(value As Byte)
            _StatusParc = value
        End Set
    End Property

    Public Property JaFoiRecebida As Boolean
        Get
            Return _JaFoiRecebida
        End Get
        Set(value As Boolean)
            _JaFoiRecebida = value
        End Set
    End Property

    Public Property MeioPreferencial As Integer
        Get
            Return _MeioPreferencial
        End Get
        Set(value As Integer)
            _MeioPreferencial = value
        End Set
    End Property

    Public Property NumClienteCobranca As Integer
        Get
            Return _NumClienteCobranca
        End Get
        Set(value As Integer)
            _NumClienteCobranca = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the given value directly, Nothing included. AdicionarCAPParcela assigns
    ''' through this property.
    ''' </summary>
    Public Property CAPsParcela As DTORecebimentoCAPParcelas
        Get
            Return _CAPsParcela
        End Get
        Set(value As DTORecebimentoCAPParcelas)
            _CAPsParcela = value
        End Set
    End Property

    Public Property DataVencimentoForcadoResiduo As Date
        Get
            Return _DataVencimentoForcadoResiduo
        End Get
        Set(value As Date)
            _DataVencimentoForcadoResiduo = value
        End Set
    End Property

    Public Property NotaFiscalVinculada As Double
        Get
            Return _NotaFiscalVinculada
        End Get
        Set(value As Double)
            _NotaFiscalVinculada = value
        End Set
    End Property

    Public Property ValorTaxaBolIntermediario As Double
        Get
            Return _ValorTaxaBolIntermediario
        End Get
        Set(value As Double)
            _ValorTaxaBolIntermediario = value
        End Set
    End Property

    Public Property NumPadraoCobrancaBoleto As Integer
        Get
            Return _NumPadraoCobrancaBoleto
        End Get
        Set(value As Integer)
            _NumPadraoCobrancaBoleto = value
        End Set
    End Property

    ''' <summary>
    ''' The lowercase initial is the name seen by reflection and COM. The backing field is
    ''' _EmVendaCarteira.
    ''' </summary>
    Public Property emVendaCarteira As Boolean
        Get
            Return _EmVendaCarteira
        End Get
        Set(value As Boolean)
            _EmVendaCarteira = value
        End Set
    End Property

    ''' <summary>
    ''' The instalment's amounts in the receipt's breakdown (balance, totals, late-payment charges,
    ''' increases and discounts), in Decimal: GerRecebimento rounds them to cents before receiving.
    ''' </summary>
    Public Property SaldoParcela As Decimal
    ''' <summary>
    ''' These auto-properties have compiler-generated backing fields that default to 0D, and Sub New
    ''' does not set them. They are independent of the Double fields: setting ValorTotalPago to 150D
    ''' leaves ValorLiquidoRecebido at whatever it held before.
    ''' </summary>
    Public Property ValorTotalParcela As Decimal
    Public Property ValorTotalPago As Decimal
    Public Property ValorTotalAcreDesc As Decimal
    Public Property ValorAcessoriasPrincipal As Decimal
    ''' <summary>
    ''' Kept apart from ValorMulta and ValorJurosAtraso. Filling one group does not populate the
    ''' other.
    ''' </summary>
    Public Property MultaInadimplencia As Decimal
    Public Property JurosInadimplencia As Decimal
    Public Property CorrecaoPosFixadoInadimplencia As Decimal
    Public Property AcrescimoFinanceiro As Decimal
    Public Property AcrescimoInfraBR As Decimal
    Public Property AcrescimoOutro As Decimal
    ''' <summary>
    ''' The three discount breakdowns are separate values. Their sum is not checked against
    ''' ValorDescontoLanc or ValorDescontoCondicional.
    ''' </summary>
    Public Property DescontoFinanceiro As Decimal
    Public Property DescontoIncondicional As Decimal
    Public Property DescontoInflacionario As Decimal

#End Region

#Region "MÉTODOS"
    ''' <summary>
    ''' The public parameterless constructor that COM creation needs. It guarantees that CAPsParcela
    ''' is not Nothing on a fresh instance.
    ''' </summary>
    Public Sub New()
        ' Assigns through the property, so a new instance never starts with a Nothing CAP object.
        CAPsParcela = New DTORecebimentoCAPParcelas
        ' Restates the Boolean default (False) so that a new instance plainly counts as not yet
        ' received.
        JaFoiRecebida = False
        ' Assigning Nothing to a Date stores Date.MinValue. Callers test for "no forced due date"
        ' by comparing against that value.
        DataVencimentoForcadoResiduo = Nothing
    End Sub

    ''' <summary>
    ''' After this call, Me.CAPsParcela is exactly the argument passed in, whatever it held before.
    ''' Passing Nothing leaves the property Nothing.
    ''' </summary>
    Public Sub AdicionarCAPParcela(ByVal CAPsParcela As DTORecebimentoCAPParcelas)
        Try
            ' Me. is required because the parameter named CAPsParcela shadows the property inside
            ' this method. Without it, the test and the assignments would act on the parameter
            ' instead.
            If IsNothing(Me.CAPsParcela) Then
                Me.CAPsParcela = New DTORecebimentoCAPParcelas
            End If

            ' Stores the argument as given. Whatever the earlier If created is replaced here.
            Me.CAPsParcela = CAPsParcela
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' see any failure exactly as it occurred.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Declared outside the fields region. It is not set in Sub New, so it starts False and is
    ''' copied by Clone like every other field.
    ''' </summary>
    Private _descontoDinamico As Boolean
    Public Property DescontoDinamico As Boolean
        Get
            Return _descontoDinamico
        End Get
        Set
            ' The Set block has no parameter list, so Visual Basic supplies the implicit parameter
            ' Value of the property's type, Boolean.
            _descontoDinamico = Value
        End Set
    End Property

    ' IDisposable 
    Private disposedValue As Boolean
    ''' <summary>
    ''' Sets disposedValue to True whether or not disposing is True, and the flag stays True on
    ''' later calls. Derived classes can override this to add their own cleanup.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If

        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Calls Dispose(True). The class declares no finalizer, so Dispose(False) is never called from
    ''' within it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código, faça a limpeza no método Dispose(ByVal disposing As Boolean).
        Dispose(True)
    End Sub

    ''' <summary>
    ''' MemberwiseClone creates an object of the same runtime type and copies every field bit for
    ''' bit, so the CType to DTORecebimentoParcela also works for derived instances. Numbers,
    ''' Booleans, Dates, the Decimal auto-properties and disposedValue are copied by value: setting
    ''' the clone's ValorPrincipal to 10 leaves the original's unchanged. If
    ''' DTORecebimentoCAPParcelas is a class, the clone and the original share one CAPsParcela
    ''' instance. The String fields share references too, which is harmless because strings are
    ''' immutable.
    ''' </summary>
    Public Function Clone() As DTORecebimentoParcela
        Dim oClone = MemberwiseClone()
        Return CType(oClone, DTORecebimentoParcela)
    End Function
#End Region

End Class
End Namespace
