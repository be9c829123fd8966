' Holds one record of seven values, with two references and a day as numbers plus audit user and
' date, behind overridable properties on an Info subclass exposed to COM through an AutoDual class
' interface. TipoDia_HorSF and NumJorTr_HorSF are stored as nullable Integer, so their getters
' need a prior assignment. ColumnNames lazily builds and then reuses one column-name object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HorarioSemanaFixaInfo
    Inherits Info

    Private _Num_HorSF As Integer

    Private _NumHorTr_HorSF As Integer

    ''' <summary>
    ''' A Byte holding 0 to 255 with default 0. No range beyond the type is enforced here.
    ''' </summary>
    Private _Dia_HorSF As Byte

    ''' <summary>
    ''' This field and the next are empty after New() and filled by their first assignment. Their
    ''' Integer setters cannot empty them again.
    ''' </summary>
    Private _TipoDia_HorSF As Nullable(Of Integer)

    Private _NumJorTr_HorSF As Nullable(Of Integer)

    Private _UsrAlt_HorSF As String

    Private _DataAlt_HorSF As Date

    ''' <summary>
    ''' After this constructor TipoDia_HorSF and NumJorTr_HorSF throw on read until each has been
    ''' set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes plain Integer for both nullable-backed values, so objects built here have every value
    ''' present.
    ''' </summary>
    Public Sub New(ByVal Num_HorSF As Integer, _
                   ByVal NumHorTr_HorSF As Integer, _
                   ByVal Dia_HorSF As Byte, _
                   ByVal TipoDia_HorSF As Integer, _
                   ByVal NumJorTr_HorSF As Integer, _
                   ByVal UsrAlt_HorSF As String, _
                   ByVal DataAlt_HorSF As Date)

        Me.Num_HorSF = Num_HorSF
        Me.NumHorTr_HorSF = NumHorTr_HorSF
        Me.Dia_HorSF = Dia_HorSF
        Me.TipoDia_HorSF = TipoDia_HorSF
        Me.NumJorTr_HorSF = NumJorTr_HorSF
        Me.UsrAlt_HorSF = UsrAlt_HorSF
        Me.DataAlt_HorSF = DataAlt_HorSF

    End Sub

    Public Overridable Property Num_HorSF() As Integer
        Get
            Return _Num_HorSF
        End Get

        Set(ByVal Value As Integer)
            _Num_HorSF = Value
        End Set
    End Property

    Public Overridable Property NumHorTr_HorSF() As Integer
        Get
            Return _NumHorTr_HorSF
        End Get

        Set(ByVal Value As Integer)
            _NumHorTr_HorSF = Value
        End Set
    End Property

    Public Overridable Property Dia_HorSF() As Byte
        Get
            Return _Dia_HorSF
        End Get

        Set(ByVal Value As Byte)
            _Dia_HorSF = Value
        End Set
    End Property

    Public Overridable Property TipoDia_HorSF() As Integer
        Get
            ' Nullable.Value throws InvalidOperationException when the field is empty, and
            ' NumJorTr_HorSF below behaves the same way.
            Return _TipoDia_HorSF.Value
        End Get

        Set(ByVal Value As Integer)
            _TipoDia_HorSF = Value
        End Set
    End Property

    Public Overridable Property NumJorTr_HorSF() As Integer
        Get
            Return _NumJorTr_HorSF.Value
        End Get

        Set(ByVal Value As Integer)
            _NumJorTr_HorSF = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_HorSF() As String
        Get
            Return _UsrAlt_HorSF
        End Get

        Set(ByVal Value As String)
            _UsrAlt_HorSF = Value
        End Set
    End Property

    Public Overridable Property DataAlt_HorSF() As Date
        Get
            Return _DataAlt_HorSF
        End Get

        Set(ByVal Value As Date)
            _DataAlt_HorSF = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _HorarioSemanaFixa.HorarioSemanaFixaColumnNames

    ''' <summary>
    ''' The cache is per instance and is filled by the first call.
    ''' </summary>
    Public Function ColumnNames() As _HorarioSemanaFixa.HorarioSemanaFixaColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _HorarioSemanaFixa.HorarioSemanaFixaColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
