' Maps rows of the CCordordeNexavePix table onto an abstract SqlClientEntity, with typed and
' string-valued accessors for its seven columns. It also builds the text commands the base class
' runs to select, insert, update and delete. Empresa_cpix, Banco_cpix, Conta_cpix and Chave_cpix
' form the key: LoadByPrimaryKey, GetDeleteCommand, GetPrimaryKeyFields and the Info-based delete
' all work from them. Nested Where, Aggregate and Join classes add conditions to the entity's
' shared Query as their properties are read, and their Reset or Clear methods empty both their
' cached objects and that Query. The Info-based methods validate a CCordordeNexavePixInfo, pass it
' to the base class and keep the loaded rowset in step with the change.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports Microsoft.VisualBasic
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Being MustInherit, this class can only be created through a derived class, which can override
''' the key loader and the Overridable column properties.
''' </summary>
Public MustInherit Class _CCordordeNexavePix
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' commands, and the Where tear-offs that register conditions under it. Changing it here
		' redirects all of them at once.
		Me.QuerySource = "CCordordeNexavePix"
	End Sub

	''' <summary>
	''' Only forwards to the base class. The Info overload of AddNew further down is the one that
	''' validates input and fills the new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with no filter and no parameters. The Boolean comes straight from
	''' LoadFromSql. Here the table name is not wrapped in brackets, unlike in the other statements.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row matching the four key columns. Parameters are added to a dictionary keyed by
	''' their names, so the order they are added in need not match this signature. The statement is
	''' the declaration text from CriaDeclaracaoParametros, then the SELECT, then the key condition
	''' from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Banco_cpix As Int16, ByVal Chave_cpix As String, ByVal Conta_cpix As String, ByVal Empresa_cpix As Int16) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim where As String = ""

	parms.Add(_CCordordeNexavePix.Parameters.Empresa_cpix, Empresa_cpix)
	parms.Add(_CCordordeNexavePix.Parameters.Banco_cpix, Banco_cpix)
	parms.Add(_CCordordeNexavePix.Parameters.Conta_cpix, Conta_cpix)
	parms.Add(_CCordordeNexavePix.Parameters.Chave_cpix, Chave_cpix)

		Dim sqlQuery As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' At this point where is still empty, so this text ends at WHERE. The key condition is
		' attached only after where is reassigned below and concatenated in the LoadFromSql call.
		sqlQuery += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where 

		where = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlQuery + where, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Lazily created and then reused, so every call to ColumnNamesCOM returns the same column-name
	''' object.
	''' </summary>
	Dim hh As CCordordeNexavePixColumnNames

	''' <summary>
	''' The ColumnNames constants class is marked not COM-visible, so this method is how COM callers
	''' reach the column names.
	''' </summary>
	Public Function ColumnNamesCOM() As CCordordeNexavePixColumnNames

		If hh Is Nothing Then
			hh = New CCordordeNexavePixColumnNames()
		End If 
		Return hh

	End Function

	#Region "Where Clause"
  ''' <summary>
  ''' Builds WHERE conditions on the entity's Query. Each tear-off property registers a fresh
  ''' WhereParameter on every read. The properties on this class cache the first one per column. So
  ''' reading Where.Empresa_cpix twice yields one condition, but reading TearOff.Empresa_cpix twice
  ''' yields two.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(false)>
  Public Class WhereClause

  Public Sub New(ByVal entity As BusinessEntity)
	Me._entity = entity
  End Sub
	
''' <summary>
''' Created once per clause and shared by all the cached column properties below.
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
<System.Runtime.InteropServices.ComVisible(false)>
Public Class TearOffWhereParameter

	Public Sub New(ByVal clause As WhereClause)
		Me._clause = clause
	End Sub

	Public ReadOnly Property Empresa_cpix() As WhereParameter
		Get
			' Builds an equality condition from the column name and a parameter from Parameters,
			' then registers it under QuerySource. The caller receives the very object that was
			' registered, so changes made to it affect the query.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cpix, Parameters.Empresa_cpix, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Banco_cpix() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_cpix, Parameters.Banco_cpix, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Conta_cpix() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_cpix, Parameters.Conta_cpix, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Chave_cpix() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Chave_cpix, Parameters.Chave_cpix, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' TipoChave_cpix is not a key column but can be filtered the same way. The tear-off has one
	''' such property for each of the seven columns.
	''' </summary>
	Public ReadOnly Property TipoChave_cpix() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoChave_cpix, Parameters.TipoChave_cpix, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_cpix() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cpix, Parameters.UsrCad_cpix, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_cpix() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cpix, Parameters.DataCad_cpix, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Private _clause as WhereClause
End Class
#End Region	

Public ReadOnly Property Empresa_cpix() As WhereParameter 
	Get
		' The first read goes through TearOff and registers a condition. Later reads return the
		' cached object, without registering again, until WhereClauseReset runs.
		If _Empresa_cpix_W Is Nothing Then
			_Empresa_cpix_W = TearOff.Empresa_cpix
		End If
		Return _Empresa_cpix_W
	End Get
End Property

