' Copies existing approval controls (AprovEmpresa rows together with their department sequences)
' onto other empresa or empresa/obra targets, and provides the lookups that copy relies on.
' DuplicarControleAprovDep parses the selected targets and loads the source controls by id. For
' each source row and each target it validates through ValidarDuplicacaoControleAprovacao, opens a
' transaction on the thread's TransactionMgr, may delete unfinished approvals for the obra, writes
' the new control, copies the department rows and records a comment, then commits or rolls back
' that target alone. The remaining functions read configuration values (using -1 for blank), fall
' back from obra-level to empresa-level controls, and dispatch panel queries by process type.
Imports System.Text
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Repositorio

Partial Public Class GerAprovacao
    Inherits DtoAprovacao

    ''' <summary>
    ''' Returns one aggregated result: Sucesso is False if any target failed validation or writing,
    ''' and Mensagem concatenates the per-target texts. Targets that succeed stay committed even
    ''' when others fail, because each target runs in its own transaction.
    ''' </summary>
    Public Function DuplicarControleAprovDep(empresaSel As String, EmpObraSel As String, numIdControleAprovacao As String,
                                 usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim listaEmpresaSel As New List(Of String)
        Dim listaEmpresaObraSel As New List(Of String)
        Dim mensEmpresaObra As String = String.Empty
        Dim mensDuplicacao As String = String.Empty
        Dim mensErrEmpresaObra As String = String.Empty
        Dim CamposInsertAprovEmp As New AprovEmpresaInfo
        Dim empClass As New AprovEmpresa
        Dim CamposInsertAprovDep As New AprovEmpDepartamentoInfo
        Dim AprovEmpDepClass As New AprovEmpDepartamento
        Dim EmpObraSelList As New List(Of EmpObra)
        Dim NumApEmp As Integer
        Dim objGerAnexo As New GerAnexo

        Dim tm As UAU.DAL.TransactionMgr = Nothing
        Dim estrAprov As New Aprovacao.Classes.EstruturaAprovEmpresa

        Dim colunaObra As String = String.Empty
        Dim existeInfObra As String = String.Empty

        Dim tipoApobra As Integer
        Dim gerAprovacaoPlanej As New GerAprovacaoPlanejamento

        Try
            tm = UAU.DAL.TransactionMgr.ThreadTransactionMgr()
            resultado.Sucesso = True

            ' A plain empresa list such as "1,2" becomes "1|,2|" and splits into "1|" and "2|", so
            ' every company-only target gets an empty obra after the pipe.
            If Not empresaSel = "" Then
                empresaSel = Replace(empresaSel, ",", "|,") + "|"
                listaEmpresaSel = empresaSel.Split(",").ToList
            End If

            ' Items here must already be in "empresa|obra" form; an item without "|" makes the
            ' Split("|")(1) below raise an index exception.
            If Not EmpObraSel = "" Then
                listaEmpresaObraSel = EmpObraSel.Split(",").ToList
            End If

            ' Company-level targets come first in the list, followed by the obra targets, so they
            ' are processed in that order for each source control.
            listaEmpresaSel.AddRange(listaEmpresaObraSel)

            EmpObraSelList = listaEmpresaSel.Select(Function(item)
                                                        Dim novoItem As New EmpObra
                                                        novoItem.empresa = item.Split("|")(0)
                                                        novoItem.obra = item.Split("|")(1)
                                                        Return novoItem
                                                    End Function).ToList

            ' numIdControleAprovacao may hold several comma-separated ids, so the recordset can
            ' contain more than one source control.
            empClass = ConsultarControleAprovEmpresaObraPorNumId(numIdControleAprovacao)

            With empClass

                ' The outer cursor walks the source controls and the inner loop visits every
                ' target, so each target receives a copy of each source control; two sources and
                ' three targets give six attempts.
                While Not .DefaultView.EOF
                    For Each item In EmpObraSelList

                        ' Validation runs before any transaction is opened, so a rejected target
                        ' is skipped with no rollback needed. Its message goes to the restrictions
                        ' list rather than to the write errors.
                        resultado = New ResultadoExecucao
                        resultado = ValidarDuplicacaoControleAprovacao(item.empresa, item.obra, .Tipo_ApEmp, usuario)
                        If resultado.Sucesso = False Then
                            mensErrEmpresaObra += resultado.Mensagem
                            Continue For
                        End If

                        ' Each target gets its own transaction, which is committed or rolled back
                        ' at the end of this iteration.
                        tm.BeginTransaction()

                        ' FechamentoContabil never deletes pending approvals; every other type
                        ' checks the obra configuration first.
                        If .Tipo_ApEmp <> EnTipoAprovacaoDepto.FechamentoContabil Then

                            ' colunaObra is the name of the obra configuration column for this
                            ' type. VerificarTipoObrasAprovacao returns 0 when the obra has no
                            ' configuration row, -1 when the column is null, and otherwise the
                            ' stored value, so only a positive value triggers deletion.
                            colunaObra = estrAprov.retornaColunaNumAprovObra(.Tipo_ApEmp)
                            estrAprov.RetornaConfiguracaoAprovEmpresa(.Tipo_ApEmp)
                            tipoApobra = VerificarTipoObrasAprovacao(item.empresa, item.obra, colunaObra)

                            ' When no deletion runs, resultado still holds the successful
                            ' validation result, and the insert below goes ahead.
                            If item.obra <> "" And tipoApobra > 0 Then

                                Select Case .Tipo_ApEmp

                                    Case EnTipoAprovacaoDepto.ContratoServMat
                                        resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.Contrato, item.empresa, item.obra)

                                    ' A purchase-order control covers both material and service
                                    ' orders, so both are cleared. The service deletion runs only
                                    ' if the material deletion succeeded.
                                    Case EnTipoAprovacaoDepto.PedidoCompra
                                        resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.PedidoDeCompraMaterial, item.empresa, item.obra)
                                        If resultado.Sucesso Then
                                            resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.PedidoDeCompraServico, item.empresa, item.obra)
                                        End If

                                    Case EnTipoAprovacaoDepto.Medicao
                                        resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.Medicao, item.empresa, item.obra)

                                    Case EnTipoAprovacaoDepto.SimulacaoCompra
                                        resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.Simulacao, item.empresa, item.obra)

                                    ' Planejamento additionally calls AlterarSelecaoAprovacaoItem
                                    ' for the empresa, but only after the deletion succeeded.
                                    Case EnTipoAprovacaoDepto.Planejamento
                                        resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.Planejamento, item.empresa, item.obra)
                                        If resultado.Sucesso Then
                                            resultado = gerAprovacaoPlanej.AlterarSelecaoAprovacaoItem(item.empresa)
                                        End If


                                    Case EnTipoAprovacaoDepto.ConfirmacaoCotacao
                                        resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.ConfirmacaoCotacao, item.empresa, item.obra)

                                    Case EnTipoAprovacaoDepto.PedidoExtrapolado
                                        resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.PedidoExtrapolado, item.empresa, item.obra)

                                    Case EnTipoAprovacaoDepto.RequisicaoCompra
                                        resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.RequisicaoCompra, item.empresa, item.obra)

                                    Case EnTipoAprovacaoDepto.FechamentoCompra
                                        resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.FechamentoCompra, item.empresa, item.obra)

                                    Case EnTipoAprovacaoDepto.EmissaoPagamentos
                                        resultado = ExcluirAprovacaoNaoConcluidaPorObra(EnTipoAprovacao.EmissaoPagamentos, item.empresa, item.obra)

                                End Select
                            End If
                        Else
                            resultado.Sucesso = True
                        End If

                        ' Types not handled by the Select leave resultado unchanged, so they go
                        ' straight to the insert.
                        If resultado.Sucesso = False Then
                            mensEmpresaObra += resultado.Mensagem
                        Else

                            ' The new control takes tipo, ControlarSeq, GerarProcUltAprovacao and
                            ' the approval structure from the source row, while empresa and obra
                            ' come from the target. Obra_ApEmp is left unset for company-level
                            ' targets.
                            CamposInsertAprovEmp = New AprovEmpresaInfo
                            With CamposInsertAprovEmp
                                '----Empresa
                                '----Tipo
                                '----ControlarSeq
                                .Empresa_ApEmp = item.empresa
                                If Not item.obra = "" Then
                                    .Obra_ApEmp = item.obra
                                End If
                                .Tipo_ApEmp = empClass.Tipo_ApEmp
                                .ControlarSeq_ApEmp = empClass.ControlarSeq_ApEmp
                                .UsrAlt_ApEmp = usuario
                                .DataAlt_ApEmp = DateTime.Now
                                .GerarProcUltAprovacao_ApEmp = empClass.GerarProcUltAprovacao_ApEmp
                                ' The structure number is copied only when the source column is
                                ' not null, so a null structure stays unset on the copy instead of
                                ' being read as a value.
                                If Not empClass.GetInfoData.IsColumnNull(empClass.GetInfoData.ColumnNames.NumEstruturaAprovacao_ApEmp) Then
                                    .NumEstruturaAprovacao_ApEmp = empClass.NumEstruturaAprovacao_ApEmp
                                End If
                            End With

                            resultado = GravarAprovacao(CamposInsertAprovEmp, usuario, True)
                            CamposInsertAprovEmp = Nothing

                            If resultado.Sucesso = False Then
                                mensEmpresaObra += resultado.Mensagem
                            Else

                                ' The control just written is read back to learn its Num_ApEmp.
                                ' The lookup tries the obra-level control first and falls back to
                                ' the empresa-level one, which matches the target kind. Here
                                ' .Tipo_ApEmp and .Num_ApEmp come from the source row (empClass).
                                NumApEmp = ConsultarControleAprovEmpresaObra(item.empresa, item.obra, .Tipo_ApEmp).Num_ApEmp
                                AprovEmpDepClass = ConsultarAprovacaoDepartamentoPorNumAprovacao(.Num_ApEmp)

                                ' One department row is inserted for each department row of the
                                ' source control, keeping the source's department codes and
                                ' sequences.
                                With AprovEmpDepClass
                                    While Not .DefaultView.EOF
                                        ' Each iteration takes its template record from a fresh
                                        ' query of the source's departments. Only the department
                                        ' code, sequence and control number are overwritten, so
                                        ' every other column is copied from that record.
                                        CamposInsertAprovDep = ConsultarAprovacaoDepartamentoPorNumAprovacao(empClass.Num_ApEmp).GetInfoData
                                        CamposInsertAprovDep.CodDep_ApEmpDep = AprovEmpDepClass.CodDep_ApEmpDep
                                        CamposInsertAprovDep.Sequencia_ApEmpDep = AprovEmpDepClass.Sequencia_ApEmpDep
                                        CamposInsertAprovDep.Num_ApEmpDep = NumApEmp

                                        InserirAprovacaoDepartamento(CamposInsertAprovDep)
                                        .DefaultView.MoveNext()
                                    End While
                                End With

                                ' The comment text names the source empresa and obra, not the
                                ' target, so the new control records where it was copied from.
                                mensDuplicacao = "Controle de aprovação criado a partir da duplicação do já existente: " & vbNewLine &
                                                 "Empresa: " & empClass.Empresa_ApEmp & vbNewLine &
                                                 "Obra: " & empClass.Obra_ApEmp
                                ' The comment key depends on the target kind. Empresa 5, obra
                                ' "OB1" and tipo 2 give "APROVEMPRESAOBRA 5-OB1-2", while a
                                ' company-only target gives "APROVEMPRESA 5-2", because UCase
                                ' upper-cases the whole key.
                                If item.obra = "" Then

                                    objGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("AprovEmpresa " & item.empresa & "-" & empClass.Tipo_ApEmp), mensDuplicacao,
                                           DateTime.Now, usuario, item.empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

                                    objGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("AprovEmpresa " & item.empresa & "-" & empClass.Tipo_ApEmp), item.empresa, True)

                                Else

                                    objGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("AprovEmpresaObra " & item.empresa & "-" & item.obra & "-" & empClass.Tipo_ApEmp), mensDuplicacao,
                                           DateTime.Now, usuario, item.empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

                                    objGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("AprovEmpresaObra " & item.empresa & "-" & item.obra & "-" & empClass.Tipo_ApEmp), item.empresa, True)

                                End If
                            End If
                        End If

                        ' A failed deletion or insert for this target makes it roll back
                        ' instead of committing.
                        If resultado.Sucesso Then
                            tm.CommitTransaction()
                        Else
                            tm.RollbackTransaction()
                        End If

                    Next
                    ' The source cursor advances only after every target has been attempted for
                    ' the current source control.
                    .DefaultView.MoveNext()
                End While

            End With
            ' The returned object is the last one produced inside the loop, with its message
            ' cleared. If no target produced an error, it reports success; with no targets at all,
            ' it is the initial result with Sucesso = True.
            resultado.LimparMensagem()
            ' Validation restrictions are listed first under a header line, followed by deletion
            ' or write errors. Either list being non-empty marks the overall result as failed.
            If Not String.IsNullOrEmpty(mensErrEmpresaObra) Or Not String.IsNullOrEmpty(mensEmpresaObra) Then
                If Not String.IsNullOrEmpty(mensErrEmpresaObra) Then
                    mensErrEmpresaObra = "Não foi possível duplicar os controles de aprovação abaixo em função das restrições listadas: " + vbNewLine + vbNewLine + mensErrEmpresaObra
                End If
                resultado.Sucesso = False
                resultado.Mensagem = mensErrEmpresaObra + vbNewLine + vbNewLine + mensEmpresaObra
            End If

            Return resultado

        Catch ex As Exception
            ' On an unexpected exception, the currently open target transaction is rolled back
            ' before the exception is rethrown.
            tm.RollbackTransaction()
            Throw
        Finally
            ' The Return value has already been evaluated at this point, so clearing the local
            ' variable does not affect what the caller receives.
            resultado = Nothing
        End Try

    End Function

    ''' <summary>
    ''' All checks run, and every failure is appended, so a single call can report several problems.
    ''' Mensagem always starts with a header naming the empresa, obra and tipo, even on success;
    ''' DuplicarControleAprovDep only uses the message when Sucesso is False.
    ''' </summary>
    Public Function ValidarDuplicacaoControleAprovacao(empresa As Short, obra As String, tipoAprovacao As Integer, usuario As String) As ResultadoExecucao
        Try
            Dim valPermissao As New Seguranca.ValidadePermissao
            Dim Perm_GerPermissoes As New GerPermissoes
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True
            resultado.Mensagem = "Empresa: " & empresa & If(obra <> "", " - Obra '" & obra & "'", "") & " - Tipo aprovação: " & tipoAprovacao & vbNewLine
            Dim Perm_RepAprovEmpresa As New AprovEmpresa

            ' A duplicate is checked at the same level as the target: obra-level controls when an
            ' obra is given, empresa-level controls otherwise.
            If Not obra = "" Then
                If ConsultarAprovacaoObra(empresa, obra, tipoAprovacao).RowCount > 0 Then
                    resultado.AddMensagem("     Registro já existente " & vbNewLine)
                    resultado.Sucesso = False
                End If
            Else
                If ConsultarEmpresaAprovacao(empresa, tipoAprovacao).RowCount > 0 Then
                    resultado.AddMensagem("     Registro já existente " & vbNewLine)
                    resultado.Sucesso = False
                End If
            End If

            ' SimulacaoCompra controls may exist only at empresa level, so any obra target is
            ' rejected for that type.
            If (tipoAprovacao = EnTipoAprovacaoDepto.SimulacaoCompra And Not obra = "") Then
                resultado.AddMensagem("     " & "Tipo 3 - Simulação de compra, não é permitido gerar controle de aprovação por obra. " & vbNewLine & vbNewLine)
                resultado.Sucesso = False
            End If

            'valida permissão de inclusão
            valPermissao = Perm_GerPermissoes.UsuarioPossuiPermissao(usuario, "OBAPROVACAODEPTO", EnumPermissaoUAU.Inclusao)
            ' The user must hold inclusion permission on "OBAPROVACAODEPTO"; the permission
            ' check's own message is appended, indented like the other entries.
            If Not valPermissao.TemPermissao Then
                resultado.AddMensagem("     " & valPermissao.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every AprovEmpresa row whose Num_ApEmp appears in the comma-separated id list, in one
    ''' query.
    ''' </summary>
    Public Function ConsultarControleAprovEmpresaObraPorNumId(numIdControleAprovacao As String) As AprovEmpresa
        Try
            Dim pAprovEmpresa As New AprovEmpresa

            Dim sqlStr As String

            Dim idsValidos As New List(Of String)
            For Each id As String In If(numIdControleAprovacao, String.Empty).Split(","c)
                Dim numId As Integer
                ' Only tokens that parse as integers are kept, and each is rewritten from the
                ' parsed value. For example, " 12, x,7" yields "12,7", so only numeric text
                ' reaches the IN clause.
                If Integer.TryParse(id.Trim(), numId) Then
                    idsValidos.Add(numId.ToString())
                End If
            Next

            sqlStr = String.Format(" SELECT *
                     FROM AprovEmpresa
                     WHERE Num_ApEmp in ({0}) ", String.Join(",", idsValidos))

            pAprovEmpresa.loadDefaultView(sqlStr.ToString)

            Return pAprovEmpresa

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the obra-level control when one exists for empresa, obra and tipo; otherwise it
    ''' returns the empresa-level control, so an obra without its own control inherits the
    ''' company's.
    ''' </summary>
    Public Function ConsultarControleAprovEmpresaObra(empresa As Short, obra As String, tipoAprovacao As EnTipoAprovacaoDepto) As AprovEmpresa
        Try
            Dim pAprovEmpresa As New AprovEmpresa

            pAprovEmpresa = ConsultarAprovacaoObra(empresa, obra, tipoAprovacao)
            If pAprovEmpresa.RowCount = 0 Then
                pAprovEmpresa = ConsultarEmpresaAprovacao(empresa, tipoAprovacao)
            End If

            Return pAprovEmpresa

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the departments and cargos through which the user takes part in the matched
    ''' control's approval structure. When no control matches, it returns an empty recordset rather
    ''' than Nothing.
    ''' </summary>
    Public Function ConsultarDepartamentoControleAprovListaEmpresaObra(empresaObra As String, tipoAprovacao As EnTipoAprovacaoDepto, usuario As String) As UAUADODB.Recordset
        Try
            Dim pAprovEmpresa As New AprovEmpresa

            pAprovEmpresa = ConsultarAprovacaoListaEmpresaObra(empresaObra, tipoAprovacao)
            If pAprovEmpresa.RowCount > 0 Then
                ' The structure number is read from the current (first) row of the matched
                ' controls.
                Return ConsultarDepartamentosPorEstruturaUsuario(DirectCast(pAprovEmpresa, _AprovEmpresa).NumEstruturaAprovacao_ApEmp, usuario)
            Else
                ' The 0=1 condition returns no rows but keeps the AprovEmpresa column layout, so
                ' callers can test for EOF without checking for Nothing.
                Return pAprovEmpresa.ExecuteSql("SELECT * FROM AprovEmpresa WHERE 0=1")
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists each approval range entry of the structure whose department and cargo match one of the
    ''' user's UsrLot rows, together with the department and cargo descriptions, sequence and range
    ''' number.
    ''' </summary>
    Private Function ConsultarDepartamentosPorEstruturaUsuario(ByVal estrutura As Integer, usuario As String) As UAUADODB.Recordset
        Dim resultado As UAUADODB.Recordset
        Dim PRepAprovEmpresa As New AprovEmpresa
        Dim strSQL As StringBuilder = New StringBuilder()

        Try
            ' The structure is formatted as an integer, and single quotes in the user name are
            ' doubled, so the user value stays inside its SQL string literal.
            strSQL.Append(String.Format("SELECT d.Cod_cad AS codDepto, 
                                d.Descr_cad AS descDepto, 
                                c.Cod_cad AS codCargo, 
                                c.Descr_cad AS descCargo,
                                ul.User_ul,
                                fad.Sequencia_fApDep AS Sequencia,
                                fad.NumEstAp_fApDep AS codEstrutura, 
                                fad.NumFaixaAp_fApDep AS codFaixa
                        FROM   FaixaAprovDepartamento  AS fad
                               INNER JOIN UsrLot       AS ul
                                    ON  ul.Depto_ul = fad.CodCadDepartamentos_fApDep
                                    AND ul.Cargo_ul = fad.CodCadCargos_fApDep
                               INNER JOIN Departamentos AS d ON d.Cod_cad = ul.Depto_ul
                               INNER JOIN Cargos AS c ON c.Cod_cad = ul.Cargo_ul
                        WHERE  fad.NumEstAp_fApDep = {0}
                               AND ul.User_ul = '{1}'", CInt(estrutura), If(usuario, String.Empty).Replace("'", "''")))

            resultado = PRepAprovEmpresa.ExecuteSql(strSQL.ToString())

        Catch ex As Exception
            Throw
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Reads a company configuration value by key and converts it to Integer. It returns -1 both
    ''' when the key is missing and when its value is empty, so callers cannot tell those two cases
    ''' apart.
    ''' </summary>
    Public Function VerificarTipoEmpresaAprovacao(Empresa As Short, confEmpresa As String) As Integer
        Try
            Dim objAcoesGeraisAprovacao As New GerConfiguracoesUAU
            Dim rsObjRepConfigEmpresas As New ConfigEmpresas
            Dim resultado As Integer = 0
            'busca na configConfigUAU se a aprovação está configurada
            rsObjRepConfigEmpresas = objAcoesGeraisAprovacao.ConsultarConfigEmpresaPorChave(Empresa, 0, confEmpresa, 0)
            If rsObjRepConfigEmpresas.RowCount > 0 Then
                If Not (DirectCast(rsObjRepConfigEmpresas, _ConfigEmpresas).Valor_cfg = "") Then
                    resultado = DirectCast(rsObjRepConfigEmpresas, _ConfigEmpresas).Valor_cfg
                Else
                    resultado = -1
                End If
            Else
                resultado = -1
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the named column (confObra) from the obra's approval configuration. The result is 0
    ''' when the obra has no configuration row, -1 when the column is null, and the stored value
    ''' otherwise.
    ''' </summary>
    Public Function VerificarTipoObrasAprovacao(Empresa As Short, Obra As String, confObra As String) As Integer
        Try
            Dim objGerDadosObraAprovacao As New ObraAprovacoes
            Dim rsObjRepObrasAprovacao As New ObraAprovacoesInfo
            Dim resultado As Integer = 0
            objGerDadosObraAprovacao = objGerDadosObraAprovacao.ConsultarObraAprovacoesPorChave(Empresa, Obra)
            If objGerDadosObraAprovacao.RowCount > 0 Then
                rsObjRepObrasAprovacao = objGerDadosObraAprovacao.GetInfoData
                With rsObjRepObrasAprovacao
                    If Not (.IsColumnNull(confObra)) Then
                        resultado = .GetValueColumn(confObra)
                    Else
                        resultado = -1
                    End If
                End With
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Routes a panel query to the consultation for the requested process type and returns that
    ''' recordset. Not every branch uses every argument: departamento and cargo are ignored for DVQ
    ''' and Pagamento, tipoRequisicaoCompra is used only for Requisicao, and visualizarValoresObra
    ''' only for Planejamento.
    ''' </summary>
    Public Function ConsultarProcessoPorTipo(tipo As TipoProcessoPainelAprovacao, login As String, tipoConsulta As EnTipoConsultaAprovacao,
                                             Optional empresaObra As String = "", Optional departamento As String = "", Optional cargo As String = "",
                                             Optional tipoRequisicaoCompra As TipoProcessoPainelAprovacao = TipoProcessoPainelAprovacao.Requisicao,
                                             Optional visualizarValoresObra As Boolean = False) As UAUADODB.Recordset
        Try

            Dim rs As New DAL.UAUrecordset
            Dim cls_GerConfiguracoesUAU As New GerConfiguracoesUAU
            Dim cls_GerPermissoes As New GerPermissoes
            Dim rep_DadosDoProcesso As New Dados_Proc
            Dim sSQL As String

            sSQL = "SELECT * FROM Dados_Proc WHERE 1 = 0"
            rep_DadosDoProcesso.LoadSqlRecordset(sSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)


            Select Case tipo
                Case TipoProcessoPainelAprovacao.DVQ
                    rs = ConsultarTipoProcessoDVQ(login, empresaObra)
                Case TipoProcessoPainelAprovacao.Pagamento
                    rs = ConsultarTipoProcessoPagamento(login, empresaObra)
                Case TipoProcessoPainelAprovacao.Medicao
                    rs = ConsultarTipoProcessoMedicao(login, tipoConsulta, empresaObra, departamento, cargo)
                Case TipoProcessoPainelAprovacao.Cotacao
                    rs = ConsultarTipoProcessoCotacao(login, empresaObra, departamento, cargo, tipoConsulta)
                Case TipoProcessoPainelAprovacao.ConfirmaCotacao
                    rs = ConsultarTipoProcessoConfirmacaoCotacao(login, empresaObra, tipoConsulta, departamento, cargo, 0, 0)
                Case TipoProcessoPainelAprovacao.Contrato
                    rs = ConsultarTipoProcessoContrato(login, empresaObra, tipoConsulta, departamento, cargo)
                Case TipoProcessoPainelAprovacao.Pedidos
                    ' The pedido query is always made with the fixed arguments 0 and -1 and with
                    ' Material_Servico, so it covers both order kinds.
                    rs = ConsultarTipoProcessoPedido(login, empresaObra, departamento, cargo, tipoConsulta, 0, -1, Talledex.UAU.Comp.Aprovacao.Enumeradores.EnTipoPedido.Material_Servico)
                Case TipoProcessoPainelAprovacao.Planejamento
                    rs = ConsultarTipoProcessoPlanejamento(login, empresaObra, tipoConsulta, departamento, cargo, 0, visualizarValoresObra)
                Case TipoProcessoPainelAprovacao.Requisicao
                    rs = ConsultarTipoProcessoRequisicaoCompra(login, empresaObra, tipoConsulta, departamento, cargo, tipoRequisicaoCompra)
                ' Any process type not listed above raises an exception instead of returning an
                ' empty recordset.
                Case Else
                    Throw New Exception("Foi informado um tipo de processo inválido.")
            End Select

            Return rs

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
