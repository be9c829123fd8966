Namespace DTOs
<ComClass()>
Public Class DTOPedidoProdutoNTK
    Implements IDisposable

    ''' <summary>
    ''' The list starts empty so AdicionarParcela and direct Parcelas access both work at once.
    ''' </summary>
    Public Sub New()

        Parcelas = New List(Of DTODadosParcelaPedido)

    End Sub

    Property quantidadeFixaParcelas As Integer

    Property tipoFinanciamento As Integer

    ''' <summary>
    ''' Lista de dados de parcelas
    ''' </summary>
    Public Property Parcelas As List(Of DTODadosParcelaPedido)

    ''' <summary>
    ''' Identificação da Conta Bancária
    ''' </summary>
    Public Property Estabelecimento As String

    ''' <summary>
    ''' Empresa
    ''' </summary>
    Public Property Empresa As String

    ''' <summary>
    ''' Obra do Cliente
    ''' </summary>
    Public Property Obra As String

    ''' <summary>
    ''' Nome da Adquirente
    ''' </summary>
    Public Property Adiquirente As String

    ''' <summary>
    ''' Valor do pedido
    ''' </summary>
    Public Property ValorTotal As Double

    ''' <summary>
    ''' Produto 1 - Navia / 2 - Alelo Auto Card / 3 - Alelo Alimentação / 4 - Alelo Refeição
    ''' </summary>
    Public Property Produto As String


    ''' <summary>
    ''' Forma de Pagamento do Produto da Adquirente
    ''' </summary>
    Public Property FormaPgto As String

    ''' <summary>
    ''' Quantidade máxima de parcelas
    ''' </summary>
    Public Property QtdMaxParcela As String

    Public Property Usuario As String

    Public Property CodEstabecimento As String


    Public Property Modalidade As Byte

    Public Property ParteParcela As Byte


    Public Property Antecipacao As Boolean

    ''' <summary>
    ''' The parameter has the same name as the property, so inside this method the bare name is the
    ''' argument. The list is reached only through Me.Parcelas.
    ''' </summary>
    Public Sub AdicionarParcela(Parcelas As DTODadosParcelaPedido)
        Try
            ' Recreates the list if a caller set the property to Nothing, so adding an instalment
            ' never fails on a missing list.
            If IsNothing(Me.Parcelas) Then
                Me.Parcelas = New List(Of DTODadosParcelaPedido)
            End If

            Me.Parcelas.Add(Parcelas)
        Catch ex As Exception
            ' Rethrows with the original stack trace. A Nothing instalment is not rejected and is
            ' added as an entry.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Indica de onde foi feita a importação do pedido
    ''' </summary>
    Public Property OrigemPedido As Enumeradores.EnumeradoresVenda.OrigemRecebimento

#Region "IDisposable Support"

    Private disposedValue As Boolean

    ''' <summary>
    ''' Holds no resources; this only records that Dispose ran.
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
End Namespace
