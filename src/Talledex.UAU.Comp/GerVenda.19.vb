' Builds SQL text that copies one sale's detail rows (items, taxes, clients, insurance,
' conditional discounts and one commission entry) from the live tables into their history tables.
' Each function returns a single INSERT ... SELECT string and runs nothing, so the caller decides
' when and in what order the statements execute. Most functions filter by company, obra and sale
' number, and they splice in a caller-supplied SQL fragment, ConsultaProxNumHist, as the
' history-number column. On the item and client builders, the quitada flag switches the source
' from the open-sale tables to the received-sale tables.
Imports System.DateTime
Imports ADODB
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports UAU.Dal.DataAccess
Imports Talledex.UAU.Comp.Extensions

Imports System.Text

Partial Public Class GerVenda

#Region " Funções Auxiliares "


    ''' <summary>
    ''' Selects the item rows of one sale in the same column order as the insert list, so each value
    ''' lands by position. For example, empresa=1, obra "A'B" and numVenda=10 produce WHERE
    ''' Empresa_itv = 1 AND Obra_Itv = 'A''B' AND NumVend_Itv = 10. Doubling the apostrophe keeps
    ''' the obra text inside its quoted literal.
    ''' </summary>
    Public Function RetornarSQLInsertItensVendaHist(ByVal empresa As Int16, ByVal obra As String,
                                                    ByVal numVenda As Integer, ByVal ConsultaProxNumHist As String,
                                                    ByVal quitada As Boolean) As String

        Dim SQL As New StringBuilder

        Try

            With SQL

                .Clear()
                .Append("INSERT INTO ItensVendaHist")
                .Append("     (Empresa_Itvh, Obra_Itvh, NumVend_Itvh, NumProdPsc_itvh, ")
                .Append("      CodPerson_Itvh, ValProd_Itvh, QtdeProd_Itvh, Contrato_Itvh,  ")
                .Append("      Item_Itvh, ValComissaoDir_Itvh, PorcentComissao_itvh, NumVhist_Itvh,PorcentItem_itvh, UnicoItemDimob_itvh)")

                ' A sale that is not quitada is read from ItensVenda, and a quitada sale from
                ' ItensRecebidas. Both branches select the same fields in the same order, so the
                ' ItensVendaHist rows have the same shape either way.
                If Not quitada Then
                    .Append(" SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, ")
                    .Append("        CodPerson_Itv, PrecoProc_Itv, Qtde_Itv, Contrato_Itv,  ")
                    ' ConsultaProxNumHist is concatenated unquoted, as raw SQL. It must therefore
                    ' be a scalar expression, such as a literal or a subquery, and it fills
                    ' NumVhist_Itvh, the twelfth insert column.
                    .Append("        Item_Itv, ValComissaoDir_Itv, PorcentComissao_itv,  " & ConsultaProxNumHist & ",")
                    .Append("        PorcentItem_itv, UnicoItemDimob_itv")
                    .Append(" FROM ItensVenda")
                    .Append(" WHERE Empresa_itv = " & empresa)
                    .Append("      AND Obra_Itv = '" & Replace(obra, "'", "''") & "'")
                    .Append("      AND NumVend_Itv = " & numVenda)
                Else
                    .Append(" SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, ")
                    .Append("        CodPerson_Itr, PrecoProc_Itr, Qtde_Itr, Contrato_Itr,  ")
                    .Append("        Item_Itr, ValComissaoDir_Itr, PorcentComissao_itr,  " & ConsultaProxNumHist & ",")
                    .Append("        PorcentItem_itr, UnicoItemDimob_itr")
                    .Append(" FROM ItensRecebidas ")
                    .Append(" WHERE Empresa_itr = " & empresa)
                    .Append("      AND Obra_Itr = '" & Replace(obra, "'", "''") & "'")
                    .Append("      AND NumVend_Itr = " & numVenda)
                End If

            End With

            Return SQL.ToString

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace, so callers see
            ' the StringBuilder or Replace failure unchanged.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Tax rows have no quitada variant and are always read from VendaImposto, whatever the sale's
    ''' state.
    ''' </summary>
    Public Function RetornarSQLInsertVendaImpostoHist(ByVal empresa As Int16, ByVal obra As String,
                                                      ByVal numVenda As Integer,
                                                      ByVal ConsultaProxNumHist As String) As String

        Dim SQL As New StringBuilder

        Try

            With SQL

                .Clear()
                .Append(" INSERT INTO VendaImpostoHist")
                .Append("      (Empresa_vimph, Obra_vimph, NumVend_vimph, CodDescCon_vimph, ")
                .Append("       CAP_vimph, ValBase_vimph, PorcImposto_vimph, ValImposto_vimph, NumVhist_vimph, HistLanc_vimph) ")
                .Append(" SELECT Empresa_vimp, Obra_vimp, NumVend_vimp, CodDescCon_vimp, ")
                ' The history number is ninth in the select, matching NumVhist_vimph, with
                ' HistLanc_vimp after it in the last position.
                .Append("        CAP_vimp, ValBase_vimp, PorcImposto_vimp, ValImposto_vimp ," & ConsultaProxNumHist & ", HistLanc_vimp")
                .Append(" FROM VendaImposto")
                .Append(" WHERE Empresa_vimp = " & empresa)
                .Append("       AND Obra_vimp = '" & Replace(obra, "'", "''") & "'")
                .Append("       AND NumVend_vimp = " & numVenda)

            End With

            Return SQL.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies the buyers of a sale, including each buyer's ownership share (PorcTitular) and the
    ''' boleto flag. The selected client code fills CodPes_vch.
    ''' </summary>
    Public Function RetornarSQLInsertVendaClienteHist(ByVal empresa As Int16, ByVal obra As String,
                                                      ByVal numVenda As Integer,
                                                      ByVal ConsultaProxNumHist As String, quitada As Boolean) As String

        Dim SQL As New StringBuilder

        Try

            With SQL

                .Clear()
                .Append("INSERT INTO VendaClienteHist")
                .Append("     (Empresa_vch, Obra_vch, NumVend_vch, CodPes_vch, ")
                .Append("      Tipo_vch, PorcTitular_vch, NumVhist_vch, EmiteBoleto_vch) ")

                ' When quitada is set, the buyers come from VendaRecClientes instead of
                ' VendaClientes, whose columns use the _Vrc suffix. The position of the
                ' history-number fragment stays the same in both branches.
                If Not quitada Then


                    .Append(" SELECT Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen,  ")
                    .Append("        Tipo_Cven, PorcTitular_Cven, " & ConsultaProxNumHist & ", EmiteBoleto_CVen ")
                    .Append(" FROM VendaClientes")
                    .Append(" WHERE Empresa_CVen = " & empresa)
                    .Append("     AND Obra_CVen = '" & Replace(obra, "'", "''") & "'")
                    .Append("     AND Num_CVen = " & numVenda)
                Else

                    ' The history number is seventh here, matching NumVhist_vch in the insert
                    ' list.
                    .Append(" SELECT Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, ")
                    .Append("       Tipo_Vrc, PorcTitular_Vrc,  " & ConsultaProxNumHist & ", EmiteBoleto_Vrc ")
                    .Append(" FROM VendaRecClientes")
                    .Append(" WHERE Empresa_vrc = " & empresa)
                    .Append("     AND Obra_Vrc = '" & Replace(obra, "'", "''") & "'")
                    .Append("     AND Num_Vrc = " & numVenda)
                End If

            End With

            Return SQL.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Insurance rows keep their original registering user and date (UsrCad, DataCad), so the
    ''' history preserves who recorded each charge and when.
    ''' </summary>
    Public Function RetornarSQLInsertVendasSeguroHist(ByVal empresa As Int16, ByVal obra As String,
                                                      ByVal numVenda As Integer,
                                                      ByVal ConsultaProxNumHist As String) As String

        Dim SQL As New StringBuilder

        Try

            With SQL

                .Clear()
                .Append("INSERT INTO VendasSeguroHist (Empresa_vsegh, Obra_vsegh, NumVend_vsegh, NumVhist_vsegh, ")
                .Append(" Tipo_vsegh, PorTaxa_vsegh, Valor_vsegh, UsrCad_vsegh, DataCad_vsegh, Cap_vsegh) ")
                ' Here the history number is fourth, right after the sale key, because
                ' NumVhist_vsegh comes fourth in the insert column list.
                .Append(" SELECT Empresa_vseg, Obra_vseg, NumVend_vseg, " & ConsultaProxNumHist & ", Tipo_vseg, PorTaxa_vseg, ")
                .Append("   Valor_vseg, UsrCad_vseg, DataCad_vseg, Cap_vseg ")
                .Append(" FROM VendasSeguro ")
                .Append(" WHERE Empresa_vseg = " & empresa)
                .Append("   AND Obra_vseg = '" & Replace(obra, "'", "''") & "'")
                .Append("   AND NumVend_vseg = " & numVenda)

            End With

            Return SQL.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike the other builders, this one takes no history-number fragment. It computes the number
    ''' inside the SQL as MAX(Num_vhist) from VendaHist for the same sale, or 0 when the sale has no
    ''' VendaHist row. The row is stamped with whatever VendaHist number is highest when the
    ''' statement runs. Only the commission row matching CodPes and NumComissao is copied.
    ''' </summary>
    Public Function RetornarSQLInsertControleComissaoHist(controleComissao As ControleComissaoInfo) As String

        Try
            Dim ins As String = "INSERT INTO ControleComissaoHist
                    (
	                    NumVhist_ctrc,	NumComissao_ctrc,	Empresa_ctrc,	Obra_ctrc,	NumVenda_ctrc,	CodPes_ctrc,	CodCargo_ctrc,	ValComissao_ctrc,
	                    DataPgto_ctrc,	PorcentVenda_ctrc,Status_ctrc,	GerarProcesso_ctrc,	NumProc_ctrc,	DataLiberacao_ctrc,	UsrPagou_ctrc,	UsrCancelou_ctrc,
	                    DataCancelou_ctrc,	Obs_ctrc,	Anexos_ctrc,	EmpresaProc_ctrc,	ObraProc_ctrc,	DataAcrescimo_ctrc,	UsrAcrescimo_ctrc,	ValAcrescimo_ctrc,
	                    DataDesconto_ctrc,	UsrDesconto_ctrc,	ValDesconto_ctrc,	PgtoDireto_ctrc,	TipoLanc_ctrc,	NumRecibo_ctrc,	UsrLiberacao_ctrc,	EmpresaBanco_ctrc,
	                    NumeroBanco_ctrc,	ContaBanco_ctrc,	DataPrevPgto_ctrc,	NumParc_ctrc,	NumParcGer_ctc,	TipoPar_ctc,	StatusEscritura_ctc) 
                    SELECT COALESCE((SELECT MAX(Num_vhist) FROM VendaHist
                                       WHERE Empresa_vhist = {0} AND Obra_vhist = '{1}' AND NumVend_vhist = {2} ), 0) maxhist,	cc.NumComissao_ctrc, cc.Empresa_ctrc,	cc.Obra_ctrc, cc.NumVend_ctrc,	cc.CodPes_ctrc, cc.CodCargo_ctrc,	cc.ValComissao_ctrc,
	                    cc.DataPgto_ctrc,	cc.PorcentVenda_ctrc,	cc.Status_ctrc,	cc.GerarProcesso_ctrc,	cc.NumProc_ctrc,	cc.DataLiberacao_ctrc,	cc.UsrPagou_ctrc,	cc.UsrCancelou_ctrc,
	                    cc.DataCancelou_ctrc,	cc.Obs_ctrc,	cc.Anexos_ctrc,	cc.EmpresaProc_ctrc,	cc.ObraProc_ctrc,	cc.DataAcrescimo_ctrc,	cc.UsrAcrescimo_ctrc,	cc.ValAcrescimo_ctrc,	
	                    cc.DataDesconto_ctrc,	cc.UsrDesconto_ctrc,	cc.ValDesconto_ctrc,	cc.PgtoDireto_ctrc,	cc.TipoLanc_ctrc,	cc.NumRecibo_ctrc,	cc.UsrLiberacao_ctrc, cc.EmpresaBanco_ctrc,	
	                    cc.NumeroBanco_ctrc,	cc.ContaBanco_ctrc,	cc.DataPrevPgto_ctrc,	cc.NumParc_ctrc, cc.NumParcGer_ctc,	cc.TipoPar_ctc,	cc.StatusEscritura_ctc
                    FROM ControleComissao as cc
                    WHERE cc.Empresa_ctrc = {3}
                    AND cc.Obra_ctrc = '{4}'
                    AND cc.NumVend_ctrc = {5} 
                    AND cc.CodPes_ctrc = {6}
                    AND cc.NumComissao_ctrc = {7}"

            ' Placeholders {0}-{2} fill the VendaHist subquery and {3}-{7} fill the outer filter,
            ' so company, obra and sale number are passed twice. For example, Empresa 1, Obra "X",
            ' NumVend 5, CodPes 7 and NumComissao 2 give ... Empresa_vhist = 1 AND Obra_vhist =
            ' 'X' AND NumVend_vhist = 5 ... AND cc.CodPes_ctrc = 7 AND cc.NumComissao_ctrc = 2.
            Return String.Format(ins, controleComissao.Empresa_ctrc, Replace(controleComissao.Obra_ctrc, "'", "''"), controleComissao.NumVend_ctrc,
                controleComissao.Empresa_ctrc, Replace(controleComissao.Obra_ctrc, "'", "''"), controleComissao.NumVend_ctrc, controleComissao.CodPes_ctrc,
                controleComissao.NumComissao_ctrc)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies all of a sale's conditional discount rows, per installment (NumParc, NumParcGer) and
    ''' type, together with their value kind, deadline reference and day.
    ''' </summary>
    Public Function RetornarSQLInsertDescontoCondicionalVinculadoHist(ByVal empresa As Int16,
                                                                      ByVal obra As String,
                                                                      ByVal numVenda As Integer,
                                                                      ByVal ConsultaProxNumHist As String) As String

        Dim SQL As New StringBuilder

        Try

            With SQL

                .Clear()
                .Append("INSERT INTO DescontoCondicionalVinculadoHist ")
                .Append("( Empresa_dcvh, Obra_dcvh, NumVend_dcvh, ")
                .Append("  NumParc_dcvh, NumParcGer_dcvh, Tipo_dcvh, ")
                .Append("  NumVhist_dcvh, TipoValor_dcvh, Valor_dcvh, ")
                .Append("  ReferenciaDataLimite_dcvh, Dia_dcvh, ")
                .Append("  UsrCad_dcvh, DataCad_dcvh)")
                .Append(" SELECT Empresa_dcv, Obra_dcv, NumVend_dcv, ")
                ' The fragment is placed right after Tipo_dcv, so it fills NumVhist_dcvh, the
                ' seventh insert column; TipoValor and the remaining fields follow in list order.
                .Append("   NumParc_dcv, NumParcGer_dcv, Tipo_dcv, " & ConsultaProxNumHist & ", ")
                .Append("   TipoValor_dcv, Valor_dcv, ")
                .Append("   ReferenciaDataLimite_dcv, Dia_dcv, ")
                .Append("   UsrCad_dcv, DataCad_dcv ")
                .Append(" FROM   DescontoCondicionalVinculado ")
                .Append(" WHERE Empresa_dcv =  " & empresa)
                .Append("   AND Obra_dcv    = '" & Replace(obra, "'", "''") & "'")
                .Append("   AND NumVend_dcv =  " & numVenda)

            End With

            Return SQL.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
