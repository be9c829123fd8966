' Manages e-mail sending configuration for COM callers: corporate sender accounts, which users may
' send from them, SMTP server records, the lookup of senders available to a login, and e-mail
' templates, including the purchase-order follow-up body. Most lookups open a repository in a
' Using block, set result columns, joins and filters, load it, and return its DefaultView
' recordset; the rest build SQL text and run it through LoadSqlRecordset. Save methods look the
' key up first and then insert or alter, stamping a date. Delete methods refuse while dependent
' rows exist and explain why in a ResultadoExecucao. The only instance state is the encryption
' service, created the first time an account is saved.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Injector

''' <summary>
''' ComClass exposes the public members of this class to COM clients, so renaming them or changing
''' their parameters changes what those clients bind to.
''' </summary>
<ComClass()> _
Public Class GerConfiguracaoEmail
   ''' <summary>
   ''' Inteface de criptografia
   ''' </summary>
   Private criptografia As Interfaces.Infra.Criptografia.IUAUCriptografia

#Region "ContasEmails"

   ''' <summary>
   ''' Loads the single account whose primary key is the sender address. An empty recordset means
   ''' the account does not exist, which is how GravarContaCorporativa and
   ''' GravarPermissaoUsuarioContaCorporativa decide between insert, alter or refusal.
   ''' </summary>
   Public Function ConsultarContaCorporativaPorChave(EmailRemetente As String) As UAUADODB.Recordset
      Try
         Using EmailCorporativo As Repositorio.EmailCorporativo = New EmailCorporativo()
            EmailCorporativo.LoadByPrimaryKey(EmailRemetente)
            Return EmailCorporativo.DefaultView
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Lists the corporate accounts a login may send from. The user's permission rows are
   ''' inner-joined to EmailCorporativo by sender address, so a permission pointing at a missing
   ''' account row produces nothing, and only account columns are returned.
   ''' </summary>
   Public Function ConsultarContaCorporativaPorUsuario(login_usr As String) As UAUADODB.Recordset
      Try
         Using UsrPermEmail As Repositorio.UsrPermEmailCorporativo = New UsrPermEmailCorporativo()
            ' Distinct collapses rows that are identical in the selected account columns, so each
            ' account appears once in the result.
            UsrPermEmail.Query.Distinct = True
            UsrPermEmail.Query.AddResultColumn("DataAlt_EmailCorp")
            UsrPermEmail.Query.AddResultColumn("EmailRemetente_EmailCorp")
            UsrPermEmail.Query.AddResultColumn("NomeRemetente_EmailCorp")
            UsrPermEmail.Query.AddResultColumn("SenhaSMTP_EmailCorp")
            UsrPermEmail.Query.AddResultColumn("ServidorSMTP_EmailCorp")
            UsrPermEmail.Query.AddResultColumn("UsrAlt_EmailCorp")
            UsrPermEmail.Query.AddResultColumn("UsuarioSMTP_EmailCorp")

            UsrPermEmail.Joins.Add("EmailCorporativo", JoinParameter.enumJoinType.InnerJoin)
            ' The join condition is EmailRemetente_upec = EmailRemetente_EmailCorp; the account
            ' table supplies every selected column.
            UsrPermEmail.Joins("EmailCorporativo").EmailRemetente_upec.JoinColumn = "EmailRemetente_EmailCorp"

            ' Only rows whose Usr_upec equals the given login are kept; an unknown login yields an
            ' empty recordset rather than an error.
            UsrPermEmail.Where.Usr_upec.Value = login_usr

            UsrPermEmail.Query.Load()
            Return UsrPermEmail.DefaultView
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Returns TipoEmail_cpe of the first template row for the empresa, or -1 when the empresa has
   ''' none. The query has no ORDER BY, so when several templates exist for the empresa, the
   ''' database decides which one supplies the type.
   ''' </summary>
   Public Function ConsultarTipoDeEmail(empresa As Integer) As Integer
      Dim CorpoDeEmail As New Repositorio.ConfigPadraoEmail
      Dim tipoDeEmail As Integer
      Dim sql As String
      Dim rst As New UAUADODB.Recordset

      ' The integer is written inside quotes; for example, empresa 3 gives Empresa_cpe ='3'.
      sql = String.Format("Select * From ConfigPadraoEmail where  Empresa_cpe ='{0}'", empresa)

      rst = CorpoDeEmail.LoadSqlRecordset(sql)

      If Not rst.EOF Then
         tipoDeEmail = rst.Fields("TipoEmail_cpe").Value
      Else
         tipoDeEmail = -1
      End If
      Return tipoDeEmail
   End Function

   Public Function ConsultarTodasContasCorporativas() As UAUADODB.Recordset
      Try
         Using EmailCorporativo As Repositorio.EmailCorporativo = New EmailCorporativo()
            ' Only accounts whose send type is exactly this literal match. Accounts with an OAuth2
            ' send type are listed by ConsultarTodasContasOAuth instead.
            EmailCorporativo.Where.TipoEnvio_EmailCorp.Value = "SMTP Padrão"

            EmailCorporativo.Query.Load()
            Return EmailCorporativo.DefaultView
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Returns every account whose send type is one of the three OAuth2 values. The first value goes
   ''' through the typed Where field, and the other two are appended as OR conditions on the same
   ''' column.
   ''' </summary>
   Public Function ConsultarTodasContasOAuth() As UAUADODB.Recordset
      Try
         Using EmailCorporativo As Repositorio.EmailCorporativo = New EmailCorporativo()
            EmailCorporativo.Where.TipoEnvio_EmailCorp.Value = "Oauth2 Gmail"
            EmailCorporativo.Query.AddWhereParemeter(WhereParameter.Conj.OR_, "TipoEnvio_EmailCorp", Data.SqlDbType.VarChar, WhereParameter.Operand.Igual, "Oauth2 Office")
            EmailCorporativo.Query.AddWhereParemeter(WhereParameter.Conj.OR_, "TipoEnvio_EmailCorp", Data.SqlDbType.VarChar, WhereParameter.Operand.Igual, "Oauth2 Sendgrid")

            EmailCorporativo.Query.Load()
            Return EmailCorporativo.DefaultView
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Filters accounts by sender address and returns the TipoEnvio_EmailCorp property of the
   ''' repository after loading.
   ''' </summary>
   Public Function ConsultarTipoEnvio(email As String) As String
      Try
         Using EmailCorporativo As Repositorio.EmailCorporativo = New EmailCorporativo()
            EmailCorporativo.Where.EmailRemetente_EmailCorp.Value = email
            EmailCorporativo.Query.Load()
            Return EmailCorporativo.TipoEnvio_EmailCorp
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Private helper used only by GravarContaCorporativa, which has already set the change date and
   ''' encrypted the password before calling it.
   ''' </summary>
   Private Sub InserirContaCorporativa(emailCorporativo As EmailCorporativoInfo)
      Try
         Using repEmailCorporativo As Repositorio.EmailCorporativo = New Repositorio.EmailCorporativo()
            repEmailCorporativo.Insert(emailCorporativo)
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Alter counterpart of the insert helper, reached only from the existing-account branch of
   ''' GravarContaCorporativa.
   ''' </summary>
   Private Sub AlterarContaCorporativa(emailCorporativo As EmailCorporativoInfo)
      Try
         Using repEmailCorporativo As Repositorio.EmailCorporativo = New Repositorio.EmailCorporativo()
            repEmailCorporativo.Alter(emailCorporativo)
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Deletes an account only when nothing depends on it. Permission rows are checked first; if any
   ''' exist, their logins are listed in the message, Sucesso stays False and the template check is
   ''' skipped. Otherwise, templates that name the account as sender are checked the same way. The
   ''' row is deleted and Sucesso set to True only when both checks find nothing.
   ''' </summary>
   Public Function ExcluirContaCorporativaPorChave(EmailRemetente As String) As ResultadoExecucao
      Dim resultado As New ResultadoExecucao
      resultado.Sucesso = False
      Dim erroMsg As Boolean = False

      Try
         Using UsrPermEmailCorporativo As Repositorio.UsrPermEmailCorporativo = New UsrPermEmailCorporativo()
            UsrPermEmailCorporativo.Where.EmailRemetente_upec.Value = EmailRemetente
            UsrPermEmailCorporativo.Query.Load()
            If UsrPermEmailCorporativo.DefaultView.RecordCount > 0 Then
               Dim strUsers As String = ""
               While Not UsrPermEmailCorporativo.DefaultView.EOF
                  ' Builds the list with a trailing separator; for example, users u1 and u2 give
                  ' "u1; u2; ".
                  strUsers = strUsers & UsrPermEmailCorporativo.DefaultView.Fields("Usr_upec").Value & "; "
                  UsrPermEmailCorporativo.DefaultView.MoveNext()
               End While
               resultado.AddMensagem("Não é possível excluir o email corporativo '" & EmailRemetente & "'!" & Chr(13) & Chr(10) & "  Relacionado ao(s) usuário(s): " & strUsers)
               erroMsg = True
            End If
         End Using

         ' Runs only when no permission blocked the delete, so the result carries at most one
         ' refusal message.
         If Not erroMsg Then
            Using ConfiguracaoPadraoEmail As Repositorio.ConfigPadraoEmail = New Repositorio.ConfigPadraoEmail()
               ConfiguracaoPadraoEmail.Where.EmailRemetenteCorp_cpe.Value = EmailRemetente
               ConfiguracaoPadraoEmail.Query.Load()
               If ConfiguracaoPadraoEmail.DefaultView.RecordCount > 0 Then
                  Dim strPadrao As String = ""
                  While Not ConfiguracaoPadraoEmail.DefaultView.EOF
                     ' Each template is listed as its number, a dash and its description, followed
                     ' by a line break; for example, "4 - Descr; " then CR LF.
                     strPadrao = strPadrao & ConfiguracaoPadraoEmail.DefaultView.Fields("Num_cpe").Value & " - " & ConfiguracaoPadraoEmail.DefaultView.Fields("Descr_cpe").Value & "; " & Chr(13) & Chr(10)
                     ConfiguracaoPadraoEmail.DefaultView.MoveNext()
                  End While
                  resultado.AddMensagem("Não é possível excluir o email corporativo '" & EmailRemetente & "'!" & Chr(13) & Chr(10) & "Relacionado ao(s) padrão(s) de e-mail: " & Chr(13) & Chr(10) & strPadrao)
                  erroMsg = True
               End If
            End Using
         End If

         If Not erroMsg Then
            Using EmailCorporativo As Repositorio.EmailCorporativo = New EmailCorporativo()
               EmailCorporativo.Delete(EmailRemetente)
               resultado.AddMensagem("E-mail corporativo '" & EmailRemetente & "' excluido com sucesso!")
               resultado.Sucesso = True
            End Using
         End If

         Return resultado
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Saves an account as an insert or an alter, depending on whether the sender address already
   ''' exists. Before either write, the password on the passed object is replaced by its encrypted
   ''' form, so the caller supplies the plain password. DataAlt_EmailCorp is set to the current time
   ''' on both paths.
   ''' </summary>
   Public Function GravarContaCorporativa(emailCorporativo As EmailCorporativoInfo) As ResultadoExecucao
      Dim resultado As New ResultadoExecucao
      resultado.Sucesso = False

      Try
         ' The service is created once per instance and reused; it must exist before the password
         ' is encrypted below.
         If (criptografia Is Nothing) Then
            criptografia = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Interfaces.Infra.Criptografia.IUAUCriptografia)
         End If

         ' Only the RecordCount of this lookup is used, to choose the branch below.
         Dim emailcorp = ConsultarContaCorporativaPorChave(emailCorporativo.EmailRemetente_EmailCorp)
         emailCorporativo.DataAlt_EmailCorp = DateTime.Now
         emailCorporativo.SenhaSMTP_EmailCorp = criptografia.AlgorithmDes.CriptografaSenhaSMTP(emailCorporativo.SenhaSMTP_EmailCorp)

         ' No row for the key means insert, and any existing row means alter; both branches report
         ' success.
         If emailcorp.RecordCount <= 0 Then
            InserirContaCorporativa(emailCorporativo)
            resultado.AddMensagem("Conta de e-mail corporativa cadastrada com sucesso!")
            resultado.Sucesso = True
         Else
            AlterarContaCorporativa(emailCorporativo)
            resultado.AddMensagem("Conta de e-mail corporativa alterada com sucesso!")
            resultado.Sucesso = True
         End If

         Return resultado
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Splits a comma-separated list of sender addresses and runs the single-account delete for each
   ''' one, gathering each outcome's message into one result. Empty entries are skipped; for
   ''' example, "a@x,b@y," gives three pieces but only two deletes. Sucesso of the combined result
   ''' is not set here, so callers read the messages for each account's outcome.
   ''' </summary>
   Public Function ExcluirVariasContasCorporativas(variosEmailRemetente_EmailCorp As String) As ResultadoExecucao
      Dim resultado As New ResultadoExecucao

      Try
         Dim array As String() = Split(variosEmailRemetente_EmailCorp, ",")
         For Each value As String In array
            If Trim(value) <> "" Then
               resultado.AddMensagem(ExcluirContaCorporativaPorChave(value).Mensagem)
            End If
         Next
         Return resultado
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Returns the loaded repository itself rather than its recordset. It holds the account
   ''' credentials plus the port and SSL flag from the SMTP server record. Because the join is an
   ''' inner join, an account whose server name has no ConfiguracaoEmail row comes back empty.
   ''' </summary>
   Public Function ConsultarInformacoesContaCorporativaPorChave(EmailRemetente As String) As Repositorio.EmailCorporativo
      Try
         Using EmailCorporativo As Repositorio.EmailCorporativo = New EmailCorporativo()
            EmailCorporativo.Query.AddResultColumn("PortaSMTP_ConfEm")
            EmailCorporativo.Query.AddResultColumn("SenhaSMTP_EmailCorp")
            EmailCorporativo.Query.AddResultColumn("ServidorSMTP_EmailCorp")
            EmailCorporativo.Query.AddResultColumn("UsarSSL_confEm")
            EmailCorporativo.Query.AddResultColumn("UsuarioSMTP_EmailCorp")
            EmailCorporativo.Query.AddResultColumn("EmailRemetente_EmailCorp")
            EmailCorporativo.Query.AddResultColumn("NomeRemetente_EmailCorp")
            EmailCorporativo.Query.AddResultColumn("TipoEnvio_EmailCorp")

            EmailCorporativo.Joins.Add("ConfiguracaoEmail", JoinParameter.enumJoinType.InnerJoin)
            ' Matches the account's ServidorSMTP_EmailCorp to the server key ServidorSmtp_ConfEm;
            ' this is what brings in PortaSMTP_ConfEm and UsarSSL_confEm.
            EmailCorporativo.Joins("ConfiguracaoEmail").ServidorSMTP_EmailCorp.JoinColumn = "ServidorSmtp_ConfEm"

            EmailCorporativo.Where.EmailRemetente_EmailCorp.Value = EmailRemetente
            EmailCorporativo.Query.Load()

            Return EmailCorporativo
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

