' Maps the SindProvDesc table, keyed by CodPes_SindAd and CodProvDesc_SindAd, onto a record-set
' entity built on SqlClientEntity. The constructor fixes QuerySource, and every generated
' statement and where-parameter registration uses it as the table name. The Where, Aggregate and
' Joins helpers are created lazily and push their parameters into the entity's Query. The
' Parameters and ColumnNames classes supply the parameter definitions and column names used by the
' command builders, the load methods and the typed and string properties. The Get...Command
' overrides supply the insert, update and delete statements, and their key parameters follow the
' order of GetPrimaryKeyFields.
#Region "Imports"
Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB

#End Region

Partial Public MustInherit Class _SindProvDesc
	Inherits SqlClientEntity

	''' <summary>
	''' Sets the table name for every instance; the where registration, load methods and command
	''' builders below all read QuerySource.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "SindProvDesc"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters for this entity. Each column property creates its WhereParameter
	''' once and caches it, so repeated reads return the same object and register it with the Query
	''' only once; TearOff bypasses that cache.
	''' </summary>
	<ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created on first use and kept for the life of the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "TearOff's"
		''' <summary>
		''' Every property read here creates a fresh WhereParameter with the Equal operand and adds
		''' it to the entity's Query under QuerySource, so reading the same property twice adds two
		''' filters on that column, which is how one column gets several conditions.
		''' </summary>
		<ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
        
            Public ReadOnly Property CodPes_SindAd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_SindAd, Parameters.CodPes_SindAd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_SindAd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_SindAd, Parameters.CodProvDesc_SindAd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPrDesAcum_SindAd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPrDesAcum_SindAd, Parameters.CodPrDesAcum_SindAd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTempo_SindAd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTempo_SindAd, Parameters.PorcTempo_SindAd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

		
            ''' <summary>
            ''' Back-reference used to reach the owning entity's Query and QuerySource.
            ''' </summary>
            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' Cached wrapper over TearOff.CodPes_SindAd: the first read registers the filter, and
        ''' later reads return that same object, so its value or operand can be set without adding
        ''' another filter. The three properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property CodPes_SindAd() As WhereParameter 
            Get
                If _CodPes_SindAd_W Is Nothing Then
                    _CodPes_SindAd_W = TearOff.CodPes_SindAd
                End If
                Return _CodPes_SindAd_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_SindAd() As WhereParameter 
            Get
                If _CodProvDesc_SindAd_W Is Nothing Then
                    _CodProvDesc_SindAd_W = TearOff.CodProvDesc_SindAd
                End If
                Return _CodProvDesc_SindAd_W
            End Get
        End Property

        Public ReadOnly Property CodPrDesAcum_SindAd() As WhereParameter 
            Get
                If _CodPrDesAcum_SindAd_W Is Nothing Then
                    _CodPrDesAcum_SindAd_W = TearOff.CodPrDesAcum_SindAd
                End If
                Return _CodPrDesAcum_SindAd_W
            End Get
        End Property

        Public ReadOnly Property PorcTempo_SindAd() As WhereParameter 
            Get
                If _PorcTempo_SindAd_W Is Nothing Then
                    _PorcTempo_SindAd_W = TearOff.PorcTempo_SindAd
                End If
                Return _PorcTempo_SindAd_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column cache slots; Nothing means the filter has not been registered since the
        ''' clause was created or since the last WhereClauseReset.
        ''' </summary>
        Private _CodPes_SindAd_W As WhereParameter = Nothing
        Private _CodProvDesc_SindAd_W As WhereParameter = Nothing
        Private _CodPrDesAcum_SindAd_W As WhereParameter = Nothing
        Private _PorcTempo_SindAd_W As WhereParameter = Nothing


		''' <summary>
		''' Clears the cached slots and flushes all where parameters from the Query, including ones
		''' added through TearOff, so the next column read registers a fresh filter. Doing only one
		''' half would leave cached objects that are no longer in the query, or query filters that
		''' the cache cannot reach.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodPes_SindAd_W = Nothing
		_CodProvDesc_SindAd_W = Nothing
		_CodPrDesAcum_SindAd_W = Nothing
		_PorcTempo_SindAd_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
        ''' <summary>
        ''' Owning entity; its Query receives every registered parameter.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' One WhereClause per entity, built on first access and reused afterwards.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = new WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregates: the cached column properties add one AggregateParameter
	''' per column, and TearOff adds a new one on every read. Unlike where parameters, these are
	''' added without the QuerySource.
	''' </summary>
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
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        	Public ReadOnly Property CodPes_SindAd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_SindAd, Parameters.CodPes_SindAd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodProvDesc_SindAd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_SindAd, Parameters.CodProvDesc_SindAd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodPrDesAcum_SindAd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPrDesAcum_SindAd, Parameters.CodPrDesAcum_SindAd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PorcTempo_SindAd() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTempo_SindAd, Parameters.PorcTempo_SindAd)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


			Private _clause as AggregateClause
        End Class
		#End Region	

		Public ReadOnly Property CodPes_SindAd() As AggregateParameter 
			Get
				If _CodPes_SindAd_W Is Nothing Then
					_CodPes_SindAd_W = TearOff.CodPes_SindAd
				End If
				Return _CodPes_SindAd_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_SindAd() As AggregateParameter 
			Get
				If _CodProvDesc_SindAd_W Is Nothing Then
					_CodProvDesc_SindAd_W = TearOff.CodProvDesc_SindAd
				End If
				Return _CodProvDesc_SindAd_W
			End Get
		End Property

		Public ReadOnly Property CodPrDesAcum_SindAd() As AggregateParameter 
			Get
				If _CodPrDesAcum_SindAd_W Is Nothing Then
					_CodPrDesAcum_SindAd_W = TearOff.CodPrDesAcum_SindAd
				End If
				Return _CodPrDesAcum_SindAd_W
			End Get
		End Property

		Public ReadOnly Property PorcTempo_SindAd() As AggregateParameter 
			Get
				If _PorcTempo_SindAd_W Is Nothing Then
					_PorcTempo_SindAd_W = TearOff.PorcTempo_SindAd
				End If
				Return _PorcTempo_SindAd_W
			End Get
		End Property

		Private _CodPes_SindAd_W As AggregateParameter = Nothing
		Private _CodProvDesc_SindAd_W As AggregateParameter = Nothing
		Private _CodPrDesAcum_SindAd_W As AggregateParameter = Nothing
		Private _PorcTempo_SindAd_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cache and flushes every aggregate parameter from the Query, keeping both in
		''' step as WhereClauseReset does.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodPes_SindAd_W = Nothing
		_CodProvDesc_SindAd_W = Nothing
		_CodPrDesAcum_SindAd_W = Nothing
		_PorcTempo_SindAd_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

    ''' <summary>
    ''' Lazily created and reused, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = new AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter, the joined-table entry held by JoinsProxy, and edits its
	''' JoinConditions dictionary and its result columns.
	''' </summary>
	<ComVisible(False)> _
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

		''' <summary>
		''' Adds a column from the joined table to the result set; ClearResultColumn removes all
		''' such columns at once.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the condition dictionary and the cached slots together, so the cached properties
		''' never hand back conditions that are gone from the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodPes_SindAd_J = Nothing
			Me._CodProvDesc_SindAd_J = Nothing
			Me._CodPrDesAcum_SindAd_J = Nothing
			Me._PorcTempo_SindAd_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates the join condition for ColumnParameter, keyed by its column name, so
		''' repeated calls with the same column and source share one condition. Operand applies only
		''' when the condition is created; a later call with another operand gets the existing
		''' condition unchanged.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String

			' With no source clause the key is the bare name, so @CodPes_SindAd gives
			' CodPes_SindAd. With a source clause aliased S the key is [S].[CodPes_SindAd], so the
			' same column taken from two joined tables yields two distinct conditions.
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = Me._joinparameter.JoinConditions(columnName)
			Else
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Same find-or-create logic as AddJoinCondition, keyed by the plain column name and
		''' passing SindProvDesc as the last JoinCondition argument. Its keys therefore match those
		''' of AddJoinCondition calls made without a source clause, and the two share dictionary
		''' entries.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodPes_SindAd() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_SindAd) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodPes_SindAd)
					Else
						condition = New JoinCondition(ColumnNames.CodPes_SindAd, Parameters.CodPes_SindAd, "", WhereParameter.Operand.Equal, False, Nothing, "SindProvDesc")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_SindAd() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodProvDesc_SindAd) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodProvDesc_SindAd)
					Else
						condition = New JoinCondition(ColumnNames.CodProvDesc_SindAd, Parameters.CodProvDesc_SindAd, "", WhereParameter.Operand.Equal, False, Nothing, "SindProvDesc")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodPrDesAcum_SindAd() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPrDesAcum_SindAd) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodPrDesAcum_SindAd)
					Else
						condition = New JoinCondition(ColumnNames.CodPrDesAcum_SindAd, Parameters.CodPrDesAcum_SindAd, "", WhereParameter.Operand.Equal, False, Nothing, "SindProvDesc")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property PorcTempo_SindAd() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcTempo_SindAd) Then
						condition = Me._clause.JoinConditions(ColumnNames.PorcTempo_SindAd)
					Else
						condition = New JoinCondition(ColumnNames.PorcTempo_SindAd, Parameters.PorcTempo_SindAd, "", WhereParameter.Operand.Equal, False, Nothing, "SindProvDesc")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Caches the TearOff result per clause instance. JoinsProxy builds a new JoinClause on
		''' each lookup, so this cache lasts only while the caller holds that instance, but the
		''' dictionary still prevents duplicate conditions.
		''' </summary>
		Public ReadOnly Property CodPes_SindAd() As JoinCondition
			Get
				If _CodPes_SindAd_J Is Nothing Then
					_CodPes_SindAd_J = TearOff.CodPes_SindAd
				End If
				Return _CodPes_SindAd_J
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_SindAd() As JoinCondition
			Get
				If _CodProvDesc_SindAd_J Is Nothing Then
					_CodProvDesc_SindAd_J = TearOff.CodProvDesc_SindAd
				End If
				Return _CodProvDesc_SindAd_J
			End Get
		End Property

		Public ReadOnly Property CodPrDesAcum_SindAd() As JoinCondition
			Get
				If _CodPrDesAcum_SindAd_J Is Nothing Then
					_CodPrDesAcum_SindAd_J = TearOff.CodPrDesAcum_SindAd
				End If
				Return _CodPrDesAcum_SindAd_J
			End Get
		End Property

		Public ReadOnly Property PorcTempo_SindAd() As JoinCondition
			Get
				If _PorcTempo_SindAd_J Is Nothing Then
					_PorcTempo_SindAd_J = TearOff.PorcTempo_SindAd
				End If
				Return _PorcTempo_SindAd_J
			End Get
		End Property

		Private _CodPes_SindAd_J As JoinCondition = Nothing
		Private _CodProvDesc_SindAd_J As JoinCondition = Nothing
		Private _CodPrDesAcum_SindAd_J As JoinCondition = Nothing
		Private _PorcTempo_SindAd_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Join list registered with the Query through the Joins property; lookups by alias return a
	''' JoinClause wrapper instead of the raw JoinParameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check the result; each successful
		''' lookup builds a new JoinClause over the same JoinParameter.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class
