' Maps the EnvolvidosTreinamento table onto an ADODB-backed entity built on SqlClientEntity, and
' exposes its five columns as typed properties of the current row. Where, Aggregate and Joins
' build filter, aggregate and join parameters that are registered on the inherited Query.
' Parameters supplies the ADODB parameter for each column; CreateParameters and the insert, update
' and delete command builders append them in a fixed order. The Info-based methods copy an
' EnvolvidosTreinamentoInfo into the loaded rows, or remove a row by its three-column key from the
' table and from the loaded set.
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


Public MustInherit Class _EnvolvidosTreinamento
	Inherits SqlClientEntity

	''' <summary>
	''' Every SQL text built here and every where parameter reads QuerySource, so it must hold the
	''' table name before any load or command is built.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "EnvolvidosTreinamento"
	End Sub

#Region "Where Clause"
''' <summary>
''' Only the first read of a column property creates and registers a WhereParameter; later reads
''' return that same cached object until WhereClauseReset.
''' </summary>
<ComVisible(False)>Public Class WhereClause

#Region "TearOff's"
''' <summary>
''' Each property read here creates a new WhereParameter with the equality operand and adds it to
''' the entity's Query. Reading the same column twice through TearOff directly therefore registers
''' two separate conditions.
''' </summary>
<ComVisible(False)> Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Numero_Treina() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_Treina, Parameters.Numero_Treina, WhereParameter.Operand.Igual)
				' The parameter is added under the entity's QuerySource, so the condition applies
				' to this table's columns.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoPes_Treina() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoPes_Treina, Parameters.CodigoPes_Treina, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_treina() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_treina, Parameters.Obs_treina, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Emp_treina() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_treina, Parameters.Emp_treina, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Treina() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Treina, Parameters.Anexos_Treina, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Reaches the owning entity through the clause's private _entity field, which the nested
		''' class can read.
		''' </summary>
		Private _clause as WhereClause
	End Class	
#End Region	

	''' <summary>
	''' If the cache were skipped, every read of Where.Numero_Treina would add another condition to
	''' the query.
	''' </summary>
	Public ReadOnly Property Numero_Treina() As WhereParameter 
		Get
			If _Numero_Treina_W Is Nothing Then
				_Numero_Treina_W = TearOff.Numero_Treina
			End If
			Return _Numero_Treina_W
		End Get
	End Property

	Public ReadOnly Property CodigoPes_Treina() As WhereParameter 
		Get
			If _CodigoPes_Treina_W Is Nothing Then
				_CodigoPes_Treina_W = TearOff.CodigoPes_Treina
			End If
			Return _CodigoPes_Treina_W
		End Get
	End Property

	Public ReadOnly Property Obs_treina() As WhereParameter 
		Get
			If _Obs_treina_W Is Nothing Then
				_Obs_treina_W = TearOff.Obs_treina
			End If
			Return _Obs_treina_W
		End Get
	End Property

	Public ReadOnly Property Emp_treina() As WhereParameter 
		Get
			If _Emp_treina_W Is Nothing Then
				_Emp_treina_W = TearOff.Emp_treina
			End If
			Return _Emp_treina_W
		End Get
	End Property

	Public ReadOnly Property Anexos_Treina() As WhereParameter 
		Get
			If _Anexos_Treina_W Is Nothing Then
				_Anexos_Treina_W = TearOff.Anexos_Treina
			End If
			Return _Anexos_Treina_W
		End Get
	End Property

	''' <summary>
	''' The caches and the Query's stored parameters are cleared together. Clearing only the caches
	''' would leave old conditions active in the query, while the next read would add a duplicate.
	''' </summary>
	Public Sub WhereClauseReset()

		_Numero_Treina_W = Nothing
		_CodigoPes_Treina_W = Nothing
		_Obs_treina_W = Nothing
		_Emp_treina_W = Nothing
		_Anexos_Treina_W = Nothing
		_entity.Query.FlushWhereParameters()

	End Sub
	
	''' <summary>
	''' One cache slot per column, filled on first read and emptied by WhereClauseReset.
	''' </summary>
	Private _Numero_Treina_W As WhereParameter = Nothing
	Private _CodigoPes_Treina_W As WhereParameter = Nothing
	Private _Obs_treina_W As WhereParameter = Nothing
	Private _Emp_treina_W As WhereParameter = Nothing
	Private _Anexos_Treina_W As WhereParameter = Nothing

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
		
	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
	''' <summary>
	''' The tear-off is created once per clause and reused, because it holds only a reference back
	''' to this clause.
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
#End Region	

