' Builds and runs read-only queries that fetch sale items, proposal items, company and
' construction-project records, each returned as a loaded repository collection. Every method
' follows the same path: create a collection, declare result columns (mostly renamed to fixed
' aliases), add joins where needed, set equality filters, then call Query.Load("AND"). The methods
' share no fields and need no call order. Only the item query with customization depends on other
' class members, RetornaCamposPersonalizados and RetornaJoinValMin, for an extra column expression
' and a derived join source.
Imports UAU.Comp.Constantes
Imports Talledex.UAU.Helpers.Mensagens
Imports UAU.Comp
Imports System.Data.SqlClient
Imports UAU.Cobranca.Services.Helpers
Imports Talledex.UAU.DAL.BusinessEntity
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DocumentosDigitais.VO
Imports System.ServiceModel.Description

Partial Public Class GerAssistenteDocumentos

#Region "Consultas - Remessa"

    ''' <summary>
    ''' Loads one sale item row for a specific product and customization number, enriched with unit,
    ''' address, block/stage, building and purpose data plus computed dates and value. All five
    ''' parameters become equality filters on ItensVenda and are combined with AND, so a row appears
    ''' only when company, obra, sale, product and customization code all match.
    ''' </summary>
    Public Function ConsultarProdutosComPersonVen(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal produto As Integer, ByVal numPerson As Integer) As Repositorio.ItensVenda
        Dim ItensVendaColl = New Repositorio.ItensVenda
        Try
            ' The extra result expression for this company and product is fetched before the query
            ' is built, because it is inserted verbatim as a select expression further down.
            Dim strCamposPersonalizados As String = RetornaCamposPersonalizados(empresa, produto)

            With ItensVendaColl
                .Query.AddResultColumn("Empresa_itv")
                .Query.AddResultColumn("Produto_Itv", "Numero")
                .Query.AddResultColumn("Qtde_Itv", "Quantidade")
                .Query.AddResultColumn("Descricao_psc", "Descricao")
                .Query.AddResultColumn("Unidade_psc", "Unidade")
                .Query.AddResultColumn("Identificador_unid", "Identificador")
                .Query.AddResultColumn("FracaoIdeal_unid", "FracaoIdeal")
                .Query.AddResultColumn("FracaoIdeal_unid", "FracaoIdeal")
                .Query.AddResultColumn("C1_unid", "c1_Ali")
                .Query.AddResultColumn("CEP_Logr", "CEP_unidade")
                .Query.AddResultColumn("Desc_Logr", "Logradouro")
                .Query.AddResultColumn("Desc_brr", "Bairro")
                .Query.AddResultColumn("Desc_cid", "Cidade_unidade")
                .Query.AddResultColumn("DescUF_cid", "UF_unidade")
                .Query.AddResultColumn("TipoImovel_Udt", "Tipo_Imovel")
                .Query.AddResultColumn("ReterPrimAluguel_udt", "Reter_1_aluguel")
                .Query.AddResultColumn("PorcPrimAluguel_udt", "%_retencao_do_1_aluguel")
                .Query.AddResultColumn("QtdeParcPrimAluguel_udt", "Qtde_parcelas_retencao")
                .Query.AddResultColumn("ComplEnd_udt", "Complemento")
                .Query.AddResultColumn("ReferEnd_udt", "Referencia")
                .Query.AddResultColumn("DiasAlugar_udt", "Dias_para_alugar")
                .Query.AddResultColumn("PorcTaxaAdm_udt", "Taxa_administracao")
                .Query.AddResultColumn("ValCondominio_udt", "Valor_condominio")
                .Query.AddResultColumn("DataCapta_udt", "Data_captacao")
                ' Both date columns here are selected twice under a plain and an "_extenso" alias.
                ' The query returns identical values under each name, and the same holds for the
                ' block dates below.
                .Query.AddResultColumn("DataCapta_udt", "Data_captacao_extenso")
                .Query.AddResultColumn("TipoContrato_udt", "Tipo_do_contrato")
                .Query.AddResultColumn("QtdeQuarto_udt", "Quartos")
                .Query.AddResultColumn("QtdeSuite_udt", "Suites")
                .Query.AddResultColumn("QtdeGaragem_udt", "Garagens")
                .Query.AddResultColumn("Descr_udt", "Descricao_unid")
                .Query.AddResultColumn("Descr_obe", "Bloco/etapa")
                .Query.AddResultColumn("DataInicio_obe", "Bloco_data_inicio")
                .Query.AddResultColumn("DataInicio_obe", "Bloco_data_inicio_extenso")
                .Query.AddResultColumn("DataFim_obe", "Bloco_data_fim")
                .Query.AddResultColumn("DataFim_obe", "Bloco_data_fim_extenso")
                .Query.AddResultColumn("DataEntrega_obe", "Bloco_data_entrega")
                .Query.AddResultColumn("DataEntrega_obe", "Bloco_data_entrega_extenso")
                .Query.AddResultColumn("Desc_edf", "Nome_do_Edificio")
                .Query.AddResultColumn("Descr_fin", "Finalidade")
                .Query.AddResultExpression(strCamposPersonalizados)
                ' Final capture date: the capture date itself when DiasAlugar_udt is null,
                ' otherwise that many days added to it. For example, 30 days to rent gives a date
                ' 30 days after capture. The second expression repeats this under the "_extenso"
                ' alias.
                .Query.AddResultExpression("CASE WHEN UnidadeDetalhe.DiasAlugar_udt IS NULL  " + vbCrLf +
                                     "     THEN UnidadeDetalhe.DataCapta_udt  " + vbCrLf +
                                     "    ELSE DATEADD(DAY, UnidadeDetalhe.DiasAlugar_udt, UnidadeDetalhe.DataCapta_udt)  " + vbCrLf +
                                     "    END", "Data_final_captacao")
                .Query.AddResultExpression("CASE WHEN UnidadeDetalhe.DiasAlugar_udt IS NULL  " + vbCrLf +
                                     "     THEN UnidadeDetalhe.DataCapta_udt  " + vbCrLf +
                                     "    ELSE DATEADD(DAY, UnidadeDetalhe.DiasAlugar_udt, UnidadeDetalhe.DataCapta_udt)  " + vbCrLf +
                                     "    END", "Data_final_captacao_extenso")
                ' Value depends on the contract type. For types 1, 2 or 4 it is quantity times
                ' unit price, for example 2 × 150000 = 300000.00. Otherwise it is quantity times a
                ' percentage of TabValMin.Valor_cpp, for example 1 × (5 / 100 × 200000) =
                ' 10000.00. When the left join to TabValMin finds no row, Valor_cpp is null and so
                ' is the second result. Both are cast to NUMERIC(18,2).
                .Query.AddResultExpression("CASE WHEN UnidadeDetalhe.TipoContrato_udt IN(1, 2, 4)  " + vbCrLf +
                                     "     THEN CAST((UnidadePer.Qtde_Unid * UnidadePer.ValPreco_unid) AS NUMERIC(18,2))  " + vbCrLf +
                                     "  ELSE CAST((Qtde_Unid * (UnidadePer.PorcentPr_Unid / 100 * TabValMin.Valor_cpp)) AS NUMERIC(18,2))  " + vbCrLf +
                                     "  END", "Valor")

                ' PrdSrv and Empresas are inner joins, so an item whose product or company has no
                ' matching row is dropped from the result. Every join after them is a left join,
                ' so missing unit data leaves its columns null instead of removing the item.
                .Joins.Add("PrdSrv", JoinParameter.enumJoinType.Inner)
                .Joins("PrdSrv").Produto_Itv.JoinColumn = "NumProd_psc"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").Empresa_itv.JoinColumn = "Codigo_emp"

                ' UnidadePer is matched on company, product and customization code. Every
                ' unit-related join below takes its keys from this alias or from one joined after
                ' it, so it has to be added before them.
                .Joins.Add("UnidadePer", JoinParameter.enumJoinType.Left)
                .Joins("UnidadePer").Empresa_itv.JoinColumn = "Empresa_unid"
                .Joins("UnidadePer").Produto_Itv.JoinColumn = "Prod_unid"
                .Joins("UnidadePer").CodPerson_Itv.JoinColumn = "NumPer_unid"

                ' UnidadeDetalhe is keyed by the same three values as UnidadePer, giving at most
                ' the detail row of the matched unit.
                .Joins.Add("UnidadeDetalhe", JoinParameter.enumJoinType.Left)
                .Joins("UnidadeDetalhe").AddJoinCondition(ItensVendaColl.Joins("UnidadePer"), _UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.EQ).JoinColumn = "Empresa_udt"
                .Joins("UnidadeDetalhe").AddJoinCondition(ItensVendaColl.Joins("UnidadePer"), _UnidadePer.Parameters.Prod_unid, WhereParameter.Operand.EQ).JoinColumn = "Prod_udt"
                .Joins("UnidadeDetalhe").AddJoinCondition(ItensVendaColl.Joins("UnidadePer"), _UnidadePer.Parameters.NumPer_unid, WhereParameter.Operand.EQ).JoinColumn = "NumPer_udt"

                ' Block/stage is located through the unit's company, obra and block number, not
                ' through the sale item columns.
                .Joins.Add("ObraBlocoEtapa", JoinParameter.enumJoinType.Left)
                .Joins("ObraBlocoEtapa").AddJoinCondition(ItensVendaColl.Joins("UnidadePer"), _UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.EQ).JoinColumn = "Empresa_obe"
                .Joins("ObraBlocoEtapa").AddJoinCondition(ItensVendaColl.Joins("UnidadePer"), _UnidadePer.Parameters.Obra_unid, WhereParameter.Operand.EQ).JoinColumn = "Obra_obe"
                .Joins("ObraBlocoEtapa").AddJoinCondition(ItensVendaColl.Joins("UnidadePer"), _UnidadePer.Parameters.NumObe_unid, WhereParameter.Operand.EQ).JoinColumn = "Num_obe"

                ' The join source comes from RetornaJoinValMin and is aliased TabValMin, which is
                ' the name the Valor expression refers to. It is matched to the unit by unit code,
                ' product and company.
                .Joins.Add(RetornaJoinValMin(), "TabValMin", JoinParameter.enumJoinType.Left, True)
                .Joins("TabValMin").AddJoinCondition(ItensVendaColl.Joins("UnidadePer"), _UnidadePer.Parameters.Codigo_Unid, WhereParameter.Operand.EQ).JoinColumn = "codigo_cpp"
                .Joins("TabValMin").AddJoinCondition(ItensVendaColl.Joins("UnidadePer"), _UnidadePer.Parameters.Prod_unid, WhereParameter.Operand.EQ).JoinColumn = "NumProd_cpp"
                .Joins("TabValMin").AddJoinCondition(ItensVendaColl.Joins("UnidadePer"), _UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.EQ).JoinColumn = "Empresa_cpp"

                .Joins.Add("Edificio", JoinParameter.enumJoinType.Left)
                .Joins("Edificio").AddJoinCondition(ItensVendaColl.Joins("UnidadeDetalhe"), _UnidadeDetalhe.Parameters.NumEdf_udt, WhereParameter.Operand.EQ).JoinColumn = "Num_edf"

                ' The address is resolved as a chain: UnidadeDetalhe to LogBairro, LogBairro to
                ' Bairro and Logradouro, then Bairro to Cidades. Each link must be added after the
                ' alias it reads from, and a missing link leaves every later address column null.
                .Joins.Add("LogBairro", JoinParameter.enumJoinType.Left)
                .Joins("LogBairro").AddJoinCondition(ItensVendaColl.Joins("UnidadeDetalhe"), _UnidadeDetalhe.Parameters.NumBrrLogBrr_udt, WhereParameter.Operand.EQ).JoinColumn = "NumBrr_logBrr"
                .Joins("LogBairro").AddJoinCondition(ItensVendaColl.Joins("UnidadeDetalhe"), _UnidadeDetalhe.Parameters.NumLogrLogBrr_udt, WhereParameter.Operand.EQ).JoinColumn = "NumLogr_logBrr"

                .Joins.Add("Bairro", JoinParameter.enumJoinType.Left)
                .Joins("Bairro").AddJoinCondition(ItensVendaColl.Joins("LogBairro"), _LogBairro.Parameters.NumBrr_logBrr, WhereParameter.Operand.EQ).JoinColumn = "Num_brr"

                .Joins.Add("Logradouro", JoinParameter.enumJoinType.Left)
                .Joins("Logradouro").AddJoinCondition(ItensVendaColl.Joins("LogBairro"), _LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.EQ).JoinColumn = "Num_logr"

                .Joins.Add("Cidades", JoinParameter.enumJoinType.Left)
                .Joins("Cidades").AddJoinCondition(ItensVendaColl.Joins("Bairro"), _Bairro.Parameters.NumCid_brr, WhereParameter.Operand.EQ).JoinColumn = "Num_cid"

                .Joins.Add("Finalidade", JoinParameter.enumJoinType.Left)
                .Joins("Finalidade").AddJoinCondition(ItensVendaColl.Joins("UnidadeDetalhe"), _UnidadeDetalhe.Parameters.NumFin_udt, WhereParameter.Operand.EQ).JoinColumn = "Num_fin"


                ' Each filter value is combined with AND by the Load call below.
                .Where.Empresa_itv.Value = empresa
                .Where.Obra_Itv.Value = obra
                .Where.NumVend_Itv.Value = numVenda
                .Where.Produto_Itv.Value = produto
                .Where.CodPerson_Itv.Value = numPerson

                .Query.Load("AND")
            End With

            Return ItensVendaColl
        Catch ex As Exception
            Throw ex
        Finally
            ItensVendaColl.Dispose()
            ItensVendaColl = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads product number, description, unit and item quantity for one product within a sale,
    ''' with no customization filter. As a result it can return several rows when the sale lists the
    ''' product under more than one customization.
    ''' </summary>
    Public Function ConsultarProdutosSemPerson(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal produto As Integer) As Repositorio.PrdSrv
        Dim itemVendaColl = New Repositorio.PrdSrv
        ' This second ItensVenda instance is never loaded. It only supplies typed filter
        ' parameters for the ItensVenda columns, which the PrdSrv query receives through
        ' AddWhereParemeter because its own Where covers only PrdSrv columns.
        Dim blNumPerson As New Repositorio.ItensVenda
        Try
            With itemVendaColl
                .Query.AddResultColumn("NumProd_psc", "Numero")
                .Query.AddResultColumn("Descricao_psc", "Descricao")
                .Query.AddResultColumn("Unidade_psc", "Unidade")
                .Query.AddResultColumn("Qtde_Itv", "Quantidade")

                ' The inner join to ItensVenda limits the result to products that have at least
                ' one item row. It also provides the Qtde_Itv column and the columns filtered
                ' below.
                .Joins.Add("ItensVenda", JoinParameter.enumJoinType.Inner)
                .Joins("ItensVenda").NumProd_psc.JoinColumn = "Produto_Itv"

                .Where.NumProd_psc.Value = produto

                blNumPerson.Where.Empresa_itv.Value = empresa
                .Query.AddWhereParemeter(blNumPerson.Where.Empresa_itv)

                blNumPerson.Where.Obra_Itv.Value = obra
                .Query.AddWhereParemeter(blNumPerson.Where.Obra_Itv)

                blNumPerson.Where.NumVend_Itv.Value = numVenda
                .Query.AddWhereParemeter(blNumPerson.Where.NumVend_Itv)

                ' The product filter and the three added item filters are all combined with AND.
                .Query.Load("AND")
            End With

            Return itemVendaColl
        Catch ex As Exception
            Throw ex
        Finally
            itemVendaColl.Dispose()
            itemVendaColl = Nothing
            blNumPerson.Dispose()
            blNumPerson = Nothing
        End Try
    End Function

#End Region

#Region "Consultas - ITEM VENDA"

    ''' <summary>
    ''' Lists product, customization code and company for every item of one sale, filtered by
    ''' company, obra and sale number. An empty result means the sale has no items.
    ''' </summary>
    Public Function ConsultarPersonalizacoesVen(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer) As Repositorio.ItensVenda
        Dim itemVendaColl = New Repositorio.ItensVenda

        Try
            With itemVendaColl
                .Query.AddResultColumn("Produto_Itv")
                .Query.AddResultColumn("CodPerson_Itv")
                .Query.AddResultColumn("Empresa_itv")

                .Where.Empresa_itv.Value = empresa
                .Where.Obra_Itv.Value = obra
                .Where.NumVend_Itv.Value = numVenda

                .Query.Load("AND")
            End With

            Return itemVendaColl
        Catch ex As Exception
            Throw ex
        Finally
            itemVendaColl.Dispose()
            itemVendaColl = Nothing
        End Try
    End Function

#End Region

#Region "Consultas - PROPOSTA"

    ''' <summary>
    ''' Lists the items of one proposal. The proposal columns are renamed to Produto_Itv,
    ''' CodPerson_Itv and Empresa_itv, the same names ConsultarPersonalizacoesVen returns for sale
    ''' items, so rows from either source can be read the same way.
    ''' </summary>
    Public Function ConsultarPersonalizacoesProp(ByVal empresa As Integer, ByVal numProposta As Integer) As Repositorio.PropostaItens
        Dim propColl = New Repositorio.PropostaItens

        Try
            With propColl
                .Query.AddResultColumn("Prod_pit", "Produto_Itv")
                .Query.AddResultColumn("NumPer_pit", "CodPerson_Itv")
                .Query.AddResultColumn("Empresa_pit", "Empresa_itv")

                .Where.Empresa_pit.Value = empresa
                .Where.NumProp_pit.Value = numProposta

                .Query.Load("AND")
            End With

            Return propColl
        Catch ex As Exception
            Throw ex
        Finally
            propColl.Dispose()
            propColl = Nothing
        End Try
    End Function

