' Filters order items down to those that pass a target-price check, stopping at a maximum count.
' It uses the same batched-thread scheme as the quotation filter. Each pass creates one thread per
' item in the next slice and waits for all of them. The next pass is then sized by how many valid
' items are still needed.
Imports Talledex.UAU
Imports Talledex.UAU.Repositorio
Imports System.Threading

Public Class FiltroItensPedidos
    Implements IDisposable

    Private _ItensPedidos As List(Of ItensPedidosDTO)
    Private _MaxItensPedidos As Integer

    Private _ItensPedidosValidos As List(Of ItensPedidosDTO)
    Private _ItensPedidosInvalidos As List(Of ItensPedidosDTO)
    Private _ThreadsPool As List(Of Thread)
    Private _MaxNumberThreads As Integer
    Private _SkipIndex As Integer
    Private _TotalValidados As Integer
    Private _ErroThread As Exception

    Public Sub New(ByVal itensPedidos As List(Of ItensPedidosDTO), ByVal MaximoItensPedidos As Integer)
        _ItensPedidos = itensPedidos
        ' A maximum of 0 means no limit. For example, 5 items with a maximum of 0 or 8 give a cap
        ' of 5, while a maximum of 3 gives 3.
        _MaxItensPedidos = IIf(itensPedidos.Count < MaximoItensPedidos OrElse MaximoItensPedidos = 0, itensPedidos.Count, MaximoItensPedidos)

        _ItensPedidosValidos = New List(Of ItensPedidosDTO)
        _ItensPedidosInvalidos = New List(Of ItensPedidosDTO)
        _ThreadsPool = New List(Of Thread)
        _MaxNumberThreads = _MaxItensPedidos
        _SkipIndex = 0
    End Sub

    Public ReadOnly Property ItensPedidosValidos() As List(Of ItensPedidosDTO)
        Get
            Return _ItensPedidosValidos
        End Get
    End Property

    Public Sub FiltraItensPedidos()
        Try
            Dim total = _ItensPedidos.Count
            Dim Validadas As New List(Of Thread)
            ' Ends when every item has been handed to a thread or, earlier, when the valid list
            ' reaches the cap. Each later pass requests only the shortfall, so the cap is never
            ' exceeded.
            While _TotalValidados < total
                CarregaThreadsPool()
                ExecutaThreads()

                If _ItensPedidosValidos.Count >= _MaxItensPedidos Then
                    Exit While
                Else
                    _MaxNumberThreads = _MaxItensPedidos - ItensPedidosValidos.Count
                End If
            End While
            _ThreadsPool = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CarregaThreadsPool()
        ' The slice keeps input order; _SkipIndex advances by the requested size even when the
        ' last slice is shorter.
        Dim ListaItensPedidos = (From item In _ItensPedidos Select ThreadIndex = item).Skip(_SkipIndex).Take(_MaxNumberThreads).ToList
        _ThreadsPool.Clear()
        For Each ItemPedido In ListaItensPedidos
            _ThreadsPool.Add(InstantiateThread(ItemPedido))
            _TotalValidados += 1
        Next
        _SkipIndex += _MaxNumberThreads
    End Sub

    Private Sub ExecutaThreads()
        For Each t In _ThreadsPool
            t.Start()
        Next
        For Each t In _ThreadsPool
            ' Busy-waits on each thread in turn, so the batch has fully ended before the error
            ' check below.
            Do
            Loop While t.IsAlive
        Next
        ' Raised before FiltraItensPedidos compares counts, so valid items from the failing batch
        ' stay in the list and no further batch runs.
        If _ErroThread IsNot Nothing Then
            Throw _ErroThread
        End If
    End Sub

    Private Function InstantiateThread(ByVal oItensPedidos As ItensPedidosDTO) As Thread
        ' Each thread captures its own item; threads are started only in ExecutaThreads.
        Dim t = New Thread(Sub() AplicaFiltro(oItensPedidos))
        Return t
    End Function

    Private Sub AplicaFiltro(ByVal oItensPedidos As ItensPedidosDTO)
        Try
            If ValidaItemPedidoFiltroMobile(oItensPedidos) Then
                SyncLock _ItensPedidosValidos
                    _ItensPedidosValidos.Add(oItensPedidos)
                End SyncLock
            Else
                SyncLock _ItensPedidosInvalidos
                    _ItensPedidosInvalidos.Add(oItensPedidos)
                End SyncLock
            End If
        Catch ex As Exception
            ' Kept here and rethrown by ExecutaThreads on the calling thread.
            Interlocked.CompareExchange(_ErroThread, ex, Nothing)
        End Try
    End Sub

    Private Function ValidaItemPedidoFiltroMobile(ByVal oItemPedido As ItensPedidosDTO) As Boolean
        Try

            Dim GerPrecoMeta As New GerPrecoMeta

            ' Items whose order type makes PedidoServico return True pass without the price check.
            If Not New GerPedidos().PedidoServico(oItemPedido.Tipo_ped) Then
                ' Otherwise the item is valid only when the target-price confirmation for its
                ' EmpresaItem, ObraItem, CodItem and UnidItem reports Sucesso.
                If Not GerPrecoMeta.ValidarPrecoMetaConfirmacaoItemPedido(oItemPedido.EmpresaItem _
                                                                          , oItemPedido.ObraItem _
                                                                          , oItemPedido.CodItem _
                                                                          , oItemPedido.UnidItem).Sucesso Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código é adicionado por Visual Basic para implementar o padrão descartável adequadamente.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