#Region "Aggregate Clause"
''' <summary>
''' Follows the same cache-then-register pattern as WhereClause, but for AggregateParameter objects
''' added through AddAggregateParameter.
''' </summary>
<ComVisible(False)>Public Class AggregateClause

#Region "AggregateParameter TearOff's"
''' <summary>
''' Like the where tear-off, every property read here adds a new aggregate parameter to the Query.
''' </summary>
<ComVisible(False)>Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Numero_Treina() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_Treina, Parameters.Numero_Treina)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoPes_Treina() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoPes_Treina, Parameters.CodigoPes_Treina)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_treina() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_treina, Parameters.Obs_treina)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Emp_treina() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_treina, Parameters.Emp_treina)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Treina() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Treina, Parameters.Anexos_Treina)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class	
#End Region	

	Public ReadOnly Property Numero_Treina() As AggregateParameter 
		Get
			If _Numero_Treina_W Is Nothing Then
				_Numero_Treina_W = TearOff.Numero_Treina
			End If
			Return _Numero_Treina_W
		End Get
	End Property

	Public ReadOnly Property CodigoPes_Treina() As AggregateParameter 
		Get
			If _CodigoPes_Treina_W Is Nothing Then
				_CodigoPes_Treina_W = TearOff.CodigoPes_Treina
			End If
			Return _CodigoPes_Treina_W
		End Get
	End Property

	Public ReadOnly Property Obs_treina() As AggregateParameter 
		Get
			If _Obs_treina_W Is Nothing Then
				_Obs_treina_W = TearOff.Obs_treina
			End If
			Return _Obs_treina_W
		End Get
	End Property

	Public ReadOnly Property Emp_treina() As AggregateParameter 
		Get
			If _Emp_treina_W Is Nothing Then
				_Emp_treina_W = TearOff.Emp_treina
			End If
			Return _Emp_treina_W
		End Get
	End Property

	Public ReadOnly Property Anexos_Treina() As AggregateParameter 
		Get
			If _Anexos_Treina_W Is Nothing Then
				_Anexos_Treina_W = TearOff.Anexos_Treina
			End If
			Return _Anexos_Treina_W
		End Get
	End Property

	''' <summary>
	''' The caches and the Query's aggregate list are emptied together, so the next read registers a
	''' fresh parameter.
	''' </summary>
	Public Sub AggregateClauseReset()

		_Numero_Treina_W = Nothing
		_CodigoPes_Treina_W = Nothing
		_Obs_treina_W = Nothing
		_Emp_treina_W = Nothing
		_Anexos_Treina_W = Nothing
		_entity.Query.FlushAggregateParameters()

	End Sub
	
	Private _Numero_Treina_W As AggregateParameter = Nothing
	Private _CodigoPes_Treina_W As AggregateParameter = Nothing
	Private _Obs_treina_W As AggregateParameter = Nothing
	Private _Emp_treina_W As AggregateParameter = Nothing
	Private _Anexos_Treina_W As AggregateParameter = Nothing

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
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

End Class
#End Region	

	''' <summary>
	''' The append order is Numero_Treina, CodigoPes_Treina, Obs_treina, Emp_treina, Anexos_Treina.
	''' The insert and update commands rely on this order, because their column lists and positional
	''' placeholders follow the parameter collection.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Numero_Treina)
		cmd.Parameters.Append(Parameters.CodigoPes_Treina)
		cmd.Parameters.Append(Parameters.Obs_treina)
		cmd.Parameters.Append(Parameters.Emp_treina)
		cmd.Parameters.Append(Parameters.Anexos_Treina)

	End Sub	

	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub
	
	''' <summary>
	''' Loads every row of the table into the entity with no filter.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

#Region "LoadBy... Functions"

	''' <summary>
	''' The key values are placed in a ListDictionary keyed by Parameter objects;
	''' CriaDeclaracaoParametros turns that dictionary into text that goes in front of the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodigoPes_Treina As Integer, ByVal Emp_treina As Int16, ByVal Numero_Treina As Integer) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim strWherePrimaryKey As String = ""
		parametros.Add(_EnvolvidosTreinamento.Parameters.Numero_Treina, Numero_Treina)
		parametros.Add(_EnvolvidosTreinamento.Parameters.CodigoPes_Treina, CodigoPes_Treina)
		parametros.Add(_EnvolvidosTreinamento.Parameters.Emp_treina, Emp_treina)
		Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' strWherePrimaryKey is still empty at this point, so the text ends in "WHERE ". The key
		' predicate from GetWherePrimaryKey is appended in the LoadFromSql call below.
		sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey
		strWherePrimaryKey = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlAccess + strWherePrimaryKey, parametros)		

	End Function

