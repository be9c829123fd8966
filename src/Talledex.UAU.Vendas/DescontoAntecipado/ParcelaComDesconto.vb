' Holds one instalment of a sale together with the discount granted for paying it early. Each
' parameterised constructor copies the identifying fields, upper-cases the work code and creates
' empty StatusCobranca and CategoriaProduto lists. It then settles the discount in one of three
' ways: none, derived from a compound coefficient, or none but with the whole months the due date
' lies ahead of the calculation date. The coefficient and grouping overloads take the same number
' of arguments, so the type of that argument decides which one runs. DescontoCalculado,
' DiasMaiorAtrasoVenda and dataCriacaoVenda are left for callers to fill in.
Option Strict Off
Option Explicit On

Namespace DescontoAntecipado

''' <summary>
''' ComClass exposes the class to COM clients, which create it through the public parameterless
''' constructor.
''' </summary>
<ComClass()> Public Class ParcelaComDesconto
    Implements IDisposable
	
	'local variable(s) to hold property value(s)
    Private _empresa As Short
    Private _obra As String
    Private _venda As Integer
    Private _numeroDaParcela As Integer
    Private _numeroGeralDaParcela As Integer
    Private _dataDeVencimento As Date
    Private _dataDeCalculo As Date
    Private _valor As Double
    Private _taxaDeDesconto As Double
    Private _valorDoDesconto As Double
    Private _valorFinalDaParcela As Double
    Private _mesesAdiantado As Integer
    Private _grupoRecebimento As Integer
	
	'local variable(s) to hold property value(s)
    Private _dataCriacaoVenda As Date
    Private _statusCobranca As List(Of Integer)
    Private _categoriaProduto As List(Of String)
	
	Private _descontoCalculado As Boolean

    Private _tipoDaParcela As String
	
	Private _diasMaiorAtrasoVenda As Integer
    Private disposedValue As Boolean

    ''' <summary>
    ''' Releases nothing; it only sets disposedValue, so later calls do nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

            Me.disposedValue = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Leaves every scalar at its default and only creates the two lists, so they can be filled
    ''' without a Nothing check.
    ''' </summary>
    Public Sub New()
        Me.StatusCobranca = New List(Of Integer)
        CategoriaProduto = New List(Of String)
    End Sub

    Sub New(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numeroDaParcela As Integer, ByVal numeroGeralDaParcela As Integer, ByVal tipoDaParcela As String, ByVal dataDeVencimento As Date, ByVal valor As Decimal, ByVal dataDeCalculo As Date)

        ' empresa arrives as Integer but the property is Short; with Option Strict Off the
        ' narrowing is implicit and a value outside the Short range throws OverflowException.
        Me.Empresa = empresa
        ' obra must not be Nothing, since ToUpper is called on it.
        Me.Obra = obra.ToUpper
        Me.Venda = venda
        Me.NumeroDaParcela = numeroDaParcela
        Me.NumeroGeralDaParcela = numeroGeralDaParcela
        Me.TipoDaParcela = tipoDaParcela
        Me.DataDeVencimento = dataDeVencimento
        Me.DataDeCalculo = dataDeCalculo
        Me.Valor = valor
        Me.TaxaDeDesconto = 0
        Me.ValorDoDesconto = 0
        Me.ValorFinalDaParcela = valor

        StatusCobranca = New List(Of Integer)
        CategoriaProduto = New List(Of String)

    End Sub

    ''' <summary>
    ''' Discounted-instalment overload; the coefficient must be passed as Double, because an Integer
    ''' in that position selects the grouping overload below.
    ''' </summary>
    Sub New(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numeroDaParcela As Integer, ByVal numeroGeralDaParcela As Integer, ByVal tipoDaParcela As String, ByVal dataDeVencimento As Date, ByVal valor As Decimal, ByVal coeficiente As Double, ByVal dataDeCalculo As Date)

        Me.Empresa = empresa
        Me.Obra = obra.ToUpper
        Me.Venda = venda
        Me.NumeroDaParcela = numeroDaParcela
        Me.NumeroGeralDaParcela = numeroGeralDaParcela
        Me.TipoDaParcela = tipoDaParcela
        Me.DataDeVencimento = dataDeVencimento
        Me.DataDeCalculo = dataDeCalculo
        Me.Valor = valor
        ' Equals (1 - 1/coeficiente) × 100, so the final value is the amount divided by the
        ' coefficient; coeficiente 1.030301 gives about 2.941%. A coefficient of 1 gives 0, and
        ' zero must not be passed.
        Me.TaxaDeDesconto = (coeficiente - 1) / coeficiente * 100
        ' Rounded to cents with Math.Round's default to-even rule on midpoints; valor 1000 at the
        ' rate above gives 29.41, leaving 970.59, which matches 1000 / 1.030301.
        Me.ValorDoDesconto = Math.Round(Me.TaxaDeDesconto * (valor / 100), 2)
        Me.ValorFinalDaParcela = valor - Me.ValorDoDesconto

        StatusCobranca = New List(Of Integer)
        CategoriaProduto = New List(Of String)

    End Sub

    Sub New(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numeroDaParcela As Integer, ByVal numeroGeralDaParcela As Integer, ByVal tipoDaParcela As String, ByVal dataDeVencimento As Date, ByVal valor As Decimal, ByVal grupoRecebimento As Integer, ByVal dataDeCalculo As Date)

        Me.Empresa = empresa
        Me.Obra = obra.ToUpper
        Me.Venda = venda
        Me.NumeroDaParcela = numeroDaParcela
        Me.NumeroGeralDaParcela = numeroGeralDaParcela
        ' Only this overload upper-cases the instalment type, and it throws if tipoDaParcela is
        ' Nothing.
        Me.TipoDaParcela = tipoDaParcela.ToUpper
        Me.DataDeVencimento = dataDeVencimento
        Me.DataDeCalculo = dataDeCalculo
        Me.Valor = valor
        Me.TaxaDeDesconto = 0
        Me.ValorDoDesconto = 0
        Me.ValorFinalDaParcela = valor
        Me.GrupoRecebimento = grupoRecebimento
        ' Must run after DataDeCalculo and DataDeVencimento are assigned, because the calculation
        ' reads both properties; the Int64 result is narrowed to Integer.
        Me.MesesAdiantado = CalcularMesesAdiantamento(dataDeVencimento)
        StatusCobranca = New List(Of Integer)
        CategoriaProduto = New List(Of String)

    End Sub

    ''' <summary>
    ''' Zero when the due date is on or before the calculation day. Otherwise it divides the
    ''' Utilitarios.Funcoes.Dias360 count from the calculation day to DataDeVencimento by 30 and
    ''' truncates with Int, so a count of 95 gives 3. Any exception is swallowed and returned as 0.
    ''' </summary>
    Private Function CalcularMesesAdiantamento(ByVal dataVencimento As Date) As Int64

        Try

            ' Drops the time part of the calculation date, so a due date on that same day counts
            ' as not ahead.
            Dim dataAtualFormatada = New Date(Me.DataDeCalculo.Year, DataDeCalculo.Month, DataDeCalculo.Day)
            If dataVencimento <= dataAtualFormatada Then
                Return 0
            End If
            Return Int(Utilitarios.Funcoes.Dias360(dataAtualFormatada, DataDeVencimento, 0) / 30)

        Catch ex As Exception
            Return 0
        End Try

    End Function

    Public Property Empresa() As Short
        Get
            Empresa = _empresa
        End Get
        Set(ByVal value As Short)
            _empresa = value
        End Set
    End Property

    Public Property Obra() As String
        Get
            Obra = _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property

    Public Property Venda() As Integer
        Get
            Venda = _venda
        End Get
        Set(ByVal value As Integer)
            _venda = value
        End Set
    End Property

    Public Property NumeroDaParcela() As Integer
        Get
            NumeroDaParcela = _numeroDaParcela
        End Get
        Set(ByVal value As Integer)
            _numeroDaParcela = value
        End Set
    End Property

    Public Property NumeroGeralDaParcela() As Integer
        Get
            NumeroGeralDaParcela = _numeroGeralDaParcela
        End Get
        Set(ByVal value As Integer)
            _numeroGeralDaParcela = value
        End Set
    End Property

    Public Property DataDeVencimento() As Date
        Get
            DataDeVencimento = _dataDeVencimento
        End Get
        Set(ByVal value As Date)
            _dataDeVencimento = value
        End Set
    End Property

    Public Property DataDeCalculo() As Date
        Get
            DataDeCalculo = _dataDeCalculo
        End Get
        Set(ByVal value As Date)
            _dataDeCalculo = value
        End Set
    End Property

    Public Property Valor() As Double
        Get
            Valor = _valor
        End Get
        Set(ByVal value As Double)
            _valor = value
        End Set
    End Property

    Public Property TaxaDeDesconto() As Double
        Get
            TaxaDeDesconto = _taxaDeDesconto
        End Get
        Set(ByVal value As Double)
            _taxaDeDesconto = value
        End Set
    End Property

    Public Property ValorDoDesconto() As Double
        Get
            ValorDoDesconto = _valorDoDesconto
        End Get
        Set(ByVal value As Double)
            _valorDoDesconto = value
        End Set
    End Property

    Public Property ValorFinalDaParcela() As Double
        Get
            ValorFinalDaParcela = _valorFinalDaParcela
        End Get
        Set(ByVal value As Double)
            _valorFinalDaParcela = value
        End Set
    End Property

    Public Property MesesAdiantado() As Integer
        Get
            MesesAdiantado = _mesesAdiantado
        End Get
        Set(ByVal value As Integer)
            _mesesAdiantado = value
        End Set
    End Property

    Public Property GrupoRecebimento() As Integer
        Get
            GrupoRecebimento = _grupoRecebimento
        End Get
        Set(ByVal value As Integer)
            _grupoRecebimento = value
        End Set
    End Property

    Public Property dataCriacaoVenda() As Date
        Get
            dataCriacaoVenda = _dataCriacaoVenda
        End Get
        Set(ByVal value As Date)
            _dataCriacaoVenda = value
        End Set
    End Property
	
	''' <summary>
	''' Every constructor creates this list; assigning Nothing here or to CategoriaProduto leaves
	''' callers nothing to add to.
	''' </summary>
	Public Property StatusCobranca() As List(Of Integer)
		Get
			StatusCobranca = _statusCobranca
		End Get
		Set (ByVal value As List(Of Integer))
			_statusCobranca = value
		End Set
	End Property
	
	Public Property CategoriaProduto() As List(Of String)
		Get
			CategoriaProduto = _categoriaProduto
		End Get
		Set (ByVal value As List(Of String))
			_categoriaProduto = value
		End Set
	End Property
	
	Public Property DescontoCalculado() As Boolean
		Get
			DescontoCalculado = _descontoCalculado
		End Get
		Set (ByVal value As Boolean)
			_descontoCalculado = value
		End Set
	End Property

    Public Property TipoDaParcela() As String
        Get
            TipoDaParcela = _tipoDaParcela
        End Get
        Set(ByVal value As String)
            _tipoDaParcela = value
        End Set
    End Property
	
	Public Property DiasMaiorAtrasoVenda() As Integer
		Get
			DiasMaiorAtrasoVenda = _diasMaiorAtrasoVenda
		End Get
		Set (ByVal value As Integer)
			_diasMaiorAtrasoVenda = value
		End Set
	End Property

End Class

End Namespace
