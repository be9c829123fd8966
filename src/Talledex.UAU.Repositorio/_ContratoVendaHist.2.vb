' Maps one row of the contract history entity to string accessors and builds the ADO commands that
' save it. Each s_ property reads or writes one column through the base class's typed getters and
' setters, and turns a null column into an empty string and an empty string back into a null.
' CreateParameters fills a command with one fixed list of parameters, which both insert and update
' use, so column names and positional placeholders come from the same collection and stay aligned.
' Delete uses only the four key columns. Where, Aggregate and Joins are created on first access
' and cached on the instance, and Item positions the row cursor by rewinding and stepping forward.
' ValidaDadosNotNull collects the name of every missing required field and raises a single
' exception that lists them all.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.Exceptions
Imports UAUADODB
Imports System.Text



Partial Public MustInherit Class _ContratoVendaHist
	Inherits SqlClientEntity

	''' <summary>
	''' Empty string and null are treated as one value. The getter returns String.Empty for a null
	''' column and the setter writes null for an empty value, so a column that holds an actual empty
	''' string cannot be told apart from null through this property.
	''' </summary>
	Public Overridable Property s_CodTipoEst_conv() As String
		Get
			' The null check uses the column name and runs before any read, so GetField is never
			' reached for a null column.
			If Me.IsColumnNull("CodTipoEst_conv") Then
				Return String.Empty
			Else
				' The field is located by both the fields constant and the column name, and
				' GetStringAsString produces the returned text.
				Return Me.GetStringAsString(Me.GetField(fields.CodTipoEst_conv, "CodTipoEst_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, Nothing compares equal to String.Empty, so assigning Nothing also
			' clears the column to null rather than passing Nothing to the converter.
			If String.Empty = Value Then
				Me.SetColumnNull("CodTipoEst_conv")
			Else
				' The text is converted by SetStringAsString before it reaches the typed property,
				' so any conversion error surfaces at that call.
				Me.CodTipoEst_conv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This column is read as a byte and exposed as its text. A non-empty value assigned here must
	''' be convertible by SetByteAsString.
	''' </summary>
	Public Overridable Property s_Anexos_conv() As String
		Get
			If Me.IsColumnNull("Anexos_conv") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Anexos_conv, "Anexos_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Anexos_conv")
			Else
				Me.Anexos_conv = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the same byte-to-text pattern as Anexos_conv: a null column reads as empty, and an
	''' empty assignment writes null.
	''' </summary>
	Public Overridable Property s_Status_conv() As String
		Get
			If Me.IsColumnNull("Status_conv") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Status_conv, "Status_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Status_conv")
			Else
				Me.Status_conv = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the plain string pattern: the text passes through GetStringAsString and
	''' SetStringAsString with no numeric or date parsing.
	''' </summary>
	Public Overridable Property s_Objeto_conv() As String
		Get
			If Me.IsColumnNull("Objeto_conv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Objeto_conv, "Objeto_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Objeto_conv")
			Else
				Me.Objeto_conv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obs_conv() As String
		Get
			If Me.IsColumnNull("Obs_conv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Obs_conv, "Obs_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Obs_conv")
			Else
				Me.Obs_conv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EnderEntrega_conv() As String
		Get
			If Me.IsColumnNull("EnderEntrega_conv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.EnderEntrega_conv, "EnderEntrega_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("EnderEntrega_conv")
			Else
				Me.EnderEntrega_conv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_SetorEntrega_conv() As String
		Get
			If Me.IsColumnNull("SetorEntrega_conv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.SetorEntrega_conv, "SetorEntrega_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("SetorEntrega_conv")
			Else
				Me.SetorEntrega_conv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CidadeEntrega_conv() As String
		Get
			If Me.IsColumnNull("CidadeEntrega_conv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CidadeEntrega_conv, "CidadeEntrega_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CidadeEntrega_conv")
			Else
				Me.CidadeEntrega_conv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Assigning an empty string clears the column to null rather than storing an empty value.
	''' </summary>
	Public Overridable Property s_UfEntrega_conv() As String
		Get
			If Me.IsColumnNull("UfEntrega_conv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UfEntrega_conv, "UfEntrega_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("UfEntrega_conv")
			Else
				Me.UfEntrega_conv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CepEntrega_conv() As String
		Get
			If Me.IsColumnNull("CepEntrega_conv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CepEntrega_conv, "CepEntrega_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CepEntrega_conv")
			Else
				Me.CepEntrega_conv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ReferEntrega_conv() As String
		Get
			If Me.IsColumnNull("ReferEntrega_conv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ReferEntrega_conv, "ReferEntrega_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ReferEntrega_conv")
			Else
				Me.ReferEntrega_conv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the byte pattern, so the value set must be text that SetByteAsString accepts.
	''' </summary>
	Public Overridable Property s_Situacao_conv() As String
		Get
			If Me.IsColumnNull("Situacao_conv") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Situacao_conv, "Situacao_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Situacao_conv")
			Else
				Me.Situacao_conv = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The date is returned as text formatted by GetDateTimeAsString. Callers that parse this
	''' string depend on that format, and an empty result means the column is null.
	''' </summary>
	Public Overridable Property s_DataAssinatura_conv() As String
		Get
			If Me.IsColumnNull("DataAssinatura_conv") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataAssinatura_conv, "DataAssinatura_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataAssinatura_conv")
			Else
				Me.DataAssinatura_conv = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataVencimento_conv() As String
		Get
			If Me.IsColumnNull("DataVencimento_conv") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataVencimento_conv, "DataVencimento_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataVencimento_conv")
			Else
				Me.DataVencimento_conv = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataIniObra_conv() As String
		Get
			If Me.IsColumnNull("DataIniObra_conv") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataIniObra_conv, "DataIniObra_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataIniObra_conv")
			Else
				Me.DataIniObra_conv = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPrestConta_conv() As String
		Get
			If Me.IsColumnNull("DataPrestConta_conv") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataPrestConta_conv, "DataPrestConta_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataPrestConta_conv")
			Else
				Me.DataPrestConta_conv = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The short column is exposed as text; SetShortAsString handles the parsing on assignment.
	''' </summary>
	Public Overridable Property s_PrazoProrrog_conv() As String
		Get
			If Me.IsColumnNull("PrazoProrrog_conv") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.PrazoProrrog_conv, "PrazoProrrog_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("PrazoProrrog_conv")
			Else
				Me.PrazoProrrog_conv = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The integer column is exposed as text, with the same null and empty mapping as the other
	''' accessors.
	''' </summary>
	Public Overridable Property s_NumCm_conv() As String
		Get
			If Me.IsColumnNull("NumCm_conv") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumCm_conv, "NumCm_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("NumCm_conv")
			Else
				Me.NumCm_conv = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumContrOrgao_conv() As String
		Get
			If Me.IsColumnNull("NumContrOrgao_conv") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.NumContrOrgao_conv, "NumContrOrgao_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("NumContrOrgao_conv")
			Else
				Me.NumContrOrgao_conv = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The column name is written with a capital "_Conv", and the string literals here must match
	''' it exactly as written for the null checks and field lookup to hit the right column.
	''' </summary>
	Public Overridable Property s_CodPesProp_Conv() As String
		Get
			If Me.IsColumnNull("CodPesProp_Conv") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.CodPesProp_Conv, "CodPesProp_Conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CodPesProp_Conv")
			Else
				Me.CodPesProp_Conv = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusPrestConta_conv() As String
		Get
			If Me.IsColumnNull("StatusPrestConta_conv") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.StatusPrestConta_conv, "StatusPrestConta_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("StatusPrestConta_conv")
			Else
				Me.StatusPrestConta_conv = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The boolean column goes through GetBooleanAsString and SetBooleanAsString, so the accepted
	''' and returned text depends on those converters.
	''' </summary>
	Public Overridable Property s_AdmCarteira_conv() As String
		Get
			If Me.IsColumnNull("AdmCarteira_conv") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.AdmCarteira_conv, "AdmCarteira_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("AdmCarteira_conv")
			Else
				Me.AdmCarteira_conv = Me.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_OcultarCustasAdm_conv() As String
		Get
			If Me.IsColumnNull("OcultarCustasAdm_conv") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.OcultarCustasAdm_conv, "OcultarCustasAdm_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("OcultarCustasAdm_conv")
			Else
				Me.OcultarCustasAdm_conv = Me.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the byte pattern. Only an empty assignment nulls the column.
	''' </summary>
	Public Overridable Property s_UtilizarCodServicoFiscal_conv() As String
		Get
			If Me.IsColumnNull("UtilizarCodServicoFiscal_conv") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.UtilizarCodServicoFiscal_conv, "UtilizarCodServicoFiscal_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("UtilizarCodServicoFiscal_conv")
			Else
				Me.UtilizarCodServicoFiscal_conv = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the byte pattern, like UtilizarCodServicoFiscal_conv.
	''' </summary>
	Public Overridable Property s_MunicipioPorAcomp_conv() As String
		Get
			If Me.IsColumnNull("MunicipioPorAcomp_conv") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.MunicipioPorAcomp_conv, "MunicipioPorAcomp_conv"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("MunicipioPorAcomp_conv")
			Else
				Me.MunicipioPorAcomp_conv = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Builds a positional INSERT whose column list and "?" placeholders both come from the
	''' parameters that CreateParameters appends, so the column names and bound values line up in
	''' the same order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As Command = New CommandClass()
		Dim cmdParameters As StringBuilder = New StringBuilder
		Dim sqlParameters As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Parameters must be added before the loop, because the column and placeholder lists are
		' read from cmd.Parameters.
		Me.CreateParameters(cmd)

		Dim sqlParameter As Parameter
		' Given the parameters @Empresa_conv and @Obra_conv, the loop yields
		' "[Empresa_conv],[Obra_conv]," and "?,?,", removing "@" from each name before bracketing
		' it.
		For Each sqlParameter In cmd.Parameters
			cmdParameters.Append("[")
			cmdParameters.Append(sqlParameter.Name.Replace("@", ""))
			cmdParameters.Append("],")
			sqlParameters.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma. This depends on at least one parameter
		' being present, which CreateParameters supplies with its 35 appends. QuerySource supplies
		' the bracketed table name.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmdParameters.ToString(0, cmdParameters.Length - 1), sqlParameters.ToString(0, sqlParameters.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Update binds the same full parameter set as insert, and GetSQLUpdate builds the statement
	''' text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Delete binds only the four key parameters: company, work, contract number and history
	''' number.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmdParameters As StringBuilder = New StringBuilder
		
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.Empresa_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.Obra_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.NumContrato_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.NumHist_conv)
		' The text produced by CriaDeclaracaoParametros from the appended parameters comes first,
		' and the DELETE statement is concatenated after it.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' GetWherePrimaryKey supplies the filter, so only the row that matches the key is removed.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function


	''' <summary>
	''' The append order here sets both the INSERT column order and the order in which values bind
	''' to the "?" placeholders. A new column therefore needs an append here as well as its
	''' accessor.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.Empresa_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.Obra_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.NumContrato_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.NumHist_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.UsrCad_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.CodCli_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.DataCad_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.DataInicio_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.DataFim_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.CodTipoCon_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.CodTipoEst_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.Anexos_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.Status_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.Objeto_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.Obs_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.EnderEntrega_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.SetorEntrega_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.CidadeEntrega_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.UfEntrega_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.CepEntrega_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.ReferEntrega_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.Situacao_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.DataAssinatura_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.DataVencimento_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.DataIniObra_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.DataPrestConta_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.PrazoProrrog_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.NumCm_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.NumContrOrgao_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.CodPesProp_Conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.StatusPrestConta_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.AdmCarteira_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.OcultarCustasAdm_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.UtilizarCodServicoFiscal_conv)
		cmd.Parameters.Append(_ContratoVendaHist.Parameters.MunicipioPorAcomp_conv)
	End Sub

	''' <summary>
	''' These four names form the row key. They are the same four columns that the delete command
	''' binds, listed here in a different order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_conv", "NumContrato_conv", "NumHist_conv", "Obra_conv"}
	End Function

	''' <summary>
	''' Positions the cursor on a zero-based row by rewinding and calling MoveNext. Out-of-range
	''' indexes are clamped to the first or last row instead of raising an error.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)
		'está passando um índice que é maior do que a quantidade de registros
		If Index >= Me.RowCount Then
			' Clamps to the last row. With RowCount 5 and Index 9, the loop runs for 0 to 3,
			' moving four times to reach row 4. With RowCount 0, any non-negative Index only
			' rewinds.
			Me.Rewind()
			For lIndex As Integer = 0 To Me.RowCount - 2 Step 1
				Me.MoveNext()
			Next
			Return
		End If
		' A zero or negative index lands on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If
		' For an in-range index the cursor moves Index times from the start. Index 2 moves twice
		' and ends on the third row.
		Me.Rewind()
		For lIndex As Integer = 0 To Index - 1 Step 1
			Me.MoveNext()
		Next
	End Sub

	''' <summary>
	''' Returns a join proxy that is created once per instance.
	''' </summary>
	Public ReadOnly Property Joins() As _ContratoVendaHist.JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New _ContratoVendaHist.JoinsProxy()
				' The proxy is registered with Query only on first access, so later reads reuse
				' the same object without registering it again.
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#Region "Where Clause"
	''' <summary>
	''' The clause receives Me, so the conditions it builds belong to this entity. It is cached, so
	''' repeated reads add to the same clause.
	''' </summary>
	Public ReadOnly Property Where() As _ContratoVendaHist.WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New _ContratoVendaHist.WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Like Where, the aggregate clause is built once with this entity and then reused.
	''' </summary>
	Public ReadOnly Property Aggregate() As _ContratoVendaHist.AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New _ContratoVendaHist.AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
