''' <summary>
''' Carries one contract item together with its contract header, keeping each value in a private
''' backing field behind a plain get/set with no validation or derived logic. The header fields
''' (company, work, contract, contractor, status) are repeated on every item object, and the money
''' and quantity figures are stored exactly as the caller supplies them.
''' </summary>
Public Class DTOItensContrato

    Public Property Empresa As Short
        Get
            Return _Empresa
        End Get
        Set(value As Short)
            _Empresa = value
        End Set
    End Property
    Private _Empresa As String


    Public Property Obra As String
        Get
            Return _Obra
        End Get
        Set(value As String)
            _Obra = value
        End Set
    End Property
    Private _Obra As String

    ''' <summary>
    ''' Contrato, like the other Integer, Byte and Double fields here, starts at 0 rather than
    ''' Nothing, so an unset value cannot be told apart from a real zero.
    ''' </summary>
    Public Property Contrato As Integer
        Get
            Return _Contrato
        End Get
        Set(value As Integer)
            _Contrato = value
        End Set
    End Property
    Private _Contrato As Integer

    Public Property Objeto As String
        Get
            Return _Objeto
        End Get
        Set(value As String)
            _Objeto = value
        End Set
    End Property
    Private _Objeto As String

    ''' <summary>
    ''' An unset DataCriacao reads as DateTime.MinValue, not Nothing.
    ''' </summary>
    Public Property DataCriacao As DateTime
        Get
            Return _DataCriacao
        End Get
        Set(value As DateTime)
            _DataCriacao = value
        End Set
    End Property
    Private _DataCriacao As DateTime


    Public Property CodContratado As Integer
        Get
            Return _codContratado
        End Get
        Set(value As Integer)
            _codContratado = value
        End Set
    End Property
    Private _codContratado As Integer

    Public Property Contratado As String
        Get
            Return _contratado
        End Get
        Set(value As String)
            _contratado = value
        End Set
    End Property
    Private _contratado As String

    ''' <summary>
    ''' Situacao is a Byte, so any status code must fit in 0 to 255; the class does not check which
    ''' codes are meaningful.
    ''' </summary>
    Public Property Situacao As Byte
        Get
            Return _Situacao
        End Get
        Set(value As Byte)
            _Situacao = value
        End Set
    End Property
    Private _Situacao As Byte

    ''' <summary>
    ''' CasaDecQtde and CasaDecPreco only store a count of decimal places; nothing in this class
    ''' rounds Qtde or Preco_Unit with them. For example, with CasaDecPreco = 2 a price of 12.3456
    ''' stays 12.3456 here and shows as 12.35 only once a caller rounds it.
    ''' </summary>
    Public Property CasaDecQtde As Byte
        Get
            Return _CasaDecQtde
        End Get
        Set(value As Byte)
            _CasaDecQtde = value
        End Set
    End Property
    Private _CasaDecQtde As Byte

    Public Property CasaDecPreco As Byte
        Get
            Return _CasaDecPreco
        End Get
        Set(value As Byte)
            _CasaDecPreco = value
        End Set
    End Property
    Private _CasaDecPreco As Byte

    Public Property Freq As String
        Get
            Return _Freq
        End Get
        Set(value As String)
            _Freq = value
        End Set
    End Property
    Private _Freq As String

    ''' <summary>
    ''' Retro is stored as given; no other member of this class reads it.
    ''' </summary>
    Public Property Retro As Integer
        Get
            Return _Retro
        End Get
        Set(value As Integer)
            _Retro = value
        End Set
    End Property
    Private _Retro As Integer

    ''' <summary>
    ''' Item is an Integer, so a value such as 007 is kept as 7, while Codigo is a String and keeps
    ''' its text exactly as assigned.
    ''' </summary>
    Public Property Item As Integer
        Get
            Return _Item
        End Get
        Set(value As Integer)
            _Item = value
        End Set
    End Property
    Private _Item As Integer

    Public Property Codigo As String
        Get
            Return _Codigo
        End Get
        Set(value As String)
            _Codigo = value
        End Set
    End Property
    Private _Codigo As String

    Public Property Descricao As String
        Get
            Return _Descricao
        End Get
        Set(value As String)
            _Descricao = value
        End Set
    End Property
    Private _Descricao As String

    Public Property Unid As String
        Get
            Return _Unid
        End Get
        Set(value As String)
            _Unid = value
        End Set
    End Property
    Private _Unid As String

    Public Property Plano As Integer
        Get
            Return _Plano
        End Get
        Set(value As Integer)
            _Plano = value
        End Set
    End Property
    Private _Plano As Integer

    ''' <summary>
    ''' Quantities, prices and balances are Double, so sums and products carry binary rounding
    ''' error; for example 0.1 + 0.2 gives 0.30000000000000004 rather than 0.3.
    ''' </summary>
    Public Property Qtde As Double
        Get
            Return _Qtde
        End Get
        Set(value As Double)
            _Qtde = value
        End Set
    End Property
    Private _Qtde As Double

    Public Property Preco_Unit As Double
        Get
            Return _Preco_Unit
        End Get
        Set(value As Double)
            _Preco_Unit = value
        End Set
    End Property
    Private _Preco_Unit As Double

    Public Property Aprovadas As Double
        Get
            Return _Aprovadas
        End Get
        Set(value As Double)
            _Aprovadas = value
        End Set
    End Property
    Private _Aprovadas As Double

    Public Property Pagas As Double
        Get
            Return _Pagas
        End Get
        Set(value As Double)
            _Pagas = value
        End Set
    End Property
    Private _Pagas As Double


    ''' <summary>
    ''' SaldoItem and Saldo_reajustado are stored, not computed: the class never derives them from
    ''' Qtde, Aprovadas or Pagas, so they agree with those figures only if the caller sets them
    ''' together.
    ''' </summary>
    Public Property SaldoItem As Double
        Get
            Return _SaldoItem
        End Get
        Set(value As Double)
            _SaldoItem = value
        End Set
    End Property
    Private _SaldoItem As Double

    Public Property Saldo_reajustado As Double
        Get
            Return _Saldo_reajustado
        End Get
        Set(value As Double)
            _Saldo_reajustado = value
        End Set
    End Property
    Private _Saldo_reajustado As Double

    ''' <summary>
    ''' SubTotal is likewise whatever the caller assigns; it is not recalculated when Qtde or
    ''' Preco_Unit change afterwards.
    ''' </summary>
    Public Property SubTotal As Double
        Get
            Return _SubTotal
        End Get
        Set(value As Double)
            _SubTotal = value
        End Set
    End Property
    Private _SubTotal As Double

End Class