Public ReadOnly Property Banco_cpix() As WhereParameter 
	Get
		If _Banco_cpix_W Is Nothing Then
			_Banco_cpix_W = TearOff.Banco_cpix
		End If
		Return _Banco_cpix_W
	End Get
End Property

Public ReadOnly Property Conta_cpix() As WhereParameter 
	Get
		If _Conta_cpix_W Is Nothing Then
			_Conta_cpix_W = TearOff.Conta_cpix
		End If
		Return _Conta_cpix_W
	End Get
End Property

Public ReadOnly Property Chave_cpix() As WhereParameter 
	Get
		If _Chave_cpix_W Is Nothing Then
			_Chave_cpix_W = TearOff.Chave_cpix
		End If
		Return _Chave_cpix_W
	End Get
End Property

Public ReadOnly Property TipoChave_cpix() As WhereParameter 
	Get
		If _TipoChave_cpix_W Is Nothing Then
			_TipoChave_cpix_W = TearOff.TipoChave_cpix
		End If
		Return _TipoChave_cpix_W
	End Get
End Property

Public ReadOnly Property UsrCad_cpix() As WhereParameter 
	Get
		If _UsrCad_cpix_W Is Nothing Then
			_UsrCad_cpix_W = TearOff.UsrCad_cpix
		End If
		Return _UsrCad_cpix_W
	End Get
End Property

Public ReadOnly Property DataCad_cpix() As WhereParameter 
	Get
		If _DataCad_cpix_W Is Nothing Then
			_DataCad_cpix_W = TearOff.DataCad_cpix
		End If
		Return _DataCad_cpix_W
	End Get
End Property

Private _Empresa_cpix_W As WhereParameter = Nothing
Private _Banco_cpix_W As WhereParameter = Nothing
Private _Conta_cpix_W As WhereParameter = Nothing
Private _Chave_cpix_W As WhereParameter = Nothing
Private _TipoChave_cpix_W As WhereParameter = Nothing
Private _UsrCad_cpix_W As WhereParameter = Nothing
Private _DataCad_cpix_W As WhereParameter = Nothing

''' <summary>
''' Clears the seven cached conditions and flushes every where parameter from the shared Query,
''' including any added directly through TearOff. Both steps are needed. Flushing alone would leave
''' cached objects that later reads return without re-registering, so those conditions would no
''' longer filter.
''' </summary>
Public Sub WhereClauseReset()

_Empresa_cpix_W = Nothing
_Banco_cpix_W = Nothing
_Conta_cpix_W = Nothing
_Chave_cpix_W = Nothing
_TipoChave_cpix_W = Nothing
_UsrCad_cpix_W = Nothing
_DataCad_cpix_W = Nothing
	Me._entity.Query.FlushWhereParameters()

End Sub

Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
  End Class

''' <summary>
''' One WhereClause per entity, built lazily with this entity as the BusinessEntity whose Query it
''' writes to.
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
''' Follows the WhereClause pattern for aggregate parameters. Reads through the tear-off add a new
''' AggregateParameter to the Query each time, while the cached properties add one per column.
''' Unlike the where conditions, no QuerySource is passed when registering.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class AggregateClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	Public ReadOnly Property Empresa_cpix() As AggregateParameter
		Get
			' Built from only the column name and its parameter, with no operand. The object added
			' to the Query is the one returned to the caller.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cpix, Parameters.Empresa_cpix)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Banco_cpix() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_cpix, Parameters.Banco_cpix)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Conta_cpix() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_cpix, Parameters.Conta_cpix)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Chave_cpix() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Chave_cpix, Parameters.Chave_cpix)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoChave_cpix() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoChave_cpix, Parameters.TipoChave_cpix)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_cpix() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cpix, Parameters.UsrCad_cpix)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_cpix() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cpix, Parameters.DataCad_cpix)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
