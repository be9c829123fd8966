' Holds one record of five columns behind get/set properties, filled field by field or through the
' five-argument constructor, and exposed to COM through an AutoDual interface. All fields are
' plain values, so every property can be read at any time. ColumnNames gives a per-instance
' column-names object built on its first call.
Imports System
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CapRhHistoricoInfo
    Inherits Info

    ''' <summary>
    ''' These fields are Private rather than Protected, unlike the fields of the other record
    ''' classes here. A subclass can reach them only through the Overridable properties, so an
    ''' overridden property cannot bypass its base storage by touching the field.
    ''' </summary>
    Private _NumCapRH_CapRhHist As Int32
    Private _DataFolha_CapRhHist As System.DateTime
    Private _CodSind_CapRhHist As Int32
    Private _UsrAlt_CapRhHist As String
    Private _DataAlt_CapRhHist As System.DateTime

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Stores each argument through the matching Overridable property, so subclass setter overrides
    ''' run during construction.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_CapRhHist As Int32, ByVal DataFolha_CapRhHist As System.DateTime, ByVal CodSind_CapRhHist As Int32, ByVal UsrAlt_CapRhHist As String, ByVal DataAlt_CapRhHist As System.DateTime)
        MyBase.New()
        Me.NumCapRH_CapRhHist = NumCapRH_CapRhHist
        Me.DataFolha_CapRhHist = DataFolha_CapRhHist
        Me.CodSind_CapRhHist = CodSind_CapRhHist
        Me.UsrAlt_CapRhHist = UsrAlt_CapRhHist
        Me.DataAlt_CapRhHist = DataAlt_CapRhHist
    End Sub

    Public Overridable Property NumCapRH_CapRhHist() As Int32
        Get
            Return _NumCapRH_CapRhHist
        End Get
        Set(ByVal value As Int32)
            _NumCapRH_CapRhHist = value
        End Set
    End Property

    Public Overridable Property DataFolha_CapRhHist() As System.DateTime
        Get
            Return _DataFolha_CapRhHist
        End Get
        Set(ByVal value As System.DateTime)
            _DataFolha_CapRhHist = value
        End Set
    End Property

    Public Overridable Property CodSind_CapRhHist() As Int32
        Get
            Return _CodSind_CapRhHist
        End Get
        Set(ByVal value As Int32)
            _CodSind_CapRhHist = value
        End Set
    End Property

    Public Overridable Property UsrAlt_CapRhHist() As String
        Get
            Return _UsrAlt_CapRhHist
        End Get
        Set(ByVal value As String)
            _UsrAlt_CapRhHist = value
        End Set
    End Property

    Public Overridable Property DataAlt_CapRhHist() As System.DateTime
        Get
            Return _DataAlt_CapRhHist
        End Get
        Set(ByVal value As System.DateTime)
            _DataAlt_CapRhHist = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the column-names object once per instance, on the first call, and returns that same
    ''' object afterwards.
    ''' </summary>
    Public Function ColumnNames() As _CapRhHistorico.CapRhHistoricoColumnNames
        Static oColumnNames As _CapRhHistorico.CapRhHistoricoColumnNames
        If oColumnNames Is Nothing Then
            oColumnNames = New _CapRhHistorico.CapRhHistoricoColumnNames()
        End If
        Return oColumnNames
    End Function

End Class
