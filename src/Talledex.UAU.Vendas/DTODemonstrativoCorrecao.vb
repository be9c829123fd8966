Imports System.Runtime.InteropServices

''' <summary>
''' COM clients get the interface that ComClass generates from the public members. They create
''' instances through the implicit parameterless constructor, so adding a constructor with
''' parameters removes it unless a public parameterless one is also declared.
''' </summary>
<ComClass()>
Public Class DTODemonstrativoCorrecao : Implements IDisposable

    ''' <summary>
    ''' Código do cliente
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property codigoCliente As Integer

    ''' <summary>
    ''' Nome do cliente
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property nomeCliente As String

    ''' <summary>
    ''' Código da empresa
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property codigoEmpresa As Integer

    ''' <summary>
    ''' Descrição da empresa
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property descricaoEmpresa As String

    ''' <summary>
    ''' Código da obra
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property codigoObra As String

    ''' <summary>
    ''' Descrição da obra
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property descricaoObra As String

    ''' <summary>
    ''' Número da venda
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property _numeroVenda() As Integer
    ''' <summary>
    ''' Any value is stored as given, including 0 or negative numbers; nothing is checked.
    ''' </summary>
    Public Property numeroVenda() As Integer
        Get
            Return Me._numeroVenda
        End Get
        Set(value As Integer)
            Me._numeroVenda = value
        End Set
    End Property

    ''' <summary>
    ''' Data da venda
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property dataVenda As Date

    ''' <summary>
    ''' The monetary values here are Double, while DTODadosParcelaVenda uses Decimal. Moving values
    ''' between them needs a conversion, and sums here can carry binary rounding error.
    ''' </summary>
    Public Property valorReajustado As Double

    Public Property valorMulta As Double

    Public Property valorJurosAtraso As Double

    Public Property valorJuros As Double

    Public Property valorPrincipal As Double

    Public Property valorCorrecao As Double

    Public Property valorCorrecaoAtraso As Double

    Public Property valorOutros As Double
    ''' <summary>
    ''' Valor do desconto sobre adiantamento
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property valorDescontoAdiantamento As Double

    ''' <summary>
    ''' Valor do desconto sobre impostos
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property _valorDescontoImposto() As Double
    Public Property valorDescontoImposto() As Double
        Get
            Return Me._valorDescontoImposto
        End Get
        Set(value As Double)
            Me._valorDescontoImposto = value
        End Set
    End Property
    Public Property valorDescontoCusta As Double

    ''' <summary>
    ''' Valor do resíduo
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property valorResiduo As Double

    ''' <summary>
    ''' Valor do desconto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property valorDesconto As Double
    
    ''' <summary>
    ''' Informa se a parcela foi quitada
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property parcelaRecebida As Boolean

    ''' <summary>
    ''' Valor recebido da parcela
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property valorPago As Double

    ''' <summary>
    ''' Valor base
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property valorBase As Double

    ''' <summary>
    ''' The collections and nested objects are created with the instance, so callers can add to them
    ''' without a Nothing check unless Nothing is assigned to them.
    ''' </summary>
    Public Property itens As New List(Of DTOItemVenda)

    Public Property parametrosParcela As New DTOParametrosParcelaDemonstCorrecao

    Public Property dadosCorrecao As New DTODadosCorrecaoDemonstrativo


    Public Property demonstrativoCorrecao As New List(Of DTOValoresDemonstrativoCorrecao)

#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Nothing is released. The flag only makes repeat calls do nothing, and no member checks
        ' it, so the object stays usable after Dispose.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
