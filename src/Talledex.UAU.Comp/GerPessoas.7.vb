' Validates and queries person records: duplicate e-mail checks driven by a general setting,
' billing-address length limits, and the NIF and taxation fields checked against the nation of a
' state. It also reads and writes people, phones, individual data, deficiencies, salary rows and
' company links. Readers either fill a repository object through its Where and Query builders and
' call Load, or pass raw SQL to LoadDefaultView or LoadSqlRecordset. Writers create a new
' repository on each call and pass an Info object to Insert or Alter. Validators start from
' success and downgrade the result as checks fail, and every catch block rethrows.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports UAUADODB

Partial Public Class GerPessoas

    ''' <summary>
    ''' Returns success unless the setting WPermiteEmailDuplicado, read with default SIM, is NAO and
    ''' some address in email is stored for a different person. The person being edited is
    ''' recognised by codPessoa when it is above -1, and only otherwise by cpfCnpj, so passing a
    ''' code makes cpfCnpj irrelevant.
    ''' </summary>
    Public Function ValidarEmailDuplicadoPessoa(ByVal email As String, ByVal cpfCnpj As String, Optional ByVal codPessoa As Integer = -1) As ResultadoExecucao

        Dim ResultadoExecucao As New ResultadoExecucao
        Dim tPessoas As New Repositorio.Pessoas
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim arrEmail As String()
        Dim idx As Integer
        Dim idxPessoa As Integer
        Dim emailPessoaJaCadastrado As Boolean
        Dim arrEmailGravado As String()
        Dim emailDuplicado As Boolean
        ' Holds the code and name of the last conflicting row. It is read only when emailDuplicado
        ' was set for the current address, and setting that flag also rewrites this value, so a
        ' stale value from an earlier address is never reported.
        Dim codigoPessoa As String = String.Empty
        Dim msgRetorno As String = String.Empty

        Try
            ResultadoExecucao.Sucesso = True

            ' An empty or null e-mail is never checked against the table and returns success.
            If String.IsNullOrEmpty(email) Then Return ResultadoExecucao


            If gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WPermiteEmailDuplicado", "SIM").ToUpper = "NAO" Then
                arrEmail = Split(email, ";")
                For idxPessoa = 0 To UBound(arrEmail)
                    ' The cleaned and trimmed value is written back into the array, so the
                    ' comparison and the message both use it.
                    arrEmail(idxPessoa) = Trim(TrocarCaracteresEspeciais(arrEmail(idxPessoa)))
                    If Not Trim(arrEmail(idxPessoa)) = "" Then
                        tPessoas = ConsultarPessoaContendoParteDoEmail(arrEmail(idxPessoa))
                        If tPessoas.RowCount > 0 Then
                            ' Reset for each address so that a conflict on one address does not
                            ' mark the next.
                            emailDuplicado = False
                            Do While Not tPessoas.DefaultView.EOF
                                arrEmailGravado = Split(tPessoas.Email_pes, ";")
                                For idx = 0 To UBound(arrEmailGravado)


                                    If Trim(LCase(arrEmailGravado(idx))) = LCase(arrEmail(idxPessoa)) Then
                                        emailPessoaJaCadastrado = False
                                        ' A match on the person's own row is not a conflict. With
                                        ' codPessoa -1 and a blank cpfCnpj, every matching row is
                                        ' a conflict.
                                        If codPessoa > -1 Then
                                            If tPessoas.Cod_pes = codPessoa Then
                                                emailPessoaJaCadastrado = True
                                            End If
                                        ElseIf Not String.IsNullOrEmpty(cpfCnpj) AndAlso tPessoas.Cpf_pes = cpfCnpj Then
                                            emailPessoaJaCadastrado = True
                                        End If

                                        If Not emailPessoaJaCadastrado Then
                                            emailDuplicado = True
                                            ' Overwritten on each conflicting row, so when several
                                            ' people own the address the message names the last
                                            ' one read.
                                            codigoPessoa = tPessoas.Cod_pes & " - Nome: " & tPessoas.Nome_pes
                                        End If


                                    End If
                                Next
                                tPessoas.MoveNext()
                            Loop
                            If emailDuplicado Then
                                tPessoas.DefaultView.MoveFirst()
                                msgRetorno += vbCrLf & "O e-mail [" & arrEmail(idxPessoa) & "] já encontra-se cadastrado para a pessoa [Código: " & codigoPessoa & "]. "
                                ResultadoExecucao.Sucesso = False
                            End If
                        End If
                    End If
                Next
                ' The prefix is added once, before the accumulated lines, and only when at least
                ' one conflict was found.
                If Not msgRetorno = "" Then ResultadoExecucao.Mensagem = "O sistema está configurado para não permitir e-mail duplicado. " & msgRetorno
            End If
            Return ResultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when LimitaEndereco is off or every length fits. Otherwise it
    ''' returns one sentence per oversized field, each ended by a carriage return except the Cidade
    ''' one.
    ''' </summary>
    Public Function ValidarEndereco(ByVal strEnd As String, ByVal strNumEnd As String, ByVal strBairro As String, ByVal strCidade As String, ByVal strComplemento As String) As String
        Dim msgRetorno As String = ""
        Dim strEndereco As String = ""
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU

        Try

            If gerConfiguracoesUAU.LimitaEndereco() = False Then
                Return ""
            End If

            ' The limit applies to street, complement and number joined with no separator. A
            ' street of 30 characters, a complement of 8 and a number of 5 give 43, which is above
            ' 40, so the message reports atual: 43.
            strEndereco = strEnd + strComplemento + strNumEnd

            If Not String.IsNullOrEmpty(strEndereco) AndAlso
                strEndereco.Length > 40 Then

                msgRetorno = "O campo 'Endereço + Complemento + Número' do Endereço de cobrança está com o tamanho acima do permitido: 40 | atual: " & strEndereco.Length & "." & Chr(13)
            End If

            ' Bairro and Cidade are each limited to 15 characters. An empty or null value is never
            ' reported.
            If Not String.IsNullOrEmpty(strBairro) AndAlso
               strBairro.Length > 15 Then

                msgRetorno &= "O campo 'Bairro - Endereço de cobrança' está com o tamanho acima do permitido: 15 | atual: " & strBairro.Length & "." & Chr(13)
            End If

            If Not String.IsNullOrEmpty(strCidade) AndAlso
               strCidade.Length > 15 Then

                msgRetorno &= "O campo 'Cidade - Endereço de cobrança' está com o tamanho acima do permitido: 15 | atual: " & strCidade.Length & "."
            End If

            Return msgRetorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Returns success unless the state's nation rules reject the pair of fields. With nation code
    ''' 105 both fields must be zero or less, and with any other code both must be at least 1. An
    ''' empty uf skips every check.
    ''' </summary>
    Public Function ValidarCampoIndicativoNIF_FormaTributacao(ByVal uf As String, indicativoNIF As Short, formaTributacao As Short, Optional ByVal codPes As Integer = 0) As ResultadoExecucao
        Try

            Dim resultadoExecucao As New ResultadoExecucao
            resultadoExecucao.Sucesso = True

            Dim strSQL As New StringBuilder
            If String.IsNullOrEmpty(uf) Then
                Return resultadoExecucao
            End If

            ' When codPes is given and ConsultarCapacitacaoRHPeloCodigoPesSemOsDemitidos finds no
            ' row for it, the fields are not validated and success is returned.
            If codPes > 0 Then
                Dim gerCapacitacao As New GerCapacitacao
                If gerCapacitacao.ConsultarCapacitacaoRHPeloCodigoPesSemOsDemitidos(codPes).RowCount = 0 Then
                    Return resultadoExecucao
                End If
            End If

            Using CadastroUF As New Repositorio.CadastroUF
                With strSQL
                    .AppendLine("    SELECT ISNULL(ESocial_Nacao, 0) AS ESocial_Nacao")
                    .AppendLine("      FROM Nacao")
                    .AppendLine("INNER JOIN CadastroUF")
                    .AppendLine("        ON CadastroUF.CodNacao_uf = Nacao.Codigo_Nacao")
                    ' Single quotes in uf are doubled, so a name such as D'Oeste stays inside the
                    ' SQL literal. Only active states (AtInat_uf 0) match, and a missing nation
                    ' value comes back as 0 through ISNULL.
                    .AppendLine($"    WHERE Desc_uf   = '{uf.Replace("'", "''")}'")
                    .AppendLine($"      AND AtInat_uf = {0}")
                End With

                CadastroUF.LoadDefaultView(strSQL.ToString)

                ' When no active state has that description, validation fails before any field
                ' rule runs.
                If CadastroUF.RowCount = 0 Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Não existe cadastro de UF ativo")
                    Return resultadoExecucao
                End If

                ' Val turns the column into a number. With ESocial_Nacao 105 and indicativoNIF 2,
                ' the pair is rejected and the method returns on the next check.
                If (indicativoNIF > 0 OrElse formaTributacao > 0) _
                    And Val(CadastroUF.GetColumn("ESocial_Nacao")) = 105 Then

                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Os campos (Indicativo NIF e Forma de tributação) não devem " &
                    "ser preenchidos para funcionário residente no Brasil")

                End If

                ' Code 105 stops here whether or not the check above failed, so the
                ' mandatory-field rule below never applies to it.
                If Val(CadastroUF.GetColumn("ESocial_Nacao")) = 105 Then Return resultadoExecucao

                ' Either field below 1 fails, so indicativoNIF 1 with formaTributacao 0 is
                ' rejected.
                If indicativoNIF < 1 OrElse formaTributacao < 1 Then

                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Preenchimento dos campos (Indicativo NIF e Forma de tributação) obrigatória para funcionário não residente no Brasil")

                End If

                Return resultadoExecucao

            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Returns distinct code, name and CPF rows. NomePes is used with LIKE exactly as given, so the
    ''' caller supplies any wildcards. An empty name drops the name filter.
    ''' </summary>
    Public Function ConsultarPessoasPorNome(NomePes As String, EnumTipoPes As EnumTipoPessoa) As Repositorio.Pessoas

        Dim Pessoas As New Repositorio.Pessoas

        Pessoas.Query.Distinct = True

        Pessoas.Query.AddResultColumn("Cod_pes")
        Pessoas.Query.AddResultColumn("Nome_pes")
        Pessoas.Query.AddResultColumn("Cpf_pes")

        If Not String.IsNullOrEmpty(NomePes) Then
            Pessoas.Where.Nome_pes.Operator = WhereParameter.Operand.Like
            Pessoas.Where.Nome_pes.Value = NomePes
        End If

        ' Only the Fisica and Juridica values filter by Tipo_pes. Any other value returns both
        ' kinds.
        Select Case EnumTipoPes
            Case  _
           EnumTipoPessoa.Fisica _
         , EnumTipoPessoa.Juridica
                Pessoas.Where.Tipo_pes.Value = EnumTipoPes
        End Select

        Pessoas.Query.Load()

        Return Pessoas

    End Function

    ''' <summary>
    ''' Consultar pessoas ativas.
    ''' </summary>
    ''' <returns>Pessoas</returns>
    Public Function ConsultarPessoasAtivas() As UAUADODB.Recordset

        Try

            Dim pessoas As New Repositorio.Pessoas
            Dim uAurecordset As New DAL.UAUrecordset

            Dim query As String

            ' With no criterion, the built query lists every active person.
            query = MontarConsultaPessoasAtivas()

            uAurecordset = pessoas.LoadSqlRecordset(query)
            ' The sort is set on the loaded recordset, not in the SQL.
            uAurecordset.Sort = "Cod_pes"

            Return uAurecordset


        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Function ConsultarPessoas() As Repositorio.Pessoas

        Dim pessoas As New Repositorio.Pessoas
        Try

            pessoas.Query.AddResultColumn("Cod_pes")
            pessoas.Query.AddResultColumn("Nome_pes")
            pessoas.Query.AddResultColumn("Cpf_pes")
            ' Only rows with AtInat_pes 0 are returned, the same active test used by the other
            ' queries here.
            pessoas.Where.AtInat_pes.Value = 0
            pessoas.Query.Load()

            Return pessoas

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Consultar Pessoas ativas de acordo com o critério passado como parâmetro.
    ''' </summary>
    ''' <param name="criterio">Critério de consulta</param>
    ''' <returns>Pessoas</returns>
    Public Function ConsultarPessoasAtivas(criterio As String) As Repositorio.Pessoas

        Dim pessoas As New Repositorio.Pessoas

        Try

            ' The criterion is matched inside the SQL built by MontarConsultaPessoasAtivas, and
            ' the sort is applied after loading.
            pessoas.loadDefaultView(MontarConsultaPessoasAtivas(criterio))
            pessoas.Sort = "Cod_pes"

            Return pessoas


        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Montar a consulta de pessoas ativas.
    ''' </summary>
    ''' <param name="criterio">Critério de consulta</param>
    ''' <returns>String com consulta</returns>
    Public Function MontarConsultaPessoasAtivas(Optional criterio As String = "") As String

        Dim strSql As New StringBuilder

        Try
            ' {0} is a line break and {1} is the criterion with quotes doubled. An empty criterion
            ' makes '' = '' true and returns everything. Otherwise the text is searched anywhere
            ' in name, code, trade name or CPF, so "12" matches code 312 as well as a name
            ' containing 12.
            strSql.AppendFormat("SELECT * FROM (SELECT DISTINCT Cod_pes, Nome_pes, NomeFant_pes, Cpf_pes, 'A' AS ITEM {0}" &
                                "                FROM Pessoas WITH (NOLOCK) {0}" &
                                "               INNER JOIN  PesSGQ {0}" &
                                "                  ON PesSGQ.CodPessoas_pes = Pessoas.cod_pes {0}" &
                                "                 AND (Cliente_pes = 1 OR Fornecedor_pes = 1 OR Funcionario_pes = 1 OR CodPessoas_pes IS NULL) {0}" &
                                "               WHERE atInat_pes = 0 {0}" &
                                vbTab & vbTab & vbTab & "     UNION {0}" &
                                vbTab & vbTab & vbTab & "    SELECT * FROM (SELECT DISTINCT Cod_pes, Nome_pes, NomeFant_pes, Cpf_pes, 'A' AS ITEM {0}" &
                                "                               FROM Pessoas WITH (NOLOCK) {0}" &
                                "                               LEFT JOIN PesSGQ WITH (NOLOCK) {0}" &
                                "                                 ON (Pessoas.Cod_Pes = PesSGQ.CodPessoas_Pes) {0}" &
                                "                              WHERE atInat_pes = 0 AND  PesSGQ.CodPessoas_pes IS NULL) AS Pessoas) AS Pessoas {0}" &
                                " WHERE ('{1}' = '' OR ( Nome_pes     LIKE '%{1}%'    {0}" &
                                "                   OR   Cod_pes      LIKE '%{1}%'    {0}" &
                                "                   OR   NomeFant_pes LIKE '%{1}%'    {0}" &
                                "                   OR   Cpf_pes      LIKE '%{1}%' )) {0}" _
                                 , Environment.NewLine _
                                 , If(criterio, String.Empty).Replace("'", "''")
                                 )

            Return strSql.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consultar Fornecedor do SGQ
    ''' </summary>
    ''' <returns>Recordset com todos os Fornecedores do SGQ</returns>
    Public Function ConsultarFornecedoresSGQ(codEmpresa As Int64) As Repositorio.PesSGQ

        Try

            Dim pesSGQ As New Repositorio.PesSGQ

            pesSGQ.Query.AddResultColumn("Cod_pes")
            pesSGQ.Query.AddResultColumn("Nome_pes")
            pesSGQ.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.INNER)
            pesSGQ.Joins.Item("Pessoas").CodPessoas_pes.JoinColumn = "Cod_pes"
            pesSGQ.Where.Emp_pes.Value = codEmpresa

            ' The supplier test is added with AND, inside its own parentheses, after the company
            ' filter.
            pesSGQ.Query.AddConjunction(Conj.And)
            pesSGQ.Query.OpenParenthesis()
            pesSGQ.Where.Fornecedor_pes.Value = 1
            pesSGQ.Query.CloseParenthesis()

            ' Grouping by code and name collapses repeated PesSGQ rows of the same person.
            pesSGQ.Query.AddGroupBy("Cod_pes")
            pesSGQ.Query.AddGroupBy("Nome_pes")
            pesSGQ.Query.AddOrderBy("Cod_pes", Dir.ASC)
            pesSGQ.Query.AddOrderBy("Nome_pes", Dir.ASC)

            pesSGQ.Query.Load()

            Return pesSGQ

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' condicaoWhereConsulta is placed after WHERE as raw SQL, so it must be valid SQL over the
    ''' joined tables, and an empty value returns every person. PesEndereco is left joined, so a
    ''' person with several addresses appears once per address.
    ''' </summary>
    Public Function ConsultarPessoasPorCondicao(ByVal condicaoWhereConsulta As String) As Repositorio.Pessoas

        Try
            Dim pessoa As New Repositorio.Pessoas
            Dim strConsulta As New StringBuilder

            strConsulta.Append("SELECT * FROM Pessoas")
            strConsulta.Append("  LEFT JOIN PesJur ON PesJur.cod_pj = Pessoas.cod_pes")
            strConsulta.Append("  LEFT JOIN PesFis ON PesFis.cod_pf = Pessoas.cod_pes")
            strConsulta.Append("  LEFT JOIN PesEndereco ON PesEndereco.CodPes_pend = Pessoas.cod_pes")

            If Not String.IsNullOrEmpty(condicaoWhereConsulta) Then
                strConsulta.AppendFormat(" WHERE {0} ", condicaoWhereConsulta)
            End If

            strConsulta.Append(" ORDER BY Pessoas.cod_pes")

            pessoa.loadDefaultView(strConsulta.ToString)

            Return pessoa

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The same raw WHERE rule applies here. Returns income and currency for each salary row,
    ''' ordered by person code.
    ''' </summary>
    Public Function ConsultarMoedaEValorPorCondicao(ByVal condicaoWhereConsulta As String) As Repositorio.SalarioFunc

        Try
            Dim SalarioFunc As New Repositorio.SalarioFunc
            Dim strConsulta As New StringBuilder

            strConsulta.Append("SELECT sf.Renda_SalF, sf.Moeda_SalF FROM SalarioFunc AS sf ")
            strConsulta.Append("JOIN Pessoas as p ")
            strConsulta.Append("ON p.cod_pes = sf.CodPes_SalF ")

            If Not String.IsNullOrEmpty(condicaoWhereConsulta) Then
                strConsulta.AppendFormat(" WHERE {0} ", condicaoWhereConsulta)
            End If

            strConsulta.Append(" ORDER BY sf.CodPes_SalF")

            SalarioFunc.loadDefaultView(strConsulta.ToString)

            Return SalarioFunc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns no rows when the code does not exist or the person is inactive.
    ''' </summary>
    Public Function ConsultarPessoasAtivaPorChave(codigo As Int32) As Repositorio.Pessoas

        Dim pesssoa As New Repositorio.Pessoas

        Try

            pesssoa.Where.Cod_pes.Value = codigo
            pesssoa.Where.AtInat_pes.Value = 0
            pesssoa.Query.Load()

            Return pesssoa

        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Sub InserirPesTel(Info As PesTelInfo)

        Try

            Dim telefone As New Repositorio.PesTel
            telefone.Insert(Info)


        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Clearing the local reference in Finally does not affect the caller's object.
    ''' </summary>
    Public Sub AlterarPesTel(telPesInfo As PesTelInfo)

        Dim telefone As New Repositorio.PesTel
        Try

            telefone.Alter(telPesInfo)

        Catch ex As Exception
            Throw

        Finally
            If telefone IsNot Nothing Then
                telefone = Nothing
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Returns every phone row whose Pes_tel equals the code. AtualizarProspectTel walks the result
    ''' as the person's phone list.
    ''' </summary>
    Public Function ConsultarTelefonePesPorChave(Pes_Tel As Integer) As Repositorio.PesTel

        Try

            Dim telPes As New Repositorio.PesTel

            telPes.Where.Pes_tel.Value = Pes_Tel

            telPes.Query.Load()

            Return telPes


        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Without blnValidaPesPros, this checks PesTel directly. Pes_Tel -1 searches all people. Any
    ''' other value searches only that person, or with Diferente everyone else, which lets a save
    ''' ignore the person's own phone. With blnValidaPesPros, the search goes to
    ''' ConsultarPessoasPorTelefone, and Pes_Tel and tipoComparacao are not used.
    ''' </summary>
    Public Function ExisteTelefonePessoa(ByVal Fone_Tel As String,
                                         ByVal DDD_Tel As String,
                                         Optional Pes_Tel As Integer = -1,
                                         Optional blnValidaPesPros As Boolean = False,
                                         Optional tipoComparacao As EnumTipoComparacao = EnumTipoComparacao.Igual) As Boolean

        Try
            Dim PesTel As New Repositorio.PesTel

            If Not blnValidaPesPros Then

                If Not (Pes_Tel = -1) Then

                    If tipoComparacao = EnumTipoComparacao.Diferente Then
                        PesTel.Where.Pes_tel.Operator = WhereParameter.Operand.Different
                    End If

                    PesTel.Where.Pes_tel.Value = Pes_Tel

                End If


                ' Stored DDD and number are left-padded with zeros to 4 and 11 characters before
                ' comparing, so the caller must pad its values the same way. DDD_tel 11 is
                ' compared as 0011, and the 9-digit number 987654321 as 00987654321.
                PesTel.Query.AddWhereParemeter(WhereParameter.Conj.And, "REPLICATE ( '0', 4 - LEN(DDD_tel)) + DDD_tel", SqlDbType.VarChar, WhereParameter.Operand.Equal, DDD_Tel)
                PesTel.Query.AddWhereParemeter(WhereParameter.Conj.And, "REPLICATE ( '0', 11 - LEN(Fone_tel)) + Fone_tel", SqlDbType.VarChar, WhereParameter.Operand.Equal, Fone_Tel)
                PesTel.Query.Load()

                If PesTel.RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            Else

                If ConsultarPessoasPorTelefone(Fone_Tel, DDD_Tel, blnValidaPesPros).RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns False when the person already has a phone marked principal, and True when none is
    ''' marked.
    ''' </summary>
    Public Function ExisteTelePrincipalPessoa(Pes_Tel As Integer) As Boolean

        Try

            Dim PesTel As New Repositorio.PesTel
            PesTel.Where.Pes_tel.Value = Pes_Tel
            PesTel.Where.Principal_tel.Value = 1
            PesTel.Query.Load()

            If PesTel.RowCount > 0 Then
                Return False
            Else
                Return True
            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Inserts one PesSGQ row for each Empresas row, flagging the person as client only, with
    ''' Audi_pes null. It does not check for existing links first.
    ''' </summary>
    Public Sub VincularEmpresasPessoas(CodPessoas_pes As Integer)

        Try

            Dim pesSGQ As New Repositorio.PesSGQ
            Dim strSQL As String = ""

            ' CodPessoas_pes is an Integer concatenated into the SQL, so it needs no quoting.
            strSQL = "INSERT INTO " & pesSGQ.QuerySource & " (CodPessoas_pes,Cliente_pes,Fornecedor_pes,Funcionario_Pes,QualiFor_pes,Audi_pes,Emp_pes) " &
           " SELECT " & CodPessoas_pes & " , 1, 0, 0, 0, Null, Codigo_Emp " &
           " FROM Empresas"

            pesSGQ.ExecuteSql(strSQL)


        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    Public Sub InserirPesFis(Info As PesFisInfo)

        Try

            Dim pessoaFisica As New Repositorio.PesFis
            pessoaFisica.Insert(Info)


        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Public Sub AlterarPesFis(Info As PesFisInfo)

        Dim pesFis As New Repositorio.PesFis
        Try
            pesFis.Alter(Info)


        Catch ex As Exception
            Throw

        Finally
            If Info IsNot Nothing Then
                Info = Nothing
            End If

        End Try

    End Sub

    Public Sub AlterarPesFisDeficiencia(Info As PesFisDeficienciaInfo)

        Dim pesFis As New Repositorio.PesFisDeficiencia
        Try
            pesFis.Alter(Info)


        Catch ex As Exception
            Throw

        Finally
            If Info IsNot Nothing Then
                Info = Nothing
            End If

        End Try

    End Sub

    Public Function ConsultarPesFisCodigo(CodigoPesFis As Integer) As Repositorio.PesFis

        Dim PesFis As New Repositorio.PesFis
        Try

            PesFis.Where.Cod_pf.Value = CodigoPesFis
            PesFis.Query.Load()

            Return PesFis


        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Deficiency rows are looked up by the person's code in Codigo_PesDef.
    ''' </summary>
    Public Function ConsultarPesFisDeficienciaCodigo(CodigoPesFis As Integer) As Repositorio.PesFisDeficiencia

        Dim PesFisDeficiencia As New Repositorio.PesFisDeficiencia
        Try

            PesFisDeficiencia.Where.Codigo_PesDef.Value = CodigoPesFis
            PesFisDeficiencia.Query.Load()

            Return PesFisDeficiencia


        Catch ex As Exception
            Throw

        End Try

    End Function


    Public Sub InserirRendaMoedaPessoa(Info As SalarioFuncInfo)

        Try

            Dim RendaMoedaPessoa As New Repositorio.SalarioFunc
            RendaMoedaPessoa.Insert(Info)


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Info is cleared only as a local reference after Alter. The caller still holds the object.
    ''' </summary>
    Public Sub AlterarRendaMoedaPessoa(Info As SalarioFuncInfo)

        Dim RendaMoedaPessoa As New Repositorio.SalarioFunc
        Try
            RendaMoedaPessoa.Alter(Info)


        Catch ex As Exception
            Throw

        Finally
            If Info IsNot Nothing Then
                Info = Nothing
            End If

        End Try

    End Sub


    ''' <summary>
    ''' Returns every SalarioFunc row of the person. An empty result means no income or currency is
    ''' recorded.
    ''' </summary>
    Public Function ConsultarSalarioFunc(CodigoPes As Integer) As Repositorio.SalarioFunc

        Dim RendaMoedaPessoa As New Repositorio.SalarioFunc
        Try

            RendaMoedaPessoa.Where.CodPes_SalF.Value = CodigoPes
            RendaMoedaPessoa.Query.Load()

            Return RendaMoedaPessoa


        Catch ex As Exception
            Throw

        End Try

    End Function
End Class
