' Gathers quote-related operations of GerCotacao: listing the companies of a general quote a
' supplier serves, building the SQL for a supplier's evaluation score, checking that every
' supplier of a quote has a delivery record, updating temporary order items, loading confirmed
' order items still waiting for a quote, choosing the cheapest supplier over a circular run of
' supplies, and reading a quote's target prices. The query methods fill a repository object
' through Query, Joins and Where and then call Load. Callers walk the loaded object's DefaultView
' with EOF and MoveNext, as the methods here do themselves. Every method rethrows any exception
' unchanged, so error handling is left to callers.
Imports System.Runtime.InteropServices
Imports System.Web.UI.WebControls
Imports Talledex.UAU.Repositorio
Imports UAU.Dal.Contracts
Imports UAU.Dal.DAL
Imports UAU.Dal.Implementation
Imports UAU.DAL.Interfaces
Imports UAU.Helpers
Imports UAU.Recebimentos.DAL


Partial Public Class GerCotacao

    ''' <summary>
    ''' Buscar empresas da cotação na Repositorio.Cotacao as empresas em que o fornecedor informado pode atender 
    ''' </summary>
    ''' <param name="codigoFornecedor">Codigo do Fornecendor</param>
    ''' <param name="codigoCotacaoGeral">Cotação Geral</param>
    ''' <returns>Texto com as empresas da cotação geral solicitada em que o fornecedor poderá fornecer, separadas por vírgula</returns>
    Public Function ConsultarEmpresasDaCotacaoGeral(codigoFornecedor As Integer, codigoCotacaoGeral As Integer) As String

        Try
            ' Loads the supplier's quotes inside the general quote. Each row adds its Empresa_cot,
            ' so a company that appears in two rows is listed twice.
            Dim objCotacao As Talledex.UAU.Repositorio.Cotacao = ConsultarCotacoesEspecificaPorFornecedorCotacaoGeral(codigoFornecedor, codigoCotacaoGeral, False)
            Dim strEmpresas As String = ""

            While Not objCotacao.DefaultView.EOF

                ' The separator goes only between entries: companies 1 and 3 give "1, 3", and no
                ' rows gives an empty string.
                If strEmpresas <> "" Then
                    strEmpresas = strEmpresas & ", " & objCotacao.Empresa_cot
                Else
                    strEmpresas = objCotacao.Empresa_cot
                End If

                ' Moving the view forward is what ends the loop; Empresa_cot is read from the
                ' current row on each pass.
                objCotacao.DefaultView.MoveNext()
            End While

            Return strEmpresas
        Catch
            ' A bare Throw rethrows the exception and keeps its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gera script de Média de Avaliação do Fornecedor avaliando as cotações
    ''' </summary>
    Private Function GerarScriptAvaliacaoFornecedor(codigoEmpresas As String, codigoFornecedor As Integer, dataInicio As DateTime, dataTermino As DateTime) As String

        Dim strSql As String = ""

        Try

            Dim codigoValido As Long
            ' Keeps only entries that parse as Long, trimmed. "1, 2,abc,,3" becomes "1,2,3". A
            ' Nothing argument, or one with no numeric entry, yields "NULL", which matches no company.
            Dim codigosEmpresasValidos As String = String.Join(",", If(codigoEmpresas, "").Split(","c).Where(Function(codigo) Long.TryParse(codigo, codigoValido)).Select(Function(codigo) codigo.Trim()))
            If codigosEmpresasValidos = "" Then
                codigosEmpresasValidos = "NULL"
            End If

            Dim objGerConfiguracoesUAU As New GerConfiguracoesUAU()
            ' Reads the general configuration value that decides which of the two queries below is
            ' built.
            Dim valorParametro As String = objGerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1")

            ' The string is compared with the number 537 under Visual Basic conversion rules. Any
            ' other value, "-1" included, builds the averaged-answers query; 537 builds the form
            ' 21 score query.
            If valorParametro <> 537 Then

                strSql = " DECLARE @DATAINI DATETIME, @DATAFIM DATETIME, @EMPRESA SMALLINT "
                ' Dates are cut to day precision. BETWEEN is inclusive, so a DtFornec_AvalFor
                ' later than midnight on dataTermino falls outside the range.
                strSql = strSql & "SET @DATAINI = '" & Format(dataInicio, "yyyy-MM-dd") & "'"
                strSql = strSql & "SET @DATAFIM = '" & Format(dataTermino, "yyyy-MM-dd") & "'"

                strSql = strSql & ""
                ' Averages the numeric answers, rounds the average to two decimals and multiplies
                ' by 10. Answers 8, "7,5" and "abc" become 8, 7.5 and 0; their average 5.1667
                ' rounds to 5.17, and Media is 51.70.
                strSql = strSql & "SELECT CodPes_AvalFor,  CONVERT(DECIMAL (10,2), AVG(Media_resp)) * 10 AS Media "
                strSql = strSql & "FROM PesSGQ "
                strSql = strSql & "INNER JOIN Pessoas ON PesSGQ.CodPessoas_pes = Pessoas.cod_pes "
                strSql = strSql & "INNER JOIN "
                strSql = strSql & " ( "
                strSql = strSql & " SELECT *,"
                ' Builds the key 'AVALFOR number-supplier-company' so that each evaluation can be
                ' matched to its answers through respostasquest.identquest_resp.
                strSql = strSql & " CAST('AVALFOR ' + CAST(avalfornecedor.Num_AvalFor  AS VARCHAR) + '-' + CAST(avalfornecedor.CodPes_AvalFor AS VARCHAR) + '-' + CAST(avalfornecedor.Emp_AvalFor AS VARCHAR) AS VARCHAR)  AS Chave_AvalFor "
                strSql = strSql & " FROM AvalFornecedor "
                strSql = strSql & " ) AS AvalFornecedor ON AvalFornecedor.CodPes_AvalFor = PesSGQ.Codpessoas_pes AND AvalFornecedor.Emp_AvalFor = PesSGQ.Emp_pes"
                strSql = strSql & " LEFT JOIN Empresas ON PesSGQ.Emp_pes = Empresas.Codigo_Emp "
                strSql = strSql & " INNER JOIN "
                strSql = strSql & " ("
                strSql = strSql & " SELECT identquest_resp, "
                ' Commas become dots so that decimal answers such as "7,5" parse. Appending 'e0'
                ' makes ISNUMERIC reject forms it would otherwise accept, such as '1e5'. Any
                ' rejected answer counts as 0 instead of being dropped.
                strSql = strSql & " CASE WHEN ISNUMERIC(REPLACE(Resp_ValResp,',','.') + 'e0') = 1 THEN CAST(REPLACE(Resp_ValResp,',','.') AS FLOAT) ELSE 0 END [Media_resp] "
                strSql = strSql & " FROM respostasquest "
                strSql = strSql & " INNER JOIN valoresresp ON numpergform_resp = numperg_valresp AND numform_resp = numform_valresp AND numvalresp_resp = Num_Valresp "
                strSql = strSql & " INNER JOIN pergformulario  ON numform_valresp = numform_pergform AND numperg_Valresp = num_pergform "
                ' ISNUMERIC returns only 0 or 1, so this filter keeps every answer, and
                ' non-numeric answers stay in and pull the average down.
                strSql = strSql & " WHERE ISNUMERIC(REPLACE(Resp_ValResp,',','.') + 'e0') IN(0,1) "
                strSql = strSql & " ) AS respostasquest ON identquest_resp = Chave_AvalFor "
                ' Only active persons are scored, and only evaluations by the listed companies
                ' that fall inside the date range, for the single supplier given.
                strSql = strSql & " WHERE atInat_pes = 0 "
                strSql = strSql & " AND Emp_AvalFor IN (" + codigosEmpresasValidos + ")  "
                strSql = strSql & " AND DtFornec_AvalFor BETWEEN @DATAINI AND @DATAFIM "
                ' codigoFornecedor is an Integer, so it goes into the text as plain digits; the
                ' company list was already cut down to numeric entries above.
                strSql = strSql & " AND CodPes_AvalFor = " & codigoFornecedor
                strSql = strSql & " GROUP BY CodPes_AvalFor "

            Else

                strSql = " DECLARE @DATAINI DATETIME, @DATAFIM DATETIME, @EMPRESA SMALLINT "
                strSql = strSql & "SET @DATAINI = '" & Format(dataInicio, "yyyy-MM-dd") & "'"
                strSql = strSql & "SET @DATAFIM = '" & Format(dataTermino, "yyyy-MM-dd") & "'"

                strSql = strSql & ""
                ' Scores five questions at up to 20 points each, so a fully positive record
                ' reaches 100. SIM scores 20, NAO scores 0, and an evaluation without an answer
                ' scores 20. On question 109 a delay of 1 to 5 days scores 15, 6 to 15 days scores
                ' 10, and over 15 days scores 0. The total is divided by the number of
                ' evaluations.
                strSql = strSql & " SELECT FORNECEDOR_AVALIADO AS CodPes_AvalFor,"
                strSql = strSql & " (((((QTD_AV-(S_1+N_1))*20)+(S_1*20)+(N_1*0))+"
                strSql = strSql & " ((S_2*20)+(N_2*0)+((QTD_AV-(S_2+N_2))*20))+"
                strSql = strSql & " ((S_3*20)+(N_3*0)+((QTD_AV-(S_3+N_3))*20))+"
                strSql = strSql & " ((S_4*20) +(A_4_1_5*15)+(A_4_6_15*10)+(A_4_AC_15*0)+((QTD_AV-(S_4+A_4_1_5+A_4_6_15+A_4_AC_15))*20))+"
                ' Every term is an integer, so the division truncates. Two evaluations with one
                ' NAO on question 116 and SIM everywhere else give (20+40+40+40+40)/2 = 90. Three
                ' evaluations totalling 250 give 83.
                strSql = strSql & " ((S_5*20)+(N_5*0)+((QTD_AV-(S_5+N_5))*20))) / QTD_AV) AS Media"
                strSql = strSql & " FROM ("
                strSql = strSql & "		SELECT A.UF_EMPRESA_AVALIADORA,"
                ' COUNT(DISTINCT NUM_AV) counts evaluations, while the SUMs count answer rows, and
                ' each answer row sets at most one flag.
                strSql = strSql & "			COUNT (DISTINCT NUM_AV)  QTD_AV, A.FORNECEDOR_AVALIADO, SUBSTRING(A.CPF_CNPJ,1,8)CPF_CNPJ,"
                strSql = strSql & "			SUM(A.PRI_SIM) S_1, SUM(A.PRI_NAO)N_1, SUM(A.SEG_SIM)S_2, SUM(A.SEG_NAO)N_2,"
                strSql = strSql & "			SUM(A.TER_SIM)S_3, SUM(A.TER_NAO)N_3, SUM(A.QUA_SIM)S_4, SUM(A.QUA_ATRASOU_DE_1_A_5)A_4_1_5,"
                strSql = strSql & "			SUM(A.QUA_ATRASOU_DE_6_A_15)A_4_6_15, SUM(A.QUA_ACIMA_DE_15_DIAS)A_4_AC_15, SUM(A.QUI_SIM) S_5, SUM(A.QUI_NAO)N_5"
                strSql = strSql & "		FROM ("
                strSql = strSql & "				SELECT AVALFORNECEDOR.Num_AvalFor NUM_AV, UF_emp UF_EMPRESA_AVALIADORA, NOME_PES FORNECEDOR_AVALIADO,"
                strSql = strSql & "					PESSOAS.COD_PES, PESSOAS.cpf_pes  CPF_CNPJ,"
                ' Each CASE turns one answer row into a 0 or 1 flag. LIKE with no wildcards
                ' matches the whole text, subject to the column's collation.
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=116 AND RESP_VALRESP LIKE 'SIM' THEN 1 ELSE 0 END PRI_SIM,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=116 AND RESP_VALRESP LIKE 'NAO' THEN 1 ELSE 0 END PRI_NAO,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=107 AND RESP_VALRESP LIKE 'SIM' THEN 1 ELSE 0 END SEG_SIM,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=107 AND RESP_VALRESP LIKE 'NAO' THEN 1 ELSE 0 END SEG_NAO,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=108 AND RESP_VALRESP LIKE 'SIM' THEN 1 ELSE 0 END TER_SIM,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=108 AND RESP_VALRESP LIKE 'NAO' THEN 1 ELSE 0 END TER_NAO,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=109 AND RESP_VALRESP LIKE 'SIM' THEN 1 ELSE 0 END QUA_SIM,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=109 AND RESP_VALRESP LIKE 'Atrasou 1 a 5 dias' THEN 1 ELSE 0 END QUA_ATRASOU_DE_1_A_5,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=109 AND RESP_VALRESP LIKE 'Atrasou 6 a 15 dias' THEN 1 ELSE 0 END QUA_ATRASOU_DE_6_A_15,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=109 AND RESP_VALRESP LIKE 'Atrasou mais 15 dias' THEN 1 ELSE 0 END QUA_ACIMA_DE_15_DIAS,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=110 AND RESP_VALRESP LIKE 'SIM' THEN 1 ELSE 0 END QUI_SIM,"
                strSql = strSql & "					CASE WHEN NUMPERG_VALRESP=110 AND RESP_VALRESP LIKE 'NAO' THEN 1 ELSE 0 END QUI_NAO"
                strSql = strSql & "				FROM PESSOAS JOIN AVALFORNECEDOR "
                strSql = strSql & "					ON PESSOAS.COD_PES = AVALFORNECEDOR.CODPES_AVALFOR "
                strSql = strSql & "					JOIN RESPOSTASQUEST "
                ' Uses the same 'AVALFOR number-supplier-company' key as the other query to link
                ' an evaluation to its answers.
                strSql = strSql & "					ON 'AVALFOR'+' '+CAST((AVALFORNECEDOR.NUM_AVALFOR)AS VARCHAR)+'-'+CAST((AVALFORNECEDOR.CODPES_AVALFOR) AS VARCHAR)+'-'+CAST((AVALFORNECEDOR.EMP_AVALFOR)AS VARCHAR)= RESPOSTASQUEST.IDENTQUEST_RESP "
                strSql = strSql & "					JOIN VALORESRESP "
                strSql = strSql & "					ON VALORESRESP.NUMFORM_VALRESP =RESPOSTASQUEST.NUMFORM_RESP  "
                strSql = strSql & "					AND VALORESRESP.NUM_VALRESP = RESPOSTASQUEST.NUMVALRESP_RESP "
                strSql = strSql & "					AND VALORESRESP.NUMPERG_VALRESP =RESPOSTASQUEST.NUMPERGFORM_RESP"
                strSql = strSql & "					JOIN Empresas "
                strSql = strSql & "					ON AVALFORNECEDOR.Emp_AvalFor= EmpresaS.Codigo_emp"
                ' Only answers from form 21 are counted, with the same date, company and supplier
                ' filters as the other query.
                strSql = strSql & "				WHERE RESPOSTASQUEST.NUMFORM_RESP = 21 "
                strSql = strSql & "					AND DtFornec_AvalFor BETWEEN @DATAINI AND @DATAFIM"
                strSql = strSql & "					AND Emp_AvalFor IN(" & codigosEmpresasValidos & ")"
                strSql = strSql & "					AND CodPes_AvalFor = " & codigoFornecedor
                strSql = strSql & "			) AS A "
                ' Groups by the evaluating company's state and the first eight characters of the
                ' person's document, so one supplier can come back as several rows.
                strSql = strSql & "		GROUP BY A.UF_EMPRESA_AVALIADORA,A.FORNECEDOR_AVALIADO,SUBSTRING(A.CPF_CNPJ,1,8)) AS B "
                ' Grouping again by every computed column leaves one row per distinct combination,
                ' which the outer SELECT turns into a score.
                strSql = strSql & " GROUP BY FORNECEDOR_AVALIADO, QTD_AV, S_1, N_1, S_2, N_2, S_3,"
                strSql = strSql & "	N_3, S_4, A_4_1_5, A_4_6_15, A_4_AC_15, S_5, N_5"

            End If


            ' Only the text is returned; running it and reading CodPes_AvalFor and Media is left
            ' to the caller.
            Return strSql
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se existe entrega para cada fornecedor da cotação
    ''' <remarks>*Retorna falso se não existir entrega</remarks>
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da Empresa</param>
    ''' <param name="codigoCotacao">Codigo da Cotação</param> 
    ''' <returns>True or False</returns>
    Public Function VerificarEntregasDeTodosFornecedores(ByVal codigoEmpresa As Integer, ByVal codigoCotacao As Integer, cotacaoGeral As Boolean, condicaoDePagamento As Integer) As ResultadoExecucao

        Dim objResultado As New ResultadoExecucao
        Dim objCotacao As New Talledex.UAU.Repositorio.Cotacao
        Dim objGerEntrega As New GerEntrega
        Dim objEntrega As New Talledex.UAU.Repositorio.Entrega
        Dim codFornecedor As Long



        Try
            If cotacaoGeral Then
                ' For a general quote the number goes in the second argument and the third is 0;
                ' otherwise the number goes in the third argument and the second is 0.
                objCotacao = ConsultarFornecedoresPorCotacao(codigoEmpresa, codigoCotacao, 0)
            Else
                objCotacao = ConsultarFornecedoresPorCotacao(codigoEmpresa, 0, codigoCotacao)
            End If

            ' Sucesso is set to True only when suppliers exist. With none, objResultado is
            ' returned as it was constructed, with no message.
            If objCotacao.RowCount > 0 Then
                objResultado.Sucesso = True
                While Not objCotacao.DefaultView.EOF
                    ' Val reads the leading number in Cod_pes and gives 0 when there is none.
                    codFornecedor = Microsoft.VisualBasic.Val(objCotacao.GetColumn("Cod_pes"))


                    ' Every supplier is checked, even after one fails, so the result holds one
                    ' message for each supplier with no delivery for this company, payment
                    ' condition and quote number. codigoCotacao is passed the same way whether the
                    ' quote is general or not.
                    If objGerEntrega.ConsultarEntregaPorFornecedorOrdenadaPorData(codigoEmpresa, codFornecedor, condicaoDePagamento, codigoCotacao).RowCount = 0 Then
                        objResultado.Sucesso = False
                        objResultado.AddMensagem("Registro de Entrega não foi encontrada para o Fornecedor: " & codFornecedor.ToString)
                    End If
                    objCotacao.DefaultView.MoveNext()

                End While
            End If

            Return objResultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Alterar Itens do pedido temporario
    ''' </summary>
    Public Sub AlterarItemPedido(Info As ItensCot_tempInfo)
        Dim objItensCot_temp As New Talledex.UAU.Repositorio.ItensCot_temp

        Try

            ' Hands the temporary quote item described by Info to the repository for updating.
            objItensCot_temp.Alter(Info)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alterar Itens de Servicos do pedido temporario
    ''' </summary>
    Public Sub AlterarItemPedidoDeServico(Info As ItensCotServ_tempInfo)

        Dim objItensCotServ_temp As New Talledex.UAU.Repositorio.ItensCotServ_temp

        Try

            ' Hands the temporary service item described by Info to the repository for updating.
            objItensCotServ_temp.Alter(Info)

        Catch
            Throw
        End Try
    End Sub


    Public Function CarregarItensDosPedidos(codigoEmpresa As Integer, codigoObra As String, codigoInsumos As String) As ItensCot_temp
        Dim objItensCot_temp As New ItensCot_temp
        Dim objBaseItensCotTemp As ItensCot_temp
        Try
            With objItensCot_temp
                .Query.AddResultColumn("NumPedido_temp")
                .Query.AddResultColumn("ItemPed_Temp")
                .Query.AddResultColumn("Insumo_temp")
                .Query.AddResultColumn("Unid_temp")
                .Query.AddResultColumn("QtdeCot_temp")
                .Query.AddResultColumn("PrecoOrc_temp")
                .Query.AddResultColumn("Estoque_temp")
                .Query.AddResultColumn("DtEntrega_temp")
                .Query.AddResultColumn("Empresa_temp")
                .Query.AddResultColumn("Obra_temp")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("CasaDecPreco_Ped")
                .Query.AddResultColumn("CasaDecQtde_Ped")
                ' Quantity and price are each rounded to the order's own decimal places before
                ' they are multiplied, and the product is cast to two decimals. A quantity of
                ' 2.346 with 2 places becomes 2.35; a price of 10.004 becomes 10.00; Total is
                ' 23.50.
                .Query.AddResultExpression("CAST(( ROUND(QtdeCot_temp, CasaDecQtde_Ped) * ROUND(PrecoOrc_temp, CasaDecPreco_Ped) ) AS NUMERIC(18, 2))", "Total")
                ' Anexo_Temp is returned under the name Selecionar.
                .Query.AddResultExpression("Anexo_Temp", "Selecionar")

                ' Inner joins drop items whose supply or order record is missing. The order is
                ' matched on company, obra and order number together.
                .Joins.Add("InsumosGeral", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").Insumo_temp.JoinColumn = "Cod_ins"
                .Joins.Add("Pedidos", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"

                ' Loads only items that are not yet in a quote, not deleted, confirmed and at
                ' stage 0. Items with Cotada_temp equal to 2 are excluded just below.
                .Where.Empresa_temp.Value = codigoEmpresa
                .Where.Obra_temp.Value = codigoObra
                .Where.Cotacao_temp.Value = 0
                .Where.Excluido_temp.Value = 0
                .Where.Confirmado_temp.Value = 1
                .Where.Estagio_temp.Value = 0

                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "Cotada_temp", SqlDbType.Int, DAL.WhereParameter.Operand.NotEqual, 2)
                ' An empty codigoInsumos skips the supply filter and loads every supply; otherwise
                ' the text is used as an IN list.
                If codigoInsumos <> "" Then
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "Insumo_Temp", SqlDbType.VarChar, DAL.WhereParameter.Operand.IN_, codigoInsumos)
                End If

                .Query.AddOrderBy("NumPedido_temp", DAL.WhereParameter.Dir.ASC)
                .Query.AddOrderBy("ItemPed_Temp", DAL.WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Insumo_temp", DAL.WhereParameter.Dir.ASC)
                ' Distinct removes duplicate rows that the joins may produce. Sorting by order,
                ' item and supply keeps the lines in order sequence.
                .Query.Distinct = True

                .Query.Load("AND")
                ' Returns the same loaded instance; objBaseItensCotTemp is only another reference
                ' to it.
                objBaseItensCotTemp = objItensCot_temp

            End With

            Return objBaseItensCotTemp

        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Busca os valores dos insumos em cada fornecedor para encontrar 
    ''' o valor da cotação usando filtro de preço respeitando sequenciamento das linhas de pedidos
    ''' </summary>
    Public Function CalcularMenorValorCompraPorFornecedor(sequenciaInicial As Integer, insumos() As InsumoMapaCot, fornecedores() As FornecedorMapaCot, crescente As Boolean, indiceUltimoInsumoAnalisado As Integer, ByRef codigoFornecedorMenorPreco As Integer) As Double

        Try
            Dim verificadorInsumoInicial As Boolean = False
            Dim verificadorIteracaoCompleta As Boolean = False
            Dim valorTotal As Double = 0
            Dim sequenciaAtual As Integer = 0
            Dim calcularFrete As Boolean
            Dim indiceMenorPreco As Integer = 0
            Dim indiceAuxiliar As Integer = 0
            ' Starting at Double.MaxValue lets the first supplier set the minimum. On a tie the
            ' earlier supplier is kept, because the test below is strict.
            Dim menorPreco As Double = Double.MaxValue
            valorTotal = 0 'Valor inicial Zerado
            ' At least one supplier is required: with none, the lookup after the loop reads
            ' fornecedores(0) and raises IndexOutOfRangeException.
            For indiceAuxiliar = 0 To fornecedores.Length - 1

                ' The supplier's FreteUtilizado is saved here and restored after its total is
                ' computed, so a completed call leaves the flag as it found it.
                calcularFrete = fornecedores(indiceAuxiliar).FreteUtilizado
                fornecedores(indiceAuxiliar).FreteUtilizado = False 'Caso mia de um preço com o acréscimo do frete considera para o próximo no outro

                ' Each supplier's walk starts at index 0, not at sequenciaInicial. Items are
                ' skipped until one whose Sequencia matches sets verificadorInsumoInicial.
                sequenciaAtual = 0
                valorTotal = 0 'Valor inicial Zerado
                verificadorInsumoInicial = False
                'Caso ultrapasse essa quantidade de itens deve se parar pois recomeçou um item da iteração
                While Not verificadorIteracaoCompleta

                    'pegar o insumo de cada pedido (pedidos alocados por sequencia atual)

                    If insumos(sequenciaAtual).Sequencia = sequenciaInicial Then
                        verificadorInsumoInicial = True ' Verificando se começou analisar pelo inicio solicitado
                    End If

                    If verificadorInsumoInicial Then

                        'Agregando Valor Total
                        Dim valorInsumoANalisado As Double = 0

                        'consultando valor total do insumo
                        Dim codigoInsumoAnalisado = insumos(sequenciaAtual).CodigoInsumo 'como insumos já foi populada com os valores dos fornecedores, todos os insumos possuem preço

                        ' valorFrete reads 0 once FreteUtilizado is set, so it is added only to the
                        ' first insumo summed. Totals of 100, 50 and 30 with a freight of 10 give 190.
                        valorInsumoANalisado = fornecedores(indiceAuxiliar).consultarInsumo(codigoInsumoAnalisado).Total + fornecedores(indiceAuxiliar).valorFrete

                        valorInsumoANalisado = fornecedores(indiceAuxiliar).consultarInsumo(codigoInsumoAnalisado).Total + fornecedores(indiceAuxiliar).valorFrete

                        'Marca que já pegou o frete
                        fornecedores(indiceAuxiliar).FreteUtilizado = True

                        valorTotal += valorInsumoANalisado

                    End If

                    'Se a iteração analisada cruzar com o indice da sequencia  atual para encontra e parar o laço.
                    If verificadorInsumoInicial And (sequenciaAtual = indiceUltimoInsumoAnalisado) Then
                        Exit While
                    End If

                    ' crescente walks forward and wraps from the last index to 0; otherwise the
                    ' walk goes backward and wraps from 0 to the last index, so the summed range
                    ' is circular.
                    If crescente Then
                        sequenciaAtual += 1
                        If sequenciaAtual = insumos.Length Then
                            sequenciaAtual = 0
                        End If
                    Else
                        sequenciaAtual -= 1
                        If sequenciaAtual = -1 Then
                            sequenciaAtual = insumos.Length - 1
                        End If
                    End If

                    'garantia de segurança para garantia de bloqueio
                    If sequenciaAtual > insumos.Length Then
                        Exit While
                    End If
                End While

                'Verificar Menor Preço
                If valorTotal < menorPreco Then
                    menorPreco = valorTotal
                    indiceMenorPreco = indiceAuxiliar 'Verificação para qual indice o menor preço desse fornecedor
                End If

                fornecedores(indiceAuxiliar).FreteUtilizado = calcularFrete

            Next indiceAuxiliar

            ' codigoFornecedorMenorPreco receives the cheapest supplier's code, and the return
            ' value is that supplier's total, with freight added once.
            codigoFornecedorMenorPreco = fornecedores(indiceMenorPreco).CodigoFornecedor
            Return menorPreco
        Catch
            Throw
        End Try
    End Function

    Public Function ConsultaPrecoMetaDaCotacao(cotacaoGeral As Boolean, NumCotacao As Integer, CodigoInsumo As String, Optional empresa As String = "") As Repositorio.Cotacao
        Dim objCotacao As New Repositorio.Cotacao
        Dim objBaseCotacao As Repositorio.Cotacao
        Try
            With objCotacao
                ' Returns every PrecoMeta column plus the supplier names, company code, quote
                ' number and company description.
                .Query.AddResultExpression("PrecoMeta.*")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("NomeFant_Pes")
                .Query.AddResultColumn("Empresa_cot")
                .Query.AddResultColumn("Num_cot")
                .Query.AddResultColumn("Desc_emp")

                .Joins.Add("ItensCotPrecoMeta", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensCotPrecoMeta").Empresa_cot.JoinColumn = "Empresa_ItCotMeta"
                .Joins("ItensCotPrecoMeta").Num_cot.JoinColumn = "NumCot_ItCotMeta"

                .Joins.Add("PrecoMeta", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' PrecoMeta is joined through the link table's NumPrecoMeta_ItCotMeta, so only
                ' target prices attached to the quote come back.
                .Joins("PrecoMeta").AddJoinCondition(.Joins("ItensCotPrecoMeta"), ItensCotPrecoMeta.Parameters.NumPrecoMeta_ItCotMeta, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_PrecoMeta"

                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_cot.JoinColumn = "Codigo_emp"
                ' The left join keeps target prices that have no matching person; for those,
                ' Nome_pes and NomeFant_Pes come back null.
                .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("Pessoas").AddJoinCondition(.Joins("PrecoMeta"), PrecoMeta.Parameters.CodPes_PrecoMeta, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                ' cotacaoGeral decides whether NumCotacao filters NumCotG_cot or Num_cot. The
                ' first matches every cotacao row that carries that general number.
                If cotacaoGeral Then
                    .Where.NumCotG_cot.Value = NumCotacao
                Else
                    .Where.Num_cot.Value = NumCotacao
                End If
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "Insumo_PrecoMeta", SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal, CodigoInsumo)
                ' An empty empresa leaves companies unfiltered; otherwise the text is used as an
                ' IN list on Empresa_ItCotMeta.
                If empresa <> "" Then
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "Empresa_ItCotMeta", SqlDbType.Int, DAL.WhereParameter.Operand.IN_, empresa)

                End If

                .Query.Load("AND")
                objBaseCotacao = objCotacao
            End With
            Return objBaseCotacao

        Catch
            Throw
        End Try
    End Function
End Class
