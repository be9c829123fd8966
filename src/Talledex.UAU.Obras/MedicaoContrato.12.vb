' Builds and runs SQL for contract measurements: statement text that updates measurement items and
' totals, and queries that sum the contract balance, open and approved measurements, advances and
' excess values. The validation methods combine these sums to decide whether a measurement may be
' approved or disapproved. Each validation returns a ResultadoExecucao whose Sucesso and Mensagem
' carry the outcome, and ValidarMedicaoExcedenteEmFuncaoReajuste picks among them by a numeric
' code. Most queries are assembled with String.Format, loaded into a repository object through
' loadDefaultView, then read with GetColumn.
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Repositorio

Partial Public Class MedicaoContrato

    ''' <summary>
    ''' Returns SQL text only and runs nothing. The enum value picks one of four statements, and
    ''' each ends with a semicolon, so several results can be appended into one batch. Text values
    ''' pass through Replace, which doubles single quotes so an apostrophe stays inside the literal.
    ''' Quantities and prices go through Str, which always writes a period as the decimal separator
    ''' whatever the current culture, with a leading space for non-negative values. For example, 2,5
    ''' in a Brazilian locale becomes " 2.5".
    ''' </summary>
    Private Function MontarConsultaAtualizacaoItensMedicao(ByVal item As ItemMedicao, ByVal tipoAtualizacaoItemMedicao As TipoAtualizacaoItemMedicao) As String
        Try
            Select Case tipoAtualizacaoItemMedicao
                ' Marks the matching execution-tracking rows as measured (status 2) and stamps
                ' them with the measurement code.
                Case TipoAtualizacaoItemMedicao.AcompExecContrato
                    MontarConsultaAtualizacaoItensMedicao = String.Format("update acompexeccontrato 
                             set status_aec = 2, codmed_aec = {0} 
                             where empresa_aec = {1} And contrato_aec = {2} 
                             And item_aec = {3} And serv_aec = '{4}'", item.ItensMedicaoInfo.CodMed_Item, item.ItensMedicaoInfo.Empresa_Item, item.ItensMedicaoInfo.Contrato_Item, item.ItensMedicaoInfo.ItensCont_Item, Replace(item.ItensMedicaoInfo.Ins_Item, "'", "''"))

                    ' With no tracking codes the IN filter is left off, so every row of that
                    ' company, contract, item and service is updated, and the text never contains
                    ' an empty "IN ( )". Example: codes 15 and 18 append " AND Cod_aec IN (15, 18
                    ' ) ".
                    If item.Acompanhamentos.Count <> 0 Then
                        MontarConsultaAtualizacaoItensMedicao = MontarConsultaAtualizacaoItensMedicao + String.Format(" AND Cod_aec IN ({0} ) ", String.Join(", ", item.Acompanhamentos.ToArray()))
                    End If
                    MontarConsultaAtualizacaoItensMedicao = MontarConsultaAtualizacaoItensMedicao + ";"

                ' New item rows start with ValDiferenca_item at 0, which RetornarValorBrutoMedicao
                ' adds into the gross value.
                Case TipoAtualizacaoItemMedicao.InsercaoItemMedicao
                    MontarConsultaAtualizacaoItensMedicao = String.Format("INSERT INTO ItensMedicao (Empresa_Item, Contrato_Item, CodMed_Item, Ins_Item, Qtde_item, PrecoUnit_item, Unid_item,
                                                                    ItensCont_Item, Reaj_item, Desc_Item, ValDiferenca_item) 
                                          VALUES ({0}, {1}, {2}, '{3}', {4}, {5}, 
                                                  '{6}', {7}, {8}, {9}, 0);", item.ItensMedicaoInfo.Empresa_Item, item.ItensMedicaoInfo.Contrato_Item, item.ItensMedicaoInfo.CodMed_Item, Replace(item.ItensMedicaoInfo.Ins_Item, "'", "''"), Str(item.ItensMedicaoInfo.Qtde_Item), Str(item.ItensMedicaoInfo.PrecoUnit_Item), Replace(item.ItensMedicaoInfo.Unid_Item, "'", "''"), item.ItensMedicaoInfo.ItensCont_Item, item.ItensMedicaoInfo.Reaj_item, item.ItensMedicaoInfo.Desc_Item)

                ' Adds the quantity to what is already stored rather than replacing it. For
                ' example, stored 3 plus Qtde_Item 2 leaves 5, and a negative quantity lowers the
                ' stored value.
                Case TipoAtualizacaoItemMedicao.AtualizacaoItemMedicao
                    MontarConsultaAtualizacaoItensMedicao = String.Format("UPDATE ItensMedicao 
                                SET Qtde_Item = (Qtde_Item + {0})
                                WHERE Empresa_Item = {1} And Contrato_Item = {2} AND CodMed_Item = {3} 
                                AND Ins_Item = '{4}' AND ItensCont_Item = {5};", Str(item.ItensMedicaoInfo.Qtde_Item), item.ItensMedicaoInfo.Empresa_Item, item.ItensMedicaoInfo.Contrato_Item, item.ItensMedicaoInfo.CodMed_Item, Replace(item.ItensMedicaoInfo.Ins_Item, "'", "''"), item.ItensMedicaoInfo.ItensCont_Item)

                ' Any other enum value recomputes the header total Valor_med as the sum of its
                ' items' Total_item. ISNULL turns a measurement with no items into 0 instead of
                ' NULL.
                Case Else
                    MontarConsultaAtualizacaoItensMedicao = String.Format("UPDATE Medicoes SET Valor_med = (SELECT ISNULL(SUM(Total_item), 0) 
                                                                    FROM ItensMedicao im 
                                                                    WHERE im.Empresa_Item = Medicoes.Empresa_med 
                                                                    AND im.Contrato_Item = Medicoes.Contrato_med 
                                                                    AND im.CodMed_Item = Medicoes.Cod_med)
                                    WHERE Empresa_med = {0} AND Contrato_med = {1} AND Cod_med = {2};",
                                           item.ItensMedicaoInfo.Empresa_Item,
                                           item.ItensMedicaoInfo.Contrato_Item,
                                           item.ItensMedicaoInfo.CodMed_Item)
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads only the ValorExcedente_med column of the measurement identified by company, contract
    ''' and code, with the three Where values combined by AND in Load.
    ''' </summary>
    Public Function RetornarValorExcedenteMedicao(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Double
        Dim medicao As New Medicoes
        Try
            medicao.Query.AddResultColumn(Medicoes.ColumnNames.ValorExcedente_med)
            medicao.Where.Empresa_med.Value = codEmpresa
            medicao.Where.Contrato_med.Value = codContrato
            medicao.Where.Cod_med.Value = codMedicao

            medicao.Query.Load("AND")

            RetornarValorExcedenteMedicao = medicao.GetColumn(Medicoes.ColumnNames.ValorExcedente_med)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Approval check: the value still left to measure on the contract, plus the value of other
    ''' open (status 0) measurements, must cover the excess not yet linked to any measurement.
    ''' Example: 1,000 left to measure plus 200 open gives 1,200. An unlinked excess of 1,500 fails
    ''' with the message, while an excess of 1,200 or less passes.
    ''' </summary>
    Function ValidarContratoExcedenteMedicao(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Try
            resultado.Sucesso = True
            Dim saldoAMedir As Double = Me.RetornarSaldoAMedirContrato(codEmpresa, codContrato) + Me.RetornarSaldoMedicaoAberto(codEmpresa, codContrato, codMedicao)
            Dim valorExcedencia As Double = Me.ConsultarValoresExcedenteContrato(codEmpresa, codContrato)

            If saldoAMedir < valorExcedencia Then
                resultado.Mensagem = "Essa medição não pode ser aprovada, pois existe saldo de valor excedente a ser vinculado em medição."
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Approval check for contracts with link type 1. It applies only when at least one measurement
    ''' with linked advances is either readjustment-driven (VerificarSeMedicaoEmFuncaoReajuste type
    ''' 0) or has a positive excess. In that case, this measurement's gross value must fit within
    ''' the PL balance plus its own advances, minus what approved measurements still have to
    ''' receive.
    ''' </summary>
    Function ValidarMedicaoEmFuncaoReajuste(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim listaMedicoes As New Medicoes
        Dim gerContrato As New Comp.GerContratos
        Dim vinculoPL As New ContratoPl
        Try
            resultado.Sucesso = True

            ' verificar se o contrato é de aditivação
            If gerContrato.ConsultarTipoVinculoContrato(codEmpresa, codContrato) <> 1 Then
                Return resultado
            End If

            listaMedicoes = Me.RetornaExcedenteMedicaoComAdiantamento(codEmpresa, codContrato)

            Dim exite As Boolean = False
            ' Stops at the first qualifying row. VB's Or evaluates both operands, so the
            ' readjustment check runs its queries for every row visited, even when the row's
            ' excess alone would qualify.
            While listaMedicoes.DefaultView.EOF = False
                If Me.VerificarSeMedicaoEmFuncaoReajuste(codEmpresa, codContrato, listaMedicoes.GetColumn(Medicoes.ColumnNames.Cod_med), 0).Sucesso Or listaMedicoes.GetColumn(Medicoes.ColumnNames.ValorExcedente_med) > 0 Then
                    exite = True
                    Exit While
                End If
                listaMedicoes.DefaultView.MoveNext()
            End While

            If exite = False Then
                Return resultado
            End If

            ' verificar se possui valor de PL no contrato
            vinculoPL = gerContrato.ConsultarVinculosContratoComPL(codEmpresa, codContrato)

            Dim saldoContrato As Double

            ' Only the first PL link row's balance is read. With no PL link the balance is 0, and
            ' unless advances raise it, the shortfall test below is skipped.
            If vinculoPL.RowCount > 0 Then
                saldoContrato = vinculoPL.GetColumn(ContratoPl.ColumnNames.Saldo_ContPL)
            Else
                saldoContrato = 0
            End If

            ' Reuses listaMedicoes, replacing the advance list loaded above with this
            ' measurement's own row, so the loop must finish before this load.
            listaMedicoes.LoadByPrimaryKey(codMedicao, codContrato, codEmpresa)
            Dim valorBruto As Double = listaMedicoes.GetColumn(Medicoes.ColumnNames.Valor_Med)
            Dim valorMedicaoFutura As Double = Me.RetornarValorMedicaoNaoComplementar(codEmpresa, codContrato, codMedicao)

            ' Advances linked to this measurement are added to the balance it may use.
            saldoContrato += Me.ConsultarAdiantamentoMedicao(codEmpresa, codContrato, codMedicao)

            ' o valor bruto desta medição mais o saldo máximo a pagar nas futuras medições é maior que o saldo de PL, gerar mensagem de erro
            If saldoContrato - valorMedicaoFutura < valorBruto And saldoContrato > 0 Then
                Dim mensagem As String = "Essa medição não pode ser aprovada, pois o saldo do vinculo no contrato não é suficiente para pagar a medição." & vbCrLf & vbCrLf

                ' Format yields a string that VB converts back to a number for the comparison. Any
                ' remainder that rounds to 0.00 therefore gets the complementary-measurement
                ' message instead of an allowed value.
                If Format(saldoContrato - valorMedicaoFutura, "###,###,###,###,##0.00") = 0 Then
                    mensagem += "Esta medição só pode ser aprovada após todas a demais medições estarem com status de medida, pois ela será gerada como medição complementar."
                Else
                    mensagem += "Valor bruto permitido para essa medição: " & Format(saldoContrato - valorMedicaoFutura, "###,###,###,###,##0.00") & vbCrLf & vbCrLf
                    mensagem += "Verifique se existe medição complementar para este contrato, "
                    mensagem += "pois se existir, o saldo final a ser medido deve ser gerado como medição complementar também." & vbCrLf
                End If

                resultado.Mensagem = mensagem
                resultado.Sucesso = False
                Return resultado
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Disapproval check: a measurement whose excess was consumed cannot be disapproved. Such a
    ''' measurement appears as CodMedOrigem_descm in DescMedicao rows, and the message lists the
    ''' codes of the measurements that consumed it.
    ''' </summary>
    Function ValidarDesaprovarMedicaoExcedente(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim strMedicoes As String
        Dim descMed As New DescMedicao

        Try
            resultado.Sucesso = True

            strMedicoes = String.Format("SELECT DISTINCT CodMed_DescM
                     FROM DescMedicao
                    WHERE Empresa_DescM = {0}
                      AND Contrato_DescM = {1}
                      AND CodMedOrigem_descm = {2}", codEmpresa, codContrato, codMedicao)

            descMed.loadDefaultView(strMedicoes)

            Dim drCod As String = ""
            ' Builds a list with a leading comma, e.g. codes 7 and 9 give ",7,9". Mid from
            ' position 2 then drops that comma, giving "7,9". An empty string means nothing
            ' consumed the excess, and the check passes.
            While descMed.DefaultView.EOF = False
                drCod += "," & descMed.GetColumn(DescMedicao.ColumnNames.CodMed_DescM)
                descMed.DefaultView.MoveNext()
            End While

            If Trim(drCod) <> "" Then
                drCod = Mid(drCod, 2, Len(drCod))
                drCod = "Essa medição não pode ser desaprovada, pois seu excedente já foi utilizado nas medições: " & drCod
                resultado.Mensagem = drCod
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Code 0 runs the readjustment/PL check, 1 the contract excess approval check, and 2 the
    ''' disapproval check. Any other code returns the default success without querying.
    ''' </summary>
    Function ValidarMedicaoExcedenteEmFuncaoReajuste(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer, Optional ByVal tipoValidacao As Byte = 0) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Try
            resultado.Sucesso = True
            Select Case tipoValidacao
                Case 0
                    resultado = ValidarMedicaoEmFuncaoReajuste(codEmpresa, codContrato, codMedicao)

                Case 1
                    resultado = ValidarContratoExcedenteMedicao(codEmpresa, codContrato, codMedicao)
                Case 2
                    resultado = ValidarDesaprovarMedicaoExcedente(codEmpresa, codContrato, codMedicao)
            End Select

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes the value still left to measure on the contract. For each contract item it takes
    ''' the contract quantity minus the quantity measured across its measurements of any status,
    ''' times the unit price, and sums the results. The LEFT JOIN keeps never-measured items at full
    ''' value, and grouping by Item_itens keeps the same service on two items apart. Example: 10
    ''' units at 50 with 4 measured gives 300. An over-measured item gives a negative amount that
    ''' lowers the total.
    ''' </summary>
    Public Function RetornarSaldoAMedirContrato(ByVal codEmpresa As Integer, ByVal codContrato As Integer) As Double
        Dim strSQL As String
        Dim listaMedicoes As New Medicoes

        Try
            strSQL = String.Format("SELECT ISNULL(SUM(SaldoItem),0) As SaldoItem
                           FROM(  SELECT Serv_itens, (ISNULL(Qtde_itens, 0) - ISNULL(SUM(Qtde_item), 0)) * Preco_itens As SaldoItem
                                    FROM ItensContrato
                                    LEFT JOIN ItensMedicao
                                      ON Empresa_itens = Empresa_Item
                                     AND Contrato_itens = Contrato_Item
                                     AND Serv_itens = Ins_Item
                                     AND ItensCont_Item = Item_itens 
                                   WHERE Empresa_itens = {0}
                                     AND Contrato_itens = {1}
                                   GROUP BY Item_itens, Serv_itens, Qtde_itens, Preco_itens
                             ) As Resultado", codEmpresa, codContrato)

            listaMedicoes.loadDefaultView(strSQL)

            ' An aggregate without GROUP BY returns one row even with no matches, and ISNULL makes
            ' it 0, so the Else only covers an empty view.
            If listaMedicoes.RowCount > 0 Then
                RetornarSaldoAMedirContrato = listaMedicoes.GetColumn("SaldoItem")
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums quantity times unit price over the items of the contract's open measurements
    ''' (Status_med 0). The measurement passed in is left out of the sum.
    ''' </summary>
    Public Function RetornarSaldoMedicaoAberto(ByVal codEmpresa As Integer, ByVal codContrato As Integer,
                                                ByVal codMedicao As Integer) As Double
        Dim strSQL As String
        Dim listaMedicoes As New Medicoes

        Try
            strSQL = String.Format("SELECT ISNULL(SUM(Qtde_item * PrecoUnit_item),0) AS SaldoItem
                      FROM Medicoes
                     INNER Join ItensMedicao
                        ON Empresa_med = Empresa_Item
                       AND Contrato_med = Contrato_Item
                       AND Cod_med = CodMed_Item
                     WHERE Empresa_Item = {0}
                       AND Contrato_Item = {1}
                       AND CodMed_Item <> {2}
                       AND Status_med = 0", codEmpresa, codContrato, codMedicao)

            listaMedicoes.loadDefaultView(strSQL)

            If listaMedicoes.RowCount > 0 Then
                RetornarSaldoMedicaoAberto = listaMedicoes.GetColumn("SaldoItem")
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists each measurement of the contract that has at least one linked advance, once thanks to
    ''' DISTINCT, with its excess value. The returned object is ready for the caller to walk with
    ''' DefaultView.EOF and MoveNext.
    ''' </summary>
    Function RetornaExcedenteMedicaoComAdiantamento(ByVal codEmpresa As Integer, ByVal codContrato As Integer) As Medicoes
        Dim strSQL As String
        Dim medicao As New Medicoes
        Try

            strSQL = String.Format("Select DISTINCT Cod_med, ValorExcedente_med
                      FROM Medicoes
                     INNER JOIN VincAdiantMedicao
                        ON Empresa_med = Empresa_AdMed
                       AND Contrato_med = Contrato_AdMed
                       AND Cod_med = CodMed_AdMed
                     WHERE Empresa_med = {0}
                       AND Contrato_med = {1} ", codEmpresa, codContrato)

            medicao.loadDefaultView(strSQL)

            Return medicao
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Sucesso reports whether a condition holds, not whether validation passed: it starts False
    ''' and turns True only when the chosen test matches. Type 0 tests whether the measurement is
    ''' covered by advances and carried by readjustment. Type 1 tests for a shortfall with no
    ''' balance at all, and any other type returns False.
    ''' </summary>
    Function VerificarSeMedicaoEmFuncaoReajuste(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer, ByVal tipoValidacao As Byte) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim formatar As New Comp.FormatarUtil
        Dim formatarCasa As String
        Dim gerContrato As New Comp.GerContratos
        Dim contDecimal As New Comp.CasaDecimal
        Dim valorBruto, descontos, adiantamento, reajuste, saldoMedicaoFutura, saldoContrato As Double
        Dim vinculoPL As New Repositorio.ContratoPl
        Dim listaMedicoes As New Medicoes
        Dim statusContrato As Byte
        Try

            resultado.Sucesso = False
            Select Case tipoValidacao
                Case 0

                    contDecimal = gerContrato.ObterCasasDecimaisDoContrato(Comp.GerContratos.TipoConfigCasasDecimais.Medicao, codEmpresa, codContrato)


                    ' When the contract's decimal settings come back with a message, that message
                    ' is passed back with Sucesso False.
                    If Not contDecimal.Mensagem = "" Then
                        resultado.Mensagem = contDecimal.Mensagem
                        resultado.Sucesso = False
                        Return resultado
                    End If

                    formatar.FormatarCasasDecQuantidade(contDecimal.Qtde)
                    ' formatarCasa receives the price-decimal format and is passed to the
                    ' MedicaoContrato constructor.
                    formatarCasa = formatar.FormatarCasasDecQuantidade(contDecimal.Preco)

                    Dim medicao As New MedicaoContrato(False, formatarCasa)
                    ' The gross value is recomputed from the items using the contract's decimal
                    ' places, not read from Valor_med.
                    valorBruto = Me.RetornarValorBrutoMedicao(codEmpresa, codContrato, codMedicao, contDecimal.Qtde, contDecimal.Preco)
                    adiantamento = Me.ConsultarAdiantamentoMedicao(codEmpresa, codContrato, codMedicao)

                    statusContrato = gerContrato.ConsultarContratoPorChave(codEmpresa, codContrato).Status_cont
                    reajuste = Me.CalcularValorAcrescimo(codEmpresa, codContrato, codMedicao, 0, statusContrato, 0)
                    ' Discounts are rounded to two decimals through Format, and the string
                    ' converts back into the Double.
                    descontos = Format(Me.CalcularDescontosEAcrescimos(codEmpresa, codContrato, codMedicao, statusContrato, "", False, False, 0), "###,###,###,###,##0.00")

                    'O valor de adiantamento tem que ser maior ou igual ao valor bruto
                    'O valor de reajuste tem que ser maior que zero
                    'O valor de adiantamento tem que ser menor ou igual ao valor bruto + reajuste
                    'valor bruto + o reajuste - descontos (sem levar em conta os adiantamentos) != 0 
                    resultado.Sucesso = (adiantamento >= valorBruto) And (reajuste > 0) _
                                        And (Not (adiantamento > valorBruto + reajuste)) _
                                        And (Not Format(valorBruto + reajuste - descontos, "###,###,###,###,##0.00") = 0)
                    ' Example for the combined test: gross 1,000, advances 1,000, readjustment 50
                    ' and discounts 200 give 1,000 ≥ 1,000, 50 > 0 and 1,000 ≤ 1,050. The net
                    ' 1,050 − 200 = 850 is not zero, so Sucesso is True. Advances of 900 would
                    ' fail the first test.
                    Return resultado
                Case 1
                    '(mesma coisa que metodo Me.ValidarMedicaoEmFuncaoReajuste)

                    ' verificar se o contrato é de aditivação
                    If gerContrato.ConsultarTipoVinculoContrato(codEmpresa, codContrato) <> 1 Then
                        Return resultado
                    End If

                    ' verificar se possui valor de PL no contrato
                    vinculoPL = gerContrato.ConsultarVinculosContratoComPL(codEmpresa, codContrato)

                    If vinculoPL.RowCount > 0 Then
                        saldoContrato = vinculoPL.GetColumn(ContratoPl.ColumnNames.Saldo_ContPL)
                    Else
                        saldoContrato = 0
                    End If

                    listaMedicoes.LoadByPrimaryKey(codMedicao, codContrato, codEmpresa)
                    valorBruto = listaMedicoes.GetColumn(Medicoes.ColumnNames.Valor_Med)
                    saldoMedicaoFutura = Me.RetornarValorMedicaoNaoComplementar(codEmpresa, codContrato, codMedicao)

                    saldoContrato += Me.ConsultarAdiantamentoMedicao(codEmpresa, codContrato, codMedicao)

                    ' With no PL balance and no advances, saldoContrato is 0, so the test becomes
                    ' whether the gross value exceeds minus what approved measurements still owe.
                    ' That holds for any positive gross, e.g. 0 − 3,000 < 100. This is the case
                    ' ValidarMedicaoEmFuncaoReajuste skips because saldoContrato > 0 is false
                    ' there.
                    If saldoContrato - saldoMedicaoFutura < valorBruto And saldoContrato = 0 Then
                        resultado.Sucesso = True
                        Return resultado
                    End If

            End Select
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Covers only approved measurements (Status_med 1) other than this one. The LEFT JOIN keeps
    ''' measurements without advances at full value. Example: A worth 1,000 with 300 advanced adds
    ''' 700, while B worth 500 with 500 advanced is dropped by HAVING, for a total of 700. The outer
    ''' ISNULL gives 0 when no measurement qualifies.
    ''' </summary>
    Public Function RetornarValorMedicaoNaoComplementar(ByVal codEmpresa As Integer, ByVal codContrato As Integer,
                            ByVal codMedicao As Integer) As Double

        '   medições nao complementares com valores positivos e que adiantamento seja menor que o 
        '   valor total da medição.
        Dim strSQL As String
        Dim listaMedicoes As New Medicoes

        Try
            strSQL = String.Format("Select ISNULL(SUM(Valor_med) - SUM(TotalAd),0) As Total
                     FROM(
                          SELECT Cod_med, ISNULL(Valor_med,0) AS Valor_med, ISNULL(SUM(Valor_AdMed),0) AS TotalAd
                            From Medicoes
                            Left Join VincAdiantMedicao
                              On Empresa_med = Empresa_AdMed
                             And Contrato_med = Contrato_AdMed
                             And Cod_med = CodMed_AdMed
                           WHERE Empresa_med = {0}
                             And Contrato_med = {1}
                             And Cod_med <> {2}
                             And Status_med In(1)
                           GROUP BY Cod_med, Valor_med
                          HAVING Valor_med > ISNULL(SUM(Valor_AdMed),0)) As Resultado", codEmpresa, codContrato, codMedicao)

            listaMedicoes.loadDefaultView(strSQL)

            If listaMedicoes.RowCount > 0 Then
                RetornarValorMedicaoNaoComplementar = listaMedicoes.GetColumn("Total")
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes the gross value of a measurement from its items. Each quantity is cast to frmQtde
    ''' decimals and each unit price to frmPreco decimals, and their product plus ValDiferenca_item
    ''' is cast to two decimals before summing. SQL Server rounds when casting to fewer decimals:
    ''' 2.345 × 10.005 with two decimals each becomes 2.35 × 10.01 = 23.5235, kept as 23.52. A NULL
    ''' ValDiferenca_item makes that item's term NULL, and SUM skips it.
    ''' </summary>
    Public Function RetornarValorBrutoMedicao(ByVal codEmpresa As Integer, ByVal codContrato As Integer,
                                              ByVal codMedicao As Integer, ByVal frmQtde As Integer, ByVal frmPreco As Integer) As Double

        Dim strSQL As String
        Dim itens As New ItensMedicao

        Try
            strSQL = String.Format(" Select ISNULL(SUM(CAST(CAST(Qtde_Item As NUMERIC(18, {0})) * 
                              CAST(PrecoUnit_Item As NUMERIC(18, {1})) + ValDiferenca_item As NUMERIC(18,2))),0) As Valor
                              FROM ItensMedicao
                              WHERE Empresa_Item = {2}
                              And Contrato_Item = {3}
                              And CodMed_Item = {4} ", frmQtde, frmPreco, codEmpresa, codContrato, codMedicao)

            itens.loadDefaultView(strSQL)

            If itens.RowCount > 0 Then
                RetornarValorBrutoMedicao = itens.GetColumn("Valor")
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the advance amounts linked to the measurement. The inner join counts only links whose
    ''' advance exists in AdiantamentoContrato for the same company and contract.
    ''' </summary>
    Public Function ConsultarAdiantamentoMedicao(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Double
        Dim strSQL As String
        Dim adiantamento As New AdiantamentoContrato
        Try
            strSQL = String.Format("  Select ISNULL(SUM(Valor_AdMed),0) AS ValorAd
                        From VincAdiantMedicao 
                       INNER Join AdiantamentoContrato 
                          On Empresa_AdCont = Empresa_AdMed
                         And Contrato_AdCont = Contrato_AdMed
                         And Num_AdCont = NumAdiant_AdMed 
                       Where Empresa_AdMed = {0}
                         And Contrato_AdMed = {1}
                         And CodMed_AdMed = {2}", codEmpresa, codContrato, codMedicao)
            adiantamento.loadDefaultView(strSQL)

            If adiantamento.RowCount > 0 Then
                ConsultarAdiantamentoMedicao = adiantamento.GetColumn("ValorAd")
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the contract's excess not yet used: ExcedenteMed rows with no DescMedicao row naming
    ''' their measurement as origin. The LEFT JOIN plus Empresa_DescM IS NULL finds them, so a
    ''' measurement that ValidarDesaprovarMedicaoExcedente treats as consumed adds nothing here.
    ''' </summary>
    Public Function ConsultarValoresExcedenteContrato(ByVal codEmpresa As Integer, ByVal codContrato As Integer) As Double
        Dim strSQL As String
        Dim medicao As New Medicoes
        Try
            strSQL = String.Format("Select ISNULL(SUM(ValorExcedente_med),0) As Total
                     FROM ExcedenteMed
                     LEFT JOIN DescMedicao 
                       ON Empresa_exmed = Empresa_DescM
                      AND Contrato_exmed = Contrato_DescM
                      AND CodMed_exmed = CodMedOrigem_descm
                     LEFT JOIN Medicoes
                       ON Empresa_med = Empresa_exmed
                      AND Contrato_med = Contrato_exmed
                      AND Cod_med = CodMed_exmed
                    WHERE Empresa_exmed = {0}
                      AND Contrato_exmed = {1}
                      AND Empresa_DescM IS NULL", codEmpresa, codContrato)

            medicao.loadDefaultView(strSQL)

            If medicao.RowCount > 0 Then
                Return medicao.GetColumn("Total")
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the view from the SQL text that RetornarSQLBoletimMedicao builds for the company,
    ''' contract and optional selection string, and returns the loaded object for the caller to
    ''' read.
    ''' </summary>
    Public Function ConsultarBoletimMedicao(ByVal empresa As Short, ByVal contrato As Integer, Optional ByVal medicoesSelecionadas As String = "") As Medicoes
        Dim listaMedicoes As New Medicoes
        Try
            listaMedicoes.loadDefaultView(RetornarSQLBoletimMedicao(empresa, contrato, medicoesSelecionadas))

            Return listaMedicoes
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
