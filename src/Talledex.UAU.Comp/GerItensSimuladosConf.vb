' Keeps per-instance lists for a reuse flow between purchase quotations: product and service items
' taken from a discarded quotation, the process item lists, and the numbers of newly generated
' orders, each filled, cleared, counted or read through the members below. The class also runs
' read-only queries over the simulated confirmed item tables for products and services: whether a
' quotation already has items with Aprovado_Simc = 2, single-record loads by composite key, and
' grouped lists of quotations, Obra values and suppliers whose status is not 0. Every query sets
' filters on entity Where parameters, runs Query.Load and returns the loaded entity for the caller
' to walk. Each Try/Catch only rethrows, so every exception reaches the caller unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

<ComClass()>
Partial Public Class GerItensSimuladosConf

#Region "Variáveis para verificar o Reaproveitamento"
    ''' <summary>
    ''' Product items from the discarded quotation. The code here only adds, clears and counts them,
    ''' and QtdePedidoReaprovNaoCotadoDescartado returns that count.
    ''' </summary>
    Private _ListQtdeItemPedidoReaprovNaoCotadoDescartado As List(Of ItensCot_tempInfo) = New List(Of ItensCot_tempInfo)
    ''' <summary>
    ''' Service counterpart of the list above, counted by
    ''' QtdePedidoDeServicoReaprovNaoCotadoDescartado.
    ''' </summary>
    Private _ListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado As List(Of ItensCotServ_tempInfo) = New List(Of ItensCotServ_tempInfo)

    ''' <summary>
    ''' Lista os itens do processo de reaproveitamento.
    ''' </summary>
    ''' <remarks>
    ''' CadernoTextos_item
    ''' TextoBreve_item
    ''' quantidade_item
    ''' Empresa_item
    ''' NumCotG_item
    ''' </remarks>
    Private _ListaItensDoProcessoReaprov As List(Of DadosItemOCReaproveitamento) = New List(Of DadosItemOCReaproveitamento)
    ''' <summary>
    ''' Exposed through ListaItensDoProcessoAdicionados. It starts as an empty list, so the getter
    ''' returns an empty list, not Nothing, until the setter replaces it.
    ''' </summary>
    Private _ListaItensDoProcessoAdicionados As List(Of DadosItemOCReaproveitamento) = New List(Of DadosItemOCReaproveitamento)

    Private _ListQtdeItemPedidoReaprov As List(Of ItensCot_tempInfo) = New List(Of ItensCot_tempInfo)
    Private _ListQtdeItemPedidoDeServicoReaprov As List(Of ItensCotServ_tempInfo) = New List(Of ItensCotServ_tempInfo)

    Private _ListQtdeItemPedidoDescartadoReaprov As List(Of ItensCot_tempInfo) = New List(Of ItensCot_tempInfo)
    Private _ListQtdeItemPedidoDeServicoDescartadoReaprov As List(Of ItensCotServ_tempInfo) = New List(Of ItensCotServ_tempInfo)
