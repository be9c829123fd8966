Imports System
Imports System.Text
Imports System.Data
Imports System.Runtime.InteropServices

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB


<ComClass()>
Public Class GerMailInterno

	''' <summary>
	''' Valida data e hora para envio de email
	''' </summary>
	''' <param name="dtDataHoraEnvio">Data e hora de envio</param>
	''' <returns>Retorna a data e hora de envio</returns>
	''' <remarks><para>Permite que o envia o email com +1 seg de increment para ser unique no banco</para></remarks>
    Private Function ValidarDataEnvioEmail(ByVal dtDataHoraEnvio As DateTime _
        , ByVal oMailInfo As MailInfo) As DateTime

		Dim objLista As New Mail

		With objLista
			.Query.AddResultExpression("MAX(Dthrsend_mail)", "DataEnvio")
			.Query.AddResultColumn(oMailInfo.ColumnNames.To_mail)
			.Where.To_mail.Value = oMailInfo.To_mail
			.Where.From_mail.Value = oMailInfo.From_mail

			.Query.AddGroupBy(oMailInfo.ColumnNames.To_mail)
			.Query.Load()

			If .RowCount > 0 AndAlso CDate(FormatDateTime(CDate(.DefaultView.Fields("DataEnvio").Value), DateFormat.GeneralDate)) >= CDate(FormatDateTime(dtDataHoraEnvio, DateFormat.GeneralDate)) Then
				dtDataHoraEnvio = CDate(.DefaultView.Fields("DataEnvio").Value)
				Return dtDataHoraEnvio.AddSeconds(+1)
			Else
				Return dtDataHoraEnvio
			End If
		End With

	End Function

    Public Sub InserirMail(ByVal Info As MailInfo)
        Try
            Dim objLista As New Mail
            objLista.Insert(Info)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub InserirMailTemp(ByVal Info As MailTempInfo)
        Try
            Dim cmdText As String
            Dim mtmp As New MailTemp

            cmdText = "INSERT INTO " & mtmp.QuerySource & "(To_mtmp,From_mtmp) " & _
                      "VALUES ('" & Replace(Info.To_mtmp, "'", "''") & "','" & Replace(Info.From_mtmp, "'", "''") & "')"

            mtmp.ExecuteSql(cmdText)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub GerarMailInterno(ByVal strMsg As String, ByVal strDestino As String, ByVal strLogin As String, Optional ByVal strAssunto As String = "")

        GerarMailInterno(strMsg, strDestino, strLogin, DateTime.Now, strAssunto)

    End Sub

	Public Function GravarPadraoEmail(ByVal Info As ConfigPadraoEmailInfo) As ResultadoExecucao
		Dim oModRepo As New ConfigPadraoEmail
		Dim oResultadoExecucao As New ResultadoExecucao

		Try
			oResultadoExecucao.Sucesso = False

			oModRepo = ConsultarPadraoEmailPorChave(Info.Num_Cpe)
			If oModRepo.RowCount > 0 Then

				oModRepo.Alter(Info)
			Else

				oModRepo.Insert(Info)
			End If

			oResultadoExecucao.Sucesso = True

			GravarPadraoEmail = oResultadoExecucao
		Catch ex As Exception
			Throw
		End Try
	End Function

	<ComVisible(False)>
	Public Sub GerarMailInterno(ByVal strMsg As String, ByVal strDestino As String, ByVal strLogin As String, ByVal dtDataHoraEnvio As DateTime, Optional ByVal strAssunto As String = "")

		Dim Info As New MailInfo

		Try
			' Coloca os dados no Info
			With Info
				.To_mail = strDestino
				.From_mail = strLogin
				.SetColumnNull(.ColumnNames.Dthrread_mail)
				.Stsend_mail = 0

				.Stread_mail = 1

				Do While strMsg.IndexOf("|") >= 0
					strMsg = strMsg.Replace("|", " ")
				Loop

				.Msg_mail = strMsg

				If strAssunto.Equals("") Then
					.Ass_mail = "Mensagem Interna do Uau!"
				Else
					.Ass_mail = strAssunto
				End If

				.Dthrsend_mail = ValidarDataEnvioEmail(dtDataHoraEnvio, Info)
			End With

			' inseri o mail com as informações passadas por parametro
			Me.InserirMail(Info)

			Dim InfoMailTemp As New MailTempInfo
			InfoMailTemp.To_mtmp = strDestino
			InfoMailTemp.From_mtmp = strLogin
			Me.InserirMailTemp(InfoMailTemp)

		Catch ex As Exception
			Throw ex
		End Try

	End Sub

	Public Function ValidaEmail(ByVal strEmail As String) As ResultadoExecucao
		Dim strPadraoEmail As String
		Dim strRegex As System.Text.RegularExpressions.Regex
		Dim enderecoEmail() As String
		Dim totalEmailInvalido As String
		Dim indiceValidarEmail As Integer
		Dim objResultadoExecucao As New ResultadoExecucao

		strPadraoEmail = "^([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,24}|[0-9]{1,3})(\]?)$"
		strRegex = New System.Text.RegularExpressions.Regex(strPadraoEmail)
		totalEmailInvalido = String.Empty
		objResultadoExecucao.Sucesso = True

		If Not String.IsNullOrEmpty(strEmail) Then
			strEmail = strEmail.Replace(" ", "")

			If Len(strEmail) > 0 AndAlso Mid(strEmail, Len(strEmail), 1) = ";" Then
				strEmail = Mid(strEmail, 1, Len(strEmail) - 1)
			End If

			enderecoEmail = Split(Trim(strEmail), ";")

			For indiceValidarEmail = 0 To UBound(enderecoEmail)
				If Not strRegex.IsMatch(enderecoEmail(indiceValidarEmail)) Then
					objResultadoExecucao.Sucesso = False
					totalEmailInvalido = enderecoEmail(indiceValidarEmail) & ";" & System.Environment.NewLine &
					totalEmailInvalido
				End If
			Next
		End If

		If Not String.IsNullOrEmpty(totalEmailInvalido) Then
			objResultadoExecucao.Mensagem = totalEmailInvalido
		End If

		ValidaEmail = objResultadoExecucao

	End Function
	Private Sub ArquivarMensagem(ByVal numeroMail As Long)
		Dim infoExcluMail As New ExcluMailInfo

		Try
			Using objMailInfo As New Mail
				objMailInfo.LoadByPrimaryKey(numeroMail)

				If objMailInfo.RowCount > 0 Then
					With infoExcluMail
						.Stread_mail = objMailInfo.Stread_mail

						If objMailInfo.Dthrread_mail <> DateTime.MinValue Then
							.Dthrread_mail = objMailInfo.Dthrread_mail
						End If

						.To_mail = objMailInfo.To_mail
						.From_mail = objMailInfo.From_mail
						.Dthrsend_mail = objMailInfo.Dthrsend_mail
						.Msg_mail = objMailInfo.Msg_mail
						.Stsend_mail = objMailInfo.Stsend_mail
						.Ass_mail = objMailInfo.Ass_mail
					End With

					Using objExcluMail As New ExcluMail
						objExcluMail.Insert(infoExcluMail)
					End Using
				End If
			End Using
		Catch ex As Exception
			Throw
		End Try

	End Sub
	Private Sub ExcluirMensagem(ByVal numeroMail As Long)
		Try
			Using objMailInfo As New Mail
				objMailInfo.Delete(numeroMail)
			End Using
		Catch ex As Exception
			Throw
		End Try

	End Sub
	Private Sub ExcluirMensagemArquivada(ByVal numeroMail As Long)
		Try
			Using objExcluMailInfo As New ExcluMail
				objExcluMailInfo.Delete(numeroMail)
			End Using
		Catch ex As Exception
			Throw
		End Try

	End Sub
	Public Function ExcluirPadraoEmail(ByVal Num_cpe As Integer) As ResultadoExecucao
		Try
			Dim objModRepo As New ConfigPadraoEmail
			Dim oResultadoExecucao As New ResultadoExecucao
			oResultadoExecucao.Sucesso = False
			objModRepo.Delete(Num_cpe)
			oResultadoExecucao.Sucesso = True
			ExcluirPadraoEmail = oResultadoExecucao
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Enum StatusLeituraMensagem
		Lida = 0
		NaoLida = 1
		NaoLidaEApagada = 2
		LidaEApagada = 3
	End Enum

	Public Sub ExcluirMailInterno(
		numeroMail As Object,
		arquivarMendagem As Boolean,
		mensagemEstaArquivada As Boolean,
		mensagemEnviada As Boolean,
		statusMensagem As StatusLeituraMensagem
	)
		Try
			numeroMail = CLng(numeroMail)

			If arquivarMendagem Then
				ArquivarMensagem(CLng(numeroMail))
			End If

			If statusMensagem = StatusLeituraMensagem.NaoLidaEApagada _
				Or statusMensagem = StatusLeituraMensagem.LidaEApagada _
				Or statusMensagem = StatusLeituraMensagem.NaoLida _
			Then
				'excluir invés de atualizar status
				If mensagemEstaArquivada Then
					ExcluirMensagemArquivada(CLng(numeroMail))
					Exit Sub
				Else
					ExcluirMensagem(CLng(numeroMail))
					Exit Sub
				End If
			Else
				If mensagemEstaArquivada Then
					ExcluirMensagemArquivada(CLng(numeroMail))
				Else
					If mensagemEnviada Then
						AtualizarStatusMailInterno(
							numeroMail,
							False,
							StatusLeituraMensagem.Lida,
							1
						)
					Else
						Select Case statusMensagem
							Case StatusLeituraMensagem.Lida
								AtualizarStatusMailInterno(
									numeroMail,
									False,
									StatusLeituraMensagem.LidaEApagada,
									-1
								)
								Exit Sub

							Case StatusLeituraMensagem.NaoLida
								AtualizarStatusMailInterno(
									numeroMail,
									False,
									StatusLeituraMensagem.NaoLidaEApagada,
									-1
								)
								Exit Sub
						End Select
					End If
				End If
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub AtualizarStatusMailInterno(
		numeroMail As Object,
		mensagemArquivada As Boolean,
		Optional novoStatusLeitura As StatusLeituraMensagem = StatusLeituraMensagem.Lida,
		Optional statusEnvioMensagem As Integer = -1
	)
		Dim strSql As String
		Dim strSql2 As String = ""
		Dim lista As New Collections.Specialized.ListDictionary

		Try
			numeroMail = CLng(numeroMail)

			lista.Add(Talledex.UAU.Repositorio._Mail.Parameters.Num_mail, numeroMail)

			lista.Add(Talledex.UAU.Repositorio._Mail.Parameters.Dthrread_mail, DateTime.Now)
			Select Case novoStatusLeitura
				Case StatusLeituraMensagem.Lida
					lista.Add(Talledex.UAU.Repositorio._Mail.Parameters.Stread_mail, StatusLeituraMensagem.Lida)

					strSql2 = " Stread_mail = " & Talledex.UAU.Repositorio._Mail.Parameters.Stread_mail.Name & _
							" , Dthrread_mail = " & Talledex.UAU.Repositorio._Mail.Parameters.Dthrread_mail.Name

				Case StatusLeituraMensagem.LidaEApagada
					lista.Add(Talledex.UAU.Repositorio._Mail.Parameters.Stread_mail, StatusLeituraMensagem.LidaEApagada)

					strSql2 = " Stread_mail = " & Talledex.UAU.Repositorio._Mail.Parameters.Stread_mail.Name

				Case StatusLeituraMensagem.NaoLida
					lista.Add(Talledex.UAU.Repositorio._Mail.Parameters.Stread_mail, StatusLeituraMensagem.NaoLida)

					strSql2 = " Stread_mail = " & Talledex.UAU.Repositorio._Mail.Parameters.Stread_mail.Name

				Case StatusLeituraMensagem.NaoLidaEApagada
					lista.Add(Talledex.UAU.Repositorio._Mail.Parameters.Stread_mail, StatusLeituraMensagem.NaoLidaEApagada)

					strSql2 = " Stread_mail = " & Talledex.UAU.Repositorio._Mail.Parameters.Stread_mail.Name
			End Select

			If statusEnvioMensagem <> -1 Then
				lista.Add(Talledex.UAU.Repositorio._Mail.Parameters.Stsend_mail, statusEnvioMensagem)
				strSql2 = " stsend_mail = " & Talledex.UAU.Repositorio._Mail.Parameters.Stsend_mail.Name
			End If

			If mensagemArquivada Then
				Using exclumail As New ExcluMail
					strSql = " UPDATE ExcluMail SET " & strSql2 & " WHERE Num_mail = " & Talledex.UAU.Repositorio._Mail.Parameters.Num_mail.Name
					exclumail.ExecuteSql(strSql, lista, CommandTypeEnum.adCmdText)
				End Using
			Else
				Using mail As New Mail
					strSql = " UPDATE Mail SET " & strSql2 & " WHERE Num_mail = " & Talledex.UAU.Repositorio._Mail.Parameters.Num_mail.Name
					mail.ExecuteSql(strSql, lista, CommandTypeEnum.adCmdText)
				End Using
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub LimpaMailTemp()
		Dim strSql As String
		Dim mtmp As MailTemp

		Try
			mtmp = New MailTemp

			strSql = ("" & (("DELETE FROM MailTemp FROM MailTemp INNER JOIN Usuarios " _
				 + "   ON MailTemp.To_mtmp = Usuarios.Login_usr WHERE (Usuarios.Status_usr = 1)")))

			mtmp.ExecuteSql(strSql)

			strSql = ("" & (("DELETE FROM MailTemp FROM MailTemp INNER JOIN Usuarios " _
				 + "   ON MailTemp.From_mtmp = Usuarios.Login_usr WHERE (Usuarios.Status_usr = 1)")))

			mtmp.ExecuteSql(strSql)

		Catch ex As Exception
			Throw
		Finally
			If mtmp IsNot Nothing Then
				mtmp.Dispose()
			End If
		End Try
	End Sub
	Public Function ConsultarMensagensEnviadasExcluMail(ByVal usuario As String) As ExcluMail
		Try
			Using objExcluMails As New ExcluMail
				objExcluMails.Where.From_mail.Value = usuario
				objExcluMails.Query.AddOrderBy("Dthrsend_mail", WhereParameter.Dir.ASC)
				objExcluMails.Query.Load()
				Return objExcluMails
			End Using
		Catch ex As Exception
			Throw
		End Try
	End Function
	Public Function ConsultarMensagensRecebidasExcluMail(ByVal usuario As String) As ExcluMail
		Try
			Using objExcluMails As New ExcluMail
				objExcluMails.Where.To_mail.Value = usuario
				objExcluMails.Query.AddOrderBy("Dthrsend_mail", WhereParameter.Dir.ASC)
				objExcluMails.Query.Load()
				Return objExcluMails
			End Using
		Catch ex As Exception
			Throw
		End Try
	End Function
	Public Function ConsultarMensagensRecebidasMail(ByVal usuario As String) As Mail
		Try
			Using objMails As New Mail
				objMails.Where.To_mail.Value = usuario

				objMails.Where.Stread_mail.Operator = WhereParameter.Operand.NotEqual
				objMails.Where.Stread_mail.Value = 2

				Dim parametroStatusLeitura As New WhereParameter("stread_mail", Mail.Parameters.Stread_mail, WhereParameter.Operand.NotEqual)
				parametroStatusLeitura.Value = 3
				parametroStatusLeitura.Conjuction = WhereParameter.Conj.And
				objMails.Query.AddWhereParemeter(parametroStatusLeitura)

				objMails.Query.AddOrderBy("Dthrsend_mail", WhereParameter.Dir.ASC)
				objMails.Query.Load()
				Return objMails
			End Using
		Catch ex As Exception
			Throw
		End Try
	End Function
	Public Function ConsultarPadraoEmailPorChave(ByVal Num_cpe As Integer) As ConfigPadraoEmail
		Dim objModRepoPorChave As New ConfigPadraoEmail
		Try

			objModRepoPorChave.LoadByPrimaryKey(Num_cpe)
			Return objModRepoPorChave
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Function ConsultarLancamentoPadraoEmail(ByVal empresaObra As String) As ConfigPadraoEmail

		Try
			Dim objModRepo As New ConfigPadraoEmail
			Dim jointsql As New System.Text.StringBuilder

			With objModRepo
				.Query.AddResultExpression("ConfigPadraoEmail.*")
				.Query.AddResultColumn("Desc_emp")
				.Query.AddResultColumn("Descr_obr")
				.Joins.Add("Empresas", JoinParameter.enumJoinType.inner_join)
				.Joins("Empresas").Empresa_cpe.JoinColumn = "Codigo_emp"
				.Joins.Add("Obras", JoinParameter.enumJoinType.inner_join)
				.Joins("Obras").Obra_cpe.JoinColumn = "Cod_obr"
				.Joins("Obras").Empresa_cpe.JoinColumn = "Empresa_obr"

				If Not String.IsNullOrEmpty(empresaObra) Then
					jointsql.AppendLine(" WHERE (EXISTS (SELECT * FROM fn_ListEmpObr('" & empresaObra.Replace("'", "''") & "',',') AS EmpresaObra " & vbCrLf &
        "        WHERE EmpresaObra.Empresa = ConfigPadraoEmail.Empresa_cpe " & vbCrLf &
        "               AND EmpresaObra.obra = ConfigPadraoEmail.Obra_cpe)) OR Empresa_cpe IS NULL ")
				Else
					.Where.Empresa_cpe.Operator = WhereParameter.Operand.IsNull
					.Where.Empresa_cpe.Value = empresaObra
				End If

				.loadDefaultView(.Query.GenerateSQL & vbCrLf & jointsql.ToString)


			End With
			Return objModRepo

		Catch ex As Exception
			Throw
		End Try

	End Function
	Public Function ConsultarPadraoEmailPorTipo(ByVal tipoPadrao As Integer, Optional empresa As Integer = -1, Optional obra As String = "") As ConfigPadraoEmail
		Try
			Dim objModRepoPorTipo As New ConfigPadraoEmail
			With objModRepoPorTipo
				.Query.AddResultExpression("ConfigPadraoEmail.*")
				.Where.TipoEmail_cpe.Value = tipoPadrao
				.Where.Principal_cpe.Value = 1
				If empresa <> -1 Then
					.Where.Empresa_cpe.Value = empresa
					.Where.Obra_cpe.Value = obra
				Else
					.Where.Empresa_cpe.Operator = WhereParameter.Operand.IsNull
					.Where.Empresa_cpe.Value = empresa
				End If
				.Query.Load()

			End With
			Return objModRepoPorTipo
		Catch ex As Exception
			Throw
		End Try
	End Function
	Public Function ConsultarMensagensEnviadasMail(ByVal usuario As String) As Mail
		Try
			Using objMails As New Mail
				objMails.Where.From_mail.Value = usuario
				objMails.Where.Stsend_mail.Operator = WhereParameter.Operand.NotEqual
				objMails.Where.Stsend_mail.Value = 1
				objMails.Query.AddOrderBy("Dthrsend_mail", WhereParameter.Dir.ASC)
				objMails.Query.Load()
				Return objMails
			End Using
		Catch ex As Exception
			Throw
		End Try
	End Function

End Class
