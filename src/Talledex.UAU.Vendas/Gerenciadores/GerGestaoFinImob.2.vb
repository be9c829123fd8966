Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Enumeradores

Namespace Gerenciadores
Partial Public Class GerGestaoFinImob


    ''' <summary>
    ''' Buscar parcelas que ficaram fora do calculo de correção pré-financiamento
    ''' </summary>
    ''' <param name="empresa">Empresa Selecionado</param>
    ''' <param name="obra">Obra Selecionado</param>
    ''' <returns>Retornar as parcelas que ficaram fora do calculo de correção pré-financiamento</returns>
    ''' <remarks>Este método é para buscar parcelas que ficaram fora do calculo de correção pré-financiamento</remarks>
    Public Function ConsultarParcelasPreFinanciamentoDaConfiguracaoDeCorrecao(ByVal empresa As Short, ByVal obra As String) As UAUADODB.Recordset
        Dim config As New Repositorio.ConfigGestaoFinImobParcelasPreFin
        Dim sql As New System.Text.StringBuilder

        Try
            ' The inner join drops configuration rows whose installment type no longer exists in
            ' Parcelas.
            sql.AppendLine("SELECT Empresa_cgpre AS Empresa, Obra_cgpre AS Obra, Parcelas.Tipo_par, Parcelas.Descricao_par, Desconto_cgpre AS Desconto")
            sql.AppendLine("FROM ConfigGestaoFinImobParcelasPreFin")
            sql.AppendLine("INNER JOIN Parcelas")
            sql.AppendLine("    ON  Parcelas.Tipo_par = ConfigGestaoFinImobParcelasPreFin.TipoPar_cgpre")
            ' empresa is a Short and goes in unquoted. obra goes inside a string literal with each
            ' single quote doubled, as in every query of this class.
            sql.AppendLine(String.Format("WHERE Empresa_cgpre = {0} AND Obra_cgpre = '{1}'", empresa, Replace(obra, "'", "''")))

            Return config.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace intact. The
            ' Try block adds no handling of its own.
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Buscar vendas que serão ignorados na gestão financeira por código de empresa e obra
    ''' </summary>
    ''' <param name="empresa">Empresa Selecionado</param>
    ''' <param name="obra">Obra Selecionado</param>
    ''' <returns>Retornar as vendas que serão ignorados na gestão financeira</returns>
    ''' <remarks>Este método é para buscar vendas e IDs configurados</remarks>
    Public Function ConsultarVendasExcecaoConfigEmail(ByVal empresa As Short, ByVal obra As String) As UAUADODB.Recordset
        Dim excecao As New Repositorio.ConfigGestaoFinImobEmailExcecao
        Dim sql As New System.Text.StringBuilder
        Try
            sql.AppendLine("SELECT Num_cgfiee, NumConfig_cgfiee, Empresa_cgfiee, Obra_cgfiee, NumVenda_cgfiee, Obras.descr_obr, Empresas.Desc_emp, ")
            sql.AppendLine("    Vendas.Cliente_Ven, Pessoas.nome_pes ")
            sql.AppendLine("FROM ConfigGestaoFinImobEmailExcecao")
            sql.AppendLine(" INNER JOIN Obras")
            sql.AppendLine("    ON  ConfigGestaoFinImobEmailExcecao.Empresa_cgfiee = Obras.Empresa_obr")
            sql.AppendLine("    AND ConfigGestaoFinImobEmailExcecao.Obra_cgfiee = Obras.cod_obr")
            sql.AppendLine(" INNER JOIN Empresas")
            sql.AppendLine("    ON  Empresas.Codigo_emp = Obras.Empresa_obr")
            sql.AppendLine("  INNER JOIN ( ")
            sql.AppendLine("    SELECT Vendas.Empresa_ven,  Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Cliente_Ven")
            sql.AppendLine("    FROM   Vendas")
            ' The company and project filter is repeated inside each UNION branch, so the derived
            ' table only holds sales of this project. The outer WHERE filters the exception rows
            ' themselves.
            sql.AppendLine(String.Format("    WHERE  Empresa_ven = {0} AND Obra_ven = '{1}'", empresa, Replace(obra, "'", "''")))
            sql.AppendLine("  UNION ")
            sql.AppendLine("     SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec")
            sql.AppendLine("    FROM   VendasRecebidas")
            sql.AppendLine(String.Format("    WHERE  Empresa_vrec = {0} AND Obra_VRec = '{1}' ", empresa, Replace(obra, "'", "''")))
            sql.AppendLine("   ) AS Vendas ")
            sql.AppendLine("  ON  ConfigGestaoFinImobEmailExcecao.Empresa_cgfiee = Vendas.Empresa_ven ")
            sql.AppendLine("  AND ConfigGestaoFinImobEmailExcecao.Obra_cgfiee = Vendas.Obra_Ven ")
            sql.AppendLine("  AND ConfigGestaoFinImobEmailExcecao.NumVenda_cgfiee = Vendas.Num_Ven ")
            sql.AppendLine(" INNER JOIN Pessoas ")
            ' Inner joins here drop an exception row whose sale, project, company or client cannot
            ' be found.
            sql.AppendLine("    ON  Pessoas.cod_pes = Vendas.Cliente_Ven")
            sql.AppendLine(String.Format("WHERE Empresa_cgfiee = {0} AND Obra_cgfiee = '{1}'", empresa, Replace(obra, "'", "''")))

            Return excecao.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Buscar a configuração de envio por e-mail
    ''' </summary>
    ''' <returns>Retornar a configuração de envio por e-mail</returns>
    ''' <remarks>Este método é para buscar a configuração de envio por e-mail</remarks>
    Public Function ConsultarConfiguracoesEnvioEmail() As Repositorio.ConfigGestaoFinImobEmail
        Dim rep As New Repositorio.ConfigGestaoFinImobEmail
        Try
            ' Unlike the other queries, no company or project filter is applied here. The
            ' repository object itself is returned, not a Recordset.
            rep.LoadAll()
            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Buscar vendas para o envio por e-mail do relatório por venda
    ''' </summary>
    ''' <param name="empresa">Empresa Selecionado</param>
    ''' <param name="obra">Obra Selecionado</param>
    ''' <returns>Retornar as vendas que serão enviadas os relatórios por e-mail</returns>
    ''' <remarks>Este método é para buscar as vendas com contrato de financiamento que não estão nas exceções de envio por e-mail</remarks>
    Public Function ConsultarVendasParaEnvioDoRelatorioPorEmail(ByVal empresa As Short, ByVal obra As String) As UAUADODB.Recordset
        Dim config As New Repositorio.ConfigGestaoFinImobEmail
        Dim sql As New System.Text.StringBuilder

        Try
            ' Vendas.* returns the columns of the derived table below. Their names come from the
            ' first UNION branch (the Vendas names), even for rows taken from VendasRecebidas.
            sql.AppendLine("SELECT Vendas.*, VendasFinanciamentoImobiliario.DataAssinatura_vfi, VendasFinanciamentoImobiliario.ValorFinanciado_vfi, ")
            sql.AppendLine("VendasFinanciamentoImobiliario.ValorPreFinanciamento_vfi, Obras.descr_obr, Empresas.Desc_emp, ")
            sql.AppendLine("dbo.fn_IdentificadorUmaLinhaPorVenda(Empresa_ven, Obra_Ven, Num_Ven) AS Identificador, Pessoas.nome_pes ")
            sql.AppendLine(" FROM   (")
            sql.AppendLine("    SELECT Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, ContratoCEF_ven, Cliente_Ven, RetroagirIdx_Ven, Status_Ven, ZerarCorrecaoNegativa_ven ")
            sql.AppendLine("    FROM   Vendas ")
            sql.AppendLine(String.Format("   WHERE  Empresa_ven  = {0}", empresa))
            sql.AppendLine(String.Format("    AND Obra_Ven  = '{0}'", Replace(obra, "'", "''")))
            ' Only sales with ContratoCEF filled in are returned. The same condition has to stay
            ' in both UNION branches, or received sales without a contract would come back.
            sql.AppendLine("    AND ContratoCEF_ven IS NOT NULL ")
            sql.AppendLine("    UNION ")
            sql.AppendLine("    SELECT Empresa_vrec, Obra_VRec, Num_VRec, Data_VRec, ContratoCEF_vrec, Cliente_VRec,  RetroagirIdx_VRec, Status_VRec, ZerarCorrecaoNegativa_vrec ")
            sql.AppendLine("    FROM   VendasRecebidas ")
            sql.AppendLine(String.Format("     WHERE  Empresa_vrec  = {0}", empresa))
            sql.AppendLine(String.Format("    AND Obra_VRec     = '{0}'", Replace(obra, "'", "''")))
            sql.AppendLine("    AND ContratoCEF_vrec IS NOT NULL")
            sql.AppendLine(") AS Vendas ")
            ' LEFT JOIN keeps sales that have a CEF contract but no VendasFinanciamentoImobiliario
            ' row. For those sales, the signing date and financed values come back Null.
            sql.AppendLine("     LEFT JOIN VendasFinanciamentoImobiliario ")
            sql.AppendLine("        ON  Vendas.Empresa_ven = VendasFinanciamentoImobiliario.Empresa_vfi ")
            sql.AppendLine("        AND Vendas.Obra_Ven = VendasFinanciamentoImobiliario.Obra_vfi ")
            sql.AppendLine("        AND Vendas.Num_Ven = VendasFinanciamentoImobiliario.NumVen_vfi ")
            sql.AppendLine("    INNER JOIN Obras ")
            sql.AppendLine("        ON  Vendas.Empresa_ven = Obras.Empresa_obr ")
            sql.AppendLine("        AND Vendas.Obra_Ven = Obras.cod_obr ")
            sql.AppendLine("    INNER JOIN Empresas ")
            sql.AppendLine("        ON  Empresas.Codigo_emp = Obras.Empresa_obr ")
            sql.AppendLine("     INNER JOIN Pessoas ")
            sql.AppendLine("        ON Pessoas.cod_pes = Vendas.Cliente_Ven ")
            ' Sales listed in ConfigGestaoFinImobEmailExcecao are dropped here, so adding an
            ' exception row removes that sale from this result without changing the query. Sales
            ' with status 1 are also excluded.
            sql.AppendLine("WHERE  NOT EXISTS ( ")
            sql.AppendLine("    SELECT * FROM   ConfigGestaoFinImobEmailExcecao ")
            sql.AppendLine("    where  Vendas.Empresa_ven = ConfigGestaoFinImobEmailExcecao.Empresa_cgfiee ")
            sql.AppendLine("    AND Vendas.Obra_Ven = ConfigGestaoFinImobEmailExcecao.Obra_cgfiee ")
            sql.AppendLine("    AND Vendas.Num_Ven = ConfigGestaoFinImobEmailExcecao.NumVenda_cgfiee ")
            sql.AppendLine(") AND Vendas.Status_Ven <> 1")

            Return config.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Buscar parcelas que ficaram fora do calculo de correção pós-financiamento
    ''' </summary>
    ''' <param name="empresa">Empresa Selecionado</param>
    ''' <param name="obra">Obra Selecionado</param>
    ''' <returns>Retornar as parcelas que ficaram fora do calculo de correção pós-financiamento</returns>
    ''' <remarks>Este método é para buscar parcelas que ficaram fora do calculo de correção pós-financiamento</remarks>
    Public Function ConsultarParcelasPosFinanciamentoDaConfiguracaoDeCorrecao(ByVal empresa As Short, ByVal obra As String) As UAUADODB.Recordset
        Dim config As New Repositorio.ConfigGestaoFinImobParcelasPosFin
        Dim sql As New System.Text.StringBuilder

        Try
            ' Unlike the pre-financing query, this one also returns ParticipaCalculo_cgpos as
            ' Calculo.
            sql.AppendLine("SELECT Empresa_cgpos AS Empresa, Obra_cgpos AS Obra, Parcelas.Tipo_par, Parcelas.Descricao_par, Desconto_cgpos AS Desconto, ParticipaCalculo_cgpos AS Calculo ")
            sql.AppendLine("FROM ConfigGestaoFinImobParcelasPosFin ")
            sql.AppendLine("INNER JOIN Parcelas ")
            sql.AppendLine("    ON  Parcelas.Tipo_par = ConfigGestaoFinImobParcelasPosFin.TipoPar_cgpos")
            sql.AppendLine(String.Format("WHERE Empresa_cgpos = {0} AND Obra_cgpos = '{1}'", empresa, Replace(obra, "'", "''")))

            Return config.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Este método consulta as parcelas já calculadas e renegociadas. (Tabela Gestão Financeira Imobiliária - Parcelas criadas e Parcelas criadas a Receber).
    ''' </summary>
    ''' <param name="obrasSelecionadas">Contém o código das obras concatenados pelo pv_delimitador. (Empresa1=O Obra1,Obra2 PV_DELIMITADOR Empresa2=O Obra1</param>
    ''' <param name="dataInicio">Data inicial do cálulo</param>
    ''' <param name="dataFim">Data final do cálulo</param>
    ''' <param name="status">Filtro por status, (0=Pendente, 1=Calculado, 2=Renegociado, 3=Todos).</param>
    ''' <returns>Retorna as parcelas já calculadas e renegociadas</returns>
    Public Function ConsultarProcessamentoParcelasCriadas(ByVal obrasSelecionadas As String, ByVal dataInicio As Nullable(Of DateTime), ByVal dataFim As Nullable(Of DateTime), ByVal status As Byte) As UAUADODB.Recordset
        Dim rep As New Repositorio.GestaoFinImobParcelaCriada
        Dim sql As New System.Text.StringBuilder

        Try
            sql.AppendLine("SELECT ID_gfpc, Empresa_gfpc, Obra_gfpc, NumVen_gfpc, TipoPar_gfpc, NumParc_gfpc, NumParcGer_gfpc, DataCad_gfpc,")
            sql.AppendLine("    UsrCad_gfpc, ValorTotal_gfpc, ValorPrincipal_gfpc, ValorJuros_gfpc, ValorCorrecao_gfpc, Vencimento_gfpc, ")
            sql.AppendLine("    DataCalculo_gfpc, MesReferencia_gfpc, Desc_emp, descr_obr, nome_pes, Descricao_par, Status_gfpc, ")
            sql.AppendLine("    FinanciamentoQuitado_gfpc, TipoInativacao_gfpc, UsrInativacao_gfpc, DataInativacao_gfpc ")
            sql.AppendLine("FROM   GestaoFinImobParcelaCriada ")
            sql.AppendLine("INNER JOIN Empresas")
            sql.AppendLine("    ON  GestaoFinImobParcelaCriada.Empresa_gfpc = Empresas.Codigo_emp")
            sql.AppendLine("INNER JOIN Obras")
            sql.AppendLine("    ON  GestaoFinImobParcelaCriada.Empresa_gfpc = Obras.Empresa_obr")
            sql.AppendLine("    AND GestaoFinImobParcelaCriada.Obra_gfpc = Obras.cod_obr")
            ' Both sale tables are merged, so a created installment is found whichever table holds
            ' its sale. An installment whose sale, client or installment type has no match is
            ' dropped by these inner joins.
            sql.AppendLine("INNER JOIN ( ")
            sql.AppendLine("    SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Cliente_Ven ")
            sql.AppendLine("    FROM   Vendas ")
            sql.AppendLine("    UNION  ")
            sql.AppendLine("    SELECT Empresa_vrec, Obra_VRec, Num_VRec,  Cliente_VRec ")
            sql.AppendLine("    FROM   VendasRecebidas ")
            sql.AppendLine(") AS Vendas ")
            sql.AppendLine("    ON  GestaoFinImobParcelaCriada.Empresa_gfpc = Vendas.Empresa_ven ")
            sql.AppendLine("    AND GestaoFinImobParcelaCriada.Obra_gfpc = Vendas.Obra_Ven ")
            sql.AppendLine("    AND GestaoFinImobParcelaCriada.NumVen_gfpc = Vendas.Num_Ven ")
            sql.AppendLine("INNER JOIN Pessoas ")
            sql.AppendLine("    ON  Vendas.Cliente_Ven = Pessoas.cod_pes ")
            sql.AppendLine("INNER JOIN Parcelas ")
            sql.AppendLine("    ON  GestaoFinImobParcelaCriada.TipoPar_gfpc = Parcelas.Tipo_par")
            ' Only rows whose company and project match obrasSelecionadas survive this inner join,
            ' because the Vendas derived table above has no filter of its own. The whole list is
            ' passed as one literal with its single quotes doubled, and ',' is given as the
            ' separator.
            sql.AppendLine(String.Format("INNER JOIN Fn_ListEmpObr('{0}', ',') AS EmpObr ", Replace(obrasSelecionadas, "'", "''")))
            sql.AppendLine("    ON  GestaoFinImobParcelaCriada.Empresa_gfpc = EmpObr.Empresa")
            sql.AppendLine("     AND GestaoFinImobParcelaCriada.Obra_gfpc = EmpObr.obra ")
            sql.AppendLine("WHERE")

            ' Status 3 means all statuses and expands to 0, 1 and 2. Any other value is used as an
            ' exact match. This clause always comes right after WHERE, so the date condition that
            ' follows can start with AND.
            If status = 3 Then
                sql.AppendLine(String.Format(" Status_gfpc IN ({0}, {1}, {2})", 0, 1, 2))
            Else
                sql.AppendLine(String.Format(" Status_gfpc = {0}", status))
            End If


            If Not IsNothing(dataInicio) Then
                ' Both ends are widened to whole months. For example, dataInicio on 15 March and
                ' dataFim on 10 May give the range 1 March to 31 May, with both ends included by
                ' BETWEEN.
                sql.AppendLine(String.Format("AND MesReferencia_gfpc BETWEEN {0} ", MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.InicioMes, dataInicio.Value), False)))
                ' dataFim is read with .Value whenever dataInicio has a value, so callers must
                ' pass both dates or neither. When dataInicio is Nothing, no period filter is
                ' applied at all.
                sql.AppendLine(String.Format("   AND {0}", MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.FinalMes, dataFim.Value), False)))
            End If

            Return rep.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Este método consulta a parcela em aberto para exibição dos dados na tela de Processamento de Gestão Financeira Imobiliária
    ''' </summary>
    ''' <param name="idParcela">Id da parcela</param>
    ''' <returns>Dados da parcela</returns>
    Public Function ConsultarProcessamentoParcelaCriadaEmAberto(ByVal idParcela As Int64) As UAUADODB.Recordset
        Dim rep As New Repositorio.GestaoFinImobParcelaCriadaEmAberto
        Dim sql As New System.Text.StringBuilder

        Try
            sql.AppendLine("SELECT ID_gfea, IDParcelaCriada_gfea, Empresa_gfea, Obra_gfea, NumVen_gfea, TipoPar_gfea, NumParc_gfea, ")
            sql.AppendLine("    NumParcGer_gfea, ValorReajustado_gfea, ValorPrincipal_gfea, ValorJuros_gfea, ValorCorrecao_gfea, ")
            sql.AppendLine("    DataCalculo_gfea, Vencimento_gfea,  Empresas.Desc_emp, Obras.descr_obr, Parcelas.Descricao_par ")
            sql.AppendLine("FROM   GestaoFinImobParcelaCriadaEmAberto ")
            sql.AppendLine("INNER JOIN GestaoFinImobParcelaCriada ")
            sql.AppendLine("    ON  GestaoFinImobParcelaCriada.ID_gfpc = GestaoFinImobParcelaCriadaEmAberto.IDParcelaCriada_gfea ")
            sql.AppendLine("INNER JOIN Empresas ")
            sql.AppendLine("    ON  GestaoFinImobParcelaCriadaEmAberto.Empresa_gfea = Empresas.Codigo_emp ")
            sql.AppendLine("INNER JOIN Obras ")
            sql.AppendLine("    ON  GestaoFinImobParcelaCriadaEmAberto.Empresa_gfea = Obras.Empresa_obr ")
            sql.AppendLine("    AND GestaoFinImobParcelaCriadaEmAberto.Obra_gfea = Obras.cod_obr ")
            sql.AppendLine("INNER JOIN Parcelas ")
            sql.AppendLine("    ON  GestaoFinImobParcelaCriadaEmAberto.TipoPar_gfea = Parcelas.Tipo_par ")
            ' Filters by the created installment the open rows belong to, not by ID_gfea, so one
            ' created installment can return several open rows.
            sql.AppendLine(String.Format("WHERE  IDParcelaCriada_gfea = {0}", idParcela))

            Return rep.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Este método consulta a parcela em aberto para exibição dos dados na tela de Processamento de Gestão Financeira Imobiliária
    ''' </summary>
    ''' <param name="idParcela">Id da parcela</param>
    ''' <returns>Dados da parcela</returns>
    Public Function ConsultarProcessamentoParcelaCriadaEmAberto(ByVal idParcela As String) As UAUADODB.Recordset
        ' Convert.ToInt64 turns Nothing into 0, and throws FormatException for non-numeric text or
        ' OverflowException outside the Int64 range, before any query runs.
        Return ConsultarProcessamentoParcelaCriadaEmAberto(Convert.ToInt64(idParcela))
    End Function

    ''' <summary>
    ''' Este método consulta o índice da parcela em aberto para exibição dos dados na tela de Processamento de Gestão Financeira Imobiliária
    ''' </summary>
    ''' <param name="idParcela">Id da parcela</param>
    ''' <returns>Dados da parcela</returns>
    Public Function ConsultarIndiceParcelaCriadaEmAberto(ByVal idParcela As Int64) As UAUADODB.Recordset
        Dim rep As New Repositorio.GestaoFinImobParcelaCriadaPlanIdx
        Dim sql As New System.Text.StringBuilder

        Try
            sql.AppendLine("SELECT IDParcelaEmAberto_gfidx, CodIdx_gfidx, DataIdx_gfidx, Descr_idx ")
            sql.AppendLine("FROM   GestaoFinImobParcelaCriadaPlanIdx ")
            sql.AppendLine("INNER JOIN GestaoFinImobParcelaCriadaEmAberto")
            sql.AppendLine("    ON  GestaoFinImobParcelaCriadaEmAberto.ID_gfea = GestaoFinImobParcelaCriadaPlanIdx.IDParcelaEmAberto_gfidx ")
            sql.AppendLine("INNER JOIN Indices ")
            sql.AppendLine("    ON  Indices.Cod_idx = GestaoFinImobParcelaCriadaPlanIdx.CodIdx_gfidx ")
            ' The filter is on the open-installment id (ID_gfea in
            ' GestaoFinImobParcelaCriadaEmAberto), not on the created-installment id that
            ' ConsultarProcessamentoParcelaCriadaEmAberto takes, so pass the ID_gfea value read
            ' from that query's result.
            sql.AppendLine(String.Format("WHERE IDParcelaEmAberto_gfidx = {0} ", idParcela))

            Return rep.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Buscar as vendas com sua obra e empresa
    ''' </summary>
    ''' <returns>Retorna a lista de vendas com Identificador, Empresa e Obra</returns>
    ''' <remarks>
    ''' Os dados retornados são usados para montar a seleção de vendas a ignorar
    ''' </remarks>
    Public Function ConsultarVendasEmpresasObras(ByVal empresa As Short, ByVal obra As String) As UAUADODB.Recordset
        Dim configVendas As New Repositorio.GestaoFinImobParcelaCriadaPlanIdx
        Dim sql As New System.Text.StringBuilder
        Try
            sql.AppendLine("SELECT Vendas.*, Obras.descr_obr,  Empresas.Desc_emp, Pessoas.nome_pes FROM   ( ")
            ' Columns are aliased to the ConfigGestaoFinImobEmailExcecao names, so this result has
            ' the same column names for company, project and sale as
            ' ConsultarVendasExcecaoConfigEmail.
            sql.AppendLine("SELECT Empresa_ven as Empresa_cgfiee, Obra_Ven as Obra_cgfiee, Num_Ven as NumVenda_cgfiee, Cliente_Ven FROM Vendas")
            sql.AppendLine(String.Format("WHERE Empresa_ven = {0} AND Obra_Ven = '{1}'", empresa, Replace(obra, "'", "''")))
            ' UNION rather than UNION ALL drops a sale that appears with identical values in both
            ' Vendas and VendasRecebidas.
            sql.AppendLine("UNION  ")
            sql.AppendLine("SELECT Empresa_vrec as Empresa_cgfiee, Obra_VRec as Obra_cgfiee, Num_VRec as NumVenda_cgfiee, Cliente_VRec FROM VendasRecebidas")
            sql.AppendLine(String.Format("WHERE Empresa_vrec = {0} AND Obra_VRec = '{1}' ", empresa, Replace(obra, "'", "''")))
            sql.AppendLine(") AS Vendas")
            sql.AppendLine("INNER JOIN Obras")
            sql.AppendLine("    ON  Vendas.Empresa_cgfiee = Obras.Empresa_obr ")
            sql.AppendLine("    AND Vendas.Obra_cgfiee = Obras.cod_obr ")
            sql.AppendLine("INNER JOIN Empresas ")
            sql.AppendLine("    ON  Empresas.Codigo_emp = Obras.Empresa_obr ")
            sql.AppendLine("INNER JOIN Pessoas ")
            sql.AppendLine("    ON  Pessoas.cod_pes = Vendas.Cliente_Ven ")
            Return configVendas.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Buscar as vendas com débito a receber permitidos para a exibição no cadastro de vendas a ignorar 
    ''' </summary>
    ''' <param name="empresa">Empresa Selecionado</param>
    ''' <param name="obra">Obra Selecionado</param>
    ''' <param name="parcelas">Parcelas de exceções</param>
    ''' <returns>Retornar as vendas que possuem as parcelas informadas</returns>
    ''' <remarks>Este método é para buscar as vendas que podem ser ignoradas no envio por e-mail</remarks>
    Public Function ConsultarVendasExcecaoPorParcela(ByVal empresa As Short, ByVal obra As String, ByVal parcelas As String, ByVal somenteAReceber As Boolean) As UAUADODB.Recordset
        Dim configVendas As New Repositorio.GestaoFinImobParcelaCriadaPlanIdx
        Dim sql As New System.Text.StringBuilder

        Try
            ' DISTINCT is needed because the joins to ContasReceber and Recebidas give one row per
            ' installment. Without it, each sale would repeat once per matching installment.
            sql.AppendLine("SELECT DISTINCT vendas.Empresa_ven AS Empresa_cgfiee, vendas.Obra_Ven AS Obra_cgfiee, vendas.Num_Ven AS NumVenda_cgfiee,")
            ' Sales that have no ConfigGestaoFinImobEmailExcecao row come through the LEFT JOIN
            ' with nulls, which are returned as 0 in Num_cgfiee and NumConfig_cgfiee.
            sql.AppendLine("vendas.Cliente_Ven, Pessoas.nome_pes, Obras.descr_obr, Empresas.Desc_emp,  ISNULL(ConfigGestaoFinImobEmailExcecao.Num_cgfiee,0) AS Num_cgfiee, ISNULL(ConfigGestaoFinImobEmailExcecao.NumConfig_cgfiee,0) AS NumConfig_cgfiee ")
            sql.AppendLine("FROM   (")
            sql.AppendLine("    SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven")
            sql.AppendLine("    FROM   Vendas ")
            sql.AppendLine("    INNER JOIN ContasReceber")
            sql.AppendLine("        ON  ContasReceber.NumVend_prc = Vendas.Num_Ven ")
            sql.AppendLine("        AND ContasReceber.Empresa_prc = Vendas.Empresa_ven ")
            sql.AppendLine("        AND ContasReceber.Obra_Prc = Vendas.Obra_Ven")
            sql.AppendLine(String.Format("    WHERE  Empresa_ven = {0} AND Obra_Ven = '{1}'", empresa, Replace(obra, "'", "''")))

            ' An empty or Nothing parcelas skips the type filter, so every sale with at least one
            ' receivable in the project is returned.
            If Not String.IsNullOrEmpty(parcelas) Then
                sql.AppendLine(String.Format("  AND Tipo_Prc IN ({0})", MontarListaLiteraisParcelas(parcelas)))
            End If

            ' When somenteAReceber is True, sales found only through VendasRecebidas and Recebidas
            ' are left out. Otherwise both sources are merged, and UNION removes rows that are
            ' identical in both.
            If Not somenteAReceber Then
                sql.AppendLine("UNION ")
                sql.AppendLine("    SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec")
                sql.AppendLine("    FROM   VendasRecebidas ")
                sql.AppendLine("    INNER JOIN Recebidas ")
                sql.AppendLine("        ON  Recebidas.NumVend_Rec = VendasRecebidas.Num_VRec")
                sql.AppendLine("        AND Recebidas.Empresa_rec = VendasRecebidas.Empresa_vrec")
                sql.AppendLine("        AND Recebidas.Obra_Rec = VendasRecebidas.Obra_VRec")
                sql.AppendLine(String.Format("    WHERE  Empresa_vrec = {0} AND Obra_VRec = '{1}'", empresa, Replace(obra, "'", "''")))

                If Not String.IsNullOrEmpty(parcelas) Then
                    sql.AppendLine(String.Format("     AND Tipo_Rec IN ({0})", MontarListaLiteraisParcelas(parcelas)))
                End If
            End If
            sql.AppendLine(") AS vendas")
            sql.AppendLine("INNER JOIN Pessoas")
            sql.AppendLine("    ON  Pessoas.cod_pes = vendas.Cliente_Ven")
            sql.AppendLine("INNER JOIN Obras")
            sql.AppendLine("    ON  Obras.cod_obr = vendas.Obra_Ven")
            sql.AppendLine("    AND Obras.Empresa_obr = vendas.Empresa_ven")
            sql.AppendLine("INNER JOIN Empresas")
            sql.AppendLine("    ON  Empresas.Codigo_emp = Obras.Empresa_obr")
            sql.AppendLine(" LEFT JOIN ConfigGestaoFinImobEmailExcecao ")
            sql.AppendLine("    ON  vendas.Empresa_ven = ConfigGestaoFinImobEmailExcecao.Empresa_cgfiee")
            sql.AppendLine("    AND vendas.Obra_Ven = ConfigGestaoFinImobEmailExcecao.Obra_cgfiee")
            sql.AppendLine("    AND vendas.Num_Ven = ConfigGestaoFinImobEmailExcecao.NumVenda_cgfiee")

            Return configVendas.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Este método consulta a parcela recebida para exibição dos dados na tela de Processamento de Gestão Financeira Imobiliária
    ''' </summary>
    ''' <param name="idParcela">Id da parcela</param>
    ''' <returns>Dados da parcela</returns>
    Public Function ConsultarProcessamentoParcelaRecebida(ByVal idParcela As Int64) As UAUADODB.Recordset
        Dim rep As New Repositorio.GestaoFinImobParcelaRecebida
        Dim sql As New System.Text.StringBuilder

        Try
            sql.AppendLine("SELECT ID_gfrec, IDParcelaCriada_gfrec, Empresa_gfrec, Obra_gfrec, NumVen_gfrec, TipoPar_gfrec,")
            sql.AppendLine("    NumParc_gfrec, NumParcGer_gfrec, ValorReajustado_gfrec, ValorPrincipal_gfrec, ValorJuros_gfrec, ")
            sql.AppendLine("    ValorCorrecao_gfrec, DataRec_gfrec, Vencimento_gfrec, Desc_emp, descr_obr, Descricao_par ")
            sql.AppendLine("FROM   GestaoFinImobParcelaRecebida")
            sql.AppendLine("INNER JOIN GestaoFinImobParcelaCriada")
            sql.AppendLine("    ON  GestaoFinImobParcelaCriada.ID_gfpc = GestaoFinImobParcelaRecebida.IDParcelaCriada_gfrec ")
            sql.AppendLine("INNER JOIN Empresas")
            sql.AppendLine("    ON  GestaoFinImobParcelaRecebida.Empresa_gfrec = Empresas.Codigo_emp ")
            sql.AppendLine("INNER JOIN Obras")
            sql.AppendLine("    ON  GestaoFinImobParcelaRecebida.Empresa_gfrec = Obras.Empresa_obr ")
            sql.AppendLine("    AND GestaoFinImobParcelaRecebida.Obra_gfrec = Obras.cod_obr ")
            sql.AppendLine("INNER JOIN Parcelas")
            sql.AppendLine("    ON  GestaoFinImobParcelaRecebida.TipoPar_gfrec = Parcelas.Tipo_par ")
            ' Filters by the created installment, not by ID_gfrec, so one created installment can
            ' return several received rows.
            sql.AppendLine(String.Format("WHERE  IDParcelaCriada_gfrec = {0}", idParcela))

            Return rep.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Este método consulta a parcela recebida para exibição dos dados na tela de Processamento de Gestão Financeira Imobiliária
    ''' </summary>
    ''' <param name="idParcela">Id da parcela</param>
    ''' <returns>Dados da parcela</returns>
    Public Function ConsultarProcessamentoParcelaRecebida(ByVal idParcela As String) As UAUADODB.Recordset
        ' Uses the same conversion rules as the string overload of
        ' ConsultarProcessamentoParcelaCriadaEmAberto.
        Return ConsultarProcessamentoParcelaRecebida(Convert.ToInt64(idParcela))
    End Function

    ''' <summary>
    ''' Monta a lista de tipos de parcela separados por vírgula como literais SQL delimitados
    ''' </summary>
    Private Function MontarListaLiteraisParcelas(ByVal parcelas As String) As String
        ' parcelas must not be Nothing, because Split is called on it without a check. Both
        ' callers test IsNullOrEmpty first.
        Dim itens As New System.Collections.Generic.List(Of String)
        ' Each comma-separated item is trimmed of spaces and of surrounding single quotes, then
        ' quoted again with any inner quotes doubled. For example, "1, 'A' ,B" becomes "'1', 'A',
        ' 'B'", and an empty item, as in "A,,B", becomes the literal ''.
        For Each item As String In parcelas.Split(","c)
            Dim valor As String = item.Trim().Trim("'"c)
            itens.Add("'" & Replace(valor, "'", "''") & "'")
        Next
        Return String.Join(", ", itens)
    End Function

End Class
End Namespace
