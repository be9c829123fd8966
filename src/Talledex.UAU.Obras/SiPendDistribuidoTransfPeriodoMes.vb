''' <summary>
''' Pairs a month date with a Double percentage stored as given; nothing checks its range or whether
''' 50 or 0.5 is meant.
''' </summary>
Public Class SiPendDistribuidoTransfPeriodoMes

    Private _mesSiTransf As Date
    Public Property MesSiTransf As Date
        Get
            Return _mesSiTransf
        End Get
        Set(value As Date)
            _mesSiTransf = value
        End Set
    End Property

    Private _percDistribuicao As Double
    Public Property PercDistribuicao As Double
        Get
            Return _percDistribuicao
        End Get
        Set(value As Double)
            _percDistribuicao = value
        End Set
    End Property
End Class
