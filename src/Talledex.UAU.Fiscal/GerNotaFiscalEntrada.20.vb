' Spreads an invoice-level product discount or freight over the product items of a
' DTONotaFiscalEntrada and recomputes each item. It also works out the invoice total and the
' withheld-tax deductions from a set of flags, and looks up the supplier code of a payment
' process. Finally, it stores an imported NF-e or NFS-e XML with its header, items and totals in
' the thread's transaction. The distribution methods change the DTO passed to them. Both save
' routines skip any access key that is already stored, and they insert the header before the items
' and totals that reference its identifier.
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.NFSe.Importacao
Imports Talledex.UAU.Fiscal.NFSe.Importacao.NFSeUAUDadosDetalhes

Partial Public Class GerNotaFiscalEntrada

    ''' <summary>
    ''' Each item's share is its ValTotProd_infep over dblTotalProduto, rounded to 6 places, and its
    ''' discount is that share times dblValDesconto, rounded to 2 places. A running remainder tracks
    ''' what is left, and the last item absorbs it. Example: a discount of 10.00 on three items of
    ''' 1.00 each (total 3) gives a share of 0.333333 and 3.33 per item. The remainder goes 6.67,
    ''' 3.34, 0.01, so the last item gets 3.34 and the parts add up to 10.00.
    ''' </summary>
    Public Sub NFDistribuirDescontoProduto(ByRef DtoNotaFiscalEntrada As DTONotaFiscalEntrada, ByVal dblValDesconto As Double, ByVal dblTotalProduto As Double, ByVal bytIncidenciaIPIDesconto As Boolean, Optional ByVal blnCalcularProporcaoPorItem As Boolean = False)
        Try

            Dim dblValDescontoAux As Double
            Dim dblPorcParticipacao As Double
            Dim dblValDesconto_aux As Double
            Dim intItemProduto As Integer
            Dim bytTipoIcms As Integer

            dblValDescontoAux = dblValDesconto

            ' With zero items the loop body never runs, and no item is recalculated.
            For intItemProduto = 0 To DtoNotaFiscalEntrada.TotalItensProduto - 1

                If dblTotalProduto > 0 Then
                    ' When dblTotalProduto is zero or negative, this assignment is skipped and the
                    ' share keeps its Double default of 0. Every item then gets a discount of 0,
                    ' and the whole discount ends up in the remainder on the last item.
                    dblPorcParticipacao = ArredN(Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(intItemProduto).ValTotProd_infep) / dblTotalProduto, 6)
                End If

                dblValDesconto_aux = ArredN(dblValDesconto * dblPorcParticipacao, 2)

                ' The remainder is rounded after each subtraction, so the cent-level drift is
                ' gathered here rather than spread over the items.
                dblValDescontoAux = ArredN(dblValDescontoAux - dblValDesconto_aux, 2)

                ' The leftover can be negative. For example, 20.00 over three equal items gives
                ' 6.67 each, and the remainder ends at -0.01, so the last item gets 6.66 and the
                ' parts still total 20.00.
                If intItemProduto = (DtoNotaFiscalEntrada.TotalItensProduto - 1) Then
                    If Dbl(Format(dblValDescontoAux, "")) <> 0 Then
                        dblValDesconto_aux = ArredN(dblValDesconto_aux + dblValDescontoAux, 2)
                    End If
                End If

                ' When the flag is False, the computed share is discarded and each item keeps the
                ' discount it already had. The item is still recalculated below.
                If blnCalcularProporcaoPorItem Then
                    DtoNotaFiscalEntrada.RetornarListaItensProduto(intItemProduto).ValDesconto_infep = dblValDesconto_aux
                End If

                ' bytTipoIcms is never assigned, so the ICMS type argument is always the Integer
                ' default 0. The False argument is passed unchanged on every call.
                NFCalcularValoresItemProduto(DtoNotaFiscalEntrada.RetornarListaItensProduto(intItemProduto), bytTipoIcms, bytIncidenciaIPIDesconto, False)

            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same proportional split and last-item remainder rule as
    ''' NFDistribuirDescontoProduto, but writes ValFrete_infep and passes the freight IPI flag.
    ''' Example: freight of 50.00 over items of 30.00 and 70.00 gives shares 0.3 and 0.7, so 15.00
    ''' and 35.00 with no remainder.
    ''' </summary>
    Public Sub NFDistribuirFreteProduto(ByRef DtoNotaFiscalEntrada As DTONotaFiscalEntrada, ByVal dblValFrete As Double, ByVal dblTotalProduto As Double, ByVal blnIncidenciaIPIFrete As Boolean, Optional ByVal blnCalcularProporcaoPorItem As Boolean = False)
        Try

            Dim dblValFreteAux As Double
            Dim dblPorcParticipacao As Double
            Dim dblValFrete_aux As Double
            Dim intItemProduto As Integer
            Dim bytTipoIcms As Integer

            dblValFreteAux = dblValFrete
            For intItemProduto = 0 To DtoNotaFiscalEntrada.TotalItensProduto - 1
                If dblTotalProduto > 0 Then
                    dblPorcParticipacao = ArredN(Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(intItemProduto).ValTotProd_infep) / dblTotalProduto, 6)
                End If
                ' As in the discount split, a non-positive dblTotalProduto leaves the share at 0,
                ' and the whole freight falls to the last item.
                dblValFrete_aux = ArredN(dblValFrete * dblPorcParticipacao, 2)
                dblValFreteAux = ArredN(dblValFreteAux - dblValFrete_aux, 2)
                If intItemProduto = (DtoNotaFiscalEntrada.TotalItensProduto - 1) Then
                    If Dbl(Format(dblValFreteAux, "")) <> 0 Then
                        dblValFrete_aux = ArredN(dblValFrete_aux + dblValFreteAux, 2)
                    End If
                End If

                ' Without the flag, the stored freight on each item is left as it is. Only the
                ' per-item recalculation is applied.
                If blnCalcularProporcaoPorItem Then
                    DtoNotaFiscalEntrada.RetornarListaItensProduto(intItemProduto).ValFrete_infep = dblValFrete_aux
                End If

                NFCalcularValoresItemProduto(DtoNotaFiscalEntrada.RetornarListaItensProduto(intItemProduto), bytTipoIcms, blnIncidenciaIPIFrete, False)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Produces two separate outputs and does not subtract the deductions from the total, so any
    ''' net figure is left to the caller. Example: products 1000, IPI 50, product discount 20 and
    ''' freight 30 (flag on) give 1060. Adding services 200 gives 1260. Deducting ISS 10 and IRRF 15
    ''' gives dblTotDed 25.
    ''' </summary>
    Public Sub NFCalcularValorTotalNotaFiscal(ByVal dblTotalProduto As Double,
                             ByVal dblTotalServico As Double,
                             ByVal dblValIPI As Double,
                             ByVal dblValDescProd As Double,
                             ByVal dblValDescServ As Double,
                             ByVal blnSomaTotalFrete As Boolean,
                             ByVal blnSomaTotalSeguro As Boolean,
                             ByVal blnSomaTotalDespAcess As Boolean,
                             ByVal blnSomaTotalICMSSub As Boolean,
                             ByVal blnDeduzISS As Boolean,
                             ByVal blnDeduzIRRF As Boolean,
                             ByVal blnDeduzPIS As Boolean,
                             ByVal blnDeduzCOFINS As Boolean,
                             ByVal blnDeduzCSocial As Boolean,
                             ByVal blnDeduzINSS As Boolean,
                             ByVal blnInserirTotalISS As Boolean,
                             ByVal dblValFrente As Double,
                             ByVal dblValSeguro As Double,
                             ByVal dblValDespAcess As Double,
                             ByVal dblValICMSsub As Double,
                             ByVal dblValISS As Double,
                             ByVal dblValIRRF As Double,
                             ByVal dblValPIS As Double,
                             ByVal dblValCOFINS As Double,
                             ByVal dblValCSocial As Double,
                             ByVal dblValINSS As Double,
                             ByRef dblTotalNF As Double,
                             ByRef dblTotDed As Double,
                             Optional ByVal dblValISSRetido As Double = 0,
                             Optional ByVal blnDeduzINSSAdicional As Boolean = False,
                             Optional ByVal dblValINSSAdicional As Double = 0)

        ' Both ByRef outputs are reset first, so values the caller held in them are never carried
        ' into the sums.
        dblTotalNF = 0
        dblTotDed = 0

        Try
            ' dblTotalNF is never rounded, while every step of dblTotDed is rounded to 2 places.
            dblTotalNF = CDbl(dblTotalProduto) + dblValIPI - dblValDescProd

            If blnSomaTotalFrete Then
                dblTotalNF = dblTotalNF + dblValFrente

            End If
            If blnSomaTotalSeguro Then
                dblTotalNF = dblTotalNF + dblValSeguro

            End If
            If blnSomaTotalDespAcess Then
                dblTotalNF = dblTotalNF + dblValDespAcess

            End If
            If blnSomaTotalICMSSub Then
                dblTotalNF = dblTotalNF + dblValICMSsub

            End If
            ' Services are added after all the product-side additions, with the service discount
            ' taken off here.
            dblTotalNF = dblTotalNF + dblTotalServico - dblValDescServ

            'Monta os Deduzidos
            If blnDeduzISS Then
                dblTotDed = ArredN(dblTotDed + dblValISS, 2)

            End If
            ' The retained ISS is added with no flag. It only has an effect when the caller passes
            ' a value, and it adds on top of dblValISS when blnDeduzISS is also set.
            dblTotDed = ArredN(dblTotDed + dblValISSRetido, 2)

            If blnDeduzIRRF Then
                dblTotDed = ArredN(dblTotDed + dblValIRRF, 2)

            End If
            If blnDeduzPIS Then
                dblTotDed = ArredN(dblTotDed + dblValPIS, 2)

            End If
            If blnDeduzCOFINS Then
                dblTotDed = ArredN(dblTotDed + dblValCOFINS, 2)

            End If
            If blnDeduzCSocial Then
                dblTotDed = ArredN(dblTotDed + dblValCSocial, 2)

            End If
            If blnDeduzINSS Then
                dblTotDed = ArredN(dblTotDed + dblValINSS, 2)

            End If
            If blnDeduzINSSAdicional Then
                dblTotDed = ArredN(dblTotDed + dblValINSSAdicional, 2)

            End If

            ' Adding ISS to the total does not depend on blnDeduzISS. One call can both add the
            ' ISS to the total and count it among the deductions.
            If blnInserirTotalISS Then
                dblTotalNF = dblTotalNF + dblValISS
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the supplier code of the first row the query yields, or 0 when no row matches.
    ''' </summary>
    Public Function ConsultaFornecedorProc(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, Optional ByVal buscarPagarEPago As Boolean = False) As Integer

        Try

            Dim oProc As New Repositorio.Dados_Proc
            Dim nCodFor As Integer = 0
            Dim sSQL As New System.Text.StringBuilder

            sSQL.AppendLine("SELECT CodForn_Proc")
            sSQL.AppendLine("FROM Dados_Proc WITH(NOLOCK) ")
            sSQL.AppendLine(String.Format("WHERE Empresa_proc = {0}", empresa))
            ' The obra text is quoted with single quotes doubled so it fits inside a SQL literal.
            ' The integer arguments are formatted into the text directly.
            sSQL.AppendLine(String.Format("    AND Obra_proc = '{0}'", Replace(obra, "'", "''")))
            sSQL.AppendLine(String.Format("    AND Num_proc = {0}", processo))

            ' With the flag set, the query also searches ContasPagas. UNION drops duplicate codes,
            ' and the result column keeps the first SELECT's name, which lets CodForn_Proc read
            ' either source. With no ORDER BY, which code comes first when several differ is not
            ' fixed by the query.
            If buscarPagarEPago Then
                'Utiliza a union para pegar a tabela pagar e pago
                sSQL.AppendLine("UNION ")

                sSQL.AppendLine("SELECT CodForn_pag")
                sSQL.AppendLine("FROM ContasPagas WITH(NOLOCK) ")
                sSQL.AppendLine(String.Format("WHERE Empresa_pag = {0}", empresa))
                sSQL.AppendLine(String.Format("    AND ObraProc_pag = '{0}'", Replace(obra, "'", "''")))
                sSQL.AppendLine(String.Format("    AND NumProc_pag = {0}", processo))
            End If

            oProc.loadDefaultView(sSQL.ToString)

            ' Only the current row is read, so at most one supplier code is returned.
            If Not oProc.DefaultView.EOF Then
                nCodFor = oProc.CodForn_Proc
            End If

            ConsultaFornecedorProc = nCodFor
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves an NF-e only when the DTO reports it was loaded and no row with the same access key
    ''' exists yet. The header is inserted first. The items are then added under the header's
    ''' Identificador_nfe and saved in one batch, followed by one totals row. All of this runs in
    ''' the thread's transaction.
    ''' </summary>
    Public Sub GravarNotaFiscalXML(ByVal NotaFiscalInfo As NFe.Destinatario.NFDados, ByVal XmlString As String, ByVal especieNF As String)
        Dim repositorioNotasFiscaisEntXML As New Repositorio.NotasFiscaisEntXML
        Dim NotaFiscalEntXML As New Repositorio.NotasFiscaisEntXMLInfo
        Dim ItensNotaFiscalEntProdutoXML As New Repositorio.ItensNotaFiscalEntProdutoXML
        Dim ItensNotaFiscalEntProdutoXMLInfo As Repositorio.ItensNotaFiscalEntProdutoXMLInfo

        Dim ItensNotaFiscalEntServicoXML As New Repositorio.ItensNotaFiscalEntServicoXML
        Dim ItensNotaFiscalEntServicoXMLInfo As Repositorio.ItensNotaFiscalEntServicoXMLInfo

        Dim repositorioNotaFiscalEntTotalProdutoXML As New Repositorio.NotaFiscalEntTotalProdutoXML
        Dim NotaFiscalEntTotalProdutoXMLInfo As New Repositorio.NotaFiscalEntTotalProdutoXMLInfo

        Dim repositorioNotaFiscalEntTotalServicoXML As New Repositorio.NotaFiscalEntTotalServicoXML
        Dim NotaFiscalEntTotalServicoXMLInfo As New Repositorio.NotaFiscalEntTotalServicoXMLInfo

        Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        ' Any exception ends in the bare Catch, which rolls back and returns normally without
        ' rethrowing. A caller cannot tell a failed save from a skipped one.
        Try

            If NotaFiscalInfo.CarregouANotaFiscal Then

                'Verifica se a nota fiscal já está sendo gravada
                If ConsultarNotaFiscalEntXMLPorChave(NotaFiscalInfo.NotaFiscalChaveNFe_nfe).RowCount = 0 Then

                    ' The transaction starts only after the duplicate check, so a note that is
                    ' already stored never opens one.
                    transactionMgr.BeginTransaction()

                    NotaFiscalEntXML.ArquivoXML_nfe = XmlString
                    NotaFiscalEntXML.ChaveNFe_nfe = NotaFiscalInfo.NotaFiscalChaveNFe_nfe
                    NotaFiscalEntXML.NumeroNFe_nfe = NotaFiscalInfo.NotaFiscalNumNfAux_nfe

                    ' Notes with ISSQN are stored as type 3 and all others as type 0. The same
                    ' flag chooses the service or product item tables and totals below.
                    If NotaFiscalInfo.NotaFiscalPossuiISSQN Then
                        NotaFiscalEntXML.Tipo_nfe = 3
                    Else
                        NotaFiscalEntXML.Tipo_nfe = 0
                    End If
                    NotaFiscalEntXML.Especie_nfe = especieNF
                    NotaFiscalEntXML.Serie_nfe = NotaFiscalInfo.NotaFiscalSerie_nf
                    NotaFiscalEntXML.DataEmissao_nfe = NotaFiscalInfo.NotaFiscalDataEmis_nfe
                    ' A missing entry/exit date becomes the current date in dd/MM/yyyy form.
                    If String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalDataSaiEnt_nfe) Then
                        NotaFiscalEntXML.DataSaiEnt_nfe = Now.ToString("dd/MM/yyyy")
                    Else
                        NotaFiscalEntXML.DataSaiEnt_nfe = NotaFiscalInfo.NotaFiscalDataSaiEnt_nfe
                    End If
                    ' The header total is taken from the products total field, whether or not the
                    ' note has ISSQN.
                    NotaFiscalEntXML.ValorTotNota_nfe = NotaFiscalInfo.NotaFiscalValTotProd_nfetp
                    NotaFiscalEntXML.CNPJEmitente_nfe = NotaFiscalInfo.FornecedorCpf_pes
                    NotaFiscalEntXML.CNPJDestinatario_nfe = NotaFiscalInfo.DestinatarioCGC_emp

                    ' The service code comes from the first item only, so this line needs at least
                    ' one item to exist. Dots are removed before the code is formatted with the
                    ' ##.## mask, and an empty code is stored as NULL.
                    If String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(0).ItemNotaFiscalListaServicoISSQN_infep) Then
                        NotaFiscalEntXML.SetColumnNull("CodigoServico_nfe")
                    Else
                        NotaFiscalEntXML.CodigoServico_nfe = NFUtilitarios.Formatar(NotaFiscalInfo.NotaFiscalItem(0).ItemNotaFiscalListaServicoISSQN_infep.Replace(".", ""), "##.##", True)
                    End If


                    ' An empty supplier flag or the value "3" is stored as 0, and any other value
                    ' as 1.
                    If String.IsNullOrEmpty(NotaFiscalInfo.FornecedorOptanteSimplesNacional_nfe) OrElse NotaFiscalInfo.FornecedorOptanteSimplesNacional_nfe = "3" Then
                        NotaFiscalEntXML.OptanteSimplesNacional_nfe = 0
                    Else
                        NotaFiscalEntXML.OptanteSimplesNacional_nfe = 1
                    End If

                    ' Items and totals read Identificador_nfe after this insert, so this call must
                    ' come before them.
                    repositorioNotasFiscaisEntXML.Insert(NotaFiscalEntXML)

                    ' Item identifiers are 1-based positions in the note (x + 1). Each item goes
                    ' to the service or the product table according to the note-level ISSQN flag,
                    ' not per item.
                    For x As Integer = 0 To NotaFiscalInfo.NotaFiscalItemCount - 1
                        If NotaFiscalInfo.NotaFiscalPossuiISSQN Then
                            ItensNotaFiscalEntServicoXMLInfo = New Repositorio.ItensNotaFiscalEntServicoXMLInfo
                            ItensNotaFiscalEntServicoXMLInfo.Identificador_infes = x + 1
                            ItensNotaFiscalEntServicoXMLInfo.IdentificadorNFe_infes = NotaFiscalEntXML.Identificador_nfe
                            ItensNotaFiscalEntServicoXMLInfo.DescrServ_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalDescrProd_infep
                            ItensNotaFiscalEntServicoXMLInfo.Qtde_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalQtde_infepCom
                            ItensNotaFiscalEntServicoXMLInfo.ValUnit_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalValUnit_infepCom
                            ItensNotaFiscalEntServicoXMLInfo.ValTotServ_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalValTotProd_infepBruto
                            ItensNotaFiscalEntServicoXML.AddNew(ItensNotaFiscalEntServicoXMLInfo)
                        Else
                            ItensNotaFiscalEntProdutoXMLInfo = New Repositorio.ItensNotaFiscalEntProdutoXMLInfo
                            ItensNotaFiscalEntProdutoXMLInfo.Identificador_infep = x + 1
                            ItensNotaFiscalEntProdutoXMLInfo.IdentificadorNFe_infep = NotaFiscalEntXML.Identificador_nfe
                            ItensNotaFiscalEntProdutoXMLInfo.CodigoProd_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalNumProd_infep
                            ItensNotaFiscalEntProdutoXMLInfo.DescrProd_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalDescrProd_infep
                            ItensNotaFiscalEntProdutoXMLInfo.NCM_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalNCM_infep
                            ItensNotaFiscalEntProdutoXMLInfo.CFOP_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalCFOPOriginal_infepEntrada
                            ItensNotaFiscalEntProdutoXMLInfo.Unid_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalUnid_infep
                            ItensNotaFiscalEntProdutoXMLInfo.Qtde_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalQtde_infepCom
                            ItensNotaFiscalEntProdutoXMLInfo.ValUnit_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalValUnit_infepCom
                            ItensNotaFiscalEntProdutoXMLInfo.ValTotProd_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalValTotProd_infepBruto
                            ItensNotaFiscalEntProdutoXMLInfo.CST_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalSt_infep
                            ItensNotaFiscalEntProdutoXMLInfo.CodigoEAN_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalCodigoEAN_infep
                            ItensNotaFiscalEntProdutoXMLInfo.ValBaseICMS_Infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalValBaseICMS_infep
                            ItensNotaFiscalEntProdutoXMLInfo.PorcICMS_Infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalPorcICMS_Infep
                            ItensNotaFiscalEntProdutoXMLInfo.ValICMS_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalValICMS_infep
                            ItensNotaFiscalEntProdutoXMLInfo.ValBaseIPI_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalValBaseIPI_infep
                            ItensNotaFiscalEntProdutoXMLInfo.PorcIPI_Infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalPorcIPI_Infep
                            ItensNotaFiscalEntProdutoXMLInfo.ValIPI_infep = NotaFiscalInfo.NotaFiscalItem(x).ItemNotaFiscalValIpi_infep
                            ItensNotaFiscalEntProdutoXML.AddNew(ItensNotaFiscalEntProdutoXMLInfo)
                        End If
                    Next

                    ' Only the repository that received items is saved, in one call after the
                    ' loop.
                    If NotaFiscalInfo.NotaFiscalPossuiISSQN Then
                        ItensNotaFiscalEntServicoXML.Save(False)
                    Else
                        ItensNotaFiscalEntProdutoXML.Save(False)
                    End If
                    ' The totals row follows the same ISSQN split. A service totals row always
                    ' stores INSS as 0.
                    If NotaFiscalInfo.NotaFiscalPossuiISSQN Then
                        NotaFiscalEntTotalServicoXMLInfo.IdentificadorNFe_nfets = NotaFiscalEntXML.Identificador_nfe
                        NotaFiscalEntTotalServicoXMLInfo.ValTotServ_nfets = NotaFiscalInfo.NotaFiscalValTotServISSQN_nfetp
                        NotaFiscalEntTotalServicoXMLInfo.ValISS_nfets = NotaFiscalInfo.NotaFiscalValTotISSQN_nfetp
                        NotaFiscalEntTotalServicoXMLInfo.ValIRRF_nfets = NotaFiscalInfo.NotaFiscalValTotIRRFRetTrib_nfetp
                        NotaFiscalEntTotalServicoXMLInfo.ValPIS_nfets = NotaFiscalInfo.NotaFiscalValTotRetPISRetTrib_nfetp
                        NotaFiscalEntTotalServicoXMLInfo.ValCOFINS_nfets = NotaFiscalInfo.NotaFiscalValTotRetCOFINSRetTrib_nfetp
                        NotaFiscalEntTotalServicoXMLInfo.ValCSLL_nfets = NotaFiscalInfo.NotaFiscalValTotRetCSLLRetTrib_nfetp
                        NotaFiscalEntTotalServicoXMLInfo.ValINSS_nfets = 0
                        repositorioNotaFiscalEntTotalServicoXML.Insert(NotaFiscalEntTotalServicoXMLInfo)
                    Else
                        NotaFiscalEntTotalProdutoXMLInfo.IdentificadorNFe_nfetp = NotaFiscalEntXML.Identificador_nfe
                        NotaFiscalEntTotalProdutoXMLInfo.ValTotProd_nfetp = NotaFiscalInfo.NotaFiscalValTotProd_nfetp
                        NotaFiscalEntTotalProdutoXMLInfo.ValBaseICMS_nfetp = NotaFiscalInfo.NotaFiscalValBaseIcms_nfetp
                        NotaFiscalEntTotalProdutoXMLInfo.ValICMS_nfetp = NotaFiscalInfo.NotaFiscalValIcms_nfetp
                        NotaFiscalEntTotalProdutoXMLInfo.ValIPI_nfetp = NotaFiscalInfo.NotaFiscalValIpi_nfetp
                        repositorioNotaFiscalEntTotalProdutoXML.Insert(NotaFiscalEntTotalProdutoXMLInfo)
                    End If

                    transactionMgr.CommitTransaction()

                End If
            End If
        Catch : transactionMgr.RollbackTransaction()
        End Try

    End Sub

    ''' <summary>
    ''' Saves an NFS-e only when the import succeeded and its access key is not yet stored. It
    ''' always uses type 1 and service tables, with the steps in the same order as the NF-e
    ''' overload. Unlike that overload, it rethrows after rolling back.
    ''' </summary>
    Public Sub GravarNotaFiscalXML(ByVal NotaFiscalInfo As NFSe.Importacao.NFSeUAUDados, ByVal XmlString As String)

        Dim repositorioNotasFiscaisEntXML As New Repositorio.NotasFiscaisEntXML
        Dim NotaFiscalEntXML As New Repositorio.NotasFiscaisEntXMLInfo
        Dim ItensNotaFiscalEntServicoXML As New Repositorio.ItensNotaFiscalEntServicoXML
        Dim ItensNotaFiscalEntServicoXMLInfo As New Repositorio.ItensNotaFiscalEntServicoXMLInfo
        Dim repositorioNotaFiscalEntTotalServicoXML As New Repositorio.NotaFiscalEntTotalServicoXML
        Dim NotaFiscalEntTotalServicoXMLInfo As New Repositorio.NotaFiscalEntTotalServicoXMLInfo
        Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        Try

            If NotaFiscalInfo.Sucesso Then
                'Verifica se a nota fiscal já está sendo gravada

                If ConsultarNotaFiscalEntXMLPorChave(NotaFiscalInfo.NFSeImportada.ChaveAcessoNfse).RowCount = 0 Then

                    ' The transaction begins only after the duplicate check, as in the NF-e
                    ' overload.
                    transactionMgr.BeginTransaction()

                    NotaFiscalEntXML.ArquivoXML_nfe = XmlString
                    NotaFiscalEntXML.ChaveNFe_nfe = NotaFiscalInfo.NFSeImportada.ChaveAcessoNfse
                    NotaFiscalEntXML.NumeroNFe_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalNumNfAux_nfSe
                    NotaFiscalEntXML.Tipo_nfe = 1
                    NotaFiscalEntXML.Especie_nfe = "NF" 'sempre no padrão NF para poder exportar
                    NotaFiscalEntXML.Serie_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalSerie_nfse
                    NotaFiscalEntXML.DataEmissao_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalDataEmis_nfse
                    NotaFiscalEntXML.DataSaiEnt_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalDataSaiEnt_nfse
                    NotaFiscalEntXML.ValorTotNota_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalValTotal_nfse
                    NotaFiscalEntXML.CNPJEmitente_nfe = NotaFiscalInfo.NFSeImportada.FornecedorCpf_pes
                    NotaFiscalEntXML.CNPJDestinatario_nfe = NotaFiscalInfo.NFSeImportada.DestinatarioCGC_emp

                    If String.IsNullOrEmpty(NotaFiscalInfo.NFSeImportada.NotaFiscalCodigoServico_nfse) Then
                        NotaFiscalEntXML.SetColumnNull("CodigoServico_nfe")
                    Else
                        NotaFiscalEntXML.CodigoServico_nfe = NFUtilitarios.Formatar(NotaFiscalInfo.NFSeImportada.NotaFiscalCodigoServico_nfse.Replace(".", ""), "##.##", True)
                    End If

                    ' The Simples Nacional value is copied as given, with no mapping to 0 or 1.
                    NotaFiscalEntXML.OptanteSimplesNacional_nfe = NotaFiscalInfo.NFSeImportada.FornecedorOptanteSimplesNacional_nfe

                    repositorioNotasFiscaisEntXML.Insert(NotaFiscalEntXML)

                    'Gravação dos itens , que podem ser importados da nota ou neste caso , podemos gerar um item com os dados gerais
                    'com base nas informações já preenchidas em outras tags.
                    If NotaFiscalInfo.NFSeImportada.NotaFiscalItens.Count = 0 Then
                        ' The synthesized item gets no Identificador_infes and carries quantity 1,
                        ' with the unit value and total both equal to the note's service value.
                        ItensNotaFiscalEntServicoXMLInfo = New Repositorio.ItensNotaFiscalEntServicoXMLInfo
                        ItensNotaFiscalEntServicoXMLInfo.IdentificadorNFe_infes = NotaFiscalEntXML.Identificador_nfe
                        ' Text longer than 1000 characters is cut to 999: a 1000-character text is
                        ' kept whole, while a 1001-character text becomes 999.
                        If NotaFiscalInfo.NFSeImportada.NotaFiscalDiscrServ_nfse.Length > 1000 Then
                            ItensNotaFiscalEntServicoXMLInfo.DescrServ_infep = NotaFiscalInfo.NFSeImportada.NotaFiscalDiscrServ_nfse.Substring(0, 999)
                        Else
                            ItensNotaFiscalEntServicoXMLInfo.DescrServ_infep = NotaFiscalInfo.NFSeImportada.NotaFiscalDiscrServ_nfse
                        End If
                        ItensNotaFiscalEntServicoXMLInfo.Qtde_infep = 1
                        ItensNotaFiscalEntServicoXMLInfo.ValUnit_infep = NotaFiscalInfo.NFSeImportada.NotaFiscalValServicos_nfse
                        ItensNotaFiscalEntServicoXMLInfo.ValTotServ_infep = NotaFiscalInfo.NFSeImportada.NotaFiscalValServicos_nfse
                        ItensNotaFiscalEntServicoXML.AddNew(ItensNotaFiscalEntServicoXMLInfo)
                    Else
                        ' cont numbers the imported items from 1 in the order the list yields
                        ' them. Each description is truncated by the same 1000/999 rule.
                        Dim cont As Integer = 0
                        For Each item As NFSe.Importacao.Classes.XmlNfseServicoItem In NotaFiscalInfo.NFSeImportada.NotaFiscalItens
                            ItensNotaFiscalEntServicoXMLInfo = New Repositorio.ItensNotaFiscalEntServicoXMLInfo
                            Dim itemNFUau As New NFSeUAUDadosDetalhesItens(item)
                            cont = cont + 1
                            ItensNotaFiscalEntServicoXMLInfo.Identificador_infes = cont
                            ItensNotaFiscalEntServicoXMLInfo.IdentificadorNFe_infes = NotaFiscalEntXML.Identificador_nfe
                            If itemNFUau.ItemNotaFiscalDescrServ_infsep.Length > 1000 Then
                                ItensNotaFiscalEntServicoXMLInfo.DescrServ_infep = itemNFUau.ItemNotaFiscalDescrServ_infsep.Substring(0, 999)
                            Else
                                ItensNotaFiscalEntServicoXMLInfo.DescrServ_infep = itemNFUau.ItemNotaFiscalDescrServ_infsep
                            End If

                            ItensNotaFiscalEntServicoXMLInfo.Qtde_infep = itemNFUau.ItemNotaFiscalQtdeServ_infsep
                            ItensNotaFiscalEntServicoXMLInfo.ValUnit_infep = itemNFUau.ItemNotaFiscalValorUnit_infsep
                            ItensNotaFiscalEntServicoXMLInfo.ValTotServ_infep = itemNFUau.ItemNotaFiscalValorTotal_infsep
                            ItensNotaFiscalEntServicoXML.AddNew(ItensNotaFiscalEntServicoXMLInfo)
                        Next
                    End If

                    ' All service items, imported or synthesized, are saved in one call before the
                    ' totals row is written.
                    ItensNotaFiscalEntServicoXML.Save(False)


                    ' The totals row takes every withheld tax, INSS included, from the imported
                    ' note, whereas the NF-e overload fixes INSS at 0.
                    NotaFiscalEntTotalServicoXMLInfo.IdentificadorNFe_nfets = NotaFiscalEntXML.Identificador_nfe
                    NotaFiscalEntTotalServicoXMLInfo.ValTotServ_nfets = NotaFiscalInfo.NFSeImportada.NotaFiscalValServicos_nfse
                    NotaFiscalEntTotalServicoXMLInfo.ValISS_nfets = NotaFiscalInfo.NFSeImportada.NotaFiscalValIss_nfse
                    NotaFiscalEntTotalServicoXMLInfo.ValIRRF_nfets = NotaFiscalInfo.NFSeImportada.NotaFiscalValIrrf_nfse
                    NotaFiscalEntTotalServicoXMLInfo.ValPIS_nfets = NotaFiscalInfo.NFSeImportada.NotaFiscalValPis_nfse
                    NotaFiscalEntTotalServicoXMLInfo.ValCOFINS_nfets = NotaFiscalInfo.NFSeImportada.NotaFiscalValCofins_nfse
                    NotaFiscalEntTotalServicoXMLInfo.ValCSLL_nfets = NotaFiscalInfo.NFSeImportada.NotaFiscalValCsll_nfse
                    NotaFiscalEntTotalServicoXMLInfo.ValINSS_nfets = NotaFiscalInfo.NFSeImportada.NotaFiscalValInss_nfse
                    repositorioNotaFiscalEntTotalServicoXML.Insert(NotaFiscalEntTotalServicoXMLInfo)

                    transactionMgr.CommitTransaction()

                End If

            End If
        Catch ex As Exception
            ' Rolling back here drops the header and items inserted so far, and the exception then
            ' reaches the caller.
            transactionMgr.RollbackTransaction()
            Throw
        End Try
    End Sub

End Class
