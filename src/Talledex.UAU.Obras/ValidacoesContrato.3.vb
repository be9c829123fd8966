' Decides whether a contract or one of its measurements may be approved, and whether the payment
' processes generated for a measurement match its net value. The two approval validators run a
' fixed chain of checks and return at the first failure with a ResultadoExecucao holding Sucesso =
' False and the messages. A failure of the approval structure is waived only when the approval
' data marks it as out of sequence and the caller allows that. The difference check builds one SQL
' query, may run corrections that change process data, re-runs the same query after each one, and
' returns an empty string when nothing blocks generation. Exceptions are not handled here; they
' propagate to the caller unchanged.
Imports Talledex.UAU.Comp.MetodosGerais

Partial Public Class ValidacoesContrato

    ''' <summary>
    ''' Checks run in this order and stop at the first failure: approval permission on "OBCONT" for
    ''' the company and work, contract not already approved, user not already among the approvers,
    ''' approval structure, real total versus linked value, planning link, then the payment-process
    ''' validation. Reaching the end returns Sucesso = True. Several branches return a
    ''' ResultadoExecucao built by another component, so callers must read both Sucesso and the
    ''' messages.
    ''' </summary>
    Public Function ValidarAprovacaoContrato(codEmpresa As Integer, codContrato As String, usuario As String,
                                             codObra As String, valorContrato As Double, codDepartamento As String,
                                             codCargo As String, Optional podeAprovarForaSequencia As Boolean = False) _
        As UAU.Comp.ResultadoExecucao
        Dim ret As New Comp.ResultadoExecucao

#Region "Declarações"
        Dim objAprov As New Comp.GerAprovacao
        Dim dadosAprovacoes As New Comp.DtoDadosAprovacaoContrato
        Dim dtoAprovacao As New Comp.DtoAprovacao
        Dim aprovContra As New Comp.GerContratos
