Imports Talledex.UAU.DAL
Imports System.Text

''' <summary>
''' Validation rules for the hour bank, its union and company links, its postings and monthly
''' compensation. ComClass exposes every public member to COM, so a change to a public signature
''' also changes the COM interface. Most methods return a ResultadoExecucao with Sucesso and the
''' messages to show, and they rethrow any exception.
''' </summary>
<ComClass()> Public Class ValidacoesBancoDeHora

    ''' <summary>
    ''' Returns True when the user may consult either program. FLMOVBANCOHORA is checked only when
    ''' FLBANCOHORA is denied.
    ''' </summary>
    Public Function ValidarAcessoControlBancoDeHoras(ByVal login As String) As Boolean
        Dim validarAcessoBH As Boolean = False
        Dim mensPermissao As String = ""

        Try

            mensPermissao = ValidarPermissao(EnumPermissaoUAU.Consulta, "FLBANCOHORA", login)

            If "".Equals(mensPermissao) Then
                validarAcessoBH = True
            Else
                mensPermissao = ValidarPermissao(EnumPermissaoUAU.Consulta, "FLMOVBANCOHORA", login)
                If "".Equals(mensPermissao) Then
                    validarAcessoBH = True
                End If
            End If


        Catch ex As Exception
            Throw
        End Try

        Return validarAcessoBH

    End Function

    ''' <summary>
    ''' The result uses bit flags: 2 for FLBANCOHORA and 1 for FLMOVBANCOHORA. So 0 means neither, 1
    ''' means postings only, 2 means control only and 3 means both.
    ''' </summary>
    Public Function VerificarAcessoBancoDeHoras(ByVal login As String) As Integer
        Dim mensPermissao As String = ""
        Dim acessoBH As Integer = 0

        Try

            mensPermissao = ValidarPermissao(EnumPermissaoUAU.Consulta, "FLBANCOHORA", login)

            If "".Equals(mensPermissao) Then
                acessoBH = acessoBH + 2
            End If

            mensPermissao = ValidarPermissao(EnumPermissaoUAU.Consulta, "FLMOVBANCOHORA", login)

            If "".Equals(mensPermissao) Then
                acessoBH = acessoBH + 1
            End If


        Catch ex As Exception
            Throw
        End Try

        Return acessoBH
    End Function

    ''' <summary>
    ''' An empty string means granted; otherwise the denial text from UsuarioPossuiPermissao is
    ''' returned. Callers compare the result with "", so the granted case must stay an empty string,
    ''' not Nothing.
    ''' </summary>
    Public Function ValidarPermissao(ByVal permissao As EnumPermissaoUAU, ByVal programa As String, ByVal login As String) As String
        Dim gerPermissoes As New GerPermissoes
        Dim validade As New Talledex.UAU.Comp.Seguranca.ValidadePermissao
        Dim mensValidacao As String = ""

        Try
            validade = gerPermissoes.UsuarioPossuiPermissao(login, programa, permissao)
            If Not (validade.TemPermissao) Then
                mensValidacao = validade.MensValidacao.ToString
            Else
                mensValidacao = ""
            End If

        Catch ex As Exception
            Throw
        End Try

        Return mensValidacao
    End Function

    ''' <summary>
    ''' Verificar se existe banco de horas para em funcionários vinculados a um sindicato
    ''' </summary>
    ''' <param name="codSindicato">Sindicato que deve ser pesquisado</param>
    ''' <param name="codEmpresa">Empresa vinculada ao sindicato</param>
    ''' <param name="dataInicio">Data de inicio do vínculo com o sindicato</param>
    ''' <param name="dataFim">Data de término do vínculo com o sindicato</param>
    ''' <returns>Objeto com a ResultadoExecucao preenchido com o resultado da execução e mensagem com explicações</returns>
    Public Function VerificarSeExisteBncHorasPorSindicato(ByVal codSindicato As Integer, ByVal codEmpresa As Integer, ByVal dataInicio As String, ByVal dataFim As String) As ResultadoExecucao
        Dim capRHBancoHoras As New Talledex.UAU.Repositorio.CapRHBancoHoras
        Dim bancoHoras As New GerBancoHoras
        Dim resultadoExecucao As New ResultadoExecucao

        Try

            capRHBancoHoras = bancoHoras.ConsultarBncHorasPorSindicato(codSindicato, codEmpresa, dataInicio, dataFim)

            ' Any posting in the period for this union and company fails the check. Sucesso is set
            ' only when none is found.
            If capRHBancoHoras.RowCount > 0 Then
                resultadoExecucao.Mensagem = "Existe lançamento de horas para funcionários vinculados ao sindicato: " & codSindicato

                Return resultadoExecucao
            End If

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verificar se existe banco de horas para em funcionários vinculados à folha de uma empresa/obra
    ''' </summary>
    ''' <param name="empresaObra">Empresa/obra que deve ser pesquisar (ex: empresa e obra 1|0, obra = 1|3)</param>
    ''' <param name="dataInicio">Data de inicio do vínculo com a empresa/obra</param>
    ''' <param name="dataFim">Data de término do vínculo com a empresa/obra</param>
    ''' <returns>Objeto com a ResultadoExecucao preenchido com o resultado da execução e mensagem com explicações</returns>
    Public Function VerificarSeExisteBncHorasPorEmpresa(ByVal empresaObra As Integer, ByVal dataInicio As String, ByVal dataFim As String, ByVal bancoHoras As Integer) As ResultadoExecucao
        Dim capRHBancoHoras As New Talledex.UAU.Repositorio.CapRHBancoHoras
        Dim bancoDeHoras As New GerBancoHoras
        Dim resultadoExecucao As New ResultadoExecucao

        Try

            ' The company-level search runs only when the company has no union postings in the
            ' period. When it has some, the method succeeds without searching.
            If (bancoDeHoras.VerificarLancamentosDeSindicatoPorEmpresa(empresaObra, dataInicio, dataFim).RowCount = 0) Then
                capRHBancoHoras = bancoDeHoras.ConsultarBncHorasPorEmpresa(empresaObra, dataInicio, dataFim)

                If capRHBancoHoras.RowCount > 0 Then
                    resultadoExecucao.Mensagem = "Existe lançamento de horas de funcionários vinculados a empresa|Obra: " & empresaObra

                    Return resultadoExecucao
                End If
            End If

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verificar se a data inicio ou fim de vigência do banco de horas está conflitando com os dados já cadastrados
    ''' </summary>
    ''' <param name="inicio">Data início do período</param>
    ''' <param name="fim">Data fim do período</param>
    ''' <param name="codBancoHoras">Código do banco de horas</param>
    ''' <returns>Objeto com a ResultadoExecucao preenchido com o resultado da execução e mensagem com explicações</returns>
    Public Function ValidarPeriodoVigenciaBancoHoras(ByVal inicio As String, ByVal fim As String, ByVal codBancoHoras As Integer) As ResultadoExecucao
        Dim resExecucao As New ResultadoExecucao
        Dim gerBancoHoras As New GerBancoHoras
        Dim bancoHoras As New Repositorio.BancoHoras
        Dim bancoHoraSindicato As New Repositorio.BancoHoraSindicato
        Dim gerPessoas As New GerPessoas
        Dim gerEmpresas As New GerEmpresas
        Dim mensagemGeral As String = String.Empty

        Try
            resExecucao.Sucesso = True

            ' Tratar a validação para o caso de definir o banco de horas sem data de término da vigência
            If (String.IsNullOrEmpty(fim)) Then
                bancoHoraSindicato = gerBancoHoras.ConsultarSindicatosPorBancoHora(codBancoHoras)
                While Not bancoHoraSindicato.EOF

                    ' The query also finds this bank's own open links, which are not a conflict.
                    Dim bancosSemTermino = gerBancoHoras.ConsultaSeExistemDoisBancoHoraSindSemDataTermino(bancoHoraSindicato.DataInicio_bhs, bancoHoraSindicato.CodSind_bhs, bancoHoraSindicato.CodEmp_bhs)
                    Dim existeOutroBanco As Boolean = False
                    While Not bancosSemTermino.EOF
                        If bancosSemTermino.Codigo_bch <> codBancoHoras Then existeOutroBanco = True
                        bancosSemTermino.MoveNext()
                    End While
                    If existeOutroBanco Then
                        ' mensagemGeral also works as a flag, so the heading and the failure are
                        ' added once, before the first listed link.
                        If String.IsNullOrEmpty(mensagemGeral) Then
                            mensagemGeral = "Não foi possível gravar o banco de horas sem a data de término." & vbCrLf & "Neste banco de horas existem vínculos de sindicato/empresa que já estão vinculadas a outro banco de horas com período de vigência abrangendo o seu período informado."
                            resExecucao.AddMensagem(mensagemGeral)
                            resExecucao.AddMensagem(" ")
                            resExecucao.Sucesso = False
                        End If

                        resExecucao.AddMensagem("Sindicato: " & bancoHoraSindicato.CodSind_bhs & " - " & gerPessoas.ConsultarPessoasPorChave(CInt(bancoHoraSindicato.CodSind_bhs)).Nome_pes)
                        resExecucao.AddMensagem(String.Format("Empresa: {0} - {1}  ", bancoHoraSindicato.CodEmp_bhs, gerEmpresas.ConsultarEmpresaChave(CShort(bancoHoraSindicato.CodEmp_bhs)).Desc_emp))
                        resExecucao.AddMensagem("")
                    End If

                    bancoHoraSindicato.MoveNext()
                End While

                ' Conflicts found here stop the method. The out-of-period and open-link checks
                ' below are therefore never reported together with them.
                If Not resExecucao.Sucesso Then
                    Return resExecucao
                End If
            End If

            ' From here on, failures do not return, so both remaining checks can add their lists
            ' to the same result.
            bancoHoraSindicato = gerBancoHoras.ConsultarBancoHorasSindicatoForaPeriodoBH(inicio, fim, codBancoHoras)

            If bancoHoraSindicato.RowCount > 0 Then

                resExecucao.Mensagem = "Um ou mais sindicatos vinculados ficaram fora do período do banco de horas. "

                Do While Not bancoHoraSindicato.EOF
                    resExecucao.AddMensagem("Sindicato: " & bancoHoraSindicato.CodSind_bhs & " - " & gerPessoas.ConsultarPessoasPorChave(CInt(bancoHoraSindicato.CodSind_bhs)).Nome_pes & vbCrLf _
                                            & "Início   : " & bancoHoraSindicato.DataInicio_bhs.ToString("MM/yyyy"))
                    ' CDate("00:00:00") is the default Date, midnight of 1/1/0001, which is the
                    ' same value as Nothing. An unset end date therefore prints no end line.
                    If bancoHoraSindicato.DataTermino_bhs <> CDate("00:00:00") Then
                        resExecucao.AddMensagem("Fim      : " & bancoHoraSindicato.DataTermino_bhs.ToString("MM/yyyy"))
                    End If

                    resExecucao.AddMensagem("")
                    bancoHoraSindicato.MoveNext()
                Loop
                resExecucao.Sucesso = False
            End If

            ' Trim makes a fim made only of spaces count as empty here. The IsNullOrEmpty test
            ' above treats the same value as given.
            If Trim(fim) <> "" Then
                bancoHoraSindicato = gerBancoHoras.ConsultarBancoHorasVigenteSindicato(codBancoHoras)

                If bancoHoraSindicato.RowCount > 0 Then

                    resExecucao.Mensagem = "Um ou mais sindicatos vinculados sem data de término da vigência."

                    Do While Not bancoHoraSindicato.EOF
                        resExecucao.AddMensagem("Sindicato: " & bancoHoraSindicato.CodSind_bhs & " - " & gerPessoas.ConsultarPessoasPorChave(CInt(bancoHoraSindicato.CodSind_bhs)).Nome_pes & vbCrLf _
                                                & "Início   : " & bancoHoraSindicato.DataInicio_bhs.ToString("MM/yyyy"))
                        If bancoHoraSindicato.DataTermino_bhs <> CDate("00:00:00") Then
                            resExecucao.AddMensagem("Fim      : " & bancoHoraSindicato.DataTermino_bhs.ToString("MM/yyyy"))
                        End If
                        resExecucao.AddMensagem("")
                        bancoHoraSindicato.MoveNext()
                    Loop
                    resExecucao.Sucesso = False
                End If
            End If

            If resExecucao.Sucesso Then

            End If

            Return resExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se a data termino do vínculo com a empresa está conflitando com o já cadastrado
    ''' </summary>
    ''' <param name="inicioVinculo">Data inicio inicio do vínculo com a empresa</param>
    ''' <param name="dataFimVinculo">Data do fechamento do período do vínculo com a empresa</param>
    ''' <param name="dataFechamento">Data de futura término da vigencia do vinculo entre empresa e banco de horas</param>
    ''' <param name="codBancoHoras">Código do banco de horas</param>
    ''' <returns>Objeto com a ResultadoExecucao preenchido com o resultado da execução e mensagem com explicações</returns>
    Public Function ValidarPeriodoFechamentoBancoHorasVinculo(ByVal inicioVinculo As DateTime, ByVal dataFimVinculo As DateTime, ByVal dataFechamento As DateTime, ByVal codBancoHoras As Integer) As ResultadoExecucao
        Dim resExecucao As New ResultadoExecucao
        Dim gerBancoHoras As New GerBancoHoras
        Dim bancoHoras As New Repositorio.BancoHoras

        Try
            resExecucao.Sucesso = True
            ' Caso o fim esteja em branco não deve validar

            If (dataFimVinculo <> Nothing AndAlso dataFechamento > dataFimVinculo) Then
                resExecucao.Mensagem = "Data do fechamento ficou fora do período do vínculo. "
                resExecucao.Sucesso = False
                Return resExecucao
            End If

            ' The order is: link end, then bank end, then overlap with other banks. Each check
            ' returns on its first failure.
            bancoHoras = gerBancoHoras.ConsultarBancoHorasPorChave(codBancoHoras)

            'Caso o fim do banco de horas esteja em Branco, não deve validar
            If bancoHoras.RowCount > 0 AndAlso (bancoHoras.TerminoVigencia_bch <> Nothing And bancoHoras.TerminoVigencia_bch < dataFechamento) Then
                resExecucao.Mensagem = "Data do fechamento ficou fora do intervalo do período do banco de horas. " & vbCrLf & "Banco de horas : " & bancoHoras.Codigo_bch & " - " & bancoHoras.Descricao_bch & vbCrLf _
                                        & "Início: " & bancoHoras.InicioVigencia_bch.ToString("MM/yyyy")

                If bancoHoras.TerminoVigencia_bch <> CDate("00:00:00") Then
                    resExecucao.AddMensagem("Fim   : " & bancoHoras.TerminoVigencia_bch.ToString("MM/yyyy"))
                End If

                resExecucao.Sucesso = False
                Return resExecucao
            End If

            ' Pesquisar se a data de fechamento tem conflito que já existe
            bancoHoras = gerBancoHoras.ConsultarBancoHorasExistentePorPeriodo(inicioVinculo, dataFechamento, codBancoHoras)

            ' The overlap is searched from the link start up to the closing date. Every
            ' conflicting bank is listed.
            If bancoHoras.RowCount > 0 Then
                resExecucao.Mensagem = "Houve conflito de período de fechamento do vínculo com período de um ou mais banco de horas cadastrados. "

                Do While Not bancoHoras.EOF
                    resExecucao.AddMensagem("Banco de horas : " & bancoHoras.Codigo_bch & " - " & bancoHoras.Descricao_bch & vbCrLf _
                                            & "Início: " & bancoHoras.InicioVigencia_bch.ToString("MM/yyyy"))

                    If bancoHoras.TerminoVigencia_bch <> CDate("00:00:00") Then
                        resExecucao.AddMensagem("Fim   : " & bancoHoras.TerminoVigencia_bch.ToString("MM/yyyy"))
                    End If
                    resExecucao.AddMensagem("")

                    bancoHoras.MoveNext()
                Loop
                resExecucao.Sucesso = False
                Return resExecucao
            End If

            Return resExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se o sindicato está vinculado com a começao empresa estão conflitando com os dados já cadastrados
    ''' </summary>
    ''' <returns>Objeto com a ResultadoExecucao preenchido com o resultado da execução e mensagem com explicações</returns>
    Public Function ValidarPeriodoVigenciaBHSindicato(ByVal inicio As String, ByVal fim As String, ByVal codBancoHoras As Integer, ByVal numbHSindicato As Integer, ByVal sindicato As Integer, ByVal codEmpresa As Integer) As ResultadoExecucao
        Dim resExecucao As New ResultadoExecucao
        Dim gerBancoHoras As New GerBancoHoras
        Dim bancoHoras As New Repositorio.BancoHoras
        Dim bancoHorasDoSindicato As New Repositorio.BancoHoraSindicato
        Dim gerSindicatos As New GerSindicato
        Dim gerPessoas As New GerPessoas
        Dim sindicatoPeriodoVigencia As New Repositorio.BancoHoras
        Dim vigenciaFim As String

        Try
            resExecucao.Sucesso = True

            bancoHoras = gerBancoHoras.ConsultarBancoHorasPorChave(codBancoHoras)

            If bancoHoras.RowCount > 0 Then
                ' Validação para verificar se o banco de horas já possui o término da vigência
                If bancoHoras.TerminoVigencia_bch <> Nothing And String.IsNullOrEmpty(fim) Then
                    resExecucao.Mensagem = "É necessário informar a data de término para o(s) vínculo(s), pois o banco de horas já possui o término da vigência."
                    resExecucao.Sucesso = False
                    Return resExecucao
                End If

                ' Não pode inserir uma periodo fora do rango do banco de horas se o fim for em branco
                '  bancoHoras.TerminoVigencia_bch <> CDate("00:00:00") ,  funcionando também com Nothing
                If Not (bancoHoras.InicioVigencia_bch <= CDate(inicio) And bancoHoras.TerminoVigencia_bch = Nothing _
                    Or (String.IsNullOrEmpty(fim) And bancoHoras.TerminoVigencia_bch <> Nothing And bancoHoras.InicioVigencia_bch <= CDate(inicio) And bancoHoras.TerminoVigencia_bch >= CDate(inicio) _
                        Or (Not (String.IsNullOrEmpty(fim)) And bancoHoras.TerminoVigencia_bch <> Nothing And bancoHoras.InicioVigencia_bch <= CDate(inicio) AndAlso Not (bancoHoras.TerminoVigencia_bch < CDate(fim))))) Then

                    ' Reached when the link does not fit the bank. A link fits when it starts on
                    ' or after the bank start and one of these holds: the bank has no end; the
                    ' link has no end and starts on or before the bank end; or both have ends and
                    ' the link end is not after the bank end. For example, a bank from January to
                    ' December 2023 accepts a link from March to June 2023. It rejects a link from
                    ' March 2023 to January 2024, and any link starting in December 2022.
                    resExecucao.Mensagem = "Período do(s) vínculo(s) ficou fora do intervalo do período do banco de horas. " & vbCrLf & "Banco de horas : " & bancoHoras.Codigo_bch & " - " & bancoHoras.Descricao_bch & vbCrLf _
                                           & "Início: " & bancoHoras.InicioVigencia_bch.ToString("MM/yyyy")

                    If bancoHoras.TerminoVigencia_bch <> CDate("00:00:00") Then
                        resExecucao.AddMensagem("Fim   : " & bancoHoras.TerminoVigencia_bch.ToString("MM/yyyy"))
                    End If

                    resExecucao.Sucesso = False
                    Return resExecucao
                End If

                'Se existir apenas a data de inicio, pesquisar se já existe sindicato + empresa para o mês inteiro do inicio
                If String.IsNullOrEmpty(fim) Then
                    ' With no end date, only the start month is searched for overlap. A start in
                    ' March 2023 is searched up to the last day of March 2023. CDate(inicio) must
                    ' parse, or an exception is raised.
                    vigenciaFim = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(inicio)), False)
                Else
                    vigenciaFim = FormatarDataBD(CDate(fim), False)
                End If

                bancoHorasDoSindicato = gerBancoHoras.ConsultaBancoHorasSindicaPorVigencia(numbHSindicato, sindicato, codEmpresa, FormatarDataBD(CDate(inicio), False), vigenciaFim)

                If bancoHorasDoSindicato.RowCount > 0 Then
                    resExecucao.Mensagem = "Já existe um registro cadastrado com o sindicato e a empresa para o período de vigência informado" & vbCrLf &
                                           "Para realizar o cadastro para o mesmo o sindicato e empresa deve ser informado outro período de vigência"
                    resExecucao.Sucesso = False
                    Return resExecucao
                End If

                'Tratar a validação para o caso de definir o banco de horas sem data de término da vigência
                If bancoHoras.TerminoVigencia_bch = Nothing And numbHSindicato = 0 Then
                    If gerBancoHoras.ConsultaSeExistemDoisBancoHoraSindSemDataTermino(CDate(inicio), sindicato, codEmpresa).RowCount > 0 Then
                        resExecucao.Mensagem = "Para cadastrar este vínculo deve ser informado a data de término para o banco de horas, pois o sindicato já está vinculado a outro banco de horas com período de vigência abrangendo o período informado."
                        resExecucao.Sucesso = False
                        Return resExecucao
                    End If
                End If

            End If

            ' Runs even when the bank key is not found. A bank that has not been saved yet still
            ' gets the overlap check against the same union in other banks.
            bancoHorasDoSindicato = gerBancoHoras.ConsultarBHSindicatosExistentesPorPeriodo(inicio, fim, codBancoHoras, sindicato)

            If bancoHorasDoSindicato.RowCount > 0 Then

                resExecucao.Mensagem = "Houve conflito de período com vínculo do mesmo sindicato em outro banco de horas. " & vbCrLf & "Sindicato : " & gerSindicatos.ConsultaSindicatoPeloCodigoPessoa(sindicato).CodigoSind_Sind & " - " & gerPessoas.ConsultarPessoasPorChave(sindicato).Nome_pes

                Do While Not bancoHorasDoSindicato.EOF
                    resExecucao.AddMensagem("Banco de horas : " & bancoHorasDoSindicato.CodBch_bhs & " - " & gerBancoHoras.ConsultarBancoHorasPorChave(CInt(bancoHorasDoSindicato.CodBch_bhs)).Descricao_bch &
                                            vbCrLf &
                                            "Início vínculo sindicato : " & bancoHorasDoSindicato.DataInicio_bhs.ToString("MM/yyyy"))
                    If bancoHorasDoSindicato.DataTermino_bhs <> CDate("00:00:00") Then
                        resExecucao.AddMensagem("Fim : " & bancoHorasDoSindicato.DataTermino_bhs.ToString("MM/yyyy"))
                    End If
                    resExecucao.AddMensagem("")
                    bancoHorasDoSindicato.MoveNext()
                Loop
                resExecucao.Sucesso = False
                Return resExecucao
            End If

            If resExecucao.Sucesso Then
                ' Nada, por enquanto
            End If

            Return resExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validar se existe lançamentos para os funcionários vinculados que está fora do período do banco de horas ou do sindicato/empresa (se informado)
    ''' </summary>
    ''' <returns>Objeto com a ResultadoExecucao preenchido com o resultado da execução e mensagem com explicações</returns>
    Public Function ValidarLancamentosAlteracaoBancoHoras(ByVal inicio As String, ByVal fim As String, ByVal codBancoHoras As Integer, ByVal limiteHoras As Integer, ByVal qtdeLimiteSaldo As Integer) As ResultadoExecucao
        Dim resExecucao As New ResultadoExecucao
        Dim gerBancoHoras As New GerBancoHoras
        Dim rsFuncionarios As UAUADODB.Recordset
        Dim convData As New ConversaoDatas
        Dim vigenciaFimBH As String
        Dim msgGeral As String = String.Empty

        Try
            resExecucao.Sucesso = True

            rsFuncionarios = gerBancoHoras.ConsultarLancamentosPorBancoHoras(codBancoHoras)

            'Contingência para não acessar as rotinas abaixo quando o banco de horas está em modo de edição (inserido na tentativa de resolver o problema 17598)
            If rsFuncionarios.RecordCount = 0 Then
                Return resExecucao
            End If

            ' The stored limit type is read from the first posting row. It may not change once the
            ' bank has postings. With no postings, the method has already returned successfully.
            If rsFuncionarios.Fields("LimiteHora_bch").Value <> limiteHoras Then
                resExecucao.Mensagem = "O limite de horas não pode ser alterado, pois o banco de horas já possui lançamentos de horas para funcionários. " & vbCrLf & "Banco de horas : " & rsFuncionarios.Fields("Codigo_bch").Value & " - " & rsFuncionarios.Fields("Descricao_bch").Value
                resExecucao.Sucesso = False
                Return resExecucao
            End If

            ' A qtdeLimiteSaldo of 0 or less skips the balance check. The Filter keeps the rows
            ' whose Horaslancadas exceeds it, so a limit of 40 lists a posting with 42 hours.
            If qtdeLimiteSaldo > 0 Then
                rsFuncionarios.Filter = " Horaslancadas > " & qtdeLimiteSaldo

                If Not rsFuncionarios.EOF Then
                    resExecucao.Mensagem = "Existem lançamentos de banco de horas com total de horas lançadas maior que o limite de saldo. " & vbCrLf &
                                           "Banco de horas  : " & rsFuncionarios.Fields("Codigo_bch").Value & " - " & rsFuncionarios.Fields("Descricao_bch").Value & vbCrLf &
                                           "Limite de saldo : " & convData.ConverterDoubleParaTimeString(qtdeLimiteSaldo)

                    resExecucao.AddMensagem(" ")
                    resExecucao.AddMensagem("Dados dos lançamentos:")
                    Do While Not rsFuncionarios.EOF
                        resExecucao.AddMensagem(
                                            "Funcionário   : " & rsFuncionarios.Fields("CodPes_CapRH").Value & " - " & rsFuncionarios.Fields("Nome_Pes").Value & vbCrLf &
                                            "Empresa       : " & rsFuncionarios.Fields("Empresa_CapRH").Value & " - " & rsFuncionarios.Fields("Desc_emp").Value & vbCrLf &
                                            "Obra          : " & rsFuncionarios.Fields("Obra_CapRH").Value & " - " & rsFuncionarios.Fields("descr_obr").Value & vbCrLf &
                                            "Sindicato     : " & rsFuncionarios.Fields("CodigoSind_Sind").Value & " - " & rsFuncionarios.Fields("NomeSindicato").Value & vbCrLf &
                                            "Mês folha     : " & CDate(rsFuncionarios.Fields("DataFolha_CapRhBH").Value).ToString("MM/yyyy") & vbCrLf &
                                            "Horas lançadas: " & convData.ConverterDoubleParaTimeString(rsFuncionarios.Fields("Horaslancadas").Value)
                                            )
                        resExecucao.AddMensagem(" ")
                        rsFuncionarios.MoveNext()
                    Loop
                    resExecucao.Sucesso = False

                End If
            End If

            ' The loop above leaves the cursor at EOF under a filter. Clearing the Filter and
            ' calling MoveFirst bring back every row for the period check, which runs even when
            ' the balance check failed.
            rsFuncionarios.Filter = ""
            rsFuncionarios.MoveFirst()

            'Verificar meses folha sem a vigência do banco de horas
            Do While Not rsFuncionarios.EOF
                vigenciaFimBH = fim

                ' When the bank has no end, the posting's own month takes its place, so only the
                ' lower bound can fail.
                If String.IsNullOrEmpty(vigenciaFimBH) Then
                    vigenciaFimBH = rsFuncionarios.Fields("DataFolha_CapRhBH").Value
                End If

                ' A bank running from March to December 2023 flags postings for February 2023 and
                ' January 2024. Every date must parse with CDate.
                If CDate(rsFuncionarios.Fields("DataFolha_CapRhBH").Value) < CDate(inicio) Or CDate(rsFuncionarios.Fields("DataFolha_CapRhBH").Value) > CDate(vigenciaFimBH) Then
                    ' msgGeral works as a flag, so the heading and the failure are added once,
                    ' before the first listed posting.
                    If String.IsNullOrEmpty(msgGeral) Then
                        msgGeral = "Um ou mais lançamentos de banco de horas ficaram fora da vigência do banco de horas."
                        resExecucao.AddMensagem(msgGeral)
                        resExecucao.AddMensagem(" ")
                        resExecucao.Sucesso = False
                    End If

                    resExecucao.AddMensagem(
                                            "Funcionário   : " & rsFuncionarios.Fields("CodPes_CapRH").Value & " - " & rsFuncionarios.Fields("Nome_Pes").Value & vbCrLf &
                                            "Empresa       : " & rsFuncionarios.Fields("Empresa_CapRH").Value & " - " & rsFuncionarios.Fields("Desc_emp").Value & vbCrLf &
                                            "Obra          : " & rsFuncionarios.Fields("Obra_CapRH").Value & " - " & rsFuncionarios.Fields("descr_obr").Value & vbCrLf &
                                            "Sindicato     : " & rsFuncionarios.Fields("CodigoSind_Sind").Value & " - " & rsFuncionarios.Fields("NomeSindicato").Value & vbCrLf &
                                            "Mês folha     : " & CDate(rsFuncionarios.Fields("DataFolha_CapRhBH").Value).ToString("MM/yyyy") & vbCrLf &
                                            "Horas lançadas: " & convData.ConverterDoubleParaTimeString(rsFuncionarios.Fields("Horaslancadas").Value)
                                        )
                    resExecucao.AddMensagem(" ")
                End If
                rsFuncionarios.MoveNext()
            Loop

            Return resExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Validar se existe lançamentos para os funcionários vinculados que está fora do período de vigência do vínculo com sindicato
    ''' </summary>
    ''' <returns>Objeto com a ResultadoExecucao preenchido com o resultado da execução e mensagem com explicações</returns>
    Public Function ValidarLancamentosAlteracaoVinculoSindicatoBancoHoras(ByVal inicio As String, ByVal fim As String, ByVal codBancoHoras As Integer, ByVal numBHS As Integer) As ResultadoExecucao
        Dim resExecucao As New ResultadoExecucao
        Dim gerBancoHoras As New GerBancoHoras
        Dim rsFuncionarios As UAUADODB.Recordset
        Dim convData As New ConversaoDatas
        Dim vigenciaFimBH As String
        Dim msgGeral As String = String.Empty

        Try
            resExecucao.Sucesso = True

            rsFuncionarios = gerBancoHoras.ConsultarLancamentosPorBancoHoras(codBancoHoras)

            'Contingência para não acessar as rotinas abaixo quando o banco de horas está em modo de edição (inserido na tentativa de resolver o problema 17598)
            If rsFuncionarios.RecordCount = 0 Then
                Return resExecucao
            End If

            'Verificar meses folha sem a vigência do vínculo de sindicato
            rsFuncionarios.Filter = " Num_bhs =  " & numBHS
            ' The Filter limits the loop to postings of link numBHS. With no matching posting, the
            ' loop does not run and the result stays successful.
            Do While Not rsFuncionarios.EOF
                vigenciaFimBH = fim

                ' An open link end falls back to the bank end. When that is also null, it falls
                ' back to the posting's own month, which leaves only the start bound.
                If String.IsNullOrEmpty(vigenciaFimBH) Then
                    If Not IsDBNull(rsFuncionarios.Fields("TerminoVigencia_bch").Value) Then
                        vigenciaFimBH = rsFuncionarios.Fields("TerminoVigencia_bch").Value
                    Else
                        vigenciaFimBH = rsFuncionarios.Fields("DataFolha_CapRhBH").Value
                    End If
                End If

                If CDate(rsFuncionarios.Fields("DataFolha_CapRhBH").Value) < CDate(inicio) Or CDate(rsFuncionarios.Fields("DataFolha_CapRhBH").Value) > CDate(vigenciaFimBH) Then
                    If String.IsNullOrEmpty(msgGeral) Then
                        msgGeral = "Um ou mais lançamentos de banco de horas ficaram fora da vigência do sindicato."
                        resExecucao.AddMensagem(msgGeral)
                        resExecucao.AddMensagem(" ")
                        resExecucao.Sucesso = False
                    End If

                    resExecucao.AddMensagem(
                                            "Funcionário   : " & rsFuncionarios.Fields("CodPes_CapRH").Value & " - " & rsFuncionarios.Fields("Nome_Pes").Value & vbCrLf &
                                            "Empresa       : " & rsFuncionarios.Fields("Empresa_CapRH").Value & " - " & rsFuncionarios.Fields("Desc_emp").Value & vbCrLf &
                                            "Obra          : " & rsFuncionarios.Fields("Obra_CapRH").Value & " - " & rsFuncionarios.Fields("descr_obr").Value & vbCrLf &
                                            "Sindicato     : " & rsFuncionarios.Fields("CodigoSind_Sind").Value & " - " & rsFuncionarios.Fields("NomeSindicato").Value & vbCrLf &
                                            "Mês folha     : " & CDate(rsFuncionarios.Fields("DataFolha_CapRhBH").Value).ToString("MM/yyyy") & vbCrLf &
                                            "Horas lançadas: " & convData.ConverterDoubleParaTimeString(rsFuncionarios.Fields("Horaslancadas").Value)
                                        )
                    resExecucao.AddMensagem(" ")
                End If
                rsFuncionarios.MoveNext()
            Loop

            Return resExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validar se existe lançamentos para os funcionários vinculados que está fora do período de vigência do vínculo com empresa
    ''' </summary>
    ''' <returns>Objeto com a ResultadoExecucao preenchido com o resultado da execução e mensagem com explicações</returns>
    Public Function ValidarLancamentosAlteracaoVinculoEmpresaBancoHoras(ByVal inicio As String, ByVal fim As String, ByVal codBancoHoras As Integer, ByVal numBHE As Integer) As ResultadoExecucao
        Dim resExecucao As New ResultadoExecucao
        Dim gerBancoHoras As New GerBancoHoras
        Dim rsFuncionarios As UAUADODB.Recordset
        Dim convData As New ConversaoDatas
        Dim vigenciaFimBH As String
        Dim msgGeral As String = String.Empty

        Try
            resExecucao.Sucesso = True

            rsFuncionarios = gerBancoHoras.ConsultarLancamentosPorBancoHoras(codBancoHoras)

            'Contingência para não acessar as rotinas abaixo quando o banco de horas está em modo de edição 
            If rsFuncionarios.RecordCount = 0 Then
                Return resExecucao
            End If

            'Verificar meses folha sem a vigência do vínculo de empresa
            rsFuncionarios.Filter = " Num_bhe =  " & numBHE
            Do While Not rsFuncionarios.EOF
                vigenciaFimBH = fim

                ' For an open company link, the posting's own month takes its place, so only the
                ' start bound applies.
                If String.IsNullOrEmpty(vigenciaFimBH) Then
                    vigenciaFimBH = rsFuncionarios.Fields("DataFolha_CapRhBH").Value
                End If

                ' Only postings whose Num_bhs reads as 0 are flagged here. Postings tied to a
                ' union link are left to ValidarLancamentosAlteracaoVinculoSindicatoBancoHoras.
                If ((CDate(rsFuncionarios.Fields("DataFolha_CapRhBH").Value) < CDate(inicio) Or CDate(rsFuncionarios.Fields("DataFolha_CapRhBH").Value) > CDate(vigenciaFimBH)) And MetodosGerais.Dbl(rsFuncionarios.Fields("Num_bhs").Value) = 0) Then
                    If String.IsNullOrEmpty(msgGeral) Then
                        msgGeral = "Um ou mais lançamentos de banco de horas ficaram fora da vigência da empresa."
                        resExecucao.AddMensagem(msgGeral)
                        resExecucao.AddMensagem(" ")
                        resExecucao.Sucesso = False
                    End If

                    resExecucao.AddMensagem(
                                            "Funcionário   : " & rsFuncionarios.Fields("CodPes_CapRH").Value & " - " & rsFuncionarios.Fields("Nome_Pes").Value & vbCrLf &
                                            "Empresa       : " & rsFuncionarios.Fields("Empresa_CapRH").Value & " - " & rsFuncionarios.Fields("Desc_emp").Value & vbCrLf &
                                            "Obra          : " & rsFuncionarios.Fields("Obra_CapRH").Value & " - " & rsFuncionarios.Fields("descr_obr").Value & vbCrLf &
                                            "Sindicato     : " & rsFuncionarios.Fields("CodigoSind_Sind").Value & " - " & rsFuncionarios.Fields("NomeSindicato").Value & vbCrLf &
                                            "Mês folha     : " & CDate(rsFuncionarios.Fields("DataFolha_CapRhBH").Value).ToString("MM/yyyy") & vbCrLf &
                                            "Horas lançadas: " & convData.ConverterDoubleParaTimeString(rsFuncionarios.Fields("Horaslancadas").Value)
                                        )
                    resExecucao.AddMensagem(" ")
                End If
                rsFuncionarios.MoveNext()
            Loop

            Return resExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se a empresa está vinculada a algum banco de horas
    ''' </summary>
    Public Function ValidarExclusaoEmpresaVincBancoHoras(ByVal empresa As Integer) As ResultadoExecucao
        Dim resExecucao As New ResultadoExecucao
        Dim gerBancoHoras As New GerBancoHoras
        Dim bancoHoras As New Repositorio.BancoHoras
        Dim gerEmpresas As New GerEmpresas

        Try
            'Pesquisar se a empresa está vinculado em algum banco de horas
            bancoHoras = gerBancoHoras.ConsultarBancoHorasPorEmpresa(empresa)

            ' Sucesso is set only when no bank uses the company. Every linked bank is listed.
            If bancoHoras.RowCount > 0 Then
                resExecucao.Mensagem = "A empresa está vinculada em um ou mais banco de horas. " & vbCrLf &
                                       "Antes de excluir a empresa, será necessário excluir os vínculos na tela de controle de banco de horas, no módulo folha." & vbCrLf &
                                       "Empresa : " & empresa & " - " & gerEmpresas.ConsultarEmpresaChave(empresa).Desc_emp

                Do While Not bancoHoras.EOF
                    resExecucao.AddMensagem("Banco de horas : " & bancoHoras.Codigo_bch & " - " & bancoHoras.Descricao_bch)
                    resExecucao.AddMensagem("")
                    bancoHoras.MoveNext()
                Loop
                Return resExecucao
            End If
            resExecucao.Sucesso = True
            Return resExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se o banco de horas já possui algum sindicato vinculado
    ''' </summary>
    Public Function ValidarExclusaoSindicatoVincBancoHoras(ByVal sindicato As Integer) As ResultadoExecucao
        Dim resExecucao As New ResultadoExecucao
        Dim gerBancoHoras As New GerBancoHoras
        Dim bancoHoras As New Repositorio.BancoHoras
        Dim gerSindicatos As New GerSindicato
        Dim gerPessoas As New GerPessoas

        Try
            bancoHoras = gerBancoHoras.ConsultarBancoHorasPorSindicato(sindicato)

            ' Sucesso is set only when no bank uses the union. Every linked bank is listed.
            If bancoHoras.RowCount > 0 Then
                resExecucao.Mensagem = "O sindicato está vinculado em um ou mais banco de horas. " & vbCrLf &
                                       "Antes de excluir o sindicato, será necessário excluir os vínculos na tela de controle de banco de horas, do módulo folha." & vbCrLf &
                                       "Sindicato : " & gerSindicatos.ConsultaSindicatoPeloCodigoPessoa(sindicato).CodigoSind_Sind & " - " & gerPessoas.ConsultarPessoasPorChave(sindicato).Nome_pes

                Do While Not bancoHoras.EOF
                    resExecucao.AddMensagem("Banco de horas : " & bancoHoras.Codigo_bch & " - " & bancoHoras.Descricao_bch)
                    resExecucao.AddMensagem("")
                    bancoHoras.MoveNext()
                Loop
                Return resExecucao
            End If
            resExecucao.Sucesso = True

            Return resExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se a rubrica está vinculada ao um ou mais bancos de horas
    ''' </summary>
    ''' <param name="codProvDesc">Código da rubrica</param>
    ''' <returns>ResultadoExecucao resExecucao</returns>
    Public Function ValidarInativarProvDescVincBancoHoras(ByVal codProvDesc As Integer) As ResultadoExecucao
        Dim resExecucao As New ResultadoExecucao
        Dim gerBancoHoras As New GerBancoHoras
        Dim bancoHoras As New Repositorio.BancoHoras
        Dim gerProventoDesconto As New GerProventoDesconto

        Try
            'Pesquisar se a rubrica está vinculado em algum banco de horas
            bancoHoras = gerBancoHoras.ConsultarBancoHorasPorProvDesc(codProvDesc)

            ' The pay item can be made inactive only when no bank references it. Every linked bank
            ' is listed.
            If bancoHoras.RowCount > 0 Then
                resExecucao.Mensagem = "A rubrica não pode ser inativada, pois está vinculada em um ou mais banco de horas. " & vbCrLf &
                                       "Antes de inativar, será necessário desvincular a rubrica na tela de controle de banco de horas, no módulo folha." & vbCrLf &
                                       "Rubrica : " & codProvDesc & " - " & gerProventoDesconto.ConsultarProvDescGeraisPorChave(codProvDesc).Descricao_PD

                Do While Not bancoHoras.EOF
                    resExecucao.AddMensagem("Banco de horas : " & bancoHoras.Codigo_bch & " - " & bancoHoras.Descricao_bch)
                    resExecucao.AddMensagem("")
                    bancoHoras.MoveNext()
                Loop
                Return resExecucao
            End If
            resExecucao.Sucesso = True

            Return resExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se as rubricas do banco de horas esta sendo utilizada em algum calculo na rubrica CHPREH
    ''' </summary>
    ''' <param name="numBH">Número do banco de horas</param>
    ''' <param name="CodInfCredito">Código do informativo de saldo de horas</param>
    ''' <param name="codInfDebito">Código do informativo de horas compensadas</param>
    ''' <param name="codRubricaPgto">Código da rubrica de pagamento de horas extra</param>
    ''' <param name="codRubricaDebito">Código da rubrica para desconto de horas em compensação</param>
    ''' <returns>ResultadoExecucao resExecucao</returns>
    Public Function ValidaAlteracaoRubricasBancoDeHoras(ByVal numBH As Integer, ByVal CodInfCredito As Integer, ByVal codInfDebito As Integer, ByVal codRubricaPgto As Integer, ByVal codRubricaDebito As Integer) As ResultadoExecucao
        Dim res As New ResultadoExecucao
        Dim capRHBancoDeHora As New UAUADODB.RecordsetClass
        Dim gerProventoDesconto As New GerProventoDesconto
        Dim provDesc As New Repositorio.ProvDesc
        Dim gerBancoHora As New GerBancoHoras
        Dim bancoHora As New Repositorio.BancoHoras
        Dim gerCalcFolha As New GerCalculoFolha
        Dim rubricasUsadas As String = ""
        Dim resultadoValidacao As ResultadoExecucao

        Try
            res.Sucesso = True

            ' numBH 0 skips the usage check and goes straight to the nature checks.
            If numBH > 0 Then
                bancoHora = gerBancoHora.ConsultarBancoHorasPorChave(numBH)

                ' Collects the stored codes being replaced, not the new ones. Only codes already
                ' used in calculations can block the change.
                If bancoHora.ProvDescDebitoInfo_bch <> codInfDebito Then
                    ' Str adds a leading space for the sign, so the list reads like " 12,  15".
                    ' Trim is used to test for an empty list, and the message trims only the outer
                    ' spaces.
                    rubricasUsadas = rubricasUsadas & IIf(Trim(rubricasUsadas) = "", Str(bancoHora.ProvDescDebitoInfo_bch), ", " & Str(bancoHora.ProvDescDebitoInfo_bch))
                End If

                If bancoHora.ProvDescSaldoInfo_bch <> CodInfCredito Then
                    rubricasUsadas = rubricasUsadas & IIf(Trim(rubricasUsadas) = "", Str(bancoHora.ProvDescSaldoInfo_bch), ", " & Str(bancoHora.ProvDescSaldoInfo_bch))
                End If

                If bancoHora.ProvDescDesconto_bch <> codRubricaDebito Then
                    rubricasUsadas = rubricasUsadas & IIf(Trim(rubricasUsadas) = "", Str(bancoHora.ProvDescDesconto_bch), ", " & Str(bancoHora.ProvDescDesconto_bch))
                End If

                If bancoHora.ProvDescPagto_bch <> codRubricaPgto Then
                    rubricasUsadas = rubricasUsadas & IIf(Trim(rubricasUsadas) = "", Str(bancoHora.ProvDescPagto_bch), ", " & Str(bancoHora.ProvDescPagto_bch))
                End If

                ' Verificar se a rubrica foi utilizada em algum cálculado da CHPREH
                If rubricasUsadas <> "" Then
                    ' The comma-separated list is passed as one argument. Any row means at least
                    ' one replaced code was already used, and the method returns before the nature
                    ' checks.
                    capRHBancoDeHora = gerBancoHora.ConsultaCalculoPorRubrica(rubricasUsadas)

                    If Not capRHBancoDeHora.EOF Then
                        res.Sucesso = False
                        res.AddMensagem(String.Format("A(s) rubrica(s) {0} não pode(m) ser alterada(s) pois já foi(ram) utilizada(s) nos cálculos do banco de horas.", rubricasUsadas.Trim))
                        Return res
                    End If
                End If

            End If

            'Pesquisar para pegar a natureza do ProvDesc
            provDesc = gerProventoDesconto.ConsultarProventosDescontosGeraisPorChave(CodInfCredito)

            ' Each of the four new codes is checked for its role: credit info, compensated info,
            ' payment and deduction. Failures accumulate instead of returning.
            resultadoValidacao = New ValidadorCoerenciaNaturezaRubrica(provDesc.Natureza_PD,
                provDesc.QtdeValor_PD, provDesc.Tipo_PD, ValidadorCoerenciaNaturezaRubrica.EnTipoCoerencia.InfoHorasExtra,
                provDesc.Descricao_PD).ValidarCoerenciaBancoDeHoras

            If Not resultadoValidacao.Sucesso Then
                res.AddTexto(resultadoValidacao.Mensagem)
            End If


            provDesc = gerProventoDesconto.ConsultarProventosDescontosGeraisPorChave(codInfDebito)

            resultadoValidacao = New ValidadorCoerenciaNaturezaRubrica(provDesc.Natureza_PD,
                provDesc.QtdeValor_PD, provDesc.Tipo_PD, ValidadorCoerenciaNaturezaRubrica.EnTipoCoerencia.InfoHorasCompensadas,
                provDesc.Descricao_PD).ValidarCoerenciaBancoDeHoras

            If Not resultadoValidacao.Sucesso Then
                res.AddTexto(resultadoValidacao.Mensagem)
            End If


            provDesc = gerProventoDesconto.ConsultarProventosDescontosGeraisPorChave(codRubricaPgto)

            resultadoValidacao = New ValidadorCoerenciaNaturezaRubrica(provDesc.Natureza_PD,
                provDesc.QtdeValor_PD, provDesc.Tipo_PD, ValidadorCoerenciaNaturezaRubrica.EnTipoCoerencia.PagamentoHorasExtras,
                provDesc.Descricao_PD).ValidarCoerenciaBancoDeHoras

            If Not resultadoValidacao.Sucesso Then
                res.AddTexto(resultadoValidacao.Mensagem)
            End If


            provDesc = gerProventoDesconto.ConsultarProventosDescontosGeraisPorChave(codRubricaDebito)

            resultadoValidacao = New ValidadorCoerenciaNaturezaRubrica(provDesc.Natureza_PD,
                provDesc.QtdeValor_PD, provDesc.Tipo_PD, ValidadorCoerenciaNaturezaRubrica.EnTipoCoerencia.FaltasAtrasos,
                provDesc.Descricao_PD).ValidarCoerenciaBancoDeHoras

            If Not resultadoValidacao.Sucesso Then
                res.AddTexto(resultadoValidacao.Mensagem)
            End If

            ' The final Sucesso comes from QuantidadeMensagens, not from the individual validation
            ' results.
            res.Sucesso = res.QuantidadeMensagens = 0

            Return res
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Validar as regras de inclusão, alteração e exclusão de lançamento de banco de horas
    ''' </summary>
    ''' <param name="dadosLancamentoBancoHoras">Objeto de transferência com os dados necessários</param>
    ''' <param name="acaoLancamentoHoras">Tipo de ação que está fazendo uso da validação</param>
    ''' <returns>ResultadoExecucao com mensagem se houver</returns>
    Public Function ValidarMovimentacaoBancoHoras(dadosLancamentoBancoHoras As Folha.BancoHoras.EntidadeBancoDeHora, acaoLancamentoHoras As enmTipoAcaoLancamentoBancoHoras) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao
        Dim mensagemValidacao As String = String.Empty
        Dim mensagensFinal As String = String.Empty
        Dim gerEmpresa As New GerEmpresas
        Dim gerCalcFolha As New GerCalculoFolha
        Dim gerESocialEventos As New GerESocialEventos
        Dim gerCalcRescisao As New GerCalculoRescisao
        Dim gerCapacitacao As New GerCapacitacao
        Dim gerBH As New GerBancoHoras
        Try
            resultado.Sucesso = True

            ' With no NumCapRH, only the missing-link message is produced and none of the other
            ' checks run.
            If (dadosLancamentoBancoHoras.NumCapRH).Equals(Nothing) Then
                mensagemValidacao = String.Format("- O funcionário '{0}' cujo a matrícula '{1}' deve estar relacionado ao banco de horas.", dadosLancamentoBancoHoras.CodFuncionario, dadosLancamentoBancoHoras.MatriculaFuncionario) & vbCrLf
            Else
                'Validação-01: Não deve gravar o lançamento do banco de horas, caso o mês folha esteja fechado
                If gerEmpresa.VerificaSeEmMesFechado(dadosLancamentoBancoHoras.Empresa, CDate(dadosLancamentoBancoHoras.MesFolha)) Then
                    mensagemValidacao = mensagemValidacao & String.Format("- O mês folha {0} está fechado.", DateTime.Parse(dadosLancamentoBancoHoras.MesFolha).ToString("MM/yyyy")) & vbCrLf
                Else

                    ' Deletion skips the period, notice, active and limit checks. A closed month
                    ' skips them for every action.
                    If Not {enmTipoAcaoLancamentoBancoHoras.excluir}.Contains(acaoLancamentoHoras) Then
                        ' True means no union bank is in force for the month. The notice, active
                        ' and limit checks run only when the month is inside a bank.
                        If ValidarFuncionarioForaDoPeriodoBancoHoras(dadosLancamentoBancoHoras.NumCapRH, dadosLancamentoBancoHoras.MesFolha) Then
                            mensagemValidacao = mensagemValidacao & String.Format("- O mês folha {0} está fora do período do banco de horas.", DateTime.Parse(dadosLancamentoBancoHoras.MesFolha).ToString("MM/yyyy")) & vbCrLf
                        Else
                            'Validação-02: O funcionário não pode estar com aviso prévio
                            If ValidarFuncionarioAvisoPrevio(dadosLancamentoBancoHoras.NumCapRH, dadosLancamentoBancoHoras.MesFolha) Then
                                mensagemValidacao = mensagemValidacao & String.Format("- O funcionário {0} está em período de aviso prévio.", dadosLancamentoBancoHoras.CodFuncionario) & vbCrLf
                            End If

                            'Validação-03: O funcionário deve estar ativo
                            If Not ValidarFuncionarioAtivo(dadosLancamentoBancoHoras.NumCapRH) Then
                                mensagemValidacao = mensagemValidacao & String.Format("- O funcionário {0} não está ativo.", dadosLancamentoBancoHoras.CodFuncionario) & vbCrLf
                            End If

                            'Validação-04: Verificar se não ultrapassou a quantidade de horas do limite ou de saldo
                            If dadosLancamentoBancoHoras.Tipo = 0 Then
                                ' Only entries of Tipo 0 are checked against the limit.
                                resultadoValidacao = ValidarLancamentoLimiteSaldoBancoDeHoras(dadosLancamentoBancoHoras.Empresa, dadosLancamentoBancoHoras.Obra, dadosLancamentoBancoHoras.MesFolha, dadosLancamentoBancoHoras.NumCapRH, dadosLancamentoBancoHoras.QuantidadeHoras)
                                If Not resultadoValidacao.Sucesso Then
                                    mensagemValidacao = mensagemValidacao & resultadoValidacao.Mensagem
                                End If
                            End If
                        End If
                    End If
                End If

                'Validação-05: Não pode excluir, alterar ou inserir lançamento diário caso exista um calculo posterior para o mês folha ou mês posterior
                If gerCalcFolha.VerifiqueCalculosPosterioresFuncionario(ConversaoDatas.ObterPrimeirotDiaDoMes(CDate(dadosLancamentoBancoHoras.MesFolha), False), dadosLancamentoBancoHoras.NumCapRH) Then
                    ' Validations 05 to 08 sit outside the closed-month branch. They run for every
                    ' action, including deletion and a closed month, and add to the same message
                    ' text.
                    mensagemValidacao = mensagemValidacao & String.Format("- O mês folha {0} ou mês posterior possui cálculo de folha realizado.", DateTime.Parse(dadosLancamentoBancoHoras.MesFolha).ToString("MM/yyyy")) & vbCrLf
                End If

                'Validação-06: Não pode ter rescisão
                If gerCalcRescisao.VerificarExisteRescisao(ConversaoDatas.ObterPrimeirotDiaDoMes(CDate(dadosLancamentoBancoHoras.MesFolha), False), ConversaoDatas.ObterUltimoDiaDoMes(CDate(dadosLancamentoBancoHoras.MesFolha), False), dadosLancamentoBancoHoras.NumCapRH) Then
                    mensagemValidacao = mensagemValidacao & String.Format("- O funcionário {0} possui rescisão.", dadosLancamentoBancoHoras.CodFuncionario) & vbCrLf
                End If

                'Validação-07: Não pode ter o evento S-1200 ativo no mês ou em mês posterior
                If gerESocialEventos.VerifiqueSeHaS1200AtivoNoMesOuPosterior(dadosLancamentoBancoHoras.NumCapRH, CDate(dadosLancamentoBancoHoras.MesFolha)) Then
                    mensagemValidacao = mensagemValidacao & String.Format("- O funcionário {0} possui o evento S-1200 ativo no mês, ou em mês posterior.", dadosLancamentoBancoHoras.CodFuncionario) & vbCrLf
                End If

                'Validação-08: Não pode Inserir, Excluir ou Alterar lançamento de diário, caso a Data de admissão do funcionário seja superior que mês folha
                If CDate(gerCapacitacao.ConsultarCapacitacaoRHPelaChave(dadosLancamentoBancoHoras.NumCapRH).DtAdimissao_CapRH) > ConversaoDatas.ObterUltimoDiaDoMes(CDate(dadosLancamentoBancoHoras.MesFolha), False) Then
                    mensagemValidacao = mensagemValidacao & String.Format("- O funcionário {0} não pode ter lançamentos antes da data de admissão.", dadosLancamentoBancoHoras.CodFuncionario) & vbCrLf
                End If
            End If

            'Verificar se já não houve um erro que impedirá a inserção do lançamento do banco de horas
            If Not mensagemValidacao.Equals("") Then
                ' The name is looked up only when there is a message to show.
                If dadosLancamentoBancoHoras.NomeFuncionario.Equals("") Then
                    dadosLancamentoBancoHoras.NomeFuncionario = gerBH.RetornarNomeFuncionario(dadosLancamentoBancoHoras.CodFuncionario)
                End If

                ' The employee line is left out when CodFuncionario is 0 or less. The month line
                ' always appears, so MesFolha must parse as a date.
                If dadosLancamentoBancoHoras.CodFuncionario > 0 Then
                    mensagensFinal = "Funcionário : " & dadosLancamentoBancoHoras.CodFuncionario & " - " & dadosLancamentoBancoHoras.NomeFuncionario & vbCrLf
                End If
                mensagensFinal = mensagensFinal & "Mês folha : " & DateTime.Parse(dadosLancamentoBancoHoras.MesFolha).ToString("MM/yyyy") & vbCrLf

                resultado.Sucesso = False
                resultado.Mensagem = mensagensFinal & mensagemValidacao
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ValidarFuncionarioForaDoPeriodoBancoHoras(numCapRh As Integer, mesFolha As String) As Boolean
        Dim gerBancoHoras As New GerBancoHoras

        Try
            ' True means outside the bank: no union bank code was found for the month. mesFolha
            ' must parse with CDate.
            Return gerBancoHoras.ObtenhaCodigoBancoDeHorasSindicatoVigente(numCapRh, CDate(mesFolha)) = 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Function ValidarFuncionarioAvisoPrevio(numCapRh As Integer, mesFolha As String) As Boolean
        Dim gerBancoHoras As New GerBancoHoras
        Dim capacitacao As New Repositorio.CapacitacaoRH

        Try
            ' True means the employee is in a notice period, and the entry is blocked.
            Return gerBancoHoras.ConsultarFuncionarioAvisoPrevio(numCapRh, mesFolha).RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ValidarFuncionarioAtivo(numCapRh As Integer) As Boolean
        Dim gerBancoHoras As New GerBancoHoras
        Dim capacitacao As New Repositorio.CapacitacaoRH

        Try
            ' True means active. Callers block the entry when this is False.
            Return gerBancoHoras.ConsultarFuncionarioAtivo(numCapRh).RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Validar a tela de permissões de um usuário
    ''' </summary>
    ''' <param name="usuario"></param>
    ''' <returns>ResultadoExecucao</returns>
    Public Function ValidarPermissaoMovimentacaoHoras(ByVal usuario As String, ByVal acaoLancamentoHoras As enmTipoAcaoLancamentoBancoHoras) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim mensagem As String = String.Empty
        Try
            resultado.LimparMensagem()

            ' Any other action value leaves the message empty, and the check passes.
            Select Case acaoLancamentoHoras
                Case enmTipoAcaoLancamentoBancoHoras.inserir
                    mensagem = Me.ValidarPermissao(EnumPermissaoUAU.Inclusao, "FLMOVBANCOHORA", usuario)
                Case enmTipoAcaoLancamentoBancoHoras.alterar
                    mensagem = Me.ValidarPermissao(EnumPermissaoUAU.Alteracao, "FLMOVBANCOHORA", usuario)
                Case enmTipoAcaoLancamentoBancoHoras.excluir
                    mensagem = Me.ValidarPermissao(EnumPermissaoUAU.Exclusao, "FLMOVBANCOHORA", usuario)
            End Select

            If Not mensagem.Equals(String.Empty) Then
                resultado.Mensagem = mensagem
                Return resultado
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Function ValidarLancamentoLimiteSaldoBancoDeHoras(empresa As Integer, obra As String, mesFolha As String, numCapRh As Integer, qtdeLancamento As Double) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerBancoDeHoras As New GerBancoHoras
        Dim limiteHoras As Double
        Dim tipoLimite As Byte
        Dim recBancoDeHoras As New UAUADODB.Recordset
        Dim recCabBancoHoras As New UAUADODB.Recordset
        Dim horasLancadas As Double
        Dim convData As New ConversaoDatas

        Try
            resultado.Sucesso = True

            ' The key joins company and work site with a pipe, so company 1 and site 3 give "1|3".
            ' If the employee belongs to no bank for that month, no limit applies and the result
            ' stays successful.
            recBancoDeHoras = gerBancoDeHoras.ConsultarFuncionariosVinculadosBancoHorasPorMes(empresa & "|" & obra, CDate(mesFolha), numCapRh)
            If Not recBancoDeHoras.EOF Then
                recCabBancoHoras = gerBancoDeHoras.ConsultarLancamentosPorBancoHoras(recBancoDeHoras.Fields("Codigo_bch").Value)
                ' Ajustar o valor do lançamento para ajustar erro do banco de dados para valores 0.0343 vai apenas para 0.03, ficando faltando 1 minuto no cálculo
                If Not recCabBancoHoras.EOF Then
                    'Não pode ser zero, quem defini a qtde de horas é o informativo
                    horasLancadas = MetodosGerais.Dbl(recBancoDeHoras.Fields("Qtdelancada").Value)
                End If
                ' Rounds the new quantity to six decimals by formatting it and parsing it back.
                ' For example, 1.23456789 becomes 1.234568, so small fractions of an hour add up
                ' without losing a minute. Format and CDbl both use the current culture's
                ' separators, so the round trip depends on them agreeing.
                qtdeLancamento = CDbl(Format(qtdeLancamento, "###,###,###,###,##0.000000"))
                ' The total tested is the new entry plus the employee's own hours already entered in
                ' the month (Qtdelancada of the employee's row). With none, the earlier total counts as 0.
                qtdeLancamento = qtdeLancamento + horasLancadas


                ' LimiteHora_bch chooses the ceiling. A value of 1 uses the employee's weekly
                ' hours and 2 uses the bank's balance limit. Any other value means there is no
                ' limit, and the entry passes.
                tipoLimite = recBancoDeHoras.Fields("LimiteHora_bch").Value
                If tipoLimite = 1 Then
                    limiteHoras = recBancoDeHoras.Fields("HoraTrabSem_CapRh").Value
                ElseIf tipoLimite = 2 Then
                    limiteHoras = recBancoDeHoras.Fields("QtdeLimiteSaldo_bch").Value
                Else
                    Return resultado
                End If

                ' Realizar a validação do limite de horas
                If qtdeLancamento > limiteHoras Then
                    resultado.Sucesso = False
                    If tipoLimite = 1 Then
                        resultado.Mensagem = String.Format("A quantidade de horas lançadas ultrapassou a quantidade de horas semanais configurada no cadastro do funcionário.{0}Horas semanais: {1} {2}Horas lançadas: {3}", vbCrLf, convData.ConverterDoubleParaTimeString(recBancoDeHoras.Fields("HoraTrabSem_CapRh").Value), vbCrLf, convData.ConverterDoubleParaTimeString(qtdeLancamento))
                    Else
                        resultado.Mensagem = String.Format("A quantidade de horas lançadas ultrapassou o limite de horas cadastrado para o banco de horas.{0}Banco de horas: {1} - {2}{3}Limite de horas: {4}{5}Horas lançadas: {6}", vbCrLf, recBancoDeHoras.Fields("Codigo_bch").Value, recBancoDeHoras.Fields("Descricao_bch").Value, vbCrLf, convData.ConverterDoubleParaTimeString(recBancoDeHoras.Fields("QtdeLimiteSaldo_bch").Value), vbCrLf, convData.ConverterDoubleParaTimeString(qtdeLancamento))
                    End If

                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Validar se um ou mais lançamentos para compensação de horas: existe para o mesmo mês/funcionário, está fechado ou tem cálculo posterior
    '''  do banco de horas está fora do período do banco de horas ou do sindicato/empresa (se informado)
    ''' </summary>
    ''' <param name="listCompensacao">Lista com os dados para compensação de horas</param>
    ''' <param name="usuario">Usuário que fez a validação</param>
    ''' <returns>Objeto com a ResultadoExecucao preenchido com o resultado da execução e mensagem com explicações</returns>
    Public Function ValidarCompensacaoHoras(listCompensacao As List(Of Folha.BancoHoras.EntidadeBancoDeHora), usuario As String) As ResultadoExecucao
        Dim beanBH As New Folha.BancoHoras.EntidadeBancoDeHora
        Dim resExecucao As New ResultadoExecucao
        Dim gerEmpresa As New GerEmpresas
        Dim gerCalcFolha As New GerCalculoFolha
        Dim gerCalcRescisao As New GerCalculoRescisao
        Dim gerBH As New GerBancoHoras
        Dim msgFuncionario As String = ""
        Dim msgGeralFuncionario As String = " Já existe(m) registro(s) de compensação para: " & vbCrLf
        Dim dtMesFolha As DateTime
        Dim msgValidacao As StringBuilder
        Dim msgFuncionarioParaRetorno As String = ""

        Try

            resExecucao.LimparMensagem()

            For Each beanBH In listCompensacao
                ' Items whose Compensar is "0" are skipped. An empty list, or one where every item
                ' is "0", succeeds.
                If Not "0".Equals(beanBH.Compensar) Then
                    ' MesFolha holds month/year, so "01/" is put in front to get the first day of
                    ' the month.
                    dtMesFolha = CDate("01/" & beanBH.MesFolha)

                    msgValidacao = New StringBuilder
                    ' The permission is checked while no message is held, so a message set by
                    ' an earlier item is kept.
                    If String.IsNullOrEmpty(msgFuncionario) Then
                        msgFuncionario = Me.ValidarPermissao(EnumPermissaoUAU.Inclusao, "FLMOVBANCOHORA", usuario)
                    End If

                    'Validação-01: Não pode realizar a compensação caso já exista um registro de compensação para o mesmo funcionário + mês folha
                    If gerBH.ConsultarCompensacaoPorMesFolha(beanBH.NumCapRH, "01/" & beanBH.MesFolha).RowCount > 0 Then
                        msgValidacao.AppendLine(String.Format(" Mês folha: {0}", beanBH.MesFolha))
                        msgValidacao.AppendLine(String.Format(" Funcionário: {0}", beanBH.NomeFuncionario))
                        msgValidacao.AppendLine(String.Format(" Código : {0}", beanBH.CodFuncionario))
                        msgValidacao.AppendLine(String.Format(" Matrícula: {0} ", beanBH.MatriculaFuncionario))
                        ' Duplicate compensations accumulate across all items in
                        ' msgFuncionarioParaRetorno.
                        msgFuncionarioParaRetorno &= msgValidacao.ToString & vbCrLf
                    End If

                    'Validação-02: Não pode gravar o lançamento do banco de horas, caso o mês folha esteja fechado
                    If gerEmpresa.VerificaSeEmMesFechado(beanBH.Empresa, dtMesFolha) Then
                        ' msgFuncionario holds one message at a time. A later failing check
                        ' replaces it, so only the last value set is reported.
                        msgFuncionario = String.Format(" O mês folha {0} está fechado.", beanBH.MesFolha.ToString) & vbCrLf
                    End If
                    'Validação-03: Não pode alterar, inserir ou excluir um lançamento se existir um calculo posterior para o mês folha ou mês posterior
                    If gerCalcFolha.VerifiqueCalculosPosterioresFuncionario(dtMesFolha, beanBH.NumCapRH) Then
                        msgFuncionario = String.Format(" O mês folha {0} ou mês posterior possui cálculo de folha realizado.", DateTime.Parse(beanBH.MesFolha).ToString("MM/yyyy")) & vbCrLf
                    End If
                    'Validação-04: Não pode ter rescisão
                    If gerCalcRescisao.VerificarExisteRescisao(dtMesFolha, ConversaoDatas.ObterUltimoDiaDoMes(dtMesFolha, False), beanBH.NumCapRH) Then
                        msgFuncionario = String.Format(" O funcionário {0} possui rescisão.", beanBH.CodFuncionario) & vbCrLf
                    End If
                    'Validação-05: Validar se o banco de horas já pegou a quantidade de horas calculada para o período
                    If ValidarFuncionarioForaDoPeriodoBancoHoras(beanBH.NumCapRH, beanBH.MesFolha) Then
                        msgFuncionario = String.Format(" O mês folha {0} está fora do período do banco de horas.", DateTime.Parse(beanBH.MesFolha).ToString("MM/yyyy")) & vbCrLf
                    End If

                End If

            Next

            'Verificar se já não houve um erro que impedirá a inserção do lançamento do banco de horas
            If Not String.IsNullOrEmpty(msgFuncionario) Or Not String.IsNullOrEmpty(msgFuncionarioParaRetorno) Then
                ' The duplicate heading is placed first only when a duplicate was found.
                msgGeralFuncionario = If(String.IsNullOrEmpty(msgFuncionarioParaRetorno), "", msgGeralFuncionario & msgFuncionarioParaRetorno)
                resExecucao.Mensagem = msgGeralFuncionario & msgFuncionario
                Return resExecucao
            End If

            ' Sucesso is set to True only here, after no message was collected.
            resExecucao.Sucesso = True
            Return resExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
