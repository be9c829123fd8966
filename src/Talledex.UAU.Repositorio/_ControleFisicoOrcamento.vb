' Maps the ControleFisicoOrcamento table, with columns Num_cfo, NumAbc_cfo and AtInat_cfo, onto an
' ADODB-backed entity built on SqlClientEntity. Typed and string properties read and write the
' current recordset row through the base class. Where, Aggregate and Joins lazily build query
' parts and register them on the base Query object. The insert, update and delete commands all
' draw their ADODB parameters from the nested Parameters class, and the insert relies on the
' append order in CreateParameters to bind the identity value. The CRUD methods validate a
' ControleFisicoOrcamentoInfo, run the base operation and then keep any already loaded recordset
' in step with the database.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _ControleFisicoOrcamento
	Inherits SqlClientEntity

#Region " Objeto ADODB Recordset da Classe "

	''' <summary>
	''' Holds one ADODB Field reference per column; each property getter and setter passes the
	''' matching slot to GetField together with the column name.
	''' </summary>
	Private fields As New MyFields()


#End Region

#Region "Constructor"

	Public Sub New()
		' QuerySource is the table name that every SQL string built below places after FROM, INTO
		' or DELETE.
		Me.QuerySource = "ControleFisicoOrcamento"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
#End Region

#Region "Métodos Load"

	
	Public Overloads Function LoadAll() As Boolean
		' Loads every row of the table into the recordset; the result is whatever LoadFromSql
		' reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	
	''' <summary>
	''' Loads the single row whose identity key matches Num_cfo, using a parameterized query rather
	''' than an inlined value.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Num_cfo As Integer) As Boolean

		Dim listParameters As ListDictionary = New ListDictionary()
		Dim WherePrimaryKey As String = ""
		listParameters.Add(_ControleFisicoOrcamento.Parameters.Num_cfo, Num_cfo)
		' The declaration text for the @Num_cfo parameter comes first, so the SELECT that follows
		' can refer to it.
		Dim parametersSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        parametersSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WherePrimaryKey
		' The real key condition comes from the base class and is appended after the SELECT prefix
		' in the LoadFromSql call, so the query reads "... WHERE <condition>".
		WherePrimaryKey = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(parametersSQL + WherePrimaryKey, listParameters)
	End Function

#End Region

#Region "ColumnNamesCOM"

	
	''' <summary>
	''' Returns one cached ControleFisicoOrcamentoColumnNames instance, created on the first call
	''' and stored in mp.
	''' </summary>
	Public Function ColumnNamesCOM() As ControleFisicoOrcamentoColumnNames
		If mp Is Nothing Then
            mp = New ControleFisicoOrcamentoColumnNames()
		End If
		Return mp
	End Function

	''' <summary>
	''' COM-visible counterpart of ColumnNames: it exposes the same column names as read-only
	''' properties, because COM clients cannot read the constants.
	''' </summary>
	<ComClass()> _
	Public Class ControleFisicoOrcamentoColumnNames
		Public ReadOnly Property Num_cfo() As String
			Get
				Return "Num_cfo"
			End Get
		End Property
		Public ReadOnly Property NumAbc_cfo() As String
			Get
				Return "NumAbc_cfo"
			End Get
		End Property
		Public ReadOnly Property AtInat_cfo() As String
			Get
				Return "AtInat_cfo"
			End Get
		End Property

	End Class

	#Region "ColumnNames"
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Num_cfo As String = "Num_cfo"
		Public Const NumAbc_cfo As String = "NumAbc_cfo"
		Public Const AtInat_cfo As String = "AtInat_cfo"
	End Class
	#End Region

	Private mp As ControleFisicoOrcamentoColumnNames
#End Region

#Region "Properties"



	''' <summary>
	''' Integer view of the identity column on the current row; GetInsertCommand omits it from the
	''' column list.
	''' </summary>
	Public Overridable Property Num_cfo() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_cfo, ColumnNames.Num_cfo))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_cfo, ColumnNames.Num_cfo), value)
		End Set
	End Property

	Public Overridable Property NumAbc_cfo() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAbc_cfo, ColumnNames.NumAbc_cfo))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumAbc_cfo, ColumnNames.NumAbc_cfo), value)
		End Set
	End Property

	''' <summary>
	''' AtInat_cfo is stored as a byte, matching the TinyInt type declared in Parameters.
	''' </summary>
	Public Overridable Property AtInat_cfo() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_cfo, ColumnNames.AtInat_cfo))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_cfo, ColumnNames.AtInat_cfo), value)
		End Set
	End Property


