' Provides an abstract data-access entity over the "HistoricoRotinasMntBD" table, which has four
' columns and a composite key of NomeManutencao_hrmb plus NumHvbd_hrmb. Typed properties read and
' write the current row through the base class, and the s_ variants treat the empty string as
' database null. Where, Aggregate and Joins lazily build clause objects whose column properties
' register one parameter or condition with the entity's Query and cache it until the clause is
' reset. The insert, update and delete commands are built as parameterized text from the
' Parameters factory. The Info-object methods (AddNew, Insert, Alter, Delete) validate first and
' then delegate to the base class, and Delete also removes the matching row from the rows already
' loaded.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

Public MustInherit Class _HistoricoRotinasMntBD
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name used in every SQL string built here (LoadAll,
		' LoadByPrimaryKey, insert, delete) and is passed with each where parameter.
		Me.QuerySource = "HistoricoRotinasMntBD"
	End Sub

	''' <summary>
	''' Only delegates. The overload taking an Info object, further down, first tries to reuse a
	''' loaded row with the same key before falling back to this.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' The statement has no placeholders, so no parameter list is passed.
		Dim listaParametros As ListDictionary = Nothing


		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The two key parameters go into the list in the order number, then name, and
	''' CriaDeclaracaoParametros turns that list into a declaration prefix placed ahead of the
	''' SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( NomeManutencao_hrmb As String, NumHvbd_hrmb As Integer) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		listaParametros.Add(_HistoricoRotinasMntBD.Parameters.NumHvbd_hrmb, NumHvbd_hrmb)
		listaParametros.Add(_HistoricoRotinasMntBD.Parameters.NomeManutencao_hrmb, NomeManutencao_hrmb)

		Dim strSecureSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		strSecureSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		' The key condition is read only here and concatenated in the LoadFromSql call below. The
		' text built just above ends in "WHERE " followed by the variable's empty initial value,
		' so reading the condition before that line would put it into the statement twice.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSecureSQL & wherePrimaryKey, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Cache for ColumnNamesCOM. One instance is created per entity on first call and returned on
	''' every later call.
	''' </summary>
	Private vv As HistoricoRotinasMntBDColumnNames
	Public Function ColumnNamesCOM() As HistoricoRotinasMntBDColumnNames
   		If vv Is Nothing Then
   			vv = New HistoricoRotinasMntBDColumnNames
   		End If
   		Return vv
   	End Function

	''' <summary>
	''' Mirrors the ColumnNames constants as read-only properties on a COM-exposed class, since
	''' ColumnNames itself is marked not visible to COM.
	''' </summary>
	<ComClass()>
   	Public Class HistoricoRotinasMntBDColumnNames

   		Public ReadOnly Property NumHvbd_hrmb() As String
   			Get
   				Return ColumnNames.NumHvbd_hrmb
   			End Get
   		End Property

   		Public ReadOnly Property NomeManutencao_hrmb() As String
   			Get
   				Return ColumnNames.NomeManutencao_hrmb
   			End Get
   		End Property

   		Public ReadOnly Property StatusExecucao_hrmb() As String
   			Get
   				Return ColumnNames.StatusExecucao_hrmb
   			End Get
   		End Property

   		Public ReadOnly Property QuebraCompatibilidade_hrmb() As String
   			Get
   				Return ColumnNames.QuebraCompatibilidade_hrmb
   			End Get
   		End Property

   	End Class

	''' <summary>
	''' These constants are the column names shared by the where, aggregate and join parameters
	''' below, and they match the names passed to GetField.
	''' </summary>
	<ComVisible(False)>
   	Public Class ColumnNames
   		Public Const NumHvbd_hrmb As String = "NumHvbd_hrmb"
   		Public Const NomeManutencao_hrmb As String = "NomeManutencao_hrmb"
   		Public Const StatusExecucao_hrmb As String = "StatusExecucao_hrmb"
   		Public Const QuebraCompatibilidade_hrmb As String = "QuebraCompatibilidade_hrmb"
   	End Class
#Region "Property Methods"

	''' <summary>
	''' Each typed property passes the column's cached Field slot from MyFields, together with the
	''' column name, to GetField, then reads or writes the current row through the matching base
	''' getter or setter.
	''' </summary>
	Public Overridable Property NumHvbd_hrmb() As Integer
		Get 
			Return MyBase.GetInteger( MyBase.GetField( Me.fields.NumHvbd_hrmb, "NumHvbd_hrmb") )

		End Get
		Set(ByVal Value As Integer )
			MyBase.SetInteger( MyBase.GetField( Me.fields.NumHvbd_hrmb, "NumHvbd_hrmb"), Value)
		End Set
	End Property

	Public Overridable Property NomeManutencao_hrmb() As String
		Get 
			Return MyBase.GetString( MyBase.GetField( Me.fields.NomeManutencao_hrmb, "NomeManutencao_hrmb") )

		End Get
		Set(ByVal Value As String )
			MyBase.SetString( MyBase.GetField( Me.fields.NomeManutencao_hrmb, "NomeManutencao_hrmb"), Value)
		End Set
	End Property

	Public Overridable Property StatusExecucao_hrmb() As Byte
		Get 
			Return MyBase.GetByte( MyBase.GetField( Me.fields.StatusExecucao_hrmb, "StatusExecucao_hrmb") )

		End Get
		Set(ByVal Value As Byte )
			MyBase.SetByte( MyBase.GetField( Me.fields.StatusExecucao_hrmb, "StatusExecucao_hrmb"), Value)
		End Set
	End Property

	Public Overridable Property QuebraCompatibilidade_hrmb() As Byte
		Get 
			Return MyBase.GetByte( MyBase.GetField( Me.fields.QuebraCompatibilidade_hrmb, "QuebraCompatibilidade_hrmb") )

		End Get
		Set(ByVal Value As Byte )
			MyBase.SetByte( MyBase.GetField( Me.fields.QuebraCompatibilidade_hrmb, "QuebraCompatibilidade_hrmb"), Value)
		End Set
	End Property

	''' <summary>
	''' The string form maps null to String.Empty on read. On write, String.Empty nulls the column
	''' instead of converting it. For example, "" sets the column null, while "42" goes through
	''' SetIntegerAsString and then the typed NumHvbd_hrmb setter.
	''' </summary>
	Public Overridable Property s_NumHvbd_hrmb() As String
		Get
			If MyBase.IsColumnNull( "NumHvbd_hrmb" ) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString( MyBase.GetField( Me.fields.NumHvbd_hrmb, "NumHvbd_hrmb" ) )
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing also
			' nulls the column.
			If String.Empty = value Then
				MyBase.SetColumnNull( "NumHvbd_hrmb" )
			Else
				Me.NumHvbd_hrmb = MyBase.SetIntegerAsString( value )
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern for the name column. Only an exactly empty string becomes null, and any other
	''' text passes through SetStringAsString into the typed setter.
	''' </summary>
	Public Overridable Property s_NomeManutencao_hrmb() As String
		Get
			If MyBase.IsColumnNull( "NomeManutencao_hrmb" ) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString( MyBase.GetField( Me.fields.NomeManutencao_hrmb, "NomeManutencao_hrmb" ) )
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( "NomeManutencao_hrmb" )
			Else
				Me.NomeManutencao_hrmb = MyBase.SetStringAsString( value )
			End If
		End Set
	End Property

	''' <summary>
	''' StatusExecucao_hrmb is a byte column, matching the TinyInt parameter, so non-empty text goes
	''' through SetByteAsString before the typed Byte setter.
	''' </summary>
	Public Overridable Property s_StatusExecucao_hrmb() As String
		Get
			If MyBase.IsColumnNull( "StatusExecucao_hrmb" ) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString( MyBase.GetField( Me.fields.StatusExecucao_hrmb, "StatusExecucao_hrmb" ) )
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( "StatusExecucao_hrmb" )
			Else
				Me.StatusExecucao_hrmb = MyBase.SetByteAsString( value )
			End If
		End Set
	End Property

	''' <summary>
	''' Same byte handling as StatusExecucao_hrmb, with the empty string writing null.
	''' </summary>
	Public Overridable Property s_QuebraCompatibilidade_hrmb() As String
		Get
			If MyBase.IsColumnNull( "QuebraCompatibilidade_hrmb" ) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString( MyBase.GetField( Me.fields.QuebraCompatibilidade_hrmb, "QuebraCompatibilidade_hrmb" ) )
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull( "QuebraCompatibilidade_hrmb" )
			Else
				Me.QuebraCompatibilidade_hrmb = MyBase.SetByteAsString( value )
			End If
		End Set
	End Property


#End Region	

#Region "Where Clause"
	''' <summary>
	''' Each column property creates its WhereParameter on first access through TearOff, which
	''' registers it with the entity's Query under QuerySource. Later accesses return the cached
	''' object, so the condition is added once until WhereClauseReset.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created on first use and then shared by all the column properties of this clause.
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
		''' Every property access here builds a new Equal parameter and adds it to the query, so
		''' reading one of these directly twice registers two conditions. The cached properties on
		''' WhereClause avoid that.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property NumHvbd_hrmb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumHvbd_hrmb, Parameters.NumHvbd_hrmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeManutencao_hrmb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeManutencao_hrmb, Parameters.NomeManutencao_hrmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusExecucao_hrmb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusExecucao_hrmb, Parameters.StatusExecucao_hrmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QuebraCompatibilidade_hrmb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QuebraCompatibilidade_hrmb, Parameters.QuebraCompatibilidade_hrmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		
			''' <summary>
			''' The owning clause, through which the entity and its Query are reached.
			''' </summary>
			Private _clause as WhereClause
		End Class
	

		Public ReadOnly Property NumHvbd_hrmb() As WhereParameter 
			Get
				If _NumHvbd_hrmb_W Is Nothing Then
					_NumHvbd_hrmb_W = TearOff.NumHvbd_hrmb
				End If
				Return _NumHvbd_hrmb_W
			End Get
		End Property

		Private _NumHvbd_hrmb_W As WhereParameter = Nothing
		Public ReadOnly Property NomeManutencao_hrmb() As WhereParameter 
			Get
				If _NomeManutencao_hrmb_W Is Nothing Then
					_NomeManutencao_hrmb_W = TearOff.NomeManutencao_hrmb
				End If
				Return _NomeManutencao_hrmb_W
			End Get
		End Property

		Private _NomeManutencao_hrmb_W As WhereParameter = Nothing
		Public ReadOnly Property StatusExecucao_hrmb() As WhereParameter 
			Get
				If _StatusExecucao_hrmb_W Is Nothing Then
					_StatusExecucao_hrmb_W = TearOff.StatusExecucao_hrmb
				End If
				Return _StatusExecucao_hrmb_W
			End Get
		End Property

		Private _StatusExecucao_hrmb_W As WhereParameter = Nothing
		Public ReadOnly Property QuebraCompatibilidade_hrmb() As WhereParameter 
			Get
				If _QuebraCompatibilidade_hrmb_W Is Nothing Then
					_QuebraCompatibilidade_hrmb_W = TearOff.QuebraCompatibilidade_hrmb
				End If
				Return _QuebraCompatibilidade_hrmb_W
			End Get
		End Property

		Private _QuebraCompatibilidade_hrmb_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the cache would leave old conditions in the query,
		''' and flushing only the query would leave cached parameters that are no longer registered,
		''' which the next access would return without adding again.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumHvbd_hrmb_W = Nothing
			_NomeManutencao_hrmb_W = Nothing
			_StatusExecucao_hrmb_W = Nothing
			_QuebraCompatibilidade_hrmb_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first access.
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
	''' Works like WhereClause, but registers AggregateParameter objects through
	''' AddAggregateParameter and passes no table name.
	''' </summary>
	<ComVisible(False)>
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

		''' <summary>
		''' Like the where tear-off, each access creates and adds a fresh aggregate parameter, so
		''' direct repeated reads add duplicates.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumHvbd_hrmb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHvbd_hrmb, Parameters.NumHvbd_hrmb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeManutencao_hrmb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeManutencao_hrmb, Parameters.NomeManutencao_hrmb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusExecucao_hrmb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusExecucao_hrmb, Parameters.StatusExecucao_hrmb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QuebraCompatibilidade_hrmb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuebraCompatibilidade_hrmb, Parameters.QuebraCompatibilidade_hrmb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		
			Private _clause as AggregateClause
		End Class
	
	
		Public ReadOnly Property NumHvbd_hrmb() As AggregateParameter 
			Get
				If _NumHvbd_hrmb_W Is Nothing Then
					_NumHvbd_hrmb_W = TearOff.NumHvbd_hrmb
				End If
				Return _NumHvbd_hrmb_W
			End Get
		End Property

		Private _NumHvbd_hrmb_W As AggregateParameter = Nothing
		Public ReadOnly Property NomeManutencao_hrmb() As AggregateParameter 
			Get
				If _NomeManutencao_hrmb_W Is Nothing Then
					_NomeManutencao_hrmb_W = TearOff.NomeManutencao_hrmb
				End If
				Return _NomeManutencao_hrmb_W
			End Get
		End Property

		Private _NomeManutencao_hrmb_W As AggregateParameter = Nothing
		Public ReadOnly Property StatusExecucao_hrmb() As AggregateParameter 
			Get
				If _StatusExecucao_hrmb_W Is Nothing Then
					_StatusExecucao_hrmb_W = TearOff.StatusExecucao_hrmb
				End If
				Return _StatusExecucao_hrmb_W
			End Get
		End Property

		Private _StatusExecucao_hrmb_W As AggregateParameter = Nothing
		Public ReadOnly Property QuebraCompatibilidade_hrmb() As AggregateParameter 
			Get
				If _QuebraCompatibilidade_hrmb_W Is Nothing Then
					_QuebraCompatibilidade_hrmb_W = TearOff.QuebraCompatibilidade_hrmb
				End If
				Return _QuebraCompatibilidade_hrmb_W
			End Get
		End Property

		Private _QuebraCompatibilidade_hrmb_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes them from the query, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumHvbd_hrmb_W = Nothing
		_NomeManutencao_hrmb_W = Nothing
		_StatusExecucao_hrmb_W = Nothing
		_QuebraCompatibilidade_hrmb_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first access.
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

#Region "tablename Sql Clauses"

	''' <summary>
	''' The column list comes from each parameter name with "@" removed and wrapped in brackets,
	''' plus one "?" per parameter. ToString(0, Length - 1) drops the trailing comma. With the four
	''' parameters this yields "INSERT INTO [HistoricoRotinasMntBD]
	''' ([NumHvbd_hrmb],[NomeManutencao_hrmb],[StatusExecucao_hrmb],[QuebraCompatibilidade_hrmb])
	''' VALUES (?,?,?,?)".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim strInsert As StringBuilder = New StringBuilder()
		Dim strValues As StringBuilder = New StringBuilder()	
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		Dim p As Parameter
		For Each p In cmd.Parameters
			strInsert.Append("[")
			strInsert.Append( p.Name.Replace("@", "") )
			strInsert.Append("],")
			strValues.Append("?,")
		Next

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same four parameters as insert, and the base class builds the UPDATE text from
	''' them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the two key parameters are appended, number first. Their declaration prefix precedes
	''' the DELETE, whose WHERE text comes from the base key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim strSQL As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumHvbd_hrmb) 
		cmd.Parameters.Append(Parameters.NomeManutencao_hrmb) 

		strSQL.Append(UAUADODBUtil.CriaDeclaracaoParametros(cmd) )

		strSQL.Append("DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey() )
		cmd.CommandText = strSQL.ToString()

			Return cmd

	End Function

	''' <summary>
	''' The order of these appends fixes both the column order and the "?" order in the insert text.
	''' Each Parameters property calls the factory again on every access instead of returning a
	''' stored object.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)	
		cmd.Parameters.Append(Parameters.NumHvbd_hrmb) 
		cmd.Parameters.Append(Parameters.NomeManutencao_hrmb) 
		cmd.Parameters.Append(Parameters.StatusExecucao_hrmb) 
		cmd.Parameters.Append(Parameters.QuebraCompatibilidade_hrmb) 
	End Sub
