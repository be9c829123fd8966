' Gathers the commission-management operations for a sale. One method selects the commission
' models that apply to a seller by building a filtered SQL string. Another lists captors for
' chosen product/unit pairs. The rest resolve a commission percentage by priority, compose an
' attachment comment text, check and list commission advances, update a unit's commission
' percentage inside a transaction, and create advances per person for a sale. Most methods fill a
' repository query, load it, and return either the repository or a value from its first row. The
' private percentage lookups return 0 when no row exists, and RetornaPercentualComissao treats
' that 0 as "not set" when it moves to the next source.
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Contracts
Imports System.Text
Imports UAUADODB

Partial Public Class GerComissao

#Region "Gerenciamento Comissão"

    ''' <summary>
    ''' Builds one SELECT and appends WHERE clauses in a fixed order: active model, seller's
    ''' hierarchy, obra, sale date, installment range, product and unit. filtroProduto and
    ''' filtroUnidade are inserted verbatim inside parentheses, so each must be a complete SQL
    ''' boolean expression over the joined ComissaoProduto or ComissaoUnidadePer columns. Only obra
    ''' has its quotes doubled here.
    ''' </summary>
    Public Function ConsultarModelosComissaoVendedor(ByVal codVendedor As Integer, ByVal empresa As Short, ByVal obra As String, ByVal dataVenda As String, ByVal faixaParcelamento As Integer, Optional ByVal filtroProduto As String = "", Optional ByVal filtroUnidade As String = "") As UAUADODB.Recordset

        Dim sql As New System.Text.StringBuilder
        Dim comissao As New Repositorio.Comissao

        Try
            ' DISTINCT is needed because the hierarchy joins and the optional obra, product and
            ' unit joins can repeat a model once per matching combination.
            sql.AppendLine("SELECT DISTINCT Comissao.Descr_com,										            ")
            sql.AppendLine("       Comissao.Num_com,                                                                  ")
            sql.AppendLine("       Comissao.NumCfc_com,                                                               ")
            sql.AppendLine("       ComissaoDistribuicao.CodHrq_cob,                                                   ")
            ' Only the values 0 and 1 are mapped to display labels; any other stored value comes
            ' back as NULL in these columns.
            sql.AppendLine("       CASE Comissao.Excepcional_com                                                      ")
            sql.AppendLine("            WHEN 0 THEN '0 - Não'                                                         ")
            sql.AppendLine("            WHEN 1 THEN '1 - Sim'                                                         ")
            sql.AppendLine("       END  AS Excepcional,                                                               ")
            sql.AppendLine("       CASE Comissao.ValidarTotComissao_com                                               ")
            sql.AppendLine("            WHEN 0 THEN '0 - Não'                                                         ")
            sql.AppendLine("            WHEN 1 THEN '1 - Sim'                                                         ")
            sql.AppendLine("       END  AS ValidarTotComissao_com                                                     ")
            sql.AppendLine("FROM   Comissao                                                                           ")
            sql.AppendLine("       INNER JOIN ComissaoDistribuicao                                                    ")
            sql.AppendLine("            ON  ComissaoDistribuicao.NumCom_cob = Comissao.Num_com                        ")
            sql.AppendLine("       INNER JOIN HierarquiaEstrutura                                                     ")
            sql.AppendLine("            ON  HierarquiaEstrutura.CodHrq_hqe = ComissaoDistribuicao.CodHrq_cob          ")
            sql.AppendLine("            AND HierarquiaEstrutura.CodCargo_hqe = ComissaoDistribuicao.CodCargo_cob      ")
            sql.AppendLine("       INNER JOIN HierarquiaIntegrante                                                    ")
            sql.AppendLine("            ON  HierarquiaIntegrante.CodHrq_hqi = HierarquiaEstrutura.CodHrq_hqe          ")
            sql.AppendLine("            AND HierarquiaIntegrante.CodCargo_hqi = HierarquiaEstrutura.CodCargo_hqe      ")
            sql.AppendLine("       INNER JOIN Hierarquia            ")
            sql.AppendLine("            ON  Hierarquia.Cod_hrq = HierarquiaEstrutura.CodHrq_hqe     ")
            ' These are LEFT JOINs so that models with no obra, product or unit rows still appear;
            ' the WHERE clauses below accept the resulting NULL columns as "applies to all".
            sql.AppendLine("       LEFT JOIN ComissaoObra                                                             ")
            sql.AppendLine("            ON  ComissaoObra.NumCom_cob = Comissao.Num_com                                ")
            sql.AppendLine("       LEFT JOIN ComissaoProduto                                                          ")
            sql.AppendLine("            ON  ComissaoProduto.NumCom_cpr = Comissao.Num_com                             ")

            sql.AppendLine("       LEFT JOIN ComissaoUnidadePer                                                       ")
            sql.AppendLine("            ON  ComissaoUnidadePer.NumCom_cup = Comissao.Num_com                          ")

            'Usuário logado (vendedor ou gerente)
            sql.AppendLine(String.Format("WHERE AtInat_com = {0}           ", 0))
            ' A multi-level hierarchy (MultiNiveis_hrq = 1) qualifies only when codVendedor is one
            ' of its integrants. For example, with codVendedor 15, such a hierarchy matches only
            ' through a HierarquiaIntegrante row with CodPes_hqi = 15. Single-level hierarchies
            ' qualify for any seller.
            sql.AppendLine(String.Format(" AND ((CodPes_hqi = {0} AND MultiNiveis_hrq = 1) OR (MultiNiveis_hrq = 0) )", codVendedor))


            'Filtra pela empresa e pelo empreendimento
            sql.AppendLine(String.Format("AND ( (Empresa_cob = {0} AND Obra_cob = '{1}')", empresa, Replace(obra, "'", "''")))
            ' A model with both obra columns NULL has no obra restriction and matches every
            ' empresa/obra pair.
            sql.AppendLine("    OR (Empresa_cob IS NULL AND Obra_cob IS NULL)) ")

            ' The date filter is skipped for an empty or Nothing dataVenda. A non-empty value that
            ' CDate cannot parse raises an exception, which is rethrown to the caller.
            If Not String.IsNullOrEmpty(dataVenda) Then
                'Filtra pela data da venda da modelo e por faixa de parcelamento
                sql.AppendLine(String.Format(" AND (({0} BETWEEN DataInicio_com AND DataTermino_com) ", MetodosGerais.FormatarDataBD(CDate(dataVenda), False)))
                ' Busca por modelos de comissão de validade NEM inicial e NEM final (aceita quando inicial e final estão nulos)
                sql.AppendLine(" OR (Datainicio_com IS NULL AND DataTermino_com IS NULL)) ")
            End If

            ' A positive count must fall within the model's range, or the model must have no
            ' range. For example, 12 matches a model with FaixaInicial 1 and FaixaFinal 24, and
            ' also a model with both limits NULL.
            If faixaParcelamento > 0 Then
                sql.AppendLine(String.Format(" AND (({0} BETWEEN FaixaInicial_com AND FaixaFinal_com) ", faixaParcelamento))
                ' Busca por modelos de comissão que tenham faixa NEM inicial e NEM final (aceita quando inicial e final estão nulos)
                sql.AppendLine("    OR (FaixaInicial_com IS NULL AND FaixaFinal_com IS NULL)) ")

            Else 'qdo NÃO há parcelamento, não leva em conta quando há faixas definidas
                ' With zero or a negative count, any model that defines a range is excluded; only
                ' models with both limits NULL remain.
                sql.AppendLine(" AND ((FaixaInicial_com IS NULL AND FaixaFinal_com IS NULL)) ")
            End If

            'Filtra apenas modelos de comissão cadastradas para um dos produtos selecionados
            If Not String.IsNullOrEmpty(filtroProduto) Then
                ' A model passes when the caller's product expression holds or when the model has
                ' no product row at all.
                sql.AppendLine(String.Format(" AND (({0}) OR (NumProd_cpr IS NULL))", filtroProduto))
            Else
                ' Without a product filter, only models not tied to any product are returned.
                sql.AppendLine(" AND (NumProd_cpr IS NULL)")
            End If


            'Filtra apenas modelos de comissão cadastradas para unidade total do produto ou para uma das unidades
            If Not String.IsNullOrEmpty(filtroUnidade) Then
                ' Same rule as for products: the caller's unit expression must hold, or the model
                ' must have no unit row.
                sql.AppendLine(String.Format(" AND (({0}) OR (NumPerUnid_cup IS NULL) )", filtroUnidade))
            Else
                ' Without a unit filter, only models not tied to specific units are returned.
                sql.AppendLine(" AND (NumPerUnid_cup IS NULL)")
            End If

            ' The Comissao repository is cast to BusinessEntity to reach LoadSqlRecordset. No
            ' parameters are passed because every value is already written into the SQL text, and
            ' the recordset goes straight to the caller.
            Return DirectCast(comissao, Talledex.UAU.DAL.BusinessEntity).LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Função que consulta todos os captadores registrados no produto e unidade
    ''' </summary>
    ''' <param name="shEmpresa">Empresa</param>
    ''' <param name="strProdutosEscolhidos">String de Produto</param>
    Public Function ConsultarCaptadoresDosProdutos(ByVal shEmpresa As Short, _
                                                   ByVal strProdutosEscolhidos As String) As Repositorio.UnidadeDetalhe
        ' strProdutosEscolhidos holds "produto-unidade" pairs separated by '|'. For example,
        ' "12-3|12-4" becomes (Prod_udt = 12 AND NumPer_udt = 3) OR (Prod_udt = 12 AND NumPer_udt
        ' = 4), inside one outer parenthesis joined with AND to the company filter.
        Dim repUnidadeDet As New Repositorio.UnidadeDetalhe

        Try

            With repUnidadeDet
                ' DISTINCT returns a captor once even when the same person captures several of the
                ' selected units.
                .Query.Distinct = True
                .Query.AddResultColumn(UnidadeDetalhe.ColumnNames.CodPesCapta_udt)
                .Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)
                .Query.AddResultColumn(Pessoas.ColumnNames.Cpf_pes)

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                .Joins("Pessoas").CodPesCapta_udt.JoinColumn = Pessoas.ColumnNames.Cod_pes

                .Where.Empresa_udt.Value = shEmpresa
                ' Only units that have a captor are considered, so units without one never add
                ' rows.
                .Where.CodPesCapta_udt.Operator = WhereParameter.Operand.IsNotNull

                ' Split always returns at least one element, so the outer parenthesis is always
                ' opened and closed.
                Dim arrProdutosEscolhidos As String() = strProdutosEscolhidos.Split("|"c)

                If (arrProdutosEscolhidos.Length > 0) Then

                    .Query.AddConjunction(WhereParameter.Conj.AND_)
                    .Query.OpenParenthesis()

                    Dim ProdutosEscolhidos As String
                    For i As Integer = 0 To arrProdutosEscolhidos.GetLength(0) - 1
                        ProdutosEscolhidos = arrProdutosEscolhidos(i)
                        ' Empty segments, such as one produced by a trailing '|', add no
                        ' condition.
                        If (Not ProdutosEscolhidos.Equals(String.Empty)) Then

                            .Query.OpenParenthesis()
                            ' The text before the first '-' is the product and the text after it
                            ' is the unit. A segment without '-' makes IndexOf return -1, and
                            ' Substring then throws; a non-numeric part makes Integer.Parse throw.
                            .Query.AddWhereParemeter(WhereParameter.Conj.AND_, _
                                                     "[UnidadeDetalhe].[Prod_udt]", _
                                                     SqlDbType.Int, _
                                                     WhereParameter.Operand.Equal, _
                                                     Integer.Parse(ProdutosEscolhidos.Substring(0, ProdutosEscolhidos.IndexOf("-"))))
                            .Query.AddWhereParemeter(WhereParameter.Conj.AND_, _
                                                     "[UnidadeDetalhe].[NumPer_udt]", _
                                                     SqlDbType.Int, _
                                                     WhereParameter.Operand.Equal, _
                                                     Integer.Parse(ProdutosEscolhidos.Substring(ProdutosEscolhidos.IndexOf("-") + 1, _
                                                         ProdutosEscolhidos.Length - (ProdutosEscolhidos.IndexOf("-") + 1))))
                            .Query.CloseParenthesis()

                            ' OR is added only when a following non-empty segment exists, so the
                            ' last pair is not left with a dangling conjunction.
                            If arrProdutosEscolhidos.GetLength(0) - 1 > i AndAlso _
                            Not arrProdutosEscolhidos(i + 1).Equals(String.Empty) Then
                                .Query.AddConjunction(WhereParameter.Conj.OR_)
                            End If

                        End If
                    Next

                    .Query.CloseParenthesis()

                End If

                .Query.Load()

            End With

            Return repUnidadeDet

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' The query groups by Valor_cob, giving one row per distinct distribution value of the model.
    ''' Only the first row's Valor_cob is read, and 0 is returned when the model has no distribution
    ''' rows.
    ''' </summary>
    Public Function RetornaPorcentagemComissaoCaptador(ByVal shNumComissao As Short) As Double
        Dim repComissaoDist As New Repositorio.ComissaoDistribuicao
        Dim strSql As String

        Try

            strSql = String.Format("SELECT MAX(he.NumNivel_hqe) UltimoNivel, cd.Valor_cob FROM ComissaoDistribuicao AS cd                   
                    INNER JOIN HierarquiaEstrutura AS he
                    ON he.CodHrq_hqe = cd.CodHrq_cob AND he.CodCargo_hqe = cd.CodCargo_cob
                    WHERE cd.NumCom_cob = {0}
                    GROUP BY cd.Valor_cob", shNumComissao)

            With repComissaoDist

                .LoadFromSqlRepository(strSql)

                If .RowCount > 0 Then
                    ' The field value goes through Double.Parse, so it is converted via its string
                    ' form before being returned.
                    Return Double.Parse(.DefaultView.Fields("Valor_cob").Value)
                Else
                    Return 0
                End If

            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna um registro de HierarquiaEstrutura
    ''' </summary>
    ''' <param name="intCodHierarquia">Código da hierarquia escolhida no combo</param>
    ''' <returns>Recordset de HierarquiaEstrutura</returns>
    ''' <remarks>Utilizada na adição de novo Controle de Comissão</remarks>
    Public Function ConsultarHierarquiaPorChave(ByVal intCodHierarquia As Integer) As Repositorio.Hierarquia

        Dim repHierarquia As New Repositorio.Hierarquia

        Try
            ' LoadByPrimaryKey leaves the repository empty when the code does not exist; callers
            ' check RowCount rather than expecting an exception.
            repHierarquia.LoadByPrimaryKey(intCodHierarquia)

            Return repHierarquia
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Verifica a existência de prestadores comissionáveis na estrutura
    ''' </summary>
    ''' <param name="intCodHierarquia">Código da hierarquia</param>
    ''' <returns>Valor indicando a existência de prestadores comissionáveis na estrutura</returns>
    ''' <remarks>Utilizada na adição de novo Controle de Comissão</remarks>
    Public Function ExisteCaptadorEstrutura(ByVal intCodHierarquia As Integer) As Boolean

        Dim repHierarquia As New Repositorio.Hierarquia

        Try
            ' The result starts as False, so a hierarchy code that is not found reports no captor.
            ExisteCaptadorEstrutura = False
            repHierarquia = ConsultarHierarquiaPorChave(intCodHierarquia)

            If repHierarquia.RowCount > 0 Then
                ' True only when ComCaptador_hrq equals exactly 1; any other value gives False.
                ExisteCaptadorEstrutura = (repHierarquia.ComCaptador_hrq = 1)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Consulta a estrutura de comissão geral
    ''' </summary>
    ''' <returns>Recordset de HierarquiaIntegrante</returns>
    ''' <remarks>Utilizada na adição de novo Controle de Comissão</remarks>
    Public Function ConsultarEstruturaComissaoGeral() As Repositorio.HierarquiaIntegrante

        ' Lists each person who is an integrant of any hierarchy, once, with their name, keeping
        ' only people whose AtInat_pes equals Numeros.Falso.
        Dim repHierarquiaIntegrante As New Repositorio.HierarquiaIntegrante
        Dim repPessoas As New Repositorio.Pessoas

        Try

            'Monta a query de HierarquiaIntegrante
            With repHierarquiaIntegrante

                .Query.AddResultColumn(HierarquiaIntegrante.ColumnNames.CodPes_hqi)
                .Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                .Joins("Pessoas").CodPes_hqi.JoinColumn = (Pessoas.ColumnNames.Cod_pes)

                ' A separate Pessoas repository supplies the WhereParameter for the joined Pessoas
                ' column, since HierarquiaIntegrante's own Where object only covers its own
                ' columns.
                repPessoas.Where.AtInat_pes.Value = Numeros.Falso
                .Query.AddWhereParemeter(repPessoas.Where.AtInat_pes)

                ' Grouping by code and name collapses a person who is an integrant in several
                ' hierarchies or positions into a single row.
                .Query.AddGroupBy(HierarquiaIntegrante.ColumnNames.CodPes_hqi)
                .Query.AddGroupBy(Pessoas.ColumnNames.Nome_pes)

                .Query.Load()

            End With

            Return repHierarquiaIntegrante

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Retorna a porcentagem de comissao com base nos parâmetros passados
    ''' </summary>
    ''' <param name="empresa">Empresa da unidade vendida</param>
    ''' <param name="obra">Nome da obra da unidade vendida</param>
    ''' <param name="produto">Código do produto da unidade vendida</param>
    ''' <param name="numPerson">Código da unidade vendida</param>
    ''' <param name="numComissao">Número da comissão do modelo de comissão utilizada na venda</param>
    ''' <param name="valorComissaoContrato">Porcentagem de comissão já definida para o contrato</param>
    ''' <returns>Porcentagem de comissão já definida ou a que for retornada pelas consultas</returns>
    ''' <remarks>
    ''' A ordem de prioridade é:
    ''' 1) Porcentagem da unidade quando há modelo de comissão (retorna caso esteja preenchido)
    ''' 2) Porcentagem da comissão do modelo de comissão na ausência de infomações da unidade
    ''' 3) Porcentagem do contrato
    ''' </remarks>
    Public Function RetornaPercentualComissao(ByVal empresa As Short, ByVal obra As String,
                                              ByVal produto As Integer, ByVal numPerson As Integer,
                                              ByVal numComissao As Integer,
                                              ByVal valorComissaoContrato As Double) As Double
        ' The contract percentage is the fallback, used only when both lookups below return 0.
        Dim percComissao As Double = valorComissaoContrato
        Dim percComissaoUnidPer As Double = 0
        Dim percComissaoModComis As Double = 0

        Try

            'busca no UnidadePer
            percComissaoUnidPer = ConsultarVlrComissUnidadePer(empresa, produto, numPerson)

            'caso esteja preenchido, prioriza o mesmo em relação ao modelo de comissão
            If percComissaoUnidPer <> 0 Then
                percComissao = percComissaoUnidPer
                Return percComissao
            End If

            'busca a comissão no modelo de comissão
            percComissaoModComis = ConsultarVlrComissComissao(numComissao)

            'caso esteja preenchido, prioriza o mesmo em relação ao contrato
            If percComissaoModComis <> 0 Then
                percComissao = percComissaoModComis
                Return percComissao
            End If

            ' Reached only when both the unit and the model lookups gave 0, so the contract value
            ' comes back unchanged.
            Return percComissao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna o valor da comiscão do UnidadePer
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="produto">Código do produto</param>
    ''' <param name="numPerson">Número da unidade</param>
    ''' <returns>Percentual de comissão da unidade do produto</returns>
    Private Function ConsultarVlrComissUnidadePer(ByVal empresa As Double, ByVal produto As Double, ByVal numPerson As Double) As Double

        ' The parameters are Double, so the Short and Integer values from
        ' RetornaPercentualComissao are widened before being assigned to the Where values.
        Try

            Dim repUnidadePer As New Repositorio.UnidadePer
            ' COALESCE turns a NULL percentage into 0, so a unit with no percentage is treated the
            ' same as a missing unit.
            repUnidadePer.Query.AddResultColumn("(COALESCE(UnidadePer.PorcentComissao_unid, 0))", "PorcentComissao_unid")
            repUnidadePer.Where.Empresa_unid.Operator = WhereParameter.Operand.Equal
            repUnidadePer.Where.Empresa_unid.Value = empresa
            repUnidadePer.Where.Prod_unid.Operator = WhereParameter.Operand.Equal
            repUnidadePer.Where.Prod_unid.Value = produto
            repUnidadePer.Where.NumPer_unid.Operator = WhereParameter.Operand.Equal
            repUnidadePer.Where.NumPer_unid.Value = numPerson

            repUnidadePer.Query.Load()

            If repUnidadePer.RowCount > 0 Then
                ' Takes the first row returned for the empresa/produto/unidade key; the field
                ' value is returned as the function's Double result.
                Return repUnidadePer.DefaultView.Fields("PorcentComissao_unid").Value
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Retorna o valor da comiscão do modelo de comissão (origem: contrato)
    ''' </summary>
    ''' <param name="numComissao">Número da comissão</param>
    ''' <returns>Percentual de comissão do modelo de comissão</returns>
    Private Function ConsultarVlrComissComissao(ByVal numComissao As Double) As Double

        Try

            Dim repComissao As New Repositorio.Comissao
            Dim strSql As New StringBuilder


            ' ISNULL turns a missing value into 0. Only calculation forms with Tipo_cfc = 0 are
            ' considered, so a model whose form has another type returns no row and therefore 0.
            strSql.AppendLine("SELECT (ISNULL(Valor_cfc, 0)) AS Valor_cfc FROM Comissao ")
            strSql.AppendLine("INNER JOIN ComissaoFormasCalculo")
            strSql.AppendLine("    ON ComissaoFormasCalculo.Num_cfc = Comissao.NumCfc_com")
            strSql.AppendLine(String.Format("WHERE Num_com = {0} and Tipo_cfc = 0", numComissao))

            ' LoadFromSqlRepository runs the text as is; numComissao is written into it by
            ' String.Format.
            repComissao.LoadFromSqlRepository(strSql.ToString())

            If repComissao.RowCount > 0 Then
                Return repComissao.DefaultView.Fields("Valor_cfc").Value
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads the attachments' comments for the document and joins them into one text block. Each
    ''' entry gets a header with a sequence number, user, date/time and type label, followed by the
    ''' comment text.
    ''' </summary>
    Public Function MontaComentarioComissoesSelecionadas(ByVal NumeroDocumento As String) As String

        Dim repComentario As New Repositorio.Comentario
        Dim GerAnexo As New GerAnexo

        Dim TipoComentario As String
        Dim numContadorAnexos As Integer

        Try

            Dim ComentarioConjunto As String
            ComentarioConjunto = ""

            repComentario = GerAnexo.ConsultarComentarioComissoesSelecionadas(NumeroDocumento)

            ' Iterates the DefaultView cursor until EOF. With no rows, the loop body never runs
            ' and an empty string is returned.
            While Not repComentario.DefaultView.EOF
                ' The counter numbers the headers ANEXO1, ANEXO2 and so on, in the order the rows
                ' are read.
                numContadorAnexos = numContadorAnexos + 1
                TipoComentario = ""

                ' Only types 0, 1 and 2 get a label; any other value leaves TIPO empty in the
                ' header.
                Select Case repComentario.DefaultView.Fields("Tipo_Com").Value
                    Case 0
                        TipoComentario = "0 - Público"
                    Case 1
                        TipoComentario = "1 - Privado"
                    Case 2
                        TipoComentario = "2 - Interno"
                End Select

                ' Each pass puts a line break in front of the whole accumulated text before adding
                ' the new header. With two attachments, for example, the result starts with three
                ' line breaks before ANEXO1.
                ComentarioConjunto = vbNewLine & ComentarioConjunto & vbNewLine & "ANEXO" & numContadorAnexos & " - USUÁRIO: " & repComentario.DefaultView.Fields("User_Com").Value.ToString & " - DATA/HORA: " & repComentario.DefaultView.Fields("DataHora_Com").Value.ToString & " - TIPO: " & TipoComentario & vbNewLine
                ComentarioConjunto = ComentarioConjunto & repComentario.DefaultView.Fields("Comentario_Com").Value.ToString & vbNewLine

                ' MoveNext must run on every pass; without it the EOF test never changes.
                repComentario.DefaultView.MoveNext()

            End While

            Return ComentarioConjunto

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' valida se a comissão do contrato foi totalmente adiantada
    ''' </summary>
    Public Function ExisteAdiantamentoComissao(ByVal Empresa As Short, ByVal Obra As String, ByVal NumVenda As Integer) As Boolean
        Dim repAdiantamentoComissao As New Repositorio.AdiantamentoComissao

        Try

            ' True as soon as at least one advance row exists for the empresa/obra/sale key,
            ' regardless of the amounts involved.
            If BuscarAdiantamentosComissoes(Empresa, Obra, NumVenda).RowCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Returns the advances of one sale with the person's code and name. Because the join to
    ''' Pessoas is INNER, an advance whose person has no Pessoas row is left out.
    ''' </summary>
    Public Function BuscarAdiantamentosComissoes(ByVal Empresa As Short, ByVal Obra As String, ByVal NumVenda As Integer) As Repositorio.AdiantamentoComissao
        Dim repAdiantamentoComissao As New Repositorio.AdiantamentoComissao

        Try

            With repAdiantamentoComissao

                .Query.AddResultColumn(AdiantamentoComissao.ColumnNames.Num_adc)
                .Query.AddResultColumn(AdiantamentoComissao.ColumnNames.CodPes_adc)
                .Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                .Joins("Pessoas").CodPes_adc.JoinColumn = (Pessoas.ColumnNames.Cod_pes)

                .Where.EmpresaProcPar_adc.Operator = WhereParameter.Operand.Equal
                .Where.EmpresaProcPar_adc.Value = Empresa

                .Where.ObraProcParc_adc.Operator = WhereParameter.Operand.Equal
                ' Obra is compared exactly as passed, without trimming, while
                ' GravarAdiantamentoComissaoVenda trims it before use.
                .Where.ObraProcParc_adc.Value = Obra

                .Where.NumVen_adc.Operator = WhereParameter.Operand.Equal
                .Where.NumVen_adc.Value = NumVenda

                .Query.Load()

            End With

            Return repAdiantamentoComissao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Plicar a porcentagem de comissao padrão na comissao UnidadePer
    ''' </summary>
    ''' <param name="Empresa">Codigo da empresa</param>
    ''' <param name="Produto">Codigo do produto</param>
    ''' <param name="Perso">Codigo da unidade</param>
    ''' <param name="Porcent">Porcentagem de comissão</param>
    Public Function AplicarPorcentagemComissaoPer(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Perso As Integer, ByVal Porcent As Double) As Boolean
        ' Sets PorcentComissao_unid for one unit, identified by empresa, produto and unidade,
        ' through a parameterized UPDATE inside the thread's transaction. Returns True on success
        ' and False after a rollback on any error.
        Dim repUnidadePerPadrao As New Repositorio.UnidadePer
        Dim cmd As New System.Text.StringBuilder
        Dim dic As New System.Collections.Specialized.ListDictionary

        ' ThreadTransactionMgr returns the transaction manager for the current thread;
        ' BeginTransaction and the matching CommitTransaction or RollbackTransaction must stay
        ' paired on it.
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            tm.BeginTransaction()
            Using repUnidadePer As New Repositorio.UnidadePer
                With dic
                    ' Each parameter object is the key and the method argument is its value;
                    ' ExecuteSql binds them by the names used in the command text.
                    .Add(UnidadePer.Parameters.PorcentComissao_unid, Porcent)
                    .Add(UnidadePer.Parameters.Empresa_unid, Empresa)
                    .Add(UnidadePer.Parameters.Prod_unid, Produto)
                    .Add(UnidadePer.Parameters.NumPer_unid, Perso)
                End With

                With cmd
                    ' Produces UPDATE <QuerySource> SET PorcentComissao_unid = <param> WHERE
                    ' Empresa_unid = <param> AND Prod_unid = <param> AND NumPer_unid = <param>,
                    ' with the parameter names taken from UnidadePer.Parameters.
                    .Append("UPDATE " + repUnidadePer.QuerySource + " SET ")
                    .Append(Repositorio.UnidadePer.ColumnNames.PorcentComissao_unid + " = " + UnidadePer.Parameters.PorcentComissao_unid.Name + " ")
                    .Append(" WHERE ")
                    .Append(Repositorio.UnidadePer.ColumnNames.Empresa_unid + " = " + UnidadePer.Parameters.Empresa_unid.Name + " ")
                    .Append(" AND ")
                    .Append(Repositorio.UnidadePer.ColumnNames.Prod_unid + " = " + UnidadePer.Parameters.Prod_unid.Name + " ")
                    .Append(" AND ")
                    .Append(Repositorio.UnidadePer.ColumnNames.NumPer_unid + " = " + UnidadePer.Parameters.NumPer_unid.Name + " ")
                End With

                ' Success does not depend on a row being found; an UPDATE that matches no unit
                ' still commits and returns True.
                repUnidadePer.ExecuteSql(cmd.ToString(), dic, CommandTypeEnum.adCmdText)
            End Using

            tm.CommitTransaction()

            Return True

        Catch ex As Exception
            ' The error is not rethrown: the caller only sees False after the rollback.
            tm.RollbackTransaction()
            Return False
        Finally
            If Not cmd Is Nothing Then cmd = Nothing
            If Not dic Is Nothing Then dic = Nothing
        End Try

    End Function

