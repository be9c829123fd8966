' Fills the EstoqueTemp table with one month of outflow records (SiSaida) for one company and one
' work code, and supplies the class's dispose members. InserirEstoqueTemp reads the grouped
' outflow rows, works out a price for each row, and builds one insert-or-update SQL statement per
' row in a list. Those statements run only after the whole recordset has been read. A last
' statement then casts the stored prices of G1G2_ins = 2 items to two decimals. TextoSql escapes
' every text value that is put into the generated SQL.
Option Strict Off
Option Explicit On
Imports System.Text
Imports Talledex.UAU.DAL

Partial Public Class GerEstoque
    Implements IDisposable

    Public Structure ValoresCasasDecProcesso
        Public Property casasDecQtde As Double
        Public Property casasDecPreco As Double
    End Structure

    ' Detectar chamadas redundantes

    Public Sub InserirEstoqueTemp(ByVal codigoEmpresa As Int32, ByVal codigoObraProc As String, ByVal mesPL As String)
        ' Every call opens its own SqlClientEntity, and no state is kept between calls. Rows
        ' already in EstoqueTemp are updated, not added again, so running the same month twice
        ' adds no duplicates.
        Dim objetoDB As New SqlClientEntity
        Dim sql As New StringBuilder
        Dim comm As UAUADODB.Recordset
        Dim listSqlAlterar As New List(Of String)

        ' preco and valDiferenca keep their values from one loop pass to the next. valDiferenca
        ' holds the rounding left over from earlier rows of the same process and input pair.
        Dim preco As Decimal = 0
        Dim valDiferenca As Decimal = 0
        Dim whereInsert As String = ""
        Dim StrInsert As String = ""

        ' G1G2_ins = 1 rows get summed quantity and the highest price. Other rows get quantity 1
        ' and price = summed prices plus summed differences. The ORDER BY puts rows of the same
        ' NumProc and InsumoProc next to each other, and the look-ahead in the loop depends on
        ' that.
        sql.Append(String.Format(" SELECT Empresa_sisai, Obra_sisai, Item_sisai, PLMes_sisai, Comp_sisai, Prod_sisai,
                                   Contrato_sisai, InsumoPL_sisai, NumProc_sisai, InsumoProc_sisai,
                                   CASE WHEN G1G2_ins = 1 THEN SUM(Qtde_sisai) ELSE 1 END AS Qtde_sisai,
                                   CASE WHEN G1G2_ins = 1 THEN MAX(Preco_sisai) ELSE SUM(Preco_sisai) + SUM(ValDiferenca_sisai) END AS Preco_sisai,
                                   G1G2_ins
                                   FROM SiSaida 
                                   INNER JOIN ItemProcSI  
                                       ON ItemProcSI.Empresa_itsi = SiSaida.Empresa_sisai AND ItemProcSI.Obra_itsi = SiSaida.Obra_sisai 
                                       AND ItemProcSI.NumProc_itsi = SiSaida.NumProc_sisai AND ItemProcSI.InsumoProc_itsi = SiSaida.InsumoProc_sisai 
                                       AND ItemProcSI.Item_itsi = SiSaida.Item_sisai AND ItemProcSI.Prod_itsi = SiSaida.Prod_sisai  
                                       AND ItemProcSI.Contrato_itsi = SiSaida.Contrato_sisai AND ItemProcSI.Comp_itsi = SiSaida.Comp_sisai  
                                       AND ItemProcSI.InsumoPL_itsi = SiSaida.InsumoPL_sisai AND ItemProcSI.PLMes_itsi = SiSaida.PLMes_sisai 
                                   INNER JOIN Insumos WITH(NOLOCK) 
                                       ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                       AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                       AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                WHERE SiSaida.Empresa_sisai = {0}
                                   AND SiSaida.Obra_sisai = '{1}'
                                   AND SiSaida.PLMes_sisai = {2}
                                   GROUP BY Empresa_sisai, Obra_sisai, Item_sisai, PLMes_sisai, Comp_sisai, Prod_sisai,
                                   Contrato_sisai, InsumoPL_sisai, NumProc_sisai, InsumoProc_sisai, G1G2_ins
                                   ORDER BY Empresa_sisai, Obra_sisai, NumProc_sisai, InsumoProc_sisai ",
                                   codigoEmpresa,
                                   Replace(codigoObraProc, "'", "''"),
                                   MetodosGerais.FormatarDataBD(CDate(mesPL), False)))


        Try
            comm = objetoDB.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            Do While Not comm.EOF
                ' For G1G2_ins = 1 the price is rounded, and the part cut off is added to
                ' valDiferenca. At the last row of each process and input pair, the total leftover
                ' goes back into that row's price. Example: prices 1.004 and 2.004 in one pair
                ' give 1.00, then 2.00 + 0.008, which rounds to 2.01.
                If comm.Fields("G1G2_ins").Value = 1 Then
                    preco = MetodosGerais.Dec(MetodosGerais.ArredN(CDbl(comm.Fields("Preco_sisai").Value), 2))
                    valDiferenca += comm.Fields("Preco_sisai").Value - preco

                    ' The key is read before MoveNext, so the current row can be compared with the
                    ' next one.
                    Dim NumProcInsumo As String = comm.Fields("NumProc_sisai").Value & "-" & comm.Fields("InsumoProc_sisai").Value
                    comm.MoveNext()
                    ' EOF counts as the end of a pair, so the last row of the recordset still gets
                    ' the leftover.
                    If comm.EOF OrElse comm.Fields("NumProc_sisai").Value & "-" & comm.Fields("InsumoProc_sisai").Value <> NumProcInsumo Then
                        preco = MetodosGerais.Dec(MetodosGerais.ArredN(CDbl(preco + valDiferenca), 2))
                        valDiferenca = 0
                    End If
                    ' Goes back to the current row so the statement below uses its fields. This
                    ' needs a recordset that can move backwards.
                    comm.MovePrevious()
                Else
                    ' Non-G1G2_ins = 1 rows are stored without rounding, and any leftover from an
                    ' earlier pair is dropped.
                    valDiferenca = 0
                    preco = comm.Fields("Preco_sisai").Value

                End If

                ' These ten key columns plus EstSai_tmp = 1 identify the EstoqueTemp row. The same
                ' filter is used in the existence check and in the UPDATE, so both touch the same
                ' row. Dates are written as MM/dd/yyyy literals.
                whereInsert = "  WHERE Empresa_tmp = " & comm.Fields("Empresa_sisai").Value &
                              "    AND Obra_tmp = '" & TextoSql(comm.Fields("Obra_sisai").Value) & "'" &
                              "    AND Item_tmp = '" & TextoSql(comm.Fields("Item_sisai").Value) & "'" &
                              "    AND Mes_tmp = '" & Format(comm.Fields("PLMes_sisai").Value, "MM/dd/yyyy") & "'" &
                              "    AND Comp_tmp = '" & TextoSql(comm.Fields("Comp_sisai").Value) & "'" &
                              "    AND Prod_tmp = " & comm.Fields("Prod_sisai").Value &
                              "    AND Contrato_tmp = " & comm.Fields("Contrato_sisai").Value &
                              "    AND Ins_tmp  = '" & TextoSql(comm.Fields("InsumoPL_sisai").Value) & "'" &
                              "    AND NumProc_tmp = " & comm.Fields("NumProc_sisai").Value &
                              "    AND InsumoProc_tmp = '" & TextoSql(comm.Fields("InsumoProc_sisai").Value) & "'" &
                              "    AND EstSai_tmp =  1 "

                ' Str always writes numbers with a period as the decimal separator, whatever the
                ' culture settings, so the SQL numbers parse the same everywhere. New rows are
                ' inserted with EstSai_tmp 1 and CompPrecoReal_tmp 0.
                StrInsert = " IF (SELECT COUNT(1) cont FROM EstoqueTemp " & whereInsert & ") = 0 " &
                             "  INSERT INTO EstoqueTemp(Empresa_tmp, Obra_tmp, Item_tmp, Mes_tmp, Comp_tmp, Prod_tmp, Contrato_tmp, Ins_tmp, NumProc_tmp, InsumoProc_tmp, EstSai_tmp, Qtde_tmp, Preco_tmp, CompPrecoReal_tmp) " &
                             "VALUES(" & comm.Fields("Empresa_sisai").Value & ", '" & TextoSql(comm.Fields("Obra_sisai").Value) & "'" &
                                     ", '" & TextoSql(comm.Fields("Item_sisai").Value) & "'" &
                                     ", '" & Format(comm.Fields("PLMes_sisai").Value, "MM/dd/yyyy") & "'" &
                                     ", '" & TextoSql(comm.Fields("Comp_sisai").Value) & "'" &
                                     ", " & comm.Fields("Prod_sisai").Value &
                                     ", " & comm.Fields("Contrato_sisai").Value &
                                     ", '" & TextoSql(comm.Fields("InsumoPL_sisai").Value) & "'" &
                                     ", " & comm.Fields("NumProc_sisai").Value &
                                     ", '" & TextoSql(comm.Fields("InsumoProc_sisai").Value) & "'" &
                                            ", " & 1 &
                                            ", " & Str(comm.Fields("Qtde_sisai").Value) &
                                            ", " & Str(preco) &
                                            ", " & Str(0) & ") "

                StrInsert = StrInsert & " ELSE " & " UPDATE EstoqueTemp "

                ' When the row already exists, G1G2_ins = 1 items update only the quantity, and
                ' other items update only the price. The column not updated keeps its stored
                ' value.
                If comm.Fields("G1G2_ins").Value = 1 Then
                    StrInsert = StrInsert & " SET Qtde_tmp = " & Str(comm.Fields("Qtde_sisai").Value)
                Else
                    StrInsert = StrInsert & " SET Preco_tmp = " & Str(preco)
                End If

                StrInsert = StrInsert & whereInsert
                ' The statements are only collected here. They run after the loop ends, so the
                ' open recordset is never read while its own statements are running.
                listSqlAlterar.Add(StrInsert)

                comm.MoveNext()
            Loop

            ' Each statement runs on its own, in recordset order. If one fails, the exception
            ' stops the rest, and the ones already run stay applied.
            If listSqlAlterar.Count > 0 Then
                For Each sqlAlterar As String In listSqlAlterar
                    objetoDB.ExecuteSql(sqlAlterar, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                Next
            End If

            sql.Clear()
            ' Rounds the stored price of G1G2_ins = 2 items to NUMERIC(18,2). This covers every
            ' row of that company, work code and month, including rows that were in the table
            ' before this call.
            sql.Append(String.Format(" UPDATE EstoqueTemp SET Preco_tmp = CAST(Preco_tmp AS NUMERIC(18,2))
                                  FROM EstoqueTemp
                                  INNER JOIN Insumos
                                    ON Empresa_tmp = Empresa_ins
                                    AND Obra_tmp = Obra_ins AND Ins_tmp = Cod_ins
                                  WHERE Empresa_tmp = {0}
                                    AND Obra_tmp = '{1}'
                                    AND Mes_tmp = {2}
                                    AND G1G2_ins = 2 ",
                                     codigoEmpresa,
                                     Replace(codigoObraProc, "'", "''"),
                                     MetodosGerais.FormatarDataBD(CDate(mesPL), False)))

            objetoDB.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Shared Function TextoSql(ByVal valor As Object) As String
        ' Putting "" after the value turns Nothing into an empty string. Doubling single quotes
        ' keeps a value such as O'Brien inside its SQL literal.
        Return Replace(CStr(valor & ""), "'", "''") & ""
    End Function

    ' Esta rotina será executada para limpar a configuração do disposedValue
    ' quando o método Dispose() estiver sem código de gerenciamento
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The only effect is setting the flag. No resources are released, and calling it again
        ' changes nothing.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Este código do Visual Basic é incluído para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(ByVal boolean disposing).
        Me.Dispose(True)
    End Sub

End Class
