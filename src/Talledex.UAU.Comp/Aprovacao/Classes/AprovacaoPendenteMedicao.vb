' Builds the comma-separated list of pending contract measurements (Status_med = 0) that the
' logged user may still approve, each item written as "empresa|contrato|medicao". The public entry
' point reads up to five case entries from the supplied Hashtable, turns each into a company/site
' list and runs the matching private query, then joins the results with commas. Cases 1 and 2 rely
' on SQL alone to drop measurements the user has already approved. Cases 3, 4 and 5 load the
' user's approval structure, every recorded approval and the pending measurements into nested
' Hashtables, then decide for each measurement whether the user's level is the next one due. The
' logged user, department and cargo are held in fields set when the entry point runs and read by
' the query methods, so that entry point has to run before any private method.
Imports System.Text
Imports UAUADODB

Namespace Aprovacao.Classes
    ''' <summary>
    ''' Gathers measurement approvals for one user per call; the fields below carry that user's
    ''' context between the entry point and the private queries, so an instance should not be shared
    ''' by concurrent calls.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class AprovacaoPendenteMedicao
        Implements Interfaces.IGerTipoAprovacao

#Region "Membros Privados"
        ''' <summary>
        ''' Login of the user whose pending items are listed; set by the three-argument overload and
        ''' embedded, with quotes doubled, in the SQL of cases 1 and 2.
        ''' </summary>
        Private usuarioLogado As String = String.Empty
        ''' <summary>
        ''' Department filter for cases 2 to 5; set only by the seven-argument overload, so a direct
        ''' call to the three-argument overload reuses whatever an earlier call on this instance
        ''' left, or the empty string.
        ''' </summary>
        Private departamentoAprov As String = String.Empty
        ''' <summary>
        ''' Cargo passed to the value-band structure query of cases 4 and 5; like the department, it
        ''' is set only by the seven-argument overload.
        ''' </summary>
        Private cargoAprov As String = String.Empty
#End Region

#Region "Interface"
        ''' <summary>
        ''' Stores the department and cargo in the fields, then delegates to the three-argument
        ''' overload, which does all the work.
        ''' </summary>
        Public Function CriarListaAprovacaoPendente(usrLogin As String, casosDeAprovacao As System.Collections.Hashtable, listaEmpresasObras As String, listaFiltros As String, departamento As String, cargo As String, tipoConsulta As Enumeradores.EnTipoConsultaAprovacao) As String Implements Interfaces.IGerTipoAprovacao.CriarListaAprovacaoPendente
            Try
                ' These fields must be set before delegating, because the case 2 to 5 methods read
                ' them rather than taking them as arguments.
                Me.departamentoAprov = departamento
                Me.cargoAprov = cargo
                Return CriarListaAprovacaoPendente(usrLogin, casosDeAprovacao, tipoConsulta)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Runs cases 1 to 5 in that fixed order and concatenates their results, so the output
        ''' lists case 1 items first. Each case is queried only when its entry in casosDeAprovacao
        ''' converts to a non-empty company/site list.
        ''' </summary>
        Public Function CriarListaAprovacaoPendente(usrLogin As String, casosDeAprovacao As System.Collections.Hashtable, tipoConsulta As Enumeradores.EnTipoConsultaAprovacao) As String Implements Interfaces.IGerTipoAprovacao.CriarListaAprovacaoPendente
            Dim dadosMedicao As New EstruturaAprovEmpresa
            Dim listaAprovacao As String
            Dim listaEmpresaCaso1 As String = String.Empty
            Dim listaEmpresaCaso2 As String = String.Empty
            Dim listaEmpresaCaso3 As String = String.Empty
            Dim listaEmpresaCaso4 As String = String.Empty
            Dim listaEmpresaCaso5 As String = String.Empty

            Try
                ' Must be set before any case method runs, since every one of them filters by this
                ' field.
                Me.usuarioLogado = usrLogin
                listaAprovacao = ""
                If IsDBNull(casosDeAprovacao) = False Then
                    ' The case 1 list is passed straight to the SQL function fn_ListEmpObr, so it
                    ' has the same comma-separated shape used by the other cases.
                    listaEmpresaCaso1 = dadosMedicao.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso1), "")
                    If listaEmpresaCaso1 <> "" Then
                        listaAprovacao = listaAprovacao & ConsultarAprovacoesPendentesCaso1(listaEmpresaCaso1)
                    End If

                    listaEmpresaCaso2 = dadosMedicao.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso2), "")
                    If listaEmpresaCaso2 <> "" Then
                        ' A comma is inserted only when something precedes, but a case that finds
                        ' nothing still appends an empty string after that comma.
                        listaAprovacao = listaAprovacao & If(listaAprovacao <> "", ",", "") & ConsultarAprovacoesPendentesCaso2(listaEmpresaCaso2)
                    End If

                    listaEmpresaCaso3 = dadosMedicao.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso3), "")
                    If listaEmpresaCaso3 <> "" Then
                        listaAprovacao = listaAprovacao & If(listaAprovacao <> "", ",", "") & ConsultarAprovacoesPendentesCaso3(listaEmpresaCaso3)
                    End If

                    listaEmpresaCaso4 = dadosMedicao.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso4), "")
                    If String.IsNullOrEmpty(listaEmpresaCaso4) = False Then
                        ' Cases 4 and 5 share one method and differ only in the tipoCaso value,
                        ' which picks the value-band query and how the user's level is checked.
                        listaAprovacao &= If(listaAprovacao <> "", ",", "") + ConsultarAprovacoesPendentesPorFaixa(listaEmpresaCaso4, 4)
                    End If

                    listaEmpresaCaso5 = dadosMedicao.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso5), "")
                    If listaEmpresaCaso5 <> "" Then
                        listaAprovacao &= If(listaAprovacao <> "", ",", "") + ConsultarAprovacoesPendentesPorFaixa(listaEmpresaCaso5, 5)
                    End If
                End If

                ' Drops the empty items left by cases that found nothing.
                Return dadosMedicao.RemoverItensVazios(listaAprovacao)
            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region

        ''' <summary>
        ''' Returns the pending measurements of the given company/site list that carry no
        ''' AprovacaoMedicao row for the logged user, in the "empresa|contrato|medicao" form. Case 2
        ''' reuses it once it has worked out its own company/site list.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso1(listaEmpresasObras As String) As String
            Dim repMedicao As Repositorio.Medicoes
            Dim repAprovMedicao As Repositorio.AprovacaoMedicao
            Dim sql As StringBuilder

            Try
                repMedicao = New Repositorio.Medicoes()
                repAprovMedicao = New Repositorio.AprovacaoMedicao()
                sql = New StringBuilder

                ' The join to fn_ListEmpObr keeps only contracts whose company and site pair is in
                ' the list; NOT EXISTS drops any measurement this user already approved, whoever
                ' else approved it. Both values have their single quotes doubled so they stay
                ' inside their SQL string literals.
                sql.Append(String.Format("SELECT Empresa_med,
                                    Contrato_med,
                                    Cod_med
                                FROM Medicoes
                                INNER JOIN Contratos AS c
                                   ON Medicoes.Empresa_med = C.Empresa_cont
                                  AND Medicoes.Contrato_med =  c.Cod_cont
                                INNER JOIN dbo.fn_ListEmpObr('{0}', ',') AS EMP
                                   ON C.Empresa_cont = EMP.Empresa
                                  AND C.Obra_cont = EMP.obra 
                            WHERE Medicoes.Status_med = 0
                                AND NOT EXISTS(SELECT NULL 
	   			                                FROM AprovacaoMedicao
				                                WHERE Empresa_apmed = Empresa_med
				                                AND CodCont_apmed = Contrato_med
				                                AND CodMed_apmed = Cod_med
				                                AND UsrAprov_apmed = '{1}')
                            ORDER BY Empresa_med,
                                        Contrato_med,
                                        Cod_med", Replace(listaEmpresasObras, "'", "''"), Replace(Me.usuarioLogado, "'", "''")))

                ' The query runs into the repository's default view, which
                ' MontarListaEmpresaString then walks row by row.
                repMedicao.loadDefaultView(sql.ToString)

                Return MontarListaEmpresaString(repMedicao)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Finds the company/site pairs where the logged user's department (through UsrLot) is an
        ''' approving department for the measurement approval type, then hands those pairs to case 1
        ''' to list the measurements not yet approved by this user.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso2(listaEmpresasObras As String) As String
            Dim repAprovEmpresa As New Repositorio.AprovEmpresa
            Dim repAprovEmpresaDep As New Repositorio.AprovEmpDepartamento
            Dim repUsrLot As New Repositorio.UsrLot
            Dim listaEmpresaCaso1 As String = String.Empty
            Dim listaAprovacao As String = String.Empty
            Dim Rst As New Repositorio.AprovEmpresa()
            Dim whereCondition As String
            Dim dadosMedicao As New EstruturaAprovEmpresa
            Dim chaveEmpresaObra As String

            Try
                ' The repository builds the SELECT and joins; the WHERE text assembled below is
                ' appended by loadDefaultView.
                With repAprovEmpresa
                    .Query.AddResultColumn("Empresa_ApEmp")
                    .Query.AddResultColumn("Empresa")
                    .Query.AddResultColumn("Obra")

                    ' AprovEmpDepartamento is joined on the approval number, linking each company
                    ' approval row to the departments allowed to approve it.
                    .Joins.Add("AprovEmpDepartamento", DAL.JoinParameter.enumJoinType.InnerJoin)
                    .Joins("AprovEmpDepartamento").Num_ApEmp.JoinColumn = "Num_ApEmpDep"
                    ' The company/site list is joined as a derived table aliased EmpObras, matched
                    ' on company only; the site match is applied later in the WHERE text so a
                    ' company-wide row can also qualify.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(listaEmpresasObras, "'", "''") & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("EmpObras").Empresa_ApEmp.JoinColumn = "Empresa"
                    .Joins.Add("UsrLot", DAL.JoinParameter.enumJoinType.InnerJoin)
                    ' UsrLot is joined on department code so that only departments the user
                    ' belongs to survive the user filter added below.
                    .Joins("UsrLot").AddJoinCondition(.Joins("AprovEmpDepartamento"), Repositorio._AprovEmpDepartamento.Parameters.CodDep_ApEmpDep, DAL.WhereParameter.Operand.Equal).JoinColumn = "Depto_ul"

                    .Where.Tipo_ApEmp.Value = Enumeradores.TipoAprovacaoPendente.TipoAprovacaoMedicao
                    ' UseParameter = False writes the value as literal SQL text, which is why the
                    ' user login is wrapped in quotes by hand on the next lines.
                    .Where.Tipo_ApEmp.UseParameter = False
                    repUsrLot.Where.User_ul.Value = String.Concat("'", Replace(Me.usuarioLogado, "'", "''"), "'")
                    repUsrLot.Where.User_ul.UseParameter = False
                    .Query.AddWhereParemeter(repUsrLot.Where.User_ul)
                    ' GenerateSQL joins the type filter and the user filter with AND, giving the
                    ' start of the WHERE text that the next steps extend.
                    whereCondition = .Query.GenerateSQL("AND")

                    ' Comparing a String with Nothing in VB treats Nothing as an empty string, so
                    ' both an unset and an empty department skip this filter.
                    If departamentoAprov <> Nothing Then
                        whereCondition &= " AND Depto_ul = '" & Replace(Me.departamentoAprov, "'", "''") & "'"
                    End If

                    ' A row qualifies when its site equals the listed site, or when it is
                    ' company-wide (Obra_ApEmp NULL) and the site has neither its own AprovEmpresa
                    ' row of the same type nor an ObraAprovacoes row whose measurement approval
                    ' column is zero or more. The GROUP BY collapses repeats from several
                    ' departments into one row per company and site.
                    whereCondition &= " 
                      AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra
                       OR (AprovEmpresa.Obra_ApEmp Is NULL 
                      AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)
                      And NOT EXISTS(Select NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = empresa And oa.Obra_oa = obra And " & dadosMedicao.retornaColunaNumAprovObra(EnTipoAprovacaoDepto.Medicao) & " >= 0)))) 
                     GROUP BY Empresa_ApEmp, Empresa, Obra "

                    .loadDefaultView(whereCondition)
                End With

                ' Builds "empresa|obra" keys joined by commas; for example rows (1, OB1) and (1,
                ' OB2) give "1|OB1,1|OB2,".
                Do While Not repAprovEmpresa.DefaultView.EOF
                    chaveEmpresaObra = repAprovEmpresa.GetColumn("empresa") & "|" & repAprovEmpresa.GetColumn("obra")
                    listaEmpresaCaso1 &= chaveEmpresaObra & ","
                    repAprovEmpresa.DefaultView.MoveNext()
                Loop

                If listaEmpresaCaso1 <> "" Then
                    ' Drops the trailing comma left by the loop; with no rows the list stays
                    ' empty, case 1 is not called and an empty string is returned.
                    listaEmpresaCaso1 = Mid(listaEmpresaCaso1, 1, Len(listaEmpresaCaso1) - 1)
                    listaAprovacao = ConsultarAprovacoesPendentesCaso1(listaEmpresaCaso1)
                End If

                Return listaAprovacao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Level-by-level department approval: lists a pending measurement only when the number of
        ''' approvals already recorded for it, plus one, is a level the user holds in the
        ''' company/site approval structure and the user has not approved it yet.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso3(listaEmpresas As String) As String
            Dim dadosMedicao As New EstruturaAprovEmpresa
            Dim rsEstruturaAprovacao As New Recordset
            Dim rsUsuarioAprovacao As New Recordset
            Dim rsMedicaoPendente As New Recordset
            Dim listaEmpresaObras As String = String.Empty
            Dim listaEstruturaAprovacao As Hashtable
            Dim listaAprovacaoUsuario As Hashtable
            Dim listaMedicaoPendente As Hashtable
            Dim strListaAprovacaoPendente As String = String.Empty

            Try
                ' Loads the user's approval structure for the given companies filtered by
                ' department; when it is empty the method returns an empty string without querying
                ' measurements.
                rsEstruturaAprovacao = dadosMedicao.ConsultaEstruturaAprovacaoPorDepartamentoEmpObra(usuarioLogado, listaEmpresas, 2, departamentoAprov)
                If rsEstruturaAprovacao.RecordCount > 0 Then
                    ' The resulting Hashtable is keyed by the same "empresa|obra" strings that
                    ' MontaListaMedicaoPendente builds, and within each entry by level number.
                    listaEstruturaAprovacao = dadosMedicao.MontaListaEstruturaAprovacaoPorDepartamentoEmpObra(rsEstruturaAprovacao)
                    If IsNothing(listaEstruturaAprovacao) = False Then
                        'Monta lista de empresa para utilização
                        listaEmpresaObras = dadosMedicao.casoAprovacaoToString(listaEstruturaAprovacao, "")

                        'Cria Recordset de Aprovacao Medicao do usuario
                        rsUsuarioAprovacao = ConsultaAprovacaoUsuario(listaEmpresaObras)

                        'Inicializa o Hashtable de Estrutura de Aprovação
                        listaAprovacaoUsuario = New Hashtable
                        ' With no recorded approvals the empty Hashtable stays, so every
                        ' measurement is treated as needing level 1.
                        If rsUsuarioAprovacao.RecordCount > 0 Then
                            'Monta o Hashtable de Estrutura de aprovacao
                            listaAprovacaoUsuario = MontaListaAprovacaoMedicao(rsUsuarioAprovacao)
                        End If
                        ' Each recordset is closed right after its contents have been copied into
                        ' a Hashtable, since later steps only use the Hashtables.
                        rsUsuarioAprovacao.Close()

                        'Monta Recordset de Medicao Pendente 
                        listaMedicaoPendente = New Hashtable

                        ' Lists every pending measurement of the structure's companies and sites,
                        ' approved or not; filtering by user and level happens in
                        ' MontaListaMedicaoPendente.
                        rsMedicaoPendente = ConsultaMedicoesPendentesAprovacao(listaEmpresaObras, 3)

                        listaMedicaoPendente = MontaListaMedicaoPendente(rsMedicaoPendente, listaEstruturaAprovacao, listaAprovacaoUsuario, 3)
                        rsMedicaoPendente.Close()

                        ' The pending table maps each measurement key to itself, so its conversion
                        ' yields the "empresa|contrato|medicao" items of the result.
                        strListaAprovacaoPendente = dadosMedicao.casoAprovacaoToString(listaMedicaoPendente, "")
                    Else
                        strListaAprovacaoPendente = ""
                    End If
                Else
                    strListaAprovacaoPendente = ""
                End If
                ' Closed on every path, including the empty ones.
                rsEstruturaAprovacao.Close()

                Return strListaAprovacaoPendente
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same flow as case 3 but on value-band structures: the tipoCaso value (4 or 5) is passed
        ''' on to the measurement query and to the level check, and the cargo also filters the
        ''' structure.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesPorFaixa(listaEmpresas As String, tipoCaso As Byte) As String
            Dim dadosMedicao As New EstruturaAprovEmpresa
            Dim listaEstruturaAprovacao As Hashtable
            Dim listaAprovacaoUsuario As Hashtable
            Dim listaMedicaoPendente As Hashtable
            Dim listaEmpresaObras As String = String.Empty
            Dim rsEstruturaAprovacao As New Recordset
            Dim rsUsuarioAprovacao As New Recordset
            Dim rsMedicaoPendente As New Recordset
            Dim strListaAprovacaoPendente As String = String.Empty

            Try
                ' Besides the department, the cargo field narrows the structure to bands this
                ' user's role can approve.
                rsEstruturaAprovacao = dadosMedicao.ConsultaEstruturaAprovacaoFaixaDeValoresEmpObra(usuarioLogado, listaEmpresas, 2, departamentoAprov, cargoAprov)

                If rsEstruturaAprovacao.RecordCount > 0 Then
                    ' This table nests one level deeper than case 3: company/site, then structure
                    ' number, then band number, then level.
                    listaEstruturaAprovacao = dadosMedicao.MontaListaEstruturaAprovacaoFaixaDeValoresEmpObra(rsEstruturaAprovacao)
                    If IsNothing(listaEstruturaAprovacao) = False Then
                        'Monta lista de empresa para utilização
                        listaEmpresaObras = dadosMedicao.casoAprovacaoToString(listaEstruturaAprovacao, "")

                        'Cria Recordset de Aprovacao Medicao do usuario
                        rsUsuarioAprovacao = ConsultaAprovacaoUsuario(listaEmpresaObras)

                        'Inicializa o Hashtable de Estrutura de Aprovação
                        listaAprovacaoUsuario = New Hashtable
                        ' Reads approvals from every user, so the count of earlier approvals per
                        ' measurement can be derived.
                        If rsUsuarioAprovacao.RecordCount > 0 Then
                            'Monta o Hashtable de Estrutura de aprovacao
                            listaAprovacaoUsuario = MontaListaAprovacaoMedicao(rsUsuarioAprovacao)
                        End If
                        rsUsuarioAprovacao.Close()

                        'Monta Recordset de Medicao Pendente 
                        listaMedicaoPendente = New Hashtable

                        ' For 4 and 5 the query also returns each measurement's total and the
                        ' structure and band that total falls into.
                        rsMedicaoPendente = ConsultaMedicoesPendentesAprovacao(listaEmpresaObras, tipoCaso)

                        ' The band match made in SQL is checked against the user's own structure
                        ' here.
                        listaMedicaoPendente = MontaListaMedicaoPendente(rsMedicaoPendente, listaEstruturaAprovacao, listaAprovacaoUsuario, tipoCaso)
                        rsMedicaoPendente.Close()

                        strListaAprovacaoPendente = dadosMedicao.casoAprovacaoToString(listaMedicaoPendente, "")
                    Else
                        strListaAprovacaoPendente = ""
                    End If
                Else
                    strListaAprovacaoPendente = ""
                End If

                ' Closed on every path, including the empty ones.
                rsEstruturaAprovacao.Close()

                Return strListaAprovacaoPendente
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Walks the repository's default view and joins company, contract and measurement with "|"
        ''' and rows with commas; for example rows (1,10,3) and (1,10,4) give "1|10|3,1|10|4".
        ''' </summary>
        Private Function MontarListaEmpresaString(repMedicao As Repositorio.Medicoes) As String
            Dim listaEmpresa As String

            listaEmpresa = ""

            Try
                Do While repMedicao.DefaultView.EOF = False
                    listaEmpresa = listaEmpresa & repMedicao.GetColumn("Empresa_med") & "|" & repMedicao.GetColumn("Contrato_med") & "|" & repMedicao.GetColumn("Cod_med") & ","
                    repMedicao.DefaultView.MoveNext()
                Loop

                ' Only a non-empty string has a trailing comma to remove, so zero rows return an
                ' empty string.
                If listaEmpresa <> "" Then
                    listaEmpresa = Mid(listaEmpresa, 1, Len(listaEmpresa) - 1)
                End If

                Return listaEmpresa
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Loads every approval recorded by any user for pending measurements of the listed
        ''' companies and sites; case 3, 4 and 5 derive the next level due from these rows.
        ''' </summary>
        Private Function ConsultaAprovacaoUsuario(listaEmpresasObras As String) As Recordset
            Dim repAprovacaoMedicao As Repositorio.AprovacaoMedicao
            Dim rsAprovacao As Recordset
            Dim sql As Object

            Try
                sql = String.Empty

                repAprovacaoMedicao = New Repositorio.AprovacaoMedicao

                rsAprovacao = New Recordset

                ' Besides the approval keys, the query returns the contract's company and site so
                ' each approval can be filed under the same "empresa|obra" key used by the
                ' structure tables.
                sql = sql + String.Format(" Select AM.Empresa_apmed, AM.CodCont_apmed, AM.CodMed_apmed, AM.UsrAprov_apmed, CodDep_apmed, CodCargo_apmed, empresa, obra ")
                sql = sql + String.Format(" FROM AprovacaoMedicao AM")
                sql = sql + String.Format(" INNER JOIN Medicoes m")
                sql = sql + String.Format(" On m.Empresa_med = AM.Empresa_apmed And m.Contrato_med = AM.CodCont_apmed And m.Cod_med = AM.CodMed_apmed ")
                sql = sql + String.Format(" INNER JOIN Contratos As c ")
                sql = sql + String.Format(" On c.Empresa_cont = m.Empresa_med And c.Cod_cont = m.Contrato_med ")
                sql = sql + String.Format(" INNER JOIN dbo.fn_ListEmpObr('" & Replace(listaEmpresasObras, "'", "''") & "',',') AS EMP")
                sql = sql + String.Format(" ON c.Empresa_cont = EMP.Empresa AND c.Obra_cont = EMP.obra ")
                ' Only pending measurements are read, matching the measurement query of cases 3 to
                ' 5.
                sql = sql + String.Format(" WHERE m.Status_med = 0")
                sql = sql + String.Format(" ORDER BY AM.Empresa_apmed, AM.CodCont_apmed, AM.CodMed_apmed")

                rsAprovacao = repAprovacaoMedicao.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdText)

                Return rsAprovacao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Turns the approval rows into nested Hashtables keyed by "empresa|obra", then contract,
        ''' measurement, department, cargo and user, the innermost value being the row as an
        ''' AprovacaoMedicaoLog. MontaListaMedicaoPendente walks this shape to count earlier
        ''' approvals.
        ''' </summary>
        Private Function MontaListaAprovacaoMedicao(ByRef rsAprovacaoMedicao As Recordset) As Hashtable
            Dim listaAprovacaoMedicao As Hashtable
            Dim listaContrato As Hashtable
            Dim listaMedicao As Hashtable
            Dim listaDepartamento As Hashtable
            Dim listaCargo As Hashtable
            Dim item As AprovacaoMedicaoLog

            Try
                listaAprovacaoMedicao = New Hashtable

                If rsAprovacaoMedicao.RecordCount > 0 Then
                    ' The recordset is passed ByRef and may already have been read, so the cursor
                    ' is moved back to the start.
                    rsAprovacaoMedicao.MoveFirst()

                    Do While rsAprovacaoMedicao.EOF = False
                        item = New AprovacaoMedicaoLog

                        With item
                            ' NULL numeric keys become 0, a NULL user becomes "" and a NULL
                            ' department or cargo becomes a single space, so every row still
                            ' produces a usable key at every level.
                            .CodigoEmpresa = If(IsDBNull(rsAprovacaoMedicao.Fields("Empresa_apmed").Value), 0, rsAprovacaoMedicao.Fields("Empresa_apmed").Value)
                            .NumeroContrato = If(IsDBNull(rsAprovacaoMedicao.Fields("CodCont_apmed").Value), 0, rsAprovacaoMedicao.Fields("CodCont_apmed").Value)
                            .CodigoMedicao = If(IsDBNull(rsAprovacaoMedicao.Fields("CodMed_apmed").Value), 0, rsAprovacaoMedicao.Fields("CodMed_apmed").Value)
                            .UsuarioDepAprovacao = If(IsDBNull(rsAprovacaoMedicao.Fields("UsrAprov_apmed").Value), "", rsAprovacaoMedicao.Fields("UsrAprov_apmed").Value)
                            .DepartamentoAprovacao = If(IsDBNull(rsAprovacaoMedicao.Fields("CodDep_apmed").Value), " ", rsAprovacaoMedicao.Fields("CodDep_apmed").Value)
                            .CargoAprovacao = If(IsDBNull(rsAprovacaoMedicao.Fields("CodCargo_apmed").Value), " ", rsAprovacaoMedicao.Fields("CodCargo_apmed").Value)
                            ' Built as "empresa|obra", e.g. "1|OB1", to match the chaveAprovEmp
                            ' key built for each pending measurement.
                            .CodigoEmpresaObra = If(IsDBNull(rsAprovacaoMedicao.Fields("empresa").Value), 0, rsAprovacaoMedicao.Fields("empresa").Value) & "|" & If(IsDBNull(rsAprovacaoMedicao.Fields("obra").Value), 0, rsAprovacaoMedicao.Fields("obra").Value)

                            ' Each level creates its child table on first sight and then fetches
                            ' it, so rows for the same measurement end up in one branch.
                            If listaAprovacaoMedicao.ContainsKey(.CodigoEmpresaObra) = False Then
                                listaContrato = New Hashtable
                                listaAprovacaoMedicao.Add(.CodigoEmpresaObra, listaContrato)
                            End If

                            listaContrato = listaAprovacaoMedicao.Item(.CodigoEmpresaObra)

                            If listaContrato.ContainsKey(.NumeroContrato) = False Then
                                listaMedicao = New Hashtable
                                listaContrato.Add(.NumeroContrato, listaMedicao)
                            End If

                            listaMedicao = listaContrato.Item(.NumeroContrato)

                            If listaMedicao.ContainsKey(.CodigoMedicao) = False Then
                                listaDepartamento = New Hashtable
                                listaMedicao.Add(.CodigoMedicao, listaDepartamento)
                            End If

                            listaDepartamento = listaMedicao.Item(.CodigoMedicao)

                            If listaDepartamento.ContainsKey(.DepartamentoAprovacao) = False Then
                                listaCargo = New Hashtable()
                                listaDepartamento.Add(.DepartamentoAprovacao, listaCargo)
                            End If

                            listaCargo = listaDepartamento.Item(.DepartamentoAprovacao)

                            If listaCargo.ContainsKey(.CargoAprovacao) = False Then
                                Dim hashAux As New Hashtable
                                listaCargo.Add(.CargoAprovacao, hashAux)
                            End If

                            Dim dicItem As Hashtable = listaCargo.Item(.CargoAprovacao)
                            ' A user recorded twice under the same department and cargo is kept
                            ' once, so duplicates are not counted as extra approvals.
                            If dicItem.ContainsKey(.UsuarioDepAprovacao) = False Then
                                dicItem.Add(.UsuarioDepAprovacao, item)
                            End If

                            ' Advancing inside the With block is the only move, so each row is
                            ' read exactly once.
                            rsAprovacaoMedicao.MoveNext()
                        End With
                    Loop
                End If

                Return listaAprovacaoMedicao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the pending-measurement query for the given case; every branch keeps only
        ''' Status_med = 0 and contracts whose company and site pair appears in the list.
        ''' </summary>
        Private Function ConsultaMedicoesPendentesAprovacao(listaEmpresasObras As String, tipoCaso As Byte) As Recordset
            Dim sqlConsulta As New StringBuilder
            Dim rsConsulta As New Recordset
            Dim repMedicao As New Repositorio.Medicoes

            Try
                Select Case tipoCaso
                    ' Case 3 returns one row per pending measurement of a listed company and site,
                    ' without values.
                    Case 3
                        sqlConsulta.AppendLine(String.Format(" SELECT m.Empresa_med, m.Contrato_med, m.Cod_med, empresa, obra "))
                        sqlConsulta.AppendLine(String.Format(" FROM Medicoes m"))
                        sqlConsulta.AppendLine(String.Format(" INNER JOIN Contratos AS c "))
                        sqlConsulta.AppendLine(String.Format(" ON c.Empresa_cont = m.Empresa_med AND c.Cod_cont = m.Contrato_med "))
                        sqlConsulta.AppendLine(String.Format(" INNER JOIN dbo.fn_ListEmpObr('" & Replace(listaEmpresasObras, "'", "''") & "',',') AS EMP"))
                        sqlConsulta.AppendLine(String.Format(" ON c.Empresa_cont = EMP.Empresa AND c.Obra_cont = EMP.obra "))
                        sqlConsulta.AppendLine(String.Format(" WHERE m.Status_med = 0"))
                        sqlConsulta.AppendLine(String.Format(" ORDER BY m.Empresa_med, m.Contrato_med, m.Cod_med"))

                    ' The CTE computes each measurement total as value plus additions plus excess,
                    ' minus the measurement discount and discounts from DescMedicao other than
                    ' type 2. For example 1000 + 50 + NULL(0) - (20 + 30) = 1000, where a type 2
                    ' discount of 40 is left out.
                    Case 4, 5
                        'OBS.: Específico para Contratos de Vendas
                        sqlConsulta.Append(" with cte as (
	                                        SELECT
		                                        Medicoes.Empresa_med
	                                           ,Medicoes.Contrato_med
	                                           ,Medicoes.Cod_med
	                                           ,((Valor_med + Acres_med + COALESCE(ValorExcedente_med, 0)) - (COALESCE(Desc_med, 0) + COALESCE(DescMedicao.VlrDesc, 0))) AS ValorTot_med
	                                           ,empresa
	                                           ,obra
	                                        FROM Medicoes
	                                        INNER JOIN Contratos AS c
		                                        ON c.Empresa_cont = Medicoes.Empresa_med
		                                        AND c.Cod_cont = Medicoes.Contrato_med
	                                        INNER JOIN dbo.fn_ListEmpObr('" & Replace(listaEmpresasObras, "'", "''") & "',',') AS EMP
		                                        ON c.Empresa_cont = EMP.Empresa
		                                        AND c.Obra_cont = EMP.obra
	                                        OUTER APPLY (SELECT
			                                        COALESCE(SUM(Valor_DescM), 0) VlrDesc
		                                        FROM DescMedicao
		                                        WHERE DescMedicao.Empresa_DescM = Medicoes.Empresa_med
		                                        AND DescMedicao.Contrato_DescM = Medicoes.Contrato_med
		                                        AND DescMedicao.CodMed_DescM = Medicoes.Cod_med
		                                        AND COALESCE(DescMedicao.Tipo_DescM, 0) <> 2) AS DescMedicao
	                                        WHERE medicoes.Status_med = 0
                                        ) ")
                        ' Matches each total to the bands of the company's type 2 approval
                        ' structure: a band fits when its start is at most the total (a zero total
                        ' is compared as 0.01) and its end is at least the total. The site rules
                        ' are the same as in case 2, and the GROUP BY removes repeats.
                        sqlConsulta.Append(" SELECT
	                                    Medicoes.Empresa_med
                                       ,Medicoes.Contrato_med
                                       ,Medicoes.Cod_med
                                       ,Medicoes.ValorTot_med
                                       ,FaixaAprovacao.NumEstAp_faixaAp AS NumeroEstruturaAprov
                                       ,FaixaAprovacao.Num_FaixaAp AS NumeroFaixaAprov
                                       ,empresa
                                       ,obra
                                    FROM AprovEmpresa
                                    INNER JOIN EstruturaAprovacao
	                                    ON EstruturaAprovacao.Num_EstAp = AprovEmpresa.NumEstruturaAprovacao_ApEmp
                                    INNER JOIN FaixaAprovacao
	                                    ON FaixaAprovacao.NumEstAp_faixaAp = EstruturaAprovacao.Num_EstAp
                                    INNER JOIN cte AS Medicoes
	                                    ON AprovEmpresa.Empresa_ApEmp = Medicoes.empresa
		                                    AND (FaixaAprovacao.ValorInicial_faixaAp <= CASE
			                                    WHEN Medicoes.ValorTot_med = 0 THEN 0.01
			                                    ELSE Medicoes.ValorTot_med
		                                    END)
		                                    AND FaixaAprovacao.ValorFinal_faixaAp >= Medicoes.ValorTot_med
                                    WHERE AprovEmpresa.Tipo_ApEmp = 2
                                    AND AprovEmpresa.NumEstruturaAprovacao_ApEmp = NumEstAp_faixaAp
                                    AND ((AprovEmpresa.Obra_ApEmp = obra)
                                    OR (AprovEmpresa.Obra_ApEmp IS NULL
                                    AND NOT EXISTS (SELECT
		                                    NULL
	                                    FROM AprovEmpresa AS ap2
	                                    WHERE ap2.Empresa_ApEmp = empresa
	                                    AND ap2.Obra_ApEmp = obra
	                                    AND ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)
                                    AND NOT EXISTS (SELECT
		                                    NULL
	                                    FROM ObraAprovacoes AS oa
	                                    WHERE oa.Empresa_oa = empresa
	                                    AND oa.Obra_oa = obra
	                                    AND oa.NumAprovMedicao_oa >= 0)
                                    ))
                                    GROUP BY Medicoes.Empresa_med
		                                    ,Medicoes.Contrato_med
		                                    ,Medicoes.Cod_med
		                                    ,Medicoes.ValorTot_med
		                                    ,FaixaAprovacao.NumEstAp_faixaAp
		                                    ,FaixaAprovacao.Num_FaixaAp
		                                    ,empresa
		                                    ,obra
                                    ORDER BY Medicoes.Empresa_med, Medicoes.Contrato_med, Medicoes.Cod_med, Medicoes.ValorTot_med, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp   ")

                    Case Else
                        ' Any other case returns the new, empty Recordset without running a query.
                        Return rsConsulta
                End Select
                rsConsulta = repMedicao.LoadSqlRecordset(sqlConsulta.ToString(), Nothing, CommandTypeEnum.adCmdText)

                Return rsConsulta
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Decides for each pending measurement whether it belongs in the user's list and returns a
        ''' Hashtable with key and value both set to "empresa|contrato|medicao". A measurement is
        ''' skipped when the user's approval is already recorded; otherwise the next level due is
        ''' the number of approvals found plus one.
        ''' </summary>
        Private Function MontaListaMedicaoPendente(ByRef rsMedicao As Recordset, ByRef listaEstruturaAprovUsuario As Hashtable, ByRef listaAprovacaoEmpresa As Hashtable, tipoCaso As Byte) As Hashtable
            Dim empresa As Short
            Dim contrato As Integer
            Dim medicao As Integer
            Dim listaMedicaoPendente As Hashtable
            Dim usuarioAprovacao As Short
            Dim numEmpObr As Short
            Dim valorTotMedicao As Double
            Dim numeroEstruturaAprovMed As Integer
            Dim numeroFaixaAprovMed As Integer
            Dim chaveMedicao As Object
            Dim chaveAprovEmp As String
            Dim listaEstrutAprovEmpresa As Hashtable
            Dim listaContrato As Hashtable
            Dim listaMedicao As Hashtable
            Dim listaDepartamento As Hashtable
            Dim listaCasoAprov As Hashtable
            Dim listaEstruturaEmpObra As Hashtable
            Dim listaFaixaAprov As Hashtable

            Try
                chaveMedicao = String.Empty

                listaMedicaoPendente = New Hashtable

                ' With no rows the empty table is returned and the caller's list for this case is
                ' empty.
                If IsNothing(rsMedicao) = False And rsMedicao.RecordCount > 0 Then
                    rsMedicao.MoveFirst()
                    Do While rsMedicao.EOF = False
                        usuarioAprovacao = 0
                        numEmpObr = 0

                        empresa = If(IsDBNull(rsMedicao.Fields("empresa").Value), 0, rsMedicao.Fields("empresa").Value)
                        ' The "empresa|obra" key matches the keys of both the approval table and
                        ' the structure table.
                        chaveAprovEmp = If(IsDBNull(rsMedicao.Fields("empresa").Value), 0, rsMedicao.Fields("empresa").Value) & "|" & If(IsDBNull(rsMedicao.Fields("obra").Value), 0, rsMedicao.Fields("obra").Value)
                        contrato = If(IsDBNull(rsMedicao.Fields("Contrato_med").Value), 0, rsMedicao.Fields("Contrato_med").Value)
                        medicao = If(IsDBNull(rsMedicao.Fields("Cod_med").Value), 0, rsMedicao.Fields("Cod_med").Value)

                        ' Only the case 4 and 5 query has the total and band columns, so they are
                        ' read only then; other cases use 0.
                        If tipoCaso = 4 Or tipoCaso = 5 Then
                            'Caso Aprov. Por Faixa de Valores Nível 2
                            valorTotMedicao = If(IsDBNull(rsMedicao.Fields("ValorTot_med").Value), 0, rsMedicao.Fields("ValorTot_med").Value)
                            numeroEstruturaAprovMed = If(IsDBNull(rsMedicao.Fields("NumeroEstruturaAprov").Value), 0, rsMedicao.Fields("NumeroEstruturaAprov").Value)
                            numeroFaixaAprovMed = If(IsDBNull(rsMedicao.Fields("NumeroFaixaAprov").Value), 0, rsMedicao.Fields("NumeroFaixaAprov").Value)
                        Else
                            'Demais Casos
                            numeroEstruturaAprovMed = 0
                            numeroFaixaAprovMed = 0
                        End If

                        ' The result key is built from the listed company, which the query joins
                        ' equal to the measurement's own company.
                        chaveMedicao = empresa & "|" & contrato & "|" & medicao

                        usuarioAprovacao = 0
                        ' Level 1 is the default, used when no approval is recorded for this
                        ' measurement.
                        numEmpObr = 1

                        ' Used only as a counter: one entry is added per recorded approval of this
                        ' measurement.
                        listaCasoAprov = New Hashtable

                        ' Verifica se Usuário já aprovou a Empresa/Obra
                        If listaAprovacaoEmpresa.ContainsKey(chaveAprovEmp) Then
                            Dim nivAprov As Hashtable = CType(listaAprovacaoEmpresa.Item(chaveAprovEmp), Hashtable)
                            If nivAprov.ContainsKey(contrato) Then
                                listaContrato = nivAprov.Item(contrato)
                                If listaContrato.ContainsKey(medicao) Then
                                    listaMedicao = listaContrato.Item(medicao)

                                    ' The three loops walk departments, cargos and users under the
                                    ' measurement; each user entry counts as one approval.
                                    For Each itemMed As DictionaryEntry In listaMedicao
                                        listaDepartamento = listaMedicao.Item(itemMed.Key)
                                        For Each itemCaso As DictionaryEntry In listaDepartamento
                                            For Each itemEstrutAprovEmp As DictionaryEntry In CType(listaDepartamento.Item(itemCaso.Key), Hashtable)
                                                ' The match ignores case; once the logged user is
                                                ' found, the measurement is dropped from the list
                                                ' whatever the count.
                                                If itemEstrutAprovEmp.Key.ToString().ToUpper() = usuarioLogado.ToUpper Then
                                                    usuarioAprovacao = 1
                                                End If
                                                'Incluindo a quantidade de aprovados
                                                listaCasoAprov.Add(listaCasoAprov.Count, listaCasoAprov.Count)
                                            Next
                                        Next
                                    Next

                                    If usuarioAprovacao = 0 Then
                                        ' For example, approvals by two other users give a count
                                        ' of 2, so the user must hold level 3 to see the
                                        ' measurement.
                                        numEmpObr = listaCasoAprov.Count + 1
                                    End If
                                End If
                            End If
                        End If

                        ' Reached only when the user's own approval was not found.
                        If usuarioAprovacao = 0 Then
                            Select Case tipoCaso
                                ' Case 3 lists the measurement when the user's structure for this
                                ' company and site holds the level now due.
                                Case 3
                                    ' Verifica se Usuário aprovação para diferentes empresas/obras

                                    If listaEstruturaAprovUsuario.ContainsKey(chaveAprovEmp) = True Then
                                        listaEstrutAprovEmpresa = listaEstruturaAprovUsuario.Item(chaveAprovEmp)

                                        ' Verifica se Usuário tem Estrutura de Aprovação
                                        If listaEstrutAprovEmpresa.ContainsKey(numEmpObr) Then
                                            ' Add throws if the same measurement key arrives a
                                            ' second time, unlike the assignment used by cases 4
                                            ' and 5.
                                            listaMedicaoPendente.Add(chaveMedicao, chaveMedicao)
                                        End If
                                    End If

                                ' Cases 4 and 5 first require the user's structure to contain the
                                ' structure and band that the measurement total fell into.
                                Case 4, 5
                                    If listaEstruturaAprovUsuario.ContainsKey(chaveAprovEmp) = True Then
                                        listaEstruturaEmpObra = listaEstruturaAprovUsuario.Item(chaveAprovEmp)
                                        If listaEstruturaEmpObra.ContainsKey(numeroEstruturaAprovMed) = True Then
                                            listaFaixaAprov = listaEstruturaEmpObra.Item(numeroEstruturaAprovMed)
                                            If listaFaixaAprov.ContainsKey(numeroFaixaAprovMed) = True Then
                                                listaEstrutAprovEmpresa = listaFaixaAprov.Item(numeroFaixaAprovMed)
                                                ' A total on a limit shared by two bands comes back once per
                                                ' band, so the key is set rather than added.
                                                If tipoCaso = 4 Then
                                                    ' Case 4 accepts any level the user holds in the
                                                    ' band, so the count of earlier approvals does not
                                                    ' matter.
                                                    If listaEstrutAprovEmpresa.Count > 0 Then 'Para aprovação por nível o usuário pode aprovar a medição indepentente do Nivel.
                                                        listaMedicaoPendente(chaveMedicao) = chaveMedicao
                                                    End If
                                                Else
                                                    ' Case 5 requires the user to hold exactly the level
                                                    ' now due, as in case 3 but inside the matched band.
                                                    If listaEstrutAprovEmpresa.ContainsKey(numEmpObr) Then
                                                        listaMedicaoPendente(chaveMedicao) = chaveMedicao
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                            End Select
                        End If

                        ' Advances once per row on every path, so each measurement row is judged
                        ' once.
                        rsMedicao.MoveNext()
                    Loop
                End If

                Return listaMedicaoPendente
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
