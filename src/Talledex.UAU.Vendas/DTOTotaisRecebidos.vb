' Holds one set of received totals as independent values: each property stores and returns its own
' private field, with no arithmetic between them. valorTotalRecebido is not derived from the
' component amounts, and the counts and percentuals are not checked against TotalParcelas. The
' ComClass attribute publishes the members to COM, and disposal only sets a flag.
Option Explicit On


''' <summary>
''' COM creation needs a public parameterless constructor, which Sub New supplies; removing it would
''' stop COM clients from instantiating the class.
''' </summary>
<ComClass()>
Public Class DTOTotaisRecebidos
    Implements IDisposable

    ''' <summary>
    ''' All Double fields begin at 0, so a total that was never assigned reads the same as an amount
    ''' of zero.
    ''' </summary>
    Private valorTotalRecebidoValue As Double
    Private valorPrincipalValue As Double
    Private valorJurosValue As Double
    Private valorCorrecaoValue As Double
    Private valorMultaValue As Double
    Private valorJurosAtrasoValue As Double
    ''' <summary>
    ''' Kept as its own field beside valorAcrescimo and valorDesconto; no code here combines or
    ''' reconciles the three, so setting one leaves the others unchanged.
    ''' </summary>
    Private valorDescontoAcrescimoValue As Double
    Private valorAcrescimoValue As Double
    Private valorDescontoValue As Double
    Private outrosValoresValue As Double
    Private totalParcelasValue As Integer
    ''' <summary>
    ''' Counts and percentuals are stored separately: with TotalParcelas at 12, setting
    ''' TotalRecebidasAtrasadas to 3 leaves percentualRecebidasAtrasadas at whatever was last
    ''' assigned rather than 25, until the caller sets it.
    ''' </summary>
    Private totalRecebidasAtrasadasValue As Integer
    Private percentualRecebidasAtrasadasValue As Decimal
    ''' <summary>
    ''' Like the overdue pair, this count and percentualRecebidasAdiantadas are updated only by
    ''' their own setters and never recalculated from each other.
    ''' </summary>
    Private totalRecebidasAdiantadasValue As Integer
    Private percentualRecebidasAdiantadasValue As Decimal
    ''' <summary>
    ''' Integer, so an average of days that has a fraction must be rounded or truncated by the
    ''' caller before it can be stored.
    ''' </summary>
    Private mediaDiasAdiantamentoValue As Integer

    Public Sub New()
    End Sub

    Public Property valorTotalRecebido() As Double
        Get
            Return valorTotalRecebidoValue
        End Get
        Set(ByVal value As Double)
            valorTotalRecebidoValue = value
        End Set
    End Property

    Public Property valorPrincipal() As Double
        Get
            Return valorPrincipalValue
        End Get
        Set(ByVal value As Double)
            valorPrincipalValue = value
        End Set
    End Property

    Public Property valorJuros() As Double
        Get
            Return valorJurosValue
        End Get
        Set(ByVal value As Double)
            valorJurosValue = value
        End Set
    End Property

    Public Property valorCorrecao() As Double
        Get
            Return valorCorrecaoValue
        End Get
        Set(ByVal value As Double)
            valorCorrecaoValue = value
        End Set
    End Property

    Public Property valorMulta() As Double
        Get
            Return valorMultaValue
        End Get
        Set(ByVal value As Double)
            valorMultaValue = value
        End Set
    End Property

    Public Property valorJurosAtraso() As Double
        Get
            Return valorJurosAtrasoValue
        End Get
        Set(ByVal value As Double)
            valorJurosAtrasoValue = value
        End Set
    End Property

    Public Property valorDescontoAcrescimo() As Double
        Get
            Return valorDescontoAcrescimoValue
        End Get
        Set(ByVal value As Double)
            valorDescontoAcrescimoValue = value
        End Set
    End Property

    Public Property valorAcrescimo() As Double
        Get
            Return valorAcrescimoValue
        End Get
        Set(ByVal value As Double)
            valorAcrescimoValue = value
        End Set
    End Property

    Public Property valorDesconto() As Double
        Get
            Return valorDescontoValue
        End Get
        Set(ByVal value As Double)
            valorDescontoValue = value
        End Set
    End Property

    Public Property outrosValores() As Double
        Get
            Return outrosValoresValue
        End Get
        Set(ByVal value As Double)
            outrosValoresValue = value
        End Set
    End Property

    Public Property TotalParcelas() As Integer
        Get
            Return totalParcelasValue
        End Get
        Set(ByVal value As Integer)
            totalParcelasValue = value
        End Set
    End Property

    Public Property TotalRecebidasAtrasadas() As Integer
        Get
            Return totalRecebidasAtrasadasValue
        End Get
        Set(ByVal value As Integer)
            totalRecebidasAtrasadasValue = value
        End Set
    End Property

    Public Property percentualRecebidasAtrasadas() As Decimal
        Get
            Return percentualRecebidasAtrasadasValue
        End Get
        Set(ByVal value As Decimal)
            percentualRecebidasAtrasadasValue = value
        End Set
    End Property

    Public Property TotalRecebidasAdiantadas() As Integer
        Get
            Return totalRecebidasAdiantadasValue
        End Get
        Set(ByVal value As Integer)
            totalRecebidasAdiantadasValue = value
        End Set
    End Property

    Public Property percentualRecebidasAdiantadas() As Decimal
        Get
            Return percentualRecebidasAdiantadasValue
        End Get
        Set(ByVal value As Decimal)
            percentualRecebidasAdiantadasValue = value
        End Set
    End Property

    Public Property mediaDiasAdiantamento() As Integer
        Get
            Return mediaDiasAdiantamentoValue
        End Get
        Set(ByVal value As Integer)
            mediaDiasAdiantamentoValue = value
        End Set
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ''' <summary>
    ''' The flag is set whether or not it was already true, so repeated calls to Dispose have no
    ''' further effect and do not throw.
    ''' </summary>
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
