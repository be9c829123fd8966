' Collects Vp records waiting to be processed and exposes them to COM callers, who fill the list
' one record at a time. PreencheVp builds a Vp from separate arguments without storing it, and
' AdicionarListaVp then appends it. Later, AtualizaDataVencimentoListaVp fills in the due date of
' entries still holding the default date, using RetornaIndexDaLista to locate each one.
' QuantidadeItensListaVP and limparListaVP let a caller check the list's size and reset it between
' runs.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class VpSiPendente

    Private _ListaVpSi As New List(Of Vp)

    ''' <summary>
    ''' Hidden from COM because a generic List cannot be exposed to COM clients. The setter adopts
    ''' the caller's list object itself, so later additions also appear in that list.
    ''' </summary>
    <ComVisible(False)>
    Public Property Itens() As List(Of Vp)
        Get
            Return _ListaVpSi
        End Get
        Set(ByVal value As List(Of Vp))
            _ListaVpSi = value
        End Set
    End Property

    ''' <summary>
    ''' The company arguments are Short and widen to the Integer properties, so callers are limited
    ''' to values from -32768 to 32767. The returned Vp is not in the list until it is passed to
    ''' AdicionarListaVp.
    ''' </summary>
    Public Function PreencheVp(ByVal empresaTransf As Short, ByVal obraTransf As String, ByVal mes As Date, ByVal produtoTransf As Integer, ByVal contratoTrans As Integer, ByVal empresa As Short, ByVal obra As String, ByVal qtdeInsumo As Double, ByVal precoInsumo As Double, ByVal controleVp As Integer, ByVal insumo As String, ByVal servico As String, ByVal itemPL As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal tVender As String, ByVal tPagar As String, ByVal reajusteParc As String, ByVal dtJurosComJuros As Integer, ByVal dtVenObra As Date, ByVal usuario As String) As Vp
        Dim preencherVp As New Vp
        Try
            preencherVp.EmpresatransfPlVp = empresaTransf
            preencherVp.ObraTransfPlVp = obraTransf
            preencherVp.MesPlVp = mes
            preencherVp.ProdutoTransfPlVp = produtoTransf
            preencherVp.ContratoTransfPlVp = contratoTrans
            preencherVp.EmpresaPlVp = empresa
            preencherVp.ObraPlVp = obra
            preencherVp.QtdeInsumoPlVp = qtdeInsumo
            preencherVp.PrecoInsumoPlVp = precoInsumo
            preencherVp.ControlePlVp = controleVp
            preencherVp.InsumoPlVp = insumo
            preencherVp.ServicoPlVp = servico
            preencherVp.ItemPlVp = itemPL
            preencherVp.ProdutoPlVp = produto
            preencherVp.ContratoPlVp = contrato
            preencherVp.TVenderPlVp = tVender
            preencherVp.TPagarPlVp = tPagar
            preencherVp.ReajusteParcPlVp = reajusteParc
            preencherVp.DtJurosComJurosPlVp = dtJurosComJuros
            preencherVp.DtVenPlVp = dtVenObra
            preencherVp.usuarioPlVp = usuario

            Return preencherVp

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub AdicionarListaVp(ByVal vp As Vp)
        Try
            _ListaVpSi.Add(vp)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function QuantidadeItensListaVP() As Integer
        Return _ListaVpSi.Count
    End Function

    Public Sub limparListaVP()
        Try
            _ListaVpSi.Clear()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub AtualizaDataVencimentoListaVp(ByVal empresatransf As Short, ByVal obratransf As String, ByVal mes As Date, ByVal produtoT As Integer, ByVal contratoT As Integer, ByVal insumo As String, ByVal dataVenc As String)
        Dim index As Integer = 0
        Try
            ' The string "00:00:00" converts to midnight on 1 January of year 1, which is the Date
            ' default, so only entries whose due date was never set are chosen. The contract is
            ' matched against ContratoPlVp. ToList takes a snapshot of the matches before the loop
            ' writes to them.
            Dim objLista As List(Of Vp) = _ListaVpSi.Where(Function(x) x.EmpresatransfPlVp = empresatransf And x.ObraTransfPlVp = obratransf And x.MesPlVp = mes And x.ProdutoTransfPlVp = produtoT And x.ContratoPlVp = contratoT And x.InsumoPlVp = insumo And x.DtVenPlVp = "00:00:00").ToList
            For Each item As Vp In objLista
                ' Finds the first list entry whose 18 compared fields equal this item's fields.
                ' Quantity, price and user are not part of that comparison.
                index = RetornaIndexDaLista(item.EmpresatransfPlVp, item.ObraTransfPlVp, item.MesPlVp, item.ProdutoTransfPlVp, item.ContratoTransfPlVp, item.EmpresaPlVp, item.ObraPlVp, item.ControlePlVp, item.InsumoPlVp, item.ServicoPlVp, item.ItemPlVp, item.ProdutoPlVp, item.ContratoPlVp, item.TVenderPlVp, item.TPagarPlVp, item.ReajusteParcPlVp, item.DtJurosComJurosPlVp, item.DtVenPlVp)
                ' dataVenc is converted from String to Date on assignment using the current
                ' culture. Text that cannot be parsed raises InvalidCastException, which the Catch
                ' rethrows.
                _ListaVpSi(index).DtVenPlVp = dataVenc
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function RetornaIndexDaLista(ByVal empresaTransf As Short, ByVal obraTransf As String, ByVal mes As Date, ByVal produtoTransf As Integer, ByVal contratoTransf As Integer, ByVal empresa As Short, ByVal obra As String, ByVal controleVp As Integer, ByVal insumo As String, ByVal servico As String, ByVal itemPL As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal tVender As String, ByVal tPagar As String, ByVal reajusteParc As String, ByVal dtJurosComJuros As Integer, ByVal dtVenObra As Date) As Integer
        Try
            ' Returns -1 when no entry matches. The month and due date are compared as full Date
            ' values, including the time of day.
            Dim index As Integer = _ListaVpSi.FindIndex(Function(x) x.EmpresatransfPlVp = empresaTransf And x.ObraTransfPlVp = obraTransf And x.MesPlVp = mes And x.ProdutoTransfPlVp = produtoTransf And x.ContratoTransfPlVp = contratoTransf And x.EmpresaPlVp = empresa And x.ObraPlVp = obra And x.ControlePlVp = controleVp And x.InsumoPlVp = insumo And x.ServicoPlVp = servico And x.ItemPlVp = itemPL And x.ProdutoPlVp = produto And x.ContratoPlVp = contrato And x.TVenderPlVp = tVender And x.TPagarPlVp = tPagar And x.ReajusteParcPlVp = reajusteParc And x.DtJurosComJurosPlVp = dtJurosComJuros And x.DtVenPlVp = dtVenObra)
            Return index

        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
