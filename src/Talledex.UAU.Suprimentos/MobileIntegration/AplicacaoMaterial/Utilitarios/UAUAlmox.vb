' Checks and records material movements for planning SIs, stock exits, requisitions and
' storage-location balances, with every method Shared except the real-time accounting gate. Checks
' read rows through ItemProcSI or SiSaida entities and report through a ResultadoExecucao whose
' Sucesso turns False with messages. Writers build SQL text by concatenation, pass string values
' through TextoSql and run it with ExecuteSql on a throwaway entity. VerificaProcessoAdContrato
' relies on VerificaSIIguais for its month comparison, while AlterarMesProcVinc and
' ExcluirLocalInsEstoque call themselves to walk linked processes and to spread a quantity over
' location rows. AjustaEstoqueSIAplicar needs the #sisaida temporary table already filled in the
' same database session.
Imports System.Linq.Expressions
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.MobileIntegration.Utilitarios
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Suprimentos.MobileIntegration.AplicacaoMaterial.DTOs
Imports Talledex.UAU.Suprimentos.MobileIntegration.AplicacaoMaterial.Queries
Imports UAUADODB

Namespace MobileIntegration.AplicacaoMaterial.Utilitarios

    ''' <summary>
    ''' Has no fields; each method creates its own entity objects, so nothing carries over in memory
    ''' from one call to the next.
    ''' </summary>
    Public Class UAUAlmox
        ''' <summary>
        ''' Sums the approved SI amount (QtdeValorSI) and the amount already applied
        ''' (QtdeValorSaida) over every row the query returns, then runs one of two checks chosen by
        ''' seAltTotal. strParamComparaMes is passed through to the query builder together with
        ''' mesReq, with "=" as its default. Returns a success result unless a check fails; failures
        ''' in the query or the entities reach the caller as exceptions, never as a False result.
        ''' </summary>
        Public Shared Function VerificarEstoqueAplicado(empresa As Integer, obra As String, numeroProc As Integer, insumoProc As String, mesReq As DateTime, qtdeSolicitada As Double, Optional seAltTotal As Boolean = False, Optional strParamComparaMes As String = "=") As ResultadoExecucao
            Try
                Dim retorno As New ResultadoExecucao With {
                    .Sucesso = True
                }

                Dim objEntity As New ItemProcSI
                Dim objEntityQTdeEstoque As New InsumosGeral
                Dim strQueryQtdeEstoque As String

                Dim qtdeValorSi As Decimal
                Dim qtdeValorAplicada As Decimal

                Dim strMensagem As String = ""

                ' Decimal places configured for the process quantity, used only to round the
                ' figures compared below.
                Dim objCasasDec As DTOs.CasaDecimalProcessoDTO = UAUObras.RetornaQtdeCasasDecProcesso(empresa, obra, numeroProc)
                strQueryQtdeEstoque = Queries.AplicacaoMaterial.QueryVerificarEstoqueAplicado(empresa, obra, numeroProc, insumoProc, mesReq, qtdeSolicitada, strParamComparaMes)

                objEntity.loadDefaultView(strQueryQtdeEstoque)

                qtdeValorSi = 0
                qtdeValorAplicada = 0
                ' The loop leaves the view at EOF, which is why the code below moves back to the
                ' first row before reading G1G2_ins.
                While Not objEntity.DefaultView.EOF
                    qtdeValorSi += Dec(objEntity.GetColumn("QtdeValorSI"))
                    qtdeValorAplicada += Dec(objEntity.GetColumn("QtdeValorSaida"))
                    objEntity.MoveNext()
                End While

                ' The failure text is built only when rows exist; with no rows strMensagem stays
                ' empty and both sums stay 0.
                If objEntity.RowCount > 0 Then

                    objEntity.DefaultView.MoveFirst()

                    ' G1G2_ins is read from the first row only; 1 selects the quantity wording and
                    ' any other value selects the value wording.
                    If objEntity.GetColumn("G1G2_ins") = 1 Then

                        ' Both month placeholders show mesReq, and the text ends with a line
                        ' break; the insumo code and description are put in front of it below.
                        strMensagem = "possui quantidade aplicada mês " & Format(mesReq & "", "MM/YYYY") & " maior que a quantidade das SI's aprovadas no mês " & Format(mesReq & "", "MM/YYYY") & "." & vbNewLine
                    Else
                        strMensagem = "possui valor aplicado no mês " & Format(mesReq & "", "MM/YYYY") & " maior que o valor das SI's aprovadas no mês " & Format(mesReq & "", "MM/YYYY") & "." & vbNewLine

                    End If

                    ' Loads the process insumo by its key only to place its code and description
                    ' at the start of the message.
                    objEntityQTdeEstoque.LoadByPrimaryKey(insumoProc)

                    strMensagem = $"O insumo <{insumoProc} - {objEntityQTdeEstoque.Descr_ins}> " & strMensagem
                End If

                ' Total-change check: fails when the requested amount less what is already
                ' applied, rounded to the process decimals, is below -0.01. Example:
                ' qtdeSolicitada 10 against qtdeValorAplicada 10.5 gives -0.5 and fails with
                ' strMensagem, while 10 against 10.005 gives -0.005 and passes, so a gap of up to
                ' 0.01 below zero is tolerated.
                If seAltTotal Then
                    If Dbl(Format(qtdeSolicitada - qtdeValorAplicada, UAUObras.FormatarQtdeValor(qtdeSolicitada - qtdeValorAplicada, objCasasDec.Quantidade))) < -0.01 Then
                        retorno.AddMensagem(strMensagem)
                        retorno.Sucesso = False
                        Return retorno
                    Else
                    End If

                Else
                    ' Without seAltTotal the transfer check runs only when something is already
                    ' applied; with qtdeValorAplicada 0 any requested amount passes.
                    If qtdeValorAplicada > 0 Then

                        ' Fails when what remains on the SIs, qtdeValorSi minus qtdeValorAplicada,
                        ' is less than the requested amount, both rounded to the process decimals.
                        ' Example: SIs of 100 with 80 applied leave 20, so a request of 25 fails
                        ' and requests of 20 or 15 pass.
                        If Dbl(UAUObras.FormatarQtdeValor(qtdeValorSi - qtdeValorAplicada, objCasasDec.Quantidade)) < Dbl(Format(UAUObras.FormatarQtdeValor(qtdeSolicitada, objCasasDec.Quantidade))) Then
                            retorno.AddMensagem("O valor transferido excede o disponível nas SIs.")
                            retorno.Sucesso = False
                            Return retorno
                        End If
                    End If
                End If

                Return retorno
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Returns a SiSaida entity whose default view is loaded from the approved-SI calculation
        ''' query, for the caller to read rows from. The optional filters default to empty text or
        ''' -1 and reach the query builder unchanged, and the builder decides what those defaults
        ''' mean.
        ''' </summary>
        Public Shared Function RetornaCalculoSIsAprovada(empresa As Integer, obra As String, numeroProc As Integer, mesAplicacao As Date, insumoProc As String, Optional item As String = "", Optional contrato As Integer = -1, Optional produto As Integer = -1, Optional servico As String = "", Optional insumoPL As String = "") As SiSaida
            Try
                Dim objEntity As New SiSaida
                objEntity.loadDefaultView(Queries.AplicacaoMaterial.QueryRetornaCalculoSIsAprovada(empresa, obra, numeroProc, mesAplicacao, insumoProc, item, contrato, produto, servico, insumoPL))

                Return objEntity
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Lists the origin-month SIs of a process insumo that have no counterpart in the
        ''' destination month with the same item, product, contract, service and PL insumo; any such
        ''' SI makes the result fail. Both months arrive as text and go through CDate, so they must
        ''' parse as dates in the current culture or an InvalidCastException is thrown.
        ''' </summary>
        Public Shared Function VerificaSIIguais(empresa As Integer, obra As String,
 processo As Integer, insumoProc As String, mesPLOrigem As String, mesPLDestino As String) As ResultadoExecucao

            Dim objEntity As New ItemProcSI
            Dim result As New ResultadoExecucao With {
                .Sucesso = True
            }

            Dim rset As Recordset

            ' The LEFT JOIN to the destination month plus the IS NULL test on its key keeps only
            ' unmatched origin rows, and the INNER JOIN to Itens_Proc drops SIs whose process item
            ' row is absent. Example: origin SIs for services A and B with only A in the
            ' destination month return the B row.
            Dim strJoin As String = " SELECT ItemProcSI.* " &
                " FROM ItemProcSI " &
                " INNER JOIN Itens_Proc ON Empresa_item = ItemProcSi.Empresa_itsi" &
                " AND ObraProc_item = ItemProcSi.Obra_itsi" &
                " AND NumProc_item = ItemProcSi.NumProc_itsi" &
                " AND CodInsProc_item = ItemProcSi.InsumoProc_itsi " &
                " LEFT JOIN ItemProcSi AS ItemProcSi2  " & vbNewLine &
    "    ON ItemProcSi2.Empresa_itsi = ItemProcSi.Empresa_itsi " & vbNewLine &
    "    AND ItemProcSi2.Obra_itsi = ItemProcSi.Obra_itsi " & vbNewLine &
    "    AND ItemProcSi2.NumProc_itsi = ItemProcSi.NumProc_itsi " & vbNewLine &
    "    AND ItemProcSi2.InsumoProc_itsi = ItemProcSi.InsumoProc_itsi " & vbNewLine &
    "    AND ItemProcSi2.Item_itsi = ItemProcSi.Item_itsi " & vbNewLine &
    "    AND ItemProcSi2.Prod_itsi = ItemProcSi.Prod_itsi " & vbNewLine &
    "    AND ItemProcSi2.Contrato_itsi = ItemProcSi.Contrato_itsi " & vbNewLine &
    "    AND ItemProcSi2.Comp_itsi = ItemProcSi.Comp_itsi " & vbNewLine &
    "    AND ItemProcSi2.InsumoPL_itsi = ItemProcSi.InsumoPL_itsi " & vbNewLine &
    "    AND ItemProcSi2.PLMes_itsi = " & FormatarDataBD(CDate(mesPLDestino)) & vbNewLine &
                " WHERE ItemProcSi.Empresa_itsi = " & empresa &
                "     AND ItemProcSi.Obra_itsi = '" & TextoSql(obra) & "'" &
                "     AND ItemProcSi.NumProc_itsi = " & processo &
                "     AND ItemProcSi.InsumoProc_itsi = '" & TextoSql(insumoProc) & "'" & vbNewLine &
                "     AND ItemProcSi.PLMes_itsi  = " & FormatarDataBD(CDate(mesPLOrigem)) & " AND ItemProcSi2.Empresa_itsi IS NULL"


            rset = objEntity.LoadSqlRecordset(strJoin)

            ' An empty recordset means every origin SI has a match, so the result keeps Sucesso
            ' True with no messages.
            If Not rset.EOF Then
                result.Sucesso = False
                ' A header line comes first, then five lines per unmatched SI followed by an empty
                ' line as separator; VerificaProcessoAdContrato embeds this whole text in its own
                ' message.
                result.AddMensagem("SI's do mês de origem que não possuem os mesmos dados de planejamento no mês de destino.:")



                While Not rset.EOF
                    result.AddMensagem("Produto: " & rset.Fields("Prod_itsi").Value)
                    result.AddMensagem("Contrato: " & rset.Fields("Contrato_itsi").Value)
                    result.AddMensagem("Item: " & rset.Fields("Item_itsi").Value)

                    result.AddMensagem("Serviço: " & rset.Fields("Comp_itsi").Value)
                    result.AddMensagem("Insumo PL: " & rset.Fields("InsumoPL_itsi").Value)
                    result.AddMensagem("")

                    rset.MoveNext()
                End While

            End If


            Return result
        End Function

        ''' <summary>
        ''' Decides whether the origin-month SIs of the process insumo belong to a contract advance
        ''' and, only in that case, requires them to match the destination month through
        ''' VerificaSIIguais. blnProcessoADContrato is only ever set to True here, so a caller
        ''' reusing one variable must reset it first; blnAntecipar only picks the wording of the
        ''' failure message. With no advance rows the result is a plain success.
        ''' </summary>
        Public Shared Function VerificaProcessoAdContrato(lngEmpresa As Integer,
                                                          strObra As String,
                                                          lngProcesso As Integer,
                                                          strItemProc As String,
                                                          strMesPLOrigem As String,
                                                          strMesPLDestino As String,
                                                          Optional ByRef blnProcessoADContrato As Boolean = False,
                                                          Optional ByVal blnAntecipar As Boolean = False) As ResultadoExecucao
            Dim objResultado As New ResultadoExecucao
            objResultado.Sucesso = True

            Dim objEntity As New ItemProcSI
            Dim strSelecaoItemProcAdContrato As String

            ' Advance SI rows of this process that also have a contract advance header and a
            ' ContratoPl line matching on every PL key; the text is used below as a derived table.
            strSelecaoItemProcAdContrato = "(SELECT AdContSi.* 
 FROM AdiantamentoContrato 
 INNER JOIN AdContSi 
    ON Empresa_AdSi = Empresa_AdCont 
    AND Obra_AdSi = Obra_AdCont 
    AND NumContrato_AdSi = Contrato_AdCont 
 INNER JOIN ContratoPl 
    ON Empresa_ContPl = Empresa_AdSi 
    AND Obra_ContPl = Obra_AdSi 
    AND CodCont_ContPl = NumContrato_AdSi 
    AND Ins_ContPl = InsumoPL_AdSi 
    AND Serv_ContPl = Comp_AdSi 
    AND Item_ContPl = Item_AdSi 
    AND Produto_ContPl = Prod_AdSi 
    AND Contrato_ContPl = Contrato_AdSi 
 WHERE Empresa_AdSi = " & lngEmpresa & "
    AND Obra_AdSi = '" & TextoSql(strObra) & "'
    AND NumProc_AdSi = " & lngProcesso & "
 ) "

            ' Origin-month SIs of the process insumo that match an advance SI on all keys except
            ' the month, since that comparison is commented out in the SQL; the Insumos join
            ' requires the PL insumo to exist and supplies G1G2_ins.
            Dim strJoin As String =
                " SELECT ItemProcSI.*, G1G2_ins " &
                " FROM ItemProcSI" &
                " INNER JOIN Insumos With(NOLOCK) " & vbNewLine &
                "                     On  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi " & vbNewLine &
                "                     And Insumos.Obra_ins = ItemProcSI.Obra_itsi " & vbNewLine &
                "                     And Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi " & vbNewLine &
                " INNER JOIN " & strSelecaoItemProcAdContrato & " AS TabProcAdContrato " & vbNewLine &
                "     ON Empresa_AdSi = Empresa_itsi " & vbNewLine &
                "     AND Obra_AdSi = Obra_itsi" & vbNewLine &
                "     AND NumProc_AdSi = NumProc_itsi" & vbNewLine &
                "     AND InsumoProc_AdSi = InsumoProc_itsi" & vbNewLine &
                "     AND Item_itsi = Item_AdSi " & vbNewLine &
                "     AND Prod_itsi = Prod_AdSi " & vbNewLine &
                "     AND Contrato_itsi = Contrato_AdSi " & vbNewLine &
                "     AND Comp_itsi = Comp_AdSi " & vbNewLine &
                "     AND InsumoPL_itsi = InsumoPL_AdSi " & vbNewLine &
                "     /*AND PlMes_AdSi = PLMes_itsi*/" & vbNewLine &
                " INNER JOIN Itens_Proc ON Empresa_item = Empresa_itsi AND ObraProc_item = Obra_itsi AND NumProc_item = NumProc_itsi AND CodInsProc_item = InsumoProc_itsi " &
                " WHERE Empresa_itsi = " & lngEmpresa &
                "     AND Obra_itsi = '" & TextoSql(strObra) & "'" &
                "     AND NumProc_itsi = " & lngProcesso &
                "     AND InsumoProc_itsi = '" & TextoSql(strItemProc) & "'" & vbNewLine &
                "     AND PLMes_itsi  = " & FormatarDataBD(CDate(strMesPLOrigem))

            objEntity.loadDefaultView(strJoin)

            ' Any matching row marks the process as a contract-advance one, whatever the
            ' destination month holds.
            If objEntity.RowCount > 0 Then
                blnProcessoADContrato = True

                objResultado = VerificaSIIguais(lngEmpresa, strObra, lngProcesso, strItemProc, strMesPLOrigem, strMesPLDestino)

                If objResultado.Sucesso = False Then
                    ' The message is built from objResultado.Mensagem before LimparMensagem clears
                    ' it, so the unmatched SI list from VerificaSIIguais ends up inside the single
                    ' replacement message.
                    Dim strMensagem As String =
                        "Não será possivel realizar à aplicação do material abaixo, pois é um processo de Adiantamento de Contrato e para " & IIf(blnAntecipar, "a antecipação", "o aumento") & " de custo" & " será necessária que as SI's do mês de Origem (" & Format(strMesPLOrigem, "MM/YYYY") & ") do processo sejam a mesmas do mês de Destino (" & Format(strMesPLDestino, "MM/YYYY") & ")." & vbCrLf &
                        "Empresa: " & lngEmpresa & vbCrLf &
                        "Obra: " & strObra & vbCrLf &
                        "Processo: " & lngProcesso & vbCrLf &
                        "Insumo do processo: " & strItemProc & vbCrLf & objResultado.Mensagem
                    objResultado.LimparMensagem()
                    objResultado.AddMensagem(strMensagem)

                    Return objResultado
                End If
            Else

            End If


            Return objResultado
        End Function


        ''' <summary>
        ''' Thin wrapper over GerConversaoUnid.Converter: its Boolean becomes Sucesso and its
        ''' message, when not empty, becomes the only message. The converted amount is not set here;
        ''' qunatidadeConvertida is handed straight to Converter together with validacao,
        ''' quantidadeFormat, seValidarVolta and the fixed 0 first argument.
        ''' </summary>
        Public Shared Function QtdeConvertida(unidade As String, unidadeConversao As String, quantidade As Decimal, validacao As Boolean, ByRef qunatidadeConvertida As Decimal, Optional quantidadeFormat As Integer = 0, Optional seValidarVolta As Boolean = True) As ResultadoExecucao
            Dim objConverter As New GerConversaoUnid
            Dim strMsgConversao As String = ""
            Dim booConvertida As Boolean = objConverter.Converter(0, quantidade, qunatidadeConvertida, unidade, unidadeConversao, quantidadeFormat, validacao, seValidarVolta, strMsgConversao)
            Dim objResultadoConverter As New ResultadoExecucao() With {
                .Sucesso = booConvertida
            }
            If Not String.IsNullOrEmpty(strMsgConversao) Then
                objResultadoConverter.AddMensagem(strMsgConversao)
            End If

            Return objResultadoConverter
        End Function

        ''' <summary>
        ''' Adds to or subtracts from the quantity or price of one approved SI in place, then
        ''' recomputes the process percentages through UAUObras.AtualizaPorcentItemProcSI. bytG1G2
        ''' picks the column with Choose: 1 gives Qtde_ItSi, 2 gives Preco_ItSi. operacao is the SQL
        ''' operator placed between column and amount, so bytG1G2 1, operacao "-" and qtdeValor 2.5
        ''' produce SET Qtde_ItSi = Qtde_ItSi- 2.5. The return is the recalculation's Sucesso, not
        ''' whether any SI row was updated.
        ''' </summary>
        Public Shared Function AtualizaSIAprovada(empresa As Integer, obra As String, numeroProcesso As Integer, strMes As Date, insumoProc As String, insumoPl As String, compPl As String, produto As Integer, contrato As Integer, qtdeValor As Decimal, itemPl As String, bytG1G2 As Byte, operacao As String, usuario As String) As Boolean
            Dim query As String
            ' Str always writes a period as the decimal separator and a leading space on positive
            ' numbers, which keeps the amount readable as SQL whatever the machine's culture.
            query = " UPDATE ItemProcSi " &
                    " SET " & Choose(bytG1G2, "Qtde_ItSi", "Preco_ItSi") & " = " & Choose(bytG1G2, "Qtde_ItSi", "Preco_ItSi") & operacao & Str(qtdeValor) &
                    " WHERE Empresa_ItSi = " & empresa &
                    "    AND Obra_ItSi = '" & TextoSql(obra) & "'" &
                    "    AND InsumoProc_ItSi = '" & TextoSql(insumoProc) & "'" &
                    "    AND Item_ItSi = '" & TextoSql(itemPl) & "'" &
                    "    AND InsumoPl_ItSi = '" & TextoSql(insumoPl) & "'" &
                    "    AND Comp_ItSi = '" & TextoSql(compPl) & "'" &
                    "    AND PlMes_ItSi = " & FormatarDataBD(strMes) &
                    "    AND Prod_ItSi = " & produto &
                    "    AND Contrato_ItSi = " & contrato &
                    "    AND NumProc_ItSi = " & numeroProcesso
            ' Using disposes the entity once the update has run, before the percentage
            ' recalculation starts.
            Using objSi As New ItemProcSI
                objSi.ExecuteSql(query)
            End Using


            Dim objResultadoAtuali As ResultadoExecucao
            objResultadoAtuali = UAUObras.AtualizaPorcentItemProcSI(empresa, obra, numeroProcesso, usuario)

            Return objResultadoAtuali.Sucesso
        End Function


        ''' <summary>
        ''' Moves the process links in ProcVinc for one PL line from strMesOrig to strMesDest,
        ''' following chains of linked processes. strWhere fixes company, obra, PL insumo, item,
        ''' service, contract, product and process insumo, and each query here adds a process number
        ''' and a month to it. strContrato and strProduto go into the SQL unquoted, so they must be
        ''' numeric text, and both months must parse with CDate.
        ''' </summary>
        Public Shared Sub AlterarMesProcVinc(intEmpresa As Integer, strObra As String, lngNumProc As Long, strInsumoProc As String, strItem As String, strContrato As String, strProduto As String, strServico As String, strInsumoPL As String, strMesOrig As String, strMesDest As String)
            Dim objProcVinc As New ItemProcSI
            Dim rsetProcVinc As Recordset
            Dim strQuerySqlProcVinc As String
            Dim strWhere As String

            Dim strQuery As String
            strWhere = " WHERE Empresa_prvinc = " & CStr(intEmpresa) &
                " AND Obra_prvinc = '" & TextoSql(strObra) & "'" &
                " AND InsumoPL_prvinc = '" & TextoSql(strInsumoPL) & "'" &
                " AND Item_prvinc = '" & TextoSql(strItem) & "'" &
                " AND Comp_prvinc = '" & TextoSql(strServico) & "'" &
                " AND Contrato_prvinc = " & strContrato &
                " AND Prod_prvinc = " & strProduto &
                " AND InsumoProc_prvinc = '" & TextoSql(strInsumoProc) & "'"

            strQuerySqlProcVinc = "SELECT * " &
                " FROM ProcVinc" &
                strWhere &
                " AND NumProc_prvinc = " & lngNumProc &
                " AND PLMes_prvinc = " & FormatarDataBD(CDate(strMesOrig))

            ' Every link of lngNumProc in the origin month; each one is handled on its own in the
            ' loop.
            rsetProcVinc = objProcVinc.LoadSqlRecordset(strQuerySqlProcVinc)

            Do Until rsetProcVinc.EOF

                ' Looks for links that the linked process itself still has in the origin month for
                ' the same PL line.
                strQuerySqlProcVinc = "SELECT NumProcVinc_prvinc FROM ProcVinc" & strWhere &
                        " AND NumProc_prvinc = " & rsetProcVinc.Fields("NumProcVinc_prvinc").Value &
                        " AND PLMes_prvinc = " & FormatarDataBD(CDate(strMesOrig))


                'Caso já tenha sido alterado este processo vinculado, altera o processo abaixo
                If Not objProcVinc.LoadSqlRecordset(strQuerySqlProcVinc).EOF Then
                    ' When the linked process has links of its own, the call recurses into it
                    ' instead of moving the current link, so the deepest links move first and the
                    ' current origin row stays as it is on this pass.
                    AlterarMesProcVinc(intEmpresa, strObra, rsetProcVinc.Fields("NumProcVinc_prvinc").Value, strInsumoProc, strItem, strContrato, strProduto, strServico, strInsumoPL, strMesOrig, strMesDest)

                Else
                    'Verifica se já existe o vinculo no mesmo processo com o mês de Destino
                    strQuerySqlProcVinc = "SELECT Empresa_prvinc FROM ProcVinc" & strWhere &
                        " AND NumProc_prvinc = " & lngNumProc &
                        " AND NumProcVinc_prvinc = " & rsetProcVinc.Fields("NumProcVinc_prvinc").Value &
                        " AND PLMes_prvinc = " & FormatarDataBD(CDate(strMesDest))

                    ' Skips the link when the same pair already exists in the destination month,
                    ' so running twice adds no duplicate row.
                    If objProcVinc.LoadSqlRecordset(strQuerySqlProcVinc).EOF Then
                        ' Stock records for this process and insumo decide how the link moves:
                        ' with stock the link is copied, without stock it is moved.
                        strQuerySqlProcVinc = "SELECT * FROM FEstoque " & " WHERE Empresa_est = " & intEmpresa &
                                        " AND Obra_est = '" & TextoSql(strObra) & "'" &
                                        " AND NumProc_est = " & lngNumProc &
                                        " AND Ins_est = '" & TextoSql(strInsumoProc) & "'"

                        If Not objProcVinc.LoadSqlRecordset(strQuerySqlProcVinc).EOF Then

                            ' With stock, inserts a copy of the link dated strMesDest and leaves
                            ' the origin-month row in place; the date is written as a quoted
                            ' MM/dd/yyyy literal rather than through FormatarDataBD.
                            strQuery = "INSERT INTO ProcVinc " &
                                "(Empresa_PrVinc, Obra_PrVinc, NumProc_PrVinc, InsumoProc_PrVinc, " &
                                " Item_PrVinc, Prod_PrVinc, Contrato_PrVinc, Comp_PrVinc, InsumoPL_PrVinc, " &
                                " NumProcVinc_PrVinc, PLMes_PrVinc) " &
                                " VALUES (" &
                                rsetProcVinc.Fields("Empresa_PrVinc").Value & " , " &
                                "'" & TextoSql(rsetProcVinc.Fields("Obra_PrVinc").Value) & "', " &
                                rsetProcVinc.Fields("NumProc_PrVinc").Value & ", " &
                                "'" & TextoSql(rsetProcVinc.Fields("InsumoProc_PrVinc").Value) & "', " &
                                "'" & TextoSql(rsetProcVinc.Fields("Item_PrVinc").Value) & "', " &
                                "'" & TextoSql(rsetProcVinc.Fields("Prod_PrVinc").Value) & "', " &
                                "'" & TextoSql(rsetProcVinc.Fields("Contrato_PrVinc").Value) & "', " &
                                "'" & TextoSql(rsetProcVinc.Fields("Comp_PrVinc").Value) & "', " &
                                "'" & TextoSql(rsetProcVinc.Fields("InsumoPL_PrVinc").Value) & "' , " &
                                rsetProcVinc.Fields("NumProcVinc_PrVinc").Value & ", " &
                                "'" & Format(CDate(strMesDest), "MM/dd/yyyy") & "')"

                            objProcVinc.ExecuteSql(strQuery)

                        Else
                            ' Without stock, the origin-month row itself is re-dated to
                            ' strMesDest, so a single row remains for the link.
                            strQuerySqlProcVinc = "UPDATE ProcVinc SET PLMes_prvinc = " & FormatarDataBD(CDate(strMesDest)) & strWhere &
                                " AND NumProc_prvinc = " & lngNumProc &
                                " AND NumProcVinc_prvinc = " & rsetProcVinc.Fields("NumProcVinc_prvinc").Value &
                                " AND PLMes_prvinc = " & FormatarDataBD(CDate(strMesOrig))


                            objProcVinc.ExecuteSql(strQuerySqlProcVinc)

                        End If

                    End If

                End If

                rsetProcVinc.MoveNext()

            Loop
        End Sub

        ''' <summary>
        ''' Adds one item to a requisition, first creating the requisition header when the company
        ''' and number are not yet in Requisicoes, and optionally rewrites the price of the process
        ''' insumo. The header takes Tipo_req 1 for any non-empty strTipo and 0 otherwise, and its
        ''' registration date comes from mes, not from the clock. Returns True whenever it reaches
        ''' the end; failures surface only as exceptions.
        ''' </summary>
        Public Shared Function RequisicoesCriar(numeroItem As Integer, empresa As Integer, obra As String, insumo As String, numProceso As Integer, numOC As Integer, numeroCotacao As Integer, quantidade As Double, valPrecoUnit As Double, numSaida As Integer, observacao As String, numRequisicao As Integer, mes As String, usuario As String, Optional strItemMnt As String = "", Optional strMnt As String = "", Optional strPat As String = "", Optional strTipo As String = "", Optional strNumReqEmp As String = "", Optional strCodResponsavel As Integer = 0, Optional blnAtualizaPreco As Boolean = False, Optional strJustificativa As String = "") As Boolean
            Dim objEntityMovItem As New FEstoque
            Dim strQueryVer As String

            ' The existence test uses company and requisition number only; obra plays no part in
            ' it.
            strQueryVer = " SELECT * FROM Requisicoes" &
                            " WHERE Empresa_Req = " & Val(empresa) &
                            " AND NumRequisicao_req = " & numRequisicao

            ' An existing header is reused unchanged, so a second item on the same requisition
            ' does not alter its observation, user or date.
            If objEntityMovItem.LoadSqlRecordset(strQueryVer).EOF Then
                strQueryVer = " INSERT INTO Requisicoes " &
                        "(empresa_req, numRequisicao_req, obs_req, usrCad_req, Obra_req, Tipo_req, NumReqEmp_Req, dataCad_req, CodPesRetirou_Req, Justificativa_Req ) " &
                        " VALUES (" & empresa & " ,  " & numRequisicao & " , " &
                       "'" & TextoSql(observacao) & "', '" & TextoSql(usuario) & "', '" & TextoSql(obra) & "', " & " " & IIf(strTipo = "", 0, 1) & " , '" & TextoSql(strNumReqEmp) & "', " & FormatarDataBD(CDate(mes))

                ' Zero means no responsible person and is stored as NULL, and an empty
                ' justification likewise becomes NULL; values are appended in the same order as
                ' the ten columns listed in the INSERT.
                If strCodResponsavel = 0 Then
                    strQueryVer += ", NULL"
                Else
                    strQueryVer += ", " & strCodResponsavel
                End If

                strQueryVer = strQueryVer & "," & IIf(strJustificativa = "", "NULL", $"'{TextoSql(strJustificativa)}'")


                strQueryVer += ")"

                objEntityMovItem.ExecuteSql(strQueryVer)
            End If

            ' Fifteen columns: numSaida fills numEst_ireq, status_ireq is always 0 and MesPL_ireq
            ' uses the same mes as the header date.
            strQueryVer = "INSERT INTO ItensRequisicoes (empresa_ireq, numRequisicao_ireq, numItem_ireq, "
            strQueryVer += "ins_ireq, numProc_ireq, numOc_ireq, numCot_ireq, qtde_ireq, valPreco_ireq, "
            strQueryVer += "numEst_ireq, status_ireq, MesPL_ireq, NumItemMnt_ireq, NumMnt_ireq, NumPat_ireq"

            ' Quantity and unit price go through FormatarValorMoedaBD, while numeroItem is written
            ' as a quoted string literal.
            strQueryVer += ") VALUES (" & empresa & ", " & numRequisicao & ", '" & numeroItem & "', '" & TextoSql(insumo) & "', " & numProceso & ", " & numOC _
                & ", " & numeroCotacao & ", " & FormatarValorMoedaBD(quantidade) _
                  & ", " & FormatarValorMoedaBD(valPrecoUnit) & ", " & numSaida & ", 0, " & FormatarDataBD(CDate(mes))

            ' Each of strItemMnt, strMnt and strPat becomes NULL when empty and otherwise goes
            ' through Dbl, so it must be numeric text.
            If strItemMnt = "" Then
                strQueryVer = strQueryVer + ", Null"
            Else
                strQueryVer = strQueryVer & ", " & Dbl(strItemMnt) & ""
            End If

            If strMnt = "" Then
                strQueryVer = strQueryVer + ", Null"
            Else
                strQueryVer = strQueryVer & ", " & Dbl(strMnt) & ""
            End If

            If strPat = "" Then
                strQueryVer = strQueryVer + ", Null"
            Else
                strQueryVer = strQueryVer & ", " & Dbl(strPat) & ""
            End If

            strQueryVer += ")"

            objEntityMovItem.ExecuteSql(strQueryVer)

            ' The price update covers every requisition item of this process and insumo in the
            ' company, not only the one just inserted, and it has no obra filter.
            If blnAtualizaPreco Then

                'Gera SQL para Atualizar o estoque disponível
                strQueryVer = "UPDATE ItensRequisicoes SET ValPreco_ireq = " & Dbl(valPrecoUnit) & vbNewLine
                strQueryVer = strQueryVer & "WHERE Empresa_ireq = " & empresa & vbNewLine
                strQueryVer = strQueryVer & "AND NumProc_ireq = " & numProceso & vbNewLine
                strQueryVer = strQueryVer & "AND Ins_ireq = '" & TextoSql(insumo) & "'"

                objEntityMovItem.ExecuteSql(strQueryVer)
            End If

            Return True
        End Function

        ''' <summary>
        ''' Records one stock exit row in SAIDA stamped with the current time and user and, when
        ''' blnAtualizaPreco is set, re-prices every exit of the same process and insumo in the
        ''' obra. Optional text fields that are empty and numeric ones that are 0 are stored as
        ''' NULL, and strCodLocArm "0" also counts as none. The twenty values are appended in the
        ''' column order of the INSERT list, so a new column needs its value at the same position.
        ''' </summary>
        Public Shared Function EstoqueSaidaCriar(lngProcesso As Long, lngEmp As Long,
    strObra As String, lngCotacao As Long, strInsumo As String, lngControlaEst As Long,
    dblQtde As Double, strNumOC As Long, dblValPrecoUnit As Double, lngNumReq As Long,
    lngNumSaida As Long, usuario As String, Optional ByVal blnNaoFormatar As Boolean = False, Optional strCapSaida As String = "", Optional strHistContabil As String = "", Optional strCodLocArm As String = "", Optional intCodProdPer As Integer = 0, Optional strCodPer As String = "", Optional strCodUn As String = "", Optional ByVal blnAtualizaPreco As Boolean = False, Optional ByRef blnProcAplicMat As Boolean = False, Optional ByVal lngNumeroDevolucao As Long = 0) As Boolean
            Try
                Dim strQueryGrava As String
                Dim objEntityMovItem As New FEstoque
                Dim lngQtdeLinha As Integer
                strQueryGrava = " INSERT INTO SAIDA(Empresa_Sai, NumSai_Sai, Obra_Sai, Ins_Sai, NumProc_Sai, " &
                    " NumRequisicao_Sai, NumOC_Sai,NumCot_Sai, ControlaEst_Sai, Qtde_Sai, ValPrecoUnit_Sai, " &
                    " DataCad_Sai, UsrCad_Sai, Cap_sai, HistLanc_Sai, CodLocArm_Sai, ProdUnid_Sai, NumPerUnid_Sai, CodUn_Sai, NumDev_sai)"

                ' Str keeps quantity and unit price in period-decimal form regardless of culture,
                ' and the registration date is always Date.Now.
                strQueryGrava = strQueryGrava & " VALUES (" & lngEmp & "," & lngNumSaida & ",'" & TextoSql(strObra) & "','" & TextoSql(strInsumo) & "'," & lngProcesso &
                    "," & lngNumReq & "," & strNumOC & "," & lngCotacao & "," & lngControlaEst & "," & Str(dblQtde) & "," & Str(dblValPrecoUnit) & "," &
                    FormatarDataBD(Date.Now) & ",'" & TextoSql(usuario) & "'," &
                    IIf(strCapSaida & "" = "", "NULL", "'" & TextoSql(strCapSaida) & "'") & "," &
                    IIf(strHistContabil & "" = "", "NULL", "'" & TextoSql(Trim(strHistContabil)) & "'")

                If strCodLocArm = "" Or strCodLocArm = "0" Then
                    strQueryGrava = strQueryGrava & ", Null"
                Else
                    strQueryGrava = strQueryGrava & ", '" & TextoSql(strCodLocArm) & "'"
                End If


                If intCodProdPer = 0 Then
                    strQueryGrava = strQueryGrava & ", Null"
                Else
                    strQueryGrava = strQueryGrava & ", " & Int(intCodProdPer)
                End If

                If strCodPer = "" Then
                    strQueryGrava = strQueryGrava & ", Null"
                Else
                    ' strCodPer is written without quotes, so it must be numeric text or empty.
                    strQueryGrava = strQueryGrava & ", " & strCodPer
                End If

                If strCodUn = "" Then
                    strQueryGrava = strQueryGrava & ", Null"
                Else
                    strQueryGrava = strQueryGrava & ", '" & TextoSql(strCodUn) & "'"
                End If

                If lngNumeroDevolucao = 0 Then
                    strQueryGrava = strQueryGrava & ", NULL"
                Else
                    strQueryGrava = strQueryGrava & ", " & lngNumeroDevolucao
                End If

                strQueryGrava = strQueryGrava & ")"

                objEntityMovItem.ExecuteSql(strQueryGrava)

                If blnAtualizaPreco Then

                    'Gera SQL para Atualizar o estoque disponível
                    strQueryGrava = "UPDATE Saida SET ValPrecoUnit_sai = " & Str(dblValPrecoUnit) & vbNewLine
                    strQueryGrava = strQueryGrava & "WHERE Empresa_sai = " & lngEmp & vbNewLine
                    strQueryGrava = strQueryGrava & "AND Obra_sai = '" & TextoSql(strObra) & "'" & vbNewLine
                    strQueryGrava = strQueryGrava & "AND NumProc_sai = " & lngProcesso & vbNewLine
                    strQueryGrava = strQueryGrava & "AND Ins_sai = '" & TextoSql(strInsumo) & "'"

                    ' lngQtdeLinha is handed to ExecuteSql only in this call, so its value
                    ' afterwards comes from the price update, not from the insert.
                    objEntityMovItem.ExecuteSql(strQueryGrava, , , lngQtdeLinha)
                End If

                ' When the price update was skipped lngQtdeLinha is still 0, so the function
                ' returns False and blnProcAplicMat keeps the caller's value; otherwise
                ' blnProcAplicMat becomes True only for lngControlaEst 1.
                If lngQtdeLinha > 0 Then
                    EstoqueSaidaCriar = True
                    If lngControlaEst = 1 Then
                        blnProcAplicMat = True
                    Else
                        blnProcAplicMat = False
                    End If
                Else
                    EstoqueSaidaCriar = False
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reduces or removes storage-location stock rows in LocalInsEstoque, in modes picked by
        ''' blnUpdate and blnCancAcomp. Without blnUpdate it deletes the single row identified by
        ''' company, obra, insumo, unit, location and stock number. With blnUpdate alone it
        ''' subtracts dblDiferenca from that row and deletes it only once it has dropped to zero or
        ''' below. With both flags it finds the process's active stock rows and recurses to spread
        ''' dblDiferenca over them. strEmpEst, strNumLocEst and strNumProc are written unquoted and
        ''' must be numeric text.
        ''' </summary>
        Public Shared Sub ExcluirLocalInsEstoque(strEmpEst As String, strObraEst As String,
 strInsEst As String, Optional strUnidEst As String = "", Optional strLocEst As String = "", Optional strNumLocEst As String = "",
 Optional blnUpdate As Boolean = False, Optional intQtdeDec As Integer = 0, Optional dblDiferenca As Double = 0, Optional strNumProc As String = "", Optional blnCancAcomp As Boolean = False)

            Dim strQuery As String
            Dim rsetEstoque As Recordset

            Dim dblValor As Double

            Dim objEntity As New FEstoque
            Dim strFiltroMovLoc As String = ""


            If blnUpdate Then
                If Not blnCancAcomp Then
                    'Gera SQL para Atualizar LocalInsEstoque
                    strQuery = " UPDATE LocalInsEstoque SET QtdeEst_LocEst = QtdeEst_LocEst - " & Str(UAUObras.FormatarQtdeValor(dblDiferenca, intQtdeDec)) &
                        " WHERE Empresa_LocEst = " & strEmpEst &
                        "     AND Obra_LocEst = '" & TextoSql(strObraEst) & "'" &
                        "     AND CodIns_LocEst = '" & TextoSql(strInsEst) & "'" &
                        "     AND CodLocArm_LocEst = '" & TextoSql(strLocEst) & "'" &
                        "     AND NumEst_LocEst = " & strNumLocEst &
                        "     AND CodUn_LocEst = '" & TextoSql(strUnidEst) & "'"

                    objEntity.ExecuteSql(strQuery)

                    ' Appended to the final DELETE so the row goes only when its quantity, cast to
                    ' intQtdeDec decimals, is 0 or less; for example 0.0004 with 3 decimals casts
                    ' to 0.000 and the row is deleted.
                    strFiltroMovLoc = " AND CAST(COALESCE(QtdeEst_LocEst,0) AS NUMERIC(18," & intQtdeDec & ")) <= 0"
                Else
                    ' Active (Status_est 0) location rows of the process, smallest quantity first,
                    ' so the logic below empties small rows before touching larger ones.
                    strQuery = " SELECT LocalInsEstoque.* FROM LocalInsEstoque " &
                                  " INNER JOIN FEstoque ON FEstoque.Empresa_est = LocalInsEstoque.Empresa_LocEst " &
                                  " AND FEstoque.NumEst_Est = LocalInsEstoque.NumEst_LocEst " &
                                  " WHERE Empresa_est = " & strEmpEst &
                    " AND Obra_est = '" & TextoSql(strObraEst) & "' " &
                                  " AND NumProc_est = " & strNumProc

                    If strInsEst <> "" Then
                        strQuery = strQuery & " AND Ins_est = '" & TextoSql(strInsEst) & "' "
                    End If

                    strQuery = strQuery & " AND Status_est = 0 ORDER BY LocalInsEstoque.QtdeEst_LocEst ASC  "

                    rsetEstoque = objEntity.LoadSqlRecordset(strQuery)

                    ' Right after opening, BOF is True only for an empty recordset, so this branch
                    ' runs when at least one row was found.
                    If Not rsetEstoque.BOF Then

                        If strInsEst <> "" Then
                            ' The first row holds at least dblDiferenca, so a single update-mode
                            ' call takes the whole amount from that row.
                            If rsetEstoque.Fields("QtdeEst_LocEst").Value = dblDiferenca Or
                                rsetEstoque.Fields("QtdeEst_LocEst").Value > dblDiferenca Then
                                'Calls the procedure for the amount of estoque
                                ExcluirLocalInsEstoque(strEmpEst, strObraEst, strInsEst, rsetEstoque.Fields("CodUn_LocEst").Value, rsetEstoque.Fields("CodLocArm_LocEst").Value, rsetEstoque.Fields("NumEst_LocEst").Value, True, intQtdeDec, dblDiferenca)

                            Else
                                'Calls the procedure for the amount of estoque
                                ExcluirLocalInsEstoque(strEmpEst, strObraEst, strInsEst, rsetEstoque.Fields("CodUn_LocEst").Value, rsetEstoque.Fields("CodLocArm_LocEst").Value, rsetEstoque.Fields("NumEst_LocEst").Value, True, intQtdeDec, Dbl(rsetEstoque.Fields("QtdeEst_LocEst").Value))

                                ' The first row is emptied, and therefore deleted, by the call
                                ' above, and the rest is taken from the next row. Example: rows of
                                ' 3 and 10 with dblDiferenca 8 leave the first row deleted and the
                                ' second at 10 - 5 = 5.
                                dblValor = dblDiferenca - Dbl(rsetEstoque.Fields("QtdeEst_LocEst").Value)

                                rsetEstoque.MoveNext()


                                If Not rsetEstoque.EOF And dblValor > 0 Then
                                    'Calls the procedure for the olther estoque records
                                    ExcluirLocalInsEstoque(strEmpEst, strObraEst, strInsEst, rsetEstoque.Fields("CodUn_LocEst").Value, rsetEstoque.Fields("CodLocArm_LocEst").Value, rsetEstoque.Fields("NumEst_LocEst").Value, True, intQtdeDec, dblValor)
                                End If

                            End If
                        Else
                            ' Without an insumo filter every found row is deleted outright: the
                            ' recursive call uses default arguments, so blnUpdate is False and the
                            ' row's own keys identify it.
                            Do While Not rsetEstoque.EOF

                                'Calls the procedure for the olther estoque records
                                ExcluirLocalInsEstoque(rsetEstoque.Fields("Empresa_LocEst").Value, rsetEstoque.Fields("Obra_LocEst").Value, rsetEstoque.Fields("CodIns_LocEst").Value, rsetEstoque.Fields("CodUn_LocEst").Value, rsetEstoque.Fields("CodLocArm_LocEst").Value, rsetEstoque.Fields("NumEst_LocEst").Value)

                                rsetEstoque.MoveNext()
                            Loop
                        End If

                    End If
                End If

            End If

            ' Whenever blnCancAcomp is set nothing is deleted here, since the recursive calls
            ' above do their own deletes; in the other cases this DELETE always runs,
            ' unconditionally when strFiltroMovLoc is empty.
            If Not blnCancAcomp Then
                strQuery = "Delete From LocalInsEstoque " &
                   " Where LocalInsEstoque.Empresa_LocEst = " & strEmpEst &
                   "  AND LocalInsEstoque.Obra_LocEst = '" & TextoSql(strObraEst) & "'" &
                   "  AND LocalInsEstoque.CodIns_LocEst = '" & TextoSql(strInsEst) & "'" &
                   "  AND LocalInsEstoque.CodUn_LocEst = '" & TextoSql(strUnidEst) & "'" &
                   "  AND LocalInsEstoque.CodLocArm_LocEst = '" & TextoSql(strLocEst) & "'" &
                   "  AND LocalInsEstoque.NumEst_LocEst = " & strNumLocEst

                strQuery = strQuery & strFiltroMovLoc
                objEntity.ExecuteSql(strQuery)
            End If

        End Sub

        ''' <summary>
        ''' Rewrites the location total in LocalInsumo as the sum of LocalInsEstoque quantities for
        ''' the same company, obra, insumo, location and unit, so the total equals the detail rows
        ''' as they stand when it runs.
        ''' </summary>
        Public Shared Sub AtualizarLocalInsumo(strEmpInsEst As String, strObrInsEst As String, strCodInsEst As String, strLocInsEst As String, strUnInsEst As String)
            Try
                Dim strQuery As String
                Dim rsetLocIns As Recordset
                Dim dblSoma As Double
                Dim objEntity As New FEstoque

                strQuery = " SELECT SUM(QtdeEst_LocEst) as SomaEst FROM LocalInsEstoque " &
                             " Where Empresa_LocEst = " & strEmpInsEst &
                             "     AND Obra_LocEst = '" & TextoSql(strObrInsEst) & "'" &
                             "     AND CodIns_LocEst = '" & TextoSql(strCodInsEst) & "'" &
                             "     AND CodLocArm_LocEst = '" & TextoSql(strLocInsEst) & "'" &
                             "     AND CodUn_LocEst = '" & TextoSql(strUnInsEst) & "'"

                rsetLocIns = objEntity.LoadSqlRecordset(strQuery)

                ' A SUM without GROUP BY returns one row even when nothing matches, with SomaEst
                ' NULL; the EOF branch only guards the no-row case and the NULL is left to Dbl.
                If rsetLocIns.EOF Then
                    dblSoma = 0
                Else
                    dblSoma = Dbl(rsetLocIns.Fields("SomaEst").Value) 'OBS: null value
                End If

                ' Str writes the total with a period as decimal separator, independent of culture.
                strQuery = " UPDATE LocalInsumo   " &
                           " Set QtdeEst_LocIns = " & Str(dblSoma) & " " &
                           " Where Empresa_LocIns = " & strEmpInsEst &
                           "    AND Obra_LocIns = '" & TextoSql(strObrInsEst) & "' " &
                           "   AND CodIns_LocIns = '" & TextoSql(strCodInsEst) & "' " &
                           "   AND CodLocArm_Locins = '" & TextoSql(strLocInsEst) & "' " &
                           "   AND CodUn_LocIns = '" & TextoSql(strUnInsEst) & "'"
                objEntity.ExecuteSql(strQuery)


            Catch e As Exception
                Throw e
            End Try
        End Sub

        ''' <summary>
        ''' Delegates to EstoqueSI.GravarValorDiferencaItensReqComSiSaida with the same arguments
        ''' and rethrows its exceptions.
        ''' </summary>
        Public Shared Sub GravarValDifItensReqComSiSaida(empresa As Long, numeroSaida As Integer, obra As String, insumo As String, numeroProcesso As Long)
            Try
                Dim objEstoqueSi As New EstoqueSI
                objEstoqueSi.GravarValorDiferencaItensReqComSiSaida(empresa, numeroSaida, obra, insumo, numeroProcesso)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' Instance method, unlike the rest of the class. It returns at once when the general
        ''' WProcTempoReal setting for the company is 0, and sets the application-material flags and
        ''' the exit number on its local filter objects only when the company setting
        ''' WProcTempoReal_AplicacaoMaterial is 1.
        ''' </summary>
        Public Sub ProcLancContabilTempoReal(lngEmpresa As Long, dtProcessamento As Date, lngNumSai As Integer, bytExcluiAuto As Byte, Optional ByVal strDtProcessamentoFim As String = "")
            Dim objFiltroProcessamento As New EstrutFiltroProcessamentoContabil
            Dim objConfig As New GerConfiguracoesUAU
            Dim objTipoProc As New TipoProcessamentoContabil

            If Dbl(objConfig.ConsultarConfigGerais(CStr(lngEmpresa), "WProcTempoReal", 0)) = 0 Then Exit Sub

            If Dbl(objConfig.ConsultaConfigEmpresa(lngEmpresa, "WProcTempoReal_AplicacaoMaterial", 0)) = 1 Then

                objTipoProc.AplicacaoMaterial = True
                objFiltroProcessamento.blnProcTempoReal = True
                objFiltroProcessamento.blnFiltrosProcTempoReal = True
                objFiltroProcessamento.lngSaidaAplicacaoMaterial = lngNumSai
            End If
        End Sub


        ''' <summary>
        ''' Aligns the SI balances in the #sisaida temporary table with the actual stock of one
        ''' insumo and unit, per process, then drops rows left at zero or below. For each process
        ''' whose summed qtde_estsaldo differs from stock, the gap is added to its SI rows one after
        ''' another until a row stays positive. #sisaida must already exist in the database session
        ''' these queries run in. strLocaisArm is pasted into an IN list and must already be
        ''' comma-separated SQL literals.
        ''' </summary>
        Public Shared Sub AjustaEstoqueSIAplicar(lngEmpresa As Long, strObra As String, strItemEst As String, strUnidade As String, intCasasDecimais As Integer, strLocaisArm As String)
            Try
                Dim objEntity As New FEstoque
                Dim strSql As String
                Dim rset As Recordset, rsetParcial As Recordset
                Dim dblQtdeDif As Double
                Dim blnQtdeSemDif As Boolean

                ' The stock side comes from LocalInsEstoque summed per process for the unit,
                ' limited to processes whose quantity decimal setting equals intCasasDecimais; MAX
                ' just takes that single per-process sum through the outer grouping.
                strSql = "SELECT #sisaida.ins_est, unidproc_item, numproc_itsi, FEstoque.NumProc_est, " &
          "       sum(qtde_estsaldo) Qtde_EstSaldoSI," &
          "       MAX(FEstoque.QtdeEst_LocEst) AS QtdeEstoque " &
       " FROM #sisaida " &
            "  INNER JOIN " &
            " (SELECT FEstoque.NumProc_Est, " &
            "    SUM(LocalInsEstoque.QtdeEst_LocEst)  as QtdeEst_LocEst, " &
            "    Ins_Est " &
        " From FEstoque " &
            " INNER JOIN LocalInsEstoque " &
            "     ON  LocalInsEstoque.Empresa_LocEst = FEstoque.Empresa_est " &
            "     AND LocalInsEstoque.NumEst_LocEst = FEstoque.numest_est " &
            " INNER JOIN LocalArmazenamento  " &
            "     ON  LocalInsEstoque.codlocarm_locest = LocalArmazenamento.Cod_LocArm " &
            " INNER JOIN DadosProcParam " &
            "     ON  FEstoque.Empresa_est = DadosProcParam.Empresa_ProcPar " &
            "     AND FEstoque.Obra_Est = DadosProcParam.Obra_ProcPar " &
            "     AND FEstoque.NumProc_Est = DadosProcParam.NumProc_ProcPar " &
            " Where Empresa_est = " & lngEmpresa &
            " AND Obra_Est = '" & TextoSql(strObra) & "' " &
            " AND Ins_Est = '" & TextoSql(strItemEst) & "' " &
            " AND LocalInsEstoque.CodUn_LocEst = '" & TextoSql(strUnidade) & "' " &
            " AND CasaDecQtde_ProcPar = " & intCasasDecimais
                ' Optional location filter; an empty string means all locations.
                If strLocaisArm <> "" Then
                    strSql = strSql & "       AND codlocarm_locest IN (" & strLocaisArm & ")"
                End If

                strSql = strSql &
            " GROUP BY NumProc_Est, Ins_Est" &
            " ) AS FEstoque  " &
         " ON FEstoque.ins_est     = #sisaida.ins_est " &
         " AND FEstoque.NumProc_est = #sisaida.numproc_itsi " &
         " WHERE #sisaida.ins_est = '" & TextoSql(strItemEst) & "'  " &
         " AND unidproc_item    = '" & TextoSql(strUnidade) & "'" &
         "GROUP BY numproc_itsi, #sisaida.ins_est, unidproc_item, FEstoque.NumProc_est"

                rset = objEntity.LoadSqlRecordset(strSql)

                ' With no location-level match, the same comparison is redone against Qtde_Est of
                ' the active FEstoque records, NULL counting as 0, with no unit, location or
                ' decimal filter on the stock side.
                If rset.EOF Then
                    strSql = "SELECT #sisaida.ins_est, unidproc_item, numproc_itsi, FEstoque.NumProc_est, " &
                  "       sum(qtde_estsaldo) Qtde_EstSaldoSI," &
                  "       MAX(FEstoque.QtdeEstoque) AS QtdeEstoque " &
               " FROM #sisaida " &
                    "  INNER JOIN (SELECT Empresa_est " &
                            "      ,Obra_Est, ins_est " &
            "      ,NumProc_est " &
            "      ,COALESCE(Qtde_Est ,0) AS QtdeEstoque " &
            "   FROM FEstoque " &
            "  WHERE Empresa_est = " & lngEmpresa &
            "    AND Obra_Est = '" & TextoSql(strObra) & "'" &
            "    AND Status_est = 0" &
            "    AND ins_est = '" & TextoSql(strItemEst) & "'" &
            " ) AS FEstoque " &
            " ON FEstoque.ins_est     = #sisaida.ins_est " &
            " AND FEstoque.NumProc_est = #sisaida.numproc_itsi " &
            " WHERE #sisaida.ins_est = '" & TextoSql(strItemEst) & "'   " &
            " AND unidproc_item    = '" & TextoSql(strUnidade) & "'" &
         " GROUP BY numproc_itsi, #sisaida.ins_est, unidproc_item, FEstoque.NumProc_est"

                    rset = objEntity.LoadSqlRecordset(strSql)

                End If

                While Not rset.EOF

                    ' Processes already in balance are left untouched.
                    If Dec(rset.Fields("Qtde_EstSaldoSI").Value) <> Dec(rset.Fields("QtdeEstoque").Value) Then

                        ' Positive when stock exceeds the SI balance, negative when the SIs hold
                        ' more than the stock.
                        dblQtdeDif = Dec(rset.Fields("QtdeEstoque").Value) - Dec(rset.Fields("Qtde_EstSaldoSI").Value)

                        'Verifica se o Saldo entre EstSaldoSI e QtdeEstoque é menor que 0,01
                        blnQtdeSemDif = (Math.Abs(Dec(rset.Fields("QtdeEstoque").Value) - Dec(rset.Fields("Qtde_EstSaldoSI").Value)) <= 0.01)

                        ' The process's SI rows are read before any update, so qtde_estsaldo taken
                        ' from rsetParcial below is each row's old value.
                        strSql = "SELECT *  " &
                     " FROM #sisaida " &
                     " WHERE ins_est       = '" & TextoSql(strItemEst) & "'  " &
                     " AND unidproc_item = '" & TextoSql(strUnidade) & "'  " &
                     " AND numproc_itsi  = " & rset.Fields("numproc_itsi").Value

                        rsetParcial = objEntity.LoadSqlRecordset(strSql)


                        While Not rsetParcial.EOF

                            ' SQL Server evaluates SET expressions with pre-update values, so
                            ' valdifsaldo becomes qtde_estsaldo - (qtde_estsaldo + dif), that is
                            ' -dif; it is recorded only when the gap is within 0.01.
                            strSql = "UPDATE #sisaida " &
                                     "   SET qtde_estsaldo = qtde_estsaldo + " & Str(dblQtdeDif)

                            If blnQtdeSemDif Then
                                strSql = strSql &
                                    "      ,valdifsaldo = qtde_estsaldo - (qtde_estsaldo + " & Str(dblQtdeDif) & ") "
                            End If

                            strSql = strSql &
                                     " WHERE Cod_ins       = '" & TextoSql(rsetParcial.Fields("Cod_ins").Value) & "'" &
                                     "   AND comp_itsi     = '" & TextoSql(rsetParcial.Fields("comp_itsi").Value) & "'" &
                                     "   AND item_itsi     = '" & TextoSql(rsetParcial.Fields("item_itsi").Value) & "'" &
                                     "   AND contrato_itsi = " & rsetParcial.Fields("contrato_itsi").Value &
                                     "   AND prod_itsi     = " & rsetParcial.Fields("prod_itsi").Value &
                                     "   AND ins_est       = '" & TextoSql(rsetParcial.Fields("ins_est").Value) & "'" &
                                     "   AND unidproc_item = '" & TextoSql(rsetParcial.Fields("unidproc_item").Value) & "'" &
                                     "   AND numproc_itsi  = " & rsetParcial.Fields("numproc_itsi").Value

                            objEntity.ExecuteSql(strSql)

                            ' Stops once a row absorbs the gap and stays positive; otherwise that
                            ' row's shortfall becomes the gap for the next row. Example: stock 2
                            ' against rows of 1 and 6 gives -5; the first row goes to -4 and
                            ' carries -4, the second goes to 2 and the loop ends, and the final
                            ' DELETE removes the -4 row.
                            If Dbl(rsetParcial.Fields("qtde_estsaldo").Value) + dblQtdeDif > 0 Then
                                Exit While
                            Else
                                dblQtdeDif = Dbl(rsetParcial.Fields("qtde_estsaldo").Value) + dblQtdeDif
                            End If

                            rsetParcial.MoveNext()

                        End While

                    End If

                    rset.MoveNext()

                End While


                '   Delete registros que sobraram com valor a zero
                strSql = "DELETE #sisaida " &
                    " WHERE ins_est       = '" & TextoSql(strItemEst) & "'  " &
                    " AND unidproc_item = '" & TextoSql(strUnidade) & "'  " &
                    " AND qtde_estsaldo <= 0 "

                ' Deletes every row of this insumo and unit at zero or below, including any that
                ' already were before the adjustment.
                objEntity.ExecuteSql(strSql)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Forwards all filters to UAUObras.RetornaSQLContratoVincPorItemIncos, adding True as its
        ''' final argument, and returns the SQL text it builds; nothing is run here.
        ''' </summary>
        Public Shared Function RetornaSQLContratoVincPorItemIncos(Optional ByVal lngEmpresa As Long = 0, Optional ByVal strObraCon As String = "",
                                                           Optional ByVal lngContrato As Long = 0, Optional ByVal strEmpObra As String = "", Optional ByVal blnOrderBy As Boolean = True,
                                                           Optional ByVal blnBuscarTodos As Boolean = False, Optional ByVal lngItem As Long = 0,
                                                           Optional ByVal strInsItSi As String = "", Optional ByVal strServ As String = "",
                                                           Optional ByVal strItemPl As String = "", Optional ByVal lngProduto As Long = 0, Optional ByVal lngContratoPl As Long = 0) As String
            Return Talledex.UAU.Obras.MobileIntegration.Utilitarios.UAUObras.RetornaSQLContratoVincPorItemIncos(lngEmpresa, strObraCon, lngContrato, strEmpObra, blnOrderBy, blnBuscarTodos, lngItem, strInsItSi, strServ, strItemPl, lngProduto, lngContratoPl, True)
        End Function

        ''' <summary>
        ''' Escapes a value for a single-quoted SQL literal by doubling each apostrophe, so D'Agua
        ''' becomes D''Agua; concatenating with an empty string first turns Nothing into an empty
        ''' string. Callers still add the surrounding quotes.
        ''' </summary>
        Private Shared Function TextoSql(valor As Object) As String
            Return CStr(valor & "").Replace("'", "''")
        End Function


    End Class
End Namespace
