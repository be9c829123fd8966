''' <summary>
''' AutoDual ties COM clients to this class's member order and signatures, so keep them stable.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class ItensPatLocInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membro"

    ''' <summary>
    ''' Short holds -32768 to 32767, so a wider Integer such as 40000 raises OverflowException when
    ''' it is converted for EmpLoc_ItensLoc, before the setter body ever runs.
    ''' </summary>
    Private _EmpLoc_ItensLoc As Short
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. Their setters store whatever
    ''' reference is passed, Nothing included, with no trimming or length check.
    ''' </summary>
    Private _ObraLoc_ItensLoc As String
    ''' <summary>
    ''' These Integer fields are not nullable, so after the parameterless constructor they read as 0
    ''' instead of throwing, like QtdeTempoLoc and PrecoLocImprodutivo.
    ''' </summary>
    Private _CodLoc_ItensLoc As Integer
    Private _NumPat_ItensLoc As Integer
    Private _CodIns_ItensLoc As String
    Private _NumSolic_ItensLoc As Integer
    ''' <summary>
    ''' Most fields from here on are nullable while their properties expose plain types. After the
    ''' parameterless constructor they are empty, and reading such a property throws
    ''' InvalidOperationException until it has been set. Every setter stores a value, so a field
    ''' cannot be returned to empty through its property.
    ''' </summary>
    Private _PrecoLoc_ItensLoc As Double?
    ''' <summary>
    ''' The start and end dates are stored independently. Neither setter compares them, so
    ''' DataFim_ItensLoc can hold a date earlier than DataIni_ItensLoc.
    ''' </summary>
    Private _DataIni_ItensLoc As Date?
    Private _DataFim_ItensLoc As Date?
    ''' <summary>
    ''' Status and Anexos are Byte, limited to 0 to 255. A wider value outside that range raises
    ''' OverflowException when converted into them.
    ''' </summary>
    Private _Status_ItensLoc As Byte?
    ''' <summary>
    ''' Each user field and its matching date field have separate setters. Setting UsrAlt_ItensLoc
    ''' never touches DataAlt_ItensLoc, so callers keep such pairs in step themselves.
    ''' </summary>
    Private _UsrAlt_ItensLoc As String
    Private _DataAlt_ItensLoc As Date?
    Private _UsrEntr_ItensLoc As String
    Private _UsrDev_ItensLoc As String
    ''' <summary>
    ''' DateTime and Date are the same type in VB, so the constructor's Date parameters fit these
    ''' fields without any conversion.
    ''' </summary>
    Private _DataEntr_ItensLoc As DateTime?
    Private _DataDev_ItensLoc As DateTime?
    Private _Obs_ItensLoc As String
    Private _Anexos_ItensLoc As Byte?
    Private _UsrReceb_ItensLoc As String
    Private _DataReceb_ItensLoc As Date?
    Private _DataCadReceb_ItensLoc As Date?
    Private _ObsReceb_ItensLoc As String
    Private _ObsDev_ItensLoc As String
    ''' <summary>
    ''' The constructor's Integer argument widens into this Integer? without loss, so after that
    ''' constructor the field always has a value, 0 included.
    ''' </summary>
    Private _CodRespEq_ItensLoc As Integer?
    Private _DataRespEq_ItensLoc As Date?
    Private _CodLocArm_ItensLoc As String
    ''' <summary>
    ''' QtdeTempoLoc and PrecoLocImprodutivo are plain Double and read as 0 until set.
    ''' </summary>
    Private _QtdeTempoLoc_ItensLoc As Double
    Private _PrecoLocImprodutivo_Pat As Double
    ''' <summary>
    ''' ValorAcresc and ValorDesc are filled by the constructor's last two parameters. Nothing in
    ''' this class writes _ValorTotal_ItensLoc, so it stays empty whichever constructor runs.
    ''' </summary>
    Private _ValorAcresc_ItensLoc As Double?
    Private _ValorDesc_ItensLoc As Double?
    Private _ValorTotal_ItensLoc As Double?

#End Region

    ''' <summary>
    ''' COM activation can use only a public parameterless constructor, so this is the one COM
    ''' clients get. They then fill the object one property at a time through the setters.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes 30 positional arguments, and many neighbours share a type (Date, String, Double).
    ''' Swapping two of them still compiles, so match the order carefully. Each value goes through
    ''' an Overridable property, so derived overrides run during construction. Every nullable field
    ''' set here ends up holding a value.
    ''' </summary>
    Public Sub New(ByVal EmpLoc_ItensLoc As Short, ByVal ObraLoc_ItensLoc As String, ByVal CodLoc_ItensLoc As Integer, ByVal NumPat_ItensLoc As Integer, ByVal CodIns_ItensLoc As String, ByVal NumSolic_ItensLoc As Integer, ByVal PrecoLoc_ItensLoc As Double, ByVal DataIni_ItensLoc As Date, ByVal DataFim_ItensLoc As Date, ByVal Status_ItensLoc As Byte, ByVal UsrAlt_ItensLoc As String, ByVal DataAlt_ItensLoc As Date, ByVal UsrEntr_ItensLoc As String, ByVal UsrDev_ItensLoc As String, ByVal DataEntr_ItensLoc As Date, ByVal DataDev_ItensLoc As Date, ByVal Obs_ItensLoc As String, ByVal Anexos_ItensLoc As Byte, ByVal UsrReceb_ItensLoc As String, ByVal DataReceb_ItensLoc As Date, ByVal DataCadReceb_ItensLoc As Date, ByVal ObsReceb_ItensLoc As String, ByVal ObsDev_ItensLoc As String, ByVal CodRespEq_ItensLoc As Integer, ByVal DataRespEq_ItensLoc As Date, ByVal CodLocArm_ItensLoc As String, ByVal QtdeTempoLoc_ItensLoc As Double, ByVal PrecoLocImprodutivo_Pat As Double, ByVal ValorAcresc_ItensLoc As Double, ByVal ValorDesc_ItensLoc As Double)
        ' Assignments run in parameter order, one setter each. An override that reads another
        ' property sees only the properties assigned above it, and reading a nullable-backed one
        ' not yet assigned throws.
        Me.EmpLoc_ItensLoc = EmpLoc_ItensLoc
        Me.ObraLoc_ItensLoc = ObraLoc_ItensLoc
        Me.CodLoc_ItensLoc = CodLoc_ItensLoc
        Me.NumPat_ItensLoc = NumPat_ItensLoc
        Me.CodIns_ItensLoc = CodIns_ItensLoc
        Me.NumSolic_ItensLoc = NumSolic_ItensLoc
        Me.PrecoLoc_ItensLoc = PrecoLoc_ItensLoc
        Me.DataIni_ItensLoc = DataIni_ItensLoc
        Me.DataFim_ItensLoc = DataFim_ItensLoc
        ' Byte to Byte? is a widening conversion, so this line cannot overflow. Any range failure
        ' happens earlier, where the caller produces the Byte argument.
        Me.Status_ItensLoc = Status_ItensLoc
        Me.UsrAlt_ItensLoc = UsrAlt_ItensLoc
        Me.DataAlt_ItensLoc = DataAlt_ItensLoc
        Me.UsrEntr_ItensLoc = UsrEntr_ItensLoc
        Me.UsrDev_ItensLoc = UsrDev_ItensLoc
        Me.DataEntr_ItensLoc = DataEntr_ItensLoc
        Me.DataDev_ItensLoc = DataDev_ItensLoc
        Me.Obs_ItensLoc = Obs_ItensLoc
        Me.Anexos_ItensLoc = Anexos_ItensLoc
        Me.UsrReceb_ItensLoc = UsrReceb_ItensLoc
        Me.DataReceb_ItensLoc = DataReceb_ItensLoc
        Me.DataCadReceb_ItensLoc = DataCadReceb_ItensLoc
        Me.ObsReceb_ItensLoc = ObsReceb_ItensLoc
        Me.ObsDev_ItensLoc = ObsDev_ItensLoc
        Me.CodRespEq_ItensLoc = CodRespEq_ItensLoc
        Me.DataRespEq_ItensLoc = DataRespEq_ItensLoc
        Me.CodLocArm_ItensLoc = CodLocArm_ItensLoc
        ' These two go into plain Double fields, so a 0 passed here cannot be told apart from a
        ' value that was never set.
        Me.QtdeTempoLoc_ItensLoc = QtdeTempoLoc_ItensLoc
        Me.PrecoLocImprodutivo_Pat = PrecoLocImprodutivo_Pat
        ' The arguments are assigned up to ValorDesc and no further, which is why
        ' ValorTotal_ItensLoc still has no value when this constructor returns.
        Me.ValorAcresc_ItensLoc = ValorAcresc_ItensLoc
        Me.ValorDesc_ItensLoc = ValorDesc_ItensLoc
    End Sub