#End Region	

	''' <summary>
	''' Creates the COM-exposed column-name holder on first call and returns the same instance, held
	''' in qx, on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As EnvolvidosTreinamentoColumnNames

		If qx Is Nothing Then
			qx = New EnvolvidosTreinamentoColumnNames()
		End If

		Return qx

	End Function

#Region "Properties"	
	''' <summary>
	''' Each typed property reads or writes the named column of the current row, passing the field
	''' reference from MyFields together with the column name to GetField.
	''' </summary>
	Public Overridable Property Numero_Treina As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Numero_Treina, "Numero_Treina"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Numero_Treina, "Numero_Treina"), Value)
		End Set
	End Property

	Public Overridable Property CodigoPes_Treina As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodigoPes_Treina, "CodigoPes_Treina"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodigoPes_Treina, "CodigoPes_Treina"), Value)
		End Set
	End Property

	Public Overridable Property Obs_treina As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_treina, "Obs_treina"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obs_treina, "Obs_treina"), Value)
		End Set
	End Property

	Public Overridable Property Emp_treina As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Emp_treina, "Emp_treina"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Emp_treina, "Emp_treina"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_Treina As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Treina, "Anexos_Treina"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Treina, "Anexos_Treina"), Value)
		End Set
	End Property


	''' <summary>
	''' In the string form, an empty string stands for NULL in both directions. A NULL column reads
	''' as String.Empty, and assigning String.Empty sets the column to NULL instead of converting
	''' the value.
	''' </summary>
	Public Overridable Property s_Numero_Treina As String
		Get
			If MyBase.IsColumnNull("Numero_Treina") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Numero_Treina, "Numero_Treina"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Numero_Treina")
			Else
				' A non-empty value is converted by SetIntegerAsString and then written through
				' the typed property, so it follows the same path as a direct Integer assignment.
				Me.Numero_Treina = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoPes_Treina As String
		Get
			If MyBase.IsColumnNull("CodigoPes_Treina") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodigoPes_Treina, "CodigoPes_Treina"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodigoPes_Treina")
			Else
				Me.CodigoPes_Treina = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obs_treina As String
		Get
			If MyBase.IsColumnNull("Obs_treina") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obs_treina, "Obs_treina"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Obs_treina")
			Else
				Me.Obs_treina = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Emp_treina As String
		Get
			If MyBase.IsColumnNull("Emp_treina") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Emp_treina, "Emp_treina"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Emp_treina")
			Else
				Me.Emp_treina = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_Treina As String
		Get
			If MyBase.IsColumnNull("Anexos_Treina") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_Treina, "Anexos_Treina"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Anexos_Treina")
			Else
				Me.Anexos_Treina = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


