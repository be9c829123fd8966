' Builds the list of simulations that still wait for approval by the logged user, working case by
' case. The interface entry point stores the login in a field that the query helpers read, so it
' must run before them. It asks EstruturaAprovEmpresa to turn each case's entry in the hashtable
' into a company list, and sends each non-empty list to a query for that case. Cases 1 and 2
' filter Simulacoes by company and drop what the user already approved. Cases 3, 4 and 5 load the
' approval structure, the recorded approvals and the pending simulations into nested hashtables,
' then match them by sequence position or value range. The partial results are joined with commas
' and passed through RemoverItensVazios.
#Region " IMPORTS "
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Comp.Aprovacao.Interfaces
Imports Talledex.UAU.Comp.Aprovacao.Classes
Imports Talledex.UAU.DAL
#End Region

Namespace Aprovacao.Classes

    ''' <summary>
    ''' Classe que contém a lógica para busca de contratos pendentes de aprovação.
    ''' Esta classe deve implementar a interface 'IGerTipoAprovacao'
    ''' </summary>
    ''' <remarks></remarks>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AprovacaoPendenteSimulacao
        Implements Talledex.UAU.Comp.Aprovacao.Interfaces.IGerTipoAprovacao

        ''' <summary>
        ''' Set from usrLogin on every call of the three-argument CriarListaAprovacaoPendente. It
        ''' holds only the most recent caller's login, and the case queries and
        ''' MontaListaSimulacaoPendente read it.
        ''' </summary>
        Dim usuarioLogado As String = String.Empty

