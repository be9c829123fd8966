' Holds a three-value record, two Integers and a String, behind overridable properties, filled by
' the three-argument constructor or set one by one. An empty instance reads 0 for both numbers and
' Nothing for Motivo_odo. ColumnNames builds one column-names object per instance on first request
' and returns it from then on.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members to COM in declaration order, so keep that order stable.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciaDiarioObraInfo
    Inherits Info
    Private _NumOco_odo As Integer
    Private _NumDiario_odo As Integer
    Private _Motivo_odo As String


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Values go through the overridable properties, so any derived override applies during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal NumOco_odo As Integer, ByVal NumDiario_odo As Integer, ByVal Motivo_odo As String)
        Me.NumOco_odo = NumOco_odo
        Me.NumDiario_odo = NumDiario_odo
        Me.Motivo_odo = Motivo_odo
    End Sub


    Public Overridable Property NumOco_odo() As Integer
        Get
            Return _NumOco_odo
        End Get
        Set(ByVal Value As Integer)
            _NumOco_odo = Value
        End Set
    End Property


    Public Overridable Property NumDiario_odo() As Integer
        Get
            Return _NumDiario_odo
        End Get
        Set(ByVal Value As Integer)
            _NumDiario_odo = Value
        End Set
    End Property


    Public Overridable Property Motivo_odo() As String
        Get
            Return _Motivo_odo
        End Get
        Set(ByVal Value As String)
            _Motivo_odo = Value
        End Set
    End Property

    ''' <summary>
    ''' The first call creates the object and later calls return the one cached in _columnNames.
    ''' </summary>
    Public Function ColumnNames() As _OcorrenciaDiarioObra.OcorrenciaDiarioObraColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _OcorrenciaDiarioObra.OcorrenciaDiarioObraColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _OcorrenciaDiarioObra.OcorrenciaDiarioObraColumnNames
End Class
