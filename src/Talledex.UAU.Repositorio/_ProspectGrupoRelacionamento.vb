' Maps the ProspectGrupoRelacionamento table onto an ADO-backed entity. Typed properties read and
' write the eight columns of the current row, and the generated INSERT and UPDATE commands bind
' those same columns in one fixed order. Where, Aggregate and Joins hand out lazily created
' builders that register WhereParameter, AggregateParameter and JoinCondition objects on the
' entity's Query, caching them per column. AddNew, Insert and Alter run a not-null check on a
' ProspectGrupoRelacionamentoInfo before writing. Delete removes a row by its three integer key
' columns in the database and then in the rows already loaded.
Imports Talledex.UAU.DAL, UAUADODB, System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Base for the concrete entity. Members used here but not declared here, such as RowCount,
''' DefaultView, MoveNext, IsColumnNull, GetWherePrimaryKey and LoadFromSql, are inherited through
''' SqlClientEntity.
''' </summary>
Public MustInherit Class _ProspectGrupoRelacionamento 
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' There is one MyFields per entity instance. Each typed property passes its own slot to
	''' GetField, together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource is the table name used by every statement built here and by every where
		' parameter. It is bracketed in INSERT, DELETE and the key load, but not in LoadAll.
		Me.QuerySource = "ProspectGrupoRelacionamento"
	End Sub

	''' <summary>
	''' Adds a blank row through the base, with no validation and no key lookup, unlike the Info
	''' overload further down.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' No values are bound, so the list is passed as Nothing and the query reads every row of
		' the table.
		Dim parameterList As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameterList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

		#Region "Where Clause"
		''' <summary>
		''' Each column property of this clause returns a cached parameter, so reading
		''' Where.NumProsp_pgr several times registers one condition. Reading TearOff.NumProsp_pgr
		''' directly registers a new one on every read.
		''' </summary>
		<ComVisible(False)> _
		Public Class WhereClause

			Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
				Me._entity = entity
			End Sub
	
			''' <summary>
			''' The tear-off holds nothing but its clause, so one instance created on first use
			''' serves for the life of the clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffWhereParameter
	
		''' <summary>
		''' Only the first read after construction or after WhereClauseReset goes through TearOff
		''' and so adds a parameter to the query. Later reads return the cached object. The same
		''' pattern repeats for the other seven columns.
		''' </summary>
		Public ReadOnly Property NumProsp_pgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumProsp_pgr_W Is Nothing Then
					_NumProsp_pgr_W = TearOff.NumProsp_pgr
				End If
				Return _NumProsp_pgr_W
			End Get
		End Property
		Public ReadOnly Property NumGrlc_pgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumGrlc_pgr_W Is Nothing Then
					_NumGrlc_pgr_W = TearOff.NumGrlc_pgr
				End If
				Return _NumGrlc_pgr_W
			End Get
		End Property
		Public ReadOnly Property Num_pgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Num_pgr_W Is Nothing Then
					_Num_pgr_W = TearOff.Num_pgr
				End If
				Return _Num_pgr_W
			End Get
		End Property
		Public ReadOnly Property DataCad_pgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_pgr_W Is Nothing Then
					_DataCad_pgr_W = TearOff.DataCad_pgr
				End If
				Return _DataCad_pgr_W
			End Get
		End Property
		Public ReadOnly Property DataFim_pgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataFim_pgr_W Is Nothing Then
					_DataFim_pgr_W = TearOff.DataFim_pgr
				End If
				Return _DataFim_pgr_W
			End Get
		End Property
		Public ReadOnly Property UsrCad_pgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_pgr_W Is Nothing Then
					_UsrCad_pgr_W = TearOff.UsrCad_pgr
				End If
				Return _UsrCad_pgr_W
			End Get
		End Property
		Public ReadOnly Property Empresa_pgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Empresa_pgr_W Is Nothing Then
					_Empresa_pgr_W = TearOff.Empresa_pgr
				End If
				Return _Empresa_pgr_W
			End Get
		End Property
		Public ReadOnly Property Obra_pgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Obra_pgr_W Is Nothing Then
					_Obra_pgr_W = TearOff.Obra_pgr
				End If
				Return _Obra_pgr_W
			End Get
		End Property


			''' <summary>
			''' Nothing in one of these slots means the column has no condition registered through
			''' the cached properties since the last reset.
			''' </summary>
			Private _NumProsp_pgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _NumGrlc_pgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Num_pgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _DataCad_pgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _DataFim_pgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _UsrCad_pgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Empresa_pgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Obra_pgr_W As Talledex.UAU.DAL.WhereParameter = Nothing

			''' <summary>
			''' Clears the caches and the query's where list together. If only the query were
			''' flushed, a later read would return a cached parameter that is no longer in the
			''' query. If only the caches were cleared, the next read would add a second condition
			''' for the same column.
			''' </summary>
			Public Sub WhereClauseReset()

			_NumProsp_pgr_W = Nothing
			_NumGrlc_pgr_W = Nothing
			_Num_pgr_W = Nothing
			_DataCad_pgr_W = Nothing
			_DataFim_pgr_W = Nothing
			_UsrCad_pgr_W = Nothing
			_Empresa_pgr_W = Nothing
			_Obra_pgr_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _entity As Talledex.UAU.DAL.BusinessEntity
		#Region "TearOff's"
	''' <summary>
	''' Builds an equality WhereParameter for one column, registers it on the entity's Query under
	''' QuerySource, and returns it so the caller can configure it further.
	''' </summary>
	<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read constructs and registers a new parameter; nothing here checks whether the
			''' column already has a condition. The Parameters object supplies the ADO type and size
			''' for the comparison.
			''' </summary>
			Public ReadOnly Property NumProsp_pgr() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumProsp_pgr, Parameters.NumProsp_pgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' The table name travels with the parameter, which ties the condition to this
					' entity's QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumGrlc_pgr() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumGrlc_pgr, Parameters.NumGrlc_pgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Num_pgr() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_pgr, Parameters.Num_pgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_pgr() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_pgr, Parameters.DataCad_pgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataFim_pgr() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataFim_pgr, Parameters.DataFim_pgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrCad_pgr() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_pgr, Parameters.UsrCad_pgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Empresa_pgr() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_pgr, Parameters.Empresa_pgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Obra_pgr() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim param As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_pgr, Parameters.Obra_pgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		End Class

		''' <summary>
		''' Created on the first read and kept, so every caller of Where shares the same caches and
		''' the same reset.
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
		''' Mirrors WhereClause for aggregates: cached per-column properties, a tear-off that
		''' registers on every read, and a reset that clears both the caches and the query's
		''' aggregate list.
		''' </summary>
		<ComVisible(False)> _
		Public Class AggregateClause

			Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
				Me._entity = entity
			End Sub
		
			''' <summary>
			''' Created once per clause on first use, because the tear-off carries no state beyond
			''' the clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' The cache means a repeated read of Aggregate.NumProsp_pgr adds one aggregate to the
		''' query. The other seven columns follow the same rule.
		''' </summary>
		Public ReadOnly Property NumProsp_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumProsp_pgr_W Is Nothing Then
					_NumProsp_pgr_W = TearOff.NumProsp_pgr
				End If
				Return _NumProsp_pgr_W
			End Get
		End Property
		Public ReadOnly Property NumGrlc_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumGrlc_pgr_W Is Nothing Then
					_NumGrlc_pgr_W = TearOff.NumGrlc_pgr
				End If
				Return _NumGrlc_pgr_W
			End Get
		End Property
		Public ReadOnly Property Num_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Num_pgr_W Is Nothing Then
					_Num_pgr_W = TearOff.Num_pgr
				End If
				Return _Num_pgr_W
			End Get
		End Property
		Public ReadOnly Property DataCad_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataCad_pgr_W Is Nothing Then
					_DataCad_pgr_W = TearOff.DataCad_pgr
				End If
				Return _DataCad_pgr_W
			End Get
		End Property
		Public ReadOnly Property DataFim_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataFim_pgr_W Is Nothing Then
					_DataFim_pgr_W = TearOff.DataFim_pgr
				End If
				Return _DataFim_pgr_W
			End Get
		End Property
		Public ReadOnly Property UsrCad_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrCad_pgr_W Is Nothing Then
					_UsrCad_pgr_W = TearOff.UsrCad_pgr
				End If
				Return _UsrCad_pgr_W
			End Get
		End Property
		Public ReadOnly Property Empresa_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Empresa_pgr_W Is Nothing Then
					_Empresa_pgr_W = TearOff.Empresa_pgr
				End If
				Return _Empresa_pgr_W
			End Get
		End Property
		Public ReadOnly Property Obra_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Obra_pgr_W Is Nothing Then
					_Obra_pgr_W = TearOff.Obra_pgr
				End If
				Return _Obra_pgr_W
			End Get
		End Property

		Private _NumProsp_pgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumGrlc_pgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Num_pgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataCad_pgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataFim_pgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrCad_pgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Empresa_pgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Obra_pgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing

			''' <summary>
			''' Nulls every cache and flushes the query's aggregates in one step, for the same
			''' reason as WhereClauseReset: cache and query must not disagree.
			''' </summary>
			Public Sub AggregateClauseReset()

		_NumProsp_pgr_W = Nothing
		_NumGrlc_pgr_W = Nothing
		_Num_pgr_W = Nothing
		_DataCad_pgr_W = Nothing
		_DataFim_pgr_W = Nothing
		_UsrCad_pgr_W = Nothing
		_Empresa_pgr_W = Nothing
		_Obra_pgr_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			Private _entity As Talledex.UAU.DAL.BusinessEntity
		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Aggregate parameters are added with only the column name and the ADO parameter. No table
		''' name or operand is passed, unlike the where tear-off.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Every read creates a new AggregateParameter and adds it to the query.
		''' </summary>
		Public ReadOnly Property NumProsp_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumProsp_pgr, Parameters.NumProsp_pgr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
		End Property
		Public ReadOnly Property NumGrlc_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumGrlc_pgr, Parameters.NumGrlc_pgr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
		End Property
		Public ReadOnly Property Num_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_pgr, Parameters.Num_pgr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
		End Property
		Public ReadOnly Property DataCad_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_pgr, Parameters.DataCad_pgr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
		End Property
		Public ReadOnly Property DataFim_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataFim_pgr, Parameters.DataFim_pgr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
		End Property
		Public ReadOnly Property UsrCad_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_pgr, Parameters.UsrCad_pgr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
		End Property
		Public ReadOnly Property Empresa_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_pgr, Parameters.Empresa_pgr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
		End Property
		Public ReadOnly Property Obra_pgr() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim param As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_pgr, Parameters.Obra_pgr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		End Class

		''' <summary>
		''' Lazily created and kept, so aggregate caches persist until AggregateClauseReset.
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
	''' Builds a positional INSERT from the same parameter list that CreateParameters fills. The
	''' column list and the placeholders therefore always match it in count and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			Dim cmd As Command = New CommandClass()
		Dim sbColumns, sbParameters As System.Text.StringBuilder
		sbColumns = New System.Text.StringBuilder
		sbParameters = New System.Text.StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The eight parameters must be appended before the loop, because the column and value
		' lists are read from cmd.Parameters.
		Me.CreateParameters(cmd)
    
        ' Ajusta os nomes das colunas
		For Each p As Parameter In cmd.Parameters
			' Parameter names carry an @ prefix, and stripping it gives the column name; for
			' example, @Empresa_pgr becomes [Empresa_pgr],.
			sbColumns.Append("[" & p.Name.Replace("@","") & "]")
        sbColumns.Append(",")
        ' ADO binds ? placeholders by position, so the nth ? takes the nth parameter appended by
        ' CreateParameters.
        sbParameters.Append("?")
        sbParameters.Append(",")
    Next
		' ToString(0, Length - 1) drops the trailing comma, which needs at least one parameter.
		' With the eight from CreateParameters the result is INSERT INTO
		' [ProspectGrupoRelacionamento] ([NumProsp_pgr],...,[Obra_pgr]) VALUES (?,?,?,?,?,?,?,?).
		cmd.CommandText = _
		String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " _
			, Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1) _
			 ,sbParameters.ToString(0, sbParameters.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Binds all eight column parameters and lets the base class build the UPDATE text from that
	''' collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Ajusta os nomes das colunas
		Me.CreateParameters(cmd)
		' GetSQLUpdate receives the parameters in the order CreateParameters appends them, so
		' reordering that method changes what is passed here too.
		Dim sql As String = MyBase.GetSQLUpdate(cmd.Parameters)
		cmd.CommandText = sql
		Return cmd
	End Function

	''' <summary>
	''' Binds only the three key columns, so the command depends on nothing but the row's key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			cmd.Parameters.Append(Parameters.NumProsp_pgr)
		cmd.Parameters.Append(Parameters.NumGrlc_pgr)
		cmd.Parameters.Append(Parameters.Num_pgr)

		' The command text starts with what CriaDeclaracaoParametros returns for these three
		' parameters. The DELETE is appended after it, with the condition text from
		' GetWherePrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

		Return cmd
	End Function 'GetDeletecommand

	''' <summary>
	''' Appends all eight column parameters: the three key columns first, then the rest. Insert and
	''' update both read this list, so a column added here reaches both commands.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumProsp_pgr)
		cmd.Parameters.Append(Parameters.NumGrlc_pgr)
		cmd.Parameters.Append(Parameters.Num_pgr)
		cmd.Parameters.Append(Parameters.DataCad_pgr)
		cmd.Parameters.Append(Parameters.DataFim_pgr)
		cmd.Parameters.Append(Parameters.UsrCad_pgr)
		cmd.Parameters.Append(Parameters.Empresa_pgr)
		cmd.Parameters.Append(Parameters.Obra_pgr)


	End Sub 'CreateParameters

	''' <summary>
	''' The three integer columns that identify a row. Each has an Int parameter in Parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"NumGrlc_pgr", "NumProsp_pgr","Num_pgr"}
	End Function


''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
''' Index 2 gives Rewind, Pos 1 and two MoveNext calls, landing on the third row.
''' </summary>
Public Sub Item(ByVal Index As Integer)
	Dim i, Pos, EndPos As Integer
	' An Index at or beyond RowCount moves to the last row. For example, with RowCount 3,
	' Index 5 gives two MoveNext calls from the first row.
	If Index >= Me.RowCount Then
		Me.Rewind()
		' With RowCount 0, any Index of zero or more comes here. EndPos is then -2, so the loop
		' does not run and the cursor is only rewound. RowCount 1 gives EndPos -1, which also
		' means no moves.
		EndPos = Me.RowCount - 2
		For i = 0 To EndPos
			Me.MoveNext()
		Next
	Else
		' A zero or negative Index stays on the first row instead of stepping backwards.
		If Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			Pos = Index - 1
			For i = 0 To Pos
				Me.MoveNext()
			Next
		End If
	End If
End Sub

	''' <summary>
	''' Built on the first read and handed to Query.SetJoins exactly once. Later reads return the
	''' same proxy, so joins added through it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins as JoinsProxy = Nothing
	
	''' <summary>
	''' The arguments come in NumGrlc, NumProsp, Num order, which is the order of
	''' GetPrimaryKeyFields. The values are then bound by parameter, not by position in the
	''' signature.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal NumGrlc_pgr As Integer, ByVal NumProsp_pgr As Integer, ByVal Num_pgr As Integer) As Boolean
			 			Dim parameterList As ListDictionary = New ListDictionary
    		 			Dim wherePrimaryKey As String = ""
		
		
		' The ListDictionary keys are parameter objects and its values are the arguments. For
		' example, keys 3, 7 and 1 give @NumProsp_pgr=7, @NumGrlc_pgr=3 and @Num_pgr=1.
		parameterList.Add(_ProspectGrupoRelacionamento.Parameters.NumProsp_pgr,NumProsp_pgr)
		parameterList.Add(_ProspectGrupoRelacionamento.Parameters.NumGrlc_pgr,NumGrlc_pgr)
		parameterList.Add(_ProspectGrupoRelacionamento.Parameters.Num_pgr,Num_pgr)
		
		' The text from CriaDeclaracaoParametros for the three parameters comes first, and the
		' SELECT is appended after it.
		Dim cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
		' wherePrimaryKey is still an empty string at this point, so this line ends at WHERE. The
		' condition text is joined on in the LoadFromSql call below.
		cmd += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = Me.GetWherePrimaryKey
		' cmd & wherePrimaryKey completes the statement after GetWherePrimaryKey has been read.
		' The Boolean returned is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql(cmd & wherePrimaryKey, parameterList, UAUADODB.CommandTypeEnum.adCmdText)

	End Function	

	''' <summary>
	''' Validation step shared by AddNew, Insert and Alter. The Catch only rethrows, so exceptions
	''' leave with their original stack.
	''' </summary>
	Private sub ValidaDados(ByVal objProspectGrupoRelacionamentoInfo As ProspectGrupoRelacionamentoInfo )

	Try

			Me.ValidaDadosNotNull(objProspectGrupoRelacionamentoInfo)


	Catch ex As System.Exception
		Throw
	End Try

	End Sub

	Private sub ValidaDELETE (ByVal NumGrlc_pgr As Integer, ByVal NumProsp_pgr As Integer, ByVal Num_pgr As Integer)

	End Sub