#End Region	

	Public ReadOnly Property Empresa_cpix() As AggregateParameter 
		Get
			' Cached per column, so reading Aggregate.Empresa_cpix repeatedly registers it only
			' once until AggregateClauseReset runs.
			If _Empresa_cpix_W Is Nothing Then
				_Empresa_cpix_W = TearOff.Empresa_cpix
			End If
			Return _Empresa_cpix_W
		End Get
	End Property

	Public ReadOnly Property Banco_cpix() As AggregateParameter 
		Get
			If _Banco_cpix_W Is Nothing Then
				_Banco_cpix_W = TearOff.Banco_cpix
			End If
			Return _Banco_cpix_W
		End Get
	End Property

	Public ReadOnly Property Conta_cpix() As AggregateParameter 
		Get
			If _Conta_cpix_W Is Nothing Then
				_Conta_cpix_W = TearOff.Conta_cpix
			End If
			Return _Conta_cpix_W
		End Get
	End Property

	Public ReadOnly Property Chave_cpix() As AggregateParameter 
		Get
			If _Chave_cpix_W Is Nothing Then
				_Chave_cpix_W = TearOff.Chave_cpix
			End If
			Return _Chave_cpix_W
		End Get
	End Property

	Public ReadOnly Property TipoChave_cpix() As AggregateParameter 
		Get
			If _TipoChave_cpix_W Is Nothing Then
				_TipoChave_cpix_W = TearOff.TipoChave_cpix
			End If
			Return _TipoChave_cpix_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_cpix() As AggregateParameter 
		Get
			If _UsrCad_cpix_W Is Nothing Then
				_UsrCad_cpix_W = TearOff.UsrCad_cpix
			End If
			Return _UsrCad_cpix_W
		End Get
	End Property

	Public ReadOnly Property DataCad_cpix() As AggregateParameter 
		Get
			If _DataCad_cpix_W Is Nothing Then
				_DataCad_cpix_W = TearOff.DataCad_cpix
			End If
			Return _DataCad_cpix_W
		End Get
	End Property

	Private _Empresa_cpix_W As AggregateParameter = Nothing
	Private _Banco_cpix_W As AggregateParameter = Nothing
	Private _Conta_cpix_W As AggregateParameter = Nothing
	Private _Chave_cpix_W As AggregateParameter = Nothing
	Private _TipoChave_cpix_W As AggregateParameter = Nothing
	Private _UsrCad_cpix_W As AggregateParameter = Nothing
	Private _DataCad_cpix_W As AggregateParameter = Nothing

	''' <summary>
	''' Drops the cached parameters and flushes all aggregate parameters from the Query, so the next
	''' property read registers afresh. As in WhereClauseReset, flushing without clearing the cache
	''' would leave stale objects that are returned but no longer registered.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Empresa_cpix_W = Nothing
	_Banco_cpix_W = Nothing
	_Conta_cpix_W = Nothing
	_Chave_cpix_W = Nothing
	_TipoChave_cpix_W = Nothing
	_UsrCad_cpix_W = Nothing
	_DataCad_cpix_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub


	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
End Class

''' <summary>
''' Lazily created like Where and bound to this entity.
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
''' Builds a positional INSERT from the seven parameters that CreateParameters appends. Each column
''' name is its parameter name with the @ removed, so a parameter and its column must share the same
''' name.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command

	Dim cmd As Command = New CommandClass()
	Dim sql1 As System.Text.StringBuilder = New System.Text.StringBuilder()
	Dim sql2 As System.Text.StringBuilder = New System.Text.StringBuilder()
	cmd.CommandType = CommandTypeEnum.adCmdText

	' CreateParameters fixes the order. The column list and the ? placeholders come from the same
	' loop, which keeps each placeholder lined up with its column.
	CreateParameters(cmd)

	Dim p As UAUADODB.Parameter
	For Each p In cmd.Parameters
		sql1.Append("[" )
		sql1.Append(p.Name.Replace("@",""))
		sql1.Append("],")
		sql2.Append("?,")
	Next

	' ToString(0, Length - 1) drops the trailing comma. With the seven parameters this gives the
	' columns [Empresa_cpix],[Banco_cpix] and so on through [DataCad_cpix], and the values
	' ?,?,?,?,?,?,?. An empty list would make the length -1 and throw, but CreateParameters adds
	' seven parameters on every call.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql1.ToString(0, sql1.Length - 1), sql2.ToString(0, sql2.Length - 1))
	
	Return cmd 

End Function	

''' <summary>
''' Uses the same seven parameters, in the same order, as the insert. The statement text is produced
''' by GetSQLUpdate from that parameter collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command

	Dim cmd As Command = New CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText

	CreateParameters(cmd)

	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)


	Return cmd 

End Function	

''' <summary>
''' Deletes by the four key columns only. The declaration text from CriaDeclaracaoParametros comes
''' first, and the DELETE is appended after it with its condition from GetWherePrimaryKey.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command

	Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder()
	Dim cmd As Command = New CommandClass()

	cmd.CommandType = CommandTypeEnum.adCmdText

	cmd.Parameters.Append(Parameters.Empresa_cpix)
	cmd.Parameters.Append(Parameters.Banco_cpix)
	cmd.Parameters.Append(Parameters.Conta_cpix)
	cmd.Parameters.Append(Parameters.Chave_cpix)

	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

	cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

	Return cmd 

End Function

''' <summary>
''' Appends one parameter per column, key columns first. GetInsertCommand and GetUpdateCommand both
''' rely on this order and count. A new column therefore needs an entry here as well as in
''' Parameters, ColumnNames and the properties.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command) 

	cmd.Parameters.Append(Parameters.Empresa_cpix) 
	cmd.Parameters.Append(Parameters.Banco_cpix) 
	cmd.Parameters.Append(Parameters.Conta_cpix) 
	cmd.Parameters.Append(Parameters.Chave_cpix) 
	cmd.Parameters.Append(Parameters.TipoChave_cpix) 
	cmd.Parameters.Append(Parameters.UsrCad_cpix) 
	cmd.Parameters.Append(Parameters.DataCad_cpix) 

End Sub

''' <summary>
''' Lists the key column names alphabetically. This matches the argument order of LoadByPrimaryKey
''' and Delete, but not the order in which parameters are appended in CreateParameters and
''' GetDeleteCommand.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
	Return New String() {"Banco_cpix", "Chave_cpix", "Conta_cpix", "Empresa_cpix"}
End Function

''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index 0 or
''' below gives the first row. With RowCount 3, Index 2 takes two MoveNext calls and lands on
''' the third row. Index 3 or more takes two calls and leaves the cursor on the last row.
''' </summary>
Public Sub Item(ByVal Index as Integer)
	' An empty rowset takes this branch for any Index of 0 or more. RowCount is 0, so the loop
	' runs from 0 to -2, no MoveNext happens, and only Rewind takes effect.
	If Index >= Me.RowCount Then
		Me.Rewind()
		' RowCount - 1 steps from the first row reach the last row.
		For index2 as integer = 0 To Me.RowCount-2 
			Me.MoveNext()
		Next
	Else If Index <= 0 Then
		Me.Rewind()
	Else
		Me.Rewind()
		
		' Takes Index steps from the first row. For example, Index 1 takes one MoveNext and lands
		' on the second row.
		For index2 as integer = 0 To Index-1
			Me.MoveNext()
		Next
	End If
