' Authenticates users and works out their program permissions for callers that reach the class
' through COM or through IControlePermissao. Login either compares an encrypted password with the
' Usuarios or Pessoas tables, or binds to Active Directory, depending on the method stored in the
' security settings. A permission check reads a summed value of power-of-two flags, first per
' company and site, then per user or group, and then per module. It splits that sum into single
' flags to decide access and to build the denial message in a ValidadePermissao. Other methods
' return SQL text for callers to run or append, or load the sites a user is linked to.
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports System.DirectoryServices
Imports System.Data.SqlClient
Imports Talledex.UAU.Utils
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Seguranca.Interfaces.Permissao
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
''' <summary>
''' ComClass exposes the public members to COM clients; members marked ComVisible(False) are left
''' out of the COM interface.
''' </summary>
<ComClass()>
Public Class GerPermissoes
    Implements IDisposable, IControlePermissao


#Region "Autenticação"

    ''' <summary>
    ''' Loga o usuário de acordo com a forma de autenticação definida no Painel de controle
    ''' </summary>
    ''' <param name="LoginUsuario"></param>
    ''' <param name="Senha"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AutenticarUsuarioUAU(ByVal LoginUsuario As String, ByVal Senha As String) As Boolean
        Dim NewUsuarios As New Usuarios
        Dim ClGerSeguranca As New GerSeguranca

        Try

            ' The stored login method picks the check. For any other value neither Case runs and
            ' the function reaches End Function, so Visual Basic returns the default False.
            Select Case ClGerSeguranca.ConsultarMetodoLogin

                Case MetodoLogin.UsuarioUAU
                    Return AutenticarUsuarioDoUAU(LoginUsuario, Senha)

                Case MetodoLogin.UsuarioAD
                    Return AutenticarUsuarioAD(LoginUsuario, Senha)

            End Select

        Catch ex As Exception
            Throw
        End Try


    End Function
    ''' <summary>
    ''' Always uses the database password check, whatever login method is configured.
    ''' </summary>
    Public Function AutenticarUsuarioMobile(ByVal LoginUsuario As String, ByVal Senha As String) As Boolean
        Try
            Return AutenticarUsuarioDoUAU(LoginUsuario, Senha)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loga usuário do Portal UAU
    ''' </summary>
    ''' <param name="LoginUsuario"></param>
    ''' <param name="Senha"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AutenticarUsuarioPortalUAU(ByVal LoginUsuario As String, ByVal Senha As String) As Boolean
        Try

            ' The portal uses its own encryption routine, so Senha_pes must hold values produced
            ' by CriptografaPortalUAU for the equality filter to match.
            Dim SenhaCriptografada As String = Criptografia.CriptografaPortalUAU(Senha)
            Dim NewPessoas As New Pessoas

            With NewPessoas

                .Where.Login_pes.Value = LoginUsuario
                .Where.Senha_pes.Value = SenhaCriptografada
                ' Only rows with AtInat_pes = 0 are considered.
                .Where.AtInat_pes.Value = 0
                .Query.Load()

                ' Exactly one matching row is required; zero or several matches fall through to
                ' False.
                If .RowCount = 1 Then
                    Return True
                End If

            End With

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' COnsulta a senha Criptografada
    ''' </summary>
    ''' <param name="Senha"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CriptografaSenhaUAU(Senha As String) As String
        ' Exposes the same transform that AutenticarUsuarioDoUAU applies, so callers can produce
        ' values comparable with Senha_usr.
        Return Criptografia.CriptografaSenhaUAU(Senha)
    End Function

    ''' <summary>
    ''' Loga o usuário do banco do UAU
    ''' </summary>
    ''' <param name="LoginUsuario"></param>
    ''' <param name="Senha"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AutenticarUsuarioDoUAU(LoginUsuario As String, Senha As String) As Boolean

        Dim AdoAClass As New DAL.SqlClientEntity

        Try

            Dim param As New Collections.Specialized.ListDictionary

            ' The plain password is never sent to the database; only its encrypted form is
            ' compared.
            Dim SenhaCriptografadaSynchro As String = Criptografia.CriptografaSenhaUAU(Senha)

            ' SQL Server equality ignores trailing spaces, so a stored hash padded with spaces
            ' would still match. Replacing spaces with '*' makes LEN count them. For example, a
            ' 10-character hash and a stored value with 2 extra trailing spaces give LEN 12, so no
            ' row is returned. Only Status_usr = 0 users qualify.
            Dim QueryString As String =
                String.Concat("SELECT * FROM Usuarios WHERE Login_usr = @LOGIN AND Status_usr = 0 AND Senha_usr = @SENHACRIPTOGRAFADA ",
                              String.Format("  AND LEN(REPLACE(Senha_usr, ' ', '*')) = {0} ", SenhaCriptografadaSynchro.Length))

            ' Login and hash travel as parameters; only the hash length, an integer, is formatted
            ' into the text.
            param.Add(UAUADODBUtil.CriaADODBAParameter("@LOGIN", SqlDbType.VarChar, 20), LoginUsuario)
            param.Add(UAUADODBUtil.CriaADODBAParameter("@SENHACRIPTOGRAFADA", SqlDbType.VarChar, 30), SenhaCriptografadaSynchro)


            AdoAClass.QuerySource = QueryString

            With DirectCast(AdoAClass.LoadSqlRecordset(QueryString, param), UAUADODB.Recordset)

                ' Exactly one user row must match; duplicates or no match return False.
                If .RecordCount = 1 Then
                    Return True
                End If

            End With

            Return False

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Autentica Usuario do AD
    ''' </summary>
    ''' <param name="LoginUsuario"></param>
    ''' <param name="Senha"></param>
    ''' <returns></returns>
    ''' <remarks> 
    ''' A senha é armazenada internamente através de uma String. 
    ''' O que não seria seguro em RAM, porém, as falhas de segurança seriam 
    ''' facilmente identificadas no site Fórum CE,pois seria utilizado 
    ''' o programa Code Secure
    ''' </remarks>
    Private Function AutenticarUsuarioAD(LoginUsuario As String, Senha As String) As Boolean

        Try

            Dim ClGerSeguranca As New GerSeguranca
            Dim domain As String
            Dim CaminhoAD As DirectoryEntry

            ' With no domain configured the method returns False without contacting any directory.
            domain = ClGerSeguranca.ConsultaDominioAD
            If String.IsNullOrEmpty(domain) Then
                Return False
            End If

            ' The user's own login and password are the bind credentials, so a successful search
            ' proves the password. DirectoryEntry binds lazily, so wrong credentials surface as an
            ' exception from FindOne.
            CaminhoAD = New DirectoryEntry("LDAP://" & domain, LoginUsuario, Senha)

            Dim ds As New DirectorySearcher(CaminhoAD)

            ' The login is escaped before it goes into the filter, so characters such as * or
            ' parentheses match literally instead of changing the filter.
            ds.Filter = "(SAMAccountName=" & EscaparFiltroLdap(LoginUsuario) & ")"
            ' Only existence matters, so just one attribute is requested.
            ds.PropertiesToLoad.Add("cn")

            If ds.FindOne() Is Nothing Then
                Return False
            End If

        Catch ex As Exception
            ' Only a NullReferenceException propagates. Every other failure, including a rejected
            ' bind or an unreachable server, is treated as a failed login.
            If ex.GetType Is GetType(NullReferenceException) Then
                Throw
            Else
                Return False
            End If
        End Try

        ' Reached only when the search found the account.
        Return True

    End Function

    ''' <summary>
    ''' Consulta usuários por permissão
    ''' </summary>
    ''' <param name="programa"></param>
    ''' <param name="acesso">
    ''' 0 - Sem Acesso,
    ''' 1 - Consultar
    ''' 2 - Emitir
    ''' 4 - Incluir
    ''' 8 - Alterar
    ''' 16 - Excluir
    ''' 32 - Autorizar/Aprovar
    ''' </param>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ConsultaUsuariosPorPermissaoObra(ByVal programa As String, ByVal acesso As Integer, ByVal empresa As Integer, ByVal obra As String) As String
        ' Returns SQL text, not results. Nivel_po >= acesso is a numeric comparison on the summed
        ' level, not a flag test. For acesso 4, a row at 8 qualifies and a row at 3 does not. The
        ' text values go through TratarAspas; empresa and acesso are numbers formatted directly.
        ' Only active programs and users are returned.
        Return String.Format("SELECT ObrUsrPerm.Usr_po AS userid
                     FROM   ObrUsrPerm
                             INNER JOIN Programas
                                 ON  ObrUsrPerm.Prg_po = Programas.Cod_prg
                             INNER JOIN Usuarios
                                 ON  ObrUsrPerm.Usr_po = Usuarios.Login_usr
                     WHERE 
	                     Emp_po = {0} 
	                     AND Obra_po = '{1}' 
	                     AND Prg_po = '{2}' 
	                     AND Nivel_po >= {3} 
	                     AND AtInat_prg = 0 
	                     AND Status_usr = 0", empresa, TratarAspas(obra), TratarAspas(programa), acesso)

    End Function

    ''' <summary>
    ''' Consulta usuários por permissão
    ''' </summary>
    ''' <param name="programa"></param>
    ''' <param name="acesso">
    ''' 0 - Sem Acesso,
    ''' 1 - Consultar
    ''' 2 - Emitir
    ''' 4 - Incluir
    ''' 8 - Alterar
    ''' 16 - Excluir
    ''' 32 - Autorizar/Aprovar
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ConsultaUsuariosPorProgramaPermissao(ByVal programa As String, ByVal acesso As Integer) As String
        ' The cross join pairs every program with every user. The WHERE conditions on Prog_up and
        ' Atrib_up discard rows that have no UsrProg match. The result is therefore the active
        ' users with a direct assignment to the program whose value is at least acesso, again by
        ' numeric comparison.
        Return String.Format("SELECT Usuario_per AS userid
                     FROM   (
			                     SELECT Programas.Cod_prg AS CodProg_per,
					                     Programas.AtInat_prg AS AtInatProg_per,
					                     Usuarios.Login_usr AS Usuario_per,
					                     Status_usr AS StatusUsr_per
			                     FROM   Programas
					                     CROSS JOIN Usuarios
		                     ) TabUsrProg
		                     LEFT OUTER JOIN UsrProg
			                     ON  TabUsrProg.Usuario_per = User_up
			                     AND TabUsrProg.CodProg_per = Prog_up
                     WHERE 
	                     Prog_up = '{0}' 
	                     AND Atrib_up >= {1} 
	                     AND TabUsrProg.AtInatProg_per = 0 
	                     AND TabUsrProg.StatusUsr_per = 0", TratarAspas(programa), acesso)

    End Function

    ''' <summary>
    ''' Returns a predicate fragment for the caller's own query. Table and column names are inserted
    ''' exactly as given, so they must already be valid SQL identifiers. Only the user name is
    ''' trimmed and has its quotes doubled.
    ''' </summary>
    Public Function PermissaoBancoContaUsuario(
            usuario As String,
            tabela As String,
            campoEmpresa As String,
            campoBanco As String,
            campoConta As String,
            Optional retornaAND As Boolean = True,
            Optional restringir As Boolean = True) As String
        Dim filtroPermissao As New Text.StringBuilder
        With filtroPermissao
            ' With retornaAND the fragment starts with AND, ready to follow an existing WHERE
            ' clause.
            If retornaAND Then
                filtroPermissao.Append("   AND ")
            End If
            ' restringir = True keeps rows whose company, bank and account are not listed for the
            ' user in BancoContaUsuarios. False keeps only the listed ones.
            If restringir Then
                .Append("(NOT EXISTS ")
            Else
                .Append("(EXISTS ")
            End If
            .Append("(SELECT BancoContaUsuarios.Banco_BcoCont" & vbNewLine)
            .Append(" FROM BancoContaUsuarios WITH(NOLOCK) " & vbNewLine)
            .Append(" WHERE Usuario_BcoCont = '" & TratarAspas(Trim(usuario)) & "'" & vbNewLine)
            ' For example, tabela "C" and campoEmpresa "Emp" give "AND C.Emp =
            ' BancoContaUsuarios.Empresa_BcoCont", correlating the subquery with each outer row.
            .Append(" AND " & tabela & "." & campoEmpresa & " = BancoContaUsuarios.Empresa_BcoCont" & vbNewLine)
            .Append(" AND " & tabela & "." & campoBanco & " = BancoContaUsuarios.Banco_BcoCont" & vbNewLine)
            .Append(" AND " & tabela & "." & campoConta & " = BancoContaUsuarios.Conta_BcoCont))")
        End With
        Return filtroPermissao.ToString()
    End Function

    ''' <summary>
    ''' Returns the summed permission of a user for a program: the user's own UsrProg value,
    ''' otherwise the group's GrpProg value, or -1 for no permission. esp records the stage reached,
    ''' for the error message below.
    ''' </summary>
    Public Function BuscaSomatorioPermissaoPrograma(ByVal loginUsuario As String, ByVal programa As String) As Short
        ' Consultar permissão para o programa (grupo e usuário) 
        Dim esp As Integer = 1
        Try

            Dim strScript As String
            Dim objUAU As UAUADODB.Recordset
            Dim ClProg As New Programas
            Dim param As New Collections.Specialized.ListDictionary

            ' The comparison is case-insensitive through ToUpper. This login gets a fixed sum
            ' without touching the database.
            If loginUsuario.ToUpper = "ROOT" Then
                Return 126
            End If

            esp = 2
            ' Each subquery keeps rows for the login and program only. The FULL OUTER JOIN yields
            ' a row if either a user entry or a group entry exists. A non-null user value wins;
            ' otherwise a positive group value is used, else 1. For example, no user row and a
            ' group value of 6 gives 6. A user value of 0 overrides any group value and then
            ' triggers the -1 return below.
            strScript = " SELECT  CASE WHEN pusuario.PermissaoUsr IS NOT NULL THEN pusuario.PermissaoUsr ELSE " _
            & " CASE WHEN PPrograma.PermissaoGrupo > 0 THEN PPrograma.PermissaoGrupo ELSE 1 END END " _
            & " AS Permissao FROM (" _
            & "SELECT LOGIN_USR, atrib_up AS PermissaoUsr FROM usuarios LEFT JOIN usrprog ON login_usr = user_up WHERE LOGIN_USR = @LOGIN AND PROG_up = @PROGRAMA ) as PUsuario FULL OUTER JOIN (SELECT LOGIN_USR, atrib_gp AS PermissaoGrupo FROM Usuarios left JOIN GRPPROG ON grupo_usr = grp_gp WHERE LOGIN_USR = @LOGIN AND PROG_gp = @PROGRAMA ) as PPrograma ON  PUsuario.login_usr = PPrograma.login_usr "

            param.Add(UAUADODBUtil.CriaADODBAParameter("@LOGIN", SqlDbType.VarChar, 20), loginUsuario)
            param.Add(UAUADODBUtil.CriaADODBAParameter("@PROGRAMA", SqlDbType.VarChar, 30), programa)

            esp = 3
            objUAU = DirectCast(ClProg.ExecuteSql(strScript, param), UAUADODB.Recordset)

            esp = 4
            ' No row, or a resulting value of 0, is reported as -1.
            If objUAU Is Nothing OrElse objUAU.RecordCount = 0 OrElse objUAU.Fields(0).Value = 0 Then
                Return -1   ' *Código para não possui permissao
            End If

            esp = 5
            Return CShort(objUAU.Fields(0).Value)

        Catch EX As NullReferenceException
            Throw New Exception(String.Format(
                                "{0} - objeto = {1} - Linha = {2}",
                                EX.Message, EX.Source, esp), EX)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Per company and site overload: ObrUsrPerm is checked first, and the program-level overload
    ''' is the fallback.
    ''' </summary>
    Public Function BuscaSomatorioPermissaoPrograma(ByVal LoginUsuario As String, ByVal Empresa As Short,
                                                    ByVal Obra As String, ByVal Programa As String _
                                                    ) As Short

        ' Consultar permissão para o programa (grupo, usuário e obra)
        Dim esp As Integer = 1

        Try

            Dim ObrUsrPermClass As New ObrUsrPerm

            With ObrUsrPermClass

                With .Where
                    .Emp_po.Value = Empresa
                    .Obra_po.Value = Obra
                    .Usr_po.Value = LoginUsuario
                    .Prg_po.Value = Programa
                End With

                ' Only Nivel_po is loaded, since nothing else is read.
                .Query.AddResultColumn("Nivel_po")

                esp = 2
                .Query.Load()

                esp = 3
                ' A missing row or a level of 0 does not deny access. It defers to the user or
                ' group value for the program, which may itself return -1.
                If ObrUsrPermClass Is Nothing OrElse .RowCount = 0 OrElse .Nivel_po = 0 Then
                    Return BuscaSomatorioPermissaoPrograma(LoginUsuario, Programa)
                Else
                    esp = 4
                    Return .Nivel_po
                End If

            End With

        Catch EX As NullReferenceException
            Throw New Exception(String.Format(
                                "{0} - objeto = {1} - Linha = {2}",
                                EX.Message, EX.Source, esp), EX)
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ListaPermissoes(ByVal LoginUsuario As String,
                                    ByVal Programa As String
                                    ) As EnumPermissaoUAU()

        Try

            Dim somatorio As Short

            ' The sum is split into single flags. A -1 result comes back as a one-element array
            ' holding -1, because PrimeiraPermissao returns values below 1 unchanged.
            somatorio = BuscaSomatorioPermissaoPrograma(LoginUsuario, Programa)

            Return DecompoePermissoes(somatorio)

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ListaPermissoes(ByVal LoginUsuario As String,
                                    ByVal Empresa As Short,
                                    ByVal Obra As String,
                                    ByVal Programa As String
                                    ) As EnumPermissaoUAU()

        Try
            Dim somatorio As Short
            somatorio = BuscaSomatorioPermissaoPrograma(LoginUsuario, Empresa, Obra, Programa)

            Return DecompoePermissoes(somatorio)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Core check used by every UsuarioPossuiPermissao overload. It returns both the decision and a
    ''' message, and the message is empty when access is granted.
    ''' </summary>
    Private Function PossuiPermissaoPrograma(ByVal usuario As String,
                                ByVal programa As String,
                                ByVal permissaoSolicitada As EnumPermissaoUAU,
                                Optional empresa As Short = Nothing,
                                Optional obra As String = Nothing) As Seguranca.ValidadePermissao
        Dim ValidadePermissao As New Seguranca.ValidadePermissao
        Dim SomatorioPermissao As Short
        Dim permissaoAtualModulo As Short
        Dim permissaoAtualUAU As EnumPermissaoUAU
        Dim codModulo As String = String.Empty
        Dim temPermissao As Boolean
        Dim possuiEmpresaObra As Boolean
        ' The company and site lookup is used only when obra is non-empty and the company test
        ' passes; any other call uses the program-level sum.
        possuiEmpresaObra = (Not empresa.Equals(Nothing) _
                             AndAlso Not String.IsNullOrEmpty(obra))

        Try

            If possuiEmpresaObra Then
                SomatorioPermissao = BuscaSomatorioPermissaoPrograma(usuario, empresa, obra, programa)
            Else
                SomatorioPermissao = BuscaSomatorioPermissaoPrograma(usuario, programa)
            End If

            ' Enum.Parse accepts a numeric string and returns that value even when no enum member
            ' has it, so -1 or any other sum parses without error.
            permissaoAtualUAU = CType(System.Enum.Parse(GetType(EnumPermissaoUAU), SomatorioPermissao.ToString), EnumPermissaoUAU)

            If permissaoAtualUAU = EnumPermissaoUAU.SemValorAtribuido Then
                ' When the program has no value assigned, the permission of its module, found
                ' through ConsultarModuloDoPrograma, is used instead. A -1 from the module, or no
                ' module, becomes 1.
                codModulo = ConsultarModuloDoPrograma(programa)
                If Not String.IsNullOrEmpty(codModulo) Then
                    permissaoAtualModulo = BuscaSomatorioPermissaoPrograma(usuario, codModulo)
                    If permissaoAtualModulo = -1 Then
                        permissaoAtualModulo = 1
                    End If
                Else
                    permissaoAtualModulo = 1
                End If

                temPermissao = ContemPermissao(permissaoAtualModulo, permissaoSolicitada)

                ' The module value replaces the current permission so the message lists what was
                ' actually checked.
                permissaoAtualUAU = CType(System.Enum.Parse(GetType(EnumPermissaoUAU), permissaoAtualModulo.ToString), EnumPermissaoUAU)
            Else
                temPermissao = ContemPermissao(SomatorioPermissao, permissaoSolicitada)
            End If


            ValidadePermissao.TemPermissao = temPermissao

            ' The message is built on both outcomes, but ObterMensagemDeValidacaoDePermissao
            ' returns an empty string when access is granted.
            ValidadePermissao.MensValidacao =
                ObterMensagemDeValidacaoDePermissao(
                    ValidadePermissao.TemPermissao,
                    usuario, empresa, obra, programa, permissaoSolicitada, permissaoAtualUAU)

            Return ValidadePermissao

        Catch EX As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Boolean shortcut over UsuarioPossuiPermissao; the message is discarded.
    ''' </summary>
    Public Function PossuiPermissao(ByVal loginUsuario As String, ByVal programa As String,
                                ByVal permissao As EnumPermissaoUAU) As Boolean
        Dim resultadoValidacao = New Seguranca.ValidadePermissao
        Try
            resultadoValidacao = UsuarioPossuiPermissao(loginUsuario, programa, permissao)
            If resultadoValidacao.TemPermissao Then Return (True)
            Return (False)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Boolean shortcut for the company and site variant.
    ''' </summary>
    Public Function PossuiPermissao(ByVal LoginUsuario As String, ByVal Empresa As Short, ByVal Obra As String, ByVal Programa As String, ByVal Permissao As EnumPermissaoUAU) As Boolean
        Dim resultadoValidacao = New Seguranca.ValidadePermissao
        Try
            resultadoValidacao = UsuarioPossuiPermissao(LoginUsuario, Empresa, Obra, Programa, Permissao)
            If resultadoValidacao.TemPermissao Then Return (True)
            Return (False)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz todos os tratamento pata validar de o usuário informador possui a permissão indicada
    ''' </summary>
    ''' <param name="loginUsuario">Login do usuário logado</param>
    ''' <param name="programa">programa e permissão informada como parâmetro do método</param>
    ''' <param name="permissao"></param>
    ''' <returns>Retorna um objeto do tipo <see cref="Seguranca.ValidadePermissao"></see></returns>
    Public Function UsuarioPossuiPermissao(ByVal loginUsuario As String, ByVal programa As String, ByVal permissao As EnumPermissaoUAU) As Seguranca.ValidadePermissao

        Dim permissaoClass As New Seguranca.ValidadePermissao
        ' Passing obra as Nothing makes PossuiPermissaoPrograma skip the company and site lookup,
        ' whatever empresa holds.
        Dim obra As String = Nothing
        Dim empresa As Short = Nothing

        Try

            permissaoClass = PossuiPermissaoPrograma(loginUsuario, programa, permissao, empresa, obra)

            Return permissaoClass
        Catch EX As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Retorn um objeto do tipo <see cref="Seguranca.ValidadePermissao"/>
    ''' </summary>
    ''' <param name="loginUsuario"></param>
    ''' <param name="programa"></param>
    ''' <param name="permissao">
    ''' 1 - Concesso
    ''' 2 - Consultar
    ''' 4 - Emitir
    ''' 8 - Incluir
    ''' 16 -Alterar
    ''' 32 - Excluir
    ''' 64 - Autorizar/Aprovar
    ''' </param>
    ''' <returns>Retorna um objeto do tipo<see cref="Seguranca.ValidadePermissao"/></returns>
    <ComVisible(False)>
    Public Function UsuarioPossuiPermissaoInterface(ByVal loginUsuario As String, ByVal programa As String, ByVal permissao As Integer) As IValidadePermissao Implements IControlePermissao.UsuarioPossuiPermissaoInterface
        ' The integer is cast to the enum without any range check, so any value reaches the
        ' permission logic. Values outside the range are handled by the invalid-permission
        ' message.
        Return Me.UsuarioPossuiPermissao(loginUsuario, programa, CType(permissao, EnumPermissaoUAU))
    End Function

    ''' <summary>
    ''' Faz todos os tratamento pata validar de o usuário informador possui a permissão indicada
    ''' </summary>
    ''' <param name="LoginUsuario">Login do usuário logado</param>
    ''' <param name="Empresa">Número da empresa do usuário</param>
    ''' <param name="Obra">Código da obra do usuário</param>
    ''' <param name="Programa">programa informado como parâmetro do método</param>
    ''' <param name="Permissao">Permissão informada como parâmetro do método</param>
    ''' <returns>Retorna um objeto do tipo <see cref="Seguranca.ValidadePermissao"></see></returns>
    Public Function UsuarioPossuiPermissao(ByVal loginUsuario As String, ByVal empresa As Short, ByVal obra As String, ByVal programa As String, ByVal permissao As EnumPermissaoUAU) As Seguranca.ValidadePermissao

        Dim permissaoClass As New Seguranca.ValidadePermissao

        Try

            permissaoClass = PossuiPermissaoPrograma(loginUsuario, programa, permissao, empresa, obra)

            Return permissaoClass
        Catch EX As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorn um objeto do tipo <see cref="Seguranca.ValidadePermissao"/>
    ''' </summary>
    ''' <param name="loginUsuario"></param>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="programa"></param>
    ''' <param name="permissao">
    ''' 1 - Concesso
    ''' 2 - Consultar
    ''' 4 - Emitir
    ''' 8 - Incluir
    ''' 16 -Alterar
    ''' 32 - Excluir
    ''' 64 - Autorizar/Aprovar
    ''' </param>
    ''' <returns>Retorna um objeto do tipo<see cref="Seguranca.ValidadePermissao"/></returns>
    <ComVisible(False)>
    Public Function UsuarioPossuiPermissaoInterface(ByVal loginUsuario As String, ByVal empresa As Short, ByVal obra As String, ByVal programa As String, ByVal permissao As Integer) As IValidadePermissao Implements IControlePermissao.UsuarioPossuiPermissaoInterface
        ' Same unchecked cast as the program-only interface method.
        Return Me.UsuarioPossuiPermissao(loginUsuario, empresa, obra, programa, CType(permissao, EnumPermissaoUAU))
    End Function

    Private Function ObterMensagemDeValidacaoDePermissao(ByVal temPermissao As Boolean,
                                                         ByVal loginUsuario As String,
                                                         ByVal empresa As Short,
                                                         ByVal obra As String,
                                                         ByVal programa As String,
                                                         ByVal permissao As EnumPermissaoUAU,
                                                         ByVal permissaoatual As EnumPermissaoUAU) As String
        Dim mensagem As String = String.Empty
        Dim maiorPermissao As Integer = Nothing
        Try

            If Not temPermissao Then

                ' Upper bound for any valid requested permission, derived from the enum's member
                ' count.
                maiorPermissao = BuscaMaiorPermissao()

                ' A request above that bound, or not positive, gets the generic "Permissão
                ' Inválida" text. Any other denial lists the requested and current permissions by
                ' name.
                If (permissao) > maiorPermissao Or permissao <= 0 Then
                    mensagem = "Permissão Inválida!" & vbNewLine
                    If String.IsNullOrEmpty(programa) Then
                        mensagem = mensagem & "Verifique a permissão para o programa da tela de origem. " & vbNewLine
                    Else
                        mensagem = mensagem & String.Format("Verifique a permissão para o programa: {0} {1}", programa, vbNewLine)
                    End If

                    If Not String.IsNullOrEmpty(obra) Then
                        mensagem = mensagem & String.Format("e para a obra: {0} {1}", obra, vbNewLine)
                    End If
                Else
                    mensagem = mensagem & String.Format("Usuário(a): {0}. {3} Você não tem permissão para: {1}. {3} Suas permissões: {2}. {3} {3}Entre em contato com o Administrador do Sistema. {3}",
                                                loginUsuario,
                                                Trim(ObterDescricaoPermissao(permissao)),
                                                Trim(ObterDescricaoPermissao(permissaoatual)),
                                                vbNewLine)
                    If String.IsNullOrEmpty(programa) Then
                        mensagem = mensagem & String.Format("Solicite sua permissão para o programa da tela de origem. {0}",
                                                    vbNewLine)
                    Else
                        mensagem = mensagem & String.Format("Solicite sua permissão para o seguinte programa: {0} {1}",
                                                    programa, vbNewLine)
                    End If

                    ' empresa converts to a non-empty string such as "0", so whether this line
                    ' appears depends only on obra being non-empty.
                    If Not String.IsNullOrEmpty(obra) And Not String.IsNullOrEmpty(empresa) Then
                        mensagem = mensagem & String.Format("e para a seguinte Empresa|Obra: {0}|{1}",
                                                    empresa, obra)
                    End If
                End If
            End If

            Return mensagem

        Catch EX As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a space-separated list of names from the flags in the sum; callers trim the trailing
    ''' space. A flag that matches no Case adds nothing.
    ''' </summary>
    Private Function ObterDescricaoPermissao(ByVal permissaoUau As EnumPermissaoUAU) As String
        Dim permissao As String = String.Empty
        Try
            Dim ArrayPermissao() As EnumPermissaoUAU = DecompoePermissoes(CShort(permissaoUau))
            For Index As Integer = 0 To ArrayPermissao.GetUpperBound(0)
                Select Case ArrayPermissao(Index)
                    Case EnumPermissaoUAU.SemAcesso
                        permissao = permissao & "Sem Acesso "
                    Case EnumPermissaoUAU.Consulta
                        permissao = permissao & "Consulta "
                    Case EnumPermissaoUAU.Emissao
                        permissao = permissao & "Emissão "
                    Case EnumPermissaoUAU.Inclusao
                        permissao = permissao & "Inclusão "
                    Case EnumPermissaoUAU.Alteracao
                        permissao = permissao & "Alteração "
                    Case EnumPermissaoUAU.Exclusao
                        permissao = permissao & "Exclusão "
                    Case EnumPermissaoUAU.Autorizacao_Aprovacao
                        permissao = permissao & "Autorização/Aprovação "
                End Select
            Next

            Return permissao
        Catch EX As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True only when the requested value equals one of the single flags in the sum. For example, 6
    ''' splits into 4 and 2, so a request for 2 is found and a request for 1 is not. A request that
    ''' is itself a sum, such as 3, is never found.
    ''' </summary>
    Public Function ContemPermissao(ByVal SomatorioPermissao As Short, ByVal PermissaoContida As EnumPermissaoUAU) As Boolean

        Dim IndexPermissao As Integer = Array.IndexOf(DecompoePermissoes(SomatorioPermissao), PermissaoContida)
        If (IndexPermissao >= 0) Then Return (True)
        Return (False)

    End Function

#End Region

#Region "Obras"

    ''' <summary>
    ''' Loads the sites linked to the user through ObrUsr, joined on both site code and company.
    ''' CamposRetorno limits the columns loaded; when it is empty or Nothing, no result columns are
    ''' added.
    ''' </summary>
    Public Function ConsultarObrasUsuario(ByVal LoginUsuario As String, ByVal NUmEmpresa As Short, ByVal ParamArray CamposRetorno() As String) As Obras

        Dim Obra As New Obras
        Dim ObraUsr As New ObrUsr

        Try

            If CamposRetorno IsNot Nothing Then
                For Each Campo As String In CamposRetorno
                    Obra.Query.AddResultColumn(Campo)
                Next
            End If

            Obra.Joins.Add("ObrUsr", DAL.JoinParameter.enumJoinType.Inner)
            Obra.Joins("ObrUsr").Cod_obr.JoinColumn = "Obr_uo"
            Obra.Joins("ObrUsr").Empresa_obr.JoinColumn = "Emp_uo"

            With ObraUsr.Where
                .Usr_uo.Value = LoginUsuario
            End With

            ' The condition is built on the ObrUsr entity and added to the Obra query, so it
            ' applies to the joined table.
            Obra.Query.AddWhereParemeter(ObraUsr.Where.Usr_uo)

            ' A company of 0 or less, such as the -1 the overloads pass, means no company filter.
            If NUmEmpresa > 0 Then
                With Obra.Where
                    .Empresa_obr.Value = NUmEmpresa
                End With
            End If

            ' Adds an AND followed by a parenthesized group. Inside it, Status_obr <> 1 and a
            ' second condition on Status_obr with value 3 are chained with OR. TearOff supplies a
            ' second condition object for the same column.
            Obra.Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
            Obra.Query.OpenParenthesis()

            With Obra.Where
                .Status_obr.Operator = DAL.WhereParameter.Operand.NOT_EQUAL
                .Status_obr.Conjuction = DAL.WhereParameter.Conj.OR_
                .Status_obr.Value = 1

                With .TearOff.Status_obr
                    .Value = 3
                    .Conjuction = DAL.WhereParameter.Conj.OR_
                End With
            End With

            Obra.Query.CloseParenthesis()

            Obra.Query.Load()

            Return Obra

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarObrasUsuario(ByVal LoginUsuario As String, ByVal ParamArray CamposRetorno() As String) As Obras

        Dim numEmpresa As Short = -1
        Return ConsultarObrasUsuario(LoginUsuario, numEmpresa, CamposRetorno)

    End Function

    Public Function ConsultarObrasUsuario(ByVal LoginUsuario As String, ByVal NUmEmpresa As Short) As Obras

        ' Passing Nothing reaches the ParamArray as Nothing, which the IsNot Nothing check above
        ' handles.
        Return ConsultarObrasUsuario(LoginUsuario, NUmEmpresa, Nothing)

    End Function

    Public Function ConsultarObrasUsuario(ByVal LoginUsuario As String) As Obras

        Try
            Dim numEmpresa As Short = -1
            Return Me.ConsultarObrasUsuario(LoginUsuario, numEmpresa)

        Catch ex As ApplicationException
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads every site visible to the user in the company and searches the list in memory for
    ''' codgObra. A numEmpresa of 0 or less searches across all companies.
    ''' </summary>
    Public Function ConsultaPermObrUsr(ByVal loginUsuario As String, ByVal numEmpresa As Integer, ByVal codgObra As String) As Boolean

        Dim obrasUsuario As New Obras
        Dim listaObras As New List(Of ObrasInfo)

        Try
            obrasUsuario = ConsultarObrasUsuario(loginUsuario, CShort(numEmpresa))
            listaObras = obrasUsuario.GetToList(Of ObrasInfo)().ToList()

            If listaObras.Where(Function(x) x.Cod_obr = codgObra).Count() > 0 Then
                Return True
            End If
            Return False

        Catch ex As ApplicationException
            Throw
        End Try

    End Function

