' Carries ten values, numeric and text, in overridable properties over protected fields, with a
' parameterless constructor and one that sets all ten in declaration order. The full constructor
' goes through the properties rather than the fields, so an override in a derived class runs
' during construction, before that class's own constructor body. ColumnNames creates one
' column-names object of the nested type under _EventoREINFProcessoPagamento on first use and
' keeps it for the life of the instance.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EventoREINFProcessoPagamentoInfo
    Inherits Info

    Protected _NumEvento_evtrp As Long
    Public Overridable Property NumEvento_evtrp() As Long
        Get
            Return _NumEvento_evtrp
        End Get
        Set(ByVal Value As Long)
            _NumEvento_evtrp = Value
        End Set
    End Property

    Protected _EmpresaPag_evtrp As Short
    Public Overridable Property EmpresaPag_evtrp() As Short
        Get
            Return _EmpresaPag_evtrp
        End Get
        Set(ByVal Value As Short)
            _EmpresaPag_evtrp = Value
        End Set
    End Property

    ''' <summary>
    ''' Text fields such as this start as Nothing and stay so until assigned, since neither
    ''' constructor supplies a default.
    ''' </summary>
    Protected _ObraProcPag_evtrp As String
    Public Overridable Property ObraProcPag_evtrp() As String
        Get
            Return _ObraProcPag_evtrp
        End Get
        Set(ByVal Value As String)
            _ObraProcPag_evtrp = Value
        End Set
    End Property

    Protected _BancoProcPag_evtrp As Short
    Public Overridable Property BancoProcPag_evtrp() As Short
        Get
            Return _BancoProcPag_evtrp
        End Get
        Set(ByVal Value As Short)
            _BancoProcPag_evtrp = Value
        End Set
    End Property

    Protected _NumProcPag_evtrp As Integer
    Public Overridable Property NumProcPag_evtrp() As Integer
        Get
            Return _NumProcPag_evtrp
        End Get
        Set(ByVal Value As Integer)
            _NumProcPag_evtrp = Value
        End Set
    End Property

    ''' <summary>
    ''' Short holds up to 32767. With Option Strict Off, an Integer or Double argument converts
    ''' implicitly, and a Double such as 2.5 is rounded to even, giving 2.
    ''' </summary>
    Protected _NumParcPag_evtrp As Short
    Public Overridable Property NumParcPag_evtrp() As Short
        Get
            Return _NumParcPag_evtrp
        End Get
        Set(ByVal Value As Short)
            _NumParcPag_evtrp = Value
        End Set
    End Property

    Protected _NumChqPag_evtrp As String
    Public Overridable Property NumChqPag_evtrp() As String
        Get
            Return _NumChqPag_evtrp
        End Get
        Set(ByVal Value As String)
            _NumChqPag_evtrp = Value
        End Set
    End Property

    Protected _CapPag_evtrp As String
    Public Overridable Property CapPag_evtrp() As String
        Get
            Return _CapPag_evtrp
        End Get
        Set(ByVal Value As String)
            _CapPag_evtrp = Value
        End Set
    End Property

    ''' <summary>
    ''' Both amounts are binary Double, so decimal values such as 0.1 are held approximately. Sums
    ''' may therefore differ in the last digits from a decimal total.
    ''' </summary>
    Protected _ValTotalBruto_evtrp As Double
    Public Overridable Property ValTotalBruto_evtrp() As Double
        Get
            Return _ValTotalBruto_evtrp
        End Get
        Set(ByVal Value As Double)
            _ValTotalBruto_evtrp = Value
        End Set
    End Property

    Protected _ValRetencao_evtrp As Double
    Public Overridable Property ValRetencao_evtrp() As Double
        Get
            Return _ValRetencao_evtrp
        End Get
        Set(ByVal Value As Double)
            _ValRetencao_evtrp = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal NumEvento_evtrp As Long, _
        ByVal EmpresaPag_evtrp As Short, _
        ByVal ObraProcPag_evtrp As String, _
        ByVal BancoProcPag_evtrp As Short, _
        ByVal NumProcPag_evtrp As Integer, _
        ByVal NumParcPag_evtrp As Short, _
        ByVal NumChqPag_evtrp As String, _
        ByVal CapPag_evtrp As String, _
        ByVal ValTotalBruto_evtrp As Double, _
        ByVal ValRetencao_evtrp As Double)
        ' MyBase.New runs the base constructor first, so base state exists before any property
        ' below is assigned.
        MyBase.New()

        Me.NumEvento_evtrp = NumEvento_evtrp
        Me.EmpresaPag_evtrp = EmpresaPag_evtrp
        Me.ObraProcPag_evtrp = ObraProcPag_evtrp
        Me.BancoProcPag_evtrp = BancoProcPag_evtrp
        Me.NumProcPag_evtrp = NumProcPag_evtrp
        Me.NumParcPag_evtrp = NumParcPag_evtrp
        Me.NumChqPag_evtrp = NumChqPag_evtrp
        Me.CapPag_evtrp = CapPag_evtrp
        Me.ValTotalBruto_evtrp = ValTotalBruto_evtrp
        Me.ValRetencao_evtrp = ValRetencao_evtrp
    End Sub

    ''' <summary>
    ''' Cached per instance, and stays Nothing until the first ColumnNames call.
    ''' </summary>
    Private columnNames_M As _EventoREINFProcessoPagamento.EventoREINFProcessoPagamentoColumnNames

    ''' <summary>
    ''' Checks for Nothing, creates the object once, then returns that one instance on every later
    ''' call. As a result, references from two calls on the same instance compare equal.
    ''' </summary>
    Public Function ColumnNames() As _EventoREINFProcessoPagamento.EventoREINFProcessoPagamentoColumnNames
        If columnNames_M Is Nothing Then
            columnNames_M = New _EventoREINFProcessoPagamento.EventoREINFProcessoPagamentoColumnNames
        End If

        Return columnNames_M
    End Function
End Class
