' Carries one installment entry of a simplified receipt: the integer keys NumParc, NumParcGer and
' NumeroContrato, the Obra and TipoParc strings, and a discount and an addition amount. There is
' no validation or logic. Instances are collected into the Parcelas list of
' DTORecebimentoSimplificado, directly or through its AdicionarParcela method. The ComClass
' attribute exposes the public properties to COM clients.
Imports System.Runtime.InteropServices

Namespace DTOs.Recebimento
<ComClass()>
Public Class DTORecebimentoParcelaSimplificada
    Implements IDisposable

    Private _NumParc As Integer
    Public Property NumParc As Integer
        Get
            Return _NumParc
        End Get
        Set(value As Integer)
            _NumParc = value
        End Set
    End Property

    Private _NumParcGer As Integer
    Public Property NumParcGer As Integer
        Get
            Return _NumParcGer
        End Get
        Set(value As Integer)
            _NumParcGer = value
        End Set
    End Property

    Private _NumeroContrato As Integer
    Public Property NumeroContrato As Integer
        Get
            Return _NumeroContrato
        End Get
        Set(value As Integer)
            _NumeroContrato = value
        End Set
    End Property

    Private _Obra As String
    Public Property Obra As String
        Get
            Return _Obra
        End Get
        Set(value As String)
            _Obra = value
        End Set
    End Property

    Private _TipoParc As String
    Public Property TipoParc As String
        Get
            Return _TipoParc
        End Get
        Set(value As String)
            _TipoParc = value
        End Set
    End Property

    Private _ValorDesconto As Double
    Public Property ValorDesconto As Double
        Get
            Return _ValorDesconto
        End Get
        Set(value As Double)
            _ValorDesconto = value
        End Set
    End Property

    ''' <summary>
    ''' Spelled ValorAcrecimo here, unlike ValorAcrescimo on DTORecebimentoSimplificado, so code
    ''' that reads or sets this amount by name must use this spelling.
    ''' </summary>
    Private _ValorAcrecimo As Double
    Public Property ValorAcrecimo As Double
        Get
            Return _ValorAcrecimo
        End Get
        Set(value As Double)
            _ValorAcrecimo = value
        End Set
    End Property

    ''' <summary>
    ''' The body is empty, so disposing releases nothing and leaves every property readable and
    ''' writable afterwards.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
End Namespace
