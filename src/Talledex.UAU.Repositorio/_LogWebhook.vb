' Builds the query and persistence side of the LogWebhook entity on top of SqlClientEntity. Where,
' Aggregate and Joins each lazily create one helper per entity that registers column conditions
' with the shared Query object; their TearOff variants add or fetch conditions directly.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build ADODB text commands from the
' Parameters factories, and the insert's placeholders rely on the positional order that
' CreateParameters fixes. AddNew, Insert and Alter validate an info object before handing it to
' the base class, Delete also keeps the loaded rowset in step, and GetInfoData copies the current
' row back out. The s_ properties map an empty string to a null column.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _LogWebhook
	Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource names the table used by every SELECT, INSERT, UPDATE and DELETE built in this
    ''' class, including those in LoadAll and LoadByPrimaryKey.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "LogWebhook"
    End Sub

    ''' <summary>
    ''' Calls straight through to the base AddNew. The overload taking a LogWebhookInfo below adds
    ''' validation and field copying on top of it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds query filters. Each column property creates one WhereParameter for its column,
    ''' registers it with the entity's Query on first read and caches it after that, so reading
    ''' Where.Data_logwk twice yields one condition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read here builds a new WhereParameter
        ''' and adds it to the Query under QuerySource. Two reads of TearOff.Data_logwk therefore
        ''' register two separate conditions on the same column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each column property builds its WhereParameter from the ColumnNames constant and the
            ''' matching Parameters factory, with Equal as the operand. It registers the parameter
            ''' under QuerySource before returning it.
            ''' </summary>
            Public ReadOnly Property Codigo_logwk() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Codigo_logwk, Parameters.Codigo_logwk, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Data_logwk() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Data_logwk, Parameters.Data_logwk, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UrlRequest_logwk() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UrlRequest_logwk, Parameters.UrlRequest_logwk, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property StatusRequest_logwk() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.StatusRequest_logwk, Parameters.StatusRequest_logwk, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property PayloadBody_logwk() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PayloadBody_logwk, Parameters.PayloadBody_logwk, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_logwk() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PayloadResponse_logwk, Parameters.PayloadResponse_logwk, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodEvRequest_logwk() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodEvRequest_logwk, Parameters.CodEvRequest_logwk, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodWebhook_logwk() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodWebhook_logwk, Parameters.CodWebhook_logwk, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Created once per WhereClause and reused, so all cached column properties go through the
        ''' same tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the condition through TearOff. Later reads return the cached
        ''' object without adding another one.
        ''' </summary>
        Public ReadOnly Property Codigo_logwk() As WhereParameter 
            Get
                If Me._Codigo_logwk_W Is Nothing Then
                    Me._Codigo_logwk_W = TearOff.Codigo_logwk
                End If
                Return Me._Codigo_logwk_W
            End Get
        End Property

        Public ReadOnly Property Data_logwk() As WhereParameter 
            Get
                If Me._Data_logwk_W Is Nothing Then
                    Me._Data_logwk_W = TearOff.Data_logwk
                End If
                Return Me._Data_logwk_W
            End Get
        End Property

        Public ReadOnly Property UrlRequest_logwk() As WhereParameter 
            Get
                If Me._UrlRequest_logwk_W Is Nothing Then
                    Me._UrlRequest_logwk_W = TearOff.UrlRequest_logwk
                End If
                Return Me._UrlRequest_logwk_W
            End Get
        End Property

        Public ReadOnly Property StatusRequest_logwk() As WhereParameter 
            Get
                If Me._StatusRequest_logwk_W Is Nothing Then
                    Me._StatusRequest_logwk_W = TearOff.StatusRequest_logwk
                End If
                Return Me._StatusRequest_logwk_W
            End Get
        End Property

        Public ReadOnly Property PayloadBody_logwk() As WhereParameter 
            Get
                If Me._PayloadBody_logwk_W Is Nothing Then
                    Me._PayloadBody_logwk_W = TearOff.PayloadBody_logwk
                End If
                Return Me._PayloadBody_logwk_W
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_logwk() As WhereParameter 
            Get
                If Me._PayloadResponse_logwk_W Is Nothing Then
                    Me._PayloadResponse_logwk_W = TearOff.PayloadResponse_logwk
                End If
                Return Me._PayloadResponse_logwk_W
            End Get
        End Property

        Public ReadOnly Property CodEvRequest_logwk() As WhereParameter 
            Get
                If Me._CodEvRequest_logwk_W Is Nothing Then
                    Me._CodEvRequest_logwk_W = TearOff.CodEvRequest_logwk
                End If
                Return Me._CodEvRequest_logwk_W
            End Get
        End Property

        Public ReadOnly Property CodWebhook_logwk() As WhereParameter 
            Get
                If Me._CodWebhook_logwk_W Is Nothing Then
                    Me._CodWebhook_logwk_W = TearOff.CodWebhook_logwk
                End If
                Return Me._CodWebhook_logwk_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the condition each column property has registered. Nothing means none has been
        ''' registered since the last reset.
        ''' </summary>
        Private _Codigo_logwk_W As WhereParameter = Nothing
        Private _Data_logwk_W As WhereParameter = Nothing
        Private _UrlRequest_logwk_W As WhereParameter = Nothing
        Private _StatusRequest_logwk_W As WhereParameter = Nothing
        Private _PayloadBody_logwk_W As WhereParameter = Nothing
        Private _PayloadResponse_logwk_W As WhereParameter = Nothing
        Private _CodEvRequest_logwk_W As WhereParameter = Nothing
        Private _CodWebhook_logwk_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached conditions and the Query's where list, and both halves are
        ''' needed. Flushing only the Query would leave these properties returning conditions that
        ''' are no longer registered, because they add only on creation. Clearing only the caches
        ''' would leave the old conditions in the Query beside any new ones.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Codigo_logwk_W = Nothing
        _Data_logwk_W = Nothing
        _UrlRequest_logwk_W = Nothing
        _StatusRequest_logwk_W = Nothing
        _PayloadBody_logwk_W = Nothing
        _PayloadResponse_logwk_W = Nothing
        _CodEvRequest_logwk_W = Nothing
        _CodWebhook_logwk_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Each entity gets one WhereClause, created on first access and bound to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same scheme as WhereClause for aggregate columns. Cached properties register one
    ''' AggregateParameter per column through AddAggregateParameter, while TearOff registers a new
    ''' one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Each read builds a new AggregateParameter from the column name and its parameter
            ''' factory and registers it with AddAggregateParameter. There is no lookup for an
            ''' existing one.
            ''' </summary>
            Public ReadOnly Property Codigo_logwk() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_logwk, Parameters.Codigo_logwk)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Data_logwk() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Data_logwk, Parameters.Data_logwk)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property UrlRequest_logwk() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UrlRequest_logwk, Parameters.UrlRequest_logwk)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property StatusRequest_logwk() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.StatusRequest_logwk, Parameters.StatusRequest_logwk)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property PayloadBody_logwk() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBody_logwk, Parameters.PayloadBody_logwk)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_logwk() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PayloadResponse_logwk, Parameters.PayloadResponse_logwk)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodEvRequest_logwk() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodEvRequest_logwk, Parameters.CodEvRequest_logwk)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodWebhook_logwk() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodWebhook_logwk, Parameters.CodWebhook_logwk)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property


			Private _clause as AggregateClause
        End Class

		''' <summary>
		''' Created on first read and reused by every cached aggregate property of this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				end if

				Return _tearOff
			End Get
		End Property

        ''' <summary>
        ''' The first read registers one aggregate for the column through TearOff. Later reads
        ''' return the cached one until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Codigo_logwk() As AggregateParameter 
            Get
                If Me._Codigo_logwk_W Is Nothing Then
                    Me._Codigo_logwk_W = TearOff.Codigo_logwk
                End If
                Return Me._Codigo_logwk_W
            End Get
        End Property

        Public ReadOnly Property Data_logwk() As AggregateParameter 
            Get
                If Me._Data_logwk_W Is Nothing Then
                    Me._Data_logwk_W = TearOff.Data_logwk
                End If
                Return Me._Data_logwk_W
            End Get
        End Property

        Public ReadOnly Property UrlRequest_logwk() As AggregateParameter 
            Get
                If Me._UrlRequest_logwk_W Is Nothing Then
                    Me._UrlRequest_logwk_W = TearOff.UrlRequest_logwk
                End If
                Return Me._UrlRequest_logwk_W
            End Get
        End Property

        Public ReadOnly Property StatusRequest_logwk() As AggregateParameter 
            Get
                If Me._StatusRequest_logwk_W Is Nothing Then
                    Me._StatusRequest_logwk_W = TearOff.StatusRequest_logwk
                End If
                Return Me._StatusRequest_logwk_W
            End Get
        End Property

        Public ReadOnly Property PayloadBody_logwk() As AggregateParameter 
            Get
                If Me._PayloadBody_logwk_W Is Nothing Then
                    Me._PayloadBody_logwk_W = TearOff.PayloadBody_logwk
                End If
                Return Me._PayloadBody_logwk_W
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_logwk() As AggregateParameter 
            Get
                If Me._PayloadResponse_logwk_W Is Nothing Then
                    Me._PayloadResponse_logwk_W = TearOff.PayloadResponse_logwk
                End If
                Return Me._PayloadResponse_logwk_W
            End Get
        End Property

        Public ReadOnly Property CodEvRequest_logwk() As AggregateParameter 
            Get
                If Me._CodEvRequest_logwk_W Is Nothing Then
                    Me._CodEvRequest_logwk_W = TearOff.CodEvRequest_logwk
                End If
                Return Me._CodEvRequest_logwk_W
            End Get
        End Property

        Public ReadOnly Property CodWebhook_logwk() As AggregateParameter 
            Get
                If Me._CodWebhook_logwk_W Is Nothing Then
                    Me._CodWebhook_logwk_W = TearOff.CodWebhook_logwk
                End If
                Return Me._CodWebhook_logwk_W
            End Get
        End Property

        Private _Codigo_logwk_W As AggregateParameter = Nothing
        Private _Data_logwk_W As AggregateParameter = Nothing
        Private _UrlRequest_logwk_W As AggregateParameter = Nothing
        Private _StatusRequest_logwk_W As AggregateParameter = Nothing
        Private _PayloadBody_logwk_W As AggregateParameter = Nothing
        Private _PayloadResponse_logwk_W As AggregateParameter = Nothing
        Private _CodEvRequest_logwk_W As AggregateParameter = Nothing
        Private _CodWebhook_logwk_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the caches and flushes the Query's aggregate list together, for the same reason
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Codigo_logwk_W = Nothing
        _Data_logwk_W = Nothing
        _UrlRequest_logwk_W = Nothing
        _StatusRequest_logwk_W = Nothing
        _PayloadBody_logwk_W = Nothing
        _PayloadResponse_logwk_W = Nothing
        _CodEvRequest_logwk_W = Nothing
        _CodWebhook_logwk_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Each entity gets one AggregateClause, created on first access and sharing the entity's Query
    ''' with Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = nothing
