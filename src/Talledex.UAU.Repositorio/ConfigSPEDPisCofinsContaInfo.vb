' Holds one record that links an Integer NumCspc_cspcc to a CAP string, a Short year and Short
' number, two account strings, and a creation date and user. It derives from Info and exposes a
' column-name helper that is built once per instance. Values are set either through the full
' constructor or one property at a time after the empty constructor.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ConfigSPEDPisCofinsConta

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigSPEDPisCofinsContaInfo
    Inherits Info

    Sub New()

    End Sub

    ''' <summary>
    ''' The arguments are positional and must match this order, with DataCad_cspcc before
    ''' UsrCad_cspcc; the two account strings are adjacent, so swapping them still compiles. Each
    ''' value is written through its overridable property.
    ''' </summary>
    Sub New(ByVal NumCspc_cspcc As Integer, ByVal CAP_cspcc As String, ByVal AnoPlc_cspcc As Short, ByVal NumMscPlc_cspcc As Short, ByVal ContaRecOperacional_cspcc As String, ByVal ContaRecFinanceira_cspcc As String, ByVal DataCad_cspcc As Date, ByVal UsrCad_cspcc As String)
        Me.NumCspc_cspcc = NumCspc_cspcc
        Me.CAP_cspcc = CAP_cspcc
        Me.AnoPlc_cspcc = AnoPlc_cspcc
        Me.NumMscPlc_cspcc = NumMscPlc_cspcc
        Me.ContaRecOperacional_cspcc = ContaRecOperacional_cspcc
        Me.ContaRecFinanceira_cspcc = ContaRecFinanceira_cspcc
        Me.DataCad_cspcc = DataCad_cspcc
        Me.UsrCad_cspcc = UsrCad_cspcc
    End Sub

    Dim _NumCspc_cspcc As Integer
    Public overridable Property NumCspc_cspcc() As Integer
        Get
            Return _NumCspc_cspcc
        End Get
        Set
            _NumCspc_cspcc = Value
        End Set
    End Property

    Dim _CAP_cspcc As String
    Public overridable Property CAP_cspcc() As String
        Get
            Return _CAP_cspcc
        End Get
        Set
            _CAP_cspcc = Value
        End Set
    End Property

    ''' <summary>
    ''' Short limits both AnoPlc_cspcc and NumMscPlc_cspcc to -32768 through 32767.
    ''' </summary>
    Dim _AnoPlc_cspcc As Short
    Public overridable Property AnoPlc_cspcc() As Short
        Get
            Return _AnoPlc_cspcc
        End Get
        Set
            _AnoPlc_cspcc = Value
        End Set
    End Property

    Dim _NumMscPlc_cspcc As Short
    Public overridable Property NumMscPlc_cspcc() As Short
        Get
            Return _NumMscPlc_cspcc
        End Get
        Set
            _NumMscPlc_cspcc = Value
        End Set
    End Property

    Dim _ContaRecOperacional_cspcc As String
    Public overridable Property ContaRecOperacional_cspcc() As String
        Get
            Return _ContaRecOperacional_cspcc
        End Get
        Set
            _ContaRecOperacional_cspcc = Value
        End Set
    End Property

    Dim _ContaRecFinanceira_cspcc As String
    Public overridable Property ContaRecFinanceira_cspcc() As String
        Get
            Return _ContaRecFinanceira_cspcc
        End Get
        Set
            _ContaRecFinanceira_cspcc = Value
        End Set
    End Property

    ''' <summary>
    ''' Without a set this holds Date's default, midnight on 1 January of year 1, not Nothing,
    ''' because Date is a value type.
    ''' </summary>
    Dim _DataCad_cspcc As Date
    Public overridable Property DataCad_cspcc() As Date
        Get
            Return _DataCad_cspcc
        End Get
        Set
            _DataCad_cspcc = Value
        End Set
    End Property

    Dim _UsrCad_cspcc As String
    Public overridable Property UsrCad_cspcc() As String
        Get
            Return _UsrCad_cspcc
        End Get
        Set
            _UsrCad_cspcc = Value
        End Set
    End Property

    Private _columnNames As ConfigSPEDPisCofinsContaColumnNames
    ''' <summary>
    ''' The first call creates the helper and later calls return the same instance, so all callers
    ''' on one record share it.
    ''' </summary>
    Public Function ColumnNames() As ConfigSPEDPisCofinsContaColumnNames
        If _columnNames Is Nothing Then _columnNames = New ConfigSPEDPisCofinsContaColumnNames()
        Return _columnNames
    End Function

End Class
