' Gathers the data for one sale-portfolio contract (identified by Idvc_vcr in
' VendaCarteiraReceberRecebida) and checks whether its sales can be handled. Each Consultar method
' builds one SQL text with the contract id formatted in, loads it through a repository object with
' LoadFromSql, and copies the rows into a typed list with GetToList. The Montar methods only
' return SQL text for callers to run. ValidarVendasCarteiraEmManutencaoPendente reads the result
' row by row and turns any pending maintenance or unapproved cancellation into an unsuccessful
' ResultadoExecucao. RetornarTipoJurosFIDC turns an index type into a numeric code.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio

Partial Public Class GerVendaCarteira
    Implements ContratosVendas.Proxy.IRenegVendaCarteiraProxy
#Region "FUNCOES PRIVADAS"

    ''' <summary>
    ''' Returns one row per sale of the contract, with the sale's interest, the index type of its
    ''' latest indexing plan and the customer's data. Several person and address columns are aliased
    ''' onto VendasInfo column names (name in StatusEscritura_Ven, CPF in Txt1Fianca_ven, person
    ''' type in TipoFianca_ven, address in StatusCobranca_Ven, CEP in UserStatus_Ven), so callers
    ''' must read them from those properties. The inner subquery takes the plan with the highest
    ''' Data_pidx, and COALESCE gives 0 when the sale has no plan. Because the address join is inner
    ''' with Tipo_pend = 0, a sale whose customer has no such address row is left out.
    ''' </summary>
    Private Function ConsultarTipoIndicePlanoIdx(codigoContrato As Integer) As List(Of VendasInfo)
        Try
            Dim lista As New List(Of VendasInfo)
            Dim sql As New StringBuilder
            Dim vendas As New Repositorio.Vendas
            sql.Append(String.Format(" SELECT DISTINCT Empresa_ven, Obra_Ven, Num_Ven, VENDA.Juros_Ven,
	                            COALESCE((
		                            SELECT TOP 1 TipoIndice_idx FROM PlanoIndexador 
	                                   INNER JOIN Indices WITH(NOLOCK) 
			                              ON Indices.Cod_idx = PlanoIndexador.IdxReaj_pidx
                                    WHERE Empresa_pidx = Empresa_ven AND ObraVen_pidx = Obra_Ven AND NumVen_pidx = Num_Ven
                                    ORDER BY Data_pidx desc
	                            ),0) as PlanoIndexador_Ven, nome_pes AS StatusEscritura_Ven, cpf_pes AS Txt1Fianca_ven, tipo_pes AS TipoFianca_ven, Endereco_pend AS StatusCobranca_Ven, CEP_pend AS UserStatus_Ven
                            FROM VendaCarteiraReceberRecebida  WITH(NOLOCK) 
	                            INNER JOIN (
		                            SELECT Empresa_ven, Obra_Ven, Num_Ven, Juros_Ven, Cliente_Ven FROM Vendas WITH(NOLOCK) 
		                            UNION
		                            SELECT Empresa_vrec, Obra_VRec, Num_VRec, Juros_VRec, Cliente_VRec FROM VendasRecebidas WITH(NOLOCK) 
	                            ) AS VENDA ON VENDA.Empresa_ven = Empresa_vcr
		                            AND VENDA.Obra_Ven = Obra_vcr AND VENDA.Num_Ven = NumVend_vcr
								INNER JOIN Pessoas WITH(NOLOCK) 
									ON Pessoas.cod_pes = VENDA.Cliente_Ven
								INNER JOIN PesEndereco WITH(NOLOCK) 
									ON PesEndereco.CodPes_pend = Pessoas.cod_pes
									AND Tipo_pend = 0 
                            WHERE Idvc_vcr = {0} 
                            ORDER BY Empresa_ven, Obra_Ven, Num_Ven ", codigoContrato))
            ' The query unions Vendas and VendasRecebidas, so a contract sale is found whether it
            ' sits in the open or the received table; UNION also drops a sale that is identical in
            ' both.
            vendas.LoadFromSql(sql.ToString())
            lista.AddRange(vendas.GetToList(Of VendasInfo))

            Return lista
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so callers
            ' see the failure exactly as raised by the load.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the index type to a fixed numeric code: IGPM gives 5, INCC gives 4, Nenhum gives 1, and
    ''' any other value, including types not listed here, gives 0. For example, a PlanoIndexador_Ven
    ''' of INCC from ConsultarTipoIndicePlanoIdx yields 4.
    ''' </summary>
    Private Function RetornarTipoJurosFIDC(tipoIndice As Integer) As Integer
        Try
            Select Case tipoIndice
                Case Enumerados.eTipoIndice.IGPM
                    Return 5
                Case Enumerados.eTipoIndice.INCC
                    Return 4
                Case Enumerados.eTipoIndice.Nenhum
                    Return 1
                Case Else
                    Return 0
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the open receivables (ContasReceber) that belong to the contract, matched on all six
    ''' key columns of VendaCarteiraReceberRecebida. Valor_Prc is replaced by the contract's stored
    ''' Valor_vcr, not the receivable's own value. NumCtp_prc carries the number of days from the
    ''' contract date to the due date: a due date 45 days after DataContrato_vc gives 45, one before
    ''' it gives a negative number, and a missing date gives 0. Obs_Prc carries the index type of
    ''' the installment's readjustment index.
    ''' </summary>
    Private Function ConsultarParcelasAReceberContratoVenda(codigoContrato As Integer) As List(Of ContasReceberInfo)
        Try
            Dim contasReceber As New ContasReceber
            Dim lista As New List(Of ContasReceberInfo)
            Dim sql As New StringBuilder
            sql.Append(String.Format(" SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, NumParcGer_Prc, Tipo_Prc, JurosParc_Prc, Data_Prc, Origem_Prc, ParcCarteira.DataContrato_vc, 
                                Valor_vcr AS Valor_Prc,
		                        COALESCE(DATEDIFF(DAY, ParcCarteira.DataContrato_vc, Data_Prc), 0) AS NumCtp_prc, NumPcb_prc, NumeroBanco_pcb AS NumeroBanco_prc, TipoIndice_idx AS Obs_Prc
                          FROM ContasReceber  WITH(NOLOCK)
	                         INNER JOIN (SELECT DISTINCT Empresa_vcr, Obra_vcr, NumVend_vcr, NumParc_vcr, NumParcGer_vcr, Tipo_vcr, VendaCarteira.DataContrato_vc, Valor_vcr
				                         FROM VendaCarteiraReceberRecebida WITH(NOLOCK)
					                        INNER JOIN VendaCarteira WITH(NOLOCK) ON Id_vc = Idvc_vcr
				                         WHERE Idvc_vcr = {0}) AS ParcCarteira
		                            ON ParcCarteira.Empresa_vcr = ContasReceber.Empresa_prc
		                            AND ParcCarteira.Obra_vcr = ContasReceber.Obra_Prc
		                            AND ParcCarteira.NumVend_vcr = ContasReceber.NumVend_prc
		                            AND ParcCarteira.NumParc_vcr = ContasReceber.NumParc_Prc
		                            AND ParcCarteira.NumParcGer_vcr = ContasReceber.NumParcGer_Prc
		                            AND ParcCarteira.Tipo_vcr = ContasReceber.Tipo_Prc 
                              INNER JOIN ParametroCobranca WITH(NOLOCK)
	                                ON Empresa_pcb = Empresa_prc
	                                AND Num_pcb = NumPcb_prc
                             INNER JOIN Indices WITH(NOLOCK)
                                    ON ContasReceber.IdxReaj_Prc = Indices.Cod_idx 
                            ORDER BY Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc ", codigoContrato))
            ' The inner joins to ParametroCobranca and Indices drop any installment without a
            ' matching billing parameter or index, so the list can be shorter than the contract's
            ' rows.
            contasReceber.LoadFromSql(sql.ToString)
            lista.AddRange(contasReceber.GetToList(Of ContasReceberInfo))

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the received installments (Recebidas) of the contract, keyed the same way as the
    ''' open ones, with NumeroBanco from the billing parameter and the index type carried in
    ''' Obs_rec.
    ''' </summary>
    Private Function ConsultarParcelasRecebidasContratoVenda(codigoContrato As Integer) As List(Of RecebidasInfo)
        Try
            Dim recebidas As New Recebidas
            Dim lista As New List(Of RecebidasInfo)
            Dim sql As New StringBuilder
            Dim gerVenda As New GerVenda
            Dim camposTotalNaoConfimadasConfirmadas As String = ""

            ' Valor_Rec is the sum of two SQL expressions supplied by GerVenda, one for
            ' unconfirmed and one for confirmed totals, wrapped in parentheses and aliased so it
            ' fills the Valor_Rec property.
            camposTotalNaoConfimadasConfirmadas = "( " & gerVenda.TotalNaoConfimadoRecebidas("") & " + " & gerVenda.TotalConfirmadoRecebidas("") & " ) AS Valor_Rec"

            ' Placeholder {0} receives the computed Valor_Rec column and {1} the contract id;
            ' swapping the arguments would put the id into the select list.
            sql.Append(String.Format(" SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec, JurosParc_Rec, Status_Rec, Data_Rec, NumPcb_rec, NumeroBanco_pcb AS NumeroBanco_rec, EParte_Rec, 
                           TipoIndice_idx AS Obs_rec, {0} 
                          FROM Recebidas WITH(NOLOCK)
	                        INNER JOIN ( SELECT DISTINCT Empresa_vcr, Obra_vcr, NumVend_vcr, NumParc_vcr, NumParcGer_vcr, Tipo_vcr 
				                         FROM VendaCarteiraReceberRecebida WITH(NOLOCK) WHERE Idvc_vcr = {1}) AS ParcCarteira
		                        ON ParcCarteira.Empresa_vcr = Recebidas.Empresa_rec
		                        AND ParcCarteira.Obra_vcr = Recebidas.Obra_Rec
		                        AND ParcCarteira.NumVend_vcr = Recebidas.NumVend_Rec
		                        AND ParcCarteira.NumParc_vcr = Recebidas.NumParc_Rec
		                        AND ParcCarteira.NumParcGer_vcr = Recebidas.NumParcGer_Rec
		                        AND ParcCarteira.Tipo_vcr = RECEBIDAS.Tipo_Rec 
                            INNER JOIN ParametroCobranca WITH(NOLOCK)
	                            ON Empresa_pcb = Empresa_rec
	                            AND Num_pcb = NumPcb_rec
                            INNER JOIN Indices WITH(NOLOCK)
                                ON Recebidas.IdxReaj_Rec = Indices.Cod_idx
                           ORDER BY Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec ", camposTotalNaoConfimadasConfirmadas, codigoContrato))
            recebidas.LoadFromSql(sql.ToString)
            lista.AddRange(recebidas.GetToList(Of RecebidasInfo))

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns only the key columns of contract installments that appear in
    ''' ParcelasCriadasNaRenegociacao with a matching VendaHist entry, so an installment created in
    ''' a renegotiation whose history row is gone is not listed.
    ''' </summary>
    Private Function ConsultarParcelasCriadaRenegociacaoVendaContrato(codigoContrato As Integer) As List(Of ParcelasCriadasNaRenegociacaoInfo)
        Try
            Dim reneg As New ParcelasCriadasNaRenegociacao
            Dim lista As New List(Of ParcelasCriadasNaRenegociacaoInfo)
            Dim sql As New StringBuilder
            Dim gerVenda As New GerVenda
            sql.Append(String.Format(" SELECT Reneg.Empresa_pcr, Reneg.Obra_pcr, Reneg.NumVend_pcr, Reneg.NumParc_pcr, Reneg.NumParcGer_pcr, Reneg.Tipo_pcr 
                          FROM ParcelasCriadasNaRenegociacao  AS Reneg WITH(NOLOCK)
                                                  INNER JOIN VendaHist AS Hist ON Hist.Empresa_vhist = Reneg.Empresa_pcr AND
                                                                                  Hist.Obra_vhist = Reneg.Obra_pcr AND                                                         
                                                                                  Hist.NumVend_vhist = Reneg.NumVend_pcr AND 
                                                                                  Hist.Num_vhist = Reneg.NumVhist_pcr
                                                  INNER JOIN (SELECT DISTINCT Empresa_vcr, Obra_vcr, NumVend_vcr, NumParc_vcr, NumParcGer_vcr, Tipo_vcr 
                                                              FROM VendaCarteiraReceberRecebida WITH(NOLOCK) 
                                                              WHERE Idvc_vcr = {0}) AS ParcCarteira
                                                                               ON ParcCarteira.Empresa_vcr = Reneg.Empresa_pcr AND 
                                                              ParcCarteira.Obra_vcr = Reneg.Obra_pcr AND
                                                              ParcCarteira.NumVend_vcr = Reneg.NumVend_pcr AND 
                                                              ParcCarteira.NumParc_vcr = Reneg.NumParc_pcr AND
                                                              ParcCarteira.NumParcGer_vcr = Reneg.NumParcGer_pcr AND
                                                              ParcCarteira.Tipo_vcr = Reneg.Tipo_pcr
                          ORDER BY Reneg.Empresa_pcr, Reneg.Obra_pcr, Reneg.NumVend_pcr ", codigoContrato))
            ' Each result row fills only the six key properties of
            ' ParcelasCriadasNaRenegociacaoInfo; the ordering stops at the sale number, so
            ' installments within a sale come in no guaranteed order.
            reneg.LoadFromSql(sql.ToString)
            lista.AddRange(reneg.GetToList(Of ParcelasCriadasNaRenegociacaoInfo))

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the holders (Tipo_CVen = 0) of every sale in the contract, taken from both
    ''' VendaClientes and VendaRecClientes. The UNION uses SELECT *, so both tables must keep the
    ''' same column layout for the query to run. A person who holds several sales of the contract
    ''' appears once per sale, because the outer select is not DISTINCT.
    ''' </summary>
    Private Function ConsultarDadosTitularVendaParcelas(codigoContrato As Integer) As List(Of PessoasInfo)
        Try
            Dim pessoa As New Pessoas
            Dim lista As New List(Of PessoasInfo)
            Dim sql As New StringBuilder
            sql.Append(String.Format(" SELECT Pessoas.cod_pes, Pessoas.nome_pes, Pessoas.cpf_pes, Pessoas.tipo_pes 
                           FROM (
	                              SELECT * FROM VendaClientes WITH(NOLOCK) 
	                              UNION
	                              SELECT * FROM VendaRecClientes WITH(NOLOCK) 
	                            )AS VendaClientes
                            INNER JOIN Pessoas WITH(NOLOCK) 
	                           ON VendaClientes.Cliente_CVen = Pessoas.cod_pes  
                            INNER JOIN (
	                           select distinct Empresa_vcr, Obra_vcr, NumVend_vcr 
	                           from VendaCarteiraReceberRecebida where Idvc_vcr = {0}
	                           ) As VendaCart on VendaCart.Empresa_vcr = VendaClientes.Empresa_cven
		                           and VendaCart.Obra_vcr = VendaClientes.Obra_CVen and VendaCart.NumVend_vcr = VendaClientes.Num_CVen
                          WHERE Tipo_CVen = 0 ", codigoContrato))

            pessoa.LoadFromSql(sql.ToString)
            lista.AddRange(pessoa.GetToList(Of PessoasInfo))

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports which sales of the contract have a pending maintenance or an unapproved
    ''' cancellation. The subquery collects history entries with TipoMnt_vhist 7 to 11 (with
    ''' VendaDistrato 0) and cancellations with StatusAprov_vdd = 0 (with TipoMnt 0 and the sale
    ''' number as VendaDistrato). The inner join means only sales with at least one such entry are
    ''' read; a sale with none adds nothing. The result starts as a success and becomes a failure
    ''' only when at least one message was built.
    ''' </summary>
    Private Function ValidarVendasCarteiraEmManutencaoPendente(codigoContrato As Integer) As ResultadoExecucao
        Try
            Dim vcrr As New VendaCarteiraReceberRecebida
            Dim listaPessoa As New List(Of PessoasInfo)
            Dim sql As New StringBuilder
            Dim msg As String = ""
            Dim msgFinal As String = ""
            Dim resultadoExecucao As New ResultadoExecucao
            resultadoExecucao.Sucesso = True
            sql.Append(String.Format(" SELECT DISTINCT Empresa_vcr, Obra_vcr, NumVend_vcr, COALESCE(TabMnt.TipoMnt, 0) AS TipoManutencao, COALESCE(TabMnt.VendaDistrato, 0) AS VendaDist
                            FROM VendaCarteiraReceberRecebida
	                            INNER JOIN (SELECT Empresa_vhist AS Empresa, Obra_vhist AS Obra, NumVend_vhist AS Venda, TipoMnt_vhist AS TipoMnt, 0 AS VendaDistrato 
				                            FROM VendaHist 
				                            WHERE TipoMnt_vhist IN (7, 8, 9, 10, 11)
				                            UNION
				                            SELECT Empresa_vdd AS Empresa, Obra_vdd AS Obra, NumVend_vdd AS Venda, 0 AS TipoMnt, NumVend_vdd AS VendaDistrato  
				                            FROM VendaDistrato
				                            WHERE StatusAprov_vdd = 0) AS TabMnt ON TabMnt.Empresa = Empresa_vcr AND TabMnt.Obra = Obra_vcr AND TabMnt.Venda = NumVend_vcr
                            WHERE Idvc_vcr = {0} ", codigoContrato))
            ' loadDefaultView keeps the rows in the repository's default view, which the loop
            ' below walks with EOF and MoveNext instead of copying them into a list.
            vcrr.loadDefaultView(sql.ToString)

            While vcrr.DefaultView.EOF = False
                ' msg is cleared for every row so a message from the previous row is never reused.
                msg = ""
                ' Only the five eTipoMnt members listed produce a message; a TipoManutencao of any
                ' other value, including 0 from a cancellation row, leaves msg empty.
                Select Case vcrr.GetColumn("TipoManutencao")
                    Case eTipoMnt.Renegociação
                        msg = "Renegociação pendente"
                    Case eTipoMnt.Cessão_de_Direito
                        msg = "Cessão de direito pendente"
                    Case eTipoMnt.Renegociação_com_Emissão_de_Boleto
                        msg = "Renegociação pendente com emissão de boleto"
                    Case eTipoMnt.Renegociação_de_Parcelas
                        msg = "Renegociação de parcelas pendente"
                    Case eTipoMnt.Renegociação_de_Parcelas_com_Emissão_de_Boleto
                        msg = "Renegociação de parcelas pendente com emissão de boleto"
                End Select
                ' Cancellation rows reach this branch because their TipoManutencao is 0; a
                ' positive VendaDistrato (the sale number) marks them. A history row has
                ' VendaDistrato 0 and so never gets this message. Both operands of And are
                ' evaluated even when msg is set.
                If String.IsNullOrEmpty(msg) And vcrr.GetColumn("VendaDist") > 0 Then
                    msg = "Distrato não aprovado"
                End If

                If String.IsNullOrEmpty(msg) = False Then
                    ' Each flagged row adds a block with company, obra and sale, then the pending
                    ' type, followed by a blank line. For example, one sale with a pending
                    ' renegotiation and an unapproved cancellation yields two separate blocks,
                    ' since DISTINCT keeps both rows.
                    msgFinal = msgFinal &
                                "Empresa: " & CStr(vcrr.Empresa_vcr) &
                                ", Obra: " & vcrr.Obra_vcr &
                                ", Venda: " & CStr(vcrr.NumVend_vcr) & vbCrLf &
                                "Tipo manutenção pendente: " & msg & vbCrLf & vbCrLf
                End If

                vcrr.MoveNext()
            End While
            ' The header message is added only once, before all accumulated blocks, and Sucesso is
            ' set to False only here.
            If String.IsNullOrEmpty(msgFinal) = False Then
                resultadoExecucao.AddMensagem("Existem vendas no contrato de venda de carteira, que estão com manutenções pendentes." & vbCrLf & msgFinal)
                resultadoExecucao.Sucesso = False
            End If
            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, without running, the query for contract installments whose
    ''' StatusEnvioParcelaFidc_vcr is 'R' and that have a matching row in Recebidas. A null
    ''' TipoExclusao_vcr is reported as 3. Rows are ordered by NumParcGer_vcr before NumParc_vcr, so
    ''' within a sale the installments are grouped by the general installment number first.
    ''' </summary>
    Private Function MontarConsultaParcelasRecebidas(codigoContrato As Integer) As String
        Try
            Dim sql As New StringBuilder

            sql.Append(String.Format(" SELECT  Empresa_vcr,
                                        Obra_vcr,
                                        NumVend_vcr,
                                        NumParc_vcr,
                                        NumParcGer_vcr,
                                        Tipo_vcr,
                                        Excluida_vcr,
                                        COALESCE(TipoExclusao_vcr, 3) AS TipoExclusao_vcr,
                                        Data_vcr,
                                        ValorPrincipalPrice_vcr,
                                        StatusEnvioParcelaFidc_vcr,
                                        Idvc_vcr,
                                        Valor_vcr
                                FROM
                                        VendaCarteiraReceberRecebida
                                    INNER JOIN
                                      Recebidas
                                        ON Empresa_rec = Empresa_vcr
                                          AND Obra_Rec = Obra_vcr
                                          AND NumVend_Rec = NumVend_vcr
                                          AND NumParc_Rec = NumParc_vcr
                                          AND NumParcGer_Rec = NumParcGer_vcr
                                          AND Tipo_Rec = Tipo_vcr
                                          AND StatusEnvioParcelaFidc_vcr = 'R'
                                WHERE
                                        Idvc_vcr = {0}
                                ORDER BY
                                        Empresa_vcr,
                                        Obra_vcr,
                                        NumVend_vcr,
                                        NumParcGer_vcr,
                                        NumParc_vcr ", codigoContrato))

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, without running, a query that merges two sets for the contract. The first set holds
    ''' installments marked excluded (Excluida_vcr = 1) with TipoExclusao_vcr = 2 and status 'R',
    ''' given Num_vhist 0. The second holds installments created by a history entry with
    ''' TipoMnt_vhist 1 or 12, where NumParcOrigem_pcr is null, with that entry's Num_vhist. The
    ''' second set has no status filter, so it can include installments in any
    ''' StatusEnvioParcelaFidc_vcr.
    ''' </summary>
    Private Function MontarConsultaManutencaoRenegociacao(codigoContrato As Integer) As String
        Try
            Dim sql As New StringBuilder
            ' The contract id is passed twice, once for each half of the UNION ({0} and {1}).
            ' Ordering by Num_vhist after NumParcGer_vcr places the excluded rows (Num_vhist 0)
            ' before renegotiated rows with the same company, obra, sale and general number,
            ' assuming the history numbers are positive. In the first half COALESCE has no effect,
            ' because the WHERE already requires TipoExclusao_vcr = 2.
            sql.Append(String.Format(" SELECT  Empresa_vcr,
                                        Obra_vcr,
                                        NumVend_vcr,
                                        NumParc_vcr,
                                        NumParcGer_vcr,
                                        Tipo_vcr,
                                        Excluida_vcr,
                                        COALESCE(TipoExclusao_vcr, 3) AS TipoExclusao_vcr,
                                        Data_vcr,
                                        ValorPrincipalPrice_vcr,
                                        StatusEnvioParcelaFidc_vcr,
                                        Idvc_vcr,
                                        Valor_vcr,
		                                0 AS Num_vhist
                                FROM
                                        VendaCarteiraReceberRecebida
                                WHERE
                                        Idvc_vcr = {0}
		                                AND Excluida_vcr = 1
		                                AND TipoExclusao_vcr = 2
                                        AND StatusEnvioParcelaFidc_vcr = 'R'
                                UNION
                                SELECT  Empresa_vcr,
                                        Obra_vcr,
                                        NumVend_vcr,
                                        NumParc_vcr,
                                        NumParcGer_vcr,
                                        Tipo_vcr,
                                        Excluida_vcr,
                                        COALESCE(TipoExclusao_vcr, 3) AS TipoExclusao_vcr,
                                        Data_vcr,
                                        ValorPrincipalPrice_vcr,
                                        StatusEnvioParcelaFidc_vcr,
                                        Idvc_vcr,
                                        Valor_vcr,
		                                Num_vhist
                                FROM
                                        VendaCarteiraReceberRecebida
                                    INNER JOIN
                                      VendaHist
                                        ON Empresa_vhist = Empresa_vcr
                                          AND Obra_vhist = Obra_vcr
                                          AND NumVend_vhist = NumVend_vcr
                                          AND TipoMnt_vhist IN(1,12)
                                    INNER JOIN
                                      ParcelasCriadasNaRenegociacao
                                        ON NumVhist_pcr = Num_vhist
                                          AND Empresa_pcr = Empresa_vcr
                                          AND Obra_pcr = Obra_vcr
                                          AND NumVend_pcr = NumVend_vcr
                                          AND NumParc_pcr = NumParc_vcr
                                          AND NumParcGer_pcr = NumParcGer_vcr
                                          AND Tipo_pcr = Tipo_vcr
                                WHERE
                                        Idvc_vcr = {1}
                                        AND NumParcOrigem_pcr IS NULL
                                ORDER BY
                                        Empresa_vcr,
                                        Obra_vcr,
                                        NumVend_vcr,
                                        NumParcGer_vcr,
		                                Num_vhist,
                                        NumParc_vcr ", codigoContrato, codigoContrato))

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
