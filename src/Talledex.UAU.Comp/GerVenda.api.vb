' Builds and runs one parameterized query that returns the client rows for a comma-separated list
' of sale keys. Each key is split into company, site and sale number, which become three numbered
' parameters and one matching condition for each of the two client tables. The two SELECTs are
' joined with UNION ALL, and the second is limited so that each sale is read from only one table.
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

Partial Public Class GerVenda

    ''' <summary>
    ''' The clients of the sales given as keys "empresa-obra/venda" (several separated by commas):
    ''' the rows of VendaClientes, or of VendaRecClientes for a sale already paid off, with the
    ''' client's name (Cliente), CPF/CNPJ (CpfCnpjCliente_CVen) and person type (TipoPesCliente_CVen),
    ''' titular first.
    ''' </summary>
    Public Function CarregarClientesComNomeDasVendas(ByVal chavesVendas As String) As Recordset
        Dim parametros As New ListDictionary
        Dim condicoesAbertas As New List(Of String)
        Dim condicoesRecebidas As New List(Of String)
        Dim sql As New StringBuilder

        For Each chave As String In chavesVendas.Split(","c)
            chave = chave.Trim()
            Dim posObra As Integer = chave.IndexOf("-"c)
            Dim posVenda As Integer = chave.LastIndexOf("/"c)
            ' Keys with no '-' after the first character, or no '/' after the '-', are skipped,
            ' while a non-numeric company or sale part throws in CShort or CInt. Example:
            ' "1-OBRA1/25" gives posObra 1 and posVenda 7, so company 1, site "OBRA1" and sale 25.
            If posObra < 1 OrElse posVenda <= posObra Then Continue For

            ' The suffix is the count before adding, so accepted keys get 0, 1, 2 in order and
            ' skipped keys leave no gap.
            Dim i As Integer = condicoesAbertas.Count
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa" & i, SqlDbType.SmallInt), CShort(chave.Substring(0, posObra)))
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra" & i, SqlDbType.VarChar, 5), chave.Substring(posObra + 1, posVenda - posObra - 1))
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Venda" & i, SqlDbType.Int), CInt(chave.Substring(posVenda + 1)))
            condicoesAbertas.Add(String.Format("(VendaClientes.Empresa_cven = @Empresa{0} AND VendaClientes.Obra_CVen = @Obra{0} AND VendaClientes.Num_CVen = @Venda{0})", i))
            condicoesRecebidas.Add(String.Format("(VendaRecClientes.Empresa_vrc = @Empresa{0} AND VendaRecClientes.Obra_Vrc = @Obra{0} AND VendaRecClientes.Num_Vrc = @Venda{0})", i))
        Next
        ' With no usable key, "1 = 0" keeps both WHERE clauses valid and yields no rows.
        If condicoesAbertas.Count = 0 Then
            condicoesAbertas.Add("1 = 0")
            condicoesRecebidas.Add("1 = 0")
        End If

        sql.AppendLine("SELECT VendaClientes.Empresa_cven, VendaClientes.Obra_CVen, VendaClientes.Num_CVen, VendaClientes.Cliente_CVen,")
        sql.AppendLine("       VendaClientes.Tipo_CVen, VendaClientes.PorcTitular_Cven, VendaClientes.EmiteBoleto_CVen,")
        sql.AppendLine("       Pessoas.Nome_pes AS Cliente, Pessoas.Cpf_pes AS CpfCnpjCliente_CVen, Pessoas.Tipo_pes AS TipoPesCliente_CVen")
        sql.AppendLine("FROM VendaClientes")
        sql.AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = VendaClientes.Cliente_CVen")
        sql.AppendLine("WHERE " & String.Join(" OR ", condicoesAbertas))
        sql.AppendLine("UNION ALL")
        sql.AppendLine("SELECT VendaRecClientes.Empresa_vrc, VendaRecClientes.Obra_Vrc, VendaRecClientes.Num_Vrc, VendaRecClientes.Cliente_Vrc,")
        sql.AppendLine("       VendaRecClientes.Tipo_Vrc, VendaRecClientes.PorcTitular_Vrc, VendaRecClientes.EmiteBoleto_Vrc,")
        sql.AppendLine("       Pessoas.Nome_pes, Pessoas.Cpf_pes, Pessoas.Tipo_pes")
        sql.AppendLine("FROM VendaRecClientes")
        sql.AppendLine("INNER JOIN Pessoas ON Pessoas.Cod_pes = VendaRecClientes.Cliente_Vrc")
        ' The parentheses keep the OR list apart from the AND that follows.
        sql.AppendLine("WHERE (" & String.Join(" OR ", condicoesRecebidas) & ")")
        ' A sale with any VendaClientes row is read only from the first SELECT, so its rows never
        ' appear twice.
        sql.AppendLine("  AND NOT EXISTS (SELECT 1 FROM VendaClientes")
        sql.AppendLine("                  WHERE VendaClientes.Empresa_cven = VendaRecClientes.Empresa_vrc")
        sql.AppendLine("                    AND VendaClientes.Obra_CVen = VendaRecClientes.Obra_Vrc")
        sql.AppendLine("                    AND VendaClientes.Num_CVen = VendaRecClientes.Num_Vrc)")
        ' The positions apply to the whole union and sort by company, site, sale, type, then
        ' client.
        sql.AppendLine("ORDER BY 1, 2, 3, 5, 4")

        Dim clientes As New VendaClientes
        Return clientes.LoadSqlRecordset(sql.ToString(), parametros, CommandTypeEnum.adCmdText)
    End Function

End Class
