' Data-access entity for the ManifestoEletronicoProdPredominante table, which has six columns and
' a composite key of EmpresaMe_mepp and NumMe_mepp. QuerySource names the table, and the load,
' insert and delete SQL built here reads it from there. The Parameters and ColumnNames classes
' supply the ADODB parameters and column-name keys used by those commands and by the where,
' aggregate and join builders. The builders register their conditions on the entity's Query the
' first time each column property is read. The Info-based AddNew, Insert and Alter validate
' TpCarga_mepp before writing, and Delete also removes the matching row from the rows already
' loaded, restoring cursor position and filter afterwards.
Option Strict On

Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract base holding the generated table mapping. It inherits cursor, row and field handling
''' (RowCount, Rewind, MoveNext, DefaultView, GetField and the typed getters and setters) from
''' SqlClientEntity.
''' </summary>
Public MustInherit Class _ManifestoEletronicoProdPredominante
	Inherits SqlClientEntity

	Public Sub New()
		' All table-name text produced by LoadAll, LoadByPrimaryKey and the insert and delete
		' commands is read from QuerySource, so this assignment decides which table they target.
		Me.QuerySource = "ManifestoEletronicoProdPredominante"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' A Nothing parameter list is passed because the statement has no placeholders. The table name
	''' is concatenated without brackets here, unlike in the other statements in this class.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listParams As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds the key lookup in three parts: the parameter declaration text for both key values,
	''' then "SELECT * FROM [table] WHERE ", then the key condition from GetWherePrimaryKey. The key
	''' values are added in the same order as GetPrimaryKeyFields lists them: EmpresaMe_mepp, then
	''' NumMe_mepp.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal EmpresaMe_mepp As Short, ByVal NumMe_mepp As Integer) As Boolean
		Dim listParams As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		listParams.Add(Parameters.EmpresaMe_mepp, EmpresaMe_mepp)
		listParams.Add(Parameters.NumMe_mepp, NumMe_mepp)
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
		' strWhere is still empty at this point, so the WHERE keyword ends the string for now. The
		' key condition is fetched on the next line and appended only in the LoadFromSql call.
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSql & strWhere, listParams, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Per-column where-condition builder for this entity. Each column property creates and
	''' registers its WhereParameter once, then returns that same object until WhereClauseReset is
	''' called.
	''' </summary>
	<ComVisibleAttribute( False )>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per WhereClause and kept, so all column properties share
		''' it.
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
		<ComVisibleAttribute( False )>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property EmpresaMe_mepp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaMe_mepp, Parameters.EmpresaMe_mepp)
					' Registration happens inside the getter, so merely reading the property
					' changes the query that will be run.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMe_mepp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMe_mepp, Parameters.NumMe_mepp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNF_mepp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_mepp, Parameters.NumNF_mepp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoNF_mepp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoNF_mepp, Parameters.TipoNF_mepp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumItem_mepp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumItem_mepp, Parameters.NumItem_mepp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TpCarga_mepp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TpCarga_mepp, Parameters.TpCarga_mepp)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the condition through the tear-off and caches it. Later reads
		''' return the cached object, so setting its value again does not add a second condition.
		''' </summary>
		Public ReadOnly Property EmpresaMe_mepp() As WhereParameter 
			Get
				If _EmpresaMe_mepp_W Is Nothing Then
					_EmpresaMe_mepp_W = TearOff.EmpresaMe_mepp
				End If
				Return _EmpresaMe_mepp_W
			End Get
		End Property

		Public ReadOnly Property NumMe_mepp() As WhereParameter 
			Get
				If _NumMe_mepp_W Is Nothing Then
					_NumMe_mepp_W = TearOff.NumMe_mepp
				End If
				Return _NumMe_mepp_W
			End Get
		End Property

		Public ReadOnly Property NumNF_mepp() As WhereParameter 
			Get
				If _NumNF_mepp_W Is Nothing Then
					_NumNF_mepp_W = TearOff.NumNF_mepp
				End If
				Return _NumNF_mepp_W
			End Get
		End Property

		Public ReadOnly Property TipoNF_mepp() As WhereParameter 
			Get
				If _TipoNF_mepp_W Is Nothing Then
					_TipoNF_mepp_W = TearOff.TipoNF_mepp
				End If
				Return _TipoNF_mepp_W
			End Get
		End Property

		Public ReadOnly Property NumItem_mepp() As WhereParameter 
			Get
				If _NumItem_mepp_W Is Nothing Then
					_NumItem_mepp_W = TearOff.NumItem_mepp
				End If
				Return _NumItem_mepp_W
			End Get
		End Property

		Public ReadOnly Property TpCarga_mepp() As WhereParameter 
			Get
				If _TpCarga_mepp_W Is Nothing Then
					_TpCarga_mepp_W = TearOff.TpCarga_mepp
				End If
				Return _TpCarga_mepp_W
			End Get
		End Property

		Private _EmpresaMe_mepp_W As WhereParameter = nothing
		Private _NumMe_mepp_W As WhereParameter = nothing
		Private _NumNF_mepp_W As WhereParameter = nothing
		Private _TipoNF_mepp_W As WhereParameter = nothing
		Private _NumItem_mepp_W As WhereParameter = nothing
		Private _TpCarga_mepp_W As WhereParameter = nothing

			''' <summary>
			''' Both steps are needed. Clearing only the cache would leave the old conditions in the
			''' Query. Flushing only the Query would leave the cached objects in place, so the next
			''' read would return them without registering them again.
			''' </summary>
			Public Sub WhereClauseReset()

			_EmpresaMe_mepp_W = Nothing
				_NumMe_mepp_W = Nothing
				_NumNF_mepp_W = Nothing
				_TipoNF_mepp_W = Nothing
				_NumItem_mepp_W = Nothing
				_TpCarga_mepp_W = Nothing
					Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity As BusinessEntity
		
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' Created lazily and bound to this entity, so every caller shares one WhereClause and its
	''' cache.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	Private _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same structure as WhereClause, but for aggregate parameters. These are registered through
	''' AddAggregateParameter without the QuerySource argument that where conditions receive.
	''' </summary>
	<ComVisibleAttribute( False )>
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
		<ComVisibleAttribute( False )>
		Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		
		Public ReadOnly Property EmpresaMe_mepp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaMe_mepp, Parameters.EmpresaMe_mepp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMe_mepp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMe_mepp, Parameters.NumMe_mepp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumNF_mepp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_mepp, Parameters.NumNF_mepp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoNF_mepp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoNF_mepp, Parameters.TipoNF_mepp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumItem_mepp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumItem_mepp, Parameters.NumItem_mepp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TpCarga_mepp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TpCarga_mepp, Parameters.TpCarga_mepp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the aggregate and caches it. Later reads return that object
		''' until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property EmpresaMe_mepp() As AggregateParameter 
			Get
				If _EmpresaMe_mepp_W Is Nothing Then
					_EmpresaMe_mepp_W = TearOff.EmpresaMe_mepp
				End If
				Return _EmpresaMe_mepp_W
			End Get
		End Property

		Public ReadOnly Property NumMe_mepp() As AggregateParameter 
			Get
				If _NumMe_mepp_W Is Nothing Then
					_NumMe_mepp_W = TearOff.NumMe_mepp
				End If
				Return _NumMe_mepp_W
			End Get
		End Property

		Public ReadOnly Property NumNF_mepp() As AggregateParameter 
			Get
				If _NumNF_mepp_W Is Nothing Then
					_NumNF_mepp_W = TearOff.NumNF_mepp
				End If
				Return _NumNF_mepp_W
			End Get
		End Property

		Public ReadOnly Property TipoNF_mepp() As AggregateParameter 
			Get
				If _TipoNF_mepp_W Is Nothing Then
					_TipoNF_mepp_W = TearOff.TipoNF_mepp
				End If
				Return _TipoNF_mepp_W
			End Get
		End Property

		Public ReadOnly Property NumItem_mepp() As AggregateParameter 
			Get
				If _NumItem_mepp_W Is Nothing Then
					_NumItem_mepp_W = TearOff.NumItem_mepp
				End If
				Return _NumItem_mepp_W
			End Get
		End Property

		Public ReadOnly Property TpCarga_mepp() As AggregateParameter 
			Get
				If _TpCarga_mepp_W Is Nothing Then
					_TpCarga_mepp_W = TearOff.TpCarga_mepp
				End If
				Return _TpCarga_mepp_W
			End Get
		End Property

		Private _EmpresaMe_mepp_W As AggregateParameter = nothing
		Private _NumMe_mepp_W As AggregateParameter = nothing
		Private _NumNF_mepp_W As AggregateParameter = nothing
		Private _TipoNF_mepp_W As AggregateParameter = nothing
		Private _NumItem_mepp_W As AggregateParameter = nothing
		Private _TpCarga_mepp_W As AggregateParameter = nothing

		''' <summary>
		''' Clears the cache and flushes the Query's aggregate parameters together, for the same
		''' reason as WhereClauseReset: either step alone leaves the cache and the Query out of
		''' step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_EmpresaMe_mepp_W = Nothing
		_NumMe_mepp_W = Nothing
		_NumNF_mepp_W = Nothing
		_TipoNF_mepp_W = Nothing
		_NumItem_mepp_W = Nothing
		_TpCarga_mepp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' Lazily created and shared, like Where.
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
	''' Derives the column list and the placeholders from the parameters appended by
	''' CreateParameters, one "[name]," and one "?," per parameter. The "@" is removed from each
	''' name to get the column name, and ToString(0, Length - 1) drops the trailing comma.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		Dim strParam1 As StringBuilder = New StringBuilder()
		Dim strParam2 As StringBuilder = New StringBuilder()
	
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		Dim p as Parameter
		For Each p in cmd.Parameters
			strParam1.Append("[")
			strParam1.Append(p.Name.Replace("@",""))
			strParam1.Append("],")
	
			strParam2.Append("?,")
		Next

		' With the six parameters this produces: INSERT INTO [ManifestoEletronicoProdPredominante]
		' ([EmpresaMe_mepp],[NumMe_mepp],[NumNF_mepp],[TipoNF_mepp],[NumItem_mepp],[TpCarga_mepp])
		' VALUES (?,?,?,?,?,?). The positional "?" placeholders bind in the order the parameters
		' were appended.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParam1.ToString(0, strParam1.Length - 1), strParam2.ToString(0, strParam2.Length - 1))
	
		Return cmd
		
	End Function	
	
	''' <summary>
	''' All six parameters are appended, and the statement text comes from the inherited
	''' GetSQLUpdate built over that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New CommandClass()
	
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
	
		Return cmd
		
	End Function	
	
	''' <summary>
	''' Only the two key parameters are appended, in the same order as GetPrimaryKeyFields. The text
	''' is the parameter declarations followed by the DELETE statement and the key condition from
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim strSQL As StringBuilder = New StringBuilder()
	
	
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.EmpresaMe_mepp)
		cmd.Parameters.Append(Parameters.NumMe_mepp)
	
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
	
		Return cmd
	
	End Function	
	
	''' <summary>
	''' The append order here fixes the column order of the insert statement and the binding order
	''' of its "?" placeholders. Reordering these lines changes which value goes into which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.EmpresaMe_mepp)
		cmd.Parameters.Append(Parameters.NumMe_mepp)
		cmd.Parameters.Append(Parameters.NumNF_mepp)
		cmd.Parameters.Append(Parameters.TipoNF_mepp)
		cmd.Parameters.Append(Parameters.NumItem_mepp)
		cmd.Parameters.Append(Parameters.TpCarga_mepp)
	
	End Sub	
	
	''' <summary>
	''' The names and their order must match the key parameters used by GetDeleteCommand and
	''' LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Dim PrimaryKeys As String() = {"EmpresaMe_mepp","NumMe_mepp"}
		Return PrimaryKeys

	End Function		
	
	''' <summary>
	''' This moves the cursor to the zero-based row Index by rewinding and then stepping forward. An
	''' Index of 0 or below stays where Rewind leaves it. An Index equal to or above RowCount steps
	''' RowCount - 1 times instead. For example, with RowCount 5 and Index 7 that is four MoveNext
	''' calls, and with Index 3 it is three.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' OUT OF LIMITS !!!
		If (Index >= Me.RowCount) Then
	
			' When RowCount is 0, any Index of 0 or above lands in this branch, and the loop "0 To
			' -2" runs no times, so only Rewind happens.
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
	
		End If
	
		' INITIAL ?
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If
	
		Me.Rewind()
		' The loop runs Index times. For example, Index 2 performs two MoveNext calls after the
		' rewind.
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next
	
	End Sub
	
	
