' Pays the selected process instalments by account debit and records each payment. The instalments
' are read in one sorted query and cut into groups that share company, bank, account, payment
' date, payee name and the TipoDoc flag. For each group the method gets a free control number and
' builds a list of SQL statements: paid-item inserts, status updates, a statement entry and a
' cheque record. It then runs the list through GravaBeginEmissao and, when asked, confirms the
' accounting through ConfirmaPagamentos. A failed group ends the method with its message, while
' groups from earlier passes have already been sent for writing.
Imports Talledex.UAU.DAL

Partial Public Class GerFinanceiro
#Region "Pagamento de Processos (AprovarDebitoConta)"

    ''' <summary>
    ''' strlChave goes straight into a SQL IN clause, so it must already be a comma-separated list
    ''' of quoted keys shaped Num-Obra-Empresa-NumParc. vetBancConta is a two-dimensional array read
    ''' by column: row 0 bank, 1 account, 2 movement date, 3 company, 4 the TipoDoc flag. Returns an
    ''' empty string on success, or the first error message from writing or confirmation.
    ''' </summary>
    Public Function AprovarDebitoConta(ByVal strlChave As String, ByRef vetBancConta As Object, ByVal usuario As String,
                                    ByVal strConfirmaAutoContab As String, Optional ByVal strArq As String = "",
                                    Optional ByVal strLog As String = "") As String

        Dim strSql As String = String.Empty
        Dim lQtdItens As Integer
        Dim strHistLancPago As String = String.Empty
        Dim strEMPPAR As String = String.Empty
        Dim pNumProc As Long
        Dim strChave As String = String.Empty
        Dim strItem As String = String.Empty
        Dim pTotalNotasProcesso As Double
        Dim pAcresNotasProcesso As Double
        Dim pDescNotasProcesso As Double
        Dim vlrSoma As Double
        Dim pValorItem As Double
        Dim ValorTotalItens As Double
        Dim strNumControl As String = String.Empty
        Dim lBanco As Long
        Dim pDataBaseCaixa As Date
        Dim ok As Boolean
        Dim lQtd As Integer
        Dim rsProc As New UAUADODB.Recordset
        Dim pRSItem As New UAUADODB.Recordset
        Dim pTotalProc As Double
        Dim lTipoChqAlt As String = String.Empty
        Dim pTodos As Boolean
        Dim pParcela As Long
        Dim insert As String = String.Empty
        Dim values As String = String.Empty
        Dim pCodForn As Long
        Dim pTipoChq As String = String.Empty
        Dim dtMovimentacao As String = String.Empty
        Dim dr As New Object
        Dim strConta As String = String.Empty
        Dim intArq As Integer
        Dim vetNews As New Object
        Dim hashLotes As New List(Of List(Of String))
        Dim arrProc As New List(Of List(Of Object))
        Dim LOTE As New GerNumControl
        Dim hash As New List(Of String)

        Dim db As New SqlClientEntity
        Dim obras As New GerObras

        Dim tipodoc As Byte = 1

        Dim ResultadoExecucao As New ResultadoExecucao
        Dim Retorno As String
        Dim intTipoDoc As Byte

        Try
            pTodos = False
            lQtd = 0
            lBanco = 0
            lTipoChqAlt = ""
            strConta = ""

            ' Opening in append mode and closing at once creates the log file if it is missing,
            ' without changing any text already in it.
            If Not strArq = "" Then
                intArq = FreeFile()
                FileOpen(intArq, strArq, OpenMode.Append)
                FileClose(intArq)
            End If

            ' Row 0 of dr has six slots: 0 to 2 hold the current item's value, surcharge and
            ' discount, and 3 to 5 hold the running sums of the shares already given out.
            dr = New Object(0, 5) {}

            ' The computed TipoDoc column is 1 for TipoDoc_Proc 13 and 0 otherwise. The ORDER BY
            ' keeps instalments with equal company, bank, payee, payment date and flag next to
            ' each other, which the grouping loop below depends on.
            strSql = "SELECT Parc_Proc.*, Dados_Proc.*, " & _
                      "    CASE Dados_Proc.TipoDoc_Proc" & _
                      " WHEN 13 " & _
                      "       THEN 1 " & _
                      " ELSE 0 " & _
                      " END As TipoDoc " & _
                      " FROM Dados_Proc " & _
                      " INNER JOIN Parc_Proc " & _
                      " ON (Dados_Proc.EMpresa_Proc = Parc_Proc.EMpresa_Proc) " & _
                      " AND (Dados_Proc.Obra_Proc = Parc_Proc.obra_proc) " & _
                      " AND (Dados_Proc.Num_Proc = Parc_Proc.Num_Proc) " & _
                      " WHERE CAST(Parc_Proc.Num_Proc AS VARCHAR) +'-'+Parc_Proc.Obra_Proc+'-'+CAST(Parc_Proc.EMpresa_Proc AS VARCHAR)+'-'+ CAST(Parc_Proc.NumParc_Proc AS VARCHAR) IN (" & strlChave & ")" & _
                      " ORDER BY Parc_Proc.Empresa_Proc, " & _
                        "Parc_Proc.banContParc_proc, " & _
                        "ChqNome_Proc, " & _
                        "DtPagParc_Proc, " & _
                        "          CASE Dados_Proc.TipoDoc_Proc" & _
                        " WHEN 13 " & _
                        "             THEN 1 " & _
                        " ELSE 0 " & _
                        " END"
            rsProc = db.LoadSqlRecordset(strSql)
            pTotalProc = 0
            ' Each pass of this loop handles one group. It starts on the group's first row and
            ' ends on the first row of the next group.
            Do While rsProc.EOF = False
                lQtd = 0
                pTotalProc = 0
                pTotalNotasProcesso = 0
                pAcresNotasProcesso = 0
                pDescNotasProcesso = 0
                ' A fresh empty array for each group. It is passed to MontarChaveProcessosPagosTXT
                ' for every instalment and later to the text-file update or comment routine.
                vetNews = New Object(0, -1) {}
                ' Looks for the vetBancConta column that matches the group's first row. If no
                ' column matches, bank, account, date and flag keep the values from the previous
                ' pass, or their start values on the first pass.
                For i As Integer = 0 To vetBancConta.GetUpperBound(1)
                    Dim dtRs As Date
                    Dim dtConta As Date
                    ' A date that fails to parse stays at Date.MinValue. Dates are compared as
                    ' dd/MM/yyyy strings, so only the day counts and the time of day is ignored.
                    Date.TryParse(rsProc.Fields("DtPagParc_Proc").Value.ToString(), dtRs)
                    Date.TryParse(vetBancConta(2, i).ToString(), dtConta)
                    If rsProc.Fields("banContParc_Proc").Value = vetBancConta(0, i) AndAlso
                        rsProc.Fields("Conta_Proc").Value = vetBancConta(1, i) AndAlso
                        dtRs.ToString("dd/MM/yyyy") = dtConta.ToString("dd/MM/yyyy") AndAlso
                        rsProc.Fields("Empresa_Proc").Value = vetBancConta(3, i) AndAlso
                        rsProc.Fields("TipoDoc").Value = vetBancConta(4, i) Then

                        lBanco = CLng(vetBancConta(0, i))
                        strConta = CStr(vetBancConta(1, i))
                        dtMovimentacao = CStr(vetBancConta(2, i))
                        intTipoDoc = vetBancConta(4, i)
                        Exit For
                    End If
                Next

                strNumControl = "$$" & CStr(LOTE.GeraNumControl(CStr(lBanco) & "-" & strConta, CInt(rsProc.Fields("Empresa_Proc").Value)))

                ok = False

                ' Keeps asking GeraNumControl for a new number until no Extrato row of Tipo_doc 9
                ' for this company, bank and account already uses it.
                Do While ok = False
                    strSql = " SELECT *  FROM Extrato" & _
                        " WHERE EMpresa_doc =" & rsProc.Fields("Empresa_Proc").Value & _
                        " AND Banco_doc = " & lBanco & _
                        " AND Conta_doc = '" & strConta & "'" & _
                        " AND Numero_doc = '" & strNumControl & "'" & _
                        " AND Tipo_doc = 9"
                    If db.LoadSqlRecordset(strSql).EOF Then
                        ok = True
                    Else
                        strNumControl = "$$" & CStr(LOTE.GeraNumControl(lBanco & "-" & strConta, CInt(rsProc.Fields("Empresa_Proc").Value)))
                    End If
                Loop

                ' Collects the group's instalment keys in the quoted Obra-Num-Parc-Empresa form
                ' for GravaBeginEmissao.
                strEMPPAR = ""

                Do
                    pAcresNotasProcesso = Dbl(rsProc.Fields("AcrescParc_Proc").Value)
                    pDescNotasProcesso = Dbl(rsProc.Fields("DescParc_Proc").Value)
                    ' Net value of the instalment. For example, value 1000, surcharge 50 and
                    ' discount 20 give 1030, which is added to the group total.
                    vlrSoma = (rsProc.Fields("ValorParc_Proc").Value + Dbl(rsProc.Fields("AcrescParc_Proc").Value)) - rsProc.Fields("DescParc_Proc").Value
                    pTotalNotasProcesso = pTotalNotasProcesso + vlrSoma

                    strItem = rsProc.Fields("Empresa_Proc").Value
                    pNumProc = Trim(rsProc.Fields("Num_Proc").Value)
                    strChave = Trim(rsProc.Fields("Obra_Proc").Value)

                    If Not strArq = "" Then
                        MontarChaveProcessosPagosTXT(rsProc.Fields("Empresa_Proc").Value, rsProc.Fields("Obra_Proc").Value, rsProc.Fields("Num_Proc").Value, rsProc.Fields("NumParc_Proc").Value, vetNews)
                    End If


                    ' lQtdItens and pRSItem are reset here and handed to BuscaItemProcesso. Its
                    ' return value is the items' total value and serves as the divisor of each
                    ' item's share.
                    lQtdItens = 1
                    strHistLancPago = ""


                    pValorItem = 1
                    ValorTotalItens = BuscaItemProcesso(pNumProc, strChave, strItem, lQtdItens, pRSItem, True)

                    pDataBaseCaixa = rsProc.Fields("DtPagParc_Proc").Value

                    ' Splits the instalment's net value, surcharge and discount across its items
                    ' in proportion to ValorItem. When pRSItem is at EOF, the item keeps the full
                    ' unsplit amounts.
                    For j As Integer = 1 To lQtdItens
                        dr(0, 0) = vlrSoma
                        dr(0, 1) = pAcresNotasProcesso
                        dr(0, 2) = pDescNotasProcesso

                        If Not pRSItem.EOF Then
                            strHistLancPago = Trim(pRSItem.Fields("CapInsProc_Item").Value & "")
                            ' Case order matters. Case 1 is checked first, so a single item takes
                            ' its proportional share. Case lQtdItens comes before Case Is > 1, so
                            ' the last of several items takes the remainder.
                            Select Case j
                                Case 1
                                    pValorItem = Dbl(pRSItem.Fields("ValorItem").Value) / ValorTotalItens
                                    dr(0, 0) = Format((vlrSoma * pValorItem), "standard")
                                    dr(0, 1) = Format((pAcresNotasProcesso * pValorItem), "standard")
                                    dr(0, 2) = Format((pDescNotasProcesso * pValorItem), "standard")
                                    dr(0, 3) = dr(0, 0)
                                    dr(0, 4) = dr(0, 1)
                                    dr(0, 5) = dr(0, 2)
                                ' The last item gets the total minus the shares already given, so
                                ' the parts add up to the exact total. For example, 100 split over
                                ' three equal items gives 33.33, 33.33 and then 100 - 66.66 =
                                ' 33.34.
                                Case lQtdItens
                                    dr(0, 0) = vlrSoma - Dbl(dr(0, 3))
                                    dr(0, 1) = pAcresNotasProcesso - Dbl(dr(0, 4))
                                    dr(0, 2) = pDescNotasProcesso - Dbl(dr(0, 5))
                                ' Middle items get a proportional share rounded by the "standard"
                                ' format, and that share is added to the running sums in dr(0, 3)
                                ' to dr(0, 5).
                                Case Is > 1
                                    pValorItem = CDbl(pRSItem.Fields("ValorItem").Value) / ValorTotalItens
                                    dr(0, 0) = Format((vlrSoma * pValorItem), "standard")
                                    dr(0, 1) = Format((pAcresNotasProcesso * pValorItem), "standard")
                                    dr(0, 2) = Format((pDescNotasProcesso * pValorItem), "standard")
                                    dr(0, 3) = Dbl(dr(0, 3)) + CDbl(dr(0, 0))
                                    dr(0, 4) = Dbl(dr(0, 4)) + CDbl(dr(0, 1))
                                    dr(0, 5) = Dbl(dr(0, 5)) + CDbl(dr(0, 2))
                            End Select
                        End If

                        ' Each item gets its own paid-process row, carrying the split value,
                        ' surcharge and discount in dr(0, 0) to dr(0, 2) and the current time as
                        ' the payment record time.
                        strSql = obras.MontaInsertProcPagas(0, New Object() {pNumProc, strItem, rsProc.Fields("NumParc_Proc").Value, strChave, lBanco, strNumControl, strHistLancPago,
                                                                         rsProc.Fields("CodForn_Proc").Value, strConta, rsProc.Fields("User_Proc").Value, rsProc.Fields("Data_Proc").Value, rsProc.Fields("TipoDoc_Proc").Value,
                                                                         rsProc.Fields("IndiceReajuste_Proc").Value, pDataBaseCaixa, dr(0, 0), rsProc.Fields("ProvParc_Proc").Value, rsProc.Fields("VlDocFisc_Proc").Value, 0,
                                                                         rsProc.Fields("PrioParc_Proc").Value, rsProc.Fields("UsrConfDt_Proc").Value, rsProc.Fields("UsrConfVl_Proc").Value, rsProc.Fields("UsrConfQdade_Proc").Value,
                                                                         rsProc.Fields("Conf_Proc").Value, rsProc.Fields("TipoChq_Proc").Value, rsProc.Fields("ChqNome_Proc").Value, dr(0, 1), dr(0, 2),
                                                                         rsProc.Fields("IntExt_Proc").Value, rsProc.Fields("ObraFisc_Proc").Value, rsProc.Fields("DataConfDt_Proc").Value, rsProc.Fields("DataConfVl_Proc").Value,
                                                                         rsProc.Fields("DataConfQdade_Proc").Value, rsProc.Fields("ObsPag_Proc").Value, rsProc.Fields("ObsEntreg_Proc").Value, rsProc.Fields("DtDocFisc_Proc").Value,
                                                                         rsProc.Fields("DocFiscal_Proc").Value, rsProc.Fields("NumCot_Proc").Value, rsProc.Fields("EndEntr_Proc").Value,
                                                                         rsProc.Fields("EndPag_Proc").Value, rsProc.Fields("CodMed_Proc").Value, rsProc.Fields("Contrato_Proc").Value,
                                                                         rsProc.Fields("EmpPaga_Proc").Value, rsProc.Fields("EmpFatura_Proc").Value, rsProc.Fields("OrdemCompra_Proc").Value,
                                                                         Nothing, RemoveCRLF(rsProc.Fields("HistLanc_Proc").Value & ""), rsProc.Fields("CategMovFin_Proc").Value,
                                                                         Dbl(rsProc.Fields("Anexos_Proc").Value), Dbl(rsProc.Fields("NumEnt_Proc").Value), rsProc.Fields("DtVencParc_Proc").Value,
                                                                         RemoveCRLF(rsProc.Fields("HistLancPago_Proc").Value & ""), Nothing, rsProc.Fields("TipoPagParc_Proc").Value, rsProc.Fields("StatusBoleto_Proc").Value, rsProc.Fields("CodigoBarra_Proc").Value,
                                                                         rsProc.Fields("NossoNumero_Proc").Value, rsProc.Fields("ConvenioConta_Proc").Value, Now, rsProc.Fields("DataAprovEmissao_proc").Value, rsProc.Fields("UsrAprovEmissao_proc").Value,
                                                                         rsProc.Fields("DataInicioCorrecao_Proc").Value, Nothing, rsProc.Fields("CodPesNovoBeneficiario_proc").Value, rsProc.Fields("PixCopiaCola_Proc").Value, rsProc.Fields("PixTxid_Proc").Value})

                        ' Every statement is stored as a one-element list. The lists are flattened
                        ' in order before execution, so the statements run in the order they were
                        ' added.
                        hashLotes.Add(New List(Of String))
                        hashLotes(hashLotes.Count - 1).Add(strSql)

                        strSql = AtualizaDadosFluxoSecuritizacao(strItem, strChave, pNumProc)
                        hashLotes.Add(New List(Of String))
                        hashLotes(hashLotes.Count - 1).Add(strSql)

                        ' Moves this instalment's taxes from status 1 to status 2. The filter uses
                        ' the Obra-Num-Parc-Empresa key order, which differs from the order used
                        ' in strlChave.
                        Dim strFiltro = String.Format("'{0}-{1}-{2}-{3}'", rsProc.Fields("Obra_Proc").Value, rsProc.Fields("Num_Proc").Value, rsProc.Fields("NumParc_Proc").Value, rsProc.Fields("Empresa_Proc").Value)
                        strSql = String.Format(
                                "UPDATE Tributo SET Status_tri = 2
                                FROM ( {0} ) AS Tributos
                                WHERE Empresa_tri = {1}
                                AND Tributo.Num_tri = Tributos.Num_Tri
                                AND Tributo.Status_tri = 1", MontaConsultaTributosPorProcesso(strFiltro), rsProc.Fields("Empresa_Proc").Value)

                        hashLotes.Add(New List(Of String))
                        hashLotes(hashLotes.Count - 1).Add(strSql)

                        If Not pRSItem.EOF Then pRSItem.MoveNext()
                    Next

                    lQtd = lQtd + 1
                    lTipoChqAlt = rsProc.Fields("ChqNome_Proc").Value
                    pCodForn = rsProc.Fields("CodForn_Proc").Value
                    pTipoChq = rsProc.Fields("TipoChq_Proc").Value
                    pParcela = CLng(rsProc.Fields("NumParc_Proc").Value)

                    ' Marks the instalment as paid, with StatusParc_proc set to 2, once all its
                    ' item rows are queued.
                    strSql = "UPDATE Parc_proc SET StatusParc_proc = 2 WHERE Num_Proc = " & pNumProc & _
                            " AND Obra_Proc = '" & strChave & "'" & " AND Empresa_Proc = " & strItem & _
                            " AND NumParc_Proc = " & pParcela
                    hashLotes.Add(New List(Of String))
                    hashLotes(hashLotes.Count - 1).Add(strSql)

                    ' Only documents of type 21 also get their tax-account situation updated.
                    If rsProc.Fields("TipoDoc_Proc").Value = 21 Then
                        strSql = MontaUpdateSituacaoContaTributoParcela(strItem, pNumProc, strChave, 1)
                        hashLotes.Add(New List(Of String))
                        hashLotes(hashLotes.Count - 1).Add(strSql)
                    End If

                    arrProc.Add(New List(Of Object)(New Object(6) {}))
                    arrProc.Add(New List(Of Object) From {strItem, strChave, pNumProc, pParcela, 1, pTipoChq, pTotalNotasProcesso})

                    ' AtualiaStatusMedicao writes its statement into strSql, which is queued right
                    ' after the call.
                    AtualiaStatusMedicao(pNumProc, pParcela, Val(rsProc.Fields("Contrato_Proc").Value & ""), Val(rsProc.Fields("CodMed_Proc").Value & ""), 2, False, strSql, , strItem)
                    hashLotes.Add(New List(Of String))
                    hashLotes(hashLotes.Count - 1).Add(strSql)
                    strEMPPAR = strEMPPAR & "'" & rsProc.Fields("Obra_proc").Value & "-" & rsProc.Fields("Num_proc").Value & "-" & rsProc.Fields("NumParc_proc").Value & "-" & rsProc.Fields("Empresa_proc").Value & "',"

                    ' At the end of the data the recordset steps back to the last row and pTodos
                    ' is set. The outer pass can then finish its writes and make the final
                    ' MoveNext, which reaches EOF and ends the outer loop.
                    rsProc.MoveNext()
                    If rsProc.EOF Then
                        rsProc.MovePrevious()
                        pTodos = True
                        Exit Do
                    End If

                Loop Until LCase(lTipoChqAlt) <> LCase(rsProc.Fields("ChqNome_Proc").Value) Or lBanco <> rsProc.Fields("banContParc_Proc").Value Or strConta <> rsProc.Fields("Conta_Proc").Value Or MetodosGerais.RInfoData(dtMovimentacao).Date <> MetodosGerais.RInfoData(rsProc.Fields("DtPagParc_Proc").Value).Date Or strItem <> rsProc.Fields("Empresa_Proc").Value Or intTipoDoc <> rsProc.Fields("TipoDoc").Value

                ' The statement entry and the cheque record carry the group total, which is the
                ' sum of the net values of all instalments in the group.
                pTotalProc = pTotalNotasProcesso
                strSql = GravaExtrato(strItem, lBanco, strConta, strNumControl, pDataBaseCaixa, 9, "Débito em C/C", pTotalProc, usuario, False)
                hashLotes.Add(New List(Of String))
                hashLotes(hashLotes.Count - 1).Add(strSql)

                ' A record covering several instalments carries process and instalment number 0
                ' instead of one instalment's numbers.
                If lQtd > 1 Then
                    pNumProc = 0
                    pParcela = 0
                End If

                insert = "(Empresa_chq ,  NumBank_Chq, Conta_Chq, Num_Chq, Data_Chq, Nominal_Chq, CodForn_Chq, Valor_Chq, Tipo_Chq, Obra_Chq, NumProc_Chq, NumParc_Chq, " & _
                         "QuantProc_Chq, Status_Chq, DataComp_Chq, ValorComp_Chq)"

                ' Dates are written as MM/dd/yyyy, and Str always writes a dot as the decimal
                ' mark. Both the paid value and the compensated value are the group total, and
                ' Status_Chq takes tipodoc, which is 1.
                values = "( " & strItem & " , " & lBanco & " , '" & strConta & "' , '" _
                    & strNumControl & "' , '" & Format(pDataBaseCaixa, "MM/dd/yyyy") & "' , '" _
                    & ValidaDescricao(lTipoChqAlt) & "' , " & pCodForn & " , " & Str(pTotalProc) & " , '" _
                    & pTipoChq & "' , '" & strChave & "' , " & pNumProc & " , " & pParcela & " , " _
                    & 1 & " , " & tipodoc & " , " & "'" & Format(pDataBaseCaixa, "MM/dd/yyyy") & "' , " & Str(pTotalProc) & ")"

                strSql = "INSERT INTO CHEQEMISSAO " & insert & _
                    "VALUES" & values


                hashLotes.Add(New List(Of String))
                hashLotes(hashLotes.Count - 1).Add(strSql)
                ' Drops the trailing comma left by the last key appended in the group loop.
                strEMPPAR = Mid(strEMPPAR, 1, Len(strEMPPAR) - 1) 'Tirar a ultima virgula

                ' Each group runs as one list, and hashLotes is cleared so the next group starts
                ' empty.
                Dim pg As New List(Of String)
                For Each lotePg As List(Of String) In hashLotes
                    pg.AddRange(lotePg)
                Next
                hashLotes.Clear()

                ResultadoExecucao = GravaBeginEmissao(pg, strEMPPAR, True, False, "", "")

                ' The text-file follow-up runs only when a file path was given. A successful run
                ' marks the processes as paid in the file, and a failed run writes a comment for
                ' them instead.
                If ResultadoExecucao.Sucesso And Not String.IsNullOrEmpty(strArq) Then
                    AtualizarProcessosPagosTXT(strArq, vetNews)
                    GerarSequenciaParcelaProcesso(strItem, strChave, pNumProc)
                ElseIf strArq <> "" Then
                    GravarComentarioVetProcessosTXT(vetNews, usuario)
                End If

                ' Stops at the first group that fails, so later groups are never processed.
                If Not ResultadoExecucao.Sucesso Then
                    Return ResultadoExecucao.Mensagem
                End If

                ' The comparison ignores case. ConfirmaPagamentos gets, in order, company, control
                ' number, bank, account, movement date and 0, and any non-empty reply ends the
                ' method.
                If UCase(strConfirmaAutoContab) = "SIM" Then
                    hash.Clear()
                    hash.Add(strItem.ToString)
                    hash.Add(strNumControl.ToString)
                    hash.Add(lBanco.ToString)
                    hash.Add(strConta.ToString)
                    hash.Add(pDataBaseCaixa.ToString)
                    hash.Add((0).ToString)
                    strLog = ""
                    Retorno = ConfirmaPagamentos(hash, False, strLog)

                    If Not String.IsNullOrEmpty(Retorno) Then

                        Return Retorno

                    End If
                End If

                ' Only set for the last group; this move puts the recordset at EOF so the outer
                ' loop stops.
                If pTodos Then
                    rsProc.MoveNext()
                End If

            Loop

            ' Reached only when every group was written, and confirmed when confirmation was asked
            ' for.
            Return String.Empty

        Catch ex As Exception
            ' Rethrows without wrapping, so callers receive the original exception and stack
            ' trace.
            Throw
        End Try

    End Function

#End Region


End Class