#End Region

    ''' <summary>
    ''' Builds a positional INSERT for all four columns: INSERT INTO [SindProvDesc]
    ''' ([CodPes_SindAd],[CodProvDesc_SindAd],[CodPrDesAcum_SindAd],[PorcTempo_SindAd]) VALUES
    ''' (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = new Command()
		Dim cmdFieldsName as StringBuilder = new StringBuilder()
		Dim cmdFieldsInsertParameters as StringBuilder = new StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The column list and the placeholders come from the same loop, so the nth ? binds the nth
		' appended parameter; each column name is the parameter name with the @ removed.
		For Each parameter As Parameter In cmd.Parameters
			cmdFieldsName.Append("[") 
			cmdFieldsName.Append( parameter.Name.Replace("@" , ""))
			cmdFieldsName.Append("]," )
			cmdFieldsInsertParameters.Append( "?," )
		Next
	
		' ToString(0, Length - 1) drops the trailing comma left by the loop.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",Me.QuerySource,cmdFieldsName.ToString(0,cmdFieldsName.Length -1),cmdFieldsInsertParameters.ToString(0,cmdFieldsInsertParameters.Length -1))
		Return cmd
	End Function

    ''' <summary>
    ''' Appends the same four parameters as the insert, and GetSQLUpdate builds the statement text
    ''' from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = new Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the two key parameters. The command text starts with the parameter declarations
    ''' produced from cmd, followed by the DELETE filtered by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
		
		Dim cmdFieldsName as StringBuilder = new StringBuilder()

		Dim cmd as Command = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.CodPes_SindAd)
		cmd.Parameters.Append(Parameters.CodProvDesc_SindAd)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)	

        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd		
	End Function
	
    ''' <summary>
    ''' Shared by insert and update; the append order fixes the column and placeholder order of the
    ''' insert.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as Command)

		cmd.Parameters.Append(Parameters.CodPes_SindAd)
		cmd.Parameters.Append(Parameters.CodProvDesc_SindAd)
		cmd.Parameters.Append(Parameters.CodPrDesAcum_SindAd)
		cmd.Parameters.Append(Parameters.PorcTempo_SindAd)
	End Sub	

	''' <summary>
	''' Key columns CodPes_SindAd then CodProvDesc_SindAd, the same pair that LoadByPrimaryKey and
	''' the delete command bind, in the same order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return new String() { "CodPes_SindAd","CodProvDesc_SindAd" }
	End Function

	''' <summary>
	''' Moves the cursor to zero-based row Index. For Index 2 it rewinds and steps twice, landing on
	''' the third row. Zero or a negative Index just rewinds to the first row. An Index at or beyond
	''' RowCount steps RowCount - 1 times and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' Example: with RowCount 5 and Index 9 the loop runs i = 0 to 3, four moves from the first
		' row, ending on the fifth. With RowCount 0 and Index 0 this branch is taken, but the loop
		' runs zero times.
		If Index >= Me.RowCount THEN
			Me.Rewind
			For i As Integer = 0 to Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index > 0 THEN
			Me.Rewind
			' An upper bound of Index - 1 gives exactly Index moves from the first row.
			For i As Integer = 0 to Index - 1
				Me.MoveNext()
			Next
		Else
			Me.Rewind

		End If

	End Sub

    ''' <summary>
    ''' Created on first read and passed to Query.SetJoins once, so every later read returns the
    ''' list the Query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)				
            End If

            Return Me._joins
        End Get
    End Property
	
    ''' <summary>
    ''' Only forwards to the base, leaving row creation to SqlClientEntity.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
	
    ''' <summary>
    ''' Loads every row with no parameters and returns the Boolean result of LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Binds both key values in a ListDictionary keyed by the Parameter objects, prefixes the
    ''' declarations built from it, then appends the SELECT and the primary-key filter; the result
    ''' is the Boolean from LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(CodPes_SindAd As Integer , CodProvDesc_SindAd As Int16) As Boolean
        Dim parms As ListDictionary = new ListDictionary()
        
        Dim cmdWhere As String = ""
		parms.Add(Parameters.CodPes_SindAd,CodPes_SindAd)
		parms.Add(Parameters.CodProvDesc_SindAd,CodProvDesc_SindAd)
		Dim cmdParameters as String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		
		cmdParameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " 
		
		cmdWhere = Me.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(cmdParameters + cmdWhere, parms, CommandTypeEnum.adCmdText)
        
    End Function	
    
    ''' <summary>
    ''' Returns a cached wrapper whose properties return the ColumnNames constants, so COM clients
    ''' can read column names that ComVisible(False) hides on ColumnNames itself.
    ''' </summary>
    Public Function ColumnNamesCOM() As SindProvDescColumnNames 
		If _reflectColumnNames Is Nothing Then
	        _reflectColumnNames = new SindProvDescColumnNames()
		End If
		Return _reflectColumnNames
    End Function
    ''' <summary>
    ''' Nothing until ColumnNamesCOM first runs.
    ''' </summary>
    Private _reflectColumnNames as SindProvDescColumnNames

