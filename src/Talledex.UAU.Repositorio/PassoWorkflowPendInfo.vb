''' <summary>
''' Holds one record's values as properties over private backing fields, with a ColumnNames accessor
''' that creates and caches a column-names object on first use. AutoDual makes COM expose these
''' members through a generated dual interface. Values arrive through the full constructor, each
''' argument passing through its setter, or through individual assignments after the empty
''' constructor. QdoLPen_pwfp and NumPen_pwfp are the only Nullable-backed properties, so they alone
''' throw when read before assignment.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PassoWorkflowPendInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Leaves defaults in place: plain numbers read 0, strings read Nothing, and QdoLPen_pwfp and
    ''' NumPen_pwfp throw when read.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Sets every property through its Overridable setter, so derived overrides run during
    ''' construction. Afterwards both Nullable fields hold values.
    ''' </summary>
    Public Sub New(ByVal NumVtwf_pwfp As Integer, ByVal NumPasso_pwfp As Short, ByVal UsrResp_pwfp As String, ByVal Obs_pwfp As String, ByVal ComEmail_pwfp As Byte, ByVal TempoTermino_pwfp As Integer, ByVal Decisao_pwfp As Byte, ByVal QuemRPen_pwfp As String, ByVal QdoLPen_pwfp As Date, ByVal NumPen_pwfp As Short, ByVal VisivelUAUweb_pwfp As Byte, ByVal ObsCliente_pwfp As String, ByVal Identificador_pwfp As String, ByVal MultiplaResposta_pwfp As Byte)
        MyBase.New()

        ' Me. targets the property, because the parameter name shadows it.
        Me.NumVtwf_pwfp = NumVtwf_pwfp
        Me.NumPasso_pwfp = NumPasso_pwfp
        Me.UsrResp_pwfp = UsrResp_pwfp
        Me.Obs_pwfp = Obs_pwfp
        Me.ComEmail_pwfp = ComEmail_pwfp
        Me.TempoTermino_pwfp = TempoTermino_pwfp
        Me.Decisao_pwfp = Decisao_pwfp
        Me.QuemRPen_pwfp = QuemRPen_pwfp
        Me.QdoLPen_pwfp = QdoLPen_pwfp
        Me.NumPen_pwfp = NumPen_pwfp
        Me.VisivelUAUweb_pwfp = VisivelUAUweb_pwfp
        Me.ObsCliente_pwfp = ObsCliente_pwfp
        Me.Identificador_pwfp = Identificador_pwfp
        Me.MultiplaResposta_pwfp = MultiplaResposta_pwfp
    End Sub

    Private _NumVtwf_pwfp As Integer
    Public Overridable Property NumVtwf_pwfp() As Integer
        Get
            Return _NumVtwf_pwfp
        End Get
        Set
            _NumVtwf_pwfp = value
        End Set
    End Property

    Private _NumPasso_pwfp As Short
    Public Overridable Property NumPasso_pwfp() As Short
        Get
            Return _NumPasso_pwfp
        End Get
        Set
            _NumPasso_pwfp = value
        End Set
    End Property

    Private _UsrResp_pwfp As String
    Public Overridable Property UsrResp_pwfp() As String
        Get
            Return _UsrResp_pwfp
        End Get
        Set
            _UsrResp_pwfp = value
        End Set
    End Property

    Private _Obs_pwfp As String
    Public Overridable Property Obs_pwfp() As String
        Get
            Return _Obs_pwfp
        End Get
        Set
            _Obs_pwfp = value
        End Set
    End Property

    Private _ComEmail_pwfp As Byte
    Public Overridable Property ComEmail_pwfp() As Byte
        Get
            Return _ComEmail_pwfp
        End Get
        Set
            _ComEmail_pwfp = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Integer with no range check. Negative values are stored as given.
    ''' </summary>
    Private _TempoTermino_pwfp As Integer
    Public Overridable Property TempoTermino_pwfp() As Integer
        Get
            Return _TempoTermino_pwfp
        End Get
        Set
            _TempoTermino_pwfp = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Byte, unlike Decisao_pwf in PassoWorkflowInfo, so an unset decision reads 0 here
    ''' rather than throwing.
    ''' </summary>
    Private _Decisao_pwfp As Byte
    Public Overridable Property Decisao_pwfp() As Byte
        Get
            Return _Decisao_pwfp
        End Get
        Set
            _Decisao_pwfp = value
        End Set
    End Property

    Private _QuemRPen_pwfp As String
    Public Overridable Property QuemRPen_pwfp() As String
        Get
            Return _QuemRPen_pwfp
        End Get
        Set
            _QuemRPen_pwfp = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Date: .Value throws InvalidOperationException until assigned, after which it always
    ''' returns the stored date.
    ''' </summary>
    Private _QdoLPen_pwfp As Nullable(Of Date)
    Public Overridable Property QdoLPen_pwfp() As Date
        Get
            Return _QdoLPen_pwfp.Value
        End Get
        Set
            _QdoLPen_pwfp = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Short, throwing on read until set. Other Short fields here, such as NumPasso_pwfp,
    ''' read 0 instead.
    ''' </summary>
    Private _NumPen_pwfp As Nullable(Of Short)
    Public Overridable Property NumPen_pwfp() As Short
        Get
            Return _NumPen_pwfp.Value
        End Get
        Set
            _NumPen_pwfp = value
        End Set
    End Property

    Private _VisivelUAUweb_pwfp As Byte
    Public Overridable Property VisivelUAUweb_pwfp() As Byte
        Get
            Return _VisivelUAUweb_pwfp
        End Get
        Set
            _VisivelUAUweb_pwfp = value
        End Set
    End Property

    Private _ObsCliente_pwfp As String
    Public Overridable Property ObsCliente_pwfp() As String
        Get
            Return _ObsCliente_pwfp
        End Get
        Set
            _ObsCliente_pwfp = value
        End Set
    End Property

    Private _Identificador_pwfp As String
    Public Overridable Property Identificador_pwfp() As String
        Get
            Return _Identificador_pwfp
        End Get
        Set
            _Identificador_pwfp = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Byte that reads 0 when unset.
    ''' </summary>
    Private _MultiplaResposta_pwfp As Byte
    Public Overridable Property MultiplaResposta_pwfp() As Byte
        Get
            Return _MultiplaResposta_pwfp
        End Get
        Set
            _MultiplaResposta_pwfp = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the cached column-names object, Nothing until the first ColumnNames call.
    ''' </summary>
    Private _columnNames As _PassoWorkflowPend.PassoWorkflowPendColumnNames
    ''' <summary>
    ''' Builds the column-names object once per instance and returns that same object on each later
    ''' call.
    ''' </summary>
    Public Function ColumnNames() As _PassoWorkflowPend.PassoWorkflowPendColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _PassoWorkflowPend.PassoWorkflowPendColumnNames()
        End If
        Return _columnNames
    End Function

End Class