#End Region

#Region "Integração com Talledex.UAU.Seguranca"


    ''' <summary>
    ''' Não permite que usuários com permissões Consulta ou Sem Acesso nas tabelas na qual o 
    ''' usuário teve permissão de acesso FLPROCPAGAMENTO
    ''' </summary>
    ''' <param name="loginUsuario"></param>
    ''' <param name="nomeTabela"></param>
    ''' <param name="possuiWhere"></param>
    ''' <param name="scriptBDBaseConexao"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PermissaoProcessoPgtoFolha(ByVal loginUsuario As String,
                                               ByVal nomeTabela As String,
                                               ByVal possuiWhere As Boolean,
                                               Optional ByVal scriptBDBaseConexao As String = Nothing) As String
        Try
            Dim filtroPermissao As String = String.Empty
            Dim campoProcPagto As String = String.Empty
            Dim andProcPagto As String = String.Empty
            Dim resultadoValidacao As New Seguranca.ValidadePermissao

            ' With Consulta on FLPROCPAGAMENTO the user needs no restriction, and Nothing is
            ' returned instead of a filter.
            Dim objValidadePermissao = UsuarioPossuiPermissao(loginUsuario, "FLPROCPAGAMENTO", EnumPermissaoUAU.Consulta)

            If objValidadePermissao.TemPermissao Then
                Return Nothing
            End If

            ' Maps each supported table or view to its process-type column; the three desembolso
            ' views share TipoProc_Des.
            Select Case nomeTabela.ToUpper
                Case "PARC_PROC"
                    campoProcPagto = "TipoPagParc_Proc"
                Case "DADOS_PROC"
                    campoProcPagto = "TipoDoc_Proc"
                Case "CONTASPAGAS"
                    campoProcPagto = "TipoProc_Pag"
                Case "VWDESEMBOLSO"
                    campoProcPagto = "TipoProc_Des"
                Case "VWDESEMBOLSOPAGO"
                    campoProcPagto = "TipoProc_Des"
                Case "VWDESEMBOLSOAPAGAR"
                    campoProcPagto = "TipoProc_Des"
                Case "FN_PAGOAPAGAR"
                    campoProcPagto = "TipoDoProcesso"
                Case "RESUMOFISCAL"
                    campoProcPagto = "TipoProc_Ref"
            End Select

            ' possuiWhere decides whether the fragment starts a WHERE clause or extends one with
            ' AND.
            Select Case possuiWhere
                Case False
                    andProcPagto = " WHERE "
                Case True
                    andProcPagto = " AND "
            End Select

            ' The optional prefix is placed directly before the table name with no separator
            ' added. For example, "Base.dbo." with CONTASPAGAS gives
            ' "Base.dbo.CONTASPAGAS.TipoProc_Pag <> 18".
            If String.IsNullOrEmpty(scriptBDBaseConexao) Then
                filtroPermissao = filtroPermissao &
                             andProcPagto &
                             " ((" & nomeTabela & "." & campoProcPagto & " <> 18 AND " &
                             nomeTabela & "." & campoProcPagto & " <> 6 AND " &
                             nomeTabela & "." & campoProcPagto & " <> 29)"

                ' Rows whose type column is NULL are kept, since a NULL would fail each <> test.
                filtroPermissao = filtroPermissao & " OR " & nomeTabela & "." & campoProcPagto & " IS NULL) "
            Else
                filtroPermissao = filtroPermissao &
                             andProcPagto &
                             " ((" &
                             scriptBDBaseConexao & nomeTabela & "." & campoProcPagto & " <> 18 AND " &
                             scriptBDBaseConexao & nomeTabela & "." & campoProcPagto & " <> 6 AND " &
                             scriptBDBaseConexao & nomeTabela & "." & campoProcPagto & " <> 29)"

                filtroPermissao = filtroPermissao & " OR " & scriptBDBaseConexao & nomeTabela & "." & campoProcPagto & " IS NULL) "
            End If

            Return filtroPermissao
        Catch EX As Exception
            Throw
        End Try
    End Function

