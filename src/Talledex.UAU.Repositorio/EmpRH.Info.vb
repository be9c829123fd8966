' Keeps one record's values in private fields and exposes each through an Overridable property
' whose getter and setter only read and write that field, with no validation or computation.
' Values enter in one of two ways: through the long positional constructor, which routes every
' argument through the property setters, or through the default constructor followed by individual
' setters. They leave only through the getters. Reading a value-typed property is safe at any time
' only for the plain fields; for the Nullable-backed ones it depends on a prior assignment.
' ColumnNames hands out a lazily created _EmpRH.EmpRHColumnNames object, cached per instance. No
' property's value is tied to, derived from or checked against any other.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM expose a dual interface built from this class's public members in declaration
''' order. Adding, removing or reordering properties therefore changes the interface layout that COM
''' clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmpRHInfo
    Inherits Info

#Region "Instance Variables"
    ''' <summary>
    ''' Fields declared Nullable(Of T) can hold Nothing even though their properties are typed as
    ''' plain T. The plain value fields (Empresa_erh, PartcPAT_erh, PisPasep_erh, PorteEmp_erh,
    ''' MesComercial_erh, Tipo_erh) have no unset state: they start at 0, and that 0 cannot be told
    ''' apart from a stored zero.
    ''' </summary>
    Private _Empresa_erh As Int16
    ''' <summary>
    ''' String fields have no length, format or emptiness rule here. Nothing, an empty string and
    ''' any text are all stored exactly as passed and read back unchanged, since neither the
    ''' constructor nor the setters inspect them.
    ''' </summary>
    Private _NatEst_erh As String
    Private _AtvEco_erh As String
    Private _CnaeFisc_erh As String
    ''' <summary>
    ''' CodGPS_erh, CodFPAS_erh, CodTerc_erh and CodFGTS_erh are held as strings, not numbers.
    ''' Leading zeros and non-digit characters therefore survive a round trip, and nothing in this
    ''' class parses them.
    ''' </summary>
    Private _CodGPS_erh As String
    Private _CodFPAS_erh As String
    Private _CodTerc_erh As String
    Private _CodFGTS_erh As String
    ''' <summary>
    ''' Stays Nothing until assigned. Each getter below converts its Nullable field to plain T, and
    ''' that conversion throws InvalidOperationException while the field has no value. Any
    ''' Nullable-backed property must therefore be set before it is read.
    ''' </summary>
    Private _DtEncAtv_erh As Nullable(Of DateTime)
    ''' <summary>
    ''' Percentage-named fields are Nullable(Of Double) with no range limit. Negative values, values
    ''' over 100, NaN and infinities all pass through the setter unchanged. Whether a rate is held
    ''' as 8 or 0.08 is not fixed by this class; it returns exactly what was stored.
    ''' </summary>
    Private _PorcFGTS_erh As Nullable(Of Double)
    Private _PorcEmp_erh As Nullable(Of Double)
    Private _PorcSEBRAE_erh As Nullable(Of Double)
    Private _PorcFAEREA_erh As Nullable(Of Double)
    Private _PorcDPC_erh As Nullable(Of Double)
    Private _PorcINCRA_erh As Nullable(Of Double)
    ''' <summary>
    ''' Each of these rate fields is stored on its own. The class keeps no sum across them and does
    ''' not compare one with another.
    ''' </summary>
    Private _PorcSESI_erh As Nullable(Of Double)
    Private _PorcSESC_erh As Nullable(Of Double)
    Private _PorcSEST_erh As Nullable(Of Double)
    Private _PorcSENAR_erh As Nullable(Of Double)
    Private _PorcSENAI_erh As Nullable(Of Double)
    Private _PorcSENAC_erh As Nullable(Of Double)
    Private _PorcSENAT_erh As Nullable(Of Double)
    Private _PorcEDUC_erh As Nullable(Of Double)
    Private _PorcSESCOOP_erh As Nullable(Of Double)
    ''' <summary>
    ''' Plain Byte, unlike the Nullable Doubles around it, so this one can be read at any time and
    ''' yields 0 until it is set.
    ''' </summary>
    Private _PartcPAT_erh As Byte
    ''' <summary>
    ''' Nullable(Of Int16) behind an Int16 property. Stored values are limited to -32768..32767, and
    ''' a read before any assignment throws.
    ''' </summary>
    Private _NumeroBancoFGTS_erh As Nullable(Of Int16)
    Private _ContaBancoFGTS_erh As String
    Private _BancoFGTS_erh As Nullable(Of Int16)
    Private _AgenciaFGTS_erh As String
    Private _PorcOutros_erh As Nullable(Of Double)
    Private _PisPasep_erh As Byte
    Private _PorteEmp_erh As Byte
    ''' <summary>
    ''' The person-code fields are Nullable(Of Int32), so any 32-bit integer, including 0 and
    ''' negatives, can be stored once the setter is used.
    ''' </summary>
    Private _CodPesResp_erh As Nullable(Of Int32)
    Private _CodPesDir_erh As Nullable(Of Int32)
    Private _PorcTerc_erh As Nullable(Of Double)
    Private _PorcSAT_erh As Nullable(Of Double)
    ''' <summary>
    ''' CodEmpRE_erh and CodEmpSeqRE_erh are separate strings. The class does not join them or check
    ''' that they belong together.
    ''' </summary>
    Private _CodEmpRE_erh As String
    Private _CodEmpSeqRE_erh As String
    ''' <summary>
    ''' MesComercial_erh is a plain Byte. It accepts any value from 0 to 255 without a range check
    ''' and reads 0 on a fresh instance.
    ''' </summary>
    Private _MesComercial_erh As Byte
    Private _PorcINSSEmp_erh As Nullable(Of Double)
    Private _MatINSS_erh As String
    Private _PorcMultaFGTS_erh As Nullable(Of Double)
    Private _CodNatJur_erh As String
    Private _CodAtvEco_erh As String
    ''' <summary>
    ''' EmpresaMatriz_erh has the same Int16 range as Empresa_erh but is Nullable. No rule links the
    ''' two, so a record may carry its own number here or any other.
    ''' </summary>
    Private _EmpresaMatriz_erh As Nullable(Of Int16)
    Private _Tipo_erh As Byte
    Private _TipoContabil_erh As Nullable(Of Byte)
    Private _NomeAgFGTS_erh As String
    Private _NumEndFGTS_erh As String
    Private _NumBrrFGTS_erh As Nullable(Of Int32)
    Private _NumLogrFGTS_erh As Nullable(Of Int32)
    Private _NatDeclarante_erh As Nullable(Of Int32)
    Private _CodPesRespFolha_erh As Nullable(Of Int32)
    ''' <summary>
    ''' Nullable(Of Boolean) has three internal states: Nothing, False and True. The Boolean
    ''' property above it can show only two of them and fails on the third.
    ''' </summary>
    Private _CentralizarFGTS_erh As Nullable(Of Boolean)
    ''' <summary>
    ''' The DateTime fields store whatever DateTime is passed, including its Kind and time-of-day
    ''' part. No truncation to a date or to a month start happens in this class.
    ''' </summary>
    Private _DataMesFolha_erh As Nullable(Of DateTime)
    Private _DataUltMes_erh As Nullable(Of DateTime)
    ''' <summary>
    ''' UsrAprovMesFolha_erh and DataAprovMesFolha_erh are set independently. Neither requires the
    ''' other to be present.
    ''' </summary>
    Private _UsrAprovMesFolha_erh As String
    Private _DataAprovMesFolha_erh As Nullable(Of DateTime)
    Private _PorcFAP_erh As Nullable(Of Double)
    Private _NumProcFAP_erh As Nullable(Of Int32)
    Private _NumProcRAT_erh As Nullable(Of Int32)
    ''' <summary>
    ''' CodTercsSusp_erh is a separate string from CodTerc_erh, and the class keeps no relation
    ''' between them.
    ''' </summary>
    Private _CodTercsSusp_erh As String
    ''' <summary>
    ''' IndContribuicao_erh is an Int32 rather than a Byte or Boolean, so any 32-bit integer is
    ''' accepted.
    ''' </summary>
    Private _IndContribuicao_erh As Nullable(Of Int32)
    Private _TipoLotacaoTrib_erh As String
    Private _DtProducaoeSocial_erh As Nullable(Of DateTime)
    ''' <summary>
    ''' EnviarESocial_erh and TipoAmbienteES_erh are independent. Setting one neither sets nor
    ''' checks the other.
    ''' </summary>
    Private _EnviarESocial_erh As Nullable(Of Boolean)
    Private _TipoAmbienteES_erh As Nullable(Of Byte)
    Private _DataInicio_erh As Nullable(Of DateTime)
    Private _PorcContribSocialFGTS_erh As Nullable(Of Double)
