' Holds five values (two Integer, two String and one Date) behind overridable properties over
' private fields. It also supplies a column-names object of the nested type under _Evidencia,
' built on first use. DataAlt_Ev is backed by a Nullable Date whose getter reads .Value, so it
' throws InvalidOperationException until assigned; the full constructor always assigns it.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EvidenciaInfo
    Inherits Info

    Private _NumCapRH_Ev As Integer
    Public Overridable Property NumCapRH_Ev() As Integer
        Get
            Return _NumCapRH_Ev
        End Get
        Set(ByVal Value As Integer)
            _NumCapRH_Ev = Value
        End Set
    End Property

    Private _NumTipCapaci_Ev As Integer
    Public Overridable Property NumTipCapaci_Ev() As Integer
        Get
            Return _NumTipCapaci_Ev
        End Get
        Set(ByVal Value As Integer)
            _NumTipCapaci_Ev = Value
        End Set
    End Property

    Private _Evidencia_Ev As String
    ''' <summary>
    ''' Stored as given; nothing bounds its length or content.
    ''' </summary>
    Public Overridable Property Evidencia_Ev() As String
        Get
            Return _Evidencia_Ev
        End Get
        Set(ByVal Value As String)
            _Evidencia_Ev = Value
        End Set
    End Property

    Private _DataAlt_Ev As Nullable(Of Date)
    Public Overridable Property DataAlt_Ev() As Date
        Get
            Return _DataAlt_Ev.Value
        End Get
        Set(ByVal Value As Date)
            ' Every set stores a value with HasValue True. No path through the property returns
            ' the field to the unset state, so once written it stays readable.
            _DataAlt_Ev = New Nullable(Of Date)(Value)
        End Set
    End Property

    Private _UsrAlt_Ev As String
    Public Overridable Property UsrAlt_Ev() As String
        Get
            Return _UsrAlt_Ev
        End Get
        Set(ByVal Value As String)
            _UsrAlt_Ev = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal NumCapRH_Ev As Integer, _
        ByVal NumTipCapaci_Ev As Integer, _
        ByVal Evidencia_Ev As String, _
        ByVal DataAlt_Ev As Date, _
        ByVal UsrAlt_Ev As String)
        MyBase.New()

        Me.NumCapRH_Ev = NumCapRH_Ev
        Me.NumTipCapaci_Ev = NumTipCapaci_Ev
        Me.Evidencia_Ev = Evidencia_Ev
        Me.DataAlt_Ev = DataAlt_Ev
        Me.UsrAlt_Ev = UsrAlt_Ev
    End Sub

    Private columnNames_M As _Evidencia.EvidenciaColumnNames

    Public Function ColumnNames() As _Evidencia.EvidenciaColumnNames
        ' The first call stores a new instance, and every later call returns it.
        If columnNames_M Is Nothing Then
            columnNames_M = New _Evidencia.EvidenciaColumnNames
        End If

        Return columnNames_M
    End Function
End Class
