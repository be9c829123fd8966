' Maps the InadimpEtapaGeralObs table onto an ADODB-style entity: five typed column properties
' read and write the current row through the base class, and each has a string twin that turns an
' empty string into NULL. Queries are built through the Where, Aggregate and Joins helpers, each
' created on first access, which register parameters on the Query object held by the base entity.
' LoadAll and LoadByPrimaryKey then run SELECTs against QuerySource. Insert, update and delete
' commands are built from the Parameters factory, whose '@' names double as column names. The
' Info-based AddNew, Insert and Alter validate required fields before handing off to the base
' class, and AddNew and Delete also change the loaded rows.
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Represents the InadimpEtapaGeralObs table.
''' </summary>
Public MustInherit Class _InadimpEtapaGeralObs
	Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one cached field slot per column; every typed property passes its slot together with
    ''' the column name to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the insert and delete
    ''' commands and every where parameter added by the tear-offs.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "InadimpEtapaGeralObs"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds where parameters for each column on first use and caches them, so reading the same
    ''' column property twice yields one condition rather than two; WhereClauseReset is needed
    ''' before a fresh query on the same entity.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the caching properties, every read of a tear-off property creates a new equality
        ''' WhereParameter and adds it to the entity's query under QuerySource. Reading
        ''' TearOff.Num_igo twice therefore puts two conditions on Num_igo, which is how one column
        ''' can be constrained more than once.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumIeg_igo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIeg_igo, Parameters.NumIeg_igo, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource(), where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_igo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_igo, Parameters.Num_igo, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource(), where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_igo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_igo, Parameters.Obs_igo, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource(), where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_igo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_igo, Parameters.DataCad_igo, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource(), where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_igo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_igo, Parameters.UsrCad_igo, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource(), where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