#End Region

#Region "Find By Primary Key"

	''' <summary>
	''' Reports the table's composite key, name plus number, to the base class.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "NomeManutencao_hrmb", "NumHvbd_hrmb" }
	End Function

#End Region

#Region "Index Property"
	
	''' <summary>
	''' Positions by zero-based index: Rewind, then Index calls to MoveNext, so Index 2 steps
	''' twice from the first row. Zero or negative stays at the start. Index at or past RowCount
	''' steps RowCount - 1 times. Every call walks from the start, so the cost grows with Index.
	''' </summary>
	Public Sub Item( Index As Integer) 
		If Index >= MyBase.RowCount Then 
			Rewind()
			' The loop runs RowCount - 1 times and lands on the last row. For example, RowCount 3
			' with Index 5 makes two MoveNext calls and stops on the third row.
			For muz As Integer = 0 to MyBase.RowCount - 2
				MoveNext()
			Next muz
			Exit Sub
		End If

		If Index <= 0 Then
			Rewind()
			Exit Sub
		End If

		Rewind()
		For muz As Integer = 0 to index-1
			MoveNext()
		Next muz

	End Sub

#End Region

#Region "Join"

	''' <summary>
	''' Wraps a JoinParameter. Each column property looks up JoinConditions by the column name and
	''' only creates and adds an Equal condition, tagged with "HistoricoRotinasMntBD", when none is
	''' there.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		
		Public Sub New( ByVal JParameter As JoinParameter )
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' Created on first use and bound to the same JoinParameter as this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property NumHvbd_hrmb() As JoinCondition
			   Get
			   	    Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.NumHvbd_hrmb) Then
						where = Me._clause.JoinConditions( ColumnNames.NumHvbd_hrmb)
					Else
			   			where = New JoinCondition( ColumnNames.NumHvbd_hrmb, _HistoricoRotinasMntBD.Parameters.NumHvbd_hrmb, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoRotinasMntBD")
			   			Me._clause.AddJoinCondition(where)
			   		End If

					Return where
			   End Get
			End Property

			Public ReadOnly Property NomeManutencao_hrmb() As JoinCondition
			   Get
			   	    Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.NomeManutencao_hrmb) Then
						where = Me._clause.JoinConditions( ColumnNames.NomeManutencao_hrmb)
					Else
			   			where = New JoinCondition( ColumnNames.NomeManutencao_hrmb, _HistoricoRotinasMntBD.Parameters.NomeManutencao_hrmb, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoRotinasMntBD")
			   			Me._clause.AddJoinCondition(where)
			   		End If

					Return where
			   End Get
			End Property

			Public ReadOnly Property StatusExecucao_hrmb() As JoinCondition
			   Get
			   	    Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.StatusExecucao_hrmb) Then
						where = Me._clause.JoinConditions( ColumnNames.StatusExecucao_hrmb)
					Else
			   			where = New JoinCondition( ColumnNames.StatusExecucao_hrmb, _HistoricoRotinasMntBD.Parameters.StatusExecucao_hrmb, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoRotinasMntBD")
			   			Me._clause.AddJoinCondition(where)
			   		End If

					Return where
			   End Get
			End Property

			Public ReadOnly Property QuebraCompatibilidade_hrmb() As JoinCondition
			   Get
			   	    Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.QuebraCompatibilidade_hrmb) Then
						where = Me._clause.JoinConditions( ColumnNames.QuebraCompatibilidade_hrmb)
					Else
			   			where = New JoinCondition( ColumnNames.QuebraCompatibilidade_hrmb, _HistoricoRotinasMntBD.Parameters.QuebraCompatibilidade_hrmb, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoRotinasMntBD")
			   			Me._clause.AddJoinCondition(where)
			   		End If

					Return where
			   End Get
			End Property

		
			Private _clause as JoinParameter
		End Class
	
		''' <summary>
		''' Result columns are kept on the wrapped JoinParameter, not on this wrapper.
		''' </summary>
		Public Sub AddResultColumn( ColumnName as String )
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub


		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub


		''' <summary>
		''' Clears the conditions and the cached fields together. Clearing only the dictionary would
		''' leave cached conditions returned while no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			 Me._joinparameter.JoinConditions.Clear()
			 Me._NumHvbd_hrmb_J = Nothing
			 Me._NomeManutencao_hrmb_J = Nothing
			 Me._StatusExecucao_hrmb_J = Nothing
			 Me._QuebraCompatibilidade_hrmb_J = Nothing
		End Sub

		Public Function AddJoinCondition( FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim canonicalColumnName As String

			If FromJoinClause Is Nothing Then
				canonicalColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				canonicalColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(canonicalColumnName) Then
				Return Me._joinparameter.JoinConditions(canonicalColumnName)
			Else
				Dim condicao As New JoinCondition( canonicalColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing )
				Me._joinparameter.AddJoinCondition( condicao )
				Return condicao
			End If

		End Function

		''' <summary>
		''' Cached per wrapper. Because JoinsProxy makes a new JoinClause on each lookup, this cache
		''' does not carry across lookups, but the JoinConditions check in the tear-off still avoids
		''' adding duplicates.
		''' </summary>
		Public ReadOnly Property NumHvbd_hrmb() As JoinCondition
		   Get
	   	    	If _NumHvbd_hrmb_J Is Nothing Then
					_NumHvbd_hrmb_J = TearOff.NumHvbd_hrmb
				End If
	   	    	Return _NumHvbd_hrmb_J
	   		End Get
   		End Property
   		Private _NumHvbd_hrmb_J as JoinCondition = Nothing

		Public ReadOnly Property NomeManutencao_hrmb() As JoinCondition
		   Get
	   	    	If _NomeManutencao_hrmb_J Is Nothing Then
					_NomeManutencao_hrmb_J = TearOff.NomeManutencao_hrmb
				End If
	   	    	Return _NomeManutencao_hrmb_J
	   		End Get
   		End Property
   		Private _NomeManutencao_hrmb_J as JoinCondition = Nothing

		Public ReadOnly Property StatusExecucao_hrmb() As JoinCondition
		   Get
	   	    	If _StatusExecucao_hrmb_J Is Nothing Then
					_StatusExecucao_hrmb_J = TearOff.StatusExecucao_hrmb
				End If
	   	    	Return _StatusExecucao_hrmb_J
	   		End Get
   		End Property
   		Private _StatusExecucao_hrmb_J as JoinCondition = Nothing

		Public ReadOnly Property QuebraCompatibilidade_hrmb() As JoinCondition
		   Get
	   	    	If _QuebraCompatibilidade_hrmb_J Is Nothing Then
					_QuebraCompatibilidade_hrmb_J = TearOff.QuebraCompatibilidade_hrmb
				End If
	   	    	Return _QuebraCompatibilidade_hrmb_J
	   		End Get
   		End Property
   		Private _QuebraCompatibilidade_hrmb_J as JoinCondition = Nothing
		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Each indexer call wraps the stored JoinParameter in a new JoinClause, and an unknown alias
	''' returns Nothing.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
	
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause	
			Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If

			End Get
		End Property
	
	End Class

	''' <summary>
	''' Created once and handed to Query.SetJoins on first access, so later accesses return the
	''' registered instance.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
 		Get 
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins	 		
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing		
#End Region	

	''' <summary>
	''' A bare Throw rethrows while keeping the original stack trace of the validation error.
	''' </summary>
	Private Sub ValidaDados(objHistoricoRotinasMntBDInfo as HistoricoRotinasMntBDInfo)

		Try
			ValidaDadosNotNull( objHistoricoRotinasMntBDInfo )
		Catch ex As Exception
			Throw
		End Try

	End Sub	
	
	Private Sub ValidaDELETE(ByVal NomeManutencao_hrmb As String , ByVal NumHvbd_hrmb As Integer )

	End Sub	

	''' <summary>
	''' Names of missing required fields are collected with a trailing comma, for example
	''' "NomeManutencao_hrmb,", and reported in one ExceptionValoresInvalidos. Only the name is
	''' checked for Nothing, since NumHvbd_hrmb is an Integer and cannot be Nothing. An empty name
	''' passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(objHistoricoRotinasMntBDInfo As HistoricoRotinasMntBDInfo)

		Dim erros As String = ""
		Try
				If objHistoricoRotinasMntBDInfo.NomeManutencao_hrmb is Nothing Then
					erros += "NomeManutencao_hrmb,"

				End If

			If (erros <> "") Then  
				Throw New ExceptionValoresInvalidos("", erros)
		
			End If
		
		Catch ex As Exception
			Throw
		End Try

	End Sub	

	''' <summary>
	''' With rows loaded, FindByPrimaryKey runs and the EOF check decides what happens. At EOF a new
	''' row is added; otherwise the four assignments below overwrite whatever row is current. With
	''' no rows, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objHistoricoRotinasMntBDInfo as HistoricoRotinasMntBDInfo)

		Try
			ValidaDados(objHistoricoRotinasMntBDInfo)


			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objHistoricoRotinasMntBDInfo)
				If Me.DefaultView.EOF Then
				 	MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.NumHvbd_hrmb= objHistoricoRotinasMntBDInfo.NumHvbd_hrmb
			Me.NomeManutencao_hrmb= objHistoricoRotinasMntBDInfo.NomeManutencao_hrmb
			Me.StatusExecucao_hrmb= objHistoricoRotinasMntBDInfo.StatusExecucao_hrmb
			Me.QuebraCompatibilidade_hrmb= objHistoricoRotinasMntBDInfo.QuebraCompatibilidade_hrmb
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates the Info object first, so a Nothing name fails before the base insert runs.
	''' </summary>
	Public Sub Insert(objHistoricoRotinasMntBDInfo as HistoricoRotinasMntBDInfo)

		Try
			ValidaDados(objHistoricoRotinasMntBDInfo)
			MyBase.Insert(objHistoricoRotinasMntBDInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub
	
	''' <summary>
	''' Validates the Info object, then leaves the update to the base class.
	''' </summary>
	Public Sub Alter(objHistoricoRotinasMntBDInfo as HistoricoRotinasMntBDInfo)

		Try
			ValidaDados(objHistoricoRotinasMntBDInfo)

			MyBase.Alter(objHistoricoRotinasMntBDInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an Info object holding only the two key fields, so status and compatibility keep
	''' their defaults, and delegates to the overload that takes an Info object.
	''' </summary>
	Public Sub Delete(ByVal NomeManutencao_hrmb As String, ByVal NumHvbd_hrmb As Integer)

		Try
			ValidaDELETE( NomeManutencao_hrmb, NumHvbd_hrmb)
			Dim hm As HistoricoRotinasMntBDInfo = New HistoricoRotinasMntBDInfo()	
			hm.NumHvbd_hrmb = NumHvbd_hrmb
			hm.NomeManutencao_hrmb = NomeManutencao_hrmb
			Delete( hm )

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' After the base delete, a loaded row with the same key is also removed from the view.
	''' Position and filter are saved before FindByPrimaryKey moves the cursor and restored
	''' afterwards. The search key is a new object carrying only the two key fields.
	''' </summary>
	Public Sub Delete(objHistoricoRotinasMntBDInfo as HistoricoRotinasMntBDInfo)
		Dim objHistoricoRotinasMntBD As HistoricoRotinasMntBD = New HistoricoRotinasMntBD()

		Try
			ValidaDELETE( objHistoricoRotinasMntBDInfo.NomeManutencao_hrmb, objHistoricoRotinasMntBDInfo.NumHvbd_hrmb)

			MyBase.Delete(objHistoricoRotinasMntBDInfo)
			
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()

				Dim chave As HistoricoRotinasMntBDInfo = New HistoricoRotinasMntBDInfo()	
				chave.NumHvbd_hrmb = objHistoricoRotinasMntBDInfo.NumHvbd_hrmb
				chave.NomeManutencao_hrmb = objHistoricoRotinasMntBDInfo.NomeManutencao_hrmb
	
	
				MyBase.FindByPrimaryKey(chave)
				if not Me.DefaultView.EOF Then
			
					' Deletes only the current row, the one found by key, and accepts that change
					' alone, so other pending changes are left untouched.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
	
				End If
				
				MyBase.RestaurarPosicaoFiltro()
			End If
		
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Function GetInfoData() As HistoricoRotinasMntBDInfo

			
		Dim objHistoricoRotinasMntBDInfo As HistoricoRotinasMntBDInfo = New HistoricoRotinasMntBDInfo()

		' Fields are copied unless the view is at BOF or EOF, as when no row is current. In
		' that case the returned object keeps its default values; Nothing is never returned.
		if not Me.DefaultView.EOF AndAlso not Me.DefaultView.BOF = True Then
				objHistoricoRotinasMntBDInfo.NumHvbd_hrmb= Me.NumHvbd_hrmb
				objHistoricoRotinasMntBDInfo.NomeManutencao_hrmb= Me.NomeManutencao_hrmb
				objHistoricoRotinasMntBDInfo.StatusExecucao_hrmb= Me.StatusExecucao_hrmb
				objHistoricoRotinasMntBDInfo.QuebraCompatibilidade_hrmb= Me.QuebraCompatibilidade_hrmb
		End If

		Return objHistoricoRotinasMntBDInfo

	End Function
#Region "Parameters"
	''' <summary>
	''' Each parameter's name minus "@" is also the column name used in the insert text. The name
	''' column is VarChar with size 150, and the numeric columns use size 0 with Int or TinyInt.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 

		Public Shared ReadOnly Property NumHvbd_hrmb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumHvbd_hrmb", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NomeManutencao_hrmb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NomeManutencao_hrmb", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property StatusExecucao_hrmb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusExecucao_hrmb", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QuebraCompatibilidade_hrmb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QuebraCompatibilidade_hrmb", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region	
#Region "Fields Struct"		

	''' <summary>
	''' One Field slot per column, handed to GetField together with the column name by every typed
	''' property.
	''' </summary>
	Private fields As MyFields = New MyFields()		
	Private class MyFields
		Public Property NumHvbd_hrmb() As Field 
		Get
			Return Me._NumHvbd_hrmb
		End Get
		Set ( value as Field ) 
			Me._NumHvbd_hrmb = value
		End Set
		End Property
		Private _NumHvbd_hrmb As Field
		Public Property NomeManutencao_hrmb() As Field 
		Get
			Return Me._NomeManutencao_hrmb
		End Get
		Set ( value as Field ) 
			Me._NomeManutencao_hrmb = value
		End Set
		End Property
		Private _NomeManutencao_hrmb As Field
		Public Property StatusExecucao_hrmb() As Field 
		Get
			Return Me._StatusExecucao_hrmb
		End Get
		Set ( value as Field ) 
			Me._StatusExecucao_hrmb = value
		End Set
		End Property
		Private _StatusExecucao_hrmb As Field
		Public Property QuebraCompatibilidade_hrmb() As Field 
		Get
			Return Me._QuebraCompatibilidade_hrmb
		End Get
		Set ( value as Field ) 
			Me._QuebraCompatibilidade_hrmb = value
		End Set
		End Property
		Private _QuebraCompatibilidade_hrmb As Field
	
 	End Class
#End Region	
End Class