''' <summary>
''' Collects every missing required column before throwing once, so a single exception names all of
''' them.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objProspectGrupoRelacionamentoInfo As ProspectGrupoRelacionamentoInfo)
Dim msgerro As String = ""
Try
	' DataCad_pgr counts as missing when it equals the date CDate makes from that midnight string.
	' Any other date passes.
	If objProspectGrupoRelacionamentoInfo.DataCad_pgr = CDate("#12:00:00 AM#")  Then
		msgerro += "DataCad_pgr,"
	End If
	' Only Nothing counts as missing; an empty string passes this check.
	If objProspectGrupoRelacionamentoInfo.UsrCad_pgr Is Nothing Then
		msgerro += "UsrCad_pgr,"
	End If

	If msgerro <> "" Then
		' When both columns are missing, the message argument is "DataCad_pgr,UsrCad_pgr,", with
		' the trailing comma kept. The first argument is empty.
		Throw New ExceptionValoresInvalidos("", msgerro)
	End If

Catch ex As System.Exception
	Throw
End Try

End Sub

 ''' <summary>
 ''' Writes an Info into the loaded rows. It reuses the row with the same key when one is loaded,
 ''' and otherwise appends a new row. Nothing is sent to the database here.
 ''' </summary>
 Public Overloads sub AddNew(ByVal objProspectGrupoRelacionamentoInfo As ProspectGrupoRelacionamentoInfo)
	Try
		' Validation runs first, so an invalid Info throws before any row is added or changed.
		Me.ValidaDados(objProspectGrupoRelacionamentoInfo)

		' With no rows loaded there is nothing to search, so a new row is added straight away.
		If Me.RowCount <> 0 Then
			Me.FindByPrimaryKey(objProspectGrupoRelacionamentoInfo)
			' EOF after the key search means no loaded row has this key, so a new one is added.
			' Otherwise the assignments below overwrite the row the search stopped on.
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
		    MyBase.AddNew()
		End If

		' The key columns and the two required columns are copied unconditionally. The three
		' nullable columns below follow the Info's own null flags rather than its values.
		Me.NumProsp_pgr = objProspectGrupoRelacionamentoInfo.NumProsp_pgr
		Me.NumGrlc_pgr = objProspectGrupoRelacionamentoInfo.NumGrlc_pgr
		Me.Num_pgr = objProspectGrupoRelacionamentoInfo.Num_pgr
		Me.DataCad_pgr = objProspectGrupoRelacionamentoInfo.DataCad_pgr
		' A null DataFim_pgr on the Info becomes a null column, not the Info's default date.
		' Empresa_pgr and Obra_pgr are handled the same way below.
		If objProspectGrupoRelacionamentoInfo.IsColumnNull(objProspectGrupoRelacionamentoInfo.ColumnNames.DataFim_pgr) then
				   Me.SetColumnNull(objProspectGrupoRelacionamentoInfo.ColumnNames.DataFim_pgr)
		Else	   	
			Me.DataFim_pgr = objProspectGrupoRelacionamentoInfo.DataFim_pgr
		End If

		Me.UsrCad_pgr = objProspectGrupoRelacionamentoInfo.UsrCad_pgr
		If objProspectGrupoRelacionamentoInfo.IsColumnNull(objProspectGrupoRelacionamentoInfo.ColumnNames.Empresa_pgr) then
				   Me.SetColumnNull(objProspectGrupoRelacionamentoInfo.ColumnNames.Empresa_pgr)
		Else	   	
			Me.Empresa_pgr = objProspectGrupoRelacionamentoInfo.Empresa_pgr
		End If

		If objProspectGrupoRelacionamentoInfo.IsColumnNull(objProspectGrupoRelacionamentoInfo.ColumnNames.Obra_pgr) then
				   Me.SetColumnNull(objProspectGrupoRelacionamentoInfo.ColumnNames.Obra_pgr)
		Else	   	
			Me.Obra_pgr = objProspectGrupoRelacionamentoInfo.Obra_pgr
		End If


	Catch ex As System.Exception
		Throw
	End Try
End sub


''' <summary>
''' ValidaDados runs before MyBase.Insert, so an invalid Info throws ExceptionValoresInvalidos and
''' the base insert is never reached.
''' </summary>
sub Insert(ByVal objProspectGrupoRelacionamentoInfo As ProspectGrupoRelacionamentoInfo)

	Try

	 
	Me.ValidaDados(objProspectGrupoRelacionamentoInfo)
	MyBase.Insert(objProspectGrupoRelacionamentoInfo)


	Catch ex As System.Exception
		Throw
	End Try
End sub

''' <summary>
''' Same order as Insert: validation first, then the base update with the whole Info.
''' </summary>
sub Alter(ByVal objProspectGrupoRelacionamentoInfo As ProspectGrupoRelacionamentoInfo)

	Try

	 
	Me.ValidaDados(objProspectGrupoRelacionamentoInfo)
	MyBase.Alter(objProspectGrupoRelacionamentoInfo)


	Catch ex As System.Exception
		Throw
	End Try
