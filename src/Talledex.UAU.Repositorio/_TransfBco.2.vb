' Exposes each column of a bank-transfer entity row as text, builds the ADO commands that insert,
' update and delete that row, and checks required fields before saving. Every s_ property maps an
' empty string to a database NULL and turns typed values into text through conversion helpers
' chosen by column type. CreateParameters fixes one parameter order that both the insert and
' update commands reuse, so the INSERT column list and its placeholders line up with those
' parameters. The Where, Aggregate and Joins helpers are each created on first access and then
' kept in fields for every later call. Validation gathers every missing required field and raises
' one exception that lists them all.
Imports System.Text
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _TransfBco
	Inherits SqlClientEntity

	''' <summary>
	''' Each s_ property follows the same pattern. The getter returns an empty string when the
	''' column is NULL and otherwise converts the typed field to text. The setter treats an empty
	''' string as NULL, so an empty value is never stored. The column name passed as text must match
	''' the fields constant, or the null check and the read look at different columns.
	''' </summary>
	Public Overridable Property s_CategMovFin_tb As String
		Get
			If Me.IsColumnNull("CategMovFin_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CategMovFin_tb, "CategMovFin_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CategMovFin_tb")
			Else
				Me.CategMovFin_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the Byte conversion helpers rather than the string ones, so any non-empty text written
	''' here must be convertible to the byte-typed column.
	''' </summary>
	Public Overridable Property s_Anexos_Tb As String
		Get
			If Me.IsColumnNull("Anexos_Tb") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Anexos_Tb, "Anexos_Tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Anexos_Tb")
			Else
				Me.Anexos_Tb = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_tb As String
		Get
			If Me.IsColumnNull("UsrCad_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrCad_tb, "UsrCad_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("UsrCad_tb")
			Else
				Me.UsrCad_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Goes through the DateTime helpers. Clearing the text sets the column to NULL; it does not
	''' store a default date.
	''' </summary>
	Public Overridable Property s_DataCad_tb As String
		Get
			If Me.IsColumnNull("DataCad_tb") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_tb, "DataCad_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataCad_tb")
			Else
				Me.DataCad_tb = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_tb As String
		Get
			If Me.IsColumnNull("DataAlt_tb") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_tb, "DataAlt_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataAlt_tb")
			Else
				Me.DataAlt_tb = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NossoNumero_tb As String
		Get
			If Me.IsColumnNull("NossoNumero_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.NossoNumero_tb, "NossoNumero_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("NossoNumero_tb")
			Else
				Me.NossoNumero_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_FormaPgto_tb As String
		Get
			If Me.IsColumnNull("FormaPgto_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.FormaPgto_tb, "FormaPgto_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("FormaPgto_tb")
			Else
				Me.FormaPgto_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoPgto_tb As String
		Get
			If Me.IsColumnNull("TipoPgto_tb") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.TipoPgto_tb, "TipoPgto_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("TipoPgto_tb")
			Else
				Me.TipoPgto_tb = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapDebito_tb As String
		Get
			If Me.IsColumnNull("CapDebito_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CapDebito_tb, "CapDebito_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CapDebito_tb")
			Else
				Me.CapDebito_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapCredito_tb As String
		Get
			If Me.IsColumnNull("CapCredito_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CapCredito_tb, "CapCredito_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CapCredito_tb")
			Else
				Me.CapCredito_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the Short helpers, so the text must convert to a 16-bit integer.
	''' </summary>
	Public Overridable Property s_EmpresaCred_tb As String
		Get
			If Me.IsColumnNull("EmpresaCred_tb") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.EmpresaCred_tb, "EmpresaCred_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("EmpresaCred_tb")
			Else
				Me.EmpresaCred_tb = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_HistLancCred_tb As String
		Get
			If Me.IsColumnNull("HistLancCred_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.HistLancCred_tb, "HistLancCred_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("HistLancCred_tb")
			Else
				Me.HistLancCred_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoTransf_tb As String
		Get
			If Me.IsColumnNull("TipoTransf_tb") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.TipoTransf_tb, "TipoTransf_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("TipoTransf_tb")
			Else
				Me.TipoTransf_tb = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the Boolean helpers. As with the other properties, an empty string means NULL, which is
	''' different from false.
	''' </summary>
	Public Overridable Property s_Externa_tb As String
		Get
			If Me.IsColumnNull("Externa_tb") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.Externa_tb, "Externa_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Externa_tb")
			Else
				Me.Externa_tb = Me.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraDeb_tb As String
		Get
			If Me.IsColumnNull("ObraDeb_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ObraDeb_tb, "ObraDeb_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ObraDeb_tb")
			Else
				Me.ObraDeb_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraCred_tb As String
		Get
			If Me.IsColumnNull("ObraCred_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ObraCred_tb, "ObraCred_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ObraCred_tb")
			Else
				Me.ObraCred_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ConvenioConta_tb As String
		Get
			If Me.IsColumnNull("ConvenioConta_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ConvenioConta_tb, "ConvenioConta_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ConvenioConta_tb")
			Else
				Me.ConvenioConta_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CategMovFinDebito_tb As String
		Get
			If Me.IsColumnNull("CategMovFinDebito_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CategMovFinDebito_tb, "CategMovFinDebito_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CategMovFinDebito_tb")
			Else
				Me.CategMovFinDebito_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataExtratoAud_tb As String
		Get
			If Me.IsColumnNull("DataExtratoAud_tb") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataExtratoAud_tb, "DataExtratoAud_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataExtratoAud_tb")
			Else
				Me.DataExtratoAud_tb = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EnviarSPEDReinf_tb As String
		Get
			If Me.IsColumnNull("EnviarSPEDReinf_tb") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.EnviarSPEDReinf_tb, "EnviarSPEDReinf_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("EnviarSPEDReinf_tb")
			Else
				Me.EnviarSPEDReinf_tb = Me.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoTnrr_tb As String
		Get
			If Me.IsColumnNull("CodigoTnrr_tb") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CodigoTnrr_tb, "CodigoTnrr_tb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CodigoTnrr_tb")
			Else
				Me.CodigoTnrr_tb = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created on first access and then reused, so every caller adds conditions to the same filter
	''' object for this entity.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created lazily just like Where; later calls return the same instance, so aggregate settings
	''' build up on it.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT that covers every column CreateParameters appends. The values
	''' come from the parameter objects, not from literals in the SQL text.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sIDebug As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim sVDebug As System.Text.StringBuilder = New System.Text.StringBuilder

		cmd.CommandType = CommandType.Text

		' The column list and the placeholder list are built in one pass over the same collection,
		' so the nth column pairs with the nth "?" and the nth parameter. For example, parameters
		' @Empresa_tb and @NumDoc_tb yield "[Empresa_tb],[NumDoc_tb]" and "?,?".
		Call CreateParameters(cmd)
		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters
			sIDebug.Append("[")
			sIDebug.Append(p.Name.Replace("@", ""))
			sIDebug.Append("],")

			sVDebug.Append("?,")

		Next

		' ToString(0, Length - 1) drops the trailing comma each list picks up in the loop.
		' CreateParameters always appends 34 parameters, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sIDebug.ToString(0, sIDebug.Length - 1), sVDebug.ToString(0, sVDebug.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Appends the same 34 parameters as the insert and lets GetSQLUpdate build the statement text
	''' from that collection, so the parameter order must stay in step with what GetSQLUpdate
	''' expects.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = CommandType.Text

		Call CreateParameters(cmd)


		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Appends only the five key parameters, the same set of columns GetPrimaryKeyFields returns,
	''' because DELETE needs nothing but the key to find the row.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlWhere As StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandType.Text

		cmd.Parameters.Append(Parameters.Empresa_tb)
		cmd.Parameters.Append(Parameters.NumDoc_tb)
		cmd.Parameters.Append(Parameters.Data_tb)
		cmd.Parameters.Append(Parameters.BcoDeb_tb)
		cmd.Parameters.Append(Parameters.ContaDeb_tb)
		' Assigns, rather than appends, the declaration text produced from the parameters, so it
		' comes first and the DELETE statement is added after it.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function
	
	''' <summary>
	''' This order is the contract for the insert and update commands: GetInsertCommand builds its
	''' column names and placeholders straight from it. Moving or adding a line here changes the
	''' generated SQL.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.Empresa_tb)
		cmd.Parameters.Append(Parameters.NumDoc_tb)
		cmd.Parameters.Append(Parameters.Data_tb)
		cmd.Parameters.Append(Parameters.BcoDeb_tb)
		cmd.Parameters.Append(Parameters.ContaDeb_tb)
		cmd.Parameters.Append(Parameters.BcoCred_tb)
		cmd.Parameters.Append(Parameters.ContaCred_tb)
		cmd.Parameters.Append(Parameters.Valor_tb)
		cmd.Parameters.Append(Parameters.UsrAlt_tb)
		cmd.Parameters.Append(Parameters.Obs_tb)
		cmd.Parameters.Append(Parameters.Tipo_tb)
		cmd.Parameters.Append(Parameters.Status_tb)
		cmd.Parameters.Append(Parameters.HistLanc_tb)
		cmd.Parameters.Append(Parameters.CategMovFin_tb)
		cmd.Parameters.Append(Parameters.Anexos_Tb)
		cmd.Parameters.Append(Parameters.UsrCad_tb)
		cmd.Parameters.Append(Parameters.DataCad_tb)
		cmd.Parameters.Append(Parameters.DataAlt_tb)
		cmd.Parameters.Append(Parameters.NossoNumero_tb)
		cmd.Parameters.Append(Parameters.FormaPgto_tb)
		cmd.Parameters.Append(Parameters.TipoPgto_tb)
		cmd.Parameters.Append(Parameters.CapDebito_tb)
		cmd.Parameters.Append(Parameters.CapCredito_tb)
		cmd.Parameters.Append(Parameters.EmpresaCred_tb)
		cmd.Parameters.Append(Parameters.HistLancCred_tb)
		cmd.Parameters.Append(Parameters.TipoTransf_tb)
		cmd.Parameters.Append(Parameters.Externa_tb)
		cmd.Parameters.Append(Parameters.ObraDeb_tb)
		cmd.Parameters.Append(Parameters.ObraCred_tb)
		cmd.Parameters.Append(Parameters.ConvenioConta_tb)
		cmd.Parameters.Append(Parameters.CategMovFinDebito_tb)
		cmd.Parameters.Append(Parameters.DataExtratoAud_tb)
		cmd.Parameters.Append(Parameters.EnviarSPEDReinf_tb)
		cmd.Parameters.Append(Parameters.CodigoTnrr_tb)

	End Sub
	
	''' <summary>
	''' Lists the same five key columns the delete command appends, in a different order. Any change
	''' to the key must be made in both places.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"BcoDeb_tb", "ContaDeb_tb", "Data_tb", "Empresa_tb", "NumDoc_tb"}
	End Function

	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. With
	''' RowCount 3: Index 2 takes two MoveNext calls from the first row, Index 5 takes two (to
	''' the last row), and Index 0 or a negative value stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= RowCount Then
			Call Rewind()
			For i As Integer = 0 To RowCount - 2
				Call MoveNext()
			Next
		ElseIf Index <= 0 Then
			Call Rewind()
		Else
			Call Rewind()
			For i As Integer = 0 To Index - 1
				Call MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' The proxy is created and registered with Query only once; later calls return the same
	''' instance without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property


#Region "Where..."

	''' <summary>
	''' Runs the basic required-field checks. The catch rethrows with Throw, which keeps the
	''' original exception and stack trace unchanged for the caller.
	''' </summary>
	Private Sub ValidaDados(objTransfBcoInfo As TransfBcoInfo)
		Try
			'VALIDUAÇÃO DE REGRAS BÁSICAS 
			ValidaDadosNotNull(objTransfBcoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	'' DELETE COM FILTRO OU UKEY
	Private Sub ValidaDELETE(ByVal BcoDeb_tb As Int16, ByVal ContaDeb_tb As String, ByVal Data_tb As DateTime, ByVal Empresa_tb As Int16, ByVal NumDoc_tb As String)
	End Sub

	'' REGRAS BÁSICAS DE SISTEMA DE ACORDO COM CONFIGURAÇÃO DO CAMPO JÁ GERADAS PELO GERADOR DE APLICAÇÃO
	Private Sub ValidaDadosNotNull(objTransfBcoInfo As TransfBcoInfo)
		' Collects the name of each missing field, each followed by a comma, so one exception
		' reports them all. For example, a missing NumDoc_tb and an unset DataCad_tb give
		' "NumDoc_tb,DataCad_tb,".
		Dim errMessage As String = ""
		Try
			' Only Nothing counts as missing for the string fields; an empty string passes this
			' check.
			If objTransfBcoInfo.NumDoc_tb Is Nothing Then
				errMessage += "NumDoc_tb,"
			End If
			' A date equal to the value CDate gives for the midnight time-only literal is treated
			' as not filled in. Any other date, including a real midnight on some calendar day,
			' passes.
			If objTransfBcoInfo.Data_tb = CDate("#12:00:00 AM#") Then
				errMessage += "Data_tb,"
			End If
			If objTransfBcoInfo.ContaDeb_tb Is Nothing Then
				errMessage += "ContaDeb_tb,"
			End If
			If objTransfBcoInfo.UsrCad_tb Is Nothing Then
				errMessage += "UsrCad_tb,"
			End If
			If objTransfBcoInfo.DataCad_tb = CDate("#12:00:00 AM#") Then
				errMessage += "DataCad_tb,"
			End If

			' Throws only when at least one field was recorded, passing an empty first argument
			' and the comma-separated list of field names.
			If errMessage <> "" Then
				Throw New ExceptionValoresInvalidos("", errMessage)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

End Class
