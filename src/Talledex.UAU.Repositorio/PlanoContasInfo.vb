' Holds one plan-of-accounts record as a plain data object deriving from Talledex.UAU.DAL.Info,
' with each property reading and writing its own private field and doing no validation or
' conversion. Two values, Tipo_plc and Anexos_plc, sit on Nullable(Of Byte) fields behind plain
' Byte properties, so they start empty and must be assigned before they are read. An object is
' built either empty and filled property by property, or in one call to the ten-argument
' constructor, which routes every value through the Overridable setters.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a dual class interface for COM clients from the public
''' members, so adding, removing or reordering public members changes that interface's layout.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoContasInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Properties"
    Private _NumMsc_plc As Short
    Public Overridable Property NumMsc_plc As Short
        Get
            Return _NumMsc_plc
        End Get
        Set(ByVal Value As Short)
            _NumMsc_plc = Value
        End Set
    End Property

    Private _Conta_plc As String
    Public Overridable Property Conta_plc As String
        Get
            Return _Conta_plc
        End Get
        Set(ByVal Value As String)
            _Conta_plc = Value
        End Set
    End Property

    Private _ResCnt_plc As String
    Public Overridable Property ResCnt_plc As String
        Get
            Return _ResCnt_plc
        End Get
        Set(ByVal Value As String)
            _ResCnt_plc = Value
        End Set
    End Property

    Private _Desc_plc As String
    Public Overridable Property Desc_plc As String
        Get
            Return _Desc_plc
        End Get
        Set(ByVal Value As String)
            _Desc_plc = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty after the parameterless constructor; only assigning Tipo_plc gives it a value, and
    ''' nothing in this class clears it again.
    ''' </summary>
    Private _Tipo_plc As Nullable(Of Byte)
    Public Overridable Property Tipo_plc As Byte
        Get
            ' Nullable.Value throws InvalidOperationException when nothing has been assigned, so
            ' reading Tipo_plc on a freshly built empty object fails instead of returning 0.
            Return _Tipo_plc.Value
        End Get
        Set(ByVal Value As Byte)
            _Tipo_plc = Value
        End Set
    End Property

    Private _Anexos_plc As Nullable(Of Byte)
    Public Overridable Property Anexos_plc As Byte
        Get
            Return _Anexos_plc.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_plc = Value
        End Set
    End Property

    Private _ContaReduz_plc As Integer
    Public Overridable Property ContaReduz_plc As Integer
        Get
            Return _ContaReduz_plc
        End Get
        Set(ByVal Value As Integer)
            _ContaReduz_plc = Value
        End Set
    End Property

    Private _Ano_plc As Short
    Public Overridable Property Ano_plc As Short
        Get
            Return _Ano_plc
        End Get
        Set(ByVal Value As Short)
            _Ano_plc = Value
        End Set
    End Property

    Private _ContaReferencial_plc As String
    Public Overridable Property ContaReferencial_plc As String
        Get
            Return _ContaReferencial_plc
        End Get
        Set(ByVal Value As String)
            _ContaReferencial_plc = Value
        End Set
    End Property

    Private _NaturezaSPEDContabil_plc As String
    Public Overridable Property NaturezaSPEDContabil_plc As String
        Get
            Return _NaturezaSPEDContabil_plc
        End Get
        Set(ByVal Value As String)
            _NaturezaSPEDContabil_plc = Value
        End Set
    End Property

#Region "ColumnNames"
    Public Function ColumnNames() As _PlanoContas.PlanoContasColumnNames
        ' A Static local in an instance method belongs to each object, so the first call on an
        ' instance creates the column-names object and later calls on that instance return the
        ' same one.
        Static cols As _PlanoContas.PlanoContasColumnNames
        If cols Is Nothing Then
            cols = New _PlanoContas.PlanoContasColumnNames
        End If
        Return cols
    End Function
#End Region

#End Region

#Region "Constructors"

    Public Sub New()

    End Sub

    Public Sub New(ByVal NumMsc_plc As Short, ByVal Conta_plc As String, ByVal ResCnt_plc As String, ByVal Desc_plc As String, ByVal Tipo_plc As Byte, ByVal Anexos_plc As Byte, ByVal ContaReduz_plc As Integer, ByVal Ano_plc As Short, ByVal ContaReferencial_plc As String, ByVal NaturezaSPEDContabil_plc As String)
        ' Me. is required because each parameter shadows the property of the same name; the value
        ' goes through the Overridable setter, so a derived override runs here before the derived
        ' constructor body.
        Me.NumMsc_plc = NumMsc_plc
        Me.Conta_plc = Conta_plc
        Me.ResCnt_plc = ResCnt_plc
        Me.Desc_plc = Desc_plc
        Me.Tipo_plc = Tipo_plc
        Me.Anexos_plc = Anexos_plc
        Me.ContaReduz_plc = ContaReduz_plc
        Me.Ano_plc = Ano_plc
        Me.ContaReferencial_plc = ContaReferencial_plc
        Me.NaturezaSPEDContabil_plc = NaturezaSPEDContabil_plc
    End Sub

#End Region

End Class