End Sub

#Region "Joins"

''' <summary>
''' The proxy is created and passed to Query.SetJoins only once, so joins later added through it are
''' seen by the same query.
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
		
''' <summary>
''' Wraps one JoinParameter and edits its join conditions and result columns. JoinsProxy returns a
''' new wrapper on every lookup, so the cached _J fields last only as long as one wrapper. The
''' tear-off still avoids duplicates because it first looks the column up in JoinConditions.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class JoinClause
	
	public Sub New(byVal JParameter as JoinParameter)
		Me._joinparameter = JParameter   
	End Sub

	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
	End Property
	
	''' <summary>
	''' Adds a column from the joined table to the result. ClearResultColumn removes all such
	''' columns.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName as String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
	
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Empties the condition dictionary and the cached conditions together. Clearing only the
	''' dictionary would leave cached objects that later reads return without adding them back.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_cpix_J = Nothing
		Me._Banco_cpix_J = Nothing
		Me._Conta_cpix_J = Nothing
		Me._Chave_cpix_J = Nothing
		Me._TipoChave_cpix_J = Nothing
		Me._UsrCad_cpix_J = Nothing
		Me._DataCad_cpix_J = Nothing
	End Sub

	#Region "Where Clause"
	''' <summary>
	''' Returns the join condition for one column of this table, creating it only when
	''' JoinConditions has no entry under that column name. Repeated reads, even through separate
	''' wrappers, therefore share one condition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
	Public ReadOnly Property Empresa_cpix() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			if Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cpix) Then
				where =  Me._clause.JoinConditions(ColumnNames.Empresa_cpix)
			Else 				
				' A new condition is an equality on the unqualified column name, tied to the table
				' CCordordeNexavePix. It is added to the JoinParameter before being returned.
				where = New JoinCondition(ColumnNames.Empresa_cpix, Parameters.Empresa_cpix, "", WhereParameter.Operand.Equal, False, Nothing, "CCordordeNexavePix")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property Banco_cpix() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			if Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_cpix) Then
				where =  Me._clause.JoinConditions(ColumnNames.Banco_cpix)
			Else 				
				where = New JoinCondition(ColumnNames.Banco_cpix, Parameters.Banco_cpix, "", WhereParameter.Operand.Equal, False, Nothing, "CCordordeNexavePix")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property Conta_cpix() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			if Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_cpix) Then
				where =  Me._clause.JoinConditions(ColumnNames.Conta_cpix)
			Else 				
				where = New JoinCondition(ColumnNames.Conta_cpix, Parameters.Conta_cpix, "", WhereParameter.Operand.Equal, False, Nothing, "CCordordeNexavePix")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property Chave_cpix() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			if Me._clause.JoinConditions.ContainsKey(ColumnNames.Chave_cpix) Then
				where =  Me._clause.JoinConditions(ColumnNames.Chave_cpix)
			Else 				
				where = New JoinCondition(ColumnNames.Chave_cpix, Parameters.Chave_cpix, "", WhereParameter.Operand.Equal, False, Nothing, "CCordordeNexavePix")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property TipoChave_cpix() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			if Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoChave_cpix) Then
				where =  Me._clause.JoinConditions(ColumnNames.TipoChave_cpix)
			Else 				
				where = New JoinCondition(ColumnNames.TipoChave_cpix, Parameters.TipoChave_cpix, "", WhereParameter.Operand.Equal, False, Nothing, "CCordordeNexavePix")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_cpix() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			if Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cpix) Then
				where =  Me._clause.JoinConditions(ColumnNames.UsrCad_cpix)
			Else 				
				where = New JoinCondition(ColumnNames.UsrCad_cpix, Parameters.UsrCad_cpix, "", WhereParameter.Operand.Equal, False, Nothing, "CCordordeNexavePix")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_cpix() As JoinCondition
		Get
			Dim where As JoinCondition = Nothing
			if Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cpix) Then
				where =  Me._clause.JoinConditions(ColumnNames.DataCad_cpix)
			Else 				
				where = New JoinCondition(ColumnNames.DataCad_cpix, Parameters.DataCad_cpix, "", WhereParameter.Operand.Equal, False, Nothing, "CCordordeNexavePix")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property


		Private _clause as JoinParameter
	End Class
#End Region	

	Public ReadOnly Property Empresa_cpix() As JoinCondition 
		Get
			' Caches only within this wrapper. A fresh wrapper from JoinsProxy finds the existing
			' condition through the dictionary lookup instead.
			If _Empresa_cpix_J Is Nothing Then
				_Empresa_cpix_J = TearOff.Empresa_cpix
			End If
			Return _Empresa_cpix_J
		End Get
	End Property

	Public ReadOnly Property Banco_cpix() As JoinCondition 
		Get
			If _Banco_cpix_J Is Nothing Then
				_Banco_cpix_J = TearOff.Banco_cpix
			End If
			Return _Banco_cpix_J
		End Get
	End Property

	Public ReadOnly Property Conta_cpix() As JoinCondition 
		Get
			If _Conta_cpix_J Is Nothing Then
				_Conta_cpix_J = TearOff.Conta_cpix
			End If
			Return _Conta_cpix_J
		End Get
	End Property

	Public ReadOnly Property Chave_cpix() As JoinCondition 
		Get
			If _Chave_cpix_J Is Nothing Then
				_Chave_cpix_J = TearOff.Chave_cpix
			End If
			Return _Chave_cpix_J
		End Get
	End Property

	Public ReadOnly Property TipoChave_cpix() As JoinCondition 
		Get
			If _TipoChave_cpix_J Is Nothing Then
				_TipoChave_cpix_J = TearOff.TipoChave_cpix
			End If
			Return _TipoChave_cpix_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_cpix() As JoinCondition 
		Get
			If _UsrCad_cpix_J Is Nothing Then
				_UsrCad_cpix_J = TearOff.UsrCad_cpix
			End If
			Return _UsrCad_cpix_J
		End Get
	End Property

	Public ReadOnly Property DataCad_cpix() As JoinCondition 
		Get
			If _DataCad_cpix_J Is Nothing Then
				_DataCad_cpix_J = TearOff.DataCad_cpix
			End If
			Return _DataCad_cpix_J
		End Get
	End Property

	Private _Empresa_cpix_J As JoinCondition = Nothing
	Private _Banco_cpix_J As JoinCondition = Nothing
	Private _Conta_cpix_J As JoinCondition = Nothing
	Private _Chave_cpix_J As JoinCondition = Nothing
	Private _TipoChave_cpix_J As JoinCondition = Nothing
	Private _UsrCad_cpix_J As JoinCondition = Nothing
	Private _DataCad_cpix_J As JoinCondition = Nothing

	Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

		Dim ColumnName As String

		IF FromJoinClause Is Nothing Then
			ColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		Dim where As JoinCondition = Nothing

		' The lookup uses the name built above. When a condition already exists it is returned
		' unchanged, and the Operand argument has no effect on it.
		If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			where =  Me._joinparameter.JoinConditions(ColumnName)
		Else
			' Unlike the tear-off conditions, no table name is given for conditions created here.
			where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)	
			Me._joinparameter.AddJoinCondition(where)			
		End If
		
		Return where
	End Function

	Private _joinparameter as JoinParameter
	Private _tearOff As TearOffJoinParameter
End Class

''' <summary>
''' The indexer returns Nothing for an alias not in the list, so callers must check the result
''' before using it. For a known alias it returns a new JoinClause over the stored JoinParameter.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class JoinsProxy
	Inherits ListJoinsParameter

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

