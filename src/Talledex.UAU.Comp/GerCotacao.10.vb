' Loads the quotations sent to a supplier, and the billing data for one quotation, as Cotacao
' result sets. The first method builds its SELECT through the Cotacao object's Query and Joins
' builder. It then generates the SQL text, appends grouping and writes the supplier code in place
' of the parameter placeholders before loading. The other two format complete SQL text with the
' caller's numeric values inlined and pass it to loadDefaultView. Each method works on its own new
' Cotacao, shares no state with the others, rethrows any exception and returns the loaded object.
#Region "Imports"

Imports Talledex.UAU.Repositorio
Imports Wbase = Talledex.UAU.DAL

#End Region

Partial Public Class GerCotacao

#Region "COTVENBROKER"

#Region "CONSULTAR"

       'COTVENBROKER
       Public Function ConsultarCotacoesPorFornecedor(codigoFornecedor As Integer) As Cotacao

           ' dados serves both as the query builder, collecting columns, joins and filters, and as
           ' the object returned after loadDefaultView runs the final text.
           Dim dados As New Cotacao

           Try
               With dados
                   .Query.AddResultColumn("StatusWeb_cotForn")
                   ' Quotations that belong to a general quotation are listed under the general
                   ' number. Example: numCotG_cot = 500 and NUM_COT = 512 give Num_cot = 500,
                   ' while a NULL numCotG_cot gives 512.
                   .Query.AddResultExpression("(CASE WHEN  numCotG_cot IS NULL THEN NUM_COT ELSE numCotG_cot END) AS Num_cot")
                   .Query.AddResultColumn("Tipo_cot")
                   .Query.AddResultColumn("Descricao_cot")
                   .Query.AddResultColumn("Data_cot")
                   .Query.AddResultColumn("Status_cot")
                   .Query.AddResultColumn("CasaDecPreco_Cot")
                   .Query.AddResultColumn("CasaDecQtde_Cot")
                   .Query.AddResultColumn("EmailResposta_cot")
                   ' The second argument aliases the cast back to Obs_cot, so readers of the
                   ' loaded view keep using the original column name.
                   .Query.AddResultColumn("CAST(Obs_cot As VARCHAR(MAX))", "Obs_cot")
                   .Query.AddResultColumn("UsrCad_cot")
                   .Query.AddResultColumn("Cotador_cot")
                   .Query.AddResultColumn("Nome_usr")
                   ' Uses the same NULL test as the Num_cot expression, so cotacaoGeral = 1
                   ' exactly when Num_cot holds the general number.
                   .Query.AddResultExpression("(CASE WHEN  numCotG_cot IS NULL THEN 0 ELSE 1 END) AS cotacaoGeral")
                   .Query.AddResultColumn("Codigo_emp")
                   ' Because COUNT is selected, each plain column listed here must be covered by
                   ' the grouping appended after GenerateSQL, or the server rejects the statement.
                   .Query.AddResultColumn("Desc_emp")

                   ' DISTINCT makes an input that sits on several item lines count once.
                   .Query.AddResultExpression("COUNT( distinct CodIns_item) as QuantidadeItens")
                   .Joins.Add("ItensCotacao", Wbase.JoinParameter.enumJoinType.innerJoin)
                   ' Both company and number are mapped because a quotation is keyed by the pair.
                   ' With the number alone, items of another company's quotation with the same
                   ' number would join in.
                   .Joins("ItensCotacao").Empresa_cot.JoinColumn = ItensCotacao.ColumnNames.Empresa_item
                   .Joins("ItensCotacao").Num_cot.JoinColumn = ItensCotacao.ColumnNames.NumCot_item

                   ' Inner joins drop quotations without items or without a supplier row. Joining
                   ' both item rows and supplier rows multiplies the rows per quotation, which the
                   ' DISTINCT count above absorbs.
                   .Joins.Add("CotacaoForn", Wbase.JoinParameter.enumJoinType.innerJoin)
                   .Joins("CotacaoForn").Empresa_cot.JoinColumn = CotacaoForn.ColumnNames.Empresa_cotForn
                   .Joins("CotacaoForn").Num_cot.JoinColumn = CotacaoForn.ColumnNames.NumCot_cotForn

                   ' Supplies Codigo_emp and Desc_emp, joined on the company code only.
                   .Joins.Add("Empresas", Wbase.JoinParameter.enumJoinType.innerJoin)
                   .Joins("Empresas").Empresa_cot.JoinColumn = Empresas.ColumnNames.Codigo_emp

                   ' Nome_usr comes from this join on the quoting user's login. A quotation whose
                   ' Cotador_cot matches no user row is left out.
                   .Joins.Add("Usuarios", Wbase.JoinParameter.enumJoinType.innerJoin)
                   .Joins("Usuarios").Cotador_cot.JoinColumn = Usuarios.ColumnNames.Login_usr


                   ' whItensCotacao is never loaded. It only supplies a where-parameter object
                   ' bound to CodForn_item.
                   Dim whItensCotacao As New ItensCotacao

                   ' The supplier filter is applied to both the item rows and the supplier row.
                   ' This way the count covers only items quoted to this supplier.
                   whItensCotacao.Where.CodForn_item.Value = codigoFornecedor

                   ' The Replace calls below expect this parameter to be rendered as
                   ' @CodForn_item1 and the next one as @CodForn_cotForn2. Adding, removing or
                   ' reordering where parameters therefore requires updating those strings.
                   .Query.AddWhereParemeter(whItensCotacao.Where.CodForn_item)

                   Dim whCotacaoForn As New CotacaoForn
                   whCotacaoForn.Where.CodForn_cotForn.Value = codigoFornecedor
                   .Query.AddWhereParemeter(whCotacaoForn.Where.CodForn_cotForn)

                   Dim cl As String
                   ' GenerateSQL returns the statement as text, with the where parameters joined
                   ' by AND, instead of running it, so the text can be edited before execution.
                   cl = .Query.GenerateSQL("AND")
                   ' COUNT(DISTINCT CodIns_item) is selected next to plain columns, so the text
                   ' appended after the generated WHERE has to supply the grouping those columns
                   ' need.
                   cl = cl & MontaAgrupamentoCotacoesPorFornecedor()
                   ' These strings must match the placeholder text GenerateSQL emits character
                   ' for character. If they don't, Replace silently leaves the "?" in the SQL.
                   ' The inlined value comes from an Integer, so only digits and a sign can end
                   ' up in the text.
                   cl = cl.Replace("@CodForn_item1 =?", "@CodForn_item1 =" & codigoFornecedor.ToString)
                   cl = cl.Replace("@CodForn_cotForn2 =?", "@CodForn_cotForn2 =" & codigoFornecedor.ToString)

                   ' The edited text is what runs. Changes made to .Query after GenerateSQL would
                   ' not reach the database.
                   .loadDefaultView(cl)

               End With

           Catch ex As Exception

               ' A bare Throw keeps the original stack trace. The caller gets the exception and
               ' no partially loaded result.
               Throw

           End Try

           ' dados is created before the Try and is never Nothing here. When no quotation matches,
           ' it comes back with no rows.
           Return dados

       End Function

       ''' <summary>
       ''' Returns the supplier's quotations with the company's contact and address, the supplier's
       ''' documents, the quotation's delivery and payment addresses, and billing data. Rows are
       ''' ordered newest first by Data_cot and then Num_cot, and codigoFornecedor may hold several
       ''' codes.
       ''' </summary>
       Public Function ConsultarCotacoesPorFornecedorComEnderecoEmpresa(codigoFornecedor As String) As Cotacao

           ' Unlike ConsultarCotacoesPorFornecedor, this query returns Num_cot as the quotation's
           ' own number and cotacaoGeral as the general number itself or 0. The 0/1 flag is
           ' returned as origem instead.
           Dim dados As New Cotacao

           Try

               ' The normalised codes collected here are the only part of the input that reaches
               ' the IN list; the raw string never enters the SQL.
               Dim codigosValidos As New List(Of String)
               ' With Nothing, or with no part that parses, the list stays empty and the IN list
               ' becomes NULL. IN (NULL) matches no row, so the result is empty rather than
               ' unfiltered.
               If codigoFornecedor IsNot Nothing Then
                   ' The input is a comma-separated list, and each part is trimmed of spaces and
                   ' single quotes. Parts that don't parse as Long are dropped, so " 12,'34',abc"
                   ' becomes "12,34".
                   For Each codigo As String In codigoFornecedor.Split(","c)
                       Dim numero As Long
                       ' Empty parts from input such as "12,,34" fail TryParse and are dropped.
                       ' Long accepts negatives and values beyond Integer range, and duplicates
                       ' are kept, which does no harm inside IN.
                       If Long.TryParse(codigo.Trim().Trim("'"c), numero) Then
                           ' Re-formatting the parsed number normalises it, for example "007"
                           ' becomes "7". Only digits therefore reach the IN list.
                           codigosValidos.Add(numero.ToString())
                       End If
                   Next
               End If

               ' The CROSS APPLY adds distinct inputs and distinct services quoted to this
               ' supplier, so 3 inputs plus 2 services gives QtdeInsumos = 5.
               Dim tabelaCotacoes As String = String.Format(
                   "SELECT StatusWeb_cotForn, Tipo_cot, Descricao_cot, Data_cot, Status_cot, CasaDecPreco_Cot, CasaDecQtde_Cot, EmailResposta_cot, CAST(Obs_cot AS VARCHAR(MAX))  AS Obs_cot, UsrCad_cot,
                           Cotador_cot, Nome_usr, Codigo_emp, Desc_emp,
                           Num_cot, ISNULL(numCotG_cot, 0) cotacaoGeral, (CASE WHEN numCotG_cot IS NULL THEN 0 ELSE 1 END) AS origem, ItensCotacao.QtdeInsumos,
                           ISNULL(e.DDDFone_Emp, '') DDDFone_Emp, ISNULL(e.Fone_emp, '') Fone_emp, ISNULL(e.Endereco_emp, '') Endereco_emp, ISNULL(e.NumEnd_emp, '') NumEnd_emp, 
                           ISNULL(e.Setor_emp, '') Setor_emp, ISNULL(e.UF_emp, '') UF_emp, ISNULL(e.Cidade_emp, '') Cidade_emp , ISNULL(e.CEP_emp, '') CEP_emp, 
                           Pessoas.cpf_pes, Pessoas.inscrest_pes, Pessoas.InscrMunic_pes, e.CGC_emp, e.IE_emp, e.InscrMunic_emp, 
                           ISNULL(coc.EndEntrega_coc, '') EndEntrega_coc, ISNULL(coc.EndPgto_coc, '') EndPgto_coc,
                           ISNULL(DadosObservacaoFaturamento.CNPJ, '') CNPJ, ISNULL(DadosObservacaoFaturamento.RazaoSocial, '') RazaoSocial, 
                           ISNULL(DadosObservacaoFaturamento.InscricaoMunicipal, '') InscricaoMunicipal, 
                           ISNULL(DadosObservacaoFaturamento.InscricaoEstadual, '') InscricaoEstadual,Pessoas.cod_pes
                    FROM Cotacao
                    LEFT JOIN ComentObraCot AS coc 
                    ON coc.Empresa_coc = Cotacao.Empresa_cot 
                    AND coc.NumCot_coc = Cotacao.Num_cot
                    INNER JOIN CotacaoForn
                    ON  Cotacao.Empresa_cot = CotacaoForn.Empresa_cotForn
                    AND Cotacao.Num_cot = CotacaoForn.NumCot_cotForn
                    INNER JOIN Empresas e ON Cotacao.Empresa_cot = e.Codigo_emp
                    INNER JOIN Usuarios ON Cotacao.Cotador_cot = Usuarios.Login_usr
                    INNER JOIN Pessoas ON CotacaoForn.CodForn_cotForn = Pessoas.cod_pes
                    CROSS APPLY (SELECT SUM(QtdeInsumos) QtdeInsumos FROM (
                    				SELECT COUNT(DISTINCT ItensCotacao.CodIns_item) QtdeInsumos
									FROM ItensCotacao      
									WHERE ItensCotacao.Empresa_item = Cotacao.Empresa_cot 
									AND ItensCotacao.NumCot_item = Cotacao.Num_cot 
									AND ItensCotacao.CodForn_item =  CotacaoForn.CodForn_cotForn
									UNION ALL 
									SELECT COUNT(DISTINCT ItensCotacaoServ.Serv_ItemServ) QtdeInsumos
									FROM ItensCotacaoServ      
									WHERE ItensCotacaoServ.Empresa_itemServ = Cotacao.Empresa_cot 
									AND ItensCotacaoServ.NumCot_itemServ= Cotacao.Num_cot 
									AND ItensCotacaoServ.CodForn_itemServ =  CotacaoForn.CodForn_cotForn) ItensCotacao
                    ) ItensCotacao
                    OUTER APPLY (SELECT TOP 1 * 
                                 FROM (
									SELECT e.CGC_emp CNPJ, e.Desc_emp RazaoSocial, e.InscrMunic_emp InscricaoMunicipal, e.IE_emp InscricaoEstadual, 0 OrigemObservacao
									FROM Empresas AS e
									WHERE e.Codigo_emp = coc.Empresa_coc
									UNION ALL
									SELECT of1.CNPJRET_ofisc, o.descr_obr, '' InscricaoMunicipal, '' InscricaoEstaduall, 1 OrigemObservacao
									FROM Obras AS o
									LEFT JOIN ObraFiscal AS of1 
									ON of1.Empresa_ofisc = o.Empresa_obr AND of1.Obra_ofisc = o.cod_obr 
									WHERE o.cod_obr = coc.CodObra_coc AND o.Empresa_obr = coc.Empresa_coc
									UNION ALL 
									SELECT p.cpf_pes CNPJ, p.nome_pes RazaoSocial, p.InscrMunic_pes InscricaoMunicipal, p.inscrest_pes InscricaoEstadual, 3 OrigemObservacao
									FROM Pessoas AS p
									WHERE p.cod_pes = coc.EmpPaga_coc
									UNION ALL
									SELECT p.cpf_pes CNPJ, p.nome_pes RazaoSocial, p.InscrMunic_pes InscricaoMunicipal, p.inscrest_pes InscricaoEstadual, 3 OrigemObservacao 
									FROM Pessoas AS p
									INNER JOIN Obras ON Obras.EmpPaga_obr = p.cod_pes
									WHERE Obras.Empresa_obr = coc.Empresa_coc AND Obras.cod_obr = coc.CodObra_coc
									UNION ALL 
									SELECT p.cpf_pes CNPJ, p.nome_pes RazaoSocial, p.InscrMunic_pes InscricaoMunicipal, p.inscrest_pes InscricaoEstadual, 4 OrigemObservacao
									FROM Pessoas AS p
									WHERE p.cod_pes = coc.EmpFatura_coc
									UNION ALL 
									SELECT p.cpf_pes CNPJ, p.nome_pes RazaoSocial, p.InscrMunic_pes InscricaoMunicipal, p.inscrest_pes InscricaoEstadual, 4 OrigemObservacao 
									FROM Pessoas AS p
									INNER JOIN Obras ON Obras.EmpFatura_obr = p.cod_pes
									WHERE Obras.Empresa_obr = coc.Empresa_coc AND Obras.cod_obr = coc.CodObra_coc
								) DadosObservacaoFaturamento WHERE DadosObservacaoFaturamento.OrigemObservacao = coc.TipoEndPgto_coc 
							)  DadosObservacaoFaturamento       
                    WHERE CotacaoForn.CodForn_cotForn IN ({0})
                    ORDER BY Data_cot DESC, Num_cot DESC ", If(codigosValidos.Count = 0, "NULL", String.Join(",", codigosValidos)))


               ' The LEFT JOIN to ComentObraCot keeps quotations that have no comment row, and
               ' ISNULL turns their address and billing columns into ''. The billing OUTER APPLY
               ' keeps only the source whose OrigemObservacao equals coc.TipoEndPgto_coc: 0 is the
               ' company, 1 the work's fiscal data, 3 the payer and 4 the billed person. Sources 3
               ' and 4 are taken from the comment row or from its work. Any other TipoEndPgto_coc
               ' leaves the billing columns ''.
               dados.loadDefaultView(tabelaCotacoes)

           Catch ex As Exception
               ' A bare Throw keeps the original stack trace, and dados is never returned on
               ' failure.
               Throw
           End Try

           Return dados

       End Function

       ''' <summary>
       ''' Reads the company, work and quotation from the temporary item tables ItensCot_temp and
       ''' ItensCotServ_temp and attaches billing data to each row. If neither table has rows for
       ''' the pair, the result is empty. A work present in both tables comes back twice, because
       ''' the union is UNION ALL.
       ''' </summary>
       Public Function ConsultarDadosFaturamentoPorCotacao(empresa As Short, cotacao As Integer) As Cotacao

           ' The returned columns are the three temporary-table keys, named after ItensCot_temp's
           ' columns by the union, plus CNPJ, RazaoSocial, InscricaoMunicipal and
           ' InscricaoEstadual.
           Dim dados As New Cotacao

           ' The work-level source joins each candidate to ConfigGerais where Item_cfg is
           ' 'EndCobranca', Configuracao_cfg is 'ENObra' followed by the work code, and Valor_cfg
           ' equals the candidate's origin. Its origins are numbered 0 company, 1 work fiscal
           ' data, 2 work payer and 3 work billed person, unlike the quotation-level numbering 0,
           ' 1, 3, 4. Example: Valor_cfg = 2 selects the work's payer.
           Try

               ' The billing data is chosen with COALESCE in this order: the quotation's own
               ' setting in ComentObraCot, then the work's 'ENObra' + Obra_temp setting under
               ' 'EndCobranca' in ConfigGerais, then the work's fiscal data, then ''. Each column
               ' is resolved on its own, so a NULL CNPJ in one source can pair with a RazaoSocial
               ' from another source.
               Dim tabelaCotacoes As String = String.Format(
                   "SELECT cotacao.*, 
	                       COALESCE(DadosObservacaoFaturamentoConfigCotacao.CNPJ, DadosObservacaoFaturamentoConfigObra.CNPJ, DadosObservacaoFaturamentObraCotacao.CNPJ, '') CNPJ, 
                           COALESCE(DadosObservacaoFaturamentoConfigCotacao.RazaoSocial, DadosObservacaoFaturamentoConfigObra.RazaoSocial, DadosObservacaoFaturamentObraCotacao.RazaoSocial, '') RazaoSocial, 
                           COALESCE(DadosObservacaoFaturamentoConfigCotacao.InscricaoMunicipal, DadosObservacaoFaturamentoConfigObra.InscricaoMunicipal, DadosObservacaoFaturamentObraCotacao.InscricaoMunicipal, '') InscricaoMunicipal, 
                           COALESCE(DadosObservacaoFaturamentoConfigCotacao.InscricaoEstadual, DadosObservacaoFaturamentoConfigObra.InscricaoEstadual,  DadosObservacaoFaturamentObraCotacao.InscricaoEstadual, '') InscricaoEstadual
                    FROM (
	                    SELECT ict.Empresa_temp, ict.Obra_temp, ict.Cotacao_temp 
	                    FROM ItensCot_temp AS ict
	                    WHERE ict.Empresa_temp = {0}
	                    AND  ict.Cotacao_temp = {1}
	                    GROUP BY ict.Empresa_temp, ict.Obra_temp, ict.Cotacao_temp
	                    UNION ALL
	                    SELECT icst.Empresa_ServTemp, icst.Obra_ServTemp, icst.Cotacao_ServTemp
	                    FROM ItensCotServ_temp AS icst
	                    WHERE icst.Empresa_ServTemp = {2}
	                    AND icst.Cotacao_ServTemp = {3}
	                    GROUP BY icst.Empresa_ServTemp, icst.Obra_ServTemp, icst.Cotacao_ServTemp  
                    ) cotacao
                    LEFT JOIN ComentObraCot AS coc 
                    ON coc.Empresa_coc = cotacao.Empresa_temp 
                    AND coc.NumCot_coc = cotacao.Cotacao_temp
                    AND coc.CodObra_coc = cotacao.Obra_temp
                    OUTER APPLY (SELECT TOP 1 * FROM (
									                    SELECT e.CGC_emp CNPJ, e.Desc_emp RazaoSocial, e.InscrMunic_emp InscricaoMunicipal, e.IE_emp InscricaoEstadual, 0 OrigemObservacao
									                    FROM Empresas AS e
									                    WHERE e.Codigo_emp = coc.Empresa_coc
									                    UNION ALL
									                    SELECT of1.CNPJRET_ofisc, o.descr_obr, '' InscricaoMunicipal, '' InscricaoEstaduall, 1 OrigemObservacao
									                    FROM Obras AS o
									                    LEFT JOIN ObraFiscal AS of1 
									                    ON of1.Empresa_ofisc = o.Empresa_obr AND of1.Obra_ofisc = o.cod_obr 
									                    WHERE o.cod_obr = coc.CodObra_coc AND o.Empresa_obr = coc.Empresa_coc
									                    UNION ALL 
									                    SELECT p.cpf_pes CNPJ, p.nome_pes RazaoSocial, p.InscrMunic_pes InscricaoMunicipal, p.inscrest_pes InscricaoEstadual, 3 OrigemObservacao
									                    FROM Pessoas AS p
									                    WHERE p.cod_pes = coc.EmpPaga_coc
									                    UNION ALL
									                    SELECT p.cpf_pes CNPJ, p.nome_pes RazaoSocial, p.InscrMunic_pes InscricaoMunicipal, p.inscrest_pes InscricaoEstadual, 3 OrigemObservacao 
									                    FROM Pessoas AS p
									                    INNER JOIN Obras ON Obras.EmpPaga_obr = p.cod_pes
									                    WHERE Obras.Empresa_obr = coc.Empresa_coc AND Obras.cod_obr = coc.CodObra_coc
									                    UNION ALL 
									                    SELECT p.cpf_pes CNPJ, p.nome_pes RazaoSocial, p.InscrMunic_pes InscricaoMunicipal, p.inscrest_pes InscricaoEstadual, 4 OrigemObservacao
									                    FROM Pessoas AS p
									                    WHERE p.cod_pes = coc.EmpFatura_coc
									                    UNION ALL 
									                    SELECT p.cpf_pes CNPJ, p.nome_pes RazaoSocial, p.InscrMunic_pes InscricaoMunicipal, p.inscrest_pes InscricaoEstadual, 4 OrigemObservacao 
									                    FROM Pessoas AS p
									                    INNER JOIN Obras ON Obras.EmpFatura_obr = p.cod_pes
									                    WHERE Obras.Empresa_obr = coc.Empresa_coc AND Obras.cod_obr = coc.CodObra_coc
								                    ) DadosObservacaoFaturamentoConfigCotacao WHERE DadosObservacaoFaturamentoConfigCotacao.OrigemObservacao = coc.TipoEndPgto_coc 
							                    )  DadosObservacaoFaturamentoConfigCotacao
                    OUTER APPLY (SELECT TOP 1 DadosObservacaoFaturamentoConfigObra.* FROM (
								                    SELECT e.CGC_emp CNPJ, e.Desc_emp RazaoSocial, e.InscrMunic_emp InscricaoMunicipal, e.IE_emp InscricaoEstadual, 0 OrigemObservacao
								                    FROM Empresas AS e
								                    WHERE e.Codigo_emp = cotacao.Empresa_temp
								                    UNION ALL
								                    SELECT of1.CNPJRET_ofisc, o.descr_obr, '' InscricaoMunicipal, '' InscricaoEstaduall, 1 OrigemObservacao
								                    FROM Obras AS o
								                    LEFT JOIN ObraFiscal AS of1 
								                    ON of1.Empresa_ofisc = o.Empresa_obr AND of1.Obra_ofisc = o.cod_obr
								                    WHERE o.cod_obr = cotacao.Obra_temp AND o.Empresa_obr = cotacao.Empresa_temp
								                    UNION ALL 
								                    SELECT p.cpf_pes CNPJ, p.nome_pes RazaoSocial, p.InscrMunic_pes InscricaoMunicipal, p.inscrest_pes InscricaoEstadual, 2 OrigemObservacao 
								                    FROM Pessoas AS p
								                    INNER JOIN Obras ON Obras.EmpPaga_obr = p.cod_pes
								                    WHERE Obras.Empresa_obr = cotacao.Empresa_temp AND Obras.cod_obr = cotacao.Obra_temp
								                    UNION ALL 
								                    SELECT p.cpf_pes CNPJ, p.nome_pes RazaoSocial, p.InscrMunic_pes InscricaoMunicipal, p.inscrest_pes InscricaoEstadual, 3 OrigemObservacao 
								                    FROM Pessoas AS p
								                    INNER JOIN Obras ON Obras.EmpFatura_obr = p.cod_pes
								                    WHERE Obras.Empresa_obr = cotacao.Empresa_temp AND Obras.cod_obr = cotacao.Obra_temp
							                    ) DadosObservacaoFaturamentoConfigObra
							                    LEFT JOIN ConfigGerais
							                    ON ConfigGerais.Item_cfg = 'EndCobranca'
							                    AND ConfigGerais.Configuracao_cfg = 'ENObra' + cotacao.Obra_temp
							                    AND ConfigGerais.Valor_cfg = DadosObservacaoFaturamentoConfigObra.OrigemObservacao
							                    WHERE ConfigGerais.Valor_cfg IS NOT NULL
						                    )  DadosObservacaoFaturamentoConfigObra
                    OUTER APPLY (SELECT of1.CNPJRET_ofisc CNPJ, o.descr_obr RazaoSocial, '' InscricaoMunicipal, '' InscricaoEstadual
				                    FROM Obras AS o
				                    LEFT JOIN ObraFiscal AS of1 
				                    ON of1.Empresa_ofisc = o.Empresa_obr AND of1.Obra_ofisc = o.cod_obr
				                    WHERE o.Empresa_obr = cotacao.Empresa_temp AND o.cod_obr = cotacao.Obra_temp
			                    )  DadosObservacaoFaturamentObraCotacao", empresa, cotacao, empresa, cotacao)


               ' {0} and {2} receive empresa, and {1} and {3} receive cotacao. Both arguments are
               ' numeric, so only numbers are formatted into the text.
               dados.loadDefaultView(tabelaCotacoes)

           Catch ex As Exception
               Throw
           End Try

           ' dados is never Nothing here; when the temporary tables hold nothing for the pair, it
           ' comes back with no rows.
           Return dados

       End Function

#End Region

#End Region

End Class