#Region "JoinParameter TearOff's"
	''' <summary>
	''' Wraps one JoinParameter, that is, a joined copy of this table, and offers per-column join
	''' conditions. Each property caches its JoinCondition until ClearJoinConditions is called.
	''' </summary>
	<ComVisibleAttribute( False )>
    Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' Created once per JoinClause and built over the wrapped JoinParameter, not over the
		''' clause itself.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
	
				Return _tearOff
			End Get
		End Property
	
		<ComVisibleAttribute( False )>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				
			Public ReadOnly Property EmpresaMe_mepp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaMe_mepp) Then
						where = Me._clause.JoinConditions(ColumnNames.EmpresaMe_mepp)
					Else
						' New conditions use the Equal operand and the table name written as a
						' literal rather than read from QuerySource.
						where = new JoinCondition(ColumnNames.EmpresaMe_mepp, Parameters.EmpresaMe_mepp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoProdPredominante")
						Me._clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMe_mepp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMe_mepp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumMe_mepp)
					Else
						where = new JoinCondition(ColumnNames.NumMe_mepp, Parameters.NumMe_mepp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoProdPredominante")
						Me._clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNF_mepp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNF_mepp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumNF_mepp)
					Else
						where = new JoinCondition(ColumnNames.NumNF_mepp, Parameters.NumNF_mepp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoProdPredominante")
						Me._clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoNF_mepp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoNF_mepp) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoNF_mepp)
					Else
						where = new JoinCondition(ColumnNames.TipoNF_mepp, Parameters.TipoNF_mepp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoProdPredominante")
						Me._clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property NumItem_mepp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumItem_mepp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumItem_mepp)
					Else
						where = new JoinCondition(ColumnNames.NumItem_mepp, Parameters.NumItem_mepp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoProdPredominante")
						Me._clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property TpCarga_mepp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TpCarga_mepp) Then
						where = Me._clause.JoinConditions(ColumnNames.TpCarga_mepp)
					Else
						where = new JoinCondition(ColumnNames.TpCarga_mepp, Parameters.TpCarga_mepp, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoProdPredominante")
						Me._clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Forwards the column name to the JoinParameter as a result column taken from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub		
		
		Public Sub ClearResultColumn()
			 _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub		
	
		''' <summary>
		''' Clearing the dictionary without the cached fields would leave the properties returning
		''' conditions that are no longer in JoinConditions. It is Protected, so only derived
		''' classes can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._EmpresaMe_mepp_J = Nothing
			Me._NumMe_mepp_J = Nothing
			Me._NumNF_mepp_J = Nothing
			Me._TipoNF_mepp_J = Nothing
			Me._NumItem_mepp_J = Nothing
			Me._TpCarga_mepp_J = Nothing
		End Sub
	
		Public Function AddJoinCondition(ByVal FromJoinClause as _ManifestoEletronicoProdPredominante.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand=WhereParameter.Operand.Equal) As JoinCondition
	
			Dim strColumnNameFromTable As String
			If FromJoinClause Is Nothing Then
				strColumnNameFromTable = ColumnParameter.Name.Replace("@", "")
			Else
				strColumnNameFromTable = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			
			Dim where As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(strColumnNameFromTable) Then
				where = Me._joinparameter.JoinConditions(strColumnNameFromTable)
			Else
				where = new JoinCondition(strColumnNameFromTable, ColumnParameter, Nothing, Operand)
				Me._joinparameter.AddJoinCondition(where)
			End If
	
			Return where
	
		End Function
	
			
		''' <summary>
		''' The first read fetches or creates the condition through the tear-off, and later reads
		''' return the cached one.
		''' </summary>
		Public ReadOnly Property EmpresaMe_mepp() As JoinCondition
			Get
				If _EmpresaMe_mepp_J Is Nothing Then
					_EmpresaMe_mepp_J = TearOff.EmpresaMe_mepp
				End If
				Return _EmpresaMe_mepp_J
			End Get
		End Property

		Public ReadOnly Property NumMe_mepp() As JoinCondition
			Get
				If _NumMe_mepp_J Is Nothing Then
					_NumMe_mepp_J = TearOff.NumMe_mepp
				End If
				Return _NumMe_mepp_J
			End Get
		End Property

		Public ReadOnly Property NumNF_mepp() As JoinCondition
			Get
				If _NumNF_mepp_J Is Nothing Then
					_NumNF_mepp_J = TearOff.NumNF_mepp
				End If
				Return _NumNF_mepp_J
			End Get
		End Property

		Public ReadOnly Property TipoNF_mepp() As JoinCondition
			Get
				If _TipoNF_mepp_J Is Nothing Then
					_TipoNF_mepp_J = TearOff.TipoNF_mepp
				End If
				Return _TipoNF_mepp_J
			End Get
		End Property

		Public ReadOnly Property NumItem_mepp() As JoinCondition
			Get
				If _NumItem_mepp_J Is Nothing Then
					_NumItem_mepp_J = TearOff.NumItem_mepp
				End If
				Return _NumItem_mepp_J
			End Get
		End Property

		Public ReadOnly Property TpCarga_mepp() As JoinCondition
			Get
				If _TpCarga_mepp_J Is Nothing Then
					_TpCarga_mepp_J = TearOff.TpCarga_mepp
				End If
				Return _TpCarga_mepp_J
			End Get
		End Property

		Private _EmpresaMe_mepp_J As JoinCondition = nothing
		Private _NumMe_mepp_J As JoinCondition = nothing
		Private _NumNF_mepp_J As JoinCondition = nothing
		Private _TipoNF_mepp_J As JoinCondition = nothing
		Private _NumItem_mepp_J As JoinCondition = nothing
		Private _TpCarga_mepp_J As JoinCondition = nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class

	<ComVisibleAttribute( False )>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Every access builds a new JoinClause over the stored JoinParameter, so the cached
		''' condition fields are not shared between accesses. The tear-off lookup in JoinConditions
		''' still finds conditions added earlier. An unknown alias returns Nothing.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim objJoinClause As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					objJoinClause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					objJoinClause = Nothing
				End If
				Return objJoinClause
			End Get
		End Property

	End Class

#End Region

  	''' <summary>
  	''' The proxy is created once and handed to Query.SetJoins at that moment, so joins added
  	''' through it are seen by the entity's query.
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
	
	Private _joins As JoinsProxy = Nothing

