' Validates a prospect and its sub-records before they are saved: physical-person details,
' addresses, interests and interest products. Each method returns an empty string when every rule
' passes, or the message of the first rule that fails. A referenced code is looked up through
' another component or repository, and a lookup with no rows is reported as "not registered".
' Checks run in a fixed order and stop at the first failure, so that order decides which message
' the caller sees. Exceptions are rethrown with a bare Throw, which keeps their stack trace.
' ValidaGravacaoDadosProspectEnderecoComercial hands one kind of commercial address on to
' ValidaGravacaoDadosProspectEndereco.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.Infra.WcfHelpers
Imports Talledex.UAU.Interfaces.Infra

Partial Public Class GerProspect

#Region "Validações Gravações"

    ''' <summary>
    ''' Efetua a validação de todos os campos necessários para a gravação do prospect
    ''' </summary>
    ''' <param name="prospectInfo"></param>
    ''' <param name="permitirResponsavelSemEstrutura"></param>
    ''' <remarks>Nome anterior "ValidaDadosProspectPessoa"</remarks>
    Function ValidaGravacaoDadosProspect(prospectInfo As ProspectInfo, Optional permitirResponsavelSemEstrutura As Boolean = False) As String

        ' Stays empty unless a rule fails, so the final Return hands back an empty string, which
        ' callers read as success.
        Dim mensagem As String = String.Empty
        Dim pessoasComp As New GerPessoas
        Dim LocalAtendimentoComp As New GerLocalAtendimento
        Dim codPessoa As Integer
        ' When editing, this is replaced by the stored record. That record must be kept until the
        ' CPF/CNPJ change check near the end, which compares against it and reads its person code.
        Dim tProspect As New Repositorio.Prospect
        Dim tPessoa As New Repositorio.Pessoas
        Dim mailComp As New GerMailInterno
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU

        Try

            ' A Num_ppt above zero marks an edit of an existing prospect. Zero or a negative
            ' number is treated as a new prospect and skips both this lookup and the final
            ' CPF/CNPJ change block.
            If prospectInfo.Num_ppt > 0 Then
                tProspect = ConsultarProspectPorChave(prospectInfo.Num_ppt)

                If tProspect.DefaultView.RecordCount < 1 Then
                    mensagem = "O prospect de número [" & prospectInfo.Num_ppt & "] não está cadastrado."
                    Return mensagem
                End If

            End If

            'RITM0078790 - Não pode ser gravado sem fazer parte de uma estrutura de comissão
            If Not prospectInfo.IsColumnNull(prospectInfo.ColumnNames.CodPesRespons_ppt) Then

                ' Existence is checked first, so the hierarchy lookup below only runs for a
                ' registered person.
                If pessoasComp.ConsultarPessoasPorChave(prospectInfo.CodPesRespons_ppt).DefaultView.RecordCount < 1 Then
                    mensagem = "O código [" & prospectInfo.CodPesRespons_ppt & "] da pessoa informada como responsável não está cadastrado."
                    Return mensagem
                End If

                ' Callers can pass permitirResponsavelSemEstrutura = True to accept a responsible
                ' person with no commission hierarchy; the person must still exist.
                If Not permitirResponsavelSemEstrutura Then
                    If ConsultarHierarquiaPorCodigoPes(prospectInfo.CodPesRespons_ppt).DefaultView.RecordCount < 1 Then
                        mensagem = "O responsável informado [" & prospectInfo.CodPesRespons_ppt & "] não faz parte de nenhuma estrutura de comissão."
                        Return mensagem
                    End If
                End If

            End If

            If Not prospectInfo.IsColumnNull(prospectInfo.ColumnNames.CodPes_ppt) Then

                If pessoasComp.ConsultarPessoasPorChave(prospectInfo.CodPes_ppt).DefaultView.RecordCount < 1 Then
                    mensagem = "O código [" & prospectInfo.CodPes_ppt & "] da pessoa vinculada ao prospect não está cadastrado."
                    Return mensagem
                End If

                ' The result is read as the number of the prospect that already holds this person,
                ' and -1 is treated as no such prospect.
                codPessoa = RetornaCodProspectPorCodPessoa(prospectInfo.CodPes_ppt)

                ' Example: person 7 is already linked to prospect 15. Saving prospect 15 compares
                ' 15 with 15 and passes. Saving a new prospect (Num_ppt 0) compares 15 with 0 and
                ' is rejected.
                If codPessoa <> -1 Then
                    'Codigo da pessoa informada esta vinculada a outro prospect
                    If codPessoa <> prospectInfo.Num_ppt Then
                        mensagem = "O código [" & prospectInfo.CodPes_ppt & "] da pessoa informada está vinculado a outro prospect."
                        Return mensagem
                    End If
                End If
            End If

            ' Redmine 82751
            If Not String.IsNullOrEmpty(prospectInfo.CPF_ppt) Then

                ' Tipo_ppt 0 validates the document as type 0 and shows the CPF message. Any other
                ' value, e.g. 1 or 2, validates it as type 1 and shows the CNPJ message.
                If ValidaCPF_CNPJ(prospectInfo.CPF_ppt, CByte(IIf(prospectInfo.Tipo_ppt = 0, 0, 1))) = False Then

                    If prospectInfo.Tipo_ppt = 0 Then
                        mensagem = "CPF inválido."

                    Else
                        mensagem = "CNPJ inválido."

                    End If

                    Return mensagem

                End If

                ' A null person link is sent as 0, so the duplicate search still runs for
                ' prospects without a linked person.
                Dim codigoPessoa = If(prospectInfo.IsColumnNull(prospectInfo.ColumnNames.CodPes_ppt), 0, prospectInfo.CodPes_ppt)

                ' Only these two duplicate outcomes fail. Any other result from
                ' ValidarCPFCNPJProspect lets validation continue.
                Select Case ValidarCPFCNPJProspect(prospectInfo.Num_ppt, prospectInfo.CPF_ppt, codigoPessoa)
                    Case EnumCPFCNPJProspect.OutroProspect
                        mensagem = "Há prospect cadastrado com este CPF/CNPJ !"
                        Return mensagem
                    Case EnumCPFCNPJProspect.OutraPessoa
                        mensagem = "Há cliente cadastrado com este CPF/CNPJ !"
                        Return mensagem
                End Select

            End If

            ' Unlike the optional references below, the communication channel has no null guard,
            ' so it is always looked up and must exist.
            If ConsultarCanalDeComunicacaoPorChave(prospectInfo.NumCcm_ppt).DefaultView.RecordCount < 1 Then
                mensagem = "O código do canal de comunicação [" & prospectInfo.NumCcm_ppt & "] não está cadastrado."
                Return mensagem
            End If

            ' AndAlso short-circuits, so the lookup runs only when the column holds a value and a
            ' null reference is accepted. The next optional checks follow the same pattern.
            If Not prospectInfo.IsColumnNull(prospectInfo.ColumnNames.CodDvg_ppt) AndAlso ConsultarVeiculoDeDivulgacaoPorChave(prospectInfo.CodDvg_ppt).DefaultView.RecordCount < 1 Then
                mensagem = "O código do veículo de divulgação [" & prospectInfo.CodDvg_ppt & "] não está cadastrado."
                Return mensagem
            End If

            If Not prospectInfo.IsColumnNull(prospectInfo.ColumnNames.NumLca_ppt) AndAlso LocalAtendimentoComp.ConsultarLocalAtendimentoPorChave(prospectInfo.NumLca_ppt).DefaultView.RecordCount < 1 Then
                mensagem = "O código do local de atendimento [" & prospectInfo.NumLca_ppt & "] não está cadastrado."
                Return mensagem
            End If

            'Validação referente ao E-mail
            If Not prospectInfo.IsColumnNull(prospectInfo.ColumnNames.Email_ppt) AndAlso mailComp.ValidaEmail(prospectInfo.Email_ppt).Sucesso = False Then
                mensagem = "O e-mail [" & prospectInfo.Email_ppt & "] inválido!"
                Return mensagem
            End If

            'Redmine #101874 alterar o CPF/CNPJ depois que a pessoa foi cadastrada
            If prospectInfo.Num_ppt > 0 Then

                ' Reached only for edits. String.Equals compares ordinally and case-sensitively,
                ' so any character difference counts as a change, and so does null against an
                ' empty string.
                If String.Equals(tProspect.CPF_ppt, prospectInfo.CPF_ppt) = False Then

                    Dim msgAux As String = String.Empty

                    ' The setting is compared with "SIM" after ToUpper, so "sim" also enables the
                    ' block; any other value leaves the CPF/CNPJ change allowed here. The
                    ' financial-movement check uses the person from the stored record (tProspect),
                    ' not the incoming one.
                    Dim configBloquearAlteracaoCpfCnpj As String = gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WBloquearAlteracaoCpfCnpj", "-1")

                    'Redmine 107701 esta configuração é Geral e não por Empresa/Filial
                    If configBloquearAlteracaoCpfCnpj.ToUpper().Equals("SIM") Then

                        'Redmine 106151 - mensagem de bloqueio
                        If pessoasComp.VerificaSePessoaTemMovimentacaoFinanceira(tProspect.CodPes_ppt) Then
                            mensagem = "Não é permitido a troca de CPF/CNPJ quando a pessoa tem movimentação financeira."
                            Return mensagem
                        End If

                    End If

                End If

            End If

            ' Reaching this line means every check passed and mensagem is still empty.
            Return mensagem

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Valida o login e empresa do usuário que está tentando realizar o processo de alterar 
    ''' o responsável do prospect
    ''' </summary>
    ''' <param name="prospectInfo"></param>
    ''' <param name="login"></param>
    ''' <param name="codEmpresa"></param>
    Function ValidaAlterarResponsavelProspect(prospectInfo As ProspectInfo, login As String, Optional codEmpresa As Integer = Nothing) As String

        ' Same contract as the other validators: an empty string allows the responsible change,
        ' otherwise the first failing rule's message is returned.
        Dim msg As String = String.Empty
        Dim pessoaComp As New GerPessoas
        Dim configComp As New GerConfiguracoesUAU
        Dim permissaoComp As New GerPermissoes
        Dim configUAU As New GerConfiguracoesUAU
        Dim comissaoHelper As New GerComissao
        Dim empresaHelper As New GerEmpresas
        Dim tEmpresas As New Repositorio.Empresas

        ' codEmpresa defaults to Nothing, which is 0 for an Integer, so omitting it skips both
        ' company-dependent checks. CShort throws an OverflowException for codes outside the Int16
        ' range, and that exception is rethrown unchanged.
        Try

            ' Alteration rights on the "CRPROSPECT" key are checked before any data is looked up.
            If permissaoComp.PossuiPermissao(login, "CRPROSPECT", EnumPermissaoUAU.Alteracao) = False Then
                msg = "O usuário de login [" & login & "] não possui permissão para alteração no prospect."
                Return msg
            End If

            'Redmine 136875
            If codEmpresa <> 0 AndAlso empresaHelper.ConsultarEmpresaChave(CShort(codEmpresa)).RowCount <= 0 Then
                ' Negative codes also reach this lookup. The commission rule below, however, only
                ' considers codes above zero.
                msg = "A empresa de código [" & codEmpresa & "] não está cadastrada no UAU."
                Return msg
            End If

            If Not prospectInfo.IsColumnNull(prospectInfo.ColumnNames.CodPesRespons_ppt) Then
                ' Unlike ValidaGravacaoDadosProspect, the new responsible must be active as well
                ' as registered.
                If pessoaComp.ConsultarPessoasAtivaPorChave(prospectInfo.CodPesRespons_ppt).DefaultView.RecordCount < 1 Then
                    msg = "O código [" & prospectInfo.CodPesRespons_ppt & "] da pessoa informada como novo responsável não está cadastrado ou está inativada."
                    Return msg
                End If

                ' The commission-structure rule applies only to a positive company whose
                ' WControleComiss setting is "SIM" in any letter case. Without a company, a
                ' responsible with no structure is accepted. The structure lookup receives only
                ' the person code, not the company.
                If codEmpresa > 0 AndAlso configUAU.ConsultaConfigEmpresa(CShort(codEmpresa), "WControleComiss", "").ToUpper().Equals("SIM") Then
                    'RITM0099971 - Não está sendo utilizada a Filial
                    If comissaoHelper.ConsultarEstruturaComissaoPessoa(prospectInfo.CodPesRespons_ppt).RowCount < 1 Then
                        msg = "O código [" & prospectInfo.CodPesRespons_ppt & "] da pessoa informada como novo responsável não" &
                            " está associado a nenhuma estrutura de comissão dentro da empresa [" & codEmpresa & "]." &
                            " Por gentileza, verificar as estruturas de comissão da empresa selecionada e tente novamente."
                        Return msg
                    End If
                End If

            End If

            ' Stops the prospect's own linked person from becoming its responsible. This is
            ' checked only when a linked person is present.
            If Not prospectInfo.IsColumnNull(prospectInfo.ColumnNames.CodPes_ppt) Then
                If prospectInfo.CodPes_ppt = prospectInfo.CodPesRespons_ppt Then
                    msg = "O código da pessoa informada como novo responsável não pode ser igual ao da pessoa vinculada ao prospect."
                    Return msg
                End If
            End If

            ' All rules passed, so msg is still empty.
            Return msg

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Valida os dados uteis de prospect físicos antes da gravação
    ''' </summary>
    ''' <param name="prospectFisInfo"></param>
    Function ValidaGravacaoDadosProspectFis(prospectFisInfo As ProspectFisInfo) As String

        ' Empty on success, otherwise the message of the first failing rule.
        Dim mensagem As String = String.Empty
        Dim pessoasComp As New GerPessoas
        Dim indicesComp As New GerIndices
        Dim localidadeComp As New GerLocalidade

        Try

            ' Profession, nationality and birthplace city are optional and are looked up only when
            ' filled, through AndAlso.
            If Not prospectFisInfo.IsColumnNull(prospectFisInfo.ColumnNames.NumPro_ppf) AndAlso pessoasComp.ConsultarProfissaoChave(prospectFisInfo.NumPro_ppf).DefaultView.RecordCount < 1 Then
                mensagem = "O número da profissão [" & prospectFisInfo.NumPro_ppf & "] não está cadastrado."
                Return mensagem
            End If

            'RITM0066008
            If Not prospectFisInfo.IsColumnNull(prospectFisInfo.ColumnNames.Renda_ppf) Then

                ' Income without a currency is rejected. A currency given without any income is
                ' never checked. Example: Renda 5000 with Moeda null fails with the first message;
                ' Moeda 3 with no matching index fails with the second.
                If prospectFisInfo.IsColumnNull(prospectFisInfo.ColumnNames.Moeda_ppf) Then
                    mensagem = "O valor da renda foi informado, nesse caso é obrigatório informar a moeda."
                    Return mensagem

                ElseIf indicesComp.ConsultarIndicesPelaChave(prospectFisInfo.Moeda_ppf).DefaultView.RecordCount < 1 Then
                    mensagem = "O código da moeda [" & prospectFisInfo.Moeda_ppf & "] não está cadastrado."
                    Return mensagem

                End If

            End If

            If Not prospectFisInfo.IsColumnNull(prospectFisInfo.ColumnNames.CodigoNacao_ppf) AndAlso localidadeComp.ConsultarNacaoPorChave(prospectFisInfo.CodigoNacao_ppf).DefaultView.RecordCount < 1 Then
                mensagem = "O código da nacionalidade [" & prospectFisInfo.CodigoNacao_ppf & "] não está cadastrado."
                Return mensagem
            End If

            If Not prospectFisInfo.IsColumnNull(prospectFisInfo.ColumnNames.NumCidNatural_ppf) AndAlso localidadeComp.ConsultarCidadeChave(prospectFisInfo.NumCidNatural_ppf).DefaultView.RecordCount < 1 Then
                mensagem = "O número da naturalidade [" & prospectFisInfo.NumCidNatural_ppf & "] não está cadastrado."
                Return mensagem
            End If

            ' The marital-status rules run only when EstCiv_ppf is filled, so UniaoEstavel_ppf =
            ' True with no marital status passes.
            If Not prospectFisInfo.IsColumnNull(prospectFisInfo.ColumnNames.EstCiv_ppf) Then

                ' A stable union is accepted only with status 1 or 6. For example, EstCiv 2 with
                ' UniaoEstavel True fails. The plain And evaluates all three operands, which has
                ' no side effect here.
                If prospectFisInfo.UniaoEstavel_ppf = True And prospectFisInfo.EstCiv_ppf <> 1 And prospectFisInfo.EstCiv_ppf <> 6 Then
                    mensagem = "A união estável só poderá ser 'true' quando o estado civil for 1 - Solteiro ou 6 - Outros."
                    Return mensagem
                End If

                ' And and AndAlso share precedence and group left to right, so this reads (EstCiv
                ' = 1 And regime filled) AndAlso no stable union. A single prospect may therefore
                ' carry a property regime only when in a stable union.
                If prospectFisInfo.EstCiv_ppf = 1 And Not prospectFisInfo.IsColumnNull(prospectFisInfo.ColumnNames.RegCasamento_ppf) AndAlso prospectFisInfo.UniaoEstavel_ppf = False Then
                    mensagem = "O estado civil do prospect está como 1 - Solteiro. Assim, o regime de bens só poderá ser informado se a união estável estiver como 'true'."
                    Return mensagem
                End If

            End If

            Return mensagem

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Valida se os dados uteis de prospect endereço estão corretos antes de gravar
    ''' </summary>
    ''' <param name="prospectEnderecoInfo"></param>
    ''' <param name="tipoEndereco"></param>
    Function ValidaGravacaoDadosProspectEndereco(prospectEnderecoInfo As ProspectEnderecoInfo, tipoEndereco As EnumTipoEndereco) As String

        ' Checks the address from the top down: UF, then city within that UF, neighbourhood within
        ' that city, and street within that neighbourhood. tipoEndereco only labels the messages,
        ' through its enum name.
        Dim mensagem As String = String.Empty
        Dim locaCompos As New GerLocalidade

        Try

            If Not prospectEnderecoInfo.IsColumnNull(prospectEnderecoInfo.ColumnNames.UF_pend) AndAlso locaCompos.ConsultarCadastroUF(prospectEnderecoInfo.UF_pend).DefaultView.RecordCount < 1 Then
                mensagem = "O código da UF [" & prospectEnderecoInfo.UF_pend & "] do endereço " & tipoEndereco.ToString & " não está cadastrado."
                Return mensagem
            End If

            ' The city is checked together with UF_pend, so a city code that exists under another
            ' UF still fails.
            If Not prospectEnderecoInfo.IsColumnNull(prospectEnderecoInfo.ColumnNames.NumCid_pend) AndAlso locaCompos.ConsultarCidadesPorChaveUF(prospectEnderecoInfo.NumCid_pend, prospectEnderecoInfo.UF_pend).DefaultView.RecordCount < 1 Then
                mensagem = "O número da cidade do endereço " & tipoEndereco.ToString & " [" & prospectEnderecoInfo.NumCid_pend & "] não está cadastrado para a UF [" & prospectEnderecoInfo.UF_pend & "]."
                Return mensagem
            End If

            ' The parent passed here is NumCid_pend, so each level is only valid against the level
            ' above it.
            If Not prospectEnderecoInfo.IsColumnNull(prospectEnderecoInfo.ColumnNames.NumBrr_pend) AndAlso locaCompos.ConsultarBairroPorCidade(prospectEnderecoInfo.NumCid_pend, prospectEnderecoInfo.NumBrr_pend).DefaultView.RecordCount < 1 Then
                mensagem = "O número do bairro do endereço " & tipoEndereco.ToString & " [" & prospectEnderecoInfo.NumBrr_pend & "] não está cadastrado para o número da cidade [" & prospectEnderecoInfo.NumCid_pend & "]."
                Return mensagem
            End If

            ' This helper answers with a Boolean rather than a recordset, hence the Not.
            If Not prospectEnderecoInfo.IsColumnNull(prospectEnderecoInfo.ColumnNames.NumLogr_pend) AndAlso Not locaCompos.ExisteLogBairro(prospectEnderecoInfo.NumBrr_pend, prospectEnderecoInfo.NumLogr_pend) Then
                mensagem = "O número do logradouro do endereço " & tipoEndereco.ToString & " [" & prospectEnderecoInfo.NumLogr_pend & "] não está cadastrado para o número do bairro [" & prospectEnderecoInfo.NumBrr_pend & "]."
                Return mensagem
            End If

            Return mensagem

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Only prospects with Tipo_ppt = 0 are checked. For any other type the method returns an empty
    ''' string without looking at the commercial address.
    ''' </summary>
    Function ValidaGravacaoDadosProspectEnderecoComercial(prospectInfo As ProspectInfo, prospectEnderecoComercialInfo As ProspectEnderecoInfo) As String

        ' Filled by ValidarCamposDefinidosComoObrigProspectEndereco, which reports through Sucesso
        ' and Mensagem instead of a return value.
        Dim resultadoExecucaoItemInfo As New ResultadoExecucao
        Dim mensagem As String = String.Empty
        Dim empresaComp As New GerEmpresas

        Try

            If prospectInfo.Tipo_ppt = 0 Then

                ValidarCamposDefinidosComoObrigProspectEndereco(prospectEnderecoComercialInfo, 12, resultadoExecucaoItemInfo)

                ' A failure that comes with an empty message does not stop validation; execution
                ' falls through to the checks below.
                If resultadoExecucaoItemInfo.Sucesso = False Then
                    mensagem = resultadoExecucaoItemInfo.Mensagem
                    If String.IsNullOrEmpty(mensagem) = False Then
                        Return mensagem
                    End If
                End If

                'Alteração Realizada para o Redmine 2162 - Para Prospect do tipo Pessoa Fisíca a validação abaixo não é necessária.
                If prospectEnderecoComercialInfo.TipoEndEmp_pend = 0 Then

                    ' When TipoEndEmp_pend is 0, the full address validation runs and its result
                    ' is returned directly, so the company check below is skipped. For other
                    ' values only the company code is checked.
                    mensagem = ValidaGravacaoDadosProspectEndereco(prospectEnderecoComercialInfo, EnumTipoEndereco.Comercial)

                    Return mensagem

                End If
                'Fim Redmine 2162

                If Not prospectEnderecoComercialInfo.IsColumnNull(prospectEnderecoComercialInfo.ColumnNames.CodEmp_pend) AndAlso empresaComp.ConsultarEmpresaChave(CShort(prospectEnderecoComercialInfo.CodEmp_pend)).DefaultView.RecordCount < 1 Then
                    mensagem = "O código da empresa [" & prospectEnderecoComercialInfo.CodEmp_pend & "] informado no endereço comercial não está cadastrado."
                    Return mensagem
                End If

            End If

            ' Empty for non-zero types, or when every check passed.
            Return mensagem

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Valida os campos uteis do prospect interesse antes de gravar no banco
    ''' </summary>
    ''' <param name="prospectInteresseInfo"></param>
    ''' <param name="login"></param>
    ''' <param name="prospectInfo"></param>
    Function ValidaGravacaoDadosProspectInteresse(prospectInteresseInfo As ProspectInteresseInfo, login As String, prospectInfo As ProspectInfo) As String

        ' Empty on success. An interest passed as Nothing skips every check and returns empty.
        Dim mensagem As String = String.Empty
        Dim permissaoComp As New GerPermissoes
        Dim tProspectInteresse As New Repositorio.ProspectInteresse

        Try

            If IsNothing(prospectInteresseInfo) = False Then

                ' A Num_ppi above zero updates an existing interest; zero or less inserts one.
                ' Each path checks its own right on the "CRPROSPECTIMOVEL" key.
                If prospectInteresseInfo.Num_ppi > 0 Then

                    'Se for alteração do status verifica se o usuário tem permissão
                    If permissaoComp.PossuiPermissao(login, "CRPROSPECTIMOVEL", EnumPermissaoUAU.Alteracao) = False Then
                        mensagem = "O usuário de login [" & login & "] não possui permissão para alteração no interesse do prospect."
                        Return mensagem
                    End If

                    ' The lookup uses both the prospect number and the interest number, so an
                    ' interest that belongs to another prospect is reported as not registered.
                    tProspectInteresse = ConsultarPretensoesProspectPorChave(prospectInteresseInfo.NumPpt_ppi, prospectInteresseInfo.Num_ppi)

                    If tProspectInteresse.DefaultView.RecordCount < 1 Then
                        mensagem = "O interesse de número [" & prospectInteresseInfo.Num_ppi & "] não está cadastrado para o prospect."
                        Return mensagem
                    End If

                    ' The stored status decides whether the status changed. The user and date of
                    ' the status change must then be either both present or both absent, to match.
                    If tProspectInteresse.DefaultView.Fields("Status_ppi").Value <> prospectInteresseInfo.Status_ppi Then

                        ' Or, not OrElse, evaluates both checks, and a missing user or a missing
                        ' date fails on its own.
                        If prospectInteresseInfo.IsColumnNull(prospectInteresseInfo.ColumnNames.UsrAltStatus_ppi) = True Or
                           prospectInteresseInfo.IsColumnNull(prospectInteresseInfo.ColumnNames.DataAltStatus_ppi) = True Then

                            mensagem = "O status do interesse foi alterado. O usuário e a data de alteração do status devem ser informados."
                            Return mensagem
                        End If

                        ' DateDiff by day counts calendar-day boundaries. An interest registered
                        ' on the 10th and changed on the 9th gives -1 and fails; the same day
                        ' gives 0 and passes, whatever the hours.
                        If DateDiff(DateInterval.Day, prospectInteresseInfo.DataCad_ppi, prospectInteresseInfo.DataAltStatus_ppi) < 0 Then
                            mensagem = "A data de alteração do status não pode ser anterior a data de cadastro do interesse."
                            Return mensagem
                        End If

                    Else

                        ' When the status is unchanged, supplying either the user or the date is
                        ' rejected.
                        If prospectInteresseInfo.IsColumnNull(prospectInteresseInfo.ColumnNames.UsrAltStatus_ppi) = False Or
                           prospectInteresseInfo.IsColumnNull(prospectInteresseInfo.ColumnNames.DataAltStatus_ppi) = False Then

                            mensagem = "O status do interesse não foi alterado. O usuário e a data de alteração do status não devem ser informados."
                            Return mensagem
                        End If

                    End If

                Else

                    'Se for inclusão, verifica se o usuário tem permissão
                    If permissaoComp.PossuiPermissao(login, "CRPROSPECTIMOVEL", EnumPermissaoUAU.Inclusao) = False Then
                        mensagem = "O usuário de login [" & login & "] não possui permissão para inclusão do interesse do prospect."
                        Return mensagem
                    End If

                    ' On insert, the interest date is compared with the prospect's DataCad_ppt.
                    ' prospectInfo is read only on this path; the update path ignores it.
                    If DateDiff(DateInterval.Day, prospectInfo.DataCad_ppt, prospectInteresseInfo.DataCad_ppi) < 0 Then
                        mensagem = "A data de cadastro do interesse não pode ser anterior a data de cadastro do prospect."
                        Return mensagem
                    End If

                End If

                ' Runs on both paths. Equal prices pass, e.g. 200000 to 200000, while 200000 to
                ' 150000 fails.
                If prospectInteresseInfo.PrecoFim_ppi < prospectInteresseInfo.PrecoIni_ppi Then
                    mensagem = "O valor da faixa de preço final não pode ser menor que o valor da faixa de preço inicial."
                    Return mensagem
                End If

                ' Suites are compared with rooms only when both are filled. For example, 3 rooms
                ' with 4 suites fails, and 3 with 3 passes.
                If Not prospectInteresseInfo.IsColumnNull(prospectInteresseInfo.ColumnNames.QtdeQuarto_ppi) AndAlso Not prospectInteresseInfo.IsColumnNull(prospectInteresseInfo.ColumnNames.QtdeSuite_ppi) _
                AndAlso prospectInteresseInfo.QtdeSuite_ppi > prospectInteresseInfo.QtdeQuarto_ppi Then

                    mensagem = "A quantidade de suítes não pode ser maior que a quantidade de quartos."
                    Return mensagem

                End If

            End If

            Return mensagem

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Valida os campos do prospect interesse produtos antes de gravar no banco
    ''' </summary>
    ''' <param name="prospectInteresseProdutos"></param>
    Function ValidaGravacaoDadosProspectInteresseProdutos(prospectInteresseProdutos As Repositorio.ProspectInteresseProduto) As String

        ' Empty when every product exists, or when the repository is Nothing.
        Dim mensagem As String = String.Empty
        Dim prodServComp As New GerProdutoServico

        Try

            If IsNothing(prospectInteresseProdutos) = False Then

                ' The loop starts at the recordset's current position and never rewinds, so rows
                ' before the cursor are not checked. After success the cursor is left at EOF;
                ' after a failure it stays on the failing row.
                While prospectInteresseProdutos.DefaultView.EOF = False

                    ' NumProd_pip goes through CInt, so a value that cannot be converted throws,
                    ' and the exception is rethrown.
                    If prodServComp.ConsultarProdutoServicoPorChave(CInt(prospectInteresseProdutos.DefaultView.Fields("NumProd_pip").Value)).DefaultView.RecordCount < 1 Then
                        mensagem = "O código do produto [" & prospectInteresseProdutos.DefaultView.Fields("NumProd_pip").Value & "] do interesse do prospect não está cadastrado."
                        Return mensagem
                    End If

                    ' Advancing the cursor is what lets the loop reach EOF and end.
                    prospectInteresseProdutos.DefaultView.MoveNext()

                End While

            End If

            Return mensagem

        Catch ex As Exception
            Throw

        End Try

    End Function

#End Region

End Class
