' Holds one record of five values, two Short numbers, a text, a date and a user string, behind
' overridable properties on an Info subclass, exposed to COM through an AutoDual class interface.
' No field is nullable, so every getter returns either a set value or its type default.
' ColumnNames lazily creates and caches one column-name object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class InadimpEtapaGeralObsInfo
    Inherits Info

    ''' <summary>
    ''' Has the same Short type as Num_ieg in InadimpEtapaGeralInfo, so values move between the two
    ''' without conversion.
    ''' </summary>
    Private _NumIeg_igo As Short

    Private _Num_igo As Short

    Private _Obs_igo As String

    Private _DataCad_igo As Date

    Private _UsrCad_igo As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the overridable properties, so derived setter overrides run during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal NumIeg_igo As Short, _
                   ByVal Num_igo As Short, _
                   ByVal Obs_igo As String, _
                   ByVal DataCad_igo As Date, _
                   ByVal UsrCad_igo As String)

        Me.NumIeg_igo = NumIeg_igo
        Me.Num_igo = Num_igo
        Me.Obs_igo = Obs_igo
        Me.DataCad_igo = DataCad_igo
        Me.UsrCad_igo = UsrCad_igo

    End Sub

    Public Overridable Property NumIeg_igo() As Short
        Get
            Return _NumIeg_igo
        End Get

        Set(ByVal Value As Short)
            _NumIeg_igo = Value
        End Set
    End Property

    Public Overridable Property Num_igo() As Short
        Get
            Return _Num_igo
        End Get

        Set(ByVal Value As Short)
            _Num_igo = Value
        End Set
    End Property

    Public Overridable Property Obs_igo() As String
        Get
            Return _Obs_igo
        End Get

        Set(ByVal Value As String)
            _Obs_igo = Value
        End Set
    End Property

    Public Overridable Property DataCad_igo() As Date
        Get
            Return _DataCad_igo
        End Get

        Set(ByVal Value As Date)
            _DataCad_igo = Value
        End Set
    End Property

    Public Overridable Property UsrCad_igo() As String
        Get
            Return _UsrCad_igo
        End Get

        Set(ByVal Value As String)
            _UsrCad_igo = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _InadimpEtapaGeralObs.InadimpEtapaGeralObsColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _InadimpEtapaGeralObs.InadimpEtapaGeralObsColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _InadimpEtapaGeralObs.InadimpEtapaGeralObsColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
