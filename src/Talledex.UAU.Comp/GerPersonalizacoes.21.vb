' Extends the personalization manager with checks and data movement for unit personalizations.
' Proposal items and selected units are turned into UnidadeDetalhe rows and handed, one product at
' a time, to ValidarUnidadeMultiPropriedade. Validation stops at the first failing product and
' prefixes its message with the product code. Other methods query unsold units and detail rows,
' restore a unit's sold flag, export a product's personalizations to Excel through dynamically
' assembled SQL, and import an edited spreadsheet. The import validates the sheet against a
' snapshot of the product's personalizations, reloads them, applies updates and records a comment
' per changed entry.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.PersonalizacaoProduto
Imports System.Text
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports System.IO
Imports UAUADODB

Partial Public Class GerPersonalizacoes

    ''' <summary>
    ''' Builds an in-memory UnidadeDetalhe set with one row per proposal item, then validates each
    ''' distinct product against it. Returns the first failure with the product code prepended;
    ''' otherwise returns the result of the last product checked, or a fresh empty result when there
    ''' are no items.
    ''' </summary>
    Public Function ValidarItensPropostaMultiPropriedade(itensPropostaSelecionados As PropostaItens) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            Dim unidadeDetalheInfo As New UnidadeDetalheInfo()
            Dim unidadeDetalhe As New UnidadeDetalhe()
            Dim unidadeDetalheUnidadesPai As New UnidadeDetalhe
            Dim unidadeDetalheMultiproriedade As New UnidadeDetalhe
            ' Holds each product code once, in first-seen order, so validation runs per product
            ' rather than per item; items for products 5, 5, 7 give the list {5, 7}.
            Dim produtoProcessados As New List(Of Int32)

            For Each itemProposta In itensPropostaSelecionados.GetToList(Of PropostaItensInfo)()
                If (produtoProcessados.Where(Function(x) x = itemProposta.Prod_pit).Count = 0) Then
                    produtoProcessados.Add(itemProposta.Prod_pit)
                End If

                ' Reset on each pass so an item without a stored detail row does not inherit
                ' values from the previous item.
                unidadeDetalheInfo = New UnidadeDetalheInfo()
                unidadeDetalhe = ConsultarUnidadeDetalhePorPersonalizacao(itemProposta.Empresa_pit, itemProposta.Prod_pit, itemProposta.NumPer_pit)
                If (unidadeDetalhe.RowCount > 0) Then
                    unidadeDetalheInfo = unidadeDetalhe.GetInfoData()
                    ' A null multiproperty type is set to 0 so the validator always receives a
                    ' number.
                    If (unidadeDetalheInfo.IsColumnNull("TipoUnidMultipropriedade_udt")) Then
                        unidadeDetalheInfo.TipoUnidMultipropriedade_udt = 0
                    End If
                Else
                    ' With no stored detail row, a placeholder is built from the item's keys: type
                    ' 0, physical unit 0, empty user and complement, and today's date. This way
                    ' every item still takes part in the validation.
                    unidadeDetalheInfo.Empresa_udt = itemProposta.Empresa_pit
                    unidadeDetalheInfo.Prod_udt = itemProposta.Prod_pit
                    unidadeDetalheInfo.NumPer_udt = itemProposta.NumPer_pit
                    unidadeDetalheInfo.TipoUnidMultipropriedade_udt = 0
                    unidadeDetalheInfo.NumUnidFisica_udt = 0
                    unidadeDetalheInfo.UsrCad_udt = ""
                    unidadeDetalheInfo.DataCad_udt = Today
                    unidadeDetalheInfo.ComplEnd_udt = ""
                End If
                ' Every item adds a row, even when several items share a product, so the set
                ' mirrors the whole selection.
                unidadeDetalheUnidadesPai.AddNew(unidadeDetalheInfo)
            Next

            For Each produtoID In produtoProcessados
                ' The whole collected set is passed for every product together with that product's
                ' code; the second, empty set is passed as is.
                resultado = ValidarUnidadeMultiPropriedade(unidadeDetalheUnidadesPai, unidadeDetalheMultiproriedade, produtoID)
                If Not resultado.Sucesso Then
                    Dim msgItem = "Produto: " & produtoID & "  " & resultado.Mensagem
                    ' The returned message is replaced by the prefixed text, e.g. "Produto: 7
                    ' <reason>" with two spaces before the reason.
                    resultado.LimparMensagem()
                    resultado.Mensagem = msgItem
                    Return resultado
                End If
            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the detail rows matching company, product and personalization number together
    ''' (conditions joined with AND). When nothing matches, RowCount is 0, which the proposal
    ''' validation treats as "no detail row".
    ''' </summary>
    Public Function ConsultarUnidadeDetalhePorPersonalizacao(codigoEmpresa As Integer, codigoProduto As Integer, numeroPersonalizacao As Integer) As UnidadeDetalhe
        Try

            Dim unidadeDetalhe As New UnidadeDetalhe
            unidadeDetalhe.Where.Empresa_udt.Value = codigoEmpresa
            unidadeDetalhe.Where.Prod_udt.Value = codigoProduto
            unidadeDetalhe.Where.NumPer_udt.Value = numeroPersonalizacao
            unidadeDetalhe.Query.Load("AND")

            Return unidadeDetalhe
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns unsold units (Vendido_unid = 0) of a company and contract type, joined to their
    ''' detail rows. Each optional filter is added only when it receives a positive number or a
    ''' non-empty identifier, so the default values leave that filter out.
    ''' </summary>
    Public Function ConsultarUnidade(empresa As Integer,
                                     contrato As Integer,
                            Optional produto As Integer = 0,
                            Optional personalizacao As Integer = 0,
                            Optional identificador As String = "",
                            Optional quantidade As Decimal = 0) As Recordset

        Try
            Dim bsdUnidadeDetalhe As New UnidadeDetalhe
            Dim sql As New StringBuilder
            Dim builder = sql
            builder.AppendLine("SELECT Empresa_udt, Prod_udt, NumPer_udt, TipoContrato_udt, Vendido_unid, Identificador_unid, Qtde_unid, ValPreco_unid")
            builder.AppendLine("FROM UnidadeDetalhe")
            builder.AppendLine("INNER JOIN UnidadePer")
            builder.AppendLine("ON UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt")
            builder.AppendLine("   AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt")
            builder.AppendLine("   AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt")
            builder.AppendLine($"WHERE Empresa_udt = {empresa}")
            builder.AppendLine($"  AND TipoContrato_udt = {contrato}")
            builder.AppendLine("   AND Vendido_unid = 0")

            If (produto > 0) Then
                builder.AppendLine($"  AND Prod_udt = {produto}")
            End If
            If (personalizacao > 0) Then
                builder.AppendLine($"   AND NumPer_udt = {personalizacao}")
            End If
            ' The identifier is compared with LIKE, so wildcard characters in it act as patterns.
            ' Single quotes are doubled so the value stays inside the SQL string literal.
            If Not String.IsNullOrEmpty(identificador) Then
                builder.AppendLine($"  AND Identificador_unid LIKE '{identificador.Replace("'", "''")}'")
            End If
            ' Invariant culture writes the decimal separator as a point whatever the machine
            ' locale, e.g. 2.5 rather than 2,5.
            If (quantidade > 0) Then
                builder.AppendLine($"   AND Qtde_unid >= {quantidade.ToString(System.Globalization.CultureInfo.InvariantCulture)}")
            End If

            Return bsdUnidadeDetalhe.LoadSqlRecordset(sql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Writes statusOrig back into Vendido_unid for the single personalization identified by
    ''' company, product and number. Any exception is swallowed and reported as False, so callers
    ''' learn of a failure only through the return value.
    ''' </summary>
    Public Function VoltarStatusOriginalPersonalizacao(empresa As Short,
                                                       produto As Integer,
                                                       numPersonalizacao As Integer,
                                                       statusOrig As Short
                                                       ) As Boolean
        Try
            Dim unidPer As New UnidadePer
            Dim sql = $"
DECLARE @Empresa       AS SMALLINT; SET @Empresa    = {empresa}           ;
DECLARE @Produto       AS INT     ; SET @Produto    = {produto}           ;
DECLARE @Person        AS INT     ; SET @Person     = {numPersonalizacao} ;
DECLARE @StatusOrig    AS TINYINT ; SET @StatusOrig = {statusOrig}        ;

UPDATE UnidadePer SET UnidadePer.Vendido_unid = @StatusOrig
WHERE  UnidadePer.Empresa_unid = @Empresa
   AND UnidadePer.Prod_unid    = @Produto
   AND UnidadePer.NumPer_unid  = @Person;
"

            unidPer.ExecuteSql(sql)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Validates selected units product by product, using the first row of each product group only
    ''' for its product code. Stops at the first product whose result carries a message and prefixes
    ''' that message with the product code.
    ''' </summary>
    Public Function ValidarMultiPropriedadePersonalizacaoVenda(unidadesSelecionadas As UnidadeDetalhe) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            Dim unidadeDetalhe As New UnidadeDetalhe()
            Dim unidadesSelecionadasInfo As New List(Of UnidadeDetalheInfo)
            Dim unidadesPaiSelecionadasInfo As New List(Of UnidadeDetalheInfo)

            unidadesSelecionadasInfo = unidadesSelecionadas.GetToList(Of UnidadeDetalheInfo)()
            ' GroupBy keeps groups in order of first appearance, so products are validated in the
            ' order they first occur in the selection.
            unidadesPaiSelecionadasInfo.AddRange(unidadesSelecionadasInfo.GroupBy(Function(x) x.Prod_udt).Select(Function(x) x.First()).ToList())

            For Each unidade In unidadesPaiSelecionadasInfo
                resultado = ValidarUnidadeMultiPropriedade(unidadesSelecionadas, unidadeDetalhe, unidade.Prod_udt)
                ' Failure here is detected by a non-empty message rather than by the Sucesso flag
                ' used in the proposal path.
                If Not String.IsNullOrEmpty(resultado.Mensagem) Then
                    Dim msgItem = "Produto: " & unidade.Prod_udt & "  " & resultado.Mensagem
                    resultado.LimparMensagem()
                    resultado.Mensagem = msgItem
                    Return resultado
                End If
            Next

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when any detail row of the product has this personalization number in
    ''' NumUnidFisica_udt, i.e. the personalization is referenced as a parent physical unit.
    ''' </summary>
    Public Function PersonalizacaoEstaSendoUsadaComoUnidadePai(codigoEmpresa As Integer, codigoProduto As Integer, numeroPersonalizacao As Integer) As Boolean
        Dim unidadeDetalhe As New UnidadeDetalhe
        unidadeDetalhe.Where.Empresa_udt.Value = codigoEmpresa
        unidadeDetalhe.Where.Prod_udt.Value = codigoProduto
        unidadeDetalhe.Where.NumUnidFisica_udt.Value = numeroPersonalizacao
        unidadeDetalhe.Query.Load("AND")
        ' Right after loading, EOF on the default view means no row matched.
        Return Not unidadeDetalhe.DefaultView.EOF
    End Function

    ''' <summary>
    ''' Exports the chosen personalizations of a product to an Excel file at diretorio\nomeArquivo.
    ''' Returns False without querying the database when the folder does not exist or the name is
    ''' empty. Returns True after the file is written.
    ''' </summary>
    Public Function Exportar(ByVal diretorio As String, _
                             ByVal nomeArquivo As String, _
                             ByVal empresa As Short, _
                             ByVal produto As Integer, _
                             ByVal chavePersonalizacoes As String) As Boolean

        Dim arq As New ArquivoExcel
        Dim dsPersonalizacoes As New DataSet
        Dim dtCustom As DataTable
        Dim rsPersonalizacoes As New Recordset
        Dim msg As New ResultadoExecucao

        Try
            msg.Sucesso = True

            ' Validar diretorio padrão.
            If (Not Directory.Exists(diretorio)) Then
                msg.Sucesso = False
                msg.AddMensagem("Caminho para salvar o arquivo não encontrado.")
            End If

            ' Validar nome do arquivo padrão.
            If (nomeArquivo = String.Empty) Then
                msg.Sucesso = False
                msg.AddMensagem("Nome do arquivo não foi informado.")
            End If

            ' Both checks run before this point, so the result gathers every applicable message
            ' before the early return.
            If Not msg.Sucesso Then
                Return False
            End If

            rsPersonalizacoes = ConsultarPersonalizacoesExportacao(empresa, produto, chavePersonalizacoes)

            ' The converted table is renamed TabPerPr and removed from the DataSet the converter
            ' created, because a DataTable can belong to only one DataSet at a time.
            dtCustom = MetodosGerais.ConverterRecordSetToDataSet(rsPersonalizacoes).Tables(0)
            dtCustom.TableName = "TabPerPr"
            dtCustom.DataSet.Tables.Remove(dtCustom.TableName)
            dsPersonalizacoes.Tables.Add(dtCustom)
            arq.DataSetToExcel(dsPersonalizacoes, diretorio + "\" + nomeArquivo, rsPersonalizacoes)

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ConsultarPersonalizacoesExportacao(ByVal empresa As Short, _
                                                ByVal produto As Integer, _
                                                ByVal chavePersonalizacoes As String) As Recordset

        Dim sqlCustom As New StringBuilder
        Dim rsCustom As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim perPr As New UnidadePer
        Dim scriptSql As New List(Of String)
        Dim limiteSuperior As Integer = 500
        Dim personalizacoes As List(Of Integer)
        Dim rsCampoPersonalizacao As UAUADODB.Recordset = New UAUADODB.Recordset

        Try

            Dim ids As String() = chavePersonalizacoes.Split(","c)
            ' chavePersonalizacoes must be a comma-separated list of integers; a non-numeric piece
            ' makes Convert.ToInt32 throw, and the exception is rethrown to the caller.
            personalizacoes = (From sx In ids Select Convert.ToInt32(sx)).ToList()

            Dim ultimoIndice As Integer = personalizacoes.Count - 1

            ' Splits the numbers into chunks of at most 500; 1,200 numbers give chunks starting at
            ' indexes 0, 500 and 1000, holding 500, 500 and 200 numbers.
            For i As Integer = 0 To ultimoIndice Step limiteSuperior
                Dim lista As List(Of Integer) = personalizacoes.Skip(i).Take(limiteSuperior).ToList()
                scriptSql.Add(String.Join(",", lista))
            Next

            With sqlCustom
                .AppendLine("DECLARE @sql NVARCHAR(MAX) = 'SELECT Prod_unid, Empresa_unid, NumPer_unid, Obra_unid, NumObe_unid, FracaoIdeal_unid, FracaoIdealDecimal_unid,")
                .AppendLine("Identificador_unid, Qtde_unid, Codigo_Unid, PorcentPr_Unid, NumCategStatus_unid, CodTipProd_unid, PorcentComissao_unid,")
                ' Both dates are returned as text in style 103, day/month/year.
                .AppendLine("CONVERT(VARCHAR(10), DataReconhecimentoReceitaMapa_unid, 103) AS DataReconhecimentoReceitaMapa_unid, CONVERT(VARCHAR(10), DataEntregaChaves_unid, 103) AS DataEntregaChaves_unid'")
                ' The variable-concatenating SELECT runs once per matching CampoPer row, appending
                ' ", [field] AS [label]" each time; QUOTENAME brackets both names.
                .Append("SELECT @sql = @sql + ', ' + QUOTENAME(LTRIM(RTRIM(cp.Campo_cper))) + ' AS ")
                ' The label joins the trimmed description, " | ", and the field name with its
                ' first letter upper-cased, then collapses double spaces. For example, description
                ' "Área" and field "campo1" give "Área | Campo1".
                .AppendLine("' + QUOTENAME(REPLACE(LTRIM(RTRIM(cp.Desc_cper)) + ' | ' + UPPER(LEFT(cp.Campo_cper, 1)) + SUBSTRING(cp.Campo_cper, 2, LEN(cp.Campo_cper)), '  ', ' '))")
                .AppendLine("FROM CampoPer AS cp")
                .AppendLine($"WHERE Empresa_cper = {empresa}")
                .AppendLine($"AND NumProd_cper = {produto}")
                .AppendLine("AND Campo_cper IS NOT NULL")
                .AppendLine("SET @sql = @sql + ' FROM UnidadePer")
                .AppendLine($"WHERE Empresa_unid = {empresa}")
                .AppendLine($"AND Prod_unid = {produto}")
                ' The IN list is opened inside the @sql string literal; each chunk is then
                ' appended by its own SET statement.
                .AppendLine(" AND NumPer_unid IN ('")

                For Each item In scriptSql
                    ' Every chunk except the last is followed by a comma, so the chunks join into
                    ' one list such as 1,2,…,500,501,….
                    If (item = scriptSql.Last) Then
                        sqlCustom.AppendLine($" SET @sql = @sql + '{item}'")
                    Else
                        sqlCustom.AppendLine($" SET @sql = @sql + '{item},'")
                    End If

                Next

                ' Closes the IN list of the dynamic query before it is executed.
                sqlCustom.AppendLine(" SET @sql = @sql + ')'")
                sqlCustom.AppendLine(" EXEC sp_executesql @sql")

            End With

            Return perPr.LoadSqlRecordset(sqlCustom.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Imports an edited personalization spreadsheet for one product. The sheet is loaded, its
    ''' columns and values are validated against the product's current personalizations, updates are
    ''' applied, and an internal comment is written for each personalization with recorded changes.
    ''' A failing validation result is returned unchanged.
    ''' </summary>
    Public Function ImportarAtualizacaoPersonalizacoes(caminho As String,
                                                empresa As String,
                                                produto As String,
                                                usrLogin As String) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim genPlan As New GerPlanejamento
        Dim rsImportacao As Recordset

        Dim lstErrosValidacao As New List(Of String)
        Dim dcAlteracoes As New Dictionary(Of Integer, String)
        Dim genComent As New GerAnexo

        Dim personalizacoesSistema As List(Of UnidadePerInfo)
        Dim personalizacoesSistemaAtualizado As List(Of UnidadePerInfo)

        Try
            result.Sucesso = True
            rsImportacao = genPlan.CarregarRsExcelSemDriverEx(caminho, "", "*", , , , , False, False)

            ' An empty sheet ends the import before any database read.
            If (rsImportacao.EOF) Then
                result.Sucesso = False
                result.Mensagem = "O arquivo não contém dados para processar."
                Return result
            End If

            'Carrega conjunto de dados para realizar validações.
            personalizacoesSistema = ListaPersonalizacaoProduto(empresa, produto)

            ' Obra_unid is read from the recordset's current row; appending "" turns a null value
            ' into an empty string.
            result = ValidarCamposPlanPersonalizacoes(empresa, rsImportacao.Fields("Obra_unid").Value & "", usrLogin, rsImportacao, personalizacoesSistema, lstErrosValidacao)
            If Not result.Sucesso Then
                Return result
            End If

            result = ValidarDadosPlanPersonalizacoes(rsImportacao, personalizacoesSistema, empresa, produto)
            If Not result.Sucesso Then
                Return result
            End If


            ' A second load, taken after both validations succeed, is passed to the update
            ' together with the first snapshot.
            personalizacoesSistemaAtualizado = ListaPersonalizacaoProduto(empresa, produto)

            ' The update fills dcAlteracoes with change text under integer keys, and each key
            ' forms part of a comment reference.
            UpdatePersonalizacoes(rsImportacao, personalizacoesSistemaAtualizado, personalizacoesSistema, lstErrosValidacao, dcAlteracoes)

            For Each item In dcAlteracoes
                ' Entries with empty text get no comment. Each other entry produces an internal
                ' comment referenced as "PERSONPRODUTO <key>-<product>", e.g. "PERSONPRODUTO
                ' 12-3", and then its attachment links are refreshed under the same reference.
                If Not String.IsNullOrEmpty(item.Value) Then
                    genComent.InserirComentario(GerAnexo.TipoComentario.Interna,
                                                $"PERSONPRODUTO {item.Key}-{produto}",
                                                $"ALTERAÇÕES DE CAMPOS VIA PLANILHA DE IMPORTAÇÃO DE ATUALIZAÇÕES {vbCrLf} {item.Value} {vbCrLf}",
                                                DateTime.Now,
                                                usrLogin,
                                                empresa,
                                                Nothing,
                                                GerAnexo.TipoSelecaoComentario.Grupo,
                                                Nothing)

                    genComent.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, $"PERSONPRODUTO {item.Key}-{produto}", empresa, True)
                End If
            Next
            Return result

        Catch ex As Exception
            Throw
        Finally
            ' Releases both lists whether the import returns normally or throws.
            personalizacoesSistema = Nothing
            personalizacoesSistemaAtualizado = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Checks for the four key columns by comparing lower-cased field names. Each missing column
    ''' overwrites the message, so the message names the last missing column in list order.
    ''' </summary>
    Private Function ValidarColunasIDPersonalizacoes1(rsPersonalizacoes As Recordset) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim colunasObrigatorias As New List(Of String)
        Dim columnExists As Boolean
        Dim i As Integer

        Try
            result.Sucesso = True

            colunasObrigatorias.Add("empresa_unid")
            colunasObrigatorias.Add("prod_unid")
            colunasObrigatorias.Add("obra_unid")
            colunasObrigatorias.Add("numper_unid")

            For Each col In colunasObrigatorias
                columnExists = False
                For i = 0 To rsPersonalizacoes.Fields.Count - 1
                    If (LCase(rsPersonalizacoes.Fields(i).Name) = col) Then
                        columnExists = True
                        Exit For
                    End If
                Next

                If Not columnExists Then
                    result.Sucesso = False
                    result.Mensagem = "A planilha não contém a coluna obrigatória: " & UCase(col) & "."
                End If
            Next

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the same four key columns and lists every missing one on its own line after the
    ''' heading, e.g. "…obrigatória(s):" followed by "[OBRA_UNID].".
    ''' </summary>
    Private Function ValidarColunasIDPersonalizacoes(rsPersonalizacoes As Recordset) As ResultadoExecucao
        Try
            Dim result As New ResultadoExecucao

            Dim colunasObrigatorias As New List(Of String) From {"empresa_unid", "prod_unid", "obra_unid", "numper_unid"}
            ' The set ignores case and the names are also lowered, so "Empresa_UNID" matches
            ' "empresa_unid"; a repeated column name is simply not added twice.
            Dim colunasExistentes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim nomeColuna As String = "A planilha não contém a(s) coluna(s) obrigatória(s):"

            result.Sucesso = True

            For i As Integer = 0 To rsPersonalizacoes.Fields.Count - 1
                colunasExistentes.Add(rsPersonalizacoes.Fields(i).Name.ToLower())
            Next

            For Each col In colunasObrigatorias
                If Not colunasExistentes.Contains(col) Then
                    result.Sucesso = False
                    nomeColuna += vbCrLf & "[" & UCase(col) & "]."
                End If
            Next

            If Not result.Sucesso Then
                result.Mensagem = nomeColuna
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
