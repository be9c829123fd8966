' Validates whether a user may approve the confirmation of a purchase quotation simulation, and
' supports that approval with permission, approval-structure, query and due-date helpers.
' ValidarDadosAprovacaoConfirmacaoCotacao runs an ordered chain of checks: quotation type,
' existing confirmations, program permissions, prior approval by the same user, service-contract
' and payment-process state, total, department and position, prior confirmation, value limit and
' justification. It stops at the first failing check and returns that ResultadoExecucao.
' ValidarEstruturaAprovacaoConfCotacao checks the approval sequence separately and writes the
' class fields AprovForaSequencia and arraySequenciaAprovPend for out-of-sequence approvals. The
' remaining functions query approvals made by a user and suggest a payment-process due date.
Option Strict Off
Option Explicit On
Imports System.ComponentModel.DataAnnotations
Imports System.Drawing
Imports System.Text
Imports System.Web.Routing
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Comp.Suprimentos
Imports UAU.Dal.Contracts.Suprimentos
Imports UAU.Pessoas.Services.Contracts
Imports UAU.Pessoas.Services.Contracts.DTO
Imports Talledex.UAU.Repositorio

Partial Public Class GerSimulacao

#Region "Variaveis"
#End Region
#Region "Enumerador"
#End Region

    ''' <summary>
    ''' Each check returns as soon as it fails, so the order of checks decides which message the
    ''' caller sees. Most rejections are built by RetornaMensagemSimulacaoConfNaoAprovada from
    ''' objAprovacaoSimulacao, which is why that object is filled before the first permission check.
    ''' Reaching the end of the With block means every check passed.
    ''' </summary>
    Public Function ValidarDadosAprovacaoConfirmacaoCotacao(dados As SimulacaoConfCotacao) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim bllGerUsuarios As New GerUsuarios
        Dim repoCotacao As New Repositorio.Cotacao

        Dim bllProcessopagamento As New GerProcessoPagamento
        Dim objAprovacaoSimulacao As New DtoDadosAprovacaoSimulacaoConf
        Dim bllAlcada As New GerAlcada
        Dim repoJustificativas As New JustificativasPadrao
        Dim msgValidacao As String = String.Empty
        Dim bllGerEmpresas As New GerEmpresas
        Dim bllGerObras As New GerObras

        Try
            With dados

                ' Type 4 is rejected before any database lookup. The messages are cleared first so
                ' that only the rejection text and the company, obra and quotation identifiers are
                ' returned.
                If .tipoCotacao = 4 Then
                    resultado.LimparMensagem()
                    resultado.AddMensagem("Operação não permitida para cotação do tipo '4 - Contrato de material'.")
                    resultado.AddMensagem($"Empresa: {.empresa}")
                    resultado.AddMensagem($"Obra: {.obra}")
                    resultado.AddMensagem($"Cotação: {.numCotacao}")
                    Return resultado
                End If

                ' The result of ValidaExisteCotacaoEmConfirmacoesPorObra is passed back unchanged
                ' on failure, so its own message reaches the caller.
                resultado = ValidaExisteCotacaoEmConfirmacoesPorObra(dados.empresa, dados.obra, dados.numCotacao, .numSimulacao)
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                ' These four keys identify the simulation inside every later rejection message, so
                ' they must be set before any call to RetornaMensagemSimulacaoConfNaoAprovada.
                objAprovacaoSimulacao.CodigoDaEmpresa = .empresa
                objAprovacaoSimulacao.CodigoObra = .obra
                objAprovacaoSimulacao.NumeroSimulacao = .numSimulacao
                objAprovacaoSimulacao.NumeroCotacao = .numCotacao

                ''_____________________________________________________
                '' Início VALIDAÇÃO de permissão para aprovar a simulação
                resultado = ValidarPermissaoConfSimulacaoCotacao(.usuario, "ALANALISE", .empresa, .obra)
                ' ALANALISE approval permission is required for every quotation type. The message
                ' returned by the permission check is replaced by a fixed text.
                If Not resultado.Sucesso Then
                    resultado = objAprovacaoSimulacao.RetornaMensagemSimulacaoConfNaoAprovada(objAprovacaoSimulacao, "O usuário não tem permissão de aprovação para o programa ALANALISE.")
                    Return resultado
                End If

                ' Type 5, labelled "5 - Cot. material emergencial" in the query below, also needs
                ' approval permission for ALCOTEMERGENCIAL, checked for the same company and obra.
                If .tipoCotacao = 5 Then
                    resultado = ValidarPermissaoConfSimulacaoCotacao(.usuario, "ALCOTEMERGENCIAL", .empresa, .obra)
                    If Not resultado.Sucesso Then
                        resultado = objAprovacaoSimulacao.RetornaMensagemSimulacaoConfNaoAprovada(objAprovacaoSimulacao, "O usuário não tem permissão de aprovação para o programa ALCOTEMERGENCIAL.")
                        Return resultado
                    End If
                End If
                ' FIM VALIDAÇÃO de permissão para aprovar a simulação

                resultado = ValidarConfirmacaoCotacaoAprovada(.empresa, .obra, .numCotacao, .numSimulacao, .usuario)
                ' The success flag is inverted here: ValidarConfirmacaoCotacaoAprovada reports
                ' True when this user already approved the simulation. The flag is flipped to
                ' False and its "one approval per user" message is returned.
                If resultado.Sucesso Then
                    resultado.Sucesso = False
                    Return resultado
                End If

                ' verificar se existe processo de pagamento
                If (New GerCotacao().CotacaoServico(.tipoCotacao)) Then
                    ' As above, Sucesso True from VerificarSimulacaoAprovadaParaContrato means the
                    ' simulation is already confirmed for a service contract, so the result is
                    ' flipped to a failure that keeps its message.
                    resultado = VerificarSimulacaoAprovadaParaContrato(.empresa, .obra, .numCotacao, .numSimulacao)
                    If resultado.Sucesso Then
                        resultado.Sucesso = False
                        Return resultado
                    End If

                    Dim objProcessoPagtoPorCotacaoServ = bllProcessopagamento.ConsultarProcessosPagtoSimulacaoCotacaoServico(.empresa, .numCotacao)
                    ' Any payment-process row for this company and quotation blocks approval. The
                    ' lookup uses only the company and the quotation number, not the obra or the
                    ' simulation.
                    If objProcessoPagtoPorCotacaoServ.RowCount > 0 Then
                        resultado = objAprovacaoSimulacao.RetornaMensagemSimulacaoConfNaoAprovada(objAprovacaoSimulacao, "A cotação de serviço já possui processo de pagamento gerado pela tela de simulações de compra.")
                        Return resultado
                    End If

                End If

                ' verificar valor da Confirmação Cotação
                If .totalCotacao = 0 Then
                    resultado.Sucesso = False
                    resultado = objAprovacaoSimulacao.RetornaMensagemSimulacaoConfNaoAprovada(objAprovacaoSimulacao, "A cotação está com o total zerado.")
                    Return resultado
                End If

                Dim objConfCotacao = ConsultarSimulacoesConf(.empresa, .numCotacao, .obra, .numSimulacao)
                ' When no confirmation record exists for these four keys, the result fails with
                ' its messages cleared, so the caller receives no text.
                If objConfCotacao.RowCount = 0 Then
                    resultado.LimparMensagem()
                    resultado.Sucesso = False
                    Return resultado
                End If

                ' A department is validated together with the position against the user's
                ' assignment only when a department is given. An empty department skips this check
                ' and leaves the rule below to decide.
                If Not String.IsNullOrEmpty(.departamentoUsr) Then
                    Dim objValidaDepartamentoUsr = bllGerUsuarios.ValidarDepartamentoCargoExisteLotacaoUsuario(.usuario, .departamentoUsr, .cargoUsr)
                    If Not objValidaDepartamentoUsr.Sucesso Then
                        resultado = objAprovacaoSimulacao.RetornaMensagemSimulacaoConfNaoAprovada(objAprovacaoSimulacao,
                            $"O usuário {.usuario} não pertence ao departamento: {.departamentoUsr}/ cargo: {.cargoUsr} informado.")
                        Return resultado
                    End If
                End If

                ' A position without a department is rejected. Both empty is accepted, and so is a
                ' department without a position, which was already checked above.
                If Not String.IsNullOrEmpty(.cargoUsr) And String.IsNullOrEmpty(.departamentoUsr) Then
                    resultado = objAprovacaoSimulacao.RetornaMensagemSimulacaoConfNaoAprovada(objAprovacaoSimulacao, $"Foi informado o cargo '{.cargoUsr}', portanto deverá também informar o departamento.")
                    Return resultado
                End If

                ' VALIDAR VALOR da confirmação cotação x Valor das simulações
                resultado = ValidarCotacaoConfTotal(.empresa, .obra, .numCotacao, .numSimulacao)
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                'Verificar nova Alçada de valor contratantes aprovadores
                resultado = bllAlcada.ValidaAlcadaUsuario(.empresa, .obra, "", "", .totalCotacao, .usuario, GerAlcada.EnumTipoAlcada.ConfirmacaoCotacaoObra, 0)
                If Not resultado.Sucesso Then

                    ' Mid with start 1 and length LastIndexOf(...) takes exactly the text before
                    ' the last "Valor máximo permitido", because the zero-based index equals the
                    ' number of preceding characters. Replace then removes that prefix. For
                    ' "Usuário sem alçada. Valor máximo permitido: 1.000,00" only "Valor máximo
                    ' permitido: 1.000,00" is kept, after the company, obra, quotation, simulation
                    ' and user lines.
                    msgValidacao = "Não foi possível confirmar a cotação." & vbNewLine &
                                    "Empresa: " & .empresa & " - " & bllGerEmpresas.ConsultarEmpresaChave(.empresa).Desc_emp & vbNewLine &
                                    "Obra: " & .obra & " - " & bllGerObras.ConsultarDescricaoObra(.empresa, .obra) & vbNewLine &
                                    "Cotação: " & .numCotacao & vbNewLine &
                                    "Simulação: " & .numSimulacao & vbNewLine &
                                    "Usuário: " & .usuario & vbNewLine &
                                     "" & Replace(resultado.Mensagem, Mid(resultado.Mensagem,
                                                                    1, resultado.Mensagem.LastIndexOf("Valor máximo permitido")), "")

                    ' Old messages are cleared so that the rebuilt text is the only message in the
                    ' result.
                    resultado.LimparMensagem()
                    resultado.Mensagem = msgValidacao
                    Return resultado
                End If

                ''_____________________________________________________
                '' Início VALIDAÇÃO Justificativas
                If .codJustificativa > 0 Then
                    ' If the key finds no row, RowCount is 0 and the code is reported as not
                    ' registered.
                    repoJustificativas.LoadByPrimaryKey(.codJustificativa)
                    If repoJustificativas.RowCount = 0 Then
                        resultado = objAprovacaoSimulacao.RetornaMensagemSimulacaoConfNaoAprovada(objAprovacaoSimulacao, "Justificativa de aprovação não está cadastrada no sistema. Verifique o código de justificativa informado '" & .codJustificativa & "'.")
                        Return resultado
                    End If
                    ' The justification must be of type aprovacao_forasequencia. Otherwise the
                    ' ElseIf rejects it when AtivoInativo_jp is True, with a message that calls it
                    ' inactive.
                    If repoJustificativas.Tipo_jp <> JustificativaPadraoTipoProcesso.aprovacao_forasequencia Then
                        resultado = objAprovacaoSimulacao.RetornaMensagemSimulacaoConfNaoAprovada(objAprovacaoSimulacao, $"A justificativa informada não é do tipo '2 - Aprovação fora da sequência'. Verifique o código de justificativa informado '{.codJustificativa}'.")
                        Return resultado

                    ElseIf repoJustificativas.AtivoInativo_jp = True Then
                        resultado = objAprovacaoSimulacao.RetornaMensagemSimulacaoConfNaoAprovada(objAprovacaoSimulacao, "A justificativa para aprovação fora da sequência está inativa no sistema. Verifique o código de justificativa informado '" & .codJustificativa & "'.")
                        Return resultado
                    End If
                End If
                'Fim Justificativas
            End With

            ' Set explicitly because resultado still holds whatever the last check returned.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            ' Rethrows while keeping the original stack trace; this method adds no handling of its
            ' own.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' A True result means the simulation row exists and is confirmed. The caller uses that as a
    ''' reason to block, not as a pass.
    ''' </summary>
    Private Function VerificarSimulacaoAprovadaParaContrato(empresa As Short, obra As String, cotacao As Integer, simulacao As Integer) As ResultadoExecucao

        Dim repoAprovacaoSimulacao As New Repositorio.SimulacoesConf
        Dim resultado As New ResultadoExecucao

        Try

            repoAprovacaoSimulacao.LoadByPrimaryKey(empresa, cotacao, simulacao, obra)
            ' AndAlso ensures Aprovada_Smlc is read only when the primary-key load found a row.
            If repoAprovacaoSimulacao.RowCount > 0 AndAlso repoAprovacaoSimulacao.Aprovada_Smlc = EnumSituacaoSimulacao.simulacao_confirmada Then
                resultado.Sucesso = True
                resultado.AddMensagem("A cotação está confirmada para ser utilizada em contrato de serviços.")
                resultado.AddMensagem($"Empresa: {empresa}")
                resultado.AddMensagem($"Obra: {obra}")
                resultado.AddMensagem($"Cotação: {cotacao}")
                ' A simulation of -1 omits the simulation line from the message.
                If simulacao <> -1 Then resultado.AddMensagem($"Simulação: {simulacao}")
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Builds the approval data for a quotation confirmation and asks GerAprovacao to check the
    ''' pending approval sequence. A failure becomes a success when the approval is out of sequence
    ''' and a justification code is given.
    ''' </summary>
    Public Function ValidarEstruturaAprovacaoConfCotacao(dados As SimulacaoConfCotacao) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim regraAprovacao As New GerAprovacao
        Dim objAprovacaoSimulacao As New DtoDadosAprovacaoSimulacaoConf

        Try
            With objAprovacaoSimulacao

                .TipoDoProcesso = EnTipoAprovacao.ConfirmacaoCotacao
                .EstruturaAprovacao = 5
                .Acao = EnAcao.Aprovacao
                .NumeroSimulacao = dados.numSimulacao
                .NumeroCotacao = dados.numCotacao
                .CodigoDaEmpresa = dados.empresa
                .UsuarioLogado = dados.usuario
                .ValorSimulacaoCompra = dados.totalCotacao
                .CodigoObra = dados.obra
                ' The same obra is written to both CodigoObra and CodigoDaObra.
                .CodigoDaObra = dados.obra
                .CodigoDepartamento = dados.departamentoUsr
                .CodigoCargo = dados.cargoUsr

            End With
            resultado = regraAprovacao.ValidarEstruturaDeAprovacao(objAprovacaoSimulacao, Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes)
            ' Cleared on every call, so a pending list from an earlier validation never survives
            ' into this one.
            arraySequenciaAprovPend = Nothing
            ' All three conditions are needed: the structure check failed, the approval is out of
            ' sequence, and a justification code above zero was given. AprovForaSequencia then
            ' becomes -1 and the pending sequences below the logged user's are kept in
            ' arraySequenciaAprovPend for later use.
            If Not resultado.Sucesso AndAlso objAprovacaoSimulacao.IsAprovForaSequencia And dados.codJustificativa > 0 Then
                AprovForaSequencia = -1
                arraySequenciaAprovPend = objAprovacaoSimulacao.listaSeqPendAprovAbaixoSeqUsuarioLog
                resultado.Sucesso = True
                ' The failure messages from the structure check are dropped, so the caller sees a
                ' plain success.
                resultado.LimparMensagem()
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' With the default empresa of 0 or any value not above zero, the company- and obra-scoped
    ''' check is replaced by a check on the program alone. Sucesso and Mensagem are copied straight
    ''' from the ValidadePermissao result.
    ''' </summary>
    Public Function ValidarPermissaoConfSimulacaoCotacao(usuario As String, programa As String, Optional empresa As Short = 0, Optional obra As String = "") As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim repoUsuarios As New Seguranca.ValidadePermissao

        Try

            If empresa > 0 Then
                repoUsuarios = New GerPermissoes().UsuarioPossuiPermissao(usuario, empresa, obra, programa, EnumPermissaoUAU.Autorizacao_Aprovacao)
            Else
                repoUsuarios = New GerPermissoes().UsuarioPossuiPermissao(usuario, programa, EnumPermissaoUAU.Autorizacao_Aprovacao)
            End If

            resultado.Sucesso = repoUsuarios.TemPermissao
            resultado.Mensagem = repoUsuarios.MensValidacao
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns Sucesso True, with a descriptive message, when this user already recorded an
    ''' approval for the simulation. Otherwise it returns a default result with no message. Callers
    ''' must read True as "already approved".
    ''' </summary>
    Public Function ValidarConfirmacaoCotacaoAprovada(empresa As Short, obra As String, cotacao As Integer, simulacao As Integer, usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim repoAprovacaoSimulacao As New AprovacaoSimulacaoConf
        Dim bllGerEmpresas As New GerEmpresas
        Dim bllGerObras As New GerObras

        Try

            Dim objAprovSimulacao = ConsultarConfirmacaoCotacaoAprovada(empresa, obra, cotacao, simulacao, usuario)
            If objAprovSimulacao.RowCount > 0 Then
                resultado.Sucesso = True
                resultado.Mensagem = "Só é permitido uma aprovação por usuário." & vbNewLine &
                "Empresa: " & empresa & " - " & bllGerEmpresas.ConsultarEmpresaChave(empresa).Desc_emp & vbNewLine &
                "Obra: " & obra & " - " & bllGerObras.ConsultarDescricaoObra(empresa, obra) & vbNewLine & "Cotação: " & cotacao & vbNewLine &
                "Simulação: " & simulacao & vbNewLine &
                "Usuário: " & usuario & vbNewLine
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Despite the name, no totals are compared. Success starts True and becomes False only when
    ''' ConsultarSimulacoesConfirmada finds a confirmed record, in which case the message lists the
    ''' company, obra, quotation and simulation.
    ''' </summary>
    Public Function ValidarCotacaoConfTotal(empresa As Short, obra As String, cotacao As Integer, simulacao As Integer) As ResultadoExecucao

        Dim repoSimulacoesConf As New Repositorio.SimulacoesConf
        Dim resultado As New ResultadoExecucao

        Dim bllGerEmpresas As New GerEmpresas
        Dim bllGerObras As New GerObras

        Try
            resultado.Sucesso = True
            ' valida se a cotação já está confirmada
            Dim conf As Repositorio.SimulacoesConf = ConsultarSimulacoesConfirmada(empresa, obra, simulacao, cotacao)
            If conf.RowCount > 0 Then
                resultado.Sucesso = False
                resultado.Mensagem = "Cotação já encontra-se confirmada. " & vbNewLine &
                "Empresa: " & empresa & " - " & bllGerEmpresas.ConsultarEmpresaChave(empresa).Desc_emp & vbNewLine &
                "Obra: " & obra & " - " & bllGerObras.ConsultarDescricaoObra(empresa, obra) & vbNewLine &
                "Cotação: " & cotacao & vbNewLine & "Simulação: " & simulacao & vbNewLine

                Return resultado
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarConfirmacaoCotacaoAprovada(empresa As Short, obra As String, cotacao As Integer, simulacao As Integer, usuario As String) As AprovacaoSimulacaoConf


        Dim repoAprovacaoSimulacaoConf As New AprovacaoSimulacaoConf
        Dim objAprovacaoSimulacao As New DtoDadosAprovacaoSimulacaoConf
        Dim where As New StringBuilder

        Try
            ' Delegates to the DTO lookup filtered by company, quotation, simulation, obra and
            ' user. The caller checks RowCount on the returned record set.
            Return objAprovacaoSimulacao.ConsultarAprovacaoSimulacaoConfPorUsuario(empresa, cotacao, simulacao, obra, usuario)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the quotation confirmations approved by a user within a list of company and obra
    ''' pairs. Optional filters narrow by quotation number or by minimum days since the last
    ''' approval; a value of zero disables each filter.
    ''' </summary>
    Public Function ConsultarConfCotacaoAprovadoPorUsuarioEmpresaObra(usuario As String, empresaObra As String, Optional cotacao As Integer = 0, Optional numero_dias As Integer = 0) As UAUADODB.Recordset
        Try

            Dim From As New System.Text.StringBuilder
            Dim repoSimulacaoConf As New UAU.Repositorio.Cotacao

            ' String arguments are embedded with their single quotes doubled. empresaObra is
            ' passed to fn_ListEmpObr with ',' as the second argument, and that function's empresa
            ' and obra columns restrict which simulations appear.
            From.Append(String.Format(" SELECT sc.Anexos_smlc,
                       sc.Numcot_Smlc,
                       sc.Numero_Smlc,
                       TabNunCont.NumContServico_temp,
                       sc.ValorTot_Smlc               AS SubTotalCot,
                       sc.Frete_Smlc,
                       ISNULL(ValorDIfAliq, 0)        AS ValorDIfAliq,
                       ISNULL(ValorDesconto, 0)       AS ValorDesconto,
                       ISNULL(ValorTransporte, 0)     AS ValorTransporte,
                       ValorTot_Smlc + ISNULL(ValorTransporte, 0) - ISNULL(ValorDesconto, 0) AS ValorTotalCot,
                       (
                           ValorTot_Smlc + ISNULL(ValorTransporte, 0) - ISNULL(ValorDesconto, 0)
                       ) + ISNULL(ValorDIfAliq, 0)    AS ValorTotalDifICMS,
                       MIN(ParcCotConf.Dtvenc_parc)   AS Data_Venc,
                       sc.Usr_Smlc,
                       sc.Data_Smlc,
                       Cotacao.Descricao_cot,
                       Cotacao.Tipo_cot,
                       CASE 
                                    WHEN Cotacao.Tipo_cot = 0 THEN '0 - Cot. material regular'
                                    WHEN Cotacao.Tipo_cot = 1  THEN '1 - Cot. material adiant. contrato'
                                    WHEN Cotacao.Tipo_cot = 2  THEN '2 - Cot. serviço regular'
                                    WHEN Cotacao.Tipo_cot = 3  THEN '3 - Cot. patrimônio'
                                    WHEN Cotacao.Tipo_cot = 5  THEN '5 - Cot. material emergencial'
                                    WHEN Cotacao.Tipo_cot = 6  THEN '6 - Cot. manutenção de patrimônio'
                                    WHEN Cotacao.Tipo_cot = 7  THEN '7 - Cot. material regularização'
                                    WHEN Cotacao.Tipo_cot = 8  THEN '8 - Cot. material complemento'
                                    WHEN Cotacao.Tipo_cot = 9  THEN '9 - Cot. serviço emergencial'
                                    WHEN Cotacao.Tipo_cot = 10 THEN '10 - Cot. serviço regularização'
                                    WHEN Cotacao.Tipo_cot = 11 THEN '11 - Cot. serviço complemento'
                                    WHEN Cotacao.Tipo_cot = 12 THEN '12 - Cot. serviço adiant. contrato'
                       END                            AS DescTipoCot,
                       sc.Empresa_Smlc,
                       empresas.Desc_emp,
                       sc.ObraCot_Smlc,
                       o.descr_obr,
                       '1'                            AS AprovacaoSeqUsuario,
                       '4 - Confirmação de cotação'   AS TipoProcesso,
                       1                              AS PosicaoDoAprovador,
                       CASE 
	                       WHEN sc.Aprovada_Smlc = 0 THEN DATEDIFF(DAY, sc.Data_Smlc, GETDATE())
	                       ELSE DATEDIFF(DAY, sc.Data_Smlc, TabAprovacoes.DtUltimaAprovacao)
                       END [DiasTotais],
                             DATEDIFF(DAY,TabAprovacoes.DtUltimaAprovacao, GETDATE()) As [DiasAprovacao], 
					   Simulacoes.NumCond_Sml As condicaoPagamento
                FROM   AprovacaoSimulacaoConf
                       INNER JOIN dbo.SimulacoesConf  AS sc
                            ON  sc.Empresa_Smlc = AprovacaoSimulacaoConf.Empresa_apSC
                            AND sc.ObraCot_Smlc = AprovacaoSimulacaoConf.Obra_apSC
                            AND sc.Numero_Smlc = AprovacaoSimulacaoConf.NumeroSim_apSC
                            AND sc.Numcot_Smlc = AprovacaoSimulacaoConf.NumCot_apSC
                       INNER JOIN Cotacao 
							ON AprovacaoSimulacaoConf.Empresa_apSC = Cotacao.Empresa_cot 
							AND AprovacaoSimulacaoConf.NumCot_apSC = Cotacao.Num_cot  
                       INNER JOIN (
                                SELECT *
                                FROM   fn_ListEmpObr('{0}', ',')
                            )                         AS EmpObr
                            ON  sc.Empresa_Smlc = empresa
                            AND sc.ObraCot_Smlc = obra
                       INNER JOIN Empresas
                            ON  Empresas.Codigo_emp = sc.Empresa_Smlc
                       INNER JOIN Obras AS o
                            ON  o.cod_obr = obra
                           AND  o.Empresa_obr = empresa
                       LEFT JOIN ParcCotConf
                            ON  ParcCotConf.Empresa_parc = sc.Empresa_Smlc
                            AND ParcCotConf.ObraCot_parc = sc.ObraCot_Smlc
                            AND ParcCotConf.NumSimu_parc = sc.Numero_Smlc
                            AND ParcCotConf.NumCot_parc = sc.Numcot_Smlc
                       LEFT JOIN (
                                SELECT DISTINCT Cotacao.Empresa_cot,
                                       Cotacao.Num_cot,
                                       NumContServico_temp
                                FROM   Cotacao
                                      OUTER APPLY( SELECT NumContServico_temp 
                                                     FROM ItensCot_temp
                                                    WHERE Cotacao.Empresa_cot = ItensCot_temp.Empresa_temp
                                                      AND Cotacao.Num_cot = ItensCot_temp.Cotacao_temp
						                            UNION 
			   	                                   SELECT Contrato_ServTemp 
                                                     FROM ItensCotServ_temp
						                            WHERE Empresa_cot = ItensCotServ_temp.Empresa_ServTemp
						                              AND Cotacao.Num_cot = ItensCotServ_temp.Cotacao_ServTemp) AS Item
                                WHERE  Cotacao.Tipo_cot IN (1, 12)
                            )                         AS TabNunCont
                            ON  TabNunCont.Empresa_cot = Cotacao.Empresa_cot
                            AND TabNunCont.Num_cot = Cotacao.Num_cot
                       OUTER APPLY(
                    SELECT COALESCE(
                               SUM(
                                   ItensSimuladosConf.QtdeSimu_Simc * COALESCE(DiferencaICMSCotacao.ValorDifICMS_dic, 0)
                               ),
                               0
                           ) AS ValorDIfAliq
                    FROM   ItensSimuladosConf
                           INNER JOIN DiferencaICMSCotacao AS DiferencaICMSCotacao
                                ON  ItensSimuladosConf.Empresa_Simc = DiferencaICMSCotacao.Empresa_dic
                                AND ItensSimuladosConf.Cotacao_simc = DiferencaICMSCotacao.NumCot_dic
                                AND ItensSimuladosConf.CodIns_Simc = DiferencaICMSCotacao.CodIns_dic
                                AND ItensSimuladosConf.Condicao_Simc = DiferencaICMSCotacao.CondPag_dic
                                AND ItensSimuladosConf.CodForn_Simc = DiferencaICMSCotacao.CodForn_dic
                    WHERE  ItensSimuladosConf.Empresa_Simc = sc.Empresa_Smlc
                           AND ItensSimuladosConf.Obra_Simc = sc.ObraCot_Smlc
                           AND ItensSimuladosConf.Cotacao_simc = sc.Numcot_Smlc
                           AND ItensSimuladosConf.NumSimu_Simc = sc.Numero_Smlc
                )                                     AS TabValorDIfAliq
                CROSS APPLY(
                    SELECT SUM(ValorTot_Smlc)  AS SomaValorTot_Smlc,
                           sc.ValorTot_Smlc / SUM(ValorTot_Smlc) AS PorcObra
                    FROM   SimulacoesConf         SConf
                    WHERE  SConf.Empresa_Smlc = sc.Empresa_Smlc
                           AND SConf.NumCot_Smlc = sc.Numcot_Smlc
                )                                     AS TabPorcObraCot 
                OUTER APPLY(
                    SELECT ROUND(PorcObra * ISNULL(SUM(Desconto_DescCot), 0), 2) AS ValorDesconto
                    FROM   DescCotacao
                    WHERE  Empresa_DescCot        = sc.Empresa_Smlc
                           AND NumCot_DescCot     = sc.Numcot_Smlc
                           AND NumSim_DescCot     = sc.Numero_Smlc
                )                                     AS TabDesconto
                OUTER APPLY(
                    SELECT ROUND(PorcObra * ISNULL(SUM(Valor_trans), 0), 2) AS ValorTransporte
                    FROM   Transporte
                    WHERE  Empresa_Trans        = sc.Empresa_Smlc
                           AND NumCot_Trans     = sc.Numcot_Smlc
                           AND EXISTS(
                                   SELECT NULL
                                   FROM   ItensSimuladosConf AS isc
                                   WHERE  isc.Empresa_Simc = Transporte.Empresa_Trans
                                          AND isc.Cotacao_simc = Transporte.Numcot_trans
                                          AND isc.Condicao_Simc = Transporte.CondPag_trans
                                          AND isc.CodForn_Simc = Transporte.CodForn_trans
                               )
                )                                     AS TabFrete
                CROSS APPLY ( 
                              SELECT MIN(DataAprov_apSC) As DtPrimeiraAprovacao,
                                     MAX(DataAprov_apSC) As DtUltimaAprovacao 
                              FROM AprovacaoSimulacaoConf
							               WHERE AprovacaoSimulacaoConf.Empresa_apSC = sc.Empresa_Smlc
								               AND AprovacaoSimulacaoConf.Obra_apSC = sc.ObraCot_Smlc
								               AND AprovacaoSimulacaoConf.NumCot_apSC = sc.Numcot_Smlc
								               AND AprovacaoSimulacaoConf.NumeroSim_apSC = sc.Numero_Smlc ) As TabAprovacoes
				INNER JOIN Simulacoes ON Simulacoes.Empresa_sml = AprovacaoSimulacaoConf.Empresa_apSC
					AND Simulacoes.NumCot_sml = AprovacaoSimulacaoConf.NumCot_apSC
					AND Simulacoes.Numero_Sml = AprovacaoSimulacaoConf.NumeroSim_apSC
                WHERE AprovacaoSimulacaoConf.UsrAprov_apSC = '{1}' ", Replace(empresaObra, "'", "''"), Replace(usuario, "'", "''")))

            ' Integer filters are formatted directly into the WHERE clause. They must be appended
            ' before the GROUP BY text below, or the SQL would be invalid.
            If cotacao > 0 Then
                From.Append(String.Format(" AND AprovacaoSimulacaoConf.NumCot_apSC = {0} ", cotacao))
            End If

            If numero_dias > 0 Then
                ' Keeps approvals whose latest approval date is at least numero_dias days ago,
                ' using the same DtUltimaAprovacao computed by the TabAprovacoes CROSS APPLY.
                From.Append(String.Format(" AND DATEDIFF(DAY, TabAprovacoes.DtUltimaAprovacao, GETDATE()) >= {0} ", numero_dias))
            End If


            ' Grouping is needed because the LEFT JOIN to ParcCotConf yields one row per
            ' installment and Data_Venc takes MIN over them. Each non-aggregated selected column
            ' must appear here, so a column added to the SELECT must also be added to this list.
            From.Append("GROUP BY
                       sc.Anexos_smlc,
                       sc.Numcot_Smlc,
                       sc.Numero_Smlc,
                       TabNunCont.NumContServico_temp,
                       sc.ValorTot_Smlc,
                       sc.Frete_Smlc,
                       ValorDIfAliq,
                       ValorDesconto,
                       ValorTransporte,
                       sc.Usr_Smlc,
                       sc.Data_Smlc,
                       Cotacao.Descricao_cot,
                       Cotacao.Tipo_cot,
                       Empresa_Smlc,
                       Empresas.Desc_emp,
                       sc.ObraCot_Smlc,
                       o.descr_obr,
                       sc.Aprovada_Smlc,
                       TabAprovacoes.DtUltimaAprovacao,
					   Simulacoes.NumCond_Sml ")

            ' In the query text, PorcObra is this obra's ValorTot_Smlc divided by the sum over all
            ' obras of the quotation. Discount and transport totals are spread by that share and
            ' rounded to 2 decimals. For obras totalling 600 and 400 with a discount of 100, the
            ' first gets 60. ValorTotalCot is ValorTot_Smlc plus transport minus discount, and
            ' ValorTotalDifICMS adds ValorDIfAliq on top.
            Dim sqlFrom As String = From.ToString
            Dim ldProps As Collections.Specialized.ListDictionary = Nothing

            ' With no parameter dictionary, the text is run as a plain command, so all values must
            ' already be inside the SQL string.
            Return repoSimulacaoConf.LoadSqlRecordset(sqlFrom, ldProps, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Suggests a due date for a service payment process, starting from the current moment and
    ''' moved to a working day under the company's and obra's holiday rule.
    ''' </summary>
    Public Function RetornarDataVencimentoProcServico(empresa As Short, obra As String, usuario As String) As Date
        Dim dataSugestao As Date = Now
        Dim bllGerTipoVencimento As New GerTipoVencimento
        Dim tipoValidFeriado As Byte
        Dim bllGerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim valPermissao As New Comp.Seguranca.ValidadePermissao

        Try
            ' The holiday-validation type is read once and used by both branches.
            tipoValidFeriado = bllGerTipoVencimento.RetornarTipoValidaFeriado(empresa, obra)
            ' A user without change permission on FIDATAPROC gets the configured WNAntecipProc
            ' lead time added before the working-day adjustment. A user with that permission gets
            ' today's date adjusted with no lead time.
            If Not New GerPermissoes().UsuarioPossuiPermissao(usuario, empresa, obra, "FIDATAPROC", EnumPermissaoUAU.Alteracao).TemPermissao Then
                Dim wnAntecedenciaDiasVencto = bllGerConfiguracoesUAU.ConsultaConfigEmpresa(empresa, "WNAntecipProc", "")
                Dim numDias As Integer
                ' A blank setting means zero days. A non-numeric value makes CInt throw, and the
                ' exception is rethrown to the caller.
                If Trim(wnAntecedenciaDiasVencto) = "" Then
                    numDias = 0
                Else
                    numDias = CInt(wnAntecedenciaDiasVencto)
                End If
                ' With WNAntecipProc set to "3", the suggestion moves three days past now, and
                ' RetornaDataUtil then adjusts it using the same holiday type.
                dataSugestao = DateAdd("d", numDias, dataSugestao)
                dataSugestao = bllGerTipoVencimento.RetornaDataUtil(dataSugestao, tipoValidFeriado, empresa, obra, 0)
            Else
                dataSugestao = bllGerTipoVencimento.RetornaDataUtil(dataSugestao, tipoValidFeriado, empresa, obra, 0)
            End If

            ' Going through ToShortDateString and CDate drops the time of day, using the current
            ' culture's short date format in both directions.
            Return CDate(dataSugestao.ToShortDateString)

        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