#End Region  

#Region "Where Clause"
	''' <summary>
	''' The clause is created lazily with this entity as owner, so all its tear-offs register on
	''' this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created lazily in the same way as Where, and bound to this entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds the column list and the placeholder list from the same parameter loop, so they always
	''' have the same length and order. For the five parameters the text becomes
	''' "[Numero_Treina],...,[Anexos_Treina]" against "?,?,?,?,?".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd as Command = new CommandClass()
		Dim SqlColumns As New StringBuilder()
		Dim SqlParameters As New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		For Each p as Parameter In cmd.Parameters
			' The parameter names carry an "@" prefix, for example "@Emp_treina". Removing it
			' gives the bracketed column name "[Emp_treina]".
			SqlColumns.Append("[" & CStr(p.Name).Replace("@","") & "],")
			SqlParameters.Append("?,")
		Next

		' ToString(0, Length-1) drops the trailing comma from each list. This needs at least one
		' parameter, which CreateParameters always supplies.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
			SqlColumns.ToString(0, SqlColumns.Length-1), SqlParameters.ToString(0, SqlParameters.Length-1))
		Return cmd		
	End Function

	''' <summary>
	''' The parameter collection is filled before GetSQLUpdate is called, because the UPDATE text is
	''' built from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd as Command = new CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd	
	End Function

	''' <summary>
	''' Only the three key columns become parameters, matching the key fields named in
	''' GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim SqlParameters As New StringBuilder()
		Dim cmd as Command = new CommandClass()
		Dim strSQL as String	

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Numero_Treina)
		cmd.Parameters.Append(Parameters.CodigoPes_Treina)
		cmd.Parameters.Append(Parameters.Emp_treina)

		' As in LoadByPrimaryKey, the declaration text generated from the parameters comes before
		' the DELETE statement, and the WHERE predicate comes from GetWherePrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' The three key columns used by GetWherePrimaryKey, FindByPrimaryKey and the key-based load
	''' and delete methods.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		return new String() {"CodigoPes_Treina","Emp_treina","Numero_Treina"}
	End Function

	''' <summary>
	''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, clamping
	''' out-of-range values to the first or last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' An Index at or beyond RowCount walks to the last row. On an empty set the loop runs zero
		' times.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' For example, with RowCount 5 the loop runs for i from 0 to 3, making four moves that
			' land on the fifth row.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		' Zero and negative indexes both leave the cursor on the first row.
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If


		' For example, Index 2 rewinds to row 0 and moves twice, ending on the third row.
		MyBase.Rewind()
		For i As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

