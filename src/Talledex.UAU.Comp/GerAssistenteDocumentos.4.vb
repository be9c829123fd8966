' Builds and runs one query that returns, for a single proposal item, its product, its unit and
' that unit's details, construction block, building, address, purpose, custom fields and a
' computed price. The query starts from PropostaItens and adds named result columns and raw SQL
' expressions. It then chains joins in which each later table is keyed by columns of a table
' joined before it, filters on company, proposal, product and unit number, and loads. The
' custom-field expression comes from RetornaCamposPersonalizados and the price table from
' RetornaJoinValMin, both members of the same partial class. Because the raw expressions name
' tables directly, the join names and the expressions must stay in step.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerAssistenteDocumentos
    ''' <summary>
    ''' The four arguments become equality filters on the proposal item, so the result holds only
    ''' rows for that company, proposal, product and unit number.
    ''' </summary>
    Public Function ConsultarProdutosComPersonProp(empresa As Integer, numProposta As Integer, produto As Integer, numPerson As Integer) As PropostaItens

        Dim obj As New PropostaItens
        Dim unidadeCustomFields As String

        Try
            ' Fetched before the query is built, so a failure here also goes through the Catch and
            ' Finally below. The returned string is added verbatim to the select list further
            ' down.
            unidadeCustomFields = RetornaCamposPersonalizados(empresa, produto)

            With obj
                .Query.AddResultColumn(_PropostaItens.ColumnNames.Empresa_pit)
                ' The aliases given here become the column names of the loaded result, so renaming
                ' one changes what readers of the returned object must look up.
                .Query.AddResultColumn(_PropostaItens.ColumnNames.Prod_pit, "Numero")
                .Query.AddResultColumn(_PropostaItens.ColumnNames.Qtde_pit, "Quantidade")
                .Query.AddResultColumn(_PrdSrv.ColumnNames.Descricao_psc, "Descricao")
                .Query.AddResultColumn(_PrdSrv.ColumnNames.Unidade_psc, "Unidade")
                .Query.AddResultColumn(_UnidadePer.ColumnNames.Identificador_unid, "Identificador")
                .Query.AddResultColumn(_UnidadePer.ColumnNames.FracaoIdeal_unid, "FracaoIdeal")
                .Query.AddResultColumn(_UnidadePer.ColumnNames.FracaoIdeal_unid, "FracaoIdeal")
                .Query.AddResultColumn(_UnidadePer.ColumnNames.C1_unid, "c1_Ali")
                .Query.AddResultColumn(_Logradouro.ColumnNames.CEP_Logr, "CEP_unidade")
                .Query.AddResultColumn(_Logradouro.ColumnNames.Desc_Logr, "Logradouro")
                .Query.AddResultColumn(_Bairro.ColumnNames.Desc_brr, "Bairro")
                .Query.AddResultColumn(_Cidades.ColumnNames.Desc_cid, "Cidade_unidade")
                .Query.AddResultColumn(_Cidades.ColumnNames.DescUF_cid, "UF_unidade")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.TipoImovel_Udt, "Tipo_Imovel")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.ReterPrimAluguel_udt, "Reter_1_aluguel")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.PorcPrimAluguel_udt, "%_retencao_do_1_aluguel")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.QtdeParcPrimAluguel_udt, "Qtde_parcelas_retencao")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.ComplEnd_udt, "Complemento")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.ReferEnd_udt, "Referencia")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.DiasAlugar_udt, "Dias_para_alugar")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.PorcTaxaAdm_udt, "Taxa_administracao")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.ValCondominio_udt, "Valor_condominio")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.DataCapta_udt, "Data_captacao")
                ' The same source column is selected a second time under an extra alias; nothing
                ' in this method makes the two values differ.
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.DataCapta_udt, "Data_captacao_extenso")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.TipoContrato_udt, "Tipo_do_contrato")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.QtdeQuarto_udt, "Quartos")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.QtdeSuite_udt, "Suites")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.QtdeGaragem_udt, "Garagens")
                .Query.AddResultColumn(_UnidadeDetalhe.ColumnNames.Descr_udt, "Descricao_unid")
                .Query.AddResultColumn(_ObraBlocoEtapa.ColumnNames.Descr_obe, "Bloco/etapa")
                .Query.AddResultColumn(_ObraBlocoEtapa.ColumnNames.DataInicio_obe, "Bloco_data_inicio")
                .Query.AddResultColumn(_ObraBlocoEtapa.ColumnNames.DataInicio_obe, "Bloco_data_inicio_extenso")
                .Query.AddResultColumn(_ObraBlocoEtapa.ColumnNames.DataFim_obe, "Bloco_data_fim")
                .Query.AddResultColumn(_ObraBlocoEtapa.ColumnNames.DataFim_obe, "Bloco_data_fim_extenso")
                .Query.AddResultColumn(_ObraBlocoEtapa.ColumnNames.DataEntrega_obe, "Bloco_data_entrega")
                .Query.AddResultColumn(_ObraBlocoEtapa.ColumnNames.DataEntrega_obe, "Bloco_data_entrega_extenso")
                .Query.AddResultColumn(_Edificio.ColumnNames.Desc_edf, "Nome_do_Edificio")
                .Query.AddResultColumn(_Finalidade.ColumnNames.Descr_fin, "Finalidade")
                ' A raw expression, so it must be valid SQL against the tables joined below; an
                ' empty or malformed string would only fail when Load runs.
                .Query.AddResultExpression(unidadeCustomFields)
                ' Capture end date: when DiasAlugar_udt is null the capture date is returned
                ' unchanged; otherwise that many days are added, so a capture date plus 30 gives
                ' the date 30 days later.
                .Query.AddResultExpression("CASE WHEN UnidadeDetalhe.DiasAlugar_udt IS NULL  " & vbCrLf &
                                                "     THEN UnidadeDetalhe.DataCapta_udt  " & vbCrLf &
                                                "    ELSE DATEADD(DAY, UnidadeDetalhe.DiasAlugar_udt, UnidadeDetalhe.DataCapta_udt)  " & vbCrLf &
                                               "    END", "Data_final_captacao")
                .Query.AddResultExpression("CASE WHEN UnidadeDetalhe.DiasAlugar_udt IS NULL  " & vbCrLf &
                                               "     THEN UnidadeDetalhe.DataCapta_udt  " & vbCrLf &
                                               "    ELSE DATEADD(DAY, UnidadeDetalhe.DiasAlugar_udt, UnidadeDetalhe.DataCapta_udt)  " & vbCrLf &
                                           "    END", "Data_final_captacao_extenso")
                ' Contract types 1, 2 and 4 are priced as quantity times unit price, for example 2
                ' units at 150000 giving 300000.00. Any other type, including a null type, takes a
                ' percentage of the TabValMin value: with 2 units, a percentage of 10 and a
                ' Valor_cpp of 500000, the result is 2 times 50000, or 100000.00. Both branches
                ' are cast to NUMERIC(18,2).
                .Query.AddResultExpression("CASE WHEN UnidadeDetalhe.TipoContrato_udt IN(1, 2, 4)  " & vbCrLf &
                                                "     THEN CAST((UnidadePer.Qtde_Unid * UnidadePer.ValPreco_unid) AS NUMERIC(18,2))  " & vbCrLf &
                                               "  ELSE CAST((Qtde_Unid * (UnidadePer.PorcentPr_Unid / 100 * TabValMin.Valor_cpp)) AS NUMERIC(18,2))  " & vbCrLf &
                                                    "  END", "Valor")

                ' Product and company are inner joins, so an item with no matching product or
                ' company row drops out of the result. The remaining joins are left joins and keep
                ' the item with nulls in their columns.
                .Joins.Add(_PrdSrv.TableName, JoinParameter.enumJoinType.Inner)
                .Joins(_PrdSrv.TableName).Prod_pit.JoinColumn = _PrdSrv.ColumnNames.NumProd_psc
                .Joins.Add(_Empresas.TableName, JoinParameter.enumJoinType.Inner)
                .Joins(_Empresas.TableName).Empresa_pit.JoinColumn = _Empresas.ColumnNames.Codigo_emp
                ' UnidadePer is matched on company, product and unit number, and several later
                ' joins take their keys from it. It must therefore be added before them.
                .Joins.Add(_UnidadePer.TableName, JoinParameter.enumJoinType.Left)
                .Joins(_UnidadePer.TableName).Empresa_pit.JoinColumn = _UnidadePer.ColumnNames.Empresa_unid
                .Joins(_UnidadePer.TableName).Prod_pit.JoinColumn = _UnidadePer.ColumnNames.Prod_unid
                .Joins(_UnidadePer.TableName).NumPer_pit.JoinColumn = _UnidadePer.ColumnNames.NumPer_unid
                .Joins.Add(_UnidadeDetalhe.TableName, JoinParameter.enumJoinType.Left)
                With .Joins(_UnidadeDetalhe.TableName)
                    ' The detail row shares UnidadePer's three-part key, taken from the UnidadePer
                    ' join rather than from the item.
                    With .AddJoinCondition(obj.Joins(_UnidadePer.TableName), _UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Equal)
                        .JoinColumn = _UnidadeDetalhe.ColumnNames.Empresa_udt
                    End With
                    With .AddJoinCondition(obj.Joins(_UnidadePer.TableName), _UnidadePer.Parameters.Prod_unid, WhereParameter.Operand.Equal)
                        .JoinColumn = _UnidadeDetalhe.ColumnNames.Prod_udt
                    End With
                    With .AddJoinCondition(obj.Joins(_UnidadePer.TableName), _UnidadePer.Parameters.NumPer_unid, WhereParameter.Operand.Equal)
                        .JoinColumn = _UnidadeDetalhe.ColumnNames.NumPer_udt
                    End With
                End With
                .Joins.Add(_ObraBlocoEtapa.TableName, JoinParameter.enumJoinType.Left)
                With .Joins(_ObraBlocoEtapa.TableName)
                    ' The block or stage is located through the unit's company, work and block
                    ' number, so units with no block yield nulls here.
                    With .AddJoinCondition(obj.Joins(_UnidadePer.TableName), _UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Equal)
                        .JoinColumn = _ObraBlocoEtapa.ColumnNames.Empresa_obe
                    End With
                    With .AddJoinCondition(obj.Joins(_UnidadePer.TableName), _UnidadePer.Parameters.Obra_unid, WhereParameter.Operand.Equal)
                        .JoinColumn = _ObraBlocoEtapa.ColumnNames.Obra_obe
                    End With
                    With .AddJoinCondition(obj.Joins(_UnidadePer.TableName), _UnidadePer.Parameters.NumObe_unid, WhereParameter.Operand.Equal)
                        .JoinColumn = _ObraBlocoEtapa.ColumnNames.Num_obe
                    End With
                End With
                ' The value table is produced by RetornaJoinValMin and added under the alias
                ' TabValMin. The alias must match the name used in the Valor expression and in the
                ' lookup on the next line.
                .Joins.Add(RetornaJoinValMin(), "TabValMin", JoinParameter.enumJoinType.Left, True)
                With .Joins("TabValMin")
                    ' Matches the price table on the unit's category code, product and company,
                    ' using CategoriasPrecoProd column names for the derived table's side.
                    With .AddJoinCondition(obj.Joins(_UnidadePer.TableName), _UnidadePer.Parameters.Codigo_Unid, WhereParameter.Operand.Equal)
                        .JoinColumn = _CategoriasPrecoProd.ColumnNames.codigo_cpp
                    End With
                    With .AddJoinCondition(obj.Joins(_UnidadePer.TableName), _UnidadePer.Parameters.Prod_unid, WhereParameter.Operand.Equal)
                        .JoinColumn = _CategoriasPrecoProd.ColumnNames.NumProd_cpp
                    End With
                    With .AddJoinCondition(obj.Joins(_UnidadePer.TableName), _UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Equal)
                        .JoinColumn = _CategoriasPrecoProd.ColumnNames.Empresa_cpp
                    End With
                End With
                .Joins.Add(_Edificio.TableName, JoinParameter.enumJoinType.Left)
                With .Joins(_Edificio.TableName)
                    ' Building and purpose hang off UnidadeDetalhe, so they stay null whenever the
                    ' unit has no detail row.
                    With .AddJoinCondition(obj.Joins(_UnidadeDetalhe.TableName), _UnidadeDetalhe.Parameters.NumEdf_udt, WhereParameter.Operand.Equal)
                        .JoinColumn = _Edificio.ColumnNames.Num_edf
                    End With
                End With
                .Joins.Add(_LogBairro.TableName, JoinParameter.enumJoinType.Left)
                With .Joins(_LogBairro.TableName)
                    ' LogBairro links a neighbourhood number and a street number from the unit's
                    ' detail. Bairro and Logradouro are joined from it next, and Cidades from
                    ' Bairro after that. This order is required because each join reads columns of
                    ' the previous one.
                    With .AddJoinCondition(obj.Joins(_UnidadeDetalhe.TableName), _UnidadeDetalhe.Parameters.NumBrrLogBrr_udt, WhereParameter.Operand.Equal)
                        .JoinColumn = _LogBairro.ColumnNames.NumBrr_logBrr
                    End With

                    With .AddJoinCondition(obj.Joins(_UnidadeDetalhe.TableName), _UnidadeDetalhe.Parameters.NumLogrLogBrr_udt, WhereParameter.Operand.Equal)
                        .JoinColumn = _LogBairro.ColumnNames.NumLogr_logBrr
                    End With
                End With
                .Joins.Add(_Bairro.TableName, JoinParameter.enumJoinType.Left)
                With .Joins(_Bairro.TableName)
                    With .AddJoinCondition(obj.Joins(_LogBairro.TableName), _LogBairro.Parameters.NumBrr_logBrr, WhereParameter.Operand.Equal)
                        .JoinColumn = _Bairro.ColumnNames.Num_brr
                    End With
                End With
                .Joins.Add(_Logradouro.TableName, JoinParameter.enumJoinType.Left)
                With .Joins(_Logradouro.TableName)
                    With .AddJoinCondition(obj.Joins(_LogBairro.TableName), _LogBairro.Parameters.NumLogr_logBrr, WhereParameter.Operand.Equal)
                        .JoinColumn = _Logradouro.ColumnNames.Num_logr
                    End With
                End With
                .Joins.Add(_Cidades.TableName, JoinParameter.enumJoinType.Left)
                With .Joins(_Cidades.TableName)
                    ' The city is found through the neighbourhood, so a unit with no neighbourhood
                    ' row also has no city or state.
                    With .AddJoinCondition(obj.Joins(_Bairro.TableName), _Bairro.Parameters.NumCid_brr, WhereParameter.Operand.Equal)
                        .JoinColumn = _Cidades.ColumnNames.Num_cid
                    End With
                End With
                .Joins.Add(_Finalidade.TableName, JoinParameter.enumJoinType.Left)
                With .Joins(_Finalidade.TableName)
                    With .AddJoinCondition(obj.Joins(_UnidadeDetalhe.TableName), _UnidadeDetalhe.Parameters.NumFin_udt, WhereParameter.Operand.Equal)
                        .JoinColumn = _Finalidade.ColumnNames.Num_fin
                    End With
                End With
                ' These are the only filters; every one is an equality on a PropostaItens key
                ' column.
                With .Where
                    .Empresa_pit.Value = empresa
                    .NumProp_pit.Value = numProposta
                    .Prod_pit.Value = produto
                    .NumPer_pit.Value = numPerson
                End With
                ' Passes "AND" as the connective for the four filters set above, then runs the
                ' query into obj.
                .Query.Load("AND")
                Return obj
            End With
        Catch ex As Exception
            ' Any error from building or loading the query goes back to the caller after the
            ' Finally block runs.
            Throw ex
        Finally
            ' Runs on both the success and the error path, so Dispose is called on obj whether
            ' Load returns or throws.
            obj.Dispose()
            obj = Nothing
        End Try

    End Function
End Class
