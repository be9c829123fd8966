' Rebuilds how a payment process's planning appropriation (ItemProcSi rows) is spread, inside the
' thread's transaction. It refuses when the process has AdContSi rows and does nothing when it has
' no ItemProcSi rows. Otherwise it loads the process items, their current planning links and the
' monthly disbursement into the class-level lists ListItensSel, ListDadosPgto and ListDescProc,
' and has AjustarInsumosPLApropPgto derive new links from them. The old ItemProcSi and ProcVinc
' rows are then deleted and recreated, pending SI work is queued for both the old and the new
' keys, and the process is flagged and revalidated. Any failed step rolls back and returns its
' result.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.SiPendente


Partial Public Class ApropriacaoDataPagamento

#Region " Variáveis Globais "
#End Region

#Region " Métodos Públicos "

    ''' <summary>
    ''' FrmtQTDE and FrmtTOTAL are format strings applied to quantities and totals before they are
    ''' handed on. mensagemValidacao is returned as the failure message when AdContSi rows exist for
    ''' the process.
    ''' </summary>
    Public Function CorrigirCustoDiferenteDesembolsoDataPgtoProcOrdemServico(
        codigoEmpresa As Integer,
        codigoObra As String,
        numeroProcesso As Integer,
        FrmtQTDE As String,
        FrmtTOTAL As String,
        usuario As String,
        Optional mensagemValidacao As String = "") As ResultadoExecucao

        ' The thread's transaction is only begun further down, so every read before that runs
        ' outside it. Every later failure path goes through this same object.
        Dim tran As Talledex.UAU.DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
        Try
            Dim objSqlEnt As New DAL.SqlClientEntity
            Dim rst As UAUADODB.Recordset, rstProcVinc As UAUADODB.Recordset, rstItem As UAUADODB.Recordset, rstItensVinc As UAUADODB.Recordset, rstDesc As UAUADODB.Recordset
            Dim Sql As New System.Text.StringBuilder
            Dim resultado As New ResultadoExecucao
            Dim Proc As New GerProcessoPagamento
            Dim ValorTotalProc As Double = 0.0
            Dim siAprov As New GerSiAprov
            Dim moedaAtiva As Object = New GerConfiguracoesUAU().GetMoedaAtiva(usuario)
            Dim pend As New SiPendenteValidacao
            Dim codigoVerba As Byte
            Dim ins As Talledex.UAU.Repositorio.Insumos
            Dim objPlanej As New GerPlanejamento
            Dim proce As New GerProcessoPagamento
            ' Single quotes are doubled because the work code is placed inside SQL string
            ' literals. The numeric keys are interpolated directly.
            Dim obraSql As String = Replace(codigoObra, "'", "''")
            ' Any AdContSi row for the process blocks the whole correction. The caller's message
            ' is returned unchanged and nothing is written.
            Sql.Append($" SELECT NULL
                           FROM AdContSi 
                           WHERE Empresa_AdSi = {codigoEmpresa}
                             AND Obra_AdSi = '{obraSql}'
                             AND NumProc_AdSi = {numeroProcesso}")
            rst = objSqlEnt.LoadSqlRecordset(Sql.ToString)

            If Not rst.EOF Then
                resultado.Sucesso = False
                resultado.Mensagem = mensagemValidacao
                Return resultado
            End If
            Sql.Clear()

            ' Because the check above already guarantees that the process has no AdContSi rows,
            ' this anti-join returns every ItemProcSi row of the process. rst is kept and read
            ' again after the deletes to queue SI work for the old keys.
            Sql.Append($" SELECT ItemProcSi.* 
                              FROM ItemProcSi 
                              LEFT JOIN AdContSi  
                                    On AdContSi.Empresa_AdSi = ItemProcSI.Empresa_itsi  
                                    AND AdContSi.Obra_AdSi = ItemProcSI.Obra_itsi  
                                    AND AdContSi.NumProc_AdSi = ItemProcSI.NumProc_itsi  
                                    AND AdContSi.InsumoProc_AdSi = ItemProcSI.InsumoProc_itsi 
                                    And AdContSi.Item_AdSi = ItemProcSI.Item_itsi  
                                    AND AdContSi.Prod_AdSi = ItemProcSI.Prod_itsi  
                                    AND AdContSi.Contrato_AdSi = ItemProcSI.Contrato_itsi  
                                    AND AdContSi.Comp_AdSi = ItemProcSI.Comp_itsi  
                                    And AdContSi.InsumoPL_AdSi = ItemProcSI.InsumoPL_itsi  
                                    AND AdContSi.PLMes_AdSi = ItemProcSI.PLMes_itsi 
                               WHERE Empresa_itsi = {codigoEmpresa}
                                    AND Obra_itsi = '{obraSql}'
                                    AND NumProc_itsi = {numeroProcesso}
                                    AND AdContSi.Empresa_AdSi IS NULL ")

            rst = objSqlEnt.LoadSqlRecordset(Sql.ToString)

            ' A process with no ItemProcSi rows needs no correction, so it succeeds before any
            ' transaction is started.
            If rst.EOF Then
                resultado.Sucesso = True
                Return resultado
            End If
            Sql.Clear()

            ' The distinct linked process numbers are kept so that the same ProcVinc links can be
            ' recreated for every new appropriation row.
            Sql.Append($" SELECT DISTINCT NumProcVinc_PrVinc
                              FROM ProcVinc 
                              WHERE Empresa_PrVinc = {codigoEmpresa}
                                AND Obra_PrVinc = '{obraSql}'
                                AND NumProc_PrVinc = {numeroProcesso}")
            rstProcVinc = objSqlEnt.LoadSqlRecordset(Sql.ToString)
            Sql.Clear()
            Sql.Append($" SELECT * 
                               FROM Itens_proc 
                              WHERE Empresa_item = {codigoEmpresa}
                                And ObraProc_Item = '{obraSql}'
                                And NumProc_Item = {numeroProcesso}")
            rstItem = objSqlEnt.LoadSqlRecordset(Sql.ToString)
            While rstItem.EOF = False
                Sql.Clear()
                ' Rows that differ only in month and price collapse into one row with the earliest
                ' month and the summed price. For example, two rows for the same key priced 100
                ' and 50 become a single row priced 150.
                Sql.Append($" SELECT [InsumoProc_itsi], [Item_itsi], [Prod_itsi], [Contrato_itsi], [Comp_itsi], [InsumoPL_itsi], MIN([PLMes_itsi]) PLMes_itsi, [Qtde_itsi], SUM([Preco_itsi]) Preco_itsi, Insumos.Unid_ins
                                   From ItemProcSi 
                                  INNER JOIN Insumos 
                                     ON ItemProcSI.Empresa_itsi = Insumos.Empresa_ins 
                                    AND ItemProcSI.Obra_itsi = Insumos.Obra_ins 
                                    And ItemProcSI.InsumoPL_itsi = Insumos.Cod_ins 
                                  WHERE Empresa_itsi = {codigoEmpresa}
                                    And Obra_itsi = '{obraSql}'
                                    And InsumoProc_itsi = '{Replace(Convert.ToString(rstItem.Fields("CodInsProc_Item").Value), "'", "''")}'
                                    And NumProc_itsi = {numeroProcesso}
                                  GROUP BY [InsumoProc_itsi], [Item_itsi], [Prod_itsi], [Contrato_itsi], [Comp_itsi], [InsumoPL_itsi], [Qtde_itsi], Insumos.Unid_ins")
                rstItensVinc = objSqlEnt.LoadSqlRecordset(Sql.ToString)
                ' A fresh list is created for each process item, so each ItensSelecionados entry
                ' owns its own linked rows.
                ListItensVinc = New List(Of ItensVinculadosPl)
                While rstItensVinc.EOF = False

                    ' Quantidade is fixed at 1.0. PrecoIns is the same for every linked row of an
                    ' item: quantity times unit price, e.g. 10 × 2.5 = 25. The month is
                    ' reformatted as MM/yyyy, the form later passed on as MesPlanej.
                    ListItensVinc.Add(New ItensVinculadosPl With {
                                            .CodigoInsumo = rstItensVinc.Fields("InsumoPL_itsi").Value,
                                            .DescricaoInsumo = "",
                                            .Unidade = rstItensVinc.Fields("Unid_ins").Value,
                                            .Quantidade = 1.0,
                                            .ItemPlanej = rstItensVinc.Fields("Item_itsi").Value,
                                            .ProdutoPl = rstItensVinc.Fields("Prod_itsi").Value,
                                            .ContratoPl = rstItensVinc.Fields("Contrato_itsi").Value,
                                            .ServicoPl = rstItensVinc.Fields("Comp_itsi").Value,
                                            .MesPlanej = Format(CDate(rstItensVinc.Fields("PLMes_itsi").Value), "MM/yyyy"),
                                            .PrecoIns = rstItem.Fields("QtdeProc_Item").Value * rstItem.Fields("ValUnitProc_Item").Value,
                                            .TotalIns = Format(rstItensVinc.Fields("Preco_itsi").Value, FrmtTOTAL)})
                    rstItensVinc.MoveNext()
                End While

                ' ListItensSel is only appended to here, never cleared, so this method does not
                ' reset what the list already holds.
                ListItensSel.Add(New ItensSelecionados With {
                                        .listaItensVincPl = ListItensVinc,
                                        .CodigoInsumo = rstItem.Fields("CodInsProc_Item").Value,
                                        .DescricaoInsumo = "",
                                        .Unidade = rstItem.Fields("UnidProc_Item").Value,
                                        .Quantidade = rstItem.Fields("QtdeProc_Item").Value,
                                        .PrecoIns = rstItem.Fields("ValUnitProc_Item").Value,
                                        .TotalIns = Format(MetodosGerais.Dbl(rstItem.Fields("Total_Item").Value), FrmtTOTAL),
                                        .CodCAP = ""})
                rstItem.MoveNext()
            End While

            ' The process total is stored as ValorTotal on the payment data handed to
            ' AjustarInsumosPLApropPgto.
            ValorTotalProc = Proc.ConsultarValorTotalProcesso(codigoEmpresa, codigoObra, numeroProcesso, 1, -1, -1, -1, True)

            ' Only element 0 of ListDadosPgto is read later, as the source of the selected items.
            ListDadosPgto.Add(New DadosPagamento With {
                              .ListaItensSel = ListItensSel,
                              .Empresa = codigoEmpresa,
                              .Obra = codigoObra,
                              .ValorTotal = ValorTotalProc})

            Sql.Clear()
            ' The query text comes from GerProcessoPagamento. Each row supplies a month and the
            ' gross disbursement for that month.
            Sql.Append(Proc.RetornarConsultaDesembolsoDataPgtoProcesso(codigoEmpresa, codigoObra, numeroProcesso, True))
            rstDesc = objSqlEnt.LoadSqlRecordset(Sql.ToString)
            While rstDesc.EOF = False
                ' The month is used both as due date and as extension date, and the value is
                ' pre-formatted with FrmtTOTAL.
                ListDescProc.Add(New DescontoProc With {
                                     .DescricaoDesc = "",
                                     .DataVencimento = rstDesc.Fields("mes").Value,
                                     .ValorDesc = Format(rstDesc.Fields("valorDesembolsoBruto").Value, FrmtTOTAL),
                                     .DataProrrogacao = rstDesc.Fields("mes").Value})
                rstDesc.MoveNext()
            End While

            ' From here on, every delete, insert and update shares one transaction, so a failure
            ' leaves the old appropriation untouched.
            tran.BeginTransaction()
            ' Without disbursement rows nothing is rewritten. The empty transaction is committed
            ' and resultado is returned exactly as it was created.
            If ListDescProc.Count > 0 Then

                ListItensVinc = New List(Of ItensVinculadosPl)
                ' The new planning links are derived from the monthly disbursement and the items
                ' of the first payment data.
                ListItensVinc.AddRange(AjustarInsumosPLApropPgto(ListDescProc, ListDadosPgto(0).ListaItensSel, "", ListDadosPgto, FrmtQTDE, FrmtTOTAL))


                Dim ItensVinculadosPlDistinct As New List(Of ItensVinculadosPl)
                ' Entries equal in all seven keys, including TotalIns, collapse to one, so each
                ' distinct combination queues SI work only once.
                ItensVinculadosPlDistinct = (From Si In ListItensVinc
                                             Group By
                    ProdutoPl = Si.ProdutoPl,
                    ContratoPl = Si.ContratoPl,
                    ServicoPl = Si.ServicoPl,
                    ItemPlanej = Si.ItemPlanej,
                    CodigoInsumo = Si.CodigoInsumo,
                    MesPlanej = Si.MesPlanej,
                    TotalIns = Si.TotalIns
                             Into Group
                                             Select New ItensVinculadosPl With {
                                                 .ProdutoPl = ProdutoPl,
                                                 .ContratoPl = ContratoPl,
                                                 .ServicoPl = ServicoPl,
                                                 .ItemPlanej = ItemPlanej,
                                                 .CodigoInsumo = CodigoInsumo,
                                                 .MesPlanej = MesPlanej,
                                                 .TotalIns = TotalIns
                                             }).ToList
                For Each Si In ItensVinculadosPlDistinct
                    ' When the insumo is not found, codigoVerba keeps the value from the previous
                    ' iteration, or zero on the first one.
                    ins = objPlanej.ConsultarInsumosPorChave(codigoEmpresa, codigoObra, Si.CodigoInsumo)
                    If ins.RowCount Then
                        codigoVerba = ins.G1G2_ins
                    End If
                    ' Pending SI work is queued in pend before anything is deleted, and is checked
                    ' by pend.Validar below.
                    pend.AdicionarSIGerar(codigoEmpresa, codigoObra, Si.ItemPlanej, Si.ContratoPl, Si.ProdutoPl, Si.ServicoPl,
                                          Si.CodigoInsumo, Si.MesPlanej, Si.TotalIns, codigoVerba, 0.0, "")
                Next

                Sql.Clear()
                ' The old links are removed before new ones are created, so recreated links do not
                ' collide with existing ones.
                Sql.Append($" DELETE ProcVinc 
                                      WHERE Empresa_PrVinc = {codigoEmpresa}
                                        AND Obra_PrVinc = '{obraSql}'
                                        AND NumProc_PrVinc = {numeroProcesso} ")

                objSqlEnt.ExecuteSql(Sql.ToString)

                Sql.Clear()
                ' All appropriation rows of the process are dropped here and rebuilt from
                ' ListItensVinc below.
                Sql.Append($" DELETE ItemProcSi 
                                      WHERE Empresa_itsi = {codigoEmpresa}
                                        AND Obra_itsi    = '{obraSql}'
                                        AND NumProc_itsi = {numeroProcesso} ")

                objSqlEnt.ExecuteSql(Sql.ToString)

                ' rst still holds the rows read before the deletes and has not been advanced, so
                ' SI work is regenerated for every old planning key.
                While rst.EOF = False
                    Talledex.UAU.Obras.MobileIntegration.Utilitarios.UAUObras.SIPendGerarSI(codigoEmpresa, codigoObra, rst.Fields("InsumoPL_itsi").Value, rst.Fields("Comp_itsi").Value, rst.Fields("Item_itsi").Value, rst.Fields("PLMes_itsi").Value, rst.Fields("Contrato_itsi").Value, rst.Fields("Prod_itsi").Value, usuario, False)
                    rst.MoveNext()
                End While

                ' A non-empty validation message undoes both deletes and returns that message.
                pend.Validar()
                If String.IsNullOrEmpty(pend.MensagemValidacao) = False Then
                    resultado.Sucesso = False
                    resultado.Mensagem = pend.MensagemValidacao
                    tran.RollbackTransaction()
                    Return resultado
                End If

                ' Each new row is created with Quantidade and TotalIns as computed by
                ' AjustarInsumosPLApropPgto. The first failed insert rolls back everything done so
                ' far.
                For Each Item As ItensVinculadosPl In ListItensVinc
                    resultado = Talledex.UAU.Obras.MobileIntegration.Utilitarios.UAUObras.CriarItemProcSi(codigoEmpresa, codigoObra, numeroProcesso,
                                                                                  Item.CodigoInsumoProc, Item.ItemPlanej, Item.ContratoPl, Item.ProdutoPl,
                                                                                  Item.ServicoPl, Item.CodigoInsumo, Item.MesPlanej, Item.Quantidade, Item.TotalIns,
                                                                                  2, usuario, False, 0.0, 0.0, "", False, "", False, True)
                    If resultado.Sucesso = False Then
                        tran.RollbackTransaction()
                        Return resultado
                    End If
                    ' The recordset was consumed by the previous item's loop, so it is rewound.
                    ' The RecordCount check avoids calling MoveFirst on an empty recordset.
                    If rstProcVinc.RecordCount > 0 Then
                        rstProcVinc.MoveFirst()
                    End If
                    ' Each new appropriation row gets one ProcVinc link for every linked process
                    ' number read before the delete.
                    While rstProcVinc.EOF = False
                        Talledex.UAU.Obras.MobileIntegration.Utilitarios.UAUObras.CriarProcVinc(codigoEmpresa, codigoObra, numeroProcesso,
                                                                                                 Item.CodigoInsumoProc, Item.ItemPlanej, Item.ContratoPl,
                                                                                                 Item.ProdutoPl, Item.ServicoPl, Item.CodigoInsumo, Item.MesPlanej,
                                                                                                 rstProcVinc.Fields("NumProcVinc_prvinc").Value)
                        rstProcVinc.MoveNext()
                    End While

                    ' SI work is regenerated for the new planning key as well, matching the
                    ' regeneration done for the old keys.
                    Talledex.UAU.Obras.MobileIntegration.Utilitarios.UAUObras.SIPendGerarSI(codigoEmpresa, codigoObra, Item.CodigoInsumo,
                                                Item.ServicoPl, Item.ItemPlanej, Item.MesPlanej, Item.ContratoPl, Item.ProdutoPl, usuario, False)
                Next

                Sql.Clear()
                ' The process is flagged as appropriated by payment date.
                Sql.Append($" UPDATE DadosProcParam 
                                        SET ApropDataPgto_procpar = 1 
                                      WHERE Empresa_ProcPar = {codigoEmpresa}
                                        And Obra_ProcPar = '{obraSql}'
                                        And NumProc_ProcPar = {numeroProcesso} ")

                objSqlEnt.ExecuteSql(Sql.ToString)

                siAprov.Usuario = usuario
                siAprov.MoedaAtiva = moedaAtiva
                ' Recalculates the ItemProcSi percentages for the rebuilt rows in the active
                ' currency, and rolls back when that fails.
                resultado = siAprov.AtualizaPorcentItemProcSi(codigoEmpresa, codigoObra, numeroProcesso, moedaAtiva, usuario, False, False, True, 0.0, GerSiAprov.FechamentoAutomatico.fecConsultar, False, False)

                If resultado.Sucesso = False Then
                    tran.RollbackTransaction()
                    Return resultado
                End If
                ' Additions and discounts are reapportioned over the new rows. A failure undoes
                ' the whole rebuild.
                resultado = AtualizarAcrescDescApropDataPagamento(codigoEmpresa, codigoObra, numeroProcesso, moedaAtiva, usuario)
                If resultado.Sucesso = False Then
                    tran.RollbackTransaction()
                    Return resultado
                End If

                ' A final consistency check between cost and disbursement runs on the rewritten
                ' data. If it fails, everything is discarded.
                resultado = proce.ValidarCustoDesembolsoDataPgtoProcesso(codigoEmpresa, codigoObra, numeroProcesso, False)
                If resultado.Sucesso = False Then
                    tran.RollbackTransaction()
                    Return resultado
                End If

            End If
            ' Reached either with no disbursement rows, when nothing was written, or after every
            ' step above has succeeded.
            tran.CommitTransaction()
            Return resultado
        Catch ex As Exception
            ' Any exception undoes the partial rebuild and is rethrown to the caller unchanged.
            tran.RollbackTransaction()
            Throw
        End Try
    End Function

#End Region

End Class