#End Region

        Try
            Using permissao As New Comp.GerPermissoes
                With permissao.UsuarioPossuiPermissao(usuario, codEmpresa, codObra, "OBCONT", Comp.EnumPermissaoUAU.Autorizacao_Aprovacao)
                    If Not .TemPermissao Then
                        ret.AddMensagem(.MensValidacao)
                        ret.Sucesso = False
                        Return ret
                    End If
                End With
            End Using

            ' Only the Aprovado status blocks here; a contract in any other status goes on to the
            ' remaining checks.
            If aprovContra.ConsultarContratoPorChave(codEmpresa, codContrato).Status_cont = Enumeradores.StatusContrato.Aprovado Then
                ret.AddMensagem("Este contrato não está pendente de aprovação, provavelmente foi aprovado a partir de algum outro processo. Verifique!")
                ret.Sucesso = False
                Return ret
            End If

            ' A single existing approval row for this contract, company and user is enough to
            ' reject, so the same user can't approve the same contract twice.
            If aprovContra.ConsultarAprovacaoContratoPorUsuario(codContrato, codEmpresa, usuario).RowCount > 0 Then
                ret.AddMensagem($"O(a) usuário(a) {UCase(usuario)} já realizou a aprovação. Verifique!")
                ret.Sucesso = False
                Return ret
            End If

            ' Fills the contract-specific data the structure validation reads; the contract number
            ' goes in NumeroItemDaAprovacao and the contract value in
            ' ValorContratoMaterialServico.
            With dadosAprovacoes
                .TipoDoProcesso = DTO.Enumeradores.TipoProcesso.ProcessoContratos
                .EstruturaAprovacao = Comp.Aprovacao.Enumeradores.EnEstruturaAprovacao.EstruturaAprovacaoContrato
                .Acao = Comp.EnAcao.Aprovar
                .NumeroItemDaAprovacao = codContrato
                .CodigoDaEmpresa = codEmpresa
                .UsuarioLogado = usuario
                .ValorContratoMaterialServico = valorContrato
                .CodigoDepartamento = codDepartamento
                .CodigoCargo = codCargo
                .CodigoDaObra = codObra
                ' Both the structure validation and the out-of-sequence test below go through
                ' dtoAprovacao, so it must be assigned before the call.
                dtoAprovacao = dadosAprovacoes
            End With

            'Verifica se façeitas as validações de sequencia de aprovação 
            ret = objAprov.ValidarEstruturaDeAprovacao(dtoAprovacao, Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Padrao)
            If Not ret.Sucesso Then
                ' The failure is waived only when both conditions hold: dtoAprovacao reports
                ' IsAprovForaSequencia and the caller passed podeAprovarForaSequencia = True. With
                ' the default False, every structure failure is returned as it came.
                If dtoAprovacao.IsAprovForaSequencia And podeAprovarForaSequencia Then
                    ret.LimparMensagem()
                    ret.Sucesso = True
                Else
                    Return ret
                End If
            End If

            ' ret is replaced here by the divergence check's result, so from this point on its
            ' Sucesso decides the outcome.
            ret = aprovContra.ValorTotalRealDivergeDoValorVinculado(codEmpresa, codContrato)
            If Not ret.Sucesso Then
                Return ret
            End If

            If Not aprovContra.VerificarSeContratoPossuiVinculoPLConformeConfigEmpresas(codEmpresa, codObra, codContrato) Then
                ret.AddMensagem("O contrato deve possuir vínculo com o planejamento. Verifique!")
                ret.Sucesso = False
                Return ret
            End If

            Dim validacoes As New ValidacoesContrato
            Dim msgValidacao As String
            With validacoes
                msgValidacao = ""
                ' The leading 1 and the zeros are fixed arguments; the last flag is False here and
                ' True in the measurement path. A False result blocks only when msgValidacao was
                ' also filled; False with an empty message counts as passing.
                If Not .ValidaProcPagamentoMedicaoEContrato(1, codEmpresa, codObra, codContrato, 0, 0, 0, 0, msgValidacao, False, "", False, "", False) Then
                    If Not msgValidacao = "" Then
                        ret.Mensagem = msgValidacao
                        ret.Sucesso = False
                        Return ret
                    End If
                End If

                ' Reached only when every earlier check passed or the structure failure was
                ' waived.
                ret.Sucesso = True
                Return ret
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the measurement checks in this order, returning at the first failure: measurement still
    ''' open, last-measurement rules, contract approved, pending measured items, then justification
    ''' and approval structure (only when the company validates by department), then permission on
    ''' "OBMEDCONT", the optional already-approved test and the payment-process validation. Unlike
    ''' the contract path, permission is checked after the structure validation.
    ''' </summary>
    Public Function ValidaAprovacaoMedicao(ByVal Empresa As Integer, ByVal Contrato As String, ByVal CodMedicao As String, ByVal Usuario As String,
                                           ByVal Obra As String, codDepartamento As String, codCargo As String,
                                           Optional ByVal podeAprovarForaSequencia As Boolean = False,
                                           Optional ByVal validarUsuarioAprovou As Boolean = True,
                                           Optional ByVal codJustificativaAprovForaSeq As Integer = 0) As Comp.ResultadoExecucao
        Dim ret As New Comp.ResultadoExecucao
        Dim objMedicao As New Comp.GerAcompExecContrato
        Dim objAprov As New Comp.GerAprovacao
        Dim DtoAprovacao As New Comp.DtoAprovacao
        Dim DadosAprovacoes As New Comp.DtoDadosAprovacaoMedicao
        Dim vlrMed As Double
        Dim repContrato As New Repositorio.Contratos
        Dim aprovContrato As New Comp.GerContratos
        Dim repMedicao As New Repositorio.Medicoes
        Dim repItensContrato As New Repositorio.ItensContrato
        Dim repJustPadrao As New Repositorio.JustificativasPadrao
        Dim msgInfoRet As String
        Dim objConfig As New Comp.GerConfiguracoesUAU
        Dim objMedicoes As New Comp.GerMedicao

        Try

            ' Identifying text appended after most rejection messages, one field per line, e.g.
            ' "Empresa: 1", "Contrato: 25", "Medição: 3".
            msgInfoRet = $"Empresa: {Empresa}{vbNewLine}Contrato: {Contrato}{vbNewLine}Medição: {CodMedicao}"

            repMedicao = objMedicao.ConsultarMedicaoPorChave(Empresa, Contrato, CodMedicao)

            'VALIDA SE A MEDICAO JA FOI BAIXADA
            If repMedicao.RowCount > 0 Then
                If repMedicao.Status_med <> Enumeradores.StatusMedicao.Aberta Then
                    ret.AddMensagem("Esta medição não está mais aberta, provavelmente foi aprovada a partir de algum outro processo, verifique.")
                    ret.AddMensagem(msgInfoRet)
                    ret.Sucesso = False
                    Return ret
                End If

                ' Ultima_med = 1 marks the last measurement, which gets the extra last-measurement
                ' validation before approval.
                If repMedicao.Ultima_med = 1 Then
                    ' The WSituacaoContratoUltMed setting defaults to "0". Converted to a number
                    ' and compared with 0, an absent or zero setting passes True to
                    ' ValidarAprovarUltimaMedicao, and any other value passes False.
                    Dim situacao As Object = Comp.MetodosGerais.Dbl(objConfig.ConsultarConfigGerais("ConfGeral",
                                                                    "WSituacaoContratoUltMed",
                                                                     "0"))

                    ret = objMedicoes.ValidarAprovarUltimaMedicao(Empresa, Contrato, CodMedicao, situacao = 0)
                    If Not ret.Sucesso Then
                        Return ret
                    End If
                End If
            End If

            'VALIDAR SE O CONTRATO SE ENCONTRA APROVADO
            repContrato = aprovContrato.ConsultarContratoPorChave(Empresa, Contrato)
            ' A contract that isn't found is not rejected here; only a found contract whose status
            ' isn't Aprovado blocks the measurement.
            If repContrato.RowCount > 0 Then
                If repContrato.Status_cont <> Enumeradores.StatusContrato.Aprovado Then
                    ret.AddMensagem("Não é possível aprovar a medição, pois o contrato precisa estar com status aprovado!")
                    ret.AddMensagem(msgInfoRet)
                    ret.Sucesso = False
                    Return ret
                End If
            End If

            ' No rows from the pending-items query means the measurement has no measured items, so
            ' it can't be approved.
            If objMedicoes.ConsultaItensMedicoesPendentes(Empresa, Contrato, CodMedicao).RowCount <= 0 Then
                ret.AddMensagem("Esta medição não pode ser aprovada, pois ela não contém itens medidos!")
                ret.AddMensagem(msgInfoRet)
                ret.Sucesso = False
                Return ret
            End If

            ' The whole block is skipped when department validation is off for the company,
            ' including the approval structure. The permission check and the checks after it
            ' always run.
            If objMedicoes.ValidacaoPorDepartamento(Empresa) = True Then

                ' A code of 0 (the default) or less means no justification was given and skips its
                ' three checks. A positive code must exist, be of the out-of-sequence type and be
                ' active.
                If codJustificativaAprovForaSeq > 0 Then
                    repJustPadrao.LoadByPrimaryKey(codJustificativaAprovForaSeq)
                    If repJustPadrao.RowCount = 0 Then
                        ret.Mensagem =
                            $"Justificativa de aprovação não está cadastrada no sistema. Verifique o código de justificativa informado '{codJustificativaAprovForaSeq}'."
                        ret.AddMensagem(msgInfoRet)
                        ret.Sucesso = False
                        Return ret
                    End If

                    If Not repJustPadrao.Tipo_jp = Enumeradores.TipoJustificativa.AprovacaoForaSequencia Then
                        ret.Mensagem = $"A justificativa informada não é do tipo '2 - Aprovação fora da sequência'. Verifique o código de justificativa informado '{codJustificativaAprovForaSeq}'."
                        ret.AddMensagem(msgInfoRet)
                        ret.Sucesso = False
                        Return ret
                    End If

                    ' A true AtivoInativo_jp is read as inactive and rejects the justification.
                    If repJustPadrao.AtivoInativo_jp Then
                        ret.Mensagem =
                            $"A justificativa para aprovação fora da sequência está inativa no sistema. Verifique o código de justificativa informado '{codJustificativaAprovForaSeq}'."
                        ret.AddMensagem(msgInfoRet)
                        ret.Sucesso = False
                        Return ret
                    End If
                End If

                ' vlrMed is fetched only inside this block because only the approval structure
                ' uses it.
                vlrMed = objMedicoes.BuscarValorLiquidoMedicao(Empresa, Contrato, CodMedicao)

                With DadosAprovacoes
                    .TipoDoProcesso = DTO.Enumeradores.TipoProcesso.ProcessoMedicao
                    .EstruturaAprovacao = Comp.Aprovacao.Enumeradores.EnEstruturaAprovacao.EstruturaAprovacaoMedicao
                    .Acao = Comp.EnAcao.Aprovar
                    .NumeroItemDaAprovacao = Contrato
                    .CodMedicao = CodMedicao
                    .CodigoDaEmpresa = Empresa
                    .UsuarioLogado = Usuario
                    .CodigoDepartamento = codDepartamento
                    .CodigoCargo = codCargo
                    With DadosAprovacoes
                        ' A zero net value is sent as 0.01, so the structure never receives
                        ' exactly zero. For example, 0 becomes 0.01, while 1500.75 or a negative
                        ' value passes through unchanged.
                        .ValorMedicao = If(vlrMed = 0, 0.01, vlrMed)
                        .CodigoDaObra = Obra
                    End With
                    DtoAprovacao = DadosAprovacoes
                End With

                'VALIDA SE EXISTEM APROVACOES PENDENTES
                ret = objAprov.ValidarEstruturaDeAprovacao(DtoAprovacao, Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Padrao)
                If Not ret.Sucesso Then
                    ' Same waiver rule as the contract path: both the out-of-sequence flag on
                    ' DtoAprovacao and the caller's podeAprovarForaSequencia are required.
                    If DtoAprovacao.IsAprovForaSequencia And podeAprovarForaSequencia Then
                        ret.LimparMensagem()
                        ret.Sucesso = True
                    Else
                        Return ret
                    End If
                End If
            End If

            ' A user without approval permission is rejected even when the structure failure above
            ' was waived.
            Using permissao As New Comp.GerPermissoes
                With permissao.UsuarioPossuiPermissao(Usuario, Empresa, Obra, "OBMEDCONT", Comp.EnumPermissaoUAU.Autorizacao_Aprovacao)
                    If Not .TemPermissao Then
                        ret.AddMensagem(.MensValidacao)
                        ret.Sucesso = False
                        Return ret
                    End If
                End With
            End Using


            ' AndAlso skips the query entirely when validarUsuarioAprovou is False, so passing
            ' False turns off the duplicate-approval test.
            If validarUsuarioAprovou AndAlso
                objMedicoes.ConsultarAprovacaoMedicaoPorUsuario(Contrato, CodMedicao, Empresa, Usuario).RowCount > 0 Then
                ret.AddMensagem($"O(a) usuário(a) {UCase(Usuario)} já realizou a aprovação, verifique.")
                ret.AddMensagem(msgInfoRet)
                ret.Sucesso = False
                Return ret
            End If

            Dim validacoes As New ValidacoesContrato
            Dim msgValidacao As String
            With validacoes
                msgValidacao = ""
                ' Same call as in the contract path except that the last flag is True. Again, a
                ' False result with an empty message doesn't block.
                If Not .ValidaProcPagamentoMedicaoEContrato(1, Empresa, Obra, Contrato, 0, 0, 0, 0, msgValidacao, False, "", False, "", True) Then
                    If Not msgValidacao = "" Then
                        ret.Mensagem = msgValidacao
                        ret.Sucesso = False
                        Return ret
                    End If
                End If

                ret.Sucesso = True
                Return ret
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns String.Empty when generation may go ahead, and a user message otherwise. The query
    ''' returns rows only when the measurement and process net values differ by more than 0.01. For
    ''' a last measurement with a difference of up to 0.05, it first asks for a decimal correction.
    ''' It then recalculates percentages for the processes listed by
    ''' ConsultarDiffValoresAprovadosProcPagtoContrato, re-running the query after each step. An
    ''' empty result at any point returns String.Empty.
    ''' </summary>
    Public Function ValidarDiffMedicaoEProcesso(lngEmpresa As Short, strObra As String, lngNumeroCont As Integer,
                                                lngMedicao As Short, DblValorLiqMed As Double,
                                                strNumProcessoValidar As String, lngNumeroProc As Integer) As String

        Dim rst As UAUADODB.Recordset
        Dim rstDiffValoresAprovadosProcPagtoContrato As UAUADODB.Recordset
        Dim StrSql As String
        Dim objDados As New Repositorio.Contratos
        Dim booPermiteGerarParcComDiffMedicao As Boolean
        ' Stays empty unless the blocking message is built, so the tolerated branch returns
        ' String.Empty.
        Dim strMensagemRet = String.Empty
        Dim strMsgInfoProcesso As String
        Dim genAprovacao As GerSiAprov
        Dim listAProcParaFecharParc As New List(Of Integer)
        Dim objEfetAprov As New Comp.GerAcompExecContrato

        Try
            ' Identifying block copied into the error message, one field per line, e.g. "Empresa :
            ' 1" followed by the work, contract, measurement and process.
            strMsgInfoProcesso = $"Dados do Processo: {vbNewLine}Empresa : {CInt(lngEmpresa)}{vbNewLine}Obra : {strObra}{vbNewLine}Contrato : {lngNumeroCont}{vbNewLine}Medição : {CInt(lngMedicao)}{vbNewLine}Processo : {lngNumeroProc}{vbNewLine}"
            StrSql = MontarConsultaDiffMedicaoEprocesso(lngEmpresa, strObra, lngNumeroCont, lngMedicao, DblValorLiqMed, strNumProcessoValidar)

            rst = objDados.LoadSqlRecordset(StrSql)

            Dim diffValor As Decimal
            Dim decDiffAbs As Decimal
            If rst.RecordCount = 0 Then
                Return String.Empty
            Else
                ' The value is positive when the measurement is worth more than the processes. For
                ' example, ValorLiqMedicao 1000.00 and ValorLiqProcesso 999.97 give diffValor 0.03
                ' and decDiffAbs 0.03.
                diffValor = Dbl(Dbl(rst.Fields("ValorLiqMedicao").Value) - Dbl(rst.Fields("ValorLiqProcesso").Value))

                decDiffAbs = Dbl(Math.Abs(diffValor))
                ' The automatic correction applies only to the last measurement and only to
                ' differences of 0.05 or less. With 0.03 the correction runs, while 1000.00
                ' against 999.90 (0.10) skips it and falls through.
                If rst.Fields("Ultima_med").Value = 1 And decDiffAbs <= Dbl(0.05) Then
                    Dim objValProcessoPagamento As New GerValidacoesProcessoPagamento
                    objValProcessoPagamento.CorrigirDiferencaDecimalMedicaoXProcesso(lngEmpresa, strObra, lngNumeroProc, lngNumeroCont, diffValor)

                    ' Re-run because the correction changes process values; no row means the
                    ' difference is now within 0.01.
                    rst = objDados.LoadSqlRecordset(StrSql)
                    If rst.RecordCount = 0 Then
                        Return String.Empty
                    End If
                End If
            End If
            ' Each process returned here gets its item percentages recalculated through
            ' GerSiAprov, under the current security-context user and with fecConsultar for
            ' automatic closing.
            rstDiffValoresAprovadosProcPagtoContrato = ConsultarDiffValoresAprovadosProcPagtoContrato(lngEmpresa, lngNumeroCont)
            If rstDiffValoresAprovadosProcPagtoContrato.RecordCount > 0 Then
                'Lançar diferença sobre processosm gerados no Front
                genAprovacao = New GerSiAprov

                While Not rstDiffValoresAprovadosProcPagtoContrato.EOF

                    genAprovacao.AtualizaPorcentItemProcSi(lngEmpresa, strObra,
                                                           rstDiffValoresAprovadosProcPagtoContrato.Fields("NumProc_DProc").Value,
                                                           "R$", Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                                                           False, False, True, 0, GerSiAprov.FechamentoAutomatico.fecConsultar, False, False)

                    rstDiffValoresAprovadosProcPagtoContrato.MoveNext()
                End While

                ' Queried again after the recalculation, so the message names only processes that
                ' still show differences.
                rstDiffValoresAprovadosProcPagtoContrato = ConsultarDiffValoresAprovadosProcPagtoContrato(lngEmpresa, lngNumeroCont)
                While Not rstDiffValoresAprovadosProcPagtoContrato.EOF
                    listAProcParaFecharParc.Add(rstDiffValoresAprovadosProcPagtoContrato.Fields("NumProc_DProc").Value)

                    rstDiffValoresAprovadosProcPagtoContrato.MoveNext()
                End While

                ' Reloaded after the recalculation; no row means the processes now match the
                ' measurement.
                rst = objDados.LoadSqlRecordset(StrSql)
                If rst.RecordCount = 0 Then
                    Return String.Empty
                End If
            End If

            booPermiteGerarParcComDiffMedicao = False
            ' Tolerance needs both the support setting DeixaGerarProcComDifEntreParcEMedicao to
            ' compare at or above "1" and an absolute difference of 0.05 or less. decDiffAbs keeps
            ' its value from the first query, because the later reloads don't recompute it.
            If New Comp.GerConfiguracoesUAU().ConsultarConfigGerais("Suporte", "DeixaGerarProcComDifEntreParcEMedicao", "-1") >= "1" And decDiffAbs <= Dbl(0.05) Then
                booPermiteGerarParcComDiffMedicao = True
            End If

            If Not booPermiteGerarParcComDiffMedicao Then
                ' The query already casts both values to NUMERIC(18,2), so rounding to two places
                ' here only fixes the displayed format.
                strMensagemRet &=
                    $"O Processo de Medição não pode ser gerado corretamente. O valor líquido das parcelas está diferente do valor da Medição. {vbNewLine}{vbNewLine}{strMsgInfoProcesso}Valor Líquido do Processo: {Round(Dbl(rst.Fields("ValorLiqProcesso").Value), 2, MidpointRounding.AwayFromZero)}{vbNewLine}Valor Líquido da Medição: {Round(Dbl(rst.Fields("ValorLiqMedicao").Value), 2, MidpointRounding.AwayFromZero)}"
                strMensagemRet &= $"{vbNewLine}{vbNewLine}Verifique se para o mês selecionado e meses posteriores, de acordo com a parametrização de utilização do planejamento da obra, existe saldo de SI pendente suficiente para suprir o valor dos itens. Observar nos contratos com vínculo por item, as SIs que contém saldo e analisar as SIs pendentes no planejamento.{vbNewLine}{vbNewLine}"
                ' Names the processes still reported with differences after the recalculation,
                ' e.g. "Possíveis processos com diferenças: 120, 121".
                If listAProcParaFecharParc.Count > 0 Then
                    strMensagemRet &= $"Possíveis processos com diferenças: {String.Join(", ", listAProcParaFecharParc.ToArray())}{vbNewLine}"
                End If
                strMensagemRet &= $"{vbNewLine}Tente novamente, e caso persista entre em contato com o Suporte!"
                Return strMensagemRet
            Else
                Return strMensagemRet
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the SQL for the comparison. DblValorLiqMed is embedded as a literal and returned as
    ''' ValorLiqMedicao, so the measurement side comes from the caller, not from Medicoes. For
    ''' parcels with status 0, 1 or 3, the process side sums value plus additions minus discounts,
    ''' unions this with paid amounts from ContasPagas, and joins to the measurement by company,
    ''' contract and measurement code. Only measurements with status 2 or 3 and a difference above
    ''' 0.01 are returned; for example, 500.00 against 499.99 returns nothing.
    ''' </summary>
    Private Function MontarConsultaDiffMedicaoEprocesso(lngEmpresa As Short, strObra As String, lngNumeroCont As Integer,
                                                        lngMedicao As Short, DblValorLiqMed As Double,
                                                        strNumProcessoValidar As String) As String
        Try
            ' Process numbers are rebuilt as comma-separated integers before going into both IN
            ' lists, and quotes in strObra are doubled where it is inserted.
            strNumProcessoValidar = ListaNumerosProcesso(strNumProcessoValidar)
            ' Str writes the number with a "." decimal separator whatever the culture, and with a
            ' leading space when it isn't negative, e.g. 1234.5 becomes " 1234.5" inside the CAST.
            MontarConsultaDiffMedicaoEprocesso = " SELECT Empresa_med, Obra, Contrato_med, Cod_med, Valor_med," _
                                                 & "Acres_med,Desc_med, ISNULL(CAST(" & Str(DblValorLiqMed) & " AS NUMERIC(18,2)),0) AS ValorLiqMedicao, " _
                                                 & "ISNULL(CAST(ValorProc AS NUMERIC(18,2)),0) AS ValorLiqProcesso, " _
                                                 & "Ultima_med " _
                                                 & "   FROM Medicoes" _
                                                 & "      INNER JOIN (" _
                                                 & "               SELECT Dados_proc.Empresa_proc AS Empresa, Dados_proc.Obra_proc AS Obra, Dados_proc.Data_proc AS Data," _
                                                 & "                     Dados_proc.Contrato_Proc AS Contrato," _
                                                 & "                     CAST(SUM(ISNULL(CAST(Parc_proc.ValorParc_Proc AS NUMERIC(18,2)),0) + ISNULL(CAST(Parc_proc.AcrescParc_Proc AS NUMERIC(18,2)),0)" _
                                                 & "                        - (ISNULL(CAST(Parc_proc.descParc_Proc AS NUMERIC(18,2)),0))) AS NUMERIC(18,2)) AS ValorProc," _
                                                 & "                     CodMed_Proc As Medicao" _
                                                 & "                  FROM Dados_proc" _
                                                 & "                     INNER JOIN Parc_proc" _
                                                 & "                        ON Dados_proc.Empresa_Proc = Parc_proc.Empresa_proc" _
                                                 & "                        AND Dados_proc.Obra_proc = Parc_proc.Obra_proc" _
                                                 & "                        AND Dados_proc.Num_proc = Parc_proc.Num_proc" _
                                                 & "                  WHERE parc_proc.Statusparc_proc IN (0,1,3)" _
                                                 & "                     AND parc_proc.Empresa_Proc = " & CInt(lngEmpresa) _
                                                 & "                     AND parc_proc.Num_Proc IN (" & strNumProcessoValidar & ")" _
                                                 & "                     AND parc_proc.Obra_Proc = '" & Replace(strObra, "'", "''") & "'" _
                                                 & "                  GROUP BY Dados_proc.Empresa_proc, Dados_proc.Obra_proc, Dados_proc.Contrato_proc, Dados_proc.Data_proc, CodMed_Proc" _
                                                 & "               UNION" _
                                                 & "               SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, DataProc_pag AS Data," _
                                                 & "                     Contrato_Pag AS Contrato, SUM(ISNULL(CAST(ValorProc_Pag AS NUMERIC(18,2)),0)) AS ValorProc," _
                                                 & "                     CodMed_Pag As Medicao" _
                                                 & "                  FROM ContasPagas" _
                                                 & "                  WHERE Empresa_pag = " & CInt(lngEmpresa) _
                                                 & "                     AND ObraProc_pag = '" & Replace(strObra, "'", "''") & "'" _
                                                 & "                     AND NumProc_pag IN (" & strNumProcessoValidar & ")" _
                                                 & "                  GROUP BY Empresa_pag, ObraProc_pag, Contrato_pag, DataProc_pag, CodMed_Pag" _
                                                 & "               ) TabProcs" _
                                                 & "         ON TabProcs.Empresa = Empresa_med" _
                                                 & "         AND TabProcs.Contrato = Contrato_med" _
                                                 & "         AND TabProcs.Medicao = Cod_med" _
                                                 & "   WHERE Empresa_med = " & CInt(lngEmpresa) _
                                                 & "      AND Cod_med = " & CInt(lngMedicao) _
                                                 & "      AND Status_med IN (2,3)" _
                                                 & "      AND Contrato_med = " & lngNumeroCont _
                                                 & "      AND Abs(ISNULL(CAST(" & Str(DblValorLiqMed) & " AS NUMERIC(18,2)),0) - ISNULL(CAST(ValorProc AS NUMERIC(18,2)),0)) > 0.01"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Normalizes a comma-separated list of process numbers. Nothing is treated as empty, blank
    ''' entries are dropped, and each entry is parsed as an Integer with invariant culture and
    ''' written back, so " 12, 7,,003" becomes "12,7,3". A non-numeric entry throws FormatException,
    ''' and one outside the Integer range throws OverflowException, which stops the query from being
    ''' built. Input with no numbers yields an empty string.
    ''' </summary>
    Private Function ListaNumerosProcesso(strNumProcessos As String) As String
        Dim numeros As New List(Of String)
        For Each parte As String In If(strNumProcessos, String.Empty).Split(","c)
            If parte.Trim() = "" Then Continue For
            numeros.Add(Integer.Parse(parte.Trim(), System.Globalization.NumberStyles.Integer,
                                      System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", numeros)
    End Function

End Class
