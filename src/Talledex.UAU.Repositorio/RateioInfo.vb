' Holds three record types whose values other code fills and reads through public properties; none
' of them computes anything. Each class keeps its values in protected fields behind Overridable
' properties. Each offers an empty constructor and a constructor that sets every property in one
' positional call, and each hands out a column-names object from its own namespace, created on
' first request and then reused. Several backing fields are Nullable while their properties expose
' the plain type, so those properties must be assigned, through the full constructor or a setter,
' before they are read. The ClassInterface attribute exposes each class to COM clients.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
#Region "INICIO RATEIO CALCULO"
''' <summary>
''' AutoDual has the runtime generate a dual class interface from the public members, so COM clients
''' can bind early or late; adding, removing or reordering public members changes that generated
''' interface for COM callers already built against it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RateioCalculoInfo
    Inherits Info

#Region "Constructors"

    ''' <summary>
    ''' Leaves every field at its default: numbers 0, Boolean False, strings Nothing, plain DateTime
    ''' fields DateTime.MinValue, and Nullable fields with no value. The properties backed by
    ''' Nullable fields therefore cannot be read until they are set.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the properties rather than the fields, so any subclass override of a setter
    ''' also runs here. After this call every Nullable field holds a value. The arguments follow the
    ''' declaration order of the properties below, and many share a type (nine Doubles in a row near
    ''' the end), so the compiler will not catch two arguments passed in each other's place.
    ''' </summary>
    Public Sub New(ByVal Num_RatCalc As Int32, ByVal Empresa_RatCalc As Int16, ByVal Obra_RatCalc As String, ByVal NumCapRH_RatCalc As Int32, ByVal DataFolha_RatCalc As DateTime, ByVal TipoProcesso_RatCalc As Boolean, ByVal NumProc_RatCalc As Int32, ByVal ValorProcesso_RatCalc As Double, ByVal Porcentual_RatCalc As Double, ByVal DataPrevistaPgto_RatCalc As DateTime, ByVal DataPgto_RatCalc As DateTime, ByVal ChequeNominal_RatCalc As String, ByVal CodTv_RatCalc As String, ByVal ValorTribInss_RatCalc As Double, ByVal ValorTribIrrf_RatCalc As Double, ByVal ValorTribFGTS_RatCalc As Double, ByVal ValorFGTS_RatCalc As Double, ByVal ValorDepFPAS_RatCalc As Double, ByVal ValorFgtsD_RatCalc As Double, ByVal ValorTribFgtsD_RatCalc As Double, ByVal ValorTribInssD_RatCalc As Double, ByVal ValorTribIrrfD_RatCalc As Double, ByVal CodPesFav_RatCalc As Int32)
        Me.Num_RatCalc = Num_RatCalc
        Me.Empresa_RatCalc = Empresa_RatCalc
        Me.Obra_RatCalc = Obra_RatCalc
        Me.NumCapRH_RatCalc = NumCapRH_RatCalc
        Me.DataFolha_RatCalc = DataFolha_RatCalc
        Me.TipoProcesso_RatCalc = TipoProcesso_RatCalc
        Me.NumProc_RatCalc = NumProc_RatCalc
        Me.ValorProcesso_RatCalc = ValorProcesso_RatCalc
        Me.Porcentual_RatCalc = Porcentual_RatCalc
        Me.DataPrevistaPgto_RatCalc = DataPrevistaPgto_RatCalc
        Me.DataPgto_RatCalc = DataPgto_RatCalc
        Me.ChequeNominal_RatCalc = ChequeNominal_RatCalc
        Me.CodTv_RatCalc = CodTv_RatCalc
        Me.ValorTribInss_RatCalc = ValorTribInss_RatCalc
        Me.ValorTribIrrf_RatCalc = ValorTribIrrf_RatCalc
        Me.ValorTribFGTS_RatCalc = ValorTribFGTS_RatCalc
        Me.ValorFGTS_RatCalc = ValorFGTS_RatCalc
        Me.ValorDepFPAS_RatCalc = ValorDepFPAS_RatCalc
        Me.ValorFgtsD_RatCalc = ValorFgtsD_RatCalc
        Me.ValorTribFgtsD_RatCalc = ValorTribFgtsD_RatCalc
        Me.ValorTribInssD_RatCalc = ValorTribInssD_RatCalc
        Me.ValorTribIrrfD_RatCalc = ValorTribIrrfD_RatCalc
        Me.CodPesFav_RatCalc = CodPesFav_RatCalc
    End Sub

#End Region

#Region "Properties"

    Protected _Num_RatCalc As Int32
    Public Overridable Property Num_RatCalc() As Int32
        Get
            Return _Num_RatCalc
        End Get
        Set(ByVal Value As Int32)
            _Num_RatCalc = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Nullable(Of Int16) while the property is Int16. The setter wraps the value, so 3
    ''' becomes a Nullable holding 3, and the getter converts it back. That conversion throws
    ''' InvalidOperationException if nothing was ever assigned. The same applies to every
    ''' Nullable-backed property below.
    ''' </summary>
    Protected _Empresa_RatCalc As Nullable(Of Int16)
    Public Overridable Property Empresa_RatCalc() As Int16
        Get
            Return _Empresa_RatCalc
        End Get
        Set(ByVal Value As Int16)
            _Empresa_RatCalc = Value
        End Set
    End Property

    Protected _Obra_RatCalc As String
    Public Overridable Property Obra_RatCalc() As String
        Get
            Return _Obra_RatCalc
        End Get
        Set(ByVal Value As String)
            _Obra_RatCalc = Value
        End Set
    End Property

    Protected _NumCapRH_RatCalc As Int32
    Public Overridable Property NumCapRH_RatCalc() As Int32
        Get
            Return _NumCapRH_RatCalc
        End Get
        Set(ByVal Value As Int32)
            _NumCapRH_RatCalc = Value
        End Set
    End Property

    Protected _DataFolha_RatCalc As DateTime
    Public Overridable Property DataFolha_RatCalc() As DateTime
        Get
            Return _DataFolha_RatCalc
        End Get
        Set(ByVal Value As DateTime)
            _DataFolha_RatCalc = Value
        End Set
    End Property

    Protected _TipoProcesso_RatCalc As Boolean
    Public Overridable Property TipoProcesso_RatCalc() As Boolean
        Get
            Return _TipoProcesso_RatCalc
        End Get
        Set(ByVal Value As Boolean)
            _TipoProcesso_RatCalc = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable-backed like Empresa_RatCalc. The setter only takes a plain Int32, so once assigned
    ''' the field can never become empty again through this property.
    ''' </summary>
    Protected _NumProc_RatCalc As Nullable(Of Int32)
    Public Overridable Property NumProc_RatCalc() As Int32
        Get
            Return _NumProc_RatCalc
        End Get
        Set(ByVal Value As Int32)
            _NumProc_RatCalc = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Double, so an unset value reads as 0 instead of throwing.
    ''' </summary>
    Protected _ValorProcesso_RatCalc As Double
    Public Overridable Property ValorProcesso_RatCalc() As Double
        Get
            Return _ValorProcesso_RatCalc
        End Get
        Set(ByVal Value As Double)
            _ValorProcesso_RatCalc = Value
        End Set
    End Property

    Protected _Porcentual_RatCalc As Double
    Public Overridable Property Porcentual_RatCalc() As Double
        Get
            Return _Porcentual_RatCalc
        End Get
        Set(ByVal Value As Double)
            _Porcentual_RatCalc = Value
        End Set
    End Property

    Protected _DataPrevistaPgto_RatCalc As DateTime
    Public Overridable Property DataPrevistaPgto_RatCalc() As DateTime
        Get
            Return _DataPrevistaPgto_RatCalc
        End Get
        Set(ByVal Value As DateTime)
            _DataPrevistaPgto_RatCalc = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike DataPrevistaPgto_RatCalc, which reads as DateTime.MinValue when unset, this property
    ''' throws on read until assigned, because its field is Nullable.
    ''' </summary>
    Protected _DataPgto_RatCalc As Nullable(Of DateTime)
    Public Overridable Property DataPgto_RatCalc() As DateTime
        Get
            Return _DataPgto_RatCalc
        End Get
        Set(ByVal Value As DateTime)
            _DataPgto_RatCalc = Value
        End Set
    End Property

    Protected _ChequeNominal_RatCalc As String
    Public Overridable Property ChequeNominal_RatCalc() As String
        Get
            Return _ChequeNominal_RatCalc
        End Get
        Set(ByVal Value As String)
            _ChequeNominal_RatCalc = Value
        End Set
    End Property

    Protected _CodTv_RatCalc As String
    Public Overridable Property CodTv_RatCalc() As String
        Get
            Return _CodTv_RatCalc
        End Get
        Set(ByVal Value As String)
            _CodTv_RatCalc = Value
        End Set
    End Property

    ''' <summary>
    ''' This field and the eight after it, through ValorTribIrrfD_RatCalc, are all Nullable(Of
    ''' Double). Each one must be set before its property is read. By contrast,
    ''' ValorProcesso_RatCalc and Porcentual_RatCalc read as 0 when unset.
    ''' </summary>
    Protected _ValorTribInss_RatCalc As Nullable(Of Double)
    Public Overridable Property ValorTribInss_RatCalc() As Double
        Get
            Return _ValorTribInss_RatCalc
        End Get
        Set(ByVal Value As Double)
            _ValorTribInss_RatCalc = Value
        End Set
    End Property

    Protected _ValorTribIrrf_RatCalc As Nullable(Of Double)
    Public Overridable Property ValorTribIrrf_RatCalc() As Double
        Get
            Return _ValorTribIrrf_RatCalc
        End Get
        Set(ByVal Value As Double)
            _ValorTribIrrf_RatCalc = Value
        End Set
    End Property

    Protected _ValorTribFGTS_RatCalc As Nullable(Of Double)
    Public Overridable Property ValorTribFGTS_RatCalc() As Double
        Get
            Return _ValorTribFGTS_RatCalc
        End Get
        Set(ByVal Value As Double)
            _ValorTribFGTS_RatCalc = Value
        End Set
    End Property

    Protected _ValorFGTS_RatCalc As Nullable(Of Double)
    Public Overridable Property ValorFGTS_RatCalc() As Double
        Get
            Return _ValorFGTS_RatCalc
        End Get
        Set(ByVal Value As Double)
            _ValorFGTS_RatCalc = Value
        End Set
    End Property

    Protected _ValorDepFPAS_RatCalc As Nullable(Of Double)
    Public Overridable Property ValorDepFPAS_RatCalc() As Double
        Get
            Return _ValorDepFPAS_RatCalc
        End Get
        Set(ByVal Value As Double)
            _ValorDepFPAS_RatCalc = Value
        End Set
    End Property

    Protected _ValorFgtsD_RatCalc As Nullable(Of Double)
    Public Overridable Property ValorFgtsD_RatCalc() As Double
        Get
            Return _ValorFgtsD_RatCalc
        End Get
        Set(ByVal Value As Double)
            _ValorFgtsD_RatCalc = Value
        End Set
    End Property

    Protected _ValorTribFgtsD_RatCalc As Nullable(Of Double)
    Public Overridable Property ValorTribFgtsD_RatCalc() As Double
        Get
            Return _ValorTribFgtsD_RatCalc
        End Get
        Set(ByVal Value As Double)
            _ValorTribFgtsD_RatCalc = Value
        End Set
    End Property

    Protected _ValorTribInssD_RatCalc As Nullable(Of Double)
    Public Overridable Property ValorTribInssD_RatCalc() As Double
        Get
            Return _ValorTribInssD_RatCalc
        End Get
        Set(ByVal Value As Double)
            _ValorTribInssD_RatCalc = Value
        End Set
    End Property

    Protected _ValorTribIrrfD_RatCalc As Nullable(Of Double)
    Public Overridable Property ValorTribIrrfD_RatCalc() As Double
        Get
            Return _ValorTribIrrfD_RatCalc
        End Get
        Set(ByVal Value As Double)
            _ValorTribIrrfD_RatCalc = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Int32), so an unset CodPesFav_RatCalc throws on read rather than returning 0.
    ''' </summary>
    Protected _CodPesFav_RatCalc As Nullable(Of Int32)
    Public Overridable Property CodPesFav_RatCalc() As Int32
        Get
            Return _CodPesFav_RatCalc
        End Get
        Set(ByVal Value As Int32)
            _CodPesFav_RatCalc = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Cache for ColumnNames; stays Nothing until the first call.
    ''' </summary>
    Private cll As Talledex.UAU.Repositorio._RateioCalculo.RateioCalculoColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._RateioCalculo.RateioCalculoColumnNames
        ' The object is created on first use only. Later calls return the same instance, so every
        ' caller on this record shares one object.
        If Me.cll Is Nothing Then Me.cll = New Talledex.UAU.Repositorio._RateioCalculo.RateioCalculoColumnNames()
        Return Me.cll
    End Function

