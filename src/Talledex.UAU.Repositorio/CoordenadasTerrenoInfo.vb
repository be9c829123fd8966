Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <exclude />
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CoordenadasTerrenoInfo : Inherits Info
    Private _NumSeq_CoorTerr As Integer
    Private _Codigo_CoorTerr As String
    ''' <summary>
    ''' Latitude and longitude are kept as strings, so no numeric parsing or range check happens
    ''' here. Whatever text is assigned is returned unchanged.
    ''' </summary>
    Private _Latitude_CoorTerr As String
    Private _Longitude_CoorTerr As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Routes each argument through its property, so subclass overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal NumSeq_CoorTerr As Integer, ByVal Codigo_CoorTerr As String, ByVal Latitude_CoorTerr As String, ByVal Longitude_CoorTerr As String)
        Me.NumSeq_CoorTerr = NumSeq_CoorTerr
        Me.Codigo_CoorTerr = Codigo_CoorTerr
        Me.Latitude_CoorTerr = Latitude_CoorTerr
        Me.Longitude_CoorTerr = Longitude_CoorTerr
    End Sub

    Public Overridable Property NumSeq_CoorTerr As Integer
        Get
            Return _NumSeq_CoorTerr
        End Get
        Set(ByVal value As Integer)
            _NumSeq_CoorTerr = value
        End Set
    End Property

    Public Overridable Property Codigo_CoorTerr As String
        Get
            Return _Codigo_CoorTerr
        End Get
        Set(ByVal value As String)
            _Codigo_CoorTerr = value
        End Set
    End Property

    Public Overridable Property Latitude_CoorTerr As String
        Get
            Return _Latitude_CoorTerr
        End Get
        Set(ByVal value As String)
            _Latitude_CoorTerr = value
        End Set
    End Property

    Public Overridable Property Longitude_CoorTerr As String
        Get
            Return _Longitude_CoorTerr
        End Get
        Set(ByVal value As String)
            _Longitude_CoorTerr = value
        End Set
    End Property

    Private _columnNames As _CoordenadasTerreno.CoordenadasTerrenoColumnNames

    ''' <summary>
    ''' Creates the column-names object on the first call and reuses it afterward.
    ''' </summary>
    Public Function ColumnNames() As _CoordenadasTerreno.CoordenadasTerrenoColumnNames
        If IsNothing(_columnNames) Then
            _columnNames = New _CoordenadasTerreno.CoordenadasTerrenoColumnNames
        End If
        Return _columnNames
    End Function

End Class
