' Holds a flat record of Empresa, Obra, NumProcesso, NumParcela and ValorTotal as plain get/set
' properties with no validation. It is marked ComClass so COM clients can create and fill it. The
' numeric fields start at 0 and Obra at Nothing until assigned.
Imports System.Runtime.InteropServices

Namespace DTOs.Recebimento
<ComClass()>
Public Class DTORecebimentoProcesso
    Implements IDisposable

    Private _Empresa As Integer
    Public Property Empresa As Integer
        Get
            Return _Empresa
        End Get
        Set(value As Integer)
            _Empresa = value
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
    Private _NumProcesso As Integer
    Public Property NumProcesso As Integer
        Get
            Return _NumProcesso
        End Get
        Set(value As Integer)
            _NumProcesso = value
        End Set
    End Property
    Private _NumParcela As Integer
    Public Property NumParcela As Integer
        Get
            Return _NumParcela
        End Get
        Set(value As Integer)
            _NumParcela = value
        End Set
    End Property
    ''' <summary>
    ''' ValorTotal is a Double, so it holds binary floating-point values rather than exact decimal
    ''' cents.
    ''' </summary>
    Private _ValorTotal As Double
    Public Property ValorTotal As Double
        Get
            Return _ValorTotal
        End Get
        Set(value As Double)
            _ValorTotal = value
        End Set
    End Property

    ''' <summary>
    ''' Empty body: disposing changes nothing, and the instance can still be used afterwards.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

End Namespace
