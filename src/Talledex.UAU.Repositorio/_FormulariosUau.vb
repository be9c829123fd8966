' Gives the FormulariosUau table a typed data-access entity built on SqlClientEntity. It loads
' rows with generated SQL, exposes each of the five columns as a typed property and as a string
' property, and checks required fields before AddNew, Insert and Alter. Where and Aggregate
' clauses add conditions to the shared Query object of the entity, and Joins registers a join list
' with that same Query. Insert, update and delete commands are built from one parameter list,
' whose order fixes both the column list and the positional placeholders. The constructor must
' have set QuerySource before any of this SQL is built.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit, so callers use a subclass (for example FormulariosUau, which Delete instantiates);
''' every member here reads or writes the current row of the loaded recordset.
''' </summary>
Public MustInherit Class _FormulariosUau
	Inherits SqlClientEntity

	Public Sub New()
		' Every SQL string and every where registration in this class uses QuerySource as the
		' table name, so it has to be set before any load or command is built.
		Me.QuerySource = "FormulariosUau"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with no parameters; a Nothing parameter list is passed through to
	''' LoadFromSql as is.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row or rows matching one Cod_frm value by sending a parameter-declaration prefix
	''' followed by a SELECT whose predicate comes from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Cod_frm As String) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePk As String = ""
		parametros.Add(Parameters.Cod_frm, Cod_frm)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' wherePk is still empty here, so this line leaves the text ending in "WHERE "; the real
		' predicate is only added when LoadFromSql is called below.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
		' The key predicate is fetched after the SELECT text is built and appended at the call, so
		' the final text is the declarations, then "SELECT * FROM [FormulariosUau] WHERE ", then
		' the key predicate.
		wherePk = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & wherePk, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions on the entity's Query; each column property registers one equality
	''' WhereParameter against QuerySource the first time it is read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	public class WhereClause

		public sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created lazily and kept for the life of this clause, so every cached column property
		''' goes through the same tear-off instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				if(_tearOff Is Nothing) then
					_tearOff = new TearOffWhereParameter(Me)
				end if

				return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, each read of a property here creates and
		''' registers a new WhereParameter, so reading Cod_frm twice adds two conditions to the
		''' Query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		public class TearOffWhereParameter

			public sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Cod_frm() As WhereParameter
				Get
					' Each condition starts as Equal on the column name, paired with the matching
					' parameter definition; a caller can change the returned object after it is
					' registered.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_frm, Parameters.Cod_frm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_frm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_frm, Parameters.Descr_frm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_frm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_frm, Parameters.DataCad_frm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_frm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_frm, Parameters.UsrCad_frm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_frm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_frm, Parameters.AtInat_frm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers a condition through the tear-off and caches it; later reads
		''' return that same object, so the Query gets at most one condition per column until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Cod_frm() As WhereParameter 
			Get
				If _Cod_frm_W Is Nothing Then
					_Cod_frm_W = TearOff.Cod_frm
				End If
				Return _Cod_frm_W
			End Get
		End Property

		Public ReadOnly Property Descr_frm() As WhereParameter 
			Get
				If _Descr_frm_W Is Nothing Then
					_Descr_frm_W = TearOff.Descr_frm
				End If
				Return _Descr_frm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_frm() As WhereParameter 
			Get
				If _DataCad_frm_W Is Nothing Then
					_DataCad_frm_W = TearOff.DataCad_frm
				End If
				Return _DataCad_frm_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_frm() As WhereParameter 
			Get
				If _UsrCad_frm_W Is Nothing Then
					_UsrCad_frm_W = TearOff.UsrCad_frm
				End If
				Return _UsrCad_frm_W
			End Get
		End Property

		Public ReadOnly Property AtInat_frm() As WhereParameter 
			Get
				If _AtInat_frm_W Is Nothing Then
					_AtInat_frm_W = TearOff.AtInat_frm
				End If
				Return _AtInat_frm_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the condition objects that have been registered; Nothing means the
		''' column has no condition yet.
		''' </summary>
		Private _Cod_frm_W As WhereParameter = Nothing
		Private _Descr_frm_W As WhereParameter = Nothing
		Private _DataCad_frm_W As WhereParameter = Nothing
		Private _UsrCad_frm_W As WhereParameter = Nothing
		Private _AtInat_frm_W As WhereParameter = Nothing

		''' <summary>
		''' The local caches and the Query's where list are cleared together, so the next column
		''' read registers a fresh condition instead of returning one the Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Cod_frm_W = Nothing
		_Descr_frm_W = Nothing
		_DataCad_frm_W = Nothing
		_UsrCad_frm_W = Nothing
		_AtInat_frm_W = Nothing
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
	''' <summary>
	''' Mirrors WhereClause for aggregates: cached column properties register one AggregateParameter
	''' each through a lazily built tear-off, and AggregateClauseReset clears both the caches and
	''' the Query's aggregate list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if(_tearOff Is Nothing) then
					_tearOff = new TearOffAggregateParameter(Me)
				end if

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Cod_frm() As AggregateParameter
				Get
					' Reading the tear-off property directly always appends a new aggregate to the
					' Query, even when one already exists for that column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_frm, Parameters.Cod_frm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_frm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_frm, Parameters.Descr_frm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_frm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_frm, Parameters.DataCad_frm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_frm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_frm, Parameters.UsrCad_frm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_frm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_frm, Parameters.AtInat_frm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		#Region "Where Clause"
		        
		''' <summary>
		''' Cached, so repeated reads return the single aggregate registered for Cod_frm until
		''' AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Cod_frm() As AggregateParameter 
			Get
				If _Cod_frm_W Is Nothing Then
					_Cod_frm_W = TearOff.Cod_frm
				End If
				Return _Cod_frm_W
			End Get
		End Property

		Public ReadOnly Property Descr_frm() As AggregateParameter 
			Get
				If _Descr_frm_W Is Nothing Then
					_Descr_frm_W = TearOff.Descr_frm
				End If
				Return _Descr_frm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_frm() As AggregateParameter 
			Get
				If _DataCad_frm_W Is Nothing Then
					_DataCad_frm_W = TearOff.DataCad_frm
				End If
				Return _DataCad_frm_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_frm() As AggregateParameter 
			Get
				If _UsrCad_frm_W Is Nothing Then
					_UsrCad_frm_W = TearOff.UsrCad_frm
				End If
				Return _UsrCad_frm_W
			End Get
		End Property

		Public ReadOnly Property AtInat_frm() As AggregateParameter 
			Get
				If _AtInat_frm_W Is Nothing Then
					_AtInat_frm_W = TearOff.AtInat_frm
				End If
				Return _AtInat_frm_W
			End Get
		End Property

		Private _Cod_frm_W As AggregateParameter = Nothing
		Private _Descr_frm_W As AggregateParameter = Nothing
		Private _DataCad_frm_W As AggregateParameter = Nothing
		Private _UsrCad_frm_W As AggregateParameter = Nothing
		Private _AtInat_frm_W As AggregateParameter = Nothing

		''' <summary>
		''' The caches have to be cleared together with FlushAggregateParameters; otherwise a later
		''' read would return an aggregate the Query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

	    _Cod_frm_W = Nothing
		_Descr_frm_W = Nothing
		_DataCad_frm_W = Nothing
		_UsrCad_frm_W = Nothing
		_AtInat_frm_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		End Sub

		#End Region	
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	

	''' <summary>
	''' One AggregateClause per entity, created on first use; it shares the entity's Query with the
	''' Where clause.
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
	''' Builds a positional INSERT whose column list and "?" placeholders both follow the parameter
	''' order set by CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim sqlColumns As StringBuilder = New StringBuilder
		Dim sqlParams As StringBuilder = New StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
		
		' Each parameter name with "@" removed becomes a bracketed column name, so "@Cod_frm"
		' gives "[Cod_frm],"; one "?," goes into the values list for each parameter.
		For Each p As UAUADODB.Parameter In cmd.Parameters			
			sqlColumns.Append("[")
			sqlColumns.Append(p.Name.Replace("@", ""))
			sqlColumns.Append("],")
			sqlParams.Append("?,")
		Next	
	
	    ' ToString(0, Length - 1) removes the trailing comma, giving INSERT INTO [FormulariosUau]
	    ' ([Cod_frm],[Descr_frm],[DataCad_frm],[UsrCad_frm],[AtInat_frm]) VALUES (?,?,?,?,?); this
	    ' relies on CreateParameters having appended at least one parameter.
	    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlParams.ToString(0, sqlParams.Length - 1))
			
		Return cmd


	End Function	

	''' <summary>
	''' Uses the same five parameters as the insert, and the base class turns that collection into
	''' the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
	
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd	

	End Function	


	''' <summary>
	''' The delete needs only the key parameter, and its text is the helper's declaration output for
	''' that parameter followed by the DELETE statement.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
	Dim sqlWhere As New StringBuilder
	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
       
		cmd.Parameters.Append(Parameters.Cod_frm)
		' CommandText is assigned here first and then extended with &=, so the helper's output
		' always comes before the DELETE.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)				
			
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
		Return cmd

	End Function	
					
	''' <summary>
	''' The append order is the column order used by both insert and update; reordering it changes
	''' the generated column list and placeholder positions together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)		

		cmd.Parameters.Append(Parameters.Cod_frm)
		cmd.Parameters.Append(Parameters.Descr_frm)
		cmd.Parameters.Append(Parameters.DataCad_frm)
		cmd.Parameters.Append(Parameters.UsrCad_frm)
		cmd.Parameters.Append(Parameters.AtInat_frm)
	End Sub

	''' <summary>
	''' Cod_frm is the only key column this class names; LoadByPrimaryKey and GetDeleteCommand both
	''' append the base class's key predicate.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"Cod_frm"}
           	
	End Function						


	''' <summary>
	''' Positions the cursor by stepping from the first row. Index &lt;= 0 selects the first
	''' row. An Index at or beyond RowCount steps RowCount - 1 times, which leaves the cursor
	''' on the last row. Example: with 3 rows, Index 2 takes two MoveNext calls and lands on
	''' the third row; Index 5 takes two.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

	If Index >= Me.RowCount Then
		Me.Rewind
		For i As Integer = 0 To Me.RowCount -2
			Me.MoveNext
		Next

		return 
	End If
	
	If Index <= 0 then
		Me.Rewind()
		return
	End If

	' For 0 < Index < RowCount the loop runs Index times starting from the first row, so the
	' cursor ends on the row at that zero-based position.
	Me.Rewind()
		For i As Integer = 0 To Index -1
			Me.MoveNext
	    Next
		
	End Sub


    ''' <summary>
    ''' Creates the join list on first access and registers it with the Query once; later reads
    ''' return the same list without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy 
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return(_joins)
		End Get
	End Property

	#Region "JoinClause"
	''' <summary>
	''' Wraps a single JoinParameter so callers can add join conditions and choose result columns
	''' from the joined table; cached condition properties avoid fetching the same condition twice
	''' through one wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' The tear-off works on the JoinParameter directly, so it looks up conditions already held
		''' by that parameter instead of depending on this wrapper's caches.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if(_tearOff Is Nothing) then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				end if

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' The parameter's conditions and the local caches are cleared together, so a later
		''' property read creates a new condition rather than returning one that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Cod_frm_J = Nothing
			Me._Descr_frm_J = Nothing
			Me._DataCad_frm_J = Nothing
			Me._UsrCad_frm_J = Nothing
			Me._AtInat_frm_J = Nothing
		End Sub
		
		'Junção com mais de uma condição 
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' The key for the condition is the bare column name when FromJoinClause is Nothing,
			' otherwise "[alias].[column]"; with alias F and @Cod_frm it becomes "[F].[Cod_frm]".
			Dim FromColumnNameInclusive As String
			Dim column As JoinCondition				

			If FromJoinClause Is Nothing Then
			    FromColumnNameInclusive = ColumnParameter.Name.Replace("@", "")
			Else
				FromColumnNameInclusive = "["&  FromJoinClause._joinparameter.JoinedAlias  & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		    End If

		    ' When a condition with the same key already exists it is returned unchanged, so a
		    ' second call with a different Operand does not replace the first condition's operand.
		    If Not Me._joinparameter.JoinConditions.ContainsKey(FromColumnNameInclusive) Then
   					column = New JoinCondition(FromColumnNameInclusive, ColumnParameter, "", Operand, False, Nothing, Nothing)
   					Me._joinparameter.AddJoinCondition(column)
			Else
				column = Me._joinparameter.JoinConditions(FromColumnNameInclusive)
			End If

			Return column
		End Function

	    
		Public ReadOnly Property Cod_frm() As JoinCondition
			Get
				If _Cod_frm_J Is Nothing Then
					_Cod_frm_J = TearOff.Cod_frm
				End If
				Return _Cod_frm_J
			End Get
		End Property

		Public ReadOnly Property Descr_frm() As JoinCondition
			Get
				If _Descr_frm_J Is Nothing Then
					_Descr_frm_J = TearOff.Descr_frm
				End If
				Return _Descr_frm_J
			End Get
		End Property

		Public ReadOnly Property DataCad_frm() As JoinCondition
			Get
				If _DataCad_frm_J Is Nothing Then
					_DataCad_frm_J = TearOff.DataCad_frm
				End If
				Return _DataCad_frm_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_frm() As JoinCondition
			Get
				If _UsrCad_frm_J Is Nothing Then
					_UsrCad_frm_J = TearOff.UsrCad_frm
				End If
				Return _UsrCad_frm_J
			End Get
		End Property

		Public ReadOnly Property AtInat_frm() As JoinCondition
			Get
				If _AtInat_frm_J Is Nothing Then
					_AtInat_frm_J = TearOff.AtInat_frm
				End If
				Return _AtInat_frm_J
			End Get
		End Property


		#Region "TearOff's"
		''' <summary>
		''' Each property looks up its condition by the plain column name and creates one, tagged
		''' with the table name FormulariosUau, only when none exists, so repeated reads never add
		''' duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	

		
			Public ReadOnly Property Cod_frm() As JoinCondition
				Get
				
			        Dim column As JoinCondition

					If Not _clause.JoinConditions.ContainsKey(ColumnNames.Cod_frm) Then
							' New conditions start with the Equal operand and an empty third
							' argument; the owning JoinParameter keeps them in its JoinConditions
							' dictionary.
							column = New JoinCondition(ColumnNames.Cod_frm, Parameters.Cod_frm, "", WhereParameter.Operand.Equal, False, Nothing, "FormulariosUau")
							Me._clause.AddJoinCondition(column)
					Else
						column = Me._clause.JoinConditions(ColumnNames.Cod_frm)
					End If
					
					Return column
					
				End Get
			End Property

			Public ReadOnly Property Descr_frm() As JoinCondition
				Get
				
			        Dim column As JoinCondition

					If Not _clause.JoinConditions.ContainsKey(ColumnNames.Descr_frm) Then
							column = New JoinCondition(ColumnNames.Descr_frm, Parameters.Descr_frm, "", WhereParameter.Operand.Equal, False, Nothing, "FormulariosUau")
							Me._clause.AddJoinCondition(column)
					Else
						column = Me._clause.JoinConditions(ColumnNames.Descr_frm)
					End If
					
					Return column
					
				End Get
			End Property

			Public ReadOnly Property DataCad_frm() As JoinCondition
				Get
				
			        Dim column As JoinCondition

					If Not _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_frm) Then
							column = New JoinCondition(ColumnNames.DataCad_frm, Parameters.DataCad_frm, "", WhereParameter.Operand.Equal, False, Nothing, "FormulariosUau")
							Me._clause.AddJoinCondition(column)
					Else
						column = Me._clause.JoinConditions(ColumnNames.DataCad_frm)
					End If
					
					Return column
					
				End Get
			End Property

			Public ReadOnly Property UsrCad_frm() As JoinCondition
				Get
				
			        Dim column As JoinCondition

					If Not _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_frm) Then
							column = New JoinCondition(ColumnNames.UsrCad_frm, Parameters.UsrCad_frm, "", WhereParameter.Operand.Equal, False, Nothing, "FormulariosUau")
							Me._clause.AddJoinCondition(column)
					Else
						column = Me._clause.JoinConditions(ColumnNames.UsrCad_frm)
					End If
					
					Return column
					
				End Get
			End Property

			Public ReadOnly Property AtInat_frm() As JoinCondition
				Get
				
			        Dim column As JoinCondition

					If Not _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_frm) Then
							column = New JoinCondition(ColumnNames.AtInat_frm, Parameters.AtInat_frm, "", WhereParameter.Operand.Equal, False, Nothing, "FormulariosUau")
							Me._clause.AddJoinCondition(column)
					Else
						column = Me._clause.JoinConditions(ColumnNames.AtInat_frm)
					End If
					
					Return column
					
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

	    Private _Cod_frm_J As JoinCondition = Nothing
		Private _Descr_frm_J As JoinCondition = Nothing
		Private _DataCad_frm_J As JoinCondition = Nothing
		Private _UsrCad_frm_J As JoinCondition = Nothing
		Private _AtInat_frm_J As JoinCondition = Nothing

	    Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class			
	''' <summary>
	''' Gives access to the joins by alias; an unknown alias returns Nothing instead of throwing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		inherits ListJoinsParameter
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias)=True Then 
					' Each lookup wraps the stored JoinParameter in a new JoinClause, so the
					' cached condition slots are not shared between separate lookups, even though
					' the conditions stored in the JoinParameter are.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property		
	End Class
	
	Private _joins As JoinsProxy = Nothing
	#End Region

	
	''' <summary>
	''' Run before Insert, Alter and the AddNew overload; an ExceptionValoresInvalidos from the
	''' required-field check reaches the caller unchanged.
	''' </summary>
	Private sub ValidaDados(byval objFormulariosUauInfo as FormulariosUauInfo)
	
		Try
	
			Call ValidaDadosNotNull(objFormulariosUauInfo)
			
		Catch ex As Exception 
			Throw
		End Try
	
	End Sub

	Private sub ValidaDELETE(byVal Cod_frm as String)
						
	End Sub							

	''' <summary>
	''' Collects the name of every missing required field followed by a comma, then throws once;
	''' Cod_frm and UsrCad_frm both Nothing gives "Cod_frm,UsrCad_frm,".
	''' </summary>
	Private Sub ValidaDadosNotNull(byval objFormulariosUauInfo as FormulariosUauInfo)

		dim campoinvalido AS String = ""
	    try 		
			
		if objFormulariosUauInfo.Cod_frm Is Nothing then 
			campoinvalido = campoinvalido & "Cod_frm,"  
		end if
		if objFormulariosUauInfo.Descr_frm Is Nothing then 
			campoinvalido = campoinvalido & "Descr_frm,"  
		end if
		' The date cannot be Nothing, so a DataCad_frm equal to the midnight value CDate produces
		' from this literal is what counts as missing.
		if objFormulariosUauInfo.DataCad_frm = CDate("#12:00:00 AM#") then 
			campoinvalido = campoinvalido & "DataCad_frm,"  
		end if
		if objFormulariosUauInfo.UsrCad_frm Is Nothing then 
			campoinvalido = campoinvalido & "UsrCad_frm,"  
		end if

		' AtInat_frm is never checked, because a Byte always holds a value.
		if campoinvalido <> "" then 
			throw new ExceptionValoresInvalidos("",campoinvalido)
		end if
		
		Catch ex As Exception 
			throw 
		End Try		
	
	End Sub

	''' <summary>
	''' Fills the current row from the info object, reusing an existing row with the same Cod_frm
	''' when the recordset already holds rows.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objFormulariosUauInfo As FormulariosUauInfo) 
	
		Try
		
			Call Me.ValidaDados(objFormulariosUauInfo)
			
			' With an empty recordset no search is made and a new row is always added.
			if Me.RowCount <> 0 then
				Call FindByPrimaryKey(objFormulariosUauInfo)
				
				' A key match leaves the cursor on that row, and the assignments below overwrite
				' it instead of adding a duplicate.
				if Me.DefaultView.EOF then
					Call MyBase.AddNew()
				
				End if
				
			Else
				Call MyBase.AddNew()
			
			End if
			
			' The column values are written to whichever row is current at this point: either the
			' new row or the matched one.
			Me.Cod_frm = objFormulariosUauInfo.Cod_frm
			Me.Descr_frm = objFormulariosUauInfo.Descr_frm
			Me.DataCad_frm = objFormulariosUauInfo.DataCad_frm
			Me.UsrCad_frm = objFormulariosUauInfo.UsrCad_frm
			Me.AtInat_frm = objFormulariosUauInfo.AtInat_frm
			
		Catch ex As Exception
			Throw
		End Try
	
	End Sub

	
	''' <summary>
	''' Validation must pass before the base insert runs; a validation failure leaves the data
	''' untouched.
	''' </summary>
	Public Sub Insert(ByVal objFormulariosUauInfo As FormulariosUauInfo) 
	
		Try
			
			Call Me.ValidaDados(objFormulariosUauInfo)
			
			Call MyBase.Insert(objFormulariosUauInfo)
		Catch ex As Exception
			Throw
		End Try
	
	End Sub

	''' <summary>
	''' Alter goes through the same required-field checks as Insert, so a missing Descr_frm, for
	''' example, blocks the update.
	''' </summary>
	Public Sub Alter(ByVal objFormulariosUauInfo As FormulariosUauInfo) 
	
		Try
			
			Call Me.ValidaDados(objFormulariosUauInfo)
			
			Call MyBase.Alter(objFormulariosUauInfo)
			
		Catch ex As Exception
			Throw
		End Try
	
	End Sub

	''' <summary>
	''' Builds an info object holding only the key and hands it to the other Delete overload, which
	''' needs nothing besides Cod_frm.
	''' </summary>
	Public Sub Delete(ByVal Cod_frm as String) 
	
		Try
			
			Call Me.ValidaDELETE(Cod_frm)
			
			Dim objFormulariosUauInfo as new FormulariosUauInfo
			objFormulariosUauInfo.Cod_frm = Cod_frm
			Call Me.Delete(objFormulariosUauInfo)
			
		Catch ex As Exception 
			Throw
		End Try
	
	End Sub
	
	''' <summary>
	''' Deletes through the base class and then, when rows are loaded, removes the matching row from
	''' the loaded view as well, so the recordset in memory stays in step.
	''' </summary>
	Public Sub Delete(ByVal objFormulariosUauInfo As FormulariosUauInfo) 
	
		Dim objFormulariosUau as new FormulariosUau 
		
		Try
			
			Call Me.ValidaDELETE(objFormulariosUauInfo.Cod_frm)
			
			Call MyBase.Delete(objFormulariosUauInfo)
			' When no rows are loaded there is nothing to remove locally, so the cursor and filter
			' steps are skipped.
			If Me.RowCount <> 0 then
				' The search below moves the cursor and may change the filter, so both are saved
				' first and restored afterwards.
				Call Me.ArmazenarPosicaoEFiltro()
				Dim objTempFormulariosUauInfo As FormulariosUauInfo = New FormulariosUauInfo
				objTempFormulariosUauInfo.Cod_frm = objFormulariosUauInfo.Cod_frm
			
					' A separate info object holding only the key is used for the search.
					Call FindByPrimaryKey(objTempFormulariosUauInfo)	
				
					' The local row is removed and its change accepted only when the search found
					' it; otherwise the view is left as it was.
					If Me.DefaultView.EOF = false Then
						Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)	
						Call AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent) 
					End If	
		
					' Restoring position and filter runs whether or not a row was found.
					Call Me.RestaurarPosicaoFiltro()
			End if
		Catch ex As Exception 
			Throw
		End Try
	
	End Sub

       ''' <summary>
       ''' Returns a new info object holding the current row's five column values; moving the cursor
       ''' afterwards does not change them.
       ''' </summary>
       Public Function GetInfoData() As FormulariosUauInfo
           Dim objFormulariosUauInfo As FormulariosUauInfo = New FormulariosUauInfo

           ' Fields are copied unless the view is at BOF or at EOF, where there is no
           ' current row. In that case a blank info object is returned.
           If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
               objFormulariosUauInfo.Cod_frm = Me.Cod_frm
               objFormulariosUauInfo.Descr_frm = Me.Descr_frm
               objFormulariosUauInfo.DataCad_frm = Me.DataCad_frm
               objFormulariosUauInfo.UsrCad_frm = Me.UsrCad_frm
               objFormulariosUauInfo.AtInat_frm = Me.AtInat_frm
           End If

           Return objFormulariosUauInfo
       End Function

	#Region "Parameters"
	''' <summary>
	''' Each shared property calls the helper again on every read instead of returning a stored
	''' parameter; the name matches the column with "@" added, which GetInsertCommand strips back
	''' off.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class Parameters 
	
		Public Shared ReadOnly Property Cod_frm As UAUADODB.Parameter
			Get
				' 150 is the size for Cod_frm, the key also used by LoadByPrimaryKey and
				' GetDeleteCommand.
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_frm", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_frm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_frm", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_frm As UAUADODB.Parameter
			Get
				' DateTime and TinyInt parameters are given size 0, while each VarChar column
				' carries its own length.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_frm", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_frm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_frm", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_frm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_frm", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
	#End Region	

	
	#Region "FormulariosUauColumnNames"

	''' <summary>
	''' Returns the same column names as ColumnNames, but as instance properties of a ComClass, so
	''' COM callers can read them; the constant class is marked not visible to COM.
	''' </summary>
	<ComClass()> _
	Public Class FormulariosUauColumnNames
           
		Public ReadOnly Property Cod_frm() As String
			Get
				Return "Cod_frm"
			End Get
		End Property

		Public ReadOnly Property Descr_frm() As String
			Get
				Return "Descr_frm"
			End Get
		End Property

		Public ReadOnly Property DataCad_frm() As String
			Get
				Return "DataCad_frm"
			End Get
		End Property

		Public ReadOnly Property UsrCad_frm() As String
			Get
				Return "UsrCad_frm"
			End Get
		End Property

		Public ReadOnly Property AtInat_frm() As String
			Get
				Return "AtInat_frm"
			End Get
		End Property

	End Class

	Private tp As FormulariosUauColumnNames
	
	
	''' <summary>
	''' Creates the name holder on first call and returns that same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As FormulariosUauColumnNames
		If tp Is Nothing Then
			tp = New FormulariosUauColumnNames()
		End If

		Return tp
	End Function

	#End Region	


	''' <summary>
	''' Compile-time names used as keys for where, aggregate and join parameters and for null
	''' checks.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class ColumnNames

		Public Const Cod_frm As String = "Cod_frm"
		Public Const Descr_frm As String = "Descr_frm"
		Public Const DataCad_frm As String = "DataCad_frm"
		Public Const UsrCad_frm As String = "UsrCad_frm"
		Public Const AtInat_frm As String = "AtInat_frm"

	End Class

	''' <summary>
	''' Holds one Field slot per column, and the typed properties below pass each slot to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields 
		Private _Cod_frm As UAUADODB.Field 
		Private _Descr_frm As UAUADODB.Field 
		Private _DataCad_frm As UAUADODB.Field 
		Private _UsrCad_frm As UAUADODB.Field 
		Private _AtInat_frm As UAUADODB.Field 

		Public Property Cod_frm() As UAUADODB.Field 
			Get
				Return Me._Cod_frm
			End Get
			Set (Value As UAUADODB.Field)
				Me._Cod_frm = Value
			End Set
		End Property

		Public Property Descr_frm() As UAUADODB.Field 
			Get
				Return Me._Descr_frm
			End Get
			Set (Value As UAUADODB.Field)
				Me._Descr_frm = Value
			End Set
		End Property

		Public Property DataCad_frm() As UAUADODB.Field 
			Get
				Return Me._DataCad_frm
			End Get
			Set (Value As UAUADODB.Field)
				Me._DataCad_frm = Value
			End Set
		End Property

		Public Property UsrCad_frm() As UAUADODB.Field 
			Get
				Return Me._UsrCad_frm
			End Get
			Set (Value As UAUADODB.Field)
				Me._UsrCad_frm = Value
			End Set
		End Property

		Public Property AtInat_frm() As UAUADODB.Field 
			Get
				Return Me._AtInat_frm
			End Get
			Set (Value As UAUADODB.Field)
				Me._AtInat_frm = Value
			End Set
		End Property

	End Class		

    Private fields as New MyFields

	''' <summary>
	''' Typed accessors read and write the current row through the base Get/Set helpers for each
	''' column type; Cod_frm, Descr_frm and UsrCad_frm are strings, DataCad_frm a DateTime, and
	''' AtInat_frm a Byte.
	''' </summary>
	Public Overridable Property Cod_frm() As String
			Get
				Return GetString(GetField(fields.Cod_frm,"Cod_frm"))
			End Get
			Set (Value As String)
			
			SetString(GetField(fields.Cod_frm,"Cod_frm"), Value)
			End Set
	End Property

	 Public Overridable Property Descr_frm() As String
			Get
				Return GetString(GetField(fields.Descr_frm,"Descr_frm"))
			End Get
			Set (Value As String)
			
			SetString(GetField(fields.Descr_frm,"Descr_frm"), Value)
			End Set
	End Property

	 Public Overridable Property DataCad_frm() As DateTime
			Get
				Return GetDateTime(GetField(fields.DataCad_frm,"DataCad_frm"))
			End Get
			Set (Value As DateTime)
			
			SetDateTime(GetField(fields.DataCad_frm,"DataCad_frm"), Value)
			End Set
	End Property

	 Public Overridable Property UsrCad_frm() As String
			Get
				Return GetString(GetField(fields.UsrCad_frm,"UsrCad_frm"))
			End Get
			Set (Value As String)
			
			SetString(GetField(fields.UsrCad_frm,"UsrCad_frm"), Value)
			End Set
	End Property

	 Public Overridable Property AtInat_frm() As Byte
			Get
				Return GetByte(GetField(fields.AtInat_frm,"AtInat_frm"))
			End Get
			Set (Value As Byte)
			
			SetByte(GetField(fields.AtInat_frm,"AtInat_frm"), Value)
			End Set
	End Property

	''' <summary>
	''' String versions map a database null to an empty string on read; on write, an empty string
	''' sets the column to null and anything else goes through the typed property.
	''' </summary>
	Public Overridable Property s_Cod_frm() As String
			Get
                       If IsColumnNull(ColumnNames.Cod_frm) Then
                           Return String.Empty
                       Else
                           Return GetStringAsString(GetField(fields.Cod_frm, ColumnNames.Cod_frm))
                       End If
                   End Get
                   Set(ByVal Value As String)
                       ' Only an empty string clears the column; a value of spaces is not empty
                       ' and is stored as given.
                       If String.Empty = Value Then
                           SetColumnNull(ColumnNames.Cod_frm)
                       Else
                           Cod_frm = SetStringAsString(Value)
                       End If
			    End Set
	End Property

	Public Overridable Property s_Descr_frm() As String
			Get
                       If IsColumnNull(ColumnNames.Descr_frm) Then
                           Return String.Empty
                       Else
                           Return GetStringAsString(GetField(fields.Descr_frm, ColumnNames.Descr_frm))
                       End If
                   End Get
                   Set(ByVal Value As String)
                       If String.Empty = Value Then
                           SetColumnNull(ColumnNames.Descr_frm)
                       Else
                           Descr_frm = SetStringAsString(Value)
                       End If
			    End Set
	End Property

	''' <summary>
	''' A non-empty value is converted by SetDateTimeAsString and stored through the DateTime
	''' property.
	''' </summary>
	Public Overridable Property s_DataCad_frm() As String
			Get
                       If IsColumnNull(ColumnNames.DataCad_frm) Then
                           Return String.Empty
                       Else
                           Return GetDateTimeAsString(GetField(fields.DataCad_frm, ColumnNames.DataCad_frm))
                       End If
                   End Get
                   Set(ByVal Value As String)
                       If String.Empty = Value Then
                           SetColumnNull(ColumnNames.DataCad_frm)
                       Else
                           DataCad_frm = SetDateTimeAsString(Value)
                       End If
			    End Set
	End Property

	Public Overridable Property s_UsrCad_frm() As String
			Get
                       If IsColumnNull(ColumnNames.UsrCad_frm) Then
                           Return String.Empty
                       Else
                           Return GetStringAsString(GetField(fields.UsrCad_frm, ColumnNames.UsrCad_frm))
                       End If
                   End Get
                   Set(ByVal Value As String)
                       If String.Empty = Value Then
                           SetColumnNull(ColumnNames.UsrCad_frm)
                       Else
                           UsrCad_frm = SetStringAsString(Value)
                       End If
			    End Set
	End Property

	''' <summary>
	''' Setting "" makes AtInat_frm null, and a value such as "1" goes through SetByteAsString and
	''' then the Byte setter.
	''' </summary>
	Public Overridable Property s_AtInat_frm() As String
			Get
                       If IsColumnNull(ColumnNames.AtInat_frm) Then
                           Return String.Empty
                       Else
                           Return GetByteAsString(GetField(fields.AtInat_frm, ColumnNames.AtInat_frm))
                       End If
                   End Get
                   Set(ByVal Value As String)
                       If String.Empty = Value Then
                           SetColumnNull(ColumnNames.AtInat_frm)
                       Else
                           AtInat_frm = SetByteAsString(Value)
                       End If
			    End Set
	End Property

	
End Class
