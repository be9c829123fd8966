' Maps the AmbInsApoFunc table, whose rows are keyed by four numeric columns, onto a
' DAL.SqlClientEntity. Typed and string properties read and write the current row. The overridden
' command builders give the base class INSERT, UPDATE and DELETE text built from the same four
' ADODB parameters. Where, Aggregate and Joins expose lazily created helpers that register filter,
' aggregate and join parameters on the entity's Query the first time a column property is read.
' The Info-based members copy key values between an AmbInsApoFuncInfo and the entity, and the
' constructor sets QuerySource, which every SQL text built here uses as the table name.
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


Public MustInherit Class _AmbInsApoFunc
	Inherits DAL.SqlClientEntity

	#Region "Where Clause"
	<ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use and kept for the life of this clause, so every cached column
		''' property shares one TearOffWhereParameter bound to this clause.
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
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumAmbTrF_AmbIAF() As DAL.WhereParameter
				Get
					' Pairs the column name with a new ADODB parameter from Parameters and fixes
					' the operand to Equal. Any other operand would have to be set on the returned
					' object.
					Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.NumAmbTrF_AmbIAF, Parameters.NumAmbTrF_AmbIAF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' Registers the condition under the entity's QuerySource before returning it,
					' so the filter is active even if the caller never keeps the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_AmbIAF() As DAL.WhereParameter
				Get
					Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.NumCapRH_AmbIAF, Parameters.NumCapRH_AmbIAF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumExpRFun_AmbIAF() As DAL.WhereParameter
				Get
					Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.NumExpRFun_AmbIAF, Parameters.NumExpRFun_AmbIAF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumInsApFunc_AmbIAF() As DAL.WhereParameter
				Get
					Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.NumInsApFunc_AmbIAF, Parameters.NumInsApFunc_AmbIAF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property NumAmbTrF_AmbIAF() As DAL.WhereParameter 
			Get
				' Goes through TearOff only while the cache is empty, so at most one condition per
				' column is added until WhereClauseReset clears the cache.
				If _NumAmbTrF_AmbIAF_W Is Nothing Then
					_NumAmbTrF_AmbIAF_W = TearOff.NumAmbTrF_AmbIAF
				End If
				Return _NumAmbTrF_AmbIAF_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_AmbIAF() As DAL.WhereParameter 
			Get
				If _NumCapRH_AmbIAF_W Is Nothing Then
					_NumCapRH_AmbIAF_W = TearOff.NumCapRH_AmbIAF
				End If
				Return _NumCapRH_AmbIAF_W
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_AmbIAF() As DAL.WhereParameter 
			Get
				If _NumExpRFun_AmbIAF_W Is Nothing Then
					_NumExpRFun_AmbIAF_W = TearOff.NumExpRFun_AmbIAF
				End If
				Return _NumExpRFun_AmbIAF_W
			End Get
		End Property

		Public ReadOnly Property NumInsApFunc_AmbIAF() As DAL.WhereParameter 
			Get
				If _NumInsApFunc_AmbIAF_W Is Nothing Then
					_NumInsApFunc_AmbIAF_W = TearOff.NumInsApFunc_AmbIAF
				End If
				Return _NumInsApFunc_AmbIAF_W
			End Get
		End Property

        Private _NumAmbTrF_AmbIAF_W As DAL.WhereParameter = Nothing
		Private _NumCapRH_AmbIAF_W As DAL.WhereParameter = Nothing
		Private _NumExpRFun_AmbIAF_W As DAL.WhereParameter = Nothing
		Private _NumInsApFunc_AmbIAF_W As DAL.WhereParameter = Nothing


        ''' <summary>
        ''' Clears both sides of the filter state together: the four cached parameters and the
        ''' Query's list. Clearing only the cache would leave old conditions in the Query. Clearing
        ''' only the Query would leave the properties returning parameters that are no longer
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()

			_NumAmbTrF_AmbIAF_W = Nothing
				_NumCapRH_AmbIAF_W = Nothing
				_NumExpRFun_AmbIAF_W = Nothing
				_NumInsApFunc_AmbIAF_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
	
		Private _entity As DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' Created once per entity and passed Me, so its parameters always land on this entity's Query.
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

	''' <summary>
	''' Produces positional SQL. The column list and the "?" markers come from the same loop over
	''' cmd.Parameters, so the Nth column always lines up with the Nth parameter value.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass
		Dim sqlDeclare As StringBuilder = new StringBuilder()
		Dim sqlParameters As StringBuilder = new StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

     	CreateParameters(cmd)

		Dim p as Parameter
		For Each p In cmd.Parameters			
			sqlDeclare.Append("[")
			' The column name is the parameter name with any "@" removed. For "@NumCapRH_AmbIAF"
			' this appends "[NumCapRH_AmbIAF],".
			sqlDeclare.Append(p.Name.Replace("@",""))
			sqlDeclare.Append("],")
			sqlParameters.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. The list is never empty because
		' CreateParameters always appends four parameters. The result is INSERT INTO
		' [AmbInsApoFunc] with four bracketed columns followed by VALUES (?,?,?,?).
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, sqlDeclare.ToString(0,sqlDeclare.Length - 1), sqlParameters.ToString(0,sqlParameters.Length - 1))


		Return cmd		
	End Function
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The UPDATE text is derived from the same four parameters that CreateParameters appends,
		' so a column added there reaches both INSERT and UPDATE.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd	
	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlDeclare As StringBuilder = new StringBuilder()
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' These four appends follow the same order as CreateParameters and GetPrimaryKeyFields.
		' The command text is built from this parameter collection, so the orders must stay
		' aligned.
		cmd.Parameters.Append(Parameters.NumAmbTrF_AmbIAF)
		cmd.Parameters.Append(Parameters.NumCapRH_AmbIAF)
		cmd.Parameters.Append(Parameters.NumExpRFun_AmbIAF)
		cmd.Parameters.Append(Parameters.NumInsApFunc_AmbIAF)

        ' The parameter declaration text comes first, and the DELETE statement is appended to it
        ' below.
        cmd.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros( cmd )

		cmd.CommandText &= "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()
        
		Return cmd
    End Function

    ''' <summary>
    ''' The single place that fixes which parameters the INSERT and UPDATE commands carry, and in
    ''' what order.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumAmbTrF_AmbIAF)
        cmd.Parameters.Append(Parameters.NumCapRH_AmbIAF)
        cmd.Parameters.Append(Parameters.NumExpRFun_AmbIAF)
        cmd.Parameters.Append(Parameters.NumInsApFunc_AmbIAF)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' In VB the bound 3 is the last index, so this array has four slots, one for each key
        ' column.
        Dim arr(3) As String
		
		arr(0) = ColumnNames.NumAmbTrF_AmbIAF
		arr(1) = ColumnNames.NumCapRH_AmbIAF
		arr(2) = ColumnNames.NumExpRFun_AmbIAF
		arr(3) = ColumnNames.NumInsApFunc_AmbIAF

		Return arr		
	End Function	

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. An Index at or beyond RowCount steps
	''' to the last row. Zero or a negative Index leaves the cursor on the first row. Each call
	''' costs up to RowCount moves.
	''' </summary>
	Public sub Item( ByVal Index as integer )
		' Catches Index values at or past RowCount. The loop runs from 0 to RowCount - 2, which is
		' RowCount - 1 moves and ends on the last row. With RowCount 5 that is four MoveNext
		' calls.
		If Not (Index < Me.RowCount) Then
			Me.Rewind
			For i as Integer = 0 to Me.RowCount - 2
				Me.MoveNext
			Next
		Elseif Index > 0 Then
			Me.Rewind
			For i as integer = 0 to Index - 1
				Me.MoveNext
			Next
		Else
			Me.Rewind
		End If			
	End sub

	<ComVisible(False)> _
	Public class JoinClause
        Public Sub New(ByVal JParameter As DAL.JoinParameter)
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

		#Region "TearOff's"
		<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumAmbTrF_AmbIAF() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("NumAmbTrF_AmbIAF") Then
						where = _clause.JoinConditions("NumAmbTrF_AmbIAF")
					Else 
						' The dictionary key is the bare column name and the table is fixed to
						' "AmbInsApoFunc". Because of that key, AddJoinCondition with no
						' FromJoinClause finds and reuses this same condition.
						where = new DAL.JoinCondition("NumAmbTrF_AmbIAF",Parameters.NumAmbTrF_AmbIAF,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, nothing, "AmbInsApoFunc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_AmbIAF() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCapRH_AmbIAF") Then
						where = _clause.JoinConditions("NumCapRH_AmbIAF")
					Else 
						where = new DAL.JoinCondition("NumCapRH_AmbIAF",Parameters.NumCapRH_AmbIAF,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, nothing, "AmbInsApoFunc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumExpRFun_AmbIAF() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("NumExpRFun_AmbIAF") Then
						where = _clause.JoinConditions("NumExpRFun_AmbIAF")
					Else 
						where = new DAL.JoinCondition("NumExpRFun_AmbIAF",Parameters.NumExpRFun_AmbIAF,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, nothing, "AmbInsApoFunc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumInsApFunc_AmbIAF() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("NumInsApFunc_AmbIAF") Then
						where = _clause.JoinConditions("NumInsApFunc_AmbIAF")
					Else 
						where = new DAL.JoinCondition("NumInsApFunc_AmbIAF",Parameters.NumInsApFunc_AmbIAF,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, nothing, "AmbInsApoFunc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as DAL.JoinParameter
		End Class
		#End Region	

		Public ReadOnly Property NumAmbTrF_AmbIAF() As DAL.JoinCondition 
			Get
				' Caches per JoinClause instance. JoinsProxy returns a new JoinClause on every
				' indexer read, so this cache does not outlive that instance, while the stored
				' condition does.
				If _NumAmbTrF_AmbIAF_J Is Nothing Then
					_NumAmbTrF_AmbIAF_J = TearOff.NumAmbTrF_AmbIAF
				End If
				Return _NumAmbTrF_AmbIAF_J
			End Get
		End Property

		Public ReadOnly Property NumCapRH_AmbIAF() As DAL.JoinCondition 
			Get
				If _NumCapRH_AmbIAF_J Is Nothing Then
					_NumCapRH_AmbIAF_J = TearOff.NumCapRH_AmbIAF
				End If
				Return _NumCapRH_AmbIAF_J
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_AmbIAF() As DAL.JoinCondition 
			Get
				If _NumExpRFun_AmbIAF_J Is Nothing Then
					_NumExpRFun_AmbIAF_J = TearOff.NumExpRFun_AmbIAF
				End If
				Return _NumExpRFun_AmbIAF_J
			End Get
		End Property

		Public ReadOnly Property NumInsApFunc_AmbIAF() As DAL.JoinCondition 
			Get
				If _NumInsApFunc_AmbIAF_J Is Nothing Then
					_NumInsApFunc_AmbIAF_J = TearOff.NumInsApFunc_AmbIAF
				End If
				Return _NumInsApFunc_AmbIAF_J
			End Get
		End Property

		Public Sub AddResultColumn( ColumnName As String )
            _joinparameter.AddResultColumnFromJoinedTable( ColumnName )
        End Sub
		
		Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
		''' <summary>
		''' Empties the shared dictionary and the four cached fields together. Otherwise the
		''' properties would return conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumAmbTrF_AmbIAF_J = Nothing
            _NumCapRH_AmbIAF_J = Nothing
            _NumExpRFun_AmbIAF_J = Nothing
            _NumInsApFunc_AmbIAF_J = Nothing
        End Sub
		
        ''' <summary>
        ''' Looks up or adds a join condition for any parameter, keyed by column name alone or
        ''' qualified by another join's alias.
        ''' </summary>
        Public Function AddJoinCondition( FromJoinClause As JoinClause , ColumnParameter as UAUADODB.Parameter , Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal ) As DAL.JoinCondition
            Dim ji As DAL.JoinCondition
			Dim JoinConditionIdx as string
			IF FromJoinClause Is Nothing Then
				JoinConditionIdx = ColumnParameter.Name.Replace("@", "")
			ELSE
				' With a FromJoinClause whose alias is "F" and the parameter "@NumCapRH_AmbIAF",
				' the key becomes "[F].[NumCapRH_AmbIAF]". That keeps the same column joined from
				' different aliases apart.
				JoinConditionIdx = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			END IF
            ' When the key already exists, the stored condition is returned unchanged. The Operand
            ' passed in this call is then ignored, and the operand from the first call stays in
            ' effect.
            If _joinparameter.JoinConditions.ContainsKey(JoinConditionIdx) Then
                ji = _joinparameter.JoinConditions(JoinConditionIdx)
            Else
                ji = new DAL.JoinCondition(JoinConditionIdx, ColumnParameter, "", Operand)
                _joinparameter.AddJoinCondition(ji)
            End If
            Return ji
        End Function
		
		private _joinparameter As DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

		Private _NumAmbTrF_AmbIAF_J As DAL.JoinCondition = Nothing
		Private _NumCapRH_AmbIAF_J As DAL.JoinCondition = Nothing
		Private _NumExpRFun_AmbIAF_J As DAL.JoinCondition = Nothing
		Private _NumInsApFunc_AmbIAF_J As DAL.JoinCondition = Nothing

	End Class

	<ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Returns Nothing for an alias that is not present, so callers must check before using the
		''' result. Every successful read builds a new JoinClause over the stored JoinParameter.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End if
                
                Return Nothing
            End Get
        End Property
    End Class
	
	Public ReadOnly Property Joins As JoinsProxy
		Get
            ' On first access the proxy is both created and handed to Query.SetJoins. Joins added
            ' through it reach the query only because of that one registration.
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
	End property
	
	Private _joins As JoinsProxy = Nothing
    #Region "Aggregate Clause"
	<ComVisible(False)> _
    Public class AggregateClause

        Public Sub New(ByVal entity As DAL.BusinessEntity)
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
		
		
			Public ReadOnly Property NumAmbTrF_AmbIAF() As DAL.AggregateParameter
				Get
					Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.NumAmbTrF_AmbIAF, Parameters.NumAmbTrF_AmbIAF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_AmbIAF() As DAL.AggregateParameter
				Get
					Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.NumCapRH_AmbIAF, Parameters.NumCapRH_AmbIAF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumExpRFun_AmbIAF() As DAL.AggregateParameter
				Get
					Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.NumExpRFun_AmbIAF, Parameters.NumExpRFun_AmbIAF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumInsApFunc_AmbIAF() As DAL.AggregateParameter
				Get
					Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.NumInsApFunc_AmbIAF, Parameters.NumInsApFunc_AmbIAF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumAmbTrF_AmbIAF() As DAL.AggregateParameter 
			Get
				If _NumAmbTrF_AmbIAF_W Is Nothing Then
					_NumAmbTrF_AmbIAF_W = TearOff.NumAmbTrF_AmbIAF
				End If
				Return _NumAmbTrF_AmbIAF_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_AmbIAF() As DAL.AggregateParameter 
			Get
				If _NumCapRH_AmbIAF_W Is Nothing Then
					_NumCapRH_AmbIAF_W = TearOff.NumCapRH_AmbIAF
				End If
				Return _NumCapRH_AmbIAF_W
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_AmbIAF() As DAL.AggregateParameter 
			Get
				If _NumExpRFun_AmbIAF_W Is Nothing Then
					_NumExpRFun_AmbIAF_W = TearOff.NumExpRFun_AmbIAF
				End If
				Return _NumExpRFun_AmbIAF_W
			End Get
		End Property

		Public ReadOnly Property NumInsApFunc_AmbIAF() As DAL.AggregateParameter 
			Get
				If _NumInsApFunc_AmbIAF_W Is Nothing Then
					_NumInsApFunc_AmbIAF_W = TearOff.NumInsApFunc_AmbIAF
				End If
				Return _NumInsApFunc_AmbIAF_W
			End Get
		End Property

        Private _NumAmbTrF_AmbIAF_W As DAL.AggregateParameter = Nothing
		Private _NumCapRH_AmbIAF_W As DAL.AggregateParameter = Nothing
		Private _NumExpRFun_AmbIAF_W As DAL.AggregateParameter = Nothing
		Private _NumInsApFunc_AmbIAF_W As DAL.AggregateParameter = Nothing


        ''' <summary>
        ''' Resets the cache and the Query's aggregate list together, so the next property read
        ''' registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_NumAmbTrF_AmbIAF_W = Nothing
		_NumCapRH_AmbIAF_W = Nothing
		_NumExpRFun_AmbIAF_W = Nothing
		_NumInsApFunc_AmbIAF_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

        End Sub
	
		Private _entity As DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	#End Region

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing	
	Public Sub New() 
		MyBase.New()	
		' The table name set here is used by every SQL text this class builds and by the Where
		' clause when it registers conditions.
		Me.QuerySource = "AmbInsApoFunc"
	End Sub
	
	#Region "Parameters" 
	<ComVisible(False)> _
	Public class Parameters
		
		Public Shared ReadOnly Property NumAmbTrF_AmbIAF() As Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumAmbTrF_AmbIAF", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH_AmbIAF() As Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_AmbIAF", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumExpRFun_AmbIAF() As Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumExpRFun_AmbIAF", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumInsApFunc_AmbIAF() As Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumInsApFunc_AmbIAF", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	<ComVisible(false)> _
	Public class ColumnNames
		
		Public Const NumAmbTrF_AmbIAF As String = "NumAmbTrF_AmbIAF"
		Public Const NumCapRH_AmbIAF As String = "NumCapRH_AmbIAF"
		Public Const NumExpRFun_AmbIAF As String = "NumExpRFun_AmbIAF"
		Public Const NumInsApFunc_AmbIAF As String = "NumInsApFunc_AmbIAF"
	End Class
	#End Region	
	
	#Region "AmbInsApoFunc ColumnNames Class"
	<ComClass()> _
	Public Class AmbInsApoFuncColumnNames
		Public ReadOnly Property NumAmbTrF_AmbIAF() As String
			Get
				Return "NumAmbTrF_AmbIAF"
			End Get
		End Property

		Public ReadOnly Property NumCapRH_AmbIAF() As String
			Get
				Return "NumCapRH_AmbIAF"
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_AmbIAF() As String
			Get
				Return "NumExpRFun_AmbIAF"
			End Get
		End Property

		Public ReadOnly Property NumInsApFunc_AmbIAF() As String
			Get
				Return "NumInsApFunc_AmbIAF"
			End Get
		End Property
	End Class
	#End Region	

	Public Function ColumnNamesCOM() As AmbInsApoFuncColumnNames
		' Created on first call, after which every call returns the same instance.
		If ac Is Nothing Then
			ac = new AmbInsApoFuncColumnNames()
		End If
		Return ac
	End Function

	Private WithEvents ac As AmbInsApoFuncColumnNames
	
	
	Public Overridable Property NumAmbTrF_AmbIAF As Int16

		Get
			' Reads and writes both go through GetField with this column's slot in MyFields and
			' its column name. The value comes from whatever row the cursor is on.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumAmbTrF_AmbIAF, ColumnNames.NumAmbTrF_AmbIAF))
		End Get
		Set(Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumAmbTrF_AmbIAF, ColumnNames.NumAmbTrF_AmbIAF), Value)
		End Set
	End Property

	Public Overridable Property NumCapRH_AmbIAF As Int32

		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_AmbIAF, ColumnNames.NumCapRH_AmbIAF))
		End Get
		Set(Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_AmbIAF, ColumnNames.NumCapRH_AmbIAF), Value)
		End Set
	End Property

	Public Overridable Property NumExpRFun_AmbIAF As Int16

		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumExpRFun_AmbIAF, ColumnNames.NumExpRFun_AmbIAF))
		End Get
		Set(Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumExpRFun_AmbIAF, ColumnNames.NumExpRFun_AmbIAF), Value)
		End Set
	End Property

	Public Overridable Property NumInsApFunc_AmbIAF As Int32

		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumInsApFunc_AmbIAF, ColumnNames.NumInsApFunc_AmbIAF))
		End Get
		Set(Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumInsApFunc_AmbIAF, ColumnNames.NumInsApFunc_AmbIAF), Value)
		End Set
	End Property

	#Region "String Properties"
	
	Public Overridable Property s_NumAmbTrF_AmbIAF As String

		Get
    	   ' A null column reads as an empty string and is never passed to GetShortAsString.
    	   If Me.IsColumnNull(ColumnNames.NumAmbTrF_AmbIAF) Then
    	       Return String.Empty
    	   	Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumAmbTrF_AmbIAF, ColumnNames.NumAmbTrF_AmbIAF))
    	   	End If
		End Get
		Set(Value As String)
    	   ' Under VB string comparison, Nothing equals String.Empty, so both Nothing and "" set
    	   ' the column to null. Any other text is converted and stored through the typed
    	   ' property.
    	   If String.Empty = Value Then
    			Me.SetColumnNull(ColumnNames.NumAmbTrF_AmbIAF)
    	   	Else
				Me.NumAmbTrF_AmbIAF = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH_AmbIAF As String

		Get
    	   If Me.IsColumnNull(ColumnNames.NumCapRH_AmbIAF) Then
    	       Return String.Empty
    	   	Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_AmbIAF, ColumnNames.NumCapRH_AmbIAF))
    	   	End If
		End Get
		Set(Value As String)
    	   If String.Empty = Value Then
    			Me.SetColumnNull(ColumnNames.NumCapRH_AmbIAF)
    	   	Else
				Me.NumCapRH_AmbIAF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumExpRFun_AmbIAF As String

		Get
    	   If Me.IsColumnNull(ColumnNames.NumExpRFun_AmbIAF) Then
    	       Return String.Empty
    	   	Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumExpRFun_AmbIAF, ColumnNames.NumExpRFun_AmbIAF))
    	   	End If
		End Get
		Set(Value As String)
    	   If String.Empty = Value Then
    			Me.SetColumnNull(ColumnNames.NumExpRFun_AmbIAF)
    	   	Else
				Me.NumExpRFun_AmbIAF = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumInsApFunc_AmbIAF As String

		Get
    	   If Me.IsColumnNull(ColumnNames.NumInsApFunc_AmbIAF) Then
    	       Return String.Empty
    	   	Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumInsApFunc_AmbIAF, ColumnNames.NumInsApFunc_AmbIAF))
    	   	End If
		End Get
		Set(Value As String)
    	   If String.Empty = Value Then
    			Me.SetColumnNull(ColumnNames.NumInsApFunc_AmbIAF)
    	   	Else
				Me.NumInsApFunc_AmbIAF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	#End Region	

	''' <summary>
	''' Holds one Field slot for each column. The typed properties pass these slots to GetField
	''' together with the column names.
	''' </summary>
	Private fields As MyFields = new MyFields()
	
	Private Class MyFields
		
		Public Property NumAmbTrF_AmbIAF As Field
		Public Property NumCapRH_AmbIAF As Field
		Public Property NumExpRFun_AmbIAF As Field
		Public Property NumInsApFunc_AmbIAF As Field

	End Class

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing

        ' No parameters are passed, so this loads every row of the table in one command.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(
			ByVal NumAmbTrF_AmbIAF As Int16, 
			ByVal NumCapRH_AmbIAF As Int32, 
			ByVal NumExpRFun_AmbIAF As Int16, 
			ByVal NumInsApFunc_AmbIAF As Int32) As Boolean
		
       		' The dictionary is keyed by new ADODB parameter objects. These parameters supply both
       		' the declaration text and the values bound to the query.
       		Dim parametros As ListDictionary = New ListDictionary()
						Dim wherePrimaryKey As String = ""
				parametros.Add(Parameters.NumAmbTrF_AmbIAF, NumAmbTrF_AmbIAF)
				parametros.Add(Parameters.NumCapRH_AmbIAF, NumCapRH_AmbIAF)
				parametros.Add(Parameters.NumExpRFun_AmbIAF, NumExpRFun_AmbIAF)
				parametros.Add(Parameters.NumInsApFunc_AmbIAF, NumInsApFunc_AmbIAF)

			Dim SelectByPrimaryKey As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
			' wherePrimaryKey is still empty here, so this line ends with "WHERE ". The
			' primary-key condition is filled in on the next line and appended in the LoadFromSql
			' call.
			SelectByPrimaryKey = SelectByPrimaryKey + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
			wherePrimaryKey = MyBase.GetWherePrimaryKey()

			Return MyBase.LoadFromSql(SelectByPrimaryKey + wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function	

	#Region "Criticas"

	''' <summary>
	''' Runs the not-null check. The Catch rethrows with Throw, which keeps the original exception
	''' and stack trace for the caller.
	''' </summary>
	Private Sub ValidaDados( objAmbInsApoFuncInfo As AmbInsApoFuncInfo )

		Try

			ValidaDadosNotNull( objAmbInsApoFuncInfo )
 		Catch oExc As Exception
			Throw
		End Try 
	End Sub



	Private Sub ValidaDELETE( NumAmbTrF_AmbIAF As Int16, NumCapRH_AmbIAF As Int32, NumExpRFun_AmbIAF As Int16, NumInsApFunc_AmbIAF As Int32 )

		Try
 		Catch oExc As Exception
			Throw
		End Try 
	End Sub

	Private Sub ValidaDadosNotNull( objAmbInsApoFuncInfo As AmbInsApoFuncInfo )

		Dim filed As String = ""

		Try
			If filed <> "" Then
				Throw New ExceptionValoresInvalidos("", filed)
			End If
		Catch oExc As Exception
			Throw
		End Try 
	End Sub
    #End Region

    #Region "Metodos Membros"
	''' <summary>
	''' Updates the row whose key matches when one is loaded, and appends a new row otherwise.
	''' Either way the four key fields are then copied from the info object.
	''' </summary>
	Public Overloads Sub AddNew( objAmbInsApoFuncInfo As AmbInsApoFuncInfo )
		Try
			ValidaDados ( objAmbInsApoFuncInfo )
			
			' With no rows loaded there is nothing to search, so a new row is added directly.
			If ( Me.RowCount <> 0 ) Then
				MyBase.FindByPrimaryKey( objAmbInsApoFuncInfo )
				
				' EOF after FindByPrimaryKey means no loaded row has this key. When a row is
				' found, the cursor stays on it and the assignments below overwrite its fields.
				If ( Me.DefaultView.EOF ) Then
					MyBase.AddNew()
				End If
			Else	
				MyBase.AddNew()
			End If

				Me.NumAmbTrF_AmbIAF = objAmbInsApoFuncInfo.NumAmbTrF_AmbIAF
				Me.NumCapRH_AmbIAF = objAmbInsApoFuncInfo.NumCapRH_AmbIAF
				Me.NumExpRFun_AmbIAF = objAmbInsApoFuncInfo.NumExpRFun_AmbIAF
				Me.NumInsApFunc_AmbIAF = objAmbInsApoFuncInfo.NumInsApFunc_AmbIAF

		Catch oExc As Exception
			Throw	
		End Try

	End Sub
	
	Public Sub Insert( objAmbInsApoFuncInfo As AmbInsApoFuncInfo )

		Try
			' Validation runs before the base Insert, so an exception from ValidaDados stops the
			' write.
			ValidaDados ( objAmbInsApoFuncInfo )
			MyBase.Insert( objAmbInsApoFuncInfo )
		Catch oExc As Exception
			Throw
		End Try

	End Sub
			
	Public Sub Alter( objAmbInsApoFuncInfo As AmbInsApoFuncInfo )
		Try

			ValidaDados ( objAmbInsApoFuncInfo )
			MyBase.Alter( objAmbInsApoFuncInfo )
		Catch oExc As Exception
			Throw
		End Try
											
	End Sub
			
	Public Sub Delete( 
			NumAmbTrF_AmbIAF As Int16,
			NumCapRH_AmbIAF As Int32,
			NumExpRFun_AmbIAF As Int16,
			NumInsApFunc_AmbIAF As Int32 )

		Try
			ValidaDELETE ( NumAmbTrF_AmbIAF, NumCapRH_AmbIAF, NumExpRFun_AmbIAF, NumInsApFunc_AmbIAF )
			' Packs the four key values into an info object so that both Delete overloads share
			' one path.
			Dim objInfo As New AmbInsApoFuncInfo
			objInfo.NumAmbTrF_AmbIAF = NumAmbTrF_AmbIAF
			objInfo.NumCapRH_AmbIAF = NumCapRH_AmbIAF
			objInfo.NumExpRFun_AmbIAF = NumExpRFun_AmbIAF
			objInfo.NumInsApFunc_AmbIAF = NumInsApFunc_AmbIAF

			Delete ( objInfo )
		Catch oExc As Exception
			Throw
		End Try
		
	End Sub
			
	Public Sub Delete( objAmbInsApoFuncInfo As AmbInsApoFuncInfo )
		
		Dim objAmbInsApoFunc As AmbInsApoFunc = New AmbInsApoFunc()
		Try
			ValidaDELETE ( objAmbInsApoFuncInfo.NumAmbTrF_AmbIAF, objAmbInsApoFuncInfo.NumCapRH_AmbIAF, objAmbInsApoFuncInfo.NumExpRFun_AmbIAF, objAmbInsApoFuncInfo.NumInsApFunc_AmbIAF )
			' The base class deletes in storage first, and the loaded rows are then brought into
			' step below.
			MyBase.Delete( objAmbInsApoFuncInfo )
			
			If ( Me.RowCount <> 0 ) Then
				' Saves the cursor position and filter because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro restores them whether or not a row was removed.
				Me.ArmazenarPosicaoEFiltro()
				' Copies only the four key values into a fresh info object that is used for the
				' search.
				Dim _info As New AmbInsApoFuncInfo()
				_info.NumAmbTrF_AmbIAF = objAmbInsApoFuncInfo.NumAmbTrF_AmbIAF
				_info.NumCapRH_AmbIAF = objAmbInsApoFuncInfo.NumCapRH_AmbIAF
				_info.NumExpRFun_AmbIAF = objAmbInsApoFuncInfo.NumExpRFun_AmbIAF
				_info.NumInsApFunc_AmbIAF = objAmbInsApoFuncInfo.NumInsApFunc_AmbIAF

				MyBase.FindByPrimaryKey( _info )
				If Not ( Me.DefaultView.EOF ) Then
					' Removes the matching loaded row, and AcceptChanges commits that removal
					' locally so the row is not treated as a pending change.
					Me.DefaultView.Delete()
                                        Me.AcceptChanges()
			
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch oExc As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As AmbInsApoFuncInfo
		Dim objAmbInsApoFuncInfo As New AmbInsApoFuncInfo()
        ' When the view is at BOF or at EOF, no fields are read and the returned info keeps its
        ' default values.
        If ( Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF ) Then
				objAmbInsApoFuncInfo.NumAmbTrF_AmbIAF = Me.NumAmbTrF_AmbIAF
				objAmbInsApoFuncInfo.NumCapRH_AmbIAF = Me.NumCapRH_AmbIAF
				objAmbInsApoFuncInfo.NumExpRFun_AmbIAF = Me.NumExpRFun_AmbIAF
				objAmbInsApoFuncInfo.NumInsApFunc_AmbIAF = Me.NumInsApFunc_AmbIAF
		End If
		Return objAmbInsApoFuncInfo
	End Function
	#End Region

End Class
