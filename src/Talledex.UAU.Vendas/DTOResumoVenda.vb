' Carries the summary of one sale for a calculation date: company, project and sale number, counts
' and totals, the client name, and lists of installments, receivables, received amounts and
' applied discounts. Only resultado is initialised; every other property is an auto-property that
' keeps its type's default until the code filling the summary sets it.
Imports Talledex.UAU.Comp


<Microsoft.VisualBasic.ComClass()>
Public Class DTOResumoVenda
    Implements IDisposable

    Private _resultado As ResultadoExecucao = New ResultadoExecucao

    Public Property resultado() As ResultadoExecucao
        Get
            Return _resultado
        End Get
        Set(ByVal value As ResultadoExecucao)
            _resultado = value
        End Set
    End Property

    ''' <summary>
    ''' The lists and descontoAntecipacao start as Nothing, so a reader must check before
    ''' enumerating; the numeric properties start at zero.
    ''' </summary>
    Public Property codigoEmpresa As Integer
    Public Property codigoObra As String
    Public Property numeroVenda As Integer
    Public Property dataCalculo As Date
    Public Property totalParcelas As Integer
    Public Property totalDesconto As Double
    Public Property totalAPagarComDesconto As Double
    Public Property listParcelaPorTipo As List(Of DTOParcelasPorTipo)
    Public Property listTotalAReceber As List(Of DTOTotaisAReceber)
    Public Property listTotalRecebido As List(Of DTOTotaisRecebidos)
    Public Property descontoAntecipacao As DTODescontoAntecipacao
    Public Property listaParcelas As List(Of DTODadosParcelaVenda)
    Public Property listaDescontoAplicado As List(Of DTODescontoAntecipacao)
    Public Property nomeCliente As String
#Region "métodos"
    Private disposedValue As Boolean
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
