' Builds the list of payment-emission instalments (Parc_Proc rows still waiting for emission
' confirmation) that the logged-in user may approve, under five approval cases. The public entry
' point stores the user in a field, turns each case's hashtable of company/work pairs into a
' string, and sends each non-empty string to a case-specific query routine. Cases 1 and 2 use SQL
' filters only. Cases 3, 4 and 5 also load the approval structure and the approvals already
' recorded, then pick instalments in memory. Each routine returns a comma-separated string, and
' the public method joins these strings with commas.
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Comp.Aprovacao.Interfaces
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports UAUADODB
Namespace Aprovacao.Classes
<System.Runtime.InteropServices.ComVisible(False)>
Public Class AprovacaoPendenteEmissao
    Implements IGerTipoAprovacao

    ''' <summary>
    ''' User login shared by every query and filter routine below; only CriarListaAprovacaoPendente
    ''' sets it, so any private routine called before it would filter on an empty login.
    ''' </summary>
    Private usuarioLogado As String = String.Empty

    ''' <summary>
    ''' Interface overload that ignores the company/work list, filters, department and position and
    ''' delegates to the three-argument version. Any exception is rethrown unchanged.
    ''' </summary>
    Public Function CriarListaAprovacaoPendente(usrLogin As String, casosDeAprovacao As Hashtable, listaEmpresasObras As String, listaFiltros As String, departamento As String, cargo As String, tipoConsulta As EnTipoConsultaAprovacao) As String Implements IGerTipoAprovacao.CriarListaAprovacaoPendente
        Try
            Return CriarListaAprovacaoPendente(usrLogin, casosDeAprovacao, tipoConsulta)

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Visits cases 1 to 5 in order, each with the case-specific routine. Each non-empty result is
    ''' appended followed by a comma, so a case that finds nothing still leaves an empty entry that
    ''' RemoverItensVazios removes at the end. Entry formats differ by case: cases 1 and 2 produce
    ''' "empresa|obra|proc|parc|" and cases 3–5 produce whatever casoAprovacaoToString emits with a
    ''' "|" separator.
    ''' </summary>
    Public Function CriarListaAprovacaoPendente(usrLogin As String, casosDeAprovacao As Hashtable, tipoConsulta As EnTipoConsultaAprovacao) As String Implements IGerTipoAprovacao.CriarListaAprovacaoPendente
        Try
            Dim listaGeral As String = String.Empty
            Dim estruturaAprovEmpresa As New EstruturaAprovEmpresa()
            Dim listaEmpresasCasos As String = String.Empty

            ' Must be stored before any case routine runs, because they all read usuarioLogado
            ' instead of taking the login as a parameter.
            usuarioLogado = usrLogin

            If (Not IsDBNull(casosDeAprovacao)) Then

                ' Case 1 sends the company/work string straight into the SQL filter that excludes
                ' instalments this user has already approved.
                listaEmpresasCasos = estruturaAprovEmpresa.casoAprovacaoToString(CType(casosDeAprovacao.Item(CasoAprovacaoPendente.Caso1), Hashtable), "")

                If listaEmpresasCasos <> "" Then

                    listaGeral = listaGeral & ConsultarAprovacoesPendentesCaso1(listaEmpresasCasos) & ","

                End If

                ' Case 2 first narrows the pairs to those whose approval setup lists a department
                ' of this user, then reuses the case 1 query on them.
                listaEmpresasCasos = estruturaAprovEmpresa.casoAprovacaoToString(CType(casosDeAprovacao.Item(CasoAprovacaoPendente.Caso2), Hashtable), "")

                If listaEmpresasCasos <> "" Then

                    listaGeral = listaGeral & ConsultarAprovacoesPendentesCaso2(listaEmpresasCasos) & ","

                End If

                ' Case 3 decides by approval order within the user's department structure, using
                ' how many approvals each instalment already has.
                listaEmpresasCasos = estruturaAprovEmpresa.casoAprovacaoToString(CType(casosDeAprovacao.Item(CasoAprovacaoPendente.Caso3), Hashtable), "")

                If listaEmpresasCasos <> "" Then

                    listaGeral = listaGeral & ConsultarAprovacoesPendentesCaso3(listaEmpresasCasos) & ","

                End If

                ' Cases 4 and 5 share one routine that matches instalment values against approval
                ' value ranges; the case number changes only the final selection rule.
                listaEmpresasCasos = estruturaAprovEmpresa.casoAprovacaoToString(CType(casosDeAprovacao.Item(CasoAprovacaoPendente.Caso4), Hashtable), "")

                If listaEmpresasCasos <> "" Then

                    listaGeral = listaGeral & ConsultarAprovacoesPendentesPorFaixa(listaEmpresasCasos, CasoAprovacaoPendente.Caso4) & ","

                End If


                listaEmpresasCasos = estruturaAprovEmpresa.casoAprovacaoToString(CType(casosDeAprovacao.Item(CasoAprovacaoPendente.Caso5), Hashtable), "")

                If listaEmpresasCasos <> "" Then

                    listaGeral = listaGeral & ConsultarAprovacoesPendentesPorFaixa(listaEmpresasCasos, CasoAprovacaoPendente.Caso5) & ","

                End If
            End If

            ' Drops the empty entries left by cases that found nothing, and the comma after the last case.
            Return estruturaAprovEmpresa.RemoverItensVazios(listaGeral)

        Catch ex As Exception
            Throw
        End Try
    End Function



    ''' <summary>
    ''' Reads the repository's default view from its current position to EOF. It writes
    ''' "Empresa|Obra|Num|Parc|" for each row and joins the rows with commas. The trailing pipe on
    ''' every entry is kept and only the last comma is removed.
    ''' </summary>
    Private Function MontarListaEmpresaString(repEmissao As Repositorio.Parc_Proc) As String
        Try
            Dim result As String = String.Empty

            While Not repEmissao.DefaultView.EOF

                result = result & (repEmissao.GetColumn("Empresa_proc") & "|" & repEmissao.GetColumn("Obra_Proc") & "|" & repEmissao.GetColumn("Num_Proc") & "|" & repEmissao.GetColumn("NumParc_Proc") & "|,")
                repEmissao.DefaultView.MoveNext()

            End While

            If result.Trim <> "" Then
                ' Drops only the final comma. For rows (1,"A",10,2) and (1,"A",10,3) the text
                ' "1|A|10|2|,1|A|10|3|," becomes "1|A|10|2|,1|A|10|3|". With no rows the result
                ' stays empty.
                result = Mid(result, 1, Len(result) - 1)
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns instalments whose emission is not confirmed (ConfEmissao_Proc &lt;&gt; 1) in the
    ''' listed company/work pairs and that have no AprovEmissao row recorded by the logged user.
    ''' </summary>
    Private Function ConsultarAprovacoesPendentesCaso1(listaEmpresas As String) As String
        Try
            Dim sql As String = String.Empty
            Dim repEmissao As New Repositorio.Parc_Proc
            Dim result As String = String.Empty

            ' fn_ListEmpObr splits the comma list into Empresa/obra rows used in the join. Both
            ' values are placed inside SQL string literals, so single quotes are doubled before
            ' formatting. The ORDER BY keeps the output grouped by company, work, process and
            ' instalment.
            sql = String.Format("SELECT c.Empresa_proc, c.Obra_Proc, c.Num_Proc , c.NumParc_Proc " & _
                        "FROM Parc_Proc AS c " & _
                        "INNER JOIN dbo.fn_ListEmpObr('{0}', ',') AS EMP " & _
                        "ON C.Empresa_proc = EMP.Empresa " & _
                        "AND C.Obra_Proc = EMP.obra  " & _
                        "WHERE c.ConfEmissao_Proc <> 1 " & _
                        "AND NOT EXISTS(SELECT NULL " & _
                        "               FROM AprovEmissao AS ac " & _
                        "               WHERE ac.Empresa_apv = c.Empresa_proc " & _
                        "               AND ac.Obra_apv = c.Obra_Proc " & _
                        "               AND ac.NumProc_apv = c.Num_Proc " & _
                        "               AND ac.NumParc_apv = c.NumParc_Proc " & _
                        "               AND ac.Quem_apv = '{1}') " & _
                        "ORDER BY c.Empresa_proc, c.Obra_Proc, c.Num_Proc , c.NumParc_Proc", Replace(listaEmpresas, "'", "''"), Replace(usuarioLogado, "'", "''"))

            repEmissao.loadDefaultView(sql)
            result = MontarListaEmpresaString(repEmissao)

            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the company/work pairs where an approval setup of the emission/payment type is linked
    ''' to a department the user belongs to (via UsrLot). It then passes those pairs to the case 1
    ''' query, so the result has the same format as case 1.
    ''' </summary>
    Private Function ConsultarAprovacoesPendentesCaso2(listaEmpresasObras As String) As String
        Try
            Dim repAprovEmpresa As New Repositorio.AprovEmpresa
            Dim repUsrLot As New Repositorio.UsrLot
            Dim listaCodEmpObras As String = String.Empty
            Dim listaEmpObrasCaso1 As String = String.Empty
            Dim estruturaAprovEmpresa As New EstruturaAprovEmpresa


            With repAprovEmpresa
                .Query.AddResultColumn("Empresa_ApEmp")
                .Query.AddResultColumn("Empresa")
                .Query.AddResultColumn("Obra")

                ' The joins chain setup → setup departments → requested pairs → the user's
                ' department memberships. The join on UsrLot matches the membership department to
                ' the setup department code.
                .Joins.Add("AprovEmpDepartamento", JoinParameter.enumJoinType.InnerJoin)
                .Joins("AprovEmpDepartamento").Num_ApEmp.JoinColumn = "Num_ApEmpDep"
                .Joins.Add(String.Format("SELECT * FROM fn_ListEmpObr('{0}',',')" _
                                         , Replace(listaEmpresasObras, "'", "''")), "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").Empresa_ApEmp.JoinColumn = "Empresa"
                .Joins.Add("UsrLot", JoinParameter.enumJoinType.InnerJoin)
                .Joins("UsrLot").AddJoinCondition(.Joins("AprovEmpDepartamento"), Repositorio._AprovEmpDepartamento.Parameters.CodDep_ApEmpDep, Operand.Equal).JoinColumn = "Depto_ul"
                ' UseParameter = False embeds these values directly in the SQL text. That is why
                ' the login is wrapped in quotes and has its quotes doubled by hand.
                .Where.Tipo_ApEmp.Value = TipoAprovacaoPendente.TipoAprovacaoEmissaoPagamento
                .Where.Tipo_ApEmp.UseParameter = False

                repUsrLot.Where.User_ul.Value = "'" & Replace(usuarioLogado, "'", "''") & "'"
                repUsrLot.Where.User_ul.UseParameter = False

                ' The user filter belongs to the UsrLot repository but is added to the
                ' AprovEmpresa query, so it applies to the joined UsrLot table.
                .Query.AddWhereParemeter(repUsrLot.Where.User_ul)


                ' A setup applies to a pair when its work matches the pair's work. A setup with a
                ' null work applies company-wide, but only when no setup of the same type names
                ' that exact company/work. GROUP BY collapses the duplicate rows produced when a
                ' user has several departments.
                .loadDefaultView(.Query.GenerateSQL("AND") & _
                                 " AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra" _
                                 & vbCrLf & "OR (AprovEmpresa.Obra_ApEmp Is NULL " _
                                & vbCrLf & "AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)))) " & _
                    vbCrLf & "GROUP BY Empresa_ApEmp, Empresa, Obra ")

            End With

            Dim listaEmpObra As String = String.Empty
            While Not repAprovEmpresa.DefaultView.EOF
                ' Entries here are "empresa|obra" without a trailing pipe, which is the form
                ' fn_ListEmpObr receives in the case 1 query.
                listaEmpObra = repAprovEmpresa.GetColumn("empresa") & "|" & repAprovEmpresa.GetColumn("obra")
                listaCodEmpObras = listaCodEmpObras & listaEmpObra & ","
                repAprovEmpresa.DefaultView.MoveNext()
            End While

            If (listaCodEmpObras.Trim <> "") Then

                ' The trailing comma is removed before reuse. When no pair qualifies, the case 1
                ' query is skipped and an empty string is returned.
                listaCodEmpObras = Mid(listaCodEmpObras, 1, Len(listaCodEmpObras) - 1)
                listaEmpObrasCaso1 = ConsultarAprovacoesPendentesCaso1(listaCodEmpObras)
            End If

            Return listaEmpObrasCaso1


        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' The recordsets are declared outside the Try so the Finally block can close them on both
    ''' success and failure. Only pairs that have a department-based structure for the user move on.
    ''' The input list is then replaced by the pairs the structure really covers, and the pending
    ''' instalments are judged against the approvals already recorded on them.
    ''' </summary>
    Private Function ConsultarAprovacoesPendentesCaso3(listaEmpresas As String) As String
        Dim rsEstAprovCaso3 As Recordset = New Recordset
        Dim rsAprovacaoEmissao As Recordset = New Recordset
        Dim rsEMissoesPendentes As New Recordset
        Try
            Dim estruturaAprovEmpresa As New EstruturaAprovEmpresa
            Dim listaEstruturaAprovUsuario As Hashtable
            Dim listaAprovacaoEmpresa As Hashtable
            Dim listaEmissaoPendente As Hashtable
            Dim resultado As String = String.Empty

            ' The empty last argument is passed through to the structure query unchanged.
            rsEstAprovCaso3 = estruturaAprovEmpresa.ConsultaEstruturaAprovacaoPorDepartamentoEmpObra(usuarioLogado, listaEmpresas, TipoAprovacaoPendente.TipoAprovacaoEmissaoPagamento, "")
            If (rsEstAprovCaso3.RecordCount > 0) Then
                listaEstruturaAprovUsuario = estruturaAprovEmpresa.MontaListaEstruturaAprovacaoPorDepartamentoEmpObra(rsEstAprovCaso3)

                If (Not IsNothing(listaEstruturaAprovUsuario)) Then

                    ' This reassignment narrows the list, so the later queries only touch pairs
                    ' that have a structure for this user.
                    listaEmpresas = estruturaAprovEmpresa.casoAprovacaoToString(listaEstruturaAprovUsuario, "")

                    ' An empty hashtable stands in when no approvals exist yet, so
                    ' MontaListaEmissaoPendente can look up keys without null checks.
                    rsAprovacaoEmissao = ConsultaAprovacaoUsuario(listaEmpresas)
                    listaAprovacaoEmpresa = New Hashtable
                    If (rsAprovacaoEmissao.RecordCount > 0) Then
                        listaAprovacaoEmpresa = MontaListaAprovacaoEmissao(rsAprovacaoEmissao)
                    End If
                    rsAprovacaoEmissao.Close()


                    Dim listaEmissaoPendentesConsolidada As Hashtable = New Hashtable

                    rsEMissoesPendentes = ConsultaEmissoesPendentesAprovacao(listaEmpresas, CasoAprovacaoPendente.Caso3)
                    ' The literal 3 is compared against CasoAprovacaoPendente.Caso3 inside the
                    ' callee, so the department branch runs only while that enum member equals 3.
                    listaEmissaoPendente = MontaListaEmissaoPendente(rsEMissoesPendentes, listaEstruturaAprovUsuario, listaAprovacaoEmpresa, 3)
                    rsEMissoesPendentes.Close()

                    ' The selected instalments ("empresa|obra|proc|parc" keys) are serialized with
                    ' "|" as the separator expected by the caller's list.
                    resultado = estruturaAprovEmpresa.casoAprovacaoToString(listaEmissaoPendente, "|")

                Else
                    resultado = ""
                End If
            Else
                resultado = ""
            End If

            Return resultado

        Catch ex As Exception
            Throw
        Finally
            ' These recordsets may already have been closed above; closing them again here relies
            ' on FecharRecordset accepting them in that state.
            MetodosGerais.FecharRecordset(rsEMissoesPendentes)
            MetodosGerais.FecharRecordset(rsAprovacaoEmissao)
            MetodosGerais.FecharRecordset(rsEstAprovCaso3)
        End Try
    End Function
    ''' <summary>
    ''' Same flow as case 3, but the user's structure comes from value ranges, and tipoCaso (Caso4
    ''' or Caso5) is passed both to the pending query and to the selection step.
    ''' </summary>
    Private Function ConsultarAprovacoesPendentesPorFaixa(listaEmpresasObras As String, tipoCaso As CasoAprovacaoPendente) As String
        Dim rsEstAprovCaso As Recordset = New Recordset
        Dim rsAprovacaoEmissao As Recordset = New Recordset
        Dim rsEMissoesPendentes As New Recordset
        Try
            Dim estruturaAprovEmpresa As New EstruturaAprovEmpresa
            Dim listaEstruturaAprovUsuario As Hashtable
            Dim listaAprovacaoEmpresa As Hashtable
            Dim listaEmissaoPendente As Hashtable
            Dim resultado As String = String.Empty

            rsEstAprovCaso = estruturaAprovEmpresa.ConsultaEstruturaAprovacaoFaixaDeValoresEmpObra(usuarioLogado, listaEmpresasObras, TipoAprovacaoPendente.TipoAprovacaoEmissaoPagamento, "", "")
            If (rsEstAprovCaso.RecordCount > 0) Then
                ' The value-range structure is keyed by company/work, then structure number, then
                ' range number. MontaListaEmissaoPendente walks it in that order.
                listaEstruturaAprovUsuario = estruturaAprovEmpresa.MontaListaEstruturaAprovacaoFaixaDeValoresEmpObra(rsEstAprovCaso)

                If (Not IsNothing(listaEstruturaAprovUsuario)) Then

                    listaEmpresasObras = estruturaAprovEmpresa.casoAprovacaoToString(listaEstruturaAprovUsuario, "")

                    rsAprovacaoEmissao = ConsultaAprovacaoUsuario(listaEmpresasObras)
                    listaAprovacaoEmpresa = New Hashtable
                    If (rsAprovacaoEmissao.RecordCount > 0) Then
                        listaAprovacaoEmpresa = MontaListaAprovacaoEmissao(rsAprovacaoEmissao)
                    End If
                    rsAprovacaoEmissao.Close()

                    listaEmissaoPendente = New Hashtable

                    rsEMissoesPendentes = ConsultaEmissoesPendentesAprovacao(listaEmpresasObras, tipoCaso)
                    ' tipoCaso selects the range-based SQL and the case 4 or case 5 rule in the
                    ' selection step.
                    listaEmissaoPendente = MontaListaEmissaoPendente(rsEMissoesPendentes, listaEstruturaAprovUsuario, listaAprovacaoEmpresa, tipoCaso)
                    rsEMissoesPendentes.Close()

                    resultado = estruturaAprovEmpresa.casoAprovacaoToString(listaEmissaoPendente, "|")

                Else
                    resultado = ""
                End If
            Else
                resultado = ""
            End If

            Return resultado
        Catch ex As Exception
            Throw
        Finally
            MetodosGerais.FecharRecordset(rsEMissoesPendentes)
            MetodosGerais.FecharRecordset(rsAprovacaoEmissao)
            MetodosGerais.FecharRecordset(rsEstAprovCaso)
        End Try
    End Function

    ''' <summary>
    ''' Loads every recorded approval, from any user and not only the logged one, on unconfirmed
    ''' instalments of the listed pairs. It also returns the Empresa/Obra columns from fn_ListEmpObr
    ''' so keys can match those built from the pending query.
    ''' </summary>
    Private Function ConsultaAprovacaoUsuario(listaEmpresasObras As String) As Recordset
        Try
            Dim sql = String.Empty
            Dim rsAprovEmissao As Recordset
            Dim repAprovEmissao As New Repositorio.AprovEmissao


            sql = String.Format("SELECT ac.Empresa_apv, ac.Obra_apv, ac.NumProc_apv, ac.NumParc_apv, ac.Quem_apv ,ac.CodDep_apv ,ac.CodCargo_apv, Empresa, Obra " _
                                 & vbCrLf & "FROM AprovEmissao AC" _
                                 & vbCrLf & "INNER JOIN Parc_Proc c" _
                                 & vbCrLf & "ON c.Empresa_proc = AC.Empresa_apv AND c.Obra_Proc = AC.Obra_apv AND AC.NumProc_apv = c.Num_Proc AND AC.NumParc_apv = c.NumParc_Proc" _
                                 & vbCrLf & "INNER JOIN dbo.fn_ListEmpObr('{0}',',') AS EMP" _
                                 & vbCrLf & "ON c.Empresa_proc = EMP.Empresa AND c.Obra_proc = EMP.obra" _
                                 & vbCrLf & "WHERE c.ConfEmissao_Proc <> 1" _
                                 & vbCrLf & "ORDER BY AC.Empresa_apv", Replace(listaEmpresasObras, "'", "''"))

            rsAprovEmissao = repAprovEmissao.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdText)

            Return rsAprovEmissao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a nested lookup: "empresa|obra" → process number → instalment number → department →
    ''' position → approving user → AprovacaoEmissaoLog. Process and instalment keys are boxed
    ''' Integer, so lookups must use Integer values; a Short or Long key would not match. A repeated
    ''' user under the same path keeps the first row read.
    ''' </summary>
    Private Function MontaListaAprovacaoEmissao(ByRef rsAprovacaoEmissao As Recordset) As Hashtable
        Try
            Dim listaAprovEmpresa As New Hashtable
            Dim listaAprovEmissao As Hashtable = Nothing
            Dim listaProcParc As Hashtable = Nothing
            Dim listaProc As Hashtable = Nothing
            Dim listaDepartamento As Hashtable = Nothing
            Dim listaCargo As Hashtable = Nothing


            If rsAprovacaoEmissao.RecordCount > 0 Then
                rsAprovacaoEmissao.MoveFirst()

                Dim aprovacaoEmissaoLog As AprovacaoEmissaoLog


                While (Not rsAprovacaoEmissao.EOF)
                    aprovacaoEmissaoLog = New AprovacaoEmissaoLog

                    With aprovacaoEmissaoLog

                        ' Null columns fall back to 0 or "". A null position becomes a single
                        ' space, so such approvals still get their own position key.
                        .CodigoEmpresa = CShort(If(IsDBNull(rsAprovacaoEmissao.Fields("Empresa_apv").Value), 0, rsAprovacaoEmissao.Fields("Empresa_apv").Value))
                        .CodigoObra = CStr(If(IsDBNull(rsAprovacaoEmissao.Fields("Obra_apv").Value) = True, "", rsAprovacaoEmissao.Fields("Obra_apv").Value))
                        .NumeroProcesso = CInt(If(IsDBNull(rsAprovacaoEmissao.Fields("NumProc_apv").Value), 0, rsAprovacaoEmissao.Fields("NumProc_apv").Value))
                        .NumeroParcela = CInt(If(IsDBNull(rsAprovacaoEmissao.Fields("NumParc_apv").Value), 0, rsAprovacaoEmissao.Fields("NumParc_apv").Value))
                        .UsuarioDepAprovacao = CStr(If(IsDBNull(rsAprovacaoEmissao.Fields("Quem_apv").Value), "", rsAprovacaoEmissao.Fields("Quem_apv").Value))
                        .DepartamentoAprovacao = CStr(If(IsDBNull(rsAprovacaoEmissao.Fields("CodDep_apv").Value), "", rsAprovacaoEmissao.Fields("CodDep_apv").Value))
                        .CargoAprovacao = CStr(If(IsDBNull(rsAprovacaoEmissao.Fields("CodCargo_apv").Value) = True, " ", rsAprovacaoEmissao.Fields("CodCargo_apv").Value))

                        ''Estrutura da hashTable para a verificação do departamento do usuário logado aprovou a emissão
                        .CodigoEmpresaObra = CStr(If(IsDBNull(rsAprovacaoEmissao.Fields("empresa").Value) = True, 0, rsAprovacaoEmissao.Fields("empresa").Value) & "|" & If(IsDBNull(rsAprovacaoEmissao.Fields("obra").Value), 0, rsAprovacaoEmissao.Fields("obra").Value))

                        ' Each level is created on first sight and then fetched again. This way
                        ' the same branch is reused for every later row with the same key.
                        If (Not listaAprovEmpresa.ContainsKey(.CodigoEmpresaObra)) Then
                            listaProc = New Hashtable
                            listaAprovEmpresa.Add(.CodigoEmpresaObra, listaProc)
                        End If
                        listaProc = CType(listaAprovEmpresa.Item(.CodigoEmpresaObra), Hashtable)

                        If (Not listaProc.ContainsKey(.NumeroProcesso)) Then
                            listaProcParc = New Hashtable
                            listaProc.Add(.NumeroProcesso, listaProcParc)
                        End If
                        listaProcParc = CType(listaProc.Item(.NumeroProcesso), Hashtable)

                        If (Not listaProcParc.ContainsKey(.NumeroParcela)) Then
                            listaDepartamento = New Hashtable
                            listaProcParc.Add(.NumeroParcela, listaDepartamento)
                        End If
                        listaDepartamento = CType(listaProcParc.Item(.NumeroParcela), Hashtable)

                        If (Not listaDepartamento.ContainsKey(.DepartamentoAprovacao)) Then
                            listaCargo = New Hashtable
                            listaDepartamento.Add(.DepartamentoAprovacao, listaCargo)
                        End If
                        listaCargo = CType(listaDepartamento.Item(.DepartamentoAprovacao), Hashtable)

                        If (Not listaCargo.ContainsKey(.CargoAprovacao)) Then
                            listaAprovEmissao = New Hashtable
                            listaCargo.Add(.CargoAprovacao, listaAprovEmissao)
                        End If
                        listaAprovEmissao = CType(listaCargo.Item(.CargoAprovacao), Hashtable)

                        ' The check prevents an exception when the same user appears twice for one
                        ' department, position and instalment.
                        If (Not listaAprovEmissao.ContainsKey(.UsuarioDepAprovacao)) Then

                            listaAprovEmissao.Add(.UsuarioDepAprovacao, aprovacaoEmissaoLog)
                        End If
                        rsAprovacaoEmissao.MoveNext()
                    End With
                End While

            End If
            Return listaAprovEmpresa

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the unconfirmed instalments for the listed pairs. For case 3 it returns plain rows.
    ''' For cases 4 and 5 it returns one row for each approval range whose bounds contain the
    ''' instalment value. Any other case returns a new, unopened Recordset without running a query.
    ''' </summary>
    Private Function ConsultaEmissoesPendentesAprovacao(listaEmpresasObras As String, tipoCaso As CasoAprovacaoPendente) As Recordset
        Try
            ' sql is declared As Object, and += on it performs string concatenation at run time.
            Dim sql As Object = String.Empty
            Dim MRS As Recordset = New Recordset
            Dim repEmissao As New Repositorio.Parc_Proc

            Select Case tipoCaso
                Case CasoAprovacaoPendente.Caso3
                    sql += String.Format(" SELECT c.Empresa_proc, c.Obra_Proc, c.Num_Proc, c.NumParc_Proc, Empresa, Obra  ")
                    sql += String.Format(" FROM Parc_Proc c")
                    sql += String.Format(" INNER JOIN dbo.fn_ListEmpObr('" & Replace(listaEmpresasObras, "'", "''") & "',',') AS EMP")
                    sql += String.Format(" ON c.Empresa_proc = EMP.Empresa AND c.Obra_Proc = EMP.obra ")
                    sql += String.Format(" WHERE c.ConfEmissao_Proc <> 1")
                    sql += String.Format(" ORDER BY c.Empresa_proc, c.Obra_Proc, c.Num_Proc, c.NumParc_Proc")
                ' The inner subquery gets the open instalments with their values. The outer joins
                ' link them to the emission/payment setups of the same company, those setups'
                ' structures, and the ranges of those structures.
                Case CasoAprovacaoPendente.Caso4, CasoAprovacaoPendente.Caso5
                    sql += String.Format(" SELECT Parcela.Empresa_proc, Parcela.Obra_Proc, Parcela.Num_Proc, Parcela.NumParc_Proc, Parcela.ValorParc_Proc, FaixaAprovacao.NumEstAp_faixaAp AS NumeroEstruturaAprov, FaixaAprovacao.Num_FaixaAp AS NumeroFaixaAprov, Empresa, Obra")
                    sql += String.Format(" FROM   AprovEmpresa")
                    sql += String.Format(" INNER JOIN EstruturaAprovacao")
                    sql += String.Format(" ON AprovEmpresa.NumEstruturaAprovacao_ApEmp = EstruturaAprovacao.Num_EstAp")
                    sql += String.Format(" INNER JOIN FaixaAprovacao")
                    sql += String.Format(" ON  EstruturaAprovacao.Num_EstAp = FaixaAprovacao.NumEstAp_faixaAp")

                    sql += String.Format(" INNER JOIN (")
                    sql += " SELECT c.Empresa_proc, c.Obra_Proc, c.Num_Proc, c.NumParc_Proc, "
                    sql += " c.ValorParc_Proc, Empresa, Obra "
                    sql += " FROM Parc_Proc c"
                    sql &= " INNER JOIN dbo.fn_ListEmpObr('" & Replace(listaEmpresasObras, "'", "''") & "',',') AS EMP"
                    sql &= " ON c.Empresa_proc = EMP.Empresa AND c.Obra_Proc  = EMP.obra "
                    sql += " WHERE c.ConfEmissao_Proc <> 1"
                    sql += " GROUP BY c.Empresa_proc, c.Obra_Proc, c.Num_Proc, c.NumParc_Proc, c.ValorParc_Proc, EMP.Empresa, EMP.obra "

                    sql += String.Format(" ) AS Parcela")

                    ' Both bounds are inclusive. An instalment of 15000 matches a range of
                    ' 10000–20000 and also one of 15000–30000, giving two rows with different
                    ' range numbers.
                    sql += String.Format(" ON  FaixaAprovacao.ValorInicial_faixaAp <= Parcela.ValorParc_Proc")
                    sql += String.Format(" AND FaixaAprovacao.ValorFinal_faixaAp >= Parcela.ValorParc_Proc")
                    sql += String.Format(" AND Empresa_ApEmp = Parcela.Empresa_proc")

                    sql += String.Format(" WHERE  AprovEmpresa.Tipo_ApEmp = " & TipoAprovacaoPendente.TipoAprovacaoEmissaoPagamento)
                    sql += String.Format(" AND AprovEmpresa.NumEstruturaAprovacao_ApEmp = NumEstAp_faixaAp")

                    ' This applies the same work-precedence rule as case 2: a setup for the exact
                    ' work wins, and a company-wide setup (null work) is used only when no
                    ' work-specific one exists.
                    sql &= "       AND ((AprovEmpresa.Obra_ApEmp = obra"
                    sql &= "        OR (AprovEmpresa.Obra_ApEmp Is NULL "
                    sql &= "       AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp))))"
                    sql += String.Format(" GROUP BY Parcela.Empresa_proc, Parcela.Obra_Proc, Parcela.Num_Proc, Parcela.NumParc_Proc, Parcela.ValorParc_Proc, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp, Empresa, Obra")
                    sql += String.Format(" ORDER BY Parcela.Empresa_proc, Parcela.Obra_Proc, Parcela.Num_Proc, Parcela.NumParc_Proc, Parcela.ValorParc_Proc, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp")

                Case Else
                    Return MRS

            End Select

            MRS = repEmissao.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdText)

            Return MRS

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each pending row it builds "empresa|obra|proc|parc". It counts every approval already
    ''' recorded for that instalment, across all departments, positions and users. If the logged
    ''' user is among them the row is skipped. Otherwise the user's turn is the count plus one, and
    ''' that turn, the structure and the range decide inclusion for the case.
    ''' </summary>
    Private Function MontaListaEmissaoPendente(ByRef rsEmissao As Recordset, ByRef listaEstruturaAprovUsuario As Hashtable, ByRef listaAprovacaoEmpresa As Hashtable, tipoCaso As Byte) As Hashtable
        Try
            Dim listaEmissaoPendente As New Hashtable
            Dim listaProcParc As Hashtable
            Dim listaProc As Hashtable
            Dim EmissaoPendente As String
            Dim nivelAprovUsuario As Short
            Dim listaAprovEstrutura As Hashtable
            Dim listaDepartamento As Hashtable
            Dim depApvUsr As Boolean
            Dim codEmpresaObra As String

            If Not IsNothing(rsEmissao) And rsEmissao.RecordCount > 0 Then
                rsEmissao.MoveFirst()
                While Not rsEmissao.EOF

                    ' Null company or work becomes 0, mirroring the key built in
                    ' MontaListaAprovacaoEmissao so both lookups agree.
                    codEmpresaObra = If(IsDBNull(rsEmissao.Fields("empresa").Value) = True, 0, rsEmissao.Fields("empresa").Value) & "|" & If(IsDBNull(rsEmissao.Fields("obra").Value) = True, 0, rsEmissao.Fields("obra").Value)
                    Dim vnumProc As Integer = If(IsDBNull(rsEmissao.Fields("Num_Proc").Value) = True, 0, rsEmissao.Fields("Num_Proc").Value)
                    Dim vnumParc As Integer = If(IsDBNull(rsEmissao.Fields("NumParc_Proc").Value) = True, 0, rsEmissao.Fields("NumParc_Proc").Value)
                    Dim nivelEstruturaAprov As Integer
                    Dim nivelFaixaAprov As Integer
                    ' Only the range query returns value, structure and range columns. For case 3
                    ' the structure and range numbers stay 0 and are not used.
                    If (tipoCaso = CasoAprovacaoPendente.Caso4 Or tipoCaso = CasoAprovacaoPendente.Caso5) Then

                        Dim valParc As Double = If(IsDBNull(rsEmissao.Fields("ValorParc_Proc").Value) = True, 0, rsEmissao.Fields("ValorParc_Proc").Value)
                        nivelEstruturaAprov = If(IsDBNull(rsEmissao.Fields("NumeroEstruturaAprov").Value) = True, 0, rsEmissao.Fields("NumeroEstruturaAprov").Value)
                        nivelFaixaAprov = If(IsDBNull(rsEmissao.Fields("NumeroFaixaAprov").Value) = True, 0, rsEmissao.Fields("NumeroFaixaAprov").Value)
                    Else
                        nivelEstruturaAprov = 0
                        nivelFaixaAprov = 0
                    End If
                    EmissaoPendente = codEmpresaObra & "|" &
                                      CStr(vnumProc) & "|" & CStr(vnumParc)

                    depApvUsr = False
                    ' The default turn is 1, used when no approvals exist for the pair or process.
                    nivelAprovUsuario = 1


                    Dim listaUsuarioAprovador As Hashtable
                    Dim listaEstrutura As Hashtable
                    Dim listaFaixa As Hashtable
                    listaUsuarioAprovador = New Hashtable


                    If (listaAprovacaoEmpresa.ContainsKey(codEmpresaObra)) Then

                        listaProc = CType(listaAprovacaoEmpresa.Item(codEmpresaObra), Hashtable)
                        If (listaProc.ContainsKey(vnumProc)) Then
                            listaProcParc = CType(listaProc.Item(vnumProc), Hashtable)

                            If (listaProcParc.ContainsKey(vnumParc)) Then

                                listaEstrutura = CType(listaProcParc.Item(vnumParc), Hashtable)
                                For Each deptItem As DictionaryEntry In listaEstrutura
                                    listaAprovEstrutura = CType(listaEstrutura.Item(deptItem.Key), Hashtable)

                                    For Each cargoItem As DictionaryEntry In listaAprovEstrutura
                                        For Each usuarioItem As DictionaryEntry In CType(listaAprovEstrutura.Item(cargoItem.Key), Hashtable)

                                            If usuarioItem.Key.ToString().ToUpper = usuarioLogado.ToUpper Then 'usuário logado já aprovou
                                                depApvUsr = True
                                            End If

                                            ' This hashtable only counts approvals: each Add uses
                                            ' the current count as its key, giving 0, 1, 2 and so
                                            ' on.
                                            listaUsuarioAprovador.Add(listaUsuarioAprovador.Count, listaUsuarioAprovador.Count)
                                        Next
                                    Next

                                Next
                            End If
                            ' With two earlier approvals by other users, the count is 2 and the
                            ' user's turn becomes 3. If the process exists but not the instalment,
                            ' the count is 0 and the turn stays 1.
                            If Not depApvUsr Then
                                nivelAprovUsuario = listaUsuarioAprovador.Count + 1
                            End If

                        End If
                    End If

                    If Not depApvUsr Then
                        Select Case tipoCaso

                            Case CasoAprovacaoPendente.Caso3

                                If listaEstruturaAprovUsuario.ContainsKey(codEmpresaObra) Then
                                    listaDepartamento = CType(listaEstruturaAprovUsuario.Item(codEmpresaObra), Hashtable)

                                    ' Case 3 selects the instalment only when the user's
                                    ' department structure for that pair has an entry at the
                                    ' user's turn. The lookup uses a boxed Short, so it matches
                                    ' only keys stored as Short.
                                    If listaDepartamento.ContainsKey(nivelAprovUsuario) Then
                                        listaEmissaoPendente.Add(EmissaoPendente, EmissaoPendente)
                                    End If
                                End If


                            ' Indexer assignment is used here instead of Add, so an instalment
                            ' that matches several ranges or structures is kept once and never
                            ' raises a duplicate-key error.
                            Case CasoAprovacaoPendente.Caso4, CasoAprovacaoPendente.Caso5

                                If listaEstruturaAprovUsuario.ContainsKey(codEmpresaObra) Then
                                    listaFaixa = CType(listaEstruturaAprovUsuario.Item(codEmpresaObra), Hashtable)
                                    If listaFaixa.ContainsKey(nivelEstruturaAprov) Then

                                        listaEstrutura = CType(listaFaixa.Item(nivelEstruturaAprov), Hashtable)
                                        If listaEstrutura.ContainsKey(nivelFaixaAprov) Then

                                            listaProcParc = CType(listaEstrutura.Item(nivelFaixaAprov), Hashtable)

                                            ' Case 4 includes the instalment as soon as the user's
                                            ' structure has any entry for the matched structure
                                            ' and range, whatever the approval order. Case 5 also
                                            ' requires an entry at the user's turn.
                                            If tipoCaso = CasoAprovacaoPendente.Caso4 Then
                                                If listaProcParc.Count > 0 Then '' Se no caso 4 o empresa é cadastrada, já adiciona
                                                    listaEmissaoPendente(EmissaoPendente) = EmissaoPendente
                                                End If

                                            ElseIf listaProcParc.ContainsKey(nivelAprovUsuario) Then ''no caso 5, a emissão deve ter uma faixa aprovada e a mesma ter uma estrutura de aprovação associada

                                                listaEmissaoPendente(EmissaoPendente) = EmissaoPendente
                                            End If

                                        End If
                                    End If
                                End If

                        End Select

                    End If

                    ' The cursor moves on after every row, including rows skipped because the user
                    ' already approved, so the loop always reaches EOF.
                    rsEmissao.MoveNext()
                End While

            End If

            Return listaEmissaoPendente

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
