' Holds three numeric values, two Integer and one Long, with an empty constructor and one that
' fills all three. It also supplies a column-names object of the nested type under
' _EventoREINFRendimentosExternos, created on first request.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EventoREINFRendimentosExternosInfo
    Inherits Info

    Protected _Num_evtre As Integer
    Public Overridable Property Num_evtre() As Integer
        Get
            Return _Num_evtre
        End Get
        Set(ByVal Value As Integer)
            _Num_evtre = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared Long while its siblings are Integer, so it can exceed 2147483647, which the other
    ''' two properties cannot hold.
    ''' </summary>
    Protected _NumEvento_evtre As Long
    Public Overridable Property NumEvento_evtre() As Long
        Get
            Return _NumEvento_evtre
        End Get
        Set(ByVal Value As Long)
            _NumEvento_evtre = Value
        End Set
    End Property

    Protected _NumRend_evtre As Integer
    Public Overridable Property NumRend_evtre() As Integer
        Get
            Return _NumRend_evtre
        End Get
        Set(ByVal Value As Integer)
            _NumRend_evtre = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal Num_evtre As Integer, _
        ByVal NumEvento_evtre As Long, _
        ByVal NumRend_evtre As Integer)
        ' Base construction completes before the three assignments below.
        MyBase.New()

        Me.Num_evtre = Num_evtre
        Me.NumEvento_evtre = NumEvento_evtre
        Me.NumRend_evtre = NumRend_evtre
    End Sub

    Private columnNames_M As _EventoREINFRendimentosExternos.EventoREINFRendimentosExternosColumnNames

    Public Function ColumnNames() As _EventoREINFRendimentosExternos.EventoREINFRendimentosExternosColumnNames
        ' The Nothing check makes creation happen once; later calls return the stored instance.
        If columnNames_M Is Nothing Then
            columnNames_M = New _EventoREINFRendimentosExternos.EventoREINFRendimentosExternosColumnNames
        End If

        Return columnNames_M
    End Function
End Class
