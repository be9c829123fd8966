' Maps a three-column table, keyed by Empresa_rte and Obra_rte, onto the SqlClientEntity base so
' rows can be loaded, read and written through typed properties and saved with parameterised ADO
' commands. The table name set in the constructor is used by every generated SQL text and every
' registered query condition. The Where, Aggregate and Joins accessors are created on first use
' and add their parameters to the base Query, which reads them when it builds a dynamic query. The
' Info-based AddNew, Insert, Alter and Delete overloads validate the Info object first and then
' hand it to the base, and Delete also removes the matching row from the loaded recordset.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Encapsulates the 'RemessaTerceirizadaEmpObr' table
''' </summary>
Public MustInherit Class _RemessaTerceirizadaEmpObr
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' initializes query's source
	''' </summary>
	Public Sub New() 
		' Every SELECT, INSERT and DELETE text below, and every where condition, takes its table
		' name from QuerySource, so it must be set before any of them run.
		Me.QuerySource = "RemessaTerceirizadaEmpObr"
	End Sub

	''' <summary>
	''' Add New
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' No parameters are passed, so the base runs plain text; the table name is not bracketed here,
	''' unlike in the other generated statements.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing


		' Create the SQL statement
		Dim sql As String = "SELECT * FROM " & Me.QuerySource

		Return MyBase.LoadFromSql(sql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The two arguments form the composite key, and they are added in the same order as the names
	''' returned by GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_rte As Int16, ByVal Obra_rte As String) As Boolean

		' Each key value goes in under a parameter built by the Parameters class, so its type and
		' size match the insert, update and delete commands.
		Dim parameters As ListDictionary = New ListDictionary()
		parameters.Add(_RemessaTerceirizadaEmpObr.Parameters.Empresa_rte, Empresa_rte)
		parameters.Add(_RemessaTerceirizadaEmpObr.Parameters.Obra_rte, Obra_rte)


		Dim where As String = ""


		' Create the SQL statement
		Dim sql As String = ""
		' The SQL starts with whatever CriaDeclaracaoParametros builds from the parameter list,
		' and the SELECT is appended after it in the same batch.
		sql = UAUADODBUtil.CriaDeclaracaoParametros(parameters) 
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

		' Append the WHERE clause
		where = MyBase.GetWherePrimaryKey()
		' The WHERE keyword was already appended with an empty string, so only the primary key
		' condition from the base is added here, giving "... WHERE " followed by that condition.
		sql = sql & where

		Return MyBase.LoadFromSql(sql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	#Region "ColumnNames"
	''' <summary>
	''' Represents the column names of <see cref="RemessaTerceirizadaEmpObr"/> entity
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames 
		''' <summary>
		''' These constants must match the table's column names exactly, because they are used as
		''' keys for null checks, where conditions, aggregates and join lookups.
		''' </summary>
		Public Const Empresa_rte As String = "Empresa_rte"
		Public Const Obra_rte As String = "Obra_rte"
		Public Const CodigoTerceirizada_rte As String = "CodigoTerceirizada_rte"

	End Class
	#End Region	'ColumnNames

	''' <summary>
	''' Returns an Instance of <see cref="RemessaTerceirizadaEmpObrColumnNames"/> Class
	''' </summary>
	Public Function ColumnNamesCOM() As RemessaTerceirizadaEmpObrColumnNames
		' The COM wrapper is built once on first call and then reused from the app field.
		If (Me.app Is Nothing) Then
			Me.app = New RemessaTerceirizadaEmpObrColumnNames()
		End If
		Return Me.app
	End Function

	Private app As RemessaTerceirizadaEmpObrColumnNames

	''' <summary>
	''' Holds one cached ADO Field slot per column, and each typed property passes its slot to
	''' GetField together with the column name on every access.
	''' </summary>
	Private Class MyFields

		Private _Empresa_rte As UAUADODB.Field
		Public Property Empresa_rte() As UAUADODB.Field
			Get
				Return Me._Empresa_rte
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Empresa_rte = value
			End Set
		End Property

		Private _Obra_rte As UAUADODB.Field
		Public Property Obra_rte() As UAUADODB.Field
			Get
				Return Me._Obra_rte
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Obra_rte = value
			End Set
		End Property

		Private _CodigoTerceirizada_rte As UAUADODB.Field
		Public Property CodigoTerceirizada_rte() As UAUADODB.Field
			Get
				Return Me._CodigoTerceirizada_rte
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._CodigoTerceirizada_rte = value
			End Set
		End Property

	End Class

	''' <summary>
	''' Gets or sets the Empresa_rte field
	''' </summary>
	Public Overridable Property Empresa_rte As Int16
		Get
			' The Int16 getter and setter pass the column's Field slot and name to GetField, then
			' read or write it through the base short helpers.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_rte, "Empresa_rte"))
		End Get
		Set 
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_rte, "Empresa_rte"), value)
		End Set
	End Property

	''' <summary>
	''' Gets or sets the Obra_rte field
	''' </summary>
	Public Overridable Property Obra_rte As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_rte, "Obra_rte"))
		End Get
		Set 
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_rte, "Obra_rte"), value)
		End Set
	End Property

	''' <summary>
	''' Gets or sets the CodigoTerceirizada_rte field
	''' </summary>
	Public Overridable Property CodigoTerceirizada_rte As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoTerceirizada_rte, "CodigoTerceirizada_rte"))
		End Get
		Set 
			MyBase.SetString(MyBase.GetField(Me.fields.CodigoTerceirizada_rte, "CodigoTerceirizada_rte"), value)
		End Set
	End Property


	''' <summary>
	''' Gets or sets the Empresa_rte field as a string
	''' </summary>
	Public Overridable Property s_Empresa_rte As String
		Get
			' A null column reads as an empty string here, while the typed Empresa_rte property
			' goes straight to GetShort.
			If MyBase.IsColumnNull(ColumnNames.Empresa_rte) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_rte, "Empresa_rte"))
		End Get
		Set
			' In VB string comparison Nothing equals String.Empty, so assigning either one sets
			' the column to null; any other text is converted by SetShortAsString and stored
			' through the typed property.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_rte)
			Else
				Me.Empresa_rte = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the Obra_rte field as a string
	''' </summary>
	Public Overridable Property s_Obra_rte As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_rte) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_rte, "Obra_rte"))
		End Get
		Set
			' As with s_Empresa_rte, an empty string or Nothing writes a null, and any other value
			' passes through SetStringAsString into Obra_rte.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_rte)
			Else
				Me.Obra_rte = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the CodigoTerceirizada_rte field as a string
	''' </summary>
	Public Overridable Property s_CodigoTerceirizada_rte As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodigoTerceirizada_rte) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoTerceirizada_rte, "CodigoTerceirizada_rte"))
		End Get
		Set
			' An empty string or Nothing clears the column to null instead of storing an empty
			' string.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodigoTerceirizada_rte)
			Else
				Me.CodigoTerceirizada_rte = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created along with the entity, so the Field slots exist before any typed property is read.
	''' </summary>
	Private fields As New MyFields()

	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Provides access to the WHERE clause stuff
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			' One WhereClause is created per entity on first access and then reused, so its cached
			' conditions last until WhereClauseReset is called.
			If Me._whereClause Is Nothing Then
				Me._whereClause = New WhereClause(Me)
			End If
			Return Me._whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Provides access to the aggregate functions
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If Me._aggregateClause Is Nothing Then
				Me._aggregateClause = New AggregateClause(Me)
			End If
			Return Me._aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT whose column list and "?" placeholders follow the order in which
	''' CreateParameters appends the parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sbColumns As New System.Text.StringBuilder()
		Dim sbValues As New System.Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' Each parameter name loses its "@" and is bracketed as a column, and each gets one "?"
		' placeholder, so three parameters give
		' "[Empresa_rte],[Obra_rte],[CodigoTerceirizada_rte]," and "?,?,?,".
		For Each param As UAUADODB.Parameter In cmd.Parameters
			sbColumns.Append("[")
			sbColumns.Append(param.Name.Replace("@", ""))
			sbColumns.Append("],")
			sbValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists; this relies on
		' CreateParameters always appending at least one parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), sbValues.ToString(0, sbValues.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' All three columns become parameters, and the base builds the UPDATE text from that
	''' collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the two key columns are appended, because the DELETE matches on the primary key alone
	''' and never uses CodigoTerceirizada_rte.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_RemessaTerceirizadaEmpObr.Parameters.Empresa_rte)
		cmd.Parameters.Append(_RemessaTerceirizadaEmpObr.Parameters.Obra_rte)

		' The command text is the parameter declarations from CriaDeclaracaoParametros followed by
		' the DELETE and the primary key condition from the base.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' The append order (Empresa_rte, Obra_rte, CodigoTerceirizada_rte) sets both the insert column
	''' order and the positional binding of the "?" placeholders.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_RemessaTerceirizadaEmpObr.Parameters.Empresa_rte)
		cmd.Parameters.Append(_RemessaTerceirizadaEmpObr.Parameters.Obra_rte)
		cmd.Parameters.Append(_RemessaTerceirizadaEmpObr.Parameters.CodigoTerceirizada_rte)
	End Sub

	''' <summary>
	''' The key names are listed in the same order as the key parameters appended in
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_rte", "Obra_rte"}
	End Function

	''' <summary>
	''' Represents the parameters of field in the RemessaTerceirizadaEmpObr table of type UAUADODB.Parameter
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		''' <summary>
		''' Every read calls CriaADODBAParameter again instead of returning a cached object, so each
		''' command or condition gets the result of its own call.
		''' </summary>
		Public Shared ReadOnly Property Empresa_rte As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rte", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_rte As UAUADODB.Parameter
			Get
				' The third argument is the size given to the factory: 5 for Obra_rte, 15 for
				' CodigoTerceirizada_rte and 0 for the SmallInt key.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_rte", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property CodigoTerceirizada_rte As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoTerceirizada_rte", System.Data.SqlDbType.VarChar, 15)
			End Get
		End Property

	End Class


	#Region "Where Clause"
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' The tear-off is created once per WhereClause and wraps it, so that it can reach the
		''' entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffWhereParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Every read builds a new equality condition and registers it with the Query, so
			''' reading twice adds two conditions on the same column.
			''' </summary>
			Public ReadOnly Property Empresa_rte() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rte, Parameters.Empresa_rte, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property Obra_rte() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_rte, Parameters.Obra_rte, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property CodigoTerceirizada_rte() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoTerceirizada_rte, Parameters.CodigoTerceirizada_rte, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Private _clause As WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first condition taken from the tear-off, so repeated reads return and
		''' register the same condition only once, until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_rte() As WhereParameter 
			Get
				If Me._Empresa_rte_W Is Nothing Then
					Me._Empresa_rte_W = TearOff.Empresa_rte
				End If
				Return Me._Empresa_rte_W
			End Get
		End Property

		Public ReadOnly Property Obra_rte() As WhereParameter 
			Get
				If Me._Obra_rte_W Is Nothing Then
					Me._Obra_rte_W = TearOff.Obra_rte
				End If
				Return Me._Obra_rte_W
			End Get
		End Property

		Public ReadOnly Property CodigoTerceirizada_rte() As WhereParameter 
			Get
				If Me._CodigoTerceirizada_rte_W Is Nothing Then
					Me._CodigoTerceirizada_rte_W = TearOff.CodigoTerceirizada_rte
				End If
				Return Me._CodigoTerceirizada_rte_W
			End Get
		End Property

		''' <summary>
		''' Clears both the cached conditions and the Query's where parameters, so the next property
		''' read registers fresh ones.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Empresa_rte_W = Nothing
			Me._Obra_rte_W = Nothing
			Me._CodigoTerceirizada_rte_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _Empresa_rte_W As WhereParameter = Nothing
		Private _Obra_rte_W As WhereParameter = Nothing
		Private _CodigoTerceirizada_rte_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	#End Region	'Where Clause

	#Region "Aggregate Clause"
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' As with WhereClause, the tear-off is created once per aggregate clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffAggregateParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Every read adds a new aggregate parameter for the column to the Query, with no
			''' caching at this level.
			''' </summary>
			Public ReadOnly Property Empresa_rte() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rte, Parameters.Empresa_rte)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_rte() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_rte, Parameters.Obra_rte)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoTerceirizada_rte() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoTerceirizada_rte, Parameters.CodigoTerceirizada_rte)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first aggregate parameter, so only one is registered per column until
		''' AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_rte() As AggregateParameter 
			Get
				If Me._Empresa_rte_W Is Nothing Then
					Me._Empresa_rte_W = TearOff.Empresa_rte
				End If
				Return Me._Empresa_rte_W
			End Get
		End Property

		Public ReadOnly Property Obra_rte() As AggregateParameter 
			Get
				If Me._Obra_rte_W Is Nothing Then
					Me._Obra_rte_W = TearOff.Obra_rte
				End If
				Return Me._Obra_rte_W
			End Get
		End Property

		Public ReadOnly Property CodigoTerceirizada_rte() As AggregateParameter 
			Get
				If Me._CodigoTerceirizada_rte_W Is Nothing Then
					Me._CodigoTerceirizada_rte_W = TearOff.CodigoTerceirizada_rte
				End If
				Return Me._CodigoTerceirizada_rte_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query, so the next read
		''' starts over.
		''' </summary>
		Public Sub AggregateClauseReset()

			Me._Empresa_rte_W = Nothing
			Me._Obra_rte_W = Nothing
			Me._CodigoTerceirizada_rte_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_rte_W As AggregateParameter = Nothing
		Private _Obra_rte_W As AggregateParameter = Nothing
		Private _CodigoTerceirizada_rte_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	#End Region	'Aggregate Clause

	#Region "JoinsClause"
	<ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Wraps an existing JoinParameter; conditions are stored in that parameter, so they
		''' outlive this wrapper.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
			
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return Me._tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are added to and cleared from the wrapped JoinParameter, not kept here.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the condition dictionary together with the cached condition fields, so that the
		''' property getters rebuild conditions rather than returning ones already removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_rte_J = Nothing
			Me._Obra_rte_J = Nothing
			Me._CodigoTerceirizada_rte_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition stored under the column key and creates and adds one only when
		''' that key is missing, so repeated calls never add a duplicate.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
					ByVal ColumnParameter As UAUADODB.Parameter, _
						Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim cond As JoinCondition
			Dim fromTable As String
			' With no source clause, the key is the bare column name, so AddJoinCondition(Nothing,
			' Parameters.Obra_rte) uses "Obra_rte", the same key the tear-off's Obra_rte uses, and
			' both return one shared condition.
			If FromJoinClause Is Nothing Then
				fromTable = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause of alias X and parameter "@Obra_rte", the key becomes
				' "[X].[Obra_rte]", so the same column from different aliases yields separate
				' conditions.
				fromTable = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & _
								"[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' An existing condition is returned unchanged, so the Operand argument takes effect
			' only when the condition is first created.
			If Me._joinparameter.JoinConditions.ContainsKey(fromTable) Then
				cond = Me._joinparameter.JoinConditions(fromTable)
			Else
				cond = New JoinCondition(fromTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(cond)
			End If

			Return cond
		End Function

		''' <summary>
		''' The cached condition lasts only as long as this JoinClause, but JoinsProxy.Item returns
		''' a new wrapper on each call; the tear-off's key lookup still returns the same stored
		''' condition.
		''' </summary>
		Public ReadOnly Property Empresa_rte() As JoinCondition 
			Get
				If Me._Empresa_rte_J Is Nothing Then
					Me._Empresa_rte_J = Me.TearOff.Empresa_rte
				End If
				Return Me._Empresa_rte_J
			End Get
		End Property

		Public ReadOnly Property Obra_rte() As JoinCondition 
			Get
				If Me._Obra_rte_J Is Nothing Then
					Me._Obra_rte_J = Me.TearOff.Obra_rte
				End If
				Return Me._Obra_rte_J
			End Get
		End Property

		Public ReadOnly Property CodigoTerceirizada_rte() As JoinCondition 
			Get
				If Me._CodigoTerceirizada_rte_J Is Nothing Then
					Me._CodigoTerceirizada_rte_J = Me.TearOff.CodigoTerceirizada_rte
				End If
				Return Me._CodigoTerceirizada_rte_J
			End Get
		End Property

		
		Private _Empresa_rte_J As JoinCondition = Nothing
		Private _Obra_rte_J As JoinCondition = Nothing
		Private _CodigoTerceirizada_rte_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
			
		#Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Looks the condition up by column name and creates an equality condition tagged with
			''' the table name only when none exists yet.
			''' </summary>
			Public ReadOnly Property Empresa_rte() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_rte) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_rte)
					Else
						where = New JoinCondition(ColumnNames.Empresa_rte, Parameters.Empresa_rte, "", WhereParameter.Operand.Equal, False, Nothing, "RemessaTerceirizadaEmpObr")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_rte() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_rte) Then
						where = Me._clause.JoinConditions(ColumnNames.Obra_rte)
					Else
						where = New JoinCondition(ColumnNames.Obra_rte, Parameters.Obra_rte, "", WhereParameter.Operand.Equal, False, Nothing, "RemessaTerceirizadaEmpObr")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoTerceirizada_rte() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoTerceirizada_rte) Then
						where = Me._clause.JoinConditions(ColumnNames.CodigoTerceirizada_rte)
					Else
						where = New JoinCondition(ColumnNames.CodigoTerceirizada_rte, Parameters.CodigoTerceirizada_rte, "", WhereParameter.Operand.Equal, False, Nothing, "RemessaTerceirizadaEmpObr")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
		#End Region	'JoinParameter TearOff's
	End Class

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Returns Nothing for an alias not in the list; otherwise it returns a new JoinClause over
		''' the stored JoinParameter on each call.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))	'a proprieade Item é "Default" e tem conteúdo String..
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created once and registered with the Query at the same time, so later
			' joins added to it are seen by the Query without registering again.
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				MyBase.Query.SetJoins(Me._joins)
			End If

			Return Me._joins	'armazenado em Class(Me)._joins..
		End Get
	End Property
	#End Region	'JoinsClause


	#Region "CRUD"

	Private Sub ValidaDados(objRemessaTerceirizadaEmpObrInfo As RemessaTerceirizadaEmpObrInfo)

		Try
			Me.ValidaDadosNotNull(objRemessaTerceirizadaEmpObrInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

	Private Sub ValidaDELETE(Empresa_rte As Int16, Obra_rte As String)

	End Sub

	''' <summary>
	''' Builds a comma-separated list of the string fields that are Nothing and throws once with the
	''' whole list; if both are Nothing it passes "Obra_rte,CodigoTerceirizada_rte,".
	''' </summary>
	Private Sub ValidaDadosNotNull(objRemessaTerceirizadaEmpObrInfo As RemessaTerceirizadaEmpObrInfo)

		Dim strCampo As String = ""

		Try


			' Only Nothing is rejected here, so an empty string passes this check.
			If objRemessaTerceirizadaEmpObrInfo.Obra_rte Is Nothing Then
				strCampo = strCampo + "Obra_rte,"
			End If

			If objRemessaTerceirizadaEmpObrInfo.CodigoTerceirizada_rte Is Nothing Then
				strCampo = strCampo + "CodigoTerceirizada_rte,"
			End If


			If Not (strCampo = "") Then
				Throw New ExceptionValoresInvalidos("", strCampo)
			End If

		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Works as insert-or-overwrite on the loaded rows: a new row is added only when the key is not
	''' found, and the field assignments below then go to the current row.
	''' </summary>
	Public Overloads Sub AddNew(objRemessaTerceirizadaEmpObrInfo As RemessaTerceirizadaEmpObrInfo)

		Try
			Me.ValidaDados(objRemessaTerceirizadaEmpObrInfo)

			' With no rows loaded there is nothing to search, so a new row is always added.
			If Me.RowCount <> 0 Then
				'Verificando se já existe o registro no banco de dados..

				Me.FindByPrimaryKey(objRemessaTerceirizadaEmpObrInfo)
				' EOF after the key search means no loaded row has this key, so a new row is
				' added; otherwise the row the search stopped on stays current and is overwritten.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If


			' All three fields are written, key columns included, to whichever row is current
			' after the steps above.
			Me.Empresa_rte = objRemessaTerceirizadaEmpObrInfo.Empresa_rte
			Me.Obra_rte = objRemessaTerceirizadaEmpObrInfo.Obra_rte
			Me.CodigoTerceirizada_rte = objRemessaTerceirizadaEmpObrInfo.CodigoTerceirizada_rte


		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so an Info with a Nothing string field never reaches
	''' the base.
	''' </summary>
	Public Overloads Sub Insert(objRemessaTerceirizadaEmpObrInfo As RemessaTerceirizadaEmpObrInfo)

		Try

			ValidaDados(objRemessaTerceirizadaEmpObrInfo)

			MyBase.Insert(objRemessaTerceirizadaEmpObrInfo)


		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Same order as Insert: the Info object is validated and then handed to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(objRemessaTerceirizadaEmpObrInfo As RemessaTerceirizadaEmpObrInfo)

		Try

			ValidaDados(objRemessaTerceirizadaEmpObrInfo)

			MyBase.Alter(objRemessaTerceirizadaEmpObrInfo)


		Catch ex As Exception
			Throw

		End Try

	End Sub

	''' <summary>
	''' Builds an Info object that holds only the two key values and sends it to the Info overload,
	''' which is enough because deletes match on the key alone.
	''' </summary>
	Public Overloads Sub Delete(Empresa_rte As Int16, Obra_rte As String) 

		Try
			ValidaDELETE(Empresa_rte, Obra_rte)

			Dim objRemessaTerceirizadaEmpObrInfo As New RemessaTerceirizadaEmpObrInfo

			objRemessaTerceirizadaEmpObrInfo.Empresa_rte = Empresa_rte
			objRemessaTerceirizadaEmpObrInfo.Obra_rte = Obra_rte
			Me.Delete(objRemessaTerceirizadaEmpObrInfo)

		Catch ex As Exception
			Throw

		End Try

	End Sub

	Public Overloads Sub Delete(objRemessaTerceirizadaEmpObrInfo As RemessaTerceirizadaEmpObrInfo)

		Dim objRemessaTerceirizadaEmpObr As New RemessaTerceirizadaEmpObr


		Try
			ValidaDELETE(objRemessaTerceirizadaEmpObrInfo.Empresa_rte, objRemessaTerceirizadaEmpObrInfo.Obra_rte)

			' The base Delete runs first, and the lines after it bring the loaded recordset into
			' step with that deletion.
			MyBase.Delete(objRemessaTerceirizadaEmpObrInfo)


			' Saves the position and filter before searching, because FindByPrimaryKey moves the
			' cursor; RestaurarPosicaoFiltro puts both back afterwards.
			If Me.RowCount <> 0 Then
				'Verificando se já existe o registro no banco de dados..
				Me.ArmazenarPosicaoEFiltro()

				Dim objRemessaTerceirizadaEmpObrPKeyInfo As New RemessaTerceirizadaEmpObrInfo

				objRemessaTerceirizadaEmpObrPKeyInfo.Empresa_rte = objRemessaTerceirizadaEmpObrInfo.Empresa_rte
				objRemessaTerceirizadaEmpObrPKeyInfo.Obra_rte = objRemessaTerceirizadaEmpObrInfo.Obra_rte

				Me.FindByPrimaryKey(objRemessaTerceirizadaEmpObrPKeyInfo)

				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = False Then
					' Only the current row found by the key is deleted from the recordset, and
					' AcceptChanges is applied to that row alone.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If


		Catch ex As Exception
			Throw

		End Try

	End Sub

	Public Function GetInfoData() As RemessaTerceirizadaEmpObrInfo

		Dim objRemessaTerceirizadaEmpObrInfo As New RemessaTerceirizadaEmpObrInfo

		' The fields are copied only when there is a current row, that is, when the recordset
		' is at neither BOF nor EOF. Otherwise the returned Info keeps its default values.
		If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = False AndAlso CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF = False Then 

			objRemessaTerceirizadaEmpObrInfo.Empresa_rte = Me.Empresa_rte
			objRemessaTerceirizadaEmpObrInfo.Obra_rte = Me.Obra_rte
			objRemessaTerceirizadaEmpObrInfo.CodigoTerceirizada_rte = Me.CodigoTerceirizada_rte

		End If

		Return objRemessaTerceirizadaEmpObrInfo

	End Function

	#End Region  'CRUD


	#Region "Interface Pública"

	''' <summary>
	''' Positions the cursor on the row at a zero-based Index, clamping out-of-range values: Index 0
	''' or below gives the first row, and Index at or beyond RowCount gives the last.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim delta As Integer

		' Check # of rows
		If Index >= Me.RowCount Then
			'' Restart from beggining
			Me.Rewind()
			' MoveNext runs RowCount - 1 times from the first row, so with 3 rows and Index 5 it
			' moves twice and stops on the third row; with 0 rows the loop does not run.
			For delta = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If

		' Negatives
		If Index <= 0 Then
			''Restart from beggining
			Me.Rewind()
			Return
		End If

		''Restart from beggining
		Me.Rewind()
		'' Move to the desired row
		For delta = 0 To Index - 1
			' Index moves from the first row reach that row, so Index 2 calls MoveNext twice and
			' lands on the third row.
			Me.MoveNext()
		Next

	End Sub

	#End Region  'Interface Pública

	#Region "Interface COM"
	''' <summary>
	''' Inner Class to provide COM-compability
	''' </summary>
	<ComClass()> _
	Public Class RemessaTerceirizadaEmpObrColumnNames 

		''' <summary>
		''' Exposes the same constant column names through read-only properties so that COM callers,
		''' which cannot read the constants directly, can get them.
		''' </summary>
		Public ReadOnly Property Empresa_rte() As String
			Get
				Return ColumnNames.Empresa_rte
			End Get
		End Property

		Public ReadOnly Property Obra_rte() As String
			Get
				Return ColumnNames.Obra_rte
			End Get
		End Property

		Public ReadOnly Property CodigoTerceirizada_rte() As String
			Get
				Return ColumnNames.CodigoTerceirizada_rte
			End Get
		End Property

	End Class

	#End Region

End Class
