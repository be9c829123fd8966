' Validates payment-process data before it is saved: contract advances, the planning (PL/SI) links
' of the process items, and whether a barcode or a PIX copy-and-paste code may be entered.
' ValidarContratoAdiantamento is the entry point for contracts: it checks that the contract
' exists, is approved and is active, then either hands off to a per-item or a per-contract link
' check or compares the item total with the contract balance. Each validator collects messages on
' a ResultadoExecucao and sets Sucesso only when no message was added, so several problems are
' reported together. The two public checks instead stop at the first failure, with CampoValidado
' 0. The Try blocks rethrow exceptions unchanged.
#Region " Imports "
Imports System.Collections.Generic
Imports System.Web.Http
Imports System.Web.Http.Description
Imports System.Web.Http.ModelBinding
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.Http.Results
Imports UAUADODB
Imports System.Text
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAUApi.Models.ProcessoPagamento
Imports Newtonsoft.Json
Imports System.Net.Http
Imports UAUApi.ProcessoPagamento.Util
Imports UAU.ChavePix.AppServices.Interfaces
Imports UAU.ChavePix.AppServices.Types

#End Region

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController

#Region " Métodos Privados "

        ''' <summary>
        ''' Builds an audit text of two or three lines: the field name, then the old and new values
        ''' in backticks, then an optional separator. For example ("Banco", "1", "2") gives "Banco",
        ''' then "Valor antigo: `1`. Novo valor: `2`", then a line of 40 dashes, each ending with a
        ''' newline.
        ''' </summary>
        Private Function MontarComentarioAlteracaoProcesso(campoAlterado As String, valorAntigo As String, novoValor As String, Optional separarComentario As Boolean = True) As String
            Dim sb As New StringBuilder

            Try
                sb.AppendLine(campoAlterado)
                sb.AppendLine(String.Format("Valor antigo: `{0}`. Novo valor: `{1}`", valorAntigo, novoValor))
                If separarComentario Then
                    ' Padding an empty string to width 40 with '-' produces exactly 40 dashes,
                    ' which separates one change from the next when several comments are joined.
                    sb.AppendLine("".ToString().PadLeft(40, "-"c))
                End If
                Return sb.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns Sucesso = True only when the contract passes every check and no link or balance
        ''' message was collected. Continua records which link path was taken: True for per-item
        ''' links and False for per-contract links. It is left unset when the contract has no PL
        ''' links.
        ''' </summary>
        Private Function ValidarContratoAdiantamento(request As GravarProcessoRequest, valorTotItens As Double) As Comp.ResultadoExecucao
            Try
                Dim contratosEmpresa = New Repositorio.Contratos(),
                    gerenciadorContratos As New GerContratos(),
                    saldoContrato As Double = 0,
                    contratoPlConsulta As New Repositorio.ContratoPl(),
                    itensSaldoSi As New Repositorio.ItensContSi(),
                    resultado As New Comp.ResultadoExecucao() With {.Sucesso = False},
                    resultadoVinculoContratoPl As New Comp.ResultadoExecucao() With {.Sucesso = False}

                ' The lookup replaces the empty repository created in the Dim. RowCount = 0 means
                ' the contract is not in this company, and that case is handled in the Else below.
                contratosEmpresa = gerenciadorContratos.ConsultarContrato(request.Empresa, request.NumeroContrato)

                If contratosEmpresa.RowCount > 0 Then
                    ' Only status 1 is accepted. Any other status returns at once with a single
                    ' message, and no link or balance checks run.
                    If contratosEmpresa.Status_cont <> 1 Then
                        resultado.AddMensagem("O contrato " & request.NumeroContrato & ", não está aprovado.")
                        Return resultado
                    End If

                    If contratosEmpresa.Situacao_cont <> 0 Then
                        ' Choose is 1-based: situation 1 shows Paralisado, 2 Cancelado, 3
                        ' Concluído and 4 Em encerramento. For a value outside 1 to 4, Choose
                        ' returns Nothing, so the quotes are left empty. Mensagem is assigned here
                        ' rather than appended.
                        resultado.Mensagem = $"O contrato {request.NumeroContrato} está ''{Choose(contratosEmpresa.Situacao_cont, "Paralisado", "Cancelado", "Concluído", "Em encerramento")}''."
                        Return resultado
                    End If
                Else
                    resultado.AddMensagem("O contrato " & request.NumeroContrato & ", não existe na empresa" & request.Empresa)
                    Return resultado
                End If

                '--- Valida vínculos com o contrato de material e serviço
                If gerenciadorContratos.ConsultarVinculosContratoComPL(request.Empresa, request.NumeroContrato).RowCount > 0 Then
                    ' The contract has PL links. If item-level links exist for this obra, each
                    ' link is checked against its own contract item. Otherwise the links are
                    ' totalled and checked against the contract-level SI records. A failed
                    ' sub-check only adds its message, and the method goes on to the final
                    ' decision.
                    If gerenciadorContratos.ConsultarVinculoContratoPorItemAoPlanejamentoPorContrato(request.Empresa, request.Obra, request.NumeroContrato).RowCount > 0 Then
                        resultadoVinculoContratoPl = ValidarVinculoPlContratoPorItem(request)
                        If Not resultadoVinculoContratoPl.Sucesso Then
                            resultado.AddMensagem(resultadoVinculoContratoPl.Mensagem)
                        End If
                        resultado.Continua = True
                    Else
                        resultadoVinculoContratoPl = ValidarVinculoPlContratoPorContrato(request)
                        If Not resultadoVinculoContratoPl.Sucesso Then
                            resultado.AddMensagem(resultadoVinculoContratoPl.Mensagem)
                        End If
                        resultado.Continua = False
                    End If
                Else
                    ' The balance check applies only when the contract has no PL links. For
                    ' example, valorTotItens 1500 against a balance of 1200 fails with a message,
                    ' while 1200 against 1200 passes, because the test is strictly greater.
                    saldoContrato = gerenciadorContratos.BuscarSaldoTotalItensDoContrato(request.Empresa, request.NumeroContrato.ToString, True)
                    If valorTotItens > saldoContrato Then
                        resultado.AddMensagem("O valor total dos itens do processo está maior que o saldo disponível no contrato.")
                        Return resultado
                    End If
                End If

                ' Success is decided by the absence of messages, so any message added along the
                ' way, from either link path, marks the contract as invalid.
                If String.IsNullOrEmpty(resultado.Mensagem) Then
                    resultado.Sucesso = True
                End If
                Return resultado

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Loads the SI balances linked to the contract items of this obra once. For every
        ''' VinculoPL of every payment item, it confirms that the contract item exists, narrows that
        ''' loaded set to the matching SI row, and compares the linked value with its Saldo. All
        ''' problems are collected and not stopped at the first.
        ''' </summary>
        Private Function ValidarVinculoPlContratoPorItem(request As GravarProcessoRequest) As Comp.ResultadoExecucao
            Try
                Dim resultado As New Comp.ResultadoExecucao() With {.Sucesso = False},
                    gerenciadorContratos As New GerContratos(),
                    itensDoContrato As New Repositorio.ItensContrato(),
                    itensSaldoSi As New Repositorio.ItensContSi(),
                    _filter As String = "", _fltIteCont = ""

                ' When no SI balance rows exist, one message is added and none of the per-link
                ' checks run.
                itensSaldoSi = gerenciadorContratos.ConsultarSaldoVinculoItensContrato(request.Empresa, request.Obra, request.NumeroContrato, False)

                If itensSaldoSi.RowCount > 0 Then
                    For Each itemPgto In request.Itens
                        For Each itemVinculoPl In itemPgto.VinculoPL
                            ' Text key parts go through LiteralFiltro inside single quotes. The
                            ' numeric parts (contract, item, product, ContratoPl) are concatenated
                            ' as they are.
                            _filter = " Obra_ItSi = '" & LiteralFiltro(request.Obra) & "' AND " &
                                       "Contrato_ItSi = " & request.NumeroContrato & " AND " &
                                       "Item_ItSi = " & itemVinculoPl.NumeroItemContrato & " AND " &
                                       "Produto_ItSi = " & itemVinculoPl.CodigoProduto & " AND " &
                                       "ContratoPl_ItSi = " & CInt(itemVinculoPl.Contrato) & "  AND " &
                                       "ItemPl_ItSi = '" & LiteralFiltro(itemVinculoPl.Item) & "' And " &
                                       "Serv_ItSi = '" & LiteralFiltro(itemVinculoPl.Servico) & "' AND " &
                                       "Ins_ItSi = '" & LiteralFiltro(itemVinculoPl.Insumo) & "'"

                            ' The contract item is checked first. If it does not exist, the SI
                            ' lookup is skipped and the missing-item message in the Else is used.
                            itensDoContrato = gerenciadorContratos.ConsultarItensContratoPorChave(request.Empresa, request.NumeroContrato, itemVinculoPl.NumeroItemContrato)
                            If itensDoContrato.RowCount > 0 Then
                                ' The filter is applied to the DefaultView of the already loaded
                                ' set, so no new query is made per link. The RowCount test and the
                                ' Saldo read that follow are taken after this filter is set.
                                CType(itensSaldoSi, DAL.BusinessEntity).DefaultView.Filter = _filter
                                If itensSaldoSi.RowCount > 0 Then
                                    ' Linked value = Quantidade × Preco in Decimal. For example,
                                    ' 10 × 25.50 = 255.00 against a Saldo of 200 adds the
                                    ' over-balance message, while 255.00 against 255.00 passes.
                                    If CDec(itemVinculoPl.Quantidade) * CDec(itemVinculoPl.Preco) > CDec(itensSaldoSi.GetColumn("Saldo")) Then
                                        _fltIteCont = "O valor informado para a SI, é maior que o saldo da SI no item do contrato:" & vbCrLf & "Insumo Proc. : " & itemPgto.Item & vbCrLf & "ProdutoPl    : " & itemVinculoPl.CodigoProduto & vbCrLf & "ContratoPl   : " & itemVinculoPl.Contrato & vbCrLf & "ServiçoPl    : " & itemVinculoPl.Servico & vbCrLf & "ItemPl       : " & itemVinculoPl.Item & vbCrLf & "InsumoPl     : " & itemVinculoPl.Insumo & vbCrLf & "Item Contrato: " & itemVinculoPl.NumeroItemContrato & vbCrLf & "Valor Vinc.  : " & CDec(itemVinculoPl.Quantidade) * CDec(itemVinculoPl.Preco) & vbCrLf & "Saldo Item   : " & CDec(itensSaldoSi.GetColumn("Saldo")) & vbCrLf & vbCrLf

                                        ' InStr returns 0 when the text is not present yet.
                                        ' Identical messages, such as the same link repeated under
                                        ' two payment items, are therefore added only once.
                                        If InStr(resultado.Mensagem, _fltIteCont) = 0 Then
                                            resultado.AddMensagem(_fltIteCont)
                                        End If
                                    End If
                                Else
                                    _fltIteCont = "A SI informada, não foi encontrada no item de contrato selecionado: " & vbCrLf & "ProdutoPl      : " & itemVinculoPl.CodigoProduto & vbCrLf & "ContratoPl     : " & itemVinculoPl.Contrato & vbCrLf & "ServiçoPl      : " & itemVinculoPl.Servico & vbCrLf & "ItemPl         : " & itemVinculoPl.Item & vbCrLf & "InsumoPl       : " & itemVinculoPl.Insumo & vbCrLf & "Item Contrato  : " & itemVinculoPl.NumeroItemContrato & vbCrLf & "Numero Contrato: " & request.NumeroContrato & vbCrLf & vbCrLf

                                    If InStr(resultado.Mensagem, _fltIteCont) = 0 Then
                                        resultado.AddMensagem(_fltIteCont)
                                    End If
                                End If
                                ' The filter is cleared after each link, so the set is left
                                ' unfiltered once the loop ends.
                                CType(itensSaldoSi, DAL.BusinessEntity).DefaultView.Filter = ""
                            Else
                                ' The message names the missing contract item and the contract.
                                ' The same InStr test keeps it from being repeated.
                                _fltIteCont = "O item de contrato informado <" & itemVinculoPl.NumeroItemContrato & ">, não existe no contrato <" & request.NumeroContrato & ">" & vbCrLf & vbCrLf
                                If InStr(resultado.Mensagem, _fltIteCont) = 0 Then
                                    resultado.AddMensagem(_fltIteCont)
                                End If
                            End If
                        Next
                    Next
                Else
                    ' A single message covers the whole request, whatever the items carry.
                    resultado.AddMensagem("Não foram encontradas Si's vinculadas aos itens do contrato <" & request.NumeroContrato & ">")
                End If

                If String.IsNullOrEmpty(resultado.Mensagem) Then
                    resultado.Sucesso = True
                End If
                Return resultado

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Doubles single quotes so a value can sit inside a quoted filter literal. For example,
        ''' O'Brien becomes O''Brien. Convert.ToString turns Nothing into an empty string.
        ''' </summary>
        Private Shared Function LiteralFiltro(valor As Object) As String
            Return Convert.ToString(valor).Replace("'", "''")
        End Function

        ''' <summary>
        ''' Totals the linked value of every VinculoPL by its eight-field SI key across all payment
        ''' items. Each total is then checked once against that SI's remaining balance on the
        ''' contract (ValorVinc minus ValorAprov). It collects one message per failing or unknown
        ''' SI.
        ''' </summary>
        Private Function ValidarVinculoPlContratoPorContrato(request As GravarProcessoRequest) As Comp.ResultadoExecucao
            Try
                Dim resultado As New Comp.ResultadoExecucao() With {.Sucesso = False},
                    listaVinculoPl As New List(Of ContratoPlInfo),
                    contratoPlConsulta As New Repositorio.ContratoPl(),
                    gerenciadorContratos As New GerContratos(),
                    mensagemResulTemp As String = ""

                For Each itemPgto In request.Itens
                    For Each itemVinculoPl In itemPgto.VinculoPL
                        Dim vinculo As New Repositorio.ContratoPlInfo
                        vinculo.Empresa_ContPl = request.Empresa
                        vinculo.Obra_ContPl = request.Obra
                        vinculo.CodCont_ContPl = request.NumeroContrato
                        vinculo.Produto_ContPl = itemVinculoPl.CodigoProduto
                        vinculo.Contrato_ContPl = CInt(itemVinculoPl.Contrato)
                        vinculo.Item_ContPl = itemVinculoPl.Item
                        vinculo.Serv_ContPl = itemVinculoPl.Servico
                        vinculo.Ins_ContPl = itemVinculoPl.Insumo
                        Dim intIndice = -1
                        ' FindIndex matches on all eight key fields. For example, two payment
                        ' items that both link the same SI with 2 × 50 and 3 × 50 end up as one
                        ' entry with ValorAprov_ContPl 250, so the balance is tested against the
                        ' combined amount.
                        intIndice = listaVinculoPl.FindIndex(Function(x) x.Empresa_ContPl = vinculo.Empresa_ContPl AndAlso x.Obra_ContPl = vinculo.Obra_ContPl AndAlso x.CodCont_ContPl = vinculo.CodCont_ContPl AndAlso x.Produto_ContPl = vinculo.Produto_ContPl AndAlso x.Contrato_ContPl = vinculo.Contrato_ContPl AndAlso x.Item_ContPl = vinculo.Item_ContPl AndAlso x.Serv_ContPl = vinculo.Serv_ContPl AndAlso x.Ins_ContPl = vinculo.Ins_ContPl)
                        If intIndice > -1 Then
                            With listaVinculoPl(intIndice)
                                .ValorAprov_ContPl += itemVinculoPl.Quantidade * itemVinculoPl.Preco
                            End With
                        Else
                            vinculo.ValorAprov_ContPl = (itemVinculoPl.Quantidade * itemVinculoPl.Preco)
                            listaVinculoPl.Add(vinculo)
                        End If
                    Next
                Next
                For Each vinculoPl In listaVinculoPl
                    ' The identifying block of product, ContratoPl, service, item and input is
                    ' appended to either message below, so the user can find the SI concerned.
                    mensagemResulTemp = "ProdutoPl : " & vinculoPl.Produto_ContPl & vbCrLf & "ContratoPl: " & vinculoPl.Contrato_ContPl & vbCrLf & "ServiçoPl : " & vinculoPl.Serv_ContPl & vbCrLf & "ItemPl    : " & vinculoPl.Item_ContPl & vbCrLf & "InsumoPl  : " & vinculoPl.Ins_ContPl & vbCrLf & vbCrLf
                    contratoPlConsulta = gerenciadorContratos.ConsultarContratoPlPorChave(vinculoPl.Empresa_ContPl, vinculoPl.Obra_ContPl, vinculoPl.CodCont_ContPl, vinculoPl.Produto_ContPl, vinculoPl.Contrato_ContPl, vinculoPl.Item_ContPl, vinculoPl.Serv_ContPl, vinculoPl.Ins_ContPl)
                    If contratoPlConsulta.RowCount > 0 Then
                        ' Remaining balance = ValorVinc_ContPl − ValorAprov_ContPl. With 1000
                        ' linked and 700 already approved, 300 remains, so an aggregated 250
                        ' passes and 350 fails.
                        If CDec(vinculoPl.ValorAprov_ContPl) > CDec(contratoPlConsulta.ValorVinc_ContPl) - CDec(contratoPlConsulta.ValorAprov_ContPl) Then
                            resultado.AddMensagem("O valor vinculado a Si é maior que o saldo da Si no contrato." & vbCrLf & "Valor vinculado SI: " & CDec(vinculoPl.ValorAprov_ContPl) & vbCrLf & "Saldo SI contrato : " & (CDec(contratoPlConsulta.ValorVinc_ContPl) - CDec(contratoPlConsulta.ValorAprov_ContPl)) & vbCrLf & mensagemResulTemp)
                        End If
                    Else
                        ' No ContratoPl record exists for this key under the contract, so the SI
                        ' cannot be drawn against it.
                        resultado.AddMensagem("A Si informada não pertence ao contrato de material e serviço <" & request.NumeroContrato & ">" & vbCrLf & mensagemResulTemp)
                    End If
                Next

                If String.IsNullOrEmpty(resultado.Mensagem) Then
                    resultado.Sucesso = True
                End If
                Return resultado

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns a list with a single advance record for the process's contract. Total_AdCont
        ''' carries valorProcesso, Valor_AdCont is fixed at 100, and the registration date is today
        ''' with the given user. Discount calculation is zeroed and not linked.
        ''' </summary>
        Private Function PreencherInfoAdiantamentoContrato(processoPgto As GravarProcessoRequest, valorProcesso As Double, usuarioLogado As String) As List(Of Repositorio.AdiantamentoContratoInfo)
            Try
                Dim listaAdiantamento As New List(Of Repositorio.AdiantamentoContratoInfo),
                    adiantamento As New Repositorio.AdiantamentoContratoInfo

                'Pegar os campos que não possuem alteração
                adiantamento.Empresa_AdCont = processoPgto.Empresa
                adiantamento.Obra_AdCont = processoPgto.Obra
                adiantamento.Contrato_AdCont = processoPgto.NumeroContrato
                adiantamento.Valor_AdCont = 100
                adiantamento.DataCad_AdCont = Date.Today
                adiantamento.UsrCad_AdCont = usuarioLogado
                adiantamento.CalcDesc_AdCont = 0
                adiantamento.DescontoVinc_AdCont = False
                adiantamento.Total_AdCont = valorProcesso

                listaAdiantamento.Add(adiantamento)
                Return listaAdiantamento

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Valida os dados de pagamento para verificar se é possível aceitar a inserção do código de barras.
        ''' </summary>
        ''' <param name="banco"></param>
        ''' <param name="conta"></param>
        ''' <param name="tipoEmissao"></param>
        ''' <param name="formaPagamento"></param>
        ''' <param name="tipoPagamento"></param>
        ''' <returns></returns>
        Public Function ValidaDadosPagamentoParaAceitarCodigoDeBarras(banco As String, conta As String, tipoEmissao As String, formaPagamento As String, tipoPagamento As String) As Comp.ResultadoExecucao
            ' The result starts as success. Each check that fails sets Sucesso False and
            ' CampoValidado 0, writes its message and returns at once. The order is bank and
            ' account, emission type, payment form, payment type, and then whether that form and
            ' type go together.
            Dim resultado As New Comp.ResultadoExecucao
            resultado.Sucesso = True

            '--- Validação 1: Verifica o Banco/Conta estão preenchidos
            If String.IsNullOrEmpty(banco) = True Or String.IsNullOrEmpty(conta) = True Then
                resultado.Sucesso = False
                resultado.CampoValidado = 0
                resultado.Mensagem = "É necessário que o Banco e Conta estejam preenchidos. Verifique e tente novamente."
                Return resultado
            End If


            '--- Validação 2: Verifica se o Tipo de Emissão é "Débito Eletrônico"
            If UCase(tipoEmissao) <> "DÉBITO ELETRÔNICO" Then
                ' The emission type is compared after UCase, so any casing of "Débito Eletrônico"
                ' passes. Nothing or an empty value fails, and its text shows as empty in the
                ' message.
                resultado.Sucesso = False
                resultado.CampoValidado = 0
                resultado.Mensagem = $"É necessário que o Tipo de Emissão seja [DÉBITO ELETRÔNICO] para a inclusão do Código de Barras. O Tipo de Emissão informado pelo usuário é [{tipoEmissao}]."
                Return resultado
            End If


            '--- Validação 3: Verifica se a Forma de Pagamento corresponde ao uso do código de Barras
            If Not String.IsNullOrEmpty(formaPagamento) Then
                ' Wrapping the value in slashes makes the InStr test match whole codes only. "3"
                ' becomes "/3/", which is not found even though "30" is listed. Both "4" and "04"
                ' are listed, so either spelling is accepted.
                If InStr("/30/31/4/04/29/35/91/13/19/16/17/21/22/23/24/", $"/{formaPagamento}/") <> 0 Then

                    '--- Validação 4: Verifica se o Tipo de Pagamento corresponde ao uso do código de Barras
                    If Not String.IsNullOrEmpty(tipoPagamento) Then
                        ' Only payment types 20, 22 and 98 accept a barcode. Any other type fails
                        ' here, before the form-and-type pairing is checked.
                        If InStr("/20/22/98/", $"/{tipoPagamento}/") = 0 Then
                            resultado.Sucesso = False
                            resultado.CampoValidado = 0
                            resultado.Mensagem = $"O Tipo de Pagamento informado não permite o uso de código de barras. Informe outro Tipo de Pagamento que aceite a inserção do código de barras."
                            Return resultado
                        Else

                            '--- Valida a correspondencia dos códigos informados para Tipo e Pagamento, pois cada Tipo de Pagamento 
                            '--- possui a sua própria Forma de Pagamento 
                            Select tipoPagamento
                                ' Type 22 accepts only the account and bill forms in this list.
                                ' For example, type 22 with form 30 passes the first form check
                                ' but fails here.
                                Case "22" ' Pagamento de Contas/Boletos
                                    If InStr("/16/17/19/21/22/23/24/35/91/", $"/{formaPagamento}/") = 0 Then
                                        resultado.Sucesso = False
                                        resultado.CampoValidado = 0
                                        resultado.Mensagem = $"O Tipo de Pagamento [{tipoPagamento}] não corresponde a Forma de Pagamento [{formaPagamento}]."
                                        Return resultado
                                    End If

                                ' Types 20 and 98 share one list of tax forms. For example, form
                                ' 13 passes and form 16 fails with the mismatch message.
                                Case "20", "98" ' Pagamento de Impostos e Tributos (Darf, Sefip) e de Tributo por código de barras (Ex: [Carnê de IPTU], [Carnê de IPVA] etc...)
                                    If InStr("/4/04/13/30/31/", $"/{formaPagamento}/") = 0 Then
                                        resultado.Sucesso = False
                                        resultado.CampoValidado = 0
                                        resultado.Mensagem = $"O Tipo de Pagamento [{tipoPagamento}] não corresponde a Forma de Pagamento [{formaPagamento}]."
                                        Return resultado
                                    End If

                            End Select

                        End If
                    Else
                        resultado.Sucesso = False
                        resultado.CampoValidado = 0
                        resultado.Mensagem = $"O Tipo de Pagamento não está preenchido. Verifique e tente novamente."
                        Return resultado
                    End If
                Else
                    resultado.Sucesso = False
                    resultado.CampoValidado = 0
                    resultado.Mensagem = "A Forma de Pagamento informada não permite o uso de código de barras. Informe outra Forma de Pagamento que aceite a inserção do código de barras."
                    Return resultado
                End If
            Else
                resultado.Sucesso = False
                resultado.CampoValidado = 0
                resultado.Mensagem = $"A Forma de Pagamento não está preenchida. Verifique e tente novamente."
                Return resultado
            End If

            ' This point is reached only when every check passed, so Sucesso is still True and
            ' Mensagem is unset.
            Return resultado
        End Function


        ''' <summary>
        ''' Valida os dados de pagamento para verificar se é possível aceitar a inserção do PIX Copia e Cola.<br></br>
        ''' A Forma de Pagamento para esta modalidade está parametrizada para o ID (47).
        ''' </summary>
        ''' <param name="banco"></param>
        ''' <param name="conta"></param>
        ''' <param name="tipoEmissao"></param>
        ''' <param name="formaPagamento"></param>
        ''' <param name="tipoPagamento"></param>
        ''' <returns></returns>
        Public Function ValidaDadosPagamentoParaAceitarPixCopiaCola(banco As String, conta As String, tipoEmissao As String, formaPagamento As String, tipoPagamento As String) As Comp.ResultadoExecucao
            ' Checks in this order: the emission type must be Débito Eletrônico; bank and account
            ' must be filled and the bank must accept electronic form 47 through FormasPagamento;
            ' the form must be exactly "47"; and the type must be 20 or 98. It returns at the
            ' first failure with CampoValidado 0.
            Dim formaPagto As New FormasPagamento
            Dim resultadoExecucao As New Comp.ResultadoExecucao
            resultadoExecucao.Sucesso = True

            '--- Validação 1: Verifica se o Tipo de Emissão é "Débito Eletrônico"
            If UCase(tipoEmissao) <> "DÉBITO ELETRÔNICO" Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.CampoValidado = 0
                resultadoExecucao.Mensagem = $"É necessário que o Tipo de Emissão seja [DÉBITO ELETRÔNICO] para a inclusão do PIX Copia e Cola. O Tipo de Emissão informado pelo usuário é [{tipoEmissao}]."
                Return resultadoExecucao
            End If


            '--- Validação 2: Verifica se o Banco/Conta estão preenchidos e se o Banco é apto ao uso do Pix Copia e Cola
            If Not String.IsNullOrEmpty(banco) And Not String.IsNullOrEmpty(conta) Then
                ' CInt(banco) raises an exception when the bank is not numeric, and with no Try
                ' here that exception reaches the caller.
                formaPagto.FormaPgtoEletronico = "47"
                formaPagto.Banco = CInt(banco)

                ' The result is replaced by the one from ValidarFormaPagamentoBanco. When the bank
                ' is accepted, that object is the one carried on and returned at the end.
                resultadoExecucao = formaPagto.ValidarFormaPagamentoBanco()
                If Not resultadoExecucao.Sucesso Then
                    ' The message from the bank check is overwritten with one that names the bank.
                    ' Sucesso stays as that check left it.
                    resultadoExecucao.Mensagem = $"O Banco [{banco}] não está apto para o uso do PIX Copia e Cola. Momentaneamente, utilize outro Banco para gerar as parcelas através do Pix Copia e Cola."
                    resultadoExecucao.CampoValidado = 0
                    Return resultadoExecucao
                End If
            Else
                resultadoExecucao.Sucesso = False
                resultadoExecucao.CampoValidado = 0
                resultadoExecucao.Mensagem = "É necessário que o Banco e Conta estejam preenchidos. Verifique e tente novamente."
                Return resultadoExecucao
            End If


            '--- Validação 3: Verifica se a Forma de Pagamento corresponde ao uso do PIX Copia e Cola (47)
            If formaPagamento <> "47" Then
                ' The comparison is a plain string match, so "047" or " 47" does not count as 47.
                resultadoExecucao.Sucesso = False
                resultadoExecucao.CampoValidado = 0
                resultadoExecucao.Mensagem = "A Forma de Pagamento para PIX Copia e Cola deve ser [47]. Verifique a Forma de Pagamento e tente novamente."
                Return resultadoExecucao
            Else

                '--- Validação 4: Verifica se o Tipo de Pagamento corresponde ao uso do PIX Copia e Cola (47)
                If InStr("/20/98/", $"/{tipoPagamento}/") = 0 Then
                    ' The type must be exactly 20 or 98. An empty or Nothing type becomes "//",
                    ' which is not in the list, so it fails here.
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.CampoValidado = 0
                    resultadoExecucao.Mensagem = $"O Tipo de Pagamento [{tipoPagamento}] não corresponde a Forma de Pagamento [{formaPagamento}]."
                    Return resultadoExecucao
                End If
            End If

            ' This is reached only after the bank check succeeded and the form and type matched,
            ' so it returns the bank check's successful result.
            Return resultadoExecucao
        End Function
#End Region

    End Class
End Namespace
