''' <summary>
''' Describes one equipment entry with a code, two certificate strings, a Byte usage value, an
''' optional Integer validity, a note and a change date and user. Validity is kept in a Nullable(Of
''' Integer) but exposed as Integer, so it reads correctly only once it has been assigned. The
''' eight-argument constructor sets every property, including validity. ColumnNames lazily creates
''' one column-name object per instance and reuses it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EquipamentoProtecaoInfo
    Inherits DAL.Info

    Private _CodEqiProtec_ep As String
    Public Overridable Property CodEqiProtec_ep() As String
        Get
            Return _CodEqiProtec_ep
        End Get
        Set(ByVal Value As String)
            _CodEqiProtec_ep = Value
        End Set
    End Property

    Private _CertAprov_ep As String
    Public Overridable Property CertAprov_ep() As String
        Get
            Return _CertAprov_ep
        End Get
        Set(ByVal Value As String)
            _CertAprov_ep = Value
        End Set
    End Property

    Private _CertRegFab_ep As String
    Public Overridable Property CertRegFab_ep() As String
        Get
            Return _CertRegFab_ep
        End Get
        Set(ByVal Value As String)
            _CertRegFab_ep = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255 and defaults to 0; values outside that range overflow on conversion.
    ''' </summary>
    Private _UsoEquip_ep As Byte
    Public Overridable Property UsoEquip_ep() As Byte
        Get
            Return _UsoEquip_ep
        End Get
        Set(ByVal Value As Byte)
            _UsoEquip_ep = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable so the field can be in a not-yet-set state; once the setter runs it always has a
    ''' value.
    ''' </summary>
    Private _Validade_ep As Nullable(Of Integer)
    Public Overridable Property Validade_ep() As Integer
        Get
            ' Throws InvalidOperationException if read before any assignment, for example right
            ' after New(); the full constructor always sets it, so instances built that way read
            ' safely.
            Return _Validade_ep.Value
        End Get
        Set(ByVal Value As Integer)
            _Validade_ep = Value
        End Set
    End Property

    Private _Observacao_ep As String
    Public Overridable Property Observacao_ep() As String
        Get
            Return _Observacao_ep
        End Get
        Set(ByVal Value As String)
            _Observacao_ep = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Date, reading Date.MinValue when never assigned.
    ''' </summary>
    Private _DataAlt_ep As Date
    Public Overridable Property DataAlt_ep() As Date
        Get
            Return _DataAlt_ep
        End Get
        Set(ByVal Value As Date)
            _DataAlt_ep = Value
        End Set
    End Property

    Private _UsrAlt_ep As String
    Public Overridable Property UsrAlt_ep() As String
        Get
            Return _UsrAlt_ep
        End Get
        Set(ByVal Value As String)
            _UsrAlt_ep = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves Validade_ep without a value, so its getter throws until the property is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Validade_ep is taken as a plain Integer, so this path always gives the field a value.
    ''' </summary>
    Public Sub New(ByVal CodEqiProtec_ep As String, ByVal CertAprov_ep As String, ByVal CertRegFab_ep As String, ByVal UsoEquip_ep As Byte, ByVal Validade_ep As Integer, ByVal Observacao_ep As String, ByVal DataAlt_ep As Date, ByVal UsrAlt_ep As String)
        MyBase.New()
        Me.CodEqiProtec_ep = CodEqiProtec_ep
        Me.CertAprov_ep = CertAprov_ep
        Me.CertRegFab_ep = CertRegFab_ep
        Me.UsoEquip_ep = UsoEquip_ep
        Me.Validade_ep = Validade_ep
        Me.Observacao_ep = Observacao_ep
        Me.DataAlt_ep = DataAlt_ep
        Me.UsrAlt_ep = UsrAlt_ep
    End Sub

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _EquipamentoProtecao.EquipamentoProtecaoColumnNames
    Public Function ColumnNames() As _EquipamentoProtecao.EquipamentoProtecaoColumnNames
        ' Created once on first call, then the same instance is returned on every later call.
        If _ColumnNames Is Nothing Then _ColumnNames = New _EquipamentoProtecao.EquipamentoProtecaoColumnNames
        Return _ColumnNames
    End Function

End Class