#End Region

#Region "PermissaoContaEmail"

   ''' <summary>
   ''' Looks up a permission by its two-part key, sender address and login. An empty recordset means
   ''' the user has no permission on that account.
   ''' </summary>
   Public Function ConsultarPermissaoUsuarioContaCorporativaPorChave(EmailRemetente As String, Usr As String) As UAUADODB.Recordset
      Try
         Using UsrPermEmail As Repositorio.UsrPermEmailCorporativo = New UsrPermEmailCorporativo()
            UsrPermEmail.LoadByPrimaryKey(EmailRemetente, Usr)
            Return UsrPermEmail.DefaultView
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Lists each user holding at least one corporate-account permission, with login and name. The
   ''' inner join removes users without permissions, and Distinct keeps one row per user even when
   ''' the user holds several accounts.
   ''' </summary>
   Public Function ConsultarUsuariosVinculadosAContaCorporativa() As UAUADODB.Recordset
      Try
         Using Usuarios As Repositorio.Usuarios = New Usuarios()
            Usuarios.Query.Distinct = True
            Usuarios.Query.AddResultColumn("Usr_upec")
            Usuarios.Query.AddResultColumn("Nome_usr")

            Usuarios.Joins.Add("UsrPermEmailCorporativo", JoinParameter.enumJoinType.InnerJoin)
            Usuarios.Joins("UsrPermEmailCorporativo").Login_usr.JoinColumn = "Usr_upec"

            Usuarios.Query.Load()
            Return Usuarios.DefaultView
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Returns the permission rows of one account with the user's name added from the joined
   ''' Usuarios table. Permissions whose login has no Usuarios row are dropped by the inner join.
   ''' </summary>
   Public Function ConsultarPermissaoUsuarioContaCorporativaPorEmailRemetente(emailRemetente As String) As UAUADODB.Recordset
      Try
         Using UsrPermEmail As Repositorio.UsrPermEmailCorporativo = New UsrPermEmailCorporativo()
            UsrPermEmail.Query.AddResultExpression("Usuarios.Nome_usr")
            UsrPermEmail.Joins.Add("Usuarios", JoinParameter.enumJoinType.InnerJoin)
            UsrPermEmail.Joins("Usuarios").Usr_upec.JoinColumn = "Login_usr"

            UsrPermEmail.Where.EmailRemetente_upec.Value = emailRemetente
            UsrPermEmail.Query.Load()
            Return UsrPermEmail.DefaultView
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Public, so callers can write a permission directly, skipping the account-exists check done in
   ''' GravarPermissaoUsuarioContaCorporativa.
   ''' </summary>
   Public Sub InserirPermissaoUsuarioContaCorporativa(usrPermEmailCorporativo As UsrPermEmailCorporativoInfo)
      Try
         Using repUsrPermEmail As Repositorio.UsrPermEmailCorporativo = New Repositorio.UsrPermEmailCorporativo()
            repUsrPermEmail.Insert(usrPermEmailCorporativo)
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Alters a permission directly, with the same lack of checks as the insert above.
   ''' </summary>
   Public Sub AlterarPermissaoUsuarioContaCorporativa(usrPermEmailCorporativo As UsrPermEmailCorporativoInfo)
      Try
         Using repUsrPermEmail As Repositorio.UsrPermEmailCorporativo = New Repositorio.UsrPermEmailCorporativo()
            repUsrPermEmail.Alter(usrPermEmailCorporativo)
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Deletes the permission by its two-part key with no dependency check. The returned result
   ''' carries no message, and Sucesso is not set here.
   ''' </summary>
   Public Function ExcluirPermissaoUsuarioContaCorporativaPorChave(EmailRemetente As String, Usr As String) As ResultadoExecucao
      Dim resultado As New ResultadoExecucao
      Try
         Using UsrPermEmailCorporativo As Repositorio.UsrPermEmailCorporativo = New UsrPermEmailCorporativo()
            UsrPermEmailCorporativo.Delete(EmailRemetente, Usr)
         End Using
         Return resultado
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Saves one permission only if its account exists; otherwise a message asks for the account to
   ''' be saved first, and Sucesso stays False. DataCad_upec is set to the current time on both
   ''' insert and alter, so an alteration also overwrites that date.
   ''' </summary>
   Public Function GravarPermissaoUsuarioContaCorporativa(usrPermEmailCorporativoInfo As UsrPermEmailCorporativoInfo) As ResultadoExecucao
      Dim resultado As New ResultadoExecucao
      resultado.Sucesso = False

      Try
         If ConsultarContaCorporativaPorChave(usrPermEmailCorporativoInfo.EmailRemetente_upec).RecordCount > 0 Then
            Dim UsrPerm = ConsultarPermissaoUsuarioContaCorporativaPorChave(usrPermEmailCorporativoInfo.EmailRemetente_upec, usrPermEmailCorporativoInfo.Usr_upec)

            usrPermEmailCorporativoInfo.DataCad_upec = DateTime.Now

            If UsrPerm.RecordCount <= 0 Then
               InserirPermissaoUsuarioContaCorporativa(usrPermEmailCorporativoInfo)
               resultado.AddMensagem("Permissão de usuário gravado com sucesso!")
               resultado.Sucesso = True
            Else
               AlterarPermissaoUsuarioContaCorporativa(usrPermEmailCorporativoInfo)
               resultado.AddMensagem("Permissão de usuário alterado com sucesso!")
               resultado.Sucesso = True
            End If
         Else
            resultado.AddMensagem("Grave a conta corporativa antes de adicionar usuários")
         End If
         Return resultado
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Grants one account to several users given as comma-separated logins, after removing single
   ''' quotes; for example, "'u1','u2'" becomes "u1,u2". One info object is refilled on each pass,
   ''' and the result is replaced each time, so only the last user's outcome is returned. An empty
   ''' list still yields one entry: an empty login.
   ''' </summary>
   Public Function GravarPermissaoVariosUsuariosContasCorporativas(usuariosPerm As String, emailRemetente As String, usuarioCadastro As String) As ResultadoExecucao
      Dim resultado As New ResultadoExecucao
      Dim usrPermEmailCorporativoInfo As New UsrPermEmailCorporativoInfo
      resultado.Sucesso = False
      usuariosPerm = usuariosPerm.Replace("'", "")

      Try
         Dim users As String() = usuariosPerm.Split(",")
         For Each user As String In users
            usrPermEmailCorporativoInfo.EmailRemetente_upec = emailRemetente
            usrPermEmailCorporativoInfo.DataCad_upec = DateTime.Now
            usrPermEmailCorporativoInfo.UsrCad_upec = usuarioCadastro
            usrPermEmailCorporativoInfo.Usr_upec = user
            resultado = GravarPermissaoUsuarioContaCorporativa(usrPermEmailCorporativoInfo)
         Next
         Return resultado
      Catch ex As Exception
         Throw
      End Try
   End Function

#End Region

#Region "ConfiguracaoEmail"

   ''' <summary>
   ''' Returns every SMTP server record, with no filter.
   ''' </summary>
   Public Function ConsultarTodosServidoresSmtp() As UAUADODB.Recordset
      Try
         Using ServidorSmtp As Repositorio.ConfiguracaoEmail = New ConfiguracaoEmail()

            ServidorSmtp.LoadAll()
            Return ServidorSmtp.DefaultView
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Loads a server record by its key, the server name; the recordset is empty when the server
   ''' does not exist.
   ''' </summary>
   Public Function ConsultarServidorSmtpPorChave(ServidorSmtp_ConfEm As String) As UAUADODB.Recordset
      Try
         Using ServidorSmtp As Repositorio.ConfiguracaoEmail = New ConfiguracaoEmail()
            ServidorSmtp.LoadByPrimaryKey(ServidorSmtp_ConfEm)
            Return ServidorSmtp.DefaultView
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Function

   Private Sub InserirServidorSmtp(info As ConfiguracaoEmailInfo)
      Try
         Using ServidorSmtp As Repositorio.ConfiguracaoEmail = New ConfiguracaoEmail()
            ServidorSmtp.Insert(info)
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Sub

   Private Sub AlterarServidorSmtp(info As ConfiguracaoEmailInfo)
      Try
         Using ServidorSmtp As Repositorio.ConfiguracaoEmail = New ConfiguracaoEmail()
            ServidorSmtp.Alter(info)
         End Using
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Saves a server as an insert or an alter, depending on whether its name exists. DataAlt_ConfEm
   ''' is stamped with the current time before either write.
   ''' </summary>
   Public Function GravarServidorSmtp(info As ConfiguracaoEmailInfo) As ResultadoExecucao
      Dim resultado As New ResultadoExecucao
      resultado.Sucesso = False
      Try
         Dim servidorSmtpRst As UAUADODB.Recordset = ConsultarServidorSmtpPorChave(info.ServidorSmtp_ConfEm)

         info.DataAlt_ConfEm = DateTime.Now

         ' No row for the name means insert, and any row means alter; both branches set Sucesso to
         ' True and add their own message.
         If servidorSmtpRst.RecordCount <= 0 Then
            InserirServidorSmtp(info)
            resultado.Sucesso = True
            resultado.AddMensagem("Servidor SMTP gravado com Sucesso!")
         Else
            AlterarServidorSmtp(info)
            resultado.Sucesso = True
            resultado.AddMensagem("Servidor SMTP alterado com Sucesso!")
         End If

         If Not resultado.Sucesso Then
            resultado.AddMensagem("Servidor SMTP não gravado!")
         End If

         Return resultado
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Deletes a server only when no personal user e-mail and no corporate account uses it. Unlike
   ''' the account delete, both checks always run, so one call can report both. For example, a
   ''' server used by user u1 and account a@x gets the refusal with "u1; ", then the
   ''' corporate-account line listing "a@x; ".
   ''' </summary>
   Public Function ExcluirServidorSmtp(ServidorSmtp_ConfEm As String) As ResultadoExecucao
      Dim resultado As New ResultadoExecucao
      Dim erroMsg As Boolean = False
      resultado.Sucesso = False

      Try
         Using UsuarioEmail As Repositorio.UsuarioEmail = New UsuarioEmail()
            UsuarioEmail.Where.ServidorSmtp_UsrEmail.Value = ServidorSmtp_ConfEm
            UsuarioEmail.Query.Load()
            If UsuarioEmail.DefaultView.RecordCount > 0 Then
               Dim strUsers As String = ""
               While Not UsuarioEmail.DefaultView.EOF
                  strUsers = strUsers & UsuarioEmail.DefaultView.Fields("Usr_UsrEmail").Value & "; "
                  UsuarioEmail.DefaultView.MoveNext()
               End While
               resultado.AddMensagem("Não é possível excluir o servidor Smtp '" & ServidorSmtp_ConfEm & "'!" & Chr(13) & Chr(10) & "  Relacionado ao(s) usuário(s): " & strUsers)
               erroMsg = True
            End If
         End Using

         Using EmailCorporativo As Repositorio.EmailCorporativo = New EmailCorporativo()
            EmailCorporativo.Where.ServidorSMTP_EmailCorp.Value = ServidorSmtp_ConfEm
            EmailCorporativo.Query.Load()
            If EmailCorporativo.DefaultView.RecordCount > 0 Then
               Dim strPadrao As String = ""
               While Not EmailCorporativo.DefaultView.EOF
                  strPadrao = strPadrao & EmailCorporativo.DefaultView.Fields("EmailRemetente_EmailCorp").Value & "; "
                  EmailCorporativo.DefaultView.MoveNext()
               End While
               ' Adds the refusal header only when the user check did not already add it, since
               ' that message already begins with the header.
               If Not erroMsg Then
                  resultado.AddMensagem("Não é possível excluir o servidor Smtp '" & ServidorSmtp_ConfEm & "'!")
               End If
               resultado.AddMensagem("  Relacionado ao(s) Email(s) Corporativo(s): " & strPadrao)
               erroMsg = True
            End If
         End Using

         ' Any dependency found above leaves Sucesso False and keeps the record.
         If Not erroMsg Then
            Using ServidorSmtp As Repositorio.ConfiguracaoEmail = New ConfiguracaoEmail()
               ServidorSmtp.Delete(ServidorSmtp_ConfEm)
               resultado.AddMensagem("Servidor Smtp " & ServidorSmtp_ConfEm & " excluido com sucesso!")
               resultado.Sucesso = True
            End Using
         End If

         Return resultado
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Uses the same splitting rule as ExcluirVariasContasCorporativas: blank entries are skipped,
   ''' and only the message of each single delete is gathered.
   ''' </summary>
   Public Function ExcluirVariosServidoresSmtp(variosServidorSmtp_ConfEm As String) As ResultadoExecucao
      Dim resultado As New ResultadoExecucao
      Try
         Dim array As String() = Split(variosServidorSmtp_ConfEm, ",")
         For Each value As String In array
            If Trim(value) <> "" Then
               resultado.AddMensagem(ExcluirServidorSmtp(value).Mensagem)
            End If
         Next
         Return resultado
      Catch ex As Exception
         Throw
      End Try
   End Function

