' Builds, for one logged-in user, a comma-separated list of planning approval request numbers
' (Num_sap) still waiting on that user, across five approval cases whose lists come in a
' Hashtable. The public entry point stores the login in usuarioLogado, which every private query
' reads. It then runs the lookup for each case with a non-empty list and joins the results with
' commas. Cases 1 and 2 end in one SQL filter: pending requests in the given empresa|obra pairs
' that the user has not approved. Cases 3 to 5 load the user's approval structure, the approvals
' already recorded and the pending requests as recordsets. They turn these into nested Hashtables
' keyed by "empresa|obra" and keep only requests whose next approval position the user holds.
Imports System.Text
Imports Talledex.UAU.Comp.Aprovacao.Interfaces
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Aprovacao.Classes

    ''' <summary>
    ''' ComVisible(False) keeps this class out of COM type exposure, whatever the assembly-level
    ''' setting is.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AprovacaoPendentePainel
        Implements IGerTipoAprovacao

        ''' <summary>
        ''' Login of the user whose pending approvals are being listed. It is instance state read by
        ''' every private query, so those queries return correct results only after
        ''' CriarListaAprovacaoPendente has assigned it.
        ''' </summary>
        Dim usuarioLogado As String

        ''' <summary>
        ''' Starts with an empty login; the real value arrives only through
        ''' CriarListaAprovacaoPendente.
        ''' </summary>
        Public Sub New()
            usuarioLogado = String.Empty
        End Sub

        ''' <summary>
        ''' Interface overload that forwards only the login, the case table and the consultation
        ''' type. The company/work list, filters, department and position arguments play no part in
        ''' the result.
        ''' </summary>
        Public Function CriarListaAprovacaoPendente(ByVal usrLogin As String, _
                                                    ByVal casosDeAprovacao As System.Collections.Hashtable, _
                                                    ByVal listaEmpresasObras As String, _
                                                    ByVal listaFiltros As String, _
                                                    ByVal departamento As String, _
                                                    ByVal cargo As String, _
                                                    ByVal tipoConsulta As UAU.Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao) As String Implements Interfaces.IGerTipoAprovacao.CriarListaAprovacaoPendente
            Try
                Return CriarListaAprovacaoPendente(usrLogin, casosDeAprovacao, tipoConsulta)
            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace, so the
                ' Try blocks in this class add no handling of their own.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Checks the cases in the fixed order 1 to 5, so the returned numbers come grouped by case
        ''' in that order. A request found by more than one case is appended once per case here;
        ''' nothing in this method merges repeats.
        ''' </summary>
        Public Function CriarListaAprovacaoPendente(ByVal usrLogin As String, _
                                                    ByVal casosDeAprovacao As System.Collections.Hashtable, _
                                                    ByVal tipoConsulta As UAU.Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao) As String Implements Interfaces.IGerTipoAprovacao.CriarListaAprovacaoPendente
            Try
                Dim estruturaEmp As New EstruturaAprovEmpresa
                Dim listaEmpresasObrasCaso1 As String = String.Empty
                Dim listaEmpresasObrasCaso2 As String = String.Empty
                Dim listaEmpresasCaso3 As String = String.Empty
                Dim listaEmpresasObrasCaso4 As String = String.Empty
                Dim listaEmpresasObrasCaso5 As String = String.Empty

                ' This must happen before any Consultar call below, since every one of them
                ' filters on usuarioLogado instead of taking the login as an argument.
                usuarioLogado = usrLogin

                ' The result is built in the function name itself. It starts empty so the first
                ' case that contributes is appended without a leading comma.
                CriarListaAprovacaoPendente = ""
                If Not (IsDBNull(casosDeAprovacao)) Then
                    ' casoAprovacaoToString flattens this case's Hashtable entry into the list
                    ' string used in the SQL. An empty string means the case has nothing to check,
                    ' and its query is skipped entirely.
                    listaEmpresasObrasCaso1 = estruturaEmp.casoAprovacaoToString(casosDeAprovacao(CasoAprovacaoPendente.Caso1), "")
                    If Not listaEmpresasObrasCaso1 = "" Then
                        CriarListaAprovacaoPendente = CriarListaAprovacaoPendente + ConsultarAprovacoesPendentesCaso1(listaEmpresasObrasCaso1)
                    End If

                    listaEmpresasObrasCaso2 = estruturaEmp.casoAprovacaoToString(casosDeAprovacao(CasoAprovacaoPendente.Caso2), "")
                    If Not listaEmpresasObrasCaso2 = "" Then
                        ' A comma is added only when the result already holds something. Example:
                        ' case 1 gives "10,11" and case 2 gives "12", so the result is "10,11,12";
                        ' if case 1 had been skipped, case 2's "12" is appended with no comma.
                        CriarListaAprovacaoPendente = IIf(Not (CriarListaAprovacaoPendente = ""), CriarListaAprovacaoPendente + ",", CriarListaAprovacaoPendente) + ConsultarAprovacoesPendentesCaso2(listaEmpresasObrasCaso2)
                    End If

                    ' Case 3 receives the flattened list under the name listaEmpresas, but its
                    ' query still joins it through fn_ListEmpObr on company and obra.
                    listaEmpresasCaso3 = estruturaEmp.casoAprovacaoToString(casosDeAprovacao(CasoAprovacaoPendente.Caso3), "")
                    If Not listaEmpresasCaso3 = "" Then
                        CriarListaAprovacaoPendente = IIf(Not (CriarListaAprovacaoPendente = ""), CriarListaAprovacaoPendente + ",", CriarListaAprovacaoPendente) + ConsultarAprovacoesPendentesCaso3(listaEmpresasCaso3)
                    End If

                    listaEmpresasObrasCaso4 = estruturaEmp.casoAprovacaoToString(casosDeAprovacao(CasoAprovacaoPendente.Caso4), "")
                    If Not listaEmpresasObrasCaso4 = "" Then
                        ' Cases 4 and 5 share the value-band query. The CasoAprovacaoPendente
                        ' argument decides how positions are checked.
                        CriarListaAprovacaoPendente = IIf(Not (CriarListaAprovacaoPendente = ""), CriarListaAprovacaoPendente + ",", CriarListaAprovacaoPendente) + ConsultarAprovacoesPendentesPorFaixa(listaEmpresasObrasCaso4, CasoAprovacaoPendente.Caso4)
                    End If

                    listaEmpresasObrasCaso5 = estruturaEmp.casoAprovacaoToString(casosDeAprovacao(CasoAprovacaoPendente.Caso5), "")
                    If Not listaEmpresasObrasCaso5 = "" Then
                        ' Case 5 goes through the same band query as case 4; only the Caso5 marker
                        ' differs, and it is checked again when filtering by approval order.
                        CriarListaAprovacaoPendente = IIf(Not (CriarListaAprovacaoPendente = ""), CriarListaAprovacaoPendente + ",", CriarListaAprovacaoPendente) + ConsultarAprovacoesPendentesPorFaixa(listaEmpresasObrasCaso5, CasoAprovacaoPendente.Caso5)
                    End If
                End If
                ' Drops the empty items left by cases that found nothing.
                CriarListaAprovacaoPendente = estruturaEmp.RemoverItensVazios(CriarListaAprovacaoPendente)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the Num_sap values of requests with StatusAprovacao_sap = 0 in the given
        ''' empresa|obra pairs that have no AprovacaoPlanejamento row from the logged-in user. The
        ''' values come comma-separated with no trailing comma, or "" when none match.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso1(ByVal listaEmpresasObras As String) As String
            Try
                Dim repSolicitacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento
                Dim repAprovacaoPlanejamento As New AprovacaoPlanejamento
                Dim sSQL As New System.Text.StringBuilder

                'preparando a sql
                sSQL.AppendLine(" SELECT DISTINCT Empresa_sap, Obra_sap, Num_sap ")
                sSQL.AppendLine(" FROM SolicitacaoAprovacaoPlanejamento ")
                ' fn_ListEmpObr splits the comma-separated list into Empresa and obra columns, so
                ' the inner join limits requests to exactly those pairs. Single quotes are doubled
                ' because the list is embedded in the SQL as a literal.
                sSQL.AppendLine(String.Format(" INNER JOIN dbo.fn_ListEmpObr('{0}', ',') AS EmpObra ", Replace(listaEmpresasObras, "'", "''")))
                sSQL.AppendLine(" ON SolicitacaoAprovacaoPlanejamento.Empresa_sap = EmpObra.Empresa ")
                sSQL.AppendLine(" AND SolicitacaoAprovacaoPlanejamento.Obra_sap = EmpObra.obra ")
                ' Every query in this class treats StatusAprovacao = 0 as the pending status.
                sSQL.AppendLine(" WHERE StatusAprovacao_sap = 0 ")
                ' The NOT EXISTS drops any request that already has an approval row from the
                ' logged-in user, whatever department or position that row was recorded under.
                sSQL.AppendLine(" AND NOT EXISTS (SELECT NumSap_ApPlan ")
                sSQL.AppendLine("                 FROM AprovacaoPlanejamento ")
                sSQL.AppendLine(String.Format(" 				  WHERE UsrAprov_ApPlan IN ('{0}') ", Replace(usuarioLogado, "'", "''")))
                sSQL.AppendLine("                 AND NumSap_ApPlan = SolicitacaoAprovacaoPlanejamento.Num_sap ")
                sSQL.AppendLine(" )")


                'providenciando execucao da consulta
                repSolicitacaoPlanejamento.loadDefaultView(sSQL.ToString())

                ' The view has just been loaded, so the string builder reads it from its first
                ' row.
                ConsultarAprovacoesPendentesCaso1 = MontarListaSolicitacoesPendentesString(repSolicitacaoPlanejamento)
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' First finds the pairs from the given list where a panel-type AprovEmpresa rule is tied,
        ''' through AprovEmpDepartamento, to a department the logged-in user belongs to in UsrLot.
        ''' It then hands those pairs to the case 1 query. When no pair qualifies, nothing is
        ''' assigned and the caller receives Nothing instead of a list.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso2(ByVal listaEmpresasObras As String) As String
            Try
                Dim repAprovEmp As New AprovEmpresa
                Dim repAprovEmpDepartamento As New AprovEmpDepartamento
                Dim repUsrLot As New UsrLot
                Dim listaEmpresasObras2 As String = String.Empty
                Dim listaEmpresasObras3 As String = String.Empty
                Dim repAprovEmp3 As New AprovEmpresa
                Dim sqlObrasUsuario As String

                Dim estruturaEmp As New EstruturaAprovEmpresa
                Dim empObra3 As String

                With repAprovEmp
                    .Query.AddResultColumn("Empresa")
                    .Query.AddResultColumn("Obra")
                    .Joins.Add("AprovEmpDepartamento", UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                    ' AprovEmpDepartamento is joined on the rule number, Num_ApEmp against
                    ' Num_ApEmpDep.
                    .Joins("AprovEmpDepartamento").Num_ApEmp.JoinColumn = "Num_ApEmpDep"
                    ' The caller's list enters as a derived table aliased EmpObras and is joined
                    ' on company only. The obra match is appended by hand below because a rule may
                    ' leave Obra_ApEmp empty.
                    .Joins.Add("SELECT * " +
                                        "FROM fn_ListEmpObr('" + Replace(listaEmpresasObras, "'", "''") + "',',')", "EmpObras", UAU.DAL.JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("EmpObras").Empresa_ApEmp.JoinColumn = "Empresa"
                    .Joins.Add("UsrLot", UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
                    ' UsrLot is joined on the department code of AprovEmpDepartamento against
                    ' Depto_ul, which links the users of a department to the rules that name it.
                    .Joins("UsrLot").AddJoinCondition(.Joins("AprovEmpDepartamento"), AprovEmpDepartamento.Parameters.CodDep_ApEmpDep, UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = "Depto_ul"
                    .Where.Tipo_ApEmp.Value = TipoAprovacaoPendente.TipoAprovacaoPainel
                    ' With UseParameter = False the value is written straight into the SQL text.
                    ' That is why the user value below carries its own quotes and doubled single
                    ' quotes.
                    .Where.Tipo_ApEmp.UseParameter = False
                End With
                With repUsrLot
                    ' Example: a login ab'c becomes 'ab''c' in the generated WHERE clause.
                    .Where.User_ul.Value = "'" + Replace(usuarioLogado, "'", "''") + "'"
                    .Where.User_ul.UseParameter = False
                End With
                ' The UsrLot filter is attached to the AprovEmpresa query, so the single
                ' GenerateSQL call below emits it together with the Tipo_ApEmp filter.
                repAprovEmp.Query.AddWhereParemeter(repUsrLot.Where.User_ul)
                ' A rule covers a pair when its Obra_ApEmp equals the pair's obra. A company-wide
                ' rule (Obra_ApEmp NULL) also covers the pair, but only if the pair has no rule of
                ' the same type and no positive count in the ObraAprovacoes column returned by
                ' retornaColunaNumAprovObra. GROUP BY leaves one row per pair, however many rules
                ' or users matched.
                sqlObrasUsuario = repAprovEmp.Query.GenerateSQL("AND") +
                                        " AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra
                                                 OR (AprovEmpresa.Obra_ApEmp Is NULL 
                                                 AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)
                                                 And NOT EXISTS(Select NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = empresa And oa.Obra_oa = obra And " + estruturaEmp.retornaColunaNumAprovObra(EnTipoAprovacaoDepto.Planejamento) + " > 0)))) 
                                                 GROUP BY Empresa, Obra "

                repAprovEmp.loadDefaultView(sqlObrasUsuario)

                While (repAprovEmp.DefaultView.EOF = False)
                    ' Example: rows (1,10) and (1,20) build "1|10,1|20," before the trailing comma
                    ' is cut.
                    empObra3 = repAprovEmp.GetColumn("empresa") & "|" & repAprovEmp.GetColumn("obra")
                    listaEmpresasObras2 = listaEmpresasObras2 + empObra3 + ","

                    repAprovEmp.DefaultView.MoveNext()
                End While

                If Not (listaEmpresasObras2 = "") Then
                    ' Mid keeps everything but the last character, which drops the trailing comma.
                    listaEmpresasObras2 = Mid(listaEmpresasObras2, 1, Len(listaEmpresasObras2) - 1)
                    ConsultarAprovacoesPendentesCaso2 = ConsultarAprovacoesPendentesCaso1(listaEmpresasObras2)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Lists pending requests whose next approval position, in the department structure,
        ''' belongs to the logged-in user. It loads the user's structure, rebuilds the pair list
        ''' from it, and reads both the approvals already recorded and the pending requests.
        ''' MontaListaSolicitacaoPlanejamentoPendente then picks the matches. The result is "" when
        ''' the structure query returns no rows.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso3(ByVal listaEmpresas As String) As String
            Try
                Dim estruturaEmpresa As New EstruturaAprovEmpresa
                Dim rsListaEstruturaEmpresa As New Recordset
                Dim rsListaAprovEmpresa As New Recordset
                Dim rsSolicitacoesPlanejamentoPendenteAprov As New Recordset
                Dim listaEstruturaEmpresa As Hashtable
                Dim listaAprovUsuarioLogado As Hashtable
                Dim listaSolicitacaoPlanejamentoPendenteAprov As Hashtable
                Dim listaSolicitacoesPendentes As String = String.Empty

                ' Structure rows are fetched for the logged-in user and the panel approval type.
                ' No rows means there is no structure to match against, and the case contributes
                ' "".
                rsListaEstruturaEmpresa = estruturaEmpresa.ConsultaEstruturaAprovacaoPorDepartamentoEmpObra(usuarioLogado, listaEmpresas, TipoAprovacaoPendente.TipoAprovacaoPainel, "")

                If (rsListaEstruturaEmpresa.RecordCount > 0) = True Then
                    listaEstruturaEmpresa = estruturaEmpresa.MontaListaEstruturaAprovacaoPorDepartamentoEmpObra(rsListaEstruturaEmpresa)

                    If Not (IsNothing(listaEstruturaEmpresa)) = True Then
                        ' From here on, listaEmpresas is rebuilt from the structure Hashtable. The
                        ' approval and request queries therefore only see pairs that appear in
                        ' that structure, not every pair the caller passed.
                        listaEmpresas = estruturaEmpresa.casoAprovacaoToString(listaEstruturaEmpresa, "")
                        rsListaAprovEmpresa = ConsultaAprovacaoUsuario(listaEmpresas)

                        ' The empty Hashtable stays in place when no approval exists yet, so every
                        ' pending request is then checked against order position 1.
                        listaAprovUsuarioLogado = New Hashtable
                        If (rsListaAprovEmpresa.RecordCount > 0) = True Then
                            listaAprovUsuarioLogado = MontaListaAprovacaoSolicitacaoPlanejamento(rsListaAprovEmpresa)
                        End If

                        ' The approvals recordset is closed once it has been copied into
                        ' Hashtables; only those Hashtables are used afterwards.
                        rsListaAprovEmpresa.Close()

                        listaSolicitacaoPlanejamentoPendenteAprov = New Hashtable
                        rsSolicitacoesPlanejamentoPendenteAprov = ConsultaSolicitacoesPlanejamentoPendentesAprovacao(listaEmpresas, CasoAprovacaoPendente.Caso3)
                        ' This call matches each pending request against both the structure and
                        ' the recorded approvals, returning the Num_sap values that qualify.
                        listaSolicitacaoPlanejamentoPendenteAprov = MontaListaSolicitacaoPlanejamentoPendente(rsSolicitacoesPlanejamentoPendenteAprov, listaEstruturaEmpresa, listaAprovUsuarioLogado, CasoAprovacaoPendente.Caso3)

                        rsSolicitacoesPlanejamentoPendenteAprov.Close()
                        listaSolicitacoesPendentes = estruturaEmpresa.casoAprovacaoToString(listaSolicitacaoPlanejamentoPendenteAprov, "")
                    Else
                        listaSolicitacoesPendentes = ""
                    End If
                Else
                    listaSolicitacoesPendentes = ""
                End If

                ' Reached on both the found and not-found paths, so the structure recordset is
                ' closed in each of them.
                rsListaEstruturaEmpresa.Close()
                Return listaSolicitacoesPendentes
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Follows the same flow as case 3 but against value-band structures. tipoCaso (Caso4 or
        ''' Caso5) is passed through both to the request query and to the filter, where it decides
        ''' whether the approval order is checked.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesPorFaixa(ByVal listaEmpresas As String, _
                                                              ByVal tipoCaso As Byte) As String
            Try
                Dim estruturaEmpresa As New EstruturaAprovEmpresa
                Dim listaEstruturaEmpresa As Hashtable
                Dim listaAprovUsuarioLogado As Hashtable
                Dim listaSolicitacaoPlanejamentoPendenteAprov As Hashtable
                Dim rsListaEstruturaEmpresa As New Recordset
                Dim rsListaAprovEmpresa As New Recordset
                Dim rsSolicitacoesPlanejamentoPendenteAprov As New Recordset
                Dim listaSolicitacoesPendentes As String = String.Empty

                ' Band structure rows for the logged-in user and panel type; without any, the case
                ' contributes "".
                rsListaEstruturaEmpresa = estruturaEmpresa.ConsultaEstruturaAprovacaoFaixaDeValoresEmpObra(usuarioLogado, listaEmpresas, TipoAprovacaoPendente.TipoAprovacaoPainel, "", "")

                If (rsListaEstruturaEmpresa.RecordCount > 0) = True Then
                    listaEstruturaEmpresa = estruturaEmpresa.MontaListaEstruturaAprovacaoFaixaDeValoresEmpObra(rsListaEstruturaEmpresa)

                    If Not (IsNothing(listaEstruturaEmpresa)) = True Then
                        listaEmpresas = estruturaEmpresa.casoAprovacaoToString(listaEstruturaEmpresa, "")
                        rsListaAprovEmpresa = ConsultaAprovacaoUsuario(listaEmpresas)

                        listaAprovUsuarioLogado = New Hashtable
                        If (rsListaAprovEmpresa.RecordCount > 0) = True Then
                            listaAprovUsuarioLogado = MontaListaAprovacaoSolicitacaoPlanejamento(rsListaAprovEmpresa)
                        End If

                        rsListaAprovEmpresa.Close()

                        listaSolicitacaoPlanejamentoPendenteAprov = New Hashtable
                        ' For cases 4 and 5 the request query also returns the structure and band
                        ' each request's total falls into, which the filter needs.
                        rsSolicitacoesPlanejamentoPendenteAprov = ConsultaSolicitacoesPlanejamentoPendentesAprovacao(listaEmpresas, tipoCaso)
                        listaSolicitacaoPlanejamentoPendenteAprov = MontaListaSolicitacaoPlanejamentoPendente(rsSolicitacoesPlanejamentoPendenteAprov, listaEstruturaEmpresa, listaAprovUsuarioLogado, tipoCaso)

                        rsSolicitacoesPlanejamentoPendenteAprov.Close()
                        listaSolicitacoesPendentes = estruturaEmpresa.casoAprovacaoToString(listaSolicitacaoPlanejamentoPendenteAprov, "")
                    Else
                        listaSolicitacoesPendentes = ""
                    End If
                Else
                    listaSolicitacoesPendentes = ""
                End If

                rsListaEstruturaEmpresa.Close()
                Return listaSolicitacoesPendentes
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Reads DefaultView from its current row to EOF without rewinding, so it depends on a
        ''' freshly loaded view. Example: Num_sap 7 and 9 give "7,9"; no rows give "".
        ''' </summary>
        Private Function MontarListaSolicitacoesPendentesString(ByVal repSolicitacaoPlanejamento As SolicitacaoAprovacaoPlanejamento) As String
            Try
                MontarListaSolicitacoesPendentesString = ""

                While Not (repSolicitacaoPlanejamento.DefaultView.EOF)
                    MontarListaSolicitacoesPendentesString = MontarListaSolicitacoesPendentesString & repSolicitacaoPlanejamento.GetColumn("Num_sap") & ","

                    repSolicitacaoPlanejamento.DefaultView.MoveNext()
                End While
                If Not (MontarListaSolicitacoesPendentesString = "") Then
                    MontarListaSolicitacoesPendentesString = Mid(MontarListaSolicitacoesPendentesString, 1, Len(MontarListaSolicitacoesPendentesString) - 1)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns one row per approval already recorded against a pending request in the given
        ''' pairs, with who approved and under which department and position. Rows are ordered by
        ''' company and request. MontaListaAprovacaoSolicitacaoPlanejamento turns the result into
        ''' nested Hashtables.
        ''' </summary>
        Private Function ConsultaAprovacaoUsuario(ByVal listaEmpresasObras As String) As Recordset
            Try
                ' Declared as Object, so each + below is a late-bound string concatenation.
                Dim sSQL As Object = String.Empty
                Dim rsAprovacaoPlanejamento As New Recordset
                Dim repAprovacoesPlanejamento As New AprovacaoPlanejamento

                sSQL = sSQL + String.Format(" SELECT SAP.Empresa_Sap, SAP.Num_Sap, AP.UsrAprov_ApPlan, AP.CodDep_ApPlan, AP.CodCargo_ApPlan, empresa, obra ")
                sSQL = sSQL + String.Format(" FROM AprovacaoPlanejamento AP")
                sSQL = sSQL + String.Format(" INNER JOIN SolicitacaoAprovacaoPlanejamento SAP")
                sSQL = sSQL + String.Format(" ON SAP.Num_sap = AP.NumSap_ApPlan")
                ' The empresa and obra columns of fn_ListEmpObr are selected so each approval can
                ' be keyed by the same "empresa|obra" text used elsewhere in this class.
                sSQL = sSQL + String.Format(String.Format(" INNER JOIN dbo.fn_ListEmpObr('{0}',',') AS EMP ", Replace(listaEmpresasObras, "'", "''")))
                sSQL = sSQL + String.Format(" ON SAP.Empresa_sap = EMP.Empresa AND SAP.Obra_sap = EMP.obra ")
                sSQL = sSQL + String.Format(" WHERE SAP.StatusAprovacao_Sap = 0 ")
                sSQL = sSQL + String.Format(" ORDER BY SAP.Empresa_Sap, SAP.Num_Sap")

                ' Executed as plain command text with no parameter object.
                rsAprovacaoPlanejamento = repAprovacoesPlanejamento.LoadSqlRecordset(sSQL, Nothing, CommandTypeEnum.adCmdText)

                ConsultaAprovacaoUsuario = rsAprovacaoPlanejamento
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Nests approvals as empresa|obra, then Num_Sap, then department code, then position code,
        ''' then user login, ending in an AprovacaoPlanejamentoLog. Each level is created the first
        ''' time its key is seen, so rows may arrive in any order. A repeated user under the same
        ''' department and position keeps its first row. Null columns fall back to 0 or "", and a
        ''' null position falls back to a single space.
        ''' </summary>
        Private Function MontaListaAprovacaoSolicitacaoPlanejamento(ByRef rsAprovacaoPlanejamento As Recordset) As Hashtable
            Try
                Dim AprovacaoPlanejamento As AprovacaoPlanejamentoLog
                Dim listaAprovacaoEmpresa As New Hashtable
                Dim listaAprovEstruturaDepartamentoEmpresa As Hashtable
                Dim listaAprovEstruturaEmpresa As Hashtable
                Dim listaAprovEstruturaCargoEmpresa As Hashtable
                Dim listaAprovEstruturaUsuarioEmpresa As Hashtable

                If rsAprovacaoPlanejamento.RecordCount > 0 Then
                    ' The RecordCount check comes first because ADO raises an error on MoveFirst
                    ' over an empty recordset. MoveFirst then makes sure reading starts at the
                    ' first row.
                    rsAprovacaoPlanejamento.MoveFirst()

                    While Not rsAprovacaoPlanejamento.EOF
                        AprovacaoPlanejamento = New AprovacaoPlanejamentoLog
                        With AprovacaoPlanejamento
                            .CodigoEmpresa = IIf(IsDBNull(rsAprovacaoPlanejamento.Fields("Empresa_Sap").Value), 0, rsAprovacaoPlanejamento.Fields("Empresa_Sap").Value)
                            .NumeroSolicitacaoPlanejamento = IIf(IsDBNull(rsAprovacaoPlanejamento.Fields("Num_Sap").Value), 0, rsAprovacaoPlanejamento.Fields("Num_Sap").Value)
                            .UsuarioDepAprovacao = IIf(IsDBNull(rsAprovacaoPlanejamento.Fields("UsrAprov_ApPlan").Value), "", rsAprovacaoPlanejamento.Fields("UsrAprov_ApPlan").Value)
                            .DepartamentoAprovacao = IIf(IsDBNull(rsAprovacaoPlanejamento.Fields("CodDep_ApPlan").Value), "", rsAprovacaoPlanejamento.Fields("CodDep_ApPlan").Value)
                            .CargoAprovacao = IIf(IsDBNull(rsAprovacaoPlanejamento.Fields("CodCargo_ApPlan").Value), " ", rsAprovacaoPlanejamento.Fields("CodCargo_ApPlan").Value)
                            ' The key has the same form built in
                            ' MontaListaSolicitacaoPlanejamentoPendente, so lookups there match.
                            ' Example: empresa 1, obra 10 gives "1|10", and a null side becomes 0.
                            .CodigoEmpresaObra = IIf(IsDBNull(rsAprovacaoPlanejamento.Fields("empresa").Value), 0, rsAprovacaoPlanejamento.Fields("empresa").Value) & "|" & IIf(IsDBNull(rsAprovacaoPlanejamento.Fields("obra").Value), 0, rsAprovacaoPlanejamento.Fields("obra").Value)

                            If Not (listaAprovacaoEmpresa.ContainsKey(.CodigoEmpresaObra)) Then
                                listaAprovEstruturaDepartamentoEmpresa = New Hashtable

                                listaAprovacaoEmpresa.Add(.CodigoEmpresaObra, listaAprovEstruturaDepartamentoEmpresa)
                            End If
                            listaAprovEstruturaDepartamentoEmpresa = listaAprovacaoEmpresa(.CodigoEmpresaObra)

                            ' The local names do not match the levels they hold. This one holds
                            ' the request level, the next holds departments, and
                            ' listaAprovEstruturaEmpresa holds users.
                            If Not (listaAprovEstruturaDepartamentoEmpresa.ContainsKey(.NumeroSolicitacaoPlanejamento)) Then
                                listaAprovEstruturaCargoEmpresa = New Hashtable

                                listaAprovEstruturaDepartamentoEmpresa.Add(.NumeroSolicitacaoPlanejamento, listaAprovEstruturaCargoEmpresa)
                            End If
                            listaAprovEstruturaCargoEmpresa = listaAprovEstruturaDepartamentoEmpresa(.NumeroSolicitacaoPlanejamento)

                            If Not (listaAprovEstruturaCargoEmpresa.ContainsKey(.DepartamentoAprovacao)) Then
                                listaAprovEstruturaUsuarioEmpresa = New Hashtable

                                listaAprovEstruturaCargoEmpresa.Add(.DepartamentoAprovacao, listaAprovEstruturaUsuarioEmpresa)
                            End If
                            listaAprovEstruturaUsuarioEmpresa = listaAprovEstruturaCargoEmpresa(.DepartamentoAprovacao)

                            If Not (listaAprovEstruturaUsuarioEmpresa.ContainsKey(.CargoAprovacao)) Then
                                listaAprovEstruturaEmpresa = New Hashtable

                                listaAprovEstruturaUsuarioEmpresa.Add(.CargoAprovacao, listaAprovEstruturaEmpresa)
                            End If
                            listaAprovEstruturaEmpresa = listaAprovEstruturaUsuarioEmpresa(.CargoAprovacao)

                            If Not (listaAprovEstruturaEmpresa.ContainsKey(.UsuarioDepAprovacao)) Then
                                ' The whole log object is stored as the value, but later code only
                                ' counts these entries and compares their user keys.
                                listaAprovEstruturaEmpresa.Add(.UsuarioDepAprovacao, AprovacaoPlanejamento)
                            End If

                            ' MoveNext runs inside the With block on every pass, including when
                            ' the user entry already existed.
                            rsAprovacaoPlanejamento.MoveNext()
                        End With
                    End While
                End If

                Return listaAprovacaoEmpresa

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Case 3 returns every pending request in the pairs. Cases 4 and 5 return one row per
        ''' pending request and per value band covering its total. Any other case value returns a
        ''' new Recordset on which no query was run.
        ''' </summary>
        Private Function ConsultaSolicitacoesPlanejamentoPendentesAprovacao(ByVal listaEmpresasObras As String, _
                                                                            ByVal tipoCaso As Byte) As Recordset
            Try
                Dim sSQL As Object = String.Empty
                Dim rsSolicitacaoAprovacaoPlanejamento As New Recordset
                Dim repSolicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento

                Select Case tipoCaso
                    Case CasoAprovacaoPendente.Caso3
                        sSQL = sSQL + String.Format(" SELECT SAP.Empresa_Sap, SAP.Num_Sap, empresa, obra")
                        sSQL = sSQL + String.Format(" FROM SolicitacaoAprovacaoPlanejamento  SAP")
                        sSQL = sSQL + String.Format(String.Format(" INNER JOIN dbo.fn_ListEmpObr('{0}',',') AS EMP", Replace(listaEmpresasObras, "'", "''")))
                        sSQL = sSQL + String.Format(" ON SAP.Empresa_Sap = EMP.Empresa AND SAP.Obra_Sap = EMP.obra ")
                        sSQL = sSQL + String.Format(" WHERE SAP.StatusAprovacao_SAp = 0")
                        sSQL = sSQL + String.Format(" ORDER BY SAP.Empresa_SAP")
                    Case CasoAprovacaoPendente.Caso4, CasoAprovacaoPendente.Caso5
                        ' ValorTot_Sap, NumeroEstruturaAprov and NumeroFaixaAprov exist only in
                        ' this query, so the filter reads them only for cases 4 and 5.
                        sSQL = sSQL + String.Format(" SELECT ITEM_SOLICITACAO.Empresa_Sap, ITEM_SOLICITACAO.Num_Sap, ITEM_SOLICITACAO.ValorTot_Sap, ")
                        sSQL = sSQL + String.Format(" FaixaAprovacao.NumEstAp_faixaAp AS NumeroEstruturaAprov, FaixaAprovacao.Num_FaixaAp AS NumeroFaixaAprov, empresa, obra")
                        sSQL = sSQL + String.Format(" FROM   AprovEmpresa")
                        sSQL = sSQL + String.Format(" INNER JOIN EstruturaAprovacao")
                        sSQL = sSQL + String.Format(" ON AprovEmpresa.NumEstruturaAprovacao_ApEmp = EstruturaAprovacao.Num_EstAp")
                        sSQL = sSQL + String.Format(" INNER JOIN FaixaAprovacao")
                        sSQL = sSQL + String.Format(" ON  EstruturaAprovacao.Num_EstAp = FaixaAprovacao.NumEstAp_faixaAp")

                        sSQL = sSQL + String.Format(" INNER JOIN (")
                        sSQL = sSQL + " SELECT SAP.Empresa_Sap, SAP.Num_Sap, Empresa, Obra, "
                        ' The derived table totals ValorSolicitado_Isap per request as
                        ' NUMERIC(18,2), with a null sum read as 0. Example: items of 300.00 and
                        ' 700.00 give 1000.00. Requests with no item rows are left out by the
                        ' inner join.
                        sSQL = sSQL + " COALESCE(SUM(CONVERT(NUMERIC(18 ,2), ISAP.ValorSolicitado_Isap ,0)),0) AS ValorTot_Sap "
                        sSQL = sSQL + " FROM SolicitacaoAprovacaoPlanejamento SAP "
                        sSQL = sSQL + " INNER JOIN ItensSolicitacaoAprovacaoPlanejamento ISAP  "
                        sSQL = sSQL + "      ON ISAP.NumSap_Isap = SAP.Num_Sap AND ISAP.Empresa_Isap = SAP.Empresa_Sap "
                        sSQL = sSQL & " INNER JOIN dbo.fn_ListEmpObr('" + Replace(listaEmpresasObras, "'", "''") + "',',') AS EMP"
                        sSQL = sSQL & " ON SAP.Empresa_Sap = EMP.Empresa AND SAP.Obra_Sap = EMP.obra "
                        sSQL = sSQL + " WHERE SAP.StatusAprovacao_Sap = 0"
                        sSQL = sSQL + " GROUP BY SAP.Empresa_Sap, SAP.Num_Sap, Empresa, Obra "
                        sSQL = sSQL + String.Format(" ) AS ITEM_SOLICITACAO")

                        ' Both band limits are inclusive. With bands 0 to 1000 and 1000 to 5000, a
                        ' total of 1000.00 falls in both and yields two rows.
                        sSQL = sSQL + String.Format(" ON  FaixaAprovacao.ValorInicial_faixaAp <= ITEM_SOLICITACAO.ValorTot_sap")
                        sSQL = sSQL + String.Format(" AND FaixaAprovacao.ValorFinal_faixaAp >= ITEM_SOLICITACAO.ValorTot_sap")
                        ' Rules are matched to the request's company here; the choice between
                        ' obra-specific and company-wide rules is made in the WHERE below.
                        sSQL = sSQL + String.Format(" AND Empresa_ApEmp = ITEM_SOLICITACAO.Empresa_Sap")
                        ' Tipo_ApEmp is compared with Caso4's value for both cases 4 and 5, so
                        ' both cases read the same set of band rules.
                        sSQL = sSQL + String.Format(" WHERE  AprovEmpresa.Tipo_ApEmp = " & CStr(CasoAprovacaoPendente.Caso4))
                        sSQL = sSQL + String.Format(" AND AprovEmpresa.NumEstruturaAprovacao_ApEmp = NumEstAp_faixaAp")
                        ' Same precedence as in case 2: a matching obra rule applies, or a
                        ' company-wide rule applies when the pair has no rule of this type. Any
                        ' ObraAprovacoes row for the pair with NumAprovSolicitacaoPlan_oa of 0 or
                        ' more also rules out the company-wide rule.
                        sSQL = sSQL + String.Format(" AND ((AprovEmpresa.Obra_ApEmp = obra")
                        sSQL = sSQL + String.Format(" OR (AprovEmpresa.Obra_ApEmp Is NULL ")
                        sSQL = sSQL + String.Format(" AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)")
                        sSQL = sSQL + String.Format(" AND NOT EXISTS(Select NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = empresa And oa.Obra_oa = obra And oa.NumAprovSolicitacaoPlan_oa >= 0))))")
                        ' Grouping collapses the repeated rows that several matching rules would
                        ' produce, leaving one row per request, structure and band.
                        sSQL = sSQL + String.Format(" GROUP BY ITEM_SOLICITACAO.Empresa_sap, ITEM_SOLICITACAO.Num_sap, ITEM_SOLICITACAO.ValorTot_sap, empresa, obra, ")
                        sSQL = sSQL + String.Format(" FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp")
                        sSQL = sSQL + String.Format(" ORDER BY ITEM_SOLICITACAO.Empresa_sap, ITEM_SOLICITACAO.Num_sap, ITEM_SOLICITACAO.ValorTot_sap, ")
                        sSQL = sSQL + String.Format(" FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp")
                    Case Else
                        ' An unknown case value skips the query and hands back an unopened
                        ' Recordset.
                        Return rsSolicitacaoAprovacaoPlanejamento
                End Select


                rsSolicitacaoAprovacaoPlanejamento = repSolicitacaoAprovacaoPlanejamento.LoadSqlRecordset(sSQL, Nothing, CommandTypeEnum.adCmdText)

                Return rsSolicitacaoAprovacaoPlanejamento
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' For each pending request row, counts the approvals already recorded for it. When the
        ''' logged-in user is not among them, the next position is that count plus 1, and it is
        ''' checked against the user's structure Hashtable. Qualifying Num_sap values are stored as
        ''' both key and value.
        ''' </summary>
        Private Function MontaListaSolicitacaoPlanejamentoPendente(ByRef rsSolicitacaoAprovacaoPlanejamento As Recordset, _
                                                                   ByRef listaEstruturaAprovUsuario As Hashtable, _
                                                                   ByRef listaAprovacaoEmpresa As Hashtable, _
                                                                   ByVal tipoCaso As Byte) As Hashtable
            Try
                Dim empresa As Short
                Dim solicitacao As Integer
                Dim chaveObraAprovEmp As String
                Dim estrutura As Integer
                Dim faixa As Integer
                Dim valor As Double
                Dim chaveEstrutura As Integer
                Dim sSQL As Object = String.Empty
                Dim listaSolicitacaoAprovacaoPlanejamento As New Hashtable
                Dim listaSolicitacaoPlanejamento As Hashtable
                Dim listaSolicitacaoCargo As Hashtable
                Dim listaSolicitacaoUsuario As Hashtable
                Dim listaSolicitacaoAprovEmp As Hashtable
                Dim listaSolicitacaoAprovEmpCargo As Hashtable
                Dim listaSolicitacaoAprovEmpUsuario As Hashtable
                Dim aprovouUsuarioSolicitacaoPlanejamento As Short
                Dim ordemAprovacao As Short
                Dim listaEmpCargoUsuario As Hashtable

                ' An empty recordset skips the loop, and an empty Hashtable is returned.
                If Not (IsNothing(rsSolicitacaoAprovacaoPlanejamento)) And rsSolicitacaoAprovacaoPlanejamento.RecordCount > 0 Then
                    rsSolicitacaoAprovacaoPlanejamento.MoveFirst()

                    While Not rsSolicitacaoAprovacaoPlanejamento.EOF
                        empresa = 0
                        aprovouUsuarioSolicitacaoPlanejamento = 0
                        ordemAprovacao = 0

                        empresa = IIf(IsDBNull(rsSolicitacaoAprovacaoPlanejamento.Fields("Empresa_sap").Value), 0, rsSolicitacaoAprovacaoPlanejamento.Fields("Empresa_sap").Value)
                        ' The key uses the empresa and obra columns from the list function, in the
                        ' same form used by the approvals Hashtable.
                        chaveObraAprovEmp = IIf(IsDBNull(rsSolicitacaoAprovacaoPlanejamento.Fields("empresa").Value), 0, rsSolicitacaoAprovacaoPlanejamento.Fields("empresa").Value) & "|" &
                                            IIf(IsDBNull(rsSolicitacaoAprovacaoPlanejamento.Fields("obra").Value), 0, rsSolicitacaoAprovacaoPlanejamento.Fields("obra").Value)

                        solicitacao = IIf(IsDBNull(rsSolicitacaoAprovacaoPlanejamento.Fields("Num_sap").Value), 0, rsSolicitacaoAprovacaoPlanejamento.Fields("Num_sap").Value)

                        ' Only cases 4 and 5 carry band fields; for case 3 the band values stay 0
                        ' and are never looked up.
                        If tipoCaso = CasoAprovacaoPendente.Caso4 Or tipoCaso = CasoAprovacaoPendente.Caso5 Then
                            valor = IIf(IsDBNull(rsSolicitacaoAprovacaoPlanejamento.Fields("ValorTot_sap").Value), 0, rsSolicitacaoAprovacaoPlanejamento.Fields("ValorTot_sap").Value)
                            estrutura = IIf(IsDBNull(rsSolicitacaoAprovacaoPlanejamento.Fields("NumeroEstruturaAprov").Value), 0, rsSolicitacaoAprovacaoPlanejamento.Fields("NumeroEstruturaAprov").Value)
                            faixa = IIf(IsDBNull(rsSolicitacaoAprovacaoPlanejamento.Fields("NumeroFaixaAprov").Value), 0, rsSolicitacaoAprovacaoPlanejamento.Fields("NumeroFaixaAprov").Value)
                        Else
                            valor = 0
                            estrutura = 0
                            faixa = 0
                        End If

                        chaveEstrutura = solicitacao
                        aprovouUsuarioSolicitacaoPlanejamento = 0
                        ' Position 1 is the value used when the request has no recorded approval
                        ' at all.
                        ordemAprovacao = 1
                        listaEmpCargoUsuario = New Hashtable

                        'loop para todas as solicitacoes pendentes e verificar se o usuario logado aprovou e qual sera a ordem de aprovacao
                        If listaAprovacaoEmpresa.ContainsKey(chaveObraAprovEmp) Then
                            ' A request with no entry in the approvals Hashtable keeps position 1
                            ' and is treated as not yet approved by the user.
                            listaSolicitacaoAprovEmp = listaAprovacaoEmpresa.Item(chaveObraAprovEmp)
                            If listaSolicitacaoAprovEmp.ContainsKey(solicitacao) Then
                                listaSolicitacaoAprovEmpCargo = listaSolicitacaoAprovEmp.Item(solicitacao)

                                ' The levels under the request are department, then position, then
                                ' user, despite the loop variable names.
                                For Each enumEmpCargo As DictionaryEntry In listaSolicitacaoAprovEmpCargo
                                    listaSolicitacaoAprovEmpUsuario = listaSolicitacaoAprovEmpCargo(enumEmpCargo.Key)

                                    For Each enumDep As DictionaryEntry In listaSolicitacaoAprovEmpUsuario
                                        For Each enumUsuario As DictionaryEntry In CType(listaSolicitacaoAprovEmpUsuario(enumDep.Key), Hashtable)
                                            ' The login comparison ignores case, so "ABC" and
                                            ' "abc" count as the same approver.
                                            If enumUsuario.Key.ToString().ToUpper() = usuarioLogado.ToUpper() Then
                                                aprovouUsuarioSolicitacaoPlanejamento = 1
                                            End If

                                            ' Adds one counter entry per recorded approval, with
                                            ' keys 0, 1, 2 and so on. Count therefore becomes the
                                            ' number of approvals across all departments and
                                            ' positions of the request.
                                            listaEmpCargoUsuario.Add(listaEmpCargoUsuario.Count(), listaEmpCargoUsuario.Count())
                                        Next
                                    Next
                                Next

                                'se não aprovou, vou verificar qual deve ser o número da próxima aprovação:
                                'o numero anterior acrescido de 1
                                If aprovouUsuarioSolicitacaoPlanejamento = 0 Then
                                    ' Example: two other users have approved under any
                                    ' departments, so Count is 2 and the logged-in user must hold
                                    ' position 3.
                                    ordemAprovacao = listaEmpCargoUsuario.Count() + 1
                                End If
                            End If
                        End If

                        'se o usuario nao aprovou ainda o item, entao eh para loop para verificar se o usuario seria proximo da aprovaco

                        If aprovouUsuarioSolicitacaoPlanejamento = 0 Then
                            Select Case tipoCaso
                                Case CasoAprovacaoPendente.Caso3
                                    ' For case 3, the user's structure for the pair must contain
                                    ' the computed position as a key.
                                    If listaEstruturaAprovUsuario.ContainsKey(chaveObraAprovEmp) Then
                                        listaSolicitacaoPlanejamento = listaEstruturaAprovUsuario.Item(chaveObraAprovEmp)
                                        If listaSolicitacaoPlanejamento.ContainsKey(ordemAprovacao) Then
                                            listaSolicitacaoAprovacaoPlanejamento.Add(solicitacao, solicitacao)
                                        End If
                                    End If
                                ' For cases 4 and 5, the lookup goes from the pair to the
                                ' structure number and then to the band number, reaching the table
                                ' of positions the user holds in that band.
                                Case CasoAprovacaoPendente.Caso4, CasoAprovacaoPendente.Caso5
                                    If listaEstruturaAprovUsuario.ContainsKey(chaveObraAprovEmp) = True Then
                                        listaSolicitacaoCargo = listaEstruturaAprovUsuario.Item(chaveObraAprovEmp)

                                        If listaSolicitacaoCargo.ContainsKey(estrutura) Then
                                            listaSolicitacaoUsuario = listaSolicitacaoCargo.Item(estrutura)

                                            If listaSolicitacaoUsuario.ContainsKey(faixa) Then
                                                listaSolicitacaoPlanejamento = listaSolicitacaoUsuario.Item(faixa)

                                                ' A total on a limit shared by two bands comes back once per
                                                ' band, so the key is set rather than added.
                                                If tipoCaso = CasoAprovacaoPendente.Caso4 Then
                                                    ' Case 4 accepts the request whenever the band table
                                                    ' holds any entry, without checking approval order.
                                                    If listaSolicitacaoPlanejamento.Count > 0 Then
                                                        listaSolicitacaoAprovacaoPlanejamento(solicitacao) = solicitacao
                                                    End If
                                                Else
                                                    ' Case 5 accepts the request only if the band table
                                                    ' holds the computed position.
                                                    If listaSolicitacaoPlanejamento.ContainsKey(ordemAprovacao) Then
                                                        listaSolicitacaoAprovacaoPlanejamento(solicitacao) = solicitacao
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Case Else
                            End Select
                        End If

                        ' The cursor advances after every row, whether or not that row was
                        ' accepted.
                        rsSolicitacaoAprovacaoPlanejamento.MoveNext()
                    End While
                End If

                Return listaSolicitacaoAprovacaoPlanejamento

            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class
End Namespace
