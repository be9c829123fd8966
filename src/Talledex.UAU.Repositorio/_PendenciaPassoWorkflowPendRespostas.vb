' Maps the PendenciaPassoWorkflowPendRespostas table onto an ADO recordset entity built on
' SqlClientEntity, and GetPrimaryKeyFields names all seven of its columns as the key. Callers
' build queries through the lazily created Where, Aggregate and Joins objects. Their column
' properties register WhereParameter, AggregateParameter or JoinCondition objects on the entity's
' Query, where they stay until the matching reset or clear call. Insert and update commands take
' their parameters in CreateParameters order, while the delete command uses primary-key order.
' Typed and string properties read and write the current row. The Info-based methods validate
' input before calling the base operations, and AddNew and Delete also locate the matching row in
' the loaded recordset.
Imports System.Data
Imports System.Data.SQLClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _PendenciaPassoWorkflowPendRespostas
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Keeps one cached WhereParameter per column, so reading Where.NumPen_ppwpr twice registers
	''' only one condition on the entity's Query. WhereClauseReset empties this cache and the
	''' Query's where list together.
	''' </summary>
	<ComVisible(false)>
	Public class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and kept for the life of this clause, so every cached property
		''' below goes through the same tear-off.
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
		''' Unlike the cached properties of WhereClause, every read of a property here builds a new
		''' WhereParameter with Operand.Equal and adds it to the Query. Reading NumPen_ppwpr twice
		''' therefore yields two separate conditions on the same column. This is how a second
		''' condition can be placed on a column that is already used through WhereClause.
		''' </summary>
		<ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumResp_ppwpr() As WhereParameter
				Get
					' The column name comes from ColumnNames and the parameter from a fresh read
					' of Parameters.NumResp_ppwpr. The object is registered under this entity's
					' QuerySource, and that same object is the one returned to the caller.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumResp_ppwpr, Parameters.NumResp_ppwpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVtwf_ppwpr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVtwf_ppwpr, Parameters.NumVtwf_ppwpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPasso_ppwpr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPasso_ppwpr, Parameters.NumPasso_ppwpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoResp_ppwpr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoResp_ppwpr, Parameters.TipoResp_ppwpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QuemRPen_ppwpr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QuemRPen_ppwpr, Parameters.QuemRPen_ppwpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QdoLPen_ppwpr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QdoLPen_ppwpr, Parameters.QdoLPen_ppwpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPen_ppwpr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPen_ppwpr, Parameters.NumPen_ppwpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' On the first read this goes through TearOff, which adds one condition. Later reads
		''' return the cached parameter without adding another, until WhereClauseReset clears the
		''' cache.
		''' </summary>
		Public ReadOnly Property NumResp_ppwpr() As WhereParameter
			Get
				If _NumResp_ppwpr_W Is Nothing Then
					_NumResp_ppwpr_W = TearOff.NumResp_ppwpr
				End If
				Return _NumResp_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property NumVtwf_ppwpr() As WhereParameter
			Get
				If _NumVtwf_ppwpr_W Is Nothing Then
					_NumVtwf_ppwpr_W = TearOff.NumVtwf_ppwpr
				End If
				Return _NumVtwf_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property NumPasso_ppwpr() As WhereParameter
			Get
				If _NumPasso_ppwpr_W Is Nothing Then
					_NumPasso_ppwpr_W = TearOff.NumPasso_ppwpr
				End If
				Return _NumPasso_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property TipoResp_ppwpr() As WhereParameter
			Get
				If _TipoResp_ppwpr_W Is Nothing Then
					_TipoResp_ppwpr_W = TearOff.TipoResp_ppwpr
				End If
				Return _TipoResp_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property QuemRPen_ppwpr() As WhereParameter
			Get
				If _QuemRPen_ppwpr_W Is Nothing Then
					_QuemRPen_ppwpr_W = TearOff.QuemRPen_ppwpr
				End If
				Return _QuemRPen_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property QdoLPen_ppwpr() As WhereParameter
			Get
				If _QdoLPen_ppwpr_W Is Nothing Then
					_QdoLPen_ppwpr_W = TearOff.QdoLPen_ppwpr
				End If
				Return _QdoLPen_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property NumPen_ppwpr() As WhereParameter
			Get
				If _NumPen_ppwpr_W Is Nothing Then
					_NumPen_ppwpr_W = TearOff.NumPen_ppwpr
				End If
				Return _NumPen_ppwpr_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache. Nothing means this clause has added no condition for the column since
		''' it was constructed or since the last WhereClauseReset.
		''' </summary>
		Private _NumResp_ppwpr_W As WhereParameter = Nothing
		Private _NumVtwf_ppwpr_W As WhereParameter = Nothing
		Private _NumPasso_ppwpr_W As WhereParameter = Nothing
		Private _TipoResp_ppwpr_W As WhereParameter = Nothing
		Private _QuemRPen_ppwpr_W As WhereParameter = Nothing
		Private _QdoLPen_ppwpr_W As WhereParameter = Nothing
		Private _NumPen_ppwpr_W As WhereParameter = Nothing

		''' <summary>
		''' The cache and the Query's where list are cleared together. Clearing only the cache would
		''' leave the old conditions in the Query. Flushing only the Query would let the properties
		''' hand back parameters that the Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumResp_ppwpr_W = Nothing
		_NumVtwf_ppwpr_W = Nothing
		_NumPasso_ppwpr_W = Nothing
		_TipoResp_ppwpr_W = Nothing
		_QuemRPen_ppwpr_W = Nothing
		_QdoLPen_ppwpr_W = Nothing
		_NumPen_ppwpr_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
		

	''' <summary>
	''' One WhereClause per entity, created on first access and bound to Me.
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
	''' Uses the same caching scheme as WhereClause, applied to AggregateParameter objects added
	''' with AddAggregateParameter. AggregateClauseReset clears the cache and flushes the Query's
	''' aggregate list.
	''' </summary>
	<ComVisible(false)>
	Public class AggregateClause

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
		''' <summary>
		''' Each read builds and registers a new AggregateParameter for the column, so repeated
		''' reads add repeated aggregates. The cached properties of AggregateClause call into here
		''' only once per column.
		''' </summary>
		<ComVisible(false)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumResp_ppwpr() As AggregateParameter
				Get
					' Unlike the where parameters, no QuerySource is passed when registering. The
					' parameter carries only the column name and a fresh Parameters entry.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumResp_ppwpr, Parameters.NumResp_ppwpr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVtwf_ppwpr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVtwf_ppwpr, Parameters.NumVtwf_ppwpr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPasso_ppwpr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPasso_ppwpr, Parameters.NumPasso_ppwpr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoResp_ppwpr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoResp_ppwpr, Parameters.TipoResp_ppwpr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QuemRPen_ppwpr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuemRPen_ppwpr, Parameters.QuemRPen_ppwpr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QdoLPen_ppwpr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QdoLPen_ppwpr, Parameters.QdoLPen_ppwpr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPen_ppwpr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPen_ppwpr, Parameters.NumPen_ppwpr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumResp_ppwpr() As AggregateParameter 
			Get
				If _NumResp_ppwpr_W Is Nothing Then
					_NumResp_ppwpr_W = TearOff.NumResp_ppwpr
				End If
				Return _NumResp_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property NumVtwf_ppwpr() As AggregateParameter 
			Get
				If _NumVtwf_ppwpr_W Is Nothing Then
					_NumVtwf_ppwpr_W = TearOff.NumVtwf_ppwpr
				End If
				Return _NumVtwf_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property NumPasso_ppwpr() As AggregateParameter 
			Get
				If _NumPasso_ppwpr_W Is Nothing Then
					_NumPasso_ppwpr_W = TearOff.NumPasso_ppwpr
				End If
				Return _NumPasso_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property TipoResp_ppwpr() As AggregateParameter 
			Get
				If _TipoResp_ppwpr_W Is Nothing Then
					_TipoResp_ppwpr_W = TearOff.TipoResp_ppwpr
				End If
				Return _TipoResp_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property QuemRPen_ppwpr() As AggregateParameter 
			Get
				If _QuemRPen_ppwpr_W Is Nothing Then
					_QuemRPen_ppwpr_W = TearOff.QuemRPen_ppwpr
				End If
				Return _QuemRPen_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property QdoLPen_ppwpr() As AggregateParameter 
			Get
				If _QdoLPen_ppwpr_W Is Nothing Then
					_QdoLPen_ppwpr_W = TearOff.QdoLPen_ppwpr
				End If
				Return _QdoLPen_ppwpr_W
			End Get
		End Property

		Public ReadOnly Property NumPen_ppwpr() As AggregateParameter 
			Get
				If _NumPen_ppwpr_W Is Nothing Then
					_NumPen_ppwpr_W = TearOff.NumPen_ppwpr
				End If
				Return _NumPen_ppwpr_W
			End Get
		End Property

		Private _NumResp_ppwpr_W As AggregateParameter = Nothing
		Private _NumVtwf_ppwpr_W As AggregateParameter = Nothing
		Private _NumPasso_ppwpr_W As AggregateParameter = Nothing
		Private _TipoResp_ppwpr_W As AggregateParameter = Nothing
		Private _QuemRPen_ppwpr_W As AggregateParameter = Nothing
		Private _QdoLPen_ppwpr_W As AggregateParameter = Nothing
		Private _NumPen_ppwpr_W As AggregateParameter = Nothing

		''' <summary>
		''' Both steps are needed for the same reason as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumResp_ppwpr_W = Nothing
		_NumVtwf_ppwpr_W = Nothing
		_NumPasso_ppwpr_W = Nothing
		_TipoResp_ppwpr_W = Nothing
		_QuemRPen_ppwpr_W = Nothing
		_QdoLPen_ppwpr_W = Nothing
		_NumPen_ppwpr_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Lazily created, with one AggregateClause per entity.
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
	''' Builds a positional INSERT. Each parameter's name without the '@' becomes a bracketed
	''' column, and each parameter adds one '?' placeholder, so the column order and the value order
	''' both follow CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim coluna As New StringBuilder
		Dim values As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
				
		CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters

			coluna.Append("[")
			' Replace removes every '@', so '@NumResp_ppwpr' becomes the column name
			' NumResp_ppwpr.
			coluna.Append(p.Name.Replace("@", ""))
			coluna.Append("],")

			values.Append("?,")

		Next

		
		' Each builder ends with a trailing comma, which ToString(0, Length - 1) drops. With the
		' seven parameters appended above, the text becomes INSERT INTO
		' [PendenciaPassoWorkflowPendRespostas] ([NumResp_ppwpr],...,[NumPen_ppwpr]) VALUES
		' (?,?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, coluna.ToString(0, coluna.Length - 1), values.ToString(0, values.Length - 1))

		Return (cmd)
	End Function
	
	''' <summary>
	''' The base GetSQLUpdate receives the collection filled by CreateParameters and produces the
	''' command text from it.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return (cmd)

	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim coluna As New StringBuilder
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
			
		' Key parameters are appended in the same alphabetical order that GetPrimaryKeyFields
		' returns. This differs from the CreateParameters order used by insert and update.
		cmd.Parameters.Append(Parameters.NumPasso_ppwpr)
		cmd.Parameters.Append(Parameters.NumPen_ppwpr)
		cmd.Parameters.Append(Parameters.NumResp_ppwpr)
		cmd.Parameters.Append(Parameters.NumVtwf_ppwpr)
		cmd.Parameters.Append(Parameters.QdoLPen_ppwpr)
		cmd.Parameters.Append(Parameters.QuemRPen_ppwpr)
		cmd.Parameters.Append(Parameters.TipoResp_ppwpr)


		' The text that CriaDeclaracaoParametros produces from these seven parameters comes first.
		' The DELETE statement is appended after it, so both sit in one command text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' GetWherePrimaryKey supplies the predicate text, and QuerySource is bracketed as the
		' table name.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function
	
	''' <summary>
	''' Appends one parameter per column in declaration order. That order fixes the column list and
	''' the '?' sequence of the insert, and it is also the order of the collection handed to
	''' GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(cmd as UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumResp_ppwpr)
		cmd.Parameters.Append(Parameters.NumVtwf_ppwpr)
		cmd.Parameters.Append(Parameters.NumPasso_ppwpr)
		cmd.Parameters.Append(Parameters.TipoResp_ppwpr)
		cmd.Parameters.Append(Parameters.QuemRPen_ppwpr)
		cmd.Parameters.Append(Parameters.QdoLPen_ppwpr)
		cmd.Parameters.Append(Parameters.NumPen_ppwpr)

	End Sub
	
	''' <summary>
	''' All seven columns are returned, so a row is identified only by the full combination of
	''' values. The alphabetical order here matches GetDeleteCommand and LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Return New String() {"NumPasso_ppwpr", "NumPen_ppwpr", "NumResp_ppwpr", "NumVtwf_ppwpr", "QdoLPen_ppwpr", "QuemRPen_ppwpr", "TipoResp_ppwpr"}
	
	End Function
	
	''' <summary>
	''' Positions the cursor by stepping forward from the first row. An Index of 0 or less goes to
	''' the first row, and an Index at or past RowCount ends on the last row. Index 2 means Rewind
	''' then two MoveNext calls, landing on the third row. Cost grows with Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' For an Index past the end, the loop runs RowCount - 1 times after Rewind. With RowCount
		' 5 and Index 9, four MoveNext calls land on the fifth row. With RowCount 0, any Index of
		' 0 or more takes this branch, and the loop from 0 to -2 does not run, leaving only
		' Rewind.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To (Me.RowCount - 2)
				Me.MoveNext()
			Next
	
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' Performs Index MoveNext calls after Rewind. The branches above guarantee that Index
			' lies between 1 and RowCount - 1, so the cursor never walks past the last row.
			For i As Integer = 0 To (Index - 1)
				Me.MoveNext()
			Next
		End If
	
	End Sub

	#Region "Join"
	''' <summary>
	''' A thin wrapper over a JoinParameter held in the Joins list. JoinsProxy builds a new
	''' JoinClause on every lookup, so the cached condition fields below last only as long as one
	''' wrapper, while the conditions themselves live in the JoinParameter.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are stored in the wrapped JoinParameter, so they survive after this
		''' wrapper is discarded.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's conditions and the cached properties together. The next
		''' property read then builds a new condition instead of returning one that the
		''' JoinParameter no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumResp_ppwpr_J = Nothing
			_NumVtwf_ppwpr_J = Nothing
			_NumPasso_ppwpr_J = Nothing
			_TipoResp_ppwpr_J = Nothing
			_QuemRPen_ppwpr_J = Nothing
			_QdoLPen_ppwpr_J = Nothing
			_NumPen_ppwpr_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim joinCondition As JoinCondition
			Dim fromColumnName As String

			If FromJoinClause Is Nothing Then
				fromColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				fromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(fromColumnName) Then
				joinCondition = _joinparameter.JoinConditions.Item(fromColumnName)
			Else
				' A new condition gets the given Operand, which defaults to Equal, and Nothing as
				' the last argument. The TearOff properties pass the table name in that position
				' instead.
				joinCondition = New JoinCondition(fromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joinCondition)
			End If

			Return joinCondition
		End Function

		''' <summary>
		''' Cached per wrapper. The first read goes through TearOff, which itself reuses any
		''' condition already stored for this column.
		''' </summary>
		Public ReadOnly Property NumResp_ppwpr() As JoinCondition
			Get
				If _NumResp_ppwpr_J Is Nothing Then
					_NumResp_ppwpr_J =  TearOff.NumResp_ppwpr
				End If
				Return _NumResp_ppwpr_J
			End Get
		End Property

		Public ReadOnly Property NumVtwf_ppwpr() As JoinCondition
			Get
				If _NumVtwf_ppwpr_J Is Nothing Then
					_NumVtwf_ppwpr_J =  TearOff.NumVtwf_ppwpr
				End If
				Return _NumVtwf_ppwpr_J
			End Get
		End Property

		Public ReadOnly Property NumPasso_ppwpr() As JoinCondition
			Get
				If _NumPasso_ppwpr_J Is Nothing Then
					_NumPasso_ppwpr_J =  TearOff.NumPasso_ppwpr
				End If
				Return _NumPasso_ppwpr_J
			End Get
		End Property

		Public ReadOnly Property TipoResp_ppwpr() As JoinCondition
			Get
				If _TipoResp_ppwpr_J Is Nothing Then
					_TipoResp_ppwpr_J =  TearOff.TipoResp_ppwpr
				End If
				Return _TipoResp_ppwpr_J
			End Get
		End Property

		Public ReadOnly Property QuemRPen_ppwpr() As JoinCondition
			Get
				If _QuemRPen_ppwpr_J Is Nothing Then
					_QuemRPen_ppwpr_J =  TearOff.QuemRPen_ppwpr
				End If
				Return _QuemRPen_ppwpr_J
			End Get
		End Property

		Public ReadOnly Property QdoLPen_ppwpr() As JoinCondition
			Get
				If _QdoLPen_ppwpr_J Is Nothing Then
					_QdoLPen_ppwpr_J =  TearOff.QdoLPen_ppwpr
				End If
				Return _QdoLPen_ppwpr_J
			End Get
		End Property

		Public ReadOnly Property NumPen_ppwpr() As JoinCondition
			Get
				If _NumPen_ppwpr_J Is Nothing Then
					_NumPen_ppwpr_J =  TearOff.NumPen_ppwpr
				End If
				Return _NumPen_ppwpr_J
			End Get
		End Property

		Private _NumResp_ppwpr_J As JoinCondition = Nothing
		Private _NumVtwf_ppwpr_J As JoinCondition = Nothing
		Private _NumPasso_ppwpr_J As JoinCondition = Nothing
		Private _TipoResp_ppwpr_J As JoinCondition = Nothing
		Private _QuemRPen_ppwpr_J As JoinCondition = Nothing
		Private _QdoLPen_ppwpr_J As JoinCondition = Nothing
		Private _NumPen_ppwpr_J As JoinCondition = Nothing
	
		''' <summary>
		''' Each property looks up its bare column name among the JoinParameter's conditions. It
		''' creates an Equal condition tagged with this table's name only when none exists, so
		''' repeated reads, even through different JoinClause wrappers, return the same condition.
		''' </summary>
		<ComVisible(false)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumResp_ppwpr() As JoinCondition
				Get
					Dim where As JoinCondition
					' AddJoinCondition called with no FromJoinClause looks up this same bare-name
					' text, so a condition created there is found here as well.
					If  Me._clause.JoinConditions.ContainsKey("NumResp_ppwpr") Then
						where = Me._clause.JoinConditions.Item("NumResp_ppwpr") 
					Else
						where = New JoinCondition("NumResp_ppwpr", Parameters.NumResp_ppwpr, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaPassoWorkflowPendRespostas")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVtwf_ppwpr() As JoinCondition
				Get
					Dim where As JoinCondition
					If  Me._clause.JoinConditions.ContainsKey("NumVtwf_ppwpr") Then
						where = Me._clause.JoinConditions.Item("NumVtwf_ppwpr") 
					Else
						where = New JoinCondition("NumVtwf_ppwpr", Parameters.NumVtwf_ppwpr, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaPassoWorkflowPendRespostas")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPasso_ppwpr() As JoinCondition
				Get
					Dim where As JoinCondition
					If  Me._clause.JoinConditions.ContainsKey("NumPasso_ppwpr") Then
						where = Me._clause.JoinConditions.Item("NumPasso_ppwpr") 
					Else
						where = New JoinCondition("NumPasso_ppwpr", Parameters.NumPasso_ppwpr, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaPassoWorkflowPendRespostas")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoResp_ppwpr() As JoinCondition
				Get
					Dim where As JoinCondition
					If  Me._clause.JoinConditions.ContainsKey("TipoResp_ppwpr") Then
						where = Me._clause.JoinConditions.Item("TipoResp_ppwpr") 
					Else
						where = New JoinCondition("TipoResp_ppwpr", Parameters.TipoResp_ppwpr, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaPassoWorkflowPendRespostas")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property QuemRPen_ppwpr() As JoinCondition
				Get
					Dim where As JoinCondition
					If  Me._clause.JoinConditions.ContainsKey("QuemRPen_ppwpr") Then
						where = Me._clause.JoinConditions.Item("QuemRPen_ppwpr") 
					Else
						where = New JoinCondition("QuemRPen_ppwpr", Parameters.QuemRPen_ppwpr, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaPassoWorkflowPendRespostas")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property QdoLPen_ppwpr() As JoinCondition
				Get
					Dim where As JoinCondition
					If  Me._clause.JoinConditions.ContainsKey("QdoLPen_ppwpr") Then
						where = Me._clause.JoinConditions.Item("QdoLPen_ppwpr") 
					Else
						where = New JoinCondition("QdoLPen_ppwpr", Parameters.QdoLPen_ppwpr, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaPassoWorkflowPendRespostas")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPen_ppwpr() As JoinCondition
				Get
					Dim where As JoinCondition
					If  Me._clause.JoinConditions.ContainsKey("NumPen_ppwpr") Then
						where = Me._clause.JoinConditions.Item("NumPen_ppwpr") 
					Else
						where = New JoinCondition("NumPen_ppwpr", Parameters.NumPen_ppwpr, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaPassoWorkflowPendRespostas")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
		
	''' <summary>
	''' Indexing by alias returns a new JoinClause over the stored JoinParameter, or Nothing when
	''' the alias is not in the list. Callers must check for Nothing before using the result.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause

			Get
				If  MyBase.Contains(JoinedAlias) Then
					Return(new JoinClause(MyBase.Item(JoinedAlias)))
				End If
	
				Return Nothing
			End Get
	
		End Property
	End Class

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Created and handed to the Query through SetJoins only on first access. Later reads return
	''' the same instance without calling SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins =  New JoinsProxy()
				Me.Query.SetJoins(_joins)

			End If
	
			Return _joins
		End Get
	End Property
	
	#End Region	

	''' <summary>
	''' QuerySource is the table name used in the generated INSERT, DELETE and SELECT text and in
	''' the registration of where parameters.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "PendenciaPassoWorkflowPendRespostas"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Reads every row with no filter and returns whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function
	
	''' <summary>
	''' Binds the seven key values in alphabetical order, matching GetPrimaryKeyFields and the
	''' delete command.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(NumPasso_ppwpr As short, NumPen_ppwpr As short, NumResp_ppwpr As Integer, NumVtwf_ppwpr As Integer, QdoLPen_ppwpr As DateTime, QuemRPen_ppwpr As String, TipoResp_ppwpr As Byte) As Boolean
		Dim where As New ListDictionary
		Dim whereClause As String = ""
			
		where.Add(Parameters.NumPasso_ppwpr, NumPasso_ppwpr)
		where.Add(Parameters.NumPen_ppwpr, NumPen_ppwpr)
		where.Add(Parameters.NumResp_ppwpr, NumResp_ppwpr)
		where.Add(Parameters.NumVtwf_ppwpr, NumVtwf_ppwpr)
		where.Add(Parameters.QdoLPen_ppwpr, QdoLPen_ppwpr)
		where.Add(Parameters.QuemRPen_ppwpr, QuemRPen_ppwpr)
		where.Add(Parameters.TipoResp_ppwpr, TipoResp_ppwpr)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(where)
		' whereClause is still empty at this point, so this line ends with WHERE, and the
		' predicate from GetWherePrimaryKey is appended only in the LoadFromSql call below. The
		' final text is the parameter declarations, then SELECT * FROM
		' [PendenciaPassoWorkflowPendRespostas] WHERE, followed by that predicate.
		sql &= "SELECT * FROM [" & QuerySource & "] WHERE " & whereClause
		whereClause = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & whereClause, where)

	End Function

	''' <summary>
	''' Only the not-null check runs. Throw without an argument rethrows the exception with its
	''' original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objPendenciaPassoWorkflowPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)
		Try
			ValidaDadosNotNull(objPendenciaPassoWorkflowPendRespostasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal NumPasso_ppwpr As Short, ByVal NumPen_ppwpr As Short, ByVal NumResp_ppwpr As Integer, ByVal NumVtwf_ppwpr As Integer, ByVal QdoLPen_ppwpr As DateTime, ByVal QuemRPen_ppwpr As String, ByVal TipoResp_ppwpr As Byte)

	End Sub

	''' <summary>
	''' Collects every failing field before throwing, so a single exception names them all. A
	''' Nothing QuemRPen_ppwpr together with a date equal to the CDate constant gives campos =
	''' 'QuemRPen_ppwpr,QdoLPen_ppwpr,', trailing comma included. The other five fields are value
	''' types and are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPendenciaPassoWorkflowPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)
		Dim campos As String = ""
		Try
			If objPendenciaPassoWorkflowPendRespostasInfo.QuemRPen_ppwpr Is Nothing Then
				campos &= "QuemRPen_ppwpr,"
			End If
			If objPendenciaPassoWorkflowPendRespostasInfo.QdoLPen_ppwpr = CDate("#12:00:00 AM#") Then
				campos &= "QdoLPen_ppwpr,"
			End If
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Works as an upsert into the loaded recordset. When rows are loaded, FindByPrimaryKey looks
	''' for the Info's key, and a new row is added only when the search ends at EOF; otherwise the
	''' found row stays current and is overwritten. When no rows are loaded a new row is always
	''' added. Validation runs first, so a rejected Info leaves the recordset unchanged.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPendenciaPassoWorkflowPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)
		Try
			ValidaDados(objPendenciaPassoWorkflowPendRespostasInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objPendenciaPassoWorkflowPendRespostasInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' These assignments go to whichever row is current after the branch above, and they
			' include the key columns.
			Me.NumResp_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.NumResp_ppwpr
			Me.NumVtwf_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.NumVtwf_ppwpr
			Me.NumPasso_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.NumPasso_ppwpr
			Me.TipoResp_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.TipoResp_ppwpr
			Me.QuemRPen_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.QuemRPen_ppwpr
			Me.QdoLPen_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.QdoLPen_ppwpr
			Me.NumPen_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.NumPen_ppwpr
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the Info, then delegates to the base Insert. Unlike AddNew, this method does not
	''' itself move the recordset or add a row to it.
	''' </summary>
	Public Overloads Sub Insert(ByVal objPendenciaPassoWorkflowPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)
		Try
			ValidaDados(objPendenciaPassoWorkflowPendRespostasInfo)
			MyBase.Insert(objPendenciaPassoWorkflowPendRespostasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the Info, then delegates to the base Alter, which receives the Info unchanged.
	''' </summary>
	Public Overloads Sub Alter(ByVal objPendenciaPassoWorkflowPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)
		Try
			ValidaDados(objPendenciaPassoWorkflowPendRespostasInfo)
			MyBase.Alter(objPendenciaPassoWorkflowPendRespostasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Packs the seven key values into an Info and routes through the Info overload, so both
	''' overloads share one deletion path.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumPasso_ppwpr As Short, ByVal NumPen_ppwpr As Short, ByVal NumResp_ppwpr As Integer, ByVal NumVtwf_ppwpr As Integer, ByVal QdoLPen_ppwpr As DateTime, ByVal QuemRPen_ppwpr As String, ByVal TipoResp_ppwpr As Byte)
		Try
			ValidaDELETE(NumPasso_ppwpr, NumPen_ppwpr, NumResp_ppwpr, NumVtwf_ppwpr, QdoLPen_ppwpr, QuemRPen_ppwpr, TipoResp_ppwpr)
			Dim info As New PendenciaPassoWorkflowPendRespostasInfo()
			info.NumPasso_ppwpr = NumPasso_ppwpr
			info.NumPen_ppwpr = NumPen_ppwpr
			info.NumResp_ppwpr = NumResp_ppwpr
			info.NumVtwf_ppwpr = NumVtwf_ppwpr
			info.QdoLPen_ppwpr = QdoLPen_ppwpr
			info.QuemRPen_ppwpr = QuemRPen_ppwpr
			info.TipoResp_ppwpr = TipoResp_ppwpr
			Delete(info)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base first. Then, if rows are loaded, it also removes the matching row
	''' from the recordset. Position and filter are saved before FindByPrimaryKey repositions the
	''' recordset and are restored afterwards, so the caller's view keeps its place. When the row is
	''' not in the recordset, only the base delete takes effect.
	''' </summary>
	Public Overloads Sub Delete(ByVal objPendenciaPassoWorkflowPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)
		Dim entidade As New PendenciaPassoWorkflowPendRespostas()
		Try
			ValidaDELETE(objPendenciaPassoWorkflowPendRespostasInfo.NumPasso_ppwpr, objPendenciaPassoWorkflowPendRespostasInfo.NumPen_ppwpr, objPendenciaPassoWorkflowPendRespostasInfo.NumResp_ppwpr, objPendenciaPassoWorkflowPendRespostasInfo.NumVtwf_ppwpr, objPendenciaPassoWorkflowPendRespostasInfo.QdoLPen_ppwpr, objPendenciaPassoWorkflowPendRespostasInfo.QuemRPen_ppwpr, objPendenciaPassoWorkflowPendRespostasInfo.TipoResp_ppwpr)
			MyBase.Delete(objPendenciaPassoWorkflowPendRespostasInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' Only the seven key fields are copied into a fresh Info for the search.
				Dim info As New PendenciaPassoWorkflowPendRespostasInfo()
				info.NumPasso_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.NumPasso_ppwpr
				info.NumPen_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.NumPen_ppwpr
				info.NumResp_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.NumResp_ppwpr
				info.NumVtwf_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.NumVtwf_ppwpr
				info.QdoLPen_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.QdoLPen_ppwpr
				info.QuemRPen_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.QuemRPen_ppwpr
				info.TipoResp_ppwpr = objPendenciaPassoWorkflowPendRespostasInfo.TipoResp_ppwpr
				MyBase.FindByPrimaryKey(info)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Both the Delete and the AcceptChanges use adAffectCurrent, so only the row
					' that was found is affected.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Fields are copied only when there is a current row, that is, when the recordset is at
	''' neither BOF nor EOF. Otherwise an Info with default values is returned.
	''' </summary>
	Public Function GetInfoData() As PendenciaPassoWorkflowPendRespostasInfo
		Dim info As New PendenciaPassoWorkflowPendRespostasInfo()
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			info.NumResp_ppwpr = Me.NumResp_ppwpr
			info.NumVtwf_ppwpr = Me.NumVtwf_ppwpr
			info.NumPasso_ppwpr = Me.NumPasso_ppwpr
			info.TipoResp_ppwpr = Me.TipoResp_ppwpr
			info.QuemRPen_ppwpr = Me.QuemRPen_ppwpr
			info.QdoLPen_ppwpr = Me.QdoLPen_ppwpr
			info.NumPen_ppwpr = Me.NumPen_ppwpr
		End If
		Return info
	End Function
	
		#Region "ColumnNames"
	''' <summary>
	''' Exposed to COM through ComClass. It returns the same names as the ColumnNames constants, and
	''' those constants are hidden from COM by ComVisible(false).
	''' </summary>
	<ComClass()>
	Public class PendenciaPassoWorkflowPendRespostasColumnNames 

		Public Sub New()
		End Sub

		Public ReadOnly Property NumResp_ppwpr() As String
			Get
				Return "NumResp_ppwpr"
			End Get
		End Property

		Public ReadOnly Property NumVtwf_ppwpr() As String
			Get
				Return "NumVtwf_ppwpr"
			End Get
		End Property

		Public ReadOnly Property NumPasso_ppwpr() As String
			Get
				Return "NumPasso_ppwpr"
			End Get
		End Property

		Public ReadOnly Property TipoResp_ppwpr() As String
			Get
				Return "TipoResp_ppwpr"
			End Get
		End Property

		Public ReadOnly Property QuemRPen_ppwpr() As String
			Get
				Return "QuemRPen_ppwpr"
			End Get
		End Property

		Public ReadOnly Property QdoLPen_ppwpr() As String
			Get
				Return "QdoLPen_ppwpr"
			End Get
		End Property

		Public ReadOnly Property NumPen_ppwpr() As String
			Get
				Return "NumPen_ppwpr"
			End Get
		End Property

	End Class

	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private _aih As PendenciaPassoWorkflowPendRespostasColumnNames
	Public Function ColumnNamesCOM() As PendenciaPassoWorkflowPendRespostasColumnNames
		If _aih Is Nothing Then
			_aih = New PendenciaPassoWorkflowPendRespostasColumnNames()
		End If
			
		Return _aih
	End Function

	<ComVisible(false)> Public class ColumnNames

		Public Const NumResp_ppwpr As String = "NumResp_ppwpr"
		Public Const NumVtwf_ppwpr As String = "NumVtwf_ppwpr"
		Public Const NumPasso_ppwpr As String = "NumPasso_ppwpr"
		Public Const TipoResp_ppwpr As String = "TipoResp_ppwpr"
		Public Const QuemRPen_ppwpr As String = "QuemRPen_ppwpr"
		Public Const QdoLPen_ppwpr As String = "QdoLPen_ppwpr"
		Public Const NumPen_ppwpr As String = "NumPen_ppwpr"

	End Class
	
	#End Region	
	
	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access, so nothing is cached in this class.
	''' CreateParameters, GetDeleteCommand and LoadByPrimaryKey each get the result of a separate
	''' call. Only QuemRPen_ppwpr is given a size (VarChar, 8); the other properties pass 0.
	''' </summary>
	<ComVisible(false)> Public class Parameters 
		
		Public Shared ReadOnly Property NumResp_ppwpr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumResp_ppwpr", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVtwf_ppwpr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVtwf_ppwpr", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumPasso_ppwpr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPasso_ppwpr", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoResp_ppwpr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoResp_ppwpr", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property QuemRPen_ppwpr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QuemRPen_ppwpr", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property QdoLPen_ppwpr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QdoLPen_ppwpr", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumPen_ppwpr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPen_ppwpr", SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "Sugeridos"
		
	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot and the column name to
	''' the base GetField.
	''' </summary>
	Private Class MyFields
		Public Property NumResp_ppwpr As Field
		Public Property NumVtwf_ppwpr As Field
		Public Property NumPasso_ppwpr As Field
		Public Property TipoResp_ppwpr As Field
		Public Property QuemRPen_ppwpr As Field
		Public Property QdoLPen_ppwpr As Field
		Public Property NumPen_ppwpr As Field
	End Class
		
	Private fields As New MyFields()

	''' <summary>
	''' (Relação de Respostas de Perguntas salvas nos Passos do Vínculo do Template de Workflow) - Chave Primária 
	''' </summary>
	Public Overridable Property NumResp_ppwpr As Integer
		Get
			' Reads the column from the current row through GetInteger, and the setter writes
			' through SetInteger. Which row is current depends on earlier cursor moves, such as
			' Item, AddNew or FindByPrimaryKey.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumResp_ppwpr, "NumResp_ppwpr"))
		End Get

		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumResp_ppwpr, "NumResp_ppwpr"), value)
		End Set
	End Property

	''' <summary>
	''' (Chave Primária) - Chave Primária 
	''' </summary>
	Public Overridable Property NumVtwf_ppwpr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVtwf_ppwpr, "NumVtwf_ppwpr"))
		End Get

		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVtwf_ppwpr, "NumVtwf_ppwpr"), value)
		End Set
	End Property

	''' <summary>
	''' (Chave Primária e Chave Estrangeira para a Tabela ResposPossivWorkflow) - Chave Primária 
	''' </summary>
	Public Overridable Property NumPasso_ppwpr As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumPasso_ppwpr, "NumPasso_ppwpr"))
		End Get

		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumPasso_ppwpr, "NumPasso_ppwpr"), value)
		End Set
	End Property

	''' <summary>
	''' (Tipo da resposta = d0 - Data / 6 - Num - Inteiro / 7 - Num Decimal / 8 - Monetário / s - String) - Chave Primária 
	''' </summary>
	Public Overridable Property TipoResp_ppwpr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoResp_ppwpr, "TipoResp_ppwpr"))
		End Get

		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoResp_ppwpr, "TipoResp_ppwpr"), value)
		End Set
	End Property

	''' <summary>
	''' (Quem respondeu a pendência) - Chave Primária 
	''' </summary>
	Public Overridable Property QuemRPen_ppwpr As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.QuemRPen_ppwpr, "QuemRPen_ppwpr"))
		End Get

		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.QuemRPen_ppwpr, "QuemRPen_ppwpr"), value)
		End Set
	End Property

	''' <summary>
	''' (Data da Lib FISS) - Chave Primária 
	''' </summary>
	Public Overridable Property QdoLPen_ppwpr As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.QdoLPen_ppwpr, "QdoLPen_ppwpr"))
		End Get

		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.QdoLPen_ppwpr, "QdoLPen_ppwpr"), value)
		End Set
	End Property

	''' <summary>
	''' (Chave Primária e Chave Estrangeira para a Tabela ItensPendencia) - Chave Primária 
	''' </summary>
	Public Overridable Property NumPen_ppwpr As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumPen_ppwpr, "NumPen_ppwpr"))
		End Get

		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumPen_ppwpr, "NumPen_ppwpr"), value)
		End Set
	End Property


#Region "Propriedades String para atribuição de valores a colunas Text e suas Conversões"

	''' <summary>
	''' An empty string maps to NULL in both directions: a NULL column reads as String.Empty, and
	''' assigning String.Empty calls SetColumnNull. In Visual Basic, Nothing compares equal to
	''' String.Empty, so assigning Nothing also writes NULL. Any other text goes through
	''' SetIntegerAsString and then the typed property, so '42' sets NumResp_ppwpr to 42.
	''' </summary>
	Public Overridable Property s_NumResp_ppwpr As String
		Get
			If Me.IsColumnNull("NumResp_ppwpr") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumResp_ppwpr, "NumResp_ppwpr"))
			End If
		End Get

		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumResp_ppwpr")
			Else
				Me.NumResp_ppwpr = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVtwf_ppwpr As String
		Get
			If Me.IsColumnNull("NumVtwf_ppwpr") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVtwf_ppwpr, "NumVtwf_ppwpr"))
			End If
		End Get

		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumVtwf_ppwpr")
			Else
				Me.NumVtwf_ppwpr = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same pattern with Short conversions. What happens to text that is not numeric or
	''' is outside the Short range is decided by SetShortAsString.
	''' </summary>
	Public Overridable Property s_NumPasso_ppwpr As String
		Get
			If Me.IsColumnNull("NumPasso_ppwpr") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPasso_ppwpr, "NumPasso_ppwpr"))
			End If
		End Get

		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumPasso_ppwpr")
			Else
				Me.NumPasso_ppwpr = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same pattern for the Byte column, whose parameter is TinyInt with a range of 0
	''' to 255.
	''' </summary>
	Public Overridable Property s_TipoResp_ppwpr As String
		Get
			If Me.IsColumnNull("TipoResp_ppwpr") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoResp_ppwpr, "TipoResp_ppwpr"))
			End If
		End Get

		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoResp_ppwpr")
			Else
				Me.TipoResp_ppwpr = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Unlike the other columns, this text column cannot be set to an empty value through this
	''' property, because an empty string always becomes NULL.
	''' </summary>
	Public Overridable Property s_QuemRPen_ppwpr As String
		Get
			If Me.IsColumnNull("QuemRPen_ppwpr") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.QuemRPen_ppwpr, "QuemRPen_ppwpr"))
			End If
		End Get

		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QuemRPen_ppwpr")
			Else
				Me.QuemRPen_ppwpr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same pattern. Date text is converted by SetDateTimeAsString, and a NULL column
	''' reads as String.Empty rather than as a date.
	''' </summary>
	Public Overridable Property s_QdoLPen_ppwpr As String
		Get
			If Me.IsColumnNull("QdoLPen_ppwpr") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.QdoLPen_ppwpr, "QdoLPen_ppwpr"))
			End If
		End Get

		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("QdoLPen_ppwpr")
			Else
				Me.QdoLPen_ppwpr = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPen_ppwpr As String
		Get
			If Me.IsColumnNull("NumPen_ppwpr") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPen_ppwpr, "NumPen_ppwpr"))
			End If
		End Get

		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumPen_ppwpr")
			Else
				Me.NumPen_ppwpr = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


#End Region  'Propriedades String para atribuição de valores a colunas Text e suas Conversões

#End Region 'Sugeridos

End Class
