' Validates a person record and its related records, then saves them all in one transaction. The
' records are the base person, the individual or company part, addresses, an RG document, phones
' and salary. GravarPessoa is the entry point: an encryption guard can end it at once, independent
' checks then append messages to one shared ResultadoExecucao, and the required-field validators
' run next. The ValidarCamposObrigatorio functions each pair a required-column check with
' ValidaCampos, which turns Campo lists into user messages. Only when Sucesso is still True does
' GravarPessoa begin the thread's transaction, write every part and then commit or roll back.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Utils
Imports System.Collections.Generic

Partial Public Class GerPessoas

    Implements IDisposable

#Region "Propriedades"


#End Region

#Region "Metodos de Validacao e Geracao da lista campos"

    ''' <summary>
    ''' Builds the Campo list for the company part. MontarListaDeCamposPessoaJuridica supplies the
    ''' entries, and the five PreencherCampo calls then attach type, maximum size and flags by
    ''' position, so entries 0 to 4 must come back from that method in this same order. Sizes are
    ''' read from the parameter definitions on _PesJur rather than written as literals.
    ''' </summary>
    Private Function ListaDeCamposPessoaJuridica(ByRef pes As PesJurInfo) As Campos

        Dim ListaCampos As New Campos

        Try

            ListaCampos = MontarListaDeCamposPessoaJuridica(pes)

            ListaCampos.PreencherCampo(ListaCampos.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Texto, _PesJur.Parameters.Contato_pj.Size, True, True, Nothing))
            ListaCampos.PreencherCampo(ListaCampos.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Texto, _PesJur.Parameters.Contato2_pj.Size, True, True, Nothing))
            ListaCampos.PreencherCampo(ListaCampos.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Texto, _PesJur.Parameters.InsSuframa_pj.Size, True, True, Nothing))
            ' The fourth entry is numeric and carries the semicolon-separated list 1;2;3;4;5 as
            ' its permitted content.
            ListaCampos.PreencherCampo(ListaCampos.ListaCampo(3), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesJur.Parameters.Natureza_pj.Size, True, True, "1;2;3;4;5"))
            ListaCampos.PreencherCampo(ListaCampos.ListaCampo(4), New Campo(Enumeradores.TipoDoCampo.VerdadeiroOuFalso, _PesJur.Parameters.OptanteSimples_pj.Size, True, True, Nothing))

            Return ListaCampos

        Catch ex As Exception
            ' Rethrowing keeps the original stack trace; when reached through GravarPessoa, that
            ' method's handler rolls back before passing it on.
            Throw
        End Try

    End Function

#End Region

