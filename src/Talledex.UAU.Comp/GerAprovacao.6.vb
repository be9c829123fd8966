' Lists the users who can act on pending approvals for a set of companies and works, and manages
' approval justifications: it inserts them, reads them, deletes them when no approval refers to
' them, and reports which approval types use a given standard justification. The user query is
' built as three SELECTs joined by UNION in one StringBuilder. Each SELECT is generated from a
' fresh Usuarios entity, and the combined text is loaded into the last of those entities. The
' justification methods work on JustificativaAprovacao rows and are linked only through the
' Num_JusAp and TipoJus_JusAP columns they share.
#If headerComercial = 0 Then
#Const cAprovarMedicao = True
#End If

Imports Talledex.UAU.Dal
Imports Talledex.UAU.Repositorio
Imports UAUADODB


Partial Public Class GerAprovacao
    Inherits DtoAprovacao

#Region "Criar Aprovação"


    ''' <summary>
    ''' Builds three user queries and joins them with UNION. The first covers approvers by
    ''' department, the second approvers by approval range, and the third all active users when some
    ''' company or work has no approval setup. Each query comes from the GenerateSQL text of its own
    ''' Usuarios entity, with hand-written SQL appended to it. The union is run by the third entity,
    ''' and that entity is the one returned.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesPendentesPedidos(empresaObra As String) As Usuarios

        Dim result As New Usuarios
        Dim aprovEmpresa As New AprovEmpresa
        Dim where As WhereParameter

        Dim sqlqueryrb As New System.Text.StringBuilder
        ' Single quotes are doubled because empresaObra is written inside a SQL string literal
        ' passed to fn_ListEmpObr in all three branches.
        Dim empresaObraSql As String = Replace(empresaObra, "'", "''")

        Try

            With result
                .Query.Distinct = True
                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Nome_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Cod_cad)
                .Query.AddResultColumn(Usuarios.ColumnNames.Descr_cad)

                ' Department branch: the user's UsrLot department is matched to
                ' AprovEmpDepartamento. That row gives the Departamentos description and the
                ' AprovEmpresa row it belongs to, through Num_ApEmpDep.
                .Joins.Add(Usuarios.Relations.UsrLot, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.UsrLot).Login_usr.JoinColumn = UsrLot.ColumnNames.User_ul


                .Joins.Add(Usuarios.Relations.AprovEmpDepartamento, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.AprovEmpDepartamento).AddJoinCondition(.Joins(Usuarios.Relations.UsrLot), UsrLot.Parameters.Depto_ul, WhereParameter.Operand.Equal).JoinColumn = AprovEmpDepartamento.ColumnNames.CodDep_ApEmpDep


                .Joins.Add(Usuarios.Relations.Departamentos, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.Departamentos).AddJoinCondition(.Joins(Usuarios.Relations.AprovEmpDepartamento), AprovEmpDepartamento.Parameters.CodDep_ApEmpDep, WhereParameter.Operand.Equal).JoinColumn = Departamentos.ColumnNames.Cod_cad

                .Joins.Add(Usuarios.Relations.AprovEmpresa, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.AprovEmpresa).AddJoinCondition(.Joins(Usuarios.Relations.AprovEmpDepartamento), AprovEmpDepartamento.Parameters.Num_ApEmpDep, WhereParameter.Operand.Equal).JoinColumn = AprovEmpresa.ColumnNames.Num_ApEmp


                ' The function's output, aliased EmpObras, is inner-joined on company. Only
                ' AprovEmpresa rows for companies in the given list survive, and its obra column
                ' is used by the condition appended below.
                .Joins.Add($"SELECT * FROM fn_ListEmpObr('{empresaObraSql}',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").AddJoinCondition(.Joins(Usuarios.Relations.AprovEmpresa), AprovEmpresa.Parameters.Empresa_ApEmp, WhereParameter.Operand.Equal).JoinColumn = "Empresa"

                ' Only users with Status_usr = 0 are returned. With UseParameter off, the value is
                ' written directly into the generated text, which is then joined into one plain
                ' statement.
                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False

                ' TearOff takes a standalone condition from a separate AprovEmpresa entity so it
                ' can be added to this query. With the In operator, the string "1, 6" becomes the
                ' list of accepted Tipo_ApEmp values.
                where = aprovEmpresa.Where.TearOff.Tipo_ApEmp
                where.UseParameter = False
                where.Operator = WhereParameter.Operand.In
                where.Value = "1, 6"
                .Query.AddWhereParemeter(where)

                ' Keeps only AprovEmpresa rows with no approval structure (NULL or 0). The range
                ' branch below takes the remaining rows, so each AprovEmpresa row feeds at most
                ' one of the first two branches.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND, "COALESCE(NumEstruturaAprovacao_ApEmp,0)", SqlDbType.Int, WhereParameter.Operand.Equal, 0)
            End With

            ' An AprovEmpresa row applies to a work when its Obra_ApEmp is that work. A
            ' company-wide row (NULL work) applies only if no row exists for the same company,
            ' work and type. Example: company 1 has a type 1 row for work A and a NULL-work type 1
            ' row; pair 1/A uses only the first row, and pair 1/B falls back to the second. The
            ' trailing UNION links this SELECT to the next one and removes duplicate users across
            ' branches.
            sqlqueryrb.AppendLine(result.Query.GenerateSQL("AND") & " 
                      AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra)
                       OR (AprovEmpresa.Obra_ApEmp Is NULL 
                      AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)))
                           UNION 
