' Reads and maintains stock data filtered by company, work (obra), process and input: stock rows
' per storage location, stock records, entries, delivery histories and requisition items. Most
' lookups fill a business entity's Where columns, call Query.Load("AND") so every filter is
' combined with AND, and return the loaded entity itself. The rest build SQL text with
' String.Format, doubling single quotes in text arguments, and run it through a data access object
' that returns an ADO recordset or executes an update. Several methods build on others here: the
' validation turns the rows of the difference query into messages, and the requisition updaters
' load rows through the requisition lookup and write each one back. Each Catch block rethrows, so
' callers handle every failure.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL.BusinessEntity
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public Class GerEstoque

    ''' <summary>
    ''' Returns the location stock rows of one input whose parent FEstoque record belongs to the
    ''' given process and has status 0. Rows come back ordered from the smallest location quantity
    ''' to the largest.
    ''' </summary>
    Public Function ConsultarLocalInsEstoquePorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As LocalInsEstoque

        Dim objLoc As New LocalInsEstoque
        Dim vRet As LocalInsEstoque

        Try

            With objLoc

                ' Inner join from LocalInsEstoque to FEstoque on company and stock number, so that
                ' columns of the stock record can be used as filters.
                .Joins.Add("FEstoque", JoinParameter.enumJoinType.InnerJoin)
                .Joins("FEstoque").Empresa_LocEst.JoinColumn = "Empresa_est"
                .Joins("FEstoque").NumEst_LocEst.JoinColumn = "NumEst_Est"

                .Where.Empresa_LocEst.Value = empresa
                .Where.Obra_LocEst.Value = obra
                .Where.CodIns_LocEst.Value = insumo

                ' Process and status are columns of the joined FEstoque table, so they are added
                ' by column name through AddWhereParemeter instead of through the entity's Where
                ' columns.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumProc_Est", SqlDbType.Int, WhereParameter.Operand.EQUAL, processo)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Status_Est", SqlDbType.Int, WhereParameter.Operand.EQUAL, 0)

                ' Ascending quantity order puts the location holding the least of this input
                ' first.
                .Query.AddOrderBy("QtdeEst_LocEst", WhereParameter.Dir.ASC)

                .Query.Load("AND")

                ' The entity itself is returned. When nothing matches, the caller still gets an
                ' object, with RowCount 0.
                vRet = objLoc

            End With

            Return vRet

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Equality filter on all five keys: company, work, input, storage location and unit.
    ''' </summary>
    Public Function ConsultarLocalInsEstoquePorInsumoLocalEUnidade(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal local As String, ByVal unidade As String) As LocalInsEstoque
        Dim objLoc As New LocalInsEstoque
        Dim vRet As LocalInsEstoque

        Try


            With objLoc

                .Where.Empresa_LocEst.Value = empresa
                .Where.Obra_LocEst.Value = obra
                .Where.CodIns_LocEst.Value = insumo
                .Where.CodLocArm_LocEst.Value = local
                .Where.CodUn_LocEst.Value = unidade

                .Query.Load("AND")

                vRet = objLoc

            End With

            Return vRet

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Total quantity of one input held at one location in one unit, summed from the rows loaded by
    ''' ConsultarLocalInsEstoquePorInsumoLocalEUnidade.
    ''' </summary>
    Public Function RetornarQtdeTotalLocalInsEstoquePorInsumoLocalEUnidade(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal local As String, ByVal unidade As String) As Double
        Dim totalCoringa As Double

        Try



            Dim objIns As LocalInsEstoque
            objIns = ConsultarLocalInsEstoquePorInsumoLocalEUnidade(empresa, obra, insumo, local, unidade)

            ' DataTable.Compute returns DBNull for SUM over an empty table, and CDbl would throw
            ' on it, so an empty result returns 0 here.
            If objIns.RowCount = 0 Then
                Return 0
            End If

            ' Sums QtdeEst_LocEst over every loaded row with no row filter. For example, rows
            ' holding 2.5 and 4 give 6.5.
            totalCoringa = CDbl(objIns.GetDataSet.Tables(0).Compute("SUM(QtdeEst_LocEst)", ""))

            Return totalCoringa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stock records of one input within a process. Passing statusEstoque.ambos, the default,
    ''' leaves status out of the filter so records of every status are returned.
    ''' </summary>
    Public Function ConsultarEstoquePorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String, Optional ByVal status As statusEstoque = statusEstoque.ambos) As FEstoque

        Dim objEstoque As New FEstoque
        Dim vRet As FEstoque

        Try

            With objEstoque

                .Where.Empresa_est.Value = empresa
                .Where.Obra_Est.Value = obra
                .Where.Ins_Est.Value = insumo
                .Where.NumProc_Est.Value = processo

                ' Only a specific status adds the Status_Est equality filter.
                If status <> statusEstoque.ambos Then
                    .Where.Status_Est.Value = status
                End If

                .Query.Load("AND")

                vRet = objEstoque

            End With

            Return vRet

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Delivery history rows for one input of a process, loaded with all four filters joined by
    ''' AND.
    ''' </summary>
    Public Function ConsultarHistoricoEntregaPorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As HistoricoEntrega
        Dim objEstoque As New HistoricoEntrega
        Dim vRet As HistoricoEntrega

        Try

            With objEstoque

                .Where.Empresa_Hen.Value = empresa
                .Where.Obra_Hen.Value = obra
                .Where.NumIns_Hen.Value = insumo
                .Where.NumProc_Hen.Value = processo

                .Query.Load("AND")

                vRet = objEstoque

            End With

            Return vRet

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes this input's stock records in the process whose Qtde_Est equals 0. The result is
    ''' True whenever no exception occurs, even if no row was deleted.
    ''' </summary>
    Public Function ExcluirFEstoqueZerado(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As Boolean

        Dim objEstoque As New FEstoque

        Try

            With objEstoque

                .Where.Empresa_est.Value = empresa
                .Where.Obra_Est.Value = obra
                .Where.NumProc_Est.Value = processo
                .Where.Ins_Est.Value = insumo
                ' Equality with 0 means rows with any nonzero quantity, however small, are kept.
                .Where.Qtde_Est.Value = 0

                .Query.DeleteFromQuery("AND")

            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same deletion as ExcluirFEstoqueZerado, applied to entry rows with Qtde_ent equal to 0. It
    ''' also returns True whenever no exception occurs.
    ''' </summary>
    Public Function ExcluirEntradaZerada(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As Boolean

        Dim objEntrada As New Entrada

        Try

            With objEntrada

                .Where.Empresa_ent.Value = empresa
                .Where.Obra_ent.Value = obra
                .Where.NumProc_ent.Value = processo
                .Where.Ins_ent.Value = insumo
                .Where.Qtde_ent.Value = 0

                .Query.DeleteFromQuery("AND")

            End With

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Recupera apenas uma data de entrega a realizar para o possível ajuste de data do processo.
    ''' </summary>
    ''' <param name="empresa">Empresa onde será filtrado o Hístorico de Data de Entrega</param>
    ''' <param name="obra">Obra onde será filtrado o Hístorico de Data que Entrega</param>
    ''' <param name="ordemCompra">Ordem de compra onde será filtrado o Hístorico de Data de Entrega</param>
    ''' <param name="processo"> Processo onde será filtrado o Hístorico de Data de Entrega</param>
    ''' <returns>Hístorico de Data de Entrega</returns>
    Public Function BuscarHistoricoDTEntregaARealizar(ByVal empresa As Integer, ByVal obra As String, ByVal ordemCompra As String, ByVal processo As Integer) As HistoricoDtEntrega
        Dim objHist As New HistoricoDtEntrega
        Dim vRet As HistoricoDtEntrega

        Try
            With objHist
                .Where.Empresa_HDt.Value = empresa
                .Where.Obra_HDt.Value = obra
                .Where.NumOC_HDt.Value = ordemCompra
                .Where.NumProc_HDt.Value = processo
                .Where.DataRealEnt_HDt.Value = DBNull.Value
                .Where.UsrRealEnt_HDT.Value = DBNull.Value
                .Query.Load("AND")

                vRet = objHist
            End With

            Return vRet

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists the items of a process whose recorded entries do not match exits plus current stock.
    ''' It returns an ADO recordset with the three summed quantities plus the input, company and
    ''' work descriptions.
    ''' </summary>
    Public Function ConsultarDiferencaEstoqueItensProcesso(empresa As Integer, obra As String, processo As Integer) As Recordset

        Dim objItensProc As Repositorio.Itens_Proc = New Repositorio.Itens_Proc
        Dim strSQL As StringBuilder = New StringBuilder
        Dim vRet As Recordset

        Try

            ' Each of the three correlated subqueries sums one quantity for the item's company,
            ' work, process and input. Only FEstoque rows with status 0 count as stock. ISNULL
            ' turns a missing sum into 0. The outer filter keeps an item only when exits plus
            ' stock minus entries differs from zero by more than 0.0001. For example, entry 10,
            ' exit 4 and stock 5.5 gives 0.5 and the item is listed, while stock 6 gives 0 and it
            ' is not. The work code has its quotes doubled; company and process are integers
            ' inserted directly.
            strSQL.Append(String.Format("   SELECT * FROM(
                            SELECT ISNULL((SELECT SUM(Qtde_Ent) 
                                    FROM Entrada  
                                    WHERE Empresa_Ent = Empresa_item    
                                     AND Obra_Ent = ObraProc_Item   
                                     AND NumProc_ent = NumProc_Item
                                     AND Ins_ent = CodInsProc_Item),0) As QtdeEntrada,
                                 ISNULL((SELECT SUM(Qtde_Sai)
                                    FROM Saida  
                                   WHERE Empresa_Sai = Empresa_item    
                                     AND Obra_Sai = ObraProc_Item    
                                     AND NumProc_Sai = NumProc_Item
                                     AND Ins_sai = CodInsProc_Item),0) As QtdeSaida,
                                 ISNULL((SELECT SUM(Qtde_Est) 
                                    FROM FEstoque 
                                   WHERE Empresa_Est = Empresa_item    
                                     AND Obra_Est = ObraProc_Item   
                                     AND NumProc_est = NumProc_Item 
                                     AND Status_est = 0
                                     AND Ins_Est = CodInsProc_Item),0) As QtdeEstoque,
                                  CodInsProc_Item,
                                  Descr_ins,    
                                  Empresa_item,
                                  Desc_emp,
                                  ObraProc_item,
		                          descr_obr
                              FROM Itens_Proc
                             INNER JOIN InsumosGeral AS ig
                                ON Itens_Proc.CodInsProc_Item = ig.Cod_ins
                            INNER JOIN Empresas AS e
                                ON Itens_Proc.Empresa_item = Codigo_emp
                            INNER JOIN Obras AS o
                                ON Itens_Proc.Empresa_item = Empresa_obr
                               AND Itens_Proc.ObraProc_Item = cod_obr 
                        WHERE Empresa_item = {0}
                            AND ObraProc_Item = '{1}'
                            AND NumProc_Item = {2}) AS TABELA
                        WHERE ABS(ISNULL(QtdeSaida,0) + ISNULL(QtdeEstoque,0) - ISNULL(QtdeEntrada,0)) > 0.0001", empresa, Replace(obra, "'", "''"), processo))

            With objItensProc
                ' The SQL runs as plain text through the Itens_Proc repository, with the second
                ' argument left at its default.
                vRet = .LoadSqlRecordset(strSQL.ToString(), , UAUADODB.CommandTypeEnum.adCmdText)
            End With

            Return vRet

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds an execution result that blocks process confirmation when
    ''' ConsultarDiferencaEstoqueItensProcesso finds any mismatched item.
    ''' </summary>
    Public Function ValidarDiferencaEstoqueItensProcesso(empresa As Integer, obra As String, processo As Integer) As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao
        Dim vRet As ResultadoExecucao

        Try

            Dim rs As Recordset = ConsultarDiferencaEstoqueItensProcesso(empresa, obra, processo)

            ' Success is the starting state and is only reversed when at least one mismatch row
            ' exists.
            resultado.Sucesso = True

            If rs.RecordCount > 0 Then

                resultado.Sucesso = False
                resultado.Mensagem = "O processo não pode ser confirmado."
                resultado.AddMensagem("Há insumo(s) do processo no estoque com quantidade diferente de seu registro de entrada.")

                ' Each mismatched item adds seven detail lines followed by a blank line that
                ' separates one item from the next.
                While (Not rs.EOF)
                    resultado.AddMensagem(String.Format("Insumo Proc   : {0} - {1}", rs.Fields("CodInsProc_Item").Value, rs.Fields("Descr_ins").Value))
                    ' Quantities are shown with six decimals and thousands grouping in the current
                    ' culture, for example 1234.5 as 1,234.500000 under an English culture.
                    resultado.AddMensagem(String.Format("Qtde. Entrada : {0}", Format(rs.Fields("QtdeEntrada").Value, "###,###,###,###,##0.000000")))
                    resultado.AddMensagem(String.Format("Qtde. Saída   : {0}", Format(rs.Fields("QtdeSaida").Value, "###,###,###,###,##0.000000")))
                    resultado.AddMensagem(String.Format("Qtde. Estoque : {0}", Format(rs.Fields("QtdeEstoque").Value, "###,###,###,###,##0.000000")))
                    resultado.AddMensagem(String.Format("Empresa       : {0} - {1}", rs.Fields("Empresa_item").Value, rs.Fields("Desc_emp").Value))
                    resultado.AddMensagem(String.Format("Obra          : {0} - {1}", rs.Fields("ObraProc_Item").Value, rs.Fields("descr_obr").Value))
                    resultado.AddMensagem(String.Format("Processo      : {0}", processo))
                    resultado.AddMensagem("")
                    rs.MoveNext()
                End While


            End If


            vRet = resultado
            Return vRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads LocalInsumo rows for one input at one storage location, limited to rows with
    ''' AtInat_LocIns = 1. The three text arguments have their quotes doubled before being placed in
    ''' the SQL.
    ''' </summary>
    Public Function ConsultarLocalInsumoPorInsumoELocal(empresa As Short, obra As String, insumo As String, local As String) As UAUADODB.Recordset

        Dim vRet As UAUADODB.Recordset
        Dim strSQL = String.Empty
        Dim objAcesso As New DAL.SqlClientEntity

        Try

            strSQL = String.Format("SELECT * 
                    FROM LocalInsumo 
                    WHERE Empresa_LocIns =  {0}
                    AND Obra_LocIns = '{1}'
                    AND CodIns_LocIns = '{2}'
                    AND CodLocArm_LocIns = '{3}'
                    AND AtInat_LocIns = 1", empresa, Replace(obra, "'", "''"), Replace(insumo, "'", "''"), Replace(local, "'", "''"))

            With objAcesso

                vRet = .LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            End With

            Return vRet

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Overwrites, rather than adds to, the stock quantity of the LocalInsumo rows matching
    ''' company, work, input, location and unit. If no row matches, the update changes nothing and
    ''' raises no error.
    ''' </summary>
    Public Sub AtualizarQtdeInsumoLocal(empresa As Integer, obra As String, insumo As String, local As String, unidade As String, qtde As Double)

        Dim strSQL = String.Empty
        Dim objLocal As New DAL.SqlClientEntity


        Try

            ' Str formats the Double with a period as decimal separator whatever the current
            ' culture, for example 12.5 becomes " 12.5", which keeps the SQL number valid. The
            ' text values have their quotes doubled.
            strSQL = String.Format("UPDATE LocalInsumo
                    SET QtdeEst_LocIns =  {0}
                  WHERE Empresa_LocIns =  {1}
                    AND Obra_LocIns = '{2}'
                    AND CodIns_LocIns = '{3}'
                    AND CodLocArm_Locins = '{4}'
                    AND CodUn_LocIns = '{5}'", Str(qtde), empresa, Replace(obra, "'", "''"), Replace(insumo, "'", "''"), Replace(local, "'", "''"), Replace(unidade, "'", "''"))

            With objLocal

                .ExecuteSql(strSQL)

            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets the same status on every requisition item loaded for the company, requisition and stock
    ''' number, saving each row as it goes.
    ''' </summary>
    Public Sub AtualizarStatusItensRequisicoesPorEmpresaRequisicaoEEstoque(empresa As Short, numRequisicao As Integer, numEstoque As Integer, status As Byte)
        Dim objItensRequisicoes As New ItensRequisicoes

        Try
            objItensRequisicoes = ConsultarItensRequisicoesPorEmpresaRequisicaoEEstoque(empresa, numRequisicao, numEstoque)

            While Not objItensRequisicoes.DefaultView.EOF
                With objItensRequisicoes
                    .Status_ireq = status
                    ' Alter saves the row the view currently points to, so it must run before
                    ' MoveNext.
                    .Alter(.GetInfoData)
                End With
                ' Advancing the view is what ends the loop. Without it, the loop would keep
                ' rewriting the first row.
                objItensRequisicoes.DefaultView.MoveNext()

            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Subtracts qtde from the quantity of every matching requisition item and saves each row. For
    ''' example, a row at 10 with qtde 3 becomes 7. A negative qtde increases the quantities.
    ''' </summary>
    Public Sub AtualizarQtdeItensRequisicoesPorEmpresaRequisicaoEEstoque(empresa As Short, numRequisicao As Integer, numEstoque As Integer, qtde As Double)
        Dim objItensRequisicoes As New ItensRequisicoes

        Try
            objItensRequisicoes = ConsultarItensRequisicoesPorEmpresaRequisicaoEEstoque(empresa, numRequisicao, numEstoque)

            While Not objItensRequisicoes.DefaultView.EOF
                With objItensRequisicoes
                    .Qtde_ireq -= qtde
                    .Alter(.GetInfoData)
                End With
                objItensRequisicoes.DefaultView.MoveNext()

            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads requisition items by company, requisition number and stock number. Both updaters above
    ''' use it to get the rows they modify.
    ''' </summary>
    Public Function ConsultarItensRequisicoesPorEmpresaRequisicaoEEstoque(empresa As Short, numRequisicao As Integer, numEstoque As Integer) As ItensRequisicoes

        Dim objItensRequisicoes As New ItensRequisicoes
        Dim vRet As ItensRequisicoes

        Try

            With objItensRequisicoes

                .Where.Empresa_ireq.Value = empresa
                .Where.NumRequisicao_ireq.Value = numRequisicao
                .Where.NumEst_ireq.Value = numEstoque

                .Query.Load("AND")

                vRet = objItensRequisicoes

            End With

            Return vRet

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Walks the rows returned by ConsultarFEstoqueAgrupadoSomandoAsQuantidades. For each row it
    ''' calls AtualizarQtdeFEstoque with the row's MaxNumEst_est and Qtde. Only when that call
    ''' returns True does it call ExcluirFEstoqueDiferenteDoInformado with the same stock number and
    ''' the row's grouping columns.
    ''' </summary>
    Public Sub AgruparEstoqueQuebrado(empresa As Short, obra As String, processo As Integer, insumo As String)
        Dim objFEstoque As New FEstoque

        Try
            objFEstoque = ConsultarFEstoqueAgrupadoSomandoAsQuantidades(empresa, obra, processo, insumo)

            While Not objFEstoque.DefaultView.EOF
                If AtualizarQtdeFEstoque(empresa, CInt(objFEstoque.GetColumn("MaxNumEst_est")), CDbl(objFEstoque.GetColumn("Qtde"))) Then
                    ' NumOC_est is the only column checked for DBNull, and a null becomes 0 before
                    ' CInt. A null in any of the other converted columns would make CInt, CDbl or
                    ' CBool throw.
                    ExcluirFEstoqueDiferenteDoInformado(empresa, obra, processo, insumo, CInt(objFEstoque.GetColumn("MaxNumEst_est")), CInt(objFEstoque.GetColumn("NumCot_est")), CBool(objFEstoque.GetColumn("ControlaEst_est")), CDbl(objFEstoque.GetColumn("ValPrecoUnit_est")), CInt(If(IsDBNull(objFEstoque.GetColumn("NumOC_est")), 0, objFEstoque.GetColumn("NumOC_est"))))
                End If
                objFEstoque.DefaultView.MoveNext()

            End While

        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
