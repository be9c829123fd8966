''' <remarks>
''' One row of the table <strong>ApuracaoIRPJCSLLDescontoProcesso</strong>, as its table class _ApuracaoIRPJCSLLDescontoProcesso reads and writes it.
''' </remarks>
Public Class ApuracaoIRPJCSLLDescontoProcessoInfo
    Inherits Info

    ''' <summary>
    ''' Every numeric field is Nullable and ObraProc_aicdp is a String, so each of the seven columns
    ''' can hold no value through this class.
    ''' </summary>
    Private _Num_aicdp As Nullable(Of Integer)
    Private _NumAicv_aicdp As Nullable(Of Integer)
    Private _EmpresaProc_aicdp As Nullable(Of Short)
    Private _ObraProc_aicdp As String
    Private _NumProc_aicdp As Nullable(Of Integer)
    Private _NumParc_aicdp As Nullable(Of Short)
    Private _ValRecFinanceira_aicdp As Nullable(Of Double)

    ''' <summary>
    ''' The getter hands back the Nullable itself, so reading an empty column yields Nothing instead
    ''' of throwing, and assigning Nothing clears it; callers must check HasValue before taking
    ''' .Value.
    ''' </summary>
    Public Property Num_aicdp() As Nullable(Of Integer)
        Get
            Return _Num_aicdp
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _Num_aicdp = Value
        End Set
    End Property

    Public Property NumAicv_aicdp() As Nullable(Of Integer)
        Get
            Return _NumAicv_aicdp
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _NumAicv_aicdp = Value
        End Set
    End Property

    ''' <summary>
    ''' Short limits this value to -32768 through 32767, so an Integer from elsewhere must be
    ''' narrowed before it is assigned.
    ''' </summary>
    Public Property EmpresaProc_aicdp() As Nullable(Of Short)
        Get
            Return _EmpresaProc_aicdp
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _EmpresaProc_aicdp = Value
        End Set
    End Property

    Public Property ObraProc_aicdp() As String
        Get
            Return _ObraProc_aicdp
        End Get
        Set(ByVal Value As String)
            _ObraProc_aicdp = Value
        End Set
    End Property

    Public Property NumProc_aicdp() As Nullable(Of Integer)
        Get
            Return _NumProc_aicdp
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _NumProc_aicdp = Value
        End Set
    End Property

    ''' <summary>
    ''' NumParc_aicdp is also Short, with the same -32768 through 32767 range.
    ''' </summary>
    Public Property NumParc_aicdp() As Nullable(Of Short)
        Get
            Return _NumParc_aicdp
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _NumParc_aicdp = Value
        End Set
    End Property

    ''' <summary>
    ''' Double holds the amount in binary floating point, so a value such as 0.1 is not stored
    ''' exactly and sums of many amounts can drift by tiny fractions.
    ''' </summary>
    Public Property ValRecFinanceira_aicdp() As Nullable(Of Double)
        Get
            Return _ValRecFinanceira_aicdp
        End Get
        Set(ByVal Value As Nullable(Of Double))
            _ValRecFinanceira_aicdp = Value
        End Set
    End Property

    Private _columnNames As _ApuracaoIRPJCSLLDescontoProcesso.ApuracaoIRPJCSLLDescontoProcessoColumnNames

    ''' <summary>
    ''' Built on the first call and cached for the life of the record; no lock guards that first
    ''' call.
    ''' </summary>
    Public Function ColumnNames() As _ApuracaoIRPJCSLLDescontoProcesso.ApuracaoIRPJCSLLDescontoProcessoColumnNames
        If _columnNames Is Nothing Then _columnNames = New _ApuracaoIRPJCSLLDescontoProcesso.ApuracaoIRPJCSLLDescontoProcessoColumnNames()
        Return _columnNames
    End Function

End Class