#Region "ValidaCamposObrigatorios"
    ''' <summary>
    ''' Validates the base person in two stages. ValidarCamposObrigatorioPessoa checks the required
    ''' columns first, and only if Sucesso survives are field formats checked through ValidaCampos
    ''' and the CPF/CNPJ checked against the person's type.
    ''' </summary>
    Public Function ValidarCamposObrigatorioPessoaInfo(ByRef pes As Talledex.UAU.Repositorio.PessoasInfo) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Dim ListaCampos As Campos
        Dim validacaoCPFCNPJ As String = String.Empty
        Try

            ' Starts as success so that only failures reported by the calls below turn it off;
            ' messages from both stages accumulate in the same object.
            Resultado.Sucesso = True

            Me.ValidarCamposObrigatorioPessoa(pes, 1, Resultado)

            If Resultado.Sucesso Then

                ' Tipo_pes selects which field list ListaDeCamposPessoa builds, so individuals and
                ' companies are held to different size and type rules.
                ListaCampos = ListaDeCamposPessoa(pes, pes.Tipo_pes)
                ValidaCampos(Resultado, ListaCampos.ListaCampo)

                ' The reason for a rejected CPF/CNPJ comes back in validacaoCPFCNPJ and is used as
                ' the message text.
                If Not MetodosGerais.CpfCnpjValido(pes.Cpf_pes, pes.Tipo_pes, pes.Cod_pes, EnumStatus.Ativos, False, Enumeradores.TipoCadastro.Externo, True, validacaoCPFCNPJ, True, Enumeradores.TipoValidaCPFCNPJ.Manutencao) Then
                    Resultado.AddMensagem(validacaoCPFCNPJ)
                    Resultado.Sucesso = False
                End If

            End If

            Return Resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same two-stage pattern for the company part. Format limits from ListaDeCamposPessoaJuridica
    ''' are checked only when the required-column stage passed, so one call never mixes both kinds
    ''' of message.
    ''' </summary>
    Public Function ValidarCamposObrigatorioPJ(ByRef pesJur As PesJurInfo) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao
        Dim ListaCampos As Campos
        Dim erro As String = String.Empty

        Try

            Resultado.Sucesso = True

            Me.ValidarCamposObrigatorioPessoaJuridica(pesJur, 1, Resultado)

            If Resultado.Sucesso Then

                ListaCampos = ListaDeCamposPessoaJuridica(pesJur)
                ValidaCampos(Resultado, ListaCampos.ListaCampo)

            End If

            Return Resultado


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Individual-person counterpart of ValidarCamposObrigatorioPJ; GravarPessoa calls it only when
    ''' Tipo_pes is PessoaFisica and an individual record was supplied.
    ''' </summary>
    Public Function ValidarCamposObrigatorioPF(ByRef pesFis As PesFisInfo) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao
        Dim ListaCampos As Campos

        Try

            Resultado.Sucesso = True

            Me.ValidarCamposObrigatorioPessoaFisica(pesFis, 1, Resultado)

            If Resultado.Sucesso Then

                ListaCampos = ListaDeCamposPessoaFisica(pesFis)
                ValidaCampos(Resultado, ListaCampos.ListaCampo)

            End If

            Return Resultado


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Address validation; the address's own Tipo_pend is handed to the required-column check, so
    ''' that check runs for the address's type.
    ''' </summary>
    Public Function ValidarCamposObrigatorioPessoaEnderecoInfo(ByRef infoEndereco As PesEnderecoInfo) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Dim ListaCampos As Campos
        Try

            Resultado.Sucesso = True
            Me.ValidarCamposObrigatorioPessoaEndereco(infoEndereco, infoEndereco.Tipo_pend, Resultado)

            If Resultado.Sucesso Then

                ListaCampos = ListaDeCamposPesEndereco(infoEndereco)
                ValidaCampos(Resultado, ListaCampos.ListaCampo)

            End If
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Turns each invalid Campo into user messages without stopping early, so one call can report
    ''' several fields. Validity itself is decided by MetodosGerais.CampoValido from the content,
    ''' type, size, null and empty flags and the permitted values.
    ''' </summary>
    Private Sub ValidaCampos(ByRef Resultado As ResultadoExecucao, ListaCampo As List(Of Campo))
        Try

            ' Messages come out in list order, so the order of the Campos list is the order the
            ' user sees.
            For Each Campo In ListaCampo

                If Not MetodosGerais.CampoValido(Campo.Conteudo, Campo.Tipo, Campo.Tamanho, Campo.PermiteNull, Campo.PermiteVazio, Campo.ConteudoPermitido) Then

                    ' A required field left empty gets the fill-in message. The type message below
                    ' is still added, so an empty required Texto field with Tamanho 60 produces
                    ' both this message and the one quoting 60 characters.
                    If Not Campo.PermiteVazio AndAlso Not Campo.PermiteNull AndAlso String.IsNullOrEmpty(Campo.Conteudo) Then
                        Resultado.AddMensagem("O campo " & Campo.Descricao & " deve ser preenchido.")
                        Resultado.Sucesso = False
                    End If

                    ' The wording depends on the declared type; for Texto it quotes Tamanho, e.g.
                    ' a Texto field of size 40 reports a limit of 40 characters.
                    Select Case Campo.Tipo
                        Case Enumeradores.TipoDoCampo.Texto
                            Resultado.AddMensagem("O limite Do campo " & Campo.Descricao & " é de " & Campo.Tamanho.ToString & " caracteres. ")
                            Resultado.Sucesso = False
                        Case Enumeradores.TipoDoCampo.Numerico
                            Resultado.AddMensagem("O campo " & Campo.Descricao & " é Do tipo numérico. ")
                            Resultado.Sucesso = False
                        Case Enumeradores.TipoDoCampo.Data
                            Resultado.AddMensagem("O campo " & Campo.Descricao & " é Do tipo data. ")
                            Resultado.Sucesso = False
                    End Select

                    ' The description is compared in upper case, so "uf" or "Uf" also triggers the
                    ' state-registration message, added on top of any type message.
                    If Campo.Descricao.ToUpper = "UF" Then
                        Resultado.AddMensagem(" O registro possui inscrição estadual, o que torna obrigatório informar o ''UF''. ")
                        Resultado.Sucesso = False
                    End If
                End If
            Next


        Catch ex As Exception
            Throw


        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Validates and saves a person with all related records. Failures come back as messages in the
    ''' returned ResultadoExecucao, while exceptions roll back and rethrow.
    ''' NaoValidarCamposObrigatorios switches from the full required-field checks to a format-only
    ''' path that returns on the first failing group.
    ''' </summary>
    Public Function GravarPessoa(ByVal InfoPessoa As PessoasInfo, ByVal InfoPessoaFisica As PesFisInfo, ByVal InfoPessoaJuridica As PesJurInfo, ByVal pesTelefones As PesTel, ByVal infoPessoasDoc As PessoasDocInfo, ByVal ListaEnderPessoas() As PesEnderecoInfo, ByVal infoSalFunc As SalarioFuncInfo, Optional ByVal NaoValidarCamposObrigatorios As Boolean = False) As ResultadoExecucao

        Dim ResultadoValidacao As New ResultadoExecucao
        Dim ResultadoGravacao As New ResultadoExecucao
        Dim strMailIntegridade As New GerMailInterno
        Dim tran As TransactionMgr
        Dim result As Integer
        ' Slots filled from ListaEnderPessoas by Tipo_pend: infoEnderecoPessoaFisica holds the
        ' Antigo address, infoEnderecoPessoaJuridica the Correspondencia one and
        ' infoEnderecoPessoaEmpresa the EUA one; each stays Nothing if the list has no such entry.
        Dim infoEnderecoPessoaFisica As PesEnderecoInfo = Nothing
        Dim infoEnderecoPessoaJuridica As PesEnderecoInfo = Nothing
        Dim infoEnderecoPessoaEmpresa As PesEnderecoInfo = Nothing
        Dim validacaoEndereco As String
        Dim uauUsuarios As New GerUsuarioUAUWeb
        Dim UF As String = ""
        ' nif and formaTributacao stay 0 unless the individual record has those columns set.
        ' Together with UF, which stays empty when the address has no UF, they feed
        ' ValidarCampoIndicativoNIF_FormaTributacao.
        Dim nif As Short
        Dim formaTributacao As Short
        Dim anexo As New GerAnexo

        ' Takes the transaction manager of the current thread; nothing is begun on it until every
        ' validation has passed.
        tran = TransactionMgr.ThreadTransactionMgr

        Try
            ResultadoValidacao.Sucesso = True
            'Begin - Validando se existe criptografia ativa
            Using auditoria As New LogAuditoriaLgpd

                'String de conexao utilizada para verificar a existencia de criptografia
                Dim resultadoVerificaCriptografia As ResultadoExecucao
                ' ExisteCriptografiaAtiva reports Sucesso True when encryption is active for this
                ' person, which here blocks the save. The method returns at once with that
                ' message, none of the later checks run, and the Using still disposes the audit
                ' object on this early return.
                resultadoVerificaCriptografia = auditoria.ExisteCriptografiaAtiva(InfoPessoa.Cod_pes, 0)

                If resultadoVerificaCriptografia.Sucesso Then
                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem(resultadoVerificaCriptografia.Mensagem)
                    Return ResultadoValidacao
                End If
            End Using
            'End - Validando se existe criptografia ativa

            ResultadoGravacao = strMailIntegridade.ValidaEmail(InfoPessoa.Email_pes)

            ' From here on, each check only appends a message and clears Sucesso without
            ' returning, so the caller receives every problem found in one pass. ResultadoGravacao
            ' is reused as a scratch holder for each sub-result.
            If Not ResultadoGravacao.Sucesso Then

                ResultadoValidacao.Sucesso = False
                ResultadoValidacao.AddMensagem("O e-mail informado é inválido.")

            End If

            If Not (InfoPessoa.IsColumnNull("Login_pes")) Then

                ' Logins of up to 15 characters, the longest the 9 to 15 length rule further down
                ' allows, are checked against UAU Web access here.
                If (InfoPessoa.Login_pes.Length <= 15) Then

                    ResultadoGravacao = uauUsuarios.ValidaLoginAcessoUauWeb(InfoPessoa.Login_pes, InfoPessoa.Cod_pes, GerUsuarioUAUWeb.EnumLocalChamada.UAU_WEB)

                    If Not ResultadoGravacao.Sucesso Then

                        ResultadoValidacao.Sucesso = False
                        ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                    End If

                End If

            End If

            If (Not (String.IsNullOrEmpty(InfoPessoa.CEI_Pes))) Then

                ' The CEI is trimmed on the record itself before validation, so the trimmed value
                ' is also the one that gets saved.
                InfoPessoa.CEI_Pes = InfoPessoa.CEI_Pes.Trim

                If Not MetodosGerais.ValidaCEI(InfoPessoa.CEI_Pes) Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem("O CEI informado é inválido.")

                End If

            End If

            ' Dates are only range-checked when present, so null date columns pass;
            ' ValidaIntervaloDatetime decides the accepted range.
            If Not (InfoPessoa.IsColumnNull("Dtcad_pes")) Then

                If Not MetodosGerais.ValidaIntervaloDatetime(InfoPessoa.Dtcad_pes) Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem("A data de cadastro é inválida.")

                End If

            End If

            If Not (InfoPessoa.IsColumnNull("Dtnasc_pes")) Then

                If Not MetodosGerais.ValidaIntervaloDatetime(InfoPessoa.Dtnasc_pes) Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem("A data de nascimento é inválida.")

                End If

            End If

            If Not (InfoPessoa.IsColumnNull("DataAlt_pes")) Then

                If Not MetodosGerais.ValidaIntervaloDatetime(InfoPessoa.DataAlt_pes) Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem("A data de alteração é inválida.")

                End If

            End If

            ' Creation and alteration users must already exist; an empty or Nothing name skips the
            ' lookup entirely.
            If (Not (String.IsNullOrEmpty(InfoPessoa.UsrCad_pes))) Then

                If Not ExisteUsuarioCadastrado(InfoPessoa.UsrCad_pes) Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem("O usuário de cadastro não foi encontrado.")

                End If

            End If

            If (Not (String.IsNullOrEmpty(InfoPessoa.UsrAlt_pes))) Then

                If Not ExisteUsuarioCadastrado(InfoPessoa.UsrAlt_pes) Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem("O usuário de alteração não foi encontrado.")

                End If

            End If

            ' Both operands of And are evaluated, but neither one dereferences InfoPessoaFisica,
            ' so a Nothing record just skips the municipality check.
            If (InfoPessoa.Tipo_pes = Enumeradores.ClassePessoa.PessoaFisica And Not InfoPessoaFisica Is Nothing) Then

                ResultadoGravacao = ValidarConsistenciaMunicipioPessoa(InfoPessoaFisica)

                If Not ResultadoGravacao.Sucesso Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                End If

            End If

            If Not (InfoPessoa.IsColumnNull("Status_pes")) Then

                ' Status_pes accepts only 1 or 2; 0 or 3, for example, adds the error message.
                If Not (InfoPessoa.Status_pes >= 1 And InfoPessoa.Status_pes <= 2) Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem("O parâmetro 'status_pes' que define se o cadastro da" &
                                                   " pessoa está temporário ou confirmado (1-2) está incorreto.")

                End If

            End If

            If (Not (InfoPessoa.IsColumnNull("Login_pes"))) Then

                ' The login must be 9 to 15 characters, so 8 fails and 9 passes. Only a login of
                ' valid length has its password checked, which must be exactly 6 characters of
                ' plain text since encryption happens later. A password without a login is
                ' rejected by the ElseIf below.
                If (InfoPessoa.Login_pes.Length <= 8 Or InfoPessoa.Login_pes.Length > 15) Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem("Login deve possuir no minímo 9 e no máximo 15 caracteres.")

                ElseIf ((InfoPessoa.IsColumnNull("Senha_pes")) OrElse InfoPessoa.Senha_pes.Length <> 6) Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem("Senha deve possuir 6 caracteres.")

                End If

            ElseIf Not (InfoPessoa.IsColumnNull("Senha_pes")) Then

                ResultadoValidacao.Sucesso = False
                ResultadoValidacao.AddMensagem("O Login deve ser informado.")

            End If

            ' When NaoValidarCamposObrigatorios is True, the individual or company required checks
            ' are skipped, and nif and formaTributacao keep their default 0.
            If Not NaoValidarCamposObrigatorios Then

                If (InfoPessoa.Tipo_pes = Enumeradores.ClassePessoa.PessoaFisica And Not InfoPessoaFisica Is Nothing) Then

                    ResultadoGravacao = ValidarCamposObrigatorioPF(InfoPessoaFisica)

                    If Not ResultadoGravacao.Sucesso Then

                        ResultadoValidacao.Sucesso = False
                        ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                    End If

                    ' Reading the NIF and taxation form inside this branch is what makes them
                    ' available to the NIF check once the addresses are sorted.
                    If Not InfoPessoaFisica.IsColumnNull(InfoPessoaFisica.ColumnNames.IndicativoFiscal_pf) Then
                        nif = InfoPessoaFisica.IndicativoFiscal_pf
                    End If

                    If Not InfoPessoaFisica.IsColumnNull(InfoPessoaFisica.ColumnNames.FormaTributacao_pf) Then
                        formaTributacao = InfoPessoaFisica.FormaTributacao_pf
                    End If

                ElseIf Not (InfoPessoaJuridica Is Nothing) Then

                    ' Reached when a company record was passed and the person is not an individual
                    ' with an individual record.
                    ResultadoGravacao = ValidarCamposObrigatorioPJ(InfoPessoaJuridica)

                    If Not ResultadoGravacao.Sucesso Then

                        ResultadoValidacao.Sucesso = False
                        ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                    End If

                End If

            End If

            If Not ListaEnderPessoas Is Nothing Then

                ' Nothing entries are skipped, and a later entry with the same Tipo_pend replaces
                ' an earlier one. Types outside the three cases are ignored.
                For Each InfoEndereco In ListaEnderPessoas

                    If (Not InfoEndereco Is Nothing) Then

                        Select Case InfoEndereco.Tipo_pend

                            Case Enumeradores.tipoEndereco.Antigo

                                infoEnderecoPessoaFisica = InfoEndereco

                            Case Enumeradores.tipoEndereco.Correspondencia

                                infoEnderecoPessoaJuridica = InfoEndereco

                            Case Enumeradores.tipoEndereco.EUA

                                infoEnderecoPessoaEmpresa = InfoEndereco

                        End Select

                    End If

                Next

            End If

            ' Record-level validation runs only if every earlier check passed. With required
            ' fields on, every group is checked and messages accumulate; with them off, the Else
            ' branch still enforces field formats but returns at the first failing group.
            If ResultadoValidacao.Sucesso Then

                If Not NaoValidarCamposObrigatorios Then

                    ResultadoGravacao = ValidarCamposObrigatorioPessoaInfo(InfoPessoa)

                    If Not ResultadoGravacao.Sucesso Then

                        ResultadoValidacao.Sucesso = False
                        ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                    End If

                    If Not infoEnderecoPessoaFisica Is Nothing Then

                        ResultadoGravacao = ValidarCamposObrigatorioPessoaEnderecoInfo(infoEnderecoPessoaFisica)

                        If Not ResultadoGravacao.Sucesso Then

                            ResultadoValidacao.Sucesso = False
                            ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                        End If

                        ' For individuals, the UF of the Antigo address feeds the NIF and taxation
                        ' check, which therefore runs only when that address was supplied.
                        If InfoPessoa.Tipo_pes = Enumeradores.ClassePessoa.PessoaFisica Then

                            If Not infoEnderecoPessoaFisica.IsColumnNull(infoEnderecoPessoaFisica.ColumnNames.UF_pend) Then
                                UF = infoEnderecoPessoaFisica.UF_pend
                            End If

                            ResultadoGravacao = ValidarCampoIndicativoNIF_FormaTributacao(UF, nif, formaTributacao, InfoPessoa.Cod_pes)

                            If Not ResultadoGravacao.Sucesso Then

                                ResultadoValidacao.Sucesso = False
                                ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                            End If

                        End If

                    End If

                    If Not infoEnderecoPessoaJuridica Is Nothing Then

                        ResultadoGravacao = ValidarCamposObrigatorioPessoaEnderecoInfo(infoEnderecoPessoaJuridica)

                        If Not ResultadoGravacao.Sucesso Then

                            ResultadoValidacao.Sucesso = False
                            ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                        End If

                        ' ValidarEndereco signals validity with an empty string. In VB, Nothing =
                        ' "" is also True, so a Nothing return counts as valid too.
                        validacaoEndereco = ValidarEndereco(infoEnderecoPessoaJuridica.Endereco_pend, infoEnderecoPessoaJuridica.NumEnd_pend, infoEnderecoPessoaJuridica.Bairro_pend, infoEnderecoPessoaJuridica.Cidade_pend, infoEnderecoPessoaJuridica.ComplEndereco_pend)

                        ResultadoGravacao.Sucesso = (validacaoEndereco = "")

                        If Not ResultadoGravacao.Sucesso Then

                            ResultadoValidacao.Sucesso = False
                            ResultadoValidacao.AddMensagem(validacaoEndereco)
                        End If

                    End If

                    ' The EUA address is validated only for individuals; for any other type it is
                    ' neither validated here nor written later.
                    If InfoPessoa.Tipo_pes = Enumeradores.ClassePessoa.PessoaFisica Then

                        If Not infoEnderecoPessoaEmpresa Is Nothing Then

                            ResultadoGravacao = ValidarCamposObrigatorioPessoaEnderecoInfo(infoEnderecoPessoaEmpresa)

                            If Not ResultadoGravacao.Sucesso Then

                                ResultadoValidacao.Sucesso = False
                                ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                            End If

                        End If

                    End If

                Else

                    ' Format-only path. The Antigo address, the person, the CPF/CNPJ and the EUA
                    ' address each return as soon as they fail, so a failing group hides the
                    ' messages of the groups after it and the transaction is never reached.
                    Dim Campos As New GerPessoas.Campos

                    If Not infoEnderecoPessoaFisica Is Nothing Then

                        Campos = ListaDeCamposPesEndereco(infoEnderecoPessoaFisica)
                        ValidaCampos(ResultadoValidacao, Campos.ListaCampo)

                        If Not ResultadoValidacao.Sucesso Then
                            Return ResultadoValidacao
                        End If
                    End If


                    Campos = New GerPessoas.Campos

                    Campos = ListaDeCamposPessoa(InfoPessoa, InfoPessoa.Tipo_pes)

                    ValidaCampos(ResultadoValidacao, Campos.ListaCampo)

                    If Not ResultadoValidacao.Sucesso Then
                        Return ResultadoValidacao
                    End If

                    Dim validacaoCPFCNPJ As String = String.Empty
                    ' Same CPF/CNPJ rule as ValidarCamposObrigatorioPessoaInfo, repeated here
                    ' because that function is not called on this path.
                    If Not MetodosGerais.CpfCnpjValido(InfoPessoa.Cpf_pes, InfoPessoa.Tipo_pes, InfoPessoa.Cod_pes, EnumStatus.Ativos, False, Enumeradores.TipoCadastro.Externo, True, validacaoCPFCNPJ, True, Enumeradores.TipoValidaCPFCNPJ.Manutencao) Then
                        ResultadoValidacao.AddMensagem(validacaoCPFCNPJ)
                        ResultadoValidacao.Sucesso = False
                        Return ResultadoValidacao
                    End If

                    Campos = New GerPessoas.Campos
                    If Not infoEnderecoPessoaJuridica Is Nothing Then

                        Campos = ListaDeCamposPesEndereco(infoEnderecoPessoaJuridica)
                        ValidaCampos(ResultadoValidacao, Campos.ListaCampo)

                        If Not ResultadoValidacao.Sucesso Then
                            Return ResultadoValidacao
                        End If

                        validacaoEndereco = ValidarEndereco(infoEnderecoPessoaJuridica.Endereco_pend, infoEnderecoPessoaJuridica.NumEnd_pend, infoEnderecoPessoaJuridica.Bairro_pend, infoEnderecoPessoaJuridica.Cidade_pend, infoEnderecoPessoaJuridica.ComplEndereco_pend)

                        ' Unlike the groups around it, a failed address check here only appends
                        ' its message. The save is still skipped, since Sucesso is False when the
                        ' transaction test runs.
                        ResultadoGravacao.Sucesso = (validacaoEndereco = "")

                        If Not ResultadoGravacao.Sucesso Then

                            ResultadoValidacao.Sucesso = False
                            ResultadoValidacao.AddMensagem(validacaoEndereco)
                        End If

                    End If

                    Campos = New GerPessoas.Campos

                    If InfoPessoa.Tipo_pes = Enumeradores.ClassePessoa.PessoaFisica Then

                        If Not infoEnderecoPessoaEmpresa Is Nothing Then

                            Campos = ListaDeCamposPesEndereco(infoEnderecoPessoaEmpresa)
                            ValidaCampos(ResultadoValidacao, Campos.ListaCampo)

                            If Not ResultadoValidacao.Sucesso Then
                                Return ResultadoValidacao
                            End If
                        End If
                    End If

                End If

                ' Salary data is checked only when Tipo_pes is 0 and a SalarioFuncInfo was passed.
                ' Being inside this block, it is skipped whenever the independent checks at the
                ' top already failed.
                If InfoPessoa.Tipo_pes = 0 AndAlso Not infoSalFunc Is Nothing Then

                    ' A blank or whitespace currency code, or a value whose text is blank, rejects
                    ' the salary with one combined message; Or evaluates both sides.
                    If String.IsNullOrWhiteSpace(infoSalFunc.Moeda_SalF) Or String.IsNullOrWhiteSpace(infoSalFunc.Renda_SalF.ToString) Then
                        ResultadoValidacao.Sucesso = False
                        ResultadoValidacao.AddMensagem("Para atualizar ou inserir a renda, moeda e valor são obrigatórios.")
                    Else

                        Dim infoCadReajSalarial As New GerIndices

                        Dim valorDecimal As Decimal

                        ' There are three outcomes. An unknown currency plus an invalid value
                        ' gives the combined message, an unknown currency alone gives the currency
                        ' message, and a known currency moves on to the detailed value checks.
                        ' With And, both the currency lookup and the parse run in this first test.
                        If Not infoCadReajSalarial.ValidaMoedaExistente(infoSalFunc.Moeda_SalF) And Not (Decimal.TryParse(infoSalFunc.Renda_SalF.ToString, valorDecimal) AndAlso valorDecimal > 0) Then
                            ' Aqui está sendo forçado o decimal para fazer a primeira validação,
                            ' para que não seja aceito valor em notação científica.
                            ResultadoValidacao.Sucesso = False
                            ResultadoValidacao.AddMensagem("A moeda não está cadastrada no seu sistema & " &
                                                           "O campo 'valor' deve ser numérico e maior que zero.")
                        ElseIf Not infoCadReajSalarial.ValidaMoedaExistente(infoSalFunc.Moeda_SalF) Then
                            ResultadoValidacao.Sucesso = False
                            ResultadoValidacao.AddMensagem("A moeda não está cadastrada no seu sistema.")
                        Else
                            ' Validação de precisão do valor de renda: máx 9 dígitos inteiros e 4 decimais
                            Dim valorRendaStr As String = infoSalFunc.Renda_SalF.ToString()

                            ' Impede valores em notação científica (ex: 1E+18)
                            If valorRendaStr.IndexOf("E"c) >= 0 OrElse valorRendaStr.IndexOf("e"c) >= 0 Then
                                ResultadoValidacao.Sucesso = False
                                ResultadoValidacao.AddMensagem("O campo 'valor' excedeu o número máximo de dígitos permitido.")

                            ElseIf Not Decimal.TryParse(valorRendaStr, valorDecimal) OrElse valorDecimal <= 0 Then
                                ResultadoValidacao.Sucesso = False
                                ResultadoValidacao.AddMensagem("O campo 'valor' deve ser numérico e maior que zero.")

                            Else
                                ' Normalização com no máximo 4 casas decimais para contagem estável
                                Dim valorNormalizado As String = valorDecimal.ToString("0.####")

                                ' Both '.' and ',' are looked for because the '.' in the format
                                ' string stands for the current culture's decimal separator. For
                                ' example, 1234.56789 becomes "1234.5679" or "1234,5679" and
                                ' splits into "1234" and "5679".
                                Dim indexPonto As Integer = -1
                                If valorNormalizado.Contains(".") Then
                                    indexPonto = valorNormalizado.IndexOf("."c)
                                ElseIf valorNormalizado.Contains(",") Then
                                    indexPonto = valorNormalizado.IndexOf(","c)
                                End If

                                Dim parteInteira As String
                                Dim parteDecimal As String = String.Empty

                                If indexPonto >= 0 Then
                                    parteInteira = valorNormalizado.Substring(0, indexPonto)
                                    parteDecimal = valorNormalizado.Substring(indexPonto + 1)
                                Else
                                    parteInteira = valorNormalizado
                                End If

                                If parteInteira.StartsWith("-") Then
                                    parteInteira = parteInteira.Substring(1)
                                End If

                                ' For example, 1234567890.5 normalizes to "1234567890.5", whose 10
                                ' integer digits fail. 999999999.9999 passes with exactly 9
                                ' integer and 4 decimal digits.
                                If parteInteira.Length > 9 OrElse parteDecimal.Length > 4 Then
                                    ResultadoValidacao.Sucesso = False
                                    ResultadoValidacao.AddMensagem("O campo 'valor' excedeu o número máximo de 9 dígitos inteiros e 4 decimais.")
                                End If
                            End If
                        End If
                    End If

                End If

            End If

            ' The transaction begins only after every validation passed, so a rejected save never
            ' opens one.
            If (ResultadoValidacao.Sucesso) Then

                tran.BeginTransaction()

                'Removendo a hora das datas
                If Not (InfoPessoa.IsColumnNull(InfoPessoa.ColumnNames.Dtcad_pes)) Then
                    ' Time parts are dropped so the stored dates hold only the day; a value at
                    ' 15:30 becomes midnight of the same day.
                    InfoPessoa.Dtcad_pes = InfoPessoa.Dtcad_pes.Date
                End If
                If Not (InfoPessoa.IsColumnNull(InfoPessoa.ColumnNames.DataAlt_pes)) Then
                    InfoPessoa.DataAlt_pes = InfoPessoa.DataAlt_pes.Date
                End If
                If Not (InfoPessoa.IsColumnNull(InfoPessoa.ColumnNames.DataCadPortal_pes)) Then
                    InfoPessoa.DataCadPortal_pes = InfoPessoa.DataCadPortal_pes.Date
                End If
                If Not (InfoPessoa.IsColumnNull(InfoPessoa.ColumnNames.Dtnasc_pes)) Then
                    InfoPessoa.Dtnasc_pes = InfoPessoa.Dtnasc_pes.Date
                End If
                If Not (InfoPessoa.IsColumnNull(InfoPessoa.ColumnNames.Senha_pes)) Then
                    ' The password on the record is replaced by its encrypted form, after its
                    ' 6-character length was checked on the plain text above.
                    InfoPessoa.Senha_pes = Talledex.UAU.Utils.Criptografia.CriptografaPortalUAU(InfoPessoa.Senha_pes)
                End If

                ' Cod_pes 0 marks a new person. InserirPessoas returns the new code, which is
                ' copied into the individual or company part and the salary row before they are
                ' inserted. Otherwise the existing code is propagated and each part is updated.
                If InfoPessoa.Cod_pes = 0 Then

                    result = InserirPessoas(InfoPessoa)

                    If (InfoPessoa.Tipo_pes = Enumeradores.ClassePessoa.PessoaFisica And Not InfoPessoaFisica Is Nothing) Then

                        InfoPessoaFisica.Cod_pf = result
                        InserirPesFis(InfoPessoaFisica)
                        If Not infoSalFunc Is Nothing Then
                            infoSalFunc.CodPes_SalF = result
                            InserirRendaMoedaPessoa(infoSalFunc)
                        End If

                    ElseIf Not InfoPessoaJuridica Is Nothing Then

                        InfoPessoaJuridica.Cod_pj = result
                        InserirPesJur(InfoPessoaJuridica)

                    End If

                Else

                    AlterarPessoas(InfoPessoa)

                    If (InfoPessoa.Tipo_pes = Enumeradores.ClassePessoa.PessoaFisica And Not InfoPessoaFisica Is Nothing) Then

                        InfoPessoaFisica.Cod_pf = InfoPessoa.Cod_pes
                        AlterarPesFis(InfoPessoaFisica)
                        If Not infoSalFunc Is Nothing Then
                            infoSalFunc.CodPes_SalF = InfoPessoa.Cod_pes
                            ' On update, the salary row is inserted when ExisteSalarioComCapNull
                            ' finds none for the person, and altered otherwise.
                            If Not ExisteSalarioComCapNull(InfoPessoa.Cod_pes) Then
                                InserirRendaMoedaPessoa(infoSalFunc)
                            Else
                                AlterarRendaMoedaPessoa(infoSalFunc)
                            End If
                        End If

                    ElseIf Not InfoPessoaJuridica Is Nothing Then

                        InfoPessoaJuridica.Cod_pj = InfoPessoa.Cod_pes
                        AlterarPesJur(InfoPessoaJuridica)

                    End If

                End If

                ' The Antigo and Correspondencia addresses are always saved, even if none was
                ' supplied. A missing Antigo address is created with Proprio_pend 1, a missing
                ' Correspondencia one with no fields set, and both are tied to the person through
                ' CodPes_pend.
                If (infoEnderecoPessoaFisica Is Nothing) Then

                    infoEnderecoPessoaFisica = New PesEnderecoInfo
                    infoEnderecoPessoaFisica.Proprio_pend = 1

                End If

                infoEnderecoPessoaFisica.CodPes_pend = InfoPessoa.Cod_pes
                ' Tipo_pend is forced from the slot, so a newly created record is saved with the
                ' type of the slot it fills.
                infoEnderecoPessoaFisica.Tipo_pend = Enumeradores.tipoEndereco.Antigo

                ResultadoGravacao = Me.GravarEnderecoPessoa(infoEnderecoPessoaFisica)

                If Not ResultadoGravacao.Sucesso Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                End If

                If infoEnderecoPessoaJuridica Is Nothing Then
                    infoEnderecoPessoaJuridica = New PesEnderecoInfo
                End If
                infoEnderecoPessoaJuridica.CodPes_pend = InfoPessoa.Cod_pes
                infoEnderecoPessoaJuridica.Tipo_pend = Enumeradores.tipoEndereco.Correspondencia

                ResultadoGravacao = Me.GravarEnderecoPessoa(infoEnderecoPessoaJuridica)

                If Not ResultadoGravacao.Sucesso Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                End If


                If (InfoPessoa.Tipo_pes = Enumeradores.ClassePessoa.PessoaFisica And Not InfoPessoaFisica Is Nothing) Then

                    ' The document is saved only for an individual, and only when it is an RG. The
                    ' columns below are cleared on every such save, while DataEmissao_Doc is
                    ' nulled only when already null, so a supplied issue date is kept.
                    If (Not infoPessoasDoc Is Nothing) AndAlso infoPessoasDoc.Tipo_Doc = Enumeradores.TipoDoc.RG Then

                        With infoPessoasDoc
                            If .IsColumnNull("DataEmissao_Doc") Then .SetColumnNull("DataEmissao_Doc")
                            .SetColumnNull("DataValidade_Doc")
                            .SetColumnNull("CodNacao_Doc")
                            .SetColumnNull("Categoria_Doc")
                            .SetColumnNull("ZonaEleit_Doc")
                            .SetColumnNull("Secao_Doc")
                            .SetColumnNull("TipoEntClasse_Doc")
                            .SetColumnNull("SeqConselho_Doc")
                        End With

                        ' The owner is the individual record's code, set from the person's code in
                        ' both the insert and update branches. UsrAlt_Doc takes the alteration
                        ' user when present, else the creation user.
                        infoPessoasDoc.CodPes_Doc = InfoPessoaFisica.Cod_pf
                        infoPessoasDoc.UsrAlt_Doc = InfoPessoa.UsrCad_pes

                        If Not String.IsNullOrEmpty(InfoPessoa.UsrAlt_pes) Then
                            infoPessoasDoc.UsrAlt_Doc = InfoPessoa.UsrAlt_pes
                        End If

                        ResultadoGravacao = Me.GravarPessoasDoc(infoPessoasDoc, infoPessoasDoc.UsrAlt_Doc, False)

                        If Not ResultadoGravacao.Sucesso Then

                            ResultadoValidacao.Sucesso = False
                            ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                        End If

                    End If

                    If (InfoPessoa.Tipo_pes = Enumeradores.ClassePessoa.PessoaFisica) Then

                        ' For an individual, the EUA address is always saved too; one is created
                        ' with TipoEndEmp_pend 1 when none was supplied.
                        If (infoEnderecoPessoaEmpresa Is Nothing) Then

                            infoEnderecoPessoaEmpresa = New PesEnderecoInfo
                            infoEnderecoPessoaEmpresa.TipoEndEmp_pend = 1

                        End If

                        infoEnderecoPessoaEmpresa.CodPes_pend = InfoPessoa.Cod_pes
                        infoEnderecoPessoaEmpresa.Tipo_pend = Enumeradores.tipoEndereco.EUA

                        ResultadoGravacao = Me.GravarEnderecoPessoa(infoEnderecoPessoaEmpresa)

                        If Not ResultadoGravacao.Sucesso Then

                            ResultadoValidacao.Sucesso = False
                            ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                        End If

                    End If

                End If

                ' Phones are always written, with an empty PesTel standing in when the caller
                ' passed none.
                If pesTelefones Is Nothing Then
                    pesTelefones = New PesTel
                End If

                ResultadoGravacao = Me.GravarTelefones(InfoPessoa.Cod_pes, pesTelefones)

                If Not ResultadoGravacao.Sucesso Then

                    ResultadoValidacao.Sucesso = False
                    ResultadoValidacao.AddMensagem(ResultadoGravacao.Mensagem)

                End If

                ' Attachment links are keyed by "PESSOAS " followed by the person's code, e.g.
                ' "PESSOAS 42" for code 42. The outcome of this call is not checked.
                anexo.AtualizarTodosVinculosAnexoPorConstanteChave("PESSOAS " & InfoPessoa.Cod_pes, String.Empty)

                ' Each write above only appended a message on failure, so this single test decides
                ' commit or rollback for the whole set. _codigoPessoa is set only after a commit.
                If (ResultadoValidacao.Sucesso) Then

                    tran.CommitTransaction()
                    Me._codigoPessoa = InfoPessoa.Cod_pes

                Else

                    ' The failure message names the person's code, and then every write made in
                    ' this call is undone.
                    ResultadoValidacao.AddMensagem("Não foi possível atualizar os dados da pessoa código: " & InfoPessoa.Cod_pes)

                    tran.RollbackTransaction()

                End If

            End If

            Return ResultadoValidacao


        Catch ex As Exception
            ' Any exception rolls back the thread's transaction and rethrows with the original
            ' stack trace.
            tran.RollbackTransaction()
            Throw
        End Try

    End Function

End Class
