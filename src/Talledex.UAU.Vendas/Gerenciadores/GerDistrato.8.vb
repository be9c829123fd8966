' Answers lookup questions about a sale's cancellation records and the history snapshots tied to
' them, all keyed by company, obra, sale number and, for most, a history number. Each method
' creates its own entity, sets join columns and filters, and loads it, so no state is shared
' between calls and they can be called in any order. Most private helpers inner-join a history
' detail table to VendaHist on the same four key columns. The public methods return a single
' value, a status code or a flag. Every Try block rethrows unchanged, so database errors reach the
' caller as they were raised.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAUDAL = Talledex.UAU.DAL

Namespace Gerenciadores

Partial Public Class GerDistrato

#Region " Métodos Públicos "

    ''' <summary>
    ''' Retorna o número do distrato pelo número do histórico com base na venda para gerar o relatório de distrato parcial.
    ''' </summary>
    ''' <param name="empresa">Número da empresa.</param>
    ''' <param name="obra">Número da obra.</param>
    ''' <param name="venda">Número da venda.</param>
    ''' <param name="numHistorico">Número de histórico.</param>
    ''' <returns>Retorna o número do distrato.</returns>
    Public Function RetornaNumeroDistratoPeloHistorico(empresa As Short, obra As String, venda As Integer, numHistorico As Integer) As Object

        ' The entity is used only to run the raw SQL built below; none of its filters or joins are
        ' set.
        Dim oVendaDistrato As New VendaDistrato

        ' The numeric keys are typed Short and Integer, so formatting them into the text cannot
        ' inject quotes. The obra string has its single quotes doubled so it stays one literal: an
        ' obra of A'B is written as 'A''B'.
        Dim sCmdSQL As New StringBuilder()
        sCmdSQL.AppendFormat(" SELECT Num_vdd ")
        sCmdSQL.AppendFormat("  FROM   VendaDistrato ")
        sCmdSQL.AppendFormat("  WHERE  Empresa_vdd  =  {0} ", empresa)
        sCmdSQL.AppendFormat("     AND Obra_vdd     = '{0}' ", Replace(obra, "'", "''"))
        sCmdSQL.AppendFormat("     AND NumVend_vdd  =  {0} ", venda)
        ' All four conditions are joined by AND, so only the cancellation row of that exact
        ' history number for that sale matches.
        sCmdSQL.AppendFormat("     AND NumVhist_vdd =  {0}", numHistorico)

        ' The result is read as a cursor: EOF tells whether any row came back, and Fields(0) is
        ' the single selected column.
        Dim resultado = oVendaDistrato.ExecuteSql(sCmdSQL.ToString)

        ' No matching row gives the integer 0. Otherwise the first row's Num_vdd is returned as an
        ' Object in whatever type the field holds. Only the first row is read if more than one
        ' matches.
        If resultado.EOF Then
            RetornaNumeroDistratoPeloHistorico = 0
        Else
            RetornaNumeroDistratoPeloHistorico = resultado.Fields(0).Value
        End If

    End Function

    ''' <summary>
    ''' Returns the sale's history rows that have a matching VendaDistrato row. The filter has no
    ''' history number, so every such history of the sale is loaded. Because the join is inner, a
    ''' history row appears once per matching cancellation row, and histories without one are left
    ''' out.
    ''' </summary>
    Private Function ConsultarVendaDoHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32) As VendaHist

        Dim _Entity As New VendaHist

        Try

            ' The four key columns map one-to-one. Num_vhist, the history's own number, pairs with
            ' NumVhist_vdd on the cancellation side.
            _Entity.Joins.Add("VendaDistrato", UAUDAL.JoinParameter.enumJoinType.Inner)
            _Entity.Joins("VendaDistrato").Empresa_vhist.JoinColumn = "Empresa_vdd"
            _Entity.Joins("VendaDistrato").Obra_vhist.JoinColumn = "Obra_vdd"
            _Entity.Joins("VendaDistrato").NumVend_vhist.JoinColumn = "NumVend_vdd"
            _Entity.Joins("VendaDistrato").Num_vhist.JoinColumn = "NumVhist_vdd"

            _Entity.Where.Empresa_vhist.Value = Empresa
            _Entity.Where.Obra_vhist.Value = Obra
            _Entity.Where.NumVend_vhist.Value = NumeroVenda

            ' Load runs the query with the joins and filters set above. The caller reads the rows
            ' from the returned entity.
            _Entity.Query.Load()

            Return _Entity

        Catch ex As Exception
            ' Throw without an argument rethrows the original exception with its stack trace
            ' intact. The same pattern closes every method below.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the conditional-discount rows stored for one history of the sale. The inner join to
    ''' VendaHist keeps only rows whose history header exists, even though all four keys are also
    ''' filtered directly.
    ''' </summary>
    Private Function ConsultarDescontoCondicionalNoHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32, ByVal NumeroHistorico As Int32) As DescontoCondicionalVinculadoHist
        Dim _Entity As New DescontoCondicionalVinculadoHist

        Try

            _Entity.Joins.Add("VendaHist", UAUDAL.JoinParameter.enumJoinType.Inner)
            _Entity.Joins("VendaHist").Empresa_dcvh.JoinColumn = "Empresa_vhist"
            _Entity.Joins("VendaHist").Obra_dcvh.JoinColumn = "Obra_vhist"
            _Entity.Joins("VendaHist").NumVend_dcvh.JoinColumn = "NumVend_vhist"
            _Entity.Joins("VendaHist").NumVhist_dcvh.JoinColumn = "Num_vhist"

            _Entity.Where.Empresa_dcvh.Value = Empresa
            _Entity.Where.Obra_dcvh.Value = Obra
            _Entity.Where.NumVend_dcvh.Value = NumeroVenda
            _Entity.Where.NumVhist_dcvh.Value = NumeroHistorico

            _Entity.Query.Load()

            Return _Entity

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the item rows of one sale history. Key columns use the _Itvh suffix, and the join to
    ''' VendaHist on them keeps only items whose history header exists.
    ''' </summary>
    Private Function ConsultarItensVendaHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32, ByVal NumeroHistorico As Int32) As ItensVendaHist
        Dim _Entity As New ItensVendaHist

        Try

            _Entity.Joins.Add("VendaHist", UAUDAL.JoinParameter.enumJoinType.Inner)
            _Entity.Joins("VendaHist").Empresa_Itvh.JoinColumn = "Empresa_vhist"
            _Entity.Joins("VendaHist").Obra_Itvh.JoinColumn = "Obra_vhist"
            _Entity.Joins("VendaHist").NumVend_Itvh.JoinColumn = "NumVend_vhist"
            _Entity.Joins("VendaHist").NumVhist_Itvh.JoinColumn = "Num_vhist"

            _Entity.Where.Empresa_Itvh.Value = Empresa
            _Entity.Where.Obra_Itvh.Value = Obra
            _Entity.Where.NumVend_Itvh.Value = NumeroVenda
            _Entity.Where.NumVhist_Itvh.Value = NumeroHistorico

            _Entity.Query.Load()

            Return _Entity

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same shape as the other history loaders, but this table names its key columns ObraVen_pidxh
    ''' and NumVen_pidxh. Any change to the join or filter must use those names, not the
    ''' Obra_/NumVend_ pattern.
    ''' </summary>
    Private Function ConsultarPlanoIndexadorHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32, ByVal NumeroHistorico As Int32) As PlanoIndexadorHist
        Dim _Entity As New PlanoIndexadorHist

        Try

            _Entity.Joins.Add("VendaHist", UAUDAL.JoinParameter.enumJoinType.Inner)
            _Entity.Joins("VendaHist").Empresa_pidxh.JoinColumn = "Empresa_vhist"
            _Entity.Joins("VendaHist").ObraVen_pidxh.JoinColumn = "Obra_vhist"
            _Entity.Joins("VendaHist").NumVen_pidxh.JoinColumn = "NumVend_vhist"
            _Entity.Joins("VendaHist").NumVhist_pidxh.JoinColumn = "Num_vhist"

            _Entity.Where.Empresa_pidxh.Value = Empresa
            _Entity.Where.ObraVen_pidxh.Value = Obra
            _Entity.Where.NumVen_pidxh.Value = NumeroVenda
            _Entity.Where.NumVhist_pidxh.Value = NumeroHistorico

            _Entity.Query.Load()

            Return _Entity

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the client rows recorded for one sale history, joined to VendaHist on the four keys
    ''' and filtered on the same four values.
    ''' </summary>
    Private Function ConsultarVendaClienteHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32, ByVal NumeroHistorico As Int32) As VendaClienteHist
        Dim _Entity As New VendaClienteHist

        Try

            _Entity.Joins.Add("VendaHist", UAUDAL.JoinParameter.enumJoinType.Inner)
            _Entity.Joins("VendaHist").Empresa_vch.JoinColumn = "Empresa_vhist"
            _Entity.Joins("VendaHist").Obra_vch.JoinColumn = "Obra_vhist"
            _Entity.Joins("VendaHist").NumVend_vch.JoinColumn = "NumVend_vhist"
            _Entity.Joins("VendaHist").NumVhist_vch.JoinColumn = "Num_vhist"

            _Entity.Where.Empresa_vch.Value = Empresa
            _Entity.Where.Obra_vch.Value = Obra
            _Entity.Where.NumVend_vch.Value = NumeroVenda
            _Entity.Where.NumVhist_vch.Value = NumeroHistorico

            _Entity.Query.Load()

            Return _Entity

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the tax-discount rows of one sale history. The inner join to VendaHist excludes rows
    ''' whose history header is absent.
    ''' </summary>
    Private Function ConsultarVendaDescontoImpostoHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32, ByVal NumeroHistorico As Int32) As VendaDescontoImpostoHist
        Dim _Entity As New VendaDescontoImpostoHist

        Try

            _Entity.Joins.Add("VendaHist", UAUDAL.JoinParameter.enumJoinType.Inner)
            _Entity.Joins("VendaHist").Empresa_vdih.JoinColumn = "Empresa_vhist"
            _Entity.Joins("VendaHist").Obra_vdih.JoinColumn = "Obra_vhist"
            _Entity.Joins("VendaHist").NumVend_vdih.JoinColumn = "NumVend_vhist"
            _Entity.Joins("VendaHist").NumVhist_vdih.JoinColumn = "Num_vhist"

            _Entity.Where.Empresa_vdih.Value = Empresa
            _Entity.Where.Obra_vdih.Value = Obra
            _Entity.Where.NumVend_vdih.Value = NumeroVenda
            _Entity.Where.NumVhist_vdih.Value = NumeroHistorico

            _Entity.Query.Load()

            Return _Entity
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The parcel-invoice link table names its obra column ObraVend_vnvp. It is mapped to
    ''' Obra_vhist in the join and filtered with the Obra parameter.
    ''' </summary>
    Private Function ConsultarVinculoNotaVendaParcHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32, ByVal NumeroHistorico As Int32) As VinculoNotaVendaParcelaHist
        Dim _Entity As New VinculoNotaVendaParcelaHist

        Try

            _Entity.Joins.Add("VendaHist", UAUDAL.JoinParameter.enumJoinType.Inner)
            _Entity.Joins("VendaHist").Empresa_vnvp.JoinColumn = "Empresa_vhist"
            _Entity.Joins("VendaHist").ObraVend_vnvp.JoinColumn = "Obra_vhist"
            _Entity.Joins("VendaHist").NumVend_vnvp.JoinColumn = "NumVend_vhist"
            _Entity.Joins("VendaHist").NumVhist_vnvp.JoinColumn = "Num_vhist"

            _Entity.Where.Empresa_vnvp.Value = Empresa
            _Entity.Where.ObraVend_vnvp.Value = Obra
            _Entity.Where.NumVend_vnvp.Value = NumeroVenda
            _Entity.Where.NumVhist_vnvp.Value = NumeroHistorico

            _Entity.Query.Load()

            Return _Entity
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The parcel-log table mixes key column names: Empresa_vlp, Obra_Vlp, NumVen_Vlp and
    ''' NumVhist_vlp. Each is joined to the matching VendaHist column and filtered with the matching
    ''' parameter.
    ''' </summary>
    Private Function ConsultarVendasLogParcHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32, ByVal NumeroHistorico As Int32) As VendasLogParcHist
        Dim _Entity As New VendasLogParcHist

        Try

            _Entity.Joins.Add("VendaHist", UAUDAL.JoinParameter.enumJoinType.Inner)
            _Entity.Joins("VendaHist").Empresa_vlp.JoinColumn = "Empresa_vhist"
            _Entity.Joins("VendaHist").Obra_Vlp.JoinColumn = "Obra_vhist"
            _Entity.Joins("VendaHist").NumVen_Vlp.JoinColumn = "NumVend_vhist"
            _Entity.Joins("VendaHist").NumVhist_vlp.JoinColumn = "Num_vhist"

            _Entity.Where.Empresa_vlp.Value = Empresa
            _Entity.Where.Obra_Vlp.Value = Obra
            _Entity.Where.NumVen_Vlp.Value = NumeroVenda
            _Entity.Where.NumVhist_vlp.Value = NumeroHistorico

            _Entity.Query.Load()

            Return _Entity
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the tax rows of one sale history, with the same four-key join and filter as the other
    ''' history loaders.
    ''' </summary>
    Private Function ConsultarVendaImpostoHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32, ByVal NumeroHistorico As Int32) As VendaImpostoHist
        Dim _Entity As New VendaImpostoHist

        Try

            _Entity.Joins.Add("VendaHist", UAUDAL.JoinParameter.enumJoinType.Inner)
            _Entity.Joins("VendaHist").Empresa_vimph.JoinColumn = "Empresa_vhist"
            _Entity.Joins("VendaHist").Obra_vimph.JoinColumn = "Obra_vhist"
            _Entity.Joins("VendaHist").NumVend_vimph.JoinColumn = "NumVend_vhist"
            _Entity.Joins("VendaHist").NumVhist_vimph.JoinColumn = "Num_vhist"

            _Entity.Where.Empresa_vimph.Value = Empresa
            _Entity.Where.Obra_vimph.Value = Obra
            _Entity.Where.NumVend_vimph.Value = NumeroVenda
            _Entity.Where.NumVhist_vimph.Value = NumeroHistorico

            _Entity.Query.Load()

            Return _Entity
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the insurance rows of one sale history. The result comes back unfiltered beyond the
    ''' four keys, so every insurance row of that history is included.
    ''' </summary>
    Private Function ConsultarVendasSeguroHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32, ByVal NumeroHistorico As Int32) As VendasSeguroHist
        Dim _Entity As New VendasSeguroHist

        Try

            _Entity.Joins.Add("VendaHist", UAUDAL.JoinParameter.enumJoinType.Inner)
            _Entity.Joins("VendaHist").Empresa_vsegh.JoinColumn = "Empresa_vhist"
            _Entity.Joins("VendaHist").Obra_vsegh.JoinColumn = "Obra_vhist"
            _Entity.Joins("VendaHist").NumVend_vsegh.JoinColumn = "NumVend_vhist"
            _Entity.Joins("VendaHist").NumVhist_vsegh.JoinColumn = "Num_vhist"

            _Entity.Where.Empresa_vsegh.Value = Empresa
            _Entity.Where.Obra_vsegh.Value = Obra
            _Entity.Where.NumVend_vsegh.Value = NumeroVenda
            _Entity.Where.NumVhist_vsegh.Value = NumeroHistorico

            _Entity.Query.Load()

            Return _Entity
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o status de um distrato.
    ''' </summary>
    ''' <param name="Empresa">Empresa.</param>
    ''' <param name="Obra">Obra.</param>
    ''' <param name="NumVenda">Número da venda.</param>
    ''' <param name="NumeroHistorico">Número do histórico.</param>
    ''' <returns>Número do Status.</returns>
    Public Function ConsultaStatusDistrato(ByVal Empresa As Integer,
                                           ByVal Obra As String,
                                           ByVal NumVenda As Integer,
                                           ByVal NumeroHistorico As Integer) As Integer

        ' The -1 start value is never returned, since both branches below assign before the
        ' Return. When no cancellation row exists the method returns 2, the same number a stored
        ' StatusAprov_vdd of 2 yields.
        Dim numeroStatus As Integer = -1
        ' Only StatusAprov_vdd is selected, under the alias Status, and the read after Load looks
        ' the field up by that alias. Renaming one without the other breaks the lookup.
        Dim vn As New VendaDistrato

        Try
            ' Especifica as colunas na cláusula SELECT.
            vn.Query.AddResultColumn("StatusAprov_vdd", "Status")

            ' Efetua o filtro.
            vn.Where.Empresa_vdd.Value = Empresa
            vn.Where.Obra_vdd.Value = Obra
            vn.Where.NumVend_vdd.Value = NumVenda
            ' With all four keys set, at most the rows of that one history are loaded. When
            ' several match, only the first row's status is used.
            vn.Where.NumVhist_vdd.Value = NumeroHistorico

            ' Seleciona os Registros.
            vn.Query.Load()

            ' Verifica se alguma linha foi encontrada.
            If vn.DefaultView.EOF Then
                ' Nenhuma linha foi encontrada.
                numeroStatus = 2
            Else
                ' Uma ou mais linhas foram encontradas, pega a primeira linha encontrada.
                numeroStatus = vn.DefaultView.Fields("Status").Value
            End If

            ' Retorna
            Return numeroStatus
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reports whether the cancellation row for this sale history points at a process that exists
    ''' in DadosProcParam. It is false both when there is no cancellation row and when its
    ''' NumProc_vdd finds no parameter row for the same company and obra.
    ''' </summary>
    Public Function DistratoPossuiProcessoPagamento(ByVal Empresa As Integer,
                                                    ByVal Obra As String,
                                                    ByVal NumVenda As Integer,
                                                    ByVal NumeroHistorico As Integer) As Boolean

        ' Starts false, so an empty join result returns false without any further check.
        Dim result As Boolean = False
        Dim vn As New VendaDistrato

        Try
            ' Especifica as colunas na cláusula SELECT.
            vn.Query.AddResultColumn("NumProc_vdd")
            ' Faz Join com a tabela.
            vn.Joins.Add("DadosProcParam", UAUDAL.JoinParameter.enumJoinType.Inner)
            ' The join matches on company, obra and process number together. A process number that
            ' exists only under another obra therefore does not count.
            vn.Joins("DadosProcParam").Empresa_vdd.JoinColumn = "Empresa_ProcPar"
            vn.Joins("DadosProcParam").Obra_vdd.JoinColumn = "Obra_ProcPar"
            vn.Joins("DadosProcParam").NumProc_vdd.JoinColumn = "NumProc_ProcPar"
            ' Efetua o filtro.
            vn.Where.Empresa_vdd.Value = Empresa
            vn.Where.Obra_vdd.Value = Obra
            vn.Where.NumVend_vdd.Value = NumVenda
            vn.Where.NumVhist_vdd.Value = NumeroHistorico

            ' Seleciona os Registros.
            vn.Query.Load()

            ' Verifica se alguma linha foi encontrada.
            If Not vn.DefaultView.EOF Then
                ' Any loaded row, one or many, gives true. The selected column is never read, only
                ' whether a row exists.
                result = True
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se existe Parcela recebida para venda cancelada.
    ''' </summary>
    ''' <param name="Empresa">Empresa</param>
    ''' <param name="Obra">Obra</param>
    ''' <param name="NumeroVenda">Numero da Venda</param>
    ''' <returns>Boolean</returns>
    Private Function ExisteVendasRecebidasParaVendaCancelada(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Integer) As Boolean
        ' Checks received parcels of the sale in VendasRecebidas. It filters by company, obra and
        ' sale number only, with no history number, so any received row of the sale counts.
        Dim oVendasRecebidas As New VendasRecebidas
        Try
            oVendasRecebidas.Where.Empresa_vrec.Value = Empresa
            oVendasRecebidas.Where.Obra_VRec.Value = Obra
            oVendasRecebidas.Where.Num_VRec.Value = NumeroVenda
            oVendasRecebidas.Query.Load()

            ' RowCount above zero means at least one row was loaded. For example, one received
            ' parcel gives true, and none gives false.
            Return (oVendasRecebidas.RowCount > 0)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se existe Parcela no historico para Venda cancelada.
    ''' </summary>
    ''' <param name="Empresa">Empresa</param>
    ''' <param name="Obra">Obra</param>
    ''' <param name="NumeroVenda">Numero da Venda</param>
    ''' <param name="NumeroHistorico">Numero do Historico</param>
    ''' <returns>Boolean</returns>
    Private Function ExisteContasAReceberNoHistorico(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumeroVenda As Int32, ByVal NumeroHistorico As Int32) As Boolean

        ' Counts the receivable parcels saved for one sale history. The inner join to VendaHist
        ' means parcels whose history header is missing are not counted.
        Dim oContasReceberHist As New ContasReceberHist

        Try
            oContasReceberHist.Joins.Add("VendaHist", UAUDAL.JoinParameter.enumJoinType.Inner)
            oContasReceberHist.Joins("VendaHist").Empresa_prc.JoinColumn = "Empresa_vhist"
            oContasReceberHist.Joins("VendaHist").Obra_Prc.JoinColumn = "Obra_vhist"
            oContasReceberHist.Joins("VendaHist").NumVend_prc.JoinColumn = "NumVend_vhist"
            oContasReceberHist.Joins("VendaHist").NumVhist_prc.JoinColumn = "Num_vhist"

            oContasReceberHist.Where.Empresa_prc.Value = Empresa
            oContasReceberHist.Where.Obra_Prc.Value = Obra
            oContasReceberHist.Where.NumVend_prc.Value = NumeroVenda
            oContasReceberHist.Where.NumVhist_prc.Value = NumeroHistorico

            oContasReceberHist.Query.Load()

            ' True when the loaded join result has at least one row. The parcels themselves are
            ' discarded.
            Return (oContasReceberHist.RowCount > 0)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se alguma das contas a receber foi recebida para efetivação do Distrato.
    ''' </summary>
    ''' <param name="Empresa">Empresa</param>
    ''' <param name="Obra">Obra</param>
    ''' <param name="NumeroVenda">Numero da Venda</param>
    ''' <returns>Boolean</returns>
    Private Function ExisteContasRecebidas(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroVenda As Integer) As Boolean
        ' Looks for any row in Recebidas for the sale, using company, obra and sale number. There
        ' is no history key here, so the check covers the sale as a whole.
        Dim oRecebidas As New Recebidas

        Try
            oRecebidas.Where.Empresa_rec.Value = Empresa
            oRecebidas.Where.Obra_Rec.Value = Obra
            oRecebidas.Where.NumVend_Rec.Value = NumeroVenda
            oRecebidas.Query.Load()

            ' The flag depends only on whether a row exists, not on amounts or dates. A single
            ' matching row is enough to return true.
            Return (oRecebidas.RowCount > 0)
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

End Class
End Namespace
