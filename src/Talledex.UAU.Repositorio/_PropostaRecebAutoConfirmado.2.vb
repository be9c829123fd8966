' Checks and fills PropostaRecebAutoConfirmado rows, moving values between a
' PropostaRecebAutoConfirmadoInfo object and the entity's current row. AddNew, Insert and Alter
' all run ValidaDados first, so an Info lacking TipoPpar_rea, UsrCad_rea or DataGera_rea is
' rejected before any row or command is touched. The two Delete overloads both end in the
' Info-based one, which deletes through the base class and then removes the same key from the rows
' already loaded in memory. GetInfoData runs the other way, copying the current row into a fresh
' Info.
Imports Talledex.UAU.DAL

Partial Public Class _PropostaRecebAutoConfirmado
	Inherits SqlClientEntity

	''' <summary>
	''' Single validation entry point shared by AddNew, Insert and Alter. It runs only the not-null
	''' checks, and any exception they raise reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objPropostaRecebAutoConfirmadoInfo As PropostaRecebAutoConfirmadoInfo)
		Try
			ValidaDadosNotNull(objPropostaRecebAutoConfirmadoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_rea As Int64)
	End Sub

	''' <summary>
	''' Collects the name of every missing required value before throwing, so one exception reports
	''' all of them at once instead of stopping at the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPropostaRecebAutoConfirmadoInfo As PropostaRecebAutoConfirmadoInfo)
		' Holds comma-terminated field names. For example, missing TipoPpar_rea and UsrCad_rea
		' gives "TipoPpar_rea,UsrCad_rea,", and the trailing comma is kept.
		Dim StrTamMin As String = ""
		Try

			If objPropostaRecebAutoConfirmadoInfo.TipoPpar_rea Is Nothing Then
				StrTamMin += "TipoPpar_rea,"
			End If

			' A DateTime can never be Nothing, so an unset DataGera_rea is detected by comparing
			' it with the date that this literal converts to.
			If objPropostaRecebAutoConfirmadoInfo.DataGera_rea = CDate("#12:00:00 AM#") Then
				StrTamMin += "DataGera_rea,"
			End If

			If objPropostaRecebAutoConfirmadoInfo.UsrCad_rea Is Nothing Then
				StrTamMin += "UsrCad_rea,"
			End If

			' Throws only when at least one name was appended. A fully populated Info passes
			' without effect.
			If StrTamMin <> "" Then
				Throw New ExceptionValoresInvalidos("", StrTamMin)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Fills a row of this entity from the Info without touching the database. When rows are
	''' loaded, it first searches them by the Info's primary key: a match is overwritten in place,
	''' and only a miss (EOF) appends a new row. When no rows are loaded, it always appends. Num_rea
	''' itself is never copied, so a new row gets its key only from a later insert.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPropostaRecebAutoConfirmadoInfo As PropostaRecebAutoConfirmadoInfo)
		Try
			ValidaDados(objPropostaRecebAutoConfirmadoInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objPropostaRecebAutoConfirmadoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Banco_rea = objPropostaRecebAutoConfirmadoInfo.Banco_rea

			Me.NumBol_rea = objPropostaRecebAutoConfirmadoInfo.NumBol_rea

			Me.SeuNum_rea = objPropostaRecebAutoConfirmadoInfo.SeuNum_rea

			Me.NumProp_rea = objPropostaRecebAutoConfirmadoInfo.NumProp_rea

			Me.NumParcGerPpar_rea = objPropostaRecebAutoConfirmadoInfo.NumParcGerPpar_rea

			Me.NumParcPpar_rea = objPropostaRecebAutoConfirmadoInfo.NumParcPpar_rea

			Me.TipoPpar_rea = objPropostaRecebAutoConfirmadoInfo.TipoPpar_rea

			Me.Agrupado_rea = objPropostaRecebAutoConfirmadoInfo.Agrupado_rea

			' Columns that may hold NULL get a null in the row when the Info's column is null,
			' instead of the property's default value. The remaining columns are copied as they
			' stand.
			If objPropostaRecebAutoConfirmadoInfo.IsColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().ValorPar_rea) Then
				MyBase.SetColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().ValorPar_rea)
			Else
				Me.ValorPar_rea = objPropostaRecebAutoConfirmadoInfo.ValorPar_rea
			End If

			If objPropostaRecebAutoConfirmadoInfo.IsColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().Status_rea) Then
				MyBase.SetColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().Status_rea)
			Else
				Me.Status_rea = objPropostaRecebAutoConfirmadoInfo.Status_rea
			End If

			Me.ComRea_rea = objPropostaRecebAutoConfirmadoInfo.ComRea_rea

			Me.ValRes_rea = objPropostaRecebAutoConfirmadoInfo.ValRes_rea

			Me.DataGera_rea = objPropostaRecebAutoConfirmadoInfo.DataGera_rea

			Me.NumArq_rea = objPropostaRecebAutoConfirmadoInfo.NumArq_rea

			Me.Antecipado_rea = objPropostaRecebAutoConfirmadoInfo.Antecipado_rea

			Me.StatusCarteira_rea = objPropostaRecebAutoConfirmadoInfo.StatusCarteira_rea

			Me.UsrCad_rea = objPropostaRecebAutoConfirmadoInfo.UsrCad_rea

			If objPropostaRecebAutoConfirmadoInfo.IsColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().UsrAlt_rea) Then
				MyBase.SetColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().UsrAlt_rea)
			Else
				Me.UsrAlt_rea = objPropostaRecebAutoConfirmadoInfo.UsrAlt_rea
			End If

			Me.OcorrenciaExclusao_rea = objPropostaRecebAutoConfirmadoInfo.OcorrenciaExclusao_rea

			If objPropostaRecebAutoConfirmadoInfo.IsColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().DataExclusao_rea) Then
				MyBase.SetColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().DataExclusao_rea)
			Else
				Me.DataExclusao_rea = objPropostaRecebAutoConfirmadoInfo.DataExclusao_rea
			End If

			If objPropostaRecebAutoConfirmadoInfo.IsColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().DataEmis_rea) Then
				MyBase.SetColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().DataEmis_rea)
			Else
				Me.DataEmis_rea = objPropostaRecebAutoConfirmadoInfo.DataEmis_rea
			End If

			If objPropostaRecebAutoConfirmadoInfo.IsColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().ValDesc_rea) Then
				MyBase.SetColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().ValDesc_rea)
			Else
				Me.ValDesc_rea = objPropostaRecebAutoConfirmadoInfo.ValDesc_rea
			End If

			If objPropostaRecebAutoConfirmadoInfo.IsColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().StatusConstrugiro_rea) Then
				MyBase.SetColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().StatusConstrugiro_rea)
			Else
				Me.StatusConstrugiro_rea = objPropostaRecebAutoConfirmadoInfo.StatusConstrugiro_rea
			End If

			Me.ValDescontoCondicional_rea = objPropostaRecebAutoConfirmadoInfo.ValDescontoCondicional_rea

			If objPropostaRecebAutoConfirmadoInfo.IsColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().DataLimiteDescCond_rea) Then
				MyBase.SetColumnNull(objPropostaRecebAutoConfirmadoInfo.ColumnNames().DataLimiteDescCond_rea)
			Else
				Me.DataLimiteDescCond_rea = objPropostaRecebAutoConfirmadoInfo.DataLimiteDescCond_rea
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, passes the Info to the base insert, and returns the Info's Num_rea as read after
	''' that call. CInt throws an OverflowException if that Int64 key is beyond the Int32 range.
	''' </summary>
	Public Overloads Function Insert(ByVal objPropostaRecebAutoConfirmadoInfo As PropostaRecebAutoConfirmadoInfo) As Int32
		Try

			ValidaDados(objPropostaRecebAutoConfirmadoInfo)
			MyBase.Insert(objPropostaRecebAutoConfirmadoInfo)
			Return CInt(objPropostaRecebAutoConfirmadoInfo.Num_rea)
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Applies the same rules as Insert before the base class alters the row, so an Alter cannot
	''' clear TipoPpar_rea, UsrCad_rea or DataGera_rea.
	''' </summary>
	Public Overloads Sub Alter(ByVal objPropostaRecebAutoConfirmadoInfo As PropostaRecebAutoConfirmadoInfo)
		Try

			ValidaDados(objPropostaRecebAutoConfirmadoInfo)
			MyBase.Alter(objPropostaRecebAutoConfirmadoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in an otherwise empty Info and delegates to the Info-based Delete, so both
	''' overloads follow one path.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_rea As Int64)
		Try

			ValidaDELETE(Num_rea)
			Dim objPropostaRecebAutoConfirmadoInfo As PropostaRecebAutoConfirmadoInfo = New PropostaRecebAutoConfirmadoInfo()

			objPropostaRecebAutoConfirmadoInfo.Num_rea = Num_rea

			Me.Delete(objPropostaRecebAutoConfirmadoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then keeps the loaded rows consistent with that: if any rows
	''' are loaded, the row with the same Num_rea is removed from the view and its change accepted.
	''' Only the key is used, which is why a fresh key-only Info drives the search.
	''' </summary>
	Public Overloads Sub Delete(ByVal objPropostaRecebAutoConfirmadoInfo As PropostaRecebAutoConfirmadoInfo)

		Dim objPropostaRecebAutoConfirmado As PropostaRecebAutoConfirmado = New PropostaRecebAutoConfirmado()
		Try
			ValidaDELETE(objPropostaRecebAutoConfirmadoInfo.Num_rea)
			MyBase.Delete(objPropostaRecebAutoConfirmadoInfo)
			If MyBase.RowCount <> 0 Then
				' The search below moves the cursor and may change the filter. Both are saved here
				' and restored afterwards, whether or not a row was found.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objPropostaRecebAutoConfirmadoInfoKEY As PropostaRecebAutoConfirmadoInfo = New PropostaRecebAutoConfirmadoInfo()

				objPropostaRecebAutoConfirmadoInfoKEY.Num_rea = objPropostaRecebAutoConfirmadoInfo.Num_rea
				MyBase.FindByPrimaryKey(objPropostaRecebAutoConfirmadoInfoKEY)

				If Not (Me.DefaultView.EOF()) Then
					' Removes only the current row, the one FindByPrimaryKey positioned on.
					' AcceptChanges then commits that single removal locally.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info object. With no current row, when EOF or BOF is
	''' true, a fresh Info object with default values is returned instead.
	''' </summary>
	Public Function GetInfoData() As PropostaRecebAutoConfirmadoInfo
		Dim objPropostaRecebAutoConfirmadoInfo As New PropostaRecebAutoConfirmadoInfo

		' Either flag true means there is no current row. A cursor past the last row of a
		' non-empty set skips the copy too.
		If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then

			objPropostaRecebAutoConfirmadoInfo.Num_rea = Me.Num_rea

			objPropostaRecebAutoConfirmadoInfo.Banco_rea = Me.Banco_rea

			objPropostaRecebAutoConfirmadoInfo.NumBol_rea = Me.NumBol_rea

			objPropostaRecebAutoConfirmadoInfo.SeuNum_rea = Me.SeuNum_rea

			objPropostaRecebAutoConfirmadoInfo.NumProp_rea = Me.NumProp_rea

			objPropostaRecebAutoConfirmadoInfo.NumParcGerPpar_rea = Me.NumParcGerPpar_rea

			objPropostaRecebAutoConfirmadoInfo.NumParcPpar_rea = Me.NumParcPpar_rea

			objPropostaRecebAutoConfirmadoInfo.TipoPpar_rea = Me.TipoPpar_rea

			objPropostaRecebAutoConfirmadoInfo.Agrupado_rea = Me.Agrupado_rea

			' Nullable columns are copied only when they are not null. A null column leaves the
			' Info property at the default it had when the Info was created.
			If Not MyBase.IsColumnNull("ValorPar_rea") Then
				objPropostaRecebAutoConfirmadoInfo.ValorPar_rea = Me.ValorPar_rea
			End If

			If Not MyBase.IsColumnNull("Status_rea") Then
				objPropostaRecebAutoConfirmadoInfo.Status_rea = Me.Status_rea
			End If

			objPropostaRecebAutoConfirmadoInfo.ComRea_rea = Me.ComRea_rea

			objPropostaRecebAutoConfirmadoInfo.ValRes_rea = Me.ValRes_rea

			objPropostaRecebAutoConfirmadoInfo.DataGera_rea = Me.DataGera_rea

			objPropostaRecebAutoConfirmadoInfo.NumArq_rea = Me.NumArq_rea

			objPropostaRecebAutoConfirmadoInfo.Antecipado_rea = Me.Antecipado_rea

			objPropostaRecebAutoConfirmadoInfo.StatusCarteira_rea = Me.StatusCarteira_rea

			objPropostaRecebAutoConfirmadoInfo.UsrCad_rea = Me.UsrCad_rea

			If Not MyBase.IsColumnNull("UsrAlt_rea") Then
				objPropostaRecebAutoConfirmadoInfo.UsrAlt_rea = Me.UsrAlt_rea
			End If

			objPropostaRecebAutoConfirmadoInfo.OcorrenciaExclusao_rea = Me.OcorrenciaExclusao_rea

			If Not MyBase.IsColumnNull("DataExclusao_rea") Then
				objPropostaRecebAutoConfirmadoInfo.DataExclusao_rea = Me.DataExclusao_rea
			End If

			If Not MyBase.IsColumnNull("DataEmis_rea") Then
				objPropostaRecebAutoConfirmadoInfo.DataEmis_rea = Me.DataEmis_rea
			End If

			If Not MyBase.IsColumnNull("ValDesc_rea") Then
				objPropostaRecebAutoConfirmadoInfo.ValDesc_rea = Me.ValDesc_rea
			End If

			If Not MyBase.IsColumnNull("StatusConstrugiro_rea") Then
				objPropostaRecebAutoConfirmadoInfo.StatusConstrugiro_rea = Me.StatusConstrugiro_rea
			End If

			objPropostaRecebAutoConfirmadoInfo.ValDescontoCondicional_rea = Me.ValDescontoCondicional_rea

			If Not MyBase.IsColumnNull("DataLimiteDescCond_rea") Then
				objPropostaRecebAutoConfirmadoInfo.DataLimiteDescCond_rea = Me.DataLimiteDescCond_rea
			End If

		End If

		Return objPropostaRecebAutoConfirmadoInfo
	End Function

End Class
