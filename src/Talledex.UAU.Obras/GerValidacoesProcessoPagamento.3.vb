' Validates the item lines of a payment process received through the API, with one routine for
' planned inputs and one for compositions. Each routine walks its list and checks every item
' against repository records: planned input or composition, CAP and unit. Neither routine stops at
' the first problem. Each failed rule appends a message to one shared Comp.ResultadoExecucao and
' sets Sucesso to False, so the caller gets all messages for the whole list in a single pass. Both
' routines apply the same CAP chain, the same zero-value checks and the same decimal-place checks,
' driven by casasDecQtde and casasDecPreco.
Imports Talledex.UAU.Repositorio

Partial Public Class GerValidacoesProcessoPagamento

#Region "VALIDAÇÕES REFERENTES APENAS À API"

    ''' <summary>
    ''' Função para validações dos itens de insumos planejados no processo de pagamento, API do Inserir Processo Pagamento
    ''' </summary>
    ''' <param name="insumosProc"></param>
    ''' <returns></returns>
    Private Function ValidacoesInsumosPlanejadosProcessoPagamentoAPI(insumosProc As List(Of Comp.ItensProcessoPagamento), casasDecQtde As Byte, casasDecPreco As Byte) As Comp.ResultadoExecucao

        ' A single result object collects the messages of every item in the list, so it is created
        ' once, outside the loop.
        Dim objResultadoExecucao As New Comp.ResultadoExecucao
        Dim objCAPProc As New Repositorio.CAP
        Dim objInsumosProc As New Repositorio.Insumos
        Dim msgRetorno As String = String.Empty

        Try

            ' Sucesso starts True and is only ever set to False below, so one failed check on any
            ' item fails the whole result. For an empty list no check runs, and the result comes
            ' back successful with no messages.
            objResultadoExecucao.Sucesso = True

            For Each insumo As Comp.ItensProcessoPagamento In insumosProc

                ' A new Insumos object is created for each item, so a row from an earlier item
                ' cannot be mistaken for the current one.
                objInsumosProc = New Repositorio.Insumos
                ' The planned input is looked up by three keys: input code, company and work, all
                ' taken from the item. A row is found only when that input is planned for that
                ' same company and work.
                objInsumosProc.LoadByPrimaryKey(insumo.Itens_proc.CodInsProc_Item, insumo.Itens_proc.Empresa_item, insumo.Itens_proc.ObraProc_Item)

                ' When the planned input is missing, this is the only message recorded for the
                ' item. The later checks compare against the loaded planning row, so they are all
                ' skipped.
                If objInsumosProc.RowCount = 0 Then
                    objResultadoExecucao.AddMensagem("O insumo <" & insumo.Itens_proc.CodInsProc_Item & "> não foi encontrado no planejamento.")
                    objResultadoExecucao.Sucesso = False

                Else

                    '' VALIDAR CAP
                    If String.IsNullOrEmpty(insumo.Itens_proc.CapInsProc_Item) Then
                        objResultadoExecucao.AddMensagem("O insumo <" & insumo.Itens_proc.CodInsProc_Item & "> não possui CAP informado.")
                        objResultadoExecucao.Sucesso = False
                    Else
                        ' The CAP checks form a chain: first not registered, then AtInat_cger = 1
                        ' (inactive), then TipoCap_Cger other than 0. Only the first failure that
                        ' matches is reported for the item.
                        objCAPProc = New CAP
                        objCAPProc.LoadByPrimaryKey(insumo.Itens_proc.CapInsProc_Item)

                        If (objCAPProc.RowCount = 0) Then
                            objResultadoExecucao.AddMensagem("O CAP <" & insumo.Itens_proc.CapInsProc_Item &
                                            "> informado para o insumo <" & insumo.Itens_proc.CodInsProc_Item & "> não está cadastrado.")
                            objResultadoExecucao.Sucesso = False
                        ElseIf objCAPProc.AtInat_cger = 1 Then
                            objResultadoExecucao.AddMensagem("O CAP <" & insumo.Itens_proc.CapInsProc_Item & " - " & objCAPProc.Desc_cger &
                                            "> informado para o insumo <" & insumo.Itens_proc.CodInsProc_Item & "> está inativo.")
                            objResultadoExecucao.Sucesso = False
                        ElseIf objCAPProc.TipoCap_Cger <> 0 Then ''' Tipo 0-Geral

                            ' Only CAP type 0 (general) is accepted for item lines. Any other type
                            ' is rejected here, with the code and description of the loaded CAP
                            ' included in the message.
                            objResultadoExecucao.AddMensagem(String.Format("O CAP {0} - {1} não pode ser utilizado para o insumo <{2}>, pois é do tipo 1-Acréscimo/Desconto. É necessário escolher um CAP do tipo 0-Geral.", objCAPProc.Codigo_cger, objCAPProc.Desc_cger, insumo.Itens_proc.CodInsProc_Item))
                            objResultadoExecucao.Sucesso = False
                        End If
                    End If


                    '' VALIDAR UNIDADE
                    If String.IsNullOrEmpty(insumo.Itens_proc.UnidProc_Item) Then
                        objResultadoExecucao.AddMensagem("O insumo <" & insumo.Itens_proc.CodInsProc_Item & "> não possui unidade informada.")
                        objResultadoExecucao.Sucesso = False

                    ElseIf objInsumosProc.Unid_ins <> insumo.Itens_proc.UnidProc_Item Then

                        ' The item's unit must equal the unit stored on the planned input
                        ' (Unid_ins). An empty unit is reported by the branch above instead of
                        ' being compared.
                        objResultadoExecucao.AddMensagem("A unidade <" & insumo.Itens_proc.UnidProc_Item & "> está diferente da unidade do insumo planejado <" & insumo.Itens_proc.CodInsProc_Item & ">.")
                        objResultadoExecucao.Sucesso = False

                    End If

                    '' 2-Verba
                    If objInsumosProc.G1G2_ins = 2 And insumo.Itens_proc.QtdeProc_Item > 1 Then
                        ' G1G2_ins = 2 marks a lump-sum input, whose quantity may not exceed 1.
                        ' For example, 1.5 fails here and 1 passes. A quantity of 0 passes this
                        ' test but is caught by the zero-quantity check that follows.
                        objResultadoExecucao.AddMensagem("Insumo planejado do tipo <2 - Verba> só permite informar quantidade <1>. Verifique a quantidade informada para o insumo <" & insumo.Itens_proc.CodInsProc_Item & ">")
                        objResultadoExecucao.Sucesso = False
                    End If


                    '' validar quantidade zerada
                    If insumo.Itens_proc.QtdeProc_Item = 0 Then
                        objResultadoExecucao.AddMensagem("O Insumo planejado <" & insumo.Itens_proc.CodInsProc_Item & "> está com a quantidade zerada.")
                        objResultadoExecucao.Sucesso = False
                    End If

                    '' validar preço zerado
                    If insumo.Itens_proc.ValUnitProc_Item = 0 Then
                        objResultadoExecucao.AddMensagem("O Insumo planejado <" & insumo.Itens_proc.CodInsProc_Item & "> está com o preço zerado.")
                        objResultadoExecucao.Sucesso = False
                    End If

                    '' validar casas decimais da quantidade
                    Dim qtdePosVirgula As Integer = InStr(insumo.Itens_proc.QtdeProc_Item, ",")

                    ' The decimal check runs only when the text form of the quantity contains a
                    ' comma. A whole number such as 12 has none, so it is skipped.
                    If qtdePosVirgula > 0 Then
                        ' The first Mid keeps the digits after the comma, and the second keeps
                        ' only those beyond the allowed count. For example, "12,3456" with
                        ' casasDecQtde = 2 gives "3456", then "56". Since 56 > 0, the quantity is
                        ' rejected.
                        If Comp.MetodosGerais.Dbl(Mid(Mid(insumo.Itens_proc.QtdeProc_Item, qtdePosVirgula + 1), casasDecQtde + 1)) > 0 Then
                            objResultadoExecucao.AddMensagem("A quantidade do insumo planejado <" & insumo.Itens_proc.CodInsProc_Item & "> possui casas decimais que ultrapassam a configurada no sistema <" & casasDecQtde & ">")
                            objResultadoExecucao.Sucesso = False
                        End If
                    End If

                    '' validar casas decimais do preço
                    Dim precoPosVirgula As Integer = InStr(insumo.Itens_proc.ValUnitProc_Item, ",")

                    If precoPosVirgula > 0 Then
                        ' This applies the same digit-trimming to the price using casasDecPreco.
                        ' For example, "10,125" with 2 places leaves "5", which is greater than
                        ' zero, so the price is rejected.
                        If Comp.MetodosGerais.Dbl(Mid(Mid(insumo.Itens_proc.ValUnitProc_Item, precoPosVirgula + 1), casasDecPreco + 1)) > 0 Then
                            objResultadoExecucao.AddMensagem("O preço do insumo planejado <" & insumo.Itens_proc.CodInsProc_Item & "> possui casas decimais que ultrapassam a configurada no sistema <" & casasDecPreco & ">")
                            objResultadoExecucao.Sucesso = False
                        End If
                    End If
                End If

            Next

            '' Valor de retorno da funcao
            Return objResultadoExecucao

        Catch ex As Exception
            ' The exception is rethrown as is, so a repository failure aborts the validation, and
            ' the messages gathered so far are not returned.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função para validações de composições no processo de pagamento, API do Inserir Processo Pagamento
    ''' </summary>
    ''' <returns></returns>
    Private Function ValidacoesComposicaoProcessoPagamentoAPI(composicoes As List(Of Comp.ItensProcessoPagamento), casasDecQtde As Byte, casasDecPreco As Byte, codServFiscal As Integer, validarCodServFiscal As Boolean) As Comp.ResultadoExecucao

        ' As with planned inputs, one result object accumulates the messages of all compositions,
        ' and it starts successful.
        Dim objResultadoExecucao As New Comp.ResultadoExecucao
        Dim objResultadoForLoop As New Comp.ResultadoExecucao
        ' Compositions are looked up through GerComposicoes by code alone. Unlike planned inputs,
        ' no company or work is part of the key.
        Dim procComposObjComp As New Comp.GerComposicoes
        Dim objProcCompos As Repositorio.Composicoes
        Dim objCAPProc As New Repositorio.CAP
        Dim objUnidade As New Repositorio.Unidade
        Dim msgRetorno As String = String.Empty

        Try

            objResultadoExecucao.Sucesso = True

            For Each composicao As Comp.ItensProcessoPagamento In composicoes
                objProcCompos = New Repositorio.Composicoes

                '' VALIDAR CODIGO COMPOSICAO
                objProcCompos = procComposObjComp.ConsultarComposicoesPorChave(composicao.Itens_proc.CodInsProc_Item)

                ' An unregistered composition gets only this message, and every other check for
                ' that item is skipped.
                If objProcCompos.RowCount = 0 Then
                    objResultadoExecucao.AddMensagem("A composição <" & composicao.Itens_proc.CodInsProc_Item & "> não está cadastrada.")
                    objResultadoExecucao.Sucesso = False

                Else

                    '' VALIDAR SE COMPOSICAO ESTA INATIVA
                    If objProcCompos.AtInat_comp = 1 Then
                        ' An inactive composition is reported, but the remaining checks still run,
                        ' so the same item can collect further messages.
                        objResultadoExecucao.AddMensagem("A composição <" & composicao.Itens_proc.CodInsProc_Item & "> está inativa.")
                        objResultadoExecucao.Sucesso = False
                    End If

                    '' VALIDAR CODIGO DO SERVICO FISCAL DA COMPOSICAO
                    If validarCodServFiscal Then
                        ' The service-code checks run only when validarCodServFiscal is set.
                        ' NumCsf_comp = 0 means no service code is registered for the composition;
                        ' otherwise, it must equal codServFiscal given for the process. For
                        ' example, 7 on the process and 12 on the composition produces the
                        ' mismatch message.
                        If objProcCompos.NumCsf_comp = 0 Then
                            ' válido apenas para os clientes que utilizam o código do serviço fiscal nas composições e processo de pagamento
                            objResultadoExecucao.AddMensagem("A composição <" & composicao.Itens_proc.CodInsProc_Item & "> não possui código do serviço fiscal cadastrado.")
                            objResultadoExecucao.Sucesso = False

                        ElseIf codServFiscal <> objProcCompos.NumCsf_comp Then
                            objResultadoExecucao.AddMensagem("O código do serviço fiscal cadastrado para a composição <" & composicao.Itens_proc.CodInsProc_Item & "> é diferente do código do serviço fiscal informado para o processo.")
                            objResultadoExecucao.Sucesso = False
                        End If
                    End If

                    '' VALIDAR CAP
                    If String.IsNullOrEmpty(composicao.Itens_proc.CapInsProc_Item) Then
                        objResultadoExecucao.AddMensagem("A composição <" & composicao.Itens_proc.CodInsProc_Item & "> não possui CAP informado.")
                        objResultadoExecucao.Sucesso = False
                    Else
                        ' The CAP is loaded by its code and goes through the same chain as for
                        ' planned inputs: not registered, inactive, then type other than 0. Here,
                        ' the inactive message omits the CAP description.
                        objCAPProc.LoadByPrimaryKey(composicao.Itens_proc.CapInsProc_Item)

                        If (objCAPProc.RowCount = 0) Then
                            objResultadoExecucao.AddMensagem("O CAP <" & composicao.Itens_proc.CapInsProc_Item &
                                            "> informado para a composição <" & composicao.Itens_proc.CodInsProc_Item & "> não está cadastrado.")
                            objResultadoExecucao.Sucesso = False
                        ElseIf objCAPProc.AtInat_cger = 1 Then
                            objResultadoExecucao.AddMensagem("O CAP <" & composicao.Itens_proc.CapInsProc_Item &
                                            "> informado para a composição <" & composicao.Itens_proc.CodInsProc_Item & "> está inativo.")
                            objResultadoExecucao.Sucesso = False
                        ElseIf objCAPProc.TipoCap_Cger <> 0 Then ''' Tipo 0-Geral

                            objResultadoExecucao.AddMensagem(String.Format("O CAP {0} - {1} não pode ser utilizado para a composição <{2}>, pois é do tipo 1-Acréscimo/Desconto. É necessário escolher um CAP do tipo 0-Geral.", objCAPProc.Codigo_cger, objCAPProc.Desc_cger, composicao.Itens_proc.CodInsProc_Item))
                            objResultadoExecucao.Sucesso = False
                        End If
                    End If

                    '' validar quantidade zerada
                    If composicao.Itens_proc.QtdeProc_Item = 0 Then
                        objResultadoExecucao.AddMensagem("A composição <" & composicao.Itens_proc.CodInsProc_Item & "> está com a quantidade zerada.")
                        objResultadoExecucao.Sucesso = False
                    End If

                    '' validar preço zerado
                    If composicao.Itens_proc.ValUnitProc_Item = 0 Then
                        objResultadoExecucao.AddMensagem("A composição <" & composicao.Itens_proc.CodInsProc_Item & "> está com o preço zerado.")
                        objResultadoExecucao.Sucesso = False
                    End If

                    '' validar casas decimais da quantidade
                    Dim qtdePosVirgula As Integer = InStr(composicao.Itens_proc.QtdeProc_Item, ",")

                    If qtdePosVirgula > 0 Then
                        ' This is the same digit-trimming test as for planned inputs. Only nonzero
                        ' digits beyond casasDecQtde after the comma cause the rejection.
                        If Comp.MetodosGerais.Dbl(Mid(Mid(composicao.Itens_proc.QtdeProc_Item, qtdePosVirgula + 1), casasDecQtde + 1)) > 0 Then
                            objResultadoExecucao.AddMensagem("A quantidade da composição <" & composicao.Itens_proc.CodInsProc_Item & "> possui casas decimais que ultrapassam a configurada no sistema <" & casasDecQtde & ">")
                            objResultadoExecucao.Sucesso = False
                        End If
                    End If

                    '' validar casas decimais do preço
                    Dim precoPosVirgula As Integer = InStr(composicao.Itens_proc.ValUnitProc_Item, ",")

                    If precoPosVirgula > 0 Then
                        If Comp.MetodosGerais.Dbl(Mid(Mid(composicao.Itens_proc.ValUnitProc_Item, precoPosVirgula + 1), casasDecPreco + 1)) > 0 Then
                            objResultadoExecucao.AddMensagem("O preço da composição <" & composicao.Itens_proc.CodInsProc_Item & "> possui casas decimais que ultrapassam a configurada no sistema <" & casasDecPreco & ">")
                            objResultadoExecucao.Sucesso = False
                        End If
                    End If

                    '' VALIDAR UNIDADE
                    If String.IsNullOrEmpty(composicao.Itens_proc.UnidProc_Item) Then
                        objResultadoExecucao.AddMensagem("A composição <" & composicao.Itens_proc.CodInsProc_Item & "> não possui unidade informada.")
                        objResultadoExecucao.Sucesso = False

                    Else
                        ' A composition's unit only has to exist in the Unidade table. Unlike a
                        ' planned input, it is not compared with any stored unit.
                        objUnidade.LoadByPrimaryKey(composicao.Itens_proc.UnidProc_Item)

                        If objUnidade.RowCount = 0 Then
                            objResultadoExecucao.AddMensagem("A unidade <" & composicao.Itens_proc.UnidProc_Item & "> informada para a composição <" & composicao.Itens_proc.CodInsProc_Item & "> não está cadastrada.")
                            objResultadoExecucao.Sucesso = False
                        End If

                    End If

                End If
            Next

            '' Valor de retorno da funcao
            Return objResultadoExecucao

        Catch ex As Exception
            ' The exception is rethrown unchanged, and the partial result is not returned to the
            ' caller.
            Throw
        End Try
    End Function

#End Region

End Class