#Region "Parameters"
''' <summary>
''' Factory properties: each read calls CriaADODBAParameter again instead of returning a stored
''' object. The names keep the @ that GetInsertCommand and AddJoinCondition strip off to get column
''' names.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class Parameters 
	
	
	Public Shared ReadOnly Property Empresa_cpix() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cpix", SqlDbType.SmallInt, 0)
		End Get
	End Property	

	Public Shared ReadOnly Property Banco_cpix() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Banco_cpix", SqlDbType.SmallInt, 0)
		End Get
	End Property	

	Public Shared ReadOnly Property Conta_cpix() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Conta_cpix", SqlDbType.VarChar, 20)
		End Get
	End Property	

	Public Shared ReadOnly Property Chave_cpix() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Chave_cpix", SqlDbType.VarChar, 77)
		End Get
	End Property	

	Public Shared ReadOnly Property TipoChave_cpix() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@TipoChave_cpix", SqlDbType.TinyInt, 0)
		End Get
	End Property	

	Public Shared ReadOnly Property UsrCad_cpix() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cpix", SqlDbType.VarChar, 8)
		End Get
	End Property	

	Public Shared ReadOnly Property DataCad_cpix() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cpix", SqlDbType.DateTime, 0)
		End Get
	End Property	

End Class
#End Region	

#Region "ColumnNames com HH"