#Region "JoinClause"

	''' <summary>
	''' A JoinClause wraps one JoinParameter from the Joins list and exposes this table's columns as
	''' join conditions on it.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Private _joinparameter As JoinParameter
	
#Region "TearOffs"
	
		''' <summary>
		''' Unlike the where tear-off, a read here first looks up an existing condition by column
		''' name. It creates and adds one only when none exists, so repeated reads never duplicate a
		''' join condition.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		Public ReadOnly Property Numero_Treina() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Numero_Treina) Then
					where = _clause.JoinConditions(ColumnNames.Numero_Treina)
				Else
					' The new condition uses the unqualified column name and the equality operand,
					' and the final argument names this table.
					where = new JoinCondition(ColumnNames.Numero_Treina, Parameters.Numero_Treina, "", WhereParameter.Operand.Igual, False, Nothing, "EnvolvidosTreinamento")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoPes_Treina() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodigoPes_Treina) Then
					where = _clause.JoinConditions(ColumnNames.CodigoPes_Treina)
				Else
					where = new JoinCondition(ColumnNames.CodigoPes_Treina, Parameters.CodigoPes_Treina, "", WhereParameter.Operand.Igual, False, Nothing, "EnvolvidosTreinamento")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_treina() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_treina) Then
					where = _clause.JoinConditions(ColumnNames.Obs_treina)
				Else
					where = new JoinCondition(ColumnNames.Obs_treina, Parameters.Obs_treina, "", WhereParameter.Operand.Igual, False, Nothing, "EnvolvidosTreinamento")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Emp_treina() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Emp_treina) Then
					where = _clause.JoinConditions(ColumnNames.Emp_treina)
				Else
					where = new JoinCondition(ColumnNames.Emp_treina, Parameters.Emp_treina, "", WhereParameter.Operand.Igual, False, Nothing, "EnvolvidosTreinamento")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Treina() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Treina) Then
					where = _clause.JoinConditions(ColumnNames.Anexos_Treina)
				Else
					where = new JoinCondition(ColumnNames.Anexos_Treina, Parameters.Anexos_Treina, "", WhereParameter.Operand.Igual, False, Nothing, "EnvolvidosTreinamento")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Private _clause as JoinParameter
		End Class	
#End Region	

		''' <summary>
		''' Created lazily over the wrapped JoinParameter, not over this clause.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each column's condition is also cached on this JoinClause instance; ClearJoinConditions
		''' empties these caches.
		''' </summary>
		Public ReadOnly Property Numero_Treina() As JoinCondition 
			Get
				If _Numero_Treina_J Is Nothing Then
					_Numero_Treina_J = TearOff.Numero_Treina
				End If
				Return _Numero_Treina_J
			End Get
		End Property

		Public ReadOnly Property CodigoPes_Treina() As JoinCondition 
			Get
				If _CodigoPes_Treina_J Is Nothing Then
					_CodigoPes_Treina_J = TearOff.CodigoPes_Treina
				End If
				Return _CodigoPes_Treina_J
			End Get
		End Property

		Public ReadOnly Property Obs_treina() As JoinCondition 
			Get
				If _Obs_treina_J Is Nothing Then
					_Obs_treina_J = TearOff.Obs_treina
				End If
				Return _Obs_treina_J
			End Get
		End Property

		Public ReadOnly Property Emp_treina() As JoinCondition 
			Get
				If _Emp_treina_J Is Nothing Then
					_Emp_treina_J = TearOff.Emp_treina
				End If
				Return _Emp_treina_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Treina() As JoinCondition 
			Get
				If _Anexos_Treina_J Is Nothing Then
					_Anexos_Treina_J = TearOff.Anexos_Treina
				End If
				Return _Anexos_Treina_J
			End Get
		End Property

		Private _Numero_Treina_J As JoinCondition = Nothing
		Private _CodigoPes_Treina_J As JoinCondition = Nothing
		Private _Obs_treina_J As JoinCondition = Nothing
		Private _Emp_treina_J As JoinCondition = Nothing
		Private _Anexos_Treina_J As JoinCondition = Nothing

		''' <summary>
		''' The column is recorded on the wrapped JoinParameter as a result column taken from the
		''' joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The dictionary and the cached conditions are cleared together. Otherwise the caches
		''' would return conditions that are no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Numero_Treina_J = Nothing
			Me._CodigoPes_Treina_J = Nothing
			Me._Obs_treina_J = Nothing
			Me._Emp_treina_J = Nothing
			Me._Anexos_Treina_J = Nothing
		End Sub

		Public Function AddJoinCondition(Byval FromJoinClause As _EnvolvidosTreinamento.JoinClause, _
											 ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition
			Dim colName As String
			If FromJoinClause Is Nothing Then
				colName = CType(ColumnParameter.Name,String).Replace("@","")
			Else
				colName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + CType(ColumnParameter.Name,String).Replace("@","") + "]"
			End If

			Dim joinCond As JoinCondition
			' An existing condition under the same key is returned unchanged, so the Operand
			' passed on a repeat call does not replace the stored one.
			if Me._joinparameter.JoinConditions.ContainsKey(colName) Then
				joinCond = Me._joinparameter.JoinConditions(colName)
			Else
				joinCond = New JoinCondition(colName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinCond)
			End If

			Return joinCond

		End Function

	End Class


#End Region	

	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins on that first access, so the Query
	''' and this entity share the same list from then on.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = new JoinsProxy()
				MyBase.Query.SetJoins(Me._joins)
			End If
			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

