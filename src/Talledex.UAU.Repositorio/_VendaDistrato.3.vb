' Moves a record's values between VendaDistratoInfo objects and the current row of this entity,
' and builds ADO text commands keyed on five columns. Insert, Alter and AddNew first pass the info
' through ValidaDados, which throws when required fields are missing. AddNew then reuses the row
' found by key or appends a new one, and copies every field; a null column in the info becomes a
' null column in the row. GetInfoData does the reverse for the current row. Delete calls the base
' delete and then removes the matching row from the loaded rows, keeping the caller's position and
' filter. The nested Parameters class has one getter per column, each building an ADO parameter
' with its SQL type and size.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public MustInherit Class _VendaDistrato
Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Builds a text command that deletes one row by its key. The five key parameters are appended
    ''' before CriaDeclaracaoParametros is given cmd, so whatever text it builds from the parameter
    ''' collection already covers them. That text comes first, and the DELETE on QuerySource follows
    ''' with the WHERE clause from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sCommandText As New System.Text.StringBuilder

		Dim cmd As New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_VendaDistrato.Parameters.Empresa_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.Obra_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.NumVend_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.NumVhist_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.Num_vdd)
		' Plain assignment replaces any earlier text and the DELETE is then appended with &=, so
		' swapping these two lines would drop the parameter text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
		Return cmd

    End Function
    ''' <summary>
    ''' Appends one parameter for each of the 41 columns, the five key columns included. The order
    ''' is the same order in which AddNew copies fields: four key columns first, then the data
    ''' columns, then Num_vdd and TipoAditivo_vdd last. Anything that fills these parameters by
    ''' position has to follow this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_VendaDistrato.Parameters.Empresa_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.Obra_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.NumVend_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.NumVhist_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.DataCalculo_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.DataCad_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.UsrCad_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.DataAprov_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.UsrAprov_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.StatusAprov_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.EmpresaProc_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.ObraProc_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.NumProc_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.CorrigirProd_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.ComPlanoIdxProd_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.CodIdxProd_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.GrupoIdxProd_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.CorrigirParc_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.ComPlanoIdxParc_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.CodIdxParc_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.CorrigirCustaSeg_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.DevPorcMin_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.PorcMinRec_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.AbaterCustaSeg_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.AbaterDesc_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.NumParcDev_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.ValTotDistrato_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.ValCessao_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.Anexos_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.DataVenc_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.FrequenciaDia_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.GerarProcPgto_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.TipoDistrato_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.DataAssinatura_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.CategDistrato_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.PermitirGerarProcDistNaoAprov_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.EmpresaBanco_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.NumeroBanco_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.ContaBanco_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.Num_vdd)
		cmd.Parameters.Append(_VendaDistrato.Parameters.TipoAditivo_vdd)
    End Sub

    ''' <summary>
    ''' Names the five key columns, the same ones GetDeleteCommand appends as parameters but listed
    ''' in a different order. Delete and the Delete-by-key overload fill exactly these five fields
    ''' before they look a row up.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_vdd", "NumVend_vdd", "NumVhist_vdd", "Num_vdd", "Obra_vdd"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so each call costs
    ''' up to RowCount - 1 moves whatever the cursor's earlier position.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An index at or past RowCount moves one step per row after the first, which leaves the
		' cursor on the last row. Example: RowCount 5 and Index 7 make 4 moves, ending on the last
		' row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With RowCount 0 the bound is -2, and with RowCount 1 it is -1, so the loop runs no
			' times. On an empty set every Index lands in this branch and only rewinds.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			' Index k makes k moves from the first row. Example: Index 2 with RowCount 5 makes two
			' MoveNext calls and lands on the third row.
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
    End Sub

    ''' <summary>
    ''' Creates the proxy on first read and registers it with the base query through SetJoins only
    ''' then. Later reads return the same instance, so joins added through any read go to the one
    ''' object the query already holds.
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
    ''' Shared entry point for the checks that Insert, Alter and AddNew run before touching data.
    ''' The Catch rethrows with Throw, so callers receive the original exception and stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVendaDistratoInfo As VendaDistratoInfo)
		Try
			ValidaDadosNotNull(objVendaDistratoInfo)
		Catch ex As Exception
			Throw
		End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_vdd As Short, ByVal NumVend_vdd As Integer, ByVal NumVhist_vdd As Integer, ByVal Num_vdd As Integer, ByVal Obra_vdd As String)
    End Sub

    ''' <summary>
    ''' Collects the name of every required field that is missing, rather than stopping at the first
    ''' one, and then throws once with all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendaDistratoInfo As VendaDistratoInfo)
		Dim sCampos As String = ""
		Try
			If objVendaDistratoInfo.Obra_vdd Is Nothing Then
				sCampos &= "Obra_vdd,"
			End If
			' CDate of a time-only midnight literal gives a Date with no date part, which equals
			' the default Date. A DataCalculo_vdd or DataCad_vdd that was never set therefore
			' counts as missing.
			If objVendaDistratoInfo.DataCalculo_vdd = CDate("#12:00:00 AM#") Then
				sCampos &= "DataCalculo_vdd,"
			End If
			If objVendaDistratoInfo.DataCad_vdd = CDate("#12:00:00 AM#") Then
				sCampos &= "DataCad_vdd,"
			End If
			If objVendaDistratoInfo.UsrCad_vdd Is Nothing Then
				sCampos &= "UsrCad_vdd,"
			End If
			' Each name ends with a comma. Example: with Obra_vdd and UsrCad_vdd both Nothing, the
			' exception gets "Obra_vdd,UsrCad_vdd," and an empty first argument.
			If sCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", sCampos)
			End If
		Catch ex As Exception
			Throw
		End Try
    End Sub

    ''' <summary>
    ''' Writes the info into the loaded rows as an upsert. If a row with the same key is already
    ''' loaded, it is overwritten; otherwise a new row is appended. Validation runs first, so an
    ''' info that fails it never creates or changes a row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendaDistratoInfo As VendaDistratoInfo)
		Try
			ValidaDados(objVendaDistratoInfo)
			' With no rows loaded the key search is skipped and a row is appended at once.
			' Otherwise FindByPrimaryKey moves the cursor, and EOF afterwards means no row has
			' that key.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objVendaDistratoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Key fields and required fields are copied without a null check, as are the flag and
			' value fields below that have no IsColumnNull test.
			Empresa_vdd = objVendaDistratoInfo.Empresa_vdd
			Obra_vdd = objVendaDistratoInfo.Obra_vdd
			NumVend_vdd = objVendaDistratoInfo.NumVend_vdd
			NumVhist_vdd = objVendaDistratoInfo.NumVhist_vdd
			DataCalculo_vdd = objVendaDistratoInfo.DataCalculo_vdd
			DataCad_vdd = objVendaDistratoInfo.DataCad_vdd
			UsrCad_vdd = objVendaDistratoInfo.UsrCad_vdd
			' Each nullable column follows this pattern: a column marked null in the info is set
			' null in the row, and the info's property is not read. This keeps a null apart from
			' the property's default value.
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().DataAprov_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().DataAprov_vdd)
			Else
				DataAprov_vdd = objVendaDistratoInfo.DataAprov_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().UsrAprov_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().UsrAprov_vdd)
			Else
				UsrAprov_vdd = objVendaDistratoInfo.UsrAprov_vdd
			End If
			StatusAprov_vdd = objVendaDistratoInfo.StatusAprov_vdd
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().EmpresaProc_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().EmpresaProc_vdd)
			Else
				EmpresaProc_vdd = objVendaDistratoInfo.EmpresaProc_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().ObraProc_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().ObraProc_vdd)
			Else
				ObraProc_vdd = objVendaDistratoInfo.ObraProc_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().NumProc_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().NumProc_vdd)
			Else
				NumProc_vdd = objVendaDistratoInfo.NumProc_vdd
			End If
			CorrigirProd_vdd = objVendaDistratoInfo.CorrigirProd_vdd
			ComPlanoIdxProd_vdd = objVendaDistratoInfo.ComPlanoIdxProd_vdd
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().CodIdxProd_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().CodIdxProd_vdd)
			Else
				CodIdxProd_vdd = objVendaDistratoInfo.CodIdxProd_vdd
			End If
			GrupoIdxProd_vdd = objVendaDistratoInfo.GrupoIdxProd_vdd
			CorrigirParc_vdd = objVendaDistratoInfo.CorrigirParc_vdd
			ComPlanoIdxParc_vdd = objVendaDistratoInfo.ComPlanoIdxParc_vdd
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().CodIdxParc_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().CodIdxParc_vdd)
			Else
				CodIdxParc_vdd = objVendaDistratoInfo.CodIdxParc_vdd
			End If
			CorrigirCustaSeg_vdd = objVendaDistratoInfo.CorrigirCustaSeg_vdd
			DevPorcMin_vdd = objVendaDistratoInfo.DevPorcMin_vdd
			PorcMinRec_vdd = objVendaDistratoInfo.PorcMinRec_vdd
			AbaterCustaSeg_vdd = objVendaDistratoInfo.AbaterCustaSeg_vdd
			AbaterDesc_vdd = objVendaDistratoInfo.AbaterDesc_vdd
			NumParcDev_vdd = objVendaDistratoInfo.NumParcDev_vdd
			ValTotDistrato_vdd = objVendaDistratoInfo.ValTotDistrato_vdd
			ValCessao_vdd = objVendaDistratoInfo.ValCessao_vdd
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().Anexos_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().Anexos_vdd)
			Else
				Anexos_vdd = objVendaDistratoInfo.Anexos_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().DataVenc_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().DataVenc_vdd)
			Else
				DataVenc_vdd = objVendaDistratoInfo.DataVenc_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().FrequenciaDia_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().FrequenciaDia_vdd)
			Else
				FrequenciaDia_vdd = objVendaDistratoInfo.FrequenciaDia_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().GerarProcPgto_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().GerarProcPgto_vdd)
			Else
				GerarProcPgto_vdd = objVendaDistratoInfo.GerarProcPgto_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().TipoDistrato_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().TipoDistrato_vdd)
			Else
				TipoDistrato_vdd = objVendaDistratoInfo.TipoDistrato_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().DataAssinatura_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().DataAssinatura_vdd)
			Else
				DataAssinatura_vdd = objVendaDistratoInfo.DataAssinatura_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().CategDistrato_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().CategDistrato_vdd)
			Else
				CategDistrato_vdd = objVendaDistratoInfo.CategDistrato_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().PermitirGerarProcDistNaoAprov_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().PermitirGerarProcDistNaoAprov_vdd)
			Else
				PermitirGerarProcDistNaoAprov_vdd = objVendaDistratoInfo.PermitirGerarProcDistNaoAprov_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().EmpresaBanco_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().EmpresaBanco_vdd)
			Else
				EmpresaBanco_vdd = objVendaDistratoInfo.EmpresaBanco_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().NumeroBanco_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().NumeroBanco_vdd)
			Else
				NumeroBanco_vdd = objVendaDistratoInfo.NumeroBanco_vdd
			End If
			If objVendaDistratoInfo.IsColumnNull(objVendaDistratoInfo.ColumnNames().ContaBanco_vdd) Then
				MyBase.SetColumnNull(objVendaDistratoInfo.ColumnNames().ContaBanco_vdd)
			Else
				ContaBanco_vdd = objVendaDistratoInfo.ContaBanco_vdd
			End If
			' Num_vdd is a key field but is copied near the end, after the data columns, in the
			' same position it has in CreateParameters.
			Num_vdd = objVendaDistratoInfo.Num_vdd
			TipoAditivo_vdd = objVendaDistratoInfo.TipoAditivo_vdd
		Catch ex As Exception
			Throw
		End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base call, so MyBase.Insert only ever receives an info that
    ''' passed ValidaDadosNotNull.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objVendaDistratoInfo As VendaDistratoInfo)
		Try
			ValidaDados(objVendaDistratoInfo)
			MyBase.Insert(objVendaDistratoInfo)
		Catch ex As Exception
			Throw
		End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: an info with missing required fields throws before MyBase.Alter is
    ''' reached.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objVendaDistratoInfo As VendaDistratoInfo)
		Try
			ValidaDados(objVendaDistratoInfo)
			MyBase.Alter(objVendaDistratoInfo)
		Catch ex As Exception
			Throw
		End Try
    End Sub

    ''' <summary>
    ''' Delete by key values. The key is wrapped in a new info that holds only the five key fields,
    ''' and the other overload does the work. ValidaDELETE is therefore called twice on this path,
    ''' here and inside that overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_vdd As Short, ByVal NumVend_vdd As Integer, ByVal NumVhist_vdd As Integer, ByVal Num_vdd As Integer, ByVal Obra_vdd As String)
		Try
			ValidaDELETE(Empresa_vdd, NumVend_vdd, NumVhist_vdd, Num_vdd, Obra_vdd)
			Dim objVendaDistratoInfo As New VendaDistratoInfo
			objVendaDistratoInfo.Empresa_vdd = Empresa_vdd
			objVendaDistratoInfo.Obra_vdd = Obra_vdd
			objVendaDistratoInfo.NumVend_vdd = NumVend_vdd
			objVendaDistratoInfo.NumVhist_vdd = NumVhist_vdd
			objVendaDistratoInfo.Num_vdd = Num_vdd
			Delete(objVendaDistratoInfo)
		Catch ex As Exception
			Throw
		End Try
    End Sub

    ''' <summary>
    ''' Calls the base delete and then, if any rows are loaded, removes the row with the same key
    ''' from them. The cursor position and filter are saved first and restored afterwards, so the
    ''' caller's place in the rows is kept around the search.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objVendaDistratoInfo As VendaDistratoInfo)
		Dim objVendaDistrato As New VendaDistrato
		Try
			ValidaDELETE(objVendaDistratoInfo.Empresa_vdd, objVendaDistratoInfo.NumVend_vdd, objVendaDistratoInfo.NumVhist_vdd, objVendaDistratoInfo.Num_vdd, objVendaDistratoInfo.Obra_vdd)
			MyBase.Delete(objVendaDistratoInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate info with only the key fields is used for the search, so the lookup
				' depends on the key alone and not on other values the caller passed.
				Dim objInfoChave As New VendaDistratoInfo
				objInfoChave.Empresa_vdd = objVendaDistratoInfo.Empresa_vdd
				objInfoChave.Obra_vdd = objVendaDistratoInfo.Obra_vdd
				objInfoChave.NumVend_vdd = objVendaDistratoInfo.NumVend_vdd
				objInfoChave.NumVhist_vdd = objVendaDistratoInfo.NumVhist_vdd
				objInfoChave.Num_vdd = objVendaDistratoInfo.Num_vdd
				MyBase.FindByPrimaryKey(objInfoChave)
				' A key that is not among the loaded rows leaves EOF set, and the local removal is
				' skipped without error.
				If Not Me.DefaultView.EOF Then
					' Deleting and then accepting only the current row removes just the matched
					' row from the loaded data and leaves pending changes on other rows alone.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
    End Sub

    Public Function GetInfoData() As VendaDistratoInfo
		Dim objVendaDistratoInfo As New VendaDistratoInfo
		' The view is read only when it sits at neither BOF nor EOF, that is, on a current row.
		' Otherwise the returned info keeps the default value of every field.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objVendaDistratoInfo.Empresa_vdd = Empresa_vdd
			objVendaDistratoInfo.Obra_vdd = Obra_vdd
			objVendaDistratoInfo.NumVend_vdd = NumVend_vdd
			objVendaDistratoInfo.NumVhist_vdd = NumVhist_vdd
			objVendaDistratoInfo.DataCalculo_vdd = DataCalculo_vdd
			objVendaDistratoInfo.DataCad_vdd = DataCad_vdd
			objVendaDistratoInfo.UsrCad_vdd = UsrCad_vdd
			' A null column is skipped, so the info keeps its default value for that field instead
			' of reading the column's property. Columns without this test are always read.
			If Not MyBase.IsColumnNull("DataAprov_vdd") Then
				objVendaDistratoInfo.DataAprov_vdd = DataAprov_vdd
			End If
			If Not MyBase.IsColumnNull("UsrAprov_vdd") Then
				objVendaDistratoInfo.UsrAprov_vdd = UsrAprov_vdd
			End If
			objVendaDistratoInfo.StatusAprov_vdd = StatusAprov_vdd
			If Not MyBase.IsColumnNull("EmpresaProc_vdd") Then
				objVendaDistratoInfo.EmpresaProc_vdd = EmpresaProc_vdd
			End If
			If Not MyBase.IsColumnNull("ObraProc_vdd") Then
				objVendaDistratoInfo.ObraProc_vdd = ObraProc_vdd
			End If
			If Not MyBase.IsColumnNull("NumProc_vdd") Then
				objVendaDistratoInfo.NumProc_vdd = NumProc_vdd
			End If
			objVendaDistratoInfo.CorrigirProd_vdd = CorrigirProd_vdd
			objVendaDistratoInfo.ComPlanoIdxProd_vdd = ComPlanoIdxProd_vdd
			If Not MyBase.IsColumnNull("CodIdxProd_vdd") Then
				objVendaDistratoInfo.CodIdxProd_vdd = CodIdxProd_vdd
			End If
			objVendaDistratoInfo.GrupoIdxProd_vdd = GrupoIdxProd_vdd
			objVendaDistratoInfo.CorrigirParc_vdd = CorrigirParc_vdd
			objVendaDistratoInfo.ComPlanoIdxParc_vdd = ComPlanoIdxParc_vdd
			If Not MyBase.IsColumnNull("CodIdxParc_vdd") Then
				objVendaDistratoInfo.CodIdxParc_vdd = CodIdxParc_vdd
			End If
			objVendaDistratoInfo.CorrigirCustaSeg_vdd = CorrigirCustaSeg_vdd
			objVendaDistratoInfo.DevPorcMin_vdd = DevPorcMin_vdd
			objVendaDistratoInfo.PorcMinRec_vdd = PorcMinRec_vdd
			objVendaDistratoInfo.AbaterCustaSeg_vdd = AbaterCustaSeg_vdd
			objVendaDistratoInfo.AbaterDesc_vdd = AbaterDesc_vdd
			objVendaDistratoInfo.NumParcDev_vdd = NumParcDev_vdd
			objVendaDistratoInfo.ValTotDistrato_vdd = ValTotDistrato_vdd
			objVendaDistratoInfo.ValCessao_vdd = ValCessao_vdd
			If Not MyBase.IsColumnNull("Anexos_vdd") Then
				objVendaDistratoInfo.Anexos_vdd = Anexos_vdd
			End If
			If Not MyBase.IsColumnNull("DataVenc_vdd") Then
				objVendaDistratoInfo.DataVenc_vdd = DataVenc_vdd
			End If
			If Not MyBase.IsColumnNull("FrequenciaDia_vdd") Then
				objVendaDistratoInfo.FrequenciaDia_vdd = FrequenciaDia_vdd
			End If
			If Not MyBase.IsColumnNull("GerarProcPgto_vdd") Then
				objVendaDistratoInfo.GerarProcPgto_vdd = GerarProcPgto_vdd
			End If
			If Not MyBase.IsColumnNull("TipoDistrato_vdd") Then
				objVendaDistratoInfo.TipoDistrato_vdd = TipoDistrato_vdd
			End If
			If Not MyBase.IsColumnNull("DataAssinatura_vdd") Then
				objVendaDistratoInfo.DataAssinatura_vdd = DataAssinatura_vdd
			End If
			If Not MyBase.IsColumnNull("CategDistrato_vdd") Then
				objVendaDistratoInfo.CategDistrato_vdd = CategDistrato_vdd
			End If
			If Not MyBase.IsColumnNull("PermitirGerarProcDistNaoAprov_vdd") Then
				objVendaDistratoInfo.PermitirGerarProcDistNaoAprov_vdd = PermitirGerarProcDistNaoAprov_vdd
			End If
			If Not MyBase.IsColumnNull("EmpresaBanco_vdd") Then
				objVendaDistratoInfo.EmpresaBanco_vdd = EmpresaBanco_vdd
			End If
			If Not MyBase.IsColumnNull("NumeroBanco_vdd") Then
				objVendaDistratoInfo.NumeroBanco_vdd = NumeroBanco_vdd
			End If
			If Not MyBase.IsColumnNull("ContaBanco_vdd") Then
				objVendaDistratoInfo.ContaBanco_vdd = ContaBanco_vdd
			End If
			' Num_vdd and TipoAditivo_vdd come last here too, matching the order used by AddNew
			' and CreateParameters.
			objVendaDistratoInfo.Num_vdd = Num_vdd
			objVendaDistratoInfo.TipoAditivo_vdd = TipoAditivo_vdd
		End If
		Return objVendaDistratoInfo
    End Function

	''' <summary>
	''' Cria uma propriedade para cada parametro
	''' </summary>
	''' <remarks>
	''' Classe criada para ter acesso rapido via intellisense
	''' aos parametros da stored procedure.
	''' </remarks>
	<ComVisible(False)> _
	Partial Public Class Parameters
		Public Sub New()
		End Sub

		''' <summary>
		''' Every getter calls CriaADODBAParameter on each read instead of returning a stored field.
		''' The name carries the @ prefix, and the size argument is 0 for fixed-width types such as
		''' SmallInt, Int, TinyInt and DateTime.
		''' </summary>
		Public Shared ReadOnly Property Empresa_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vdd", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_vdd() As UAUADODB.Parameter
			Get
				' VarChar parameters pass their length as the size. Obra_vdd, ObraProc_vdd and
				' CodIdxProd_vdd use 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vdd", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vdd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVhist_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_vdd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCalculo_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCalculo_vdd", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vdd", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_vdd() As UAUADODB.Parameter
			Get
				' UsrCad_vdd and UsrAprov_vdd are both VarChar with size 8.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vdd", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAprov_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_vdd", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAprov_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_vdd", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property StatusAprov_vdd() As UAUADODB.Parameter
			Get
				' StatusAprov_vdd is TinyInt, as are CorrigirProd_vdd, ComPlanoIdxProd_vdd and
				' GrupoIdxProd_vdd below.
				Return UAUADODBUtil.CriaADODBAParameter("@StatusAprov_vdd", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_vdd", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_vdd", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_vdd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CorrigirProd_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CorrigirProd_vdd", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ComPlanoIdxProd_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ComPlanoIdxProd_vdd", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodIdxProd_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodIdxProd_vdd", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property GrupoIdxProd_vdd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@GrupoIdxProd_vdd", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

End Class
