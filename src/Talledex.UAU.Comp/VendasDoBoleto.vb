' Carries one sale and one of its installments as plain fields: company, obra, sale number,
' general installment number, installment type and installment number. There is no constructor
' logic, so numbers start at 0 and strings start as Nothing.
Option Strict On
Imports System.Runtime.InteropServices

<ComClass()> _
Public Class VendasDoBoleto

#Region "Atributos"
    ''' <summary>
    ''' This is a Short here, while DTOParmsVendaHistPendente.Empresa is an Integer. Under Option
    ''' Strict On, copying between them needs an explicit CShort, which throws OverflowException
    ''' above 32767.
    ''' </summary>
    Private _empresa As Short
    Private _obra As String
    Private _venda As Integer
    ''' <summary>
    ''' These three fields mirror DTOChaveParcelaVenda's NumeroGeralParcela, TipoParcela and
    ''' NumeroParcela. Copying them across is a field-by-field assignment.
    ''' </summary>
    Private _numParcGer As Integer
    Private _tipoParc As String
    Private _numParc As Integer
#End Region

#Region "Propriedades"
    ''' <summary>
    ''' The lowercase property names are exposed through ComClass exactly as written.
    ''' </summary>
    Public Property empresa() As Short
        Get
            Return _empresa
        End Get
        Set(ByVal value As Short)
            _empresa = value
        End Set
    End Property
    Public Property obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property
    Public Property venda() As Integer
        Get
            Return _venda
        End Get
        Set(ByVal value As Integer)
            _venda = value
        End Set
    End Property
    Public Property numParcGer() As Integer
        Get
            Return _numParcGer
        End Get
        Set(ByVal value As Integer)
            _numParcGer = value
        End Set
    End Property
    Public Property tipoParc() As String
        Get
            Return _tipoParc
        End Get
        Set(ByVal value As String)
            _tipoParc = value
        End Set
    End Property
    Public Property numParc() As Integer
        Get
            Return _numParc
        End Get
        Set(ByVal value As Integer)
            _numParc = value
        End Set
    End Property

#End Region

End Class