#End Region

#Region "Adiantamento Venda"

    ''' <summary>
    ''' Efetua o adiantamento do valor da comissão de uma nota
    ''' </summary>
    ''' <param name="Empresa">código da empresa da nota</param>
    ''' <param name="Obra">nono da obra da nota</param>
    ''' <param name="NumProcPar">número do Contas a Receber</param>
    ''' <param name="CodPessoa">código do prestador de serviço</param>
    ''' <param name="Valor">Valor para adiantar</param>
    ''' <param name="ValorRes">Valor restante para adiantar</param>
    ''' <param name="Data">Data a considerar</param>
    ''' <param name="Usuario">usuário a considerar</param>
    ''' <param name="DataCad">Data do cadastro do adiantamento</param>
    Public Function GravarAdiantamentoComissaoVenda(ByVal Empresa As Short, ByVal Obra As String, ByVal NumProcPar As Integer, ByVal CodPessoa As Integer, ByVal Valor As Double, ByVal ValorRes As Double, ByVal Data As Date, ByVal Usuario As String, ByVal DataCad As Date, ByVal NumVenda As Integer) As Boolean
        ' Creates one advance per person for a sale that has no advance yet. Each amount is that
        ' person's total commission from ControleComissao rows with status 2, and each advance is
        ' recorded through GravarAdiantamentoComissao.
        Dim repControleComissao As New Repositorio.ControleComissao
        Dim rec As New Recordset

        Try
            ' Each row's net value is ValComissao + ValAcrescimo - ValDesconto, cast to
            ' NUMERIC(18,2), then summed per person. For example, rows of 100 + 10 - 5 and 50 for
            ' person 7 give a Total of 155.00. The LEFT JOIN with NumVen_adc IS NULL drops every
            ' row of the sale once any advance exists for it.
            Dim strSql As String = "SELECT codpes_ctrc, SUM(CAST((ValComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc) AS NUMERIC(18, 2))) AS Total " & _
                                   "FROM ControleComissao LEFT JOIN AdiantamentoComissao ON  Empresa_ctrc = EmpresaProcPar_adc AND Obra_ctrc        = ObraProcParc_adc AND NumVend_ctrc     = NumVen_adc " & _
                                   "WHERE Empresa_ctrc   = " & Empresa & " " & _
                                   "AND Obra_ctrc        = '" & Trim(Obra).Replace("'", "''") & "' " & _
                                   "AND NumVend_ctrc     = " & NumVenda & " " & _
                                   "AND Status_ctrc      = " & 2 & " " & _
                                   "AND NumVen_adc IS NULL " & _
                                   "GROUP BY codpes_ctrc"

            rec = repControleComissao.LoadSqlRecordset(strSql)
            While Not rec.EOF
                ' NumProcPar is passed as 0 and the person's total is used as both the value and
                ' the remaining value. The loop stops and returns False at the first person whose
                ' record fails, so earlier persons' advances may already be recorded.
                If GravarAdiantamentoComissao(Empresa, Trim(Obra), 0, rec.Fields("codpes_ctrc").Value, rec.Fields("total").Value, rec.Fields("total").Value, Data, Usuario, DataCad, NumVenda) = False Then
                    Return False
                End If
                rec.MoveNext()
            End While

            ' False when the query found no qualifying person, for example because the sale
            ' already has an advance or has no rows with status 2.
            If rec.RecordCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

End Class