#End Region	

	''' <summary>
	''' Builds an INSERT whose column list and ? placeholders come from the parameters
	''' CreateParameters appends, skipping Codigo_logwk. With the seven other columns this gives
	''' ([Data_logwk],...,[CodWebhook_logwk]) and VALUES (?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		
		Dim cmd As Command = new Command()
		Dim strSQL As StringBuilder = new StringBuilder() 
		Dim strSQLValues As StringBuilder = new StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
			
		CreateParameters(cmd)
		' The loop walks cmd.Parameters in the order CreateParameters appended them, so column
		' names and placeholders line up one to one with the parameters bound to them.
		For Each oParam As Parameter In cmd.Parameters
         If oParam.Name <> Parameters.Codigo_logwk.Name Then
				strSQL.Append("[")
				' Column names come from the parameter names with @ removed, so each Parameters
				' name must be @ followed by the ColumnNames constant.
				strSQL.Append(oParam.Name.Replace("@",""))
				strSQL.Append("],")
				strSQLValues.Append("?,")
			End If
		Next		
		Dim oParamScopeIdentity As Parameter = new Parameter()
      ' Codigo_logwk becomes an output parameter, bound by the final ? in SELECT ? =
      ' SCOPE_IDENTITY(), which returns the identity value generated by this INSERT. ADODB binds ?
      ' by position, and Codigo_logwk is the last parameter appended by CreateParameters, so it
      ' matches the last placeholder.
      Dim arroParamScopeIdentity1 As Parameter = cmd.Parameters(Parameters.Codigo_logwk.Name)
		arroParamScopeIdentity1.Direction = ParameterDirectionEnum.adParamOutput	

		' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
		' column other than the key to have been appended.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			New [Object]() {QuerySource, strSQL.ToString(0, strSQL.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1), "?"})

		return cmd
	End Function


	''' <summary>
	''' Uses the same parameter set and order as the insert. The UPDATE text itself comes from
	''' GetSQLUpdate in the base class.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd) 

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended, so the declaration text and the WHERE from
	''' GetWherePrimaryKey concern Codigo_logwk alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As Command = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Codigo_logwk)
		
		' CriaDeclaracaoParametros receives the command holding its single key parameter. The
		' DELETE text is appended after what it returns.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order, with Codigo_logwk last. GetInsertCommand
	''' depends on that position to bind its SCOPE_IDENTITY placeholder, so new columns must be
	''' appended before it.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		
		cmd.Parameters.Append(Parameters.Data_logwk)
		cmd.Parameters.Append(Parameters.UrlRequest_logwk)
		cmd.Parameters.Append(Parameters.StatusRequest_logwk)
		cmd.Parameters.Append(Parameters.PayloadBody_logwk)
		cmd.Parameters.Append(Parameters.PayloadResponse_logwk)
		cmd.Parameters.Append(Parameters.CodEvRequest_logwk)
		cmd.Parameters.Append(Parameters.CodWebhook_logwk)
		cmd.Parameters.Append(Parameters.Codigo_logwk)
 	End Sub
 
	''' <summary>
	''' Returns the key column as the single entry. It matches ColumnNames.Codigo_logwk and the
	''' parameter that GetInsertCommand skips.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		return New String() {"Codigo_logwk"}
	End Function
	
	''' <summary>
	''' The identity column is the same as the key, which is why the insert leaves it out of the
	''' column list and reads it back as an output parameter.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Codigo_logwk"
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row. Index &lt;= 0 gives the first row. Index &gt;=
	''' RowCount advances RowCount - 1 times from the start. With RowCount = 5 and Index = 2, it
	''' rewinds and then calls MoveNext twice.
	''' </summary>
	public sub Item(Index as integer )
		Dim i as integer
		if Index >= RowCount then
			Rewind()
			' The loop runs from 0 to RowCount - 2, which is RowCount - 1 moves, leaving the
			' cursor on the last row. With RowCount = 0, an Index of 0 takes this branch and the
			' loop body never runs.
			for i = 0 to RowCount -2
				MoveNext()
			Next
			Exit sub
		End if
		
		' Reached only when Index is below RowCount. Zero and negative indexes both just rewind.
		if Index <= 0 then
			Rewind()
			exit sub
		end if

		Rewind()
		for i = 0 to Index -1
			MoveNext()
		Next
	End Sub


	''' <summary>
	''' Wraps one JoinParameter from the Query's join list. Column conditions live in that
	''' JoinParameter's JoinConditions dictionary, keyed by column name. This class only adds a
	''' per-wrapper cache of the conditions it has handed out.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinClause
	
		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter			
		End Sub

		''' <summary>
		''' Created on first read from the same JoinParameter this clause wraps, so cached
		''' properties and TearOff properties write into one dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		Public  Sub AddResultColumn (ColumnName as string) 
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public  Sub ClearResultColumn() 
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's conditions and this wrapper's caches together, so no
		''' property returns a condition that was removed from the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions( )
			_joinparameter.JoinConditions.Clear()
			_Codigo_logwk_J = Nothing
			_Data_logwk_J = Nothing
			_UrlRequest_logwk_J = Nothing
			_StatusRequest_logwk_J = Nothing
			_PayloadBody_logwk_J = Nothing
			_PayloadResponse_logwk_J = Nothing
			_CodEvRequest_logwk_J = Nothing
			_CodWebhook_logwk_J = Nothing
		End Sub

		Public  Function AddJoinCondition (
			FromJoinClause as JoinClause , 
			ColumnParameter as parameter ,
			Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal 
		) as JoinCondition
			
			Dim Condition as JoinCondition
			Dim ColumnName as String 
			if FromJoinClause Is Nothing then 
				ColumnName = ColumnParameter.Name.Replace("@","")
			else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			' An existing key returns the stored condition unchanged, so the Operand passed on a
			' repeated call is not applied.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then 
				Condition = _joinparameter.JoinConditions.Item(ColumnName)
			Else
				Condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(Condition)
			End If

			Return Condition
		End Function
	
		''' <summary>
		''' The first read fetches or creates the condition through TearOff. Later reads skip the
		''' dictionary lookup and return the cached object until ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property Codigo_logwk() As JoinCondition 
			Get
				IF Me._Codigo_logwk_J Is Nothing Then
					Me._Codigo_logwk_J = TearOff.Codigo_logwk
				End IF
				Return Me._Codigo_logwk_J
			End Get
		End Property

		Public ReadOnly Property Data_logwk() As JoinCondition 
			Get
				IF Me._Data_logwk_J Is Nothing Then
					Me._Data_logwk_J = TearOff.Data_logwk
				End IF
				Return Me._Data_logwk_J
			End Get
		End Property

		Public ReadOnly Property UrlRequest_logwk() As JoinCondition 
			Get
				IF Me._UrlRequest_logwk_J Is Nothing Then
					Me._UrlRequest_logwk_J = TearOff.UrlRequest_logwk
				End IF
				Return Me._UrlRequest_logwk_J
			End Get
		End Property

		Public ReadOnly Property StatusRequest_logwk() As JoinCondition 
			Get
				IF Me._StatusRequest_logwk_J Is Nothing Then
					Me._StatusRequest_logwk_J = TearOff.StatusRequest_logwk
				End IF
				Return Me._StatusRequest_logwk_J
			End Get
		End Property

		Public ReadOnly Property PayloadBody_logwk() As JoinCondition 
			Get
				IF Me._PayloadBody_logwk_J Is Nothing Then
					Me._PayloadBody_logwk_J = TearOff.PayloadBody_logwk
				End IF
				Return Me._PayloadBody_logwk_J
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_logwk() As JoinCondition 
			Get
				IF Me._PayloadResponse_logwk_J Is Nothing Then
					Me._PayloadResponse_logwk_J = TearOff.PayloadResponse_logwk
				End IF
				Return Me._PayloadResponse_logwk_J
			End Get
		End Property

		Public ReadOnly Property CodEvRequest_logwk() As JoinCondition 
			Get
				IF Me._CodEvRequest_logwk_J Is Nothing Then
					Me._CodEvRequest_logwk_J = TearOff.CodEvRequest_logwk
				End IF
				Return Me._CodEvRequest_logwk_J
			End Get
		End Property

		Public ReadOnly Property CodWebhook_logwk() As JoinCondition 
			Get
				IF Me._CodWebhook_logwk_J Is Nothing Then
					Me._CodWebhook_logwk_J = TearOff.CodWebhook_logwk
				End IF
				Return Me._CodWebhook_logwk_J
			End Get
		End Property
	
		''' <summary>
		''' Unlike the where tear-off, each property here looks up its column in JoinConditions
		''' first. It creates and adds a condition only when none exists, so repeated reads return
		''' the same object.
		''' </summary>
		<ComVisible(False)> _		
		Public class TearOffJoinParameter

			Public Sub New(Clause as JoinParameter)
				Me._clause = Clause
			End Sub
				
		
			Public ReadOnly Property Codigo_logwk() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Codigo_logwk") Then 
						condition = _clause.JoinConditions.Item("Codigo_logwk")
					Else 
						' New conditions here use Equal and pass LogWebhook as their last
						' argument, while AddJoinCondition passes Nothing in that place.
						condition = New JoinCondition("Codigo_logwk", _LogWebhook.Parameters.Codigo_logwk, "", WhereParameter.Operand.Equal, False, Nothing, "LogWebhook")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property
	
			Public ReadOnly Property Data_logwk() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Data_logwk") Then 
						condition = _clause.JoinConditions.Item("Data_logwk")
					Else 
						condition = New JoinCondition("Data_logwk", _LogWebhook.Parameters.Data_logwk, "", WhereParameter.Operand.Equal, False, Nothing, "LogWebhook")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property
	
			Public ReadOnly Property UrlRequest_logwk() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("UrlRequest_logwk") Then 
						condition = _clause.JoinConditions.Item("UrlRequest_logwk")
					Else 
						condition = New JoinCondition("UrlRequest_logwk", _LogWebhook.Parameters.UrlRequest_logwk, "", WhereParameter.Operand.Equal, False, Nothing, "LogWebhook")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property
	
			Public ReadOnly Property StatusRequest_logwk() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("StatusRequest_logwk") Then 
						condition = _clause.JoinConditions.Item("StatusRequest_logwk")
					Else 
						condition = New JoinCondition("StatusRequest_logwk", _LogWebhook.Parameters.StatusRequest_logwk, "", WhereParameter.Operand.Equal, False, Nothing, "LogWebhook")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property
	
			Public ReadOnly Property PayloadBody_logwk() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("PayloadBody_logwk") Then 
						condition = _clause.JoinConditions.Item("PayloadBody_logwk")
					Else 
						condition = New JoinCondition("PayloadBody_logwk", _LogWebhook.Parameters.PayloadBody_logwk, "", WhereParameter.Operand.Equal, False, Nothing, "LogWebhook")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property
	
			Public ReadOnly Property PayloadResponse_logwk() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("PayloadResponse_logwk") Then 
						condition = _clause.JoinConditions.Item("PayloadResponse_logwk")
					Else 
						condition = New JoinCondition("PayloadResponse_logwk", _LogWebhook.Parameters.PayloadResponse_logwk, "", WhereParameter.Operand.Equal, False, Nothing, "LogWebhook")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property
	
			Public ReadOnly Property CodEvRequest_logwk() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodEvRequest_logwk") Then 
						condition = _clause.JoinConditions.Item("CodEvRequest_logwk")
					Else 
						condition = New JoinCondition("CodEvRequest_logwk", _LogWebhook.Parameters.CodEvRequest_logwk, "", WhereParameter.Operand.Equal, False, Nothing, "LogWebhook")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property
	
			Public ReadOnly Property CodWebhook_logwk() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodWebhook_logwk") Then 
						condition = _clause.JoinConditions.Item("CodWebhook_logwk")
					Else 
						condition = New JoinCondition("CodWebhook_logwk", _LogWebhook.Parameters.CodWebhook_logwk, "", WhereParameter.Operand.Equal, False, Nothing, "LogWebhook")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property
	

			Private _clause as JoinParameter
		End Class	
	
		''' <summary>
		''' Per-wrapper caches of conditions already fetched. They last only as long as this
		''' JoinClause, while the conditions themselves stay in _joinparameter.
		''' </summary>
		Private _Codigo_logwk_J As JoinCondition = Nothing
		Private _Data_logwk_J As JoinCondition = Nothing
		Private _UrlRequest_logwk_J As JoinCondition = Nothing
		Private _StatusRequest_logwk_J As JoinCondition = Nothing
		Private _PayloadBody_logwk_J As JoinCondition = Nothing
		Private _PayloadResponse_logwk_J As JoinCondition = Nothing
		Private _CodEvRequest_logwk_J As JoinCondition = Nothing
		Private _CodWebhook_logwk_J As JoinCondition = Nothing

		''' <summary>
		''' The query's own join entry. Every condition added by this wrapper or its tear-off is
		''' stored there.
		''' </summary>
		Private _joinparameter as JoinParameter
		Private _tearOff as TearOffJoinParameter 
		
	End Class

	
	''' <summary>
	''' This is the join list that the Joins property hands to the Query. Its indexer wraps an
	''' existing JoinParameter found by alias.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinsProxy
	   Inherits ListJoinsParameter
		
		Public Sub New()
		End Sub		
		
		''' <summary>
		''' Returns Nothing for an unknown alias. Each call builds a new JoinClause, so its cached
		''' condition fields start empty, but conditions stored in the shared JoinParameter persist
		''' between calls.
		''' </summary>
		Default Public Overloads ReadOnly Property [Item](JoinedAlias as string) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then 
					Dim IndexedJoin as JoinClause = New JoinClause(MyBase.Item(JoinedAlias) )
					return IndexedJoin
				end if
				return nothing
			End Get
		End Property	
				
	End Class

	''' <summary>
	''' Stays Nothing until Joins is first read, so an entity that never reads Joins never calls
	''' Query.SetJoins.
	''' </summary>
	Private _joins as JoinsProxy = Nothing

	''' <summary>
	''' The first read creates the proxy and registers it with Query.SetJoins. Later reads return
	''' that same instance, so the Query sees every join callers add to it.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property

