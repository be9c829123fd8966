Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ExcluMail
	Inherits SqlClientEntity

#Region "Metodos"

	''' <summary>
	''' Runs before Insert, Alter and AddNew. Throw without an argument rethrows the same
	''' exception and keeps its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objExcluMailInfo As ExcluMailInfo)
		Try
			' na inserção, valida se todos os campos com DEFAULT NULL estão preenchidos pois no uauadodb não existe essa validação quando é utilizado BusinessEntity
			ValidaDadosNotNull(objExcluMailInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal num_mail As Int64)

	End Sub

	''' <summary>
	''' Gathers the name of every missing required column before throwing, so a single exception
	''' lists all of them, for example "To_mail,Ass_mail,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objExcluMailInfo As ExcluMailInfo)
		Dim campos_invalidos As String
		campos_invalidos = ""
		Try
			If objExcluMailInfo.To_mail Is Nothing Then
				campos_invalidos = campos_invalidos & ColumnNames.To_mail & ","
			End If
			If objExcluMailInfo.From_mail Is Nothing Then
				campos_invalidos = campos_invalidos & ColumnNames.From_mail & ","
			End If
			' The send date is the only required date. The read and archive dates may be NULL,
			' and the two status bytes are value types, so they can never be Nothing.
			If objExcluMailInfo.Dthrsend_mail = "#12:00:00 AM#" Then
				campos_invalidos = campos_invalidos & ColumnNames.Dthrsend_mail & ","
			End If
			If objExcluMailInfo.Msg_mail Is Nothing Then
				campos_invalidos = campos_invalidos & ColumnNames.Msg_mail & ","
			End If
			If objExcluMailInfo.Ass_mail Is Nothing Then
				campos_invalidos = campos_invalidos & ColumnNames.Ass_mail & ","
			End If
			' The list keeps its trailing comma when it is passed to the exception.
			If campos_invalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos_invalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Adiciona um registro a tabela ExcluMail
	''' </summary>
	''' <param name="objExcluMailInfo">Info de ExcluMail.</param>
	''' <remarks>Insert na tabela ExcluMail</remarks>
	Public Overloads Sub AddNew(ByVal objExcluMailInfo As ExcluMailInfo)
		Try
			'Antes de fazer o Insert faz as validações do Objeto Recebido				
			Me.ValidaDados(objExcluMailInfo)
			' When rows are already loaded, an existing row with the same key is reused and
			' overwritten. A new row is added only if the key is not found.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objExcluMailInfo)
				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Num_mail is never copied, because the identity value is assigned by the database
			' on insert.
			Me.To_mail = objExcluMailInfo.To_mail
			Me.From_mail = objExcluMailInfo.From_mail
			Me.Dthrsend_mail = objExcluMailInfo.Dthrsend_mail
			' The nullable dates are copied as NULL when the source marks them null. Otherwise
			' the DateTime default would be stored.
			If objExcluMailInfo.IsColumnNull(objExcluMailInfo.ColumnNames.Dthrread_mail) Then
				Me.SetColumnNull(objExcluMailInfo.ColumnNames.Dthrread_mail)
			Else
				Me.Dthrread_mail = objExcluMailInfo.Dthrread_mail
			End If
			Me.Msg_mail = objExcluMailInfo.Msg_mail
			Me.Stsend_mail = objExcluMailInfo.Stsend_mail
			Me.Stread_mail = objExcluMailInfo.Stread_mail
			Me.Ass_mail = objExcluMailInfo.Ass_mail
			If objExcluMailInfo.IsColumnNull(objExcluMailInfo.ColumnNames.Dtharquiv_mail) Then
				Me.SetColumnNull(objExcluMailInfo.ColumnNames.Dtharquiv_mail)
			Else
				Me.Dtharquiv_mail = objExcluMailInfo.Dtharquiv_mail
			End If


		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Insere um novo registro na tabela ExcluMail
	''' </summary>
	''' <param name="objExcluMailInfo">Info de ExcluMail. O Num_mail é obtido do objExcluMailInfo após o Insert.</param>
	''' <remarks>Insert na tabela ExcluMail</remarks>
	Public Function Insert(ByVal objExcluMailInfo As ExcluMailInfo) As Integer
		Try
			ValidaDados(objExcluMailInfo)
			MyBase.Insert(objExcluMailInfo)
			Return objExcluMailInfo.Num_mail
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Altera registro na tabela ExcluMail
	''' </summary>
	''' <param name="objExcluMailInfo">Info de ExcluMail. </param>
	''' <remarks>Update na tabela ExcluMail</remarks>
	Public Sub Alter(ByVal objExcluMailInfo As ExcluMailInfo)
		Try
			'Antes de fazer o Update faz as validações do Objeto Recebido
			ValidaDados(objExcluMailInfo)
			MyBase.Alter(objExcluMailInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object with only the key set. Only Num_mail is needed to delete.
	''' </summary>
	Public Sub Delete(ByVal num_mail As Int64)
		Try
			ValidaDELETE(num_mail)
			Dim deletedExcluMailInfo As New ExcluMailInfo()
			deletedExcluMailInfo.Num_mail = num_mail

			Delete(deletedExcluMailInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes in the database first, then removes the same row from the recordset already
	''' loaded in memory.
	''' </summary>
	Public Sub Delete(ByVal objExcluMailInfo As ExcluMailInfo)
		Dim oExcluMail As New ExcluMail()
		Try
			ValidaDELETE(objExcluMailInfo.Num_mail)
			MyBase.Delete(objExcluMailInfo)
			' The in-memory step is skipped when nothing is loaded.
			If Me.RowCount <> 0 Then
				' The position and filter are saved because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back afterwards.
				Me.ArmazenarPosicaoEFiltro()
				Dim deletedExcluMailInfo As New ExcluMailInfo()

				deletedExcluMailInfo.Num_mail = objExcluMailInfo.Num_mail

				Me.FindByPrimaryKey(deletedExcluMailInfo)

				If (Me.DefaultView.EOF = False) Then
					' Removing the row and accepting the change keeps the deleted row from
					' showing in the loaded data and from being sent again as a pending
					' change.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object, including the key.
	''' </summary>
	Public Function GetInfoData() As ExcluMailInfo

		Dim entity_info As New ExcluMailInfo()

		' EOF or BOF means no current row, so an info object with default values is returned.
		If (Me.DefaultView.EOF = True) OrElse (Me.DefaultView.BOF = True) Then
			'Caso o arquivo ExcluMail esteja vazio
			Return entity_info
		End If

		entity_info.To_mail = Me.To_mail
		entity_info.From_mail = Me.From_mail
		entity_info.Dthrsend_mail = Me.Dthrsend_mail
		' NULL dates are not copied, so the info object keeps its own default value for them.
		If Not Me.IsColumnNull(ColumnNames.Dthrread_mail) Then
			entity_info.Dthrread_mail = Me.Dthrread_mail
		End If
		entity_info.Msg_mail = Me.Msg_mail
		entity_info.Stsend_mail = Me.Stsend_mail
		entity_info.Stread_mail = Me.Stread_mail
		entity_info.Ass_mail = Me.Ass_mail
		If Not Me.IsColumnNull(ColumnNames.Dtharquiv_mail) Then
			entity_info.Dtharquiv_mail = Me.Dtharquiv_mail
		End If
		entity_info.Num_mail = Me.Num_mail

		Return entity_info
	End Function

	Private sk As ExcluMailColumnNames
	''' <summary>
	''' Created on first call and reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ExcluMailColumnNames
		If sk Is Nothing Then
			sk = New ExcluMailColumnNames()
		End If
		Return sk
	End Function

#End Region

End Class
