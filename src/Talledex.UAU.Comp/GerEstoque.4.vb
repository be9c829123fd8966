' Reads and writes delivery history, delivery-date history, purchase-order item history, stock
' location rows and temporary stock rows for the stock manager. Most methods create a fresh entity
' object, set its Where filters, aggregate or joins, call Load and hand back the loaded object, so
' callers read RowCount and the columns themselves. Write methods either look the row up by key
' first and then Alter or Insert, or insert outright. Sequence helpers take MAX of a number column
' so the caller can store the next row under a new number. Every Catch rethrows, so failures reach
' the caller as exceptions.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Partial Public Class GerEstoque

#Region "Historico Entrega"

    ''' <summary>
    ''' Returns the HistoricoEntrega object even when no row matches the key, so callers must check
    ''' RowCount before reading columns; GravarHistoricoEntrega relies on exactly that check.
    ''' </summary>
    Public Function ConsultarHistoricoEntregaPorChave(ByVal codigoEmpresa As Integer,
                                                      ByVal numeroEntrega As Integer,
                                                      ByVal codigoInsumo As String,
                                                      ByVal numeroOC As Integer,
                                                      ByVal codigoObra As String) As HistoricoEntrega
        Dim ObjHistoricoEntrega As New HistoricoEntrega
        Try
            ObjHistoricoEntrega.LoadByPrimaryKey(codigoEmpresa, numeroEntrega, codigoInsumo, numeroOC, codigoObra)
            Return ObjHistoricoEntrega
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The signature order (Empresa, Obra, OrdemCompra, Processo, NumeroHistorico) differs from the
    ''' key order LoadByPrimaryKey expects, so the call below reorders the arguments and must stay
    ''' in that order.
    ''' </summary>
    Public Function ConsultarHistoricoDTEntregaPorChave(ByVal Empresa As Short,
                                                        ByVal Obra As String,
                                                        ByVal OrdemCompra As Integer,
                                                        ByVal Processo As Integer,
                                                        ByVal NumeroHistorico As Integer) As HistoricoDtEntrega
        Dim ObjHistoricoDTEntrega As New HistoricoDtEntrega
        Try
            ObjHistoricoDTEntrega.LoadByPrimaryKey(Empresa, OrdemCompra, Processo, NumeroHistorico, Obra)
            Return ObjHistoricoDTEntrega
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters on company, site, process and purchase order only, so the result may hold every
    ''' delivery-date history row for that order, or none.
    ''' </summary>
    Public Function ConsultarHistoricoDTEntregaPorOC(ByVal Empresa As Short,
                                                      ByVal Obra As String,
                                                      ByVal Processo As Integer,
                                                      ByVal OrdemCompra As Integer) As HistoricoDtEntrega

        Dim _HistoricoDtEntrega As New HistoricoDtEntrega

        Try
            With _HistoricoDtEntrega
                .Where.Empresa_HDt.Value = Empresa
                .Where.Obra_HDt.Value = Obra
                .Where.NumProc_HDt.Value = Processo
                .Where.NumOC_HDt.Value = OrdemCompra
                .Query.Load()
            End With

        Catch ex As Exception
            Throw
        End Try

        Return _HistoricoDtEntrega
    End Function

    ''' <summary>
    ''' The key passed below puts Insumo first and Obra last, not the order of this method's
    ''' parameters.
    ''' </summary>
    Public Function ConsultarItemOrdemCompraHistPorChave(ByVal Empresa As Short,
                                                        ByVal Obra As String,
                                                        ByVal item As Integer,
                                                        ByVal Insumo As String,
                                                        ByVal OrdemCompra As Integer,
                                                        ByVal NumItemHist As Integer) As ItensOrdemCompraHist
        Dim ObjItemOrdemCompraHist As New ItensOrdemCompraHist
        Try
            ObjItemOrdemCompraHist.LoadByPrimaryKey(Insumo, Empresa, item, OrdemCompra, NumItemHist, Obra)
            Return ObjItemOrdemCompraHist
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gives the next history number for one purchase-order item by taking MAX(Num_IocH) over the
    ''' rows matching all five filters and adding one; for example, existing numbers 1, 2 and 3
    ''' yield 4. The result is returned as Double.
    ''' </summary>
    Public Function ConsultarProxNumItemOrdemCompraHist(ByVal Empresa As Short,
                                                        ByVal Obra As String,
                                                        ByVal item As Integer,
                                                        ByVal Insumo As String,
                                                        ByVal OrdemCompra As Integer) As Double
        Dim ObjItemOrdemCompraHist As New ItensOrdemCompraHist

        Try
            With ObjItemOrdemCompraHist
                .Aggregate.Num_IocH.Function = AggregateParameter.Func.Max
                .Aggregate.Num_IocH.Alias = "Ultimo"

                .Where.Empresa_IocH.Value = Empresa
                .Where.Obra_IocH.Value = Obra
                .Where.Item_IocH.Value = item
                .Where.CodInsumo_IocH.Value = Insumo
                .Where.NumeroOC_IocH.Value = OrdemCompra

                .Query.Load()
                ' When no row comes back the sequence starts at 1; otherwise the aggregated column
                ' read by its alias "Ultimo" goes through ValC before the increment.
                If .RowCount = 0 Then Return 1 Else Return ValC(.GetColumn("Ultimo")) + 1
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insert-or-update: the key fields of Info are used to look for an existing row, which is then
    ''' altered, otherwise a new row is inserted. Sucesso only becomes True after the write; a
    ''' failed lookup or write rethrows instead of returning Sucesso False.
    ''' </summary>
    Public Function GravarHistoricoEntrega(ByVal Info As HistoricoEntregaInfo) As ResultadoExecucao
        Dim ObjHistoricoEntrega As New HistoricoEntrega
        Dim Resultado As New ResultadoExecucao
        Resultado.Sucesso = False

        Try
            ObjHistoricoEntrega = ConsultarHistoricoEntregaPorChave(Info.Empresa_Hen,
                                                                    Info.Entrega_Hen,
                                                                    Info.NumIns_Hen,
                                                                    Info.NumOC_Hen,
                                                                    Info.Obra_Hen)
            ' RowCount greater than zero means a row with this exact five-part key already exists.
            If ObjHistoricoEntrega.RowCount > 0 Then
                ObjHistoricoEntrega.Alter(Info)
            Else
                ObjHistoricoEntrega.Insert(Info)
            End If
            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Always inserts and never looks for an existing key, so Info must already carry a number not
    ''' yet used for that order; a duplicate key surfaces as the Insert exception.
    ''' </summary>
    Public Function GravarHistoricoDTEntrega(ByVal Info As HistoricoDtEntregaInfo) As ResultadoExecucao
        Dim ObjHistoricoDTEntrega As New HistoricoDtEntrega
        Dim Resultado As New ResultadoExecucao

        Try
            ObjHistoricoDTEntrega.Insert(Info)
            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insert-only as well: each call adds a new process history row from Info.
    ''' </summary>
    Public Function GravarHistoricoProcesso(ByVal Info As HistoricoProcessoInfo) As ResultadoExecucao
        Dim ObjHistoricoProcesso As New HistoricoProcesso
        Dim Resultado As New ResultadoExecucao

        Try
            ObjHistoricoProcesso.Insert(Info)
            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Next delivery number for one order at a company and site, computed as MAX(Entrega_Hen) + 1
    ''' over matching rows; with deliveries 1 and 2 on record the result is 3, and with no rows it
    ''' is 1.
    ''' </summary>
    Public Function BuscarProximoNumeroParaHistoricoDeEntrega(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroOc As Integer) As Integer
        Dim Obj As New HistoricoEntrega

        Try
            With Obj
                .Aggregate.Entrega_Hen.Function = AggregateParameter.Func.Max
                .Aggregate.Entrega_Hen.Alias = "Ultimo"

                .Where.Empresa_Hen.Value = codigoEmpresa
                .Where.Obra_Hen.Value = codigoObra
                .Where.NumOC_Hen.Value = numeroOc

                .Query.Load()

                If .RowCount > 0 Then
                    With .DefaultView
                        ' The aggregate is read through DefaultView by its alias, passed through
                        ' ValC and incremented.
                        Dim UltimoNumero As Integer = ValC(.Fields("Ultimo").Value) + 1
                        Return UltimoNumero
                    End With
                Else
                    Return 1
                End If

            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other number helpers, this returns the highest existing Num_HDt itself, not the
    ''' next one, and returns 0 when no row is found. OrdemCompra arrives as a String here.
    ''' </summary>
    Public Function BuscarUltimoHistoricoDTEntrega(ByVal Empresa As Short,
                                                   ByVal Obra As String,
                                                   ByVal OrdemCompra As String,
                                                   Optional ByVal Processo As Integer = 0,
                                                   Optional ByVal considerarDtFutura As Boolean = False) As Integer

        Dim ObjHistoricoDTEntrega As New HistoricoDtEntrega

        Try

            With ObjHistoricoDTEntrega

                .Aggregate.Num_HDt.Function = AggregateParameter.Func.Max
                .Aggregate.Num_HDt.Alias = "Ultimo"
                .Where.Empresa_HDt.Value = Empresa
                .Where.Obra_HDt.Value = Obra
                .Where.NumOC_HDt.Value = OrdemCompra

                ' A Processo of 0 or less leaves the process out of the filter, so the maximum is
                ' then taken across all processes of the order.
                If Processo > 0 Then
                    .Where.NumProc_HDt.Value = Processo
                End If

                ' With considerarDtFutura set, only rows whose real delivery date and real
                ' delivery user are both null are counted, which limits the maximum to deliveries
                ' not yet marked as made.
                If considerarDtFutura Then
                    .Where.DataRealEnt_HDt.Value = DBNull.Value
                    .Where.UsrRealEnt_HDT.Value = DBNull.Value
                End If

                .Query.Load()


            End With

            ' Example: rows numbered 1, 4 and 2 give 4; an empty result gives 0.
            Return If(ObjHistoricoDTEntrega.RowCount = 0, 0, ValC(ObjHistoricoDTEntrega.GetColumn("Ultimo")))



        Catch ex As Exception
            Throw ex
        End Try


    End Function

#End Region

#Region "Informações de endereço no estoque"

    ''' <summary>
    ''' Finds the stock location rows that belong to one stock entry, matched on company, site, item
    ''' code and stock number from the FEstoque info.
    ''' </summary>
    Public Function ConsultarLocalInsEstoquePorEstoque(ByVal infoFEstoque As FEstoqueInfo) As LocalInsEstoque
        Dim ObjLocalInsEstoque As New LocalInsEstoque
        Try
            With ObjLocalInsEstoque
                .Where.Empresa_LocEst.Value = infoFEstoque.Empresa_est
                .Where.Obra_LocEst.Value = infoFEstoque.Obra_Est
                .Where.CodIns_LocEst.Value = infoFEstoque.Ins_Est
                .Where.NumEst_LocEst.Value = infoFEstoque.NumEst_Est
                .Query.Load()
            End With

            Return ObjLocalInsEstoque
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Location rows are joined to FEstoque on company, site, stock number and item code. The
    ''' process number lives only on FEstoque, so it is added as a raw AND parameter on NumProc_Est
    ''' rather than through the Where object of LocalInsEstoque.
    ''' </summary>
    Public Function ConsultarLocalInsEstoquePorItemProcesso(ByVal infoItensProc As Itens_ProcInfo) As LocalInsEstoque
        Dim ObjLocalInsEstoque As New LocalInsEstoque
        Try
            With ObjLocalInsEstoque
                .Joins.Add("FEstoque")
                .Joins("FEstoque").Empresa_LocEst.JoinColumn = "Empresa_est"
                .Joins("FEstoque").Obra_LocEst.JoinColumn = "Obra_Est"
                .Joins("FEstoque").NumEst_LocEst.JoinColumn = "NumEst_Est"
                .Joins("FEstoque").CodIns_LocEst.JoinColumn = "Ins_Est"
                .Where.Empresa_LocEst.Value = infoItensProc.Empresa_item
                .Where.Obra_LocEst.Value = infoItensProc.ObraProc_Item
                .Where.CodIns_LocEst.Value = infoItensProc.CodInsProc_Item

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumProc_Est", SqlDbType.Int, WhereParameter.Operand.Igual, infoItensProc.NumProc_Item)
                .Query.Load()
            End With

            Return ObjLocalInsEstoque
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The six key values are passed in the same order the key expects; as with the other key
    ''' lookups, an empty result still returns the object with RowCount 0.
    ''' </summary>
    Public Function ConsultaLocalInsEstoquePorChave(ByVal codigoInsumo As String,
                                                    ByVal codigoLocalArmaz As String,
                                                    ByVal unidadeInsumo As String,
                                                    ByVal codigoEmpresa As Integer,
                                                    ByVal numeroEstoque As Integer,
                                                    ByVal obraEstoque As String) As LocalInsEstoque
        Dim ObjLocalInsEstoque As New LocalInsEstoque
        Try
            ObjLocalInsEstoque.LoadByPrimaryKey(codigoInsumo,
                                                codigoLocalArmaz,
                                                unidadeInsumo,
                                                codigoEmpresa,
                                                numeroEstoque,
                                                obraEstoque)
            Return ObjLocalInsEstoque
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insert-or-update for a stock location, keyed on item, storage location, unit, company, stock
    ''' number and site; the existing row is altered, otherwise a new one is inserted.
    ''' </summary>
    Public Function GravarLocalInsEstoque(ByVal Info As LocalInsEstoqueInfo) As ResultadoExecucao
        Dim ObjLocalInsEstoque As New LocalInsEstoque
        Dim Resultado As New ResultadoExecucao
        Resultado.Sucesso = False

        Try
            ObjLocalInsEstoque = ConsultaLocalInsEstoquePorChave(Info.CodIns_LocEst,
                                                                 Info.CodLocArm_LocEst,
                                                                 Info.CodUn_LocEst,
                                                                 Info.Empresa_LocEst,
                                                                 Info.NumEst_LocEst,
                                                                 Info.Obra_LocEst)
            If ObjLocalInsEstoque.RowCount > 0 Then
                ObjLocalInsEstoque.Alter(Info)
            Else
                ObjLocalInsEstoque.Insert(Info)
            End If
            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only assembles a LocalInsEstoqueInfo and does not touch the database. The change date is
    ''' stamped with today's date without a time part, so two changes on the same day carry the same
    ''' DataAlt_LocEst.
    ''' </summary>
    Public Function RetornarInfoLocalInsEstoque(ByVal codigoInsumo As String,
                                                ByVal codigoLocalArmaz As String,
                                                ByVal unidadeInsumo As String,
                                                ByVal codigoEmpresa As Integer,
                                                ByVal numeroEstoque As Integer,
                                                ByVal obraEstoque As String,
                                                ByVal qtde As Double,
                                                ByVal usuario As String) As LocalInsEstoqueInfo
        Try
            Dim Info As New LocalInsEstoqueInfo With
            {
                .CodIns_LocEst = codigoInsumo,
                .CodLocArm_LocEst = codigoLocalArmaz,
                .CodUn_LocEst = unidadeInsumo,
                .Empresa_LocEst = codigoEmpresa,
                .NumEst_LocEst = numeroEstoque,
                .Obra_LocEst = obraEstoque,
                .QtdeEst_LocEst = qtde,
                .UsrAlt_LocEst = usuario,
                .DataAlt_LocEst = Now.Date
            }

            Return Info
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The Using block disposes the entity object after the delete, whether Delete succeeds or
    ''' throws.
    ''' </summary>
    Public Sub ExcluirLocalInsEstoque(ByVal info As LocalInsEstoqueInfo)
        Try
            Using ObjLocalInsEstoque As New LocalInsEstoque
                ObjLocalInsEstoque.Delete(info)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every temporary stock row matching company, site, process and item in a single
    ''' statement built from the filters, without loading the rows first.
    ''' </summary>
    Public Sub ExcluirEstoqueTempPorItemProcesso(ByVal Empresa As Integer,
                                                 ByVal Obra As String,
                                                 ByVal Processo As Integer,
                                                 ByVal Insumo As String)
        Try
            Dim _EstoqueTemp As New EstoqueTemp
            With _EstoqueTemp
                .Where.Empresa_tmp.Value = Empresa
                .Where.Obra_tmp.Value = Obra
                .Where.NumProc_tmp.Value = Processo
                .Where.InsumoProc_tmp.Value = Insumo
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The month filter is an equality test, so the Date passed must equal the stored Mes_tmp value
    ''' exactly, time part included, or nothing is deleted.
    ''' </summary>
    Public Sub ExcluirEstoqueTempPorMes(ByVal empresa As Integer, ByVal obra As String, ByVal mes As Date)
        Try
            Dim _EstoqueTemp As New EstoqueTemp
            With _EstoqueTemp
                .Where.Empresa_tmp.Value = empresa
                .Where.Obra_tmp.Value = obra
                .Where.Mes_tmp.Value = mes
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns all FEstoque rows for one process at a company and site, with no status filter.
    ''' </summary>
    Public Function ConsultarEstoquePorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As FEstoque
        Dim objFEstoque As New FEstoque
        Try
            With objFEstoque
                .Where.Empresa_est.Value = empresa
                .Where.Obra_Est.Value = obra
                .Where.NumProc_Est.Value = processo
                .Query.Load()
                Return objFEstoque
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Totals the open stock (Status_est 0) that matches every attribute of an outflow and returns
    ''' the largest stock number among those rows. All grouped columns are fixed by the WHERE
    ''' clause, so the result has at most one row. For example, two matching rows with quantities 5
    ''' and 3 and stock numbers 7 and 9 give SumQtde_est 8 and MaxNumEst_est 9, and no match gives
    ''' no row.
    ''' </summary>
    Public Function ConsultarEstoquePorSaida(ByVal infoSaida As SaidaInfo) As FEstoque
        Dim objFEstoque As New FEstoque
        Dim sql As String = String.Empty
        Try
            ' Text values have single quotes doubled so they sit inside the quoted SQL literals.
            ' Str always writes the unit price with a period as the decimal separator, whatever
            ' the culture. A null order number becomes "IS NULL", because an equality test against
            ' NULL would never match.
            sql = String.Format("SELECT SUM(Qtde_Est) AS SumQtde_est
	                      ,MAX(NumEst_est) AS MaxNumEst_est 
                    FROM FEstoque
                    WHERE Empresa_est = {0}
                        AND Obra_est = '{1}'
                        AND NumProc_est = {2}
                        AND Ins_est = '{3}'
                        AND NumCot_est = {4}
                        AND ControlaEst_est = {5}
                        AND ValPrecoUnit_est = {6}
                        AND NumOC_est {7}
                        AND Status_est = 0
                    GROUP BY Empresa_est, Obra_est, NumProc_est, Ins_est, NumCot_est, ControlaEst_est, ValPrecoUnit_est, NumOC_est, Status_est", infoSaida.Empresa_sai, Replace(infoSaida.Obra_sai, "'", "''"), infoSaida.NumProc_sai, Replace(infoSaida.Ins_sai, "'", "''"), infoSaida.NumCot_sai, infoSaida.ControlaEst_sai, Str(infoSaida.ValPrecoUnit_sai), If(IsDBNull(infoSaida.NumOC_sai), "IS NULL", " = " & infoSaida.NumOC_sai))
            objFEstoque.LoadDefaultView(sql)

            Return objFEstoque
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns the delivery history rows of one process and purchase order, which may be several
    ''' rows or none.
    ''' </summary>
    Public Function ConsultarHistoricoEntregaPorProcesso(ByVal empresa As Integer,
                                                         ByVal obra As String,
                                                         ByVal processo As Integer,
                                                         ByVal ordemCompra As Integer) As HistoricoEntrega
        Dim ObjHistoricoEntrega As New HistoricoEntrega
        Try
            With ObjHistoricoEntrega
                .Where.Empresa_Hen.Value = empresa
                .Where.Obra_Hen.Value = obra
                .Where.NumProc_Hen.Value = processo
                .Where.NumOC_Hen.Value = ordemCompra
                .Query.Load()
                Return ObjHistoricoEntrega
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Rows are sorted by Num_HDt descending, so the first loaded row is the latest delivery-date
    ''' history and its DataEntrega_HDt is returned. Only that column is selected. When no history
    ''' exists, today's date is returned instead, so callers cannot tell an empty history from a
    ''' real date.
    ''' </summary>
    Public Function BuscarUltimaDtPrevistaProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal ordemCompra As Integer) As Date
        Dim Obj As New HistoricoDtEntrega

        Try
            With Obj
                .Query.AddResultColumn("DataEntrega_HDt")
                .Where.Empresa_HDt.Value = empresa
                .Where.Obra_HDt.Value = obra
                .Where.NumOC_HDt.Value = ordemCompra
                .Where.NumProc_HDt.Value = processo
                .Query.AddOrderBy("Num_HDt", WhereParameter.Dir.DESC)
                .Query.Load()

                If .RowCount > 0 Then
                    Return .DataEntrega_HDt
                Else
                    Return Now.Date
                End If
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' This join links to FEstoque on company and stock number only, unlike
    ''' ConsultarLocalInsEstoquePorItemProcesso, which also matches site and item. Only open stock
    ''' entries (Status_Est 0) of the process are kept, and the rows come back sorted from smallest
    ''' to largest location quantity.
    ''' </summary>
    Public Function ConsultarLocalInsEstoquePorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As LocalInsEstoque
        Dim objLocalInsEstoque As New LocalInsEstoque
        Try
            With objLocalInsEstoque
                .Joins.Add("FEstoque")
                .Joins("FEstoque").Empresa_LocEst.JoinColumn = "Empresa_est"
                .Joins("FEstoque").NumEst_LocEst.JoinColumn = "NumEst_Est"
                .Where.Empresa_LocEst.Value = empresa
                .Where.Obra_LocEst.Value = obra
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumProc_Est", SqlDbType.Int, WhereParameter.Operand.Igual, processo)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Status_Est", SqlDbType.Int, WhereParameter.Operand.Igual, 0)
                .Query.AddOrderBy("QtdeEst_LocEst", WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return objLocalInsEstoque
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
