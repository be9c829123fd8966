' Validates payment processes, both on the parcel list before the process is generated and on the
' stored process afterwards. Every check returns a ResultadoExecucao whose Sucesso flag and
' messages are copied into the caller's own result. Some checks stop at the first failing parcel
' or item, while others keep going so that all their messages are gathered. The per-code checks
' for financial categories and reajuste indices run once per parcel inside FindAll predicates.
' Stored rows are read through record objects walked with EOF and MoveNext, or narrowed with
' Filter.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Repositorio

Partial Public Class GerValidacoesProcessoPagamento

    ''' <summary>
    ''' Runs the pre-generation parcel checks. The anticipation rule returns at once when it fails,
    ''' but the later checks only append messages, so one call can report several problems.
    ''' </summary>
    Private Function ValidacoesParcelasProcessoPagamentoAPI(parcelas As List(Of Parc_ProcInfo), tipoDocProcesso As Byte, empresa As Short, obra As String, usuario As String) As ResultadoExecucao
        Dim lResult As New ResultadoExecucao
        Dim lResultPrazo As New ResultadoExecucao
        Dim gerConfig As New GerConfiguracoesUAU
        Dim gerPermissoes As New GerPermissoes
        Dim confirmaSenha As New Comp.Seguranca.ValidadePermissao
        Dim configEmpresa As String = String.Empty

        Try
            lResult.Sucesso = True

            ' Replaces the initial result with the due-date validation result, so its messages and
            ' Sucesso carry into every later check.
            lResult = ValidarDataVencimentoParcela(parcelas, tipoDocProcesso)

            'VALIDAÇÃO DA DATA DE VENCIMENTO CONFORME A CONFIGURAÇÃO DA EMPRESA
            'NO PROCESSO DE ANTECIPAÇÃO
            configEmpresa = gerConfig.ConsultaConfigEmpresa(empresa, "WNAntecipProc", "")
            ' An empty configuration value turns the anticipation rule off; a non-empty value must
            ' parse as a number of days.
            If configEmpresa.Length > 0 Then
                ' Users holding the FIDATAPROC inclusion permission are exempt from the minimum
                ' lead time.
                If Not gerPermissoes.UsuarioPossuiPermissao(usuario, empresa, obra, "FIDATAPROC", EnumPermissaoUAU.Inclusao).TemPermissao Then
                    ' The cutoff is today plus the configured days, written as a date-only string
                    ' and parsed back to drop the time. For example, with "5" and today being the
                    ' 10th, the cutoff is midnight on the 15th: a parcel due on the 14th is
                    ' rejected and one due on the 15th passes.
                    Dim dataAntecipacao As Date = Date.Parse(DateAdd("d", Double.Parse(configEmpresa), Date.Now).ToString("dd/MM/yyyy"))
                    If (From parc In parcelas Where parc.DtVencParc_Proc < dataAntecipacao).Count > 0 Then
                        lResult.AddMensagem("Data de vencimento da(s) parcela(s) não permitida!" & vbNewLine & vbNewLine & "O Processo de Pagamento deve ser gerado com " & Trim(configEmpresa) & " dia(s) de antecedência devido configuração da empresa " & empresa & ".")
                        lResult.Sucesso = False
                        Return lResult
                    End If
                End If
            End If

            '***** VALIDA CODIGO MOVIMENTAÇÃO FINANCEIRA *****
            If parcelas.FindAll(Function(x) ValidarCodigoMovimentacaoFinanceira(x.CategMovFin_Proc).Sucesso.Equals(False)).Count > 0 Then
                lResult.AddMensagem("A categoria de movimentação financeira das parcelas estão com status inativo ou não possui cadastro.")
                lResult.Sucesso = False
            End If

            '***** ADICIONA VALIDAÇÃO DE QUANTIDADE DE PARCELAS PARA TIPO ADIANTAMENTO DE CAIXA DE OBRA *****
            If tipoDocProcesso = 13 And parcelas.Count > 1 Then
                lResult.AddMensagem("só é permitido uma parcela para processo de pagamento do tipo de documento <13 - Adiantamento de caixa de obra>.")
                lResult.Sucesso = False
            End If

            '***** VALIDA INDICE DE REAJUSTE *****
            If parcelas.FindAll(Function(x) ValidarCodigoIndice(x.IndiceReajuste_proc).Sucesso.Equals(False)).Count > 0 Then
                lResult.AddMensagem("O índice de reajuste das parcelas estão com status inativo ou não possui cadastro.")
                lResult.Sucesso = False
            End If

            Return lResult
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the accounting-close check once per parcel, using its due date for both date arguments,
    ''' and returns the first failing result. An empty list returns success.
    ''' </summary>
    Private Function ValidarFechouCaixaContabil(parcelas As List(Of Parc_ProcInfo)) As ResultadoExecucao
        Dim oRes As New ResultadoExecucao
        Dim gerFechamFiscal As New GerFechamFiscal
        Try
            oRes.Sucesso = True

            For Each parc In parcelas
                oRes = gerFechamFiscal.FechouCaixaContabil(Date.Parse(CStr(parc.DtVencParc_Proc)), 0, parc.Empresa_proc, Date.Parse(CStr(parc.DtVencParc_Proc)), 0, 0, "", True)
                If Not oRes.Sucesso Then Return oRes
            Next

            Return oRes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Executa rotina de validação de alçada para o total do processo
    ''' </summary>
    Private Function ValidarAlcadaTotalProcesso(empresa As Integer, obra As String, parcelas As List(Of Parc_ProcInfo), usuario As String) As ResultadoExecucao
        Dim oRes As New ResultadoExecucao
        Dim gerAlcada As New GerAlcada
        Try
            ' Adds up the parcel values, passes the sum through ArredN with 2, and hands it to the
            ' approval-limit check for the user.
            Dim totalProc As Double = ArredN((From list In parcelas Select list).Sum(Function(x) x.ValorParc_Proc), 2)
            oRes = gerAlcada.ValidaAlcadaUsuario(empresa, obra, "", "", totalProc, usuario, GerAlcada.EnumTipoAlcada.AprovacaodeProcessodePagamento, 0)
            Return oRes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks a process that has already been saved. Month close, physical control,
    ''' discount/addition spread, monthly disbursement and the summed-SI comparison only append
    ''' messages. A failure in the ValidaProcessoPagamento step returns at once.
    ''' </summary>
    Public Function ValidacoesPosGeracaoProcessoPagamentoAPI(processo As ProcessoPagamento, usuario As String) As ResultadoExecucao

        '*************************************************
        '  Validação para o processo já gerado
        '  Utiliza uma classe de validação, para ter a mesma regra de validação, assim
        ' como é aplicada no cliente.
        '*************************************************

        Dim objRes As New ResultadoExecucao
        Dim oResValidacoes As New ResultadoExecucao
        Dim valid As ValidaProcessoPagamento
        Dim gerProcessoPagamento As New GerProcessoPagamento
        Dim rsProc As New UAUADODB.Recordset
        Dim validarControleFisico As Boolean
        Dim gerObras As New GerObras
        Dim oObraOrc As New ObraOrcamento
        Try
            objRes.Sucesso = True

            'VALIDA FECHAMENO DE MES DA OBRA
            oResValidacoes = ValidarFechamentoMesObra(processo.ListaItensProcesso)
            If Not oResValidacoes.Sucesso Then
                objRes.AddMensagem(oResValidacoes.Mensagem)
                objRes.Sucesso = False
            End If

            ' Physical control is checked by default. It is skipped only when the process has
            ' advances, the budget row for the obra exists, and its flag for consuming the
            ' direct-billing balance is off.
            validarControleFisico = True

            'Se a empresa estiver configurada para consumir saldo de SI por contrato. Valida o contrato de fat. direto.
            If processo.listaAdiantamento.Count <> 0 Then

                oObraOrc = gerObras.ConsultarObraOrcamentoPorChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc)

                If oObraOrc.RowCount <> 0 Then
                    If Not oObraOrc.ConsumirSaldoListaFatDireto_obrOrc Then
                        '*****  VALIDA CONTROLE FÍSICO NOS PROCESSOS  *****
                        validarControleFisico = False
                    End If
                End If
            End If

            '*****  VALIDA CONTROLE FÍSICO NOS PROCESSOS  *****
            If validarControleFisico Then
                oResValidacoes = Nothing
                oResValidacoes = ValidarControleFisicoProcIntegrar(processo.ListaItensProcesso, usuario, processo.numRequisicaoCompra)
                If Not oResValidacoes.Sucesso Then
                    objRes.AddMensagem(oResValidacoes.Mensagem)
                    objRes.Sucesso = False
                End If
            End If

            oResValidacoes = Nothing
            oResValidacoes = ValidarDistribuicaoAcrescDescProcIntegrar(processo)

            If Not oResValidacoes.Sucesso Then
                objRes.AddMensagem(oResValidacoes.Mensagem)
                objRes.Sucesso = False
            End If

            oResValidacoes = Nothing
            oResValidacoes = ValidarDesembolsoObraMesParcelasProc(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc)

            If Not oResValidacoes.Sucesso Then
                objRes.AddMensagem(oResValidacoes.Mensagem)
                objRes.Sucesso = False
            End If

            oResValidacoes = Nothing
            ' The validator is built for the stored process key, and its options have to be set
            ' before Validar is called.
            valid = New ValidaProcessoPagamento(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc)

            '* quando o processo for via Cotação (2-Mapa de Compras) ou Reajustamento (10-Reajustamento) de contratos, não haverá estoque, logo não será verificado
            '* processo 10.5.6.536

            valid.validarTotalSi = False

            ' The stock check is turned off for every document type except 2 and 10. For those two
            ' types the option keeps whatever value the validator already holds.
            If processo.Dados_proc.TipoDoc_Proc <> 2 And processo.Dados_proc.TipoDoc_Proc <> 10 Then
                valid.validarFEstoque = False
            End If

            oResValidacoes = valid.Validar()

            If Not oResValidacoes.Sucesso Then
                objRes.AddMensagem(oResValidacoes.Mensagem)
                objRes.Sucesso = False
                Return objRes
            End If

            '***** TOTAL DAS SIS COM TOTAL DOS ITENS DO PROCESSO *****
            If processo.DescontoAdiantamento = 0 Then

                oResValidacoes = Nothing
                oResValidacoes = ValidarTotalSiComTotalItemProcesso(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc)

                If Not oResValidacoes.Sucesso Then
                    objRes.AddMensagem(oResValidacoes.Mensagem)
                    objRes.Sucesso = False
                End If
            End If

            '***** Valida existencia de itens em Itens_proc *****
            rsProc = gerProcessoPagamento.ConsultarItensProcessosPagamento(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc)

            ' Reads the items back from the database. Getting no rows means the items were not
            ' stored, and this is reported as an instability.
            If rsProc.EOF Then
                objRes.AddMensagem("Houve uma instabilidade ao gerar processo de pagamento. Tente novamente e caso persista entre em contato com o suporte.")
                objRes.Sucesso = False
            End If

            Return objRes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A supplier that is not in the simple-tax regime must have at least one retention tax set up.
    ''' Any supplier with retention taxes also needs a service code on the process parameters.
    ''' </summary>
    Public Function ValidarParamRetencaoImpostoFornecedor(processo As ProcessoPagamento) As ResultadoExecucao

        Dim oRes As New ResultadoExecucao
        Dim gerParamDesconto As New GerParDesconto
        Dim contratoDescontos As New Fiscal.DescontosContrato
        Dim countRowImposto As Integer
        Try
            oRes.Sucesso = True

            If Not gerParamDesconto.FornecedorOptanteSimples(processo.Dados_proc.CodForn_Proc) Then
                countRowImposto = contratoDescontos.MontarListaTipoImposto(processo.Dados_proc.CodForn_Proc).Count
                If countRowImposto = 0 Then
                    oRes.AddMensagem("Não existe parametrização do fiscal no cadastro de pessoas para a pessoa selecionada. A pessoa deve ser optante do simples ou ter algum imposto de retenção parametrizado.")
                    oRes.Sucesso = False
                End If
            End If

            'PARAMETRIZAÇÃO PARA NFS DE SERVIÇO
            If countRowImposto > 0 And String.IsNullOrEmpty(processo.DadosProcParam.NumCsf_ProcPar) Then
                oRes.AddMensagem("Para processo de serviço, deve ser informado o código de serviço.")
                oRes.Sucesso = False
            End If
            Return oRes

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ValidarConsistenciaCodServicoNFComProcesso(processo As ProcessoPagamento) As ResultadoExecucao

        Dim oRes As New ResultadoExecucao
        Dim gerNF As New GerNotaFiscalEntrada
        Dim parc As New Parc_ProcInfo

        Dim rsDados As New UAUADODB.Recordset
        Dim numNf As Integer
        Dim nf As New NotasFiscaisEnt

        Dim codigoMunicipio As Integer = 0
        Dim praçaPgto As Integer = 0
        Dim gerProcessoPagamento As New GerProcessoPagamento

        Try
            oRes.Sucesso = True

            ' Handles only parcels that carry a fiscal document. It stops at the first parcel that
            ' fails and returns that parcel's result.
            For Each parc In processo.ListaParcProc
                If String.IsNullOrEmpty(parc.DocFiscal_Proc) = False Then
                    ' Finds the process invoice whose number matches the parcel's document with
                    ' the Like operator, then takes its number to look up the stored invoice.
                    numNf = processo.listaNotFiscProc.Find(Function(x) x.NumNfe_Proc Like parc.DocFiscal_Proc).NumNfe_Proc
                    nf = gerNF.ConsultarNotasFiscaisEnt(parc.Empresa_proc, numNf)
                    If nf.RowCount > 0 Then
                        rsDados = gerNF.BuscarDadosGeraisNFEntrada(parc.Empresa_proc, processo.Dados_proc.CodForn_Proc, parc.DocFiscal_Proc,
                                                               nf.Serie_nfe, nf.Especie_nfe, 0, 0, nf.Tipo_nfe, "", False)
                        If Not rsDados.EOF Then
                            ' Appending an empty string turns a null field into text before it is
                            ' converted. A type of 0 is rejected because a service process needs a
                            ' municipal or mixed invoice.
                            If Dbl(rsDados.Fields("Tipo_nfe").Value & "") = 0 Then
                                oRes.AddMensagem("Para um processo de serviço, o tipo da NF deve ser municipal ou mista.")
                                oRes.Sucesso = False
                                Return oRes
                            Else
                                ' The service codes are compared only when the process has one. A
                                ' null process code skips this comparison.
                                If Not processo.DadosProcParam.IsColumnNull("NumCsf_ProcPar") AndAlso
                                Dbl(rsDados.Fields("NumCsf_nfe").Value & "") <> processo.DadosProcParam.NumCsf_ProcPar Then
                                    oRes.AddMensagem("Não será possível prosseguir com a ação, pois o código de serviço do processo e do documento fiscal estão divergentes.")
                                    oRes.AddMensagem("Código de serviço no processo   : " & processo.DadosProcParam.NumCsf_ProcPar)
                                    oRes.AddMensagem("Código de serviço na nota fiscal: " & Dbl(rsDados.Fields("NumCsf_nfe").Value & ""))
                                    oRes.Sucesso = False
                                    Return oRes
                                End If

                                codigoMunicipio = Dbl(rsDados.Fields("NumCid_nfe").Value & "")
                                ' A null payment location counts as 0 when the municipality check
                                ' runs.
                                praçaPgto = If(processo.DadosProcParam.IsColumnNull("NumCidPracaPgto_ProcPar"), 0, processo.DadosProcParam.NumCidPracaPgto_ProcPar)

                                ' For document type 7, the municipality check is skipped when the
                                ' company generates retentions from the invoice value. All other
                                ' types always run it.
                                If processo.Dados_proc.TipoDoc_Proc = 7 Then
                                    If Not gerProcessoPagamento.GerarRetencoesPeloValorDaNF(processo.Dados_proc.Empresa_proc) Then
                                        oRes = ValidarCodMunicipioNf(codigoMunicipio, praçaPgto)
                                    Else
                                        oRes.Sucesso = True
                                    End If
                                Else
                                    oRes = ValidarCodMunicipioNf(codigoMunicipio, praçaPgto)
                                End If

                                If Not oRes.Sucesso Then
                                    ' Throws away the municipality check's own messages and
                                    ' reports the parcel number instead.
                                    oRes.LimparMensagem()
                                    oRes.AddMensagem(String.Format("O município do processo de serviço está divergente da praça de pagamento informado na nota fiscal de entrada para a parcela <{0}>.", parc.NumParc_Proc))
                                    Return oRes
                                End If

                            End If

                        End If

                    End If

                End If
            Next

            Return oRes

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the stored parcels and checks disbursement for the obra in each payment month,
    ''' formatted as MM/yyyy. It returns the first failing result; with no parcels it returns
    ''' success.
    ''' </summary>
    Private Function ValidarDesembolsoObraMesParcelasProc(empresa As Integer, obra As String, processo As Integer) As ResultadoExecucao

        Dim oRes As New ResultadoExecucao
        Dim gerProc As New GerProcessoPagamento
        Dim gerDes As New GerDesembolso
        Dim parc As New Parc_Proc
        Try
            oRes.Sucesso = True
            parc = gerProc.ConsultarParcProc(empresa, obra, processo, False)
            While Not parc.DefaultView.EOF
                oRes = gerDes.VerificarDesembolsoObra(empresa, obra, parc.DtPagParc_Proc.ToString("MM/yyyy"), 0, 0)
                If Not oRes.Sucesso Then Return oRes
                parc.MoveNext()
            End While

            Return oRes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the category whose code matches the given value; quotes are doubled so the code fits
    ''' inside the SQL literal. Empty input passes, AtInat_cmf = 1 means inactive, and a missing row
    ''' means unregistered.
    ''' </summary>
    Public Function ValidarCodigoMovimentacaoFinanceira(codMovFinanc As String) As ResultadoExecucao

        Dim oRes As New ResultadoExecucao
        Dim rListCatMovFin As New CategoriasDeMovFin

        Try
            oRes.Sucesso = True

            If String.IsNullOrEmpty(codMovFinanc) Then Return oRes

            rListCatMovFin.loadDefaultView(String.Format(" SELECT * FROM CategoriasDeMovFin WHERE Codigo_cmf = '{0}'", codMovFinanc.Replace("'", "''")))

            If rListCatMovFin.RowCount > 0 Then
                If rListCatMovFin.AtInat_cmf = 1 Then
                    oRes.AddMensagem(String.Format("A categoria de movimentação financeira <{0} - {1}> está inativa.", codMovFinanc, rListCatMovFin.Desc_cmf))
                    oRes.Sucesso = False
                End If
            Else
                oRes.AddMensagem(String.Format("A categoria de movimentação financeira <{0}> não está cadastrada.", codMovFinanc))
                oRes.Sucesso = False
            End If

            Return oRes

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Works like the category check but on the Indices table: AtInat_idx = 1 is inactive, and a
    ''' missing row is unregistered.
    ''' </summary>
    Public Function ValidarCodigoIndice(indice As String) As ResultadoExecucao

        Dim oRes As New ResultadoExecucao
        Dim rLstIdx As New Indices
        Try
            oRes.Sucesso = True

            If String.IsNullOrEmpty(indice) Then Return oRes

            rLstIdx.loadDefaultView(String.Format(" SELECT * FROM Indices WHERE cod_idx = '{0}'", indice.Replace("'", "''")))

            If rLstIdx.RowCount > 0 Then
                If rLstIdx.AtInat_idx = 1 Then
                    oRes.AddMensagem(String.Format("O índice de reajuste <{0} - {1}> está inativo.", indice, rLstIdx.Descr_idx))
                    oRes.Sucesso = False
                End If
            Else
                oRes.AddMensagem(String.Format("O índice de reajuste <{0}> não está cadastrado.", indice))
                oRes.Sucesso = False
            End If

            Return oRes
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' For each process item, adds up the quantity times price of the SI rows for the same input
    ''' and compares that sum with the item total. It stops at the first item that does not match.
    ''' </summary>
    Private Function ValidarTotalSiComTotalItemProcesso(empresa As Integer, obra As String, processo As Integer) As ResultadoExecucao

        Dim oRes As New ResultadoExecucao
        Dim gerProc As New GerProcessoPagamento
        Dim gerSi As New GerSiAprovada
        Dim itProc As New Itens_Proc
        Dim itSi As New ItemProcSI
        Dim vertotsi As Double = 0
        Dim verSi As Double = 0
        Dim ajuste As Double = 0
        Dim ajusteNegativo As Double = 0

        Try
            itProc = gerProc.ConsultarItensProc(empresa, obra, processo)
            itSi = gerSi.ConsultarItemProcSI(empresa, obra, processo, "")

            oRes.Sucesso = True
            While Not itProc.DefaultView.EOF
                vertotsi = 0
                verSi = 0
                ' Narrows the SI rows to the current item's input. The quotes are doubled to keep
                ' the filter literal valid.
                itSi.Filter = "InsumoProc_itsi = '" & Replace(itProc.CodInsProc_Item, "'", "''") & "'"
                While Not itSi.DefaultView.EOF
                    ' Two sums are built: vertotsi rounds each row before adding, while verSi adds
                    ' raw values and rounds once at the end. With two rows of 1 × 0.125, vertotsi
                    ' is 0.24 (each row rounds to even, giving 0.12) and verSi is 0.25.
                    vertotsi = vertotsi + Math.Round((itSi.Qtde_itsi * itSi.Preco_itsi), 2)
                    verSi = verSi + (itSi.Qtde_itsi * itSi.Preco_itsi)
                    itSi.MoveNext()
                End While
                ' Clears the filter so that the SI rows are left unfiltered after the loop.
                itSi.Filter = ""
                vertotsi = Math.Round(vertotsi, 2)
                verSi = Math.Round(verSi, 2)
                ajuste = Math.Round((itProc.Total_Item - vertotsi), 2)
                ajusteNegativo = Math.Round((itProc.Total_Item - verSi), 2)
                ' Negating a negative difference turns it into an absolute value, so a shortfall
                ' and an excess both count as divergence in the test below.
                If ajuste < 0 Then
                    ajuste = CDbl(Decimal.Negate(CDec(ajuste)))
                End If

                If ajusteNegativo < 0 Then
                    ajusteNegativo = CDbl(Decimal.Negate(CDec(ajusteNegativo)))
                End If

                ' An item fails only when its total differs from both sums, so either rounding
                ' method can match it. Continuing the example, an item total of 0.24 or 0.25
                ' passes. A zero item total fails, and so does a zero rounded SI sum, which
                ' includes the case where no SI rows match.
                If (ajuste > 0 And ajusteNegativo > 0) Or itProc.Total_Item = 0 Or vertotsi = 0 Then
                    oRes.Sucesso = False
                    ' The message is assigned rather than appended, so it describes only the first
                    ' item that does not match.
                    oRes.Mensagem = "Processo de pagamento inconsistente:" & vbNewLine & vbNewLine &
                              " >  Empresa : " & empresa & vbNewLine &
                              " >  Obra :" & obra & vbNewLine &
                              " >  Processo : " & processo & vbNewLine & vbNewLine &
                              "O valor total das SIs está divergente do total dos itens do processo. " & vbNewLine & vbNewLine &
                              " >  Total dos itens do processo : " & ArredN(itProc.Total_Item, 2) & vbNewLine &
                              " >  Total das SIs : " & ArredN(vertotsi, 2) & vbNewLine & vbNewLine
                    Exit While
                End If

                itProc.MoveNext()
            End While

            Return oRes

        Catch ex As Exception
            oRes.Sucesso = False
            Throw
        End Try

    End Function

End Class
