' Maps one table, named by QuerySource, onto an ADO recordset entity, with typed and
' string-formatted properties for its twelve columns, validated insert, alter, delete and
' add-from-Info methods, and builders for the insert, update and delete commands. Loading goes
' through the base LoadFromSql, and each property reads or writes the current row through GetField
' with the nested MyFields slot and the column-name constant. The nested Parameters class makes
' the ADO parameters that the command builders, where, aggregate and join clauses all reuse. The
' Where, Aggregate and Joins helpers are created lazily and register their conditions with the
' base Query, so a query is composed before loading and cleared through the reset methods. Info
' objects carry rows in and out: AddNew, Insert and Alter validate them first, and GetInfoData
' copies the current row back out.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract entity base: every member works on the base recordset's current row or on the base
''' Query, so the cursor must sit on a row before a property getter or GetInfoData runs.
''' </summary>
Public MustInherit Class _PixTransacaoCobParcelasProposta
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column, and every typed property passes its slot with the column
	''' name to the base GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Built on first read of Where and kept for the entity's lifetime, so conditions added through
	''' it stay on the same Query until WhereClause.WhereClauseReset runs.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Built on first read of Aggregate and kept, in the same way as the where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Built on first read of Joins, which also hands it to Query.SetJoins that one time.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public Sub New()
		' Table name used by LoadAll, LoadByPrimaryKey, the insert and delete builders and the
		' where, aggregate and join registrations, so changing it retargets all of them together.
		Me.QuerySource = "PixTransacaoCobParcelasProposta"
	End Sub

