' Builds SQL text for reading sale installments from one of three sources chosen by tipo (0 reads
' VwContasReceberBoleto, 1 reads VendasRecebidas with Recebidas, 2 reads ContasReceberHist with
' VendaHist), and loads ContasReceber and Recebidas repository objects for one company, Obra and
' sale. RetornarConsultaParcelas only assembles and returns the string. It fixes the SELECT, FROM
' and GROUP BY shape for each tipo and inserts caller fragments (columns, filter, joins, ordering)
' at set points. The fixed SELECT columns depend on joins that are added only for the same tipo,
' and they are repeated in the GROUP BY list, so the three must change together. Each Buscar
' method sets equality criteria on the repository's Where members, calls Query.Load("AND") to run
' them, and returns either the loaded repository or its DefaultView recordset.
Option Explicit On
Option Strict On
Imports System.Data.SqlClient
Imports UAUADODB

Partial Public Class GerVenda
    Implements IDisposable

    ''' <summary>
    ''' Returns the query text without running it. tipo picks the source and the join keys for every
    ''' optional join: 0 uses the aliases ContasReceber and Vendas, 1 uses VendasRecebidas and
    ''' Recebidas, 2 uses ContasReceberHist and VendaHist. For any other tipo, SELECT, FROM and
    ''' GROUP BY stay empty and only relacionamentos, WHERE, HAVING and ORDER BY are returned.
    ''' Example: tipo=0, campos="ContasReceber.NumParc_prc", filtro="Vendas.Num_ven = 5" gives "
    ''' Select ContasReceber.NumParc_prc , TipoVenc.Cod_tv ... FROM VwContasReceberBoleto As
    ''' ContasReceber ... WHERE Vendas.Num_ven = 5".
    ''' </summary>
    Public Function RetornarConsultaParcelas(ByVal tipo As Short, ByVal campos As String, ByVal filtro As String, Optional ByVal ordem As String = "", Optional ByVal groupBy As String = "", Optional ByVal tabParcelas As Boolean = False _
                                             , Optional ByVal tabPessoas As Boolean = False, Optional ByVal tabCustasTipo As Boolean = False, Optional ByVal empresaObra As String = "", Optional ByVal tabItensVendaRecebida As Boolean = False _
                                             , Optional ByVal tabEmpresa As Boolean = False, Optional ByVal tabCustasProprietarioContasReceber As Boolean = False, Optional ByVal having As String = "", Optional ByVal relacionamentos As String = "" _
                                             , Optional ByVal contasReceberCalc As Boolean = False, Optional ByVal CustomJoin As String = "", Optional ByVal FiltroParcelas As String = "") As String
        Dim _sqlRetorno As String
        Dim select1 As String = String.Empty
        Dim from1 As String = String.Empty
        Dim where As String = String.Empty
        Dim groupby1 As String = String.Empty
        Dim order As String = String.Empty
        Dim having1 As String = String.Empty

        Dim GerPermiss As New GerPermissoes()

        ' Tipos 0 and 1 share one column list. It reads the VendasVinculo,
        ' DescontoCondicionalVinculado, PesVenda, ParamCobBoletoAvulso, NotasFiscais,
        ' VendaCarteiraReceberRecebida and Pessoa_cc joins, which are added further down only for
        ' these two tipos.
        If (tipo = 0) Or (tipo = 1) Then
            ' campos is followed directly by a comma, so it must name at least one column, or the
            ' statement starts with "Select  ,".
            select1 = " Select " & campos & " , TipoVenc.Cod_tv, TipoVenc.Descr_tv, TipoVenc.Freq_tv, TipoVenc.Fixo_tv, TipoVenc.Dia_tv, TipoVenc.Interv_tv, TipoVenc.TipoInt_tv " & vbCrLf &
                      " , TipoVenc.TipoCont_tv, TipoVenc.Inicio_tv, TipoVenc.Util_tv, TipoVenc.AtInat_tv, TipoVenc.Anexos_Tv, TipoVenc.AntProrr_tv " & vbCrLf &
                      " , Obras.ValidaFeriado_Obr, Indices.Tipo_idx, Empresa_vvc, Obra_vvc, NumVend_vvc " & vbCrLf &
                      " , TipoValor_dcv, Valor_dcv, ReferenciaDataLimite_dcv, Dia_dcv "
            ' PesVenda is left-joined, so a client with no PesVenda row still gets values:
            ' RecebeBoletoCorreio_pven falls back to 1 and RecebeBoletoEmail_pven falls back to 0.
            select1 = select1 & ", ISNULL(PesVenda.RecebeBoletoCorreio_pven, CAST(1 As BIT)) As RecebeBoletoCorreio_pven " & vbCrLf &
                                ", ISNULL(PesVenda.RecebeBoletoEmail_pven, CAST(0 As BIT)) As RecebeBoletoEmail_pven " & vbCrLf &
                                ", Obras.NumPcbAvulso_obr, ParamCobBoletoAvulso.Descr_pcb As DescrPcbAvulso, NotasFiscais.NumNfAux_nf AS NumNFAux, NotasFiscais.Num_nf As Num_nf, " &
                               "VendaCarteiraReceberRecebida.NumeroContrato_vc, ParcelaClientesCobranca.Cliente_pcc, Pessoa_cc.nome_pes As NomePessoaCc" & vbCrLf
        ElseIf tipo = 2 Then
            ' History queries read the discount columns from the _dcvh history table. They carry
            ' none of the PesVenda, nota or collection columns, because those joins are never
            ' added for tipo 2.
            select1 = " Select " & campos & " , TipoVenc.Cod_tv, TipoVenc.Descr_tv, TipoVenc.Freq_tv, TipoVenc.Fixo_tv, TipoVenc.Dia_tv, TipoVenc.Interv_tv, TipoVenc.TipoInt_tv " & vbCrLf &
                      " , TipoVenc.TipoCont_tv, TipoVenc.Inicio_tv, TipoVenc.Util_tv, TipoVenc.AtInat_tv, TipoVenc.Anexos_Tv, TipoVenc.AntProrr_tv " & vbCrLf &
                      " , Obras.ValidaFeriado_Obr, Indices.Tipo_idx, TipoValor_dcvh, Valor_dcvh, ReferenciaDataLimite_dcvh, Dia_dcvh "
        End If

        If tipo = 0 Then
            ' The view is aliased as ContasReceber, and every tipo 0 join below refers to that
            ' alias rather than to the view name.
            from1 = " FROM VwContasReceberBoleto As ContasReceber WITH(NOLOCK) " & vbCrLf &
                      " INNER JOIN Vendas WITH(NOLOCK) " & vbCrLf &
                      "    On  ContasReceber.Empresa_Prc = Vendas.Empresa_Ven " & vbCrLf &
                      "    And ContasReceber.Obra_Prc = Vendas.Obra_Ven " & vbCrLf &
                      "    And ContasReceber.NumVend_Prc = Vendas.Num_Ven " & vbCrLf &
                      " INNER JOIN Obras WITH(NOLOCK) On ContasReceber.Empresa_prc = Obras.Empresa_obr And ContasReceber.Obra_Prc = Obras.cod_obr  " & vbCrLf &
                      " INNER JOIN TipoVenc WITH(NOLOCK) On ContasReceber.ComoParc_Prc = TipoVenc.cod_tv   " & vbCrLf &
                      " INNER JOIN Indices WITH(NOLOCK) On ContasReceber.IdxReaj_Prc = Indices.Cod_idx   "

            ' FiltroParcelas must be a subquery that exposes EmpresaCpd_sel, Obra_sel,
            ' NumVend_sel, NumParc_sel, TipoPar_sel and NumParcGer_sel. The inner join keeps only
            ' the installments it lists, matched on all six keys. It is applied only for tipo 0.
            If Not String.IsNullOrEmpty(FiltroParcelas) Then
                from1 &= vbCrLf & "INNER JOIN (" & FiltroParcelas & ") As SelecaoParcelas " & vbCrLf &
                        "   ON ContasReceber.Empresa_prc = SelecaoParcelas.EmpresaCpd_sel " & vbCrLf &
                        "   AND ContasReceber.Obra_Prc = SelecaoParcelas.Obra_sel " & vbCrLf &
                        "   AND ContasReceber.NumVend_prc = SelecaoParcelas.NumVend_sel " & vbCrLf &
                        "   AND ContasReceber.NumParc_Prc = SelecaoParcelas.NumParc_sel " & vbCrLf &
                        "   AND ContasReceber.Tipo_Prc = SelecaoParcelas.TipoPar_sel " & vbCrLf &
                        "   AND ContasReceber.NumParcGer_Prc = SelecaoParcelas.NumParcGer_sel " & vbCrLf
            End If
        ElseIf tipo = 1 Then
            ' The received rows are tied to their sale header by company, Obra and sale number.
            ' Later tipo 1 joins use Recebidas for installment keys and VendasRecebidas for
            ' sale-level keys.
            from1 = " FROM   VendasRecebidas WITH(NOLOCK) " & vbCrLf &
                     " INNER JOIN Recebidas WITH(NOLOCK) " & vbCrLf &
                     "     On  VendasRecebidas.Empresa_VRec = Recebidas.Empresa_Rec " & vbCrLf &
                     "     And VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec " & vbCrLf &
                     "     And VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec " & vbCrLf &
                     " INNER JOIN Obras WITH(NOLOCK) On VendasRecebidas.Empresa_vrec = Obras.Empresa_obr And VendasRecebidas.Obra_VRec = Obras.cod_obr  " & vbCrLf &
                     " INNER JOIN TipoVenc WITH(NOLOCK) On Recebidas.ComoParc_Rec = TipoVenc.cod_tv   " & vbCrLf &
                     " INNER JOIN Indices WITH(NOLOCK) On Recebidas.IdxReaj_Rec = Indices.Cod_idx   "
        ElseIf tipo = 2 Then
            ' The join also matches NumVhist_prc, so each history installment pairs only with the
            ' VendaHist snapshot it belongs to.
            from1 = " FROM ContasReceberHist WITH(NOLOCK) " & vbCrLf &
                      " INNER JOIN VendaHist WITH(NOLOCK) " & vbCrLf &
                      "    On  ContasReceberHist.Empresa_Prc = VendaHist.Empresa_vhist " & vbCrLf &
                      "    And ContasReceberHist.Obra_Prc = VendaHist.Obra_vhist " & vbCrLf &
                      "    And ContasReceberHist.NumVend_Prc = VendaHist.NumVend_vhist " & vbCrLf &
                      "    And ContasReceberHist.NumVhist_prc = VendaHist.Num_vhist " & vbCrLf &
                      " INNER JOIN Obras WITH(NOLOCK) On ContasReceberHist.Empresa_prc = Obras.Empresa_obr And ContasReceberHist.Obra_Prc = Obras.cod_obr  " & vbCrLf &
                      " INNER JOIN TipoVenc WITH(NOLOCK) On ContasReceberHist.ComoParc_Prc = TipoVenc.cod_tv   " & vbCrLf &
                      " INNER JOIN Indices WITH(NOLOCK) On ContasReceberHist.IdxReaj_Prc = Indices.Cod_idx   "
        End If

        ' The join is an inner join on installment type only, so rows whose type has no Parcelas
        ' row are dropped.
        If tabParcelas Then
            If tipo = 0 Then
                from1 = from1 & vbCrLf & " INNER JOIN Parcelas WITH(NOLOCK) On Parcelas.Tipo_par = ContasReceber.Tipo_prc " & vbCrLf
            ElseIf tipo = 1 Then
                from1 = from1 & vbCrLf & " INNER JOIN Parcelas WITH(NOLOCK) On Parcelas.Tipo_par = Recebidas.Tipo_Rec " & vbCrLf
            ElseIf tipo = 2 Then
                from1 = from1 & vbCrLf & " INNER JOIN Parcelas WITH(NOLOCK) On Parcelas.Tipo_par = ContasReceberHist.Tipo_Prc " & vbCrLf
            End If
        End If

        ' Joins the client of the sale. Being an inner join, it drops installments whose client
        ' code has no Pessoas row.
        If tabPessoas Then
            If tipo = 0 Then
                from1 = from1 & vbCrLf & " INNER JOIN Pessoas WITH(NOLOCK) On Pessoas.Cod_pes = Vendas.Cliente_ven " & vbCrLf
            ElseIf tipo = 1 Then
                from1 = from1 & vbCrLf & " INNER JOIN Pessoas WITH(NOLOCK) On Pessoas.Cod_pes = Recebidas.Cliente_Rec " & vbCrLf
            ElseIf tipo = 2 Then
                from1 = from1 & vbCrLf & " INNER JOIN Pessoas WITH(NOLOCK) On Pessoas.Cod_pes = ContasReceberHist.Cliente_Prc " & vbCrLf
            End If
        End If

        ' The left join keeps installments that have no CustasTipo number; their CustasTipo
        ' columns come back NULL.
        If tabCustasTipo Then
            If tipo = 0 Then
                from1 = from1 & vbCrLf & " LEFT JOIN CustasTipo WITH(NOLOCK) On CustasTipo.Num_Ctp = ContasReceber.NumCtp_prc " & vbCrLf
            ElseIf tipo = 1 Then
                from1 = from1 & vbCrLf & " LEFT JOIN CustasTipo WITH(NOLOCK) On CustasTipo.Num_Ctp = Recebidas.NumCtp_Rec " & vbCrLf
            ElseIf tipo = 2 Then
                from1 = from1 & vbCrLf & " LEFT JOIN CustasTipo WITH(NOLOCK) On CustasTipo.Num_Ctp = ContasReceberHist.NumCtp_Prc " & vbCrLf
            End If
        End If

        ' Len of Nothing or "" is 0, so no filter is added then. Single quotes are doubled so the
        ' list stays one SQL string literal, and fn_ListEmpObr is called with ',' as separator.
        ' The inner join keeps only company/Obra pairs returned by the function.
        If Len(empresaObra) > 0 Then
            If tipo = 0 Then
                from1 = from1 & vbCrLf & " INNER JOIN fn_ListEmpObr('" & empresaObra.Replace("'", "''") & "', ',') AS Filtro " & vbCrLf &
                        "   ON Filtro.Empresa = Vendas.Empresa_ven " & vbCrLf &
                        "   AND Filtro.Obra = Vendas.Obra_ven"
            ElseIf tipo = 1 Then
                from1 = from1 & vbCrLf & " INNER JOIN Fn_ListEmpObr('" & empresaObra.Replace("'", "''") & "',',') AS Filtro " & vbCrLf &
                        "   ON Filtro.Obra = Recebidas.Obra_rec " & vbCrLf &
                        "   AND Filtro.Empresa = Recebidas.Empresa_rec"
            ElseIf tipo = 2 Then
                from1 = from1 & vbCrLf & " INNER JOIN fn_listempobr ('" & empresaObra.Replace("'", "''") & "',',') AS Filtro " & vbCrLf &
                        "   ON Filtro.Empresa = ContasReceberHist.Empresa_prc" & vbCrLf &
                        "   AND Filtro.Obra = ContasReceberHist.Obra_Prc"
            End If
        End If

        ' Item tables join on sale keys only, so each installment repeats once per item of its
        ' sale. For example, a sale with 3 items returns every installment 3 times unless campos
        ' and groupBy aggregate them.
        If tabItensVendaRecebida Then
            If tipo = 0 Then
                ' This fragment starts with a space instead of a line break, which is enough to
                ' separate it from the preceding text.
                from1 = from1 & " INNER JOIN ItensVenda WITH(NOLOCK) " & vbCrLf &
                        "    ON ItensVenda.Empresa_Itv = Vendas.Empresa_Ven " & vbCrLf &
                        "    AND ItensVenda.Obra_Itv = Vendas.Obra_Ven " & vbCrLf &
                        "    AND ItensVenda.NumVend_Itv = Vendas.Num_Ven " & vbCrLf
            ElseIf tipo = 1 Then
                from1 = from1 & vbCrLf & " INNER JOIN ItensRecebidas WITH(NOLOCK) " & vbCrLf &
                        "    ON Recebidas.Empresa_rec = ItensRecebidas.Empresa_itr " & vbCrLf &
                        "    AND Recebidas.Obra_Rec = ItensRecebidas.Obra_Itr " & vbCrLf &
                        "    AND Recebidas.NumVend_Rec = ItensRecebidas.NumVend_Itr " & vbCrLf
            ElseIf tipo = 2 Then
                from1 = from1 & vbCrLf & " INNER JOIN ItensVendaHist WITH(NOLOCK) " & vbCrLf &
                        "    ON ItensVendaHist.Empresa_Itvh = VendaHist.Empresa_vhist " & vbCrLf &
                        "   AND ItensVendaHist.Obra_Itvh = VendaHist.Obra_vhist " & vbCrLf &
                        "   AND ItensVendaHist.NumVend_Itvh = VendaHist.NumVend_vhist " & vbCrLf &
                        "   AND ItensVendaHist.NumVhist_Itvh = VendaHist.Num_vhist " & vbCrLf
            End If
        End If

        ' Adds the company row of the sale. For tipo 1 it is keyed from VendasRecebidas, for tipo
        ' 2 from VendaHist.
        If tabEmpresa Then
            If tipo = 0 Then
                from1 = from1 & vbCrLf & " INNER JOIN Empresas WITH(NOLOCK) " & vbCrLf &
                        "    ON Empresas.Codigo_emp = Vendas.Empresa_Ven " & vbCrLf
            ElseIf tipo = 1 Then
                from1 = from1 & vbCrLf &
                        "INNER JOIN Empresas WITH(NOLOCK) ON Empresas.Codigo_emp = VendasRecebidas.Empresa_vrec " & vbCrLf
            ElseIf tipo = 2 Then
                from1 = from1 & vbCrLf & " INNER JOIN Empresas WITH(NOLOCK) " & vbCrLf &
                        "    ON Empresas.Codigo_emp = VendaHist.Empresa_vhist " & vbCrLf
            End If
        End If

        ' Only tipo 0 honours this flag; for the other tipos it adds nothing. The left join
        ' matches all six installment keys, so installments without owner costs keep NULL columns.
        If tabCustasProprietarioContasReceber Then
            If tipo = 0 Then
                from1 = from1 & vbCrLf & " LEFT JOIN CustasProprietarioContasReceber WITH(NOLOCK) " & vbCrLf &
                        "    ON  ContasReceber.Empresa_prc    = CustasProprietarioContasReceber.EmpresaCpd_cpcr" & vbCrLf &
                        "    AND ContasReceber.Obra_Prc       = CustasProprietarioContasReceber.Obra_cpcr" & vbCrLf &
                        "    AND ContasReceber.NumVend_prc    = CustasProprietarioContasReceber.NumVend_cpcr" & vbCrLf &
                        "    AND ContasReceber.NumParc_Prc    = CustasProprietarioContasReceber.NumParc_cpcr" & vbCrLf &
                        "    AND ContasReceber.Tipo_Prc       = CustasProprietarioContasReceber.TipoPar_cpcr" & vbCrLf &
                        "    AND ContasReceber.NumParcGer_Prc = CustasProprietarioContasReceber.NumParcGer_cpcr" & vbCrLf
            End If
        End If

        ' Only applied for tipo 0. The left join pairs each open installment with its
        ' ContasReceberCalc row on the same six keys.
        If contasReceberCalc Then
            If tipo = 0 Then
                from1 = from1 & vbCrLf & " LEFT JOIN ContasReceberCalc WITH(NOLOCK) " & vbCrLf &
                        "     ON  ContasReceberCalc.Empresa_crc    = ContasReceber.Empresa_prc" & vbCrLf &
                        "     AND ContasReceberCalc.Obra_crc       = ContasReceber.Obra_Prc" & vbCrLf &
                        "     AND ContasReceberCalc.NumVend_crc    = ContasReceber.NumVend_prc" & vbCrLf &
                        "     AND ContasReceberCalc.NumParc_crc    = ContasReceber.NumParc_Prc" & vbCrLf &
                        "     AND ContasReceberCalc.Tipo_crc       = ContasReceber.Tipo_Prc" & vbCrLf &
                        "     AND ContasReceberCalc.NumParcGer_crc = ContasReceber.NumParcGer_Prc" & vbCrLf
            End If
        End If

        ' The derived table unions each link row with a self row for its Empresa_vvc sale. Joining
        ' on the Link columns then gives Empresa_vvc/Obra_vvc/NumVend_vvc both for a linked sale
        ' and for the sale it points to. Example: a row linking sale A to sale B adds the self row
        ' (B,B), so A and B both get B. An unlinked sale gets NULL. UNION removes repeated self
        ' rows.
        If tipo = 0 Then
            from1 = from1 & vbCrLf & "LEFT JOIN ( " & vbCrLf &
                       "   SELECT EmpresaLink_vvc, ObraLink_vvc, NumVendLink_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc FROM VendasVinculo WITH(NOLOCK) " & vbCrLf &
                       "   UNION " & vbCrLf &
                       "   SELECT Empresa_vvc, Obra_vvc, NumVend_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc FROM VendasVinculo WITH(NOLOCK) " & vbCrLf &
                       ") VendasVinculo " & vbCrLf &
                       "   ON VendasVinculo.EmpresaLink_vvc = Vendas.Empresa_ven" & vbCrLf &
                       "   AND VendasVinculo.ObraLink_vvc = Vendas.Obra_ven" & vbCrLf &
                       "   AND VendasVinculo.NumVendLink_vvc = Vendas.Num_ven" & vbCrLf
        ElseIf tipo = 1 Then
            from1 = from1 & vbCrLf & "LEFT JOIN ( " & vbCrLf &
                      "   SELECT EmpresaLink_vvc, ObraLink_vvc, NumVendLink_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc FROM VendasVinculo WITH(NOLOCK) " & vbCrLf &
                      "   UNION " & vbCrLf &
                      "   SELECT Empresa_vvc, Obra_vvc, NumVend_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc FROM VendasVinculo WITH(NOLOCK) " & vbCrLf &
                      ") VendasVinculo " & vbCrLf &
                      "   ON VendasVinculo.EmpresaLink_vvc = VendasRecebidas.Empresa_vrec" & vbCrLf &
                      "   AND VendasVinculo.ObraLink_vvc = VendasRecebidas.Obra_vrec" & vbCrLf &
                      "   AND VendasVinculo.NumVendLink_vvc = VendasRecebidas.Num_vrec" & vbCrLf
        End If

        If tipo = 0 Then
            ' The discount columns are unqualified here and in the SELECT, so their names must
            ' stay unique among all joined tables.
            from1 = from1 & vbCrLf & " LEFT JOIN DescontoCondicionalVinculado WITH(NOLOCK) " & vbCrLf &
                    "    ON  ContasReceber.Empresa_prc    = Empresa_dcv " & vbCrLf &
                    "    AND ContasReceber.Obra_Prc       = Obra_dcv " & vbCrLf &
                    "    AND ContasReceber.NumVend_prc    = NumVend_dcv " & vbCrLf &
                    "    AND ContasReceber.NumParc_Prc    = NumParc_dcv " & vbCrLf &
                    "    AND ContasReceber.NumParcGer_Prc = NumParcGer_dcv" & vbCrLf &
                    "    AND ContasReceber.Tipo_Prc       = Tipo_dcv " & vbCrLf
        End If
        ' Same conditional-discount join as tipo 0, keyed from Recebidas instead of ContasReceber.
        If tipo = 1 Then
            from1 = from1 & vbCrLf & " LEFT JOIN DescontoCondicionalVinculado WITH(NOLOCK) " & vbCrLf &
                    "    ON  Recebidas.Empresa_rec = Empresa_dcv " & vbCrLf &
                    "    AND Recebidas.Obra_rec = Obra_dcv " & vbCrLf &
                    "    AND Recebidas.NumVend_rec = NumVend_dcv " & vbCrLf &
                    "    AND Recebidas.NumParc_rec = NumParc_dcv " & vbCrLf &
                    "    AND Recebidas.NumParcGer_rec = NumParcGer_dcv " & vbCrLf &
                    "    AND Recebidas.Tipo_rec = Tipo_dcv " & vbCrLf
        End If

        ' The history discounts are matched on the four VendaHist snapshot keys and not on
        ' installment keys. Each installment row therefore repeats once per discount row of its
        ' snapshot.
        If tipo = 2 Then
            from1 = from1 & vbCrLf & " LEFT JOIN DescontoCondicionalVinculadoHist WITH(NOLOCK) " & vbCrLf &
                    "    ON  DescontoCondicionalVinculadoHist.NumVhist_dcvh = VendaHist.Num_vhist " & vbCrLf &
                    "    AND DescontoCondicionalVinculadoHist.NumVend_dcvh  = VendaHist.NumVend_vhist " & vbCrLf &
                    "    AND DescontoCondicionalVinculadoHist.Obra_dcvh     = VendaHist.Obra_vhist " & vbCrLf &
                    "    AND DescontoCondicionalVinculadoHist.Empresa_dcvh  = VendaHist.Empresa_vhist " & vbCrLf
        End If

        ' No leading line break is added here, because the discount join just before always ends
        ' with vbCrLf for this tipo.
        If tipo = 0 Then
            ' ParametroCobranca is joined under the alias ParamCobBoletoAvulso through the Obra's
            ' NumPcbAvulso_obr, which supplies DescrPcbAvulso in the SELECT.
            from1 = from1 & "LEFT JOIN PesVenda WITH(NOLOCK) " & vbCrLf &
                      "     ON PesVenda.CodPes_pven = Vendas.Cliente_ven " & vbCrLf &
                      "LEFT JOIN ParametroCobranca AS ParamCobBoletoAvulso WITH(NOLOCK) " & vbCrLf &
                      "     ON ParamCobBoletoAvulso.Empresa_pcb = Obras.Empresa_obr " & vbCrLf &
                      "     AND ParamCobBoletoAvulso.Num_pcb = Obras.NumPcbAvulso_obr " & vbCrLf
        End If

        If tipo = 1 Then
            from1 = from1 & "LEFT JOIN PesVenda WITH(NOLOCK) " & vbCrLf &
                      "     ON PesVenda.CodPes_pven = VendasRecebidas.Cliente_VRec " & vbCrLf &
                      "LEFT JOIN ParametroCobranca AS ParamCobBoletoAvulso WITH(NOLOCK) " & vbCrLf &
                      "     ON ParamCobBoletoAvulso.Empresa_pcb = Obras.Empresa_obr " & vbCrLf &
                      "     AND ParamCobBoletoAvulso.Num_pcb = Obras.NumPcbAvulso_obr " & vbCrLf
        End If

        ' The installment is linked to its nota through VinculoNotaVendaParcela, then to
        ' NotasFiscais. The vwVendaCarteira_status_parcela_operacao subquery supplies
        ' NumeroContrato_vc. All three are left joins, so installments without a nota or contract
        ' keep NULL in those columns.
        If tipo = 0 Then
            from1 = from1 & "LEFT JOIN VinculoNotaVendaParcela  With(NOLOCK) " & vbCrLf &
                      "     ON VinculoNotaVendaParcela.Empresa_vnvp = ContasReceber.Empresa_Prc " & vbCrLf &
                      "     AND VinculoNotaVendaParcela.ObraVend_vnvp = ContasReceber.Obra_Prc " & vbCrLf &
                      "     AND VinculoNotaVendaParcela.NumVend_vnvp = ContasReceber.NumVend_prc " & vbCrLf &
                      "     AND VinculoNotaVendaParcela.NumParc_vnvp = ContasReceber.NumParc_Prc " & vbCrLf &
                      "     AND VinculoNotaVendaParcela.NumParcGer_vnvp = ContasReceber.NumParcGer_Prc " & vbCrLf &
                      "     AND VinculoNotaVendaParcela.TipoParc_vnvp = ContasReceber.Tipo_Prc " & vbCrLf &
                      "LEFT JOIN NotasFiscais With(NOLOCK) " & vbCrLf &
                      vbTab & "  ON NotasFiscais.Empresa_nf = VinculoNotaVendaParcela.Empresa_vnvp " & vbCrLf &
                      "     AND NotasFiscais.Num_nf = VinculoNotaVendaParcela.NumNF_vnvp " & vbCrLf &
                      "LEFT JOIN (" & vbCrLf &
                      "     SELECT Empresa_vcr, Obra_vcr, NumVend_vcr, Tipo_vcr, NumParc_vcr, NumParcGer_vcr, NumeroContrato_vc " & vbCrLf &
                      "     FROM vwVendaCarteira_status_parcela_operacao With(NOLOCK)  " & vbCrLf &
                      " ) VendaCarteiraReceberRecebida" & vbCrLf &
                      " ON VendaCarteiraReceberRecebida.Empresa_vcr = ContasReceber.Empresa_prc " & vbCrLf &
                      " AND VendaCarteiraReceberRecebida.Obra_vcr = ContasReceber.Obra_prc " & vbCrLf &
                      " AND VendaCarteiraReceberRecebida.NumVend_vcr = ContasReceber.NumVend_prc " & vbCrLf &
                      " AND VendaCarteiraReceberRecebida.NumParc_vcr = ContasReceber.NumParc_prc " & vbCrLf &
                      " AND VendaCarteiraReceberRecebida.NumParcGer_vcr = ContasReceber.NumParcGer_prc " & vbCrLf &
                      " AND VendaCarteiraReceberRecebida.Tipo_vcr = ContasReceber.Tipo_prc " & vbCrLf
        ElseIf tipo = 1 Then
            ' Same nota and contract joins as tipo 0, keyed from the Recebidas installment
            ' columns.
            from1 = from1 & "LEFT JOIN VinculoNotaVendaParcela  With(NOLOCK) " & vbCrLf &
                      "     ON VinculoNotaVendaParcela.Empresa_vnvp = Recebidas.Empresa_rec " & vbCrLf &
                      "     AND VinculoNotaVendaParcela.ObraVend_vnvp = Recebidas.Obra_Rec " & vbCrLf &
                      "     AND VinculoNotaVendaParcela.NumVend_vnvp = Recebidas.NumVend_Rec " & vbCrLf &
                      "     AND VinculoNotaVendaParcela.NumParc_vnvp = Recebidas.NumParc_Rec " & vbCrLf &
                      "     AND VinculoNotaVendaParcela.NumParcGer_vnvp = Recebidas.NumParcGer_Rec " & vbCrLf &
                      "     AND VinculoNotaVendaParcela.TipoParc_vnvp = Recebidas.Tipo_Rec " & vbCrLf &
                      "LEFT JOIN NotasFiscais With(NOLOCK) " & vbCrLf &
                      vbTab & "  ON NotasFiscais.Empresa_nf = VinculoNotaVendaParcela.Empresa_vnvp " & vbCrLf &
                      "     AND NotasFiscais.Num_nf = VinculoNotaVendaParcela.NumNF_vnvp " & vbCrLf &
                      "LEFT JOIN (" & vbCrLf &
                      "     SELECT Empresa_vcr, Obra_vcr, NumVend_vcr, Tipo_vcr, NumParc_vcr, NumParcGer_vcr, NumeroContrato_vc " & vbCrLf &
                      "     FROM vwVendaCarteira_status_parcela_operacao With(NOLOCK) " & vbCrLf &
                      " ) VendaCarteiraReceberRecebida" & vbCrLf &
                      " ON VendaCarteiraReceberRecebida.Empresa_vcr = Recebidas.Empresa_rec " & vbCrLf &
                      " AND VendaCarteiraReceberRecebida.Obra_vcr = Recebidas.Obra_Rec " & vbCrLf &
                      " AND VendaCarteiraReceberRecebida.NumVend_vcr = Recebidas.NumVend_Rec " & vbCrLf &
                      " AND VendaCarteiraReceberRecebida.NumParc_vcr = Recebidas.NumParc_Rec " & vbCrLf &
                      " AND VendaCarteiraReceberRecebida.NumParcGer_vcr = Recebidas.NumParcGer_Rec " & vbCrLf &
                      " AND VendaCarteiraReceberRecebida.Tipo_vcr = Recebidas.Tipo_Rec " & vbCrLf
        End If

        If tipo = 0 Then
            ' Pessoas is joined again under the alias Pessoa_cc so it does not clash with the
            ' Pessoas join added by tabPessoas. It yields NomePessoaCc for the collection client,
            ' if any.
            from1 = from1 & "LEFT JOIN ParcelaClientesCobranca  With(NOLOCK) " & vbCrLf &
                      "     ON ParcelaClientesCobranca.Empresa_pcc = ContasReceber.Empresa_prc " & vbCrLf &
                      "     AND ParcelaClientesCobranca.Obra_pcc = ContasReceber.Obra_prc " & vbCrLf &
                      "     AND ParcelaClientesCobranca.NumVend_pcc = ContasReceber.NumVend_prc " & vbCrLf &
                      "     AND ParcelaClientesCobranca.NumParc_pcc = ContasReceber.NumParc_prc " & vbCrLf &
                      "     AND ParcelaClientesCobranca.NumParcGer_pcc = ContasReceber.NumParcGer_prc " & vbCrLf &
                      "     AND ParcelaClientesCobranca.TipoParc_pcc = ContasReceber.Tipo_prc " & vbCrLf &
                      "LEFT JOIN Pessoas As Pessoa_cc WITH(NOLOCK) " & vbCrLf &
                      "     ON Pessoa_cc.cod_pes = ParcelaClientesCobranca.Cliente_pcc" & vbCrLf
        ElseIf tipo = 1 Then
            from1 = from1 & "LEFT JOIN ParcelaClientesCobranca  With(NOLOCK) " & vbCrLf &
                      "     ON ParcelaClientesCobranca.Empresa_pcc = Recebidas.Empresa_rec " & vbCrLf &
                      "     AND ParcelaClientesCobranca.Obra_pcc = Recebidas.Obra_Rec " & vbCrLf &
                      "     AND ParcelaClientesCobranca.NumVend_pcc = Recebidas.NumVend_Rec " & vbCrLf &
                      "     AND ParcelaClientesCobranca.NumParc_pcc = Recebidas.NumParc_Rec " & vbCrLf &
                      "     AND ParcelaClientesCobranca.NumParcGer_pcc = Recebidas.NumParcGer_Rec " & vbCrLf &
                      "     AND ParcelaClientesCobranca.TipoParc_pcc = Recebidas.Tipo_Rec " & vbCrLf &
                      "LEFT JOIN Pessoas As Pessoa_cc WITH(NOLOCK) " & vbCrLf &
                      "     ON Pessoa_cc.cod_pes = ParcelaClientesCobranca.Cliente_pcc" & vbCrLf
        End If

        ' CustomJoin is the last FROM fragment, so it can refer to any alias joined above.
        If Not String.IsNullOrEmpty(CustomJoin) Then
            from1 &= vbCrLf & CustomJoin
        End If

        ' filtro is given without the WHERE keyword and is inserted as raw SQL text.
        If Len(filtro) > 0 Then
            where = " WHERE " & filtro & vbCrLf
        End If

        ' The caller's groupBy comes first, followed by every fixed column the SELECT added for
        ' the same tipo, so none of them breaks aggregation. The tipo 0/1 list mirrors the SELECT
        ' lines above, and any column added there must be added here too.
        If Len(groupBy) > 0 Then
            If (tipo = 0) Or (tipo = 1) Then
                groupby1 = " GROUP BY " & groupBy & vbCrLf & " , TipoVenc.cod_tv, TipoVenc.descr_tv, TipoVenc.freq_tv, TipoVenc.fixo_tv, TipoVenc.dia_tv, TipoVenc.interv_tv, TipoVenc.TipoInt_tv " & vbCrLf &
                        " , TipoVenc.TipoCont_tv, TipoVenc.inicio_tv, TipoVenc.util_tv, TipoVenc.AtInat_tv, TipoVenc.Anexos_Tv, TipoVenc.AntProrr_tv " & vbCrLf &
                        " , Obras.ValidaFeriado_Obr, Indices.Tipo_idx, Empresa_vvc, Obra_vvc, NumVend_vvc, TipoValor_dcv, Valor_dcv, ReferenciaDataLimite_dcv, Dia_dcv " & vbCrLf &
                        " , RecebeBoletoCorreio_pven, RecebeBoletoEmail_pven, NumPcbAvulso_obr, ParamCobBoletoAvulso.Descr_pcb, NotasFiscais.NumNfAux_nf, NotasFiscais.Num_nf, NumeroContrato_vc, Cliente_pcc, Pessoa_cc.nome_pes" & vbCrLf
            ElseIf tipo = 2 Then
                groupby1 = " GROUP BY " & groupBy & vbCrLf & " , TipoVenc.cod_tv, TipoVenc.descr_tv, TipoVenc.freq_tv, TipoVenc.fixo_tv, TipoVenc.dia_tv, TipoVenc.interv_tv, TipoVenc.TipoInt_tv " & vbCrLf &
                        " , TipoVenc.TipoCont_tv, TipoVenc.inicio_tv, TipoVenc.util_tv, TipoVenc.AtInat_tv, TipoVenc.Anexos_Tv, TipoVenc.AntProrr_tv " & vbCrLf &
                        " , Obras.ValidaFeriado_Obr, Indices.Tipo_idx, TipoValor_dcvh, Valor_dcvh, ReferenciaDataLimite_dcvh, Dia_dcvh " & vbCrLf
            End If
        End If
        ' HAVING is added whenever having is non-empty, even if no GROUP BY was built.
        If Len(having) > 0 Then
            having1 = " HAVING " & having
        End If

        If Len(ordem) > 0 Then
            order = " ORDER BY " & ordem
        End If

        ' relacionamentos is placed between the FROM joins and WHERE with no separator. The built
        ' FROM text ends with a line break for tipos 0 to 2, but a CustomJoin may not, so
        ' relacionamentos should begin with a space or line break.
        _sqlRetorno = select1 & from1 & relacionamentos & where & groupby1 & having1 & order

        Return _sqlRetorno
    End Function

    ''' <summary>
    ''' Loads the open-installment rows of one sale: equality on company, Obra and sale number, plus
    ''' Status_Prc with the IN operator over the list "0,1" and UseParameter off for that criterion.
    ''' Load("AND") combines the criteria, and the loaded data is returned as the repository's
    ''' DefaultView recordset.
    ''' </summary>
    Function BuscarContasReceber(Empresa As Short, Obra As String, Venda As Integer) As UAUADODB.Recordset
        Dim _cr As New Talledex.UAU.Repositorio.ContasReceber
        Dim _retorno As UAUADODB.Recordset
        Try
            With _cr.Where
                .Empresa_prc.Value = Empresa
                .Obra_Prc.Value = Obra
                .NumVend_prc.Value = Venda
                .Status_Prc.Operator = DAL.WhereParameter.Operand.IN
                .Status_Prc.Value = "0,1"
                .Status_Prc.UseParameter = False
            End With
            _cr.Query.Load("AND")
            _retorno = _cr.DefaultView
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace.
            Throw
        End Try
        Return _retorno
    End Function

    ''' <summary>
    ''' Uses the same criteria as BuscarContasReceber but returns the loaded repository object
    ''' itself instead of its DefaultView.
    ''' </summary>
    Function BuscarContasReceberPorVenda(Empresa As Short, Obra As String, Venda As Integer) As Talledex.UAU.Repositorio.ContasReceber
        Dim _cr As New Talledex.UAU.Repositorio.ContasReceber
        Try

            With _cr.Where
                .Empresa_prc.Value = Empresa
                .Obra_Prc.Value = Obra
                .NumVend_prc.Value = Venda
                .Status_Prc.Operator = DAL.WhereParameter.Operand.IN
                .Status_Prc.Value = "0,1"
                .Status_Prc.UseParameter = False
            End With
            _cr.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
        Return _cr
    End Function

    ''' <summary>
    ''' Loads every Recebidas row of one sale by company, Obra and sale number, with no status
    ''' criterion, and returns the DefaultView recordset.
    ''' </summary>
    Function BuscarContasRecebidas(Empresa As Short, Obra As String, Venda As Integer) As UAUADODB.Recordset
        Dim vRet As UAUADODB.Recordset
        Dim _recebidas As New Talledex.UAU.Repositorio.Recebidas
        Dim rsVendaRecebidas As Recordset = New RecordsetClass
        Try
            With _recebidas.Where
                .Empresa_rec.Value = Empresa
                .Obra_Rec.Value = Obra
                .NumVend_Rec.Value = Venda
            End With
            _recebidas.Query.Load("AND")
            vRet = _recebidas.DefaultView
        Catch ex As Exception
            Throw
        End Try
        Return vRet
    End Function

    ''' <summary>
    ''' Narrows the received rows of one sale to one installment type and one OrigParc_Rec value.
    ''' The loaded repository is returned through the function-name variable, and any failure in
    ''' Load is rethrown rather than returned.
    ''' </summary>
    Function BuscarContasRecebidasPorOrigemParc(Empresa As Short, Obra As String, Venda As Integer, Tipo_Rec As String, OrigParc_Rec As Integer) As Talledex.UAU.Repositorio.Recebidas
        Dim _recebidas As New Talledex.UAU.Repositorio.Recebidas
        Try
            With _recebidas.Where
                .Empresa_rec.Value = Empresa
                .Obra_Rec.Value = Obra
                .NumVend_Rec.Value = Venda
                .Tipo_Rec.Value = Tipo_Rec
                .OrigParc_Rec.Value = OrigParc_Rec
            End With
            _recebidas.Query.Load("AND")
            BuscarContasRecebidasPorOrigemParc = _recebidas
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
