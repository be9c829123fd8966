' Holds seven values, mixing numbers, text and one Date, behind overridable properties over
' protected fields. The second constructor assigns each value through its property in parameter
' order. ColumnNames builds a column-names object of the nested type under _EventoREINFTransfBco
' on first use and caches it. A derived class can read or replace the fields directly because they
' are protected.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EventoREINFTransfBcoInfo
    Inherits Info

    Protected _Num_evtrtb As Integer
    Public Overridable Property Num_evtrtb() As Integer
        Get
            Return _Num_evtrtb
        End Get
        Set(ByVal Value As Integer)
            _Num_evtrtb = Value
        End Set
    End Property

    Protected _NumEvento_evtrtb As Long
    Public Overridable Property NumEvento_evtrtb() As Long
        Get
            Return _NumEvento_evtrtb
        End Get
        Set(ByVal Value As Long)
            _NumEvento_evtrtb = Value
        End Set
    End Property

    Protected _EmpresaTb_evtrtb As Short
    Public Overridable Property EmpresaTb_evtrtb() As Short
        Get
            Return _EmpresaTb_evtrtb
        End Get
        Set(ByVal Value As Short)
            _EmpresaTb_evtrtb = Value
        End Set
    End Property

    Protected _NumDocTb_evtrtb As String
    Public Overridable Property NumDocTb_evtrtb() As String
        Get
            Return _NumDocTb_evtrtb
        End Get
        Set(ByVal Value As String)
            _NumDocTb_evtrtb = Value
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type, so an instance made with the parameterless constructor holds the
    ''' default Date rather than Nothing. Callers cannot tell an unset date from that value.
    ''' </summary>
    Protected _DataTb_evtrtb As Date
    Public Overridable Property DataTb_evtrtb() As Date
        Get
            Return _DataTb_evtrtb
        End Get
        Set(ByVal Value As Date)
            _DataTb_evtrtb = Value
        End Set
    End Property

    ''' <summary>
    ''' Short range applies here. A value above 32767 passed from an Integer or Long throws
    ''' OverflowException under the implicit conversion that Option Strict Off permits.
    ''' </summary>
    Protected _BcoDebTb_evtrtb As Short
    Public Overridable Property BcoDebTb_evtrtb() As Short
        Get
            Return _BcoDebTb_evtrtb
        End Get
        Set(ByVal Value As Short)
            _BcoDebTb_evtrtb = Value
        End Set
    End Property

    Protected _ContaDebTb_evtrtb As String
    Public Overridable Property ContaDebTb_evtrtb() As String
        Get
            Return _ContaDebTb_evtrtb
        End Get
        Set(ByVal Value As String)
            _ContaDebTb_evtrtb = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal Num_evtrtb As Integer, _
        ByVal NumEvento_evtrtb As Long, _
        ByVal EmpresaTb_evtrtb As Short, _
        ByVal NumDocTb_evtrtb As String, _
        ByVal DataTb_evtrtb As Date, _
        ByVal BcoDebTb_evtrtb As Short, _
        ByVal ContaDebTb_evtrtb As String)
        MyBase.New()

        ' Assignment order matches parameter order. Because each goes through an Overridable
        ' property, a derived override that reads another property sees only the values assigned
        ' before it.
        Me.Num_evtrtb = Num_evtrtb
        Me.NumEvento_evtrtb = NumEvento_evtrtb
        Me.EmpresaTb_evtrtb = EmpresaTb_evtrtb
        Me.NumDocTb_evtrtb = NumDocTb_evtrtb
        Me.DataTb_evtrtb = DataTb_evtrtb
        Me.BcoDebTb_evtrtb = BcoDebTb_evtrtb
        Me.ContaDebTb_evtrtb = ContaDebTb_evtrtb
    End Sub

    Private columnNames_M As _EventoREINFTransfBco.EventoREINFTransfBcoColumnNames

    Public Function ColumnNames() As _EventoREINFTransfBco.EventoREINFTransfBcoColumnNames
        If columnNames_M Is Nothing Then
            columnNames_M = New _EventoREINFTransfBco.EventoREINFTransfBcoColumnNames
        End If

        Return columnNames_M
    End Function
End Class
