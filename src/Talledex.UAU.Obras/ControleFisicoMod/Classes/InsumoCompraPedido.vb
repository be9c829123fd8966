' Carries one ordered supply line as a code, unit, quantity and price, plus a justification code
' and text. The class only stores values: it computes no line total, and nothing ties
' codJustificativa to justificativa, so either can be set without the other. Numbers start at 0
' and strings at Nothing until assigned.
Namespace ControleFisicoMod.Classes
Public Class InsumoCompraPedido
    Private _codigoInsumo As String
    Private _unidade As String
    Private _quantidade As Double
    Private _preco As Double
    Private _codJustificativa As Integer
    Private _justificativa As String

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

    ''' <summary>
    ''' Price is held apart from quantity, so any amount for the line has to be computed by the
    ''' caller; for example, quantidade 4 with preco 2.5 gives 10.
    ''' </summary>
    Property preco() As Double
        Get
            Return _preco
        End Get
        Set(value As Double)
            _preco = value
        End Set
    End Property

    Property codJustificativa() As Integer
        Get
            Return _codJustificativa
        End Get
        Set(value As Integer)
            _codJustificativa = value
        End Set
    End Property

    Property justificativa() As String
        Get
            Return _justificativa
        End Get
        Set(value As String)
            _justificativa = value
        End Set
    End Property

End Class
End Namespace
