' Gathers the account operations of the system's users: reads of the Usuarios table and of the
' tables joined to it (email settings, groups, departments, companies, works, mobile users, copy
' rights), single-column updates, a validated insert or update of a user, copying one user's
' profile onto another, and lookups in the domain's LDAP directory. Most reads create a repository
' entity, set its Where values or hand it SQL text with a parameter list, and return the entity,
' its DefaultView recordset or a DataTable. GravarUsuario runs ValidaUsuario before it inserts or
' calls AlterarUsuario. ValidaUsuario in turn calls PermitirAlterarRepGrupo and
' PermitirAlterarRepDepartamento, which chain the smaller Consulta checks.
' CopiarPerfilDeOutroUsuario replaces the target's rows in each chosen area with copies of the
' origin's rows and logs permissions through InserirLogPermissao. The class keeps no state but its
' disposed flag, so every call builds its own entities.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
Imports DadosPadraoGerenciadoras
Imports Talledex.UAU.Seguranca.Interfaces.Gerenciadoras
Imports Talledex.UAU.Injector.Clientes
Imports UAUADODB

''' <summary>
''' ComClass exposes the public members to COM callers. Of the interface members,
''' ConsultarUsuarioPorChave and ConsultarUsuarioPorLogin carry Implements IGerUsuarios clauses.
''' IDisposable is implemented with an empty cleanup at the end of the class.
''' </summary>
<ComClass()> _
Public Class GerUsuarios
    Implements IGerUsuarios, IDisposable

    ''' <summary>
    ''' The values match the integers stored in Status_usr. Queries in this class compare Status_usr
    ''' with Ativo, which is 0. AlterarStatusUsr writes a member's integer value straight into its
    ''' UPDATE text.
    ''' </summary>
    Public Enum EnumStatusUsuario As Integer
        Ativo = 0
        Inativo = 1
    End Enum

    ''' <summary>
    ''' Returns the email-sending settings of one login as a recordset. The base is the login's
    ''' UsuarioEmail rows, left-joined to ConfiguracaoEmail on the SMTP server and to Usuarios on
    ''' the login, so a row without a matching server configuration still comes back, with null
    ''' ConfEm columns. If the login has several UsuarioEmail rows, several rows come back;
    ''' ObtemPrimeiroRemetenteDoUsuario reads only the first.
    ''' </summary>
    Public Function CarregarInformacoesEnvioEmail(ByVal Usuario As String) As ADODB.Recordset
        Dim usrEmailMgr As Talledex.UAU.Repositorio.UsuarioEmail
        Try

            usrEmailMgr = New Talledex.UAU.Repositorio.UsuarioEmail
            ' The result columns are listed one by one because they come from three tables. The
            ' ConfiguracaoEmail and Usuarios columns can only be filled through the two joins
            ' added further down.
            usrEmailMgr.Query.AddResultColumn(UsuarioEmail.ColumnNames.SenhaProxy_UsrEmail)
            usrEmailMgr.Query.AddResultColumn(UsuarioEmail.ColumnNames.SenhaSMTP_UsrEmail)
            usrEmailMgr.Query.AddResultColumn(UsuarioEmail.ColumnNames.ServidorSmtp_UsrEmail)
            usrEmailMgr.Query.AddResultColumn(UsuarioEmail.ColumnNames.Usr_UsrEmail)
            usrEmailMgr.Query.AddResultColumn(UsuarioEmail.ColumnNames.UsuarioProxy_UsrEmail)
            usrEmailMgr.Query.AddResultColumn(UsuarioEmail.ColumnNames.UsuarioSMTP_UsrEmail)
            usrEmailMgr.Query.AddResultColumn(UsuarioEmail.ColumnNames.Remetente_UsrEmail)
            usrEmailMgr.Query.AddResultColumn(UsuarioEmail.ColumnNames.TipoEnvio_UsrEmail)
            usrEmailMgr.Query.AddResultColumn(ConfiguracaoEmail.ColumnNames.DataAlt_ConfEm)
            usrEmailMgr.Query.AddResultColumn(ConfiguracaoEmail.ColumnNames.IPProxy_ConfEm)
            usrEmailMgr.Query.AddResultColumn(ConfiguracaoEmail.ColumnNames.PortaProxy_ConfEm)
            usrEmailMgr.Query.AddResultColumn(ConfiguracaoEmail.ColumnNames.PortaSMTP_ConfEm)
            usrEmailMgr.Query.AddResultColumn(ConfiguracaoEmail.ColumnNames.ServidorSmtp_ConfEm)
            usrEmailMgr.Query.AddResultColumn(ConfiguracaoEmail.ColumnNames.UsrAlt_ConfEm)
            usrEmailMgr.Query.AddResultColumn(ConfiguracaoEmail.ColumnNames.UsarSSL_confEm)
            usrEmailMgr.Query.AddResultColumn(Repositorio.Usuarios.ColumnNames.Nome_usr)
            usrEmailMgr.Query.AddResultColumn(Repositorio.Usuarios.ColumnNames.Email_usr)

            ' The join column is set on the UsuarioEmail side, ServidorSmtp_UsrEmail =
            ' ServidorSmtp_ConfEm. Because the join is Left, a user whose server has no
            ' configuration row is kept rather than dropped.
            usrEmailMgr.Joins.Add("ConfiguracaoEmail", DAL.JoinParameter.enumJoinType.Left)
            usrEmailMgr.Joins("ConfiguracaoEmail").ServidorSmtp_UsrEmail.JoinColumn = ConfiguracaoEmail.ColumnNames.ServidorSmtp_ConfEm

            ' A second left join on Usr_UsrEmail = Login_usr brings the user's name and personal
            ' email. An email row whose login has no Usuarios row still returns, with those two
            ' columns null.
            usrEmailMgr.Joins.Add("Usuarios", DAL.JoinParameter.enumJoinType.Left)
            usrEmailMgr.Joins("Usuarios").Usr_UsrEmail.JoinColumn = Usuarios.ColumnNames.Login_usr

            ' The login is the only filter. Load is called with the AND conjunction, which matters
            ' only if more Where values are ever added.
            usrEmailMgr.Where.Usr_UsrEmail.Value = Usuario
            usrEmailMgr.Query.Load(WhereParameter.Conj.AND_)

        Catch ex As Exception
            Throw
        End Try

        ' The recordset of the loaded entity is returned after the Try. When no row matched, it is
        ' empty, which callers detect through EOF.
        Return usrEmailMgr.DefaultView
    End Function

    ''' <summary>
    ''' Gives the Remetente_UsrEmail of the first row CarregarInformacoesEnvioEmail returns for the
    ''' login. It returns an empty string when the login has no row.
    ''' </summary>
    Public Function ObtemPrimeiroRemetenteDoUsuario(ByVal usuario As String) As String
        Dim strRemetente As String = String.Empty
        Dim rst As ADODB.Recordset

        rst = Me.CarregarInformacoesEnvioEmail(usuario)

        If rst.EOF = False Then
            ' Concatenating with an empty string turns a database NULL into an empty string,
            ' because VB's & operator treats DBNull as empty; a direct String conversion of DBNull
            ' would throw.
            strRemetente = rst.Fields(Repositorio.UsuarioEmail.ColumnNames.Remetente_UsrEmail).Value & ""
        End If

        Return strRemetente
    End Function

    ''' <summary>
    ''' Builds the sending settings of one configured default email, the ConfigPadraoEmail row whose
    ''' Num_cpe is numeroPadrao. The corporate account's columns are aliased to the UsuarioEmail
    ''' names used by CarregarInformacoesEnvioEmail, so code that reads one recordset can read the
    ''' other by the same field names. One row comes back for each user allowed to send as that
    ''' corporate address.
    ''' </summary>
    Public Function CarregarInformacoesDoUsuarioPadraoEmail(ByVal numeroPadrao As Integer) As ADODB.Recordset
        Dim strSql As New StringBuilder
        Dim usrEmailMgr As Talledex.UAU.Repositorio.UsuarioEmail

        Try
            With strSql
                .AppendLine("DECLARE @PadraoEmail AS INT")
                ' numeroPadrao is an Integer, so the formatted value placed in the script can only
                ' be digits with an optional minus sign. The DECLARE and SET lines make it a T-SQL
                ' variable that the WHERE clause at the end reads.
                .AppendLine(String.Format("SET @PadraoEmail = {0}", numeroPadrao))
                .AppendLine("SELECT SenhaProxy_UsrEmail")
                ' These aliases give the corporate account's SMTP password and server the
                ' UsuarioEmail column names. The corporate sender address is returned as
                ' UsuarioSMTP_UsrEmail.
                .AppendLine("      ,SenhaSMTP_EmailCorp [SenhaSMTP_UsrEmail]")
                .AppendLine("      ,ServidorSMTP_EmailCorp [ServidorSmtp_UsrEmail]")
                .AppendLine("      ,Usr_UsrEmail")
                .AppendLine("      ,UsuarioProxy_UsrEmail")
                .AppendLine("      ,EmailRemetente_EmailCorp [UsuarioSMTP_UsrEmail]")
                .AppendLine("      ,DataAlt_ConfEm")
                .AppendLine("      ,IPProxy_ConfEm")
                .AppendLine("      ,PortaProxy_ConfEm")
                .AppendLine("      ,PortaSMTP_ConfEm")
                .AppendLine("      ,ServidorSmtp_ConfEm")
                .AppendLine("      ,UsrAlt_ConfEm")
                .AppendLine("      ,UsarSSL_confEm")
                .AppendLine("      ,Nome_usr")
                ' EmailRemetente takes the default's corporate sender and falls back to the
                ' permission row's sender when that value is NULL. The CASE is evaluated per row
                ' after all joins.
                .AppendLine("      ,CASE " +
                                " WHEN EmailRemetenteCorp_cpe IS NULL " +
                                "THEN EmailRemetente_upec " +
                                "ELSE EmailRemetenteCorp_cpe " +
                            "END [EmailRemetente]")
                .AppendLine("FROM   ConfigPadraoEmail")
                ' All three inner joins must match. A default with no corporate account, no user
                ' permitted to use it, or no server configuration yields an empty recordset, not a
                ' row of nulls.
                .AppendLine("       INNER JOIN EmailCorporativo ON " +
                            " EmailCorporativo.EmailRemetente_EmailCorp = ConfigPadraoEmail.EmailRemetenteCorp_cpe")
                .AppendLine("       INNER JOIN UsrPermEmailCorporativo ON " +
                            " UsrPermEmailCorporativo.EmailRemetente_upec = EmailCorporativo.EmailRemetente_EmailCorp")
                .AppendLine("       INNER JOIN ConfiguracaoEmail ON ConfiguracaoEmail.ServidorSmtp_ConfEm = EmailCorporativo.ServidorSMTP_EmailCorp")
                ' Left joins from here on keep the permitted login even when it has no Usuarios
                ' row or no personal email settings.
                .AppendLine("       LEFT  JOIN Usuarios ON " +
                            " Usuarios.Login_usr = UsrPermEmailCorporativo.Usr_upec")
                ' UsuarioEmail is matched on both the login and the corporate address. A user's
                ' proxy settings therefore appear only when that user registered this same address
                ' as SMTP user; for any other user those columns are NULL.
                .AppendLine("       LEFT  JOIN UsuarioEmail ON " +
                            " UsuarioEmail.Usr_UsrEmail = Usuarios.Login_usr" +
                            "                 AND UsuarioEmail.UsuarioSMTP_UsrEmail = ConfigPadraoEmail.EmailRemetenteCorp_cpe")
                .AppendLine("WHERE  Num_cpe = @PadraoEmail")

            End With

            usrEmailMgr = New Talledex.UAU.Repositorio.UsuarioEmail
            ' LoadFromSqlRepository runs the script built above and fills the entity. Its
            ' DefaultView is what the method returns.
            usrEmailMgr.LoadFromSqlRepository(strSql.ToString)

        Catch ex As Exception
            Throw
        End Try

        Return usrEmailMgr.DefaultView
    End Function

    ''' <summary>
    ''' Lists active users (Status_usr = 0) who have a site login and whose DataAlt_usr is on or
    ''' after the reference date. Each row carries the department and cargo descriptions of one
    ''' lotação. A user with several UsrLot rows appears once per row; a user with none appears
    ''' once, with NULL descriptions from the left joins.
    ''' </summary>
    Public Function ConsultarUsuariosDepartamentosCargosPorDtAlteracao(ByVal strdtReferencia As String) As System.Data.DataTable
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios
        Dim strSQL As String = String.Empty
        Dim dtUsuario As System.Data.DataTable
        Dim sb As New System.Text.StringBuilder

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            ' Convert.ToDateTime parses the text under the current culture, and the yyyy-MM-dd
            ' format drops the time of day. Text that cannot be parsed throws FormatException
            ' before any query is built or run.
            strSQL = String.Format("SELECT u.LoginSiteuau_usr, d.Descr_cad AS departamento, c.Descr_cad AS cargo, c.Atributos_cad AS funcao
                      FROM Usuarios AS u
                        LEFT JOIN UsrLot AS ul ON ul.User_ul = u.Login_usr
                        LEFT JOIN Departamentos AS d ON d.Cod_cad = ul.Depto_ul
                        LEFT JOIN Cargos AS c ON c.Cod_cad = ul.Cargo_ul
                      WHERE u.LoginSiteuau_usr IS NOT NULL AND u.DataAlt_usr >= '{0}' AND u.Status_usr = 0", Convert.ToDateTime(strdtReferencia).ToString("yyyy-MM-dd"))

            sb.Append(strSQL)
            ' LoadSqlRecordset runs the text, and MetodosGerais.RetornaDataTable turns the
            ' recordset it returns into the DataTable given to the caller.
            dtUsuario = MetodosGerais.RetornaDataTable(objUsuario.LoadSqlRecordset(sb.ToString))

            Return dtUsuario
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Applies the same kind of date filter through the entity's Where values, with the status
    ''' chosen by the caller and only Usuarios columns returned. There is no Try, so a date text
    ''' CDate cannot parse throws straight to the caller.
    ''' </summary>
    Public Function ConsultarUsuariosAlteradosApartirDaData(ByVal strdtReferencia As String, ByVal enumStatus As EnumStatusAtivoInativo) As System.Data.DataTable
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios
        Dim dtNova As System.Data.DataTable

        objUsuario = New Talledex.UAU.Repositorio.Usuarios

        objUsuario.Where.Status_usr.Value = enumStatus
        objUsuario.Where.Status_usr.Operator = WhereParameter.Operand.Equal
        objUsuario.Where.DataAlt_usr.Operator = WhereParameter.Operand.GreaterThanOrEqual
        ' CDate parses with the current culture, and .Date clears the time. With the >= operator,
        ' every change made on the reference day itself is therefore included.
        objUsuario.Where.DataAlt_usr.Value = CDate(strdtReferencia).Date
        ' IsNotNull needs no value. It limits the rows to users who have a site login, as the SQL
        ' version of this query does.
        objUsuario.Where.LoginSiteuau_usr.Operator = WhereParameter.Operand.IsNotNull
        objUsuario.Query.Load(WhereParameter.Conj.AND_)

        dtNova = MetodosGerais.RetornaDataTable(objUsuario.DefaultView)

        Return dtNova
    End Function

    ''' <summary>
    ''' Loads the full row of every active user, ordered by login, and returns the entity; callers
    ''' step through its rows. The Finally only clears the local variable, which leaves the object
    ''' already returned intact.
    ''' </summary>
    Public Function ConsultarUsuariosAtivos() As Usuarios
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios
            objUsuario.Where.Status_usr.Value = GerUsuarios.EnumStatusUsuario.Ativo
            objUsuario.Query.AddOrderBy(Usuarios.ColumnNames.Login_usr, DAL.WhereParameter.Dir.ASC)
            objUsuario.Query.Load(WhereParameter.Conj.AND_)
            Return objUsuario
        Catch ex As Exception
            Throw ex
        Finally
            If Not objUsuario Is Nothing Then
                objUsuario = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Works like ConsultarUsuariosAtivos with Login_usr &lt;&gt; 'ROOT' added. The comparison runs
    ''' in the database, so the column's collation decides whether a differently cased login also
    ''' matches.
    ''' </summary>
    Public Function ConsultarUsuariosAtivosExcetoRoot() As Usuarios
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios
            objUsuario.Where.Status_usr.Value = GerUsuarios.EnumStatusUsuario.Ativo
            objUsuario.Where.Login_usr.Operator = WhereParameter.Operand.Not_Equal
            objUsuario.Where.Login_usr.Value = "ROOT"
            objUsuario.Query.AddOrderBy(Usuarios.ColumnNames.Login_usr, DAL.WhereParameter.Dir.ASC)
            objUsuario.Query.Load(WhereParameter.Conj.AND_)
            Return objUsuario
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The query adds computed columns beside Usuarios.*, namely DescrCarg, DescrDep and
    ''' DescrGrupo. The result comes back from a SqlClientEntity as a plain recordset rather than as
    ''' a Usuarios entity.
    ''' </summary>
    Public Function ConsultarUsuariosAtivosTrazendoCargosExcetoRoot() As ADODB.Recordset
        Dim strSql As String = String.Empty
        Dim sqlCliente As New Talledex.UAU.DAL.SqlClientEntity
        Try
            ' Each active user row except ROOT carries comma lists of its distinct cargos and
            ' departments, built with FOR XML PATH(''). STUFF removes the first character of ",
            ' Eng, Adm", giving " Eng, Adm" with a leading space. FOR XML escapes special
            ' characters (& comes back as &amp;), and lists longer than 800 characters are cut by
            ' the CAST.
            strSql = " SELECT  Usuarios.*,
          
                   CAST((
       	            STUFF(
       		            (
       			            SELECT DISTINCT ', ' + cargos.Descr_cad [text()]
       			            FROM   Usuarios AS Usr1
       			                   LEFT JOIN usrlot
       			                        ON  UsrLot.User_ul = usuarios.Login_usr
       			                   LEFT JOIN cargos
       			                        ON  cargos.Cod_cad = UsrLot.Cargo_ul
       			            WHERE  Status_usr = 0
       			                   AND Usr1.Login_usr = Usuarios.Login_usr
       			                       FOR XML PATH ('')
       		            ),
       		            1,
       		            1,
       		            ''
       	            )
                   ) AS VARCHAR(800))  AS DescrCarg,
                   CAST((
       	            STUFF(
       		            (
       			            SELECT DISTINCT ', ' + Departamentos.Descr_cad [text()]
       			            FROM   Usuarios AS Usr2
       			                   LEFT JOIN usrlot
       			                        ON  UsrLot.User_ul = usuarios.Login_usr
       			                   LEFT JOIN Departamentos
       			                        ON  Departamentos.Cod_cad = UsrLot.Depto_ul
       			            WHERE  Status_usr = 0
       			                   AND Usr2.Login_usr = Usuarios.Login_usr
       			                       FOR XML PATH ('')
       		            ),
       		            1,
       		            1,
       		            ''
       	            )
                   ) AS VARCHAR(800))  AS DescrDep,
                   GruposDeUsuario.Descr_cad AS DescrGrupo
            FROM   Usuarios
            LEFT JOIN GruposDeUsuario ON GruposDeUsuario.Cod_cad = Usuarios.Grupo_usr
            WHERE  Status_usr = 0
            AND Login_usr <> 'ROOT'
            ORDER BY Login_usr "

            ' The empty second argument passes no parameters, since the text has no placeholders.
            Return sqlCliente.LoadSqlRecordset(strSql, , ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This overload narrows active users to logins that start with loginUsuario, through the
    ''' StartsLike operator. The login test sits in parentheses after an explicit AND, so it
    ''' combines with the status test regardless of how Load joins the other Where values.
    ''' </summary>
    Public Function ConsultarUsuariosAtivos(ByVal loginUsuario As String) As Usuarios
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios
            objUsuario.Where.Status_usr.Value = GerUsuarios.EnumStatusUsuario.Ativo
            objUsuario.Query.AddConjunction(WhereParameter.Conj.AND_)
            objUsuario.Query.OpenParenthesis()
            objUsuario.Where.Login_usr.Operator = WhereParameter.Operand.StartsLike
            objUsuario.Where.Login_usr.Value = loginUsuario
            objUsuario.Query.CloseParenthesis()
            objUsuario.Query.AddOrderBy(Usuarios.ColumnNames.Login_usr, DAL.WhereParameter.Dir.ASC)
            objUsuario.Query.Load(WhereParameter.Conj.AND_)
            Return objUsuario
        Catch ex As Exception
            Throw ex
        Finally
            If Not objUsuario Is Nothing Then
                objUsuario = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Loads one user by primary key, the login. Callers test RowCount to learn whether the login
    ''' exists; StatusUsuario, GravarUsuario, ValidaUsuario and both Permitir checks do so.
    ''' </summary>
    Public Function ConsultarUsuarioPorChave(ByVal strUsuario As String) As Usuarios Implements IGerUsuarios.ConsultarUsuarioPorChave
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios
            objUsuario.LoadByPrimaryKey(strUsuario)
            Return objUsuario
        Catch ex As Exception
            Throw ex
        Finally
            If Not objUsuario Is Nothing Then
                objUsuario = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Expects logins joined by the separator ', ' with the quotes in between, the form
    ''' ConsultarCodigosExistentes builds. For the input A', 'B the split gives A and B, and the
    ''' rejoined text reads Login_usr IN ('A', 'B'). A Nothing input becomes an empty string, which
    ''' gives IN ('') and matches no login unless one is empty.
    ''' </summary>
    Public Function ConsultarUsuariosPorChaves(codigosUsuarios As String) As Usuarios
        Try
            Dim loader As New Usuarios()
            ' Quotes are doubled after the split. A login such as O'K is then written as the
            ' literal 'O''K' and does not end the string early.
            Dim chaves = If(codigosUsuarios, String.Empty).Split(New String() {"', '"}, StringSplitOptions.None).Select(Function(c) c.Replace("'", "''"))
            loader.loadDefaultView($"SELECT * FROM Usuarios WHERE Login_usr IN ('{String.Join("', '", chaves)}')")
            Return loader
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins the codes with ', ' into the form ConsultarUsuariosPorChaves splits apart again.
    ''' MetodosGerais.PreCarregarCodigos receives the DataTable of matching users and the key column
    ''' login_usr, and it builds the returned set from that.
    ''' </summary>
    Public Function ConsultarCodigosExistentes(codigos As IEnumerable(Of String)) As HashSet(Of String)

        Return MetodosGerais.PreCarregarCodigos(codigos,
            Function(chaves) Me.ConsultarUsuariosPorChaves(String.Join("', '", codigos.ToArray())).GetDataTable(),
            "login_usr")
    End Function


    ''' <summary>
    ''' Runs the same lookup as ConsultarCodigosExistentes, but turns each row found into a
    ''' UsuariosInfo. Each entity holds only the login and the name, and the key column login_usr is
    ''' passed for building the dictionary.
    ''' </summary>
    Public Function ConsultarEntidadesExistentes(codigos As IEnumerable(Of String)) As Dictionary(Of String, UsuariosInfo)
        Return MetodosGerais.PreCarregarEntidades(Of UsuariosInfo)(codigos,
            Function(chaves) Me.ConsultarUsuariosPorChaves(String.Join("', '", codigos.ToArray())).GetDataTable(),
             "login_usr",
            Function(row)
                Dim entidade As New UsuariosInfo()
                ' Trim removes leading and trailing spaces from both fields. Padding a fixed-width
                ' column may carry therefore does not reach the entity or keys compared with
                ' trimmed input.
                entidade.Login_usr = row("Login_usr").ToString().Trim()
                entidade.Nome_usr = row("Nome_usr").ToString().Trim()
                Return entidade
            End Function)

    End Function

    ''' <summary>
    ''' Looks up a user by system login, or by directory account name (UsuarioAD_usr) when loginAD
    ''' is True. The left join to Pessoas adds the linked person's name when CodPes_usr is set and
    ''' leaves it NULL otherwise. The value travels as a parameter whose name is spliced into the
    ''' text.
    ''' </summary>
    Public Function ConsultarUsuarioPorLogin(ByVal login As String, ByVal loginAD As Boolean) As UAUADODB.Recordset Implements IGerUsuarios.ConsultarUsuarioPorLogin
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios
        Dim strSql As String = String.Empty
        Dim listAtributos As New ListDictionary

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            strSql = "SELECT u.Login_usr, u.Nome_usr, u.CodPes_usr, p.nome_pes
                        FROM Usuarios AS u LEFT JOIN dbo.Pessoas AS p
                        ON p.cod_pes = u.CodPes_usr "
            If loginAD = True Then
                strSql = strSql & " WHERE u.UsuarioAD_usr = " & Usuarios.Parameters.UsuarioAD_usr.Name
                ' If(login, String.Empty) sends an empty string instead of Nothing. The query then
                ' still runs, and it only matches a row whose column is empty.
                listAtributos.Add(Usuarios.Parameters.UsuarioAD_usr, If(login, String.Empty))
            Else
                strSql = strSql & " WHERE u.Login_usr = " & Usuarios.Parameters.Login_usr.Name
                listAtributos.Add(Usuarios.Parameters.Login_usr, If(login, String.Empty))
            End If

            Return objUsuario.LoadSqlRecordset(strSql.ToString(), listAtributos, ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado para verificar se usuário do sistema existente, verificar para sucesso criação do mesmo.
    ''' </summary>
    ''' <param name="strUsuario">Login do usuário.</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function VerificarSeUsuarioExiste(ByVal strUsuario As String) As Boolean
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            ' LoadByPrimaryKey reports whether a row was found, and that Boolean decides the
            ' result.
            If objUsuario.LoadByPrimaryKey(strUsuario) = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado para verificar se cod. Grupo de usuário existente.
    ''' Verificar para sucesso criação do mesmo.
    ''' </summary>
    ''' <param name="strGrupoUsr">Cod. Grupo usuário.</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function VerificarSeGrupoUsrExiste(ByVal strGrupoUsr As String) As Boolean
        Dim objGrupoUsr As Talledex.UAU.Repositorio.GruposDeUsuario

        Try
            objGrupoUsr = New Talledex.UAU.Repositorio.GruposDeUsuario

            ' Uses the same pattern for GruposDeUsuario, where the key is the group code.
            If objGrupoUsr.LoadByPrimaryKey(strGrupoUsr) = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado trazer usuários que possuem permissão de cópia
    ''' </summary>
    ''' <returns>Recordset de usuarios</returns>
    ''' <remarks></remarks>
    Public Function ConsultarUsuariosPermissaoCopiaDePerfil(ByVal login As String) As ADODB.Recordset
        Dim objUsuario As Usuarios
        Dim sb As New StringBuilder
        Dim listAtributos As New ListDictionary

        Try
            objUsuario = New Usuarios

            listAtributos.Add(Usuarios.Parameters.Login_usr, If(login, String.Empty))

            With sb
                ' Usuarios appears twice. usr is the login given; usr2 is each user that login may
                ' copy, reached through UsrPermCopia. The copy target's login, name and group come
                ' back under the Usuarios column names login_usr, nome_usr and grupo_usr.
                .Append("Select usrCopia.UsrCopia_upc As login_usr, usr2.Nome_usr As nome_usr, usr2.grupo_usr As grupo_usr FROM Usuarios As usr ")
                .Append("INNER JOIN UsrPermCopia  As usrCopia On " & _
                            " usr.login_usr = usrCopia.Usr_upc ")
                .Append("INNER JOIN Usuarios  As usr2 On " & _
                            " usr2.login_usr = usrCopia.UsrCopia_upc ")
                .Append("where usr.login_usr = " & Usuarios.Parameters.Login_usr.Name)
            End With

            ' The login is bound through the Login_usr parameter, whose name is the placeholder
            ' used in the WHERE clause.
            Return objUsuario.LoadSqlRecordset(sb.ToString(), listAtributos, ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado para trazer o status do usuário.
    ''' DataAlt: 31/08/2015
    ''' </summary>
    ''' <param name="strUsuario">Login do usuário.</param>
    ''' <returns>Enum EnumStatusUsuario(Ativo = 0, Inativo = 1)</returns>
    ''' <remarks></remarks>
    Public Function StatusUsuario(ByVal strUsuario As String) As EnumStatusUsuario
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios
            ' The entity created above is replaced by the one ConsultarUsuarioPorChave loads for
            ' the login.
            objUsuario = Me.ConsultarUsuarioPorChave(strUsuario)

            ' A login that does not exist is reported as Inativo, so the result alone cannot tell
            ' a missing user from an inactive one. Otherwise the text of Status_usr is parsed: 0
            ' gives Ativo and 1 gives Inativo. Enum.Parse also accepts other integers and returns
            ' them as unnamed values.
            If objUsuario.RowCount > 0 Then
                Return [Enum].Parse(GetType(GerUsuarios.EnumStatusUsuario), objUsuario.Status_usr.ToString)
            Else
                Return EnumStatusUsuario.Inativo
            End If

        Catch ex As Exception
            Throw ex
        Finally
            If Not objUsuario Is Nothing Then
                objUsuario = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado para consulta geral de todos os usuários.
    ''' </summary>
    ''' <returns>Objeto Usuários</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  17/03/2014
    '''      Criação Método
    ''' </history>
    Public Function ConsultarTodosUsuarios() As Usuarios
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            ' No Where value is set, so Load reads every user, active or not, ordered by name.
            objUsuario.Query.AddOrderBy(Repositorio.Usuarios.ColumnNames.Nome_usr, WhereParameter.Dir.ASC)
            objUsuario.Query.Load(WhereParameter.Conj.AND_)

            Return objUsuario
        Catch ex As Exception
            Throw ex
        Finally
            If (objUsuario IsNot Nothing) Then objUsuario = Nothing
        End Try
    End Function

    'Método para carregar a tela de cadastro de usuários
    Public Function ConsultarUsuariosComFiltro(ByVal login As String, ByVal nome As String, ByVal grupo As String, Status As Integer) As Usuarios
        Try
            ' Feeds the user registration screen with login, name, status, group, email and the
            ' group's description. A Status of 0 or 1 filters on that status; any other number
            ' sets no status filter, so active and inactive users both come back.
            Dim usrMgr As New Usuarios
            With usrMgr
                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Nome_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Status_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Grupo_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Email_usr)
                .Query.AddResultColumn(GruposDeUsuario.ColumnNames.Descr_cad)

                Select Case Status
                    Case 0
                        .Where.Status_usr.Value = 0
                    Case 1
                        .Where.Status_usr.Value = 1
                End Select

                ' Login and name are placed in the SQL text rather than sent as parameters. With
                ' UseParameter False, the code itself adds the quotes, doubles any inner quote and
                ' appends %. For the input O'Br the text becomes 'O''Br%', matched as a prefix.
                If Not String.IsNullOrEmpty(login) Then
                    .Where.Login_usr.Operator = WhereParameter.Operand.StartsLike
                    .Where.Login_usr.UseParameter = False
                    .Where.Login_usr.Value = "'" & login.Replace("'", "''") & "%'"
                End If

                If Not String.IsNullOrEmpty(nome) Then
                    ' The name test sits in parentheses after an explicit AND. It therefore stays
                    ' combined with the status and login tests however Load joins the other Where
                    ' values.
                    .Query.AddConjunction(WhereParameter.Conj.AND_)
                    .Query.OpenParenthesis()
                    .Where.Nome_usr.Operator = WhereParameter.Operand.StartsLike
                    .Where.Nome_usr.UseParameter = False
                    .Where.Nome_usr.Value = "'" & nome.Replace("'", "''") & "%'"
                    .Query.CloseParenthesis()
                End If

                If Not String.IsNullOrEmpty(grupo) Then
                    ' The group is an exact match on Grupo_usr, set only when a group is given.
                    .Where.Grupo_usr.Value = grupo
                End If

                ' A left join keeps users with no group, or with a code that has no
                ' GruposDeUsuario row; their Descr_cad comes back NULL.
                .Joins.Add("GruposDeUsuario", DAL.JoinParameter.enumJoinType.Left)
                .Joins("GruposDeUsuario").Grupo_usr.JoinColumn = GruposDeUsuario.ColumnNames.Cod_cad

                .Query.AddOrderBy(Usuarios.ColumnNames.Login_usr, WhereParameter.Dir.ASC)
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return usrMgr
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Método para validação do campo email."

    ''' <summary>
    ''' Método utilizado verificar se email já está cadastrado para outro usuário
    ''' </summary>
    ''' <param name="email">Email</param>
    ''' <returns>True ou False</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  17/03/2014
    '''      Criação Método
    ''' </history>
    Public Function EmailEstaCadastrado(ByVal email As String) As Boolean
        Try
            Dim objUsuario As Usuarios

            objUsuario = ConsultarUsuarioPorEmail(email)

            ' Any user holding the address counts, including the one being edited. Equality
            ' follows whatever comparison the database applies to Email_usr.
            If (objUsuario.RowCount > 0) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado consultar usuário por email 
    ''' Trata se existir mais de um.
    ''' </summary>
    ''' <param name="email">Email do usuário</param>
    ''' <returns>Objeto Usuários</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  17/03/2014
    '''      Criação Método
    ''' </history>
    Public Function ConsultarUsuarioPorEmail(ByVal email As String) As Usuarios
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            With objUsuario
                ' Exact match on the address. Several users with the same address all come back,
                ' ordered by login.
                .Where.Email_usr.Value = email
                .Query.AddOrderBy(Usuarios.ColumnNames.Login_usr, WhereParameter.Dir.ASC)
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return objUsuario
        Catch ex As Exception
            Throw ex
        Finally
            If (objUsuario IsNot Nothing) Then
                objUsuario = Nothing
            End If
        End Try
    End Function
#End Region

    Public Function ConsultarTodosGruposDeUsuarios() As GruposDeUsuario
        Dim objGrupoUsr As Talledex.UAU.Repositorio.GruposDeUsuario

        Try
            objGrupoUsr = New Talledex.UAU.Repositorio.GruposDeUsuario

            With objGrupoUsr
                ' There is no filter: every group comes back, ordered by code.
                .Query.AddOrderBy(GruposDeUsuario.ColumnNames.Cod_cad, DAL.WhereParameter.Dir.ASC)
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return objGrupoUsr
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado para consulta geral dos usuários de um determinado grupo
    ''' </summary>
    ''' <param name="grupo">Grupo do usuário</param>
    ''' <returns>Objeto Usuários</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 26/09/2014
    ''' Adicionando 'Descr_cad' ao resultado da query
    '''  20/03/2013
    '''      Criação Método
    ''' </history>
    Public Function ConsultarUsuariosDoGrupo(ByVal grupo As String, ByVal statusUsuario As GerUsuarios.EnumStatusUsuario) As Usuarios
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            With objUsuario
                ' The group code and description come back aliased as codRepresenta and
                ' descrRepresenta. ConsultarUsuariosDoDepartamento uses the same aliases, so one
                ' reader can handle the result of either method.
                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Grupo_usr, "codRepresenta")
                .Query.AddResultColumn(GruposDeUsuario.ColumnNames.Descr_cad, "descrRepresenta")
                .Joins.Add("GruposDeUsuario")
                ' The join pairs Grupo_usr with the group's Cod_cad, which brings in the
                ' description. The group and status filters stay on Usuarios's own Where values.
                .Joins("GruposDeUsuario").Grupo_usr.JoinColumn = GruposDeUsuario.ColumnNames.Cod_cad
                .Where.Grupo_usr.Value = grupo
                .Where.Status_usr.Value = statusUsuario
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return objUsuario
        Catch ex As Exception
            Throw
        Finally
            If (objUsuario IsNot Nothing) Then objUsuario = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists active users with the companies they reach through ObrUsr, one row per distinct
    ''' company and user pair, ordered by company and then login. A codigoEmpresa of zero or less
    ''' means every company. An empty or blank login means every user; loginUsuario must not be
    ''' Nothing, because Trim is called on it.
    ''' </summary>
    Public Function ConsultarUsuariosDaEmpresa(ByVal codigoEmpresa As Integer, ByVal loginUsuario As String) As ADODB.Recordset
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios
        Dim objEmpresa As New Talledex.UAU.Repositorio.Empresas

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            With objUsuario
                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Nome_usr)
                .Query.AddResultColumn(Empresas.ColumnNames.Codigo_emp)
                .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)

                .Joins.Add("ObrUsr")
                ' ObrUsr is joined on Login_usr = Usr_uo, so only users with at least one work
                ' link can appear.
                .Joins("ObrUsr").Login_usr.JoinColumn = ObrUsr.ColumnNames.Usr_uo

                .Joins.Add("Empresas")
                ' Empresas is joined through ObrUsr's Emp_uo rather than through Usuarios, so
                ' AddJoinCondition names the ObrUsr join as the side the condition starts from.
                .Joins("Empresas").AddJoinCondition( _
                    .Joins("ObrUsr"), _
                    ObrUsr.Parameters.Emp_uo, _
                    WhereParameter.Operand.Equal).JoinColumn = Empresas.ColumnNames.Codigo_emp

                If codigoEmpresa > 0 Then
                    ' The company filter is a Where value of a separate Empresas entity, attached
                    ' with AddWhereParemeter. The column belongs to the joined table, not to
                    ' Usuarios.
                    objEmpresa.Where.Codigo_emp.Value = codigoEmpresa
                    .Query.AddWhereParemeter(objEmpresa.Where.Codigo_emp)
                End If

                If loginUsuario.Trim() <> "" Then
                    .Where.Login_usr.Value = loginUsuario
                End If

                .Where.Status_usr.Value = EnumStatusUsuario.Ativo
                ' DISTINCT folds the several ObrUsr rows a user has in the same company, one per
                ' work, into a single row.
                .Query.Distinct = True
                .Query.AddOrderBy(Empresas.ColumnNames.Codigo_emp, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(Usuarios.ColumnNames.Login_usr, WhereParameter.Dir.ASC)
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return objUsuario.DefaultView
        Catch ex As Exception
            Throw
        Finally
            If (objUsuario IsNot Nothing) Then objUsuario = Nothing
        End Try
    End Function

    Public Function ConsultarUsuarioPorPesVinculada(ByVal codPessoa As Integer) As Usuarios
        Dim objUsuario As New Usuarios

        ' Every user linked to the person code comes back. There is no status filter, no ordering
        ' and no Try.
        objUsuario.Where.CodPes_usr.Value = codPessoa
        objUsuario.Query.Load(WhereParameter.Conj.AND_)

        Return objUsuario
    End Function

    ''' <summary>
    ''' Turns a value list into one quoted SQL literal that Fn_SplitForTable can split on commas.
    ''' The quote-comma-quote separators become commas, one outer pair of quotes is removed, and any
    ''' other quotes are doubled. Both 'A','B' and plain A,B end as 'A,B'.
    ''' </summary>
    Private Function MontarListaSql(ByVal valores As String) As String
        Dim lista As String = valores.Replace("','", ",")
        ' The length test keeps a lone quote from reaching Substring with a length of -1, which
        ' would throw; such a value is left to the doubling instead.
        If lista.Length >= 2 AndAlso lista.StartsWith("'") AndAlso lista.EndsWith("'") Then
            lista = lista.Substring(1, lista.Length - 2)
        End If
        Return "'" & lista.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Builds the SQL text run by ConsultarUsuariosDeVariasEmpresa. Each list filter is an inner
    ''' join to a split table, added only when its list is non-empty and its "all selected" flag is
    ''' False. An empty list and "all selected" therefore both leave that dimension unfiltered.
    ''' </summary>
    Private Function MontarSqlUsuariosDeVariasEmpresas(ByVal codigoEmpresas As String, ByVal empresaObra As String, ByVal loginUsuario As String, ByVal NaoBuscarUsuariosRoot As Boolean, ByVal apenasUsuariosAtivos As Boolean, ByVal grupoUsuario As String, _
                                                       selecionouTodasEmpresas As Boolean, selecionouTodasObras As Boolean, selecionouTodosUsuariosGrupos As Boolean) As String
        Dim sbUsuarios As StringBuilder
        Try

            sbUsuarios = New System.Text.StringBuilder

            With sbUsuarios
                ' TOP 10000 caps the rows returned. DISTINCT removes the repeats left after the
                ' joins.
                .Append("SELECT DISTINCT top 10000 ")
                .Append("Usuarios.Login_usr, Usuarios.Nome_usr, Usuarios.Grupo_usr, Empresas.Codigo_emp, Empresas.Desc_emp, GruposDeUsuario.Descr_cad ")
                ' The work columns are only valid when the Obras join below is present, and that
                ' join is added in exactly the same case, when empresaObra is not empty.
                If Not String.IsNullOrEmpty(empresaObra) Then
                    .Append(" ,cod_obr, descr_obr ")
                End If
                .AppendLine("FROM Usuarios ")
                ' ObrUsr is grouped to one row per company, work and user before the join, so
                ' duplicate ObrUsr rows do not multiply the result.
                .AppendLine("INNER JOIN (
										SELECT Emp_uo, Obr_uo, Usr_uo
										FROM [ObrUsr]
										GROUP BY Emp_uo, Obr_uo, Usr_uo
									) [ObrUsr] 
						ON [Usuarios].[Login_usr] = [ObrUsr].Usr_uo ")
                .AppendLine("INNER JOIN Empresas ON ObrUsr.Emp_uo = Empresas.Codigo_emp ")

                'Joga o split para trabalhar com a table geral
                If Not String.IsNullOrEmpty(codigoEmpresas) AndAlso selecionouTodasEmpresas = False Then
                    ' The company list is skipped when specific works are chosen. In that case the
                    ' Fn_ListEmpObr join below already ties every row to a listed company and
                    ' work.
                    If String.IsNullOrEmpty(empresaObra) OrElse selecionouTodasObras Then
                        ' Quotes inside codigoEmpresas are doubled so the list stays one literal
                        ' inside '{0}'. Fn_SplitForTable splits it on commas, and each item is
                        ' matched against Codigo_emp.
                        .AppendLine(String.Format("INNER JOIN dbo.Fn_SplitForTable('{0}', ',') AS fsft ON fsft.item = Empresas.Codigo_emp ", codigoEmpresas.Replace("'", "''")))
                    End If
                End If

                If Not String.IsNullOrEmpty(grupoUsuario) Then
                    ' The group list is dropped when specific logins are chosen. The login list
                    ' then decides alone which users come back.
                    If String.IsNullOrEmpty(loginUsuario) OrElse selecionouTodosUsuariosGrupos Then
                        .AppendLine(String.Format("INNER JOIN dbo.Fn_SplitForTable({0}, ',') AS fsft2 ON fsft2.item = Usuarios.Grupo_usr ", MontarListaSql(grupoUsuario)))
                    End If
                End If

                ' The login list goes through MontarListaSql, which accepts both A,B and 'A','B'.
                ' This And evaluates both sides, which gives the same result as AndAlso for two
                ' Booleans.
                If Not String.IsNullOrEmpty(loginUsuario) And selecionouTodosUsuariosGrupos = False Then
                    .AppendLine(String.Format("INNER JOIN dbo.Fn_SplitForTable({0}, ',') AS fsft3 ON fsft3.item = Usuarios.Login_usr ", MontarListaSql(loginUsuario)))
                End If

                ' When specific works are chosen, Obras is joined on the work and company of each
                ' ObrUsr row, then to Fn_ListEmpObr's Empresa and Obra columns, built from the
                ' empresaObra list. When all works are chosen, Obras is joined only to supply
                ' cod_obr and descr_obr.
                If (Not String.IsNullOrEmpty(empresaObra)) AndAlso (selecionouTodasObras = False) Then
                    .Append("   INNER JOIN Obras                                     ")
                    .Append("       ON Obras.cod_obr = ObrUsr.Obr_uo                 ")
                    .Append("      AND Obras.Empresa_obr = ObrUsr.Emp_uo        ")
                    .Append(String.Format("   INNER JOIN Fn_ListEmpObr('{0}', ',') ", empresaObra.Replace("'", "''")))
                    .Append("       ON Empresa = Obras.Empresa_obr                 ")
                    .Append("      AND Obra = Obras.cod_obr                 ")
                ElseIf (selecionouTodasObras) AndAlso (Not String.IsNullOrEmpty(empresaObra)) Then
                    .Append("   INNER JOIN Obras                                     ")
                    .Append("       ON Obras.cod_obr = ObrUsr.Obr_uo                 ")
                    .Append("      AND Obras.Empresa_obr = ObrUsr.Emp_uo        ")
                End If

                ' A left join keeps users with no group; their Descr_cad comes back NULL.
                .AppendLine("LEFT JOIN GruposDeUsuario ON Usuarios.Grupo_usr = GruposDeUsuario.Cod_cad ")

                ' WHERE 1=1 lets each optional condition below begin with AND.
                .AppendLine("WHERE 1=1 ")

                If apenasUsuariosAtivos = True Then
                    ' The enum value is concatenated as its integer, giving the text
                    ' Usuarios.Status_usr = 0.
                    .AppendLine("AND Usuarios.Status_usr = " & EnumStatusUsuario.Ativo & " ")
                End If
                If NaoBuscarUsuariosRoot = True Then
                    .AppendLine("AND Usuarios.Login_usr <> 'ROOT' ")
                End If

                ' The result is sorted by company and then login, the same order
                ' ConsultarUsuariosDaEmpresa uses.
                .AppendLine(" ORDER BY Empresas.Codigo_emp, Usuarios.Login_usr ")
            End With

            Return sbUsuarios.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado para consultar os usuários vinculados a varias empresas e vinculadas a uma ou mais obras.
    ''' </summary>
    ''' <param name="codigoEmpresas">Codigos das Empresas</param>
    ''' <param name="empresaObra">Codigo empresa e a obra pode existir varios codigos separados por virgula</param>
    ''' <param name="loginUsuario">Login do usuário</param>
    ''' <returns>Recordset</returns>
    ''' <remarks></remarks>
    Public Function ConsultarUsuariosDeVariasEmpresa(ByVal codigoEmpresas As String, ByVal empresaObra As String, _
                                            ByVal loginUsuario As String, ByVal NaoBuscarUsuariosRoot As Boolean, _
                                            apenasUsuariosAtivos As Boolean, grupoUsuario As String, _
                                            ByVal selecionouTodasEmpresas As Boolean, ByVal selecionouTodasObras As Boolean, _
                                            ByVal selecionouTodosUsuariosGrupos As Boolean) As ADODB.Recordset

        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios
        Dim rsUsuarios As ADODB.Recordset
        Dim sql As String

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            ' All the building happens in MontarSqlUsuariosDeVariasEmpresas. This method runs the
            ' finished text with no parameters, since every value is already inside it.
            sql = MontarSqlUsuariosDeVariasEmpresas(codigoEmpresas, empresaObra, _
                                                      loginUsuario, NaoBuscarUsuariosRoot, apenasUsuariosAtivos, grupoUsuario, selecionouTodasEmpresas, _
                                                      selecionouTodasObras, selecionouTodosUsuariosGrupos)

            rsUsuarios = objUsuario.LoadSqlRecordset(sql, , ADODB.CommandTypeEnum.adCmdText)

            Return rsUsuarios
        Catch ex As Exception
            Throw
        Finally
            If Not objUsuario Is Nothing Then
                objUsuario = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado para consulta todos usuários de um departamento.
    ''' </summary>
    ''' <param name="departamento">Departamento do usuário.</param>
    ''' <returns>Objeto Usuários</returns>
    ''' <remarks></remarks>
    Public Function ConsultarUsuariosDoDepartamento(ByVal departamento As String, ByVal statusUsuario As GerUsuarios.EnumStatusUsuario) As Usuarios
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            With objUsuario
                .Query.AddResultColumn(Repositorio.Usuarios.ColumnNames.Login_usr)
                ' The department code and description come back under the codRepresenta and
                ' descrRepresenta aliases, matching ConsultarUsuariosDoGrupo.
                .Query.AddResultColumn(Repositorio.UsrLot.ColumnNames.Depto_ul, "codRepresenta")
                .Query.AddResultColumn(Repositorio.Departamentos.ColumnNames.Descr_cad, "descrRepresenta")
                .Joins.Add("UsrLot")
                .Joins("UsrLot").Login_usr.JoinColumn = Repositorio.UsrLot.ColumnNames.User_ul
                .Joins.Add("Departamentos")
                ' Departamentos is joined through UsrLot's Depto_ul, so the user is matched
                ' through the UsrLot row of that department. A user placed in other departments as
                ' well still returns once for this one.
                .Joins("Departamentos").AddJoinCondition(.Joins("UsrLot"), _
                          Repositorio.UsrLot.Parameters.Depto_ul, _
                          WhereParameter.Operand.Equal).JoinColumn = Departamentos.ColumnNames.Cod_cad
                Dim objDepartamento As New Talledex.UAU.Repositorio.Departamentos
                ' The department code is a Where value of a separate Departamentos entity,
                ' attached with AddWhereParemeter, because Cod_cad belongs to the joined table.
                objDepartamento.Where.Cod_cad.Value = departamento
                .Query.AddWhereParemeter(objDepartamento.Where.Cod_cad)
                .Where.Status_usr.Value = statusUsuario
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return objUsuario
        Catch ex As Exception
            Throw
        Finally
            If (objUsuario IsNot Nothing) Then objUsuario = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Método para verificar permissão de segurança.
    ''' </summary>
    ''' <param name="usuarioValidado">Usuario logado no sistema.</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function PossuiPermissaoSeguranca(ByVal usuarioValidado As String) As Boolean
        Dim objUsuarios As Usuarios

        Try
            objUsuarios = New Usuarios
            objUsuarios.Query.AddResultColumn(Usuarios.ColumnNames.UsarSeguranca_Usr)
            objUsuarios.Where.Login_usr.Value = usuarioValidado
            objUsuarios.Query.Load(WhereParameter.Conj.AND_)

            ' The result is False both when the login is not found and when UsarSeguranca_Usr is
            ' off. AndAlso keeps the flag from being read when no row was loaded.
            If objUsuarios.RowCount > 0 AndAlso objUsuarios.UsarSeguranca_Usr = True Then
                Return True
            End If

            Return False
        Catch Ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Looks for another user of the same group whose RepresentaGrupo_usr equals the value given.
    ''' Sucesso True here is a finding, meaning such a user exists, and the message names the first
    ''' one loaded; the callers turn that finding into a refusal.
    ''' </summary>
    Private Function ConsultaRepresentaGrupo(login As String, grupo As String, representaGrupo As Byte) As Usuario.ResultadoExecucaoUsuario
        Dim objUsuario As Usuarios
        Dim objResultado As Usuario.ResultadoExecucaoUsuario

        Try

            objResultado = New Usuario.ResultadoExecucaoUsuario
            objUsuario = New Usuarios
            With objUsuario
                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Where.RepresentaGrupo_usr.Value = representaGrupo
                .Where.Login_usr.Value = login
                ' Not_Equal leaves out the login being saved, so saving the current representative
                ' again does not find that same user.
                .Where.Login_usr.Operator = WhereParameter.Operand.Not_Equal
                .Where.Grupo_usr.Value = grupo
                .Query.Load(WhereParameter.Conj.AND_)

                If .RowCount > 0 Then
                    objResultado.Sucesso = True
                    objResultado.AddMensagem("O grupo " & grupo & " já possui representante: " & objUsuario.Login_usr)
                Else
                    objResultado.Sucesso = False
                End If

            End With

            Return objResultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sucesso True means the login is QuemR_Pen on at least one Pendencia row with Status_pen 0.
    ''' PermitirAlterarRepGrupo and PermitirAlterarRepDepartamento invert that finding into a
    ''' refusal.
    ''' </summary>
    Private Function ConsultaPendenciaUsuario(login As String) As Usuario.ResultadoExecucaoUsuario
        Dim objPend As Pendencia
        Dim objResultado As Usuario.ResultadoExecucaoUsuario

        Try

            objResultado = New Usuario.ResultadoExecucaoUsuario
            objPend = New Pendencia
            With objPend
                .Query.AddResultColumn(Pendencia.ColumnNames.QuemR_Pen)
                .Where.QuemR_Pen.Value = login
                .Where.Status_pen.Value = 0 'Pendetes
                .Query.Load(WhereParameter.Conj.AND_)

                If .RowCount > 0 Then
                    objResultado.Sucesso = True
                    objResultado.AddMensagem("Há pendência para o usuário/representante do grupo, não poderá torna-se um usuário/representante do grupo !")
                Else
                    objResultado.Sucesso = False
                End If

            End With

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same pattern for Atendimento rows whose UsrRespon_atd is the login and whose
    ''' Status_atd is 0. A found row makes Sucesso True, meaning the user has an open attendance.
    ''' </summary>
    Private Function ConsultaAtendimentoUsuarioStausAberto(login As String) As Usuario.ResultadoExecucaoUsuario
        Dim objAtend As Atendimento
        Dim objResultado As Usuario.ResultadoExecucaoUsuario

        Try

            objResultado = New Usuario.ResultadoExecucaoUsuario
            objAtend = New Atendimento
            With objAtend
                .Query.AddResultColumn(Atendimento.ColumnNames.UsrRespon_atd)
                .Where.UsrRespon_atd.Value = login
                .Where.Status_atd.Value = 0 'Aberto
                .Query.Load(WhereParameter.Conj.AND_)

                If .RowCount > 0 Then
                    objResultado.Sucesso = True
                    objResultado.AddMensagem("Há atendimento para o usuário, não poderá tornar-se representante do grupo!")
                Else
                    objResultado.Sucesso = False
                End If

            End With

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds HierarquiaIntegrante rows whose CodPes_hqi is the person linked to the login. A user
    ''' with no linked person, a null CodPes_usr, cannot match the join, so Sucesso comes back
    ''' False.
    ''' </summary>
    Private Function ConsultaHierarquiaUsuario(login As String) As Usuario.ResultadoExecucaoUsuario
        Dim objHierarquia As HierarquiaIntegrante
        Dim objUsuario As Usuarios
        Dim objResultado As Usuario.ResultadoExecucaoUsuario


        Try
            objHierarquia = New HierarquiaIntegrante
            objResultado = New Usuario.ResultadoExecucaoUsuario

            objHierarquia.Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
            objHierarquia.Joins.Add("Usuarios")
            objHierarquia.Joins("Usuarios").CodPes_hqi.JoinColumn = Usuarios.ColumnNames.CodPes_usr

            objUsuario = New Usuarios
            objUsuario.Where.Login_usr.Value = login
            ' The login filter is a Where value of a separate Usuarios entity, attached to the
            ' HierarquiaIntegrante query because the column comes from the joined Usuarios.
            objHierarquia.Query.AddWhereParemeter(objUsuario.Where.Login_usr)

            objHierarquia.Query.Load(WhereParameter.Conj.AND_)
            If objHierarquia.RowCount > 0 Then
                objResultado.Sucesso = True
                objResultado.AddMensagem("Usuário faz parte de uma hierarquia de comissão, não poderá ser representante do grupo!")
            Else
                objResultado.Sucesso = False
            End If

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado para consultar se usuário faz parte de uma estrutura de comissão e retorna o cod. da Pessoa.
    ''' </summary>
    ''' <param name="login">Login do usuário</param>
    ''' <returns>Recordset(codPes_pes, Nome_pes)</returns>
    ''' <remarks></remarks>
    Public Function UsuarioPertenceEstruturaComissao(ByVal login As String) As ADODB.Recordset
        Dim objHierarquia As HierarquiaIntegrante
        Dim sql As New System.Text.StringBuilder
        Dim listAtributos As New ListDictionary

        Try
            objHierarquia = New HierarquiaIntegrante

            listAtributos.Add(Usuarios.Parameters.Login_usr, If(login, String.Empty))

            ' DISTINCT gives one row per person even when that person appears in several
            ' hierarchies. An empty recordset means the login has no linked person or that person
            ' is in no hierarchy.
            sql.AppendLine("SELECT DISTINCT Pessoas.cod_pes, Pessoas.nome_pes")
            sql.AppendLine("FROM   HierarquiaIntegrante ")
            sql.AppendLine("INNER JOIN Usuarios ")
            sql.AppendLine("    ON  HierarquiaIntegrante.CodPes_hqi = Usuarios.CodPes_usr ")
            sql.AppendLine("INNER JOIN Pessoas  ")
            sql.AppendLine("    ON Pessoas.cod_pes = Usuarios.CodPes_usr ")
            sql.AppendLine(" WHERE Login_usr = " & Usuarios.Parameters.Login_usr.Name & " ")

            Return objHierarquia.LoadSqlRecordset(sql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado para consultar se usuário está sendo utilizado no atendimento do UAU Web.
    ''' </summary>
    ''' <param name="login">Login do usuário</param>
    ''' <returns>ResultadoExecucaoUsuario</returns>
    ''' <remarks></remarks>
    Public Function ConsultaUsuarioAtendimentoUauWeb(ByVal login As String) As Usuario.ResultadoExecucaoUsuario
        Dim objConfigAtdWeb As ConfigAtendimentoUAUWEB
        Dim objUsuario As Usuarios
        Dim objResultado As Usuario.ResultadoExecucaoUsuario

        Try

            ' Sucesso True means the user is UsrResp_CfgAtdWeb of an active configuration
            ' (AtInat_CfgAtdWeb = 0). The message says where to change it.
            objResultado = New Usuario.ResultadoExecucaoUsuario
            objConfigAtdWeb = New ConfigAtendimentoUAUWEB
            With objConfigAtdWeb
                .Joins.Add("Usuarios")

                ' The join sets the configuration's UsrResp_CfgAtdWeb equal to Login_usr. The
                ' login filter, set on a Usuarios entity below, therefore applies to the
                ' configuration's responsible user.
                .Joins("Usuarios").UsrResp_CfgAtdWeb.JoinColumn = Usuarios.ColumnNames.Login_usr
                .Where.AtInat_CfgAtdWeb.Value = 0
                objUsuario = New Usuarios
                objUsuario.Where.Login_usr.Value = login
                .Query.AddWhereParemeter(objUsuario.Where.Login_usr)
                .Query.Load(WhereParameter.Conj.AND_)

                If .RowCount > 0 Then
                    objResultado.Sucesso = True
                    objResultado.AddMensagem("Este usuário está sendo utilizado no cadastro de atendimento do UAU Web e portanto não pode ser inativado. Caso deseje inativá-lo, altere as configurações do atendimento do UAU Web em: CRM > Configuração de Atendimento do UAU Web")
                Else
                    objResultado.Sucesso = False
                End If

            End With

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Reads only the group and the three e-commerce codes of the origin login, the fields
    ''' CopiarDadosECommerceDeOutroUsuario may copy. An unknown login gives RowCount 0.
    ''' </summary>
    Private Function ConsultarGrupoDoUsuarioOrigem(ByVal login As String) As Usuarios
        Dim objUsuario As New Usuarios

        Try
            With objUsuario
                .Query.AddResultColumn(Usuarios.ColumnNames.Grupo_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.CodCompradorNet_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.CodTelefoneNet_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.CodLoginExpNet_usr)
                .Where.Login_usr.Value = login
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return objUsuario
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Check order: another representative in the group (only when a group is set and the flag is
    ''' marked); a login with no row yet ends here with Sucesso True; an unchanged flag ends here;
    ''' then pending items, open attendances (only when marking) and commission hierarchy. Each
    ''' check returns its own result, as a refusal (Sucesso False), as soon as it reports Sucesso True.
    ''' </summary>
    Private Function PermitirAlterarRepGrupo(login As String, marcouRepresentaGurpo As Boolean, codGrupo As String) As Usuario.ResultadoExecucaoUsuario
        Dim objUsuario As Usuarios
        Dim objResultado As Usuario.ResultadoExecucaoUsuario = New Usuario.ResultadoExecucaoUsuario
        Try

            ' With no group, or when the flag is being cleared, no other representative is
            ' searched for. Inside this block the If expression always passes 1, since the block
            ' runs only when the flag is set.
            If codGrupo <> "" And marcouRepresentaGurpo Then
                objResultado = ConsultaRepresentaGrupo(login, codGrupo, If(marcouRepresentaGurpo, 1, 0))
                If objResultado.Sucesso Then
                    objResultado.Sucesso = False
                    Return objResultado
                End If
            End If

            objUsuario = ConsultarUsuarioPorChave(login)
            If objUsuario.RowCount = 0 Then
                objResultado.Sucesso = True
                Return objResultado
            End If

            ' The stored flag is numeric, and any value other than 0 counts as representative.
            ' That makes both sides of the next comparison Booleans.
            Dim representaGurpo = objUsuario.RepresentaGrupo_usr <> 0

            If marcouRepresentaGurpo = representaGurpo Then
                objResultado.Sucesso = True
                Return objResultado
            End If

            objResultado = ConsultaPendenciaUsuario(login)
            If objResultado.Sucesso Then
                objResultado.Sucesso = False
                Return objResultado
            End If

            ' Open attendances block only the marking. Clearing the flag skips this check but
            ' still runs the pending and hierarchy checks.
            If marcouRepresentaGurpo Then
                objResultado = ConsultaAtendimentoUsuarioStausAberto(login)
                If objResultado.Sucesso Then
                    objResultado.Sucesso = False
                    Return objResultado
                End If
            End If

            objResultado = ConsultaHierarquiaUsuario(login)
            If objResultado.Sucesso Then
                objResultado.Sucesso = False
                Return objResultado
            End If

            objResultado.Sucesso = True

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A login with no row, or an unchanged flag, ends with Sucesso True. Otherwise the checks run
    ''' in this order: pending items, the one-department rule when marking, another representative
    ''' of the department when marking, open attendances, then commission hierarchy. Each returns
    ''' its result, as a refusal (Sucesso False), as soon as it reports Sucesso True.
    ''' </summary>
    Private Function PermitirAlterarRepDepartamento(login As String, marcouRepresentaDepartamento As Boolean, departamento As String) As Usuario.ResultadoExecucaoUsuario
        Dim objUsuario As Usuarios
        Dim objResultado As Usuario.ResultadoExecucaoUsuario = New Usuario.ResultadoExecucaoUsuario
        Try

            objUsuario = ConsultarUsuarioPorChave(login)
            If objUsuario.RowCount = 0 Then
                objResultado.Sucesso = True
                Return objResultado
            End If

            Dim representaDepartamento = objUsuario.RepresentaDepartamento_usr

            If marcouRepresentaDepartamento = representaDepartamento Then
                objResultado.Sucesso = True
                Return objResultado
            End If

            objResultado = ConsultaPendenciaUsuario(login)
            If objResultado.Sucesso Then
                objResultado.Sucesso = False
                Return objResultado
            End If

            ' ConsultaQtdDeptoUsuario counts the user's UsrLot rows. Marking is refused for a
            ' count of zero or of two or more; a user placed in two departments, for example, gets
            ' this message.
            If marcouRepresentaDepartamento AndAlso ConsultaQtdDeptoUsuario(login) <> 1 Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Para representar o departamento, o usuário deve estar lotado, obrigatoriamente, em apenas 1(um) departamento!")
                Return objResultado
            End If

            ' The representative query runs whether marking or clearing, but its finding refuses
            ' the change only when marking. When clearing, its result is overwritten by the
            ' attendance check that follows.
            objResultado = ConsultaRepresentanteDepartamento(login, departamento, marcouRepresentaDepartamento)
            If marcouRepresentaDepartamento AndAlso objResultado.Sucesso Then
                objResultado.Sucesso = False
                Return objResultado
            End If

            ' Unlike PermitirAlterarRepGrupo, open attendances are checked both when marking and
            ' when clearing the department flag.
            objResultado = ConsultaAtendimentoUsuarioStausAberto(login)
            If objResultado.Sucesso Then
                objResultado.Sucesso = False
                Return objResultado
            End If

            objResultado = ConsultaHierarquiaUsuario(login)
            If objResultado.Sucesso Then
                objResultado.Sucesso = False
                Return objResultado
            End If

            objResultado.Sucesso = True

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Métodos com Objeto"
    ''' <summary>
    ''' Método utilizado para atualizar a senha do determinado usuário.
    ''' </summary>
    ''' <param name="strUsuario"></param>
    ''' <param name="strSenha"></param>
    ''' <remarks></remarks>
    Public Sub AlterarSenhaUsr(ByVal strUsuario As String, ByVal strSenha As String)
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios
        Dim strSql As StringBuilder
        Dim listAtributosGrupo As ListDictionary
        Dim parm As ADODB.Parameter

        Try
            strSql = New StringBuilder
            listAtributosGrupo = New ListDictionary

            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            ' The parameters are built with VarChar sizes of 15 for the password and 8 for the
            ' login. A longer value is held to those sizes by the provider's handling of sized
            ' parameters.
            parm = UAUADODBUtil.CriaADODBAParameter("@Senha_usr", SqlDbType.VarChar, 15)
            listAtributosGrupo.Add(parm, strSenha)

            parm = UAUADODBUtil.CriaADODBAParameter("@Login_usr", SqlDbType.VarChar, 8)
            listAtributosGrupo.Add(parm, strUsuario)

            ' QuerySource gives the table name the entity maps to, so the UPDATE targets the same
            ' table the entity reads.
            strSql.Append("UPDATE " & objUsuario.QuerySource & " ")
            strSql.Append("SET Senha_usr = @Senha_usr ")
            strSql.Append("WHERE Login_usr = @Login_usr")

            objUsuario.ExecuteSql(strSql.ToString, listAtributosGrupo, ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw ex
        Finally
            If Not objUsuario Is Nothing Then
                objUsuario = Nothing
            End If
            If Not strSql Is Nothing Then
                strSql = Nothing
            End If
            If Not listAtributosGrupo Is Nothing Then
                listAtributosGrupo = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Método utilizado para atualizar o status do usuário.
    ''' </summary>
    ''' <param name="strUsuario">Login do usuário.</param>
    ''' <param name="EnumStsUsuario">Enum EnumStatusUsuario(Ativo = 0, Inativo = 1)</param>
    ''' <remarks></remarks>
    Public Sub AlterarStatusUsr(ByVal strUsuario As String, ByVal EnumStsUsuario As EnumStatusUsuario)
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios
        Dim sb As System.Text.StringBuilder
        Dim listAtributos As New ListDictionary

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios
            sb = New StringBuilder

            listAtributos.Add(Usuarios.Parameters.Login_usr, If(strUsuario, String.Empty))

            sb.Append("UPDATE " & objUsuario.QuerySource & " ")
            ' GetHashCode of an Integer-based enum is its underlying value, so Ativo writes 0 and
            ' Inativo writes 1 into the text. Only the login is a parameter.
            sb.Append("SET Status_usr = " & EnumStsUsuario.GetHashCode.ToString & " ")
            sb.Append("WHERE Login_usr = " & Usuarios.Parameters.Login_usr.Name)

            objUsuario.ExecuteSql(sb.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw ex
        Finally
            If Not objUsuario Is Nothing Then
                objUsuario = Nothing
            End If

            If Not sb Is Nothing Then
                sb = Nothing
            End If
        End Try


    End Sub

    Public Sub AlterarDtHrLoginUsr(ByVal strUsuario As String)
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios
        Dim sb As New System.Text.StringBuilder
        Dim listAtributos As New ListDictionary

        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios

            listAtributos.Add(Usuarios.Parameters.Login_usr, If(strUsuario, String.Empty))

            sb.Append("UPDATE " & objUsuario.QuerySource & " ")
            ' GETDATE() stamps the time from the database server's clock, not the client's.
            sb.Append("SET DataloginUau_usr = GETDATE() ")
            sb.Append("WHERE Login_usr = " & Usuarios.Parameters.Login_usr.Name)

            objUsuario.ExecuteSql(sb.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw ex
        Finally
            If Not objUsuario Is Nothing Then
                objUsuario = Nothing
            End If
            If Not sb Is Nothing Then
                sb = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The parameters have no declared type, so they are Object and reach ExecuteSql as they are.
    ''' Sucesso is set True at the start, and the result is returned only if ExecuteSql does not
    ''' throw.
    ''' </summary>
    Public Function AlterarDadosPortalDoUsuarioUAU(ByVal login, ByVal emailUsuario, ByVal loginSite, ByVal senhaSite)
        Dim objUsuario As Talledex.UAU.Repositorio.Usuarios
        Dim resultadoExecucao = New ResultadoExecucao
        Dim sql As New StringBuilder
        Dim valores As New ListDictionary
        Try
            objUsuario = New Talledex.UAU.Repositorio.Usuarios
            resultadoExecucao.Sucesso = True

            ' Both site fields are written as NULL only when both arguments equal Nothing; VB's =
            ' also counts an empty string as equal to Nothing. If either argument is given, both
            ' are sent as they are.
            If loginSite = Nothing And senhaSite = Nothing Then
                valores.Add(Repositorio.Usuarios.Parameters.LoginSiteuau_usr, Global.System.DBNull.Value)
                valores.Add(Repositorio.Usuarios.Parameters.SenhaSiteuau_usr, Global.System.DBNull.Value)
            Else
                valores.Add(Repositorio.Usuarios.Parameters.LoginSiteuau_usr, loginSite)
                valores.Add(Repositorio.Usuarios.Parameters.SenhaSiteuau_usr, senhaSite)
            End If

            valores.Add(Repositorio.Usuarios.Parameters.Email_usr, emailUsuario)
            valores.Add(Repositorio.Usuarios.Parameters.Login_usr, login)

            With sql
                .Append("UPDATE " & objUsuario.QuerySource & " ")
                .Append("SET LoginSiteuau_usr = @LoginSiteuau_usr ")
                .Append(", SenhaSiteuau_usr = @SenhaSiteuau_usr ")
                .Append(", Email_usr = @Email_usr ")
                .Append("WHERE Login_usr = @Login_usr")
            End With
            objUsuario.ExecuteSql(sql.ToString, valores, ADODB.CommandTypeEnum.adCmdText)

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Gravar Usuário"

    ''' <summary>
    ''' Funçao para gravar usuário Tem 3 tipos de ação:
    ''' Inserir, Alterar, Excluir
    ''' </summary>
    ''' <param name="tipoAção"></param>
    ''' <remarks></remarks>
    Public Function GravarUsuario(tipoAcao As Enumeradores.AcaoRegistro, usr As Usuario.Usuario) As Usuario.ResultadoExecucaoUsuario
        ' ValidaUsuario runs first for every action and may return a refusal before anything is
        ' written. An action other than Inserir or Alterar passes through the Select and writes
        ' nothing.
        Dim objRetorno As New Usuario.ResultadoExecucaoUsuario
        Dim objUsuario As Usuarios

        Try

            objRetorno = ValidaUsuario(tipoAcao, usr)

            If objRetorno.Sucesso = False Then
                Return objRetorno
            End If

            Select Case tipoAcao
                Case Enumeradores.AcaoRegistro.Inserir
                    objUsuario = New Usuarios

                    If usr Is Nothing Then
                        Throw New ExceptionValidacaoUAU("O Objeto está nulo!")
                    End If

                    ' A login that already exists is refused with a message before Insert runs.
                    If ConsultarUsuarioPorChave(usr.UsrInfo.Login_usr).RowCount > 0 Then
                        objRetorno.Sucesso = False
                        objRetorno.AddMensagem("Já existe um usuário cadastrado com esse login.")
                        Return objRetorno
                    End If

                    ' The change date, last-login date and attachments start as NULL for a new
                    ' user, whatever the caller put in them.
                    usr.UsrInfo.SetColumnNull(Usuarios.ColumnNames.DataAlt_usr)
                    usr.UsrInfo.SetColumnNull(Usuarios.ColumnNames.DataloginUau_usr)
                    usr.UsrInfo.SetColumnNull(Usuarios.ColumnNames.Anexos_usr)

                    ' As in AlterarUsuario, a person code of 0 counts as no person and is stored
                    ' as NULL.
                    If usr.UsrInfo.IsColumnNull(Usuarios.ColumnNames.CodPes_usr) OrElse usr.UsrInfo.CodPes_usr = 0 Then
                        usr.UsrInfo.SetColumnNull(Usuarios.ColumnNames.CodPes_usr)
                    End If

                    objUsuario.Insert(usr.UsrInfo)
                Case Enumeradores.AcaoRegistro.Alterar
                    AlterarUsuario(usr)
            End Select

            Return objRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes every editable column of the user from usr.UsrInfo in one parameterised UPDATE keyed
    ''' by login, and returns True once it has run. It performs no checks itself. Because every
    ''' column is written, usr.UsrInfo must hold the user's full current data, not only the fields
    ''' being changed.
    ''' </summary>
    Private Function AlterarUsuario(usr As Usuario.Usuario) As Boolean
        Dim objUsuario As New Usuarios
        Dim listAtributos As New ListDictionary
        Dim sb As New System.Text.StringBuilder

        Try

            ' Text fields that are Nothing are sent as DBNull so the column becomes NULL. An empty
            ' string is kept as given, except for the group below.
            If usr.UsrInfo.Nome_usr Is Nothing Then
                listAtributos.Add(Usuarios.Parameters.Nome_usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Usuarios.Parameters.Nome_usr, usr.UsrInfo.Nome_usr)
            End If

            ' Status and the flag columns are value types, so they are sent as they are, with no
            ' null case.
            listAtributos.Add(Usuarios.Parameters.Status_usr, usr.UsrInfo.Status_usr)

            ' The group uses IsNullOrEmpty, so an empty string is also written as NULL, which
            ' leaves the user with no group.
            If String.IsNullOrEmpty(usr.UsrInfo.Grupo_usr) Then
                listAtributos.Add(Usuarios.Parameters.Grupo_usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Usuarios.Parameters.Grupo_usr, usr.UsrInfo.Grupo_usr)
            End If

            If usr.UsrInfo.CodCompradorNet_usr Is Nothing Then
                listAtributos.Add(Usuarios.Parameters.CodCompradorNet_usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Usuarios.Parameters.CodCompradorNet_usr, usr.UsrInfo.CodCompradorNet_usr)
            End If

            If usr.UsrInfo.CodTelefoneNet_usr Is Nothing Then
                listAtributos.Add(Usuarios.Parameters.CodTelefoneNet_usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Usuarios.Parameters.CodTelefoneNet_usr, usr.UsrInfo.CodTelefoneNet_usr)
            End If

            If usr.UsrInfo.CodLoginExpNet_usr Is Nothing Then
                listAtributos.Add(Usuarios.Parameters.CodLoginExpNet_usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Usuarios.Parameters.CodLoginExpNet_usr, usr.UsrInfo.CodLoginExpNet_usr)
            End If

            If usr.UsrInfo.Email_usr Is Nothing Then
                listAtributos.Add(Usuarios.Parameters.Email_usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Usuarios.Parameters.Email_usr, usr.UsrInfo.Email_usr)
            End If

            If usr.UsrInfo.UsuarioAD_usr Is Nothing Then
                listAtributos.Add(Usuarios.Parameters.UsuarioAD_usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Usuarios.Parameters.UsuarioAD_usr, usr.UsrInfo.UsuarioAD_usr)
            End If


            'Caso seja informado campo Pessoa não pode ficar vazio no caso de FK
            If usr.UsrInfo.IsColumnNull(Usuarios.ColumnNames.CodPes_usr) OrElse usr.UsrInfo.CodPes_usr = 0 Then
                listAtributos.Add(Usuarios.Parameters.CodPes_usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Usuarios.Parameters.CodPes_usr, usr.UsrInfo.CodPes_usr)
            End If

            listAtributos.Add(Repositorio.Usuarios.Parameters.RepresentaGrupo_usr, usr.UsrInfo.RepresentaGrupo_usr)

            ' A date not sent, Date.MinValue, or the time-only literal #12:00:00 AM# (that same
            ' value) is stored as NULL.
            If usr.UsrInfo.IsColumnNull(Usuarios.ColumnNames.DataAlt_usr) OrElse (((usr.UsrInfo.DataAlt_usr = Nothing) Or (usr.UsrInfo.DataAlt_usr = #12:00:00 AM#))) Then
                listAtributos.Add(Repositorio.Usuarios.Parameters.DataAlt_usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Repositorio.Usuarios.Parameters.DataAlt_usr, usr.UsrInfo.DataAlt_usr)
            End If

            If usr.UsrInfo.UsrAlt_Usr Is Nothing Then
                listAtributos.Add(Repositorio.Usuarios.Parameters.UsrAlt_Usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Repositorio.Usuarios.Parameters.UsrAlt_Usr, usr.UsrInfo.UsrAlt_Usr)
            End If

            listAtributos.Add(Usuarios.Parameters.UsarSeguranca_Usr, usr.UsrInfo.UsarSeguranca_Usr)
            listAtributos.Add(Usuarios.Parameters.RepresentaDepartamento_usr, usr.UsrInfo.RepresentaDepartamento_usr)

            If usr.UsrInfo.Login_usr Is Nothing Then
                listAtributos.Add(Usuarios.Parameters.Login_usr, Global.System.DBNull.Value)
            Else
                listAtributos.Add(Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            End If
            ' Each SET entry pairs a column with the parameter of the same column added above. The
            ' ListDictionary carries the parameter objects with their values, and the login
            ' parameter drives the WHERE.
            With sb
                .Append("UPDATE " & objUsuario.QuerySource & " SET ")
                .Append(Usuarios.ColumnNames.Nome_usr & " = " & Usuarios.Parameters.Nome_usr.Name)
                .Append($", {Repositorio.Usuarios.ColumnNames.Status_usr} = {Repositorio.Usuarios.Parameters.Status_usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.Grupo_usr} = {Repositorio.Usuarios.Parameters.Grupo_usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.CodCompradorNet_usr} = {Repositorio.Usuarios.Parameters.CodCompradorNet_usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.CodTelefoneNet_usr} = {Repositorio.Usuarios.Parameters.CodTelefoneNet_usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.CodLoginExpNet_usr} = {Repositorio.Usuarios.Parameters.CodLoginExpNet_usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.Email_usr} = {Repositorio.Usuarios.Parameters.Email_usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.CodPes_usr} = {Repositorio.Usuarios.Parameters.CodPes_usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.RepresentaGrupo_usr} = {Repositorio.Usuarios.Parameters.RepresentaGrupo_usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.DataAlt_usr} = {Repositorio.Usuarios.Parameters.DataAlt_usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.UsrAlt_Usr} = {Repositorio.Usuarios.Parameters.UsrAlt_Usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.UsarSeguranca_Usr} = {Repositorio.Usuarios.Parameters.UsarSeguranca_Usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.RepresentaDepartamento_usr} = {Repositorio.Usuarios.Parameters.RepresentaDepartamento_usr.Name}")
                .Append($", {Repositorio.Usuarios.ColumnNames.UsuarioAD_usr} = {Repositorio.Usuarios.Parameters.UsuarioAD_usr.Name}")
                .Append($" WHERE {Repositorio.Usuarios.ColumnNames.Login_usr} = {Repositorio.Usuarios.Parameters.Login_usr.Name}")
            End With

            objUsuario.ExecuteSql(sb.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)

            Return True
        Catch ex As Exception
            Throw
        Finally
            If (objUsuario IsNot Nothing) Then
                objUsuario = Nothing
            End If

            If (sb IsNot Nothing) Then
                sb = Nothing
            End If

            If (listAtributos IsNot Nothing) Then
                listAtributos = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the first failed rule with Sucesso False and its message, or Sucesso True when every
    ''' rule passes. Both actions first check the login, the name, an origin login when copying a
    ''' profile, and both representative rules. An insert then adds the code-format and email rules;
    ''' an update adds the existence, ROOT and attendance rules and the rules on changing the email.
    ''' </summary>
    Private Function ValidaUsuario(tipoAcao As Enumeradores.AcaoRegistro, usr As Usuario.Usuario) As Usuario.ResultadoExecucaoUsuario
        Dim objRetorno As New Usuario.ResultadoExecucaoUsuario
        Dim objResultado As New ResultadoExecucao
        Dim GerMailInterno As New GerMailInterno

        Try
            'Valida se o nome e o login estão com valores em branco
            If usr.UsrInfo.Login_usr = "" Then
                objRetorno.Sucesso = False
                objRetorno.AddMensagem("O login do usuáro não pode ficar vazio.")
                Return objRetorno
            End If

            If usr.UsrInfo.Nome_usr = "" Then
                objRetorno.Sucesso = False
                objRetorno.AddMensagem("O nome do usuário não pode ficar vazio.")
                Return objRetorno
            End If

            If usr.CopiaPerfil AndAlso usr.LoginUsrOrigem = "" Then
                objRetorno.Sucesso = False
                objRetorno.AddMensagem("O Usuário de Origem para copiar perfil não foi informado.")
                Return objRetorno
            End If

            ' objRetorno is replaced by each check's result, so the object returned at the end can
            ' come from one of these calls.
            objRetorno = PermitirAlterarRepGrupo(usr.UsrInfo.Login_usr, usr.UsrInfo.RepresentaGrupo_usr, usr.UsrInfo.Grupo_usr)
            If objRetorno.Sucesso = False Then
                Return objRetorno
            End If

            objRetorno = PermitirAlterarRepDepartamento(usr.UsrInfo.Login_usr, usr.UsrInfo.RepresentaDepartamento_usr, usr.Departamento)
            If objRetorno.Sucesso = False Then
                Return objRetorno
            End If

            'Caso seja uma inclusão verificar chave duplicada, validar campos nulos
            If tipoAcao = Enumeradores.AcaoRegistro.Inserir Then

                ' MetodosGerais.ValidarCodigo decides whether the login is a valid code, and its
                ' message is copied into the result.
                objResultado = MetodosGerais.ValidarCodigo(usr.UsrInfo.Login_usr)

                If objResultado.Sucesso = False Then
                    objRetorno.Sucesso = False
                    objRetorno.Mensagem = objResultado.Mensagem
                    Return objRetorno
                End If

                ' An email is required only when the user is not a group representative (flag 0).
                ' A representative may be saved without one, but an address that is given is still
                ' validated below.
                If usr.UsrInfo.Email_usr = "" And usr.UsrInfo.RepresentaGrupo_usr = 0 _
                                                Then
                    objRetorno.Sucesso = False
                    objRetorno.AddMensagem("O e-mail do usuário não pode ficar vazio.")
                    Return objRetorno
                End If

                If usr.UsrInfo.Email_usr <> "" Then
                    If GerMailInterno.ValidaEmail(usr.UsrInfo.Email_usr).Sucesso = False Then
                        objRetorno.Sucesso = False
                        objRetorno.AddMensagem("Email inválido.")
                        Return objRetorno
                    End If
                End If
            Else

                ' On an update the login must already exist. A changed login finds no row and is
                ' refused, since the login is the key of the UPDATE.
                If ConsultarUsuarioPorChave(usr.UsrInfo.Login_usr).RowCount <= 0 Then
                    objRetorno.Sucesso = False
                    objRetorno.AddMensagem("O login do usuáro não pode ser alterado.")
                    Return objRetorno
                End If

                ' Compared in upper case, as the UPDATE finds the ROOT row whatever the login's
                ' case.
                If UCase(usr.UsrInfo.Login_usr) = "ROOT" And usr.MarcouInativarUsuario Then
                    objRetorno.Sucesso = False
                    objRetorno.AddMensagem("O usuário ROOT não pode ser inativado!")
                    Return objRetorno
                End If

                If usr.MarcouInativarUsuario Then
                    ' Inactivation is refused when the user is responsible for an active web
                    ' attendance configuration. That check's True finding is turned into the
                    ' refusal.
                    objRetorno = ConsultaUsuarioAtendimentoUauWeb(usr.UsrInfo.Login_usr)
                    If objRetorno.Sucesso = True Then
                        objRetorno.Sucesso = False
                        Return objRetorno
                    End If
                End If

                ' With Or, the email rules apply unless the user represents both a group and a
                ' department; either flag at 0 turns them on.
                If (usr.UsrInfo.RepresentaGrupo_usr = 0) Or (usr.UsrInfo.RepresentaDepartamento_usr = 0 _
                                                    ) Then

                    If (usr.EmailOriginal <> "") And (usr.UsrInfo.Email_usr = "") Then
                        objRetorno.Sucesso = False
                        objRetorno.AddMensagem("O e-mail do usuário não pode ser apagado!")
                        ' The stored address is copied into the result with the refusal, so the
                        ' caller receives the value the field had.
                        objRetorno.EmailOriginal = usr.EmailOriginal

                        Return objRetorno
                    End If

                    ' Only a changed address is validated. An unchanged address passes even if
                    ' ValidaEmail would reject it.
                    If usr.EmailOriginal <> usr.UsrInfo.Email_usr Then
                        If GerMailInterno.ValidaEmail(usr.UsrInfo.Email_usr).Sucesso = False Then
                            objRetorno.Sucesso = False
                            objRetorno.AddMensagem("Você está tentando alterar o e-mail para um inválido. Favor fornecer um e-mail válido!")
                            objRetorno.EmailOriginal = usr.EmailOriginal

                            Return objRetorno
                        End If
                    End If
                End If
            End If

            objRetorno.Sucesso = True

            Return objRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


    ''' <summary>
    ''' Registers the login in UsuarioMobile with the current time as registration date. A login
    ''' that already has a row is left untouched, so a second call inserts nothing.
    ''' </summary>
    Public Sub GravarUsuarioMobile(login As String)

        Try

            Dim objUsuariomobielMgr As New Repositorio.UsuarioMobile
            Dim objUsrMobileInfo As New Repositorio.UsuarioMobileInfo

            objUsrMobileInfo.Login_usrm = login
            objUsrMobileInfo.DataCad_usrm = Date.Now

            objUsuariomobielMgr.LoadByPrimaryKey(login)

            If objUsuariomobielMgr.RowCount = 0 Then
                objUsuariomobielMgr.Insert(objUsrMobileInfo)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    Public Function ConsultarUsuariosMobile() As UsuarioMobile
        Dim objUsuarioMobile As UsuarioMobile

        Try
            objUsuarioMobile = New UsuarioMobile

            With objUsuarioMobile
                ' Lists each mobile login with the user's name, joined to Usuarios on the login,
                ' with no filter.
                .Query.AddResultColumn(Repositorio.UsuarioMobile.ColumnNames.Login_usrm)
                .Query.AddResultColumn(Repositorio.Usuarios.ColumnNames.Nome_usr)

                .Joins.Add("Usuarios")
                .Joins("Usuarios").Login_usrm.JoinColumn = Repositorio.Usuarios.ColumnNames.Login_usr
                .Query.Load(WhereParameter.Conj.AND_)

                Return objUsuarioMobile
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#Region "Métodos Copiar Perfil do Usuário"

    ''' <summary>
    ''' Replaces the target's lotações by deleting all its UsrLot rows and then copying the origin's
    ''' departments and cargos. Deleting first frees the (department, user) keys the copy inserts.
    ''' </summary>
    Private Sub CopiarDepartamentosDeOutroUsuario(usr As Usuario.Usuario)
        Try

            ExcluirDepartamentoPorUsuario(usr.UsrInfo.Login_usr)
            InserirDepartamentosDeOutroUsuario(usr)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CopiarNiveisPermissaoDeOutroUsuario(usr As Usuario.Usuario)
        Try

            Dim objUsrProg As New UsrProg

            ' Replaces the target's UsrProg rows with the origin's rows for active programs
            ' (AtInat_prg = 0). It then writes one permission log row for each UsrProg row the
            ' target now holds, so a right in an inactive program, not copied, is not logged.
            ExcluirPermissaoPorUsuario(usr.UsrInfo.Login_usr)
            CopiarPermissaoUsuario(usr)

            objUsrProg = ConsultarPermissaoUsrOrigem(usr.UsrInfo.Login_usr)

            While Not objUsrProg.DefaultView.EOF
                Dim objLogPermissaoInfo As New LogPermissaoInfo
                objLogPermissaoInfo.UsrPerm_LogPerm = usr.UsrInfo.Login_usr
                objLogPermissaoInfo.Atrib_LogPerm = objUsrProg.Atrib_up
                objLogPermissaoInfo.Prog_LogPerm = objUsrProg.Prog_up
                ' The log records UsrAlt_Usr as the person who made the change. The copied UsrProg
                ' rows themselves carry UsrCad_Usr in Quem_up.
                objLogPermissaoInfo.UsrCad_LogPerm = usr.UsrInfo.UsrAlt_Usr
                objLogPermissaoInfo.DataCad_LogPerm = DateTime.Now
                ' InserirLogPermissao numbers and commits each log row on its own, so each row
                ' copied costs one read of the maximum number and one insert.
                InserirLogPermissao(objLogPermissaoInfo)

                objUsrProg.DefaultView.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CopiarConfiguracaoDeOutroUsuario(usr As Usuario.Usuario)
        Try
            ' ExcluirConfiguracoesUsuarios removes every ConfigUsuarios row of the target, but the
            ' copy leaves out names containing WLayTela. The target therefore ends with no layout
            ' settings. ExcluirConfigPadroesUsuario with False then clears all of its default
            ' settings before the origin's are copied.
            ExcluirConfiguracoesUsuarios(usr.UsrInfo.Login_usr)
            CopiarConfiguracaoUsuario(usr)

            ExcluirConfigPadroesUsuario(usr.UsrInfo.Login_usr, False)
            CopiarConfigPadroesUsuario(usr)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CopiarPermissaoPorObra(usr As Usuario.Usuario)
        Try
            Dim obrUsrPerm As New ObrUsrPerm

            ' Per-work permissions are removed before the ObrUsr links, and the links are copied
            ' back before the permissions.
            ExcluirPermissaoUsuarioObra(usr.UsrInfo.Login_usr)
            ExcluirObrUsr(usr.UsrInfo.Login_usr)
            CopiarUsrObra(usr)
            CopiarUsrObraPermissao(usr)

            ' The target login goes in as the first argument, where it only names a column alias.
            ' The rows read are the origin's, filtered by usr_po = LoginUsrOrigem, which are the
            ' same rows just copied.
            obrUsrPerm = ConsultarPermissoesUsrObra(usr.UsrInfo.Login_usr, usr.LoginUsrOrigem)
            While Not obrUsrPerm.DefaultView.EOF
                Dim objLogPermissaoInfo As New LogPermissaoInfo
                objLogPermissaoInfo.Atrib_LogPerm = obrUsrPerm.Nivel_po
                objLogPermissaoInfo.Prog_LogPerm = obrUsrPerm.Prg_po
                objLogPermissaoInfo.Empresa_LogPerm = obrUsrPerm.Emp_po
                objLogPermissaoInfo.Obra_LogPerm = obrUsrPerm.Obra_po
                objLogPermissaoInfo.UsrPerm_LogPerm = usr.UsrInfo.Login_usr
                objLogPermissaoInfo.UsrCad_LogPerm = usr.UsrInfo.UsrAlt_Usr
                objLogPermissaoInfo.DataCad_LogPerm = DateTime.Now
                InserirLogPermissao(objLogPermissaoInfo)

                obrUsrPerm.DefaultView.MoveNext()
            End While

            ' After the copy, the target's WObraDef company setting and its ConfigPadroesUsuario
            ' rows with UserControl_cfg 0 are removed.
            ExcluirConfigUsrEmpresa(usr.UsrInfo.Login_usr)
            ExcluirConfigPadroesUsuario(usr.UsrInfo.Login_usr, True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CopiarPermissaoBanco(usr As Usuario.Usuario)
        Try
            ' Replaces bank-account access by deleting the target's BancoContaUsuarios rows and
            ' then copying the origin's.
            ExcluirBancoContaUsuarios(usr.UsrInfo.Login_usr)
            CopiarBancoConta(usr)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CopiaEstruturaCons(usr As Usuario.Usuario)
        Dim objGerConsulta As New GerConsultaGeral

        Try
            Dim permAcessoEstrutConsInfo As New PermAcessoEstrutConsInfo()
            ' The info object carries only the login. GerConsultaGeral deletes the target's
            ' query-structure permissions with it, and then the origin's are copied.
            permAcessoEstrutConsInfo.Usuario_paetc = usr.UsrInfo.Login_usr
            objGerConsulta.ExcluirPermAcessoEstrutCons(permAcessoEstrutConsInfo)
            CopiarPermissaoEstruturaDeConsultas(usr)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reads the origin's group and e-commerce codes and writes them onto usr.UsrInfo, as
    ''' CopiaGrupoDoUsuario and CopiaECommerce select, then saves through AlterarUsuario. When
    ''' neither flag is set, or the origin login has no row, nothing is written.
    ''' </summary>
    Private Sub CopiarDadosECommerceDeOutroUsuario(usr As Usuario.Usuario)
        Dim objUsuarioOrigem As New Usuarios

        Try
            objUsuarioOrigem = ConsultarGrupoDoUsuarioOrigem(usr.LoginUsrOrigem)

            If objUsuarioOrigem.RowCount > 0 Then
                With usr
                    If usr.CopiaGrupoDoUsuario Then
                        .UsrInfo.Grupo_usr = objUsuarioOrigem.Grupo_usr
                    End If
                    If usr.CopiaECommerce Then
                        .UsrInfo.CodCompradorNet_usr = objUsuarioOrigem.CodCompradorNet_usr
                        .UsrInfo.CodTelefoneNet_usr = objUsuarioOrigem.CodTelefoneNet_usr
                        .UsrInfo.CodLoginExpNet_usr = objUsuarioOrigem.CodLoginExpNet_usr

                    End If
                End With
                If usr.CopiaGrupoDoUsuario Or usr.CopiaECommerce Then
                    ' AlterarUsuario writes every column from usr.UsrInfo, so the fields not
                    ' copied are saved with the values the caller supplied.
                    AlterarUsuario(usr)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the copy areas chosen by usr's flags in this order: departments, program permissions,
    ''' group and e-commerce, settings, work permissions, approval limits, bank accounts and query
    ''' structures. Each step writes on its own, so an exception stops the later steps and leaves
    ''' the earlier ones done.
    ''' </summary>
    Public Function CopiarPerfilDeOutroUsuario(usr As Usuario.Usuario) As Usuario.ResultadoExecucaoUsuario
        Dim objResultado As New Usuario.ResultadoExecucaoUsuario

        Try

            objResultado.Sucesso = True

            If usr.CopiaPermissaoUsuario Then
                ' Missing programs are checked before any step runs. When the origin holds program
                ' codes absent from Programas, the method returns and nothing at all is copied.
                objResultado = VerificaPermissaoProgramaNaoCadastrado(usr.UsrInfo.Login_usr, usr.LoginUsrOrigem)
                If objResultado.Sucesso = False Then
                    Return objResultado
                End If
            End If

            If usr.CopiaLotacaoDepartamento Then
                CopiarDepartamentosDeOutroUsuario(usr)
            End If

            If usr.CopiaPermissaoUsuario Then
                CopiarNiveisPermissaoDeOutroUsuario(usr)
            End If

            ' This call is made in every case; it decides from CopiaGrupoDoUsuario and
            ' CopiaECommerce whether to write anything.
            CopiarDadosECommerceDeOutroUsuario(usr)

            If usr.CopiaConfiguracaoUsuario Then
                CopiarConfiguracaoDeOutroUsuario(usr)
            End If

            If usr.CopiaPermissaoPorObra Then
                CopiarPermissaoPorObra(usr)
            End If

            If usr.CopiaValoresAlcada Then
                ' A False from GerAlcada adds a message but does not stop the remaining steps.
                ' Sucesso False is only returned at the end.
                If New GerAlcada().CopiarValoresAlcadaDeOutroUsuario(usr) = False Then
                    objResultado.Sucesso = False
                    objResultado.AddMensagem("A cópia dos valores de alçada não puderam ser realizadas!" & vbCrLf & _
                                             "Por favor, entre em contato com o suporte da Talledex.")
                End If
            End If

            If usr.CopiaPermissaoBanco Then
                CopiarPermissaoBanco(usr)
            End If

            If usr.CopiaEstruturaCons Then
                CopiaEstruturaCons(usr)
            End If

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' One INSERT ... SELECT copies the origin's UsrProg rows to the target login, with usr's
    ''' UsrCad_Usr and DataCad_usr as who and when. Programs whose AtInat_prg is not 0 are left out.
    ''' </summary>
    Private Sub CopiarPermissaoUsuario(usr As Usuario.Usuario)
        Dim strSql As New StringBuilder
        Dim listAtributos As New ListDictionary

        Try
            listAtributos.Add(Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            listAtributos.Add(Usuarios.Parameters.UsrCad_Usr, usr.UsrInfo.UsrCad_Usr)
            listAtributos.Add(Usuarios.Parameters.DataCad_usr, usr.UsrInfo.DataCad_usr)
            ' @LoginOrigem_usr is written literally in the SQL text, so this name must match the
            ' one given to CriaADODBAParameter. The same holds in every copy method below.
            listAtributos.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", SqlDbType.VarChar, 8), usr.LoginUsrOrigem)

            With strSql
                .Append("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up, Quem_up, DataCad_Up) ")
                .Append("SELECT " & Usuarios.Parameters.Login_usr.Name & " AS Expr1, UsrProg.prog_up, UsrProg.atrib_up, " & Usuarios.Parameters.UsrCad_Usr.Name & ", " & Usuarios.Parameters.DataCad_usr.Name & " ")
                .Append("FROM UsrProg INNER JOIN Programas ON Prog_up = Cod_prg ")
                .Append("WHERE UsrProg.user_up = @LoginOrigem_usr AND AtInat_prg = 0")
            End With

            Using usrProgMgr As New UsrProg
                usrProgMgr.ExecuteSql(strSql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CopiarConfiguracaoUsuario(usr As Usuario.Usuario)
        Dim strSql As New StringBuilder
        Dim listAtributos As New ListDictionary


        Try
            listAtributos.Add(Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            listAtributos.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", SqlDbType.VarChar, 8), usr.LoginUsrOrigem)

            With strSql
                .Append("INSERT INTO ConfigUsuarios (Usuario_cfg, Configuracao_cfg, Valor_cfg) ")
                .Append("SELECT " & Usuarios.Parameters.Login_usr.Name & " AS Expr1, Configuracao_cfg, Valor_cfg ")
                .Append("FROM ConfigUsuarios ")
                ' The LIKE pattern has % on both sides, so WLayTela anywhere in Configuracao_cfg
                ' excludes the setting.
                .Append("WHERE Usuario_cfg = @LoginOrigem_usr and Configuracao_cfg not like '%WLayTela%'")
            End With

            Using configUsuarioMgr As New ConfigUsuarios
                configUsuarioMgr.ExecuteSql(strSql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the origin's work links. Every copied row gets DataAlt_Uo from
    ''' usr.UsrInfo.DataAlt_usr and Quem_uo from UsrCad_Usr.
    ''' </summary>
    Private Sub CopiarUsrObra(usr As Usuario.Usuario)
        Dim strSql As New StringBuilder
        Dim listAtributos As New ListDictionary

        Try
            listAtributos.Add(Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            listAtributos.Add(Usuarios.Parameters.UsrCad_Usr, usr.UsrInfo.UsrCad_Usr)
            listAtributos.Add(Usuarios.Parameters.DataAlt_usr, usr.UsrInfo.DataAlt_usr)
            listAtributos.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", SqlDbType.VarChar, 8), usr.LoginUsrOrigem)

            With strSql
                .Append("INSERT INTO ObrUsr (usr_uo, obr_uo, Emp_uo, Quem_uo, DataAlt_Uo) ")
                .Append("SELECT " & Usuarios.Parameters.Login_usr.Name & " AS Expr1, ObrUsr.obr_uo, ObrUsr.Emp_uo, " & Usuarios.Parameters.UsrCad_Usr.Name & ", " & Usuarios.Parameters.DataAlt_usr.Name & " ")
                .Append("FROM ObrUsr ")
                .Append("WHERE ObrUsr.usr_uo = @LoginOrigem_usr")
            End With

            Using obrUsrMgr As New ObrUsr
                obrUsrMgr.ExecuteSql(strSql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the origin's per-work program permissions, keeping work, company, program and level,
    ''' with UsrCad_Usr of usr as Quem_po. Unlike the other copies, no date column is written.
    ''' </summary>
    Private Sub CopiarUsrObraPermissao(usr As Usuario.Usuario)
        Dim strSql As New StringBuilder
        Dim listAtributos As New ListDictionary
        Try
            listAtributos.Add(Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            listAtributos.Add(Usuarios.Parameters.UsrCad_Usr, usr.UsrInfo.UsrCad_Usr)
            listAtributos.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", SqlDbType.VarChar, 8), usr.LoginUsrOrigem)

            With strSql
                .Append("INSERT INTO ObrUsrPerm (usr_po, obra_po, Emp_po, Prg_po, Nivel_po, Quem_po) ")
                .Append("SELECT " & Usuarios.Parameters.Login_usr.Name & " AS Expr1, ObrUsrPerm.obra_po, ObrUsrPerm.Emp_po, ")
                .Append("ObrUsrPerm.Prg_po , ObrUsrPerm.Nivel_po, " & Usuarios.Parameters.UsrCad_Usr.Name & " ")
                .Append("FROM ObrUsrPerm ")
                .Append("WHERE usr_po = @LoginOrigem_usr")
            End With

            Using obrUsrPermMgr As New ObrUsrPerm
                obrUsrPermMgr.ExecuteSql(strSql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies every ConfigPadroesUsuario row of the origin, including rows with UserControl_cfg 0.
    ''' When CopiarPermissaoPorObra runs later in the same profile copy, those 0 rows are removed
    ''' from the target again.
    ''' </summary>
    Private Sub CopiarConfigPadroesUsuario(usr As Usuario.Usuario)
        Dim strSql As New StringBuilder
        Dim listAtributos As New ListDictionary
        Try
            listAtributos.Add(Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            listAtributos.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", SqlDbType.VarChar, 8), usr.LoginUsrOrigem)

            With strSql
                .Append("INSERT INTO ConfigPadroesUsuario (loginUsr_cfg, userControl_cfg, flagPadrao_cfg, valor_cfg) ")
                .Append("SELECT " & Usuarios.Parameters.Login_usr.Name & " AS loginUsr_cfg, userControl_cfg, flagPadrao_cfg, valor_cfg ")
                .Append("FROM ConfigPadroesUsuario ")
                .Append("WHERE loginUsr_cfg = @LoginOrigem_usr")
            End With

            Dim configPadraoUsuarioMgr As New ConfigPadroesUsuario
            configPadraoUsuarioMgr.ExecuteSql(strSql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies each bank and account link of the origin to the target login, stamped with usr's
    ''' UsrCad_Usr and DataCad_usr.
    ''' </summary>
    Private Sub CopiarBancoConta(usr As Usuario.Usuario)
        Dim strSql As New StringBuilder
        Dim listAtributos As New ListDictionary
        Try
            listAtributos.Add(Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            listAtributos.Add(Usuarios.Parameters.UsrCad_Usr, usr.UsrInfo.UsrCad_Usr)
            listAtributos.Add(Usuarios.Parameters.DataCad_usr, usr.UsrInfo.DataCad_usr)
            listAtributos.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", SqlDbType.VarChar, 8), usr.LoginUsrOrigem)


            With strSql
                .Append("INSERT INTO BancoContaUsuarios (usuario_bcocont, Empresa_BcoCont, Conta_BcoCont, Banco_BcoCont, UsrCad_BcoCont, DataCad_BcoCont) ")
                .Append("SELECT " & Usuarios.Parameters.Login_usr.Name & " AS Expr1, Empresa_BcoCont, Conta_BcoCont, Banco_BcoCont, " & Usuarios.Parameters.UsrCad_Usr.Name & ", " & Usuarios.Parameters.DataCad_usr.Name & " ")
                .Append("FROM BancoContaUsuarios ")
                .Append("WHERE BancoContaUsuarios.usuario_bcocont = @LoginOrigem_usr")
            End With

            Dim bancoContaUsrMgr As New BancoContaUsuarios
            bancoContaUsrMgr.ExecuteSql(strSql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object, which is True once the insert has run.
    ''' </summary>
    Private Function CopiarPermissaoEstruturaDeConsultas(usr As Usuario.Usuario)

        Dim strSql As New StringBuilder
        Dim listAtributos As New ListDictionary

        Try
            listAtributos.Add(Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            listAtributos.Add(Usuarios.Parameters.UsrCad_Usr, usr.UsrInfo.UsrCad_Usr)
            listAtributos.Add(Usuarios.Parameters.DataCad_usr, usr.UsrInfo.DataCad_usr)
            listAtributos.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", SqlDbType.VarChar, 8), usr.LoginUsrOrigem)


            With strSql
                .Append("INSERT INTO PermAcessoEstrutCons (Usuario_paetc, NumPasta_paetc, TipoPasta_paetc, NumEtc_paetc, IntExtEstrut_paetc, IntExtPasta_paetc, UsrCad_paetc, DataCad_paetc) ")
                .Append("SELECT " & Usuarios.Parameters.Login_usr.Name & " AS Expr1, NumPasta_paetc, TipoPasta_paetc , NumEtc_paetc, IntExtEstrut_paetc, IntExtPasta_paetc, " & Usuarios.Parameters.UsrCad_Usr.Name & ", " & Usuarios.Parameters.DataCad_usr.Name & " ")
                .Append("FROM PermAcessoEstrutCons ")
                .Append("WHERE PermAcessoEstrutCons.Usuario_paetc = @LoginOrigem_usr")
            End With

            Dim permAcessoEstrutCsMgr As New PermAcessoEstrutCons
            permAcessoEstrutCsMgr.ExecuteSql(strSql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "Manutenção na lotação do usuário"


    ''' <summary>
    ''' UsrLot's key is (department, user), in that order, as LoadByPrimaryKey receives it here.
    ''' RowCount 0 means the user is not placed in that department.
    ''' </summary>
    Public Function ConsultarLotacaoUsuarioPorChave(usuario As String, codigoDepartamento As String) As UsrLot
        Try

            Dim usrLotMgr As New UsrLot()
            usrLotMgr.LoadByPrimaryKey(codigoDepartamento, usuario)

            Return usrLotMgr

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Top 1 with DataAlt_Ul descending gives the lotação changed most recently. When two rows
    ''' share the same date, the database decides which one is returned.
    ''' </summary>
    Public Function ConsultarUltimaLotacaoCadastroUsuario(usuario As String) As UsrLot
        Dim usrLotMgr As New UsrLot

        Try
            With usrLotMgr
                .Query.Top = 1
                .Where.User_ul.Value = usuario
                .Query.AddOrderBy(UsrLot.ColumnNames.DataAlt_Ul, WhereParameter.Dir.DESC)
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return usrLotMgr
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarDepartamentosECargosPorUsuario(usuario As String) As UsrLot
        Dim objUsrLot As New UsrLot

        Try
            With objUsrLot
                .Query.AddResultColumn(UsrLot.ColumnNames.User_ul)
                .Query.AddResultColumn(UsrLot.ColumnNames.Depto_ul, "codDepto")
                ' Both Departamentos and Cargos have a Descr_cad column, so the table name is
                ' given with each alias to tell them apart.
                .Query.AddResultColumn(Departamentos.ColumnNames.Descr_cad, "descDepto", "Departamentos")
                .Query.AddResultColumn(UsrLot.ColumnNames.Cargo_ul, "codCargo")
                .Query.AddResultColumn(Cargos.ColumnNames.Descr_cad, "descCargo", "Cargos")

                .Joins.Add("Departamentos")
                .Joins("Departamentos").AddJoinCondition(.Joins("UsrLot"), _
                                            UsrLot.Parameters.Depto_ul, _
                                            DAL.WhereParameter.Operand.Equal).JoinColumn = Departamentos.ColumnNames.Cod_cad
                ' The cargo join is Left, so a lotação with an empty or unknown cargo still
                ' appears, with a null descCargo.
                .Joins.Add("Cargos", DAL.JoinParameter.enumJoinType.Left)
                .Joins("Cargos").AddJoinCondition(.Joins("UsrLot"), _
                                           UsrLot.Parameters.Cargo_ul, _
                                           DAL.WhereParameter.Operand.Equal).JoinColumn = Cargos.ColumnNames.Cod_cad
                .Where.User_ul.Value = usuario
                .Query.Load(WhereParameter.Conj.AND_)

            End With

            Return objUsrLot
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Sucesso is True when no department is given, or when the user's lotação in that department
    ''' exists with the same cargo, where an empty or missing cargo counts as "". Otherwise the new
    ''' ResultadoExecucao is returned unchanged, with its default Sucesso.
    ''' </summary>
    Public Function ValidarDepartamentoCargoExisteLotacaoUsuario(usuario As String, departamento As String, cargo As String) As ResultadoExecucao

        Try

            Dim objUsrLot As New UsrLot
            Dim objRetorno As New ResultadoExecucao

            If String.IsNullOrEmpty(departamento) Then
                objRetorno.Sucesso = True
                Return objRetorno
            End If

            objUsrLot = ConsultarLotacaoUsuarioPorChave(usuario, departamento)

            ' For example, if department D is stored with cargo C, passing C matches. Passing
            ' Nothing is compared as "", which matches only a stored empty cargo.
            If (objUsrLot.RowCount > 0) AndAlso (objUsrLot.Cargo_ul = IIf(String.IsNullOrEmpty(cargo), "", cargo)) Then
                objRetorno.Sucesso = True
            End If

            Return objRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function UsuarioPertenceAoDepartamento(usuario As String, codigoDepartamento As String) As Boolean

        Try

            ' True when the (department, user) row exists; the cargo is not looked at.
            Return ConsultarLotacaoUsuarioPorChave(usuario, codigoDepartamento).RowCount > 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub ExcluirDepartamentoPorUsuario(login As String)

        Try

            Using objUsrLot As UsrLot = New UsrLot
                objUsrLot.Where.User_ul.Value = login
                ' DeleteFromQuery removes every UsrLot row of the login, across all departments.
                objUsrLot.Query.DeleteFromQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Function ConsultaQtdDeptoUsuario(login As String) As Integer

        Try
            Dim objUsrLot As New UsrLot

            ' COUNT with no grouping always returns one row, so the field is read with no EOF
            ' check. A user with no lotação gives 0.
            objUsrLot.Query.AddResultColumn("COUNT(User_ul)", "QtdeDpto")
            objUsrLot.Where.User_ul.Value = login
            objUsrLot.Query.Load(WhereParameter.Conj.AND_)

            Return objUsrLot.DefaultView.Fields("QtdeDpto").Value
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks for another user placed in the department whose RepresentaDepartamento_usr equals the
    ''' value given. Sucesso True is a finding that PermitirAlterarRepDepartamento turns into a
    ''' refusal when marking.
    ''' </summary>
    Private Function ConsultaRepresentanteDepartamento(login As String, depto As String, representaDepartamento As Byte) As Usuario.ResultadoExecucaoUsuario
        Dim objUsuario As Usuarios
        Dim objResultado As Usuario.ResultadoExecucaoUsuario

        Try

            objResultado = New Usuario.ResultadoExecucaoUsuario
            objUsuario = New Usuarios
            With objUsuario
                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Joins.Add("UsrLot")
                .Joins("UsrLot").Login_usr.JoinColumn = UsrLot.ColumnNames.User_ul
                .Where.RepresentaDepartamento_usr.Value = representaDepartamento
                .Where.Login_usr.Value = login
                .Where.Login_usr.Operator = WhereParameter.Operand.Not_Equal

                Dim objUsrLot As New UsrLot
                objUsrLot.Where.Depto_ul.Value = depto
                ' The department filter is a Where value of a separate UsrLot entity, attached
                ' with AddWhereParemeter, because Depto_ul belongs to the joined table.
                .Query.AddWhereParemeter(objUsrLot.Where.Depto_ul)
                .Query.Load(WhereParameter.Conj.AND_)

                If .RowCount > 0 Then
                    objResultado.Sucesso = True
                    objResultado.AddMensagem("O departamento " & depto & "já possui representante: " & objUsuario.Login_usr)
                Else
                    objResultado.Sucesso = False
                End If

            End With

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies each of the origin's UsrLot rows, with department and cargo, to the target, stamped
    ''' with usr's UsrAlt_Usr and DataAlt_usr. It runs after ExcluirDepartamentoPorUsuario, so the
    ''' target holds no conflicting keys.
    ''' </summary>
    Private Sub InserirDepartamentosDeOutroUsuario(usr As Usuario.Usuario)
        Dim strSql As New StringBuilder
        Dim listAtributos As New ListDictionary

        Try
            listAtributos.Add(Usuarios.Parameters.Login_usr, usr.UsrInfo.Login_usr)
            listAtributos.Add(Usuarios.Parameters.DataAlt_usr, usr.UsrInfo.DataAlt_usr)
            listAtributos.Add(Usuarios.Parameters.UsrAlt_Usr, usr.UsrInfo.UsrAlt_Usr)
            listAtributos.Add(UAUADODBUtil.CriaADODBAParameter("@LoginOrigem_usr", SqlDbType.VarChar, 8), usr.LoginUsrOrigem)

            With strSql
                .Append("INSERT INTO UsrLot (User_ul, Depto_ul, Cargo_ul, UsrAlt_ul, DataAlt_Ul) ")
                .Append("SELECT " & Usuarios.Parameters.Login_usr.Name & " AS Expr1, UsrLot.Depto_ul, UsrLot.Cargo_ul, " & Usuarios.Parameters.UsrAlt_Usr.Name & ", " & Usuarios.Parameters.DataAlt_usr.Name & " ")
                .Append("FROM UsrLot WHERE UsrLot.User_ul = @LoginOrigem_usr")
            End With

            Using usrLotMgr As New UsrLot
                usrLotMgr.ExecuteSql(strSql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "Excluir informações de permissões"

    Private Sub ExcluirConfiguracoesUsuarios(login As String)
        Try
            ' Each Excluir method in this region sets one or more Where values and calls
            ' DeleteFromQuery inside a Using block, which removes every matching row of the login.
            Using objConfUsr As New ConfigUsuarios
                objConfUsr.Where.Usuario_cfg.Value = login
                objConfUsr.Query.DeleteFromQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirConfigUsrEmpresa(login As String)
        Try
            Using objConfigUsrEmpresa As New ConfigUsuariosEmpresa
                objConfigUsrEmpresa.Where.Usuario_cfg.Value = login
                ' Only the WObraDef setting is removed; the login's other per-company settings
                ' stay.
                objConfigUsrEmpresa.Where.Configuracao_cfg.Value = "WObraDef"
                objConfigUsrEmpresa.Query.DeleteFromQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirConfigPadroesUsuario(login As String, ExcluirApenasDeEmpresaObras As Boolean)
        Try
            Using configPadraoUsrMgr As New ConfigPadroesUsuario
                configPadraoUsrMgr.Where.LoginUsr_cfg.Value = login
                ' With the flag set, only rows with UserControl_cfg 0 are removed; without it,
                ' every default row of the login goes.
                If ExcluirApenasDeEmpresaObras Then
                    configPadraoUsrMgr.Where.UserControl_cfg.Value = 0
                End If

                configPadraoUsrMgr.Query.DeleteFromQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirBancoContaUsuarios(login As String)
        Try
            Using bancoContaUsuarioMgr As New BancoContaUsuarios
                bancoContaUsuarioMgr.Where.Usuario_BcoCont.Value = login
                bancoContaUsuarioMgr.Query.DeleteFromQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirPermissaoEstruturaCons(login As String)
        Try
            Using permEstrutMgr As New PermAcessoEstrutCons
                ' Removes every query-structure permission of the login.
                permEstrutMgr.Where.Usuario_paetc.Value = login
                permEstrutMgr.Query.DeleteFromQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirPermissaoPorUsuario(login As String)
        Try
            Using usrProgMgr As New UsrProg
                ' Removes every program permission of the login, before CopiarPermissaoUsuario
                ' inserts the origin's.
                usrProgMgr.Where.User_up.Value = login
                usrProgMgr.Query.DeleteFromQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirPermissaoUsuarioObra(login As String)
        Try
            Using obrUsrPermMgr As New ObrUsrPerm
                obrUsrPermMgr.Where.Usr_po.Value = login
                obrUsrPermMgr.Query.DeleteFromQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirObrUsr(login As String)
        Try
            Using objObrUsr As New ObrUsr
                objObrUsr.Where.Usr_uo.Value = login
                objObrUsr.Query.DeleteFromQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Sucesso is True when every program code the origin holds has a Programas row. Otherwise
    ''' Sucesso is False, with a message listing the missing codes. CopiarPerfilDeOutroUsuario calls
    ''' this before any copy, so a refusal leaves the target as it was.
    ''' </summary>
    Private Function VerificaPermissaoProgramaNaoCadastrado(login As String, loginUsrOrig As String) As Usuario.ResultadoExecucaoUsuario

        Dim objUsrProg As UsrProg
        Dim objResultado As Usuario.ResultadoExecucaoUsuario
        Dim strSqlAux As String = ""

        Try
            objUsrProg = New UsrProg
            objResultado = New Usuario.ResultadoExecucaoUsuario

            With objUsrProg
                .Query.Distinct = True
                .Query.AddResultColumn(UsrProg.ColumnNames.Prog_up)
                ' The left join to Programas, filtered on Cod_prg being NULL, keeps only UsrProg
                ' rows of the user copied from whose program code has no Programas row. Distinct
                ' lists each code once.
                .Joins.Add("Programas", DAL.JoinParameter.enumJoinType.Left)
                .Joins("Programas").Prog_up.JoinColumn = Programas.ColumnNames.Cod_prg
                .Where.User_up.Value = loginUsrOrig
                Dim objPrg As New Programas
                ' The DBNull value on a separate Programas entity's Cod_prg, attached with
                ' AddWhereParemeter, expresses the NULL test on the joined table.
                objPrg.Where.Cod_prg.Value = Global.System.DBNull.Value
                .Query.AddWhereParemeter(objPrg.Where.Cod_prg)
                .Query.Load(WhereParameter.Conj.AND_)

                objResultado.Sucesso = True
                If Not .DefaultView.EOF Then
                    While Not .DefaultView.EOF
                        ' Each code is followed by a space. For codes P1 and P2 the text is "P1 P2
                        ' ", which is placed just before the closing sentence of the message.
                        strSqlAux = strSqlAux & .DefaultView.Fields("Prog_Up").Value & " "
                        .DefaultView.MoveNext()
                    End While

                    objResultado.Sucesso = False
                    objResultado.AddMensagem("Não será possível copiar as permissões do usuário selecionado " & loginUsrOrig & _
                                             ", pois o mesmo está vinculado aos seguintes programas de permissão não cadastrados: " & _
                                             strSqlAux & "Por favor, entre em contato com o suporte.")

                End If

                Return objResultado
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads program, level and granting user for the login passed.
    ''' CopiarNiveisPermissaoDeOutroUsuario passes the target, after the copy.
    ''' </summary>
    Private Function ConsultarPermissaoUsrOrigem(loginUsrOrigem As String) As UsrProg
        Dim objPermissaoUsrOrigem As UsrProg

        Try
            objPermissaoUsrOrigem = New UsrProg
            With objPermissaoUsrOrigem
                .Query.AddResultColumn(UsrProg.ColumnNames.Prog_up)
                .Query.AddResultColumn(UsrProg.ColumnNames.Atrib_up)
                .Query.AddResultColumn(UsrProg.ColumnNames.Quem_up)
                .Where.User_up.Value = loginUsrOrigem
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return objPermissaoUsrOrigem
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ConsultarPermissoesUsrObra(login As String, loginUsrOrig As String) As ObrUsrPerm
        Dim objUsrObraPermissao As ObrUsrPerm

        Try
            objUsrObraPermissao = New ObrUsrPerm
            With objUsrObraPermissao
                ' Reads six ObrUsrPerm columns for loginUsrOrig; the login argument only serves as
                ' the alias of Usr_po.
                .Query.AddResultColumn(ObrUsrPerm.ColumnNames.Usr_po, login)
                .Query.AddResultColumn(ObrUsrPerm.ColumnNames.Obra_po)
                .Query.AddResultColumn(ObrUsrPerm.ColumnNames.Emp_po)
                .Query.AddResultColumn(ObrUsrPerm.ColumnNames.Prg_po)
                .Query.AddResultColumn(ObrUsrPerm.ColumnNames.Nivel_po)
                .Query.AddResultColumn(ObrUsrPerm.ColumnNames.Quem_po)
                .Where.Usr_po.Value = loginUsrOrig
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return objUsrObraPermissao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Numbers log rows itself. It reads MAX(Num_LogPerm), adds 1, or starts at 1, and inserts the
    ''' row with that number inside the thread's transaction; any failure rolls back and rethrows.
    ''' If the highest number is 41, for example, the new row gets 42.
    ''' </summary>
    Public Function InserirLogPermissao(infoLogPerm As LogPermissaoInfo) As Boolean
        Dim objLogPerm As LogPermissao
        ' ThreadTransactionMgr gives the transaction manager of the current thread, and the read
        ' of the maximum and the insert below share the transaction it begins.
        Dim objTrans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            objTrans.BeginTransaction()
            Dim numLogPerm As Integer

            objLogPerm = New LogPermissao
            objLogPerm.Aggregate.Num_LogPerm.Function = AggregateParameter.Func.Max
            objLogPerm.Aggregate.Num_LogPerm.Alias = "MaxNumLogPerm"
            objLogPerm.Query.Load(WhereParameter.Conj.AND_)


            ' MAX over an empty table returns one row holding NULL, and this test turns that case
            ' into the first number, 1.
            If objLogPerm.IsColumnNull("MaxNumLogPerm") Then
                numLogPerm = 1
            Else
                numLogPerm = objLogPerm.DefaultView.Fields("MaxNumLogPerm").Value + 1
            End If

            ' A new LogPermissao entity, free of the aggregate settings, performs the insert.
            objLogPerm = New LogPermissao
            infoLogPerm.Num_LogPerm = numLogPerm
            objLogPerm.Insert(infoLogPerm)

            objTrans.CommitTransaction()

            Return True
        Catch ex As Exception
            objTrans.RollbackTransaction()
            Throw
        End Try
    End Function

    Public Function UsuarioTemPermObra(usrLogin As String, empresa As Short, obra As String) As Boolean
        Try

            Dim objObrUsr As New ObrUsr

            objObrUsr.Where.Usr_uo.Value = usrLogin
            objObrUsr.Where.Emp_uo.Value = empresa
            objObrUsr.Where.Obr_uo.Value = obra
            ' True when the login has an ObrUsr row for that company and work.
            objObrUsr.Query.Load(WhereParameter.Conj.AND_)

            Return objObrUsr.RowCount > 0
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function UsuarioTemPermEmpresa(usrLogin As String, empresa As Short) As Boolean

        Try

            Dim objObrUsr As New ObrUsr

            objObrUsr.Where.Usr_uo.Value = usrLogin
            objObrUsr.Where.Emp_uo.Value = empresa
            ' True when the login has any work in that company.
            objObrUsr.Query.Load(WhereParameter.Conj.AND_)

            Return objObrUsr.RowCount > 0
        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Métodos para restringir cópia de permissões"

    ''' <summary>
    ''' Inserir Permissão de Cópia de Usuários Por Usuário
    ''' </summary>
    ''' <param name="infoUsrPermCopia">Informações da tabela de permissão</param>
    ''' <returns>ResultadoExecucao</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  29/11/2013
    '''      Criação do Método.
    ''' </history>
    Public Function InserirPermissaoCopiaUsuarios(infoUsrPermCopia As UsrPermCopiaInfo) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        objResultado.Sucesso = True

        Try
            ' The pair is refused when ConsultarPermissaoCopiaUsuarios finds it already present;
            ' otherwise it is inserted. The True set at the start is replaced by that check's
            ' result.
            objResultado = ConsultarPermissaoCopiaUsuarios(infoUsrPermCopia)

            If objResultado.Sucesso = False Then Return objResultado

            Using objGbt As New UsrPermCopia
                objGbt.Insert(infoUsrPermCopia)
            End Using

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Excluir Permissão de Cópia de Usuários Por Usuário
    ''' </summary>
    ''' <param name="login">Login do usuário</param>
    ''' <param name="loginUsrCopia">Login do usuário para o qual ele tem permissão de cópia</param>
    ''' <remarks></remarks>
    ''' <history>
    '''  29/11/2013
    '''      Criação do Método.
    ''' </history>
    Public Sub ExcluirPermissaoCopiaUsuarios(login As String, loginUsrCopia As String)

        Try

            Using objGbt As New UsrPermCopia
                objGbt.Where.Usr_upc.Value = login
                objGbt.Where.UsrCopia_upc.Value = loginUsrCopia

                ' Removes the one pair formed by the login and the user it may copy.
                objGbt.Query.DeleteFromQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consultar Permissão de Cópia de Usuários Por Usuário
    ''' </summary>
    ''' <param name="login">Login do usuário</param>
    ''' <returns>UsrPermCopia</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  29/11/2013
    '''      Criação do Método.
    ''' </history>
    Public Function ConsultarUsuariosPermCopia(login As String) As UsrPermCopia
        Dim objPermCopia As New UsrPermCopia

        Try

            With objPermCopia
                .Query.AddResultColumn(Usuarios.ColumnNames.Nome_usr)
                .Query.AddResultColumn(UsrPermCopia.ColumnNames.UsrCopia_upc)
                .Query.AddResultColumn(UsrPermCopia.ColumnNames.UsrAlt_upc)
                .Query.AddResultColumn(UsrPermCopia.ColumnNames.DataAlt_upc)
                ' Usuarios is joined on UsrCopia_upc to give the name of each user this login may
                ' copy, together with who last changed the pair and when.
                .Joins.Add("Usuarios")
                .Joins("Usuarios").UsrCopia_upc.JoinColumn = Usuarios.ColumnNames.Login_usr
                .Where.Usr_upc.Value = login
                .Query.GenerateSQL(WhereParameter.Conj.AND_)
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return objPermCopia
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar Permissão de Cópia de Usuários Por Usuário
    ''' </summary>
    ''' <param name="infoUsrPermCopia">Informações do registro de permissão</param>
    ''' <returns>ResultadoExecucao</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  29/11/2013
    '''      Criação do Método.
    ''' </history>
    Private Function ConsultarPermissaoCopiaUsuarios(infoUsrPermCopia As UsrPermCopiaInfo) As ResultadoExecucao
        Dim objUsrPermCopia As New UsrPermCopia
        Dim objResultado As New ResultadoExecucao
        objResultado.Sucesso = True

        Try

            With objUsrPermCopia
                .Query.AddResultColumn(UsrPermCopia.ColumnNames.Usr_upc)
                .Where.Usr_upc.Value = infoUsrPermCopia.Usr_upc
                .Where.UsrCopia_upc.Value = infoUsrPermCopia.UsrCopia_upc
                .Query.Load(WhereParameter.Conj.AND_)

                ' A found pair yields Sucesso False, with a message naming the user to be copied.
                If .RowCount = 1 Then
                    objResultado.Sucesso = False
                    objResultado.AddMensagem("O usuário " & infoUsrPermCopia.UsrCopia_upc & " existe na lista de usuários para cópia.")
                    Return objResultado
                End If

                Return objResultado
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Searches the domain's LDAP directory for person accounts whose sAMAccountName contains the
    ''' given text and returns them in an in-memory recordset with Usuario, Nome and Email. Accounts
    ''' already linked to a system user are dropped unless their name equals the searched text. With
    ''' configOu 1, only accounts whose first OU matches the calling user's first OU are kept. Any
    ''' exception other than ArgumentException is wrapped in ExceptionValidacaoUAU.
    ''' </summary>
    Public Function ListarUsuariosAD(dominio As String, usuario As String, configOu As Integer) As ADODB.Recordset
        Dim searchRoot As System.DirectoryServices.DirectoryEntry
        Dim ouUsuario As String
        Dim impersonate As Talledex.UAU.Seguranca.Impersonate.IImpersonateUser
        Dim rsUsuariosAD As ADODB.Recordset
        Dim listUsuariosVinculadosUAU As List(Of String)
        Dim objUsuarios As Usuarios
        Dim usuarioAD As String
        Try
            ' *** Bind to the users container. *** 
            searchRoot = New System.DirectoryServices.DirectoryEntry("LDAP://" & dominio)
            ouUsuario = String.Empty
            impersonate = FabricaServicos.CriarInstanciaObjeto(Of Talledex.UAU.Seguranca.Impersonate.IImpersonateUser)()

            ' Every character other than letters, digits, dot, underscore and @ is removed;
            ' a.b*(c) becomes a.bc, for example. The remaining text is then placed between
            ' asterisks in the search filter, so it matches anywhere in the account name.
            usuario = System.Text.RegularExpressions.Regex.Replace(usuario, "[^0-9a-zA-Z._@]+", "")
            RegistrarLogEventos.GravarAtencaoWindows("Expressão Regular", "Sistema UAU")

            ' Input reduced to nothing by the filtering ends here with ArgumentException.
            ' ConsultaUsuariosAD turns that into its message.
            If String.IsNullOrEmpty(usuario) Then
                Throw New ArgumentException("O campo Usuário AD deve ser preenchido com pelo menos 3 caracteres!")
            End If

            ' *** Create a DirectorySearcher. *** 
            Dim deSrch As New System.DirectoryServices.DirectorySearcher(searchRoot, "(&(objectClass=user)(objectCategory=person)(!userAccountControl:1.2.840.113556.1.4.803:=2)(sAMAccountName=**" + usuario + "**))")
            RegistrarLogEventos.GravarAtencaoWindows("Usuário Não Nulo ou Não vazio", "Sistema UAU")

            ' *** Add search properties. *** 
            deSrch.PropertiesToLoad.Add("cn")
            deSrch.PropertiesToLoad.Add("sAMAccountName")
            deSrch.PropertiesToLoad.Add("userPrincipalName")
            deSrch.PropertiesToLoad.Add("mail")
            deSrch.PropertiesToLoad.Add("distinguishedName")
            ' Results come sorted by account name, and rows are appended in result order, so the
            ' recordset is in account-name order.
            deSrch.Sort.PropertyName = "sAMAccountName"
            RegistrarLogEventos.GravarAtencaoWindows("Adicionando propriedades - deSrch", "Sistema UAU")

            ' A recordset with no connection, given its fields one by one and opened empty, holds
            ' the results as an in-memory table.
            rsUsuariosAD = New ADODB.Recordset

            rsUsuariosAD.Fields.Append("Usuario", ADODB.DataTypeEnum.adLongVarChar, 500)
            rsUsuariosAD.Fields.Append("Nome", ADODB.DataTypeEnum.adLongVarChar, 500)
            rsUsuariosAD.Fields.Append("Email", ADODB.DataTypeEnum.adLongVarChar, 500)
            RegistrarLogEventos.GravarAtencaoWindows("Anexando objeto a coleção - rsUsuariosAD.Fields.Append", "Sistema UAU")

            rsUsuariosAD.Open()
            RegistrarLogEventos.GravarAtencaoWindows("Abrindo conexão - rsUsuariosAD.Open()", "Sistema UAU")

            listUsuariosVinculadosUAU = New List(Of String)
            ' This call returns the users whose UsuarioAD_usr is set. Their directory names fill
            ' listUsuariosVinculadosUAU for the linked-account test below.
            objUsuarios = ConsultaUsuariosUAUNaoVinculadosAD()
            RegistrarLogEventos.GravarAtencaoWindows("Depois - ConsultaUsuariosUAUNaoVinculadosAD", "Sistema UAU")
            RegistrarLogEventos.GravarAtencaoWindows("Inicio - While", "Sistema UAU")
            While Not objUsuarios.DefaultView.EOF
                listUsuariosVinculadosUAU.Add(objUsuarios.UsuarioAD_usr)
                objUsuarios.MoveNext()
            End While
            RegistrarLogEventos.GravarAtencaoWindows("Fim - While", "Sistema UAU")

            RegistrarLogEventos.GravarAtencaoWindows("Preenche a lista de usuarios AD que já foram vinculados aos usuarios do UAU", "Sistema UAU")

            RegistrarLogEventos.GravarAtencaoWindows("Inicio - For Each", "Sistema UAU")
            Using resultados = deSrch.FindAll()
            ' More than 1000 matches stops the search with ArgumentException, whose message asks
            ' the caller to narrow it.
            If resultados.Count > 1000 Then
                Throw New ArgumentException("A consulta retornou mais de 1000 registros, é necessário refinar a busca devido a quantidade de registros retornados.")
            End If

            If configOu = 1 Then
                ' The calling Windows user's OU is read once, lower-cased and trimmed, and each
                ' result's OU is compared with it.
                ouUsuario = ObterOUUsuarioAD(dominio, impersonate.UsuarioLogado.Name).ToLower.Trim
            End If

            For Each deResult As System.DirectoryServices.SearchResult In resultados
                ' The account name is matched exactly against the linked names, and a Nothing
                ' result means the account is not linked. A linked account is still listed when
                ' its name equals the searched text.
                usuarioAD = listUsuariosVinculadosUAU.Where(Function(i) i = deResult.Properties("sAMAccountName")(0).ToString()).FirstOrDefault
                If usuarioAD Is Nothing OrElse String.IsNullOrEmpty(usuarioAD) OrElse usuario = usuarioAD Then
                    If configOu = 1 Then
                        ' Only the first OU= part of the distinguished name is compared. For
                        ' CN=user1,OU=Vendas,OU=Sede,DC=x the value is vendas, after ToLower and
                        ' Substring(3) drop the OU= prefix. A name with no OU part never passes.
                        Dim pattern As String = "OU=([^,]+)"

                        Dim matches As System.Text.RegularExpressions.MatchCollection = System.Text.RegularExpressions.Regex.Matches(deResult.Properties("distinguishedName")(0).ToString(), pattern)
                        Dim strOU As String = String.Empty

                        If matches.Count > 0 Then
                            strOU = matches(0).ToString().ToLower.Substring(3)

                            If ouUsuario = strOU Then
                                rsUsuariosAD.AddNew()
                                rsUsuariosAD.Fields("Nome").Value = deResult.Properties("cn")(0).ToString()
                                rsUsuariosAD.Fields("Usuario").Value = deResult.Properties("sAMAccountName")(0).ToString()

                                ' An account with no mail attribute gets an empty Email, because
                                ' indexing a missing property would fail.
                                If deResult.Properties.Contains("mail") Then
                                    rsUsuariosAD.Fields("Email").Value = deResult.Properties("mail")(0).ToString()
                                Else
                                    rsUsuariosAD.Fields("Email").Value = String.Empty
                                End If

                                rsUsuariosAD.Update()
                            End If

                        End If
                    Else
                        rsUsuariosAD.AddNew()
                        rsUsuariosAD.Fields("Nome").Value = deResult.Properties("cn")(0).ToString()
                        rsUsuariosAD.Fields("Usuario").Value = deResult.Properties("sAMAccountName")(0).ToString()

                        If deResult.Properties.Contains("mail") Then
                            rsUsuariosAD.Fields("Email").Value = deResult.Properties("mail")(0).ToString()
                        Else
                            rsUsuariosAD.Fields("Email").Value = String.Empty
                        End If

                        rsUsuariosAD.Update()
                    End If
                End If
            Next
            End Using
            RegistrarLogEventos.GravarAtencaoWindows("Fim - For Each", "Sistema UAU")

            ' The cursor is moved back to the first row, so the caller reads from the start; an
            ' empty recordset is returned at EOF.
            If rsUsuariosAD.EOF = False Then
                RegistrarLogEventos.GravarAtencaoWindows("Primeiro Usuário - rsUsuariosAD.MoveFirst", "Sistema UAU")
                rsUsuariosAD.MoveFirst()
            End If

            Return rsUsuariosAD
        Catch ex As ArgumentException
            Throw
        Catch ex As Exception
            Throw New ExceptionValidacaoUAU("Verifique o cadastro do usuário no AD do Windows, tente recriar o usuário." & vbCrLf & _
                                            "Mensagem técnica: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Funçăo para consulta usuários do sistema existentes no AD
    ''' Retornar: Nome do usário, AD, Email (Observação não virá Login do usuário)
    ''' </summary>
    ''' <param name="dominio">Domínio</param>
    ''' <param name="usuario">Usuário</param>
    ''' <returns>ADODB.Recordet</returns>
    ''' <remarks></remarks>
    Public Function ConsultaUsuariosAD(dominio As String, usuario As String, Optional ByRef mensagem As String = "") As ADODB.Recordset
        ' Turns the directory results into a server-side recordset. Each row becomes a SELECT of
        ' quoted literals, the rows are joined by UNION ALL, and the whole is run through
        ' SqlClientEntity. When ListarUsuariosAD raises ArgumentException, its text goes to
        ' mensagem and Nothing is returned.
        Dim rsUsuarios As ADODB.Recordset = New ADODB.Recordset
        Dim sql As New System.Text.StringBuilder
        Dim sql2 As Talledex.UAU.DAL.SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity
        Dim objConfigUAU As New GerConfiguracoesUAU
        ' FiltrarUsuarioOU is read from the ConfigGlobalCloud settings with -1 as the default.
        ' Only the value 1 turns on OU filtering in ListarUsuariosAD.
        Dim ConfigfiltrarOu As Integer = objConfigUAU.ConsultarConfigGerais("ConfigGlobalCloud", "FiltrarUsuarioOU", "-1")

        Try
            Try
                rsUsuarios = ListarUsuariosAD(dominio, usuario, ConfigfiltrarOu)
            Catch ex As ArgumentException
                mensagem = ex.Message()
                Return Nothing
            End Try


            If rsUsuarios.EOF = False Then
                While rsUsuarios.EOF = False

                    ' Quotes are doubled in each value, so a name such as O'Neil stays inside its
                    ' literal. The & "" turns a NULL field into an empty string first.
                    sql.AppendLine(String.Format("SELECT '{0}' AS Usuario, '{1}' AS Nome, '{2}' AS Email ",
                    (rsUsuarios.Fields("Usuario").Value & "").Replace("'", "''"),
                    (rsUsuarios.Fields("Nome").Value & "").Replace("'", "''"),
                    (rsUsuarios.Fields("Email").Value & "").Replace("'", "''")))

                    ' UNION ALL follows every row but the last, found by comparing Bookmark with
                    ' RecordCount. With bookmarks 1, 2 and 3, only the third row adds none.
                    If rsUsuarios.Bookmark <> rsUsuarios.RecordCount Then
                        sql.AppendLine("UNION ALL ")
                    End If
                    rsUsuarios.MoveNext()
                End While
            Else
                ' With no rows, a SELECT that returns nothing keeps the outer query valid.
                sql.Append("SELECT '' AS UsuarioAD, '' AS nome, '' AS Email WHERE 1 = 0")
            End If

            ' The union is wrapped as one derived table, so a single SELECT * returns every row.
            Return sql2.LoadSqlRecordset("SELECT * FROM (" + sql.ToString + ") AS usuarios ", , ADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True without any directory search when OU filtering is off. Otherwise it is True
    ''' only when ListarUsuariosAD, filtered by the calling user's OU, lists an account whose name
    ''' equals usuario ignoring case.
    ''' </summary>
    Public Function VerificaUsuarioEstaOU(dominio As String, usuario As String) As Boolean
        Dim objGerConfigUAU As New GerConfiguracoesUAU
        Dim rs As ADODB.Recordset

        Dim ConfigfiltrarOu As Integer = objGerConfigUAU.ConsultarConfigGerais("ConfigGlobalCloud", "FiltrarUsuarioOU", "-1")

        If ConfigfiltrarOu = 1 Then

            rs = ListarUsuariosAD(dominio, usuario, ConfigfiltrarOu)

            If rs.EOF = False Then
                rs.MoveFirst()
                While rs.EOF = False
                    ' Lower-casing both sides makes the test ignore case. It requires the whole
                    ' name to match, since the search itself also returns partial matches.
                    If rs.Fields("Usuario").Value.ToString.ToLower = usuario.ToLower Then
                        Return True
                    Else
                        rs.MoveNext()
                    End If
                End While
            End If

            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Finds the account by sAMAccountName in the domain and returns the name of its first OU as
    ''' stored. It returns an empty string when the account or an OU part is missing;
    ''' ListarUsuariosAD lower-cases the value.
    ''' </summary>
    Public Function ObterOUUsuarioAD(dominio As String, usuario As String) As String

        Try
            Using contexto As New System.DirectoryServices.AccountManagement.PrincipalContext(System.DirectoryServices.AccountManagement.ContextType.Domain, dominio)
            Using userPrincipal As System.DirectoryServices.AccountManagement.UserPrincipal = System.DirectoryServices.AccountManagement.UserPrincipal.FindByIdentity(contexto, System.DirectoryServices.AccountManagement.IdentityType.SamAccountName, usuario)

            If userPrincipal IsNot Nothing Then
                Dim distinguishedName As String = DirectCast(userPrincipal.GetUnderlyingObject(), DirectoryServices.DirectoryEntry).Properties("distinguishedName").Value.ToString()

                Dim pattern As String = "OU=([^,]+)"

                Dim matches As System.Text.RegularExpressions.MatchCollection = System.Text.RegularExpressions.Regex.Matches(distinguishedName, pattern)

                If matches.Count > 0 Then
                    ' Substring(3) drops the OU= prefix of the first match, so OU=Vendas gives
                    ' Vendas.
                    Return matches(0).ToString().Substring(3)
                End If
            End If
            End Using
            End Using
        Catch ex As Exception
            Throw ex
        End Try

        Return String.Empty
    End Function

    ''' <summary>
    ''' Sucesso is True when the domain holds a person account with exactly this sAMAccountName, and
    ''' the found name, trimmed, is added as text. Any exception other than NullReferenceException
    ''' comes back as Sucesso False, the same answer as an account that does not exist.
    ''' </summary>
    Public Function ExisteUsuarioAD(dominio As String, usuario As String) As ResultadoExecucao
        Dim objRetorno As New ResultadoExecucao
        Dim searchResult As System.DirectoryServices.SearchResult

        Try
            ' *** Bind to the users container. *** 
            Dim searchRoot As New System.DirectoryServices.DirectoryEntry("LDAP://" & dominio)
            ' Backslash, asterisk and parentheses are written as LDAP hex escapes so they match
            ' literally instead of acting as filter syntax. The backslash is replaced first, so
            ' the backslashes added by the later escapes are not escaped again.
            Dim usuarioFiltro As String = Trim(usuario).Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29")

            ' *** Create a DirectorySearcher. *** 
            Dim deSrch As New System.DirectoryServices.DirectorySearcher(searchRoot, "(&(objectClass=user)(objectCategory=person)(sAMAccountName=" + usuarioFiltro + "))")

            ' *** Add search properties. *** 
            deSrch.PropertiesToLoad.Add("cn")
            deSrch.PropertiesToLoad.Add("sAMAccountName")
            deSrch.Sort.PropertyName = "sAMAccountName"

            searchResult = deSrch.FindOne()
            objRetorno.Sucesso = Not searchResult Is Nothing
            If objRetorno.Sucesso Then
                objRetorno.AddTexto(Trim(searchResult.Properties("sAMAccountName")(0).ToString()))
            End If

            Return objRetorno
        Catch ex As Exception
            If ex.GetType Is GetType(NullReferenceException) Then Throw

            objRetorno.Sucesso = False
            Return objRetorno
        End Try
    End Function

    Public Function ConsultaUsuariosUAUNaoVinculadosAD() As Usuarios
        Try
            Dim objGBT As New Usuarios

            ' Returns every user with UsuarioAD_usr set, whatever their status.
            objGBT.Where.UsuarioAD_usr.Operator = WhereParameter.Operand.IsNotNull
            objGBT.Query.Load(WhereParameter.Conj.AND_)

            Return objGBT

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarUsuarioPorLoginAD(LoginUsuarioAD As String) As Usuarios
        Dim objUsuario As Usuarios

        Try
            objUsuario = New Usuarios

            ' Exact match on UsuarioAD_usr. If several users share one directory name, all of them
            ' come back.
            objUsuario.Where.UsuarioAD_usr.Value = LoginUsuarioAD
            objUsuario.Query.Load(WhereParameter.Conj.AND_)

            Return objUsuario
        Catch ex As Exception
            Throw ex
        Finally
            If Not objUsuario Is Nothing Then
                objUsuario = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' An empty or missing directory login clears the link to NULL. Otherwise the account must
    ''' exist in the domain, checked through ExisteUsuarioAD, before it is stored. The value stored
    ''' is LoginUsuarioAD as given, not the trimmed name ExisteUsuarioAD found.
    ''' </summary>
    Public Function GravarUsuarioAD(LoginUsuario As String, LoginUsuarioAD As String, Dominio As String) As ResultadoExecucao
        Dim objUsuario As New Usuarios
        Dim sql As New StringBuilder
        Dim objResultado As New ResultadoExecucao
        Dim listAtributos As New ListDictionary

        Try
            listAtributos.Add(Usuarios.Parameters.Login_usr, If(LoginUsuario, String.Empty))

            If String.IsNullOrEmpty(LoginUsuarioAD) Then

                sql.Append("UPDATE " & objUsuario.QuerySource & " ")
                sql.Append("SET UsuarioAD_usr = NULL ")
                sql.Append("WHERE Login_usr = " & Usuarios.Parameters.Login_usr.Name)

                objUsuario.ExecuteSql(sql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
                objResultado.Sucesso = True
            Else
                ' On refusal, ExisteUsuarioAD's result gets this message added, so the caller sees
                ' Sucesso False with an explanation.
                objResultado = ExisteUsuarioAD(Dominio, LoginUsuarioAD)
                If objResultado.Sucesso Then

                    listAtributos.Add(Usuarios.Parameters.UsuarioAD_usr, LoginUsuarioAD)

                    sql.Append("UPDATE " & objUsuario.QuerySource & " ")
                    sql.Append("SET UsuarioAD_usr = " & Usuarios.Parameters.UsuarioAD_usr.Name & " ")
                    sql.Append("WHERE Login_usr = " & Usuarios.Parameters.Login_usr.Name)

                    objUsuario.ExecuteSql(sql.ToString, listAtributos, ADODB.CommandTypeEnum.adCmdText)
                    objResultado.Sucesso = True
                Else
                    objResultado.AddMensagem("Não foi possível gravar as alterações de usuário. O login informado não exite neste domínio.")
                    objResultado.Sucesso = False
                End If
            End If
            Return objResultado
        Catch ex As Exception
            Throw ex
        Finally
            If Not objUsuario Is Nothing Then
                objUsuario = Nothing
            End If

            If Not sql Is Nothing Then
                sql = Nothing
            End If
        End Try
    End Function

    Public Function ConsultarEmailUsuariosAtivos() As Usuarios
        Dim usrMgr As Talledex.UAU.Repositorio.Usuarios

        Try
            usrMgr = New Talledex.UAU.Repositorio.Usuarios

            With usrMgr
                .Query.AddResultColumn(Repositorio.Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(Repositorio.Usuarios.ColumnNames.Nome_usr)
                .Query.AddResultColumn(Repositorio.Usuarios.ColumnNames.Email_usr)

                .Where.Status_usr.Value = GerUsuarios.EnumStatusUsuario.Ativo
                ' Email_usr's operator and value are set twice, and the second pair, Not_Equal to
                ' an empty string, replaces the first. A NULL email also fails a <> comparison in
                ' SQL, so rows without an address are left out as well.
                .Where.Email_usr.Operator = WhereParameter.Operand.Not_Equal
                .Where.Email_usr.Value = DBNull.Value
                .Where.Email_usr.Operator = WhereParameter.Operand.Not_Equal
                .Where.Email_usr.Value = String.Empty

                .Query.AddOrderBy(Repositorio.Usuarios.ColumnNames.Nome_usr, DAL.WhereParameter.Dir.ASC)
                .Query.Load(WhereParameter.Conj.AND_)
            End With

            Return usrMgr
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Holds no resources. It only marks the instance as disposed, and the test of disposedValue
    ''' guards an empty block.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    ' Esse código é adicionado por Visual Basic para implementar o modelo de descarte correto.
    ' Não altere esse código. Coloque o código de limpeza em Dispose(disposing As Boolean) acima.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza em Dispose(disposing As Boolean) acima.
        Dispose(True)
        ' SuppressFinalize tells the runtime not to run a finalizer for this instance; the class
        ' declares none.
        GC.SuppressFinalize(Me)
    End Sub

#Region " IDisposable Support "


    ''' <summary>
    ''' Set by Dispose(Boolean) and read only there.
    ''' </summary>
    Private disposedValue As Boolean = False ' Para detectar chamadas redundantes

#End Region 'IDisposable Support

End Class
