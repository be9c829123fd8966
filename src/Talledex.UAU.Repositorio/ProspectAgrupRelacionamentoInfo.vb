' Keeps one record's values as fields behind overridable properties that neither check nor
' transform values. The full constructor chains to the parameterless one, which runs the Info base
' constructor, then sets each value through its property. DataPrev_par and DataFim_par are typed
' Date outside but stored as Nullable(Of Date), so their getters convert the field and need it to
' hold a value. ColumnNames lazily builds one column-names object per instance.
Imports System
Imports Talledex.UAU.DAL
Imports UAU39DB
Imports UAU39DB.Data
Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProspectAgrupRelacionamentoInfo
    Inherits Info

#Region " Construtores "

    Public Sub New()
        MyBase.New()
    End Sub 'New

    ''' <summary>
    ''' The first four parameters are all Integer and the three dates are adjacent, so argument
    ''' order matters: swapped values compile without complaint. Values go through the setters, so
    ''' overrides apply.
    ''' </summary>
    Public Sub New(ByVal NumProsp_par As Integer, ByVal NumGrlc_par As Integer, ByVal NumPgr_par As Integer, ByVal NumRlc_par As Integer, ByVal UsrCad_par As String, ByVal DataCad_par As Date, ByVal DataPrev_par As Date, ByVal DataFim_par As Date, ByVal Tipo_par As Byte)
        Me.New()
        Me.NumProsp_par = NumProsp_par
        Me.NumGrlc_par = NumGrlc_par
        Me.NumPgr_par = NumPgr_par
        Me.NumRlc_par = NumRlc_par
        Me.UsrCad_par = UsrCad_par
        Me.DataCad_par = DataCad_par
        Me.DataPrev_par = DataPrev_par
        Me.DataFim_par = DataFim_par
        Me.Tipo_par = Tipo_par
    End Sub 'New

#End Region

#Region "Propriedades"
    Public Overridable Property NumProsp_par() As Integer
        Get
            Return _NumProsp_par
        End Get
        Set(ByVal Value As Integer)
            _NumProsp_par = Value
        End Set
    End Property
    Public Overridable Property NumGrlc_par() As Integer
        Get
            Return _NumGrlc_par
        End Get
        Set(ByVal Value As Integer)
            _NumGrlc_par = Value
        End Set
    End Property
    Public Overridable Property NumPgr_par() As Integer
        Get
            Return _NumPgr_par
        End Get
        Set(ByVal Value As Integer)
            _NumPgr_par = Value
        End Set
    End Property
    Public Overridable Property NumRlc_par() As Integer
        Get
            Return _NumRlc_par
        End Get
        Set(ByVal Value As Integer)
            _NumRlc_par = Value
        End Set
    End Property
    Public Overridable Property UsrCad_par() As String
        Get
            Return _UsrCad_par
        End Get
        Set(ByVal Value As String)
            _UsrCad_par = Value
        End Set
    End Property
    Public Overridable Property DataCad_par() As Date
        Get
            Return _DataCad_par
        End Get
        Set(ByVal Value As Date)
            _DataCad_par = Value
        End Set
    End Property
    Public Overridable Property DataPrev_par() As Date
        Get
            ' Converts the Nullable field to Date. Reading this before it has been assigned raises
            ' InvalidOperationException.
            Return _DataPrev_par
        End Get
        Set(ByVal Value As Date)
            ' The Date widens to a Nullable that has a value, so after this runs the field can't
            ' be emptied through the property.
            _DataPrev_par = Value
        End Set
    End Property
    Public Overridable Property DataFim_par() As Date
        Get
            ' Same rule as DataPrev_par: an unassigned field makes this read raise
            ' InvalidOperationException.
            Return _DataFim_par
        End Get
        Set(ByVal Value As Date)
            _DataFim_par = Value
        End Set
    End Property
    Public Overridable Property Tipo_par() As Byte
        Get
            Return _Tipo_par
        End Get
        Set(ByVal Value As Byte)
            _Tipo_par = Value
        End Set
    End Property


#End Region

#Region " Public Methods "

    ''' <summary>
    ''' DataCad_par is a plain Date that defaults to Date.MinValue, while the two Nullable date
    ''' fields default to no value.
    ''' </summary>
    Private _NumProsp_par As Integer
    Private _NumGrlc_par As Integer
    Private _NumPgr_par As Integer
    Private _NumRlc_par As Integer
    Private _UsrCad_par As String
    Private _DataCad_par As Date
    Private _DataPrev_par As Nullable(Of Date)
    Private _DataFim_par As Nullable(Of Date)
    Private _Tipo_par As Byte
    Private _ColumnNames As _ProspectAgrupRelacionamento.ProspectAgrupRelacionamentoColumnNames

    ''' <summary>
    ''' Returns a single cached column-names object, creating it only on the first request.
    ''' </summary>
    Public Function ColumnNames() As _ProspectAgrupRelacionamento.ProspectAgrupRelacionamentoColumnNames
        If _ColumnNames Is Nothing Then _ColumnNames = New _ProspectAgrupRelacionamento.ProspectAgrupRelacionamentoColumnNames
        Return _ColumnNames
    End Function

#End Region

End Class
