' Holds one record as a flat set of typed, overridable properties, derived from Info and exposed
' to COM through an automatically generated dual interface. Callers fill it either through the
' empty constructor and then the setters one by one, or through the full constructor, which passes
' every value through the same setters. Many value-type properties keep their data in a private
' Nullable field, so "never assigned" is distinct from zero and reading such a property before
' assigning it throws. The remaining properties are auto-properties that start at their type's
' default. ColumnNames hands out one lazily created _ContasPagas.ContasPagasColumnNames object per
' instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM build a dual class interface from the public members, so COM clients bind to
''' every property and to ColumnNames by layout. Adding, removing or reordering public members
''' therefore changes the interface that already-compiled COM clients were built against.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ContasPagasInfo

    Inherits Info

#Region "Construtores" 

    ''' <summary>
    ''' Leaves every Nullable-backed field without a value. Reading DataProc_Pag, Status_Pag or any
    ''' other property of that kind before its setter runs raises InvalidOperationException.
    ''' Auto-properties read as 0, Nothing or the default Date instead.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns all 65 values in declaration order, each through its property setter. Afterwards
    ''' every Nullable-backed field HasValue and no getter throws. Because the setters are
    ''' Overridable, a derived class's setter overrides also run during construction, before the
    ''' derived constructor body.
    ''' </summary>
    Public Sub New(ByVal NumProc_Pag As Integer _
                   , ByVal Empresa_pag As Short _
                   , ByVal NumParc_Pag As Short _
                   , ByVal ObraProc_Pag As String _
                   , ByVal BancoProc_Pag As Short _
                   , ByVal NumChq_Pag As String _
                   , ByVal Cap_Pag As String _
                   , ByVal CodForn_Pag As Integer _
                   , ByVal Conta_Pag As String _
                   , ByVal User_Pag As String _
                   , ByVal DataProc_Pag As Date _
                   , ByVal TipoProc_Pag As Byte _
                   , ByVal DataEmissao_Pag As Date _
                   , ByVal ValorProc_Pag As Double _
                   , ByVal ProvisaoProc_Pag As Byte _
                   , ByVal DocFiscal_Pag As Double _
                   , ByVal Status_Pag As Byte _
                   , ByVal PrioProc_Pag As Byte _
                   , ByVal UsrConfDt_Pag As String _
                   , ByVal UsrConfVl_Pag As String _
                   , ByVal UsrConfQdade_Pag As String _
                   , ByVal ConfProc_Pag As String _
                   , ByVal TipoChq_Pag As String _
                   , ByVal ChqNome_Pag As String _
                   , ByVal AcrescParc_Pag As Double _
                   , ByVal DescParc_Pag As Double _
                   , ByVal IntExt_Pag As String _
                   , ByVal ObrFiscal_Pag As String _
                   , ByVal DataConfDt_Pag As Date _
                   , ByVal DataConfVl_Pag As Date _
                   , ByVal DataConfQdade_Pag As Date _
                   , ByVal ObsPag_Pag As String _
                   , ByVal ObsEntreg_Pag As String _
                   , ByVal DtDocFisc_Pag As Date _
                   , ByVal NumFiscal_Pag As String _
                   , ByVal NumCot_Pag As Integer _
                   , ByVal EndEntr_Pag As String _
                   , ByVal Endpag_Pag As String _
                   , ByVal CodMed_Pag As Integer _
                   , ByVal Contrato_Pag As Integer _
                   , ByVal EmpPaga_Pag As Integer _
                   , ByVal EmpFatura_Pag As Integer _
                   , ByVal OrdemCompra_Pag As Integer _
                   , ByVal CategProc_Pag As String _
                   , ByVal HistLanc_Pag As String _
                   , ByVal CategMovFin_Pag As String _
                   , ByVal Anexos_pag As Byte _
                   , ByVal NumEnt_Pag As Integer _
                   , ByVal DataVencParc_Pag As Date _
                   , ByVal HistLancPago_Pag As String _
                   , ByVal AutenticaPgtoElet_Pag As String _
                   , ByVal TipoPagParc_pag As String _
                   , ByVal StatusBoleto_pag As Byte _
                   , ByVal CodigoBarra_pag As String _
                   , ByVal NossoNumero_pag As String _
                   , ByVal DataPag_pag As Date _
                   , ByVal ConvenioConta_pag As String _
                   , ByVal DataAprovEmissao_pag As Date _
                   , ByVal UsrAprovEmissao_pag As String _
                   , ByVal DataInicioCorrecao_Pag As Date _
                   , ByVal IndiceReajuste_pag As String _
                   , ByVal EnviadoComoRiscoSacado_pag As Boolean _
                   , ByVal CodPesNovoBeneficiario_pag As Integer _
                   , ByVal PixCopiaCola_pag As String _
                   , ByVal PixTxid_pag As String)
        ' The parameters have the same names as the properties and shadow them, so the Me. prefix
        ' is what directs each assignment to the property rather than back to the parameter.
        Me.NumProc_Pag = NumProc_Pag
        Me.Empresa_pag = Empresa_pag
        Me.NumParc_Pag = NumParc_Pag
        Me.ObraProc_Pag = ObraProc_Pag
        Me.BancoProc_Pag = BancoProc_Pag
        Me.NumChq_Pag = NumChq_Pag
        Me.Cap_Pag = Cap_Pag
        Me.CodForn_Pag = CodForn_Pag
        Me.Conta_Pag = Conta_Pag
        Me.User_Pag = User_Pag
        Me.DataProc_Pag = DataProc_Pag
        Me.TipoProc_Pag = TipoProc_Pag
        Me.DataEmissao_Pag = DataEmissao_Pag
        Me.ValorProc_Pag = ValorProc_Pag
        Me.ProvisaoProc_Pag = ProvisaoProc_Pag
        Me.DocFiscal_Pag = DocFiscal_Pag
        Me.Status_Pag = Status_Pag
        Me.PrioProc_Pag = PrioProc_Pag
        Me.UsrConfDt_Pag = UsrConfDt_Pag
        Me.UsrConfVl_Pag = UsrConfVl_Pag
        Me.UsrConfQdade_Pag = UsrConfQdade_Pag
        Me.ConfProc_Pag = ConfProc_Pag
        Me.TipoChq_Pag = TipoChq_Pag
        Me.ChqNome_Pag = ChqNome_Pag
        Me.AcrescParc_Pag = AcrescParc_Pag
        Me.DescParc_Pag = DescParc_Pag
        Me.IntExt_Pag = IntExt_Pag
        Me.ObrFiscal_Pag = ObrFiscal_Pag
        Me.DataConfDt_Pag = DataConfDt_Pag
        Me.DataConfVl_Pag = DataConfVl_Pag
        Me.DataConfQdade_Pag = DataConfQdade_Pag
        Me.ObsPag_Pag = ObsPag_Pag
        Me.ObsEntreg_Pag = ObsEntreg_Pag
        Me.DtDocFisc_Pag = DtDocFisc_Pag
        Me.NumFiscal_Pag = NumFiscal_Pag
        Me.NumCot_Pag = NumCot_Pag
        Me.EndEntr_Pag = EndEntr_Pag
        Me.Endpag_Pag = Endpag_Pag
        Me.CodMed_Pag = CodMed_Pag
        Me.Contrato_Pag = Contrato_Pag
        Me.EmpPaga_Pag = EmpPaga_Pag
        Me.EmpFatura_Pag = EmpFatura_Pag
        Me.OrdemCompra_Pag = OrdemCompra_Pag
        Me.CategProc_Pag = CategProc_Pag
        Me.HistLanc_Pag = HistLanc_Pag
        Me.CategMovFin_Pag = CategMovFin_Pag
        Me.Anexos_pag = Anexos_pag
        Me.NumEnt_Pag = NumEnt_Pag
        Me.DataVencParc_Pag = DataVencParc_Pag
        Me.HistLancPago_Pag = HistLancPago_Pag
        Me.AutenticaPgtoElet_Pag = AutenticaPgtoElet_Pag
        Me.TipoPagParc_pag = TipoPagParc_pag
        Me.StatusBoleto_pag = StatusBoleto_pag
        Me.CodigoBarra_pag = CodigoBarra_pag
        Me.NossoNumero_pag = NossoNumero_pag
        Me.DataPag_pag = DataPag_pag
        Me.ConvenioConta_pag = ConvenioConta_pag
        Me.DataAprovEmissao_pag = DataAprovEmissao_pag
        Me.UsrAprovEmissao_pag = UsrAprovEmissao_pag
        Me.DataInicioCorrecao_Pag = DataInicioCorrecao_Pag
        Me.IndiceReajuste_pag = IndiceReajuste_pag
        Me.EnviadoComoRiscoSacado_pag = EnviadoComoRiscoSacado_pag
        Me.CodPesNovoBeneficiario_pag = CodPesNovoBeneficiario_pag
        Me.PixCopiaCola_pag = PixCopiaCola_pag
        Me.PixTxid_pag = PixTxid_pag
    End Sub

