' Confirms a paid cheque for accounting: it validates the cheque, copies its paid entries into
' accounting summary tables and marks them confirmed. ConfirmaPagamentos reads one cheque's key
' and status from a list of strings and runs a chain of checks. The checks cover status, the
' internal sale link for bank -1, the fiscal or accounting closing and type 13 processes. Any
' failed check appends a reason to a log instead of writing. When all pass, every write happens
' inside one thread transaction that is committed at the end or rolled back when an exception is
' raised. The caller gets back the formatted log of rejected cheques, or an empty string.
Option Strict Off
Option Explicit On
Imports UAUADODB
Imports System.Environment
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL

Partial Public Class GerFinanceiro

    ''' <summary>
    ''' Expects vetDadosPagamento to hold, by index, 0 company, 1 cheque number, 2 bank, 3 account,
    ''' 4 a date for the closing check and 5 a status. Returns a header plus one block per
    ''' rejection, or String.Empty when the cheque was confirmed. strTxtLog is accepted but not read
    ''' or written here.
    ''' </summary>
    Public Function ConfirmaPagamentos(vetDadosPagamento As List(Of String),
                              blnFechamentoContabil As Boolean,
                              Optional ByRef strTxtLog As String = "") As String

        ' Collects one block per rejection reason, each ending in a dashed separator. Its length
        ' decides the return value at the end.
        Dim strLogProcNaoConfirmados As New Text.StringBuilder
        Dim sql As String
        ' FECHADO is compared against index 5 to allow processing. CONFIRMADO is the value written
        ' to CheqEmissao.Pago_chq once the cheque is confirmed.
        Dim FECHADO As Byte = 0
        Dim CONFIRMADO As Byte = 1
        Dim objRs As Recordset
        Dim clsApoio As New DAL.SqlClientEntity
        Dim rstRetorno As Recordset
        Dim Empresa As Long
        Dim NumChq As String
        Dim BancoProc As String
        Dim ContaPag As String
        Dim strCamposResumo As String
        Dim ResultadoFechamento As ResultadoExecucao = New ResultadoExecucao
        Dim clsFechamentoFiscal As New GerFechamFiscal
        Dim blnAtualizarProc As Boolean
        Dim vcValidaCheque As Boolean
        Dim aspas As String = "'"

        ' Taken before the Try so the Catch block can roll back the same thread-bound transaction
        ' that BeginTransaction opens further down.
        Dim SqlTranManager As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

        Try

            ' With Option Strict Off the string at index 5 is converted for the comparison with
            ' the Byte. Only a status of 0 lets the cheque go on; anything else is logged as
            ' already paid and confirmed.
            blnAtualizarProc = CBool(vetDadosPagamento(5) = FECHADO)

            If blnAtualizarProc Then

                ' True only when the bank at index 2 equals -1. Only such cheques must prove a
                ' link to an internal sale from the central warehouse before going on.
                If Not CBool(vetDadosPagamento(2) <> -1) Then

                    sql = " SELECT TOP 1 Empresa_chq " & vbCrLf &
                          " FROM ContasPagas WITH(NOLOCK) " & vbCrLf &
                          " INNER JOIN VincProcVend WITH(NOLOCK) " & vbCrLf &
                          "   ON  ContasPagas.Empresa_pag = VincProcVend.EmpresaProc_Vpv" & vbCrLf &
                          "   AND ContasPagas.ObraProc_Pag = VincProcVend.ObraProc_Vpv" & vbCrLf &
                          "   AND ContasPagas.NumProc_Pag = VincProcVend.Proc_Vpv" & vbCrLf &
                          " INNER JOIN CheqEmissao WITH(NOLOCK) " & vbCrLf &
                          "   ON  ContasPagas.Empresa_pag = CheqEmissao.Empresa_chq" & vbCrLf &
                          "   AND ContasPagas.BancoProc_Pag = CheqEmissao.NumBank_Chq" & vbCrLf &
                          "   AND ContasPagas.NumChq_Pag = CheqEmissao.Num_Chq" & vbCrLf &
                          "   AND ContasPagas.Conta_Pag = CheqEmissao.Conta_Chq" & vbCrLf &
                          " INNER JOIN VendasRecebidas WITH(NOLOCK) " & vbCrLf &
                          "   ON  VincProcVend.Empresa_Vpv = VendasRecebidas.Empresa_vrec" & vbCrLf &
                          "   AND VincProcVend.ObraVen_Vpv = VendasRecebidas.Obra_VRec" & vbCrLf &
                          "   AND VincProcVend.Venda_Vpv = VendasRecebidas.Num_VRec" & vbCrLf &
                          " WHERE Empresa_Pag = " & CLng(vetDadosPagamento(0)) & vbCrLf &
                          "   AND NumChq_Pag = '" & Replace(vetDadosPagamento(1), "'", "''") & "'" & vbCrLf &
                          "   AND Conta_Pag = '" & Replace(vetDadosPagamento(3), "'", "''") & "'" & vbCrLf &
                          "   AND BancoProc_Pag = " & CLng(vetDadosPagamento(2)) & vbCrLf &
                          "   AND VendasRecebidas.IntExt_Vrec = 'I'" & vbCrLf &
                          "   AND VendasRecebidas.AlmoxCentral_Vrec = 1"

                    ' The query looks for at least one paid entry on this cheque that is tied
                    ' through VincProcVend to a VendasRecebidas row with IntExt_Vrec 'I' and
                    ' AlmoxCentral_Vrec 1.
                    objRs = clsApoio.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)

                    ' vcValidaCheque starts False and is set only here, so it stays False for
                    ' cheques whose bank is not -1.
                    vcValidaCheque = CBool(Not objRs.EOF)

                    If Not vcValidaCheque Then
                        strLogProcNaoConfirmados.AppendLine(String.Concat("Empresa: ",
                                                                          vetDadosPagamento(0),
                                                                          ", Cheque: ",
                                                                          vetDadosPagamento(1),
                                                                          ", Banco: ",
                                                                          vetDadosPagamento(2),
                                                                          ", Conta: ",
                                                                          vetDadosPagamento(3),
                                                                          vbCrLf,
                                                                          "Motivo: A venda é interna e não é do almoxarifado central",
                                                                          vbCrLf,
                                                                          "-----------------------------------------------------------------------------------------------------------------------"))
                    End If

                End If

                ' A cheque goes on when its bank is not -1, or when its bank is -1 and the sale
                ' check above found a row. A bank -1 cheque without that row was already logged
                ' and is skipped.
                If CBool(vetDadosPagamento(2) <> -1 OrElse vcValidaCheque) Then

                    ' Quotes are doubled once here because NumChq and ContaPag are pasted into
                    ' quoted SQL literals below. BancoProc goes through CLng so, for example,
                    ' "007" becomes "7".
                    Empresa = vetDadosPagamento(0)
                    NumChq = Replace(vetDadosPagamento(1), "'", "''")
                    BancoProc = CStr(CLng(vetDadosPagamento(2)))
                    ContaPag = Replace(vetDadosPagamento(3), "'", "''")

                    ' The closing-mode argument is 4 when blnFechamentoContabil is True and 1
                    ' otherwise. Index 4 is passed both as the first and as the fourth argument. A
                    ' failed result skips all writes and logs its Mensagem.
                    ResultadoFechamento = clsFechamentoFiscal.FechouCaixaContabil(vetDadosPagamento(4),
                                                                                    IIf(blnFechamentoContabil, 4, 1),
                                                                                    Empresa, vetDadosPagamento(4), 0, 0, "", True)
                    If ResultadoFechamento.Sucesso Then

                        sql = " SELECT TipoProc_Pag, Num_Chq" &
                            " FROM CONTASPAGAS WITH(NOLOCK) " &
                            " INNER JOIN CheqEmissao WITH(NOLOCK) " &
                            "    ON ContasPagas.Empresa_pag = CheqEmissao.Empresa_chq " &
                            "    AND ContasPagas.BancoProc_Pag = CheqEmissao.NumBank_Chq " &
                            "    AND ContasPagas.Conta_Pag = CheqEmissao.Conta_Chq " &
                            "    AND ContasPagas.NumChq_Pag = CheqEmissao.Num_Chq  " &
                            "WHERE Empresa_Pag = " & Empresa & " " &
                            "  AND NumChq_Pag = '" & NumChq & "' " &
                            "  AND BancoProc_Pag = " & BancoProc & " " &
                            "  AND Conta_Pag = '" & ContaPag & "' " &
                            "  AND Status_Pag = 0 " &
                            "  AND TipoProc_Pag = 13"

                        ' Any unpaid (Status_Pag 0) entry of process type 13 on this cheque blocks
                        ' the whole cheque before any write is made.
                        objRs = clsApoio.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)

                        If Not objRs.EOF Then

                            strLogProcNaoConfirmados.AppendLine(String.Concat("Empresa: ",
                                                                          vetDadosPagamento(0),
                                                                          ", Cheque: ",
                                                                          vetDadosPagamento(1),
                                                                          ", Banco: ",
                                                                          vetDadosPagamento(2),
                                                                          ", Conta: ",
                                                                          vetDadosPagamento(3),
                                                                          vbCrLf,
                                                                          "Motivo: existem processos do tipo 13 (Adiantamento de Caixa) vinculados ao cheque",
                                                                          vbCrLf,
                                                                          "-----------------------------------------------------------------------------------------------------------------------"))

                        Else

                            sql = " SELECT * FROM CONTASPAGAS WITH(NOLOCK) " &
                            " INNER JOIN CheqEmissao WITH(NOLOCK) " &
                            "    ON ContasPagas.Empresa_pag = CheqEmissao.Empresa_chq " &
                            "    AND ContasPagas.BancoProc_Pag = CheqEmissao.NumBank_Chq " &
                            "    AND ContasPagas.Conta_Pag = CheqEmissao.Conta_Chq " &
                            "    AND ContasPagas.NumChq_Pag = CheqEmissao.Num_Chq  " &
                            "WHERE Empresa_Pag = " & Empresa & " " &
                            "  AND NumChq_Pag = '" & NumChq & "' " &
                            "  AND BancoProc_Pag = " & BancoProc & " " &
                            "  AND Conta_Pag = '" & ContaPag & "' " &
                            "  AND Status_Pag = 0"

                            ' Loads every still-unpaid entry of the cheque together with its
                            ' CheqEmissao columns. Each row drives one pass of the loop below.
                            objRs = clsApoio.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)

                            ' An empty result means nothing is left to confirm, and the cheque is
                            ' logged as not found in ContasPagas.
                            If Not objRs.EOF Then

                                ' The transaction opens only after all checks pass, so the reads
                                ' above run outside it. The INSERTs, UPDATEs and DELETEs of the
                                ' loop and of the cheque step share it.
                                SqlTranManager.BeginTransaction()

                                Do While Not objRs.EOF

                                    ' The fiscal obra goes into ObraProc_ref, while ObraProc_pag
                                    ' goes into ObraOrig_ref. Both the column list and strValores
                                    ' have 34 entries, and they must stay in the same order.
                                    Dim strObrFiscal As String = Trim(objRs("ObrFiscal_Pag").Value)
                                    Dim strValores As String

                                    strCamposResumo = "(Empresa_ref , NumProc_ref,NumParc_ref,ObraProc_ref,ObraOrig_ref,CodForn_ref,NumChq_ref," & _
                                                      "Cap_ref,User_ref,DataProc_ref,TipoProc_ref,DataEmissao_ref,ValorProc_ref,ProvisaoProc_ref," & _
                                                      "DocFiscal_ref,Status_ref,BancoProc_ref,Conta_ref,PrioProc_ref,UsrConfDt_ref,UsrConfVl_ref," & _
                                                      "UsrConfQdade_ref,ConfProc_ref,TipoChq_ref,ChqNome_ref,AcrescParc_ref,DescParc_ref, " & _
                                                      "NumFiscal_Ref, DtDocFisc_Ref, CategMovFin_Ref, HistLanc_Ref, Anexos_Ref, HistLancPago_ref, CapContasPagas_ref)"

                                    strValores = Empresa & ","
                                    strValores &= objRs("NumProc_Pag").Value & ","
                                    strValores &= objRs("NumParc_Pag").Value & ",'"
                                    strValores &= Replace(strObrFiscal, "'", "''") & "','"

                                    strValores &= Replace(objRs("ObraProc_pag").Value & "", "'", "''") & "',"
                                    strValores &= objRs("CodForn_pag").Value & ",'"
                                    strValores &= Replace(objRs("NumChq_pag").Value & "", "'", "''") & "','"
                                    strValores &= Replace(objRs("Cap_pag").Value & "", "'", "''") & "','"
                                    strValores &= Replace(objRs("User_pag").Value & "", "'", "''") & "',"
                                    ' The date is written as 'MM/dd/yyyy'. When formatting the
                                    ' value gives an empty string, the SQL keyword Null is used
                                    ' instead of a quoted literal.
                                    strValores &= IIf(Format(objRs("DataProc_pag").Value, "dd/MM/yyyy") = "", "Null", aspas & Format(objRs("DataProc_pag").Value, "MM/dd/yyyy") & aspas) & ","

                                    strValores &= objRs("tipoproc_pag").Value & ","
                                    strValores &= aspas & Format(objRs("dataemissao_pag").Value, "MM/dd/yyyy") & aspas & ","
                                    ' Str always uses a period as the decimal separator whatever
                                    ' the locale, so 1234.5 becomes " 1234.5" and the SQL stays
                                    ' valid. This applies here and to the other money columns.
                                    strValores &= Str(objRs("valorProc_pag").Value) & ","
                                    strValores &= objRs("provisaoProc_pag").Value & ","
                                    strValores &= Str(objRs("docfiscal_pag").Value) & ","
                                    ' Status_ref receives the entry's status before the UPDATE
                                    ' below, which is 0 because of the query filter.
                                    strValores &= objRs("status_pag").Value & ","
                                    strValores &= objRs("bancoproc_pag").Value & ",'"
                                    strValores &= Replace(objRs("Conta_pag").Value & "", "'", "''") & "',"
                                    strValores &= objRs("PrioProc_pag").Value & ",'"
                                    strValores &= Replace(objRs("UsrConfDt_pag").Value & "", "'", "''") & "','"
                                    strValores &= Replace(objRs("UsrConfVl_pag").Value & "", "'", "''") & "','"
                                    strValores &= Replace(objRs("UsrConfQdade_pag").Value & "", "'", "''") & "','"
                                    strValores &= Replace(objRs("ConfProc_pag").Value & "", "'", "''") & "','"
                                    strValores &= Replace(objRs("TipoChq_pag").Value & "", "'", "''") & "','"
                                    strValores &= Replace(objRs("chqnome_pag").Value & "", "'", "''") & "',"
                                    strValores &= Str(objRs("AcrescParc_pag").Value) & ","
                                    strValores &= Str(objRs("DescParc_pag").Value) & ",'"
                                    strValores &= Replace(objRs("Numfiscal_pag").Value & "", "'", "''") & "',"

                                    ' A DBNull DtDocFisc_Pag becomes Null; any other value is
                                    ' converted with CDate and written as 'MM/dd/yyyy'.
                                    If IsDBNull(objRs("DtDocFisc_Pag").Value) Then
                                        strValores &= "Null, "
                                    Else
                                        strValores &= aspas & CDate(objRs("DtDocFisc_Pag").Value).ToString("MM/dd/yyyy") & aspas & ", "
                                    End If

                                    strValores &= IIf(IsDBNull(objRs("CategMovFin_Pag").Value), "NULL", "'" & Replace(objRs("CategMovFin_Pag").Value & "", "'", "''") & "'") & ", "
                                    ' An empty history becomes NULL. Otherwise the text passes
                                    ' through ValidaDescricao and then RemoveCRLF before being
                                    ' quoted. The same handling is applied to HistLancPago_Pag two
                                    ' lines down.
                                    strValores &= IIf(objRs("HistLanc_Pag").Value & "" = "", "NULL", "'" & RemoveCRLF(ValidaDescricao(objRs("HistLanc_Pag").Value & ""), True, True, False) & "'") & ", "
                                    ' A missing attachment count is stored as 0, not NULL.
                                    strValores &= IIf(IsDBNull(objRs("Anexos_Pag").Value), 0, objRs("Anexos_Pag").Value) & ","
                                    strValores &= IIf(objRs("HistLancPago_Pag").Value & "" = "", "NULL", "'" & RemoveCRLF(ValidaDescricao(objRs("HistLancPago_Pag").Value & ""), True, True, False) & "'") & ", '"

                                    ' Cap_pag is written a second time, this time into the last
                                    ' column, CapContasPagas_ref.
                                    strValores &= Replace(objRs("Cap_pag").Value & "", "'", "''") & "'"

                                    sql = "INSERT INTO RESUMOFISCAL " & strCamposResumo & " VALUES (" & strValores & ")"

                                    clsApoio.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

                                    ' Marks only this one entry as paid, using its full key of
                                    ' company, obra, process, installment, bank, cheque and Cap.
                                    sql = " UPDATE ContasPagas " &
                                          " SET Status_Pag = 1 " &
                                          " WHERE (Empresa_pag = " & objRs("Empresa_Pag").Value & ") " &
                                          " AND (ObraProc_Pag = '" & Replace(objRs("ObraProc_Pag").Value & "", "'", "''") & "') " &
                                          " AND (NumProc_Pag = " & objRs("NumProc_Pag").Value & ") " &
                                          " AND (NumParc_Pag = " & objRs("NumParc_Pag").Value & ") " &
                                          " AND (BancoProc_Pag = " & objRs("BancoProc_Pag").Value & ") " &
                                          " AND (NumChq_Pag = '" & Replace(objRs("NumChq_Pag").Value & "", "'", "''") & "') " &
                                          " AND (Cap_Pag = '" & Replace(objRs("Cap_Pag").Value & "", "'", "''") & "')"

                                    clsApoio.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

                                    ' Removes the installment of the confirmed entry from the open
                                    ' installments table.
                                    sql = " DELETE  FROM Parc_Proc WHERE Empresa_Proc = " & Empresa & " AND obra_proc = '" & Replace(objRs("ObraProc_Pag").Value & "", "'", "''") & "'" &
                                          " AND Num_Proc = " & objRs("NumProc_Pag").Value & " AND NumParc_Proc = " & objRs("NumParc_Pag").Value

                                    clsApoio.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

                                    sql = " SELECT Empresa_proc " &
                                          " FROM Parc_Proc " &
                                          " WHERE (Empresa_proc = " & Empresa & ") " &
                                          " AND (Obra_Proc = '" & Replace(objRs("ObraProc_Pag").Value & "", "'", "''") & "') " &
                                          " AND (Num_Proc = " & objRs("NumProc_Pag").Value & ")"

                                    ' Checks whether the process still has any installment left
                                    ' after the delete. Suppose a process has installments 1 and
                                    ' 2, both on this cheque: after the first pass installment 2
                                    ' remains and Dados_Proc is kept, and after the second pass
                                    ' none remain and Dados_Proc is deleted.
                                    rstRetorno = clsApoio.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)

                                    If rstRetorno.EOF Then

                                        sql = " DELETE FROM Dados_Proc WHERE Empresa_Proc = " & Empresa & " AND Obra_Proc = '" & Replace(objRs("ObraProc_Pag").Value & "", "'", "''") & "'" &
                                              " AND Num_Proc = " & objRs("NumProc_Pag").Value

                                        clsApoio.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

                                    End If

                                    objRs.MoveNext()

                                Loop

                                ' The loop leaves the recordset at EOF. Moving back to the first
                                ' row is required because the cheque columns for CHEQCONTAB are
                                ' read from that row.
                                objRs.MoveFirst()

                                Dim strValoresCheque As String

                                ' The CHEQCONTAB column list has 17 entries and the values below
                                ' must follow the same order. Pago_Cch receives Pago_Chq before it
                                ' is set to CONFIRMADO further down.
                                strCamposResumo = "(Empresa_cch , NumBank_Cch,Num_Cch,Valor_Cch,Data_Cch,Nominal_Cch," & _
                                                   "CodForn_Cch,Tipo_Cch,Obra_Cch,NumProc_Cch,NumParc_Cch,QuantProc_Cch," & _
                                                   "Status_Cch,DataComp_Cch,Pago_Cch,ValorComp_Cch,Conta_Cch)"

                                strValoresCheque = Empresa & ","
                                strValoresCheque &= objRs("NumBank_Chq").Value & ",'"
                                strValoresCheque &= Replace(objRs("Num_Chq").Value & "", "'", "''") & "',"
                                strValoresCheque &= Str(objRs("Valor_Chq").Value) & ","
                                ' FormatarDataBD's result is appended without surrounding quotes,
                                ' unlike the hand-formatted dates of the loop. The same applies to
                                ' DataComp_Chq below.
                                strValoresCheque &= FormatarDataBD(objRs("Data_Chq").Value, False) & ",'"
                                strValoresCheque &= Replace(objRs("Nominal_Chq").Value & "", "'", "''") & "',"
                                strValoresCheque &= objRs("CodForn_Chq").Value & ",'"
                                strValoresCheque &= Replace(objRs("Tipo_Chq").Value & "", "'", "''") & "','"
                                strValoresCheque &= Replace(objRs("Obra_Chq").Value & "", "'", "''") & "',"
                                strValoresCheque &= objRs("NumProc_Chq").Value & ","
                                strValoresCheque &= objRs("NumParc_Chq").Value & ","
                                strValoresCheque &= objRs("QuantProc_Chq").Value & ","
                                strValoresCheque &= objRs("Status_Chq").Value & ","

                                strValoresCheque &= FormatarDataBD(objRs("DataComp_Chq").Value, False) & ","
                                strValoresCheque &= objRs("Pago_Chq").Value & ","
                                strValoresCheque &= Str(Dbl(objRs("ValorComp_Chq").Value)) & ",'"
                                strValoresCheque &= Replace(objRs("Conta_Chq").Value & "", "'", "''") & "'"

                                sql = "INSERT INTO CHEQCONTAB " & strCamposResumo & " VALUES (" & strValoresCheque & ")"

                                clsApoio.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

                                ' The cheque row is matched by company, bank, number and account,
                                ' and also by its value formatted with Str. Only a row with that
                                ' exact value is marked as paid.
                                sql = " UPDATE CheqEmissao SET Pago_chq = " & CONFIRMADO & _
                                     " WHERE Empresa_Chq = " & Empresa & _
                                     " AND NumBank_Chq = " & BancoProc & _
                                     " AND Num_Chq = '" & NumChq & "'" & _
                                     " AND Valor_chq = " & Str(objRs("Valor_Chq").Value) & _
                                     " AND Conta_Chq = '" & ContaPag & "'"

                                clsApoio.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)

                                ' Commit happens only after the loop and the cheque steps all
                                ' succeed. Every rejection branch leaves without opening a
                                ' transaction.
                                SqlTranManager.CommitTransaction()

                            Else

                                strLogProcNaoConfirmados.AppendLine(String.Concat("Empresa: ",
                                                                                  vetDadosPagamento(0),
                                                                                  ", Cheque: ",
                                                                                  vetDadosPagamento(1),
                                                                                  ", Banco: ",
                                                                                  vetDadosPagamento(2),
                                                                                  ", Conta: ",
                                                                                  vetDadosPagamento(3),
                                                                                  vbCrLf,
                                                                                  "Motivo: Não foi encontrado em contas pagas",
                                                                                  vbCrLf,
                                                                                  "-----------------------------------------------------------------------------------------------------------------------"))
                            End If

                        End If

                    Else

                        ' The closing check failed, and its own message is used as the reason.
                        strLogProcNaoConfirmados.AppendLine(String.Concat("Empresa: ",
                                                          vetDadosPagamento(0),
                                                          ", Cheque: ",
                                                          vetDadosPagamento(1),
                                                          ", Banco: ",
                                                          vetDadosPagamento(2),
                                                          ", Conta: ",
                                                          vetDadosPagamento(3),
                                                          vbCrLf,
                                                          "Motivo: ",
                                                          ResultadoFechamento.Mensagem,
                                                          vbCrLf,
                                                          "-----------------------------------------------------------------------------------------------------------------------"))

                    End If

                End If

            Else

                ' Reached when index 5 is not FECHADO, which means the cheque needs no further
                ' processing.
                strLogProcNaoConfirmados.AppendLine(String.Concat("Empresa: ",
                                                                    vetDadosPagamento(0),
                                                                    ", Cheque: ",
                                                                    vetDadosPagamento(1),
                                                                    ", Banco: ",
                                                                    vetDadosPagamento(2),
                                                                    ", Conta: ",
                                                                    vetDadosPagamento(3),
                                                                    vbCrLf,
                                                                    "Motivo: Processo de já está pago e confirmado",
                                                                    vbCrLf,
                                                                    "-----------------------------------------------------------------------------------------------------------------------"))

            End If

            ' One rejection produces a header followed by its block. A confirmed cheque produces
            ' no blocks, so the function returns an empty string.
            If strLogProcNaoConfirmados.Length > 0 Then
                Return String.Concat("-----------------------------------------------------------------------------------------------------------------------",
                                     vbCrLf & "                                   PROCESSOS NÃO CONFIRMADOS PARA CONTABILIDADE",
                                     vbCrLf & "-----------------------------------------------------------------------------------------------------------------------",
                                     vbCrLf,
                                     strLogProcNaoConfirmados.ToString)
            Else
                Return String.Empty
            End If

        Catch ex As Exception

            ' Rolls back the writes of an open transaction and rethrows the exception with Throw
            ' so the caller sees the original error. The same path is also taken for errors raised
            ' before BeginTransaction was called.
            SqlTranManager.RollbackTransaction()
            Throw

        End Try
    End Function

End Class
