' Builds SQL queries that read the data for a sale's installment receipts, its latest maintenance
' entry and its receipt reversals, and sends the first two as webhook events. Each Disparar method
' asks IWebhookUAU, obtained from FabricaServicos, for the webhook registered under its event name
' and returns at once when there is none. Otherwise it runs the matching Consultar query, turns
' the recordset into a named DataTable, and hands that table to IWebhookServicesClientCore.Emitir
' on a background task. The Consultar methods rethrow every database error, while the Disparar
' methods swallow all errors so the calling business process continues. Query values are written
' straight into the SQL text: integers as formatted numbers, strings inside single quotes with
' each quote doubled.
Imports Talledex.UAU.RegrasNegocio
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.DAL
Imports System.Net.Http
Imports System.Linq
Imports System.Xml.Serialization
Imports System.Text
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports Talledex.UAU.Repositorio
Imports System.Threading
Imports System.Web
Imports Talledex.UAU.Comp.DTO
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Interfaces.Infra.Webhook
Imports System.ServiceModel.Description
Imports Talledex.UAU.Comp.DTO.Seguranca
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Seguranca

Partial Public Class GerVenda

    ''' <summary>
    ''' Reads one received installment of a proposal, identified by company, obra, proposal number,
    ''' installment number, general installment number and installment type, through
    ''' Vendas.LoadSqlRecordset. It is declared without a return type, so it returns Object;
    ''' DispararWebhookRecebimentoParcela assigns the result to a UAUADODB.Recordset.
    ''' </summary>
    Public Function ConsultarRecebimentoParcelaPropostaWebhook(empresa As Integer, obra As String, numProposta As Integer, numParcela As Integer, numParcGer As Integer, tipoParcela As String)

        Try

            Dim strSQL As New System.Text.StringBuilder
            Dim oVendas As Vendas = New Vendas()
            Dim rs As New UAUADODB.Recordset

            With strSQL
                ' DISTINCT merges rows that the one-to-many joins repeat with identical values.
                ' Rows that differ in any selected column stay separate: a proposal with two items
                ' on different units gives two rows that differ only in the unit identifier.
                .AppendLine("SELECT DISTINCT ")
                .AppendLine("PropostaRecebePgto.Empresa_prpg AS Empresa, ")
                .AppendLine("PropostaVenda.Obra_pven AS Obra, ")
                .AppendLine("PropostaParcelaRecebida.NumProp_ppr AS NumeroProposta, ")
                .AppendLine("UnidadePer.Identificador_unid As IdentificarUnidade, ")
                .AppendLine("PropostaVenda.DataProposta_pven As DataProposta, ")
                .AppendLine("PropostaParcelaRecebida.NumeroBanco_ppr AS NumeroBanco, ")
                .AppendLine("PropostaParcelaRecebida.ContaBanco_ppr AS ContaBanco, ")
                ' The payee is the alternate remittance company when one is set, otherwise the
                ' billing parameter's own company: EmpAlterRemessa_pcb = 5 with Empresa_pcb = 1
                ' gives 5, and a NULL EmpAlterRemessa_pcb gives 1.
                .AppendLine("CASE ")
                .AppendLine("    WHEN ParametroCobranca.EmpAlterRemessa_pcb IS NOT NULL THEN ParametroCobranca.EmpAlterRemessa_pcb ")
                .AppendLine("    ELSE ParametroCobranca.Empresa_pcb ")
                .AppendLine("END AS Cedente, ")
                .AppendLine("ParametroCobranca.CarteiraCbc_pcb AS Carteira, ")
                .AppendLine("PropostaRecebePgto.Cliente_prpg AS CodigoCliente, ")
                .AppendLine("Pessoas.nome_pes AS NomeCliente, ")
                ' Parcelas is LEFT JOINed, so when no Parcelas row matches the installment type,
                ' both operands are NULL and TipoParcela comes out NULL.
                .AppendLine("Parcelas.Tipo_par + ' - ' + Parcelas.Descricao_par AS TipoParcela, ")
                .AppendLine("PropostaParcelaRecebida.NumParc_ppr AS NumeroParcela, ")
                .AppendLine("PropostaParcelaRecebida.NumParcGer_ppr AS NumeroParcelaGeral, ")
                ' The CASE has no ELSE, so any code other than C, B, D, E or T, or a NULL code,
                ' gives a NULL TipoRecebimento.
                .AppendLine("CASE PropostaRecebePgto.Tipo_prpg ")
                .AppendLine("    WHEN 'C' THEN 'C - Cheque' ")
                .AppendLine("    WHEN 'B' THEN 'B - Bens' ")
                .AppendLine("    WHEN 'D' THEN 'D - Dinheiro' ")
                .AppendLine("    WHEN 'E' THEN 'E - Crédito Eletrônico' ")
                .AppendLine("    WHEN 'T' THEN 'T - Cartão' ")
                .AppendLine("END AS TipoRecebimento, ")
                .AppendLine("Adquirentes.Num_adq AS NumeroAdquirente, ")
                .AppendLine("PropostaRecebePgtoCartao.NumTerminal_prpc AS NumeroTerminal, ")
                .AppendLine("PropostaRecebePgtoCartao.CodAutorizacao_prpc AS CodigoAutorizacao, ")
                .AppendLine("PropostaParcelaRecebida.Valor_ppr AS ValorParcelaRecebida, ")
                .AppendLine("PropostaParcelaRecebida.EParte_ppr AS RecebimentoParcial, ")
                .AppendLine("PropostaParcelaRecebida.Data_ppr DataRecebimentoParcela, ")
                .AppendLine("PropostaParcelaRecebida.User_ppr AS ResponsavelRecebimento, ")
                .AppendLine("PropostaRecebePgtoCartao.Modalidade_prpc AS ModalidadeRecebimento, ")
                .AppendLine("PropostaRecebePgtoCartao.TotalParcelas_prpc AS NumeroParcelasCartao ")
                .AppendLine("FROM PropostaRecebePgto ")
                .AppendLine(" INNER JOIN PropostaParcelaRecebida ON PropostaParcelaRecebida.NumReceb_ppr = PropostaRecebePgto.NumReceb_prpg ")
                .AppendLine(" INNER JOIN Pessoas ON PropostaRecebePgto.Cliente_prpg = Pessoas.Cod_Pes ")
                .AppendLine(" INNER JOIN Empresas ON PropostaRecebePgto.Empresa_prpg = Empresas.Codigo_emp ")
                ' INNER JOINs require the payment to have a received installment, a person and a
                ' company. Card details come through LEFT JOINs, so cash, cheque and other
                ' non-card payments still return a row, with NULL card columns.
                .AppendLine("  LEFT JOIN PropostaRecebePgtoCartao ON PropostaRecebePgtoCartao.NumPrpg_prpc = PropostaRecebePgto.Num_prpg ")
                ' The acquirer is reached through the chain terminal, establishment, acquirer. A
                ' missing link anywhere in that chain leaves NumeroAdquirente NULL without
                ' dropping the row.
                .AppendLine("  LEFT JOIN TerminaisPgto ON TerminaisPgto.Num_ter = PropostaRecebePgtoCartao.NumTerminal_prpc ")
                .AppendLine("  LEFT JOIN Estabelecimentos ON Estabelecimentos.Num_est = TerminaisPgto.NumEst_ter ")
                .AppendLine("  LEFT JOIN Adquirentes ON Adquirentes.Num_adq = Estabelecimentos.NumAdq_est ")
                ' No column from RecebePgtoDiv or PropostaRecebePgtoDiv is selected. Because these
                ' are LEFT JOINs they cannot remove rows, and any extra matches they add are
                ' merged by DISTINCT.
                .AppendLine("  LEFT JOIN RecebePgtoDiv ON RecebePgtoDiv.NumReceb_Rpd= PropostaParcelaRecebida.NumReceb_ppr ")
                .AppendLine("                         AND RecebePgtoDiv.NumParc_Rpd = PropostaParcelaRecebida.NumParc_ppr ")
                .AppendLine("                         AND RecebePgtoDiv.NumParcGer_Rpd = PropostaParcelaRecebida.NumParcGer_ppr ")
                .AppendLine("  LEFT JOIN PropostaRecebePgtoDiv ON PropostaRecebePgtoDiv.NumPpr_rpd = PropostaParcelaRecebida.Num_ppr ")
                .AppendLine("                                 AND PropostaRecebePgtoDiv.NumPrpg_rpd= PropostaRecebePgto.Num_prpg ")
                ' PropostaItens is an INNER JOIN, so a proposal without items returns no row.
                ' UnidadePer is LEFT JOINed, so an item without a unit keeps its row with a NULL
                ' identifier.
                .AppendLine(" INNER JOIN PropostaItens ON PropostaItens.NumProp_pit = PropostaParcelaRecebida.NumProp_ppr ")
                .AppendLine("  LEFT JOIN UnidadePer ON PropostaItens.Empresa_pit = UnidadePer.Empresa_unid ")
                .AppendLine("                      AND PropostaItens.Prod_pit = UnidadePer.Prod_unid ")
                .AppendLine("                      AND PropostaItens.NumPer_pit = UnidadePer.NumPer_unid ")
                .AppendLine(" INNER JOIN PropostaVenda ON PropostaVenda.NumProp_pven = PropostaParcelaRecebida.NumProp_ppr ")
                ' ParametroCobranca is an INNER JOIN here. A proposal whose billing parameter pair
                ' (Empresa_pven, NumPcb_pven) has no match yields an empty recordset, and in that
                ' case no webhook is emitted.
                .AppendLine(" INNER JOIN ParametroCobranca ON ParametroCobranca.Empresa_pcb = PropostaVenda.Empresa_pven ")
                .AppendLine("                             AND ParametroCobranca.Num_pcb = PropostaVenda.NumPcb_pven ")
                .AppendLine("  LEFT JOIN Parcelas ON Parcelas.Tipo_par = PropostaParcelaRecebida.Tipo_ppr ")
                ' The filter columns are unqualified and resolve by their table suffix: _prpg on
                ' PropostaRecebePgto, _pven on PropostaVenda, _ppr on PropostaParcelaRecebida.
                ' Strings have each quote doubled, so the obra A'B becomes 'A''B'.
                .AppendLine(String.Format(" WHERE Empresa_prpg = {0} ", empresa))
                .AppendLine(String.Format("   AND Obra_pven = '{0}' ", Replace(obra, "'", "''")))
                .AppendLine(String.Format("   AND NumProp_ppr = {0} ", numProposta))
                .AppendLine(String.Format("   AND NumParc_ppr = {0} ", numParcela))
                .AppendLine(String.Format("   AND NumParcGer_ppr = {0} ", numParcGer))
                .AppendLine(String.Format("   AND Tipo_ppr = '{0}' ", Replace(tipoParcela, "'", "''")))
            End With

            ' Assigning to the function name sets the return value. The recordset is returned as
            ' loaded, without checking how many rows it has.
            ConsultarRecebimentoParcelaPropostaWebhook = oVendas.LoadSqlRecordset(strSQL.ToString())

        Catch ex As Exception
            ' The bare Throw rethrows the original exception with its stack trace.
            ' DispararWebhookRecebimentoParcela is the caller that catches it.
            Throw
        End Try

    End Function


    ''' <summary>
    ''' The sale counterpart of the proposal query. It takes its parameters in the same order, so
    ''' DispararWebhookRecebimentoParcela can call either one with identical arguments.
    ''' </summary>
    Public Function ConsultarRecebimentoParcelaVendaWebhook(empresa As Integer, obra As String, numVenda As Integer, numParcela As Integer, numParcGer As Integer, tipoParcela As String)

        Try

            Dim strSQL As New System.Text.StringBuilder
            Dim oVendas As Vendas = New Vendas()
            Dim rs As New UAUADODB.Recordset

            With strSQL
                .AppendLine("SELECT DISTINCT ")
                .AppendLine("Recebidas.Empresa_rec AS Empresa, ")
                .AppendLine("Recebidas.Obra_Rec AS Obra, ")
                .AppendLine("Recebidas.NumVend_Rec AS NumeroVenda, ")
                ' Column names differ between the two receipt queries: IdetificadorUnidade,
                ' DataVenda and DataRecebimento here, against IdentificarUnidade, DataProposta and
                ' DataRecebimentoParcela in the proposal query. The shape of the webhook payload
                ' therefore depends on tipoBoleto.
                .AppendLine("UnidadePer.Identificador_unid AS IdetificadorUnidade, ")
                .AppendLine("VendasRecebidas.Data_VRec AS DataVenda, ")
                .AppendLine("Recebidas.Data_Rec AS DataRecebimento, ")
                .AppendLine("RecebePgto.BancoDep_Rpg AS BancoDeposito, ")
                .AppendLine("RecebePgto.ContaDep_Rpg AS ContaDeposito, ")
                .AppendLine("CASE ")
                .AppendLine("    WHEN ParametroCobranca.EmpAlterRemessa_pcb IS NOT NULL THEN ParametroCobranca.EmpAlterRemessa_pcb ")
                .AppendLine("    ELSE ParametroCobranca.Empresa_pcb ")
                .AppendLine("END AS Cedente, ")
                .AppendLine("ParametroCobranca.CarteiraCbc_pcb AS Carteira, ")
                .AppendLine("Recebidas.Cliente_Rec AS CodigoCliente, ")
                .AppendLine("Pessoas.nome_pes AS NomeCliente, ")
                .AppendLine("Parcelas.Tipo_par + ' - ' +  Parcelas.Descricao_par AS TipoParcela, ")
                .AppendLine("Recebidas.NumParc_Rec NumeroParcela, ")
                .AppendLine("Recebidas.NumParcGer_Rec NumeroParcelaGeral, ")
                ' The payment type comes from the division row, RecebePgtoDiv.TipoRpg_Rpd, whereas
                ' the proposal query takes it from PropostaRecebePgto.Tipo_prpg. Unlisted codes
                ' give NULL.
                .AppendLine("CASE RecebePgtoDiv.TipoRpg_Rpd ")
                .AppendLine("    WHEN 'C' THEN 'C - Cheque' ")
                .AppendLine("    WHEN 'B' THEN 'B - Bens' ")
                .AppendLine("    WHEN 'D' THEN 'D - Dinheiro' ")
                .AppendLine("    WHEN 'E' THEN 'E - Crédito Eletrônico' ")
                .AppendLine("    WHEN 'T' THEN 'T - Cartão' ")
                .AppendLine("END AS TipoRecebimento, ")
                .AppendLine("Adquirentes.Num_adq AS NumeroAdquirente, ")
                .AppendLine("RecebePgtoCartao.NumTerminal_rpc AS NumeroTerminal, ")
                .AppendLine("RecebePgtoCartao.CodAutorizacao_rpc AS CodigoAutorizacao, ")
                ' The value is RecebePgto.Valor_Rpg, the payment record's amount, while the
                ' proposal query reports PropostaParcelaRecebida.Valor_ppr.
                .AppendLine("RecebePgto.Valor_Rpg AS ValorParcelaRecebida, ")
                .AppendLine("Recebidas.EParte_Rec AS RecebimentoParcial, ")
                .AppendLine("Recebidas.User_Rec AS ResponsavelRecebimento, ")
                .AppendLine("RecebePgtoCartao.Modalidade_rpc AS ModalidadeRecebimento, ")
                .AppendLine("RecebePgtoCartao.TotalParcelas_rpc AS NumeroParcelasCartao ")
                .AppendLine("  FROM RecebePgto ")
                .AppendLine("  INNER JOIN Pessoas ON RecebePgto.Cliente_Rpg = Pessoas.Cod_Pes ")
                .AppendLine("  INNER JOIN Empresas ON RecebePgto.Empresa_rpg = Empresas.Codigo_emp ")
                ' The card row must match all four payment keys (company, receipt number, type and
                ' count number) for its terminal, authorization and modality to appear.
                .AppendLine("   LEFT JOIN RecebePgtoCartao ON  RecebePgtoCartao.Empresa_rpc  = RecebePgto.Empresa_rpg ")
                .AppendLine("                             AND RecebePgtoCartao.NumReceb_rpc = RecebePgto.NumReceb_Rpg ")
                .AppendLine("                             AND RecebePgtoCartao.Tipo_rpc     = RecebePgto.Tipo_Rpg ")
                .AppendLine("                             AND RecebePgtoCartao.NumCont_rpc  = RecebePgto.NumCont_Rpg ")
                .AppendLine("   LEFT JOIN TerminaisPgto ON TerminaisPgto.Num_ter = RecebePgtoCartao.NumTerminal_rpc ")
                .AppendLine("   LEFT JOIN Estabelecimentos ON Estabelecimentos.Num_est = TerminaisPgto.NumEst_ter ")
                .AppendLine("   LEFT JOIN Adquirentes ON Adquirentes.Num_adq = Estabelecimentos.NumAdq_est ")
                ' The INNER JOIN to RecebePgtoDiv on the four payment keys, followed by the INNER
                ' JOIN to Recebidas on seven keys, ties each payment to the exact installment it
                ' paid. Payments without a division row or a matching installment are excluded.
                .AppendLine("  INNER JOIN RecebePgtoDiv ON  RecebePgtoDiv.Empresa_Rpd  = RecebePgto.Empresa_rpg ")
                .AppendLine("                          AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg ")
                .AppendLine("                          AND RecebePgtoDiv.TipoRpg_Rpd  = RecebePgto.Tipo_Rpg ")
                .AppendLine("                          AND RecebePgtoDiv.NumCont_Rpd  = RecebePgto.NumCont_Rpg ")
                .AppendLine("  INNER JOIN Recebidas ON  Recebidas.Empresa_rec    = RecebePgtoDiv.Empresa_Rpd ")
                .AppendLine("                      AND Recebidas.Obra_Rec       = RecebePgtoDiv.Obra_Rpd ")
                .AppendLine("                      AND Recebidas.NumVend_Rec    = RecebePgtoDiv.NumVend_Rpd ")
                .AppendLine("                      AND Recebidas.NumParc_Rec    = RecebePgtoDiv.NumParc_Rpd ")
                .AppendLine("                      AND Recebidas.NumParcGer_Rec = RecebePgtoDiv.NumParcGer_Rpd ")
                .AppendLine("                      AND Recebidas.Tipo_Rec       = RecebePgtoDiv.Tipo_Rpd ")
                .AppendLine("                      AND Recebidas.ParcType_Rec   = RecebePgtoDiv.ParcType_Rpd ")
                ' ItensRecebidas is an INNER JOIN on company, obra and sale, so a sale without
                ' items returns nothing. A sale with several items returns one row per distinct
                ' unit identifier.
                .AppendLine("  INNER JOIN ItensRecebidas ON ItensRecebidas.Empresa_itr = RecebePgtoDiv.Empresa_Rpd ")
                .AppendLine("                           AND ItensRecebidas.Obra_Itr = RecebePgtoDiv.Obra_Rpd ")
                .AppendLine("                           AND ItensRecebidas.NumVend_Itr = RecebePgtoDiv.NumVend_Rpd ")
                .AppendLine("   LEFT JOIN UnidadePer ON ItensRecebidas.Empresa_itr = UnidadePer.Empresa_unid ")
                .AppendLine("                       AND ItensRecebidas.Obra_Itr = UnidadePer.Obra_unid ")
                .AppendLine("                       AND ItensRecebidas.Produto_Itr = UnidadePer.Prod_unid ")
                .AppendLine("                       AND ItensRecebidas.CodPerson_Itr = UnidadePer.NumPer_unid ")
                ' VendasRecebidas is optional, so DataVenda is NULL when the sale has no row
                ' there.
                .AppendLine("   LEFT JOIN VendasRecebidas ON VendasRecebidas.Empresa_vrec = RecebePgtoDiv.Empresa_Rpd ")
                .AppendLine("                            AND VendasRecebidas.Obra_VRec = RecebePgtoDiv.Obra_Rpd ")
                .AppendLine("                            AND VendasRecebidas.Num_VRec = RecebePgtoDiv.NumVend_Rpd ")
                ' Unlike the proposal query, ParametroCobranca is LEFT JOINed here. A missing
                ' billing parameter therefore leaves Cedente and Carteira NULL instead of removing
                ' the row.
                .AppendLine("   LEFT JOIN ParametroCobranca ON ParametroCobranca.Empresa_pcb = Recebidas.Empresa_rec ")
                .AppendLine("                              AND ParametroCobranca.Num_pcb =  Recebidas.NumPcb_rec ")
                .AppendLine("   LEFT JOIN Parcelas ON Parcelas.Tipo_par = Recebidas.Tipo_Rec ")
                ' The company filter is applied to RecebePgto.Empresa_rpg, while the other filters
                ' use Recebidas columns. The join chain makes the two companies equal.
                .AppendLine(String.Format(" WHERE Empresa_rpg = {0} ", empresa))
                .AppendLine(String.Format("   AND Obra_Rec = '{0}' ", Replace(obra, "'", "''")))
                .AppendLine(String.Format("   AND NumVend_Rec = {0} ", numVenda))
                .AppendLine(String.Format("   AND NumParc_Rec= {0} ", numParcela))
                .AppendLine(String.Format("   AND NumParcGer_Rec= {0} ", numParcGer))
                .AppendLine(String.Format("   AND Tipo_Rec= '{0}'", Replace(tipoParcela, "'", "''")))
            End With

            ConsultarRecebimentoParcelaVendaWebhook = oVendas.LoadSqlRecordset(strSQL.ToString())

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sends the receb_venda event. A tipoBoleto of 0 reads the sale receipt and names the table
    ''' recebePgto; any other value reads the proposal receipt and names it propostaRecebePgto. In
    ''' the proposal case numVenda is passed on as the proposal number.
    ''' </summary>
    Public Sub DispararWebhookRecebimentoParcela(empresa As Integer, obra As String, numVenda As Integer, numParcela As Integer, numGerParcela As Integer, tipoParcela As String, tipoBoleto As Byte)

        Try
            Dim rs As New UAUADODB.Recordset
            Dim servicoWebhookClientCore As IWebhookServicesClientCore
            Dim dataTable As DataTable

            ' The webhook configuration is looked up by event name first. When the lookup returns
            ' Nothing, the method exits before any receipt query reaches the database.
            Dim repositorioWebhook = FabricaServicos.CriarInstanciaObjeto(Of IWebhookUAU)()
            Dim webhookRecebParcelaVenda = repositorioWebhook.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("receb_venda")

            If (webhookRecebParcelaVenda Is Nothing) Then Exit Sub

            If tipoBoleto = 0 Then
                rs = ConsultarRecebimentoParcelaVendaWebhook(empresa, obra, numVenda, numParcela, numGerParcela, tipoParcela)
            Else
                rs = ConsultarRecebimentoParcelaPropostaWebhook(empresa, obra, numVenda, numParcela, numGerParcela, tipoParcela)
            End If

            ' An empty result emits nothing. The webhook client is created only when at least one
            ' row exists.
            If rs.RecordCount > 0 Then
                servicoWebhookClientCore = FabricaServicos.CriarInstanciaObjeto(Of IWebhookServicesClientCore)()

                If tipoBoleto = 0 Then
                    ' The second argument names the DataTable, which is how the proposal and sale
                    ' payloads are told apart.
                    dataTable = MetodosGerais.RetornaDataTable(rs, "recebePgto")
                Else
                    dataTable = MetodosGerais.RetornaDataTable(rs, "propostaRecebePgto")
                End If

                ' utilizado task para executar numa thread separada, sem bloquear a thread atual
                Task.Factory.StartNew(Sub()
                                          ' The lambda captures the client and the DataTable, and
                                          ' the method returns without waiting for delivery. An
                                          ' exception thrown by Emitir stays in the discarded
                                          ' Task, so the Catch below never sees it.
                                          servicoWebhookClientCore.Emitir("receb_venda", dataTable)
                                      End Sub)

            End If

        Catch ex As Exception
            ' tratado exceção para não impactar o processo do negócio
        End Try
    End Sub

    ''' <summary>
    ''' Returns the most recent history entry of one sale, using VendaHist.LoadSqlRecordset.
    ''' </summary>
    Public Function ConsultarManutencaoVendaWebHook(empresa As Integer, obra As String, numVenda As Integer) As UAUADODB.Recordset

        Try

            Dim strSQL As New StringBuilder
            Dim oVendaHist As VendaHist = New VendaHist()
            Dim rs As New UAUADODB.Recordset

            With strSQL
                .AppendLine("SELECT ")
                .AppendLine("    VendaHist.Empresa_vhist AS Empresa,")
                .AppendLine("    VendaHist.Obra_vhist AS Obra,")
                .AppendLine("    VendaHist.NumVend_vhist AS NumeroVenda,")
                .AppendLine("    VendaHist.DataMnt_vhist AS DataManutencao,")
                .AppendLine("    VendaHist.DataCad_vhist AS DataCadastro")
                .AppendLine(" FROM VendaHist")
                ' No column from Vendas is selected, and because this is a LEFT JOIN, history rows
                ' are returned even when the sale row is absent.
                .AppendLine(" LEFT JOIN Vendas ON Vendas.Empresa_ven = VendaHist.Empresa_vhist")
                .AppendLine("                 AND Vendas.Obra_Ven = VendaHist.Obra_vhist")
                .AppendLine("                 AND Vendas.Num_Ven = VendaHist.NumVend_vhist ")
                .AppendLine(String.Format("WHERE VendaHist.Empresa_vhist = {0}", empresa))
                .AppendLine(String.Format("  AND VendaHist.Obra_vhist = '{0}'", Replace(obra, "'", "''")))
                .AppendLine(String.Format("  AND VendaHist.NumVend_vhist = {0}", numVenda))
                ' The subquery repeats the same company, obra and sale filters, so the maximum is
                ' taken within this sale only. With history numbers 1, 2 and 3 for the sale, only
                ' the row with Num_vhist = 3 is returned. Without those filters, the maximum would
                ' come from all sales and usually match nothing.
                .AppendLine("   AND VendaHist.Num_vhist = (SELECT MAX(Num_vhist) ")
                .AppendLine("                               FROM VendaHist")
                .AppendLine(String.Format("                              WHERE Empresa_vhist = {0}", empresa))
                .AppendLine(String.Format("                                AND Obra_vhist = '{0}'", Replace(obra, "'", "''")))
                .AppendLine(String.Format("                                AND NumVend_vhist = {0})", numVenda))


            End With

            ' The recordset is returned directly to DispararWebhookManutencaoVenda, which checks
            ' its row count.
            Return oVendaHist.LoadSqlRecordset(strSQL.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the manut_venda event with the latest history entry of the sale, in a DataTable named
    ''' vendaHist. It follows the same order as the receipt dispatcher: configuration check, query,
    ''' conversion, background emit.
    ''' </summary>
    Public Sub DispararWebhookManutencaoVenda(empresa As Integer, obra As String, numVenda As Integer)

        Try

            Dim rs As New UAUADODB.Recordset
            Dim servicoWebhookClientCore As IWebhookServicesClientCore
            Dim dataTable As DataTable

            Dim repositorioWebhook = FabricaServicos.CriarInstanciaObjeto(Of IWebhookUAU)()
            ' Despite its name, this variable holds the webhook lookup result, and it is only
            ' tested for Nothing.
            Dim repositorioManutencaoVenda = repositorioWebhook.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("manut_venda")

            If (repositorioManutencaoVenda Is Nothing) Then Exit Sub

            ' The query runs only after the configuration check, so a sale without a registered
            ' webhook never touches VendaHist here.
            rs = ConsultarManutencaoVendaWebHook(empresa, obra, numVenda)

            If rs.RecordCount > 0 Then

                servicoWebhookClientCore = FabricaServicos.CriarInstanciaObjeto(Of IWebhookServicesClientCore)()

                dataTable = MetodosGerais.RetornaDataTable(rs, "vendaHist")

                ' utilizado task para executar numa thread separada, sem bloquear a thread atual
                Task.Factory.StartNew(Sub()
                                          ' The emit runs in the background exactly as in the
                                          ' receipt dispatcher, and its failures are not observed
                                          ' by this method.
                                          servicoWebhookClientCore.Emitir("manut_venda", dataTable)
                                      End Sub)

            End If

        Catch ex As Exception
            ' tratado exceção para não impactar o processo do negócio
        End Try

    End Sub

    ''' <summary>
    ''' Reads the reversal rows of one receipt (numReceb) of a sale, starting from
    ''' RecebePgtoDivEstorno. Every other table is LEFT JOINed, so each reversal row is returned
    ''' even when the original payment, card or installment records no longer match, with NULLs in
    ''' their columns.
    ''' </summary>
    Public Function ConsultarEstornoRecebimentoWebHook(empresa As Integer, obra As String, numVenda As Integer, numReceb As Integer) As UAUADODB.Recordset
        Try
            Dim strSQL As New StringBuilder
            Dim oVendaHist As VendaHist = New VendaHist()
            Dim rs As New UAUADODB.Recordset

            With strSQL
                .AppendLine("SELECT DISTINCT")
                .AppendLine("    RecebePgtoDivEstorno.Empresa_rpde AS Empresa,")
                .AppendLine("    RecebePgtoDivEstorno.Obra_rpde AS Obra,")
                .AppendLine("    RecebePgtoDivEstorno.NumVend_rpde AS NumeroVenda,")
                .AppendLine("    UnidadePer.Identificador_unid AS IdentificadorUnidade,")
                .AppendLine("    RecebePgtoDivEstorno.DataRec_rpde AS DataRecebimento,")
                .AppendLine("    RecebePgto.BancoDep_Rpg AS BancoDeposito,")
                .AppendLine("    RecebePgto.ContaDep_Rpg AS ContaDeposito,")
                .AppendLine("    RecebePgto.UserResp_Rpg AS ResponsavelRecebimento,")
                ' The payee here is reached through ContasReceber and then ParametroCobranca.
                ' Without a matching receivable row, Cedente and Carteira are NULL.
                .AppendLine("    CASE")
                .AppendLine("        WHEN ParametroCobranca.EmpAlterRemessa_pcb IS NOT NULL THEN ParametroCobranca.EmpAlterRemessa_pcb")
                .AppendLine("        ELSE ParametroCobranca.Empresa_pcb")
                .AppendLine("    END AS Cedente,")
                .AppendLine("    ParametroCobranca.CarteiraCbc_pcb AS Carteira,")
                .AppendLine("    RecebePgto.Cliente_Rpg AS CodigoCliente,")
                .AppendLine("    Pessoas.nome_pes AS NomeCliente,")
                .AppendLine("    Parcelas.Tipo_par + ' - ' + Parcelas.Descricao_par AS TipoParcela,")
                ' Unqualified columns such as NumParc_rpde and Valor_Rpg resolve only because
                ' their names appear in exactly one joined table.
                .AppendLine("    NumParc_rpde AS NumeroParcela,")
                .AppendLine("    NumParcGer_rpde AS NumeroParcelaGeral,")
                .AppendLine("    DataVenci_rpde AS DataVencParcela,")
                .AppendLine("    CASE RecebePgtoDivEstorno.TipoRpg_rpde")
                .AppendLine("        WHEN 'C' THEN 'C - Cheque'")
                .AppendLine("        WHEN 'B' THEN 'B - Bens'")
                .AppendLine("        WHEN 'D' THEN 'D - Dinheiro'")
                .AppendLine("        WHEN 'E' THEN 'E - Crédito Eletrônico'")
                .AppendLine("        WHEN 'T' THEN 'T - Cartão'")
                .AppendLine("    END AS TipoRecebimento,")
                .AppendLine("    Adquirentes.Num_adq AS NumeroAdquirente,")
                .AppendLine("    RecebePgtoCartao.NumTerminal_rpc AS NumeroTerminal,")
                .AppendLine("    RecebePgtoCartao.CodAutorizacao_rpc AS CodigoAutorizacao,")
                .AppendLine("    Valor_Rpg AS ValorParcelaRecebida,")
                .AppendLine("    RecebePgtoCartao.Modalidade_rpc AS ModalidadeRecebimento,")
                .AppendLine("    RecebePgtoCartao.TotalParcelas_rpc AS NumeroParcelasCartao,")
                ' The reversal date comes from the payment record's DataDev_Rpg, while the user
                ' responsible comes from the reversal row itself.
                .AppendLine("    RecebePgto.DataDev_Rpg AS DataEstorno,")
                .AppendLine("    RecebePgtoDivEstorno.UsrCad_rpde AS ResponsavelEstorno")
                .AppendLine("FROM RecebePgtoDivEstorno")
                .AppendLine("LEFT JOIN RecebePgto ON RecebePgto.Empresa_rpg = RecebePgtoDivEstorno.Empresa_rpde")
                .AppendLine("                    AND RecebePgto.NumReceb_Rpg = RecebePgtoDivEstorno.NumReceb_rpde")
                .AppendLine("                    AND RecebePgto.Tipo_Rpg = RecebePgtoDivEstorno.Tiporpg_rpde")
                .AppendLine("                    AND RecebePgto.NumCont_Rpg = RecebePgtoDivEstorno.NumCont_rpde")
                .AppendLine("LEFT JOIN RecebePgtoCartao ON RecebePgtoCartao.Empresa_rpc = RecebePgto.Empresa_rpg")
                .AppendLine("                          AND RecebePgtoCartao.NumReceb_rpc = RecebePgto.NumReceb_Rpg")
                .AppendLine("                          AND RecebePgtoCartao.Tipo_rpc = RecebePgto.Tipo_Rpg")
                .AppendLine("                          AND RecebePgtoCartao.NumCont_rpc = RecebePgto.NumCont_Rpg")
                .AppendLine("LEFT JOIN TerminaisPgto ON TerminaisPgto.Num_ter = RecebePgtoCartao.NumTerminal_rpc")
                .AppendLine("LEFT JOIN Estabelecimentos ON Estabelecimentos.Num_est = TerminaisPgto.NumEst_ter")
                .AppendLine("LEFT JOIN Adquirentes ON Adquirentes.Num_adq = Estabelecimentos.NumAdq_est")
                ' RecebePgtoDiv is matched on seven keys, but none of its columns is selected. Any
                ' duplicate rows this join produces are merged by DISTINCT.
                .AppendLine("LEFT JOIN RecebePgtoDiv ON RecebePgtoDiv.Empresa_Rpd = RecebePgto.Empresa_rpg")
                .AppendLine("                        AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg")
                .AppendLine("                        AND RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg")
                .AppendLine("                        AND RecebePgtoDiv.NumCont_Rpd = RecebePgto.NumCont_Rpg")
                .AppendLine("                        AND RecebePgtoDiv.NumParc_Rpd = RecebePgtoDivEstorno.NumParc_rpde")
                .AppendLine("                        AND RecebePgtoDiv.NumParcGer_Rpd = RecebePgtoDivEstorno.NumParcGer_rpde")
                .AppendLine("                        AND RecebePgtoDiv.ParcType_Rpd = RecebePgtoDivEstorno.ParcType_rpde")
                .AppendLine("LEFT JOIN Pessoas ON RecebePgto.Cliente_Rpg = Pessoas.Cod_Pes")
                .AppendLine("LEFT JOIN Parcelas ON Parcelas.Tipo_par = RecebePgtoDivEstorno.Tipo_rpde")
                .AppendLine("LEFT JOIN ContasReceber ON ContasReceber.Empresa_prc = RecebePgtoDivEstorno.Empresa_rpde")
                .AppendLine("                          AND ContasReceber.Obra_Prc = RecebePgtoDivEstorno.Obra_rpde")
                .AppendLine("                          AND ContasReceber.NumVend_prc = RecebePgtoDivEstorno.NumVend_rpde")
                .AppendLine("                          AND ContasReceber.NumParc_Prc = RecebePgtoDivEstorno.NumParc_rpde")
                .AppendLine("                          AND ContasReceber.NumParcGer_Prc = RecebePgtoDivEstorno.NumParcGer_rpde")
                .AppendLine("                          AND ContasReceber.Tipo_Prc = RecebePgtoDivEstorno.Tipo_rpde")
                ' The unit is found through ItensVenda, so a sale with several items can return
                ' one row per distinct unit identifier for the same reversal.
                .AppendLine("LEFT JOIN ItensVenda ON ItensVenda.Empresa_itv = RecebePgtoDivEstorno.Empresa_rpde")
                .AppendLine("                   AND ItensVenda.Obra_Itv = RecebePgtoDivEstorno.Obra_rpde")
                .AppendLine("                   AND ItensVenda.NumVend_Itv = RecebePgtoDivEstorno.NumVend_rpde")
                .AppendLine("LEFT JOIN UnidadePer ON UnidadePer.Empresa_unid = ItensVenda.Empresa_itv")
                .AppendLine("                   AND UnidadePer.Prod_unid = ItensVenda.Produto_Itv")
                .AppendLine("                   AND UnidadePer.NumPer_unid = ItensVenda.CodPerson_Itv")
                .AppendLine("LEFT JOIN ParametroCobranca ON ParametroCobranca.Empresa_pcb = ContasReceber.Empresa_prc")
                .AppendLine("                           AND ParametroCobranca.Num_pcb = ContasReceber.NumPcb_prc")
                ' All four filters apply to the reversal table, so the result never depends on
                ' whether the LEFT JOINed records exist.
                .AppendLine(String.Format("WHERE RecebePgtoDivEstorno.Empresa_rpde = {0}", empresa))
                .AppendLine(String.Format("  AND RecebePgtoDivEstorno.Obra_rpde = '{0}'", Replace(obra, "'", "''")))
                .AppendLine(String.Format("  AND RecebePgtoDivEstorno.NumVend_rpde = {0}", numVenda))
                .AppendLine(String.Format("  AND RecebePgtoDivEstorno.NumReceb_rpde = {0}", numReceb))


            End With

            ' The sale reversal data is loaded through a VendaHist instance, just as the
            ' maintenance query is.
            Return oVendaHist.LoadSqlRecordset(strSQL.ToString())

        Catch ex As Exception
            ' Database errors are rethrown unchanged to the caller.
            Throw
        End Try
    End Function

End Class
