' Decides whether a purchase requisition may go on to a payment process, and returns the decision
' in a Comp.ResultadoExecucao. The requisition header is loaded first and checked for its stage,
' sales-contract dates and, when it came from a corporate agreement, the agreement's status,
' validity period and minimum purchase value. A header failure returns at once with one composed
' message, and the items are never examined. Otherwise the items are loaded and the same table is
' filtered several times to find zero totals, unconfirmed items, FOB freight whose freight
' requisition is cancelled or rejected, and quantities or prices with too many decimal places. The
' item checks append messages and clear Sucesso but keep going, so the caller receives every item
' problem together.
#If TARGET_DB <> "INFORMIX" Then
Imports System.Data.SqlClient
#End If
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports System.Web
Imports System.Xml.XPath
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Globalization.CultureInfo
Imports VB = Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.ContratosVendas.Comp

Partial Public Class GerRequisicaoCompra

        ''' <summary>
        ''' Returns a result whose Sucesso is False when any check fails; casasDecQtde and
        ''' casasDecPreco are the allowed decimal places for quantity and price. When no requisition
        ''' row matches the key, no check runs and the result comes back with Sucesso True and no
        ''' message.
        ''' </summary>
        Public Function ValidarDadosRequisicaoAPagar(empresa As Integer,
                                                 obra As String,
                                                 numPedRequisicao As Integer,
                                                 casasDecQtde As Integer,
                                                 casasDecPreco As Integer) As Comp.ResultadoExecucao

        Dim resultado As Comp.ResultadoExecucao
        Dim dtbItens As Repositorio.ItensCot_temp
        Dim dtbPedFrete As Repositorio.RequisicaoCompra
        Dim dados As Repositorio.RequisicaoCompra
        Dim dtbEmpresa As GerEmpresas
        Dim dtbObra As GerObras
        Dim mensagem = String.Empty
        Dim existeItensNaoConfirmados As Boolean
        Dim posStr As Integer
        Dim dtbAC As Repositorio.AcordoCorporativo
        Dim vlrTotalReq As Double

        Try

            resultado = New Comp.ResultadoExecucao
            dados = New Repositorio.RequisicaoCompra


            dtbItens = New Repositorio.ItensCot_temp

            dtbEmpresa = New GerEmpresas
            dtbObra = New GerObras
            dtbAC = New Repositorio.AcordoCorporativo
            existeItensNaoConfirmados = False
            ' Sucesso starts True so each header check can clear it, and the later header checks
            ' test it so that an earlier failure is not overridden.
            resultado.Sucesso = True

            '------------------------------------------------------------------------------------------
            ' Consisto a requisição
            dados = Me.ConsultarRequisicaoPorChave(empresa, numPedRequisicao, obra)
            If dados.RowCount > 0 Then
                ' Only stage 0 may proceed; any other stage fails, and the remaining header checks
                ' are skipped because they test Sucesso.
                If dados.Estagio_ReqComp <> 0 Then
                    resultado.Sucesso = False
                    mensagem = "Só é permitido gerar processo de pagamento para requisição de compra com estágio <0 - Criada>."
                End If

                If resultado.Sucesso = True Then
                    Select Case dados.Origem_ReqComp
                        Case TipoOrigemRequisicao.Contrato_Vendas_Desmembrar,
                            TipoOrigemRequisicao.Contrato_Vendas_NScomercial
                            ' For requisitions generated from a sales contract, this call replaces
                            ' resultado entirely, so its Sucesso decides whether the agreement
                            ' checks below run.
                            resultado = ValidarDatasReqCompraFatDireto(CType(empresa, Short), obra, numPedRequisicao)
                        Case Else
                    End Select
                End If

                ' -----------------------------------------------------------------
                If dados.NumAc_ReqComp > 0 And resultado.Sucesso = True Then

                    ' Loads the agreement row into dtbAC, and the status, dates and minimum values
                    ' below are read from it.
                    dtbAC.ConsultarPorChave(dados.NumAc_ReqComp)

                    'OS 48394  - msg: Não ser permitido gerar o processo de pagamento. A requisição de compra foi gerada a partir de um acordo corporativo e o acordo encontra-se inativo.
                    If dtbAC.AtInat_ac = 1 Then
                        resultado.Sucesso = False
                        mensagem = "Não será permitido gerar o processo de pagamento. A requisição de compra foi gerada a partir de um acordo corporativo e o acordo encontra-se inativo."
                    End If

                    'OS 48394  - msg: Não será permitido gerar o processo de pagamento. A requisição de compra foi gerada a partir de um acordo corporativo e o acordo não está mais com o período vigente.
                    If dtbAC.DataInicio_ac > Date.Now.Date Or (dtbAC.DataTermino_ac < Date.Now.Date And resultado.Sucesso = True) Then
                        resultado.Sucesso = False
                        mensagem = "Não será permitido gerar o processo de pagamento. A requisição de compra foi gerada a partir de um acordo corporativo e o acordo não está mais com o período vigente."
                    End If


                    'OS 48394  - msg: Não será permitido gerar o processo de pagamento. O total da requisição está menor que o valor mínimo de compra do acordo corporativo.
                    If If(dados.NumPedFrete_ReqComp > 0, Dbl(dtbAC.GetColumn("ValorMinPedFOB_ac")), Dbl(dtbAC.GetColumn("ValorMinPedCIF_ac"))) > 0.0 And resultado.Sucesso = True Then

                        ' The total passes through the two-decimal format before being stored, so
                        ' the comparison below works on the value shown in the message.
                        vlrTotalReq = Format(ConsultarTotalRequisicao(empresa, obra, "", numPedRequisicao), "###,###,###,###,##0.00")
                        If CDec(vlrTotalReq) < CDec(If(dados.NumPedFrete_ReqComp > 0, Dbl(dtbAC.GetColumn("ValorMinPedFOB_ac")), Dbl(dtbAC.GetColumn("ValorMinPedCIF_ac")))) Then

                            resultado.Sucesso = False
                            mensagem = "Não será permitido gerar o processo de pagamento. O total da requisição está menor que o valor mínimo de compra do acordo corporativo." + vbCrLf +
                            "Valor mínimo " + If(dados.NumPedFrete_ReqComp > 0, "FOB", "CIF") + " do acordo: " + Format(If(dados.NumPedFrete_ReqComp > 0, Dbl(dtbAC.GetColumn("ValorMinPedFOB_ac")), Dbl(dtbAC.GetColumn("ValorMinPedCIF_ac"))), "###,###,###,###,##0.00") + vbCrLf +
                            "Valor requisição: " + Format(vlrTotalReq, "###,###,###,###,##0.00") + vbCrLf +
                            "Acordo corporativo: " + CStr(dtbAC.Num_ac)
                        End If
                    End If

                End If

                ' Header failures end here. The message gets the company and work descriptions and
                ' the requisition number appended, and the item checks are not reached.
                If Not (resultado.Sucesso) Then
                    resultado.Mensagem = mensagem &
                        vbCrLf & "Empresa: " & dados.Empresa_ReqComp & " - " & dtbEmpresa.ConsultarEmpresaChave(dados.Empresa_ReqComp).Desc_emp &
                        vbCrLf & "Obra: " & dados.Obra_ReqComp & " - " & dtbObra.ConsultarObraChave(dados.Empresa_ReqComp, dados.Obra_ReqComp).Descr_obr &
                        vbCrLf & "Requisição: " & dados.Num_ReqComp
                    Return resultado
                End If

                '------------------------------------------------------------------------------------------
                ' Consisto os itens
                dtbItens = Me.ConsultarItensRequisicaoApagar(empresa & "-" & obra & "/" & numPedRequisicao)


                ' Items are looked up by the composite text empresa-obra/numPedRequisicao, for
                ' example 1-A01/25. An empty item set fails with its own message in the Else
                ' branch.
                If dtbItens.RowCount > 0 Then

                    ' Consiste itens com total zerado
                    dtbItens.Filter = "Total = 0 AND Confirmado_temp = 1 "
                    ' This check assigns Mensagem instead of appending to it, so it becomes the
                    ' first line of the item messages, followed by one entry per zero-total
                    ' confirmed item.
                    If dtbItens.DefaultView.EOF = False Then
                        dtbItens.DefaultView.MoveFirst()

                        resultado.Sucesso = False
                        resultado.Mensagem = "Não será permitido gerar o processo de pagamento. A requisição de compra possui itens com total zerado." & vbCrLf

                        While dtbItens.DefaultView.EOF = False

                            resultado.AddMensagem("Item: " & dtbItens.Insumo_temp & " - " & dtbItens.GetColumn("Descr_ins") & vbCrLf &
                                                   "Empresa: " & dados.Empresa_ReqComp & " - " & dtbEmpresa.ConsultarEmpresaChave(dados.Empresa_ReqComp).Desc_emp & vbCrLf &
                                                   "Obra: " & dados.Obra_ReqComp & " - " & dtbObra.ConsultarObraChave(dados.Empresa_ReqComp, dados.Obra_ReqComp).Descr_obr & vbCrLf &
                                                   "Requisição: " & dados.Num_ReqComp & vbCrLf)
                            ' MoveNext advances the cursor that DefaultView.EOF tests, so the loop
                            ' visits each row of the filtered view once.
                            dtbItens.MoveNext()
                        End While
                    End If

                    ' Consiste itens não confirmados
                    dtbItens.Filter = ""
                    ' The filter is cleared and the cursor rewound before a new filter is set,
                    ' because the previous loop left the cursor at EOF.
                    dtbItens.DefaultView.MoveFirst()
                    dtbItens.Filter = "Confirmado_temp = 0 "
                    If Not dtbItens.DefaultView.EOF Then
                        dtbItens.DefaultView.MoveFirst()
                        existeItensNaoConfirmados = True

                        ' Unconfirmed items add their own heading and one entry per item, below
                        ' any zero-total messages.
                        resultado.Sucesso = False
                        resultado.AddMensagem("Não será permitido gerar o processo de pagamento. A requisição de compra possui itens que ainda não foram confirmados.")

                        While Not dtbItens.DefaultView.EOF
                            resultado.AddMensagem("Item: " & dtbItens.Insumo_temp & " - " & dtbItens.GetColumn("Descr_ins") & vbCrLf &
                                                   "Empresa: " & dados.Empresa_ReqComp & " - " & dtbEmpresa.ConsultarEmpresaChave(dados.Empresa_ReqComp).Desc_emp & vbCrLf &
                                                   "Obra: " & dados.Obra_ReqComp & " - " & dtbObra.ConsultarObraChave(dados.Empresa_ReqComp, dados.Obra_ReqComp).Descr_obr & vbCrLf &
                                                   "Requisição: " & dados.Num_ReqComp & vbCrLf)
                            dtbItens.MoveNext()
                        End While
                    End If

                    ' Se a requisição tem pedido de frete, Então:
                    ' Consiste o estágio da requisição de frete
                    If dados.GetColumn("NumPedFrete_ReqComp") & "" <> "" Then
                        ' The freight check runs only when the freight requisition column is not
                        ' empty and at least one item has freight type 1 (FOB) and is not marked
                        ' excluded.
                        dtbItens.Filter = ""
                        dtbItens.DefaultView.MoveFirst()
                        dtbItens.Filter = "TipoFrete_temp = 1 AND Excluido_temp = 0 "
                        If dtbItens.DefaultView.EOF = False Then

                            ' The freight requisition is read with the same company and work as
                            ' the main requisition, using its number as the key.
                            dtbPedFrete = Me.ConsultarRequisicaoPorChave(empresa, dados.NumPedFrete_ReqComp, obra)
                            If dtbPedFrete.RowCount Then
                                ' Only cancelled or rejected freight requisitions fail. In the
                                ' message, stage 2 reads as cancelled and any other matching stage
                                ' as rejected.
                                If dtbPedFrete.Estagio_ReqComp = EnumEstagioRequisicaoCompra.Cancelada OrElse
                                    dtbPedFrete.Estagio_ReqComp = EnumEstagioRequisicaoCompra.Reprovada Then

                                    resultado.Sucesso = False
                                    resultado.AddMensagem(String.Format("Não será possível gerar o processo de pagamento, pois a requisição contém itens com tipo de frete 1 - FOB," &
                                                                        " porém a requisição nº {0}, referente ao frete, encontra-se {1}. ",
                                                                        dtbPedFrete.Num_ReqComp, If(dtbPedFrete.Estagio_ReqComp = 2, "cancelada", "reprovada")) & vbCrLf &
                                                          "Empresa: " & dados.Empresa_ReqComp & " - " & dtbEmpresa.ConsultarEmpresaChave(dados.Empresa_ReqComp).Desc_emp & vbCrLf &
                                                          "Obra: " & dados.Obra_ReqComp & " - " & dtbObra.ConsultarObraChave(dados.Empresa_ReqComp, dados.Obra_ReqComp).Descr_obr & vbCrLf &
                                                          "Requisição: " & dados.Num_ReqComp & vbCrLf)
                                End If
                            End If
                        End If
                    End If


                    ' Consiste a qtDoae de casas decimais dos itens
                    dtbItens.Filter = ""
                    ' The decimal checks run over all items, unfiltered, and test both quantity
                    ' and price on each row, so one row can add two sets of messages.
                    dtbItens.DefaultView.MoveFirst()

                    While Not dtbItens.DefaultView.EOF
                        ' InStr gives the 1-based position of the comma, or 0 when there is none.
                        ' Mid from posStr + 1 takes the fraction digits, and the inner Mid skips
                        ' the allowed places.
                        posStr = InStr(dtbItens.QtdeCot_temp, ",")
                        If posStr > 0 Then
                            ' Only text with a comma is checked. Of the digits after the comma,
                            ' anything beyond casasDecQtde places must be zero. For example, "1,235"
                            ' with 2 places keeps "5" and fails, while "1,2500" keeps "00" and passes.
                            If Dbl(Mid(Mid(dtbItens.QtdeCot_temp, posStr + 1), casasDecQtde + 1)) > 0.0 Then

                                ' The wording differs by origin only. The limit is always the
                                ' casasDecQtde passed in.
                                If dados.Origem_ReqComp = TipoOrigemRequisicao.Contrato_Vendas_Desmembrar OrElse
                                    dados.Origem_ReqComp = TipoOrigemRequisicao.Contrato_Vendas_NScomercial Then
                                    ' A requisição de compra foi gerada a partir de um contrato de vendas
                                    ' Então, o cálculo das casas decimais é efetuado com base nas configurações da requisição de compra
                                    resultado.AddMensagem("A quantidade do item ''" & dtbItens.Insumo_temp & "'' possui casas decimais que ultrapassam a configurada na requisição (" & CStr(casasDecQtde) & ")")
                                Else
                                    ' O cálculo é feito com base nas configurações do uau, por meio das VarGer
                                    resultado.AddMensagem("A quantidade do item ''" & dtbItens.Insumo_temp & "'' possui casas decimais que ultrapassam a configurada no sistema (" & CStr(casasDecQtde) & ")")
                                End If

                                resultado.AddMensagem("Empresa: " & dados.Empresa_ReqComp & " - " & dtbEmpresa.ConsultarEmpresaChave(dados.Empresa_ReqComp).Desc_emp & vbCrLf &
                                                      "Obra: " & dados.Obra_ReqComp & " - " & dtbObra.ConsultarObraChave(dados.Empresa_ReqComp, dados.Obra_ReqComp).Descr_obr & vbCrLf &
                                                      "Requisição: " & dados.Num_ReqComp)
                                ' Each failing row ends with a blank entry that separates it from
                                ' the next item's messages.
                                resultado.AddMensagem(" ")
                                resultado.Sucesso = False
                            End If
                        End If
                        ' Price follows the same rule with casasDecPreco. For example, with 3
                        ' places, "10,1250" keeps "0" and passes, while "10,1255" keeps "5" and
                        ' fails.
                        posStr = InStr(dtbItens.PrecoOrc_temp, ",")
                        If posStr > 0 Then
                            If Dbl(Mid(Mid(dtbItens.PrecoOrc_temp, posStr + 1), casasDecPreco + 1)) > 0.0 Then
                                If dados.Origem_ReqComp = TipoOrigemRequisicao.Contrato_Vendas_Desmembrar OrElse dados.Origem_ReqComp = TipoOrigemRequisicao.Contrato_Vendas_NScomercial Then
                                    ' A requisição de compra foi gerada a partir de um contrato de vendas
                                    ' Então, o cálculo das casas decimais é efetuado com base nas configurações da requisição de compra
                                    resultado.AddMensagem("O preço do item ''" & dtbItens.Insumo_temp & "'' possui casas decimais que ultrapassam a configurada na requisição (" & CStr(casasDecPreco) & ").")
                                Else
                                    ' O cálculo é feito com base nas configurações do uau, por meio das VarGer
                                    resultado.AddMensagem("O preço do item ''" & dtbItens.Insumo_temp & "'' possui casas decimais que ultrapassam a configurada no sistema (" & CStr(casasDecPreco) & ").")
                                End If
                                resultado.AddMensagem("Empresa: " & dados.Empresa_ReqComp & " - " & dtbEmpresa.ConsultarEmpresaChave(dados.Empresa_ReqComp).Desc_emp & vbCrLf &
                                              "Obra: " & dados.Obra_ReqComp & " - " & dtbObra.ConsultarObraChave(dados.Empresa_ReqComp, dados.Obra_ReqComp).Descr_obr & vbCrLf &
                                              "Requisição: " & dados.Num_ReqComp)
                                resultado.AddMensagem(" ")

                                ' Sucesso is cleared after the messages, and the loop continues,
                                ' so every row with excess decimals is reported.
                                resultado.Sucesso = False
                            End If
                        End If
                        dtbItens.MoveNext()
                    End While


                Else
                    ' This message uses the empresa and obra parameters rather than fields of the
                    ' requisition row, though both refer to the same key.
                    resultado.Sucesso = False
                    resultado.Mensagem = "A requisição de compra não possui itens aptos para geração do processo." &
                            vbCrLf & "Empresa: " & empresa & " - " & dtbEmpresa.ConsultarEmpresaChave(empresa).Desc_emp &
                            vbCrLf & "Obra: " & obra & " - " & dtbObra.ConsultarObraChave(empresa, obra).Descr_obr &
                            vbCrLf & "Requisição: " & dados.Num_ReqComp

                End If
            End If

            Return resultado

        Catch ex As Exception
            ' Throw rethrows the caught exception with its original stack, so the caller sees the
            ' same error as without the Try.
            Throw
        End Try

    End Function


End Class