#Region "String Properties"

		''' <summary>
		''' String views of the columns: a null column reads as String.Empty, and assigning
		''' String.Empty sets the column to null instead of converting it.
		''' </summary>
		Public Overridable Property s_Num_cfo() As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_cfo) Then Return String.Empty
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_cfo, ColumnNames.Num_cfo))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Num_cfo)
				Else
					' Non-empty text is converted by SetIntegerAsString and then stored through
					' the typed Num_cfo setter, so it follows the same path as an Integer
					' assignment.
					Num_cfo = Me.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumAbc_cfo() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumAbc_cfo) Then Return String.Empty
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAbc_cfo, ColumnNames.NumAbc_cfo))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumAbc_cfo)
				Else
					NumAbc_cfo = Me.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_AtInat_cfo() As String
			Get
				If Me.IsColumnNull(ColumnNames.AtInat_cfo) Then Return String.Empty
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_cfo, ColumnNames.AtInat_cfo))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.AtInat_cfo)
				Else
					AtInat_cfo = Me.SetByteAsString(value)
				End If
			End Set
		End Property


#End Region  

#End Region

#Region "Where Clause"
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_cfo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cfo, Parameters.Num_cfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAbc_cfo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAbc_cfo, Parameters.NumAbc_cfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cfo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cfo, Parameters.AtInat_cfo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first tear-off result, so repeated reads of Where.Num_cfo return and
		''' configure the same single condition.
		''' </summary>
		Public ReadOnly Property Num_cfo() As WhereParameter 
			Get
				if _Num_cfo_W Is Nothing Then
					_Num_cfo_W = TearOff.Num_cfo
				End If
				Return _Num_cfo_W
			End Get
		End Property

		Public ReadOnly Property NumAbc_cfo() As WhereParameter 
			Get
				if _NumAbc_cfo_W Is Nothing Then
					_NumAbc_cfo_W = TearOff.NumAbc_cfo
				End If
				Return _NumAbc_cfo_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cfo() As WhereParameter 
			Get
				if _AtInat_cfo_W Is Nothing Then
					_AtInat_cfo_W = TearOff.AtInat_cfo
				End If
				Return _AtInat_cfo_W
			End Get
		End Property

		Private _Num_cfo_W As WhereParameter = Nothing
		Private _NumAbc_cfo_W As WhereParameter = Nothing
		Private _AtInat_cfo_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the cached parameters and flushing the query's where list together keeps them
		''' consistent; the next property read registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_cfo_W = Nothing
		_NumAbc_cfo_W = Nothing
		_AtInat_cfo_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing	
#End Region	

#Region "Aggregate Clause"
	<ComVisible(False)> _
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

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_cfo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cfo, Parameters.Num_cfo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAbc_cfo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAbc_cfo, Parameters.NumAbc_cfo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cfo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cfo, Parameters.AtInat_cfo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_cfo() As AggregateParameter 
			Get
				if _Num_cfo_W Is Nothing Then
					_Num_cfo_W = TearOff.Num_cfo
				End If
				Return _Num_cfo_W
			End Get
		End Property

		Public ReadOnly Property NumAbc_cfo() As AggregateParameter 
			Get
				if _NumAbc_cfo_W Is Nothing Then
					_NumAbc_cfo_W = TearOff.NumAbc_cfo
				End If
				Return _NumAbc_cfo_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cfo() As AggregateParameter 
			Get
				if _AtInat_cfo_W Is Nothing Then
					_AtInat_cfo_W = TearOff.AtInat_cfo
				End If
				Return _AtInat_cfo_W
			End Get
		End Property

		Private _Num_cfo_W As AggregateParameter = Nothing
		Private _NumAbc_cfo_W As AggregateParameter = Nothing
		Private _AtInat_cfo_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregates and flushes them from the query, so later reads start a new
		''' aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_cfo_W = Nothing
		_NumAbc_cfo_W = Nothing
		_AtInat_cfo_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class


	''' <summary>
	''' Lazily creates one AggregateClause per entity instance, bound to this entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing	
#End Region	

