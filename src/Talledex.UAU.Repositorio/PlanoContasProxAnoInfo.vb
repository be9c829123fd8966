' Stores four values, Ano_ppa, NumMsc_ppa, ContaPlc_ppa and Empresa_ppa, alongside three
' Prox-prefixed counterparts, as a data object deriving from Talledex.UAU.DAL.Info in which every
' property simply stores into its own field. Only ProxAno_ppa and ProxNumMsc_ppa keep Nullable(Of
' Short) fields, so after the parameterless constructor they are the two properties that throw
' when read, while the others return 0 or Nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoContasProxAnoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Properties"
    Private _Ano_ppa As Short
    Public Overridable Property Ano_ppa As Short
        Get
            Return _Ano_ppa
        End Get
        Set(ByVal Value As Short)
            _Ano_ppa = Value
        End Set
    End Property

    Private _NumMsc_ppa As Short
    Public Overridable Property NumMsc_ppa As Short
        Get
            Return _NumMsc_ppa
        End Get
        Set(ByVal Value As Short)
            _NumMsc_ppa = Value
        End Set
    End Property

    Private _ContaPlc_ppa As String
    Public Overridable Property ContaPlc_ppa As String
        Get
            Return _ContaPlc_ppa
        End Get
        Set(ByVal Value As String)
            _ContaPlc_ppa = Value
        End Set
    End Property

    Private _Empresa_ppa As Short
    Public Overridable Property Empresa_ppa As Short
        Get
            Return _Empresa_ppa
        End Get
        Set(ByVal Value As Short)
            _Empresa_ppa = Value
        End Set
    End Property

    ''' <summary>
    ''' Written through ProxAno_ppa as a plain Short, so once assigned it cannot go back to having
    ''' no value through this class.
    ''' </summary>
    Private _ProxAno_ppa As Nullable(Of Short)
    Public Overridable Property ProxAno_ppa As Short
        Get
            ' Throws InvalidOperationException until a value has been set; the seven-argument
            ' constructor always sets it, the empty constructor never does.
            Return _ProxAno_ppa.Value
        End Get
        Set(ByVal Value As Short)
            _ProxAno_ppa = Value
        End Set
    End Property

    Private _ProxNumMsc_ppa As Nullable(Of Short)
    Public Overridable Property ProxNumMsc_ppa As Short
        Get
            Return _ProxNumMsc_ppa.Value
        End Get
        Set(ByVal Value As Short)
            _ProxNumMsc_ppa = Value
        End Set
    End Property

    Private _ProxContaPlc_ppa As String
    Public Overridable Property ProxContaPlc_ppa As String
        Get
            Return _ProxContaPlc_ppa
        End Get
        Set(ByVal Value As String)
            _ProxContaPlc_ppa = Value
        End Set
    End Property

#Region "ColumnNames"
    Public Function ColumnNames() As _PlanoContasProxAno.PlanoContasProxAnoColumnNames
        ' Each instance creates its column-names object on the first call and keeps returning it
        ' afterwards.
        Static cols As _PlanoContasProxAno.PlanoContasProxAnoColumnNames
        If cols Is Nothing Then
            cols = New _PlanoContasProxAno.PlanoContasProxAnoColumnNames
        End If
        Return cols
    End Function
#End Region

#End Region

#Region "Constructors"

    Public Sub New()

    End Sub

    Public Sub New(ByVal Ano_ppa As Short, ByVal NumMsc_ppa As Short, ByVal ContaPlc_ppa As String, ByVal Empresa_ppa As Short, ByVal ProxAno_ppa As Short, ByVal ProxNumMsc_ppa As Short, ByVal ProxContaPlc_ppa As String)
        ' Fields are filled in parameter order through the Overridable properties, so a derived
        ' override sees the earlier values already set and the later ones still at their defaults.
        Me.Ano_ppa = Ano_ppa
        Me.NumMsc_ppa = NumMsc_ppa
        Me.ContaPlc_ppa = ContaPlc_ppa
        Me.Empresa_ppa = Empresa_ppa
        Me.ProxAno_ppa = ProxAno_ppa
        Me.ProxNumMsc_ppa = ProxNumMsc_ppa
        Me.ProxContaPlc_ppa = ProxContaPlc_ppa
    End Sub

#End Region

End Class