#End Region

#Region "Class Constructors"
    ''' <summary>
    ''' Leaves every Nullable field as Nothing, value fields at 0 and strings as Nothing. On an
    ''' instance built this way, reading any Nullable-backed property throws until that property is
    ''' assigned.
    ''' </summary>
    Public Sub New()
        ' Info's constructor is the only work done here. No field of this class is initialised,
        ' which is what leaves the Nullable fields empty.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every argument is a non-nullable value or a string, so after this constructor no Nullable
    ''' field is left as Nothing. A record whose nullable columns must stay empty cannot be
    ''' expressed through this overload; use the default constructor and set only the wanted
    ''' properties. Arguments are positional, and many neighbours share a type: fifteen Doubles run
    ''' from PorcFGTS_erh to PorcSESCOOP_erh. Inserting or reordering a parameter silently shifts
    ''' values into the wrong fields instead of failing to compile.
    ''' </summary>
    Public Sub New(ByVal Empresa_erh As Int16, _
    ByVal NatEst_erh As String, _
    ByVal AtvEco_erh As String, _
    ByVal CnaeFisc_erh As String, _
    ByVal CodGPS_erh As String, _
    ByVal CodFPAS_erh As String, _
    ByVal CodTerc_erh As String, _
    ByVal CodFGTS_erh As String, _
    ByVal DtEncAtv_erh As DateTime, _
    ByVal PorcFGTS_erh As Double, _
    ByVal PorcEmp_erh As Double, _
    ByVal PorcSEBRAE_erh As Double, _
    ByVal PorcFAEREA_erh As Double, _
    ByVal PorcDPC_erh As Double, _
    ByVal PorcINCRA_erh As Double, _
    ByVal PorcSESI_erh As Double, _
    ByVal PorcSESC_erh As Double, _
    ByVal PorcSEST_erh As Double, _
    ByVal PorcSENAR_erh As Double, _
    ByVal PorcSENAI_erh As Double, _
    ByVal PorcSENAC_erh As Double, _
    ByVal PorcSENAT_erh As Double, _
    ByVal PorcEDUC_erh As Double, _
    ByVal PorcSESCOOP_erh As Double, _
    ByVal PartcPAT_erh As Byte, _
    ByVal NumeroBancoFGTS_erh As Int16, _
    ByVal ContaBancoFGTS_erh As String, _
    ByVal BancoFGTS_erh As Int16, _
    ByVal AgenciaFGTS_erh As String, _
    ByVal PorcOutros_erh As Double, _
    ByVal PisPasep_erh As Byte, _
    ByVal PorteEmp_erh As Byte, _
    ByVal CodPesResp_erh As Int32, _
    ByVal CodPesDir_erh As Int32, _
    ByVal PorcTerc_erh As Double, _
    ByVal PorcSAT_erh As Double, _
    ByVal CodEmpRE_erh As String, _
    ByVal CodEmpSeqRE_erh As String, _
    ByVal MesComercial_erh As Byte, _
    ByVal PorcINSSEmp_erh As Double, _
    ByVal MatINSS_erh As String, _
    ByVal PorcMultaFGTS_erh As Double, _
    ByVal CodNatJur_erh As String, _
    ByVal CodAtvEco_erh As String, _
    ByVal EmpresaMatriz_erh As Int16, _
    ByVal Tipo_erh As Byte, _
    ByVal TipoContabil_erh As Byte, _
    ByVal NomeAgFGTS_erh As String, _
    ByVal NumEndFGTS_erh As String, _
    ByVal NumBrrFGTS_erh As Int32, _
    ByVal NumLogrFGTS_erh As Int32, _
    ByVal NatDeclarante_erh As Int32, _
    ByVal CodPesRespFolha_erh As Int32, _
    ByVal CentralizarFGTS_erh As Boolean, _
    ByVal DataMesFolha_erh As DateTime, _
    ByVal DataUltMes_erh As DateTime, _
    ByVal UsrAprovMesFolha_erh As String, _
    ByVal DataAprovMesFolha_erh As DateTime, _
    ByVal PorcFAP_erh As Double, _
    ByVal NumProcFAP_erh As Int32, _
    ByVal NumProcRAT_erh As Int32, _
    ByVal CodTercsSusp_erh As String, _
    ByVal IndContribuicao_erh As Int32, _
    ByVal TipoLotacaoTrib_erh As String, _
    ByVal DtProducaoeSocial_erh As DateTime, _
    ByVal EnviarESocial_erh As Boolean, _
    ByVal TipoAmbienteES_erh As Byte, _
    ByVal DataInicio_erh As DateTime, _
    ByVal PorcContribSocialFGTS_erh As Double)
        ' Info's own initialisation runs before any field of this class is assigned below.
        MyBase.New()

        ' Assignments go through the Overridable properties, not the fields. A subclass override
        ' therefore runs here, inside this base constructor, before the subclass's own field
        ' initialisers have run.
        Me.Empresa_erh = Empresa_erh
        ' String arguments are stored as given. A Nothing argument leaves the property Nothing
        ' rather than turning it into an empty string.
        Me.NatEst_erh = NatEst_erh
        Me.AtvEco_erh = AtvEco_erh
        Me.CnaeFisc_erh = CnaeFisc_erh
        Me.CodGPS_erh = CodGPS_erh
        Me.CodFPAS_erh = CodFPAS_erh
        Me.CodTerc_erh = CodTerc_erh
        Me.CodFGTS_erh = CodFGTS_erh
        ' A default DateTime argument is stored as DateTime.MinValue, a real value, not as
        ' Nothing.
        Me.DtEncAtv_erh = DtEncAtv_erh
        ' Each Double argument goes through the Double setter into a Nullable(Of Double) field,
        ' which then holds a value. A caller passing 0 therefore records a present 0: for example,
        ' PorcSEBRAE_erh = 0 reads back 0 instead of throwing.
        Me.PorcFGTS_erh = PorcFGTS_erh
        Me.PorcEmp_erh = PorcEmp_erh
        Me.PorcSEBRAE_erh = PorcSEBRAE_erh
        Me.PorcFAEREA_erh = PorcFAEREA_erh
        Me.PorcDPC_erh = PorcDPC_erh
        Me.PorcINCRA_erh = PorcINCRA_erh
        Me.PorcSESI_erh = PorcSESI_erh
        Me.PorcSESC_erh = PorcSESC_erh
        Me.PorcSEST_erh = PorcSEST_erh
        Me.PorcSENAR_erh = PorcSENAR_erh
        Me.PorcSENAI_erh = PorcSENAI_erh
        Me.PorcSENAC_erh = PorcSENAC_erh
        Me.PorcSENAT_erh = PorcSENAT_erh
        Me.PorcEDUC_erh = PorcEDUC_erh
        Me.PorcSESCOOP_erh = PorcSESCOOP_erh
        ' Byte parameters already limit the caller to 0..255, so these assignments store the value
        ' with nothing further to check.
        Me.PartcPAT_erh = PartcPAT_erh
        ' NumeroBancoFGTS_erh and BancoFGTS_erh are both Int16 and only two positions apart in the
        ' parameter list. Swapped arguments compile and land in each other's fields.
        Me.NumeroBancoFGTS_erh = NumeroBancoFGTS_erh
        Me.ContaBancoFGTS_erh = ContaBancoFGTS_erh
        Me.BancoFGTS_erh = BancoFGTS_erh
        Me.AgenciaFGTS_erh = AgenciaFGTS_erh
        Me.PorcOutros_erh = PorcOutros_erh
        Me.PisPasep_erh = PisPasep_erh
        Me.PorteEmp_erh = PorteEmp_erh
        ' A 0 passed for CodPesResp_erh or CodPesDir_erh is stored as a present value, not as an
        ' empty one.
        Me.CodPesResp_erh = CodPesResp_erh
        Me.CodPesDir_erh = CodPesDir_erh
        Me.PorcTerc_erh = PorcTerc_erh
        Me.PorcSAT_erh = PorcSAT_erh
        Me.CodEmpRE_erh = CodEmpRE_erh
        Me.CodEmpSeqRE_erh = CodEmpSeqRE_erh
        Me.MesComercial_erh = MesComercial_erh
        Me.PorcINSSEmp_erh = PorcINSSEmp_erh
        Me.MatINSS_erh = MatINSS_erh
        Me.PorcMultaFGTS_erh = PorcMultaFGTS_erh
        Me.CodNatJur_erh = CodNatJur_erh
        Me.CodAtvEco_erh = CodAtvEco_erh
        ' Stores the number as given, even when it equals Empresa_erh; no check compares the two.
        Me.EmpresaMatriz_erh = EmpresaMatriz_erh
        ' Tipo_erh goes into a plain Byte field and TipoContabil_erh into a Nullable one. Both
        ' take a Byte here, so only their position in the call tells them apart.
        Me.Tipo_erh = Tipo_erh
        Me.TipoContabil_erh = TipoContabil_erh
        Me.NomeAgFGTS_erh = NomeAgFGTS_erh
        Me.NumEndFGTS_erh = NumEndFGTS_erh
        Me.NumBrrFGTS_erh = NumBrrFGTS_erh
        Me.NumLogrFGTS_erh = NumLogrFGTS_erh
        Me.NatDeclarante_erh = NatDeclarante_erh
        Me.CodPesRespFolha_erh = CodPesRespFolha_erh
        ' A False argument is stored as a present False. After this constructor,
        ' CentralizarFGTS_erh and EnviarESocial_erh can therefore be read without throwing.
        Me.CentralizarFGTS_erh = CentralizarFGTS_erh
        ' DataMesFolha_erh and DataUltMes_erh are stored independently. No ordering between them
        ' is enforced, so either may be the earlier date.
        Me.DataMesFolha_erh = DataMesFolha_erh
        Me.DataUltMes_erh = DataUltMes_erh
        Me.UsrAprovMesFolha_erh = UsrAprovMesFolha_erh
        Me.DataAprovMesFolha_erh = DataAprovMesFolha_erh
        Me.PorcFAP_erh = PorcFAP_erh
        Me.NumProcFAP_erh = NumProcFAP_erh
        Me.NumProcRAT_erh = NumProcRAT_erh
        Me.CodTercsSusp_erh = CodTercsSusp_erh
        Me.IndContribuicao_erh = IndContribuicao_erh
        Me.TipoLotacaoTrib_erh = TipoLotacaoTrib_erh
        Me.DtProducaoeSocial_erh = DtProducaoeSocial_erh
        Me.EnviarESocial_erh = EnviarESocial_erh
        Me.TipoAmbienteES_erh = TipoAmbienteES_erh
        Me.DataInicio_erh = DataInicio_erh
        ' After this last assignment, every Nullable field of the class holds a value, as long as
        ' no subclass override of a setter skips storing it. Any getter can then be read on an
        ' instance built by this constructor.
        Me.PorcContribSocialFGTS_erh = PorcContribSocialFGTS_erh
    End Sub
#End Region

#Region "Class Property Declarations"
    ''' <summary>
    ''' Int16 limits this to -32768..32767. With the implicit conversions this file relies on,
    ''' assigning a wider integer such as 40000 throws OverflowException instead of wrapping.
    ''' </summary>
    Public Overridable Property Empresa_erh() As Int16
        Get
            ' Returns the field directly. A never-assigned instance reads 0 here rather than
            ' throwing.
            Return _Empresa_erh
        End Get
        Set(ByVal Value As Int16)
            _Empresa_erh = Value
        End Set
    End Property
    Public Overridable Property NatEst_erh() As String
        Get
            Return _NatEst_erh
        End Get
        Set(ByVal Value As String)
            ' Text is neither trimmed nor normalised: a value of " 01 " is returned with its
            ' spaces, and Nothing is returned as Nothing.
            _NatEst_erh = Value
        End Set
    End Property
    Public Overridable Property AtvEco_erh() As String
        Get
            Return _AtvEco_erh
        End Get
        Set(ByVal Value As String)
            _AtvEco_erh = Value
        End Set
    End Property
    Public Overridable Property CnaeFisc_erh() As String
        Get
            Return _CnaeFisc_erh
        End Get
        Set(ByVal Value As String)
            _CnaeFisc_erh = Value
        End Set
    End Property
    Public Overridable Property CodGPS_erh() As String
        Get
            Return _CodGPS_erh
        End Get
        Set(ByVal Value As String)
            _CodGPS_erh = Value
        End Set
    End Property
    Public Overridable Property CodFPAS_erh() As String
        Get
            Return _CodFPAS_erh
        End Get
        Set(ByVal Value As String)
            _CodFPAS_erh = Value
        End Set
    End Property
    Public Overridable Property CodTerc_erh() As String
        Get
            Return _CodTerc_erh
        End Get
        Set(ByVal Value As String)
            _CodTerc_erh = Value
        End Set
    End Property
    Public Overridable Property CodFGTS_erh() As String
        Get
            Return _CodFGTS_erh
        End Get
        Set(ByVal Value As String)
            _CodFGTS_erh = Value
        End Set
    End Property
    ''' <summary>
    ''' First property typed DateTime over a Nullable(Of DateTime) field. The getter throws while
    ''' the field is Nothing. The setter always stores a value, so once set, the property can never
    ''' put the field back to Nothing.
    ''' </summary>
    Public Overridable Property DtEncAtv_erh() As DateTime
        Get
            ' The Nullable(Of DateTime) is narrowed to DateTime on return. Traced: on a
            ' default-built instance HasValue is False, so this line throws
            ' InvalidOperationException. After DtEncAtv_erh = DateTime.MinValue, it returns
            ' DateTime.MinValue. Through the AutoDual interface, the exception reaches a COM
            ' client as a failed call.
            Return _DtEncAtv_erh
        End Get
        Set(ByVal Value As DateTime)
            _DtEncAtv_erh = Value
        End Set
    End Property
    ''' <summary>
    ''' Same Nullable-backed pattern as DtEncAtv_erh: a read before assignment throws instead of
    ''' returning 0.
    ''' </summary>
    Public Overridable Property PorcFGTS_erh() As Double
        Get
            ' Traced: after PorcFGTS_erh = 8.5 the field holds 8.5 and this returns 8.5. Before
            ' any assignment, the narrowing conversion finds no value and throws.
            Return _PorcFGTS_erh
        End Get
        Set(ByVal Value As Double)
            _PorcFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property PorcEmp_erh() As Double
        Get
            ' Only an earlier assignment, through this setter or the full constructor, makes this
            ' read succeed.
            Return _PorcEmp_erh
        End Get
        Set(ByVal Value As Double)
            _PorcEmp_erh = Value
        End Set
    End Property
    Public Overridable Property PorcSEBRAE_erh() As Double
        Get
            Return _PorcSEBRAE_erh
        End Get
        Set(ByVal Value As Double)
            _PorcSEBRAE_erh = Value
        End Set
    End Property
    Public Overridable Property PorcFAEREA_erh() As Double
        Get
            Return _PorcFAEREA_erh
        End Get
        Set(ByVal Value As Double)
            _PorcFAEREA_erh = Value
        End Set
    End Property
    Public Overridable Property PorcDPC_erh() As Double
        Get
            Return _PorcDPC_erh
        End Get
        Set(ByVal Value As Double)
            _PorcDPC_erh = Value
        End Set
    End Property
    Public Overridable Property PorcINCRA_erh() As Double
        Get
            Return _PorcINCRA_erh
        End Get
        Set(ByVal Value As Double)
            _PorcINCRA_erh = Value
        End Set
    End Property
    Public Overridable Property PorcSESI_erh() As Double
        Get
            ' PorcSESI_erh and PorcSESC_erh are adjacent Doubles in both the field list and the
            ' constructor. Each property still reads only its own field.
            Return _PorcSESI_erh
        End Get
        Set(ByVal Value As Double)
            _PorcSESI_erh = Value
        End Set
    End Property
    Public Overridable Property PorcSESC_erh() As Double
        Get
            Return _PorcSESC_erh
        End Get
        Set(ByVal Value As Double)
            _PorcSESC_erh = Value
        End Set
    End Property
    Public Overridable Property PorcSEST_erh() As Double
        Get
            Return _PorcSEST_erh
        End Get
        Set(ByVal Value As Double)
            _PorcSEST_erh = Value
        End Set
    End Property
    Public Overridable Property PorcSENAR_erh() As Double
        Get
            Return _PorcSENAR_erh
        End Get
        Set(ByVal Value As Double)
            _PorcSENAR_erh = Value
        End Set
    End Property
    Public Overridable Property PorcSENAI_erh() As Double
        Get
            Return _PorcSENAI_erh
        End Get
        Set(ByVal Value As Double)
            _PorcSENAI_erh = Value
        End Set
    End Property
    Public Overridable Property PorcSENAC_erh() As Double
        Get
            Return _PorcSENAC_erh
        End Get
        Set(ByVal Value As Double)
            _PorcSENAC_erh = Value
        End Set
    End Property
    Public Overridable Property PorcSENAT_erh() As Double
        Get
            ' Same narrowing on read: a stored value is returned unchanged, and an empty field
            ' throws.
            Return _PorcSENAT_erh
        End Get
        Set(ByVal Value As Double)
            _PorcSENAT_erh = Value
        End Set
    End Property
    Public Overridable Property PorcEDUC_erh() As Double
        Get
            Return _PorcEDUC_erh
        End Get
        Set(ByVal Value As Double)
            _PorcEDUC_erh = Value
        End Set
    End Property
    Public Overridable Property PorcSESCOOP_erh() As Double
        Get
            Return _PorcSESCOOP_erh
        End Get
        Set(ByVal Value As Double)
            _PorcSESCOOP_erh = Value
        End Set
    End Property
    ''' <summary>
    ''' Plain Byte field. An instance from the default constructor reads 0 here, indistinguishable
    ''' from an explicit 0, and no value above 255 can be stored.
    ''' </summary>
    Public Overridable Property PartcPAT_erh() As Byte
        Get
            Return _PartcPAT_erh
        End Get
        Set(ByVal Value As Byte)
            _PartcPAT_erh = Value
        End Set
    End Property
    ''' <summary>
    ''' NumeroBancoFGTS_erh and BancoFGTS_erh are independent fields; setting one never updates the
    ''' other.
    ''' </summary>
    Public Overridable Property NumeroBancoFGTS_erh() As Int16
        Get
            ' Narrows Nullable(Of Int16) to Int16. With no stored value the read throws, unlike
            ' Empresa_erh, which reads 0.
            Return _NumeroBancoFGTS_erh
        End Get
        Set(ByVal Value As Int16)
            _NumeroBancoFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property ContaBancoFGTS_erh() As String
        Get
            Return _ContaBancoFGTS_erh
        End Get
        Set(ByVal Value As String)
            _ContaBancoFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property BancoFGTS_erh() As Int16
        Get
            Return _BancoFGTS_erh
        End Get
        Set(ByVal Value As Int16)
            _BancoFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property AgenciaFGTS_erh() As String
        Get
            Return _AgenciaFGTS_erh
        End Get
        Set(ByVal Value As String)
            _AgenciaFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property PorcOutros_erh() As Double
        Get
            ' PorcOutros_erh is stored alone. It is not derived from, or checked against, the
            ' other percentage properties.
            Return _PorcOutros_erh
        End Get
        Set(ByVal Value As Double)
            _PorcOutros_erh = Value
        End Set
    End Property
    Public Overridable Property PisPasep_erh() As Byte
        Get
            ' Plain Byte read: it never throws and returns 0 on a default-built instance.
            Return _PisPasep_erh
        End Get
        Set(ByVal Value As Byte)
            _PisPasep_erh = Value
        End Set
    End Property
    Public Overridable Property PorteEmp_erh() As Byte
        Get
            Return _PorteEmp_erh
        End Get
        Set(ByVal Value As Byte)
            _PorteEmp_erh = Value
        End Set
    End Property
    Public Overridable Property CodPesResp_erh() As Int32
        Get
            ' Nullable(Of Int32) narrowed on return. It throws while unset; otherwise it returns
            ' the stored code, which may be 0 or negative since the setter accepts any Int32.
            Return _CodPesResp_erh
        End Get
        Set(ByVal Value As Int32)
            _CodPesResp_erh = Value
        End Set
    End Property
    Public Overridable Property CodPesDir_erh() As Int32
        Get
            Return _CodPesDir_erh
        End Get
        Set(ByVal Value As Int32)
            _CodPesDir_erh = Value
        End Set
    End Property
    Public Overridable Property PorcTerc_erh() As Double
        Get
            Return _PorcTerc_erh
        End Get
        Set(ByVal Value As Double)
            _PorcTerc_erh = Value
        End Set
    End Property
    Public Overridable Property PorcSAT_erh() As Double
        Get
            ' PorcSAT_erh, like the other rates, is read back exactly as stored, with no rounding.
            Return _PorcSAT_erh
        End Get
        Set(ByVal Value As Double)
            _PorcSAT_erh = Value
        End Set
    End Property
    Public Overridable Property CodEmpRE_erh() As String
        Get
            Return _CodEmpRE_erh
        End Get
        Set(ByVal Value As String)
            _CodEmpRE_erh = Value
        End Set
    End Property
    Public Overridable Property CodEmpSeqRE_erh() As String
        Get
            Return _CodEmpSeqRE_erh
        End Get
        Set(ByVal Value As String)
            _CodEmpSeqRE_erh = Value
        End Set
    End Property
    Public Overridable Property MesComercial_erh() As Byte
        Get
            Return _MesComercial_erh
        End Get
        Set(ByVal Value As Byte)
            ' No range check: 0 and 200 are stored as readily as any other Byte.
            _MesComercial_erh = Value
        End Set
    End Property
    Public Overridable Property PorcINSSEmp_erh() As Double
        Get
            Return _PorcINSSEmp_erh
        End Get
        Set(ByVal Value As Double)
            _PorcINSSEmp_erh = Value
        End Set
    End Property
    Public Overridable Property MatINSS_erh() As String
        Get
            Return _MatINSS_erh
        End Get
        Set(ByVal Value As String)
            _MatINSS_erh = Value
        End Set
    End Property
    Public Overridable Property PorcMultaFGTS_erh() As Double
        Get
            ' PorcMultaFGTS_erh is independent of PorcFGTS_erh; changing one leaves the other as
            ' it was.
            Return _PorcMultaFGTS_erh
        End Get
        Set(ByVal Value As Double)
            _PorcMultaFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property CodNatJur_erh() As String
        Get
            Return _CodNatJur_erh
        End Get
        Set(ByVal Value As String)
            _CodNatJur_erh = Value
        End Set
    End Property
    Public Overridable Property CodAtvEco_erh() As String
        Get
            Return _CodAtvEco_erh
        End Get
        Set(ByVal Value As String)
            _CodAtvEco_erh = Value
        End Set
    End Property
    Public Overridable Property EmpresaMatriz_erh() As Int16
        Get
            ' The property cannot report an empty value. Reading it unset throws instead of
            ' returning a marker such as 0.
            Return _EmpresaMatriz_erh
        End Get
        Set(ByVal Value As Int16)
            _EmpresaMatriz_erh = Value
        End Set
    End Property
    Public Overridable Property Tipo_erh() As Byte
        Get
            ' Plain Byte read: 0 before any assignment.
            Return _Tipo_erh
        End Get
        Set(ByVal Value As Byte)
            _Tipo_erh = Value
        End Set
    End Property
    ''' <summary>
    ''' TipoContabil_erh is backed by a Nullable field while Tipo_erh above is a plain Byte. Only
    ''' this one throws when read unset.
    ''' </summary>
    Public Overridable Property TipoContabil_erh() As Byte
        Get
            Return _TipoContabil_erh
        End Get
        Set(ByVal Value As Byte)
            _TipoContabil_erh = Value
        End Set
    End Property
    Public Overridable Property NomeAgFGTS_erh() As String
        Get
            Return _NomeAgFGTS_erh
        End Get
        Set(ByVal Value As String)
            _NomeAgFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property NumEndFGTS_erh() As String
        Get
            Return _NumEndFGTS_erh
        End Get
        Set(ByVal Value As String)
            _NumEndFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property NumBrrFGTS_erh() As Int32
        Get
            ' NumBrrFGTS_erh and NumLogrFGTS_erh hold integers, while NumEndFGTS_erh above is a
            ' string. Only the latter keeps non-digit characters.
            Return _NumBrrFGTS_erh
        End Get
        Set(ByVal Value As Int32)
            _NumBrrFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property NumLogrFGTS_erh() As Int32
        Get
            Return _NumLogrFGTS_erh
        End Get
        Set(ByVal Value As Int32)
            _NumLogrFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property NatDeclarante_erh() As Int32
        Get
            Return _NatDeclarante_erh
        End Get
        Set(ByVal Value As Int32)
            _NatDeclarante_erh = Value
        End Set
    End Property
    Public Overridable Property CodPesRespFolha_erh() As Int32
        Get
            Return _CodPesRespFolha_erh
        End Get
        Set(ByVal Value As Int32)
            _CodPesRespFolha_erh = Value
        End Set
    End Property
    ''' <summary>
    ''' Reading this while unset throws rather than yielding False. It cannot serve as a default-off
    ''' flag unless it is assigned first.
    ''' </summary>
    Public Overridable Property CentralizarFGTS_erh() As Boolean
        Get
            ' Narrows Nullable(Of Boolean) to Boolean: True or False once set,
            ' InvalidOperationException before.
            Return _CentralizarFGTS_erh
        End Get
        Set(ByVal Value As Boolean)
            _CentralizarFGTS_erh = Value
        End Set
    End Property
    Public Overridable Property DataMesFolha_erh() As DateTime
        Get
            ' Returns the full stored DateTime, time part included, or throws when the field is
            ' empty.
            Return _DataMesFolha_erh
        End Get
        Set(ByVal Value As DateTime)
            _DataMesFolha_erh = Value
        End Set
    End Property
    Public Overridable Property DataUltMes_erh() As DateTime
        Get
            Return _DataUltMes_erh
        End Get
        Set(ByVal Value As DateTime)
            _DataUltMes_erh = Value
        End Set
    End Property
    Public Overridable Property UsrAprovMesFolha_erh() As String
        Get
            Return _UsrAprovMesFolha_erh
        End Get
        Set(ByVal Value As String)
            _UsrAprovMesFolha_erh = Value
        End Set
    End Property
    Public Overridable Property DataAprovMesFolha_erh() As DateTime
        Get
            ' This can be set without UsrAprovMesFolha_erh, and the reverse is also possible. When
            ' unset, that string reads Nothing, while this property throws.
            Return _DataAprovMesFolha_erh
        End Get
        Set(ByVal Value As DateTime)
            _DataAprovMesFolha_erh = Value
        End Set
    End Property
    Public Overridable Property PorcFAP_erh() As Double
        Get
            Return _PorcFAP_erh
        End Get
        Set(ByVal Value As Double)
            _PorcFAP_erh = Value
        End Set
    End Property
    Public Overridable Property NumProcFAP_erh() As Int32
        Get
            Return _NumProcFAP_erh
        End Get
        Set(ByVal Value As Int32)
            _NumProcFAP_erh = Value
        End Set
    End Property
    Public Overridable Property NumProcRAT_erh() As Int32
        Get
            Return _NumProcRAT_erh
        End Get
        Set(ByVal Value As Int32)
            _NumProcRAT_erh = Value
        End Set
    End Property
    Public Overridable Property CodTercsSusp_erh() As String
        Get
            Return _CodTercsSusp_erh
        End Get
        Set(ByVal Value As String)
            _CodTercsSusp_erh = Value
        End Set
    End Property
    Public Overridable Property IndContribuicao_erh() As Int32
        Get
            ' Any Int32 stored earlier is returned unchanged; unset, the read throws.
            Return _IndContribuicao_erh
        End Get
        Set(ByVal Value As Int32)
            _IndContribuicao_erh = Value
        End Set
    End Property
    Public Overridable Property TipoLotacaoTrib_erh() As String
        Get
            Return _TipoLotacaoTrib_erh
        End Get
        Set(ByVal Value As String)
            _TipoLotacaoTrib_erh = Value
        End Set
    End Property
    Public Overridable Property DtProducaoeSocial_erh() As DateTime
        Get
            ' Throws while unset. DtProducaoeSocial_erh has no link to DataInicio_erh or to the
            ' other dates in the class.
            Return _DtProducaoeSocial_erh
        End Get
        Set(ByVal Value As DateTime)
            _DtProducaoeSocial_erh = Value
        End Set
    End Property
    ''' <summary>
    ''' Like CentralizarFGTS_erh, an unset value throws on read instead of meaning False.
    ''' </summary>
    Public Overridable Property EnviarESocial_erh() As Boolean
        Get
            Return _EnviarESocial_erh
        End Get
        Set(ByVal Value As Boolean)
            _EnviarESocial_erh = Value
        End Set
    End Property
    Public Overridable Property TipoAmbienteES_erh() As Byte
        Get
            ' Narrows Nullable(Of Byte): it throws while unset and otherwise returns a value from
            ' 0 to 255.
            Return _TipoAmbienteES_erh
        End Get
        Set(ByVal Value As Byte)
            _TipoAmbienteES_erh = Value
        End Set
    End Property
    Public Overridable Property DataInicio_erh() As DateTime
        Get
            Return _DataInicio_erh
        End Get
        Set(ByVal Value As DateTime)
            _DataInicio_erh = Value
        End Set
    End Property
    Public Overridable Property PorcContribSocialFGTS_erh() As Double
        Get
            ' Last property of the class. Like the other Nullable-backed rates, it throws when
            ' read before assignment.
            Return _PorcContribSocialFGTS_erh
        End Get
        Set(ByVal Value As Double)
            ' Stores the value as present, so the getter above then returns it exactly, with no
            ' rounding.
            _PorcContribSocialFGTS_erh = Value
        End Set
    End Property
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Cached per instance; stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _EmpRH.EmpRHColumnNames
    ''' <summary>
    ''' Creates the column-name holder on the first call and returns that same object on every later
    ''' call. Each info object keeps its own single holder.
    ''' </summary>
    Public Function ColumnNames() As _EmpRH.EmpRHColumnNames
        ' Only the first call finds the cache empty. Later calls skip the constructor and reuse
        ' the stored object.
        If _ColumnNames Is Nothing Then
            ' _ColumnNames is assigned nowhere else in the class, so the object created here is
            ' the one every later call on this instance returns.
            _ColumnNames = New _EmpRH.EmpRHColumnNames()
        End If
        ' Returns the cached reference, so every caller on one instance shares the same holder
        ' object.
        Return _ColumnNames
    End Function
#End Region

End Class
