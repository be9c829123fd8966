' Checks and stores people's bank accounts and web portal credentials, and answers phone and
' employee lookups. ValidaCriacaoCredenciaisUAUWeb and AlteraCredenciaisUAUWeb both find the
' person by CPF, and the update also matches on birth date. ValidaRecuperarCredenciaisUAUWeb and
' EnviaEmailCredenciaisUAUWeb build the same lookup by login or e-mail, but only the validator
' checks how many rows match. So the e-mail is sent correctly only after validation has returned
' an empty string for the same inputs.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Functions
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Utils
Imports UAUADODB

Partial Public Class GerPessoas

    ''' <summary>
    ''' Filters on the person only, so every phone type comes back, unlike ConsultarPesTelTipo.
    ''' </summary>
    Public Function ConsultarPessoaTelefone(codPes As Integer) As PesTel
        Dim vw As New PesTel
        Try
            vw.Where.Pes_tel.value = codPes
            vw.Query.Load("AND")
            Return vw
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns True when at least one CapacitacaoRH row for the person has Funcionario_CapRH set to
    ''' 1.
    ''' </summary>
    Public Function ConsultarPessoaFuncionario(codPes As Integer) As Boolean
        Dim vw As New CapacitacaoRH
        Try
            vw.Where.CodPes_CapRH.value = codPes
            vw.Where.Funcionario_CapRH.value = 1
            vw.Query.Load("AND")
            If vw.DefaultView.EOF Then Return False Else Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' An empty result means the account passed every check. Otherwise each failure adds its own
    ''' line, and the submitted data follows at the end. The parameter has no type, so its members
    ''' are resolved late-bound at run time.
    ''' </summary>
    Public Function ValidaDadosBancoConta(dadosPessoaBanco) As String
        Dim msgValidaConta As String : msgValidaConta = ""
        Dim validaDac As Integer

        Dim objGerCCorrente As New GerCCorrente
        Dim objGerBanco As New GerBanco
        Dim objPesBanco As New PesBanco
        Dim objGerPessoas As New GerPessoas

        Try
            ' Banks 479, 641 and 745 skip the dash rule. For any other bank the dash must exist
            ' and be neither first nor last: "10200-3" passes, while "-102003" (position 1) and
            ' "102003-" (position 7, the length) fail.
            If Not (dadosPessoaBanco.banco = 479 Or  'Banco Original
               dadosPessoaBanco.banco = 641 Or  'Banco Alvorada
               dadosPessoaBanco.banco = 745) Then    'Banco Citibank
                validaDac = InStr(dadosPessoaBanco.conta, "-")
                If validaDac = 0 Or validaDac = 1 Or validaDac = Len(dadosPessoaBanco.conta) Then
                    msgValidaConta = "O Número da Conta - Dac deve estar no seguinte formato: [Conta - Dac] Ex. 10200-3"
                End If
            End If

            ' Replacing the dash with 0 lets "10200-3" be tested as "1020003", so the dash alone
            ' does not fail the numeric check.
            If Not IsNumeric(dadosPessoaBanco.conta.Replace("-", "0")) Then  'Validar o numero da conta
                msgValidaConta += vbCrLf & "A Conta deve conter apenas números."
            End If

            If Not IsNumeric(dadosPessoaBanco.agencia.Replace("-", "0")) Then  'Validar o insert da agencia
                msgValidaConta += vbCrLf & "A agência deve conter apenas números."
            End If

            If objGerBanco.ConsultarBancoPorChave(dadosPessoaBanco.banco).DefaultView.EOF Then
                msgValidaConta += vbCrLf & "O banco informado não existe no banco de dados."
            End If

            If objGerPessoas.ConsultarPessoasPorChave(dadosPessoaBanco.codigoPessoa).DefaultView.EOF Then
                msgValidaConta += vbCrLf & "A pessoa informada não existe no banco de dados."
            End If

            ' Account type 2 is refused for anyone without an employee training record.
            If Not ConsultarPessoaFuncionario(dadosPessoaBanco.codigoPessoa) = True And dadosPessoaBanco.tipo = 2 Then
                msgValidaConta += vbCrLf & "O tipo de conta 2 - FGTS só é permitido para funcionários."
            End If
            ' The duplicate and automatic-debit checks run only when every earlier check passed.
            ' Their messages therefore never appear together with format errors.
            If msgValidaConta = String.Empty Then
                If Not objGerBanco.ConsultarAgenciaContaPorPessoa(dadosPessoaBanco.codigoPessoa, dadosPessoaBanco.conta, dadosPessoaBanco.agencia, dadosPessoaBanco.banco).DefaultView.EOF Then
                    msgValidaConta += vbCrLf & "Essa pessoa já possui essa agência e conta para o banco " & dadosPessoaBanco.banco & "."
                Else
                    ' The numeric bank code is compared with string literals. For these four
                    ' banks, validation itself calls
                    ' AlterarStatusDebitoAutomaticoDaContaDoClienteAnterior before any account is
                    ' inserted.
                    Select Case dadosPessoaBanco.banco
                        Case "237", "1", "341", "104" 'Bradesco, Banco do Brasil, Itau, Caixa Economica
                            objGerCCorrente.AlterarStatusDebitoAutomaticoDaContaDoClienteAnterior(dadosPessoaBanco.codigoPessoa, dadosPessoaBanco.banco)
                        Case Else
                            ' Other banks fail here only when automatic debit is requested.
                            If dadosPessoaBanco.debitoAutomatico = True Then
                                msgValidaConta += vbCrLf & "Débito Automático somente é permitido para os bancos:" & vbCrLf & "237 - BCO BRADESCO SA , 1 - BCO DO BRASIL SA, 341 - BCO ITAU, 104 - BCO CAIXA EC FEDERAL"
                            End If
                    End Select

                End If
            End If
            If msgValidaConta <> String.Empty Then
                msgValidaConta += vbCrLf & "Código da pessoa: " & dadosPessoaBanco.codigoPessoa & vbCrLf &
                                  "Nº Banco: " & dadosPessoaBanco.banco & vbCrLf &
                                  "Agência: " & dadosPessoaBanco.agencia & vbCrLf &
                                  "Conta: " & dadosPessoaBanco.conta
            End If
            Return msgValidaConta
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the message of the first failing check, or an empty string when credentials may be
    ''' created. The CPF must match exactly one person.
    ''' </summary>
    Public Function ValidaCriacaoCredenciaisUAUWeb(cpf As String, data As Date, login As String, email As String) As String
        Dim pes As New Pessoas
        Dim rst As New Recordset
        Dim dataNascimento As Date
        ' A Date left at its default equals Nothing and skips this step. Reparsing the short date
        ' string keeps only the date, so a time part cannot upset the later comparison.
        If data <> Nothing Then
            If Not Date.TryParse(data.ToShortDateString, data) Then
                Return "Não foi informada a data de nascimento."
            End If
        End If
        rst = pes.LoadSqlRecordset(String.Format("SELECT * FROM Pessoas WHERE cpf_pes = '{0}';", Replace(cpf, "'", "''")), Nothing, CommandTypeEnum.adCmdStoredProc)
        If rst.RecordCount = 0 Then
            Return "Pessoa não encontrada."
        ElseIf rst.RecordCount > 1 Then
            Return "Várias pessoas encontradas com o mesmo CPF."
        Else
            rst.MoveFirst()
            'Verifica se a pessoa possui criptografia ativa, ela será impedida de alterar as próprias informações.
            Using la As New LogAuditoriaLgpd
                Dim resultadoExecucao As ResultadoExecucao = la.ExisteCriptografiaAtiva(rst.Fields("Cod_pes").Value, 0)
                If resultadoExecucao.Sucesso Then
                    Return resultadoExecucao.Mensagem
                End If
            End Using
            ' The stored birth date is also cut to its date part before comparing.
            If IsDBNull(rst.Fields("dtnasc_pes").Value) OrElse Not Date.TryParse(CDate(rst.Fields("dtnasc_pes").Value).ToShortDateString, dataNascimento) Then
                Return "A data de nascimento dessa pessoa ainda não foi definida."
            ElseIf dataNascimento.CompareTo(data) <> Nothing Then
                Return "Data de nascimento incorreta."
            ElseIf IsDBNull(rst.Fields("Email_pes").Value) OrElse String.IsNullOrEmpty(rst.Fields("Email_pes").Value) Then
                Return "O e-mail dessa pessoa ainda não foi definido."
            ElseIf Not (";" & rst.Fields("Email_pes").Value.ToString.ToLower() & ";").Contains(";" & email.ToLower & ";") Then
                Return "O e-mail informado não é o mesmo e-mail vinculado à pessoa."
            ElseIf Not IsDBNull(rst.Fields("Login_pes").Value) AndAlso Not String.IsNullOrEmpty(rst.Fields("Login_pes").Value) Then
                Return "Essa pessoa já possui um login."
            Else
                Dim rst2 As New Recordset
                ' The chosen login must not belong to any person yet.
                rst2 = pes.LoadSqlRecordset(String.Format("SELECT * FROM Pessoas WHERE Login_pes = '{0}';", Replace(login, "'", "''")), Nothing, CommandTypeEnum.adCmdStoredProc)
                If rst2.RecordCount > 0 Then
                    Return "Login já está sendo utilizado."
                Else
                    Return ""
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Updates every row matching both CPF and birth date. The password is stored in the form
    ''' CriptografaPortalUAU returns.
    ''' </summary>
    Public Sub AlteraCredenciaisUAUWeb(cpf As String, data As Date, login As String, senha As String)
        Dim sql As New System.Text.StringBuilder
        Dim senhaCriptografada As String
        Dim pes As New Pessoas
        ' Slices the date text by position. This assumes a "dd/MM/yyyy ..." string, where
        ' characters 0–1 are the day, 3–4 the month and 6–9 the year, giving "yyyy-MM-dd".
        Dim dataFormatada As String = data.ToString.Substring(6, 4) & "-" & data.ToString.Substring(3, 2) & "-" & data.ToString.Substring(0, 2)
        senhaCriptografada = Criptografia.CriptografaPortalUAU(senha)
        sql.Append("UPDATE pessoas ")
        sql.Append(String.Format("SET Login_pes = '{0}', Senha_pes = '{1}' ", Replace(login, "'", "''"), Replace(senhaCriptografada, "'", "''")))
        sql.Append(String.Format("WHERE cpf_pes = '{0}' AND dtnasc_pes = '{1}';", Replace(cpf, "'", "''"), dataFormatada))
        pes.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
    End Sub

    ''' <summary>
    ''' A login takes precedence over an e-mail. The e-mail search uses LIKE with wildcards on both
    ''' sides, so part of an address can match, and more than one match is refused.
    ''' </summary>
    Public Function ValidaRecuperarCredenciaisUAUWeb(Login As String, Email As String) As String
        Dim pes As New Pessoas
        Dim sql As New System.Text.StringBuilder
        Dim rst As New Recordset

        If Login <> "" Then
            sql.Append("SELECT * FROM Pessoas ")
            sql.Append(String.Format("WHERE Login_pes = '{0}';", Replace(Login, "'", "''")))
        ElseIf Email <> "" Then
            sql.Append("SELECT * FROM Pessoas ")
            sql.Append(String.Format("WHERE Email_pes LIKE '%{0}%';", Replace(Email, "'", "''")))
        Else
            Return "Login ou e-mail devem ser informados."
        End If
        rst = pes.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
        If rst.RecordCount = 0 Then
            Return "Pessoa não encontrada."
        ElseIf rst.RecordCount > 1 Then
            Return "Múltiplas pessoas encontradas."
        End If
        rst.MoveFirst()
        ' Appending "" turns a DBNull field into an empty string, so null and empty are treated
        ' alike.
        If rst.Fields("Login_pes").Value & "" = "" Then
            Return "Essa pessoa não possui um login."
        ElseIf rst.Fields("Email_pes").Value & "" = "" Then
            Return "Essa pessoa não possui um Email cadastrado."
        ElseIf Email IsNot Nothing AndAlso Email <> "" AndAlso Not rst.Fields("Email_pes").Value.ToString.ToLower().Contains(Email.ToLower) Then
            Return "Email incorreto."
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the same lookup as ValidaRecuperarCredenciaisUAUWeb. With neither login nor e-mail
    ''' the SQL text stays empty, and the first row is taken without checking the count.
    ''' </summary>
    Public Function EnviaEmailCredenciaisUAUWeb(Login As String, Email As String, usuarioLogado As String) As Boolean
        Dim pes As New Pessoas
        Dim sql As New System.Text.StringBuilder
        Dim rst As New Recordset

        If Login <> "" Then
            sql.Append("SELECT * FROM Pessoas ")
            sql.Append(String.Format("WHERE Login_pes = '{0}';", Replace(Login, "'", "''")))
        ElseIf Email <> "" Then
            sql.Append("SELECT * FROM Pessoas ")
            sql.Append(String.Format("WHERE Email_pes LIKE '%{0}%';", Replace(Email, "'", "''")))
        End If
        rst = pes.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
        rst.MoveFirst()
        Dim msg As New EmailMensagem
        Dim mailExterno As New GerMailExterno
        Dim conteudo As New System.Text.StringBuilder
        Dim senhaUAUWebCriptografada As String
        ' Reverses the encoding applied in AlteraCredenciaisUAUWeb. The result goes into the
        ' message body as plain text, since ConteudoEmHtml is False.
        senhaUAUWebCriptografada = Criptografia.DesCriptografaPortalUAU(rst.Fields("Senha_pes").Value)
        conteudo.AppendLine("Olá " & rst.Fields("nome_pes").Value + ",")
        conteudo.AppendLine("")
        conteudo.AppendLine("Suas credenciais para acessar o UAUWeb são:")
        conteudo.AppendLine("")
        conteudo.AppendLine("        Login: " & rst.Fields("Login_pes").Value)
        conteudo.AppendLine("        Senha: " & senhaUAUWebCriptografada)
        ' The whole Email_pes value becomes the recipient. Once sending returns, the result is
        ' always True, and exceptions reach the caller.
        msg.AddDestinatario(rst.Fields("Email_pes").Value)
        msg.Assunto = "Recuperação de Senha UAUWeb"
        msg.ConteudoEmHtml = False
        msg.Conteudo = conteudo.ToString
        mailExterno.EnviarEmailExterno(msg, EmailSmtpServidor.TipoContaEmail.Usuario, usuarioLogado)

        Return True
    End Function

End Class
