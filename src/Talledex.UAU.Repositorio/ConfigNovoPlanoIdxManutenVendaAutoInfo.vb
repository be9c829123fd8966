' Carries one record of eighteen values as a COM-visible object derived from Info: two Long
' numbers, three strings, a Short, a Byte, and eleven nullable values (six dates, a Short, two
' Bytes and two Doubles). Each nullable field is exposed as its plain type, and its getter reads
' .Value, so every such getter requires that the value was assigned first. The eighteen-argument
' constructor assigns all eighteen through the setters, leaving no nullable field empty. The
' parameterless constructor leaves all eleven empty. The fields are Protected, so subclasses can
' read and write them without going through the properties.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigNovoPlanoIdxManutenVendaAutoInfo
    Inherits Info

    ''' <summary>
    ''' Protected rather than Private: a subclass may assign these fields directly. That bypasses
    ''' any overridden setter and can reset a nullable field to Nothing, after which its getter
    ''' throws again.
    ''' </summary>
    Protected _Num_nvpi As Long
    Protected _NumMva_nvpi As Long
    Protected _CodIdx_nvpi As String
    Protected _Empresa_nvpi As Short
    Protected _Obra_nvpi As String
    ''' <summary>
    ''' The six date fields come in pairs (sale, index and contract-anniversary start and end). Each
    ''' is independently empty until assigned, and nothing here checks that a start is before its
    ''' end.
    ''' </summary>
    Protected _DataInicioVenda_nvpi As Nullable(Of DateTime)
    Protected _DataFimVenda_nvpi As Nullable(Of DateTime)
    ''' <summary>
    ''' A plain Byte, so an unassigned value reads as 0 rather than throwing like the nullable
    ''' fields around it.
    ''' </summary>
    Protected _TipoPeriodoIndice_nvpi As Byte
    Protected _DataInicioIndice_nvpi As Nullable(Of DateTime)
    Protected _DataFimIndice_nvpi As Nullable(Of DateTime)
    ''' <summary>
    ''' Empty on a default-constructed object. Setting PrazoMesesIndice_nvpi to 12 makes the getter
    ''' return 12, while reading it before any assignment throws InvalidOperationException.
    ''' </summary>
    Protected _PrazoMesesIndice_nvpi As Nullable(Of Short)
    Protected _AmortParc_nvpi As Nullable(Of Byte)
    Protected _ParcelaPossuiJuros_vnpi As Nullable(Of Byte)
    ''' <summary>
    ''' The two Double fields store whatever is assigned, with no rounding or range check. Assigning
    ''' 1.5 reads back as 1.5.
    ''' </summary>
    Protected _PorcIniJuros_nvpi As Nullable(Of Double)
    Protected _PorcFimJuros_nvpi As Nullable(Of Double)
    Protected _DataIniAniversarioContr_nvpi As Nullable(Of DateTime)
    Protected _DataFimAniversarioContr_nvpi As Nullable(Of DateTime)
    Protected _ObsManutencao_nvpi As String

    Sub New()
    End Sub

    ''' <summary>
    ''' The arguments are positional and many share a type (six DateTime, two Long, three String).
    ''' Swapping two of them compiles without error and silently stores the values in the wrong
    ''' fields.
    ''' </summary>
    Sub New( _
   ByVal Num_nvpi As Long, _
   ByVal NumMva_nvpi As Long, _
   ByVal CodIdx_nvpi As String, _
   ByVal Empresa_nvpi As Short, _
   ByVal Obra_nvpi As String, _
   ByVal DataInicioVenda_nvpi As DateTime, _
   ByVal DataFimVenda_nvpi As DateTime, _
   ByVal TipoPeriodoIndice_nvpi As Byte, _
   ByVal DataInicioIndice_nvpi As DateTime, _
   ByVal DataFimIndice_nvpi As DateTime, _
   ByVal PrazoMesesIndice_nvpi As Short, _
   ByVal AmortParc_nvpi As Byte, _
   ByVal ParcelaPossuiJuros_vnpi As Byte, _
   ByVal PorcIniJuros_nvpi As Double, _
   ByVal PorcFimJuros_nvpi As Double, _
   ByVal DataIniAniversarioContr_nvpi As DateTime, _
   ByVal DataFimAniversarioContr_nvpi As DateTime, _
   ByVal ObsManutencao_nvpi As String)


        ' Every assignment goes through an Overridable property. With the setters as written, all
        ' eleven nullable fields hold values once this constructor finishes.
        Me.Num_nvpi = Num_nvpi
        Me.NumMva_nvpi = NumMva_nvpi
        Me.CodIdx_nvpi = CodIdx_nvpi
        Me.Empresa_nvpi = Empresa_nvpi
        Me.Obra_nvpi = Obra_nvpi
        Me.DataInicioVenda_nvpi = DataInicioVenda_nvpi
        Me.DataFimVenda_nvpi = DataFimVenda_nvpi
        Me.TipoPeriodoIndice_nvpi = TipoPeriodoIndice_nvpi
        Me.DataInicioIndice_nvpi = DataInicioIndice_nvpi
        Me.DataFimIndice_nvpi = DataFimIndice_nvpi
        Me.PrazoMesesIndice_nvpi = PrazoMesesIndice_nvpi
        Me.AmortParc_nvpi = AmortParc_nvpi
        Me.ParcelaPossuiJuros_vnpi = ParcelaPossuiJuros_vnpi
        Me.PorcIniJuros_nvpi = PorcIniJuros_nvpi
        Me.PorcFimJuros_nvpi = PorcFimJuros_nvpi
        Me.DataIniAniversarioContr_nvpi = DataIniAniversarioContr_nvpi
        Me.DataFimAniversarioContr_nvpi = DataFimAniversarioContr_nvpi
        Me.ObsManutencao_nvpi = ObsManutencao_nvpi

    End Sub

    Public Overridable Property Num_nvpi() As Long
        Get
            Return _Num_nvpi
        End Get
        Set(ByVal Value As Long)
            _Num_nvpi = Value
        End Set
    End Property
    Public Overridable Property NumMva_nvpi() As Long
        Get
            Return _NumMva_nvpi
        End Get
        Set(ByVal Value As Long)
            _NumMva_nvpi = Value
        End Set
    End Property
    Public Overridable Property CodIdx_nvpi() As String
        Get
            Return _CodIdx_nvpi
        End Get
        Set(ByVal Value As String)
            _CodIdx_nvpi = Value
        End Set
    End Property
    Public Overridable Property Empresa_nvpi() As Short
        Get
            Return _Empresa_nvpi
        End Get
        Set(ByVal Value As Short)
            _Empresa_nvpi = Value
        End Set
    End Property
    Public Overridable Property Obra_nvpi() As String
        Get
            Return _Obra_nvpi
        End Get
        Set(ByVal Value As String)
            _Obra_nvpi = Value
        End Set
    End Property
    Public Overridable Property DataInicioVenda_nvpi() As DateTime
        Get
            ' Reads .Value, so this throws InvalidOperationException if DataInicioVenda_nvpi was
            ' never assigned. The other nullable-backed getters below behave the same way.
            Return _DataInicioVenda_nvpi.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataInicioVenda_nvpi = Value
        End Set
    End Property
    Public Overridable Property DataFimVenda_nvpi() As DateTime
        Get
            Return _DataFimVenda_nvpi.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataFimVenda_nvpi = Value
        End Set
    End Property
    Public Overridable Property TipoPeriodoIndice_nvpi() As Byte
        Get
            Return _TipoPeriodoIndice_nvpi
        End Get
        Set(ByVal Value As Byte)
            _TipoPeriodoIndice_nvpi = Value
        End Set
    End Property
    Public Overridable Property DataInicioIndice_nvpi() As DateTime
        Get
            Return _DataInicioIndice_nvpi.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataInicioIndice_nvpi = Value
        End Set
    End Property
    Public Overridable Property DataFimIndice_nvpi() As DateTime
        Get
            Return _DataFimIndice_nvpi.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataFimIndice_nvpi = Value
        End Set
    End Property
    Public Overridable Property PrazoMesesIndice_nvpi() As Short
        Get
            ' The stored Nullable(Of Short) is unwrapped to Short. There is no fallback value when
            ' it is empty.
            Return _PrazoMesesIndice_nvpi.Value
        End Get
        Set(ByVal Value As Short)
            _PrazoMesesIndice_nvpi = Value
        End Set
    End Property
    Public Overridable Property AmortParc_nvpi() As Byte
        Get
            Return _AmortParc_nvpi.Value
        End Get
        Set(ByVal Value As Byte)
            _AmortParc_nvpi = Value
        End Set
    End Property
    Public Overridable Property ParcelaPossuiJuros_vnpi() As Byte
        Get
            Return _ParcelaPossuiJuros_vnpi.Value
        End Get
        Set(ByVal Value As Byte)
            _ParcelaPossuiJuros_vnpi = Value
        End Set
    End Property
    Public Overridable Property PorcIniJuros_nvpi() As Double
        Get
            ' Returns the stored Double exactly. An empty field throws instead of returning 0.
            Return _PorcIniJuros_nvpi.Value
        End Get
        Set(ByVal Value As Double)
            _PorcIniJuros_nvpi = Value
        End Set
    End Property
    Public Overridable Property PorcFimJuros_nvpi() As Double
        Get
            Return _PorcFimJuros_nvpi.Value
        End Get
        Set(ByVal Value As Double)
            _PorcFimJuros_nvpi = Value
        End Set
    End Property
    Public Overridable Property DataIniAniversarioContr_nvpi() As DateTime
        Get
            Return _DataIniAniversarioContr_nvpi.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataIniAniversarioContr_nvpi = Value
        End Set
    End Property
    Public Overridable Property DataFimAniversarioContr_nvpi() As DateTime
        Get
            Return _DataFimAniversarioContr_nvpi.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataFimAniversarioContr_nvpi = Value
        End Set
    End Property
    Public Overridable Property ObsManutencao_nvpi() As String
        Get
            Return _ObsManutencao_nvpi
        End Get
        Set(ByVal Value As String)
            _ObsManutencao_nvpi = Value
        End Set
    End Property

    Private _columnNames As _ConfigNovoPlanoIdxManutenVendaAuto.ConfigNovoPlanoIdxManutenVendaAutoColumnNames
    Function ColumnNames() As _ConfigNovoPlanoIdxManutenVendaAuto.ConfigNovoPlanoIdxManutenVendaAutoColumnNames
        ' Built on the first call and cached, so all later calls on this instance share one
        ' object.
        If _columnNames Is Nothing Then _columnNames = New _ConfigNovoPlanoIdxManutenVendaAuto.ConfigNovoPlanoIdxManutenVendaAutoColumnNames
        Return _columnNames
    End Function

End Class
