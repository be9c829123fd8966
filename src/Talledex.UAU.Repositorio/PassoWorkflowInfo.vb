''' <summary>
''' Holds one record's values as properties over private backing fields, with a ColumnNames accessor
''' that creates a column-names object once and caches it. AutoDual exposes the members to COM
''' clients through a generated dual interface. The object is filled by the full constructor, which
''' routes each argument through its setter, or by the empty constructor followed by assignments.
''' Only Decisao_pwf is Nullable-backed, so it alone throws when read before assignment.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PassoWorkflowInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Leaves fields at their defaults: numbers read 0, strings Nothing, DataCad_pwf 1/1/0001, and
    ''' Decisao_pwf throws when read.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns each argument through its Overridable setter, so overrides in derived classes run
    ''' during construction. Afterwards Decisao_pwf holds a value too.
    ''' </summary>
    Public Sub New(ByVal NumVcwf_pwf As Integer, ByVal NumWorkflow_pwf As Short, ByVal NumPasso_pwf As Short, ByVal UsrResp_pwf As String, ByVal Obs_pwf As String, ByVal ComEmail_pwf As Byte, ByVal TempoTermino_pwf As Integer, ByVal UsrCad_pwf As String, ByVal DataCad_pwf As Date, ByVal Decisao_pwf As Byte, ByVal VisivelUAUweb_pwf As Byte, ByVal ObsCliente_pwf As String, ByVal Identificador_pwf As String, ByVal MultiplaResposta_pwf As Byte)
        MyBase.New()

        ' Me. picks the property, because the parameter shares its name.
        Me.NumVcwf_pwf = NumVcwf_pwf
        Me.NumWorkflow_pwf = NumWorkflow_pwf
        Me.NumPasso_pwf = NumPasso_pwf
        Me.UsrResp_pwf = UsrResp_pwf
        Me.Obs_pwf = Obs_pwf
        Me.ComEmail_pwf = ComEmail_pwf
        Me.TempoTermino_pwf = TempoTermino_pwf
        Me.UsrCad_pwf = UsrCad_pwf
        Me.DataCad_pwf = DataCad_pwf
        Me.Decisao_pwf = Decisao_pwf
        Me.VisivelUAUweb_pwf = VisivelUAUweb_pwf
        Me.ObsCliente_pwf = ObsCliente_pwf
        Me.Identificador_pwf = Identificador_pwf
        Me.MultiplaResposta_pwf = MultiplaResposta_pwf
    End Sub

    ''' <summary>
    ''' Plain Integer: reads 0 when unset.
    ''' </summary>
    Private _NumVcwf_pwf As Integer
    Public Overridable Property NumVcwf_pwf() As Integer
        Get
            Return _NumVcwf_pwf
        End Get
        Set
            _NumVcwf_pwf = value
        End Set
    End Property

    Private _NumWorkflow_pwf As Short
    Public Overridable Property NumWorkflow_pwf() As Short
        Get
            Return _NumWorkflow_pwf
        End Get
        Set
            _NumWorkflow_pwf = value
        End Set
    End Property

    Private _NumPasso_pwf As Short
    Public Overridable Property NumPasso_pwf() As Short
        Get
            Return _NumPasso_pwf
        End Get
        Set
            _NumPasso_pwf = value
        End Set
    End Property

    Private _UsrResp_pwf As String
    Public Overridable Property UsrResp_pwf() As String
        Get
            Return _UsrResp_pwf
        End Get
        Set
            _UsrResp_pwf = value
        End Set
    End Property

    Private _Obs_pwf As String
    Public Overridable Property Obs_pwf() As String
        Get
            Return _Obs_pwf
        End Get
        Set
            _Obs_pwf = value
        End Set
    End Property

    Private _ComEmail_pwf As Byte
    Public Overridable Property ComEmail_pwf() As Byte
        Get
            Return _ComEmail_pwf
        End Get
        Set
            _ComEmail_pwf = value
        End Set
    End Property

    Private _TempoTermino_pwf As Integer
    Public Overridable Property TempoTermino_pwf() As Integer
        Get
            Return _TempoTermino_pwf
        End Get
        Set
            _TempoTermino_pwf = value
        End Set
    End Property

    Private _UsrCad_pwf As String
    Public Overridable Property UsrCad_pwf() As String
        Get
            Return _UsrCad_pwf
        End Get
        Set
            _UsrCad_pwf = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Date rather than Nullable, so an unset value reads 1/1/0001 instead of throwing.
    ''' </summary>
    Private _DataCad_pwf As Date
    Public Overridable Property DataCad_pwf() As Date
        Get
            Return _DataCad_pwf
        End Get
        Set
            _DataCad_pwf = value
        End Set
    End Property

    ''' <summary>
    ''' The one Nullable field in this class: .Value throws InvalidOperationException until a Byte
    ''' is assigned, and the property cannot be reset to Nothing.
    ''' </summary>
    Private _Decisao_pwf As Nullable(Of Byte)
    Public Overridable Property Decisao_pwf() As Byte
        Get
            Return _Decisao_pwf.Value
        End Get
        Set
            _Decisao_pwf = value
        End Set
    End Property

    Private _VisivelUAUweb_pwf As Byte
    Public Overridable Property VisivelUAUweb_pwf() As Byte
        Get
            Return _VisivelUAUweb_pwf
        End Get
        Set
            _VisivelUAUweb_pwf = value
        End Set
    End Property

    Private _ObsCliente_pwf As String
    Public Overridable Property ObsCliente_pwf() As String
        Get
            Return _ObsCliente_pwf
        End Get
        Set
            _ObsCliente_pwf = value
        End Set
    End Property

    Private _Identificador_pwf As String
    Public Overridable Property Identificador_pwf() As String
        Get
            Return _Identificador_pwf
        End Get
        Set
            _Identificador_pwf = value
        End Set
    End Property

    Private _MultiplaResposta_pwf As Byte
    Public Overridable Property MultiplaResposta_pwf() As Byte
        Get
            Return _MultiplaResposta_pwf
        End Get
        Set
            _MultiplaResposta_pwf = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until ColumnNames first runs, then kept for this object's lifetime.
    ''' </summary>
    Private _columnNames As _PassoWorkflow.PassoWorkflowColumnNames
    ''' <summary>
    ''' Creates the column-names object on the first call and returns the same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _PassoWorkflow.PassoWorkflowColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _PassoWorkflow.PassoWorkflowColumnNames()
        End If
        Return _columnNames
    End Function

End Class
