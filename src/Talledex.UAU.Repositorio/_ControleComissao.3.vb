' Maps one commission-control record between a `ControleComissaoInfo` object and the current row
' of a recordset inherited from `SqlClientEntity`, and builds the ADO parameters that carry those
' columns to a command. Writes go through `Insert`, `Alter`, `Delete` and `AddNew`, and each of
' them runs the null check in `ValidaDados` first, except `Delete`. `AddNew` edits only the
' in-memory recordset, creating or overwriting a row by primary key. `Delete` removes the record
' through the base class, then also drops the matching cached row without losing the caller's
' position or filter. `GetInfoData` goes the other way, copying the current row out into a new
' Info object.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data
Imports UAUADODB

Partial Public MustInherit Class _ControleComissao
	Inherits SqlClientEntity

	''' <summary>
	''' ADO binds command parameters in the order they are appended unless named binding is turned
	''' on, so this order must match the placeholders of whatever command uses them; swapping two
	''' lines silently swaps two values. The last three entries use the _ctc suffix rather than
	''' _ctrc, and the names must stay exactly as the Parameters members spell them.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_ctrc)
		cmd.Parameters.Append(Parameters.CodPes_ctrc)
		cmd.Parameters.Append(Parameters.Obra_ctrc)
		cmd.Parameters.Append(Parameters.NumVend_ctrc)
		cmd.Parameters.Append(Parameters.NumComissao_ctrc)
		cmd.Parameters.Append(Parameters.CodCargo_ctrc)
		cmd.Parameters.Append(Parameters.ValComissao_ctrc)
		cmd.Parameters.Append(Parameters.DataPgto_ctrc)
		cmd.Parameters.Append(Parameters.PorcentVenda_ctrc)
		cmd.Parameters.Append(Parameters.Status_ctrc)
		cmd.Parameters.Append(Parameters.GerarProcesso_ctrc)
		cmd.Parameters.Append(Parameters.NumProc_ctrc)
		cmd.Parameters.Append(Parameters.DataLiberacao_ctrc)
		cmd.Parameters.Append(Parameters.UsrPagou_ctrc)
		cmd.Parameters.Append(Parameters.UsrCancelou_ctrc)
		cmd.Parameters.Append(Parameters.DataCancelou_ctrc)
		cmd.Parameters.Append(Parameters.Obs_ctrc)
		cmd.Parameters.Append(Parameters.Anexos_ctrc)
		cmd.Parameters.Append(Parameters.EmpresaProc_ctrc)
		cmd.Parameters.Append(Parameters.ObraProc_ctrc)
		cmd.Parameters.Append(Parameters.DataAcrescimo_ctrc)
		cmd.Parameters.Append(Parameters.UsrAcrescimo_ctrc)
		cmd.Parameters.Append(Parameters.ValAcrescimo_ctrc)
		cmd.Parameters.Append(Parameters.DataDesconto_ctrc)
		cmd.Parameters.Append(Parameters.UsrDesconto_ctrc)
		cmd.Parameters.Append(Parameters.ValDesconto_ctrc)
		cmd.Parameters.Append(Parameters.PgtoDireto_ctrc)
		cmd.Parameters.Append(Parameters.TipoLanc_ctrc)
		cmd.Parameters.Append(Parameters.NumRecibo_ctrc)
		cmd.Parameters.Append(Parameters.UsrLiberacao_ctrc)
		cmd.Parameters.Append(Parameters.EmpresaBanco_ctrc)
		cmd.Parameters.Append(Parameters.NumeroBanco_ctrc)
		cmd.Parameters.Append(Parameters.ContaBanco_ctrc)
		cmd.Parameters.Append(Parameters.DataPrevPgto_ctrc)
		cmd.Parameters.Append(Parameters.NumParc_ctrc)
		cmd.Parameters.Append(Parameters.NumParcGer_ctc)
		cmd.Parameters.Append(Parameters.TipoPar_ctc)
		cmd.Parameters.Append(Parameters.StatusEscritura_ctc)

	End Sub

	''' <summary>
	''' Lists the five columns that together identify a row; the same five fields are the arguments
	''' of the key-based Delete overload and the ones copied into the search key built in Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodPes_ctrc", "Empresa_ctrc", "NumComissao_ctrc", "NumVend_ctrc", "Obra_ctrc"}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the
	''' cost grows with Index. Any Index of zero or below lands on the first row. An Index of
	''' RowCount or more steps to the last row. Example: with 3 rows, Item(1) makes one
	''' MoveNext and stops on the second row, while Item(7) makes two and ends on the last row.
	''' With no rows at all, only the rewind runs.
	''' </summary>
	Sub Item(ByVal Index As Integer)

		Dim intIndex As Integer

		' Going past the end is clamped rather than rejected: the loop below runs RowCount - 1
		' times, which from the rewound position lands on the last row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For intIndex = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' Runs exactly Index times, so Item(2) steps from row 0 to row 2.
			For intIndex = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub

	''' <summary>
	''' The proxy is created on first access and registered with the query only then, so every later
	''' call returns the same instance and joins added through it accumulate on that one query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Validation here consists only of the not-null check; the Try/Throw rethrows the original
	''' exception unchanged, so callers see ExceptionValoresInvalidos itself.
	''' </summary>
	Private Sub ValidaDados(ByVal objControleComissaoInfo As ControleComissaoInfo)

		Try
			ValidaDadosNotNull(objControleComissaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodPes_ctrc As Int32, ByVal Empresa_ctrc As Int16, ByVal NumComissao_ctrc As Int32, ByVal NumVend_ctrc As Int32, ByVal Obra_ctrc As String)

	End Sub

	''' <summary>
	''' Collects the names of required fields that are Nothing into a comma-terminated list and
	''' throws once with the whole list. Obra_ctrc is the only field tested, so a missing Obra_ctrc
	''' produces the message text "Obra_ctrc,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objControleComissaoInfo As ControleComissaoInfo)

		' Starts empty so that the check below can tell whether any field was reported.
		Dim m_ErrorMessage As String = ""

		Try
			If objControleComissaoInfo.Obra_ctrc Is Nothing Then m_ErrorMessage += "Obra_ctrc,"
			If m_ErrorMessage <> "" Then Throw New ExceptionValoresInvalidos("", m_ErrorMessage)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Works as an upsert on the local recordset only, without calling the base Insert: if a row
	''' with the same five key values is already loaded, that row is overwritten in place; otherwise
	''' a new row is appended. Every column is then copied from the Info object.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objControleComissaoInfo As ControleComissaoInfo)
		Try
			'Valida os dados que serão inseridos
			ValidaDados(objControleComissaoInfo)

			' FindByPrimaryKey is only tried when rows are loaded; with an empty recordset a new
			' row is appended directly.
			If MyBase.RowCount <> 0 Then
				'Posiciona o Recordset no registro desejado
				MyBase.FindByPrimaryKey(objControleComissaoInfo)
				' EOF after the search means no loaded row has this key, so a new one is appended;
				' when a match is found, the cursor stays on it and the assignments below
				' overwrite it.
				If MyBase.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key columns are assigned even when an existing row was found; they hold the
			' values that were searched for, so the row's key is unchanged.
			Empresa_ctrc = objControleComissaoInfo.Empresa_ctrc
			CodPes_ctrc = objControleComissaoInfo.CodPes_ctrc
			Obra_ctrc = objControleComissaoInfo.Obra_ctrc
			NumVend_ctrc = objControleComissaoInfo.NumVend_ctrc
			NumComissao_ctrc = objControleComissaoInfo.NumComissao_ctrc
			' Nullable columns are copied through IsColumnNull/SetColumnNull so that a null in the
			' Info object becomes a database null in the row instead of the property's default
			' value. Columns without this check, such as ValComissao_ctrc, Status_ctrc and
			' ValAcrescimo_ctrc, are always assigned directly.
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.CodCargo_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.CodCargo_ctrc)
			Else
				CodCargo_ctrc = objControleComissaoInfo.CodCargo_ctrc
			End If
			ValComissao_ctrc = objControleComissaoInfo.ValComissao_ctrc
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.DataPgto_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.DataPgto_ctrc)
			Else
				DataPgto_ctrc = objControleComissaoInfo.DataPgto_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.PorcentVenda_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.PorcentVenda_ctrc)
			Else
				PorcentVenda_ctrc = objControleComissaoInfo.PorcentVenda_ctrc
			End If
			Status_ctrc = objControleComissaoInfo.Status_ctrc
			GerarProcesso_ctrc = objControleComissaoInfo.GerarProcesso_ctrc
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.NumProc_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.NumProc_ctrc)
			Else
				NumProc_ctrc = objControleComissaoInfo.NumProc_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.DataLiberacao_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.DataLiberacao_ctrc)
			Else
				DataLiberacao_ctrc = objControleComissaoInfo.DataLiberacao_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.UsrPagou_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.UsrPagou_ctrc)
			Else
				UsrPagou_ctrc = objControleComissaoInfo.UsrPagou_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.UsrCancelou_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.UsrCancelou_ctrc)
			Else
				UsrCancelou_ctrc = objControleComissaoInfo.UsrCancelou_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.DataCancelou_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.DataCancelou_ctrc)
			Else
				DataCancelou_ctrc = objControleComissaoInfo.DataCancelou_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.Obs_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.Obs_ctrc)
			Else
				Obs_ctrc = objControleComissaoInfo.Obs_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.Anexos_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.Anexos_ctrc)
			Else
				Anexos_ctrc = objControleComissaoInfo.Anexos_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.EmpresaProc_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.EmpresaProc_ctrc)
			Else
				EmpresaProc_ctrc = objControleComissaoInfo.EmpresaProc_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.ObraProc_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.ObraProc_ctrc)
			Else
				ObraProc_ctrc = objControleComissaoInfo.ObraProc_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.DataAcrescimo_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.DataAcrescimo_ctrc)
			Else
				DataAcrescimo_ctrc = objControleComissaoInfo.DataAcrescimo_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.UsrAcrescimo_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.UsrAcrescimo_ctrc)
			Else
				UsrAcrescimo_ctrc = objControleComissaoInfo.UsrAcrescimo_ctrc
			End If
			ValAcrescimo_ctrc = objControleComissaoInfo.ValAcrescimo_ctrc
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.DataDesconto_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.DataDesconto_ctrc)
			Else
				DataDesconto_ctrc = objControleComissaoInfo.DataDesconto_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.UsrDesconto_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.UsrDesconto_ctrc)
			Else
				UsrDesconto_ctrc = objControleComissaoInfo.UsrDesconto_ctrc
			End If
			ValDesconto_ctrc = objControleComissaoInfo.ValDesconto_ctrc
			PgtoDireto_ctrc = objControleComissaoInfo.PgtoDireto_ctrc
			TipoLanc_ctrc = objControleComissaoInfo.TipoLanc_ctrc
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.NumRecibo_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.NumRecibo_ctrc)
			Else
				NumRecibo_ctrc = objControleComissaoInfo.NumRecibo_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.UsrLiberacao_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.UsrLiberacao_ctrc)
			Else
				UsrLiberacao_ctrc = objControleComissaoInfo.UsrLiberacao_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.EmpresaBanco_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.EmpresaBanco_ctrc)
			Else
				EmpresaBanco_ctrc = objControleComissaoInfo.EmpresaBanco_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.NumeroBanco_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.NumeroBanco_ctrc)
			Else
				NumeroBanco_ctrc = objControleComissaoInfo.NumeroBanco_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.ContaBanco_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.ContaBanco_ctrc)
			Else
				ContaBanco_ctrc = objControleComissaoInfo.ContaBanco_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.DataPrevPgto_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.DataPrevPgto_ctrc)
			Else
				DataPrevPgto_ctrc = objControleComissaoInfo.DataPrevPgto_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.NumParc_ctrc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.NumParc_ctrc)
			Else
				NumParc_ctrc = objControleComissaoInfo.NumParc_ctrc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.NumParcGer_ctc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.NumParcGer_ctc)
			Else
				NumParcGer_ctc = objControleComissaoInfo.NumParcGer_ctc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.TipoPar_ctc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.TipoPar_ctc)
			Else
				TipoPar_ctc = objControleComissaoInfo.TipoPar_ctc
			End If
			If objControleComissaoInfo.IsColumnNull(objControleComissaoInfo.ColumnNames.StatusEscritura_ctc) Then
				MyBase.SetColumnNull(objControleComissaoInfo.ColumnNames.StatusEscritura_ctc)
			Else
				StatusEscritura_ctc = objControleComissaoInfo.StatusEscritura_ctc
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so an Info object with Obra_ctrc = Nothing fails
	''' with ExceptionValoresInvalidos and nothing is sent.
	''' </summary>
	Public Sub Insert(ByVal objControleComissaoInfo As ControleComissaoInfo)
		Try
			'Valida os dados que serão inseridos
			ValidaDados(objControleComissaoInfo)

			'Insere o registro
			MyBase.Insert(objControleComissaoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Same sequence as Insert: the null check, then the base class Alter with the whole Info
	''' object.
	''' </summary>
	Public Sub Alter(ByVal objControleComissaoInfo As ControleComissaoInfo)
		Try
			'Valida os dados que serão inseridos
			ValidaDados(objControleComissaoInfo)

			'Atualiza o registro
			MyBase.Alter(objControleComissaoInfo)
		Catch ex As Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an Info object carrying only the five key fields and passes it to the other Delete
	''' overload; all non-key fields are left at their defaults.
	''' </summary>
	Public Sub Delete(ByVal CodPes_ctrc As Int32, ByVal Empresa_ctrc As Int16, ByVal NumComissao_ctrc As Int32, ByVal NumVend_ctrc As Int32, ByVal Obra_ctrc As String)

		Try

			ValidaDELETE(CodPes_ctrc, Empresa_ctrc, NumComissao_ctrc, NumVend_ctrc, Obra_ctrc)
			Dim objInfo As New ControleComissaoInfo
			objInfo.CodPes_ctrc = CodPes_ctrc
			objInfo.Empresa_ctrc = Empresa_ctrc
			objInfo.NumComissao_ctrc = NumComissao_ctrc
			objInfo.NumVend_ctrc = NumVend_ctrc
			objInfo.Obra_ctrc = Obra_ctrc
			Delete(objInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes in two steps: the base class Delete with the given object, then removal of the
	''' matching row from the loaded recordset so the cached data no longer shows it. The second
	''' step is skipped when no rows are loaded.
	''' </summary>
	Public Sub Delete(ByVal objControleComissaoInfo As ControleComissaoInfo)

		Dim objInfo As New ControleComissao
		Try
			ValidaDELETE(objControleComissaoInfo.CodPes_ctrc, objControleComissaoInfo.Empresa_ctrc, objControleComissaoInfo.NumComissao_ctrc, objControleComissaoInfo.NumVend_ctrc, objControleComissaoInfo.Obra_ctrc)
			MyBase.Delete(objControleComissaoInfo)

			If MyBase.RowCount <> 0 Then
				' The position and filter must be saved before FindByPrimaryKey, because the
				' search moves the cursor; they are restored after the cached row has been
				' removed.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh key object holds only the five primary-key fields, so the search does
				' not depend on any other values the caller put in objControleComissaoInfo.
				Dim _key As New ControleComissaoInfo
				_key.CodPes_ctrc = objControleComissaoInfo.CodPes_ctrc
				_key.Empresa_ctrc = objControleComissaoInfo.Empresa_ctrc
				_key.NumComissao_ctrc = objControleComissaoInfo.NumComissao_ctrc
				_key.NumVend_ctrc = objControleComissaoInfo.NumVend_ctrc
				_key.Obra_ctrc = objControleComissaoInfo.Obra_ctrc
				MyBase.FindByPrimaryKey(_key)

				' EOF means the deleted record was not among the loaded rows, and nothing local is
				' removed.
				If Not MyBase.DefaultView.EOF Then
					' adAffectCurrent limits both the delete and the accept to the row the search
					' landed on; accepting the change right away keeps this local removal from
					' being treated as a pending edit.
					MyBase.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					MyBase.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Copies the current row into a new object. When the recordset has no current row (BOF
	''' or EOF), the object comes back with all fields at their defaults.
	''' </summary>
	Public Function GetInfoData() As ControleComissaoInfo

		' Created before the BOF/EOF test, so the method never returns Nothing.
		Dim objControleComissaoInfo As New ControleComissaoInfo

		If Not (MyBase.DefaultView.EOF OrElse MyBase.DefaultView.BOF) Then
			objControleComissaoInfo.Empresa_ctrc = Empresa_ctrc
			objControleComissaoInfo.CodPes_ctrc = CodPes_ctrc
			objControleComissaoInfo.Obra_ctrc = Obra_ctrc
			objControleComissaoInfo.NumVend_ctrc = NumVend_ctrc
			objControleComissaoInfo.NumComissao_ctrc = NumComissao_ctrc
			' A null column is not read at all, so the matching field of the new object keeps its
			' default value. Non-nullable columns such as ValComissao_ctrc are copied without a
			' check.
			If Not MyBase.IsColumnNull("CodCargo_ctrc") Then
				objControleComissaoInfo.CodCargo_ctrc = CodCargo_ctrc
			End If
			objControleComissaoInfo.ValComissao_ctrc = ValComissao_ctrc
			If Not MyBase.IsColumnNull("DataPgto_ctrc") Then
				objControleComissaoInfo.DataPgto_ctrc = DataPgto_ctrc
			End If
			If Not MyBase.IsColumnNull("PorcentVenda_ctrc") Then
				objControleComissaoInfo.PorcentVenda_ctrc = PorcentVenda_ctrc
			End If
			objControleComissaoInfo.Status_ctrc = Status_ctrc
			objControleComissaoInfo.GerarProcesso_ctrc = GerarProcesso_ctrc
			If Not MyBase.IsColumnNull("NumProc_ctrc") Then
				objControleComissaoInfo.NumProc_ctrc = NumProc_ctrc
			End If
			If Not MyBase.IsColumnNull("DataLiberacao_ctrc") Then
				objControleComissaoInfo.DataLiberacao_ctrc = DataLiberacao_ctrc
			End If
			If Not MyBase.IsColumnNull("UsrPagou_ctrc") Then
				objControleComissaoInfo.UsrPagou_ctrc = UsrPagou_ctrc
			End If
			If Not MyBase.IsColumnNull("UsrCancelou_ctrc") Then
				objControleComissaoInfo.UsrCancelou_ctrc = UsrCancelou_ctrc
			End If
			If Not MyBase.IsColumnNull("DataCancelou_ctrc") Then
				objControleComissaoInfo.DataCancelou_ctrc = DataCancelou_ctrc
			End If
			If Not MyBase.IsColumnNull("Obs_ctrc") Then
				objControleComissaoInfo.Obs_ctrc = Obs_ctrc
			End If
			If Not MyBase.IsColumnNull("Anexos_ctrc") Then
				objControleComissaoInfo.Anexos_ctrc = Anexos_ctrc
			End If
			If Not MyBase.IsColumnNull("EmpresaProc_ctrc") Then
				objControleComissaoInfo.EmpresaProc_ctrc = EmpresaProc_ctrc
			End If
			If Not MyBase.IsColumnNull("ObraProc_ctrc") Then
				objControleComissaoInfo.ObraProc_ctrc = ObraProc_ctrc
			End If
			If Not MyBase.IsColumnNull("DataAcrescimo_ctrc") Then
				objControleComissaoInfo.DataAcrescimo_ctrc = DataAcrescimo_ctrc
			End If
			If Not MyBase.IsColumnNull("UsrAcrescimo_ctrc") Then
				objControleComissaoInfo.UsrAcrescimo_ctrc = UsrAcrescimo_ctrc
			End If
			objControleComissaoInfo.ValAcrescimo_ctrc = ValAcrescimo_ctrc
			If Not MyBase.IsColumnNull("DataDesconto_ctrc") Then
				objControleComissaoInfo.DataDesconto_ctrc = DataDesconto_ctrc
			End If
			If Not MyBase.IsColumnNull("UsrDesconto_ctrc") Then
				objControleComissaoInfo.UsrDesconto_ctrc = UsrDesconto_ctrc
			End If
			objControleComissaoInfo.ValDesconto_ctrc = ValDesconto_ctrc
			objControleComissaoInfo.PgtoDireto_ctrc = PgtoDireto_ctrc
			objControleComissaoInfo.TipoLanc_ctrc = TipoLanc_ctrc
			If Not MyBase.IsColumnNull("NumRecibo_ctrc") Then
				objControleComissaoInfo.NumRecibo_ctrc = NumRecibo_ctrc
			End If
			If Not MyBase.IsColumnNull("UsrLiberacao_ctrc") Then
				objControleComissaoInfo.UsrLiberacao_ctrc = UsrLiberacao_ctrc
			End If
			If Not MyBase.IsColumnNull("EmpresaBanco_ctrc") Then
				objControleComissaoInfo.EmpresaBanco_ctrc = EmpresaBanco_ctrc
			End If
			If Not MyBase.IsColumnNull("NumeroBanco_ctrc") Then
				objControleComissaoInfo.NumeroBanco_ctrc = NumeroBanco_ctrc
			End If
			If Not MyBase.IsColumnNull("ContaBanco_ctrc") Then
				objControleComissaoInfo.ContaBanco_ctrc = ContaBanco_ctrc
			End If
			If Not MyBase.IsColumnNull("DataPrevPgto_ctrc") Then
				objControleComissaoInfo.DataPrevPgto_ctrc = DataPrevPgto_ctrc
			End If
			If Not MyBase.IsColumnNull("NumParc_ctrc") Then
				objControleComissaoInfo.NumParc_ctrc = NumParc_ctrc
			End If
			If Not MyBase.IsColumnNull("NumParcGer_ctc") Then
				objControleComissaoInfo.NumParcGer_ctc = NumParcGer_ctc
			End If
			If Not MyBase.IsColumnNull("TipoPar_ctc") Then
				objControleComissaoInfo.TipoPar_ctc = TipoPar_ctc
			End If
			If Not MyBase.IsColumnNull("StatusEscritura_ctc") Then
				objControleComissaoInfo.StatusEscritura_ctc = StatusEscritura_ctc
			End If
		End If
		Return objControleComissaoInfo

	End Function

	<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class Parameters

		''' <summary>
		''' Each property calls the factory again on every access rather than caching a Parameter,
		''' so separate calls give separate Parameter objects. Fixed-width types pass 0 as the size.
		''' </summary>
		Public Shared ReadOnly Property Empresa_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ctrc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_ctrc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_ctrc() As UAUADODB.Parameter
			Get
				' The VarChar length 5 is the same as CodCargo_ctrc; UsrPagou_ctrc and
				' UsrCancelou_ctrc use 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_ctrc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_ctrc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumComissao_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumComissao_ctrc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodCargo_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_ctrc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ValComissao_ctrc() As UAUADODB.Parameter
			Get
				' Uses the ADO DataTypeEnum adDouble instead of a SqlDbType and passes two extra
				' numbers, 18 and CShort(6), so this goes through a different factory overload.
				' PorcentVenda_ctrc is built the same way.
				Return UAUADODBUtil.CriaADODBAParameter("@ValComissao_ctrc", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property DataPgto_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorcentVenda_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentVenda_ctrc", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property Status_ctrc() As UAUADODB.Parameter
			Get
				' Status_ctrc and GerarProcesso_ctrc are both sent as TinyInt.
				Return UAUADODBUtil.CriaADODBAParameter("@Status_ctrc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property GerarProcesso_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@GerarProcesso_ctrc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_ctrc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataLiberacao_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataLiberacao_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrPagou_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrPagou_ctrc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCancelou_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCancelou_ctrc", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
End Class