")

            ' Caso possua faixas de aprovacao

            result = New Usuarios
            ' Range branch: the user's department and position must both match a
            ' FaixaAprovDepartamento row. That row leads to its FaixaAprovacao range through the
            ' structure and range numbers, and from there to AprovEmpresa rows using that
            ' structure.
            With result
                .Query.Distinct = True
                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Nome_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Cod_cad)
                .Query.AddResultColumn(Usuarios.ColumnNames.Descr_cad)

                .Joins.Add(Usuarios.Relations.UsrLot, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.UsrLot).Login_usr.JoinColumn = UsrLot.ColumnNames.User_ul

                .Joins.Add(Usuarios.Relations.FaixaAprovDepartamento, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.FaixaAprovDepartamento).AddJoinCondition(.Joins(Usuarios.Relations.UsrLot), UsrLot.Parameters.Depto_ul, WhereParameter.Operand.Equal).JoinColumn = FaixaAprovDepartamento.ColumnNames.CodCadDepartamentos_fApDep
                .Joins(Usuarios.Relations.FaixaAprovDepartamento).AddJoinCondition(.Joins(Usuarios.Relations.UsrLot), UsrLot.Parameters.Cargo_ul, WhereParameter.Operand.Equal).JoinColumn = FaixaAprovDepartamento.ColumnNames.CodCadCargos_fApDep

                .Joins.Add(Usuarios.Relations.Departamentos, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.Departamentos).AddJoinCondition(.Joins(Usuarios.Relations.FaixaAprovDepartamento), FaixaAprovDepartamento.Parameters.CodCadDepartamentos_fApDep, WhereParameter.Operand.Equal).JoinColumn = Departamentos.ColumnNames.Cod_cad

                .Joins.Add(Usuarios.Relations.FaixaAprovacao, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.FaixaAprovacao).AddJoinCondition(.Joins(Usuarios.Relations.FaixaAprovDepartamento), FaixaAprovDepartamento.Parameters.NumEstAp_fApDep, WhereParameter.Operand.Equal).JoinColumn = "NumEstAp_faixaAp"

                .Joins(Usuarios.Relations.FaixaAprovacao).AddJoinCondition(.Joins(Usuarios.Relations.FaixaAprovDepartamento), FaixaAprovDepartamento.Parameters.NumFaixaAp_fApDep, WhereParameter.Operand.Equal).JoinColumn = "Num_FaixaAp"

                .Joins.Add(Usuarios.Relations.AprovEmpresa, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Usuarios.Relations.AprovEmpresa).AddJoinCondition(.Joins(Usuarios.Relations.FaixaAprovacao), FaixaAprovacao.Parameters.NumEstAp_faixaAp, WhereParameter.Operand.Equal).JoinColumn = "NumEstruturaAprovacao_ApEmp"

                .Joins.Add($"SELECT * FROM fn_ListEmpObr('{empresaObraSql}',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").AddJoinCondition(.Joins(Usuarios.Relations.AprovEmpresa), AprovEmpresa.Parameters.Empresa_ApEmp, WhereParameter.Operand.Equal).JoinColumn = "Empresa"

                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False

                where = aprovEmpresa.Where.TearOff.Tipo_ApEmp
                where.UseParameter = False
                where.Operator = WhereParameter.Operand.In
                where.Value = "1, 6"
                .Query.AddWhereParemeter(where)

                ' NotEqual 0 selects rows that have a structure. A NULL
                ' NumEstruturaAprovacao_ApEmp fails this comparison in SQL, so such rows appear
                ' only in the first branch.
                where = aprovEmpresa.Where.TearOff.NumEstruturaAprovacao_ApEmp
                where.UseParameter = False
                where.Operator = WhereParameter.Operand.NotEqual
                where.Value = 0
                .Query.AddWhereParemeter(where)


            End With

            ' Applies the same work-versus-company-wide row choice as the first branch, here with
            ' EmpObras columns named explicitly.
            sqlqueryrb.AppendLine($"
{result.Query.GenerateSQL("AND")}
 AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra)
                       OR (AprovEmpresa.Obra_ApEmp Is NULL 
                      AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpObras.empresa And ap2.Obra_ApEmp = EmpObras.obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)))
               UNION 