#End Region

End Class
#End Region

#Region "INICIO RATEIO DECTERC"
''' <summary>
''' Same shape as RateioCalculoInfo with the _RatDecTerc suffix, but it lacks the four D-suffixed
''' values. Its ValorDepFPAS field is a plain Double, so it reads as 0 when unset instead of
''' throwing.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RateioDecTercInfo
    Inherits Info

#Region "Constructors"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' One argument per property, in declaration order. CodPesFav_RatDecTerc comes before
    ''' ValorDepFPAS_RatDecTerc here, the reverse of the RateioCalculoInfo constructor, so code that
    ''' fills both classes cannot share one argument order.
    ''' </summary>
    Public Sub New(ByVal Num_RatDecTerc As Int32, ByVal Empresa_RatDecTerc As Int16, ByVal Obra_RatDecTerc As String, ByVal NumCapRH_RatDecTerc As Int32, ByVal DataFolha_RatDecTerc As DateTime, ByVal TipoProcesso_RatDecTerc As Boolean, ByVal NumProc_RatDecTerc As Int32, ByVal ValorProcesso_RatDecTerc As Double, ByVal Porcentual_RatDecTerc As Double, ByVal DataPrevistaPgto_RatDecTerc As DateTime, ByVal DataPgto_RatDecTerc As DateTime, ByVal ChequeNominal_RatDecTerc As String, ByVal CodTv_RatDecTerc As String, ByVal ValorTribInss_RatDecTerc As Double, ByVal ValorTribIrrf_RatDecTerc As Double, ByVal ValorTribFGTS_RatDecTerc As Double, ByVal ValorFGTS_RatDecTerc As Double, ByVal CodPesFav_RatDecTerc As Int32, ByVal ValorDepFPAS_RatDecTerc As Double)
        Me.Num_RatDecTerc = Num_RatDecTerc
        Me.Empresa_RatDecTerc = Empresa_RatDecTerc
        Me.Obra_RatDecTerc = Obra_RatDecTerc
        Me.NumCapRH_RatDecTerc = NumCapRH_RatDecTerc
        Me.DataFolha_RatDecTerc = DataFolha_RatDecTerc
        Me.TipoProcesso_RatDecTerc = TipoProcesso_RatDecTerc
        Me.NumProc_RatDecTerc = NumProc_RatDecTerc
        Me.ValorProcesso_RatDecTerc = ValorProcesso_RatDecTerc
        Me.Porcentual_RatDecTerc = Porcentual_RatDecTerc
        Me.DataPrevistaPgto_RatDecTerc = DataPrevistaPgto_RatDecTerc
        Me.DataPgto_RatDecTerc = DataPgto_RatDecTerc
        Me.ChequeNominal_RatDecTerc = ChequeNominal_RatDecTerc
        Me.CodTv_RatDecTerc = CodTv_RatDecTerc
        Me.ValorTribInss_RatDecTerc = ValorTribInss_RatDecTerc
        Me.ValorTribIrrf_RatDecTerc = ValorTribIrrf_RatDecTerc
        Me.ValorTribFGTS_RatDecTerc = ValorTribFGTS_RatDecTerc
        Me.ValorFGTS_RatDecTerc = ValorFGTS_RatDecTerc
        Me.CodPesFav_RatDecTerc = CodPesFav_RatDecTerc
        Me.ValorDepFPAS_RatDecTerc = ValorDepFPAS_RatDecTerc
    End Sub

#End Region

#Region "Properties"

    Protected _Num_RatDecTerc As Int32
    Public Overridable Property Num_RatDecTerc() As Int32
        Get
            Return _Num_RatDecTerc
        End Get
        Set(ByVal Value As Int32)
            _Num_RatDecTerc = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Int16) exposed as Int16; reading it before any assignment throws
    ''' InvalidOperationException.
    ''' </summary>
    Protected _Empresa_RatDecTerc As Nullable(Of Int16)
    Public Overridable Property Empresa_RatDecTerc() As Int16
        Get
            Return _Empresa_RatDecTerc
        End Get
        Set(ByVal Value As Int16)
            _Empresa_RatDecTerc = Value
        End Set
    End Property

    Protected _Obra_RatDecTerc As String
    Public Overridable Property Obra_RatDecTerc() As String
        Get
            Return _Obra_RatDecTerc
        End Get
        Set(ByVal Value As String)
            _Obra_RatDecTerc = Value
        End Set
    End Property

    Protected _NumCapRH_RatDecTerc As Int32
    Public Overridable Property NumCapRH_RatDecTerc() As Int32
        Get
            Return _NumCapRH_RatDecTerc
        End Get
        Set(ByVal Value As Int32)
            _NumCapRH_RatDecTerc = Value
        End Set
    End Property

    Protected _DataFolha_RatDecTerc As DateTime
    Public Overridable Property DataFolha_RatDecTerc() As DateTime
        Get
            Return _DataFolha_RatDecTerc
        End Get
        Set(ByVal Value As DateTime)
            _DataFolha_RatDecTerc = Value
        End Set
    End Property

    Protected _TipoProcesso_RatDecTerc As Boolean
    Public Overridable Property TipoProcesso_RatDecTerc() As Boolean
        Get
            Return _TipoProcesso_RatDecTerc
        End Get
        Set(ByVal Value As Boolean)
            _TipoProcesso_RatDecTerc = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable-backed; the empty constructor leaves it without a value until a setter or the full
    ''' constructor runs.
    ''' </summary>
    Protected _NumProc_RatDecTerc As Nullable(Of Int32)
    Public Overridable Property NumProc_RatDecTerc() As Int32
        Get
            Return _NumProc_RatDecTerc
        End Get
        Set(ByVal Value As Int32)
            _NumProc_RatDecTerc = Value
        End Set
    End Property

    Protected _ValorProcesso_RatDecTerc As Double
    Public Overridable Property ValorProcesso_RatDecTerc() As Double
        Get
            Return _ValorProcesso_RatDecTerc
        End Get
        Set(ByVal Value As Double)
            _ValorProcesso_RatDecTerc = Value
        End Set
    End Property

    Protected _Porcentual_RatDecTerc As Double
    Public Overridable Property Porcentual_RatDecTerc() As Double
        Get
            Return _Porcentual_RatDecTerc
        End Get
        Set(ByVal Value As Double)
            _Porcentual_RatDecTerc = Value
        End Set
    End Property

    Protected _DataPrevistaPgto_RatDecTerc As DateTime
    Public Overridable Property DataPrevistaPgto_RatDecTerc() As DateTime
        Get
            Return _DataPrevistaPgto_RatDecTerc
        End Get
        Set(ByVal Value As DateTime)
            _DataPrevistaPgto_RatDecTerc = Value
        End Set
    End Property

    ''' <summary>
    ''' Throws on read until assigned, unlike DataPrevistaPgto_RatDecTerc, which reads as
    ''' DateTime.MinValue.
    ''' </summary>
    Protected _DataPgto_RatDecTerc As Nullable(Of DateTime)
    Public Overridable Property DataPgto_RatDecTerc() As DateTime
        Get
            Return _DataPgto_RatDecTerc
        End Get
        Set(ByVal Value As DateTime)
            _DataPgto_RatDecTerc = Value
        End Set
    End Property

    Protected _ChequeNominal_RatDecTerc As String
    Public Overridable Property ChequeNominal_RatDecTerc() As String
        Get
            Return _ChequeNominal_RatDecTerc
        End Get
        Set(ByVal Value As String)
            _ChequeNominal_RatDecTerc = Value
        End Set
    End Property

    Protected _CodTv_RatDecTerc As String
    Public Overridable Property CodTv_RatDecTerc() As String
        Get
            Return _CodTv_RatDecTerc
        End Get
        Set(ByVal Value As String)
            _CodTv_RatDecTerc = Value
        End Set
    End Property

    ''' <summary>
    ''' This field and the three after it, through ValorFGTS_RatDecTerc, are Nullable(Of Double) and
    ''' must be set before they are read.
    ''' </summary>
    Protected _ValorTribInss_RatDecTerc As Nullable(Of Double)
    Public Overridable Property ValorTribInss_RatDecTerc() As Double
        Get
            Return _ValorTribInss_RatDecTerc
        End Get
        Set(ByVal Value As Double)
            _ValorTribInss_RatDecTerc = Value
        End Set
    End Property

    Protected _ValorTribIrrf_RatDecTerc As Nullable(Of Double)
    Public Overridable Property ValorTribIrrf_RatDecTerc() As Double
        Get
            Return _ValorTribIrrf_RatDecTerc
        End Get
        Set(ByVal Value As Double)
            _ValorTribIrrf_RatDecTerc = Value
        End Set
    End Property

    Protected _ValorTribFGTS_RatDecTerc As Nullable(Of Double)
    Public Overridable Property ValorTribFGTS_RatDecTerc() As Double
        Get
            Return _ValorTribFGTS_RatDecTerc
        End Get
        Set(ByVal Value As Double)
            _ValorTribFGTS_RatDecTerc = Value
        End Set
    End Property

    Protected _ValorFGTS_RatDecTerc As Nullable(Of Double)
    Public Overridable Property ValorFGTS_RatDecTerc() As Double
        Get
            Return _ValorFGTS_RatDecTerc
        End Get
        Set(ByVal Value As Double)
            _ValorFGTS_RatDecTerc = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Int32) exposed as Int32, with the same read-before-set rule.
    ''' </summary>
    Protected _CodPesFav_RatDecTerc As Nullable(Of Int32)
    Public Overridable Property CodPesFav_RatDecTerc() As Int32
        Get
            Return _CodPesFav_RatDecTerc
        End Get
        Set(ByVal Value As Int32)
            _CodPesFav_RatDecTerc = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Double, unlike the Nullable ValorDepFPAS_RatCalc, so an unset value reads as 0.
    ''' </summary>
    Protected _ValorDepFPAS_RatDecTerc As Double
    Public Overridable Property ValorDepFPAS_RatDecTerc() As Double
        Get
            Return _ValorDepFPAS_RatDecTerc
        End Get
        Set(ByVal Value As Double)
            _ValorDepFPAS_RatDecTerc = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Cache for ColumnNames; stays Nothing until the first call.
    ''' </summary>
    Private clm As Talledex.UAU.Repositorio._RateioDecTerc.RateioDecTercColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._RateioDecTerc.RateioDecTercColumnNames
        ' The first call creates the RateioDecTercColumnNames object; every later call on this
        ' record returns that same instance.
        If Me.clm Is Nothing Then Me.clm = New Talledex.UAU.Repositorio._RateioDecTerc.RateioDecTercColumnNames()
        Return Me.clm

    End Function

