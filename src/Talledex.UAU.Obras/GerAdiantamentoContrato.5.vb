' This part of the class keeps direct-billing contract advances and their links in step with the
' database. It checks that no contract item still tied to a measured advance has been removed. It
' inserts and updates AdiantamentoContrato rows, and it deletes the advance's AdContSi links. It
' also raises or lowers ContratoPL approved values by the linked prices, and it inserts or
' increments AdContSi links. Each write is SQL text built by concatenation or String.Format and
' run through SqlClientEntity.ExecuteSql. Every Catch rethrows the exception unchanged.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios

Partial Public Class GerAdiantamentoContrato

    ''' <summary>
    ''' Checks every measured-advance link row in rsSiAdiant against the current item list in
    ''' rsItemAd. It stops at the first link whose item is missing from that list. It works on ADO
    ''' clones, so the cursors it moves belong to the clones and not to the callers' recordsets.
    ''' </summary>
    Private Function ValidarItensContratoRemovidosComVinculoDeAdiantamentoEmMedicao(rsItemAd As UAUADODB.Recordset, rsSiAdiant As UAUADODB.Recordset) As ResultadoExecucao
        Dim ERetorno As New ResultadoExecucao
        Dim rs_itcont As New UAUADODB.Recordset
        Dim rs_itcont_retorno As New UAUADODB.Recordset
        Dim descrItemCont As String
        Dim oGerContrato As New GerContratos
        Try

            ERetorno.Sucesso = True

            'Clone SiAdiant e itemAd, poderá causar lentidões?
            rs_itcont = rsItemAd.Clone()

            rs_itcont_retorno = rsSiAdiant.Clone()

            ' If rsItemAd is empty, the loop is skipped and the result stays successful, even when
            ' links exist.
            If Not rs_itcont.EOF Then

                Do Until rs_itcont_retorno.EOF

                    ' The item number is concatenated without quotes, so the criterion is a
                    ' numeric comparison. Find searches forward from the current record and leaves
                    ' the cursor at EOF when nothing matches.
                    rs_itcont.Find("itemcont_tmp = " & rs_itcont_retorno.Fields("itemcontrato_adsimed").Value)

                    ' EOF here means the linked item is no longer in the item list. For example,
                    ' with items 1 and 2 present and links to items 2 and 5, item 2 is found and
                    ' item 5 lands here and produces the message.
                    If rs_itcont.EOF Then

                        ' Carregar descrição dos itens 
                        descrItemCont = oGerContrato.ConsultarItensContratoPorChave(
                            rs_itcont_retorno.Fields("Empresa_AdSiMed").Value, rs_itcont_retorno.Fields("Contrato_AdSiMed").Value, rs_itcont_retorno.Fields("ItemContrato_AdSiMed").Value).Descr_itens

                        ' Only the first missing item is reported, because the loop exits right
                        ' after adding this single message.
                        ERetorno.AddMensagem("O adiantamento não pode ser gravado, pois existem itens Do contrato que foram removidos, " & vbCrLf &
                                             "que estão vinculados ao adiantamento em medição." & vbCrLf &
                                             "Item Contrato  : " & rs_itcont_retorno.Fields("ItemContrato_AdSiMed").Value & " - " & descrItemCont & vbCrLf &
                                             "Cod. Medição   : " & rs_itcont_retorno.Fields("CodMed_AdSiMed").Value & vbCrLf &
                                             "Valor Vinculado: " & rs_itcont_retorno.Fields("Valor_AdSiMed").Value)

                        ' Rewinds the item clone before leaving, matching the rewind done on the
                        ' normal path.
                        If rs_itcont.RecordCount > 0 Then rs_itcont.MoveFirst()
                        ERetorno.Sucesso = False
                        Exit Do
                    End If

                    ' Find starts from the current record, so rewinding is needed. Without it, a
                    ' later link whose item sits before the last match would be wrongly reported
                    ' as removed.
                    If rs_itcont.RecordCount > 0 Then rs_itcont.MoveFirst()

                    rs_itcont_retorno.MoveNext()

                Loop

                ' Leaves the link clone at its first row once the scan has finished or stopped.
                If rs_itcont_retorno.RecordCount > 0 Then rs_itcont_retorno.MoveFirst()

            End If

            ' Sucesso is still True only if every link row found its item, or if the item list was
            ' empty.
            Return ERetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Inserir adiantamento de contrato tipo faturamento direto
    Public Sub GravarFaturamentoDireto(ByVal contrato As Integer,
                                    ByVal empresa As Short,
                                    ByVal obra As String,
                                    ByVal numProcAdiant As Integer,
                                    ByVal valor As Double,
                                    ByVal usuario As String,
                                    Optional ByVal cotacao As Integer = 0,
                                    Optional ByRef numAdiantRetorno As Integer = 0,
                                    Optional ByVal telaOrigem As String = "",
                                    Optional ByVal tipoDescVinc As Byte = 0,
                                    Optional ByRef total As Double = 0,
                                    Optional atualizaAdiantContProcPai As Boolean = False)
        ' Inserts one AdiantamentoContrato row under the next advance number for the company and
        ' contract, and hands that number back through numAdiantRetorno. It may then propagate the
        ' total to the linked process before logging an inclusion event. The total is ByRef, so a
        ' total computed here is visible to the caller.
        Dim instruction As String
        Dim camposAdiant As String
        Dim valoresAdiant As String
        Dim calcDesc As String
        Dim numAdiant As Long
        Dim oGerContratos As New Talledex.UAU.Comp.GerContratos
        Dim oGerConfigUau As New GerConfiguracoesUAU
        Dim oEntity As Talledex.UAU.DAL.SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity()
        Dim oGerEventos As New GerEventos

        Try

            ' The configured answer is stored inverted in CalcDesc_AdCont: 0 when the setting
            ' reads "Sim", and 1 for any other answer.
            calcDesc = oGerConfigUau.ConsultarConfigGerais("ConfGeral", "WCompoeBaseCalculo", "Sim")
            numAdiant = oGerContratos.RetornaProxNumAdiant(empresa, contrato)
            numAdiantRetorno = numAdiant

            ' A total of zero or below counts as not supplied and is recalculated from company,
            ' obra, process and valor. The result replaces the caller's variable.
            If total <= 0 Then
                ' Cálculo original: os testes no módulo de adiantamento direto não apresentaram arredondamento diferente do que é feito pela função AtualizarFaturamentoComProcVinculado
                total = Me.RetornaTotalFaturamentoDireto(empresa, obra, numProcAdiant, valor)
            End If

            ' The column order here must match the value order built next, one to one.
            camposAdiant = "Empresa_AdCont, Contrato_AdCont, Num_AdCont," &
                           "Obra_AdCont,  NumProc_AdCont, Valor_AdCont, " &
                           "DataCad_AdCont, UsrCad_AdCont, NumCot_AdCont, " & " CalcDesc_AdCont, " &
                           "DescontoVinc_AdCont , Total_AdCont"

            ' Text values are wrapped in single quotes with embedded quotes doubled. Doubles go
            ' through Str, which always writes a period as the decimal separator whatever the
            ' culture. A cotacao of 0 or less is written as Null. For example, cotacao = 0 yields
            ' "Null", and cotacao = 15 yields 15.
            valoresAdiant = empresa & "," &
                            contrato & "," &
                            numAdiant & ",'" &
                            Replace(obra, "'", "''") & "'," &
                            numProcAdiant & "," &
                            Str(valor) & "," &
                            FormatarDataBD(Date.Now, False) & ",'" &
                            Replace(usuario, "'", "''") & "'," &
                            If(cotacao > 0, cotacao, "Null") & ", " &
                            If(calcDesc = "Sim", "0", "1") & ", " &
                            tipoDescVinc & ", " &
                            Str(total)

            instruction = String.Concat("INSERT INTO AdiantamentoContrato(",
                                            camposAdiant, ") VALUES(", valoresAdiant, ")")

            oEntity.ExecuteSql(instruction, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            'Para realizar o desconto dos materiais vinculados , é obrigatório o processo de adiantamento.
            If tipoDescVinc = 0 Or atualizaAdiantContProcPai Then
                ' This runs when tipoDescVinc is 0 or when a parent-process update is requested,
                ' and it passes the same total that was just stored. Or evaluates both operands,
                ' which here are only simple values.
                AtualizarFaturamentoComProcVinculado(empresa, obra, numProcAdiant, contrato, total)
            End If

            Dim infoEventos As String
            ' The event key joins company, advance number, contract and process. For example,
            ' company 1, advance 7, contract 120 and process 3 give "1-ADIANTAMENTOCONT:7-120-3".
            infoEventos = empresa & "-ADIANTAMENTOCONT:" & numAdiant & "-" & contrato & "-" & numProcAdiant
            oGerEventos.InserirEventos(oGerEventos.MontarInfoEventos(infoEventos, "AdiantContrato", "Inclusão", usuario, telaOrigem, "Inclusão de adiantamento de contrato de serviço / material, realizada pela tela: " & telaOrigem))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Altera dados de faturamento direto
    ''' </summary>
    Private Sub AlterarValoresFaturamentoDireto(ByVal empresa As Short,
                                                ByVal contrato As String,
                                                ByVal processo As Integer,
                                                ByVal numAdiant As Integer,
                                                ByVal valor As Double,
                                                ByVal total As Double)

        ' Overwrites Valor_AdCont and Total_AdCont of the single advance identified by company,
        ' contract, process and advance number. Str keeps a period as the decimal separator.
        ' contrato arrives as text and CLng converts it, so non-numeric text raises an exception
        ' before any SQL runs.
        Dim oEntity As Talledex.UAU.DAL.SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity()
        Dim instruction As StringBuilder = New StringBuilder()

        Try

            instruction.Append(String.Format("UPDATE AdiantamentoContrato  
                            SET Valor_AdCont = {0}
                              , Total_AdCont = {1}
                          WHERE Empresa_AdCont = {2}
                            AND Contrato_AdCont = {3}
                            AND NumProc_AdCont = {4}
                            And Num_AdCont = {5}",
                            Str(valor),
                            Str(total),
                            empresa,
                            CLng(contrato),
                            processo,
                            numAdiant))

            oEntity.ExecuteSql(instruction.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Excluir adiant. de contrato na adcontsi VFD, caso o adiant. em medicao seja deletado.
    ''' </summary>
    Private Sub ExcluirAdcontSi(ByVal empresa As Short,
                                ByVal contrato As String,
                                ByVal numAdiant As Integer)

        ' Removes every AdContSi link of the given advance, whatever its process, item or month,
        ' because only company, contract and advance number are filtered.
        Dim oEntity As Talledex.UAU.DAL.SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity()
        Dim instruction As StringBuilder = New StringBuilder()

        Try

            instruction.Append(String.Format("DELETE 
                           FROM AdContSi
                          WHERE Empresa_AdSi = {0}
                            AND NumContrato_AdSi = {1}
                            AND NumAd_AdSi = {2}",
                            empresa, CLng(contrato), numAdiant))

            oEntity.ExecuteSql(instruction.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Lowers ContratoPL approved values by the total price this advance has linked to each PL
    ''' entry. The sum is read from AdContSi, so this must run before ExcluirAdcontSi deletes those
    ''' links, or the join finds no rows and nothing is subtracted.
    ''' </summary>
    Private Sub AbaterValoresFaturamentoDosVinculosDeContrato(ByVal empresa As Short,
                                                              ByVal contrato As String,
                                                              ByVal numAdiant As Integer)

        Dim oEntity As Talledex.UAU.DAL.SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity()
        Dim query As String
        Dim instruction As StringBuilder = New StringBuilder()

        Try

            ' Grouping by the full PL key turns several link rows for the same PL entry into one
            ' summed value. As a result, each ContratoPL row joins to exactly one derived row and
            ' receives the whole amount.
            query = " SELECT Empresa_itsi, Obra_itsi, InsumoPl_itsi, Comp_itsi, Item_itsi, Contrato_itsi, Prod_itsi, NumContrato_AdSi, SUM(Preco_AdSi) AS Valor FROM ItemProcSi " &
                                        Relacionamentos.RetornarJOIN(ENUM_TABJOINS.ItemProcSI_Com_AdContSi, EnumJoinType.INNER, "", "", "") &
                                        " WHERE Empresa_AdSi = " & empresa & " AND NumContrato_AdSi = " & CLng(contrato) & " AND NumAd_AdSi = " & numAdiant &
                                        " GROUP BY Empresa_itsi, Obra_itsi, InsumoPl_itsi, Comp_itsi, Item_itsi, Contrato_itsi, Prod_itsi, NumContrato_AdSi"

            ' The result is floored at zero. For example, an approved value of 40 with linked
            ' prices of 30 and 20 gives 40 − 50 < 0, so the value is stored as 0. A value of 100
            ' would become 50.
            instruction.Append(String.Format("UPDATE ContratoPL 
                            SET ValorAprov_ContPL = CASE WHEN ValorAprov_ContPL - Tab.Valor < 0 THEN 0 ELSE ValorAprov_ContPL - Tab.Valor END
                           FROM ContratoPL 
                     INNER JOIN ({0}) as Tab
                             ON Empresa_ContPL = Empresa_itsi
                            AND Obra_ContPL = Obra_itsi
                            AND Ins_ContPL = InsumoPl_itsi 
                            AND Serv_ContPL = Comp_itsi 
                            AND Contrato_ContPL = Contrato_itsi 
                            AND Produto_ContPL = Prod_itsi 
                            AND Item_ContPL = Item_itsi
                            AND CodCont_ContPL = NumContrato_AdSi", query))


            oEntity.ExecuteSql(instruction.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Adds preco to ValorAprov_ContPl of the ContratoPL rows matching the company, contract and PL
    ''' key. It is the additive counterpart of AbaterValoresFaturamentoDosVinculosDeContrato. A
    ''' negative preco lowers the value, and here no floor at zero is applied.
    ''' </summary>
    Public Sub AtualizarValoresVinculosDeContrato(ByVal empresa As Short,
                                            ByVal contrato As String,
                                            ByVal preco As Double,
                                            ByVal servicoPL As String,
                                            ByVal itemPL As String,
                                            ByVal contratoPl As Integer,
                                            ByVal produto As Integer,
                                            ByVal insumoPl As String)

        Dim oEntity As Talledex.UAU.DAL.SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity()
        Dim instruction As StringBuilder = New StringBuilder()

        Try

            ' preco is rounded to two decimals by FormatNumber and passed through Dec before Str
            ' renders it. Text key parts have their single quotes doubled.
            instruction.Append(String.Format("UPDATE ContratoPL SET
                                ValorAprov_ContPl = ValorAprov_ContPl + {0}
                          WHERE Empresa_ContPl = {1}
                            AND CodCont_ContPl = {2}
                            AND Serv_ContPl = '{3}'
                            AND Item_ContPl = '{4}'
                            AND Contrato_ContPl = {5}
                            AND Produto_ContPl = {6}
                            AND Ins_ContPl = '{7}'",
                            Str(Dec(FormatNumber(preco, 2))),
                            empresa,
                            CLng(contrato),
                            Replace(servicoPL, "'", "''"),
                            Replace(itemPL, "'", "''"),
                            contratoPl,
                            produto,
                            Replace(insumoPl, "'", "''")))

            oEntity.ExecuteSql(instruction.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try


    End Sub


    ''' <summary>
    ''' Inserts or increments the AdContSi link between a process input and a PL entry for one
    ''' contract advance. It first counts the rows matching the full key, then inserts a new row
    ''' when none exists and otherwise adds preco to the existing price.
    ''' </summary>
    Public Sub InserirAtualizarVinculosFaturamentoDireto(ByVal empresa As Short,
                                                         ByVal obra As String,
                                                         ByVal processo As Integer,
                                                         ByVal insumoProc As String,
                                                         ByVal contrato As String,
                                                         ByVal preco As Double,
                                                         ByVal servicoPL As String,
                                                         ByVal itemPL As String,
                                                         ByVal contratoPl As Integer,
                                                         ByVal produto As Integer,
                                                         ByVal insumoPl As String,
                                                         ByVal mesPl As String,
                                                         ByVal numAdCont As Integer,
                                                         ByVal itemCont As Integer)

        Dim oEntity As Talledex.UAU.DAL.SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity()
        Dim instructionWhere As StringBuilder = New StringBuilder()
        Dim instruction As StringBuilder = New StringBuilder()
        Dim objAdContSi As New AdContSi

        Try

            ' The WHERE clause is built once and reused by both the lookup and the UPDATE, so the
            ' rows counted are exactly the rows incremented. mesPl goes through FormatarDataBD in
            ' the same way as in the INSERT, so both statements compare the same date form.
            instructionWhere.Append(String.Format("  WHERE empresa_adsi = {0}
                                AND obra_adsi = '{1}'
                                AND numproc_adsi = {2}
                                AND insumoproc_adsi = '{3}'
                                AND item_adsi = '{4}'
                                AND prod_adsi = {5}
                                AND contrato_adsi = {6}
                                AND comp_adsi = '{7}'
                                AND insumopl_adsi = '{8}'
                                AND plmes_adsi = {9}
                                AND numcontrato_adsi = {10}
                                AND numad_adsi = {11}",
                                empresa, Replace(obra, "'", "''"), processo, Replace(insumoProc, "'", "''"), Replace(itemPL, "'", "''"), produto, contratoPl, Replace(servicoPL, "'", "''"), Replace(insumoPl, "'", "''"), FormatarDataBD(mesPl, False), CLng(contrato), numAdCont))

            ' The item filter is added only for a positive itemCont. With 0, existing links of any
            ' item match, and all of them are incremented on the update path.
            If itemCont > 0 Then instructionWhere.AppendLine(String.Format(" AND itemcont_adsi = {0} ", itemCont))

            ' Only the row count of this lookup is used, to choose between inserting and updating.
            objAdContSi.loadDefaultView("SELECT * FROM AdContSi " & instructionWhere.ToString())

            'Caso não tenha um registro vinculando um item de contrato a um item de PL, então será inserido
            '   caso contrario será incrementado o saldo do preço
            If objAdContSi.RowCount = 0 Then

                ' A new link stores Str(preco) without rounding, while an increment adds the
                ' two-decimal rounded value. For example, a preco of 10.456 is inserted as 10.456
                ' but added as 10.46. A non-positive itemCont is stored as Null.
                instruction.Append(String.Format("INSERT INTO AdContSi (Empresa_AdSi, Obra_AdSi, NumProc_AdSi,
                                                        InsumoProc_AdSi, Item_AdSi, Prod_AdSi, Contrato_AdSi, Comp_AdSi, 
                                                        InsumoPL_AdSi, PLMes_AdSi, Preco_AdSi, NumContrato_AdSi, NumAd_AdSi, ItemCont_AdSi)
                                      VALUES({0}
                                     ,'{1}'
                                     ,{2}
                                     ,'{3}'
                                     ,'{4}'
                                     ,{5}
                                     ,{6}
                                     ,'{7}'
                                     ,'{8}'
                                     ,{9}
                                     ,{10}
                                     ,{11}
                                     ,{12}
                                     ,{13})",
                                    empresa, Replace(obra, "'", "''"), processo, Replace(insumoProc, "'", "''"),
                                    Replace(itemPL, "'", "''"), produto, contratoPl, Replace(servicoPL, "'", "''"),
                                    Replace(insumoPl, "'", "''"), FormatarDataBD(mesPl, False), Str(preco), CLng(contrato), numAdCont, IIf(itemCont > 0, itemCont, "Null")))


                oEntity.ExecuteSql(instruction.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            Else

                ' The UPDATE text is the SET clause followed by the shared WHERE, so the increment
                ' applies to every row the lookup counted.
                instruction.Append(String.Format(" UPDATE AdContSi 
                                 SET preco_adsi = preco_adsi + {0} ", Str(Dec(FormatNumber(preco, 2)))) & instructionWhere.ToString())

                oEntity.ExecuteSql(instruction.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


End Class
