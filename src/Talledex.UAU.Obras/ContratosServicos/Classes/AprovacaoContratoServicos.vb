' Approves a services contract for one user and, when that approval completes the required count,
' copies the contract into its history tables and may also conclude it. The parameterized
' constructor stores the empresa, obra, contract, user, value, department, position and
' justification. It then loads the contract header, the next history number, and whether the
' approval count comes from a value range. AprovarContrato validates first and then calls
' ConfirmarAprovacaoContrato, which runs the approval rows, the history inserts and the optional
' conclusion inside one thread transaction. AprovarProcessoContrato is the entry point: it parses
' an 'observation|code' justification and builds a fresh, fully loaded instance to do this work.
Imports Talledex.UAU.Comp.MetodosGerais

Namespace ContratosServicos.Classes
    ''' <summary>
    ''' ComClass exposes the public members to COM clients. The public parameterless constructor is
    ''' enough to call AprovarProcessoContrato, because that method builds its own loaded instance.
    ''' </summary>
    <ComClass()>
    Public Class AprovacaoContratoServicos
        Dim _codEmpresa As Integer
        Dim _codObra As String
        Dim _codContrato As Integer

        Dim _usuario As String
        Dim _valorContrato As Double
        ''' <summary>
        ''' Next history number for the snapshot rows. It stays 1 when the contract has no history;
        ''' otherwise CarregarDadosContrato sets it to the last Num_conthist plus one, so a last
        ''' number of 3 gives 4. Every history insert in ConfirmarAprovacaoContrato uses this same
        ''' number.
        ''' </summary>
        Dim _ultimoHistAprov As Integer = 1

        ''' <summary>
        ''' Key passed to BuscarNumeroAprovacaoCadEmpresaObra to read the approval count configured
        ''' on the empresa/obra when no value range applies.
        ''' </summary>
        Private Const TipoAprovEmpContrato As String = "WstrAprovacaoContrato"

        Dim _codigoDepto As String
        Dim _codigoCargo As String

        ''' <summary>
        ''' Set once by CarregarConfigEmpPorFaixa in the constructor and never reset. When True,
        ''' GravarContratoAprovacao skips VerificarConfiguracaoAprovacaoContrato.
        ''' </summary>
        Dim _empresaConfigPorFaixa As Boolean = False 'se a empresa obra estiver configurada com aprovação por faixa de valores, entao seu valor deve ser True

        ''' <summary>
        ''' A value above zero turns on the out-of-sequence search in
        ''' PrepararListaDadosAprovacaoDoUsuario and the justification flag sent to validation.
        ''' AprovarProcessoContrato passes -1 when no justification was given.
        ''' </summary>
        Dim _codJustificativa As Integer
        Dim _obsJustificativa As String

        ''' <summary>
        ''' Other fields stay at their defaults (zero or Nothing). The approval flow needs the
        ''' parameterized constructor, which AprovarProcessoContrato creates itself.
        ''' </summary>
        Public Sub New()
            _contrato = New Repositorio.Contratos
        End Sub

        ''' <summary>
        ''' The user code is upper-cased here, so every lookup and every approval row written by
        ''' this instance uses the upper-case form.
        ''' </summary>
        Public Sub New(empresa As Integer, obra As String, contrato As Integer, codigoUsuario As String, valorContrato As Double, departamento As String, cargo As String, codJustificativa As Integer, obsJustificativa As String)
            _codEmpresa = empresa
            _codObra = obra
            _codContrato = contrato

            _usuario = codigoUsuario.ToUpper
            _valorContrato = valorContrato
            _codigoDepto = departamento
            _codigoCargo = cargo
            _codJustificativa = codJustificativa
            _obsJustificativa = obsJustificativa

            ' Both loads read empresa, contrato, obra and value, so they must follow the
            ' assignments above. CarregarDadosContrato also fills _contrato, which
            ' PrepararInfoContratoHist and ConfirmarAprovacaoContrato read later.
            CarregarDadosContrato()
            CarregarConfigEmpPorFaixa()
        End Sub

        Private Sub CarregarDadosContrato()
            Try
                'carrega dados cabeçalho do contrato
                Dim gerContratos As New Talledex.UAU.Comp.GerContratos
                ' Fills the backing field of the auto-implemented contrato property and replaces
                ' any header object created earlier.
                _contrato = gerContratos.ConsultarContratoPorChave(CShort(_codEmpresa), _codContrato)
                ' The last history row is queried twice: once to test for Nothing and once to read
                ' its number. With no history, _ultimoHistAprov keeps its initial 1.
                If Not IsNothing(gerContratos.ConsultarUltimoContratoHist(_codEmpresa, _codContrato)) Then
                    _ultimoHistAprov = gerContratos.ConsultarUltimoContratoHist(_codEmpresa, _codContrato).Num_conthist + 1
                End If

            Catch ex As Exception
                ' Rethrowing makes the constructor fail, so no half-loaded instance is returned to
                ' the caller.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Its backing field _contrato holds the header that supplies the history snapshot, the
        ''' decimal-place arguments for item history and the Situacao_cont check for conclusion.
        ''' </summary>
        Public Property contrato As Repositorio.Contratos

        ''' <summary>
        ''' Stops at the first result whose Sucesso is False. A validation failure never opens the
        ''' transaction, and the confirmation result is passed back as produced.
        ''' </summary>
        Public Function AprovarContrato() As Comp.ResultadoExecucao
            Dim resultado As New Comp.ResultadoExecucao
            Try
                'Aprovar contrato
                resultado = ValidarAprovar()
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                resultado = ConfirmarAprovacaoContrato()
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The approval rows, history snapshot and status change sit inside the transaction held by
        ''' the current thread. When ValidarUltimaAprovacaoContrato does not succeed, only the
        ''' approval rows from GravarContratoAprovacao are committed and no history is written.
        ''' </summary>
        Public Function ConfirmarAprovacaoContrato() As Talledex.UAU.Comp.ResultadoExecucao
            Dim resultado As New Comp.ResultadoExecucao
            Dim contratoHistInfo As New Repositorio.ContratosHistInfo
            Dim gerContrato As New Comp.GerContratos()
            Dim itemCotacaoServicos As New Comp.GerItensCotacaoServ()
            Dim dadosAprovContrato As New Talledex.UAU.Comp.DtoDadosAprovacaoContrato
            Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
            Try
                transactionMgr.BeginTransaction()

                'valida se usuario tem aprovação para o depto/cargo
                'armazenar aprovações que estão na coleção
                'validar qtde de aprovações do contrato
                resultado = GravarContratoAprovacao()
                ' Any failure here rolls back the rows GravarContratoAprovacao may already have
                ' written. This includes the one-approval-per-user rule and a count mismatch.
                If Not resultado.Sucesso Then
                    transactionMgr.RollbackTransaction()
                    Return resultado
                End If

                ''validar quando ultima aprovação, log de alterações no contrato
                ''todas as ultimas aprovações, altera status do contrato, insere ContratoHist, 
                ''atualiza ItensContServTemp e ItenContTemp
                ''ContratoPlHist e atualiza o contrato
                ''se finalizar contrato, atualizar...
                If gerContrato.ValidarUltimaAprovacaoContrato(CShort(_codEmpresa), _codObra, _codContrato, _valorContrato).Sucesso Then
                    ' Runs only when this approval completes the required count. Every snapshot
                    ' below uses _ultimoHistAprov, so items, plans, structure, suppliers,
                    ' approvals, discounts and readjustments all land under one history number.
                    contratoHistInfo = PrepararInfoContratoHist()
                    ' PrepararInfoContratoHist must run before this insert. It replaces empty
                    ' fields on _contrato and stamps the header row with today's date, the user
                    ' and the history number.
                    gerContrato.InserirContratoHist(contratoHistInfo)
                    gerContrato.AlterarStatusAditivoContrato(_codEmpresa, _codContrato)
                    itemCotacaoServicos.AlterarItensCotServTemp(_codEmpresa, _codContrato)
                    itemCotacaoServicos.AlterarItensCotTemp(_codEmpresa, _codContrato)
                    '*************************************************************
                    'itenscontrato temp para itenscontratohist ultimo histórico 
                    'insert into itenscontratoHist...
                    gerContrato.InserirItensContratoHist(_codEmpresa, _codContrato, _ultimoHistAprov, CInt(_contrato.CasaDecQtde_Cont), CInt(_contrato.CasaDecPreco_Cont))

                    'contratopl para contratoplhist último histórico
                    gerContrato.InserirContratoPlHist(_codEmpresa, _codContrato, _ultimoHistAprov)

                    'estruturacontrato para estruturacontratohist ultimo histórico
                    gerContrato.InserirEstruturaContratoHist(_codEmpresa, _codContrato, _ultimoHistAprov)

                    'fornecedores do contrato
                    gerContrato.InserirFornecContratoHistInfo(_codEmpresa, _codContrato, _ultimoHistAprov)
                    '*************************************************************

                    dadosAprovContrato.GravarAprovacaoContratoHistConformeAprovacaoContrato(_codEmpresa, _codContrato, _ultimoHistAprov)

                    '******tabelas de descontos e reajustes
                    gerContrato.PrepararInsercaoDescItensContratoHist(_codEmpresa, _codContrato, _ultimoHistAprov)
                    gerContrato.PrepararInsercaoReajusteContratoHist(_codEmpresa, _codContrato, _ultimoHistAprov)
                    gerContrato.PrepararInsercaoItensReajusteContratoHist(_codEmpresa, _codContrato, _ultimoHistAprov)
                    ' The status is written only after every history table is filled. The same
                    ' value is mirrored on the in-memory header once the conclusion step has
                    ' passed.
                    gerContrato.AtualizarStatusContrato(_codEmpresa, _codContrato, 1)
                    ' Conclusion runs only when the loaded header's Situacao_cont is 3 or 4; any
                    ' other situation just finishes the approval. A failed conclusion rolls back
                    ' the whole call, including the approval rows.
                    If New Byte() {3, 4}.Contains(_contrato.Situacao_cont) Then
                        resultado = GravarConclusao(CShort(_codEmpresa), _codObra, _codContrato)
                        If Not resultado.Sucesso Then
                            transactionMgr.RollbackTransaction()
                            Return resultado
                        End If
                    End If

                    ' Keeps the cached header in step with the status just written, for later
                    ' reads of the contrato property.
                    _contrato.GetInfoData.Status_cont = 1

                End If

                ' Reached both when this was the last approval and when more approvals are still
                ' required; Sucesso is True in both cases.
                transactionMgr.CommitTransaction()
                resultado.Sucesso = True
                Return resultado
            Catch ex As Exception
                ' Any exception, whether from this class or a called component, rolls back the
                ' thread transaction before it is rethrown.
                transactionMgr.RollbackTransaction()
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica as aprovações em aberto do usuário conforme
        ''' a configuração de aprovação da empresa e depósito.
        ''' Caso não haja pendencias de aprovação do usuário logado
        ''' irá associar departamento(s) configurados na empresa
        ''' assim habilitando a aprovação do contrato pelo usuário logado
        ''' </summary>
        ''' <returns>Lista de departamentos a serem aprovados pelo usuário logado</returns>
        ''' <remarks></remarks>
        Private Function PrepararListaDadosAprovacaoDoUsuario() As List(Of Comp.DtoDepartamento)
            ' The required count is the value-range count when that is non-zero; otherwise it is
            ' the empresa/obra count, raised to 1 when not positive. For example, a range count of
            ' 0 and a configured count of 0 give 1 required approval.
            Dim dadosAprovacaoContrato As New Comp.DtoAprovacao
            Dim dadosAprovacaoContratoModel As New Comp.DtoDadosAprovacaoContrato
            Dim NumAprovacaoPorFaixa As Integer
            Dim gerAprovacoes As New Talledex.UAU.Comp.GerAprovacao
            Dim NumAprovEmp As Integer
            Dim qtdeAprovContrato As Integer
            Dim aprovacoesFutur As New List(Of Comp.DtoDepartamento)
            Dim aprovacoesFuturFiltro As New List(Of Comp.DtoDepartamento)
            Dim numProcessoJustificativa As Integer
            Dim departamentoSemUsuario As New Comp.DtoDepartamento

            Try
                'Carrega quantidade de aprovaçoes necessárias para o contrato atual
                NumAprovacaoPorFaixa = gerAprovacoes.ConsultarNumeroDeAprovacaoPorFaixa(_codEmpresa, _codObra, _valorContrato, CType(0, Comp.EnTipoAprovacaoDepto))

                'Carrega quantidade de aprovaçoes configuradas para a empresa
                If NumAprovacaoPorFaixa = 0 Then
                    NumAprovEmp = gerAprovacoes.BuscarNumeroAprovacaoCadEmpresaObra(_codEmpresa, _codObra, TipoAprovEmpContrato, CType(0, Comp.EnTipoAprovacaoDepto))
                    If NumAprovEmp <= 0 Then
                        NumAprovEmp = 1
                    End If
                Else
                    NumAprovEmp = NumAprovacaoPorFaixa
                End If

                'Carrega quantidade de aprovaçoes ja feitas
                qtdeAprovContrato = dadosAprovacaoContratoModel.ConsultarAprovacaoContratoPorEmpresaEContrato(_codEmpresa, _codContrato).RowCount

                ' Only with a justification can the user record approvals out of sequence. Each
                ' returned entry counts as one more approval, and the loop stops when the count
                ' equals the requirement. With 3 required, 1 done and 3 entries returned, two are
                ' taken (1→2, 2→3). Because the stop test is an exact equality, a done count that
                ' already meets or exceeds the requirement lets every entry through.
                If _codJustificativa > 0 Then
                    'Busca possíveis aprovações fora de sequencia para o usuário logado
                    With dadosAprovacaoContratoModel
                        '### Campos que compõe o filtro para Aprovação o contrato ### CONFORME processoCadTemplateAprovGrv
                        .TipoDoProcesso = CByte(0)
                        .EstruturaAprovacao = CByte(0) 'Sequencial
                        .NumeroItemDaAprovacao = _codContrato
                        .CodigoDaEmpresa = CShort(_codEmpresa)
                        .UsuarioLogado = _usuario
                        .ValorContratoMaterialServico = _valorContrato
                        .CodigoDepartamento = _codigoDepto
                        .CodigoCargo = _codigoCargo
                        'obra contrato
                        If Not String.IsNullOrEmpty(_codObra) Then
                            .CodigoDaObra = _codObra
                        End If
                        If _codJustificativa > 0 Then
                            .ChaveJustificativaAprovacao = _codJustificativa
                        End If
                        'Busca possíveis aprovações fora de sequencia para o usuário logado
                        'apenas serão consideradas as que o departamento e cargo configuradas para o usuário estiverem na coleção aprovacoesFutur
                    End With
                    ' The filled DtoDadosAprovacaoContrato is passed as the DtoAprovacao-typed
                    ' filter argument.
                    dadosAprovacaoContrato = dadosAprovacaoContratoModel
                    aprovacoesFutur = gerAprovacoes.RetornarListaDadosAprovacaoForaSequenciaUsuario(dadosAprovacaoContrato)

                    ' One justification record is inserted and shared by every out-of-sequence
                    ' entry. Its text is the cleaned observation, a pipe, and the code, for
                    ' example 'Urgente|5'. With no entries nothing is inserted and
                    ' numProcessoJustificativa stays 0.
                    If aprovacoesFutur.Count > 0 Then
                        Dim strProcessoJustificativa As String = TrocarCaracteresEspeciais(_obsJustificativa) & "|" & _codJustificativa
                        numProcessoJustificativa = gerAprovacoes.InserirJustificativaAprovacao(strProcessoJustificativa, 0, _usuario)
                    End If

                    For Each aprovacaoFut As Comp.DtoDepartamento In aprovacoesFutur
                        aprovacaoFut.NumJustificativaAprov = numProcessoJustificativa
                        aprovacoesFuturFiltro.Add(aprovacaoFut)

                        qtdeAprovContrato += 1
                        If qtdeAprovContrato = NumAprovEmp Then  'uau-2620 4824 se a próxima aprovação é a última então sai do loop
                            Exit For
                        End If
                    Next
                End If

                'Caso não haja aprovação fora de sequencia para o usuario logado
                'Habilita  conforme configuração de departamento da empresa o depósito
                If qtdeAprovContrato < NumAprovEmp Then
                    ' Fallback entry for the user's own department and position, with no
                    ' justification. It is added only while the count is still below the
                    ' requirement. With no justification, 2 required and 0 done, this single entry
                    ' is the whole list.
                    departamentoSemUsuario.UsuarioAprovacao = _usuario
                    departamentoSemUsuario.CodigoDepartamento = _codigoDepto
                    departamentoSemUsuario.CodigoCargo = _codigoCargo
                    departamentoSemUsuario.NumJustificativaAprov = 0
                    aprovacoesFuturFiltro.Add(departamentoSemUsuario)
                End If

                ' Can be empty when the done count already reached the requirement and no
                ' out-of-sequence entries were found. GravarContratoAprovacao then writes no
                ' approval rows.
                Return aprovacoesFuturFiltro
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Preenche a model de ContratosHist
        ''' </summary>
        ''' <returns>Model de ContratosHist</returns>
        ''' <remarks></remarks>
        Public Function PrepararInfoContratoHist() As Repositorio.ContratosHistInfo
            ' The checks below write defaults into the _contrato header object itself. Later users
            ' of the contrato property therefore see empty strings and zeros where Nothing was
            ' loaded.
            Try
                Dim gerContratos As New Comp.GerContratos()
                Dim contratosHistInfo As New Repositorio.ContratosHistInfo()
                ' Total of readjustments for this contract, sent as the readjustment value of the
                ' history header.
                Dim vlrTotalReaj As Double = gerContratos.CalcularValorTotalReajContrato(_codEmpresa, _codObra, _codContrato)

                'objContratos.EstagioContrato_cont --> não utiliza mais esse campo (multiempresa)
                'objContratos.Tipo_Cont->acertar o carregar e setar com string.empty
                If String.IsNullOrEmpty(_contrato.Tipo_Cont) Then
                    _contrato.Tipo_Cont = String.Empty
                End If

                'objContratos.estagio_cont->acertar o carregar e setar com string.empty
                If String.IsNullOrEmpty(_contrato.Estagio_cont) Then
                    _contrato.Estagio_cont = String.Empty
                End If

                'objContratos.EmpPaga_cont->acertar o carregar e setar com zero
                If IsNothing(_contrato.EmpPaga_cont) Then
                    _contrato.EmpPaga_cont = 0
                End If

                'objContratos.EmpFatura_cont->acertar o carregar e setar com zero
                If IsNothing(_contrato.EmpFatura_cont) Then
                    _contrato.EmpFatura_cont = 0
                End If

                'objContratos.MotivoAlter_cont->acertar o carregar e setar com string.empty
                If String.IsNullOrEmpty(_contrato.MotivoAlter_cont) Then
                    _contrato.MotivoAlter_cont = String.Empty
                End If

                'objContratos.CarenciaBloqueioPrazo_cont->acertar o carregar e setar com zero
                If IsNothing(_contrato.CarenciaBloqueioPrazo_cont) Then
                    _contrato.CarenciaBloqueioPrazo_cont = 0
                End If

                'objContratos.DtAlter_cont
                'objContratos.Preco_cont
                'objContratos.ValReaj_Cont - total reajustes
                Dim DtAlteracao As Date
                ' Only the date part is kept, so the history alteration date carries no time of
                ' day.
                DtAlteracao = Now().Date

                ' Besides header fields, the row receives today's date, the logged user, the
                ' literal CByte(1), the shared history number and the readjustment total computed
                ' above.
                Return gerContratos.PreencherContratosHistInfo(
                _contrato.Empresa_cont, _contrato.Cod_cont, _contrato.Obra_cont, _contrato.CodPes_cont,
                _contrato.Objeto_cont,
                DtAlteracao,
                _contrato.DtInicio_cont, _contrato.DtFim_cont,
                _usuario,
                _contrato.Situacao_cont,
                _contrato.Tipo_Cont, _contrato.Estagio_cont,
                _contrato.Obs_cont, CByte(1),
                _contrato.CondPag_cont, _contrato.EndPag_cont, _contrato.CondEnt_cont,
                _contrato.TipoPgto_cont, _contrato.TipoEndPag_cont,
                _ultimoHistAprov,
                _contrato.TipoCont_cont, _contrato.EmpPaga_cont, _contrato.EmpFatura_cont,
                vlrTotalReaj, _contrato.TipoServMat_Cont,
                _contrato.CasaDecQtde_Cont, _contrato.CasaDecPreco_Cont,
                _contrato.MotivoAlter_cont,
                _contrato.CarenciaBloqueioPrazo_cont
                )
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Delegates entirely to ValidacoesContrato, and the returned result replaces the Sucesso =
        ''' True set first. The last argument is True only when a justification code above zero was
        ''' supplied.
        ''' </summary>
        Private Function ValidarAprovar() As Comp.ResultadoExecucao
            Dim resultado As New Comp.ResultadoExecucao()
            Dim validacoesContrato As New ValidacoesContrato()

            Try
                resultado.Sucesso = True
                resultado = validacoesContrato.ValidarAprovacaoContrato(_codEmpresa, _codContrato, _usuario, _codObra, _valorContrato, _codigoDepto, _codigoCargo, _codJustificativa > 0)

                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Approval rows are written before their count is verified. ConfirmarAprovacaoContrato
        ''' rolls them back if the verification fails.
        ''' </summary>
        Private Function GravarContratoAprovacao() As Comp.ResultadoExecucao
            Dim resultado As New Comp.ResultadoExecucao()
            Dim aprovacaoContrato As New Repositorio.AprovacaoContratoInfo
            Dim dadosAprovContrato As New Comp.DtoDadosAprovacaoContrato
            Dim gerContratos As New Comp.GerContratos
            Dim aprovacaoModel As New Repositorio.AprovacaoContrato
            Dim aprovSemUsuario As New List(Of Comp.DtoDepartamento)

            Try
                'valida se tem configuração a empresa para esta aprovação
                'buscar aprovação por usuário
                Dim aprovUsuario = gerContratos.ConsultarAprovacaoContratoPorUsuario(_codContrato, _codEmpresa, _usuario)
                ' Allows one approval per user per contract. An existing row returns only this
                ' message, before any row is written or any justification is inserted.
                If aprovUsuario.RowCount > 0 Then
                    resultado.Mensagem = "Só é possível uma aprovação por usuário."
                    Return resultado
                End If

                'Carrega lista de aprovação
                aprovSemUsuario = PrepararListaDadosAprovacaoDoUsuario()

                ' Writes one row per entry, all for the logged user, each with its own department,
                ' position and justification number. Now() is read per row, so timestamps can
                ' differ slightly.
                For Each aprov As Comp.DtoDepartamento In aprovSemUsuario
                    aprovacaoContrato = dadosAprovContrato.PreencherInfoAprovacaoContrato(_codEmpresa, _codContrato, _usuario, Now(), aprov.CodigoDepartamento, aprov.CodigoCargo, aprov.NumJustificativaAprov)
                    dadosAprovContrato.GravarAprovacaoContrato(aprovacaoContrato)
                Next

                ' Under value-range configuration the count check is skipped. Otherwise the stored
                ' approvals must match the empresa's configured number.
                If Not _empresaConfigPorFaixa Then
                    resultado = VerificarConfiguracaoAprovacaoContrato()
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If
                End If

                resultado.Sucesso = True
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Fills _codigoDepto and _codigoCargo from the user's first department/position row. When
        ''' the empresa validates by department and the contract returns a department-position key,
        ''' the rows are filtered on the coalesced 'depto-cargo' text and reloaded with AND. The
        ''' conjunction and operand are passed as raw enum values. With no row, both fields keep
        ''' their previous values.
        ''' </summary>
        Private Sub CarregarDepartamentoECargoUsuario(empresa As Integer, contrato As Integer, usuario As String)
            Dim usrLoteInfo As New Repositorio.UsrLot
            Dim gerenciadorUsuarios As New Comp.GerUsuarios
            Dim gerContratos As New Comp.GerContratos

            Try
                usrLoteInfo = gerenciadorUsuarios.ConsultarDepartamentosECargosPorUsuario(usuario)
                'basear na permissao por departamento (EMPRESA)
                If gerContratos.ValidacaoPorDepartamento(empresa) Then
                    Dim departamentoCargo As String
                    departamentoCargo = gerContratos.BuscarDepartamentosECargosAprovacaoContrato(empresa, contrato)
                    If Not departamentoCargo = "" Then
                        usrLoteInfo.Query.AddWhereParemeter(CType(1, DAL.WhereParameter.Conj), "coalesce(UsrLot.Depto_ul, '') + '-' + coalesce(UsrLot.Cargo_ul,'')", SqlDbType.Int, CType(13, DAL.WhereParameter.Operand), departamentoCargo)
                        usrLoteInfo.Query.Load("AND")
                    End If
                End If

                If Not usrLoteInfo.DefaultView.EOF Then
                    'pega o departamento do usuario
                    _codigoDepto = usrLoteInfo.DefaultView.Fields("codDepto").Value
                    ' Appending an empty string turns a Nothing or DBNull position into an empty
                    ' string; the department is assigned as read.
                    _codigoCargo = usrLoteInfo.DefaultView.Fields("codCargo").Value & ""
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Uses the same range query as PrepararListaDadosAprovacaoDoUsuario with the same inputs.
        ''' A positive count marks the empresa/obra as range-configured for this contract value.
        ''' </summary>
        Private Sub CarregarConfigEmpPorFaixa()
            Dim gerAprovacoes As New Talledex.UAU.Comp.GerAprovacao
            Try
                Dim NumAprovacaoPorFaixa As Integer
                'Carrega quantidade de aprovaçoes necessárias para o contrato atual
                NumAprovacaoPorFaixa = gerAprovacoes.ConsultarNumeroDeAprovacaoPorFaixa(_codEmpresa, _codObra, _valorContrato, CType(0, Comp.EnTipoAprovacaoDepto))
                If NumAprovacaoPorFaixa > 0 Then
                    _empresaConfigPorFaixa = True
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Any failure from ValidarNumeroAprovacoesContrato has its message replaced by a fixed
        ''' text. A success is returned with Sucesso True.
        ''' </summary>
        Private Function VerificarConfiguracaoAprovacaoContrato() As Comp.ResultadoExecucao
            Dim resultado As New Comp.ResultadoExecucao
            Dim gerContratos As New Comp.GerContratos()
            Try
                resultado = gerContratos.ValidarNumeroAprovacoesContrato(CShort(_codEmpresa), _codObra, _codContrato)

                If Not resultado.Sucesso Then
                    resultado.Mensagem = "Não foi possível concluir a aprovação do contrato, pois o número de aprovações não confere com a configuração da empresa. Tente aprovar o contrato novamente, e caso persista, entre em contato com o Suporte UAU!."
                    resultado.Sucesso = False
                    Return resultado
                End If

                resultado.Sucesso = True
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Parses the justification as 'observation|code': 'Sem verba|7' gives observation 'Sem
        ''' verba' and code 7. Fewer than two parts leave code -1 and an empty observation. Extra
        ''' parts are ignored, so an observation containing a pipe is cut there. The code is
        ''' converted implicitly, so non-numeric text throws InvalidCastException. The work runs on
        ''' a new instance, not on this one.
        ''' </summary>
        Public Function AprovarProcessoContrato(login As String, empresa As Integer, obra As String, contrato As Integer, valor As Double, departamento As String, cargo As String, justificativa As String) As Comp.ResultadoExecucao
            Try
                Dim resultadoExec As New Comp.ResultadoExecucao
                Dim obsJustificativa As String = ""
                Dim codJustificativa As Integer = -1

                ' Nothing and whitespace-only values both count as no justification. AndAlso keeps
                ' Trim from running on Nothing.
                If Not IsNothing(justificativa) AndAlso Not String.IsNullOrEmpty(justificativa.Trim) Then

                    Dim jsonJustificativa As String() = justificativa.Split(CChar("|"))

                    If jsonJustificativa.Length >= 2 Then
                        obsJustificativa = jsonJustificativa(0)
                        codJustificativa = jsonJustificativa(1)
                    End If
                End If

                Dim servicosaprovacaoContrato As New AprovacaoContratoServicos(empresa, obra, contrato, login.ToUpper, valor, departamento, cargo, codJustificativa, obsJustificativa)
                resultadoExec = servicosaprovacaoContrato.AprovarContrato()

                Return resultadoExec
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Concludes the contract in two stages. First it resets contracted quantities to the
        ''' quantities actually followed up and redistributes linked values. Then it checks that
        ''' values, advances, process and material links still agree. A failed check returns only a
        ''' message; updates already executed in this method are not undone here. Sucesso is True
        ''' only when the final message is empty.
        ''' </summary>
        Public Function GravarConclusao(empresa As Short, obra As String, contrato As Integer) As Talledex.UAU.Comp.ResultadoExecucao
            Dim resultadoExec As New Comp.ResultadoExecucao()
            Dim rs, rsSI As UAUADODB.Recordset
            Dim listSqlUpdate As New List(Of String)
            Dim strSql As String
            Dim qtdeTotVinc, saldoVinc, saldoAprov As Double
            Dim msgImpedimentoProc As String = ""
            Dim resultValidaProc As Boolean
            Dim gerMedicao As New Comp.GerMedicao
            Dim medContrato As New MedicaoContrato
            Dim gerContrato As New Comp.GerContratos
            Dim contratoModel As New Repositorio.Contratos

            Try
                ' One row per contract item with its followed-up quantity. Each AcompExecContrato
                ' row adds Qtde_aec × Porc_aec / 100, and an item with none gets 0. For example,
                ' rows of 10 at 50% and 4 at 100% give 5 + 4 = 9.
                strSql = "SELECT Item_itens, Serv_Itens, Qtde_itens, Preco_itens, COALESCE(SUM((Qtde_aec * Porc_aec) / 100),0) AS QtdeAcomp " &
                            "FROM ItensContrato LEFT OUTER JOIN AcompExecContrato ON Empresa_itens = Empresa_aec AND Contrato_itens = Contrato_aec AND Item_itens = Item_aec " &
                            "WHERE Empresa_itens = " & empresa & " AND Contrato_itens = " & contrato & " " &
                            "GROUP BY Item_itens, Serv_itens, Qtde_itens, Preco_itens"

                rs = contratoModel.LoadSqlRecordset(strSql)

                'Verifica se Contrato possui Plano Semanal
                strSql = " SELECT NULL" &
                        "     FROM ItensContSi" &
                        "     WHERE ItensContSi.Empresa_itsi = " & empresa &
                        "       AND ItensContSi.contrato_itsi = " & contrato

                ' Only whether any row exists matters; rsSI is reused for the link query right
                ' after.
                rsSI = contratoModel.LoadSqlRecordset(strSql)

                Dim possuiSI As Boolean
                possuiSI = Not rsSI.EOF

                'vincular itens do servico no item do material
                strSql = MobileIntegration.Utilitarios.UAUObras.RetornaSQLContratoVincPorItemIncos(empresa, "", contrato)

                ' Linked rows per item, supplying the SaldoSIItem, TotalSIsApMaisAdContSI,
                ' Total_itsi and key columns read in the loop below.
                rsSI = contratoModel.LoadSqlRecordset(strSql)

                While Not rs.EOF
                    ' Sets each structure line of this item to its own followed-up quantity,
                    ' grouped by sequence and item code, using the same formula as the item total.
                    strSql = "UPDATE EstruturaContrato SET EstruturaContrato.Qtde_est = Tab.QtdeAcomp" &
                             " FROM EstruturaContrato INNER JOIN (" &
                             " SELECT Sequencia_est, CodItem_est, COALESCE(SUM((Qtde_aec * Porc_aec) / 100),0) AS QtdeAcomp" &
                             " FROM EstruturaContrato LEFT OUTER JOIN AcompExecContrato ON Empresa_est = Empresa_aec AND Contrato_est = Contrato_aec AND Item_est = Item_aec AND CodItem_est = CodItem_aec AND Sequencia_est = Sequencia_aec" &
                             " WHERE Empresa_Est = " & empresa & " AND Contrato_Est = " & contrato & " AND Item_Est = " & rs("Item_Itens").Value &
                             " GROUP BY Sequencia_est, CodItem_est" &
                             ") as Tab ON EstruturaContrato.Sequencia_est = Tab.Sequencia_est AND EstruturaContrato.CodItem_est = Tab.CodItem_est" &
                             " WHERE Empresa_Est = " & empresa & " AND Contrato_Est = " & contrato & " AND Item_Est = " & rs("Item_Itens").Value
                    listSqlUpdate.Add(strSql)

                    ' Str always uses a period as the decimal separator, whatever the culture, so
                    ' the number is valid SQL numeric text.
                    strSql = "UPDATE ItensContrato SET Qtde_Itens = " & Str(Dbl(rs("QtdeAcomp").Value)) &
                             " FROM ItensContrato" &
                             " WHERE Empresa_itens = " & empresa &
                             " AND Contrato_itens = " & contrato &
                             " AND Item_Itens = " & rs("Item_Itens").Value
                    listSqlUpdate.Add(strSql)

                    ' The list holds only this item's two statements, because it is cleared at the
                    ' end of each pass.
                    For Each sqlUpdate In listSqlUpdate
                        contratoModel.ExecuteSql(sqlUpdate)
                    Next

                    ' Recalcula medição valor do contrato cfme quantidades acompanhadas
                    Call gerMedicao.RecalcularSaldoMedicao_Itens(empresa, contrato, True, 0, "ItensMedicao", rs("Serv_Itens").Value, rs("Item_Itens").Value)

                    ' Redistributes SI values per item. The first pass sums the item's positive
                    ' SaldoSIItem and all of its TotalSIsApMaisAdContSI. The second pass shares
                    ' the approved balance among the item's SI rows.
                    If possuiSI Then
                        Dim totSaldosSIAItem As Double = 0
                        Dim totValSInaoApAItem As Double = 0

                        If rsSI.RecordCount <> 0 Then
                            rsSI.MoveFirst()
                            While Not rsSI.EOF
                                If rsSI.Fields("Item_Itsi").Value = rs.Fields("Item_itens").Value Then
                                    If Dec(rsSI.Fields("SaldoSIItem").Value) > 0 Then
                                        totSaldosSIAItem += Convert.ToDouble(Dec(rsSI.Fields("SaldoSIItem").Value))
                                    End If

                                    totValSInaoApAItem += Convert.ToDouble(Dec(rsSI.Fields("TotalSIsApMaisAdContSI").Value))
                                End If

                                rsSI.MoveNext()
                            End While

                            'calcula valvinculado
                            qtdeTotVinc = medContrato.CalculaValorMedido(contrato,, empresa,, True, 0,, False, rs.Fields("Item_itens").Value)
                            saldoVinc = medContrato.CalculaSaldoReajustado(contrato, "", False, False, "#itenscontmnt", empresa, True, rs.Fields("Item_itens").Value)

                            saldoVinc += qtdeTotVinc

                            ' saldoAprov is measured value plus readjusted balance, minus the
                            ' total already applied. For example, measured 60, balance 50 and
                            ' applied 10 give 100.
                            saldoAprov = saldoVinc - totValSInaoApAItem
                            Dim limPorc As Double
                            Dim saldoDif As Double = 0
                            Dim vlrSaldoVinc As Double
                            Dim totSIsApMaisAdContSI As Double

                            rsSI.MoveFirst()
                            While Not rsSI.EOF
                                If rsSI.Fields("Item_Itsi").Value = rs.Fields("Item_itens").Value Then

                                    'calcula % saldo contrato
                                    If saldoAprov > 0 AndAlso totSaldosSIAItem <> 0 Then
                                        ' Each row's share is its SaldoSIItem over the item's
                                        ' positive total. When saldoAprov is not positive or that
                                        ' total is zero, the share is 1, so every matching row
                                        ' receives the full saldoAprov.
                                        limPorc = rsSI("SaldoSIItem").Value / totSaldosSIAItem
                                    Else
                                        limPorc = 1
                                    End If

                                    vlrSaldoVinc = Round((saldoAprov * limPorc), 2, MidpointRounding.AwayFromZero)

                                    ' The rounding remainder accumulates across the item's rows
                                    ' and is added to its last row. With saldoAprov 100 over three
                                    ' equal balances, each row gets 33.33 and the last gets an
                                    ' extra 0.01.
                                    saldoDif += (saldoAprov * limPorc) - vlrSaldoVinc

                                    totSIsApMaisAdContSI = Round((rsSI("TotalSIsApMaisAdContSI").Value + vlrSaldoVinc), 2, MidpointRounding.AwayFromZero)

                                    'UAU-2062
                                    rsSI.MoveNext
                                    ' Peeks one row ahead to detect the item's last SI row,
                                    ' meaning the next row belongs to another item or the set has
                                    ' ended, then steps back. This relies on one item's rows being
                                    ' adjacent in the link query.
                                    If Not rsSI.EOF Then
                                        If rsSI("Item_Itsi").Value <> rs("Item_itens").Value Then
                                            totSIsApMaisAdContSI = Round(totSIsApMaisAdContSI + saldoDif, 2, MidpointRounding.AwayFromZero)
                                        End If
                                    Else
                                        totSIsApMaisAdContSI = Round(totSIsApMaisAdContSI + saldoDif, 2, MidpointRounding.AwayFromZero)
                                    End If
                                    ' Returns to the current row, so the updates below read its
                                    ' values and the MoveNext at the end of the loop advances
                                    ' correctly.
                                    rsSI.MovePrevious()

                                    'abate do SI e soma no Itens Apurados
                                    strSql = "UPDATE ContratoPL SET ValorVinc_ContPl = ValorVinc_ContPl - " & Str(rsSI("Total_itsi").Value - totSIsApMaisAdContSI) &
                                             " WHERE empresa_contpl = " & empresa &
                                             " AND codcont_contpl = " & rsSI("contrato_itsi").Value &
                                             " AND serv_contpl = '" & TextoLiteralSql(rsSI("serv_itsi").Value) & "'" &
                                             " AND ins_contpl = '" & TextoLiteralSql(rsSI("ins_itsi").Value) & "'" &
                                             " AND item_contpl = '" & TextoLiteralSql(rsSI("itempl_itsi").Value) & "'" &
                                             " AND produto_contpl = " & rsSI("produto_itsi").Value &
                                             " AND contrato_contpl = " & rsSI("ContratoPL_ItSi").Value
                                    ' ValorVinc_ContPl is lowered by the old Total_itsi minus the
                                    ' new total, both read before ItensContSi changes. For
                                    ' example, old 120 and new 100 lower it by 20.
                                    contratoModel.ExecuteSql(strSql)

                                    'abate do SI
                                    strSql = " UPDATE ItensContSi SET ItensContSi.Total_itsi = " & Str(totSIsApMaisAdContSI) & _
                                             " FROM ItensContSi " & _
                                             " WHERE ItensContSi.Empresa_itsi = " & empresa & _
                                             "    AND ItensContSi.contrato_itsi = " & rsSI("Contrato_itsi").Value & _
                                             "    AND ItensContSi.Item_itsi = '" & TextoLiteralSql(rsSI("Item_itsi").Value) & "'" & _
                                             "    AND ItensContSi.obra_itsi = '" & TextoLiteralSql(rsSI("Obra_itsi").Value) & "'" & _
                                             "    AND ItensContSi.Ins_Itsi = '" & TextoLiteralSql(rsSI("Ins_itsi").Value) & "'" & _
                                             "    AND ItensContSi.serv_itsi = '" & TextoLiteralSql(rsSI("Serv_itsi").Value) & "'" & _
                                             "    AND ItensContSi.produto_itsi = " & rsSI("Produto_itsi").Value & _
                                             "    AND ItensContSi.contratopl_itsi = " & rsSI("ContratoPl_itsi").Value & _
                                             "    AND ItensContSi.ItemPl_ItSi = '" & TextoLiteralSql(rsSI("ItemPl_itsi").Value) & "'"
                                    ' The SI row's Total_itsi then takes the new total, keyed by
                                    ' the columns of the same recordset row.
                                    contratoModel.ExecuteSql(strSql)
                                End If
                                rsSI.MoveNext()
                            End While
                        End If
                    End If

                    ' Cleared so the next item's pass executes only its own structure and item
                    ' updates.
                    listSqlUpdate.Clear()

                    rs.MoveNext()
                End While

                ' After all items, each SI row's percentage becomes Total_itsi divided by its
                ' matching ContratoPl linked value, or 0 when Total_itsi is 0.
                If possuiSI Then
                    'atualiza o % baseado no novo Total Apurado
                    strSql = " UPDATE ItensContSi" &
                             " SET ItensContSi.Porc_itsi = (CASE" &
                             " WHEN ItensContSi.Total_itsi = 0 THEN " &
                             " 0" &
                             "       ELSE (" &
                             "            ItensContSi.Total_itsi / (SELECT ValorVinc_ContPl" &
                             "                 FROM ContratoPl" &
                             "                 WHERE empresa_contpl = ItensContSi.Empresa_itsi" &
                             "                   AND codcont_contpl = ItensContSi.contrato_itsi" &
                             "                   AND obra_contpl = ItensContSi.obra_itsi" &
                             "                   AND ins_contpl = ItensContSi.Ins_Itsi" &
                             "                   AND serv_contpl = ItensContSi.serv_itsi" &
                             "                   AND produto_contpl = ItensContSi.produto_itsi" &
                             "                   AND contrato_contpl = ItensContSi.contratopl_itsi" &
                             "                   AND Item_ContPL = ItensContSi.ItemPl_Itsi ) ) "

                    strSql &= " END )" &
                             " FROM ItensContSi " &
                             " WHERE ItensContSi.Empresa_itsi = " & empresa &
                             "    AND ItensContSi.contrato_itsi = " & contrato
                    contratoModel.ExecuteSql(strSql)
                End If

                strSql = "SELECT Count(*) as Qtde From ContratoPl  " &
                         "Where empresa_contpl = " & empresa & " And codcont_contpl = " & contrato
                rs = contratoModel.LoadSqlRecordset(strSql)
                ' Runs only for contracts with plan rows and no SI rows. The difference is
                ' measured value plus readjusted balance, minus the value already linked. A
                ' negative difference shrinks linked values, a positive one blocks conclusion, and
                ' zero passes.
                If Dbl(rs("Qtde").Value) > 0 And Not possuiSI Then
                    Dim valorResidualAprovados As Double
                    Dim qtdeFaltanteValAprov As Double
                    Dim outrasParcelasMedicao As Double
                    Dim valorResidualDestaMedicao As Double
                    Dim atualResidual As Double

                    valorResidualAprovados = Round(medContrato.CalculaValorMedido(contrato, False, empresa,, False, 0, 0, False) + medContrato.CalculaSaldoReajustado(contrato, "", False, False, "#itenscontmnt", empresa), 2, MidpointRounding.AwayFromZero)

                    outrasParcelasMedicao = Round(medContrato.RetornarVlrVincContrato(contrato, , , "#adiantcontrato", "#itensvinculo", empresa, , True), 2, MidpointRounding.AwayFromZero)

                    qtdeFaltanteValAprov = valorResidualAprovados - outrasParcelasMedicao

                    If qtdeFaltanteValAprov < 0 Then
                        strSql = "SELECT ContratoPl.* From ContratoPl  " &
                                     "Where empresa_contpl = " & empresa & " And codcont_contpl = " & contrato &
                                     " And Cast((ValorVinc_ContPl - ValorAprov_ContPl) as Numeric(18, 2)) > 0"
                        rs = contratoModel.LoadSqlRecordset(strSql)

                        If Not rs.EOF Then
                            Dim porcaDiminuir As Double
                            Dim diff As Double

                            ' The excess is spread over rows whose linked-minus-approved residual
                            ' is positive, in proportion to that residual. For example, an excess
                            ' of 30 over residuals of 50 and 100 gives a factor of 0.2, so 10 and
                            ' 20 are removed.
                            diff = Math.Abs(qtdeFaltanteValAprov)
                            atualResidual = 0
                            While Not rs.EOF
                                atualResidual = atualResidual + Round(Dbl(rs("ValorVinc_ContPl").Value) - Dbl(rs("ValorAprov_ContPl").Value), 2, MidpointRounding.AwayFromZero)
                                rs.MoveNext()
                            End While
                            porcaDiminuir = diff / atualResidual

                            rs.MoveFirst()
                            valorResidualDestaMedicao = 0
                            atualResidual = 0

                            While Not rs.EOF
                                valorResidualDestaMedicao = Round(Dbl(rs("ValorVinc_ContPl").Value) - Dbl(rs("ValorAprov_ContPl").Value), 2, MidpointRounding.AwayFromZero)
                                valorResidualDestaMedicao = Round(valorResidualDestaMedicao * porcaDiminuir, 2, MidpointRounding.AwayFromZero)
                                atualResidual += valorResidualDestaMedicao

                                ' The last row absorbs the rounding remainder. An excess of 10
                                ' over three residuals of 1 gives 3.33, 3.33, then 3.33 + (10 -
                                ' 9.99) = 3.34.
                                If rs.AbsolutePosition = rs.RecordCount Then
                                    valorResidualDestaMedicao = Round(valorResidualDestaMedicao + (diff - atualResidual), 2, MidpointRounding.AwayFromZero)
                                End If

                                strSql = "UPDATE ContratoPL SET ValorVinc_ContPl = ValorVinc_ContPl - " & Str(valorResidualDestaMedicao) &
                                            " WHERE empresa_contpl = " & empresa &
                                            " AND codcont_contpl = " & rs("codcont_contpl").Value &
                                            " AND serv_contpl = '" & TextoLiteralSql(rs("serv_contpl").Value) & "'" &
                                            " AND ins_contpl = '" & TextoLiteralSql(rs("ins_contpl").Value) & "'" &
                                            " AND item_contpl = '" & TextoLiteralSql(rs("item_contpl").Value) & "'" &
                                            " AND produto_contpl = " & rs("produto_contpl").Value &
                                            " AND contrato_contpl = " & rs("contrato_contpl").Value
                                contratoModel.ExecuteSql(strSql)

                                rs.MoveNext()
                            End While
                        End If
                    ElseIf qtdeFaltanteValAprov > 0 Then
                        ' A positive difference means value still has to be linked. The message
                        ' shows both totals and returns without touching ContratoPl here.
                        resultadoExec.Mensagem = "Não foi possível concluir o contrato." & vbCrLf & vbCrLf &
                                                        "Valor vinculado: " & valorResidualAprovados.ToString("N2") & vbCrLf &
                                                        "Valor aprovado: " & outrasParcelasMedicao.ToString("N2") & vbCrLf &
                                                        "Diferença: " & qtdeFaltanteValAprov.ToString("N2") & vbCrLf & vbCrLf &
                                                        "Vincule os valores restantes e tente novamente!"
                        Return resultadoExec
                    End If
                End If

                ''Verifica se o contrato pode ser concluído baseado no saldo do Adiantamento
                If Not medContrato.TestaAdiantamento(empresa, contrato, 0, False, obra, 0, False, 0, "") Then
                    ' Conclusion is refused when TestaAdiantamento reports that the remaining
                    ' balance would not cover outstanding advances.
                    resultadoExec.Mensagem = "Não é possível concluir o contrato, pois com a conclusão, não haverá saldo suficiente para os saldos de adiantamentos que ainda restam!" & vbCrLf & vbCrLf & "Para continuar, é necessário vincular os saldos de adiantamentos nas medições!"

                    Return resultadoExec
                End If

                ''Verifica se pode concluir o contrato baseado no processo
                Dim validacoesContrato As New ValidacoesContrato
                ' The impediment text comes back through msgImpedimentoProc. A False result with
                ' an empty message does not block conclusion.
                resultValidaProc = validacoesContrato.ValidaProcPagamentoMedicaoEContrato(1, empresa, obra, contrato, 0, 0, 0, 0, msgImpedimentoProc)
                If Not resultValidaProc AndAlso msgImpedimentoProc <> "" Then
                    resultadoExec.Mensagem = msgImpedimentoProc
                    Return resultadoExec
                End If

                ' The consistency check is pointed at the permanent item and link tables through
                ' the TabelaTemp properties.
                gerContrato.TabelaTempVinculoEntreItens = "ItensContratoVinculo"
                gerContrato.TabelaTempItensContrato = "ItensContrato"
                resultadoExec = gerContrato.ValidarConsistenciaVinculoItemMaterial(empresa, contrato)
                If Not resultadoExec.Sucesso Then
                    ' Any failure message from the consistency check is replaced by this fixed
                    ' text.
                    resultadoExec.Mensagem = "Esta diferença ocorreu durante a conclusão do contrato e pode exigir ajuste na medição dos itens de materiais ou serviços."
                    Return resultadoExec
                End If
                ' Success depends only on the message being empty, so any message left by the
                ' consistency check counts as failure.
                resultadoExec.Sucesso = resultadoExec.Mensagem.Trim() = ""
                Return resultadoExec
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Nothing or DBNull concatenated with an empty string becomes an empty string. Each single
        ''' quote is doubled, so d'agua becomes d''agua inside a quoted SQL literal.
        ''' </summary>
        Private Function TextoLiteralSql(valor As Object) As String
            Return CStr(valor & "").Replace("'", "''")
        End Function

    End Class
End Namespace
