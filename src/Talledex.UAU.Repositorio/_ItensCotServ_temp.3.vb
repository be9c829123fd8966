' Keeps an ADO recordset of service items, held by the SqlClientEntity base, in step with info
' objects keyed by Empresa, NumPedido, Obra and Serv. AddNew copies an info into a matching or new
' row, GetInfoData copies the current row back into a new info, and Insert and Alter pass the info
' to the base after validation. Validation runs before each of these writes and rejects an info
' whose Obra or Serv is Nothing. Delete removes through the base and then drops the matching row
' from the loaded recordset, saving and restoring the cursor position and filter around the
' search.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensCotServ_temp 
	Inherits SqlClientEntity


		''' <summary>
		''' Appends one ADO parameter per column, each read from the shared Parameters properties.
		''' ADO binds appended parameters by position, so this order must match the placeholders of
		''' any command text that uses them. Note that it lists Obra before NumPedido, unlike the
		''' key order in GetPrimaryKeyFields.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)

			cmd.Parameters.Append(Parameters.Empresa_ServTemp)
			cmd.Parameters.Append(Parameters.Obra_ServTemp)
			cmd.Parameters.Append(Parameters.NumPedido_ServTemp)
			cmd.Parameters.Append(Parameters.Serv_ServTemp)
			cmd.Parameters.Append(Parameters.Cotacao_ServTemp)
			cmd.Parameters.Append(Parameters.Unid_ServTemp)
			cmd.Parameters.Append(Parameters.Qtde_ServTemp)
			cmd.Parameters.Append(Parameters.QtdeCot_ServTemp)
			cmd.Parameters.Append(Parameters.Estagio_ServTemp)
			cmd.Parameters.Append(Parameters.Confirmado_ServTemp)
			cmd.Parameters.Append(Parameters.QuemConf_ServTemp)
			cmd.Parameters.Append(Parameters.PrecoOrc_ServTemp)
			cmd.Parameters.Append(Parameters.DataConf_ServTemp)
			cmd.Parameters.Append(Parameters.Obs_ServTemp)
			cmd.Parameters.Append(Parameters.Cotada_ServTemp)
			cmd.Parameters.Append(Parameters.Data_ServTemp)
			cmd.Parameters.Append(Parameters.QuemAlt_ServTemp)
			cmd.Parameters.Append(Parameters.DataAlt_ServTemp)
			cmd.Parameters.Append(Parameters.Origem_ServTemp)
			cmd.Parameters.Append(Parameters.NumOrca_ServTemp)
			cmd.Parameters.Append(Parameters.ItemOrca_ServTemp)
			cmd.Parameters.Append(Parameters.ItemPl_ServTemp)
			cmd.Parameters.Append(Parameters.MesPl_ServTemp)
			cmd.Parameters.Append(Parameters.ProdPl_ServTemp)
			cmd.Parameters.Append(Parameters.ContratoPl_ServTemp)
			cmd.Parameters.Append(Parameters.ItemPed_ServTemp)
			cmd.Parameters.Append(Parameters.UsrDel_Servtemp)
			cmd.Parameters.Append(Parameters.DataDel_Servtemp)
			cmd.Parameters.Append(Parameters.Excluido_Servtemp)
			cmd.Parameters.Append(Parameters.Cap_ServTemp)
			cmd.Parameters.Append(Parameters.Anexos_ServTemp)
			cmd.Parameters.Append(Parameters.Anexo_ServTemp)
			cmd.Parameters.Append(Parameters.Contrato_ServTemp)
			cmd.Parameters.Append(Parameters.NumAditivo_ServTemp)
			cmd.Parameters.Append(Parameters.DtInicio_ServTemp)
			cmd.Parameters.Append(Parameters.DtInicioOrig_ServTemp)
			cmd.Parameters.Append(Parameters.CategMovFin_ServTemp)
			cmd.Parameters.Append(Parameters.Especificacao_ServTemp)
			cmd.Parameters.Append(Parameters.TipoFrete_ServTemp)
		End Sub

	    ''' <summary>
	    ''' The base looks up the key by these column names. The order Empresa, NumPedido, Obra,
	    ''' Serv is also the argument order of the key-based Delete overload.
	    ''' </summary>
	    Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_ServTemp", "NumPedido_ServTemp", "Obra_ServTemp", "Serv_ServTemp"}
	    End Function

	    ''' <summary>
	    ''' Positions the cursor by counting moves from the first row. Index 3 makes three MoveNext
	    ''' calls and lands on the fourth row. An index of RowCount or more moves RowCount - 1
	    ''' times, which leaves the cursor on the last row. Zero or a negative index stays on the
	    ''' first row.
	    ''' </summary>
	    Public Sub Item(ByVal Index As Int32)

		Dim i As Int32
		If Index >= Me.RowCount Then
		    Me.Rewind()
		    ' To RowCount - 2 runs RowCount - 1 times. With RowCount 5, i goes from 0 to 3, which
		    ' is four moves onto the fifth row. With RowCount 0, any Index of 0 or more takes this
		    ' branch and the loop body never runs.
		    For i = 0 To Me.RowCount - 2
			Me.MoveNext()
		    Next
		ElseIf Index <= 0 Then
		    Me.Rewind()
		Else
		    Me.Rewind()
		    ' With Index 2, i takes the values 0 and 1, so the cursor moves twice and ends on the
		    ' third row.
		    For i = 0 To Index - 1
			Me.MoveNext()
		    Next
		End If

	    End Sub

		Public ReadOnly Property Joins() As JoinsProxy
			Get
				' The proxy is created on the first read and handed to the base Query only once.
				' Every later read returns the same instance, so joins added through it build up
				' on one object that the query already holds.
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If
				Return _joins
			End Get
		End Property

	''' <summary>
	''' AddNew, Insert and Alter all validate through this method. A bare Throw rethrows the
	''' original exception with its stack trace intact.
	''' </summary>
	Private Sub ValidaDados(ByVal objItensCotServ_tempInfo As ItensCotServ_tempInfo)
		Try
			Me.ValidaDadosNotNull(objItensCotServ_tempInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_ServTemp As Int16, ByVal NumPedido_ServTemp As Int32, ByVal Obra_ServTemp As String, ByVal Serv_ServTemp As String)

	End Sub

	Private Sub ValidaDadosNotNull(ByVal objItensCotServ_tempInfo As ItensCotServ_tempInfo)
		' Collects the name of each required column that is Nothing into one comma-terminated
		' list, so a single exception reports every missing column. If both are Nothing, ColSQL
		' becomes "Obra_ServTemp,Serv_ServTemp,", trailing comma included. An empty string passes
		' because only Nothing is tested.
		Dim ColSQL As String=""

		Try


				If objItensCotServ_tempInfo.Obra_ServTemp Is Nothing Then
						ColSQL = ColSQL & "Obra_ServTemp,"
				End If

				If objItensCotServ_tempInfo.Serv_ServTemp Is Nothing Then
						ColSQL = ColSQL & "Serv_ServTemp,"
				End If

				If ColSQL <> "" Then
					' The exception is raised only when at least one name was collected. It gets
					' an empty first argument and the column list as its second.
					Throw New ExceptionValoresInvalidos("",ColSQL)
				End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first and then makes sure the cursor is on the row to write. That is an existing
	''' row with the same key when one is found, or else a new row from the base. Every column of
	''' the info is then copied into it. Calling this twice with the same key therefore updates one
	''' row instead of adding a second row with that key.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensCotServ_tempInfo As ItensCotServ_tempInfo)
		Try

			Me.ValidaDados(objItensCotServ_tempInfo)


			' On an empty recordset the key search is skipped and a row is appended at once.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objItensCotServ_tempInfo)

				' After FindByPrimaryKey the code tests EOF. A cursor not at EOF means a row with
				' this key is already loaded, and the assignments below overwrite it in place.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

				' The four key columns are copied without a null test, and so are Estagio,
				' Confirmado, ItemPed and Excluido further down. Every other column goes through
				' IsColumnNull, so a null in the info becomes a null column rather than the
				' property's default value.
				Me.Empresa_ServTemp = objItensCotServ_tempInfo.Empresa_ServTemp
				Me.Obra_ServTemp = objItensCotServ_tempInfo.Obra_ServTemp
				Me.NumPedido_ServTemp = objItensCotServ_tempInfo.NumPedido_ServTemp
				Me.Serv_ServTemp = objItensCotServ_tempInfo.Serv_ServTemp
				' Example of the pattern: if the info's Cotacao_ServTemp column is null,
				' SetColumnNull marks the row's column null. Otherwise the value is assigned
				' through the typed property.
				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Cotacao_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Cotacao_ServTemp)
				Else
					Me.Cotacao_ServTemp = objItensCotServ_tempInfo.Cotacao_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Unid_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Unid_ServTemp)
				Else
					Me.Unid_ServTemp = objItensCotServ_tempInfo.Unid_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Qtde_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Qtde_ServTemp)
				Else
					Me.Qtde_ServTemp = objItensCotServ_tempInfo.Qtde_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().QtdeCot_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().QtdeCot_ServTemp)
				Else
					Me.QtdeCot_ServTemp = objItensCotServ_tempInfo.QtdeCot_ServTemp
				End If

				' Estagio and Confirmado are assigned directly, so whatever the info holds for
				' them, including its defaults, is written.
				Me.Estagio_ServTemp = objItensCotServ_tempInfo.Estagio_ServTemp
				Me.Confirmado_ServTemp = objItensCotServ_tempInfo.Confirmado_ServTemp
				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().QuemConf_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().QuemConf_ServTemp)
				Else
					Me.QuemConf_ServTemp = objItensCotServ_tempInfo.QuemConf_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().PrecoOrc_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().PrecoOrc_ServTemp)
				Else
					Me.PrecoOrc_ServTemp = objItensCotServ_tempInfo.PrecoOrc_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().DataConf_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().DataConf_ServTemp)
				Else
					Me.DataConf_ServTemp = objItensCotServ_tempInfo.DataConf_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Obs_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Obs_ServTemp)
				Else
					Me.Obs_ServTemp = objItensCotServ_tempInfo.Obs_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Cotada_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Cotada_ServTemp)
				Else
					Me.Cotada_ServTemp = objItensCotServ_tempInfo.Cotada_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Data_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Data_ServTemp)
				Else
					Me.Data_ServTemp = objItensCotServ_tempInfo.Data_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().QuemAlt_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().QuemAlt_ServTemp)
				Else
					Me.QuemAlt_ServTemp = objItensCotServ_tempInfo.QuemAlt_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().DataAlt_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().DataAlt_ServTemp)
				Else
					Me.DataAlt_ServTemp = objItensCotServ_tempInfo.DataAlt_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Origem_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Origem_ServTemp)
				Else
					Me.Origem_ServTemp = objItensCotServ_tempInfo.Origem_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().NumOrca_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().NumOrca_ServTemp)
				Else
					Me.NumOrca_ServTemp = objItensCotServ_tempInfo.NumOrca_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().ItemOrca_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().ItemOrca_ServTemp)
				Else
					Me.ItemOrca_ServTemp = objItensCotServ_tempInfo.ItemOrca_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().ItemPl_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().ItemPl_ServTemp)
				Else
					Me.ItemPl_ServTemp = objItensCotServ_tempInfo.ItemPl_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().MesPl_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().MesPl_ServTemp)
				Else
					Me.MesPl_ServTemp = objItensCotServ_tempInfo.MesPl_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().ProdPl_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().ProdPl_ServTemp)
				Else
					Me.ProdPl_ServTemp = objItensCotServ_tempInfo.ProdPl_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().ContratoPl_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().ContratoPl_ServTemp)
				Else
					Me.ContratoPl_ServTemp = objItensCotServ_tempInfo.ContratoPl_ServTemp
				End If

				' ItemPed is copied without a null test, as is Excluido below.
				Me.ItemPed_ServTemp = objItensCotServ_tempInfo.ItemPed_ServTemp
				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().UsrDel_Servtemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().UsrDel_Servtemp)
				Else
					Me.UsrDel_Servtemp = objItensCotServ_tempInfo.UsrDel_Servtemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().DataDel_Servtemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().DataDel_Servtemp)
				Else
					Me.DataDel_Servtemp = objItensCotServ_tempInfo.DataDel_Servtemp
				End If

				Me.Excluido_Servtemp = objItensCotServ_tempInfo.Excluido_Servtemp
				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Cap_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Cap_ServTemp)
				Else
					Me.Cap_ServTemp = objItensCotServ_tempInfo.Cap_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Anexos_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Anexos_ServTemp)
				Else
					Me.Anexos_ServTemp = objItensCotServ_tempInfo.Anexos_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Anexo_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Anexo_ServTemp)
				Else
					Me.Anexo_ServTemp = objItensCotServ_tempInfo.Anexo_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Contrato_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Contrato_ServTemp)
				Else
					Me.Contrato_ServTemp = objItensCotServ_tempInfo.Contrato_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().NumAditivo_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().NumAditivo_ServTemp)
				Else
					Me.NumAditivo_ServTemp = objItensCotServ_tempInfo.NumAditivo_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().DtInicio_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().DtInicio_ServTemp)
				Else
					Me.DtInicio_ServTemp = objItensCotServ_tempInfo.DtInicio_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().DtInicioOrig_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().DtInicioOrig_ServTemp)
				Else
					Me.DtInicioOrig_ServTemp = objItensCotServ_tempInfo.DtInicioOrig_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().CategMovFin_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().CategMovFin_ServTemp)
				Else
					Me.CategMovFin_ServTemp = objItensCotServ_tempInfo.CategMovFin_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().Especificacao_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().Especificacao_ServTemp)
				Else
					Me.Especificacao_ServTemp = objItensCotServ_tempInfo.Especificacao_ServTemp
				End If

				If objItensCotServ_tempInfo.IsColumnNull(objItensCotServ_tempInfo.ColumnNames().TipoFrete_ServTemp) Then
					MyBase.SetColumnNull(objItensCotServ_tempInfo.ColumnNames().TipoFrete_ServTemp)
				Else
					Me.TipoFrete_ServTemp = objItensCotServ_tempInfo.TipoFrete_ServTemp
				End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the same validation as AddNew and then hands the info to the base as its Info type. No
	''' key lookup or row positioning happens in this method.
	''' </summary>
	Public Sub Insert(ByVal objItensCotServ_tempInfo As ItensCotServ_tempInfo)
		Try

			Me.ValidaDados(objItensCotServ_tempInfo)

			MyBase.Insert(CType(objItensCotServ_tempInfo, Info))

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Alter follows the same path as Insert: validation first, then the base Alter with the info
	''' cast to Info.
	''' </summary>
	Public Sub Alter(ByVal objItensCotServ_tempInfo As ItensCotServ_tempInfo)
		Try
			Me.ValidaDados(objItensCotServ_tempInfo)

			MyBase.Alter(CType(objItensCotServ_tempInfo, Info))

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an info that carries only the four key values and forwards it to the other overload,
	''' so both ways of deleting take the same steps.
	''' </summary>
	Public Sub Delete(ByVal Empresa_ServTemp As Int16, ByVal NumPedido_ServTemp As Int32, ByVal Obra_ServTemp As String, ByVal Serv_ServTemp As String)
	Try
		ValidaDELETE(Empresa_ServTemp, NumPedido_ServTemp, Obra_ServTemp, Serv_ServTemp)
		Dim objItensCotServ_tempInfo As New ItensCotServ_tempInfo()
		objItensCotServ_tempInfo.Empresa_ServTemp = Empresa_ServTemp
		objItensCotServ_tempInfo.NumPedido_ServTemp = NumPedido_ServTemp
		objItensCotServ_tempInfo.Obra_ServTemp = Obra_ServTemp
		objItensCotServ_tempInfo.Serv_ServTemp = Serv_ServTemp
		Delete(objItensCotServ_tempInfo)
	Catch
		Throw
	End Try
	End Sub

	''' <summary>
	''' The base Delete runs first. The rest of the method only keeps the loaded recordset in step
	''' with it, by removing the row with the same key if that row is loaded.
	''' </summary>
	Public Sub Delete(ByVal objItensCotServ_tempInfo As ItensCotServ_tempInfo)
	Dim objItensCotServ_temp As New ItensCotServ_temp()
	Try
		Me.ValidaDELETE(objItensCotServ_tempInfo.Empresa_ServTemp, objItensCotServ_tempInfo.NumPedido_ServTemp, objItensCotServ_tempInfo.Obra_ServTemp, objItensCotServ_tempInfo.Serv_ServTemp)

		MyBase.Delete(CType(objItensCotServ_tempInfo, Info))

		' If no rows are loaded there is nothing to sync, and the method returns before any
		' position or filter is saved.
		If Me.RowCount = 0 Then
			Exit Sub
		End If

		' FindByPrimaryKey moves the cursor, so the caller's position and filter are saved here
		' and put back by RestaurarPosicaoFiltro after the search. Restoring happens whether or
		' not a row was found.
		Me.ArmazenarPosicaoEFiltro()

		' A separate info holding only the key fields is used for the search, leaving the caller's
		' info unchanged.
		Dim objItensCotServ_tempInfoFilter As New ItensCotServ_tempInfo()

