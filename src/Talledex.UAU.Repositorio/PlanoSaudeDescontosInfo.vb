' Holds twenty values as a data object deriving from Talledex.UAU.DAL.Info, each property a direct
' read or write of its own private field. Seven of them, CodTab_psd, CodProvDesc_psd, DataAlt_psd,
' MesReferencia_psd, NumPsf_psd, NumCapRHRes_psd and NumRes_psd, keep Nullable fields but expose
' non-nullable types, so they throw InvalidOperationException when read before being set, whereas
' the other thirteen return their type's default. The twenty-argument constructor assigns every
' field in declaration order, leaving none empty; the parameterless one leaves those seven empty.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeDescontosInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Properties"
    Private _CodPlano_psd As Int32
    Public Overridable Property CodPlano_psd As Int32
        Get
            Return _CodPlano_psd
        End Get
        Set(ByVal Value As Int32)
            _CodPlano_psd = Value
        End Set
    End Property

    Private _CodTab_psd As Nullable(Of Int32)
    Public Overridable Property CodTab_psd As Int32
        Get
            Return _CodTab_psd.Value
        End Get
        Set(ByVal Value As Int32)
            _CodTab_psd = Value
        End Set
    End Property

    Private _CodBen_psd As Int32
    Public Overridable Property CodBen_psd As Int32
        Get
            Return _CodBen_psd
        End Get
        Set(ByVal Value As Int32)
            _CodBen_psd = Value
        End Set
    End Property

    ''' <summary>
    ''' Date is the Visual Basic keyword for System.DateTime, so MesFolha_psd holds the same type as
    ''' the DateTime properties, time of day included if one is given.
    ''' </summary>
    Private _MesFolha_psd As Date
    Public Overridable Property MesFolha_psd As Date
        Get
            Return _MesFolha_psd
        End Get
        Set(ByVal Value As Date)
            _MesFolha_psd = Value
        End Set
    End Property

    ''' <summary>
    ''' Double is binary floating point, so amounts are not exact: 0.1 plus 0.2 is stored as
    ''' 0.30000000000000004, not 0.3.
    ''' </summary>
    Private _Valor_psd As Double
    Public Overridable Property Valor_psd As Double
        Get
            Return _Valor_psd
        End Get
        Set(ByVal Value As Double)
            _Valor_psd = Value
        End Set
    End Property

    Private _Tipo_psd As Int32
    Public Overridable Property Tipo_psd As Int32
        Get
            Return _Tipo_psd
        End Get
        Set(ByVal Value As Int32)
            _Tipo_psd = Value
        End Set
    End Property

    Private _UsrCad_psd As String
    Public Overridable Property UsrCad_psd As String
        Get
            Return _UsrCad_psd
        End Get
        Set(ByVal Value As String)
            _UsrCad_psd = Value
        End Set
    End Property

    Private _Data_Cad_psd As DateTime
    Public Overridable Property Data_Cad_psd As DateTime
        Get
            Return _Data_Cad_psd
        End Get
        Set(ByVal Value As DateTime)
            _Data_Cad_psd = Value
        End Set
    End Property

    Private _Observacao_psd As String
    Public Overridable Property Observacao_psd As String
        Get
            Return _Observacao_psd
        End Get
        Set(ByVal Value As String)
            _Observacao_psd = Value
        End Set
    End Property

    ''' <summary>
    ''' Int16 is Short; because of the Nullable wrapper an empty object throws here, even though
    ''' CodEmp_psd, also Int16, reads 0.
    ''' </summary>
    Private _CodProvDesc_psd As Nullable(Of Int16)
    Public Overridable Property CodProvDesc_psd As Int16
        Get
            Return _CodProvDesc_psd.Value
        End Get
        Set(ByVal Value As Int16)
            _CodProvDesc_psd = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Boolean field, so an unset Dirf_psd reads False rather than throwing.
    ''' </summary>
    Private _Dirf_psd As Boolean
    Public Overridable Property Dirf_psd As Boolean
        Get
            Return _Dirf_psd
        End Get
        Set(ByVal Value As Boolean)
            _Dirf_psd = Value
        End Set
    End Property

    ''' <summary>
    ''' DataAlt_psd is nullable while Data_Cad_psd above is not, so on an empty object reading
    ''' Data_Cad_psd gives DateTime.MinValue but reading DataAlt_psd throws.
    ''' </summary>
    Private _DataAlt_psd As Nullable(Of DateTime)
    Public Overridable Property DataAlt_psd As DateTime
        Get
            Return _DataAlt_psd.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_psd = Value
        End Set
    End Property

    Private _UsrAlt_psd As String
    Public Overridable Property UsrAlt_psd As String
        Get
            Return _UsrAlt_psd
        End Get
        Set(ByVal Value As String)
            _UsrAlt_psd = Value
        End Set
    End Property

    Private _MesReferencia_psd As Nullable(Of DateTime)
    Public Overridable Property MesReferencia_psd As DateTime
        Get
            Return _MesReferencia_psd.Value
        End Get
        Set(ByVal Value As DateTime)
            _MesReferencia_psd = Value
        End Set
    End Property

    Private _CodEmp_psd As Int16
    Public Overridable Property CodEmp_psd As Int16
        Get
            Return _CodEmp_psd
        End Get
        Set(ByVal Value As Int16)
            _CodEmp_psd = Value
        End Set
    End Property

    Private _LocalCalculo_psd As Byte
    Public Overridable Property LocalCalculo_psd As Byte
        Get
            Return _LocalCalculo_psd
        End Get
        Set(ByVal Value As Byte)
            _LocalCalculo_psd = Value
        End Set
    End Property

    Private _NumPsf_psd As Nullable(Of Int32)
    Public Overridable Property NumPsf_psd As Int32
        Get
            Return _NumPsf_psd.Value
        End Get
        Set(ByVal Value As Int32)
            _NumPsf_psd = Value
        End Set
    End Property

    ''' <summary>
    ''' Int64 is Long, the only 64-bit field here; a value such as 3000000000 fits in Numero_psd but
    ''' would overflow any of the Int32 fields.
    ''' </summary>
    Private _Numero_psd As Int64
    Public Overridable Property Numero_psd As Int64
        Get
            Return _Numero_psd
        End Get
        Set(ByVal Value As Int64)
            _Numero_psd = Value
        End Set
    End Property

    Private _NumCapRHRes_psd As Nullable(Of Int32)
    Public Overridable Property NumCapRHRes_psd As Int32
        Get
            Return _NumCapRHRes_psd.Value
        End Get
        Set(ByVal Value As Int32)
            _NumCapRHRes_psd = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte, so only 0 through 255, with the Nullable wrapper giving an extra empty state that
    ''' lasts until the first set.
    ''' </summary>
    Private _NumRes_psd As Nullable(Of Byte)
    Public Overridable Property NumRes_psd As Byte
        Get
            Return _NumRes_psd.Value
        End Get
        Set(ByVal Value As Byte)
            _NumRes_psd = Value
        End Set
    End Property

#Region "ColumnNames"
    Public Function ColumnNames() As _PlanoSaudeDescontos.PlanoSaudeDescontosColumnNames
        ' This instance builds its column-names object on the first call and returns the same one
        ' on every later call.
        Static cols As _PlanoSaudeDescontos.PlanoSaudeDescontosColumnNames
        If cols Is Nothing Then
            cols = New _PlanoSaudeDescontos.PlanoSaudeDescontosColumnNames
        End If
        Return cols
    End Function
#End Region

#End Region

#Region "Constructors"

    Public Sub New()

    End Sub

    Public Sub New(ByVal CodPlano_psd As Int32, ByVal CodTab_psd As Int32, ByVal CodBen_psd As Int32, ByVal MesFolha_psd As Date, ByVal Valor_psd As Double, ByVal Tipo_psd As Int32, ByVal UsrCad_psd As String, ByVal Data_Cad_psd As DateTime, ByVal Observacao_psd As String, ByVal CodProvDesc_psd As Int16, ByVal Dirf_psd As Boolean, ByVal DataAlt_psd As DateTime, ByVal UsrAlt_psd As String, ByVal MesReferencia_psd As DateTime, ByVal CodEmp_psd As Int16, ByVal LocalCalculo_psd As Byte, ByVal NumPsf_psd As Int32, ByVal Numero_psd As Int64, ByVal NumCapRHRes_psd As Int32, ByVal NumRes_psd As Byte)
        ' Four date arguments and several Int32 and Int16 arguments sit side by side in this
        ' positional list, so transposing two of the same type compiles and stores values in the
        ' wrong fields.
        Me.CodPlano_psd = CodPlano_psd
        Me.CodTab_psd = CodTab_psd
        Me.CodBen_psd = CodBen_psd
        Me.MesFolha_psd = MesFolha_psd
        Me.Valor_psd = Valor_psd
        Me.Tipo_psd = Tipo_psd
        Me.UsrCad_psd = UsrCad_psd
        Me.Data_Cad_psd = Data_Cad_psd
        Me.Observacao_psd = Observacao_psd
        Me.CodProvDesc_psd = CodProvDesc_psd
        Me.Dirf_psd = Dirf_psd
        Me.DataAlt_psd = DataAlt_psd
        Me.UsrAlt_psd = UsrAlt_psd
        Me.MesReferencia_psd = MesReferencia_psd
        Me.CodEmp_psd = CodEmp_psd
        Me.LocalCalculo_psd = LocalCalculo_psd
        Me.NumPsf_psd = NumPsf_psd
        Me.Numero_psd = Numero_psd
        Me.NumCapRHRes_psd = NumCapRHRes_psd
        Me.NumRes_psd = NumRes_psd
    End Sub

#End Region

End Class
