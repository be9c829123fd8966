' Creates link and exit records for requisition items of a process, and deletes or recalculates
' rows whose value comes out as zero. The insert methods copy the key fields of an item info
' object onto a new record and pass it to a repository or to another manager. The cleanup methods
' build DELETE or UPDATE text in one of two ways: with the values written into the SQL, where
' single quotes in strings are doubled, or with named parameters held in a ListDictionary. They
' run that text through ExecuteSql. Several deletes keep rows that still have a matching AdContSi
' or AdContSiMed row, and ExcluirAdContSiZero removes child AdContSiMed rows before it removes
' their AdContSi parents. Each catch rethrows, so failures reach the caller.
Partial Public Class GerSiAprovada

#Region "Métodos Públicos"

#Region "SiSaida"

    ''' <summary>
    ''' SiSaida - ProcVinc
    ''' Insere no ProcVinc o vínculo do item da requisição com o processo.
    ''' </summary>
    ''' <param name="infoSi"></param>
    ''' <remarks></remarks>
    Public Sub InserirProcVinc(ByVal infoSi As Repositorio.ItemProcSIInfo, ByVal NumProcVinc As Integer)

        Dim procVincEntity As New Repositorio.ProcVinc

        Try
            Dim procVincInfo As New Repositorio.ProcVincInfo

            ' The ten key fields copied here are the same ten columns that ExcluirProcVincZero
            ' joins on between ProcVinc and ItemProcSi, so a link inserted here can later be found
            ' and removed by that method.
            With procVincInfo
                .Empresa_PrVinc = infoSi.Empresa_itsi
                .Obra_PrVinc = infoSi.Obra_itsi
                .InsumoPL_PrVinc = infoSi.InsumoPL_itsi
                .Item_PrVinc = infoSi.Item_itsi
                .Comp_PrVinc = infoSi.Comp_itsi
                .Contrato_PrVinc = infoSi.Contrato_itsi
                .Prod_PrVinc = infoSi.Prod_itsi
                .NumProc_PrVinc = infoSi.NumProc_itsi
                .PLMes_PrVinc = infoSi.PLMes_itsi
                .InsumoProc_PrVinc = infoSi.InsumoProc_itsi
                ' NumProcVinc is the only value that does not come from the item, and it ties the
                ' item to the linked process number.
                .NumProcVinc_PrVinc = NumProcVinc
            End With

            procVincEntity.Insert(procVincInfo)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds a SiSaida record from a pending item plus the exit number, process, process item and
    ''' the values passed in, then hands it to GerSaida to persist.
    ''' </summary>
    Public Sub InserirSiSaida(ByVal infoSi As Repositorio.SiPendInfo _
                            , ByVal numSaida As Long _
                            , ByVal numProc As Long _
                            , ByVal insumoProc As String _
                            , ByVal qtdeSaida As Double _
                            , ByVal qtdeSiSaida As Double _
                            , ByVal precoSiSaida As Double)

        Dim siSaidaInfo As New Repositorio.SiSaidaInfo
        Dim gerSaida As New GerSaida

        Try

            With siSaidaInfo
                .Empresa_sisai = infoSi.Empresa_si
                .Obra_sisai = infoSi.Obra_si
                .NumSai_sisai = numSaida
                .NumProc_sisai = numProc
                .InsumoProc_sisai = insumoProc
                .Item_sisai = infoSi.Item_si
                .Prod_sisai = infoSi.Prod_si
                .Contrato_sisai = infoSi.Contrato_si
                .Comp_sisai = infoSi.Comp_si
                .PLMes_sisai = infoSi.PlMes_si
                .InsumoPL_sisai = infoSi.Ins_si

                ' Two quantities are kept apart. qtdeSaida is stored as the exit quantity, while
                ' qtdeSiSaida is the quantity used for the total below.
                .QtdeSaida_sisai = qtdeSaida
                .Qtde_sisai = qtdeSiSaida
                .Preco_sisai = precoSiSaida
                ' The total reads the two properties set just above, so this line must stay after
                ' them. For example, qtdeSiSaida 2.5 and price 4.0 give a total of 10.0, whatever
                ' qtdeSaida holds.
                .Total_sisai = .Qtde_sisai * .Preco_sisai
            End With

            gerSaida.InserirSiSaida(siSaidaInfo)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Exclusão por valor segurança"

    ''' <summary>
    ''' Full-key overload: removes at most the single ItemProcSI row that matches all ten key
    ''' fields, and only when quantity times price equals zero exactly.
    ''' </summary>
    Public Sub ExcluirItemProcSIZero(ByVal Empresa_itsi As Int16, _
                                    ByVal Obra_itsi As String, _
                                    ByVal NumProc_itsi As Int32, _
                                    ByVal InsumoProc_itsi As String, _
                                    ByVal Contrato_itsi As Int32, _
                                    ByVal Prod_itsi As Int32, _
                                    ByVal Item_itsi As String, _
                                    ByVal PlMes_itsi As Date, _
                                    ByVal Comp_itsi As String, _
                                    ByVal InsumoPL_itsi As String)

        Dim strSQL As New System.Text.StringBuilder

        Try
            ' Values go straight into the SQL text. Every string value has its single quotes
            ' doubled so it stays inside its quoted literal, and numeric values are written
            ' unquoted.
            With strSQL
                .Append("DELETE FROM ItemProcSI WHERE ")
                .AppendFormat("{0} = {1} AND ", Repositorio.ItemProcSI.ColumnNames.Empresa_itsi, Empresa_itsi)
                .AppendFormat("{0} = '{1}' AND ", Repositorio.ItemProcSI.ColumnNames.Obra_itsi, Replace(Obra_itsi, "'", "''"))
                .AppendFormat("{0} = {1} AND ", Repositorio.ItemProcSI.ColumnNames.Contrato_itsi, Contrato_itsi)
                .AppendFormat("{0} = {1} AND ", Repositorio.ItemProcSI.ColumnNames.Prod_itsi, Prod_itsi)
                .AppendFormat("{0} = '{1}' AND ", Repositorio.ItemProcSI.ColumnNames.Item_itsi, Replace(Item_itsi, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", Repositorio.ItemProcSI.ColumnNames.Comp_itsi, Replace(Comp_itsi, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", Repositorio.ItemProcSI.ColumnNames.InsumoPL_itsi, Replace(InsumoPL_itsi, "'", "''"))
                .AppendFormat("{0} = '{1}' AND ", Repositorio.ItemProcSI.ColumnNames.InsumoProc_itsi, Replace(InsumoProc_itsi, "'", "''"))
                .AppendFormat("{0} = {1} AND ", Repositorio.ItemProcSI.ColumnNames.NumProc_itsi, NumProc_itsi)
                ' The planning month is written as month, day and four-digit year in quotes for
                ' comparison with PLMes_itsi.
                .AppendFormat("{0} = '{1}' AND ", Repositorio.ItemProcSI.ColumnNames.PLMes_itsi, Format(PlMes_itsi, "MM/dd/yyyy"))
                ' The product is compared with zero without rounding, unlike the three-argument
                ' overload. A quantity of 0.001 at price 1 gives 0.001, so the row survives here,
                ' but CAST to NUMERIC(18,2) turns it into 0.00 and the other overload deletes it.
                ' The trailing spaces keep this clause apart from the AND that follows.
                .AppendFormat("{0} * {1} = {2}  ", Repositorio.ItemProcSI.ColumnNames.Qtde_itsi, Repositorio.ItemProcSI.ColumnNames.Preco_itsi, 0)
                ' The row is kept when an AdContSi row matches it on all ten key columns and has a
                ' price of zero. AdContSi rows with a nonzero price do not block the delete.
                .AppendLine("AND NOT EXISTS (SELECT NULL FROM AdContSi AS acs 
					                         WHERE acs.InsumoPL_AdSi = ItemProcSI.InsumoPL_itsi 
					                         AND acs.PLMes_AdSi = ItemProcSI.PLMes_itsi 
					                         AND acs.Empresa_AdSi = ItemProcSI.Empresa_itsi 
					                         AND acs.Obra_AdSi = ItemProcSI.Obra_itsi 
					                         AND acs.NumProc_AdSi = ItemProcSI.NumProc_itsi 
					                         AND acs.InsumoProc_AdSi = ItemProcSI.InsumoProc_itsi 
					                         AND acs.Item_AdSi = ItemProcSI.Item_itsi 
					                         AND acs.Prod_AdSi = ItemProcSI.Prod_itsi 
					                         AND acs.Contrato_AdSi = ItemProcSI.Contrato_itsi 
					                         AND acs.Comp_AdSi = ItemProcSI.Comp_itsi
                                             AND acs.Preco_AdSi = 0)")
            End With

            ' The Using block disposes the repository entity once the statement has run, even if
            ' ExecuteSql throws.
            Using entity As New Repositorio.ItemProcSI
                entity.ExecuteSql(strSQL.ToString)
            End Using

            'ItemProcSI ->  Não pode excluir. Trigger não permite exclusão com AdContSi e ProcVinc

        Catch ex As Exception
            Throw
        Finally
            If Not strSQL Is Nothing Then strSQL = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Exclui os itens com quantidade ou preco zerado 
    ''' que não tenham aditivo em contrato associado AdContSI
    ''' </summary>
    ''' <param name="Empresa_itsi">Empresa</param>
    ''' <param name="Obra_itsi">Obra</param>
    ''' <param name="NumProc_itsi">Número do processo</param>
    ''' <remarks></remarks>
    Public Sub ExcluirItemProcSIZero(ByVal Empresa_itsi As Int16 _
                                    , ByVal Obra_itsi As String _
                                    , ByVal NumProc_itsi As Int32)
        ' Process-wide overload: deletes every zero-valued item of one company, work and process
        ' in a single statement, with the three filter values bound as parameters.
        Dim strSQL As New System.Text.StringBuilder
        Dim cmdParms As New System.Collections.Specialized.ListDictionary

        Try
            'parâmetros
            cmdParms.Add(Repositorio.ItemProcSI.Parameters.Empresa_itsi, Empresa_itsi)
            cmdParms.Add(Repositorio.ItemProcSI.Parameters.Obra_itsi, Obra_itsi)
            cmdParms.Add(Repositorio.ItemProcSI.Parameters.NumProc_itsi, NumProc_itsi)

            'sql
            With strSQL
                .Append("DELETE FROM ItemProcSI WHERE ")
                .AppendFormat("{0} = {1} AND ", Repositorio.ItemProcSI.ColumnNames.Empresa_itsi, Repositorio.ItemProcSI.Parameters.Empresa_itsi.Name)
                .AppendFormat("{0} = {1} AND ", Repositorio.ItemProcSI.ColumnNames.Obra_itsi, Repositorio.ItemProcSI.Parameters.Obra_itsi.Name)
                .AppendFormat("{0} = {1} AND ", Repositorio.ItemProcSI.ColumnNames.NumProc_itsi, Repositorio.ItemProcSI.Parameters.NumProc_itsi.Name)
                ' CAST to NUMERIC(18,2) rounds the product before the comparison. A quantity of
                ' 0.004 at price 1 becomes 0.00 and is deleted, while 0.005 becomes 0.01 and is
                ' kept.
                .AppendFormat("CAST({0} * {1} AS NUMERIC(18,2)) = {2}  ", Repositorio.ItemProcSI.ColumnNames.Qtde_itsi, Repositorio.ItemProcSI.ColumnNames.Preco_itsi, 0)
                ' The subquery is correlated per candidate row. Only items with no zero-price
                ' AdContSi row on the same ten columns are deleted.
                .AppendLine("AND NOT EXISTS (SELECT NULL FROM AdContSi AS acs 
					                         WHERE acs.InsumoPL_AdSi = ItemProcSI.InsumoPL_itsi 
					                         AND acs.PLMes_AdSi = ItemProcSI.PLMes_itsi 
					                         AND acs.Empresa_AdSi = ItemProcSI.Empresa_itsi 
					                         AND acs.Obra_AdSi = ItemProcSI.Obra_itsi 
					                         AND acs.NumProc_AdSi = ItemProcSI.NumProc_itsi 
					                         AND acs.InsumoProc_AdSi = ItemProcSI.InsumoProc_itsi 
					                         AND acs.Item_AdSi = ItemProcSI.Item_itsi 
					                         AND acs.Prod_AdSi = ItemProcSI.Prod_itsi 
					                         AND acs.Contrato_AdSi = ItemProcSI.Contrato_itsi 
					                         AND acs.Comp_AdSi = ItemProcSI.Comp_itsi
                                             AND acs.Preco_AdSi = 0)")
            End With

            Using entity As New Repositorio.ItemProcSI
                ' Uses the ExecuteSql overload that takes the parameter dictionary, so the
                ' placeholders written above are resolved from cmdParms.
                entity.ExecuteSql(strSQL.ToString, cmdParms)
            End Using

            'ItemProcSI ->  Não pode excluir. Trigger não permite exclusão com AdContSi e ProcVinc

        Catch ex As Exception
            Throw
        Finally
            If Not cmdParms Is Nothing Then cmdParms = Nothing
            If Not strSQL Is Nothing Then strSQL = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Exclui o item copiado do processo que ficou com a 
    ''' quantidade zerada. Mas não do c/c                                    
    ''' </summary>
    ''' <param name="Empresa_itsi">Empresa</param>
    ''' <param name="Obra_itsi">Obra</param>
    ''' <param name="NumProc_itsi">Número do processo</param>
    ''' <param name="InsumoProc_itsi">Sequencial do item do processo</param>
    ''' <param name="zerouItem">indica que está excluindo o item pois o mesmo foi zerado</param>
    ''' <remarks></remarks>
    Public Sub ExcluirItemProcSIPorItemProc(ByVal Empresa_itsi As Int16 _
                                    , ByVal Obra_itsi As String _
                                    , ByVal NumProc_itsi As Int32 _
                                    , ByVal InsumoProc_itsi As String _
                                    , Optional ByVal zerouItem As Boolean = False)
        ' Targets one process item by company, work, process and InsumoProc. There is no AdContSi
        ' check here, so every ItemProcSI row of that process item that meets the value condition
        ' is targeted.
        Dim strSQL As New System.Text.StringBuilder
        Dim cmdParms As New System.Collections.Specialized.ListDictionary

        Try
            'parâmetros
            cmdParms.Add(Repositorio.ItemProcSI.Parameters.Empresa_itsi, Empresa_itsi)
            cmdParms.Add(Repositorio.ItemProcSI.Parameters.Obra_itsi, Obra_itsi)
            cmdParms.Add(Repositorio.ItemProcSI.Parameters.NumProc_itsi, NumProc_itsi)
            cmdParms.Add(Repositorio.ItemProcSI.Parameters.InsumoProc_itsi, InsumoProc_itsi)
            'sql
            With strSQL
                .Append("DELETE FROM ItemProcSI WHERE ")
                .AppendFormat("{0} = {1} AND " _
                            , Repositorio.ItemProcSI.ColumnNames.Empresa_itsi _
                            , Repositorio.ItemProcSI.Parameters.Empresa_itsi.Name)
                .AppendFormat("{0} = {1} AND " _
                            , Repositorio.ItemProcSI.ColumnNames.Obra_itsi _
                            , Repositorio.ItemProcSI.Parameters.Obra_itsi.Name)
                .AppendFormat("{0} = {1} AND " _
                            , Repositorio.ItemProcSI.ColumnNames.NumProc_itsi _
                            , Repositorio.ItemProcSI.Parameters.NumProc_itsi.Name)
                ' This clause has no trailing AND, so the optional value filter below opens with
                ' its own leading AND.
                .AppendFormat("{0} = {1} " _
                            , Repositorio.ItemProcSI.ColumnNames.InsumoProc_itsi _
                            , Repositorio.ItemProcSI.Parameters.InsumoProc_itsi.Name)
                ' With zerouItem left at False, only rows whose product rounds to 0.00 are
                ' deleted. With True, the value filter is left out and all matching rows of the
                ' process item are targeted, whatever their quantity and price.
                If Not zerouItem Then
                    .AppendFormat(" AND CAST({0} * {1} AS NUMERIC(18,2)) = {2}  " _
                                , Repositorio.ItemProcSI.ColumnNames.Qtde_itsi _
                                , Repositorio.ItemProcSI.ColumnNames.Preco_itsi _
                                , 0)
                End If
            End With

            Using entity As New Repositorio.ItemProcSI
                entity.ExecuteSql(strSQL.ToString, cmdParms)
            End Using

            'ItemProcSI ->  Não pode excluir. Trigger não permite exclusão com AdContSi e ProcVinc

        Catch ex As Exception
            Throw
        Finally
            If Not cmdParms Is Nothing Then cmdParms = Nothing
            If Not strSQL Is Nothing Then strSQL = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Exclui o pedido do item do processo que a quantidade foi zerada.
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="processo">Número do processo</param>
    ''' <param name="insumoProcesso">Sequencial do item do processo</param>
    ''' <remarks></remarks>
    Public Sub ExcluirItemPedProcesso(ByVal empresa As Int16 _
                                    , ByVal obra As String _
                                    , ByVal processo As Int32 _
                                    , ByVal insumoProcesso As String)
        ' Removes ItemPedProcesso rows of one process item. It uses DAL.SqlClientEntity rather
        ' than a table repository because the statement spans two tables.
        Dim deleteCmd As String = String.Empty
        Dim sqlclient As New DAL.SqlClientEntity

        Try
            ' The INNER JOIN limits the delete to ItemPedProcesso rows that still have a matching
            ' Itens_Proc row on company, work, insumo and process. Rows whose Itens_Proc row is
            ' already gone are not touched. The work and insumo values have their single quotes
            ' doubled before they are placed into the quoted placeholders {1} and {3}.
            deleteCmd = String.Format("DELETE ItemPedProcesso
                    FROM ItemPedProcesso 
                    INNER JOIN Itens_Proc 
                    ON Itens_Proc.Empresa_item = ItemPedProcesso.Empresa_ItemProc 
                    AND Itens_Proc.ObraProc_Item = ItemPedProcesso.Obra_ItemProc 
                    AND Itens_Proc.CodInsProc_Item = ItemPedProcesso.Insumo_ItemProc 
                    AND Itens_Proc.NumProc_Item = ItemPedProcesso.NumProc_ItemProc
                    WHERE ItemPedProcesso.Empresa_ItemProc = {0} 
                    AND ItemPedProcesso.Obra_ItemProc = '{1}'
                    AND ItemPedProcesso.NumProc_ItemProc = {2} 
                    AND ItemPedProcesso.Insumo_ItemProc = '{3}'", empresa, Replace(obra, "'", "''"), processo, Replace(insumoProcesso, "'", "''"))

            sqlclient.ExecuteSql(deleteCmd)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AdContSiMed"

    ''' <summary>
    ''' Deletes AdContSiMed rows with a value of zero that belong to AdContSi rows of a given
    ''' process and contract.
    ''' </summary>
    Public Sub ExcluirAdContSiMedZero(ByVal Empresa As Int16 _
                                    , ByVal Obra As String _
                                    , ByVal NumProc As Int32 _
                                    , ByVal NumCont As Int32)

        Dim strSQL As New System.Text.StringBuilder

        Try
            With strSQL
                ' The first FROM names the table rows are deleted from, and the second FROM with
                ' its INNER JOIN supplies the AdContSi columns that the WHERE clause filters on.
                .Append("DELETE FROM AdContSiMed ")

                .Append(" FROM AdContSiMEd ")
                .Append("      INNER JOIN AdContSi ON Num_AdSi = NumAdContSi_AdSiMed  ")

                .Append(" WHERE ")
                ' Company and work are checked on the AdContSiMed columns, while process and
                ' contract number are checked on the joined AdContSi row.
                .AppendFormat("{0} = {1} AND ", Repositorio.AdContSiMed.ColumnNames.Empresa_AdSiMed, Empresa)
                .AppendFormat("{0} = '{1}' AND ", Repositorio.AdContSiMed.ColumnNames.Obra_AdSiMed, Replace(Obra, "'", "''"))
                .AppendFormat("{0} = {1} AND ", Repositorio.AdContsi.ColumnNames.NumProc_AdSi, NumProc)
                .AppendFormat("{0} = {1} AND ", Repositorio.AdContSi.ColumnNames.NumContrato_AdSi, NumCont)
                ' Value_AdSiMed is compared with zero exactly, without the NUMERIC(18,2) rounding
                ' used by the other zero checks in this class.
                .AppendFormat("{0} =  {1} ", Repositorio.AdContSiMed.ColumnNames.Valor_AdSiMed, 0)
            End With

            Using entity As New Repositorio.AdContSiMed
                entity.ExecuteSql(strSQL.ToString)
            End Using

        Catch ex As Exception
            Throw
        Finally
            If Not strSQL Is Nothing Then strSQL = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Finds advance links of a company whose contract has ItensContSi items but which have no
    ''' AdContSiMed row for the same contract, measurement code and advance number. For each one, it
    ''' deletes the link through GerMedicao and then recalculates the stored values of that
    ''' contract's remaining links.
    ''' </summary>
    Public Sub AtualizarVincAdiantMedicaoSemAdcontSIMed(ByVal empresa As Int16)
        Dim strSQL As New System.Text.StringBuilder
        Dim vincAdiantMedicaoRepositorio As New Repositorio.VincAdiantMedicao
        Dim gerMedicao As New GerMedicao

        Try

            ' The join with ItensContSi can repeat a link once per contract item, and DISTINCT
            ' vam.* collapses those copies so each link is handled once. WITH(NOLOCK) reads
            ' without waiting for locks held by other transactions.
            strSQL.Append($"SELECT DISTINCT vam.* 
                        FROM VincAdiantMedicao AS vam WITH(NOLOCK)
                        INNER JOIN ItensContSi AS ics 
                        ON ics.Empresa_ItSi = vam.Empresa_AdMed
                        AND ics.Contrato_ItSi = vam.Contrato_AdMed
                        WHERE vam.Empresa_AdMed = {empresa}
                        AND NOT EXISTS (
	                        SELECT * FROM AdContSiMed acsm WITH(NOLOCK)
	                        WHERE acsm.Empresa_AdSiMed = vam.Empresa_AdMed 
	                        AND acsm.Contrato_AdSiMed = vam.Contrato_AdMed
	                        AND acsm.CodMed_AdSiMed = vam.CodMed_AdMed
	                        AND acsm.NumAdiantVinc_AdSiMed = vam.NumAdiant_AdMed)")

            ' Loads the result into the repository's DefaultView. The loop below walks it row by
            ' row until EOF.
            vincAdiantMedicaoRepositorio.loadDefaultView(strSQL.ToString)

            While Not vincAdiantMedicaoRepositorio.DefaultView.EOF
                ' The arguments are passed in the order company, contract, advance number,
                ' measurement code, each read from the current row of the view.
                gerMedicao.ExcluirVincAdiantMedicaoPorChave(empresa, vincAdiantMedicaoRepositorio.GetColumn(Repositorio.VincAdiantMedicao.ColumnNames.Contrato_Admed), vincAdiantMedicaoRepositorio.GetColumn(Repositorio.VincAdiantMedicao.ColumnNames.NumAdiant_Admed), vincAdiantMedicaoRepositorio.GetColumn(Repositorio.VincAdiantMedicao.ColumnNames.CodMed_AdMed))

                ' The builder is reused because the SELECT has already been loaded. Without Clear,
                ' the UPDATE would be appended to the SELECT text.
                strSQL.Clear()
                ' For every link of the current contract, Valor_AdMed becomes the sum of its
                ' AdContSiMed values. If a link has no AdContSiMed rows, the grouped CROSS APPLY
                ' returns no row, so that link is left unchanged. ISNULL only covers a sum over
                ' values that are all NULL. The contract number is inserted unquoted, so it is
                ' treated as a number.
                strSQL.Append($"UPDATE vam
                             SET vam.Valor_AdMed = ISNULL(acsm.total, 0)
                             FROM VincAdiantMedicao AS vam
                             CROSS APPLY (SELECT SUM(AdContSiMed.Valor_AdSiMed) total,
					                             AdContSiMed.CodMed_AdSiMed,
					                             AdContSiMed.NumAdiantVinc_AdSiMed
                                          FROM AdContSiMed
			                              WHERE AdContSiMed.Empresa_AdSiMed = vam.Empresa_AdMed
			                              AND AdContSiMed.Contrato_AdSiMed = vam.Contrato_AdMed
			                              AND AdContSiMed.CodMed_AdSiMed = vam.CodMed_AdMed
                                          AND AdContSiMed.NumAdiantVinc_AdSiMed = vam.NumAdiant_AdMed
			                              GROUP BY NumAdiantVinc_AdSiMed, CodMed_AdSiMed) acsm
                             WHERE vam.Empresa_AdMed = {empresa}
                             AND vam.Contrato_AdMed = {vincAdiantMedicaoRepositorio.GetColumn(Repositorio.VincAdiantMedicao.ColumnNames.Contrato_Admed)}")

                vincAdiantMedicaoRepositorio.ExecuteSql(strSQL.ToString)
                ' Moves to the next loaded link. Without this step the While condition would never
                ' change.
                vincAdiantMedicaoRepositorio.DefaultView.MoveNext()
            End While

        Catch ex As Exception
            Throw
        Finally
            If Not strSQL Is Nothing Then strSQL = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Excluir Aditivo Contratual, quando o valor = 0 e não tiver quantidade suficiente 
    ''' pela requisição em Itens_ProcSI
    ''' </summary>
    ''' <param name="Empresa">Empresa</param>
    ''' <param name="Obra">Obra</param>
    ''' <param name="NumProc">Número do processo</param>
    ''' <param name="ItemCont">Item do contrato</param>
    ''' <remarks></remarks>
    Public Sub ExcluirAdContSiZero(ByVal Empresa As Int16 _
                                    , ByVal Obra As String _
                                    , ByVal NumProc As Int32 _
                               , Optional ByVal ItemCont As Int32 = 0)

        ' Works in two steps on one process. First it deletes child AdContSiMed rows of zero-price
        ' AdContSi rows whose excess value is zero or NULL. Then it deletes the zero-price
        ' AdContSi rows that no longer have a child with a nonzero excess.
        Dim strSQL As New System.Text.StringBuilder
        Dim repositorioAdcontSi As New Repositorio.AdContSi

        Try
            ' Both price and excess are rounded to NUMERIC(18,2) before the comparison, and a NULL
            ' excess counts as 0. The work value has its single quotes doubled.
            strSQL.Append($" DELETE AdContSiMed 
                            FROM AdContSiMed 
                          INNER Join AdContSi As acs  
                              On acs.Num_AdSi = NumAdContSi_AdSiMed 
                           Where acs.Empresa_AdSi = {Empresa}
                             AND acs.Obra_AdSi = '{Replace(Obra, "'", "''")}'
                             AND acs.NumProc_AdSi = {NumProc} 
                             AND CAST(Preco_AdSi AS NUMERIC(18, 2)) =  0 
                             AND CAST(ISNULL(AdContSiMed.ValorExcedente_AdSiMed, 0) AS NUMERIC(18, 2)) =  0")

            Using enitiy As New Repositorio.AdContSiMed
                enitiy.ExecuteSql(strSQL.ToString)
            End Using

            strSQL.Clear()
            strSQL.Append("DELETE FROM AdContSi ")
            strSQL.Append(" WHERE ")
            strSQL.AppendFormat("{0} = {1} AND ", Repositorio.AdContsi.ColumnNames.Empresa_AdSi, Empresa)
            strSQL.AppendFormat("{0} = '{1}' AND ", Repositorio.AdContsi.ColumnNames.Obra_AdSi, Replace(Obra, "'", "''"))
            strSQL.AppendFormat("{0} = {1} AND ", Repositorio.AdContsi.ColumnNames.NumProc_AdSi, NumProc)
            strSQL.AppendFormat("CAST({0} AS NUMERIC(18,2)) =  {1} ", Repositorio.AdContsi.ColumnNames.Preco_AdSi, 0)
            strSQL.AppendLine("AND NOT EXISTS (SELECT NULL FROM AdContSiMed AS acsm WHERE acsm.NumAdContSi_AdSiMed = AdContSI.Num_AdSi AND ISNULL(acsm.ValorExcedente_AdSiMed, 0) <> 0)")

            repositorioAdcontSi.ExecuteSql(strSQL.ToString)

        Catch ex As Exception
            Throw
        Finally
            If Not strSQL Is Nothing Then strSQL = Nothing
        End Try

    End Sub

#End Region

#Region "ProcVinc"
    ''' <summary>
    ''' Exclui os vínculos (ProcVinc) dos itens do processo
    ''' com quantidade ou preco zerado
    ''' </summary>
    ''' <param name="Empresa">Empresa</param>
    ''' <param name="Obra">Obra</param>
    ''' <param name="NumProc">Número do processo</param>
    ''' <remarks></remarks>
    Public Sub ExcluirProcVincZero(ByVal Empresa As Int16 _
                                    , ByVal Obra As String _
                                    , ByVal NumProc As Int32)
        ' Deletes the ProcVinc links of a process whose linked ItemProcSi row has a quantity times
        ' price that rounds to 0.00.
        Dim strSQL As New System.Text.StringBuilder

        Try
            'sql
            With strSQL
                .Append("DELETE FROM ProcVinc ")
                .Append(" FROM ProcVinc ")
                ' The join uses the same ten columns that InserirProcVinc fills, so it only
                ' reaches links while their ItemProcSi row still exists. This method therefore has
                ' to run before the ItemProcSI zero deletes if those links are to be removed.
                .Append("      INNER JOIN ItemProcSi ")
                .Append("           ON ProcVinc.Empresa_PrVinc = ItemProcSi.Empresa_itsi ")
                .Append("           AND ProcVinc.Obra_PrVinc = ItemProcSi.Obra_itsi ")
                .Append("           AND ProcVinc.NumProc_PrVinc = ItemProcSi.NumProc_itsi ")
                .Append("           AND ProcVinc.InsumoProc_PrVinc = ItemProcSi.InsumoProc_itsi ")
                .Append("           AND ProcVinc.Item_PrVinc = ItemProcSi.Item_itsi ")
                .Append("           AND ProcVinc.Prod_PrVinc = ItemProcSi.Prod_itsi ")
                .Append("           AND ProcVinc.Contrato_PrVinc = ItemProcSi.Contrato_itsi ")
                .Append("           AND ProcVinc.Comp_PrVinc = ItemProcSi.Comp_itsi ")
                .Append("           AND ProcVinc.InsumoPL_PrVinc = ItemProcSi.InsumoPL_itsi ")
                .Append("           AND ProcVinc.PLMes_PrVinc = ItemProcSi.PLMes_itsi")
                .Append(" WHERE ")
                ' The WHERE filters use ItemProcSI column names, so company, work, process and the
                ' zero value are checked on the joined item row rather than on ProcVinc's own
                ' columns.
                .AppendFormat("{0} = {1} AND ", Repositorio.ItemProcSI.ColumnNames.Empresa_itsi, Empresa)
                .AppendFormat("{0} = '{1}' AND ", Repositorio.ItemProcSI.ColumnNames.Obra_itsi, Replace(Obra, "'", "''"))
                .AppendFormat("{0} = {1} AND ", Repositorio.ItemProcSI.ColumnNames.NumProc_itsi, NumProc)
                .AppendFormat("CAST({0} * {1} AS NUMERIC(18,2)) = {2}  ", Repositorio.ItemProcSI.ColumnNames.Qtde_itsi, Repositorio.ItemProcSI.ColumnNames.Preco_itsi, 0)
            End With

            Using entity As New Repositorio.ProcVinc
                entity.ExecuteSql(strSQL.ToString)
            End Using

        Catch ex As Exception
            Throw
        Finally
            If Not strSQL Is Nothing Then strSQL = Nothing
        End Try

    End Sub

#End Region


#End Region

End Class
