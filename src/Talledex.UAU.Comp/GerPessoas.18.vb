' Builds T-SQL text for one client (person) code, runs it through repository objects, and returns
' either a recordset or the loaded repository. Four query methods each list the rows of one table
' (service calls, receivables, received installments, units) that belong to the client and carry
' one of a fixed set of attachment codes. The timeline method declares shared T-SQL variables,
' then joins fragments from the private helpers with UNION ALL, numbers the combined rows by date
' and returns one page. The helpers return bare SELECT text that refers to those variables, so
' they only work when embedded in that batch.
Option Explicit On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Interfaces
Imports System.ServiceModel
Imports System.Text
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Comp.FatorAtualizacaoCobranca

Partial Public Class GerPessoas

#Region "Consultar Atividades Cliente"
    Public Function ConsultarAtendimentoAnexosCliente(ByVal codigo As Integer) As UAUrecordset
        Dim sSql As StringBuilder
        Dim dal As Talledex.UAU.Repositorio.Atendimento
        sSql = New StringBuilder
        dal = New Talledex.UAU.Repositorio.Atendimento

        Try
            ' The integer is formatted straight into the text, so codigo 42 yields "SET
            ' @CodigoCliente = 42;". Append rather than AppendLine is used here, so the SELECT
            ' that follows starts on the same line after the semicolon.
            sSql.Append(String.Format("DECLARE @CodigoCliente INT; SET @CodigoCliente = {0};", codigo))
            sSql.AppendLine(" SELECT DISTINCT Num_atd ")
            sSql.AppendLine(" FROM Atendimento ")
            sSql.AppendLine(" WHERE CodPes_atd = @CodigoCliente AND Status_atd = 0 AND ")
            ' Rows whose attachment column holds any value outside this list, including NULL, are
            ' left out.
            sSql.AppendLine(" (Atendimento.Anexos_atd IS NOT NULL AND Atendimento.Anexos_atd IN(4, 5, 6, 7, 12, 13, 14, 15, 20, 21, 22, 23, 28, 29, 30, 31)) ")

            Dim rec As New DAL.UAUrecordset
            ' The repository runs the text as it is, and its recordset replaces the one created on
            ' the line above. That returned recordset is what the caller receives.
            rec = dal.LoadSqlRecordset(sSql.ToString())

            Return rec
        Catch ex As Exception
            Throw ex
        Finally
            ' The Finally block only clears the local references. The returned recordset is
            ' unaffected because the Return has already taken it.
            If sSql IsNot Nothing Then sSql = Nothing
            If dal IsNot Nothing Then dal = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Uses the same pattern over ContasReceber and returns one row per distinct combination of
    ''' sale, installment, work, type and general installment number for the client whose Anexos_Prc
    ''' is in the fixed list. Unlike the service-call query, there is no status filter.
    ''' </summary>
    Public Function ConsultarContasReceberAnexosCliente(ByVal codigo As Integer) As UAUrecordset
        Dim sSql As StringBuilder
        Dim dal As Talledex.UAU.Repositorio.ContasReceber
        sSql = New StringBuilder
        dal = New Talledex.UAU.Repositorio.ContasReceber

        Try
            sSql.Append(String.Format("DECLARE @CodigoCliente INT; SET @CodigoCliente = {0};", codigo))
            ' DISTINCT collapses receivable rows that share all five selected columns into one
            ' row.
            sSql.AppendLine(" SELECT DISTINCT ")
            sSql.AppendLine(" 	ContasReceber.NumVend_prc, ")
            sSql.AppendLine(" 	ContasReceber.NumParc_Prc, ")
            sSql.AppendLine(" 	ContasReceber.Obra_Prc, ")
            sSql.AppendLine(" 	ContasReceber.Tipo_Prc, ")
            sSql.AppendLine(" 	ContasReceber.NumParcGer_Prc ")
            sSql.AppendLine(" FROM ContasReceber ")
            sSql.AppendLine(" WHERE ")
            sSql.AppendLine("    ContasReceber.Cliente_Prc = @CodigoCliente AND ")
            sSql.AppendLine(" 	(ContasReceber.Anexos_Prc IS NOT NULL AND ContasReceber.Anexos_Prc IN(4, 5, 6, 7, 12, 13, 14, 15, 20, 21, 22, 23, 28, 29, 30, 31)) ")

            Dim rec As New DAL.UAUrecordset
            rec = dal.LoadSqlRecordset(sSql.ToString())

            Return rec
        Catch ex As Exception
            Throw ex
        Finally
            If sSql IsNot Nothing Then sSql = Nothing
            If dal IsNot Nothing Then dal = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Mirrors the receivables query on Recebidas with the _Rec columns. The column order is
    ''' identical to the ContasReceber query.
    ''' </summary>
    Public Function ConsultarContasRecebidaAnexosCliente(ByVal codigo As Integer) As UAUrecordset
        Dim sSql As StringBuilder
        Dim dal As Talledex.UAU.Repositorio.Recebidas
        sSql = New StringBuilder
        dal = New Talledex.UAU.Repositorio.Recebidas

        Try
            sSql.Append(String.Format("DECLARE @CodigoCliente INT; SET @CodigoCliente = {0};", codigo))
            sSql.AppendLine(" SELECT DISTINCT ")
            sSql.AppendLine(" 	Recebidas.NumVend_Rec, ")
            sSql.AppendLine(" 	Recebidas.NumParc_Rec, ")
            sSql.AppendLine(" 	Recebidas.Obra_Rec, ")
            sSql.AppendLine(" 	Recebidas.Tipo_Rec, ")
            sSql.AppendLine(" 	Recebidas.NumParcGer_Rec ")
            sSql.AppendLine(" FROM Recebidas ")
            sSql.AppendLine(" WHERE ")
            sSql.AppendLine("    Recebidas.Cliente_Rec = @CodigoCliente AND ")
            sSql.AppendLine(" 	(Recebidas.Anexos_Rec IS NOT NULL AND Recebidas.Anexos_Rec IN(4, 5, 6, 7, 12, 13, 14, 15, 20, 21, 22, 23, 28, 29, 30, 31)) ")

            Dim rec As New DAL.UAUrecordset
            rec = dal.LoadSqlRecordset(sSql.ToString())

            Return rec
        Catch ex As Exception
            Throw ex
        Finally
            If sSql IsNot Nothing Then sSql = Nothing
            If dal IsNot Nothing Then dal = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns work, product and unit number for units linked to the client that have a qualifying
    ''' attachment code. Two routes are combined: units in sales where the client takes part, and
    ''' units for which the client is registered as owner.
    ''' </summary>
    Public Function ConsultarUnidadeAnexosCliente(codigo As Integer) As UAUrecordset
        Dim sSql As StringBuilder
        Dim dal As Talledex.UAU.Repositorio.UnidadePer
        sSql = New StringBuilder
        dal = New Talledex.UAU.Repositorio.UnidadePer

        Try
            sSql.Append(String.Format("DECLARE @CodigoCliente INT; SET @CodigoCliente = {0};", codigo))

            sSql.AppendLine(" SELECT ")
            sSql.AppendLine(" 	Obra_unid, Prod_unid, NumPer_unid ")
            sSql.AppendLine(" FROM ")
            sSql.AppendLine(" 	(SELECT * ")
            sSql.AppendLine(" 	FROM ")
            sSql.AppendLine(" 		(SELECT Obra_Itv AS Obra_unid, Produto_Itv AS Prod_unid, CodPerson_Itv AS NumPer_unid, Anexos_unid ")
            sSql.AppendLine(" 		FROM PrdSrv WITH(NOLOCK) ")
            sSql.AppendLine(" 		LEFT JOIN UnidadePer WITH(NOLOCK) ON UnidadePer.Prod_unid = PrdSrv.NumProd_psc ")
            ' UNION (not UNION ALL) merges current and received sale items and drops rows that are
            ' identical in every column. An item present in both tables therefore counts once.
            sSql.AppendLine(" 		INNER JOIN (SELECT * FROM ItensVenda WITH(NOLOCK) ")
            sSql.AppendLine(" 			UNION SELECT * ")
            sSql.AppendLine(" 			FROM ItensRecebidas WITH(NOLOCK)) AS ItensVenda ON UnidadePer.Empresa_unid = ItensVenda.Empresa_itv ")
            sSql.AppendLine(" 		AND UnidadePer.Prod_unid = ItensVenda.Produto_Itv ")
            sSql.AppendLine(" 		AND UnidadePer.NumPer_unid = ItensVenda.CodPerson_Itv ")
            sSql.AppendLine(" 		INNER JOIN ")
            sSql.AppendLine(" 		(SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven, Status_Ven, Data_Ven, ValorTot_Ven, StatusEscritura_Ven, StatusCobranca_Ven, DataCessao_Ven ")
            sSql.AppendLine(" 			FROM Vendas WITH(NOLOCK) ")
            sSql.AppendLine(" 			UNION SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec, Status_VRec, Data_VRec, ValorTot_VRec, StatusEscritura_VRec, StatusCobranca_VRec, DataCessao_Vrec ")
            sSql.AppendLine(" 			FROM VendasRecebidas WITH(NOLOCK)) AS Vendas ON ItensVenda.Empresa_itv = Vendas.Empresa_ven ")
            sSql.AppendLine(" 			AND ItensVenda.Obra_Itv = Vendas.Obra_Ven AND ItensVenda.NumVend_Itv = Vendas.Num_Ven ")
            sSql.AppendLine(" 		INNER JOIN ")
            ' The client is matched through VendaClientes and VendaRecClientes with Tipo 0 and the
            ' client code. GROUP BY reduces this to one row per sale, so a sale with several
            ' matching rows does not multiply the unit rows.
            sSql.AppendLine(" 		(SELECT Empresa_cven, Obra_CVen, Num_CVen ")
            sSql.AppendLine(" 			FROM VendaClientes WITH(NOLOCK) ")
            sSql.AppendLine(" 			WHERE Tipo_Cven = 0 ")
            sSql.AppendLine(" 			AND Cliente_CVen = @CodigoCliente ")
            sSql.AppendLine(" 			GROUP BY Empresa_cven, Obra_CVen, Num_CVen ")
            sSql.AppendLine(" 			UNION SELECT Empresa_vrc, Obra_Vrc, Num_Vrc FROM VendaRecClientes WITH(NOLOCK) ")
            sSql.AppendLine(" 			WHERE Tipo_Vrc = 0 AND Cliente_Vrc = @CodigoCliente ")
            sSql.AppendLine(" 			GROUP BY Empresa_vrc, Obra_Vrc, Num_Vrc) AS VendaClientes ON Vendas.Empresa_ven = VendaClientes.Empresa_cven ")
            sSql.AppendLine(" 		AND Vendas.Obra_Ven = VendaClientes.Obra_CVen ")
            sSql.AppendLine(" 		AND Vendas.Num_Ven = VendaClientes.Num_CVen ")
            sSql.AppendLine(" 		INNER JOIN Pessoas WITH(NOLOCK) ON Vendas.Cliente_Ven = Pessoas.cod_pes ")
            sSql.AppendLine(" 		INNER JOIN Obras WITH(NOLOCK) ON ItensVenda.Obra_Itv = Obras.Cod_obr ")
            sSql.AppendLine(" 		AND ItensVenda.Empresa_itv = Obras.empresa_obr ")
            sSql.AppendLine(" 		INNER JOIN Empresas WITH(NOLOCK) ON Empresas.Codigo_emp = Obras.Empresa_obr ")
            sSql.AppendLine(" 		LEFT JOIN UnidadeDetalhe WITH(NOLOCK) ON UnidadeDetalhe.Empresa_udt = UnidadePer.Empresa_unid ")
            sSql.AppendLine(" 		AND UnidadeDetalhe.Prod_udt = UnidadePer.Prod_unid ")
            sSql.AppendLine(" 		AND UnidadeDetalhe.NumPer_udt = UnidadePer.NumPer_unid) AS TodosItens ")
            ' Unit numbers of -1 or below are excluded, but only in the sold-units route.
            sSql.AppendLine(" 	WHERE TodosItens.NumPer_unid > -1 ")
            sSql.AppendLine(" 	AND (TodosItens.Anexos_unid IS NOT NULL AND TodosItens.Anexos_unid IN(4, 5, 6, 7, 12, 13, 14, 15, 20, 21, 22, 23, 28, 29, 30, 31)) ")
            ' The second route covers owned units, limited to the listed Vendido_unid codes. UNION
            ' ALL keeps duplicates, so a unit reached by both routes appears twice in the result.
            sSql.AppendLine(" 	UNION ALL  ")
            sSql.AppendLine(" 	SELECT Obra_unid, Prod_unid, NumPer_unid, Anexos_unid ")
            sSql.AppendLine(" 	FROM PrdSrv WITH(NOLOCK) ")
            sSql.AppendLine(" 	INNER JOIN UnidadePer WITH(NOLOCK) ON UnidadePer.Prod_unid = PrdSrv.NumProd_psc ")
            sSql.AppendLine(" 	INNER JOIN UnidadeProprietario ON UnidadePer.Empresa_unid = UnidadeProprietario.Empresa_unp ")
            sSql.AppendLine(" 		AND UnidadePer.Prod_unid = UnidadeProprietario.Prod_unp ")
            sSql.AppendLine(" 		AND UnidadePer.NumPer_unid = UnidadeProprietario.NumPer_unp ")
            sSql.AppendLine(" 	INNER JOIN Pessoas WITH(NOLOCK) ON UnidadeProprietario.CodPes_unp = Pessoas.cod_pes ")
            sSql.AppendLine(" 	WHERE UnidadePer.Vendido_unid IN (0, 2, 3, 7, 8, 10) ")
            sSql.AppendLine(" 		AND Pessoas.cod_pes = @CodigoCliente  ")
            sSql.AppendLine(" 		AND (UnidadePer.Anexos_unid IS NOT NULL AND UnidadePer.Anexos_unid IN(4, 5, 6, 7, 12, 13, 14, 15, 20, 21, 22, 23, 28, 29, 30, 31)) ")
            ' The outer SELECT drops Anexos_unid, leaving three columns per row.
            sSql.AppendLine(" ) AS Unidades ")

            Dim rec As New DAL.UAUrecordset
            rec = dal.LoadSqlRecordset(sSql.ToString())

            Return rec
        Catch ex As Exception
            Throw ex
        Finally
            If sSql IsNot Nothing Then sSql = Nothing
            If dal IsNot Nothing Then dal = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds one page of a client's activity timeline and returns the repository loaded with it
    ''' instead of a recordset. After the variable prefix, each helper contributes SELECTs with the
    ''' columns Titulo, Periodo, Descricao and Tipo, and these are joined with UNION ALL. ROW_NUMBER
    ''' then orders all rows newest first, and the outer WHERE keeps rows indiceItemIni through
    ''' indiceItemFim.
    ''' </summary>
    Public Function ConsultarAtividadesCliente(codigo As Integer, filtroOcorrencias As String, filtroStatusCobEscritura As String, indiceItemIni As Integer, indiceItemFim As Integer) As Repositorio.Atendimento
        Dim dal As New Repositorio.Atendimento
        Dim sSql = New System.Text.StringBuilder

        Try
            sSql.Append(String.Format("DECLARE @CodigoCliente INT; SET @CodigoCliente = {0};", codigo))
            ' Produces a text such as 'PESSOAS 42' for code 42. This is the same prefix that the
            ' occurrence CASE tests with LIKE 'PESSOAS%'.
            sSql.Append(String.Format("DECLARE @ComentarioCliente Varchar(100); SET @ComentarioCliente = 'PESSOAS {0}';", codigo))
            ' BETWEEN makes both bounds inclusive. Ini 1 and Fim 20 give the first twenty rows,
            ' and Ini 21 and Fim 40 give the next twenty. An Ini greater than Fim gives no rows.
            sSql.Append(String.Format("DECLARE @indiceItemIni INT; SET @indiceItemIni = {0};", indiceItemIni))
            sSql.Append(String.Format("DECLARE @indiceItemFim INT; SET @indiceItemFim = {0};", indiceItemFim))

            sSql.Append(" SELECT Codigo, Titulo, Periodo, Descricao, Tipo FROM ( ")
            ' Rows are numbered by Periodo descending, with ties broken by Tipo descending. At the
            ' same instant, a Tipo 3 row therefore precedes a Tipo 2 row, which precedes a Tipo 1
            ' row. In SQL Server, rows with a NULL Periodo sort last under DESC and get the
            ' highest numbers.
            sSql.Append(" SELECT Titulo, Periodo, Descricao, Tipo, CAST(ROW_NUMBER() OVER(ORDER BY AtividadesRecentes.Periodo DESC, AtividadesRecentes.Tipo DESC) AS INTEGER) AS Codigo FROM ( ")
            ' The order in which fragments are appended does not affect the numbering, which comes
            ' only from ORDER BY. Each fragment must still keep the four-column order, because
            ' UNION ALL pairs columns by position.
            sSql.Append(Me.ConsultarAtendimentosCliente())
            sSql.Append(" UNION ALL ")
            sSql.Append(Me.ConsultarPendenciasCliente())
            sSql.Append(" UNION ALL  ")
            sSql.Append(Me.ConsultarOcorrenciasCliente(filtroOcorrencias))
            sSql.Append(" UNION ALL  ")
            sSql.Append(Me.ConsultarVendasGeradasCliente())
            sSql.Append(" UNION ALL  ")
            sSql.Append(Me.ConsultarManutencoesVendasCliente())
            sSql.Append(" UNION ALL  ")
            sSql.Append(Me.ConsultarVendasCanceladasCliente())
            sSql.Append(" UNION ALL  ")
            sSql.Append(Me.ConsultarAlteracaoStatusCobrancaVenda(filtroStatusCobEscritura))
            sSql.Append(" UNION ALL  ")
            sSql.Append(Me.ConsultarAlteracaoStatusEscrituraVenda(filtroStatusCobEscritura))
            sSql.Append(" UNION ALL ")
            sSql.Append(Me.ConsultarCadastroCliente())
            sSql.Append(" ) AS AtividadesRecentes")
            ' The inner and outer derived tables share the alias AtividadesRecentes. They sit in
            ' separate scopes, so the names do not clash.
            sSql.Append(" ) AS AtividadesRecentes WHERE Codigo BETWEEN  @indiceItemIni AND @indiceItemFim ")

            ' loadDefaultView runs the batch and keeps the rows inside dal, which is why the
            ' method returns the repository itself.
            dal.loadDefaultView(sSql.ToString())

            Return dal
        Catch ex As Exception
            ' Throw without an operand rethrows the exception and keeps its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns three SELECTs over Atendimento joined to its category, turning each call into
    ''' timeline rows. Statuses 0 to 3 get a creation row dated by DataCad_atd. Status 1 also gets a
    ''' closing row and status 2 a cancellation row, both dated by DataFim_atd. A call with status 1
    ''' therefore yields two rows.
    ''' </summary>
    Private Function ConsultarAtendimentosCliente() As String
        Dim sSql = New System.Text.StringBuilder

        Try
            sSql.AppendLine("SELECT 'Criado atendimento de nº ' + CAST(Atendimento.Num_atd AS VARCHAR) AS Titulo, DataCad_atd  AS Periodo, ")
            ' The CASE has no ELSE and returns NULL when Tipo_atd is outside 0 to 4. ISNULL then
            ' supplies '[Não informado]' in its place.
            sSql.AppendLine("'Atendimento do tipo ' + ISNULL( ")
            sSql.AppendLine("    CASE Tipo_atd ")
            sSql.AppendLine("        WHEN 0 THEN '0 - Solicitação' ")
            sSql.AppendLine("        WHEN 1 THEN '1 - Informação' ")
            sSql.AppendLine("        WHEN 2 THEN '2 - Reclamação' ")
            sSql.AppendLine("        WHEN 3 THEN '3 - Elogio' ")
            sSql.AppendLine("        WHEN 4 THEN '4 - Sugestão' ")
            sSql.AppendLine("    END, '[Não informado]' ) ")
            sSql.AppendLine(" + ', refente ao assunto: ' + Atendimento.CodCateg_atd + ' ' + CategoriasDeComentario.Desc_cger AS Descricao, 1 AS Tipo ")
            sSql.AppendLine("FROM Atendimento ")
            sSql.AppendLine("INNER JOIN CategoriasDeComentario ")
            sSql.AppendLine("    ON  CategoriasDeComentario.Codigo_cger = Atendimento.CodCateg_atd ")
            ' The status values are formatted in as literals, which gives "Status_atd IN (0, 1, 2,
            ' 3)".
            sSql.AppendLine(String.Format("WHERE  CodPes_atd = @CodigoCliente AND Status_atd IN ({0}, {1}, {2}, {3}) ", 0, 1, 2, 3))

            sSql.AppendLine("UNION ALL")
            sSql.AppendLine("SELECT 'Encerrado atendimento de nº ' + CAST(Atendimento.Num_atd AS VARCHAR) AS Titulo, Atendimento.DataFim_atd AS Periodo, ")
            sSql.AppendLine("'Atendimento do tipo ' +  ISNULL( ")
            sSql.AppendLine("    CASE Tipo_atd ")
            sSql.AppendLine("        WHEN 0 THEN '0 - Solicitação' ")
            sSql.AppendLine("        WHEN 1 THEN '1 - Informação' ")
            sSql.AppendLine("        WHEN 2 THEN '2 - Reclamação' ")
            sSql.AppendLine("        WHEN 3 THEN '3 - Elogio' ")
            sSql.AppendLine("        WHEN 4 THEN '4 - Sugestão' ")
            sSql.AppendLine("    END, '[Não informado]' ) ")
            ' Tipo 3 marks a closing row, while the creation branch uses 1 and the cancellation
            ' branch uses 2. The caller sorts on this value after the date.
            sSql.AppendLine(" + ', refente ao assunto: ' + Atendimento.CodCateg_atd + ' ' + CategoriasDeComentario.Desc_cger AS Descricao, 3 AS Tipo")
            sSql.AppendLine("FROM   Atendimento ")
            sSql.AppendLine("INNER JOIN CategoriasDeComentario")
            sSql.AppendLine("    ON  CategoriasDeComentario.Codigo_cger = Atendimento.CodCateg_atd ")
            sSql.AppendLine(String.Format("WHERE  CodPes_atd = @CodigoCliente AND Status_atd = {0}", 1))

            sSql.AppendLine("UNION ALL")
            sSql.AppendLine("SELECT 'Cancelado atendimento de nº ' + CAST(Atendimento.Num_atd AS VARCHAR) AS Titulo, Atendimento.DataFim_atd  AS Periodo, ")
            sSql.AppendLine("'Atendimento do tipo ' + ISNULL( ")
            sSql.AppendLine("    CASE Tipo_atd ")
            sSql.AppendLine("        WHEN 0 THEN '0 - Solicitação' ")
            sSql.AppendLine("        WHEN 1 THEN '1 - Informação' ")
            sSql.AppendLine("        WHEN 2 THEN '2 - Reclamação' ")
            sSql.AppendLine("        WHEN 3 THEN '3 - Elogio' ")
            sSql.AppendLine("        WHEN 4 THEN '4 - Sugestão' ")
            sSql.AppendLine("    END, '[Não informado]' ) ")
            sSql.AppendLine(" + ', refente ao assunto: ' + Atendimento.CodCateg_atd + ' ' + CategoriasDeComentario.Desc_cger AS Descricao, 2 AS Tipo")
            sSql.AppendLine("FROM Atendimento ")
            sSql.AppendLine("INNER JOIN CategoriasDeComentario")
            sSql.AppendLine("    ON  CategoriasDeComentario.Codigo_cger = Atendimento.CodCateg_atd ")
            sSql.AppendLine(String.Format("WHERE  CodPes_atd = @CodigoCliente AND Status_atd = {0}", 2))

            Return sSql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same three-branch shape for pending items tied to the client's service calls
    ''' through the workflow link NumVtwf. Statuses 0 to 3 get creation rows dated by QdoL_pen.
    ''' Status 1 gets resolved rows and status 3 gets cancelled rows, both dated by QdoR_pen.
    ''' </summary>
    Private Function ConsultarPendenciasCliente() As String
        Dim sSql = New System.Text.StringBuilder

        Try
            ' DISTINCT applies to this first branch only. Duplicate rows produced by the joins
            ' remain in the resolved and cancelled branches.
            sSql.AppendLine("SELECT DISTINCT 'Criada pendência no atendimento de nº ' + CAST(Atendimento.Num_atd AS VARCHAR) AS Titulo, ")
            ' ISNULL keeps the description from becoming NULL when the workflow step has no
            ' identifier.
            sSql.AppendLine("    QdoL_pen AS Periodo, 'Pendência referente ao identificador ' + ISNULL(PassoWorkflowPend.Identificador_pwfp, '[Sem identificador]') AS Descricao, 1 AS Tipo ")
            sSql.AppendLine("FROM Pendencia ")
            sSql.AppendLine("INNER JOIN PassoWorkflowPend ")
            ' Each pending item is matched to its workflow step on all three columns: QuemR_Pen,
            ' QdoL_pen and Num_pen.
            sSql.AppendLine("    ON  Pendencia.QuemR_Pen = PassoWorkflowPend.QuemRPen_pwfp ")
            sSql.AppendLine("    AND Pendencia.QdoL_pen = PassoWorkflowPend.QdoLPen_pwfp ")
            sSql.AppendLine("    AND Pendencia.Num_pen = PassoWorkflowPend.NumPen_pwfp ")
            sSql.AppendLine("INNER JOIN Atendimento  ")
            sSql.AppendLine("    ON  PassoWorkflowPend.NumVtwf_pwfp = Atendimento.NumVtwf_atd ")
            sSql.AppendLine("INNER JOIN CategoriasDeComentario ")
            sSql.AppendLine("    ON  Pendencia.CodCateg_pen = CategoriasDeComentario.Codigo_cger ")
            sSql.AppendLine("WHERE  Atendimento.CodPes_atd = @CodigoCliente")
            sSql.AppendLine(String.Format("   AND Status_pen IN ({0}, {1}, {2}, {3}) ", 0, 1, 2, 3))

            sSql.AppendLine("UNION ALL ")
            sSql.AppendLine("SELECT 'Resolvida pendência no atendimento de nº ' + CAST(Atendimento.Num_atd AS VARCHAR) AS Titulo, Pendencia.QdoR_pen AS Periodo, ")
            sSql.AppendLine("    'Pendência referente ao identificador ' + ISNULL(PassoWorkflowPend.Identificador_pwfp, '[Sem identificador]') AS Descricao, 3 AS Tipo ")
            sSql.AppendLine("FROM   Pendencia ")
            sSql.AppendLine("INNER JOIN PassoWorkflowPend ")
            sSql.AppendLine("    ON  Pendencia.QuemR_Pen = PassoWorkflowPend.QuemRPen_pwfp ")
            sSql.AppendLine("    AND Pendencia.QdoL_pen = PassoWorkflowPend.QdoLPen_pwfp ")
            sSql.AppendLine("    AND Pendencia.Num_pen = PassoWorkflowPend.NumPen_pwfp ")
            sSql.AppendLine("INNER JOIN Atendimento ")
            sSql.AppendLine("    ON  PassoWorkflowPend.NumVtwf_pwfp = Atendimento.NumVtwf_atd ")
            sSql.AppendLine("INNER JOIN CategoriasDeComentario ")
            sSql.AppendLine("    ON  Pendencia.CodCateg_pen = CategoriasDeComentario.Codigo_cger ")
            sSql.AppendLine("WHERE  Atendimento.CodPes_atd = @CodigoCliente")
            ' Only status 1 produces a "Resolvida" row, so an item with status 1 appears both as
            ' created and as resolved.
            sSql.AppendLine(String.Format("   AND Status_pen = {0}", 1))

            sSql.AppendLine("UNION ALL ")
            sSql.AppendLine("SELECT 'Cancelada pendência no atendimento de nº ' + CAST(Atendimento.Num_atd AS VARCHAR) AS Titulo, Pendencia.QdoR_pen  AS Periodo, ")
            sSql.AppendLine("    'Pendência referente ao identificador ' + ISNULL(PassoWorkflowPend.Identificador_pwfp, '[Sem identificador]') AS Descricao, 2 AS Tipo ")
            sSql.AppendLine("FROM Pendencia ")
            sSql.AppendLine("INNER JOIN PassoWorkflowPend ")
            sSql.AppendLine("    ON  Pendencia.QuemR_Pen = PassoWorkflowPend.QuemRPen_pwfp ")
            sSql.AppendLine("    AND Pendencia.QdoL_pen = PassoWorkflowPend.QdoLPen_pwfp ")
            sSql.AppendLine("    AND Pendencia.Num_pen = PassoWorkflowPend.NumPen_pwfp ")
            sSql.AppendLine("INNER JOIN  Atendimento ")
            sSql.AppendLine("    ON  PassoWorkflowPend.NumVtwf_pwfp = Atendimento.NumVtwf_atd ")
            sSql.AppendLine("INNER JOIN CategoriasDeComentario ")
            sSql.AppendLine("    ON  Pendencia.CodCateg_pen = CategoriasDeComentario.Codigo_cger ")
            sSql.AppendLine("WHERE  Atendimento.CodPes_atd = @CodigoCliente ")
            sSql.AppendLine(String.Format("   AND Status_pen = {0}", 3))

            Return sSql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns occurrence rows in two branches. Links with Status_ocv 0 or 1 get creation rows
    ''' dated by DataCad_ocv. Links with Status_ocv 1 also get closing rows, dated by the resolution
    ''' time of a pending item reached through the workflow link. filtroOcorrencias is inserted
    ''' verbatim into both WHERE clauses, so it must be a complete SQL boolean expression; an empty
    ''' string gives "AND ()", which does not parse.
    ''' </summary>
    Private Function ConsultarOcorrenciasCliente(ByVal filtroOcorrencias As String) As String
        Dim sSql = New System.Text.StringBuilder

        Try
            sSql.AppendLine("SELECT 'Criada ocorrência na ' + ")
            sSql.AppendLine("    CASE  ")
            ' The prefix of the link text picks the title noun, so 'PARCVENDA...' gives 'parcela'.
            ' A prefix outside the three listed has no ELSE, so the CASE yields NULL. With SQL
            ' Server's default null concatenation, the whole Titulo then becomes NULL.
            sSql.AppendLine("        WHEN NumDoc_Ocv LIKE 'VENDAS%' THEN 'venda' ")
            sSql.AppendLine("        WHEN NumDoc_Ocv LIKE 'PARCVENDA%' THEN 'parcela' ")
            sSql.AppendLine("        WHEN NumDoc_Ocv LIKE 'PESSOAS%' THEN 'pessoa' ")
            sSql.AppendLine("    END AS Titulo, OcorrenciaVinculo.DataCad_ocv  AS Periodo, ")
            ' Descricao combines the occurrence number, its description and the raw link text. For
            ' example, occurrence 7 linked to 'PESSOAS 42' reads "Ocorrência: 7 - ..., vínculo:
            ' PESSOAS 42".
            sSql.AppendLine("    'Ocorrência: ' + CAST(Ocorrencia.Num_oco AS VARCHAR) + ' - ' + Ocorrencia.Descr_oco + ', vínculo: ' + OcorrenciaVinculo.NumDoc_ocv AS Descricao, 1 AS Tipo ")
            sSql.AppendLine("FROM OcorrenciaVinculo ")
            sSql.AppendLine("INNER JOIN Ocorrencia ")
            sSql.AppendLine("    ON  Ocorrencia.Num_oco = OcorrenciaVinculo.NumOco_ocv ")
            sSql.AppendLine(String.Format("WHERE Status_ocv IN (0, 1) AND ({0}) ", filtroOcorrencias))

            sSql.AppendLine(" UNION ALL ")
            sSql.AppendLine("SELECT 'Encerrada ocorrência na ' + ")
            sSql.AppendLine("    CASE ")
            sSql.AppendLine("        WHEN NumDoc_Ocv LIKE 'VENDAS%' THEN 'venda' ")
            sSql.AppendLine("        WHEN NumDoc_Ocv LIKE 'PARCVENDA%' THEN 'parcela' ")
            sSql.AppendLine("        WHEN NumDoc_Ocv LIKE 'PESSOAS%' THEN 'pessoa' ")
            sSql.AppendLine("    END AS Titulo, Pendencia.QdoR_pen AS Periodo, ")
            sSql.AppendLine("    'Ocorrência: ' + CAST(Ocorrencia.Num_oco AS VARCHAR) + ' - ' + Ocorrencia.Descr_oco + ', vínculo: ' +  OcorrenciaVinculo.NumDoc_ocv AS Descricao, 3 AS Tipo ")

            ' The closing date comes from Pendencia, which is walked to the occurrence through
            ' PassoWorkflowPend, VinculoTabelaWorkFlow and OcorrenciaVinculo. An occurrence link
            ' with no such pending item yields no closing row, and one with several yields one row
            ' for each.
            sSql.AppendLine(" FROM   Pendencia ")
            sSql.AppendLine(" INNER JOIN PassoWorkflowPend ")
            sSql.AppendLine("    ON  PassoWorkflowPend.QuemRPen_pwfp = Pendencia.QuemR_Pen ")
            sSql.AppendLine("    AND PassoWorkflowPend.QdoLPen_pwfp = Pendencia.QdoL_pen ")
            sSql.AppendLine("    AND PassoWorkflowPend.NumPen_pwfp = Pendencia.Num_pen ")

            sSql.AppendLine(" INNER JOIN VinculoTabelaWorkFlow ")
            sSql.AppendLine("    ON  VinculoTabelaWorkFlow.Num_vtwf = PassoWorkflowPend.NumVtwf_pwfp ")

            sSql.AppendLine(" INNER JOIN OcorrenciaVinculo ")
            sSql.AppendLine("    ON  OcorrenciaVinculo.NumVtwf_ocv = VinculoTabelaWorkFlow.Num_vtwf ")

            sSql.AppendLine(" INNER JOIN Ocorrencia    ")
            sSql.AppendLine("    ON  Ocorrencia.Num_oco = OcorrenciaVinculo.NumOco_ocv ")

            ' The same caller filter is applied again here. It may only name columns visible in
            ' both this join chain and the first branch, since both branches share it.
            sSql.AppendLine(String.Format("WHERE  Status_ocv = 1 AND ({0}) ", filtroOcorrencias))

            Return sSql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