''' <summary>
''' Constant column names for .NET callers, used as keys by the where, aggregate and join code. Each
''' value equals its constant's name.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class ColumnNames

	Public Const Empresa_cpix As String = "Empresa_cpix"
	Public Const Banco_cpix As String = "Banco_cpix"
	Public Const Conta_cpix As String = "Conta_cpix"
	Public Const Chave_cpix As String = "Chave_cpix"
	Public Const TipoChave_cpix As String = "TipoChave_cpix"
	Public Const UsrCad_cpix As String = "UsrCad_cpix"
	Public Const DataCad_cpix As String = "DataCad_cpix"
 End Class
 
 
 ''' <summary>
 ''' COM-exposed copy of ColumnNames as instance properties, because the constants class is hidden
 ''' from COM. Callers reach it through ColumnNamesCOM.
 ''' </summary>
 <ComClass()> _
 Public Class CCordordeNexavePixColumnNames
 	
	Public ReadOnly Property Empresa_cpix As String
		Get
			Return "Empresa_cpix"
		End Get
	End Property

	Public ReadOnly Property Banco_cpix As String
		Get
			Return "Banco_cpix"
		End Get
	End Property

	Public ReadOnly Property Conta_cpix As String
		Get
			Return "Conta_cpix"
		End Get
	End Property

	Public ReadOnly Property Chave_cpix As String
		Get
			Return "Chave_cpix"
		End Get
	End Property

	Public ReadOnly Property TipoChave_cpix As String
		Get
			Return "TipoChave_cpix"
		End Get
	End Property

	Public ReadOnly Property UsrCad_cpix As String
		Get
			Return "UsrCad_cpix"
		End Get
	End Property

	Public ReadOnly Property DataCad_cpix As String
		Get
			Return "DataCad_cpix"
		End Get
	End Property
 End Class
 
#End Region	

#Region "Properties" 
	''' <summary>
	''' The typed properties read and write the current row through the base class. GetField
	''' receives both the Field slot from fields and the column name.
	''' </summary>
	Public Overridable Property Empresa_cpix As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_cpix, "Empresa_cpix"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_cpix, "Empresa_cpix"), Value)
		End Set
	End Property

	Public Overridable Property Banco_cpix As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_cpix, "Banco_cpix"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Banco_cpix, "Banco_cpix"), Value)
		End Set
	End Property

	Public Overridable Property Conta_cpix As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_cpix, "Conta_cpix"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Conta_cpix, "Conta_cpix"), Value)
		End Set
	End Property

	Public Overridable Property Chave_cpix As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Chave_cpix, "Chave_cpix"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Chave_cpix, "Chave_cpix"), Value)
		End Set
	End Property

	Public Overridable Property TipoChave_cpix As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoChave_cpix, "TipoChave_cpix"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoChave_cpix, "TipoChave_cpix"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_cpix As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_cpix, "UsrCad_cpix"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_cpix, "UsrCad_cpix"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_cpix As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_cpix, "DataCad_cpix"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_cpix, "DataCad_cpix"), Value)
		End Set
	End Property


	''' <summary>
	''' String form of the column: a null column reads as an empty string, and assigning an empty
	''' string sets the column to null. VB compares Nothing as equal to String.Empty, so assigning
	''' Nothing also sets null. Any other text is converted by SetShortAsString and stored through
	''' the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_cpix As String
		Get
			If MyBase.IsColumnNull("Empresa_cpix") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_cpix, "Empresa_cpix"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_cpix")
			Else
				Me.Empresa_cpix = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Banco_cpix As String
		Get
			If MyBase.IsColumnNull("Banco_cpix") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_cpix, "Banco_cpix"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Banco_cpix")
			Else
				Me.Banco_cpix = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Conta_cpix As String
		Get
			If MyBase.IsColumnNull("Conta_cpix") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Conta_cpix, "Conta_cpix"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Conta_cpix")
			Else
				Me.Conta_cpix = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Chave_cpix As String
		Get
			If MyBase.IsColumnNull("Chave_cpix") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Chave_cpix, "Chave_cpix"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Chave_cpix")
			Else
				Me.Chave_cpix = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoChave_cpix As String
		Get
			If MyBase.IsColumnNull("TipoChave_cpix") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoChave_cpix, "TipoChave_cpix"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoChave_cpix")
			Else
				Me.TipoChave_cpix = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_cpix As String
		Get
			If MyBase.IsColumnNull("UsrCad_cpix") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cpix, "UsrCad_cpix"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrCad_cpix")
			Else
				Me.UsrCad_cpix = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_cpix As String
		Get
			If MyBase.IsColumnNull("DataCad_cpix") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cpix, "DataCad_cpix"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_cpix")
			Else
				Me.DataCad_cpix = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

#End Region	

