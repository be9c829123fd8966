' Collects the parameters of a query on one sale: company, obra, sale number, product code,
' personalization, a boleto flag and a validation type, plus a list of installment keys. The
' constructor sets defaults and creates the list. Installment keys are appended through
' AdicionarParcela, or through AdicionarChaveParcela, which builds the DTOChaveParcelaVenda and
' hands it to AdicionarParcela. The other methods read the list back by whole list, by index or by
' count.
Option Strict On
Imports System.Runtime.InteropServices

<ComClass()> _
Public Class DTOParmsVendaHistPendente
    Implements IDisposable

    Private _listaParcela As List(Of DTOChaveParcelaVenda)

    ''' <summary>
    ''' Empresa is not set by the constructor, so it starts at 0. Obra starts as Nothing.
    ''' </summary>
    Private _empresa As Integer
    Private _obra As String
    Private _numeroVenda As Integer
    Private _codigoProduto As String
    Private _personalizacao As String
    Private _isGeraBoleto As Boolean
    ''' <summary>
    ''' Stored as a Byte. CByte in the setter throws OverflowException for an enum value outside 0
    ''' to 255. The getter casts back without checking that the value is a defined member.
    ''' </summary>
    Private _tipoValidacao As Byte

    Public Property Empresa() As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property Obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property

    Public Property NumeroVenda() As Integer
        Get
            Return _numeroVenda
        End Get
        Set(ByVal value As Integer)
            _numeroVenda = value
        End Set
    End Property

    Public Property CodigoProduto() As String
        Get
            Return _codigoProduto
        End Get
        Set(ByVal value As String)
            _codigoProduto = value
        End Set
    End Property

    Public Property Personalizacao() As String
        Get
            Return _personalizacao
        End Get
        Set(ByVal value As String)
            _personalizacao = value
        End Set
    End Property

    Public Property IsGeraBoleto() As Boolean
        Get
            Return _isGeraBoleto
        End Get
        Set(ByVal value As Boolean)
            _isGeraBoleto = value
        End Set
    End Property

    Public Property TipoValidacao() As EnTipoValidacao
        Get
            Return CType(_tipoValidacao, EnTipoValidacao)
        End Get
        Set(value As EnTipoValidacao)
            _tipoValidacao = CByte(value)
        End Set
    End Property

    Public Sub New()
        Me.NumeroVenda = 0
        Me.TipoValidacao = EnTipoValidacao.Tudo
        Me.CodigoProduto = String.Empty
        Me.Personalizacao = String.Empty
        Me.IsGeraBoleto = False

        ' The field has no initializer, so the Adicionar methods depend on this line running
        ' first.
        _listaParcela = New List(Of DTOChaveParcelaVenda)()
    End Sub

    Public Sub AdicionarParcela(ByVal parcela As DTOChaveParcelaVenda)
        ' There is no null or duplicate check. A Nothing or repeated key is appended and counted
        ' like any other.
        _listaParcela.Add(parcela)
    End Sub

    Public Sub AdicionarChaveParcela(ByVal tipoParcela As String, ByVal numeroParcela As Integer, ByVal numeroParcGeral As Integer)
        ' For example, ("X", 2, 7) adds a key with TipoParcela "X", NumeroParcela 2 and
        ' NumeroGeralParcela 7.
        Me.AdicionarParcela(New DTOChaveParcelaVenda() _
        With {.TipoParcela = tipoParcela,
              .NumeroParcela = numeroParcela,
              .NumeroGeralParcela = numeroParcGeral})
    End Sub

    Public Function ObterTodasParcelas() As List(Of DTOChaveParcelaVenda)
        ' Returns the internal list itself, not a copy, so a caller's Add or Clear changes this
        ' object's installments.
        Return _listaParcela
    End Function

    Public Function ObterParcela(ByVal indice As Integer) As DTOChaveParcelaVenda
        ' The index is zero-based. A value below 0 or at least QuantidadeParcela() throws
        ' ArgumentOutOfRangeException.
        Return _listaParcela(indice)
    End Function

    Public Function QuantidadeParcela() As Integer
        Return _listaParcela.Count
    End Function

#Region " IDisposable Support "

    Public Sub Dispose() Implements System.IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
