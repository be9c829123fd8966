' Checks whether a material return can be applied to the payment processes, invoices and parcels
' it touches, and offers smaller checks that can be called one by one. Each check fills a
' ResultadoExecucao with Sucesso and Mensagem and returns it; exceptions raised by the lookups are
' rethrown unchanged. ValidarProcessoPagamentoDevolucao is the combined entry point. It loads the
' current parcels, compares them with the originals, checks each item's process value against the
' database, runs per-parcel checks, checks the available balance and checks links to measurements.
' VerificarValorProcesso caches the last process it read in itemAnterior and
' valorLiquidoProcessoBanco, so an instance carries that state from one call to the next.
Imports System.Linq
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Helpers.Suprimentos
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio

Namespace DevolucaoDeMaterial

    <ComClass()>
    Public Class ValidacaoDevolucaoMaterial

        ''' <summary>
        ''' Instance-level manager used by
        ''' VerificarSeProcessoVinculadoANFEAdiantamentoContratoMedido;
        ''' VerificarProcessoVinculadoMedicao creates its own local one instead.
        ''' </summary>
        Private gerDevolucao As New GerDevolucaoMaterial()
        ''' <summary>
        ''' Shared by the methods that do not declare their own local of the same name; methods that
        ''' do declare one shadow this field inside their body.
        ''' </summary>
        Private oGerProcPag As New GerProcessoPagamento
        ''' <summary>
        ''' Backing store for itemAnterior. It starts as a new ItemDevolucao, so the first
        ''' comparison in VerificarValorProcesso has an object to read rather than Nothing.
        ''' </summary>
        Private _item As New ItemDevolucao()
        ''' <summary>
        ''' Backing store for valorLiquidoProcessoBanco: the value last queried for the process
        ''' identified by itemAnterior.
        ''' </summary>
        Private _valorLiquidoProcessoBanco As Double

        ''' <summary>
        ''' The first three failures return at once: no items, changed parcels, or an item whose
        ''' stored process value differs from the database. After that, each failing check sets
        ''' Sucesso to False and overwrites Mensagem, so the caller sees the message of the last
        ''' check that failed. Sucesso is forced to True at the end only when no check turned it
        ''' False.
        ''' </summary>
        Public Function ValidarProcessoPagamentoDevolucao(ByVal devolucao As DevolucaoDeMaterial) As ResultadoExecucao

            ' Holds the process number of the previous parcel, so the confirmation check runs once
            ' for each run of consecutive parcels of the same process. It is later reused to hold
            ' the quoted process list.
            Dim Processo As String = ""
            Dim resultadoValidacaoMsg As New ResultadoExecucao
            Dim resultadoValidacao As New ResultadoExecucao
            ' Keeps its value after the parcel loop, so the balance check below sees the total for
            ' the last parcel only. With parcels of processes 10 then 20 and items only under 10,
            ' it ends at 0 and the balance check is skipped.
            Dim valorItens As Double

            Try
                ' An empty item list stops the run before any parcel is loaded; the result keeps
                ' Sucesso as constructed.
                If (devolucao._listaItensDevolucao.Count = 0) Then
                    resultadoValidacao.Mensagem = "O(s) item(s) da nota não foram encontrado(s). Verifique."
                    Return resultadoValidacao
                End If
                ' Must run before the comparison: it fills _listaParcelasProcesso, which is
                ' compared with ListaParcelasProcessoOriginal and iterated further down.
                devolucao.PreencherParcelasProcesso()
                resultadoValidacao = Me.ValidarAlteracoesEmParcelasDosProcessosAfetados(devolucao.ListaParcelasProcessoOriginal, devolucao._listaParcelasProcesso)
                If (Not resultadoValidacao.Sucesso) Then Return resultadoValidacao
                ' Baseline that the later checks can only turn False.
                resultadoValidacao.Sucesso = True
                For Each ov As ItemDevolucao In devolucao._listaItensDevolucao

                    ' The first item whose stored process value differs from the database ends the
                    ' whole validation with that message.
                    resultadoValidacao = Me.VerificarValorProcesso(ov)
                    If Not resultadoValidacao.Sucesso Then Return resultadoValidacao

                    resultadoValidacaoMsg.Mensagem = "O(s) processo(s) "
                    If devolucao._listaItensDevolucao.FindIndex(Function(x) (x.StatusParcProc = ov.StatusParcProc) And _
                                            (x.Empresa = ov.Empresa) And (x.Obra = ov.Obra) And _
                                            (x.NumeroProcesso = ov.NumeroProcesso)) = -1 Then
                        resultadoValidacao.Mensagem = String.Format("nº {0} teve seu status alterado.", ov.NumeroProcesso)
                        resultadoValidacao.Sucesso = False
                    End If

                Next

                ' The per-parcel checks, the balance check and the process list are built only
                ' when the current parcel list has rows.
                If devolucao._listaParcelasProcesso.Count > 0 Then
                    For Each row As Parc_ProcInfo In devolucao._listaParcelasProcesso
                        ' Sums ValorAbaterTotalAPagar over the items whose process, company and
                        ' site match this parcel. The match is by process, not by parcel, so every
                        ' parcel of the same process sees the same total. Items of 100 and 50 on
                        ' process 7 give 150 for each parcel of process 7.
                        valorItens = devolucao._listaItensDevolucao.Where(Function(itemDev) (itemDev.NumeroProcesso = row.Num_Proc) And (itemDev.Empresa = row.Empresa_proc) And (itemDev.Obra = row.Obra_Proc)).Sum(Function(itemDev) itemDev.ValorAbaterTotalAPagar)
                        Dim valorPago = devolucao._listaItensDevolucao.Where(Function(itemDev) (itemDev.NumeroProcesso = row.Num_Proc) And (itemDev.Empresa = row.Empresa_proc) And (itemDev.Obra = row.Obra_Proc)).Sum(Function(itemDev) itemDev.ValorAbaterTotalPago)

                        ' The parcel-change check runs only when there is an amount to deduct and
                        ' Conf_Proc has no "V". The Contains test is case-sensitive, so a
                        ' lowercase "v" does not count.
                        If valorItens <> 0 AndAlso row.Conf_Proc.Contains("V") = False Then
                            ' CType is needed because ValidarAlterarParcelas has no declared
                            ' return type and returns Object.
                            resultadoValidacaoMsg = CType(Me.ValidarAlterarParcelas(row.Empresa_proc, row.Obra_Proc, row.Num_Proc, row.NumParc_Proc), ResultadoExecucao)
                            If resultadoValidacaoMsg.Sucesso = False Then
                                resultadoValidacao.Sucesso = resultadoValidacaoMsg.Sucesso
                                resultadoValidacao.Mensagem = resultadoValidacaoMsg.Mensagem
                            End If
                        End If

                        ' The confirmation and accounting-closure checks run only for a positive
                        ' amount; a negative sum skips them.
                        If valorItens > 0 Then
                            ' Compared as text with the previous parcel's process. A process whose
                            ' parcels come back after another process is queried again.
                            If Processo <> CType(row.Num_Proc, String) Then
                                resultadoValidacaoMsg = Me.ValidarConfirmacaoParcela(row.Empresa_proc, row.Obra_Proc, row.Num_Proc)
                                If resultadoValidacaoMsg.Sucesso = False Then
                                    resultadoValidacao.Sucesso = resultadoValidacaoMsg.Sucesso
                                    resultadoValidacao.Mensagem = resultadoValidacaoMsg.Mensagem
                                End If
                            End If
                            Processo = CType(row.Num_Proc, String)

                            ' Uses the company of each parcel but always the invoice number of the
                            ' first item in the list.
                            resultadoValidacaoMsg = CType(Me.ValidarFechamentoContabil(row.Empresa_proc, devolucao._listaItensDevolucao.First().NumeroNF), ResultadoExecucao)
                            If (resultadoValidacaoMsg.Sucesso = False) Then
                                resultadoValidacao.Sucesso = resultadoValidacaoMsg.Sucesso
                                resultadoValidacao.Mensagem = resultadoValidacaoMsg.Mensagem()
                            End If
                        End If
                    Next
                    ' String.Join with "', '" and the outer quotes turn processes 10, 10, 12 into
                    ' "'10', '10', '12'". No Distinct is applied, so a process with several
                    ' parcels appears several times.
                    Dim PipeSeparator As String = "', '"
                    Processo = String.Join(PipeSeparator, devolucao._listaParcelasProcesso.Select(Function(z) z.Num_Proc).ToList().ToArray())
                    Processo = "'" + Processo + "'"
                    If valorItens > 0 Then
                        ' Compares the total to deduct for the whole return against the parcels
                        ' found for the quoted process list, using the company and site of the
                        ' first parcel only.
                        resultadoValidacaoMsg = Me.ValidarValorParcelaDisponivel(devolucao._listaParcelasProcesso(0).Empresa_proc, devolucao._listaParcelasProcesso(0).Obra_Proc, Processo, devolucao.GetValorAbaterTotalAPagar)
                        If resultadoValidacaoMsg.Sucesso = False Then
                            resultadoValidacao.Sucesso = resultadoValidacaoMsg.Sucesso
                            resultadoValidacao.Mensagem = String.Format("O processo {0} não possui saldo na(s) parcela(s) para o valor solicitado:", devolucao._listaParcelasProcesso(0).Num_Proc)
                            resultadoValidacao.Mensagem = "Verifique se a parcelas estão com confirmação de 'V' 'Valor' ou se estão em emissão de pagamento. "
                            resultadoValidacao.Mensagem = "Pois para ajustar o processo ou inserir desconto de devolução, as parcelas devem estar em contas a pagar e sem o 'V'."
                        End If
                    End If

                Else
                    resultadoValidacao.Mensagem = "Parcelas não encontradas no processo. Verifique."
                End If

                ' Runs whatever the earlier outcome was, so its failure message replaces any
                ' earlier one.
                resultadoValidacaoMsg = VerificarProcessoVinculadoMedicao(devolucao._listaItensDevolucao)
                If Not resultadoValidacaoMsg.Sucesso Then
                    resultadoValidacao.Sucesso = False
                    resultadoValidacao.Mensagem = resultadoValidacaoMsg.Mensagem
                End If

                If resultadoValidacao.Sucesso = False Then
                    Return resultadoValidacao
                Else
                    resultadoValidacao.Sucesso = True
                    Return resultadoValidacao
                End If

            Catch ex As System.Exception
                ' A bare Throw rethrows the exception with its original stack trace; every method
                ' here follows the same pattern.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' No return type is declared, so callers receive Object. Items are grouped by the pair
        ''' (TipoProcesso, NumeroNF), and more than one distinct pair fails. (1, 5) and (3, 5) fail,
        ''' and so do (1, 5) and (1, 6). An empty list gives no groups and passes.
        ''' </summary>
        Public Function ValidarTipoDiferenteProcessoAfetado(ByVal listaItensDevolucao As List(Of ItemDevolucao))

            Dim validacao As New ResultadoExecucao
            Try
                Dim listaAgrupadoPorProcessoSemSalario = From item In listaItensDevolucao Group item By Tipo = item.TipoProcesso, NF = item.NumeroNF Into TipoGroup = Group
                Dim query = From c In listaAgrupadoPorProcessoSemSalario Select New Tuple(Of Integer, Integer)(c.Tipo, c.NF)
                Dim lista = query.ToList()

                If lista.Count > 1 Then
                    ' Item2 of the first group is its invoice number, so the message names only
                    ' the invoice of the first pair.
                    validacao.Mensagem = String.Format("A NF {0} está vinculada à processos de tipos diferentes, nesse caso a devolução não poderá ser realizada.", lista.FirstOrDefault.Item2)
                    Return validacao
                End If
                validacao.LimparMensagem()
                validacao.Sucesso = True
                Return validacao
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Delegates to GerProcessoPagamento; the local oGerProcPag shadows the field of the same
        ''' name.
        ''' </summary>
        Public Function ValidarInsumoTransacaoFinanceira(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer) As ResultadoExecucao

            Dim resultadoValidacao As New ResultadoExecucao
            Dim oGerProcPag As New GerProcessoPagamento()
            Try
                resultadoValidacao = oGerProcPag.ValidarInsumoTransacaoFinanceira(empresa, obra, numProcesso)

                Return resultadoValidacao
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Counts the distinct NumNfe_Proc values in the first table returned for the process.
        ''' Exactly one passes, and more than one fails with a message. Zero matches neither case,
        ''' so it falls through with Sucesso as constructed and the message cleared.
        ''' </summary>
        Public Function ValidarNotaFiscalProcesso(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As ResultadoExecucao
            Dim oGerProcPag As New GerProcessoPagamento()
            Dim validacao As New ResultadoExecucao
            Dim Notfisc_ProcInfo As New Notfisc_Proc

            Try
                ' Field(Of Integer) throws on a DBNull value in NumNfe_Proc, and that exception
                ' reaches the caller through the rethrow.
                Dim listaAgrupadoPorNotFisc = From row In oGerProcPag.ConsultarNotFiscProc(empresa, obra, processo).GetDataSet.Tables(0).AsEnumerable Group row By NotFisc = row.Field(Of Integer)("NumNfe_Proc") Into NotFiscGroup = Group
                Dim query = From c In listaAgrupadoPorNotFisc Select New With {c.NotFisc}

                Select Case query.ToList.Count
                    Case 1
                        validacao.Sucesso = True
                    Case Is > 1
                        validacao.Mensagem = String.Format("O processo {0} possui mais de uma nota fiscal vinculada.", processo)
                        Return validacao
                End Select
                validacao.LimparMensagem()
                Return validacao
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the parcel-level check unchanged, except that the message is cleared when it
        ''' passes.
        ''' </summary>
        Public Function ValidarSeExisteNotaFiscal(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As ResultadoExecucao

            Dim validacao As New ResultadoExecucao

            Try
                validacao = ValidarNotaFiscalParcela(empresa, obra, processo)
                If validacao.Sucesso = False Then
                    Return validacao
                End If
                validacao.LimparMensagem()
                Return validacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Loads the parcels of the process linked to invoices, then queries the invoices of each
        ''' parcel by its parcel number. Parcels with no rows are collected and listed together,
        ''' e.g. "1, 3".
        ''' </summary>
        Public Function ValidarNotaFiscalParcela(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As ResultadoExecucao
            Dim oGerProcPag As New GerProcessoPagamento()
            Dim validacao As New ResultadoExecucao
            Dim parcelaProc As Parc_Proc
            Dim parcelasSemNotasFiscais As New List(Of Integer)

            Try
                parcelaProc = oGerProcPag.ConsultarParcelasProcVinculadasNF(empresa, obra, processo)
                validacao.Sucesso = parcelaProc.RowCount
                ' Cursor-style walk over the Parc_Proc rows; the MoveNext at the end of each pass
                ' is what lets EOF eventually become True.
                While Not parcelaProc.DefaultView.EOF
                    With parcelaProc
                        If oGerProcPag.ConsultarNotFiscProc(.Empresa_proc, .Obra_Proc, .Num_Proc, .NumParc_Proc).RowCount = 0 Then
                            parcelasSemNotasFiscais.Add(.NumParc_Proc)
                        End If
                    End With
                    parcelaProc.MoveNext()
                End While
                If parcelasSemNotasFiscais.Count <> 0 Then
                    validacao.Mensagem = String.Format("O processo {0} possui as parcelas {1} sem nota fiscal vinculada.", processo, String.Join(", ", parcelasSemNotasFiscais.ToArray))
                    validacao.Sucesso = False
                    Return validacao
                End If
                validacao.Sucesso = True
                validacao.LimparMensagem()
                Return validacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Runs in two stages. The invoice-based checks run only when numeroNF is nonzero, because
        ''' the If converts the Integer to Boolean. The process-type check follows.
        ''' </summary>
        Public Function ValidarTipoProcesso(ByVal tipoProcesso As Integer, ByVal Empresa As Short, ByVal Obra As String, ByVal NumProcesso As Integer, ByVal numeroNF As Integer) As ResultadoExecucao

            Dim validacao As New ResultadoExecucao
            Dim oGerProcPag As New GerProcessoPagamento
            Dim dadosProcProParamInfo As New DadosProcParam

            Try
                'Verifica a NF está vinculada (casada) à processo de material ou serviço
                If (numeroNF) Then
                    Dim dadosProcesso As New Dados_Proc
                    dadosProcesso = oGerProcPag.ConsultarVwDadosProcPorNumeroNF(Empresa, Obra, numeroNF)
                    ' Any returned row blocks the return. The message says "serviço" when
                    ' TipoProc_dproc equals MedServ and "material" for every other value.
                    If dadosProcesso.RowCount Then
                        validacao.Mensagem = String.Format("A devolução não pode ser realizada, pois o processo {0} vinculado a NF {1} é de medição de {2}.",
                                                           dadosProcesso.GetColumn("NumProc_dproc"), dadosProcesso.GetColumn("NumNfAux_nfe"), If(dadosProcesso.GetColumn("TipoProc_dproc") = Enumeradores.TipoProcesso.MedServ,
                                                                                                                                   "serviço", "material"))
                        Return validacao
                    End If
                    dadosProcesso = Nothing

                    ' Runs only after the measurement lookup found nothing, so an invoice matching
                    ' both checks reports the measurement.
                    Dim processoVinculadoDesconto As ProcVinc = oGerProcPag.ConsultarProcessoDaNFQuePossuiDescontoVinculado(Empresa, Obra, numeroNF)
                    If processoVinculadoDesconto.RowCount Then
                        validacao.Mensagem = String.Format("A devolução não pode ser realizada, pois o processo {0} vinculado à NF {1} possui desconto vinculado, verifique.",
                                                           processoVinculadoDesconto.GetColumn("Num_proc"), processoVinculadoDesconto.GetColumn("NumNfAux_Nfe"))
                        Return validacao
                    End If
                End If

                ' Only Contas and types not listed below can pass; Contas passes only without a
                ' positive NumCsf_ProcPar.
                Select Case tipoProcesso
                    Case Enumeradores.TipoProcesso.Contas
                        dadosProcProParamInfo = oGerProcPag.ConsultarDadosProcParamPorChave(Empresa, Obra, NumProcesso)
                        ' AndAlso keeps the > 0 comparison from running on a DBNull value.
                        If IsDBNull(dadosProcProParamInfo.NumCsf_ProcPar) = False AndAlso dadosProcProParamInfo.NumCsf_ProcPar > 0 Then
                            validacao.Mensagem = "Ação não permitida para processo de serviço."

                            Return validacao
                        End If
                        validacao.Sucesso = True
                        validacao.LimparMensagem()
                        Return validacao
                    Case Enumeradores.TipoProcesso.Proc_vinculado
                        validacao.Mensagem = "Ação não permitida para processo vinculado."
                        Return validacao
                    Case Enumeradores.TipoProcesso.TransServ
                        validacao.Mensagem = "Ação não permitida para processo de Transporte."
                        Return validacao
                    Case Enumeradores.TipoProcesso.set_estoque
                        validacao.Mensagem = "Ação não permitida para processo interno."
                        Return validacao
                    Case Enumeradores.TipoProcesso.FolhaPag
                        validacao.Mensagem = "Ação não permitida para processo de folha de pagamento."
                        Return validacao
                    Case Enumeradores.TipoProcesso.MedServ
                        validacao.Mensagem = "Ação não permitida para processo de medição de serviço."
                        Return validacao
                    Case Enumeradores.TipoProcesso.CotSemEstoque
                        validacao.Mensagem = "Ação não permitida para processo de cotação sem estoque."
                        Return validacao
                    Case Enumeradores.TipoProcesso.InicEstManual
                        validacao.Mensagem = "Ação não permitida para processo de inicialização de estoque manual."
                        Return validacao
                    Case Enumeradores.TipoProcesso.ManPat
                        validacao.Mensagem = "Ação não permitida para processo de manutenção de patrimônio."
                        Return validacao
                    Case Enumeradores.TipoProcesso.Adiant_CaixaObra
                        validacao.Mensagem = "Ação não permitida para processo de adiantamento de caixa de obra."
                        Return validacao
                    Case Enumeradores.TipoProcesso.RepAlug
                        validacao.Mensagem = "Ação não permitida para processo de repasse de aluguel."
                        Return validacao
                    Case Enumeradores.TipoProcesso.Comiss
                        validacao.Mensagem = "Ação não permitida para processo de comissão."
                        Return validacao
                    Case Enumeradores.TipoProcesso.RetContratual
                        validacao.Mensagem = "Ação não permitida para processo de retenção contratual."
                        Return validacao
                    Case Enumeradores.TipoProcesso.devol_ven
                        validacao.Mensagem = "Ação não permitida para processo de devolução de venda."
                        Return validacao
                    Case Enumeradores.TipoProcesso.ReconhecimentoCont
                        validacao.Mensagem = "Ação não permitida para processo de folha de pagamento."
                        Return validacao
                    Case Enumeradores.TipoProcesso.MedComplemServ
                        validacao.Mensagem = "Ação não permitida para processo de medição complementar."
                        Return validacao
                    Case Enumeradores.TipoProcesso.Adiant_Comiss
                        validacao.Mensagem = "Ação não permitida para processo de adiantamento de comissão."
                        Return validacao
                    Case Enumeradores.TipoProcesso.OrdServ
                        validacao.Mensagem = "Ação não permitida para processo de ordem de serviço."
                        Return validacao

                    ' Any process type not named above is accepted.
                    Case Else
                        validacao.Sucesso = True
                        validacao.LimparMensagem()
                        Return validacao
                End Select

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Sucesso is True on every path. When the view returns more than one row, the message is
        ''' carried inside a successful result, so the caller must read Mensagem to see it.
        ''' </summary>
        Public Function ValidarProcessoVincNF(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer) As ResultadoExecucao

            Dim dadosProcesso As New Dados_Proc
            Dim validacao As New ResultadoExecucao

            Try
                If oGerProcPag.ConsultarVwDadosProc(empresa, obra, numProcesso).RowCount > 1 Then
                    validacao.Mensagem = "Existem mais de um processo de tipos diferentes vinculados à esta nota fiscal."
                End If
                validacao.Sucesso = True
                Return validacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Delegates the check to GerPermissoes.UsuarioPossuiPermissao; on denial, the reason it
        ''' returns in MensValidacao becomes the message.
        ''' </summary>
        Public Function ValidarPermissao(ByVal permissao As EnumPermissaoUAU, ByVal programa As String, ByVal login As String) As ResultadoExecucao

            Try
                Dim validacao As New ResultadoExecucao
                Dim oGerPermissoes As New GerPermissoes
                Dim validadePermissaoInfo As New ValidadePermissao
                validadePermissaoInfo = oGerPermissoes.UsuarioPossuiPermissao(login, programa, permissao)
                If Not validadePermissaoInfo.TemPermissao Then
                    validacao.Mensagem = validadePermissaoInfo.MensValidacao.ToString()
                    Return validacao
                End If
                validacao.Sucesso = True
                validacao.LimparMensagem()
                Return validacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Reads NumNfe_Proc from the current row of the invoice lookup, which is the first row
        ''' after the query. Only that invoice's items are checked for the same code at different
        ''' prices.
        ''' </summary>
        Public Function ValidarItensCompraMesmoCodigoComPrecosDiferentes(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer) As ResultadoExecucao

            Try
                Dim validacao As New ResultadoExecucao
                Dim itensProc As New Itens_Proc
                Dim oGerDevolucao As New GerDevolucaoMaterial
                Dim oGerProcessoPagamento As New GerProcessoPagamento
                Dim notasFiscaisProc As New Notfisc_Proc
                Dim insumos As String = ""
                notasFiscaisProc = oGerProcessoPagamento.ConsultarNotFiscProc(codigoEmpresa, codigoObra, numeroProcesso)
                If notasFiscaisProc.RowCount > 0 Then
                    itensProc = oGerDevolucao.ConsultarItensCompraComPrecoDiferentePorNotaFiscal(codigoEmpresa, notasFiscaisProc.NumNfe_Proc)
                    While Not itensProc.DefaultView.EOF
                        ' A QtdeReg above 1 marks an input that appears with more than one price.
                        ' Each such input adds one line of code and description ended by CRLF.
                        If itensProc.GetColumn("QtdeReg") > 1 Then
                            insumos = insumos & "Insumo Processo :" & itensProc.CodInsProc_Item & " - " & itensProc.GetColumn("Descr_ins") & vbCrLf
                        End If
                        itensProc.MoveNext()
                    End While
                    If Not String.IsNullOrEmpty(insumos) Then
                        validacao.Sucesso = False
                        ' Unlike most checks here, this one uses AddMensagem rather than assigning
                        ' Mensagem.
                        validacao.AddMensagem("Existem itens de compra com mesmo código e preços diferentes na nota fiscal" & vbCrLf & insumos)
                    Else
                        validacao.Sucesso = True
                    End If
                Else
                    ' A process with no invoice rows fails rather than passing.
                    validacao.Sucesso = False
                    validacao.AddMensagem("Não foi possível encontrar os itens da nota selecionada")
                End If
                Return validacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Checks each item in order and stops at the first failure, replacing that result's
        ''' message with one naming the process. An empty list returns a new ResultadoExecucao as
        ''' constructed.
        ''' </summary>
        Public Function VerificarProcessoVinculadoMedicao(ByVal lista As List(Of ItemDevolucao)) As ResultadoExecucao

            Try
                Dim resultadoValidacao As New ResultadoExecucao
                Dim gerDevolucao As New GerDevolucaoMaterial()
                For Each item In lista
                    resultadoValidacao = gerDevolucao.VerificarProcessoVinculadoMedicao(item.Empresa, item.Obra, item.NumeroProcesso)
                    If Not resultadoValidacao.Sucesso Then
                        resultadoValidacao.Mensagem = String.Format("O processo {0} está vinculado à adiantamento de contrato e à uma medição.", item.NumeroProcesso)
                        Exit For
                    End If
                Next
                Return resultadoValidacao
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Walks the ItemProcSI rows of the process and fails at the first month, taken from
        ''' PLMes_itsi, that VerificarRealizouFechamento reports as closed. The date is shown as
        ''' dd/MM/yyyy. No rows means success.
        ''' </summary>
        Public Function ValidarFechamentoMes(ByVal empresa As Short, ByVal obra As String, ByVal numeroProcesso As Integer) As ResultadoExecucao

            Dim VerificarRealizouFechamentoObras As New GerVolta()
            Dim validacao As New ResultadoExecucao
            Dim oGerSi As New GerSiAprov()
            Dim oItemProcSi As New ItemProcSI()

            Try
                oItemProcSi = oGerSi.ConsultarItemProcSiProcesso(empresa, obra, numeroProcesso, "")
                While Not oItemProcSi.DefaultView.EOF
                    With oItemProcSi
                        If VerificarRealizouFechamentoObras.VerificarRealizouFechamento(.Empresa_itsi, .Obra_itsi, .PLMes_itsi) = True Then
                            validacao.Mensagem = String.Format("A obra está com o mês {0} fechado.", Format(.PLMes_itsi, "dd/MM/yyyy"))
                            Return validacao
                        End If

                    End With
                    oItemProcSi.MoveNext()
                End While
                validacao.Sucesso = True
                Return validacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' No return type is declared, so callers receive Object. Sucesso starts True, so an
        ''' invoice that is not found passes.
        ''' </summary>
        Public Function ValidarFechamentoContabil(ByVal empresa As Short, ByVal numNfe As Integer)

            Dim validacao As New ResultadoExecucao
            Dim oGerNotaFiscal As New GerNotaFiscalEntrada

            Try

                validacao.Sucesso = True

                Dim notaFiscalInfo = oGerNotaFiscal.ConsultarNotasFiscaisEnt(empresa, numNfe)

                If notaFiscalInfo.RowCount = 0 Then
                    Return validacao
                End If

                ' The emission date is moved to the first day of its month: an emission on 17
                ' March checks 1 March of the same year.
                validacao = CType(ValidarFechamentoMesContabil(New DateTime(notaFiscalInfo.DataEmis_nfe.Year, notaFiscalInfo.DataEmis_nfe.Month, 1), empresa), ResultadoExecucao)
                If validacao.Sucesso = False Then
                End If

                Return validacao

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns the result of FechouCaixaContabil directly, passing the given date in both date
        ''' positions; no return type is declared, so the caller receives Object.
        ''' </summary>
        Public Function ValidarFechamentoMesContabil(ByVal DataEmissaoNF As DateTime, ByVal Empresa As Short)
            Dim Fechamento As New GerFechamFiscal
            Dim resultadoValidacao As New ResultadoExecucao
            Try
                Return Fechamento.FechouCaixaContabil(DataEmissaoNF, Enumeradores.Sistema.Contas, Empresa, DataEmissaoNF, Enumeradores.Sistema.NaoDefinido, Enumeradores.NotaFiscal.Entrada, "", True)
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Thin pass-through to the shared GerProcessoPagamento; callers cast the Object result.
        ''' </summary>
        Public Function ValidarAlterarParcelas(ByVal empresa As Short, ByVal obra As String, ByVal numeroProcesso As Integer, ByVal parcela As Integer)

            Try
                Return oGerProcPag.ValidarAlterarParcelas(empresa, obra, numeroProcesso, parcela)
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Fails when the query for parcels without value confirmation returns no rows for the
        ''' process.
        ''' </summary>
        Public Function ValidarConfirmacaoParcela(ByVal empresa As Short, ByVal obra As String, ByVal numeroProcesso As Integer) As ResultadoExecucao

            Dim resultadoValidacao As New ResultadoExecucao
            Dim parcelas As New Parc_Proc
            Try

                parcelas = oGerProcPag.ConsultarParcProcPorProcessosSemConfirmacaoValor(empresa, obra, numeroProcesso)
                If parcelas.RowCount = 0 Then
                    resultadoValidacao.Mensagem = String.Format("Todas as parcelas do processo {0} estão com confirmação de (V) valor.", numeroProcesso)
                    Return resultadoValidacao
                End If

                resultadoValidacao.Sucesso = True

                Return resultadoValidacao

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' numeroProcesso is a String so it can carry the quoted, comma-separated list built in
        ''' ValidarProcessoPagamentoDevolucao.
        ''' </summary>
        Public Function ValidarValorParcelaDisponivel(ByVal Empresa As Short, ByVal Obra As String, ByVal numeroProcesso As String, ByVal valorInformado As Double) As ResultadoExecucao

            Dim resultadoValidacao As New ResultadoExecucao
            Dim parcelas As New List(Of Parc_ProcInfo)

            Try

                parcelas = oGerProcPag.ConsultarParcelasAPagarSemV(Empresa, Obra, numeroProcesso)
                Dim valorProcesso = parcelas.Sum(Function(x) x.ValorParc_Proc)

                ' Both sides are converted to Decimal and rounded to two places, midpoint away
                ' from zero, before comparing. An available 150.004 against a requested 150.00
                ' passes as equal, while 149.99 fails.
                If Math.Round(Decimal.Parse(valorProcesso), 2, MidpointRounding.AwayFromZero) < Math.Round(Decimal.Parse(valorInformado), 2, MidpointRounding.AwayFromZero) Then
                    resultadoValidacao.Mensagem = String.Format("O processo {0} não possui saldo na(s) parcela(s) para o valor solicitado:", numeroProcesso)
                    resultadoValidacao.Mensagem = "Verifique se a parcelas estão com confirmação de 'V' 'Valor' ou se estão em emissão de pagamento. "
                    resultadoValidacao.Mensagem = "Pois para ajustar o processo ou inserir desconto de devolução, as parcelas devem estar em contas a pagar e sem o 'V'."
                    ' The pattern prints group separators and two decimals, e.g. 1234.5 as
                    ' 1,234.50 where the culture uses those separators.
                    resultadoValidacao.Mensagem = String.Format("Valor informado : {0}", Math.Round(Decimal.Parse(valorInformado), 2, MidpointRounding.AwayFromZero).ToString("###,###,##0.00"))
                    resultadoValidacao.Mensagem = String.Format("Valor disponível: {0}", Math.Round(Decimal.Parse(valorProcesso), 2, MidpointRounding.AwayFromZero).ToString("###,###,##0.00"))
                    Return resultadoValidacao
                End If

                resultadoValidacao.Sucesso = True

                Return resultadoValidacao

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' No return type is declared. It uses the three-argument ConsultarValorTotalProcesso, and
        ''' a total equal to the value given passes.
        ''' </summary>
        Public Function ValidarValorLiquidoProcesso(ByVal empresa As Short, ByVal obra As String, ByVal numeroProcesso As Integer, ByVal valorInformado As Double)

            Dim Resultado As New ResultadoExecucao
            Try

                If oGerProcPag.ConsultarValorTotalProcesso(empresa, obra, numeroProcesso) < valorInformado Then
                    Resultado.Mensagem = String.Format("O processo {0} não possui saldo para o valor informado. Verifique.", numeroProcesso)
                    Return Resultado
                End If

                Resultado.Sucesso = True
                Return Resultado
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The result of ConsultarDevolucaoPorProcesso is returned as the validation result without
        ''' change.
        ''' </summary>
        Public Function ValidarVinculoProcessoNF(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer) As ResultadoExecucao

            Try
                Return oGerProcPag.ConsultarDevolucaoPorProcesso(empresa, obra, numProcesso)
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        Public Function ValidarVinculoNotaFiscalSaida(ByVal empresa As Short, ByVal Num_nf As Integer) As ResultadoExecucao

            Dim oGerNotaFiscal As New GerNotaFiscal

            Try
                Return oGerNotaFiscal.ConsultarVinculoNotaFiscalSaida(empresa, Num_nf)
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Passes only when no return is linked to the referenced invoice; any row fails.
        ''' </summary>
        Public Function ValidarVinculoNotaFiscalComDevolucao(ByVal empresa As Short, ByVal NumNFRef_nfr As Integer) As ResultadoExecucao
            Dim devolucao As New DevolucaoMaterial
            Dim oGerNotaFiscal As New GerNotaFiscal
            Dim resultadoValidacao As New ResultadoExecucao

            Try
                devolucao = oGerNotaFiscal.ConsultarVinculoNotaFiscalComDevolucao(empresa, NumNFRef_nfr)
                resultadoValidacao.Sucesso = devolucao.RowCount = 0
                If Not resultadoValidacao.Sucesso Then
                    resultadoValidacao.Mensagem = "A nota fiscal já está vinculada à uma devolução."
                End If
                Return resultadoValidacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        Public Function ValidarVinculoNotaFiscalEntrada(ByVal empresa As Short, ByVal Num_nfe As Integer) As ResultadoExecucao

            Dim oGerNotaFiscalEntrada As New GerNotaFiscalEntrada
            Try
                Return oGerNotaFiscalEntrada.ConsultarVinculoNotaFiscalEntrada(empresa, Num_nfe)
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Queries the process value only when the process, company or site differs from the cached item's,
        ''' then compares exactly as Double. Any difference, even in the last decimal, fails.
        ''' </summary>
        Private Function VerificarValorProcesso(ByVal item As ItemDevolucao) As ResultadoExecucao

            ' The cache lives in the instance fields, so it survives across calls on the same
            ' object. A second call for the same process, company and site reuses the earlier
            ' database value instead of reading it again.
            Dim resultadoValidacao As New ResultadoExecucao

            Try

                If item.NumeroProcesso <> Me.itemAnterior.NumeroProcesso OrElse item.Empresa <> Me.itemAnterior.Empresa OrElse item.Obra <> Me.itemAnterior.Obra Then
                    Me.itemAnterior = item
                    ' Uses the four-argument overload of ConsultarValorTotalProcesso with 1 as its
                    ' last argument, unlike ValidarValorLiquidoProcesso.
                    Me.valorLiquidoProcessoBanco = oGerProcPag.ConsultarValorTotalProcesso(item.Empresa, item.Obra, item.NumeroProcesso, 1)
                End If

                If (item.valorLiquidoDoProcessso <> Me.valorLiquidoProcessoBanco) Then
                    resultadoValidacao.Mensagem = String.Format("O processo {0} teve seu valor alterado.", item.NumeroProcesso)
                    Return resultadoValidacao
                End If

                resultadoValidacao.Sucesso = True
                Return resultadoValidacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        Public Function ValidarGravarNotaFiscalSaida(ByVal Empresa_nf As Short, ByVal Num_nf As Integer) As ResultadoExecucao

            Dim resultadoValidacao As ResultadoExecucao

            Try
                resultadoValidacao = New ResultadoExecucao
                Dim oGerNotaFiscal As New GerNotaFiscal()
                resultadoValidacao.Mensagem = "Não foi possível vincular a nota de saída à devolução: "
                resultadoValidacao.Mensagem = "- A nota não é de devolução;"
                resultadoValidacao.Mensagem = "- Ou a nota é de devolução, porém já foi vinculada a outra devolução de compra;"

                ' Reads Tipo_nf from the current row of the output-invoice lookup. Sucesso is True
                ' only when it equals TipoNotaFiscal.Devolucao; otherwise it returns early.
                resultadoValidacao.Sucesso = oGerNotaFiscal.ConsultarNotaFiscalSaida(Empresa_nf, Num_nf).DefaultView.Fields("Tipo_nf").Value = Enumeradores.TipoNotaFiscal.Devolucao
                If resultadoValidacao.Sucesso = False Then
                    Return resultadoValidacao
                End If

                ' Only the Sucesso of the link check is copied; its message is not taken over.
                resultadoValidacao.Sucesso = oGerNotaFiscal.ConsultarVinculoNotaFiscalSaidaComDevolucao(Empresa_nf, Num_nf).Sucesso
                If resultadoValidacao.Sucesso = False Then

                End If

                Return resultadoValidacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' A different parcel count fails at once. Otherwise each original parcel is matched to a
        ''' current one by process and parcel number only, and an original with no match is skipped.
        ''' Each difference found overwrites the message, so only the last one is reported. If
        ''' parcel 2 of process 15 changed both value and status, the message names the status.
        ''' </summary>
        Private Function ValidarAlteracoesEmParcelasDosProcessosAfetados(ByVal parcelasOriginais As List(Of Parc_ProcInfo), ByVal parcelasAtuais As List(Of Parc_ProcInfo)) As ResultadoExecucao

            Dim resultadoValidacao As New ResultadoExecucao
            Dim indexParcelaAtual As Integer
            Try

                If (parcelasOriginais.Count <> parcelasAtuais.Count) Then
                    resultadoValidacao.Mensagem = "Houve alterações nas quantidades de parcelas dos processos afetados, verifique."
                    Return resultadoValidacao
                End If

                For Each parcelaOriginal As Parc_ProcInfo In parcelasOriginais
                    indexParcelaAtual = parcelasAtuais.FindIndex(Function(x) (x.Num_Proc = parcelaOriginal.Num_Proc) And _
                        (x.NumParc_Proc = parcelaOriginal.NumParc_Proc))

                    If (indexParcelaAtual <> -1) Then
                        If parcelaOriginal.Conf_Proc <> parcelasAtuais(indexParcelaAtual).Conf_Proc Then
                            resultadoValidacao.Mensagem = String.Format("Houve alteração de confirmação da parcela {0} do processo {1}, verifique.", parcelaOriginal.NumParc_Proc, parcelaOriginal.Num_Proc)
                        End If

                        If (parcelaOriginal.ValorParc_Proc <> parcelasAtuais(indexParcelaAtual).ValorParc_Proc) Then
                            resultadoValidacao.Mensagem = String.Format("Houve alteração de valor bruto da parcela {0} do processo {1}, verifique.", parcelaOriginal.NumParc_Proc, parcelaOriginal.Num_Proc)
                        End If

                        If (parcelaOriginal.StatusParc_proc <> parcelasAtuais(indexParcelaAtual).StatusParc_proc) Then
                            resultadoValidacao.Mensagem = String.Format("Houve alteração de status da parcela {0} do processo {1}, verifique.", parcelaOriginal.NumParc_Proc, parcelaOriginal.Num_Proc)
                        End If

                        ' A DBNull discount on either side counts as unchanged. The
                        ' non-short-circuit And still evaluates both IsDBNull calls, and AndAlso
                        ' keeps the comparison from running unless both are present.
                        If (IsDBNull(parcelaOriginal.DescParc_Proc) = False) And (IsDBNull(parcelasAtuais(indexParcelaAtual).DescParc_Proc) = False) AndAlso (parcelaOriginal.DescParc_Proc <> parcelasAtuais(indexParcelaAtual).DescParc_Proc) Then
                            resultadoValidacao.Mensagem = String.Format("Houve alteração do valor de desconto da parcela {0} do processo {1}, verifique.", parcelaOriginal.NumParc_Proc, parcelaOriginal.Num_Proc)
                        End If

                        If (IsDBNull(parcelaOriginal.AcrescParc_Proc) = False) And (IsDBNull(parcelasAtuais(indexParcelaAtual).AcrescParc_Proc) = False) AndAlso (parcelaOriginal.AcrescParc_Proc <> parcelasAtuais(indexParcelaAtual).AcrescParc_Proc) Then
                            resultadoValidacao.Mensagem = String.Format("Houve alteração do valor de acréscimo da parcela {0} do processo {1}, verifique.", parcelaOriginal.NumParc_Proc, parcelaOriginal.Num_Proc)
                        End If

                    End If

                Next

                ' Success is derived from whether any difference wrote a message, not from a
                ' separate flag.
                resultadoValidacao.Sucesso = (resultadoValidacao.Mensagem.Trim = "")

                Return resultadoValidacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        Public Function VerificarSeProcessoZerado(ByVal empresa As Short, ByVal obra As String, ByVal processos As String) As ResultadoExecucao

            Dim resultadoValidação As New ResultadoExecucao

            Try

                ' The process list is passed through as given, so the quoted list format applies
                ' here as well.
                If (oGerProcPag.VerificarSeProcessoZerado(empresa, obra, processos) = True) Then
                    resultadoValidação.Mensagem = "As ações de devoluções realizadas produziram processo com valor zerado, verifique."
                End If

                resultadoValidação.Sucesso = (resultadoValidação.Mensagem.Trim = "")

                Return resultadoValidação

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        Public Function VerificarSeProcessoVinculadoANFEAdiantamentoContratoMedido(ByVal empresa As Short, ByVal obra As String, ByVal numeroNF As String) As ResultadoExecucao

            Dim resultado As New ResultadoExecucao
            Dim adiantamentoSI As AdContSi
            Try
                ' Any returned row sets the message, built from NumProc_AdSi and NumNfAux_nfe, and
                ' sets Sucesso to True. With no rows, the result is returned as constructed.
                adiantamentoSI = gerDevolucao.VerificarSeProcessoVinculadoANFEAdiantamentoContratoMedido(empresa, obra, numeroNF)
                If adiantamentoSI.RowCount Then
                    resultado.Mensagem = String.Format("O processo {0} vinculado à NF {1} é de adiantamento de contrato e está vinculado em medição, nesse caso o processo de devolução não poderá ser realizado.",
                                                       adiantamentoSI.NumProc_AdSi, adiantamentoSI.GetColumn("NumNfAux_nfe"))
                    resultado.Sucesso = True
                End If
                Return resultado
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        Public Function ValidarSeProcessoEhAdiantamentoDeContrato(ByVal itensAgrupadosPorProcesso As List(Of ProcessoAfetado)) As ResultadoExecucao

            Dim resultadoValidacao As New ResultadoExecucao
            Dim gerAdiantamentoContratos As New GerContratos
            Dim adiantamentoInfo As AdiantamentoContrato

            Try
                ' Only processes whose action list includes LancarComoDescontoAPagar go through
                ' the filter. The first of them that has a contract advance ends the check.
                For Each item In itensAgrupadosPorProcesso.FindAll(Function(y) ((y.ListaAcaoTipoDevolucao.Contains(Enumeradores.AcaoDevolucao.LancarComoDescontoAPagar) And y.Itens.Sum(Function(x) x.QtdeDevolver <> 0)) <> 0))
                    adiantamentoInfo = gerAdiantamentoContratos.ConsultarAdiantamentoContrato(item.Empresa, item.Obra, item.NumeroProcesso)
                    If adiantamentoInfo.RowCount Then
                        resultadoValidacao.Mensagem = String.Format("O ação de devolução como lançamento de descontos nas parcelas a pagar não pode ser realizada para o processo {0}, pelo fato de este ser de adiantamento de contrato.", item.NumeroProcesso)
                        Return resultadoValidacao
                    End If
                Next

                resultadoValidacao.Sucesso = True

                Return resultadoValidacao
            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Public, so callers can read or replace the cached item that VerificarValorProcesso
        ''' compares against.
        ''' </summary>
        Public Property itemAnterior() As ItemDevolucao
            Get
                Return _item
            End Get
            Set(ByVal value As ItemDevolucao)
                _item = value
            End Set
        End Property

        ''' <summary>
        ''' Public, so callers can read or overwrite the cached database value tied to itemAnterior.
        ''' </summary>
        Public Property valorLiquidoProcessoBanco() As Double
            Get
                Return _valorLiquidoProcessoBanco
            End Get
            Set(ByVal value As Double)
                _valorLiquidoProcessoBanco = value
            End Set
        End Property

    End Class
End Namespace
