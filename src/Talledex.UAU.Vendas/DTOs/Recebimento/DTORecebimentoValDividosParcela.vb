' Holds the breakdown of one installment's value into separate components, linked to the source
' DTORecebimentoParcela through ParcelaOrig. Every component is a pair of Double properties: one
' named after the component and one with the Restante suffix, alongside the overall Valor and
' ValorRestante pair. The class computes nothing. Each setter stores only its own field, so
' nothing here keeps a component consistent with its Restante partner or keeps the components
' consistent with Valor. Unlike the other receipt DTOs it has no ComClass attribute, and disposal
' only sets a flag.
Namespace DTOs.Recebimento

Public Class DTORecebimentoValDividosParcela
    Implements IDisposable

#Region "Propriedades"

    ''' <summary>
    ''' Refers to the installment being divided. It stays Nothing until assigned, and neither
    ''' Dispose overload touches it.
    ''' </summary>
    Private _ParcelaOrig As DTORecebimentoParcela
    Public Property ParcelaOrig As DTORecebimentoParcela
        Get
            Return _ParcelaOrig
        End Get
        Set(value As DTORecebimentoParcela)
            _ParcelaOrig = value
        End Set
    End Property

    ''' <summary>
    ''' Valor and ValorRestante are independent fields: setting Valor to 100 leaves ValorRestante at
    ''' 0 until it is set separately.
    ''' </summary>
    Private _Valor As Double
    Public Property Valor As Double
        Get
            Return _Valor
        End Get
        Set(value As Double)
            _Valor = value
        End Set
    End Property

    Private _ValorRestante As Double
    Public Property ValorRestante As Double
        Get
            Return _ValorRestante
        End Get
        Set(value As Double)
            _ValorRestante = value
        End Set
    End Property

    ''' <summary>
    ''' Each amount is a Double, so sums of components follow binary floating point: 0.1 + 0.2 gives
    ''' 0.30000000000000004. Totals built from these fields can differ from exact cents in the last
    ''' digits.
    ''' </summary>
    Private _Principal As Double
    Public Property Principal As Double
        Get
            Return _Principal
        End Get
        Set(value As Double)
            _Principal = value
        End Set
    End Property

    Private _PrincipalRestante As Double
    Public Property PrincipalRestante As Double
        Get
            Return _PrincipalRestante
        End Get
        Set(value As Double)
            _PrincipalRestante = value
        End Set
    End Property

    Private _Correcao As Double
    Public Property Correcao As Double
        Get
            Return _Correcao
        End Get
        Set(value As Double)
            _Correcao = value
        End Set
    End Property

    Private _CorrecaoRestante As Double
    Public Property CorrecaoRestante As Double
        Get
            Return _CorrecaoRestante
        End Get
        Set(value As Double)
            _CorrecaoRestante = value
        End Set
    End Property

    Private _JurosCompensatorio As Double
    Public Property JurosCompensatorio As Double
        Get
            Return _JurosCompensatorio
        End Get
        Set(value As Double)
            _JurosCompensatorio = value
        End Set
    End Property

    Private _JurosCompensatorioRestante As Double
    Public Property JurosCompensatorioRestante As Double
        Get
            Return _JurosCompensatorioRestante
        End Get
        Set(value As Double)
            _JurosCompensatorioRestante = value
        End Set
    End Property

    Private _JurosAtraso As Double
    Public Property JurosAtraso As Double
        Get
            Return _JurosAtraso
        End Get
        Set(value As Double)
            _JurosAtraso = value
        End Set
    End Property

    Private _JurosAtrasoRestante As Double
    Public Property JurosAtrasoRestante As Double
        Get
            Return _JurosAtrasoRestante
        End Get
        Set(value As Double)
            _JurosAtrasoRestante = value
        End Set
    End Property

    Private _Multa As Double
    Public Property Multa As Double
        Get
            Return _Multa
        End Get
        Set(value As Double)
            _Multa = value
        End Set
    End Property

    Private _MultaRestante As Double
    Public Property MultaRestante As Double
        Get
            Return _MultaRestante
        End Get
        Set(value As Double)
            _MultaRestante = value
        End Set
    End Property

    Private _Acrescimo As Double
    Public Property Acrescimo As Double
        Get
            Return _Acrescimo
        End Get
        Set(value As Double)
            _Acrescimo = value
        End Set
    End Property

    Private _AcrescimoRestante As Double
    Public Property AcrescimoRestante As Double
        Get
            Return _AcrescimoRestante
        End Get
        Set(value As Double)
            _AcrescimoRestante = value
        End Set
    End Property

    Private _Desconto As Double
    Public Property Desconto As Double
        Get
            Return _Desconto
        End Get
        Set(value As Double)
            _Desconto = value
        End Set
    End Property

    Private _DescontoRestante As Double
    Public Property DescontoRestante As Double
        Get
            Return _DescontoRestante
        End Get
        Set(value As Double)
            _DescontoRestante = value
        End Set
    End Property

    ''' <summary>
    ''' CorrecaoAtraso is a separate pair from Correcao and CorrecaoEmbutida; assigning one never
    ''' changes the others.
    ''' </summary>
    Private _CorrecaoAtraso As Double
    Public Property CorrecaoAtraso As Double
        Get
            Return _CorrecaoAtraso
        End Get
        Set(value As Double)
            _CorrecaoAtraso = value
        End Set
    End Property

    Private _CorrecaoAtrasoRestante As Double
    Public Property CorrecaoAtrasoRestante As Double
        Get
            Return _CorrecaoAtrasoRestante
        End Get
        Set(value As Double)
            _CorrecaoAtrasoRestante = value
        End Set
    End Property


    ''' <summary>
    ''' DescontoAntecipacao and DescontoCondicional are kept apart from Desconto, and no property
    ''' here sums the discount kinds. A total across them must be computed from the individual
    ''' fields.
    ''' </summary>
    Private _DescontoAntecipacao As Double
    Public Property DescontoAntecipacao As Double
        Get
            Return _DescontoAntecipacao
        End Get
        Set(value As Double)
            _DescontoAntecipacao = value
        End Set
    End Property

    Private _DescontoAntecipacaoRestante As Double
    Public Property DescontoAntecipacaoRestante As Double
        Get
            Return _DescontoAntecipacaoRestante
        End Get
        Set(value As Double)
            _DescontoAntecipacaoRestante = value
        End Set
    End Property

    Private _DescontoCondicional As Double
    Public Property DescontoCondicional As Double
        Get
            Return _DescontoCondicional
        End Get
        Set(value As Double)
            _DescontoCondicional = value
        End Set
    End Property

    Private _DescontoCondicionalRestante As Double
    Public Property DescontoCondicionalRestante As Double
        Get
            Return _DescontoCondicionalRestante
        End Get
        Set(value As Double)
            _DescontoCondicionalRestante = value
        End Set
    End Property

    Private _CorrecaoEmbutida As Double
    Public Property CorrecaoEmbutida As Double
        Get
            Return _CorrecaoEmbutida
        End Get
        Set(value As Double)
            _CorrecaoEmbutida = value
        End Set
    End Property

    Private _CorrecaoEmbutidaRestante As Double
    Public Property CorrecaoEmbutidaRestante As Double
        Get
            Return _CorrecaoEmbutidaRestante
        End Get
        Set(value As Double)
            _CorrecaoEmbutidaRestante = value
        End Set
    End Property

    ''' <summary>
    ''' The boleto fee pair is stored next to the other components, but nothing here adds it into
    ''' Valor or ValorRestante.
    ''' </summary>
    Private _TaxaBoleto As Double
    Public Property TaxaBoleto As Double
        Get
            Return _TaxaBoleto
        End Get
        Set(value As Double)
            _TaxaBoleto = value
        End Set
    End Property

    Private _TaxaBoletoRestante As Double
    Public Property TaxaBoletoRestante As Double
        Get
            Return _TaxaBoletoRestante
        End Get
        Set(value As Double)
            _TaxaBoletoRestante = value
        End Set
    End Property

    ''' <summary>
    ''' DescontoImposto and its Restante partner follow the same rule as the other pairs: a plain
    ''' store with no link to Desconto.
    ''' </summary>
    Private _DescontoImposto As Double
    Public Property DescontoImposto As Double
        Get
            Return _DescontoImposto
        End Get
        Set(value As Double)
            _DescontoImposto = value
        End Set
    End Property

    Private _DescontoImpostoRestante As Double
    Public Property DescontoImpostoRestante As Double
        Get
            Return _DescontoImpostoRestante
        End Get
        Set(value As Double)
            _DescontoImpostoRestante = value
        End Set
    End Property

    ' Valor principal já corrido (cálculo real - original + utilizado)
    Private _PrincipalReal As Double
    Public Property PrincipalReal As Double
        Get
            Return _PrincipalReal
        End Get
        Set(value As Double)
            _PrincipalReal = value
        End Set
    End Property

    ''' <summary>
    ''' This is the partner of PrincipalReal, and like every Restante field it is not derived from
    ''' its pair or from Principal.
    ''' </summary>
    Private _PrincipalRealRestante As Double
    Public Property PrincipalRealRestante As Double
        Get
            Return _PrincipalRealRestante
        End Get
        Set(value As Double)
            _PrincipalRealRestante = value
        End Set
    End Property

    ' Valores de juros somados (cálculo real - original + utilizado)
    Private _JurosReal As Double
    Public Property JurosReal As Double
        Get
            Return _JurosReal
        End Get
        Set(value As Double)
            _JurosReal = value
        End Set
    End Property

    ''' <summary>
    ''' JurosReal and this Restante partner are stored separately from JurosCompensatorio and
    ''' JurosAtraso and are not recomputed when those change. For example, setting JurosAtraso to 5
    ''' leaves JurosReal exactly as it was.
    ''' </summary>
    Private _JurosRealRestante As Double
    Public Property JurosRealRestante As Double
        Get
            Return _JurosRealRestante
        End Get
        Set(value As Double)
            _JurosRealRestante = value
        End Set
    End Property
#End Region


#Region "IDisposable Support"
    ''' <summary>
    ''' Starts False; no property checks it, so the object remains fully usable after Dispose.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Código adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Me.Dispose(True)
    End Sub
#End Region


End Class
End Namespace