#Region "Methods"

	''' <summary>
	''' Adds a blank row through the base with no column values set, unlike the overload that takes
	''' an Info object and fills every column.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row of the table into the recordset and returns the base LoadFromSql result.
	''' </summary>
	Public Function LoadAll() As Boolean

		' No parameters are bound, because the text built below has no placeholders.
		Dim parametros As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the single row whose Id_Ptcpp equals the argument, by declaring the key parameter at
	''' the head of the SQL text and appending the base primary-key predicate.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal id_Ptcpp As Int64) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		' Still empty when concatenated on the next lines; its filled value is appended only in
		' the final call.
		Dim wherePrimaryKey As String = ""

		' The key value travels in the dictionary under the parameter made by Parameters.Id_Ptcpp,
		' and the same dictionary is handed to LoadFromSql so the declared parameter gets this
		' value.
		parametros.Add(_PixTransacaoCobParcelasProposta.Parameters.Id_Ptcpp, id_Ptcpp)
		' Produces the parameter declarations that must precede the SELECT so the key predicate
		' can refer to the parameter by name.
		Dim sqlDecParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sqlDecParams += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		' Final text is the declarations, then SELECT with WHERE, then the predicate from
		' GetWherePrimaryKey, which is built from the names GetPrimaryKeyFields returns.
		Return MyBase.LoadFromSql(sqlDecParams + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Returns one column-names object per entity instance, because a Static local in an instance
	''' method keeps its own copy for each instance.
	''' </summary>
	Public Function ColumnNamesCOM() As _PixTransacaoCobParcelasProposta.PixTransacaoCobParcelasPropostaColumnNames
		Static m_ColumnNames As _PixTransacaoCobParcelasProposta.PixTransacaoCobParcelasPropostaColumnNames
		' First call creates the object and later calls return that same instance.
		If m_ColumnNames Is Nothing Then
			m_ColumnNames = New _PixTransacaoCobParcelasProposta.PixTransacaoCobParcelasPropostaColumnNames()
		End If

		Return m_ColumnNames
	End Function

#End Region

#Region "Properties"

	''' <summary>
	''' Each typed property reads or writes the current row through the base typed accessor, which
	''' picks the conversion for that column type; for Id_Ptcpp the value is Int64, matching its
	''' BigInt parameter.
	''' </summary>
	Public Overridable Property Id_Ptcpp() As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Id_Ptcpp, ColumnNames.Id_Ptcpp))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(fields.Id_Ptcpp, ColumnNames.Id_Ptcpp), Value)
		End Set
	End Property

	''' <summary>
	''' Int64 column, matched by the BigInt parameter in Parameters.
	''' </summary>
	Public Overridable Property IdPtc_Ptcpp() As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.IdPtc_Ptcpp, ColumnNames.IdPtc_Ptcpp))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(fields.IdPtc_Ptcpp, ColumnNames.IdPtc_Ptcpp), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 column, matched by the Int parameter in Parameters.
	''' </summary>
	Public Overridable Property NumProp_Ptcpp() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProp_Ptcpp, ColumnNames.NumProp_Ptcpp))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumProp_Ptcpp, ColumnNames.NumProp_Ptcpp), Value)
		End Set
	End Property

	Public Overridable Property NumParc_Ptcpp() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_Ptcpp, ColumnNames.NumParc_Ptcpp))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_Ptcpp, ColumnNames.NumParc_Ptcpp), Value)
		End Set
	End Property

	''' <summary>
	''' String column; its parameter is declared VarChar of size 3 in Parameters, and
	''' ValidaDadosNotNull requires it to be set on an Info object.
	''' </summary>
	Public Overridable Property Tipo_Ptcpp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_Ptcpp, ColumnNames.Tipo_Ptcpp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_Ptcpp, ColumnNames.Tipo_Ptcpp), Value)
		End Set
	End Property

	Public Overridable Property NumParcGer_Ptcpp() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_Ptcpp, ColumnNames.NumParcGer_Ptcpp))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_Ptcpp, ColumnNames.NumParcGer_Ptcpp), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 column, matched by the SmallInt parameter in Parameters.
	''' </summary>
	Public Overridable Property Empresa_Ptcpp() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Ptcpp, ColumnNames.Empresa_Ptcpp))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Ptcpp, ColumnNames.Empresa_Ptcpp), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column; ValidaDadosNotNull rejects an Info object whose value equals the date
	''' produced from its midnight literal.
	''' </summary>
	Public Overridable Property DataVencimento_Ptcpp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataVencimento_Ptcpp, ColumnNames.DataVencimento_Ptcpp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataVencimento_Ptcpp, ColumnNames.DataVencimento_Ptcpp), Value)
		End Set
	End Property

	''' <summary>
	''' Double column; it has no null-skipping branch in AddNew or GetInfoData, unlike the addition
	''' and discount columns.
	''' </summary>
	Public Overridable Property ValorParcela_Ptcpp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorParcela_Ptcpp, ColumnNames.ValorParcela_Ptcpp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorParcela_Ptcpp, ColumnNames.ValorParcela_Ptcpp), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean column, matched by the Bit parameter in Parameters.
	''' </summary>
	Public Overridable Property Antecipacao_Ptcpp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Antecipacao_Ptcpp, ColumnNames.Antecipacao_Ptcpp))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Antecipacao_Ptcpp, ColumnNames.Antecipacao_Ptcpp), Value)
		End Set
	End Property

	''' <summary>
	''' Double column that may be null: AddNew copies its null state from the Info object and
	''' GetInfoData skips it when null.
	''' </summary>
	Public Overridable Property ValorAcrescimo_Ptcpp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorAcrescimo_Ptcpp, ColumnNames.ValorAcrescimo_Ptcpp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorAcrescimo_Ptcpp, ColumnNames.ValorAcrescimo_Ptcpp), Value)
		End Set
	End Property

	''' <summary>
	''' Double column handled with the same null rules as ValorAcrescimo_Ptcpp.
	''' </summary>
	Public Overridable Property ValorDesconto_Ptcpp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorDesconto_Ptcpp, ColumnNames.ValorDesconto_Ptcpp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorDesconto_Ptcpp, ColumnNames.ValorDesconto_Ptcpp), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' String form of Id_Ptcpp: a null column reads as an empty string, and writing an empty string
	''' stores null rather than a number.
	''' </summary>
	Public Overridable Property s_Id_Ptcpp() As String
		Get
			' Null is checked before GetField is called, so a null column never reaches the typed
			' string conversion.
			If MyBase.IsColumnNull(ColumnNames.Id_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Id_Ptcpp, ColumnNames.Id_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			' Only an exact empty string maps to null, so a string of spaces goes to the
			' conversion below instead.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Id_Ptcpp)
			Else
				' Converts the text through the base helper and then goes through the typed
				' setter, so the value is stored the same way as a direct Int64 assignment.
				Me.Id_Ptcpp = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-string and null mapping, for the Int64 IdPtc_Ptcpp column.
	''' </summary>
	Public Overridable Property s_IdPtc_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IdPtc_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.IdPtc_Ptcpp, ColumnNames.IdPtc_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.IdPtc_Ptcpp)
			Else
				Me.IdPtc_Ptcpp = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping, for NumProp_Ptcpp through the integer helpers.
	''' </summary>
	Public Overridable Property s_NumProp_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumProp_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProp_Ptcpp, ColumnNames.NumProp_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumProp_Ptcpp)
			Else
				Me.NumProp_Ptcpp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping, for NumParc_Ptcpp through the integer helpers.
	''' </summary>
	Public Overridable Property s_NumParc_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParc_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_Ptcpp, ColumnNames.NumParc_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParc_Ptcpp)
			Else
				Me.NumParc_Ptcpp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this string column an empty string still becomes null instead of being stored as an
	''' empty value.
	''' </summary>
	Public Overridable Property s_Tipo_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Tipo_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_Ptcpp, ColumnNames.Tipo_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Tipo_Ptcpp)
			Else
				Me.Tipo_Ptcpp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping, for NumParcGer_Ptcpp through the integer helpers.
	''' </summary>
	Public Overridable Property s_NumParcGer_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParcGer_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_Ptcpp, ColumnNames.NumParcGer_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParcGer_Ptcpp)
			Else
				Me.NumParcGer_Ptcpp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping, for Empresa_Ptcpp through the short helpers.
	''' </summary>
	Public Overridable Property s_Empresa_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Ptcpp, ColumnNames.Empresa_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_Ptcpp)
			Else
				Me.Empresa_Ptcpp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping, for DataVencimento_Ptcpp; the text is converted by the base date helper on
	''' write.
	''' </summary>
	Public Overridable Property s_DataVencimento_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataVencimento_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVencimento_Ptcpp, ColumnNames.DataVencimento_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataVencimento_Ptcpp)
			Else
				Me.DataVencimento_Ptcpp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping, for ValorParcela_Ptcpp through the double helpers.
	''' </summary>
	Public Overridable Property s_ValorParcela_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorParcela_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorParcela_Ptcpp, ColumnNames.ValorParcela_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorParcela_Ptcpp)
			Else
				Me.ValorParcela_Ptcpp = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping, for Antecipacao_Ptcpp through the boolean helpers.
	''' </summary>
	Public Overridable Property s_Antecipacao_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Antecipacao_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Antecipacao_Ptcpp, ColumnNames.Antecipacao_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Antecipacao_Ptcpp)
			Else
				Me.Antecipacao_Ptcpp = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping, for the nullable ValorAcrescimo_Ptcpp column.
	''' </summary>
	Public Overridable Property s_ValorAcrescimo_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorAcrescimo_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorAcrescimo_Ptcpp, ColumnNames.ValorAcrescimo_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorAcrescimo_Ptcpp)
			Else
				Me.ValorAcrescimo_Ptcpp = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same mapping, for the nullable ValorDesconto_Ptcpp column.
	''' </summary>
	Public Overridable Property s_ValorDesconto_Ptcpp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorDesconto_Ptcpp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDesconto_Ptcpp, ColumnNames.ValorDesconto_Ptcpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorDesconto_Ptcpp)
			Else
				Me.ValorDesconto_Ptcpp = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' Entry point for composing filter conditions; the same WhereClause is returned on every read,
	''' so its cached parameters persist between queries until reset.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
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
	''' Entry point for aggregate columns; the same AggregateClause is returned on every read, so
	''' its cached parameters persist until reset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
#End Region

#Region "Commands"

	''' <summary>
	''' Builds an INSERT that leaves out the identity column and returns the new key through an
	''' output parameter set by SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim ColumnsList As StringBuilder = New StringBuilder()
		Dim ValuesList As StringBuilder = New StringBuilder()

		' Plain SQL text, not a stored procedure, so the placeholders below are bound by position.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends all twelve parameters, with Id_Ptcpp last, and this order is what binds each
		' placeholder to its parameter.
		CreateParameters(cmd)

		' Every parameter except the key adds one bracketed column name and one placeholder, so
		' the column and value lists always have equal length.
		For Each inspecionaParameter As UAUADODB.Parameter In cmd.Parameters
			' The key is left out of the column list because the database assigns it, which is why
			' GetIdentityField returns it.
			If inspecionaParameter.Name <> _PixTransacaoCobParcelasProposta.Parameters.Id_Ptcpp.Name Then
				ColumnsList.Append("[")
				' Column names come from the parameter names with the at sign removed, for example
				' "@NumProp_Ptcpp" becomes [NumProp_Ptcpp].
				ColumnsList.Append(inspecionaParameter.Name.Replace("@", ""))
				ColumnsList.Append("],")
				' For the eleven non-key parameters this yields eleven placeholders, each followed
				' by a comma.
				ValuesList.Append("?,")
			End If
		Next inspecionaParameter

		Dim FalsoParameter As UAUADODB.Parameter = New ParameterClass()
		' Set to output so the value selected into the final placeholder comes back on the
		' parameter after execution.
		cmd.Parameters(_PixTransacaoCobParcelasProposta.Parameters.Id_Ptcpp.Name).Direction = ParameterDirectionEnum.adParamOutput

		' Both lists drop their last trailing comma through ToString(0, Length - 1); the final "?"
		' is the twelfth placeholder and binds to Id_Ptcpp only because that parameter was
		' appended last.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, ColumnsList.ToString(0, ColumnsList.Length - 1), ValuesList.ToString(0, ValuesList.Length - 1), "?"})

		Return cmd

	End Function

	''' <summary>
	''' Builds an UPDATE whose text comes from the base GetSQLUpdate, given the full parameter set
	''' including the key.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' The base builds the statement from the parameter collection, so the parameters must
		' exist before this line runs.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Builds a DELETE for one row, bound only through the key parameter.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim whereClausule As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended, so the declarations and predicate below cover just
		' Id_Ptcpp.
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.Id_Ptcpp)

		'Declaração do parametro
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' Concatena o resto do sql que falta
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		' The command text is the key declaration followed by the DELETE with the base primary-key
		' predicate.
		Return cmd

	End Function

	''' <summary>
	''' Appends one fresh parameter per column in a fixed order that the insert builder depends on.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		'Cria todos os parametros e seta o DbType e size

		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.IdPtc_Ptcpp)
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.NumProp_Ptcpp)
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.NumParc_Ptcpp)
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.Tipo_Ptcpp)
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.NumParcGer_Ptcpp)
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.Empresa_Ptcpp)
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.DataVencimento_Ptcpp)
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.ValorParcela_Ptcpp)
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.Antecipacao_Ptcpp)
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.ValorAcrescimo_Ptcpp)
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.ValorDesconto_Ptcpp)
		' Must stay last: the insert's trailing SCOPE_IDENTITY placeholder binds to whichever
		' parameter is appended last.
		cmd.Parameters.Append(_PixTransacaoCobParcelasProposta.Parameters.Id_Ptcpp)

	End Sub

	''' <summary>
	''' Supplies the key column names; the base primary-key predicate used by LoadByPrimaryKey and
	''' GetDeleteCommand is built from them.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Id_Ptcpp"}
	End Function

	''' <summary>
	''' Names the column whose value the database generates, the same one GetInsertCommand leaves
	''' out of its column list.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Id_Ptcpp"
	End Function

#End Region

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, since the
	''' recordset offers no direct positioning here.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An index at or past RowCount leaves the cursor on the last row. For example,
		' with RowCount 5, Item(7) rewinds and moves next 4 times.
		If (Index >= MyBase.RowCount) Then
			MyBase.Rewind()
			For i As Int32 = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next i

			Exit Sub
		End If

		' Zero and negative indexes both land on the first row.
		If (Index <= 0) Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Steps Index times from the first row, so Index 3 moves next three times and lands on
			' the fourth row.
			For i As Int32 = 0 To Index - 1
				MyBase.MoveNext()
			Next i
		End If
	End Sub

	''' <summary>
	''' Join list for the query: created once, and only then registered with the base Query, so
	''' later reads return the same registered list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				' Registration happens inside the Nothing check, so the list is given to the Query
				' only once per entity.
				MyBase.Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get
	End Property

#Region "Validations"

	''' <summary>
	''' Runs the not-null checks and rethrows any failure unchanged; AddNew, Insert and Alter call
	''' it before touching the recordset or database.
	''' </summary>
	Private Sub ValidaDados(ByVal objPixTransacaoCobParcelasPropostaInfo As PixTransacaoCobParcelasPropostaInfo)
		Try
			ValidaDadosNotNull(objPixTransacaoCobParcelasPropostaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal idPtcpp As Long)
	End Sub

	''' <summary>
	''' Collects the names of every missing required field in one comma-separated string, so a
	''' single exception reports all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPixTransacaoCobParcelasPropostaInfo As PixTransacaoCobParcelasPropostaInfo)
		Dim camposInvalidos As String = ""
		Try
			' A Nothing type fails the check, but an empty string passes here.
			If objPixTransacaoCobParcelasPropostaInfo.Tipo_Ptcpp Is Nothing Then
				camposInvalidos += "Tipo_Ptcpp,"
			End If
			' The due date counts as missing when it equals the date that CDate produces from the
			' midnight literal.
			If objPixTransacaoCobParcelasPropostaInfo.DataVencimento_Ptcpp = CDate("#12:00:00 AM#") Then
				camposInvalidos += "DataVencimento_Ptcpp,"
			End If
			' The exception is thrown only when at least one field failed, for example
			' "Tipo_Ptcpp,DataVencimento_Ptcpp," when both fail.
			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Info Methods"

	''' <summary>
	''' Copies an Info object into the loaded recordset, reusing the row with the same key when one
	''' is loaded and adding a new row otherwise.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPixTransacaoCobParcelasPropostaInfo As PixTransacaoCobParcelasPropostaInfo)
		Try
			ValidaDados(objPixTransacaoCobParcelasPropostaInfo)
			' With rows loaded, the key is looked up first, so a second call with the same key
			' overwrites that row instead of adding another.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objPixTransacaoCobParcelasPropostaInfo)
				' EOF after the lookup means no loaded row has that key, so a new row is added.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Id_Ptcpp is not copied, so a newly added row gets no key value from the Info object.
			Me.IdPtc_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.IdPtc_Ptcpp
			Me.NumProp_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.NumProp_Ptcpp
			Me.NumParc_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.NumParc_Ptcpp
			Me.Tipo_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.Tipo_Ptcpp
			Me.NumParcGer_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.NumParcGer_Ptcpp
			Me.Empresa_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.Empresa_Ptcpp
			Me.DataVencimento_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.DataVencimento_Ptcpp
			Me.ValorParcela_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.ValorParcela_Ptcpp
			Me.Antecipacao_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.Antecipacao_Ptcpp
			' A null addition on the Info object is carried over as null instead of being read as
			' a number.
			If objPixTransacaoCobParcelasPropostaInfo.IsColumnNull(objPixTransacaoCobParcelasPropostaInfo.ColumnNames().ValorAcrescimo_Ptcpp) Then
				MyBase.SetColumnNull(objPixTransacaoCobParcelasPropostaInfo.ColumnNames().ValorAcrescimo_Ptcpp)
			Else
				Me.ValorAcrescimo_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.ValorAcrescimo_Ptcpp
			End If
			' Discount follows the same null rule as the addition above.
			If objPixTransacaoCobParcelasPropostaInfo.IsColumnNull(objPixTransacaoCobParcelasPropostaInfo.ColumnNames().ValorDesconto_Ptcpp) Then
				MyBase.SetColumnNull(objPixTransacaoCobParcelasPropostaInfo.ColumnNames().ValorDesconto_Ptcpp)
			Else
				Me.ValorDesconto_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.ValorDesconto_Ptcpp
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, inserts through the base, and returns the key the base leaves on the Info object
	''' after the insert.
	''' </summary>
	Public Overloads Function Insert(ByVal objPixTransacaoCobParcelasPropostaInfo As PixTransacaoCobParcelasPropostaInfo) As Integer
		Try
			ValidaDados(objPixTransacaoCobParcelasPropostaInfo)
			MyBase.Insert(objPixTransacaoCobParcelasPropostaInfo)
			' CInt throws an OverflowException when the Int64 key is above 2147483647.
			Return CInt(objPixTransacaoCobParcelasPropostaInfo.Id_Ptcpp)
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates and then updates through the base with the Info object's values.
	''' </summary>
	Public Overloads Sub Alter(ByVal objPixTransacaoCobParcelasPropostaInfo As PixTransacaoCobParcelasPropostaInfo)
		Try
			ValidaDados(objPixTransacaoCobParcelasPropostaInfo)
			MyBase.Alter(objPixTransacaoCobParcelasPropostaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes by key alone by wrapping the id in a new Info object and passing it to the other
	''' overload.
	''' </summary>
	Public Overloads Sub Delete(ByVal id_Ptcpp As Long)
		Try
			ValidaDELETE(id_Ptcpp)
			' Only Id_Ptcpp is set, which is the only field the delete path reads.
			Dim objInfo As PixTransacaoCobParcelasPropostaInfo = New PixTransacaoCobParcelasPropostaInfo()
			objInfo.Id_Ptcpp = id_Ptcpp
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the row in the database through the base and then removes the matching loaded row,
	''' so the recordset stays in step with the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objPixTransacaoCobParcelasPropostaInfo As PixTransacaoCobParcelasPropostaInfo)
		Dim objPixTransacaoCobParcelasProposta As PixTransacaoCobParcelasProposta = New PixTransacaoCobParcelasProposta()
		Try
			ValidaDELETE(objPixTransacaoCobParcelasPropostaInfo.Id_Ptcpp)
			' The database row is removed first; the local cleanup below runs only if this call
			' does not throw.
			MyBase.Delete(objPixTransacaoCobParcelasPropostaInfo)
			' With no rows loaded there is nothing local to remove.
			If MyBase.RowCount <> 0 Then
				' Saves the cursor position and filter, because the key lookup below moves the
				' cursor and changes what it shows.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As PixTransacaoCobParcelasPropostaInfo = New PixTransacaoCobParcelasPropostaInfo()
				objInfo.Id_Ptcpp = objPixTransacaoCobParcelasPropostaInfo.Id_Ptcpp
				' The lookup is done with a new Info object holding only the key.
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Removes only the current row and accepts that change, so a later save does
					' not send the delete again.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Puts back the position and filter saved before the lookup.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info object, the reverse of AddNew.
	''' </summary>
	Public Function GetInfoData() As PixTransacaoCobParcelasPropostaInfo
		Dim objInfo As PixTransacaoCobParcelasPropostaInfo = New PixTransacaoCobParcelasPropostaInfo()
		' An empty Info is returned when the cursor is at EOF or BOF, that is, when there is
		' no current row. If both flags are clear, the current row's values are copied.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objInfo.Id_Ptcpp = Me.Id_Ptcpp
			objInfo.IdPtc_Ptcpp = Me.IdPtc_Ptcpp
			objInfo.NumProp_Ptcpp = Me.NumProp_Ptcpp
			objInfo.NumParc_Ptcpp = Me.NumParc_Ptcpp
			objInfo.Tipo_Ptcpp = Me.Tipo_Ptcpp
			objInfo.NumParcGer_Ptcpp = Me.NumParcGer_Ptcpp
			objInfo.Empresa_Ptcpp = Me.Empresa_Ptcpp
			objInfo.DataVencimento_Ptcpp = Me.DataVencimento_Ptcpp
			objInfo.ValorParcela_Ptcpp = Me.ValorParcela_Ptcpp
			objInfo.Antecipacao_Ptcpp = Me.Antecipacao_Ptcpp
			' For a null column, objInfo's addition or discount is left at its own initial value.
			If Not MyBase.IsColumnNull(ColumnNames.ValorAcrescimo_Ptcpp) Then
				objInfo.ValorAcrescimo_Ptcpp = Me.ValorAcrescimo_Ptcpp
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ValorDesconto_Ptcpp) Then
				objInfo.ValorDesconto_Ptcpp = Me.ValorDesconto_Ptcpp
			End If
		End If
		Return objInfo
	End Function

