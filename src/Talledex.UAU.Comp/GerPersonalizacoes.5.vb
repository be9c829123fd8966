' Imports unit detail ("detalhe de imóvel") records in bulk for every personalization of one
' product of an obra, copying the fields of a template UnidadeDetalheInfo onto each unit.
' GravarRegistrosImportadosDetalheImovel drives the work: it loads the units through
' ConsultarDetalheImovelProduto, validates each one, then inserts or alters its detail row. It can
' also record the obra's entrepreneurs, read through ConsultarEmpreendedoresDaObra, as owners of
' each unit. All writes share the thread's transaction, which is committed once after the loop and
' rolled back if any exception escapes. Every processed unit adds a block of lines to the returned
' message log.
#Region "[ Imports ]"

Imports Talledex.UAU.Repositorio

#End Region

Partial Public Class GerPersonalizacoes

#Region "[ Gravar Registros Importados Detalhe Imovel]"

    ''' <summary>
    ''' Sucesso is reset to True for each processed unit and set False by any failed check, so after
    ''' the loop it reflects only the last processed unit. For example, if unit 1 has a pending
    ''' maintenance and unit 2 passes, the result ends with True. Failed checks are logged and that
    ''' unit is skipped, but the import goes on. Only exceptions abort it and undo earlier writes.
    ''' </summary>
    Public Function GravarRegistrosImportadosDetalheImovel(ByVal Empresa As Integer, ByVal Obra As String, ByVal Produto As Integer, UnidadeDetalheInfo As UnidadeDetalheInfo, ByVal InserirEmpreendedorComoProprietario As Boolean, ByVal NomeCampoComplemento As String, ByVal EditarDetalhesImoveis As Boolean, ByVal InserirCabecalho As Boolean, ByVal usuarioLogado As String) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao
        ' Reused for every sub-validation of every unit. Only its Sucesso and Mensagem are read
        ' before the next call overwrites it.
        Dim ResultaValidacoes As New ResultadoExecucao
        Dim Personalizacoes As New Repositorio.UnidadeDetalhe
        Dim UnidadePersonalizadas As New Repositorio.UnidadePer
        Dim Proprietarios As New Repositorio.ObraEmpreendedor
        Dim GerVenda As New GerVenda
        Dim VendaPendente As New GerVenda.VendaPendente
        Dim Complemento As String
        ' Starts as Nothing so the Catch block can tell whether the transaction manager was ever
        ' obtained.
        Dim ObterRegistro As DAL.TransactionMgr = Nothing

        Try

            ' Runs before the transaction starts, so the early return below leaves nothing to roll
            ' back. The template's TipoContrato_udt selects which rows come back; see
            ' ConsultarDetalheImovelProduto.
            Personalizacoes = ConsultarDetalheImovelProduto(Empresa, Obra, Produto, UnidadeDetalheInfo.TipoContrato_udt)
            If Personalizacoes.RowCount <= 0 Then
                Resultado.AddMensagem("Não foram encontradas personalizações para importação de detalhe de imóvel.")
                Resultado.Sucesso = False
                Return Resultado
            End If

            If InserirEmpreendedorComoProprietario Then
                Proprietarios = ConsultarEmpreendedoresDaObra(Empresa, Obra)

                ' With no entrepreneurs registered for the obra, the option is switched off for
                ' this call. The owner validation and the owner insertion are then skipped for all
                ' units rather than failing each one.
                If Proprietarios.RowCount <= 0 Then
                    InserirEmpreendedorComoProprietario = False
                End If
            End If

            If InserirCabecalho Then
                ' The header is built from the template's UsrCad_udt and becomes the first entry
                ' of the log.
                Resultado.AddMensagem(RetornarCabecalhoLog(Empresa, Obra, Produto, UnidadeDetalheInfo.UsrCad_udt))
            End If

            Complemento = String.Empty

            ' Begun after the read queries, so the writes made in the loop fall between this call
            ' and the single commit below.
            ObterRegistro = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr
            ObterRegistro.BeginTransaction()

            ' Every path through the body must call MoveNext on Personalizacoes, as the skip
            ' branch and the end of the loop do. Without it the loop would never reach EOF.
            While Not Personalizacoes.DefaultView.EOF

                ' A non-null Empresa_udt means the unit already has a detail row, because the join
                ' keeps units without one. Existing rows are skipped silently, with no log line,
                ' unless EditarDetalhesImoveis is set.
                If Not Personalizacoes.IsColumnNull(UnidadeDetalheInfo.ColumnNames.Empresa_udt) And Not EditarDetalhesImoveis Then
                    Personalizacoes.MoveNext()
                    Continue While
                End If

                Resultado.Sucesso = True

                ' Taken from the UnidadePer side of the join, so it is available even when the
                ' unit has no detail row yet.
                Dim numPer As Integer = CInt(Personalizacoes.DefaultView.Fields("NumPer_unid").Value)
                Resultado.AddMensagem("Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & numPer & " ")

                Dim DTOParmsVendaHistPendente As New DTOParmsVendaHistPendente
                DTOParmsVendaHistPendente.Empresa = Empresa
                DTOParmsVendaHistPendente.Obra = Obra
                DTOParmsVendaHistPendente.CodigoProduto = Produto
                DTOParmsVendaHistPendente.Personalizacao = numPer
                DTOParmsVendaHistPendente.TipoValidacao = EnTipoValidacao.Contrato
                DTOParmsVendaHistPendente.TipoValidacao = EnTipoValidacao.Contrato

                ' A unit with a pending contract maintenance is logged and excluded. None of the
                ' other checks run for it.
                If GerVenda.VendaHistPendente(DTOParmsVendaHistPendente).Pendente Then
                    Resultado.AddMensagem(" - Possui manutenção pendente.")
                    Resultado.Sucesso = False
                Else
                    ' NomeCampoComplemento is the caller's choice of custom-field column, and its
                    ' value becomes the address complement. When the unit has no custom-field row,
                    ' Complemento is empty and the check below fails.
                    UnidadePersonalizadas = BuscarValorCamposPersonalizado(Empresa, Produto, numPer)

                    If UnidadePersonalizadas.RowCount <= 0 Then
                        Complemento = String.Empty
                    Else
                        Complemento = UnidadePersonalizadas.DefaultView.Fields(NomeCampoComplemento).Value.ToString
                    End If

                    ' When the complement is empty, the owner-substitution and alteration checks
                    ' are not run. The new-unit status check further down still runs, so a new
                    ' unit can log two failures.
                    If String.IsNullOrEmpty(Complemento) Then
                        Resultado.AddMensagem(" - O campo [" & NomeCampoComplemento & "] escolhido no [Complemento] não está preenchido.")
                        Resultado.Sucesso = False
                    Else

                        If InserirEmpreendedorComoProprietario Then
                            ResultaValidacoes = ValidarSubstituicaoProprietario(Empresa, Produto, numPer)

                            If Not ResultaValidacoes.Sucesso Then
                                Resultado.AddMensagem(ResultaValidacoes.Mensagem)
                                Resultado.Sucesso = False
                            End If
                        End If

                        ' For an existing row, the stored detail data is compared with the
                        ' template before it may be altered.
                        If Not Personalizacoes.IsColumnNull(UnidadeDetalheInfo.ColumnNames.Empresa_udt) Then
                            Dim UnidadeDetalheInfo1 As UnidadeDetalheInfo = Personalizacoes.GetInfoData()
                            ResultaValidacoes = ValidarAlteracaoUnidadeDetalhe(UnidadeDetalheInfo, UnidadeDetalheInfo1)

                            If Not ResultaValidacoes.Sucesso Then
                                Resultado.AddMensagem(ResultaValidacoes.Mensagem)
                                Resultado.Sucesso = False
                            End If
                        End If

                    End If

                    ' Only units without a detail row get this check. It uses the template's
                    ' contract type and the unit's Vendido_unid value.
                    If Personalizacoes.IsColumnNull(UnidadeDetalheInfo.ColumnNames.Empresa_udt) Then
                        ResultaValidacoes = ValidarStatusPersonalizacaoParaNovaUnidadeDetalhe(UnidadeDetalheInfo.TipoContrato_udt, CInt(Personalizacoes.DefaultView.Fields("Vendido_unid").Value))

                        If Not ResultaValidacoes.Sucesso Then
                            Resultado.AddMensagem(ResultaValidacoes.Mensagem)
                            Resultado.Sucesso = False
                        End If
                    End If

                End If

                ' Only units that passed every check are written. The other units get just the
                ' separator line.
                If Resultado.Sucesso Then
                    Dim ProdutoServico = New Talledex.UAU.Comp.GerProdutoServico

                    If Personalizacoes.IsColumnNull(UnidadeDetalheInfo.ColumnNames.Empresa_udt) Then
                        ' New rows take every copied field from the template, including
                        ' DataCad_udt and UsrCad_udt. Only the key and the complement come from
                        ' the unit itself.
                        Dim NovaUnidadeDetalhe As New Repositorio.UnidadeDetalheInfo
                        With NovaUnidadeDetalhe
                            .Empresa_udt = CInt(Empresa)
                            .Prod_udt = Produto
                            .NumPer_udt = numPer
                            .ComplEnd_udt = Complemento
                            .NumBrrLogBrr_udt = UnidadeDetalheInfo.NumBrrLogBrr_udt
                            .NumLogrLogBrr_udt = UnidadeDetalheInfo.NumLogrLogBrr_udt
                            .NaoDeclaraDimob_udt = UnidadeDetalheInfo.NaoDeclaraDimob_udt
                            .TipoImovel_Udt = UnidadeDetalheInfo.TipoImovel_Udt
                            .TipoContrato_udt = UnidadeDetalheInfo.TipoContrato_udt
                            .DataCad_udt = UnidadeDetalheInfo.DataCad_udt
                            .UsrCad_udt = UnidadeDetalheInfo.UsrCad_udt
                            .NumEnd_udt = UnidadeDetalheInfo.NumEnd_udt

                            ProdutoServico.GravarDetalheImovel(Enumeradores.AcaoRegistro.Inserir, NovaUnidadeDetalhe)
                        End With
                    Else
                        ' Alteration starts from the stored row, so any column not assigned here
                        ' keeps its current value. Unlike the insert path, DataCad_udt and
                        ' UsrCad_udt are left as stored.
                        Dim UnidadeDetalheInfo1 As UnidadeDetalheInfo = Personalizacoes.GetInfoData()
                        With UnidadeDetalheInfo1
                            .Empresa_udt = CInt(Empresa)
                            .Prod_udt = Produto
                            .NumPer_udt = numPer
                            .ComplEnd_udt = Complemento
                            .NumBrrLogBrr_udt = UnidadeDetalheInfo.NumBrrLogBrr_udt
                            .NumLogrLogBrr_udt = UnidadeDetalheInfo.NumLogrLogBrr_udt
                            .NaoDeclaraDimob_udt = UnidadeDetalheInfo.NaoDeclaraDimob_udt
                            .TipoImovel_Udt = UnidadeDetalheInfo.TipoImovel_Udt
                            .TipoContrato_udt = UnidadeDetalheInfo.TipoContrato_udt
                            .NumEnd_udt = UnidadeDetalheInfo.NumEnd_udt

                            ProdutoServico.GravarDetalheImovel(Enumeradores.AcaoRegistro.Alterar, UnidadeDetalheInfo1)
                        End With
                    End If

                    If InserirEmpreendedorComoProprietario Then
                        ' Rewinding is required because the previous unit's owner loop left the
                        ' view at EOF. Without it, only the first written unit would receive
                        ' owners.
                        Proprietarios.DefaultView.MoveFirst()

                        ' Captured once per unit, so all owners of the same unit share one
                        ' validity date.
                        Dim dataVigencia As DateTime = Now

                        ' A fresh collection per unit gathers that unit's new owner rows, which
                        ' are then handed to IncluirProprietariosDaUnidade in one call.
                        Dim UnidadeProprietario As New Repositorio.UnidadeProprietario
                        Dim UnidadeProprietarioInfo As New Repositorio.UnidadeProprietarioInfo

                        While Not Proprietarios.DefaultView.EOF

                            Dim ObraEmpreendedorInfo As Repositorio.ObraEmpreendedorInfo = Proprietarios.GetInfoData()

                            ' A new info object for each entrepreneur, so each AddNew receives its
                            ' own instance.
                            UnidadeProprietarioInfo = New Repositorio.UnidadeProprietarioInfo

                            With UnidadeProprietarioInfo
                                .Empresa_unp = CInt(Empresa)
                                .Prod_unp = Produto
                                .NumPer_unp = numPer
                                .CodPes_unp = ObraEmpreendedorInfo.CodPes_obe
                                ' The entrepreneur's share of the obra becomes the owner's share
                                ' of this unit. The registration user comes from the entrepreneur
                                ' record, and the registration date from the template.
                                .PorcImovel_unp = ObraEmpreendedorInfo.PorcObra_obe
                                .UsrCad_unp = ObraEmpreendedorInfo.UsrCad_obe
                                .DataCad_unp = UnidadeDetalheInfo.DataCad_udt
                                .CobrarCPMF_unp = 0
                                .ParticipaSecuritizacao_unp = ObraEmpreendedorInfo.ParticipaSecuritizacao_obe
                                .ParticipaCalcReceita_unp = ObraEmpreendedorInfo.ParticipaCalcReceita_obe
                                .DataVigencia_unp = dataVigencia
                                .SetColumnNull(UnidadeProprietarioInfo.ColumnNames.NumSec_unp)
                                .RateiaBoleto_unp = False

                                ' A null EmpresaCalcReceita_obe is carried over as null rather
                                ' than as a default value.
                                If ObraEmpreendedorInfo.IsColumnNull(ObraEmpreendedorInfo.ColumnNames.EmpresaCalcReceita_obe) Then
                                    .SetColumnNull(UnidadeProprietarioInfo.ColumnNames.EmpresaCalcReceita_unp)
                                Else
                                    .EmpresaCalcReceita_unp = ObraEmpreendedorInfo.EmpresaCalcReceita_obe
                                End If

                            End With

                            UnidadeProprietario.AddNew(UnidadeProprietarioInfo)

                            Proprietarios.MoveNext()
                        End While

                        ' A failure here is only added to the log. Sucesso is not changed, and the
                        ' success line below still follows.
                        Dim ResultValidacoes = IncluirProprietariosDaUnidade(UnidadeProprietario, usuarioLogado)

                        If Not ResultValidacoes.Sucesso Then
                            Resultado.AddMensagem(ResultValidacoes.Mensagem)
                        End If

                    End If

                    Resultado.AddMensagem(" - Dados importados com sucesso.")
                    ' The separator closes each processed unit's block in the log, whether or not
                    ' the unit was written.
                    Resultado.AddMensagem("--------------------------------------------------")
                Else
                    Resultado.AddMensagem("--------------------------------------------------")
                End If

                Personalizacoes.MoveNext()
            End While

            ' One commit covers all units. Validation failures never throw, so they undo nothing.
            ' An exception in any unit undoes the writes of the units processed before it.
            ObterRegistro.CommitTransaction()

            Return Resultado

        Catch ex As Exception
            ' An exception can come from the queries that run before the transaction manager is
            ' obtained, when ObterRegistro is still Nothing.
            If ObterRegistro IsNot Nothing Then
                ObterRegistro.RollbackTransaction()
            End If
            ' Rethrows with the original stack after the rollback, so callers see the underlying
            ' error.
            Throw
        End Try
    End Function

#End Region

#Region "[ Consultar Proprietarios Da Obra - Obra Empreendedor]"

    ''' <summary>
    ''' Loads the entrepreneurs of one obra of one company. Load("AND") combines the two Where
    ''' values. The result may be empty, and the importer checks RowCount before using it.
    ''' </summary>
    Public Function ConsultarEmpreendedoresDaObra(ByVal Empresas As Integer, ByVal Obra As String) As Repositorio.ObraEmpreendedor
        Dim ObraEmpreendedores As New Repositorio.ObraEmpreendedor

        Try

            With ObraEmpreendedores.Where
                .Empresa_obe.Value = Empresas
                .Obra_obe.Value = Obra
            End With

            ObraEmpreendedores.Query.Load("AND")

            Return ObraEmpreendedores
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "[ Consultar Detalhes Imoveis de uma Obra Produto ]"

    ''' <summary>
    ''' Returns one row per personalization of the product, carrying both the detail columns and the
    ''' unit columns. Units without a detail row come back with their detail columns null. Unidade
    ''' defaults to 0, which means no filter on the personalization number.
    ''' </summary>
    Public Function ConsultarDetalheImovelProduto(ByVal Empresa As Integer, ByVal Obra As String, ByVal Produto As Integer, ByVal Tipo As Integer, Optional Unidade As Integer = 0) As Repositorio.UnidadeDetalhe
        Dim udt As New Repositorio.UnidadeDetalhe

        Try

            ' The importer reads Empresa_udt, NumPer_unid and Vendido_unid by name and calls
            ' GetInfoData on these rows, so those columns must stay in this list.
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.Empresa_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.Prod_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NumPer_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.ComplEnd_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.ReferEnd_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.DiasAlugar_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.PorcTaxaAdm_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.ValCondominio_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.CodPesCapta_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.DataCapta_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.UsrCad_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.DataCad_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.TipoContrato_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NumEdf_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NumFin_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NumBrrLogBrr_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NumLogrLogBrr_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.Anuncio_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.CodPesRespon_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.ReterPrimAluguel_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NaoDeclaraDimob_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.TipoImovel_Udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.Descr_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.QtdeParcPrimAluguel_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.PorcPrimAluguel_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.QtdeAnuncio_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.QtdeQuarto_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.QtdeSuite_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.QtdeGaragem_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.TipoUnidShop_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NumLojaShop_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.FrenteShop_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.LarguraShop_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.ProfundShop_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.AreaUtilConstruida_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NumFatorLocal_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.DataContrato_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.UnidadesCRD_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.ValorM2_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.PorcentCRD_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.Identificador_unid)
            udt.Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.Empresa_unid)
            udt.Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.Obra_unid)
            udt.Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.Prod_unid)
            udt.Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.NumPer_unid)
            udt.Query.AddResultColumn(Repositorio.UnidadePer.ColumnNames.Vendido_unid)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.QtdeBanheiros_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.AreaTotalConstruida_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.AreaTerreno_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NumEnd_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.TipoImovelDAI_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NumQT_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.Pavimento_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.IdentificacaoOnus_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.ClassificacaoDirecionamento_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.StatusUnidade_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.TipoUnidMultipropriedade_udt)
            udt.Query.AddResultColumn(Repositorio.UnidadeDetalhe.ColumnNames.NumUnidFisica_udt)

            ' The join uses company, product and personalization, and keeps the units that have
            ' no detail row yet (their detail columns null). The company, obra and product
            ' filters below are applied to the UnidadePer side.
            udt.Joins.Add(Repositorio.UnidadePer.ClassName, DAL.JoinParameter.enumJoinType.Right)
            ' The three pairs form the join key. Each detail column is matched to the unit column
            ' of the same meaning.
            udt.Joins(Repositorio.UnidadePer.ClassName).Empresa_udt.JoinColumn = Repositorio.UnidadePer.ColumnNames.Empresa_unid
            udt.Joins(Repositorio.UnidadePer.ClassName).Prod_udt.JoinColumn = Repositorio.UnidadePer.ColumnNames.Prod_unid
            udt.Joins(Repositorio.UnidadePer.ClassName).NumPer_udt.JoinColumn = Repositorio.UnidadePer.ColumnNames.NumPer_unid

            'Aqui eu pego o Empresa, Obra, Produto e Tipo
            udt.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, Repositorio.UnidadePer.ColumnNames.Empresa_unid, SqlDbType.SmallInt, DAL.WhereParameter.Operand.Igual, Empresa)
            udt.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, Repositorio.UnidadePer.ColumnNames.Obra_unid, SqlDbType.VarChar, DAL.WhereParameter.Operand.Igual, Obra)
            udt.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, Repositorio.UnidadePer.ColumnNames.Prod_unid, SqlDbType.Int, DAL.WhereParameter.Operand.Igual, Produto)

            ' Example with Tipo = 0: the filter adds AND (TipoContrato_udt = 0 OR TipoContrato_udt
            ' IS NULL). The parentheses keep the OR inside the company, obra and product filters,
            ' and the null branch keeps units that have no detail row. With Tipo = 2 only AND
            ' TipoContrato_udt = 2 is added, so units without a detail row are not returned.
            If Tipo = 0 Then
                udt.Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
                udt.Query.OpenParenthesis()

                udt.Query.AddWhereParemeter(DAL.WhereParameter.Conj.OR_, Repositorio.UnidadeDetalhe.ColumnNames.TipoContrato_udt, SqlDbType.Int, DAL.WhereParameter.Operand.Igual, Tipo)
                udt.Query.AddWhereParemeter(DAL.WhereParameter.Conj.OR_, Repositorio.UnidadeDetalhe.ColumnNames.TipoContrato_udt, SqlDbType.Int, DAL.WhereParameter.Operand.Nulo, Nothing)

                udt.Query.CloseParenthesis()
            Else
                udt.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, Repositorio.UnidadeDetalhe.ColumnNames.TipoContrato_udt, SqlDbType.Int, DAL.WhereParameter.Operand.Igual, Tipo)
            End If

            ' This filter is on the detail side's NumPer_udt, not on NumPer_unid.
            If Unidade > 0 Then
                udt.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, Repositorio.UnidadeDetalhe.ColumnNames.NumPer_udt, SqlDbType.Int, DAL.WhereParameter.Operand.Igual, Unidade)
            End If

            ' Loads using the joins and the Where parameters added above. RowCount of the result
            ' is 0 when nothing matches.
            udt.Query.Load("AND")

            Return udt
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