#Region "Validações"

    ''' <summary>
    ''' Runs the not-null check, and the bare Throw rethrows the exception with its original stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objManifestoEletronicoProdPredominanteInfo As ManifestoEletronicoProdPredominanteInfo)
        Try
            ValidaDadosNotNull(objManifestoEletronicoProdPredominanteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal EmpresaMe_mepp As Int16, ByVal NumMe_mepp As Int32)
    End Sub

    ''' <summary>
    ''' Collects the names of missing fields into a comma-terminated list and throws only if the
    ''' list is non-empty. TpCarga_mepp is the only field checked, so a missing value yields
    ''' "TpCarga_mepp," as the second constructor argument, with an empty first argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ObjManifestoEletronicoProdPredominanteInfo As ManifestoEletronicoProdPredominanteInfo)
        Dim strCampo As String = ""
        Try
            If (ObjManifestoEletronicoProdPredominanteInfo.TpCarga_mepp Is Nothing) Then
                strCampo &= "TpCarga_mepp,"
            End If
            If strCampo <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Upserts into the loaded rows. Only when rows are present does it search for the key and add
    ''' a row if none is found; with an empty set it always adds. When the key is found, the found
    ''' row becomes the current one and its six fields are overwritten. For example, loading key (1,
    ''' 10) and passing an Info with key (1, 10) updates that row instead of appending a duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(ObjManifestoEletronicoProdPredominanteInfo As ManifestoEletronicoProdPredominanteInfo)
        Try
            ValidaDados(ObjManifestoEletronicoProdPredominanteInfo)
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(ObjManifestoEletronicoProdPredominanteInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The assignments write to whatever row is current after the branch above: either the
            ' new row or the row found by key.
            Me.EmpresaMe_mepp = ObjManifestoEletronicoProdPredominanteInfo.EmpresaMe_mepp
            Me.NumMe_mepp = ObjManifestoEletronicoProdPredominanteInfo.NumMe_mepp
            Me.NumNF_mepp = ObjManifestoEletronicoProdPredominanteInfo.NumNF_mepp
            Me.TipoNF_mepp = ObjManifestoEletronicoProdPredominanteInfo.TipoNF_mepp
            Me.NumItem_mepp = ObjManifestoEletronicoProdPredominanteInfo.NumItem_mepp
            Me.TpCarga_mepp = ObjManifestoEletronicoProdPredominanteInfo.TpCarga_mepp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ObjManifestoEletronicoProdPredominanteInfo As ManifestoEletronicoProdPredominanteInfo)
        Try
            ' Validation runs before the base Insert, so an Info whose TpCarga_mepp is Nothing
            ' never reaches it.
            ValidaDados(ObjManifestoEletronicoProdPredominanteInfo)
            MyBase.Insert(ObjManifestoEletronicoProdPredominanteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

	'-----------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Altera objeto na base de dados
    ''' </summary>
    ''' <param name="ObjManifestoEletronicoProdPredominanteinfo">Objeto de ManifestoEletronicoProdPredominante</param>
    Public Sub Alter(ObjManifestoEletronicoProdPredominanteInfo As ManifestoEletronicoProdPredominanteInfo)
        Try
            ' Uses the same validation as Insert, then passes the Info to the base Alter.
            ValidaDados(ObjManifestoEletronicoProdPredominanteInfo)
            MyBase.Alter(ObjManifestoEletronicoProdPredominanteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'CONCORRENCIA
    '--------------------------------------------------------------------------------


    ''' <summary>
    ''' Delete baseado nas PKs
    ''' </summary>
    Public Sub Delete(EmpresaMe_mepp As Int16,NumMe_mepp As Int32)
		Try
			'Validando Dados
            ValidaDELETE(EmpresaMe_mepp, NumMe_mepp)
			'Tratando dados
            Dim objManifestoEletronicoProdPredominanteInfo As New ManifestoEletronicoProdPredominanteInfo
            ' Only the two key fields are filled; the other fields keep the defaults of a new
            ' Info. Validation and deletion are then done by the Info overload.
            objManifestoEletronicoProdPredominanteInfo.EmpresaMe_mepp = EmpresaMe_mepp
            objManifestoEletronicoProdPredominanteInfo.NumMe_mepp = NumMe_mepp
			Me.Delete(objManifestoEletronicoProdPredominanteInfo)
		Catch ex as Exception 
			Throw
		End Try
    End Sub


    ''' <summary>
    ''' Exclui um registro na base de dados
    ''' </summary>
    ''' <param name="objManifestoEletronicoProdPredominanteInfo">Objeto de ManifestoEletronicoProdPredominante</param>
    Public Sub Delete(objManifestoEletronicoProdPredominanteInfo As ManifestoEletronicoProdPredominanteInfo)
        Dim objManifestoEletronicoProdPredominante As New ManifestoEletronicoProdPredominante
        ' The base Delete runs first. If rows are loaded, the row with the same key is then also
        ' removed from the loaded view. Position and filter are stored before and restored after,
        ' because FindByPrimaryKey moves the cursor. With an empty loaded set, only the base
        ' Delete runs.
        Try
            'Validando Dados
            ValidaDELETE(objManifestoEletronicoProdPredominanteInfo.EmpresaMe_mepp, objManifestoEletronicoProdPredominanteInfo.NumMe_mepp)
            'Tratando dados
            '-----CONCORRENCIA
            'Código abaixo deleta o registro
            MyBase.Delete(objManifestoEletronicoProdPredominanteInfo)
            'Verifica se tem algum registro no obj
            If Me.RowCount <> 0 Then
                'Armazena a posiçao atual do cursor e o filtro
                Me.ArmazenarPosicaoEFiltro()
                Dim objManifestoEletronicoProdPredominanteInfoConc As New ManifestoEletronicoProdPredominanteInfo
				'monta o objeto com os dados 
                objManifestoEletronicoProdPredominanteInfoConc.EmpresaMe_mepp = objManifestoEletronicoProdPredominanteInfo.EmpresaMe_mepp
                objManifestoEletronicoProdPredominanteInfoConc.NumMe_mepp = objManifestoEletronicoProdPredominanteInfo.NumMe_mepp
                'faz a busca pela chave
                Me.FindByPrimaryKey(objManifestoEletronicoProdPredominanteInfoConc)
                ' EOF after the search means the key is not among the loaded rows, so nothing
                ' local is removed.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete
                    Me.AcceptChanges
                End If
                Me.RestaurarPosicaoFiltro
            End If
            '-----------------------------------------------------------------------------------------
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ManifestoEletronicoProdPredominanteInfo
        ' Builds a new Info from the current row's typed properties.
        Dim objManifestoEletronicoProdPredominanteInfo = New ManifestoEletronicoProdPredominanteInfo
        ' Fields are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise the returned object keeps its default values.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            objManifestoEletronicoProdPredominanteInfo.EmpresaMe_mepp = Me.EmpresaMe_mepp
            objManifestoEletronicoProdPredominanteInfo.NumMe_mepp = Me.NumMe_mepp
            objManifestoEletronicoProdPredominanteInfo.NumNF_mepp = Me.NumNF_mepp
            objManifestoEletronicoProdPredominanteInfo.TipoNF_mepp = Me.TipoNF_mepp
            objManifestoEletronicoProdPredominanteInfo.NumItem_mepp = Me.NumItem_mepp
            objManifestoEletronicoProdPredominanteInfo.TpCarga_mepp = Me.TpCarga_mepp
        End If
        Return objManifestoEletronicoProdPredominanteInfo
    End Function

#Region "Parameters"
	''' <summary>
	''' Shared factory for the ADODB parameters of each column. Names carry the "@" prefix, which
	''' the insert and join code strips to recover the column name.
	''' </summary>
	<ComVisibleAttribute( False )>
	Public class Parameters

		Public Shared ReadOnly Property EmpresaMe_mepp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaMe_mepp", System.Data.SqlDbType.SmallInt,0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMe_mepp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMe_mepp", System.Data.SqlDbType.Int,0)
			End Get
		End Property

		Public Shared ReadOnly Property NumNF_mepp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNF_mepp", System.Data.SqlDbType.Int,0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoNF_mepp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoNF_mepp", System.Data.SqlDbType.TinyInt,0)
			End Get
		End Property

		Public Shared ReadOnly Property NumItem_mepp() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumItem_mepp", System.Data.SqlDbType.SmallInt,0)
			End Get
		End Property

		Public Shared ReadOnly Property TpCarga_mepp() As Parameter
			Get
				' The only sized parameter: VarChar of length 2. The numeric parameters pass size
				' 0.
				Return UAUADODBUtil.CriaADODBAParameter("@TpCarga_mepp", System.Data.SqlDbType.VarChar,2)
			End Get
		End Property


	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Column-name constants used as the keys for where, aggregate and join conditions and as the
	''' names passed to GetField.
	''' </summary>
	<ComVisibleAttribute( False )>
	Public class ColumnNames

		Public Const EmpresaMe_mepp As String = "EmpresaMe_mepp"
		Public Const NumMe_mepp As String = "NumMe_mepp"
		Public Const NumNF_mepp As String = "NumNF_mepp"
		Public Const TipoNF_mepp As String = "TipoNF_mepp"
		Public Const NumItem_mepp As String = "NumItem_mepp"
		Public Const TpCarga_mepp As String = "TpCarga_mepp"

	End Class
