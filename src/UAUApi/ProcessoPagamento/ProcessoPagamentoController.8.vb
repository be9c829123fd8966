' Builds, from an incoming payment-process request, the parcel rows, discount rows and
' fiscal-document links that a Talledex.UAU.Comp.ProcessoPagamento component collects in its
' lists. PreencherInfoParcelasProc turns each request parcel into a Parc_ProcInfo. It fills the
' bank, account, agreement, emission type and payment type from the request, or, where those are
' blank, from the obra's and the company's configuration. PreencherInfoDesconto and
' PreencherInfoDocumentoFiscal walk the same parcel list and key their rows by each parcel's
' 1-based position, so all three stay aligned only when given the same list in the same order.
' PreencherInfoParcelasProc also writes the date returned for each due date, and the stored note
' number, back into the request items. PreencherInfoDocumentoFiscal reads that note number when it
' runs afterwards on the same list.
Imports System.Collections.Generic
Imports System.Net.Http
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController


        ''' <summary>
        ''' Produces one Parc_ProcInfo per request parcel and returns the component's ListaParcProc.
        ''' Obra data and the supplier are loaded once before the loop and reused for every parcel.
        ''' Configuration lookups (provisioning, default payment settings, minimum TED value) run
        ''' again inside the loop for each parcel.
        ''' </summary>
        Private Function PreencherInfoParcelasProc(parcelas As List(Of Models.ProcessoPagamento.ParcelaProcesso), processoPgto As Models.ProcessoPagamento.GravarProcessoRequest) As List(Of Parc_ProcInfo)
            Dim infoParcProc As New Parc_ProcInfo()
            Dim desconto As New AcrescDesc_ProcInfo()

            Dim compProcessoPgto As New Talledex.UAU.Comp.ProcessoPagamento()
            Dim gerObras As New GerObras()
            Dim gerProcessoPgto As New GerProcessoPagamento()
            Dim gerBanco As New GerBanco()
            Dim obras As New Obras
            Dim acrescimo = 0.0
            Dim configPesBanco As New ObraConfigPgto()
            Dim pesBco As New PesBanco()
            Dim gerConfigUAU = New GerConfiguracoesUAU
            Dim tipoPagto = String.Empty
            Dim formaPagto = String.Empty
            Dim codigoTipoPgto As Integer
            Dim pessoas As New Talledex.UAU.Repositorio.Pessoas
            Dim gerNotaFiscalEntrada As New GerNotaFiscalEntrada
            Dim rsNota As New UAUADODB.Recordset
            Dim gerTipoVencimento As New GerTipoVencimento
            Dim gerConfig As New GerConfiguracoesUAU
            Dim contaCorrente As New GerCCorrente()
            Try
                If Not (IsNothing(parcelas)) Then
                    ' The obra row supplies the fallback bank, account, agreement, fiscal obra and
                    ' delivery address for every parcel. If no row is found, the loop is skipped
                    ' and no parcels are added.
                    obras = gerObras.ConsultarObraChave(processoPgto.Empresa, processoPgto.Obra)
                    ' The supplier is loaded once here and only its name is read later, for
                    ' ChqNome_Proc on each parcel.
                    pessoas.LoadByPrimaryKey(processoPgto.CodigoFornecedor)
                    If Not (obras.DefaultView.EOF) Then
                        Dim i As Integer = 0
                        For Each itemDados In parcelas
                            ' A fresh row is created for each parcel, and formaPagto and
                            ' codigoTipoPgto are cleared, so those values never leak from the
                            ' previous parcel.
                            infoParcProc = New Parc_ProcInfo
                            formaPagto = String.Empty
                            codigoTipoPgto = 0
                            infoParcProc.Empresa_proc = processoPgto.Empresa
                            infoParcProc.Obra_Proc = processoPgto.Obra
                            ' Parcel numbers are the 1-based position in the request list. For
                            ' example, the third item becomes parcel 3. The discount and
                            ' fiscal-document builders use the same count + 1 rule to point at
                            ' these parcels.
                            infoParcProc.NumParc_Proc = i + 1
                            If (String.IsNullOrEmpty(itemDados.Datavencimento)) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.DtVencParc_Proc)
                            Else
                                ' The request item's due date is overwritten with the value
                                ' RetornaDataUtil returns for this company (arguments 1, "", 0).
                                ' Both the due date and the payment date below are then built from
                                ' that returned value.
                                itemDados.Datavencimento = gerTipoVencimento.RetornaDataUtil(itemDados.Datavencimento, 1, processoPgto.Empresa, "", 0)
                                ' Formatting with "d" and converting back with CDate keeps only
                                ' the date part.
                                infoParcProc.DtVencParc_Proc = CDate(itemDados.Datavencimento.ToString("d"))
                            End If
                            If (String.IsNullOrEmpty(itemDados.Datavencimento)) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.DtPagParc_Proc)
                            Else
                                ' The payment date is filled from the same returned due date, so
                                ' both columns start out equal.
                                infoParcProc.DtPagParc_Proc = CDate(itemDados.Datavencimento.ToString("d"))
                            End If
                            If (String.IsNullOrEmpty(itemDados.Valor)) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.ValorParc_Proc)
                            Else
                                ' The stored value is whatever MetodosGerais.ArredN returns for
                                ' the request value with 2 as its second argument.
                                infoParcProc.ValorParc_Proc = MetodosGerais.ArredN(itemDados.Valor, 2)
                            End If

                            ' The company's WProvisionamento setting maps "0" to 0 and "1" to 1.
                            ' Any other text, including the empty fallback, maps to 2.
                            Dim provisionamento As String = gerConfigUAU.ConsultaConfigEmpresa(processoPgto.Empresa, "WProvisionamento", "")
                            If provisionamento = "0" Then
                                infoParcProc.ProvParc_Proc = 0
                            ElseIf provisionamento = "1" Then
                                infoParcProc.ProvParc_Proc = 1
                            Else
                                infoParcProc.ProvParc_Proc = 2
                            End If

                            If Not IsNothing(itemDados.DocumentoFiscal) Then
                                ' The note is looked up by company, supplier, number, series,
                                ' kind, electronic flag, type and access key taken from the
                                ' parcel's DocumentoFiscal.
                                rsNota = gerNotaFiscalEntrada.BuscarDadosGeraisNFEntrada(processoPgto.Empresa, processoPgto.CodigoFornecedor, itemDados.DocumentoFiscal.NumeroNota, itemDados.DocumentoFiscal.SerieNota, _
                                                                                  itemDados.DocumentoFiscal.EspecieNota, 0, itemDados.DocumentoFiscal.NFEletronica, itemDados.DocumentoFiscal.TipoNota, itemDados.DocumentoFiscal.ChaveNFe, False)
                                ' When no stored note matches, the fiscal date, number and value
                                ' stay unset on this row rather than being nulled, as they are in
                                ' the Else branch.
                                If Not (rsNota.EOF) Then
                                    infoParcProc.DtDocFisc_Proc = CDate(rsNota.Fields("DataSaiEnt_nfe").Value)
                                    infoParcProc.DocFiscal_Proc = CStr(rsNota.Fields("NumNfAux_nfe").Value)
                                    infoParcProc.VlDocFisc_Proc = CDbl(rsNota.Fields("ValorTotNota_nfe").Value)
                                    ' The parcel's NumeroNota is replaced by the stored num_nfe.
                                    ' PreencherInfoDocumentoFiscal reads this field, so running it
                                    ' after this method on the same list links the stored number.
                                    itemDados.DocumentoFiscal.NumeroNota = CInt(rsNota.Fields("num_nfe").Value)
                                End If
                            Else
                                ' A parcel without a fiscal document gets a zero value, a null
                                ' date and an empty number.
                                infoParcProc.VlDocFisc_Proc = 0.0
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.DtDocFisc_Proc)
                                infoParcProc.DocFiscal_Proc = String.Empty
                            End If

                            infoParcProc.StatusParc_proc = 0

                            ' Banco
                            If String.IsNullOrEmpty(itemDados.Banco) Then
                                ' A request bank takes priority. Otherwise the obra's payment bank
                                ' is used, and the column is null when that is empty too.
                                If String.IsNullOrEmpty(obras.NumeroBancoPg_obr) Then
                                    infoParcProc.SetColumnNull(infoParcProc.ColumnNames.BanContParc_proc)
                                Else
                                    infoParcProc.BanContParc_proc = obras.NumeroBancoPg_obr
                                End If
                            Else
                                ' The bank text goes through Integer.Parse and then CShort, so
                                ' non-numeric text raises FormatException and numbers outside the
                                ' Short range raise OverflowException.
                                infoParcProc.BanContParc_proc = CShort(Integer.Parse(itemDados.Banco))
                            End If

                            ' Conta 
                            If String.IsNullOrEmpty(itemDados.Conta) Then
                                ' The account follows the same rule as the bank: request value
                                ' first, then the obra's payment account, then null.
                                If String.IsNullOrEmpty(obras.ContaBancoPg_obr) Then
                                    infoParcProc.SetColumnNull(infoParcProc.ColumnNames.Conta_Proc)
                                Else
                                    infoParcProc.Conta_Proc = obras.ContaBancoPg_obr
                                End If
                            Else
                                infoParcProc.Conta_Proc = itemDados.Conta
                            End If

                            ' Convênio
                            If String.IsNullOrEmpty(itemDados.Convenio) Then
                                ' The request's Conta is tested here, not the resolved Conta_Proc.
                                ' Only when the caller gave an account is the agreement looked up
                                ' for that account; otherwise the obra's default agreement is
                                ' used.
                                If String.IsNullOrEmpty(itemDados.Conta) Then
                                    If String.IsNullOrEmpty(obras.ConvenioBancoPg_obr) Then
                                        infoParcProc.SetColumnNull(infoParcProc.ColumnNames.ConvenioConta_Proc)
                                    Else
                                        infoParcProc.ConvenioConta_Proc = obras.ConvenioBancoPg_obr
                                    End If
                                Else
                                    ' This relies on BanContParc_proc and Conta_Proc already being
                                    ' resolved above, so the bank and account blocks must stay
                                    ' before this one.
                                    Dim rs As ADODB.Recordset = contaCorrente.RetornarConvenioContaCorrente(processoPgto.Empresa, infoParcProc.BanContParc_proc, infoParcProc.Conta_Proc,
                                                                                   "P", 0)
                                    If (rs.EOF) Then
                                        infoParcProc.SetColumnNull(infoParcProc.ColumnNames.ConvenioConta_Proc)
                                    Else
                                        infoParcProc.ConvenioConta_Proc = CStr(rs.Fields("Convenio_cnv").Value)
                                    End If
                                End If
                            Else
                                infoParcProc.ConvenioConta_Proc = itemDados.Convenio
                            End If

                            'Tipo de Pagamento / Tipo de Emissão
                            If String.IsNullOrEmpty(itemDados.TipoEmissao) Then
                                ' Tipo de emissão
                                configPesBanco = gerProcessoPgto.BuscaConfPadraoPgtoBanco(processoPgto.Empresa, processoPgto.Obra, obras.NumeroBancoPg_obr, "")
                                ' With no explicit emission type, the obra's default payment
                                ' configuration for the obra's bank is read with an empty payment
                                ' type to get the default emission type.
                                If Not configPesBanco.DefaultView.EOF Then
                                    ' Appending "" turns a null field value into an empty string
                                    ' before it is stored.
                                    infoParcProc.TipoChq_Proc = configPesBanco.DefaultView("TipoEmissaoPadrao_ocp").Value & ""

                                    ' Default para o tipo de pagamento (Tipo de pagamento padrão configurado, pode ser alterado parcela a parcela)
                                    If UCase(configPesBanco.DefaultView("TipoEmissaoPadrao_ocp").Value & "") = UCase("Débito eletrônico") Then
                                        'Se o tipo de emissao é debito eletronico, inserir 1 - TED caso o banco do fornecedor seja difente do padrao do tipo de pagamento, caso contrario, incluir 0 - Credito em Conta. 
                                        If processoPgto.CodigoFornecedor <> -1 Then
                                            ' The supplier's bank is compared with the obra's
                                            ' payment bank. If the supplier has no bank row,
                                            ' tipoPagto is not assigned here.
                                            pesBco = gerBanco.ConsultaBancoContaPorPessoa(processoPgto.CodigoFornecedor)

                                            If Not pesBco.DefaultView.EOF Then
                                                If (obras.NumeroBancoPg_obr <> pesBco.DefaultView("Banco_pcb").Value) Then
                                                    ' For a supplier at a different bank, the value is
                                                    ' compared with the WValorMinTED general setting
                                                    ' ("-1" is passed as the fallback). For example,
                                                    ' with a minimum of 500, a value of 300 gives "1"
                                                    ' and 800 gives "2". A supplier at the same bank
                                                    ' gives "0".
                                                    If (itemDados.Valor < CDbl(gerConfigUAU.ConsultarConfigGerais("ConfGeral", "WValorMinTED", "-1"))) Then
                                                        tipoPagto = "1"
                                                    Else
                                                        tipoPagto = "2"
                                                    End If
                                                Else
                                                    tipoPagto = "0"
                                                End If
                                            End If
                                        End If
                                        If tipoPagto <> "" Then
                                            ' A second configuration read, now filtered by the
                                            ' chosen payment type, supplies the payment form and
                                            ' the payment-type code.
                                            configPesBanco = gerProcessoPgto.BuscaConfPadraoPgtoBanco(processoPgto.Empresa, processoPgto.Obra, obras.NumeroBancoPg_obr, tipoPagto)
                                            If Not configPesBanco.DefaultView.EOF Then
                                                formaPagto = configPesBanco.DefaultView("FormaPgto_ocpd").Value & ""
                                                ' The code is built as text and then implicitly
                                                ' converted to Integer on assignment, so an empty
                                                ' field here would fail the conversion.
                                                codigoTipoPgto = configPesBanco.DefaultView("TipoPgto_ocpd").Value & ""
                                            End If
                                        End If
                                    End If
                                    'Parametrização carrega do padrão
                                Else
                                    ' Without a default configuration row, the emission type is
                                    ' empty, and formaPagto stays empty from the start of the
                                    ' iteration.
                                    infoParcProc.TipoChq_Proc = String.Empty
                                End If
                                ' Outside the electronic-debit path, formaPagto is still the empty
                                ' string set at the top of the loop.
                                infoParcProc.TipopagParc_proc = formaPagto
                            Else
                                ' An explicit emission type makes the request authoritative:
                                ' FormaPagamento is taken as given, and an empty TipoPagamento
                                ' means code 0.
                                infoParcProc.TipoChq_Proc = itemDados.TipoEmissao
                                infoParcProc.TipopagParc_proc = itemDados.FormaPagamento
                                If String.IsNullOrEmpty(itemDados.TipoPagamento) Then
                                    codigoTipoPgto = 0
                                Else
                                    codigoTipoPgto = Integer.Parse(itemDados.TipoPagamento)
                                End If
                            End If

                            infoParcProc.PrioParc_Proc = 0
                            infoParcProc.ConfEmissao_Proc = 0
                            infoParcProc.DocEntreg_Proc = 0
                            ' pessoas was loaded once before the loop, so every parcel gets the
                            ' same supplier name, or null when the supplier was not found.
                            If Not pessoas.DefaultView.EOF Then
                                infoParcProc.ChqNome_Proc = pessoas.Nome_pes
                            Else
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.ChqNome_Proc)
                            End If
                            ' The surcharge is always zero here. Only the request's Descontos are
                            ' totalled, into the discount column.
                            infoParcProc.AcrescParc_Proc = 0.0
                            acrescimo = 0.0
                            ' For example, discounts of 10.00 and 2.50 give DescParc_Proc = 12.50.
                            ' A parcel with no Descontos list gets 0.
                            If Not IsNothing(itemDados.Descontos) Then
                                For Each itemDescontoDados In itemDados.Descontos
                                    acrescimo = acrescimo + MetodosGerais.ArredN(itemDescontoDados.Valor, 2)
                                Next
                            End If
                            ' These are the same discounts that PreencherInfoDesconto turns into
                            ' separate rows for this parcel number.
                            infoParcProc.DescParc_Proc = acrescimo

                            ' The fiscal obra and the two accounting histories are copied from the
                            ' obra or the request header, with empty text stored as null.
                            If String.IsNullOrEmpty(obras.Fisc_obr) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.ObraFisc_Proc)
                            Else
                                infoParcProc.ObraFisc_Proc = obras.Fisc_obr
                            End If

                            If String.IsNullOrEmpty(processoPgto.HistoricoLancContabil) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.HistLanc_Proc)
                            Else
                                infoParcProc.HistLanc_Proc = processoPgto.HistoricoLancContabil
                            End If

                            If String.IsNullOrEmpty(processoPgto.HistoricoLancContabilPago) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.HistLancPago_Proc)
                            Else
                                infoParcProc.HistLancPago_Proc = processoPgto.HistoricoLancContabilPago
                            End If

                            If String.IsNullOrEmpty(processoPgto.CategoriaMovimentacaoFinanceira) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.CategMovFin_Proc)
                            Else
                                infoParcProc.CategMovFin_Proc = processoPgto.CategoriaMovimentacaoFinanceira
                            End If

                            ' Code 0 covers both "no payment type resolved" and an explicit "0",
                            ' and either one leaves StatusBoleto_Proc null.
                            If codigoTipoPgto = 0 Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.StatusBoleto_Proc)
                            Else
                                infoParcProc.StatusBoleto_Proc = codigoTipoPgto
                            End If

                            infoParcProc.EnviadoComoRiscoSacado_proc = False

                            ' processoPgto.Parametro is read without a check, so the request must
                            ' carry it. A date that is missing or equal to its default becomes a
                            ' null correction start date.
                            If Not (IsNothing(processoPgto.Parametro.DataIncioReajuste)) AndAlso processoPgto.Parametro.DataIncioReajuste <> Nothing AndAlso processoPgto.Parametro.DataIncioReajuste <> Nothing Then
                                infoParcProc.DataInicioCorrecao_Proc = processoPgto.Parametro.DataIncioReajuste
                            Else
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.DataInicioCorrecao_Proc)
                            End If

                            If String.IsNullOrEmpty(processoPgto.Parametro.IndiceReajuste) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.IndiceReajuste_proc)
                            Else
                                infoParcProc.IndiceReajuste_proc = processoPgto.Parametro.IndiceReajuste
                            End If

                            ' The user-confirmation and observation fields start as empty strings
                            ' rather than null.
                            infoParcProc.UsrConfDt_Proc = String.Empty
                            infoParcProc.UsrConfVl_Proc = String.Empty
                            infoParcProc.UsrConfQdade_Proc = String.Empty
                            infoParcProc.UsrConfEmiss_Proc = String.Empty
                            infoParcProc.Conf_Proc = String.Empty
                            infoParcProc.ObsEntreg_Proc = String.Empty
                            infoParcProc.ObsPag_Proc = String.Empty
                            ' The delivery address is joined as "address, sector city-  state,
                            ' CEP:   zip" from the obra fields and cut to its first 150
                            ' characters.
                            infoParcProc.EndEntr_Proc = Left(obras.EnderEntr_obr & ", " & obras.SetorEntr_obr & " " & obras.CidEntr_obr & "-  " & obras.UfEntr_obr & ", CEP:   " & obras.CepEntr_obr, 150)
                            ' The barcode and the two Pix fields are copied only when present,
                            ' otherwise set to null.
                            If (String.IsNullOrEmpty(itemDados.CodigoDeBarras)) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.CodigoBarra_Proc)
                            Else
                                infoParcProc.CodigoBarra_Proc = itemDados.CodigoDeBarras
                            End If
                            If (String.IsNullOrEmpty(itemDados.PixCopiaCola)) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.PixCopiaCola_Proc)
                            Else
                                infoParcProc.PixCopiaCola_Proc = itemDados.PixCopiaCola
                            End If
                            If (String.IsNullOrEmpty(itemDados.TXID)) Then
                                infoParcProc.SetColumnNull(infoParcProc.ColumnNames.PixTxid_Proc)
                            Else
                                infoParcProc.PixTxid_Proc = itemDados.TXID
                            End If
                            ' The finished row is appended to the component, and ListaParcProc
                            ' returns what was added.
                            compProcessoPgto.AdicionarParcProc(infoParcProc)
                            i = i + 1
                        Next
                    End If
                End If

                ' When parcelas is Nothing or the obra is not found, nothing has been added before
                ' this list is returned.
                Return compProcessoPgto.ListaParcProc
            Catch ex As Exception
                ' Throw with no argument rethrows the same exception with its original stack
                ' trace.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Creates one AcrescDesc_ProcInfo per discount across all parcels and returns the
        ''' component's listaAcrescDesc. usuario is upper-cased without a null check, so it must be
        ''' supplied.
        ''' </summary>
        Private Function PreencherInfoDesconto(parcelas As List(Of Models.ProcessoPagamento.ParcelaProcesso), processoPgto As Models.ProcessoPagamento.GravarProcessoRequest, usuario As String) As List(Of AcrescDesc_ProcInfo)
            Dim infoParcProc As New Parc_ProcInfo()
            Dim desconto As New AcrescDesc_ProcInfo()
            Dim consultaDesconto As New Talledex.UAU.Comp.ProcessoPagamento()

            Try
                ' A Nothing list returns the component's list with nothing added.
                If Not (IsNothing(parcelas)) Then
                    ' count tracks the parcel position and advances for every parcel, including
                    ' parcels without discounts, so NumParc_acd matches NumParc_Proc.
                    Dim count = 0
                    ' numDesc runs across the whole request and is never reset per parcel. For
                    ' example, parcel 1 with two discounts and parcel 3 with one give the pairs
                    ' (1,1), (2,1) and (3,3).
                    Dim numDesc = 0
                    For Each itemDados In parcelas
                        If Not (IsNothing(itemDados.Descontos)) Then
                            For Each itemDesconto In itemDados.Descontos
                                ' Each discount gets type 1, mode 0 and TipoAcrescDesc 1, and
                                ' ModoOrigem copies the mode.
                                desconto = New AcrescDesc_ProcInfo()
                                desconto.Empresa_acd = processoPgto.Empresa
                                desconto.Obra_acd = processoPgto.Obra
                                desconto.Tipo_acd = 1
                                desconto.Numero_acd = numDesc + 1
                                desconto.NumParc_acd = count + 1
                                desconto.Modo_acd = 0
                                If String.IsNullOrEmpty(itemDesconto.Descricao) Then
                                    desconto.SetColumnNull(desconto.ColumnNames.Descricao_acd)
                                Else
                                    ' Mid keeps at most the first 150 characters of the
                                    ' description.
                                    desconto.Descricao_acd = Mid(itemDesconto.Descricao, 1, 150)
                                End If

                                ' This is the same per-discount value that was totalled into
                                ' DescParc_Proc for the parcel.
                                desconto.Valor_acd = MetodosGerais.ArredN(itemDesconto.Valor, 2)
                                ' Only the date part of the discount's due date is kept.
                                desconto.Data_acd = CDate(itemDesconto.DataVencimento.ToString("d"))
                                If String.IsNullOrEmpty(itemDesconto.Cap) Then
                                    desconto.SetColumnNull(desconto.ColumnNames.Cap_acd)
                                Else
                                    desconto.Cap_acd = itemDesconto.Cap
                                End If
                                ' These discounts are not linked to any child process, parcel or
                                ' obra, so those references are null.
                                desconto.SetColumnNull(desconto.ColumnNames.NumProcFilho_Acd)
                                desconto.SetColumnNull(desconto.ColumnNames.NumParcFilho_Acd)
                                desconto.SetColumnNull(desconto.ColumnNames.ObraFilho_Acd)
                                desconto.UsrCAd_Acd = usuario.ToUpper
                                desconto.ModoOrigem_Acd = desconto.Modo_acd
                                ' The registration date is today's date without a time part.
                                desconto.DAtaCad_Acd = CDate(Now.ToString("d"))

                                If String.IsNullOrEmpty(itemDesconto.HistoricoLancamentoContabil) Then
                                    desconto.SetColumnNull(desconto.ColumnNames.HistLanc_acd)
                                Else
                                    desconto.HistLanc_acd = itemDesconto.HistoricoLancamentoContabil
                                End If

                                desconto.TipoAcrescDesc_acd = 1
                                desconto.DescCompensacao_acd = False
                                ' The row is appended to the component, and listaAcrescDesc
                                ' returns what was added.
                                consultaDesconto.AdicionarDescontoProcesso(desconto)
                                numDesc = numDesc + 1
                            Next
                        End If
                        count = count + 1
                    Next
                End If

                Return consultaDesconto.listaAcrescDesc
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Creates one Notfisc_ProcInfo per parcel that carries a DocumentoFiscal, using that
        ''' parcel's position as its parcel number.
        ''' </summary>
        Private Function PreencherInfoDocumentoFiscal(parcelas As List(Of Models.ProcessoPagamento.ParcelaProcesso), empresa As Integer, obra As String, fornecedor As Integer) As List(Of Notfisc_ProcInfo)
            Dim infoParcProc As New Parc_ProcInfo()
            Dim notFisc As New Notfisc_ProcInfo()
            Dim consultaNotFisc As New Talledex.UAU.Comp.ProcessoPagamento()

            Try
                If Not (IsNothing(parcelas)) Then

                    Dim count = 0
                    For Each itemDados In parcelas
                        ' Parcels without a fiscal document produce no row, but count still
                        ' advances so that later rows keep their true parcel numbers.
                        If Not (IsNothing(itemDados.DocumentoFiscal)) Then
                            notFisc = New Notfisc_ProcInfo()
                            notFisc.Empresa_proc = empresa
                            notFisc.NumParc_Proc = count + 1
                            notFisc.Obra_Proc = obra
                            ' NumeroNota holds the stored num_nfe when PreencherInfoParcelasProc
                            ' has already processed this list. Otherwise it is the number sent in
                            ' the request.
                            notFisc.NumNfe_Proc = itemDados.DocumentoFiscal.NumeroNota
                            ' The percentage of the parcel is always recorded as 0.
                            notFisc.PorcentParcela_proc = 0
                            consultaNotFisc.AdicionarNotFiscProc(notFisc)
                        End If
                        count = count + 1
                    Next
                End If

                ' The returned list holds only the rows added in this call, in parcel order.
                Return consultaNotFisc.listaNotFiscProc
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
