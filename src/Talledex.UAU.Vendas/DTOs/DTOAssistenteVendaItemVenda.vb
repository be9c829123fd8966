' Carries one item's values for COM callers: product and customization codes, price and quantity,
' commission data, and a set of Original codes. Each value sits in a private field behind a plain
' property. No property derives its value from another, so a total such as Preco times Quantidade
' must be computed by the caller, for example 2.5 × 120 = 300. Numeric fields default to zero and
' strings default to Nothing. Dispose only records that it was called and leaves every value in
' place.
Imports System.Runtime.InteropServices

Namespace DTOs
<ComClass()>
Public Class DTOAssistenteVendaItemVenda
    Implements IDisposable
    Private _codigoProduto As Integer
    Private _codigoPersonalizacao As Integer
    Private _preco As Double
    Private _quantidade As Double
    Private _contrato As Integer
    Private _valorComissaoDireta As Double
    ''' <summary>
    ''' The commission percentages are kept as raw text and are never parsed here. The separator and
    ''' the number format inside the string are whatever the writer puts there, and each reader has
    ''' to split and convert it in the same way.
    ''' </summary>
    Private _PercentualComissao As String 'multivalorado String
    Private _PercentualDoItem As Double
    ''' <summary>
    ''' NumeroItem is text rather than a number, so leading zeros or non-digit characters are kept
    ''' exactly as given.
    ''' </summary>
    Private _NumeroItem As String
    Private _CodPersonalizacaoOriginal As Integer
    Private _CodProdutoOriginal As Integer
    Private _CodEmpresaOriginal As Integer
    Private _UnicaUnidadeDimob As Integer
    ''' <summary>
    ''' Converting a value outside -32768 to 32767 into VendidoUnidOrig overflows at the caller.
    ''' </summary>
    Private _vendidoUnidOrig As Short 'int16
    Property CodigoProduto As Integer
        Get
            Return _codigoProduto
        End Get
        Set(ByVal value As Integer)
            _codigoProduto = value
        End Set
    End Property

    Property CodigoPersonalizacao As Integer
        Get
            Return _codigoPersonalizacao
        End Get
        Set(ByVal value As Integer)
            _codigoPersonalizacao = value
        End Set
    End Property

    ''' <summary>
    ''' Preco and Quantidade are Double, so binary rounding applies. For example, 0.1 + 0.2 gives
    ''' 0.30000000000000004 rather than 0.3, so money totals may need rounding by the consumer.
    ''' </summary>
    Property Preco As Double
        Get
            Return _preco
        End Get
        Set(ByVal value As Double)
            _preco = value
        End Set
    End Property

    Property Quantidade As Double
        Get
            Return _quantidade
        End Get
        Set(ByVal value As Double)
            _quantidade = value
        End Set
    End Property

    Property Contrato As Integer
        Get
            Return _contrato
        End Get
        Set(ByVal value As Integer)
            _contrato = value
        End Set
    End Property

    Property ValorComissaoDireta As Double
        Get
            Return _valorComissaoDireta
        End Get
        Set(ByVal value As Double)
            _valorComissaoDireta = value
        End Set
    End Property

    Property PercentualComissao As String
        Get
            Return _PercentualComissao
        End Get
        Set(ByVal value As String)
            _PercentualComissao = value
        End Set
    End Property
    Property PercentualDoItem As Double
        Get
            Return _PercentualDoItem
        End Get
        Set(ByVal value As Double)
            _PercentualDoItem = value
        End Set
    End Property

    Property NumeroItem As String
        Get
            Return _NumeroItem
        End Get
        Set(ByVal value As String)
            _NumeroItem = value
        End Set
    End Property

    ''' <summary>
    ''' The public name is spelled CodPersonalizaoOriginal, while the field is
    ''' _CodPersonalizacaoOriginal. Callers bind to the property spelling, so renaming it changes
    ''' the COM-visible interface and breaks existing callers.
    ''' </summary>
    Property CodPersonalizaoOriginal As Integer
        Get
            Return _CodPersonalizacaoOriginal
        End Get
        Set(ByVal value As Integer)
            _CodPersonalizacaoOriginal = value
        End Set
    End Property

    Property CodProdutoOriginal As Integer
        Get
            Return _CodProdutoOriginal
        End Get
        Set(ByVal value As Integer)
            _CodProdutoOriginal = value
        End Set
    End Property

    Property CodEmpresaOriginal As Integer
        Get
            Return _CodEmpresaOriginal
        End Get
        Set(ByVal value As Integer)
            _CodEmpresaOriginal = value
        End Set
    End Property

    Property UnicaUnidadeDimob As Integer
        Get
            Return _UnicaUnidadeDimob
        End Get
        Set(ByVal value As Integer)
            _UnicaUnidadeDimob = value
        End Set
    End Property

    Property VendidoUnidOrig As Short
        Get
            Return _vendidoUnidOrig
        End Get
        Set(ByVal value As Short)
            _vendidoUnidOrig = value
        End Set
    End Property
#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ''' <summary>
    ''' Only sets disposedValue. The disposing branch releases nothing, so the item's values stay
    ''' readable after Dispose.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
            End If
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
End Namespace
