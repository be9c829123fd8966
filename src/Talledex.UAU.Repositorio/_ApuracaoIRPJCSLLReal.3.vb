' Maps one kind of assessment record between an info object and the current row of an ADO-backed
' recordset, and builds the ADO command parameters for its columns. Writes go through ValidaDados
' first, which throws a single exception naming every required field that is unset. AddNew edits
' the local recordset in place: it overwrites the matching row if one is loaded and appends a row
' otherwise, while Insert, Alter and Delete hand the info object to the base entity. After a
' delete, the same row is also dropped from the cached recordset. GetInfoData reads the current
' row back into a new info object.
Imports System
Imports Talledex.UAU.RecordSet
Imports Talledex.UAU.DAL
Imports UAUADOCOM = UAUADODB
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data


Partial Public MustInherit Class _ApuracaoIRPJCSLLReal
	Inherits SqlClientEntity



	''' <summary>
	''' Appends one parameter per column, with the key Num_aicr last, after every data column. The
	''' append order is the order of the command's parameter collection, so command text that binds
	''' by position must list its placeholders in exactly this sequence. Each Parameters getter
	''' calls the factory again on every access.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADOCOM.Command)
		
				cmd.Parameters.Append(Parameters.Empresa_aicr)
			
				cmd.Parameters.Append(Parameters.TipoApur_aicr)
			
				cmd.Parameters.Append(Parameters.MesAnoApuracao_aicr)
			
				cmd.Parameters.Append(Parameters.Trimestre_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotResultado_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotAdicoesIRPJ_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotAdicoesCSLL_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotExclusoesIRPJ_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotExclusoesCSLL_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotLucroRealIRPJ_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotLucroRealCSLL_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotPrejuizoFiscalAnterior_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotPrejuizoFiscalIRPJ_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotPrejuizoFiscalCSLL_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotBaseIRPJ_aicr)
			
				cmd.Parameters.Append(Parameters.ValIRPJ_aicr)
			
				cmd.Parameters.Append(Parameters.ValAdicIRPJ_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotCreditoIRRF_aicr)
			
				cmd.Parameters.Append(Parameters.ValIRPJpagar_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotBaseCSLL_aicr)
			
				cmd.Parameters.Append(Parameters.ValCSLL_aicr)
			
				cmd.Parameters.Append(Parameters.ValTotCreditoCSLL_aicr)
			
				cmd.Parameters.Append(Parameters.ValCSLLpagar_aicr)
			
				cmd.Parameters.Append(Parameters.ValIRPJliquido_aicr)
			
				cmd.Parameters.Append(Parameters.ValCSLLliquido_aicr)
			
				cmd.Parameters.Append(Parameters.NumCimpIRPJ_aicr)
			
				cmd.Parameters.Append(Parameters.NumCimpCSLL_aicr)
			
				cmd.Parameters.Append(Parameters.ValCreditoIRRFProxExercicio_aicrv)
			
				cmd.Parameters.Append(Parameters.ValCreditoCSLLProxExercicio_aicrv)
			
				cmd.Parameters.Append(Parameters.UsrCad_aicr)
			
				cmd.Parameters.Append(Parameters.DataCad_aicr)
			
				cmd.Parameters.Append(Parameters.Num_aicr)
			
	End Sub
	
	''' <summary>
	''' The key is the single column Num_aicr, which is also reported as the identity column below;
	''' FindByPrimaryKey in AddNew and Delete matches on it.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_aicr"}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		Return "Num_aicr"
	End Function
	
	
	''' <summary>
	''' Moves the cursor to a zero-based position by rewinding and stepping forward. An Index of
	''' RowCount or more steps to the last row. An Index of zero or less stops on the first row.
	''' For example, Index 3 rewinds and makes three MoveNext calls, landing on the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With RowCount 5 and Index 7, the loop runs 0 To 3, which is four MoveNext calls from the
		' first row, landing on the fifth and last row. With RowCount 0 every Index of zero or
		' more takes this branch, and the loop 0 To -2 runs no times, so only Rewind happens.
		If (Index >= RowCount) Then
			Rewind()
			Dim i As Integer
			For i = 0 To (RowCount - 2)
				MoveNext()
			Next
		Else
			' Negative indexes are handled like zero, not rejected.
			If (Index <= 0) Then
				Rewind()
			Else
				Dim j As Integer
				Rewind()
				For j = 0 To (Index - 1)
					MoveNext()
				Next
			End If
		End If
	End Sub

	''' <summary>
	''' Creates the proxy on first access and registers it with the base query only then. Later
	''' calls return the same instance, so joins added through it accumulate on the one object the
	''' query already holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
			
		Get
			' The Nothing check keeps SetJoins to a single call per entity; without it each read
			' would replace the query's joins with an empty proxy.
			If IsNothing(Me._joins) Then
				Me._joins = New JoinsProxy()
				MyBase.Query.SetJoins(Me._joins)
			End If			
			
			Return Me._joins
		End Get
		
	End Property
	''' <summary>
	''' Runs before any data change in AddNew, Insert and Alter. The Catch with a bare Throw
	''' rethrows the original exception with its stack intact, so callers see
	''' ExceptionValoresInvalidos unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objApuracaoIRPJCSLLRealInfo As ApuracaoIRPJCSLLRealInfo)
		Try
				ValidaDadosNotNull(objApuracaoIRPJCSLLRealInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Both Delete overloads call this before anything is removed, so a check that throws here
	''' stops the delete entirely. The overload taking a key reaches it twice, once directly and
	''' once through the info overload.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Num_aicr As Integer)
	
	End Sub	

	''' <summary>
	''' Collects the names of unset required fields into one comma-separated string and throws a
	''' single exception, so the caller learns about every missing field at once. Example: both
	''' dates left at the default while UsrCad_aicr is set gives "MesAnoApuracao_aicr,DataCad_aicr,"
	''' with a trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objApuracaoIRPJCSLLRealInfo As ApuracaoIRPJCSLLRealInfo)

		Dim strCampos As String = ""

		Try
	
			' A time-only midnight literal converts to the default Date value, so a date that was
			' never assigned counts as missing.
			If objApuracaoIRPJCSLLRealInfo.MesAnoApuracao_aicr = CDate("#12:00:00 AM#") Then
				strCampos += "MesAnoApuracao_aicr,"
			End If
			
			' Only Nothing is rejected; an empty string passes this check.
			If objApuracaoIRPJCSLLRealInfo.UsrCad_aicr Is Nothing Then
				strCampos += "UsrCad_aicr,"
			End If
			
			If objApuracaoIRPJCSLLRealInfo.DataCad_aicr = CDate("#12:00:00 AM#") Then
				strCampos += "DataCad_aicr,"
			End If
			
			' An empty list means all three required fields were present, and the method returns
			' without throwing.
			If strCampos <> "" Then Throw New ExceptionValoresInvalidos("", strCampos)
			
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Acts as an upsert on the cached recordset. When rows are loaded, FindByPrimaryKey looks for
	''' the info's Num_aicr: if it is found, that row becomes current and is overwritten; if the
	''' view ends at EOF, a new row is appended. With no rows loaded, a row is always appended.
	''' Num_aicr itself is never copied onto the row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objApuracaoIRPJCSLLRealInfo As ApuracaoIRPJCSLLRealInfo)
	
		Try

			ValidaDados(objApuracaoIRPJCSLLRealInfo)
	
			If Me.RowCount <> 0 Then

				'SE O REGISTRO JA EXISTE ALTERA, CASO CONTRÁRIO INSERE
				Me.FindByPrimaryKey(objApuracaoIRPJCSLLRealInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else
				MyBase.AddNew()
			End If

			' Every assignment below writes into whichever row the previous step left current,
			' either the found row or the newly appended one.
			Empresa_aicr = objApuracaoIRPJCSLLRealInfo.Empresa_aicr
		
			TipoApur_aicr = objApuracaoIRPJCSLLRealInfo.TipoApur_aicr
		
			MesAnoApuracao_aicr = objApuracaoIRPJCSLLRealInfo.MesAnoApuracao_aicr
		
				' Trimestre_aicr and the two NumCimp columns are the nullable ones. A null in the
				' source is mirrored with SetColumnNull, so the info object's default number is
				' not stored in their place.
				If objApuracaoIRPJCSLLRealInfo.IsColumnNull(objApuracaoIRPJCSLLRealInfo.ColumnNames.Trimestre_aicr) Then
					SetColumnNull(objApuracaoIRPJCSLLRealInfo.ColumnNames.Trimestre_aicr)
				Else
					Trimestre_aicr = objApuracaoIRPJCSLLRealInfo.Trimestre_aicr
				End If
			
			ValTotResultado_aicr = objApuracaoIRPJCSLLRealInfo.ValTotResultado_aicr
		
			ValTotAdicoesIRPJ_aicr = objApuracaoIRPJCSLLRealInfo.ValTotAdicoesIRPJ_aicr
		
			ValTotAdicoesCSLL_aicr = objApuracaoIRPJCSLLRealInfo.ValTotAdicoesCSLL_aicr
		
			ValTotExclusoesIRPJ_aicr = objApuracaoIRPJCSLLRealInfo.ValTotExclusoesIRPJ_aicr
		
			ValTotExclusoesCSLL_aicr = objApuracaoIRPJCSLLRealInfo.ValTotExclusoesCSLL_aicr
		
			ValTotLucroRealIRPJ_aicr = objApuracaoIRPJCSLLRealInfo.ValTotLucroRealIRPJ_aicr
		
			ValTotLucroRealCSLL_aicr = objApuracaoIRPJCSLLRealInfo.ValTotLucroRealCSLL_aicr
		
			ValTotPrejuizoFiscalAnterior_aicr = objApuracaoIRPJCSLLRealInfo.ValTotPrejuizoFiscalAnterior_aicr
		
			ValTotPrejuizoFiscalIRPJ_aicr = objApuracaoIRPJCSLLRealInfo.ValTotPrejuizoFiscalIRPJ_aicr
		
			ValTotPrejuizoFiscalCSLL_aicr = objApuracaoIRPJCSLLRealInfo.ValTotPrejuizoFiscalCSLL_aicr
		
			ValTotBaseIRPJ_aicr = objApuracaoIRPJCSLLRealInfo.ValTotBaseIRPJ_aicr
		
			ValIRPJ_aicr = objApuracaoIRPJCSLLRealInfo.ValIRPJ_aicr
		
			ValAdicIRPJ_aicr = objApuracaoIRPJCSLLRealInfo.ValAdicIRPJ_aicr
		
			ValTotCreditoIRRF_aicr = objApuracaoIRPJCSLLRealInfo.ValTotCreditoIRRF_aicr
		
			ValIRPJpagar_aicr = objApuracaoIRPJCSLLRealInfo.ValIRPJpagar_aicr
		
			ValTotBaseCSLL_aicr = objApuracaoIRPJCSLLRealInfo.ValTotBaseCSLL_aicr
		
			ValCSLL_aicr = objApuracaoIRPJCSLLRealInfo.ValCSLL_aicr
		
			ValTotCreditoCSLL_aicr = objApuracaoIRPJCSLLRealInfo.ValTotCreditoCSLL_aicr
		
			ValCSLLpagar_aicr = objApuracaoIRPJCSLLRealInfo.ValCSLLpagar_aicr
		
			ValIRPJliquido_aicr = objApuracaoIRPJCSLLRealInfo.ValIRPJliquido_aicr
		
			ValCSLLliquido_aicr = objApuracaoIRPJCSLLRealInfo.ValCSLLliquido_aicr
		
				If objApuracaoIRPJCSLLRealInfo.IsColumnNull(objApuracaoIRPJCSLLRealInfo.ColumnNames.NumCimpIRPJ_aicr) Then
					SetColumnNull(objApuracaoIRPJCSLLRealInfo.ColumnNames.NumCimpIRPJ_aicr)
				Else
					NumCimpIRPJ_aicr = objApuracaoIRPJCSLLRealInfo.NumCimpIRPJ_aicr
				End If
			
				If objApuracaoIRPJCSLLRealInfo.IsColumnNull(objApuracaoIRPJCSLLRealInfo.ColumnNames.NumCimpCSLL_aicr) Then
					SetColumnNull(objApuracaoIRPJCSLLRealInfo.ColumnNames.NumCimpCSLL_aicr)
				Else
					NumCimpCSLL_aicr = objApuracaoIRPJCSLLRealInfo.NumCimpCSLL_aicr
				End If
			
			' The two columns ending in _aicrv are copied like any other value column; only their
			' names differ from the rest.
			ValCreditoIRRFProxExercicio_aicrv = objApuracaoIRPJCSLLRealInfo.ValCreditoIRRFProxExercicio_aicrv
		
			ValCreditoCSLLProxExercicio_aicrv = objApuracaoIRPJCSLLRealInfo.ValCreditoCSLLProxExercicio_aicrv
		
			UsrCad_aicr = objApuracaoIRPJCSLLRealInfo.UsrCad_aicr
		
			DataCad_aicr = objApuracaoIRPJCSLLRealInfo.DataCad_aicr
		
		
		Catch e As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates, then passes the whole info object to the base insert. The return value is read
	''' from the info object's Num_aicr after that call, so it reflects whatever the base insert
	''' left there.
	''' </summary>
	Public Function Insert(ByVal objApuracaoIRPJCSLLRealInfo As ApuracaoIRPJCSLLRealInfo) As  Integer 
	
		Try

			ValidaDados(objApuracaoIRPJCSLLRealInfo)
	
			MyBase.Insert(objApuracaoIRPJCSLLRealInfo)
	
			Return objApuracaoIRPJCSLLRealInfo.Num_aicr 
	
		Catch e As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Same validation as Insert and AddNew, then the base update receives the info object
	''' unchanged.
	''' </summary>
	Public Sub Alter(ByVal objApuracaoIRPJCSLLRealInfo As ApuracaoIRPJCSLLRealInfo)
	
		Try

			ValidaDados(objApuracaoIRPJCSLLRealInfo)

				MyBase.Alter(objApuracaoIRPJCSLLRealInfo)
		
		Catch e As Exception
			Throw
		End Try

	End Sub
	
	''' <summary>
	''' Builds an info object that carries only the key and delegates to the info overload, so a
	''' delete needs nothing but Num_aicr.
	''' </summary>
	Public Sub Delete(ByVal Num_aicr As Integer) 
	
		Try
			
			ValidaDELETE(Num_aicr)
			
			Dim objApuracaoIRPJCSLLRealInfo As New ApuracaoIRPJCSLLRealInfo()

			objApuracaoIRPJCSLLRealInfo.Num_aicr = Num_aicr
			
			Delete(objApuracaoIRPJCSLLRealInfo)

		Catch e As Exception
			Throw
		End Try
	
	End Sub

	''' <summary>
	''' Deletes through the base entity first, then keeps the cached recordset in step: if rows are
	''' loaded, it saves the current position and filter, removes the matching row locally, and
	''' restores position and filter. When no rows are loaded, only the base delete happens.
	''' </summary>
	Public Sub Delete(ByVal objApuracaoIRPJCSLLRealInfo As ApuracaoIRPJCSLLRealInfo)

		Dim objApuracaoIRPJCSLLReal As New ApuracaoIRPJCSLLReal()

		Try

			ValidaDELETE(objApuracaoIRPJCSLLRealInfo.Num_aicr)

			MyBase.Delete(objApuracaoIRPJCSLLRealInfo)

			If Me.RowCount <> 0 Then

				' Saved here because FindByPrimaryKey moves the cursor; it is paired with the
				' restore at the end of this branch.
				Me.ArmazenarPosicaoEFiltro()


			' The lookup object carries only the key copied from the argument.
			Dim objApuracaoIRPJCSLLRealInfoFind As new ApuracaoIRPJCSLLRealInfo()

				objApuracaoIRPJCSLLRealInfoFind.Num_aicr = objApuracaoIRPJCSLLRealInfo.Num_aicr
				Me.FindByPrimaryKey(objApuracaoIRPJCSLLRealInfoFind)

				' If the row is not cached, the view is at EOF and the local removal is skipped
				' without error.
				If Not Me.DefaultView.EOF Then

					' Both calls use adAffectCurrent, so only the found row is removed and
					' accepted; pending changes on other cached rows stay as they were.
					Me.DefaultView.Delete(UAUADOCOM.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADOCOM.AffectEnum.adAffectCurrent)

				End If

			Me.RestaurarPosicaoFiltro()

			End If

		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies every column of the current row into a new info object, including Num_aicr, which
	''' AddNew never writes.
	''' </summary>
	Public Function GetInfoData() As ApuracaoIRPJCSLLRealInfo
		Dim objApuracaoIRPJCSLLRealInfo As New ApuracaoIRPJCSLLRealInfo


		' With no current row the view has BOF or EOF set. In that case a new info object
		' with default values is returned.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

				objApuracaoIRPJCSLLRealInfo.Num_aicr = Num_aicr
			
				objApuracaoIRPJCSLLRealInfo.Empresa_aicr = Empresa_aicr
			
				objApuracaoIRPJCSLLRealInfo.TipoApur_aicr = TipoApur_aicr
			
				objApuracaoIRPJCSLLRealInfo.MesAnoApuracao_aicr = MesAnoApuracao_aicr
			
					' When a nullable column is null, the property is not set, so the info object
					' keeps its own default for that field instead of receiving a converted null.
					' The literal names used here must match the column names exactly.
					If Not Me.IsColumnNull("Trimestre_aicr") Then
						objApuracaoIRPJCSLLRealInfo.Trimestre_aicr = Trimestre_aicr
					End If
				
				objApuracaoIRPJCSLLRealInfo.ValTotResultado_aicr = ValTotResultado_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotAdicoesIRPJ_aicr = ValTotAdicoesIRPJ_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotAdicoesCSLL_aicr = ValTotAdicoesCSLL_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotExclusoesIRPJ_aicr = ValTotExclusoesIRPJ_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotExclusoesCSLL_aicr = ValTotExclusoesCSLL_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotLucroRealIRPJ_aicr = ValTotLucroRealIRPJ_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotLucroRealCSLL_aicr = ValTotLucroRealCSLL_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotPrejuizoFiscalAnterior_aicr = ValTotPrejuizoFiscalAnterior_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotPrejuizoFiscalIRPJ_aicr = ValTotPrejuizoFiscalIRPJ_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotPrejuizoFiscalCSLL_aicr = ValTotPrejuizoFiscalCSLL_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotBaseIRPJ_aicr = ValTotBaseIRPJ_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValIRPJ_aicr = ValIRPJ_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValAdicIRPJ_aicr = ValAdicIRPJ_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotCreditoIRRF_aicr = ValTotCreditoIRRF_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValIRPJpagar_aicr = ValIRPJpagar_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotBaseCSLL_aicr = ValTotBaseCSLL_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValCSLL_aicr = ValCSLL_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValTotCreditoCSLL_aicr = ValTotCreditoCSLL_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValCSLLpagar_aicr = ValCSLLpagar_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValIRPJliquido_aicr = ValIRPJliquido_aicr
			
				objApuracaoIRPJCSLLRealInfo.ValCSLLliquido_aicr = ValCSLLliquido_aicr
			
					' Same null handling as for Trimestre_aicr above, applied to the two NumCimp
					' columns.
					If Not Me.IsColumnNull("NumCimpIRPJ_aicr") Then
						objApuracaoIRPJCSLLRealInfo.NumCimpIRPJ_aicr = NumCimpIRPJ_aicr
					End If
				
					If Not Me.IsColumnNull("NumCimpCSLL_aicr") Then
						objApuracaoIRPJCSLLRealInfo.NumCimpCSLL_aicr = NumCimpCSLL_aicr
					End If
				
				objApuracaoIRPJCSLLRealInfo.ValCreditoIRRFProxExercicio_aicrv = ValCreditoIRRFProxExercicio_aicrv
			
				objApuracaoIRPJCSLLRealInfo.ValCreditoCSLLProxExercicio_aicrv = ValCreditoCSLLProxExercicio_aicrv
			
				objApuracaoIRPJCSLLRealInfo.UsrCad_aicr = UsrCad_aicr
			
				objApuracaoIRPJCSLLRealInfo.DataCad_aicr = DataCad_aicr
			

		End If

		Return objApuracaoIRPJCSLLRealInfo

	End Function
	
	''' <summary>
	''' Each property yields an ADO parameter named after its column with an "@" prefix. Money
	''' columns use the adDouble overload with the extra pair 18, 2. Key, code, flag and date
	''' columns use the SqlDbType overload with a single size argument of zero. ComVisible False
	''' keeps this nested class out of the COM interface.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		
		''' <summary>
		''' Integer key parameter; CreateParameters appends it after all data columns.
		''' </summary>
		Public Shared ReadOnly Property Num_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_aicr", SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' Empresa_aicr is SmallInt and TipoApur_aicr is TinyInt, so the values handed to these
		''' parameters must fit those ranges.
		''' </summary>
		Public Shared ReadOnly Property Empresa_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_aicr", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoApur_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoApur_aicr", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		''' <summary>
		''' Both date parameters are DateTime. The matching fields are required by
		''' ValidaDadosNotNull, so a validated write never sends the default date here.
		''' </summary>
		Public Shared ReadOnly Property MesAnoApuracao_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MesAnoApuracao_aicr", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		''' <summary>
		''' Trimestre_aicr is one of the three nullable columns that AddNew sets with SetColumnNull.
		''' </summary>
		Public Shared ReadOnly Property Trimestre_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Trimestre_aicr", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotResultado_aicr() As UAUADOCOM.Parameter
			Get
				' This is the first of the money parameters; every Val column uses this same form,
				' so a new value column should copy it.
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotResultado_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotAdicoesIRPJ_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotAdicoesIRPJ_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotAdicoesCSLL_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotAdicoesCSLL_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotExclusoesIRPJ_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotExclusoesIRPJ_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotExclusoesCSLL_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotExclusoesCSLL_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotLucroRealIRPJ_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotLucroRealIRPJ_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotLucroRealCSLL_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotLucroRealCSLL_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotPrejuizoFiscalAnterior_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotPrejuizoFiscalAnterior_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotPrejuizoFiscalIRPJ_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotPrejuizoFiscalIRPJ_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotPrejuizoFiscalCSLL_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotPrejuizoFiscalCSLL_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotBaseIRPJ_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotBaseIRPJ_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValIRPJ_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValIRPJ_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValAdicIRPJ_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValAdicIRPJ_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotCreditoIRRF_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotCreditoIRRF_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValIRPJpagar_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValIRPJpagar_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotBaseCSLL_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotBaseCSLL_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCSLL_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCSLL_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotCreditoCSLL_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotCreditoCSLL_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCSLLpagar_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCSLLpagar_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValIRPJliquido_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValIRPJliquido_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCSLLliquido_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCSLLliquido_aicr", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		''' <summary>
		''' The two NumCimp parameters are Int, and these columns may be null on the row, as AddNew
		''' and GetInfoData show.
		''' </summary>
		Public Shared ReadOnly Property NumCimpIRPJ_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIRPJ_aicr", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumCimpCSLL_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCSLL_aicr", SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' The _aicrv parameters follow the same money form as the other value columns.
		''' </summary>
		Public Shared ReadOnly Property ValCreditoIRRFProxExercicio_aicrv() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCreditoIRRFProxExercicio_aicrv", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCreditoCSLLProxExercicio_aicrv() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCreditoCSLLProxExercicio_aicrv", UAUADOCOM.DataTypeEnum.adDouble, 18,2)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_aicr() As UAUADOCOM.Parameter
			Get
				' The user column is VarChar with size 8, the only parameter that passes a nonzero
				' single size. ValidaDadosNotNull requires it to be non-Nothing, but it does not
				' check its length.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_aicr", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_aicr() As UAUADOCOM.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_aicr", SqlDbType.DateTime, 0)
			End Get
		End Property
		
	End Class
	
	<Microsoft.VisualBasic.ComClass()>
	Partial Public Class ApuracaoIRPJCSLLRealColumnNames

		''' <summary>
		''' Each property returns its own name as a string, so callers can refer to a column without
		''' typing a literal. The returned text must stay identical to the recordset column name, or
		''' IsColumnNull and SetColumnNull lookups by that name will miss.
		''' </summary>
		Public ReadOnly Property Num_aicr As String
			Get
				Return "Num_aicr"
			End Get
		End Property

		Public ReadOnly Property Empresa_aicr As String
			Get
				Return "Empresa_aicr"
			End Get
		End Property

		Public ReadOnly Property TipoApur_aicr As String
			Get
				Return "TipoApur_aicr"
			End Get
		End Property

		Public ReadOnly Property MesAnoApuracao_aicr As String
			Get
				Return "MesAnoApuracao_aicr"
			End Get
		End Property

		''' <summary>
		''' The same string is passed as a literal in GetInfoData, so renaming the column means
		''' changing both places.
		''' </summary>
		Public ReadOnly Property Trimestre_aicr As String
			Get
				Return "Trimestre_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotResultado_aicr As String
			Get
				Return "ValTotResultado_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotAdicoesIRPJ_aicr As String
			Get
				Return "ValTotAdicoesIRPJ_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotAdicoesCSLL_aicr As String
			Get
				Return "ValTotAdicoesCSLL_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotExclusoesIRPJ_aicr As String
			Get
				Return "ValTotExclusoesIRPJ_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotExclusoesCSLL_aicr As String
			Get
				Return "ValTotExclusoesCSLL_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotLucroRealIRPJ_aicr As String
			Get
				Return "ValTotLucroRealIRPJ_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotLucroRealCSLL_aicr As String
			Get
				Return "ValTotLucroRealCSLL_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotPrejuizoFiscalAnterior_aicr As String
			Get
				Return "ValTotPrejuizoFiscalAnterior_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotPrejuizoFiscalIRPJ_aicr As String
			Get
				Return "ValTotPrejuizoFiscalIRPJ_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotPrejuizoFiscalCSLL_aicr As String
			Get
				Return "ValTotPrejuizoFiscalCSLL_aicr"
			End Get
		End Property

		Public ReadOnly Property ValTotBaseIRPJ_aicr As String
			Get
				Return "ValTotBaseIRPJ_aicr"
			End Get
		End Property

		Public ReadOnly Property ValIRPJ_aicr As String
			Get
				Return "ValIRPJ_aicr"
			End Get
		End Property

	End Class

End Class
