' Carries one contract's financial evolution for a month. It holds company, work and sale
' identifiers and a reference month, the amounts split into principal, interest, correction, late
' correction, late interest, fine, other values, received and outstanding balance, plus a client
' statement DataSet. Every property is a plain getter and setter over a private field, with no
' validation or calculation, so each total is whatever the caller stores. The list property holds
' objects of this same class, so one instance can carry others. Dispose releases nothing.
Imports System.Runtime.InteropServices

''' <summary>
''' ComClass exposes the public members to COM clients, which rely on the public parameterless
''' constructor below. Renaming a property or changing its type changes the interface those clients
''' see.
''' </summary>
<ComClass()>
Public Class DTOEvolucaoContrato
    Implements IDisposable

    ''' <summary>
    ''' The empty constructor leaves every field at its default: Nothing for the list, the DataSet
    ''' and the strings, zero for the numbers, and DateTime.MinValue for the reference month.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' This list is never created here, so it reads Nothing until a caller assigns one, and adding
    ''' items before that fails.
    ''' </summary>
    Private _listaTotaisMesesEvolucao As List(Of DTOEvolucaoContrato)
    Public Property listaTotaisMesesEvolucao() As List(Of DTOEvolucaoContrato)
        Get
            Return _listaTotaisMesesEvolucao
        End Get
        Set(ByVal value As List(Of DTOEvolucaoContrato))
            _listaTotaisMesesEvolucao = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the caller's DataSet reference, so later changes to that DataSet show
    ''' through this property as well.
    ''' </summary>
    Private dsDemonstrativoCliente As DataSet
    Public Property DemonstrativoCliente() As DataSet
        Get
            Return dsDemonstrativoCliente
        End Get
        Set(ByVal value As DataSet)
            dsDemonstrativoCliente = value
        End Set
    End Property

    Private codigoEmpresaValue As Integer
    Public Property codigoEmpresa() As Integer
        Get
            Return codigoEmpresaValue
        End Get
        Set(ByVal value As Integer)
            codigoEmpresaValue = value
        End Set
    End Property

    Private codigoObraValue As String
    Public Property codigoObra() As String
        Get
            Return codigoObraValue
        End Get
        Set(ByVal value As String)
            codigoObraValue = value
        End Set
    End Property

    Private numeroVendaValue As Integer
    Public Property numeroVenda() As Integer
        Get
            Return numeroVendaValue
        End Get
        Set(ByVal value As Integer)
            numeroVendaValue = value
        End Set
    End Property

    ''' <summary>
    ''' The field is declared as DateTime and the property as Date. Visual Basic treats them as the
    ''' same type, so no conversion takes place.
    ''' </summary>
    Private mesReferenciaValue As DateTime
    Public Property mesReferencia() As Date
        Get
            Return mesReferenciaValue
        End Get
        Set(ByVal value As Date)
            mesReferenciaValue = value
        End Set
    End Property

    Private valorPrincipalValue As Double
    Public Property valorPrincipal() As Double
        Get
            Return valorPrincipalValue
        End Get
        Set(ByVal value As Double)
            valorPrincipalValue = value
        End Set
    End Property

    Private valorJurosValue As Double
    Public Property valorJuros() As Double
        Get
            Return valorJurosValue
        End Get
        Set(ByVal value As Double)
            valorJurosValue = value
        End Set
    End Property

    Private valorCorrecaoValue As Double
    Public Property valorCorrecao() As Double
        Get
            Return valorCorrecaoValue
        End Get
        Set(ByVal value As Double)
            valorCorrecaoValue = value
        End Set
    End Property

    Private valorCorrecaoAtrasoValue As Double
    Public Property valorCorrecaoAtraso() As Double
        Get
            Return valorCorrecaoAtrasoValue
        End Get
        Set(ByVal value As Double)
            valorCorrecaoAtrasoValue = value
        End Set
    End Property

    Private valorJurosAtrasoValue As Double
    Public Property valorJurosAtraso() As Double
        Get
            Return valorJurosAtrasoValue
        End Get
        Set(ByVal value As Double)
            valorJurosAtrasoValue = value
        End Set
    End Property

    Private valorMultaValue As Double
    Public Property valorMulta() As Double
        Get
            Return valorMultaValue
        End Get
        Set(ByVal value As Double)
            valorMultaValue = value
        End Set
    End Property

    Private outrosValoresValue As Double
    Public Property outrosValores() As Double
        Get
            Return outrosValoresValue
        End Get
        Set(ByVal value As Double)
            outrosValoresValue = value
        End Set
    End Property

    Private valorRecebimentoValue As Double
    Public Property valorRecebimento() As Double
        Get
            Return valorRecebimentoValue
        End Get
        Set(ByVal value As Double)
            valorRecebimentoValue = value
        End Set
    End Property

    Private valorSaldoDevedorValue As Double
    Public Property valorSaldoDevedor() As Double
        Get
            Return valorSaldoDevedorValue
        End Get
        Set(ByVal value As Double)
            valorSaldoDevedorValue = value
        End Set
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ''' <summary>
    ''' Both Dispose overloads only set disposedValue to True, whatever disposing is. The If block
    ''' is empty, so nothing is freed, and repeated calls just set the flag again.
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