#Region "Parameters"
	''' <summary>
	''' Each property calls the factory on every read instead of storing a Parameter. The name after
	''' the @ must equal the column name, because the insert builder and AddJoinCondition derive
	''' column names by removing the @.
	''' </summary>
	<ComVisible(false)> _
    Public Class Parameters		
	
		Public Shared ReadOnly Property CodPes_SindAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_SindAd",SqlDbType.Int, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDesc_SindAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_SindAd",SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property CodPrDesAcum_SindAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPrDesAcum_SindAd",SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property PorcTempo_SindAd() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcTempo_SindAd",DataTypeEnum.adDouble, 18 , 6 )
			End Get
		End Property

	End Class
#End Region	
	
#Region "ColumnNames"
	''' <summary>
	''' Column names as constants, used by the where, aggregate and join builders and by the
	''' property accessors.
	''' </summary>
	<ComVisible(false)> _
	Public Class ColumnNames
        
        Public Const CodPes_SindAd As String = "CodPes_SindAd"
        Public Const CodProvDesc_SindAd As String = "CodProvDesc_SindAd"
        Public Const CodPrDesAcum_SindAd As String = "CodPrDesAcum_SindAd"
        Public Const PorcTempo_SindAd As String = "PorcTempo_SindAd"

	End Class	
#End Region	

#Region "Properties" 
		''' <summary>
		''' The typed accessors read and write the current row through GetField, passing the
		''' column's MyFields slot together with its name. Null handling is left to GetInteger and
		''' the other base getters; the s_ properties check IsColumnNull first.
		''' </summary>
		Public overridable Property CodPes_SindAd As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_SindAd,"CodPes_SindAd"))
			End Get
			Set(value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.CodPes_SindAd,"CodPes_SindAd"),value)
			End Set
		End Property

		Public overridable Property CodProvDesc_SindAd As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_SindAd,"CodProvDesc_SindAd"))
			End Get
			Set(value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_SindAd,"CodProvDesc_SindAd"),value)
			End Set
		End Property

		Public overridable Property CodPrDesAcum_SindAd As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.CodPrDesAcum_SindAd,"CodPrDesAcum_SindAd"))
			End Get
			Set(value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.CodPrDesAcum_SindAd,"CodPrDesAcum_SindAd"),value)
			End Set
		End Property

		Public overridable Property PorcTempo_SindAd As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcTempo_SindAd,"PorcTempo_SindAd"))
			End Get
			Set(value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcTempo_SindAd,"PorcTempo_SindAd"),value)
			End Set
		End Property

	''' <summary>
	''' String view of the column: a null column reads as String.Empty and an empty string writes
	''' null, so a null survives a round trip. Because VB's = treats Nothing as equal to
	''' String.Empty, assigning Nothing also nulls the column. Other text is parsed by
	''' SetIntegerAsString and stored through the typed property.
	''' </summary>
	Public Overridable Property s_CodPes_SindAd as string 
		Get
			If MyBase.IsColumnNull("CodPes_SindAd") Then
				Return String.Empty
			Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_SindAd,"CodPes_SindAd"))
			End If
		End Get
		Set (ByVal value As string )
			If String.Empty = Value Then
				Me.SetColumnNull("CodPes_SindAd")
			Else
				Me.CodPes_SindAd=MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null and parsing rules as s_CodPes_SindAd, using the Short converters.
	''' </summary>
	Public Overridable Property s_CodProvDesc_SindAd as string 
		Get
			If MyBase.IsColumnNull("CodProvDesc_SindAd") Then
				Return String.Empty
			Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_SindAd,"CodProvDesc_SindAd"))
			End If
		End Get
		Set (ByVal value As string )
			If String.Empty = Value Then
				Me.SetColumnNull("CodProvDesc_SindAd")
			Else
				Me.CodProvDesc_SindAd=MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern again; this nullable column holds null when GetInfoData or AddNew finds no
	''' value for it.
	''' </summary>
	Public Overridable Property s_CodPrDesAcum_SindAd as string 
		Get
			If MyBase.IsColumnNull("CodPrDesAcum_SindAd") Then
				Return String.Empty
			Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.CodPrDesAcum_SindAd,"CodPrDesAcum_SindAd"))
			End If
		End Get
		Set (ByVal value As string )
			If String.Empty = Value Then
				Me.SetColumnNull("CodPrDesAcum_SindAd")
			Else
				Me.CodPrDesAcum_SindAd=MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null and parsing rules, using the Double converters.
	''' </summary>
	Public Overridable Property s_PorcTempo_SindAd as string 
		Get
			If MyBase.IsColumnNull("PorcTempo_SindAd") Then
				Return String.Empty
			Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcTempo_SindAd,"PorcTempo_SindAd"))
			End If
		End Get
		Set (ByVal value As string )
			If String.Empty = Value Then
				Me.SetColumnNull("PorcTempo_SindAd")
			Else
				Me.PorcTempo_SindAd=MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


		''' <summary>
		''' One Field slot per column, passed to GetField by every typed and string accessor.
		''' </summary>
		Private Class MyFields 
        
        		Public Property CodPes_SindAd As Field 

        		Public Property CodProvDesc_SindAd As Field 

        		Public Property CodPrDesAcum_SindAd As Field 

        		Public Property PorcTempo_SindAd As Field 

		End Class		

#End Region	

	''' <summary>
	''' Backing field for Joins; stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Each entity owns its own MyFields instance, so the Field slots are never shared between
	''' entities.
	''' </summary>
	Private fields as New MyFields()
End Class
