' Holds one record of three values, an Integer NumCspc_cspca and two Double balances, in an
' Info-derived object, with a column-name helper that is built on first request and then reused.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ConfigSPEDPisCofinsApuracaoLucroPresumido

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo
    Inherits Info

    Sub New()

    End Sub

    ''' <summary>
    ''' Each assignment goes through Me to the overridable property, not back into the same-named
    ''' parameter; the two Double arguments sit side by side, so passing them swapped still
    ''' compiles.
    ''' </summary>
    Sub New(ByVal NumCspc_cspca As Integer, ByVal ValorSaldoCredorIRPJ_cspca As Double, ByVal ValorSaldoCredorCSLL_cspca As Double)
        Me.NumCspc_cspca = NumCspc_cspca
        Me.ValorSaldoCredorIRPJ_cspca = ValorSaldoCredorIRPJ_cspca
        Me.ValorSaldoCredorCSLL_cspca = ValorSaldoCredorCSLL_cspca
    End Sub

    Dim _NumCspc_cspca As Integer
    Public overridable Property NumCspc_cspca() As Integer
        Get
            Return _NumCspc_cspca
        End Get
        Set
            _NumCspc_cspca = Value
        End Set
    End Property

    Dim _ValorSaldoCredorIRPJ_cspca As Double
    Public overridable Property ValorSaldoCredorIRPJ_cspca() As Double
        Get
            Return _ValorSaldoCredorIRPJ_cspca
        End Get
        Set
            _ValorSaldoCredorIRPJ_cspca = Value
        End Set
    End Property

    Dim _ValorSaldoCredorCSLL_cspca As Double
    Public overridable Property ValorSaldoCredorCSLL_cspca() As Double
        Get
            Return _ValorSaldoCredorCSLL_cspca
        End Get
        Set
            _ValorSaldoCredorCSLL_cspca = Value
        End Set
    End Property

    Private _columnNames As ConfigSPEDPisCofinsApuracaoLucroPresumidoColumnNames
    ''' <summary>
    ''' The helper is created on the first call and the same instance is returned for the rest of
    ''' this object's life.
    ''' </summary>
    Public Function ColumnNames() As ConfigSPEDPisCofinsApuracaoLucroPresumidoColumnNames
        If _columnNames Is Nothing Then _columnNames = New ConfigSPEDPisCofinsApuracaoLucroPresumidoColumnNames()
        Return _columnNames
    End Function

End Class
