' Holds six values in typed properties, each backed by a protected field, and hands out a cached
' column-names object of the nested type under _EventoREINFNotaFiscalSaida. An instance is built
' either empty, which leaves the numbers at zero, or filled in one call by the second constructor,
' which writes every value through its property. ColumnNames creates its object on the first call
' and returns that same instance afterwards.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a COM class interface from the public members in their
''' declared order, so reordering, removing or inserting members changes that interface for
''' early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EventoREINFNotaFiscalSaidaInfo
    Inherits Info

    ''' <summary>
    ''' As a Short this holds -32768 to 32767. Under Option Strict Off, a caller passing the Integer
    ''' 40000 compiles but throws OverflowException at the conversion.
    ''' </summary>
    Protected _EmpresaNF_evtrnf As Short
    Public Overridable Property EmpresaNF_evtrnf() As Short
        Get
            Return _EmpresaNF_evtrnf
        End Get
        Set(ByVal Value As Short)
            _EmpresaNF_evtrnf = Value
        End Set
    End Property

    Protected _NumNF_evtrnf As Integer
    Public Overridable Property NumNF_evtrnf() As Integer
        Get
            Return _NumNF_evtrnf
        End Get
        Set(ByVal Value As Integer)
            _NumNF_evtrnf = Value
        End Set
    End Property

    Protected _NumEvento_evtrnf As Long
    Public Overridable Property NumEvento_evtrnf() As Long
        Get
            Return _NumEvento_evtrnf
        End Get
        Set(ByVal Value As Long)
            _NumEvento_evtrnf = Value
        End Set
    End Property

    Protected _ValTotalBruto_evtrnf As Double
    Public Overridable Property ValTotalBruto_evtrnf() As Double
        Get
            Return _ValTotalBruto_evtrnf
        End Get
        Set(ByVal Value As Double)
            _ValTotalBruto_evtrnf = Value
        End Set
    End Property

    Protected _ValBaseCalculoINSS_evtrnf As Double
    Public Overridable Property ValBaseCalculoINSS_evtrnf() As Double
        Get
            Return _ValBaseCalculoINSS_evtrnf
        End Get
        Set(ByVal Value As Double)
            _ValBaseCalculoINSS_evtrnf = Value
        End Set
    End Property

    Protected _ValINSS_evtrnf As Double
    Public Overridable Property ValINSS_evtrnf() As Double
        Get
            Return _ValINSS_evtrnf
        End Get
        Set(ByVal Value As Double)
            _ValINSS_evtrnf = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal EmpresaNF_evtrnf As Short, _
        ByVal NumNF_evtrnf As Integer, _
        ByVal NumEvento_evtrnf As Long, _
        ByVal ValTotalBruto_evtrnf As Double, _
        ByVal ValBaseCalculoINSS_evtrnf As Double, _
        ByVal ValINSS_evtrnf As Double)
        MyBase.New()

        ' Me. is needed because each parameter shares its property's name. A bare name would
        ' assign the parameter to itself and leave the property at its default.
        Me.EmpresaNF_evtrnf = EmpresaNF_evtrnf
        Me.NumNF_evtrnf = NumNF_evtrnf
        Me.NumEvento_evtrnf = NumEvento_evtrnf
        Me.ValTotalBruto_evtrnf = ValTotalBruto_evtrnf
        Me.ValBaseCalculoINSS_evtrnf = ValBaseCalculoINSS_evtrnf
        Me.ValINSS_evtrnf = ValINSS_evtrnf
    End Sub

    Private columnNames_M As _EventoREINFNotaFiscalSaida.EventoREINFNotaFiscalSaidaColumnNames

    Public Function ColumnNames() As _EventoREINFNotaFiscalSaida.EventoREINFNotaFiscalSaidaColumnNames
        If columnNames_M Is Nothing Then
            columnNames_M = New _EventoREINFNotaFiscalSaida.EventoREINFNotaFiscalSaidaColumnNames
        End If

        Return columnNames_M
    End Function
End Class
