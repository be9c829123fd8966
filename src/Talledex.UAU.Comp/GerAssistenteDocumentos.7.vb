' Builds and runs data-layer queries that feed a document assistant with proposal installments
' (grouped and detailed), sale and proposal commissions, and the products of a proposal with their
' messages. Each query method follows the same steps: create a business object, add result columns
' under display captions, add joins, set Where values, load with the conditions ANDed, and return
' the object. The only method that reads rows itself is RetornaVetProdMensProp, which copies them
' into a string array and fetches a message per product through BuscaDadosMensagemProd or
' BuscaDadosMensagemWebProd.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports dml = Talledex.UAU.DAL.DynamicQuery
Imports UAU.Recebimentos
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros.Empreendimentos
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros.Pessoas
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros.Contratos
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros.Empresas
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros.Cargos
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros.Propostas
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros.Carteira
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros.PlanoFinanceiro
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros.Recebimentos
Imports Talledex.UAU.Repositorio
Imports UAU.Comp.WcfCadastro
Imports Talledex.UAU.Comp.WCFExclusivoUAU.Util.GTCAPI.Cadastros.UNIMAX

Partial Public Class GerAssistenteDocumentos

    ''' <summary>
    ''' Carrega as parcelas resumidas para gerar a tabela de parcelas no texto do RGI.
    ''' 
    ''' Obs.: Traz o total das parcelas agrupadas, ou seja:
    '''  Se tem 10 parcelas mensais, trás apenas 1 parcela
    ''' </summary>
    ''' <returns>Record corrente da PropostaLogParc</returns>
    Public Function ConsultarParcelasResumidasProp(ByVal numProposta As Integer) As PropostaLogParc

        Dim propostaLogParc As New PropostaLogParc
        Try

            ' The second argument of AddResultColumn is the caption each result column is named
            ' by, so callers read these rows by captions such as "Nº Parc." rather than by the raw
            ' column names.
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.NumParc_plp, "Nº Parc.")
            propostaLogParc.Query.AddResultColumn(Parcelas.ColumnNames.Descricao_par, "Tipo")
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.Valor_plp, "Valor")
            ' Valor_plp is selected under four captions ("Valor", "Valor Extenso", "Principal",
            ' "Principal Extenso"), so each row carries the same amount in four separately named
            ' columns.
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.Valor_plp, "Valor Extenso")
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.PorcJuros_plp, "Juros")
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.DataParc_plp, "Dt. Parcela")
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.DataJuros_plp, "Dt. Juros")
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.IdxReaj_plp, "Reajuste")
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.DataReaj_plp, "Dt. Reaj.")
            ' Cod_tv is added without a caption, unlike the other result columns.
            propostaLogParc.Query.AddResultColumn(TipoVenc.ColumnNames.Cod_tv)
            propostaLogParc.Query.AddResultColumn(TipoVenc.ColumnNames.Descr_tv, "Tipo Venc.")
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.Valor_plp, "Principal")
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.Valor_plp, "Principal Extenso")
            ' "Dt. Fim Parcela" reuses DataParc_plp, so as loaded here it holds the same date as
            ' "Dt. Parcela".
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.DataParc_plp, "Dt. Fim Parcela")
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.NumParam_plp, "NumParam_Vlp")
            propostaLogParc.Query.AddResultColumn(PropostaLogParc.ColumnNames.NumParam_plp, "Nº grupo")
            ' Group total is the installment count times the unit value, e.g. NumParc_plp 10 and
            ' Valor_plp 1500 give 15000 for that one summary row.
            propostaLogParc.Query.AddResultExpression("(PropostaLogParc.NumParc_plp * PropostaLogParc.Valor_plp)", "Vlr. total grupo")

            ' Inner joins drop any log installment whose type has no Parcelas row or whose
            ' due-type code has no TipoVenc row.
            propostaLogParc.Joins.Add(CodeBO.Parcelas, JoinParameter.enumJoinType.InnerJoin)
            propostaLogParc.Joins(CodeBO.Parcelas).TipoPar_plp.JoinColumn = Parcelas.ColumnNames.Tipo_par

            propostaLogParc.Joins.Add(CodeBO.TipoVenc, JoinParameter.enumJoinType.InnerJoin)
            propostaLogParc.Joins(CodeBO.TipoVenc).CodTv_plp.JoinColumn = TipoVenc.ColumnNames.Cod_tv

            ' Rows are filtered by proposal number only.
            propostaLogParc.Where.NumProp_plp.Value = numProposta
            propostaLogParc.Query.Load(WhereParameter.Conj.And)

            Return propostaLogParc

        Catch ex As Exception
            Throw ex
        Finally
            propostaLogParc.Dispose()
            propostaLogParc = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Retorna os dados da comissao de uma venda
    ''' </summary>
    ''' <param name="codEmpresa">Código da Empresa da venda</param>
    ''' <param name="codObra">Código da Obra da venda</param>
    ''' <param name="numVenda">Número da venda</param>
    ''' <returns>Retorna os dados da comissao de uma venda</returns>
    Public Function ConsultarComissaoVen(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numVenda As Integer) As ControleComissao

        Dim controleComissao As New ControleComissao
        Try
            ' COUNT(*) with the four GROUP BY columns below collapses equal commission rows, e.g.
            ' three rows with the same payment type, value, person and position become one row
            ' with "Nº parc." 3.
            controleComissao.Query.AddResultExpression("COUNT(*)", "Nº parc.")
            controleComissao.Query.AddResultColumn(ControleComissao.ColumnNames.PgtoDireto_ctrc, "Tipo")
            controleComissao.Query.AddResultColumn(ControleComissao.ColumnNames.ValComissao_ctrc, "Valor")
            controleComissao.Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes, "Nome")
            controleComissao.Query.AddResultColumn(Cargos.ColumnNames.Descr_cad, "Cargo")

            ' Left joins keep commission rows that have no matching position or person; those rows
            ' get null Nome and Cargo and group together under the null values.
            controleComissao.Joins.Add(CodeBO.Cargos, JoinParameter.enumJoinType.LeftJoin)
            controleComissao.Joins(CodeBO.Cargos).CodCargo_ctrc.JoinColumn = Cargos.ColumnNames.Cod_cad

            controleComissao.Joins.Add(CodeBO.Pessoas, JoinParameter.enumJoinType.LeftJoin)
            controleComissao.Joins(CodeBO.Pessoas).CodPes_ctrc.JoinColumn = Pessoas.ColumnNames.Cod_pes

            ' The three filters are combined with AND at Load, so only rows of that company, site
            ' and sale number are counted.
            controleComissao.Where.Empresa_ctrc.Value = codEmpresa
            controleComissao.Where.Obra_ctrc.Value = codObra
            controleComissao.Where.NumVend_ctrc.Value = numVenda

            controleComissao.Query.AddGroupBy(ControleComissao.ColumnNames.PgtoDireto_ctrc)
            controleComissao.Query.AddGroupBy(ControleComissao.ColumnNames.ValComissao_ctrc)
            controleComissao.Query.AddGroupBy(Pessoas.ColumnNames.Nome_pes)
            controleComissao.Query.AddGroupBy(Cargos.ColumnNames.Descr_cad)

            controleComissao.Query.Load(WhereParameter.Conj.And)

            Return controleComissao

        Catch ex As Exception
            Throw ex
        Finally
            controleComissao.Dispose()
            controleComissao = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Retorna os dados da proposta de comissao de uma proposta de venda
    ''' </summary>
    ''' <param name="codEmpresa">Código da Empresa da proposta</param>
    ''' <param name="codObra">Código da Obra da proposta</param>
    ''' <param name="numVenda">Número da proposta de venda</param>
    ''' <returns>Retorna os dados da proposta de comissao de uma proposta de venda</returns>
    Public Function ConsultarComissaoProp(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numVenda As Integer) As PropostaVenda

        Dim propostaVenda As New PropostaVenda
        Try

            ' Because of the installment join below, each commission entry appears once per
            ' installment row, so COUNT(*) gives its installment count, or 1 when it has no
            ' installments, since the join is a left join.
            propostaVenda.Query.AddResultExpression("COUNT(*)", "Nº parc.")
            ' Splits the entry's total commission across its installments, e.g. 900 over 3 joined
            ' rows gives 300; ValComissao_pcs may appear here unaggregated because it is also in
            ' the GROUP BY.
            propostaVenda.Query.AddResultExpression("ValComissao_pcs / COUNT(*)", "Valor")
            propostaVenda.Query.AddResultColumn(PropostaComissao.ColumnNames.TipoPgto_pcs, "Tipo")
            propostaVenda.Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes, "Nome")
            propostaVenda.Query.AddResultColumn(Cargos.ColumnNames.Descr_cad, "Cargo")

            ' Commission entries are matched to the proposal by proposal number only.
            propostaVenda.Joins.Add(CodeBO.PropostaComissao, JoinParameter.enumJoinType.LeftJoin)
            propostaVenda.Joins(CodeBO.PropostaComissao).NumProp_pven.JoinColumn = PropostaComissao.ColumnNames.NumProp_pcs


            ' Installments are matched on both proposal number and commission entry number, so
            ' each installment joins only to its own entry and not to every entry of the proposal.
            propostaVenda.Joins.Add(CodeBO.PropostaComissaoParcelamento, JoinParameter.enumJoinType.LeftJoin)
            propostaVenda.Joins(CodeBO.PropostaComissaoParcelamento).AddJoinCondition(propostaVenda.Joins(CodeBO.PropostaComissao),
            PropostaComissao.Parameters.NumProp_pcs, WhereParameter.Operand.Equal).JoinColumn = PropostaComissaoParcelamento.ColumnNames.NumProp_pcp
            propostaVenda.Joins(CodeBO.PropostaComissaoParcelamento).AddJoinCondition(propostaVenda.Joins(CodeBO.PropostaComissao),
                                                                            PropostaComissao.Parameters.Num_pcs, WhereParameter.Operand.Equal).JoinColumn = PropostaComissaoParcelamento.ColumnNames.NumPcs_pcp


            ' Person and position are joined through the commission entry's own codes, not through
            ' columns of PropostaVenda.
            propostaVenda.Joins.Add(CodeBO.Pessoas, JoinParameter.enumJoinType.LeftJoin)
            propostaVenda.Joins(CodeBO.Pessoas).AddJoinCondition(propostaVenda.Joins(CodeBO.PropostaComissao),
                PropostaComissao.Parameters.CodPes_pcs, WhereParameter.Operand.Equal).JoinColumn = Pessoas.ColumnNames.Cod_pes

            propostaVenda.Joins.Add(CodeBO.Cargos, JoinParameter.enumJoinType.LeftJoin)
            propostaVenda.Joins(CodeBO.Cargos).AddJoinCondition(propostaVenda.Joins(CodeBO.PropostaComissao),
            PropostaComissao.Parameters.CodCad_pcs, WhereParameter.Operand.Equal).JoinColumn = Cargos.ColumnNames.Cod_cad

            ' The parameter named numVenda is compared with the proposal number column
            ' NumProp_pven.
            propostaVenda.Where.Empresa_pven.Value = codEmpresa
            propostaVenda.Where.Obra_pven.Value = codObra
            propostaVenda.Where.NumProp_pven.Value = numVenda

            ' Grouping by Num_pcs keeps separate entries apart even when type, value, person and
            ' position match, although Num_pcs itself is not returned.
            propostaVenda.Query.AddGroupBy(PropostaComissao.ColumnNames.Num_pcs)
            propostaVenda.Query.AddGroupBy(PropostaComissao.ColumnNames.TipoPgto_pcs)
            propostaVenda.Query.AddGroupBy(PropostaComissao.ColumnNames.ValComissao_pcs)
            propostaVenda.Query.AddGroupBy(Pessoas.ColumnNames.Nome_pes)
            propostaVenda.Query.AddGroupBy(Cargos.ColumnNames.Descr_cad)

            propostaVenda.Query.Load(WhereParameter.Conj.And)

            Return propostaVenda

        Catch ex As Exception
            Throw ex
        Finally
            propostaVenda.Dispose()
            propostaVenda = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per installment of the proposal, with the same captions pattern as the
    ''' summary query, but reading PropostaParcela instead of the grouped log.
    ''' </summary>
    Public Function ConsultarParcelasDetalhadasProp(ByVal numProposta As Integer) As PropostaParcela

        Dim propostaParc As New PropostaParcela
        Try

            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.NumParc_ppar, "Nº Parc.")
            propostaParc.Query.AddResultColumn(Parcelas.ColumnNames.Descricao_par, "Tipo")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.Data_ppar, "Vencimento")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.Valor_ppar, "Valor")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.JurosParc_ppar, "Juros")
            ' "Freq. Parc." carries the raw due-type code, while "Tipo Venc." below carries its
            ' description from TipoVenc.
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.CodTv_ppar, "Freq. Parc.")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.CodIdx_ppar, "Reajuste")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.AmortParc_ppar, "Amortiz.")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.DataIdxParc_ppar, "Dt. Reajuste")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.DataJurParc_ppar, "Dt. Juros")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.TotParc_ppar, "Tot. Parc.")
            propostaParc.Query.AddResultColumn(TipoVenc.ColumnNames.Descr_tv, "Tipo Venc.")
            ' Valor_ppar is selected under three more captions, so "Valor", "Valor Extenso",
            ' "Principal" and "Principal Extenso" all hold the same amount as loaded.
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.Valor_ppar, "Valor Extenso")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.Valor_ppar, "Principal")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.Valor_ppar, "Principal Extenso")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.NumParcGer_ppar, "NumParcGer_Prc")
            propostaParc.Query.AddResultColumn(PropostaParcela.ColumnNames.TotParcGrupo_ppar, "Tot. Grupo")

            propostaParc.Joins.Add(CodeBO.Parcelas, JoinParameter.enumJoinType.InnerJoin)
            propostaParc.Joins(CodeBO.Parcelas).Tipo_pPar.JoinColumn = Parcelas.ColumnNames.Tipo_par

            propostaParc.Joins.Add(CodeBO.TipoVenc, JoinParameter.enumJoinType.InnerJoin)
            propostaParc.Joins(CodeBO.TipoVenc).CodTv_ppar.JoinColumn = TipoVenc.ColumnNames.Cod_tv

            ' The operator is switched to NotEqual so rows whose installment type is 1 are
            ' excluded; other Where values keep their default comparison.
            propostaParc.Where.Tipo_pPar.Operator = WhereParameter.Operand.NotEqual
            propostaParc.Where.Tipo_pPar.Value = 1

            propostaParc.Where.NumProp_ppar.Value = numProposta
            propostaParc.Query.Load(WhereParameter.Conj.And)

            Return propostaParc

        Catch ex As Exception
            Throw ex
        Finally
            propostaParc.Dispose()
            propostaParc = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns a string matrix with one row per proposal item: product code, product description,
    ''' personal number and the product message text.
    ''' </summary>
    Public Function RetornaVetProdMensProp(ByVal numProposta As Integer, Optional ByVal obra As String = "", Optional ByVal numContrato As Integer = 0) As String(,)

        Dim propostaItens As New PropostaItens
        Dim vetProdMens As String(,)
        Dim i As Integer
        Try

            propostaItens.Query.AddResultColumn(PropostaItens.ColumnNames.Prod_pit, "Produto_Itv")
            propostaItens.Query.AddResultColumn(PrdSrv.ColumnNames.Descricao_psc)
            propostaItens.Query.AddResultColumn(PropostaItens.ColumnNames.NumPer_pit, "Personal")
            propostaItens.Query.AddResultColumn(PropostaItens.ColumnNames.Empresa_pit, "Empresa_itv")
            propostaItens.Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)

            propostaItens.Joins.Add(CodeBO.Empresas, JoinParameter.enumJoinType.InnerJoin)
            propostaItens.Joins(CodeBO.Empresas).Empresa_pit.JoinColumn = Empresas.ColumnNames.Codigo_emp

            propostaItens.Joins.Add(CodeBO.PrdSrv, JoinParameter.enumJoinType.InnerJoin)
            propostaItens.Joins(CodeBO.PrdSrv).Prod_pit.JoinColumn = PrdSrv.ColumnNames.NumProd_psc
            propostaItens.Where.NumProp_pit.Value = numProposta

            propostaItens.Query.Load(WhereParameter.Conj.And)

            ' Sized from the loaded record count; with no records the upper bound is -1, giving an
            ' empty first dimension, the loop never runs and an empty array is returned.
            ReDim vetProdMens(propostaItens.DefaultView.RecordCount - 1, 3)

            ' i is the row index into the array and must advance together with the record cursor
            ' so each record fills its own row.
            While Not propostaItens.DefaultView.EOF

                vetProdMens(i, 0) = CStr(propostaItens.DefaultView.Fields("Produto_Itv").Value)
                vetProdMens(i, 1) = CStr(propostaItens.DefaultView.Fields("Descricao_psc").Value)
                vetProdMens(i, 2) = CStr(propostaItens.DefaultView.Fields("Personal").Value)

                ' A contract number of 0, the default, selects the message lookup by company and
                ' product; any other value selects the lookup that also takes the site and
                ' contract, the only place obra is used.
                If numContrato = 0 Then

                    ' The last argument is 0 when Personal is -1 and 1 otherwise, e.g. Personal 5
                    ' passes 1; the web branch passes the same value as a Byte.
                    vetProdMens(i, 3) = BuscaDadosMensagemProd(CShort(propostaItens.DefaultView.Fields("Empresa_itv").Value), CInt(propostaItens.DefaultView.Fields("Produto_Itv").Value), CInt(IIf(propostaItens.DefaultView.Fields("Personal").Value = (-1), 0, 1)))

                Else

                    vetProdMens(i, 3) = BuscaDadosMensagemWebProd(CShort(propostaItens.DefaultView.Fields("Empresa_itv").Value), obra, numContrato, CInt(propostaItens.DefaultView.Fields("Produto_Itv").Value), CByte(IIf(propostaItens.DefaultView.Fields("Personal").Value = (-1), 0, 1)))

                End If

                ' Moving to the next record before incrementing i keeps array rows and records
                ' aligned until EOF ends the loop.
                propostaItens.MoveNext()
                i += 1

            End While

            Return vetProdMens

        Catch ex As Exception
            Throw ex
        Finally
            propostaItens.Dispose()
            propostaItens = Nothing
        End Try

    End Function

End Class