#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Plain auto-properties with no Nullable backing. If never set, they read 0 or Nothing, so a
    ''' loaded zero cannot be told apart from a value that was never loaded.
    ''' </summary>
    Public Overridable Property NumProc_Pag() As Integer
    Public Overridable Property Empresa_pag() As Short
    Public Overridable Property NumParc_Pag() As Short
    Public Overridable Property ObraProc_Pag() As String
    Public Overridable Property BancoProc_Pag() As Short
    Public Overridable Property NumChq_Pag() As String
    Public Overridable Property Cap_Pag() As String
    Public Overridable Property CodForn_Pag() As Integer
    Public Overridable Property Conta_Pag() As String
    Public Overridable Property User_Pag() As String

    ''' <summary>
    ''' The Nullable backing field stays empty until the setter runs. The getter unwraps it with
    ''' .Value, so an unset read fails loudly instead of returning Date's default. The same pattern
    ''' repeats for each private Nullable field below.
    ''' </summary>
    Private _DataProc_Pag As Nullable(Of Date)
    Public Overridable Property DataProc_Pag() As Date
        Get
            ' For example, New ContasPagasInfo() followed by reading DataProc_Pag throws. After
            ' any assignment, the getter returns that assigned Date.
            Return _DataProc_Pag.Value
        End Get
        Set(ByVal value As Date)
            ' Widening the Date into Nullable(Of Date) sets HasValue. Nothing in this class can
            ' clear it back to empty, so once assigned the property stays readable.
            _DataProc_Pag = value
        End Set
    End Property

    ''' <summary>
    ''' Byte limits the value to 0 through 255. A caller converting a wider number must keep it in
    ''' that range before the setter is reached.
    ''' </summary>
    Private _TipoProc_Pag As Nullable(Of Byte)
    Public Overridable Property TipoProc_Pag() As Byte
        Get
            Return _TipoProc_Pag.Value
        End Get
        Set(ByVal value As Byte)
            _TipoProc_Pag = value
        End Set
    End Property

    Private _DataEmissao_Pag As Nullable(Of Date)
    Public Overridable Property DataEmissao_Pag() As Date
        Get
            Return _DataEmissao_Pag.Value
        End Get
        Set(ByVal value As Date)
            _DataEmissao_Pag = value
        End Set
    End Property

    ''' <summary>
    ''' The amount is kept as Double, so it carries binary floating-point rounding. For example,
    ''' adding 0.1 and 0.2 gives 0.30000000000000004, and comparisons of such sums need a tolerance.
    ''' </summary>
    Private _ValorProc_Pag As Nullable(Of Double)
    Public Overridable Property ValorProc_Pag() As Double
        Get
            Return _ValorProc_Pag.Value
        End Get
        Set(ByVal value As Double)
            _ValorProc_Pag = value
        End Set
    End Property

    Private _ProvisaoProc_Pag As Nullable(Of Byte)
    Public Overridable Property ProvisaoProc_Pag() As Byte
        Get
            Return _ProvisaoProc_Pag.Value
        End Get
        Set(ByVal value As Byte)
            _ProvisaoProc_Pag = value
        End Set
    End Property

    Private _DocFiscal_Pag As Nullable(Of Double)
    Public Overridable Property DocFiscal_Pag() As Double
        Get
            Return _DocFiscal_Pag.Value
        End Get
        Set(ByVal value As Double)
            _DocFiscal_Pag = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by Nullable(Of Byte), so an unset value throws on read rather than returning 0. A
    ''' stored 0 is a real assigned value.
    ''' </summary>
    Private _Status_Pag As Nullable(Of Byte)
    Public Overridable Property Status_Pag() As Byte
        Get
            Return _Status_Pag.Value
        End Get
        Set(ByVal value As Byte)
            _Status_Pag = value
        End Set
    End Property

    Private _PrioProc_Pag As Nullable(Of Byte)
    Public Overridable Property PrioProc_Pag() As Byte
        Get
            Return _PrioProc_Pag.Value
        End Get
        Set(ByVal value As Byte)
            _PrioProc_Pag = value
        End Set
    End Property

    ''' <summary>
    ''' String auto-properties start as Nothing, not an empty string, so callers that concatenate or
    ''' compare them must allow for Nothing.
    ''' </summary>
    Public Overridable Property UsrConfDt_Pag() As String
    Public Overridable Property UsrConfVl_Pag() As String
    Public Overridable Property UsrConfQdade_Pag() As String
    Public Overridable Property ConfProc_Pag() As String
    Public Overridable Property TipoChq_Pag() As String
    Public Overridable Property ChqNome_Pag() As String

    ''' <summary>
    ''' Like ValorProc_Pag, this Double is Nullable-backed. The same holds for DescParc_Pag below,
    ''' so both must be assigned before any arithmetic reads them.
    ''' </summary>
    Private _AcrescParc_Pag As Nullable(Of Double)
    Public Overridable Property AcrescParc_Pag() As Double
        Get
            Return _AcrescParc_Pag.Value
        End Get
        Set(ByVal value As Double)
            _AcrescParc_Pag = value
        End Set
    End Property

    Private _DescParc_Pag As Nullable(Of Double)
    Public Overridable Property DescParc_Pag() As Double
        Get
            Return _DescParc_Pag.Value
        End Get
        Set(ByVal value As Double)
            _DescParc_Pag = value
        End Set
    End Property

    Public Overridable Property IntExt_Pag() As String
    Public Overridable Property ObrFiscal_Pag() As String

    ''' <summary>
    ''' The three DataConf dates are each stored separately in their own Nullable field. Assigning
    ''' one leaves the other two unset and still throwing on read.
    ''' </summary>
    Private _DataConfDt_Pag As Nullable(Of Date)
    Public Overridable Property DataConfDt_Pag() As Date
        Get
            Return _DataConfDt_Pag.Value
        End Get
        Set(ByVal value As Date)
            _DataConfDt_Pag = value
        End Set
    End Property

    Private _DataConfVl_Pag As Nullable(Of Date)
    Public Overridable Property DataConfVl_Pag() As Date
        Get
            Return _DataConfVl_Pag.Value
        End Get
        Set(ByVal value As Date)
            _DataConfVl_Pag = value
        End Set
    End Property

    Private _DataConfQdade_Pag As Nullable(Of Date)
    Public Overridable Property DataConfQdade_Pag() As Date
        Get
            Return _DataConfQdade_Pag.Value
        End Get
        Set(ByVal value As Date)
            _DataConfQdade_Pag = value
        End Set
    End Property

    Public Overridable Property ObsPag_Pag() As String
    Public Overridable Property ObsEntreg_Pag() As String

    Private _DtDocFisc_Pag As Nullable(Of Date)
    Public Overridable Property DtDocFisc_Pag() As Date
        Get
            Return _DtDocFisc_Pag.Value
        End Get
        Set(ByVal value As Date)
            _DtDocFisc_Pag = value
        End Set
    End Property

    Public Overridable Property NumFiscal_Pag() As String

    ''' <summary>
    ''' Integer values stored in Nullable(Of Integer) follow the same rule: reading one never
    ''' assigned throws, while an assigned 0 reads back as 0.
    ''' </summary>
    Private _NumCot_Pag As Nullable(Of Integer)
    Public Overridable Property NumCot_Pag() As Integer
        Get
            Return _NumCot_Pag.Value
        End Get
        Set(ByVal value As Integer)
            _NumCot_Pag = value
        End Set
    End Property

    Public Overridable Property EndEntr_Pag() As String
    Public Overridable Property Endpag_Pag() As String

    Private _CodMed_Pag As Nullable(Of Integer)
    Public Overridable Property CodMed_Pag() As Integer
        Get
            Return _CodMed_Pag.Value
        End Get
        Set(ByVal value As Integer)
            _CodMed_Pag = value
        End Set
    End Property

    Private _Contrato_Pag As Nullable(Of Integer)
    Public Overridable Property Contrato_Pag() As Integer
        Get
            Return _Contrato_Pag.Value
        End Get
        Set(ByVal value As Integer)
            _Contrato_Pag = value
        End Set
    End Property

    ''' <summary>
    ''' EmpPaga_Pag and EmpFatura_Pag are Integer here, while Empresa_pag above is Short. Values
    ''' copied between them must fit Short's range of -32768 through 32767.
    ''' </summary>
    Private _EmpPaga_Pag As Nullable(Of Integer)
    Public Overridable Property EmpPaga_Pag() As Integer
        Get
            Return _EmpPaga_Pag.Value
        End Get
        Set(ByVal value As Integer)
            _EmpPaga_Pag = value
        End Set
    End Property

    Private _EmpFatura_Pag As Nullable(Of Integer)
    Public Overridable Property EmpFatura_Pag() As Integer
        Get
            Return _EmpFatura_Pag.Value
        End Get
        Set(ByVal value As Integer)
            _EmpFatura_Pag = value
        End Set
    End Property

    Private _OrdemCompra_Pag As Nullable(Of Integer)
    Public Overridable Property OrdemCompra_Pag() As Integer
        Get
            Return _OrdemCompra_Pag.Value
        End Get
        Set(ByVal value As Integer)
            _OrdemCompra_Pag = value
        End Set
    End Property

    Public Overridable Property CategProc_Pag() As String
    Public Overridable Property HistLanc_Pag() As String
    Public Overridable Property CategMovFin_Pag() As String

    Private _Anexos_pag As Nullable(Of Byte)
    Public Overridable Property Anexos_pag() As Byte
        Get
            Return _Anexos_pag.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_pag = value
        End Set
    End Property

    Private _NumEnt_Pag As Nullable(Of Integer)
    Public Overridable Property NumEnt_Pag() As Integer
        Get
            Return _NumEnt_Pag.Value
        End Get
        Set(ByVal value As Integer)
            _NumEnt_Pag = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other Date properties in this class, this one has no Nullable backing. Reading it
    ''' unset returns Date.MinValue instead of throwing, so code cannot rely on an exception to
    ''' detect a missing value here.
    ''' </summary>
    Public Overridable Property DataVencParc_Pag() As Date
    Public Overridable Property HistLancPago_Pag() As String
    Public Overridable Property AutenticaPgtoElet_Pag() As String
    Public Overridable Property TipoPagParc_pag() As String

    ''' <summary>
    ''' Nullable-backed Byte. It must be assigned before it is read, as with Status_Pag.
    ''' </summary>
    Private _StatusBoleto_pag As Nullable(Of Byte)
    Public Overridable Property StatusBoleto_pag() As Byte
        Get
            Return _StatusBoleto_pag.Value
        End Get
        Set(ByVal value As Byte)
            _StatusBoleto_pag = value
        End Set
    End Property

    Public Overridable Property CodigoBarra_pag() As String
    Public Overridable Property NossoNumero_pag() As String

    ''' <summary>
    ''' Nullable-backed Date. It throws when read before assignment, unlike DataVencParc_Pag.
    ''' </summary>
    Private _DataPag_pag As Nullable(Of Date)
    Public Overridable Property DataPag_pag() As Date
        Get
            Return _DataPag_pag.Value
        End Get
        Set(ByVal value As Date)
            _DataPag_pag = value
        End Set
    End Property

    Public Overridable Property ConvenioConta_pag() As String

    Private _DataAprovEmissao_pag As Nullable(Of Date)
    Public Overridable Property DataAprovEmissao_pag() As Date
        Get
            Return _DataAprovEmissao_pag.Value
        End Get
        Set(ByVal value As Date)
            _DataAprovEmissao_pag = value
        End Set
    End Property

    Public Overridable Property UsrAprovEmissao_pag() As String

    ''' <summary>
    ''' Nullable-backed Date. The string IndiceReajuste_pag below has no such guard and simply reads
    ''' Nothing when unset.
    ''' </summary>
    Private _DataInicioCorrecao_Pag As Nullable(Of Date)
    Public Overridable Property DataInicioCorrecao_Pag() As Date
        Get
            Return _DataInicioCorrecao_Pag.Value
        End Get
        Set(ByVal value As Date)
            _DataInicioCorrecao_Pag = value
        End Set
    End Property

    Public Overridable Property IndiceReajuste_pag() As String

    ''' <summary>
    ''' Backed by Nullable(Of Boolean), so an unset read throws instead of returning False. False is
    ''' only returned once it has actually been assigned.
    ''' </summary>
    Private _EnviadoComoRiscoSacado_pag As Nullable(Of Boolean)
    Public Overridable Property EnviadoComoRiscoSacado_pag() As Boolean
        Get
            Return _EnviadoComoRiscoSacado_pag.Value
        End Get
        Set(ByVal value As Boolean)
            _EnviadoComoRiscoSacado_pag = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable-backed Integer, set last among the numeric values by the full constructor. The two
    ''' string properties after it read Nothing when unset.
    ''' </summary>
    Private _CodPesNovoBeneficiario_pag As Nullable(Of Integer)
    Public Overridable Property CodPesNovoBeneficiario_pag() As Integer
        Get
            Return _CodPesNovoBeneficiario_pag.Value
        End Get
        Set(ByVal value As Integer)
            _CodPesNovoBeneficiario_pag = value
        End Set
    End Property

    Public Overridable Property PixCopiaCola_pag() As String
    Public Overridable Property PixTxid_pag() As String

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Cache for ColumnNames. It stays Nothing until the first call and is private to each
    ''' instance.
    ''' </summary>
    Private mColumnNames As _ContasPagas.ContasPagasColumnNames

    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same instance on every
    ''' later call for this object. Any state it holds is therefore shared by all later callers of
    ''' this instance, while another ContasPagasInfo gets its own.
    ''' </summary>
    Public Function ColumnNames() As _ContasPagas.ContasPagasColumnNames
        If mColumnNames Is Nothing Then
            mColumnNames = New _ContasPagas.ContasPagasColumnNames
        End If
        Return mColumnNames
    End Function

#End Region

End Class