''' <summary>
''' Builds "INSERT INTO [table] ([NumAbc_cfo],[AtInat_cfo]) VALUES (?,?) SELECT ? =
''' SCOPE_IDENTITY()", skipping the identity column in the column list.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = new Command()
		Dim strParameters As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		Dim paramAdoDb As Parameter = new Parameter()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends NumAbc_cfo, AtInat_cfo and then Num_cfo; ADO binds "?" markers by position, so
		' this order must match the two value markers and the trailing SELECT marker.
		Me.CreateParameters(cmd)

		For Each paramAdoDb In cmd.Parameters

			If paramAdoDb.Name <> Parameters.Num_cfo.Name Then
				strParameters.Append("[")
				' The column name is the parameter name without "@", e.g. "@NumAbc_cfo" becomes
				' [NumAbc_cfo].
				strParameters.Append(paramAdoDb.Name.Replace("@", ""))
				strParameters.Append("],")
				values.Append("?,")
			End If

		Next paramAdoDb

		' Num_cfo is the last parameter and is bound to the final "?", so marking it as output
		' lets the command return the SCOPE_IDENTITY value of the new row.
		cmd.Parameters(Parameters.Num_cfo.Name).Direction = ParameterDirectionEnum.adParamOutput

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
						Me.QuerySource, strParameters.ToString(0, strParameters.Length - 1), values.ToString(0, values.Length - 1), "?")

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command = new Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' The UPDATE text is produced by the base class from the same three parameters
		' CreateParameters appends.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)		
		Return cmd
		
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim strParameters As StringBuilder = New StringBuilder()
		Dim cmd As Command = new Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' Deletion needs only the key, so @Num_cfo is the sole parameter; its declaration is
		' prepended before the DELETE statement.
		cmd.Parameters.Append(Parameters.Num_cfo)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Shared by insert and update; the append order is relied on by the positional markers in
	''' GetInsertCommand.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.NumAbc_cfo)
		cmd.Parameters.Append(Parameters.AtInat_cfo)
		cmd.Parameters.Append(Parameters.Num_cfo)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() as String()		
		' An array bound of 0 gives one element, so the key consists of Num_cfo alone.
		Dim newreturn(0) As String		
		newreturn(0) = ColumnNames.Num_cfo
		Return newreturn		
	End Function

	Protected Overrides Function GetIdentityField() As String			
		Return ColumnNames.Num_cfo		
	End Function
    
	''' <summary>
	''' Positions the recordset by counting moves from the first row. Index 2 on 5 rows rewinds and
	''' moves twice, landing on the third row. Index 0 or below stays on the first row. Index 5 or
	''' above moves 4 times, to the last row.
	''' </summary>
	Public Shadows Sub Item(Index As Integer)
		
		dim i As Integer

		If(Index >= Me.RowCount) Then
			MyBase.Rewind      
			 for i=0 to Me.RowCount - 2          
			   MyBase.MoveNext()
			 Next
		ElseIf(Index <= 0) Then
			MyBase.Rewind 
		Else
			MyBase.Rewind
			for i=0 to Index - 1
				MyBase.MoveNext
			Next
		End If
		
	End Sub
	
	Private _joins As JoinsProxy = nothing
	
	''' <summary>
	''' Creates the JoinsProxy on first access and hands it to the query once through SetJoins, so
	''' later joins are added to the list the query already holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
#Region "Parameters"

	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_cfo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cfo", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumAbc_cfo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAbc_cfo", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_cfo() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cfo", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class   
#End Region


