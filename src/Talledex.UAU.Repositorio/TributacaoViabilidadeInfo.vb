''' <summary>
''' Holds eleven typed values behind Overridable properties, with a ColumnNames accessor that caches
''' its helper object per instance. The full constructor passes every value through the property
''' setters, while the empty constructor leaves all of them at type defaults. AliqBaseCSLL_tribviab,
''' AliqBaseIR_tribviab, LimiteExcedenteIR_tribviab and AliqExcedenteIR_tribviab are stored as
''' Double? but exposed as Double, so each of the four throws on read until it has been assigned.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TributacaoViabilidadeInfo : Inherits Talledex.UAU.DAL.Info

    Private _CodTipoTrib_tribviab As Byte
    Private _NumSet_tribviab As Int16
    Private _NumContEmpreeSet_tribviab As String
    Private _CodEmpreeSet_tribviab As String
    Private _EmpSet_tribviab As Int16
    ''' <summary>
    ''' This field and the next three are nullable and have no value after the empty constructor.
    ''' The full constructor's parameters and the setters are plain Double, so once the fields are
    ''' set, nothing in this class returns them to empty.
    ''' </summary>
    Private _AliqBaseCSLL_tribviab As Double?
    Private _AliqBaseIR_tribviab As Double?
    Private _LimiteExcedenteIR_tribviab As Double?
    Private _AliqExcedenteIR_tribviab As Double?
    Private _UsrAlt_tribviab As String
    Private _DataAlt_tribviab As DateTime

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Me. targets each property, since the parameters share the property names. Each assignment
    ''' runs an Overridable setter, so a subclass override executes here before the subclass
    ''' constructor body, and all four nullable fields always receive a value.
    ''' </summary>
    Public Sub New(ByVal CodTipoTrib_tribviab As Byte, ByVal NumSet_tribviab As Int16, ByVal NumContEmpreeSet_tribviab As String, ByVal CodEmpreeSet_tribviab As String, ByVal EmpSet_tribviab As Int16, ByVal AliqBaseCSLL_tribviab As Double, ByVal AliqBaseIR_tribviab As Double, ByVal LimiteExcedenteIR_tribviab As Double, ByVal AliqExcedenteIR_tribviab As Double, ByVal UsrAlt_tribviab As String, ByVal DataAlt_tribviab As DateTime)
        Me.CodTipoTrib_tribviab = CodTipoTrib_tribviab
        Me.NumSet_tribviab = NumSet_tribviab
        Me.NumContEmpreeSet_tribviab = NumContEmpreeSet_tribviab
        Me.CodEmpreeSet_tribviab = CodEmpreeSet_tribviab
        Me.EmpSet_tribviab = EmpSet_tribviab
        Me.AliqBaseCSLL_tribviab = AliqBaseCSLL_tribviab
        Me.AliqBaseIR_tribviab = AliqBaseIR_tribviab
        Me.LimiteExcedenteIR_tribviab = LimiteExcedenteIR_tribviab
        Me.AliqExcedenteIR_tribviab = AliqExcedenteIR_tribviab
        Me.UsrAlt_tribviab = UsrAlt_tribviab
        Me.DataAlt_tribviab = DataAlt_tribviab
    End Sub

    Public Overridable Property CodTipoTrib_tribviab() As Byte
        Get
            Return Me._CodTipoTrib_tribviab
        End Get
        Set(ByVal Value As Byte)
            Me._CodTipoTrib_tribviab = Value
        End Set
    End Property

    Public Overridable Property NumSet_tribviab() As Int16
        Get
            Return Me._NumSet_tribviab
        End Get
        Set(ByVal Value As Int16)
            Me._NumSet_tribviab = Value
        End Set
    End Property

    Public Overridable Property NumContEmpreeSet_tribviab() As String
        Get
            Return Me._NumContEmpreeSet_tribviab
        End Get
        Set(ByVal Value As String)
            Me._NumContEmpreeSet_tribviab = Value
        End Set
    End Property

    Public Overridable Property CodEmpreeSet_tribviab() As String
        Get
            Return Me._CodEmpreeSet_tribviab
        End Get
        Set(ByVal Value As String)
            Me._CodEmpreeSet_tribviab = Value
        End Set
    End Property

    Public Overridable Property EmpSet_tribviab() As Int16
        Get
            Return Me._EmpSet_tribviab
        End Get
        Set(ByVal Value As Int16)
            Me._EmpSet_tribviab = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored Double. If the field has no value yet, the conversion from Double? throws
    ''' InvalidOperationException, so after the empty constructor this must be set before it is
    ''' read.
    ''' </summary>
    Public Overridable Property AliqBaseCSLL_tribviab() As Double
        Get
            Return Me._AliqBaseCSLL_tribviab
        End Get
        Set(ByVal Value As Double)
            Me._AliqBaseCSLL_tribviab = Value
        End Set
    End Property

    ''' <summary>
    ''' Same read-before-set rule: an empty Double? field makes this getter throw instead of
    ''' returning 0.
    ''' </summary>
    Public Overridable Property AliqBaseIR_tribviab() As Double
        Get
            Return Me._AliqBaseIR_tribviab
        End Get
        Set(ByVal Value As Double)
            Me._AliqBaseIR_tribviab = Value
        End Set
    End Property

    ''' <summary>
    ''' Same read-before-set rule as the two properties above.
    ''' </summary>
    Public Overridable Property LimiteExcedenteIR_tribviab() As Double
        Get
            Return Me._LimiteExcedenteIR_tribviab
        End Get
        Set(ByVal Value As Double)
            Me._LimiteExcedenteIR_tribviab = Value
        End Set
    End Property

    ''' <summary>
    ''' Same read-before-set rule as the three properties above.
    ''' </summary>
    Public Overridable Property AliqExcedenteIR_tribviab() As Double
        Get
            Return Me._AliqExcedenteIR_tribviab
        End Get
        Set(ByVal Value As Double)
            Me._AliqExcedenteIR_tribviab = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_tribviab() As String
        Get
            Return Me._UsrAlt_tribviab
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_tribviab = Value
        End Set
    End Property

    Public Overridable Property DataAlt_tribviab() As DateTime
        Get
            Return Me._DataAlt_tribviab
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAlt_tribviab = Value
        End Set
    End Property

    ''' <summary>
    ''' The Static local is per instance, so each object creates its
    ''' TributacaoViabilidadeColumnNames on the first call and reuses it on later calls.
    ''' </summary>
    Public Function ColumnNames() As _TributacaoViabilidade.TributacaoViabilidadeColumnNames
        Static cache As _TributacaoViabilidade.TributacaoViabilidadeColumnNames
        If cache Is Nothing Then cache = New _TributacaoViabilidade.TributacaoViabilidadeColumnNames()
        Return cache
    End Function

End Class
