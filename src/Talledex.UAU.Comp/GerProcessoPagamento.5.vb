' Builds and runs SQL over installment rows (Parc_Proc) and item rows (Itens_Proc): lookups,
' grouping by company and work, paging, and one observation update. Most installment queries wrap
' the text from MontaConsultaParcelasDVQ as a derived table named Dados_Proc, then add date, key,
' grouping or ordering clauses around it. Date filters are appended directly after that text, so
' they extend its final condition. The two paged variants only return the SQL string for the
' caller to run. The others execute through Parc_Proc or Itens_Proc and return the loaded result.
' Text values are placed in literals after their single quotes are doubled.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamento

  ''' <summary>
  ''' Returns installments as a Recordset in one of two forms. When consultaSintetica is True, it
  ''' returns one summary row per company and work, with total ValPagar and an installment count.
  ''' Otherwise it returns every installment row. Both forms are ordered by company, then work. A
  ''' blank loginUsr raises ArgumentException before any SQL is built.
  ''' </summary>
  Public Function ConsultarDVQAgrupadoPorEmpresaEObra(loginUsr As String, consultaSintetica As Boolean, Optional empresa_obras As String = "", Optional data As String = "") As Recordset
    Dim strSQL As New StringBuilder
    Dim objParcProc As New Parc_Proc
    Dim objRs As New Recordset
    If String.IsNullOrEmpty(loginUsr) Then
      Throw New ArgumentException("Usuário não informado.")
    End If
    Try
      With strSQL
        ' The outer SELECT must match the closing clause chosen further down, so both read the
        ' same flag. In the summary form, every non-aggregated column in the select list is also a
        ' GROUP BY key.
        If (consultaSintetica) Then
          .AppendLine("SELECT SUM(ValPagar) AS ValPagar, COUNT(Empresa_proc) AS QuantidadeParcelas,  Empresa_proc, Obra_Proc, DescR_obr FROM ( ")
        Else
          .AppendLine("SELECT * FROM ( ")
        End If
        .AppendLine(MontaConsultaParcelasDVQ(loginUsr, True, empresa_obras, 0, "", 0, ""))
        ' Adds an exact payment-date match only when data is non-empty. The value is compared as
        ' quoted text, so its format must be one the database can convert to the type of
        ' DtPagParc_Proc.
        If (Not data = "") Then .AppendLine(" AND DtPagParc_Proc = '" & Replace(data, "'", "''") & "'")
        If (consultaSintetica) Then
          .AppendLine(" ) AS Dados_Proc GROUP BY Dados_Proc.Empresa_Proc, Dados_Proc.Obra_proc, DescR_obr ")
        Else
          .AppendLine(" ) AS Dados_Proc ")
        End If
        .AppendLine(" ORDER BY Dados_Proc.Empresa_Proc, Dados_Proc.Obra_proc")
      End With
      Return objParcProc.LoadSqlRecordset(strSQL.ToString)
    Catch excpt As System.Exception
      Throw
    Finally
      If Not (strSQL Is Nothing) Then
        strSQL = Nothing
      End If
      If Not (objParcProc Is Nothing) Then
        objParcProc = Nothing
      End If
      If Not (objRs Is Nothing) Then
        objRs = Nothing
      End If
    End Try
  End Function

  ''' <summary>
  ''' Produces a paged SQL batch without running it. The batch groups installments by company and
  ''' work and returns the requested page as one row per group, with installment count, summed
  ''' ValorParc_Proc and a TotalPage column. Callers pass page as 1-based.
  ''' </summary>
  Public Function ConsultarDVQAgrupadoPorEmpresaEObraPaginada(loginUsr As String, Optional empresa_obras As String = "", Optional page As Integer = 1, Optional pageSize As Integer = 10, Optional numeroproc As Integer = 0, Optional fornecedor As String = "", Optional notafiscal As Integer = 0, Optional StatusDVQ As String = "", Optional inicial As String = "", Optional final As String = "") As String
    Dim strSQL As New StringBuilder
    Dim objParcProc As New Parc_Proc
    Dim objRs As New Recordset
    If String.IsNullOrEmpty(loginUsr) Then
      Throw New ArgumentException("Usuário não informado.")
    End If
    Try
      With strSQL
        .AppendLine("DECLARE @page as int")
        ' Converts the page to zero-based for the row-window arithmetic in the final WHERE.
        .AppendLine(String.Format("SET @page = {0}", page - 1))
        .AppendLine("DECLARE @pageSize as int")
        .AppendLine(String.Format("SET @pageSize = {0}", pageSize))

        .AppendLine("SELECT *")
        .AppendLine("FROM")
        .AppendLine("(")
        .AppendLine("SELECT")
        .AppendLine("Dados_Proc.Empresa_Proc AS codigo_empresa,")
        .AppendLine("Dados_Proc.Desc_emp AS nome_empresa,")
        .AppendLine("Dados_Proc.Obra_Proc AS codigo_obra,")
        .AppendLine("Descr_obr AS nome_obra,")
        .AppendLine("COUNT(*) AS quant_parcelas,")
        .AppendLine("ROW_NUMBER() OVER(ORDER BY Dados_Proc.Empresa_Proc,Dados_Proc.Obra_Proc ASC) AS RowN, ")
        ' This window count runs after GROUP BY but before the outer page filter. It therefore
        ' holds the number of grouped rows in the whole result, not a number of pages and not the
        ' size of this page.
        .AppendLine("COUNT(*) OVER() AS TotalPage,")
        .AppendLine("SUM(ValorParc_Proc) AS valor_total,")
        ' QntParcelas and PrecoParcelas are also GROUP BY keys. A company and work therefore
        ' appears in more than one row when those values differ among its installments.
        .AppendLine("QntParcelas,")
        .AppendLine("PrecoParcelas")
        .AppendLine("FROM ( ")
        .AppendLine(MontaConsultaParcelasDVQ(loginUsr, True, empresa_obras, numeroproc, fornecedor, notafiscal, StatusDVQ))
        ' The date range is inclusive at both ends and is added only when inicial is non-empty. In
        ' that case final is used as given.
        If (Not inicial = "") Then .AppendLine(String.Format(" AND DtPagParc_Proc >= '{0}' AND DtPagParc_Proc <= '{1}'", Replace(inicial, "'", "''"), Replace(final, "'", "''")))
        .AppendLine(" ) AS Dados_Proc ")
        .AppendLine(" GROUP BY Dados_Proc.Empresa_Proc, Dados_Proc.Obra_Proc, Dados_Proc.Desc_emp, Descr_obr, QntParcelas, PrecoParcelas")
        .AppendLine(" ) as A ")
        ' Keeps rows 1+pageSize*page through pageSize*(page+1). For example, page 3 with pageSize
        ' 10 gives @page 2 and keeps rows 21 to 30.
        .AppendLine("WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page ")
      End With

      Return strSQL.ToString
    Catch excpt As System.Exception
      Throw
    Finally
      If Not (strSQL Is Nothing) Then
        strSQL = Nothing
      End If
      If Not (objParcProc Is Nothing) Then
        objParcProc = Nothing
      End If
      If Not (objRs Is Nothing) Then
        objRs = Nothing
      End If
    End Try
  End Function


  ''' <summary>
  ''' Returns every installment column for one company and work. Results can be narrowed by process
  ''' number, supplier, invoice and an inclusive payment-date range. The builder receives an empty
  ''' status.
  ''' </summary>
  Public Function RetornarParcelasDVQ(loginUsr As String, empresa As String, obra As String, empresa_obras As String, Optional numeroproc As Integer = 0,
                                      Optional fornecedor As String = "", Optional notafiscal As Integer = 0, Optional inicial As String = "", Optional final As String = "") As Recordset
    Dim strSQL As New StringBuilder
    Dim objParcProc As New Parc_Proc
    Dim objRs As New Recordset
    If String.IsNullOrEmpty(loginUsr) Then
      Throw New ArgumentException("Usuário não informado.")
    End If
    Try
      With strSQL
        .AppendLine("SELECT *")
        .AppendLine("FROM ( ")
        .AppendLine(MontaConsultaParcelasDVQ(loginUsr, True, empresa_obras, numeroproc, fornecedor, notafiscal, ""))
        If (Not inicial = "") Then .AppendLine(String.Format(" AND DtPagParc_Proc >= '{0}' AND DtPagParc_Proc <= '{1}'", Replace(inicial, "'", "''"), Replace(final, "'", "''")))
        .AppendLine(" ) AS Dados_Proc ")
        ' Company and work are both compared as quoted text on the outer derived table. This
        ' happens after the builder has applied its own empresa_obras filtering.
        .AppendLine(String.Format("WHERE empresa_proc = '{0}' AND Obra_Proc = '{1}'", Replace(empresa, "'", "''"), Replace(obra, "'", "''")))
      End With

      Return objParcProc.LoadSqlRecordset(strSQL.ToString)
    Catch excpt As System.Exception
      Throw
    Finally
      If Not (strSQL Is Nothing) Then
        strSQL = Nothing
      End If
      If Not (objParcProc Is Nothing) Then
        objParcProc = Nothing
      End If
      If Not (objRs Is Nothing) Then
        objRs = Nothing
      End If
    End Try
  End Function

  ''' <summary>
  ''' Returns SQL, without running it, for the grouped totals of one company and work, with an
  ''' optional exact payment date. No row window is applied, so every grouped row comes back
  ''' carrying its RowN and the overall Total.
  ''' </summary>
  Public Function ConsultarParcelasDVQAgrupadoPorEmpresaEObraPaginada(loginUsr As String, empresa As Integer, obra As String, empresa_obras As String, Optional data As String = "") As String
    Dim strSQL As New StringBuilder
    Dim objParcProc As New Parc_Proc
    Dim objRs As New Recordset
    If String.IsNullOrEmpty(loginUsr) Then
      Throw New ArgumentException("Usuário não informado.")
    End If
    Try
      With strSQL
        .AppendLine("SELECT")

        .AppendLine("Dados_Proc.Empresa_Proc AS codigo_empresa,")
        .AppendLine("Dados_Proc.Desc_emp AS nome_empresa,")
        .AppendLine("Dados_Proc.Obra_Proc AS codigo_obra,")
        .AppendLine("Descr_obr AS nome_obra,")
        .AppendLine("COUNT(*) AS quant_parcelas,")
        .AppendLine("ROW_NUMBER() OVER(ORDER BY Dados_Proc.Empresa_Proc,Dados_Proc.Obra_Proc ASC) AS RowN, ")
        .AppendLine("COUNT(*) OVER() AS Total,")
        .AppendLine("SUM(ValorParc_Proc) AS valor_total")

        .AppendLine("FROM ( ")
        .AppendLine(MontaConsultaParcelasDVQ(loginUsr, True, empresa_obras, 0, "", 0, ""))
        If (Not data = "") Then .AppendLine(String.Format(" AND DtPagParc_Proc = '{0}'", Replace(data, "'", "''")))
        .AppendLine(" ) AS Dados_Proc ")
        ' empresa is an Integer, so it is written as digits inside the quotes, while obra has its
        ' quotes doubled. The WHERE comes before GROUP BY, so it filters installments before they
        ' are counted and summed.
        .AppendLine(String.Format("where empresa_proc = '{0}' AND Obra_Proc = '{1}'", empresa, Replace(obra, "'", "''")))
        .AppendLine(" GROUP BY Dados_Proc.Empresa_Proc, Dados_Proc.Obra_Proc, Dados_Proc.Desc_emp, Descr_obr")
      End With

      Return strSQL.ToString
    Catch excpt As System.Exception
      Throw
    Finally
      If Not (strSQL Is Nothing) Then
        strSQL = Nothing
      End If
      If Not (objParcProc Is Nothing) Then
        objParcProc = Nothing
      End If
      If Not (objRs Is Nothing) Then
        objRs = Nothing
      End If
    End Try
  End Function

  ''' <summary>
  ''' Função que consulta as parcelas de um processo de pagamento.
  ''' </summary>
  ''' <param name="loginUsr">Usuário logado no sistema.</param>
  ''' <param name="Empresa">Código da empresa do Processo de Pagamento.</param>
  ''' <param name="Obra">Código da obra do Processo de Pagamento</param>
  ''' <param name="NumeroProcesso">Número do Processo.</param>
  Public Function ConsultarDVQParcelasPorProcesso(loginUsr As String, Optional Empresa As Integer = 0, Optional Obra As String = "", Optional NumeroProcesso As String = "", Optional empresaObra As String = "") As Recordset
    Dim strSQL As New StringBuilder
    Dim objParcProc As New Parc_Proc
    Dim objRs As New Recordset

    ' The method has two modes. With empresaObra empty, Empresa, Obra and NumeroProcesso are all
    ' required and form the outer WHERE. With empresaObra set, all three checks are skipped, and
    ' the only narrowing is what the builder applies for empresaObra.
    If (String.IsNullOrEmpty(loginUsr)) Then
      Throw New ArgumentException("Usuário não informado.")
    ElseIf (Empresa = 0) And (empresaObra = "") Then
      Throw New ArgumentException("Empresa não informada.")
    ElseIf (String.IsNullOrEmpty(Obra)) And (empresaObra = "") Then
      Throw New ArgumentException("Obra não informada.")
    ElseIf (empresaObra = "") AndAlso (String.IsNullOrEmpty(NumeroProcesso)) Then
      Throw New ArgumentException("Numero do processo não informado.")
    End If

    Try
      With strSQL
        .AppendLine("SELECT * FROM ( ")
        .AppendLine(MontaConsultaParcelasDVQ(loginUsr, True, empresaObra, 0, "", 0, ""))
        .AppendLine(" ) AS Dados_Proc")

        If (empresaObra = "") Then
          ' NumeroProcesso may hold a comma list; for example, "5, 9" becomes Num_Proc in ( 5,9 ).
          ' AppendFormat adds no line break, but the ORDER BY text starts with spaces, so the
          ' clauses stay separated.
          .AppendFormat(" WHERE Empresa_Proc = {0} AND Obra_Proc = '{1}' AND Num_Proc in ( {2} ) ", Empresa, Replace(Obra, "'", "''"), MontarListaNumeros(NumeroProcesso))
        End If
        .AppendLine("  ORDER BY Dados_Proc.Empresa_Proc, Dados_Proc.Obra_proc, Dados_Proc.Num_Proc")
      End With

      Return objParcProc.LoadSqlRecordset(strSQL.ToString)
    Catch excpt As System.Exception
      Throw
    Finally
      If Not (strSQL Is Nothing) Then
        strSQL = Nothing
      End If
      If Not (objParcProc Is Nothing) Then
        objParcProc = Nothing
      End If
      If Not (objRs Is Nothing) Then
        objRs = Nothing
      End If
    End Try
  End Function

  ''' <summary>
  ''' Normalises a comma-separated list of whole numbers for an SQL IN list. Each part is trimmed,
  ''' parsed as a Long with invariant culture (a leading sign is allowed) and written back, so " 12
  ''' , 7" becomes "12,7". Any non-numeric or empty part raises ArgumentException, including an
  ''' empty input string or a trailing comma.
  ''' </summary>
  Private Shared Function MontarListaNumeros(lista As String) As String
    Dim partes As String() = lista.Split(","c)
    For i As Integer = 0 To partes.Length - 1
      Dim numero As Long
      If Not Long.TryParse(partes(i).Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, numero) Then
        Throw New ArgumentException("Numero do processo inválido.")
      End If
      partes(i) = numero.ToString(System.Globalization.CultureInfo.InvariantCulture)
    Next
    Return String.Join(",", partes)
  End Function

  ''' <summary>
  ''' Fetches a single installment by company, work, process and installment number.
  ''' ArgumentException is raised first if the login or work is empty, or if any of the three
  ''' numbers is 0. The builder gets no company/work list, so the outer WHERE does all the
  ''' narrowing.
  ''' </summary>
  Public Function ConsultarDVQPorParcela(loginUsr As String, Empresa As Integer, Obra As String, NumeroProcesso As Integer, numeroParcela As Integer) As Recordset

    Dim strSQL As New StringBuilder
    Dim objParcProc As New Parc_Proc
    Dim objRs As New Recordset

    If (String.IsNullOrEmpty(loginUsr)) Then
      Throw New ArgumentException("Usuário não informado.")
    ElseIf (Empresa = 0) Then
      Throw New ArgumentException("Empresa não informada.")
    ElseIf (String.IsNullOrEmpty(Obra)) Then
      Throw New ArgumentException("Obra não informada.")
    ElseIf (NumeroProcesso = 0) Then
      Throw New ArgumentException("Numero do processo não informado.")
    ElseIf (numeroParcela = 0) Then
      Throw New ArgumentException("Numero da parcela não informado.")
    End If

    Try
      With strSQL
        .AppendLine("SELECT * FROM ( ")
        .AppendLine(MontaConsultaParcelasDVQ(loginUsr, True, "", 0, "", 0, ""))
        .AppendLine(" ) AS Dados_Proc")
        .AppendFormat(" WHERE Empresa_Proc = {0} AND Obra_Proc = '{1}' AND Num_Proc = {2} AND NumParc_Proc = {3} ",
                      Empresa, Replace(Obra, "'", "''"), NumeroProcesso, numeroParcela)
        .AppendLine("  ORDER BY Dados_Proc.Empresa_Proc, Dados_Proc.Obra_proc, Dados_Proc.Num_Proc")
      End With

      Return objParcProc.LoadSqlRecordset(strSQL.ToString)
    Catch excpt As System.Exception
      Throw
    Finally
      If Not (strSQL Is Nothing) Then
        strSQL = Nothing
      End If
      If Not (objParcProc Is Nothing) Then
        objParcProc = Nothing
      End If
      If Not (objRs Is Nothing) Then
        objRs = Nothing
      End If
    End Try
  End Function
  ''' <summary>
  ''' Loads the items of one process together with their CAP description and a product description.
  ''' The product description comes from InsumosGeral and Composicoes combined. Unlike the
  ''' installment queries, this method takes no login and checks none.
  ''' </summary>
  Public Function ConsultarItensProcessosPagamento(codigoEmpresa As Integer, codigoObras As String,
                                                   numeroProcesso As Integer) As Recordset
    Dim strSQL As New StringBuilder
    Dim objItensProc As New Itens_Proc

    With strSQL
      .Append("SELECT *, SubTotal_Item, Total_Item , Desc_cger, InsumosGeral.Descr_ins")
      .Append(" FROM ITENS_PROC LEFT JOIN CAP ON Codigo_cger = CapInsProc_Item")
      ' The UNION puts both catalogs under the names Cod_ins and Descr_ins, so a single LEFT JOIN
      ' serves both. UNION also drops duplicate code/description pairs. Items with no match keep
      ' NULL descriptions.
      .Append("   LEFT JOIN ( SELECT Cod_ins, Descr_ins FROM InsumosGeral ")
      .Append("               UNION ")
      .Append("               SELECT Cod_comp AS Cod_ins, Descr_comp  AS Descr_ins FROM Composicoes ")
      .Append("  ) AS InsumosGeral ")
      .Append("  ON  Cod_ins = CodInsProc_Item ")
      ' Process and company numbers are appended as digits through ToString; only the work code is
      ' quoted.
      .Append(" WHERE NumProc_Item = " & numeroProcesso.ToString)
      .Append(" AND ObraProc_Item = '" & Replace(codigoObras.ToString, "'", "''") & "'")
      .Append(" AND Empresa_Item = " & codigoEmpresa.ToString)
    End With
    Return objItensProc.LoadSqlRecordset(strSQL.ToString)
  End Function

  ''' <summary>
  ''' Método que carrega os itens de um processo.
  ''' </summary>
  ''' <param name="empresa">Código da empresa do processo.</param>
  ''' <param name="obra">Código da obra do processo.</param>
  ''' <param name="processo">Número do processo.</param>
  ''' <returns>Retorna um Business entity de itens do processo.</returns>
  Public Function ConsultarItensProc(empresa As Integer, obra As String, processo As Integer) As Talledex.UAU.Repositorio.Itens_Proc
    Try
      Dim ItensProcesso As New Talledex.UAU.Repositorio.Itens_Proc

      ' Descricao takes Descr_ins when the item matched InsumosGeral and otherwise falls back to
      ' Descr_comp from Composicoes. One column thus carries the description from whichever
      ' catalog holds the code.
      ItensProcesso.Query.AddResultExpression("CASE WHEN Descr_ins Is NULL THEN Descr_comp ELSE Descr_ins END", "Descricao")

      ' Both joins are LEFT and keyed on CodInsProc_Item. Items found in neither catalog are still
      ' loaded, with a NULL Descricao.
      ItensProcesso.Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LeftJoin)
      ItensProcesso.Joins("InsumosGeral").CodInsProc_Item.JoinColumn = "Cod_ins"

      ItensProcesso.Joins.Add("Composicoes", JoinParameter.enumJoinType.LeftJoin)
      ItensProcesso.Joins("Composicoes").CodInsProc_Item.JoinColumn = "Cod_comp"

      ' The three Where values select a process by company, work and number. Query.Load then runs
      ' the query and fills the entity that is returned.
      ItensProcesso.Where.Empresa_item.Value = empresa
      ItensProcesso.Where.ObraProc_Item.Value = obra
      ItensProcesso.Where.NumProc_Item.Value = processo

      ItensProcesso.Query.Load()

      Return ItensProcesso
    Catch excpt As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Método que carrega os itens de um processo.
  ''' </summary>
  ''' <returns>Retorna um Business entity de itens do processo.</returns>
  Public Function ConsultarItensProc(chaveProcessos As String) As Talledex.UAU.Repositorio.Itens_Proc
    Try
      Dim ItensProcesso As New Talledex.UAU.Repositorio.Itens_Proc
      Dim consulta As String

      ' Fn_ListEmpObrNum receives chaveProcessos and ',' as a single quoted literal, after the
      ' key's quotes are doubled. The INNER JOIN keeps only items whose company, work and process
      ' match that function's Empresa, Obra and Numero columns.
      consulta = String.Format(
                      "SELECT itens_proc.*, CASE WHEN ig.Descr_ins IS NULL THEN c.Descr_comp ELSE ig.Descr_ins END AS descricao
                      FROM Itens_Proc
                    LEFT JOIN InsumosGeral AS ig
                    ON ig.Cod_ins = CodInsProc_Item
                    LEFT JOIN Composicoes AS c
                    ON c.Cod_comp = CodInsProc_Item
                     INNER JOIN Fn_ListEmpObrNum ('{0}', ',' ) AS EmpresaObraProc ON Empresa_item = Empresa AND ObraProc_item = Obra AND NumProc_item = Numero",
                    Replace(chaveProcessos, "'", "''"))

      ItensProcesso.CarregarConsulta(consulta)

      Return ItensProcesso
    Catch excpt As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Método que consulta os itens de um processo conforme os parâmetros informados.
  ''' </summary>
  ''' <param name="empresa">Código da empresa do processo.</param>
  ''' <param name="obra">Código da obra do processo.</param>
  ''' <param name="processo">Número do processo.</param>
  ''' <returns>Retorna um business entity com os itens do processo, número da aplicação, Entrada e serviço.</returns>
  Public Function ConsultarItensDoProcesso(empresa As Integer, obra As String, processo As Integer) As Talledex.UAU.Repositorio.Itens_Proc

    Dim ItensProcesso As New Talledex.UAU.Repositorio.Itens_Proc

    Try

      With ItensProcesso

        Dim consultaCodigoAplicacao As String

        ' Itens.* brings the Codigo and NumAplicacao columns of the derived table joined as itens.
        ' The two EmpFiscal columns add the company's own application numbers, which
        ' EmpresaOuItemPossuiNumAplicacao uses as a fallback.
        .Query.AddResultExpression("Itens.*")
        .Query.AddResultExpression("EmpFiscal.NumApiEntradaServ_efisc")
        .Query.AddResultExpression("EmpFiscal.NumApiEntrada_efisc")

        ' Merges insumo and composition codes, with their application numbers, into one
        ' Codigo/NumAplicacao list so that a single join covers both catalogs.
        consultaCodigoAplicacao = " SELECT InsumosGeral.Cod_ins AS Codigo, " & _
                                                "InsumosGeral.NumApi_ins AS NumAplicacao " & _
                                               "FROM   InsumosGeral " & _
                                               "  UNION " & _
                                               " SELECT Composicoes.Cod_comp AS Codigo, Composicoes.NumApi_comp AS NumAplicacao " & _
                                               " FROM   Composicoes "

        ' This is an INNER JOIN, so an item whose code is in neither catalog is left out of the
        ' result and is never checked by EmpresaOuItemPossuiNumAplicacao.
        .Joins.Add(consultaCodigoAplicacao, "itens", JoinParameter.enumJoinType.InnerJoin, True)
        .Joins("itens").CodInsProc_Item.JoinColumn = "Codigo"

        ' Empresas is joined as INNER, and EmpFiscal is chained to it as a LEFT JOIN on Codigo_emp
        ' = Empresa_efisc. A company with no fiscal row therefore still returns its items, with
        ' NULL fiscal application numbers.
        .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
        .Joins("Empresas").Empresa_item.JoinColumn = "Codigo_emp"

        .Joins.Add("EmpFiscal", JoinParameter.enumJoinType.LeftJoin)
        .Joins("EmpFiscal").AddJoinCondition(.Joins("Empresas"), Repositorio.Empresas.Parameters.Codigo_emp, WhereParameter.Operand.Equal) _
                           .JoinColumn = "Empresa_efisc"


        .Where.Empresa_item.Value = empresa
        .Where.ObraProc_Item.Value = obra
        .Where.NumProc_Item.Value = processo

        .Query.Load()

      End With

      Return ItensProcesso

    Catch excpt As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Método que verifica se sua empresa ou item possui número de aplicação para entradas e serviço.
  ''' </summary>
  ''' <param name="empresa">Código da empresa do processo.</param>
  ''' <param name="obra">Código da obra do obra.</param>
  ''' <param name="processo">Número do processo.</param>
  Public Function EmpresaOuItemPossuiNumAplicacao(empresa As Integer, obra As String, processo As Integer) As String

    Dim ItensProcesso As New Talledex.UAU.Repositorio.Itens_Proc()
    Dim mensagem As String = String.Empty
    Dim enumNF As New EnumeradorTipoNF

    Try

      ' Returns one message line per item that lacks an application number of its own and where
      ' neither of the company's two numbers is set. An empty string means every loaded item has
      ' at least one of the three.
      ItensProcesso = Me.ConsultarItensDoProcesso(empresa, obra, processo)

      While Not ItensProcesso.DefaultView.EOF
        ' Appending "" turns a database null into an empty string, so null and blank values both
        ' count as missing. The mix of And and AndAlso still requires all three values to be empty
        ' before a line is added.
        If ItensProcesso.DefaultView.Fields("NumApiEntrada_efisc").Value & "" = "" _
           And ItensProcesso.DefaultView.Fields("NumApiEntradaServ_efisc").Value & "" = "" _
           AndAlso ItensProcesso.DefaultView.Fields("NumAplicacao").Value & "" = "" Then

          mensagem = mensagem & "O número da aplicação não está configurado no cadastro do produto (insumo ou composição) [" _
                              & ItensProcesso.DefaultView.Fields("Codigo").Value & "] nem no cadastro da empresa." & vbNewLine
        End If

        ' MoveNext advances the same view whose EOF ends the loop; without it the loop would never
        ' finish.
        ItensProcesso.MoveNext()
      End While

      Return mensagem

    Catch excpt As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Sets or clears the payment observation of one installment after checking the user's change
  ''' permission on FIANALISE. It returns False without touching the data when that permission is
  ''' missing. Otherwise it returns True after the update runs, whether or not a row matched.
  ''' </summary>
  Public Function AlterarProcessoPagamentoObservacao(LoginUsr As String, codigoEmpresa As Integer, codigoObra As String,
                                               numeroProcesso As Integer, numeroParcela As Integer,
                                               observacao As String) As Boolean
    Dim strSQL As New StringBuilder
    Dim objParcProc As New Parc_Proc
    Dim objGerPermissoes As New GerPermissoes
    Try
      'Validando se o usuário possui permissão de alterar registro no componente
      'de cadastro de Processos de Pagamento.
      If Not objGerPermissoes.PossuiPermissao(LoginUsr, "FIANALISE", EnumPermissaoUAU.Alteracao) Then
        Return False
      End If

      With strSQL
        .Append("UPDATE Parc_Proc")
        ' A blank or whitespace-only observacao stores NULL. Otherwise the untrimmed text goes
        ' through MetodosGerais.TrocarCaracteresEspeciais and is then quoted. IIf evaluates both
        ' branches, so that call runs even for blank input. A Nothing observacao fails at Trim.
        .Append(" SET ObsPag_Proc = " & IIf(observacao.Trim.Equals(""), "NULL", "'" & MetodosGerais.TrocarCaracteresEspeciais(observacao) & "'"))
        .Append(" WHERE Empresa_proc = " & codigoEmpresa)
        .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
        .Append(" AND Num_Proc = " & numeroProcesso)
        .Append(" AND NumParc_Proc = " & numeroParcela)
      End With

      ' The UPDATE runs as plain command text, and the Catch rethrows any database error unchanged
      ' to the caller.
      objParcProc.ExecuteSql(strSQL.ToString, , CommandTypeEnum.adCmdText)
      Return True
    Catch excpt As System.Exception
      Throw
    Finally
      If Not (strSQL Is Nothing) Then
        strSQL = Nothing
      End If
      If Not (objGerPermissoes Is Nothing) Then
        objGerPermissoes = Nothing
      End If
      If Not (objParcProc Is Nothing) Then
        objParcProc = Nothing
      End If
    End Try
  End Function

End Class