#Region "JoinClause"
	
	<ComVisible(False)> _
	Public class JoinClause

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
		
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the stored conditions and the cached properties together, so no property keeps
		''' returning a condition that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_cfo_J = Nothing
			Me._NumAbc_cfo_J = Nothing
			Me._AtInat_cfo_J = Nothing
		End Sub
	
		''' <summary>
		''' Joins a column of this table to a column of another join (or of the base table when
		''' FromJoinClause is Nothing) and returns the existing condition if one already uses that
		''' key.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As _ControleFisicoOrcamento.JoinClause , ColumnParameter As Parameter , Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim strParameter As String

			If FromJoinClause Is Nothing Then
				' With no source join the key is the bare column, e.g. "@NumAbc_cfo" becomes
				' "NumAbc_cfo"; with alias "c" it becomes "[c].[NumAbc_cfo]".
				strParameter  =  ColumnParameter.Name.Replace("@", "")
			Else
				strParameter  = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim where As JoinCondition

			' An existing condition is returned unchanged, so the Operand of a repeated call is
			' ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(strParameter) Then
				where = Me._joinparameter.JoinConditions(strParameter)
			Else
				where = New JoinCondition(strParameter, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If

			Return where
		End Function
	
				
		''' <summary>
		''' Caches the condition per JoinClause; because JoinsProxy creates a new JoinClause on each
		''' lookup, the dictionary check in the tear-off is what prevents duplicates across lookups.
		''' </summary>
		Public ReadOnly Property Num_cfo() As JoinCondition
			Get
				If _Num_cfo_J Is Nothing Then
					_Num_cfo_J = TearOff.Num_cfo
				End If
				Return _Num_cfo_J
			End Get
		End Property
				
		Public ReadOnly Property NumAbc_cfo() As JoinCondition
			Get
				If _NumAbc_cfo_J Is Nothing Then
					_NumAbc_cfo_J = TearOff.NumAbc_cfo
				End If
				Return _NumAbc_cfo_J
			End Get
		End Property
				
		Public ReadOnly Property AtInat_cfo() As JoinCondition
			Get
				If _AtInat_cfo_J Is Nothing Then
					_AtInat_cfo_J = TearOff.AtInat_cfo
				End If
				Return _AtInat_cfo_J
			End Get
		End Property
		#Region "TearOff's"
	
		<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_cfo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Looks the condition up by column name first, so repeated access returns the
					' stored condition instead of adding a second one.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_cfo) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_cfo)
					Else
						where = New JoinCondition(ColumnNames.Num_cfo, Parameters.Num_cfo, "", WhereParameter.Operand.Equal, false,Nothing,"ControleFisicoOrcamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
				
			Public ReadOnly Property NumAbc_cfo() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAbc_cfo) Then
						where = Me._clause.JoinConditions(ColumnNames.NumAbc_cfo)
					Else
						where = New JoinCondition(ColumnNames.NumAbc_cfo, Parameters.NumAbc_cfo, "", WhereParameter.Operand.Equal, false,Nothing,"ControleFisicoOrcamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
				
			Public ReadOnly Property AtInat_cfo() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cfo) Then
						where = Me._clause.JoinConditions(ColumnNames.AtInat_cfo)
					Else
						where = New JoinCondition(ColumnNames.AtInat_cfo, Parameters.AtInat_cfo, "", WhereParameter.Operand.Equal, false,Nothing,"ControleFisicoOrcamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Private _clause as JoinParameter
		End Class
		#End Region
		
		Private 			_Num_cfo_J As JoinCondition = Nothing
		Private 			_NumAbc_cfo_J As JoinCondition = Nothing
		Private 			_AtInat_cfo_J As JoinCondition = Nothing
		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter
	End Class


	<ComVisible(False)> _
	Public Class JoinsProxy 
		Inherits ListJoinsParameter
	
		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter for the alias, or Nothing when
		''' no join has that alias.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing				
				End If
			End Get
		End Property

	End Class

#End Region	

#Region "Validação"

	''' <summary>
	''' Runs the not-null checks; Throw rethrows the same exception and keeps its stack trace.
	''' </summary>
	Private Sub ValidaDados(objControleFisicoOrcamentoInfo As ControleFisicoOrcamentoInfo)

		Try

			Me.ValidaDadosNotNull(objControleFisicoOrcamentoInfo)

		Catch ex As Exception

			Throw 

		End Try

	End Sub

	''' <summary>
	''' Called by both Delete overloads before the base delete runs.
	''' </summary>
	Private Sub ValidaDELETE(Num_cfo As Integer)
		' * Validações para DELEÇÃO 

	End Sub

	Private Sub ValidaDadosNotNull(objControleFisicoOrcamentoInfo As ControleFisicoOrcamentoInfo)

		Dim msgErro As String = ""


		Try

			' Any text collected in msgErro becomes an ExceptionValoresInvalidos carrying that
			' message.
			If Not (msgErro = "") Then			
				Throw New ExceptionValoresInvalidos("", msgErro)			
			End If

		Catch ex As Exception

			Throw 
	
		End Try

	End Sub
#End Region