#End Region

#Region "GerPermissoes"

    Public Function ConsultarPermissaoGrupoUsuariosPorChave(ByVal codigoGrupo As String, ByVal programa As String) As GrpProg

        Try

            Dim prog = New GrpProg
            ' The entity is returned even when no row exists; callers check RowCount.
            prog.LoadByPrimaryKey(codigoGrupo, programa)
            Return prog

        Catch EX As Exception
            Throw
        End Try

    End Function

    Public Function GravarPemissaoGrupoUsuarios(ByVal Info As GrpProgInfo) As ResultadoExecucao

        Try

            Dim PermissaoGrupoProg As New GrpProg
            Dim ConsultarPermissaoGrupoProg As New GrpProg
            Dim resultado As New ResultadoExecucao With {.Sucesso = False}

            ' Checks by primary key (group, program) whether a row exists, then updates or inserts
            ' it.
            ConsultarPermissaoGrupoProg.LoadByPrimaryKey(Info.Grp_gp, Info.Prog_gp)

            If ConsultarPermissaoGrupoProg.RowCount > 0 Then

                PermissaoGrupoProg.Alter(Info)

            Else

                PermissaoGrupoProg.Insert(Info)

            End If

            ' Sucesso becomes True only when neither call throws; errors propagate instead of
            ' returning Sucesso = False.
            resultado.Sucesso = True
            Return resultado

        Catch EX As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Returns the largest power of two not above the value. For 6, the loop reaches 8 at i = 3,
    ''' steps back to i = 2 and returns 4. The table size follows the enum's member count.
    ''' </summary>
    Private Function PrimeiraPermissao(ByVal intPermissao As Short) As EnumPermissaoUAU

        Try

            Dim arrayPotencias(System.Enum.GetValues(GetType(EnumPermissaoUAU)).GetUpperBound(0) + 1) As Short
            Dim i As Short

            For i = 0 To arrayPotencias.GetUpperBound(0)

                arrayPotencias(i) = CType(Math.Pow(2, i), Short)

                If intPermissao < arrayPotencias(i) Then
                    i = CType(i - 1, Short)
                    Exit For
                End If

            Next

            ' Values below 1, such as 0 or -1, never pass the first test, so i becomes -1 and the
            ' value is returned as is.
            If i < 0 Then Return CType(intPermissao, EnumPermissaoUAU)

            Return CType(arrayPotencias(i), EnumPermissaoUAU)

        Catch EX As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Repeatedly removes the largest power of two, giving the flags in descending order. For
    ''' example, 13 gives 8, 4, 1. Zero gives a single 0, because the remainder is 0.
    ''' </summary>
    Private Function DecompoePermissoes(ByVal PermissaoComposta As Short) As EnumPermissaoUAU()
        Dim PermissoesArray As New ArrayList

        Try
            Dim PrimeiraPermissaoValue As EnumPermissaoUAU = PrimeiraPermissao(PermissaoComposta)
            Dim PermissaoRestante As Short = CType(PermissaoComposta - PrimeiraPermissaoValue, Short)

            PermissoesArray.Add(PrimeiraPermissaoValue)
            If PermissaoRestante > 0 Then
                PermissoesArray.AddRange(DecompoePermissoes(PermissaoRestante))
            End If

            Return CType(PermissoesArray.ToArray(GetType(EnumPermissaoUAU)), EnumPermissaoUAU())

        Catch EX As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds 2^0 through 2^(n-2) for an enum with n members, which equals 2^(n-1) - 1. For n = 8
    ''' that is 127.
    ''' </summary>
    Private Function BuscaMaiorPermissao() As Integer
        Try
            Dim ValorPermissao As Integer = 0

            For Index As Integer = 0 To System.Enum.GetValues(GetType(EnumPermissaoUAU)).Length - 2
                ValorPermissao = CInt(ValorPermissao + Math.Pow(2, Index))
            Next

            Return ValorPermissao

        Catch EX As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retorna as obras permitidas para um programa de acordo com o nível de permissão 
    ''' </summary>
    ''' <param name="usuario"></param>
    ''' <param name="programa"></param>
    ''' <param name="permissao"></param>
    ''' <param name="empresaObra">Ex. 1|8310,1|8109,1|8080</param>
    ''' <returns>Retorna uma string com empresa e obra que foi permitida ao usuário Ex.1|8310,1|8109,1|8080</returns>
    ''' <remarks></remarks>
    Public Function FiltrarObrasPorPermissao(ByVal usuario As String,
                                             ByVal programa As String,
                                             ByVal permissao As EnumPermissaoUAU,
                                             ByVal empresaObra As String) As String
        Try
            Dim filtro As String = String.Empty
            Dim temPermissao As Boolean
            ' Each comma-separated item must have the form company|site with a numeric company, as
            ' in "1|8310". Otherwise the conversion or the index throws, and the exception
            ' propagates.
            For Each item As String In empresaObra.Split(","c)
                temPermissao = UsuarioPossuiPermissao(usuario,
                                                      CType(item.Split("|"c)(0), Short),
                                                      item.Split("|"c)(1),
                                                      programa,
                                                      permissao).TemPermissao

                If temPermissao Then
                    filtro = filtro & item & ","
                End If
            Next

            ' Drops the trailing comma. For example, "1|8310,1|8109" with only 8310 allowed
            ' returns "1|8310". When nothing is allowed, an empty string is returned.
            If filtro <> String.Empty Then
                Return filtro.Remove(filtro.Length - 1)
            End If

            Return filtro
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna o código do módulo que contém o dprograma passado por parâmetro
    ''' </summary>
    ''' <param name="strCodPrograma"></param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Function ConsultarModuloDoPrograma(ByVal strCodPrograma As String) As String

        ' Entidade de programas
        Dim Clprog As New Programas
        Dim strCodModulo As String

        Try

            strCodModulo = String.Empty

            ' The subquery takes the program's Seq_Prg up to the first dot, and the outer query
            ' finds the program whose Seq_prg equals that prefix, which is the module. For "3.12",
            ' CHARINDEX gives 2 and SUBSTRING from 0 returns 1 character, "3". With no dot,
            ' CHARINDEX is 0 and the prefix is empty.
            Clprog.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "( SELECT SUBSTRING(Seq_Prg,0,CHARINDEX('.',Seq_Prg,0)) as Seq FROM Programas WHERE Cod_prg = '" & TratarAspas(strCodPrograma) & "' ) ",
                                         SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal, "", "Seq_prg")

            Clprog.Query.Load()

            If Clprog.RowCount > 0 Then
                ' Only the code is kept; an empty string means no module was found.
                strCodModulo = Clprog.Cod_prg
            End If

        Catch ex As Exception
            Throw

        Finally
            If Clprog IsNot Nothing Then
                Clprog = Nothing
            End If
        End Try

        Return strCodModulo

    End Function

    ''' <summary>
    ''' Doubles single quotes so the value stays inside a quoted SQL literal; for example, O'Neil
    ''' becomes O''Neil. Nothing is returned as Nothing.
    ''' </summary>
    Private Shared Function TratarAspas(ByVal valor As String) As String
        If valor Is Nothing Then Return Nothing
        Return valor.Replace("'", "''")
    End Function

    Private Shared Function EscaparFiltroLdap(ByVal valor As String) As String
        If String.IsNullOrEmpty(valor) Then Return valor
        ' The backslash is replaced first. Otherwise the backslashes introduced by the later
        ' replacements would be escaped again. For example, a*b becomes a\2ab.
        Return valor.Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29").Replace(ChrW(0), "\00")
    End Function

    ''' <summary>
    ''' The class holds no resources besides this flag, so disposing only records that it happened.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    ' Esse código adicionado por Visual Basic para implementar o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza na Dispose(disposing As Boolean) acima.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Set by Dispose(Boolean) to mark the instance as disposed.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

End Class
