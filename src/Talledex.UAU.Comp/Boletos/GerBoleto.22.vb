' Removes orphaned boleto data and reports the status of confirmed boletos, building each SQL
' statement as text in a StringBuilder. ApagarMsgDetBol deletes message-detail rows whose boleto
' has no matching receivable row, and the origin value chooses which table is checked.
' ApagarRegSemVinc takes the rows returned by ConsultarBoletoSemVinc and deletes the matching
' Boleto rows in batches. ConsultarStatusBoleto runs the same status and exclusion-reason query
' against the receivable and proposal confirmed tables and merges the two results with UNION. The
' methods share no state, and each uses its own repository object for ExecuteSql or
' LoadSqlRecordset.
Imports System.Text
Imports Talledex.UAU.Repositorio

Namespace Boletos
Partial Public Class GerBoleto
    Implements IDisposable

#Region " Métodos "

    ''' <summary>
    ''' OrigemBoleto_bol: 0 slips of receivables (RecebAuto), as GerBoleto.ConsultarBoletoSemVinc
    ''' reads it.
    ''' </summary>
    Private Enum OrigemBoleto
        ''' <summary>
        ''' This is the only origin compared by name in ApagarMsgDetBol. Any other non-null origin
        ''' goes to the Case Else branch there.
        ''' </summary>
        OrigemCartaCredito = 0
    End Enum

    ''' <summary>
    ''' When tipoBoleto is Nothing, the origin is ignored and a detail row must be missing from both
    ''' receivable tables. When an origin is given, only one receivable table is checked, and the
    ''' delete is limited to boletos of that origin.
    ''' </summary>
    Private Sub ApagarMsgDetBol(tipoBoleto As Byte?)

        Dim sbSQL As New System.Text.StringBuilder
        Dim objBoletoMensagemDetalhe As New BoletoMensagemDetalhe

        Try

            'Apagar msgs detalhe sem vínculo com os boletos
            With sbSQL
                .Append("DELETE BoletoMensagemDetalhe ")
                .Append("FROM   BoletoMensagemDetalhe ")

                ' Both joins are LEFT JOINs, so a row is deleted only when both joined keys come
                ' back NULL. That means it matched neither RecebAuto nor PropostaRecebAuto.
                If IsNothing(tipoBoleto) Then
                    .Append("       LEFT JOIN RecebAuto ")
                    .Append("            ON  BoletoMensagemDetalhe.SeuNumBol_bmd = RecebAuto.SeuNum_Rea ")
                    .Append("            AND BoletoMensagemDetalhe.BancoBol_bmd = RecebAuto.Banco_Rea ")
                    .Append("       LEFT JOIN PropostaRecebAuto ")
                    .Append("            ON BoletoMensagemDetalhe.SeuNumBol_bmd  = PropostaRecebAuto.SeuNum_rea ")
                    .Append("            AND BoletoMensagemDetalhe.BancoBol_bmd  = PropostaRecebAuto.Banco_Rea ")
                    .Append("WHERE  (RecebAuto.SeuNum_Rea IS NULL AND PropostaRecebAuto.SeuNum_Rea IS NULL)")
                Else
                    ' Nothing was already handled above, so GetValueOrDefault always returns the
                    ' real value here. For example, 0 takes the first case and 3 takes Case Else.
                    Select Case tipoBoleto.GetValueOrDefault
                        Case OrigemBoleto.OrigemCartaCredito
                            ' The INNER JOIN limits this delete to detail rows that still have a
                            ' Boleto row. Detail rows whose Boleto row is already gone are left
                            ' alone in this branch.
                            .Append("       INNER JOIN Boleto ")
                            .Append("            ON  BoletoMensagemDetalhe.SeuNumBol_bmd = Boleto.SeuNum_Bol ")
                            .Append("            AND BoletoMensagemDetalhe.BancoBol_bmd = Boleto.Banco_Bol ")
                            .Append("       LEFT JOIN RecebAuto ")
                            .Append("            ON BoletoMensagemDetalhe.SeuNumBol_bmd  = RecebAuto.SeuNum_rea ")
                            .Append("            AND BoletoMensagemDetalhe.BancoBol_bmd  = RecebAuto.Banco_Rea ")
                            ' The Byte value is concatenated into the text as a plain number. For
                            ' example, tipoBoleto = 0 produces "Boleto.OrigemBoleto_bol = 0".
                            .Append("WHERE  (RecebAuto.SeuNum_Rea IS NULL AND Boleto.OrigemBoleto_bol = " & tipoBoleto & ")")
                        Case Else

                            .Append("       INNER JOIN Boleto ")
                            .Append("            ON  BoletoMensagemDetalhe.SeuNumBol_bmd = Boleto.SeuNum_Bol ")
                            .Append("            AND BoletoMensagemDetalhe.BancoBol_bmd = Boleto.Banco_Bol ")
                            .Append("       LEFT JOIN PropostaRecebAuto ")
                            .Append("            ON BoletoMensagemDetalhe.SeuNumBol_bmd  = PropostaRecebAuto.SeuNum_rea ")
                            .Append("            AND BoletoMensagemDetalhe.BancoBol_bmd  = PropostaRecebAuto.Banco_Rea ")
                            ' Here only PropostaRecebAuto is checked for a match. For example,
                            ' tipoBoleto = 2 deletes detail rows of origin-2 boletos that have no
                            ' proposal receivable row.
                            .Append("WHERE  (PropostaRecebAuto.SeuNum_Rea IS NULL AND Boleto.OrigemBoleto_bol = " & tipoBoleto & ")")
                    End Select
                End If
            End With

            ' The whole statement runs as a single command text with no parameters.
            objBoletoMensagemDetalhe.ExecuteSql(sbSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes every Boleto row listed by ConsultarBoletoSemVinc for the given type. The recordset
    ''' must contain the columns SeuNum_Bol and Banco_bol.
    ''' </summary>
    Private Sub ApagarRegSemVinc(tipoBoleto As EnumeradoresBoleto.TipoBoleto)

        Dim sbSQL As New System.Text.StringBuilder
        Dim objBoleto As New Boleto
        Dim rstRecebItBoleto As New UAUADODB.Recordset

        Dim registrosAumarel As Integer
        ' This is the number of DELETE statements sent in one command, which keeps each command
        ' text bounded.
        Dim quantRegistros As Integer = 500

        Try
            rstRecebItBoleto = ConsultarBoletoSemVinc(tipoBoleto)

            ' An empty recordset skips all work, so no command is executed.
            If Not (rstRecebItBoleto).EOF Then
                rstRecebItBoleto.MoveFirst()
                While Not (rstRecebItBoleto).EOF
                    ' Each row adds one DELETE keyed on both number and bank. The statements are
                    ' separated by semicolons so a batch runs as one command.
                    sbSQL.Append($" DELETE FROM BOLETO WHERE SeuNum_Bol = {rstRecebItBoleto.Fields("SeuNum_Bol").Value} and Banco_bol = {rstRecebItBoleto.Fields("Banco_bol").Value} ; ")

                    registrosAumarel += 1
                    ' For example, with 1,234 rows the batches are sent after rows 500 and 1,000,
                    ' and the remaining 234 statements go out in the final send below.
                    If registrosAumarel >= quantRegistros Then
                        objBoleto.ExecuteSql(sbSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
                        sbSQL.Clear()
                        registrosAumarel = 0
                    End If
                    rstRecebItBoleto.MoveNext()

                End While


                ' This sends whatever is left after the last full batch. It is skipped when the
                ' row count is an exact multiple of 500.
                If sbSQL.Length > 0 Then
                    objBoleto.ExecuteSql(sbSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
                End If

            End If
        Catch ex As Exception
            ' An error with this Err.Number is swallowed and the method returns normally. Any
            ' other error is rethrown.
            If Err.Number <> -2147217873 Then
                Throw
            End If
        Finally
            If Not IsNothing(sbSQL) Then sbSQL = Nothing
            If Not IsNothing(objBoleto) Then objBoleto = Nothing

        End Try
    End Sub
    ''' <summary>
    ''' chaveBancoNossoNumero is a comma-separated key list that fn_ListBancoSeuNumero splits into
    ''' Banco and SeuNumero columns. If no key matches, the recordset comes back empty. A Nothing
    ''' argument fails at Trim before any query runs.
    ''' </summary>
    Public Function ConsultarStatusBoleto(ByVal chaveBancoNossoNumero As String) As UAUADODB.Recordset
        Dim sbSQL As New System.Text.StringBuilder
        Dim rc As New UAUADODB.Recordset
        Dim objBoletoConfirmado As New BoletoConfirmado


        Try
            With sbSQL
                .Append(" Select BoletoConfirmado.SeuNum_Bol, BoletoConfirmado.Banco_Bol,")
                .Append("RecebAutoConfirmado.Status_Rea,")
                ' Only status codes 0 to 2 have names. Any other value gets the Else text.
                .Append("   Case (RecebAutoConfirmado.Status_Rea)")
                .Append("       WHEN 0 THEN 'Normal'")
                .Append("       WHEN 1 THEN 'Excluída'")
                .Append("       WHEN 2 THEN 'Recebida'")
                .Append("   Else 'Não encontrado'")
                .Append("   End     As DescStatusBol,")
                .Append("RecebAutoConfirmado.OcorrenciaExclusao_Rea, ")
                ' CASE with WHEN values gives NULL or any code above 12 the Else text, not only
                ' the code it names.
                .Append("   Case RecebAutoConfirmado.OcorrenciaExclusao_rea")
                .Append("       WHEN 0 THEN  'Emitido para banco'")
                .Append("       WHEN 1 THEN  'Recebimento eletrônico'")
                .Append("       WHEN 2 THEN  'Assistente recebimento'")
                .Append("       WHEN 3 THEN  'Manutenção de venda'")
                .Append("       WHEN 4 THEN  'Boleto excluído'")
                .Append("       WHEN 5 THEN  'Venda excluída'")
                .Append("       WHEN 6 THEN  'Recebimento de parcelas'")
                .Append("       WHEN 7 THEN  'Lançamento de custas'")
                .Append("       WHEN 8 THEN  'Desconto de imposto'")
                .Append("       WHEN 9 THEN  'Acerto final'")
                .Append("       WHEN 10 THEN 'Boleto expirado'")
                .Append("       WHEN 11 THEN 'Excluído pela alteração de vencimento'")
                .Append("       WHEN 12 THEN 'Excluído pela confirmação de cancelamento no arquivo de retorno'")
                .Append("  Else 'Excluído pela alteração de nosso número'")
                .Append("  End     As DescOcorrencia")
                .Append("   From BoletoConfirmado")
                .Append("         INNER Join RecebAutoConfirmado")
                ' A confirmed boleto joins its receivable row only when number, our-number and
                ' bank all match.
                .Append("              On  RecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol")
                .Append("               And RecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol")
                .Append("               And RecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol")
                .Append("          INNER Join(")
                .Append("                   Select *")
                ' Single quotes are doubled so the key list stays inside the SQL string literal.
                .Append("                  From fn_ListBancoSeuNumero('" & chaveBancoNossoNumero.Trim.Replace("'", "''") & "',',')")
                .Append("               ) AS [BancosSeuNumero]")
                .Append("               On  Banco_Bol = [BancosSeuNumero].[Banco]")
                .Append("               And SeuNum_Bol = [BancosSeuNumero].[SeuNumero] ")
                ' The second half repeats the first but reads PropostaRecebAutoConfirmado. Plain
                ' UNION drops rows that are identical in both halves.
                .Append(" UNION")
                .Append(" Select BoletoConfirmado.SeuNum_Bol, BoletoConfirmado.Banco_Bol,")
                .Append("        PropostaRecebAutoConfirmado.Status_rea,")
                .Append("    Case (PropostaRecebAutoConfirmado.Status_rea)")
                .Append("         WHEN 0 THEN 'Normal'")
                .Append("         WHEN 1 THEN 'Excluída'")
                .Append("         WHEN 2 THEN 'Recebida'")
                .Append("    Else 'Não encontrado'")
                .Append("    End     As DescStatusBol,")
                .Append(" PropostaRecebAutoConfirmado.OcorrenciaExclusao_rea,")
                .Append("    Case PropostaRecebAutoConfirmado.OcorrenciaExclusao_rea")
                .Append("        WHEN 0 THEN 'Emitido para banco'")
                .Append("        WHEN 1 THEN 'Recebimento eletrônico'")
                .Append("        WHEN 2 THEN 'Assistente recebimento'")
                .Append("        WHEN 3 THEN 'Manutenção de venda'")
                .Append("        WHEN 4 THEN  'Boleto excluído'")
                .Append("        WHEN 5 THEN  'Venda excluída'")
                .Append("        WHEN 6 THEN  'Recebimento de parcelas'")
                .Append("        WHEN 7 THEN  'Lançamento de custas'")
                .Append("        WHEN 8 THEN  'Desconto de imposto'")
                .Append("        WHEN 9 THEN  'Acerto final'")
                .Append("        WHEN 10 THEN 'Boleto expirado'")
                .Append("        WHEN 11 THEN 'Excluído pela alteração de vencimento'")
                .Append("        WHEN 12 THEN 'Excluído pela confirmação de cancelamento no arquivo de retorno'")
                .Append("  Else 'Excluído pela alteração de nosso número'")
                .Append("  End     As DescOcorrencia")
                .Append("    From BoletoConfirmado")
                .Append("         INNER Join PropostaRecebAutoConfirmado")
                .Append("              On  PropostaRecebAutoConfirmado.NumBol_rea = BoletoConfirmado.Num_Bol")
                .Append("              And PropostaRecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol")
                .Append("              And PropostaRecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol")
                .Append("         INNER Join(")
                .Append("                  Select *")
                ' This must stay the same escaped key list as the first half so both halves filter
                ' the same boletos.
                .Append("                  From fn_ListBancoSeuNumero('" & chaveBancoNossoNumero.Trim.Replace("'", "''") & "',',')")
                .Append("              ) AS [BancosSeuNumero]")
                .Append("              On  Banco_Bol = [BancosSeuNumero].[Banco]")
                .Append("              And SeuNum_Bol = [BancosSeuNumero].[SeuNumero] ")

            End With
            rc = objBoletoConfirmado.LoadSqlRecordset(sbSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw

        Finally
        End Try

        ' rc begins as an empty new Recordset and is replaced by the loaded result. On an
        ' exception nothing is returned, because the catch block rethrows.
        Return rc
    End Function


#End Region


End Class
End Namespace
