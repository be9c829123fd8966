' Undoes the side effects of deleting a payment process after delivery follow-up. It records a
' deletion event, detaches every instalment from its linked tax, removes pending delivery history
' rows and marks linked measurement instalments with status 3. AcoesExclusaoProcessoAcompEntrega
' drives the sequence, and ExcluirVincProcTributoParc in turn calls AtualizaVITRIB to take the
' instalment's net value back out of the tax totals. Each method builds its own SqlClientEntity
' and sends statements one at a time. Some values go in as named parameters; others are formatted
' straight into the SQL text, with quotes doubled first in text values. Every Catch only rethrows,
' so the first failing statement stops the remaining steps, and these methods do not undo
' statements already sent.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Returns an empty string on every path that does not throw, so callers learn of failures only
    ''' through exceptions.
    ''' </summary>
    Private Function AcoesExclusaoProcessoAcompEntrega(dadosProcParc As Dados_Proc, ByVal descLocal As String, ByVal usuario As String) As String
        Try

            Dim Obra_procEventos As String = String.Empty
            Dim sSql As New StringBuilder
            Dim HistoricoEvento As String = String.Empty
            Dim Eventos As New GerEventos
            Dim lstVariaveis As New ListDictionary
            Dim empresa_proc As Integer
            Dim obra_Proc As String = String.Empty
            Dim Num_Proc As Integer
            Dim NumParc_proc As Integer
            Dim rsDados As UAUADODB.Recordset
            Dim rsMedicao As UAUADODB.Recordset
            Dim objSql As New SqlClientEntity

            empresa_proc = dadosProcParc.GetColumn("Empresa_Proc")
            obra_Proc = dadosProcParc.GetColumn("Obra_proc")
            Num_Proc = dadosProcParc.GetColumn("Num_Proc")
            NumParc_proc = CType(dadosProcParc.GetColumn("NumParc_Proc"), Integer)
            ' The event key joins company, process and work: company 1, process 250 and work
            ' "OB01" give "1-Proc:250-OB01". The instalment number is not part of the key and
            ' appears only in the description.
            Obra_procEventos = CStr(empresa_proc) & "-Proc:" & CStr(Num_Proc) & "-" & obra_Proc

            HistoricoEvento = PreencheDescricaoEvento(empresa_proc, obra_Proc, Num_Proc, NumParc_proc)

            ' The deletion event is inserted before any data is changed. It is dated today with
            ' the current time and carries the "Processo" category and the caller's location text.
            Eventos.InserirEventos(New EventosInfo(Obra_procEventos, "Processo", System.DateTime.Today,
                    System.DateTime.Now, "Exclusão", usuario,
                    descLocal, HistoricoEvento))

            ' These three values go in as named parameters, and the query text holds only each
            ' parameter's Name, so the work code needs no quote escaping here.
            lstVariaveis.Add(_Parc_Proc.Parameters.Empresa_proc, empresa_proc)
            lstVariaveis.Add(_Parc_Proc.Parameters.Obra_Proc, obra_Proc)
            lstVariaveis.Add(_Parc_Proc.Parameters.Num_Proc, Num_Proc)

            ' All instalments of the process are read, not only the one in dadosProcParc, so every
            ' instalment loses its tax link. The inner join drops instalments whose header row is
            ' missing.
            sSql.Append(String.Format("SELECT pp.DtPagParc_Proc, pp.tipopagParc_Proc, pp.Num_Proc, pp.Obra_proc, pp.NumParc_Proc,
                        pp.banContParc_Proc,pp.Empresa_Proc, dp.TipoDoc_Proc, dp.IntExt_Proc, pp.BanContParc_proc, pp.Conta_Proc, pp.ProvParc_Proc
                        FROM PARC_PROC pp 
                        INNER JOIN Dados_Proc dp 
                           ON  pp.Empresa_proc = dp.Empresa_proc 
                           AND pp.Obra_Proc    = dp.Obra_Proc
                           AND pp.Num_Proc     = dp.Num_Proc 
                        WHERE pp.Num_proc = {0}
                        AND pp.Obra_proc = {1}
                        AND pp.Empresa_proc = {2}", _Parc_Proc.Parameters.Num_Proc.Name, _Parc_Proc.Parameters.Obra_Proc.Name, _Parc_Proc.Parameters.Empresa_proc.Name))

            rsDados = objSql.LoadSqlRecordset(sSql.ToString, lstVariaveis, CommandTypeEnum.adCmdText)

            ' On an empty result the guard skips MoveFirst and the loop below runs zero times.
            If Not rsDados.EOF Then
                rsDados.MoveFirst()
            End If

            Do Until rsDados.EOF

                ' Instalments without a tax link are left untouched, because that method exits
                ' when it finds no link.
                ExcluirVincProcTributoParc(empresa_proc, obra_Proc, Num_Proc, rsDados.Fields.Item("NumParc_Proc").Value, usuario)

                rsDados.MoveNext()
            Loop

            ' Only history rows that still lack a real delivery date and user are removed, and
            ' only for this process's purchase order.
            ExcluiHistDtEntregaVazios(empresa_proc, obra_Proc, dadosProcParc.GetColumn("OrdemCompra_Proc"), Num_Proc)

            ' A measurement code of 0 or less means the process is not tied to a contract
            ' measurement, so the status update is skipped.
            If Dbl(dadosProcParc.GetColumn("CodMed_Proc")) > 0 Then

                sSql.Clear()

                ' Values are formatted straight into the text. The contract goes through Dbl,
                ' while the measurement code is used as read.
                sSql.Append(String.Format("SELECT NumParc_proc FROM ParcProcMedicao
                              WHERE Empresa_proc = {0}
                                AND Contrato_proc = {1}
                                AND CodMed_Proc = {2}
                                AND Num_Proc = {3}",
                                                 empresa_proc, Dbl(dadosProcParc.GetColumn("Contrato_Proc")), dadosProcParc.GetColumn("CodMed_Proc"),
                                                 Num_Proc))

                rsMedicao = objSql.LoadSqlRecordset(sSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                Do Until rsMedicao.EOF
                    ' Each instalment of this process in the measurement gets status 3. The other
                    ' key values come from dadosProcParc, not from the recordset.
                    AtualizaStatusParcProcMedicao(empresa_proc, Num_Proc, rsMedicao.Fields.Item("NumParc_proc").Value, dadosProcParc.GetColumn("Contrato_Proc"),
                                                  dadosProcParc.GetColumn("CodMed_Proc"), 3)
                    rsMedicao.MoveNext()
                Loop

            End If

            Return ""

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Sets the status of one measurement instalment. All arguments are numeric and formatted as
    ''' digits, so no quoting is needed, and a key that matches no row changes nothing.
    ''' </summary>
    Public Sub AtualizaStatusParcProcMedicao(empresa As Short, processo As Integer, parcela As Integer, contrato As Integer, medicao As Integer, status As Byte)
        Try

            Dim objSql As New Text.StringBuilder

            Dim conmed As New SqlClientEntity

            objSql.Append(String.Format("UPDATE ParcProcMedicao SET Status_Proc = {0}
                          WHERE Empresa_Proc = {1}
                            AND Contrato_Proc = {2}
                            AND CodMed_Proc = {3}
                            AND Num_Proc = {4}
                            AND NumParc_Proc = {5}", status, empresa, contrato, medicao, processo, parcela))

            conmed.ExecuteSql(objSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Detaches one instalment from the tax it is grouped in, then lowers that tax's totals by the
    ''' instalment's value.
    ''' </summary>
    Public Sub ExcluirVincProcTributoParc(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer, ByVal usuario As String)
        Try

            Dim objSql As New Text.StringBuilder
            Dim rsDados As UAUADODB.Recordset
            Dim objeto As New SqlClientEntity
            Dim chaveProcParc As String = String.Empty
            Dim numTributo As String = String.Empty
            Dim sSql As New List(Of String)

            ' The work code is escaped once and reused in every statement and in the key, so the
            ' key built below is already a valid SQL literal.
            obra = Replace(obra, "'", "''")

            objSql.Append(String.Format("SELECT NumTri_tvp FROM TributoVincProc
                          WHERE ObraProc_tvp = '{0}'
                            AND NumProc_tvp = {1}
                            AND NumParcProc_tvp = {2}
                            AND Empresa_tvp = {3} ", obra, processo, parcela, empresa))

            rsDados = objeto.ExecuteSql(objSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            ' Only the first linked tax row is read. With no link the method exits before any
            ' statement runs, so AtualizaVITRIB is not called.
            If Not rsDados.EOF Then
                numTributo = rsDados.Fields.Item("NumTri_tvp").Value
            Else
                Exit Sub
            End If

            ' Builds a one-item list in the form AtualizaVITRIB expects inside IN (...). Work
            ' "OB01", process 250 and instalment 2 give 'OB01-250-2', plus a trailing comma that
            ' is removed further down.
            chaveProcParc = chaveProcParc & "'" & obra & "-" & processo & "-" & parcela & "'" & ","

            objSql.Clear()

            objSql.Append(String.Format("DELETE FROM TributoVincProc
                          WHERE Empresa_tvp = {0}
                            AND ObraProc_tvp = '{1}'
                            AND NumProc_tvp = {2}
                            AND NumParcProc_tvp = {3}", empresa, obra, processo, parcela))

            ' The three statements are queued and sent in this order: the link is deleted, the
            ' instalment's group is cleared, and the tax is set back to status 0.
            sSql.Add(objSql.ToString)

            objSql.Clear()

            objSql.Append(String.Format("UPDATE PARC_PROC SET Grupo_Proc = '' 
                          WHERE Empresa_Proc = {0}
                            AND Obra_Proc = '{1}'
                            AND Num_Proc = {2}
                            AND NumParc_Proc = {3}", empresa, obra, processo, parcela))

            sSql.Add(objSql.ToString)

            objSql.Clear()

            ' numTributo is a String read from the recordset and is formatted without quotes, so
            ' it must hold a number for this statement to run.
            objSql.Append(String.Format("UPDATE Tributo SET Status_tri = 0
              WHERE Empresa_tri = {0}
              And Num_tri = {1}", empresa, numTributo))

            sSql.Add(objSql.ToString)

            For Each sql As String In sSql
                objeto.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
            Next

            ' Drops the trailing comma, so 'OB01-250-2', becomes 'OB01-250-2'.
            chaveProcParc = Left(chaveProcParc, Len(chaveProcParc) - 1)

            ' Origin 1 subtracts. The Parc_Proc row still exists at this point, because only its
            ' group was cleared, so its net value can still be summed. The String numTributo
            ' converts implicitly to Integer under Option Strict Off.
            AtualizaVITRIB(1, numTributo, chaveProcParc, empresa, usuario)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Recalculates a tax's amounts from a list of instalment keys: origem 0 adds their net value
    ''' and origem 1 subtracts it. Any other origem does nothing after the first query. chave must
    ''' be a comma-separated list of quoted keys shaped work-process-instalment, because it is
    ''' pasted into IN (...) as is.
    ''' </summary>
    Public Sub AtualizaVITRIB(origem As Byte, numTributo As Integer, chave As String, empresa As Short, usuario As String)
        Try
            Dim objSql As New Text.StringBuilder
            Dim objeto As New SqlClientEntity
            Dim rsDados As UAUrecordset
            Dim rsTributo As UAUrecordset
            Dim identTributo As String = String.Empty
            Dim valorProcAdesao As Double
            Dim valorTotalTributo As Double
            Dim nominalTributo As String = String.Empty

            ' The user name is quoted in both UPDATE statements, so its quotes are doubled once
            ' here.
            usuario = Replace(usuario, "'", "''")

            ' Works as an existence check. The tax must have an EmpEncTributo row of the same
            ' type, otherwise BOF is true and nothing is changed.
            objSql.Append(String.Format("SELECT * FROM Tributo 
                         INNER JOIN EmpEncTributo ON EmpEncTributo.Empresa_EncTri = Tributo.Empresa_tri 
                         AND EmpEncTributo.NumTri_EncTri = Tributo.Num_tri AND EmpEncTributo.Tipo_EncTri = Tributo.Tipo_tri 
                       WHERE Tributo.Num_tri = {0}
                         AND Tributo.Empresa_tri = {1}", numTributo, empresa))

            rsDados = objeto.LoadSqlRecordset(objSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            objSql.Clear()

            If rsDados.BOF Then
                Exit Sub
            End If

            Select Case origem

                Case 0 ' Processo

                    objSql.Clear()

                    ' Both columns use the same net expression (value plus additions minus
                    ' discount) over the keyed instalments. The key is rebuilt in SQL by casting
                    ' process and instalment to text so it can be compared with the items in
                    ' chave.
                    objSql.Append(String.Format("SELECT (Sum(Parc_Proc.ValorParc_Proc+Parc_Proc.AcrescParc_Proc-Parc_Proc.descParc_Proc)) AS VLINSS
                                       ,(Sum(Parc_Proc.ValorParc_Proc+Parc_Proc.AcrescParc_Proc-Parc_Proc.descParc_Proc)) AS VLTOTAL
                                   FROM Parc_Proc 
                        INNER JOIN Dados_Proc
                           ON  (Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc) 
                           AND (Parc_Proc.Num_Proc = Dados_Proc.Num_Proc) 
                           AND (Parc_Proc.obra_proc = Dados_Proc.Obra_Proc)
                        WHERE Parc_Proc.Empresa_Proc = {0}
                           AND ([Parc_Proc].[Obra_Proc] ", empresa) & "+ '-' +
                           CAST([Parc_Proc].[Num_Proc] AS VARCHAR) + '-' +
                           CAST([Parc_Proc].[NumParc_Proc] As VARCHAR))
                           IN (" & chave & ")")
                    rsTributo = objeto.LoadSqlRecordset(objSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                    valorProcAdesao = Dbl(rsTributo.Fields.Item("VLINSS").Value)
                    valorTotalTributo = Dbl(rsTributo.Fields.Item("VLTOTAL").Value)

                    objSql.Clear()

                    objSql.Append(String.Format("Select ValTributo_tri, ValTotal_tri, COALESCE(Pessoas.nome_pes, tributo.Nominal_tri) As Nominal_tri, 
                                        Ident_tri 
                                   FROM Tributo
                                 LEFT JOIN Pessoas
                                     On Pessoas.cod_pes = Tributo.CodPes_tri
                                  WHERE Empresa_tri= {0}
                                    AND Num_tri = {1}", empresa, numTributo))

                    rsTributo = objeto.LoadSqlRecordset(objSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                    identTributo = Trim(rsTributo.Fields.Item("Ident_tri").Value & "")
                    nominalTributo = Trim(rsTributo.Fields.Item("Nominal_tri").Value & "")
                    ' The keyed sum is added to the tax's current amounts, so a tax of 300 plus
                    ' instalments worth 1020 becomes 1320.
                    valorProcAdesao = Dbl(rsTributo.Fields.Item("ValTributo_tri").Value) + valorProcAdesao
                    valorTotalTributo = Dbl(rsTributo.Fields.Item("ValTotal_tri").Value) + valorTotalTributo

                    ' Name and identifier are written back as read, with the name taken from
                    ' Pessoas when the person exists. Their quotes are doubled because both go
                    ' inside single quotes.
                    nominalTributo = Replace(nominalTributo, "'", "''")
                    identTributo = Replace(identTributo, "'", "''")

                    objSql.Clear()

                    ' Str always uses a period as the decimal separator, so the amounts stay valid
                    ' SQL under any regional settings. It also adds a leading space for
                    ' non-negative numbers.
                    objSql.Append(String.Format("UPDATE Tributo SET Nominal_tri = '{0}'
                                       , Ident_tri = '{1}'
                                       , ValTributo_tri =  {2}
                                       , ValTotal_tri = {3}
                                       , Status_tri = 0
                                       , UsrAlt_tri = '{4}'
                                       , DataAlt_tri = {5}
                                   WHERE Empresa_tri = {6}
                                     AND Num_tri = {7}", nominalTributo, identTributo, Str(Dbl(valorProcAdesao)), Str(Dbl(valorTotalTributo)), usuario, FormatarDataBD(Date.Now, True), empresa, numTributo))

                    objeto.ExecuteSql(objSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                Case 1 ' Parcela

                    objSql.Clear()

                    objSql.Append(String.Format("SELECT (SUM(ValorParc_Proc + AcrescParc_Proc - descParc_Proc)) AS ValPagar
                                      , (SUM(ValorParc_Proc + AcrescParc_Proc - descParc_Proc)) AS VLTOTAL 
                                   FROM Parc_Proc
                                  WHERE Empresa_Proc = {0}
                                    AND Obra_Proc ", empresa) & "+ '-' + CAST(Num_Proc AS VARCHAR) + '-' + CAST(NumParc_Proc AS VARCHAR) IN (" & chave & ")")

                    ' Only ValPagar is read, since VLTOTAL holds the same value.
                    valorTotalTributo = Dbl(objeto.LoadSqlRecordset(objSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc).Fields.Item("ValPagar").Value)

                    objSql.Clear()

                    objSql.Append(String.Format("SELECT ValTributo_tri, ValTotal_tri FROM Tributo
                                  WHERE Empresa_tri = {0}
                                    AND Num_tri = {1}", empresa, numTributo))

                    rsDados = objeto.LoadSqlRecordset(objSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                    ' Each amount is reduced by the instalment sum and floored at 0. ValTributo
                    ' 500, ValTotal 520 and a sum of 510 give 0 and 10.
                    valorProcAdesao = Dbl(rsDados.Fields.Item("ValTributo_tri").Value) - valorTotalTributo
                    If valorProcAdesao <= 0 Then valorProcAdesao = 0
                    valorTotalTributo = Dbl(rsDados.Fields.Item("ValTotal_tri").Value) - valorTotalTributo
                    If valorTotalTributo <= 0 Then valorTotalTributo = 0
                    objSql.Clear()

                    objSql.Append(String.Format("UPDATE Tributo SET ValTributo_tri = {0}
                                      , ValTotal_tri = {1}", Str(Dbl(valorProcAdesao)), Str(Dbl(valorTotalTributo))))
                    ' When either amount reaches 0, interest, correction and fine are also
                    ' cleared. In the example above ValTributo reached 0, so all three are zeroed.
                    If valorTotalTributo = 0 Or valorProcAdesao = 0 Then
                        objSql.AppendLine(", ValJuro_tri = 0
                                        , ValCorrecao_tri = 0
                                        , ValMulta_tri = 0")
                    End If
                    ' AppendLine after Append only adds line breaks between fragments, which SQL
                    ' ignores. The WHERE clause is in this last fragment, so it must always be
                    ' appended.
                    objSql.AppendLine(String.Format(", Status_tri = 0
                                     , UsrAlt_tri = '{0}'
                                     , DataAlt_tri = {1}
                               WHERE Empresa_tri = {2}
                                 AND Num_tri = {3}", usuario, FormatarDataBD(Date.Now, True), empresa, numTributo))
                    objeto.ExecuteSql(objSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            End Select

        Catch ex As Exception

            Throw

        End Try
    End Sub


    ''' <summary>
    ''' Removes pending delivery history entries, meaning those with no real delivery date and no
    ''' user, for one purchase order of the process.
    ''' </summary>
    Public Sub ExcluiHistDtEntregaVazios(empresa As Short, obra As String, ordemCompra As Integer, processo As String)
        Try

            Dim rs As UAUADODB.Recordset
            Dim objSql As New Text.StringBuilder
            Dim lst As New ListDictionary

            Dim objeto As New SqlClientEntity

            ' The same parameter list feeds the query and each DELETE, although the DELETE text
            ' references only three of the four parameters.
            lst.Add(_HistoricoDtEntrega.Parameters.Empresa_HDt, empresa)
            lst.Add(_HistoricoDtEntrega.Parameters.Obra_HDt, obra)
            lst.Add(_HistoricoDtEntrega.Parameters.NumOC_HDt, ordemCompra)
            lst.Add(_HistoricoDtEntrega.Parameters.NumProc_HDt, processo)


            objSql.Append(String.Format("SELECT Num_HDt AS NumeroHistEntrega
                           FROM HistoricoDtEntrega
                          WHERE Empresa_HDt = {0}
                            AND Obra_HDt = {1}
                            AND NumOC_HDt = {2}
                            AND NumProc_HDt = {3}
                            AND DataRealEnt_HDt Is NULL
                            AND UsrRealEnt_HDT Is NULL", _HistoricoDtEntrega.Parameters.Empresa_HDt.Name, _HistoricoDtEntrega.Parameters.Obra_HDt.Name, _HistoricoDtEntrega.Parameters.NumOC_HDt.Name, _HistoricoDtEntrega.Parameters.NumProc_HDt.Name))


            rs = objeto.LoadSqlRecordset(objSql.ToString, lst, CommandTypeEnum.adCmdStoredProc)

            Do Until rs.EOF

                objSql.Clear()

                ' Each row is deleted by its own Num_HDt, which goes into the text as a literal
                ' while company, work and order stay parameters. The DELETE has no process filter,
                ' so it removes every entry with that number in the order.
                objSql.Append(String.Format("DELETE HistoricoDtEntrega
                              WHERE Empresa_HDt = {0}
                                AND Obra_HDt = {1}
                                AND NumOC_HDt = {2}
                                AND Num_HDt = {3}", _HistoricoDtEntrega.Parameters.Empresa_HDt.Name, _HistoricoDtEntrega.Parameters.Obra_HDt.Name, _HistoricoDtEntrega.Parameters.NumOC_HDt.Name, rs.Fields.Item("NumeroHistEntrega").Value))

                objeto.ExecuteSql(objSql.ToString, lst, CommandTypeEnum.adCmdText, 0)

                rs.MoveNext()

            Loop


        Catch ex As Exception

            Throw

        End Try


    End Sub

End Class
