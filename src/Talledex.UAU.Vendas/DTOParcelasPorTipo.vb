Imports System.Runtime.InteropServices

''' <summary>
'''  Classe que representa a quantia de parcelas por tipo específico de parcela a pagar e paga de acordo com um vínculo ao cliente e informações gerais ao próprio DTO
''' </summary>
<ComClass()>
Public Class DTOParcelasPorTipo
    Implements IDisposable

    ''' <summary>
    ''' Holds one row per instalment type. Counts are Integer and totals are Double, and nothing
    ''' ties a count to its total, so a zero count with a nonzero total is stored as given.
    ''' </summary>
    Private tipoParcelaValue As String
    ''' <summary>
    '''  Tipo De parcela (Código e Descrição)
    ''' </summary>
    Public Property tipoParcela() As String
        Get
            Return tipoParcelaValue
        End Get
        Set(ByVal value As String)
            tipoParcelaValue = value
        End Set
    End Property

    Private descricaoTipoValue As String
    ''' <summary>
    ''' Descrição do tipo da parcela
    ''' </summary>
    Public Property descricaoTipo() As String
        Get
            Return descricaoTipoValue
        End Get
        Set(ByVal value As String)
            descricaoTipoValue = value
        End Set
    End Property

    Private quantidadeParcelasAPagarValue As Integer
    ''' <summary>
    ''' Quantidade de Parcelas em aberto na data do cálculo
    ''' </summary>
    Public Property quantidadeParcelasAPagar() As Integer
        Get
            Return quantidadeParcelasAPagarValue
        End Get
        Set(ByVal value As Integer)
            quantidadeParcelasAPagarValue = value
        End Set
    End Property

    ''' <summary>
    ''' Totals are Double, so sums of currency amounts can carry binary rounding. For example, 0.1 +
    ''' 0.2 yields 0.30000000000000004, so round before comparing totals for equality.
    ''' </summary>
    Private totalParcelasAPagarValue As Double
    ''' <summary>
    ''' Soma do total de todas as Parcelas em Atraso na data do cálculo
    ''' </summary>
    Public Property totalParcelasAPagar() As Double
        Get
            Return totalParcelasAPagarValue
        End Get
        Set(ByVal value As Double)
            totalParcelasAPagarValue = value
        End Set
    End Property

    Private quantidadeParcelasPagasValue As Integer
    ''' <summary>
    ''' Quantidade de Parcelas pagas na data do cálculo
    ''' </summary>
    Public Property quantidadeParcelasPagas() As Integer
        Get
            Return quantidadeParcelasPagasValue
        End Get
        Set(ByVal value As Integer)
            quantidadeParcelasPagasValue = value
        End Set
    End Property

    Private totalParcelasPagasValue As Double
    ''' <summary>
    ''' Soma do total de todas as Parcelas Pagas na data do cálculo
    ''' </summary>
    Public Property totalParcelasPagas() As Double
        Get
            Return totalParcelasPagasValue
        End Get
        Set(ByVal value As Double)
            totalParcelasPagasValue = value
        End Set
    End Property

#Region "IDisposable Support"
    ''' <summary>
    ''' Dispose holds nothing to release, and repeated calls only set this flag again.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

End Class
