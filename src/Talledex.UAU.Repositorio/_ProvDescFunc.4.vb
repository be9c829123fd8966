' Wraps a table row entity with string-based column accessors, lazily built query helpers and the
' commands that insert, update and delete rows. Each s_ property turns a null column into an empty
' string and an empty string back into a null column, converting other values through the base
' class helpers. CreateParameters fixes one ordered parameter list that both the insert and update
' builders use, and the insert text takes its column list and placeholders from that order. The
' Where, Aggregate and Joins helpers are each created on first access and then cached.
' ValidaDadosNotNull gathers the names of every missing required field and reports them together
' in one exception.
Imports System
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _ProvDescFunc
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Reads a null column as String.Empty and otherwise formats the short field as text. In the
	''' setter, VB string equality treats Nothing as equal to String.Empty, so both values null the
	''' column, while any other text is parsed by SetShortAsString.
	''' </summary>
	Public Overridable Property s_CodEmp_PDFunc() As String
		Get
			If Me.IsColumnNull("CodEmp_PDFunc") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.CodEmp_PDFunc, "CodEmp_PDFunc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CodEmp_PDFunc")
			Else
				Me.CodEmp_PDFunc = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same null-to-empty mapping as s_CodEmp_PDFunc, but passes the text through the
	''' string helpers unchanged in type.
	''' </summary>
	Public Overridable Property s_CodEventoPonto_PDFunc() As String
		Get
			If Me.IsColumnNull("CodEventoPonto_PDFunc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CodEventoPonto_PDFunc, "CodEventoPonto_PDFunc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CodEventoPonto_PDFunc")
			Else
				Me.CodEventoPonto_PDFunc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the same empty-string and null mapping, with the string conversion helpers.
	''' </summary>
	Public Overridable Property s_Natureza_PDFunc() As String
		Get
			If Me.IsColumnNull("Natureza_PDFunc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Natureza_PDFunc, "Natureza_PDFunc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Natureza_PDFunc")
			Else
				Me.Natureza_PDFunc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the same empty-string and null mapping, storing the column as a byte through the byte
	''' conversion helpers.
	''' </summary>
	Public Overridable Property s_Alocacao_PDFunc() As String
		Get
			If Me.IsColumnNull("Alocacao_PDFunc") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Alocacao_PDFunc, "Alocacao_PDFunc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Alocacao_PDFunc")
			Else
				Me.Alocacao_PDFunc = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the same byte conversion and empty-string and null mapping as s_Alocacao_PDFunc.
	''' </summary>
	Public Overridable Property s_AlocacaoDiasTrabDesc_PDFunc() As String
		Get
			If Me.IsColumnNull("AlocacaoDiasTrabDesc_PDFunc") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.AlocacaoDiasTrabDesc_PDFunc, "AlocacaoDiasTrabDesc_PDFunc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("AlocacaoDiasTrabDesc_PDFunc")
			Else
				Me.AlocacaoDiasTrabDesc_PDFunc = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the same empty-string and null mapping, storing the column as an integer through the
	''' integer conversion helpers.
	''' </summary>
	Public Overridable Property s_IncImp_PDFunc() As String
		Get
			If Me.IsColumnNull("IncImp_PDFunc") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.IncImp_PDFunc, "IncImp_PDFunc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("IncImp_PDFunc")
			Else
				Me.IncImp_PDFunc = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#Region "Where Clause"
	''' <summary>
	''' Builds the clause on first access and returns that same cached instance on every later call.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Built lazily and cached the same way as Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
#End Region

	#Region "Valida Inserção"
	''' <summary>
	''' Builds a text INSERT whose column list and ? placeholders both come from the parameters
	''' added by CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim command As UAUADODB.Command = New UAUADODB.Command
		Dim strCampos As New System.Text.StringBuilder
		Dim strParam As New System.Text.StringBuilder
		command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(command)

		Dim param As UAUADODB.Parameter
		' Each parameter name, with "@" removed, becomes a bracketed column, and each adds one
		' positional "?". For example, @A and @B give "[A],[B]" and "?,?".
		For Each param In command.Parameters
			strCampos.Append("[")
			strCampos.Append(param.Name.Replace("@", ""))
			strCampos.Append("],")

			strParam.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. CreateParameters
		' always adds parameters, so neither list is empty here.
		command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCampos.ToString(0, strCampos.Length - 1), strParam.ToString(0, strParam.Length - 1))

		Return command
	End Function
	#End Region

	#Region "Valida Alteração"
	''' <summary>
	''' The update text is generated by GetSQLUpdate from the same ordered parameter list that the
	''' insert uses.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim command As UAUADODB.Command = New UAUADODB.Command
		command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(command)
		command.CommandText = GetSQLUpdate(command.Parameters)
		Return command
	End Function
	#End Region

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strWhere As New System.Text.StringBuilder
		Dim command As UAUADODB.Command = New UAUADODB.Command

		command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the three key parameters are added, in the same order GetPrimaryKeyFields returns
		' them.
		command.Parameters.Append(_ProvDescFunc.Parameters.CodEmp_PDFunc)
		command.Parameters.Append(_ProvDescFunc.Parameters.CodProvDesc_PDFunc)
		command.Parameters.Append(_ProvDescFunc.Parameters.NumCapRH_PDFunc)

		' The command text starts with the parameter declarations built from these parameters, and
		' the DELETE statement is appended after them.
		command.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(command)

		command.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return command

	End Function

	'=================================================
	'Deve ficar de acordo com a ordem da stored procedure
	'=================================================
	Private Sub CreateParameters(ByVal cmd As Command)
		' The insert maps columns to ? placeholders by position, so reordering these lines changes
		' which value lands in which column. The key column CodEmp_PDFunc is appended near the end
		' rather than first.
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CodProvDesc_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.NumCapRH_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Descricao_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Tipo_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.TipoCalculo_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.QtdeValor_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Porcentual_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.BaseCalculo_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.HoraExtraDSR_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.PorcDSR_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.RAIS_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CategDirf_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Rescisao_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Irrf_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Inss_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Fgts_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.DecTerceiro_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Ferias_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.PensaoAl_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.ContSindical_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.BaseAdtoQuinz_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.AtInat_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.VerbaIrrf_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.VerbaDec_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.VerbaInss_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Fixo_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.ValorLimite_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.ValorExterno_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Instituto_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.UsrCad_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.DataCad_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CodEntidade_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Cap_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.UsrAlt_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.DataAlt_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Retencao_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CodTv_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CodPesFav_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.ChequeNominal_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.DiasTrab_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CodEventoRes_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Anexos_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Salario_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.NumProcINSS_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.NumProcIRRF_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.NumProcFGTS_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.VerbaIrrfPlr_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.DiasHoras_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CodIncINSS_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CodIncIRRF_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CodIncFGTS_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.ExtensaoDecisao_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.InicioValidade_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.TerminoValidade_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.DiasTrabDescFolha_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.DiasTrabDescAdiant_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.DiasTrabDescRescisao_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CapEstorno_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Observacao_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CodEmp_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.CodEventoPonto_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Natureza_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.Alocacao_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.AlocacaoDiasTrabDesc_PDFunc)
		cmd.Parameters.Append(_ProvDescFunc.Parameters.IncImp_PDFunc)
	End Sub

	''' <summary>
	''' These names match the three parameters that GetDeleteCommand binds.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodEmp_PDFunc", "CodProvDesc_PDFunc", "NumCapRH_PDFunc"}
	End Function

	'==================================================
	' Atalho para rewind e um moveNext
	'==================================================
	Public Sub Item(ByVal Index As Integer)
		' An index at or beyond RowCount moves to the last row. For example, with RowCount 3
		' and Index 5, it makes two MoveNext calls from the first row.
		If Index >= Me.RowCount Then
			' Calling MoveNext RowCount - 1 times from the first row lands on the last row. With
			' no rows, the loop runs zero times.
			Me.Rewind()
			Dim count As Integer
			For count = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Zero and negative indexes both select the first row.
			Me.Rewind()
		Else
			Me.Rewind()

			Dim count As Integer
			' Index MoveNext calls reach the row at that zero-based position. For example, Index 2
			' gives two moves and lands on the third row.
			For count = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	'==================================================
	' Caso tenha estrutura de Join cria a estrutuda em memória
	'==================================================
	Public ReadOnly Property Joins() As _ProvDescFunc.JoinsProxy
		Get
			' The proxy is registered with Query.SetJoins only once, when it is first created, so
			' later calls reuse the registered instance.
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private Sub ValidaDados(ByVal objProvDescFuncInfo As ProvDescFuncInfo)
		Try
			' Only the not-null rules are checked here, and any exception from them is rethrown
			' unchanged.
			ValidaDadosNotNull(objProvDescFuncInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal codEmp_PDFunc As Short, ByVal codProvDesc_PDFunc As Short, ByVal numCapRH_PDFunc As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objProvDescFuncInfo As ProvDescFuncInfo)
		' Missing field names are accumulated so one exception lists all of them instead of
		' failing on the first.
		Dim stCampos As String = ""
		Try
			If objProvDescFuncInfo.Descricao_PDFunc Is Nothing = True Then
				stCampos = stCampos & "Descricao_PDFunc,"
			End If
			If objProvDescFuncInfo.Tipo_PDFunc Is Nothing = True Then
				stCampos = stCampos & "Tipo_PDFunc,"
			End If
			If objProvDescFuncInfo.QtdeValor_PDFunc Is Nothing = True Then
				stCampos = stCampos & "QtdeValor_PDFunc,"
			End If
			If objProvDescFuncInfo.HoraExtraDSR_PDFunc Is Nothing = True Then
				stCampos = stCampos & "HoraExtraDSR_PDFunc,"
			End If
			If objProvDescFuncInfo.Irrf_PDFunc Is Nothing = True Then
				stCampos = stCampos & "Irrf_PDFunc,"
			End If
			If objProvDescFuncInfo.Inss_PDFunc Is Nothing = True Then
				stCampos = stCampos & "Inss_PDFunc,"
			End If
			If objProvDescFuncInfo.Fgts_PDFunc Is Nothing = True Then
				stCampos = stCampos & "Fgts_PDFunc,"
			End If
			If objProvDescFuncInfo.UsrCad_PDFunc Is Nothing = True Then
				stCampos = stCampos & "UsrCad_PDFunc,"
			End If
			' The literal holds only a time, so it equals the default Date value, which means
			' DataCad_PDFunc was never assigned.
			If objProvDescFuncInfo.DataCad_PDFunc = #12:00:00 AM# Then
				stCampos = stCampos & "DataCad_PDFunc,"
			End If

			If stCampos <> "" Then
				' The list keeps its trailing comma. For example, a missing Tipo_PDFunc and
				' Irrf_PDFunc give "Tipo_PDFunc,Irrf_PDFunc,".
				Throw New ExceptionValoresInvalidos("", stCampos)
			End If
		Catch e As Exception
			' A bare Throw rethrows the original exception and keeps its stack trace.
			Throw
		End Try
	End Sub


End Class