#End Region	

	''' <summary>
	''' Lazily creates one column-name object per entity and returns it on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As ManifestoEletronicoProdPredominanteColumnNames
		If Me._ManifestoEletronicoProdPredominanteColumnNames is Nothing then
			Me._ManifestoEletronicoProdPredominanteColumnNames = New ManifestoEletronicoProdPredominanteColumnNames
		End If		
		Return Me._ManifestoEletronicoProdPredominanteColumnNames
	End Function

#Region "ColumnNames - COM para uso em VB6.0"


	''' <summary>
	''' COM-exposed class that returns the same ColumnNames constants through read-only properties.
	''' </summary>
	<ComClass()>
	Public class ManifestoEletronicoProdPredominanteColumnNames

	Public ReadOnly Property EmpresaMe_mepp As String
		Get
		Return ColumnNames.EmpresaMe_mepp
		End Get
	End Property			

	Public ReadOnly Property NumMe_mepp As String
		Get
		Return ColumnNames.NumMe_mepp
		End Get
	End Property			

	Public ReadOnly Property NumNF_mepp As String
		Get
		Return ColumnNames.NumNF_mepp
		End Get
	End Property			

	Public ReadOnly Property TipoNF_mepp As String
		Get
		Return ColumnNames.TipoNF_mepp
		End Get
	End Property			

	Public ReadOnly Property NumItem_mepp As String
		Get
		Return ColumnNames.NumItem_mepp
		End Get
	End Property			

	Public ReadOnly Property TpCarga_mepp As String
		Get
		Return ColumnNames.TpCarga_mepp
		End Get
	End Property			

	End Class
#End Region	

Private _ManifestoEletronicoProdPredominanteColumnNames as ManifestoEletronicoProdPredominanteColumnNames
	''' <summary>
	''' Holds one Field per column. Each property passes its Field together with the column name to
	''' GetField on every access.
	''' </summary>
	Private Class MyFields
		Public Property EmpresaMe_mepp As Field
		Public Property NumMe_mepp As Field
		Public Property NumNF_mepp As Field
		Public Property TipoNF_mepp As Field
		Public Property NumItem_mepp As Field
		Public Property TpCarga_mepp As Field
	End Class
	Private fields As new MyFields()

#Region "Properties"
	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.EmpresaMe_mepp
	''' </summary>
	Public Overridable Property EmpresaMe_mepp() As Short
		Get
			' Typed accessors read and write the current row through the inherited Get and Set
			' helpers for the column's type. Short, Integer and Byte match the SmallInt, Int and
			' TinyInt parameter types.
			Return Me.GetShort(Me.GetField(fields.EmpresaMe_mepp,"EmpresaMe_mepp"))
		End Get
		Set(value As Short)
			Me.SetShort(Me.GetField(fields.EmpresaMe_mepp,"EmpresaMe_mepp"), value)
		End Set
	End Property

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.NumMe_mepp
	''' </summary>
	Public Overridable Property NumMe_mepp() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumMe_mepp,"NumMe_mepp"))
		End Get
		Set(value As Integer)
			Me.SetInteger(Me.GetField(fields.NumMe_mepp,"NumMe_mepp"), value)
		End Set
	End Property

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.NumNF_mepp
	''' </summary>
	Public Overridable Property NumNF_mepp() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumNF_mepp,"NumNF_mepp"))
		End Get
		Set(value As Integer)
			Me.SetInteger(Me.GetField(fields.NumNF_mepp,"NumNF_mepp"), value)
		End Set
	End Property

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.TipoNF_mepp
	''' </summary>
	Public Overridable Property TipoNF_mepp() As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.TipoNF_mepp,"TipoNF_mepp"))
		End Get
		Set(value As Byte)
			Me.SetByte(Me.GetField(fields.TipoNF_mepp,"TipoNF_mepp"), value)
		End Set
	End Property

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.NumItem_mepp
	''' </summary>
	Public Overridable Property NumItem_mepp() As Short
		Get
			Return Me.GetShort(Me.GetField(fields.NumItem_mepp,"NumItem_mepp"))
		End Get
		Set(value As Short)
			Me.SetShort(Me.GetField(fields.NumItem_mepp,"NumItem_mepp"), value)
		End Set
	End Property

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.TpCarga_mepp
	''' </summary>
	Public Overridable Property TpCarga_mepp() As String
		Get
			Return Me.GetString(Me.GetField(fields.TpCarga_mepp,"TpCarga_mepp"))
		End Get
		Set(value As String)
			Me.SetString(Me.GetField(fields.TpCarga_mepp,"TpCarga_mepp"), value)
		End Set
	End Property

#End Region	

#Region "String Properties"

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.EmpresaMe_mepp 
	''' </summary>
	Public Overridable Property s_EmpresaMe_mepp() As String
		Get
			' The getter returns String.Empty for a null column. The setter maps an empty string
			' to a database null and otherwise converts the text and assigns it through the typed
			' property. In VB, comparing String.Empty with Nothing is True, so assigning Nothing
			' also makes the column null.
			Return If(IsColumnNull("EmpresaMe_mepp"), String.Empty, Me.GetShortAsString(Me.GetField(fields.EmpresaMe_mepp,"EmpresaMe_mepp")))
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("EmpresaMe_mepp")
			Else
				
				' Converted through SetShortAsString and stored through EmpresaMe_mepp, so the
				' typed setter's write path is reused.
				Me.EmpresaMe_mepp = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.NumMe_mepp 
	''' </summary>
	Public Overridable Property s_NumMe_mepp() As String
		Get
			Return If(IsColumnNull("NumMe_mepp"), String.Empty, Me.GetIntegerAsString(Me.GetField(fields.NumMe_mepp,"NumMe_mepp")))
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumMe_mepp")
			Else
				
				Me.NumMe_mepp = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.NumNF_mepp 
	''' </summary>
	Public Overridable Property s_NumNF_mepp() As String
		Get
			Return If(IsColumnNull("NumNF_mepp"), String.Empty, Me.GetIntegerAsString(Me.GetField(fields.NumNF_mepp,"NumNF_mepp")))
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumNF_mepp")
			Else
				
				Me.NumNF_mepp = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.TipoNF_mepp 
	''' </summary>
	Public Overridable Property s_TipoNF_mepp() As String
		Get
			Return If(IsColumnNull("TipoNF_mepp"), String.Empty, Me.GetByteAsString(Me.GetField(fields.TipoNF_mepp,"TipoNF_mepp")))
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoNF_mepp")
			Else
				
				Me.TipoNF_mepp = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.NumItem_mepp 
	''' </summary>
	Public Overridable Property s_NumItem_mepp() As String
		Get
			Return If(IsColumnNull("NumItem_mepp"), String.Empty, Me.GetShortAsString(Me.GetField(fields.NumItem_mepp,"NumItem_mepp")))
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumItem_mepp")
			Else
				
				Me.NumItem_mepp = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' 	Maps to ManifestoEletronicoProdPredominante.TpCarga_mepp 
	''' </summary>
	Public Overridable Property s_TpCarga_mepp() As String
		Get
			' Same null mapping for the text column: "" or Nothing makes it null. Any other value
			' goes through SetStringAsString into TpCarga_mepp, which insert and update then send
			' as the VarChar(2) parameter.
			Return If(IsColumnNull("TpCarga_mepp"), String.Empty, Me.GetStringAsString(Me.GetField(fields.TpCarga_mepp,"TpCarga_mepp")))
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TpCarga_mepp")
			Else
				
				Me.TpCarga_mepp = Me.SetStringAsString(value)
			End If
		End Set
	End Property


#End Region		

End Class
