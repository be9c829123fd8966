' Copies group-level configuration objects for the financial, supplies, works and SGQ areas into
' per-company settings. Each Gravar method passes one property per fixed key to the class's
' gerConfigUau.GravarConfigEmpresas, always with the same trailing arguments (0, 0, key, value,
' False), in a fixed order. The public side reads standard structures through the PlanProdPadrao
' entity. It builds SQL text for products and persons and returns ADO recordsets. It also turns
' pipe and comma separated name lists into an Excel template with header columns and no data rows.
' Two nested classes hold key names as string constants.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerParametrizacoesGrupo
    Implements IDisposable

#Region "Métodos Privados"

#Region "Parametrizações"

#Region "Por Empresa"

    ''' <summary>
    ''' Writes the group's financial settings to one company. Most properties go through unchanged,
    ''' but the cheque nominee and the retention mode are translated first. Each call is
    ''' independent, so if one throws, the keys written before it remain as written.
    ''' </summary>
    Private Sub GravarConfigFinanceiroNaEmpresa(empresa As Short,
                                                configFinanceiroGrupoDeEmpresa As ConfigFinanceiroGrupoDeEmpresa)
        Try
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WNDec", configFinanceiroGrupoDeEmpresa.CasasDecimaisPreco_cfge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WcidEmiCheq", configFinanceiroGrupoDeEmpresa.CidadeImpressaoCheque_cfge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WgstrImpChq", configFinanceiroGrupoDeEmpresa.ImpressoraCheque_cfge, False)
            ' This value is read by column name through GetColumn and converted with Dbl, unlike
            ' the neighbouring settings, which are read from typed properties.
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WgstrCom1Com2", Dbl(configFinanceiroGrupoDeEmpresa.GetColumn("PortaComunicaoCheque_cfge")), False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WimpNotasFiscais", configFinanceiroGrupoDeEmpresa.ImprimirDocFiscalCheque_cfge, False)
            ' The numeric flag becomes a descriptive text option. NominalCheque_cfge 0 stores the
            ' "1 - ..." label, and any other value (1, 2, -1) stores the "2 - ..." label.
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WnomeCheq", If(configFinanceiroGrupoDeEmpresa.NominalCheque_cfge = 0, "1 - Emitir em nome da empresa", "2 - Emitir em nome do banco"), False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WNAntecipProc", configFinanceiroGrupoDeEmpresa.DiasMinPagamento_cfge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WExigeContDesembolso", configFinanceiroGrupoDeEmpresa.ControlarDesembolsoMesObra_cfge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WImpSegViaSolPgto", configFinanceiroGrupoDeEmpresa.ImprimirSegViaPagamento_cfge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WIndRetencaoContratual", configFinanceiroGrupoDeEmpresa.ControlarRetencaoContratual_cfge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WInformaProcessoDiferenteNF", configFinanceiroGrupoDeEmpresa.InformarDiffValorProcNotaFiscal_cfge, False)
            ' RetencaoEmProcessoPor_cfge is split into two mutually exclusive 0/1 keys. A value of
            ' 1 writes 1 here and 0 on the next line, 2 writes the reverse, and any other value
            ' (for example 0) writes 0 to both.
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WChkAddImpostosVinculadoProc", If(configFinanceiroGrupoDeEmpresa.RetencaoEmProcessoPor_cfge = 1, 1, 0), False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WChkGerarRetencaoNFnoProcesso", If(configFinanceiroGrupoDeEmpresa.RetencaoEmProcessoPor_cfge = 2, 1, 0), False)
        Catch ex As Exception
            ' Rethrows the original exception with its stack intact and adds no handling. Settings
            ' already written by earlier calls are not rolled back here.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies all fifteen supplies settings to the company as they are, with no translation. Key
    ''' order matches the property order of ConfigSuprimentosGrupoDeEmpresa's titles and observation
    ''' texts.
    ''' </summary>
    Private Sub GravarConfigSuprimentosNaEmpresa(empresa As Short,
                                                 configSuprimentosGrupoDeEmpresa As ConfigSuprimentosGrupoDeEmpresa)
        Try
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WApropriarSI", configSuprimentosGrupoDeEmpresa.ApropriaSIFrete_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WProjecaoRequisicao", configSuprimentosGrupoDeEmpresa.ProjecaoRequisicaoCompra_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WComentInsMapa", configSuprimentosGrupoDeEmpresa.ImprimirEspecMapa_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WComentInsOrdem", configSuprimentosGrupoDeEmpresa.ImprimirEspecOrdemCompra_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WComentInsPedReq", configSuprimentosGrupoDeEmpresa.ImprimirEspecPedidoCompra_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WExibirEmailUsuarioRelOrdemCompra", configSuprimentosGrupoDeEmpresa.ImprimirEmailUsuarioOC_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WEmailRespostaSuprimentos", configSuprimentosGrupoDeEmpresa.EmailSuprimentos_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WTituloRelPedidos", configSuprimentosGrupoDeEmpresa.TituloPedido_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WTituloOrdem", configSuprimentosGrupoDeEmpresa.TituloOrdemCompra_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WTituloMapa", configSuprimentosGrupoDeEmpresa.TituloMapaCotacao_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WTituloOrdemServico", configSuprimentosGrupoDeEmpresa.TituloOrdemServico_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WobsEmpresaOc", configSuprimentosGrupoDeEmpresa.ObsOrdemCompraEmpresa_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WobsFornecedorOc", configSuprimentosGrupoDeEmpresa.ObsOrdemCompraFornec_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WobsEmpresaOs", configSuprimentosGrupoDeEmpresa.ObsOrdemServicoEmpresa_csge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WobsFornecedorOs", configSuprimentosGrupoDeEmpresa.ObsOrdemServiceFornec_csge, False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the five works settings to the company unchanged, one key per property.
    ''' </summary>
    Private Sub GravarConfigObrasNaEmpresa(empresa As Short,
                                           configObrasGrupoDeEmpresa As ConfigObrasGrupoDeEmpresa)
        Try
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WchkUsarControleAditivo", configObrasGrupoDeEmpresa.ControlarAditivoContrato_coge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WchkProjecoesContrato", configObrasGrupoDeEmpresa.ProjecaoContrato_coge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WContratoVinculadoPl", configObrasGrupoDeEmpresa.ContratosVincPlanejamento_coge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WordenaVisPlItemServ", configObrasGrupoDeEmpresa.OrdenarPlanejamentoPorItemServ_coge, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WPrecoProdAprovado", configObrasGrupoDeEmpresa.ComposicaoEquipesAprovadas_coge, False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Parametrizações"

#Region "Gerais"

    ''' <summary>
    ''' The value of each constant equals its identifier, so code can name fiscal setting keys
    ''' through this class instead of repeating string literals.
    ''' </summary>
    Private Class ConfigFiscalNames
        Public Const WChkBuscaItemNF As String = "WChkBuscaItemNF"
        Public Const WNaoVincDocFiscalProcs As String = "WNaoVincDocFiscalProcs"
        Public Const WDesconsiderarZeroEsqNFE As String = "WDesconsiderarZeroEsqNFE"
        Public Const WProvisionamento As String = "WProvisionamento"
        Public Const WAtivRecBruta As String = "WAtivRecBruta"
        Public Const WValorMinINSS As String = "WValorMinINSS"
        Public Const WValorMinIRRF As String = "WValorMinIRRF"
        Public Const WValorMinPIS As String = "WValorMinPIS"
        Public Const WValorMinCOFINS As String = "WValorMinCOFINS"
        Public Const WValorMinCSLL As String = "WValorMinCSLL"
        Public Const WValorMinISS As String = "WValorMinISS"
        Public Const WValorMinCSRF As String = "WValorMinCSRF"
    End Class

#End Region

#Region "Contábeis"

    ''' <summary>
    ''' Holds the accounting setting keys in the same way as ConfigFiscalNames, where each
    ''' constant's text equals its identifier.
    ''' </summary>
    Private Class ConfigContabilNames
        Public Const WProcPrice As String = "WProcPrice"
        Public Const WProcNaoAgruparPorBancoLancDeposito As String = "WProcNaoAgruparPorBancoLancDeposito"
        Public Const WProcNaoAgruparPorBancoLancFolha As String = "WProcNaoAgruparPorBancoLancFolha"
        Public Const WProcChequesRecebidos As String = "WProcChequesRecebidos"
        Public Const WProcChequesEmitidos As String = "WProcChequesEmitidos"
        Public Const WRelFiscalTruncar As String = "WRelFiscalTruncar"
        Public Const WImpRodDiaUsrRelContab As String = "WImpRodDiaUsrRelContab"
        Public Const WImpCPartida As String = "WImpCPartida"
        Public Const WHistoricoContabilPersCAP As String = "WHistoricoContabilPersCAP"
        Public Const WHistoricoContabil As String = "WHistoricoContabil"
        Public Const WProcPaiVinculado As String = "WProcPaiVinculado"
        Public Const WProcDescontoAntec As String = "WProcDescontoAntec"
        Public Const WJuntarHistoricos As String = "WJuntarHistoricos"
        Public Const WAgruparLancContrapartida As String = "WAgruparLancContrapartida"
        Public Const WIndicativoObrigatorioECD As String = "WIndicativoObrigatorioECD"
    End Class

#End Region

#End Region

    ''' <summary>
    ''' Copies the four SGQ settings to the company unchanged, using the same 0, 0 and False
    ''' arguments as the other per-company writers.
    ''' </summary>
    Private Sub GravarConfigSGQNaEmpresa(empresa As Short,
                                         configSGQGrupoDeEmpresa As ConfigSGQGrupoDeEmpresa)
        Try
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WcomentPes", configSGQGrupoDeEmpresa.GerarComentAltPessoa_csep, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WGerFVS", configSGQGrupoDeEmpresa.FVS_csep, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WGerFVM", configSGQGrupoDeEmpresa.FVM_csep, False)
            gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WGerAvalFor", configSGQGrupoDeEmpresa.AvaliacaoFornecedor_csep, False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region

#End Region

#Region "Métodos Públicos"

#Region "Estrutura Padrão"

    ''' <summary>
    ''' Loads every PlanProdPadrao row with no filter and hands back the entity's DefaultView as a
    ''' Recordset, so the result grows with the whole table.
    ''' </summary>
    Public Function ConsultarEstruturaPadrao() As Recordset
        Try
            Dim estruturaPadrao As New PlanProdPadrao

            estruturaPadrao.LoadAll()

            Return estruturaPadrao.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike ConsultarEstruturaPadrao, this returns the loaded entity itself rather than a
    ''' recordset, keyed by the single primary-key value passed in.
    ''' </summary>
    Public Function ConsultarEstruturaPadraoPorCodigo(codigo As Integer) As PlanProdPadrao
        Try
            Dim estruturaPadrao As New PlanProdPadrao

            estruturaPadrao.LoadByPrimaryKey(codigo)

            Return estruturaPadrao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a header-only workbook. Each "|" segment of dados becomes one sheet, its "," parts
    ''' become column names, and the sheet name comes from the same position in nomesTabelas. For
    ''' example, dados "A, B|C" with nomesTabelas "Itens|Laudo" gives sheet "Itens" with columns A
    ''' and B, and sheet "Laudo" with column C.
    ''' </summary>
    Public Function GerarModeloEstruturaPadraoExcel(caminho As String, nomesTabelas As String, dados As String, comentarios As List(Of String)) As Comp.ResultadoExecucao
        Dim arquivoExcel As New ArquivoExcel
        Dim planilhas As New List(Of Talledex.UAU.Comp.Utilitarios.Excel.Planilha)
        Dim listaDados As New List(Of String)
        Dim listaAuxColunas As New List(Of String)

        Dim countTables = 0
        Dim dataSet As New DataSet
        Dim laudoTabela As DataTable

        Try
            ' Quebra os dados dos itens a serem inclusos
            listaDados = dados.Split("|"c).ToList

            ' Cria apenas 1 planilha por laudo com os dados de item
            For Each campos In listaDados
                ' Splits one segment into its column names. Each name is trimmed before use, so
                ' spaces around commas do not reach the header.
                listaAuxColunas = campos.Split(","c).ToList
                laudoTabela = New DataTable

                ' Nome da planilha
                laudoTabela.TableName = nomesTabelas.Split("|"c)(countTables).Trim

                ' Colunas da planilha
                For Each coluna In listaAuxColunas
                    ' A repeated column name within one segment makes Columns.Add throw
                    ' DuplicateNameException.
                    laudoTabela.Columns.Add(coluna.Trim)
                Next

                dataSet.Tables.Add(laudoTabela)

                ' Keeps the sheet-name index in step with the current data segment, so the segment
                ' at position n is paired with name n.
                countTables += 1
            Next

            ' Only the path and comentarios are supplied, and the other options are left as
            ' Nothing or False. The ResultadoExecucao from DataSetToExcel is returned unchanged.
            Return arquivoExcel.DataSetToExcel(dataSet, caminho, Nothing, comentarios, False, Nothing, Nothing, Nothing, Nothing, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Consultas"

    ''' <summary>
    ''' Returns every column of PrdSrv for one product number, restricted to rows whose AtInat_psc
    ''' is 0.
    ''' </summary>
    Public Function ConsultarProdutoCodigo(codProduto As Integer) As Recordset
        Dim sql As New StringBuilder
        Dim sqlClientEntity As New SqlClientEntity

        Try
            sql.AppendLine("SELECT * ")
            sql.AppendLine("    FROM PrdSrv ")
            ' codProduto is an Integer, so the interpolation writes plain digits into the SQL
            ' text, for example "WHERE NumProd_psc = 120".
            sql.AppendLine($"    WHERE NumProd_psc = {codProduto}")
            sql.AppendLine("     AND AtInat_psc = 0")

            Return sqlClientEntity.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the code and name of one person whose AtInat_pes is 0, plus a combined display
    ''' column.
    ''' </summary>
    Public Function ConsultarPessoaCodigo(codPessoa As Integer) As Recordset
        Dim sql As New StringBuilder
        Dim sqlClientEntity As New SqlClientEntity
        Try
            sql.AppendLine("SELECT cod_pes, nome_pes,")
            ' CodigoNome joins code and name with " - ", so cod_pes 15 with nome_pes "Obra Norte"
            ' yields "15 - Obra Norte".
            sql.AppendLine("(cast(cod_pes as varchar) + ' - ' + nome_pes) AS CodigoNome")
            sql.AppendLine("    FROM Pessoas ")
            sql.AppendLine($"   WHERE cod_pes = {codPessoa}")
            sql.AppendLine("    AND AtInat_pes = 0 ")

            Return sqlClientEntity.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "IDisposable Members"

    ''' <summary>
    ''' Base Walkthrough IDisposable code.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Dispose releases nothing itself. It only tells the runtime not to run a finalizer for
        ' this instance.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
