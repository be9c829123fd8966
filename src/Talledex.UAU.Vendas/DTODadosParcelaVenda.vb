''' <summary>
''' One installment of a sale. The discount rate and the final value can only be changed from
''' inside this class. Every other value is set by the constructor and stays writable by
''' callers.
''' </summary>
Public Class DTODadosParcelaVenda
    ''' <summary>
    ''' Empresa da parcela
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property empresa As Int32

    ''' <summary>
    ''' Obra da parcela
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property obra As String

    ''' <summary>
    ''' Número da venda
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property venda As Int32

    ''' <summary>
    ''' número da parcela
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property numeroDaParcela As Integer

    ''' <summary>
    ''' Número sequencial geral da parcela
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property numeroGeralDaParcela As Int32

    ''' <summary>
    ''' tipo da parcela
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property tipoDaParcela As String

    Public Property desctipoParcela As String

    ''' <summary>
    ''' data de vencimento da parcela
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property dataDeVencimento As DateTime
    ''' <summary>
    ''' data base de cálculo de juros
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>campo "dataParaCalculoDeJuros" guarda esta data</remarks>
    Public Property dataCalculoJuros As DateTime

    ''' <summary>
    ''' data base de cálculo de desconto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>campo "data_base" guarda esta data</remarks>
    Public Property dataCalculoDesconto As DateTime

    ''' <summary>
    ''' valor da parcela
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>valor original da parcela</remarks>
    Public Property valor As Decimal

    ''' <summary>
    ''' taxa de desconto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private _taxaDeDesconto As Double
    ''' <summary>
    ''' The setter is private, so callers can only read this rate. The constructor always starts
    ''' it at 0.0.
    ''' </summary>
    Public Property taxaDeDesconto As Double
        Get
            Return _taxaDeDesconto
        End Get
        Private Set(value As Double)
            _taxaDeDesconto = value
        End Set
    End Property

    ''' <summary>
    ''' valor do desconto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>valor informado do desconto</remarks>
    Public Property valorDoDesconto As Decimal

    ''' <summary>
    ''' valor final da parcela
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>valor com desconto ou juros aplicados, ou seja, o valor atual da parcela</remarks>
    Private _valorFinalDaParcela As Decimal
    ''' <summary>
    ''' The setter is private. The constructor starts it equal to valor, so a new installment
    ''' reports its original value until code in this class changes it.
    ''' </summary>
    Public Property valorFinalDaParcela As Decimal
        Get
            Return _valorFinalDaParcela
        End Get
        Private Set(value As Decimal)
            _valorFinalDaParcela = value
        End Set
    End Property

    ''' <summary>
    ''' valor do desconto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>valor calculado do desconto</remarks>
    Public Property valorDescontoCalculado As Decimal

    ''' <summary>
    ''' total de parcelas no grupo
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property totalDeParcelasNoGrupo As Int32

    ''' <summary>
    ''' Se a parcela deve ser desconsiderada no desconto de quitação
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DesconsiderarNoDescQuitacao_par As Boolean

    ''' <summary>
    ''' Construtor 
    ''' </summary>
    ''' <param name="empresa">código da empresa</param>
    ''' <param name="obra">código da obra</param>
    ''' <param name="venda">número da venda</param>
    ''' <param name="numeroDaParcela">número da parcela</param>
    ''' <param name="numeroGeralDaParcela">número geral (seqencial) da parcela</param>
    ''' <param name="totalDeParcelasNoGrupo">total de parcelas no grupo</param>
    ''' <param name="tipoDaParcela">tipo da parcela</param>
    ''' <param name="descTipoParcela">descrição do tipo de parcela</param>
    ''' <param name="dataDeVencimento">data de vencimento</param>
    ''' <param name="valor">valor (original)</param>
    ''' <param name="dataJuros">data base para cálculo de juros</param>
    ''' <param name="dataCalcDesc">data base para cálculo de desconto</param>
    ''' <param name="valorDesconto">valor de desconto</param>
    ''' <param name="desconsiderarNoDescQuitacao_par">se a parcela deve ser desconsiderada no desconto de quitação</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal empresa As Int32, _
                   ByVal obra As String, _
                   ByVal venda As Int32, _
                   ByVal numeroDaParcela As Int32, _
                   ByVal numeroGeralDaParcela As Int32, _
                   ByVal totalDeParcelasNoGrupo As Int32, _
                   ByVal tipoDaParcela As String, _
                   ByVal dataDeVencimento As DateTime, _
                   ByVal valor As Decimal, _
                   ByVal dataJuros As DateTime, _
                   ByVal dataCalcDesc As DateTime, _
                   ByVal valorDesconto As Decimal, _
                   ByVal desconsiderarNoDescQuitacao_par As Boolean, _
                   ByVal descTipoParcela As String)
        Me.empresa = empresa
        Me.obra = obra
        Me.venda = venda
        Me.numeroDaParcela = numeroDaParcela
        Me.numeroGeralDaParcela = numeroGeralDaParcela
        Me.totalDeParcelasNoGrupo = totalDeParcelasNoGrupo
        Me.tipoDaParcela = tipoDaParcela
        ' descTipoParcela is the last constructor parameter, not the one next to
        ' tipoDaParcela, so callers passing arguments by position must put it at the end.
        Me.desctipoParcela = descTipoParcela
        Me.dataDeVencimento = dataDeVencimento
        Me.valor = valor
        Me.taxaDeDesconto = 0.0
        ' The discount informed by the caller is kept apart from valorDescontoCalculado, which
        ' starts at 0D. Reading one in place of the other mixes the given discount with the
        ' computed one.
        Me.valorDoDesconto = valorDesconto
        ' No discount or interest is applied here: a valor of 1500.00 gives a
        ' valorFinalDaParcela of 1500.00.
        Me.valorFinalDaParcela = valor
        ' dataJuros and dataCalcDesc are adjacent DateTime parameters, so swapping them at a
        ' call site still compiles and silently exchanges the interest and discount base
        ' dates.
        Me.dataCalculoJuros = dataJuros
        Me.dataCalculoDesconto = dataCalcDesc
        Me.valorDescontoCalculado = 0D
        Me.DesconsiderarNoDescQuitacao_par = desconsiderarNoDescQuitacao_par
    End Sub
End Class
