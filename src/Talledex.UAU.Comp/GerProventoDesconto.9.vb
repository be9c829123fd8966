' Validates an employee-level provento/desconto before it is saved or copied, and builds a
' company-level history record from a company-level one. ValidarDadosProvDescFunc runs the rule
' validators, then the screen-control checks, then compares the incoming record with the stored
' one. Only when eSocial-relevant fields changed and the company sends to eSocial does it run the
' eSocial checks. Those checks use ExisteIntervaloDataeSocialEmp for validity overlaps in the
' company history and pending or sent S1010 events. Most failures are collected into one
' multi-line message under a company/employee/rubric header rather than returned at the first
' error. CopiaProvDescEmpParaHistoricoProvDescEmp copies a ProvDescEmpInfo field by field into a
' HistoricoProvDescEmpInfo, keeping null columns null.
Imports Talledex.UAU.Comp.ProventosDescontos.Validadores
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial
Imports Talledex.UAU.Repositorio.Adapters.Esocial
Partial Public Class GerProventoDesconto

#Region "Funcoes"

    ''' <summary>
    ''' Answers whether the company-level history already has a row for this provento/desconto and
    ''' company whose validity period contains dtDataInicio. Rows with Acao_PDEmp 3 and rows whose
    ''' TipoHistorico_PDEmp is not 0 are ignored. Only the presence of a row is used; its contents
    ''' are never read.
    ''' </summary>
    Private Function ExisteIntervaloDataeSocialEmp(intCodProvDesc As Integer, intEmpresas As Integer, dtDataInicio As Date) As Boolean
        Try

            Dim info As New Repositorio.HistoricoProvDescEmp
            Dim strSQL As New System.Text.StringBuilder

            With strSQL
                ' TOP 1 is enough because the caller only needs to know whether at least one row
                ' exists; the ORDER BY just makes the returned row the one with the highest
                ' Num_PDEmp.
                .Append(" SELECT TOP 1 * FROM    ")
                .Append(" HistoricoProvDescEmp AS hpde   ")
                .Append(" WHERE hpde.Acao_PDEmp <> 3 ")
                .Append(" AND   hpde.TipoHistorico_PDEmp = 0")
                ' Both keys are integers turned into text with CStr and placed straight into the
                ' SQL text.
                .Append(" AND   hpde.CodEmp_PDEmp = " & CStr(intEmpresas))
                .Append(" AND   hpde.CodProvDesc_PDEmp = " & CStr(intCodProvDesc))
                ' The parentheses group the two date bounds, and both comparisons are inclusive,
                ' so a date equal to the start or the end of a stored period counts as inside it.
                ' A row whose TerminoValidade_PDEmp is NULL never matches, because the SQL
                ' comparison with NULL is not true.
                .Append(" AND  ( hpde.InicioValidade_PDEmp <=  " & MetodosGerais.FormatarDataBD(dtDataInicio, False))
                .Append(" AND   hpde.TerminoValidade_PDEmp >= " & MetodosGerais.FormatarDataBD(dtDataInicio, False) & ")")
                .Append(" ORDER BY [Num_PDEmp] DESC  ")

            End With

            ' Runs the assembled SQL and fills DefaultView with the result, which the RecordCount
            ' test below reads.
            info.loadDefaultView(strSQL.ToString)

            If info.DefaultView.RecordCount > 0 Then
                Return True
            Else
                Return False

            End If


        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Validates an employee provento/desconto and returns a ResultadoExecucao whose Sucesso says
    ''' whether it may be saved or copied. Depending on the branch taken, the returned object is
    ''' either a new local result or the ByRef resultado that the validators produced. The caller
    ''' should therefore read the return value rather than assume which object is filled.
    ''' </summary>
    Public Function ValidarDadosProvDescFunc(info As Repositorio.ProvDescFuncInfo, strDescEmpresa As String, ByRef resultado As ResultadoExecucao, Optional sobreescrever As Boolean = False, Optional blnCopiar As Boolean = False) As ResultadoExecucao
        Dim ResultadoExecucao As New ResultadoExecucao
        Dim objInfoEvento As Talledex.UAU.Repositorio.EventoPendente = New Talledex.UAU.Repositorio.EventoPendente()
        Dim infoOldProvDescFunc As New Repositorio.ProvDescFuncInfo
        ' The registry key joins rubric code, company code and capacitação number with hyphens.
        ' For example, 150, 2 and 37 give "150-2-37". The key is used to look up eSocial S1010
        ' events.
        Dim strChaveRegistro As String = CStr(info.CodProvDesc_PDFunc & "-" & info.CodEmp_PDFunc & "-" & info.NumCapRH_PDFunc)
        Dim strMensagemErroGeral = New System.Text.StringBuilder
        Dim empresa As New Repositorio.Empresas
        Dim empRH As New Repositorio.EmpRH
        Dim gerEmpresa As New GerEmpresas
        Dim gerCapacitacao As New GerCapacitacao
        Dim pessoa As New Repositorio.Pessoas
        Dim gerPessoas As New GerPessoas
        Dim validador As IValidacaoProvDesc
        Dim infoProvDesc As New Repositorio.ProvDescInfo
        Dim controleVerificarAlteracao As Boolean


        Dim ResultadoGravacaoProvDesc As New ResultadoGravacaoProvDesc


        empresa = gerEmpresa.ConsultarEmpresaChave(info.CodEmp_PDFunc)
        pessoa = gerPessoas.ConsultarPessoasPorChave(gerCapacitacao.ConsultarCapacitacaoRHPelaChave(info.NumCapRH_PDFunc).CodPes_CapRH)

        ' strDescEmpresa is passed ByVal, so the header built here is never seen by the caller. It
        ' is only prefixed to the error text of this call.
        strDescEmpresa = "Empresa : " & empresa.Codigo_emp & " - " & empresa.Desc_emp & vbCrLf
        strDescEmpresa += "Funcionário : " & pessoa.Cod_pes & " - " & pessoa.Nome_pes & vbCrLf
        strDescEmpresa += "Provento/Desconto : " & info.CodProvDesc_PDFunc & " - " & info.Descricao_PDFunc

        ' Every accumulated error is appended below this line, and the whole text is only attached
        ' to a result when Sucesso ends up False.
        strMensagemErroGeral.AppendLine("Foram encontrados os seguintes erros:")

        ' In copy mode the first listed line tells the user that this rubric will be skipped for
        ' the employee, so the later error lines read as the reasons.
        If blnCopiar Then
            strMensagemErroGeral.AppendLine(String.Format("- Provento/Desconto {0} não será copiado para o funcionário.", info.CodProvDesc_PDFunc))
        End If

        Try
            ResultadoExecucao.Sucesso = True
            ' The company's RH row is loaded before any checks because its EnviarESocial_erh flag
            ' decides later whether the eSocial rules apply.
            empRH.LoadByPrimaryKey(info.CodEmp_PDFunc)

            ' This and the later field checks only mark failure and add a line; execution
            ' continues so that all problems are reported together.
            If info.CodEmp_PDFunc <= 0 Then
                strMensagemErroGeral.AppendLine("- O preenchimento do código da empresa e obrigatório.")
                ResultadoExecucao.Sucesso = False
            End If

            ' The employee record is converted into the company-level ProvDescInfo shape so the
            ' same rubric validators and eSocial comparison can run against it.
            infoProvDesc = CType(ConverterProvDesc(info, infoProvDesc.GetType), Repositorio.ProvDescInfo)

            'Executa regras de validacao para o provento/desconto relacionado.
            validador = ProvDescValidadorFactory.RetornaValidador(info.CodProvDesc_PDFunc)
            ' A failing rubric-specific validator ends the method at once with that validator's
            ' own result. No header is added, and the accumulated messages such as the
            ' company-code error are dropped.
            If Not IsNothing(validador) Then
                resultado = validador.ExecutarValidacao(infoProvDesc)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            'Executa validacoes gerais para um provento/desconto
            validador = New ValidarRubricaGeral
            If Not IsNothing(validador) Then
                ' After this call resultado is always the general validator's result, and it is
                ' the object returned in the non-eSocial branch below.
                resultado = validador.ExecutarValidacao(infoProvDesc)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            If info.CodProvDesc_PDFunc <= 0 Then
                strMensagemErroGeral.AppendLine("- O preenchimento do código é obrigatório.")
                ResultadoExecucao.Sucesso = False
            End If

            'Executa validacao para projetos automaticos
            ResultadoGravacaoProvDesc = ValidarControlesTelaProventoDesconto(infoProvDesc, Nothing, info.NumCapRH_PDFunc, info.CodEmp_PDFunc)
            ' A non-empty Controle marks a problem found by the screen-control validation; its
            ' full text is taken from RetornaMensagem.
            If ResultadoGravacaoProvDesc.Controle <> "" Then
                strMensagemErroGeral.AppendLine(ResultadoGravacaoProvDesc.RetornaMensagem)
                ResultadoExecucao.Sucesso = False
            End If

            ' Starts as True so that a record with no stored row counts as changed and goes
            ' through the eSocial checks.
            controleVerificarAlteracao = True

            Using rep As New Repositorio.ProvDescFunc()
                infoOldProvDescFunc = New Repositorio.ProvDescFuncInfo
                ' Loads the currently stored employee record by company, rubric and capacitação.
                ' When no row exists, infoOldProvDescFunc stays an empty info.
                rep.LoadByPrimaryKey(info.CodEmp_PDFunc, info.CodProvDesc_PDFunc, info.NumCapRH_PDFunc)

                If rep.RowCount > CInt(0) Then
                    infoOldProvDescFunc = rep.GetInfoData()

                    ' Both the new and the stored records are converted to ProvDescInfo so the
                    ' comparison runs on the same type. A False result means no eSocial field
                    ' differs, and the method skips straight to the final message block.
                    controleVerificarAlteracao = VerificarSeExisteAlteracaoDeCamposESocial(infoProvDesc,
                                                                                          CType(ConverterProvDesc(infoOldProvDescFunc, infoProvDesc.GetType),
                                                                                                Repositorio.ProvDescInfo))
                End If
            End Using

            If controleVerificarAlteracao Then

                ' A null flag is treated the same as False, so companies that never set it skip
                ' all eSocial checks.
                If empRH.IsColumnNull(empRH.ColumnNames.EnviarESocial_erh) OrElse empRH.EnviarESocial_erh = False Then
                    If ResultadoExecucao.Sucesso = False Then
                        ' The header and errors are appended to resultado, the general validator's
                        ' result, and its Sucesso is overwritten with the accumulated outcome.
                        resultado.AddMensagem(strDescEmpresa)
                        resultado.AddMensagem(strMensagemErroGeral.ToString)
                    End If

                    resultado.Sucesso = ResultadoExecucao.Sucesso
                    Return resultado

                Else

                    'PRODVT-20932: Implementação das regras de validação da altereção de cadastros para informar o ECD.
                    resultado = ValidaProvDescFunc(info, infoOldProvDescFunc)
                    ' A failure here returns only the change-rule message, without the
                    ' company/employee header or errors gathered so far.
                    If Not resultado.Sucesso Then
                        ResultadoExecucao.Sucesso = False
                        ResultadoExecucao.AddMensagem(resultado.Mensagem)
                        Return ResultadoExecucao
                    End If

                    ' Uses the employee record's start of validity to look for an overlapping
                    ' company history period; any overlap blocks the change.
                    If ExisteIntervaloDataeSocialEmp(info.CodProvDesc_PDFunc, info.CodEmp_PDFunc, info.InicioValidade_PDFunc) Then
                        strMensagemErroGeral.AppendLine("- Não será possível alterar parametrizações da tabela, pois o período está conflitando com dados existentes no eSocial. Favor verifique!")
                        ResultadoExecucao.Sucesso = False
                    End If

                    ' Blocks saving while an S1010 event for this registry key has been sent and
                    ' is still waiting for its return.
                    If objInfoEvento.ExisteEventoEnviadoPor_Tipo_IdRegistro_Empresa(CInt(info.CodEmp_PDFunc), TipoEvento.EnumeradorEventosEsocial.S1010.Codigo, strChaveRegistro) Then
                        strMensagemErroGeral.AppendLine("- Não foi possivel gravar o registro, pois existe evento aguardando retorno!")
                        ResultadoExecucao.Sucesso = False
                    End If

                    ' Action 3 is the one the message reports as an exclusion event awaiting
                    ' sending. Here the registry key passes through
                    ' RetornaChaveRegistroEventoS1010, unlike the sent-event check above.
                    If objInfoEvento.ExisteEventoPendentePelaAcao(CInt(info.CodEmp_PDFunc), TipoEvento.EnumeradorEventosEsocial.S1010.Codigo, 3, info.InicioValidade_PDFunc, RetornaChaveRegistroEventoS1010(info.CodEmp_PDFunc, strChaveRegistro)) Then
                        strMensagemErroGeral.AppendLine("- Não foi possivel gravar o registro, pois existe evento de exclusão aguardando envio!")
                        ResultadoExecucao.Sucesso = False
                    End If

                    ' Only when overwriting an existing record is the eSocial events view checked;
                    ' a sent or confirmed S1010 event for the key prevents the copy.
                    If sobreescrever Then
                        Dim gerESocial As New GerESocialEventos
                        If gerESocial.ExisteEventoEnviadoOuConfirmadoVwEventosESocial(CStr(info.CodEmp_PDFunc), TipoEvento.EnumeradorEventosEsocial.S1010.Codigo, RetornaChaveRegistroEventoS1010(info.CodEmp_PDFunc, strChaveRegistro)) Then
                            strMensagemErroGeral.AppendLine("- O Provento/Desconto " & info.CodProvDesc_PDFunc & " não será copiado pois já existe por funcionário " & pessoa.Nome_pes & " da rubrica " & strChaveRegistro & ", e já existe evento no eSocial.")
                            ResultadoExecucao.Sucesso = False
                        End If
                    End If

                End If


            End If

            ' The header and all collected lines are attached once, so a single failed run
            ' produces one combined message.
            If ResultadoExecucao.Sucesso = False Then
                ResultadoExecucao.AddMensagem(strDescEmpresa)
                ResultadoExecucao.AddMensagem(strMensagemErroGeral.ToString)
            End If

            Return ResultadoExecucao

        Catch ex As Exception
            Throw ex

        End Try
    End Function

