' Reads and writes rows of the CategoriasDeNConf table on top of SqlClientEntity, using ADO-style
' commands, parameters and a cursor over the loaded rows. Rows are loaded through LoadFromSql,
' either all at once or filtered by the Codigo_cger key. The Where, Aggregate and Joins builders
' register filter, aggregate and join parameters with the entity's Query before a query runs.
' AddNew, Insert and Alter take a CategoriasDeNConfInfo and first reject one whose Codigo_cger or
' Desc_cger is Nothing; the overridden Get...Command methods build INSERT, UPDATE and DELETE
' commands from the Parameters class. Column values move through typed properties,
' string-converting s_ properties and GetInfoData, all of which address the current row of the
' loaded view.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Runtime.InteropServices


''' <summary>
''' Every statement built here targets QuerySource, which the constructor sets to the table name.
''' Column constants, the COM name properties and parameter names share one spelling; parameters
''' only add an @ prefix.
''' </summary>
Public MustInherit Class _CategoriasDeNConf
	Inherits SqlClientEntity

	Public Sub New()
		' LoadAll, LoadByPrimaryKey and the Get...Command methods all read QuerySource. The join
		' tear-offs pass the literal table name instead.
		Me.QuerySource = "CategoriasDeNConf"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		' Loads every row and column with no parameters and returns LoadFromSql's result
		' unchanged.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cger As String) As Boolean
		' The dictionary pairs a newly built @Codigo_cger parameter with the key value. The same
		' dictionary feeds both the declaration prefix and LoadFromSql, so the two stay in step.
		Dim params As New ListDictionary
		Dim wherePK As String = ""

		params.Add(Parameters.Codigo_cger, Codigo_cger)

		' CriaDeclaracaoParametros turns the dictionary into leading SQL text, which is placed
		' before the SELECT.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' wherePK is still empty here, so the text ends at "WHERE ". The key condition is fetched
		' on the next line and appended in the LoadFromSql call, giving declaration, SELECT and
		' key condition in that order.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
		wherePK = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & wherePK, params, CommandTypeEnum.adCmdText)
	End Function


#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the entity's Query, one per column. Each clause property caches
	''' the WhereParameter it gets from the tear-off, so reading the same property twice returns the
	''' same parameter and registers it once. Reading a TearOff property instead registers a new
	''' parameter on every read, which lets one column appear in several conditions.
	''' </summary>
	<ComVisible(False)> _
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first read and kept for the life of the clause.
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
		''' <summary>
		''' Gives uncached access. Each property read builds a new WhereParameter with the Equal
		''' operand, adds it to the entity's Query under QuerySource, and returns it. Two reads of
		''' Codigo_cger therefore add two filters.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_cger() As WhereParameter
				Get
					' ColumnNames supplies the column, and Parameters supplies a new @-named
					' parameter of the matching type.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property
					' changes the pending query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_cger, Parameters.Anexos_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCategPai_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCategPai_cger, Parameters.CodCategPai_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cger, Parameters.DataCad_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVcwf_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVcwf_cger, Parameters.NumVcwf_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning clause's entity and its Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read pulls one parameter from the tear-off, which registers it. Later reads
		''' reuse that parameter until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As WhereParameter 
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As WhereParameter 
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Public ReadOnly Property Anexos_cger() As WhereParameter 
			Get
				If _Anexos_cger_W Is Nothing Then
					_Anexos_cger_W = TearOff.Anexos_cger
				End If
				Return _Anexos_cger_W
			End Get
		End Property

		Public ReadOnly Property CodCategPai_cger() As WhereParameter 
			Get
				If _CodCategPai_cger_W Is Nothing Then
					_CodCategPai_cger_W = TearOff.CodCategPai_cger
				End If
				Return _CodCategPai_cger_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cger() As WhereParameter 
			Get
				If _UsrCad_cger_W Is Nothing Then
					_UsrCad_cger_W = TearOff.UsrCad_cger
				End If
				Return _UsrCad_cger_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cger() As WhereParameter 
			Get
				If _DataCad_cger_W Is Nothing Then
					_DataCad_cger_W = TearOff.DataCad_cger
				End If
				Return _DataCad_cger_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As WhereParameter 
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Public ReadOnly Property NumVcwf_cger() As WhereParameter 
			Get
				If _NumVcwf_cger_W Is Nothing Then
					_NumVcwf_cger_W = TearOff.NumVcwf_cger
				End If
				Return _NumVcwf_cger_W
			End Get
		End Property

		''' <summary>
		''' Cached parameters, one per column. Nothing means no parameter for that column has been
		''' taken through the cached path since the last reset.
		''' </summary>
		Private _Codigo_cger_W As WhereParameter = Nothing
		Private _Desc_cger_W As WhereParameter = Nothing
		Private _Anexos_cger_W As WhereParameter = Nothing
		Private _CodCategPai_cger_W As WhereParameter = Nothing
		Private _UsrCad_cger_W As WhereParameter = Nothing
		Private _DataCad_cger_W As WhereParameter = Nothing
		Private _AtInat_cger_W As WhereParameter = Nothing
		Private _NumVcwf_cger_W As WhereParameter = Nothing

		''' <summary>
		''' Empties the eight caches, then calls FlushWhereParameters on the Query. After this, the
		''' next read of any column property goes back to the tear-off and registers a new
		''' parameter.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_cger_W = Nothing
			_Desc_cger_W = Nothing
			_Anexos_cger_W = Nothing
			_CodCategPai_cger_W = Nothing
			_UsrCad_cger_W = Nothing
			_DataCad_cger_W = Nothing
			_AtInat_cger_W = Nothing
			_NumVcwf_cger_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query receives the parameters; set once in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' There is one WhereClause per entity, created on first read. Its cached parameters persist
	''' across calls until WhereClauseReset.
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
	''' Uses the same caching pattern as WhereClause, but for aggregate parameters. Tear-off reads
	''' add a new AggregateParameter to the Query each time, while the clause properties hand out
	''' one cached parameter per column.
	''' </summary>
	<ComVisible(False)> _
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
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Codigo_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
					' Unlike the where tear-off, no QuerySource is passed when registering.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cger, Parameters.Anexos_cger)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCategPai_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCategPai_cger, Parameters.CodCategPai_cger)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cger, Parameters.DataCad_cger)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVcwf_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVcwf_cger, Parameters.NumVcwf_cger)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached on first read; AggregateClauseReset empties the cache.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As AggregateParameter 
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As AggregateParameter 
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Public ReadOnly Property Anexos_cger() As AggregateParameter 
			Get
				If _Anexos_cger_W Is Nothing Then
					_Anexos_cger_W = TearOff.Anexos_cger
				End If
				Return _Anexos_cger_W
			End Get
		End Property

		Public ReadOnly Property CodCategPai_cger() As AggregateParameter 
			Get
				If _CodCategPai_cger_W Is Nothing Then
					_CodCategPai_cger_W = TearOff.CodCategPai_cger
				End If
				Return _CodCategPai_cger_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cger() As AggregateParameter 
			Get
				If _UsrCad_cger_W Is Nothing Then
					_UsrCad_cger_W = TearOff.UsrCad_cger
				End If
				Return _UsrCad_cger_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cger() As AggregateParameter 
			Get
				If _DataCad_cger_W Is Nothing Then
					_DataCad_cger_W = TearOff.DataCad_cger
				End If
				Return _DataCad_cger_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As AggregateParameter 
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Public ReadOnly Property NumVcwf_cger() As AggregateParameter 
			Get
				If _NumVcwf_cger_W Is Nothing Then
					_NumVcwf_cger_W = TearOff.NumVcwf_cger
				End If
				Return _NumVcwf_cger_W
			End Get
		End Property

		Private _Codigo_cger_W As AggregateParameter = Nothing
		Private _Desc_cger_W As AggregateParameter = Nothing
		Private _Anexos_cger_W As AggregateParameter = Nothing
		Private _CodCategPai_cger_W As AggregateParameter = Nothing
		Private _UsrCad_cger_W As AggregateParameter = Nothing
		Private _DataCad_cger_W As AggregateParameter = Nothing
		Private _AtInat_cger_W As AggregateParameter = Nothing
		Private _NumVcwf_cger_W As AggregateParameter = Nothing

		''' <summary>
		''' Empties the eight caches, then calls FlushAggregateParameters on the Query, so later
		''' reads register fresh parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_cger_W = Nothing
		_Desc_cger_W = Nothing
		_Anexos_cger_W = Nothing
		_CodCategPai_cger_W = Nothing
		_UsrCad_cger_W = Nothing
		_DataCad_cger_W = Nothing
		_AtInat_cger_W = Nothing
		_NumVcwf_cger_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' There is one AggregateClause per entity, created on first read.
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
	''' Builds a positional INSERT. The column list and the ? placeholders come from the same pass
	''' over the parameters, so column i always pairs with placeholder i and parameter i.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass
		Dim SQL_Param As New StringBuilder
		Dim SQL_Values As New StringBuilder
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		' Column names are the parameter names with @ removed, so each parameter name must be @
		' plus the real column name.
		For Each param As Parameter In cmd.Parameters
			SQL_Param.Append("[") 
			SQL_Param.Append(param.Name.Replace("@", ""))
			SQL_Param.Append("],")
			SQL_Values.Append("?,")
		Next
	
		' Each builder ends in a trailing comma, which is cut off by taking Length - 1 characters.
		' With the eight parameters the text is INSERT INTO [CategoriasDeNConf]
		' ([Codigo_cger],[Desc_cger],...,[NumVcwf_cger]) VALUES (?,?,?,?,?,?,?,?).
		cmd.commandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, _
			SQL_Param.ToString(0, SQL_Param.Length - 1), _
			SQL_Values.ToString(0, SQL_Values.Length - 1))
			Return cmd
	
	End Function
	
	''' <summary>
	''' Uses the same eight parameters in the same order as the insert. The statement text comes
	''' from the base GetSQLUpdate, given that parameter list.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		cmd.commandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	''' <summary>
	''' Only the key parameter is attached, matching the single key column listed in
	''' GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sql As New StringBuilder
		Dim cmd As Command = New CommandClass
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.Codigo_cger)

		' The declaration prefix is built from the command's parameters, and the DELETE text is
		' appended after it, the same layout as LoadByPrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
	
		Return cmd
	End Function
	
	
	''' <summary>
	''' This order is shared by insert and update. The INSERT column list follows it, so reordering
	''' these lines reorders the generated columns and placeholders together.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		cmd.Parameters.Append(Parameters.Codigo_cger)
		cmd.Parameters.Append(Parameters.Desc_cger)
		cmd.Parameters.Append(Parameters.Anexos_cger)
		cmd.Parameters.Append(Parameters.CodCategPai_cger)
		cmd.Parameters.Append(Parameters.UsrCad_cger)
		cmd.Parameters.Append(Parameters.DataCad_cger)
		cmd.Parameters.Append(Parameters.AtInat_cger)
		cmd.Parameters.Append(Parameters.NumVcwf_cger)
	End Sub


	''' <summary>
	''' A single key column, whose name must match the ColumnNames constant.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Codigo_cger"}
	End Function


	''' <summary>
	''' Each call rewinds before stepping, so any earlier position is discarded and the cost grows
	''' with Index. With RowCount 0 and Index 0, the first branch runs, rewinds, and the loop from 0
	''' to -2 makes no steps.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		
		' Positions the cursor by stepping from the first row. With RowCount 5 and Index 7, it
		' makes 4 MoveNext calls and ends on the last row. With Index 2 it makes two calls and
		' lands on the third row. Zero and negative indexes both land on the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
				
		Else
			If Not (Index <= 0) Then
				Me.Rewind()
				For i = 0 To Index - 1
					Me.MoveNext()
				Next
			Else
				Me.Rewind()
			End If
		End If
	End Sub


	#Region "Convenience Methods"
	#Region "Foreign Keys"

	''' <summary>
	''' Wraps one JoinParameter held in the entity's join list and adds per-column join conditions
	''' to it. Each condition is looked up by column name before being created. Repeated reads of
	''' the same column, through either the tear-off or the cached properties, therefore return the
	''' existing condition instead of adding another.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is given the JoinParameter itself, not this clause.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property checks JoinConditions for the column name and creates a condition only
		''' when it is missing. Unlike the where and aggregate tear-offs, reading a property twice
		''' does not add a second entry.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Codigo_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_cger) Then
						' New conditions use Equal, and they pass the literal table name
						' CategoriasDeNConf rather than QuerySource.
						where = New JoinCondition(ColumnNames.Codigo_cger, Parameters.Codigo_cger, "", WhereParameter.Operand.Equal, False, Nothing, _
						"CategoriasDeNConf")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.Codigo_cger)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.Desc_cger) Then
						where = New JoinCondition(ColumnNames.Desc_cger, Parameters.Desc_cger, "", WhereParameter.Operand.Equal, False, Nothing, _
						"CategoriasDeNConf")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.Desc_cger)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_cger) Then
						where = New JoinCondition(ColumnNames.Anexos_cger, Parameters.Anexos_cger, "", WhereParameter.Operand.Equal, False, Nothing, _
						"CategoriasDeNConf")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.Anexos_cger)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCategPai_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.CodCategPai_cger) Then
						where = New JoinCondition(ColumnNames.CodCategPai_cger, Parameters.CodCategPai_cger, "", WhereParameter.Operand.Equal, False, Nothing, _
						"CategoriasDeNConf")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.CodCategPai_cger)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cger) Then
						where = New JoinCondition(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger, "", WhereParameter.Operand.Equal, False, Nothing, _
						"CategoriasDeNConf")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.UsrCad_cger)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cger) Then
						where = New JoinCondition(ColumnNames.DataCad_cger, Parameters.DataCad_cger, "", WhereParameter.Operand.Equal, False, Nothing, _
						"CategoriasDeNConf")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.DataCad_cger)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cger) Then
						where = New JoinCondition(ColumnNames.AtInat_cger, Parameters.AtInat_cger, "", WhereParameter.Operand.Equal, False, Nothing, _
						"CategoriasDeNConf")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.AtInat_cger)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVcwf_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumVcwf_cger) Then
						where = New JoinCondition(ColumnNames.NumVcwf_cger, Parameters.NumVcwf_cger, "", WhereParameter.Operand.Equal, False, Nothing, _
						"CategoriasDeNConf")
						_clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.NumVcwf_cger)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Both result-column methods only forward to the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clearing empties the join's condition list. Cached conditions held by this clause are
		''' also set back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Codigo_cger_J = Nothing
			_Desc_cger_J = Nothing
			_Anexos_cger_J = Nothing
			_CodCategPai_cger_J = Nothing
			_UsrCad_cger_J = Nothing
			_DataCad_cger_J = Nothing
			_AtInat_cger_J = Nothing
			_NumVcwf_cger_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
			ByVal ColumnParameter As UAUADODB.Parameter, _
			Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String
			Dim where As JoinCondition

			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				where = _joinparameter.JoinConditions(ColumnName)
			Else
				where = New JoinCondition(ColumnName, ColumnParameter, "", Operand)
				_joinparameter.AddJoinCondition(where)
			End If

			Return where

		End Function

		''' <summary>
		''' Cached on first read. Because JoinsProxy builds a new JoinClause on every lookup, this
		''' cache lasts only as long as the caller keeps the same clause object.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As JoinCondition
			Get
				If _Codigo_cger_J Is Nothing Then
					_Codigo_cger_J = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_J
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As JoinCondition
			Get
				If _Desc_cger_J Is Nothing Then
					_Desc_cger_J = TearOff.Desc_cger
				End If
				Return _Desc_cger_J
			End Get
		End Property

		Public ReadOnly Property Anexos_cger() As JoinCondition
			Get
				If _Anexos_cger_J Is Nothing Then
					_Anexos_cger_J = TearOff.Anexos_cger
				End If
				Return _Anexos_cger_J
			End Get
		End Property

		Public ReadOnly Property CodCategPai_cger() As JoinCondition
			Get
				If _CodCategPai_cger_J Is Nothing Then
					_CodCategPai_cger_J = TearOff.CodCategPai_cger
				End If
				Return _CodCategPai_cger_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_cger() As JoinCondition
			Get
				If _UsrCad_cger_J Is Nothing Then
					_UsrCad_cger_J = TearOff.UsrCad_cger
				End If
				Return _UsrCad_cger_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cger() As JoinCondition
			Get
				If _DataCad_cger_J Is Nothing Then
					_DataCad_cger_J = TearOff.DataCad_cger
				End If
				Return _DataCad_cger_J
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As JoinCondition
			Get
				If _AtInat_cger_J Is Nothing Then
					_AtInat_cger_J = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_J
			End Get
		End Property

		Public ReadOnly Property NumVcwf_cger() As JoinCondition
			Get
				If _NumVcwf_cger_J Is Nothing Then
					_NumVcwf_cger_J = TearOff.NumVcwf_cger
				End If
				Return _NumVcwf_cger_J
			End Get
		End Property

		''' <summary>
		''' Cached conditions, one per column, cleared by ClearJoinConditions.
		''' </summary>
		Private _Codigo_cger_J As JoinCondition = Nothing
		Private _Desc_cger_J As JoinCondition = Nothing
		Private _Anexos_cger_J As JoinCondition = Nothing
		Private _CodCategPai_cger_J As JoinCondition = Nothing
		Private _UsrCad_cger_J As JoinCondition = Nothing
		Private _DataCad_cger_J As JoinCondition = Nothing
		Private _AtInat_cger_J As JoinCondition = Nothing
		Private _NumVcwf_cger_J As JoinCondition = Nothing


		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class

	''' <summary>
	''' Join list that the Joins property hands to the Query. Indexing by alias returns a new
	''' JoinClause around the stored JoinParameter each time, or Nothing when no join has that
	''' alias. Callers must check for Nothing before reading columns.
	''' </summary>
	<ComVisible(False)> _ 
	Public Class JoinsProxy 
		Inherits DynamicQuery.ListJoinsParameter

		Public Sub New()
		End Sub

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
	''' Created and registered with the Query on the first read of Joins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

#End Region	

	''' <summary>
	''' SetJoins runs only once, when the proxy is created; later reads return the same list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Query.SetJoins(_joins)
			End If
	
			Return _joins
		End Get
	End Property

	
	#Region "Where Clause"
	''' <summary>
	''' Check used by AddNew, Insert and Alter before writing. It only forwards to the null check,
	''' and any exception passes through unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objCategoriasDeNConfInfo As CategoriasDeNConfInfo)
	
		Try
			ValidaDadosNotNull(objCategoriasDeNConfInfo)
		Catch e As Exception
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' Both Delete overloads call this before deleting. Its body is empty, so it accepts every key,
	''' including Nothing.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Codigo_cger As String)
		
	End Sub
	
	''' <summary>
	''' Collects the name of each required field that is Nothing into a comma-terminated list, then
	''' throws once with the whole list. With both fields missing the list is
	''' "Codigo_cger,Desc_cger,"; with only Desc_cger missing it is "Desc_cger,". An empty string
	''' passes, since only Nothing is checked. A Nothing Info fails on the first property access.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCategoriasDeNConfInfo As CategoriasDeNConfInfo)
		Dim campos As String = ""
	
		Try
						
			'Valida Campos Nulos	
		If objCategoriasDeNConfInfo.Codigo_cger Is Nothing Then campos &= "Codigo_cger," 
		If objCategoriasDeNConfInfo.Desc_cger Is Nothing Then campos &= "Desc_cger," 
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
			
			
		Catch e As Exception
			Throw
		End Try		
	End Sub
	
	#End Region
	
	#Region "AddNew"
	''' <summary>
	''' Writes an Info into the loaded rows. When rows exist, it first searches for the key. If the
	''' search leaves the view at EOF, a new row is added; otherwise the values overwrite the row
	''' the search landed on, so adding an existing key updates that row instead of duplicating it.
	''' An empty row set skips the search and adds directly.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCategoriasDeNConfInfo As CategoriasDeNConfInfo)
	
		Try
			'Valida Dados
			ValidaDados(objCategoriasDeNConfInfo)
		
			If Not Me.RowCount = 0 Then
				Me.FindByPrimaryKey(objCategoriasDeNConfInfo)
				If Me.DefaultView.EOF      Then
						MyBase.AddNew()
				End If
			Else
					MyBase.AddNew()
			End If

			' Codigo_cger and Desc_cger are copied without a null check because validation already
			' required them. Each other column is either copied or set to null according to the
			' Info's null flag, so a null in the Info also clears an old value in an overwritten
			' row.
			Me.Codigo_cger = objCategoriasDeNConfInfo.Codigo_cger
			Me.Desc_cger = objCategoriasDeNConfInfo.Desc_cger
					If objCategoriasDeNConfInfo.IsColumnNull(objCategoriasDeNConfInfo.ColumnNames.Anexos_cger) Then 
					 	Me.SetColumnNull(objCategoriasDeNConfInfo.ColumnNames.Anexos_cger) 
					Else 
					 	Me.Anexos_cger = objCategoriasDeNConfInfo.Anexos_cger 
					End If
			
					If objCategoriasDeNConfInfo.IsColumnNull(objCategoriasDeNConfInfo.ColumnNames.CodCategPai_cger) Then 
					 	Me.SetColumnNull(objCategoriasDeNConfInfo.ColumnNames.CodCategPai_cger) 
					Else 
					 	Me.CodCategPai_cger = objCategoriasDeNConfInfo.CodCategPai_cger 
					End If
			
					If objCategoriasDeNConfInfo.IsColumnNull(objCategoriasDeNConfInfo.ColumnNames.UsrCad_cger) Then 
					 	Me.SetColumnNull(objCategoriasDeNConfInfo.ColumnNames.UsrCad_cger) 
					Else 
					 	Me.UsrCad_cger = objCategoriasDeNConfInfo.UsrCad_cger 
					End If
			
					If objCategoriasDeNConfInfo.IsColumnNull(objCategoriasDeNConfInfo.ColumnNames.DataCad_cger) Then 
					 	Me.SetColumnNull(objCategoriasDeNConfInfo.ColumnNames.DataCad_cger) 
					Else 
					 	Me.DataCad_cger = objCategoriasDeNConfInfo.DataCad_cger 
					End If
			
					If objCategoriasDeNConfInfo.IsColumnNull(objCategoriasDeNConfInfo.ColumnNames.AtInat_cger) Then 
					 	Me.SetColumnNull(objCategoriasDeNConfInfo.ColumnNames.AtInat_cger) 
					Else 
					 	Me.AtInat_cger = objCategoriasDeNConfInfo.AtInat_cger 
					End If
			
					If objCategoriasDeNConfInfo.IsColumnNull(objCategoriasDeNConfInfo.ColumnNames.NumVcwf_cger) Then 
					 	Me.SetColumnNull(objCategoriasDeNConfInfo.ColumnNames.NumVcwf_cger) 
					Else 
					 	Me.NumVcwf_cger = objCategoriasDeNConfInfo.NumVcwf_cger 
					End If
					
		Catch e As Exception
			Throw
		End Try
	
	End Sub
	#End Region
	
	#Region "Insert"
	''' <summary>
	''' Validation runs first, so an Info missing either required field throws before the base
	''' Insert is reached.
	''' </summary>
	Public Sub Insert(ByVal objCategoriasDeNConfInfo As CategoriasDeNConfInfo)
	
		Try
			'Valida Dados
			ValidaDados(objCategoriasDeNConfInfo)
			
			MyBase.Insert(objCategoriasDeNConfInfo)
		
		Catch e As Exception
			Throw
		End Try
	
	End Sub
	#End Region
	
	#Region "Alter"
	''' <summary>
	''' Runs the same validation as Insert before the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objCategoriasDeNConfInfo As CategoriasDeNConfInfo)
	
		Try
			'Valida Dados
			ValidaDados(objCategoriasDeNConfInfo)
			
			MyBase.Alter(objCategoriasDeNConfInfo)
		
		Catch e As Exception
			Throw
		End Try
	
	End Sub
	#End Region
	
	#Region "Delete"
	''' <summary>
	''' Wraps the key in an otherwise empty Info and hands it to the Info overload, so both paths
	''' share the same in-memory cleanup.
	''' </summary>
	Public Sub Delete(ByVal Codigo_cger As System.String)
	
		Try
		
			'Valida Dados
			ValidaDELETE(Codigo_cger)
			
			' Only the key is set and ValidaDados is not run, so Desc_cger and the other fields
			' keep their defaults.
			Dim objCategoriasDeNConfInfo As New CategoriasDeNConfInfo
			
			objCategoriasDeNConfInfo.Codigo_cger = Codigo_cger
			
			Delete(objCategoriasDeNConfInfo)
		
		Catch e As Exception
			Throw
		End Try
	
	End Sub
	
	''' <summary>
	''' After the base Delete, also removes the row with the same key from the loaded view and
	''' accepts that removal for the current row only. The search uses a fresh Info holding only the
	''' key. The view's position and filter are saved before the search and restored after it, so
	''' the caller's cursor is not left on the search result.
	''' </summary>
	Public Sub Delete(ByVal objCategoriasDeNConfInfo As CategoriasDeNConfInfo)
	
		Dim objCategoriasDeNConf As New CategoriasDeNConf
		
		Try
		
			'Valida Dados
			ValidaDELETE(objCategoriasDeNConfInfo.Codigo_cger)
			
			MyBase.Delete(objCategoriasDeNConfInfo)
		
			'Se a tabela ficou vazia após excluir o registro então sai do método, senão
			'o método find, abaixo, lança uma exceção
			If Not Me.RowCount = 0 Then
			
				Me.ArmazenarPosicaoEFiltro()
			
				Dim objChaveInfo As New CategoriasDeNConfInfo
				
				objChaveInfo.Codigo_cger = objCategoriasDeNConfInfo.Codigo_cger
			
				Me.FindByPrimaryKey(objChaveInfo)
				
				' EOF after the search means no loaded row had the key, so nothing is removed from
				' the view.
				If Not Me.DefaultView.EOF Then					
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)					
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
							
				Me.RestaurarPosicaoFiltro()
			
			End If
		
		Catch e As Exception
			Throw
		End Try
	
	End Sub
	#End Region
	
	#Region "GetEntity/Info   -- retorna uma entidade/Info (transferencia de dados)"
	''' <summary>
	''' Codigo_cger and Desc_cger are copied without a null check. The other columns are copied only
	''' when not null and otherwise keep the Info's defaults.
	''' </summary>
	Public Function GetInfoData() As CategoriasDeNConfInfo
	
		Dim objCategoriasDeNConfInfo As CategoriasDeNConfInfo = New CategoriasDeNConfInfo
			
		' This test fails when the view is at BOF or EOF, which means no current row. Only a positioned
		' row fills the Info; otherwise an Info with every field at its default is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
		
			objCategoriasDeNConfInfo.Codigo_cger = Me.Codigo_cger
			
			objCategoriasDeNConfInfo.Desc_cger = Me.Desc_cger
	
			If Not Me.IsColumnNull(ColumnNames.Anexos_cger) Then
				objCategoriasDeNConfInfo.Anexos_cger = Me.Anexos_cger
			End If
			If Not Me.IsColumnNull(ColumnNames.CodCategPai_cger) Then
				objCategoriasDeNConfInfo.CodCategPai_cger = Me.CodCategPai_cger
			End If
			If Not Me.IsColumnNull(ColumnNames.UsrCad_cger) Then
				objCategoriasDeNConfInfo.UsrCad_cger = Me.UsrCad_cger
			End If
			If Not Me.IsColumnNull(ColumnNames.DataCad_cger) Then
				objCategoriasDeNConfInfo.DataCad_cger = Me.DataCad_cger
			End If
			If Not Me.IsColumnNull(ColumnNames.AtInat_cger) Then
				objCategoriasDeNConfInfo.AtInat_cger = Me.AtInat_cger
			End If
			If Not Me.IsColumnNull(ColumnNames.NumVcwf_cger) Then
				objCategoriasDeNConfInfo.NumVcwf_cger = Me.NumVcwf_cger
			End If
					
		End If
		
		Return objCategoriasDeNConfInfo
				
	End Function
	#End Region
	
#End Region	

#Region "Parameters"
	''' <summary>
	''' Creates the ADO parameter for each column. Nothing is stored: each read calls
	''' CriaADODBAParameter again, so each command or dictionary that reads a property gets the
	''' result of its own call. Names are the column name with an @ prefix, which GetInsertCommand
	''' and AddJoinCondition strip to recover the column.
	''' </summary>
	<ComVisible(False)> _
    Public Class Parameters
		
		Public Shared ReadOnly Property Codigo_cger As Parameter
			Get
				' VarChar with size 30; CodCategPai_cger uses the same type and size.
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cger", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property Desc_cger As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_cger", SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_cger As Parameter
			Get
				' Fixed-size types (TinyInt here, and DateTime and Int below) pass 0 as the size.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cger", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodCategPai_cger As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCategPai_cger", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_cger As Parameter
			Get
				' The shortest text column, VarChar with size 8.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cger", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_cger As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cger", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_cger As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cger", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVcwf_cger As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVcwf_cger", SqlDbType.Int, 0)
			End Get
		End Property
			

    End Class
#End Region	

#Region "ColumnNames"
''' <summary>
''' Compile-time column names used by the where, aggregate and join builders and by the null checks.
''' Each value must match both the table column and the parameter name without @.
''' </summary>
<ComVisible(False)> _
    Public class ColumnNames
		
		Public Const Codigo_cger As String = "Codigo_cger"
		Public Const Desc_cger As String = "Desc_cger"
		Public Const Anexos_cger As String = "Anexos_cger"
		Public Const CodCategPai_cger As String = "CodCategPai_cger"
		Public Const UsrCad_cger As String = "UsrCad_cger"
		Public Const DataCad_cger As String = "DataCad_cger"
		Public Const AtInat_cger As String = "AtInat_cger"
		Public Const NumVcwf_cger As String = "NumVcwf_cger"

    End Class
#End Region	

#Region "ColumnNames COM"
	''' <summary>
	''' ColumnNames is marked ComVisible(False), so this class exposes the same eight names to COM.
	''' Each property returns a literal that must stay in step with the constants.
	''' </summary>
	<ComClass()> _
	Public Class CategoriasDeNConfColumnNames

		Public ReadOnly Property Codigo_cger As String
			Get
				Return "Codigo_cger"
			End Get
		End Property

		Public ReadOnly Property Desc_cger As String
			Get
				Return "Desc_cger"
			End Get
		End Property

		Public ReadOnly Property Anexos_cger As String
			Get
				Return "Anexos_cger"
			End Get
		End Property

		Public ReadOnly Property CodCategPai_cger As String
			Get
				Return "CodCategPai_cger"
			End Get
		End Property

		Public ReadOnly Property UsrCad_cger As String
			Get
				Return "UsrCad_cger"
			End Get
		End Property

		Public ReadOnly Property DataCad_cger As String
			Get
				Return "DataCad_cger"
			End Get
		End Property

		Public ReadOnly Property AtInat_cger As String
			Get
				Return "AtInat_cger"
			End Get
		End Property

		Public ReadOnly Property NumVcwf_cger As String
			Get
				Return "NumVcwf_cger"
			End Get
		End Property

	End Class

	''' <summary>
	''' In an instance method, the Static local is kept per entity instance. The first call creates
	''' the names object, and later calls on the same entity return it.
	''' </summary>
	Public Function ColumnNamesCOM() As CategoriasDeNConfColumnNames
		Static colNames As CategoriasDeNConfColumnNames
		If colNames Is Nothing Then
			colNames = New CategoriasDeNConfColumnNames
		End If
		Return colNames
	End Function
#End Region

#Region "System.String"
		
		''' <summary>
		''' String views of the columns. A null column reads as String.Empty. Writing String.Empty,
		''' or Nothing, which VB string equality treats as equal to it, sets the column to null. Any
		''' other text goes through SetStringAsString and then the typed Codigo_cger setter.
		''' </summary>
		Public Overridable Property s_Codigo_cger As String
			Get
				If Me.IsColumnNull(ColumnNames.Codigo_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(Me.Fields.Codigo_cger)
				End If
			End Get
			Set(Value As System.String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Codigo_cger)
				Else
					Me.Codigo_cger = MyBase.SetStringAsString(Value)
				End If
			End Set
        End Property

		Public Overridable Property s_Desc_cger As String
			Get
				If Me.IsColumnNull(ColumnNames.Desc_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(Me.Fields.Desc_cger)
				End If
			End Get
			Set(Value As System.String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Desc_cger)
				Else
					Me.Desc_cger = MyBase.SetStringAsString(Value)
				End If
			End Set
        End Property

		''' <summary>
		''' Byte column: reads go through GetByteAsString, and written text goes through
		''' SetByteAsString with the result assigned to the Byte property.
		''' </summary>
		Public Overridable Property s_Anexos_cger As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(Me.Fields.Anexos_cger)
				End If
			End Get
			Set(Value As System.String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Anexos_cger)
				Else
					Me.Anexos_cger = MyBase.SetByteAsString(Value)
				End If
			End Set
        End Property

		Public Overridable Property s_CodCategPai_cger As String
			Get
				If Me.IsColumnNull(ColumnNames.CodCategPai_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(Me.Fields.CodCategPai_cger)
				End If
			End Get
			Set(Value As System.String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.CodCategPai_cger)
				Else
					Me.CodCategPai_cger = MyBase.SetStringAsString(Value)
				End If
			End Set
        End Property

		Public Overridable Property s_UsrCad_cger As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(Me.Fields.UsrCad_cger)
				End If
			End Get
			Set(Value As System.String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrCad_cger)
				Else
					Me.UsrCad_cger = MyBase.SetStringAsString(Value)
				End If
			End Set
        End Property

		''' <summary>
		''' Date column: written text is passed to SetDateTimeAsString, and its result is stored
		''' through the DateTime property.
		''' </summary>
		Public Overridable Property s_DataCad_cger As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(Me.Fields.DataCad_cger)
				End If
			End Get
			Set(Value As System.String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataCad_cger)
				Else
					Me.DataCad_cger = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
        End Property

		Public Overridable Property s_AtInat_cger As String
			Get
				If Me.IsColumnNull(ColumnNames.AtInat_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(Me.Fields.AtInat_cger)
				End If
			End Get
			Set(Value As System.String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.AtInat_cger)
				Else
					Me.AtInat_cger = MyBase.SetByteAsString(Value)
				End If
			End Set
        End Property

		''' <summary>
		''' Assigning "42" passes the text to SetIntegerAsString and stores the result through
		''' NumVcwf_cger. Assigning "" sets the column to null, and a later read returns "".
		''' </summary>
		Public Overridable Property s_NumVcwf_cger As String
			Get
				If Me.IsColumnNull(ColumnNames.NumVcwf_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(Me.Fields.NumVcwf_cger)
				End If
			End Get
			Set(Value As System.String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumVcwf_cger)
				Else
					Me.NumVcwf_cger = MyBase.SetIntegerAsString(Value)
				End If
			End Set
        End Property

#End Region

	''' <summary>
	''' Typed accessors for the current row. Each passes its MyFields slot and the literal column
	''' name to GetField, then hands that result to the base getter or setter for the column's type.
	''' The literal must match the column name.
	''' </summary>
	Public Overridable Property Codigo_cger As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.Fields.Codigo_cger, "Codigo_cger"))
			End Get
			Set(value As System.String)
				MyBase.SetString(MyBase.GetField(Me.Fields.Codigo_cger, "Codigo_cger"), value)
			End Set
        End Property

		Public Overridable Property Desc_cger As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.Fields.Desc_cger, "Desc_cger"))
			End Get
			Set(value As System.String)
				MyBase.SetString(MyBase.GetField(Me.Fields.Desc_cger, "Desc_cger"), value)
			End Set
        End Property

		Public Overridable Property Anexos_cger As System.Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.Fields.Anexos_cger, "Anexos_cger"))
			End Get
			Set(value As System.Byte)
				MyBase.SetByte(MyBase.GetField(Me.Fields.Anexos_cger, "Anexos_cger"), value)
			End Set
        End Property

		Public Overridable Property CodCategPai_cger As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.Fields.CodCategPai_cger, "CodCategPai_cger"))
			End Get
			Set(value As System.String)
				MyBase.SetString(MyBase.GetField(Me.Fields.CodCategPai_cger, "CodCategPai_cger"), value)
			End Set
        End Property

		Public Overridable Property UsrCad_cger As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.Fields.UsrCad_cger, "UsrCad_cger"))
			End Get
			Set(value As System.String)
				MyBase.SetString(MyBase.GetField(Me.Fields.UsrCad_cger, "UsrCad_cger"), value)
			End Set
        End Property

		''' <summary>
		''' GetInfoData and AddNew both check IsColumnNull before touching this property.
		''' </summary>
		Public Overridable Property DataCad_cger As System.DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.Fields.DataCad_cger, "DataCad_cger"))
			End Get
			Set(value As System.DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.Fields.DataCad_cger, "DataCad_cger"), value)
			End Set
        End Property

		Public Overridable Property AtInat_cger As System.Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.Fields.AtInat_cger, "AtInat_cger"))
			End Get
			Set(value As System.Byte)
				MyBase.SetByte(MyBase.GetField(Me.Fields.AtInat_cger, "AtInat_cger"), value)
			End Set
        End Property

		Public Overridable Property NumVcwf_cger As System.Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.Fields.NumVcwf_cger, "NumVcwf_cger"))
			End Get
			Set(value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(Me.Fields.NumVcwf_cger, "NumVcwf_cger"), value)
			End Set
        End Property


#Region "MyFields: Mapeamento para o DataView.Table.Fields do BindingSource"
    ''' <summary>
    ''' One Field slot per column; the typed properties pass each slot, together with the column
    ''' name, to GetField. Each slot starts as Nothing.
    ''' </summary>
    Private class MyFields
		
		Public Property Codigo_cger As Field
				
		Public Property Desc_cger As Field
				
		Public Property Anexos_cger As Field
				
		Public Property CodCategPai_cger As Field
				
		Public Property UsrCad_cger As Field
				
		Public Property DataCad_cger As Field
				
		Public Property AtInat_cger As Field
				
		Public Property NumVcwf_cger As Field
		
	End Class
	
#End Region
		
#Region "Internal MyFields do BindingSource"
	''' <summary>
	''' One MyFields per entity instance. Because VB names are case-insensitive, the typed
	''' properties reach it through Me.Fields.
	''' </summary>
	Dim fields As New MyFields
#End Region
	
End Class
