' Rebuilds the parcel log of one sale: the grouped parcel rows are fetched first, then the current
' rows in VendasLogParc and VendRecLogParc are deleted, and each group is inserted again under its
' own sequential number. The same number is written to the matching ContasReceber or Recebidas
' rows, so the log key and the parcel group stay linked. The column Tipo picks the target: 1 goes
' to the VendasLogParc/ContasReceber side, 2 to the VendRecLogParc/Recebidas side, and 3 to both.
' Every statement is built as literal SQL text in one shared StringBuilder, and TextoSqlLogParc
' escapes the quotes in text values.
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerVenda
    Public Sub CorrigeLogParcelas(empresa As Short, obra As String, numVenda As Integer)

        ' rsQtd is replaced later by the recordset that BuscaQtdParc returns, so the instance
        ' created here is only an initial value.
        Dim rsParcOrgns, rsQtd As Recordset : rsParcOrgns = New UAUADODB.RecordsetClass : rsQtd = New UAUADODB.RecordsetClass


        ' Rotina bem especifica, para corrigir as parcelas de venda do antigo VendasLogParc,
        ' em que haviam parcelas agrupadas com o mesmo codigo de parcela, para viabilizar
        ' o cancelamento em lote de parcelas de venda, resultando em uma erro de chave duplicada.

        Dim vlpInfo As New VendasLogParcInfo
        Dim vlp As New VendasLogParc
        Dim cr As New ContasReceber
        Dim crInfo As New ContasReceberInfo
        Dim vrlInfo As New VendRecLogParcInfo
        Dim vrl As New VendRecLogParc
        Dim rec As New Recebidas
        Dim rec_inf As New RecebidasInfo

        ' One builder is reused for every INSERT and UPDATE, so each statement must begin with
        ' Clear() or it would carry the previous statement's text.
        Dim sbSql As New System.Text.StringBuilder
        Try
            ' *********************************************************************************
            ' 1 - Retorna todas as parcelas agrupadas, de acordo com o tipo de parcela.
            ' *********************************************************************************

            Dim rsParcOrgn As Recordset
            ' The groups are read before the deletes below run, and the loop works only from this
            ' recordset, never from the log tables themselves.
            rsParcOrgn = BuscarParcelasVendaLogParcAgrup(empresa, obra, numVenda)

            '-------------------------------------------
            ' 2 - exclui as parcelas atuais de VendasLogParc.
            ' 3 - exclui as parcelas atuais de VendRecLogParc.
            ' *********************************************************************************
            ExcluiVendasLogParcPorChave(empresa, obra, numVenda)
            ExcluiVendRecLogParcPorChave(empresa, obra, numVenda)

            ' gp becomes both NumParam in the log tables and the new GrupoParc, and it starts at 1
            ' for each sale. It rises once per source row whatever the Tipo, so three rows of Tipo
            ' 1, 2 and 3 get 1, 2 and 3, and a number is never shared between the two log tables.
            Dim gp As Long = 1
            With rsParcOrgn
                While Not .EOF

                    ' ****************************************************************************************
                    ' 7 - Cadastra estas parcelas em VendasLogParc (Parcelas da Venda Antes de Cancelamento
                    ' ****************************************************************************************
                    If .Fields("Tipo").Value = 1 Or .Fields("Tipo").Value = 3 Then
                        sbSql.Clear()
                        sbSql.Append(" INSERT INTO VendasLogParc ( ")
                        sbSql.Append(" NumVen_Vlp, Obra_Vlp, Empresa_Vlp, NumParam_Vlp, Tipo_Vlp, NumParc_Vlp, Valor_Vlp, ")
                        sbSql.Append(" Juros_Vlp, Como_Vlp, IdxReaj_Vlp, Amort_Vlp, BeginEnd_Vlp, DtParc_Vlp, DtJuros_Vlp, DtReaj_Vlp, ")
                        sbSql.Append(" DtJurosComJuros_Vlp, DataSegJuros_vlp, PorcSegJuros_vlp, CarenciaAtraso_vlp, CarenciaAtrasoCorrecao_vlp, ")
                        sbSql.Append(" CobrarJurosProRata_vlp, CobrarJurosProRataPrimeiroMes_vlp) VALUES( ")
                        ' Numbers go in without quotes and text goes in quoted through
                        ' TextoSqlLogParc, so the column order of the VALUES list must stay
                        ' aligned with the column list above it.
                        sbSql.Append(.Fields("NumVend_Prc").Value & ", ")
                        sbSql.Append("'" & TextoSqlLogParc(.Fields("Obra_Prc").Value) & "', ")
                        sbSql.Append(.Fields("Empresa_Prc").Value & ", ")
                        ' NumParam_Vlp takes the new sequential number, while NumParc_Vlp takes
                        ' QtdeParc, the count the query returns for this group.
                        sbSql.Append(gp.ToString & ", ")
                        sbSql.Append("'" & TextoSqlLogParc(.Fields("Tipo_Prc").Value) & "', ")
                        sbSql.Append(.Fields("QtdeParc").Value & ", ")
                        ' ToString follows the current culture, so a decimal comma is turned into
                        ' the point SQL expects. For example, 1234,56 becomes 1234.56.
                        sbSql.Append(.Fields("Valor_Prc").Value.ToString.Replace(",", ".") & ", ")
                        sbSql.Append(.Fields("JurosParc_Prc").Value.ToString.Replace(",", ".") & ", ")
                        sbSql.Append("'" & TextoSqlLogParc(.Fields("ComoParc_Prc").Value) & "', ")
                        sbSql.Append("'" & TextoSqlLogParc(.Fields("IdxReaj_Prc").Value.ToString.Replace(",", ".")) & "', ")
                        sbSql.Append(.Fields("AmortParc_Prc").Value & ", ")
                        sbSql.Append(.Fields("BegEndParc_Prc").Value & ", ")
                        ' Dates are sent as quoted MM/dd/yyyy text, so 5 March 2021 is sent as
                        ' '03/05/2021', and the database must read them in month-first order.
                        sbSql.Append("'" & Format(.Fields("DtParc_Prc").Value, "MM/dd/yyyy") & "', ")
                        sbSql.Append("'" & Format(.Fields("DtJurParc_prc").Value, "MM/dd/yyyy") & "', ")
                        sbSql.Append("'" & Format(.Fields("DtIdxParc_prc").Value, "MM/dd/yyyy") & "', ")
                        ' IIf turns the Boolean field into the 1 or 0 that the column stores.
                        sbSql.Append(IIf(.Fields("DtJurosComJuros_Prc").Value, 1, 0) & ", ")
                        ' Concatenating with "" makes a DBNull value an empty string, so a missing
                        ' date is written as the NULL keyword instead of a formatted empty value.
                        If String.IsNullOrEmpty(.Fields("DataSegJuros_Prc").Value & "") Then
                            sbSql.Append(" NULL, ")
                        Else
                            sbSql.Append("'" & Format(.Fields("DataSegJuros_Prc").Value, "MM/dd/yyyy") & "', ")
                        End If
                        If String.IsNullOrEmpty(.Fields("PorcSegJuros_Prc").Value & "") Then
                            sbSql.Append(" NULL, ")
                        Else
                            sbSql.Append(.Fields("PorcSegJuros_Prc").Value.ToString.Replace(",", ".") & ", ")
                        End If
                        sbSql.Append(.Fields("CarenciaAtraso_Prc").Value & ", ")
                        sbSql.Append(.Fields("CarenciaAtrasoCorrecao_Prc").Value & ", ")
                        sbSql.Append(.Fields("CobrarJurosProRata_Prc").Value & ", ")
                        sbSql.Append(IIf(.Fields("CobrarJurosProRataPrimeiroMes_Prc").Value, 1, 0) & ") ")
                        vlp.ExecuteSql(sbSql.ToString)


                        ' *************************************************
                        ' * Atualiza GrupoParc_Prc em ContasReceber.
                        ' *************************************************

                        sbSql.Clear()
                        ' The group's rows are renumbered to gp by matching on their old
                        ' GrupoParc_Prc together with every attribute that defines the group. Only
                        ' the ContasReceber rows that belong to this grouped row take the new
                        ' number.
                        sbSql.Append(" UPDATE ContasReceber SET GrupoParc_Prc = " & gp)
                        sbSql.Append(" WHERE Empresa_prc                     =  " & .Fields("Empresa_Prc").Value)
                        sbSql.Append("   AND Obra_Prc                        = '" & TextoSqlLogParc(.Fields("Obra_Prc").Value) & "'")
                        sbSql.Append("   AND NumVend_prc                     =  " & .Fields("NumVend_Prc").Value)
                        sbSql.Append("   AND GrupoParc_Prc                   =  " & .Fields("GrupoParc_Prc").Value)
                        sbSql.Append("   AND Tipo_prc                        = '" & TextoSqlLogParc(.Fields("Tipo_Prc").Value) & "'")
                        ' The decimal comma is swapped for a point here as it is in the INSERT, so
                        ' the comparison reads the value as a number.
                        sbSql.Append("   AND JurosParc_prc                   =  " & .Fields("JurosParc_Prc").Value.ToString.Replace(",", "."))
                        sbSql.Append("   AND ComoParc_prc                    = '" & TextoSqlLogParc(.Fields("ComoParc_Prc").Value) & "'")
                        sbSql.Append("   AND IdxReaj_prc                     = '" & TextoSqlLogParc(.Fields("IdxReaj_Prc").Value) & "'")
                        sbSql.Append("   AND AmortParc_prc                   =  " & .Fields("AmortParc_Prc").Value)
                        sbSql.Append("   AND BegEndParc_prc                  =  " & .Fields("BegEndParc_Prc").Value)
                        sbSql.Append("   AND DtParc_prc                      = '" & Format(.Fields("DtParc_Prc").Value, "MM/dd/yyyy") & "'")
                        sbSql.Append("   AND DtJurParc_prc                   = '" & Format(.Fields("DtJurParc_prc").Value, "MM/dd/yyyy") & "'")
                        sbSql.Append("   AND DtIdxParc_prc                   = '" & Format(.Fields("DtIdxParc_prc").Value, "MM/dd/yyyy") & "'")
                        ' This flag is compared as the quoted text '1' or '0', and the database
                        ' converts that text to the column's type.
                        sbSql.Append("   AND DtJurosComJuros_prc             = '" & IIf(.Fields("DtJurosComJuros_prc").Value, 1, 0) & "'")
                        sbSql.Append("   AND Valor_prc                       =  " & .Fields("Valor_Prc").Value.ToString.Replace(",", "."))

                        ' A missing value needs IS NULL here because = NULL never matches a row,
                        ' which would leave those parcels with their old group number.
                        If String.IsNullOrEmpty(.Fields("DataSegJuros_Prc").Value & "") Then
                            sbSql.Append("   AND DataSegJuros_prc IS NULL ")
                        Else
                            sbSql.Append("   AND DataSegJuros_prc = '" & Format(.Fields("DataSegJuros_Prc").Value, "MM/dd/yyyy") & "' ")
                        End If
                        If String.IsNullOrEmpty(.Fields("PorcSegJuros_Prc").Value & "") Then
                            sbSql.Append("   AND PorcSegJuros_Prc IS NULL   ")
                        Else
                            sbSql.Append("   AND PorcSegJuros_Prc = " & .Fields("PorcSegJuros_Prc").Value.ToString.Replace(",", ".") & " ")
                        End If

                        sbSql.Append("   AND CarenciaAtraso_prc              = " & .Fields("CarenciaAtraso_Prc").Value)
                        ' These carry-over fields are appended exactly as they are read. They have
                        ' no NULL branch, so a row where one is DBNull produces an empty
                        ' right-hand side in the SQL text.
                        sbSql.Append("   AND CarenciaAtrasoCorrecao_prc      = " & .Fields("CarenciaAtrasoCorrecao_prc").Value)
                        sbSql.Append("   AND CobrarJurosProRata_prc          = " & .Fields("CobrarJurosProRata_Prc").Value)
                        sbSql.Append("   AND CobrarJurosProRataPrimeiroMes_prc = " & IIf(.Fields("CobrarJurosProRataPrimeiroMes_Prc").Value, 1, 0))

                        cr.ExecuteSql(sbSql.ToString)

                    End If

                    ' This block is the receipt-side counterpart of the block above. It logs into
                    ' VendRecLogParc and renumbers Recebidas with the same gp.
                    If .Fields("Tipo").Value = 2 Or .Fields("Tipo").Value = 3 Then
                        sbSql.Clear()
                        sbSql.Append(" INSERT INTO VendRecLogParc ( ")
                        sbSql.Append(" NumVen_Vrl, Obra_Vrl, Empresa_Vrl, NumParam_Vrl, Tipo_Vrl, NumParc_Vrl, Valor_Vrl, ")
                        sbSql.Append(" Juros_Vrl, Como_Vrl, IdxReaj_Vrl, Amort_Vrl, BeginEnd_Vrl, DtParc_Vrl, DtJuros_Vrl, DtReaj_Vrl, ")
                        sbSql.Append(" DtJurosComJuros_Vrl, DataSegJuros_Vrl, PorcSegJuros_Vrl, CarenciaAtraso_Vrl, CarenciaAtrasoCorrecao_Vrl, ")
                        sbSql.Append(" CobrarJurosProRata_Vrl, CobrarJurosProRataPrimeiroMes_Vrl) VALUES( ")
                        sbSql.Append(.Fields("NumVend_Prc").Value & ", ")
                        sbSql.Append("'" & TextoSqlLogParc(.Fields("Obra_Prc").Value) & "', ")
                        sbSql.Append(.Fields("Empresa_Prc").Value & ", ")
                        ' NumParam_Vrl takes the same gp used on the sale side, so a Tipo 3 group
                        ' has equal keys in both log tables.
                        sbSql.Append(gp.ToString & ", ")
                        sbSql.Append("'" & TextoSqlLogParc(.Fields("Tipo_Prc").Value) & "', ")
                        sbSql.Append(.Fields("QtdeParc").Value & ", ")
                        sbSql.Append(.Fields("Valor_Prc").Value.ToString.Replace(",", ".") & ", ")
                        sbSql.Append(.Fields("JurosParc_Prc").Value.ToString.Replace(",", ".") & ", ")
                        sbSql.Append("'" & TextoSqlLogParc(.Fields("ComoParc_Prc").Value) & "', ")
                        ' IdxReaj_Prc has its comma replaced before escaping in this INSERT, while
                        ' the WHERE clause below compares the escaped raw value.
                        sbSql.Append("'" & TextoSqlLogParc(.Fields("IdxReaj_Prc").Value.ToString.Replace(",", ".")) & "', ")
                        sbSql.Append(.Fields("AmortParc_Prc").Value & ", ")
                        sbSql.Append(.Fields("BegEndParc_Prc").Value & ", ")
                        sbSql.Append("'" & Format(.Fields("DtParc_Prc").Value, "MM/dd/yyyy") & "', ")
                        sbSql.Append("'" & Format(.Fields("DtJurParc_prc").Value, "MM/dd/yyyy") & "', ")
                        sbSql.Append("'" & Format(.Fields("DtIdxParc_prc").Value, "MM/dd/yyyy") & "', ")
                        sbSql.Append(IIf(.Fields("DtJurosComJuros_Prc").Value, 1, 0) & ", ")
                        If String.IsNullOrEmpty(.Fields("DataSegJuros_Prc").Value & "") Then
                            sbSql.Append(" NULL, ")
                        Else
                            sbSql.Append("'" & Format(.Fields("DataSegJuros_Prc").Value, "MM/dd/yyyy") & "', ")
                        End If
                        If String.IsNullOrEmpty(.Fields("PorcSegJuros_Prc").Value & "") Then
                            sbSql.Append(" NULL, ")
                        Else
                            sbSql.Append(.Fields("PorcSegJuros_Prc").Value.ToString.Replace(",", ".") & ", ")
                        End If
                        sbSql.Append(.Fields("CarenciaAtraso_Prc").Value & ", ")
                        sbSql.Append(.Fields("CarenciaAtrasoCorrecao_prc").Value & ", ")
                        sbSql.Append(.Fields("CobrarJurosProRata_Prc").Value & ", ")
                        sbSql.Append(IIf(.Fields("CobrarJurosProRataPrimeiroMes_Prc").Value, 1, 0) & ") ")
                        vrl.ExecuteSql(sbSql.ToString)


                        ' *************************************************
                        ' * Atualiza GrupoParc_Rec em Recebidas.
                        ' *************************************************

                        sbSql.Clear()
                        ' Recebidas rows are matched on the old group number plus the same
                        ' attribute set that the ContasReceber update uses, with Recebidas column
                        ' names.
                        sbSql.Append(" UPDATE Recebidas SET GrupoParc_rec = " & gp)
                        sbSql.Append(" WHERE Empresa_rec                     = " & .Fields("Empresa_Prc").Value)
                        sbSql.Append("   AND Obra_Rec                        = '" & TextoSqlLogParc(.Fields("Obra_Prc").Value) & "'")
                        sbSql.Append("   AND NumVend_Rec                     = " & .Fields("NumVend_Prc").Value)
                        sbSql.Append("   AND GrupoParc_Rec                   = " & .Fields("GrupoParc_Prc").Value)
                        sbSql.Append("   AND Tipo_Rec                        = '" & TextoSqlLogParc(.Fields("Tipo_Prc").Value) & "'")
                        sbSql.Append("   AND JurosParc_Rec                   = " & .Fields("JurosParc_Prc").Value.ToString.Replace(",", "."))
                        sbSql.Append("   AND ComoParc_Rec                    = '" & TextoSqlLogParc(.Fields("ComoParc_Prc").Value) & "'")
                        sbSql.Append("   AND IdxReaj_Rec                     = '" & TextoSqlLogParc(.Fields("IdxReaj_Prc").Value) & "'")
                        sbSql.Append("   AND AmortParc_Rec                   = " & .Fields("AmortParc_Prc").Value)
                        sbSql.Append("   AND BegEndParc_Rec                  = " & .Fields("BegEndParc_Prc").Value)
                        sbSql.Append("   AND DtParc_Rec                      = '" & Format(.Fields("DtParc_Prc").Value, "MM/dd/yyyy") & "'")
                        sbSql.Append("   AND DtJurParc_Rec                   = '" & Format(.Fields("DtJurParc_prc").Value, "MM/dd/yyyy") & "'")
                        sbSql.Append("   AND DtIdxParc_Rec                   = '" & Format(.Fields("DtIdxParc_prc").Value, "MM/dd/yyyy") & "'")
                        sbSql.Append("   AND DtJurosComJuros_Rec             = '" & IIf(.Fields("DtJurosComJuros_prc").Value, 1, 0) & "'")
                        ' Recebidas has no single principal column to match, so the SQL expression
                        ' returned by TotalPrincipalRecebidas("") is compared with the group's
                        ' Valor_Prc.
                        sbSql.Append("   AND " & TotalPrincipalRecebidas("") & " = " & .Fields("Valor_Prc").Value.ToString.Replace(",", "."))

                        If String.IsNullOrEmpty(.Fields("DataSegJuros_Prc").Value & "") Then
                            sbSql.Append("   AND DataSegJuros_rec IS NULL ")
                        Else
                            sbSql.Append("   AND DataSegJuros_rec = '" & Format(.Fields("DataSegJuros_Prc").Value, "MM/dd/yyyy") & "' ")
                        End If
                        ' The missing-percentage case follows the same pattern as the date: IS
                        ' NULL when the field is empty, and a numeric comparison with a decimal
                        ' point otherwise.
                        If String.IsNullOrEmpty(.Fields("PorcSegJuros_Prc").Value & "") Then
                            sbSql.Append("   AND PorcSegJuros_rec IS NULL ")
                        Else
                            sbSql.Append("   AND PorcSegJuros_rec = " & .Fields("PorcSegJuros_Prc").Value.ToString.Replace(",", ".") & " ")
                        End If

                        sbSql.Append("   AND CarenciaAtraso_rec              = " & .Fields("CarenciaAtraso_Prc").Value)
                        sbSql.Append("   AND CarenciaAtrasoCorrecao_rec      = " & .Fields("CarenciaAtrasoCorrecao_prc").Value)
                        sbSql.Append("   AND CobrarJurosProRata_rec          = " & .Fields("CobrarJurosProRata_Prc").Value)
                        sbSql.Append("   AND CobrarJurosProRataPrimeiroMes_rec = " & IIf(.Fields("CobrarJurosProRataPrimeiroMes_Prc").Value, 1, 0))

                        rec.ExecuteSql(sbSql.ToString)

                    End If

                    ' The number rises after both type blocks for every row, including rows whose
                    ' Tipo is none of 1, 2 or 3. Such a row uses up a number without writing
                    ' anything.
                    gp = gp + 1
                    .MoveNext()
                End While


                ' *************************************************
                ' Atualiza VendasLogParc e VendRecLogParc
                ' *************************************************

                rsQtd = BuscaQtdParc(empresa, obra, numVenda)

                ' This second pass reads the same recordset from wherever the cursor now stands.
                ' For each row it passes the company, project, sale and GrupoParc_Prc to the two
                ' update helpers, together with QtdeParc from rsQtd. rsQtd is never moved inside
                ' this loop, so every call gets the value from its current row.
                While Not .EOF
                    AtualizaVendasLogParcPorChave(.Fields("Empresa_Prc").Value, .Fields("Obra_Prc").Value,
                                       .Fields("NumVend_Prc").Value, .Fields("GrupoParc_Prc").Value, rsQtd.Fields("QtdeParc").Value)

                    AtualizaVendRecLogParcPorChave(.Fields("Empresa_Prc").Value, .Fields("Obra_Prc").Value,
                                       .Fields("NumVend_Prc").Value, .Fields("GrupoParc_Prc").Value, rsQtd.Fields("QtdeParc").Value)


                    .MoveNext()
                End While

            End With

        Catch ex As Exception
            ' The exception is rethrown unchanged, which keeps its original stack trace. This
            ' method opens no transaction and rolls nothing back, so any statements that ran
            ' before the error are not undone here.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Convert.ToString gives an empty string for Nothing or DBNull. Each single quote is then
    ''' doubled so the value can sit inside '...' in the SQL text, for example A'B becomes A''B.
    ''' </summary>
    Private Shared Function TextoSqlLogParc(valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

End Class