<ComVisible(False)>Public Class JoinsProxy
	Inherits ListJoinsParameter

	''' <summary>
	''' Returns Nothing when the alias is absent. Otherwise every lookup wraps the stored
	''' JoinParameter in a new JoinClause, so column conditions cached on one returned clause are
	''' not seen through the next lookup.
	''' </summary>
	Default Public ReadOnly Property ItemGet(ByVal JoinedAlias As String) As JoinClause
		Get
			Return (If(MyBase.Contains(JoinedAlias), New JoinClause(MyBase.Item(JoinedAlias)), Nothing))
		End Get
	End Property

End Class

#Region "Parameters"

	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read. The name carries the "@"
	''' prefix, and the size argument is 0 for the integer types and 50 for the VarChar column.
	''' </summary>
	<ComVisible(False)>Public Class Parameters
	
		Public Shared ReadOnly Property Numero_Treina() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Numero_Treina", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoPes_Treina() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoPes_Treina", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_treina() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_treina", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Emp_treina() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Emp_treina", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_Treina() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Treina", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property


	End Class	
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Constant column names, used as WhereParameter, AggregateParameter and join keys.
	''' </summary>
	<ComVisible(False)>Public Class ColumnNames
		Public Const Numero_Treina As String = "Numero_Treina"
		Public Const CodigoPes_Treina As String = "CodigoPes_Treina"
		Public Const Obs_treina As String = "Obs_treina"
		Public Const Emp_treina As String = "Emp_treina"
		Public Const Anexos_Treina As String = "Anexos_Treina"

	End Class
#End Region	

#Region "Column Names COM"

	''' <summary>
	''' Returns the same names as ColumnNames, but through instance properties on a ComClass, so COM
	''' clients can reach them.
	''' </summary>
	<ComClass()> _
	Public Class EnvolvidosTreinamentoColumnNames
	
		Public ReadOnly Property Numero_Treina() As String
			Get
				Return "Numero_Treina"
			End Get
		End Property

		Public ReadOnly Property CodigoPes_Treina() As String
			Get
				Return "CodigoPes_Treina"
			End Get
		End Property

		Public ReadOnly Property Obs_treina() As String
			Get
				Return "Obs_treina"
			End Get
		End Property

		Public ReadOnly Property Emp_treina() As String
			Get
				Return "Emp_treina"
			End Get
		End Property

		Public ReadOnly Property Anexos_Treina() As String
			Get
				Return "Anexos_Treina"
			End Get
		End Property

	End Class	
#End Region	


	Private qx As EnvolvidosTreinamentoColumnNames	

#Region "Properties"	
	''' <summary>
	''' Holds one Field reference per column. The typed properties pass these references to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields
		Public Property Numero_Treina() As Field
			Get
				Return _Numero_Treina
			End Get
			Set(ByVal Value As Field)
				_Numero_Treina = value
			End Set
		End Property

		Public Property CodigoPes_Treina() As Field
			Get
				Return _CodigoPes_Treina
			End Get
			Set(ByVal Value As Field)
				_CodigoPes_Treina = value
			End Set
		End Property

		Public Property Obs_treina() As Field
			Get
				Return _Obs_treina
			End Get
			Set(ByVal Value As Field)
				_Obs_treina = value
			End Set
		End Property

		Public Property Emp_treina() As Field
			Get
				Return _Emp_treina
			End Get
			Set(ByVal Value As Field)
				_Emp_treina = value
			End Set
		End Property

		Public Property Anexos_Treina() As Field
			Get
				Return _Anexos_Treina
			End Get
			Set(ByVal Value As Field)
				_Anexos_Treina = value
			End Set
		End Property


		Private _Numero_Treina As Field
		Private _CodigoPes_Treina As Field
		Private _Obs_treina As Field
		Private _Emp_treina As Field
		Private _Anexos_Treina As Field
	End Class
	Private fields As MyFields = New MyFields()

