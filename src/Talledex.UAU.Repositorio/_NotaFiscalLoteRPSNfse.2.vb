' Validates NotaFiscalLoteRPSNfseInfo value objects and moves them into and out of the entity's
' ADO recordset. Insert, Alter and AddNew first run ValidaDados, which throws
' ExceptionValoresInvalidos naming the columns that fail. AddNew then either reuses a loaded row
' with the same key or appends a new row, and copies each column across. Delete removes the row
' through the base class and then drops the matching loaded row, saving and restoring the view's
' position and filter around the lookup. GetInfoData copies the current row back out into a new
' info object.
Imports System 
Imports System.Data.SqlClient 

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _NotaFiscalLoteRPSNfse

#Region "Funções Inseridas"
	''' <summary>
	''' ValidaDados only delegates to the null checks. Every Try block here rethrows with a bare
	''' Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objNotaFiscalLoteRPSNfseInfo As NotaFiscalLoteRPSNfseInfo)
		Try
			ValidaDadosNotNull(objNotaFiscalLoteRPSNfseInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_nflt As Integer)
		Try
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Collects the names of required columns that are found empty into sMensagem as a
	''' comma-separated list, so one exception reports every failing column. When both checks fail
	''' the list reads "DataCad_nflt,UsrCad_nflt,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objNotaFiscalLoteRPSNfseInfo As NotaFiscalLoteRPSNfseInfo)
		Dim sMensagem As String = ""

		Try

			If objNotaFiscalLoteRPSNfseInfo.DataCad_nflt = "#12:00:00 AM#" Then
				sMensagem = sMensagem & "DataCad_nflt,"
			End If
			If objNotaFiscalLoteRPSNfseInfo.UsrCad_nflt Is Nothing Then
				sMensagem = sMensagem & "UsrCad_nflt,"
			End If
			' Throws only after both checks have run, so the message lists all failing columns
			' rather than only the first one.
			If sMensagem <> "" Then Throw New ExceptionValoresInvalidos("", sMensagem)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

	''' <summary>
	''' Works as an upsert on the loaded view. When rows are loaded and one has the same Num_nflt,
	''' the setters below overwrite that row in place instead of appending a duplicate. With no rows
	''' loaded the search is skipped and a row is always appended.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objNotaFiscalLoteRPSNfseInfo As NotaFiscalLoteRPSNfseInfo)
		Try
			ValidaDados(objNotaFiscalLoteRPSNfseInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objNotaFiscalLoteRPSNfseInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Num_nflt = objNotaFiscalLoteRPSNfseInfo.Num_nflt
			Me.DataCad_nflt = objNotaFiscalLoteRPSNfseInfo.DataCad_nflt
			' A null ObsRetorno_nflt on the info object becomes a column null here, not an empty
			' string.
			If objNotaFiscalLoteRPSNfseInfo.IsColumnNull(objNotaFiscalLoteRPSNfseInfo.ColumnNames().ObsRetorno_nflt) Then
				Me.SetColumnNull(objNotaFiscalLoteRPSNfseInfo.ColumnNames().ObsRetorno_nflt)
			Else
				Me.ObsRetorno_nflt = objNotaFiscalLoteRPSNfseInfo.ObsRetorno_nflt
			End If
			Me.TipoEnvio_nflt = objNotaFiscalLoteRPSNfseInfo.TipoEnvio_nflt
			Me.UsrCad_nflt = objNotaFiscalLoteRPSNfseInfo.UsrCad_nflt
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Insert(ByVal objNotaFiscalLoteRPSNfseInfo As NotaFiscalLoteRPSNfseInfo)
		Try
			ValidaDados(objNotaFiscalLoteRPSNfseInfo)
			MyBase.Insert(objNotaFiscalLoteRPSNfseInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objNotaFiscalLoteRPSNfseInfo As NotaFiscalLoteRPSNfseInfo)
		Try
			ValidaDados(objNotaFiscalLoteRPSNfseInfo)
			MyBase.Alter(objNotaFiscalLoteRPSNfseInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal Num_nflt As Integer)
		Try
			ValidaDELETE(Num_nflt)
			' Builds a key-only info object so both Delete overloads share one path.
			Dim valueObject As New NotaFiscalLoteRPSNfseInfo()

			valueObject.Num_nflt = Num_nflt
            Me.Delete(valueObject)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objNotaFiscalLoteRPSNfseInfo As NotaFiscalLoteRPSNfseInfo)
        Dim objNotaFiscalLoteRPSNfse As New NotaFiscalLoteRPSNfse()
        Try

            ValidaDELETE(objNotaFiscalLoteRPSNfseInfo.Num_nflt)
            ' The database delete runs first, and the in-memory row is removed only afterwards.
            MyBase.Delete(objNotaFiscalLoteRPSNfseInfo)

            If Me.RowCount <> 0 Then ''Se tiver registro, posiciona na chave.
                ' Position and filter are saved because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro runs whether or not a row matched.
                Me.ArmazenarPosicaoEFiltro()
                Dim objNotaFiscalLoteRPSNfseInfoKey As New NotaFiscalLoteRPSNfseInfo
                objNotaFiscalLoteRPSNfseInfoKey.Num_nflt = objNotaFiscalLoteRPSNfseInfo.Num_nflt
                Me.FindByPrimaryKey(objNotaFiscalLoteRPSNfseInfoKey)
                If Me.DefaultView.EOF = False Then ''Remove o registro somente se ele existir, pois pode ser q ja foi deletado na btStore
                    CType(Me.DefaultView, UAUADODB.Recordset).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' AcceptChanges is limited to the current row with adAffectCurrent, so other
                    ' rows in the view are not touched.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As NotaFiscalLoteRPSNfseInfo

        Dim objNotaFiscalLoteRPSNfseInfo As New NotaFiscalLoteRPSNfseInfo

		' When there is no current row (BOF or EOF), the info object is returned unfilled.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

			objNotaFiscalLoteRPSNfseInfo.Num_nflt = Me.Num_nflt

			objNotaFiscalLoteRPSNfseInfo.DataCad_nflt = Me.DataCad_nflt

			' ObsRetorno_nflt is copied only when the column is not null, so a null column leaves
			' the info object's default value.
			If Not Me.IsColumnNull(ColumnNames.ObsRetorno_nflt) Then
				objNotaFiscalLoteRPSNfseInfo.ObsRetorno_nflt = Me.ObsRetorno_nflt
			End If

			objNotaFiscalLoteRPSNfseInfo.TipoEnvio_nflt = Me.TipoEnvio_nflt

			objNotaFiscalLoteRPSNfseInfo.UsrCad_nflt = Me.UsrCad_nflt
		End If

		Return objNotaFiscalLoteRPSNfseInfo


	End Function
End Class