End sub

''' <summary>
''' Deletes by key alone. Only the three key fields are set on the new Info, and every other field
''' keeps the Info's default.
''' </summary>
sub Delete(ByVal NumGrlc_pgr As Integer, ByVal NumProsp_pgr As Integer, ByVal Num_pgr As Integer)

	Try
	' Receives the key in the same NumGrlc, NumProsp, Num order as the signature.
	Me.ValidaDELETE (NumGrlc_pgr, NumProsp_pgr,Num_pgr)
	Dim objProspectGrupoRelacionamentoInfo As ProspectGrupoRelacionamentoInfo = New ProspectGrupoRelacionamentoInfo()
	objProspectGrupoRelacionamentoInfo.NumProsp_pgr = NumProsp_pgr
	objProspectGrupoRelacionamentoInfo.NumGrlc_pgr = NumGrlc_pgr
	objProspectGrupoRelacionamentoInfo.Num_pgr = Num_pgr

		Me.Delete(objProspectGrupoRelacionamentoInfo)
	Catch ex As System.Exception
		Throw
	End Try
End sub

''' <summary>
''' Deletes through the base first, then mirrors the delete in the rows already loaded, so the
''' cursor no longer shows the removed row.
''' </summary>
sub Delete(ByVal objProspectGrupoRelacionamentoInfo As ProspectGrupoRelacionamentoInfo)
	Dim objProspectGrupoRelacionamento as ProspectGrupoRelacionamento	 = New ProspectGrupoRelacionamento()	
	Try
		Me.ValidaDELETE (objProspectGrupoRelacionamentoInfo.NumGrlc_pgr, objProspectGrupoRelacionamentoInfo.NumProsp_pgr,objProspectGrupoRelacionamentoInfo.Num_pgr)
		' If the base delete throws, the Catch rethrows before the loaded rows are touched.
		MyBase.Delete(objProspectGrupoRelacionamentoInfo)

		' With no rows loaded there is no local copy to remove.
		If Me.RowCount <> 0 Then
		    ' The key search and the row delete below act on DefaultView. RestaurarPosicaoFiltro
		    ' puts back the saved position and filter whether or not a match was found.
		    Me.ArmazenarPosicaoEFiltro()
			' A separate Info carrying only the three key values is what the search receives.
			Dim objProspectGrupoRelacionamentoInfoTemp as ProspectGrupoRelacionamentoInfo = New ProspectGrupoRelacionamentoInfo()
			objProspectGrupoRelacionamentoInfoTemp.NumProsp_pgr = objProspectGrupoRelacionamentoInfo.NumProsp_pgr
			objProspectGrupoRelacionamentoInfoTemp.NumGrlc_pgr = objProspectGrupoRelacionamentoInfo.NumGrlc_pgr
			objProspectGrupoRelacionamentoInfoTemp.Num_pgr = objProspectGrupoRelacionamentoInfo.Num_pgr
		   
			Me.FindByPrimaryKey(objProspectGrupoRelacionamentoInfoTemp)
			If Me.DefaultView.EOF = False Then
				' Removes the matching row from the view and accepts only that row's change, so
				' the loaded set stays in step with the database.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			Me.RestaurarPosicaoFiltro()
		End If



	Catch ex As System.Exception
		Throw
	End Try
