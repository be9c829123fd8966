
' Exposes string views of the fiscal-settings columns of a row entity keyed by Empresa_efisc, and
' builds the ADO text commands used to insert, update and delete those rows. Each s_ property maps
' an empty string to database null in both directions. Any other value goes through the base
' class's typed Get…AsString/Set…AsString helpers and is written through the typed property of the
' same name. CreateParameters fixes the parameter order, and GetInsertCommand derives both its
' column list and its placeholder list from that order, so the two always line up. Where,
' Aggregate and Joins are each built on first access and then reused.
Partial Public MustInherit Class _EmpFiscal
	Inherits Talledex.UAU.DAL.SqlClientEntity
	
	#Region "Private Properies"
	#End Region

	#Region "Members Properties"
	''' <summary>
	''' The IsColumnNull check comes first so that a null column never reaches GetField or the
	''' converter and simply reads back as String.Empty. On assignment, VB string equality treats
	''' Nothing as equal to String.Empty, so both "" and Nothing store null rather than False.
	''' Parsing of any other text is left entirely to SetBooleanAsString.
	''' </summary>
	Public Overridable Property s_IndObrigatoriedadeECD_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.IndObrigatoriedadeECD_efisc)) Then
				Return String.Empty
			Else
				Return GetBooleanAsString(GetField(fields.IndObrigatoriedadeECD_efisc, ColumnNames.IndObrigatoriedadeECD_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.IndObrigatoriedadeECD_efisc)
			Else
				IndObrigatoriedadeECD_efisc = SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same null/empty mapping as s_IndObrigatoriedadeECD_efisc, with the boolean
	''' conversion applied to the EnviarEFDReinf_efisc column.
	''' </summary>
	Public Overridable Property s_EnviarEFDReinf_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.EnviarEFDReinf_efisc)) Then
				Return String.Empty
			Else
				Return GetBooleanAsString(GetField(fields.EnviarEFDReinf_efisc, ColumnNames.EnviarEFDReinf_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.EnviarEFDReinf_efisc)
			Else
				EnviarEFDReinf_efisc = SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates cross this property as text, and the text format is decided by GetDateTimeAsString and
	''' SetDateTimeAsString. An empty string clears the column instead of storing any default date.
	''' </summary>
	Public Overridable Property s_DataInicioValidadeReinf_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.DataInicioValidadeReinf_efisc)) Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.DataInicioValidadeReinf_efisc, ColumnNames.DataInicioValidadeReinf_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.DataInicioValidadeReinf_efisc)
			Else
				DataInicioValidadeReinf_efisc = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is a byte column, so the non-empty text must convert through SetByteAsString. An empty
	''' string means null, not 0, so "" and "0" store different values.
	''' </summary>
	Public Overridable Property s_TipoAmbienteReinf_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.TipoAmbienteReinf_efisc)) Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.TipoAmbienteReinf_efisc, ColumnNames.TipoAmbienteReinf_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.TipoAmbienteReinf_efisc)
			Else
				TipoAmbienteReinf_efisc = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean column with the same rule: reading null gives "", and writing "" stores null.
	''' </summary>
	Public Overridable Property s_ContabilizaPagadora_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.ContabilizaPagadora_efisc)) Then
				Return String.Empty
			Else
				Return GetBooleanAsString(GetField(fields.ContabilizaPagadora_efisc, ColumnNames.ContabilizaPagadora_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.ContabilizaPagadora_efisc)
			Else
				ContabilizaPagadora_efisc = SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte-valued column. Clearing it requires String.Empty, because any other text goes to
	''' SetByteAsString for conversion.
	''' </summary>
	Public Overridable Property s_TipoContribuinteICMS_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.TipoContribuinteICMS_efisc)) Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.TipoContribuinteICMS_efisc, ColumnNames.TipoContribuinteICMS_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.TipoContribuinteICMS_efisc)
			Else
				TipoContribuinteICMS_efisc = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is a short (Int16) column. Non-empty text is converted by SetShortAsString and then
	''' assigned through the typed NumApiEntradaServ_efisc property.
	''' </summary>
	Public Overridable Property s_NumApiEntradaServ_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.NumApiEntradaServ_efisc)) Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(fields.NumApiEntradaServ_efisc, ColumnNames.NumApiEntradaServ_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.NumApiEntradaServ_efisc)
			Else
				NumApiEntradaServ_efisc = SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same short conversion and empty-to-null rule as s_NumApiEntradaServ_efisc, applied to the
	''' output-side column.
	''' </summary>
	Public Overridable Property s_NumApiSaidaServ_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.NumApiSaidaServ_efisc)) Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(fields.NumApiSaidaServ_efisc, ColumnNames.NumApiSaidaServ_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.NumApiSaidaServ_efisc)
			Else
				NumApiSaidaServ_efisc = SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Even for a text column, an empty string is stored as null, so a zero-length value can never
	''' be saved here.
	''' </summary>
	Public Overridable Property s_SerieNFSaidaServ_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.SerieNFSaidaServ_efisc)) Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.SerieNFSaidaServ_efisc, ColumnNames.SerieNFSaidaServ_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.SerieNFSaidaServ_efisc)
			Else
				SerieNFSaidaServ_efisc = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean column using the standard null and empty-string mapping.
	''' </summary>
	Public Overridable Property s_CriarDocFiscalProcApuracao_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.CriarDocFiscalProcApuracao_efisc)) Then
				Return String.Empty
			Else
				Return GetBooleanAsString(GetField(fields.CriarDocFiscalProcApuracao_efisc, ColumnNames.CriarDocFiscalProcApuracao_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.CriarDocFiscalProcApuracao_efisc)
			Else
				CriarDocFiscalProcApuracao_efisc = SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column; empty input becomes null rather than a zero-length string.
	''' </summary>
	Public Overridable Property s_EspecieDocFiscalProcApuracao_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.EspecieDocFiscalProcApuracao_efisc)) Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.EspecieDocFiscalProcApuracao_efisc, ColumnNames.EspecieDocFiscalProcApuracao_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.EspecieDocFiscalProcApuracao_efisc)
			Else
				EspecieDocFiscalProcApuracao_efisc = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean column using the same mapping as the other flags in this class.
	''' </summary>
	Public Overridable Property s_GerarGuiaTributoApuracao_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.GerarGuiaTributoApuracao_efisc)) Then
				Return String.Empty
			Else
				Return GetBooleanAsString(GetField(fields.GerarGuiaTributoApuracao_efisc, ColumnNames.GerarGuiaTributoApuracao_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.GerarGuiaTributoApuracao_efisc)
			Else
				GerarGuiaTributoApuracao_efisc = SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean column; assigning "" clears it to null.
	''' </summary>
	Public Overridable Property s_ParcelarPagamentoApuracao_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.ParcelarPagamentoApuracao_efisc)) Then
				Return String.Empty
			Else
				Return GetBooleanAsString(GetField(fields.ParcelarPagamentoApuracao_efisc, ColumnNames.ParcelarPagamentoApuracao_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.ParcelarPagamentoApuracao_efisc)
			Else
				ParcelarPagamentoApuracao_efisc = SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer column. Empty text means null, and any other text is parsed by SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_QtdeParcelasPgtoApuracao_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.QtdeParcelasPgtoApuracao_efisc)) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.QtdeParcelasPgtoApuracao_efisc, ColumnNames.QtdeParcelasPgtoApuracao_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.QtdeParcelasPgtoApuracao_efisc)
			Else
				QtdeParcelasPgtoApuracao_efisc = SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double column. Both the number format and parsing belong to GetDoubleAsString and
	''' SetDoubleAsString, so this property adds only the null handling.
	''' </summary>
	Public Overridable Property s_ValorMinimoPgtoApuracao_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.ValorMinimoPgtoApuracao_efisc)) Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValorMinimoPgtoApuracao_efisc, ColumnNames.ValorMinimoPgtoApuracao_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.ValorMinimoPgtoApuracao_efisc)
			Else
				ValorMinimoPgtoApuracao_efisc = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column that mirrors s_SerieNFSaidaServ_efisc, with the same empty-to-null rule.
	''' </summary>
	Public Overridable Property s_SerieNFEntradaServ_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.SerieNFEntradaServ_efisc)) Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.SerieNFEntradaServ_efisc, ColumnNames.SerieNFEntradaServ_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.SerieNFEntradaServ_efisc)
			Else
				SerieNFEntradaServ_efisc = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double column handled the same way as s_ValorMinimoPgtoApuracao_efisc.
	''' </summary>
	Public Overridable Property s_ValorMinimoPgtoRET_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.ValorMinimoPgtoRET_efisc)) Then
				Return String.Empty
			Else
				Return GetDoubleAsString(GetField(fields.ValorMinimoPgtoRET_efisc, ColumnNames.ValorMinimoPgtoRET_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.ValorMinimoPgtoRET_efisc)
			Else
				ValorMinimoPgtoRET_efisc = SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte column; an empty string means null, not 0.
	''' </summary>
	Public Overridable Property s_CalculoICMSDesonerado_efisc() As System.String
		Get
			If (IsColumnNull(ColumnNames.CalculoICMSDesonerado_efisc)) Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.CalculoICMSDesonerado_efisc, ColumnNames.CalculoICMSDesonerado_efisc))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				SetColumnNull(ColumnNames.CalculoICMSDesonerado_efisc)
			Else
				CalculoICMSDesonerado_efisc = SetByteAsString(value)
			End If
		End Set
	End Property

	#End Region	

	#Region "Where Clause"
	''' <summary>
	''' The clause is built once with this entity as its owner, and every later call returns that
	''' same instance.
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
	''' Built lazily and reused, in the same way as Where.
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

	#Region "Save Methods"
	''' <summary>
	''' Each column name is taken from a parameter's Name with "@" removed and wrapped in brackets,
	''' and each column gets one "?" placeholder. Both lists therefore follow the order set by
	''' CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Dim sql_params_list As New System.Text.StringBuilder
		Dim sql_values_list As New System.Text.StringBuilder

		CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		' Worked example: parameters @Empresa_efisc and @RegTributario_efisc produce
		' "[Empresa_efisc],[RegTributario_efisc]," and "?,?,". The trailing comma is cut off when
		' the text is built below.
		For Each p In cmd.Parameters
			sql_params_list.Append("[")
			sql_params_list.Append(p.Name.Replace("@", ""))
			sql_params_list.Append("]")
			sql_params_list.Append(",")

			sql_values_list.Append("?")
			sql_values_list.Append(",")
		Next

		' ToString(0, Length - 1) drops the final comma from each list. This is valid because
		' CreateParameters always appends 29 parameters, so neither list is ever empty.
		' QuerySource supplies the table name.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			QuerySource, _
			sql_params_list.ToString(0, sql_params_list.Length - 1), _
			sql_values_list.ToString(0, sql_values_list.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' The update SQL text comes from the base GetSQLUpdate, which receives the full parameter
	''' collection, including Empresa_efisc, built in the same order as for insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function


	''' <summary>
	''' Only the key parameter is appended here. The WHERE text comes from GetWherePrimaryKey, which
	''' matches the single key column listed in GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sql_where As New System.Text.StringBuilder()

		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_EmpFiscal.Parameters.Empresa_efisc)

		' The parameter must be appended before this call, because the command text is whatever
		' CriaDeclaracaoParametros builds from cmd. The DELETE statement is then concatenated
		' after that text.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd
	End Function
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' The order of these appends is the column order of the INSERT statement. Adding a column
	''' means appending its parameter here, and because names and "?" placeholders pair up by
	''' position, no other change is needed.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_EmpFiscal.Parameters.Empresa_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.RegTributario_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.IdentificadorSCP_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.TipoEscrituracao_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.BuscaReceitaSPED_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.ReceitaValFuturoSPED_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.CodigoArb_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.CodigoCMC_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.NumApiEntrada_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.NumApiSaida_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.PorcCreditoSimplesNacional_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.IndObrigatoriedadeECD_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.EnviarEFDReinf_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.DataInicioValidadeReinf_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.TipoAmbienteReinf_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.ContabilizaPagadora_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.TipoContribuinteICMS_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.NumApiEntradaServ_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.NumApiSaidaServ_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.SerieNFSaidaServ_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.CriarDocFiscalProcApuracao_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.EspecieDocFiscalProcApuracao_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.GerarGuiaTributoApuracao_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.ParcelarPagamentoApuracao_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.QtdeParcelasPgtoApuracao_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.ValorMinimoPgtoApuracao_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.SerieNFEntradaServ_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.ValorMinimoPgtoRET_efisc)

		cmd.Parameters.Append(_EmpFiscal.Parameters.CalculoICMSDesonerado_efisc)

	End Sub
	#End Region	

	#Region "Primary Key Information"
	''' <summary>
	''' The key is a single column, Empresa_efisc, which is also the only parameter that
	''' GetDeleteCommand supplies.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As System.String()
		Return New String() {_EmpFiscal.ColumnNames.Empresa_efisc}
	End Function
	#End Region

	#Region "Index Methods"
	''' <summary>
	''' Moves the current row by rewinding and then calling MoveNext repeatedly, so the cost grows
	''' with the index. With RowCount 5, Index 2 gives two MoveNext calls and lands on the third
	''' row. Index 7 gives four calls and lands on the last row. A negative index stays on the first
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' When RowCount is 0, even Index 0 takes this branch. The loop runs from 0 to -2, so it
		' does nothing and only the Rewind happens.
		If Index >= Me.RowCount Then
			' NOTE: If the index is greater than the row count, simply advance to the last row.
			Me.Rewind()

			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index > 0 Then
			' NOTE: If the index is less than the row count, rewind, then advance the appropriate ammount of records.
			Me.Rewind()

			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		Else
			' NOTE: If the index is <= 0, rewind.
			Me.Rewind()
		End If
	End Sub
	#End Region

	#Region "Query Joins"
	''' <summary>
	''' The proxy is registered with Query.SetJoins only on first access. Every later call returns
	''' the same registered object, so joins added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	#End Region

	#Region "Integrity Helper Functions"
	''' <summary>
	''' The catch rethrows with a bare Throw, which keeps the original exception and stack trace.
	''' The only effect is whatever ValidaDadosNotNull raises.
	''' </summary>
	Private Sub ValidaDados(ByVal objEmpFiscalInfo As EmpFiscalInfo)
		Try
			ValidaDadosNotNull(objEmpFiscalInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE( _
	ByVal Empresa_efisc As System.Int16 _
	)
	End Sub
	Private Sub ValidaDadosNotNull(ByVal objEmpFiscalInfo As EmpFiscalInfo)
		Dim sNULOS As String = ""
		Try
			' ExceptionValoresInvalidos is raised only when sNULOS holds text, and that text is
			' passed as its second argument.
			If sNULOS <> "" Then
				Throw New ExceptionValoresInvalidos("", sNULOS)
			End If

		Catch e As Exception
			Throw
		End Try
	End Sub
	#End Region

End Class
