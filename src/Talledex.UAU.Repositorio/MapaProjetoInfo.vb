' Carries the settings of one project map as a property bag: forty-four values, each behind an
' Overridable property whose getter and setter only pass the value through. Seven of the fields
' are Nullable while their properties expose the plain type. Under Option Strict Off the getters
' unwrap these fields implicitly and the setters wrap them, so the "no value" state exists only
' inside the class. The long constructor fills every property in declaration order, which leaves
' all seven Nullable fields holding a value. The parameterless constructor leaves them empty.
' ColumnNames supplies a column-name object cached per instance.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports ADODB
Imports UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' The dual COM interface is generated from the public member order, so adding or moving properties
''' changes the layout seen by early-bound COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MapaProjetoInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Estrutura Básica "

    ' Atributos
    Protected _Num_mpprj As Integer
    ''' <summary>
    ''' Short holds -32768 through 32767. Nothing here checks that the number is positive or refers
    ''' to an existing record.
    ''' </summary>
    Protected _Empresa_mpprj As Short
    Protected _Descr_mpprj As String
    ''' <summary>
    ''' Starts at Date.MinValue until assigned. The class does not fill in the current date or user
    ''' on its own.
    ''' </summary>
    Protected _DataCad_mpprj As Date
    Protected _UsrCad_mpprj As String
    ''' <summary>
    ''' Starts with no value. The Byte property can be read only after something has set it, because
    ''' the implicit unwrap in its getter throws InvalidOperationException while HasValue is False.
    ''' </summary>
    Protected _Anexos_mpprj As Nullable(Of Byte)
    Protected _CorrigirCustoOrcado_mpprj As Boolean
    Protected _CodIdx_mpprj As String
    ''' <summary>
    ''' A Byte, so 0 through 255. A larger Integer supplied by a caller under Option Strict Off
    ''' raises OverflowException at the conversion.
    ''' </summary>
    Protected _RetroagirIdx_mpprj As Byte
    ''' <summary>
    ''' The percentage fields from here on are stored exactly as given, with no scaling or range
    ''' check: 15 stays 15 and 0.15 stays 0.15. The unit is whatever producers and consumers of
    ''' these objects agree on.
    ''' </summary>
    Protected _PorcProvManutencao_mpprj As Double
    Protected _PorcBaseIRPJ_mpprj As Double
    Protected _PorcBaseCSLL_mpprj As Double
    Protected _PorcAliqIRPJ_mpprj As Double
    Protected _PorcAliqCSLL_mpprj As Double
    Protected _PorcAliqPIS_mpprj As Double
    Protected _PorcAliqCOFINS_mpprj As Double
    ''' <summary>
    ''' A plain Double with no lower bound. Zero or negative values are stored unchanged.
    ''' </summary>
    Protected _ValLimiteAdicIRPJ_mpprj As Double
    Protected _PorcAliqAdicIRPJ_mpprj As Double
    Protected _ObraFiscal_mpprj As String
    Protected _CalculoAVPpeloPOC_mpprj As Boolean
    Protected _UsarControleFinanceiro_mpprj As Boolean
    Protected _TerrenoNaDataDeLancamento_mpprj As Boolean
    Protected _TipoProvisaoMntCustoIncorrido_mpprj As Boolean
    Protected _ProcessoNaoProvisionadoPelaDataPgto_mpprj As Boolean
    ''' <summary>
    ''' Holds a Byte, 0 through 255, not a Date value.
    ''' </summary>
    Protected _DataDeposito_mpprj As Byte
    Protected _TerrenoNoCalculoManutencao_mpprj As Boolean
    Protected _ConsiderarCapDescAcres_mpprj As Boolean
    Protected _ConsiderarPermutaBaseImposto_mpprj As Boolean
    Protected _UtilizarConfigRETVenda_mpprj As Boolean
    ''' <summary>
    ''' Nullable(Of Short). It is empty after the parameterless constructor and always holds a value
    ''' after the long constructor or any use of the setter.
    ''' </summary>
    Protected _NumRet_mpprj As Nullable(Of Short)
    Protected _NaoConsiderarUnidadeFracaoIdealZerada_mpprj As Boolean
    ''' <summary>
    ''' The field can hold three states (True, False, none), but its Boolean property exposes only
    ''' two. The "none" state cannot be read out; reading it fails instead.
    ''' </summary>
    Protected _AvpAteHabite_mpprj As Nullable(Of Boolean)
    Protected _AvpTipoDesc_mpprj As Nullable(Of Short)
    ''' <summary>
    ''' Nullable(Of Double). Like the two fields above it, the field is empty only until the first
    ''' assignment through the constructor or the property.
    ''' </summary>
    Protected _ValAvpTaxaDesc_mpprj As Nullable(Of Double)
    Protected _ConsiderarConfigReceitaApuracao_mpprj As Boolean
    ''' <summary>
    ''' These three fields are stored as Byte codes. No set of allowed values is enforced here, so
    ''' any 0 through 255 is accepted.
    ''' </summary>
    Protected _TipoReconhecimentoReceita_mpprj As Byte
    Protected _TipoRegraCurtoLongoPrazo_mpprj As Byte
    Protected _UsaObraFiscalProcessoPgto_mpprj As Byte
    ''' <summary>
    ''' This field and the next are Nullable(Of Boolean) behind plain Boolean properties, with the
    ''' same empty-until-assigned behavior as the fields above.
    ''' </summary>
    Protected _ManterVendaDistratada_mpprj As Nullable(Of Boolean)
    Protected _ConsiderarCurvaDeObra_mpprj As Nullable(Of Boolean)
    Protected _AjustarOrcamentoPOC_mpprj As Boolean
    Protected _DescrAjusteOrcamentoPOC_mpprj As String
    Protected _ValLimiteMajoracao_mpprj As Double
    Protected _PorcMajoracao_mpprj As Double

    ' Construtores
    Public Sub New()
        ' All seven Nullable fields stay empty here. Reading any of their properties before
        ' setting it throws InvalidOperationException.
        MyBase.New()
    End Sub 'New
    ''' <summary>
    ''' The parameters use plain types even for the seven Nullable fields, so a caller cannot pass
    ''' "no value"; each is stored with HasValue True. For example, passing 0 for NumRet_mpprj
    ''' stores a Short 0, which later reads back as 0 instead of failing.
    ''' </summary>
    Public Sub New(ByVal Num_mpprj As Integer, _
                   ByVal Empresa_mpprj As Short, _
                   ByVal Descr_mpprj As String, _
                   ByVal DataCad_mpprj As Date, _
                   ByVal UsrCad_mpprj As String, _
                   ByVal Anexos_mpprj As Byte, _
                   ByVal CorrigirCustoOrcado_mpprj As Boolean, _
                   ByVal CodIdx_mpprj As String, _
                   ByVal RetroagirIdx_mpprj As Byte, _
                   ByVal PorcProvManutencao_mpprj As Double, _
                   ByVal PorcBaseIRPJ_mpprj As Double, _
                   ByVal PorcBaseCSLL_mpprj As Double, _
                   ByVal PorcAliqIRPJ_mpprj As Double, _
                   ByVal PorcAliqCSLL_mpprj As Double, _
                   ByVal PorcAliqPIS_mpprj As Double, _
                   ByVal PorcAliqCOFINS_mpprj As Double, _
                   ByVal ValLimiteAdicIRPJ_mpprj As Double, _
                   ByVal PorcAliqAdicIRPJ_mpprj As Double, _
                   ByVal ObraFiscal_mpprj As String, _
                   ByVal CalculoAVPpeloPOC_mpprj As Boolean, _
                   ByVal UsarControleFinanceiro_mpprj As Boolean, _
                   ByVal TerrenoNaDataDeLancamento_mpprj As Boolean, _
                   ByVal TipoProvisaoMntCustoIncorrido_mpprj As Boolean, _
                   ByVal ProcessoNaoProvisionadoPelaDataPgto_mpprj As Boolean, _
                   ByVal DataDeposito_mpprj As Byte, _
                   ByVal TerrenoNoCalculoManutencao_mpprj As Boolean, _
                   ByVal ConsiderarCapDescAcres_mpprj As Boolean, _
                   ByVal ConsiderarPermutaBaseImposto_mpprj As Boolean, _
                   ByVal UtilizarConfigRETVenda_mpprj As Boolean, _
                   ByVal NumRet_mpprj As Short, _
                   ByVal NaoConsiderarUnidadeFracaoIdealZerada_mpprj As Boolean, _
                   ByVal AvpAteHabite_mpprj As Boolean, _
                   ByVal AvpTipoDesc_mpprj As Short, _
                   ByVal ValAvpTaxaDesc_mpprj As Double, _
                   ByVal ConsiderarConfigReceitaApuracao_mpprj As Boolean, _
                   ByVal TipoReconhecimentoReceita_mpprj As Byte, _
                   ByVal TipoRegraCurtoLongoPrazo_mpprj As Byte, _
                   ByVal UsaObraFiscalProcessoPgto_mpprj As Byte, _
                   ByVal ManterVendaDistratada_mpprj As Boolean, _
                   ByVal ConsiderarCurvaDeObra_mpprj As Boolean, _
                   ByVal AjustarOrcamentoPOC_mpprj As Boolean, _
                   ByVal DescrAjusteOrcamentoPOC_mpprj As String, _
                   ByVal ValLimiteMajoracao_mpprj As Double, _
                   ByVal PorcMajoracao_mpprj As Double)
        MyBase.New()
        ' Every assignment goes through an Overridable property, so a subclass override of any
        ' setter already runs inside this constructor.
        Me.Num_mpprj = Num_mpprj
        Me.Empresa_mpprj = Empresa_mpprj
        Me.Descr_mpprj = Descr_mpprj
        Me.DataCad_mpprj = DataCad_mpprj
        Me.UsrCad_mpprj = UsrCad_mpprj
        ' The Byte argument reaches the property setter, which widens it into Nullable(Of Byte)
        ' with a value.
        Me.Anexos_mpprj = Anexos_mpprj
        Me.CorrigirCustoOrcado_mpprj = CorrigirCustoOrcado_mpprj
        Me.CodIdx_mpprj = CodIdx_mpprj
        Me.RetroagirIdx_mpprj = RetroagirIdx_mpprj
        Me.PorcProvManutencao_mpprj = PorcProvManutencao_mpprj
        Me.PorcBaseIRPJ_mpprj = PorcBaseIRPJ_mpprj
        Me.PorcBaseCSLL_mpprj = PorcBaseCSLL_mpprj
        Me.PorcAliqIRPJ_mpprj = PorcAliqIRPJ_mpprj
        Me.PorcAliqCSLL_mpprj = PorcAliqCSLL_mpprj
        Me.PorcAliqPIS_mpprj = PorcAliqPIS_mpprj
        Me.PorcAliqCOFINS_mpprj = PorcAliqCOFINS_mpprj
        Me.ValLimiteAdicIRPJ_mpprj = ValLimiteAdicIRPJ_mpprj
        Me.PorcAliqAdicIRPJ_mpprj = PorcAliqAdicIRPJ_mpprj
        Me.ObraFiscal_mpprj = ObraFiscal_mpprj
        Me.CalculoAVPpeloPOC_mpprj = CalculoAVPpeloPOC_mpprj
        Me.UsarControleFinanceiro_mpprj = UsarControleFinanceiro_mpprj
        Me.TerrenoNaDataDeLancamento_mpprj = TerrenoNaDataDeLancamento_mpprj
        Me.TipoProvisaoMntCustoIncorrido_mpprj = TipoProvisaoMntCustoIncorrido_mpprj
        Me.ProcessoNaoProvisionadoPelaDataPgto_mpprj = ProcessoNaoProvisionadoPelaDataPgto_mpprj
        Me.DataDeposito_mpprj = DataDeposito_mpprj
        Me.TerrenoNoCalculoManutencao_mpprj = TerrenoNoCalculoManutencao_mpprj
        Me.ConsiderarCapDescAcres_mpprj = ConsiderarCapDescAcres_mpprj
        Me.ConsiderarPermutaBaseImposto_mpprj = ConsiderarPermutaBaseImposto_mpprj
        Me.UtilizarConfigRETVenda_mpprj = UtilizarConfigRETVenda_mpprj
        ' The Short argument becomes a Nullable(Of Short) with a value, so NumRet_mpprj is
        ' readable afterwards.
        Me.NumRet_mpprj = NumRet_mpprj
        Me.NaoConsiderarUnidadeFracaoIdealZerada_mpprj = NaoConsiderarUnidadeFracaoIdealZerada_mpprj
        ' These three lines fill AvpAteHabite, AvpTipoDesc and ValAvpTaxaDesc, each wrapping a
        ' plain value into its Nullable field.
        Me.AvpAteHabite_mpprj = AvpAteHabite_mpprj
        Me.AvpTipoDesc_mpprj = AvpTipoDesc_mpprj
        Me.ValAvpTaxaDesc_mpprj = ValAvpTaxaDesc_mpprj
        Me.ConsiderarConfigReceitaApuracao_mpprj = ConsiderarConfigReceitaApuracao_mpprj
        Me.TipoReconhecimentoReceita_mpprj = TipoReconhecimentoReceita_mpprj
        Me.TipoRegraCurtoLongoPrazo_mpprj = TipoRegraCurtoLongoPrazo_mpprj
        Me.UsaObraFiscalProcessoPgto_mpprj = UsaObraFiscalProcessoPgto_mpprj
        ' Both Boolean arguments are wrapped into Nullable(Of Boolean) fields, so False is stored
        ' as a real False, not as empty.
        Me.ManterVendaDistratada_mpprj = ManterVendaDistratada_mpprj
        Me.ConsiderarCurvaDeObra_mpprj = ConsiderarCurvaDeObra_mpprj
        Me.AjustarOrcamentoPOC_mpprj = AjustarOrcamentoPOC_mpprj
        Me.DescrAjusteOrcamentoPOC_mpprj = DescrAjusteOrcamentoPOC_mpprj
        Me.ValLimiteMajoracao_mpprj = ValLimiteMajoracao_mpprj
        Me.PorcMajoracao_mpprj = PorcMajoracao_mpprj
    End Sub 'New

    ' Propriedades
    Public Overridable Property Num_mpprj() As Integer
        Get
            Return _Num_mpprj
        End Get
        Set(ByVal Value As Integer)
            _Num_mpprj = Value
        End Set
    End Property
    Public Overridable Property Empresa_mpprj() As Short
        Get
            Return _Empresa_mpprj
        End Get
        Set(ByVal Value As Short)
            _Empresa_mpprj = Value
        End Set
    End Property
    Public Overridable Property Descr_mpprj() As String
        Get
            Return _Descr_mpprj
        End Get
        Set(ByVal Value As String)
            _Descr_mpprj = Value
        End Set
    End Property
    Public Overridable Property DataCad_mpprj() As Date
        Get
            Return _DataCad_mpprj
        End Get
        Set(ByVal Value As Date)
            _DataCad_mpprj = Value
        End Set
    End Property
    Public Overridable Property UsrCad_mpprj() As String
        Get
            Return _UsrCad_mpprj
        End Get
        Set(ByVal Value As String)
            _UsrCad_mpprj = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter narrows Nullable(Of Byte) to Byte implicitly, which relies on Option Strict Off
    ''' and throws when the field is empty. Assigning Nothing through the setter stores 0, because
    ''' Nothing converts to the Byte default before the setter runs.
    ''' </summary>
    Public Overridable Property Anexos_mpprj() As Byte
        Get
            Return _Anexos_mpprj
        End Get
        Set(ByVal Value As Byte)
            _Anexos_mpprj = Value
        End Set
    End Property
    Public Overridable Property CorrigirCustoOrcado_mpprj() As Boolean
        Get
            Return _CorrigirCustoOrcado_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _CorrigirCustoOrcado_mpprj = Value
        End Set
    End Property
    Public Overridable Property CodIdx_mpprj() As String
        Get
            Return _CodIdx_mpprj
        End Get
        Set(ByVal Value As String)
            _CodIdx_mpprj = Value
        End Set
    End Property
    Public Overridable Property RetroagirIdx_mpprj() As Byte
        Get
            Return _RetroagirIdx_mpprj
        End Get
        Set(ByVal Value As Byte)
            _RetroagirIdx_mpprj = Value
        End Set
    End Property
    ''' <summary>
    ''' The value passes through unchanged. Setting 2.5 reads back as 2.5, with no conversion
    ''' between percent and fraction.
    ''' </summary>
    Public Overridable Property PorcProvManutencao_mpprj() As Double
        Get
            Return _PorcProvManutencao_mpprj
        End Get
        Set(ByVal Value As Double)
            _PorcProvManutencao_mpprj = Value
        End Set
    End Property
    Public Overridable Property PorcBaseIRPJ_mpprj() As Double
        Get
            Return _PorcBaseIRPJ_mpprj
        End Get
        Set(ByVal Value As Double)
            _PorcBaseIRPJ_mpprj = Value
        End Set
    End Property
    Public Overridable Property PorcBaseCSLL_mpprj() As Double
        Get
            Return _PorcBaseCSLL_mpprj
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCSLL_mpprj = Value
        End Set
    End Property
    Public Overridable Property PorcAliqIRPJ_mpprj() As Double
        Get
            Return _PorcAliqIRPJ_mpprj
        End Get
        Set(ByVal Value As Double)
            _PorcAliqIRPJ_mpprj = Value
        End Set
    End Property
    Public Overridable Property PorcAliqCSLL_mpprj() As Double
        Get
            Return _PorcAliqCSLL_mpprj
        End Get
        Set(ByVal Value As Double)
            _PorcAliqCSLL_mpprj = Value
        End Set
    End Property
    Public Overridable Property PorcAliqPIS_mpprj() As Double
        Get
            Return _PorcAliqPIS_mpprj
        End Get
        Set(ByVal Value As Double)
            _PorcAliqPIS_mpprj = Value
        End Set
    End Property
    Public Overridable Property PorcAliqCOFINS_mpprj() As Double
        Get
            Return _PorcAliqCOFINS_mpprj
        End Get
        Set(ByVal Value As Double)
            _PorcAliqCOFINS_mpprj = Value
        End Set
    End Property
    Public Overridable Property ValLimiteAdicIRPJ_mpprj() As Double
        Get
            Return _ValLimiteAdicIRPJ_mpprj
        End Get
        Set(ByVal Value As Double)
            _ValLimiteAdicIRPJ_mpprj = Value
        End Set
    End Property
    Public Overridable Property PorcAliqAdicIRPJ_mpprj() As Double
        Get
            Return _PorcAliqAdicIRPJ_mpprj
        End Get
        Set(ByVal Value As Double)
            _PorcAliqAdicIRPJ_mpprj = Value
        End Set
    End Property
    Public Overridable Property ObraFiscal_mpprj() As String
        Get
            Return _ObraFiscal_mpprj
        End Get
        Set(ByVal Value As String)
            _ObraFiscal_mpprj = Value
        End Set
    End Property
    Public Overridable Property CalculoAVPpeloPOC_mpprj() As Boolean
        Get
            Return _CalculoAVPpeloPOC_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _CalculoAVPpeloPOC_mpprj = Value
        End Set
    End Property
    Public Overridable Property UsarControleFinanceiro_mpprj() As Boolean
        Get
            Return _UsarControleFinanceiro_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _UsarControleFinanceiro_mpprj = Value
        End Set
    End Property
    Public Overridable Property TerrenoNaDataDeLancamento_mpprj() As Boolean
        Get
            Return _TerrenoNaDataDeLancamento_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _TerrenoNaDataDeLancamento_mpprj = Value
        End Set
    End Property
    Public Overridable Property TipoProvisaoMntCustoIncorrido_mpprj() As Boolean
        Get
            Return _TipoProvisaoMntCustoIncorrido_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _TipoProvisaoMntCustoIncorrido_mpprj = Value
        End Set
    End Property
    Public Overridable Property ProcessoNaoProvisionadoPelaDataPgto_mpprj() As Boolean
        Get
            Return _ProcessoNaoProvisionadoPelaDataPgto_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _ProcessoNaoProvisionadoPelaDataPgto_mpprj = Value
        End Set
    End Property
    Public Overridable Property DataDeposito_mpprj() As Byte
        Get
            Return _DataDeposito_mpprj
        End Get
        Set(ByVal Value As Byte)
            _DataDeposito_mpprj = Value
        End Set
    End Property
    Public Overridable Property TerrenoNoCalculoManutencao_mpprj() As Boolean
        Get
            Return _TerrenoNoCalculoManutencao_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _TerrenoNoCalculoManutencao_mpprj = Value
        End Set
    End Property
    Public Overridable Property ConsiderarCapDescAcres_mpprj() As Boolean
        Get
            Return _ConsiderarCapDescAcres_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _ConsiderarCapDescAcres_mpprj = Value
        End Set
    End Property
    Public Overridable Property ConsiderarPermutaBaseImposto_mpprj() As Boolean
        Get
            Return _ConsiderarPermutaBaseImposto_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _ConsiderarPermutaBaseImposto_mpprj = Value
        End Set
    End Property
    Public Overridable Property UtilizarConfigRETVenda_mpprj() As Boolean
        Get
            Return _UtilizarConfigRETVenda_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _UtilizarConfigRETVenda_mpprj = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter unwraps the Nullable field and fails if it is still empty. After NumRet_mpprj = 5
    ''' the field holds 5 with HasValue True, and assigning Nothing stores 0.
    ''' </summary>
    Public Overridable Property NumRet_mpprj() As Short
        Get
            Return _NumRet_mpprj
        End Get
        Set(ByVal Value As Short)
            _NumRet_mpprj = Value
        End Set
    End Property
    Public Overridable Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj() As Boolean
        Get
            Return _NaoConsiderarUnidadeFracaoIdealZerada_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _NaoConsiderarUnidadeFracaoIdealZerada_mpprj = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning Nothing here stores False, not an empty value, so once this property is used the
    ''' field can never return to "none".
    ''' </summary>
    Public Overridable Property AvpAteHabite_mpprj() As Boolean
        Get
            Return _AvpAteHabite_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _AvpAteHabite_mpprj = Value
        End Set
    End Property
    ''' <summary>
    ''' Same unwrap-on-read and wrap-on-write as the other Nullable-backed properties. Assigning
    ''' Nothing stores 0.
    ''' </summary>
    Public Overridable Property AvpTipoDesc_mpprj() As Short
        Get
            Return _AvpTipoDesc_mpprj
        End Get
        Set(ByVal Value As Short)
            _AvpTipoDesc_mpprj = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter throws InvalidOperationException while the field is empty. Assigning Nothing
    ''' stores 0.0.
    ''' </summary>
    Public Overridable Property ValAvpTaxaDesc_mpprj() As Double
        Get
            Return _ValAvpTaxaDesc_mpprj
        End Get
        Set(ByVal Value As Double)
            _ValAvpTaxaDesc_mpprj = Value
        End Set
    End Property
    Public Overridable Property ConsiderarConfigReceitaApuracao_mpprj() As Boolean
        Get
            Return _ConsiderarConfigReceitaApuracao_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _ConsiderarConfigReceitaApuracao_mpprj = Value
        End Set
    End Property
    Public Overridable Property TipoReconhecimentoReceita_mpprj() As Byte
        Get
            Return _TipoReconhecimentoReceita_mpprj
        End Get
        Set(ByVal Value As Byte)
            _TipoReconhecimentoReceita_mpprj = Value
        End Set
    End Property
    Public Overridable Property TipoRegraCurtoLongoPrazo_mpprj() As Byte
        Get
            Return _TipoRegraCurtoLongoPrazo_mpprj
        End Get
        Set(ByVal Value As Byte)
            _TipoRegraCurtoLongoPrazo_mpprj = Value
        End Set
    End Property
    Public Overridable Property UsaObraFiscalProcessoPgto_mpprj() As Byte
        Get
            Return _UsaObraFiscalProcessoPgto_mpprj
        End Get
        Set(ByVal Value As Byte)
            _UsaObraFiscalProcessoPgto_mpprj = Value
        End Set
    End Property
    ''' <summary>
    ''' This property and ConsiderarCurvaDeObra_mpprj below turn a Nothing assignment into False and
    ''' throw on read while their fields are empty.
    ''' </summary>
    Public Overridable Property ManterVendaDistratada_mpprj() As Boolean
        Get
            Return _ManterVendaDistratada_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _ManterVendaDistratada_mpprj = Value
        End Set
    End Property
    Public Overridable Property ConsiderarCurvaDeObra_mpprj() As Boolean
        Get
            Return _ConsiderarCurvaDeObra_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _ConsiderarCurvaDeObra_mpprj = Value
        End Set
    End Property
    Public Overridable Property AjustarOrcamentoPOC_mpprj() As Boolean
        Get
            Return _AjustarOrcamentoPOC_mpprj
        End Get
        Set(ByVal Value As Boolean)
            _AjustarOrcamentoPOC_mpprj = Value
        End Set
    End Property
    Public Overridable Property DescrAjusteOrcamentoPOC_mpprj() As String
        Get
            Return _DescrAjusteOrcamentoPOC_mpprj
        End Get
        Set(ByVal Value As String)
            _DescrAjusteOrcamentoPOC_mpprj = Value
        End Set
    End Property
    Public Overridable Property ValLimiteMajoracao_mpprj() As Double
        Get
            Return _ValLimiteMajoracao_mpprj
        End Get
        Set(ByVal Value As Double)
            _ValLimiteMajoracao_mpprj = Value
        End Set
    End Property
    Public Overridable Property PorcMajoracao_mpprj() As Double
        Get
            Return _PorcMajoracao_mpprj
        End Get
        Set(ByVal Value As Double)
            _PorcMajoracao_mpprj = Value
        End Set
    End Property

    Private mColumnNames As _MapaProjeto.MapaProjetoColumnNames
    ''' <summary>
    ''' Creates the column-name object once per instance on first call and returns the same object
    ''' afterwards, so every caller on this instance shares it.
    ''' </summary>
    Public Function ColumnNames() As _MapaProjeto.MapaProjetoColumnNames
        If mColumnNames Is Nothing Then
            mColumnNames = New _MapaProjeto.MapaProjetoColumnNames
        End If
        Return mColumnNames
    End Function

#End Region

End Class
