' Holds ten values (Int32 numbers, text, two plain Dates and two Nullable-backed values) with a
' parameterless constructor, a constructor that sets all ten, and a cached column-names object of
' the nested type under _ExameToxicologico. The Nullable-backed properties, CodPesLaboratorio_Etx
' and Anexos_Etx, throw InvalidOperationException when read before assignment, so an empty
' instance must have them set before they are read. The full constructor sets both, so the
' instances it builds can be read at once.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ExameToxicologicoInfo
    Inherits Info

    ''' <summary>
    ''' Int32 and Integer name the same type, so the constructor's Integer parameters assign here
    ''' with no conversion.
    ''' </summary>
    Private _NumCapRH_Etx As Int32
    Public Overridable Property NumCapRH_Etx() As Int32
        Get
            Return _NumCapRH_Etx
        End Get
        Set(ByVal Value As Int32)
            _NumCapRH_Etx = Value
        End Set
    End Property

    Private _CodigoExame_Etx As String
    Public Overridable Property CodigoExame_Etx() As String
        Get
            Return _CodigoExame_Etx
        End Get
        Set(ByVal Value As String)
            _CodigoExame_Etx = Value
        End Set
    End Property

    Private _DataExame_Etx As Date
    Public Overridable Property DataExame_Etx() As Date
        Get
            Return _DataExame_Etx
        End Get
        Set(ByVal Value As Date)
            _DataExame_Etx = Value
        End Set
    End Property

    ''' <summary>
    ''' This is a Nullable field behind a plain Int32 property. The getter's .Value throws while the
    ''' field is unset, and assigning Nothing through the property stores 0 with HasValue True
    ''' rather than clearing it.
    ''' </summary>
    Private _CodPesLaboratorio_Etx As Nullable(Of Int32)
    Public Overridable Property CodPesLaboratorio_Etx() As Int32
        Get
            Return _CodPesLaboratorio_Etx.Value
        End Get
        Set(ByVal Value As Int32)
            _CodPesLaboratorio_Etx = New Nullable(Of Int32)(Value)
        End Set
    End Property

    Private _CRMcMed_Etx As String
    Public Overridable Property CRMcMed_Etx() As String
        Get
            Return _CRMcMed_Etx
        End Get
        Set(ByVal Value As String)
            _CRMcMed_Etx = Value
        End Set
    End Property

    Private _UFcMed_Etx As String
    Public Overridable Property UFcMed_Etx() As String
        Get
            Return _UFcMed_Etx
        End Get
        Set(ByVal Value As String)
            _UFcMed_Etx = Value
        End Set
    End Property

    Private _UsrCad_Etx As String
    Public Overridable Property UsrCad_Etx() As String
        Get
            Return _UsrCad_Etx
        End Get
        Set(ByVal Value As String)
            _UsrCad_Etx = Value
        End Set
    End Property

    Private _DataCad_Etx As Date
    Public Overridable Property DataCad_Etx() As Date
        Get
            Return _DataCad_Etx
        End Get
        Set(ByVal Value As Date)
            _DataCad_Etx = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Int32 defaults to 0 when not assigned; nothing here generates or increments it.
    ''' </summary>
    Private _Sequencia_Etx As Int32
    Public Overridable Property Sequencia_Etx() As Int32
        Get
            Return _Sequencia_Etx
        End Get
        Set(ByVal Value As Int32)
            _Sequencia_Etx = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte range is 0 to 255. An Integer argument of 300 passed in under Option Strict Off throws
    ''' OverflowException before the setter runs, so the field keeps its prior state.
    ''' </summary>
    Private _Anexos_Etx As Nullable(Of Byte)
    Public Overridable Property Anexos_Etx() As Byte
        Get
            Return _Anexos_Etx.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Etx = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal NumCapRH_Etx As Integer, _
        ByVal CodigoExame_Etx As String, _
        ByVal DataExame_Etx As Date, _
        ByVal CodPesLaboratorio_Etx As Integer, _
        ByVal CRMcMed_Etx As String, _
        ByVal UFcMed_Etx As String, _
        ByVal UsrCad_Etx As String, _
        ByVal DataCad_Etx As Date, _
        ByVal Sequencia_Etx As Integer, _
        ByVal Anexos_Etx As Byte)
        MyBase.New()

        Me.NumCapRH_Etx = NumCapRH_Etx
        Me.CodigoExame_Etx = CodigoExame_Etx
        Me.DataExame_Etx = DataExame_Etx
        ' This assignment and the one for Anexos_Etx give both Nullable fields values, so the
        ' getters that call .Value cannot throw on an object built here.
        Me.CodPesLaboratorio_Etx = CodPesLaboratorio_Etx
        Me.CRMcMed_Etx = CRMcMed_Etx
        Me.UFcMed_Etx = UFcMed_Etx
        Me.UsrCad_Etx = UsrCad_Etx
        Me.DataCad_Etx = DataCad_Etx
        Me.Sequencia_Etx = Sequencia_Etx
        Me.Anexos_Etx = Anexos_Etx
    End Sub

    Private columnNames_M As _ExameToxicologico.ExameToxicologicoColumnNames

    Public Function ColumnNames() As _ExameToxicologico.ExameToxicologicoColumnNames
        If columnNames_M Is Nothing Then
            columnNames_M = New _ExameToxicologico.ExameToxicologicoColumnNames
        End If

        Return columnNames_M
    End Function
End Class
