' Maps one database table onto an ADO-backed entity whose typed and string properties read and
' write the current row, while the Parameters and ColumnNames classes give each of the seven
' columns one parameter factory and one name. The Where, Aggregate and Joins helpers register
' conditions on the base Query object, which a later load uses. Loads go through LoadFromSql, and
' the INSERT, UPDATE and DELETE commands are built from the same parameter list. The Info-object
' methods validate input and then edit the loaded rows or call the base Insert, Alter and Delete,
' keyed by four columns.
Option Strict On

Imports System.Collections.Specialized
Imports System.Text

''' <summary>
''' Base class for the table entity; it inherits row navigation, field access and SQL execution from
''' SqlClientEntity and adds the column-specific pieces.
''' </summary>
Public MustInherit Class _ApuracaoPisCofinsEmpObra
    Inherits UAU.DAL.SqlClientEntity

	Public Sub New()
		' QuerySource is the table name that every load, command text and where or aggregate
		' registration in this class reads, so changing it here redirects all of them at once.
		Me.QuerySource = "ApuracaoPisCofinsEmpObra"
	End Sub

	Public Overrides Sub AddNew()
		' Adds an empty row through the base class; the Info overload further down is the one that
		' validates the input and fills the columns.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' No parameters are needed because the statement has no WHERE; LoadFromSql receives
		' Nothing for the parameter list.
		Dim params As ListDictionary = Nothing
		' Loads every row of the table with no filter, so the row count is whatever the table
		' holds.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the single row matching all four key values, returning the LoadFromSql result.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal DataApc_apceo As Date, ByVal EmpresaApc_apceo As Short, ByVal EmpresaFilha_apceo As Short, ByVal Obra_apceo As String) As Boolean
		Dim params As New ListDictionary
		Dim strWhere As String = ""
		' The four key values go into the parameter list with EmpresaApc_apceo first and
		' DataApc_apceo second, which is the order the declaration prefix is built from.
		params.Add(Parameters.EmpresaApc_apceo, EmpresaApc_apceo)
		params.Add(Parameters.DataApc_apceo, DataApc_apceo)
		params.Add(Parameters.EmpresaFilha_apceo, EmpresaFilha_apceo)
		params.Add(Parameters.Obra_apceo, Obra_apceo)
		' The helper turns the parameter list into a declaration text that is placed before the
		' SELECT, so the statement carries its own parameter declarations.
		Dim strSQL As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(params)
		' strWhere is still empty at this point, so this line ends the text with "WHERE " and the
		' condition is appended only in the return statement below.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' The base class supplies the primary-key condition, built from the fields returned by
		' GetPrimaryKeyFields.
		strWhere = MyBase.GetWherePrimaryKey()
		' Final text is the declarations, then the SELECT ending in WHERE, then the key condition,
		' executed as plain text with the same parameters.
		Return MyBase.LoadFromSql(strSQL & strWhere, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the entity's Query object, one per column; the cached properties
	''' of this class register each column at most once until WhereClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' Keeps the owning entity so each filter can be added to that entity's Query under its
		''' QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and then reused, so all cached properties share one tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property EmpresaApc_apceo() As UAU.DAL.WhereParameter
				Get
					' The parameter comes from the Parameters factory, so its name and type match
					' the column definition used by the write commands.
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.EmpresaApc_apceo, Parameters.EmpresaApc_apceo, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataApc_apceo() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.DataApc_apceo, Parameters.DataApc_apceo, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaFilha_apceo() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.EmpresaFilha_apceo, Parameters.EmpresaFilha_apceo, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_apceo() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.Obra_apceo, Parameters.Obra_apceo, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcReceita_apceo() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.PorcReceita_apceo, Parameters.PorcReceita_apceo, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValPIS_apceo() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.ValPIS_apceo, Parameters.ValPIS_apceo, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCOFINS_apceo() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.ValCOFINS_apceo, Parameters.ValCOFINS_apceo, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference to the owning clause, used to reach the entity's Query and
			''' QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Cached wrapper: the first read registers the condition through the tear-off, and later
		''' reads return that same parameter so its value can be set without adding a second
		''' condition.
		''' </summary>
		Public ReadOnly Property EmpresaApc_apceo() As UAU.DAL.WhereParameter 
			Get
				If _EmpresaApc_apceo_W Is Nothing Then
					_EmpresaApc_apceo_W = TearOff.EmpresaApc_apceo
				End If
				Return _EmpresaApc_apceo_W
			End Get
		End Property

		Public ReadOnly Property DataApc_apceo() As UAU.DAL.WhereParameter 
			Get
				If _DataApc_apceo_W Is Nothing Then
					_DataApc_apceo_W = TearOff.DataApc_apceo
				End If
				Return _DataApc_apceo_W
			End Get
		End Property

		Public ReadOnly Property EmpresaFilha_apceo() As UAU.DAL.WhereParameter 
			Get
				If _EmpresaFilha_apceo_W Is Nothing Then
					_EmpresaFilha_apceo_W = TearOff.EmpresaFilha_apceo
				End If
				Return _EmpresaFilha_apceo_W
			End Get
		End Property

		Public ReadOnly Property Obra_apceo() As UAU.DAL.WhereParameter 
			Get
				If _Obra_apceo_W Is Nothing Then
					_Obra_apceo_W = TearOff.Obra_apceo
				End If
				Return _Obra_apceo_W
			End Get
		End Property

		Public ReadOnly Property PorcReceita_apceo() As UAU.DAL.WhereParameter 
			Get
				If _PorcReceita_apceo_W Is Nothing Then
					_PorcReceita_apceo_W = TearOff.PorcReceita_apceo
				End If
				Return _PorcReceita_apceo_W
			End Get
		End Property

		Public ReadOnly Property ValPIS_apceo() As UAU.DAL.WhereParameter 
			Get
				If _ValPIS_apceo_W Is Nothing Then
					_ValPIS_apceo_W = TearOff.ValPIS_apceo
				End If
				Return _ValPIS_apceo_W
			End Get
		End Property

		Public ReadOnly Property ValCOFINS_apceo() As UAU.DAL.WhereParameter 
			Get
				If _ValCOFINS_apceo_W Is Nothing Then
					_ValCOFINS_apceo_W = TearOff.ValCOFINS_apceo
				End If
				Return _ValCOFINS_apceo_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column; a slot that is Nothing means the column has no condition
		''' registered through the cached properties since the last reset.
		''' </summary>
		Private _EmpresaApc_apceo_W As UAU.DAL.WhereParameter = Nothing
		Private _DataApc_apceo_W As UAU.DAL.WhereParameter = Nothing
		Private _EmpresaFilha_apceo_W As UAU.DAL.WhereParameter = Nothing
		Private _Obra_apceo_W As UAU.DAL.WhereParameter = Nothing
		Private _PorcReceita_apceo_W As UAU.DAL.WhereParameter = Nothing
		Private _ValPIS_apceo_W As UAU.DAL.WhereParameter = Nothing
		Private _ValCOFINS_apceo_W As UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clears every cache slot and then flushes the Query's where parameters, so the next
		''' cached read registers a new condition; clearing only the slots would leave the old
		''' conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_EmpresaApc_apceo_W = Nothing
		_DataApc_apceo_W = Nothing
		_EmpresaFilha_apceo_W = Nothing
		_Obra_apceo_W = Nothing
		_PorcReceita_apceo_W = Nothing
		_ValPIS_apceo_W = Nothing
		_ValCOFINS_apceo_W = Nothing
			' This flush covers every where parameter on the Query, including those added through
			' the tear-off directly.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the conditions.
		''' </summary>
		Private _entity As UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Lazily creates one WhereClause bound to this entity; the same instance is returned
	''' afterwards, so its cached parameters persist across calls.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Holds the WhereClause instance; Nothing until Where is first read.
	''' </summary>
	Dim _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same structure as WhereClause, but each column registers an AggregateParameter on the Query
	''' instead of a filter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		''' <summary>
		''' Keeps the owning entity so aggregates are added to its Query.
		''' </summary>
		Public Sub New(ByVal entity As UAU.DAL.BusinessEntity)
		Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and reused by all cached aggregate properties.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property EmpresaApc_apceo() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.EmpresaApc_apceo, Parameters.EmpresaApc_apceo)
				' Unlike where parameters, aggregates are added without the QuerySource argument.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataApc_apceo() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.DataApc_apceo, Parameters.DataApc_apceo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaFilha_apceo() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.EmpresaFilha_apceo, Parameters.EmpresaFilha_apceo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_apceo() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.Obra_apceo, Parameters.Obra_apceo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcReceita_apceo() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.PorcReceita_apceo, Parameters.PorcReceita_apceo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPIS_apceo() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.ValPIS_apceo, Parameters.ValPIS_apceo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCOFINS_apceo() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.ValCOFINS_apceo, Parameters.ValCOFINS_apceo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Back reference used to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' The first read registers the aggregate through the tear-off; later reads return the
		''' cached object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property EmpresaApc_apceo() As UAU.DAL.AggregateParameter 
			Get
				If _EmpresaApc_apceo_W Is Nothing Then
					_EmpresaApc_apceo_W = TearOff.EmpresaApc_apceo
				End If
				Return _EmpresaApc_apceo_W
			End Get
		End Property

		Public ReadOnly Property DataApc_apceo() As UAU.DAL.AggregateParameter 
			Get
				If _DataApc_apceo_W Is Nothing Then
					_DataApc_apceo_W = TearOff.DataApc_apceo
				End If
				Return _DataApc_apceo_W
			End Get
		End Property

		Public ReadOnly Property EmpresaFilha_apceo() As UAU.DAL.AggregateParameter 
			Get
				If _EmpresaFilha_apceo_W Is Nothing Then
					_EmpresaFilha_apceo_W = TearOff.EmpresaFilha_apceo
				End If
				Return _EmpresaFilha_apceo_W
			End Get
		End Property

		Public ReadOnly Property Obra_apceo() As UAU.DAL.AggregateParameter 
			Get
				If _Obra_apceo_W Is Nothing Then
					_Obra_apceo_W = TearOff.Obra_apceo
				End If
				Return _Obra_apceo_W
			End Get
		End Property

		Public ReadOnly Property PorcReceita_apceo() As UAU.DAL.AggregateParameter 
			Get
				If _PorcReceita_apceo_W Is Nothing Then
					_PorcReceita_apceo_W = TearOff.PorcReceita_apceo
				End If
				Return _PorcReceita_apceo_W
			End Get
		End Property

		Public ReadOnly Property ValPIS_apceo() As UAU.DAL.AggregateParameter 
			Get
				If _ValPIS_apceo_W Is Nothing Then
					_ValPIS_apceo_W = TearOff.ValPIS_apceo
				End If
				Return _ValPIS_apceo_W
			End Get
		End Property

		Public ReadOnly Property ValCOFINS_apceo() As UAU.DAL.AggregateParameter 
			Get
				If _ValCOFINS_apceo_W Is Nothing Then
					_ValCOFINS_apceo_W = TearOff.ValCOFINS_apceo
				End If
				Return _ValCOFINS_apceo_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column; Nothing means no aggregate registered through the cached
		''' property since the last reset.
		''' </summary>
		Private _EmpresaApc_apceo_W As UAU.DAL.AggregateParameter = Nothing
		Private _DataApc_apceo_W As UAU.DAL.AggregateParameter = Nothing
		Private _EmpresaFilha_apceo_W As UAU.DAL.AggregateParameter = Nothing
		Private _Obra_apceo_W As UAU.DAL.AggregateParameter = Nothing
		Private _PorcReceita_apceo_W As UAU.DAL.AggregateParameter = Nothing
		Private _ValPIS_apceo_W As UAU.DAL.AggregateParameter = Nothing
		Private _ValCOFINS_apceo_W As UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Clears the slots and then flushes the Query's aggregate parameters, keeping the caches
		''' and the query in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_EmpresaApc_apceo_W = Nothing
		_DataApc_apceo_W = Nothing
		_EmpresaFilha_apceo_W = Nothing
		_Obra_apceo_W = Nothing
		_PorcReceita_apceo_W = Nothing
		_ValPIS_apceo_W = Nothing
		_ValCOFINS_apceo_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the aggregates.
		''' </summary>
		Private _entity As UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Lazily creates one AggregateClause bound to this entity and returns that same instance
	''' afterwards.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Holds the AggregateClause instance; Nothing until Aggregate is first read.
	''' </summary>
	Dim _aggregateClause as AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a positional INSERT covering all seven columns, in the order CreateParameters appends
	''' them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.Command
	Dim strBuilder As StringBuilder, aux As StringBuilder
	Dim param As UAUADODB.Parameter
	strBuilder = New StringBuilder
	aux = new StringBuilder
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	' Parameters must be appended before the loop, because the column list and placeholders are
	' derived from them.
	CreateParameters(cmd)
	For Each param in cmd.Parameters
		strBuilder.Append("[")
		' Column names come from the parameter names with "@" removed, so "@Obra_apceo" becomes
		' "[Obra_apceo]".
		strBuilder.Append(param.Name.Replace("@", ""))
		strBuilder.Append("],")
		' One "?" placeholder per parameter, matched by position to the parameters in the command.
		aux.Append("?,")
	Next
	' ToString(0, Length - 1) drops the trailing comma; with seven parameters this yields seven
	' bracketed names and "?,?,?,?,?,?,?". The trim needs at least one parameter, which
	' CreateParameters always provides.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strBuilder.ToString(0, strBuilder.Length - 1), aux.ToString(0, aux.Length - 1))
	Return cmd
	End Function

	''' <summary>
	''' The UPDATE text comes from the base GetSQLUpdate, given all seven parameters in
	''' CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command
		cmd = new UAUADODB.Command
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	CreateParameters(cmd)
	cmd.CommandText = GetSQLUpdate(cmd.Parameters)
	Return cmd
	End Function

	''' <summary>
	''' DELETE by key: only the four key parameters are appended, and the WHERE text comes from
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strBuilder As New StringBuilder
	Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.Command
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.EmpresaApc_apceo)
		cmd.Parameters.Append(Parameters.DataApc_apceo)
		cmd.Parameters.Append(Parameters.EmpresaFilha_apceo)
		cmd.Parameters.Append(Parameters.Obra_apceo)
	' The declaration prefix is built from the command's parameters, so it must run after the four
	' Append calls.
	cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	' Appends the DELETE to the declaration text instead of replacing it.
	cmd.CommandText =  cmd.CommandText & "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey() 
	Return cmd
	End Function	

	''' <summary>
	''' Appends the seven column parameters in a fixed order; the INSERT column list, its
	''' placeholders and the UPDATE text all depend on this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
					cmd.Parameters.Append(Parameters.EmpresaApc_apceo)
			cmd.Parameters.Append(Parameters.DataApc_apceo)
			cmd.Parameters.Append(Parameters.EmpresaFilha_apceo)
			cmd.Parameters.Append(Parameters.Obra_apceo)
			cmd.Parameters.Append(Parameters.PorcReceita_apceo)
			cmd.Parameters.Append(Parameters.ValPIS_apceo)
			cmd.Parameters.Append(Parameters.ValCOFINS_apceo)
	End Sub

    ''' <summary>
    ''' Key column names read by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Dim strPK(3) gives four slots, indices 0 to 3, one per key column.
        Dim strPK(3) As String
        strPK(0) = "DataApc_apceo"
		strPK(1) = "EmpresaApc_apceo"
		strPK(2) = "EmpresaFilha_apceo"
		strPK(3) = "Obra_apceo"
        Return strPK
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so each call costs up to RowCount moves.
    ''' Index 2 means rewind, then two MoveNext calls, which lands on the third row. Index 0 or a
    ''' negative value leaves the cursor on the first row. Index at or above RowCount steps
    ''' RowCount - 1 times, to the last zero-based index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim idx As Integer
        ' Includes RowCount = 0: Index 0 or more reaches this branch, and the loop 0 To -2 runs no
        ' times, so only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' 0 To RowCount - 2 makes RowCount - 1 moves; with five rows that is four moves,
            ' ending on index 4.
            For idx = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' 0 To Index - 1 makes exactly Index moves, so Index 3 ends on the fourth row.
                For idx = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

	''' <summary>
	''' Lazily creates one JoinsProxy and hands it to the Query once; later reads return the same
	''' proxy, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public Overloads ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Holds the join list; Nothing until Joins is first read.
	''' </summary>
	Private _joins as JoinsProxy = Nothing

	''' <summary>
	''' Runs the not-null checks; the catch rethrows the exception unchanged, so callers see the
	''' original exception.
	''' </summary>
	Private Sub ValidaDados(ByVal objApuracaoPisCofinsEmpObraInfo As ApuracaoPisCofinsEmpObraInfo)
        Try
            ValidaDadosNotNull(objApuracaoPisCofinsEmpObraInfo)
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal DataApc_apceo As Date, ByVal EmpresaApc_apceo As Short, ByVal EmpresaFilha_apceo As Short, ByVal Obra_apceo As String)
        
    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are unset and throws one
    ''' ExceptionValoresInvalidos listing them all, instead of stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objApuracaoPisCofinsEmpObraInfo As ApuracaoPisCofinsEmpObraInfo)
        Dim strNull As String = ""
        Try
            ' A date equal to the value CDate gives for this literal counts as missing; the two
            ' Short key fields cannot be Nothing and are not checked.
            If objApuracaoPisCofinsEmpObraInfo.DataApc_apceo = CDate("#12:00:00 AM#") Then
                strNull &= "DataApc_apceo,"
            End If

			' Only Nothing is treated as missing here.
			If objApuracaoPisCofinsEmpObraInfo.Obra_apceo Is Nothing Then
				strNull &= "Obra_apceo,"
			End If
            ' If both checks fail, the list passed to the exception is "DataApc_apceo,Obra_apceo,"
            ' with a trailing comma.
            If (strNull <> "") Then
                Throw New ExceptionValoresInvalidos("", strNull)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the Info values into the loaded rows: it updates the row with the same key if one is
    ''' loaded, and otherwise adds a row. No database command runs here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objApuracaoPisCofinsEmpObraInfo As ApuracaoPisCofinsEmpObraInfo)
        Try
            ValidaDados(objApuracaoPisCofinsEmpObraInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount = 0 Then
                MyBase.AddNew()

            Else
                ' FindByPrimaryKey positions the view on the row with this key; EOF afterwards
                ' means no such row is loaded.
                Me.FindByPrimaryKey(objApuracaoPisCofinsEmpObraInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If
                    
                ' All seven columns are copied into the current row, which is either the new row
                ' or the existing row found above, so an existing row is overwritten.
                Me.EmpresaApc_apceo  = objApuracaoPisCofinsEmpObraInfo.EmpresaApc_apceo
			Me.DataApc_apceo  = objApuracaoPisCofinsEmpObraInfo.DataApc_apceo
			Me.EmpresaFilha_apceo  = objApuracaoPisCofinsEmpObraInfo.EmpresaFilha_apceo
			Me.Obra_apceo  = objApuracaoPisCofinsEmpObraInfo.Obra_apceo
			Me.PorcReceita_apceo  = objApuracaoPisCofinsEmpObraInfo.PorcReceita_apceo
			Me.ValPIS_apceo  = objApuracaoPisCofinsEmpObraInfo.ValPIS_apceo
			Me.ValCOFINS_apceo  = objApuracaoPisCofinsEmpObraInfo.ValCOFINS_apceo
        Catch ex As Exception
            Throw
        End Try

    End Sub

	''' <summary>
	''' Validates the Info object and then passes it to the base Insert; an invalid object raises
	''' ExceptionValoresInvalidos before anything is sent.
	''' </summary>
	Public Overloads Sub Insert(ByVal objApuracaoPisCofinsEmpObraInfo As ApuracaoPisCofinsEmpObraInfo)
        Try
            ValidaDados(objApuracaoPisCofinsEmpObraInfo)
			MyBase.Insert(objApuracaoPisCofinsEmpObraInfo)
            
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Same validation as Insert, followed by the base Alter for the row identified by the object's
    ''' key.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objApuracaoPisCofinsEmpObraInfo As ApuracaoPisCofinsEmpObraInfo)
        Try
            ValidaDados(objApuracaoPisCofinsEmpObraInfo)
            MyBase.Alter(objApuracaoPisCofinsEmpObraInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

	''' <summary>
	''' Convenience overload: packs the four key values into an Info object with the other columns
	''' left at their defaults, then deletes through the Info overload.
	''' </summary>
	Public Overloads Sub Delete(ByVal DataApc_apceo As Date, ByVal EmpresaApc_apceo As Short, ByVal EmpresaFilha_apceo As Short, ByVal Obra_apceo As String)
        Try
            ValidaDELETE(DataApc_apceo, EmpresaApc_apceo, EmpresaFilha_apceo, Obra_apceo)
            
			Dim tempApuracaoPisCofinsEmpObraInfo As New ApuracaoPisCofinsEmpObraInfo
			
				tempApuracaoPisCofinsEmpObraInfo.EmpresaApc_apceo = EmpresaApc_apceo
				tempApuracaoPisCofinsEmpObraInfo.DataApc_apceo = DataApc_apceo
				tempApuracaoPisCofinsEmpObraInfo.EmpresaFilha_apceo = EmpresaFilha_apceo
				tempApuracaoPisCofinsEmpObraInfo.Obra_apceo = Obra_apceo
			Me.Delete(tempApuracaoPisCofinsEmpObraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the row through the base class and then removes the same row from the loaded set, so
    ''' the local data follows the database.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objApuracaoPisCofinsEmpObraInfo As ApuracaoPisCofinsEmpObraInfo)
        Dim tempApuracaoPisCofinsEmpObra As New ApuracaoPisCofinsEmpObra()
        Try
            ValidaDELETE(objApuracaoPisCofinsEmpObraInfo.DataApc_apceo, objApuracaoPisCofinsEmpObraInfo.EmpresaApc_apceo, objApuracaoPisCofinsEmpObraInfo.EmpresaFilha_apceo, objApuracaoPisCofinsEmpObraInfo.Obra_apceo)
            MyBase.Delete(objApuracaoPisCofinsEmpObraInfo)
            ' Deleted registred
            If Me.RowCount <> 0 Then
                ' Saves the current position and filter, because FindByPrimaryKey moves the
                ' cursor; RestaurarPosicaoFiltro below puts them back.
                Me.ArmazenarPosicaoEFiltro()
                ' A search object carrying only the four key values, so the lookup matches on the
                ' key alone.
                Dim wFiltro As New ApuracaoPisCofinsEmpObraInfo
		
					wFiltro.EmpresaApc_apceo  = objApuracaoPisCofinsEmpObraInfo.EmpresaApc_apceo
				wFiltro.DataApc_apceo  = objApuracaoPisCofinsEmpObraInfo.DataApc_apceo
				wFiltro.EmpresaFilha_apceo  = objApuracaoPisCofinsEmpObraInfo.EmpresaFilha_apceo
				wFiltro.Obra_apceo  = objApuracaoPisCofinsEmpObraInfo.Obra_apceo
				Me.FindByPrimaryKey(wFiltro)
                If Not Me.DefaultView.EOF Then
                    ' Removes the row from the view and then calls AcceptChanges, so the local
                    ' removal is committed to the loaded data rather than left as a pending
                    ' change.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current row's seven values into a new Info object, giving a snapshot that later
    ''' cursor moves do not change.
    ''' </summary>
    Public Function GetInfoData() As ApuracaoPisCofinsEmpObraInfo
        Dim objInfo As New ApuracaoPisCofinsEmpObraInfo
        ' ADO sets EOF or BOF when there is no current record. Only in that case are the
        ' fields skipped, and the returned object then holds default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
                    objInfo.EmpresaApc_apceo = Me.EmpresaApc_apceo
			objInfo.DataApc_apceo = Me.DataApc_apceo
			objInfo.EmpresaFilha_apceo = Me.EmpresaFilha_apceo
			objInfo.Obra_apceo = Me.Obra_apceo
			objInfo.PorcReceita_apceo = Me.PorcReceita_apceo
			objInfo.ValPIS_apceo = Me.ValPIS_apceo
			objInfo.ValCOFINS_apceo = Me.ValCOFINS_apceo
        End If
        Return objInfo
    End Function


#Region "Parameters"
	''' <summary>
	''' One factory property per column: each read calls CriaADODBAParameter again with that
	''' column's name, type and size arguments, rather than returning a stored parameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters 
		
		Public Shared ReadOnly Property EmpresaApc_apceo As UAUADODB.Parameter 
			Get
				' The "@" prefix is removed again wherever a column name is derived from the
				' parameter, as in GetInsertCommand and AddJoinCondition.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaApc_apceo", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataApc_apceo As UAUADODB.Parameter 
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataApc_apceo", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaFilha_apceo As UAUADODB.Parameter 
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaFilha_apceo", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_apceo As UAUADODB.Parameter 
			Get
				' The size 5 passed here limits the text parameter for Obra_apceo.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_apceo", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property PorcReceita_apceo As UAUADODB.Parameter 
			Get
				' The numeric arguments go to the factory unchanged; the two value columns below
				' pass 18 and 2 instead.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcReceita_apceo", UAUADODB.DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property ValPIS_apceo As UAUADODB.Parameter 
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPIS_apceo", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

		Public Shared ReadOnly Property ValCOFINS_apceo As UAUADODB.Parameter 
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCOFINS_apceo", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

	End Class	
#End Region	

#Region "Column Names"
	''' <summary>
	''' Column names as constants, used by the where, aggregate, join and field-access code so each
	''' column is spelled in one place.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames
		Public Const EmpresaApc_apceo As String = "EmpresaApc_apceo"
		Public Const DataApc_apceo As String = "DataApc_apceo"
		Public Const EmpresaFilha_apceo As String = "EmpresaFilha_apceo"
		Public Const Obra_apceo As String = "Obra_apceo"
		Public Const PorcReceita_apceo As String = "PorcReceita_apceo"
		Public Const ValPIS_apceo As String = "ValPIS_apceo"
		Public Const ValCOFINS_apceo As String = "ValCOFINS_apceo"
	End Class

	''' <summary>
	''' COM-visible wrapper whose instance properties return the ColumnNames constants, for callers
	''' that need an object rather than shared constants.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
    Public class ApuracaoPisCofinsEmpObraColumnNames
		Public ReadOnly Property EmpresaApc_apceo() as String
			Get
				Return ColumnNames.EmpresaApc_apceo
			End Get
		End Property

		Public ReadOnly Property DataApc_apceo() as String
			Get
				Return ColumnNames.DataApc_apceo
			End Get
		End Property

		Public ReadOnly Property EmpresaFilha_apceo() as String
			Get
				Return ColumnNames.EmpresaFilha_apceo
			End Get
		End Property

		Public ReadOnly Property Obra_apceo() as String
			Get
				Return ColumnNames.Obra_apceo
			End Get
		End Property

		Public ReadOnly Property PorcReceita_apceo() as String
			Get
				Return ColumnNames.PorcReceita_apceo
			End Get
		End Property

		Public ReadOnly Property ValPIS_apceo() as String
			Get
				Return ColumnNames.ValPIS_apceo
			End Get
		End Property

		Public ReadOnly Property ValCOFINS_apceo() as String
			Get
				Return ColumnNames.ValCOFINS_apceo
			End Get
		End Property
	End Class

	''' <summary>
	''' Instance returned by ColumnNamesCOM; Nothing until it is first requested.
	''' </summary>
	Dim _db As ApuracaoPisCofinsEmpObraColumnNames
	
	''' <summary>
	''' Lazily creates one wrapper and returns the same instance on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As ApuracaoPisCofinsEmpObraColumnNames
		If _db Is Nothing Then
			_db = new ApuracaoPisCofinsEmpObraColumnNames
		End If
		Return _db
	End Function
#End Region	

#Region "Properties" 
		''' <summary>
		''' Typed accessors: each passes both the cached Field slot and the column name to GetField,
		''' and the base Get or Set helper converts the value to or from Short, Date, String or
		''' Double.
		''' </summary>
		Public Overridable Property EmpresaApc_apceo() As Short 
			Get
				Return Me.GetShort(Me.GetField(Me.fields.EmpresaApc_apceo, ColumnNames.EmpresaApc_apceo))
			End Get
			Set(ByVal Value As Short)
				Me.SetShort(Me.GetField(Me.fields.EmpresaApc_apceo, ColumnNames.EmpresaApc_apceo), Value)
			End Set
		End Property

		Public Overridable Property DataApc_apceo() As Date 
			Get
				Return Me.GetDateTime(Me.GetField(Me.fields.DataApc_apceo, ColumnNames.DataApc_apceo))
			End Get
			Set(ByVal Value As Date)
				Me.SetDateTime(Me.GetField(Me.fields.DataApc_apceo, ColumnNames.DataApc_apceo), Value)
			End Set
		End Property

		Public Overridable Property EmpresaFilha_apceo() As Short 
			Get
				Return Me.GetShort(Me.GetField(Me.fields.EmpresaFilha_apceo, ColumnNames.EmpresaFilha_apceo))
			End Get
			Set(ByVal Value As Short)
				Me.SetShort(Me.GetField(Me.fields.EmpresaFilha_apceo, ColumnNames.EmpresaFilha_apceo), Value)
			End Set
		End Property

		Public Overridable Property Obra_apceo() As String 
			Get
				Return Me.GetString(Me.GetField(Me.fields.Obra_apceo, ColumnNames.Obra_apceo))
			End Get
			Set(ByVal Value As String)
				Me.SetString(Me.GetField(Me.fields.Obra_apceo, ColumnNames.Obra_apceo), Value)
			End Set
		End Property

		Public Overridable Property PorcReceita_apceo() As Double 
			Get
				Return Me.GetDouble(Me.GetField(Me.fields.PorcReceita_apceo, ColumnNames.PorcReceita_apceo))
			End Get
			Set(ByVal Value As Double)
				Me.SetDouble(Me.GetField(Me.fields.PorcReceita_apceo, ColumnNames.PorcReceita_apceo), Value)
			End Set
		End Property

		Public Overridable Property ValPIS_apceo() As Double 
			Get
				Return Me.GetDouble(Me.GetField(Me.fields.ValPIS_apceo, ColumnNames.ValPIS_apceo))
			End Get
			Set(ByVal Value As Double)
				Me.SetDouble(Me.GetField(Me.fields.ValPIS_apceo, ColumnNames.ValPIS_apceo), Value)
			End Set
		End Property

		Public Overridable Property ValCOFINS_apceo() As Double 
			Get
				Return Me.GetDouble(Me.GetField(Me.fields.ValCOFINS_apceo, ColumnNames.ValCOFINS_apceo))
			End Get
			Set(ByVal Value As Double)
				Me.SetDouble(Me.GetField(Me.fields.ValCOFINS_apceo, ColumnNames.ValCOFINS_apceo), Value)
			End Set
		End Property


		''' <summary>
		''' String accessors: a null column reads as an empty string, and assigning an empty string
		''' sets the column to null instead of parsing it.
		''' </summary>
		Public Overridable Property s_EmpresaApc_apceo() As String 
			Get
				If Me.IsColumnNull(ColumnNames.EmpresaApc_apceo) Then
					Return String.Empty
				End If
				Return Me.GetShortAsString(Me.GetField(Me.fields.EmpresaApc_apceo, ColumnNames.EmpresaApc_apceo))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.EmpresaApc_apceo)
				Else
					' Non-empty text is converted by the base SetShortAsString and stored through
					' the typed property, so it goes through the same field path as a direct
					' assignment.
					EmpresaApc_apceo = Me.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataApc_apceo() As String 
			Get
				If Me.IsColumnNull(ColumnNames.DataApc_apceo) Then
					Return String.Empty
				End If
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataApc_apceo, ColumnNames.DataApc_apceo))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataApc_apceo)
				Else
					DataApc_apceo = Me.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_EmpresaFilha_apceo() As String 
			Get
				If Me.IsColumnNull(ColumnNames.EmpresaFilha_apceo) Then
					Return String.Empty
				End If
				Return Me.GetShortAsString(Me.GetField(Me.fields.EmpresaFilha_apceo, ColumnNames.EmpresaFilha_apceo))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.EmpresaFilha_apceo)
				Else
					EmpresaFilha_apceo = Me.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Obra_apceo() As String 
			Get
				If Me.IsColumnNull(ColumnNames.Obra_apceo) Then
					Return String.Empty
				End If
				Return Me.GetStringAsString(Me.GetField(Me.fields.Obra_apceo, ColumnNames.Obra_apceo))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Obra_apceo)
				Else
					Obra_apceo = Me.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_PorcReceita_apceo() As String 
			Get
				If Me.IsColumnNull(ColumnNames.PorcReceita_apceo) Then
					Return String.Empty
				End If
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcReceita_apceo, ColumnNames.PorcReceita_apceo))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.PorcReceita_apceo)
				Else
					PorcReceita_apceo = Me.SetDoubleAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValPIS_apceo() As String 
			Get
				If Me.IsColumnNull(ColumnNames.ValPIS_apceo) Then
					Return String.Empty
				End If
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValPIS_apceo, ColumnNames.ValPIS_apceo))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ValPIS_apceo)
				Else
					ValPIS_apceo = Me.SetDoubleAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValCOFINS_apceo() As String 
			Get
				If Me.IsColumnNull(ColumnNames.ValCOFINS_apceo) Then
					Return String.Empty
				End If
				Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValCOFINS_apceo, ColumnNames.ValCOFINS_apceo))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ValCOFINS_apceo)
				Else
					ValCOFINS_apceo = Me.SetDoubleAsString(value)
				End If
			End Set
		End Property


#End Region

#Region "Where Clause"
    
    ''' <summary>
    ''' Indexed view over the base join list that wraps the join stored under an alias in a
    ''' JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class JoinsProxy
        Inherits UAU.DAL.DynamicQuery.ListJoinsParameter

        
        Default Public ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias returns Nothing rather than raising an error, so callers must
                ' check the result.
                If Me.Contains(JoinedAlias) Then
                    ' Each read builds a new JoinClause, so its cached conditions do not carry
                    ' over between reads; the tear-off's ContainsKey check still prevents a
                    ' repeated condition on the same column.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and adds join conditions and result columns for this table's
    ''' columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause


        Private _joinparameter As UAU.DAL.JoinParameter

        Public Sub New(ByVal JParameter As UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and reused by the cached condition properties.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the underlying conditions and the cached ones together, so the properties below
        ''' build new conditions instead of returning ones no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _EmpresaApc_apceo_J = Nothing
            _DataApc_apceo_J = Nothing
            _EmpresaFilha_apceo_J = Nothing
            _Obra_apceo_J = Nothing
            _PorcReceita_apceo_J = Nothing
            _ValPIS_apceo_J = Nothing
            _ValCOFINS_apceo_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a join condition keyed by column text; when a condition with that key
        ''' already exists it is returned as is and the Operand argument is ignored.
        ''' </summary>
        Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As UAU.DAL.WhereParameter.Operand = UAU.DAL.WhereParameter.Operand.Equal) As UAU.DAL.JoinCondition
            Dim column As String

            If FromJoinClause Is Nothing Then
                ' Without another clause the key is the bare column name, the same key the
                ' tear-off properties use, so both paths share one entry per column.
                column = ColumnParameter.Name.Replace("@", "")
            Else
                ' With another clause the key is qualified by that clause's alias: alias "A" and
                ' parameter "@Obra_apceo" give "[A].[Obra_apceo]".
                column = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(column) Then
                Return _joinparameter.JoinConditions.Item(column)
            Else
                Dim joinCondition As UAU.DAL.JoinCondition = New UAU.DAL.JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCondition)
                Return joinCondition
            End If
        End Function

        ''' <summary>
        ''' The first read gets the condition from the tear-off, which finds or creates it; later
        ''' reads on the same JoinClause return the cached object.
        ''' </summary>
        Public ReadOnly Property EmpresaApc_apceo() As UAU.DAL.JoinCondition
            Get
                If _EmpresaApc_apceo_J Is Nothing Then
                    _EmpresaApc_apceo_J = TearOff.EmpresaApc_apceo
                End If

                Return _EmpresaApc_apceo_J
            End Get
        End Property

        Public ReadOnly Property DataApc_apceo() As UAU.DAL.JoinCondition
            Get
                If _DataApc_apceo_J Is Nothing Then
                    _DataApc_apceo_J = TearOff.DataApc_apceo
                End If

                Return _DataApc_apceo_J
            End Get
        End Property

        Public ReadOnly Property EmpresaFilha_apceo() As UAU.DAL.JoinCondition
            Get
                If _EmpresaFilha_apceo_J Is Nothing Then
                    _EmpresaFilha_apceo_J = TearOff.EmpresaFilha_apceo
                End If

                Return _EmpresaFilha_apceo_J
            End Get
        End Property

        Public ReadOnly Property Obra_apceo() As UAU.DAL.JoinCondition
            Get
                If _Obra_apceo_J Is Nothing Then
                    _Obra_apceo_J = TearOff.Obra_apceo
                End If

                Return _Obra_apceo_J
            End Get
        End Property

        Public ReadOnly Property PorcReceita_apceo() As UAU.DAL.JoinCondition
            Get
                If _PorcReceita_apceo_J Is Nothing Then
                    _PorcReceita_apceo_J = TearOff.PorcReceita_apceo
                End If

                Return _PorcReceita_apceo_J
            End Get
        End Property

        Public ReadOnly Property ValPIS_apceo() As UAU.DAL.JoinCondition
            Get
                If _ValPIS_apceo_J Is Nothing Then
                    _ValPIS_apceo_J = TearOff.ValPIS_apceo
                End If

                Return _ValPIS_apceo_J
            End Get
        End Property

        Public ReadOnly Property ValCOFINS_apceo() As UAU.DAL.JoinCondition
            Get
                If _ValCOFINS_apceo_J Is Nothing Then
                    _ValCOFINS_apceo_J = TearOff.ValCOFINS_apceo
                End If

                Return _ValCOFINS_apceo_J
            End Get
        End Property


        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As UAU.DAL.JoinParameter)
                _clause = clause
            End Sub


            Public ReadOnly Property EmpresaApc_apceo() As UAU.DAL.JoinCondition
                Get
                    Dim where As UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaApc_apceo) Then
                        where = _clause.JoinConditions.Item(ColumnNames.EmpresaApc_apceo)
                    Else
                        ' New conditions carry this table's name as their final argument and the
                        ' column's parameter from the Parameters factory.
                        where = New UAU.DAL.JoinCondition(ColumnNames.EmpresaApc_apceo, UAU.Repositorio._ApuracaoPisCofinsEmpObra.Parameters.EmpresaApc_apceo, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsEmpObra")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataApc_apceo() As UAU.DAL.JoinCondition
                Get
                    Dim where As UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataApc_apceo) Then
                        where = _clause.JoinConditions.Item(ColumnNames.DataApc_apceo)
                    Else
                        where = New UAU.DAL.JoinCondition(ColumnNames.DataApc_apceo, UAU.Repositorio._ApuracaoPisCofinsEmpObra.Parameters.DataApc_apceo, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsEmpObra")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaFilha_apceo() As UAU.DAL.JoinCondition
                Get
                    Dim where As UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaFilha_apceo) Then
                        where = _clause.JoinConditions.Item(ColumnNames.EmpresaFilha_apceo)
                    Else
                        where = New UAU.DAL.JoinCondition(ColumnNames.EmpresaFilha_apceo, UAU.Repositorio._ApuracaoPisCofinsEmpObra.Parameters.EmpresaFilha_apceo, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsEmpObra")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_apceo() As UAU.DAL.JoinCondition
                Get
                    Dim where As UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_apceo) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Obra_apceo)
                    Else
                        where = New UAU.DAL.JoinCondition(ColumnNames.Obra_apceo, UAU.Repositorio._ApuracaoPisCofinsEmpObra.Parameters.Obra_apceo, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsEmpObra")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcReceita_apceo() As UAU.DAL.JoinCondition
                Get
                    Dim where As UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PorcReceita_apceo) Then
                        where = _clause.JoinConditions.Item(ColumnNames.PorcReceita_apceo)
                    Else
                        where = New UAU.DAL.JoinCondition(ColumnNames.PorcReceita_apceo, UAU.Repositorio._ApuracaoPisCofinsEmpObra.Parameters.PorcReceita_apceo, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsEmpObra")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPIS_apceo() As UAU.DAL.JoinCondition
                Get
                    Dim where As UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValPIS_apceo) Then
                        where = _clause.JoinConditions.Item(ColumnNames.ValPIS_apceo)
                    Else
                        where = New UAU.DAL.JoinCondition(ColumnNames.ValPIS_apceo, UAU.Repositorio._ApuracaoPisCofinsEmpObra.Parameters.ValPIS_apceo, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsEmpObra")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCOFINS_apceo() As UAU.DAL.JoinCondition
                Get
                    Dim where As UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValCOFINS_apceo) Then
                        where = _clause.JoinConditions.Item(ColumnNames.ValCOFINS_apceo)
                    Else
                        where = New UAU.DAL.JoinCondition(ColumnNames.ValCOFINS_apceo, UAU.Repositorio._ApuracaoPisCofinsEmpObra.Parameters.ValCOFINS_apceo, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoPisCofinsEmpObra")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The join whose condition dictionary is searched and extended.
            ''' </summary>
            Private _clause As UAU.DAL.JoinParameter
        End Class

        ''' <summary>
        ''' One cached condition per column; ClearJoinConditions resets them all to Nothing.
        ''' </summary>
        Private _EmpresaApc_apceo_J As UAU.DAL.JoinCondition = Nothing
        Private _DataApc_apceo_J As UAU.DAL.JoinCondition = Nothing
        Private _EmpresaFilha_apceo_J As UAU.DAL.JoinCondition = Nothing
        Private _Obra_apceo_J As UAU.DAL.JoinCondition = Nothing
        Private _PorcReceita_apceo_J As UAU.DAL.JoinCondition = Nothing
        Private _ValPIS_apceo_J As UAU.DAL.JoinCondition = Nothing
        Private _ValCOFINS_apceo_J As UAU.DAL.JoinCondition = Nothing
        Private _tearOff As TearOffJoinParameter

    End Class
#End Region

#Region "Fields"
	''' <summary>
	''' Holds one ADODB Field reference per column; the typed and string properties pass these to
	''' GetField together with the column name.
	''' </summary>
	Private class MyFields
		
		Public Property EmpresaApc_apceo() As UAUADODB.Field
			Get
				Return Me._EmpresaApc_apceo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._EmpresaApc_apceo = value
			End Set
		End Property

		Public Property DataApc_apceo() As UAUADODB.Field
			Get
				Return Me._DataApc_apceo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._DataApc_apceo = value
			End Set
		End Property

		Public Property EmpresaFilha_apceo() As UAUADODB.Field
			Get
				Return Me._EmpresaFilha_apceo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._EmpresaFilha_apceo = value
			End Set
		End Property

		Public Property Obra_apceo() As UAUADODB.Field
			Get
				Return Me._Obra_apceo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Obra_apceo = value
			End Set
		End Property

		Public Property PorcReceita_apceo() As UAUADODB.Field
			Get
				Return Me._PorcReceita_apceo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._PorcReceita_apceo = value
			End Set
		End Property

		Public Property ValPIS_apceo() As UAUADODB.Field
			Get
				Return Me._ValPIS_apceo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._ValPIS_apceo = value
			End Set
		End Property

		Public Property ValCOFINS_apceo() As UAUADODB.Field
			Get
				Return Me._ValCOFINS_apceo
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._ValCOFINS_apceo = value
			End Set
		End Property


				
		Private _EmpresaApc_apceo As UAUADODB.Field
		Private _DataApc_apceo As UAUADODB.Field
		Private _EmpresaFilha_apceo As UAUADODB.Field
		Private _Obra_apceo As UAUADODB.Field
		Private _PorcReceita_apceo As UAUADODB.Field
		Private _ValPIS_apceo As UAUADODB.Field
		Private _ValCOFINS_apceo As UAUADODB.Field

	End Class
''' <summary>
''' The single MyFields instance shared by all column properties of this entity.
''' </summary>
Private fields As New MyFields()
#End Region

End Class
