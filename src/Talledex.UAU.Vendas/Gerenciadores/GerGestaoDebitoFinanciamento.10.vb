' Looks up sales data used to recognise construction interest and writes the results back into the
' shared DTOReconhecimentoFinanceiro. BuscaConfiguracaoDeReconhecimento loads the interest
' configuration into paramsDto.ConfiguracaoReconhecimentoJurosObra.
' MontaSQLBuscarVendaDeJurosDeObra reads that property, so the configuration has to be loaded
' before VendaReconhecimentoJurosObraExiste runs its query. Both sale queries combine active sales
' from Vendas and VendasRecebidas (status 0 or 3) with their items from ItensVenda and
' ItensRecebidas. BuscarNovaConta separately reads a replacement account from ContaVinculo.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Extensions
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports System.Text

Namespace Gerenciadores

    Partial Public Class GerGestaoDebitoFinanciamento

        ''' <summary>
        ''' Loads the rows from MontaSQLBuscarVendaDeJurosDeObra and, on a match, fills the
        ''' destination sale key (company, obra, product, number) in paramsDto. Callers therefore
        ''' get the result from the DTO, and the Boolean only says whether it was filled.
        ''' </summary>
        Private Function VendaReconhecimentoJurosObraExiste(paramsDto As DTOReconhecimentoFinanceiro) As Boolean

            Dim retorno As Boolean = False

            ' The repository is used only as a carrier for the raw SQL result.
            Dim repVendas As New ReconhecimentoControleFinanceiro

            Try

                repVendas.LoadFromSqlRepository(MontaSQLBuscarVendaDeJurosDeObra(paramsDto))

                ' The query groups by company, obra and product, so several rows can come back.
                ' Only the row the view currently points at is copied.
                If repVendas.RowCount > 0 Then

                    ' CInt and CStr throw if a column holds a database null. That exception
                    ' reaches the caller through the rethrow below.
                    paramsDto.EmpresaVendaDestino = CInt(repVendas.DefaultView.Fields("Empresa_ven").Value)
                    paramsDto.ObraVendaDestino = CStr(repVendas.DefaultView.Fields("Obra_Ven").Value)
                    paramsDto.ProdutoVendaDestino = CInt(repVendas.DefaultView.Fields("Produto_Itv").Value)
                    paramsDto.NumeroVendaDestino = CInt(repVendas.DefaultView.Fields("Num_Ven").Value)

                    retorno = True

                End If

                Return retorno

            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns the product code of the item on the main sale identified by
        ''' NumeroVendaPrincipal, EmpresaVendaPrincipal and ObraVendaPrincipal. It returns 0 when no
        ''' item matches.
        ''' </summary>
        Private Function RetornaCodigoProdutoVendaPrincipal(paramsDto As DTOReconhecimentoFinanceiro) As Integer
            Try

                Dim repVendas As New ReconhecimentoControleFinanceiro
                Dim sql As New StringBuilder

                With sql
                    ' The result columns come from the combined sales and items sets built below.
                    .AppendLine("SELECT Vendas.Empresa_ven , " &
                                        "Vendas.Obra_Ven , " &
                                        "Vendas.Num_Ven  AS Num_Ven , " &
                                        "Produto_Itv")
                    .AppendLine("FROM   ( ")
                    .AppendLine("           SELECT Empresa_ven , " &
                                               "Obra_Ven , " &
                                               "Num_Ven , " &
                                               "ContratoCEF_ven")
                    .AppendLine("           FROM   Vendas ")
                    ' Only sales with status 0 or 3 take part. UNION also drops identical rows
                    ' that appear in both tables.
                    .AppendLine("           WHERE  Status_Ven IN (0 , " &
                                                                 "3)   ")

                    .AppendLine("           UNION   ")

                    .AppendLine("           SELECT Empresa_vrec , " &
                                               "Obra_Vrec , " &
                                               "Num_Vrec , " &
                                               "ContratoCEF_vrec")
                    .AppendLine("           FROM   VendasRecebidas")
                    .AppendLine("           WHERE  Status_VRec IN (0 , " &
                                                                  "3)")
                    .AppendLine("       ) AS Vendas")
                    ' Items from both item tables are matched to the sale on company, obra and
                    ' sale number.
                    .AppendLine("       INNER JOIN ( ")
                    .AppendLine("                SELECT Empresa_itv , " &
                                                   "NumVend_Itv , " &
                                                   "Obra_Itv , " &
                                                   "Produto_Itv")
                    .AppendLine("                FROM   ItensVenda   ")
                    .AppendLine("                UNION   ")
                    .AppendLine("                SELECT Empresa_itr , " &
                                                   "NumVend_Itr , " &
                                                   "Obra_Itr , " &
                                                   "Produto_Itr")
                    .AppendLine("                FROM   ItensRecebidas")

                    .AppendLine("             ) AS ItensVenda")
                    .AppendLine("            ON  Vendas.Empresa_ven = ItensVenda.Empresa_itv")
                    .AppendLine("            AND Vendas.Obra_Ven = ItensVenda.Obra_Itv")
                    .AppendLine("            AND Vendas.Num_Ven = ItensVenda.NumVend_Itv")
                    ' Numbers are interpolated directly. The obra text has each single quote
                    ' doubled, so O'B is sent as 'O''B'.
                    .AppendLine($"WHERE  Vendas.Num_Ven = {paramsDto.NumeroVendaPrincipal}")
                    .AppendLine($"       AND ItensVenda.Empresa_itv = {paramsDto.EmpresaVendaPrincipal}")
                    .AppendLine($"       AND ItensVenda.Obra_Itv = '{Replace(paramsDto.ObraVendaPrincipal, "'", "''")}'")
                End With

                repVendas.LoadFromSqlRepository(sql.ToString)

                If repVendas.RowCount > 0 Then
                    ' If the sale has several items, only the product of the view's current row is
                    ' returned.
                    Return CInt(repVendas.DefaultView.Fields("Produto_Itv").Value)
                End If

                ' RowCount is 0 on this path, so the function returns 0 to mean not found.
                Return repVendas.RowCount

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Builds the query that finds the sale receiving the construction interest. Items are
        ''' limited to the destination company, obra and product held in the loaded configuration.
        ''' ConfigReconhecimentoJurosObra rows are limited to the configured origin company, bank
        ''' and account. A sale qualifies by contract number (see the WHERE clause).
        ''' </summary>
        Private Function MontaSQLBuscarVendaDeJurosDeObra(paramsDto As DTOReconhecimentoFinanceiro) As String
            Dim sql As New StringBuilder

            Try
                With sql
                    ' MAX(Num_Ven) with the GROUP BY keeps only the highest sale number per
                    ' company, obra and product.
                    .AppendLine("SELECT Vendas.Empresa_ven ," &
                                        "Vendas.Obra_Ven ," &
                                        "MAX(Vendas.Num_Ven)  AS Num_Ven," &
                                        "Produto_Itv")
                    .AppendLine("FROM   (")
                    .AppendLine("        SELECT Empresa_ven ," &
                                               "Obra_Ven ," &
                                               "Num_Ven ," &
                                               "ContratoCEF_ven")
                    .AppendLine("        FROM   Vendas")
                    .AppendLine("        WHERE  Status_Ven IN (0 ," &
                                                              "3)  ")

                    .AppendLine("        UNION  ")

                    .AppendLine("        SELECT Empresa_vrec ," &
                                               "Obra_Vrec ," &
                                               "Num_Vrec ," &
                                               "ContratoCEF_vrec")
                    .AppendLine("        FROM   VendasRecebidas")
                    .AppendLine("        WHERE  Status_VRec IN (0 ," &
                                                               "3)")
                    .AppendLine("       ) AS Vendas")
                    .AppendLine("       INNER JOIN (")
                    .AppendLine("                   SELECT Empresa_itv ," &
                                                       "NumVend_Itv ," &
                                                       "Obra_Itv ," &
                                                       "Produto_Itv")
                    .AppendLine("                   FROM   ItensVenda  ")
                    .AppendLine("                   UNION  ")
                    .AppendLine("                   SELECT Empresa_itr ," &
                                                        "NumVend_Itr ," &
                                                        "Obra_Itr ," &
                                                        "Produto_Itr")
                    .AppendLine("                   FROM   ItensRecebidas")
                    .AppendLine("                  ) AS ItensVenda")
                    .AppendLine("          ON  Vendas.Empresa_ven = ItensVenda.Empresa_itv")
                    .AppendLine("          AND Vendas.Obra_Ven    = ItensVenda.Obra_Itv")
                    .AppendLine("          AND Vendas.Num_Ven     = ItensVenda.NumVend_Itv")
                    ' The configuration is compared with values taken from paramsDto, not with
                    ' columns of the sale tables. Its join only keeps or drops rows as a whole.
                    .AppendLine("       INNER JOIN ConfigReconhecimentoJurosObra")
                    .AppendLine($"          ON  ItensVenda.Empresa_itv                           = {paramsDto.ConfiguracaoReconhecimentoJurosObra.EmpresaVendaDestino_crjo}")
                    .AppendLine($"          AND ItensVenda.Obra_Itv                              ='{Replace(paramsDto.ConfiguracaoReconhecimentoJurosObra.ObraVendaDestino_crjo, "'", "''")}'")
                    .AppendLine($"          AND ItensVenda.Produto_Itv                           = {paramsDto.ConfiguracaoReconhecimentoJurosObra.NumProd_crjo}")
                    .AppendLine($"          AND ConfigReconhecimentoJurosObra.EmpresaOrigem_crjo = {paramsDto.ConfiguracaoReconhecimentoJurosObra.EmpresaOrigem_crjo}")
                    .AppendLine($"          AND ConfigReconhecimentoJurosObra.NumBanco_crjo      = {paramsDto.ConfiguracaoReconhecimentoJurosObra.NumBanco_crjo}")
                    .AppendLine($"          AND ConfigReconhecimentoJurosObra.Conta_crjo         ='{Replace(paramsDto.ConfiguracaoReconhecimentoJurosObra.Conta_crjo, "'", "''")}'")
                    ' A contract matches either exactly or partially. The partial match compares
                    ' the six characters before the stored contract's last character with the last
                    ' six characters of the parameter. Example: stored 1234567890 gives RIGHT 7 =
                    ' 4567890 and LEFT 6 = 456789. That matches a parameter ending in 456789.
                    .AppendLine($"WHERE  (Vendas.ContratoCEF_ven               = '{Replace(paramsDto.NumeroContrato, "'", "''")}' " & vbCrLf &
                                $"                            OR LEFT(RIGHT(Vendas.ContratoCEF_ven, 7), 6) = RIGHT('{Replace(paramsDto.NumeroContrato, "'", "''")}', 6)) ")
                    ' NumProd_crjo is also grouped, so matching configuration rows with different
                    ' product values produce separate rows.
                    .AppendLine("GROUP BY Vendas.Empresa_ven ,Vendas.Obra_Ven ,NumProd_crjo, Produto_Itv")
                End With

                Return sql.ToString()

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Loads the interest configuration by account, company and bank, and returns whether it
        ''' exists. It only assigns the DTO property when found, so on a miss any earlier value
        ''' stays in place.
        ''' </summary>
        Private Function BuscaConfiguracaoDeReconhecimento(paramsDto As DTOReconhecimentoFinanceiro) As Boolean

            Dim repConig As New ConfigReconhecimentoJurosObra

            Try

                repConig.LoadByPrimaryKey(paramsDto.Conta, paramsDto.Empresa, paramsDto.Banco)

                If repConig.RowCount > 0 Then
                    paramsDto.ConfiguracaoReconhecimentoJurosObra = repConig.GetInfoData()
                End If

                Return repConig.RowCount > 0

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns the replacement account linked to the given company, bank and account,
        ''' considering only links with Status_cv = 1. It returns an empty string when no link
        ''' exists or the stored value is empty.
        ''' </summary>
        Public Function BuscarNovaConta(empresa As Integer, banco As Integer, conta As String) As String
            Dim repContaVinculo As New ContaVinculo
            Dim sql As New StringBuilder
            ' This Recordset is replaced by the one ExecuteSql returns.
            Dim rs As New UAUADODB.Recordset

            Try
                sql.AppendLine("SELECT NovaConta_cv")
                sql.AppendLine("FROM ContaVinculo")
                ' AppendFormat followed by AppendLine puts each condition on its own line. The
                ' account text has its single quotes doubled before it is embedded.
                sql.AppendFormat("WHERE Empresa_cv = {0}", empresa).AppendLine()
                sql.AppendFormat(" AND Banco_cv = {0}", banco).AppendLine()
                sql.AppendFormat(" AND Conta_cv = '{0}'", Replace(conta, "'", "''")).AppendLine()
                sql.Append(" AND Status_cv = 1")

                rs = repContaVinculo.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                ' Only the first returned row is read. Any further active links for the same key
                ' are ignored.
                If Not rs.EOF Then
                    If String.IsNullOrEmpty(CStr(rs.Fields("NovaConta_cv").Value)) Then
                        Return String.Empty
                    Else
                        Return CStr(rs.Fields("NovaConta_cv").Value)
                    End If
                Else
                    Return String.Empty
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
