''' <summary>
''' Holds one record's values as properties over private backing fields, plus a ColumnNames accessor
''' that creates and caches a column-names object on first use. AutoDual exposes the members to COM
''' through a generated dual interface. It is filled by the full constructor or by assignments after
''' the empty one. CategVinculada_pwpr is the only Nullable-backed property and throws when read
''' before it is set.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PassoWorkflowPendRespostasInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Leaves fields at their defaults, so CategVinculada_pwpr throws on read until assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Routes every argument through its Overridable setter. Afterwards CategVinculada_pwpr holds a
    ''' value.
    ''' </summary>
    Public Sub New(ByVal NumResp_pwpr As Integer, ByVal NumVtwf_pwpr As Integer, ByVal NumPasso_pwpr As Short, ByVal TipoResp_pwpr As Byte, ByVal DescrResp_pwpr As String, ByVal CadCateg_pwpr As String, ByVal CategVinculada_pwpr As Byte)
        MyBase.New()

        ' Me. selects the property over the parameter of the same name.
        Me.NumResp_pwpr = NumResp_pwpr
        Me.NumVtwf_pwpr = NumVtwf_pwpr
        Me.NumPasso_pwpr = NumPasso_pwpr
        Me.TipoResp_pwpr = TipoResp_pwpr
        Me.DescrResp_pwpr = DescrResp_pwpr
        Me.CadCateg_pwpr = CadCateg_pwpr
        Me.CategVinculada_pwpr = CategVinculada_pwpr
    End Sub

    Private _NumResp_pwpr As Integer
    Public Overridable Property NumResp_pwpr() As Integer
        Get
            Return _NumResp_pwpr
        End Get
        Set
            _NumResp_pwpr = value
        End Set
    End Property

    Private _NumVtwf_pwpr As Integer
    Public Overridable Property NumVtwf_pwpr() As Integer
        Get
            Return _NumVtwf_pwpr
        End Get
        Set
            _NumVtwf_pwpr = value
        End Set
    End Property

    Private _NumPasso_pwpr As Short
    Public Overridable Property NumPasso_pwpr() As Short
        Get
            Return _NumPasso_pwpr
        End Get
        Set
            _NumPasso_pwpr = value
        End Set
    End Property

    Private _TipoResp_pwpr As Byte
    Public Overridable Property TipoResp_pwpr() As Byte
        Get
            Return _TipoResp_pwpr
        End Get
        Set
            _TipoResp_pwpr = value
        End Set
    End Property

    Private _DescrResp_pwpr As String
    Public Overridable Property DescrResp_pwpr() As String
        Get
            Return _DescrResp_pwpr
        End Get
        Set
            _DescrResp_pwpr = value
        End Set
    End Property

    Private _CadCateg_pwpr As String
    Public Overridable Property CadCateg_pwpr() As String
        Get
            Return _CadCateg_pwpr
        End Get
        Set
            _CadCateg_pwpr = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte: .Value throws InvalidOperationException until assigned, while TipoResp_pwpr,
    ''' a plain Byte, reads 0.
    ''' </summary>
    Private _CategVinculada_pwpr As Nullable(Of Byte)
    Public Overridable Property CategVinculada_pwpr() As Byte
        Get
            Return _CategVinculada_pwpr.Value
        End Get
        Set
            _CategVinculada_pwpr = value
        End Set
    End Property

    ''' <summary>
    ''' Cached column-names object: Nothing until the first ColumnNames call.
    ''' </summary>
    Private _columnNames As _PassoWorkflowPendRespostas.PassoWorkflowPendRespostasColumnNames
    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNames() As _PassoWorkflowPendRespostas.PassoWorkflowPendRespostasColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _PassoWorkflowPendRespostas.PassoWorkflowPendRespostasColumnNames()
        End If
        Return _columnNames
    End Function

End Class
