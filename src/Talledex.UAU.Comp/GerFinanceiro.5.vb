' Builds and runs the SQL and file updates behind paying process parcels.
' MontarChaveProcessosPagosTXT builds a 20-character key: 5 digits of company, obra padded to 5
' characters, 7 digits of process, 3 digits of parcel. AtualizarProcessosPagosTXT matches that key
' against the first 20 characters of each line in a payment TXT file.
' GravarComentarioVetProcessosTXT reads company, obra and process back from the same positions.
' Several functions only return SQL text for callers to run. GravaBeginEmissao runs its statements
' inside the thread's transaction and commits or rolls back as one unit.
Option Explicit On

Imports System.Text
Imports System.IO
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerFinanceiro

    ' INICIO - 17/05/2006 - Montando Chave processos pago TXT 
    Public Sub MontarChaveProcessosPagosTXT(lngEmpresaTXT As Long, strObraTxt As String, intNumProcTxt As Integer, intNumParcProcTXT As Integer, ByRef vetStrChave As Object)

        ' Builds one fixed-width key and appends it as a new column of a two-dimensional array.
        ' Example: company 12, obra "AB", process 345, parcel 2 gives "00012AB   0000345002".
        Try

            Dim strChaveProcTxt As String
            strChaveProcTxt = Format(lngEmpresaTXT, "00000")
            ' Pads obra with spaces to five characters. An obra longer than five characters gives
            ' Space a negative count, which raises an error that the Catch rethrows.
            strChaveProcTxt = strChaveProcTxt & strObraTxt & Space(5 - Len(strObraTxt & ""))
            ' Fixed widths hold only up to 7 and 3 digits. A larger process or parcel number makes
            ' the key longer than 20, and it then never matches the 20-character slice read from
            ' the file.
            strChaveProcTxt = strChaveProcTxt & Format(intNumProcTxt, "0000000") & Format(intNumParcProcTXT, "000")

            ' ReDim Preserve may only grow the last dimension. The caller must pass an array
            ' already shaped (0, n), and each call adds one column.
            ReDim Preserve vetStrChave(0, vetStrChave.GetUpperBound(1) + 1)
            ' After the ReDim, the upper bound is the new column, so the key lands in the last
            ' slot.
            vetStrChave(0, vetStrChave.GetUpperBound(1)) = strChaveProcTxt
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ' FIM 

    Public Function BuscaItemProcesso(lngProcItem As Long, strObraItem As String, lngEmpresaItem As Long, ByRef intTotItem As Integer, ByRef RsItem As Recordset, Optional blnTemValidaErros As Boolean = True) As Double

        Dim strSQL As String, dblTotItem As Double, X As Integer
        Dim entity As New SqlClientEntity

        ' When blnTemValidaErros is False, nothing runs. The function returns 0, and RsItem and
        ' intTotItem keep whatever the caller passed.
        If blnTemValidaErros Then
            Try
                dblTotItem = 0

                strSQL = "SELECT CapInsProc_Item, SUM(Total_item) AS ValorItem FROM Itens_Proc " & _
                         "WHERE Itens_Proc.NumProc_Item = " & lngProcItem & " AND " & _
                         "Itens_Proc.ObraProc_Item = '" & Replace(strObraItem, "'", "''") & "' AND " & _
                         "Itens_Proc.Empresa_Item = " & lngEmpresaItem & " " & _
                         "GROUP BY CapInsProc_Item"
                ' Gives one row per CapInsProc_Item with the sum of Total_item for that item
                ' within the process.
                RsItem = entity.LoadSqlRecordset(strSQL)

                If Not RsItem.EOF Then

                    ' Moving to the last row before reading RecordCount makes the count reflect
                    ' every fetched row. intTotItem is left unchanged when there are no rows.
                    RsItem.MoveLast()
                    intTotItem = RsItem.RecordCount
                    RsItem.MoveFirst()
                    ' Adds up the per-item totals. Example: rows of 100.5 and 49.5 return 150 with
                    ' intTotItem = 2.
                    For X = 1 To intTotItem
                        dblTotItem = dblTotItem + RsItem.Fields("ValorItem").Value

                        RsItem.MoveNext()
                    Next X

                    ' Rewinds so the caller can walk RsItem from the first row.
                    RsItem.MoveFirst()
                End If

                BuscaItemProcesso = dblTotItem
            Catch ex As Exception
                ' Any database or conversion error is swallowed and reported as a total of 0, the
                ' same as an empty process.
                BuscaItemProcesso = 0
            End Try
        End If
    End Function

    ''' <summary>
    ''' Only returns the UPDATE text. The caller decides when to run it.
    ''' </summary>
    Public Function AtualizaDadosFluxoSecuritizacao(lngEmpresa As Long, strObra As String, lngNumProc As Long) As String
        Dim strSql As String
        ' Each pending component is turned into a share of what was due, then applied to the gross
        ' paid. Example: principal 600 of 1000 due, gross 900, gives 540. NULLIF turns a zero due
        ' into NULL and ISNULL then yields 0, which avoids division by zero.
        strSql = " UPDATE SecuritizacaoFluxoPGTO SET   " & vbCrLf & _
                 "  ValorPrincipalPagoMes_sfp = ISNULL(ValorPrincipalPago / NULLIF(ValorDevido, 0), 0) * ValorBruto,    " & vbCrLf & _
                 "  ValorJurosPagoMes_sfp = ISNULL(ValorJurosPago / NULLIF(ValorDevido, 0), 0) * ValorBruto, " & vbCrLf & _
                 "  ValorCorrecaoPagoMes_sfp = ISNULL(ValorCorrecaoPago / NULLIF(ValorDevido, 0), 0) * ValorBruto,   " & vbCrLf & _
                 "  ValorMultaPagoMes_sfp = ValorMulta,  " & vbCrLf & _
                 "  ValorJurosAtrPagoMes_sfp = ValorJurosAtr, " & vbCrLf & _
                 "  ValorTotalPagoMes_sfp =  ValorLiquido,  " & vbCrLf & _
                 "  DataPgto_sfp = DataEmissao_pag " & vbCrLf & _
                 "  FROM ("

        ' The inner query computes one row per flow line of the process. Multa (type 3) and juros
        ' de atraso (type 4) come only from discount rows of AcrescDesc_Proc. Because the join is
        ' a LEFT JOIN, they sum to 0 when there are none.
        strSql = strSql & "  SELECT SUM(CASE WHEN TipoAcrescDesc_acd = 3 THEN Valor_acd ELSE 0 END) AS ValorMulta," & vbCrLf & _
                          "         SUM(CASE WHEN TipoAcrescDesc_acd = 4 THEN Valor_acd ELSE 0 END) AS ValorJurosAtr, " & vbCrLf & _
                          "     Num_sfp, NumSec_sfp, DataEmissao_Pag, AcrescParc_Pag, descParc_Pag, " & vbCrLf & _
                          "     (ValorProc_Pag - AcrescParc_Pag + descParc_Pag) AS ValorBruto, ValorProc_Pag AS ValorLiquido,  " & vbCrLf & _
                          "     HouveCarenciaPrincipal_sfp, HouveCarenciaJuros_sfp, HouveCarenciaCorrecao_sfp, " & vbCrLf & _
                          "     CASE WHEN HouveCarenciaPrincipal_sfp = 1 THEN 0 ELSE ValorPrincipalDevido_sfp END ValorPrincipalPago, " & vbCrLf & _
                          "     CASE WHEN HouveCarenciaJuros_sfp = 1 THEN 0 ELSE ValorJurosDevido_sfp END ValorJurosPago, " & vbCrLf & _
                          "     CASE WHEN HouveCarenciaCorrecao_sfp = 1 THEN 0 ELSE ValorCorrecaoDevido_sfp END ValorCorrecaoPago,  " & vbCrLf & _
                          "     (ValorTotalDevidoComEncargos_sfp - (ValorMulta_sfp + ValorJurosAtraso_sfp)) AS ValorDevido " & vbCrLf & _
                          "     FROM SecuritizacaoFluxoPGTO " & vbCrLf & _
                          "     INNER JOIN ContasPagas ON Empresa_pag = Empresa_sfp " & vbCrLf & _
                          "       AND ObraProc_Pag = Obra_sfp " & vbCrLf & _
                          "       AND NumProc_Pag = NumProc_sfp " & vbCrLf & _
                          "     LEFT JOIN AcrescDesc_Proc ON Empresa_acd = Empresa_pag " & vbCrLf & _
                          "       AND Obra_acd = ObraProc_Pag " & vbCrLf & _
                          "       AND NumProc_acd = NumProc_Pag " & vbCrLf & _
                          "       AND Tipo_acd = 0 /*Desconto*/ " & vbCrLf & _
                          "       AND TipoAcrescDesc_acd IN (3, 4) /*3 - Multa, 4 - Juros Atr*/ " & vbCrLf & _
                          "     WHERE Empresa_sfp = " & lngEmpresa & vbCrLf & _
                          "       AND Obra_sfp = '" & Replace(strObra, "'", "''") & "' " & vbCrLf & _
                          "       AND NumProc_sfp = " & lngNumProc & vbCrLf & _
                          "     GROUP BY Num_sfp, NumSec_sfp, DataEmissao_Pag, ValorProc_Pag, AcrescParc_Pag, descParc_Pag, HouveCarenciaPrincipal_sfp,  " & vbCrLf & _
                          "     HouveCarenciaJuros_sfp, HouveCarenciaCorrecao_sfp, ValorPrincipalDevido_sfp, ValorJurosDevido_sfp, ValorCorrecaoDevido_sfp,  " & vbCrLf & _
                          "     ValorTotalDevidoComEncargos_sfp, ValorMulta_sfp, ValorJurosAtraso_sfp"

        ' The derived rows are joined back to the table by Num_sfp and NumSec_sfp. The outer
        ' filter repeats company, obra and process so only that process's flow lines are updated.
        strSql = strSql & ") DadosPgto" & vbCrLf & _
                          " INNER JOIN SecuritizacaoFluxoPGTO" & vbCrLf & _
                          "    ON DadosPgto.Num_sfp = SecuritizacaoFluxoPGTO.Num_sfp " & vbCrLf & _
                          "    AND DadosPgto.NumSec_sfp = SecuritizacaoFluxoPGTO.NumSec_sfp " & vbCrLf & _
                          "  WHERE SecuritizacaoFluxoPGTO.Empresa_sfp = " & lngEmpresa & vbCrLf & _
                          "    AND SecuritizacaoFluxoPGTO.Obra_sfp = '" & Replace(strObra, "'", "''") & "' " & vbCrLf & _
                          "    AND SecuritizacaoFluxoPGTO.NumProc_sfp = " & lngNumProc

        AtualizaDadosFluxoSecuritizacao = strSql
    End Function

    Public Function MontaUpdateSituacaoContaTributoParcela(lngEmpresa As Long, lngNumProc As Long, strObra As String, bytSituacao As Byte) As String

        ' Sets the same situation on every tax parcel linked to the process. The text is returned
        ' without being run.
        Dim strSql As String = "UPDATE ContaTributoParcela " & vbCrLf & _
                               "  SET Situacao_ctp = " & bytSituacao & vbCrLf & _
                               "FROM ContaTributoParcela " & vbCrLf & _
                               "WHERE EmpresaProc_ctp = " & lngEmpresa & vbCrLf & _
                               "  AND ObraProc_ctp = '" & Replace(strObra, "'", "''") & "'" & vbCrLf & _
                               "  AND NumProc_ctp = " & lngNumProc

        Return strSql
    End Function

    Public Sub AtualiaStatusMedicao(lngNumProc As Long, intNumparc As Integer,
                                  lngContrato As Long, lngMedicao As Long,
                                  bytStatus As Byte, blnGrava As Boolean,
                                  Optional ByRef strSQL As String = "", Optional blnTemTrans As Boolean = False,
                                  Optional strEmpProc As String = "")

        Dim strUpApuProcParamSql As String
        Dim entity As New SqlClientEntity

        ' When the caller has a transaction open (blnTemTrans), nothing is done and strSQL is not
        ' touched.
        If Not blnTemTrans Then
            Try
                ' The company comes in as text and is converted with Dbl before being placed in
                ' the WHERE clause.
                strUpApuProcParamSql = "UPDATE ParcProcMedicao " & _
                                       "SET Status_Proc = " & bytStatus & " " & _
                                       "WHERE Empresa_Proc = " & Dbl(Trim(strEmpProc)) & " AND " & _
                                       "Contrato_Proc = " & lngContrato & " AND " & _
                                       "CodMed_Proc = " & lngMedicao & " AND " & _
                                       "Num_Proc = " & lngNumProc & " AND " & _
                                       "NumParc_Proc = " & intNumparc

                ' With blnGrava the update runs at once. Otherwise it is handed back through the
                ' ByRef strSQL so the caller can batch it.
                If blnGrava Then
                    Call entity.ExecuteSql(strUpApuProcParamSql)
                Else
                    strSQL = strUpApuProcParamSql
                End If
            Catch ex As Exception
                Throw
            End Try
        End If
    End Sub

    Public Function GravaExtrato(strEmpresa As String,
                  intBanco As Integer,
                  strConta As String,
                  Numero As String,
                  data As Object,
                  Tipo As Integer,
                  Descr As String,
                  valor As Double,
                  UsrLogin As String,
                  Optional ByVal blnAtualizarDataConcNoReceb As Boolean = False) As String
        Try
            Dim strSql As String
            Dim strCamposExst As String
            Dim strValoresExst As String

            strCamposExst = "( empresa_doc" & _
                ", Banco_doc" & _
                ", conta_doc" & _
                ", numero_doc" & _
                ", Data_doc" & _
                ", Tipo_doc" & _
                ", descricao_doc" & _
                ", Valor_doc" & _
                ", Status_doc" & _
                ", UsrCad_doc" & _
                ", DataCad_doc" & _
                ")"
            ' Status_doc is always 2 and DataCad_doc is the current time. The value is written
            ' with the invariant culture and two decimals, so 1234.5 becomes 1234.50 with a point
            ' whatever the machine's culture. Numero is trimmed and upper-cased, the same
            ' transformation the reconciliation update uses to match deposit numbers.
            strValoresExst = "( " & Dbl(Trim(strEmpresa)) & _
              " , " & intBanco & _
              " , '" & Replace(strConta, "'", "''") & "'" & _
              " , '" & Replace(Trim(UCase(Numero)), "'", "''") & "'" & _
              " , " & FormatarDataBD(data) & _
              " , " & Tipo & _
              " , '" & Replace(Trim(Descr), "'", "''") & "'" & _
              " , " & valor.ToString("F2", System.Globalization.CultureInfo.InvariantCulture) & _
              " , 2" & _
              " , '" & Replace(UsrLogin, "'", "''") & "'" & _
              " , " & FormatarDataBD(Date.Now) & _
              ")"

            strSql = "INSERT INTO EXTRATO" & strCamposExst & " VALUES" & strValoresExst
            ' Only type 1 entries end with a separator and can carry the reconciliation update, so
            ' both statements run as one batch.
            If Tipo = 1 Then
                strSql = strSql & vbCrLf & ";" & vbCrLf

                If blnAtualizarDataConcNoReceb Then
                    strSql &= MontaSQLAtualizarDataConciliacaoNoRecebimento(strEmpresa, intBanco, strConta, Numero, data)
                End If
            End If

            Return strSql
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function MontaSQLAtualizarDataConciliacaoNoRecebimento(strEmpresa As String,
                                                                  intBanco As Integer,
                                                                  strConta As String,
                                                                  Numero As String,
                                                                  data As Object) As String
        Dim strSql As String

        ' Stamps the reconciliation date on receipts whose deposit bank, account and number match
        ' the statement entry. The deposit number is cast to text to compare with the normalized
        ' Numero. The trailing semicolon lets the text be chained.
        strSql = " UPDATE RecebePgto " & _
                 " SET dataconciliacao_rpg = " & FormatarDataBD(data) & _
                 " Where Empresa_rpg = " & Dbl(Trim(strEmpresa)) & _
                 " AND BancoDep_Rpg = " & intBanco & _
                 " AND ContaDep_Rpg = '" & Replace(strConta, "'", "''") & "'" & _
                 " And CAST(NumDep_Rpg AS VARCHAR) = '" & Replace(Trim(UCase(Numero)), "'", "''") & "';"

        MontaSQLAtualizarDataConciliacaoNoRecebimento = strSql
    End Function

    Public Function GravaBeginEmissao(ByRef vetEmissao As List(Of String),
            strChave As String, blnEmissao As Boolean,
            Optional ByVal blnAlerta As Boolean = False,
            Optional ByRef strLogMsg As String = "",
            Optional ByVal strTabTemp As String = "") As ResultadoExecucao

        Dim X As Integer
        Dim strCommand As String
        Dim strCondicao As String
        Dim Rs As Recordset
        Dim sb As New StringBuilder
        Dim contador As Integer
        Dim entity As New SqlClientEntity
        ' All statements below share the thread's transaction, so the duplicate check, the batched
        ' inserts and the file-record insert commit or roll back together.
        Dim ts As TransactionMgr = UAU.DAL.TransactionMgr.ThreadTransactionMgr()
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False
            ' The + concatenation inside SQL builds "obra-process-parcel-company" per row.
            ' Example: obra 'AB', process 12, parcel 3, company 1 gives 'AB-12-3-1'. strChave must
            ' be a comma-separated list of quoted keys in that form.
            Dim simbolo As String = "+"

            ts.BeginTransaction()

            ' The check runs only for emission. With blnEmissao False the statements are executed
            ' without checking parcel status.
            If blnEmissao Then
                If Not String.IsNullOrEmpty(strTabTemp) Then
                    ' When a temporary table is given, the selected parcels come from its rows
                    ' whose key is in strChave, and they are joined to Parc_Proc.
                    strCondicao = " SELECT * FROM " & strTabTemp & vbCrLf &
                            "  WHERE Obra_papg " & simbolo & "'-'" & simbolo & vbCrLf &
                            "   CAST(NumProc_papg     AS VARCHAR) " & simbolo & "'-'" & simbolo & vbCrLf &
                            "   CAST(NumParc_papg AS VARCHAR) " & simbolo & "'-'" & simbolo & vbCrLf &
                            "   CAST(Empresa_papg AS VARCHAR) IN (" & strChave & ")"

                    ' Setting the status to its own value changes no data. It does make the
                    ' selected rows part of a write inside the open transaction, so their locks
                    ' are held until commit or rollback before the status is read.
                    strCommand = "UPDATE Parc_proc SET StatusParc_proc = StatusParc_proc FROM parc_proc " & vbCrLf &
                                 "INNER JOIN (" & strCondicao & ") AS Emitidas " & vbCrLf &
                                 "ON Emitidas.Empresa_papg = Empresa_Proc " & vbCrLf &
                                 "AND Emitidas.Obra_papg = Obra_Proc " & vbCrLf &
                                 "AND Emitidas.NumProc_papg = Num_Proc " & vbCrLf &
                                 "AND Emitidas.NumParc_papg = NumParc_Proc"
                    Call entity.ExecuteSql(strCommand)

                    ' Any selected parcel whose status is not 1 is enough to reject the whole
                    ' batch.
                    strCommand = "SELECT TOP 1 StatusParc_proc FROM Parc_Proc " & vbCrLf &
                                 "INNER JOIN (" & strCondicao & ") AS Emitidas " & vbCrLf &
                                 "ON Emitidas.Empresa_papg = Empresa_Proc " & vbCrLf &
                                 "AND Emitidas.Obra_papg = Obra_Proc " & vbCrLf &
                                 "AND Emitidas.NumProc_papg = Num_Proc " & vbCrLf &
                                 "AND Emitidas.NumParc_papg = NumParc_Proc " & vbCrLf &
                                 "WHERE StatusParc_proc <> 1"
                    Rs = entity.LoadSqlRecordset(strCommand)

                Else
                    ' Without a temporary table, the same lock-then-check is done directly on
                    ' Parc_Proc keys.
                    strCommand = "UPDATE Parc_proc SET StatusParc_proc = StatusParc_proc " & vbCrLf &
                                 " WHERE Obra_Proc                " & simbolo & "'-'" & simbolo &
                                 "  CAST(Num_Proc     AS VARCHAR) " & simbolo & "'-'" & simbolo &
                                 "  CAST(NumParc_Proc AS VARCHAR) " & simbolo & "'-'" & simbolo &
                                 "  CAST(Empresa_Proc AS VARCHAR) IN (" & strChave & ")"
                    Call entity.ExecuteSql(strCommand)

                    strCommand = "SELECT TOP 1 StatusParc_proc FROM Parc_Proc " & vbCrLf &
                                 "WHERE StatusParc_proc <> 1" & vbCrLf &
                                 "    AND Obra_Proc                " & simbolo & "'-'" & simbolo &
                                 "   CAST(Num_Proc     AS VARCHAR) " & simbolo & "'-'" & simbolo &
                                 "   CAST(NumParc_Proc AS VARCHAR) " & simbolo & "'-'" & simbolo &
                                 "   CAST(Empresa_Proc AS VARCHAR) IN (" & strChave & ")"
                    Rs = entity.LoadSqlRecordset(strCommand)
                End If

                ' Returns a failed result without running any of vetEmissao. The list is left
                ' intact for the caller.
                If Not Rs.EOF Then
                    ts.RollbackTransaction()

                    resultado.Sucesso = False
                    resultado.Mensagem = "Registro já existente"

                    Return resultado
                End If

            End If
            ' Statements are sent 500 at a time joined by semicolons. Example: 1203 statements
            ' make three calls of 500, 500 and 203.
            contador = 0

            ' INICIO - 24/04/2006

            For X = 0 To vetEmissao.Count - 1
                sb.Append(vetEmissao(X) + ";")
                contador += 1
                If contador = 500 Then
                    Call entity.ExecuteSql(sb.ToString())
                    sb.Clear()
                    contador = 0
                End If
            Next X

            ' Sends the remainder that did not fill a full group of 500.
            If sb.Length > 0 Then
                Call entity.ExecuteSql(sb.ToString())
            End If
            ' FIM - 24/04/2006

            If Not String.IsNullOrEmpty(strTabTemp) Then
                ' Copies the temporary table's file-generation rows for the chosen keys into
                ' ProcessoArquivoPgtoGerado, inside the same transaction.
                strCommand = " INSERT INTO ProcessoArquivoPgtoGerado " & vbCrLf &
                            "( Empresa_papg, Obra_papg, NumProc_papg, NumParc_papg, " & vbCrLf &
                            "       NomeArquivoPgto_papg, LocalArquivoPgto_papg, StatusArquivo_papg, " & vbCrLf &
                            "       NossoNumero_papg, BancoFornecedor_papg, " & vbCrLf &
                            "       ContaFornecedor_papg, AgenciaFornecedor_papg, " & vbCrLf &
                            "       NumeroBancoPgto_papg, OcorrenciaPagamento_papg, NomeArquivoBaixa_papg, " & vbCrLf &
                            "       ConvenioPgto_papg, ContaCorrentePgto_papg, UsrCad_papg, DataCad_papg, Num_pespix " & vbCrLf &
                            ") " & vbCrLf &
                            "  SELECT Empresa_papg, Obra_papg, NumProc_papg, NumParc_papg, " & vbCrLf &
                            "       NomeArquivoPgto_papg, LocalArquivoPgto_papg, StatusArquivo_papg, " & vbCrLf &
                            "       NossoNumero_papg, BancoFornecedor_papg, " & vbCrLf &
                            "       ContaFornecedor_papg, AgenciaFornecedor_papg, " & vbCrLf &
                            "       NumeroBancoPgto_papg, OcorrenciaPagamento_papg, NomeArquivoBaixa_papg, " & vbCrLf &
                            "       ConvenioPgto_papg, ContaCorrentePgto_papg, UsrCad_papg, DataCad_papg, Num_pespix " & vbCrLf &
                            "  FROM " & strTabTemp & vbCrLf &
                            "  WHERE Obra_papg " & simbolo & "'-'" & simbolo & vbCrLf &
                            "   CAST(NumProc_papg     AS VARCHAR) " & simbolo & "'-'" & simbolo & vbCrLf &
                            "   CAST(NumParc_papg AS VARCHAR) " & simbolo & "'-'" & simbolo & vbCrLf &
                            "   CAST(Empresa_papg AS VARCHAR) IN (" & strChave & ")"
                Call entity.ExecuteSql(strCommand)
            End If

            ts.CommitTransaction()

            ' The list is emptied only after a successful commit. On any failure the caller still
            ' has every statement.
            vetEmissao.Clear()

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            ' Any error undoes all batches already sent. The message goes both to the result and
            ' to the ByRef strLogMsg.
            ts.RollbackTransaction()
            strLogMsg = String.Format("O sistema não conseguiu gravar os processos. Por favor, tente novamente após alguns instantes! {0}", ex.Message)

            resultado.Mensagem = strLogMsg
            resultado.Sucesso = False

            Return resultado
        End Try
    End Function

    ' INICIO - 17/05/2006 - Alterar processos pagos TXT 
    Public Sub AtualizarProcessosPagosTXT(strArq As String, vetStrChave As List(Of String))
        Dim intContProcessado As Integer = 0 ' Contador de Quantos Processos foram Processados
        Dim intContlinha As Integer = 1 ' Contador de Linhas do Arquivo
        Dim strLinha As String ' Conteudo da Linha
        Dim strChaveComparar As String ' Chave a Ser Comparada com o Arquivo
        Dim strChaveArquivo As String ' Chave Montada que vai dentro do Arquivo

        ' Each line is assumed to occupy 402 bytes in the file, which the write-back offset
        ' depends on.
        strLinha = New String(" "c, 402)
        Try
            ' One FileStream is shared by the reader and the writer, so the file is changed in
            ' place and not rewritten.
            Using oFS As New FileStream(strArq, FileMode.Open, FileAccess.ReadWrite)
                Using oSR As New StreamReader(oFS)
                    Using oSW As New StreamWriter(oFS)
                        Do While ((oSR.EndOfStream = False) AndAlso (intContProcessado <= vetStrChave.Count))
                            strLinha = oSR.ReadLine()
                            ' The first 20 characters hold the key in the layout built by
                            ' MontarChaveProcessosPagosTXT.
                            strChaveArquivo = Mid(strLinha, 1, 20)

                            Dim i As Integer
                            For i = 0 To vetStrChave.Count - 1
                                strChaveComparar = vetStrChave(i)
                                If strChaveArquivo = strChaveComparar Then
                                    ' Replaces only the 278th character with "A" and keeps the
                                    ' rest of the line, so the line length does not change.
                                    strLinha = Mid(strLinha, 1, 277) & "A" & Mid(strLinha, 279)
                                    intContProcessado += 1
                                    ' The read position is saved before the writer moves the
                                    ' shared stream, then restored so reading resumes where it
                                    ' was.
                                    Dim lngPosLeitura As Long = oFS.Position
                                    oSW.BaseStream.Seek(402L * (intContlinha - 1), SeekOrigin.Begin)
                                    oSW.WriteLine(strLinha)
                                    oSW.Flush()
                                    oFS.Seek(lngPosLeitura, SeekOrigin.Begin)
                                    ' Stops at the first matching key, so a line is marked at most
                                    ' once.
                                    Exit For
                                End If
                            Next
                            intContlinha += 1
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ' FIM 

    Public Sub GerarSequenciaParcelaProcesso(lngEmpresa As Long, strObra As String, lngNumProc As Long)
        Dim strInsertParcSql As String
        Dim entity As New SqlClientEntity

        Try
            ' Numbers parcels of a process that are not yet in SequenciaParcelaProcesso,
            ' continuing after the highest number already stored for that process.
            strInsertParcSql = "INSERT INTO SequenciaParcelaProcesso (Empresa_pps, Obra_pps, NumProc_pps, NumParc_pps, NumSeqParcela_pps)" & vbCrLf
            ' Open parcels other than status 2 and paid parcels are merged, and UNION drops rows
            ' identical in all five columns. New parcels are ordered by date. Example: stored
            ' maximum 3 and two new parcels give 4 and 5, the earlier date first.
            strInsertParcSql = strInsertParcSql & _
                               " SELECT Empresa_proc, Obra_proc, Num_Proc, NumParc_proc, " & vbCrLf & _
                               "    ISNULL((SELECT MAX(NumSeqParcela_pps) FROM SequenciaParcelaProcesso WHERE Empresa_pps = Empresa_proc AND Obra_pps = Obra_proc AND NumProc_pps = Num_Proc), 0) + " & vbCrLf & _
                               "    ROW_NUMBER() OVER (ORDER BY Empresa_proc, Obra_proc, Num_Proc, DtPagParc_Proc) AS Sequencia " & vbCrLf & _
                               " FROM ( SELECT Empresa_proc, Obra_proc, Num_Proc, NumParc_proc, DtPagParc_Proc " & vbCrLf & _
                               "       FROM parc_proc " & vbCrLf & _
                               "          WHERE StatusParc_proc <> 2 " & vbCrLf & _
                               "       UNION  " & vbCrLf & _
                               "       SELECT Empresa_pag, ObraProc_Pag, NumProc_pag, NumParc_pag, DataProc_Pag " & vbCrLf & _
                               "       FROM ContasPagas" & _
                               "   ) AS Parcelas " & vbCrLf & _
                               " WHERE Empresa_proc = " & lngEmpresa & vbCrLf & _
                               "    AND Obra_proc = '" & Replace(strObra, "'", "''") & "'" & vbCrLf & _
                               "    AND Num_Proc = " & lngNumProc & vbCrLf & _
                               "    AND NOT EXISTS ( SELECT Empresa_pps, Obra_pps, NumProc_pps, NumParc_pps " & vbCrLf & _
                               "                     FROM SequenciaParcelaProcesso " & vbCrLf & _
                               "                     WHERE Empresa_pps = Empresa_proc " & vbCrLf & _
                               "                        AND Obra_pps = Obra_proc " & vbCrLf & _
                               "                        AND NumProc_pps = Num_Proc " & vbCrLf & _
                               "                        AND NumParc_pps = NumParc_proc )"
            ' The parcel count in DadosProcParam is refreshed after the insert so it includes the
            ' new sequence rows.
            Call entity.ExecuteSql(strInsertParcSql)

            '03/08/2015 - Para atualizar a quantidade de parcelas na DadosProcParam
            Call AtualizaQtdeParcelasDadosProcParam(lngEmpresa, strObra, lngNumProc)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub GravarComentarioVetProcessosTXT(vetStrBusca() As String, usuario As String)
        Dim i As Integer
        Dim strnumprocoXt As String
        Dim strMsg As String

        Try

            ' Each entry is a key in the 20-character layout, with company, obra and process read
            ' back from their fixed positions.
            For i = 0 To vetStrBusca.Length() - 1

                ' CInt drops the leading zeros of the process and Trim removes the obra padding.
                ' Example: "00012AB   0000345002" gives "PROCESSO 345-AB".
                strnumprocoXt = "PROCESSO " & CInt(Mid(vetStrBusca(i), 11, 7)) & "-" & Trim(Mid(vetStrBusca(i), 6, 5))
                strMsg = "Este processo não pôde ser confirmado pois ocorreu um problema ao tentar gravar os dados."

                ' Characters 1 to 5 give the company, 12 in the example. The comment is stamped
                ' with the current time formatted as day/month/year.
                Call GravarComentarioEAtualizarImagem(2, strnumprocoXt, strMsg, Now.ToString("dd/MM/yyyy HH:mm:ss"), CLng(Dbl(Mid(vetStrBusca(i), 1, 5))),
                                                      "", False, "", usuario)
            Next i
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
