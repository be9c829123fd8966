' Maps the CodIRRF table, whose single key is Cod_IRRF, to an entity built on SqlClientEntity.
' Nested clause classes add WHERE, aggregate and JOIN parameters to the entity's shared Query
' object. Typed properties read and write the two columns of the current row. Command builders
' create ADODB INSERT, UPDATE and DELETE commands whose parameters come from CreateParameters. The
' Info-based AddNew, Insert, Alter and Delete methods run null validation first, then hand off to
' the base entity, and Delete also removes the matching loaded row from the local view.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _CodIRRF
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name placed into the INSERT, DELETE and SELECT text below, so
		' it must be set before any of those builders run.
		Me.QuerySource = "CodIRRF"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then reused, so the tear-off always refers back to this clause
		''' and its entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

	
			''' <summary>
			''' Each read builds a new equality parameter and adds it to the query again, so reading
			''' this twice yields two conditions on the same column.
			''' </summary>
			Public ReadOnly Property Cod_IRRF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_IRRF, Parameters.Cod_IRRF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_IRRF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_IRRF, Parameters.Descricao_IRRF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

	
		''' <summary>
		''' Cached: only the first read adds a parameter to the query, and later reads return that
		''' same object. This lets callers set its value and operator in several steps without
		''' adding duplicates.
		''' </summary>
		Public ReadOnly Property Cod_IRRF() As WhereParameter 
			Get
				If _Cod_IRRF_W Is Nothing Then
					_Cod_IRRF_W = TearOff.Cod_IRRF
				End If
				Return _Cod_IRRF_W
			End Get
		End Property

		Public ReadOnly Property Descricao_IRRF() As WhereParameter 
			Get
				If _Descricao_IRRF_W Is Nothing Then
					_Descricao_IRRF_W = TearOff.Descricao_IRRF
				End If
				Return _Descricao_IRRF_W
			End Get
		End Property

		Private _Cod_IRRF_W As WhereParameter = Nothing
		Private _Descricao_IRRF_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both the cache and the query's WHERE list. If only the query were flushed, the
		''' cached parameters would no longer be part of the query, and the properties would keep
		''' returning them without adding them back.
		''' </summary>
		Public Sub WhereClauseReset()

		_Cod_IRRF_W = Nothing
		_Descricao_IRRF_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	

			''' <summary>
			''' Like the WHERE tear-off, each read appends a fresh aggregate parameter for the
			''' column.
			''' </summary>
			Public ReadOnly Property Cod_IRRF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_IRRF, Parameters.Cod_IRRF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_IRRF() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_IRRF, Parameters.Descricao_IRRF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

	
		''' <summary>
		''' Only the first read registers an aggregate parameter; AggregateClauseReset is the only
		''' way to make a later read register one again.
		''' </summary>
		Public ReadOnly Property Cod_IRRF() As AggregateParameter 
			Get
				If _Cod_IRRF_W Is Nothing Then
					_Cod_IRRF_W = TearOff.Cod_IRRF
				End If
				Return _Cod_IRRF_W
			End Get
		End Property

		Public ReadOnly Property Descricao_IRRF() As AggregateParameter 
			Get
				If _Descricao_IRRF_W Is Nothing Then
					_Descricao_IRRF_W = TearOff.Descricao_IRRF
				End If
				Return _Descricao_IRRF_W
			End Get
		End Property

		Private _Cod_IRRF_W As AggregateParameter = Nothing
		Private _Descricao_IRRF_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached parameters and flushes the query's aggregate list together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Cod_IRRF_W = Nothing
		_Descricao_IRRF_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region	

#Region "Join Clause"
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinClause
		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
			
	
			''' <summary>
			''' Unlike the WHERE tear-off, this looks for an existing condition under the key
			''' "Cod_IRRF" first and adds a new one only when that key is absent. The new condition
			''' uses an equality operand and is tagged with the table name "CodIRRF".
			''' </summary>
			Public ReadOnly Property Cod_IRRF() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Cod_IRRF") Then
						where = _clause.JoinConditions("Cod_IRRF")
					Else
						where = New JoinCondition(ColumnNames.Cod_IRRF, Parameters.Cod_IRRF, "", WhereParameter.Operand.Equal, False, Nothing, "CodIRRF")
						Me._clause.AddJoinCondition(where)
						End If
						Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_IRRF() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Descricao_IRRF") Then
						where = _clause.JoinConditions("Descricao_IRRF")
					Else
						where = New JoinCondition(ColumnNames.Descricao_IRRF, Parameters.Descricao_IRRF, "", WhereParameter.Operand.Equal, False, Nothing, "CodIRRF")
						Me._clause.AddJoinCondition(where)
						End If
						Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	
		''' <summary>
		''' Exibe colunas de tabelas JOIN na consulta.
		''' </summary>
		''' <param name="ColumnName">Coluna da tabela JOIN, a ser exibida.</param>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			' The column is registered on the shared JoinParameter, so it stays in the result even
			' after this wrapper object is discarded.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
			
		''' <summary>
		''' Limpa as colunas de tabelas JOIN para exibição na consulta.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Limpa as condições do JOIN.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The cached conditions are cleared together with the join's dictionary. Otherwise
			' Cod_IRRF and Descricao_IRRF would keep returning conditions that no longer belong to
			' the join.
			Me._joinparameter.JoinConditions.Clear()
			Me._Cod_IRRF_J = Nothing
			Me._Descricao_IRRF_J = Nothing
		End Sub
		
		''' <summary>
		''' Adiciona uma condição para o JOIN.
		''' </summary>
		''' <param name="FromJoinClause">Informa a cláusula JOIN que por sua vez contém o alias da tabela no qual a coluna da junção principal pertence. Se nulo, fará referência ao alias da tabela principal.</param>
		''' <param name="ColumnParameter">Parâmetro da coluna que fará parte da junção.</param>
		''' <param name="Operand">Qual a forma de comparação entre os campos das tabelas. Se omitido, será utilizado "Igual a".</param>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			' The condition key is derived from the parameter name. For example, @Cod_IRRF becomes
			' "Cod_IRRF" when FromJoinClause is Nothing. With a clause whose JoinedAlias is T2, it
			' becomes "[T2].[Cod_IRRF]".
			Dim strColumnName as string
			if FromJoinClause Is Nothing then
				strColumnName = ColumnParameter.Name.Replace("@", "")
			else
				strColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			end if
			
			Dim objJoinCondition as JoinCondition
			' An existing condition with the same key is returned unchanged, so the Operand
			' argument only takes effect when the condition is first created.
			if me._joinparameter.JoinConditions.ContainsKey(strColumnName) then
				objJoinCondition = me._joinparameter.JoinConditions(strColumnName)
			else
				objJoinCondition = new JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				me._joinparameter.AddJoinCondition(objJoinCondition)
			end if

			return objJoinCondition
		End Function

	
		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy.Item builds a new wrapper on every call, so
		''' this cache does not carry over between Item lookups, and the key check in the tear-off
		''' is what prevents duplicates.
		''' </summary>
		Public ReadOnly Property Cod_IRRF() As JoinCondition
			Get
				If _Cod_IRRF_J Is Nothing Then
					_Cod_IRRF_J = TearOff.Cod_IRRF
				End If
				Return _Cod_IRRF_J
			End Get
		End Property

		Public ReadOnly Property Descricao_IRRF() As JoinCondition
			Get
				If _Descricao_IRRF_J Is Nothing Then
					_Descricao_IRRF_J = TearOff.Descricao_IRRF
				End If
				Return _Descricao_IRRF_J
			End Get
		End Property

		Private _Cod_IRRF_J as JoinCondition = Nothing
		Private _Descricao_IRRF_J as JoinCondition = Nothing

		Private _tearOff As TearOffJoinParameter
		Private _joinparameter as JoinParameter
	End Class
	
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		Public default ReadOnly Property Item( ByVal JoinedAlias as String) As JoinClause
			Get
				' Returns Nothing for an alias that is not in the list; callers must check for
				' this before reading columns.
				If MyBase.Contains(JoinedAlias)
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End if
			End Get
		End Property
	End Class
#End Region

#Region "Parameters"

	
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class Parameters 

		Public Shared ReadOnly Property Cod_IRRF As UAUADODB.Parameter
			Get
				' VarChar of size 4, the same size GetDeleteCommand gives the key parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Cod_IRRF, SqlDbType.VarChar, 4)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_IRRF As UAUADODB.Parameter
			Get
				' VarChar of size 70, the same size CreateParameters gives this column.
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Descricao_IRRF, SqlDbType.VarChar, 70)
			End Get
		End Property

	End Class

#End Region

#Region "Column Names"

	''' <summary>
	''' Utilizar os nomes dos campos (strings) nas cláusulas, coleções e propriedades que requerem nome de coluna
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class ColumnNames
	
		Public Const Cod_IRRF As String = "Cod_IRRF"
		Public Const Descricao_IRRF As String = "Descricao_IRRF"
	End Class

	''' <summary>
	''' Utilizar os nomes dos campos (strings) nas chamadas como GetString("nome_coluna")
	''' </summary>
	<ComClass()> _
	Public Class CodIRRFColumnNames

	
		Public ReadOnly Property Cod_IRRF() As String
			Get
				Return ColumnNames.Cod_IRRF
			End Get
		End Property

		Public ReadOnly Property Descricao_IRRF() As String
			Get
				Return ColumnNames.Descricao_IRRF
			End Get
		End Property
	End Class

	''' <summary>
	''' Creates the wrapper on first call and returns the same instance on each later call for this
	''' entity.
	''' </summary>
	Public Function ColumnNamesCOM() As CodIRRFColumnNames
		if com is nothing then
			com = new CodIRRFColumnNames
		end if
		
		Return com
	End Function
	Dim com as CodIRRFColumnNames
