' Gathers the settings for one automatic sale-maintenance run: an identifier, a block/stage flag,
' and lists of works, first-interest entries, readjustments, instalments, sales and new
' indexer-plan indices. The constructor creates all six lists empty, so callers can add to any of
' them straight away. The class computes nothing itself and only carries the data between whoever
' fills it and whoever reads it.
Option Strict Off
Option Explicit On

Namespace ManutencaoAutoVenda

''' <summary>
''' ComClass exposes the class to COM clients, which create it through the public parameterless
''' constructor.
''' </summary>
<ComClass()> Public Class ConfigManutencaoVenda
    Implements IDisposable

    'local variable(s) to hold property value(s)
    Private disposedValue As Boolean
    Private _Id As Int64
    Private _UtilizaBlocoEtapa As Boolean
    Private _Obras As List(Of ObraManutencao)
    Private _PrimeiroJuros As List(Of PrimeiroJuroManutencao)
    Private _Reajustes As List(Of ReajusteManutencao)
    Private _Parcelas As List(Of ParcelaManutencao)
    Private _Vendas As List(Of VendaManutencao)
    Private _IndicesNovoPlanoIndexador As List(Of IndiceReajustePlanoIndexadorManutencao)

    ''' <summary>
    ''' Holds no resources: disposedValue is set on every call, even repeated ones, and the class
    ''' declares no finalizer, so Dispose does not call GC.SuppressFinalize.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub


    ''' <summary>
    ''' Every list starts empty rather than Nothing; a setter can still replace one with Nothing.
    ''' </summary>
    Public Sub New()

        Obras = New List(Of ObraManutencao)
        PrimeiroJuros = New List(Of PrimeiroJuroManutencao)
        Reajustes = New List(Of ReajusteManutencao)
        Parcelas = New List(Of ParcelaManutencao)
        Vendas = New List(Of VendaManutencao)
        IndicesNovoPlanoIndexador = New List(Of IndiceReajustePlanoIndexadorManutencao)

    End Sub

    Public Property Id As Int64
        Get
            Return Me._Id
        End Get
        Set(value As Int64)
            Me._Id = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False; nothing in this class reads it, while ObraManutencao and
    ''' ParcelaManutencao each carry a BlocoEtapa value.
    ''' </summary>
    Public Property UtilizaBlocoEtapa As Boolean
        Get
            Return Me._UtilizaBlocoEtapa
        End Get
        Set(value As Boolean)
            Me._UtilizaBlocoEtapa = value
        End Set
    End Property

    Public Property Obras As List(Of ObraManutencao)
        Get
            Return Me._Obras
        End Get
        Set(value As List(Of ObraManutencao))
            Me._Obras = value
        End Set
    End Property

    Public Property PrimeiroJuros As List(Of PrimeiroJuroManutencao)
        Get
            Return Me._PrimeiroJuros
        End Get
        Set(value As List(Of PrimeiroJuroManutencao))
            Me._PrimeiroJuros = value
        End Set
    End Property

    Public Property Reajustes As List(Of ReajusteManutencao)
        Get
            Return Me._Reajustes
        End Get
        Set(value As List(Of ReajusteManutencao))
            Me._Reajustes = value
        End Set
    End Property

    Public Property Parcelas As List(Of ParcelaManutencao)
        Get
            Return Me._Parcelas
        End Get
        Set(value As List(Of ParcelaManutencao))
            Me._Parcelas = value
        End Set
    End Property

    Public Property Vendas As List(Of VendaManutencao)
        Get
            Return Me._Vendas
        End Get
        Set(value As List(Of VendaManutencao))
            Me._Vendas = value
        End Set
    End Property

    Public Property IndicesNovoPlanoIndexador As List(Of IndiceReajustePlanoIndexadorManutencao)
        Get
            Return Me._IndicesNovoPlanoIndexador
        End Get
        Set(value As List(Of IndiceReajustePlanoIndexadorManutencao))
            Me._IndicesNovoPlanoIndexador = value
        End Set
    End Property
End Class

End Namespace
