' Carries one integration record of fifteen values for the data layer to read and write. Nine
' fields hold plain values. Six fields are Nullable but exposed through non-nullable properties:
' EmpPaga, EmpFatura, NumProcUau, GrupoRateioRecibo, DtDocFiscal and TipoDoc. Setting one of these
' stores a present value. Reading one that was never set throws InvalidOperationException from
' Nullable.Value. The fifteen-argument constructor fills every field, so all getters work
' afterwards. The parameterless constructor leaves the six Nullable fields empty until their
' setters run.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._DadosProcIntegracao

''' <summary>
''' This class interface is built from the public member list. Changing the members shifts the
''' layout that early-bound COM callers depend on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DadosProcIntegracaoInfo
    Inherits Info

#Region "Declarations"
    ''' <summary>
    ''' Fields are Protected, so a subclass can test HasValue on the Nullable ones directly. The
    ''' public properties have no way to report absence.
    ''' </summary>
    Protected _Empresa_Proc As Int16
    Protected _Num_Proc As Integer
    Protected _Obra_Proc As String
    Protected _CodForn_Proc As Integer
    ''' <summary>
    ''' Once set through a property, a Nullable field cannot be emptied again except by a subclass
    ''' writing the field itself.
    ''' </summary>
    Protected _EmpPaga_Proc As Nullable(Of Integer)
    Protected _EmpFatura_Proc As Nullable(Of Integer)
    Protected _NumProcUau_Proc As Nullable(Of Integer)
    Protected _LogErros_Proc As String
    Protected _StatusRegistro_Proc As Byte
    Protected _LoteRegistros_Proc As String
    Protected _ReplanejarAutomatico_Proc As Boolean
    Protected _GrupoRateioRecibo_proc As Nullable(Of Byte)
    Protected _GerarDocFiscal_proc As Boolean
    Protected _DtDocFiscal_Proc As Nullable(Of DateTime)
    Protected _TipoDoc_Proc As Nullable(Of Byte)

#End Region

#Region "Properties"

    Public Overridable Property Empresa_Proc() As Int16
        Get
            Empresa_Proc = Me._Empresa_Proc
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_Proc = Value
        End Set
    End Property

    Public Overridable Property Num_Proc() As Integer
        Get
            Num_Proc = Me._Num_Proc
        End Get
        Set(ByVal Value As Integer)
            Me._Num_Proc = Value
        End Set
    End Property

    Public Overridable Property Obra_Proc() As String
        Get
            Obra_Proc = Me._Obra_Proc
        End Get
        Set(ByVal Value As String)
            Me._Obra_Proc = Value
        End Set
    End Property

    Public Overridable Property CodForn_Proc() As Integer
        Get
            CodForn_Proc = Me._CodForn_Proc
        End Get
        Set(ByVal Value As Integer)
            Me._CodForn_Proc = Value
        End Set
    End Property

    Public Overridable Property EmpPaga_Proc() As Integer
        Get
            ' Reads through .Value, so this throws when the field is empty. Set it, or use the
            ' full constructor, before reading.
            EmpPaga_Proc = Me._EmpPaga_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            ' The Integer widens implicitly to Nullable(Of Integer), so after any set HasValue is
            ' True, even for 0.
            Me._EmpPaga_Proc = Value
        End Set
    End Property

    Public Overridable Property EmpFatura_Proc() As Integer
        Get
            EmpFatura_Proc = Me._EmpFatura_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            Me._EmpFatura_Proc = Value
        End Set
    End Property

    Public Overridable Property NumProcUau_Proc() As Integer
        Get
            NumProcUau_Proc = Me._NumProcUau_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumProcUau_Proc = Value
        End Set
    End Property

    Public Overridable Property LogErros_Proc() As String
        Get
            LogErros_Proc = Me._LogErros_Proc
        End Get
        Set(ByVal Value As String)
            Me._LogErros_Proc = Value
        End Set
    End Property

    Public Overridable Property StatusRegistro_Proc() As Byte
        Get
            ' A plain Byte field, so this read never throws. An unset status reads as 0.
            StatusRegistro_Proc = Me._StatusRegistro_Proc
        End Get
        Set(ByVal Value As Byte)
            Me._StatusRegistro_Proc = Value
        End Set
    End Property

    Public Overridable Property LoteRegistros_Proc() As String
        Get
            LoteRegistros_Proc = Me._LoteRegistros_Proc
        End Get
        Set(ByVal Value As String)
            Me._LoteRegistros_Proc = Value
        End Set
    End Property

    Public Overridable Property ReplanejarAutomatico_Proc() As Boolean
        Get
            ReplanejarAutomatico_Proc = Me._ReplanejarAutomatico_Proc
        End Get
        Set(ByVal Value As Boolean)
            Me._ReplanejarAutomatico_Proc = Value
        End Set
    End Property

    Public Overridable Property GrupoRateioRecibo_proc() As Byte
        Get
            ' Same rule as the other Nullable getters: an unset group throws instead of reading as
            ' 0.
            GrupoRateioRecibo_proc = Me._GrupoRateioRecibo_proc.Value
        End Get
        Set(ByVal Value As Byte)
            Me._GrupoRateioRecibo_proc = Value
        End Set
    End Property

    Public Overridable Property GerarDocFiscal_proc() As Boolean
        Get
            GerarDocFiscal_proc = Me._GerarDocFiscal_proc
        End Get
        Set(ByVal Value As Boolean)
            Me._GerarDocFiscal_proc = Value
        End Set
    End Property

    Public Overridable Property DtDocFiscal_Proc() As DateTime
        Get
            ' An empty date throws here rather than returning DateTime.MinValue as a plain
            ' DateTime field would.
            DtDocFiscal_Proc = Me._DtDocFiscal_Proc.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DtDocFiscal_Proc = Value
        End Set
    End Property

    Public Overridable Property TipoDoc_Proc() As Byte
        Get
            TipoDoc_Proc = Me._TipoDoc_Proc.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoDoc_Proc = Value
        End Set
    End Property


#End Region

#Region "Constructors"
    ''' <summary>
    ''' Strings stay Nothing, the two Boolean flags False, the plain numbers 0, and the six Nullable
    ''' fields empty, so their getters throw until assigned.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Nullable-backed values arrive as plain types, so this constructor cannot express absence.
    ''' For example, passing 0 for NumProcUau_Proc stores a present 0, not an empty field.
    ''' </summary>
    Public Sub New(ByVal Empresa_Proc As Int16, ByVal Num_Proc As Integer, ByVal Obra_Proc As String, ByVal CodForn_Proc As Integer, ByVal EmpPaga_Proc As Integer, ByVal EmpFatura_Proc As Integer, ByVal NumProcUau_Proc As Integer, ByVal LogErros_Proc As String, ByVal StatusRegistro_Proc As Byte, ByVal LoteRegistros_Proc As String, ByVal ReplanejarAutomatico_Proc As Boolean, ByVal GrupoRateioRecibo_proc As Byte, ByVal GerarDocFiscal_proc As Boolean, ByVal DtDocFiscal_Proc As DateTime, ByVal TipoDoc_Proc As Byte)
        Me.Empresa_Proc = Empresa_Proc
        Me.Num_Proc = Num_Proc
        Me.Obra_Proc = Obra_Proc
        Me.CodForn_Proc = CodForn_Proc
        Me.EmpPaga_Proc = EmpPaga_Proc
        Me.EmpFatura_Proc = EmpFatura_Proc
        Me.NumProcUau_Proc = NumProcUau_Proc
        Me.LogErros_Proc = LogErros_Proc
        Me.StatusRegistro_Proc = StatusRegistro_Proc
        Me.LoteRegistros_Proc = LoteRegistros_Proc
        Me.ReplanejarAutomatico_Proc = ReplanejarAutomatico_Proc
        Me.GrupoRateioRecibo_proc = GrupoRateioRecibo_proc
        Me.GerarDocFiscal_proc = GerarDocFiscal_proc
        Me.DtDocFiscal_Proc = DtDocFiscal_Proc
        Me.TipoDoc_Proc = TipoDoc_Proc
    End Sub

#End Region


#Region "ColumnNames"
    ''' <summary>
    ''' Cached helper, Nothing until ColumnNames runs for the first time.
    ''' </summary>
    Private _columnNames As _DadosProcIntegracao.DadosProcIntegracaoColumnNames
    Public Function ColumnNames() As DadosProcIntegracaoColumnNames
        ' Creates the helper on first use and returns that same instance on every later call.
        If (_columnNames Is Nothing) Then
            _columnNames = New DadosProcIntegracaoColumnNames
        End If
        Return _columnNames
    End Function

#End Region

End Class
