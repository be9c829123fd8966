' Holds one record of seven values, two Short numbers, three strings, a date and a Boolean, behind
' overridable properties on an Info subclass exposed to COM through an AutoDual class interface.
' DiasAtraso_ieg is stored as nullable, so only its read depends on an earlier assignment.
' ColumnNames creates one column-name object per instance on first request and reuses it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class InadimpEtapaGeralInfo
    Inherits Info

    ''' <summary>
    ''' A Short, so values run from -32768 to 32767. Assigning a wider Integer needs a conversion
    ''' that fails outside that range.
    ''' </summary>
    Private _Num_ieg As Short

    ''' <summary>
    ''' Empty after New() and filled by the first assignment. The Short setter cannot empty it
    ''' again.
    ''' </summary>
    Private _DiasAtraso_ieg As Nullable(Of Short)

    Private _TituloEtapa_ieg As String

    Private _Descr_ieg As String

    Private _UsrCad_ieg As String

    Private _DataCad_ieg As Date

    ''' <summary>
    ''' Defaults to False until set.
    ''' </summary>
    Private _AtInat_ieg As Boolean

    Public Sub New()

    End Sub

    ''' <summary>
    ''' All seven values are required, so DiasAtraso_ieg is always present on objects built here.
    ''' </summary>
    Public Sub New(ByVal Num_ieg As Short, _
                   ByVal DiasAtraso_ieg As Short, _
                   ByVal TituloEtapa_ieg As String, _
                   ByVal Descr_ieg As String, _
                   ByVal UsrCad_ieg As String, _
                   ByVal DataCad_ieg As Date, _
                   ByVal AtInat_ieg As Boolean)

        Me.Num_ieg = Num_ieg
        Me.DiasAtraso_ieg = DiasAtraso_ieg
        Me.TituloEtapa_ieg = TituloEtapa_ieg
        Me.Descr_ieg = Descr_ieg
        Me.UsrCad_ieg = UsrCad_ieg
        Me.DataCad_ieg = DataCad_ieg
        Me.AtInat_ieg = AtInat_ieg

    End Sub

    Public Overridable Property Num_ieg() As Short
        Get
            Return _Num_ieg
        End Get

        Set(ByVal Value As Short)
            _Num_ieg = Value
        End Set
    End Property

    Public Overridable Property DiasAtraso_ieg() As Short
        Get
            ' Throws InvalidOperationException when DiasAtraso_ieg was never set. After
            ' DiasAtraso_ieg = 30 it returns 30.
            Return _DiasAtraso_ieg.Value
        End Get

        Set(ByVal Value As Short)
            _DiasAtraso_ieg = Value
        End Set
    End Property

    Public Overridable Property TituloEtapa_ieg() As String
        Get
            Return _TituloEtapa_ieg
        End Get

        Set(ByVal Value As String)
            _TituloEtapa_ieg = Value
        End Set
    End Property

    Public Overridable Property Descr_ieg() As String
        Get
            Return _Descr_ieg
        End Get

        Set(ByVal Value As String)
            _Descr_ieg = Value
        End Set
    End Property

    Public Overridable Property UsrCad_ieg() As String
        Get
            Return _UsrCad_ieg
        End Get

        Set(ByVal Value As String)
            _UsrCad_ieg = Value
        End Set
    End Property

    Public Overridable Property DataCad_ieg() As Date
        Get
            Return _DataCad_ieg
        End Get

        Set(ByVal Value As Date)
            _DataCad_ieg = Value
        End Set
    End Property

    Public Overridable Property AtInat_ieg() As Boolean
        Get
            Return _AtInat_ieg
        End Get

        Set(ByVal Value As Boolean)
            _AtInat_ieg = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _InadimpEtapaGeral.InadimpEtapaGeralColumnNames

    ''' <summary>
    ''' Returns the same cached object on each call after the first.
    ''' </summary>
    Public Function ColumnNames() As _InadimpEtapaGeral.InadimpEtapaGeralColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _InadimpEtapaGeral.InadimpEtapaGeralColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
