''' <summary>
''' Holds one item as three plain read/write values: an integer, a string and a decimal. Each
''' property stores and returns its backing field unchanged, without validation. Unset fields stay
''' 0, Nothing and 0.
''' </summary>
Public Class AdSiItem
    Private _NumAd_adsiitem As Integer
    Private _InsumoProc_adsiitem As String
    Private _Valor_adsiitem As Decimal

    Public Property NumAd_adsiitem() As Integer
        Get
            Return _NumAd_adsiitem
        End Get
        Set(ByVal value As Integer)
            _NumAd_adsiitem = value
        End Set
    End Property

    Public Property InsumoProc_adsiitem() As String
        Get
            Return _InsumoProc_adsiitem
        End Get
        Set(ByVal value As String)
            _InsumoProc_adsiitem = value
        End Set
    End Property

    Public Property Valor_adsiitem() As Decimal
        Get
            Return _Valor_adsiitem
        End Get
        Set(ByVal value As Decimal)
            _Valor_adsiitem = value
        End Set
    End Property
End Class
