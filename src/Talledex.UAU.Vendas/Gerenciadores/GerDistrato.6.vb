' Five private routines rebuild a sale's detail records from history recordsets. Each one walks an
' UAUrecordset row by row, copies every non-null history column into a new Info object, and writes
' that object through the matching repository object. Sale items, sale buyers, tax discounts and
' note-to-installment links are inserted, while the indexer plan rows go through Alter. Every loop
' is a Do…Loop While, so the current row is read before EOF is tested, and the caller must hand
' over a recordset already positioned on a row. Any exception is rethrown unchanged, so rollback
' and error reporting stay with the caller.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Namespace Gerenciadores

    Partial Public Class GerDistrato


        ''' <summary>
        ''' Rebuilds sale item rows from the item history recordset. History columns with the _Itvh
        ''' suffix map to live properties with the _Itv suffix, and some names change along the way
        ''' (NumProdPsc to Produto, ValProd to PrecoProc, QtdeProd to Qtde).
        ''' </summary>
        Private Sub RestaurarItensVendaDoHistorico(itensVendaHistorico As UAUrecordset)
            ' One repository object is created here and reused for every row of the loop.
            Dim objItensVenda As New ItensVenda
            Dim objItensVendaInfo As New ItensVendaInfo

            Try
                Do
                    ' A fresh Info object is built for each row, so a null column leaves its
                    ' property at the type default instead of carrying over the previous row's
                    ' value. For example, if row 1 has Qtde 5 and row 2 has a null Qtde, row 2 is
                    ' inserted with the default quantity, not 5.
                    objItensVendaInfo = New ItensVendaInfo
                    ' Each assignment is guarded by a DBNull check because assigning DBNull.Value
                    ' to a typed property would fail the implicit conversion. Skipping the
                    ' assignment leaves the default in place.
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("Empresa_Itvh").Value) Then objItensVendaInfo.Empresa_itv = itensVendaHistorico.Fields("Empresa_Itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("Obra_Itvh").Value) Then objItensVendaInfo.Obra_Itv = itensVendaHistorico.Fields("Obra_Itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("NumVend_Itvh").Value) Then objItensVendaInfo.NumVend_Itv = itensVendaHistorico.Fields("NumVend_Itvh").Value
                    ' The history product column NumProdPsc_itvh feeds Produto_Itv, so the
                    ' restored item points at the product recorded in history.
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("NumProdPsc_itvh").Value) Then objItensVendaInfo.Produto_Itv = itensVendaHistorico.Fields("NumProdPsc_itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("CodPerson_Itvh").Value) Then objItensVendaInfo.CodPerson_Itv = itensVendaHistorico.Fields("CodPerson_Itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("ValProd_Itvh").Value) Then objItensVendaInfo.PrecoProc_Itv = itensVendaHistorico.Fields("ValProd_Itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("QtdeProd_Itvh").Value) Then objItensVendaInfo.Qtde_Itv = itensVendaHistorico.Fields("QtdeProd_Itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("Contrato_Itvh").Value) Then objItensVendaInfo.Contrato_Itv = itensVendaHistorico.Fields("Contrato_Itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("Item_Itvh").Value) Then objItensVendaInfo.Item_Itv = itensVendaHistorico.Fields("Item_Itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("ValComissaoDir_Itvh").Value) Then objItensVendaInfo.ValComissaoDir_Itv = itensVendaHistorico.Fields("ValComissaoDir_Itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("PorcentComissao_itvh").Value) Then objItensVendaInfo.PorcentComissao_itv = itensVendaHistorico.Fields("PorcentComissao_itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("PorcentItem_itvh").Value) Then objItensVendaInfo.PorcentItem_itv = itensVendaHistorico.Fields("PorcentItem_itvh").Value
                    If Not DBNull.Value.Equals(itensVendaHistorico.Fields("UnicoItemDimob_itvh").Value) Then objItensVendaInfo.UnicoItemDimob_itv = itensVendaHistorico.Fields("UnicoItemDimob_itvh").Value

                    ' The row is inserted before the cursor advances. If Insert throws, the rows
                    ' already inserted remain, the later rows are never reached, and the exception
                    ' goes up to the caller.
                    objItensVenda.Insert(objItensVendaInfo)
                    ' The EOF test runs only after this MoveNext, so a recordset with N rows
                    ' produces exactly N inserts, provided it started on its first row.
                    itensVendaHistorico.MoveNext()
                Loop While Not itensVendaHistorico.EOF

            Catch ex As Exception
                ' A bare Throw keeps the original stack trace, so the caller sees the repository's
                ' own failure point.
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Restores indexer plan rows keyed by ObraVen, Empresa and NumVen. Unlike the other four
        ''' routines, it writes each row with Alter rather than Insert.
        ''' </summary>
        Private Sub RestaurarPlanoIndexadorDoHistorico(planoIndexadorHistorico As UAUrecordset)
            Dim objPlanoIndexador As New PlanoIndexador
            Dim objPlanoIndexadorInfo As New PlanoIndexadorInfo

            Try
                Do
                    ' A new Info object per row keeps a null IdxReaj or Data in one row from
                    ' inheriting the value of the row before it.
                    objPlanoIndexadorInfo = New PlanoIndexadorInfo
                    If Not DBNull.Value.Equals(planoIndexadorHistorico.Fields("ObraVen_pidxh").Value) Then objPlanoIndexadorInfo.ObraVen_pidx = planoIndexadorHistorico.Fields("ObraVen_pidxh").Value
                    If Not DBNull.Value.Equals(planoIndexadorHistorico.Fields("Empresa_pidxh").Value) Then objPlanoIndexadorInfo.Empresa_pidx = planoIndexadorHistorico.Fields("Empresa_pidxh").Value
                    If Not DBNull.Value.Equals(planoIndexadorHistorico.Fields("NumVen_pidxh").Value) Then objPlanoIndexadorInfo.NumVen_pidx = planoIndexadorHistorico.Fields("NumVen_pidxh").Value
                    If Not DBNull.Value.Equals(planoIndexadorHistorico.Fields("IdxReaj_pidxh").Value) Then objPlanoIndexadorInfo.IdxReaj_pidx = planoIndexadorHistorico.Fields("IdxReaj_pidxh").Value
                    ' Data_pidx is copied only when the history date is not null; otherwise it
                    ' keeps the Info object's default.
                    If Not DBNull.Value.Equals(planoIndexadorHistorico.Fields("Data_pidxh").Value) Then objPlanoIndexadorInfo.Data_pidx = planoIndexadorHistorico.Fields("Data_pidxh").Value
                    If Not DBNull.Value.Equals(planoIndexadorHistorico.Fields("GrupoIdx_pidxh").Value) Then objPlanoIndexadorInfo.GrupoIdx_pidx = planoIndexadorHistorico.Fields("GrupoIdx_pidxh").Value


                    ' Alter is called once per history row, in the order the recordset returns
                    ' them.
                    objPlanoIndexador.Alter(objPlanoIndexadorInfo)
                    ' Advancing before the EOF test means the last row is still written when
                    ' MoveNext lands on EOF.
                    planoIndexadorHistorico.MoveNext()
                Loop While Not planoIndexadorHistorico.EOF
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Restores the buyers of a sale. The history code CodPes_vch becomes Cliente_CVen and
        ''' NumVend_vch becomes Num_CVen, while Empresa and Obra complete the sale key.
        ''' </summary>
        Private Sub RestaurarVendaClienteDoHistorico(vendaClienteHistorico As UAUrecordset)
            Dim objVendaCliente As New VendaClientes
            Dim objVendaClienteInfo As New VendaClientesInfo

            Try
                Do
                    ' A new Info object is created per buyer so that type, holder percentage and
                    ' boleto flag never leak from one buyer to the next.
                    objVendaClienteInfo = New VendaClientesInfo
                    If Not DBNull.Value.Equals(vendaClienteHistorico.Fields("Empresa_vch").Value) Then objVendaClienteInfo.Empresa_cven = vendaClienteHistorico.Fields("Empresa_vch").Value
                    If Not DBNull.Value.Equals(vendaClienteHistorico.Fields("Obra_vch").Value) Then objVendaClienteInfo.Obra_CVen = vendaClienteHistorico.Fields("Obra_vch").Value
                    If Not DBNull.Value.Equals(vendaClienteHistorico.Fields("NumVend_vch").Value) Then objVendaClienteInfo.Num_CVen = vendaClienteHistorico.Fields("NumVend_vch").Value
                    If Not DBNull.Value.Equals(vendaClienteHistorico.Fields("CodPes_vch").Value) Then objVendaClienteInfo.Cliente_CVen = vendaClienteHistorico.Fields("CodPes_vch").Value
                    If Not DBNull.Value.Equals(vendaClienteHistorico.Fields("Tipo_vch").Value) Then objVendaClienteInfo.Tipo_Cven = vendaClienteHistorico.Fields("Tipo_vch").Value
                    ' PorcTitular is copied as stored, with no check that the restored percentages
                    ' add up to any total.
                    If Not DBNull.Value.Equals(vendaClienteHistorico.Fields("PorcTitular_vch").Value) Then objVendaClienteInfo.PorcTitular_Cven = vendaClienteHistorico.Fields("PorcTitular_vch").Value
                    If Not DBNull.Value.Equals(vendaClienteHistorico.Fields("EmiteBoleto_vch").Value) Then objVendaClienteInfo.EmiteBoleto_CVen = vendaClienteHistorico.Fields("EmiteBoleto_vch").Value

                    ' One Insert is made per history buyer. A sale with two holders in history,
                    ' for example, gets two VendaClientes rows back.
                    objVendaCliente.Insert(objVendaClienteInfo)
                    vendaClienteHistorico.MoveNext()
                Loop While Not vendaClienteHistorico.EOF

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Restores tax deductions per installment. Each row is identified by sale (Empresa, Obra,
        ''' NumVend) plus installment (NumParc, TipoParc, NumParcGer) and the deduction code
        ''' CodDescCon.
        ''' </summary>
        Private Sub RestaurarVendaDescontoImpostoDoHistorico(vendaDescontoImpostoHistorico As UAUrecordset)
            Dim objVendaDescontoImposto As New VendaDescontoImposto
            Dim objVendaDescontoImpostoInfo As New VendaDescontoImpostoInfo

            Try
                Do
                    ' A new Info object per row prevents one installment's base, rate or tax
                    ' amount from carrying into the next row.
                    objVendaDescontoImpostoInfo = New VendaDescontoImpostoInfo
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("Empresa_vdih").Value) Then objVendaDescontoImpostoInfo.Empresa_vdi = vendaDescontoImpostoHistorico.Fields("Empresa_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("Obra_vdih").Value) Then objVendaDescontoImpostoInfo.Obra_vdi = vendaDescontoImpostoHistorico.Fields("Obra_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("NumVend_vdih").Value) Then objVendaDescontoImpostoInfo.NumVend_vdi = vendaDescontoImpostoHistorico.Fields("NumVend_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("NumParc_vdih").Value) Then objVendaDescontoImpostoInfo.NumParc_vdi = vendaDescontoImpostoHistorico.Fields("NumParc_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("TipoParc_vdih").Value) Then objVendaDescontoImpostoInfo.TipoParc_vdi = vendaDescontoImpostoHistorico.Fields("TipoParc_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("NumParcGer_vdih").Value) Then objVendaDescontoImpostoInfo.NumParcGer_vdi = vendaDescontoImpostoHistorico.Fields("NumParcGer_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("CodDescCon_vdih").Value) Then objVendaDescontoImpostoInfo.CodDescCon_vdi = vendaDescontoImpostoHistorico.Fields("CodDescCon_vdih").Value
                    ' ValBase, PorcImposto and ValImposto are copied independently and never
                    ' recalculated. A row with base 1000 and rate 5 keeps whatever ValImposto
                    ' history holds.
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("ValBase_vdih").Value) Then objVendaDescontoImpostoInfo.ValBase_vdi = vendaDescontoImpostoHistorico.Fields("ValBase_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("PorcImposto_vdih").Value) Then objVendaDescontoImpostoInfo.PorcImposto_vdi = vendaDescontoImpostoHistorico.Fields("PorcImposto_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("ValImposto_vdih").Value) Then objVendaDescontoImpostoInfo.ValImposto_vdi = vendaDescontoImpostoHistorico.Fields("ValImposto_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("CAP_vdih").Value) Then objVendaDescontoImpostoInfo.CAP_vdi = vendaDescontoImpostoHistorico.Fields("CAP_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("HistLanc_vdih").Value) Then objVendaDescontoImpostoInfo.HistLanc_vdi = vendaDescontoImpostoHistorico.Fields("HistLanc_vdih").Value
                    If Not DBNull.Value.Equals(vendaDescontoImpostoHistorico.Fields("TipoImposto_vdih").Value) Then objVendaDescontoImpostoInfo.TipoImposto_vdi = vendaDescontoImpostoHistorico.Fields("TipoImposto_vdih").Value

                    ' Rows are inserted in recordset order, and any failure stops the loop and
                    ' propagates to the caller.
                    objVendaDescontoImposto.Insert(objVendaDescontoImpostoInfo)
                    vendaDescontoImpostoHistorico.MoveNext()
                Loop While Not vendaDescontoImpostoHistorico.EOF

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Restores the links between sale installments and invoice numbers. The recordset is read
        ''' with the live column names (_vnvp, no history suffix), so the query that feeds it must
        ''' return columns named exactly this way.
        ''' </summary>
        Private Sub RestaurarVinculoNotaVendaParcHistorico(vinculoNotaVendaParcelaHist As UAUrecordset)
            Dim objVinculoNotaVendaParcela As New VinculoNotaVendaParcela
            Dim objVinculoNotaVendaParcelaInfo As New VinculoNotaVendaParcelaInfo

            Try
                Do
                    ' A new Info object per link keeps the NumNF of one installment from being
                    ' reused for another.
                    objVinculoNotaVendaParcelaInfo = New VinculoNotaVendaParcelaInfo
                    If Not DBNull.Value.Equals(vinculoNotaVendaParcelaHist.Fields("Empresa_vnvp").Value) Then objVinculoNotaVendaParcelaInfo.Empresa_vnvp = vinculoNotaVendaParcelaHist.Fields("Empresa_vnvp").Value
                    If Not DBNull.Value.Equals(vinculoNotaVendaParcelaHist.Fields("ObraVend_vnvp").Value) Then objVinculoNotaVendaParcelaInfo.ObraVend_vnvp = vinculoNotaVendaParcelaHist.Fields("ObraVend_vnvp").Value
                    If Not DBNull.Value.Equals(vinculoNotaVendaParcelaHist.Fields("NumVend_vnvp").Value) Then objVinculoNotaVendaParcelaInfo.NumVend_vnvp = vinculoNotaVendaParcelaHist.Fields("NumVend_vnvp").Value
                    If Not DBNull.Value.Equals(vinculoNotaVendaParcelaHist.Fields("NumParc_vnvp").Value) Then objVinculoNotaVendaParcelaInfo.NumParc_vnvp = vinculoNotaVendaParcelaHist.Fields("NumParc_vnvp").Value
                    If Not DBNull.Value.Equals(vinculoNotaVendaParcelaHist.Fields("TipoParc_vnvp").Value) Then objVinculoNotaVendaParcelaInfo.TipoParc_vnvp = vinculoNotaVendaParcelaHist.Fields("TipoParc_vnvp").Value
                    If Not DBNull.Value.Equals(vinculoNotaVendaParcelaHist.Fields("NumParcGer_vnvp").Value) Then objVinculoNotaVendaParcelaInfo.NumParcGer_vnvp = vinculoNotaVendaParcelaHist.Fields("NumParcGer_vnvp").Value
                    ' NumNF_vnvp ties the restored installment back to the invoice number recorded
                    ' in history.
                    If Not DBNull.Value.Equals(vinculoNotaVendaParcelaHist.Fields("NumNF_vnvp").Value) Then objVinculoNotaVendaParcelaInfo.NumNF_vnvp = vinculoNotaVendaParcelaHist.Fields("NumNF_vnvp").Value
                    If Not DBNull.Value.Equals(vinculoNotaVendaParcelaHist.Fields("UsrCad_vnvp").Value) Then objVinculoNotaVendaParcelaInfo.UsrCad_vnvp = vinculoNotaVendaParcelaHist.Fields("UsrCad_vnvp").Value
                    ' UsrCad and DataCad come from history, so the restored link keeps its
                    ' original registration user and date rather than the moment of restoration.
                    If Not DBNull.Value.Equals(vinculoNotaVendaParcelaHist.Fields("DataCad_vnvp").Value) Then objVinculoNotaVendaParcelaInfo.DataCad_vnvp = vinculoNotaVendaParcelaHist.Fields("DataCad_vnvp").Value

                    ' Each link is inserted once per history row. With the cursor starting on row
                    ' 1 of 3, three inserts run before EOF ends the loop.
                    objVinculoNotaVendaParcela.Insert(objVinculoNotaVendaParcelaInfo)
                    vinculoNotaVendaParcelaHist.MoveNext()
                Loop While Not vinculoNotaVendaParcelaHist.EOF

            Catch ex As Exception
                ' The exception is rethrown as is, leaving any partial restore for the caller to
                ' undo.
                Throw
            End Try

        End Sub

    End Class

End Namespace