")

            ' Caso não possua faixas de aprovação - aprovação normal com base no departamento
            result = New Usuarios
            ' Fallback branch: left joins keep users who have no UsrLot or Departamentos row, so
            ' every active user is a candidate.
            With result
                .Query.Distinct = True
                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Nome_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Cod_cad)
                .Query.AddResultColumn(Usuarios.ColumnNames.Descr_cad)

                .Joins.Add(Usuarios.Relations.UsrLot, JoinParameter.enumJoinType.LeftJoin)
                .Joins(Usuarios.Relations.UsrLot).Login_usr.JoinColumn = UsrLot.ColumnNames.User_ul

                .Joins.Add(Usuarios.Relations.Departamentos, JoinParameter.enumJoinType.LeftJoin)
                .Joins(Usuarios.Relations.Departamentos).AddJoinCondition(.Joins(Usuarios.Relations.UsrLot), UsrLot.Parameters.Depto_ul, WhereParameter.Operand.Equal).JoinColumn = Departamentos.ColumnNames.Cod_cad


                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False
            End With


            ' The appended condition does not reference the user row, so it admits either all
            ' active users or none. It is true when at least one company/work pair in the list has
            ' no applicable AprovEmpresa row of type 1, or at least one has none of type 6.
            ' "Applicable" uses the same work-first, company-wide-fallback rule as the other
            ' branches. Example: a list with one pair that has a type 1 row but no type 6 row
            ' returns every active user.
            sqlqueryrb.AppendLine($"{result.Query.GenerateSQL("AND")}
 AND ((SELECT COUNT(1) 
                                       FROM (SELECT * FROM fn_ListEmpObr('{empresaObraSql}',',')) AS EmpresaObra                                        
                                      WHERE NOT EXISTS(SELECT NULL 
                                                         FROM AprovEmpresa 
                                                        WHERE Empresa_ApEmp = EmpresaObra.empresa
                                                          AND ((AprovEmpresa.Obra_ApEmp = obra)
                                                            OR (AprovEmpresa.Obra_ApEmp IS NULL
                                                           AND NOT EXISTS(SELECT NULL
                                                          FROM AprovEmpresa AS ap2
										                 WHERE ap2.Empresa_ApEmp = empresa
											               AND ap2.Obra_ApEmp = obra
											               AND ap2.Tipo_ApEmp = 1))) 
                                                          AND Tipo_ApEmp = 1)) > 0
                                         OR (SELECT COUNT(1) 
                                        FROM (SELECT * FROM fn_ListEmpObr('{empresaObraSql}',',')) AS EmpresaObra 
                                       WHERE NOT EXISTS(SELECT NULL 
                                                         FROM AprovEmpresa 
                                                        WHERE Empresa_ApEmp = EmpresaObra.empresa
                                                          AND ((AprovEmpresa.Obra_ApEmp = obra)
                                                            OR (AprovEmpresa.Obra_ApEmp IS NULL
                                                           AND NOT EXISTS(SELECT NULL
                                                          FROM AprovEmpresa AS ap2
										                 WHERE ap2.Empresa_ApEmp = empresa
											               AND ap2.Obra_ApEmp = obra
											               AND ap2.Tipo_ApEmp = 6))) 
                                                          AND Tipo_ApEmp = 6)) > 0)")

            ' The union is wrapped as derived table TAB so that ORDER BY Nome_usr sorts the
            ' combined rows instead of only the last SELECT.
            result.loadDefaultView($"SELECT * FROM({sqlqueryrb.ToString}) AS TAB ORDER BY Nome_usr ")

        Catch ex As Exception
            Throw
        End Try


        Return result

    End Function

    ''' <summary>
    ''' chaveJustificativa is expected as "text|number". The part before the pipe is the free text,
    ''' and the part after it is the standard justification number. Example: "Preço acima do
    ''' orçado|12" stores text "Preço acima do orçado" with standard number 12. A key without a pipe
    ''' makes index 1 out of range, and the resulting exception is rethrown.
    ''' </summary>
    Public Function InserirJustificativaAprovacao(chaveJustificativa As String, tipoJustificativa As Short, usuarioCadastro As String) As Integer

        Try

            Dim result As New JustificativaAprovacaoInfo
            Dim resultAS As New JustificativaAprovacao

            Dim numJust As Integer = 0
            Dim justificativa As String = 0
            Dim dblJust As Double

            ' When the number part evaluates to 0, nothing is inserted and 0 is returned. Callers
            ' can treat 0 as meaning no justification was recorded.
            dblJust = MetodosGerais.Dbl(Split(chaveJustificativa, "|")(1))

            If dblJust = 0 Then
                Return 0
            End If

            ' The number part is assigned to an Integer through implicit conversion from the split
            ' string.
            numJust = Split(chaveJustificativa, "|")(1)
            justificativa = Split(chaveJustificativa, "|")(0)

            result.NumJustificativaPadrao_JusAp = numJust
            result.TipoJus_JusAP = tipoJustificativa
            result.DataCad_JustAp = Date.Now
            ' Only the text is trimmed; the standard number is stored as converted.
            result.Justificativa_JusAP = justificativa.Trim()
            result.UsuarioCad_JusAp = usuarioCadastro

            resultAS.Insert(result)

            ' Returns the Num_JusAp value that Insert leaves on the info object, which is the
            ' number callers later pass to ConsultarJustificativaAprovacao.
            Return result.Num_JusAp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The inner join with JustificativasPadrao means a justification whose standard number has no
    ''' matching row yields no rows. Callers should check RowCount on the returned entity rather
    ''' than expect a record.
    ''' </summary>
    Public Function ConsultarJustificativaAprovacao(numJust As Integer) As JustificativaAprovacao

        Try

            Dim result As New JustificativaAprovacao

            With result
                .Query.AddResultColumn(JustificativaAprovacao.ColumnNames.Num_JusAp)
                .Query.AddResultColumn(JustificativaAprovacao.ColumnNames.NumJustificativaPadrao_JusAp)
                .Query.AddResultColumn(JustificativaAprovacao.ColumnNames.Justificativa_JusAP)
                .Query.AddResultColumn(JustificativaAprovacao.ColumnNames.TipoJus_JusAP)
                .Query.AddResultColumn(JustificativasPadrao.ColumnNames.Descricao_jp)

                .Joins.Add(JustificativaAprovacao.Relations.JustificativasPadrao, JoinParameter.enumJoinType.InnerJoin)
                .Joins(JustificativaAprovacao.Relations.JustificativasPadrao).NumJustificativaPadrao_JusAp.JoinColumn = JustificativasPadrao.ColumnNames.Num_jp

                .Where.Num_JusAp.Value = numJust

                .Query.Load("AND")

            End With

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes justifications of the given type that no approval table for that type refers to. The
    ''' subquery left-joins JustificativaAprovacao to those tables and keeps rows where every join
    ''' found nothing. The default numJust of -1 removes all such orphans of the type; any other
    ''' value limits the delete to that one number.
    ''' </summary>
    Public Function ExcluirJustificativaSemVinculoComAprovacoes(tipoAprovacao As EnTipoAprovacao, Optional numJust As Integer = -1) As ResultadoExecucao

        Try

            Dim sqlAS As New SqlClientEntity
            Dim sqlQueryRB As New System.Text.StringBuilder
            Dim resultado As New ResultadoExecucao

            sqlQueryRB.AppendLine($" DELETE JustificativaAprovacao WHERE Num_JusAp IN ")
            sqlQueryRB.AppendLine($" (SELECT Num_JusAp FROM JustificativaAprovacao JU ")

            ' Types with no Case here add no join or filter, so every justification of that type
            ' (or the one given) matches the delete.
            Select Case tipoAprovacao

                Case EnTipoAprovacao.Contrato
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoContrato AC ON AC.NumJusAprov_ApCont = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoContratoHist AH ON AH.NumJusAprov_ApContHist = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" WHERE AC.NumJusAprov_ApCont IS NULL AND AH.NumJusAprov_ApContHist IS NULL")

                Case EnTipoAprovacao.PedidoDeCompraMaterial
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoPedMat AP ON AP.NumJusAprov_ApPedM = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" WHERE AP.NumJusAprov_ApPedM IS NULL")

                ' For purchase requisitions, a justification counts as used if either a material
                ' order approval or a service order approval refers to it. It is deleted only when
                ' neither does.
                Case EnTipoAprovacao.RequisicaoCompra
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoPedMat AM ON AM.NumJusAprov_ApPedM = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" LEFT JOIN RequisicaoCompra ReqCompMat ON ReqCompMat.Empresa_ReqComp = Empresa_ApPedM And ReqCompMat.Obra_ReqComp = Obra_ApPedM 
                                     AND ReqCompMat.NumPed_ReqComp = NumPedido_ApPedM AND Origem_ReqComp <= 2")
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoPedServ AE ON AE.NumJusAprov_ApPedS = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" LEFT JOIN RequisicaoCompra ReqCompServ ON ReqCompServ.Empresa_ReqComp = Empresa_ApPedS And ReqCompServ.Obra_ReqComp = Obra_ApPedS
                                     AND ReqCompServ.NumPed_ReqComp = NumPedido_ApPedS AND ReqCompServ.Origem_ReqComp <= 2")
                    sqlQueryRB.AppendLine($" WHERE (AM.NumJusAprov_ApPedM IS NULL AND AE.NumJusAprov_ApPedS IS NULL)")

                Case EnTipoAprovacao.PedidoDeCompraServico
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoPedServ AE ON AE.NumJusAprov_ApPedS = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" WHERE AE.NumJusAprov_ApPedS IS NULL")

                Case EnTipoAprovacao.Simulacao
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoSimulacao AE ON AE.NumJusAprov_apsim = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" WHERE AE.NumJusAprov_apsim IS NULL")

                Case EnTipoAprovacao.Medicao
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoMedicao AM ON AM.NumJusAprov_apmed = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" WHERE AM.NumJusAprov_apmed IS NULL")

                Case EnTipoAprovacao.Planejamento
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoPlanejamento AP ON AP.NumJusAprov_ApPlan = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" WHERE AP.NumJusAprov_ApPlan IS NULL")

                Case EnTipoAprovacao.ConfirmacaoCotacao
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoSimulacaoConf AC ON AC.NumJusAprov_apSC = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" WHERE AC.NumJusAprov_apSC IS NULL")

                Case EnTipoAprovacao.FechamentoCompra
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoFechamentoCompra AF ON AF.NumJusAprov_apFC = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" WHERE AF.NumJusAprov_apFC IS NULL")

                Case EnTipoAprovacao.EmissaoPagamentos
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovEmissao AE ON AE.NumJusAprov_apv = JU.Num_JusAp ")
                    sqlQueryRB.AppendLine($" WHERE AE.NumJusAprov_apv IS NULL ")

                Case EnTipoAprovacao.FaturamentoDireto
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoPedMat AM ON AM.NumJusAprov_ApPedM = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" LEFT JOIN RequisicaoCompra ReqCompMat ON ReqCompMat.Empresa_ReqComp = Empresa_ApPedM And ReqCompMat.Obra_ReqComp = Obra_ApPedM 
                                     AND ReqCompMat.NumPed_ReqComp = NumPedido_ApPedM AND Origem_ReqComp IN (3, 4)")
                    sqlQueryRB.AppendLine($" LEFT JOIN AprovacaoPedServ AE ON AE.NumJusAprov_ApPedS = JU.Num_JusAp")
                    sqlQueryRB.AppendLine($" LEFT JOIN RequisicaoCompra ReqCompServ ON ReqCompServ.Empresa_ReqComp = Empresa_ApPedS And ReqCompServ.Obra_ReqComp = Obra_ApPedS
                                     AND ReqCompServ.NumPed_ReqComp = NumPedido_ApPedS AND ReqCompServ.Origem_ReqComp IN (3, 4)")
                    sqlQueryRB.AppendLine($" WHERE (AM.NumJusAprov_ApPedM Is NULL AND AE.NumJusAprov_ApPedS Is NULL)")

            End Select

            ' This closes the IN subquery, then filters on TipoJus_JusAP using the enum's integer
            ' value. A justification is removed only under its own type, even if the subquery
            ' matched it for another type.
            sqlQueryRB.AppendLine($" ) AND TipoJus_JusAP = {CInt(tipoAprovacao)}")

            If numJust <> -1 Then
                sqlQueryRB.AppendLine($" AND Num_JusAp = {numJust}")
            End If

            ' The statement runs as plain text. Success is reported even when no row was deleted,
            ' and any database error is rethrown to the caller.
            sqlAS.ExecuteSql(sqlQueryRB.ToString)

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reports whether a standard justification is used by any approval justification. Sucesso is
    ''' True when at least one row references it, with one message per distinct type in ascending
    ''' order. Sucesso is False with no messages when it is unused.
    ''' </summary>
    Public Function ValidarVinculoJustificPadraoComJustificativaAprovacao(numJustificPadrao As Integer) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim justificativaAprov As New JustificativaAprovacao

        Try

            resultado.Sucesso = False

            With justificativaAprov
                .Query.Distinct = True
                .Query.AddResultColumn(JustificativaAprovacao.ColumnNames.TipoJus_JusAP)
                ' Distinct on TipoJus_JusAP alone gives one row per approval type, however many
                ' justifications of that type use the standard.
                .Where.NumJustificativaPadrao_JusAp.Value = numJustificPadrao
                .Query.AddOrderBy(JustificativaAprovacao.ColumnNames.TipoJus_JusAP, WhereParameter.Dir.ASC)
                .Query.Load("AND")
                If .RowCount > 0 Then
                    ' Walks the loaded rows with MoveNext. The TipoJus_JusAP property reads the
                    ' current row at each step.
                    While Not .DefaultView.EOF
                        ' A type outside 0 to 7 adds no message but still leaves Sucesso True,
                        ' since the rows exist.
                        Select Case .TipoJus_JusAP
                            Case 0
                                resultado.AddMensagem("0 - Aprovação de contrato de serviço/material")
                            Case 1
                                resultado.AddMensagem("1 - Aprovação de pedido de material")
                            Case 2
                                resultado.AddMensagem("2 - Aprovação de pedido de serviço")
                            Case 3
                                resultado.AddMensagem("3 - Aprovação de medição")
                            Case 4
                                resultado.AddMensagem("4 - Aprovação de simulação de compra")
                            Case 5
                                resultado.AddMensagem("5 - Aprovação de planejamento")
                            Case 6
                                resultado.AddMensagem("6 - Aprovação de confirmação de cotação")
                            Case 7
                                resultado.AddMensagem("7 - Aprovação de controle físico")
                        End Select
                        .MoveNext()
                    End While
                    resultado.Sucesso = True
                End If
            End With

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region


End Class
