' Holds one record of nine values, mostly strings, behind overridable properties on an Info
' subclass exposed to COM through an AutoDual class interface. HorNoturDiaria_HorTr is the only
' nullable-backed value, so it is the one getter that can fail on a partly filled object. Callers
' use either the full constructor or setters, and ColumnNames supplies a column-name object cached
' for the life of the instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HorarioTrabalhoInfo
    Inherits Info

    Private _Num_HorTr As Integer

    Private _Desc_HorTr As String

    ''' <summary>
    ''' A Byte with range 0 to 255 and default 0. The setter stores whatever Byte it is given.
    ''' </summary>
    Private _TipoJorna_HorTr As Byte

    ''' <summary>
    ''' Empty until the first assignment. The property's Integer type means the empty state shows
    ''' only as an exception on read.
    ''' </summary>
    Private _HorNoturDiaria_HorTr As Nullable(Of Integer)

    ''' <summary>
    ''' This string and the others in the class start as Nothing under the empty constructor.
    ''' Setters accept Nothing, empty or any length.
    ''' </summary>
    Private _RegimeRevezamento_HorTr As String

    Private _DescReduzida_HorTr As String

    Private _Observacao_HorTr As String

    Private _UsrAlt_HorTr As String

    Private _DataAlt_HorTr As Date

    ''' <summary>
    ''' Every property returns a default except HorNoturDiaria_HorTr, which must be set first.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Passes each argument through its overridable property, so derived setter overrides run here,
    ''' and leaves all nine values set.
    ''' </summary>
    Public Sub New(ByVal Num_HorTr As Integer, _
                   ByVal Desc_HorTr As String, _
                   ByVal TipoJorna_HorTr As Byte, _
                   ByVal HorNoturDiaria_HorTr As Integer, _
                   ByVal RegimeRevezamento_HorTr As String, _
                   ByVal DescReduzida_HorTr As String, _
                   ByVal Observacao_HorTr As String, _
                   ByVal UsrAlt_HorTr As String, _
                   ByVal DataAlt_HorTr As Date)

        Me.Num_HorTr = Num_HorTr
        Me.Desc_HorTr = Desc_HorTr
        Me.TipoJorna_HorTr = TipoJorna_HorTr
        Me.HorNoturDiaria_HorTr = HorNoturDiaria_HorTr
        Me.RegimeRevezamento_HorTr = RegimeRevezamento_HorTr
        Me.DescReduzida_HorTr = DescReduzida_HorTr
        Me.Observacao_HorTr = Observacao_HorTr
        Me.UsrAlt_HorTr = UsrAlt_HorTr
        Me.DataAlt_HorTr = DataAlt_HorTr

    End Sub

    Public Overridable Property Num_HorTr() As Integer
        Get
            Return _Num_HorTr
        End Get

        Set(ByVal Value As Integer)
            _Num_HorTr = Value
        End Set
    End Property

    Public Overridable Property Desc_HorTr() As String
        Get
            Return _Desc_HorTr
        End Get

        Set(ByVal Value As String)
            _Desc_HorTr = Value
        End Set
    End Property

    Public Overridable Property TipoJorna_HorTr() As Byte
        Get
            Return _TipoJorna_HorTr
        End Get

        Set(ByVal Value As Byte)
            _TipoJorna_HorTr = Value
        End Set
    End Property

    Public Overridable Property HorNoturDiaria_HorTr() As Integer
        Get
            ' Throws InvalidOperationException if HorNoturDiaria_HorTr was never assigned. After
            ' HorNoturDiaria_HorTr = 60 it returns 60.
            Return _HorNoturDiaria_HorTr.Value
        End Get

        Set(ByVal Value As Integer)
            _HorNoturDiaria_HorTr = Value
        End Set
    End Property

    Public Overridable Property RegimeRevezamento_HorTr() As String
        Get
            Return _RegimeRevezamento_HorTr
        End Get

        Set(ByVal Value As String)
            _RegimeRevezamento_HorTr = Value
        End Set
    End Property

    Public Overridable Property DescReduzida_HorTr() As String
        Get
            Return _DescReduzida_HorTr
        End Get

        Set(ByVal Value As String)
            _DescReduzida_HorTr = Value
        End Set
    End Property

    Public Overridable Property Observacao_HorTr() As String
        Get
            Return _Observacao_HorTr
        End Get

        Set(ByVal Value As String)
            _Observacao_HorTr = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_HorTr() As String
        Get
            Return _UsrAlt_HorTr
        End Get

        Set(ByVal Value As String)
            _UsrAlt_HorTr = Value
        End Set
    End Property

    Public Overridable Property DataAlt_HorTr() As Date
        Get
            Return _DataAlt_HorTr
        End Get

        Set(ByVal Value As Date)
            _DataAlt_HorTr = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _HorarioTrabalho.HorarioTrabalhoColumnNames

    ''' <summary>
    ''' Builds the column-name object only when the cache is still Nothing, then returns it.
    ''' </summary>
    Public Function ColumnNames() As _HorarioTrabalho.HorarioTrabalhoColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _HorarioTrabalho.HorarioTrabalhoColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
