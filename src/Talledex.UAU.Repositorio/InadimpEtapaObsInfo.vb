' Holds one record of six values, three numbers, a text, a date and a user string, behind
' overridable properties on an Info subclass, exposed to COM through an AutoDual class interface.
' No field is nullable, so an object from the empty constructor returns defaults (0, Nothing,
' Date.MinValue) rather than failing. ColumnNames hands out one column-name object, created on
' first use and cached per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class InadimpEtapaObsInfo
    Inherits Info

    ''' <summary>
    ''' The types match InadimpEtapaInfo, with an Integer here like NumIep_ine and Shorts below like
    ''' Num_ine.
    ''' </summary>
    Private _NumIep_ino As Integer

    Private _NumIne_ino As Short

    Private _Num_ino As Short

    Private _Obs_ino As String

    Private _DataCad_ino As Date

    Private _UsrCad_ino As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Routes every value through its overridable property, so derived overrides run during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal NumIep_ino As Integer, _
                   ByVal NumIne_ino As Short, _
                   ByVal Num_ino As Short, _
                   ByVal Obs_ino As String, _
                   ByVal DataCad_ino As Date, _
                   ByVal UsrCad_ino As String)

        Me.NumIep_ino = NumIep_ino
        Me.NumIne_ino = NumIne_ino
        Me.Num_ino = Num_ino
        Me.Obs_ino = Obs_ino
        Me.DataCad_ino = DataCad_ino
        Me.UsrCad_ino = UsrCad_ino

    End Sub

    Public Overridable Property NumIep_ino() As Integer
        Get
            Return _NumIep_ino
        End Get

        Set(ByVal Value As Integer)
            _NumIep_ino = Value
        End Set
    End Property

    Public Overridable Property NumIne_ino() As Short
        Get
            Return _NumIne_ino
        End Get

        Set(ByVal Value As Short)
            _NumIne_ino = Value
        End Set
    End Property

    Public Overridable Property Num_ino() As Short
        Get
            Return _Num_ino
        End Get

        Set(ByVal Value As Short)
            _Num_ino = Value
        End Set
    End Property

    Public Overridable Property Obs_ino() As String
        Get
            Return _Obs_ino
        End Get

        Set(ByVal Value As String)
            _Obs_ino = Value
        End Set
    End Property

    Public Overridable Property DataCad_ino() As Date
        Get
            Return _DataCad_ino
        End Get

        Set(ByVal Value As Date)
            _DataCad_ino = Value
        End Set
    End Property

    Public Overridable Property UsrCad_ino() As String
        Get
            Return _UsrCad_ino
        End Get

        Set(ByVal Value As String)
            _UsrCad_ino = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _InadimpEtapaObs.InadimpEtapaObsColumnNames

    ''' <summary>
    ''' Creates the column-name object only while the cache is Nothing and then returns that same
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _InadimpEtapaObs.InadimpEtapaObsColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _InadimpEtapaObs.InadimpEtapaObsColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