#End Region

#Region "Parameters"
	''' <summary>
	''' Parameter factories shared by the command builders and the where, aggregate and join
	''' clauses; each access calls the factory again.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

		''' <summary>
		''' BigInt key parameter; GetInsertCommand sets its direction to output to return the new
		''' identity.
		''' </summary>
		Public Shared ReadOnly Property Id_Ptcpp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_Ptcpp", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IdPtc_Ptcpp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdPtc_Ptcpp", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProp_Ptcpp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProp_Ptcpp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_Ptcpp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Ptcpp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_Ptcpp() As UAUADODB.Parameter
			Get
				' VarChar parameter of size 3 for the type column.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Ptcpp", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGer_Ptcpp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_Ptcpp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_Ptcpp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Ptcpp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataVencimento_Ptcpp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataVencimento_Ptcpp", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorParcela_Ptcpp() As UAUADODB.Parameter
			Get
				' The double columns pass an ADO data type enum and two further size arguments, 18
				' and 6, instead of the SqlDbType and single size used by the others.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorParcela_Ptcpp", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property Antecipacao_Ptcpp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Antecipacao_Ptcpp", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorAcrescimo_Ptcpp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorAcrescimo_Ptcpp", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property ValorDesconto_Ptcpp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorDesconto_Ptcpp", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

	End Class
#End Region

#Region "Property Names (valids to be used to bind to a UI)"
	''' <summary>
	''' COM-visible set of column names exposed as properties, handed out by ColumnNamesCOM.
	''' </summary>
	<ComClass()> Public Class PixTransacaoCobParcelasPropostaColumnNames

		Public ReadOnly Property Id_Ptcpp() As String
			Get
				Return "Id_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property IdPtc_Ptcpp() As String
			Get
				Return "IdPtc_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property NumProp_Ptcpp() As String
			Get
				Return "NumProp_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property NumParc_Ptcpp() As String
			Get
				Return "NumParc_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property Tipo_Ptcpp() As String
			Get
				Return "Tipo_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Ptcpp() As String
			Get
				Return "NumParcGer_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property Empresa_Ptcpp() As String
			Get
				Return "Empresa_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property DataVencimento_Ptcpp() As String
			Get
				Return "DataVencimento_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property ValorParcela_Ptcpp() As String
			Get
				Return "ValorParcela_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property Antecipacao_Ptcpp() As String
			Get
				Return "Antecipacao_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property ValorAcrescimo_Ptcpp() As String
			Get
				Return "ValorAcrescimo_Ptcpp"
			End Get
		End Property

		Public ReadOnly Property ValorDesconto_Ptcpp() As String
			Get
				Return "ValorDesconto_Ptcpp"
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Compile-time column names used by the property accessors, null checks and clause builders;
	''' each must match its column in the table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

		Public Const Id_Ptcpp As String = "Id_Ptcpp"
		Public Const IdPtc_Ptcpp As String = "IdPtc_Ptcpp"
		Public Const NumProp_Ptcpp As String = "NumProp_Ptcpp"
		Public Const NumParc_Ptcpp As String = "NumParc_Ptcpp"
		Public Const Tipo_Ptcpp As String = "Tipo_Ptcpp"
		Public Const NumParcGer_Ptcpp As String = "NumParcGer_Ptcpp"
		Public Const Empresa_Ptcpp As String = "Empresa_Ptcpp"
		Public Const DataVencimento_Ptcpp As String = "DataVencimento_Ptcpp"
		Public Const ValorParcela_Ptcpp As String = "ValorParcela_Ptcpp"
		Public Const Antecipacao_Ptcpp As String = "Antecipacao_Ptcpp"
		Public Const ValorAcrescimo_Ptcpp As String = "ValorAcrescimo_Ptcpp"
		Public Const ValorDesconto_Ptcpp As String = "ValorDesconto_Ptcpp"

	End Class
#End Region

#Region "Fields Collection Class"
	''' <summary>
	''' Holds one Field reference per column for GetField; the slots are ordinary read-write
	''' properties with no logic.
	''' </summary>
	Private Class MyFields

		Private _Id_Ptcpp As UAUADODB.Field
		Private _IdPtc_Ptcpp As UAUADODB.Field
		Private _NumProp_Ptcpp As UAUADODB.Field
		Private _NumParc_Ptcpp As UAUADODB.Field
		Private _Tipo_Ptcpp As UAUADODB.Field
		Private _NumParcGer_Ptcpp As UAUADODB.Field
		Private _Empresa_Ptcpp As UAUADODB.Field
		Private _DataVencimento_Ptcpp As UAUADODB.Field
		Private _ValorParcela_Ptcpp As UAUADODB.Field
		Private _Antecipacao_Ptcpp As UAUADODB.Field
		Private _ValorAcrescimo_Ptcpp As UAUADODB.Field
		Private _ValorDesconto_Ptcpp As UAUADODB.Field

		Public Property Id_Ptcpp() As UAUADODB.Field
			Get
				Return _Id_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Id_Ptcpp = Value
			End Set
		End Property

		Public Property IdPtc_Ptcpp() As UAUADODB.Field
			Get
				Return _IdPtc_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_IdPtc_Ptcpp = Value
			End Set
		End Property

		Public Property NumProp_Ptcpp() As UAUADODB.Field
			Get
				Return _NumProp_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProp_Ptcpp = Value
			End Set
		End Property

		Public Property NumParc_Ptcpp() As UAUADODB.Field
			Get
				Return _NumParc_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParc_Ptcpp = Value
			End Set
		End Property

		Public Property Tipo_Ptcpp() As UAUADODB.Field
			Get
				Return _Tipo_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Tipo_Ptcpp = Value
			End Set
		End Property

		Public Property NumParcGer_Ptcpp() As UAUADODB.Field
			Get
				Return _NumParcGer_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParcGer_Ptcpp = Value
			End Set
		End Property

		Public Property Empresa_Ptcpp() As UAUADODB.Field
			Get
				Return _Empresa_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_Ptcpp = Value
			End Set
		End Property

		Public Property DataVencimento_Ptcpp() As UAUADODB.Field
			Get
				Return _DataVencimento_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataVencimento_Ptcpp = Value
			End Set
		End Property

		Public Property ValorParcela_Ptcpp() As UAUADODB.Field
			Get
				Return _ValorParcela_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorParcela_Ptcpp = Value
			End Set
		End Property

		Public Property Antecipacao_Ptcpp() As UAUADODB.Field
			Get
				Return _Antecipacao_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Antecipacao_Ptcpp = Value
			End Set
		End Property

		Public Property ValorAcrescimo_Ptcpp() As UAUADODB.Field
			Get
				Return _ValorAcrescimo_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorAcrescimo_Ptcpp = Value
			End Set
		End Property

		Public Property ValorDesconto_Ptcpp() As UAUADODB.Field
			Get
				Return _ValorDesconto_Ptcpp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorDesconto_Ptcpp = Value
			End Set
		End Property

	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Caches one where parameter per column, so repeated reads of the same property return the
	''' condition already added to the query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

		Private _Id_Ptcpp_W As WhereParameter = Nothing
		Private _IdPtc_Ptcpp_W As WhereParameter = Nothing
		Private _NumProp_Ptcpp_W As WhereParameter = Nothing
		Private _NumParc_Ptcpp_W As WhereParameter = Nothing
		Private _Tipo_Ptcpp_W As WhereParameter = Nothing
		Private _NumParcGer_Ptcpp_W As WhereParameter = Nothing
		Private _Empresa_Ptcpp_W As WhereParameter = Nothing
		Private _DataVencimento_Ptcpp_W As WhereParameter = Nothing
		Private _ValorParcela_Ptcpp_W As WhereParameter = Nothing
		Private _Antecipacao_Ptcpp_W As WhereParameter = Nothing
		Private _ValorAcrescimo_Ptcpp_W As WhereParameter = Nothing
		Private _ValorDesconto_Ptcpp_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives every condition made through the tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' The clause is bound to one entity for its lifetime.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once and reused; each of its properties adds a new condition every time it is
		''' read, which is why the clause caches the result.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' First read adds an equality condition on the key to the query, and later reads return
		''' that same condition without adding another.
		''' </summary>
		Public ReadOnly Property Id_Ptcpp() As WhereParameter
			Get
				If _Id_Ptcpp_W Is Nothing Then
					_Id_Ptcpp_W = TearOff.Id_Ptcpp
				End If
				Return _Id_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property IdPtc_Ptcpp() As WhereParameter
			Get
				If _IdPtc_Ptcpp_W Is Nothing Then
					_IdPtc_Ptcpp_W = TearOff.IdPtc_Ptcpp
				End If
				Return _IdPtc_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property NumProp_Ptcpp() As WhereParameter
			Get
				If _NumProp_Ptcpp_W Is Nothing Then
					_NumProp_Ptcpp_W = TearOff.NumProp_Ptcpp
				End If
				Return _NumProp_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Ptcpp() As WhereParameter
			Get
				If _NumParc_Ptcpp_W Is Nothing Then
					_NumParc_Ptcpp_W = TearOff.NumParc_Ptcpp
				End If
				Return _NumParc_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Ptcpp() As WhereParameter
			Get
				If _Tipo_Ptcpp_W Is Nothing Then
					_Tipo_Ptcpp_W = TearOff.Tipo_Ptcpp
				End If
				Return _Tipo_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Ptcpp() As WhereParameter
			Get
				If _NumParcGer_Ptcpp_W Is Nothing Then
					_NumParcGer_Ptcpp_W = TearOff.NumParcGer_Ptcpp
				End If
				Return _NumParcGer_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property Empresa_Ptcpp() As WhereParameter
			Get
				If _Empresa_Ptcpp_W Is Nothing Then
					_Empresa_Ptcpp_W = TearOff.Empresa_Ptcpp
				End If
				Return _Empresa_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property DataVencimento_Ptcpp() As WhereParameter
			Get
				If _DataVencimento_Ptcpp_W Is Nothing Then
					_DataVencimento_Ptcpp_W = TearOff.DataVencimento_Ptcpp
				End If
				Return _DataVencimento_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property ValorParcela_Ptcpp() As WhereParameter
			Get
				If _ValorParcela_Ptcpp_W Is Nothing Then
					_ValorParcela_Ptcpp_W = TearOff.ValorParcela_Ptcpp
				End If
				Return _ValorParcela_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property Antecipacao_Ptcpp() As WhereParameter
			Get
				If _Antecipacao_Ptcpp_W Is Nothing Then
					_Antecipacao_Ptcpp_W = TearOff.Antecipacao_Ptcpp
				End If
				Return _Antecipacao_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property ValorAcrescimo_Ptcpp() As WhereParameter
			Get
				If _ValorAcrescimo_Ptcpp_W Is Nothing Then
					_ValorAcrescimo_Ptcpp_W = TearOff.ValorAcrescimo_Ptcpp
				End If
				Return _ValorAcrescimo_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property ValorDesconto_Ptcpp() As WhereParameter
			Get
				If _ValorDesconto_Ptcpp_W Is Nothing Then
					_ValorDesconto_Ptcpp_W = TearOff.ValorDesconto_Ptcpp
				End If
				Return _ValorDesconto_Ptcpp_W
			End Get
		End Property

		''' <summary>
		''' Drops every cached condition and flushes the query's where parameters; both steps are
		''' needed, because clearing only the cache would leave old conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_Ptcpp_W = Nothing
			_IdPtc_Ptcpp_W = Nothing
			_NumProp_Ptcpp_W = Nothing
			_NumParc_Ptcpp_W = Nothing
			_Tipo_Ptcpp_W = Nothing
			_NumParcGer_Ptcpp_W = Nothing
			_Empresa_Ptcpp_W = Nothing
			_DataVencimento_Ptcpp_W = Nothing
			_ValorParcela_Ptcpp_W = Nothing
			_Antecipacao_Ptcpp_W = Nothing
			_ValorAcrescimo_Ptcpp_W = Nothing
			_ValorDesconto_Ptcpp_W = Nothing
			' After the flush, the next property read creates and registers a fresh condition.
			Me._entity.Query.FlushWhereParameters()

		End Sub

