' Rebuilds the product items of an incoming fiscal note from the items of a payment process,
' replacing whatever items the note held before. For each process item it copies the product,
' description, unit, quantity and unit price, and lowers the price by any direct-billing amount.
' It then looks up the item's application record to fill the tax situation codes, CFOP and
' operation nature, and sets the ICMS and IPI figures to zero-rate defaults. Last, it hands the
' totals to GerReformaTributaria to get the CBS/IBS base, rates and values. CampoAplicacao lets
' every field read survive an application lookup that finds no row, and the note's DataSaiEnt_nfe
' must already be set because the CBS/IBS rate lookups use it.
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.MetodosGerais

Partial Public Class GerNotaFiscalEntrada
    Implements IDisposable

#Region " M嶰odos "

    ''' <summary>
    ''' Fills DTONFEntrada with one ItensNotaFiscalEntProdutoInfoExt per row returned by
    ''' ConsultarItensDoProcesso, in that order. The DTO is passed ByRef and changed in place: its
    ''' old product items are dropped first, so calling this twice does not duplicate items.
    ''' codigoPessoa selects the counterpart whose address feeds the CFOP, and tipoProcesso is
    ''' passed only to the description lookup.
    ''' </summary>
    Public Sub PreecherDTOItensProduto(empresa As Integer, obra As String, numProcesso As Integer, codigoPessoa As Integer, tipoProcesso As Integer, ByRef DTONFEntrada As DTONotaFiscalEntrada)

        Dim UAUFiscalUtilitarios = New UAUFiscalUtilitarios
        Dim itemNFeProdutoInfo As ItensNotaFiscalEntProdutoInfoExt
        Dim GerProcessoPagamento As New Talledex.UAU.Comp.GerProcessoPagamento
        Dim dtItensProc As New Talledex.UAU.Repositorio.Itens_Proc
        Dim rstAplicacao As New UAUADODB.Recordset
        Dim AplicacaoProdInsumo As New Talledex.UAU.Repositorio.AplicacaoProdInsumo
        Dim rstIPI As New UAUADODB.Recordset
        Dim GerEmpresas As New Talledex.UAU.Comp.GerEmpresas
        Dim numApi As Short
        Dim sSQL As String
        Dim gerCFOPNota As New Talledex.UAU.Fiscal.GerCFOP
        Dim gerPessoa As New Talledex.UAU.Comp.GerPessoas
        Dim dtPessoas As New Talledex.UAU.Repositorio.Pessoas
        Dim dtEmpresas As New Talledex.UAU.Comp.GerEmpresas
        Dim dtRepositorioEmpresas As New Talledex.UAU.Repositorio.Empresas
        Dim rstRepositorioEmpresas As New UAUADODB.Recordset
        Dim GerAplicacao As New GerAplicacao
        Dim GerReformaTributaria As New GerReformaTributaria

        ' Clearing before the loop makes the item list exactly mirror the process items; without
        ' it, re-running would append a second copy of every item.
        DTONFEntrada.DeletarItensProdutos()

        ' The recordset is walked through DefaultView until EOF, and the loop depends on the
        ' MoveNext near the end of the With block to advance.
        dtItensProc = GerProcessoPagamento.ConsultarItensDoProcesso(empresa, obra, numProcesso)
        Do While Not dtItensProc.DefaultView.EOF

            'Itens da Nota Fiscal de Entrada
            itemNFeProdutoInfo = New ItensNotaFiscalEntProdutoInfoExt
            With itemNFeProdutoInfo

                ' A non-empty input code becomes the product number; otherwise the column is
                ' explicitly set to null rather than left with a default.
                If Not String.IsNullOrEmpty(dtItensProc.DefaultView.Fields("CodInsProc_Item").Value) Then
                    .NumProd_infep = dtItensProc.DefaultView.Fields("CodInsProc_Item").Value
                Else
                    .SetColumnNullBase(.ColumnNames().NumProd_infep)
                End If

                ' The same contract/measurement lookup runs for every item with the same
                ' arguments. Item1 is passed to the description and direct-billing lookups, and
                ' Item2 must be positive for the direct-billing deduction to apply.
                Dim resultado = GerProcessoPagamento.ConsultarContratoEMedicao(empresa, obra, numProcesso)

                Dim descricaoItemProcesso = GerProcessoPagamento.ConsultarDescricaoItensProcesso(empresa, obra, numProcesso,
                                                                                                 dtItensProc.DefaultView.Fields("CodInsProc_Item").Value,
                                                                                                 resultado.Item1,
                                                                                                 tipoProcesso,
                                                                                                 0)
                ' An empty description is stored as null, not as an empty string.
                If descricaoItemProcesso = "" Then
                    .SetColumnNullBase(.ColumnNames().DescrProd_infep)
                Else
                    .DescrProd_infep = descricaoItemProcesso
                End If

                If Not IsDBNull(dtItensProc.DefaultView.Fields("UnidProc_Item").Value) Then
                    .Unid_infep = dtItensProc.DefaultView.Fields("UnidProc_Item").Value
                Else
                    .SetColumnNullBase(.ColumnNames().Unid_infep)
                End If

                ' Quantity and unit price are copied unchanged here; the direct-billing block
                ' below may overwrite the unit price and the total.
                .Qtde_infep = dtItensProc.DefaultView.Fields("QtdeProc_Item").Value

                .ValUnit_infep = dtItensProc.DefaultView.Fields("ValUnitProc_Item").Value

                .PorcDescProd_infep = 0

                ' Gross product total before direct billing, e.g. 4 units at 50.00 gives 200.00.
                .ValTotProd_infep = dtItensProc.DefaultView.Fields("QtdeProc_Item").Value * dtItensProc.DefaultView.Fields("ValUnitProc_Item").Value

                'aplicando o desdobramento de faturamento direto (DATW069)
                If resultado.Item2 > 0 Then
                    ' The direct-billing amount for this contract item is rounded to 2 decimals
                    ' with halves away from zero, so 12.345 becomes 12.35.
                    Dim faturamentoDireto = MetodosGerais.Round(RetornarValoresFatDiretoPorItem(empresa, "'" & obra & "'", resultado.Item1, resultado.Item2, dtItensProc.DefaultView.Fields("ItemContProc_Item").Value), 2, MidpointRounding.AwayFromZero)
                    If faturamentoDireto > 0 Then
                        ' The direct-billing amount is spread over the quantity and taken off the
                        ' unit price, and the total is then recomputed. For example, 4 units at
                        ' 50.00 with 40.00 billed directly gives a unit price of 40.00 and a total
                        ' of 160.00.
                        .ValUnit_infep = dtItensProc.DefaultView.Fields("ValUnitProc_Item").Value - MetodosGerais.Dbl(faturamentoDireto / dtItensProc.DefaultView.Fields("QtdeProc_Item").Value)
                        .ValTotProd_infep = dtItensProc.DefaultView.Fields("QtdeProc_Item").Value * .ValUnit_infep
                    End If
                End If

                .PorcReducIPI_infep = 0
                ' With PorcDescProd_infep fixed at 0 above, the IPI base equals the product total
                ' (after any direct-billing deduction).
                .ValBaseIPI_infep = .ValTotProd_infep - (.ValDesconto_infep * (.PorcDescProd_infep / 100))
                .PorcIPI_Infep = 0
                ' PorcIPI_Infep is 0, so the IPI value always comes out 0 here.
                .ValIpi_infep = (.PorcIPI_Infep / 100) * .ValBaseIPI_infep
                ' The item's own NumAplicacao is preferred, and NumApiEntrada_efisc is used only
                ' when it is empty. TryParse leaves numApi at 0 when the text is not a valid
                ' Short, which later makes NumApi_infep null.
                Short.TryParse(IIf(dtItensProc.DefaultView.Fields("NumAplicacao").Value & "" <> "", dtItensProc.DefaultView.Fields("NumAplicacao").Value & "", dtItensProc.DefaultView.Fields("NumApiEntrada_efisc").Value & ""), numApi)

                ' CBS/IBS situation and classification fields are reset to null, empty or 0 first,
                ' so an item with no application row keeps these neutral values.
                .SetColumnNullBase(.ColumnNames().NumSTCBS_infep)
                .SetColumnNullBase(.ColumnNames().STCBS_infep)
                .STCBSDesc_st = String.Empty
                .SetColumnNullBase(.ColumnNames().NumCTCBS_infep)
                .SetColumnNullBase(.ColumnNames().ClassTribCBS_infep)
                .CTCBSDesc_st = String.Empty
                .PorcentReducaoCBS_infep = 0
                .PorcentReducaoIBS_infep = 0

                ' The query built from numApi and the company may return no row; everything that
                ' follows reads it through EOF checks or CampoAplicacao.
                sSQL = GerAplicacao.MontaConsultaAplicacaProdIns(numApi, empresa)
                rstAplicacao = AplicacaoProdInsumo.ExecuteSql(sSQL.ToString)
                If Not rstAplicacao.EOF Then
                    .CreditaIPI_infep = rstAplicacao.Fields("CreditaIPI_api").Value
                    .IpiIncideICMS_infep = rstAplicacao.Fields("IpiIncideICMS_api").Value

                    If rstAplicacao.Fields("CodICMS").Value & "" = "" Then
                        .SetColumnNullBase(.ColumnNames().St_infep)
                    Else
                        .St_infep = rstAplicacao.Fields("CodICMS").Value
                    End If

                    ' CFOP is only built when the application has a CFOP suffix; with no suffix
                    ' the column is set to null.
                    If (rstAplicacao.Fields("SufixoCFOP_api").Value & "") = "" Then
                        .SetColumnNullBase(.ColumnNames().CFOP_infep)
                    Else
                        'Persistir campos de cfop
                        dtPessoas = gerPessoa.ConsultarPessoasComEnderecoPorChave(codigoPessoa)
                        rstRepositorioEmpresas = dtEmpresas.ConsultarEmpresaNotaFiscal(empresa)

                        ' CFOP is built from the suffix, the entry direction and the person's UF
                        ' and nation against the company's. If the person is not found, CFOP_infep
                        ' is neither set nor nulled.
                        If Not dtPessoas.DefaultView.EOF Then
                            .CFOP_infep = gerCFOPNota.MontaCFOPNotaFiscal(rstAplicacao.Fields("SufixoCFOP_api").Value & "", GerCFOP.EnumTipoCFOP.Entrada,
                                                                       dtPessoas.DefaultView.Fields("UF").Value, rstRepositorioEmpresas.Fields("UF").Value,
                                                                       dtPessoas.DefaultView.Fields("CodNacao").Value, rstRepositorioEmpresas.Fields("CodNacao").Value)
                        End If
                    End If


                    ' Each CBS/IBS code is copied only when non-empty, so a blank field keeps the
                    ' null set before the query.
                    If Not (rstAplicacao.Fields("NumSTCBSIBS_api").Value & "") = "" Then
                        .NumSTCBS_infep = rstAplicacao.Fields("NumSTCBSIBS_api").Value
                    End If
                    If Not (rstAplicacao.Fields("CodigoSTCBSIBS_api").Value & "") = "" Then
                        .STCBS_infep = rstAplicacao.Fields("CodigoSTCBSIBS_api").Value
                    End If
                    .STCBSDesc_st = rstAplicacao.Fields("DescricaoSitTrib").Value & ""
                    If Not (rstAplicacao.Fields("NumClassTrib_api").Value & "") = "" Then
                        .NumCTCBS_infep = rstAplicacao.Fields("NumClassTrib_api").Value
                    End If
                    If Not (rstAplicacao.Fields("CodClassTrib_api").Value & "") = "" Then
                        .ClassTribCBS_infep = rstAplicacao.Fields("CodClassTrib_api").Value
                    End If
                    .CTCBSDesc_st = rstAplicacao.Fields("DescricaoClassTrib").Value & ""
                    ' The reduction percentages are parsed as Double and later passed to the
                    ' CBS/IBS calculation as PercentualReducaoCBS/IBS.
                    .PorcentReducaoCBS_infep = Double.Parse(rstAplicacao.Fields("PorcentReducaoCBS_api").Value)
                    .PorcentReducaoIBS_infep = Double.Parse(rstAplicacao.Fields("PorcentReducaoIBS_api").Value)
                End If

                ' A 100% reduction makes the ICMS base below zero: for a 200.00 total, (200 + 0) *
                ' (1 - 1) = 0, so ICMS is 0 as well.
                .PorcReduc_Infep = 100
                .ValTotIPI_infep = .ValIpi_infep
                .ValBaseIcms_Infep = ((.ValTotProd_infep + .ValTotIPI_infep) * (1 - (.PorcReduc_Infep / 100)))
                .PorcICMS_Infep = 0
                .ValIcmsProd_infep = .ValBaseIcms_Infep * (.PorcICMS_Infep / 100)

                .SetColumnNullBase(.ColumnNames().ClassFisc_infep)
                .ValIsenta_infep = 0
                ' Because the ICMS base is 0, the whole total plus IPI lands in "outras", e.g.
                ' 200.00.
                .ValOutras_infep = .ValTotProd_infep + .ValTotIPI_infep - .ValBaseIcms_Infep - .ValIsenta_infep
                .ValIsentaIPI_infep = 0
                ' The IPI base already equals the total and IPI is 0, so the IPI "outras" value
                ' works out to 0.
                .ValOutrasIPI_infep = .ValTotProd_infep + .ValTotIPI_infep - .ValBaseIPI_infep - .ValIsentaIPI_infep
                .SetColumnNullBase(.ColumnNames().NCM_infep)
                .ValFrete_infep = 0
                .ValBaseICMSFrete_infep = 0
                .ValICMSFrete_infep = 0
                .ValOutrasFrete_infep = 0
                .ValIsentaFrete_infep = 0
                .ValSeguro_infep = 0
                .ValBaseICMSSeguro_infep = 0
                .ValICMSSeguro_infep = 0
                .ValOutrasSeguro_infep = 0
                .ValIsentaSeguro_infep = 0
                .ValDespAcess_infep = 0
                .ValBaseICMSDespAcess_infep = 0
                .ValICMSDespAcess_infep = 0
                .ValOutrasDespAcess_infep = 0
                .ValIsentaDespAcess_infep = 0
                .ValDesconto_infep = 0
                .ValBaseICMSSub_infep = 0
                .ValICMSSub_infep = 0
                .PorcICMSSub_infep = 0
                ' From here on, application fields are read through CampoAplicacao, which yields
                ' DBNull on an empty recordset; appending "" turns that into an empty string, and
                ' the column is then nulled.
                If CampoAplicacao(rstAplicacao, "NumSTPIS") & "" = "" Then
                    .SetColumnNullBase(.ColumnNames().NumSTPis_infep)
                Else
                    .NumSTPis_infep = rstAplicacao.Fields("NumSTPIS").Value
                End If

                If CampoAplicacao(rstAplicacao, "CodPIS") & "" = "" Then
                    .SetColumnNullBase(.ColumnNames().STPis_infep)
                Else
                    .STPis_infep = rstAplicacao.Fields("CodPIS").Value
                End If

                .DescricaoPis_st = CampoAplicacao(rstAplicacao, "Descr_STPIS") & ""

                If (CampoAplicacao(rstAplicacao, "NumSTCofins") & "") = "" Then
                    .SetColumnNullBase(.ColumnNames().NumSTCofins_infep)
                Else
                    .NumSTCofins_infep = rstAplicacao.Fields("NumSTCofins").Value
                End If

                If (CampoAplicacao(rstAplicacao, "CodCofins") & "") = "" Then
                    .SetColumnNullBase(.ColumnNames().STCofins_infep)
                Else
                    .STCofins_infep = rstAplicacao.Fields("CodCofins").Value
                End If

                .DescricaoCofins_st = CampoAplicacao(rstAplicacao, "Descr_STCofins") & ""

                .Tipo_infep = CampoAplicacao(rstAplicacao, "TipoCredito_api") & ""
                ' The PIS credit base uses the raw quantity times unit price, so it ignores the
                ' direct-billing deduction. For example, 4 × 50.00 = 200.00 at 1.65% gives 3.30.
                .ValBasePisCredito_infep = dtItensProc.DefaultView.Fields("QtdeProc_Item").Value * dtItensProc.DefaultView.Fields("ValUnitProc_Item").Value
                ' The rate is read only when an application row exists, because Fields cannot be
                ' read on an EOF recordset; with no row the rate and the credit are 0.
                .PorcPisCredito_infep = If(rstAplicacao.EOF, 0, Double.Parse(rstAplicacao.Fields("PorcPIS").Value))
                .ValPisCredito_infep = (.ValBasePisCredito_infep * (.PorcPisCredito_infep / 100))

                ' COFINS follows the same rule as PIS: raw quantity times price and a rate of 0
                ' when there is no application row.
                .ValBaseCofinsCredito_infep = dtItensProc.DefaultView.Fields("QtdeProc_Item").Value * dtItensProc.DefaultView.Fields("ValUnitProc_Item").Value
                .PorcCofinsCredito_infep = If(rstAplicacao.EOF, 0, Double.Parse(rstAplicacao.Fields("PorcCofins").Value))
                .ValCofinsCredito_infep = (.ValBaseCofinsCredito_infep * (.PorcCofinsCredito_infep / 100))

                If CampoAplicacao(rstAplicacao, "NaturezaCredito_api") & "" = "" Then
                    .SetColumnNullBase(.ColumnNames().NaturezaCredito_infep)
                Else
                    .NaturezaCredito_infep = rstAplicacao.Fields("NaturezaCredito_api").Value
                End If

                .DescricaoIcms_st = CampoAplicacao(rstAplicacao, "Descr_STICMS") & ""

                If (CampoAplicacao(rstAplicacao, "NumSTIcms_api") & "") = "" Then
                    .SetColumnNullBase(.ColumnNames().NumSTIcms_infep)
                Else
                    .NumSTIcms_infep = rstAplicacao.Fields("NumSTIcms_api").Value
                End If

                .CodigoEAN_infep = ""

                ' OrElse stops before the Fields access when the value is empty (including the
                ' no-row case), and a stored 0 is also treated as no modality and nulled.
                If (CampoAplicacao(rstAplicacao, "ModalidadeBaseICMS_api") & "") = "" OrElse
                   (rstAplicacao.Fields("ModalidadeBaseICMS_api").Value = 0) Then
                    .SetColumnNullBase(.ColumnNames().ModalidadeBaseICMS_infep)
                Else
                    .ModalidadeBaseICMS_infep = rstAplicacao.Fields("ModalidadeBaseICMS_api").Value
                End If

                If (CampoAplicacao(rstAplicacao, "ModalidadeBaseICMSST_api") & "") = "" OrElse
                   (rstAplicacao.Fields("ModalidadeBaseICMSST_api").Value = 0) Then
                    .SetColumnNullBase(.ColumnNames().ModalidadeBaseICMSSub_infep)
                Else
                    .ModalidadeBaseICMSSub_infep = rstAplicacao.Fields("ModalidadeBaseICMSST_api").Value
                End If

                .PorcMargemICMSSub_infep = 0
                .PorcReducICMSSub_infep = 0

                If CampoAplicacao(rstAplicacao, "CodIPI") & "" = "" Then
                    .SetColumnNullBase(.ColumnNames().StIPI_infep)
                Else
                    .StIPI_infep = rstAplicacao.Fields("CodIPI").Value
                End If

                If (CampoAplicacao(rstAplicacao, "MotivoDesoneracaoICMS_api") & "") = "" Then
                    .SetColumnNullBase(.ColumnNames().MotivoDesoneracaoICMS_infep)
                Else
                    .MotivoDesoneracaoICMS_infep = rstAplicacao.Fields("MotivoDesoneracaoICMS_api").Value
                End If

                If (CampoAplicacao(rstAplicacao, "CodNatOper_api") & "") = "" Then
                    .SetColumnNullBase(.ColumnNames().CodNatOper_infep)
                Else
                    .CodNatOper_infep = rstAplicacao.Fields("CodNatOper_api").Value
                End If
                .Descr_nop = CampoAplicacao(rstAplicacao, "Descr_nop") & ""

                If (CampoAplicacao(rstAplicacao, "NumSTIpi_api") & "") = "" Then
                    .SetColumnNullBase(.ColumnNames().NumSTIpi_infep)
                Else
                    .NumSTIpi_infep = rstAplicacao.Fields("NumSTIpi_api").Value
                End If

                .DescricaoIPI_st = CampoAplicacao(rstAplicacao, "Descr_STIPI") & ""

                ' A zero application number, whether absent or unparseable, is stored as null.
                If numApi = 0 Then
                    .SetColumnNullBase(.ColumnNames().NumApi_infep)
                Else
                    .NumApi_infep = numApi
                End If

                .Descr_api = CampoAplicacao(rstAplicacao, "Descr_api") & ""
                .SetColumnNullBase(.ColumnNames().CEST_infep)

                If (CampoAplicacao(rstAplicacao, "OrigemProduto_api") & "") = "" Then
                    .SetColumnNullBase(.ColumnNames().OrigemProduto_infep)
                Else
                    .OrigemProduto_infep = rstAplicacao.Fields("OrigemProduto_api").Value
                End If

                'Rateio
                .SetColumnNullBase(.ColumnNames().NumCSOSN_infep)
                .SetColumnNullBase(.ColumnNames().CSOSN_infep)
                .DescricaoCSOSN_st = ""
                .PorcCreditoSimplesNacional_infep = 0
                .ValCreditoSimplesNacional_infep = 0
                .ValBaseIPIFrete_infep = 0
                .ValOutrasIPIFrete_infep = 0
                .ValIsentaIPIFrete_infep = 0
                .ValBaseIPISeguro_infep = 0
                .ValIPISeguro_infep = 0
                .ValOutrasIPISeguro_infep = 0
                .ValIsentaIPISeguro_infep = 0
                .ValBaseIPIDespAcess_infep = 0
                .ValIPIDespAcess_infep = 0
                .ValOutrasIPIDespAcess_infep = 0
                .ValIsentaIPIDespAcess_infep = 0
                ' The total IPI base also uses the raw quantity times unit price, not the
                ' direct-billing-adjusted total.
                .ValTotBaseIPI_infep = dtItensProc.DefaultView.Fields("QtdeProc_Item").Value * dtItensProc.DefaultView.Fields("ValUnitProc_Item").Value
                .ValTotBaseICMS_infep = 0
                .ValTotICMS_infep = 0

                ' Chart-of-accounts fields are always left null by this routine.
                .SetColumnNullBase(.ColumnNames().NumMscPlc_infep)
                .SetColumnNullBase(.ColumnNames().AnoPlc_infep)
                .SetColumnNullBase(.ColumnNames().ContaPlc_infep)

                ' CBS/IBS rates are fetched only when the item's tax classification requires
                ' taxation. The dates are passed as dd/MM/yyyy strings, the state IBS rate is
                ' keyed by the company UF and the municipal rate by the company city code;
                ' otherwise all three rates stay 0.
                If GerReformaTributaria.ConsultarExigeTributacaoPorClassTrib(Dbl(CampoAplicacao(rstAplicacao, "NumClassTrib_api"))) Then
                    .PorcCBS_infep = GerReformaTributaria.RetornaAliquotaCBSPorDataNF(DTONFEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe.ToString("dd/MM/yyyy"))
                    .PorcIBSUF_infep = 0
                    .PorcIBSMunicipio_infep = 0
                    rstRepositorioEmpresas = dtEmpresas.ConsultarEmpresaNotaFiscal(empresa)
                    ' With no company row, the state and municipal IBS rates keep the 0 set just
                    ' above while the CBS rate is still applied.
                    If Not rstRepositorioEmpresas.EOF Then
                        .PorcIBSUF_infep = GerReformaTributaria.RetornaAliquotaIBSEstadualPorDataNF(DTONFEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe.ToString("dd/MM/yyyy"), rstRepositorioEmpresas.Fields("UF").Value.ToString)
                        .PorcIBSMunicipio_infep = GerReformaTributaria.RetornaAliquotaIBSMunicipalPorDataNF(DTONFEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe.ToString("dd/MM/yyyy"), rstRepositorioEmpresas.Fields("CodigoCidade").Value.ToString)
                    End If
                Else
                    .PorcCBS_infep = 0
                    .PorcIBSUF_infep = 0
                    .PorcIBSMunicipio_infep = 0

                End If

                ' The calculation input carries the product total and the PIS/COFINS credits
                ' computed above. Services, freight, insurance, accessory costs, discount, ICMS,
                ' DIFAL and ISS are all passed as 0.
                Dim infos As New GerReformaTributaria.DadosCalculoReformaTributariaDTO
                infos.TotalProdutos = .ValTotProd_infep
                infos.TotalServicos = 0
                infos.ValorFrete = 0
                infos.ValorSeguro = 0
                infos.DespesasAcessorias = 0
                infos.ValorDesconto = 0
                infos.ValorPIS = .ValPisCredito_infep
                infos.ValorCOFINS = .ValCofinsCredito_infep
                infos.ValorICMS = 0
                infos.ValorICMSDifal = 0
                infos.ValorISS = 0
                infos.AliquotaCBS = .PorcCBS_infep
                infos.AliquotaIBSUF = .PorcIBSUF_infep
                infos.AliquotaIBSMunicipio = .PorcIBSMunicipio_infep
                infos.PercentualReducaoCBS = .PorcentReducaoCBS_infep
                infos.PercentualReducaoIBS = .PorcentReducaoIBS_infep
                infos.NumClassTrib = Dbl(CampoAplicacao(rstAplicacao, "NumClassTrib_api"))

                ' The base, effective rates and values from the reform calculation are copied onto
                ' the item as returned, with no further rounding here.
                Dim resultados = (GerReformaTributaria.CalcularBaseEImpostosReformaTributaria(infos))
                .ValBaseCBSIBS_infep = resultados.BaseCalculo
                .PorcCBSEfetiva_infep = resultados.AliquotaCBSEfetiva
                .PorcIBSUFEfetiva_infep = resultados.AliquotaIBSUFEfetiva
                .PorcIBSMunicipioEfetiva_infep = resultados.AliquotaIBSMunicipioEfetiva
                .ValCBS_infep = resultados.ValorCBS
                .ValIBSUF_infep = resultados.ValorIBSUF
                .ValIBSMunicipio_infep = resultados.ValorIBSMunicipio

                ' The recordset advances inside the With block before the item is added; removing
                ' this would loop forever on the first row.
                dtItensProc.MoveNext()
            End With
            ' The item is added only after every field is set, so the DTO never holds a
            ' half-filled item.
            DTONFEntrada.AddItensProduto(itemNFeProdutoInfo)
        Loop

    End Sub

    ''' <summary>
    ''' Returns the named field's value, or DBNull when the application query returned no row, so
    ''' callers can append "" and test for empty without checking EOF themselves.
    ''' </summary>
    Private Function CampoAplicacao(rstAplicacao As UAUADODB.Recordset, nomeCampo As String) As Object
        If rstAplicacao.EOF Then Return DBNull.Value
        Return rstAplicacao.Fields(nomeCampo).Value
    End Function

#End Region

End Class
