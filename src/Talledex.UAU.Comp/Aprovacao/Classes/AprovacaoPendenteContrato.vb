' Works out which contracts are waiting for a given user's approval and returns them as a
' comma-separated string of "company|contract" items. The entry method reads a Hashtable of
' approval cases and turns each case's company/work pairs into a string with
' EstruturaAprovEmpresa. It then runs one lookup path per case. Case 1 lists open contracts the
' user has not approved. Case 2 narrows the pairs through the department setup and then reuses
' case 1. Case 3 and cases 4 and 5 compare the user's approval structure with the approvals
' already recorded, counting them to find the next approval level. The login is kept in an
' instance field that the query and decision methods read, so the entry method must run first.
Imports Talledex.UAU.Dal
Imports System.Runtime.InteropServices


Namespace Aprovacao.Classes
''' <summary>
''' The class is hidden from COM callers even when the rest of the assembly is COM-visible.
''' </summary>
<ComVisible(False)> _
Public Class AprovacaoPendenteContrato
    Implements Aprovacao.Interfaces.IGerTipoAprovacao

    ''' <summary>
    ''' Set by the three-argument CriarListaAprovacaoPendente. The SQL builders embed it with its
    ''' quotes doubled, and MontaListaContratoPendente compares it without regard to case. Because
    ''' it is per-instance state, overlapping calls on one instance would overwrite each other's
    ''' login.
    ''' </summary>
    Private usuarioLogado As String = String.Empty

    ''' <summary>
    ''' This interface overload passes only the login, the case table and the query type on to the
    ''' three-argument overload.
    ''' </summary>
    Public Function CriarListaAprovacaoPendente(ByVal usrLogin As String, _
                                                ByVal casosDeAprovacao As Hashtable, _
                                                ByVal listaEmpresasObras As String, _
                                                ByVal listaFiltros As String, _
                                                ByVal departamento As String, _
                                                ByVal cargo As String, _
                                                ByVal tipoConsulta As Enumeradores.EnTipoConsultaAprovacao) As String Implements Interfaces.IGerTipoAprovacao.CriarListaAprovacaoPendente
        Try
            Return CriarListaAprovacaoPendente(usrLogin, casosDeAprovacao, tipoConsulta)
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its stack trace; the
            ' same pattern is used in every method here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each case key of casosDeAprovacao is turned into a pair list and handled by its own lookup.
    ''' Every case result is appended followed by a comma, even when the lookup found nothing, so
    ''' the string can hold empty items before the final clean-up.
    ''' </summary>
    Public Function CriarListaAprovacaoPendente(ByVal usrLogin As String, _
                                                ByVal casosDeAprovacao As Hashtable, _
                                                ByVal tipoConsulta As Enumeradores.EnTipoConsultaAprovacao) As String Implements Interfaces.IGerTipoAprovacao.CriarListaAprovacaoPendente
        Try
            Dim listaEmpresaRetorno As String = String.Empty
            Dim estruturaAprov As New EstruturaAprovEmpresa
            Dim CadeiaCaracteres As String = String.Empty
            ' This must be set before any case runs, because the private lookups read the field
            ' rather than take the login as a parameter.
            usuarioLogado = usrLogin
            ' IsDBNull is True only for DBNull.Value. In that case no case runs and an empty
            ' string goes to RemoverItensVazios.
            If Not IsDBNull(casosDeAprovacao) Then
                'CASO 1 NÃO EXISTE APROVADOR PARA A EMPRESA/OBRA E EMPRESA/OBRA/CONTRATO
                CadeiaCaracteres = estruturaAprov.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso1), "")
                ' An empty string means the case has no company/work pairs, so its database query
                ' is skipped.
                If CadeiaCaracteres <> "" Then
                    ' Case 1 items carry a trailing pipe from MontarListaEmpresaString. For
                    ' example, contracts 120 and 121 of company 1 give "1|120|,1|121|" before the
                    ' extra comma.
                    listaEmpresaRetorno &= ConsultarAprovacoesPendentesCaso1(CadeiaCaracteres) & ","
                End If

                'CASO 2 EXISTE APROVADOR PARA EMPRESA E OBRA MAS DEVE SER USADO FLUXO DE APROV VAMOS SOMENTE TRAZER QUAL O PRÓXIMO USUÁRIO APROVADOR
                CadeiaCaracteres = estruturaAprov.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso2), "")
                If CadeiaCaracteres <> "" Then
                    ' Case 2 ends in the case 1 query, so its items have the same
                    ' "company|contract|" shape.
                    listaEmpresaRetorno &= ConsultarAprovacoesPendentesCaso2(CadeiaCaracteres) & ","

                End If

                'CASO 3 SE EXISTE APROVADOR PARA EMPRESA/OBRA/DEPTO/CARGO/USER E POSSUI SOMENTE FAIXA DE VALOR 
                CadeiaCaracteres = estruturaAprov.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso3), "")
                If CadeiaCaracteres <> "" Then
                    ' Case 3 returns the keys of its pending table joined by casoAprovacaoToString
                    ' with a "|" argument.
                    listaEmpresaRetorno &= ConsultarAprovacoesPendentesCaso3(CadeiaCaracteres) & ","
                End If

                'CASO 4 EXISTE APROVADOR PARA AS EMPRESAS/OBRAS PORÉM EXISTE FILTRO DE PERIODO
                CadeiaCaracteres = estruturaAprov.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso4), "")
                If CadeiaCaracteres <> "" Then
                    ' Cases 4 and 5 share one path. The difference is made in
                    ' MontaListaContratoPendente: case 4 accepts any entry at the matched range,
                    ' while case 5 needs the next approval level.
                    listaEmpresaRetorno &= ConsultarAprovacoesPendentesPorFaixa(CadeiaCaracteres, Enumeradores.CasoAprovacaoPendente.Caso4) & ","
                End If

                'CASO 5 EXISTE APROVADOR PARA AS EMPRESAS/OBRAS PORÉM EXISTE FILTRO DE CARGO
                CadeiaCaracteres = estruturaAprov.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso5), "")
                If CadeiaCaracteres <> "" Then
                    listaEmpresaRetorno &= ConsultarAprovacoesPendentesPorFaixa(CadeiaCaracteres, Enumeradores.CasoAprovacaoPendente.Caso5) & ","
                End If

            End If

            ' Drops the empty items of cases with no result and the trailing comma.
            Return estruturaAprov.RemoverItensVazios(listaEmpresaRetorno)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Selects open contracts (Status_cont &lt;&gt; 1) whose company and work appear in the pair
    ''' list and that have no AprovacaoContrato row for the logged user. The list has the
    ''' "1|10,1|11" form that ConsultarAprovacoesPendentesCaso2 builds, split by fn_ListEmpObr on
    ''' commas. Apostrophes are doubled in both values so they cannot end the SQL string literals
    ''' early.
    ''' </summary>
    Private Function ConsultarAprovacoesPendentesCaso1(ByVal listaEmpresas As String) As String

        Try
            Dim repContratos As New Repositorio.Contratos
            Dim strGeneratedQuery As String = String.Empty
            strGeneratedQuery = String.Format("SELECT c.Empresa_cont, c.Cod_cont" & vbCrLf &
                                              "                         FROM Contratos AS c" & vbCrLf &
                                              "                         INNER JOIN dbo.fn_ListEmpObr('{0}', ',') AS EMP" & vbCrLf &
                                              "                         ON C.Empresa_cont = EMP.Empresa" & vbCrLf &
                                              "                         AND C.Obra_cont = EMP.obra " & vbCrLf &
                                              "                         WHERE c.Status_cont <> 1" & vbCrLf &
                                              "                         AND NOT EXISTS(SELECT NULL " & vbCrLf &
                                              "			                            FROM AprovacaoContrato AS ac" & vbCrLf &
                                              "			                            WHERE ac.Empresa_ApCont = c.Empresa_cont" & vbCrLf &
                                              "			                            AND ac.CodCont_ApCont = c.Cod_cont" & vbCrLf &
                                              "			                            AND ac.UsrAprov_ApCont = '{1}')" & vbCrLf &
                                              "                         ORDER BY c.Empresa_cont, c.Cod_cont", Replace(listaEmpresas, "'", "''"), Replace(usuarioLogado, "'", "''"))

            ' The raw SQL is loaded into the repository's default view, which
            ' MontarListaEmpresaString then walks row by row.
            repContratos.loadDefaultView(strGeneratedQuery)
            Return MontarListaEmpresaString(repContratos)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the company/work pairs whose contract-type AprovEmpresa rows are linked, through
    ''' AprovEmpDepartamento and UsrLot, to the logged user's department. Those pairs are then
    ''' handed to the case 1 query. The result is empty when no pair survives the filter.
    ''' </summary>
    Private Function ConsultarAprovacoesPendentesCaso2(ByVal listaEmpresasObras As String) As String
        Try
            Dim repAprovEmpresa As New Repositorio.AprovEmpresa
            Dim repUsrLot As New Repositorio.UsrLot
            Dim listaEmpresas As String = String.Empty
            Dim listaEmpresaAprovacao As String = String.Empty
            Dim strGeneratedQuery As String
            Dim estruturaAprov As New EstruturaAprovEmpresa
            Dim empresaObra As String

            With repAprovEmpresa
                .Query.AddResultColumn("Empresa_ApEmp")
                .Query.AddResultColumn("Empresa")
                .Query.AddResultColumn("Obra")
                ' A left join on Num_ApEmp = Num_ApEmpDep brings in the department rows of each
                ' AprovEmpresa record.
                .Joins.Add("AprovEmpDepartamento", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("AprovEmpDepartamento").Num_ApEmp.JoinColumn = "Num_ApEmpDep"

                ' The fn_ListEmpObr output is joined as EmpObras on company only. The work is
                ' matched later in the text appended to the generated SQL.
                .Joins.Add(String.Concat("SELECT * FROM fn_ListEmpObr('", Replace(listaEmpresasObras, "'", "''"), "',',')"), "EmpObras", JoinParameter.enumJoinType.LeftOuterJoin, True)
                .Joins("EmpObras").Empresa_ApEmp.JoinColumn = "Empresa"

                .Joins.Add("UsrLot", JoinParameter.enumJoinType.LeftOuterJoin)
                ' UsrLot rows are tied to the department code of AprovEmpDepartamento through
                ' Depto_ul, so the user filter below limits results to the user's department.
                .Joins("UsrLot").AddJoinCondition(.Joins("AprovEmpDepartamento"), Repositorio.AprovEmpDepartamento.Parameters.CodDep_ApEmpDep, WhereParameter.Operand.Equal).JoinColumn = "Depto_ul"
                .Where.Tipo_ApEmp.Value = Enumeradores.TipoAprovacaoPendente.TipoAprovacaoContrato
                ' With UseParameter False the value is written straight into the SQL text instead
                ' of being bound as a parameter.
                .Where.Tipo_ApEmp.UseParameter = False

                ' The value is written inline, so it has to carry its own quotes, with inner
                ' apostrophes doubled.
                repUsrLot.Where.User_ul.Value = String.Concat("'", Replace(usuarioLogado, "'", "''"), "'")
                repUsrLot.Where.User_ul.UseParameter = False
                repAprovEmpresa.Query.AddWhereParemeter(repUsrLot.Where.User_ul)
                ' A pair matches in two ways. One is a row for exactly that work. The other is a
                ' company-wide row (Obra_ApEmp NULL), which counts only when no work-specific row
                ' of the same type exists and ObraAprovacoes holds no value of 0 or more in the
                ' column given by retornaColunaNumAprovObra. GROUP BY keeps one row per pair.
                strGeneratedQuery = String.Concat(repAprovEmpresa.Query.GenerateSQL("AND"), " AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra" & vbCrLf &
                                                                                                      "                         OR (AprovEmpresa.Obra_ApEmp Is NULL " & vbCrLf &
                                                                                                      "                        AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)" & vbCrLf &
                                                                                                      "                        AND NOT EXISTS(Select NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = empresa And oa.Obra_oa = obra And ", estruturaAprov.retornaColunaNumAprovObra(EnTipoAprovacaoDepto.ContratoServMat), " >= 0)))) " & vbCrLf & _
                                                                                                      "                      GROUP BY Empresa_ApEmp, Empresa, Obra ")
                .loadDefaultView(strGeneratedQuery)
            End With
            empresaObra = String.Empty
            ' Each pair is added as "company|work,". For example, works 10 and 11 of company 1
            ' give "1|10,1|11,".
            While Not repAprovEmpresa.DefaultView.EOF
                empresaObra = repAprovEmpresa.GetColumn("empresa") & "|" & repAprovEmpresa.GetColumn("obra")
                listaEmpresas &= empresaObra & ","
                repAprovEmpresa.DefaultView.MoveNext()
            End While
            If listaEmpresas.Trim <> "" Then
                ' Cuts the trailing comma, so "1|10,1|11," becomes "1|10,1|11", the form
                ' fn_ListEmpObr receives in case 1.
                listaEmpresas = Mid(listaEmpresas, 1, Len(listaEmpresas) - 1)

                listaEmpresaAprovacao = ConsultarAprovacoesPendentesCaso1(listaEmpresas)
            End If

            Return listaEmpresaAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads the user's approval structure by department for the pairs, the approvals already
    ''' recorded for those contracts, and the open contracts. MontaListaContratoPendente then keeps
    ''' the contracts whose next approval level appears in the user's structure. Empty string when
    ''' the structure query finds nothing.
    ''' </summary>
    Private Function ConsultarAprovacoesPendentesCaso3(ByVal listaEmpresas As String) As String

        Try
            Dim estruturaAprov As New EstruturaAprovEmpresa
            Dim rsLoadCasoAprovacao As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim rsaprovacaoContrato As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim rsContrato As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim listaEstruturaAprovUsuario As Hashtable
            Dim listaAprovacaoEmpresa As Hashtable
            Dim listaEmpresasRetorno As String = String.Empty

            'CASO 3 EXISTE APROVADOR SE EXISTIR DEVE SOMENTE CONTROLAR FAIXA DE VALOR. ESSE CARA PODE APROVAR QUALQUER CONTRATO ANTES QUE ELE PASSE PARA O PRÓXIMO APROVADOR (MAIOR VALOR)

            rsLoadCasoAprovacao = estruturaAprov.ConsultaEstruturaAprovacaoPorDepartamentoEmpObra(usuarioLogado, listaEmpresas, 0, "")
            ' When the user has no structure rows for these pairs, the empty result is returned
            ' without running the contract queries.
            If rsLoadCasoAprovacao.RecordCount > 0 Then
                listaEstruturaAprovUsuario = estruturaAprov.MontaListaEstruturaAprovacaoPorDepartamentoEmpObra(rsLoadCasoAprovacao)

                If Not IsNothing(listaEstruturaAprovUsuario) Then
                    ' The pair list is rebuilt from the structure table, so the following queries
                    ' cover only pairs where the user is part of the structure.
                    listaEmpresas = estruturaAprov.casoAprovacaoToString(listaEstruturaAprovUsuario, "")

                    rsaprovacaoContrato = ConsultaAprovacaoUsuario(listaEmpresas)
                    ' An empty table is the default, so the ContainsKey lookups in
                    ' MontaListaContratoPendente still work when nobody has approved anything yet.
                    listaAprovacaoEmpresa = New Hashtable
                    If rsaprovacaoContrato.RecordCount > 0 Then
                        listaAprovacaoEmpresa = MontaListaAprovacaoContrato(rsaprovacaoContrato)
                    End If

                    ' This recordset is closed once its rows are copied into the Hashtable; only
                    ' the table is used after this point.
                    rsaprovacaoContrato.Close()

                    Dim listaContratosPendentes As New Hashtable
                    rsContrato = ConsultaContratosPendentesAprovacao(listaEmpresas, Enumeradores.CasoAprovacaoPendente.Caso3)
                    listaContratosPendentes = MontaListaContratoPendente(rsContrato, listaEstruturaAprovUsuario, listaAprovacaoEmpresa, 3)
                    rsContrato.Close()
                    listaEmpresasRetorno = estruturaAprov.casoAprovacaoToString(listaContratosPendentes, "|")
                Else
                    listaEmpresasRetorno = ""
                End If
            Else
                listaEmpresasRetorno = ""
            End If
            ' Closed on every path that returns normally, whether or not any structure rows were
            ' found.
            rsLoadCasoAprovacao.Close()
            Return listaEmpresasRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same steps as case 3, but it uses the value-range structure. The contract query returns each
    ''' contract's total together with the structure and range whose bounds hold that total.
    ''' tipoCaso picks case 4 or case 5 rules, and it narrows to the Byte parameter of
    ''' MontaListaContratoPendente.
    ''' </summary>
    Private Function ConsultarAprovacoesPendentesPorFaixa(ByVal listaEmpresasObras As String, _
                                                          ByVal tipoCaso As Enumeradores.CasoAprovacaoPendente) As String
        Try
            Dim estruturaAprov As New EstruturaAprovEmpresa
            Dim listaEstruturaAprovUsuario As Hashtable
            Dim listaAprovacaoContrato As Hashtable
            Dim listaContratosPendentes As Hashtable
            Dim rsLoadCasoAprovacao As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim rsAprovacaoContrato As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim rsContrato As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim listaEmpresasRetorno As String = String.Empty

            ' Empty strings and zero are passed as the extra filter arguments of the structure
            ' query, in the same way as the case 3 call.
            rsLoadCasoAprovacao = estruturaAprov.ConsultaEstruturaAprovacaoFaixaDeValoresEmpObra(usuarioLogado, listaEmpresasObras, 0, "", "")
            If rsLoadCasoAprovacao.RecordCount > 0 Then
                listaEstruturaAprovUsuario = estruturaAprov.MontaListaEstruturaAprovacaoFaixaDeValoresEmpObra(rsLoadCasoAprovacao)

                If Not IsNothing(listaEstruturaAprovUsuario) Then
                    ' The pair list is replaced by the pairs found in the user's range structure
                    ' before the approval and contract queries run.
                    listaEmpresasObras = estruturaAprov.casoAprovacaoToString(listaEstruturaAprovUsuario, "")

                    rsAprovacaoContrato = ConsultaAprovacaoUsuario(listaEmpresasObras)
                    listaAprovacaoContrato = New Hashtable
                    If rsAprovacaoContrato.RecordCount > 0 Then
                        listaAprovacaoContrato = MontaListaAprovacaoContrato(rsAprovacaoContrato)
                    End If

                    ' Closed before the contract query, since only the Hashtable built from it is
                    ' used afterwards.
                    rsAprovacaoContrato.Close()

                    listaContratosPendentes = New Hashtable
                    rsContrato = ConsultaContratosPendentesAprovacao(listaEmpresasObras, tipoCaso)
                    listaContratosPendentes = MontaListaContratoPendente(rsContrato, listaEstruturaAprovUsuario, listaAprovacaoContrato, tipoCaso)
                    rsContrato.Close()
                    listaEmpresasRetorno = estruturaAprov.casoAprovacaoToString(listaContratosPendentes, "|")
                Else
                    listaEmpresasRetorno = ""
                End If
            Else
                listaEmpresasRetorno = ""
            End If
            ' Closed on every path that returns normally, as in case 3.
            rsLoadCasoAprovacao.Close()
            Return listaEmpresasRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Walks the default view from its current row and writes each contract as
    ''' "company|contract|,". It then drops the final comma, so two rows give "1|120|,1|121|". An
    ''' empty view returns an empty string.
    ''' </summary>
    Private Function MontarListaEmpresaString(ByVal repContratos As Repositorio.Contratos) As String
        Try
            Dim listaEmpresaRetorno As String = String.Empty

            While Not repContratos.DefaultView.EOF
                listaEmpresaRetorno &= repContratos.GetColumn("Empresa_cont") & "|" & repContratos.GetColumn("Cod_cont") & "|,"
                repContratos.DefaultView.MoveNext()
            End While

            If listaEmpresaRetorno.Trim <> "" Then
                listaEmpresaRetorno = Mid(listaEmpresaRetorno, 1, Len(listaEmpresaRetorno) - 1)
            End If
            Return listaEmpresaRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every recorded approval, by any user, on open contracts in the given pairs. Each row
    ''' carries the company and work from fn_ListEmpObr, so approvals can later be grouped by pair.
    ''' </summary>
    Private Function ConsultaAprovacaoUsuario(ByVal listaEmpresasObras As String) As UAUADODB.Recordset
        Try
            Dim consultaSQL As Object = String.Empty
            Dim repAprovacaoContrato As New Repositorio.AprovacaoContrato

            consultaSQL = String.Format("SELECT AC.Empresa_ApCont, AC.CodCont_ApCont, AC.UsrAprov_ApCont, AC.CodDep_ApCont, AC.CodCargo_ApCont, Empresa, Obra " & vbCrLf & _
                                        "                         FROM AprovacaoContrato AC" & vbCrLf & _
                                        "                         INNER JOIN Contratos c" & vbCrLf & _
                                        "                         ON c.Empresa_cont = AC.Empresa_ApCont AND c.Cod_cont = AC.CodCont_ApCont" & vbCrLf & _
                                        "                         INNER JOIN dbo.fn_ListEmpObr('{0}',',') AS EMP" & vbCrLf & _
                                        "                         ON c.Empresa_cont = EMP.Empresa AND c.Obra_cont = EMP.obra" & vbCrLf & _
                                        "                         WHERE c.Status_cont <> 1" & vbCrLf & _
                                        "                         ORDER BY AC.Empresa_ApCont, AC.CodCont_ApCont", Replace(listaEmpresasObras, "'", "''"))

            ' The SQL is passed as Object, together with Nothing for parameters and adCmdText, so
            ' LoadSqlRecordset runs it as plain text.
            Return repAprovacaoContrato.LoadSqlRecordset(consultaSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Nests the approval rows as "company|work" → contract number → department → cargo → user →
    ''' AprovacaoContratoLog. For example, a row (1, 120, USR1, D1, C1, 1, 10) is stored at
    ''' table("1|10")(120)("D1")("C1")("USR1"). DBNull becomes 0 for numbers, "" for department, a
    ''' single space for cargo, and 0 for company and work.
    ''' </summary>
    Private Function MontaListaAprovacaoContrato(ByRef rsAprovacaoContrato As UAUADODB.Recordset) As Hashtable
        Try
            Dim listaAprovacaoContrato As New Hashtable
            If rsAprovacaoContrato.RecordCount > 0 Then
                ' Moves to the first row so the walk does not depend on where the cursor was left.
                rsAprovacaoContrato.MoveFirst()
                While Not rsAprovacaoContrato.EOF
                    Dim ApContrato As New AprovacaoContratoLog()
                    With ApContrato
                        .CodigoEmpresa = If(IsDBNull(rsAprovacaoContrato.Fields("Empresa_ApCont").Value), 0, rsAprovacaoContrato.Fields("Empresa_ApCont").Value)
                        .NumeroContrato = If(IsDBNull(rsAprovacaoContrato.Fields("CodCont_ApCont").Value), 0, rsAprovacaoContrato.Fields("CodCont_ApCont").Value)
                        .UsuarioDepAprovacao = If(IsDBNull(rsAprovacaoContrato.Fields("UsrAprov_ApCont").Value), "", rsAprovacaoContrato.Fields("UsrAprov_ApCont").Value)
                        .DepartamentoAprovacao = If(IsDBNull(rsAprovacaoContrato.Fields("CodDep_ApCont").Value), "", rsAprovacaoContrato.Fields("CodDep_ApCont").Value)
                        .CargoAprovacao = If(IsDBNull(rsAprovacaoContrato.Fields("CodCargo_ApCont").Value), " ", rsAprovacaoContrato.Fields("CodCargo_ApCont").Value)
                        ' The key is built the same way as numEmpresaObra in
                        ' MontaListaContratoPendente, so that method can find it.
                        .CodigoEmpresaObra = If(IsDBNull(rsAprovacaoContrato.Fields("empresa").Value), 0, rsAprovacaoContrato.Fields("empresa").Value) & "|" & _
                                             If(IsDBNull(rsAprovacaoContrato.Fields("obra").Value), 0, rsAprovacaoContrato.Fields("obra").Value)

                        Dim hEmpresas As Hashtable
                        Dim hContratos As Hashtable
                        Dim hDepto As Hashtable
                        Dim hCargos As Hashtable

                        If Not CBool(listaAprovacaoContrato.ContainsKey(.CodigoEmpresaObra)) Then
                            hEmpresas = New Hashtable
                            listaAprovacaoContrato.Add(.CodigoEmpresaObra, hEmpresas)
                        End If

                        ' Reading the key back after the optional Add gives either the existing
                        ' inner table or the one just created; the same is done at each lower
                        ' level.
                        hEmpresas = listaAprovacaoContrato.Item(.CodigoEmpresaObra)

                        If Not CBool(hEmpresas.ContainsKey(.NumeroContrato)) Then
                            hContratos = New Hashtable
                            hEmpresas.Add(.NumeroContrato, hContratos)
                        End If

                        hContratos = hEmpresas.Item(.NumeroContrato)

                        If Not CBool(hContratos.ContainsKey(.DepartamentoAprovacao)) Then
                            hDepto = New Hashtable
                            hContratos.Add(.DepartamentoAprovacao, hDepto)
                        End If

                        hDepto = hContratos.Item(.DepartamentoAprovacao)

                        If Not CBool(hDepto.ContainsKey(.CargoAprovacao)) Then
                            hCargos = New Hashtable
                            hDepto.Add(.CargoAprovacao, hCargos)
                        End If

                        hCargos = hDepto.Item(.CargoAprovacao)

                        ' A repeated user under the same contract, department and cargo keeps only
                        ' its first row, so each approver is counted once there.
                        If Not CBool(hCargos.ContainsKey(.UsuarioDepAprovacao)) Then
                            hCargos.Add(.UsuarioDepAprovacao, ApContrato)
                        End If

                        ' The cursor moves forward inside the With block. The loop ends when EOF
                        ' is reached.
                        rsAprovacaoContrato.MoveNext()
                    End With
                End While
            End If
            Return listaAprovacaoContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the contract query for the chosen case. Case 3 returns the open contracts of the
    ''' pairs. Cases 4 and 5 return each open contract with its item total and every approval range
    ''' (Tipo_ApEmp 0) whose start and end hold that total. Any other case returns a fresh recordset
    ''' without running a query.
    ''' </summary>
    Private Function ConsultaContratosPendentesAprovacao(ByVal listaEmpresasObras As String, _
                                                         ByVal tipoCaso As Enumeradores.CasoAprovacaoPendente) As UAUADODB.Recordset
        Try
            Dim consultaSQL As Object = String.Empty
            Dim rsContrato As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim reContrato As New Repositorio.Contratos

            Select Case tipoCaso
                Case Enumeradores.CasoAprovacaoPendente.Caso3
                    consultaSQL = consultaSQL & _
                                   String.Format(" SELECT c.Empresa_cont, c.Cod_cont, Empresa, Obra ") & _
                                   String.Format(" FROM Contratos c") & _
                                   String.Format(" INNER JOIN dbo.fn_ListEmpObr('" & Replace(listaEmpresasObras, "'", "''") & "',',') AS EMP") & _
                                   String.Format(" ON c.Empresa_cont = EMP.Empresa AND c.Obra_cont = EMP.obra ") & _
                                   String.Format(" WHERE c.Status_cont <> 1") & _
                                   String.Format(" ORDER BY c.Empresa_cont, c.Cod_cont")

                ' The total is the sum of quantity × price over ItensContrato, as NUMERIC(18,2).
                ' Because of the inner join, a contract with no items gives no row. For example, a
                ' total of 15000 matches a range of 10000–50000 but not one of 0–9999. A contract
                ' gives one row for each matching structure and range.
                Case Enumeradores.CasoAprovacaoPendente.Caso4, Enumeradores.CasoAprovacaoPendente.Caso5
                    consultaSQL = consultaSQL & _
                                  String.Format(" SELECT ITEM_CONTRATO.Empresa_cont, ITEM_CONTRATO.Cod_cont, ITEM_CONTRATO.ValorTot_cont, FaixaAprovacao.NumEstAp_faixaAp AS NumeroEstruturaAprov, FaixaAprovacao.Num_FaixaAp AS NumeroFaixaAprov, Empresa, Obra") & _
                                  String.Format(" FROM   AprovEmpresa") & _
                                  String.Format(" INNER JOIN EstruturaAprovacao") & _
                                  String.Format(" ON AprovEmpresa.NumEstruturaAprovacao_ApEmp = EstruturaAprovacao.Num_EstAp") & _
                                  String.Format(" INNER JOIN FaixaAprovacao") & _
                                  String.Format(" ON  EstruturaAprovacao.Num_EstAp = FaixaAprovacao.NumEstAp_faixaAp") & _
                                  String.Format(" INNER JOIN (") & _
                                  " SELECT c.Empresa_cont, c.Cod_cont, " & _
                                  " COALESCE(SUM(CONVERT(NUMERIC(18 ,2) ,ic.Qtde_itens * ic.Preco_itens ,0)),0) AS ValorTot_cont, Empresa, Obra " & _
                                  " FROM Contratos c" & _
                                  " INNER JOIN ItensContrato ic  " & _
                                  "      ON ic.Contrato_itens = c.Cod_cont AND ic.Empresa_itens = c.Empresa_cont " & _
                                    String.Concat(" INNER JOIN dbo.fn_ListEmpObr('", Replace(listaEmpresasObras, "'", "''"), "',',') AS EMP") & _
                                    " ON c.Empresa_cont = EMP.Empresa AND c.Obra_cont = EMP.obra " & _
                                  " WHERE c.Status_cont <> 1" & _
                                  " GROUP BY c.Empresa_cont, c.Cod_cont, EMP.Empresa, EMP.Obra " & _
                                  String.Format(" ) AS ITEM_CONTRATO") & _
                                  String.Format(" ON  FaixaAprovacao.ValorInicial_faixaAp <= ITEM_CONTRATO.ValorTot_cont") & _
                                  String.Format(" AND FaixaAprovacao.ValorFinal_faixaAp >= ITEM_CONTRATO.ValorTot_cont") & _
                                  String.Format(" AND Empresa_ApEmp = ITEM_CONTRATO.Empresa_cont") & _
                                  String.Format(" WHERE  AprovEmpresa.Tipo_ApEmp = " & 0) & _
                                  String.Format(" AND AprovEmpresa.NumEstruturaAprovacao_ApEmp = NumEstAp_faixaAp") & _
                                   "       AND ((AprovEmpresa.Obra_ApEmp = obra" & _
                                   "        OR (AprovEmpresa.Obra_ApEmp Is NULL " & _
                                   "       AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)" & _
                                   "       AND NOT EXISTS(Select NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = empresa And oa.Obra_oa = obra And oa.NumAprovContrato_oa >= 0))))" & _
                                   String.Format(" GROUP BY ITEM_CONTRATO.Empresa_cont, ITEM_CONTRATO.Cod_cont, ITEM_CONTRATO.ValorTot_cont, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp, Empresa, Obra") & _
                                   String.Format(" ORDER BY ITEM_CONTRATO.Empresa_cont, ITEM_CONTRATO.Cod_cont, ITEM_CONTRATO.ValorTot_cont, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp")

                Case Else
                    Return rsContrato
            End Select
            ' Only cases 3, 4 and 5 reach this point; the query runs as plain text through the
            ' Contratos repository.
            rsContrato = reContrato.LoadSqlRecordset(consultaSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            Return rsContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each contract row, this checks the approvals already recorded. A contract the user has
    ''' already approved is skipped. Otherwise the next level is the number of recorded approver
    ''' entries plus one. The case rule then decides whether the contract is pending for the user.
    ''' Result keys and values are both "company|contract".
    ''' </summary>
    Private Function MontaListaContratoPendente(ByRef rsContrato As UAUADODB.Recordset, _
                                                ByRef listaEstruturaAprovUsuario As Hashtable, _
                                                ByRef listaAprovacaoEmpresa As Hashtable, _
                                                ByVal tipoCaso As Byte) As Hashtable
        Try
            Dim cadeiaCaracter As Object = String.Empty
            Dim listaContratosRetorno As New Hashtable

            If Not IsNothing(rsContrato) And rsContrato.RecordCount > 0 Then
                rsContrato.MoveFirst()
                While Not rsContrato.EOF
                    Dim usuarioAprovador As Short = 0
                    Dim nivelAprovador As Short = 0
                    ' Company and work come from the fn_ListEmpObr columns, giving the same
                    ' "company|work" key format as MontaListaAprovacaoContrato.
                    Dim numEmpresa As Short = If(IsDBNull(rsContrato.Fields("Empresa").Value), 0, rsContrato.Fields("Empresa").Value)
                    Dim numEmpresaObra As String = If(IsDBNull(rsContrato.Fields("empresa").Value), 0, rsContrato.Fields("empresa").Value) & _
                                                   "|" & If(IsDBNull(rsContrato.Fields("obra").Value), 0, rsContrato.Fields("obra").Value)
                    Dim numContrato As Integer = If(IsDBNull(rsContrato.Fields("Cod_cont").Value), 0, rsContrato.Fields("Cod_cont").Value)
                    Dim valorContrato As Double
                    Dim numeroEstruturaAprovContrato As Integer
                    Dim numeroFaixaAprovContrato As Integer

                    ' Only the range cases read these columns, because only the case 4 and 5 query
                    ' returns them.
                    If tipoCaso = Enumeradores.CasoAprovacaoPendente.Caso4 Or tipoCaso = Enumeradores.CasoAprovacaoPendente.Caso5 Then
                        valorContrato = CDbl(If(IsDBNull(rsContrato.Fields("ValorTot_cont").Value), 0, rsContrato.Fields("ValorTot_cont").Value))
                        numeroEstruturaAprovContrato = CInt(If(IsDBNull(rsContrato.Fields("NumeroEstruturaAprov").Value), 0, rsContrato.Fields("NumeroEstruturaAprov").Value))
                        numeroFaixaAprovContrato = CInt(If(IsDBNull(rsContrato.Fields("NumeroFaixaAprov").Value), 0, rsContrato.Fields("NumeroFaixaAprov").Value))
                    Else
                        numeroEstruturaAprovContrato = 0
                        numeroFaixaAprovContrato = 0
                    End If

                    ' Add throws on a duplicate key. Cases 4 and 5 can meet a pair once per
                    ' matching range, so they set the key instead of adding it.
                    cadeiaCaracter = numEmpresa & "|" & numContrato

                    'Verifica se o usuário já tem aprovação sobre o contrato.
                    usuarioAprovador = 0
                    ' A contract with no recorded approvals starts at level 1, meaning the user
                    ' would be the first approver.
                    nivelAprovador = 1

                    Dim hEmpresas As Hashtable
                    Dim hContratos As Hashtable
                    Dim hDepto As Hashtable
                    Dim hCargos As Hashtable
                    Dim hUsuarios As Hashtable
                    Dim objAprovacao As New Hashtable

                    If CBool(listaAprovacaoEmpresa.ContainsKey(numEmpresaObra)) Then
                        hEmpresas = listaAprovacaoEmpresa.Item(numEmpresaObra)
                        If CBool(hEmpresas.ContainsKey(numContrato)) Then
                            'UMA NÃO DEVE SER A UNICA PORQUE DEPARTAMENTO E CARGO NÃO INTERFEREM NA DECISAO. A ÚNICA SOMENTE EM HIERARQUIAS
                            hCargos = hEmpresas.Item(numContrato)

                            For Each objDepto As DictionaryEntry In hCargos
                                hDepto = hCargos.Item(objDepto.Key)

                                For Each objCargo As DictionaryEntry In hDepto
                                    hUsuarios = hDepto.Item(objCargo.Key)

                                    For Each objUsusario As DictionaryEntry In hUsuarios
                                        ' Case is ignored, so a login stored in different letter
                                        ' case still counts as the user's own approval.
                                        If objUsusario.Key.ToString.ToUpper = usuarioLogado.ToUpper Then
                                            usuarioAprovador = 1
                                        End If
                                        ' Only Count is read. It totals every approver entry
                                        ' across all departments and cargos, including the user's
                                        ' own.
                                        objAprovacao.Add(objAprovacao.Count, objAprovacao.Count)
                                    Next
                                Next
                            Next

                            If usuarioAprovador = 0 Then
                                ' For example, two approvals recorded by other users give a next
                                ' level of 3.
                                nivelAprovador = objAprovacao.Count + 1
                            End If
                        End If
                    End If
                    'À principio está pendente
                    If usuarioAprovador = 0 Then
                        Select Case tipoCaso
                            Case Enumeradores.CasoAprovacaoPendente.Caso3
                                ' Case 3 counts a contract as pending when the user's structure
                                ' for the pair holds a key equal to the next level.
                                If listaEstruturaAprovUsuario.ContainsKey(numEmpresaObra) Then
                                    hEmpresas = listaEstruturaAprovUsuario.Item(numEmpresaObra)
                                    If hEmpresas.ContainsKey(nivelAprovador) Then
                                        listaContratosRetorno.Add(cadeiaCaracter, cadeiaCaracter)
                                    End If
                                End If
                                'Valida a faixa de valor
                            Case Enumeradores.CasoAprovacaoPendente.Caso4, Enumeradores.CasoAprovacaoPendente.Caso5
                                If listaEstruturaAprovUsuario.ContainsKey(numEmpresaObra) Then
                                    hEmpresas = listaEstruturaAprovUsuario.Item(numEmpresaObra)
                                    If hEmpresas.ContainsKey(numeroEstruturaAprovContrato) Then
                                        hContratos = hEmpresas.Item(numeroEstruturaAprovContrato)
                                        If hContratos.ContainsKey(numeroFaixaAprovContrato) Then
                                            hCargos = hContratos.Item(numeroFaixaAprovContrato)
                                            ' Case 4 needs only some entry under the matched
                                            ' structure and range. Case 5 also needs that range to
                                            ' hold the next level.
                                            If tipoCaso = Enumeradores.CasoAprovacaoPendente.Caso4 Then
                                                If hCargos.Count > 0 Then
                                                    listaContratosRetorno(cadeiaCaracter) = cadeiaCaracter
                                                End If
                                            ElseIf hCargos.ContainsKey(nivelAprovador) Then
                                                listaContratosRetorno(cadeiaCaracter) = cadeiaCaracter
                                            End If
                                        End If
                                    End If
                                End If
                        End Select
                    End If
                    ' The cursor advances for every row, whether or not the contract was added.
                    rsContrato.MoveNext()
                End While
            End If
            Return listaContratosRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
