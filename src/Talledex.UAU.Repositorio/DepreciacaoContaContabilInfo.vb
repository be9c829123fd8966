''' <summary>
''' Carries one record of three strings, two Shorts and a Date behind Overridable properties on the
''' Info base class, marked for COM with an AutoDual class interface. Every backing field is a plain
''' type, so no getter here fails on read. Unset values come back as Nothing, 0 or #1/1/0001#.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DepreciacaoContaContabilInfo
    Inherits Talledex.UAU.DAL.Info

    Private _CodDep_depcc As String


    ''' <summary>
    ''' NumMscPlc_depcc and AnoPlc_depcc are both Short, limited to -32768 through 32767.
    ''' </summary>
    Private _NumMscPlc_depcc As Short


    Private _AnoPlc_depcc As Short


    Private _ContaPlc_depcc As String


    Private _DataCad_depcc As Date


    Private _UsrCad_depcc As String


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Parameters follow field declaration order, with DataCad_depcc before UsrCad_depcc. Each
    ''' value goes through its Overridable setter, so subclass overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal CodDep_depcc As String, ByVal NumMscPlc_depcc As Short, ByVal AnoPlc_depcc As Short, ByVal ContaPlc_depcc As String, ByVal DataCad_depcc As Date, ByVal UsrCad_depcc As String)
        Me.CodDep_depcc = CodDep_depcc

        Me.NumMscPlc_depcc = NumMscPlc_depcc

        Me.AnoPlc_depcc = AnoPlc_depcc

        Me.ContaPlc_depcc = ContaPlc_depcc

        Me.DataCad_depcc = DataCad_depcc

        Me.UsrCad_depcc = UsrCad_depcc

    End Sub

    Public Overridable Property CodDep_depcc() As String
        Get
            Return Me._CodDep_depcc
        End Get
        Set(ByVal Value As String)
            Me._CodDep_depcc = Value
        End Set
    End Property

    Public Overridable Property NumMscPlc_depcc() As Short
        Get
            Return Me._NumMscPlc_depcc
        End Get
        Set(ByVal Value As Short)
            Me._NumMscPlc_depcc = Value
        End Set
    End Property

    Public Overridable Property AnoPlc_depcc() As Short
        Get
            Return Me._AnoPlc_depcc
        End Get
        Set(ByVal Value As Short)
            Me._AnoPlc_depcc = Value
        End Set
    End Property

    Public Overridable Property ContaPlc_depcc() As String
        Get
            Return Me._ContaPlc_depcc
        End Get
        Set(ByVal Value As String)
            Me._ContaPlc_depcc = Value
        End Set
    End Property

    Public Overridable Property DataCad_depcc() As Date
        Get
            Return Me._DataCad_depcc
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_depcc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_depcc() As String
        Get
            Return Me._UsrCad_depcc
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_depcc = Value
        End Set
    End Property

    Private _columnNames As _DepreciacaoContaContabil.DepreciacaoContaContabilColumnNames

    ''' <summary>
    ''' Filled on the first call only; later calls return the cached object.
    ''' </summary>
    Public Function ColumnNames() As _DepreciacaoContaContabil.DepreciacaoContaContabilColumnNames
        If _columnNames Is Nothing Then _columnNames = New _DepreciacaoContaContabil.DepreciacaoContaContabilColumnNames()
        Return _columnNames
    End Function

End Class
