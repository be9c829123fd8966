' Adjusts the approved values of a contract's items and builds the SQL text used to list
' contracts, both in the partial class GerContratosCOM. The adjustment asks GerProcessoPagamento
' for a query, reads the rows it returns, joins one generated UPDATE per row into a single script
' and runs it once. The listing function only returns SQL text. It either selects full contract
' rows with computed totals, or a distinct list of contract parties when the filter mode is on.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios
Imports UAUADODB
Imports Talledex.UAU.Obras.AplicacaoMaterial
Imports Talledex.UAU.Aspose
Imports System.IO.File
Imports Talledex.UAU.Aspose.Tokens
Imports Talledex.UAU.Helpers
Imports System.Data.SqlClient
Imports Talledex.UAU.Fiscal.CalculoImpostos.Interfaces
Imports Talledex.UAU.Obras.MobileIntegration.Models
Imports Newtonsoft.Json

Partial Public Class GerContratosCOM

    ''' <summary>
    ''' Work is done row by row on the client, but the database is written to only once, through the
    ''' combined UPDATE script.
    ''' </summary>
    Public Sub AjustarValorAprovadoContratoSemSiGerada(empresa As Short, obra As String, contrato As Integer)
        Dim strSQL As String
        Dim rstDados As New Recordset
        Dim oGerProcessosPagamentos As GerProcessoPagamento = New GerProcessoPagamento

        Try
            Dim objConexao As New SqlClientEntity
            strSQL = oGerProcessosPagamentos.MontarConsultaParaAjustarValorAprovadoContratoSemSiGerada(empresa, obra, contrato)

            rstDados = objConexao.LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            ' The same variable is reused as the batch accumulator, so it is cleared here to keep
            ' the SELECT text out of the script that gets executed.
            strSQL = ""
            While Not rstDados.EOF
                ' Each row's key columns and its advance value, after conversion through
                ' MetodosGerais.Dbl, go into one generated UPDATE statement.
                strSQL = strSQL & oGerProcessosPagamentos.MontarUpdateParaAjustarValorAprovadoContratoSemSiGerada(rstDados.Fields("Empresa_ContPl").Value, rstDados.Fields("CodCont_ContPl").Value, rstDados.Fields("Obra_ContPl").Value, rstDados.Fields("Ins_ContPl").Value, rstDados.Fields("Serv_ContPl").Value, rstDados.Fields("Item_ContPl").Value,
                                                                                    rstDados.Fields("Produto_ContPl").Value, rstDados.Fields("Contrato_ContPl").Value, MetodosGerais.Dbl(rstDados.Fields("ValorAdiantamento").Value))
                ' Blank lines separate the generated statements inside the one batch.
                strSQL = strSQL & vbCrLf & vbCrLf
                rstDados.MoveNext()
            End While

            ' When the query returns no rows, the script stays empty and nothing is executed.
            If strSQL <> "" Then
                objConexao.ExecuteSql(strSQL)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only strObrasSel is quoted. All the other string parameters are placed into the SQL exactly
    ''' as given, so callers must pass complete, valid SQL fragments.
    ''' </summary>
    Public Function RetornaConsultaContrato(strObrasSel As String, strSituacao As String, strTipoCont As String, strCont As String, strContratosNaoLiberados As String, Optional blnTipoFiltro As Boolean = False, Optional strSqlFiltroAprovacoes As String = "") As String
        Dim strBuilder As New Text.StringBuilder

        Try
            If Not blnTipoFiltro Then
                ' The {0} placeholder takes the INNER JOIN from measurement items to measurements
                ' that Relacionamentos.RetornarJOIN returns. Each subquery uses COALESCE to give 0
                ' when nothing matches, and only rows with Tipo_Acd = 0 count as additions.
                strBuilder.AppendLine(String.Format("SELECT  Contratos.*
                                           ,Desc_emp
                                           ,descr_obr 
                                           ,Nome_pes 
                                           ,TipoContrato.AtInat_TipCon 
                                           ,(SELECT COALESCE(SUM(CONVERT(NUMERIC(36 ,2) ,[Qtde_itens] * [Preco_itens] ,0)),0) as Total 
                                                    FROM ItensContrato WHERE Empresa_itens  = empresa_cont AND Contrato_itens = cod_cont) AS Total 
                                           ,(SELECT COALESCE(SUM(CAST(Total_item AS NUMERIC(36,2))),0) AS ValorMedido 
                                                      FROM Medicoes {0}
                                                            WHERE Empresa_med  = Contratos.Empresa_cont
                                                                AND Contrato_med = Contratos.cod_cont) as ValorMedido
                                           ,(SELECT CAST(COALESCE(SUM(Valor_Acd),0) AS NUMERIC(36,2)) AS Acrescimos 
                                                      FROM AcresDescMedicao 
                                                       WHERE Empresa_Acd  = Contratos.Empresa_cont
                                                         AND Contrato_Acd = Contratos.cod_cont
                                                         AND Tipo_Acd     = 0) AS Acrescimos 
                                           , ISNULL(obc.AlterarParcialContAprov_ocf, 0) AlterarParcialContAprov_ocf ", Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ItensMedicao_Com_Medicao, EnumJoinType.INNER, "", "", "")))
            Else
                strBuilder.AppendLine("SELECT CodPes_Cont, Nome_pes")
            End If

            ' fn_ListEmpObr splits the comma-separated strObrasSel into company/work pairs, and
            ' the INNER JOIN limits the result to those pairs. Nothing becomes an empty string,
            ' and single quotes are doubled.
            strBuilder.AppendLine(" FROM Contratos
                                    LEFT JOIN Pessoas  ON Pessoas.Cod_pes = Contratos.CodPes_Cont 
                                    LEFT JOIN TipoContrato on TipoContrato.Cod_TipCon = Contratos.Tipo_Cont 
                                    LEFT JOIN Empresas ON Codigo_emp = Empresa_cont 
                                    LEFT JOIN Obras ON cod_obr = Obra_cont AND Empresa_obr = Empresa_cont 
                                    INNER JOIN (SELECT * FROM fn_ListEmpObr('" + If(strObrasSel, "").Replace("'", "''") + "',',')) AS A ON Empresa_cont = Empresa AND Obra_cont = Obra 
                                    LEFT JOIN ObrasConfig obc ON  obc.Empresa_ocf = Empresa_cont AND obc.Obra_ocf = Obra_cont")
            ' This filter text is placed after the joins and before WHERE, so it must be valid SQL
            ' at that point.
            If Trim(strSqlFiltroAprovacoes) <> "" Then strBuilder.AppendLine(strSqlFiltroAprovacoes)

            ' strTipoCont is appended straight after the situation condition, so it normally has
            ' to begin with its own connector.
            strBuilder.AppendLine(String.Format(" WHERE {0} ", strSituacao) + strTipoCont)
            If strCont <> "" Then strBuilder.AppendLine(strCont)

            If strContratosNaoLiberados <> "" Then
                ' The key is built as company|contract, so contract 25 of company 1 becomes
                ' '1|25'. The argument must be a parenthesized list of such quoted keys.
                strBuilder.AppendLine(String.Format("AND convert(nvarchar(10), Empresa_Cont) + '|' + convert(nvarchar(10), Cod_Cont) NOT IN {0}", strContratosNaoLiberados))
            End If

            If blnTipoFiltro Then
                ' Grouping by party code and name turns the narrow SELECT into a distinct list,
                ' with the highest codes first.
                strBuilder.AppendLine(" GROUP BY CodPes_Cont, Nome_pes ORDER BY CodPes_Cont DESC")
            Else
                strBuilder.AppendLine(" ORDER BY Cod_cont DESC ")
            End If

            Return strBuilder.ToString()


        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