#End Region

End Class
#End Region

#Region "INICIO RATEIO FERIAS"
''' <summary>
''' Shaped like the other two classes, but NumFer_RatFer (Int16) and DataAnoAq_RatFer replace
''' DataFolha. The only tax value it keeps is ValorTribIrrf_RatFer.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RateioFeriasInfo
    Inherits Info

#Region "Constructors"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sixteen arguments, one per property in declaration order, all assigned through the
    ''' properties. Every Nullable field therefore holds a value afterwards.
    ''' </summary>
    Public Sub New(ByVal Num_RatFer As Int32, ByVal Empresa_RatFer As Int16, ByVal Obra_RatFer As String, ByVal NumCapRH_RatFer As Int32, ByVal NumFer_RatFer As Int16, ByVal DataAnoAq_RatFer As DateTime, ByVal TipoProcesso_RatFer As Boolean, ByVal NumProc_RatFer As Int32, ByVal ValorProcesso_RatFer As Double, ByVal Porcentual_RatFer As Double, ByVal DataPrevistaPgto_RatFer As DateTime, ByVal DataPgto_RatFer As DateTime, ByVal ChequeNominal_RatFer As String, ByVal CodTv_RatFer As String, ByVal ValorTribIrrf_RatFer As Double, ByVal CodPesFav_RatFer As Int32)
        Me.Num_RatFer = Num_RatFer
        Me.Empresa_RatFer = Empresa_RatFer
        Me.Obra_RatFer = Obra_RatFer
        Me.NumCapRH_RatFer = NumCapRH_RatFer
        Me.NumFer_RatFer = NumFer_RatFer
        Me.DataAnoAq_RatFer = DataAnoAq_RatFer
        Me.TipoProcesso_RatFer = TipoProcesso_RatFer
        Me.NumProc_RatFer = NumProc_RatFer
        Me.ValorProcesso_RatFer = ValorProcesso_RatFer
        Me.Porcentual_RatFer = Porcentual_RatFer
        Me.DataPrevistaPgto_RatFer = DataPrevistaPgto_RatFer
        Me.DataPgto_RatFer = DataPgto_RatFer
        Me.ChequeNominal_RatFer = ChequeNominal_RatFer
        Me.CodTv_RatFer = CodTv_RatFer
        Me.ValorTribIrrf_RatFer = ValorTribIrrf_RatFer
        Me.CodPesFav_RatFer = CodPesFav_RatFer
    End Sub

#End Region

#Region "Properties"

    Protected _Num_RatFer As Int32
    Public Overridable Property Num_RatFer() As Int32
        Get
            Return _Num_RatFer
        End Get
        Set(ByVal Value As Int32)
            _Num_RatFer = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Int16) exposed as Int16; reading it before assignment throws
    ''' InvalidOperationException.
    ''' </summary>
    Protected _Empresa_RatFer As Nullable(Of Int16)
    Public Overridable Property Empresa_RatFer() As Int16
        Get
            Return _Empresa_RatFer
        End Get
        Set(ByVal Value As Int16)
            _Empresa_RatFer = Value
        End Set
    End Property

    Protected _Obra_RatFer As String
    Public Overridable Property Obra_RatFer() As String
        Get
            Return _Obra_RatFer
        End Get
        Set(ByVal Value As String)
            _Obra_RatFer = Value
        End Set
    End Property

    Protected _NumCapRH_RatFer As Int32
    Public Overridable Property NumCapRH_RatFer() As Int32
        Get
            Return _NumCapRH_RatFer
        End Get
        Set(ByVal Value As Int32)
            _NumCapRH_RatFer = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Int16, so it reads as 0 when unset, while Empresa_RatFer, of the same type, throws.
    ''' </summary>
    Protected _NumFer_RatFer As Int16
    Public Overridable Property NumFer_RatFer() As Int16
        Get
            Return _NumFer_RatFer
        End Get
        Set(ByVal Value As Int16)
            _NumFer_RatFer = Value
        End Set
    End Property

    Protected _DataAnoAq_RatFer As DateTime
    Public Overridable Property DataAnoAq_RatFer() As DateTime
        Get
            Return _DataAnoAq_RatFer
        End Get
        Set(ByVal Value As DateTime)
            _DataAnoAq_RatFer = Value
        End Set
    End Property

    Protected _TipoProcesso_RatFer As Boolean
    Public Overridable Property TipoProcesso_RatFer() As Boolean
        Get
            Return _TipoProcesso_RatFer
        End Get
        Set(ByVal Value As Boolean)
            _TipoProcesso_RatFer = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable-backed; it has no value after the empty constructor until it is assigned.
    ''' </summary>
    Protected _NumProc_RatFer As Nullable(Of Int32)
    Public Overridable Property NumProc_RatFer() As Int32
        Get
            Return _NumProc_RatFer
        End Get
        Set(ByVal Value As Int32)
            _NumProc_RatFer = Value
        End Set
    End Property

    Protected _ValorProcesso_RatFer As Double
    Public Overridable Property ValorProcesso_RatFer() As Double
        Get
            Return _ValorProcesso_RatFer
        End Get
        Set(ByVal Value As Double)
            _ValorProcesso_RatFer = Value
        End Set
    End Property

    Protected _Porcentual_RatFer As Double
    Public Overridable Property Porcentual_RatFer() As Double
        Get
            Return _Porcentual_RatFer
        End Get
        Set(ByVal Value As Double)
            _Porcentual_RatFer = Value
        End Set
    End Property

    Protected _DataPrevistaPgto_RatFer As DateTime
    Public Overridable Property DataPrevistaPgto_RatFer() As DateTime
        Get
            Return _DataPrevistaPgto_RatFer
        End Get
        Set(ByVal Value As DateTime)
            _DataPrevistaPgto_RatFer = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so unlike DataPrevistaPgto_RatFer it throws on read until a date is assigned.
    ''' </summary>
    Protected _DataPgto_RatFer As Nullable(Of DateTime)
    Public Overridable Property DataPgto_RatFer() As DateTime
        Get
            Return _DataPgto_RatFer
        End Get
        Set(ByVal Value As DateTime)
            _DataPgto_RatFer = Value
        End Set
    End Property

    Protected _ChequeNominal_RatFer As String
    Public Overridable Property ChequeNominal_RatFer() As String
        Get
            Return _ChequeNominal_RatFer
        End Get
        Set(ByVal Value As String)
            _ChequeNominal_RatFer = Value
        End Set
    End Property

    Protected _CodTv_RatFer As String
    Public Overridable Property CodTv_RatFer() As String
        Get
            Return _CodTv_RatFer
        End Get
        Set(ByVal Value As String)
            _CodTv_RatFer = Value
        End Set
    End Property

    ''' <summary>
    ''' The only tax value on this class; it is Nullable(Of Double) and must be set before it is
    ''' read.
    ''' </summary>
    Protected _ValorTribIrrf_RatFer As Nullable(Of Double)
    Public Overridable Property ValorTribIrrf_RatFer() As Double
        Get
            Return _ValorTribIrrf_RatFer
        End Get
        Set(ByVal Value As Double)
            _ValorTribIrrf_RatFer = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Int32) exposed as Int32, with the same read-before-set rule.
    ''' </summary>
    Protected _CodPesFav_RatFer As Nullable(Of Int32)
    Public Overridable Property CodPesFav_RatFer() As Int32
        Get
            Return _CodPesFav_RatFer
        End Get
        Set(ByVal Value As Int32)
            _CodPesFav_RatFer = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Cache for ColumnNames; stays Nothing until the first call.
    ''' </summary>
    Private cln As Talledex.UAU.Repositorio._RateioFerias.RateioFeriasColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._RateioFerias.RateioFeriasColumnNames
        ' The object is created on first use only; later calls on this record return the same
        ' RateioFeriasColumnNames instance.
        If Me.cln Is Nothing Then Me.cln = New Talledex.UAU.Repositorio._RateioFerias.RateioFeriasColumnNames()
        Return Me.cln
    End Function

#End Region

End Class
#End Region
