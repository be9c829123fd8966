' Maps the PixStatusCob table onto an entity base class, with typed and string-form properties for
' the current row's three columns. LoadAll and LoadByPrimaryKey fill the entity from SQL, and the
' insert, update and delete builders produce parameterised commands for the base class to run. The
' nested Where, Aggregate and Joins clauses add conditions to the entity's Query object, and each
' caches one parameter per column until it is reset. Parameters, ColumnNames and
' PixStatusCobColumnNames supply the parameter definitions and column-name strings those pieces
' use. The PixStatusCobInfo methods at the end validate the incoming object, pass it to the base
' class and keep the loaded rows in step.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Collections.Concurrent
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Encapsulates the 'PixStatusCob' table
''' </summary>
Public MustInherit Class _PixStatusCob
	Inherits SqlClientEntity

	''' <summary>
	''' Per-column Field slots passed to the base GetField together with the column name. MyFields
	''' only stores and returns them, so any lookup or caching of the real field happens in
	''' GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is the table name used by every SQL text built here and by the Where clause
		' when it registers parameters, so it must be set before any load or command is built.
		Me.QuerySource = "PixStatusCob"
	End Sub

	#Region "AddNew Method"
	
	''' <summary>
	''' Parameterless form that only forwards to the base class. The overload taking a
	''' PixStatusCobInfo further down is the one that fills in values.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
			
	End Sub
			
	#End Region	

	#Region "LoadAll Method"
	
	Public Function LoadAll() As Boolean

   	    ' Selects every column of every row with no parameters and returns the base LoadFromSql
   	    ' result.
   	    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
   	
	End Function
		
	#End Region
	
	#Region "LoadByPrimaryKey method"
   	
       
       ''' <summary>
       ''' The final text is the parameter declaration, then "SELECT * FROM [PixStatusCob] WHERE ",
       ''' then the key condition from GetWherePrimaryKey. It runs with the same parameter list that
       ''' produced the declaration.
       ''' </summary>
       Public Overridable Function LoadByPrimaryKey(ByVal Id_Pixsc As Int16) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim strsql As String = ""
		    			
		' The key is the only parameter, which matches GetPrimaryKeyFields listing Id_Pixsc alone.
		parameters.Add(_PixStatusCob.Parameters.Id_Pixsc, Id_Pixsc)

		Dim sqlParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		sqlParams = sqlParams & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & strsql
   			     		
		' strsql is still "" when it is appended to the SELECT text above. The key condition
		' therefore reaches the query only through the concatenation in the return line.
		strsql = GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlParams & strsql, parameters)

       End Function
 	
	
	#End Region
	
	#Region "ColumnNamesCOM"

	Private _ColumnNamesCOM As PixStatusCobColumnNames

	''' <summary>
	''' Returns one PixStatusCobColumnNames instance, created on the first call and reused
	''' afterwards. It offers the same names as ColumnNames, but as instance properties on a COM
	''' class.
	''' </summary>
	Public Function ColumnNamesCOM() As PixStatusCobColumnNames

		If _ColumnNamesCOM Is Nothing Then

			_ColumnNamesCOM = New PixStatusCobColumnNames()
		End If

		Return _ColumnNamesCOM

	End Function

	#End Region


	#Region "Properties"
		
	''' <summary>
	''' Typed accessors read and write the current row through the base GetField. Id_Pixsc is Int16
	''' here and SmallInt in Parameters, and the two must stay in agreement.
	''' </summary>
	Public Overridable Property Id_Pixsc() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Id_Pixsc, ColumnNames.Id_Pixsc))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Id_Pixsc, ColumnNames.Id_Pixsc), Value)
		End Set
	End Property
	
	Public Overridable Property Descricao_Pixsc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_Pixsc, ColumnNames.Descricao_Pixsc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_Pixsc, ColumnNames.Descricao_Pixsc), Value)
		End Set
	End Property
	
	Public Overridable Property StatusBacen_Pixsc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.StatusBacen_Pixsc, ColumnNames.StatusBacen_Pixsc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.StatusBacen_Pixsc, ColumnNames.StatusBacen_Pixsc), Value)
		End Set
	End Property

	#End Region

	#Region "string Properties"
	
	''' <summary>
	''' In the string-form properties an empty string stands for database null in both directions. A
	''' null column reads as "", and assigning "" calls SetColumnNull instead of converting the
	''' text.
	''' </summary>
	Public Overridable Property s_Id_Pixsc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Id_Pixsc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Id_Pixsc, ColumnNames.Id_Pixsc))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = treats Nothing as equal to String.Empty, so assigning Nothing also nulls the
			' column. Any other text is converted by SetShortAsString and stored through the typed
			' setter.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Id_Pixsc)
			Else
				Me.Id_Pixsc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_Pixsc() As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_Pixsc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Pixsc, ColumnNames.Descricao_Pixsc))
			End If
		End Get
		Set(ByVal Value As String)
			' Same null rule as s_Id_Pixsc. A value such as "Ativo" goes through SetStringAsString
			' and the Descricao_Pixsc setter, while "" or Nothing makes the column null.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descricao_Pixsc)
			Else
				Me.Descricao_Pixsc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusBacen_Pixsc() As String
		Get
			If Me.IsColumnNull(ColumnNames.StatusBacen_Pixsc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.StatusBacen_Pixsc, ColumnNames.StatusBacen_Pixsc))
			End If
		End Get
		Set(ByVal Value As String)
			' Same null rule again, applied to StatusBacen_Pixsc.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.StatusBacen_Pixsc)
			Else
				Me.StatusBacen_Pixsc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	#End Region	

	#Region "Where Clause"
	''' <summary>
	''' Each column property builds an Equal WhereParameter on its first read and registers it on
	''' the entity's Query under QuerySource. Later reads return the cached parameter, so each
	''' column adds at most one condition until WhereClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> 
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
		    Me._entity = entity
		End Sub
		
		''' <summary>
		''' TearOff is created once per clause. Its properties do no caching, which is how a caller
		''' adds a second condition on the same column.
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
        Public Class TearOffWhereParameter

	        Public Sub New(ByVal clause As WhereClause)
		        Me._clause = clause
	        End Sub
		

	        Public ReadOnly Property Id_Pixsc() As WhereParameter
	            Get
	                ' The parameter is registered in the query as soon as the property is read,
	                ' before the caller assigns any value to it. Reading TearOff.Id_Pixsc twice
	                ' therefore adds two conditions.
	                Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_Pixsc, Parameters.Id_Pixsc, WhereParameter.Operand.Equal)
	                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
	                Return where
	            End Get
	        End Property

	        Public ReadOnly Property Descricao_Pixsc() As WhereParameter
	            Get
	                Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Pixsc, Parameters.Descricao_Pixsc, WhereParameter.Operand.Equal)
	                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
	                Return where
	            End Get
	        End Property

	        Public ReadOnly Property StatusBacen_Pixsc() As WhereParameter
	            Get
	                Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusBacen_Pixsc, Parameters.StatusBacen_Pixsc, WhereParameter.Operand.Equal)
	                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
	                Return where
	            End Get
	        End Property


		    Private _clause as WhereClause
	    End Class
	
        Public ReadOnly Property Id_Pixsc() As WhereParameter 
            Get
                If _Id_Pixsc_W Is Nothing Then
                    ' The first read goes through TearOff and so registers the parameter. Later
                    ' reads reuse it without touching the query.
                    _Id_Pixsc_W = TearOff.Id_Pixsc
                End If
                Return _Id_Pixsc_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Pixsc() As WhereParameter 
            Get
                If _Descricao_Pixsc_W Is Nothing Then
                    _Descricao_Pixsc_W = TearOff.Descricao_Pixsc
                End If
                Return _Descricao_Pixsc_W
            End Get
        End Property

        Public ReadOnly Property StatusBacen_Pixsc() As WhereParameter 
            Get
                If _StatusBacen_Pixsc_W Is Nothing Then
                    _StatusBacen_Pixsc_W = TearOff.StatusBacen_Pixsc
                End If
                Return _StatusBacen_Pixsc_W
            End Get
        End Property

		''' <summary>
		''' Both steps are needed. Clearing only the caches would leave the old conditions in the
		''' query, and the next property read would add a duplicate alongside them.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_Pixsc_W = Nothing
			_Descricao_Pixsc_W = Nothing
			_StatusBacen_Pixsc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _Id_Pixsc_W As WhereParameter = Nothing
		Private _Descricao_Pixsc_W As WhereParameter = Nothing
		Private _StatusBacen_Pixsc_W As WhereParameter = Nothing

		''' <summary>
		''' Held as the base BusinessEntity type, since the clause needs only Query and QuerySource
		''' from it.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' One WhereClause per entity instance, created on first access, so cached conditions live as
	''' long as the entity.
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
	''' Follows the WhereClause pattern with AggregateParameter. Cached properties add each column
	''' once, TearOff adds one on every read, and AggregateClauseReset clears both the caches and
	''' the query's aggregate list.
	''' </summary>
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
	
        Public ReadOnly Property Id_Pixsc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_Pixsc, Parameters.Id_Pixsc)
                ' Unlike the where version, no table name is passed when the aggregate parameter
                ' is registered.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Descricao_Pixsc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Pixsc, Parameters.Descricao_Pixsc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property StatusBacen_Pixsc() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusBacen_Pixsc, Parameters.StatusBacen_Pixsc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


		    Private _clause as AggregateClause
	    End Class

        Public ReadOnly Property Id_Pixsc() As AggregateParameter
            Get
                If _Id_Pixsc_W Is Nothing Then
                    _Id_Pixsc_W = TearOff.Id_Pixsc
                End If
                Return _Id_Pixsc_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Pixsc() As AggregateParameter
            Get
                If _Descricao_Pixsc_W Is Nothing Then
                    _Descricao_Pixsc_W = TearOff.Descricao_Pixsc
                End If
                Return _Descricao_Pixsc_W
            End Get
        End Property

        Public ReadOnly Property StatusBacen_Pixsc() As AggregateParameter
            Get
                If _StatusBacen_Pixsc_W Is Nothing Then
                    _StatusBacen_Pixsc_W = TearOff.StatusBacen_Pixsc
                End If
                Return _StatusBacen_Pixsc_W
            End Get
        End Property

		''' <summary>
		''' Resets the caches and flushes the query in the same call, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Id_Pixsc_W = Nothing
			_Descricao_Pixsc_W = Nothing
			_StatusBacen_Pixsc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _Id_Pixsc_W As AggregateParameter = Nothing
		Private _Descricao_Pixsc_W As AggregateParameter = Nothing
		Private _StatusBacen_Pixsc_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' Lazily created once per entity, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			end if

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause as AggregateClause = Nothing

	#End Region	

	#Region "Where Clause 2Where"

	#End Region
	#Region "Insert Method"
	
	''' <summary>
	''' Builds the INSERT text from the same parameters that are appended to the command. Column
	''' names come from the parameter names with "@" removed, and each column gets one positional
	''' "?" placeholder.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		Dim cols As StringBuilder = New StringBuilder()
		Dim params As StringBuilder = New StringBuilder()
	
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
					
		' With the three parameters from CreateParameters this produces
		' "[Id_Pixsc],[Descricao_Pixsc],[StatusBacen_Pixsc]," and "?,?,?,", so columns and
		' placeholders line up by position.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			cols.Append("[")
			cols.Append(param.Name.Replace("@", ""))
			cols.Append("],")
			params.Append("?,")
		Next

		' ToString(0, Length-1) drops the trailing comma, giving "INSERT INTO [PixStatusCob]
		' ([Id_Pixsc],[Descricao_Pixsc],[StatusBacen_Pixsc]) VALUES (?,?,?)". With no parameters
		' the length would be -1, but CreateParameters always appends three.
		Dim sql As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length-1), params.ToString(0, params.Length-1))
	
		cmd.CommandText = sql

		Return cmd
	
	End Function
	
	#End Region

	#Region "Update Method"
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
	    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The UPDATE text comes from the base GetSQLUpdate, which receives all three parameters,
		' the key included.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
	
	End Function	
	#End Region

	#Region "Delete Method"

	''' <summary>
	''' Appends only the key parameter. The text is the parameter declaration from
	''' CriaDeclaracaoParametros followed by "DELETE FROM [PixStatusCob] WHERE " and the base key
	''' condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim Where As StringBuilder = New StringBuilder()
		
	    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Id_Pixsc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += _
			"DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

	End Function	
	#End Region	
	
	#Region "Parameters"
	''' <summary>
	''' This order fixes both the column list and the placeholder order in the insert text.
	''' Reordering it changes which value binds to which "?".
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 
		cmd.Parameters.Append(Parameters.Id_Pixsc)
		cmd.Parameters.Append(Parameters.Descricao_Pixsc)
		cmd.Parameters.Append(Parameters.StatusBacen_Pixsc)
	End Sub

	#End Region	

	#Region "Where Clause 3"

	''' <summary>
	''' The primary key is the single column Id_Pixsc, matching the lone parameter used in
	''' LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Id_Pixsc}
	End Function

	#End Region	

	#Region "Where Clause 4"

	#End Region

	#Region "ListJOINS"

		''' <summary>
		''' Moves the cursor by rewinding and stepping forward. Index 2 gives two MoveNext calls
		''' and lands on the third row. Zero or a negative index stays on the first row. An
		''' index of RowCount or more steps RowCount - 1 times, which goes to the last row.
		''' </summary>
		Public Sub Item(ByVal index As Integer)

			' This branch is tested first, so with no rows loaded any index lands here. The loop
			' "0 To -2" then runs zero times and only Rewind happens. With 5 rows and index 9, i
			' runs from 0 to 3, giving four MoveNext calls and ending on the fifth row.
			If index >= Me.RowCount Then
				Me.Rewind()

				For i As Integer = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next
			ElseIf index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				' For index 3 with 5 rows, i runs from 0 to 2, giving three MoveNext calls and
				' ending on the fourth row.
				For i As Integer = 0 To index - 1
					Me.MoveNext()
				Next
			End If
		End Sub

		Public ReadOnly Property Joins() As JoinsProxy
			Get

				' The proxy is registered on the Query through SetJoins only when it is created.
				' Every later read returns that same registered object.
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					Me.Query.SetJoins(_joins)
				end if

				Return _joins
			End Get
		End Property

		Private _joins As JoinsProxy = Nothing


    ''' <summary>
    ''' Wraps one JoinParameter. Its column properties find or create a JoinCondition in that
    ''' parameter's JoinConditions, so repeated reads, including reads through TearOff, return the
    ''' existing condition instead of adding a duplicate.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> 
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            With Me
                Me._joinparameter = JParameter
            End With
        End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property


		<System.Runtime.InteropServices.ComVisible(false)> 
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

	        Public ReadOnly Property Id_Pixsc() As JoinCondition
	            Get
					Dim where As JoinCondition = Nothing
					' The lookup key is the bare column name. A condition that AddJoinCondition
					' stored under a "[alias].[column]" key is not found here.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Id_Pixsc) Then
					  where = _clause.JoinConditions(ColumnNames.Id_Pixsc)
					Else
	                  ' Uses the Equal operand and passes "PixStatusCob" as the last argument. The
	                  ' resulting condition is kept in the shared JoinParameter, not in this
	                  ' wrapper.
	                  where = New JoinCondition(ColumnNames.Id_Pixsc, Parameters.Id_Pixsc, "", WhereParameter.Operand.Equal, False, Nothing, "PixStatusCob")
						_clause.AddJoinCondition(where)
					End If
	                Return where
	            End Get
	        End Property

	        Public ReadOnly Property Descricao_Pixsc() As JoinCondition
	            Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_Pixsc) Then
					  where = _clause.JoinConditions(ColumnNames.Descricao_Pixsc)
					Else
	                  where = New JoinCondition(ColumnNames.Descricao_Pixsc, Parameters.Descricao_Pixsc, "", WhereParameter.Operand.Equal, False, Nothing, "PixStatusCob")
						_clause.AddJoinCondition(where)
					End If
	                Return where
	            End Get
	        End Property

	        Public ReadOnly Property StatusBacen_Pixsc() As JoinCondition
	            Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.StatusBacen_Pixsc) Then
					  where = _clause.JoinConditions(ColumnNames.StatusBacen_Pixsc)
					Else
	                  where = New JoinCondition(ColumnNames.StatusBacen_Pixsc, Parameters.StatusBacen_Pixsc, "", WhereParameter.Operand.Equal, False, Nothing, "PixStatusCob")
						_clause.AddJoinCondition(where)
					End If
	                Return where
	            End Get
	        End Property

	        Private _clause as JoinParameter

        End Class

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
	
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears both the shared dictionary and the cached fields. Clearing only the dictionary
		''' would leave the cached properties returning conditions that are no longer part of the
		''' join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Id_Pixsc_J = Nothing
			_Descricao_Pixsc_J = Nothing
			_StatusBacen_Pixsc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, _
				ByVal ColumnParameter As UAUADODB.Parameter, _
				Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim [on] As JoinCondition
		    Dim column as String
		
			If FromJoinClause Is Nothing Then
				column = ColumnParameter.Name.Replace("@", "")
			Else
				column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
		
			If _joinparameter.JoinConditions.ContainsKey(column) Then
				[on] = _joinparameter.JoinConditions(column)
			Else
				[on] = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition([on])
			End If
		
			Return [on]
		
		End Function		  

           Public ReadOnly Property Id_Pixsc() As JoinCondition
               Get
                   If _Id_Pixsc_J Is Nothing Then
                       ' The cached field saves a dictionary lookup on later reads. The condition
                       ' itself still lives in _joinparameter.
                       _Id_Pixsc_J = TearOff.Id_Pixsc
                   End If
                   Return _Id_Pixsc_J
               End Get
           End Property

           Public ReadOnly Property Descricao_Pixsc() As JoinCondition
               Get
                   If _Descricao_Pixsc_J Is Nothing Then
                       _Descricao_Pixsc_J = TearOff.Descricao_Pixsc
                   End If
                   Return _Descricao_Pixsc_J
               End Get
           End Property

           Public ReadOnly Property StatusBacen_Pixsc() As JoinCondition
               Get
                   If _StatusBacen_Pixsc_J Is Nothing Then
                       _StatusBacen_Pixsc_J = TearOff.StatusBacen_Pixsc
                   End If
                   Return _StatusBacen_Pixsc_J
               End Get
           End Property

           Private _Id_Pixsc_J As JoinCondition = Nothing
           Private _Descricao_Pixsc_J As JoinCondition = Nothing
           Private _StatusBacen_Pixsc_J As JoinCondition = Nothing

           Private _joinparameter As JoinParameter

           Private _tearOff As TearOffJoinParameter

       End Class

       ''' <summary>
       ''' The indexer returns a new JoinClause wrapper on every lookup of a known alias, and
       ''' Nothing for an unknown one. Conditions persist in the underlying JoinParameter, but the
       ''' wrapper's cached fields do not survive between lookups.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy
           Inherits DynamicQuery.ListJoinsParameter

           Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
               Get
                    If Me.Contains(JoinedAlias) Then
                       Return New JoinClause(MyBase.Item(JoinedAlias))
                    Else
                       Return Nothing
                    End If
               End Get
           End Property

       End Class     
  
	#End Region

	#Region "Properties"
	
	''' <summary>
	''' Each shared property calls CriaADODBAParameter again on every read instead of returning a
	''' stored object. The sizes are 0 for the SmallInt, 100 for Descricao_Pixsc and 31 for
	''' StatusBacen_Pixsc. The "@" prefix is what the insert and join code strip to get column
	''' names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> 
	Public Class Parameters
		
		Public Shared ReadOnly Property Id_Pixsc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_Pixsc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_Pixsc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Pixsc", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property StatusBacen_Pixsc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusBacen_Pixsc", SqlDbType.VarChar, 31)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-exposed copy of the column names as instance properties. ColumnNames below holds the
	''' same strings as constants for .NET callers.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> 
	Public Class PixStatusCobColumnNames

	Public ReadOnly Property Id_Pixsc() As String
		Get
			Return "Id_Pixsc"
		End Get
	End Property

	Public ReadOnly Property Descricao_Pixsc() As String
		Get
			Return "Descricao_Pixsc"
		End Get
	End Property

	Public ReadOnly Property StatusBacen_Pixsc() As String
		Get
			Return "StatusBacen_Pixsc"
		End Get
	End Property


	End Class

	<System.Runtime.InteropServices.ComVisible(false)> 
	Public Class ColumnNames
		
		Public Const Id_Pixsc As String = "Id_Pixsc"
		Public Const Descricao_Pixsc As String = "Descricao_Pixsc"
		Public Const StatusBacen_Pixsc As String = "StatusBacen_Pixsc"

	End Class

	''' <summary>
	''' Plain holder of one Field reference per column, with no logic of its own.
	''' </summary>
	Private Class MyFields

		Private _Id_Pixsc As UAUADODB.Field
		Private _Descricao_Pixsc As UAUADODB.Field
		Private _StatusBacen_Pixsc As UAUADODB.Field

		Public Property Id_Pixsc() As UAUADODB.Field
			Get
				Return _Id_Pixsc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Id_Pixsc = Value
			End Set
		End Property

		Public Property Descricao_Pixsc() As UAUADODB.Field
			Get
				Return _Descricao_Pixsc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Descricao_Pixsc = Value
			End Set
		End Property

		Public Property StatusBacen_Pixsc() As UAUADODB.Field
			Get
				Return _StatusBacen_Pixsc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_StatusBacen_Pixsc = Value
			End Set
		End Property

	End Class

	#End Region	

	#Region "Where Clause"

       ''' <summary>
       ''' Entry point for Insert, Alter and AddNew validation. It runs only the null checks and
       ''' rethrows their exception unchanged.
       ''' </summary>
       Private Sub ValidaDados(ByVal objPixStatusCobInfo As PixStatusCobInfo)
           Try
               ValidaDadosNotNull(objPixStatusCobInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Private Sub ValidaDELETE(ByVal Id_Pixsc As Int16)
       End Sub

       Private Sub ValidaDadosNotNull(ByVal objPixStatusCobInfo As PixStatusCobInfo)
           Dim erro As String = ""
           Try
               ' Every missing field is collected before anything is thrown, so one exception
               ' reports all of them. When both are Nothing the list is
               ' "Descricao_Pixsc,StatusBacen_Pixsc,". An empty string passes, because only
               ' Nothing is rejected.
               If objPixStatusCobInfo.Descricao_Pixsc Is Nothing Then
                   erro += "Descricao_Pixsc,"
               End If
               If objPixStatusCobInfo.StatusBacen_Pixsc Is Nothing Then
                   erro += "StatusBacen_Pixsc,"
               End If
               If erro <> "" Then
                   Throw New ExceptionValoresInvalidos("", erro)
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' When rows are loaded, a row whose key matches is overwritten in place and no new row is
       ''' added. For example, loading Id 3 and passing an Info with Id 3 replaces that row's two
       ''' text columns. When no rows are loaded, a new row is always added.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objPixStatusCobInfo As PixStatusCobInfo)
           Try
               ValidaDados(objPixStatusCobInfo)

               If MyBase.RowCount <> 0 Then
                   MyBase.FindByPrimaryKey(objPixStatusCobInfo)
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               Else
                   MyBase.AddNew()
               End If

               ' The values are written to whichever row is current after the search or AddNew
               ' above, which is why the search has to leave the view on the matching row.
               Me.Id_Pixsc = objPixStatusCobInfo.Id_Pixsc
               Me.Descricao_Pixsc = objPixStatusCobInfo.Descricao_Pixsc
               Me.StatusBacen_Pixsc = objPixStatusCobInfo.StatusBacen_Pixsc
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Public Sub Insert(ByVal objPixStatusCobInfo As PixStatusCobInfo)
           Try
               ' If validation throws, the base Insert is never called, so nothing reaches the
               ' database.
               ValidaDados(objPixStatusCobInfo)
               MyBase.Insert(objPixStatusCobInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Public Sub Alter(ByVal objPixStatusCobInfo As PixStatusCobInfo)
           Try
               ' Same order as Insert: validation first, then the base Alter.
               ValidaDados(objPixStatusCobInfo)
               MyBase.Alter(objPixStatusCobInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Builds an Info object holding only the key and delegates to the Info overload, so both
       ''' delete paths share the same steps.
       ''' </summary>
       Public Sub Delete(ByVal Id_Pixsc As Int16)
           Try
               ValidaDELETE(Id_Pixsc)
               Dim objPixStatusCobInfo As New PixStatusCobInfo
               objPixStatusCobInfo.Id_Pixsc = Id_Pixsc
               Me.Delete(objPixStatusCobInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Public Sub Delete(ByVal objPixStatusCobInfo As PixStatusCobInfo)
           Dim objPixStatusCob As New PixStatusCob
           Try
               ValidaDELETE(objPixStatusCobInfo.Id_Pixsc)

               ' The database delete runs first. The block below only updates the loaded rows, so
               ' the in-memory set drops the row without a reload.
               MyBase.Delete(objPixStatusCobInfo)

               If MyBase.RowCount <> 0 Then
                   ' The position and filter are stored before FindByPrimaryKey moves the cursor,
                   ' and restored afterwards, so the caller's view is left as it was apart from
                   ' the removed row.
                   MyBase.ArmazenarPosicaoEFiltro()
                   Dim objCriterioDeBusca As New PixStatusCobInfo
                   objCriterioDeBusca.Id_Pixsc = objPixStatusCobInfo.Id_Pixsc
                   MyBase.FindByPrimaryKey(objCriterioDeBusca)
                   If Not Me.DefaultView.EOF Then
                       ' Runs only when the key is found among the loaded rows. Deleting the
                       ' current record and accepting that change at once removes the row from the
                       ' loaded data.
                       Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                       Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                   End If
                   MyBase.RestaurarPosicaoFiltro()
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Public Function GetInfoData() As PixStatusCobInfo
           Dim objPixStatusCobAux As New PixStatusCobInfo
           ' When EOF or BOF is true there is no current row, and an object holding only
           ' default values is returned.
           If (Me.DefaultView.EOF Or Me.DefaultView.BOF) = False Then
               ' The values are read through the typed properties, so they reflect the current row
               ' exactly as those getters return it.
               objPixStatusCobAux.Id_Pixsc = CType(Me.Id_Pixsc, Int16)
               objPixStatusCobAux.Descricao_Pixsc = CType(Me.Descricao_Pixsc, String)
               objPixStatusCobAux.StatusBacen_Pixsc = CType(Me.StatusBacen_Pixsc, String)
           End If
           Return objPixStatusCobAux
       End Function

       #End Region		
       
End Class