#End Region	

        ''' <summary>
        ''' The first read goes through TearOff and so adds the condition to the query; later reads
        ''' return the cached parameter without adding it again, until WhereClauseReset clears the
        ''' cache.
        ''' </summary>
        Public ReadOnly Property NumIeg_igo() As WhereParameter 
            Get
                If _NumIeg_igo_W Is Nothing Then
                    _NumIeg_igo_W = TearOff.NumIeg_igo
                End If
                Return _NumIeg_igo_W
            End Get
        End Property

        Public ReadOnly Property Num_igo() As WhereParameter 
            Get
                If _Num_igo_W Is Nothing Then
                    _Num_igo_W = TearOff.Num_igo
                End If
                Return _Num_igo_W
            End Get
        End Property

        Public ReadOnly Property Obs_igo() As WhereParameter 
            Get
                If _Obs_igo_W Is Nothing Then
                    _Obs_igo_W = TearOff.Obs_igo
                End If
                Return _Obs_igo_W
            End Get
        End Property

        Public ReadOnly Property DataCad_igo() As WhereParameter 
            Get
                If _DataCad_igo_W Is Nothing Then
                    _DataCad_igo_W = TearOff.DataCad_igo
                End If
                Return _DataCad_igo_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_igo() As WhereParameter 
            Get
                If _UsrCad_igo_W Is Nothing Then
                    _UsrCad_igo_W = TearOff.UsrCad_igo
                End If
                Return _UsrCad_igo_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots stay Nothing until the matching property is first read; a non-Nothing slot
        ''' means the condition has already been added to the query.
        ''' </summary>
        Private _NumIeg_igo_W As WhereParameter = Nothing
        Private _Num_igo_W As WhereParameter = Nothing
        Private _Obs_igo_W As WhereParameter = Nothing
        Private _DataCad_igo_W As WhereParameter = Nothing
        Private _UsrCad_igo_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing only the caches would leave old conditions in the query, and flushing only the
        ''' query would leave cached objects that later reads return without re-adding; this resets
        ''' both together.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumIeg_igo_W = Nothing
            _Num_igo_W = Nothing
            _Obs_igo_W = Nothing
            _DataCad_igo_W = Nothing
            _UsrCad_igo_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Built once per WhereClause and shared by all five column properties.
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
        ''' The entity whose Query receives every parameter created through this clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

    End Class	

    ''' <summary>
    ''' One WhereClause per entity, created on first access, so its cached conditions last as long
    ''' as the entity.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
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
    ''' Mirrors WhereClause for aggregates: each column gets a cached AggregateParameter that is
    ''' added to the query on its first read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

    #Region "TearOff's"
        ''' <summary>
        ''' Each property here builds a new AggregateParameter and adds it to the query on every
        ''' read, with no check for an existing one on that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
    
            Public ReadOnly Property NumIeg_igo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIeg_igo, Parameters.NumIeg_igo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_igo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_igo, Parameters.Num_igo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_igo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_igo, Parameters.Obs_igo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_igo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_igo, Parameters.DataCad_igo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_igo() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_igo, Parameters.UsrCad_igo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    #End Region	

        ''' <summary>
        ''' Returns the cached aggregate on later reads, so the query gets one aggregate per column
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumIeg_igo() As AggregateParameter 
            Get
                If _NumIeg_igo_W Is Nothing Then
                    _NumIeg_igo_W = TearOff.NumIeg_igo
                End If
                Return _NumIeg_igo_W
            End Get
        End Property

        Public ReadOnly Property Num_igo() As AggregateParameter 
            Get
                If _Num_igo_W Is Nothing Then
                    _Num_igo_W = TearOff.Num_igo
                End If
                Return _Num_igo_W
            End Get
        End Property

        Public ReadOnly Property Obs_igo() As AggregateParameter 
            Get
                If _Obs_igo_W Is Nothing Then
                    _Obs_igo_W = TearOff.Obs_igo
                End If
                Return _Obs_igo_W
            End Get
        End Property

        Public ReadOnly Property DataCad_igo() As AggregateParameter 
            Get
                If _DataCad_igo_W Is Nothing Then
                    _DataCad_igo_W = TearOff.DataCad_igo
                End If
                Return _DataCad_igo_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_igo() As AggregateParameter 
            Get
                If _UsrCad_igo_W Is Nothing Then
                    _UsrCad_igo_W = TearOff.UsrCad_igo
                End If
                Return _UsrCad_igo_W
            End Get
        End Property

        Private _NumIeg_igo_W As AggregateParameter = Nothing
        Private _Num_igo_W As AggregateParameter = Nothing
        Private _Obs_igo_W As AggregateParameter = Nothing
        Private _DataCad_igo_W As AggregateParameter = Nothing
        Private _UsrCad_igo_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's aggregate list in one step, so a
        ''' later read adds a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumIeg_igo_W = Nothing
        _Num_igo_W = Nothing
        _Obs_igo_W = Nothing
        _DataCad_igo_W = Nothing
        _UsrCad_igo_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    End Class	

    ''' <summary>
    ''' Created once per entity on first access.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

	Public Overrides Sub AddNew()
		MyBase.AddNew()

    End Sub

	''' <summary>
	''' Passes no parameter list, since the statement has no placeholders, and returns whatever
	''' LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listParameters As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' Both key values go into listParameters, and the text returned by CriaDeclaracaoParametros
	''' for that list is placed ahead of the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal NumIeg_igo As Int16,  ByVal Num_igo As Int16) As Boolean
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim cmdText AS String = String.Empty		
    listParameters.Add(Parameters.NumIeg_igo,NumIeg_igo)
    listParameters.Add(Parameters.Num_igo,Num_igo)
				cmdText = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		cmdText += "SELECT * FROM [" & QuerySource & "] WHERE " & ""
		
    ' The condition text after WHERE is supplied by the base class's GetWherePrimaryKey; this
    ' method only adds the two key parameters and the SELECT prefix.
    cmdText += MyBase.GetWherePrimaryKey()
		
    Return MyBase.LoadFromSql(cmdText, listParameters, UAUADODB.CommandTypeEnum.adCmdText )
			
	end Function

    ''' <summary>
    ''' A Static local in an instance method, so each entity creates its own
    ''' InadimpEtapaGeralObsColumnNames on the first call and returns that one afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As InadimpEtapaGeralObsColumnNames
        Static wg As InadimpEtapaGeralObsColumnNames
        If wg Is Nothing Then
            wg = New InadimpEtapaGeralObsColumnNames()
        End If
        Return wg
    End Function

    ''' <summary>
    ''' Each typed property reads or writes the current row through the base getters and setters,
    ''' keyed by the cached field slot and the column name.
    ''' </summary>
    Public Overridable Property NumIeg_igo() As  Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumIeg_igo, ColumnNames.NumIeg_igo))
        End Get

        Set 
            MyBase.SetShort(MyBase.GetField(fields.NumIeg_igo, ColumnNames.NumIeg_igo), value)
        End Set
    end Property

    Public Overridable Property Num_igo() As  Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Num_igo, ColumnNames.Num_igo))
        End Get

        Set 
            MyBase.SetShort(MyBase.GetField(fields.Num_igo, ColumnNames.Num_igo), value)
        End Set
    end Property

    Public Overridable Property Obs_igo() As  String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_igo, ColumnNames.Obs_igo))
        End Get

        Set 
            MyBase.SetString(MyBase.GetField(fields.Obs_igo, ColumnNames.Obs_igo), value)
        End Set
    end Property

    Public Overridable Property DataCad_igo() As  DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_igo, ColumnNames.DataCad_igo))
        End Get

        Set 
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_igo, ColumnNames.DataCad_igo), value)
        End Set
    end Property

    Public Overridable Property UsrCad_igo() As  String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_igo, ColumnNames.UsrCad_igo))
        End Get

        Set 
            MyBase.SetString(MyBase.GetField(fields.UsrCad_igo, ColumnNames.UsrCad_igo), value)
        End Set
    end Property


    ''' <summary>
    ''' String twin for NumIeg_igo. A NULL column reads as an empty string. Assigning an empty
    ''' string sets the column to NULL instead of parsing it, and so does assigning Nothing, because
    ''' VB compares Nothing equal to String.Empty.
    ''' </summary>
    Public Overridable Property s_NumIeg_igo() As String
		Get
			if (MyBase.IsColumnNull(ColumnNames.NumIeg_igo)) then
				Return String.Empty
			end if
			Return MyBase.GetShortAsString(MyBase.GetField(fields.NumIeg_igo, ColumnNames.NumIeg_igo))
		End Get
      Set 
			if (String.Empty = value) then				
				MyBase.SetColumnNull(ColumnNames.NumIeg_igo)
				return    
			End if
				' Non-empty text is converted by SetShortAsString and then stored through the
				' typed NumIeg_igo setter, so it follows the same write path as a direct Int16
				' assignment.
				Me.NumIeg_igo = MyBase.SetShortAsString(value)
      End Set
    end Property

    Public Overridable Property s_Num_igo() As String
		Get
			if (MyBase.IsColumnNull(ColumnNames.Num_igo)) then
				Return String.Empty
			end if
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_igo, ColumnNames.Num_igo))
		End Get
      Set 
			if (String.Empty = value) then				
				MyBase.SetColumnNull(ColumnNames.Num_igo)
				return    
			End if
				Me.Num_igo = MyBase.SetShortAsString(value)
      End Set
    end Property

    ''' <summary>
    ''' For the text columns an empty string can never be stored through this setter: "" becomes
    ''' NULL, and NULL reads back as "".
    ''' </summary>
    Public Overridable Property s_Obs_igo() As String
		Get
			if (MyBase.IsColumnNull(ColumnNames.Obs_igo)) then
				Return String.Empty
			end if
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_igo, ColumnNames.Obs_igo))
		End Get
      Set 
			if (String.Empty = value) then				
				MyBase.SetColumnNull(ColumnNames.Obs_igo)
				return    
			End if
				Me.Obs_igo = MyBase.SetStringAsString(value)
      End Set
    end Property

    ''' <summary>
    ''' A NULL DataCad_igo reads as an empty string without going through GetDateTime; non-empty
    ''' input is converted by SetDateTimeAsString before the DateTime setter runs.
    ''' </summary>
    Public Overridable Property s_DataCad_igo() As String
		Get
			if (MyBase.IsColumnNull(ColumnNames.DataCad_igo)) then
				Return String.Empty
			end if
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_igo, ColumnNames.DataCad_igo))
		End Get
      Set 
			if (String.Empty = value) then				
				MyBase.SetColumnNull(ColumnNames.DataCad_igo)
				return    
			End if
				Me.DataCad_igo = MyBase.SetDateTimeAsString(value)
      End Set
    end Property

    Public Overridable Property s_UsrCad_igo() As String
		Get
			if (MyBase.IsColumnNull(ColumnNames.UsrCad_igo)) then
				Return String.Empty
			end if
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_igo, ColumnNames.UsrCad_igo))
		End Get
      Set 
			if (String.Empty = value) then				
				MyBase.SetColumnNull(ColumnNames.UsrCad_igo)
				return    
			End if
				Me.UsrCad_igo = MyBase.SetStringAsString(value)
      End Set
    end Property


	''' <summary>
	''' The column list and the placeholders come from the same loop, so the Nth column always pairs
	''' with the Nth positional "?", and the order set in CreateParameters decides the binding. With
	''' QuerySource InadimpEtapaGeralObs the text is INSERT INTO [InadimpEtapaGeralObs]
	''' ([NumIeg_igo],[Num_igo],[Obs_igo],[DataCad_igo],[UsrCad_igo]) VALUES (?,?,?,?,?).
	''' </summary>
	Protected overrides Function GetInsertCommand() as UAUADODB.Command

				
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
        Dim sqlText As StringBuilder = new StringBuilder()
        
        Dim sqlParameters as StringBuilder = new StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
    
        For each parameter as UAUADODB.Parameter IN cmd.Parameters
			sqlText.Append("[")
			' Parameter names carry an '@' prefix; removing it gives the column name, so @Obs_igo
			' becomes Obs_igo.
			sqlText.Append(parameter.Name.Replace("@",""))
			sqlText.Append("],")		
			
			sqlParameters.Append("?,")		
        Next
		
		' Length - 1 drops the trailing comma that each loop pass leaves; CreateParameters always
		' appends five parameters, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                    QuerySource, _
                                    sqlText.ToString(0, sqlText.Length - 1), _
                                    sqlParameters.ToString(0, sqlParameters.Length - 1))
		
		return cmd
	End Function

	''' <summary>
	''' Uses the same five parameters in the same order as the insert command; the statement text is
	''' produced by the base class from that collection.
	''' </summary>
	Protected overrides Function GetUpdateCommand() as UAUADODB.Command
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		return cmd
	End Function

	''' <summary>
	''' Only the two key parameters are appended, in key order. The command text is the result of
	''' CriaDeclaracaoParametros followed by the DELETE with the base class's primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
		Dim whereSql as StringBuilder = new StringBuilder()

		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.NumIeg_igo)
		cmd.Parameters.Append(Parameters.Num_igo)
		

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		With cmd
			.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		End With

		return cmd
	End Function

	''' <summary>
	''' Fixed order NumIeg_igo, Num_igo, Obs_igo, DataCad_igo, UsrCad_igo; the insert command
	''' depends on it for positional binding.
	''' </summary>
	Private Sub CreateParameters(byval cmd as UAUADODB.Command )
		
		
    cmd.Parameters.Append(Parameters.NumIeg_igo)
    cmd.Parameters.Append(Parameters.Num_igo)
    cmd.Parameters.Append(Parameters.Obs_igo)
    cmd.Parameters.Append(Parameters.DataCad_igo)
    cmd.Parameters.Append(Parameters.UsrCad_igo)
    
	End Sub
	
    ''' <summary>
    ''' Names the two key columns, the same pair passed by LoadByPrimaryKey, GetDeleteCommand and
    ''' the key-only Delete overload.
    ''' </summary>
    Protected overrides Function GetPrimaryKeyFields() As String()
      Return New String() {"NumIeg_igo", "Num_igo"}
    End Function

    ''' <summary>
    ''' Moves to a zero-based row by rewinding and stepping forward, so the cost grows with Index.
    ''' With RowCount 3, Index 2 lands on the third row. Index 5 steps twice and ends on the last
    ''' row, and any Index of zero or less stays on the first row.
    ''' </summary>
    Public Sub Item(byVal Index As Integer)
      
		' With RowCount 0, any Index of zero or more lands here: the loop runs from 0 to -2, so
		' nothing moves and the cursor is only rewound.
		If Index >= MyBase.RowCount Then
            MyBase.Rewind
            For i As Integer = 0 To MyBase.RowCount - 2 Step 1
              MyBase.MoveNext
            Next i
            Return
        End If

        If Index <= 0 Then
            MyBase.Rewind
            Return
        End If

        MyBase.Rewind
        ' Index 1 runs the loop once, leaving the cursor on the second row.
        For i As Integer = 0 To Index-1 Step 1
            MyBase.MoveNext
        Next i
    end Sub


    ''' <summary>
    ''' Gets an joins clause that can add multiple Joins'ing capabilities to your query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is registered with the query only once, on first access, so later reads
            ' return the same list that the query already holds.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get

    End Property

    Private _joins As JoinsProxy = Nothing

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapper on each lookup, or Nothing when the alias is not in the
        ''' list. The wrappers' cached conditions are therefore not shared, but the tear-off still
        ''' finds existing conditions by column name.
        ''' </summary>
        Default Public ReadOnly Property This(ByVal JoinedAlias as String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) = True Then
                    Return New JoinClause(MyBase.This(JoinedAlias))
                Else
                    Return nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and adds join conditions for this table's columns, reusing any
    ''' condition already stored under the same key.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        Private _NumIeg_igo_J As JoinCondition = Nothing
        Private _Num_igo_J As JoinCondition = Nothing
        Private _Obs_igo_J As JoinCondition = Nothing
        Private _DataCad_igo_J As JoinCondition = Nothing
        Private _UsrCad_igo_J As JoinCondition = Nothing

        ''' <summary>
        ''' These two forward to the result-column methods of the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(byVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the five caches together, since a cache left set would
        ''' return a condition that is no longer in the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumIeg_igo_J = Nothing
            _Num_igo_J = Nothing
            _Obs_igo_J = Nothing
            _DataCad_igo_J = Nothing
            _UsrCad_igo_J = Nothing
        End Sub

        Public Function AddJoinCondition( byVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.EQUAL) As JoinCondition
            Dim ColumnFullName As String
            If FromJoinClause Is Nothing Then
                ColumnFullName =  ColumnParameter.Name.Replace("@","") 
            Else
                ColumnFullName =  "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If
            
            If _joinparameter.JoinConditions.ContainsKey(ColumnFullName) Then
                Return _joinparameter.JoinConditions(ColumnFullName)
            Else

                ' New conditions made here pass Nothing as the last constructor argument, while
                ' the tear-off properties pass the table name.
                Dim jCondition As JoinCondition = New JoinCondition(ColumnFullName, ColumnParameter, "", Operand, False, Nothing, nothing)
                _joinparameter.AddJoinCondition(jCondition)

                return jCondition

            End If

        End Function

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = jParameter
        End Sub

        ''' <summary>
        ''' Caches the condition from the tear-off; the tear-off itself already returns the existing
        ''' condition when the column key is present, so the cache saves only the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property NumIeg_igo() As JoinCondition 
            Get

                If _NumIeg_igo_J Is Nothing Then
                    _NumIeg_igo_J = TearOff.NumIeg_igo
                End If
                Return _NumIeg_igo_J

            End Get
        End Property

        Public ReadOnly Property Num_igo() As JoinCondition 
            Get

                If _Num_igo_J Is Nothing Then
                    _Num_igo_J = TearOff.Num_igo
                End If
                Return _Num_igo_J

            End Get
        End Property

        Public ReadOnly Property Obs_igo() As JoinCondition 
            Get

                If _Obs_igo_J Is Nothing Then
                    _Obs_igo_J = TearOff.Obs_igo
                End If
                Return _Obs_igo_J

            End Get
        End Property

        Public ReadOnly Property DataCad_igo() As JoinCondition 
            Get

                If _DataCad_igo_J Is Nothing Then
                    _DataCad_igo_J = TearOff.DataCad_igo
                End If
                Return _DataCad_igo_J

            End Get
        End Property

        Public ReadOnly Property UsrCad_igo() As JoinCondition 
            Get

                If _UsrCad_igo_J Is Nothing Then
                    _UsrCad_igo_J = TearOff.UsrCad_igo
                End If
                Return _UsrCad_igo_J

            End Get
        End Property


        ''' <summary>
        ''' Created once per JoinClause around the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
			
			Public Sub New (ByVal joinclause as JoinParameter)
				Me._clause = joinclause
			End Sub
		

            ''' <summary>
            ''' Looks up the bare column name first and creates an equality condition only when none
            ''' exists, so repeated reads never add a second condition for this column.
            ''' </summary>
            Public ReadOnly Property NumIeg_igo() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumIeg_igo) Then
                        where = _clause.JoinConditions(ColumnNames.NumIeg_igo)
                    Else
                        where = New JoinCondition(ColumnNames.NumIeg_igo, Parameters.NumIeg_igo, "", WhereParameter.Operand.EQUAL, False, Nothing, "InadimpEtapaGeralObs")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Num_igo() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_igo) Then
                        where = _clause.JoinConditions(ColumnNames.Num_igo)
                    Else
                        where = New JoinCondition(ColumnNames.Num_igo, Parameters.Num_igo, "", WhereParameter.Operand.EQUAL, False, Nothing, "InadimpEtapaGeralObs")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obs_igo() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_igo) Then
                        where = _clause.JoinConditions(ColumnNames.Obs_igo)
                    Else
                        where = New JoinCondition(ColumnNames.Obs_igo, Parameters.Obs_igo, "", WhereParameter.Operand.EQUAL, False, Nothing, "InadimpEtapaGeralObs")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_igo() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_igo) Then
                        where = _clause.JoinConditions(ColumnNames.DataCad_igo)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_igo, Parameters.DataCad_igo, "", WhereParameter.Operand.EQUAL, False, Nothing, "InadimpEtapaGeralObs")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_igo() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_igo) Then
                        where = _clause.JoinConditions(ColumnNames.UsrCad_igo)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_igo, Parameters.UsrCad_igo, "", WhereParameter.Operand.EQUAL, False, Nothing, "InadimpEtapaGeralObs")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


			Private _clause as JoinParameter
        End Class
    End Class

	
	#Region "Standard SET/GET Type Functions"
	
	''' <summary>
	''' Only forwards to ValidaDadosNotNull; the Catch rethrows with Throw, so the caller sees the
	''' original exception and stack trace.
	''' </summary>
	Private sub ValidaDados(objInadimpEtapaGeralObsInfo as InadimpEtapaGeralObsInfo)
		Try
			ValidaDadosNotNull(objInadimpEtapaGeralObsInfo)
			
		Catch ex As Exception
        	Throw
		End Try
	end sub

    Private sub ValidaDELETE(NumIeg_igo As int16,Num_igo As int16)
	end sub

	''' <summary>
	''' Builds a comma-terminated list of missing required fields and throws once with all of them:
	''' an info with Obs_igo and UsrCad_igo both Nothing gives "Obs_igo,UsrCad_igo,". The key fields
	''' are Int16 and are not checked.
	''' </summary>
	Private sub ValidaDadosNotNull(objInadimpEtapaGeralObsInfo as InadimpEtapaGeralObsInfo)
		Dim strCampos As String = ""
		Try
			if ( objInadimpEtapaGeralObsInfo.Obs_igo Is Nothing ) then
				strCampos &= "Obs_igo,"
			End if
			' DataCad_igo counts as missing when it equals the value CDate gives for this
			' midnight-only string.
			if ( objInadimpEtapaGeralObsInfo.DataCad_igo = CDate("#12:00:00 AM#") ) then
				strCampos &= "DataCad_igo,"
			End if
			if ( objInadimpEtapaGeralObsInfo.UsrCad_igo Is Nothing ) then
				strCampos &= "UsrCad_igo,"
			End if
			if Not (strCampos = "") then
            	Throw new ExceptionValoresInvalidos("",strCampos)
			End If
		Catch ex As Exception
        	Throw
		End Try
	End sub

	''' <summary>
	''' Works as an upsert on the loaded rows. With rows present it searches by key and adds a row
	''' only when the search ends at EOF; otherwise the matching row becomes current and is
	''' overwritten. With no rows it adds directly. Validation runs first, so no row is touched for
	''' invalid input.
	''' </summary>
	Public Overloads Sub AddNew(objInadimpEtapaGeralObsInfo as InadimpEtapaGeralObsInfo)
		try
			ValidaDados(objInadimpEtapaGeralObsInfo)
			If Not (MyBase.RowCount = 0) then
                    Call MyBase.FindByPrimaryKey(objInadimpEtapaGeralObsInfo)
				If (Me.DefaultView.EOF = true ) then
                        MyBase.AddNew()
				End if
            Else
                MyBase.AddNew()
            End If
			' All five columns are assigned, including the keys, whether the row is new or was
			' found.
			NumIeg_igo = objInadimpEtapaGeralObsInfo.NumIeg_igo
			Num_igo = objInadimpEtapaGeralObsInfo.Num_igo
			Obs_igo = objInadimpEtapaGeralObsInfo.Obs_igo
			DataCad_igo = objInadimpEtapaGeralObsInfo.DataCad_igo
			UsrCad_igo = objInadimpEtapaGeralObsInfo.UsrCad_igo
		Catch ex As Exception
        	Throw
		End Try
	end sub

	''' <summary>
	''' Validates before handing the whole info to the base Insert, so a missing required field
	''' throws ExceptionValoresInvalidos before any base call.
	''' </summary>
	Public Sub Insert(objInadimpEtapaGeralObsInfo as InadimpEtapaGeralObsInfo)
		try
			ValidaDados(objInadimpEtapaGeralObsInfo)

            MyBase.Insert(objInadimpEtapaGeralObsInfo)
		Catch ex As Exception
        	Throw
		End Try
	end sub

	''' <summary>
	''' Same validation as Insert, then the base Alter receives the info unchanged.
	''' </summary>
	Public Sub Alter(objInadimpEtapaGeralObsInfo as InadimpEtapaGeralObsInfo)
		try			
			ValidaDados(objInadimpEtapaGeralObsInfo)

            MyBase.Alter(objInadimpEtapaGeralObsInfo)

		Catch ex As Exception
        	Throw
		End Try
	end sub
	
	''' <summary>
	''' Only the two keys are set on the temporary info and the other fields keep their defaults;
	''' the info overload below copies just the keys for its row search.
	''' </summary>
	Public Sub Delete(NumIeg_igo as Int16,Num_igo as Int16)
		Try

			ValidaDELETE(NumIeg_igo,Num_igo)
			
			Dim objInadimpEtapaGeralObs_temp As InadimpEtapaGeralObsInfo = new InadimpEtapaGeralObsInfo()
			objInadimpEtapaGeralObs_temp.NumIeg_igo = NumIeg_igo 
			objInadimpEtapaGeralObs_temp.Num_igo = Num_igo 

            Call Delete(objInadimpEtapaGeralObs_temp)
		Catch ex As Exception
        	Throw
		End Try
	End Sub

	''' <summary>
	''' After the base Delete, the loaded rows are updated to match. When any rows are loaded, the
	''' current position and filter are saved, and the row with the same keys is found, removed from
	''' the view and its change accepted. The position and filter are then restored.
	''' </summary>
	Public Sub Delete(objInadimpEtapaGeralObsInfo As InadimpEtapaGeralObsInfo)
		dim objInadimpEtapaGeralObs_temp As InadimpEtapaGeralObs = new InadimpEtapaGeralObs()

		Try

			ValidaDELETE(objInadimpEtapaGeralObsInfo.NumIeg_igo,objInadimpEtapaGeralObsInfo.Num_igo)

            MyBase.Delete(objInadimpEtapaGeralObsInfo)
			if Not(MyBase.RowCount = 0) Then

                Call MyBase.ArmazenarPosicaoEFiltro()

				' A fresh info carrying only the two keys is used for the search.
				dim objInadimpEtapaGeralObsInfo_Temp as new InadimpEtapaGeralObsInfo()
				
                objInadimpEtapaGeralObsInfo_Temp.NumIeg_igo = objInadimpEtapaGeralObsInfo.NumIeg_igo 
              	objInadimpEtapaGeralObsInfo_Temp.Num_igo = objInadimpEtapaGeralObsInfo.Num_igo 
            	
				Call MyBase.FindByPrimaryKey(objInadimpEtapaGeralObsInfo_Temp)
				' EOF after the search means no loaded row has these keys, so nothing is removed
				' locally.
				if not (Me.DefaultView.EOF) Then          
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' AcceptChanges is limited to the current record, so only the removed row's
					' change is accepted here.
					AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End if
            	
                Call MyBase.RestaurarPosicaoFiltro()
            End If
		Catch ex As Exception
        	Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the five typed properties of the current row into a new info.
	''' </summary>
	Public Function GetInfoData() as InadimpEtapaGeralObsInfo
	  dim objInadimpEtapaGeralObsInfo as new InadimpEtapaGeralObsInfo()

	  ' The condition is false when EOF or BOF is true, where there is no current row. In that
	  ' case the returned object keeps its default field values.
	  If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

    		    objInadimpEtapaGeralObsInfo.NumIeg_igo =  NumIeg_igo

    		    objInadimpEtapaGeralObsInfo.Num_igo =  Num_igo

    		    objInadimpEtapaGeralObsInfo.Obs_igo =  Obs_igo

    		    objInadimpEtapaGeralObsInfo.DataCad_igo =  DataCad_igo

    		    objInadimpEtapaGeralObsInfo.UsrCad_igo =  UsrCad_igo

			End If

		return objInadimpEtapaGeralObsInfo
	End Function

	
	#End Region	 

    #Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read. Names start with '@'; the sizes are
    ''' 1000 for Obs_igo and 8 for UsrCad_igo, and 0 for the SmallInt and DateTime columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters        

        Public Shared ReadOnly Property NumIeg_igo() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumIeg_igo", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_igo() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_igo", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_igo() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_igo", System.Data.SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_igo() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_igo", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_igo() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_igo", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
    #End Region	

    #Region "ColumnNames"

    ''' <summary>
    ''' Constants used as column names by the where, aggregate and join parameters and by GetField;
    ''' they match the parameter names without '@'.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const NumIeg_igo As String = "NumIeg_igo"
        Public Const Num_igo As String = "Num_igo"
        Public Const Obs_igo As String = "Obs_igo"
        Public Const DataCad_igo As String = "DataCad_igo"
        Public Const UsrCad_igo As String = "UsrCad_igo"

    End Class


    ''' <summary>
    ''' Exposes the same names as read-only instance properties to COM clients, and ColumnNamesCOM
    ''' returns an instance of it.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class InadimpEtapaGeralObsColumnNames

        Public ReadOnly Property NumIeg_igo() As String
            Get
                Return ColumnNames.NumIeg_igo
            End Get
        End Property
        Public ReadOnly Property Num_igo() As String
            Get
                Return ColumnNames.Num_igo
            End Get
        End Property
        Public ReadOnly Property Obs_igo() As String
            Get
                Return ColumnNames.Obs_igo
            End Get
        End Property
        Public ReadOnly Property DataCad_igo() As String
            Get
                Return ColumnNames.DataCad_igo
            End Get
        End Property
        Public ReadOnly Property UsrCad_igo() As String
            Get
                Return ColumnNames.UsrCad_igo
            End Get
        End Property

    End Class
    #End Region	

    ''' <summary>
    ''' Storage for one UAUADODB.Field per column, read by the typed properties through the fields
    ''' member.
    ''' </summary>
    Private Class MyFields
        Private _NumIeg_igo As UAUADODB.Field
        Private _Num_igo As UAUADODB.Field
        Private _Obs_igo As UAUADODB.Field
        Private _DataCad_igo As UAUADODB.Field
        Private _UsrCad_igo As UAUADODB.Field

        Public Property NumIeg_igo() As UAUADODB.Field
            Get
                Return _NumIeg_igo
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumIeg_igo = value
            End Set
        End Property

        Public Property Num_igo() As UAUADODB.Field
            Get
                Return _Num_igo
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_igo = value
            End Set
        End Property

        Public Property Obs_igo() As UAUADODB.Field
            Get
                Return _Obs_igo
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obs_igo = value
            End Set
        End Property

        Public Property DataCad_igo() As UAUADODB.Field
            Get
                Return _DataCad_igo
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCad_igo = value
            End Set
        End Property

        Public Property UsrCad_igo() As UAUADODB.Field
            Get
                Return _UsrCad_igo
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrCad_igo = value
            End Set
        End Property
    End Class
	
End Class
