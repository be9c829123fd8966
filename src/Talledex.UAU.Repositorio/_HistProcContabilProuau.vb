' Maps the HistProcContabilProuau table onto an abstract entity built on SqlClientEntity and ADO
' commands. Rows are loaded with LoadAll or LoadByPrimaryKey, and the current row's four columns
' are read and written through typed and string properties. INSERT, UPDATE and DELETE commands are
' built from the shared Parameters class, whose names minus "@" double as column names. Where,
' Aggregate and Joins are lazily created helpers whose per-column properties register conditions
' on the base Query object, so reading them has side effects. AddNew, Insert and Alter all run
' ValidaDados before touching any row, so a missing start date or user stops the operation early.
Imports System
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Being MustInherit, the class is only instantiated through a derived type; it supplies the table
''' mapping, while loading, saving and cursor movement come from SqlClientEntity.
''' </summary>
Public MustInherit Class _HistProcContabilProuau

#Region " ACESSO A DADOS "
Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table for every statement built here: LoadAll, LoadByPrimaryKey,
        ' the insert and delete commands, and the where conditions registered through the
        ' tear-offs.
        Me.QuerySource = "HistProcContabilProuau"
    End Sub

    Public Overrides Sub AddNew()
        ' Overriding with a plain base call keeps the parameterless AddNew available next to the
        ' AddNew(info) overload further down.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing
        ' No placeholders appear in this statement, so the parameter dictionary is left as Nothing
        ' and the base call's Boolean is passed straight back.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_hpcp As Int32) As Boolean
        Dim parms As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        ' The dictionary maps the key Parameter to the caller's value; the same dictionary feeds
        ' both the declaration text built below and LoadFromSql.
        parms.Add(Parameters.Num_hpcp, Num_hpcp)
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' strWhere is still empty when this concatenation runs, so the key condition reaches the
        ' SQL only through the base GetWherePrimaryKey value appended in the return statement.
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL & strWhere, parms, CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Holds one cached WhereParameter per column, so repeated reads of a column property refer to
    ''' a single registered condition until WhereClauseReset is called.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff Where Clause"
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every property read here creates a new
        ''' WhereParameter and registers it on the entity's query, so each read adds one more
        ''' condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        	
	
            Public ReadOnly Property Num_hpcp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_hpcp, Parameters.Num_hpcp)
                    ' The condition is registered under QuerySource, which ties it to this table
                    ' when the query is assembled.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataInicio_hpcp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataInicio_hpcp, Parameters.DataInicio_hpcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataFim_hpcp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataFim_hpcp, Parameters.DataFim_hpcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_hpcp() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_hpcp, Parameters.UsrCad_hpcp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            ''' <summary>
            ''' Nested-class access lets the tear-off reach the private _entity of the WhereClause
            ''' that created it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        Public ReadOnly Property Num_hpcp() As Talledex.UAU.DAL.WhereParameter 
            Get
                ' The first read registers a condition through the tear-off; later reads return
                ' that same object, so setting it twice changes one condition instead of adding
                ' two.
                If _Num_hpcp_W Is Nothing Then
                    _Num_hpcp_W = TearOff.Num_hpcp
                End If
                Return _Num_hpcp_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_hpcp() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataInicio_hpcp_W Is Nothing Then
                    _DataInicio_hpcp_W = TearOff.DataInicio_hpcp
                End If
                Return _DataInicio_hpcp_W
            End Get
        End Property

        Public ReadOnly Property DataFim_hpcp() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataFim_hpcp_W Is Nothing Then
                    _DataFim_hpcp_W = TearOff.DataFim_hpcp
                End If
                Return _DataFim_hpcp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_hpcp() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _UsrCad_hpcp_W Is Nothing Then
                    _UsrCad_hpcp_W = TearOff.UsrCad_hpcp
                End If
                Return _UsrCad_hpcp_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed: clearing only the caches would leave the old conditions in the
        ''' query, and flushing only the query would leave cached objects that are no longer
        ''' registered, so later property reads would configure conditions the query never sees.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_hpcp_W = Nothing
            _DataInicio_hpcp_W = Nothing
            _DataFim_hpcp_W = Nothing
            _UsrCad_hpcp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _Num_hpcp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataInicio_hpcp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataFim_hpcp_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrCad_hpcp_W As Talledex.UAU.DAL.WhereParameter = Nothing

      ''' <summary>
      ''' The entity is the owning instance (the Where property passes Me), and its Query is where
      ''' every condition ends up.
      ''' </summary>
      Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
      End Sub
		
      Private _entity As BusinessEntity
      Private _tearOff As TearOffWhereParameter
      ''' <summary>
      ''' One tear-off per WhereClause. Reading its properties directly skips the caches above,
      ''' which is the way to place more than one condition on the same column.
      ''' </summary>
      Public ReadOnly Property TearOff As TearOffWhereParameter
          Get
              If _tearOff Is Nothing Then
                  _tearOff = new TearOffWhereParameter(Me)
              End If

              Return _tearOff
          End Get
      End Property
    End Class


    ''' <summary>
    ''' Created once per entity on first read; the same WhereClause, and so the same cached
    ''' conditions, is returned afterwards.
    ''' </summary>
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
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters: cached per-column properties over a tear-off
    ''' that registers a new AggregateParameter on the query at each read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		
		Public ReadOnly Property Num_hpcp() As AggregateParameter
			Get
			    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_hpcp, Parameters.Num_hpcp)
				' Unlike the where tear-off, the aggregate is added without a table name.
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property DataInicio_hpcp() As AggregateParameter
			Get
			    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_hpcp, Parameters.DataInicio_hpcp)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property DataFim_hpcp() As AggregateParameter
			Get
			    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_hpcp, Parameters.DataFim_hpcp)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property UsrCad_hpcp() As AggregateParameter
			Get
			    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_hpcp, Parameters.UsrCad_hpcp)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		Public ReadOnly Property Num_hpcp() As AggregateParameter 
			Get
				' Caching keeps a column to a single aggregate entry however many times this
				' property is read before AggregateClauseReset.
				If _Num_hpcp_W Is Nothing Then
					_Num_hpcp_W = TearOff.Num_hpcp
				End If
				Return _Num_hpcp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_hpcp() As AggregateParameter 
			Get
				If _DataInicio_hpcp_W Is Nothing Then
					_DataInicio_hpcp_W = TearOff.DataInicio_hpcp
				End If
				Return _DataInicio_hpcp_W
			End Get
		End Property

		Public ReadOnly Property DataFim_hpcp() As AggregateParameter 
			Get
				If _DataFim_hpcp_W Is Nothing Then
					_DataFim_hpcp_W = TearOff.DataFim_hpcp
				End If
				Return _DataFim_hpcp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_hpcp() As AggregateParameter 
			Get
				If _UsrCad_hpcp_W Is Nothing Then
					_UsrCad_hpcp_W = TearOff.UsrCad_hpcp
				End If
				Return _UsrCad_hpcp_W
			End Get
		End Property

		''' <summary>
		''' Clears the caches and flushes the query's aggregate list together, so cached objects and
		''' registered aggregates stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_hpcp_W = Nothing
		_DataInicio_hpcp_W = Nothing
		_DataFim_hpcp_W = Nothing
		_UsrCad_hpcp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
    
		Private _Num_hpcp_W As AggregateParameter = Nothing
		Private _DataInicio_hpcp_W As AggregateParameter = Nothing
		Private _DataFim_hpcp_W As AggregateParameter = Nothing
		Private _UsrCad_hpcp_W As AggregateParameter = Nothing

	  Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	  End Sub
		
	  Private _entity As BusinessEntity
      Private _tearOff As TearOffAggregateParameter
      ''' <summary>
      ''' Direct use of the tear-off adds a fresh aggregate per read, which allows several
      ''' aggregates over one column.
      ''' </summary>
      Public ReadOnly Property TearOff As TearOffAggregateParameter
          Get
              If _tearOff Is Nothing Then
                  _tearOff = new TearOffAggregateParameter(Me)
              End If

              Return _tearOff
          End Get
      End Property 
	End Class

	''' <summary>
	''' Lazily created once per entity, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause as AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds the INSERT from the same parameter set CreateParameters appends. Every parameter
	''' except Num_hpcp becomes a column "[Name]," and a "?," placeholder. With the three non-key
	''' parameters this gives "[DataInicio_hpcp],[DataFim_hpcp],[UsrCad_hpcp]" and "?,?,?". The
	''' trailing commas are cut with ToString(0, Length - 1). Both lists are never empty here,
	''' because CreateParameters always adds three non-key parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim strSQL As New System.Text.StringBuilder
		Dim strSQLValues As New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

	    Dim p As Parameter

		Dim paramEnum As System.Collections.IEnumerator = Nothing

		Try
				
			paramEnum = cmd.Parameters.GetEnumerator()

			Do While paramEnum.MoveNext()
				p = DirectCast(paramEnum.Current, Parameter)
				' The identity column is left out of the column list because its value comes back
				' from SCOPE_IDENTITY instead.
				If p.Name <> _HistProcContabilProuau.Parameters.Num_hpcp.Name Then
					strSQL.Append("[")
					strSQL.Append(p.Name.Replace("@", ""))
					strSQL.Append("],")
					strSQLValues.Append("?,")
				End If
			Loop

		Finally
			' The enumerator is disposed only when it supports IDisposable, and the Finally makes
			' this happen even if a cast fails inside the loop.
			If TypeOf paramEnum Is IDisposable Then
				DirectCast(paramEnum, IDisposable).Dispose()
			End If
		End Try

		Dim paramIdentity As Parameter = New Parameter()
		' Marking the key as output binds it to the final "?" in the SELECT. Positional "?"
		' markers are matched in collection order, and CreateParameters appends Num_hpcp last,
		' which matches its last position in the text.
		cmd.Parameters(_HistProcContabilProuau.Parameters.Num_hpcp.Name).Direction = ParameterDirectionEnum.adParamOutput
        
			
		' Produces INSERT INTO [table] (cols) VALUES (?,?,?) followed by SELECT ? =
		' SCOPE_IDENTITY(), all in one command text.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New [Object]() {Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1), "?"})
				
		Return cmd

	End Function

	''' <summary>
	''' The update text is left to the base GetSQLUpdate, which receives the same four parameters as
	''' the insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim strSQL As New System.Text.StringBuilder
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' A delete needs only the key, so only Num_hpcp is appended.
		cmd.Parameters.Append(Parameters.Num_hpcp)

		' The command text starts with the declaration block built from the command's parameters,
		' and the DELETE with the base primary-key condition is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
			
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
			
        Return cmd
	End Function


	''' <summary>
	''' The order is significant: GetInsertCommand relies on Num_hpcp coming last so its output
	''' marker lines up with the final "?".
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.DataInicio_hpcp)
		cmd.Parameters.Append(Parameters.DataFim_hpcp)
		cmd.Parameters.Append(Parameters.UsrCad_hpcp)
		cmd.Parameters.Append(Parameters.Num_hpcp)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() as String()
        Dim key As String()
				
		' ReDim key(0) gives a one-element array: the table has a single-column key.
		ReDim key(0)
			
        key(0) = "Num_hpcp"


        Return key
	End Function


	Protected Overrides Function GetIdentityField() As String
		' This is the same column that GetInsertCommand leaves out and reads back as an output
		' value.
		Return "Num_hpcp"
	End Function

	''' <summary>
	''' Positions the cursor by counting from the first row. Index 0 or below stays on the first
	''' row. An index of RowCount or more moves RowCount - 1 steps, to the last row. With 5 rows,
	''' Index 2 makes two moves and lands on the third row.
	''' </summary>
	Public Overloads Sub Item( ByVal Index as Integer )
		Dim Counter as Integer
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The loop runs from 0 to RowCount - 2, which is RowCount - 1 moves. With zero rows,
			' any Index of 0 or more lands here and the loop body never runs, so only the rewind
			' happens.
			For Counter = 0 to MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' From 0 to Index - 1 gives exactly Index moves past the first row.
			For Counter = 0 to Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub
	
#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. JoinsProxy builds a new JoinClause on
    ''' every indexer read, so the _J caches last only as long as that wrapper. The conditions
    ''' themselves live in the JoinParameter's dictionary, and the tear-off looks them up there
    ''' first.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

