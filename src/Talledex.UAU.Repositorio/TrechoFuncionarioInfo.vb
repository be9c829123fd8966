''' <summary>
''' Holds five typed values behind Overridable properties, set one at a time after the empty
''' constructor or all together through the full constructor, with a ColumnNames accessor that
''' caches its helper per instance. All fields are non-nullable, so every property can be read at
''' any time: after the empty constructor the string properties read Nothing, the numbers 0 and
''' DataAlt_TrecFunc DateTime.MinValue.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TrechoFuncionarioInfo : Inherits Talledex.UAU.DAL.Info

    Private _NumTrec_TrecFunc As Int32
    Private _NumCapRH_TrecFunc As Int32
    Private _Qtde_TrecFunc As Double
    Private _DataAlt_TrecFunc As DateTime
    Private _UsrAlt_TrecFunc As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Routes each value through the Overridable setters, so a subclass's override of a setter runs
    ''' here before the subclass constructor body. Me. is required because each parameter has the
    ''' same name as its property.
    ''' </summary>
    Public Sub New(ByVal NumTrec_TrecFunc As Int32, ByVal NumCapRH_TrecFunc As Int32, ByVal Qtde_TrecFunc As Double, ByVal DataAlt_TrecFunc As DateTime, ByVal UsrAlt_TrecFunc As String)
        Me.NumTrec_TrecFunc = NumTrec_TrecFunc
        Me.NumCapRH_TrecFunc = NumCapRH_TrecFunc
        Me.Qtde_TrecFunc = Qtde_TrecFunc
        Me.DataAlt_TrecFunc = DataAlt_TrecFunc
        Me.UsrAlt_TrecFunc = UsrAlt_TrecFunc
    End Sub

    Public Overridable Property NumTrec_TrecFunc() As Int32
        Get
            Return Me._NumTrec_TrecFunc
        End Get
        Set(ByVal Value As Int32)
            Me._NumTrec_TrecFunc = Value
        End Set
    End Property

    Public Overridable Property NumCapRH_TrecFunc() As Int32
        Get
            Return Me._NumCapRH_TrecFunc
        End Get
        Set(ByVal Value As Int32)
            Me._NumCapRH_TrecFunc = Value
        End Set
    End Property

    Public Overridable Property Qtde_TrecFunc() As Double
        Get
            Return Me._Qtde_TrecFunc
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_TrecFunc = Value
        End Set
    End Property

    Public Overridable Property DataAlt_TrecFunc() As DateTime
        Get
            Return Me._DataAlt_TrecFunc
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAlt_TrecFunc = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_TrecFunc() As String
        Get
            Return Me._UsrAlt_TrecFunc
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_TrecFunc = Value
        End Set
    End Property

    ''' <summary>
    ''' The Static cache is per instance because the method is not Shared. The first call creates
    ''' the TrechoFuncionarioColumnNames and later calls return that same object.
    ''' </summary>
    Public Function ColumnNames() As _TrechoFuncionario.TrechoFuncionarioColumnNames
        Static cache As _TrechoFuncionario.TrechoFuncionarioColumnNames
        If cache Is Nothing Then cache = New _TrechoFuncionario.TrechoFuncionarioColumnNames()
        Return cache
    End Function

End Class