#End Region
	
	''' <summary>
	''' Runs the not-null checks; the bare Throw rethrows the same exception to the caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objEnvolvidosTreinamentoInfo As EnvolvidosTreinamentoInfo)
		Try
			ValidaDadosNotNull(objEnvolvidosTreinamentoInfo)

		Catch ex As Exception 
			Throw 
		End Try
	End Sub 
	
	Private Sub ValidaDELETE(ByVal CodigoPes_Treina As Integer,ByVal Emp_treina As Short,ByVal Numero_Treina As Integer)
	End Sub 

	''' <summary>
	''' Raises ExceptionValoresInvalidos with strMensagens as its text when that text is not empty.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEnvolvidosTreinamentoInfo As EnvolvidosTreinamentoInfo)
		Dim strMensagens As String = ""
		Try
			If strMensagens <> "" Then
				Throw New ExceptionValoresInvalidos("",strMensagens)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#Region "Funções Padrões da Classe"
	
	''' <summary>
	''' When rows are loaded, FindByPrimaryKey looks for the Info's key. A match is overwritten in
	''' place, and only EOF (no match) appends a new row; with no rows loaded, a new row is always
	''' appended.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEnvolvidosTreinamentoInfo As EnvolvidosTreinamentoInfo)
		Try

			ValidaDados(objEnvolvidosTreinamentoInfo)
			If (MyBase.RowCount <> 0) Then
				MyBase.FindByPrimaryKey(objEnvolvidosTreinamentoInfo)
				If ( DefaultView.EOF ) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key columns and Emp_treina are always copied. Obs_treina and Anexos_Treina are
			' set to NULL when they are NULL in the Info, so a previous value in an overwritten
			' row does not survive.
			Me.Numero_Treina = objEnvolvidosTreinamentoInfo.Numero_Treina
			Me.CodigoPes_Treina = objEnvolvidosTreinamentoInfo.CodigoPes_Treina
			If (objEnvolvidosTreinamentoInfo.IsColumnNull(objEnvolvidosTreinamentoInfo.ColumnNames().Obs_treina)) Then
				MyBase.SetColumnNull(objEnvolvidosTreinamentoInfo.ColumnNames().Obs_treina)
			Else
				Me.Obs_treina = objEnvolvidosTreinamentoInfo.Obs_treina
			End If
			Me.Emp_treina = objEnvolvidosTreinamentoInfo.Emp_treina
			If (objEnvolvidosTreinamentoInfo.IsColumnNull(objEnvolvidosTreinamentoInfo.ColumnNames().Anexos_Treina)) Then
				MyBase.SetColumnNull(objEnvolvidosTreinamentoInfo.ColumnNames().Anexos_Treina)
			Else
				Me.Anexos_Treina = objEnvolvidosTreinamentoInfo.Anexos_Treina
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validates the Info and then passes it to the base Insert.
	''' </summary>
	Public Sub Insert (ByVal objEnvolvidosTreinamentoInfo As EnvolvidosTreinamentoInfo)
		Try
			ValidaDados(objEnvolvidosTreinamentoInfo)
			MyBase.Insert(objEnvolvidosTreinamentoInfo)
		Catch ex As Exception 
			Throw 
		End Try
	End Sub

	''' <summary>
	''' Validates the Info and then passes it to the base Alter.
	''' </summary>
	Public Sub Alter (ByVal objEnvolvidosTreinamentoInfo As EnvolvidosTreinamentoInfo)
		Try
			ValidaDados(objEnvolvidosTreinamentoInfo)
			MyBase.Alter(objEnvolvidosTreinamentoInfo)
		Catch ex As Exception 
			Throw 
		End Try
	End Sub
	
	''' <summary>
	''' Builds an Info that holds only the three key values and deletes through the Info overload.
	''' </summary>
	Public Sub Delete (ByVal CodigoPes_Treina As Integer,ByVal Emp_treina As Short,ByVal Numero_Treina As Integer)
		Try

			ValidaDELETE(CodigoPes_Treina,Emp_treina,Numero_Treina)
			Dim objEnvolvidosTreinamentoInfo as new EnvolvidosTreinamentoInfo()

			objEnvolvidosTreinamentoInfo.Numero_Treina = Numero_Treina
			objEnvolvidosTreinamentoInfo.CodigoPes_Treina = CodigoPes_Treina
			objEnvolvidosTreinamentoInfo.Emp_treina = Emp_treina

			Delete(objEnvolvidosTreinamentoInfo)
		Catch ex As Exception 
			Throw 
		End Try
	End Sub
	
	Public Sub Delete (ByVal objEnvolvidosTreinamentoInfo As EnvolvidosTreinamentoInfo)

		Dim objEnvolvidosTreinamento as New EnvolvidosTreinamento()

		Try
			ValidaDELETE(objEnvolvidosTreinamentoInfo.CodigoPes_Treina,objEnvolvidosTreinamentoInfo.Emp_treina,objEnvolvidosTreinamentoInfo.Numero_Treina)

			' The base Delete runs first. The steps below then remove the same row from the rows
			' already loaded in this entity.
			MyBase.Delete(objEnvolvidosTreinamentoInfo)

			If ( MyBase.RowCount <> 0 ) Then
				' The current position and filter are saved before FindByPrimaryKey moves the
				' cursor, and they are restored at the end, so the caller's view is left as it
				' was.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objEnvolvidosTreinamentoInfo2 as new EnvolvidosTreinamentoInfo()

				objEnvolvidosTreinamentoInfo2.Numero_Treina = objEnvolvidosTreinamentoInfo.Numero_Treina
				objEnvolvidosTreinamentoInfo2.CodigoPes_Treina = objEnvolvidosTreinamentoInfo.CodigoPes_Treina
				objEnvolvidosTreinamentoInfo2.Emp_treina = objEnvolvidosTreinamentoInfo.Emp_treina
				MyBase.FindByPrimaryKey(objEnvolvidosTreinamentoInfo2)


				' When the key is found, the row is deleted from the loaded view and the change is
				' accepted at once. Without the accept step, the row would stay as a pending
				' deletion.
				IF NOT DefaultView.EOF = True Then

					DefaultView.Delete(AffectEnum.adAffectCurrent)

					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If


				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception 
			Throw 
		End Try
	End Sub


	''' <summary>
	''' Copies the current row into a new Info. The NULL checks on Obs_treina and Anexos_Treina
	''' leave those Info fields unassigned, so the Info reports them as NULL in the same way AddNew
	''' reads them.
	''' </summary>
	Public Function GetInfoData() As EnvolvidosTreinamentoInfo
		Dim objEnvolvidosTreinamentoInfo As New EnvolvidosTreinamentoInfo()

		' The copy is skipped when EOF or BOF is set, which ADO reports when there is no current
		' row. Then an Info with no fields assigned is returned.
		If DefaultView.EOF = false AndAlso DefaultView.BOF = false Then
			objEnvolvidosTreinamentoInfo.Numero_Treina = Me.Numero_Treina
			objEnvolvidosTreinamentoInfo.CodigoPes_Treina = Me.CodigoPes_Treina
			If Not MyBase.IsColumnNull("Obs_treina") Then
				objEnvolvidosTreinamentoInfo.Obs_treina = Me.Obs_treina
			End If
			objEnvolvidosTreinamentoInfo.Emp_treina = Me.Emp_treina
			If Not MyBase.IsColumnNull("Anexos_Treina") Then
				objEnvolvidosTreinamentoInfo.Anexos_Treina = Me.Anexos_Treina
			End If
		End If
		Return objEnvolvidosTreinamentoInfo
	End Function

#End Region 

End Class