#Region "MyFields" 
	''' <summary>
	''' Holds one Field reference per column, each starting as Nothing. The column properties pass
	''' these to GetField together with the column name.
	''' </summary>
	Private Class MyFields
		Public Sub New()

		End Sub

		Public Property Empresa_cpix() As Field
			Get
				Return Me._Empresa_cpix
			End Get
			Set(ByVal Value As Field)
				Me._Empresa_cpix = Value
			End Set
		End Property

		Public Property Banco_cpix() As Field
			Get
				Return Me._Banco_cpix
			End Get
			Set(ByVal Value As Field)
				Me._Banco_cpix = Value
			End Set
		End Property

		Public Property Conta_cpix() As Field
			Get
				Return Me._Conta_cpix
			End Get
			Set(ByVal Value As Field)
				Me._Conta_cpix = Value
			End Set
		End Property

		Public Property Chave_cpix() As Field
			Get
				Return Me._Chave_cpix
			End Get
			Set(ByVal Value As Field)
				Me._Chave_cpix = Value
			End Set
		End Property

		Public Property TipoChave_cpix() As Field
			Get
				Return Me._TipoChave_cpix
			End Get
			Set(ByVal Value As Field)
				Me._TipoChave_cpix = Value
			End Set
		End Property

		Public Property UsrCad_cpix() As Field
			Get
				Return Me._UsrCad_cpix
			End Get
			Set(ByVal Value As Field)
				Me._UsrCad_cpix = Value
			End Set
		End Property

		Public Property DataCad_cpix() As Field
			Get
				Return Me._DataCad_cpix
			End Get
			Set(ByVal Value As Field)
				Me._DataCad_cpix = Value
			End Set
		End Property


		Private _Empresa_cpix As Field = Nothing
		Private _Banco_cpix As Field = Nothing
		Private _Conta_cpix As Field = Nothing
		Private _Chave_cpix As Field = Nothing
		Private _TipoChave_cpix As Field = Nothing
		Private _UsrCad_cpix As Field = Nothing
		Private _DataCad_cpix As Field = Nothing
	End Class