#End Region
	
	''' <summary>
	''' The null-field check is the only validation done here. The bare Throw rethrows the original
	''' exception with its stack intact.
	''' </summary>
	Private Sub ValidaDados(ByVal objContratoVendaHistInfo As ContratoVendaHistInfo)
		Try
			ValidaDadosNotNull(objContratoVendaHistInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Empresa_conv As Int16, ByVal NumContrato_conv As Int32, ByVal NumHist_conv As Int32, ByVal Obra_conv As String)
	End Sub
	
	''' <summary>
	''' Every missing required field is gathered before anything is raised, so one exception reports
	''' all of them instead of stopping at the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objContratoVendaHistInfo As ContratoVendaHistInfo)
		Dim CamposInvalidos As String = ""
		Try
			'----------------------------------------------------------------------------------------------
			' Verifica Campos Not Null
			'----------------------------------------------------------------------------------------------
			
			If objContratoVendaHistInfo.Obra_conv Is Nothing Then
				' Each invalid name is added with a trailing comma, and the list keeps that final
				' comma when it is raised.
				CamposInvalidos &= "Obra_conv,"
			End If
			
			If objContratoVendaHistInfo.UsrCad_conv Is Nothing Then
				CamposInvalidos &= "UsrCad_conv,"
			End If
			
			' The date fields are compared with the text "#12:00:00 AM#", and a field equal to it
			' is reported as missing.
			If objContratoVendaHistInfo.DataCad_conv = "#12:00:00 AM#" Then
				CamposInvalidos &= "DataCad_conv,"
			End If
			
			If objContratoVendaHistInfo.DataInicio_conv = "#12:00:00 AM#" Then
				CamposInvalidos &= "DataInicio_conv,"
			End If
			
			If objContratoVendaHistInfo.DataFim_conv = "#12:00:00 AM#" Then
				CamposInvalidos &= "DataFim_conv,"
			End If
			
			If objContratoVendaHistInfo.CodTipoCon_conv Is Nothing Then
				CamposInvalidos &= "CodTipoCon_conv,"
			End If
			
			If objContratoVendaHistInfo.CodTipoEst_conv Is Nothing Then
				CamposInvalidos &= "CodTipoEst_conv,"
			End If

			' For example, if Obra_conv and UsrCad_conv are both Nothing, the text becomes
			' "Obra_conv,UsrCad_conv," and triggers the exception.
			If CamposInvalidos <> "" Then
				' The exception carries an empty first argument and the comma-separated list of
				' field names as the second.
				Throw New ExceptionValoresInvalidos("", CamposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
