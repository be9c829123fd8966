' Builds SQL text that copies a payment process's records from an origin obra and process number
' to a destination obra and process. None of these methods touches the database: each returns a
' statement string, and the calling code decides when to run it. Most copies are INSERT ... SELECT
' statements that keep every source column except the obra and process number, which take the
' destination values. Installment numbers are kept, so the copied installments, sequences, paid
' accounts and payment-file rows still line up with each other. The ItemProcSI list overload
' matches source links against the selected entries of _listaPlanTransfCusto and updates the
' destination pending and composition lists passed in. It also uses
' _listaItemProcSIProcessosDestino as an in-memory register, so the first link for a destination
' key is inserted and later links with the same key are added onto that row.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class TransferenciaProcessoPagamento

    ''' <summary>
    ''' Returns two statements in one string: a copy of one PreAcompEntrega header pointed at the
    ''' destination obra and process, then a re-pointing of that header's items to the new copy.
    ''' </summary>
    Private Function MontarInsertPreAcompEntrega(processoDestino As Integer, obraDestino As String, numPreAcompEntrega As Integer) As String
        Dim strSql As String
        Try
            Dim sb As New StringBuilder

            ' The source row is found by Num_pae alone, so Empresa_pae and the other columns come
            ' from that row unchanged. Only Obra_pae and NumProc_pae take the destination values.
            sb.AppendLine($"INSERT INTO PreAcompEntrega
                          (Empresa_pae, Obra_pae, NumProc_pae, ChaveNFe_pae, ChaveNfeFrete_pae, CodigoBarra_pae, CodigoBarraFrete_pae, 
                           UsrCad_pae, DataCad_pae, UsrAlt_pae, DataAlt_pae, Status_pae)    
                    SELECT Empresa_pae, {obraDestino.Quotes()}, {processoDestino},ChaveNFe_pae, ChaveNfeFrete_pae, CodigoBarra_pae, CodigoBarraFrete_pae, 
                           UsrCad_pae, DataCad_pae, UsrAlt_pae, DataAlt_pae, Status_pae
                    FROM PreAcompEntrega
                    WHERE Num_pae = {numPreAcompEntrega};")

            ' IDENT_CURRENT('PreAcompEntrega') gives the identity most recently generated for that
            ' table, so this UPDATE has to run after the INSERT above. Items are moved rather than
            ' copied, so once the string runs the original header has none left.
            sb.AppendLine($"UPDATE ItensPreAcompEntrega set NumPae_ipae = IDENT_CURRENT('PreAcompEntrega') WHERE NumPae_ipae = {numPreAcompEntrega}")

            strSql = sb.ToString
        Catch ex As Exception
            Throw
        End Try
        Return strSql
    End Function

    ''' <summary>
    ''' Copies every Itens_Proc row of the origin process (company, obra, number) into the
    ''' destination process. If the origin has no items, the statement runs and inserts nothing.
    ''' </summary>
    Private Function MontarInsertItensProc(empresa As Short, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Dim strSql As String

        Try

            ' Only NumProc_Item and ObraProc_Item are replaced. Empresa_item is read from the
            ' source row, which always equals empresa because of the WHERE filter.
            strSql = $"INSERT INTO Itens_Proc
                          (Empresa_item, NumProc_Item, ObraProc_Item, CodInsProc_Item,
                           NumCotProc_Item, QtdeProc_Item, ValUnitProc_Item,
                           CapInsProc_Item, UnidProc_Item, ValDiferenca_Item,
                           ItemContProc_Item, CategMovFin_Item)
                    SELECT itp.Empresa_item, {processoDestino}, {obraDestino.Quotes()}, itp.CodInsProc_Item,
                           itp.NumCotProc_Item, itp.QtdeProc_Item, itp.ValUnitProc_Item,
                           itp.CapInsProc_Item, itp.UnidProc_Item, itp.ValDiferenca_Item,
                           itp.ItemContProc_Item, itp.CategMovFin_Item
                      FROM Itens_Proc AS itp
                    WHERE itp.Empresa_item = {empresa} 
                    AND itp.ObraProc_Item = {obraOrigem.Quotes()} 
                    AND itp.NumProc_Item = {processoOrigem};"

        Catch ex As Exception
            Throw
        End Try

        Return strSql

    End Function

    ''' <summary>
    ''' Copies every installment row of the origin process into Parc_Proc under the destination obra
    ''' and process, keeping each column value of the source.
    ''' </summary>
    Private Function MontarInsertParcProc(empresa As Short, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Dim strSql As String

        Try

            ' NumParc_Proc is copied as is. The sequence, paid-account and payment-file copies
            ' built further down also keep their installment numbers, so they still match these
            ' rows by number.
            strSql = $"INSERT INTO Parc_Proc
                           (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, DtVencParc_Proc,
                           DtPagParc_Proc, ValorParc_Proc, ProvParc_Proc, VlDocFisc_Proc,
                           StatusParc_proc, banContParc_proc, Conta_Proc, tipopagParc_proc,
                           PrioParc_Proc, UsrConfDt_Proc, UsrConfVl_Proc,
                           UsrConfQdade_Proc, UsrConfEmiss_Proc, Conf_Proc,
                           ConfEmissao_Proc, TipoChq_Proc, ChqNome_Proc, AcrescParc_Proc,
                           descParc_Proc, DocEntreg_Proc, DataConfDt_Proc, DataConfVl_Proc,
                           DataConfQdade_Proc, CodigoBarra_Proc, StatusBoleto_Proc,
                           Grupo_Proc, DocFiscal_Proc, ObsPag_Proc, ObsEntreg_Proc,
                           DtDocFisc_Proc, DtEnvio_Proc, AgCedente_Proc,
                           CodigoCedente_Proc, NossoNumero_Proc, ObraFisc_Proc,
                           EndEntr_Proc, EndPag_Proc, NumReg_Proc, HistLanc_Proc,
                           CategMovFin_Proc, HistLancPago_Proc, ConvenioConta_Proc,
                           DataAprovEmissao_proc, UsrAprovEmissao_proc,
                           DataInicioCorrecao_Proc, IndiceReajuste_proc,
                           EnviadoComoRiscoSacado_proc, CodPesNovoBeneficiario_proc)
                    SELECT pp.Empresa_proc, {obraDestino.Quotes()}, {processoDestino}, pp.NumParc_Proc, pp.DtVencParc_Proc,
                           pp.DtPagParc_Proc, pp.ValorParc_Proc, pp.ProvParc_Proc, pp.VlDocFisc_Proc,
                           pp.StatusParc_proc, pp.banContParc_proc, pp.Conta_Proc, pp.tipopagParc_proc,
                           pp.PrioParc_Proc, pp.UsrConfDt_Proc, pp.UsrConfVl_Proc,
                           pp.UsrConfQdade_Proc, pp.UsrConfEmiss_Proc, pp.Conf_Proc,
                           pp.ConfEmissao_Proc, pp.TipoChq_Proc, pp.ChqNome_Proc, pp.AcrescParc_Proc,
                           pp.descParc_Proc, pp.DocEntreg_Proc, pp.DataConfDt_Proc, pp.DataConfVl_Proc,
                           pp.DataConfQdade_Proc, pp.CodigoBarra_Proc, pp.StatusBoleto_Proc,
                           pp.Grupo_Proc, pp.DocFiscal_Proc, pp.ObsPag_Proc, pp.ObsEntreg_Proc,
                           pp.DtDocFisc_Proc, pp.DtEnvio_Proc, pp.AgCedente_Proc,
                           pp.CodigoCedente_Proc, pp.NossoNumero_Proc, pp.ObraFisc_Proc,
                           pp.EndEntr_Proc, pp.EndPag_Proc, pp.NumReg_Proc, pp.HistLanc_Proc,
                           pp.CategMovFin_Proc, pp.HistLancPago_Proc, pp.ConvenioConta_Proc,
                           pp.DataAprovEmissao_proc, pp.UsrAprovEmissao_proc,
                           pp.DataInicioCorrecao_Proc, pp.IndiceReajuste_proc,
                           pp.EnviadoComoRiscoSacado_proc, pp.CodPesNovoBeneficiario_proc
                      FROM Parc_Proc AS pp
                    WHERE pp.Empresa_proc = {empresa} 
                    AND pp.Obra_Proc = {obraOrigem.Quotes()} 
                    AND pp.Num_Proc = {processoOrigem};"

        Catch ex As Exception
            Throw
        End Try

        Return strSql

    End Function

    ''' <summary>
    ''' Copies the installment sequence rows of the origin process, keeping NumParc_pps and
    ''' NumSeqParcela_pps so they match the installments copied by MontarInsertParcProc.
    ''' </summary>
    Private Function MontarInsertSequenciaParcelas(empresa As Short, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Dim strSql As String

        Try
            ' The SELECT reads from the same table it inserts into. Source rows are picked by the
            ' origin keys, and only the obra and process columns change.
            strSql = $"INSERT INTO SequenciaParcelaProcesso
                          (Empresa_pps,
	                       Obra_pps,
	                       NumProc_pps,
	                       NumParc_pps,
	                       NumSeqParcela_pps)
                    SELECT Empresa_pps,
	                       {obraDestino.Quotes()},
	                       {processoDestino},
	                       NumParc_pps,
	                       NumSeqParcela_pps
                      FROM SequenciaParcelaProcesso
                     WHERE Empresa_pps = {empresa}
                       AND Obra_pps = {obraOrigem.Quotes()}
                       AND NumProc_pps = {processoOrigem} ;"

        Catch ex As Exception
            Throw
        End Try
        Return strSql
    End Function

    ''' <summary>
    ''' Copies the ContasPagas rows of the origin process. Besides obra and process, the purchase
    ''' order is also replaced, by ordemCompraDest.
    ''' </summary>
    Private Function MontarInsertContasPagas(empresa As Short, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String, ordemCompraDest As Integer) As String
        Dim strSql As String

        Try

            ' Three columns take caller values instead of source ones: NumProc_Pag
            ' (processoDestino), ObraProc_Pag (obraDestino) and OrdemCompra_Pag (ordemCompraDest,
            ' e.g. 0 if the caller passes 0). Every other column is copied from cp.
            strSql = $"INSERT INTO ContasPagas
                          (NumProc_Pag, Empresa_pag, NumParc_Pag, ObraProc_Pag,
                           BancoProc_Pag, NumChq_Pag, Cap_Pag, CodForn_Pag, Conta_Pag,
                           User_Pag, DataProc_Pag, TipoProc_Pag, DataEmissao_Pag,
                           ValorProc_Pag, ProvisaoProc_Pag, DocFiscal_Pag, Status_Pag,
                           PrioProc_Pag, UsrConfDt_Pag, UsrConfVl_Pag, UsrConfQdade_Pag,
                           ConfProc_Pag, TipoChq_Pag, ChqNome_Pag, AcrescParc_Pag,
                           descParc_Pag, IntExt_Pag, ObrFiscal_Pag, DataConfDt_Pag,
                           DataConfVl_Pag, DataConfQdade_Pag, ObsPag_Pag, ObsEntreg_Pag,
                           DtDocFisc_Pag, NumFiscal_Pag, NumCot_Pag, EndEntr_Pag,
                           Endpag_Pag, CodMed_Pag, Contrato_Pag, EmpPaga_Pag,
                           EmpFatura_Pag, OrdemCompra_Pag , CategProc_Pag, HistLanc_Pag,
                           CategMovFin_Pag, Anexos_pag, NumEnt_Pag, DataVencParc_Pag,
                           HistLancPago_Pag, AutenticaPgtoElet_Pag, TipoPagParc_pag,
                           StatusBoleto_pag, CodigoBarra_pag, NossoNumero_pag, DataPag_pag,
                           ConvenioConta_pag, DataAprovEmissao_pag, UsrAprovEmissao_pag,
                           DataInicioCorrecao_Pag, IndiceReajuste_pag,
                           EnviadoComoRiscoSacado_pag, CodPesNovoBeneficiario_pag)
                    SELECT {processoDestino}, cp.Empresa_pag, cp.NumParc_Pag, {obraDestino.Quotes()},
                           cp.BancoProc_Pag, cp.NumChq_Pag, cp.Cap_Pag, cp.CodForn_Pag, cp.Conta_Pag,
                           cp.User_Pag, cp.DataProc_Pag, cp.TipoProc_Pag, cp.DataEmissao_Pag,
                           cp.ValorProc_Pag, cp.ProvisaoProc_Pag, cp.DocFiscal_Pag, cp.Status_Pag,
                           cp.PrioProc_Pag, cp.UsrConfDt_Pag, cp.UsrConfVl_Pag, cp.UsrConfQdade_Pag,
                           cp.ConfProc_Pag, cp.TipoChq_Pag, cp.ChqNome_Pag, cp.AcrescParc_Pag,
                           cp.descParc_Pag, cp.IntExt_Pag, cp.ObrFiscal_Pag, cp.DataConfDt_Pag,
                           cp.DataConfVl_Pag, cp.DataConfQdade_Pag, cp.ObsPag_Pag, cp.ObsEntreg_Pag,
                           cp.DtDocFisc_Pag, cp.NumFiscal_Pag, cp.NumCot_Pag, cp.EndEntr_Pag,
                           cp.Endpag_Pag, cp.CodMed_Pag, cp.Contrato_Pag, cp.EmpPaga_Pag,
                           cp.EmpFatura_Pag, {ordemCompraDest} , cp.CategProc_Pag, cp.HistLanc_Pag,
                           cp.CategMovFin_Pag, cp.Anexos_pag, cp.NumEnt_Pag, cp.DataVencParc_Pag,
                           cp.HistLancPago_Pag, cp.AutenticaPgtoElet_Pag, cp.TipoPagParc_pag,
                           cp.StatusBoleto_pag, cp.CodigoBarra_pag, cp.NossoNumero_pag, cp.DataPag_pag,
                           cp.ConvenioConta_pag, cp.DataAprovEmissao_pag, cp.UsrAprovEmissao_pag,
                           cp.DataInicioCorrecao_Pag, cp.IndiceReajuste_pag,
                           cp.EnviadoComoRiscoSacado_pag, cp.CodPesNovoBeneficiario_pag
                      FROM ContasPagas AS cp
                    WHERE cp.Empresa_pag = {empresa} 
                    AND cp.ObraProc_Pag = {obraOrigem.Quotes()} 
                    AND cp.NumProc_Pag = {processoOrigem};"

        Catch ex As Exception
            Throw
        End Try

        Return strSql
    End Function

    ''' <summary>
    ''' Copies the generated payment-file records of the origin process, installment by installment,
    ''' into the destination obra and process.
    ''' </summary>
    Private Function MontarInsertProcessoArquivoPgtoGerado(empresa As Short, processoOrigem As Integer, obraOrigem As String, processoDestino As Integer, obraDestino As String) As String
        Dim strSql As String

        Try
            ' Every column except Obra_papg and NumProc_papg is carried over, including Num_pespix
            ' and the file name and location fields.
            strSql = $"INSERT INTO ProcessoArquivoPgtoGerado
                           (Empresa_papg,
		                    Obra_papg,
		                    NumProc_papg,
		                    NumParc_papg,
		                    NomeArquivoPgto_papg,
		                    LocalArquivoPgto_papg,
		                    StatusArquivo_papg,
		                    NossoNumero_papg,
		                    BancoFornecedor_papg,
		                    AgenciaFornecedor_papg,
		                    ContaFornecedor_papg,
		                    NumeroBancoPgto_papg,
		                    ContaCorrentePgto_papg,
		                    ConvenioPgto_papg,
		                    NomeArquivoBaixa_papg,
		                    OcorrenciaPagamento_papg,
		                    UsrCad_papg,
		                    DataCad_papg,
		                    Num_pespix)
                     SELECT Empresa_papg,
		                    {obraDestino.Quotes()},
		                    {processoDestino},
		                    NumParc_papg,
		                    NomeArquivoPgto_papg,
		                    LocalArquivoPgto_papg,
		                    StatusArquivo_papg,
		                    NossoNumero_papg,
		                    BancoFornecedor_papg,
		                    AgenciaFornecedor_papg,
		                    ContaFornecedor_papg,
		                    NumeroBancoPgto_papg,
		                    ContaCorrentePgto_papg,
		                    ConvenioPgto_papg,
		                    NomeArquivoBaixa_papg,
		                    OcorrenciaPagamento_papg,
		                    UsrCad_papg,
		                    DataCad_papg,
		                    Num_pespix
                       FROM ProcessoArquivoPgtoGerado
                      WHERE Empresa_papg = {empresa} 
                        AND Obra_papg = {obraOrigem.Quotes()} 
                        AND NumProc_papg = {processoOrigem};"

        Catch ex As Exception
            Throw
        End Try

        Return strSql

    End Function

    ''' <summary>
    ''' Builds a single INSERT ... VALUES for one ItemProcSI row. The destination planning keys
    ''' (item, product, contract, service, insumo, company, obra) come from info, while the
    ''' process-insumo code, month and amounts come from vinculo.
    ''' </summary>
    Private Function MontarInsertItemProcSI(info As PlanejamentoOrigemDestino, vinculo As ItemProcSIInfo, processoDestino As Integer) As String
        Dim strSql As String
        Try

            ' Numbers pass through Str, which always uses a period as the decimal separator and
            ' puts a leading space before non-negative values. For example, Str(12.5) gives "
            ' 12.5", whatever the current culture.
            strSql = $"INSERT INTO ItemProcSI
                    (
	                    Empresa_itsi,
	                    Obra_itsi,
	                    NumProc_itsi,
	                    InsumoProc_itsi,
	                    Item_itsi,
	                    Prod_itsi,
	                    Contrato_itsi,
	                    Comp_itsi,
	                    InsumoPL_itsi,
	                    PLMes_itsi,
	                    Qtde_itsi,
	                    Preco_itsi,
	                    Porc_itsi,
	                    ValDesconto_itsi,
	                    ValAcrescimo_itsi,
	                    ValParcelaExcluida_itsi,
	                    PorcItem_itsi
                    )
                    VALUES
                    (
	                    {info.Empresa},
	                    {info.ObraDestino.Quotes()},
	                    {processoDestino},
	                    {vinculo.InsumoProc_itsi.Quotes()},
	                    {info.ItemDestino.Quotes()},
	                    {info.ProdutoDestino},
	                    {info.ContratoDestino},
	                    {info.ServicoDestino.Quotes()},
	                    {info.InsumoDestino.Quotes()},
                        {MetodosGerais.FormatarDataBD(vinculo.PLMes_itsi, False)},
	                    {Str(vinculo.Qtde_itsi)},
	                    {Str(vinculo.Preco_itsi)},
	                    {Str(vinculo.Porc_itsi)},
	                    {Str(vinculo.ValDesconto_itsi)},
	                    {Str(vinculo.ValAcrescimo_itsi)},
	                    {Str(vinculo.ValParcelaExcluida_itsi)},
	                    {Str(vinculo.PorcItem_itsi)}
                    )"

        Catch ex As Exception
            Throw
        End Try

        Return strSql
    End Function

    ''' <summary>
    ''' Turns each source ItemProcSI link into an INSERT or an UPDATE on the destination process and
    ''' concatenates them. Along the way it lowers or removes pending entries in listaSiPendDest and
    ''' flags entries in listaCompInsDest. Both are list objects, so the caller sees these changes.
    ''' Links with no selected plan entry produce no SQL.
    ''' </summary>
    Private Function MontarInsertItemProcSI(vinculos As List(Of ItemProcSIInfo), processoDestino As Integer, listaCompInsDest As List(Of DadosCompIns), listaSiPendDest As List(Of SiPendInfo)) As String
        Dim strSql As String
        Dim index As Integer
        Dim indexConv As Integer
        Dim indexPlanTransfCusto As Integer

        Try
            ' Holds the SET clause for the UPDATE branch. It is reassigned on every matched link
            ' before use, so a value from an earlier link never leaks into a later statement.
            Dim valAtualizar As String = ""
            Dim sb As New StringBuilder
            ' vinc is changed in place when a unit conversion applies, so the converted quantity
            ' is what reaches the SQL and the destination register.
            For Each vinc As ItemProcSIInfo In vinculos
                Dim indexCompIns As Integer
                Dim indexSiPend As Integer
                ' The explicit False initializer matters. A VB local declared inside a loop body
                ' without an initializer keeps its previous value, but this flag is reset to False
                ' at the start of every pass.
                Dim transferirCompIns As Boolean = False

                'Verifica se itemproc de origem será transferido para os destinos
                indexPlanTransfCusto = _listaPlanTransfCusto.FindIndex(Function(x) x.ObraOrigem = vinc.Obra_itsi _
                                                                     AndAlso x.ProdutoOrigem = vinc.Prod_itsi _
                                                                     AndAlso x.ContratoOrigem = vinc.Contrato_itsi _
                                                                     AndAlso x.ItemOrigem = vinc.Item_itsi _
                                                                     AndAlso x.ServicoOrigem = vinc.Comp_itsi _
                                                                     AndAlso x.InsumoOrigem = vinc.InsumoPL_itsi _
                                                                     AndAlso x.Selecionar)
                'Verifica se itemprocsi da origem esta na lista de origem que sera transferido
                If indexPlanTransfCusto <> -1 Then
                    ' If the insumo code is not in _listaInsumos, the type switch below is
                    ' skipped. The SET clause then stays on price, and no pending entry is
                    ' reduced.
                    index = _listaInsumos.FindIndex(Function(x) x.Cod_ins = vinc.InsumoProc_itsi) 'Busca o Insumo do itemprocsi de origem
                    ' The pending entry must match the destination planning keys of the plan entry
                    ' plus the link's month, the destination process and the process-insumo code.
                    ' Any difference gives -1.
                    indexSiPend = listaSiPendDest.FindIndex(Function(pend) pend.Obra_si = Me._listaPlanTransfCusto(indexPlanTransfCusto).ObraDestino _
                                                    AndAlso pend.Prod_si = Me._listaPlanTransfCusto(indexPlanTransfCusto).ProdutoDestino _
                                                    AndAlso pend.Contrato_si = Me._listaPlanTransfCusto(indexPlanTransfCusto).ContratoDestino _
                                                    AndAlso pend.Item_si = Me._listaPlanTransfCusto(indexPlanTransfCusto).ItemDestino _
                                                    AndAlso pend.Comp_si = Me._listaPlanTransfCusto(indexPlanTransfCusto).ServicoDestino _
                                                    AndAlso pend.Ins_si = Me._listaPlanTransfCusto(indexPlanTransfCusto).InsumoDestino _
                                                    AndAlso pend.PLMes_si = vinc.PLMes_itsi _
                                                    AndAlso pend.NumProc_si = processoDestino _
                                                    AndAlso pend.InsumoProc_si = vinc.InsumoProc_itsi) 'Busca o SiPend do destino

                    ' With no pending entry for this link, the destination composition is flagged
                    ' further down for generation.
                    If indexSiPend = -1 Then
                        transferirCompIns = True
                    End If
                    ' Default SET clause adds the link's price onto the existing destination row.
                    ' It is replaced by a quantity addition only for G1 insumos found in
                    ' _listaInsumos.
                    valAtualizar = $"Preco_itsi = Preco_itsi + {Str(vinc.Preco_itsi)}"

                    If index <> -1 Then
                        Select Case _listaInsumos(index).G1G2_ins
                            Case 1 'Se for Produto (G1)
                                ' The conversion factor is looked up only by the insumo's unit as
                                ' origin unit. If no conversion matches, the quantity is used
                                ' unchanged.
                                indexConv = Me._listaConversaoUnid.FindIndex(Function(x) x.UnidOrig_cu = _listaInsumos(index).Unid_ins)
                                If indexConv <> -1 Then
                                    ' Example: quantity 4 with factor 2.5 becomes 10, and that
                                    ' converted 10 is what the UPDATE, the INSERT and the
                                    ' destination register all use.
                                    vinc.Qtde_itsi *= _listaConversaoUnid(indexConv).Fator_cu
                                End If
                                valAtualizar = $"Qtde_itsi = Qtde_itsi + {Str(vinc.Qtde_itsi)}"
                                If indexSiPend <> -1 Then
                                    ' Subtracts the converted quantity from the pending quantity.
                                    ' Example: pending 10 minus 10 gives 0, which stays in the
                                    ' list with the flag unchanged; pending 10 minus 12.5 gives
                                    ' -2.5, which is removed below.
                                    listaSiPendDest(indexSiPend).Qdade_si = MetodosGerais.Dec(listaSiPendDest(indexSiPend).Qdade_si) - MetodosGerais.Dec(vinc.Qtde_itsi)
                                    If listaSiPendDest(indexSiPend).Qdade_si < 0 Then
                                        ' A pending entry is removed only when the result is
                                        ' strictly below zero. Removing it also sets the flag, so
                                        ' the destination composition is marked for generation.
                                        listaSiPendDest.Remove(listaSiPendDest(indexSiPend))
                                        transferirCompIns = True
                                    End If
                                End If
                            Case 2 'Se for Serviço (G2)
                                If indexSiPend <> -1 Then
                                    ' For G2 the price is subtracted instead of the quantity.
                                    ' Example: pending price 100 minus link price 120 gives -20,
                                    ' so the entry is removed and the flag is set.
                                    listaSiPendDest(indexSiPend).Preco_si = MetodosGerais.Dec(listaSiPendDest(indexSiPend).Preco_si) - MetodosGerais.Dec(vinc.Preco_itsi)
                                    If listaSiPendDest(indexSiPend).Preco_si < 0 Then
                                        listaSiPendDest.Remove(listaSiPendDest(indexSiPend))
                                        transferirCompIns = True
                                    End If
                                End If
                        End Select
                    End If

                    'Atualiza GerarCompReal
                    If transferirCompIns Then
                        ' The composition entry is matched only on the six destination planning
                        ' keys, not on month or process. So every link that maps to the same
                        ' destination planning line flags the same entry.
                        indexCompIns = listaCompInsDest.FindIndex(Function(CompIns) CompIns.ObraDestino = Me._listaPlanTransfCusto(indexPlanTransfCusto).ObraDestino _
                                                                    AndAlso CompIns.ProdutoDestino = Me._listaPlanTransfCusto(indexPlanTransfCusto).ProdutoDestino _
                                                                    AndAlso CompIns.ContratoDestino = Me._listaPlanTransfCusto(indexPlanTransfCusto).ContratoDestino _
                                                                    AndAlso CompIns.ItemDestino = Me._listaPlanTransfCusto(indexPlanTransfCusto).ItemDestino _
                                                                    AndAlso CompIns.ServicoDestino = Me._listaPlanTransfCusto(indexPlanTransfCusto).ServicoDestino _
                                                                    AndAlso CompIns.InsumoDestino = Me._listaPlanTransfCusto(indexPlanTransfCusto).InsumoDestino)

                        ' If no composition entry matches, nothing is flagged and the link still
                        ' produces SQL below.
                        If indexCompIns <> -1 Then
                            listaCompInsDest(indexCompIns).GerarCompReal = True
                        End If
                    End If

                    ' The first link for a given destination key (planning keys, month, process,
                    ' process-insumo) is inserted and recorded. Any later link with the same key
                    ' is folded into that row by adding its price, or its quantity for G1.
                    If VinculoProcessoJaUtilizado(Me._listaPlanTransfCusto(indexPlanTransfCusto), vinc, processoDestino) Then
                        ' The WHERE repeats the full key used by VinculoProcessoJaUtilizado, so
                        ' the UPDATE targets the row inserted by an earlier pass of this loop.
                        sb.AppendLine($"UPDATE ItemProcSI
                                            SET {valAtualizar}  
                                            WHERE Obra_itsi = {Me._listaPlanTransfCusto(indexPlanTransfCusto).ObraDestino.Quotes()} 
                                            AND Prod_itsi = {Me._listaPlanTransfCusto(indexPlanTransfCusto).ProdutoDestino} 
                                            AND Contrato_itsi = {Me._listaPlanTransfCusto(indexPlanTransfCusto).ContratoDestino} 
                                            AND Item_itsi = {Me._listaPlanTransfCusto(indexPlanTransfCusto).ItemDestino.Quotes()} 
                                            AND Comp_itsi = {Me._listaPlanTransfCusto(indexPlanTransfCusto).ServicoDestino.Quotes()} 
                                            AND InsumoPL_itsi = {Me._listaPlanTransfCusto(indexPlanTransfCusto).InsumoDestino.Quotes()}
                                            AND Empresa_itsi = {Me._listaPlanTransfCusto(indexPlanTransfCusto).Empresa}
                                            AND PLMes_itsi = {vinc.PLMes_itsi.ToString("MM/dd/yyyy").Quotes()} 
                                            AND NumProc_itsi = {processoDestino} 
                                            AND InsumoProc_itsi = {vinc.InsumoProc_itsi.Quotes()};")
                    Else
                        ' Marks the plan entry itself as having produced a destination link, in
                        ' addition to recording the link in the register.
                        Me._listaPlanTransfCusto(indexPlanTransfCusto).VinculoProcessoJaUtilizado = True
                        ' The link must be recorded before the next iteration so that a later link
                        ' with the same key takes the UPDATE branch instead of inserting a
                        ' duplicate row.
                        AddVinculosTransferidosDestino(Me._listaPlanTransfCusto(indexPlanTransfCusto), vinc, processoDestino)

                        ' Same column layout as the single-row overload. Here the destination
                        ' planning keys come from the matched plan entry, and the amounts come
                        ' from vinc after any conversion.
                        sb.AppendLine($"INSERT INTO ItemProcSI
                                    (
	                                    Empresa_itsi,
	                                    Obra_itsi,
	                                    NumProc_itsi,
	                                    InsumoProc_itsi,
	                                    Item_itsi,
	                                    Prod_itsi,
	                                    Contrato_itsi,
	                                    Comp_itsi,
	                                    InsumoPL_itsi,
	                                    PLMes_itsi,
	                                    Qtde_itsi,
	                                    Preco_itsi,
	                                    Porc_itsi,
	                                    ValDesconto_itsi,
	                                    ValAcrescimo_itsi,
	                                    ValParcelaExcluida_itsi,
	                                    PorcItem_itsi
                                    )
                                    VALUES
                                    (
	                                    {Me._listaPlanTransfCusto(indexPlanTransfCusto).Empresa},
	                                    {Me._listaPlanTransfCusto(indexPlanTransfCusto).ObraDestino.Quotes()},
	                                    {processoDestino},
	                                    {vinc.InsumoProc_itsi.Quotes()},
	                                    {Me._listaPlanTransfCusto(indexPlanTransfCusto).ItemDestino.Quotes()},
	                                    {Me._listaPlanTransfCusto(indexPlanTransfCusto).ProdutoDestino},
	                                    {Me._listaPlanTransfCusto(indexPlanTransfCusto).ContratoDestino},
	                                    {Me._listaPlanTransfCusto(indexPlanTransfCusto).ServicoDestino.Quotes()},
	                                    {Me._listaPlanTransfCusto(indexPlanTransfCusto).InsumoDestino.Quotes()},
                                        {MetodosGerais.FormatarDataBD(vinc.PLMes_itsi, False)},
	                                    {Str(vinc.Qtde_itsi)},
	                                    {Str(vinc.Preco_itsi)},
	                                    {Str(vinc.Porc_itsi)},
	                                    {Str(vinc.ValDesconto_itsi)},
	                                    {Str(vinc.ValAcrescimo_itsi)},
	                                    {Str(vinc.ValParcelaExcluida_itsi)},
	                                    {Str(vinc.PorcItem_itsi)}
                                );")


                    End If
                End If

            Next vinc
            ' An empty vinculos list, or one with no matched links, yields an empty string.
            strSql = sb.ToString
        Catch ex As Exception
            Throw
        End Try


        Return strSql
    End Function


    ''' <summary>
    ''' Appends a destination link to _listaItemProcSIProcessosDestino using the destination
    ''' planning keys from info and the month, code and amounts from vinculo. Porc and PorcItem are
    ''' left at their default values.
    ''' </summary>
    Private Function AddVinculosTransferidosDestino(info As PlanejamentoOrigemDestino, vinculo As ItemProcSIInfo, processoDestino As Integer) As ItemProcSIInfo
        Try
            Me._listaItemProcSIProcessosDestino.Add(New ItemProcSIInfo With {
                                           .Empresa_itsi = info.Empresa,
                                           .Obra_itsi = info.ObraDestino,
                                           .Prod_itsi = info.ProdutoDestino,
                                           .Contrato_itsi = info.ContratoDestino,
                                           .Item_itsi = info.ItemDestino,
                                           .Comp_itsi = info.ServicoDestino,
                                           .InsumoPL_itsi = info.InsumoDestino,
                                           .InsumoProc_itsi = vinculo.InsumoProc_itsi,
                                           .NumProc_itsi = processoDestino,
                                           .PLMes_itsi = vinculo.PLMes_itsi,
                                           .Preco_itsi = vinculo.Preco_itsi,
                                           .Qtde_itsi = vinculo.Qtde_itsi,
                                           .Porc_itsi = Nothing,
                                           .PorcItem_itsi = Nothing,
                                           .ValAcrescimo_itsi = vinculo.ValAcrescimo_itsi,
                                           .ValDesconto_itsi = vinculo.ValDesconto_itsi,
                                           .ValParcelaExcluida_itsi = vinculo.ValParcelaExcluida_itsi
                                          })

            ' The register is only appended to here, so its last element is the entry just added.
            Return Me._listaItemProcSIProcessosDestino.LastOrDefault
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports whether the register already holds a link with the same company, destination
    ''' planning keys, month, destination process and process-insumo code. These are the same fields
    ''' AddVinculosTransferidosDestino writes, so a link becomes visible to this check as soon as it
    ''' is added, and stays so for the life of the instance.
    ''' </summary>
    Private Function VinculoProcessoJaUtilizado(info As PlanejamentoOrigemDestino, vinculo As ItemProcSIInfo, processoDestino As Integer) As Boolean
        Try
            Dim vPlanProcSI = Me._listaItemProcSIProcessosDestino _
                                    .FindIndex(Function(vinc) vinc.Empresa_itsi = info.Empresa _
                                                    AndAlso vinc.Obra_itsi = info.ObraDestino _
                                                    AndAlso vinc.Prod_itsi = info.ProdutoDestino _
                                                    AndAlso vinc.Contrato_itsi = info.ContratoDestino _
                                                    AndAlso vinc.Item_itsi = info.ItemDestino _
                                                    AndAlso vinc.Comp_itsi = info.ServicoDestino _
                                                    AndAlso vinc.InsumoPL_itsi = info.InsumoDestino _
                                                    AndAlso vinc.PLMes_itsi = vinculo.PLMes_itsi _
                                                    AndAlso vinc.NumProc_itsi = processoDestino _
                                                    AndAlso vinc.InsumoProc_itsi = vinculo.InsumoProc_itsi)

            ' FindIndex returns -1 when no entry matches, so any other index means the link was
            ' already inserted.
            Return vPlanProcSI <> -1
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