#End Region	

 ''' <summary>
 ''' One MyFields per entity, shared by every typed and string property.
 ''' </summary>
 Private fields As MyFields = new MyFields()


#Region "BusinessInfoMethods" 

	''' <summary>
	''' Runs the not-null check. The Try only rethrows with a bare Throw, which keeps the original
	''' stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objCCordordeNexavePixInfo As CCordordeNexavePixInfo)
	Try

		ValidaDadosNotNull(objCCordordeNexavePixInfo)

	Catch ex As Exception
		Throw
	End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Banco_cpix As Int16, ByVal Chave_cpix As String, ByVal Conta_cpix As String, ByVal Empresa_cpix As Int16)
	End Sub

	''' <summary>
	''' Only the three string members are checked, since the Int16, Byte and DateTime members are
	''' value types and cannot be Nothing. Every missing name is collected before throwing, so one
	''' exception lists them all. With Conta_cpix and UsrCad_cpix missing, the list is
	''' "Conta_cpix,UsrCad_cpix," including the trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCCordordeNexavePixInfo As CCordordeNexavePixInfo)
	Dim strCampos as String = ""

	Try

		If objCCordordeNexavePixInfo.Conta_cpix Is Nothing Then
			strCampos = strCampos + "Conta_cpix,"
		End If
		If objCCordordeNexavePixInfo.Chave_cpix Is Nothing Then
			strCampos = strCampos + "Chave_cpix,"
		End If
		If objCCordordeNexavePixInfo.UsrCad_cpix Is Nothing Then
			strCampos = strCampos + "UsrCad_cpix,"
		End If

		If Not strCampos = "" Then
			Throw New ExceptionValoresInvalidos("",strCampos)
		End If

	Catch ex As Exception
		Throw
	End Try
	End Sub

	''' <summary>
	''' Acts as add-or-update on the loaded rows. When rows exist, FindByPrimaryKey positions the
	''' view, and only a miss (EOF) adds a new row. A hit means the assignments below overwrite the
	''' found row. An empty rowset always gets a new row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCCordordeNexavePixInfo As CCordordeNexavePixInfo)
	Try

		ValidaDados(objCCordordeNexavePixInfo)

		If Me.RowCount <> 0 Then

			Me.FindByPrimaryKey(objCCordordeNexavePixInfo)

			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else 
			MyBase.AddNew()
		End If

		Me.Empresa_cpix = objCCordordeNexavePixInfo.Empresa_cpix
		Me.Banco_cpix = objCCordordeNexavePixInfo.Banco_cpix
		Me.Conta_cpix = objCCordordeNexavePixInfo.Conta_cpix
		Me.Chave_cpix = objCCordordeNexavePixInfo.Chave_cpix
		Me.TipoChave_cpix = objCCordordeNexavePixInfo.TipoChave_cpix
		Me.UsrCad_cpix = objCCordordeNexavePixInfo.UsrCad_cpix
		' When DataCad_cpix is null in the source, it is copied as null, since the typed DateTime
		' property has no null value.
		If  objCCordordeNexavePixInfo.IsColumnNull(objCCordordeNexavePixInfo.ColumnNames().DataCad_cpix) Then
			Me.SetColumnNull(objCCordordeNexavePixInfo.ColumnNames().DataCad_cpix)
		Else
			Me.DataCad_cpix = objCCordordeNexavePixInfo.DataCad_cpix
		End If


	Catch ex As Exception
		Throw
	End Try
	End Sub

	''' <summary>
	''' Validates, then hands the whole Info to the base Insert. Nothing in the loaded rowset is
	''' touched here.
	''' </summary>
	Public Overloads Sub Insert(ByVal objCCordordeNexavePixInfo As CCordordeNexavePixInfo)
	Try
		ValidaDados(objCCordordeNexavePixInfo)

		MyBase.Insert(objCCordordeNexavePixInfo)

	Catch ex As Exception
		Throw
	End Try
	End Sub

	''' <summary>
	''' Applies the same validation as Insert before the base update.
	''' </summary>
	Public Overloads Sub Alter(ByVal objCCordordeNexavePixInfo As CCordordeNexavePixInfo)
	Try

		ValidaDados(objCCordordeNexavePixInfo)

		MyBase.Alter(objCCordordeNexavePixInfo)

	Catch ex As Exception
		Throw
	End Try
	End Sub

	''' <summary>
	''' Builds an Info carrying only the four key values and goes through the Info overload, so both
	''' delete paths share the rowset clean-up.
	''' </summary>
	Public Overloads Sub Delete(ByVal Banco_cpix As Int16, ByVal Chave_cpix As String, ByVal Conta_cpix As String, ByVal Empresa_cpix As Int16)
	Try
		ValidaDELETE(Banco_cpix, Chave_cpix, Conta_cpix, Empresa_cpix)

		Dim objCCordordeNexavePixInfo As CCordordeNexavePixInfo = new CCordordeNexavePixInfo()
		objCCordordeNexavePixInfo.Empresa_cpix = Empresa_cpix
		objCCordordeNexavePixInfo.Banco_cpix = Banco_cpix
		objCCordordeNexavePixInfo.Conta_cpix = Conta_cpix
		objCCordordeNexavePixInfo.Chave_cpix = Chave_cpix
		Me.Delete(objCCordordeNexavePixInfo)

	Catch ex As Exception
		Throw
	End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then removes the matching row from the loaded rowset so that
	''' the rowset stays in step.
	''' </summary>
	Public Overloads Sub Delete(ByVal objCCordordeNexavePixInfo As CCordordeNexavePixInfo)
	Dim objCCordordeNexavePix as new CCordordeNexavePix()
	Try
		ValidaDELETE(objCCordordeNexavePixInfo.Banco_cpix, objCCordordeNexavePixInfo.Chave_cpix, objCCordordeNexavePixInfo.Conta_cpix, objCCordordeNexavePixInfo.Empresa_cpix)

		MyBase.Delete(objCCordordeNexavePixInfo)

		' With no rows loaded there is nothing to remove locally, so the search is skipped.
		If Me.RowCount <> 0  Then

			' Position and filter are saved because FindByPrimaryKey moves the view.
			' RestaurarPosicaoFiltro puts them back after the local delete.
			Me.ArmazenarPosicaoEFiltro

			' A separate Info holding only the key values is used for the lookup.
			Dim objCCordordeNexavePixInfo2 As CCordordeNexavePixInfo =new CCordordeNexavePixInfo()
			objCCordordeNexavePixInfo2.Empresa_cpix = objCCordordeNexavePixInfo.Empresa_cpix
			objCCordordeNexavePixInfo2.Banco_cpix = objCCordordeNexavePixInfo.Banco_cpix
			objCCordordeNexavePixInfo2.Conta_cpix = objCCordordeNexavePixInfo.Conta_cpix
			objCCordordeNexavePixInfo2.Chave_cpix = objCCordordeNexavePixInfo.Chave_cpix
			Me.FindByPrimaryKey(objCCordordeNexavePixInfo2)

			' Only a found row is deleted, because at EOF there is no current row. AcceptChanges
			' is then applied to that same current row.
			If Not me.DefaultView.EOF Then
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If

			Me.RestaurarPosicaoFiltro
		End if 

	Catch ex As Exception
		Throw
	End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info. With no current row, the new Info is returned
	''' without any values set.
	''' </summary>
	Public Function GetInfoData() As CCordordeNexavePixInfo

		Dim objCCordordeNexavePixInfo As CCordordeNexavePixInfo = new CCordordeNexavePixInfo()

		' This condition is false when the view is at BOF or EOF, which is how a missing
		' current row shows. In that case a blank info object is returned.
		If Not Me.DefaultView.EOF And Not Me.DefaultView.BOF Then
			objCCordordeNexavePixInfo.Empresa_cpix = Me.Empresa_cpix
			objCCordordeNexavePixInfo.Banco_cpix = Me.Banco_cpix
			objCCordordeNexavePixInfo.Conta_cpix = Me.Conta_cpix
			objCCordordeNexavePixInfo.Chave_cpix = Me.Chave_cpix
			objCCordordeNexavePixInfo.TipoChave_cpix = Me.TipoChave_cpix
			objCCordordeNexavePixInfo.UsrCad_cpix = Me.UsrCad_cpix
			' A null DataCad_cpix is left unset in the Info rather than read through the typed
			' getter.
			If Not Me.IsColumnNull("DataCad_cpix") Then
				objCCordordeNexavePixInfo.DataCad_cpix = Me.DataCad_cpix
			End If
		End If

		Return objCCordordeNexavePixInfo

	End Function

#End Region	

End Class	