#End Region	

#Region "Properties" 
	Public Overridable Property Cod_IRRF As String
		Get
			' The MyFields slot and the column name are both passed to GetField, and the typed
			' value is then read through the base GetString.
			Return MyBase.GetString(MyBase.GetField(Me.fields.Cod_IRRF, ColumnNames.Cod_IRRF))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Cod_IRRF, ColumnNames.Cod_IRRF), Value)
		End Set
	End Property
	
	Public Overridable Property Descricao_IRRF As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_IRRF, ColumnNames.Descricao_IRRF))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Descricao_IRRF, ColumnNames.Descricao_IRRF), Value)
		End Set
	End Property


	''' <summary>
	''' String-facing version of the column: a null column reads as String.Empty, so null and an
	''' empty value cannot be told apart when read back.
	''' </summary>
	Public Overridable Property s_Cod_IRRF As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_IRRF) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cod_IRRF, ColumnNames.Cod_IRRF))
			End If
		End Get
		Set
			' VB string equality treats Nothing as an empty string, so assigning either Nothing or
			' "" marks the column null instead of storing text.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cod_IRRF)
			Else
				' Non-empty text goes through SetStringAsString and then the typed Cod_IRRF
				' setter.
				Me.Cod_IRRF = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Follows the same null and empty-string mapping as s_Cod_IRRF, applied to Descricao_IRRF.
	''' </summary>
	Public Overridable Property s_Descricao_IRRF As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_IRRF) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_IRRF, ColumnNames.Descricao_IRRF))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descricao_IRRF)
			Else
				Me.Descricao_IRRF = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created lazily and bound to this entity, so all WHERE parameters accumulate in this entity's
	''' own Query.
	''' </summary>
	public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created lazily and bound to this entity, so its cached aggregate parameters survive until
	''' AggregateClauseReset is called.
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


	''' <summary>
	''' Builds the column list and the placeholder list from the parameters that CreateParameters
	''' appends, in that order. Because the placeholders are positional, the parameter order decides
	''' which value goes into which column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmdInsertCodIRRF As Command
		cmdInsertCodIRRF = new CommandClass()
		
		Dim strColumnsList As Text.StringBuilder
		Dim strValuesList As Text.StringBuilder
		strColumnsList = new Text.StringBuilder
		strValuesList = new Text.StringBuilder

		cmdInsertCodIRRF.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmdInsertCodIRRF)

		Dim objParam As UAUADODB.Parameter
		For Each objParam In cmdInsertCodIRRF.Parameters
			strColumnsList.Append("[" & objParam.Name.Replace("@", "") & "],")
			strValuesList.Append("?,")
		Next

		' Each list ends with a trailing comma, which ToString(0, Length - 1) cuts off. The result
		' is INSERT INTO [CodIRRF] ([Cod_IRRF],[Descricao_IRRF]) VALUES (?,?).
		cmdInsertCodIRRF.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
					   Me.QuerySource, _
					   strColumnsList.ToString(0, strColumnsList.Length - 1), _
					   strValuesList.ToString(0, strValuesList.Length - 1))
		
	
		Return cmdInsertCodIRRF
	End Function
		
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmdUpdateCodIRRF As Command
		cmdUpdateCodIRRF = new CommandClass()

		cmdUpdateCodIRRF.CommandType = CommandTypeEnum.adCmdText
		
		' Uses the same two parameters as the insert command; the SQL text itself comes from the
		' base GetSQLUpdate.
		Me.CreateParameters(cmdUpdateCodIRRF)
		cmdUpdateCodIRRF.CommandText = Me.GetSQLUpdate(cmdUpdateCodIRRF.Parameters)
		Return cmdUpdateCodIRRF
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strColumnsList As Text.StringBuilder
		strColumnsList = new Text.StringBuilder

		Dim cmdDeleteCodIRRF As Command
		cmdDeleteCodIRRF = new CommandClass()
		

		cmdDeleteCodIRRF.CommandType = CommandTypeEnum.adCmdText

		' Only the key column is bound, and its size of 4 matches the size in CreateParameters.
		cmdDeleteCodIRRF.Parameters.Append(UAUADODBUtil.CriaADODBAParameter("@Cod_IRRF", SqlDbType.VarChar, 4))
		' The parameter declaration text from CriaDeclaracaoParametros is placed first, and the
		' DELETE statement is appended after it.
		cmdDeleteCodIRRF.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDeleteCodIRRF)
		cmdDeleteCodIRRF.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		return cmdDeleteCodIRRF
	End Function

	Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
		' The append order here fixes the positional order for both the insert and the update
		' commands.
		cmd.Parameters.Append(UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Cod_IRRF, SqlDbType.VarChar, 4))
		cmd.Parameters.Append(UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Descricao_IRRF, SqlDbType.VarChar, 70))
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A single-column key. FindByPrimaryKey and GetWherePrimaryKey, called elsewhere in this
		' class, both depend on it.
		Return New String() { ColumnNames.Cod_IRRF }
	End Function

	#Region "LoadAll LoadBy... count"

	''' <summary>
	''' Carrega todas as linhas da tabela <see cref="CodIRRF"/>
	''' </summary>
	''' <returns>True se operação foi executada com sucesso, false se não encontrou nada.</returns>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " & me.QuerySource)
	End Function


	''' <summary>
	''' Carrega uma linha da tabela CodIRRF usando chave primária.
	''' </summary>
	''' <returns>True se operação foi executada com sucesso, false se não encontrou nada.</returns>
	Public Overridable Function LoadByPrimaryKey(Cod_IRRF As String) As Boolean
		' The dictionary pairs a freshly created Cod_IRRF parameter with the value to look up, and
		' the same dictionary supplies both the declaration prefix and the bound values.
		Dim parms As ListDictionary = New ListDictionary()
		Dim where As String = ""
		
		parms.Add(Parameters.Cod_IRRF, Cod_IRRF)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		sql &= "SELECT * FROM [" & QuerySource & "] WHERE " 
	
		where &= MyBase.GetWherePrimaryKey()
			
		Return me.LoadFromSql(sql & where, parms)
	End Function

	#End Region

	#Region "ROW COUNTS LIST ITEM"

	''' <summary>
	''' Retorna o objeto para o primeiro, anterior, próximo e último registro da consulta.
	''' </summary>
	''' <param name="Index">Número do registro. 
	''' Se o número for maior que a quantidade de registros, 
	''' irá para o último registro. Se o número for menor que 1, irá para o primeiro registro. 
	''' Para o último registro, é para utilizar um número muito alto, como 9999999.</param>
	Public Sub Item(ByVal Index As Integer) 
		' The cursor is always rewound first, and every position is reached by counting MoveNext
		' calls from the first row.
		Dim i As Integer

		' When Index is RowCount or higher, the cursor moves RowCount - 1 times from the
		' first row, so any large value such as 9999999 gives the same position.
		If Index >= me.RowCount Then
			Me.Rewind()
			For i = 0 To me.RowCount-2
				Me.MoveNext()
			Next
		Elseif Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' For example, Index 2 with 5 rows means two MoveNext calls from the first row.
			For i = 0 To Index-1
				Me.MoveNext()
			Next
		End If
	End Sub

	#End Region

	#Region "JOIN" 

	Private _joins as JoinsProxy = nothing

	
	''' <summary>
	''' The proxy is created and registered with Query.SetJoins only once, so later joins are added
	''' to the list the query already holds.
	''' </summary>
	Public ReadOnly Property Joins() as JoinsProxy
		Get
			if _joins Is nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property

	#End Region


	#Region "ENTITY"

	''' <summary>
	''' Runs only the not-null check; any exception from it is rethrown to the caller.
	''' </summary>
	Private Sub ValidaDados( byval objCodIRRFInfo As CodIRRFInfo)
		Try
			ValidaDadosNotNull(objCodIRRFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	#Region "EDITA /EXCLUI"

	Private Sub ValidaDELETE( Cod_IRRF As String)
		
	End Sub

	#End Region


	#Region "Check Not Null"

	''' <summary>
	''' Gathers every missing field before throwing. If both fields are Nothing, the exception
	''' receives "Cod_IRRF,Descricao_IRRF,". An empty string is not Nothing, so it passes this
	''' check.
	''' </summary>
	Private Sub ValidaDadosNotNull( Byval objCodIRRFInfo As CodIRRFInfo)
		Dim strAux As String = ""
	
		Try
			If objCodIRRFInfo.Cod_IRRF Is Nothing Then
				strAux &= "Cod_IRRF,"
			End if
			If objCodIRRFInfo.Descricao_IRRF Is Nothing Then
				strAux &= "Descricao_IRRF,"
			End if
			If strAux <> "" Then
				Throw New ExceptionValoresInvalidos("", strAux)	
			End If
			Exit Sub
		Catch ex As Exception
			Throw
		End Try
	End Sub

	#End Region

	#Region "Add New Row To DataSource"
	''' <summary>
	''' Coloca as informações do objeto Info no DataSouce
	''' </summary>
	''' <param name="objCodIRRFInfo">Objeto que será colocado no DataSouce</param>
	Public Overloads Sub AddNew(ByVal objCodIRRFInfo As CodIRRFInfo)
		Try
			
			ValidaDados(objCodIRRFInfo)
		
		
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey decides the target row. If the view ends at EOF, no row has
				' this key.
				MyBase.FindByPrimaryKey(objCodIRRFInfo)
	
				If Me.DefaultView.EOF Then 
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
			' Both fields are assigned to whichever row is now current, the found row or the new
			' one.
			Me.Cod_IRRF = objCodIRRFInfo.Cod_IRRF
			Me.Descricao_IRRF = objCodIRRFInfo.Descricao_IRRF

		Catch ex As Exception				
			Throw
		End Try
	End Sub
	#End Region

	#Region "INSERT"

	''' <summary>
	''' Faz a operação INSERT na tabela <see cref="CodIRRF"/>.
	''' </summary>
	''' <param name="objCodIRRFInfo">Objeto com as informações a serem inseridas</param>
	Public Sub Insert(ByVal objCodIRRFInfo As CodIRRFInfo)
		Try
			ValidaDados(objCodIRRFInfo)
			MyBase.Insert(objCodIRRFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "ALTER"

	''' <summary>
	''' Faz a operação UPDATE na tabela <see cref="CodIRRF"/>.
	''' </summary>
	''' <param name="objCodIRRFInfo">Objeto com as informações a serem usadas.</param>
	Public Sub Alter(ByVal objCodIRRFInfo As CodIRRFInfo)
		Try
			ValidaDados(objCodIRRFInfo)
		
			MyBase.Alter(objCodIRRFInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "DELETE"
	
	''' <summary>
	''' Exclui um determinado registro da tabela CodIRRF.
	''' </summary>
	Public Sub Delete(Cod_IRRF As String) 
		Try
			ValidaDELETE(Cod_IRRF)
			
			Dim objCodIRRFInfo As New CodIRRFInfo()
			objCodIRRFInfo.Cod_IRRF = Cod_IRRF
			Me.Delete(objCodIRRFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Exclui um determinado registro da tabela CodIRRF.
	''' </summary>
	Public Sub Delete(ByVal objCodIRRFInfo As CodIRRFInfo) 
		Dim objCodIRRF As _CodIRRF
		objCodIRRF = New CodIRRF
		Try
			ValidaDELETE(objCodIRRFInfo.Cod_IRRF)
			MyBase.Delete(objCodIRRFInfo)	
		
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before the key lookup moves the cursor and
				' restored after it, and this pairing holds even when no row matches.
				MyBase.ArmazenarPosicaoEFiltro()
				
				Dim CodIRRFInfoAux As New CodIRRFInfo()
				' Only the key is copied, since the lookup uses Cod_IRRF alone.
				CodIRRFInfoAux.Cod_IRRF = objCodIRRFInfo.Cod_IRRF
				MyBase.FindByPrimaryKey(CodIRRFInfoAux)

				If Not Me.DefaultView.EOF Then 
					' The row is removed from the view and its change is accepted right away, so
					' it is not left pending for a later save.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
					
				MyBase.RestaurarPosicaoFiltro()
			
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "Get Info Object"
	
	''' <summary>
	''' Pega os dados da tabela CodIRRF e retorna um CodIRRFInfo.
	''' </summary>
	Public Function GetInfoData() As CodIRRFInfo
		Dim dados As New CodIRRFInfo()
		
		' Fields are left unset when the view is at BOF or EOF, where there is no current row.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			dados.Cod_IRRF = Me.Cod_IRRF
			dados.Descricao_IRRF = Me.Descricao_IRRF
		End If

		Return dados
	End Function

	#End Region

#End Region	
	
	''' <summary>
	''' Holds one Field slot per column; the property accessors pass these slots to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields

		Public Property Cod_IRRF As UAUADODB.Field
		Public Property Descricao_IRRF As UAUADODB.Field
	End Class
			
	Private fields As New MyFields
	''' <summary>
	''' The WHERE and aggregate clause objects are created lazily by the Where and Aggregate
	''' properties and then reused for the life of the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
End Class