#End Region

#Region "Remetente"

   ''' <summary>
   ''' Lists the sender addresses a login may use, each with its SMTP server and a source label. A
   ''' derived table unions personal addresses from UsuarioEmail, labelled "0 - Usuario", with
   ''' corporate accounts the user has permission for, labelled "1 - Corporativa". When
   ''' numeroPadraoEmail is positive, that template's sender account is added as "2 - Padrão de
   ''' e-mail". DISTINCT and UNION both remove duplicate rows.
   ''' </summary>
   Public Function ConsultarRemetente(loginUsuario As String, Optional emailRemetente As String = "", Optional TipoEmailRemetente As String = "", Optional numeroPadraoEmail As Integer = 0) As UAUADODB.Recordset
      Dim rst As UAUADODB.Recordset
      Dim strSql As String
      Dim rep As New EmailCorporativo()
      Try
         strSql = " SELECT distinct * " &
                  " FROM (" &
                  "     SELECT ue.ServidorSmtp_UsrEmail  AS ServidorSmtp, " &
                  "       ue.Remetente_UsrEmail   AS EmailRemetente, " &
                  "       '0 - Usuario'                         AS TipoConta, " &
                  "       ue.Usr_UsrEmail AS UsrEmail " &
                  "    FROM   UsuarioEmail                 ue " &
                  "    Union " &
                  "    SELECT ec.ServidorSMTP_EmailCorp AS ServidorSmtp, " &
                  "       ec.EmailRemetente_EmailCorp AS EmailRemetente, " &
                  "       '1 - Corporativa' AS TipoConta, " &
                  "       upec.Usr_upec AS UsrEmail " &
                  "    FROM   UsrPermEmailCorporativo upec " &
                  "        INNER JOIN EmailCorporativo ec " &
                  "            ON  ec.EmailRemetente_EmailCorp = upec.EmailRemetente_upec "
         ' The template branch has no user column of its own, so it stamps the requested login as
         ' UsrEmail; otherwise the outer user filter would drop these rows. The template number is
         ' an integer appended directly; for example, 5 gives AND cpe.Num_cpe = 5.
         If numeroPadraoEmail > 0 Then
            strSql = strSql &
                        " Union " &
                        " SELECT ec.ServidorSMTP_EmailCorp AS ServidorSmtp, " &
                        "        ec.EmailRemetente_EmailCorp AS EmailRemetente, " &
                        "        '2 - Padrão de e-mail' AS TipoConta, " &
                        "        '" & Replace(loginUsuario, "'", "''") & "' AS UsrEmail " &
                        "  FROM   ConfigPadraoEmail cpe " &
                        "    INNER JOIN EmailCorporativo ec " &
                        "       ON  ec.EmailRemetente_EmailCorp = cpe.EmailRemetenteCorp_cpe " &
                        "       AND cpe.Num_cpe = " & numeroPadraoEmail
         End If
         ' Text values are embedded with each single quote doubled, so a login such as ab'c
         ' appears as 'ab''c' in the SQL.
         strSql = strSql &
                      " ) AS Emails " &
                      " WHERE UsrEmail = '" & Replace(loginUsuario, "'", "''") & "'"
         ' A blank optional argument adds no condition, so a call with only the login returns
         ' every source for that login.
         If Trim(emailRemetente) <> "" Then
            strSql = strSql &
                        "     AND EmailRemetente = '" & Replace(emailRemetente, "'", "''") & "'"
         End If
         ' TipoEmailRemetente must match one of the labels exactly, including the digit and the
         ' dash, as in "1 - Corporativa".
         If Trim(TipoEmailRemetente) <> "" Then
            strSql = strSql &
                        "     AND TipoConta = '" & Replace(TipoEmailRemetente, "'", "''") & "'"
         End If
         ' Each label starts with its digit, so descending order puts template senders first, then
         ' corporate accounts, then personal addresses.
         strSql = strSql & " ORDER BY Emails.TipoConta DESC "

         rst = rep.LoadSqlRecordset(strSql)
         Return rst
      Catch ex As Exception
         Throw
      End Try
   End Function

#End Region

#Region "PadraoEmail"
   ''' <summary>
   ''' Consulta os padrões de e-mail de acordo com a configuração setada na tela de configurações 
   ''' </summary>
   ''' <param name="tipoEmail">Tipo de padrão de e-mail a ser consultado</param>
   ''' <param name="empresa">Empresa que está sendo utilizada no sistema</param>
   ''' <param name="obra">Obra que está sendo utilizada no sistema</param>
   ''' <returns>ID do padrão cadastrado</returns>
   Public Function ConsultarPadraoEmail(tipoEmail As Integer, empresa As String, obra As String) As Integer

      ' Returns the number of the best-matching template of a type, or 0 when none matches. With
      ' an empty empresa or obra, only templates without an empresa are searched. Otherwise, since
      ' AND binds tighter than OR, the condition reads (type and empresa and obra) or (no empresa
      ' and type); this is why the type is repeated in the OR part.
      Dim Padrao As New Repositorio.ConfigPadraoEmail
      Dim rst As New DAL.UAUrecordset
      Dim strSql As String

      Try
         strSql = " SELECT Num_cpe, " & _
                  "                   Descr_cpe, " & _
                                       "                   CASE " &
                                       "                            WHEN Principal_cpe = 1 THEN 'Sim' " &
                                       "                           ELSE 'Não' " &
                                       "                             END AS Principal, " &
                                       "                           Empresa_cpe, " &
                                       "                           Obra_cpe, " & _
                  "                   AssuntoPadrao_cpe, " & _
                  "                   CorpoEmailPadrao_cpe " & _
                  "                   FROM   ConfigPadraoEmail " & _
                  "                   WHERE  TipoEmail_cpe = " & tipoEmail & ""
         ' VB's Or evaluates both tests, and either value being empty forces the search for
         ' templates without an empresa. In the other branch, empresa must be numeric text,
         ' because CInt throws on anything else.
         If empresa = "" Or obra = "" Then
            strSql = strSql & " AND Empresa_cpe Is Null "
         Else
            strSql = strSql & " AND Empresa_cpe =  " & CInt(empresa) & "               AND Obra_cpe = '" & Replace(obra, "'", "''") & "'                    Or (Empresa_cpe Is Null And TipoEmail_cpe = " & tipoEmail & ") "
         End If

         ' SQL Server sorts NULL lowest, so Obra_cpe DESC puts templates with an obra before those
         ' without one. Ties go to the principal template, then to the most recently registered.
         strSql = strSql & "	ORDER BY                                                " & _
                           "		   Obra_cpe          DESC,                          " & _
                           "		   Principal_cpe     DESC,                          " & _
                           "		   DataCad_cpe       DESC                           "

         rst = Padrao.LoadSqlRecordset(strSql)

         ' Retorno a consulta que sera utilizada posteriormente 
         If Not rst.EOF Then
            Return rst.Fields("Num_cpe").Value
         Else
            Return 0
         End If

      Catch ex As Exception
         Throw
      End Try

   End Function
   ''' <summary>
   ''' Retorna os padrões de e-mail de acordo com os parâmetros informados
   ''' </summary>
   ''' <param name="tipoEmail">Tipo de padrão de e-mail a ser consultado</param>
   ''' <param name="empresa">Empresa que está sendo utilizada no sistema</param>
   ''' <param name="obra">Obra que está sendo utilizada no sistema</param>
   Public Function BuscarPadraoEmail(tipoEmail As Integer, empresa As String, obra As String) As UAUADODB.Recordset

      ' Uses the same filter and ordering as ConsultarPadraoEmail, but returns every matching row
      ' with more columns: raw Principal_cpe, the copy addresses and the sender account. The
      ' caller can then pick from them or list them.
      Dim Padrao As New Repositorio.ConfigPadraoEmail
      Dim rst As New DAL.UAUrecordset
      Dim strSql As String

      Try
         strSql = " SELECT Num_cpe, " & _
                  "                   Descr_cpe, " & _
                                       "                   CASE " &
                                       "                            WHEN Principal_cpe = 1 THEN 'Sim' " &
                                       "                           ELSE 'Não' " &
                                       "                             END AS Principal, Principal_cpe, " &
                                       "                           Empresa_cpe, " &
                                       "                           EmailCco_cpe, " &
                                       "                           EmailCc_cpe, " &
                                       "                           EmailRemetenteCorp_cpe, " &
                                       "                           Obra_cpe, " & _
                  "                   AssuntoPadrao_cpe, " & _
                  "                   CorpoEmailPadrao_cpe " & _
                  "                   FROM   ConfigPadraoEmail " & _
                  "                   WHERE  TipoEmail_cpe = " & tipoEmail & ""
         If empresa = "" Or obra = "" Then
            strSql = strSql & " AND Empresa_cpe Is Null "
         Else
            strSql = strSql & " AND Empresa_cpe =  " & CInt(empresa) & "               AND Obra_cpe = '" & Replace(obra, "'", "''") & "'                    Or (Empresa_cpe Is Null And TipoEmail_cpe = " & tipoEmail & ") "
         End If

         strSql = strSql & "	ORDER BY                                                " & _
                           "		   Obra_cpe          DESC,                          " & _
                           "		   Principal_cpe     DESC,                          " & _
                           "		   DataCad_cpe       DESC                           "

         rst = Padrao.LoadSqlRecordset(strSql)

         ' Retorno a consulta que sera utilizada posteriormente 
         Return rst

      Catch ex As Exception
         Throw
      End Try

   End Function
   
  ''' <summary>
  ''' Returns templates of a type for an empresa and obra, preferring those bound to the given
  ''' sender account. The empresa and obra conditions are wrapped in parentheses, so the type and
  ''' sender filters apply both to matching templates and to templates without an empresa. empresa
  ''' must be numeric text: unlike the two methods above, this one has no empty-value branch, and
  ''' CInt throws on empty or non-numeric text.
  ''' </summary>
  Public function BuscarPadraoEmailPorTipoRemetente(tipoEmail as Integer, empresa as String, obra as String, remetente as String) as UAUADODB.Recordset

    dim Padrao as New Repositorio.ConfigPadraoEmail
    Dim rst As New DAL.UAUrecordset
    Dim strSql as String

    Try
      strSql = "SELECT * " & vbCrLf & _
               "FROM ConfigPadraoEmail " & vbCrLf & _
               "WHERE  TipoEmail_cpe = " & tipoEmail & vbCrLf
      if remetente <> "" Then
         strsql = strsql & " AND EmailRemetenteCorp_cpe = '" & Replace(remetente, "'", "''") & "' " & vbCrLf
      End If
      strsql = strsql & " AND ( Empresa_cpe = " & CInt(empresa) & vbCrLf
      ' Se for padrão de nota não tem obra
      If tipoEmail <> 7 Then
         strsql = strsql & " AND Obra_cpe = '" & Replace(Obra, "'", "''") & "'" & vbCrLf
      End If
            strsql = strsql & "  Or (Empresa_cpe Is Null And TipoEmail_cpe = " & tipoEmail & ")) " & vbCrLf

      ' Same ranking as the methods above: templates with an obra first, then the principal one,
      ' then the newest.
      strsql = strsql & " ORDER BY  Obra_cpe DESC,Principal_cpe DESC, DataCad_cpe DESC" & vbCrLf

      rst = Padrao.LoadSqlRecordset(strSql)

      ' When a sender was given and nothing matched, the query is rerun with the sender condition
      ' changed to IS NULL, falling back to templates not tied to any sender.
      If remetente <> "" AndAlso rst.EOF Then
         ' The search text must be exactly the fragment appended above, trailing space included.
         ' If one is changed without the other, Replace finds nothing, and the retry repeats the
         ' same query.
         strsql = strsql.Replace(" AND EmailRemetenteCorp_cpe = '" & Replace(remetente, "'", "''") & "' ", " AND EmailRemetenteCorp_cpe IS NULL ")
         rst = Padrao.LoadSqlRecordset(strSql)
      End If

      Return rst

    Catch ex As Exception
      Throw
    End Try
  End Function

#End Region

  ''' <summary>
  ''' Retorna uma lista com os emails das pessoas e usuários ativos
  ''' </summary>
  ''' <returns>List(Of EmailDestinatario)</returns>
  Public Function ConsultarEmailDestinatarios() As List(Of EmailDestinatario)
      ' Builds a recipient list of active users followed by active persons. Each entry is tagged
      ' "Usuários" or "Pessoas" and uses the login or the person code as its identifier. A source
      ' that comes back as Nothing is skipped, and each source is read from its current row to
      ' EOF.
      Dim resultado As New List(Of EmailDestinatario)
      Dim email As EmailDestinatario
      Dim gerUsuarios As New GerUsuarios
      Dim gerPessoas As New GerPessoas
      Try

          Dim rstUsuarios As Repositorio.Usuarios

          Dim rstPessoas As Repositorio.Pessoas

          rstUsuarios = gerUsuarios.ConsultarEmailUsuariosAtivos()
          rstPessoas = gerPessoas.ConsultarEmailPessoasAtivas()

          If Not IsNothing(rstUsuarios) Then
              While Not rstUsuarios.DefaultView.EOF
                  email = New EmailDestinatario
                  email.tipo = "Usuários"
                  email.nome = rstUsuarios.DefaultView.Fields("Nome_usr").Value
                  email.email = rstUsuarios.DefaultView.Fields("Email_usr").Value
                  email.identificador = rstUsuarios.DefaultView.Fields("Login_usr").Value
                  resultado.Add(email)
                  rstUsuarios.DefaultView.MoveNext()
              End While
          End If
          If Not IsNothing(rstPessoas) Then
              While Not rstPessoas.DefaultView.EOF
                  email = New EmailDestinatario
                  email.tipo = "Pessoas"
                  email.nome = rstPessoas.DefaultView.Fields("Nome_pes").Value
                  email.email = rstPessoas.DefaultView.Fields("Email_pes").Value
                  email.identificador = rstPessoas.DefaultView.Fields("Cod_pes").Value
                  resultado.Add(email)
                  rstPessoas.DefaultView.MoveNext()
              End While
          End If

          Return resultado

      Catch ex As Exception
          Throw
      End Try
  End Function

    ''' <summary>
    ''' Montar a mensagem que será exibida na tela de configurações para a construção do corpo do e-mail.
    ''' </summary>
    ''' <returns>String</returns>
    Public Function MontarMensagemConfirmacao() As String
        ' Produces the default follow-up body shown on the settings screen. It holds the three
        ' placeholders [horas], [linkAceite] and [linkRecusa], which VerificaCorpoDeEmailFollowUP
        ' requires and MontarTextoCorpoEmailOCFollowUP later replaces with real values.
        Try
            Dim corpoEmail As StringBuilder
            corpoEmail = New StringBuilder()
            Dim horas As String = "[horas]"
            Dim linkAceite As String = "[linkAceite]"
            Dim linkRecusa As String = "[linkRecusa]"

            corpoEmail.AppendLine(String.Format("Prazo para confirmação: {0} horas após o recebimento deste e-mail.", horas)).ToString()
            corpoEmail.AppendLine("<P><SPAN <STRONG>Para aceitar a ordem de compra, </STRONG> " & vbCrLf &
                                             "<A style=""BOX-SIZING: border-box; CURSOR: pointer; TEXT-DECORATION: underline; COLOR: """ & "href=""" & linkAceite & """> " & vbCrLf &
                                             "<STRONG>clique aqui.</STRONG></A></SPAN></P>").ToString()
            corpoEmail.AppendLine("<P><SPAN <STRONG>Ou para recusar a ordem de compra, </STRONG> " & vbCrLf &
                                             "<A style=""BOX-SIZING: border-box; CURSOR: pointer; TEXT-DECORATION: underline; COLOR: """ & "href=""" & linkRecusa & """> " & vbCrLf &
                                             "<STRONG>clique aqui.</STRONG></A></SPAN></P>").ToString()

            Return corpoEmail.ToString

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Cria o corpo de e-mail para a ordem de compra enviada pela rotina de follow UP de compra
    ''' </summary>
    ''' <returns>String</returns>
    Public Function MontarTextoCorpoEmailOCFollowUP(empresa As Integer, obra As String, numeroOC As Integer, corpoEmailFollowUP As String) As String

        ' Fills the follow-up body for one purchase order, replacing the deadline and the accept
        ' and refuse links. Both links come from the same configuration key. When that key is
        ' empty, the links are built from the API base URL plus a webhook path ending in a token
        ' from ConverterNumeroOCBase64, one for accepting and one for refusing.
        Dim horas As String
        Dim linkAceite As String
        Dim linkRecusa As String
        Dim enderecoURLApiCliente As String
        Dim gerOrdemServico As New GerOrdemCompra
        Dim geraConfiguracoesUAU As New GerConfiguracoesUAU

        Try

            ' The setting holds days, and the product is kept as text; for example, 2 becomes
            ' "48", and an unset value falls back to "0", giving 0 hours.
            horas = geraConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WDiasConfirmarRecebimento", "0") * 24
            linkAceite = geraConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WLinkAmbienteConfirmacao", "")
            linkRecusa = geraConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WLinkAmbienteConfirmacao", "")

            enderecoURLApiCliente = RetornaEnderecoURLApiCliente()

            ' When a link is configured, accept and refuse both use that same value with no order
            ' token. Only the built links carry the order and the action.
            If linkAceite = "" Then
                linkAceite = enderecoURLApiCliente & "/api/v1.0/Webhook/ConfirmarRecebimentoOrdemCompra/ORDEM_COMPRA_TOKEN_ACEITE"
                linkRecusa = enderecoURLApiCliente & "/api/v1.0/Webhook/ConfirmarRecebimentoOrdemCompra/ORDEM_COMPRA_TOKEN_RECUSA"
                linkAceite = linkAceite.Replace("ORDEM_COMPRA_TOKEN_ACEITE", gerOrdemServico.ConverterNumeroOCBase64(empresa, obra, numeroOC, enumAcaoConfirmarRecebimentoOrdemCompra.Aceitar))
                linkRecusa = linkRecusa.Replace("ORDEM_COMPRA_TOKEN_RECUSA", gerOrdemServico.ConverterNumeroOCBase64(empresa, obra, numeroOC, enumAcaoConfirmarRecebimentoOrdemCompra.Recusar))
            End If

            If linkAceite <> "" Then

                ' Each placeholder is replaced everywhere it appears in the body.
                corpoEmailFollowUP = corpoEmailFollowUP.Replace("[horas]", horas)
                corpoEmailFollowUP = corpoEmailFollowUP.Replace("[linkAceite]", linkAceite)
                corpoEmailFollowUP = corpoEmailFollowUP.Replace("[linkRecusa]", linkRecusa)

                ' With no deadline, the sentence is removed. The search text is the HTML-entity
                ' form ("confirma&ccedil;&atilde;o"), so only a body holding that exact form loses
                ' the sentence.
                If horas = 0 Then
                    corpoEmailFollowUP = corpoEmailFollowUP.Replace("Prazo para confirma&ccedil;&atilde;o: 0 horas ap&oacute;s o recebimento deste e-mail.", "")
                End If

            End If

            Return corpoEmailFollowUP.ToString

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Método para zerar o texto do corpo do e-mail das ordens de serviço para a rotina de follow UP de compra.
    ''' </summary>
    Public Sub LimparTextoCorpoEmailOCFollowUP()

        ' Clears the body of every template with TipoEmail_cpe 6 whose body still contains the
        ' [horas] placeholder; all other templates are left unchanged.
        Try

            Dim SqlClient As New DAL.SqlClientEntity
            Dim strSql As String

            ' In SQL Server LIKE, an opening bracket starts a character set, so '[[]' matches a
            ' literal '['. The pattern therefore finds the text "[horas]".
            strSql = " UPDATE ConfigPadraoEmail " &
                     " SET CorpoEmailPadrao_cpe = '' " &
                         " WHERE  TipoEmail_cpe = 6 " &
                         " AND CorpoEmailPadrao_cpe like '%[[]horas]%'"

            SqlClient.ExecuteSql(strSql)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
  ''' Método para verificar se existe padrão de e-mail cadastrado para o tipo de e-mail usado na compra do follow up.
  ''' </summary>
  ''' <returns>Classe ResultadoExecucao</returns>
  Public Function VerificaConfigPadraoDeEmailFollowUP(blnExcluirPadrao As Boolean, empresa As Short, obra As String, Optional numCpe As Integer = 0) As ResultadoExecucao

    ' Checks whether a follow-up template (TipoEmail.FollowUPCompra) exists for the empresa or
    ' with no empresa, and for the obra or with no obra. With blnExcluirPadrao, template numCpe is
    ' left out, so the check answers whether another template would remain after deleting it.
    ' Sucesso is True if any row matches; otherwise, Mensagem explains what to do, worded either
    ' for deletion or for enabling the feature.
    Dim resultado As New ResultadoExecucao
    Dim configPadraoEmail As New Repositorio.ConfigPadraoEmail

    Try

      resultado.Sucesso = False

      With configPadraoEmail

        .Where.TipoEmail_cpe.Value = TipoEmail.FollowUPCompra

        If blnExcluirPadrao = True Then
          .Where.Num_cpe.Operator = WhereParameter.Operand.Diferente
          .Where.Num_cpe.Value = numCpe
        End If

        ' Each group adds "AND (column = value OR column IS NULL)", so a template with no empresa
        ' or no obra also satisfies the check.
        .Query.AddConjunction(WhereParameter.Conj.AND_)
        .Query.OpenParenthesis()
        .Query.AddWhereParemeter(WhereParameter.Conj.OR_, "Empresa_cpe", SqlDbType.Int, WhereParameter.Operand.Igual, empresa)
        .Query.AddWhereParemeter(WhereParameter.Conj.OR_, "Empresa_cpe", SqlDbType.Int, WhereParameter.Operand.Isnull, DBNull.Value)
        .Query.CloseParenthesis()

        .Query.AddConjunction(WhereParameter.Conj.AND_)
        .Query.OpenParenthesis()
        .Query.AddWhereParemeter(WhereParameter.Conj.OR_, "Obra_cpe", SqlDbType.VarChar, WhereParameter.Operand.Igual, obra)
        .Query.AddWhereParemeter(WhereParameter.Conj.OR_, "Obra_cpe", SqlDbType.VarChar, WhereParameter.Operand.Isnull, DBNull.Value)
        .Query.CloseParenthesis()

        If blnExcluirPadrao Then
          .Where.Num_cpe.Operator = WhereParameter.Operand.Diferente
          .Where.Num_cpe.Value = numCpe
        End If

        .Query.Load()

      End With

      ' Only whether a row exists matters; the row contents are not read.
      If Not configPadraoEmail.UAURecordset.EOF Then

        resultado.Sucesso = True

      Else

        resultado.Sucesso = False

        resultado.Mensagem = IIf(blnExcluirPadrao, String.Format("Para excluir o padrão de e-mail [{0}] é necessário desabilitar o recurso de follow up de compras nas configurações do sistema ou cadastrar um novo padrão de e-mail do tipo 12 - Follow Up de compra.", numCpe) _
                                                         , "Para habilitar o follow up de compras por obra, é necessário ter cadastrado o padrão de e-mail do tipo 12 - Follow-up de compra. O cadastro é realizado na tela [Padrões de e-mails]")

      End If

      Return resultado

    Catch ex As Exception

      Throw

    End Try

  End Function

  ''' <summary>
  ''' Com base no tipo de e-mail parametrizado, retorna algumas cols da tabela do padrão de e-mail
  ''' </summary>
  ''' <param name="tipoEmail">Tipo de e-mail</param>
  ''' <returns>ConfigPadraoEmail</returns>
  Public Function RetornarPadraoDeEmailPorTipo(tipoEmail As Integer) As ConfigPadraoEmail

    ' Returns the repository loaded with every template of the type. COALESCE turns a missing
    ' empresa into 0 and a missing obra into '', so callers can read those two columns without
    ' handling NULL.
    Dim ConfigPadraoEmail As New Repositorio.ConfigPadraoEmail
    Dim strSql As String

    Try

      strSql = String.Format(" SELECT ConfigPadraoEmail.Num_cpe, ConfigPadraoEmail.AssuntoPadrao_cpe, ConfigPadraoEmail.CorpoEmailPadrao_cpe, ConfigPadraoEmail.UsrAlt_cpe , ConfigPadraoEmail.UsrCad_cpe,
	                             COALESCE(ConfigPadraoEmail.Empresa_cpe,0) as Empresa_cpe ,  COALESCE(ConfigPadraoEmail.Obra_cpe,'') as Obra_cpe ,ConfigPadraoEmail.Principal_cpe, ConfigPadraoEmail.TipoEmail_cpe, 
		                  ConfigPadraoEmail.Descr_cpe, ConfigPadraoEmail.DataCad_cpe, ConfigPadraoEmail.DataAlt_cpe, ConfigPadraoEmail.TipoEmail_cpe,ConfigPadraoEmail.EmailRemetenteCorp_cpe, ConfigPadraoEmail.EmailCco_cpe , ConfigPadraoEmail.EmailCc_cpe
                        FROM ConfigPadraoEmail
                        WHERE ConfigPadraoEmail.TipoEmail_cpe = {0} ", tipoEmail)

      ConfigPadraoEmail.loadDefaultView(strSql)

      Return ConfigPadraoEmail

    Catch ex As Exception

      Throw

    End Try

  End Function

  ''' <summary>
  ''' Faz a verificação se o padrão de e-mail tem as tags corretas do tipo "Follow-up de compra"
  ''' </summary>
  ''' <param name="strCorpoEmail">Corpo de e-mail</param>
  ''' <returns>Classe ResultadoExecucao</returns>
  Public Function VerificaCorpoDeEmailFollowUP(strCorpoEmail As String) As ResultadoExecucao

    ' Succeeds only when the body contains all three placeholders; if any one is missing, Sucesso
    ' is False and the message is set. A body of Nothing throws, because Contains is called on it.
    Dim resultado As New ResultadoExecucao

    Try

      resultado.Sucesso = False

      If strCorpoEmail.Contains("[horas]") AndAlso _
         strCorpoEmail.Contains("[linkAceite]") AndAlso _
         strCorpoEmail.Contains("[linkRecusa]") Then

        resultado.Sucesso = True

      Else

        resultado.Sucesso = False
        resultado.Mensagem = "Para padrão de e-mail do tipo Follow-up de compra o campo [Link de Confirmação] é obrigatório na mensagem."

      End If

      Return resultado

    Catch ex As Exception

      Throw

    End Try

  End Function


  ''' <summary>
  ''' Reads the 'enderecourl' row of IntegracaoConfig and returns its Valor_intc, or "" when the row
  ''' is missing or the value is empty. MontarTextoCorpoEmailOCFollowUP uses this as the base of its
  ''' webhook links, so "" leaves those links starting with "/api".
  ''' </summary>
  Function RetornaEnderecoURLApiCliente() As String
    Dim integracao As New IntegracaoConfig
    Dim rst As New UAUADODB.Recordset
    Dim sql As New StringBuilder

    Try

      sql.Append(" SELECT * FROM IntegracaoConfig")
      sql.Append(" WHERE Configuracao_Intc = 'enderecourl'")

      ' Only the first row is read if several rows share the 'enderecourl' setting.
      rst = integracao.LoadSqlRecordset(sql.ToString)

      If Not rst.EOF Then
        'não cadastrou o endereço da url
        If String.IsNullOrEmpty(rst.Fields("Valor_intc").Value) = True Then
          Return ""
        Else
          Return rst.Fields("Valor_intc").Value
        End If

      Else
        'não cadastrou o endereço da url
        Return ""
      End If

    Catch ex As Exception
      Throw
    End Try

  End Function


  End Class