#Region "JoinClause TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter


			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_hpcp() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					' Looking up by column name first means reads through different JoinClause
					' wrappers still reuse the condition already stored for this column.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_hpcp) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Num_hpcp)
					Else
						' A new condition defaults to an equality operand and carries this table's
						' name alongside the column and its parameter.
						joinCond = New JoinCondition(ColumnNames.Num_hpcp, Parameters.Num_hpcp, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuau")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DataInicio_hpcp() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_hpcp) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.DataInicio_hpcp)
					Else
						joinCond = New JoinCondition(ColumnNames.DataInicio_hpcp, Parameters.DataInicio_hpcp, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuau")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property DataFim_hpcp() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFim_hpcp) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.DataFim_hpcp)
					Else
						joinCond = New JoinCondition(ColumnNames.DataFim_hpcp, Parameters.DataFim_hpcp, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuau")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property UsrCad_hpcp() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_hpcp) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.UsrCad_hpcp)
					Else
						joinCond = New JoinCondition(ColumnNames.UsrCad_hpcp, Parameters.UsrCad_hpcp, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuau")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property


       		Private _clause as JoinParameter
		End Class
#End Region	

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The dictionary and the cached properties are cleared together; otherwise a cached
        ''' property would return a condition no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_hpcp_J = Nothing
            Me._DataInicio_hpcp_J = Nothing
            Me._DataFim_hpcp_J = Nothing
            Me._UsrCad_hpcp_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim Condition As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition under the same name is returned as is, so the Operand passed
            ' on a repeat call has no effect.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Condition = Me._joinparameter.JoinConditions(ColumnName)
            Else
                Condition = New JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)
                Me._joinparameter.AddJoinCondition(Condition)
            End If

            Return Condition
        End Function

               Public ReadOnly Property Num_hpcp() As JoinCondition
                   Get
                       If _Num_hpcp_J Is Nothing Then
                           _Num_hpcp_J = TearOff.Num_hpcp
                       End If
                       Return _Num_hpcp_J
                   End Get
               End Property

               Public ReadOnly Property DataInicio_hpcp() As JoinCondition
                   Get
                       If _DataInicio_hpcp_J Is Nothing Then
                           _DataInicio_hpcp_J = TearOff.DataInicio_hpcp
                       End If
                       Return _DataInicio_hpcp_J
                   End Get
               End Property

               Public ReadOnly Property DataFim_hpcp() As JoinCondition
                   Get
                       If _DataFim_hpcp_J Is Nothing Then
                           _DataFim_hpcp_J = TearOff.DataFim_hpcp
                       End If
                       Return _DataFim_hpcp_J
                   End Get
               End Property

               Public ReadOnly Property UsrCad_hpcp() As JoinCondition
                   Get
                       If _UsrCad_hpcp_J Is Nothing Then
                           _UsrCad_hpcp_J = TearOff.UsrCad_hpcp
                       End If
                       Return _UsrCad_hpcp_J
                   End Get
               End Property

               Private _Num_hpcp_J As JoinCondition = Nothing
               Private _DataInicio_hpcp_J As JoinCondition = Nothing
               Private _DataFim_hpcp_J As JoinCondition = Nothing
               Private _UsrCad_hpcp_J As JoinCondition = Nothing

			Private _joinparameter As JoinParameter
            Private _tearOff As TearOffJoinParameter
      Public ReadOnly Property TearOff As TearOffJoinParameter
          Get
              If _tearOff Is Nothing Then
                  _tearOff = new TearOffJoinParameter(_joinparameter)
              End If

              Return _tearOff
          End Get
      End Property 
	End Class

    ''' <summary>
    ''' The indexer returns Nothing for an alias not in the list, so callers must check before using
    ''' the result. A found alias is wrapped in a new JoinClause at each read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
    Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
        Get
            If MyBase.Contains(JoinedAlias) Then
                Return New JoinClause(MyBase.Join(JoinedAlias))
            Else
                Return Nothing
            End If
        End Get
    End Property
    End Class
#End Region

#Region "Joins"
    Private _joins As JoinsProxy = Nothing
    
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                ' The proxy is created and handed to Query.SetJoins only on the first read of
                ' Joins, and the same list is returned afterwards.
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region  

#Region "Metodos de Insert/Delete/Edit"
        ''' <summary>
        ''' The not-null check is the only validation run. A plain Throw rethrows the same exception
        ''' with its original stack.
        ''' </summary>
        Private Sub ValidaDados(ByVal objHistProcContabilProuauInfo As HistProcContabilProuauInfo)
            Try 

				ValidaDadosNotNull(objHistProcContabilProuauInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub ValidaDELETE(ByVal Num_hpcp As Int32)
		Try

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Gathers every missing required column before throwing, so one exception names them all.
        ''' When both are missing, the list is "DataInicio_hpcp,UsrCad_hpcp," with its trailing
        ''' comma.
        ''' </summary>
        Private Sub ValidaDadosNotNull(ByVal objHistProcContabilProuauInfo As HistProcContabilProuauInfo)

        Dim strColunas As String = ""
        	
			Try

			' The start date counts as missing when it equals the value converted from this
			' midnight text. DataFim_hpcp is not checked, so it may stay unset.
			If objHistProcContabilProuauInfo.DataInicio_hpcp = CDate("#12:00:00 AM#") Then
				strColunas = strColunas + "DataInicio_hpcp,"
			End If

			' Only Nothing counts as missing here; an empty string passes this check.
			If objHistProcContabilProuauInfo.UsrCad_hpcp Is Nothing Then
				strColunas = strColunas + "UsrCad_hpcp,"
			End If

            If strColunas <> "" Then
                Throw New ExceptionValoresInvalidos("", strColunas)    
            End If


            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Adiciona um registro Somente para fazer Update ou Delete
        ''' </summary>
        ''' <param name="objHistProcContabilProuauInfo">Retorna a Classe Info de HistProcContabilProuau </param>
        Public Overloads Sub AddNew(ByVal objHistProcContabilProuauInfo As HistProcContabilProuauInfo)

            ' Validation runs before any row is added or positioned, so invalid input leaves the
            ' current rows and cursor untouched.
            Try
                ValidaDados(objHistProcContabilProuauInfo)

				'Filtre os registros que satisfaça a Where
				'Se houver registro no filtro entao é UPDATE,
				'Se não houver é INSERT
				If Me.RowCount <> 0 Then
					' With rows loaded, the cursor is moved to the row whose key matches the info
					' object. A match is overwritten in place by the assignments below; a miss
					' ends at EOF and a new row is added. With no rows loaded, a new row is always
					' added.
					MyBase.FindByPrimaryKey(objHistProcContabilProuauInfo)
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
				else
					MyBase.AddNew()
				End If

				' Num_hpcp is never assigned here: a matched row keeps its own key, and a new row
				' leaves the key to the identity column.
				DataInicio_hpcp = objHistProcContabilProuauInfo.DataInicio_hpcp
				' A null end date on the info object is written as a null column rather than as
				' the default date value the Date property would hold.
				If objHistProcContabilProuauInfo.IsColumnNull(objHistProcContabilProuauInfo.ColumnNames().DataFim_hpcp) Then
					SetColumnNull(objHistProcContabilProuauInfo.ColumnNames().DataFim_hpcp)
				Else
					DataFim_hpcp = objHistProcContabilProuauInfo.DataFim_hpcp
				End If
				UsrCad_hpcp = objHistProcContabilProuauInfo.UsrCad_hpcp


            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Grava um Registro
        ''' </summary>
        ''' <param name="objHistProcContabilProuauInfo">Retorna a Classe Info de HistProcContabilProuau </param>
        Public Function Insert(ByVal objHistProcContabilProuauInfo As HistProcContabilProuauInfo) As Int32

            Try
                ValidaDados(objHistProcContabilProuauInfo)

                    ' The info object goes to the base Insert after validation, and its Num_hpcp
                    ' is what this method returns.
                    MyBase.Insert(objHistProcContabilProuauInfo)

						Return objHistProcContabilProuauInfo.Num_hpcp


            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Altera um registro
        ''' </summary>
        ''' <param name="objHistProcContabilProuauInfo">Retorna a Classe Info de HistProcContabilProuau </param>
        Public Sub Alter(ByVal objHistProcContabilProuauInfo As HistProcContabilProuauInfo)

            Try

                ' The same required-column rule as Insert applies before the base Alter runs.
                ValidaDados(objHistProcContabilProuauInfo)
                
                    MyBase.Alter(objHistProcContabilProuauInfo)

				
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Exclui um registro 
        ''' </summary>
        Public Sub Delete(ByVal Num_hpcp As Int32)
            Try
				ValidaDELETE(Num_hpcp)
				' Only the key is filled in; this overload relies on the info overload below,
				' which needs nothing but Num_hpcp.
				Dim objHistProcContabilProuauInfo As New HistProcContabilProuauInfo

				objHistProcContabilProuauInfo.Num_hpcp = Num_hpcp
				Me.Delete(objHistProcContabilProuauInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub

       ''' <summary>
       ''' Exclui um registro 
       ''' </summary>
       ''' <param name="objHistProcContabilProuauInfo">Retorna a Classe Info de HistProcContabilProuau </param>
        Public Sub Delete(ByVal objHistProcContabilProuauInfo As HistProcContabilProuauInfo)
            Dim objHistProcContabilProuau As New HistProcContabilProuau

            Try

                ValidaDELETE(objHistProcContabilProuauInfo.Num_hpcp)

			
				' The database delete runs first. The block below only brings the rows already
				' loaded in memory in line with it.
				MyBase.Delete(objHistProcContabilProuauInfo)
			
				'Filtre os registros que satisfaça a Where
				'Se houver registro no filtro então DELETE
				If Me.RowCount <> 0 Then
					' Saves the cursor and filter before FindByPrimaryKey moves them;
					' RestaurarPosicaoFiltro afterwards puts them back.
					MyBase.ArmazenarPosicaoEFiltro()
						Dim objHistProcContabilProuauInfoP as New HistProcContabilProuauInfo
						objHistProcContabilProuauInfoP.Num_hpcp = objHistProcContabilProuauInfo.Num_hpcp
                        MyBase.FindByPrimaryKey( objHistProcContabilProuauInfoP )


					' EOF after the search means the row was not loaded locally, so there is
					' nothing to remove from the view.
					If Not Me.DefaultView.EOF Then
					    Me.DefaultView.Delete()
						'faz o acceptchanges neste item
						Me.AcceptChanges()
					End If

					MyBase.RestaurarPosicaoFiltro()
				End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region
	
#Region "GetInfoData"
        ''' <summary>
        ''' Retorna um InfoClass do DADO da Entidade HistProcContabilProuau
        ''' </summary>
        ''' <returns>Retorna um objeto da Info Class de HistProcContabilProuau </returns>
        Public Function GetInfoData() As HistProcContabilProuauInfo

            Dim objHistProcContabilProuauInfo As HistProcContabilProuauInfo = New HistProcContabilProuauInfo()

            ' With no current row, an info object with default values is returned instead of an error.
            If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
                Return objHistProcContabilProuauInfo
            End If
			
            ' The key and required columns are copied as read from the current row.
            objHistProcContabilProuauInfo.Num_hpcp = Me.Num_hpcp
            objHistProcContabilProuauInfo.DataInicio_hpcp = Me.DataInicio_hpcp
			' A null end date is not copied, so the info object keeps its own default for
			' DataFim_hpcp.
			If Not MyBase.IsColumnNull("DataFim_hpcp") Then
				objHistProcContabilProuauInfo.DataFim_hpcp = Me.DataFim_hpcp
			End If
            objHistProcContabilProuauInfo.UsrCad_hpcp = Me.UsrCad_hpcp
			Return objHistProcContabilProuauInfo

        End Function	
#End Region	

#Region "ColumnNames COM"

	Private _columnNamesCOM As HistProcContabilProuauColumnNames

	''' <summary>
	''' One column-names object per entity, created on first call and returned afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As HistProcContabilProuauColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New HistProcContabilProuauColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	''' <summary>
	''' Repeats the ColumnNames constants as instance properties under ComClass, because the
	''' constants class is marked ComVisible(False).
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class HistProcContabilProuauColumnNames

        Public Sub New()
        End Sub

            Public ReadOnly Property Num_hpcp() As String 
                Get
                    Return ColumnNames.Num_hpcp
                End Get
            End Property

            Public ReadOnly Property DataInicio_hpcp() As String 
                Get
                    Return ColumnNames.DataInicio_hpcp
                End Get
            End Property

            Public ReadOnly Property DataFim_hpcp() As String 
                Get
                    Return ColumnNames.DataFim_hpcp
                End Get
            End Property

            Public ReadOnly Property UsrCad_hpcp() As String 
                Get
                    Return ColumnNames.UsrCad_hpcp
                End Get
            End Property

	End Class

#End Region  	

#Region "Propriedades do ADO"
	
		''' <summary>
		''' Holds one Field slot per column; each typed property passes its slot and column name to
		''' the base GetField when reading or writing the current row.
		''' </summary>
		Private Class MyFields
		
			Private _Num_hpcp As Field
			Public Property Num_hpcp() As Field
				Get
					Return Me._Num_hpcp 
				End Get
				Set(value As Field)
					Me._Num_hpcp  = value
				End Set
			End Property

			Private _DataInicio_hpcp As Field
			Public Property DataInicio_hpcp() As Field
				Get
					Return Me._DataInicio_hpcp 
				End Get
				Set(value As Field)
					Me._DataInicio_hpcp  = value
				End Set
			End Property

			Private _DataFim_hpcp As Field
			Public Property DataFim_hpcp() As Field
				Get
					Return Me._DataFim_hpcp 
				End Get
				Set(value As Field)
					Me._DataFim_hpcp  = value
				End Set
			End Property

			Private _UsrCad_hpcp As Field
			Public Property UsrCad_hpcp() As Field
				Get
					Return Me._UsrCad_hpcp 
				End Get
				Set(value As Field)
					Me._UsrCad_hpcp  = value
				End Set
			End Property

		End Class
	
		Private fields As New MyFields
#End Region

#Region "ColumnNames, Properties and Auxiliar Functions"	

	''' <summary>
	''' These names must equal the parameter names without "@", because GetInsertCommand turns each
	''' parameter name into its column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
	            Public Const Num_hpcp As String = "Num_hpcp"
	            Public Const DataInicio_hpcp As String = "DataInicio_hpcp"
	            Public Const DataFim_hpcp As String = "DataFim_hpcp"
	            Public Const UsrCad_hpcp As String = "UsrCad_hpcp"
	End Class

#Region "Propriedades strings" 


	    ''' <summary>
	    ''' The string properties map null and empty to each other: a null column reads as
	    ''' String.Empty, and assigning String.Empty writes null. Any other text is converted by the
	    ''' base helper and stored through the typed property.
	    ''' </summary>
	    Public Overridable Property s_Num_hpcp As String
	        Get
			   If MyBase.IsColumnNull(ColumnNames.Num_hpcp) Then
		           Return String.Empty
		       Else
	          		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_hpcp, ColumnNames.Num_hpcp))
		       End If
	        End Get
	        Set(ByVal Value As String)
		       if string.Empty = Value then
			      MyBase.SetColumnNull(ColumnNames.Num_hpcp)
		       Else
			      Num_hpcp = MyBase.SetIntegerAsString(Value)
		       End If
	        End Set
	    End Property

	    Public Overridable Property s_DataInicio_hpcp As String
	        Get
			   If MyBase.IsColumnNull(ColumnNames.DataInicio_hpcp) Then
		           Return String.Empty
		       Else
	          		Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_hpcp, ColumnNames.DataInicio_hpcp))
		       End If
	        End Get
	        Set(ByVal Value As String)
		       if string.Empty = Value then
			      MyBase.SetColumnNull(ColumnNames.DataInicio_hpcp)
		       Else
			      DataInicio_hpcp = MyBase.SetDateTimeAsString(Value)
		       End If
	        End Set
	    End Property

	    Public Overridable Property s_DataFim_hpcp As String
	        Get
			   If MyBase.IsColumnNull(ColumnNames.DataFim_hpcp) Then
		           Return String.Empty
		       Else
	          		Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_hpcp, ColumnNames.DataFim_hpcp))
		       End If
	        End Get
	        Set(ByVal Value As String)
		       if string.Empty = Value then
			      MyBase.SetColumnNull(ColumnNames.DataFim_hpcp)
		       Else
			      DataFim_hpcp = MyBase.SetDateTimeAsString(Value)
		       End If
	        End Set
	    End Property

	    Public Overridable Property s_UsrCad_hpcp As String
	        Get
			   If MyBase.IsColumnNull(ColumnNames.UsrCad_hpcp) Then
		           Return String.Empty
		       Else
	          		Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_hpcp, ColumnNames.UsrCad_hpcp))
		       End If
	        End Get
	        Set(ByVal Value As String)
		       ' For this text column, an empty string can never be stored through s_UsrCad_hpcp;
		       ' it becomes null.
		       if string.Empty = Value then
			      MyBase.SetColumnNull(ColumnNames.UsrCad_hpcp)
		       Else
			      UsrCad_hpcp = MyBase.SetStringAsString(Value)
		       End If
	        End Set
	    End Property

#End Region  

#Region "Propriedades" 


	    ''' <summary>
	    ''' Typed accessors read and write the current row through GetField. How a null column reads
	    ''' is left to the base GetInteger, GetDateTime and GetString.
	    ''' </summary>
	    Public Overridable Property Num_hpcp As Int32 
	        Get
	            Dim data_ As Int32
	            data_ = MyBase.GetInteger(MyBase.GetField(fields.Num_hpcp, ColumnNames.Num_hpcp))
	            Return data_
	        End Get
	        Set(ByVal Value As Int32)
	        	MyBase.SetInteger(MyBase.GetField(fields.Num_hpcp, ColumnNames.Num_hpcp), Value)
	        End Set
	    End Property

	    Public Overridable Property DataInicio_hpcp As DateTime 
	        Get
	            Dim data_ As DateTime
	            data_ = MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_hpcp, ColumnNames.DataInicio_hpcp))
	            Return data_
	        End Get
	        Set(ByVal Value As DateTime)
	        	MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_hpcp, ColumnNames.DataInicio_hpcp), Value)
	        End Set
	    End Property

	    Public Overridable Property DataFim_hpcp As DateTime 
	        Get
	            Dim data_ As DateTime
	            data_ = MyBase.GetDateTime(MyBase.GetField(fields.DataFim_hpcp, ColumnNames.DataFim_hpcp))
	            Return data_
	        End Get
	        Set(ByVal Value As DateTime)
	        	MyBase.SetDateTime(MyBase.GetField(fields.DataFim_hpcp, ColumnNames.DataFim_hpcp), Value)
	        End Set
	    End Property

	    Public Overridable Property UsrCad_hpcp As String 
	        Get
	            Dim data_ As String
	            data_ = MyBase.GetString(MyBase.GetField(fields.UsrCad_hpcp, ColumnNames.UsrCad_hpcp))
	            Return data_
	        End Get
	        Set(ByVal Value As String)
	        	MyBase.SetString(MyBase.GetField(fields.UsrCad_hpcp, ColumnNames.UsrCad_hpcp), Value)
	        End Set
	    End Property


#End Region
#End Region
	
#Region "Parameters"
	''' <summary>
	''' Every property read calls CriaADODBAParameter for its Parameter. The "@" prefix is stripped
	''' wherever these names are used as column names.
	''' </summary>
	<ComVisible(False)> _
    Public class Parameters
        
        Public Shared ReadOnly Property Num_hpcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_hpcp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_hpcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_hpcp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFim_hpcp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_hpcp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_hpcp() As Parameter
            Get
                ' The text column is declared as VarChar with size 8; the other parameters pass
                ' size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_hpcp", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region	

#End Region	

#Region " CLASSES AUXILIARES DE TRANSPORTE "

#End Region

End Class