objItensCotServ_tempInfoFilter.Empresa_ServTemp = objItensCotServ_tempInfo.Empresa_ServTemp
objItensCotServ_tempInfoFilter.NumPedido_ServTemp = objItensCotServ_tempInfo.NumPedido_ServTemp
objItensCotServ_tempInfoFilter.Obra_ServTemp = objItensCotServ_tempInfo.Obra_ServTemp
objItensCotServ_tempInfoFilter.Serv_ServTemp = objItensCotServ_tempInfo.Serv_ServTemp


		Me.FindByPrimaryKey(objItensCotServ_tempInfoFilter)

		' EOF after the search means the deleted key was not among the loaded rows, so nothing is
		' removed locally.
		If Me.DefaultView.EOF = False Then
			' Deletes only the row under the cursor, then calls AcceptChanges for that same row
			' right after it.
			Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
			Me.AcceptChanges(AffectEnum.adAffectCurrent)
		End If

		Me.RestaurarPosicaoFiltro()

	Catch
		Throw
	End Try
	End Sub

	Public Function GetInfoData() As ItensCotServ_tempInfo

		' The info is created before the row check. With no current row the caller gets an empty
		' info rather than Nothing.
		Dim objItensCotServ_tempInfo As New ItensCotServ_tempInfo()

		' The row is read only when there is a current row, that is, when neither EOF nor BOF is
		' true. Otherwise a fresh info object with nothing assigned is returned.
		If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then

				' Mirrors AddNew. The key columns and Estagio, Confirmado, ItemPed and Excluido
				' are read unconditionally. Every other column is copied only when it is not null,
				' so a null column leaves the info's own default in place. Columns are named here
				' by string literals, while AddNew uses ColumnNames(), so renaming a column means
				' changing both places.
				objItensCotServ_tempInfo.Empresa_ServTemp = Me.Empresa_ServTemp
				objItensCotServ_tempInfo.Obra_ServTemp = Me.Obra_ServTemp
				objItensCotServ_tempInfo.NumPedido_ServTemp = Me.NumPedido_ServTemp
				objItensCotServ_tempInfo.Serv_ServTemp = Me.Serv_ServTemp
				If Not MyBase.IsColumnNull("Cotacao_ServTemp") Then
					objItensCotServ_tempInfo.Cotacao_ServTemp = Me.Cotacao_ServTemp
				End If

				If Not MyBase.IsColumnNull("Unid_ServTemp") Then
					objItensCotServ_tempInfo.Unid_ServTemp = Me.Unid_ServTemp
				End If

				If Not MyBase.IsColumnNull("Qtde_ServTemp") Then
					objItensCotServ_tempInfo.Qtde_ServTemp = Me.Qtde_ServTemp
				End If

				If Not MyBase.IsColumnNull("QtdeCot_ServTemp") Then
					objItensCotServ_tempInfo.QtdeCot_ServTemp = Me.QtdeCot_ServTemp
				End If

				' Read without a null test, so these two columns are expected to have a value on
				' every row that is read.
				objItensCotServ_tempInfo.Estagio_ServTemp = Me.Estagio_ServTemp
				objItensCotServ_tempInfo.Confirmado_ServTemp = Me.Confirmado_ServTemp
				If Not MyBase.IsColumnNull("QuemConf_ServTemp") Then
					objItensCotServ_tempInfo.QuemConf_ServTemp = Me.QuemConf_ServTemp
				End If

				If Not MyBase.IsColumnNull("PrecoOrc_ServTemp") Then
					objItensCotServ_tempInfo.PrecoOrc_ServTemp = Me.PrecoOrc_ServTemp
				End If

				If Not MyBase.IsColumnNull("DataConf_ServTemp") Then
					objItensCotServ_tempInfo.DataConf_ServTemp = Me.DataConf_ServTemp
				End If

				If Not MyBase.IsColumnNull("Obs_ServTemp") Then
					objItensCotServ_tempInfo.Obs_ServTemp = Me.Obs_ServTemp
				End If

				If Not MyBase.IsColumnNull("Cotada_ServTemp") Then
					objItensCotServ_tempInfo.Cotada_ServTemp = Me.Cotada_ServTemp
				End If

				If Not MyBase.IsColumnNull("Data_ServTemp") Then
					objItensCotServ_tempInfo.Data_ServTemp = Me.Data_ServTemp
				End If

				If Not MyBase.IsColumnNull("QuemAlt_ServTemp") Then
					objItensCotServ_tempInfo.QuemAlt_ServTemp = Me.QuemAlt_ServTemp
				End If

				If Not MyBase.IsColumnNull("DataAlt_ServTemp") Then
					objItensCotServ_tempInfo.DataAlt_ServTemp = Me.DataAlt_ServTemp
				End If

				If Not MyBase.IsColumnNull("Origem_ServTemp") Then
					objItensCotServ_tempInfo.Origem_ServTemp = Me.Origem_ServTemp
				End If

				If Not MyBase.IsColumnNull("NumOrca_ServTemp") Then
					objItensCotServ_tempInfo.NumOrca_ServTemp = Me.NumOrca_ServTemp
				End If

				If Not MyBase.IsColumnNull("ItemOrca_ServTemp") Then
					objItensCotServ_tempInfo.ItemOrca_ServTemp = Me.ItemOrca_ServTemp
				End If

				If Not MyBase.IsColumnNull("ItemPl_ServTemp") Then
					objItensCotServ_tempInfo.ItemPl_ServTemp = Me.ItemPl_ServTemp
				End If

				If Not MyBase.IsColumnNull("MesPl_ServTemp") Then
					objItensCotServ_tempInfo.MesPl_ServTemp = Me.MesPl_ServTemp
				End If

				If Not MyBase.IsColumnNull("ProdPl_ServTemp") Then
					objItensCotServ_tempInfo.ProdPl_ServTemp = Me.ProdPl_ServTemp
				End If

				If Not MyBase.IsColumnNull("ContratoPl_ServTemp") Then
					objItensCotServ_tempInfo.ContratoPl_ServTemp = Me.ContratoPl_ServTemp
				End If

				' ItemPed is read unconditionally; Excluido, a few lines below, is read the same
				' way.
				objItensCotServ_tempInfo.ItemPed_ServTemp = Me.ItemPed_ServTemp
				If Not MyBase.IsColumnNull("UsrDel_Servtemp") Then
					objItensCotServ_tempInfo.UsrDel_Servtemp = Me.UsrDel_Servtemp
				End If

				If Not MyBase.IsColumnNull("DataDel_Servtemp") Then
					objItensCotServ_tempInfo.DataDel_Servtemp = Me.DataDel_Servtemp
				End If

				objItensCotServ_tempInfo.Excluido_Servtemp = Me.Excluido_Servtemp
				If Not MyBase.IsColumnNull("Cap_ServTemp") Then
					objItensCotServ_tempInfo.Cap_ServTemp = Me.Cap_ServTemp
				End If

				If Not MyBase.IsColumnNull("Anexos_ServTemp") Then
					objItensCotServ_tempInfo.Anexos_ServTemp = Me.Anexos_ServTemp
				End If

				If Not MyBase.IsColumnNull("Anexo_ServTemp") Then
					objItensCotServ_tempInfo.Anexo_ServTemp = Me.Anexo_ServTemp
				End If

				If Not MyBase.IsColumnNull("Contrato_ServTemp") Then
					objItensCotServ_tempInfo.Contrato_ServTemp = Me.Contrato_ServTemp
				End If

				If Not MyBase.IsColumnNull("NumAditivo_ServTemp") Then
					objItensCotServ_tempInfo.NumAditivo_ServTemp = Me.NumAditivo_ServTemp
				End If

				If Not MyBase.IsColumnNull("DtInicio_ServTemp") Then
					objItensCotServ_tempInfo.DtInicio_ServTemp = Me.DtInicio_ServTemp
				End If

				If Not MyBase.IsColumnNull("DtInicioOrig_ServTemp") Then
					objItensCotServ_tempInfo.DtInicioOrig_ServTemp = Me.DtInicioOrig_ServTemp
				End If

				If Not MyBase.IsColumnNull("CategMovFin_ServTemp") Then
					objItensCotServ_tempInfo.CategMovFin_ServTemp = Me.CategMovFin_ServTemp
				End If

				If Not MyBase.IsColumnNull("Especificacao_ServTemp") Then
					objItensCotServ_tempInfo.Especificacao_ServTemp = Me.Especificacao_ServTemp
				End If

				If Not MyBase.IsColumnNull("TipoFrete_ServTemp") Then
					objItensCotServ_tempInfo.TipoFrete_ServTemp = Me.TipoFrete_ServTemp
				End If
		End If

		Return objItensCotServ_tempInfo

	End Function

	<ComVisible(False)>
	Partial Public Class Parameters
	
		Public Shared ReadOnly Property Empresa_ServTemp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ServTemp", SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class

End Class
