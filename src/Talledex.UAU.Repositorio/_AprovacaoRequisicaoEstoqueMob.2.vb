' Validates and writes AprovacaoRequisicaoEstoqueMob records passed in as
' AprovacaoRequisicaoEstoqueMobInfo objects. AddNew, Insert and Alter each run ValidaDados first,
' which throws before any row or database change when a required value is missing, while the
' delete paths call ValidaDELETE, which checks nothing. Deleting by object removes the row through
' the base class and then drops the same row from the locally loaded view, keeping the caller's
' cursor and filter. GetInfoData copies the current row back out into an info object.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery



Partial Public MustInherit Class _AprovacaoRequisicaoEstoqueMob

	''' <summary>
	''' The Try/Catch only rethrows, so any exception from ValidaDadosNotNull reaches the caller
	''' with its stack intact.
	''' </summary>
	Private Sub ValidaDados(ByVal objAprovacaoRequisicaoEstoqueMobInfo As AprovacaoRequisicaoEstoqueMobInfo)
		Try
			Me.ValidaDadosNotNull(objAprovacaoRequisicaoEstoqueMobInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal NumAprovReqEst_apRest As Long)
	End Sub

	''' <summary>
	''' Collects the name of every missing required column into one comma-terminated list before
	''' throwing, so one call reports all failures at once; for example, a missing ObraReqEst_apRest
	''' and QuemAprovouReqEst_apRest give "ObraReqEst_apRest,QuemAprovouReqEst_apRest,".
	''' NumReqEst_apRest, EmpresaReqEst_apRest and AprovadaReqEst_apRest are value types and are not
	''' checked, and an empty string passes the Is Nothing tests.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAprovacaoRequisicaoEstoqueMobInfo As AprovacaoRequisicaoEstoqueMobInfo)

		Dim nomesColunasNaoNulas As String = ""
		
		Try
			
			If objAprovacaoRequisicaoEstoqueMobInfo.ObraReqEst_apRest Is Nothing Then
				nomesColunasNaoNulas &= "ObraReqEst_apRest,"
			End If

			If objAprovacaoRequisicaoEstoqueMobInfo.ObservacaoReqEst_apRest Is Nothing Then
				nomesColunasNaoNulas &= "ObservacaoReqEst_apRest,"
			End If

			If objAprovacaoRequisicaoEstoqueMobInfo.QuemAprovouReqEst_apRest Is Nothing Then
				nomesColunasNaoNulas &= "QuemAprovouReqEst_apRest,"
			End If

			' The date is a value type, so it is compared with the literal shown here instead of
			' being tested against Nothing.
			If objAprovacaoRequisicaoEstoqueMobInfo.DataAprovReqEst_apRest = "#12:00:00 AM#" Then
				nomesColunasNaoNulas &= "DataAprovReqEst_apRest,"
			End If

			If nomesColunasNaoNulas <> "" Then
				Throw New Talledex.UAU.DAL.ExceptionValoresInvalidos("", nomesColunasNaoNulas)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' When rows are loaded, it looks for one with the info's primary key and, if found, overwrites
	''' that row in place instead of adding a duplicate; with no rows loaded it always adds a new
	''' row. This method does not copy the key itself onto the row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAprovacaoRequisicaoEstoqueMobInfo As AprovacaoRequisicaoEstoqueMobInfo)

		Try
			Me.ValidaDados(objAprovacaoRequisicaoEstoqueMobInfo)

			If Me.RowCount <> 0 Then

				MyBase.FindByPrimaryKey(objAprovacaoRequisicaoEstoqueMobInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else
				MyBase.AddNew()

			End If

			Me.NumReqEst_apRest = objAprovacaoRequisicaoEstoqueMobInfo.NumReqEst_apRest
			Me.EmpresaReqEst_apRest = objAprovacaoRequisicaoEstoqueMobInfo.EmpresaReqEst_apRest
			Me.ObraReqEst_apRest = objAprovacaoRequisicaoEstoqueMobInfo.ObraReqEst_apRest
			Me.ObservacaoReqEst_apRest = objAprovacaoRequisicaoEstoqueMobInfo.ObservacaoReqEst_apRest
			Me.AprovadaReqEst_apRest = objAprovacaoRequisicaoEstoqueMobInfo.AprovadaReqEst_apRest
			Me.QuemAprovouReqEst_apRest = objAprovacaoRequisicaoEstoqueMobInfo.QuemAprovouReqEst_apRest
			Me.DataAprovReqEst_apRest = objAprovacaoRequisicaoEstoqueMobInfo.DataAprovReqEst_apRest


		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Returns the info object's NumAprovReqEst_apRest as read after MyBase.Insert; because the
	''' column is a Long, CInt throws OverflowException for a key above Integer.MaxValue.
	''' </summary>
	Public Function Insert(ByVal objAprovacaoRequisicaoEstoqueMobInfo As AprovacaoRequisicaoEstoqueMobInfo) As Integer
		Try
			Me.ValidaDados(objAprovacaoRequisicaoEstoqueMobInfo)
		
			MyBase.Insert(objAprovacaoRequisicaoEstoqueMobInfo)

			Return CInt(objAprovacaoRequisicaoEstoqueMobInfo.NumAprovReqEst_apRest)

		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Sub Alter(ByVal objAprovacaoRequisicaoEstoqueMobInfo As AprovacaoRequisicaoEstoqueMobInfo)
		Try
			Me.ValidaDados(objAprovacaoRequisicaoEstoqueMobInfo)

			MyBase.Alter(objAprovacaoRequisicaoEstoqueMobInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object that carries only the key and skips ValidaDados, so the unset fields
	''' are not rejected.
	''' </summary>
	Public Sub Delete(ByVal NumAprovReqEst_apRest As Long)
		Dim objAprovacaoRequisicaoEstoqueMobInfo As AprovacaoRequisicaoEstoqueMobInfo
		
		Try
			Me.ValidaDELETE(NumAprovReqEst_apRest)

			objAprovacaoRequisicaoEstoqueMobInfo = New AprovacaoRequisicaoEstoqueMobInfo()
			objAprovacaoRequisicaoEstoqueMobInfo.NumAprovReqEst_apRest = NumAprovReqEst_apRest

			Me.Delete(objAprovacaoRequisicaoEstoqueMobInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objAprovacaoRequisicaoEstoqueMobInfo As AprovacaoRequisicaoEstoqueMobInfo)

		Dim entity As New AprovacaoRequisicaoEstoqueMob()
		
		Try
			Me.ValidaDELETE(objAprovacaoRequisicaoEstoqueMobInfo.NumAprovReqEst_apRest)

			MyBase.Delete(objAprovacaoRequisicaoEstoqueMobInfo)

			' The local cleanup runs only when rows are loaded; ArmazenarPosicaoEFiltro and
			' RestaurarPosicaoFiltro bracket the primary-key search so the caller's current row
			' and filter come back afterwards.
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()

				Dim objAprovacaoRequisicaoEstoqueMobInfoFiltro As New AprovacaoRequisicaoEstoqueMobInfo()

				objAprovacaoRequisicaoEstoqueMobInfoFiltro.NumAprovReqEst_apRest = objAprovacaoRequisicaoEstoqueMobInfo.NumAprovReqEst_apRest
				MyBase.FindByPrimaryKey(objAprovacaoRequisicaoEstoqueMobInfoFiltro)

				If Not Me.DefaultView.EOF Then
					' Removes only the matched row from the loaded view, then accepts the change
					' for that row alone.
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
	''' Copies the current row into a new info object. When the view is at BOF or EOF, meaning it
	''' has no current row, the info object is returned with default values.
	''' </summary>
	Public Overloads Function GetInfoData() As AprovacaoRequisicaoEstoqueMobInfo

		Dim objAprovacaoRequisicaoEstoqueMobInfo As New AprovacaoRequisicaoEstoqueMobInfo()

		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objAprovacaoRequisicaoEstoqueMobInfo.NumAprovReqEst_apRest = Me.NumAprovReqEst_apRest
			objAprovacaoRequisicaoEstoqueMobInfo.NumReqEst_apRest = Me.NumReqEst_apRest
			objAprovacaoRequisicaoEstoqueMobInfo.EmpresaReqEst_apRest = Me.EmpresaReqEst_apRest
			objAprovacaoRequisicaoEstoqueMobInfo.ObraReqEst_apRest = Me.ObraReqEst_apRest
			objAprovacaoRequisicaoEstoqueMobInfo.ObservacaoReqEst_apRest = Me.ObservacaoReqEst_apRest
			objAprovacaoRequisicaoEstoqueMobInfo.AprovadaReqEst_apRest = Me.AprovadaReqEst_apRest
			objAprovacaoRequisicaoEstoqueMobInfo.QuemAprovouReqEst_apRest = Me.QuemAprovouReqEst_apRest
			objAprovacaoRequisicaoEstoqueMobInfo.DataAprovReqEst_apRest = Me.DataAprovReqEst_apRest
		End If

		Return objAprovacaoRequisicaoEstoqueMobInfo

	End Function

End Class