#End Region

#Region "Consultas - Tabelas gerais"

    ''' <summary>
    ''' Loads the header data of one company selected by its code.
    ''' </summary>
    Public Function ConsultarEmpresa(ByVal empresa As Integer) As Repositorio.Empresas
        Dim empColl As New Repositorio.Empresas
        Try
            With empColl
                .Query.AddResultColumn("Codigo_emp", "COD_EMPRESA")
                .Query.AddResultColumn("Desc_emp", "NOME_EMPRESA")
                .Query.AddResultColumn("Endereco_emp", "END_EMPRESA")
                .Query.AddResultColumn("NumEnd_emp", "NUMEROEND_EMPRESA")
                ' NumEnd_emp is returned under two aliases, NUMEROEND_EMPRESA and NUMEND_EMPRESA,
                ' with the same value.
                .Query.AddResultColumn("NumEnd_emp", "NUMEND_EMPRESA")
                .Query.AddResultColumn("CEP_emp", "CEP_EMPRESA")
                .Query.AddResultColumn("Setor_emp", "SETOR_EMPRESA")
                .Query.AddResultColumn("Cidade_emp", "CID_EMPRESA")
                .Query.AddResultColumn("UF_emp", "UF_EMPRESA")
                ' ISNULL turns a null area code into an empty string, so the phone or fax number
                ' is still returned without it. Under SQL Server's default null concatenation, a
                ' null number makes the whole expression null.
                .Query.AddResultExpression("(ISNULL(DDDFone_Emp,'') + Fone_emp)", "FONE_EMPRESA")
                .Query.AddResultExpression("(ISNULL(DDDFax_Emp,'') + Fax_emp)", "FAX_EMPRESA")
                .Query.AddResultColumn("CGC_emp", "CNPJ_EMPRESA")
                .Query.AddResultColumn("IE_emp", "IE_EMPRESA")
                .Query.AddResultColumn("TipoInsc_emp", "TIPOINSC_EMPRESA")

                .Where.Codigo_emp.Value = empresa

                .Query.Load("AND")
            End With

            Return empColl
        Catch ex As Exception
            Throw ex
        Finally
            empColl = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads one construction project matched by both its code and its company, returning address,
    ''' start and end dates, and combined phone and fax.
    ''' </summary>
    Public Function ConsultarObra(ByVal empresa As Integer, ByVal obra As String) As Repositorio.Obras
        Dim obrColl = New Repositorio.Obras

        Try
            With obrColl
                .Query.AddResultColumn("Cod_obr", "COD_OBRA")
                .Query.AddResultColumn("Descr_obr", "DESC_OBRA")
                .Query.AddResultColumn("Dtini_obr", "DT_INICIAL")
                .Query.AddResultColumn("Dtfim_obr", "DT_FINAL")
                .Query.AddResultColumn("Ender_obr", "RUA_OBRA")
                .Query.AddResultColumn("Setor_obr", "BAIRRO_OBRA")
                .Query.AddResultColumn("Cid_obr", "CIDADE_OBRA")
                .Query.AddResultColumn("Uf_obr", "UF_OBRA")
                .Query.AddResultColumn("Cep_obr", "CEP_OBRA")
                ' Same area-code handling as the company query: a null DDD is treated as empty and
                ' the number is returned on its own.
                .Query.AddResultExpression("(ISNULL(DDDFone_obr,'') + fone_obr)", "FONE_OBRA")
                .Query.AddResultExpression("(ISNULL(DDDFax_obr,'') + fax_obr)", "FAX_OBRA")

                .Where.Cod_obr.Value = obra
                .Where.Empresa_obr.Value = empresa

                .Query.Load("AND")
            End With

            Return obrColl
        Catch ex As Exception
            Throw ex
        Finally
            obrColl.Dispose()
            obrColl = Nothing
        End Try
    End Function


#End Region

End Class
