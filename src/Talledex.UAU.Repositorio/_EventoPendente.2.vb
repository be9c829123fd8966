' Gives a pending-event table entity text access to its columns, builds its ADO insert, update and
' delete commands, and loads an EventoPendenteInfo into a row. Each s_ property maps a typed
' column to text, and an empty string stands for a database null in both directions. Insert and
' update both get their parameters from CreateParameters, so the order of that list fixes where
' every value lands. AddNew validates the info object first, then reuses the row matching its key
' when one is found or adds a new row, and only then copies the fields across. Where, Aggregate
' and Joins each create their helper on first use and return that same helper afterwards.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _EventoPendente
	Inherits SqlClientEntity

	#Region ":: Columns - Property accessor"
	''' <summary>
	''' Each s_ property follows one pattern: the getter returns an empty string for a null column
	''' and otherwise formats the typed value with the matching Get...AsString helper. The setter
	''' stores null for an empty string and otherwise parses the text into the typed property. VB's
	''' string "=" treats Nothing as equal to an empty string, so assigning Nothing also nulls the
	''' column.
	''' </summary>
	Public Overridable Property s_DtCadastro_evtp() As String
		Get
			Return If(IsColumnNull("DtCadastro_evtp"), String.Empty, GetDateTimeAsString(GetField(fields.DtCadastro_evtp, "DtCadastro_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DtCadastro_evtp")
			Else
				DtCadastro_evtp = SetDateTimeAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_DtEntrega_evtp() As String
		Get
			Return If(IsColumnNull("DtEntrega_evtp"), String.Empty, GetDateTimeAsString(GetField(fields.DtEntrega_evtp, "DtEntrega_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DtEntrega_evtp")
			Else
				DtEntrega_evtp = SetDateTimeAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_DtRetorno_evtp() As String
		Get
			Return If(IsColumnNull("DtRetorno_evtp"), String.Empty, GetDateTimeAsString(GetField(fields.DtRetorno_evtp, "DtRetorno_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DtRetorno_evtp")
			Else
				DtRetorno_evtp = SetDateTimeAsString(value)
			End If				
		End Set
	End Property

	''' <summary>
	''' This is the same empty-means-null pattern, but the value goes through the Byte helper pair
	''' rather than the DateTime or String pair.
	''' </summary>
	Public Overridable Property s_Retificacao_evtp() As String
		Get
			Return If(IsColumnNull("Retificacao_evtp"), String.Empty, GetByteAsString(GetField(fields.Retificacao_evtp, "Retificacao_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("Retificacao_evtp")
			Else
				Retificacao_evtp = SetByteAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_AcaoEvento_evtp() As String
		Get
			Return If(IsColumnNull("AcaoEvento_evtp"), String.Empty, GetByteAsString(GetField(fields.AcaoEvento_evtp, "AcaoEvento_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("AcaoEvento_evtp")
			Else
				AcaoEvento_evtp = SetByteAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_IdRegistro_evtp() As String
		Get
			Return If(IsColumnNull("IdRegistro_evtp"), String.Empty, GetStringAsString(GetField(fields.IdRegistro_evtp, "IdRegistro_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("IdRegistro_evtp")
			Else
				IdRegistro_evtp = SetStringAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_XMLEvento_evtp() As String
		Get
			Return If(IsColumnNull("XMLEvento_evtp"), String.Empty, GetStringAsString(GetField(fields.XMLEvento_evtp, "XMLEvento_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("XMLEvento_evtp")
			Else
				XMLEvento_evtp = SetStringAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_UsrAlt_evtp() As String
		Get
			Return If(IsColumnNull("UsrAlt_evtp"), String.Empty, GetStringAsString(GetField(fields.UsrAlt_evtp, "UsrAlt_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("UsrAlt_evtp")
			Else
				UsrAlt_evtp = SetStringAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_CodObr_evtp() As String
		Get
			Return If(IsColumnNull("CodObr_evtp"), String.Empty, GetStringAsString(GetField(fields.CodObr_evtp, "CodObr_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodObr_evtp")
			Else
				CodObr_evtp = SetStringAsString(value)
			End If				
		End Set
	End Property

	''' <summary>
	''' This one goes through the Short helpers. NumSeqEvtcRetif_evtp below uses the Long pair, and
	''' NumCapRH_evtp and CodResposta_evtp use the Integer pair.
	''' </summary>
	Public Overridable Property s_CodEmpEvtcRetif_evtp() As String
		Get
			Return If(IsColumnNull("CodEmpEvtcRetif_evtp"), String.Empty, GetShortAsString(GetField(fields.CodEmpEvtcRetif_evtp, "CodEmpEvtcRetif_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodEmpEvtcRetif_evtp")
			Else
				CodEmpEvtcRetif_evtp = SetShortAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_NumSeqEvtcRetif_evtp() As String
		Get
			Return If(IsColumnNull("NumSeqEvtcRetif_evtp"), String.Empty, GetLongAsString(GetField(fields.NumSeqEvtcRetif_evtp, "NumSeqEvtcRetif_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumSeqEvtcRetif_evtp")
			Else
				NumSeqEvtcRetif_evtp = SetLongAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_NumCapRH_evtp() As String
		Get
			Return If(IsColumnNull("NumCapRH_evtp"), String.Empty, GetIntegerAsString(GetField(fields.NumCapRH_evtp, "NumCapRH_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumCapRH_evtp")
			Else
				NumCapRH_evtp = SetIntegerAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_DataFolha_evtp() As String
		Get
			Return If(IsColumnNull("DataFolha_evtp"), String.Empty, GetDateTimeAsString(GetField(fields.DataFolha_evtp, "DataFolha_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataFolha_evtp")
			Else
				DataFolha_evtp = SetDateTimeAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_VersaoLayout_evtp() As String
		Get
			Return If(IsColumnNull("VersaoLayout_evtp"), String.Empty, GetStringAsString(GetField(fields.VersaoLayout_evtp, "VersaoLayout_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("VersaoLayout_evtp")
			Else
				VersaoLayout_evtp = SetStringAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_CodResposta_evtp() As String
		Get
			Return If(IsColumnNull("CodResposta_evtp"), String.Empty, GetIntegerAsString(GetField(fields.CodResposta_evtp, "CodResposta_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodResposta_evtp")
			Else
				CodResposta_evtp = SetIntegerAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_DataInicio_evtp() As String
		Get
			Return If(IsColumnNull("DataInicio_evtp"), String.Empty, GetDateTimeAsString(GetField(fields.DataInicio_evtp, "DataInicio_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataInicio_evtp")
			Else
				DataInicio_evtp = SetDateTimeAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_DataTermino_evtp() As String
		Get
			Return If(IsColumnNull("DataTermino_evtp"), String.Empty, GetDateTimeAsString(GetField(fields.DataTermino_evtp, "DataTermino_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataTermino_evtp")
			Else
				DataTermino_evtp = SetDateTimeAsString(value)
			End If				
		End Set
	End Property

	Public Overridable Property s_ReciboManual_evtp() As String
		Get
			Return If(IsColumnNull("ReciboManual_evtp"), String.Empty, GetStringAsString(GetField(fields.ReciboManual_evtp, "ReciboManual_evtp")))
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ReciboManual_evtp")
			Else
				ReciboManual_evtp = SetStringAsString(value)
			End If				
		End Set
	End Property

	#End Region	

	#Region "Where Clause"
	''' <summary>
	''' The clause is built once, bound to this entity, and cached in _whereClause, so every later
	''' access returns that same instance.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' This is cached on first access in the same way as Where, with one AggregateClause per
	''' entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	#End Region		

	#Region "Functions for save data"
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		Dim columns As System.Text.StringBuilder = new System.Text.StringBuilder()
		Dim values As System.Text.StringBuilder = new System.Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each parameter As UAUADODB.Parameter In cmd.Parameters
			columns.Append("[")
			' Replace removes every "@", which turns a parameter name back into its bare column
			' name inside the brackets.
			columns.Append(parameter.Name.Replace("@", ""))
			columns.Append("],")

			values.Append("?,")
		Next

		' QuerySource supplies the table name. Values are bound by position to the placeholders,
		' not by name.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' The update command receives the full 31-parameter set from CreateParameters, the same set
	''' the insert uses. GetSQLUpdate builds the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
			cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' The delete command binds only the two key parameters, in the same order as
	''' GetPrimaryKeyFields. Its text starts with whatever CriaDeclaracaoParametros returns for
	''' those parameters, and the DELETE statement is appended after that with +=.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim pk As New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.CodEmp_evtp)
		cmd.Parameters.Append(Parameters.NumSeq_evtp)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
			.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()
		End With

      Return cmd
   End Function

	''' <summary>
	''' The two key columns come first, followed by every other column in a fixed order. The
	''' insert's column list and positional placeholders are derived from this order, so adding,
	''' removing or reordering an entry here changes both statements together.
	''' </summary>
	Private Sub CreateParameters(byval cmd As UAUADODB.Command)
		    cmd.Parameters.Append(Parameters.CodEmp_evtp)
		    cmd.Parameters.Append(Parameters.NumSeq_evtp)
		    cmd.Parameters.Append(Parameters.NumLote_evtp)
		    cmd.Parameters.Append(Parameters.ChaveAcesso_evtp)
		    cmd.Parameters.Append(Parameters.CodTipo_evtp)
		    cmd.Parameters.Append(Parameters.Situacao_evtp)
		    cmd.Parameters.Append(Parameters.GrupoEvento_evtp)
		    cmd.Parameters.Append(Parameters.TipoEnvio_evtp)
		    cmd.Parameters.Append(Parameters.ReciboEntrega_evtp)
		    cmd.Parameters.Append(Parameters.TipoAmbiente_evtp)
		    cmd.Parameters.Append(Parameters.ProcEmissao_evtp)
		    cmd.Parameters.Append(Parameters.VerProcEmissao_evtp)
		    cmd.Parameters.Append(Parameters.CodResProc_evtp)
		    cmd.Parameters.Append(Parameters.DtCadastro_evtp)
		    cmd.Parameters.Append(Parameters.DtEntrega_evtp)
		    cmd.Parameters.Append(Parameters.DtRetorno_evtp)
		    cmd.Parameters.Append(Parameters.Retificacao_evtp)
		    cmd.Parameters.Append(Parameters.AcaoEvento_evtp)
		    cmd.Parameters.Append(Parameters.IdRegistro_evtp)
		    cmd.Parameters.Append(Parameters.XMLEvento_evtp)
		    cmd.Parameters.Append(Parameters.UsrAlt_evtp)
		    cmd.Parameters.Append(Parameters.CodObr_evtp)
		    cmd.Parameters.Append(Parameters.CodEmpEvtcRetif_evtp)
		    cmd.Parameters.Append(Parameters.NumSeqEvtcRetif_evtp)
		    cmd.Parameters.Append(Parameters.NumCapRH_evtp)
		    cmd.Parameters.Append(Parameters.DataFolha_evtp)
		    cmd.Parameters.Append(Parameters.VersaoLayout_evtp)
		    cmd.Parameters.Append(Parameters.CodResposta_evtp)
		    cmd.Parameters.Append(Parameters.DataInicio_evtp)
		    cmd.Parameters.Append(Parameters.DataTermino_evtp)
		    cmd.Parameters.Append(Parameters.ReciboManual_evtp)
	End Sub
	
	#End Region

	#Region "Specific functions from PrimaryKeys"
	''' <summary>
	''' These names must match the two parameters that GetDeleteCommand appends.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodEmp_evtp", "NumSeq_evtp"}
	End Function
	
	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. An
	''' Index of 0 or below stays on the first row. An Index of RowCount or more steps
	''' RowCount - 1 times from the first row. For example, with RowCount 5, Index 2 rewinds and
	''' calls MoveNext twice, landing on the third row.
	''' </summary>
	Public Sub Item(byval Index As Integer)
		if Index >= Me.RowCount then
			Me.Rewind()
			Dim i As Integer
			' When RowCount is 0, any Index of 0 or more takes this branch, and the loop from 0 to
			' -2 runs zero times, so only Rewind happens. With RowCount 3 and Index 7, it steps
			' twice and stops on the last row.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext
			Next i
		elseif Index <= 0 Then
			' An Index of 0 also lands here whenever RowCount is above 0, which leaves the cursor
			' on the first row.
			Me.Rewind
		else
			me.Rewind()
			Dim i As Integer
			For i = 0 To Index - 1
				Me.MoveNext
			Next i
		End If
	End Sub

	#End Region    


	#Region "Joins"
    ''' <summary>
    ''' On first access the proxy is created and handed to Query.SetJoins, and later accesses return
    ''' the cached proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then  
			   _joins = new JoinsProxy()
			   Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property 
	#End Region

	''' <summary>
	''' Any exception from the required-field check is rethrown with a bare Throw, so the caller
	''' sees the original exception unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objEventoPendenteInfo As EventoPendenteInfo)
        Try
            ValidaDadosNotNull(objEventoPendenteInfo) ' Ira iterar a colecao de campos nao-nulos e verificar se eles estao presentes
        Catch ex As Exception
            Throw
        End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal CodEmp_evtp as Short, ByVal NumSeq_evtp as Int64)
	End Sub
	
	''' <summary>
	''' The names of all missing required fields are collected first, and a single exception is then
	''' thrown that lists them all. The three reference fields count as missing when they are
	''' Nothing. DtCadastro_evtp is instead compared with a fixed midnight Date.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEventoPendenteInfo As EventoPendenteInfo)
		Dim erros As String = ""

		Try										
			If objEventoPendenteInfo.CodTipo_evtp Is Nothing Then
				erros = erros + "CodTipo_evtp" + ","
			End If			
			If objEventoPendenteInfo.DtCadastro_evtp = CDate("#12:00:00 AM#") Then
				erros = erros + "DtCadastro_evtp" + ","
			End If			
			If objEventoPendenteInfo.IdRegistro_evtp Is Nothing Then
				erros = erros + "IdRegistro_evtp" + ","
			End If			
			If objEventoPendenteInfo.UsrAlt_evtp Is Nothing Then
				erros = erros + "UsrAlt_evtp" + ","
			End If			
	
			' The list keeps its trailing comma. For example, if CodTipo_evtp and UsrAlt_evtp are
			' both missing, the exception receives "CodTipo_evtp,UsrAlt_evtp,".
			If erros <> "" Then
				Throw New ExceptionValoresInvalidos("", erros)
			End If
		Catch ex As Exception
			Throw
		Finally
		End Try
	End Sub
	
	''' <summary>
	''' Validation runs before any row is touched, so a missing required field throws with the
	''' entity unchanged. With rows already loaded, FindByPrimaryKey runs on the info object, and a
	''' new row is added only if DefaultView is then at EOF. Otherwise no row is added, and the
	''' assignments below overwrite the row that is current at that point. With an empty set, a row
	''' is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEventoPendenteInfo As EventoPendenteInfo)		
		Try			
			ValidaDados(objEventoPendenteInfo)			
            If RowCount <> 0 Then
				FindByPrimaryKey(objEventoPendenteInfo)
                If DefaultView.EOF Then
					AddNew()
				End If
			Else
				AddNew()	
			End If

			' The key columns are written unconditionally, so a newly added row always carries the
			' info object's CodEmp_evtp and NumSeq_evtp.
			CodEmp_evtp = objEventoPendenteInfo.CodEmp_evtp
			NumSeq_evtp = objEventoPendenteInfo.NumSeq_evtp
			' For a nullable column, the info object's own null flag decides the outcome: a null
			' there becomes SetColumnNull here, so an existing row's value is cleared rather than
			' kept.
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.NumLote_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.NumLote_evtp)
			Else
				NumLote_evtp = objEventoPendenteInfo.NumLote_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.ChaveAcesso_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.ChaveAcesso_evtp)
			Else
				ChaveAcesso_evtp = objEventoPendenteInfo.ChaveAcesso_evtp
			End If
			' These columns are copied without a null check. Of them, only CodTipo_evtp,
			' DtCadastro_evtp, IdRegistro_evtp and UsrAlt_evtp were checked by ValidaDadosNotNull.
			CodTipo_evtp = objEventoPendenteInfo.CodTipo_evtp
			Situacao_evtp = objEventoPendenteInfo.Situacao_evtp
			GrupoEvento_evtp = objEventoPendenteInfo.GrupoEvento_evtp
			TipoEnvio_evtp = objEventoPendenteInfo.TipoEnvio_evtp
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.ReciboEntrega_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.ReciboEntrega_evtp)
			Else
				ReciboEntrega_evtp = objEventoPendenteInfo.ReciboEntrega_evtp
			End If
			TipoAmbiente_evtp = objEventoPendenteInfo.TipoAmbiente_evtp
			ProcEmissao_evtp = objEventoPendenteInfo.ProcEmissao_evtp
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.VerProcEmissao_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.VerProcEmissao_evtp)
			Else
				VerProcEmissao_evtp = objEventoPendenteInfo.VerProcEmissao_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.CodResProc_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.CodResProc_evtp)
			Else
				CodResProc_evtp = objEventoPendenteInfo.CodResProc_evtp
			End If
			DtCadastro_evtp = objEventoPendenteInfo.DtCadastro_evtp
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.DtEntrega_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.DtEntrega_evtp)
			Else
				DtEntrega_evtp = objEventoPendenteInfo.DtEntrega_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.DtRetorno_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.DtRetorno_evtp)
			Else
				DtRetorno_evtp = objEventoPendenteInfo.DtRetorno_evtp
			End If
			' Retificacao_evtp and AcaoEvento_evtp are copied directly, unlike the nullable s_
			' columns around them.
			Retificacao_evtp = objEventoPendenteInfo.Retificacao_evtp
			AcaoEvento_evtp = objEventoPendenteInfo.AcaoEvento_evtp
			IdRegistro_evtp = objEventoPendenteInfo.IdRegistro_evtp
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.XMLEvento_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.XMLEvento_evtp)
			Else
				XMLEvento_evtp = objEventoPendenteInfo.XMLEvento_evtp
			End If
			UsrAlt_evtp = objEventoPendenteInfo.UsrAlt_evtp
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.CodObr_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.CodObr_evtp)
			Else
				CodObr_evtp = objEventoPendenteInfo.CodObr_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.CodEmpEvtcRetif_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.CodEmpEvtcRetif_evtp)
			Else
				CodEmpEvtcRetif_evtp = objEventoPendenteInfo.CodEmpEvtcRetif_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.NumSeqEvtcRetif_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.NumSeqEvtcRetif_evtp)
			Else
				NumSeqEvtcRetif_evtp = objEventoPendenteInfo.NumSeqEvtcRetif_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.NumCapRH_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.NumCapRH_evtp)
			Else
				NumCapRH_evtp = objEventoPendenteInfo.NumCapRH_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.DataFolha_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.DataFolha_evtp)
			Else
				DataFolha_evtp = objEventoPendenteInfo.DataFolha_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.VersaoLayout_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.VersaoLayout_evtp)
			Else
				VersaoLayout_evtp = objEventoPendenteInfo.VersaoLayout_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.CodResposta_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.CodResposta_evtp)
			Else
				CodResposta_evtp = objEventoPendenteInfo.CodResposta_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.DataInicio_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.DataInicio_evtp)
			Else
				DataInicio_evtp = objEventoPendenteInfo.DataInicio_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.DataTermino_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.DataTermino_evtp)
			Else
				DataTermino_evtp = objEventoPendenteInfo.DataTermino_evtp
			End If
			If objEventoPendenteInfo.IsColumnNull(objEventoPendenteInfo.ColumnNames.ReciboManual_evtp) Then
				SetColumnNull(objEventoPendenteInfo.ColumnNames.ReciboManual_evtp)
			Else
				ReciboManual_evtp = objEventoPendenteInfo.ReciboManual_evtp
			End If
		Catch ex As Exception
			' The exception is rethrown without undoing anything, so if an assignment fails
			' partway through, the fields written before it stay on the current row.
			Throw
		End Try
	End Sub
    
End Class
