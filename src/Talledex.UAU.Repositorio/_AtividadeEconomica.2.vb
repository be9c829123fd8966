' Adds validation and record-level operations to the AtividadeEconomica entity on top of its
' generated base. Insert, Alter and the info-based AddNew first run ValidaDados, which throws
' ExceptionValoresInvalidos naming each required field that is missing. AddNew works as an
' in-memory upsert keyed on Codigo_aec. Delete calls the base delete and then drops the matching
' row from the loaded rows, keeping the caller's filter and position. GetInfoData copies the
' current row back into an info object, and the Try blocks rethrow with a bare Throw so the
' original stack trace is kept.
Partial Public Class _AtividadeEconomica

	Private Sub ValidaDados(objAtividadeEconomicaInfo As AtividadeEconomicaInfo)

		Try
			ValidaDadosNotNull(objAtividadeEconomicaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(Codigo_aec As String)


	End Sub

	''' <summary>
	''' Only the four required fields are checked; Complemento_aec and Anexos_aec may be absent.
	''' </summary>
	Private Sub ValidaDadosNotNull(objAtividadeEconomicaInfo As AtividadeEconomicaInfo)

		' Collects the missing names so a single exception reports all of them rather than only
		' the first.
		Dim strCamposNull As String = ""

		Try

			If objAtividadeEconomicaInfo.Codigo_aec Is Nothing Then strCamposNull &= "Codigo_aec,"
			If objAtividadeEconomicaInfo.Descricao_aec Is Nothing Then strCamposNull &= "Descricao_aec,"
			' A Date cannot be Nothing, so the default midnight value of the Date type is what
			' counts as missing here.
			If objAtividadeEconomicaInfo.DataCad_aec = CDate("#12:00:00 AM#") Then strCamposNull &= "DataCad_aec,"
			If objAtividadeEconomicaInfo.UsrCad_aec Is Nothing Then strCamposNull &= "UsrCad_aec,"

			' The list keeps its trailing comma. With Codigo_aec and UsrCad_aec missing, the
			' second argument is "Codigo_aec,UsrCad_aec,".
			If strCamposNull <> "" Then Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", strCamposNull)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub AddNew(objAtividadeEconomicaInfo As AtividadeEconomicaInfo)

		Try
			ValidaDados(objAtividadeEconomicaInfo)

			' With no rows loaded there is nothing to look up, so a new row is added at once.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objAtividadeEconomicaInfo)
				' EOF after the key lookup means the key is not loaded, so a new row is added.
				' Otherwise the found row stays current and the assignments below overwrite it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Codigo_aec = objAtividadeEconomicaInfo.Codigo_aec
			Me.Descricao_aec = objAtividadeEconomicaInfo.Descricao_aec
			' Optional columns are copied as null when the source has them null, so an old value
			' on a reused row does not survive.
			If objAtividadeEconomicaInfo.IsColumnNull(objAtividadeEconomicaInfo.ColumnNames().Complemento_aec) Then
				Me.SetColumnNull(objAtividadeEconomicaInfo.ColumnNames().Complemento_aec)
			Else
				Me.Complemento_aec = objAtividadeEconomicaInfo.Complemento_aec
			End If
			Me.DataCad_aec = objAtividadeEconomicaInfo.DataCad_aec
			Me.UsrCad_aec = objAtividadeEconomicaInfo.UsrCad_aec
			If objAtividadeEconomicaInfo.IsColumnNull(objAtividadeEconomicaInfo.ColumnNames().Anexos_aec) Then
				Me.SetColumnNull(objAtividadeEconomicaInfo.ColumnNames().Anexos_aec)
			Else
				Me.Anexos_aec = objAtividadeEconomicaInfo.Anexos_aec
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Sub Insert(objAtividadeEconomicaInfo As AtividadeEconomicaInfo)

		Try
			ValidaDados(objAtividadeEconomicaInfo)

			MyBase.Insert(objAtividadeEconomicaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Sub Alter(objAtividadeEconomicaInfo As AtividadeEconomicaInfo)

		Try
			ValidaDados(objAtividadeEconomicaInfo)

			MyBase.Alter(objAtividadeEconomicaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Delete(Codigo_aec As String)

		Try
			ValidaDELETE(Codigo_aec)

			Dim objAtividadeEconomicaInfo As New AtividadeEconomicaInfo
			' Only the key is set; the other overload needs nothing else from the info object.
			objAtividadeEconomicaInfo.Codigo_aec = Codigo_aec

			Me.Delete(objAtividadeEconomicaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Delete(objAtividadeEconomicaInfo As AtividadeEconomicaInfo)

		Dim objAtividadeEconomica As New AtividadeEconomica()

		Try
			ValidaDELETE(objAtividadeEconomicaInfo.Codigo_aec)

			MyBase.Delete(objAtividadeEconomicaInfo)

			' Only loaded rows need syncing; with none loaded, the base delete is the whole job.
			If Me.RowCount <> 0 Then

				'Armazena o filtro atual para restaurar depois
				Me.ArmazenarPosicaoEFiltro()

				Dim objAtividadeEconomicaInfoExiste As New AtividadeEconomicaInfo
				objAtividadeEconomicaInfoExiste.Codigo_aec = objAtividadeEconomicaInfo.Codigo_aec

				' The lookup moves the cursor and can change the view, which is why position and
				' filter are saved before it and restored after it.
				Me.FindByPrimaryKey(objAtividadeEconomicaInfoExiste)

				If Not Me.DefaultView.EOF Then

					' Deleting and accepting only the current record removes the row from the
					' local set without touching the other loaded rows.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

				End If

				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Returns an empty info object when there is no current row, which is when EOF or BOF is
	''' true. Null optional columns are left unset in the result.
	''' </summary>
	Public Function GetInfoData() As AtividadeEconomicaInfo
		Dim objInfo As New AtividadeEconomicaInfo
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objInfo.Codigo_aec = Me.Codigo_aec
			objInfo.Descricao_aec = Me.Descricao_aec
			If Not Me.IsColumnNull("Complemento_aec") Then
				objInfo.Complemento_aec = Me.Complemento_aec
			End If
			objInfo.DataCad_aec = Me.DataCad_aec
			objInfo.UsrCad_aec = Me.UsrCad_aec
			If Not Me.IsColumnNull("Anexos_aec") Then
				objInfo.Anexos_aec = Me.Anexos_aec
			End If

		End If
		Return objInfo

	End Function

End Class
