' Builds SQL for employee loans (EmprestimoFunc) and their installment movements, and runs some of
' it. Some methods run the query themselves and return a loaded EmprestimoFunc, through Query.Load
' or LoadFromSqlRepository. Others only return SQL text for a caller to run. The three installment
' searches share one join chain: EmprestimoMovFunc to EmprestimoFunc on loan number, employee and
' code, then to MovFunc on employee and movement number. They count an installment as not yet
' calculated when neither Calculo nor CalculoMes has a row for its employee and month. Each Catch
' here only rethrows, so errors reach the caller unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerEmprestimoFunc

    ''' <summary>
    ''' Método que consulta os Empréstimos de Funcionários.
    ''' </summary>
    ''' <returns>EmprestimoFunc. </returns>
    ''' <remarks>
    ''' Data: 07/08/2008
    ''' DO - 0481-2016
    ''' </remarks>
    Public Function ConsultarEmprestimoFunc() As EmprestimoFunc
        ' No Where values are set before Query.Load, so this method adds no filter and loads
        ' whatever the object's default query returns.
        Dim objEmprestimoFunc As New EmprestimoFunc
        Try
            objEmprestimoFunc.Query.Load("AND")
            Return objEmprestimoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the fixed column name "EnTipoEmprestimo" as an Object; callers get the name only,
    ''' not a value read from the database.
    ''' </summary>
    Public Function RetornarNomeEnumColuna() As Object
        Return "EnTipoEmprestimo"
    End Function

    ''' <summary>
    ''' Esta função retorna o próximo número de empréstimo de um funcionário específico.
    ''' </summary>
    ''' <param name="capRH">
    ''' Número da capacitação do funcionário
    ''' </param>    
    Private Function RetornaProximoNumero(ByVal capRH As Int32) As Int32

        Try
            ' Finds the next free loan number for one employee by reading that employee's current
            ' highest Num_timo.
            Dim objEmprestimoFunc As New EmprestimoFunc

            With objEmprestimoFunc
                .Where.NumCapRH_timo.Value = capRH
                ' The descending order puts the highest loan number in the first row, and that row
                ' is the one read on the next lines.
                .Query.AddOrderBy("Num_timo", WhereParameter.Dir.DESC)
                .Query.Load("AND")

                If objEmprestimoFunc.RowCount > 0 Then
                    ' Example: if the employee has loans numbered 3, 7 and 5, they load as 7, 5,
                    ' 3, and the result is 8. Numbers are scoped per employee, so another
                    ' employee's loans don't affect the count.
                    Return .Num_timo + 1
                Else
                    ' An employee with no loans yet starts at 1.
                    Return 1
                End If

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que consulta no banco de dados as parcelas do empréstimo que ainda não foram
    ''' calculadas na folha de pagamento.
    ''' </summary>
    ''' <returns>Um objeto de EmprestimoFunc com os dados preenchidos.</returns>
    Private Function ConsultarParcelasDoEmprestimoNaoPagas(codRH As Integer, numeroEmprestimo As Long, codProvDesc As Integer) As EmprestimoFunc

        ' The query is built as text and run through LoadFromSqlRepository, so the returned object
        ' carries every column of the joined tables (SELECT *), not just EmprestimoFunc's.
        Dim sql As New System.Text.StringBuilder
        Dim objEmprestimoFunc As New EmprestimoFunc

        Try
            sql.AppendLine("SELECT *")
            sql.AppendLine("FROM EmprestimoMovFunc")
            sql.AppendLine("INNER JOIN EmprestimoFunc")
            ' EmprestimoMovFunc links to its loan through a three-part key: number, employee and
            ' provento/desconto code. Dropping any part would pair movements with other loans of
            ' the same employee.
            sql.AppendLine("    ON EmprestimoFunc.Num_timo = EmprestimoMovFunc.NumEmprestimo_EmpFunc")
            sql.AppendLine("    AND EmprestimoFunc.NumCapRH_timo = EmprestimoMovFunc.NumCapRH_EmpFunc")
            sql.AppendLine("    AND EmprestimoFunc.CodProvDesc_timo = EmprestimoMovFunc.CodProvDesc_EmpFunc")
            sql.AppendLine("INNER JOIN MovFunc")
            sql.AppendLine("    ON EmprestimoMovFunc.NumCapRH_EmpFunc = MovFunc.NumCapRH_MovF")
            sql.AppendLine("    AND EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF")
            ' The Calculo and CalculoMes joins match on the exact date in MesMov_MovF. A
            ' calculation stored with any other date in the same month doesn't count here, unlike
            ' in RetornaDadosParcelaEmprestimo, which compares year and month.
            sql.AppendLine("LEFT JOIN Calculo c")
            sql.AppendLine("    ON c.numcaprh_cal = movfunc.numcaprh_movf")
            sql.AppendLine("    AND c.datafolha_cal = movfunc.mesmov_movf")
            sql.AppendLine("LEFT JOIN CalculoMes cm")
            sql.AppendLine("    ON cm.numcaprh_calm = movfunc.numcaprh_movf")
            sql.AppendLine("    AND cm.datafolha_calm = movfunc.mesmov_movf")
            ' The three key values are Integer or Long parameters, so String.Format writes them as
            ' plain digits.
            sql.AppendLine(String.Format("WHERE NumCapRH_EmpFunc = {0}", codRH))
            sql.AppendLine(String.Format("    AND NumEmprestimo_EmpFunc = {0}", numeroEmprestimo))
            sql.AppendLine(String.Format("    AND CodProvDesc_EmpFunc = {0}", codProvDesc))
            ' With LEFT JOINs, these two IS NULL tests keep only movements whose month has no
            ' Calculo row and no CalculoMes row for the employee. A movement whose month has been
            ' calculated in either table is left out.
            sql.AppendLine("    AND NumCapRH_Cal IS NULL")
            sql.AppendLine("    AND NumCapRH_CalM IS NULL")
            ' The last sort key is the movement number, so the installments of one loan come back
            ' in movement order.
            sql.AppendLine("ORDER BY NumCapRH_EmpFunc, NumEmprestimo_EmpFunc, CodProvDesc_EmpFunc, NumMovF_EmpFunc")

            objEmprestimoFunc.LoadFromSqlRepository(sql.ToString)

            Return objEmprestimoFunc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método que fará consulta ao banco de dados e retornará todas as parcelas do empréstimo que ainda não foram 
    ''' descontadas, a partir de uma data específica.
    ''' 
    ''' Parâmetros exemplo de uso:
    ''' codRh = 1000
    ''' numeroEmp = 340001
    ''' codProv = 1539
    ''' mesInicioBusca = 01/2021
    ''' </summary>
    ''' <param name="codRH">Código de registro do funcionário.</param>
    ''' <param name="numeroEmprestimo">Número do empréstimo.</param>
    ''' <param name="codProvDesc">Código da provento/desconto do empréstimo.</param>
    ''' <param name="mesInicioBusca">Mês de referência para a busca das parcelas do empréstimo.</param>
    ''' <returns>Um objeto de EmprestimoFunc com as parcelas que foram retornadas pela consulta.</returns>
    Private Function ConsultarParcelasDoEmprestimoNaoPagasDesdeMes(codRH As Integer, numeroEmprestimo As Long, codProvDesc As Integer, mesInicioBusca As Date) As EmprestimoFunc
        ' Same join chain and "not calculated" rule as ConsultarParcelasDoEmprestimoNaoPagas, plus
        ' a lower bound on the movement month.
        Dim sql As New System.Text.StringBuilder
        Dim objEmprestimoFunc As New EmprestimoFunc

        Try
            sql.AppendLine("SELECT *")
            sql.AppendLine("FROM EmprestimoMovFunc")
            sql.AppendLine("INNER JOIN EmprestimoFunc")
            sql.AppendLine("    ON EmprestimoFunc.Num_timo = EmprestimoMovFunc.NumEmprestimo_EmpFunc")
            sql.AppendLine("    AND EmprestimoFunc.NumCapRH_timo = EmprestimoMovFunc.NumCapRH_EmpFunc")
            sql.AppendLine("    AND EmprestimoFunc.CodProvDesc_timo = EmprestimoMovFunc.CodProvDesc_EmpFunc")
            sql.AppendLine("INNER JOIN MovFunc")
            sql.AppendLine("    ON EmprestimoMovFunc.NumCapRH_EmpFunc = MovFunc.NumCapRH_MovF")
            sql.AppendLine("    AND EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF")
            sql.AppendLine("LEFT JOIN Calculo c")
            sql.AppendLine("    ON c.numcaprh_cal = movfunc.numcaprh_movf")
            sql.AppendLine("    AND c.datafolha_cal = movfunc.mesmov_movf")
            sql.AppendLine("LEFT JOIN CalculoMes cm")
            sql.AppendLine("    ON cm.numcaprh_calm = movfunc.numcaprh_movf")
            sql.AppendLine("    AND cm.datafolha_calm = movfunc.mesmov_movf")
            sql.AppendLine(String.Format("WHERE NumCapRH_EmpFunc = {0}", codRH))
            sql.AppendLine(String.Format("    AND NumEmprestimo_EmpFunc = {0}", numeroEmprestimo))
            sql.AppendLine(String.Format("    AND CodProvDesc_EmpFunc = {0}", codProvDesc))
            sql.AppendLine("    AND NumCapRH_Cal IS NULL")
            sql.AppendLine("    AND NumCapRH_CalM IS NULL")
            ' Uses >=, so the given month and every later one are included. With mesInicioBusca of
            ' 1 Jan 2021, a pending installment for Dec 2020 is dropped and one for Feb 2021 is
            ' kept. This query has no ORDER BY, so the database picks the row order.
            sql.AppendLine(String.Format("    AND MovFunc.MesMov_MovF >= {0}", MetodosGerais.FormatarDataBD(mesInicioBusca)))

            ' If nothing matches, the object is returned with no rows rather than Nothing.
            objEmprestimoFunc.LoadFromSqlRepository(sql.ToString)

            Return objEmprestimoFunc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que retornará as parcelas que ainda não foram pagas de um empréstimo no mês de referência.
    ''' </summary>
    ''' <param name="codRH">Código de registro do funcionário.</param>
    ''' <param name="numeroEmprestimo">Número do empréstimo.</param>
    ''' <param name="codProvDesc">Código do provento/desconto do empréstimo.</param>
    ''' <param name="mesInicioBusca">Mês de referência para a busca.</param>
    ''' <returns>Um objeto de EmprestimoFunc com as parcelas do mês retornadas pela consulta.</returns>
    Public Function ConsultarParcelasDoEmprestimoNaoPagasNoMes(codRH As Integer, numeroEmprestimo As Long, codProvDesc As Integer, mesInicioBusca As Date) As EmprestimoFunc
        ' Same join chain and "not calculated" rule as the other installment searches, restricted
        ' to a single month.
        Dim sql As New System.Text.StringBuilder
        Dim objEmprestimoFunc As New EmprestimoFunc

        Try
            sql.AppendLine("SELECT *")
            sql.AppendLine("FROM EmprestimoMovFunc")
            sql.AppendLine("INNER JOIN EmprestimoFunc")
            sql.AppendLine("    ON EmprestimoFunc.Num_timo = EmprestimoMovFunc.NumEmprestimo_EmpFunc")
            sql.AppendLine("    AND EmprestimoFunc.NumCapRH_timo = EmprestimoMovFunc.NumCapRH_EmpFunc")
            sql.AppendLine("    AND EmprestimoFunc.CodProvDesc_timo = EmprestimoMovFunc.CodProvDesc_EmpFunc")
            sql.AppendLine("INNER JOIN MovFunc")
            sql.AppendLine("    ON EmprestimoMovFunc.NumCapRH_EmpFunc = MovFunc.NumCapRH_MovF")
            sql.AppendLine("    AND EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF")
            sql.AppendLine("LEFT JOIN Calculo c")
            sql.AppendLine("    ON c.numcaprh_cal = movfunc.numcaprh_movf")
            sql.AppendLine("    AND c.datafolha_cal = movfunc.mesmov_movf")
            sql.AppendLine("LEFT JOIN CalculoMes cm")
            sql.AppendLine("    ON cm.numcaprh_calm = movfunc.numcaprh_movf")
            sql.AppendLine("    AND cm.datafolha_calm = movfunc.mesmov_movf")
            sql.AppendLine(String.Format("WHERE NumCapRH_EmpFunc = {0}", codRH))
            sql.AppendLine(String.Format("    AND NumEmprestimo_EmpFunc = {0}", numeroEmprestimo))
            sql.AppendLine(String.Format("    AND CodProvDesc_EmpFunc = {0}", codProvDesc))
            sql.AppendLine("    AND NumCapRH_Cal IS NULL")
            sql.AppendLine("    AND NumCapRH_CalM IS NULL")
            ' Equality rather than >=. MesMov_MovF must equal the date exactly as
            ' MetodosGerais.FormatarDataBD writes it; a different day in the same month doesn't
            ' match.
            sql.AppendLine(String.Format("    AND MovFunc.MesMov_MovF = {0}", MetodosGerais.FormatarDataBD(mesInicioBusca)))

            objEmprestimoFunc.LoadFromSqlRepository(sql.ToString)

            Return objEmprestimoFunc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a Query de todos os dados do empréstimo que tem origem financeira.
    ''' </summary>
    ''' <param name="capRHFunc">
    ''' Código do Funcionário
    ''' </param>
    ''' <param name="codProvDes">
    ''' Código do provento/desconto de empréstimo
    ''' </param>
    ''' <param name="numEmprestimo">
    ''' Número do empréstimo a ser retornado
    ''' </param>    
    Public Function RetornaQueryDadosDoEmprestimo(capRHFunc As String, codProvDes As String, numEmprestimo As String) As String

        ' Only builds and returns the SQL text; nothing is run against the database here.
        Dim sql As New System.Text.StringBuilder
        ' GerProventoDesconto is used only to produce the LEFT JOIN text for the provento/desconto
        ' lookups appended below.
        Dim objProvDesc As New GerProventoDesconto()

        Try

            sql.AppendLine("SELECT")
            sql.AppendLine("       EmprestimoFunc.Num_timo,EmprestimoFunc.NumCapRH_timo")
            sql.AppendLine("      ,EmprestimoFunc.CodProvDesc_timo,EmprestimoFunc.Valor_timo")
            sql.AppendLine("      ,EmprestimoFunc.ValorCobr_timo,EmprestimoFunc.QtdeParc_timo")
            sql.AppendLine("      ,EmprestimoFunc.ValorParc_timo,EmprestimoFunc.DataInicio_timo")
            sql.AppendLine("      ,EmprestimoFunc.DataFim_timo,EmprestimoFunc.DataCad_timo")
            sql.AppendLine("      ,EmprestimoFunc.UsrCad_timo,EmprestimoFunc.Anexos_timo")
            sql.AppendLine("      ,EmprestimoFunc.EmpresaProc_timo,EmprestimoFunc.NumProc_timo")
            sql.AppendLine("      ,EmprestimoFunc.ObraProc_timo,EmprestimoFunc.CodProvDescAcresc_timo")
            sql.AppendLine("      ,EmprestimoFunc.Tipo_timo,EmprestimoFunc.DataInicioParc_timo")
            sql.AppendLine("      ,EmprestimoFunc.InstitFinanceira_timo,EmprestimoFunc.NumContrato_timo")
            sql.AppendLine("      ,Pessoas.Cod_Pes, Pessoas.Nome_Pes")
            ' Picks one description from the three lookups in fixed precedence. The PDF row is
            ' used if it exists, otherwise the PDE description if it is not null, otherwise PD's.
            sql.AppendLine("      ,CASE")
            sql.AppendLine("           WHEN PDF.CodProvDesc_PD IS NULL THEN")
            sql.AppendLine("               (CASE WHEN PDE.Descricao_PD IS NULL THEN PD.Descricao_PD ELSE PDE.Descricao_PD END)")
            sql.AppendLine("           ELSE PDF.Descricao_PD")
            sql.AppendLine("       END AS Descricao_PD")
            sql.AppendLine("      ,CASE")
            sql.AppendLine("           WHEN PDF.CodProvDesc_PD IS NULL THEN")
            sql.AppendLine("               (CASE WHEN PDE.QtdeValor_PD IS NULL THEN PD.QtdeValor_PD ELSE PDE.QtdeValor_PD END)")
            sql.AppendLine("           ELSE PDF.QtdeValor_PD")
            sql.AppendLine("       END AS QtdeValor_PD")
            sql.AppendLine("      ,CapacitacaoRH.Empresa_CapRH, TipoSal_CapRH, CapacitacaoRh.Obra_CapRh")
            sql.AppendLine("      ,EmprestimoMovFunc.NumMovF_EmpFunc, EmpRH.DataMesFolha_erh, EmpRH.DataUltMes_erh")
            ' Same precedence as Descricao_PD, but over the lookups joined on
            ' CodProvDescAcresc_timo, giving the description of the loan's extra code.
            sql.AppendLine("      ,CASE")
            sql.AppendLine("           WHEN ProvDescF.Descricao_PD IS NULL THEN")
            sql.AppendLine("               (CASE WHEN ProvDescE.Descricao_PD IS NULL THEN ProvDesc.Descricao_PD ELSE ProvDescE.Descricao_PD END)")
            sql.AppendLine("           ELSE ProvDescF.Descricao_PD")
            sql.AppendLine("       END AS DescricaoJuros")
            sql.AppendLine("      ,Bancos.Numero_Banco, Bancos.Nome_Banco")
            sql.AppendLine("FROM EmprestimoFunc")
            sql.AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = EmprestimoFunc.NumCapRH_timo")
            sql.AppendLine("INNER JOIN Pessoas       ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes")
            sql.AppendLine("INNER JOIN EmpRH         ON CapacitacaoRH.Empresa_CapRH = EmpRH.Empresa_Erh")

            ' The aliases passed here (PD, PDE, PDF) must match the ones used in the SELECT above.
            ' Renaming one side without the other breaks the query.
            Dim leftJoin As String = objProvDesc.MontaLeftJoinVwProvDescGeral("EmprestimoFunc.CodProvDesc_timo", "Empresa_CapRH", "EmprestimoFunc.NumCapRH_timo", String.Empty, String.Empty, String.Empty, "PD", "PDE", "PDF", "vwProvDescGeral", True)
            sql.AppendLine(leftJoin)

            ' A second set of the same lookups, this time keyed on CodProvDescAcresc_timo, under
            ' the aliases ProvDesc, ProvDescE and ProvDescF read by DescricaoJuros.
            leftJoin = objProvDesc.MontaLeftJoinVwProvDescGeral("EmprestimoFunc.CodProvDescAcresc_timo", "Empresa_CapRH", "EmprestimoFunc.NumCapRH_timo", String.Empty, String.Empty, String.Empty, "ProvDesc", "ProvDescE", "ProvDescF", "vwProvDescGeral", True)
            sql.AppendLine(leftJoin)

            ' LEFT JOIN to the movements: a loan with several linked movements returns one row per
            ' movement. A loan with none still returns one row, with NumMovF_EmpFunc null.
            sql.AppendLine("LEFT JOIN EmprestimoMovFunc ON EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_Timo")
            sql.AppendLine("     AND EmprestimoMovFunc.NumCapRH_EmpFunc = EmprestimoFunc.NumCapRH_timo")
            sql.AppendLine("     AND EmprestimoMovFunc.CodProvDesc_EmpFunc = EmprestimoFunc.CodProvDesc_Timo")
            ' The bank join is a LEFT JOIN, so a loan without InstitFinanceira_timo, or with an
            ' unknown bank number, still appears, with null bank columns.
            sql.AppendLine("LEFT JOIN Bancos ON Bancos.Numero_Banco = EmprestimoFunc.InstitFinanceira_timo")
            ' The string parameters pass through FormatarNumeroSql first. A value that is not an
            ' integer makes the parse throw, so no query text is returned for it.
            sql.AppendLine(String.Format("WHERE EmprestimoFunc.NumCapRH_timo    = {0}", FormatarNumeroSql(capRHFunc)))
            sql.AppendLine(String.Format("  AND EmprestimoFunc.CodProvDesc_timo = {0}", FormatarNumeroSql(codProvDes)))
            sql.AppendLine(String.Format("  AND EmprestimoFunc.Num_timo         = {0}", FormatarNumeroSql(numEmprestimo)))


            Return sql.ToString()

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Retorna a Query de todos os dados do empréstimo que tem origem financeira.
    ''' </summary>
    ''' <param name="capRHFunc">Código do Funcionário</param>
    ''' <param name="codProvDes">Código do provento/desconto de empréstimo</param>
    ''' <param name="dataInicio">Data de inicio do empréstimo</param>
    ''' <param name="dataFim">Data final do empréstimo</param>
    ''' <returns>Retornar a Query de busca de empréstimos por período</returns>
    Public Function RetornaQueryDadosDoEmprestimoPorPeriodo(capRHFunc As String, codProvDes As Integer, dataInicio As String, dataFim As String) As String

        ' Builds the loan listing in two layers: an inner query resolving codes, descriptions and
        ' the effective company and site, and an outer query that joins Empresas and Obras and
        ' applies the filters.
        Dim objProvDesc As New GerProventoDesconto()
        Dim sql As New System.Text.StringBuilder
        Dim sqlTabFirst As New System.Text.StringBuilder

        ' If both PDE and PDF are null, the PD value is used; otherwise PDF wins over PDE. The
        ' outer WHERE filters on this resolved code.
        sqlTabFirst.AppendLine("SELECT (CASE WHEN PDE.CodProvDesc_PD IS NULL AND PDF.CodProvDesc_PD IS NULL THEN PD.CodProvDesc_PD ELSE (CASE WHEN PDF.CodProvDesc_PD IS NULL THEN PDE.CodProvDesc_PD ELSE PDF.CodProvDesc_PD END) END) AS CodProvDesc_PD")
        sqlTabFirst.AppendLine("    , (CASE WHEN PDE.Descricao_PD IS NULL AND PDF.Descricao_PD IS NULL THEN PD.Descricao_PD ELSE (CASE WHEN PDF.Descricao_PD IS NULL THEN PDE.Descricao_PD ELSE PDF.Descricao_PD END) END) AS Descricao_PD")
        sqlTabFirst.AppendLine("    , Num_timo, NumCapRH_timo, CodProvDesc_timo, Valor_timo, ValorCobr_timo, QtdeParc_timo, ValorParc_timo, DataInicio_timo, DataFim_timo, DataCad_timo, NumProc_timo, UsrCad_timo, Anexos_timo")
        sqlTabFirst.AppendLine("    , Pessoas.Cod_Pes ,Pessoas.Nome_Pes, PesFis.sexo_pf, Num_CapRH, Empresa_CapRH, Obra_CapRH, dtAdimissao_CapRH, CodSitF_CapRH")
        ' Falls back to the employee's own EmpresaProc_CapRh when the loan has none. ObraProc on
        ' the next line does the same, so the outer joins see one effective company and site per
        ' loan.
        sqlTabFirst.AppendLine("    , (CASE WHEN EmpresaProc_timo IS NULL THEN EmpresaProc_CapRh ELSE EmpresaProc_timo END) AS EmpresaProc_timo")
        sqlTabFirst.AppendLine("    , (CASE WHEN ObraProc_timo IS NULL THEN ObraProc_CapRh ELSE ObraProc_timo END ) AS ObraProc_timo")
        sqlTabFirst.AppendLine("    , CodProvDescAcresc_timo, Tipo_timo, DataInicioParc_timo")
        sqlTabFirst.AppendLine("    , (CASE WHEN PDEA.Descricao_PD IS NULL AND PDFA.Descricao_PD IS NULL THEN PDA.Descricao_PD ELSE (CASE WHEN PDFA.Descricao_PD IS NULL THEN PDEA.Descricao_PD ELSE PDFA.Descricao_PD END) END) AS DescProvDescAcresc_timo")
        ' Concatenates bank number and name. When the LEFT JOIN finds no bank, the expression
        ' yields null rather than a partial string.
        sqlTabFirst.AppendLine("    , NumContrato_timo, CAST(Bancos.Numero_banco AS NVARCHAR) + ' - ' + Bancos.Nome_banco AS InstFinanceira")

        sqlTabFirst.AppendLine(" FROM EmprestimoFunc")
        sqlTabFirst.AppendLine("    INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = EmprestimoFunc.NumCapRH_timo")
        sqlTabFirst.AppendLine("    INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")
        ' INNER JOIN to PesFis: only people with a PesFis row appear in the listing.
        sqlTabFirst.AppendLine("    INNER JOIN PesFis ON PesFis.Cod_Pf = Pessoas.Cod_Pes")
        sqlTabFirst.AppendLine("    LEFT JOIN Bancos ON Bancos.Numero_banco = EmprestimoFunc.InstitFinanceira_timo")
        ' The extra "AtInat_PD = 0" condition for each alias is handed to
        ' MontaLeftJoinVwProvDescGeral along with the join. The main-code lookups use PD, PDE and
        ' PDF.
        Dim leftJoin As String = objProvDesc.MontaLeftJoinVwProvDescGeral("CodProvDesc_timo", "Empresa_CapRH", "NumCapRH_timo", "AND PD.AtInat_PD = 0", "AND PDE.AtInat_PD = 0", "AND PDF.AtInat_PD =0", "PD", "PDE", "PDF", "vwProvDescGeral", True)
        sqlTabFirst.AppendLine(leftJoin)

        ' The same lookups for CodProvDescAcresc_timo under PDA, PDEA and PDFA; the SELECT's
        ' DescProvDescAcresc_timo reads these aliases.
        leftJoin = objProvDesc.MontaLeftJoinVwProvDescGeral("CodProvDescAcresc_timo", "Empresa_CapRH", "NumCapRH_timo", "AND PDA.AtInat_PD = 0", "AND PDEA.AtInat_PD = 0", "AND PDFA.AtInat_PD = 0", "PDA", "PDEA", "PDFA", "vwProvDescGeral", True)
        sqlTabFirst.AppendLine(leftJoin)

        ' Wrapping the first query as TAB lets the outer joins and WHERE use the computed columns,
        ' such as EmpresaProc_timo and CodProvDesc_PD, by name.
        sql.AppendLine(" SELECT TAB.*, Empresas.Desc_emp, Obras.Descr_obr FROM (")
        sql.AppendLine(sqlTabFirst.ToString)
        sql.AppendLine(" ) AS TAB")
        sql.AppendLine(" INNER JOIN Empresas ON Empresas.Codigo_emp = TAB.EmpresaProc_timo")
        ' INNER JOINs on the resolved company and site: a loan whose effective company or site is
        ' null, or has no Empresas or Obras row, is dropped from the result.
        sql.AppendLine(" INNER JOIN Obras  ON Obras.Empresa_obr = TAB.EmpresaProc_timo And cod_obr = TAB.ObraProc_timo")
        ' capRHFunc is a comma-separated list of employee numbers. When it is empty the list
        ' becomes the single value 0; otherwise each item is parsed and rewritten by
        ' FormatarListaNumericaSql.
        sql.AppendLine(String.Format(" WHERE Num_CapRH IN ({0})", If(capRHFunc = "", "0", FormatarListaNumericaSql(capRHFunc))))
        ' A codProvDes of zero or less adds no code filter, so every provento/desconto code is
        ' listed.
        If codProvDes > 0 Then
            sql.AppendLine(String.Format(" AND CodProvDesc_PD = {0}", codProvDes))
        End If
        ' The period filter is added only when both dates are given. If either is blank or
        ' whitespace, loans from all start dates are returned.
        If Not String.IsNullOrWhiteSpace(dataInicio) AndAlso Not String.IsNullOrWhiteSpace(dataFim) Then
            ' CDate parses the strings with the current culture and throws on text it cannot read.
            ' BETWEEN is inclusive, so loans starting on either boundary date are included.
            sql.AppendLine(String.Format(" AND DataInicio_timo  BETWEEN  {0} AND {1}", MetodosGerais.FormatarDataBD(CDate(dataInicio), False), MetodosGerais.FormatarDataBD(CDate(dataFim), False)))
        End If
        sql.AppendLine(" ORDER BY Num_timo")

        Return sql.ToString

    End Function

    ''' <summary>
    ''' Example: " 0042 " becomes "42" and "-7" stays "-7". Text with letters, decimals or thousands
    ''' separators makes Long.Parse throw. Invariant culture keeps the output free of
    ''' locale-specific formatting.
    ''' </summary>
    Private Function FormatarNumeroSql(valor As String) As String
        Return Long.Parse(valor.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Function FormatarListaNumericaSql(valores As String) As String
        ' Example: "10, 20,30" becomes "10,20,30", since each part is trimmed by
        ' FormatarNumeroSql. An empty part, as in "10,,20" or a trailing comma, fails to parse and
        ' throws.
        Dim partes As String() = valores.Split(","c)
        For i As Integer = 0 To partes.Length - 1
            partes(i) = FormatarNumeroSql(partes(i))
        Next
        Return String.Join(",", partes)
    End Function

    ''' <summary>
    ''' Returns query text with one row per loan installment month, without a WHERE clause, and does
    ''' not run it.
    ''' </summary>
    Private Function RetornaDadosParcelaEmprestimo() As String
        Dim strSql As New Text.StringBuilder

        Try

            ' TABCOD groups each loan's movements by employee, code, month and loan, keeping the
            ' lowest movement number. So each installment month yields one row, built on that
            ' movement. ValorParcela takes the movement's value only when its code is the loan's
            ' main code, otherwise 0. ValorJuros sums that month's movements under
            ' CodProvDescAcresc_timo linked to the same loan. Total adds ValorParcela and
            ' ValorJuros. EXISTECALC gives the CalculoMes employee number if present, else
            ' Calculo's, else 0. The Calculo joins compare year and month only. VlrJurosOriginal
            ' has no SUM, so more than one matching movement in a month makes that subquery raise
            ' an error.
            strSql.AppendLine(" 
                    SELECT *, (ValorParcela + ValorJuros) AS Total FROM ( 
                        SELECT 0 as Num, MovFunc.*, EmprestimoMovFunc.*,  ISNULL(Calculo.NumCapRH_Cal, 0) AS NumCapRH_Cal, ISNULL(CalculoMes.NumCapRH_CalM, 0) AS NumCapRH_CalM  
                        ,CASE WHEN ISNULL ( CalculoMes.NumCapRH_CalM ,0 )= 0 THEN CASE WHEN ISNULL ( Calculo.NumCapRH_Cal ,0 ) = 0 THEN 0 ELSE Calculo.NumCapRH_Cal END ELSE CalculoMes.NumCapRH_CalM END EXISTECALC
                        , Empresa_CapRH, Obra_CapRH, EmprestimoFunc.CodProvDescAcresc_timo 
                        ,CASE WHEN CodProvDesc_MovF = EmprestimoFunc.CodProvDesc_timo THEN ISNULL(Valor_MovF,0) ELSE 0 END ValorParcela  
   
                        ,ISNULL((SELECT SUM ( TabMovFunc.Valor_MovF ) Valor  
                                FROM   MovFunc AS TabMovFunc  
                                    LEFT JOIN EmprestimoFunc AS TabEmprestimo  
                                        ON  TabEmprestimo.NumCapRH_timo = TabMovFunc.NumCapRH_MovF AND TabEmprestimo.CodProvDescAcresc_timo = TabMovFunc.CodProvDesc_MovF  
                                    INNER JOIN EmprestimoMovFunc AS TabEmprestimoMov  
                                        ON  TabEmprestimoMov.NumEmprestimo_EmpFunc = TabEmprestimo.Num_timo AND TabEmprestimoMov.NumCapRH_EmpFunc = TabEmprestimo.NumCapRH_timo   
                                        AND TabEmprestimoMov.CodProvDesc_EmpFunc = TabEmprestimo.CodProvDesc_Timo AND TabEmprestimoMov.NumMovF_EmpFunc = TabMovFunc.Num_MovF  
                                    WHERE TabMovFunc.NumCapRH_MovF = EmprestimoFunc.NumCapRH_timo AND TabEmprestimo.Num_timo = EmprestimoFunc.Num_timo   
                                        AND TabMovFunc.CodProvDesc_MovF = EmprestimoFunc.CodProvDescAcresc_timo AND TabMovFunc.MesMov_MovF = MovFunc.MesMov_MovF ), 0) AS ValorJuros  
   
                        ,ISNULL((SELECT SUM ( TabMovFunc.Num_MovF ) NumMovJuros  
                                FROM   MovFunc AS TabMovFunc  
                                    LEFT JOIN EmprestimoFunc AS TabEmprestimo  
                                        ON  TabEmprestimo.NumCapRH_timo = TabMovFunc.NumCapRH_MovF AND TabEmprestimo.CodProvDescAcresc_timo = TabMovFunc.CodProvDesc_MovF  
                                    INNER JOIN EmprestimoMovFunc AS TabEmprestimoMov  
                                        ON  TabEmprestimoMov.NumEmprestimo_EmpFunc = TabEmprestimo.Num_timo AND TabEmprestimoMov.NumCapRH_EmpFunc = TabEmprestimo.NumCapRH_timo   
                                        AND TabEmprestimoMov.CodProvDesc_EmpFunc = TabEmprestimo.CodProvDesc_Timo AND TabEmprestimoMov.NumMovF_EmpFunc = TabMovFunc.Num_MovF  
                                    WHERE TabMovFunc.NumCapRH_MovF = EmprestimoFunc.NumCapRH_timo AND TabEmprestimo.Num_timo = EmprestimoFunc.Num_timo   
                                        AND TabMovFunc.CodProvDesc_MovF = EmprestimoFunc.CodProvDescAcresc_timo AND TabMovFunc.MesMov_MovF = MovFunc.MesMov_MovF ), 0) AS NumMovJuros  

                        ,ISNULL((SELECT ( TabEmprestimoMov.ValorParc_EmpFunc ) VlrJurosOriginal  
                                FROM   MovFunc AS TabMovFunc  
                                    LEFT JOIN EmprestimoFunc AS TabEmprestimo  
                                        ON  TabEmprestimo.NumCapRH_timo = TabMovFunc.NumCapRH_MovF AND TabEmprestimo.CodProvDescAcresc_timo = TabMovFunc.CodProvDesc_MovF  
                                    INNER JOIN EmprestimoMovFunc AS TabEmprestimoMov  
                                        ON  TabEmprestimoMov.NumEmprestimo_EmpFunc = TabEmprestimo.Num_timo AND TabEmprestimoMov.NumCapRH_EmpFunc = TabEmprestimo.NumCapRH_timo   
                                        AND TabEmprestimoMov.CodProvDesc_EmpFunc = TabEmprestimo.CodProvDesc_Timo 
										AND TabEmprestimoMov.NumMovF_EmpFunc = TabMovFunc.Num_MovF  
                                    WHERE TabMovFunc.NumCapRH_MovF = EmprestimoFunc.NumCapRH_timo AND TabEmprestimo.Num_timo = EmprestimoFunc.Num_timo   
                                        AND TabMovFunc.CodProvDesc_MovF = EmprestimoFunc.CodProvDescAcresc_timo AND TabMovFunc.MesMov_MovF = MovFunc.MesMov_MovF ), 0) AS VlrJurosOriginal  
                        FROM   MovFunc
                        INNER JOIN ( 
                                SELECT NumCapRH_EmpFunc AS NumCap, CodProvDesc_EmpFunc AS Provento, MesMov_MovF AS MesMov, Num_timo AS NumEmprestimo, Min(Num_MovF) AS NumMovimento 
                                FROM   EmprestimoMovFunc AS TabEmpMov 
                                INNER JOIN EmprestimoFunc AS TabEmp ON  TabEmp.Num_timo = TabEmpMov.NumEmprestimo_EmpFunc 
                                    AND TabEmp.NumCapRH_timo = TabEmpMov.NumCapRH_EmpFunc AND TabEmp.CodProvDesc_timo = TabEmpMov.CodProvDesc_EmpFunc 
                                LEFT JOIN MovFunc AS TabMovFunc ON  TabMovFunc.NumCapRH_MovF = TabEmpMov.NumCapRH_EmpFunc 
                                    AND TabMovFunc.Num_MovF = TabEmpMov.NumMovF_EmpFunc 
                                GROUP BY NumCapRH_EmpFunc, CodProvDesc_EmpFunc, MesMov_MovF, Num_timo 
                        ) TABCOD ON MovFunc.NumCapRH_MovF   = TABCOD.NumCap AND MovFunc.Num_MovF = TABCOD.NumMovimento 
                        INNER JOIN EmprestimoMovFunc ON  EmprestimoMovFunc.NumEmprestimo_EmpFunc = TABCOD.NumEmprestimo 
                                AND EmprestimoMovFunc.NumCapRH_EmpFunc = TABCOD.NumCap AND EmprestimoMovFunc.CodProvDesc_EmpFunc = TABCOD.Provento 
                                AND EmprestimoMovFunc.NumMovF_EmpFunc = TABCOD.NumMovimento 
                        INNER JOIN EmprestimoFunc ON EmprestimoFunc.Num_timo = EmprestimoMovFunc.NumEmprestimo_EmpFunc  
                                AND EmprestimoFunc.NumCapRH_timo = EmprestimoMovFunc.NumCapRH_EmpFunc AND EmprestimoFunc.CodProvDesc_timo = EmprestimoMovFunc.CodProvDesc_EmpFunc      
                        INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = EmprestimoFunc.NumCapRH_timo 
                        LEFT JOIN Calculo ON  Calculo.NumCapRH_Cal = MovFunc.NumCapRH_MovF 
                                AND (YEAR ( Calculo.DataFolha_Cal ) = YEAR ( MovFunc.MesMov_MovF ) AND MONTH ( Calculo.DataFolha_Cal ) = MONTH ( MovFunc.MesMov_MovF )) 
                        LEFT JOIN CalculoMes ON  CalculoMes.NumCapRH_CalM = MovFunc.NumCapRH_MovF  
                                AND (YEAR ( CalculoMes.DataFolha_CalM ) = YEAR ( MovFunc.MesMov_MovF ) AND MONTH ( CalculoMes.DataFolha_CalM ) = MONTH ( MovFunc.MesMov_MovF ))")


            Return strSql.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
