' Moves one confirmed-event row between the inherited SqlClientEntity recordset and an
' EventoConfirmadoInfo object, in both directions. AddNew copies an info object into the row that
' has the same primary key, or into a newly appended row when no such row exists. Insert and Alter
' validate and then hand the object to the base class. Delete validates, deletes through the base
' class, and then removes the matching row from the local recordset while saving and restoring the
' cursor position and filter. GetInfoData copies the current row back out into a new info object.
' The nested Parameters class builds typed command parameters per column, and
' EventoConfirmadoColumnNames returns the column name strings.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EventoConfirmado
Inherits SqlClientEntity

	#Region "Métodos"
	
	''' <summary>
	''' Adicionar um novo EventoConfirmado.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEventoConfirmadoInfo As EventoConfirmadoInfo)

		' ValidaDados runs before the cursor is moved or any row is added. If it throws, the
		' recordset keeps its position and contents.
		Try
			ValidaDados(objEventoConfirmadoInfo)

			' A non-empty recordset is searched by primary key first. If a row matches, the cursor
			' stays on it and every assignment below overwrites that row in place, so no duplicate
			' key is added. Example: with RowCount 3 and a row for CodEmp 1 / NumSeq 10, passing
			' that key updates the existing row. MyBase.AddNew runs only when the search ends at
			' EOF or the recordset is empty.
			If Not Me.RowCount = 0 Then
				Me.FindByPrimaryKey(objEventoConfirmadoInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key columns are written first. On the update path they equal the values the
			' search just matched.
			Me.CodEmp_evtc = objEventoConfirmadoInfo.CodEmp_evtc
			Me.NumSeq_evtc = objEventoConfirmadoInfo.NumSeq_evtc

			' Each nullable column follows the same rule. If the info object marks the column
			' null, SetColumnNull clears it in the row instead of copying whatever default the
			' info property holds. Otherwise the value is copied.
			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.NumLote_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.NumLote_evtc)
			Else
				Me.NumLote_evtc = objEventoConfirmadoInfo.NumLote_evtc
			End If

			' These columns have no null check and are always copied, so the info object must
			' carry real values for them.
			Me.ChaveAcesso_evtc = objEventoConfirmadoInfo.ChaveAcesso_evtc
			Me.CodTipo_evtc = objEventoConfirmadoInfo.CodTipo_evtc
			Me.Situacao_evtc = objEventoConfirmadoInfo.Situacao_evtc
			Me.GrupoEvento_evtc = objEventoConfirmadoInfo.GrupoEvento_evtc
			Me.TipoEnvio_evtc = objEventoConfirmadoInfo.TipoEnvio_evtc

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.ReciboEntrega_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.ReciboEntrega_evtc)
			Else
				Me.ReciboEntrega_evtc = objEventoConfirmadoInfo.ReciboEntrega_evtc
			End If

			Me.TipoAmbiente_evtc = objEventoConfirmadoInfo.TipoAmbiente_evtc
			Me.ProcEmissao_evtc = objEventoConfirmadoInfo.ProcEmissao_evtc

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.VerProcEmissao_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.VerProcEmissao_evtc)
			Else
				Me.VerProcEmissao_evtc = objEventoConfirmadoInfo.VerProcEmissao_evtc
			End If

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.CodResProc_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.CodResProc_evtc)
			Else
				Me.CodResProc_evtc = objEventoConfirmadoInfo.CodResProc_evtc
			End If

			' DtCadastro_evtc is copied unconditionally, unlike the delivery and return dates
			' below, which may be cleared to null.
			Me.DtCadastro_evtc = objEventoConfirmadoInfo.DtCadastro_evtc

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.DtEntrega_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.DtEntrega_evtc)
			Else
				Me.DtEntrega_evtc = objEventoConfirmadoInfo.DtEntrega_evtc
			End If

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.DtRetorno_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.DtRetorno_evtc)
			Else
				Me.DtRetorno_evtc = objEventoConfirmadoInfo.DtRetorno_evtc
			End If

			Me.Retificacao_evtc = objEventoConfirmadoInfo.Retificacao_evtc
			Me.AcaoEvento_evtc = objEventoConfirmadoInfo.AcaoEvento_evtc
			Me.IdRegistro_evtc = objEventoConfirmadoInfo.IdRegistro_evtc

			' The event XML is nullable and is cleared when absent. Its parameter below is NText,
			' so its length is not capped the way the VarChar columns are.
			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.XMLEvento_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.XMLEvento_evtc)
			Else
				Me.XMLEvento_evtc = objEventoConfirmadoInfo.XMLEvento_evtc
			End If

			Me.UsrAlt_evtc = objEventoConfirmadoInfo.UsrAlt_evtc

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.CodObr_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.CodObr_evtc)
			Else
				Me.CodObr_evtc = objEventoConfirmadoInfo.CodObr_evtc
			End If

			' The two retification reference columns are checked separately, so one can be set
			' while the other is null.
			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.NumSeqEvtcRetif_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.NumSeqEvtcRetif_evtc)
			Else
				Me.NumSeqEvtcRetif_evtc = objEventoConfirmadoInfo.NumSeqEvtcRetif_evtc
			End If

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.CodEmpEvtcRetif_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.CodEmpEvtcRetif_evtc)
			Else
				Me.CodEmpEvtcRetif_evtc = objEventoConfirmadoInfo.CodEmpEvtcRetif_evtc
			End If

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.NumCapRH_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.NumCapRH_evtc)
			Else
				Me.NumCapRH_evtc = objEventoConfirmadoInfo.NumCapRH_evtc
			End If

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.DataFolha_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.DataFolha_evtc)
			Else
				Me.DataFolha_evtc = objEventoConfirmadoInfo.DataFolha_evtc
			End If

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.VersaoLayout_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.VersaoLayout_evtc)
			Else
				Me.VersaoLayout_evtc = objEventoConfirmadoInfo.VersaoLayout_evtc
			End If

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.CodResposta_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.CodResposta_evtc)
			Else
				Me.CodResposta_evtc = objEventoConfirmadoInfo.CodResposta_evtc
			End If

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.DataInicio_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.DataInicio_evtc)
			Else
				Me.DataInicio_evtc = objEventoConfirmadoInfo.DataInicio_evtc
			End If

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.DataTermino_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.DataTermino_evtc)
			Else
				Me.DataTermino_evtc = objEventoConfirmadoInfo.DataTermino_evtc
			End If

			' AtInat_evtc is always copied, like the other TinyInt status columns.
			Me.AtInat_evtc = objEventoConfirmadoInfo.AtInat_evtc

			If objEventoConfirmadoInfo.IsColumnNull(objEventoConfirmadoInfo.ColumnNames.ReciboManual_evtc) Then
				Me.SetColumnNull(objEventoConfirmadoInfo.ColumnNames.ReciboManual_evtc)
			Else
				Me.ReciboManual_evtc = objEventoConfirmadoInfo.ReciboManual_evtc
			End If

		Catch ex As Exception
			' Throw with no operand rethrows the same exception with its original stack trace.
			' Failures from validation or from any setter reach the caller unchanged, with the row
			' possibly partly assigned.
			Throw
		End Try

	End Sub

	#End Region

	#Region "Validações"

		''' <summary>
		''' Salva um EventoConfirmado.
		''' </summary>
		Public Shadows Sub Insert(ByVal objEventoConfirmadoInfo As EventoConfirmadoInfo)

			' Insert validates and then passes the whole info object to the base Insert. The
			' method itself does not move this recordset's cursor or append a row.
			Try
				ValidaDados(objEventoConfirmadoInfo)

				MyBase.Insert(objEventoConfirmadoInfo)
			Catch ex As Exception
				Throw
			End Try

		End Sub

		''' <summary>
		''' Altera um EventoConfirmado.
		''' </summary>
		Public Shadows Sub Alter(ByVal objEventoConfirmadoInfo As EventoConfirmadoInfo)

			' Alter has the same shape as Insert: validate, then delegate the full object to the
			' base Alter.
			Try
				ValidaDados(objEventoConfirmadoInfo)

				MyBase.Alter(objEventoConfirmadoInfo)
			Catch ex As Exception
				Throw
			End Try

		End Sub

	#End Region

	#Region "Delete"

		''' <summary>
		''' Apaga um EventoConfirmado, conforme seus parâmetros.
		''' </summary>
		Public Shadows Sub Delete(ByVal CodEmp_evtc As System.Int16, ByVal NumSeq_evtc As System.Int64)

			' The key-based overload validates the key and then calls the object overload, which
			' runs ValidaDELETE again on the same values. Both checks must pass.
			Try
				ValidaDELETE(CodEmp_evtc, NumSeq_evtc)

				Dim objEventoConfirmadoInfo As New EventoConfirmadoInfo

				' Only the two key fields are set. The other overload uses nothing but these keys
				' to validate and locate the row.
				objEventoConfirmadoInfo.CodEmp_evtc = CodEmp_evtc
					objEventoConfirmadoInfo.NumSeq_evtc = NumSeq_evtc

				Delete(objEventoConfirmadoInfo)
			Catch ex As Exception
				Throw
			End Try

		End Sub

		''' <summary>
		''' Apaga um EventoConfirmado, conforme seus parâmetros.
		''' </summary>
		Public Shadows Sub Delete(ByVal objEventoConfirmadoInfo As EventoConfirmadoInfo)
			Dim obj As New EventoConfirmado

			Try
				' The delete is validated by key before anything is removed from the database or
				' from the local rows.
				ValidaDELETE(objEventoConfirmadoInfo.CodEmp_evtc, objEventoConfirmadoInfo.NumSeq_evtc)

				' The base Delete runs first. The block below then removes the same row from the
				' in-memory recordset so it does not keep showing a deleted record.
				MyBase.Delete(objEventoConfirmadoInfo)

				' An empty recordset has nothing to search, so position saving and searching are
				' skipped.
				If Not Me.RowCount = 0 Then
					'Armazena posição e filtro
					Me.ArmazenarPosicaoEFiltro()

					' A separate object holding only the key is used to position the cursor, so
					' the caller's info object is never used for the search.
					Dim objPosicionador As New EventoConfirmadoInfo

					objPosicionador.CodEmp_evtc = objEventoConfirmadoInfo.CodEmp_evtc
						objPosicionador.NumSeq_evtc = objEventoConfirmadoInfo.NumSeq_evtc

					' FindByPrimaryKey moves the cursor. This is why the position and filter were
					' saved just before and are restored after, whether or not a row is found.
					Me.FindByPrimaryKey(objPosicionador)

					' If no local row has this key, only the database delete has happened. Both
					' calls use adAffectCurrent, so only the matched row is removed and accepted.
					If Not Me.DefaultView.EOF Then
						Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
						Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
					End If

					'Restaura posição e filtro
					Me.RestaurarPosicaoFiltro()
				End If
			Catch ex As Exception
				' Exceptions from validation, the base delete or the local sync are rethrown as
				' they are. If the failure happens after the base delete, the position and filter
				' restore is skipped.
				Throw
			End Try

		End Sub

	#End Region

	#Region "GetInfoData"

		''' <summary>
		''' Retorna uma EventoConfirmadoInfo com os dados da posição corrente.
		''' </summary>
		Public Shadows Function GetInfoData() As EventoConfirmadoInfo
			' The object is created before the position check, so the method always returns an
			' instance and never Nothing.
			Dim objEventoConfirmadoInfo As New EventoConfirmadoInfo

			' EOF or BOF is true when there is no current row. In that case the method returns
			' a new object with no fields assigned instead of reading from an invalid position.
			If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
				' Key and non-nullable columns are read directly from the current row.
				objEventoConfirmadoInfo.CodEmp_evtc = Me.CodEmp_evtc
				objEventoConfirmadoInfo.NumSeq_evtc = Me.NumSeq_evtc

					' A nullable column is copied only when it is not null. A null column leaves
					' the info property at its default. These string literals must match the names
					' in EventoConfirmadoColumnNames, or IsColumnNull will look up the wrong
					' column.
					If Not Me.IsColumnNull("NumLote_evtc") Then
						objEventoConfirmadoInfo.NumLote_evtc = Me.NumLote_evtc
					End If

				objEventoConfirmadoInfo.ChaveAcesso_evtc = Me.ChaveAcesso_evtc
				objEventoConfirmadoInfo.CodTipo_evtc = Me.CodTipo_evtc
				objEventoConfirmadoInfo.Situacao_evtc = Me.Situacao_evtc
				objEventoConfirmadoInfo.GrupoEvento_evtc = Me.GrupoEvento_evtc
				objEventoConfirmadoInfo.TipoEnvio_evtc = Me.TipoEnvio_evtc

					If Not Me.IsColumnNull("ReciboEntrega_evtc") Then
						objEventoConfirmadoInfo.ReciboEntrega_evtc = Me.ReciboEntrega_evtc
					End If

				objEventoConfirmadoInfo.TipoAmbiente_evtc = Me.TipoAmbiente_evtc
				objEventoConfirmadoInfo.ProcEmissao_evtc = Me.ProcEmissao_evtc

					If Not Me.IsColumnNull("VerProcEmissao_evtc") Then
						objEventoConfirmadoInfo.VerProcEmissao_evtc = Me.VerProcEmissao_evtc
					End If

					If Not Me.IsColumnNull("CodResProc_evtc") Then
						objEventoConfirmadoInfo.CodResProc_evtc = Me.CodResProc_evtc
					End If

				objEventoConfirmadoInfo.DtCadastro_evtc = Me.DtCadastro_evtc

					If Not Me.IsColumnNull("DtEntrega_evtc") Then
						objEventoConfirmadoInfo.DtEntrega_evtc = Me.DtEntrega_evtc
					End If

					If Not Me.IsColumnNull("DtRetorno_evtc") Then
						objEventoConfirmadoInfo.DtRetorno_evtc = Me.DtRetorno_evtc
					End If

				objEventoConfirmadoInfo.Retificacao_evtc = Me.Retificacao_evtc
				objEventoConfirmadoInfo.AcaoEvento_evtc = Me.AcaoEvento_evtc
				objEventoConfirmadoInfo.IdRegistro_evtc = Me.IdRegistro_evtc

					' The XML column is read only when present, the same rule AddNew applies when
					' writing it.
					If Not Me.IsColumnNull("XMLEvento_evtc") Then
						objEventoConfirmadoInfo.XMLEvento_evtc = Me.XMLEvento_evtc
					End If

				objEventoConfirmadoInfo.UsrAlt_evtc = Me.UsrAlt_evtc

					If Not Me.IsColumnNull("CodObr_evtc") Then
						objEventoConfirmadoInfo.CodObr_evtc = Me.CodObr_evtc
					End If

					If Not Me.IsColumnNull("NumSeqEvtcRetif_evtc") Then
						objEventoConfirmadoInfo.NumSeqEvtcRetif_evtc = Me.NumSeqEvtcRetif_evtc
					End If

					If Not Me.IsColumnNull("CodEmpEvtcRetif_evtc") Then
						objEventoConfirmadoInfo.CodEmpEvtcRetif_evtc = Me.CodEmpEvtcRetif_evtc
					End If

					If Not Me.IsColumnNull("NumCapRH_evtc") Then
						objEventoConfirmadoInfo.NumCapRH_evtc = Me.NumCapRH_evtc
					End If

					If Not Me.IsColumnNull("DataFolha_evtc") Then
						objEventoConfirmadoInfo.DataFolha_evtc = Me.DataFolha_evtc
					End If

					If Not Me.IsColumnNull("VersaoLayout_evtc") Then
						objEventoConfirmadoInfo.VersaoLayout_evtc = Me.VersaoLayout_evtc
					End If

					If Not Me.IsColumnNull("CodResposta_evtc") Then
						objEventoConfirmadoInfo.CodResposta_evtc = Me.CodResposta_evtc
					End If

					If Not Me.IsColumnNull("DataInicio_evtc") Then
						objEventoConfirmadoInfo.DataInicio_evtc = Me.DataInicio_evtc
					End If

					If Not Me.IsColumnNull("DataTermino_evtc") Then
						objEventoConfirmadoInfo.DataTermino_evtc = Me.DataTermino_evtc
					End If

				' AtInat_evtc is read unconditionally, mirroring how AddNew writes it.
				objEventoConfirmadoInfo.AtInat_evtc = Me.AtInat_evtc

					If Not Me.IsColumnNull("ReciboManual_evtc") Then
						objEventoConfirmadoInfo.ReciboManual_evtc = Me.ReciboManual_evtc
					End If

			End If

			' The caller gets a detached copy of the row. Changing it does not affect the
			' recordset until it is passed back through AddNew, Insert or Alter.
			Return objEventoConfirmadoInfo
		End Function

	#End Region

	#Region "Classes Auxiliares"

		''' <summary>
		''' Every property is Shared, and each read calls CriaADODBAParameter again, so each access
		''' yields its own parameter. Each one pairs an @-prefixed column name with a SqlDbType and
		''' a size. Size 0 is used for the fixed-size numeric and DateTime types, and the VarChar
		''' sizes give the column lengths. The class is hidden from COM.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class Parameters

			Public Sub New()
			End Sub

			''' <summary>
			''' The key parameter is Int, while Delete takes CodEmp as Int16. Any Int16 value fits
			''' in Int.
			''' </summary>
			Public Shared ReadOnly Property CodEmp_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_evtc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumSeq_evtc() As UAUADODB.Parameter
				Get
					' BigInt matches the Int64 NumSeq parameter that Delete accepts.
					Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_evtc", SqlDbType.BigInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumLote_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumLote_evtc", SqlDbType.BigInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ChaveAcesso_evtc() As UAUADODB.Parameter
				Get
					' VarChar length 36 is the size passed for the access key column.
					Return UAUADODBUtil.CriaADODBAParameter("@ChaveAcesso_evtc", SqlDbType.VarChar, 36)
				End Get
			End Property

			Public Shared ReadOnly Property CodTipo_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodTipo_evtc", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property Situacao_evtc() As UAUADODB.Parameter
				Get
					' The status, group, send type, environment, emission process, retification,
					' action and active flag columns all use TinyInt parameters with size 0.
					Return UAUADODBUtil.CriaADODBAParameter("@Situacao_evtc", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property GrupoEvento_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@GrupoEvento_evtc", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property TipoEnvio_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoEnvio_evtc", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ReciboEntrega_evtc() As UAUADODB.Parameter
				Get
					' Both receipt columns, ReciboEntrega and ReciboManual, use VarChar parameters
					' of length 40.
					Return UAUADODBUtil.CriaADODBAParameter("@ReciboEntrega_evtc", SqlDbType.VarChar, 40)
				End Get
			End Property

			Public Shared ReadOnly Property TipoAmbiente_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoAmbiente_evtc", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ProcEmissao_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ProcEmissao_evtc", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property VerProcEmissao_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@VerProcEmissao_evtc", SqlDbType.VarChar, 20)
				End Get
			End Property

			Public Shared ReadOnly Property CodResProc_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodResProc_evtc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DtCadastro_evtc() As UAUADODB.Parameter
				Get
					' All date columns, registration, delivery, return, payroll, start and end,
					' use DateTime parameters with size 0.
					Return UAUADODBUtil.CriaADODBAParameter("@DtCadastro_evtc", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DtEntrega_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DtEntrega_evtc", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DtRetorno_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DtRetorno_evtc", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Retificacao_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Retificacao_evtc", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property AcaoEvento_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AcaoEvento_evtc", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property IdRegistro_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@IdRegistro_evtc", SqlDbType.VarChar, 40)
				End Get
			End Property

			Public Shared ReadOnly Property XMLEvento_evtc() As UAUADODB.Parameter
				Get
					' 1073741823 is 2^30 − 1, the maximum character count of the ntext type, so
					' the parameter accepts event XML of any length the column allows.
					Return UAUADODBUtil.CriaADODBAParameter("@XMLEvento_evtc", SqlDbType.NText, 1073741823)
				End Get
			End Property

			Public Shared ReadOnly Property UsrAlt_evtc() As UAUADODB.Parameter
				Get
					' UsrAlt_evtc has the shortest length used here, 8 characters, next to the
					' 5-character CodTipo and CodObr columns.
					Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_evtc", SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property CodObr_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodObr_evtc", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property NumSeqEvtcRetif_evtc() As UAUADODB.Parameter
				Get
					' The retification sequence is BigInt like NumSeq, and the retification
					' company is Int like CodEmp, so together they form a second key pair.
					Return UAUADODBUtil.CriaADODBAParameter("@NumSeqEvtcRetif_evtc", SqlDbType.BigInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodEmpEvtcRetif_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodEmpEvtcRetif_evtc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumCapRH_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_evtc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DataFolha_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_evtc", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property VersaoLayout_evtc() As UAUADODB.Parameter
				Get
					' VersaoLayout_evtc is a VarChar of length 10. Because AddNew and GetInfoData
					' both treat it as nullable, a null is a valid value.
					Return UAUADODBUtil.CriaADODBAParameter("@VersaoLayout_evtc", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property CodResposta_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodResposta_evtc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DataInicio_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_evtc", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DataTermino_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_evtc", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property AtInat_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AtInat_evtc", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ReciboManual_evtc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ReciboManual_evtc", SqlDbType.VarChar, 40)
				End Get
			End Property

		End Class

		<ComClass()> _
		Partial Public Class EventoConfirmadoColumnNames

			#Region "EventoConfirmadoColumnNames"

			''' <summary>
			''' Each property returns a literal equal to its own name. These are the strings
			''' GetInfoData hardcodes for IsColumnNull, so renaming a column means changing both
			''' places. The class is marked for COM exposure, unlike Parameters.
			''' </summary>
			Public Sub New()
				MyBase.New()
			End Sub

			''' <summary>
			''' CodEmp_evtc and NumSeq_evtc are the two key columns used by FindByPrimaryKey and by
			''' both Delete overloads.
			''' </summary>
			Public ReadOnly Property CodEmp_evtc() As String
				Get
					Return "CodEmp_evtc"
				End Get
			End Property

			Public ReadOnly Property NumSeq_evtc() As String
				Get
					Return "NumSeq_evtc"
				End Get
			End Property

			Public ReadOnly Property NumLote_evtc() As String
				Get
					Return "NumLote_evtc"
				End Get
			End Property

			Public ReadOnly Property ChaveAcesso_evtc() As String
				Get
					Return "ChaveAcesso_evtc"
				End Get
			End Property

			Public ReadOnly Property CodTipo_evtc() As String
				Get
					Return "CodTipo_evtc"
				End Get
			End Property

			Public ReadOnly Property Situacao_evtc() As String
				Get
					Return "Situacao_evtc"
				End Get
			End Property

			Public ReadOnly Property GrupoEvento_evtc() As String
				Get
					Return "GrupoEvento_evtc"
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_evtc() As String
				Get
					Return "TipoEnvio_evtc"
				End Get
			End Property

			Public ReadOnly Property ReciboEntrega_evtc() As String
				Get
					Return "ReciboEntrega_evtc"
				End Get
			End Property

			Public ReadOnly Property TipoAmbiente_evtc() As String
				Get
					Return "TipoAmbiente_evtc"
				End Get
			End Property

			Public ReadOnly Property ProcEmissao_evtc() As String
				Get
					Return "ProcEmissao_evtc"
				End Get
			End Property

			Public ReadOnly Property VerProcEmissao_evtc() As String
				Get
					Return "VerProcEmissao_evtc"
				End Get
			End Property

			Public ReadOnly Property CodResProc_evtc() As String
				Get
					Return "CodResProc_evtc"
				End Get
			End Property

			Public ReadOnly Property DtCadastro_evtc() As String
				Get
					Return "DtCadastro_evtc"
				End Get
			End Property

			Public ReadOnly Property DtEntrega_evtc() As String
				Get
					Return "DtEntrega_evtc"
				End Get
			End Property

			Public ReadOnly Property DtRetorno_evtc() As String
				Get
					Return "DtRetorno_evtc"
				End Get
			End Property

			Public ReadOnly Property Retificacao_evtc() As String
				Get
					Return "Retificacao_evtc"
				End Get
			End Property

			Public ReadOnly Property AcaoEvento_evtc() As String
				Get
					Return "AcaoEvento_evtc"
				End Get
			End Property

			Public ReadOnly Property IdRegistro_evtc() As String
				Get
					Return "IdRegistro_evtc"
				End Get
			End Property

			Public ReadOnly Property XMLEvento_evtc() As String
				Get
					Return "XMLEvento_evtc"
				End Get
			End Property

			Public ReadOnly Property UsrAlt_evtc() As String
				Get
					Return "UsrAlt_evtc"
				End Get
			End Property

			Public ReadOnly Property CodObr_evtc() As String
				Get
					Return "CodObr_evtc"
				End Get
			End Property

			''' <summary>
			''' Together with CodEmpEvtcRetif_evtc, this names the retification key columns, which
			''' both AddNew and GetInfoData treat as nullable.
			''' </summary>
			Public ReadOnly Property NumSeqEvtcRetif_evtc() As String
				Get
					Return "NumSeqEvtcRetif_evtc"
				End Get
			End Property

			Public ReadOnly Property CodEmpEvtcRetif_evtc() As String
				Get
					Return "CodEmpEvtcRetif_evtc"
				End Get
			End Property

			Public ReadOnly Property NumCapRH_evtc() As String
				Get
					Return "NumCapRH_evtc"
				End Get
			End Property

			Public ReadOnly Property DataFolha_evtc() As String
				Get
					Return "DataFolha_evtc"
				End Get
			End Property

			Public ReadOnly Property VersaoLayout_evtc() As String
				Get
					Return "VersaoLayout_evtc"
				End Get
			End Property

			Public ReadOnly Property CodResposta_evtc() As String
				Get
					Return "CodResposta_evtc"
				End Get
			End Property

			Public ReadOnly Property DataInicio_evtc() As String
				Get
					Return "DataInicio_evtc"
				End Get
			End Property

			Public ReadOnly Property DataTermino_evtc() As String
				Get
					Return "DataTermino_evtc"
				End Get
			End Property

			''' <summary>
			''' AtInat_evtc has no null handling in either copy direction, so it is always expected
			''' to hold a value.
			''' </summary>
			Public ReadOnly Property AtInat_evtc() As String
				Get
					Return "AtInat_evtc"
				End Get
			End Property

			''' <summary>
			''' ReciboManual_evtc is the last column and is nullable in both AddNew and GetInfoData.
			''' </summary>
			Public ReadOnly Property ReciboManual_evtc() As String
				Get
					Return "ReciboManual_evtc"
				End Get
			End Property

			#End Region

		End Class

	#End Region

End Class