#Region " MÉTODOS "

        ''' <summary>
        '''   Obtém a string com os contratos pendentes, no formato X_X_X,X_X_X.
        ''' </summary>
        '''   
        ''' <returns>
        '''   String com as chaves de aprovação pendentes.
        ''' </returns>
        '''
        ''' <param name="usrLogin">Login do usuário logado.</param>
        ''' <param name="casosDeAprovacao">
        ''' [hashtable]
        ''' Código do caso de aprovação.
        ''' </param>
        ''' <param name="listaEmpresasObras">
        ''' String com a lista de obras para filtrar a busca.
        ''' </param>
        ''' <param name="listaFiltros">
        ''' Lista de filtros a serem aplicados na montagem da string (parâmetro de exemplo, caso não se deseje
        ''' utilizar lista de filtros, este parâmetro pode ser desconsiderado).
        ''' </param>
        ''' <param name="departamento">Departamento logado.</param>
        ''' <param name="cargo">Cargo do usuário logado.</param>
        ''' <param name="tipoConsulta">
        ''' Tipo de consulta a ser realizada. Na listagem "Orçamentos Pendentes", este parâmetro terá o valor
        ''' 'PendentesNaMinhaSequencia' para contemplar apenas orçamentos cuja sequência de aprovação terá o usuário logado
        ''' no próximo nível de aprovação. Ou o valor 'OutrosPendentesNaEstrutura' para contemplar as demais pendências.
        ''' </param>
        ''' 
        ''' <remarks>
        '''   A string pode ser passada como parâmetro para outros métodos ou, também, ser repassada para uma 
        '''   stored procedure que irá realizar a montagem de uma consulta de aprovações pendentes.
        ''' </remarks>
        Public Function CriarListaAprovacaoPendente(ByVal usrLogin As String, ByVal casosDeAprovacao As System.Collections.Hashtable, ByVal listaEmpresasObras As String, ByVal listaFiltros As String, ByVal departamento As String, _
                                                ByVal cargo As String, ByVal tipoConsulta As Talledex.UAU.Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao) As String Implements Talledex.UAU.Comp.Aprovacao.Interfaces.IGerTipoAprovacao.CriarListaAprovacaoPendente
            Try
                Return CriarListaAprovacaoPendente(usrLogin, casosDeAprovacao, tipoConsulta)
            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try
        End Function

        ''' <summary>
        '''   Obtém a string com os contratos pendentes, no formato X_X_X,X_X_X.
        ''' </summary>
        '''   
        ''' <returns>
        '''   String com as chaves de aprovação pendentes.
        ''' </returns>
        '''
        ''' <param name="casosDeAprovacao">
        ''' [hashtable]
        ''' Código do caso de aprovação.
        ''' </param>
        ''' <param name="tipoConsulta">
        ''' Tipo de consulta a ser realizada. Na listagem "Orçamentos Pendentes", este parâmetro terá o valor
        ''' 'PendentesNaMinhaSequencia' para contemplar apenas orçamentos cuja sequência de aprovação terá o usuário logado
        ''' no próximo nível de aprovação. Ou o valor 'OutrosPendentesNaEstrutura' para contemplar as demais pendências.
        ''' </param>
        ''' 
        ''' <remarks>
        '''   A string pode ser passada como parâmetro para outros métodos ou, também, ser repassada para uma 
        '''   stored procedure que irá realizar a montagem de uma consulta de aprovações pendentes.
        ''' </remarks>
        Public Function CriarListaAprovacaoPendente(ByVal usrLogin As String, ByVal casosDeAprovacao As System.Collections.Hashtable, ByVal tipoConsulta As Talledex.UAU.Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao) As String Implements IGerTipoAprovacao.CriarListaAprovacaoPendente
            Try
                ' Used only as a helper here: it turns each case entry into a list string and
                ' cleans the final result.
                Dim estruturaEmpresa As New EstruturaAprovEmpresa
                Dim strListaEmpresasObrasCaso1 As String = String.Empty
                Dim strListaEmpresasObrasCaso2 As String = String.Empty
                Dim strListaEmpresasObrasCaso3 As String = String.Empty
                Dim strListaEmpresasObrasCaso4 As String = String.Empty
                Dim strListaEmpresasObrasCaso5 As String = String.Empty

                ' Stored before any helper runs. Caso1 and Caso2 filter by it, cases 3 to 5 pass
                ' it to EstruturaAprovEmpresa, and MontaListaSimulacaoPendente compares recorded
                ' approvers against it.
                usuarioLogado = usrLogin

                Dim strRetorno As String = ""

                If Not IsDBNull(casosDeAprovacao) Then

                    ' -------------------------------------------------------------------------------------------
                    ' Caso da consulta de orçamentos pendentes ainda na estrutura de aprovação
                    ' -------------------------------------------------------------------------------------------
                    If tipoConsulta = EnTipoConsultaAprovacao.PendentesNaEstrutura Then
                        ' The structure query skips the per-case logic entirely: the companies of
                        ' every case go into one Caso1 query that has no logged-user exclusion.
                        Return RetornarEmpresasPendentesNaEstrutura(estruturaEmpresa, casosDeAprovacao)
                    End If

                    ' Caso 1 - Linha Única
                    strListaEmpresasObrasCaso1 = estruturaEmpresa.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso1), "")
                    ' A case contributes only when its entry yields a non-empty company list. Case
                    ' 1 needs no separator because strRetorno is still empty at this point.
                    If strListaEmpresasObrasCaso1 <> "" Then
                        strRetorno = strRetorno + ConsultarAprovacoesPendentesCaso1(strListaEmpresasObrasCaso1, tipoConsulta)
                    End If
                    ' Caso 2 - Por Departamento
                    strListaEmpresasObrasCaso2 = estruturaEmpresa.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso2), "")
                    If strListaEmpresasObrasCaso2 <> "" Then
                        ' A comma is added only when earlier cases produced keys; the empty items
                        ' left by cases that find nothing are dropped before returning.
                        strRetorno = strRetorno & IIf(strRetorno <> "", ",", "") & ConsultarAprovacoesPendentesCaso2(strListaEmpresasObrasCaso2, tipoConsulta)
                    End If
                    ' Caso 3 - Elevação de Aprovação
                    strListaEmpresasObrasCaso3 = estruturaEmpresa.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso3), "")
                    ' Case 3 takes no tipoConsulta; it always works from the department structure
                    ' and the recorded approval sequence.
                    If strListaEmpresasObrasCaso3 <> "" Then
                        strRetorno = strRetorno & IIf(strRetorno <> "", ",", "") & ConsultarAprovacoesPendentesCaso3(strListaEmpresasObrasCaso3)
                    End If
                    ' Caso 4 - Ordem Hierárquica por Faixa de Valores Sem Departamento
                    strListaEmpresasObrasCaso4 = estruturaEmpresa.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso4), "")
                    ' The literal 4 or 5 selects both the value-range query in
                    ' ConsultaSimulacoesPendentesAprovacao and the matching rule in
                    ' MontaListaSimulacaoPendente. Case 4 accepts any structure entry under the
                    ' range; case 5 also needs the next sequence position.
                    If strListaEmpresasObrasCaso4 <> "" Then
                        strRetorno = strRetorno & IIf(strRetorno <> "", ",", "") & ConsultarAprovacoesPendentesPorFaixa(strListaEmpresasObrasCaso4, 4)
                    End If
                    ' Caso 5 - Ordem Hierárquica por Faixa de Valores Com Departamento
                    strListaEmpresasObrasCaso5 = estruturaEmpresa.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso5), "")
                    If strListaEmpresasObrasCaso5 <> "" Then
                        strRetorno = strRetorno & IIf(strRetorno <> "", ",", "") & ConsultarAprovacoesPendentesPorFaixa(strListaEmpresasObrasCaso5, 5)
                    End If

                End If

                ' Example: case 1 returns "1|10|2" and case 2 has a company list but its query
                ' finds nothing, so strRetorno reaches this call as "1|10|2," with an empty last
                ' item.
                Return estruturaEmpresa.RemoverItensVazios(strRetorno)
            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try
        End Function


        ' Retornas as empresas e/ou obras envolvidas em pendências de contratos que ainda estão na estrutura
        ' de aprovação, ou seja, que permanecem aguardando a aprovação dos usuários que praticamente já não
        ' podem aprovar/reprovar o contrato porque a regra de aprovação/reprovação foi atingida anteriormente. 
        Private Function RetornarEmpresasPendentesNaEstrutura(ByVal estruturaEmpresa As EstruturaAprovEmpresa, ByVal casosDeAprovacao As System.Collections.Hashtable) As String
            Dim listaEmpresaNaEstrutura As List(Of String) = New List(Of String)

            Try
                ' All five case lists are gathered without running the per-case queries, unlike
                ' the main path, because only the companies are needed here.
                listaEmpresaNaEstrutura.Add(estruturaEmpresa.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso1), ""))
                listaEmpresaNaEstrutura.Add(estruturaEmpresa.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso2), ""))
                listaEmpresaNaEstrutura.Add(estruturaEmpresa.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso3), ""))
                listaEmpresaNaEstrutura.Add(estruturaEmpresa.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso4), ""))
                listaEmpresaNaEstrutura.Add(estruturaEmpresa.casoAprovacaoToString(casosDeAprovacao(Enumeradores.CasoAprovacaoPendente.Caso5), ""))

                ' Dropping the cases that produced nothing keeps the join below free of leading,
                ' doubled or trailing commas.
                listaEmpresaNaEstrutura = listaEmpresaNaEstrutura.Where(Function(s) Not String.IsNullOrEmpty(s)).ToList()

                ' Example: case 1 yields "1,2", case 3 yields "5" and the rest are empty, so
                ' "1,2,5" goes to Caso1 with PendentesNaEstrutura, which returns every unapproved
                ' simulation of those companies. If no case yields anything, the result is an
                ' empty string and no query runs.
                Return If(listaEmpresaNaEstrutura.Count() = 0, "", ConsultarAprovacoesPendentesCaso1(String.Join(",", listaEmpresaNaEstrutura), EnTipoConsultaAprovacao.PendentesNaEstrutura))
            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Reads the unapproved simulations (Aprovada_Sml = 0) of the listed companies and returns
        ''' them as "empresa|cotacao|numero" items. Unless tipoConsulta is PendentesNaEstrutura, it
        ''' drops simulations in which the logged user already has a row in AprovacaoSimulacao.
        ''' listaEmpresas must be a comma-separated list of company codes.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso1(ByVal listaEmpresas As String, ByVal tipoConsulta As Talledex.UAU.Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao) As String

            Try
                Dim repSimulacao As New Talledex.UAU.Repositorio.Simulacoes
                Dim repAprovacao As New Talledex.UAU.Repositorio.AprovacaoSimulacao

                With repSimulacao
                    .Query.AddResultColumn(Talledex.UAU.Repositorio.Simulacoes.ColumnNames.Empresa_sml)
                    .Query.AddResultColumn(Talledex.UAU.Repositorio.Simulacoes.ColumnNames.NumCot_sml)
                    .Query.AddResultColumn(Talledex.UAU.Repositorio.Simulacoes.ColumnNames.Numero_Sml)

                    ' The whole comma-separated string becomes the IN list for the company column,
                    ' as Caso2 and RetornarEmpresasPendentesNaEstrutura build it, e.g. "3,7".
                    .Where.Empresa_sml.Operator = WhereParameter.Operand.IN_
                    .Where.Empresa_sml.Value = listaEmpresas

                    .Where.Aprovada_Sml.Value = 0
                    .Where.Aprovada_Sml.UseParameter = False

                    ' This key expression matches strConcatenacao below part for part. A
                    ' simulation is excluded when its company_cotacao_number text, e.g. "1_10_2",
                    ' equals one of this user's approval keys.
                    repAprovacao.Query.AddResultColumn("CONVERT(VARCHAR(5), Empresa_apsim) + '_' + CONVERT(VARCHAR(10), NumCot_apsim) + '_' + CONVERT(VARCHAR(5), NumSim_apsim)", "ChaveSimulacao")


                    ' Limiting the subquery to the same companies keeps it to rows that can match
                    ' the outer query.
                    repAprovacao.Where.Empresa_apsim.Operator = WhereParameter.Operand.IN_
                    repAprovacao.Where.Empresa_apsim.Value = listaEmpresas

                    ' For PendentesNaEstrutura the subquery is never attached, so simulations the
                    ' user already approved are kept.
                    If tipoConsulta <> EnTipoConsultaAprovacao.PendentesNaEstrutura Then
                        ' With UseParameter False the value is written into the SQL text, so it is
                        ' wrapped in quotes here and embedded quotes are doubled: a'b becomes
                        ' 'a''b'.
                        repAprovacao.Where.UsrAprov_apsim.Value = "'" & Replace(usuarioLogado, "'", "''") & "'"
                        repAprovacao.Where.UsrAprov_apsim.UseParameter = False

                        Dim strConcatenacao As String = String.Format("CONVERT(VARCHAR(5), {0}) + '_' + CONVERT(VARCHAR(10), {1}) + '_' + CONVERT(VARCHAR(5), {2})", Repositorio.Simulacoes.ColumnNames.Empresa_sml, Repositorio.Simulacoes.ColumnNames.NumCot_sml, Repositorio.Simulacoes.ColumnNames.Numero_Sml)
                        ' GenerateSQL renders the AprovacaoSimulacao query, including the user
                        ' filter set just above, as the text of the NOT IN subquery. It must come
                        ' after that filter is set.
                        .Query.AddWhereParemeter(WhereParameter.Conj.AND_, strConcatenacao, SqlDbType.VarChar, WhereParameter.Operand.NOT_IN_, repAprovacao.Query.GenerateSQL("AND"))

                    End If

                    ' The sort makes the returned items come out ordered by company, cotacao and
                    ' simulation number.
                    .Query.AddOrderBy(Talledex.UAU.Repositorio.Simulacoes.ColumnNames.Empresa_sml, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(Talledex.UAU.Repositorio.Simulacoes.ColumnNames.NumCot_sml, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(Talledex.UAU.Repositorio.Simulacoes.ColumnNames.Numero_Sml, WhereParameter.Dir.ASC)

                    .Query.Load("AND")
                End With

                Return MontarListaEmpresaString(repSimulacao)
            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Narrows the case-2 companies to those with a type-3 approval entry whose department is
        ''' the department of one of the logged user's UsrLot rows. It then hands the narrowed list
        ''' to ConsultarAprovacoesPendentesCaso1 with the same tipoConsulta.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso2(ByVal listaEmpresas As String, Optional ByVal tipoConsulta As EnTipoConsultaAprovacao = EnTipoConsultaAprovacao.Pendentes) As String
            Try
                Dim repAprovEmpresa As New Talledex.UAU.Repositorio.AprovEmpresa
                Dim repAprovEmpDepart As New Talledex.UAU.Repositorio.AprovEmpDepartamento
                Dim repUsrLot As New Talledex.UAU.Repositorio.UsrLot

                Dim strListaEmpresas As String = String.Empty
                Dim strListaEmpresasRetorno As String = String.Empty

                With repAprovEmpresa
                    .Query.AddResultColumn(Talledex.UAU.Repositorio.AprovEmpresa.ColumnNames.Empresa_ApEmp)
                    ' AprovEmpDepartamento joins on the approval number, and UsrLot joins on the
                    ' department code. A company therefore survives only if one of its entry's
                    ' departments appears in a UsrLot row.
                    .Joins.Add(Talledex.UAU.Repositorio.AprovEmpDepartamento.Parameters.TABLE_NAME, JoinParameter.enumJoinType.Inner)
                    .Joins(Talledex.UAU.Repositorio.AprovEmpDepartamento.Parameters.TABLE_NAME).Num_ApEmp.JoinColumn = Talledex.UAU.Repositorio.AprovEmpDepartamento.ColumnNames.Num_ApEmpDep
                    .Joins.Add(Talledex.UAU.Repositorio.UsrLot.Parameters.TABLE_NAME, JoinParameter.enumJoinType.Inner)
                    .Joins(Talledex.UAU.Repositorio.UsrLot.Parameters.TABLE_NAME).AddJoinCondition(.Joins(Talledex.UAU.Repositorio.AprovEmpDepartamento.Parameters.TABLE_NAME), Talledex.UAU.Repositorio.AprovEmpDepartamento.Parameters.CodDep_ApEmpDep, WhereParameter.Operand.Equal).JoinColumn = Talledex.UAU.Repositorio.UsrLot.ColumnNames.Depto_ul

                    .Where.Empresa_ApEmp.Operator = WhereParameter.Operand.IN_
                    .Where.Empresa_ApEmp.Value = listaEmpresas

                    .Where.Tipo_ApEmp.Value = 3 ' Departamento
                    .Where.Tipo_ApEmp.UseParameter = False

                    With repUsrLot
                        .Where.User_ul.Value = "'" & Replace(usuarioLogado, "'", "''") & "'"
                        .Where.User_ul.UseParameter = False
                        ' repUsrLot is never loaded; it only builds the user condition, which is
                        ' attached to the AprovEmpresa query.
                        repAprovEmpresa.Query.AddWhereParemeter(.Where.User_ul)
                    End With

                    ' Grouping returns each company once, even when several departments or UsrLot
                    ' rows match.
                    .Query.AddGroupBy(Talledex.UAU.Repositorio.AprovEmpresa.ColumnNames.Empresa_ApEmp)
                    .Query.Load("AND")
                End With

                Dim i As Short = 0
                While Not repAprovEmpresa.DefaultView.EOF
                    i = repAprovEmpresa.GetColumn(Talledex.UAU.Repositorio.AprovEmpresa.ColumnNames.Empresa_ApEmp)
                    ' Two rows give "3,7,"; the Mid call below removes the trailing comma.
                    strListaEmpresas = strListaEmpresas & i & ","
                    repAprovEmpresa.DefaultView.MoveNext()
                End While

                ' With no matching company, the case-1 query is skipped and an empty string is
                ' returned.
                If strListaEmpresas <> "" Then
                    strListaEmpresas = Mid(strListaEmpresas, 1, Len(strListaEmpresas) - 1)
                    strListaEmpresasRetorno = ConsultarAprovacoesPendentesCaso1(strListaEmpresas, tipoConsulta)
                End If

                Return strListaEmpresasRetorno
            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Case 3: loads the department-based structure for the logged user, the recorded approvals
        ''' and the unapproved simulations. It returns the simulations whose next approval position
        ''' appears under their company in the structure table, as decided by
        ''' MontaListaSimulacaoPendente.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesCaso3(ByVal listaEmpresas As String) As String

            Try

                Dim oEstruturaAprovEmpresa As New EstruturaAprovEmpresa
                Dim rsEstruturaAprovacao, rsAprovacaoSimulacao, rsSimulacao As New UAUADODB.Recordset
                Dim estruturaAprovUsuario, aprovacaoEmpresa As Hashtable
                Dim strListaEmpresas As String = String.Empty
                rsEstruturaAprovacao = oEstruturaAprovEmpresa.ConsultaEstruturaAprovacaoPorDepartamento(usuarioLogado, listaEmpresas, 3, "") 'Verifica se há algum usuário logado

                ' With no structure rows the result is an empty string, and no further query runs.
                If rsEstruturaAprovacao.RecordCount > 0 Then

                    estruturaAprovUsuario = oEstruturaAprovEmpresa.MontaListaEstruturaAprovacaoPorDepartamento(rsEstruturaAprovacao)

                    If Not IsNothing(estruturaAprovUsuario) Then

                        ' listaEmpresas is replaced by the list casoAprovacaoToString builds from
                        ' the structure table. Both following queries use this list, not the
                        ' argument.
                        listaEmpresas = oEstruturaAprovEmpresa.casoAprovacaoToString(estruturaAprovUsuario, "")
                        rsAprovacaoSimulacao = ConsultaAprovacaoUsuario(listaEmpresas)

                        ' An empty table is used when nobody has approved yet.
                        ' MontaListaSimulacaoPendente can still look companies up in it, and it
                        ' then treats every simulation as waiting at position 1.
                        aprovacaoEmpresa = New Hashtable
                        If rsAprovacaoSimulacao.RecordCount > 0 Then aprovacaoEmpresa = MontaListaAprovacaoSimulacao(rsAprovacaoSimulacao)

                        rsAprovacaoSimulacao.Close()

                        Dim listaSimulacaoPendente As New Hashtable
                        ' Case 3 asks only for the simulation keys; the structure table and the
                        ' approval count alone decide who may approve.
                        rsSimulacao = ConsultaSimulacoesPendentesAprovacao(listaEmpresas, 3)
                        listaSimulacaoPendente = MontaListaSimulacaoPendente(rsSimulacao, estruturaAprovUsuario, aprovacaoEmpresa, 3)

                        rsSimulacao.Close()

                        strListaEmpresas = oEstruturaAprovEmpresa.casoAprovacaoToString(listaSimulacaoPendente, "")

                    Else

                        strListaEmpresas = ""

                    End If
                Else

                    strListaEmpresas = "" 'Nenhuma aprovacao pendente

                End If

                ' The structure recordset is closed on both the found and not-found paths.
                rsEstruturaAprovacao.Close()

                Return strListaEmpresas

            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Same flow as case 3, except that the structure comes from the value-range query.
        ''' tipoCaso (4 or 5) is passed on to choose the range-aware simulation query and the
        ''' matching rule.
        ''' </summary>
        Private Function ConsultarAprovacoesPendentesPorFaixa(ByVal listaEmpresas As String, ByVal tipoCaso As Byte) As String

            Try

                Dim oEstruturaAprovEmpresa As New EstruturaAprovEmpresa
                Dim rsEstruturaAprovacao, rsAprovacaoSimulacao, rsSimulacao As New UAUADODB.Recordset
                Dim estruturaAprovUsuario, aprovacaoEmpresa As Hashtable
                Dim strListaEmpresas As String = String.Empty
                rsEstruturaAprovacao = oEstruturaAprovEmpresa.ConsultaEstruturaAprovacaoFaixaDeValores(usuarioLogado, listaEmpresas, 3, "", "") 'Verifica se há algum usuário logado

                If rsEstruturaAprovacao.RecordCount > 0 Then
                    'Prepara a lista contendo as estruturas de aprovação e as aprovações do usuário logado.  
                    'Na lista contendo as estruturas de aprovação são utilizadas como chaves a Empresa, o departamento, 
                    'o cargo e a faixa de valores em ordem hierárquica para se enquadrar no limite de valores da simulação.
                    'Já a lista de aprovação do usuário contém as empresas, número da simulação, e o usuário que identifica 
                    'se o usuário logado pode ou não aprovar a simulação

                    estruturaAprovUsuario = oEstruturaAprovEmpresa.MontaListaEstruturaAprovacaoFaixaDeValores(rsEstruturaAprovacao)

                    If Not IsNothing(estruturaAprovUsuario) Then

                        listaEmpresas = oEstruturaAprovEmpresa.casoAprovacaoToString(estruturaAprovUsuario, "")
                        rsAprovacaoSimulacao = ConsultaAprovacaoUsuario(listaEmpresas)

                        aprovacaoEmpresa = New Hashtable
                        If rsAprovacaoSimulacao.RecordCount > 0 Then aprovacaoEmpresa = MontaListaAprovacaoSimulacao(rsAprovacaoSimulacao)

                        rsAprovacaoSimulacao.Close()

                        Dim listaSimulacaoPendente As New Hashtable
                        ' Each returned row carries the structure and range the simulation's total
                        ' falls into; these become lookup keys into estruturaAprovUsuario.
                        rsSimulacao = ConsultaSimulacoesPendentesAprovacao(listaEmpresas, tipoCaso)
                        listaSimulacaoPendente = MontaListaSimulacaoPendente(rsSimulacao, estruturaAprovUsuario, aprovacaoEmpresa, tipoCaso)

                        rsSimulacao.Close()

                        strListaEmpresas = oEstruturaAprovEmpresa.casoAprovacaoToString(listaSimulacaoPendente, "")

                    Else

                        strListaEmpresas = ""

                    End If
                Else

                    strListaEmpresas = "" 'Nenhuma aprovacao pendente

                End If

                rsEstruturaAprovacao.Close()

                Return strListaEmpresas


            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Walks the loaded rows from the current position to EOF and joins each one as
        ''' empresa|cotacao|numero. Rows (1,10,2) and (1,10,3) give "1|10|2,1|10|3"; no rows give an
        ''' empty string.
        ''' </summary>
        Private Function MontarListaEmpresaString(ByVal repSimulacoes As Repositorio.Simulacoes) As String
            Try
                Dim strListaEmpresas As String = ""
                With repSimulacoes
                    While Not .DefaultView.EOF
                        strListaEmpresas = strListaEmpresas & .GetColumn(Talledex.UAU.Repositorio.Simulacoes.ColumnNames.Empresa_sml) & "|" & .GetColumn(Talledex.UAU.Repositorio.Simulacoes.ColumnNames.NumCot_sml) & "|" & .GetColumn(Talledex.UAU.Repositorio.Simulacoes.ColumnNames.Numero_Sml) & ","
                        .DefaultView.MoveNext()
                    End While

                    If strListaEmpresas <> "" Then
                        strListaEmpresas = Mid(strListaEmpresas, 1, Len(strListaEmpresas) - 1)
                    End If

                End With
                Return strListaEmpresas
            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Loads every approval row, by any user, recorded against unapproved simulations of the
        ''' listed companies, with the department and cargo it was given under. The inner join to
        ''' Simulacoes is what limits it to Aprovada_Sml = 0.
        ''' </summary>
        Private Function ConsultaAprovacaoUsuario(ByVal listaEmpresas As String) As UAUADODB.Recordset
            Try
                Dim strSqlQuery As Object = String.Empty
                Dim rsAprovacaoSimulacao As New UAUADODB.Recordset
                Dim oAprovacaoSimulacao As New Repositorio.AprovacaoSimulacao

                strSqlQuery += String.Format("SELECT AS1.Empresa_apsim, AS1.NumCot_apsim, AS1.NumSim_apsim, AS1.UsrAprov_apsim, AS1.CodDep_apsim, AS1.CodCargo_apsim ")
                strSqlQuery += String.Format(" FROM   AprovacaoSimulacao  AS1")
                strSqlQuery += String.Format(" INNER JOIN Simulacoes S")
                strSqlQuery += String.Format(" ON AS1.Empresa_apsim = S.Empresa_sml AND AS1.NumCot_apsim = S.NumCot_sml AND AS1.NumSim_apsim = S.Numero_Sml")
                ' listaEmpresas is placed as text inside IN (...), so it must be a comma-separated
                ' list of company codes.
                strSqlQuery += String.Format(" WHERE AS1.Empresa_apsim IN (" & listaEmpresas & ") AND S.Aprovada_Sml = 0")
                ' The hashtables built from these rows do not keep this order, and the counting
                ' done on them does not depend on it.
                strSqlQuery += String.Format(" ORDER BY AS1.Empresa_apsim, AS1.NumCot_apsim, AS1.NumSim_apsim")

                rsAprovacaoSimulacao = oAprovacaoSimulacao.LoadSqlRecordset(strSqlQuery, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                Return rsAprovacaoSimulacao
            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Turns approval rows into nested hashtables keyed empresa → cotacao → simulacao →
        ''' departamento → cargo → usuario, with the AprovacaoSimulacaoLog as the leaf.
        ''' MontaListaSimulacaoPendente walks this shape to count approvals and to find the logged
        ''' user.
        ''' </summary>
        Private Function MontaListaAprovacaoSimulacao(ByRef rsAprovacaoSimulacao As UAUADODB.Recordset) As Hashtable
            Try
                Dim listaAprovacaoSimulacao As New Hashtable

                If rsAprovacaoSimulacao.RecordCount > 0 Then
                    rsAprovacaoSimulacao.MoveFirst()

                    Do While Not rsAprovacaoSimulacao.EOF

                        Dim AprovacaoSimulacaoLog As AprovacaoSimulacaoLog = New AprovacaoSimulacaoLog

                        With AprovacaoSimulacaoLog
                            ' Nulls become 0 for the numeric keys, an empty string for user and
                            ' department, and a single space for cargo. Rows with null keys
                            ' therefore share one branch.
                            .CodigoEmpresa = IIf(IsDBNull(rsAprovacaoSimulacao.Fields("Empresa_apsim").Value), 0, rsAprovacaoSimulacao.Fields("Empresa_apsim").Value)
                            .NumeroCotacao = IIf(IsDBNull(rsAprovacaoSimulacao.Fields("NumCot_apsim").Value), 0, rsAprovacaoSimulacao.Fields("NumCot_apsim").Value)
                            .NumeroSimulacao = IIf(IsDBNull(rsAprovacaoSimulacao.Fields("NumSim_apsim").Value), 0, rsAprovacaoSimulacao.Fields("NumSim_apsim").Value)
                            .UsuarioDepAprovacao = IIf(IsDBNull(rsAprovacaoSimulacao.Fields("UsrAprov_apsim").Value), "", rsAprovacaoSimulacao.Fields("UsrAprov_apsim").Value)
                            .DepartamentoAprovacao = IIf(IsDBNull(rsAprovacaoSimulacao.Fields("CodDep_apsim").Value), "", rsAprovacaoSimulacao.Fields("CodDep_apsim").Value)
                            .CargoAprovacao = IIf(IsDBNull(rsAprovacaoSimulacao.Fields("CodCargo_apsim").Value), " ", rsAprovacaoSimulacao.Fields("CodCargo_apsim").Value)

                        End With


                        Dim listaEmpresa As Hashtable

                        ' Each level is created the first time it is seen and then fetched again,
                        ' so later rows with the same path reuse it.
                        If Not listaAprovacaoSimulacao.ContainsKey(AprovacaoSimulacaoLog.CodigoEmpresa) Then
                            listaEmpresa = New Hashtable
                            listaAprovacaoSimulacao.Add(AprovacaoSimulacaoLog.CodigoEmpresa, listaEmpresa)
                        End If

                        listaEmpresa = CType(listaAprovacaoSimulacao(AprovacaoSimulacaoLog.CodigoEmpresa), Hashtable)

                        Dim listaCotacao As Hashtable
                        If Not listaEmpresa.ContainsKey(AprovacaoSimulacaoLog.NumeroCotacao) Then
                            listaCotacao = New Hashtable
                            listaEmpresa.Add(AprovacaoSimulacaoLog.NumeroCotacao, listaCotacao)
                        End If

                        listaCotacao = CType(listaEmpresa(AprovacaoSimulacaoLog.NumeroCotacao), Hashtable)

                        Dim listaSimulacao As Hashtable
                        If Not listaCotacao.ContainsKey(AprovacaoSimulacaoLog.NumeroSimulacao) Then
                            listaSimulacao = New Hashtable
                            listaCotacao.Add(AprovacaoSimulacaoLog.NumeroSimulacao, listaSimulacao)
                        End If

                        listaSimulacao = CType(listaCotacao(AprovacaoSimulacaoLog.NumeroSimulacao), Hashtable)

                        Dim listaDepartamentoAprovacao As Hashtable

                        If Not listaSimulacao.ContainsKey(AprovacaoSimulacaoLog.DepartamentoAprovacao) Then
                            listaDepartamentoAprovacao = New Hashtable
                            listaSimulacao.Add(AprovacaoSimulacaoLog.DepartamentoAprovacao, listaDepartamentoAprovacao)
                        End If

                        listaDepartamentoAprovacao = CType(listaSimulacao(AprovacaoSimulacaoLog.DepartamentoAprovacao), Hashtable)

                        Dim listaCargoAprovacao As Hashtable
                        If Not listaDepartamentoAprovacao.ContainsKey(AprovacaoSimulacaoLog.CargoAprovacao) Then
                            listaCargoAprovacao = New Hashtable
                            listaDepartamentoAprovacao.Add(AprovacaoSimulacaoLog.CargoAprovacao, listaCargoAprovacao)
                        End If

                        listaCargoAprovacao = CType(listaDepartamentoAprovacao(AprovacaoSimulacaoLog.CargoAprovacao), Hashtable)

                        ' A second row for the same user under the same department and cargo is
                        ' ignored; the first log object stays.
                        If Not listaCargoAprovacao.ContainsKey(AprovacaoSimulacaoLog.UsuarioDepAprovacao) Then
                            listaCargoAprovacao.Add(AprovacaoSimulacaoLog.UsuarioDepAprovacao, AprovacaoSimulacaoLog)
                        End If

                        rsAprovacaoSimulacao.MoveNext()

                        AprovacaoSimulacaoLog = Nothing

                    Loop

                End If

                Return listaAprovacaoSimulacao

            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the unapproved simulations of the listed companies. For case 3 it returns only
        ''' their keys. For cases 4 and 5 it returns one row per approval structure and value range
        ''' that the adjusted total falls into.
        ''' </summary>
        Private Function ConsultaSimulacoesPendentesAprovacao(ByVal listaEmpresas As String, ByVal tipoCaso As Byte) As UAUADODB.Recordset
            Try
                Dim strSqlQuery As Object = String.Empty
                Dim rsSimulacao As New UAUADODB.Recordset
                Dim oSimulacao As New Repositorio.Simulacoes

                Select Case tipoCaso
                    Case 3
                        strSqlQuery += String.Format("SELECT S.Empresa_sml, S.NumCot_sml, S.Numero_Sml")
                        strSqlQuery += String.Format(" FROM   Simulacoes S")
                        strSqlQuery += String.Format(" WHERE S.Empresa_sml IN (" & listaEmpresas & ") AND S.Aprovada_Sml = 0")
                        strSqlQuery += String.Format(" ORDER BY S.Empresa_sml, S.NumCot_sml, S.Numero_Sml")
                    Case 4, 5
                        ' The structure number and range number are aliased so that
                        ' MontaListaSimulacaoPendente can read them by these names.
                        strSqlQuery += String.Format("SELECT ITEM_SIMULACAO.Empresa_sml,ITEM_SIMULACAO.NumCot_sml, ITEM_SIMULACAO.Numero_Sml, ITEM_SIMULACAO.ValorTot_Sml, FaixaAprovacao.NumEstAp_faixaAp AS NumeroEstruturaAprov, FaixaAprovacao.Num_FaixaAp AS NumeroFaixaAprov")
                        strSqlQuery += String.Format(" FROM   AprovEmpresa")
                        strSqlQuery += String.Format(" INNER JOIN EstruturaAprovacao")
                        strSqlQuery += String.Format(" ON AprovEmpresa.NumEstruturaAprovacao_ApEmp = EstruturaAprovacao.Num_EstAp")
                        strSqlQuery += String.Format(" INNER JOIN FaixaAprovacao")
                        strSqlQuery += String.Format(" ON  EstruturaAprovacao.Num_EstAp = FaixaAprovacao.NumEstAp_faixaAp")
                        strSqlQuery += String.Format(" INNER JOIN (")

                        strSqlQuery += " SELECT Simulacoes.Empresa_sml, Simulacoes.NumCot_sml, Simulacoes.Numero_Sml,"
                        ' Adjusted total = ValorTot_Sml − Desconto_Sml + the sum of the distinct
                        ' transport values for the simulation, or + 0 when it has none. Example:
                        ' 1000 − 100 + (50 + 30) = 980.
                        strSqlQuery += "       ((Simulacoes.ValorTot_Sml - Simulacoes.Desconto_Sml) + "
                        strSqlQuery += "           COALESCE(((SELECT SUM(TabT.Valor_trans)  AS Valor_trans"
                        ' DISTINCT keeps a transport row that is repeated by several items of the
                        ' same supplier and condition from being added more than once.
                        strSqlQuery += vbTab & vbTab & "               FROM (SELECT DISTINCT Transporte.Valor_trans, ItemS.NumSimu_sim, ItemS.Empresa_Sim, "
                        strSqlQuery += "                                ItemS.Cotacao_Sim, ItemS.Condicao_Sim, ItemS.CodForn_Sim"
                        strSqlQuery += "                            FROM Transporte "
                        strSqlQuery += "                               INNER JOIN ItensSimulados AS ItemS ON  Transporte.Empresa_trans = ItemS.Empresa_Sim "
                        strSqlQuery += "                                  AND Transporte.NumCot_trans = ItemS.Cotacao_Sim AND Transporte.CondPag_trans = ItemS.Condicao_Sim "
                        strSqlQuery += "                                  AND Transporte.CodForn_trans = ItemS.CodForn_Sim"
                        strSqlQuery += "                            WHERE ItemS.Empresa_Sim = Simulacoes.Empresa_sml AND ItemS.Cotacao_Sim = Simulacoes.NumCot_sml "
                        strSqlQuery += "                               AND itemS.NumSimu_sim = Simulacoes.Numero_Sml"
                        strSqlQuery += "                            ) AS TabT"
                        strSqlQuery += "                   )), 0)"
                        strSqlQuery += "       ) AS ValorTot_Sml"

                        strSqlQuery += " FROM Simulacoes "
                        ' Joining the union of product and service items keeps only simulations
                        ' with at least one item of either kind. The GROUP BY below folds the
                        ' repeated join rows back to one per simulation.
                        strSqlQuery += "    INNER JOIN (SELECT its.Empresa_sim, its.cotacao_sim, its.NumSimu_sim" & vbCrLf & _
                                       "                                                 FROM ItensSimulados its" & vbCrLf & _
                                       vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "             UNION" & vbCrLf & _
                                       vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                 SELECT itss.Empresa_SimServ, itss.Cotacao_SimServ, itss.NumSimu_SimServ" & vbCrLf & _
                                       vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                 FROM ItensSimuladosServ itss) ItensSimulados " & vbCrLf & _
                                       "                                            ON  ItensSimulados.cotacao_sim = Simulacoes.NumCot_sml"
                        strSqlQuery += "  " & vbTab & "        AND ItensSimulados.NumSimu_sim = Simulacoes.Numero_Sml AND ItensSimulados.Empresa_sim = Simulacoes.Empresa_sml"

                        strSqlQuery += " WHERE  Simulacoes.Empresa_sml IN (" & listaEmpresas & ") AND Simulacoes.Aprovada_Sml = 0"

                        strSqlQuery += "GROUP BY Simulacoes.Empresa_sml, Simulacoes.Numero_Sml, Simulacoes.NumCot_sml, Simulacoes.ValorTot_Sml, Simulacoes.Desconto_Sml"

                        strSqlQuery += String.Format(" ) AS ITEM_SIMULACAO")
                        ' Both range ends are inclusive. A total of 980 matches a range 0–1000 and
                        ' also one starting at 980, and gives a row for each.
                        strSqlQuery += String.Format(" ON  FaixaAprovacao.ValorInicial_faixaAp <= ITEM_SIMULACAO.ValorTot_Sml")
                        strSqlQuery += String.Format(" AND FaixaAprovacao.ValorFinal_faixaAp >= ITEM_SIMULACAO.ValorTot_Sml")
                        strSqlQuery += String.Format(" AND Empresa_ApEmp = ITEM_SIMULACAO.Empresa_sml")
                        ' Only approval entries of type 3 are used, for case 4 as well as case 5.
                        strSqlQuery += String.Format(" WHERE  AprovEmpresa.Tipo_ApEmp = " & 3)
                        strSqlQuery += String.Format(" AND AprovEmpresa.NumEstruturaAprovacao_ApEmp = NumEstAp_faixaAp")
                        ' Grouping collapses repeats of the same simulation, structure and range,
                        ' such as those produced by several AprovEmpresa rows pointing to one
                        ' structure.
                        strSqlQuery += String.Format(" GROUP BY ITEM_SIMULACAO.Empresa_sml, ITEM_SIMULACAO.NumCot_sml, ITEM_SIMULACAO.Numero_Sml, ITEM_SIMULACAO.ValorTot_Sml, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp")
                        strSqlQuery += String.Format(" ORDER BY ITEM_SIMULACAO.Empresa_sml, ITEM_SIMULACAO.NumCot_sml, ITEM_SIMULACAO.Numero_Sml, ITEM_SIMULACAO.ValorTot_Sml, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp")

                    Case Else
                        ' Any other tipoCaso returns the new recordset without running a query.
                        Return rsSimulacao

                End Select

                rsSimulacao = oSimulacao.LoadSqlRecordset(strSqlQuery, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                Return rsSimulacao

            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try

        End Function

        ''' <summary>
        ''' For each pending simulation row, looks for an approval by the logged user and counts the
        ''' approvals already given. If the user has not approved, the structure table decides
        ''' whether the user may approve now. Each simulation kept is stored with
        ''' "empresa|cotacao|numero" as both key and value.
        ''' </summary>
        Private Function MontaListaSimulacaoPendente(ByRef rsSimulacao As UAUADODB.Recordset, ByRef listaEstruturaAprovUsuario As Hashtable, _
                                        ByRef listaAprovacaoEmpresa As Hashtable, ByVal tipoCaso As Byte) As Hashtable

            Try
                Dim strListaEmpresas As Object = String.Empty
                Dim listaSimulacaoPendente As New Hashtable

                If Not IsNothing(rsSimulacao) And (rsSimulacao.RecordCount > 0) Then

                    rsSimulacao.MoveFirst()

                    Do While Not rsSimulacao.EOF

                        Dim aprovado As Short = 0
                        Dim numEst As Short = 0

                        ' Key fields fall back to 0 when null. These typed values are the lookup
                        ' keys into both hashtables.
                        Dim codEmp As Short = IIf(IsDBNull(rsSimulacao.Fields.Item("Empresa_sml").Value), 0, rsSimulacao.Fields.Item("Empresa_sml").Value)
                        Dim numCot As Integer = IIf(IsDBNull(rsSimulacao.Fields.Item("NumCot_sml").Value), 0, rsSimulacao.Fields.Item("NumCot_sml").Value)
                        Dim numSim As Short = IIf(IsDBNull(rsSimulacao.Fields.Item("Numero_Sml").Value), 0, rsSimulacao.Fields.Item("Numero_Sml").Value)
                        Dim valor As Double
                        Dim numeroEstruturaAprov As Integer
                        Dim numeroFaixaAprov As Integer

                        ' Only the case 4 and 5 query returns the value and range columns. Reading
                        ' them for case 3 would fail on the missing fields, so they are set to
                        ' zero instead.
                        If tipoCaso = 4 Or tipoCaso = 5 Then

                            valor = IIf(IsDBNull(rsSimulacao.Fields.Item("ValorTot_Sml").Value), 0, rsSimulacao.Fields.Item("ValorTot_Sml").Value)
                            numeroEstruturaAprov = IIf(IsDBNull(rsSimulacao.Fields.Item("NumeroEstruturaAprov").Value), 0, rsSimulacao.Fields.Item("NumeroEstruturaAprov").Value)
                            numeroFaixaAprov = IIf(IsDBNull(rsSimulacao.Fields.Item("NumeroFaixaAprov").Value), 0, rsSimulacao.Fields.Item("NumeroFaixaAprov").Value)

                        Else

                            valor = 0
                            numeroEstruturaAprov = 0
                            numeroFaixaAprov = 0

                        End If


                        strListaEmpresas = codEmp & "|" & numCot & "|" & numSim
                        aprovado = 0
                        ' Position 1 is the default: a simulation with no recorded approvals waits
                        ' for the first approver.
                        numEst = 1

                        Dim contadorControleSequencia As New Hashtable

                        'Analisa se o usuário logado já aprovou ou não a simulação

                        Dim listaEmpresa, listaDepartamento, listaNumero, listaNumeroEmpresa, listaNumeroCotacao, listaNumeroSimulacao, listaNumCargo As Hashtable

                        If listaAprovacaoEmpresa.ContainsKey(codEmp) Then  'Para achar a empresa aprovadora
                            listaEmpresa = listaAprovacaoEmpresa(codEmp)
                            If listaEmpresa.ContainsKey(numCot) Then  'Para achar o número da cotacao
                                listaNumero = listaEmpresa(numCot)
                                If listaNumero.ContainsKey(numSim) Then   'Para achar o Número da Simulação
                                    listaNumeroSimulacao = listaNumero(numSim)
                                    ' Despite the variable names, the three loops walk the
                                    ' department, cargo and user levels built by
                                    ' MontaListaAprovacaoSimulacao, so the innermost key is an
                                    ' approver's login.
                                    For Each iNumCargo As DictionaryEntry In listaNumeroSimulacao
                                        listaNumCargo = listaNumeroSimulacao(iNumCargo.Key)
                                        For Each iUsrAprov As DictionaryEntry In listaNumCargo
                                            listaDepartamento = listaNumCargo(iUsrAprov.Key)
                                            For Each iNumDepartamento As DictionaryEntry In listaDepartamento
                                                'Verifica se o usuário logado já aprovou a simulação

                                                If iNumDepartamento.Key.ToString.ToUpper = usuarioLogado.ToUpper Then
                                                    ' The login comparison ignores case.
                                                    aprovado = 1
                                                End If

                                                ' Adds one entry per recorded approver, so Count
                                                ' ends as the number of approvals on this
                                                ' simulation.
                                                contadorControleSequencia.Add(contadorControleSequencia.Count, contadorControleSequencia.Count)
                                            Next
                                        Next
                                    Next

                                    If aprovado = 0 Then
                                        ' Example: two other users have approved, so numEst = 3,
                                        ' the position of the next approver. When the logged user
                                        ' is among the approvers, numEst is not used.
                                        numEst = contadorControleSequencia.Count + 1
                                    End If

                                End If
                            End If
                        End If

                        If aprovado = 0 Then
                            'Se o usuário logado não aprovou, verifica se o usuário tem 
                            'alçada para aprovar na estrutura da simulação.

                            Select Case tipoCaso


                                Case 3 'Caso elevação da aprovação

                                    ' The simulation is kept when the company's entry in the
                                    ' structure table has a key equal to numEst, the next
                                    ' position.
                                    If listaEstruturaAprovUsuario.ContainsKey(codEmp) Then

                                        listaDepartamento = listaEstruturaAprovUsuario.Item(codEmp)

                                        If listaDepartamento.ContainsKey(numEst) Then

                                            ' Add, unlike the indexer used for cases 4 and 5,
                                            ' throws if the same key arrives twice.
                                            listaSimulacaoPendente.Add(strListaEmpresas, strListaEmpresas)

                                        End If

                                    End If

                                Case 4, 5

                                    If listaEstruturaAprovUsuario.ContainsKey(codEmp) Then

                                        listaNumeroEmpresa = listaEstruturaAprovUsuario.Item(codEmp)

                                        ' The lookup path is company → structure number → range
                                        ' number, all taken from the simulation's row.
                                        If listaNumeroEmpresa.ContainsKey(numeroEstruturaAprov) Then

                                            listaNumeroCotacao = listaNumeroEmpresa.Item(numeroEstruturaAprov)

                                            If listaNumeroCotacao.ContainsKey(numeroFaixaAprov) Then 'Se tem o usuário logado na estrutura
                                                listaNumeroSimulacao = listaNumeroCotacao.Item(numeroFaixaAprov)

                                                If tipoCaso = 4 Then 'Caso seja por ordem hierárquica de faixas de valor sem departamento, ao encontrar uma estrutura significa que pode aprovar.
                                                    ' Case 4 ignores the approval count: any entry under
                                                    ' the matching range lets the user approve.
                                                    If listaNumeroSimulacao.Count > 0 Then
                                                        ' The range query can return the same simulation
                                                        ' once per matching range. Assigning again through
                                                        ' the indexer is harmless, where Add would throw.
                                                        listaSimulacaoPendente(strListaEmpresas) = strListaEmpresas
                                                    End If
                                                Else
                                                    ' Case 5 also requires the next position, numEst,
                                                    ' under the range.
                                                    If listaNumeroSimulacao.ContainsKey(numEst) Then
                                                        listaSimulacaoPendente(strListaEmpresas) = strListaEmpresas
                                                    End If
                                                End If

                                            End If

                                        End If

                                    End If

                            End Select

                        End If

                        rsSimulacao.MoveNext()
                    Loop

                End If

                ' Returns an empty table when the recordset has no rows.
                Return listaSimulacaoPendente

            Catch ex As Exception
                ' Propagar exceção para camada superior
                Throw
            End Try

        End Function


#End Region


    End Class
End Namespace
