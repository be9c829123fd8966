' Cleans up zero-valued contract, measurement and output rows and checks whether related records
' already exist. The delete routines build raw SQL text, doubling single quotes in string keys,
' and run it through throwaway entity objects. The existence checks set equality filters on an
' entity and call Query.Load("AND"); a non-EOF default view means a match, and the ByRef entities
' hand the loaded rows back to the caller. Order matters among the deletes: the ItensContSi and
' MedicaoPL deletes join to the ContratoPl row with zero linked value, so they must run before
' ExcluirContratoPLZero removes that row. ExcluirMedicaoPLComContratoPLZerado also writes the
' shared field _codContratoRefazerProjecao.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerSiAprovada

#Region " Métodos Privados "

    ''' <summary>
    ''' Runs two deletes on ItensContSi for the same eight-column key. The first removes items whose
    ''' own total is zero. The second removes items whose matching ContratoPl row has zero linked
    ''' value, whatever the item's total. An ItemCont of zero or less drops the item filter, so
    ''' every item under the key is affected.
    ''' </summary>
    Public Sub ExcluirItensContSIZero(Empresa As Int16, Obra As String, CodCont As Integer, InsPL As String, ServPL As String,
                                  ItemPL As String, Produto As Integer, Contrato As Integer,
                                  Optional ByVal ItemCont As Integer = 0)

        Dim sql = New StringBuilder()

        Try

            With sql
                .Append("DELETE FROM ItensContSi ")
                .Append(" WHERE ")
                ' Each fragment ends in "AND " and only the final condition has no trailing AND,
                ' so any new filter must go before that last line. String values are quoted with
                ' single quotes doubled, so Obra O'1 becomes 'O''1'. Numbers are written in as
                ' they are.
                .AppendFormat("{0} = {1} AND ", ItensContSiInfo.EmpresaItSi, Empresa)
                .AppendFormat("{0} = '{1}' AND ", ItensContSiInfo.ObraItSi, Replace(Obra, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", ItensContSiInfo.InsItSi, Replace(InsPL, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", ItensContSiInfo.ServItSi, Replace(ServPL, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", ItensContSiInfo.ItemPlItSi, Replace(ItemPL, "'", "''"))
                .AppendFormat("{0} = {1} AND ", ItensContSiInfo.ProdutoItSi, Produto)
                .AppendFormat("{0} = {1} AND ", ItensContSiInfo.ContratoPlItSi, Contrato)
                .AppendFormat("{0} = {1} AND ", ItensContSiInfo.ContratoItSi, CodCont)

                If ItemCont > 0 Then
                    .AppendFormat("{0} = {1} AND ", ItensContSiInfo.ItemItSi, ItemCont)
                End If

                ' This is the terminating condition. Only items whose stored total equals zero
                ' match the first delete.
                .AppendFormat("{0} =  {1} ", ItensContSiInfo.TotalItSi, 0)

            End With

            ' A new ItensContSi is created only to execute the raw statement, and Using disposes
            ' it right away.
            Using UAU As New ItensContSi
                UAU.ExecuteSql(sql.ToString())
            End Using


            ' The builder is reused for the second statement, so it must be cleared first or the
            ' two deletes would be concatenated.
            sql.Clear()

            ' This uses SQL Server's DELETE ... FROM ... JOIN form. The join uses all eight key
            ' columns, so only items belonging to exactly this ContratoPl row are removed.
            With sql
                .Append("DELETE FROM ItensContSi ")
                .Append(" FROM ItensContSi ")
                .Append("      INNER JOIN ContratoPl ")
                .Append("           ON  ContratoPl.Empresa_ContPl = ItensContSi.Empresa_ItSi ")
                .Append("           AND ContratoPl.Obra_ContPl = ItensContSi.Obra_ItSi")
                .Append("           AND ContratoPl.Ins_ContPl = ItensContSi.Ins_ItSi")
                .Append("           AND ContratoPl.Serv_ContPl = ItensContSi.Serv_ItSi")
                .Append("           AND ContratoPl.Item_ContPl = ItensContSi.ItemPl_ItSi")
                .Append("           AND ContratoPl.Produto_ContPl = ItensContSi.Produto_ItSi")
                .Append("           AND ContratoPl.Contrato_ContPl = ItensContSi.ContratoPl_ItSi")
                .Append("           AND ContratoPl.CodCont_ContPl = ItensContSi.Contrato_ItSi")

                .Append(" WHERE ")
                .AppendFormat("{0} = {1} AND ", ContratoPlInfo.EmpresaContPl, Empresa)
                .AppendFormat("{0} = '{1}' AND ", ContratoPlInfo.ObraContPl, Replace(Obra, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", ContratoPlInfo.InsContPl, Replace(InsPL, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", ContratoPlInfo.ServContPl, Replace(ServPL, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", ContratoPlInfo.ItemContPl, Replace(ItemPL, "'", "''"))
                .AppendFormat("{0} = {1} AND ", ContratoPlInfo.ProdutoContPl, Produto)
                .AppendFormat("{0} = {1} AND ", ContratoPlInfo.ContratoContPl, Contrato)
                .AppendFormat("{0} = {1} AND ", ContratoPlInfo.CodContContPl, CodCont)
                If ItemCont > 0 Then
                    .AppendFormat("{0} = {1} AND ", ItensContSiInfo.ItemItSi, ItemCont)
                End If
                ' Here the zero test is on ContratoPl's linked value, not on the item total. That
                ' makes this pass catch items with nonzero totals whose contract link was zeroed.
                .AppendFormat("{0} =  {1} ", ContratoPlInfo.ValorVincContPl, 0)
            End With

            Using UAU As New ItensContSi
                UAU.ExecuteSql(sql.ToString())
            End Using

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack intact, so the Catch
            ' adds nothing beyond letting Finally run.
            Throw
        Finally

            If Not sql Is Nothing Then
                sql = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Removes the ContratoPl row for the full key only when its linked value is zero. Once it is
    ''' gone, the join-based deletes in ExcluirItensContSIZero and
    ''' ExcluirMedicaoPLComContratoPLZerado can no longer find this row. Those must be called first.
    ''' </summary>
    Public Sub ExcluirContratoPLZero(Empresa As Int16, Obra As String, CodCont As Integer, InsPL As String, ServPL As String,
                                  ItemPL As String, Produto As Integer, Contrato As Integer)

        Dim sql = New StringBuilder()

        Try


            With sql
                .Append("DELETE FROM ContratoPl ")
                .Append(" FROM ContratoPl ")
                .Append(" WHERE ")
                .AppendFormat("{0} = {1} AND ", ContratoPlInfo.EmpresaContPl, Empresa)
                .AppendFormat("{0} = '{1}' AND ", ContratoPlInfo.ObraContPl, Replace(Obra, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", ContratoPlInfo.InsContPl, Replace(InsPL, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", ContratoPlInfo.ServContPl, Replace(ServPL, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", ContratoPlInfo.ItemContPl, Replace(ItemPL, "'", "''"))
                .AppendFormat("{0} = {1} AND ", ContratoPlInfo.ProdutoContPl, Produto)
                .AppendFormat("{0} = {1} AND ", ContratoPlInfo.ContratoContPl, Contrato)
                .AppendFormat("{0} = {1} AND ", ContratoPlInfo.CodContContPl, CodCont)
                .AppendFormat("{0} =  {1} ", ContratoPlInfo.ValorVincContPl, 0)

            End With

            ' The statement goes through a new ContratoPl entity that is disposed as soon as it
            ' has run.
            Using UAU As New ContratoPl
                UAU.ExecuteSql(sql.ToString())
            End Using

        Catch ex As Exception
            Throw
        Finally

            If Not sql Is Nothing Then
                sql = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Deletes MedicaoPL rows whose nine-column join matches a ContratoPl row with zero linked
    ''' value. Unlike the other deletes, it builds a single multi-line format string and runs it on
    ''' a SqlClientEntity so that an affected-row count can be read back.
    ''' </summary>
    Public Sub ExcluirMedicaoPLComContratoPLZerado(Empresa As Int16, Obra As String, CodCont As Integer, InsPL As String, ServPL As String,
                                  ItemPL As String, Produto As Integer, Contrato As Integer)
        Dim Sql As String
        Dim oBE As New SqlClientEntity
        Dim RecordsAffected As Integer

        Try

            Sql = String.Format("DELETE FROM MedicaoPL
                    FROM MedicaoPL AS mp
                    INNER JOIN ContratoPl AS cp 
                    ON cp.Obra_ContPl = mp.Obra_medpl 
                    AND cp.CodCont_ContPl = mp.CodCont_medpl 
                    AND cp.Empresa_ContPl = mp.Empresa_medpl 
                    AND cp.Ins_ContPl = mp.Ins_medpl 
                    AND cp.Serv_ContPl = mp.Serv_medpl 
                    AND cp.Item_ContPl = mp.Item_medpl 
                    AND cp.Produto_ContPl = mp.Produto_medpl 
                    AND cp.Contrato_ContPl = mp.Contrato_medpl
                    WHERE cp.Empresa_ContPl = {0}
                    AND cp.Obra_ContPl = '{1}'
                    AND cp.Ins_ContPl = '{2}'
                    AND cp.Serv_ContPl = '{3}'
                    AND cp.Item_ContPl = '{4}'
                    AND cp.Produto_ContPl = {5}
                    AND cp.Contrato_ContPl = {6}
                    AND cp.CodCont_ContPl = {7}
                    AND cp.ValorVinc_ContPl = 0", Empresa, Replace(Obra, "'", "''"), Replace(InsPL, "'", "''"), Replace(ServPL, "'", "''"), Replace(ItemPL, "'", "''"), Produto, Contrato, CodCont)

            ' RecordsAffected is passed as the fourth argument and read back afterwards as the
            ' number of deleted measurement rows.
            oBE.ExecuteSql(Sql, , , RecordsAffected)

            ' The contract code is stored only when at least one measurement was deleted. When
            ' nothing is deleted, _codContratoRefazerProjecao keeps whatever value an earlier call
            ' left, so repeated calls never reset it.
            If RecordsAffected <> 0 Then
                _codContratoRefazerProjecao = CodCont
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads every SiSaida row for the process whose total is zero and hands each Num_sisai to
    ''' GerSaida.ExcluirSiSaida for deletion.
    ''' </summary>
    Public Sub ExcluirSiSaidaZero(numProc As Long)
        Dim sisai As New SiSaida()
        Dim GerSaida As New GerSaida

        Try
            With sisai
                .Where.NumProc_sisai.Value = numProc
                .Where.Total_sisai.Value = 0
                .Query.Load("AND")

                ' The loop walks the loaded view row by row. An empty result is already at EOF, so
                ' no deletion call is made.
                Do Until sisai.DefaultView.EOF
                    GerSaida.ExcluirSiSaida(sisai.Num_sisai)
                    sisai.MoveNext()
                Loop
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Filters the caller's ItemProcSI by the pending-SI key plus the process input and number,
    ''' then loads it. The caller's instance must already exist because the filters are set on it
    ''' directly. After a True result, the caller can read the matching rows from it.
    ''' </summary>
    Public Function ExisteItemProcSI(InfoSiPend As SiPendInfo, InsumoProc As String, NumProc As Integer, ByRef oItemProcSI As ItemProcSI) As Boolean
        Try

            With oItemProcSI
                .Where.Empresa_itsi.Value = InfoSiPend.Empresa_si
                .Where.Obra_itsi.Value = InfoSiPend.Obra_si
                .Where.Contrato_itsi.Value = InfoSiPend.Contrato_si
                .Where.Prod_itsi.Value = InfoSiPend.Prod_si
                .Where.Item_itsi.Value = InfoSiPend.Item_si
                .Where.Comp_itsi.Value = InfoSiPend.Comp_si
                .Where.InsumoPL_itsi.Value = InfoSiPend.Ins_si
                .Where.PLMes_itsi.Value = InfoSiPend.PlMes_si
                .Where.InsumoProc_itsi.Value = InsumoProc
                .Where.NumProc_itsi.Value = NumProc
                .Query.Load("AND")

                ' True when the load returned at least one row. A key matching several rows still
                ' gives True.
                Return Not oItemProcSI.DefaultView.EOF
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the same key as the zero-value deletes. CompPL is matched against Serv_ContPl and
    ''' InsumoPL against Ins_ContPl, so callers must pass the service code in CompPL.
    ''' </summary>
    Public Function ExisteContratoPL(Empresa As Int16, Obra As String, CodContrato As Integer, ContratoPL As Integer, ProdPL As Integer, ItemPL As String,
                                     CompPL As String, InsumoPL As String) As Boolean
        Try
            Dim contPL As New ContratoPl

            With contPL
                .Where.Empresa_ContPl.Value = Empresa
                .Where.Obra_ContPl.Value = Obra
                .Where.CodCont_ContPl.Value = CodContrato
                .Where.Produto_ContPl.Value = ProdPL
                .Where.Contrato_ContPl.Value = ContratoPL
                .Where.Serv_ContPl.Value = CompPL
                .Where.Ins_ContPl.Value = InsumoPL
                .Where.Item_ContPl.Value = ItemPL

                .Query.Load("AND")

                Return Not .DefaultView.EOF
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks ItensContSi for the contract key plus one item number. Unlike ExcluirItensContSIZero,
    ''' an ItemCont of zero is still applied as a filter rather than meaning all items.
    ''' </summary>
    Public Function ExisteItensContSi(Empresa As Int16, Obra As String, CodContrato As Integer, ContratoPL As Integer, ProdPL As Integer, ItemPL As String,
                                     CompPL As String, InsumoPL As String, ItemCont As Integer) As Boolean
        Try
            Dim contPL As New ItensContSi

            With contPL
                .Where.Empresa_ItSi.Value = Empresa
                .Where.Obra_ItSi.Value = Obra
                .Where.Contrato_ItSi.Value = CodContrato
                .Where.Produto_ItSi.Value = ProdPL
                .Where.ContratoPl_ItSi.Value = ContratoPL
                .Where.Serv_ItSi.Value = CompPL
                .Where.Ins_ItSi.Value = InsumoPL
                .Where.ItemPl_ItSi.Value = ItemPL
                .Where.Item_ItSi.Value = ItemCont

                .Query.Load("AND")

                Return Not .DefaultView.EOF
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns an Integer instead of a Boolean: -1 when a match exists and 0 otherwise, the same
    ''' values VB gives True and False. Whatever the caller passes in oProcVinc is replaced by a new
    ''' instance, and the loaded entity comes back through that reference.
    ''' </summary>
    Public Function ExisteProcVinc(InfoSi As ItemProcSIInfo, Optional numProcVinc As Long = 0, Optional ByRef oProcVinc As ProcVinc = Nothing) As Integer
        Try
            oProcVinc = New ProcVinc

            With oProcVinc
                .Where.Empresa_PrVinc.Value = InfoSi.Empresa_itsi
                .Where.Obra_PrVinc.Value = InfoSi.Obra_itsi
                .Where.InsumoPL_PrVinc.Value = InfoSi.InsumoPL_itsi
                .Where.Item_PrVinc.Value = InfoSi.Item_itsi
                .Where.Comp_PrVinc.Value = InfoSi.Comp_itsi
                .Where.Contrato_PrVinc.Value = InfoSi.Contrato_itsi
                .Where.Prod_PrVinc.Value = InfoSi.Prod_itsi
                .Where.NumProc_PrVinc.Value = InfoSi.NumProc_itsi
                .Where.PLMes_PrVinc.Value = InfoSi.PLMes_itsi
                .Where.InsumoProc_PrVinc.Value = InfoSi.InsumoProc_itsi

                ' A numProcVinc of zero leaves the linked-process number out of the filter,
                ' matching any link for the item.
                If numProcVinc > 0 Then
                    .Where.NumProcVinc_PrVinc.Value = numProcVinc
                End If

                .Query.Load("AND")

                If Not .DefaultView.EOF Then

                    Return -1

                Else

                    Return 0

                End If


            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a raw SELECT on AdContSi for the item key and returns the loaded entity even when it
    ''' is empty. Callers must check its EOF themselves.
    ''' </summary>
    Public Function ExisteAdContSi(Empresa_itsi As Int16, Obra_itsi As String, NumProc_itsi As Integer, InsumoProc_itsi As String, Contrato_itsi As Integer,
                                    Prod_itsi As Integer, Item_itsi As String, PlMes_itsi As DateTime, Comp_itsi As String, InsumoPL_itsi As String,
                                    Optional ItemCont_adsi As Integer = 0, Optional NumContrato As Long = 0, Optional NumAd As Long = 0) As AdContSi

        Try
            Dim oAdContSi As New AdContSi
            Dim sqlstr As String = String.Empty

            ' PlMes_itsi is written with ToString("MM/dd/yyyy"), so the literal carries only the
            ' day and drops any time part of the DateTime.
            sqlstr = String.Format("SELECT AdContSi.*  
                       FROM AdContSi 
                      WHERE [AdContSi].[Empresa_AdSi] = {0}
                        AND [AdContSi].[Obra_AdSi] = '{1}' 
                        AND [AdContSi].[InsumoPL_AdSi] = '{2}'
                        AND [AdContSi].[Item_AdSi] = '{3}' 
                        AND [AdContSi].[Comp_AdSi] = '{4}' 
                        AND [AdContSi].[Contrato_AdSi] = {5}
                        AND [AdContSi].[Prod_AdSi] = {6} 
                        AND [AdContSi].[NumProc_AdSi] = {7}
                        AND [AdContSi].[PLMes_AdSi] = '{8}' 
                        AND [AdContSi].[InsumoProc_AdSi] = '{9}'",
                                   Empresa_itsi, Replace(Obra_itsi, "'", "''"), Replace(InsumoPL_itsi, "'", "''"), Replace(Item_itsi, "'", "''"), Replace(Comp_itsi, "'", "''"), Contrato_itsi,
                                   Prod_itsi, NumProc_itsi, PlMes_itsi.ToString("MM/dd/yyyy"), Replace(InsumoProc_itsi, "'", "''"))

            ' The three optional filters apply only when their argument is greater than zero.
            ' Zero, the default, widens the match to every item, contract or advance number.
            If ItemCont_adsi > 0 Then
                sqlstr += String.Format(" AND [AdContSi].[ItemCont_AdSi] = {0}", ItemCont_adsi)
            End If

            If NumContrato > 0 Then
                sqlstr += String.Format(" AND [AdContSi].[NumContrato_AdSi] = {0}", NumContrato)
            End If

            If NumAd > 0 Then
                sqlstr += String.Format(" AND [AdContSi].[NumAd_AdSi] = {0}", NumAd)
            End If

            ' Rows come back by contract number, then by ascending price within each contract.
            ' Callers iterating the view therefore see the lowest-numbered contract's cheapest
            ' advance first.
            sqlstr += " ORDER BY [NumContrato_AdSi] ASC, [Preco_AdSi] ASC"

            oAdContSi.loadDefaultView(sqlstr)

            Return oAdContSi

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads into the caller's AdContSiMed every measurement allocation of the advance NumAdSi,
    ''' cheapest first. The measurement and linked-advance filters are added only when positive.
    ''' Returns whether any row was found.
    ''' </summary>
    Private Function ExisteAdContSiMed(NumAdSi As Integer, ByRef oAdContSiMed As AdContSiMed, NumMed As Integer, NumAdiantamento As Integer) As Boolean
        Dim SqlStr As String = String.Empty
        Try
            SqlStr = String.Format("SELECT * FROM AdContSiMed WHERE NumAdContSi_AdSiMed = {0} ",
                                   NumAdSi)
            If NumMed > 0 Then
                SqlStr += String.Format(" AND CodMed_AdSiMed = {0} ", NumMed)
            End If

            If NumAdiantamento > 0 Then
                SqlStr += String.Format(" AND NumAdiantVinc_AdSiMed = {0} ", NumAdiantamento)
            End If

            SqlStr += " ORDER BY Valor_AdSiMed ASC"
            oAdContSiMed.loadDefaultView(SqlStr)
            Return (Not oAdContSiMed.DefaultView.EOF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up the process's contract in both Dados_proc and ContasPagas through UNION ALL and
    ''' returns the Contrato of the first row read. Coalesce turns a null contract into 0, and no
    ''' row at all also gives 0. A zero result therefore does not tell a missing process apart from
    ''' one without a contract.
    ''' </summary>
    Public Function ExisteProcessoMedicao(Empresa As Integer, Obra As String, Processo As Integer) As Integer
        Dim sqlStr As New StringBuilder()
        Dim Rst As UAUrecordset
        Dim oBE As New SqlClientEntity

        Try
            With sqlStr
                .Append("SELECT coalesce(Contrato_proc, 0) as Contrato ")
                .Append("FROM Dados_proc")
                .Append(" WHERE Empresa_proc = " & Empresa)
                .Append(" AND Obra_Proc = '" & Replace(Obra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & Processo)
                .Append(" UNION ALL ")
                .Append("SELECT coalesce(Contrato_Pag, 0) as Contrato ")
                .Append("FROM ContasPagas")
                .Append(" WHERE Empresa_pag = " & Empresa)
                .Append(" AND ObraProc_Pag = '" & Replace(Obra, "'", "''") & "'")
                .Append(" AND NumProc_Pag = " & Processo)

                Rst = oBE.LoadSqlRecordset(sqlStr.ToString())

                ' Only the first row is used. With UNION ALL and no ORDER BY, SQL does not fix
                ' which of the two tables supplies it when both have the process.
                If Not Rst.EOF Then
                    Return CInt(Rst.Fields("Contrato").Value)
                Else
                    Return 0
                End If

            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sums Preco_AdSi across every advance for the item key and returns it as TotalAdiant. There
    ''' is no filter on contract number, advance number or contract item, so all contracts on that
    ''' item are added together.
    ''' </summary>
    Public Function BuscarValorAdiantamento(infoSiAp As ItemProcSIInfo) As Double

        Try
            Dim oAdContSi As New AdContSi

            With oAdContSi

                .Aggregate.Preco_AdSi.Function = AggregateParameter.Func.Sum
                .Aggregate.Preco_AdSi.Alias = "TotalAdiant"
                .Where.Empresa_AdSi.Value = infoSiAp.Empresa_itsi
                .Where.Obra_AdSi.Value = infoSiAp.Obra_itsi
                .Where.NumProc_AdSi.Value = infoSiAp.NumProc_itsi
                .Where.Item_AdSi.Value = infoSiAp.Item_itsi
                .Where.Prod_AdSi.Value = infoSiAp.Prod_itsi
                .Where.Contrato_AdSi.Value = infoSiAp.Contrato_itsi
                .Where.Comp_AdSi.Value = infoSiAp.Comp_itsi
                .Where.InsumoPL_AdSi.Value = infoSiAp.InsumoPL_itsi
                .Where.PLMes_AdSi.Value = infoSiAp.PLMes_itsi

                .Query.Load("AND")

                ' The aggregate comes back under the alias set above, so GetColumn must use the
                ' same name.
                Return CDbl(.GetColumn("TotalAdiant"))

            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds up Valor_AdSiMed over every measurement allocation of the advance NumAdSi. It is the
    ''' aggregate counterpart of the rows ExisteAdContSiMed loads.
    ''' </summary>
    Public Function BuscarValorAdiantamentoMedicao(NumAdSi As Integer) As Double
        Try
            Dim oAdContSiMed As New AdContSiMed

            With oAdContSiMed
                .Aggregate.Valor_AdSiMed.Function = AggregateParameter.Func.Sum
                .Aggregate.Valor_AdSiMed.Alias = "TotalAdContSiMed"
                .Where.NumAdContSi_AdSiMed.Value = NumAdSi

                .Query.Load("AND")

                Return CDbl(.GetColumn("TotalAdContSiMed"))
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Applies TotalAlterar to PrecoAtual by mode. With 100 and 30, somarValor gives 130,
    ''' subtrairValor gives 70 and atualizarValor gives 30. Any other TipoAtualizacao value matches
    ''' no Case, so the result is the Double default of 0.
    ''' </summary>
    Public Function CalcularPreco(PrecoAtual As Double, TotalAlterar As Double, TpAtualizacao As TipoAtualizacao) As Double

        Dim PrecoAtualizado As Double

        Try

            Select Case TpAtualizacao
                Case TipoAtualizacao.somarValor
                    PrecoAtualizado = PrecoAtual + TotalAlterar
                Case TipoAtualizacao.subtrairValor
                    PrecoAtualizado = PrecoAtual - TotalAlterar
                Case TipoAtualizacao.atualizarValor
                    PrecoAtualizado = TotalAlterar
            End Select

            Return PrecoAtualizado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads the G1G2_ins column of the input identified by company, work and code and returns it
    ''' as the input's SI type.
    ''' </summary>
    Public Function TipoSI(Empresa As Integer, Obra As String, Insumo As String) As Integer
        Dim oIns As New Insumos
        Dim oBE As New SqlClientEntity
        Dim sqlstr As String = String.Empty

        Try
            sqlstr = String.Format("SELECT G1G2_ins FROM Insumos WHERE Empresa_ins = {0} AND Obra_ins = '{1}' AND Cod_ins = '{2}'",
                                    Empresa, Replace(Obra, "'", "''"), Replace(Insumo, "'", "''"))

            ' The query selects only G1G2_ins, so that is the only column the loaded Insumos
            ' entity can supply.
            oIns.loadDefaultView(sqlstr)
            Return oIns.G1G2_ins
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