#Region "Propriedades"

    Public Overridable Property EmpLoc_ItensLoc() As Short
        Get
            ' Getters hand back the field exactly as stored. No property here computes, normalizes
            ' or validates anything.
            Return _EmpLoc_ItensLoc
        End Get
        Set(ByVal value As Short)
            _EmpLoc_ItensLoc = value
        End Set
    End Property


    Public Overridable Property ObraLoc_ItensLoc() As String
        Get
            Return _ObraLoc_ItensLoc
        End Get
        Set(ByVal value As String)
            _ObraLoc_ItensLoc = value
        End Set
    End Property


    Public Overridable Property CodLoc_ItensLoc() As Integer
        Get
            Return _CodLoc_ItensLoc
        End Get
        Set(ByVal value As Integer)
            _CodLoc_ItensLoc = value
        End Set
    End Property

    Public Overridable Property NumPat_ItensLoc() As Integer
        Get
            Return _NumPat_ItensLoc
        End Get
        Set(ByVal value As Integer)
            _NumPat_ItensLoc = value
        End Set
    End Property


    Public Overridable Property CodIns_ItensLoc() As String
        Get
            Return _CodIns_ItensLoc
        End Get
        Set(ByVal value As String)
            _CodIns_ItensLoc = value
        End Set
    End Property


    Public Overridable Property NumSolic_ItensLoc() As Integer
        Get
            Return _NumSolic_ItensLoc
        End Get
        Set(ByVal value As Integer)
            _NumSolic_ItensLoc = value
        End Set
    End Property


    Public Overridable Property PrecoLoc_ItensLoc() As Double
        Get
            ' Returning Double? as Double is an implicit narrowing conversion, which compiles only
            ' with Option Strict Off. At run time it reads the stored value: if 12.5 was stored it
            ' returns 12.5, and an empty field throws.
            Return _PrecoLoc_ItensLoc
        End Get
        Set(ByVal value As Double)
            ' Assigning a Double to Double? always produces a value with HasValue True, even for 0
            ' or NaN, so later reads of this property cannot fail.
            _PrecoLoc_ItensLoc = value
        End Set
    End Property


    Public Overridable Property DataIni_ItensLoc() As Date
        Get
            Return _DataIni_ItensLoc
        End Get
        Set(ByVal value As Date)
            _DataIni_ItensLoc = value
        End Set
    End Property


    Public Overridable Property DataFim_ItensLoc() As Date
        Get
            Return _DataFim_ItensLoc
        End Get
        Set(ByVal value As Date)
            _DataFim_ItensLoc = value
        End Set
    End Property


    Public Overridable Property Status_ItensLoc() As Byte
        Get
            ' Same narrowing as PrecoLoc_ItensLoc. If 3 was stored it returns 3, and an empty
            ' field throws instead of yielding 0.
            Return _Status_ItensLoc
        End Get
        Set(ByVal value As Byte)
            _Status_ItensLoc = value
        End Set
    End Property


    Public Overridable Property UsrAlt_ItensLoc() As String
        Get
            Return _UsrAlt_ItensLoc
        End Get
        Set(ByVal value As String)
            _UsrAlt_ItensLoc = value
        End Set
    End Property


    Public Overridable Property DataAlt_ItensLoc() As Date
        Get
            Return _DataAlt_ItensLoc
        End Get
        Set(ByVal value As Date)
            _DataAlt_ItensLoc = value
        End Set
    End Property


    Public Overridable Property UsrEntr_ItensLoc() As String
        Get
            Return _UsrEntr_ItensLoc
        End Get
        Set(ByVal value As String)
            _UsrEntr_ItensLoc = value
        End Set
    End Property

    Public Overridable Property UsrDev_ItensLoc() As String
        Get
            Return _UsrDev_ItensLoc
        End Get
        Set(ByVal value As String)
            _UsrDev_ItensLoc = value
        End Set
    End Property

    Public Overridable Property DataEntr_ItensLoc() As DateTime
        Get
            Return _DataEntr_ItensLoc
        End Get
        Set(ByVal value As DateTime)
            _DataEntr_ItensLoc = value
        End Set
    End Property

    Public Overridable Property DataDev_ItensLoc() As DateTime
        Get
            Return _DataDev_ItensLoc
        End Get
        Set(ByVal value As DateTime)
            _DataDev_ItensLoc = value
        End Set
    End Property

    Public Overridable Property Obs_ItensLoc() As String
        Get
            Return _Obs_ItensLoc
        End Get
        Set(ByVal value As String)
            _Obs_ItensLoc = value
        End Set
    End Property


    Public Overridable Property Anexos_ItensLoc() As Byte
        Get
            ' Narrows Byte? to Byte in the same way as Status_ItensLoc, so this read also depends
            ' on a prior set or on the full constructor.
            Return _Anexos_ItensLoc
        End Get
        Set(ByVal value As Byte)
            _Anexos_ItensLoc = value
        End Set
    End Property

    Public Overridable Property UsrReceb_ItensLoc() As String
        Get
            Return _UsrReceb_ItensLoc
        End Get
        Set(ByVal value As String)
            _UsrReceb_ItensLoc = value
        End Set
    End Property

    Public Overridable Property DataReceb_ItensLoc() As Date
        Get
            Return _DataReceb_ItensLoc
        End Get
        Set(ByVal value As Date)
            ' DataReceb_ItensLoc and DataCadReceb_ItensLoc live in separate fields. Setting one
            ' never changes the other.
            _DataReceb_ItensLoc = value
        End Set
    End Property

    Public Overridable Property DataCadReceb_ItensLoc() As Date
        Get
            Return _DataCadReceb_ItensLoc
        End Get
        Set(ByVal value As Date)
            _DataCadReceb_ItensLoc = value
        End Set
    End Property

    Public Overridable Property ObsReceb_ItensLoc() As String
        Get
            Return _ObsReceb_ItensLoc
        End Get
        Set(ByVal value As String)
            _ObsReceb_ItensLoc = value
        End Set
    End Property

    Public Overridable Property ObsDev_ItensLoc() As String
        Get
            Return _ObsDev_ItensLoc
        End Get
        Set(ByVal value As String)
            _ObsDev_ItensLoc = value
        End Set
    End Property

    Public Overridable Property CodRespEq_ItensLoc() As Integer
        Get
            Return _CodRespEq_ItensLoc
        End Get
        Set(ByVal value As Integer)
            ' Integer widens into Integer? here, so after any set this property reads back the
            ' same number, including 0 or negatives.
            _CodRespEq_ItensLoc = value
        End Set
    End Property

    Public Overridable Property DataRespEq_ItensLoc() As Date
        Get
            Return _DataRespEq_ItensLoc
        End Get
        Set(ByVal value As Date)
            _DataRespEq_ItensLoc = value
        End Set
    End Property

    Public Overridable Property CodLocArm_ItensLoc() As String
        Get
            Return _CodLocArm_ItensLoc
        End Get
        Set(ByVal value As String)
            _CodLocArm_ItensLoc = value
        End Set
    End Property

    Public Overridable Property QtdeTempoLoc_ItensLoc() As Double
        Get
            ' Unlike PrecoLoc_ItensLoc, this returns 0 before any set instead of throwing, because
            ' the field is a plain Double.
            Return _QtdeTempoLoc_ItensLoc
        End Get
        Set(ByVal value As Double)
            _QtdeTempoLoc_ItensLoc = value
        End Set
    End Property

    Public Overridable Property PrecoLocImprodutivo_Pat() As Double
        Get
            Return _PrecoLocImprodutivo_Pat
        End Get
        Set(value As Double)
            ' The parameter omits ByVal, but VB passes parameters ByVal by default, so this setter
            ' behaves like the others.
            _PrecoLocImprodutivo_Pat = value
        End Set
    End Property

    Public Overridable Property ValorAcresc_ItensLoc() As Double
        Get
            Return _ValorAcresc_ItensLoc
        End Get
        Set(value As Double)
            ' Storing an addition here leaves ValorTotal_ItensLoc unchanged. No property
            ' recalculates it from ValorAcresc or ValorDesc.
            _ValorAcresc_ItensLoc = value
        End Set
    End Property

    Public Overridable Property ValorDesc_ItensLoc() As Double
        Get
            Return _ValorDesc_ItensLoc
        End Get
        Set(value As Double)
            ' The value is stored with its sign as given. A negative discount is kept as is, with
            ' no clamping or check against the other amounts.
            _ValorDesc_ItensLoc = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only. No setter and no constructor parameter feed its backing field.
    ''' </summary>
    Public Overridable ReadOnly Property ValorTotal_ItensLoc() As Double
        Get
            Return _ValorTotal_ItensLoc
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Per-instance cache for the column-name object. It stays Nothing until ColumnNames is first
    ''' called on this instance.
    ''' </summary>
    Private _ColumnNames As _ItensPatLoc.ItensPatLocColumnNames

    ''' <summary>
    ''' Created on first call and reused for this instance afterwards. Shadows hides the base Info
    ''' member only when the reference is typed as this class.
    ''' </summary>
    Public Shadows Function ColumnNames() As _ItensPatLoc.ItensPatLocColumnNames
        ' Only the first call sees Nothing and creates the object. Later calls on the same
        ' instance return that same reference.
        If _ColumnNames Is Nothing Then
            ' Each ItensPatLocInfo builds its own ItensPatLocColumnNames, so two instances never
            ' share the cached object.
            _ColumnNames = New _ItensPatLoc.ItensPatLocColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class
