' Holds six values of one record behind overridable properties: an Integer, three strings, a
' DateTime and a Byte. They are set by the six-argument constructor through the properties, or
' individually after the empty constructor, which leaves 0, Nothing and DateTime.MinValue as
' defaults. ColumnNames hands out one column-names object per instance, built on the first call.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes these public members to COM in declaration order, so member changes alter the
''' interface early-bound clients use.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciaInfo
    Inherits Info
    Private _Num_oco As Integer
    Private _Descr_oco As String
    Private _CodCateg_oco As String
    Private _UsrCad_oco As String
    Private _DataCad_oco As DateTime
    ''' <summary>
    ''' A plain Byte with range 0 to 255, read as 0 until it is assigned.
    ''' </summary>
    Private _AtInat_oco As Byte


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Three string arguments follow one another, so their order matters; values pass through the
    ''' overridable setters.
    ''' </summary>
    Public Sub New(ByVal Num_oco As Integer, ByVal Descr_oco As String, ByVal CodCateg_oco As String, ByVal UsrCad_oco As String, ByVal DataCad_oco As DateTime, ByVal AtInat_oco As Byte)
        Me.Num_oco = Num_oco
        Me.Descr_oco = Descr_oco
        Me.CodCateg_oco = CodCateg_oco
        Me.UsrCad_oco = UsrCad_oco
        Me.DataCad_oco = DataCad_oco
        Me.AtInat_oco = AtInat_oco
    End Sub


    Public Overridable Property Num_oco() As Integer
        Get
            Return _Num_oco
        End Get
        Set(ByVal Value As Integer)
            _Num_oco = Value
        End Set
    End Property


    Public Overridable Property Descr_oco() As String
        Get
            Return _Descr_oco
        End Get
        Set(ByVal Value As String)
            _Descr_oco = Value
        End Set
    End Property


    Public Overridable Property CodCateg_oco() As String
        Get
            Return _CodCateg_oco
        End Get
        Set(ByVal Value As String)
            _CodCateg_oco = Value
        End Set
    End Property


    Public Overridable Property UsrCad_oco() As String
        Get
            Return _UsrCad_oco
        End Get
        Set(ByVal Value As String)
            _UsrCad_oco = Value
        End Set
    End Property


    Public Overridable Property DataCad_oco() As DateTime
        Get
            Return _DataCad_oco
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_oco = Value
        End Set
    End Property


    Public Overridable Property AtInat_oco() As Byte
        Get
            Return _AtInat_oco
        End Get
        Set(ByVal Value As Byte)
            _AtInat_oco = Value
        End Set
    End Property

    ''' <summary>
    ''' Lazy creation: the object is built when _columnNames is Nothing and returned unchanged after
    ''' that.
    ''' </summary>
    Public Function ColumnNames() As _Ocorrencia.OcorrenciaColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _Ocorrencia.OcorrenciaColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _Ocorrencia.OcorrenciaColumnNames
End Class
