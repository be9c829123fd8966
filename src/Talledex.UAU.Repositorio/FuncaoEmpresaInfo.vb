''' <summary>
''' Holds ten values behind overridable properties on top of Talledex.UAU.DAL.Info. Three of them,
''' DataTermino_FunEmp, DataAlt_FunEmp and Anexos_FunEmp, are kept in Nullable fields but exposed as
''' plain DateTime and Byte. Through these properties an empty value can be neither written nor read
''' back: each setter wraps its argument and each getter unwraps with .Value. The ten-argument
''' constructor sets all the fields, whereas the empty constructor leaves the three Nullable fields
''' empty. ColumnNames returns a helper built once per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FuncaoEmpresaInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    Private _NumFunc_FunEmp As Integer
    Private _CodEmp_FunEmp As Short
    ''' <summary>
    ''' This field is non-nullable, unlike DataTermino_FunEmp, so DataInicio_FunEmp always reads a
    ''' date: DateTime.MinValue if it was never set.
    ''' </summary>
    Private _DataInicio_FunEmp As DateTime
    ''' <summary>
    ''' Stays empty until assigned, and until then any read of DataTermino_FunEmp throws.
    ''' </summary>
    Private _DataTermino_FunEmp As Nullable(Of DateTime)
    Private _AtInat_FunEmp As Byte
    Private _DataAlt_FunEmp As Nullable(Of DateTime)
    Private _UsrAlt_FunEmp As String
    Private _Anexos_FunEmp As Nullable(Of Byte)
    Private _Descricao_FunEmp As String
    Private _CodCbo_FunEmp As String
#End Region

#Region "Construtores"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Requires a DateTime for both DataTermino_FunEmp and DataAlt_FunEmp, so a caller must pass
    ''' some date for each; this constructor cannot leave those fields empty.
    ''' </summary>
    Public Sub New(ByVal NumFunc_FunEmp As Integer, ByVal CodEmp_FunEmp As Short, ByVal DataInicio_FunEmp As DateTime, ByVal DataTermino_FunEmp As DateTime, ByVal AtInat_FunEmp As Byte, ByVal DataAlt_FunEmp As DateTime, ByVal UsrAlt_FunEmp As String, ByVal Anexos_FunEmp As Byte, ByVal Descricao_FunEmp As String, ByVal CodCbo_FunEmp As String)
        Me.NumFunc_FunEmp = NumFunc_FunEmp
        Me.CodEmp_FunEmp = CodEmp_FunEmp
        Me.DataInicio_FunEmp = DataInicio_FunEmp
        Me.DataTermino_FunEmp = DataTermino_FunEmp
        Me.AtInat_FunEmp = AtInat_FunEmp
        Me.DataAlt_FunEmp = DataAlt_FunEmp
        Me.UsrAlt_FunEmp = UsrAlt_FunEmp
        Me.Anexos_FunEmp = Anexos_FunEmp
        Me.Descricao_FunEmp = Descricao_FunEmp
        Me.CodCbo_FunEmp = CodCbo_FunEmp
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property NumFunc_FunEmp() As Integer
        Get
            Return _NumFunc_FunEmp
        End Get
        Set(ByVal value As Integer)
            _NumFunc_FunEmp = value
        End Set
    End Property

    Public Overridable Property CodEmp_FunEmp() As Short
        Get
            Return _CodEmp_FunEmp
        End Get
        Set(ByVal value As Short)
            _CodEmp_FunEmp = value
        End Set
    End Property

    Public Overridable Property DataInicio_FunEmp() As DateTime
        Get
            Return _DataInicio_FunEmp
        End Get
        Set(ByVal value As DateTime)
            _DataInicio_FunEmp = value
        End Set
    End Property

    ''' <summary>
    ''' Returns .Value, so reading it on an object made with New() that was never given a value
    ''' throws InvalidOperationException.
    ''' </summary>
    Public Overridable Property DataTermino_FunEmp() As DateTime
        Get
            Return _DataTermino_FunEmp.Value
        End Get
        Set(ByVal value As DateTime)
            _DataTermino_FunEmp = value
        End Set
    End Property

    Public Overridable Property AtInat_FunEmp() As Byte
        Get
            Return _AtInat_FunEmp
        End Get
        Set(ByVal value As Byte)
            _AtInat_FunEmp = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern as DataTermino_FunEmp: it wraps on set, unwraps on get, and throws
    ''' when the field is empty.
    ''' </summary>
    Public Overridable Property DataAlt_FunEmp() As DateTime
        Get
            Return _DataAlt_FunEmp.Value
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_FunEmp = value
        End Set
    End Property

    Public Overridable Property UsrAlt_FunEmp() As String
        Get
            Return _UsrAlt_FunEmp
        End Get
        Set(ByVal value As String)
            _UsrAlt_FunEmp = value
        End Set
    End Property

    ''' <summary>
    ''' A stored 0 reads back as 0, while an unset field throws instead of returning 0.
    ''' </summary>
    Public Overridable Property Anexos_FunEmp() As Byte
        Get
            Return _Anexos_FunEmp.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_FunEmp = value
        End Set
    End Property

    Public Overridable Property Descricao_FunEmp() As String
        Get
            Return _Descricao_FunEmp
        End Get
        Set(ByVal value As String)
            _Descricao_FunEmp = value
        End Set
    End Property

    Public Overridable Property CodCbo_FunEmp() As String
        Get
            Return _CodCbo_FunEmp
        End Get
        Set(ByVal value As String)
            _CodCbo_FunEmp = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    Private _columnNames As _FuncaoEmpresa.FuncaoEmpresaColumnNames
    ''' <summary>
    ''' The first call creates and caches the helper, and later calls return it unchanged.
    ''' </summary>
    Public Function ColumnNames() As _FuncaoEmpresa.FuncaoEmpresaColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FuncaoEmpresa.FuncaoEmpresaColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