#Region "Validacoes"
    ''' <summary>
    ''' Runs the checks used by AddNew, Insert and Alter. Exceptions from ValidaDadosNotNull are
    ''' rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(objLogWebhookInfo As LogWebhookInfo)

        Try
            ValidaDadosNotNull(objLogWebhookInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(Codigo_logwk as Integer)

        Try

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Collects the name of each required column that is unset and throws one
    ''' ExceptionValoresInvalidos listing them all, each followed by a comma. For example,
    ''' UrlRequest_logwk,PayloadBody_logwk, is listed when both strings are Nothing.
    ''' StatusRequest_logwk and the two integer columns are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objLogWebhookInfo As LogWebhookInfo)
        Dim StrMsg As String = ""

        Try

            If objLogWebhookInfo.Data_logwk = "#12:00:00 AM#" Then
                StrMsg = StrMsg & ColumnNames.Data_logwk & ","
            End If

            If objLogWebhookInfo.UrlRequest_logwk Is Nothing Then
                StrMsg = StrMsg & ColumnNames.UrlRequest_logwk & ","
            End If

            If objLogWebhookInfo.PayloadBody_logwk Is Nothing Then
                StrMsg = StrMsg & ColumnNames.PayloadBody_logwk & ","
            End If

            If objLogWebhookInfo.PayloadResponse_logwk Is Nothing Then
                StrMsg = StrMsg & ColumnNames.PayloadResponse_logwk & ","
            End If

            ' Every check runs before this throw, so one exception reports all failing columns
            ' rather than only the first.
            If StrMsg <> "" Then
                Throw New ExceptionValoresInvalidos("", StrMsg)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes an info object into the rowset. With rows already loaded, FindByPrimaryKey searches
    ''' for the info's key and a new row is added only when the search ends at EOF. Otherwise the
    ''' values below go into whatever row the search leaves current. An empty rowset always gets a
    ''' new row.
    ''' </summary>
    Public Overloads Sub AddNew(objLogWebhookInfo As LogWebhookInfo)

        Try
            ValidaDados(objLogWebhookInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objLogWebhookInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Codigo_logwk is not copied here, but every other column is.
            Me.Data_logwk = objLogWebhookInfo.Data_logwk
            Me.UrlRequest_logwk = objLogWebhookInfo.UrlRequest_logwk
            ' A null StatusRequest_logwk in the info is carried over as a null column instead of
            ' being read through the typed getter.
            If objLogWebhookInfo.IsColumnNull(objLogWebhookInfo.ColumnNames.StatusRequest_logwk) Then
                Me.SetColumnNull(objLogWebhookInfo.ColumnNames.StatusRequest_logwk)
            Else
                Me.StatusRequest_logwk = objLogWebhookInfo.StatusRequest_logwk
            End If
            Me.PayloadBody_logwk = objLogWebhookInfo.PayloadBody_logwk
            Me.PayloadResponse_logwk = objLogWebhookInfo.PayloadResponse_logwk
            Me.CodEvRequest_logwk = objLogWebhookInfo.CodEvRequest_logwk
            Me.CodWebhook_logwk = objLogWebhookInfo.CodWebhook_logwk

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the info, passes it to the base insert and then reads the key from the info. The
    ''' result is whatever Codigo_logwk holds once MyBase.Insert returns.
    ''' </summary>
    Public Overloads Function Insert(objLogWebhookInfo As LogWebhookInfo) As Integer

        Try
            ValidaDados(objLogWebhookInfo)

            MyBase.Insert(objLogWebhookInfo)

            Return objLogWebhookInfo.Codigo_logwk
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the same validation as Insert before MyBase.Alter.
    ''' </summary>
    Public Overloads Sub Alter(objLogWebhookInfo As LogWebhookInfo)

        Try
            ValidaDados(objLogWebhookInfo)

            MyBase.Alter(objLogWebhookInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the key and passes it to the info overload, so both
    ''' overloads share the same database and rowset handling.
    ''' </summary>
    Public Overloads Sub Delete(Codigo_logwk as Integer)

        Try
            ValidaDELETE (Codigo_logwk)
            Dim objLogWebhookInfo As LogWebhookInfo = New LogWebhookInfo
            objLogWebhookInfo.Codigo_logwk = Codigo_logwk
            Delete(objLogWebhookInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(objLogWebhookInfo As LogWebhookInfo)

        Dim obj As New LogWebhook

        Try

            ValidaDELETE(objLogWebhookInfo.Codigo_logwk)
            ' After the base delete, the matching row is also removed from the loaded rowset.
            ' Position and filter are saved, the row is found by key, deleted and accepted, and
            ' then position and filter are restored.
            MyBase.Delete(objLogWebhookInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so the position and filter saved here are
                ' restored below whether or not a row was found.
                Me.ArmazenarPosicaoEFiltro()
                Dim auxObj As New LogWebhookInfo
                auxObj.Codigo_logwk = objLogWebhookInfo.Codigo_logwk
                Me.FindByPrimaryKey(auxObj)
                ' When the key is not among the loaded rows, only the base delete takes effect.
                If Not Me.DefaultView.EOF Then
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
    ''' Copies the current row into a new info object. When EOF or BOF is true, there is no current
    ''' row and the info keeps its defaults.
    ''' </summary>
    Public Function GetInfoData() As LogWebhookInfo

        Dim nlogwebhookInfo As New LogWebhookInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            nlogwebhookInfo.Codigo_logwk = Me.Codigo_logwk
            nlogwebhookInfo.Data_logwk = Me.Data_logwk
            nlogwebhookInfo.UrlRequest_logwk = Me.UrlRequest_logwk
            ' A null status is left at the info's default instead of being read through the typed
            ' getter.
            If Not Me.IsColumnNull(ColumnNames.StatusRequest_logwk) Then
                nlogwebhookInfo.StatusRequest_logwk = Me.StatusRequest_logwk
            End If

            nlogwebhookInfo.PayloadBody_logwk = Me.PayloadBody_logwk
            nlogwebhookInfo.PayloadResponse_logwk = Me.PayloadResponse_logwk
            nlogwebhookInfo.CodEvRequest_logwk = Me.CodEvRequest_logwk
            nlogwebhookInfo.CodWebhook_logwk = Me.CodWebhook_logwk

        End If

        Return nlogwebhookInfo

    End Function

#End Region


#Region "String Properties"

	''' <summary>
	''' These are string wrappers over the typed properties, where an empty string on either side
	''' stands for a null column. Setting s_CodWebhook_logwk to "" nulls the column, while "7" goes
	''' through SetIntegerAsString and then the typed setter.
	''' </summary>
	Public Overridable Property s_Codigo_logwk As String
        Get
            If Me.IsColumnNull(ColumnNames.Codigo_logwk) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Codigo_logwk, ColumnNames.Codigo_logwk))
            End If
        End Get
        Set(Value As String)
            ' In Visual Basic, String.Empty = value is also True when value is Nothing, so
            ' assigning Nothing nulls the column as well.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Codigo_logwk)
            Else
                Me.Codigo_logwk = MyBase.SetIntegerAsString(value)
            End If
        End Set
	End Property
	
	''' <summary>
	''' A null column reads back as an empty string without calling GetDateTimeAsString. Other
	''' values are formatted by that base method.
	''' </summary>
	Public Overridable Property s_Data_logwk As string
		Get
			If Me.IsColumnNull(ColumnNames.Data_logwk)Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_logwk, ColumnNames.Data_logwk))
			End If
		End Get
		Set(Value as string)
			' An empty string nulls the date. Any other text goes through SetDateTimeAsString and
			' then the typed Data_logwk setter.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Data_logwk)
			Else
				Me.Data_logwk = MyBase.SetDateTimeAsString(Value)
			End If
		End set
	End Property

	Public Overridable Property s_UrlRequest_logwk As string
		Get
			If Me.IsColumnNull(ColumnNames.UrlRequest_logwk)Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UrlRequest_logwk, ColumnNames.UrlRequest_logwk))
			End If
		End Get
		Set(Value as string)
			' A string column set to "" becomes null, not an empty string, so an empty value
			' cannot be stored through this property.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UrlRequest_logwk)
			Else
				Me.UrlRequest_logwk = MyBase.SetStringAsString(Value)
			End If
		End set
	End Property

	Public Overridable Property s_StatusRequest_logwk As string
		Get
			If Me.IsColumnNull(ColumnNames.StatusRequest_logwk)Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.StatusRequest_logwk, ColumnNames.StatusRequest_logwk))
			End If
		End Get
		Set(Value as string)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.StatusRequest_logwk)
			Else
				Me.StatusRequest_logwk = MyBase.SetStringAsString(Value)
			End If
		End set
	End Property

	Public Overridable Property s_PayloadBody_logwk As string
		Get
			If Me.IsColumnNull(ColumnNames.PayloadBody_logwk)Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.PayloadBody_logwk, ColumnNames.PayloadBody_logwk))
			End If
		End Get
		Set(Value as string)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PayloadBody_logwk)
			Else
				Me.PayloadBody_logwk = MyBase.SetStringAsString(Value)
			End If
		End set
	End Property

	Public Overridable Property s_PayloadResponse_logwk As string
		Get
			If Me.IsColumnNull(ColumnNames.PayloadResponse_logwk)Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.PayloadResponse_logwk, ColumnNames.PayloadResponse_logwk))
			End If
		End Get
		Set(Value as string)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PayloadResponse_logwk)
			Else
				Me.PayloadResponse_logwk = MyBase.SetStringAsString(Value)
			End If
		End set
	End Property

	''' <summary>
	''' Uses the same empty-string to null mapping as s_Codigo_logwk, converting other text with
	''' SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_CodEvRequest_logwk As String
        Get
            If Me.IsColumnNull(ColumnNames.CodEvRequest_logwk) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodEvRequest_logwk, ColumnNames.CodEvRequest_logwk))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodEvRequest_logwk)
            Else
                Me.CodEvRequest_logwk = MyBase.SetIntegerAsString(value)
            End If
        End Set
	End Property
	
	Public Overridable Property s_CodWebhook_logwk As String
        Get
            If Me.IsColumnNull(ColumnNames.CodWebhook_logwk) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodWebhook_logwk, ColumnNames.CodWebhook_logwk))
            End If
        End Get
        Set(Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodWebhook_logwk)
            Else
                Me.CodWebhook_logwk = MyBase.SetIntegerAsString(value)
            End If
        End Set
	End Property
#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the column names used for GetField, null checks and conditions. Each value also equals
    ''' a Parameters name without its @, and GetInsertCommand builds its column list on that.
    ''' </summary>
    <ComVisible(False)> _
    Public class ColumnNames
		
		Public Const [Codigo_logwk] As String  = "Codigo_logwk"
		Public Const [Data_logwk] As String  = "Data_logwk"
		Public Const [UrlRequest_logwk] As String  = "UrlRequest_logwk"
		Public Const [StatusRequest_logwk] As String  = "StatusRequest_logwk"
		Public Const [PayloadBody_logwk] As String  = "PayloadBody_logwk"
		Public Const [PayloadResponse_logwk] As String  = "PayloadResponse_logwk"
		Public Const [CodEvRequest_logwk] As String  = "CodEvRequest_logwk"
		Public Const [CodWebhook_logwk] As String  = "CodWebhook_logwk"
	End Class
#End Region	

	
End Class