End sub

	''' <summary>
	''' Copies the current row into a new Info. Each of the three nullable columns is copied only
	''' when not null; otherwise that field keeps the Info's default.
	''' </summary>
	Public Function GetInfoData() As ProspectGrupoRelacionamentoInfo

		Dim objProspectGrupoRelacionamento as ProspectGrupoRelacionamentoInfo	 = New ProspectGrupoRelacionamentoInfo()	
		' With no current row (BOF or EOF) it returns an Info object with default values, never
		' Nothing.
		If not(Me.DefaultView.EOF OR Me.DefaultView.BOF) Then

			objProspectGrupoRelacionamento.NumProsp_pgr = Me.NumProsp_pgr
			objProspectGrupoRelacionamento.NumGrlc_pgr = Me.NumGrlc_pgr
			objProspectGrupoRelacionamento.Num_pgr = Me.Num_pgr
			objProspectGrupoRelacionamento.DataCad_pgr = Me.DataCad_pgr
			' The IsColumnNull guard keeps a null column from being read through DataFim_pgr,
			' whose getter returns a DateTime.
			If Not IsColumnNull("DataFim_pgr") Then
				objProspectGrupoRelacionamento.DataFim_pgr = Me.DataFim_pgr
			End If
			objProspectGrupoRelacionamento.UsrCad_pgr = Me.UsrCad_pgr
			If Not IsColumnNull("Empresa_pgr") Then
				objProspectGrupoRelacionamento.Empresa_pgr = Me.Empresa_pgr
			End If
			If Not IsColumnNull("Obra_pgr") Then
				objProspectGrupoRelacionamento.Obra_pgr = Me.Obra_pgr
			End If

		End If

		Return objProspectGrupoRelacionamento
	End Function

	''' <summary>
	''' Reads and writes the current row through the base type helpers. GetField receives this
	''' column's MyFields slot and its name on every access; the other typed properties work the
	''' same way.
	''' </summary>
	Public Overridable Property NumProsp_pgr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProsp_pgr, ColumnNames.NumProsp_pgr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProsp_pgr, ColumnNames.NumProsp_pgr), Value)
		End Set
	End Property
	Public Overridable Property NumGrlc_pgr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumGrlc_pgr, ColumnNames.NumGrlc_pgr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumGrlc_pgr, ColumnNames.NumGrlc_pgr), Value)
		End Set
	End Property
	Public Overridable Property Num_pgr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_pgr, ColumnNames.Num_pgr))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_pgr, ColumnNames.Num_pgr), Value)
		End Set
	End Property
	''' <summary>
	''' DataCad_pgr is one of the two columns that ValidaDadosNotNull requires on an Info.
	''' </summary>
	Public Overridable Property DataCad_pgr As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pgr, ColumnNames.DataCad_pgr))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pgr, ColumnNames.DataCad_pgr), Value)
		End Set
	End Property
	Public Overridable Property DataFim_pgr As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_pgr, ColumnNames.DataFim_pgr))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFim_pgr, ColumnNames.DataFim_pgr), Value)
		End Set
	End Property
	Public Overridable Property UsrCad_pgr As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pgr, ColumnNames.UsrCad_pgr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_pgr, ColumnNames.UsrCad_pgr), Value)
		End Set
	End Property
	''' <summary>
	''' A Short, matching the SmallInt parameter for Empresa_pgr.
	''' </summary>
	Public Overridable Property Empresa_pgr As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pgr, ColumnNames.Empresa_pgr))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_pgr, ColumnNames.Empresa_pgr), Value)
		End Set
	End Property
	Public Overridable Property Obra_pgr As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_pgr, ColumnNames.Obra_pgr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_pgr, ColumnNames.Obra_pgr), Value)
		End Set
	End Property


	''' <summary>
	''' String form of NumProsp_pgr. A null column reads as String.Empty, and setting String.Empty
	''' stores null. Any other text is converted by SetIntegerAsString and written through the typed
	''' property. The other s_ properties follow this pattern.
	''' </summary>
	Public Overridable Property s_NumProsp_pgr As String
		Get

			If Me.IsColumnNull(ColumnNames.NumProsp_pgr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProsp_pgr, ColumnNames.NumProsp_pgr))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumProsp_pgr)
			Else
				Me.NumProsp_pgr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumGrlc_pgr As String
		Get

			If Me.IsColumnNull(ColumnNames.NumGrlc_pgr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumGrlc_pgr, ColumnNames.NumGrlc_pgr))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumGrlc_pgr)
			Else
				Me.NumGrlc_pgr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Num_pgr As String
		Get

			If Me.IsColumnNull(ColumnNames.Num_pgr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pgr, ColumnNames.Num_pgr))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_pgr)
			Else
				Me.Num_pgr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Date text is converted by SetDateTimeAsString before it reaches DataCad_pgr. An empty string
	''' writes null here, without going through ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property s_DataCad_pgr As String
		Get

			If Me.IsColumnNull(ColumnNames.DataCad_pgr) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pgr, ColumnNames.DataCad_pgr))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_pgr)
			Else
				Me.DataCad_pgr = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataFim_pgr As String
		Get

			If Me.IsColumnNull(ColumnNames.DataFim_pgr) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_pgr, ColumnNames.DataFim_pgr))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataFim_pgr)
			Else
				Me.DataFim_pgr = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Because an empty string means null, this setter can never store an empty UsrCad_pgr; it
	''' nulls the column instead.
	''' </summary>
	Public Overridable Property s_UsrCad_pgr As String
		Get

			If Me.IsColumnNull(ColumnNames.UsrCad_pgr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pgr, ColumnNames.UsrCad_pgr))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_pgr)
			Else
				Me.UsrCad_pgr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Text is converted to a Short by SetShortAsString, so values outside the Short range depend
	''' on that helper.
	''' </summary>
	Public Overridable Property s_Empresa_pgr As String
		Get

			If Me.IsColumnNull(ColumnNames.Empresa_pgr) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pgr, ColumnNames.Empresa_pgr))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_pgr)
			Else
				Me.Empresa_pgr = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Obra_pgr As String
		Get

			If Me.IsColumnNull(ColumnNames.Obra_pgr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pgr, ColumnNames.Obra_pgr))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_pgr)
			Else
				Me.Obra_pgr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


		#Region "Parameters"
		''' <summary>
		''' Each property builds a parameter on every read, named @ plus the column name.
		''' GetInsertCommand and AddJoinCondition strip that @ to get the column name back.
		''' </summary>
		<ComVisible(False)> _
		Public class Parameters 
		
			Public shared ReadOnly Property NumProsp_pgr() As UAUADODB.Parameter
			Get
					' The size is 0 for the integer, date and SmallInt parameters; only the two
					' VarChar parameters pass a length.
					Return UAUADODBUtil.CriaADODBAParameter("@NumProsp_pgr", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public shared ReadOnly Property NumGrlc_pgr() As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumGrlc_pgr", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public shared ReadOnly Property Num_pgr() As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@Num_pgr", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public shared ReadOnly Property DataCad_pgr() As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pgr", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public shared ReadOnly Property DataFim_pgr() As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataFim_pgr", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public shared ReadOnly Property UsrCad_pgr() As UAUADODB.Parameter
			Get
					' UsrCad_pgr is VarChar with size 8, and Obra_pgr further down is VarChar with
					' size 5.
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pgr", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public shared ReadOnly Property Empresa_pgr() As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pgr", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public shared ReadOnly Property Obra_pgr() As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@Obra_pgr", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property


	End Class

#End Region	


	''' <summary>
	''' Column names used as where and aggregate targets, as GetField names, and as join condition
	''' keys. Each constant equals its parameter name without the @.
	''' </summary>
	<ComVisible(False)> _
	Public class ColumnNames
	
		Public Const NumProsp_pgr As String = "NumProsp_pgr"
		Public Const NumGrlc_pgr As String = "NumGrlc_pgr"
		Public Const Num_pgr As String = "Num_pgr"
		Public Const DataCad_pgr As String = "DataCad_pgr"
		Public Const DataFim_pgr As String = "DataFim_pgr"
		Public Const UsrCad_pgr As String = "UsrCad_pgr"
		Public Const Empresa_pgr As String = "Empresa_pgr"
		Public Const Obra_pgr As String = "Obra_pgr"

	End Class

	''' <summary>
	''' Holds one UAUADODB.Field reference per column for this entity instance. The typed properties
	''' hand these slots to GetField.
	''' </summary>
	Private Class MyFields

		Private _NumProsp_pgr As UAUADODB.Field
		Private _NumGrlc_pgr As UAUADODB.Field
		Private _Num_pgr As UAUADODB.Field
		Private _DataCad_pgr As UAUADODB.Field
		Private _DataFim_pgr As UAUADODB.Field
		Private _UsrCad_pgr As UAUADODB.Field
		Private _Empresa_pgr As UAUADODB.Field
		Private _Obra_pgr As UAUADODB.Field

		Public Property NumProsp_pgr() As UAUADODB.Field
			Get
				Return _NumProsp_pgr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProsp_pgr = Value
			End Set
		End Property
		Public Property NumGrlc_pgr() As UAUADODB.Field
			Get
				Return _NumGrlc_pgr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumGrlc_pgr = Value
			End Set
		End Property
		Public Property Num_pgr() As UAUADODB.Field
			Get
				Return _Num_pgr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_pgr = Value
			End Set
		End Property
		Public Property DataCad_pgr() As UAUADODB.Field
			Get
				Return _DataCad_pgr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_pgr = Value
			End Set
		End Property
		Public Property DataFim_pgr() As UAUADODB.Field
			Get
				Return _DataFim_pgr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataFim_pgr = Value
			End Set
		End Property
		Public Property UsrCad_pgr() As UAUADODB.Field
			Get
				Return _UsrCad_pgr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_pgr = Value
			End Set
		End Property
		Public Property Empresa_pgr() As UAUADODB.Field
			Get
				Return _Empresa_pgr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_pgr = Value
			End Set
		End Property
		Public Property Obra_pgr() As UAUADODB.Field
			Get
				Return _Obra_pgr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_pgr = Value
			End Set
		End Property

	End Class

#Region "Properties Column Names"

		''' <summary>
		''' Returns one lazily created object per entity, whose instance properties repeat the
		''' ColumnNames constants.
		''' </summary>
		Public Function ColumnNamesCOM() As ProspectGrupoRelacionamentoColumnNames
				If amp Is Nothing Then
					amp = new ProspectGrupoRelacionamentoColumnNames()
				End If
				Return amp
		End Function


    ''' <summary>
    ''' A ComClass with read-only instance properties, so COM callers can read the same names that
    ''' .NET code gets from the ColumnNames constants.
    ''' </summary>
    <ComClass()> Public class ProspectGrupoRelacionamentoColumnNames

		Public ReadOnly Property NumProsp_pgr() As String
			 Get
				 Return "NumProsp_pgr"
			 End Get
		End Property
    
		Public ReadOnly Property NumGrlc_pgr() As String
			 Get
			    Return "NumGrlc_pgr"
			 End Get
		End Property
    
		Public ReadOnly Property Num_pgr() As String
			 Get
			    Return "Num_pgr"
			 End Get
		End Property
    
		Public ReadOnly Property DataCad_pgr() As String
			 Get
			    Return "DataCad_pgr"
			 End Get
		End Property
    
		Public ReadOnly Property DataFim_pgr() As String
			 Get
			    Return "DataFim_pgr"
			 End Get
		End Property
    
		Public ReadOnly Property UsrCad_pgr() As String
			 Get
			    Return "UsrCad_pgr"
			 End Get
		End Property
    
		Public ReadOnly Property Empresa_pgr() As String
			 Get
			    Return "Empresa_pgr"
			 End Get
		End Property
    
		Public ReadOnly Property Obra_pgr() As String
			 Get
			    Return "Obra_pgr"
			 End Get
		End Property
    End class
		Private amp As ProspectGrupoRelacionamentoColumnNames
#End Region

    #Region "TearOffJoin's"
	''' <summary>
	''' Wraps one JoinParameter from the proxy. All condition state lives in that JoinParameter,
	''' while this class only caches references to it.
	''' </summary>
	<ComVisible(False)> _
    Public class JoinClause

			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub
        
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' The tear-off is bound to the JoinParameter itself, not to this clause, so conditions it
        ''' creates go straight into that join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
        End Property 
		''' <summary>
		''' Forwards the column name to the join's result column list unchanged.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Clears the join's conditions and this clause's caches together. Otherwise a later
		''' property read would return a condition no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumProsp_pgr_J = Nothing
			Me._NumGrlc_pgr_J = Nothing
			Me._Num_pgr_J = Nothing
			Me._DataCad_pgr_J = Nothing
			Me._DataFim_pgr_J = Nothing
			Me._UsrCad_pgr_J = Nothing
			Me._Empresa_pgr_J = Nothing
			Me._Obra_pgr_J = Nothing
		End Sub
		''' <summary>
		''' Looks up or creates a condition on this join for ColumnParameter. Repeated calls with
		''' the same key return the first condition created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter ,Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand  = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim jc As Talledex.UAU.DAL.JoinCondition
   			Dim condKey as String
   			' With no FromJoinClause, the key is the bare column name, so Parameters.NumGrlc_pgr
   			' gives NumGrlc_pgr. That is the same key the tear-off properties use, so the two
   			' share one condition.
   			If FromJoinClause Is Nothing then
   				condKey = ColumnParameter.Name.Replace("@","")
   			Else
   				' With a FromJoinClause, the key is qualified by that clause's alias; for example,
   				' alias g and Parameters.NumGrlc_pgr give [g].[NumGrlc_pgr].
   				condKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
   			End If
			' When the key already exists, the stored condition is returned and the Operand
			' argument is ignored. A different operand needs a different key.
			If _joinparameter.JoinConditions.ContainsKey(condKey) Then
				jc = _joinparameter.JoinConditions(condKey)
			Else
				jc = New Talledex.UAU.DAL.JoinCondition(condKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If
			Return jc		
		End Function

				''' <summary>
				''' Caches the condition from the tear-off. The tear-off already returns the
				''' existing condition for a known key, so this cache only saves the lookup.
				''' </summary>
				Public ReadOnly Property NumProsp_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						If _NumProsp_pgr_J Is Nothing Then
							_NumProsp_pgr_J = TearOff.NumProsp_pgr
				 		End If
					Return _NumProsp_pgr_J
					End Get
		        End Property
				Public ReadOnly Property NumGrlc_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						If _NumGrlc_pgr_J Is Nothing Then
							_NumGrlc_pgr_J = TearOff.NumGrlc_pgr
				 		End If
					Return _NumGrlc_pgr_J
					End Get
		        End Property
				Public ReadOnly Property Num_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						If _Num_pgr_J Is Nothing Then
							_Num_pgr_J = TearOff.Num_pgr
				 		End If
					Return _Num_pgr_J
					End Get
		        End Property
				Public ReadOnly Property DataCad_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						If _DataCad_pgr_J Is Nothing Then
							_DataCad_pgr_J = TearOff.DataCad_pgr
				 		End If
					Return _DataCad_pgr_J
					End Get
		        End Property
				Public ReadOnly Property DataFim_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						If _DataFim_pgr_J Is Nothing Then
							_DataFim_pgr_J = TearOff.DataFim_pgr
				 		End If
					Return _DataFim_pgr_J
					End Get
		        End Property
				Public ReadOnly Property UsrCad_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						If _UsrCad_pgr_J Is Nothing Then
							_UsrCad_pgr_J = TearOff.UsrCad_pgr
				 		End If
					Return _UsrCad_pgr_J
					End Get
		        End Property
				Public ReadOnly Property Empresa_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						If _Empresa_pgr_J Is Nothing Then
							_Empresa_pgr_J = TearOff.Empresa_pgr
				 		End If
					Return _Empresa_pgr_J
					End Get
		        End Property
				Public ReadOnly Property Obra_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						If _Obra_pgr_J Is Nothing Then
							_Obra_pgr_J = TearOff.Obra_pgr
				 		End If
					Return _Obra_pgr_J
					End Get
		        End Property
        
		Private _NumProsp_pgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumGrlc_pgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Num_pgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataCad_pgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataFim_pgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrCad_pgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Empresa_pgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Obra_pgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        
		''' <summary>
		''' Gets or creates the condition for one column of this table on the given join. The key is
		''' the column name and the operand is Equal.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property NumProsp_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
						' Dictionary lookup by column name, so a second read returns the same
						' condition instead of adding another.
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumProsp_pgr) Then
							jc = _clause.JoinConditions(ColumnNames.NumProsp_pgr)
						Else
							' The last argument names this table. AddJoinCondition passes Nothing
							' there instead, so the condition keeps whichever value was set by the
							' call that created it first.
							jc = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumProsp_pgr, Parameters.NumProsp_pgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProspectGrupoRelacionamento")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
		        End Property
				Public ReadOnly Property NumGrlc_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumGrlc_pgr) Then
							jc = _clause.JoinConditions(ColumnNames.NumGrlc_pgr)
						Else
							jc = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumGrlc_pgr, Parameters.NumGrlc_pgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProspectGrupoRelacionamento")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
		        End Property
				Public ReadOnly Property Num_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.Num_pgr) Then
							jc = _clause.JoinConditions(ColumnNames.Num_pgr)
						Else
							jc = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_pgr, Parameters.Num_pgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProspectGrupoRelacionamento")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
		        End Property
				Public ReadOnly Property DataCad_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pgr) Then
							jc = _clause.JoinConditions(ColumnNames.DataCad_pgr)
						Else
							jc = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_pgr, Parameters.DataCad_pgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProspectGrupoRelacionamento")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
		        End Property
				Public ReadOnly Property DataFim_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.DataFim_pgr) Then
							jc = _clause.JoinConditions(ColumnNames.DataFim_pgr)
						Else
							jc = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataFim_pgr, Parameters.DataFim_pgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProspectGrupoRelacionamento")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
		        End Property
				Public ReadOnly Property UsrCad_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pgr) Then
							jc = _clause.JoinConditions(ColumnNames.UsrCad_pgr)
						Else
							jc = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_pgr, Parameters.UsrCad_pgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProspectGrupoRelacionamento")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
		        End Property
				Public ReadOnly Property Empresa_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pgr) Then
							jc = _clause.JoinConditions(ColumnNames.Empresa_pgr)
						Else
							jc = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_pgr, Parameters.Empresa_pgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProspectGrupoRelacionamento")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
		        End Property
				Public ReadOnly Property Obra_pgr() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pgr) Then
							jc = _clause.JoinConditions(ColumnNames.Obra_pgr)
						Else
							jc = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Obra_pgr, Parameters.Obra_pgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProspectGrupoRelacionamento")
							_clause.AddJoinCondition(jc)
						End If
						Return jc
					End Get
		        End Property
        
        		Private _clause  as  JoinParameter

		End Class   
        
    End Class
	
	''' <summary>
	''' The indexer wraps the base class's join list, keyed by joined alias.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		
		Public Default ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
		 Get
			Dim jc As JoinClause
			' Returns Nothing for an unknown alias, so callers must check the result before
			' reading columns from it.
			if Me.Contains(JoinedAlias) Then
				' A new JoinClause is built on each read, so its caches last only for that one
				' read. The conditions themselves persist in the JoinParameter, and later reads
				' find them there.
				jc = New JoinClause(MyBase.Item(JoinedAlias))
			else
				jc = Nothing
			End If
				
			Return jc
		 End Get
		End Property

	End Class
	
	#End Region	


End Class
