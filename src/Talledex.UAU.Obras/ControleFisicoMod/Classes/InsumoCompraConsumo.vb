' Carries one consumed supply as a code, unit, quantity and total. All four are stored as given,
' and total is not derived from quantity here, so callers must set both and keep them consistent.
' Numeric values start at 0 and strings at Nothing.
Namespace ControleFisicoMod.Classes
Public Class InsumoCompraConsumo
    Private _codigoInsumo As String
    Private _unidade As String
    Private _quantidade As Double
    Private _total As Double

    Property codigoInsumo() As String
        Get
            Return _codigoInsumo
        End Get
        Set(ByVal value As String)
            _codigoInsumo = value
        End Set
    End Property

    Property unidade() As String
        Get
            Return _unidade
        End Get
        Set(value As String)
            _unidade = value
        End Set
    End Property


    Property quantidade() As Double
        Get
            Return _quantidade
        End Get
        Set(value As Double)
            _quantidade = value
        End Set
    End Property


    Property total() As Double
        Get
            Return _total
        End Get
        Set(value As Double)
            _total = value
        End Set
    End Property

End Class
End Namespace
