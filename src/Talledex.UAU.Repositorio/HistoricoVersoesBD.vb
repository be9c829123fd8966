Imports System.Text
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistoricoVersoesBD
    Inherits _HistoricoVersoesBD

    ''' <summary>
    ''' Retorna a primeira e última versão do Banco de Dados para uma dada Versão do UAU
    ''' como também o status da última execução.
    ''' </summary>
    ''' <param name="versaoUAU_hvbd">Valor da versão do UAU</param>
    ''' <returns>Valor booleano se foi retornado dados ou não.</returns>
    ''' <remarks></remarks>
    Public Function LoadByVersaoBancoDados(Optional ByVal versaoUAU_hvbd As String = "") As Boolean

        Try

            Dim strbuilderSql As New StringBuilder

            ' Table and column names come from the generated members, so the SQL follows any
            ' rename there.
            Dim sqlTable = Me.TableName

            ' Montar o sql meio diabólico que vai retornar um resultado bem bacana
            strbuilderSql.AppendFormat("SELECT [{0}].[{1}], [{0}].[{2}], ", sqlTable, Columns.Num_hvbd, Columns.DataAtualizacao_hvbd)
            strbuilderSql.AppendFormat("       [{0}].[{1}], [{0}].[{2}], ", sqlTable, Columns.Modulo_hvbd, Columns.VersaoMod_hvbd)
            strbuilderSql.AppendFormat("       [{0}].[{1}], [{0}].[{2}], ", sqlTable, Columns.Computador_hvbd, Columns.VersaoBD_hvbd)
            strbuilderSql.AppendFormat("       [{0}].[{1}], [{0}].[{2}], ", sqlTable, Columns.UsuarioUAU_hvbd, Columns.UsuarioAD_hvbd)
            strbuilderSql.AppendFormat("       [{0}].[{1}], [{0}].[{2}], ", sqlTable, Columns.VersaoUAU_hvbd, Columns.FlagCompativel_hvdb)
            strbuilderSql.AppendFormat("       [Parcial].[{0}] ", Columns.StatusExecucao_hvdb)
            strbuilderSql.AppendFormat("FROM   [{0}] ", sqlTable)
            ' The window functions give each (VersaoBD_hvbd, VersaoUAU_hvbd) pair its first
            ' and last history number. Every row repeats them, and DISTINCT collapses the
            ' repeats.
            strbuilderSql.AppendFormat("INNER JOIN (SELECT DISTINCT MIN({0}) OVER(PARTITION BY {1}, {2}) AS [PrimeiroNumero], ", Columns.Num_hvbd, Columns.VersaoBD_hvbd, Columns.VersaoUAU_hvbd)
            strbuilderSql.AppendFormat("                            MAX({0}) OVER(PARTITION BY {1}, {2}) AS [UltimoNumero], ", Columns.Num_hvbd, Columns.VersaoBD_hvbd, Columns.VersaoUAU_hvbd)
            ' The status is the highest value across the whole version pair, not the value of
            ' one row.
            strbuilderSql.AppendFormat("                            MAX({0}) OVER(PARTITION BY {1}, {2}) AS [{0}] ", Columns.StatusExecucao_hvdb, Columns.VersaoBD_hvbd, Columns.VersaoUAU_hvbd)
            strbuilderSql.AppendFormat("            FROM   [{0}] ", sqlTable)
            ' The grouping includes Num_hvbd, so each row is its own group and the windows
            ' still see every row of the pair.
            strbuilderSql.AppendFormat("            GROUP BY [{0}], [{1}], [{2}], [{3}] ", Columns.Num_hvbd, Columns.VersaoBD_hvbd, Columns.VersaoUAU_hvbd, Columns.StatusExecucao_hvdb)
            strbuilderSql.AppendFormat(") AS [Parcial] ")
            ' Joining on the first number returns the columns of the pair's earliest row.
            strbuilderSql.AppendFormat("    ON  [Parcial].[PrimeiroNumero] = [{0}].[{1}] ", sqlTable, Columns.Num_hvbd)
            ' Keeps only the pair that holds the table's newest row (of the given UAU version,
            ' when one is passed). Example: rows 1–2 for
            ' pair A and rows 3–5 for pair B give row 3's columns, with the highest status
            ' among rows 3 to 5.
            Dim filtroVersao As String = ""
            Dim whereAux As System.Collections.Specialized.ListDictionary = Nothing
            If versaoUAU_hvbd <> "" Then
                ' The version goes as a parameter, bound to the ? marker.
                filtroVersao = String.Format("WHERE [{0}] = ? ", Columns.VersaoUAU_hvbd)
                whereAux = New System.Collections.Specialized.ListDictionary()
                whereAux.Add(_HistoricoVersoesBD.Parameters.VersaoUAU_hvbd, versaoUAU_hvbd)
            End If
            strbuilderSql.AppendFormat("WHERE  ([Parcial].[UltimoNumero]) = (SELECT MAX({1}) FROM [{0}] {2}) ", sqlTable, Columns.Num_hvbd, filtroVersao)

            Dim sql As String = strbuilderSql.ToString

            Dim commandTypeEnumTable = UAUADODB.CommandTypeEnum.adCmdText
            ' The returned flag is LoadFromSql's own result, passed through unchanged.
            If Me.LoadFromSql(sql, whereAux, commandTypeEnumTable) = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
