''' <summary>
''' Holds thirteen values behind overridable properties, inheriting Talledex.UAU.DAL.Info. Five of
''' them, Gerencia_Func, PorcSat_Func, Anexos_Func, SalBase_Func and DataAlt_Func, sit in Nullable
''' fields yet are exposed as plain Byte, Double and DateTime. Setters always store a value and
''' getters unwrap with .Value, so the empty state exists only between the empty constructor and the
''' first assignment. The thirteen-argument constructor fills every field, and ColumnNames supplies
''' a helper built on the first call.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FuncaoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    Private _Num_Func As Integer
    Private _Descricao_Func As String
    Private _CodCbo_Func As String
    Private _CodIRRF_Func As String
    Private _Gerencia_Func As Nullable(Of Byte)
    ''' <summary>
    ''' PorcSat_Func and SalBase_Func are Doubles and so keep binary floating point: 0.1 + 0.2 is
    ''' stored as 0.30000000000000004, not exactly 0.3.
    ''' </summary>
    Private _PorcSat_Func As Nullable(Of Double)
    Private _Anexos_Func As Nullable(Of Byte)
    Private _SalBase_Func As Nullable(Of Double)
    Private _UsrCad_Func As String
    ''' <summary>
    ''' This field is non-nullable, so DataCad_Func reads as DateTime.MinValue when unset, whereas
    ''' DataAlt_Func throws in the same situation.
    ''' </summary>
    Private _DataCad_Func As DateTime
    Private _UsrAlt_Func As String
    Private _DataAlt_Func As Nullable(Of DateTime)
    Private _AtInat_Func As Byte
#End Region

#Region "Construtores"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The parameters follow the field order. Gerencia_Func, PorcSat_Func, Anexos_Func,
    ''' SalBase_Func and DataAlt_Func are plain value types here, so every Nullable field ends up
    ''' holding a value.
    ''' </summary>
    Public Sub New(ByVal Num_Func As Integer, ByVal Descricao_Func As String, ByVal CodCbo_Func As String, ByVal CodIRRF_Func As String, ByVal Gerencia_Func As Byte, ByVal PorcSat_Func As Double, ByVal Anexos_Func As Byte, ByVal SalBase_Func As Double, ByVal UsrCad_Func As String, ByVal DataCad_Func As DateTime, ByVal UsrAlt_Func As String, ByVal DataAlt_Func As DateTime, ByVal AtInat_Func As Byte)
        Me.Num_Func = Num_Func
        Me.Descricao_Func = Descricao_Func
        Me.CodCbo_Func = CodCbo_Func
        Me.CodIRRF_Func = CodIRRF_Func
        Me.Gerencia_Func = Gerencia_Func
        Me.PorcSat_Func = PorcSat_Func
        Me.Anexos_Func = Anexos_Func
        Me.SalBase_Func = SalBase_Func
        Me.UsrCad_Func = UsrCad_Func
        Me.DataCad_Func = DataCad_Func
        Me.UsrAlt_Func = UsrAlt_Func
        Me.DataAlt_Func = DataAlt_Func
        Me.AtInat_Func = AtInat_Func
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property Num_Func() As Integer
        Get
            Return _Num_Func
        End Get
        Set(ByVal value As Integer)
            _Num_Func = value
        End Set
    End Property

    Public Overridable Property Descricao_Func() As String
        Get
            Return _Descricao_Func
        End Get
        Set(ByVal value As String)
            _Descricao_Func = value
        End Set
    End Property

    Public Overridable Property CodCbo_Func() As String
        Get
            Return _CodCbo_Func
        End Get
        Set(ByVal value As String)
            _CodCbo_Func = value
        End Set
    End Property

    Public Overridable Property CodIRRF_Func() As String
        Get
            Return _CodIRRF_Func
        End Get
        Set(ByVal value As String)
            _CodIRRF_Func = value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps with .Value: it throws InvalidOperationException when the field was never set, and
    ''' otherwise returns the stored byte, for example 1 after Gerencia_Func = 1.
    ''' </summary>
    Public Overridable Property Gerencia_Func() As Byte
        Get
            Return _Gerencia_Func.Value
        End Get
        Set(ByVal value As Byte)
            _Gerencia_Func = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the Double exactly as stored, with no rounding; a read before any assignment throws.
    ''' </summary>
    Public Overridable Property PorcSat_Func() As Double
        Get
            Return _PorcSat_Func.Value
        End Get
        Set(ByVal value As Double)
            _PorcSat_Func = value
        End Set
    End Property

    Public Overridable Property Anexos_Func() As Byte
        Get
            Return _Anexos_Func.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_Func = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps and unwraps the same way as PorcSat_Func: a stored 1500.5 reads back as 1500.5, and an
    ''' unset field throws.
    ''' </summary>
    Public Overridable Property SalBase_Func() As Double
        Get
            Return _SalBase_Func.Value
        End Get
        Set(ByVal value As Double)
            _SalBase_Func = value
        End Set
    End Property

    Public Overridable Property UsrCad_Func() As String
        Get
            Return _UsrCad_Func
        End Get
        Set(ByVal value As String)
            _UsrCad_Func = value
        End Set
    End Property

    Public Overridable Property DataCad_Func() As DateTime
        Get
            Return _DataCad_Func
        End Get
        Set(ByVal value As DateTime)
            _DataCad_Func = value
        End Set
    End Property

    Public Overridable Property UsrAlt_Func() As String
        Get
            Return _UsrAlt_Func
        End Get
        Set(ByVal value As String)
            _UsrAlt_Func = value
        End Set
    End Property

    ''' <summary>
    ''' Throws when read before any assignment, unlike UsrAlt_Func, which just returns Nothing.
    ''' </summary>
    Public Overridable Property DataAlt_Func() As DateTime
        Get
            Return _DataAlt_Func.Value
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_Func = value
        End Set
    End Property

    Public Overridable Property AtInat_Func() As Byte
        Get
            Return _AtInat_Func
        End Get
        Set(ByVal value As Byte)
            _AtInat_Func = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    Private _columnNames As _Funcao.FuncaoColumnNames
    ''' <summary>
    ''' Creates the column-names helper lazily and returns the cached instance on later calls.
    ''' </summary>
    Public Function ColumnNames() As _Funcao.FuncaoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _Funcao.FuncaoColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
