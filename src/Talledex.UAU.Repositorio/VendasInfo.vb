' Holds the values of one sale record as typed properties over private fields, and exposes them to
' COM through the class attribute. A caller fills it either through the long constructor, which
' routes each argument through the matching property setter into its field, or through the
' parameterless constructor followed by individual property assignments. Values leave through the
' getters, which return the stored field with no conversion or check. Nullable-backed properties
' must be written before they are read, while plain-typed ones can be read at any time and then
' show their type's default. ColumnNames hands out a VendasColumnNames object that is created on
' first use and kept in the cto field.
Option Explicit On
Option Strict On

Imports Talledex.UAU.Repositorio._Vendas
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual has COM generate a dual interface from the public members in the order they are
''' declared. Adding, removing or reordering a public member shifts that layout, and early-bound COM
''' callers built against the old layout then call the wrong slot.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute( _
 System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
  Public Class VendasInfo
        Inherits Info

#Region " Construtores "

        ''' <summary>
        ''' Leaves every Nullable backing field without a value. Reading one of those properties
        ''' before it is assigned throws InvalidOperationException. The full constructor does not
        ''' have this gap, because it assigns all of them.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Every argument is positional, and many neighbours share a type (runs of Double, Byte,
        ''' Date and String). Swapping two of them still compiles and stores each value in the wrong
        ''' field, so a change here has to be matched at every call site.
        ''' </summary>
        Public Sub New( _
Empresa_ven As Short, _
Obra_Ven As String, _
Num_Ven As Integer, _
Contrato_Ven As Integer, _
Vendedor_Ven As Integer, _
Cliente_Ven As Integer, _
ValorTot_Ven As Double, _
Juros_Ven As Double, _
Multa_Ven As Double, _
Desconto_Ven As Double, _
User_Ven As String, _
IntExt_Ven As String, _
Data_Ven As Date, _
Status_Ven As Byte, _
UserStatus_Ven As String, _
Acrescimo_Ven As Double, _
PlanoIndexador_Ven As Byte, _
JurContrato_ven As Byte, _
Adiantamento_ven As Byte, _
StatusEscritura_Ven As String, _
StatusCobranca_Ven As String, _
VlrCorretagem_Ven As Double, _
VlrLiberarCorretor_Ven As Double, _
ReajusteAnual_Ven As Byte, _
GerarResiduo_Ven As Byte, _
CarenciaAtraso_Ven As Short, _
RetroagirIdx_Ven As Short, _
DataBaseResiduo_Ven As Date, _
CorrecaoAtr_Ven As Byte, _
CorrecaoProRata_Ven As Byte, _
Anexos_ven As Byte, _
DataCessao_Ven As Date, _
DataCancel_Ven As Date, _
CodDvg_Ven As Short, _
NumFin_Ven As Short, _
AniversarioContr_Ven As Byte, _
CobrarTaxaBol_Ven As Byte, _
DataCad_Ven As Date, _
AlmoxCentral_Ven As Byte, _
ObraFiscal_Ven As String, _
TipoVenda_Ven As Byte, _
DiaRepasse_Ven As Byte, _
ValProvisaoCurto_Ven As Double, _
ValProvisaoLongo_Ven As Double, _
CapProvisaoCurto_Ven As String, _
CapProvisaoLongo_Ven As String, _
CarenciaAtrasoCorrecao_ven As Short, _
AntecipaCorrecao_ven As Byte, _
CobrarJurosRecPosChave_ven As Byte, _
DataIniContrato_Ven As Date, _
DataFimContrato_Ven As Date, _
TipoFianca_ven As Byte, _
Txt1Fianca_ven As String, _
Txt2Fianca_ven As String, _
Txt3Fianca_ven As String, _
DataFianca_ven As Date, _
ValFianca_ven As Double, _
NomeSegIncendio_ven As String, _
ApoliceSegIncendio_ven As String, _
ValSegIncendio_ven As Double, _
DataVencSegIncendio_ven As Date, _
MultaFracionada_ven As Boolean, _
AntecipaJurosLinear_ven As Boolean, _
ValDescontoImposto_ven As Double, _
PeriodoMesReajuste_ven As Short, _
HistLanc_ven As String, _
HistLancRec_ven As String, _
HistLancJurosCorrecao_ven As String, _
ZerarCorrecaoNegativa_ven As Boolean, _
JuroAtrasoMensal_ven As Boolean, _
CorrecaoCrescente_ven As Boolean, _
SPEDPisCofins_ven As Boolean, _
CorrecaoAtrasoPerson_ven As Boolean, _
ContratoCEF_ven As String, _
Atividade_ven As Byte, _
ValProvisaoCurtoBaixa_ven As Double, _
ValProvisaoLongoBaixa_ven As Double, _
ValProvisaoCurtoCessao_ven As Double, _
ValProvisaoLongoCessao_ven As Double, _
CapProvisaoCurtoBaixa_ven As String, _
CapProvisaoLongoBaixa_ven As String, _
HistLancBaixaProvisao_ven As String, _
Validador_ven As Double, _
JurosAnual_ven As Byte, _
PeriodoMesJuros_ven As Short, _
ValPrestServico_ven As Double, _
AnteciparCorrecaoProxPer_ven As Boolean, _
RET_ven As Boolean, _
NumRet_ven As Short, _
NumCsf_ven As Integer, _
UtilizarDescUltimaParc_ven As Boolean)

            ' Runs Info's parameterless constructor before any assignment below. No field in this
            ' class has an initializer, so at this point each Nullable field is empty, each String
            ' is Nothing, and each plain number, Boolean or Date holds its type's default.
            MyBase.New()

            ' These assignments go through the Overridable properties rather than the fields. An
            ' override in a derived class therefore runs here, before that class's own constructor
            ' body has run.
            Me.Empresa_ven = Empresa_ven
            ' On the right, the bare name means the constructor parameter, because a parameter
            ' shadows the member of the same name and VB ignores case. Me. is what reaches the
            ' property. Dropping Me. here would assign the parameter to itself and leave _Obra_Ven
            ' as Nothing.
            Me.Obra_Ven = Obra_Ven
            ' _Num_Ven is a plain Integer, so without this line it would read 0 rather than throw.
            ' This assignment replaces that default with the caller's number.
            Me.Num_Ven = Num_Ven
            ' Once this runs, _Contrato_Ven has a value, so the Contrato_Ven getter no longer
            ' throws on an object built with this constructor. The same holds for each
            ' Nullable-backed property assigned below, as long as a derived class does not
            ' override its setter to bypass the field.
            Me.Contrato_Ven = Contrato_Ven
            ' Vendedor_Ven and Cliente_Ven arrive as plain Integer, so this constructor cannot
            ' leave either of them empty. Whatever number is passed, including 0, is stored as
            ' present.
            Me.Vendedor_Ven = Vendedor_Ven
            Me.Cliente_Ven = Cliente_Ven
            ' A 0 passed for ValorTot_Ven is stored as a present 0.0. For example, after New(...,
            ' 0, ...) the getter returns 0 instead of throwing, so the empty state of the field
            ' cannot be reached from this constructor.
            Me.ValorTot_Ven = ValorTot_Ven
            Me.Juros_Ven = Juros_Ven
            Me.Multa_Ven = Multa_Ven
            Me.Desconto_Ven = Desconto_Ven
            ' String arguments are stored as given, with no trimming or length check. Passing
            ' Nothing keeps _User_Ven as Nothing, and the getter then returns Nothing.
            Me.User_Ven = User_Ven
            Me.IntExt_Ven = IntExt_Ven
            ' Date is a structure, so a VB caller passing Nothing for Data_Ven delivers
            ' Date.MinValue, 1/1/0001. That value then counts as present in _Data_Ven, and the
            ' getter returns 1/1/0001 rather than throwing.
            Me.Data_Ven = Data_Ven
            ' Status_Ven and the other Byte parameters are already narrowed when they arrive, so a
            ' conversion overflow surfaces at the call site and not inside this constructor.
            Me.Status_Ven = Status_Ven
            Me.UserStatus_Ven = UserStatus_Ven
            Me.Acrescimo_Ven = Acrescimo_Ven
            Me.PlanoIndexador_Ven = PlanoIndexador_Ven
            Me.JurContrato_ven = JurContrato_ven
            Me.Adiantamento_ven = Adiantamento_ven
            ' StatusEscritura_Ven and StatusCobranca_Ven are plain strings. This class applies no
            ' list of allowed codes, so any text the caller passes is kept.
            Me.StatusEscritura_Ven = StatusEscritura_Ven
            Me.StatusCobranca_Ven = StatusCobranca_Ven
            ' VlrCorretagem_Ven and VlrLiberarCorretor_Ven are stored independently. Nothing here
            ' relates one to the other or to ValorTot_Ven, so no ratio or total is enforced.
            Me.VlrCorretagem_Ven = VlrCorretagem_Ven
            Me.VlrLiberarCorretor_Ven = VlrLiberarCorretor_Ven
            Me.ReajusteAnual_Ven = ReajusteAnual_Ven
            Me.GerarResiduo_Ven = GerarResiduo_Ven
            ' CarenciaAtraso_Ven and RetroagirIdx_Ven have plain Short fields with a range of
            ' -32768 to 32767. Unlike the Nullable properties above, they could already be read as
            ' 0 before these lines.
            Me.CarenciaAtraso_Ven = CarenciaAtraso_Ven
            Me.RetroagirIdx_Ven = RetroagirIdx_Ven
            ' DataBaseResiduo_Ven is Nullable while the plain Date DataCad_Ven further down is
            ' not. The two therefore behave differently on read when the parameterless constructor
            ' is used instead of this one.
            Me.DataBaseResiduo_Ven = DataBaseResiduo_Ven
            Me.CorrecaoAtr_Ven = CorrecaoAtr_Ven
            Me.CorrecaoProRata_Ven = CorrecaoProRata_Ven
            Me.Anexos_ven = Anexos_ven
            ' DataCessao_Ven and DataCancel_Ven must be given some Date here, because this
            ' constructor has no way to leave them empty. A caller with no date to record has to
            ' pass a value such as Date.MinValue, and the getters then return it.
            Me.DataCessao_Ven = DataCessao_Ven
            Me.DataCancel_Ven = DataCancel_Ven
            ' CodDvg_Ven and NumFin_Ven are Nullable(Of Short) fields. The Short argument widens
            ' implicitly into each of them and marks it present.
            Me.CodDvg_Ven = CodDvg_Ven
            Me.NumFin_Ven = NumFin_Ven
            Me.AniversarioContr_Ven = AniversarioContr_Ven
            Me.CobrarTaxaBol_Ven = CobrarTaxaBol_Ven
            ' _DataCad_Ven is a plain Date, so this line overwrites a 1/1/0001 default rather than
            ' filling an empty field.
            Me.DataCad_Ven = DataCad_Ven
            Me.AlmoxCentral_Ven = AlmoxCentral_Ven
            Me.ObraFiscal_Ven = ObraFiscal_Ven
            Me.TipoVenda_Ven = TipoVenda_Ven
            Me.DiaRepasse_Ven = DiaRepasse_Ven
            ' The ValProvisao amounts from here on are plain Double fields. Under either
            ' constructor their getters return a number and never throw; the constructors differ
            ' only in which number that is.
            Me.ValProvisaoCurto_Ven = ValProvisaoCurto_Ven
            Me.ValProvisaoLongo_Ven = ValProvisaoLongo_Ven
            ' CapProvisaoCurto_Ven and CapProvisaoLongo_Ven are stored as strings with no format
            ' check, so any text survives unchanged.
            Me.CapProvisaoCurto_Ven = CapProvisaoCurto_Ven
            Me.CapProvisaoLongo_Ven = CapProvisaoLongo_Ven
            Me.CarenciaAtrasoCorrecao_ven = CarenciaAtrasoCorrecao_ven
            Me.AntecipaCorrecao_ven = AntecipaCorrecao_ven
            Me.CobrarJurosRecPosChave_ven = CobrarJurosRecPosChave_ven
            ' DataIniContrato_Ven and DataFimContrato_Ven are stored independently. This class
            ' does not compare them, so an end date earlier than the start date is kept as given.
            Me.DataIniContrato_Ven = DataIniContrato_Ven
            Me.DataFimContrato_Ven = DataFimContrato_Ven
            ' TipoFianca_ven is a plain Byte, while DataFianca_ven and ValFianca_ven, assigned
            ' just after, are Nullable. Under the parameterless constructor the first reads 0 and
            ' the other two throw.
            Me.TipoFianca_ven = TipoFianca_ven
            Me.Txt1Fianca_ven = Txt1Fianca_ven
            Me.Txt2Fianca_ven = Txt2Fianca_ven
            Me.Txt3Fianca_ven = Txt3Fianca_ven
            Me.DataFianca_ven = DataFianca_ven
            Me.ValFianca_ven = ValFianca_ven
            ' The four fields from NomeSegIncendio_ven to DataVencSegIncendio_ven mix String,
            ' Nullable(Of Double) and Nullable(Of Date), and each of them receives a value here.
            Me.NomeSegIncendio_ven = NomeSegIncendio_ven
            Me.ApoliceSegIncendio_ven = ApoliceSegIncendio_ven
            Me.ValSegIncendio_ven = ValSegIncendio_ven
            Me.DataVencSegIncendio_ven = DataVencSegIncendio_ven
            ' The Boolean parameters start here. Their fields are plain Boolean, so they read
            ' False before assignment, and a False passed here cannot be told apart from an unset
            ' flag.
            Me.MultaFracionada_ven = MultaFracionada_ven
            Me.AntecipaJurosLinear_ven = AntecipaJurosLinear_ven
            Me.ValDescontoImposto_ven = ValDescontoImposto_ven
            ' Under Option Strict, passing a Double where PeriodoMesReajuste_ven expects a Short
            ' fails to compile. That catches some positional mix-ups, but not swaps between two
            ' neighbours of the same type.
            Me.PeriodoMesReajuste_ven = PeriodoMesReajuste_ven
            ' The three HistLanc strings are kept as given, with no length limit in this class.
            Me.HistLanc_ven = HistLanc_ven
            Me.HistLancRec_ven = HistLancRec_ven
            Me.HistLancJurosCorrecao_ven = HistLancJurosCorrecao_ven
            Me.ZerarCorrecaoNegativa_ven = ZerarCorrecaoNegativa_ven
            Me.JuroAtrasoMensal_ven = JuroAtrasoMensal_ven
            Me.CorrecaoCrescente_ven = CorrecaoCrescente_ven
            Me.SPEDPisCofins_ven = SPEDPisCofins_ven
            Me.CorrecaoAtrasoPerson_ven = CorrecaoAtrasoPerson_ven
            ' ContratoCEF_ven is a String, so leading zeros or separators in it survive unchanged,
            ' which would not be true of a numeric field.
            Me.ContratoCEF_ven = ContratoCEF_ven
            Me.Atividade_ven = Atividade_ven
            ' The four Baixa and Cessao amounts are plain Double. Nothing checks that they add up
            ' to, or stay under, ValProvisaoCurto_Ven or ValProvisaoLongo_Ven.
            Me.ValProvisaoCurtoBaixa_ven = ValProvisaoCurtoBaixa_ven
            Me.ValProvisaoLongoBaixa_ven = ValProvisaoLongoBaixa_ven
            Me.ValProvisaoCurtoCessao_ven = ValProvisaoCurtoCessao_ven
            Me.ValProvisaoLongoCessao_ven = ValProvisaoLongoCessao_ven
            Me.CapProvisaoCurtoBaixa_ven = CapProvisaoCurtoBaixa_ven
            Me.CapProvisaoLongoBaixa_ven = CapProvisaoLongoBaixa_ven
            Me.HistLancBaixaProvisao_ven = HistLancBaixaProvisao_ven
            ' Validador_ven is held as a Double, so a whole number above 2^53 cannot be stored
            ' exactly. For example, 9007199254740993 is stored as 9007199254740992.
            Me.Validador_ven = Validador_ven
            ' JurosAnual_ven is a Byte and PeriodoMesJuros_ven, assigned next, is a Short. Either
            ' one is stored as given, so a period such as 0 or 400 is accepted.
            Me.JurosAnual_ven = JurosAnual_ven
            Me.PeriodoMesJuros_ven = PeriodoMesJuros_ven
            Me.ValPrestServico_ven = ValPrestServico_ven
            Me.AnteciparCorrecaoProxPer_ven = AnteciparCorrecaoProxPer_ven
            ' RET_ven is a Boolean and NumRet_ven a Nullable(Of Short). The constructor fills both
            ' without relating one to the other.
            Me.RET_ven = RET_ven
            Me.NumRet_ven = NumRet_ven
            Me.NumCsf_ven = NumCsf_ven
            ' This is the last assignment. After it the object can be used at once, and no member
            ' of Info is set beyond what MyBase.New() did.
            Me.UtilizarDescUltimaParc_ven = UtilizarDescUltimaParc_ven
        End Sub

#End Region

#Region " Campos "

        ''' <summary>
        ''' Short, -32768 to 32767. Plain type, so it reads 0 before any assignment.
        ''' </summary>
        Private _Empresa_ven As Short

        ''' <summary>
        ''' String fields start as Nothing, and the getter returns Nothing until something is
        ''' assigned.
        ''' </summary>
        Private _Obra_Ven As String

        ''' <summary>
        ''' Plain Integer, so it reads 0 until assigned, unlike the Nullable(Of Integer) fields that
        ''' follow.
        ''' </summary>
        Private _Num_Ven As Integer

        ''' <summary>
        ''' Fields declared as Nullable can be "not set". Their properties still expose the plain
        ''' type and return .Value. Assigning through a property always stores a value, so once a
        ''' field is set it cannot be made absent again through this class.
        ''' </summary>
        Private _Contrato_Ven As Nullable(Of Integer)

        ''' <summary>
        ''' Nullable(Of Integer), empty until set, with the same read-before-write rule as
        ''' _Contrato_Ven.
        ''' </summary>
        Private _Vendedor_Ven As Nullable(Of Integer)

        Private _Cliente_Ven As Nullable(Of Integer)

        ''' <summary>
        ''' Amounts are held as binary floating point. For example, 0.1 + 0.2 gives
        ''' 0.30000000000000004, so sums of these values can differ from decimal arithmetic in the
        ''' last digits.
        ''' </summary>
        Private _ValorTot_Ven As Nullable(Of Double)

        ''' <summary>
        ''' Nullable(Of Double) with the same empty-until-set behaviour and the same floating-point
        ''' rounding as _ValorTot_Ven.
        ''' </summary>
        Private _Juros_Ven As Nullable(Of Double)

        Private _Multa_Ven As Nullable(Of Double)

        Private _Desconto_Ven As Nullable(Of Double)

        Private _User_Ven As String

        Private _IntExt_Ven As String

        ''' <summary>
        ''' Nullable(Of Date), empty until set, unlike the plain Date _DataCad_Ven further down.
        ''' </summary>
        Private _Data_Ven As Nullable(Of Date)

        ''' <summary>
        ''' Byte holds 0 to 255. Under Option Strict a wider value must be converted explicitly, and
        ''' CByte(256) throws OverflowException.
        ''' </summary>
        Private _Status_Ven As Nullable(Of Byte)

        Private _UserStatus_Ven As String

        Private _Acrescimo_Ven As Nullable(Of Double)

        ''' <summary>
        ''' Nullable(Of Byte), like _Status_Ven, holding 0 to 255 when present.
        ''' </summary>
        Private _PlanoIndexador_Ven As Nullable(Of Byte)

        Private _JurContrato_ven As Nullable(Of Byte)

        Private _Adiantamento_ven As Nullable(Of Byte)

        Private _StatusEscritura_Ven As String

        Private _StatusCobranca_Ven As String

        ''' <summary>
        ''' Nullable(Of Double) amount, with the same binary rounding as _ValorTot_Ven.
        ''' </summary>
        Private _VlrCorretagem_Ven As Nullable(Of Double)

        Private _VlrLiberarCorretor_Ven As Nullable(Of Double)

        Private _ReajusteAnual_Ven As Nullable(Of Byte)

        Private _GerarResiduo_Ven As Nullable(Of Byte)

        ''' <summary>
        ''' Plain value-type fields are never absent. Until assigned they read as 0, False or
        ''' Date.MinValue, so a zero here cannot be told apart from "never set".
        ''' </summary>
        Private _CarenciaAtraso_Ven As Short

        ''' <summary>
        ''' Plain Short like _CarenciaAtraso_Ven, so 0 until assigned.
        ''' </summary>
        Private _RetroagirIdx_Ven As Short

        Private _DataBaseResiduo_Ven As Nullable(Of Date)

        ''' <summary>
        ''' Plain Byte, so it reads 0 before assignment, unlike the Nullable(Of Byte) fields above
        ''' it.
        ''' </summary>
        Private _CorrecaoAtr_Ven As Byte

        Private _CorrecaoProRata_Ven As Byte

        ''' <summary>
        ''' Nullable(Of Byte), although the Byte fields on either side of it are plain.
        ''' </summary>
        Private _Anexos_ven As Nullable(Of Byte)

        Private _DataCessao_Ven As Nullable(Of Date)

        Private _DataCancel_Ven As Nullable(Of Date)

        ''' <summary>
        ''' Nullable(Of Short), holding -32768 to 32767 when present and empty until set.
        ''' </summary>
        Private _CodDvg_Ven As Nullable(Of Short)

        Private _NumFin_Ven As Nullable(Of Short)

        ''' <summary>
        ''' Plain Byte, so 0 until assigned, and its getter never throws.
        ''' </summary>
        Private _AniversarioContr_Ven As Byte

        Private _CobrarTaxaBol_Ven As Byte

        ''' <summary>
        ''' Unlike Data_Ven, this is a plain Date. When unassigned it reads as Date.MinValue
        ''' (1/1/0001) instead of throwing.
        ''' </summary>
        Private _DataCad_Ven As Date

        Private _AlmoxCentral_Ven As Byte

        ''' <summary>
        ''' String, Nothing until assigned.
        ''' </summary>
        Private _ObraFiscal_Ven As String

        Private _TipoVenda_Ven As Byte

        Private _DiaRepasse_Ven As Byte

        ''' <summary>
        ''' Plain Double, unlike the Nullable amounts above. It reads 0 when unassigned, so it never
        ''' throws on read.
        ''' </summary>
        Private _ValProvisaoCurto_Ven As Double

        ''' <summary>
        ''' Plain Double, so it reads 0 when unassigned, like _ValProvisaoCurto_Ven.
        ''' </summary>
        Private _ValProvisaoLongo_Ven As Double

        Private _CapProvisaoCurto_Ven As String

        Private _CapProvisaoLongo_Ven As String

        Private _CarenciaAtrasoCorrecao_ven As Short

        Private _AntecipaCorrecao_ven As Byte

        Private _CobrarJurosRecPosChave_ven As Byte

        ''' <summary>
        ''' Nullable(Of Date). Together with _DataFimContrato_Ven, it is empty until set.
        ''' </summary>
        Private _DataIniContrato_Ven As Nullable(Of Date)

        Private _DataFimContrato_Ven As Nullable(Of Date)

        ''' <summary>
        ''' Plain Byte, unlike the Nullable date and amount fields kept beside it.
        ''' </summary>
        Private _TipoFianca_ven As Byte

        Private _Txt1Fianca_ven As String

        Private _Txt2Fianca_ven As String

        Private _Txt3Fianca_ven As String

        ''' <summary>
        ''' Nullable(Of Date), empty until set.
        ''' </summary>
        Private _DataFianca_ven As Nullable(Of Date)

        ''' <summary>
        ''' Nullable(Of Double), empty until set.
        ''' </summary>
        Private _ValFianca_ven As Nullable(Of Double)

        Private _NomeSegIncendio_ven As String

        Private _ApoliceSegIncendio_ven As String

        Private _ValSegIncendio_ven As Nullable(Of Double)

        Private _DataVencSegIncendio_ven As Nullable(Of Date)

        ''' <summary>
        ''' Plain Boolean, so False until assigned.
        ''' </summary>
        Private _MultaFracionada_ven As Boolean

        Private _AntecipaJurosLinear_ven As Boolean

        ''' <summary>
        ''' Plain Double. It reads 0 when unassigned, unlike the Nullable amount fields.
        ''' </summary>
        Private _ValDescontoImposto_ven As Double

        ''' <summary>
        ''' Nullable(Of Short), while the similar _PeriodoMesJuros_ven is a plain Short.
        ''' </summary>
        Private _PeriodoMesReajuste_ven As Nullable(Of Short)

        Private _HistLanc_ven As String

        Private _HistLancRec_ven As String

        Private _HistLancJurosCorrecao_ven As String

        Private _ZerarCorrecaoNegativa_ven As Boolean

        Private _JuroAtrasoMensal_ven As Boolean

        Private _CorrecaoCrescente_ven As Boolean

        Private _SPEDPisCofins_ven As Boolean

        Private _CorrecaoAtrasoPerson_ven As Boolean

        Private _ContratoCEF_ven As String

        Private _Atividade_ven As Byte

        ''' <summary>
        ''' The Baixa and Cessao amounts from here are plain Double fields, so each reads 0 before
        ''' assignment.
        ''' </summary>
        Private _ValProvisaoCurtoBaixa_ven As Double

        Private _ValProvisaoLongoBaixa_ven As Double

        Private _ValProvisaoCurtoCessao_ven As Double

        Private _ValProvisaoLongoCessao_ven As Double

        Private _CapProvisaoCurtoBaixa_ven As String

        Private _CapProvisaoLongoBaixa_ven As String

        Private _HistLancBaixaProvisao_ven As String

        ''' <summary>
        ''' Plain Double, so its exact integer range ends at 2^53.
        ''' </summary>
        Private _Validador_ven As Double

        Private _JurosAnual_ven As Byte

        ''' <summary>
        ''' Plain Short, 0 until assigned.
        ''' </summary>
        Private _PeriodoMesJuros_ven As Short

        Private _ValPrestServico_ven As Double

        Private _AnteciparCorrecaoProxPer_ven As Boolean

        Private _RET_ven As Boolean

        ''' <summary>
        ''' Nullable(Of Short), empty until set.
        ''' </summary>
        Private _NumRet_ven As Nullable(Of Short)

        ''' <summary>
        ''' Nullable(Of Integer), empty until set.
        ''' </summary>
        Private _NumCsf_ven As Nullable(Of Integer)

        ''' <summary>
        ''' Plain Boolean, False until assigned.
        ''' </summary>
        Private _UtilizarDescUltimaParc_ven As Boolean

#End Region

#Region " Propriedades "

        ''' <summary>
        ''' Overridable like the other properties here, so a derived class can replace the
        ''' accessors, and the full constructor's assignment then runs that override.
        ''' </summary>
        Public Overridable Property Empresa_ven As Short
            Get
                Return _Empresa_ven
            End Get
            Set(ByVal Valor As Short)
                ' Stores any Short with no range check, so a negative value such as -1 is kept.
                _Empresa_ven = Valor
            End Set
        End Property

        Public Overridable Property Obra_Ven As String
            Get
                Return _Obra_Ven
            End Get
            Set(ByVal Valor As String)
                ' Stores the reference as given, and Nothing is accepted.
                _Obra_Ven = Valor
            End Set
        End Property

        Public Overridable Property Num_Ven As Integer
            Get
                Return _Num_Ven
            End Get
            Set(ByVal Valor As Integer)
                ' Stores any Integer, including 0 and negative numbers.
                _Num_Ven = Valor
            End Set
        End Property

        Public Overridable Property Contrato_Ven As Integer
            Get
                ' .Value throws InvalidOperationException when nothing has been assigned since
                ' construction. No default of zero is returned.
                Return _Contrato_Ven.Value
            End Get
            Set(ByVal Valor As Integer)
                ' Assignment widens the Integer into the Nullable field. For example, Contrato_Ven
                ' = 0 makes the getter return 0 from then on.
                _Contrato_Ven = Valor
            End Set
        End Property

        Public Overridable Property Vendedor_Ven As Integer
            Get
                ' Throws InvalidOperationException while _Vendedor_Ven has no value.
                Return _Vendedor_Ven.Value
            End Get
            Set(ByVal Valor As Integer)
                _Vendedor_Ven = Valor
            End Set
        End Property

        Public Overridable Property Cliente_Ven As Integer
            Get
                ' Throws InvalidOperationException while _Cliente_Ven has no value.
                Return _Cliente_Ven.Value
            End Get
            Set(ByVal Valor As Integer)
                _Cliente_Ven = Valor
            End Set
        End Property

        Public Overridable Property ValorTot_Ven As Double
            Get
                ' Throws while _ValorTot_Ven has no value. Zero and "absent" are distinct states
                ' in the field but not through this property.
                Return _ValorTot_Ven.Value
            End Get
            Set(ByVal Valor As Double)
                ' Stores the Double unchanged, including negatives, NaN and infinities. Nothing
                ' rounds it to two decimal places.
                _ValorTot_Ven = Valor
            End Set
        End Property

        Public Overridable Property Juros_Ven As Double
            Get
                ' Throws InvalidOperationException while _Juros_Ven has no value.
                Return _Juros_Ven.Value
            End Get
            Set(ByVal Valor As Double)
                ' Stored unchanged, as with ValorTot_Ven, with no rounding or sign check.
                _Juros_Ven = Valor
            End Set
        End Property

        Public Overridable Property Multa_Ven As Double
            Get
                ' Throws InvalidOperationException while _Multa_Ven has no value.
                Return _Multa_Ven.Value
            End Get
            Set(ByVal Valor As Double)
                _Multa_Ven = Valor
            End Set
        End Property

        Public Overridable Property Desconto_Ven As Double
            Get
                ' Throws InvalidOperationException while _Desconto_Ven has no value.
                Return _Desconto_Ven.Value
            End Get
            Set(ByVal Valor As Double)
                _Desconto_Ven = Valor
            End Set
        End Property

        Public Overridable Property User_Ven As String
            Get
                Return _User_Ven
            End Get
            Set(ByVal Valor As String)
                _User_Ven = Valor
            End Set
        End Property

        Public Overridable Property IntExt_Ven As String
            Get
                Return _IntExt_Ven
            End Get
            Set(ByVal Valor As String)
                _IntExt_Ven = Valor
            End Set
        End Property

        Public Overridable Property Data_Ven As Date
            Get
                ' Throws while _Data_Ven has no value. Callers cannot test for presence through
                ' this property, because it only exposes Date.
                Return _Data_Ven.Value
            End Get
            Set(ByVal Valor As Date)
                ' Stores the full Date including its time of day. Nothing truncates it to
                ' midnight, so two dates on the same day can compare unequal.
                _Data_Ven = Valor
            End Set
        End Property

        Public Overridable Property Status_Ven As Byte
            Get
                ' Throws InvalidOperationException while _Status_Ven has no value.
                Return _Status_Ven.Value
            End Get
            Set(ByVal Valor As Byte)
                ' Any Byte from 0 to 255 is stored, with no narrower set of allowed values.
                _Status_Ven = Valor
            End Set
        End Property

        Public Overridable Property UserStatus_Ven As String
            Get
                Return _UserStatus_Ven
            End Get
            Set(ByVal Valor As String)
                _UserStatus_Ven = Valor
            End Set
        End Property

        Public Overridable Property Acrescimo_Ven As Double
            Get
                ' Throws InvalidOperationException while _Acrescimo_Ven has no value.
                Return _Acrescimo_Ven.Value
            End Get
            Set(ByVal Valor As Double)
                ' Stored unchanged, and the value is not combined with Juros_Ven or Multa_Ven
                ' here.
                _Acrescimo_Ven = Valor
            End Set
        End Property

        Public Overridable Property PlanoIndexador_Ven As Byte
            Get
                ' Throws InvalidOperationException while _PlanoIndexador_Ven has no value.
                Return _PlanoIndexador_Ven.Value
            End Get
            Set(ByVal Valor As Byte)
                ' Any Byte from 0 to 255 is stored.
                _PlanoIndexador_Ven = Valor
            End Set
        End Property

        Public Overridable Property JurContrato_ven As Byte
            Get
                ' Throws InvalidOperationException while _JurContrato_ven has no value.
                Return _JurContrato_ven.Value
            End Get
            Set(ByVal Valor As Byte)
                _JurContrato_ven = Valor
            End Set
        End Property

        Public Overridable Property Adiantamento_ven As Byte
            Get
                ' Throws InvalidOperationException while _Adiantamento_ven has no value.
                Return _Adiantamento_ven.Value
            End Get
            Set(ByVal Valor As Byte)
                _Adiantamento_ven = Valor
            End Set
        End Property

        Public Overridable Property StatusEscritura_Ven As String
            Get
                Return _StatusEscritura_Ven
            End Get
            Set(ByVal Valor As String)
                _StatusEscritura_Ven = Valor
            End Set
        End Property

        Public Overridable Property StatusCobranca_Ven As String
            Get
                Return _StatusCobranca_Ven
            End Get
            Set(ByVal Valor As String)
                _StatusCobranca_Ven = Valor
            End Set
        End Property

        Public Overridable Property VlrCorretagem_Ven As Double
            Get
                ' Throws InvalidOperationException while _VlrCorretagem_Ven has no value.
                Return _VlrCorretagem_Ven.Value
            End Get
            Set(ByVal Valor As Double)
                ' Stored unchanged, with no link to ValorTot_Ven.
                _VlrCorretagem_Ven = Valor
            End Set
        End Property

        Public Overridable Property VlrLiberarCorretor_Ven As Double
            Get
                ' Throws InvalidOperationException while _VlrLiberarCorretor_Ven has no value.
                Return _VlrLiberarCorretor_Ven.Value
            End Get
            Set(ByVal Valor As Double)
                _VlrLiberarCorretor_Ven = Valor
            End Set
        End Property

        Public Overridable Property ReajusteAnual_Ven As Byte
            Get
                ' Throws InvalidOperationException while _ReajusteAnual_Ven has no value.
                Return _ReajusteAnual_Ven.Value
            End Get
            Set(ByVal Valor As Byte)
                _ReajusteAnual_Ven = Valor
            End Set
        End Property

        Public Overridable Property GerarResiduo_Ven As Byte
            Get
                ' Throws InvalidOperationException while _GerarResiduo_Ven has no value.
                Return _GerarResiduo_Ven.Value
            End Get
            Set(ByVal Valor As Byte)
                _GerarResiduo_Ven = Valor
            End Set
        End Property

        Public Overridable Property CarenciaAtraso_Ven As Short
            Get
                ' Returns the plain Short, which is 0 on an object whose field was never assigned.
                Return _CarenciaAtraso_Ven
            End Get
            Set(ByVal Valor As Short)
                _CarenciaAtraso_Ven = Valor
            End Set
        End Property

        Public Overridable Property RetroagirIdx_Ven As Short
            Get
                Return _RetroagirIdx_Ven
            End Get
            Set(ByVal Valor As Short)
                _RetroagirIdx_Ven = Valor
            End Set
        End Property

        Public Overridable Property DataBaseResiduo_Ven As Date
            Get
                ' Throws InvalidOperationException while _DataBaseResiduo_Ven has no value.
                Return _DataBaseResiduo_Ven.Value
            End Get
            Set(ByVal Valor As Date)
                ' Marks _DataBaseResiduo_Ven present, including its time of day.
                _DataBaseResiduo_Ven = Valor
            End Set
        End Property

        Public Overridable Property CorrecaoAtr_Ven As Byte
            Get
                ' Returns the plain Byte, 0 if never assigned.
                Return _CorrecaoAtr_Ven
            End Get
            Set(ByVal Valor As Byte)
                _CorrecaoAtr_Ven = Valor
            End Set
        End Property

        Public Overridable Property CorrecaoProRata_Ven As Byte
            Get
                Return _CorrecaoProRata_Ven
            End Get
            Set(ByVal Valor As Byte)
                _CorrecaoProRata_Ven = Valor
            End Set
        End Property

        Public Overridable Property Anexos_ven As Byte
            Get
                ' Throws InvalidOperationException while _Anexos_ven has no value.
                Return _Anexos_ven.Value
            End Get
            Set(ByVal Valor As Byte)
                ' Any Byte is stored and the field is marked present.
                _Anexos_ven = Valor
            End Set
        End Property

        Public Overridable Property DataCessao_Ven As Date
            Get
                ' Throws while _DataCessao_Ven has no value. A record with no date recorded here
                ' fails on read instead of returning a sentinel date.
                Return _DataCessao_Ven.Value
            End Get
            Set(ByVal Valor As Date)
                ' Stores the Date with its time part. From here on the getter returns it instead
                ' of throwing.
                _DataCessao_Ven = Valor
            End Set
        End Property

        Public Overridable Property DataCancel_Ven As Date
            Get
                ' Throws while _DataCancel_Ven has no value. Reading it on a record with no date
                ' recorded here fails.
                Return _DataCancel_Ven.Value
            End Get
            Set(ByVal Valor As Date)
                _DataCancel_Ven = Valor
            End Set
        End Property

        Public Overridable Property CodDvg_Ven As Short
            Get
                ' Throws InvalidOperationException while _CodDvg_Ven has no value.
                Return _CodDvg_Ven.Value
            End Get
            Set(ByVal Valor As Short)
                ' The Short widens into the Nullable field.
                _CodDvg_Ven = Valor
            End Set
        End Property

        Public Overridable Property NumFin_Ven As Short
            Get
                ' Throws InvalidOperationException while _NumFin_Ven has no value.
                Return _NumFin_Ven.Value
            End Get
            Set(ByVal Valor As Short)
                _NumFin_Ven = Valor
            End Set
        End Property

        Public Overridable Property AniversarioContr_Ven As Byte
            Get
                Return _AniversarioContr_Ven
            End Get
            Set(ByVal Valor As Byte)
                _AniversarioContr_Ven = Valor
            End Set
        End Property

        Public Overridable Property CobrarTaxaBol_Ven As Byte
            Get
                Return _CobrarTaxaBol_Ven
            End Get
            Set(ByVal Valor As Byte)
                _CobrarTaxaBol_Ven = Valor
            End Set
        End Property

        Public Overridable Property DataCad_Ven As Date
            Get
                ' Returns the field directly, so no exception is possible on this getter.
                Return _DataCad_Ven
            End Get
            Set(ByVal Valor As Date)
                ' Stores the Date with its time part intact.
                _DataCad_Ven = Valor
            End Set
        End Property

        Public Overridable Property AlmoxCentral_Ven As Byte
            Get
                Return _AlmoxCentral_Ven
            End Get
            Set(ByVal Valor As Byte)
                ' Any Byte from 0 to 255 is stored.
                _AlmoxCentral_Ven = Valor
            End Set
        End Property

        Public Overridable Property ObraFiscal_Ven As String
            Get
                Return _ObraFiscal_Ven
            End Get
            Set(ByVal Valor As String)
                _ObraFiscal_Ven = Valor
            End Set
        End Property

        Public Overridable Property TipoVenda_Ven As Byte
            Get
                Return _TipoVenda_Ven
            End Get
            Set(ByVal Valor As Byte)
                _TipoVenda_Ven = Valor
            End Set
        End Property

        Public Overridable Property DiaRepasse_Ven As Byte
            Get
                Return _DiaRepasse_Ven
            End Get
            Set(ByVal Valor As Byte)
                ' Any Byte from 0 to 255 is stored, with no narrower check.
                _DiaRepasse_Ven = Valor
            End Set
        End Property

        Public Overridable Property ValProvisaoCurto_Ven As Double
            Get
                ' Returns the plain Double, 0 when unassigned.
                Return _ValProvisaoCurto_Ven
            End Get
            Set(ByVal Valor As Double)
                _ValProvisaoCurto_Ven = Valor
            End Set
        End Property

        Public Overridable Property ValProvisaoLongo_Ven As Double
            Get
                Return _ValProvisaoLongo_Ven
            End Get
            Set(ByVal Valor As Double)
                _ValProvisaoLongo_Ven = Valor
            End Set
        End Property

        Public Overridable Property CapProvisaoCurto_Ven As String
            Get
                Return _CapProvisaoCurto_Ven
            End Get
            Set(ByVal Valor As String)
                ' Stores the string unchanged.
                _CapProvisaoCurto_Ven = Valor
            End Set
        End Property

        Public Overridable Property CapProvisaoLongo_Ven As String
            Get
                Return _CapProvisaoLongo_Ven
            End Get
            Set(ByVal Valor As String)
                _CapProvisaoLongo_Ven = Valor
            End Set
        End Property

        Public Overridable Property CarenciaAtrasoCorrecao_ven As Short
            Get
                ' Returns the plain Short, 0 when unassigned.
                Return _CarenciaAtrasoCorrecao_ven
            End Get
            Set(ByVal Valor As Short)
                _CarenciaAtrasoCorrecao_ven = Valor
            End Set
        End Property

        Public Overridable Property AntecipaCorrecao_ven As Byte
            Get
                ' Returns the plain Byte, 0 when unassigned.
                Return _AntecipaCorrecao_ven
            End Get
            Set(ByVal Valor As Byte)
                _AntecipaCorrecao_ven = Valor
            End Set
        End Property

        Public Overridable Property CobrarJurosRecPosChave_ven As Byte
            Get
                Return _CobrarJurosRecPosChave_ven
            End Get
            Set(ByVal Valor As Byte)
                _CobrarJurosRecPosChave_ven = Valor
            End Set
        End Property

        Public Overridable Property DataIniContrato_Ven As Date
            Get
                ' Throws InvalidOperationException while _DataIniContrato_Ven has no value.
                Return _DataIniContrato_Ven.Value
            End Get
            Set(ByVal Valor As Date)
                ' Marks the start date present. It is not compared with DataFimContrato_Ven.
                _DataIniContrato_Ven = Valor
            End Set
        End Property

        Public Overridable Property DataFimContrato_Ven As Date
            Get
                ' Throws InvalidOperationException while _DataFimContrato_Ven has no value.
                Return _DataFimContrato_Ven.Value
            End Get
            Set(ByVal Valor As Date)
                ' Marks the end date present. It is not compared with DataIniContrato_Ven.
                _DataFimContrato_Ven = Valor
            End Set
        End Property

        Public Overridable Property TipoFianca_ven As Byte
            Get
                Return _TipoFianca_ven
            End Get
            Set(ByVal Valor As Byte)
                ' Any Byte from 0 to 255 is stored.
                _TipoFianca_ven = Valor
            End Set
        End Property

        Public Overridable Property Txt1Fianca_ven As String
            Get
                Return _Txt1Fianca_ven
            End Get
            Set(ByVal Valor As String)
                ' Each of the three Fianca text properties stores its string as given,
                ' independently of the others.
                _Txt1Fianca_ven = Valor
            End Set
        End Property

        Public Overridable Property Txt2Fianca_ven As String
            Get
                Return _Txt2Fianca_ven
            End Get
            Set(ByVal Valor As String)
                _Txt2Fianca_ven = Valor
            End Set
        End Property

        Public Overridable Property Txt3Fianca_ven As String
            Get
                Return _Txt3Fianca_ven
            End Get
            Set(ByVal Valor As String)
                _Txt3Fianca_ven = Valor
            End Set
        End Property

        Public Overridable Property DataFianca_ven As Date
            Get
                ' Throws InvalidOperationException while _DataFianca_ven has no value.
                Return _DataFianca_ven.Value
            End Get
            Set(ByVal Valor As Date)
                ' Stores the Date and marks it present.
                _DataFianca_ven = Valor
            End Set
        End Property

        Public Overridable Property ValFianca_ven As Double
            Get
                ' Throws InvalidOperationException while _ValFianca_ven has no value.
                Return _ValFianca_ven.Value
            End Get
            Set(ByVal Valor As Double)
                ' Stores the Double and marks it present, with no rounding.
                _ValFianca_ven = Valor
            End Set
        End Property

        Public Overridable Property NomeSegIncendio_ven As String
            Get
                Return _NomeSegIncendio_ven
            End Get
            Set(ByVal Valor As String)
                ' Stores the string unchanged.
                _NomeSegIncendio_ven = Valor
            End Set
        End Property

        Public Overridable Property ApoliceSegIncendio_ven As String
            Get
                Return _ApoliceSegIncendio_ven
            End Get
            Set(ByVal Valor As String)
                _ApoliceSegIncendio_ven = Valor
            End Set
        End Property

        Public Overridable Property ValSegIncendio_ven As Double
            Get
                ' Throws InvalidOperationException while _ValSegIncendio_ven has no value.
                Return _ValSegIncendio_ven.Value
            End Get
            Set(ByVal Valor As Double)
                ' Stores the Double and marks it present.
                _ValSegIncendio_ven = Valor
            End Set
        End Property

        Public Overridable Property DataVencSegIncendio_ven As Date
            Get
                ' Throws InvalidOperationException while _DataVencSegIncendio_ven has no value.
                Return _DataVencSegIncendio_ven.Value
            End Get
            Set(ByVal Valor As Date)
                ' Stores the Date with its time part and marks it present.
                _DataVencSegIncendio_ven = Valor
            End Set
        End Property

        Public Overridable Property MultaFracionada_ven As Boolean
            Get
                ' Returns the plain Boolean, False when never assigned.
                Return _MultaFracionada_ven
            End Get
            Set(ByVal Valor As Boolean)
                _MultaFracionada_ven = Valor
            End Set
        End Property

        Public Overridable Property AntecipaJurosLinear_ven As Boolean
            Get
                Return _AntecipaJurosLinear_ven
            End Get
            Set(ByVal Valor As Boolean)
                _AntecipaJurosLinear_ven = Valor
            End Set
        End Property

        Public Overridable Property ValDescontoImposto_ven As Double
            Get
                ' The field is plain Double, so this getter cannot throw.
                Return _ValDescontoImposto_ven
            End Get
            Set(ByVal Valor As Double)
                _ValDescontoImposto_ven = Valor
            End Set
        End Property

        Public Overridable Property PeriodoMesReajuste_ven As Short
            Get
                ' Throws while _PeriodoMesReajuste_ven has no value. By contrast,
                ' PeriodoMesJuros_ven is a plain Short and reads 0 when unset.
                Return _PeriodoMesReajuste_ven.Value
            End Get
            Set(ByVal Valor As Short)
                ' The Short widens into the Nullable field, so the getter stops throwing.
                _PeriodoMesReajuste_ven = Valor
            End Set
        End Property

        Public Overridable Property HistLanc_ven As String
            Get
                Return _HistLanc_ven
            End Get
            Set(ByVal Valor As String)
                ' Stores the string unchanged, and Nothing is accepted.
                _HistLanc_ven = Valor
            End Set
        End Property

        Public Overridable Property HistLancRec_ven As String
            Get
                Return _HistLancRec_ven
            End Get
            Set(ByVal Valor As String)
                _HistLancRec_ven = Valor
            End Set
        End Property

        Public Overridable Property HistLancJurosCorrecao_ven As String
            Get
                Return _HistLancJurosCorrecao_ven
            End Get
            Set(ByVal Valor As String)
                _HistLancJurosCorrecao_ven = Valor
            End Set
        End Property

        Public Overridable Property ZerarCorrecaoNegativa_ven As Boolean
            Get
                ' Returns the plain Boolean, False when never assigned.
                Return _ZerarCorrecaoNegativa_ven
            End Get
            Set(ByVal Valor As Boolean)
                _ZerarCorrecaoNegativa_ven = Valor
            End Set
        End Property

        Public Overridable Property JuroAtrasoMensal_ven As Boolean
            Get
                Return _JuroAtrasoMensal_ven
            End Get
            Set(ByVal Valor As Boolean)
                _JuroAtrasoMensal_ven = Valor
            End Set
        End Property

        Public Overridable Property CorrecaoCrescente_ven As Boolean
            Get
                Return _CorrecaoCrescente_ven
            End Get
            Set(ByVal Valor As Boolean)
                _CorrecaoCrescente_ven = Valor
            End Set
        End Property

        Public Overridable Property SPEDPisCofins_ven As Boolean
            Get
                ' Returns the plain Boolean, False when never assigned.
                Return _SPEDPisCofins_ven
            End Get
            Set(ByVal Valor As Boolean)
                _SPEDPisCofins_ven = Valor
            End Set
        End Property

        Public Overridable Property CorrecaoAtrasoPerson_ven As Boolean
            Get
                Return _CorrecaoAtrasoPerson_ven
            End Get
            Set(ByVal Valor As Boolean)
                _CorrecaoAtrasoPerson_ven = Valor
            End Set
        End Property

        Public Overridable Property ContratoCEF_ven As String
            Get
                ' Returns the stored String, Nothing if it was never set.
                Return _ContratoCEF_ven
            End Get
            Set(ByVal Valor As String)
                _ContratoCEF_ven = Valor
            End Set
        End Property

        Public Overridable Property Atividade_ven As Byte
            Get
                Return _Atividade_ven
            End Get
            Set(ByVal Valor As Byte)
                ' Returns the plain Byte, 0 when unassigned.
                _Atividade_ven = Valor
            End Set
        End Property

        Public Overridable Property ValProvisaoCurtoBaixa_ven As Double
            Get
                Return _ValProvisaoCurtoBaixa_ven
            End Get
            Set(ByVal Valor As Double)
                ' Stores the Double unchanged.
                _ValProvisaoCurtoBaixa_ven = Valor
            End Set
        End Property

        Public Overridable Property ValProvisaoLongoBaixa_ven As Double
            Get
                Return _ValProvisaoLongoBaixa_ven
            End Get
            Set(ByVal Valor As Double)
                _ValProvisaoLongoBaixa_ven = Valor
            End Set
        End Property

        Public Overridable Property ValProvisaoCurtoCessao_ven As Double
            Get
                Return _ValProvisaoCurtoCessao_ven
            End Get
            Set(ByVal Valor As Double)
                _ValProvisaoCurtoCessao_ven = Valor
            End Set
        End Property

        Public Overridable Property ValProvisaoLongoCessao_ven As Double
            Get
                Return _ValProvisaoLongoCessao_ven
            End Get
            Set(ByVal Valor As Double)
                _ValProvisaoLongoCessao_ven = Valor
            End Set
        End Property

        Public Overridable Property CapProvisaoCurtoBaixa_ven As String
            Get
                ' Returns the stored String, Nothing if it was never set.
                Return _CapProvisaoCurtoBaixa_ven
            End Get
            Set(ByVal Valor As String)
                _CapProvisaoCurtoBaixa_ven = Valor
            End Set
        End Property

        Public Overridable Property CapProvisaoLongoBaixa_ven As String
            Get
                Return _CapProvisaoLongoBaixa_ven
            End Get
            Set(ByVal Valor As String)
                _CapProvisaoLongoBaixa_ven = Valor
            End Set
        End Property

        Public Overridable Property HistLancBaixaProvisao_ven As String
            Get
                ' Returns the stored String, Nothing if it was never set.
                Return _HistLancBaixaProvisao_ven
            End Get
            Set(ByVal Valor As String)
                _HistLancBaixaProvisao_ven = Valor
            End Set
        End Property

        Public Overridable Property Validador_ven As Double
            Get
                ' Plain Double field, so this returns 0 when never assigned.
                Return _Validador_ven
            End Get
            Set(ByVal Valor As Double)
                ' Stores the Double. A whole number above 2^53 loses its last digits, as noted for
                ' the field.
                _Validador_ven = Valor
            End Set
        End Property

        Public Overridable Property JurosAnual_ven As Byte
            Get
                ' Returns the plain Byte, 0 when unassigned.
                Return _JurosAnual_ven
            End Get
            Set(ByVal Valor As Byte)
                _JurosAnual_ven = Valor
            End Set
        End Property

        Public Overridable Property PeriodoMesJuros_ven As Short
            Get
                ' Plain Short field, so this reads 0 when never assigned and never throws.
                Return _PeriodoMesJuros_ven
            End Get
            Set(ByVal Valor As Short)
                ' Any Short is stored, including 0 or negative values.
                _PeriodoMesJuros_ven = Valor
            End Set
        End Property

        Public Overridable Property ValPrestServico_ven As Double
            Get
                Return _ValPrestServico_ven
            End Get
            Set(ByVal Valor As Double)
                ' Stores the Double unchanged.
                _ValPrestServico_ven = Valor
            End Set
        End Property

        Public Overridable Property AnteciparCorrecaoProxPer_ven As Boolean
            Get
                Return _AnteciparCorrecaoProxPer_ven
            End Get
            Set(ByVal Valor As Boolean)
                _AnteciparCorrecaoProxPer_ven = Valor
            End Set
        End Property

        Public Overridable Property RET_ven As Boolean
            Get
                ' Returns the plain Boolean, False when never assigned.
                Return _RET_ven
            End Get
            Set(ByVal Valor As Boolean)
                _RET_ven = Valor
            End Set
        End Property

        Public Overridable Property NumRet_ven As Short
            Get
                ' Throws InvalidOperationException while _NumRet_ven has no value.
                Return _NumRet_ven.Value
            End Get
            Set(ByVal Valor As Short)
                ' The Short widens into the Nullable field.
                _NumRet_ven = Valor
            End Set
        End Property

        Public Overridable Property NumCsf_ven As Integer
            Get
                ' Throws InvalidOperationException while _NumCsf_ven has no value.
                Return _NumCsf_ven.Value
            End Get
            Set(ByVal Valor As Integer)
                ' The Integer widens into the Nullable field and marks it present.
                _NumCsf_ven = Valor
            End Set
        End Property

        Public Overridable Property UtilizarDescUltimaParc_ven As Boolean
            Get
                ' Returns the plain Boolean, False when never assigned.
                Return _UtilizarDescUltimaParc_ven
            End Get
            Set(ByVal Valor As Boolean)
                ' Stores the flag. There is no link to any amount field here.
                _UtilizarDescUltimaParc_ven = Valor
            End Set
        End Property

        ''' <summary>
        ''' Stays Nothing until ColumnNames is first called.
        ''' </summary>
        Dim cto As VendasColumnNames

        ''' <summary>
        ''' Creates the VendasColumnNames instance on the first call, then returns that same
        ''' instance on every later call. Callers therefore share one object per record.
        ''' </summary>
        Public Function ColumnNames() As VendasColumnNames
            ' Reference check on cto. After the first call it is false, so no second object is
            ' created.
            If Me.cto Is Nothing Then
                ' Neither constructor touches cto, so on a new record this line runs on the first
                ' call and then not again.
                Me.cto = New VendasColumnNames
            End If

            ' Returns the cached field, which refers to the object created by the first call.
            Return cto
        End Function

#End Region

    End Class
