' Person lookups built on the repository query builder. Each lookup sets result columns, joins and
' filters on a new Pessoas repository, calls Query.Load and returns the loaded repository. Joins
' to sales, prospects, users or the principal address let person rows be filtered or widened by
' related tables. BuscarPessoaDaVenda chains three lookups and returns the first one that yields
' exactly one row. AlterarPessoaAcessoPortal is the one writer here: it checks the LGPD audit
' encryption state, validates through ValidaDadosAcessoUauWeb, and only then runs a hand-built
' UPDATE.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.Net.Mail
Imports Talledex.UAU.Comp.RotinasString
Imports System.Data.SqlClient
Imports System.Data
Imports Talledex.UAU.Utils
Imports Talledex.UAU.Utils.Criptografia
Imports UAU.Cobranca.Services

Partial Public Class GerPessoas

    ''' <summary>
    ''' Consulta pessoas que possuem venda ativa como cliente
    ''' </summary>
    ''' <returns>Retorna dados de uma pessoa</returns>
    ''' <remarks>
    ''' <example>
    ''' Public Function ConsultarPessoasComVenda() As Talledex.UAU.Repositorio.Pessoas
    ''' </example>
    ''' </remarks>
    Public Function ConsultarPessoasComVenda() As Talledex.UAU.Repositorio.Pessoas
        Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas
        Try
            Dim on1 As String
            ' on1 becomes a derived table of client codes with type 0 from both VendaClientes and
            ' VendaRecClientes. UNION drops duplicates, so a person who is a client in both tables
            ' appears once.
            on1 = vbCrLf & "SELECT Cliente_cven FROM VendaClientes " & vbCrLf
            on1 = on1 & "WHERE Tipo_cven = 0 " & vbCrLf
            on1 = on1 & "UNION " & vbCrLf
            on1 = on1 & "SELECT Cliente_vrc FROM VendaRecClientes " & vbCrLf
            on1 = on1 & "WHERE tipo_vrc = 0 " & vbCrLf
            ' Distinct keeps the result to one row per person.
            repPessoas.Query.Distinct = True
            repPessoas.Query.AddResultColumn(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Cod_pes)
            repPessoas.Query.AddResultColumn(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Nome_pes)
            repPessoas.Query.AddResultColumn(Talledex.UAU.Repositorio.Pessoas.ColumnNames.NomeFant_Pes)
            ' The raw subquery text becomes the join source under the alias "Vendas", which the
            ' next line uses to look the join up.
            repPessoas.Joins.Add(on1, "Vendas", DAL.JoinParameter.enumJoinType.INNER, True)
            ' The derived table's column takes its name from the first SELECT of the union, so
            ' Cliente_cven is matched to Cod_pes even for codes that came from VendaRecClientes.
            repPessoas.Joins("Vendas").Cod_pes.JoinColumn = Talledex.UAU.Repositorio.Vendas.ColumnNames.Cliente_cven
            repPessoas.Query.AddOrderBy(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Cod_pes, DAL.WhereParameter.Dir.ASC)
            repPessoas.Query.Load()
        Catch ex As Exception
            Throw ex
        End Try
        Return repPessoas
    End Function


    ''' <summary>
    ''' Consulta Pessoas com Prospect Ativo
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarPessoasComProspect() As Talledex.UAU.Repositorio.Pessoas
        Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas
        Dim objProspect As New Talledex.UAU.Repositorio.Prospect
        Try
            repPessoas.Query.Distinct = True
            repPessoas.Query.AddResultColumn(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Cod_pes)
            repPessoas.Query.AddResultColumn(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Nome_pes)
            ' With an inner join, only persons who are the responsible person of at least one
            ' prospect are returned.
            repPessoas.Joins.Add(Talledex.UAU.Repositorio.Prospect.Schema.Name, DAL.JoinParameter.enumJoinType.INNER)
            repPessoas.Joins("Prospect").Cod_pes.JoinColumn = Talledex.UAU.Repositorio.Prospect.ColumnNames.CodPesRespons_ppt

            ' This filter requires a responsible person on the prospect. The inner join on this
            ' column already leaves out NULLs, because a NULL never satisfies the equality.
            objProspect.Where.CodPesRespons_ppt.Operator = DAL.WhereParameter.Operand.IS_NOT_NULL
            objProspect.Where.CodPesRespons_ppt.Value = DAL.WhereParameter.Operand.IS_NOT_NULL

            ' The prospect filter is added with the Prospect schema name, so it is qualified
            ' against the joined table and not against Pessoas.
            repPessoas.Query.AddWhereParemeter(Talledex.UAU.Repositorio.Prospect.Schema.Name, objProspect.Where.CodPesRespons_ppt)

            repPessoas.Query.AddOrderBy(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Cod_pes, DAL.WhereParameter.Dir.ASC)
            repPessoas.Query.Load()
        Catch ex As Exception

            Throw
        End Try
        Return repPessoas
    End Function

    Public Function ConsultarPessoasComVendaAtiva() As Talledex.UAU.Repositorio.Pessoas
        Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas
        Dim repVendaCliente As New Talledex.UAU.Repositorio.VendaClientes
        Try

            repPessoas.Query.Distinct = True
            repPessoas.Query.AddResultColumn(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Cod_pes)
            repPessoas.Query.AddResultColumn(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Nome_pes)
            repPessoas.Joins.Add(Talledex.UAU.Repositorio.VendaClientes.Schema.Name, DAL.JoinParameter.enumJoinType.INNER)
            ' The join matches Cod_pes to Cliente_CVen, so a person with several sales would
            ' repeat. The Distinct above collapses those repeats.
            repPessoas.Joins("VendaClientes").Cod_pes.JoinColumn = Talledex.UAU.Repositorio.VendaClientes.ColumnNames.Cliente_CVen
            ' Type 0 is the same value ConsultarPessoasComVenda uses. Here only VendaClientes is
            ' read, not VendaRecClientes.
            repVendaCliente.Where.Tipo_Cven.Value = 0
            repPessoas.Query.AddWhereParemeter(repVendaCliente.Where.Tipo_Cven)
            repPessoas.Query.AddOrderBy(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Cod_pes, DAL.WhereParameter.Dir.ASC)
            repPessoas.Query.Load()
        Catch ex As Exception
            Throw

        End Try
        Return repPessoas
    End Function

    ''' <summary>
    ''' Matches the CPF/CNPJ exactly. The status filter is added only when status is not Ambos, so
    ''' Ambos returns both active and inactive persons.
    ''' </summary>
    Public Function ConsultarPessoasPorCpfCnpj(ByVal cpfCnpj As String, ByVal status As EnumStatus) As Talledex.UAU.Repositorio.Pessoas
        Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas
        Try
            repPessoas.Where.Cpf_pes.Value = cpfCnpj
            If status <> EnumStatus.Ambos Then
                repPessoas.Where.AtInat_pes.Value = status
            End If
            repPessoas.Query.Load()
        Catch ex As Exception
            Throw
        End Try
        Return repPessoas
    End Function

    Public Function ConsultarPessoasPorNumCapRH(ByVal numCapRH As Integer) As Repositorio.Pessoas
        Try

            Dim strSql As String
            ' numCapRH is an Integer, so the formatted text is digits only. The scalar subquery
            ' with "=" expects at most one CapacitacaoRH row for that number. No row yields no
            ' persons, and more than one makes SQL Server raise an error.
            strSql = _
                String.Format("SELECT * " & _
                              "FROM Pessoas " & _
                              "WHERE Cod_pes " & _
                              "= (SELECT CodPes_CapRH " & _
                              "FROM CapacitacaoRH " & _
                              "WHERE Num_CapRH = {0})", _
                              numCapRH)

            Using repPessoas As New Repositorio.Pessoas
                repPessoas.loadDefaultView(strSql)
                Return repPessoas
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' When codigo has no value, only the CPF/CNPJ filter applies and the status is not checked.
    ''' </summary>
    Public Function ConsultarPessoasPorCpfCnpjCodigo(ByVal cpfCnpj As String, ByVal codigo? As Integer) As Talledex.UAU.Repositorio.Pessoas
        Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas
        Try
            repPessoas.Where.Cpf_pes.Value = cpfCnpj
            If codigo.HasValue Then
                repPessoas.Where.Cod_pes.Value = codigo
            End If
            repPessoas.Query.Load()
        Catch ex As Exception
            Throw
        End Try
        Return repPessoas
    End Function

    ''' <summary>
    ''' Tries lookups in a fixed order and returns the first that finds exactly one row. The first
    ''' try is active persons by CPF/CNPJ. When codigo is over zero, it then tries CPF/CNPJ plus
    ''' code, and then the code alone by key. It returns Nothing otherwise. Example: the CPF matches
    ''' two active persons and codigo is 57 with a different CPF. Step one finds 2 rows and step two
    ''' finds 0. The key lookup finds 1 row, so that person is returned.
    ''' </summary>
    Public Function BuscarPessoaDaVenda(ByVal cpfCnpj As String, ByVal codigo? As Integer) As Talledex.UAU.Repositorio.Pessoas
        Try
            Dim repPessoa As New Talledex.UAU.Repositorio.Pessoas
            ' A missing code becomes 0, which skips both code-based steps below.
            If Not codigo.HasValue Then codigo = 0
            ' A null CPF/CNPJ becomes an empty string, so the first lookup filters on "" and not
            ' on a null value.
            If String.IsNullOrEmpty(cpfCnpj) Then cpfCnpj = String.Empty

            repPessoa = ConsultarPessoasPorCpfCnpj(cpfCnpj, EnumStatus.Ativos)
            If repPessoa.RowCount = 1 Then Return repPessoa

            If codigo > 0 Then
                repPessoa = ConsultarPessoasPorCpfCnpjCodigo(cpfCnpj, codigo)
                If repPessoa.RowCount = 1 Then Return repPessoa

                ' codigo is known to be above zero here, so .Value is read only when the nullable
                ' has a value.
                repPessoa = ConsultarPessoasPorChave(codigo.Value)
                If repPessoa.RowCount = 1 Then Return repPessoa
            End If

            Return Nothing
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPessoasPorLoginUsuario(strLoginUsuario As String) As Talledex.UAU.Repositorio.Pessoas
        Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas
        Try
            Dim repUsuarios As New Talledex.UAU.Repositorio.Usuarios

            ' The inner join on CodPes_usr keeps only persons linked to a user record.
            repPessoas.Joins.Add(Talledex.UAU.Repositorio.Usuarios.Schema.Name, DAL.JoinParameter.enumJoinType.INNER)
            repPessoas.Joins("Usuarios").Cod_pes.JoinColumn = Talledex.UAU.Repositorio.Usuarios.ColumnNames.CodPes_usr

            repUsuarios.Where.Login_usr.Value = strLoginUsuario
            repPessoas.Query.AddWhereParemeter(repUsuarios.Where.Login_usr)
            ' The user's login is added to the result set, so callers can read it next to the
            ' person columns.
            repPessoas.Query.AddResultExpression("Usuarios.Login_usr")

            repPessoas.Query.Load()

        Catch ex As Exception
            Throw
        End Try
        Return repPessoas
    End Function

    Public Function ConsultarPessoasComEnderecoPorLoginUsuario(strLoginUsuario As String) As Talledex.UAU.Repositorio.Pessoas
        Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas
        Try

            Dim repPesEndereco As New Talledex.UAU.Repositorio.PesEndereco

            ' UseParameter is turned off before GenerateSQL, because the generated text is then
            ' used on its own as a join source.
            repPesEndereco.Where.Tipo_pend.UseParameter = False
            repPesEndereco.Where.Tipo_pend.Value = PesEndereco.TipoEndereco.Principal

            ' The LEFT join keeps persons without a principal address. For those persons, the
            ' PesEnderecoPrincipal columns come back null.
            repPessoas.Joins.Add(repPesEndereco.Query.GenerateSQL, "PesEnderecoPrincipal", DAL.JoinParameter.enumJoinType.LEFT, True)
            ' The join condition ties the subquery's CodPes_pend to the Cod_pes of the Pessoas
            ' join entry.
            repPessoas.Joins("PesEnderecoPrincipal").AddJoinCondition(repPessoas.Joins("Pessoas"), Talledex.UAU.Repositorio.Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.EQUAL).JoinColumn = Talledex.UAU.Repositorio.PesEndereco.ColumnNames.CodPes_pend
            repPessoas.Query.AddResultExpression("PesEnderecoPrincipal.*")

            Dim repUsuarios As New Talledex.UAU.Repositorio.Usuarios

            ' Unlike the address join, this join is INNER, so a person with no user record is left
            ' out even if an address exists.
            repPessoas.Joins.Add(Talledex.UAU.Repositorio.Usuarios.Schema.Name, DAL.JoinParameter.enumJoinType.INNER)
            repPessoas.Joins("Usuarios").Cod_pes.JoinColumn = Talledex.UAU.Repositorio.Usuarios.ColumnNames.CodPes_usr

            repUsuarios.Where.Login_usr.Value = strLoginUsuario
            repPessoas.Query.AddWhereParemeter(repUsuarios.Where.Login_usr)
            ' This builds the same qualified name, Usuarios.Login_usr, that
            ' ConsultarPessoasPorLoginUsuario writes literally.
            repPessoas.Query.AddResultExpression(String.Format("{0}.{1}", Talledex.UAU.Repositorio.Usuarios.Schema.Name, Talledex.UAU.Repositorio.Usuarios.ColumnNames.Login_usr))

            repPessoas.Query.Load()

        Catch ex As Exception
            Throw
        End Try
        Return repPessoas
    End Function

    ''' <summary>
    ''' Same join as ConsultarPessoasPorLoginUsuario, but the filter is on UsuarioAD_usr. The result
    ''' still carries Login_usr.
    ''' </summary>
    Public Function ConsultarPessoasPorLoginUsuarioAD(strLoginUsuario As String) As Talledex.UAU.Repositorio.Pessoas
        Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas
        Try
            Dim repUsuarios As New Talledex.UAU.Repositorio.Usuarios

            repPessoas.Joins.Add(Talledex.UAU.Repositorio.Usuarios.Schema.Name, DAL.JoinParameter.enumJoinType.INNER)
            repPessoas.Joins("Usuarios").Cod_pes.JoinColumn = Talledex.UAU.Repositorio.Usuarios.ColumnNames.CodPes_usr

            repUsuarios.Where.UsuarioAD_usr.Value = strLoginUsuario
            repPessoas.Query.AddWhereParemeter(repUsuarios.Where.UsuarioAD_usr)
            repPessoas.Query.AddResultExpression("Usuarios.Login_usr")

            repPessoas.Query.Load()

        Catch ex As Exception
            Throw
        End Try
        Return repPessoas
    End Function

    ''' <summary>
    ''' Each filter is optional. A null CPF/CNPJ adds no CPF filter, a Date.MinValue birth date adds
    ''' no date filter, and Ambos adds no status filter. When all three are left out, the query
    ''' loads every person.
    ''' </summary>
    Public Function ConsultarPessoasPorCPFCNPJDataNasc(ByVal strCPF_CNPJ As String, ByVal dtDataNascimento As Date, Optional ByVal status As EnumStatus = EnumStatus.Ambos) As Talledex.UAU.Repositorio.Pessoas

        Dim pessoas As New Talledex.UAU.Repositorio.Pessoas

        Try


            If Not strCPF_CNPJ Is Nothing Then
                pessoas.Where.Cpf_pes.Value = strCPF_CNPJ
            End If

            If dtDataNascimento.Date <> Date.MinValue And dtDataNascimento.Date <> "#12:00:00 AM#" Then
                ' Only the date part is compared, so a time of day passed in dtDataNascimento is
                ' ignored.
                pessoas.Where.Dtnasc_pes.Value = dtDataNascimento.Date
            End If

            If status <> EnumStatus.Ambos Then
                pessoas.Where.AtInat_pes.Value = status
            End If
            pessoas.Query.Load()

            Return pessoas

        Catch ex As Exception
            Throw ex
        Finally
            If pessoas IsNot Nothing Then
                pessoas.Dispose()
                pessoas = Nothing
            End If
        End Try
    End Function

    Public Function AlterarPessoaAcessoPortal(ByVal codPes As Integer, ByVal login As String,
                                              ByVal senha As String, ByVal email As String) As ResultadoExecucao


        Dim resultado As New ResultadoExecucao
        Dim repPessoas As New Repositorio.Pessoas
        Dim sqlUpdate As New StringBuilder
        Try


            Using objLogAuditoriaLgpd As New LogAuditoriaLgpd


                ' Here Sucesso means encryption is active for the person. In that case the change
                ' is refused with the log's message and nothing is validated or written.
                Dim resultCripto As ResultadoExecucao = objLogAuditoriaLgpd.ExisteCriptografiaAtiva(codPes, 0)

                If resultCripto.Sucesso Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(resultCripto.Mensagem)
                    Return resultado
                End If
            End Using

            ' From this point, resultado carries the validation outcome. The UPDATE runs only when
            ' every check passed.
            resultado = ValidaDadosAcessoUauWeb(codPes, login, senha, email)

            If resultado.Sucesso Then
                ' The SET list includes only the non-empty arguments, and each text value has its
                ' single quotes doubled so it stays inside its SQL literal. Setting a login also
                ' stamps DataCadPortal_pes with the server time.
                sqlUpdate.Append(String.Format("UPDATE {0} ", repPessoas.QuerySource))
                sqlUpdate.Append("SET ")
                If Not String.IsNullOrEmpty(login) Then
                    sqlUpdate.Append(String.Format("Login_pes = '{0}', ", login.Replace("'", "''")))
                    sqlUpdate.Append("DataCadPortal_pes = getdate(), ")
                End If
                If Not String.IsNullOrEmpty(senha) Then
                    ' The stored password is the output of CriptografaPortalUAU, not the text the
                    ' caller passed in.
                    sqlUpdate.Append(String.Format("Senha_pes = '{0}', ", CStr(CriptografaPortalUAU(senha)).Replace("'", "''")))
                End If
                If Not String.IsNullOrEmpty(email) Then
                    sqlUpdate.Append(String.Format("Email_pes = '{0}', ", email.Replace("'", "''")))
                End If
                ' Removes the trailing ", " left by the last assignment. Example: with only a
                ' login of ana, "SET Login_pes = 'ana', DataCadPortal_pes = getdate(), " ends as
                ' "...getdate()" before the WHERE. Validation requires at least one non-empty
                ' field, so the SET list is never empty.
                If sqlUpdate.ToString.EndsWith(", ") Then
                    Dim ultimaVirgula As Integer = sqlUpdate.ToString.LastIndexOf(",")
                    sqlUpdate.Remove(ultimaVirgula, sqlUpdate.ToString.Length - ultimaVirgula)
                End If
                ' codPes is an Integer, so the WHERE clause gets a plain number.
                sqlUpdate.Append(String.Format(" WHERE Cod_pes = {0}", codPes.ToString))

                repPessoas.ExecuteSql(sqlUpdate.ToString)

            End If

            'retorno/resultado final, dentro if ou else  
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs every check and collects each failure message, not just the first, so a caller sees all
    ''' problems at once. The only early exit is when login, password and email are all empty.
    ''' </summary>
    Private Function ValidaDadosAcessoUauWeb(ByVal codPes As Integer, ByVal login As String,
                                             ByVal senha As String, ByVal email As String) As ResultadoExecucao
        Dim gerUsuarioUauWeb As New GerUsuarioUAUWeb
        Dim gerMailInterno As New GerMailInterno
        Dim resultado As New ResultadoExecucao
        Try

            resultado.Sucesso = True

            If String.IsNullOrEmpty(login) AndAlso String.IsNullOrEmpty(senha) AndAlso String.IsNullOrEmpty(email) Then

                resultado.Sucesso = False
                resultado.AddMensagem("Informe os dados do cliente 'Login' ou 'Senha' ou 'E-mail' para realizar a alteração.")

            Else

                ' A password is optional, but when it is given it must be exactly 6 characters.
                If Not String.IsNullOrEmpty(senha) AndAlso senha.Length <> 6 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("A senha deve ter 6 caracteres.")
                End If

                ' The email is passed to ValidaEmail even when it is empty, so ValidaEmail's
                ' handling of an empty value decides whether a change without an email passes.
                Dim resultadoEmail As ResultadoExecucao = gerMailInterno.ValidaEmail(email)
                If Not resultadoEmail.Sucesso Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("O e-mail informado é inválido.")
                End If

                ' The login check runs for every request, with codPes and the UAU_WEB call
                ' location. Its own message is passed through unchanged.
                Dim resultadoAcesso As ResultadoExecucao = gerUsuarioUauWeb.ValidaLoginAcessoUauWeb(login, codPes, GerUsuarioUAUWeb.EnumLocalChamada.UAU_WEB)
                If Not resultadoAcesso.Sucesso Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(resultadoAcesso.Mensagem)
                End If

            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Matches the portal login exactly. Only ApplicationException is caught and rethrown, and
    ''' other exceptions propagate the same way.
    ''' </summary>
    Public Function ConsultarPessoasPorLoginPortal(LoginPortal As String) As Talledex.UAU.Repositorio.Pessoas
        Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas
        Try
            repPessoas.Where.Login_pes.Value = LoginPortal
            repPessoas.Query.Load()
        Catch ex As ApplicationException
            Throw
        End Try
        Return repPessoas
    End Function

    ''' <summary>
    ''' Same lookup as ConsultarPessoasPorLoginPortal, plus the LEFT join to the principal address
    ''' built the same way as in ConsultarPessoasComEnderecoPorLoginUsuario.
    ''' </summary>
    Public Function ConsultarPessoasComEnderecoPorLoginPortal(LoginPortal As String) As Talledex.UAU.Repositorio.Pessoas
        Dim repPessoas As New Talledex.UAU.Repositorio.Pessoas
        Try
            Dim repPesEndereco As New Talledex.UAU.Repositorio.PesEndereco

            repPesEndereco.Where.Tipo_pend.UseParameter = False
            repPesEndereco.Where.Tipo_pend.Value = PesEndereco.TipoEndereco.Principal

            repPessoas.Joins.Add(repPesEndereco.Query.GenerateSQL, "PesEnderecoPrincipal", DAL.JoinParameter.enumJoinType.LEFT, True)
            repPessoas.Joins("PesEnderecoPrincipal").AddJoinCondition(repPessoas.Joins("Pessoas"), Talledex.UAU.Repositorio.Pessoas.Parameters.Cod_pes, DAL.WhereParameter.Operand.EQUAL).JoinColumn = Talledex.UAU.Repositorio.PesEndereco.ColumnNames.CodPes_pend
            repPessoas.Query.AddResultExpression("PesEnderecoPrincipal.*")

            repPessoas.Where.Login_pes.Value = LoginPortal
            repPessoas.Query.Load()
        Catch ex As ApplicationException
            Throw ex
        End Try
        Return repPessoas
    End Function

    ''' <summary>
    ''' Returns True when ConsultarPessoaPorEmail finds one or more rows, so duplicate emails still
    ''' count as registered.
    ''' </summary>
    Public Function EmailEstaCadastrado(ByVal email As String) As Boolean
        Dim repPessoas As Repositorio.Pessoas
        Try
            repPessoas = ConsultarPessoaPorEmail(email)
            If repPessoas.RowCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Matches the email exactly and orders the rows by portal login.
    ''' </summary>
    Public Function ConsultarPessoaPorEmail(ByVal email As String) As Talledex.UAU.Repositorio.Pessoas
        Dim pessoa As New Talledex.UAU.Repositorio.Pessoas
        Try

            pessoa.Where.Email_pes.Value = email
            pessoa.Query.AddOrderBy(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Login_pes, DAL.WhereParameter.Dir.ASC)
            pessoa.Query.Load()

            Return pessoa

        Catch ex As Exception
            Throw ex
        Finally
            If pessoa IsNot Nothing Then
                pessoa = Nothing
            End If
        End Try
    End Function

    Public Function ConsultarPessoaContendoParteDoEmail(ByVal email As String) As Talledex.UAU.Repositorio.Pessoas
        Dim pessoa As New Talledex.UAU.Repositorio.Pessoas
        Try
            pessoa.Where.Email_pes.Operator = DAL.WhereParameter.Operand.LIKE
            ' The email is wrapped in % for a substring LIKE match. An empty email matches every
            ' non-null Email_pes. A % or _ inside the input acts as a wildcard, not a literal.
            pessoa.Where.Email_pes.Value = "%" & email & "%"
            pessoa.Query.AddOrderBy(Talledex.UAU.Repositorio.Pessoas.ColumnNames.Login_pes, DAL.WhereParameter.Dir.ASC)
            pessoa.Query.Load()

            Return pessoa

        Catch ex As Exception
            Throw ex
        Finally
            If pessoa IsNot Nothing Then
                pessoa = Nothing
            End If
        End Try
    End Function

End Class