#End Region

    ''' <summary>
    ''' Read only through GetNovosPedidosGerados, which returns a copy as an array.
    ''' </summary>
    Private _novosPedidosGerados As List(Of String) = New List(Of String)()

#Region "Métodos especificos para verificar sobre o Reaproveitamento"
    'Nesta regra vamos alimentar os Itens da Cotação Atual (da Antiga que estou descartando). Quando Gerar Ordem de Compra (OC)
    ' 1º - Gerar OC sempre com Itens Novos.
    ' 2º - Se tem Item Reaprov Cotado Descartado ou Não Cotado Descartado, vou reaproveitar.
    Public Sub AddListQtdeItemPedidoReaprovNaoCotadoDescartado(ByVal info As ItensCot_tempInfo)
        ' A bare Throw rethrows the original exception with its stack trace, so the method behaves
        ' as if it had no handler.
        Try
            ' List.Add accepts duplicates and Nothing. Each call raises the count by one, so
            ' adding the same item twice counts it twice.
            Me._ListQtdeItemPedidoReaprovNaoCotadoDescartado.Add(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub LimpaListQtdeItemPedidoReaprovNaoCotadoDescartado()
        Try
            ' Sets the count back to zero and keeps the same list instance.
            Me._ListQtdeItemPedidoReaprovNaoCotadoDescartado.Clear()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function QtdePedidoReaprovNaoCotadoDescartado() As Integer
        Try

            ' The number of Add calls since the last Limpa call, counting duplicates.
            Return Me._ListQtdeItemPedidoReaprovNaoCotadoDescartado.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub AddListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado(ByVal info As ItensCotServ_tempInfo)
        Try
            ' Same rules as the product list: duplicates are kept and each call adds one to the
            ' count.
            Me._ListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado.Add(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lista os itens do processo de reaproveitamento.
    ''' </summary>
    ''' <remarks>
    ''' CadernoTextos_item
    ''' TextoBreve_item
    ''' quantidade_item
    ''' Empresa_item
    ''' NumCotG_item
    ''' </remarks>
    Public Property ListaItensDoProcessoReaprov As List(Of DadosItemOCReaproveitamento)
        Get
            ' Returns the stored list itself, not a copy, so items a caller adds or removes change
            ' this object's state.
            Return _ListaItensDoProcessoReaprov
        End Get
        Set(value As List(Of DadosItemOCReaproveitamento))
            ' Replaces the reference. Assigning Nothing makes the getter return Nothing from then
            ' on.
            _ListaItensDoProcessoReaprov = value
        End Set
    End Property

    Public Property ListaItensDoProcessoAdicionados As List(Of DadosItemOCReaproveitamento)
        Get
            ' Also returns the live list, with the same sharing as ListaItensDoProcessoReaprov.
            Return _ListaItensDoProcessoAdicionados
        End Get
        Set(value As List(Of DadosItemOCReaproveitamento))
            _ListaItensDoProcessoAdicionados = value
        End Set
    End Property

    Public Sub LimpaListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado()
        Try
            ' Clears only the service list. The product list has its own Limpa method.
            Me._ListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado.Clear()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function QtdePedidoDeServicoReaprovNaoCotadoDescartado() As Integer
        Try
            ' Service count, built the same way as the product count.
            Return Me._ListQtdeItemPedidoDeServicoReaprovNaoCotadoDescartado.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    Public Function GetNovosPedidosGerados() As String()
        ' ToArray copies the current items, so later changes to the list do not reach the returned
        ' array. An empty list gives an empty array.
        Return _novosPedidosGerados.ToArray()
    End Function

    ''' <summary>
    ''' Verifica se existem itens que enviados para pedido da cotação passada
    ''' </summary>
    ''' <returns>
    ''' True - Não possui geração de OC
    ''' False - Existe Geração de OC
    ''' </returns>
    Public Function ConsultaPodeAlterarComent(ByVal intCotacao As Integer, Optional ByVal intForn As Integer = -1, Optional ByVal strObra As String = "") As Boolean
        ' -1 for intCotacao and intForn and an empty strObra all mean "no filter". Calling with
        ' intCotacao = -1 and the defaults leaves the query with no filter, so it checks every
        ' row.
        Try
            Dim objItensSimuladosConf As New ItensSimuladosConf

            ' Only Aprovado_Simc is selected and grouped, so the query returns one row per
            ' distinct status value, not one per item.
            objItensSimuladosConf.Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Aprovado_Simc)
            If intCotacao <> -1 Then
                objItensSimuladosConf.Where.Cotacao_simc.Value = intCotacao
            End If
            If intForn <> -1 Then
                objItensSimuladosConf.Where.CodForn_Simc.Value = intForn
            End If
            ' VB compares Nothing as equal to "", so passing Nothing also skips the Obra filter.
            If strObra <> "" Then
                objItensSimuladosConf.Where.Obra_Simc.Value = strObra
            End If
            objItensSimuladosConf.Query.AddGroupBy(ItensSimuladosConf.ColumnNames.Aprovado_Simc)
            objItensSimuladosConf.Query.Load()
            Dim objItensSimuladosConfInfo As New ItensSimuladosConfInfo
            'Verifica se tem pelo menos um item que foi gerado OC
            'Aprovado_Simc=2 :Enviado para pedido

            Dim rs As Recordset
            ' The loaded rows are read as a Recordset, walked from the current row until EOF.
            rs = objItensSimuladosConf.DefaultView

            While rs.EOF = False
                ' Example: if the statuses found are 0, 1 and 2, the row with 2 makes the function
                ' return False. If only 0 and 1 exist, the loop ends and it returns True. It also
                ' returns True when the query returns no rows at all.
                If rs.Fields(ItensSimuladosConf.ColumnNames.Aprovado_Simc).Value = 2 Then
                    'Existem itens gerados OC, NÃO pode alterar
                    Return False
                End If
                ' Without MoveNext, EOF would never become True and the loop would not end.
                rs.MoveNext()
            End While

            'Não existem itens gerados OC, pode alterar
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The arguments to LoadByPrimaryKey are passed in the entity's key order (Fornecedor, Insumo,
    ''' CondicaoPag, Cotacao, Empresa, simulacao, Obra), not in this method's parameter order. Keep
    ''' that mapping if either order changes.
    ''' </summary>
    Public Function ConsultarItemDeCompraPorChave(ByVal Empresa As Integer, ByVal Obra As String, ByVal Cotacao As Integer, ByVal simulacao As Integer, ByVal Insumo As String, ByVal Fornecedor As Integer, ByVal CondicaoPag As Integer) As ItensSimuladosConf
        Try
            Dim objEntity As New ItensSimuladosConf
            ' A partir de um determinado Item
            objEntity.LoadByPrimaryKey(Fornecedor, Insumo, CondicaoPag, Cotacao, Empresa, simulacao, Obra)
            Return objEntity
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service key order differs from the product one: Condicao comes second and Servico comes
    ''' last.
    ''' </summary>
    Public Function ConsultarItemDeCompraDeServicoPorChave(ByVal Empresa As Integer, ByVal Obra As String, ByVal Cotacao As Integer, ByVal simulacao As Integer, ByVal Servico As String, ByVal Fornecedor As Integer, ByVal Condicao As Integer) As ItensSimuladosConfServ
        Try
            Dim objEntity As New ItensSimuladosConfServ
            ' A partir de um determinado Item
            objEntity.LoadByPrimaryKey(Fornecedor, Condicao, Cotacao, Empresa, simulacao, Obra, Servico)
            Return objEntity
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Starts from SimulacoesGeral and joins CotacaoGeral, Cotacao, ItensCotacao and
    ''' ItensSimuladosConf in turn. It keeps item rows whose status is not 0 and returns distinct
    ''' (Empresa_cot, Num_cot, Obra_Simc) rows for one general quotation and simulation.
    ''' </summary>
    Public Function ConsultarCompraExcluidaPorCotacaoGeral(ByVal CotGeral As Integer, ByVal SimGeral As Integer) As SimulacoesGeral
        Try
            'Com este metodo, trago todas as compras que foram excluidas pelo botao excluir na tela CI0024 na opcao Simulação por item

            Dim objSimulacoesGeral As New SimulacoesGeral
            ' Used only to build the Status_simc condition, which is then attached to the
            ' SimulacoesGeral query through AddWhereParemeter.
            Dim objItensSimulacao As New ItensSimuladosConf

            With objSimulacoesGeral
                .Query.AddResultColumn(Cotacao.ColumnNames.Empresa_cot)
                .Query.AddResultColumn(Cotacao.ColumnNames.Num_cot)
                .Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Obra_Simc)

                ' Links NumCotG_SmlG of the simulation to Num_CotG of the general quotation.
                .Joins.Add("CotacaoGeral", JoinParameter.enumJoinType.INNERJOIN)
                .Joins("CotacaoGeral").NumCotG_SmlG.JoinColumn = CotacaoGeral.ColumnNames.Num_CotG

                ' Each specific quotation whose NumCotG_cot equals the general quotation number
                ' joins in, so one general quotation can expand to several rows.
                .Joins.Add("Cotacao", JoinParameter.enumJoinType.INNERJOIN)
                .Joins("Cotacao").AddJoinCondition(objSimulacoesGeral.Joins("CotacaoGeral"), _
                                CotacaoGeral.Parameters.Num_CotG, WhereParameter.Operand.Equal).JoinColumn = Cotacao.ColumnNames.NumCotG_cot

                .Joins.Add("ItensCotacao", JoinParameter.enumJoinType.INNERJOIN)
                .Joins("ItensCotacao").AddJoinCondition(objSimulacoesGeral.Joins("Cotacao"), _
                                Cotacao.Parameters.Empresa_cot, WhereParameter.Operand.Equal).JoinColumn = ItensCotacao.ColumnNames.Empresa_item
                ' Items are matched on both company and quotation number. Matching on the number
                ' alone would pull in items from other companies' quotations with the same number.
                .Joins("ItensCotacao").AddJoinCondition(objSimulacoesGeral.Joins("Cotacao"), _
                                Cotacao.Parameters.Num_cot, WhereParameter.Operand.Equal).JoinColumn = ItensCotacao.ColumnNames.NumCot_item

                .Joins.Add("ItensSimuladosConf", JoinParameter.enumJoinType.INNERJOIN)
                .Joins("ItensSimuladosConf").AddJoinCondition(objSimulacoesGeral.Joins("ItensCotacao"), _
                                ItensCotacao.Parameters.Empresa_item, WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.Empresa_Simc
                ' Simulated confirmed items are tied to the quotation items by the same company
                ' and quotation pair.
                .Joins("ItensSimuladosConf").AddJoinCondition(objSimulacoesGeral.Joins("ItensCotacao"), _
                                ItensCotacao.Parameters.NumCot_item, WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.Cotacao_simc

                ' Diferent with Value 0 gives Status_simc <> 0, which leaves out items still at
                ' status 0.
                objItensSimulacao.Where.Status_simc.Operator = WhereParameter.Operand.Diferent
                objItensSimulacao.Where.Status_simc.Value = 0
                .Query.AddWhereParemeter(objItensSimulacao.Where.Status_simc)

                ' Both filters go on SimulacoesGeral's own columns, so only the given general
                ' quotation and simulation number are read.
                .Where.NumCotG_SmlG.Value = CotGeral
                .Where.Num_SmlG.Value = SimGeral

                ' Grouping by exactly the three result columns gives one row per combination, even
                ' when many items share it.
                .Query.AddGroupBy(Cotacao.ColumnNames.Empresa_cot)
                .Query.AddGroupBy(Cotacao.ColumnNames.Num_cot)
                .Query.AddGroupBy(ItensSimuladosConf.ColumnNames.Obra_Simc)

                .Query.Load()
            End With
            Return objSimulacoesGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service version of ConsultarCompraExcluidaPorCotacaoGeral. It has the same join chain
    ''' through ItensCotacaoServ and ItensSimuladosConfServ and returns distinct (Empresa_cot,
    ''' Num_cot, Obra_SimcServ) rows.
    ''' </summary>
    Public Function ConsultarCompraExcluidaServicoPorCotacaoGeral(ByVal cotGeral As Integer, ByVal simGeral As Integer) As SimulacoesGeral
        Try
            'Com este metodo, trago todas as compras de serviço que foram excluidas pelo botao excluir na tela CI0024 na opcao Simulação por item
            Dim objSimulacoesGeral As New SimulacoesGeral
            ' Supplies only the Status_SimcServ condition, attached to the SimulacoesGeral query
            ' below.
            Dim objItensSimulacao As New ItensSimuladosConfServ

            With objSimulacoesGeral
                .Query.AddResultColumn(Cotacao.ColumnNames.Empresa_cot)
                .Query.AddResultColumn(Cotacao.ColumnNames.Num_cot)
                .Query.AddResultColumn(ItensSimuladosConfServ.ColumnNames.Obra_SimcServ)

                .Joins.Add("CotacaoGeral", JoinParameter.enumJoinType.INNERJOIN)
                .Joins("CotacaoGeral").NumCotG_SmlG.JoinColumn = CotacaoGeral.ColumnNames.Num_CotG

                .Joins.Add("Cotacao", JoinParameter.enumJoinType.INNERJOIN)
                .Joins("Cotacao").AddJoinCondition(objSimulacoesGeral.Joins("CotacaoGeral"),
                                CotacaoGeral.Parameters.Num_CotG, WhereParameter.Operand.Equal).JoinColumn = Cotacao.ColumnNames.NumCotG_cot

                ' Service items join on both company and quotation number, for the same reason as
                ' the product join.
                .Joins.Add("ItensCotacaoServ", JoinParameter.enumJoinType.INNERJOIN)
                .Joins("ItensCotacaoServ").AddJoinCondition(objSimulacoesGeral.Joins("Cotacao"),
                                Cotacao.Parameters.Empresa_cot, WhereParameter.Operand.Equal).JoinColumn = ItensCotacaoServ.ColumnNames.Empresa_ItemServ
                .Joins("ItensCotacaoServ").AddJoinCondition(objSimulacoesGeral.Joins("Cotacao"),
                                Cotacao.Parameters.Num_cot, WhereParameter.Operand.Equal).JoinColumn = ItensCotacaoServ.ColumnNames.NumCot_ItemServ

                .Joins.Add("ItensSimuladosConfServ", JoinParameter.enumJoinType.INNERJOIN)
                .Joins("ItensSimuladosConfServ").AddJoinCondition(objSimulacoesGeral.Joins("ItensCotacaoServ"),
                                ItensCotacaoServ.Parameters.Empresa_ItemServ, WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConfServ.ColumnNames.Empresa_SimcServ
                .Joins("ItensSimuladosConfServ").AddJoinCondition(objSimulacoesGeral.Joins("ItensCotacaoServ"),
                                ItensCotacaoServ.Parameters.NumCot_ItemServ, WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConfServ.ColumnNames.Cotacao_SimcServ

                ' Leaves out service items whose status is 0.
                objItensSimulacao.Where.Status_SimcServ.Operator = WhereParameter.Operand.Diferent
                objItensSimulacao.Where.Status_SimcServ.Value = 0
                .Query.AddWhereParemeter(objItensSimulacao.Where.Status_SimcServ)

                .Where.NumCotG_SmlG.Value = cotGeral
                .Where.Num_SmlG.Value = simGeral

                ' One row per company, quotation and Obra combination.
                .Query.AddGroupBy(Cotacao.ColumnNames.Empresa_cot)
                .Query.AddGroupBy(Cotacao.ColumnNames.Num_cot)
                .Query.AddGroupBy(ItensSimuladosConfServ.ColumnNames.Obra_SimcServ)

                .Query.Load()
            End With
            Return objSimulacoesGeral
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Queries ItensSimuladosConf directly with no joins. It returns one row per Empresa, Obra,
    ''' quotation and supplier whose items have a status other than 0.
    ''' </summary>
    Public Function ConsultarCompraExcluidaPorCotacaoEspecifica(ByVal CodEmpresa As Integer, ByVal CodObra As String, ByVal CodCotacao As Integer) As ItensSimuladosConf
        'Com este metodo, trago todas as compras que foram excluidas pelo botao excluir na tela CI0024 na opcao Simulação por item
        Try
            Dim objItensSimulacao As New ItensSimuladosConf
            With objItensSimulacao
                .Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Empresa_Simc)
                .Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Obra_Simc)
                .Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Cotacao_simc)
                .Query.AddResultColumn(ItensSimuladosConf.ColumnNames.CodForn_Simc)
                .Where.Empresa_Simc.Value = CodEmpresa
                ' Trim makes a blank or all-space CodObra skip the filter, so every Obra of the
                ' quotation is returned. Trim of Nothing also yields "".
                If Trim(CodObra) <> "" Then .Where.Obra_Simc.Value = CodObra
                .Where.Cotacao_simc.Value = CodCotacao
                .Where.Status_simc.Operator = WhereParameter.Operand.Diferent
                .Where.Status_simc.Value = 0
                ' Grouping by the four selected columns gives one row per supplier and Obra within
                ' the quotation, however many items each has.
                .Query.AddGroupBy(ItensSimuladosConf.ColumnNames.Empresa_Simc)
                .Query.AddGroupBy(ItensSimuladosConf.ColumnNames.Obra_Simc)
                .Query.AddGroupBy(ItensSimuladosConf.ColumnNames.Cotacao_simc)
                .Query.AddGroupBy(ItensSimuladosConf.ColumnNames.CodForn_Simc)
                .Query.Load()
            End With
            Return objItensSimulacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service version of the specific-quotation query, with the same filters on the
    ''' ItensSimuladosConfServ columns.
    ''' </summary>
    Public Function ConsultarCompraExcluidaServicoPorCotacaoEspecifica(ByVal CodEmpresa As Integer, ByVal CodObra As String, ByVal CodCotacao As Integer) As ItensSimuladosConfServ
        'Com este metodo, trago todas as compras que foram excluidas pelo botao excluir na tela CI0024 na opcao Simulação por item
        Try
            Dim objItensSimulacao As New ItensSimuladosConfServ
            With objItensSimulacao
                .Query.AddResultColumn(ItensSimuladosConfServ.ColumnNames.Empresa_SimcServ)
                .Query.AddResultColumn(ItensSimuladosConfServ.ColumnNames.Obra_SimcServ)
                .Query.AddResultColumn(ItensSimuladosConfServ.ColumnNames.Cotacao_SimcServ)
                .Query.AddResultColumn(ItensSimuladosConfServ.ColumnNames.CodForn_SimcServ)
                .Where.Empresa_SimcServ.Value = CodEmpresa
                ' As in the product query, a blank CodObra widens the result to every Obra of the
                ' quotation.
                If Trim(CodObra) <> "" Then .Where.Obra_SimcServ.Value = CodObra
                .Where.Cotacao_SimcServ.Value = CodCotacao
                .Where.Status_SimcServ.Operator = WhereParameter.Operand.Diferent
                .Where.Status_SimcServ.Value = 0
                ' One row per company, Obra, quotation and supplier for service items with nonzero
                ' status.
                .Query.AddGroupBy(ItensSimuladosConfServ.ColumnNames.Empresa_SimcServ)
                .Query.AddGroupBy(ItensSimuladosConfServ.ColumnNames.Obra_SimcServ)
                .Query.AddGroupBy(ItensSimuladosConfServ.ColumnNames.Cotacao_SimcServ)
                .Query.AddGroupBy(ItensSimuladosConfServ.ColumnNames.CodForn_SimcServ)
                .Query.Load()
            End With
            Return objItensSimulacao
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
