' Maps the VincControleNormas table onto the SqlClientEntity base class, with five typed columns,
' SQL commands for loading, inserting, updating and deleting, and builders for where, aggregate
' and join clauses. Load methods fill the base rowset, and the typed properties read or write the
' current row through the base GetField calls. AddNew, Insert, Alter and Delete take a
' VincControleNormasInfo, run ValidaDados and then hand off to the base class. Num_vnt is both the
' primary key and the identity column, so an insert leaves it out of the column list and reads it
' back through an output parameter. The where, aggregate and join builders all register their
' pieces on the base Query object, and each has a reset that must clear both its own caches and
' that shared state.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB

Public MustInherit Class _VincControleNormas
	Inherits SqlClientEntity
	
	''' <summary>
	''' QuerySource is set before any other member runs because every SQL text, where parameter and
	''' join alias built below takes the table name from it.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "VincControleNormas"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew
	End Sub
	
	''' <summary>
	''' Reads every row of the table with no filter and no parameters (parametros stays Nothing);
	''' the result of the base LoadFromSql is returned unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql(("SELECT * FROM " _ 
						+ Me.QuerySource), parametros, CommandTypeEnum.adCmdText)
	End Function
	
	Public Overridable Function LoadByPrimaryKey(ByVal Num_vnt As Int64) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		parametros.Add(_VincControleNormas.Parameters.Num_vnt,Num_vnt)
		
		
		Dim sqlCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sqlCommand = (sqlCommand _ 
					+ ("SELECT * FROM " _ 
					+ ("[" _ 
					+ (Me.QuerySource + ("] WHERE " + wherePrimaryKey)))))
		' wherePrimaryKey is still empty when it is joined into sqlCommand above, so the predicate
		' is added only once, through the concatenation in the Return line.
		wherePrimaryKey = MyBase.GetWherePrimaryKey
		
		Return MyBase.LoadFromSql(sqlCommand + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)
	End Function
	
	Private _columnNamesCOM As VincControleNormasColumnNames
	
	''' <summary>
	''' Created on first call and then reused. Unlike the ColumnNames constants, which are marked
	''' ComVisible(False), this object carries the ComClass attribute and exposes the column names
	''' as instance properties.
	''' </summary>
	Public Function ColumnNamesCOM() As VincControleNormasColumnNames
		If (Me._columnNamesCOM Is Nothing) Then
			Me._columnNamesCOM = New VincControleNormasColumnNames
		End If
		
		Return Me._columnNamesCOM
	End Function
	
	''' <summary>
	''' Like the other typed properties, this passes its slot in fields together with the column
	''' name to the base GetField, and then reads or writes the current row through the matching
	''' typed accessor.
	''' </summary>
	Public Overridable Property Num_vnt() As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_vnt, "Num_vnt"))
		End Get
		Set
			MyBase.SetLong(MyBase.GetField(Me.fields.Num_vnt, "Num_vnt"), value)
		End Set
	End Property
	
	Public Overridable Property NumContNorma_vnt() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumContNorma_vnt, "NumContNorma_vnt"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumContNorma_vnt, "NumContNorma_vnt"), value)
		End Set
	End Property
	
	Public Overridable Property CodComposicoes_vnt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodComposicoes_vnt, "CodComposicoes_vnt"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodComposicoes_vnt, "CodComposicoes_vnt"), value)
		End Set
	End Property
	
	Public Overridable Property CodInsumo_vnt() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodInsumo_vnt, "CodInsumo_vnt"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodInsumo_vnt, "CodInsumo_vnt"), value)
		End Set
	End Property
	
	Public Overridable Property Origem_vnt() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Origem_vnt, "Origem_vnt"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Origem_vnt, "Origem_vnt"), value)
		End Set
	End Property
	
	''' <summary>
	''' The string-form properties map a database null to String.Empty on read, and String.Empty to
	''' null on write; a non-empty value is converted by the base SetXAsString helper and then
	''' stored through the typed property.
	''' </summary>
	Public Overridable Property s_Num_vnt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_vnt) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_vnt, "Num_vnt"))
			End If
		End Get
		Set
			' This is an exact comparison, so a value of only spaces is not treated as empty and
			' goes to the conversion branch.
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Num_vnt)
			Else
                   Me.Num_vnt = MyBase.SetLongAsString(value)
               End If
		End Set
	End Property
	
	Public Overridable Property s_NumContNorma_vnt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumContNorma_vnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumContNorma_vnt, "NumContNorma_vnt"))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.NumContNorma_vnt)
			Else
                   Me.NumContNorma_vnt = MyBase.SetIntegerAsString(value)
               End If
		End Set
	End Property
	
	Public Overridable Property s_CodComposicoes_vnt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodComposicoes_vnt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodComposicoes_vnt, "CodComposicoes_vnt"))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.CodComposicoes_vnt)
			Else
                   Me.CodComposicoes_vnt = MyBase.SetStringAsString(value)
               End If
		End Set
	End Property
	
	Public Overridable Property s_CodInsumo_vnt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodInsumo_vnt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodInsumo_vnt, "CodInsumo_vnt"))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.CodInsumo_vnt)
			Else
                   Me.CodInsumo_vnt = MyBase.SetStringAsString(value)
               End If
		End Set
	End Property
	
	Public Overridable Property s_Origem_vnt() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Origem_vnt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Origem_vnt, "Origem_vnt"))
			End If
		End Get
		Set
			If (String.Empty = value) Then
				MyBase.SetColumnNull(ColumnNames.Origem_vnt)
			Else
                   Me.Origem_vnt = MyBase.SetIntegerAsString(value)
               End If
		End Set
	End Property
	
	''' <summary>
	''' Built lazily by Where and kept for the life of the entity, so conditions cached in it carry
	''' over between queries until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	
	Public ReadOnly Property Where() As WhereClause
		Get
			If (Me._whereClause Is Nothing) Then
				Me._whereClause = New WhereClause(Me)
			End If
			
			Return Me._whereClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
	
	''' <summary>
	''' Same lazy pattern as Where; AggregateClauseReset clears both the cached parameters and the
	''' ones registered on Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If (Me._aggregateClause Is Nothing) Then
				Me._aggregateClause = New AggregateClause(Me)
			End If
			
			Return Me._aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds the column list and the "?" list from every parameter except Num_vnt. For example,
	''' the four remaining columns give
	''' "[NumContNorma_vnt],[CodComposicoes_vnt],[CodInsumo_vnt],[Origem_vnt]" and "?,?,?,?" once
	''' the trailing comma is dropped. The identity value comes back through a fifth "?" in SELECT ?
	''' = SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command
		Dim colunas As StringBuilder = New StringBuilder
		Dim values As StringBuilder = New StringBuilder
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
		
		' The name is taken from the ADO parameter and the "@" prefix is stripped, so every column
		' name here comes from the Parameters class rather than from ColumnNames.
		For Each Param As Parameter In cmd.Parameters
			If Param.Name <> Parameters.Num_vnt.Name Then
				colunas.Append("[")
				colunas.Append(Param.Name.Replace("@", ""))
				colunas.Append("],")
				values.Append("?,")
			End If ' if Param.Name <> Parameters.Num_vnt.Name 
		Next
		Dim prm As Parameter = New Parameter
		' Num_vnt is left out of the INSERT column list and marked as an output parameter, so the
		' server-generated identity value is written back into it.
		cmd.Parameters.Item(Parameters.Num_vnt.Name).Direction = ParameterDirectionEnum.adParamOutput
		
		' The "?" markers are bound in the order of cmd.Parameters. Because CreateParameters
		' appends Num_vnt last, the final "?" in the SELECT lines up with it, and the four before
		' it line up with the inserted columns in order.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, _ 
				colunas.ToString(0, (colunas.Length - 1)), _ 
				values.ToString(0, (values.Length - 1)), "?")
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' Uses the same five parameters as insert; the SET list and the key predicate are built by the
	''' base GetSQLUpdate from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	''' <summary>
	''' Only the key parameter is needed, because the delete targets the row by the predicate from
	''' the base GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQL As StringBuilder = New StringBuilder
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		
		cmd.Parameters.Append(Parameters.Num_vnt)
		
		
		' The parameter declarations come first in CommandText, and the DELETE statement is
		' appended after them in the next step.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey
		
		Return cmd
	End Function
	
	''' <summary>
	''' Order matters: GetInsertCommand relies on Num_vnt being the last parameter so that the
	''' SCOPE_IDENTITY placeholder binds to it. Adding a column means inserting it before Num_vnt.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
		cmd.Parameters.Append(Parameters.NumContNorma_vnt)
		
		cmd.Parameters.Append(Parameters.CodComposicoes_vnt)
		
		cmd.Parameters.Append(Parameters.CodInsumo_vnt)
		
		cmd.Parameters.Append(Parameters.Origem_vnt)
		
		' Must stay last; see GetInsertCommand.
		cmd.Parameters.Append(Parameters.Num_vnt)
		
		
	End Sub
	
	''' <summary>
	''' A single-column key; GetWherePrimaryKey and FindByPrimaryKey in the base class are used in
	''' this file with this key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim s() As String = {"Num_vnt"}
		
		Return s
	End Function
	
	''' <summary>
	''' Marks Num_vnt as server-generated, which matches how the insert command skips it and how
	''' AddNew never copies it.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_vnt"
	End Function
	
	
	#Region "Where Clause"
	
	''' <summary>
	''' Moves the rowset cursor to a zero-based row by rewinding and stepping forward, so the cost
	''' grows with Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		
		' An index at or past RowCount steps from the first row RowCount - 1 times, which
		' leaves the cursor on the last row.
		If Index >= Me.RowCount Then
			
			Me.Rewind()
			For idx As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			
		Elseif Index <= 0 Then
			
			Me.Rewind()
			
		Else
			
			' For example, Index 2 with RowCount 5 rewinds and then runs the loop for idx 0 and 1,
			' which leaves the cursor on the third row.
			Me.Rewind()
			For idx As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
			
		End If
		
	End Sub
	
	''' <summary>
	''' A fluent where builder tied to one entity. Its column properties cache one WhereParameter
	''' each, so repeated access to Where.Num_vnt reuses and registers a single condition.
	''' </summary>
	<ComVisible(False)> Public class WhereClause
		
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If (Me._tearOff Is Nothing) Then
					Me._tearOff = new TearOffWhereParameter(Me)
				End If
				
				Return Me._tearOff
			End Get
		End Property
		
		#Region "TearOff's"
		''' <summary>
		''' Each property access creates a new WhereParameter with the Equal operand and registers
		''' it on the entity's Query under QuerySource. Reading TearOff.X twice therefore adds two
		''' conditions on the same column, for example to form a range.
		''' </summary>
		<ComVisible(False)> Public class TearOffWhereParameter
			
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
			
		
			Public ReadOnly Property Num_vnt() As WhereParameter
				Get
					' The parameter object is registered before it is returned, so any operand or
					' value the caller sets on it afterwards still changes the registered
					' condition.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_vnt, Parameters.Num_vnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property
			
			Public ReadOnly Property NumContNorma_vnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumContNorma_vnt, Parameters.NumContNorma_vnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property
			
			Public ReadOnly Property CodComposicoes_vnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodComposicoes_vnt, Parameters.CodComposicoes_vnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property
			
			Public ReadOnly Property CodInsumo_vnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodInsumo_vnt, Parameters.CodInsumo_vnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property
			
			Public ReadOnly Property Origem_vnt() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Origem_vnt, Parameters.Origem_vnt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property
			
			Private _clause as WhereClause
		End Class
		#End Region	
	
		''' <summary>
		''' The column is fetched from TearOff only when nothing is cached, so the first access
		''' registers the condition and later accesses return that same object.
		''' </summary>
		Public ReadOnly Property Num_vnt() As WhereParameter
			Get 
				If (Me._Num_vnt_W Is Nothing) Then
					Me._Num_vnt_W = TearOff.Num_vnt
				End If
				Return Me._Num_vnt_W
			End Get
		End Property
		
		Public ReadOnly Property NumContNorma_vnt() As WhereParameter
			Get 
				If (Me._NumContNorma_vnt_W Is Nothing) Then
					Me._NumContNorma_vnt_W = TearOff.NumContNorma_vnt
				End If
				Return Me._NumContNorma_vnt_W
			End Get
		End Property
		
		Public ReadOnly Property CodComposicoes_vnt() As WhereParameter
			Get 
				If (Me._CodComposicoes_vnt_W Is Nothing) Then
					Me._CodComposicoes_vnt_W = TearOff.CodComposicoes_vnt
				End If
				Return Me._CodComposicoes_vnt_W
			End Get
		End Property
		
		Public ReadOnly Property CodInsumo_vnt() As WhereParameter
			Get 
				If (Me._CodInsumo_vnt_W Is Nothing) Then
					Me._CodInsumo_vnt_W = TearOff.CodInsumo_vnt
				End If
				Return Me._CodInsumo_vnt_W
			End Get
		End Property
		
		Public ReadOnly Property Origem_vnt() As WhereParameter
			Get 
				If (Me._Origem_vnt_W Is Nothing) Then
					Me._Origem_vnt_W = TearOff.Origem_vnt
				End If
				Return Me._Origem_vnt_W
			End Get
		End Property
		
		Private _Num_vnt_W As WhereParameter = Nothing
		Private _NumContNorma_vnt_W As WhereParameter = Nothing
		Private _CodComposicoes_vnt_W As WhereParameter = Nothing
		Private _CodInsumo_vnt_W As WhereParameter = Nothing
		Private _Origem_vnt_W As WhereParameter = Nothing
		
		''' <summary>
		''' The caches and the registered parameters must be cleared together. If only Query were
		''' flushed, the cached properties would hand back parameters that are no longer registered
		''' and would never register them again.
		''' </summary>
		Public Sub WhereClauseReset()
			
			_Num_vnt_W = Nothing
			_NumContNorma_vnt_W = Nothing
			_CodComposicoes_vnt_W = Nothing
			_CodInsumo_vnt_W = Nothing
			_Origem_vnt_W = Nothing
			
			Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
	#End Region	
	
	#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters: TearOff properties register a new
	''' AggregateParameter on Query on each access, while the column properties here cache the first
	''' one.
	''' </summary>
	<ComVisible(False)> Public class AggregateClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If (Me._tearOff Is Nothing) Then
					Me._tearOff = new TearOffAggregateParameter(Me)
				End If
				
				Return Me._tearOff
			End Get
		End Property
		
		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public class TearOffAggregateParameter
		
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		''' <summary>
		''' AddAggregateParameter takes no table name, unlike the where registration, which passes
		''' QuerySource.
		''' </summary>
		Public ReadOnly Property Num_vnt() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_vnt, Parameters.Num_vnt)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property
		
		Public ReadOnly Property NumContNorma_vnt() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumContNorma_vnt, Parameters.NumContNorma_vnt)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property
		
		Public ReadOnly Property CodComposicoes_vnt() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodComposicoes_vnt, Parameters.CodComposicoes_vnt)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property
		
		Public ReadOnly Property CodInsumo_vnt() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodInsumo_vnt, Parameters.CodInsumo_vnt)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property
		
		Public ReadOnly Property Origem_vnt() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Origem_vnt, Parameters.Origem_vnt)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property
		
						
			Private _clause as AggregateClause
		End Class
		#End Region	
	
		Public ReadOnly Property Num_vnt() As AggregateParameter 
			Get
				If (Me._Num_vnt_W Is Nothing) Then
					Me._Num_vnt_W = TearOff.Num_vnt
				End If
				Return Me._Num_vnt_W
			End Get
		End Property
		
		Public ReadOnly Property NumContNorma_vnt() As AggregateParameter 
			Get
				If (Me._NumContNorma_vnt_W Is Nothing) Then
					Me._NumContNorma_vnt_W = TearOff.NumContNorma_vnt
				End If
				Return Me._NumContNorma_vnt_W
			End Get
		End Property
		
		Public ReadOnly Property CodComposicoes_vnt() As AggregateParameter 
			Get
				If (Me._CodComposicoes_vnt_W Is Nothing) Then
					Me._CodComposicoes_vnt_W = TearOff.CodComposicoes_vnt
				End If
				Return Me._CodComposicoes_vnt_W
			End Get
		End Property
		
		Public ReadOnly Property CodInsumo_vnt() As AggregateParameter 
			Get
				If (Me._CodInsumo_vnt_W Is Nothing) Then
					Me._CodInsumo_vnt_W = TearOff.CodInsumo_vnt
				End If
				Return Me._CodInsumo_vnt_W
			End Get
		End Property
		
		Public ReadOnly Property Origem_vnt() As AggregateParameter 
			Get
				If (Me._Origem_vnt_W Is Nothing) Then
					Me._Origem_vnt_W = TearOff.Origem_vnt
				End If
				Return Me._Origem_vnt_W
			End Get
		End Property
		
		Private _Num_vnt_W As AggregateParameter = Nothing
		Private _NumContNorma_vnt_W As AggregateParameter = Nothing
		Private _CodComposicoes_vnt_W As AggregateParameter = Nothing
		Private _CodInsumo_vnt_W As AggregateParameter = Nothing
		Private _Origem_vnt_W As AggregateParameter = Nothing
		
		''' <summary>
		''' As with WhereClauseReset, clearing the five caches and flushing Query must happen
		''' together, or cached aggregates would stay detached from the query.
		''' </summary>
		Public Sub AggregateClauseReset()
		
		_Num_vnt_W = Nothing
		_NumContNorma_vnt_W = Nothing
		_CodComposicoes_vnt_W = Nothing
		_CodInsumo_vnt_W = Nothing
		_Origem_vnt_W = Nothing
		
			Me._entity.Query.FlushAggregateParameters()
		
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region	
	
	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter. Join conditions live in that parameter's JoinConditions dictionary,
	''' keyed by column text, so every JoinClause wrapping the same JoinParameter sees the same
	''' conditions even though the _J caches are per wrapper.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause
		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If (Me._tearOff Is Nothing) Then
					Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				
				Return Me._tearOff
			End Get
		End Property
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the shared dictionary and this wrapper's caches. Other JoinClause wrappers on
		''' the same JoinParameter keep their own cached conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_vnt_J = Nothing
			Me._NumContNorma_vnt_J = Nothing
			Me._CodComposicoes_vnt_J = Nothing
			Me._CodInsumo_vnt_J = Nothing
			Me._Origem_vnt_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condicao As JoinCondition
			Dim coluna As String
			
			If FromJoinClause Is Nothing Then
				coluna = ColumnParameter.Name.Replace("@", "")
			Else
				coluna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			' Keying by column text means at most one condition per column and source alias.
			If Me._joinparameter.JoinConditions.ContainsKey(coluna) Then
				condicao = Me._joinparameter.JoinConditions(coluna)
			Else
				condicao = New JoinCondition(coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condicao)
			End If
			
			Return condicao
		End Function
		
		#Region "JoinCondition TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, these properties look up the condition by
		''' column name first and create it only when absent, so repeated access returns one
		''' condition per column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter
			
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
			
			Public ReadOnly Property Num_vnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					' Conditions are keyed by the bare column name, the same key AddJoinCondition
					' uses when FromJoinClause is Nothing.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_vnt) Then
						condicao = Me._clause.JoinConditions(ColumnNames.Num_vnt)
					Else
						condicao = New JoinCondition(ColumnNames.Num_vnt, Parameters.Num_vnt, "", WhereParameter.Operand.Equal, False, Nothing, "VincControleNormas")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property
			
			Public ReadOnly Property NumContNorma_vnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumContNorma_vnt) Then
						condicao = Me._clause.JoinConditions(ColumnNames.NumContNorma_vnt)
					Else
						condicao = New JoinCondition(ColumnNames.NumContNorma_vnt, Parameters.NumContNorma_vnt, "", WhereParameter.Operand.Equal, False, Nothing, "VincControleNormas")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property
			
			Public ReadOnly Property CodComposicoes_vnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodComposicoes_vnt) Then
						condicao = Me._clause.JoinConditions(ColumnNames.CodComposicoes_vnt)
					Else
						condicao = New JoinCondition(ColumnNames.CodComposicoes_vnt, Parameters.CodComposicoes_vnt, "", WhereParameter.Operand.Equal, False, Nothing, "VincControleNormas")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property
			
			Public ReadOnly Property CodInsumo_vnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodInsumo_vnt) Then
						condicao = Me._clause.JoinConditions(ColumnNames.CodInsumo_vnt)
					Else
						condicao = New JoinCondition(ColumnNames.CodInsumo_vnt, Parameters.CodInsumo_vnt, "", WhereParameter.Operand.Equal, False, Nothing, "VincControleNormas")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property
			
			Public ReadOnly Property Origem_vnt() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_vnt) Then
						condicao = Me._clause.JoinConditions(ColumnNames.Origem_vnt)
					Else
						condicao = New JoinCondition(ColumnNames.Origem_vnt, Parameters.Origem_vnt, "", WhereParameter.Operand.Equal, False, Nothing, "VincControleNormas")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property
			
			Private _clause As JoinParameter
		End Class
		#End Region
		
		''' <summary>
		''' Caches the condition from TearOff. Because TearOff already deduplicates through the
		''' dictionary, the cache only saves that lookup.
		''' </summary>
		Public ReadOnly Property Num_vnt() As JoinCondition
			Get
				If (Me._Num_vnt_J Is Nothing) Then
					Me._Num_vnt_J = TearOff.Num_vnt
				End If
				Return Me._Num_vnt_J
			End Get
		End Property
		
		Public ReadOnly Property NumContNorma_vnt() As JoinCondition
			Get
				If (Me._NumContNorma_vnt_J Is Nothing) Then
					Me._NumContNorma_vnt_J = TearOff.NumContNorma_vnt
				End If
				Return Me._NumContNorma_vnt_J
			End Get
		End Property
		
		Public ReadOnly Property CodComposicoes_vnt() As JoinCondition
			Get
				If (Me._CodComposicoes_vnt_J Is Nothing) Then
					Me._CodComposicoes_vnt_J = TearOff.CodComposicoes_vnt
				End If
				Return Me._CodComposicoes_vnt_J
			End Get
		End Property
		
		Public ReadOnly Property CodInsumo_vnt() As JoinCondition
			Get
				If (Me._CodInsumo_vnt_J Is Nothing) Then
					Me._CodInsumo_vnt_J = TearOff.CodInsumo_vnt
				End If
				Return Me._CodInsumo_vnt_J
			End Get
		End Property
		
		Public ReadOnly Property Origem_vnt() As JoinCondition
			Get
				If (Me._Origem_vnt_J Is Nothing) Then
					Me._Origem_vnt_J = TearOff.Origem_vnt
				End If
				Return Me._Origem_vnt_J
			End Get
		End Property
		
		Private _Num_vnt_J As JoinCondition = Nothing
		Private _NumContNorma_vnt_J As JoinCondition = Nothing
		Private _CodComposicoes_vnt_J As JoinCondition = Nothing
		Private _CodInsumo_vnt_J As JoinCondition = Nothing
		Private _Origem_vnt_J As JoinCondition = Nothing
		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
	
	''' <summary>
	''' The indexer shadows the base list's indexer so that callers get a JoinClause wrapper. A
	''' fresh wrapper is built on each access, and Nothing is returned for an unknown alias.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Each call returns a new wrapper, so the cached _J fields are not shared
					' between two lookups of the same alias; the underlying JoinParameter and its
					' conditions are.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Created once and handed to Query.SetJoins at that moment, so later joins added through this
	''' proxy are the ones the query holds.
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
	''' Each property calls CriaADODBAParameter on every access and does not store the result; the
	''' prefixed name, SQL type and size here are what the insert, update and delete commands bind.
	''' </summary>
	<ComVisible(False)> Public class Parameters 
		
		Public Shared ReadOnly Property Num_vnt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_vnt", SqlDbType.BigInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumContNorma_vnt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumContNorma_vnt", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodComposicoes_vnt As Parameter
			Get
				' Both code columns use VarChar with size 10, while the numeric columns pass a
				' size of 0.
				Return UAUADODBUtil.CriaADODBAParameter("@CodComposicoes_vnt", SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodInsumo_vnt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodInsumo_vnt", SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property Origem_vnt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_vnt", SqlDbType.Int, 0)
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' These constants are used as keys for null checks, where parameters, aggregates and join
	''' conditions; they must match the names in Parameters without the "@".
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames  
		
		Public Const Num_vnt As String = "Num_vnt"
		
		Public Const NumContNorma_vnt As String = "NumContNorma_vnt"
		
		Public Const CodComposicoes_vnt As String = "CodComposicoes_vnt"
		
		Public Const CodInsumo_vnt As String = "CodInsumo_vnt"
		
		Public Const Origem_vnt As String = "Origem_vnt"
		
	End Class
	
	''' <summary>
	''' Returns the same literal names as ColumnNames; a renamed column must be changed in
	''' ColumnNames, Parameters, MyFields and here.
	''' </summary>
	<ComClass()> Public Class VincControleNormasColumnNames
	
	#Region "Properties"
		
		Public ReadOnly Property Num_vnt() As String
			Get
				Return "Num_vnt"
			End Get
		End Property	
		
		Public ReadOnly Property NumContNorma_vnt() As String
			Get
				Return "NumContNorma_vnt"
			End Get
		End Property	
		
		Public ReadOnly Property CodComposicoes_vnt() As String
			Get
				Return "CodComposicoes_vnt"
			End Get
		End Property	
		
		Public ReadOnly Property CodInsumo_vnt() As String
			Get
				Return "CodInsumo_vnt"
			End Get
		End Property	
		
		Public ReadOnly Property Origem_vnt() As String
			Get
				Return "Origem_vnt"
			End Get
		End Property	
		
	#End Region 	

	End Class
	
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column name, to the base GetField.
	''' </summary>
	Private class MyFields
		Public Property Num_vnt() As Field
		Get
			Return Me._Num_vnt
		End Get
		Set
			Me._Num_vnt = value
		End Set
	End Property
	
	Public Property NumContNorma_vnt() As Field
		Get
			Return Me._NumContNorma_vnt
		End Get
		Set
			Me._NumContNorma_vnt = value
		End Set
	End Property
	
	Public Property CodComposicoes_vnt() As Field
		Get
			Return Me._CodComposicoes_vnt
		End Get
		Set
			Me._CodComposicoes_vnt = value
		End Set
	End Property
	
	Public Property CodInsumo_vnt() As Field
		Get
			Return Me._CodInsumo_vnt
		End Get
		Set
			Me._CodInsumo_vnt = value
		End Set
	End Property
	
	Public Property Origem_vnt() As Field
		Get
			Return Me._Origem_vnt
		End Get
		Set
			Me._Origem_vnt = value
		End Set
	End Property
	
	
	
	'Campos dapropriedade 
	Private _Num_vnt As Field
		
	Private _NumContNorma_vnt As Field
		
	Private _CodComposicoes_vnt As Field
		
	Private _CodInsumo_vnt As Field
		
	Private _Origem_vnt As Field
		
	End Class
	
	''' <summary>
	''' A single instance per entity, created with the object, so the Field slots are shared by
	''' every typed property access on this entity.
	''' </summary>
	Private fields As MyFields = New MyFields
	
	''' <summary>
	''' Copies the current row into a new info object. Only the two code columns are checked for
	''' null before copying; the numeric columns are read unconditionally through their typed
	''' getters.
	''' </summary>
	Public Function GetInfoData() As VincControleNormasInfo
		Dim Obj As VincControleNormasInfo = New VincControleNormasInfo
		
		' This is false when the view is at BOF or EOF, which means no current row. In that
		' case an info object with no values set is returned.
		If (Not MyBase.DefaultView.EOF AndAlso _ 
					Not MyBase.DefaultView.BOF) Then 
			
			Obj.Num_vnt = Me.Num_vnt 
			
			Obj.NumContNorma_vnt = Me.NumContNorma_vnt 
			
			' When the column is null, the assignment is skipped and the info object's
			' CodComposicoes_vnt is left as the info class sets it.
			If Not MyBase.IsColumnNull("CodComposicoes_vnt") Then
                   Obj.CodComposicoes_vnt = Me.CodComposicoes_vnt 
               End If
			
			If Not MyBase.IsColumnNull("CodInsumo_vnt") Then
                   Obj.CodInsumo_vnt = Me.CodInsumo_vnt 
               End If
			
			Obj.Origem_vnt = Me.Origem_vnt 
			
			
		End If
		
		Return Obj
	End Function
	
	''' <summary>
	''' Every write path (AddNew, Insert, Alter) calls this first, so any checks added to
	''' ValidaDadosNotNull apply to all of them.
	''' </summary>
	Private Sub ValidaDados(ByVal objVincControleNormasInfo As VincControleNormasInfo) 
		Try 
			ValidaDadosNotNull(objVincControleNormasInfo)
			
		Catch ex As Exception
			' Throw without an argument rethrows the caught exception and keeps its original stack
			' trace; the Try blocks in this file do nothing else.
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_vnt As Long) 
	
	End Sub
	
	Private Sub ValidaDadosNotNull(ByVal objVincControleNormasInfo As VincControleNormasInfo)
		Dim Msg As String = String.Empty
		Try
			
			' An ExceptionValoresInvalidos carrying Msg is raised only when Msg is non-empty.
			If (Msg <> String.Empty) Then
				Throw New ExceptionValoresInvalidos(String.Empty, Msg)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Reuses the loaded row with the same key when there is one; otherwise it appends a new row.
	''' It then copies every column except Num_vnt, the identity, into the current row, so the
	''' caller's key is never written.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVincControleNormasInfo As VincControleNormasInfo)
		Try 
			
			
			ValidaDados(objVincControleNormasInfo)
			
			' With no rows loaded there is nothing to search, so a new row is added directly.
			If Me.RowCount <> 0 Then
				'verifica se o regstro existe
				'ele serve para achar o regsitro quando está usando a Uauada
				Me.FindByPrimaryKey(objVincControleNormasInfo)
				
				' EOF after the search means no loaded row has this key, so a new row is appended.
				' Otherwise the row that was found is overwritten by the assignments below.
				If Me.DefaultView.EOf Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
               
               ' The assignments target whichever row is current, either the row found above or
               ' the one just added.
               Me.NumContNorma_vnt = objVincControleNormasInfo.NumContNorma_vnt
               
               ' Nulls in the info object's code columns become database nulls instead of going
               ' through the typed string setter.
               If objVincControleNormasInfo.IsColumnNull(objVincControleNormasInfo.ColumnNames().CodComposicoes_vnt) Then
                   Me.SetColumnNull(objVincControleNormasInfo.ColumnNames().CodComposicoes_vnt)
               Else
                   Me.CodComposicoes_vnt = objVincControleNormasInfo.CodComposicoes_vnt
               End If
               
               If objVincControleNormasInfo.IsColumnNull(objVincControleNormasInfo.ColumnNames().CodInsumo_vnt) Then
                   Me.SetColumnNull(objVincControleNormasInfo.ColumnNames().CodInsumo_vnt)
               Else
                   Me.CodInsumo_vnt = objVincControleNormasInfo.CodInsumo_vnt
               End If
               
               Me.Origem_vnt = objVincControleNormasInfo.Origem_vnt
               
           Catch ex As Exception
			Throw
		End Try
	End Sub
       
       ''' <summary>
       ''' Validates, then passes the info object to the base Insert and returns its Num_vnt
       ''' afterwards. That Int64 is narrowed to Integer on return, so a value above
       ''' Integer.MaxValue raises an OverflowException.
       ''' </summary>
       Public Function Insert(ByVal objVincControleNormasInfo As VincControleNormasInfo) As Integer
           Try
               ValidaDados(objVincControleNormasInfo)
               
               
               MyBase.Insert(objVincControleNormasInfo)
               Return objVincControleNormasInfo.Num_vnt
               
           Catch ex As Exception
               Throw
           End Try
       End Function
       
       ''' <summary>
       ''' Validates and then hands the whole info object to the base Alter; no key or column
       ''' handling happens here.
       ''' </summary>
       Public Sub Alter(ByVal objVincControleNormasInfo As VincControleNormasInfo)
           Try
               ValidaDados(objVincControleNormasInfo)
               
               
               MyBase.Alter(objVincControleNormasInfo)
               
           Catch ex As Exception
               Throw
           End Try
       End Sub
       
       ''' <summary>
       ''' Builds an info object that holds only the key and passes it to the other overload, so
       ''' both paths run ValidaDELETE and the base delete.
       ''' </summary>
       Public Sub Delete( Num_vnt As Long)
           Try
               ValidaDELETE(Num_vnt)
               
               Dim entObjectInfo As VincControleNormasInfo = New VincControleNormasInfo
               
               
               
               entObjectInfo.Num_vnt = Num_vnt 
               
               
               Me.Delete(entObjectInfo)
               
           Catch ex As Exception
               Throw
           End Try
       End Sub
       
       ''' <summary>
       ''' Deletes through the base class, then also removes the matching row from the loaded rowset
       ''' so that the in-memory data stays in step with the table.
       ''' </summary>
       Public Sub Delete(ByVal objVincControleNormasInfo As VincControleNormasInfo)
       	Dim objVincControleNormasEnt As New VincControleNormas
       	Try		
       		ValidaDELETE( objVincControleNormasInfo.Num_vnt)
       		
       		
       		' The base delete runs before the local row is removed, so an exception here leaves
       		' the loaded rows untouched.
       		MyBase.Delete(objVincControleNormasInfo)
       		' With no rows loaded there is no local copy to remove.
       		If Me.RowCount <> 0 Then
       		' Called before FindByPrimaryKey moves the cursor, and paired with
       		' RestaurarPosicaoFiltro after the local delete.
       		Me.ArmazenarPosicaoEFiltro()
       		'verifica se o regstro existe
       		'ele serve para achar o regsitro quando está usando a Uauada
       		Dim objVincControleNormasInfoA As New VincControleNormasInfo
       		
       		objVincControleNormasInfoA.Num_vnt = objVincControleNormasInfo.Num_vnt 
       		
       		
       		Me.FindByPrimaryKey(objVincControleNormasInfoA)
       		' The local delete runs only when the key was found; AcceptChanges right after it
       		' commits only the current row's change in the rowset.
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
	
   End Class