#Region "CRUD"
		''' <summary>
		''' Prepares a row for saving: with rows loaded it looks for the key first, and only if the
		''' lookup ends at EOF does it add a new row; otherwise the found row is overwritten.
		''' </summary>
		Public Overloads Sub AddNew(objControleFisicoOrcamentoInfo As ControleFisicoOrcamentoInfo)

			Try

				Me.ValidaDados(objControleFisicoOrcamentoInfo)

				If Me.RowCount <> 0 Then

					Me.FindByPrimaryKey(objControleFisicoOrcamentoInfo)

					If Me.DefaultView.EOF = True Then

						MyBase.AddNew()

					End If

				Else

					' With an empty recordset there is nothing to search, so a new row is always
					' added.
					MyBase.AddNew()

				End If

				' Only the non-key columns are copied; Num_cfo is the identity and is set by the
				' database on insert.
				Me.NumAbc_cfo = objControleFisicoOrcamentoInfo.NumAbc_cfo
				Me.AtInat_cfo = objControleFisicoOrcamentoInfo.AtInat_cfo
			
			Catch ex As Exception

				Throw 

			End Try

		End Sub

		Public Function Insert(objControleFisicoOrcamentoInfo As ControleFisicoOrcamentoInfo) As Integer

			Try

				Me.ValidaDados(objControleFisicoOrcamentoInfo)
				' Validation runs first, so invalid data never reaches the base insert.
				MyBase.Insert(objControleFisicoOrcamentoInfo)
				
				' * Retorna último valor inserido na PK Identity
				Return objControleFisicoOrcamentoInfo.Num_cfo
			
			Catch ex As Exception

				Throw 

			End Try

		End Function

		Public Sub Alter(objControleFisicoOrcamentoInfo As ControleFisicoOrcamentoInfo)

			Try

				Me.ValidaDados(objControleFisicoOrcamentoInfo)
				MyBase.Alter(objControleFisicoOrcamentoInfo)

			Catch ex As Exception

				Throw 

			End Try

		End Sub

		''' <summary>
		''' Builds an info object holding only the key and forwards it to the other overload, so
		''' both paths share the same database and recordset handling.
		''' </summary>
		Public Overloads Sub Delete(Num_cfo As Integer)

			Try

				Me.ValidaDELETE(Num_cfo)
				Dim info As New ControleFisicoOrcamentoInfo()
				
				info.Num_cfo = Num_cfo
				Delete(info)
				
			Catch ex As Exception

				Throw 

			End Try

		End Sub

		Public Overloads Sub Delete(objControleFisicoOrcamentoInfo As ControleFisicoOrcamentoInfo)

			Dim _BusEntVals As ControleFisicoOrcamento = new ControleFisicoOrcamento
			
			Try

				Me.ValidaDELETE(objControleFisicoOrcamentoInfo.Num_cfo)
				' The database row is removed first; the local recordset is adjusted only after
				' the base delete returns without throwing.
				MyBase.Delete(objControleFisicoOrcamentoInfo)
				
				If Me.RowCount <> 0 Then
						
					' The current position and filter are saved because FindByPrimaryKey moves the
					' cursor; RestaurarPosicaoFiltro puts them back afterwards.
					Me.ArmazenarPosicaoEFiltro()
						
					Dim objFiltrarInfo As New ControleFisicoOrcamentoInfo()
					objFiltrarInfo.Num_cfo = objControleFisicoOrcamentoInfo.Num_cfo
					Me.FindByPrimaryKey(objFiltrarInfo)

					' Not EOF means the deleted key is present locally, so that row is removed
					' from the recordset and the change accepted, so the recordset no longer holds
					' it.
					If Me.DefaultView.EOF = False Then
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If

					Me.RestaurarPosicaoFiltro()
				
				End If

			Catch ex As Exception

				Throw 

			End Try

		End Sub

		''' <summary>
		''' Copies the current row into a new ControleFisicoOrcamentoInfo.
		''' </summary>
		Public Function GetInfoData() As ControleFisicoOrcamentoInfo

			Dim info As ControleFisicoOrcamentoInfo = New ControleFisicoOrcamentoInfo()

			' Fields are copied unless EOF or BOF is true, meaning there is no current row. In
			' that case every field stays 0.
			If ((Not Me.DefaultView.EOF) AndAlso _
			  (Not Me.DefaultView.BOF)) Then

				info.Num_cfo = Me.Num_cfo

				info.NumAbc_cfo = Me.NumAbc_cfo

				info.AtInat_cfo = Me.AtInat_cfo


			End If

			Return info

		End Function
#End Region

#Region "Nested Class MyFields ADODB Recordset"

	''' <summary>
	''' Plain holder for the three Field references read through the fields member; it holds no
	''' logic of its own.
	''' </summary>
	Private Class MyFields
	
		Public Property Num_cfo() As Field
			Get
			 Return _Num_cfo
			End Get
			Set
			 _Num_cfo = Value
			End Set
		End Property
		Private _Num_cfo As Field

		Public Property NumAbc_cfo() As Field
			Get
			 Return _NumAbc_cfo
			End Get
			Set
			 _NumAbc_cfo = Value
			End Set
		End Property
		Private _NumAbc_cfo As Field

		Public Property AtInat_cfo() As Field
			Get
			 Return _AtInat_cfo
			End Get
			Set
			 _AtInat_cfo = Value
			End Set
		End Property
		Private _AtInat_cfo As Field

	End Class
#End Region	

End Class
