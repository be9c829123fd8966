' Checks, before payment, that tax-type payment-process installments are linked to a tribute whose
' status is not pending. A log-header builder supports that check, as does a parser that turns a
' comma-separated, optionally quoted key list into escaped SQL string literals. The same parser
' feeds the advanced-filter builder, which reads a user's saved filter JSON from ConfigLayoutTela
' and turns it into a WHERE fragment for process queries. The remaining members record an internal
' comment on a process when an installment changes emission state, and set bank and account on the
' cash records tied to a process. Each method creates its own data-access objects and keeps its
' working state in locals.
Imports UAU.Api.Client.Core
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports UAU.Helpers
Imports UAU.Api.Client.Core.Enumeration
Imports UAU.Api.Client.Core.[Interface]
Imports UAU.Api.Client.Core.Helpers

Partial Public Class GerFinanceiro
#Region "Método Aprovou Vinculação de Processo de Pagamento a Um Tributo"

    ''' <summary>
    ''' Receives keys in the form Num-Obra-Empresa-Parcela, each quoted and comma-separated. Returns
    ''' Sucesso True when no selected installment needs a tribute, or when every one that does is
    ''' linked to a tribute not in status 0. On any failure Sucesso stays False; blnAlerta only
    ''' decides whether the text is also attached as a message, while strMsgLog is handed back by
    ''' reference either way.
    ''' </summary>
    Public Function AprovouVincProcTributo(ByVal strChave As String, Optional blnAlerta As Boolean = True, Optional ByRef strMsgLog As String = "") As ResultadoExecucao
        Dim objGeneric As DAL.SqlClientEntity = New DAL.SqlClientEntity()
        Dim rsDetProc As UAUADODB.Recordset = New RecordsetClass
        Dim rsTrib As UAUADODB.Recordset = New RecordsetClass
        Dim rsTriProc As UAUADODB.Recordset = New RecordsetClass
        Dim blnSoTributo As Boolean
        Dim strSQL As String
        Dim strClausImp As String
        Dim intItensVin As Integer
        Dim strStatusTrib As String
        Dim strGrupoProcAnt As String
        Dim blnImp As Boolean
        Dim strMsgLogR As String = ""
        Dim blnTemImposto As Boolean

        Dim rtn As New ResultadoExecucao
        Try
            ' Starting as failure means every early Return below reports failure unless it sets
            ' Sucesso itself.
            rtn.Sucesso = False

            'CARREGADO PROCESSOS DE PAGAMENTO A UM TRIBUTO
            strSQL = "SELECT banContParc_Proc, tipopagParc_Proc, Empresa_Proc, Num_Proc, " &
                     "NumParc_Proc, Obra_Proc " &
                     "FROM Parc_Proc " &
                     "WHERE (CAST(Num_Proc AS VARCHAR) + '-' + Obra_Proc + '-' +CAST(Empresa_Proc AS VARCHAR) + '-' + CAST(NumParc_Proc AS VARCHAR)) IN (" & MontarListaLiteraisSql(strChave) & ")"
            ' First pass: loads every installment named in strChave so those whose payment form
            ' requires a tribute link can be picked out.
            rsDetProc = objGeneric.LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            strClausImp = ""
            blnSoTributo = False
            blnTemImposto = False
            'Monta Clausula 
            While Not rsDetProc.EOF
                ' An installment counts as a tax payment when VerificaFormaPgto returns "1" for
                ' its bank and payment type, except payment types 19 and 91; type 47 is handled in
                ' the next branch.
                If VerificaFormaPgto(Dbl(rsDetProc.Fields("BanContParc_Proc").Value), rsDetProc.Fields("TIPOPAGPARC_Proc").Value.ToString(), "") = "1" And rsDetProc.Fields("TIPOPAGPARC_Proc").Value.ToString() <> "19" And rsDetProc.Fields("TIPOPAGPARC_Proc").Value.ToString() <> "91" Then
                    blnTemImposto = True
                    ' Rebuilds the key in the same quoted, comma-terminated form the caller used,
                    ' doubling apostrophes in the obra code, so MontarListaLiteraisSql can parse
                    ' the list again in the next two queries; intItensVin counts these rows for
                    ' the later comparison.
                    strClausImp = strClausImp & "'" & Dbl(rsDetProc.Fields("Num_Proc").Value) & "-" & Replace(rsDetProc.Fields("obra_Proc").Value.ToString(), "'", "''") & "-" & Dbl(rsDetProc.Fields("Empresa_Proc").Value) & "-" & Dbl(rsDetProc.Fields("NumParc_Proc").Value) & "',"
                    intItensVin = intItensVin + 1
                ElseIf rsDetProc.Fields("TIPOPAGPARC_Proc").Value.ToString() = "47" Then
                    blnTemImposto = True
                    strClausImp = strClausImp & "'" & Dbl(rsDetProc.Fields("Num_Proc").Value) & "-" & Replace(rsDetProc.Fields("obra_Proc").Value.ToString(), "'", "''") & "-" & Dbl(rsDetProc.Fields("Empresa_Proc").Value) & "-" & Dbl(rsDetProc.Fields("NumParc_Proc").Value) & "',"
                    If blnImp = False Then
                        blnImp = True
                    End If
                End If
                rsDetProc.MoveNext()
            End While
            ' No installment needs a tribute, so the check passes without looking at links.
            If blnTemImposto = False Then
                rtn.Sucesso = True
                Return rtn
            End If
            ' Drops the trailing comma left by the last key; the list cannot be empty here because
            ' blnTemImposto is only set together with an append.
            strClausImp = Left(strClausImp, Len(strClausImp) - 1)

            ' From here on only the filtered keys are checked; strChave is ByVal, so the caller's
            ' value is untouched.
            strChave = strClausImp

            'VERIFICA SE TODOS OS PROCESSOS ESTAO VINCULADOS A UM TRIBUTO
            strSQL = "SELECT BanContParc_Proc, TipopagParc_Proc, Empresa_Proc, Num_Proc, NumParc_Proc, Obra_Proc, Grupo_Proc, " &
                     "NumTri_Tvp, ChqNome_Proc " &
                     "FROM Parc_Proc " & "LEFT JOIN TributoVincProc " &
                         "ON Parc_Proc.Empresa_Proc = TributoVincProc.Empresa_Tvp " &
                         "AND Parc_Proc.obra_Proc = TributoVincProc.ObraProc_Tvp " &
                         "AND Parc_Proc.NumParc_Proc = TributoVincProc.NumParcProc_Tvp " &
                         "AND Parc_Proc.Num_Proc = TributoVincProc.NumProc_Tvp " &
                     "WHERE (CAST(Num_Proc AS VARCHAR) + '-' +Obra_Proc + '-' +CAST(Empresa_Proc AS VARCHAR) + '-' +CAST(NumParc_Proc AS VARCHAR)) IN (" & MontarListaLiteraisSql(strChave) & ") AND NumTri_tvp IS NULL"
            ' rsDetProc now holds the filtered installments that have no TributoVincProc row (LEFT
            ' JOIN with a NULL link number); it is read only to write the log when the count check
            ' fails.
            rsDetProc = objGeneric.LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            strSQL = "SELECT BanContParc_Proc, TipopagParc_Proc, Empresa_Proc, Num_Proc, NumParc_Proc, Obra_Proc, Grupo_Proc, " &
                     "NumTri_Tvp, ChqNome_Proc " &
                     "FROM Parc_Proc " & "INNER JOIN TributoVincProc " &
                         "ON (Parc_Proc.Empresa_Proc = TributoVincProc.Empresa_Tvp) " &
                         "AND (Parc_Proc.obra_Proc = TributoVincProc.ObraProc_Tvp) " &
                         "AND (Parc_Proc.NumParc_Proc = TributoVincProc.NumParcProc_Tvp) " &
                         "AND (Parc_Proc.Num_Proc = TributoVincProc.NumProc_Tvp) " &
                     "WHERE (CAST(Num_Proc AS VARCHAR) + '-' +Obra_Proc + '-' +CAST(Empresa_Proc AS VARCHAR) + '-' +CAST(NumParc_Proc AS VARCHAR)) IN (" & MontarListaLiteraisSql(strChave) & ") " &
                     "ORDER BY Grupo_Proc"
            ' rsTriProc holds the linked installments, one row per link, ordered by Grupo_Proc so
            ' rows of the same group come out next to each other for the group test below.
            rsTriProc = objGeneric.LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            If blnImp Then
                ' When any type 47 row was present, the expected count becomes the linked count,
                ' so the comparison on the next line matches and the batch goes straight to the
                ' status checks.
                intItensVin = rsTriProc.RecordCount   'PEGA SOMENTE QUANTIDADE EMITENTE PRA IMPOSTO E RESTO PARA TRIBUTOS
            End If
            ' Example: three counted installments with two link rows give 2 <> 3, so each unlinked
            ' installment is logged and the call fails.
            If rsTriProc.RecordCount <> intItensVin Then  'QUER DIZER QUE EXISTE ALGUM PROCESSO NÃO VINCULADO
                ' Both branches log the same text per unlinked row; this one, taken when no links
                ' exist at all, ends each entry with one line break, the other with two.
                If rsTriProc.EOF Then
                    While Not rsDetProc.EOF

                        'O processo que está sendo enviado deve ser vinculado a um tributo. Não será possível efetuar o pagamento.
                        strMsgLogR = MontarCabLogProc(rsDetProc.Fields("Empresa_Proc").Value, rsDetProc.Fields("Obra_Proc").Value, rsDetProc.Fields("Num_Proc").Value, rsDetProc.Fields("NumParc_Proc").Value, rsDetProc.Fields("Grupo_Proc").Value & "") & "O processo que está sendo enviado deve ser vinculado a um tributo. Não será possível efetuar o pagamento."
                        ' Appends to whatever the caller passed in strMsgLog, so logs from several
                        ' calls can accumulate.
                        strMsgLog = strMsgLog & strMsgLogR & vbCrLf
                        rsDetProc.MoveNext()
                    End While
                Else
                    Do While Not rsDetProc.EOF

                        strMsgLogR = MontarCabLogProc(rsDetProc.Fields("Empresa_Proc").Value, rsDetProc.Fields("Obra_Proc").Value, rsDetProc.Fields("Num_Proc").Value, rsDetProc.Fields("NumParc_Proc").Value, rsDetProc.Fields("Grupo_Proc").Value & "") & "O processo que está sendo enviado deve ser vinculado a um tributo. Não será possível efetuar o pagamento." & vbCrLf
                        strMsgLog = strMsgLog & strMsgLogR & vbCrLf
                        rsDetProc.MoveNext()
                    Loop
                End If
                ' Without alert the message is not attached, but Sucesso is still False and
                ' strMsgLog still carries the text.
                If blnAlerta Then
                    rtn.Sucesso = False
                    rtn.AddMensagem(strMsgLog)
                End If
                Return rtn
            Else

                'VERIFICA SE OS TRIBUTOS VINCULADOS ESTÃO 
                strGrupoProcAnt = ""
                blnSoTributo = True
                While Not rsTriProc.EOF
                    ' The tribute status is looked up for every linked row, including rows that
                    ' the group test then skips.
                    strSQL = "SELECT Status_tri FROM Tributo WHERE Empresa_tri = " & rsTriProc.Fields("Empresa_Proc").Value & " AND Num_tri = " & rsTriProc.Fields("NumTri_Tvp").Value
                    strStatusTrib = objGeneric.LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc).Fields("Status_tri").Value
                    ' Only the first row of each non-empty group is checked: groups A, A, B check
                    ' rows 1 and 3. Each row with an empty group is checked and clears
                    ' strGrupoProcAnt, so an A after a blank row starts a new group again.
                    If Trim(rsTriProc.Fields("Grupo_Proc").Value & "") <> "" Then
                        If strGrupoProcAnt <> rsTriProc.Fields("Grupo_Proc").Value Then
                            strGrupoProcAnt = rsTriProc.Fields("Grupo_Proc").Value
                            blnSoTributo = True
                        Else
                            blnSoTributo = False
                        End If
                    Else
                        strGrupoProcAnt = ""
                        blnSoTributo = True
                    End If
                    If blnSoTributo Then  'É UM TRIBUTO
                        'PEGA O NUM DO TRIBUTO
                        If Dbl(rsTriProc.Fields("NumTri_Tvp").Value) = 0 Then 'PROCESSO SEM TRIBUTO VINCULADO
                            ' Unlike the count-failure path, this assignment replaces strMsgLog
                            ' instead of appending to it.
                            strMsgLog = MontarCabLogProc(rsTriProc.Fields("Empresa_Proc").Value, rsTriProc.Fields("Obra_Proc").Value, rsTriProc.Fields("Num_Proc").Value, rsTriProc.Fields("NumParc_Proc").Value, rsTriProc.Fields("Grupo_Proc").Value & "") & "Existe(m) processo(s) do tipo Tributo que não esta(ão) vinculado(s) a um Tributo." & vbCrLf
                            If blnAlerta Then
                                rtn.Sucesso = False
                                rtn.AddMensagem(strMsgLog)
                            End If
                            Return rtn
                        End If
                        ' Status 0 is reported as pending; the first pending tribute ends the loop
                        ' with failure, so later groups are not examined.
                        If strStatusTrib = 0 Then
                            strMsgLog = MontarCabLogProc(rsTriProc.Fields("Empresa_Proc").Value, rsTriProc.Fields("Obra_Proc").Value, rsTriProc.Fields("Num_Proc").Value, rsTriProc.Fields("NumParc_Proc").Value, rsTriProc.Fields("Grupo_Proc").Value & "") & "O Tributo (" & rsTriProc.Fields("NumTri_Tvp").Value & ") vinculado a algum(ns) processo(s) que esta(ão) sendo enviado(s), encontra-se com status (0-Pendente)." & vbCrLf
                            If blnAlerta Then
                                rtn.Sucesso = False
                                rtn.AddMensagem(strMsgLog)
                            End If
                            Return rtn
                        End If
                    End If
                    rsTriProc.MoveNext()
                End While
                ' Reaching here means every checked tribute was linked and not pending.
                rsTriProc = Nothing
            End If
            rtn.Sucesso = True
            Return rtn
        Catch ex As Exception
            ' Any exception from the queries or field conversions becomes a failure whose message
            ' is the exception text; strMsgLog is not updated on this path.
            rtn.Sucesso = False
            rtn.AddMensagem(ex.Message)
            Return rtn
        End Try
    End Function

    ''' <summary>
    ''' Builds the tab-separated header that starts each log entry, with labelled Empresa, Obra,
    ''' Processo, Parcela and Grupo fields, each followed by a tab. Callers pass raw field values,
    ''' so the conversion to Long happens at the call site, outside this Try.
    ''' </summary>
    Public Function MontarCabLogProc(ByVal lngEmpProc As Long, ByVal strObraProc As String, ByVal lngNumProc As Long, ByVal lngNumParcProc As Long, ByVal strGrupoProc As String) As String
        Try
            MontarCabLogProc = "Empresa  : " & lngEmpProc.ToString() & vbTab & "Obra     : " & strObraProc & vbTab & "Processo : " & lngNumProc.ToString() & vbTab &
                               "Parcela  : " & lngNumParcProc.ToString() & vbTab & "Grupo    : " & strGrupoProc & vbTab
        Catch ex As Exception
            MontarCabLogProc = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Splits a list on commas and returns the items as SQL string literals joined by commas.
    ''' Inside single quotes, commas and spaces are kept and a doubled quote stands for one quote;
    ''' outside quotes, whitespace is dropped even inside an item. Each item is re-escaped and
    ''' re-quoted. Example: 'A''B-1', 4 X gives 'A''B-1','4X'.
    ''' </summary>
    Private Function MontarListaLiteraisSql(ByVal strLista As String) As String
        Dim lstItens As New List(Of String)
        Dim sbItem As New StringBuilder
        Dim blnAspas As Boolean = False
        ' blnTemItem marks that an item has started, so empty segments between commas are skipped,
        ' while a quoted empty item '' still yields ''.
        Dim blnTemItem As Boolean = False
        Dim i As Integer = 0
        ' Null is treated as empty, which returns an empty string.
        If strLista Is Nothing Then strLista = ""
        While i < strLista.Length
            Dim c As Char = strLista(i)
            If blnAspas Then
                If c = "'"c Then
                    ' A quote followed by another quote is an escaped apostrophe; the extra
                    ' increment skips the second one.
                    If i + 1 < strLista.Length AndAlso strLista(i + 1) = "'"c Then
                        sbItem.Append("'"c)
                        i += 1
                    Else
                        ' A lone quote ends the quoted run, and text after it up to the next comma
                        ' joins the same item; a quote never closed keeps the rest of the input in
                        ' one item.
                        blnAspas = False
                    End If
                Else
                    sbItem.Append(c)
                End If
            ElseIf c = "'"c Then
                blnAspas = True
                blnTemItem = True
            ElseIf c = ","c Then
                If blnTemItem Then lstItens.Add("'" & sbItem.ToString().Replace("'", "''") & "'")
                sbItem.Clear()
                blnTemItem = False
            ElseIf Not Char.IsWhiteSpace(c) Then
                sbItem.Append(c)
                blnTemItem = True
            End If
            i += 1
        End While
        ' Adds the last item, which has no trailing comma to trigger the add above.
        If blnTemItem Then lstItens.Add("'" & sbItem.ToString().Replace("'", "''") & "'")
        Return String.Join(",", lstItens)
    End Function

    ''' <summary>
    ''' Records an internal comment on the process, keyed by "PROCESSO &lt;process&gt;-&lt;obra&gt;"
    ''' in upper case, then refreshes the comment links for that key. bytTipo picks the heading: 0
    ''' confirmed for emission (marked as via API when blnApi is set), 1 emitted, 2 to 4 reversals.
    ''' Any other value leaves the heading empty, so the text starts with a line break.
    ''' </summary>
    Public Function MontaComentarioProcessoPgto(ByVal lngEmpresa As Long, ByVal strObra As String, ByVal lngProcesso As Long, ByVal lngParcela As Long, ByVal bytTipo As Byte, ByVal strTipoEmissao As String, ByVal dblValorParc As Double, ByVal usuario As String, ByVal blnApi As Boolean) As ResultadoExecucao

        Dim objAnexo As GerAnexo = New GerAnexo()
        Dim strComentario, strSql As String
        Dim rtn As New ResultadoExecucao
        Dim objGeneric As DAL.SqlClientEntity = New DAL.SqlClientEntity()

        Try
            strComentario = ""
            rtn.Sucesso = False
            Select Case bytTipo
                Case 0 'Confirmar para Enviar:
                    strComentario = "Parcela confirmada para Emissão" & IIf(blnApi, " via API:", ":")
                Case 1 'Emissão
                    strComentario = "Parcela Emitida:"
                Case 2
                    strComentario = "Foi realizada a volta do processo/parcela emitido:"
                Case 3
                    strComentario = "O estorno de contas pagas voltou o processo/parcela para contas a pagar:"
                Case 4
                    strComentario = "Foi realizada a volta do processo/parcela emitido para contas a pagar:"
            End Select

            ' The value uses the "N" format and Now the current culture, so the text follows the
            ' server's locale; Now is read again for the comment date, so the two can differ
            ' slightly.
            strComentario = strComentario &
                            vbCrLf & "Parcela nº: " & lngParcela &
                            vbCrLf & "Tipo de emissão: " & strTipoEmissao &
                            vbCrLf & "Valor: " & dblValorParc.ToString("N") &
                            vbCrLf & "Data: " & Now &
                            vbCrLf & "Usuário: " & usuario

            'INSERE COMENTARIO
            objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROCESSO " & lngProcesso & "-" & strObra),
                                        strComentario, Now, usuario, lngEmpresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            'ATUALIZA VINCULO
            objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROCESSO " & lngProcesso & "-" & strObra),
                                           lngEmpresa, True)

            rtn.Sucesso = True
            Return rtn

        Catch ex As Exception
            ' Failure is reported only through Sucesso; no message is added to rtn.
            rtn.Sucesso = False
            Return rtn
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Sets Banco_Cx and Conta_cx on every type 'C' CaixaObra row that CaixaProc links to the given
    ''' process in that company and obra. Exceptions are rethrown to the caller unchanged.
    ''' </summary>
    Public Sub AtualizarBancoContaCaixaObra(empresa As Integer, obra As String, numProcesso As Integer, banco As String, conta As String)

        Try

            Dim objCaxObr As New Repositorio.CaixaObra
            Dim strSQL As New StringBuilder()
            With strSQL
                .AppendLine("   UPDATE CaixaObra")
                ' An empty or Nothing bank or account writes SQL NULL instead of an empty literal;
                ' otherwise apostrophes are doubled inside the quotes.
                .Append("       SET  Banco_Cx =  ").Append(IIf(String.IsNullOrEmpty(banco), "NULL", "'" & Replace(banco, "'", "''") & "'")).AppendLine(", ")
                .Append("       Conta_cx = ").Append(IIf(String.IsNullOrEmpty(conta), "NULL", "'" & Replace(conta, "'", "''") & "'")).AppendLine()
                .AppendLine("   FROM CaixaObra")
                .AppendLine("   INNER JOIN CaixaProc  ")
                .AppendLine("       ON Num_Cx = NumCx_CxProc ")
                .Append("       WHERE Empresa_Cx = ").AppendLine(empresa)
                .Append("           AND CodObr_Cx = '").Append(Replace(obra, "'", "''")).AppendLine("'")
                .Append("           AND NumProc_CxProc = ").AppendLine(numProcesso)
                .AppendLine("       AND Tipo_cx = 'C'")
            End With
            ' The rows affected are not checked, so a process without matching cash records
            ' completes silently.
            objCaxObr.ExecuteSql(strSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch exE As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a WHERE fragment built from the advanced process filter the user saved as JSON in
    ''' ConfigLayoutTela, or an empty string when the user has none. The caller appends it to a
    ''' query that has no WHERE yet and that exposes the columns named here, including
    ''' Dados_Proc.TipoDoc_Proc.
    ''' </summary>
    Public Function GerarConsultaFiltroAvancadoProcessos(usrUAU As String) As String
        Dim cxLyt As New ConfigLayoutTela
        Dim strSQL As New StringBuilder
        Dim rsTela As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim objFiltro As FiltroAvancadoProcessosDTO
        Dim strWhere As New StringBuilder
        Dim lstCond As New List(Of String)
        Dim strConsulta As String
        Try
            strSQL.Append(String.Format("SELECT * FROM ConfigLayoutTela WHERE CodTela_CfgLt = 'FiltroProcessosViewModel' " &
                                        " AND UsrConfig_CfgLt = '{0}'", Replace(usrUAU, "'", "''")))
            rsTela = cxLyt.LoadSqlRecordset(strSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            strWhere.Append("")

            ' The first condition gets WHERE and each later one AND. Example: only DvqDiaSim set
            ' plus Banco 5 gives "WHERE Conf_Proc LIKE 'D%' AND banContParc_proc = 5 ".
            Dim strConcatena As String = "WHERE"
            ' Only the first saved row is used; Modelo_CfgLt holds the filter as JSON, and a
            ' deserialization error propagates through the rethrowing Catch.
            If (Not rsTela.EOF AndAlso rsTela.RecordCount > 0) Then
                rsTela.MoveFirst()
                objFiltro = Newtonsoft.Json.JsonConvert.DeserializeObject(Of FiltroAvancadoProcessosDTO)(rsTela.Fields("Modelo_CfgLt").Value)

                ' Each Sim/Nao pair works alike: both set adds a condition that matches any row
                ' with a non-null Conf_Proc, one set restricts to that side, neither adds nothing.
                ' D is tested as a prefix, V anywhere and Q as a suffix.
                If (objFiltro.DvqDiaSim And objFiltro.DvqDiaNao) Then
                    strWhere.Append(String.Format("{0} ( Conf_Proc LIKE 'D%' OR Conf_Proc NOT LIKE 'D%') ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.DvqDiaSim And objFiltro.DvqDiaNao = False) Then
                    strWhere.Append(String.Format("{0} Conf_Proc LIKE 'D%' ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.DvqDiaSim = False And objFiltro.DvqDiaNao) Then
                    strWhere.Append(String.Format("{0} Conf_Proc NOT LIKE 'D%' ", strConcatena))
                    strConcatena = "AND"
                End If

                If (objFiltro.DvqValorSim And objFiltro.DvqValorNao) Then
                    strWhere.Append(String.Format("{0} ( Conf_Proc LIKE '%V%' OR Conf_Proc NOT LIKE '%V%') ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.DvqValorSim And objFiltro.DvqValorNao = False) Then
                    strWhere.Append(String.Format("{0} Conf_Proc LIKE '%V%' ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.DvqValorSim = False And objFiltro.DvqValorNao) Then
                    strWhere.Append(String.Format("{0} Conf_Proc NOT LIKE '%V%' ", strConcatena))
                    strConcatena = "AND"
                End If

                If (objFiltro.DvqQuantidadeSim And objFiltro.DvqQuantidadeNao) Then
                    strWhere.Append(String.Format("{0} ( Conf_Proc LIKE '%Q' OR Conf_Proc NOT LIKE '%Q') ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.DvqQuantidadeSim And objFiltro.DvqQuantidadeNao = False) Then
                    strWhere.Append(String.Format("{0} Conf_Proc LIKE '%Q' ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.DvqQuantidadeSim = False And objFiltro.DvqQuantidadeNao) Then
                    strWhere.Append(String.Format("{0} Conf_Proc NOT LIKE '%Q' ", strConcatena))
                    strConcatena = "AND"
                End If

                ' The bank filter applies only when a bank is set and above zero.
                If (Not String.IsNullOrEmpty(objFiltro.Banco) And objFiltro.Banco > 0) Then
                    strWhere.Append(String.Format("{0} banContParc_proc = {1} ", strConcatena, objFiltro.Banco))
                    strConcatena = "AND"
                End If

                If (Not String.IsNullOrEmpty(objFiltro.TipoEmissao)) Then
                    ' These three lists are split on plain commas and each piece is quoted as it
                    ' stands, keeping spaces, so "1, 2" gives '1',' 2'. Origem and Prioridade
                    ' below go through MontarListaLiteraisSql instead, which honours quotes and
                    ' drops whitespace.
                    Dim objArrTpEmissao As String() = objFiltro.TipoEmissao.Split(",")
                    For Each _objTpEmissao As String In objArrTpEmissao
                        _objTpEmissao = String.Format("'{0}'", Replace(_objTpEmissao, "'", "''"))
                        lstCond.Add(_objTpEmissao)
                    Next

                    strWhere.Append(String.Format("{0} TipoChq_Proc IN ({1}) ", strConcatena, Join(lstCond.ToArray, ",")))
                    ' lstCond is shared by the three list filters, so it is cleared after each
                    ' use.
                    lstCond.Clear()
                    strConcatena = "AND"
                End If

                If (Not String.IsNullOrEmpty(objFiltro.FormaPagamento)) Then
                    Dim objArrFormaPagamento As String() = objFiltro.FormaPagamento.Split(",")
                    For Each _objFormaPagamento As String In objArrFormaPagamento
                        _objFormaPagamento = String.Format("'{0}'", Replace(_objFormaPagamento, "'", "''"))
                        lstCond.Add(_objFormaPagamento)
                    Next

                    strWhere.Append(String.Format("{0} tipopagParc_proc IN ({1}) ", strConcatena, Join(lstCond.ToArray, ",")))
                    lstCond.Clear()
                    strConcatena = "AND"
                End If

                If (Not String.IsNullOrEmpty(objFiltro.TipoPagamento)) Then
                    Dim objArrStatusBoleto As String() = objFiltro.TipoPagamento.Split(",")
                    For Each _objStBoleto As String In objArrStatusBoleto
                        _objStBoleto = String.Format("'{0}'", Replace(_objStBoleto, "'", "''"))
                        lstCond.Add(_objStBoleto)
                    Next

                    strWhere.Append(String.Format("{0} StatusBoleto_Proc IN ({1}) ", strConcatena, Join(lstCond.ToArray, ",")))
                    lstCond.Clear()
                    strConcatena = "AND"
                End If

                If (Not String.IsNullOrEmpty(objFiltro.Origem)) Then
                    strWhere.Append(String.Format("{0} Dados_Proc.TipoDoc_Proc  IN ({1}) ", strConcatena, MontarListaLiteraisSql(objFiltro.Origem)))
                    strConcatena = "AND"
                End If

                If (Not String.IsNullOrEmpty(objFiltro.Prioridade)) Then
                    strWhere.Append(String.Format("{0} PrioParc_Proc  IN ({1}) ", strConcatena, MontarListaLiteraisSql(objFiltro.Prioridade)))
                    strConcatena = "AND"
                End If

                ' Zero or less means no bound on that side; FormatarValorMoedaBD formats the
                ' amount for the SQL literal.
                If (objFiltro.ValorEntreInicial > 0) Then
                    strWhere.Append(String.Format("{0} ValorParc_Proc >= {1} ", strConcatena, MetodosGerais.FormatarValorMoedaBD(objFiltro.ValorEntreInicial)))
                    strConcatena = "AND"
                End If

                If (objFiltro.ValorEntreFinal > 0) Then
                    strWhere.Append(String.Format("{0} ValorParc_Proc <= {1} ", strConcatena, MetodosGerais.FormatarValorMoedaBD(objFiltro.ValorEntreFinal)))
                    strConcatena = "AND"
                End If

                ' Both flags together match every row, because the two halves cover present codes
                ' and empty-or-NULL codes; the same holds for the Pix and fiscal-document pairs
                ' below.
                If (objFiltro.CodigoBarrasSim And objFiltro.CodigoBarrasNao) Then
                    strWhere.Append(String.Format("{0} ((CodigoBarra_Proc Is Not NULL And CodigoBarra_Proc <> '') OR (CodigoBarra_Proc Is NULL OR CodigoBarra_Proc = '')) ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.CodigoBarrasSim And objFiltro.CodigoBarrasNao = False) Then
                    strWhere.Append(String.Format("{0} CodigoBarra_Proc Is Not NULL And CodigoBarra_Proc <> '' ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.CodigoBarrasSim = False And objFiltro.CodigoBarrasNao) Then
                    strWhere.Append(String.Format("{0} ( CodigoBarra_Proc Is NULL OR CodigoBarra_Proc = '') ", strConcatena))
                    strConcatena = "AND"
                End If

                If (objFiltro.CopiaColaSim And objFiltro.CopiaColaNao) Then
                    strWhere.Append(String.Format("{0} ((PixCopiaCola_Proc IS NOT NULL AND PixCopiaCola_Proc <> '') OR (PixCopiaCola_Proc IS NULL OR PixCopiaCola_Proc = '')) ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.CopiaColaSim And objFiltro.CopiaColaNao = False) Then
                    strWhere.Append(String.Format("{0} PixCopiaCola_Proc IS NOT NULL AND PixCopiaCola_Proc <> '' ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.CopiaColaSim = False And objFiltro.CopiaColaNao) Then
                    strWhere.Append(String.Format("{0} ( PixCopiaCola_Proc IS NULL OR PixCopiaCola_Proc = '') ", strConcatena))
                    strConcatena = "AND"
                End If


                If (objFiltro.NotaFiscalSim And objFiltro.NotaFiscalNao) Then
                    strWhere.Append(String.Format("{0} ((DocFiscal_Proc IS NOT NULL AND DocFiscal_Proc <> '') OR (DocFiscal_Proc IS NULL OR DocFiscal_Proc = '')) ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.NotaFiscalSim And objFiltro.NotaFiscalNao = False) Then
                    strWhere.Append(String.Format("{0} DocFiscal_Proc IS NOT NULL AND DocFiscal_Proc <> '' ", strConcatena))
                    strConcatena = "AND"
                ElseIf (objFiltro.NotaFiscalSim = False And objFiltro.NotaFiscalNao) Then
                    strWhere.Append(String.Format("{0} ( DocFiscal_Proc IS NULL OR DocFiscal_Proc = '') ", strConcatena))
                    strConcatena = "AND"
                End If

            End If
            ' Still empty when no configuration row exists or no filter in it is active.
            strConsulta = strWhere.ToString

        Catch ex As Exception
            Throw
        End Try

        Return strConsulta
    End Function

End Class
