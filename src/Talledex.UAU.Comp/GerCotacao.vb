' Holds the working state of a quotation-to-purchase-order flow and writes orders and quotations
' through repository objects. The state is a set of lists (chosen inputs, item rows, service rows
' and link rows) that callers fill through the Adicionar methods or replace wholesale through the
' properties. Each list is created with the object, so Add calls work without setup, but a setter
' given Nothing leaves the matching Add method with no list. InserirPedido numbers an order before
' inserting it, and the assistant entry point forwards to InserirPedidoDeCompra.
Imports Talledex.UAU.DAL

<ComClass()>
Partial Public Class GerCotacao


    Private _listaInsumosSelecionados As InsumoMapaCot()
    ''' <summary>
    ''' Public field and property expose the same list, so callers going through either one see each
    ''' other's changes.
    ''' </summary>
    Public _listaItemPed As List(Of GerItensCotacao.InfoItensCot_temp) = New List(Of GerItensCotacao.InfoItensCot_temp)
    Public _listaItemPedServAcordo As List(Of GerItensCotacao.InfoItensCotServ_temp) = New List(Of GerItensCotacao.InfoItensCotServ_temp)
    Public _listaVinculos As List(Of Repositorio.ItemPedSIInfo) = New List(Of Repositorio.ItemPedSIInfo)
    Public _listaItemPedServ As List(Of Repositorio.ItensCotServ_tempInfo) = New List(Of Repositorio.ItensCotServ_tempInfo)
    Public _listaInfoVinculosItem As List(Of GerItensCotacao.InfoVinculoItensCot_temp) = New List(Of GerItensCotacao.InfoVinculoItensCot_temp)
    Public _fornecedorRequisicaoCompra As Integer
    Private _tipoCotacao As Byte
    Private Const COD_FORN_FIXO As Integer = -999999
    Private primeiroFornecedor As Boolean
    ''' <summary>
    ''' Read-only only fixes the dictionary reference; entries can still be added or removed.
    ''' </summary>
    Private ReadOnly cacheCotacoes As New Dictionary(Of String, UAUADODB.Recordset)


    Public Property ListaInsumosComFornecedoresEscolhidos() As InsumoMapaCot()
        Get
            Return _listaInsumosSelecionados
        End Get
        Set(ByVal value As InsumoMapaCot())
            _listaInsumosSelecionados = value
        End Set
    End Property


    Public Property ListaItemPed() As List(Of GerItensCotacao.InfoItensCot_temp)
        Get
            Return _listaItemPed
        End Get
        Set(ByVal value As List(Of GerItensCotacao.InfoItensCot_temp))
            _listaItemPed = value
        End Set
    End Property

    Public Sub AdicionarListaItemPed(ByVal info As GerItensCotacao.InfoItensCot_temp)
        Try
            _listaItemPed.Add(info)
        Catch ex As Exception

            ' The catch does no handling and only rethrows with the original stack trace.
            Throw
        End Try

    End Sub

    Public Property ListaItemPedServAcordo() As List(Of GerItensCotacao.InfoItensCotServ_temp)
        Get
            Return _listaItemPedServAcordo
        End Get
        Set(ByVal value As List(Of GerItensCotacao.InfoItensCotServ_temp))
            _listaItemPedServAcordo = value
        End Set
    End Property

    Public Sub AdicionarListaItemPedServAcordo(ByVal info As GerItensCotacao.InfoItensCotServ_temp)
        Try
            ' Goes through the property getter, which returns _listaItemPedServAcordo, so this is
            ' the same list the field holds.
            ListaItemPedServAcordo.Add(info)
        Catch ex As Exception

            Throw
        End Try

    End Sub


    Public Property ListaVinculos() As List(Of Repositorio.ItemPedSIInfo)
        Get
            Return _listaVinculos
        End Get
        Set(ByVal value As List(Of Repositorio.ItemPedSIInfo))
            _listaVinculos = value
        End Set
    End Property

    Public Sub adicionarListaItemVinculos(ByVal info As Repositorio.ItemPedSIInfo)
        Try
            _listaVinculos.Add(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub adicionarListaItemVinculosRange(ByVal info As List(Of Repositorio.ItemPedSIInfo))
        Try
            ' Adding an empty list changes nothing; passing Nothing makes AddRange throw
            ' ArgumentNullException.
            _listaVinculos.AddRange(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Property ListaItemPedServ() As List(Of Repositorio.ItensCotServ_tempInfo)
        Get
            Return _listaItemPedServ
        End Get
        Set(ByVal value As List(Of Repositorio.ItensCotServ_tempInfo))
            _listaItemPedServ = value
        End Set
    End Property

    Public Sub adicionarListaItemPedServ(ByVal info As Repositorio.ItensCotServ_tempInfo)
        Try
            _listaItemPedServ.Add(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Property ListaInfoVinculosItem() As List(Of GerItensCotacao.InfoVinculoItensCot_temp)
        Get
            Return _listaInfoVinculosItem
        End Get
        Set(ByVal value As List(Of GerItensCotacao.InfoVinculoItensCot_temp))
            _listaInfoVinculosItem = value
        End Set
    End Property

    Public Sub adicionarInfoVinculosItem(ByVal info As GerItensCotacao.InfoVinculoItensCot_temp)
        Try
            _listaInfoVinculosItem.Add(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Property fornecedorRequisicaoCompra() As Integer
        Get
            Return _fornecedorRequisicaoCompra
        End Get
        Set(ByVal value As Integer)
            _fornecedorRequisicaoCompra = value
        End Set
    End Property


    ''' <summary>
    ''' Callers cannot set the quotation type through this property; it only reports _tipoCotacao.
    ''' </summary>
    Public ReadOnly Property TipoDaCotacao() As Byte
        Get
            Return _tipoCotacao
        End Get
    End Property


    Public Function InserirPedido(Info As Repositorio.PedidosInfo) As Integer
        Try
            Dim UltNumPed As Repositorio.Pedidos

            UltNumPed = New Repositorio.Pedidos

            ' Builds a Max(Cod_ped) query aliased "Ultimo", filtered by company and work and
            ' joined with AND, so numbering runs per company and work.
            UltNumPed.Aggregate.Cod_ped.Function = AggregateParameter.Func.Max
            UltNumPed.Aggregate.Cod_ped.Alias = "Ultimo"

            UltNumPed.Where.Empresa_ped.Value = Info.Empresa_ped
            UltNumPed.Where.Obra_ped.Value = Info.Obra_ped
            UltNumPed.Query.Load("AND")
            If UltNumPed.RowCount > 0 Then
                ' Next number is the current maximum plus one; for example, Ultimo 41 gives
                ' Cod_ped 42. With no rows returned, numbering starts at 1.
                Info.Cod_ped = CInt(MetodosGerais.ValC(UltNumPed.DefaultView.Fields("Ultimo").Value) + 1)
            Else
                Info.Cod_ped = 1
            End If
            ' The insert uses a fresh repository object rather than the one set up with the Max
            ' aggregate and filters.
            UltNumPed = New Repositorio.Pedidos

            UltNumPed.Insert(Info)

            ' Info itself was changed, so the caller's object also carries the assigned Cod_ped
            ' after the call.
            InserirPedido = Info.Cod_ped
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function
    Public Function ConsultarPedidoPorChave(Empresa_ped As Short, Obra_ped As String, Cod_ped As Integer) As Repositorio.Pedidos
        Try
            ConsultarPedidoPorChave = New Repositorio.Pedidos
            ' The key is passed as code, company, work, which is not the order of this method's
            ' parameters.
            ConsultarPedidoPorChave.LoadByPrimaryKey(Cod_ped, Empresa_ped, Obra_ped)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirCotacao(Info As Repositorio.CotacaoInfo)
        Try
            Dim Cot As New Repositorio.Cotacao

            ' Unlike InserirPedido, no key is computed here; Info is inserted exactly as supplied.
            Cot.Insert(Info)

        Catch ex As Exception
            Throw
        Finally
        End Try
    End Sub
    Public Function InserirPedidoDeCompraAssistente(InfoPed As GerPedidos.InfoPedido, Optional ByRef strMsgRet As String = "", Optional usuarioConf As String = "", Optional pedidoAcordoCorporativo As Boolean = False) As String
        ' strMsgRet is ByRef, so any message set by InserirPedidoDeCompra reaches the caller;
        ' Nothing goes in as the fifth argument.
        Return InserirPedidoDeCompra(InfoPed, strMsgRet, usuarioConf, pedidoAcordoCorporativo, Nothing)
    End Function

End Class
