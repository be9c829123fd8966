' Holds one set of receivable totals as plain values: each property reads and writes its own
' private field with no calculation, validation or link to the others, so whoever fills the object
' decides whether the counts and the percentual agree. The ComClass attribute exposes the public
' members to COM clients, and the IDisposable support only marks the instance as disposed.
Option Explicit On


''' <summary>
''' ComClass generates COM interfaces for the public members, and COM clients can only create the
''' instance through a public parameterless constructor, which Sub New supplies.
''' </summary>
<ComClass()>
Public Class DTOTotaisAReceber
    Implements IDisposable

    ''' <summary>
    ''' Every backing field starts at zero until its setter runs, so a total that was never filled
    ''' reads as 0 and cannot be told apart from a real zero.
    ''' </summary>
    Private valorSaldoDevedorValue As Double
    Private valorPrincipalValue As Double
    Private valorJurosValue As Double
    Private valorCorrecaoValue As Double
    Private valorMultaValue As Double
    Private valorJurosAtrasoValue As Double
    Private valorResiduoNaoGeradoValue As Double
    Private outrosValoresValue As Double
    ''' <summary>
    ''' Integer counts run up to 2,147,483,647, and the setters accept negative numbers as well
    ''' because nothing checks the value.
    ''' </summary>
    Private totalParcelasValue As Integer
    Private totalParcelasAtrasadasValue As Integer
    ''' <summary>
    ''' Held as Decimal while the money fields are Double, so callers that mix them convert between
    ''' the types; nothing here scales or bounds it, so it holds whatever number the caller
    ''' computed.
    ''' </summary>
    Private percentualAtrasadasValue As Decimal

    Public Sub New()
    End Sub

    Public Property valorSaldoDevedor() As Double
        Get
            Return valorSaldoDevedorValue
        End Get
        Set(ByVal value As Double)
            valorSaldoDevedorValue = value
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

    Public Property valorResiduoNaoGerado() As Double
        Get
            Return valorResiduoNaoGeradoValue
        End Get
        Set(ByVal value As Double)
            valorResiduoNaoGeradoValue = value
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

    Public Property TotalParcelasAtrasadas() As Integer
        Get
            Return totalParcelasAtrasadasValue
        End Get
        Set(ByVal value As Integer)
            totalParcelasAtrasadasValue = value
        End Set
    End Property

    Public Property percentualAtrasadas() As Decimal
        Get
            Return percentualAtrasadasValue
        End Get
        Set(ByVal value As Decimal)
            percentualAtrasadasValue = value
        End Set
    End Property

#Region "IDisposable Support"
    ''' <summary>
    ''' Set by Dispose and read only by its own check; no property looks at it, so getters and
    ''' setters keep working after disposal.
    ''' </summary>
    Private disposedValue As Boolean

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
