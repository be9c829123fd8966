' Turns a simplified payment-process request into the record objects that are saved for it: one
' Parc_ProcInfo per installment and one ItensProcessoPagamento per item. PreencherInfoParcelasProc
' fills each installment from the process DTO, the work site's payment bank data, the supplier's
' name, the accounting history and a bank agreement lookup. PreencherInfoItensProc fills each
' item, falls back to catalogue data for missing unit, Cap and category, and attaches planning
' links, contract additions and stock rows. Both methods read the database through ADO-style
' recordsets, keep no state between calls and rethrow any exception unchanged.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports UAUADODB.DAOSqlClient
Imports UAUADODB.CommandTypeEnum
Imports UAUADODB.AdUseCriteria
Imports UAUADODB.CursorLocation
Imports System.Runtime.InteropServices

Partial Public Class GerProcessoPagamentoSimplificado

#Region "Métodos Privados"

    ''' <summary>
    ''' Builds the installment rows in input order, numbering them from 1. Work-site data and the
    ''' supplier are loaded once, before the loop, and reused for every installment. Returns an
    ''' empty list when dadosProcesso.Parcelas is Nothing or the work site is not found.
    ''' </summary>
    Private Function PreencherInfoParcelasProc(dadosProcesso As DTOProcessoPgtoSimplificado, dadosParcelas As List(Of ParcelaProcessoSimplificado)) As List(Of Parc_ProcInfo)
        Try
            ' Starts at 0, so the first installment gets number 1, the second gets 2, and so on.
            Dim numeroParcela As Integer
            Dim parcelasProcesso As List(Of Parc_ProcInfo) = New List(Of Parc_ProcInfo)()
            Dim parcProcInfo As Parc_ProcInfo

            Dim processoPgto As ProcessoPagamento = New ProcessoPagamento

            Dim obrasComp As GerObras = New GerObras
            Dim processoPgtoComp As GerProcessoPagamento = New GerProcessoPagamento
            Dim bancoComp As GerBanco = New GerBanco
            Dim obras As Repositorio.Obras = New Repositorio.Obras
            Dim obraConfigPgto As ObraConfigPgto = New ObraConfigPgto
            Dim pesBanco As PesBanco = New PesBanco
            Dim configSistema As GerConfiguracoesUAU = New GerConfiguracoesUAU
            Dim pessoas As Pessoas = New Pessoas
            Dim configUAUComp As GerConfiguracoesUAU = New GerConfiguracoesUAU
            Dim config_Provisão As String
            Dim historicoComp As GerHistoricoPadrao = New GerHistoricoPadrao

            If Not (IsNothing(dadosProcesso.Parcelas)) Then
                ' Work-site data is loaded by company and site. It supplies the bank, account,
                ' supervising site and delivery address used for every installment.
                obras = obrasComp.ConsultarObraChave(dadosProcesso.Empresa, dadosProcesso.Obra())
                ' The supplier row gives the payee name written to ChqNome_Proc.
                pessoas.LoadByPrimaryKey(dadosProcesso.CodigoFornecedor)
                ' If the company and site pair matches no work site, the loop is skipped and the
                ' returned list stays empty.
                If Not (obras.DefaultView.EOF) Then

                    For Each ParcelaProcessoSimplificado As ParcelaProcessoSimplificado In dadosParcelas
                        parcProcInfo = New Parc_ProcInfo()
                        parcProcInfo.Empresa_proc = dadosProcesso.Empresa
                        parcProcInfo.Obra_Proc = dadosProcesso.Obra
                        ' Numbering follows list position. For three input installments this gives
                        ' 1, 2 and 3.
                        parcProcInfo.NumParc_Proc = numeroParcela + 1
                        ' Due dates are stored as day/month/year text, not as date values.
                        parcProcInfo.DtVencParc_Proc = ParcelaProcessoSimplificado.Datavencimento.ToString("dd/MM/yyyy")

                        ' For an extension process, the payment date comes from the extension
                        ' date. For any other type it equals the due date.
                        If (dadosProcesso.TipoProcesso = Comp.TipoProcesso.Prorrogacao_Parcela) Then
                            parcProcInfo.DtPagParc_Proc = ParcelaProcessoSimplificado.Dataprorrogacao.ToString("dd/MM/yyyy")
                        Else
                            parcProcInfo.DtPagParc_Proc = ParcelaProcessoSimplificado.Datavencimento.ToString("dd/MM/yyyy")
                        End If

                        parcProcInfo.ValorParc_Proc = ArredN(ParcelaProcessoSimplificado.Valor, 2)

                        ' The company setting is read again for every installment. The company is
                        ' the same each time, so every installment gets the same provisioning
                        ' value.
                        config_Provisão = configSistema.ConsultaConfigEmpresa(dadosProcesso.Empresa, "WProvisionamento", "")

                        ' "0" maps to 0 and "1" maps to 1. Any other value, including the default
                        ' returned when the setting is absent, maps to 2.
                        If config_Provisão = "0" Then
                            parcProcInfo.ProvParc_Proc = 0
                        ElseIf config_Provisão = "1" Then
                            parcProcInfo.ProvParc_Proc = 1
                        Else
                            parcProcInfo.ProvParc_Proc = 2
                        End If

                        parcProcInfo.VlDocFisc_Proc = 0
                        ' No fiscal document exists yet, so its date is stored as null, its value
                        ' as 0 and its number as empty.
                        parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.DtDocFisc_Proc)
                        parcProcInfo.DocFiscal_Proc = String.Empty
                        parcProcInfo.StatusParc_proc = 0

                        '*** INCLUSÃO DE DADOS BANCÁRIOS ****
                        If (String.IsNullOrEmpty(obras.NumeroBancoPg_obr())) Then
                            parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.BanContParc_proc)
                        Else
                            parcProcInfo.BanContParc_proc = obras.NumeroBancoPg_obr
                        End If

                        If (String.IsNullOrEmpty(obras.ContaBancoPg_obr())) Then
                            parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.Conta_Proc)
                        Else
                            parcProcInfo.Conta_Proc = obras.ContaBancoPg_obr
                        End If

                        ' Only extension processes carry cheque type, payment form and boleto
                        ' status from the request. Other types get blank cheque type and payment
                        ' form, and their boleto status is nulled further down.
                        If (dadosProcesso.TipoProcesso = Comp.TipoProcesso.Prorrogacao_Parcela) Then
                            parcProcInfo.TipoChq_Proc = dadosProcesso.TipoEmissao()
                            parcProcInfo.TipopagParc_proc = dadosProcesso.FormaPag()
                            parcProcInfo.StatusBoleto_Proc = dadosProcesso.TipoPag()
                        Else
                            parcProcInfo.TipoChq_Proc = String.Empty
                            parcProcInfo.TipopagParc_proc = String.Empty
                        End If

                        parcProcInfo.PrioParc_Proc = False
                        parcProcInfo.ConfEmissao_Proc = False
                        parcProcInfo.DocEntreg_Proc = False
                        parcProcInfo.ChqNome_Proc = pessoas.Nome_pes()
                        parcProcInfo.AcrescParc_Proc = 0
                        parcProcInfo.DescParc_Proc = 0

                        ' The supervising work site is copied from the site record, or set to null
                        ' when it is blank.
                        If (String.IsNullOrEmpty(obras.Fisc_obr())) Then
                            parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.ObraFisc_Proc)
                        Else
                            parcProcInfo.ObraFisc_Proc = obras.Fisc_obr
                        End If

                        ' #### Verifica se o historico lançamento cntabil não está em branco
                        Dim rsHistorico As Recordset
                        Dim descefinitivaHislanc As String
                        ' The request's history text is used as-is only when the process has a
                        ' corporate agreement number or is an extension, and the text is not
                        ' empty. In every other case the value is treated as a code and looked up
                        ' among the standard histories.
                        If (dadosProcesso.NumeroAcordoCorp <> 0 OrElse dadosProcesso.TipoProcesso = Comp.TipoProcesso.Prorrogacao_Parcela) AndAlso Not String.IsNullOrEmpty(dadosProcesso.HistoricoLancContabil) Then
                            descefinitivaHislanc = dadosProcesso.HistoricoLancContabil
                        Else
                            ' Scans the standard history list returned for argument 2 until
                            ' Codigo_cger equals the request value, then takes its Desc_cger. If
                            ' nothing matches, the description stays empty.
                            rsHistorico = historicoComp.ConsultarHistoricoPadrao(2).UAURecordset
                            descefinitivaHislanc = String.Empty
                            While Not (rsHistorico.EOF())
                                If (rsHistorico.Fields("Codigo_cger").Value = dadosProcesso.HistoricoLancContabil) Then
                                    descefinitivaHislanc = rsHistorico.Fields("Desc_cger").Value
                                    ' Jumping to the last record makes the following MoveNext
                                    ' reach EOF, which ends the scan at the first match.
                                    rsHistorico.MoveLast()
                                End If
                                rsHistorico.MoveNext()
                            End While
                        End If

                        ' An empty description, whether from no match or from no input, stores
                        ' both history columns as null. Otherwise the same text goes to both the
                        ' open and the paid history.
                        If descefinitivaHislanc <> String.Empty Then
                            parcProcInfo.HistLanc_Proc = descefinitivaHislanc
                            parcProcInfo.HistLancPago_Proc = descefinitivaHislanc
                        Else
                            parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.HistLanc_Proc)
                            parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.HistLancPago_Proc)
                        End If

                        ' The financial movement category comes from the request, and a blank
                        ' value is stored as null.
                        If (String.IsNullOrEmpty(dadosProcesso.CategoriaMovimentacaoFinanceira)) Then
                            parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.CategMovFin_Proc)
                        Else
                            parcProcInfo.CategMovFin_Proc = dadosProcesso.CategoriaMovimentacaoFinanceira
                        End If

                        ' The agreement lookup needs the site's payment account. Without one the
                        ' agreement column is null.
                        If (String.IsNullOrEmpty(obras.ContaBancoPg_obr())) Then
                            parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.ConvenioConta_Proc)
                        Else
                            ' Looks up a payment-type ('P') agreement for the site's company, bank
                            ' number and account. Single quotes in the account are doubled so the
                            ' text literal stays well-formed. The bank number is inserted without
                            ' quotes.
                            Dim sqlcnt = "SELECT Convenio_cnv FROM Convenio " & vbNewLine &
                             $"WHERE Empresa_cnv = {obras.Empresa_obr}" & vbNewLine &
                             "And Tipo_cnv = 'P'" & vbNewLine &
                             $"And Banco_cnv = {obras.NumeroBancoPg_obr}  " & vbNewLine &
                             $"And Conta_cnv = '{Replace(obras.ContaBancoPg_obr, "'", "''")}'"

                            ' The rsHistorico variable is reused here to hold the agreement query
                            ' result.
                            rsHistorico = pessoas.ExecuteSql(sqlcnt, Nothing, adCmdText, 0)

                            ' BOF on a freshly opened recordset means it returned no rows, so the
                            ' agreement is null. Otherwise the first row's Convenio_cnv is used.
                            If (rsHistorico.BOF) Then
                                parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.ConvenioConta_Proc)
                            Else
                                parcProcInfo.ConvenioConta_Proc = rsHistorico.Fields("Convenio_cnv").Value
                            End If
                        End If

                        ' Boleto status was set only for extension processes above. For every
                        ' other type it is stored as null.
                        If (dadosProcesso.TipoProcesso <> Comp.TipoProcesso.Prorrogacao_Parcela) Then
                            parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.StatusBoleto_Proc)
                        End If

                        ' Flags, correction data and confirmation or observation fields start
                        ' empty or false for a new installment.
                        parcProcInfo.EnviadoComoRiscoSacado_proc() = False
                        parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.DataInicioCorrecao_Proc)
                        parcProcInfo.SetColumnNull(parcProcInfo.ColumnNames.IndiceReajuste_proc)
                        parcProcInfo.UsrConfDt_Proc = String.Empty
                        parcProcInfo.UsrConfVl_Proc = String.Empty
                        parcProcInfo.UsrConfQdade_Proc = String.Empty
                        parcProcInfo.UsrConfEmiss_Proc = String.Empty
                        parcProcInfo.Conf_Proc = String.Empty
                        parcProcInfo.ObsEntreg_Proc = String.Empty
                        parcProcInfo.ObsPag_Proc = String.Empty
                        ' Builds the delivery address from the site's street, district, city,
                        ' state and postal code, cut to at most 150 characters by Left. A longer
                        ' combined text loses everything past character 150.
                        parcProcInfo.EndEntr_Proc = Left(obras.EnderEntr_obr() + ", " + obras.SetorEntr_obr() + " " + obras.CidEntr_obr() + "-  " + obras.UfEntr_obr() + ", CEP:   " + obras.CepEntr_obr(), 150)
                        parcelasProcesso.Add(parcProcInfo)
                        ' Incremented after the row is added, so the next installment gets the
                        ' next number.
                        numeroParcela = numeroParcela + 1
                    Next
                End If
            End If
            Return parcelasProcesso

        Catch ex As Exception
            ' Rethrows without wrapping, keeping the original exception and stack trace for the
            ' caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one ItensProcessoPagamento per input item. Each holds the item row plus any planning
    ''' links, contract additions and stock row derived from that item. Returns an empty list when
    ''' itensProc is Nothing.
    ''' </summary>
    Private Function PreencherInfoItensProc(itensProc As List(Of ItensProcessoSimplificado), desconto As List(Of AcrescDesc_ProcInfo), processoPgto As DTOProcessoPgtoSimplificado) As List(Of ItensProcessoPagamento)
        Try
            Dim itens_ProcInfo As Itens_ProcInfo = New Itens_ProcInfo
            Dim itProcSIVinculoPL As ItemProcSIInfo = New ItemProcSIInfo
            Dim itensProcesso As ItensProcessoPagamento = New ItensProcessoPagamento
            Dim listItensProcPgto As List(Of ItensProcessoPagamento) = New List(Of ItensProcessoPagamento)
            Dim insumos As Insumos
            Dim insumosGeral As InsumosGeral = New InsumosGeral
            Dim strSql As Text.StringBuilder = New Text.StringBuilder
            Dim rsBusca As Recordset = New Recordset()
            Dim buscaFEstoque As FEstoqueInfo
            Dim buscaPlanejamento As GerPlanejamento = New GerPlanejamento
            Dim convUnid As GerConversaoUnid = New GerConversaoUnid
            Dim vlComPorPlanejamento As Double
            Dim qtdeComPorPlanejamento As Double
            Dim buscaContratoPl As ContratoPl = New ContratoPl
            Dim adContratoSIInfo As AdContSiInfo
            Dim casaDecimal As CasaDecimal = New CasaDecimal
            Dim configSistema As GerConfiguracoesUAU = New GerConfiguracoesUAU

            If Not (IsNothing(itensProc)) Then

                ' Decimal-place settings for quantity and price are read once and used by the unit
                ' conversions below.
                casaDecimal = configSistema.ObterConfiguracaoDeCasasDecimais()

                ' The contract planning row is loaded only when the process has a contract number.
                ' Contract additions are created only when this lookup has rows. Single quotes in
                ' the site code are doubled before the value goes into the SQL.
                If (processoPgto.NumeroContrato() <> 0) Then
                    buscaContratoPl.loadDefaultView(String.Format("SELECT * FROM ContratoPl WHERE Empresa_ContPl = {0} AND Obra_ContPl = '{1}'  AND CodCont_ContPl = {2} ", processoPgto.Empresa, Replace(processoPgto.Obra, "'", "''"), processoPgto.NumeroContrato))
                End If

                For Each ItemProcesso As ItensProcessoSimplificado In itensProc
                    ' A new row object is created for each item, so each list entry owns its own
                    ' data and its own child collections.
                    itens_ProcInfo = New Itens_ProcInfo
                    itensProcesso = New ItensProcessoPagamento
                    itens_ProcInfo.Empresa_item = processoPgto.Empresa
                    itens_ProcInfo.ObraProc_Item = processoPgto.Obra
                    itens_ProcInfo.CodInsProc_Item = ItemProcesso.CodItem()
                    ' The item's quote number is a fixed -2. The stock row below uses the same
                    ' value for NumCot_Est.
                    itens_ProcInfo.NumCotProc_Item = -2
                    ' Quantity, difference value and unit price are taken straight from the
                    ' request item.
                    itens_ProcInfo.QtdeProc_Item = ItemProcesso.Quantidade
                    itens_ProcInfo.ValDiferenca_Item = Convert.ToDouble(ItemProcesso.ValDiferenca)
                    itens_ProcInfo.ValUnitProc_Item = ItemProcesso.Preco()

                    ' Cap, category and unit are first taken from the request. Blank values are
                    ' stored as null and may be filled from the catalogue further down.
                    If String.IsNullOrEmpty(ItemProcesso.Cap()) Then
                        itens_ProcInfo.SetColumnNull(itens_ProcInfo.ColumnNames.CapInsProc_Item)
                    Else
                        itens_ProcInfo.CapInsProc_Item = ItemProcesso.Cap
                    End If

                    If String.IsNullOrEmpty(ItemProcesso.CategoriaMovimentacaoFinanceira()) Then
                        itens_ProcInfo.SetColumnNull(itens_ProcInfo.ColumnNames.CategMovFin_Item)
                    Else
                        itens_ProcInfo.CategMovFin_Item = ItemProcesso.CategoriaMovimentacaoFinanceira
                    End If

                    If String.IsNullOrEmpty(ItemProcesso.Unidade) Then
                        itens_ProcInfo.SetColumnNull(itens_ProcInfo.ColumnNames.UnidProc_Item)
                    Else
                        itens_ProcInfo.UnidProc_Item = ItemProcesso.Unidade
                    End If

                    ' Buscar informações quando o item for de insuo ou composição limpando o objeto antes
                    strSql.Clear()
                    ' Searches the item code in both general inputs and compositions, joining each
                    ' to its default unit. Only the first returned row is used below, so a code
                    ' found in inputs takes precedence over a composition with the same code.
                    strSql.AppendLine($"SELECT Cod_ins As CompIns,Descr_ins As Descricao,CodUn_UnIns As CodUnidade,Cap_Ins As Cap,CategMovFin_ins As CategMovFin
                                       FROM InsumosGeral
                                          LEFT JOIN UnidInsumoGeral
                                           ON  Cod_Ins = CodIns_UnIns
                                             AND Padrao_UnIns = 1
                                       WHERE  Cod_ins = '{Replace(ItemProcesso.CodItem, "'", "''")}'
                                  UNION ALL
	                               SELECT Cod_comp As CompIns,Descr_comp As Descricao,Unid_comp As CodUnidade,Cap_Comp As Cap,CategMovFin_comp As CategMovFin
                                       FROM Composicoes
                                          LEFT JOIN UnidInsumoGeral
                                             ON  Cod_comp = CodIns_UnIns
                                             AND Padrao_UnIns = 1
		                                    LEFT JOIN InsumosGeral
		                                        ON Cod_comp = Cod_ins
                                        WHERE  Cod_comp = '{Replace(ItemProcesso.CodItem, "'", "''")}'")


                    rsBusca = insumosGeral.LoadSqlRecordset(strSql.ToString, Nothing, _fdoCmdText)

                    If (Not rsBusca.EOF) Then

                        ' Se a informações não estão preenchidas no Invoice, usar as de Insumo e Composição
                        If (Not String.IsNullOrEmpty(rsBusca.Fields("CodUnidade").Value.ToString()) And String.IsNullOrEmpty(ItemProcesso.Unidade)) Then
                            itens_ProcInfo.UnidProc_Item = rsBusca.Fields("CodUnidade").Value.ToString()
                        End If

                        If (Not String.IsNullOrEmpty(rsBusca.Fields("Cap").Value.ToString()) And String.IsNullOrEmpty(ItemProcesso.Cap)) Then
                            itens_ProcInfo.CapInsProc_Item = rsBusca.Fields("Cap").Value.ToString()
                        End If

                        If (Not String.IsNullOrEmpty(rsBusca.Fields("CategMovFin").Value.ToString()) And String.IsNullOrEmpty(ItemProcesso.CategoriaMovimentacaoFinanceira)) Then
                            itens_ProcInfo.CategMovFin_Item = rsBusca.Fields("CategMovFin").Value.ToString()
                        End If

                    End If

                    ' The process-level item type is copied onto every item.
                    itensProcesso.tipoItem = processoPgto.TipoItem()
                    itensProcesso.Itens_proc = itens_ProcInfo

                    'Desconto por item não pode vir do processo de pagamento, para não replicar valores

                    If Not (IsNothing(ItemProcesso.VinculoPL)) Then
                        ' Each planning link becomes one ItemProcSIInfo under this item. The first
                        ' day of the planning month is used as its month key.
                        For Each vinculoItemProcesso As VinculoPLSimplificado In ItemProcesso.VinculoPL
                            itProcSIVinculoPL = New ItemProcSIInfo
                            itProcSIVinculoPL.Empresa_itsi = processoPgto.Empresa
                            itProcSIVinculoPL.Obra_itsi = processoPgto.Obra
                            itProcSIVinculoPL.InsumoProc_itsi = ItemProcesso.CodItem
                            itProcSIVinculoPL.InsumoPL_itsi = vinculoItemProcesso.Insumo
                            ' The month is stored as text starting on day 01. A planning month of
                            ' 03 gives "01/03/" followed by the year.
                            itProcSIVinculoPL.PLMes_itsi = "01/" & vinculoItemProcesso.MesPlanejamento.ToString("MM/yyyy")
                            itProcSIVinculoPL.Qtde_itsi = vinculoItemProcesso.Quantidade

                            ' Non-contract processes, and contract processes whose link names a
                            ' product above 0, take item, product, contract and service straight
                            ' from the link. Contract processes without a product look them up in
                            ' the site's input-composition table for that month.
                            If (processoPgto.TipoProcesso() <> TipoProcesso.Contrato OrElse
                                (processoPgto.TipoProcesso() = TipoProcesso.Contrato AndAlso vinculoItemProcesso.CodigoProduto > 0)) Then

                                itProcSIVinculoPL.Item_itsi = vinculoItemProcesso.Item
                                itProcSIVinculoPL.Prod_itsi = vinculoItemProcesso.CodigoProduto
                                itProcSIVinculoPL.Contrato_itsi = vinculoItemProcesso.Contrato
                                itProcSIVinculoPL.Comp_itsi = vinculoItemProcesso.Servico
                            Else

                                strSql.Clear()
                                strSql.AppendLine("SELECT CompIns.Item_cins, CompIns.Prod_cins, CompIns.Contrato_cins,")
                                strSql.AppendLine("       CompIns.Comp_cins")
                                strSql.AppendLine("FROM   Insumos")
                                strSql.AppendLine("       INNER JOIN CompIns")
                                strSql.AppendLine("            ON  CompIns.Ins_cins = Insumos.Cod_ins")
                                strSql.AppendLine("            AND CompIns.Empresa_cins = Insumos.Empresa_ins")
                                strSql.AppendLine("            AND CompIns.Obra_cins = Insumos.Obra_ins")
                                strSql.AppendLine($"WHERE  Cod_ins = '{Replace(vinculoItemProcesso.Insumo, "'", "''")}'")
                                strSql.AppendLine($"       AND Empresa_ins = {processoPgto.Empresa}")
                                strSql.AppendLine($"       AND Obra_ins = '{Replace(processoPgto.Obra, "'", "''")}'")
                                ' The planning month is written in month/day/year order for this
                                ' query.
                                strSql.AppendLine($"       AND Mes_cins = '{itProcSIVinculoPL.PLMes_itsi.ToString("MM/dd/yyyy")}'")

                                rsBusca = insumosGeral.LoadSqlRecordset(strSql.ToString, Nothing, _fdoCmdText)

                                ' When no composition row matches, the four link columns are left
                                ' unset. Blank values in a matching row are stored as null.
                                If (Not rsBusca.EOF) Then
                                    If (String.IsNullOrEmpty(rsBusca.Fields("Item_cins").Value.ToString())) Then
                                        itProcSIVinculoPL.SetColumnNull(itProcSIVinculoPL.ColumnNames.Item_itsi)
                                    Else
                                        itProcSIVinculoPL.Item_itsi = rsBusca.Fields("Item_cins").Value.ToString()
                                    End If
                                    If (String.IsNullOrEmpty(rsBusca.Fields("Prod_cins").Value.ToString())) Then
                                        itProcSIVinculoPL.SetColumnNull(itProcSIVinculoPL.ColumnNames.Prod_itsi)
                                    Else
                                        itProcSIVinculoPL.Prod_itsi = rsBusca.Fields("Prod_cins").Value.ToString()
                                    End If
                                    If (String.IsNullOrEmpty(rsBusca.Fields("Contrato_cins").Value.ToString())) Then
                                        itProcSIVinculoPL.SetColumnNull(itProcSIVinculoPL.ColumnNames.Contrato_itsi)
                                    Else
                                        itProcSIVinculoPL.Contrato_itsi = rsBusca.Fields("Contrato_cins").Value.ToString()
                                    End If
                                    If (String.IsNullOrEmpty(rsBusca.Fields("Comp_cins").Value.ToString())) Then
                                        itProcSIVinculoPL.SetColumnNull(itProcSIVinculoPL.ColumnNames.Comp_itsi)
                                    Else
                                        itProcSIVinculoPL.Comp_itsi = rsBusca.Fields("Comp_cins").Value.ToString()
                                    End If
                                End If
                            End If

                            ' Reads the planned input for the link to decide whether its quantity
                            ' and price must be converted.
                            insumos = buscaPlanejamento.ConsultarInsumosPorChave(processoPgto.Empresa(), processoPgto.Obra, vinculoItemProcesso.Insumo)

                            'Tratamento de Qtde e Valor Unitario para itens de multipla unidade
                            If (Not insumos.DefaultView.EOF()) Then

                                'Se Multiplas unidades
                                If (insumos.G1G2_ins = 1) Then
                                    'Caso a unidade do insumo no invoice for diferente da unidade do insumo 1 verifica a possibilidade de conversão
                                    If (ItemProcesso.Unidade <> insumos.Unid_ins()) Then
                                        ' The converted results are then read from
                                        ' qtdeComPorPlanejamento and vlComPorPlanejamento. These
                                        ' variables are shared across all links, so they are only
                                        ' read after both conversions succeed.
                                        If (convUnid.Converter(Comp.TipoMedida.Quantidade, vinculoItemProcesso.Quantidade, qtdeComPorPlanejamento, ItemProcesso.Unidade, insumos.Unid_ins, casaDecimal.Qtde, False, True, "", "")) AndAlso
                                           convUnid.Converter(Comp.TipoMedida.Preco, ItemProcesso.Preco, vlComPorPlanejamento, ItemProcesso.Unidade, insumos.Unid_ins, casaDecimal.Preco, False, True, "", "") Then
                                            itProcSIVinculoPL.Preco_itsi = vlComPorPlanejamento
                                            ' The converted quantity is stored as its absolute
                                            ' value. A conversion result of -5 is stored as 5.
                                            itProcSIVinculoPL.Qtde_itsi = Math.Abs(qtdeComPorPlanejamento)
                                        Else
                                            ' If either conversion fails, the link's own quantity
                                            ' and price are kept unchanged.
                                            itProcSIVinculoPL.Qtde_itsi = vinculoItemProcesso.Quantidade
                                            itProcSIVinculoPL.Preco_itsi = vinculoItemProcesso.Preco
                                        End If
                                    Else
                                        'Caso a unidade do insumo no invoice seja igual a unidade do insumo 1 integra o valor em colar e qtde da planilha pode ser o valor negativo de uma compensação
                                        itProcSIVinculoPL.Preco_itsi = ItemProcesso.Preco
                                        ' With the same unit, the price comes from the request
                                        ' item while the quantity stays the link's own. That
                                        ' quantity may be negative for a compensation.
                                        itProcSIVinculoPL.Qtde_itsi = vinculoItemProcesso.Quantidade
                                    End If
                                Else
                                    ' Without multiple units, or when the planned input is not
                                    ' found, the link's quantity and price are used as given.
                                    itProcSIVinculoPL.Qtde_itsi = vinculoItemProcesso.Quantidade
                                    itProcSIVinculoPL.Preco_itsi = vinculoItemProcesso.Preco
                                End If
                            Else
                                itProcSIVinculoPL.Qtde_itsi = vinculoItemProcesso.Quantidade
                                itProcSIVinculoPL.Preco_itsi = vinculoItemProcesso.Preco
                            End If

                            ' Percentages, discounts, surcharges and excluded-installment values
                            ' start at zero, so discounts are never copied from the process onto
                            ' each link.
                            itProcSIVinculoPL.Porc_itsi = 0
                            itProcSIVinculoPL.ValDesconto_itsi = 0
                            itProcSIVinculoPL.ValAcrescimo_itsi = 0
                            itProcSIVinculoPL.ValParcelaExcluida_itsi = 0
                            itProcSIVinculoPL.PorcItem_itsi = 0

                            itensProcesso.AdicionarItemProcSI(itProcSIVinculoPL)

                            'Inclusão de Adcontrato
                            If buscaContratoPl.RowCount <> 0 Then
                                adContratoSIInfo = New AdContSiInfo
                                adContratoSIInfo.Empresa_AdSi = processoPgto.Empresa
                                adContratoSIInfo.Obra_AdSi = processoPgto.Obra
                                ' The process and addition numbers start at 0 here.
                                adContratoSIInfo.NumProc_AdSi = 0
                                adContratoSIInfo.InsumoProc_AdSi = ItemProcesso.CodItem
                                adContratoSIInfo.Item_AdSi = vinculoItemProcesso.Item
                                adContratoSIInfo.Prod_AdSi = vinculoItemProcesso.CodigoProduto
                                adContratoSIInfo.Contrato_AdSi = vinculoItemProcesso.Contrato
                                adContratoSIInfo.Comp_AdSi = vinculoItemProcesso.Servico
                                adContratoSIInfo.InsumoPL_AdSi = vinculoItemProcesso.Insumo
                                adContratoSIInfo.PLMes_AdSi = "01/" & vinculoItemProcesso.MesPlanejamento.ToString("MM/yyyy")
                                adContratoSIInfo.NumContrato_AdSi() = processoPgto.NumeroContrato()
                                adContratoSIInfo.NumAd_AdSi = 0
                                ' The addition price is the link's total, quantity × unit price.
                                ' For example, 4 × 12.5 gives 50.
                                adContratoSIInfo.Preco_AdSi = vinculoItemProcesso.Quantidade * vinculoItemProcesso.Preco

                                ' The contract item number is set only when it is above 0.
                                ' Otherwise the column keeps whatever default the new object has.
                                If (vinculoItemProcesso.NumeroItemContrato > 0) Then

                                    adContratoSIInfo.ItemCont_AdSi = vinculoItemProcesso.NumeroItemContrato
                                End If


                                itensProcesso.AdicionarAdContSi(adContratoSIInfo)
                            End If

                        Next
                    End If

                    '' Request OS 23277
                    If (processoPgto.ControlarEstoque = 1 Or processoPgto.AcompanhaEntrega = 1) Then

                        buscaFEstoque = New FEstoqueInfo()
                        buscaFEstoque.Empresa_est = processoPgto.Empresa()
                        buscaFEstoque.Obra_Est = processoPgto.Obra()
                        buscaFEstoque.NumCot_Est = -2
                        buscaFEstoque.Ins_Est = ItemProcesso.CodItem()
                        ' The registration date is today's short date, formatted with the current
                        ' culture.
                        buscaFEstoque.DataCad_Est = Now.ToString("d")
                        buscaFEstoque.Qtde_Est = ItemProcesso.Quantidade()
                        buscaFEstoque.ValPrecoUnit_Est = ItemProcesso.Preco()
                        buscaFEstoque.Status_Est = 1
                        ' ControlaEst_Est is 1 only when stock control is on. A process that only
                        ' tracks delivery still gets a stock row, with ControlaEst_Est set to 0.
                        buscaFEstoque.ControlaEst_Est = IIf(processoPgto.ControlarEstoque <> 0, 1, 0)
                        buscaFEstoque.NumOC_Est = 0

                        itensProcesso.AdicionarFEstoque(buscaFEstoque)

                    End If

                    ' The item is added after its links, contract additions and stock row, so the
                    ' list entry already holds everything built for it.
                    listItensProcPgto.Add(itensProcesso)
                Next
            End If
            Return listItensProcPgto

        Catch ex As Exception
            ' Rethrows without wrapping, keeping the original exception and stack trace for the
            ' caller.
            Throw
        End Try
    End Function

#End Region

End Class