#Region "WhereParameter TearOff's"
		''' <summary>
		''' Makes where parameters with the Equal operand and registers each one with the entity's
		''' query under its table name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Private _clause As WhereClause

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_Ptcpp() As WhereParameter
				Get
					' Each read builds a new parameter from the column name and a new ADO
					' parameter, then registers it.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Id_Ptcpp, Parameters.Id_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property IdPtc_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IdPtc_Ptcpp, Parameters.IdPtc_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumProp_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumProp_Ptcpp, Parameters.NumProp_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumParc_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumParc_Ptcpp, Parameters.NumParc_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Tipo_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_Ptcpp, Parameters.Tipo_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumParcGer_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_Ptcpp, Parameters.NumParcGer_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Empresa_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_Ptcpp, Parameters.Empresa_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataVencimento_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataVencimento_Ptcpp, Parameters.DataVencimento_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ValorParcela_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorParcela_Ptcpp, Parameters.ValorParcela_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Antecipacao_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Antecipacao_Ptcpp, Parameters.Antecipacao_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ValorAcrescimo_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorAcrescimo_Ptcpp, Parameters.ValorAcrescimo_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ValorDesconto_Ptcpp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorDesconto_Ptcpp, Parameters.ValorDesconto_Ptcpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

		End Class
#End Region

	End Class	'WhereClause
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Caches one aggregate parameter per column, so repeated reads return the one already added to
	''' the query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

		Private _Id_Ptcpp_W As AggregateParameter = Nothing
		Private _IdPtc_Ptcpp_W As AggregateParameter = Nothing
		Private _NumProp_Ptcpp_W As AggregateParameter = Nothing
		Private _NumParc_Ptcpp_W As AggregateParameter = Nothing
		Private _Tipo_Ptcpp_W As AggregateParameter = Nothing
		Private _NumParcGer_Ptcpp_W As AggregateParameter = Nothing
		Private _Empresa_Ptcpp_W As AggregateParameter = Nothing
		Private _DataVencimento_Ptcpp_W As AggregateParameter = Nothing
		Private _ValorParcela_Ptcpp_W As AggregateParameter = Nothing
		Private _Antecipacao_Ptcpp_W As AggregateParameter = Nothing
		Private _ValorAcrescimo_Ptcpp_W As AggregateParameter = Nothing
		Private _ValorDesconto_Ptcpp_W As AggregateParameter = Nothing

		''' <summary>
		''' The entity whose Query receives every aggregate parameter made through the tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' First read registers an aggregate on the key column; later reads reuse it.
		''' </summary>
		Public ReadOnly Property Id_Ptcpp() As AggregateParameter
			Get
				If _Id_Ptcpp_W Is Nothing Then
					_Id_Ptcpp_W = TearOff.Id_Ptcpp
				End If
				Return _Id_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property IdPtc_Ptcpp() As AggregateParameter
			Get
				If _IdPtc_Ptcpp_W Is Nothing Then
					_IdPtc_Ptcpp_W = TearOff.IdPtc_Ptcpp
				End If
				Return _IdPtc_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property NumProp_Ptcpp() As AggregateParameter
			Get
				If _NumProp_Ptcpp_W Is Nothing Then
					_NumProp_Ptcpp_W = TearOff.NumProp_Ptcpp
				End If
				Return _NumProp_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Ptcpp() As AggregateParameter
			Get
				If _NumParc_Ptcpp_W Is Nothing Then
					_NumParc_Ptcpp_W = TearOff.NumParc_Ptcpp
				End If
				Return _NumParc_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Ptcpp() As AggregateParameter
			Get
				If _Tipo_Ptcpp_W Is Nothing Then
					_Tipo_Ptcpp_W = TearOff.Tipo_Ptcpp
				End If
				Return _Tipo_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Ptcpp() As AggregateParameter
			Get
				If _NumParcGer_Ptcpp_W Is Nothing Then
					_NumParcGer_Ptcpp_W = TearOff.NumParcGer_Ptcpp
				End If
				Return _NumParcGer_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property Empresa_Ptcpp() As AggregateParameter
			Get
				If _Empresa_Ptcpp_W Is Nothing Then
					_Empresa_Ptcpp_W = TearOff.Empresa_Ptcpp
				End If
				Return _Empresa_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property DataVencimento_Ptcpp() As AggregateParameter
			Get
				If _DataVencimento_Ptcpp_W Is Nothing Then
					_DataVencimento_Ptcpp_W = TearOff.DataVencimento_Ptcpp
				End If
				Return _DataVencimento_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property ValorParcela_Ptcpp() As AggregateParameter
			Get
				If _ValorParcela_Ptcpp_W Is Nothing Then
					_ValorParcela_Ptcpp_W = TearOff.ValorParcela_Ptcpp
				End If
				Return _ValorParcela_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property Antecipacao_Ptcpp() As AggregateParameter
			Get
				If _Antecipacao_Ptcpp_W Is Nothing Then
					_Antecipacao_Ptcpp_W = TearOff.Antecipacao_Ptcpp
				End If
				Return _Antecipacao_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property ValorAcrescimo_Ptcpp() As AggregateParameter
			Get
				If _ValorAcrescimo_Ptcpp_W Is Nothing Then
					_ValorAcrescimo_Ptcpp_W = TearOff.ValorAcrescimo_Ptcpp
				End If
				Return _ValorAcrescimo_Ptcpp_W
			End Get
		End Property

		Public ReadOnly Property ValorDesconto_Ptcpp() As AggregateParameter
			Get
				If _ValorDesconto_Ptcpp_W Is Nothing Then
					_ValorDesconto_Ptcpp_W = TearOff.ValorDesconto_Ptcpp
				End If
				Return _ValorDesconto_Ptcpp_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached aggregate and flushes the query's aggregate parameters, so the next
		''' read starts over.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Id_Ptcpp_W = Nothing
			_IdPtc_Ptcpp_W = Nothing
			_NumProp_Ptcpp_W = Nothing
			_NumParc_Ptcpp_W = Nothing
			_Tipo_Ptcpp_W = Nothing
			_NumParcGer_Ptcpp_W = Nothing
			_Empresa_Ptcpp_W = Nothing
			_DataVencimento_Ptcpp_W = Nothing
			_ValorParcela_Ptcpp_W = Nothing
			_Antecipacao_Ptcpp_W = Nothing
			_ValorAcrescimo_Ptcpp_W = Nothing
			_ValorDesconto_Ptcpp_W = Nothing
			' Without this flush, aggregates already added would stay in the query even after the
			' caches are cleared.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Makes aggregate parameters and adds each one to the entity's query every time a property
		''' is read.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Private _clause As AggregateClause

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_Ptcpp() As AggregateParameter
				Get
					' The aggregate is registered without a table name, unlike the where
					' parameters.
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Id_Ptcpp, Parameters.Id_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property IdPtc_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.IdPtc_Ptcpp, Parameters.IdPtc_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property NumProp_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumProp_Ptcpp, Parameters.NumProp_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property NumParc_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Ptcpp, Parameters.NumParc_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Tipo_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Ptcpp, Parameters.Tipo_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property NumParcGer_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_Ptcpp, Parameters.NumParcGer_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Empresa_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Ptcpp, Parameters.Empresa_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property DataVencimento_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataVencimento_Ptcpp, Parameters.DataVencimento_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property ValorParcela_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorParcela_Ptcpp, Parameters.ValorParcela_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Antecipacao_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Antecipacao_Ptcpp, Parameters.Antecipacao_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property ValorAcrescimo_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorAcrescimo_Ptcpp, Parameters.ValorAcrescimo_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property ValorDesconto_Ptcpp() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorDesconto_Ptcpp, Parameters.ValorDesconto_Ptcpp)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

		End Class
#End Region

	End Class	'AggregateClause
#End Region

#Region "JoinClause"
	''' <summary>
	''' Join conditions for one joined alias, stored in the JoinParameter's dictionary keyed by
	''' column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

		Private _Id_Ptcpp_J As JoinCondition = Nothing
		Private _IdPtc_Ptcpp_J As JoinCondition = Nothing
		Private _NumProp_Ptcpp_J As JoinCondition = Nothing
		Private _NumParc_Ptcpp_J As JoinCondition = Nothing
		Private _Tipo_Ptcpp_J As JoinCondition = Nothing
		Private _NumParcGer_Ptcpp_J As JoinCondition = Nothing
		Private _Empresa_Ptcpp_J As JoinCondition = Nothing
		Private _DataVencimento_Ptcpp_J As JoinCondition = Nothing
		Private _ValorParcela_Ptcpp_J As JoinCondition = Nothing
		Private _Antecipacao_Ptcpp_J As JoinCondition = Nothing
		Private _ValorAcrescimo_Ptcpp_J As JoinCondition = Nothing
		Private _ValorDesconto_Ptcpp_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Wraps an existing JoinParameter; the conditions live there, not in this object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created once per JoinClause, around the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AddResultColumn"
		''' <summary>
		''' Adds a column from the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes the result columns added through AddResultColumn.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the condition dictionary and the local caches together, so the next property
		''' read builds a new condition instead of returning a removed one.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Id_Ptcpp_J = Nothing
			Me._IdPtc_Ptcpp_J = Nothing
			Me._NumProp_Ptcpp_J = Nothing
			Me._NumParc_Ptcpp_J = Nothing
			Me._Tipo_Ptcpp_J = Nothing
			Me._NumParcGer_Ptcpp_J = Nothing
			Me._Empresa_Ptcpp_J = Nothing
			Me._DataVencimento_Ptcpp_J = Nothing
			Me._ValorParcela_Ptcpp_J = Nothing
			Me._Antecipacao_Ptcpp_J = Nothing
			Me._ValorAcrescimo_Ptcpp_J = Nothing
			Me._ValorDesconto_Ptcpp_J = Nothing
		End Sub

		''' <summary>
		''' Adds a condition on the given column, or returns the one already stored under the same
		''' column name, so repeated calls never duplicate a condition.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnName As String
			' With no source clause the bare column name is used, for example "@NumProp_Ptcpp"
			' becomes NumProp_Ptcpp.
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the name is qualified by that clause's alias, for example
				' alias P gives [P].[NumProp_Ptcpp].
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The dictionary key is the built name, so the same column through different aliases
			' gives different conditions.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				Dim joinCond As JoinCondition = Me._joinparameter.JoinConditions(ColumnName)
				Return joinCond
			Else
				' Built with the requested operand and no table name, unlike the tear-off
				' conditions, which name this table.
				Dim joinCond As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinCond)
				Return joinCond
			End If

		End Function
