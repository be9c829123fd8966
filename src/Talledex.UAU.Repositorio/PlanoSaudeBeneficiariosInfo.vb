' Holds fifteen values as a data object deriving from Talledex.UAU.DAL.Info, each property reading
' and writing one private field without checks. Six of them, CodFunc_psb, CodDep_psb,
' DataTermino_psb, DtVencCarteira_psb, DataAdesao_psb and Anexos_psb, sit on Nullable fields
' behind non-nullable properties: they start with no value, any read before a set throws
' InvalidOperationException, and once set they cannot be cleared through this class. The
' fifteen-argument constructor sets every field, so objects built that way never throw on read,
' while objects built empty must be filled before those six are touched.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeBeneficiariosInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Properties"
    Private _CodPlano_psb As Int32
    Public Overridable Property CodPlano_psb As Int32
        Get
            Return _CodPlano_psb
        End Get
        Set(ByVal Value As Int32)
            _CodPlano_psb = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns .Value and this class offers no HasValue check, so a caller can only find
    ''' out that CodFunc_psb was never set by the exception the read throws.
    ''' </summary>
    Private _CodFunc_psb As Nullable(Of Int32)
    Public Overridable Property CodFunc_psb As Int32
        Get
            Return _CodFunc_psb.Value
        End Get
        Set(ByVal Value As Int32)
            _CodFunc_psb = Value
        End Set
    End Property

    ''' <summary>
    ''' Same behaviour as CodFunc_psb: empty until set, and after that always holding some Int32.
    ''' </summary>
    Private _CodDep_psb As Nullable(Of Int32)
    Public Overridable Property CodDep_psb As Int32
        Get
            Return _CodDep_psb.Value
        End Get
        Set(ByVal Value As Int32)
            _CodDep_psb = Value
        End Set
    End Property

    Private _Matricula_psb As String
    Public Overridable Property Matricula_psb As String
        Get
            Return _Matricula_psb
        End Get
        Set(ByVal Value As String)
            _Matricula_psb = Value
        End Set
    End Property

    Private _DataInicio_psb As DateTime
    Public Overridable Property DataInicio_psb As DateTime
        Get
            Return _DataInicio_psb
        End Get
        Set(ByVal Value As DateTime)
            _DataInicio_psb = Value
        End Set
    End Property

    ''' <summary>
    ''' DataTermino_psb is nullable while DataInicio_psb above is a plain DateTime, so on an empty
    ''' object an unset start reads as DateTime.MinValue but an unset end throws.
    ''' </summary>
    Private _DataTermino_psb As Nullable(Of DateTime)
    Public Overridable Property DataTermino_psb As DateTime
        Get
            Return _DataTermino_psb.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataTermino_psb = Value
        End Set
    End Property

    ''' <summary>
    ''' No range check on set; any Double, negative or fractional, is stored exactly as given.
    ''' </summary>
    Private _Perc_psb As Double
    Public Overridable Property Perc_psb As Double
        Get
            Return _Perc_psb
        End Get
        Set(ByVal Value As Double)
            _Perc_psb = Value
        End Set
    End Property

    Private _Cod_psb As Int32
    Public Overridable Property Cod_psb As Int32
        Get
            Return _Cod_psb
        End Get
        Set(ByVal Value As Int32)
            _Cod_psb = Value
        End Set
    End Property

    Private _DataAlt_psb As DateTime
    Public Overridable Property DataAlt_psb As DateTime
        Get
            Return _DataAlt_psb
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_psb = Value
        End Set
    End Property

    Private _UsrAlt_psb As String
    Public Overridable Property UsrAlt_psb As String
        Get
            Return _UsrAlt_psb
        End Get
        Set(ByVal Value As String)
            _UsrAlt_psb = Value
        End Set
    End Property

    ''' <summary>
    ''' Like DataAdesao_psb below, this date has a no-value state on the field but not on the
    ''' property, so an empty object throws here.
    ''' </summary>
    Private _DtVencCarteira_psb As Nullable(Of DateTime)
    Public Overridable Property DtVencCarteira_psb As DateTime
        Get
            Return _DtVencCarteira_psb.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtVencCarteira_psb = Value
        End Set
    End Property

    Private _DataAdesao_psb As Nullable(Of DateTime)
    Public Overridable Property DataAdesao_psb As DateTime
        Get
            Return _DataAdesao_psb.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAdesao_psb = Value
        End Set
    End Property

    Private _NumCapRh_psb As Int32
    Public Overridable Property NumCapRh_psb As Int32
        Get
            Return _NumCapRh_psb
        End Get
        Set(ByVal Value As Int32)
            _NumCapRh_psb = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte backing limits values to 0 through 255; the Nullable wrapper adds a separate no-value
    ''' state on top of that range.
    ''' </summary>
    Private _Anexos_psb As Nullable(Of Byte)
    Public Overridable Property Anexos_psb As Byte
        Get
            Return _Anexos_psb.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_psb = Value
        End Set
    End Property

    Private _MudarFaixa_psb As Int32
    Public Overridable Property MudarFaixa_psb As Int32
        Get
            Return _MudarFaixa_psb
        End Get
        Set(ByVal Value As Int32)
            _MudarFaixa_psb = Value
        End Set
    End Property

#Region "ColumnNames"
    Public Function ColumnNames() As _PlanoSaudeBeneficiarios.PlanoSaudeBeneficiariosColumnNames
        ' The column-names object is created on the first call for this instance and then reused.
        Static cols As _PlanoSaudeBeneficiarios.PlanoSaudeBeneficiariosColumnNames
        If cols Is Nothing Then
            cols = New _PlanoSaudeBeneficiarios.PlanoSaudeBeneficiariosColumnNames
        End If
        Return cols
    End Function
#End Region

#End Region

#Region "Constructors"

    Public Sub New()

    End Sub

    Public Sub New(ByVal CodPlano_psb As Int32, ByVal CodFunc_psb As Int32, ByVal CodDep_psb As Int32, ByVal Matricula_psb As String, ByVal DataInicio_psb As DateTime, ByVal DataTermino_psb As DateTime, ByVal Perc_psb As Double, ByVal Cod_psb As Int32, ByVal DataAlt_psb As DateTime, ByVal UsrAlt_psb As String, ByVal DtVencCarteira_psb As DateTime, ByVal DataAdesao_psb As DateTime, ByVal NumCapRh_psb As Int32, ByVal Anexos_psb As Byte, ByVal MudarFaixa_psb As Int32)
        ' Three of the date parameters feed Nullable fields, and the constructor gives each of
        ' them a value, so a caller with no end or due date must still pass some DateTime here or
        ' build the object empty and leave those properties unset.
        Me.CodPlano_psb = CodPlano_psb
        Me.CodFunc_psb = CodFunc_psb
        Me.CodDep_psb = CodDep_psb
        Me.Matricula_psb = Matricula_psb
        Me.DataInicio_psb = DataInicio_psb
        Me.DataTermino_psb = DataTermino_psb
        Me.Perc_psb = Perc_psb
        Me.Cod_psb = Cod_psb
        Me.DataAlt_psb = DataAlt_psb
        Me.UsrAlt_psb = UsrAlt_psb
        Me.DtVencCarteira_psb = DtVencCarteira_psb
        Me.DataAdesao_psb = DataAdesao_psb
        Me.NumCapRh_psb = NumCapRh_psb
        Me.Anexos_psb = Anexos_psb
        Me.MudarFaixa_psb = MudarFaixa_psb
    End Sub

#End Region

End Class
