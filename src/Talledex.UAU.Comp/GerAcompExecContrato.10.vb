' Checks whether a contract execution tracking record may be deleted, deletes it along with its
' dependent rows, and reads and writes the related planned, service-tracking (AcServico) and
' structure (AcServicoEstrut) tables. The delete path always runs the validation first, and
' removes the dependent rows only when validation passes, deleting the tracking record itself
' last. Validation runs its checks one after another and returns at the first failure, with a
' message the caller can show. The service and structure rows are read by key, by service or by
' external integration code. Their quantities are changed with UPDATE statements built from column
' and parameter names, with the values sent as separate parameters.
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.EnumPermissaoUAU
Imports Talledex.UAU.Comp.Seguranca
Partial Public Class GerAcompExecContrato

    ''' <summary>
    ''' Checks run in a fixed order: permission, contract state, stored attachment and status, use
    ''' in a measurement, closed month, and finally FVS. The first check that fails sets AcompValido
    ''' to False, copies its message, and returns at once, so later checks never run.
    ''' </summary>
    Public Function PodeExcluirAcompanhamentoDeExecucaoDeContrato(ByVal acomp As AcompContrato.Acompanhamento, obra As String, mesPl As Date, verificaSeTemAnexo As Boolean, ByVal empresaAtiva As Short, ByVal usuarioLogado As String) As AcompContrato.ValidadeAcompanhamento

        Dim validadeContrato As New AcompContrato.ValidadeContrato
        Dim validPermissao As New Seguranca.ValidadePermissao
        ' Starts as valid with an empty message, and is returned unchanged only when every check
        ' below passes.
        Dim validadeAcomp As New AcompContrato.ValidadeAcompanhamento(True, String.Empty)

        Dim rsAcomp As New AcompExecContrato

        Dim rsMed As New Repositorio.Medicoes
        Dim jsonCriterios As String = String.Empty
        Dim tipoOrigem As String = String.Empty

        Try

            Using permissoes As New GerPermissoes
                ' A blank or whitespace-only user name skips the permission check entirely, so
                ' such calls go straight to the contract check.
                If usuarioLogado.Trim() <> "" Then
                    ' Asks for delete-level rights on the "OBACCONT" permission for the given work
                    ' (obra) and active company. A denial passes the permission service's own
                    ' message back to the caller.
                    validPermissao = permissoes.UsuarioPossuiPermissao(usuarioLogado, empresaAtiva, obra, "OBACCONT", EnumPermissaoUAU.Exclusao)
                    If validPermissao.TemPermissao = False Then
                        validadeAcomp.AcompValido = False
                        validadeAcomp.MensValidacao = validPermissao.MensValidacao
                        Return validadeAcomp
                    End If
                End If
            End Using

            Using contratos As New GerContratos
                ' The contract is identified only by the record's company and contract number; any
                ' failure message comes from the contract service.
                validadeContrato = contratos.ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(TipoAlteracao.Itens, Enumeradores.AcaoRegistro.Excluir, True, True, False, Nothing,
                                                            acomp.Empresa_aec, acomp.Contrato_aec)
                If validadeContrato.ContratoValido = False Then
                    validadeAcomp.AcompValido = False
                    validadeAcomp.MensValidacao = validadeContrato.MensValidacao
                    Return validadeAcomp
                End If
            End Using

            ' Reloads the stored record by company, contract and code. When no row is found, the
            ' attachment and status checks are skipped, and the later checks rely on the caller's
            ' copy of the record.
            rsAcomp = ConsultarAcompPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)
            If rsAcomp.RowCount > 0 Then

                If verificaSeTemAnexo Then
                    'verificando se há anexo pois ao carregar grade, use-se o filtro 'NENHUM' para sempre que o anexo é excluído via grade o campo fica null
                    'no banco.
                    If rsAcomp.Anexos_aec > 0 Then
                        validadeAcomp.AcompValido = False
                        validadeAcomp.MensValidacao = "Não será possível excluir o acompanhamento devido possuir anexo vinculado."
                        Return validadeAcomp
                    End If
                End If

                ' Works as an optimistic concurrency check: a caller holding a stale status is
                ' rejected and must refresh the grid before retrying.
                If rsAcomp.Status_aec <> acomp.Status_aec Then
                    validadeAcomp.AcompValido = False
                    validadeAcomp.MensValidacao = "O acompanhamento foi alterado por um outro usuário UAU! Atualize os dados do grid e tente novamente."
                    Return validadeAcomp
                End If

            End If

            ' Status 2 marks a record tied to a measurement. Any measurement row found for its
            ' CodMed_aec blocks the delete, and the message names that measurement's code.
            If acomp.Status_aec = 2 Then

                rsMed = ConsultarMedicaoPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.CodMed_aec)

                If rsMed.RowCount > 0 Then
                    validadeAcomp.AcompValido = False
                    validadeAcomp.MensValidacao = String.Format("Não é possível remover o Acompanhamento {0}, pois está sendo utilizado na medição de código {1}.", acomp.Cod_aec, rsMed.Cod_med)
                    Return validadeAcomp
                End If

            End If

            ' The percentage comes from the stored row when one exists, otherwise from the
            ' caller's copy. Only exactly 100 triggers the closed-month check; for example, a
            ' stored value of 100 with a caller value of 80 still runs it.
            If If(rsAcomp.RowCount > 0, rsAcomp.Porc_aec, acomp.Porc_aec) = 100 Then
                ' A Date set to Nothing is Date.MinValue, so a mesPl left at its default means no
                ' planning month was given, and the closed-month check is skipped.
                Dim dataMin As Date = Nothing
                If Not dataMin = mesPl Then

                    Using volta As New GerVolta
                        ' A monthly close already made for this company, work and month blocks the
                        ' delete. The message shows the month as MM/yyyy.
                        If volta.RealizouFechamento(GerVolta.TipoVolta.Mes, acomp.Empresa_aec, obra, mesPl, True) Then
                            validadeAcomp.AcompValido = False
                            validadeAcomp.MensValidacao = String.Format("Não é possível eliminar o acompanhamento {0}, pois o Mês Pl. '{1}' já foi fechado.", acomp.Cod_aec, mesPl.ToString("MM/yyyy"))
                            Return validadeAcomp
                        End If
                    End Using

                End If

            End If

            ' Builds criteria text from the code, contract, service, work and company joined by
            ' dashes. For example, code 5, contract 12, service S01, work OB1 and company 1 give
            ' "ACOMPEXECCONTRATO 5-12-S01-OB1-1".
            jsonCriterios = $"ACOMPEXECCONTRATO {acomp.Cod_aec}-{acomp.Contrato_aec}-{acomp.Serv_aec}-{obra}-{acomp.Empresa_aec}"
            tipoOrigem = " AND TipoOrigem_ContServ = 1 "
            Using fVS As New GerFVS
                If fVS.PodeExcluirServicoFVS(acomp.Serv_aec, acomp.Empresa_aec, obra, jsonCriterios, tipoOrigem) = False Then
                    validadeAcomp.AcompValido = False
                    validadeAcomp.MensValidacao = String.Format("Não é possível eliminar o acompanhamento {0}, pois o mesmo possui FVS.", acomp.Cod_aec)
                    Return validadeAcomp
                End If
            End Using

            Return validadeAcomp

        Catch ex As Exception
            ' Rethrows unchanged, so the caller sees the original exception and stack trace; the
            ' same pattern repeats throughout the file.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the full validation first; when it fails, the validation result is returned and nothing
    ''' is deleted. When numAcs is above zero, the general AcServico tracking entry is removed
    ''' before the record's own dependent rows.
    ''' </summary>
    Public Function ExcluirUmAcompanhamentoDeExecucaoDeContrato(ByVal acomp As AcompContrato.Acompanhamento,
                                                                obra As String, mesPl As Date,
                                                                ByVal numAcs As Integer, verificaSeTemAnexo As Boolean,
                                                                ByVal empresaAtiva As Short, ByVal usuarioLogado As String) As AcompContrato.ValidadeAcompanhamento

        Dim validadeAcomp As New AcompContrato.ValidadeAcompanhamento(True, String.Empty)

        Dim acServ As New AcompContrato.AcompanhamentoServico

        Dim gerMed As New BoletimMedicao


        Try

            ' The result of the validation replaces the initial valid object, so its message is
            ' what the caller receives on failure.
            validadeAcomp = PodeExcluirAcompanhamentoDeExecucaoDeContrato(acomp, obra, mesPl, verificaSeTemAnexo, empresaAtiva, usuarioLogado)

            If validadeAcomp.AcompValido Then

                'Excluindo acomp geral que fica na AcServico
                If numAcs > 0 Then
                    acServ.Empresa = acomp.Empresa_aec
                    acServ.Obra = obra
                    acServ.NumAcompServ = numAcs
                    acServ.ContratoServ = acomp.Contrato_aec
                    acServ.CodAcompExeContrato = acomp.Cod_aec
                    ' The AcServico key is taken from the record's company and contract plus the
                    ' caller's work and numAcs, and this record's code is attached as well.
                    validadeAcomp = ExcluirAcServicoEstrutura(acServ, False, empresaAtiva, usuarioLogado, False)
                    If validadeAcomp.AcompValido = False Then
                        ' Exit Try jumps past End Try to the final Return. The failed result is
                        ' returned, and none of the planned, budget, measurement-link or main rows
                        ' are touched.
                        Exit Try
                    End If
                End If

                ' The planned rows, the budget link (with the quantity it put on the budget's
                ' service sheet) and the measurement-link items are keyed by this record, so
                ' they are removed before the record itself.
                ExcluirAcompExecContratoPlanejadoPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)

                ' Two budget-related deletes run here, both keyed by company, contract and record
                ' code.
                ExcluirAcompanhamentoOrcamento(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)
                ExcluirAcomExeOrcamentoPorChave(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)

                gerMed.DeletarItensContratoVinculoAcomp(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Cod_aec)

                ' This call takes its arguments as code, contract, company, the reverse of the
                ' calls above. It runs last because the rows removed above are keyed by this
                ' record.
                ExcluirAcompContrato(acomp.Cod_aec, acomp.Contrato_aec, acomp.Empresa_aec)

            End If

            Return validadeAcomp

        Catch ex As Exception
            Throw
        End Try

        Return validadeAcomp

    End Function

    ''' <summary>
    ''' Builds a MAX query on CodGeral_aec, aliased "Ultimo", for one company and contract, and
    ''' returns that value plus one. For example, a highest code of 7 gives 8. When no row comes
    ''' back, the first code is 1.
    ''' </summary>
    Public Function RetornarProxCodigoAcompGeralExeContratoPorEmpresaContrato(empresa As Integer, contrato As Integer) As Integer

        Try

            Dim proxCodigo As Integer
            Dim rsAcomp As New AcompExecContrato

            rsAcomp.Aggregate.CodGeral_aec.Function = AggregateParameter.Func.Max
            rsAcomp.Aggregate.CodGeral_aec.Alias = "Ultimo"
            rsAcomp.Where.Empresa_aec.Value = empresa
            rsAcomp.Where.Contrato_aec.Value = contrato

            rsAcomp.Query.Load()

            If rsAcomp.RowCount > 0 Then
                proxCodigo = ValC(rsAcomp.DefaultView.Fields("Ultimo").Value) + 1
            Else
                proxCodigo = 1
            End If

            rsAcomp = Nothing

            Return proxCodigo

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Filters by company, contract, measurement code and service, and checks only the first
    ''' matching row. The result is True only when that row's status is 2; with no match it is
    ''' False.
    ''' </summary>
    Public Function VerificaSeItemEstaMedicao(empresa As Short, contrato As Integer, medicao As Integer, servicoMedicao As String) As Boolean

        Dim rsAcomp As New AcompExecContrato

        Try

            rsAcomp.Where.Empresa_aec.Value = empresa
            rsAcomp.Where.Contrato_aec.Value = contrato
            rsAcomp.Where.CodMed_aec.Value = medicao
            rsAcomp.Where.Serv_aec.Value = servicoMedicao
            rsAcomp.Query.Load()

            If Not rsAcomp.DefaultView.EOF Then
                Return rsAcomp.DefaultView.Fields("Status_aec").Value = 2
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Inserts one planned row as given; no existing row is removed first, which the replace method
    ''' below does.
    ''' </summary>
    Public Sub InserirAcompExecContratoPlanejado(acExContPlInfo As AcExeContPlInfo)

        Try

            Using rsAcExeContPl As New AcExeContPl
                rsAcExeContPl.Insert(acExContPlInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub ExcluirAcompExecContratoPlanejadoPorChave(empresa As Short, numContrato As Integer, codAcompExecContrato As Integer)

        Try

            Using rsAcExeContPl As New AcExeContPl
                ' The delete takes record code, contract and company in that order, the reverse of
                ' this method's parameters.
                rsAcExeContPl.Delete(codAcompExecContrato, numContrato, empresa)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes the planned rows sharing the info's company, contract and record code, then inserts
    ''' the new one. Repeated calls with the same key therefore replace rather than add rows.
    ''' </summary>
    Public Sub ExcluirDepoisInserirAcompExecContratoPlanejado(acExContPlInfo As AcExeContPlInfo)

        Try

            ExcluirAcompExecContratoPlanejadoPorChave(acExContPlInfo.Empresa_AcPl, acExContPlInfo.Contrato_AcPl, acExContPlInfo.CodAec_AcPl)

            InserirAcompExecContratoPlanejado(acExContPlInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub InserirAcServico(acServInfo As AcServicoInfo)

        Try

            Using rsAcServ As New AcServico
                rsAcServ.Insert(acServInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Matches all eight key columns, including the tracking number. The loaded object is returned
    ''' even when empty, so callers must check RowCount.
    ''' </summary>
    Public Function ConsultarAcServicoPorChave(empresa As String, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As String, numAcomp As Integer) As AcServico

        Dim rsAcServ As New AcServico

        Try

            With rsAcServ
                .Where.Empresa_acs.Value = empresa
                .Where.Obra_acs.Value = obra
                .Where.Prod_acs.Value = produto
                .Where.Contrato_acs.Value = contrato
                .Where.Item_acs.Value = item
                .Where.Serv_acs.Value = servico
                .Where.Mes_acs.Value = mes
                .Where.Num_acs.Value = numAcomp
                .Query.Load()
            End With

            Return rsAcServ

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same filter as the lookup by key but without the tracking number, so it can return several
    ''' tracking entries for one service and month.
    ''' </summary>
    Public Function ConsultarAcServicoPorServico(empresa As String, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As String) As AcServico

        Dim rsAcServ As New AcServico

        Try

            With rsAcServ
                .Where.Empresa_acs.Value = empresa
                .Where.Obra_acs.Value = obra
                .Where.Prod_acs.Value = produto
                .Where.Contrato_acs.Value = contrato
                .Where.Item_acs.Value = item
                .Where.Serv_acs.Value = servico
                .Where.Mes_acs.Value = mes
                .Query.Load()
            End With

            Return rsAcServ

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks rows up only by the external integration code, ignoring company and work; every row
    ''' carrying that code is loaded.
    ''' </summary>
    Public Function ConsultarAcServicoPorCodExternoIntegracao(codExternoIntegracao As String) As AcServico

        Dim rsAcServ As New AcServico

        Try

            With rsAcServ
                .Where.CodExternoInteg_acs.Value = codExternoIntegracao
                .Query.Load()
            End With

            Return rsAcServ

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Matches the structure table by service key and sequence; the tracking number and task number
    ''' are not part of this filter.
    ''' </summary>
    Public Function ConsultarAcServicoEstrutPorServico(empresa As String, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As String, sequencia As String) As AcServicoEstrut

        Dim rsAcServEst As New AcServicoEstrut

        Try

            With rsAcServEst
                .Where.Empresa_acest.Value = empresa
                .Where.Obra_acest.Value = obra
                .Where.Prod_acest.Value = produto
                .Where.Contrato_acest.Value = contrato
                .Where.Item_acest.Value = item
                .Where.Serv_acest.Value = servico
                .Where.Mes_acest.Value = mes
                .Where.Sequencia_acest.Value = sequencia
                .Query.Load()
            End With

            Return rsAcServEst

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarAcServicoEstrutPorCodExternoIntegracao(codExternoIntegracao As String) As AcServicoEstrut

        Dim rsAcServEst As New AcServicoEstrut

        Try

            With rsAcServEst
                .Where.CodExternoInteg_acest.Value = codExternoIntegracao
                .Query.Load()
            End With

            Return rsAcServEst

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Inserts one task-worker row for a service tracking entry.
    ''' </summary>
    Private Sub InserirTarefaAcServicoFunc(TarefaAcServFuncInfo As TarefaAcServicoFuncInfo)

        Try

            Using TarefaAcServicoFunc As New TarefaAcServicoFunc
                TarefaAcServicoFunc.Insert(TarefaAcServFuncInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Changes only Qtde_acs on the AcServico row matched by eight key columns. Each placeholder in
    ''' the SQL must have a matching entry in paramList, and the values travel as parameters rather
    ''' than inside the SQL text.
    ''' </summary>
    Private Sub AlterarQtdeAcServico(acServInfo As AcServicoInfo, qtdeAcomp As Decimal)

        Dim paramList As New System.Collections.Specialized.ListDictionary
        Dim sqlBuilder As New StringBuilder

        Try

            With paramList
                .Add(AcServico.Parameters.Empresa_acs, acServInfo.Empresa_acs)
                .Add(AcServico.Parameters.Obra_acs, acServInfo.Obra_acs)
                .Add(AcServico.Parameters.Item_acs, acServInfo.Item_acs)
                .Add(AcServico.Parameters.Mes_acs, acServInfo.Mes_acs)
                .Add(AcServico.Parameters.Serv_acs, acServInfo.Serv_acs)
                .Add(AcServico.Parameters.Prod_acs, acServInfo.Prod_acs)
                .Add(AcServico.Parameters.Contrato_acs, acServInfo.Contrato_acs)
                .Add(AcServico.Parameters.Num_acs, acServInfo.Num_acs)
                .Add(AcServico.Parameters.Qtde_acs, qtdeAcomp)
            End With

            With sqlBuilder
                .Append("UPDATE AcServico SET ")
                ' Column and parameter names come from the generated AcServico metadata, so the
                ' SQL follows any renaming made there.
                .AppendFormat("{0} = {1} ", AcServico.ColumnNames.Qtde_acs, AcServico.Parameters.Qtde_acs.Name)
                .Append("WHERE ")
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Empresa_acs, AcServico.Parameters.Empresa_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Obra_acs, AcServico.Parameters.Obra_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Item_acs, AcServico.Parameters.Item_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Mes_acs, AcServico.Parameters.Mes_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Serv_acs, AcServico.Parameters.Serv_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Prod_acs, AcServico.Parameters.Prod_acs.Name)
                .AppendFormat("{0} = {1} AND ", AcServico.ColumnNames.Contrato_acs, AcServico.Parameters.Contrato_acs.Name)
                .AppendFormat("{0} = {1} ", AcServico.ColumnNames.Num_acs, AcServico.Parameters.Num_acs.Name)
            End With

            Using AcServ As New AcServico
                ' adCmdText makes ADO run the built string as a plain SQL command.
                AcServ.ExecuteSql(sqlBuilder.ToString, paramList, CommandTypeEnum.adCmdText, 0)
            End Using

        Catch
            Throw
        Finally
            ' Clearing the locals only drops the references; it has no effect on the update or on
            ' any exception being rethrown.
            If sqlBuilder IsNot Nothing Then
                sqlBuilder = Nothing
            End If
            If paramList IsNot Nothing Then
                paramList = Nothing
            End If
        End Try

    End Sub


    Private Sub InserirAcServicoEstrutura(acServEstrInfo As AcServicoEstrutInfo)

        Try

            Using rsAcServEst As New AcServicoEstrut
                rsAcServEst.Insert(acServEstrInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Works like the AcServico quantity update, but the task number is optional. When NumTar_acest
    ''' is null in the info, neither its parameter nor its condition is added, so rows are matched
    ''' on the other keys whatever their task number.
    ''' </summary>
    Private Sub AlterarQtdeAcServicoEstrutura(acServEstrInfo As AcServicoEstrutInfo, qtdeAcomp As Decimal)

        Dim paramList As New System.Collections.Specialized.ListDictionary
        Dim sqlBuilder As New StringBuilder

        Try

            With paramList
                .Add(AcServicoEstrut.Parameters.Empresa_acest, acServEstrInfo.Empresa_acest)
                .Add(AcServicoEstrut.Parameters.Obra_acest, acServEstrInfo.Obra_acest)
                .Add(AcServicoEstrut.Parameters.Item_acest, acServEstrInfo.Item_acest)
                .Add(AcServicoEstrut.Parameters.Mes_acest, acServEstrInfo.Mes_acest)
                .Add(AcServicoEstrut.Parameters.Serv_acest, acServEstrInfo.Serv_acest)
                .Add(AcServicoEstrut.Parameters.Prod_acest, acServEstrInfo.Prod_acest)
                .Add(AcServicoEstrut.Parameters.Contrato_acest, acServEstrInfo.Contrato_acest)
                .Add(AcServicoEstrut.Parameters.NumAcs_acest, acServEstrInfo.NumAcs_acest)
                ' This test must stay identical to the one used in the WHERE clause; otherwise a
                ' parameter would lack its placeholder, or a placeholder its value.
                If Not acServEstrInfo.IsColumnNull(AcServicoEstrut.ColumnNames.NumTar_acest) Then
                    .Add(AcServicoEstrut.Parameters.NumTar_acest, acServEstrInfo.NumTar_acest)
                End If
                .Add(AcServicoEstrut.Parameters.Sequencia_acest, acServEstrInfo.Sequencia_acest)
                .Add(AcServicoEstrut.Parameters.Qtde_acest, qtdeAcomp)
            End With

            With sqlBuilder
                .Append("UPDATE AcServicoEstrut SET ")
                .AppendFormat("{0} = {1} ", AcServicoEstrut.ColumnNames.Qtde_acest, AcServicoEstrut.Parameters.Qtde_acest.Name)
                .Append("WHERE ")
                .AppendFormat("{0} = {1} AND ", AcServicoEstrut.ColumnNames.Empresa_acest, AcServicoEstrut.Parameters.Empresa_acest.Name)
                .AppendFormat("{0} = {1} AND ", AcServicoEstrut.ColumnNames.Obra_acest, AcServicoEstrut.Parameters.Obra_acest.Name)
                .AppendFormat("{0} = {1} AND ", AcServicoEstrut.ColumnNames.Item_acest, AcServicoEstrut.Parameters.Item_acest.Name)
                .AppendFormat("{0} = {1} AND ", AcServicoEstrut.ColumnNames.Mes_acest, AcServicoEstrut.Parameters.Mes_acest.Name)
                .AppendFormat("{0} = {1} AND ", AcServicoEstrut.ColumnNames.Serv_acest, AcServicoEstrut.Parameters.Serv_acest.Name)
                .AppendFormat("{0} = {1} AND ", AcServicoEstrut.ColumnNames.Prod_acest, AcServicoEstrut.Parameters.Prod_acest.Name)
                .AppendFormat("{0} = {1} AND ", AcServicoEstrut.ColumnNames.Contrato_acest, AcServicoEstrut.Parameters.Contrato_acest.Name)
                .AppendFormat("{0} = {1} AND ", AcServicoEstrut.ColumnNames.NumAcs_acest, AcServicoEstrut.Parameters.NumAcs_acest.Name)
                If Not acServEstrInfo.IsColumnNull(AcServicoEstrut.ColumnNames.NumTar_acest) Then
                    .AppendFormat("{0} = {1} AND ", AcServicoEstrut.ColumnNames.NumTar_acest, AcServicoEstrut.Parameters.NumTar_acest.Name)
                End If
                ' The sequence condition closes the WHERE clause, so it is the only condition
                ' written without a trailing AND.
                .AppendFormat("{0} = {1}  ", AcServicoEstrut.ColumnNames.Sequencia_acest, AcServicoEstrut.Parameters.Sequencia_acest.Name)
            End With

            Using AcServEst As New AcServicoEstrut
                AcServEst.ExecuteSql(sqlBuilder.ToString, paramList, CommandTypeEnum.adCmdText, 0)
            End Using

        Catch
            Throw
        Finally
            If sqlBuilder IsNot Nothing Then
                sqlBuilder = Nothing
            End If
            If paramList IsNot Nothing Then
                paramList = Nothing
            End If
        End Try

    End Sub


End Class