#Region "Alteração de Cadastro"
    ''' <summary>
    ''' Builds a new history info from a company provento/desconto info, copying the data and
    ''' validity columns. Columns that exist only in the history table, such as Acao_PDEmp and
    ''' TipoHistorico_PDEmp, are left untouched here.
    ''' </summary>
    Public Function CopiaProvDescEmpParaHistoricoProvDescEmp(infoPDEmp As Repositorio.ProvDescEmpInfo) As Repositorio.HistoricoProvDescEmpInfo

        Try
            Dim info As New Repositorio.HistoricoProvDescEmpInfo

            With info

                'Separa as informacoes necessarias para cadastro tabela historico provento/desconto empresa.
                .CodProvDesc_PDEmp = infoPDEmp.CodProvDesc_PDEmp
                .CodEmp_PDEmp = infoPDEmp.CodEmp_PDEmp
                .Descricao_PDEmp = infoPDEmp.Descricao_PDEmp
                .Tipo_PDEmp = infoPDEmp.Tipo_PDEmp
                .TipoCalculo_PDEmp = infoPDEmp.TipoCalculo_PDEmp
                .QtdeValor_PDEmp = infoPDEmp.QtdeValor_PDEmp
                .Porcentual_PDEmp = infoPDEmp.Porcentual_PDEmp
                .BaseCalculo_PDEmp = infoPDEmp.BaseCalculo_PDEmp
                .HoraExtraDSR_PDEmp = infoPDEmp.HoraExtraDSR_PDEmp
                .PorcDSR_PDEmp = infoPDEmp.PorcDSR_PDEmp
                .RAIS_PDEmp = infoPDEmp.RAIS_PDEmp
                .CategDirf_PDEmp = infoPDEmp.CategDirf_PDEmp
                .Rescisao_PDEmp = infoPDEmp.Rescisao_PDEmp
                .Irrf_PDEmp = infoPDEmp.Irrf_PDEmp
                .Inss_PDEmp = infoPDEmp.Inss_PDEmp
                .Fgts_PDEmp = infoPDEmp.Fgts_PDEmp
                .DecTerceiro_PDEmp = infoPDEmp.DecTerceiro_PDEmp
                .Ferias_PDEmp = infoPDEmp.Ferias_PDEmp
                .PensaoAl_PDEmp = infoPDEmp.PensaoAl_PDEmp
                .ContSindical_PDEmp = infoPDEmp.ContSindical_PDEmp
                .BaseAdtoQuinz_PDEmp = infoPDEmp.BaseAdtoQuinz_PDEmp
                .AtInat_PDEmp = infoPDEmp.AtInat_PDEmp
                .VerbaIrrf_PDEmp = infoPDEmp.VerbaIrrf_PDEmp
                .VerbaDec_PDEmp = infoPDEmp.VerbaDec_PDEmp
                .VerbaInss_PDEmp = infoPDEmp.VerbaInss_PDEmp
                .Fixo_PDEmp = infoPDEmp.Fixo_PDEmp
                .ValorLimite_PDEmp = infoPDEmp.ValorLimite_PDEmp
                .ValorExterno_PDEmp = infoPDEmp.ValorExterno_PDEmp
                .Instituto_PDEmp = infoPDEmp.Instituto_PDEmp
                .UsrCad_PDEmp = infoPDEmp.UsrCad_PDEmp
                .DataCad_PDEmp = infoPDEmp.DataCad_PDEmp

                ' Each nullable column is checked on the source and mirrored with SetColumnNull. A
                ' null source then stays null in the history record instead of being read as a
                ' typed property.
                If infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.Alocacao_PDEmp) Then
                    .SetColumnNull(info.ColumnNames.Alocacao_PDEmp)
                Else
                    .Alocacao_PDEmp = infoPDEmp.Alocacao_PDEmp
                End If

                If infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.AlocacaoDiasTrabDesc_PDEmp) Then
                    .SetColumnNull(info.ColumnNames.AlocacaoDiasTrabDesc_PDEmp)
                Else
                    .AlocacaoDiasTrabDesc_PDEmp = infoPDEmp.AlocacaoDiasTrabDesc_PDEmp
                End If

                ' The null is set first and then overwritten only when the source has a value,
                ' which gives the same result as the If/Else blocks used elsewhere.
                .SetColumnNull(.ColumnNames.CodEntidade_PDEmp)
                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.CodEntidade_PDEmp) Then .CodEntidade_PDEmp = infoPDEmp.CodEntidade_PDEmp

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.Cap_PDEmp) Then
                    .Cap_PDEmp = infoPDEmp.Cap_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.Cap_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.IncImp_PDEmp) Then
                    .IncImp_PDEmp = infoPDEmp.IncImp_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.IncImp_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.Retencao_PDEmp) Then
                    .Retencao_PDEmp = infoPDEmp.Retencao_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.Retencao_PDEmp)
                End If

                .SetColumnNull(.ColumnNames.CodTv_PDEmp)
                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.CodTv_PDEmp) Then .CodTv_PDEmp = infoPDEmp.CodTv_PDEmp

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.CodPesFav_PDEmp) Then
                    .CodPesFav_PDEmp = infoPDEmp.CodPesFav_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.CodPesFav_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.ChequeNominal_PDEmp) Then
                    .ChequeNominal_PDEmp = infoPDEmp.ChequeNominal_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.ChequeNominal_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.DiasTrab_PDEmp) Then
                    .DiasTrab_PDEmp = infoPDEmp.DiasTrab_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.DiasTrab_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.CodEventoRes_PDEmp) Then
                    .CodEventoRes_PDEmp = infoPDEmp.CodEventoRes_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.CodEventoRes_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.CodEventoPonto_PDEmp) Then
                    .CodEventoPonto_PDEmp = infoPDEmp.CodEventoPonto_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.CodEventoPonto_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.Anexos_PDEmp) Then
                    .Anexos_PDEmp = infoPDEmp.Anexos_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.Anexos_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.Salario_PDEmp) Then
                    .Salario_PDEmp = infoPDEmp.Salario_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.Salario_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.Natureza_PDEmp) Then
                    .Natureza_PDEmp = infoPDEmp.Natureza_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.Natureza_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.NumProcINSS_PDEmp) Then
                    .NumProcINSS_PDEmp = infoPDEmp.NumProcINSS_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.NumProcINSS_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.NumProcIRRF_PDEmp) Then
                    .NumProcIRRF_PDEmp = infoPDEmp.NumProcIRRF_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.NumProcIRRF_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.NumProcFGTS_PDEmp) Then
                    .NumProcFGTS_PDEmp = infoPDEmp.NumProcFGTS_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.NumProcFGTS_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.VerbaIrrfPlr_PDEmp) Then
                    .VerbaIrrfPlr_PDEmp = infoPDEmp.VerbaIrrfPlr_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.VerbaIrrfPlr_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.DiasHoras_PDEmp) Then
                    .DiasHoras_PDEmp = infoPDEmp.DiasHoras_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.DiasHoras_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.CodIncINSS_PDEmp) Then
                    .CodIncINSS_PDEmp = infoPDEmp.CodIncINSS_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.CodIncINSS_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.CodIncIRRF_PDEmp) Then
                    .CodIncIRRF_PDEmp = infoPDEmp.CodIncIRRF_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.CodIncIRRF_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.CodIncFGTS_PDEmp) Then
                    .CodIncFGTS_PDEmp = infoPDEmp.CodIncFGTS_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.CodIncFGTS_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.ExtensaoDecisao_PDEmp) Then
                    .ExtensaoDecisao_PDEmp = infoPDEmp.ExtensaoDecisao_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.ExtensaoDecisao_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.DiasTrabDescFolha_PDEmp) Then
                    .DiasTrabDescFolha_PDEmp = infoPDEmp.DiasTrabDescFolha_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.DiasTrabDescFolha_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.DiasTrabDescAdiant_PDEmp) Then
                    .DiasTrabDescAdiant_PDEmp = infoPDEmp.DiasTrabDescAdiant_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.DiasTrabDescAdiant_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.DiasTrabDescRescisao_PDEmp) Then
                    .DiasTrabDescRescisao_PDEmp = infoPDEmp.DiasTrabDescRescisao_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.DiasTrabDescRescisao_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.CapEstorno_PDEmp) Then
                    .CapEstorno_PDEmp = infoPDEmp.CapEstorno_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.CapEstorno_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.Observacao_PDEmp) Then
                    .Observacao_PDEmp = infoPDEmp.Observacao_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.Observacao_PDEmp)
                End If

                ' The validity bounds are copied as-is; a null TerminoValidade_PDEmp stays null,
                ' and such a history row is never matched by the date range query in
                ' ExisteIntervaloDataeSocialEmp.
                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.InicioValidade_PDEmp) Then
                    .InicioValidade_PDEmp = infoPDEmp.InicioValidade_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.InicioValidade_PDEmp)
                End If

                If Not infoPDEmp.IsColumnNull(infoPDEmp.ColumnNames.TerminoValidade_PDEmp) Then
                    .TerminoValidade_PDEmp = infoPDEmp.TerminoValidade_PDEmp
                Else
                    .SetColumnNull(info.ColumnNames.TerminoValidade_PDEmp)
                End If

            End With

            ' The returned info is only built in memory here; nothing in this method saves it.
            Return info

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#End Region
End Class
