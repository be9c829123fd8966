' Checks incoming payment-process requests and links measurement processes to entry invoices that
' are already registered. ValidacoesRequestProcessoPagamento checks permissions, the payment data
' of each instalment, the instalments' fiscal documents (through ValidarDocFiscalparcelasProc) and
' each item's PL links, unit, category and CAP. ValidarDocFiscalProcMedicao checks the service and
' material invoices of a measurement request. PreencherDocumentoFiscalMedicao then copies the
' numbers of the invoices it finds onto the process. Each validator returns a
' Comp.ResultadoExecucao whose Sucesso, messages and CampoValidado tell the caller whether to go
' on and which area (process or instalments) failed.
Option Explicit On
Imports System.Web
Imports System.Web.Http
Imports FluentValidation.WebApi
Imports Talledex.UAU
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.ContratosVendas.AppServices
Imports Talledex.UAU.DocumentosDigitais
Imports Talledex.UAU.Injector.UauCore
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio.BaseEntity
Imports Talledex.UAU.Utils
Imports UAUADODB
Imports Dradevio.Utils

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController

        ''' <summary>
        ''' Looks up the service and material invoices of a measurement request by company, the
        ''' process supplier (Dados_proc.CodForn_Proc), number, series, species, type and NF-e key.
        ''' For each invoice it finds, it attaches a Notfisc_ProcInfo with the process's work, the
        ''' stored Num_Nfe, process number 0 and instalment 1. If the lookup returns no rows, that
        ''' property of the process is left unchanged. NFEletronica and TipoNota are read through
        ''' .Value, so a null there raises InvalidOperationException. That exception, like any
        ''' other, is rethrown to the caller.
        ''' </summary>
        Private Sub PreencherDocumentoFiscalMedicao(processoRequest As Models.ProcessoPagamento.GravarProcessoMedicaoRequest, processo As Talledex.UAU.Comp.ProcessoPagamento)
            Dim objNotaFiscalEntradaGeral As New Talledex.UAU.Fiscal.GerNotaFiscalEntrada

            Try
                ' With no fiscal document block there is nothing to attach, so the process keeps
                ' whatever invoice links it already had.
                If IsNothing(processoRequest.DocumentoFiscal) Then Exit Sub

                Dim rs As UAUADODB.Recordset

                If Not IsNothing(processoRequest.DocumentoFiscal.DocumentoFiscalServico) Then
                    With processoRequest.DocumentoFiscal.DocumentoFiscalServico

                        rs = objNotaFiscalEntradaGeral.BuscarDadosGeraisNFEntrada(processoRequest.Empresa, processo.Dados_proc.CodForn_Proc, CType(.NumeroNota, String), .SerieNota, .EspecieNota, 0, .NFEletronica.Value, .TipoNota.Value, .ChaveNFe)
                        If Not rs.EOF Then
                            ' The 0 process number is a placeholder here; it is saved as-is, with
                            ' a fixed first instalment of 1.
                            processo.NotaFiscProcMedicaoServico = New Repositorio.Notfisc_ProcInfo With {.Empresa_proc = processoRequest.Empresa, .Obra_Proc = processo.Dados_proc.Obra_Proc, .NumNfe_Proc = CInt(rs.Fields("Num_Nfe").Value), .Num_Proc = 0, .NumParc_Proc = CShort(1)}
                        End If

                    End With
                End If

                If Not IsNothing(processoRequest.DocumentoFiscal.DocumentoFiscalMaterial) Then

                    With processoRequest.DocumentoFiscal.DocumentoFiscalMaterial

                        ' The same lookup as for the service invoice, run independently, so a
                        ' request may carry a service invoice, a material invoice, or both.
                        rs = objNotaFiscalEntradaGeral.BuscarDadosGeraisNFEntrada(processoRequest.Empresa, processo.Dados_proc.CodForn_Proc, CType(.NumeroNota, String), .SerieNota, .EspecieNota, 0, .NFEletronica.Value, .TipoNota.Value, .ChaveNFe)
                        If Not rs.EOF Then
                            processo.NotaFiscProcMedicaoMaterial = New Repositorio.Notfisc_ProcInfo With {.Empresa_proc = processoRequest.Empresa, .Obra_Proc = processo.Dados_proc.Obra_Proc, .NumNfe_Proc = CInt(rs.Fields("Num_Nfe").Value), .Num_Proc = 0, .NumParc_Proc = CShort(1)}
                        End If
                    End With
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Runs the request checks in a fixed order and returns the first blocking result it meets
        ''' for permissions and instalments. In the item phase it keeps going and gathers several
        ''' messages into one result. Sucesso starts as True with CampoValidado "-1". Any failure
        ''' sets Sucesso False and points CampoValidado at PROCESSO or PARCELAS, which lets the
        ''' caller place the error. Several steps replace resultadoExecucao with the object returned
        ''' by a helper. From then on, the later checks add to that returned object.
        ''' </summary>
        Private Function ValidacoesRequestProcessoPagamento(processoRequest As Models.ProcessoPagamento.GravarProcessoRequest, usuario As String) As Comp.ResultadoExecucao
            Dim resultadoExecucao As New Comp.ResultadoExecucao
            Dim objNotaFiscalEntradaGeral As New Fiscal.GerNotaFiscalEntrada
            Dim adoEntradaNF As UAUADODB.Recordset = New UAUADODB.RecordsetClass

            Dim objPlanejamento As New Comp.GerPlanejamento
            Dim objvalida As New ValidadePermissao()
            Dim objPermissoes As New GerPermissoes()
            Dim objGerConversaoUnid As New Comp.GerConversaoUnid()

            Dim insumosPl As New Repositorio.Insumos
            Dim unidInsumosPl As New Repositorio.UnidInsumoGeral

            Dim objunidades As New Repositorio.Unidade
            Dim objGerUnidade As New GerUnidade

            Dim objGerBanco As New Talledex.UAU.Comp.GerBanco
            Dim objGerFinanceiro As New GerFinanceiro

            Dim objFormasPgto As New FormasPagamento
            Dim objObras As New Comp.GerObras

            Dim objTiposPgto As New TiposPagamento

            Dim banco As String = String.Empty
            Dim conta As String = String.Empty
            Dim permiteBoletoVencido As Boolean

            Dim objGerObras As New Repositorio.Obras

            Dim objGerProcessoPagamento As New Comp.GerProcessoPagamento
            Dim objGerValidacoesProcessoPagamento As New GerValidacoesProcessoPagamento
            Dim GerControleFisicoOrcamento As New GerControleFisicoOrcamento()

            Try
                resultadoExecucao.CampoValidado = "-1"
                resultadoExecucao.Sucesso = True

                ' Linked discounts need the inclusion permission on "FIRELPROC" for the request's
                ' company and work. An empty or missing list skips this check.
                If Not IsNothing(processoRequest.DescontoVinculado) Then
                    If processoRequest.DescontoVinculado.Count > 0 Then
                        objvalida = objPermissoes.UsuarioPossuiPermissao(usuario, processoRequest.Empresa, processoRequest.Obra, "FIRELPROC", Comp.EnumPermissaoUAU.Inclusao)
                        If Not objvalida.TemPermissao Then
                            resultadoExecucao.AddMensagem(objvalida.MensValidacao)
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PROCESSO)
                            Return resultadoExecucao
                        End If
                    End If
                End If

                ' The work record is loaded once here. It is loaded again inside the instalment
                ' loop for instalments that carry a barcode.
                objGerObras = objObras.ConsultarObraPorChave(processoRequest.Empresa, processoRequest.Obra)

                ' Every instalment is checked in turn, and the method returns as soon as one
                ' instalment fails. The checks for later instalments then do not run.
                For Each item In processoRequest.Parcelas

                    If Not String.IsNullOrEmpty(item.FormaPagamento) Then
                        'Verifica se a forma de pagamento é uma forma obsoleta
                        Dim mensagem_forma_pagamento As String = objGerProcessoPagamento.ValidaFormaPagamentoObsoleta(item.FormaPagamento)
                        ' An empty message means the payment form is not obsolete; any text is
                        ' returned as the error.
                        If mensagem_forma_pagamento <> "" Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                            resultadoExecucao.Mensagem = mensagem_forma_pagamento
                            Return resultadoExecucao
                        End If

                        ' The form code must appear in the full list from RetornarFormasPagamento.
                        ' FindIndex returns -1 when no entry has a matching Codigo.
                        If objFormasPgto.RetornarFormasPagamento().ToList().FindIndex(Function(forma) forma.Codigo = item.FormaPagamento) = -1 Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                            resultadoExecucao.Mensagem = $"O Banco [{item.Banco}] informado para pagamento das parcelas não possui configurado a forma de pagamento [{item.FormaPagamento}]. Verifique a Forma de Pagamento e tente novamente."
                            Return resultadoExecucao
                        End If
                    End If

                    If Not String.IsNullOrEmpty(item.TipoPagamento) Then
                        ' The type code is matched against RetornarTiposPagamento in the same way
                        ' as the form code above.
                        If objTiposPgto.RetornarTiposPagamento().ToList().FindIndex(Function(tipo) tipo.Codigo = item.TipoPagamento) = -1 Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                            resultadoExecucao.Mensagem = $"O Banco [{item.Banco}] utilizado para pagamento das parcelas não possui a tipo de pagamento [{item.TipoPagamento}] configurado."
                            Return resultadoExecucao
                        End If

                        ' The bank/form/type combination is validated by GerFinanceiro. Its result
                        ' object replaces the current one and is what carries on if it succeeds.
                        resultadoExecucao = objGerFinanceiro.ValidaTipoPagamento(item.Banco, item.FormaPagamento, item.TipoPagamento)

                        If Not resultadoExecucao.Sucesso Then
                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                            Return resultadoExecucao
                        End If
                    End If

                    If Not String.IsNullOrEmpty(item.CodigoDeBarras) Then

                        ' The work is reloaded so that its ValidaFeriado_Obr flag can be passed to
                        ' the barcode date check below.
                        objGerObras = objObras.ConsultarObraChave(processoRequest.Empresa, processoRequest.Obra)

                        ' When the account or emission setup cannot take a barcode, the helper's
                        ' result is returned as-is, with no CampoValidado set here.
                        resultadoExecucao = ValidaDadosPagamentoParaAceitarCodigoDeBarras(item.Banco, item.Conta, item.TipoEmissao, item.FormaPagamento, item.TipoPagamento)

                        If Not resultadoExecucao.Sucesso Then
                            Return resultadoExecucao
                        End If

                        ' The slashes make this a whole-code match. Form "3" becomes "/3/", which
                        ' is not in the list, while "30" becomes "/30/", which is found. A
                        ' non-zero InStr position counts as True.
                        If InStr("/4/30/31/", "/" + item.FormaPagamento + "/") Then

                            ' permiteBoletoVencido stays False unless the request sends a value,
                            ' so by default the date check is told to block overdue slips.
                            If Not IsNothing(processoRequest.PermiteBoletoVencido) Then
                                permiteBoletoVencido = processoRequest.PermiteBoletoVencido.Value
                            End If

                            ' The barcode is checked against the instalment due date and the
                            ' work's holiday setting. The optional argument is left empty, and the
                            ' last argument is the inverse of the overdue-slip allowance.
                            resultadoExecucao = objGerFinanceiro.ValidarDataCodBarra(processoRequest.Empresa, processoRequest.Obra, 0, objGerObras.ValidaFeriado_Obr, item.Datavencimento, item.CodigoDeBarras, , Not permiteBoletoVencido)

                            If Not resultadoExecucao.Sucesso Then
                                resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                                Return resultadoExecucao
                            End If
                        End If
                    End If

                    If Not String.IsNullOrEmpty(item.PixCopiaCola) Then
                        ' A PIX copy-and-paste code needs bank, account, emission, form and type
                        ' settings that support it. A failure is returned without changing
                        ' CampoValidado.
                        resultadoExecucao = ValidaDadosPagamentoParaAceitarPixCopiaCola(item.Banco, item.Conta, item.TipoEmissao, item.FormaPagamento, item.TipoPagamento)

                        If Not resultadoExecucao.Sucesso Then
                            Return resultadoExecucao
                        End If
                    End If
                Next

                ' The physical-financial list check runs only for TipoItem below 2 and only when
                ' items exist. The last-but-one argument is True when the request names a contract
                ' (NumeroContrato > 0).
                If processoRequest.TipoItem < 2 AndAlso Not IsNothing(processoRequest.Itens) Then
                    If processoRequest.Itens.Count > 0 Then

                        'Valida insumo lisfisicofinanc 
                        resultadoExecucao = GerControleFisicoOrcamento.ValidarInsumoListaFisicoFinanceiroGeral(usuario, processoRequest.Empresa, processoRequest.Obra, processoRequest.Itens.Select(Function(x) x.Item).ToList(), (processoRequest.NumeroContrato > 0), True)

                        If Not resultadoExecucao.Sucesso Then
                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                            Return resultadoExecucao
                        End If
                    End If
                End If

                'Validar documento fiscal das parcelas
                resultadoExecucao = ValidarDocFiscalparcelasProc(processoRequest)

                ' Unlike the instalment loop, this loop reports every failing item instead of
                ' stopping at the first one.
                If Not IsNothing(processoRequest.Itens) Then
                    For Each item_processo In processoRequest.Itens

                        ' These two flags record which PL kinds (quantity G1, or amount otherwise)
                        ' the links of the current item use. They drive the mixed-kind and
                        ' quantity-sum checks after the inner loop.
                        Dim existeVinculoPLDoTipoQtd As Boolean = False
                        Dim existeVinculoPLDoTipoVerba As Boolean = False

                        If Not IsNothing(item_processo.VinculoPL) Then
                            For Each itemVinculo In item_processo.VinculoPL

                                ' Unit checks apply only when TipoItem is not 2. They run once for
                                ' each link, even though they only depend on the item's unit.
                                If processoRequest.TipoItem <> 2 Then
                                    objunidades = objGerUnidade.ConsultarUnidadesPorCodigoUnidade(item_processo.Unidade)
                                    If objunidades.RowCount = 0 Then
                                        resultadoExecucao.AddMensagem($"A unidade <{item_processo.Unidade}> informada no insumo '{item_processo.item}', não está cadastrada no UAU.")
                                        resultadoExecucao.Sucesso = False
                                        resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                                        ' Exit For leaves only the link loop. The outer item loop
                                        ' goes on, and the checks after the link loop still run
                                        ' for this item.
                                        Exit For
                                    Else
                                        If objunidades.AtInat_Un = 1 Then
                                            resultadoExecucao.AddMensagem($"A unidade <{item_processo.Unidade}> está inativa no cadastro de unidades.")
                                            resultadoExecucao.Sucesso = False
                                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                                            Exit For
                                        End If
                                    End If

                                    ' A fresh instance keeps LoadByPrimaryKey from reusing rows
                                    ' loaded for an earlier item.
                                    unidInsumosPl = New Repositorio.UnidInsumoGeral()
                                    unidInsumosPl.LoadByPrimaryKey(item_processo.Item, item_processo.Unidade)
                                    If unidInsumosPl.RowCount = 0 Then
                                        resultadoExecucao.AddMensagem($"A unidade <" & item_processo.Unidade & "> não está cadastrada para o insumo <" & item_processo.Item & ">.")
                                        resultadoExecucao.Sucesso = False
                                        resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                                        Exit For
                                    Else
                                        ' An inactive flag of 1 on the insumo-unit link blocks the
                                        ' item, just as it does on the unit itself.
                                        If unidInsumosPl.AtInat_UnIns = 1 Then
                                            resultadoExecucao.AddMensagem($"A unidade <{item_processo.Unidade}> está inativa no vínculo de unidades do insumo <{item_processo.Item}>.")
                                            resultadoExecucao.Sucesso = False
                                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                                            Exit For
                                        End If
                                    End If
                                End If


                                ' The linked PL insumo is looked up by company, work and code. An
                                ' empty recordset (EOF) means it is not registered for that work.
                                insumosPl = objPlanejamento.ConsultarInsumosPorChave(processoRequest.Empresa, processoRequest.Obra, itemVinculo.Insumo)
                                If Not CType(insumosPl.DefaultView, UAUADODB.RecordsetClass).EOF Then

                                    If insumosPl.G1G2_ins = TipoG1G2.G1 Then
                                        existeVinculoPLDoTipoQtd = True
                                    Else
                                        existeVinculoPLDoTipoVerba = True
                                    End If


                                    ' Labour-type PL insumos are rejected here, whatever their
                                    ' G1/G2 kind.
                                    If insumosPl.Tipo_ins = TipoInsumo.MaoObra Then
                                        resultadoExecucao.AddMensagem($" O insumo PL < {itemVinculo.Insumo} > é do tipo mão de obra, podendo ser utilizado apenas para vínculos em processos de folha de pagamento.")
                                        resultadoExecucao.Sucesso = False
                                        resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                                        Exit For
                                    End If

                                    'Verifica se a Unidade Digitada Para o Insumo pode ser convertida para a Unidade PL.
                                    'Caso Possa, irá permitir inserir a quantidade digitada.
                                    'Se o cadastro do Insumo estiver configurado para Pl G1G2 (Quantidades), então será validado também se o Processo possui a
                                    'mesma unidade que o vínculo pl, ou caso não tenha, então será verificada a conversão utilizando o cadastro de Conversão de Unidades
                                    Dim quantidadeConversao As Double
                                    ' Converts the link quantity from the item's unit to the
                                    ' planned insumo's unit, writing the result into
                                    ' quantidadeConversao.
                                    Call objGerConversaoUnid.Converter(GerConversaoUnid.TipoConsulta.ConversorUnidades, itemVinculo.Quantidade, quantidadeConversao, item_processo.Unidade, insumosPl.Unid_ins, 0, True, True)

                                    ' A zero result is treated as "no conversion" only for
                                    ' quantity-kind (G1) insumos. Amount-kind links pass without a
                                    ' conversion.
                                    If insumosPl.G1G2_ins = TipoG1G2.G1 And quantidadeConversao = 0 Then
                                        resultadoExecucao.AddMensagem("A unidade [" + item_processo.Unidade + "] do insumo " & item_processo.Item & " não possui conversão para a unidade [" & insumosPl.Unid_ins & "] do insumo " & itemVinculo.Insumo & " planejado." & vbCrLf & "Não será possível aprovar este(s) insumo(s) para a cotação.")
                                        resultadoExecucao.Sucesso = False
                                        resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                                        Exit For
                                    End If
                                Else
                                    resultadoExecucao.AddMensagem($" O insumo PL < {itemVinculo.Insumo} > não está cadastrado.")
                                    resultadoExecucao.Sucesso = False
                                    resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                                    Exit For
                                End If

                            Next

                        End If

                        ' One item cannot mix kinds. One G1 link plus one G2 link sets both flags
                        ' and fails the item.
                        If existeVinculoPLDoTipoQtd And existeVinculoPLDoTipoVerba Then
                            resultadoExecucao.AddMensagem($"Para o item <{item_processo.Item}> foi informado vínculo Pl do tipo <1 - Qtde> e <2 - Verba>. Os vínculos do item devem ser todos do mesmo tipo.")
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                        End If

                        If processoRequest.TipoItem <> 2 Then

                            ' For items whose links are all quantity-kind, the link quantities
                            ' must add up exactly to the item quantity. For example, an item of 10
                            ' with links of 4 and 6 passes, but links of 4 and 5 (sum 9) fail.
                            ' Decimal.Parse throws on text that is not numeric, and that exception
                            ' leaves the method.
                            If existeVinculoPLDoTipoQtd AndAlso Not existeVinculoPLDoTipoVerba Then
                                Dim quantidadeItemProcesso As Decimal = Decimal.Parse(item_processo.Quantidade)
                                Dim somaQtdVinculos As Decimal = Decimal.Parse(item_processo.VinculoPL.Select(Function(list) list).Sum(Function(x) x.Quantidade))
                                If quantidadeItemProcesso <> somaQtdVinculos Then
                                    resultadoExecucao.AddMensagem($"A soma da quantidade dos vínculos está diferente da quantidade do item. Devem ser iguais, pois os vínculos do item são do tipo <1 - Qtde>. Verifique o item <{item_processo.Item}> e seus vinculos.")
                                    resultadoExecucao.Sucesso = False
                                    resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                                End If
                            End If

                        End If

                        ' The category is checked for every item, whether or not it has PL links.
                        If Not objGerValidacoesProcessoPagamento.ValidarCodigoMovimentacaoFinanceira(item_processo.CategoriaMovimentacaoFinanceira).Sucesso Then
                            resultadoExecucao.AddMensagem($"A categoria de movimentação financeira do item <{item_processo.Item}> está com status inativo ou não possui cadastro.")
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                        End If

                        ' A CAP is optional. When one is given, it must exist for the item to
                        ' pass.
                        If Not String.IsNullOrEmpty(item_processo.Cap) AndAlso objGerValidacoesProcessoPagamento.ConsultarCapPorChave(item_processo.Cap).RowCount = 0 Then
                            resultadoExecucao.AddMensagem($"A CAP do item <{item_processo.Item}> está com status inativo ou não possui cadastro.")
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                        End If
                    Next
                End If

                Return resultadoExecucao

            Catch
                Throw

            End Try
        End Function

        ''' <summary>
        ''' Checks that each instalment's fiscal document is already registered for the request's
        ''' company and supplier. Instalments without a document are skipped. The loop does not stop
        ''' early, so each missing document adds its own message. The message includes the key
        ''' fields so the user can see which lookup failed.
        ''' </summary>
        Private Function ValidarDocFiscalparcelasProc(processoRequest As Models.ProcessoPagamento.GravarProcessoRequest) As Comp.ResultadoExecucao

            Try
                Dim objNotaFiscalEntradaGeral As New Fiscal.GerNotaFiscalEntrada
                Dim resultadoExecucao As New Comp.ResultadoExecucao

                resultadoExecucao.Sucesso = True

                If Not IsNothing(processoRequest.Parcelas) Then
                    For Each parcela In processoRequest.Parcelas
                        If Not IsNothing(parcela.DocumentoFiscal) Then
                            ' The search fields are passed with 0 in the fixed slot, and the
                            ' electronic flag and type are converted to Byte. An EOF recordset
                            ' means no matching invoice.
                            If objNotaFiscalEntradaGeral.BuscarDadosGeraisNFEntrada(processoRequest.Empresa, processoRequest.CodigoFornecedor, parcela.DocumentoFiscal.NumeroNota, parcela.DocumentoFiscal.SerieNota,
                        parcela.DocumentoFiscal.EspecieNota, 0, (CType(parcela.DocumentoFiscal.NFEletronica, Byte)), CType(parcela.DocumentoFiscal.TipoNota, Byte), parcela.DocumentoFiscal.ChaveNFe).EOF Then
                                resultadoExecucao.AddMensagem("Documento fiscal <" & CStr(parcela.DocumentoFiscal.NumeroNota) & "> não cadastrado. Verifique os dados " & vbCrLf _
                                                              & "Empresa : " & processoRequest.Empresa & "   " _
                                                              & "Fornecedor : " & processoRequest.CodigoFornecedor & "   " _
                                                              & "Chave NF-e : " & parcela.DocumentoFiscal.ChaveNFe & "   " _
                                                              & "Série: " & parcela.DocumentoFiscal.SerieNota & "   " _
                                                              & "Espécie : " & parcela.DocumentoFiscal.EspecieNota & "   " _
                                                              & "Tipo NF : " & parcela.DocumentoFiscal.TipoNota & "   ")
                                resultadoExecucao.Sucesso = False
                                resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                            End If
                        End If
                    Next
                End If

                Return resultadoExecucao

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Checks the measurement invoices against the given supplier, with index 0 as the service
        ''' invoice and index 1 as the material invoice. It returns on the first invoice that is
        ''' missing or fails the rule. A request without a fiscal document block passes.
        ''' </summary>
        Private Function ValidarDocFiscalProcMedicao(processoRequest As Models.ProcessoPagamento.GravarProcessoMedicaoRequest, fornecedor As Integer) As Comp.ResultadoExecucao

            Dim objNotaFiscalEntradaGeral As New Fiscal.GerNotaFiscalEntrada
            Dim resultadoExecucao As New Comp.ResultadoExecucao

            Dim rsDadosNota As ADODB.Recordset
            Dim dadosNf As New Models.ProcessoPagamento.DocumentoFiscal
            Dim objGerProcessoPagamento As New Comp.GerProcessoPagamento
            Dim objGerContratos As New Comp.GerContratos
            Dim retencoesPelaNota As Boolean
            Dim msg As String

            Try
                resultadoExecucao.Sucesso = True

                If IsNothing(processoRequest.DocumentoFiscal) Then
                    Return resultadoExecucao
                End If

                'Busca o documento fiscal de serviço e material do processo.
                For index = 0 To 1
                    dadosNf = If(index = 0, processoRequest.DocumentoFiscal.DocumentoFiscalServico, processoRequest.DocumentoFiscal.DocumentoFiscalMaterial)

                    ' A missing service or material invoice is allowed; only the invoices that are
                    ' present are checked.
                    If IsNothing(dadosNf) Then Continue For

                    ' The context text is built before the lookup so the same details appear in
                    ' both possible error messages.
                    msg = "Empresa : " & processoRequest.Empresa & "   " _
                          & "Fornecedor : " & fornecedor & "   " _
                          & "Chave NF-e : " & dadosNf.ChaveNFe & "   " _
                          & "Série: " & dadosNf.SerieNota & "   " _
                          & "Espécie : " & dadosNf.EspecieNota & "   " _
                          & "Tipo NF : " & dadosNf.TipoNota & "   "

                    rsDadosNota = objNotaFiscalEntradaGeral.BuscarDadosGeraisNFEntrada(processoRequest.Empresa, fornecedor, dadosNf.NumeroNota, dadosNf.SerieNota, dadosNf.EspecieNota, 0, dadosNf.NFEletronica.Value, dadosNf.TipoNota.Value, dadosNf.ChaveNFe)

                    If rsDadosNota.EOF Then
                        resultadoExecucao.AddMensagem("Documento fiscal <" & CStr(dadosNf.NumeroNota) & "> não cadastrado. Verifique os dados " & vbCrLf & msg)
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                        Return resultadoExecucao
                    End If

                    ' The invoice-type rule applies only to the service invoice.
                    If index = 0 Then
                        retencoesPelaNota = objGerProcessoPagamento.GerarRetencoesPeloValorDaNF(processoRequest.Empresa)

                        ' The rule applies when the contract check is true or the company
                        ' generates retentions from the invoice value. Or (not OrElse) means both
                        ' calls always run.
                        If (objGerContratos.VerificarContratoAtual(processoRequest.Empresa, processoRequest.Contrato) Or retencoesPelaNota) Then
                            ' A stored Tipo_nfe of 0 is rejected unless the species is "CT". For
                            ' example, type 0 with species "NF" fails, while type 0 with "CT"
                            ' passes.
                            If rsDadosNota.Fields("Tipo_nfe").Value = 0 And rsDadosNota.Fields("Especie_nfe").Value <> "CT" Then
                                resultadoExecucao.AddMensagem("Para um processo de serviço, o tipo da NF deve ser municipal ou mista, ou CT estadual. Verifique os dados " & vbCrLf _
                                            & "Nota Fiscal : " & dadosNf.NumeroNota & "   " & msg)

                                resultadoExecucao.Sucesso = False
                                resultadoExecucao.CampoValidado = CStr(ORIGEM.PARCELAS)
                                Return resultadoExecucao
                            End If
                        End If
                    End If
                Next

                Return resultadoExecucao

            Catch
                Throw
            End Try
        End Function
    End Class
End Namespace
