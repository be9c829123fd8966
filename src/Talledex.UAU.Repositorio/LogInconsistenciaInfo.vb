''' <summary>
''' Carries one fifteen-field record: two Int32 values, eleven strings, a DateTime and a Boolean.
''' The full constructor copies every argument through its property; the parameterless constructor
''' leaves the fields at their defaults. ColumnNames lazily creates and then reuses one
''' LogInconsistenciaColumnNames per record. The AutoDual class interface follows the public member
''' list, so adding, removing or reordering public members changes the layout that COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogInconsistenciaInfo
    Inherits UAU.DAL.Info
    ''' <summary>
    ''' Leaves every field at its default: 0 for the Int32 values, Nothing for the strings,
    ''' DateTime.MinValue for DataCad_logi, and no value at all for BancoTipoProducao_logi.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Assigns through the Overridable properties, not the fields. A subclass that overrides a
    ''' setter therefore has that override run here, before its own constructor body executes.
    ''' </summary>
    Public Sub New(ByVal NumInc_logi As Int32, ByVal NativoInc_logi As Int32, ByVal Origem_logi As String, ByVal UsrCad_logi As String, ByVal DataCad_logi As DateTime, ByVal Descr_logi As String, ByVal Atividade_logi As String, ByVal Objeto_logi As String, ByVal Computador_logi As String, ByVal SistemaOper_logi As String, ByVal ChaveRegAtual_logi As String, ByVal Modulo_logi As String, ByVal NumVer_logi As String, ByVal SqlServer_logi As String, ByVal BancoTipoProducao_logi As Boolean)
        Me.NumInc_logi = NumInc_logi
        Me.NativoInc_logi = NativoInc_logi
        Me.Origem_logi = Origem_logi
        Me.UsrCad_logi = UsrCad_logi
        Me.DataCad_logi = DataCad_logi
        Me.Descr_logi = Descr_logi
        Me.Atividade_logi = Atividade_logi
        Me.Objeto_logi = Objeto_logi
        Me.Computador_logi = Computador_logi
        Me.SistemaOper_logi = SistemaOper_logi
        Me.ChaveRegAtual_logi = ChaveRegAtual_logi
        Me.Modulo_logi = Modulo_logi
        Me.NumVer_logi = NumVer_logi
        Me.SqlServer_logi = SqlServer_logi
        Me.BancoTipoProducao_logi = BancoTipoProducao_logi
    End Sub
    ''' <summary>
    ''' Each property below passes straight through to its private field with no validation. Empty
    ''' strings, Nothing and any Int32 are stored exactly as given.
    ''' </summary>
    Private _NumInc_logi As Int32
    Public Overridable Property NumInc_logi() As Int32
        Get
            Return _NumInc_logi
        End Get
        Set(ByVal Value As Int32)
            _NumInc_logi = Value
        End Set
    End Property
    Private _NativoInc_logi As Int32
    Public Overridable Property NativoInc_logi() As Int32
        Get
            Return _NativoInc_logi
        End Get
        Set(ByVal Value As Int32)
            _NativoInc_logi = Value
        End Set
    End Property
    Private _Origem_logi As String
    Public Overridable Property Origem_logi() As String
        Get
            Return _Origem_logi
        End Get
        Set(ByVal Value As String)
            _Origem_logi = Value
        End Set
    End Property
    Private _UsrCad_logi As String
    Public Overridable Property UsrCad_logi() As String
        Get
            Return _UsrCad_logi
        End Get
        Set(ByVal Value As String)
            _UsrCad_logi = Value
        End Set
    End Property
    ''' <summary>
    ''' DataCad_logi is a plain DateTime, so an unset record reads DateTime.MinValue here rather
    ''' than throwing as BancoTipoProducao_logi does.
    ''' </summary>
    Private _DataCad_logi As DateTime
    Public Overridable Property DataCad_logi() As DateTime
        Get
            Return _DataCad_logi
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_logi = Value
        End Set
    End Property
    Private _Descr_logi As String
    Public Overridable Property Descr_logi() As String
        Get
            Return _Descr_logi
        End Get
        Set(ByVal Value As String)
            _Descr_logi = Value
        End Set
    End Property
    Private _Atividade_logi As String
    Public Overridable Property Atividade_logi() As String
        Get
            Return _Atividade_logi
        End Get
        Set(ByVal Value As String)
            _Atividade_logi = Value
        End Set
    End Property
    Private _Objeto_logi As String
    Public Overridable Property Objeto_logi() As String
        Get
            Return _Objeto_logi
        End Get
        Set(ByVal Value As String)
            _Objeto_logi = Value
        End Set
    End Property
    Private _Computador_logi As String
    Public Overridable Property Computador_logi() As String
        Get
            Return _Computador_logi
        End Get
        Set(ByVal Value As String)
            _Computador_logi = Value
        End Set
    End Property
    Private _SistemaOper_logi As String
    Public Overridable Property SistemaOper_logi() As String
        Get
            Return _SistemaOper_logi
        End Get
        Set(ByVal Value As String)
            _SistemaOper_logi = Value
        End Set
    End Property
    Private _ChaveRegAtual_logi As String
    Public Overridable Property ChaveRegAtual_logi() As String
        Get
            Return _ChaveRegAtual_logi
        End Get
        Set(ByVal Value As String)
            _ChaveRegAtual_logi = Value
        End Set
    End Property
    Private _Modulo_logi As String
    Public Overridable Property Modulo_logi() As String
        Get
            Return _Modulo_logi
        End Get
        Set(ByVal Value As String)
            _Modulo_logi = Value
        End Set
    End Property
    Private _NumVer_logi As String
    Public Overridable Property NumVer_logi() As String
        Get
            Return _NumVer_logi
        End Get
        Set(ByVal Value As String)
            _NumVer_logi = Value
        End Set
    End Property
    Private _SqlServer_logi As String
    Public Overridable Property SqlServer_logi() As String
        Get
            Return _SqlServer_logi
        End Get
        Set(ByVal Value As String)
            _SqlServer_logi = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other fields, this one is Boolean?. Until a value is assigned it holds no value
    ''' rather than False, and the getter's .Value then throws InvalidOperationException.
    ''' </summary>
    Private _BancoTipoProducao_logi As Boolean?
    Public Overridable Property BancoTipoProducao_logi() As Boolean
        Get
            ' Assigning False still stores a value, so after any set the getter returns normally.
            Return _BancoTipoProducao_logi.Value
        End Get
        Set(ByVal Value As Boolean)
            _BancoTipoProducao_logi = Value
        End Set
    End Property
    ''' <summary>
    ''' Cached per instance: the first ColumnNames call creates the object, and every later call on
    ''' the same record returns that same instance.
    ''' </summary>
    Private _columnNames As _LogInconsistencia.LogInconsistenciaColumnNames
    Public Function ColumnNames() As _LogInconsistencia.LogInconsistenciaColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogInconsistencia.LogInconsistenciaColumnNames
        Return _columnNames
    End Function
End Class
