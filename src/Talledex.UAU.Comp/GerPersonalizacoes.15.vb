' Imports a unit's property details (address, rental terms, shop-unit measurements) from an
' imported record into the company/product/personalization detail table and returns a per-unit log
' in a ResultadoExecucao. The function looks up the stored detail row, then opens a transaction.
' It either skips the unit or checks for pending maintenance. It then validates the change or the
' unit's sale status, and inserts or updates the detail through GerProdutoServico. For rental and
' shop contract types it also rewrites the unit's price with a direct SQL UPDATE. Validation
' failures never throw: they only set Sucesso to False and add messages, and the transaction is
' still committed. Exceptions roll the transaction back and are rethrown.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Seguranca
Imports Talledex.UAU.DAL
Imports System.Text

Partial Public Class GerPersonalizacoes
    Implements System.IDisposable

    ''' <summary>
    ''' Imports one detail record keyed by Empresa, Produto and UnidadeDetalheInfo.NumPer_udt. When
    ''' a stored row already exists and EditarDetalhesImoveis is False, the unit is skipped silently
    ''' and the result has Sucesso True and no messages. Otherwise the result carries a header line,
    ''' any validation messages and a closing separator line. unidadePerInfo supplies only
    ''' ValPreco_unid, for the price UPDATE on contract types 1, 2 and 5.
    ''' </summary>
    Public Function GravarDadosImportadosDetalheImovel(Empresa As Integer, Obra As String, Produto As Integer, UnidadeDetalheInfo As Repositorio.UnidadeDetalheInfo, EditarDetalhesImoveis As Boolean, usuarioLogado As String, unidadePerInfo As Repositorio.UnidadePerInfo) As ResultadoExecucao
        ' Starts as success and is only ever switched to False by the pending-maintenance check or
        ' the two validations. It is returned at the end through the function name.
        Dim Resultado As New ResultadoExecucao()

        Dim ValidacaoPersonalizacao As New ResultadoExecucao
        Dim UnidadeDetalhe As New Repositorio.UnidadeDetalhe
        Dim UnidadePer As New Repositorio.UnidadePer
        Dim ObraEmpreendedor As New Repositorio.ObraEmpreendedor
        Dim GerVendaPendente As New GerVenda
        Dim DTOParms As New GerVenda.VendaPendente
        Dim VendaHistPendentes As New Repositorio.UnidadePerInfo
        ' Left Nothing until the transaction manager is obtained, so the Catch block can tell
        ' whether there is a transaction to roll back. A failure inside
        ' ConsultarDetalheImovelProduto happens before this assignment and is rethrown without
        ' rollback.
        Dim trans As TransactionMgr = Nothing
        Dim UnidadeHistEntregChav As New Repositorio.UnidadePerHistEntregaChaves
        ' Filled at most once per call, because the insert and update branches are mutually
        ' exclusive and each appends the UPDATE text only once.
        Dim sqlCommand As New StringBuilder
        Try
            Resultado.Sucesso = True
            ' The lookup uses the contract type and personalization from the imported record, so
            ' the same unit under a different TipoContrato_udt is treated as a new detail row. It
            ' runs before BeginTransaction, outside the transaction.
            UnidadeDetalhe = ConsultarDetalheImovelProduto(Empresa, Obra, Produto, UnidadeDetalheInfo.TipoContrato_udt, UnidadeDetalheInfo.NumPer_udt)
            trans = TransactionMgr.ThreadTransactionMgr()
            trans.BeginTransaction()
            ' Both operands are evaluated, since And does not short-circuit. The skip branch is
            ' taken only when a stored row exists and editing was not requested. For example, if a
            ' row exists for company 1, product 10, personalization 5 and EditarDetalhesImoveis is
            ' False, nothing is written and no message is added, but the empty transaction is
            ' still committed.
            If Not UnidadeDetalhe.DefaultView.EOF And Not EditarDetalhesImoveis Then

                UnidadeDetalhe.MoveNext()
            Else
                Resultado.Sucesso = True
                ' Header line for this unit in the log. For company 1, product 10, personalization
                ' 5 it reads "Empresa: 1 Produto: 10 Personalização: 5 ". Later messages are added
                ' after it.
                Resultado.AddMensagem("Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & UnidadeDetalheInfo.NumPer_udt & " ")
                'Validacao de manutençao pendente'
                Dim validacaoHistPendente As New DTOParmsVendaHistPendente

                ' Parameters for the pending-sale-history check; the validation type is Contrato
                ' and the personalization comes from the imported record.
                validacaoHistPendente.Empresa = Empresa
                validacaoHistPendente.Obra = Obra
                validacaoHistPendente.CodigoProduto = Produto
                validacaoHistPendente.Personalizacao = UnidadeDetalheInfo.NumPer_udt
                validacaoHistPendente.TipoValidacao = EnTipoValidacao.Contrato

                Dim TipoMens As String = ""

                ' A pending maintenance blocks the unit outright: neither the change validation
                ' nor the status validation runs, and no write happens.
                If GerVendaPendente.VendaHistPendente(validacaoHistPendente).Pendente Then
                    Resultado.AddMensagem(" - Possui manutenção pendente.")
                    Resultado.Sucesso = False
                Else
                    'Verifica se existe personalização para atualizar ou criar'
                    If Not UnidadeDetalhe.DefaultView.EOF Then
                        ' The stored row is read into an info object so the imported values can be
                        ' compared against what is in the database.
                        Dim unidadeDetBanco As Repositorio.UnidadeDetalheInfo = UnidadeDetalhe.GetInfoData()

                        ' Used only when a stored row exists. Its message is added to the log and
                        ' a failure stops the write below.
                        ValidacaoPersonalizacao = ValidarAlteracaoUnidadeDetalhe(UnidadeDetalheInfo, unidadeDetBanco)
                        If Not ValidacaoPersonalizacao.Sucesso Then
                            Resultado.AddMensagem(ValidacaoPersonalizacao.Mensagem)
                            Resultado.Sucesso = False
                        End If
                    End If
                    'Validação do status para uma nova personalização e alteração de personalizações'
                    If UnidadeDetalhe.DefaultView.EOF Then
                        ' The primary key is passed as (Empresa, NumPer, Produto), which is a
                        ' different order from the other calls in this method that take Empresa
                        ' before Produto.
                        UnidadePer.LoadByPrimaryKey(Empresa, UnidadeDetalheInfo.NumPer_udt, Produto)

                        ' Used only for a new detail row. It checks the imported contract type
                        ' against the unit's Vendido_unid value, read from the first row of the
                        ' loaded UnidadePer view.
                        ValidacaoPersonalizacao = ValidarStatusPersonalizacaoParaNovaUnidadeDetalhe(UnidadeDetalheInfo.TipoContrato_udt, UnidadePer.DefaultView.Fields("Vendido_unid").Value)

                        If Not ValidacaoPersonalizacao.Sucesso Then
                            Resultado.AddMensagem(ValidacaoPersonalizacao.Mensagem)
                            Resultado.Sucesso = False
                        End If
                    End If
                End If
                ' The write runs only when the pending check and whichever validation applied have
                ' all left Sucesso True. Otherwise only the separator line is logged.
                If Resultado.Sucesso Then
                    Dim GerProduto As New GerProdutoServico
                    ' EOF here means no stored detail row matched the lookup, so a new row is
                    ' inserted. Otherwise the stored row is updated.
                    If UnidadeDetalhe.DefaultView.EOF Then
                        Dim UnidadeDetalheInfoInsert As New Repositorio.UnidadeDetalheInfo()
                        With UnidadeDetalheInfoInsert
                            ' Every listed column is nulled first and then refilled only where the
                            ' imported record has a value. Any column the import leaves null is
                            ' stored as null. Anuncio_udt and QtdeAnuncio_udt are nulled and not
                            ' copied anywhere below, so they end up null.
                            .SetColumnNull(.ColumnNames().ReferEnd_udt)
                            .SetColumnNull(.ColumnNames().DiasAlugar_udt)
                            .SetColumnNull(.ColumnNames().PorcTaxaAdm_udt)
                            .SetColumnNull(.ColumnNames().ValCondominio_udt)
                            .SetColumnNull(.ColumnNames().CodPesCapta_udt)
                            .SetColumnNull(.ColumnNames().DataCapta_udt)
                            .SetColumnNull(.ColumnNames().NumEdf_udt)
                            .SetColumnNull(.ColumnNames().NumFin_udt)
                            .SetColumnNull(.ColumnNames().Anuncio_udt)
                            .SetColumnNull(.ColumnNames().CodPesRespon_udt)
                            .SetColumnNull(.ColumnNames().ReterPrimAluguel_udt)
                            .SetColumnNull(.ColumnNames().Descr_udt)
                            .SetColumnNull(.ColumnNames().QtdeParcPrimAluguel_udt)
                            .SetColumnNull(.ColumnNames().PorcPrimAluguel_udt)
                            .SetColumnNull(.ColumnNames().QtdeAnuncio_udt)
                            .SetColumnNull(.ColumnNames().QtdeQuarto_udt)
                            .SetColumnNull(.ColumnNames().QtdeSuite_udt)
                            .SetColumnNull(.ColumnNames().QtdeGaragem_udt)
                            .SetColumnNull(.ColumnNames().TipoUnidShop_udt)
                            .SetColumnNull(.ColumnNames().NumLojaShop_udt)
                            .SetColumnNull(.ColumnNames().FrenteShop_udt)
                            .SetColumnNull(.ColumnNames().LarguraShop_udt)
                            .SetColumnNull(.ColumnNames().ProfundShop_udt)
                            .SetColumnNull(.ColumnNames().AreaUtilConstruida_udt)
                            .SetColumnNull(.ColumnNames().NumFatorLocal_udt)
                            .SetColumnNull(.ColumnNames().DataContrato_udt)
                            .SetColumnNull(.ColumnNames().UnidadesCRD_udt)
                            .SetColumnNull(.ColumnNames().ValorM2_udt)
                            .SetColumnNull(.ColumnNames().NumEnd_udt)
                            .SetColumnNull(.ColumnNames().TipoImovelDAI_udt)
                            .SetColumnNull(.ColumnNames().PorcentCRD_udt)
                            .SetColumnNull(.ColumnNames().TipoUnidMultipropriedade_udt)
                            .SetColumnNull(.ColumnNames().NumUnidFisica_udt)
                            ' The key comes from the method arguments and the imported
                            ' personalization, not from the imported record's own Empresa_udt or
                            ' Prod_udt.
                            .Empresa_udt = Empresa
                            .Prod_udt = Produto
                            .NumPer_udt = UnidadeDetalheInfo.NumPer_udt
                            'Campos para Imoveis'
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().ComplEnd_udt) Then
                                .ComplEnd_udt = UnidadeDetalheInfo.ComplEnd_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().ReferEnd_udt) Then
                                .ReferEnd_udt = UnidadeDetalheInfo.ReferEnd_udt
                            End If
                            ' These columns are copied without a null check, so the imported
                            ' values are taken as they are.
                            .NumBrrLogBrr_udt = UnidadeDetalheInfo.NumBrrLogBrr_udt
                            .NumLogrLogBrr_udt = UnidadeDetalheInfo.NumLogrLogBrr_udt
                            .NaoDeclaraDimob_udt = UnidadeDetalheInfo.NaoDeclaraDimob_udt
                            .TipoImovel_Udt = UnidadeDetalheInfo.TipoImovel_Udt
                            .TipoContrato_udt = UnidadeDetalheInfo.TipoContrato_udt
                            ' The registration date and user come from the imported record on
                            ' insert only. The update path leaves the stored values in place.
                            .DataCad_udt = UnidadeDetalheInfo.DataCad_udt
                            .UsrCad_udt = UnidadeDetalheInfo.UsrCad_udt
                            ' NumEnd_udt is nulled above and then copied unconditionally here, so
                            ' its final value is always the imported one.
                            .NumEnd_udt = UnidadeDetalheInfo.NumEnd_udt
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().DiasAlugar_udt) Then
                                .DiasAlugar_udt = UnidadeDetalheInfo.DiasAlugar_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().PorcTaxaAdm_udt) Then
                                .PorcTaxaAdm_udt = UnidadeDetalheInfo.PorcTaxaAdm_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().ValCondominio_udt) Then
                                .ValCondominio_udt = UnidadeDetalheInfo.ValCondominio_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().CodPesCapta_udt) Then
                                .CodPesCapta_udt = UnidadeDetalheInfo.CodPesCapta_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().DataCapta_udt) Then
                                .DataCapta_udt = UnidadeDetalheInfo.DataCapta_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().NumEdf_udt) Then
                                .NumEdf_udt = UnidadeDetalheInfo.NumEdf_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().NumFin_udt) Then
                                .NumFin_udt = UnidadeDetalheInfo.NumFin_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().CodPesRespon_udt) Then
                                .CodPesRespon_udt = UnidadeDetalheInfo.CodPesRespon_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().Descr_udt) Then
                                .Descr_udt = UnidadeDetalheInfo.Descr_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().QtdeQuarto_udt) Then
                                .QtdeQuarto_udt = UnidadeDetalheInfo.QtdeQuarto_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().QtdeSuite_udt) Then
                                .QtdeSuite_udt = UnidadeDetalheInfo.QtdeSuite_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().QtdeGaragem_udt) Then
                                .QtdeGaragem_udt = UnidadeDetalheInfo.QtdeGaragem_udt
                            End If

                            ' QtdeBanheiros_udt, AreaTerreno_udt and AreaTotalConstruida_udt are
                            ' not in the nulled list, so they are assigned only when the import
                            ' provides them.
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().QtdeBanheiros_udt) Then
                                .QtdeBanheiros_udt = UnidadeDetalheInfo.QtdeBanheiros_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().AreaTerreno_udt) Then
                                .AreaTerreno_udt = UnidadeDetalheInfo.AreaTerreno_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().AreaTotalConstruida_udt) Then
                                .AreaTotalConstruida_udt = UnidadeDetalheInfo.AreaTotalConstruida_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().TipoImovelDAI_udt) Then
                                .TipoImovelDAI_udt = UnidadeDetalheInfo.TipoImovelDAI_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().TipoUnidMultipropriedade_udt) Then
                                .TipoUnidMultipropriedade_udt = UnidadeDetalheInfo.TipoUnidMultipropriedade_udt
                            End If

                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().NumUnidFisica_udt) Then
                                .NumUnidFisica_udt = UnidadeDetalheInfo.NumUnidFisica_udt
                            End If

                            ' The contract type decides which extra columns are copied. Type 0
                            ' gets only AreaUtilConstruida_udt. Types 1 and 2 get the first-rent
                            ' and contract-date columns. Type 5 gets the shop-unit columns. Any
                            ' other type copies none of these, so they stay null.
                            Select Case UnidadeDetalheInfo.TipoContrato_udt
                                Case 0
                                    'Campos para Venda'
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().AreaUtilConstruida_udt) Then
                                        .AreaUtilConstruida_udt = UnidadeDetalheInfo.AreaUtilConstruida_udt
                                    End If
                                ' First-rent retention, installment count, percentage, useful area
                                ' and contract date are each copied only when present in the
                                ' import.
                                Case 1, 2
                                    'Campos para Alugueis'
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().ReterPrimAluguel_udt) Then
                                        .ReterPrimAluguel_udt = UnidadeDetalheInfo.ReterPrimAluguel_udt
                                    End If

                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().QtdeParcPrimAluguel_udt) Then
                                        .QtdeParcPrimAluguel_udt = UnidadeDetalheInfo.QtdeParcPrimAluguel_udt
                                    End If

                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().PorcPrimAluguel_udt) Then
                                        .PorcPrimAluguel_udt = UnidadeDetalheInfo.PorcPrimAluguel_udt
                                    End If

                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().AreaUtilConstruida_udt) Then
                                        .AreaUtilConstruida_udt = UnidadeDetalheInfo.AreaUtilConstruida_udt
                                    End If

                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().DataContrato_udt) Then
                                        .DataContrato_udt = UnidadeDetalheInfo.DataContrato_udt
                                    End If
                                Case 5
                                    'Campos para Lojas em shoppings'
                                    .TipoUnidShop_udt = UnidadeDetalheInfo.TipoUnidShop_udt
                                    .NumLojaShop_udt = UnidadeDetalheInfo.NumLojaShop_udt
                                    .FrenteShop_udt = UnidadeDetalheInfo.FrenteShop_udt
                                    .LarguraShop_udt = UnidadeDetalheInfo.LarguraShop_udt
                                    .ProfundShop_udt = UnidadeDetalheInfo.ProfundShop_udt
                                    .AreaUtilConstruida_udt = UnidadeDetalheInfo.AreaUtilConstruida_udt
                                    .NumFatorLocal_udt = UnidadeDetalheInfo.NumFatorLocal_udt

                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().UnidadesCRD_udt) Then
                                        .UnidadesCRD_udt = UnidadeDetalheInfo.UnidadesCRD_udt
                                    End If

                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().ValorM2_udt) Then
                                        .ValorM2_udt = UnidadeDetalheInfo.ValorM2_udt
                                    End If

                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().PorcentCRD_udt) Then
                                        .PorcentCRD_udt = UnidadeDetalheInfo.PorcentCRD_udt
                                    End If

                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().DataContrato_udt) Then
                                        .DataContrato_udt = UnidadeDetalheInfo.DataContrato_udt
                                    End If

                            End Select
                        End With
                        ' The new detail row is written through GerProdutoServico with the Inserir
                        ' action, inside the transaction begun above.
                        GerProduto.GravarDetalheImovel(Enumeradores.AcaoRegistro.Inserir, UnidadeDetalheInfoInsert)
                        ' The unit's price is rewritten only for contract types 1, 2 and 5, and
                        ' only when unidadePerInfo carries a non-null ValPreco_unid. Type 0 and
                        ' other types never touch UnidadePer here.
                        Select Case UnidadeDetalheInfo.TipoContrato_udt
                            Case 1, 2, 5
                                If (unidadePerInfo.IsColumnNull(unidadePerInfo.ColumnNames().ValPreco_unid) = False) Then
                                    ' The price is formatted with InvariantCulture so the decimal
                                    ' separator is always a period. For example, 1234.5 becomes
                                    ' "1234.5" instead of "1234,5" under a culture that uses a
                                    ' decimal comma, which would break the SQL text.
                                    sqlCommand.AppendLine(" UPDATE UnidadePer SET ValPreco_unid = " & unidadePerInfo.ValPreco_unid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",")
                                    ' Besides the price, the statement sets PorcentPr_unid to 100
                                    ' and clears Codigo_unid for the one unit row matching
                                    ' company, product and personalization.
                                    sqlCommand.AppendLine(" PorcentPr_unid = 100 ,")
                                    sqlCommand.AppendLine(" Codigo_unid = NULL")
                                    sqlCommand.AppendLine("    WHERE UnidadePer.Empresa_unid = " & Empresa)
                                    sqlCommand.AppendLine("    And UnidadePer.Prod_unid = " & Produto)
                                    sqlCommand.AppendLine("    And UnidadePer.NumPer_unid = " & UnidadeDetalheInfo.NumPer_udt)
                                    ' The accumulated text is run as a plain command text
                                    ' statement through the UnidadePer object, after the detail
                                    ' row has been written.
                                    UnidadePer.ExecuteSql(sqlCommand.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                                End If
                        End Select
                    Else
                        Dim UnidadeDetalheInfoAlterar As Repositorio.UnidadeDetalheInfo
                        ' The update starts from the stored row read from the lookup result, so
                        ' columns not touched below keep their database values.
                        UnidadeDetalheInfoAlterar = UnidadeDetalhe.GetInfoData()
                        With UnidadeDetalheInfoAlterar
                            ' The same columns as on insert are nulled before refilling. An
                            ' imported null therefore overwrites a stored value with null, while a
                            ' column outside this list keeps its stored value when the import has
                            ' none.
                            .SetColumnNull(.ColumnNames().ReferEnd_udt)
                            .SetColumnNull(.ColumnNames().DiasAlugar_udt)
                            .SetColumnNull(.ColumnNames().PorcTaxaAdm_udt)
                            .SetColumnNull(.ColumnNames().ValCondominio_udt)
                            .SetColumnNull(.ColumnNames().CodPesCapta_udt)
                            .SetColumnNull(.ColumnNames().DataCapta_udt)
                            .SetColumnNull(.ColumnNames().NumEdf_udt)
                            .SetColumnNull(.ColumnNames().NumFin_udt)
                            .SetColumnNull(.ColumnNames().Anuncio_udt)
                            .SetColumnNull(.ColumnNames().CodPesRespon_udt)
                            .SetColumnNull(.ColumnNames().ReterPrimAluguel_udt)
                            .SetColumnNull(.ColumnNames().Descr_udt)
                            .SetColumnNull(.ColumnNames().QtdeParcPrimAluguel_udt)
                            .SetColumnNull(.ColumnNames().PorcPrimAluguel_udt)
                            .SetColumnNull(.ColumnNames().QtdeAnuncio_udt)
                            .SetColumnNull(.ColumnNames().QtdeQuarto_udt)
                            .SetColumnNull(.ColumnNames().QtdeSuite_udt)
                            .SetColumnNull(.ColumnNames().QtdeGaragem_udt)
                            .SetColumnNull(.ColumnNames().TipoUnidShop_udt)
                            .SetColumnNull(.ColumnNames().NumLojaShop_udt)
                            .SetColumnNull(.ColumnNames().FrenteShop_udt)
                            .SetColumnNull(.ColumnNames().LarguraShop_udt)
                            .SetColumnNull(.ColumnNames().ProfundShop_udt)
                            .SetColumnNull(.ColumnNames().AreaUtilConstruida_udt)
                            .SetColumnNull(.ColumnNames().NumFatorLocal_udt)
                            .SetColumnNull(.ColumnNames().DataContrato_udt)
                            .SetColumnNull(.ColumnNames().UnidadesCRD_udt)
                            .SetColumnNull(.ColumnNames().ValorM2_udt)
                            .SetColumnNull(.ColumnNames().NumEnd_udt)
                            .SetColumnNull(.ColumnNames().TipoImovelDAI_udt)
                            .SetColumnNull(.ColumnNames().PorcentCRD_udt)
                            .SetColumnNull(.ColumnNames().TipoUnidMultipropriedade_udt)
                            .SetColumnNull(.ColumnNames().NumUnidFisica_udt)
                            .Empresa_udt = Empresa 'usar a chave que vem no arquivo nao usar a informada pelo usuario
                            .Prod_udt = Produto
                            .NumPer_udt = UnidadeDetalheInfo.NumPer_udt
                            'Campos para Imoveis'
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().ComplEnd_udt) Then
                                .ComplEnd_udt = UnidadeDetalheInfo.ComplEnd_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().ReferEnd_udt) Then
                                .ReferEnd_udt = UnidadeDetalheInfo.ReferEnd_udt
                            End If
                            ' Unlike the insert path, TipoContrato_udt, DataCad_udt and UsrCad_udt
                            ' are not copied, so the stored contract type and registration data
                            ' are kept.
                            .NumBrrLogBrr_udt = UnidadeDetalheInfo.NumBrrLogBrr_udt
                            .NumLogrLogBrr_udt = UnidadeDetalheInfo.NumLogrLogBrr_udt
                            .NaoDeclaraDimob_udt = UnidadeDetalheInfo.NaoDeclaraDimob_udt
                            .TipoImovel_Udt = UnidadeDetalheInfo.TipoImovel_Udt
                            ' Nulled above and then assigned unconditionally, so the stored
                            ' address number is always replaced by the imported one.
                            .NumEnd_udt = UnidadeDetalheInfo.NumEnd_udt
                            'Campos para Alugueis'
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().DiasAlugar_udt) Then
                                .DiasAlugar_udt = UnidadeDetalheInfo.DiasAlugar_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().PorcTaxaAdm_udt) Then
                                .PorcTaxaAdm_udt = UnidadeDetalheInfo.PorcTaxaAdm_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().ValCondominio_udt) Then
                                .ValCondominio_udt = UnidadeDetalheInfo.ValCondominio_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().CodPesCapta_udt) Then
                                .CodPesCapta_udt = UnidadeDetalheInfo.CodPesCapta_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().DataCapta_udt) Then
                                .DataCapta_udt = UnidadeDetalheInfo.DataCapta_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().NumEdf_udt) Then
                                .NumEdf_udt = UnidadeDetalheInfo.NumEdf_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().NumFin_udt) Then
                                .NumFin_udt = UnidadeDetalheInfo.NumFin_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().CodPesRespon_udt) Then
                                .CodPesRespon_udt = UnidadeDetalheInfo.CodPesRespon_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().Descr_udt) Then
                                .Descr_udt = UnidadeDetalheInfo.Descr_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().QtdeQuarto_udt) Then
                                .QtdeQuarto_udt = UnidadeDetalheInfo.QtdeQuarto_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().QtdeSuite_udt) Then
                                .QtdeSuite_udt = UnidadeDetalheInfo.QtdeSuite_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().QtdeGaragem_udt) Then
                                .QtdeGaragem_udt = UnidadeDetalheInfo.QtdeGaragem_udt
                            End If
                            ' Bathrooms, land area and total built area are not nulled on this
                            ' path, so when the import lacks them the database values survive the
                            ' update.
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().QtdeBanheiros_udt) Then
                                .QtdeBanheiros_udt = UnidadeDetalheInfo.QtdeBanheiros_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().AreaTerreno_udt) Then
                                .AreaTerreno_udt = UnidadeDetalheInfo.AreaTerreno_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().AreaTotalConstruida_udt) Then
                                .AreaTotalConstruida_udt = UnidadeDetalheInfo.AreaTotalConstruida_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().TipoImovelDAI_udt) Then
                                .TipoImovelDAI_udt = UnidadeDetalheInfo.TipoImovelDAI_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().TipoUnidMultipropriedade_udt) Then
                                .TipoUnidMultipropriedade_udt = UnidadeDetalheInfo.TipoUnidMultipropriedade_udt
                            End If
                            If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().NumUnidFisica_udt) Then
                                .NumUnidFisica_udt = UnidadeDetalheInfo.NumUnidFisica_udt
                            End If
                            ' The same contract-type rules as on insert. The imported contract
                            ' type was part of the lookup key, so it matches the stored row's
                            ' type.
                            Select Case UnidadeDetalheInfo.TipoContrato_udt
                                Case 0
                                    'Campos para Venda'
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().AreaUtilConstruida_udt) Then
                                        .AreaUtilConstruida_udt = UnidadeDetalheInfo.AreaUtilConstruida_udt
                                    End If
                                Case 1, 2
                                    'Campos para alugueis'
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().ReterPrimAluguel_udt) Then
                                        .ReterPrimAluguel_udt = UnidadeDetalheInfo.ReterPrimAluguel_udt
                                    End If
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().QtdeParcPrimAluguel_udt) Then
                                        .QtdeParcPrimAluguel_udt = UnidadeDetalheInfo.QtdeParcPrimAluguel_udt
                                    End If
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().PorcPrimAluguel_udt) Then
                                        .PorcPrimAluguel_udt = UnidadeDetalheInfo.PorcPrimAluguel_udt
                                    End If
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().AreaUtilConstruida_udt) Then
                                        .AreaUtilConstruida_udt = UnidadeDetalheInfo.AreaUtilConstruida_udt
                                    End If
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().DataContrato_udt) Then
                                        .DataContrato_udt = UnidadeDetalheInfo.DataContrato_udt
                                    End If
                                Case 5
                                    'Campos para Lojas
                                    .TipoUnidShop_udt = UnidadeDetalheInfo.TipoUnidShop_udt
                                    .NumLojaShop_udt = UnidadeDetalheInfo.NumLojaShop_udt
                                    .FrenteShop_udt = UnidadeDetalheInfo.FrenteShop_udt
                                    .LarguraShop_udt = UnidadeDetalheInfo.LarguraShop_udt
                                    .ProfundShop_udt = UnidadeDetalheInfo.ProfundShop_udt
                                    .AreaUtilConstruida_udt = UnidadeDetalheInfo.AreaUtilConstruida_udt
                                    .NumFatorLocal_udt = UnidadeDetalheInfo.NumFatorLocal_udt
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().UnidadesCRD_udt) Then
                                        .UnidadesCRD_udt = UnidadeDetalheInfo.UnidadesCRD_udt
                                    End If
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().ValorM2_udt) Then
                                        .ValorM2_udt = UnidadeDetalheInfo.ValorM2_udt
                                    End If
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().PorcentCRD_udt) Then
                                        .PorcentCRD_udt = UnidadeDetalheInfo.PorcentCRD_udt
                                    End If
                                    If Not UnidadeDetalheInfo.IsColumnNull(UnidadeDetalheInfo.ColumnNames().DataContrato_udt) Then
                                        .DataContrato_udt = UnidadeDetalheInfo.DataContrato_udt
                                    End If
                            End Select
                        End With
                        ' The modified stored row is written back through GerProdutoServico with
                        ' the Alterar action.
                        GerProduto.GravarDetalheImovel(Enumeradores.AcaoRegistro.Alterar, UnidadeDetalheInfoAlterar)
                        Select Case UnidadeDetalheInfo.TipoContrato_udt
                            Case 1, 2, 5
                                ' Same price rewrite as on the insert path: only for contract
                                ' types 1, 2 and 5, and only when a price was supplied.
                                If (unidadePerInfo.IsColumnNull(unidadePerInfo.ColumnNames().ValPreco_unid) = False) Then
                                    sqlCommand.AppendLine(" UPDATE UnidadePer SET ValPreco_unid = " & unidadePerInfo.ValPreco_unid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",")
                                    sqlCommand.AppendLine(" PorcentPr_unid = 100 ,")
                                    sqlCommand.AppendLine(" Codigo_unid = NULL")
                                    sqlCommand.AppendLine("    WHERE UnidadePer.Empresa_unid = " & Empresa)
                                    sqlCommand.AppendLine("    And UnidadePer.Prod_unid = " & Produto)
                                    sqlCommand.AppendLine("    And UnidadePer.NumPer_unid = " & UnidadeDetalheInfo.NumPer_udt)
                                    UnidadePer.ExecuteSql(sqlCommand.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                                End If
                        End Select
                    End If
                    ' Reached only after the write and any price UPDATE return without throwing.
                    ' The separator closes this unit's block in the log.
                    Resultado.AddMensagem(" - Dados importados com sucesso.")
                    Resultado.AddMensagem("--------------------------------------------------")
                Else
                    ' A failed unit gets only the separator after its failure messages, so each
                    ' unit's block in the log is closed the same way.
                    Resultado.AddMensagem("--------------------------------------------------")
                End If
                ' Advances the lookup cursor after processing, mirroring the skip branch.
                UnidadeDetalhe.MoveNext()
            End If
            ' Committed on every non-throwing path, including skipped units and units that failed
            ' validation, where no write was issued.
            trans.CommitTransaction()
            ' The result is returned through the function name rather than a Return statement.
            GravarDadosImportadosDetalheImovel = Resultado
        Catch ex As Exception
            ' Any exception after the transaction was obtained, from validation, insert, update or
            ' the price SQL, rolls back the transaction.
            If trans IsNot Nothing Then trans.RollbackTransaction()
            ' A bare Throw rethrows the original exception with its stack trace, so callers see
            ' the failure instead of a ResultadoExecucao.
            Throw
        End Try
    End Function

End Class
