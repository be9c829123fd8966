' Holds one record of four values, a number, two dates and a user string, behind overridable
' properties on an Info subclass visible to COM through an AutoDual interface. DataFim_hpcp alone
' is stored as nullable, so its read depends on an earlier assignment. ColumnNames lazily creates
' and then reuses one column-name object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistProcContabilProuauInfo
    Inherits Info

    Private _Num_hpcp As Integer

    Private _DataInicio_hpcp As Date

    ''' <summary>
    ''' Empty after New() and filled by the first assignment. The property exposes plain Date, so
    ''' the empty state cannot be set or read through it.
    ''' </summary>
    Private _DataFim_hpcp As Nullable(Of Date)

    Private _UsrCad_hpcp As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Routes each value through its overridable property and leaves every field set.
    ''' </summary>
    Public Sub New(ByVal Num_hpcp As Integer, _
                   ByVal DataInicio_hpcp As Date, _
                   ByVal DataFim_hpcp As Date, _
                   ByVal UsrCad_hpcp As String)

        Me.Num_hpcp = Num_hpcp
        Me.DataInicio_hpcp = DataInicio_hpcp
        Me.DataFim_hpcp = DataFim_hpcp
        Me.UsrCad_hpcp = UsrCad_hpcp

    End Sub

    Public Overridable Property Num_hpcp() As Integer
        Get
            Return _Num_hpcp
        End Get

        Set(ByVal Value As Integer)
            _Num_hpcp = Value
        End Set
    End Property

    Public Overridable Property DataInicio_hpcp() As Date
        Get
            Return _DataInicio_hpcp
        End Get

        Set(ByVal Value As Date)
            _DataInicio_hpcp = Value
        End Set
    End Property

    Public Overridable Property DataFim_hpcp() As Date
        Get
            ' Throws InvalidOperationException when DataFim_hpcp was never assigned, such as right
            ' after the empty constructor.
            Return _DataFim_hpcp.Value
        End Get

        Set(ByVal Value As Date)
            _DataFim_hpcp = Value
        End Set
    End Property

    Public Overridable Property UsrCad_hpcp() As String
        Get
            Return _UsrCad_hpcp
        End Get

        Set(ByVal Value As String)
            _UsrCad_hpcp = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _HistProcContabilProuau.HistProcContabilProuauColumnNames

    ''' <summary>
    ''' Creates the cached object once and then returns it on each call.
    ''' </summary>
    Public Function ColumnNames() As _HistProcContabilProuau.HistProcContabilProuauColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _HistProcContabilProuau.HistProcContabilProuauColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
