' Builds SQL Server statement text that moves a payment process, with its stock, requisition,
' history, purchase-order and invoice records, from an origin obra and process to a destination
' obra and process. The UPDATE builders re-point existing rows to the destination values. The
' INSERT ... SELECT builders copy the origin rows under the new obra, process or purchase-order
' numbers and leave the originals in place. No method touches shared state or runs SQL; each only
' returns a string, so execution order is up to the caller, and the Requisicoes and
' ItensRequisicoes updates find their rows through Saida's origin values, so they must run before
' the Saida update.
Imports System.Globalization
Imports System.Linq

Partial Public Class TransferenciaProcessoPagamento

    ''' <summary>
    ''' Re-points every Saida row of the origin obra and process to the destination process,
    ''' purchase order and obra. Because it overwrites the very columns that MontarUpdateRequisicoes
    ''' and MontarUpdateItensRequisicoes filter on, running it first would leave those two
    ''' statements matching no rows.
    ''' </summary>
    Private Function MontarUpdateSaida(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                processoDestino As Integer, numOcDestino As Integer, obraDestino As String) As String
        Try
            ' Obra text is embedded with each single quote doubled, so an obra such as O'1 becomes
            ' 'O''1' in the statement. Numbers are interpolated as bare literals. The storage
            ' location is cleared because it belonged to the origin obra.
            Dim sqlSaida = $"UPDATE Saida
                       SET NumProc_sai = {processoDestino}
                          ,NumOC_sai = {numOcDestino}
                          ,Obra_sai = '{Replace(obraDestino, "'", "''")}'   
                          ,CodLocArm_Sai = NULL
                     WHERE Empresa_sai = {empresa} 
                       AND Obra_sai = '{Replace(obraOrigem, "'", "''")}' 
                       AND NumProc_sai = {processoOrigem};"

            Return sqlSaida

        Catch ex As Exception
            ' Throw rethrows the same exception with its stack trace intact, so any failure while
            ' building the string reaches the caller unchanged; the other builders use the same
            ' pattern.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the installment rows of the origin process under the destination process number.
    ''' Contract, measurement code, installment number, dates, amounts and status stay as they were.
    ''' The origin installments remain, so the statement adds rows rather than moving them.
    ''' </summary>
    Private Function MontarInsertParcProcMedicao(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                     processoDestino As Integer) As String
        Try
            ' The filter by obra goes through vwDadosProc, joined on company, contract and process
            ' number, because the installment rows are matched to an obra only through that view.
            ' An origin process with no row in the view therefore copies nothing.
            Dim sqlParcProc = $"INSERT INTO ParcProcMedicao 
                           (Empresa_Proc,
                            Contrato_Proc,
                            CodMed_Proc,
                            Num_Proc,
                            NumParc_Proc,
                            DtVencParc_Proc,
                            DtPagParc_Proc,
                            ChqNome_Proc,
                            ValorParc_Proc,
                            AcrescParc_Proc,
                            descParc_Proc,
                            Status_proc,
                            Tipo_proc)
                     SELECT Empresa_Proc,
                            Contrato_Proc,
                            CodMed_Proc,
                            {processoDestino},
                            NumParc_Proc,
                            DtVencParc_Proc,
                            DtPagParc_Proc,
                            ChqNome_Proc,
                            ValorParc_Proc,
                            AcrescParc_Proc,
                            descParc_Proc,
                            Status_proc,
                            Tipo_proc
                    FROM ParcProcMedicao
                    INNER JOIN vwDadosProc AS vdp
                    ON ParcProcMedicao.Empresa_Proc = vdp.Empresa_dproc
                    AND ParcProcMedicao.Contrato_Proc = vdp.Contrato_dproc
                    AND ParcProcMedicao.Num_Proc = vdp.NumProc_dproc
                    WHERE Empresa_Proc = {empresa}
                      AND vdp.Obra_dproc = '{Replace(obraOrigem, "'", "''")}'
                      AND Num_Proc = {processoOrigem}"

            Return sqlParcProc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Moves the additions and discounts of the origin process to the destination process number.
    ''' Only NumProc_Acd changes; company and contract stay, and the rows are selected through
    ''' vwDadosProc by origin obra and process.
    ''' </summary>
    Private Function MontarUpdateAcresDescMedicao(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                                  processoDestino As Integer) As String
        Try
            ' This uses SQL Server's UPDATE ... FROM ... JOIN form. The join condition compares
            ' NumProc_Acd with the view's process number, so only rows still carrying the origin
            ' process qualify, and a second run after the move changes nothing.
            Dim sqlAcresDesc = $" UPDATE AcresDescMedicao
		    		    SET NumProc_Acd = {processoDestino}
                       FROM AcresDescMedicao
                        INNER JOIN vwDadosProc
                         ON Empresa_Acd = Empresa_dproc
                        AND Contrato_Acd = Contrato_dproc
                        AND NumProc_Acd = NumProc_dproc
                      WHERE Empresa_dproc = {empresa}
                        AND Obra_dproc = '{Replace(obraOrigem, "'", "''")}'
	                    AND NumProc_dproc = {processoOrigem};"

            Return sqlAcresDesc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Re-points stock transfers whose destination side is the origin obra and process. Transfers
    ''' where the origin obra is only the sending side are not matched, because the filter uses
    ''' EmpresaDest_trans and ObraDest_trans.
    ''' </summary>
    Private Function MontarUpdateTransfEstoque(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                        processoDestino As Integer, obraDestino As String) As String
        Try
            Dim sqlTransfEstoque = $"UPDATE TransfEstoque
                       SET ObraDest_trans = '{Replace(obraDestino, "'", "''")}'
   	                      ,NumProc_trans = {processoDestino}
                       WHERE EmpresaDest_trans = {empresa}
                          AND ObraDest_trans = '{Replace(obraOrigem, "'", "''")}'
                          AND NumProc_trans = {processoOrigem} ;"

            Return sqlTransfEstoque
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Re-points central-warehouse transfer items from the origin obra and process to the
    ''' destination obra and process. Both values are rewritten in one statement, so the WHERE
    ''' clause still sees the origin values for every row it updates.
    ''' </summary>
    Private Function MontarUpdateTransfAlmoxCentral(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                processoDestino As Integer, obraDestino As String) As String
        Try
            Dim sqlTransfAlmoxCentral = $"UPDATE TransfAlmoxCentral
                       SET NumProc_ItemAlmC = {processoDestino}
                          ,ObraProc_ItemAlmC = '{Replace(obraDestino, "'", "''")}'
                     WHERE Empresa_ItemAlmC = {empresa}
                       AND ObraProc_ItemAlmC = '{Replace(obraOrigem, "'", "''")}'
                       AND NumProc_ItemAlmC = {processoOrigem} ;"

            Return sqlTransfAlmoxCentral
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Changes only the obra of requisitions; no process column is set here. A requisition is
    ''' chosen when a Saida row with the same company, obra and requisition number still holds the
    ''' origin obra and process, which is why this must run before MontarUpdateSaida.
    ''' </summary>
    Private Function MontarUpdateRequisicoes(empresa As Int16, processoOrigem As Integer, obraOrigem As String, obraDestino As String) As String
        Try
            ' A requisition linked to several Saida rows of the origin process is matched once per
            ' join row, but every match writes the same destination obra, so the result is the
            ' same.
            Dim sqlRequisicoes = $" UPDATE Requisicoes
                        SET Obra_req = '{Replace(obraDestino, "'", "''")}'
                      FROM Requisicoes
                    INNER JOIN Saida
                    ON Requisicoes.Empresa_req = Empresa_sai
                    AND Requisicoes.Obra_req = Obra_sai
                    AND Requisicoes.NumRequisicao_req = NumRequisicao_Sai
                  WHERE Empresa_sai = {empresa}
                    AND Obra_sai = '{Replace(obraOrigem, "'", "''")}'
                    AND NumProc_sai = {processoOrigem};"

            Return sqlRequisicoes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets the destination process and purchase order on requisition items, matching items to
    ''' Saida by company, process number, and numEst_ireq against NumSai_sai. The join needs Saida
    ''' to still hold the origin obra and process, so it has to run before MontarUpdateSaida.
    ''' </summary>
    Private Function MontarUpdateItensRequisicoes(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                            processoDestino As Integer, numOcDestino As Integer) As String
        Try
            Dim sqlItensRequisicoes = $"UPDATE ItensRequisicoes
                       SET NumProc_ireq = {processoDestino}
                          ,NumOC_ireq = {numOcDestino}
                      FROM ItensRequisicoes
                  INNER JOIN Saida
                        ON ItensRequisicoes.Empresa_ireq = saida.Empresa_sai
                       AND ItensRequisicoes.NumProc_ireq = Saida.NumProc_sai
                       AND ItensRequisicoes.numEst_ireq = saida.NumSai_sai
                     WHERE Empresa_sai = {empresa}
                       AND Obra_sai = '{Replace(obraOrigem, "'", "''")}'
                       AND NumProc_sai = {processoOrigem};"

            Return sqlItensRequisicoes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Moves the per-process parameter rows of EntSaiEmpAplicDadosProcParam by rewriting both obra
    ''' and process number. The FROM clause names only the updated table, so this behaves as a plain
    ''' single-table update.
    ''' </summary>
    Private Function MontarUpdateEntSaiEmpAplicDadosProcParam(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                    processoDestino As Integer, obraDestino As String) As String
        Try
            Dim sqlEntSaiEmpAplicDadosProcParam = $" UPDATE EntSaiEmpAplicDadosProcParam
                        SET Obra_esdpp = '{Replace(obraDestino, "'", "''")}'
                           ,NumProc_esdpp = {processoDestino}
                       FROM EntSaiEmpAplicDadosProcParam
                      WHERE Empresa_esdpp = {empresa}
                        AND Obra_esdpp = '{Replace(obraOrigem, "'", "''")}'
                        AND NumProc_esdpp = {processoOrigem};"

            Return sqlEntSaiEmpAplicDadosProcParam

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the origin process's Entrada rows into new rows for the destination obra, process and
    ''' purchase order. Item, quotation, quantity, unit price and the registration date and user are
    ''' carried over unchanged.
    ''' </summary>
    Private Function MontarInsertEntrada(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                          processoDestino As Integer, numOcDestino As Integer, obraDestino As String) As String
        Try
            ' A new entry number is the company's current highest NumEnt_ent, or 0 when there is
            ' none, plus the row's ROW_NUMBER. With a highest number of 120 and three source rows,
            ' the copies get 121, 122 and 123. The subquery reads the table as it was before the
            ' statement, so the new numbers don't feed back into MAX. All source rows share one
            ' company, so which row gets which number is not fixed.
            Dim sqlEntrada = $"INSERT INTO Entrada
                              (Empresa_ent, NumEnt_ent, 
	                           Obra_ent, Ins_ent, NumProc_ent,
                               NumOC_ent, NumCot_ent, ControlaEst_ent, Qtde_ent,
                               ValPrecoUnit_ent, DataCad_ent, UsrCad_ent)
                        SELECT e.Empresa_ent, (SELECT ISNULL(MAX(e1.NumEnt_ent),0) NumEnt_ent FROM Entrada AS e1 WHERE e1.Empresa_ent = e.Empresa_ent) + ROW_NUMBER() OVER (ORDER BY e.Empresa_ent) NumEnt_ent, 
	                           '{Replace(obraDestino, "'", "''")}', e.Ins_ent, {processoDestino},
                               {numOcDestino}, e.NumCot_ent, e.ControlaEst_ent, e.Qtde_ent,
                               e.ValPrecoUnit_ent, e.DataCad_ent, e.UsrCad_ent
                          FROM Entrada AS e
                        WHERE e.Empresa_ent = {empresa} 
                        AND e.Obra_ent = '{Replace(obraOrigem, "'", "''")}' 
                        AND e.NumProc_ent = {processoOrigem};"

            Return sqlEntrada

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the origin process's FEstoque rows to the destination obra, process and purchase
    ''' order, keeping quotation, item, date, quantity, price, status and stock-control flag.
    ''' </summary>
    Private Function MontarInsertFEstoque(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                  processoDestino As Integer, numOcDestino As Integer, obraDestino As String) As String
        Try
            ' Stock numbers follow the same rule as the Entrada copy: the company's highest
            ' NumEst_Est (0 if none) plus ROW_NUMBER. A highest value of 57 with two copied rows
            ' yields 58 and 59. No rows match when the origin process has no stock entries, and
            ' nothing is inserted.
            Dim sqlFEstoque = $"INSERT INTO FEstoque
                          (Empresa_est, 
                           NumEst_Est, 
						   NumProc_Est,
                           Obra_Est, 
                           NumCot_Est,
                           Ins_Est, 
                           DataCad_Est, 
                           Qtde_Est, 
                           ValPrecoUnit_Est, 
                           Status_Est,
                           ControlaEst_Est, 
                           NumOC_Est)
                        SELECT fe.Empresa_est, 
                           (SELECT ISNULL(MAX(fe1.NumEst_Est),0) NumEst_Est FROM FEstoque AS fe1 WHERE fe1.Empresa_est = fe.Empresa_est ) + ROW_NUMBER() OVER (ORDER BY fe.Empresa_est) NumEst_Est, 
						   {processoDestino}, '{Replace(obraDestino, "'", "''")}', fe.NumCot_Est,
                           fe.Ins_Est, fe.DataCad_Est, fe.Qtde_Est, fe.ValPrecoUnit_Est, fe.Status_Est,
                           fe.ControlaEst_Est, {numOcDestino}
                          FROM FEstoque AS fe
                        WHERE fe.Empresa_est = {empresa} 
                        AND fe.Obra_Est = '{Replace(obraOrigem, "'", "''")}' 
                        AND fe.NumProc_Est = {processoOrigem};"

            Return sqlFEstoque

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the origin process's history into the destination obra, process and purchase order,
    ''' keeping installment, price, activity date and user.
    ''' </summary>
    Private Function MontarInsertHistoricoProcesso(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                        processoDestino As Integer, obraDestino As String, ordemCompraDestino As Integer) As String
        Try
            ' Unlike Entrada and FEstoque, Codigo_Hpro is numbered within the company and the
            ' destination obra. If the destination obra already has codes up to 40 and three
            ' history rows are copied, they receive 41, 42 and 43, whatever codes they had in the
            ' origin obra.
            Dim sqlHistProc = $"INSERT 
                      INTO HistoricoProcesso(Empresa_Hpro,
	                                         Obra_Hpro,
	                                         Codigo_Hpro,
	                                         NumOc_Hpro,
	                                         NumProc_Hpro,
	                                         NumParc_Hpro,
	                                         Preco_Hpro,
	                                         DtAtividade_Hpro,
	                                         Usuario_Hpro)
                        SELECT hp.Empresa_Hpro, '{Replace(obraDestino, "'", "''")}', 
                            (SELECT ISNULL(MAX(hp1.Codigo_Hpro),0) Codigo_Hpro 
                                FROM historicoProcesso hp1 
                                WHERE hp1.Empresa_Hpro = hp.Empresa_Hpro 
                                AND hp1.Obra_Hpro = '{Replace(obraDestino, "'", "''")}') + ROW_NUMBER() OVER (ORDER BY hp.Empresa_Hpro), {ordemCompraDestino},
                             {processoDestino}, hp.NumParc_Hpro, hp.Preco_Hpro, hp.DtAtividade_Hpro,
                             hp.Usuario_Hpro
                            FROM HistoricoProcesso AS hp
                        WHERE hp.Empresa_Hpro = {empresa} 
                        AND hp.Obra_Hpro = '{Replace(obraOrigem, "'", "''")}' 
                        AND hp.NumProc_Hpro = {processoOrigem};"

            Return sqlHistProc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies delivery-date history to the destination obra, purchase order and process. Num_HDt is
    ''' copied as it is, not renumbered, so each copy keeps its origin sequence number under the new
    ''' obra, purchase order and process.
    ''' </summary>
    Private Function MontarInsertHistoricoDtEntrega(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                        processoDestino As Integer, obraDestino As String, ordemCompraDestino As Integer) As String
        Try
            Dim sqlHisPrazoEntrega = $"INSERT INTO HistoricoDtEntrega
                              (Empresa_HDt,
	                           Obra_HDt,
	                           NumOC_HDt,
	                           NumProc_HDt,
	                           DataEntrega_HDt,
	                           Anexos_HDt,
	                           UsrAlt_HDt,
	                           DataAlt_HDt,
	                           DataRealEnt_HDt,
	                           UsrRealEnt_HDT,
	                           Num_HDt)
                        SELECT Empresa_HDt,
	                           '{Replace(obraDestino, "'", "''")}',
	                           {ordemCompraDestino},
	                           {processoDestino},
	                           DataEntrega_HDt,
	                           Anexos_HDt,
	                           UsrAlt_HDt,
	                           DataAlt_HDt,
	                           DataRealEnt_HDt,
	                           UsrRealEnt_HDT,
	                           Num_HDt
                          FROM HistoricoDtEntrega
                         WHERE Empresa_HDt = {empresa} 
                           AND Obra_HDt = '{Replace(obraOrigem, "'", "''")}' 
                           AND NumProc_HDt = {processoOrigem};"

            Return sqlHisPrazoEntrega

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the items of one origin purchase order, chosen by purchase-order number rather than
    ''' process, to the new order number proxNumOrdemCompra in the destination obra. Item numbers,
    ''' quantities, prices, transferred quantities and tax values are kept.
    ''' </summary>
    Private Function MontarInsertItensOrdemCompra(empresa As Int16, ordemCompraOrigem As Integer, obraOrigem As String,
                                    proxNumOrdemCompra As Integer, obraDestino As String) As String
        Try
            Dim sqlItensOrdemCompra = $"INSERT INTO ItensOrdemCompra
                           (Empresa_Ioc, Obra_Ioc, NumeroOC_Ioc, Item_Ioc,
                           CodInsumo_Ioc, Unidade_Ioc, Qtde_Ioc, Preco_Ioc,
                           Cotacao_Ioc, ObsInsumo_Ioc, QtdeTrans_Ioc, QtdeAMais_Ioc,
                           ValorIpi_Ioc, PorcIpi_Ioc, PorcIcms_Ioc, ValorIcms_Ioc)
                        SELECT ioc.Empresa_Ioc, '{Replace(obraDestino, "'", "''")}', {proxNumOrdemCompra}, ioc.Item_Ioc,
                           ioc.CodInsumo_Ioc, ioc.Unidade_Ioc, ioc.Qtde_Ioc, ioc.Preco_Ioc,
                           ioc.Cotacao_Ioc, ioc.ObsInsumo_Ioc, ioc.QtdeTrans_Ioc, ioc.QtdeAMais_Ioc,
                           ioc.ValorIpi_Ioc, ioc.PorcIpi_Ioc, ioc.PorcIcms_Ioc, ioc.ValorIcms_Ioc
                      FROM ItensOrdemCompra AS ioc
                    WHERE ioc.Empresa_Ioc = {empresa} 
                    AND ioc.Obra_Ioc = '{Replace(obraOrigem, "'", "''")}' 
                    AND ioc.NumeroOC_Ioc = {ordemCompraOrigem};"

            Return sqlItensOrdemCompra

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the header of the origin purchase order to proxNumOrdemCompra in the destination
    ''' obra. Supplier, addresses, payment terms, sending status, confirmation data and attachments
    ''' are carried over, so the copy inherits the origin order's sending and confirmation state.
    ''' </summary>
    Private Function MontarInsertOrdemCompra(empresa As Int16, ordemCompraOrigem As Integer, obraOrigem As String,
                                             proxNumOrdemCompra As Integer, obraDestino As String) As String
        Dim sqlInsert As String
        Dim sbOrdemCompra As New Text.StringBuilder

        Try

            ' AppendLine adds a line terminator after the statement, so the returned text ends
            ' with a newline, unlike the builders that return the interpolated string directly.
            sbOrdemCompra.AppendLine($"INSERT INTO OrdemCompra
                                   (Empresa_Ocp,
	                                Obra_Ocp,
	                                NumeroOC_Ocp,
	                                CodForn_Ocp,
	                                DataGer_Ocp,
	                                Usuario_Ocp,
	                                ObsPag_Ocp,
	                                EndPag_Ocp,
	                                ObsEntreg_Ocp,
	                                EndEntr_Ocp,
	                                Contato_Ocp,
	                                Tipo_Ocp,
	                                EmpPaga_Ocp,
	                                EmpFatura_Ocp,
	                                Desc_Ocp,
	                                TipoPgto_Ocp,
	                                TemFrete_Ocp,
	                                TipoEndPag_Ocp,
	                                TipoEndEntr_Ocp,
	                                NumCot_Ocp,
	                                Origem_Ocp,
	                                Obs_Ocp,
	                                TransfCusto_Ocp,
	                                Anexos_Ocp,
	                                CasaDecQtde_Ocp,
	                                CasaDecPreco_Ocp,
	                                NumAc_Ocp,
	                                StatusEnvio_Ocp,
                                    DataEnvioEmail_Ocp,
                                    EMailFornecedor_Ocp,
                                    QuemConfReceb_Ocp,
                                    DataConfReceb_Ocp,
                                    QtdeDiasEntreg_Ocp,
                                    StatusConfForn_Ocp,
                                    ObsConfForn_Ocp)
                            SELECT ordc.Empresa_Ocp, '{Replace(obraDestino, "'", "''")}', {proxNumOrdemCompra}, ordc.CodForn_Ocp,
                                   ordc.DataGer_Ocp, ordc.Usuario_Ocp, ordc.ObsPag_Ocp, ordc.EndPag_Ocp,
                                   ordc.ObsEntreg_Ocp, ordc.EndEntr_Ocp, ordc.Contato_Ocp, ordc.Tipo_Ocp,
                                   ordc.EmpPaga_Ocp, ordc.EmpFatura_Ocp, ordc.Desc_Ocp, ordc.TipoPgto_Ocp,
                                   ordc.TemFrete_Ocp, ordc.TipoEndPag_Ocp, ordc.TipoEndEntr_Ocp,
                                   ordc.NumCot_Ocp, ordc.Origem_Ocp, ordc.Obs_Ocp, ordc.TransfCusto_Ocp,
                                   ordc.Anexos_Ocp, ordc.CasaDecQtde_Ocp, ordc.CasaDecPreco_Ocp,
                                   ordc.NumAc_Ocp, ordc.StatusEnvio_Ocp, ordc.DataEnvioEmail_Ocp, ordc.EMailFornecedor_Ocp, 
                                   ordc.QuemConfReceb_Ocp, ordc.DataConfReceb_Ocp, ordc.QtdeDiasEntreg_Ocp, ordc.StatusConfForn_Ocp, ordc.ObsConfForn_Ocp
                              FROM OrdemCompra AS ordc
                            WHERE ordc.Empresa_Ocp = {empresa} 
                            AND ordc.Obra_Ocp = '{Replace(obraOrigem, "'", "''")}' 
                            AND ordc.NumeroOC_Ocp = {ordemCompraOrigem};")

            sqlInsert = sbOrdemCompra.ToString()

        Catch ex As Exception
            Throw
        End Try

        ' sqlInsert is assigned inside the Try, but the Catch always rethrows, so this Return is
        ' reached only after a successful build.
        Return sqlInsert
    End Function

    ''' <summary>
    ''' Copies entry invoices of the origin obra whose Num_nfe appears in numNfes, a comma-separated
    ''' list, into the destination obra. All other columns, Num_nfe included, are copied unchanged,
    ''' so each copy keeps its origin invoice number and differs only in Obra_nfe.
    ''' </summary>
    Private Function MontarInsertNotasFiscaisEnt(empresa As Int16, numNfes As String, obraOrigem As String,
                                                 obraDestino As String) As String
        Dim sqlInsert As String
        Dim sbNotasFiscaisEnt As New Text.StringBuilder

        Try
            ' The IN list is not the raw numNfes text but the normalized output of
            ' MontarListaNumeros, so only numeric literals reach the statement.
            sbNotasFiscaisEnt.AppendLine($"INSERT INTO NotasFiscaisEnt
                              (Empresa_nfe, Serie_nfe, CodPes_nfe, Especie_nfe,NumNfAux_nfe, Usuario_nfe, Tipo_nfe, IESubst_nfe,
                               DataEmis_nfe, DataSaiEnt_nfe, PracaPgto_nfe, UfPgto_nfe,
                               ValorTotNota_nfe, UFNf_nfe, Obs_nfe, Status_nfe,
                               CodServAux_nfe, DataCad_nfe, UsrCadStatus_nfe,
                               DataCadStatus_nfe, EmpresaEscr_nfe, Num_nfe, EspecieAux_nfe,
                               SerieAux_nfe, NumMnf_nfe, NfEletronica_nfe,
                               NaturezaOperacaoAux_nfe, OptanteSimplesNacional_nfe,
                               SPEDPisCofins_nfe, ObraRelAdm_nfe, NumRelAdm_nfe,
                               ChaveNFe_nfe, NumCid_nfe, ClasseConsumo_nfe,
                               TipoLigacao_nfe, GrupoTensao_nfe, TipoAssinante_nfe,
                               Anexos_nfe, NFePropria_nfe, NumNfle_nfe, CodFisc_nfe,
                               NumCsf_nfe, NumApd_nfe, EnviarSPEDReinf_nfe, CodigoTtsr_nfe,
                               Obra_nfe, TipoContribuinteICMS_nfe,
                               CodTributacaoMunicipio_nfe, CEIObra_nfe, Origem_nfe)
                            SELECT nfe.Empresa_nfe, nfe.Serie_nfe, nfe.CodPes_nfe, nfe.Especie_nfe,
                               nfe.NumNfAux_nfe, nfe.Usuario_nfe, nfe.Tipo_nfe, nfe.IESubst_nfe,
                               nfe.DataEmis_nfe, nfe.DataSaiEnt_nfe, nfe.PracaPgto_nfe, nfe.UfPgto_nfe,
                               nfe.ValorTotNota_nfe, nfe.UFNf_nfe, nfe.Obs_nfe, nfe.Status_nfe,
                               nfe.CodServAux_nfe, nfe.DataCad_nfe, nfe.UsrCadStatus_nfe,
                               nfe.DataCadStatus_nfe, nfe.EmpresaEscr_nfe, nfe.Num_nfe, nfe.EspecieAux_nfe,
                               nfe.SerieAux_nfe, nfe.NumMnf_nfe, nfe.NfEletronica_nfe,
                               nfe.NaturezaOperacaoAux_nfe, nfe.OptanteSimplesNacional_nfe,
                               nfe.SPEDPisCofins_nfe, nfe.ObraRelAdm_nfe, nfe.NumRelAdm_nfe,
                               nfe.ChaveNFe_nfe, nfe.NumCid_nfe, nfe.ClasseConsumo_nfe,
                               nfe.TipoLigacao_nfe, nfe.GrupoTensao_nfe, nfe.TipoAssinante_nfe,
                               nfe.Anexos_nfe, nfe.NFePropria_nfe, nfe.NumNfle_nfe, nfe.CodFisc_nfe,
                               nfe.NumCsf_nfe, nfe.NumApd_nfe, nfe.EnviarSPEDReinf_nfe, nfe.CodigoTtsr_nfe,
                               '{Replace(obraDestino, "'", "''")}', nfe.TipoContribuinteICMS_nfe,
                               nfe.CodTributacaoMunicipio_nfe, nfe.CEIObra_nfe, nfe.Origem_nfe
                          FROM NotasFiscaisEnt AS nfe
                        WHERE nfe.Empresa_nfe = {empresa} 
                        AND nfe.Obra_nfe = '{Replace(obraOrigem, "'", "''")}' 
                        AND nfe.Num_nfe IN({MontarListaNumeros(numNfes)});")

            sqlInsert = sbNotasFiscaisEnt.ToString()

        Catch ex As Exception
            Throw
        End Try

        Return sqlInsert
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into SQL numeric literals by parsing each trimmed entry as Long
    ''' with the invariant culture and joining the results with commas. For example, " 0012, 7 ,-3"
    ''' becomes "12,7,-3".
    ''' </summary>
    Private Function MontarListaNumeros(valores As String) As String
        ' An empty input, an empty entry from a doubled or trailing comma, or non-numeric text
        ' makes Long.Parse throw FormatException, and a value beyond Long's range throws
        ' OverflowException, so the caller gets an exception instead of a statement. A Nothing
        ' input fails at Split.
        Return String.Join(",", valores.Split(","c).Select(
            Function(v) Long.Parse(v.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)))
    End Function

    ''' <summary>
    ''' Copies the origin process's Dados_Proc row as the destination process in the destination
    ''' obra, pointing it at the destination purchase order. Supplier, contract, measurement code,
    ''' entry number and attachments are kept unchanged.
    ''' </summary>
    Private Function MontarInsertDadosProc(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                processoDestino As Integer, obraDestino As String, ordemCompraDest As Integer) As String
        Try
            Dim sqlOrdemCompra = $"INSERT INTO Dados_Proc
                       (Empresa_proc, Num_Proc, Obra_Proc, User_Proc, CodForn_Proc,
                        Data_Proc, NumCot_Proc, TipoDoc_Proc, IntExt_Proc, ObrFiscal_Proc,
                        Contato_Proc, CodMed_Proc, EmpPaga_Proc, EmpFatura_Proc,
                        Contrato_Proc, OrdemCompra_Proc , CategProc_proc, Anexos_proc,
                        NumEnt_Proc)
                    SELECT dp.Empresa_proc, {processoDestino}, '{Replace(obraDestino, "'", "''")}', dp.User_Proc, dp.CodForn_Proc,
                        dp.Data_Proc, dp.NumCot_Proc, dp.TipoDoc_Proc, dp.IntExt_Proc, dp.ObrFiscal_Proc,
                        dp.Contato_Proc, dp.CodMed_Proc, dp.EmpPaga_Proc, dp.EmpFatura_Proc,
                        dp.Contrato_Proc, {ordemCompraDest} , dp.CategProc_proc, dp.Anexos_proc,
                        dp.NumEnt_Proc
                    FROM Dados_Proc AS dp
                    WHERE dp.Empresa_proc = {empresa} 
                    AND dp.Obra_Proc = '{Replace(obraOrigem, "'", "''")}' 
                    AND dp.Num_Proc = {processoOrigem};"

            Return sqlOrdemCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the origin process's parameter row, covering decimal places, tax, interest, fine,
    ''' installment and reimbursement settings, to the destination obra and process. The
    ''' reimbursement parent fields are copied as they are, so the copy refers to the same parent
    ''' process as the origin.
    ''' </summary>
    Private Function MontarInsertDadosProcParam(empresa As Int16, processoOrigem As Integer, obraOrigem As String,
                                        processoDestino As Integer, obraDestino As String) As String
        Try

            Dim sqlDadosProcParam = $"INSERT INTO DadosProcParam
                       (Empresa_ProcPar,
                	    Obra_ProcPar,
                	    NumProc_ProcPar,
                	    CasaDecQtde_ProcPar,
                	    CasaDecPreco_ProcPar,
                	    CodDepartamento_ProcPar,
                	    ReterImposto_ProcPar,
                	    TipoImposto_ProcPar,
                	    Aliquota_ProcPar,
                	    DataBaseImposto_ProcPar,
                	    Protocolo_ProcPar,
                	    Adiantamento_ProcPar,
                	    TipoFolha_ProcPar,
                	    PorcJuro_ProcPar,
                	    PorcMulta_ProcPar,
                	    TipoJuro_ProcPar,
                	    QtdeParcelas_ProcPar,
                	    Retroagir_ProcPar,
                	    NumCsf_ProcPar,
                	    NumCidPracaPgto_ProcPar,
                	    ChaveNFe_ProcPar,
                	    StatusNFe_ProcPar,
                	    EmpresaProcPaiReemb_ProcPar,
                	    ObraProcPaiReemb_ProcPar,
                	    NumProcPaiReemb_ProcPar,
                	    ApropDataPgto_procpar,
                	    ObservacaoErro_ProcPar,
                	    NumCimp_procpar,
                	    MedicaoZero_ProcPar,
                	    StatusReemb_ProcPar,
                        Frete_ProcPar)    
                    SELECT dpp.Empresa_ProcPar, '{Replace(obraDestino, "'", "''")}', {processoDestino},
                       dpp.CasaDecQtde_ProcPar, dpp.CasaDecPreco_ProcPar,
                       dpp.CodDepartamento_ProcPar, dpp.ReterImposto_ProcPar,
                       dpp.TipoImposto_ProcPar, dpp.Aliquota_ProcPar, dpp.DataBaseImposto_ProcPar,
                       dpp.Protocolo_ProcPar, dpp.Adiantamento_ProcPar, dpp.TipoFolha_ProcPar,
                       dpp.PorcJuro_ProcPar, dpp.PorcMulta_ProcPar, dpp.TipoJuro_ProcPar,
                       dpp.QtdeParcelas_ProcPar, dpp.Retroagir_ProcPar, dpp.NumCsf_ProcPar,
                       dpp.NumCidPracaPgto_ProcPar, dpp.ChaveNFe_ProcPar, dpp.StatusNFe_ProcPar,
                       dpp.EmpresaProcPaiReemb_ProcPar, dpp.ObraProcPaiReemb_ProcPar,
                       dpp.NumProcPaiReemb_ProcPar, dpp.ApropDataPgto_procpar,
                       dpp.ObservacaoErro_ProcPar, dpp.NumCimp_procpar, dpp.MedicaoZero_ProcPar,
                       dpp.StatusReemb_ProcPar, dpp.Frete_ProcPar
                  FROM DadosProcParam AS dpp
                WHERE dpp.Empresa_ProcPar = {empresa}
                AND dpp.Obra_ProcPar = '{Replace(obraOrigem, "'", "''")}'
                AND dpp.NumProc_ProcPar = {processoOrigem};"

            Return sqlDadosProcParam

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