#End Region

		''' <summary>
		''' First read gets the key condition from the tear-off and caches it for later reads.
		''' </summary>
		Public ReadOnly Property Id_Ptcpp() As JoinCondition
			Get
				If _Id_Ptcpp_J Is Nothing Then
					_Id_Ptcpp_J = TearOff.Id_Ptcpp
				End If
				Return _Id_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property IdPtc_Ptcpp() As JoinCondition
			Get
				If _IdPtc_Ptcpp_J Is Nothing Then
					_IdPtc_Ptcpp_J = TearOff.IdPtc_Ptcpp
				End If
				Return _IdPtc_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property NumProp_Ptcpp() As JoinCondition
			Get
				If _NumProp_Ptcpp_J Is Nothing Then
					_NumProp_Ptcpp_J = TearOff.NumProp_Ptcpp
				End If
				Return _NumProp_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property NumParc_Ptcpp() As JoinCondition
			Get
				If _NumParc_Ptcpp_J Is Nothing Then
					_NumParc_Ptcpp_J = TearOff.NumParc_Ptcpp
				End If
				Return _NumParc_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property Tipo_Ptcpp() As JoinCondition
			Get
				If _Tipo_Ptcpp_J Is Nothing Then
					_Tipo_Ptcpp_J = TearOff.Tipo_Ptcpp
				End If
				Return _Tipo_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Ptcpp() As JoinCondition
			Get
				If _NumParcGer_Ptcpp_J Is Nothing Then
					_NumParcGer_Ptcpp_J = TearOff.NumParcGer_Ptcpp
				End If
				Return _NumParcGer_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property Empresa_Ptcpp() As JoinCondition
			Get
				If _Empresa_Ptcpp_J Is Nothing Then
					_Empresa_Ptcpp_J = TearOff.Empresa_Ptcpp
				End If
				Return _Empresa_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property DataVencimento_Ptcpp() As JoinCondition
			Get
				If _DataVencimento_Ptcpp_J Is Nothing Then
					_DataVencimento_Ptcpp_J = TearOff.DataVencimento_Ptcpp
				End If
				Return _DataVencimento_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property ValorParcela_Ptcpp() As JoinCondition
			Get
				If _ValorParcela_Ptcpp_J Is Nothing Then
					_ValorParcela_Ptcpp_J = TearOff.ValorParcela_Ptcpp
				End If
				Return _ValorParcela_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property Antecipacao_Ptcpp() As JoinCondition
			Get
				If _Antecipacao_Ptcpp_J Is Nothing Then
					_Antecipacao_Ptcpp_J = TearOff.Antecipacao_Ptcpp
				End If
				Return _Antecipacao_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property ValorAcrescimo_Ptcpp() As JoinCondition
			Get
				If _ValorAcrescimo_Ptcpp_J Is Nothing Then
					_ValorAcrescimo_Ptcpp_J = TearOff.ValorAcrescimo_Ptcpp
				End If
				Return _ValorAcrescimo_Ptcpp_J
			End Get
		End Property

		Public ReadOnly Property ValorDesconto_Ptcpp() As JoinCondition
			Get
				If _ValorDesconto_Ptcpp_J Is Nothing Then
					_ValorDesconto_Ptcpp_J = TearOff.ValorDesconto_Ptcpp
				End If
				Return _ValorDesconto_Ptcpp_J
			End Get
		End Property

#Region "JoinParameter TearOff's"
		''' <summary>
		''' Returns the stored condition for a column or creates an Equal condition tied to this
		''' table and stores it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_Ptcpp() As JoinCondition
				Get
					' Looked up by bare column name, matching the key AddJoinCondition uses when
					' no source clause is given.
					If Me._clause.JoinConditions.ContainsKey("Id_Ptcpp") Then
						Return Me._clause.JoinConditions("Id_Ptcpp")
					Else
						' Tied to the table name and stored in the dictionary, so later reads
						' through any JoinClause on this JoinParameter find it.
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.Id_Ptcpp, Parameters.Id_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property IdPtc_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("IdPtc_Ptcpp") Then
						Return Me._clause.JoinConditions("IdPtc_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.IdPtc_Ptcpp, Parameters.IdPtc_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property NumProp_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumProp_Ptcpp") Then
						Return Me._clause.JoinConditions("NumProp_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.NumProp_Ptcpp, Parameters.NumProp_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property NumParc_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumParc_Ptcpp") Then
						Return Me._clause.JoinConditions("NumParc_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.NumParc_Ptcpp, Parameters.NumParc_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property Tipo_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Tipo_Ptcpp") Then
						Return Me._clause.JoinConditions("Tipo_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.Tipo_Ptcpp, Parameters.Tipo_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property NumParcGer_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumParcGer_Ptcpp") Then
						Return Me._clause.JoinConditions("NumParcGer_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.NumParcGer_Ptcpp, Parameters.NumParcGer_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property Empresa_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Empresa_Ptcpp") Then
						Return Me._clause.JoinConditions("Empresa_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.Empresa_Ptcpp, Parameters.Empresa_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property DataVencimento_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataVencimento_Ptcpp") Then
						Return Me._clause.JoinConditions("DataVencimento_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.DataVencimento_Ptcpp, Parameters.DataVencimento_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValorParcela_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValorParcela_Ptcpp") Then
						Return Me._clause.JoinConditions("ValorParcela_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.ValorParcela_Ptcpp, Parameters.ValorParcela_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property Antecipacao_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Antecipacao_Ptcpp") Then
						Return Me._clause.JoinConditions("Antecipacao_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.Antecipacao_Ptcpp, Parameters.Antecipacao_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValorAcrescimo_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValorAcrescimo_Ptcpp") Then
						Return Me._clause.JoinConditions("ValorAcrescimo_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.ValorAcrescimo_Ptcpp, Parameters.ValorAcrescimo_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

			Public ReadOnly Property ValorDesconto_Ptcpp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("ValorDesconto_Ptcpp") Then
						Return Me._clause.JoinConditions("ValorDesconto_Ptcpp")
					Else
						Dim joinCond As JoinCondition = New JoinCondition(ColumnNames.ValorDesconto_Ptcpp, Parameters.ValorDesconto_Ptcpp, "", WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCobParcelasProposta")
						Me._clause.AddJoinCondition(joinCond)
						Return joinCond
					End If
				End Get
			End Property

		End Class
#End Region

	End Class
#End Region

#Region "MyDynamicQuery"
	''' <summary>
	''' Alias-keyed list of join parameters handed to the query by the Joins property.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter for the alias, or Nothing when
		''' the alias is not in the list.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Each call builds a new wrapper, so its caches start empty, but the
					' conditions it finds live in the shared JoinParameter and are not duplicated.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class	'JoinsProxy
#End Region

End Class
