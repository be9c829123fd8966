' Maps the ProspectHistoricoRespons table onto an ADO-based SqlClientEntity. It loads rows with
' SQL text, exposes each of the seven columns as typed and string properties, and builds the
' INSERT, UPDATE and DELETE commands the base class runs. Query building goes through nested
' Where, Aggregate and Join clause objects, which register parameters on the entity's shared Query
' as their properties are read. Parameters and ColumnNames supply the "@column" names, SQL types
' and sizes, so the command builders and clause objects agree on naming. Info objects carry data
' in and out: AddNew, Insert, Alter and Delete validate and apply them, and GetInfoData copies the
' current row back out.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices


	
''' <summary>
''' MustInherit, so a concrete subclass is instantiated (Delete creates a ProspectHistoricoRespons).
''' All per-table knowledge lives here, while loading, cursor movement and command execution come
''' from SqlClientEntity.
''' </summary>
Public MustInherit Class _ProspectHistoricoRespons
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used by every SQL statement built below, including the
		' INSERT, DELETE and key-based SELECT. It must be set before any of them run, which is why
		' the constructor sets it.
		Me.QuerySource = "ProspectHistoricoRespons"
	End Sub

	Public Function LoadAll() As Boolean
		Dim lParams As ListDictionary = Nothing
		' Passing Nothing for the parameter list sends a plain SELECT with no parameters. The text
		' is built from QuerySource without brackets, unlike the other statements in this class.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lParams, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal NumProsp_phr As Integer, ByVal Num_phr As Integer) As Boolean
		Dim lParams As New ListDictionary()
		Dim strWhere As String = ""
		lParams.Add(Parameters.NumProsp_phr, NumProsp_phr)
		lParams.Add(Parameters.Num_phr, Num_phr)
		' The text that UAUADODBUtil.CriaDeclaracaoParametros builds from the two parameters is
		' placed in front of the SELECT, so the statement sent is that prefix followed by the
		' query.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lParams)
		' strWhere is still empty here, so this line only adds "SELECT * FROM [table] WHERE ". The
		' key predicate is appended in the LoadFromSql call below, after GetWherePrimaryKey has
		' filled strWhere.
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSql & strWhere, lParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns the COM-visible column-name object so COM clients, which cannot read the Const
	''' members of the non-COM ColumnNames class, can still get the names.
	''' </summary>
	Public Function ColumnNamesCOM() As ProspectHistoricoResponsColumnNames
		' A Static local in an instance method is kept per entity instance. The object is created
		' on the first call, and later calls on the same entity return that same object.
		Static objColumnNamesCOM As ProspectHistoricoResponsColumnNames
		If objColumnNamesCOM Is Nothing Then
			objColumnNamesCOM = New ProspectHistoricoResponsColumnNames()
		End If
		Return objColumnNamesCOM
	End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property hands back a
    ''' WhereParameter that is already registered, so the caller only sets its value or operand.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a tear-off property creates a
		''' new WhereParameter and adds it to the Query. Reading TearOff.Num_phr twice therefore
		''' gives two separate conditions on the same column, for example a range with two different
		''' operands.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

    		Public Sub New(clause As WhereClause)
    			Me._clause = clause
    		End Sub
	
	
			Public ReadOnly Property NumProsp_phr() As WhereParameter
				Get
					' The column name comes from ColumnNames and the parameter from Parameters, so
					' the generated predicate and its "@" parameter always refer to the same
					' column. The condition starts as Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProsp_phr, Parameters.NumProsp_phr, WhereParameter.Operand.Equal)
					' The condition is registered under the entity's QuerySource, which is the
					' table it filters.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_phr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_phr, Parameters.Num_phr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesRespons_phr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesRespons_phr, Parameters.CodPesRespons_phr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_phr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_phr, Parameters.DataCad_phr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_phr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_phr, Parameters.DataFim_phr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_phr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_phr, Parameters.Obs_phr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_phr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_phr, Parameters.UsrCad_phr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning WhereClause. The tear-off reaches the entity and its
			''' Query through this field.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The tear-off is created on first use and reused afterwards. It holds no state of its
		''' own, so sharing one is enough.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

    	''' <summary>
    	''' Cached accessor: the first read registers one condition through the tear-off, and later
    	''' reads return that same object instead of adding another. Where.NumProsp_phr used twice
    	''' therefore still filters on the column once.
    	''' </summary>
    	Public ReadOnly Property NumProsp_phr() As WhereParameter 
			Get
				If _NumProsp_phr_W Is Nothing Then
					_NumProsp_phr_W = TearOff.NumProsp_phr
				End If
				Return _NumProsp_phr_W
			End Get
		End Property

		Public ReadOnly Property Num_phr() As WhereParameter 
			Get
				If _Num_phr_W Is Nothing Then
					_Num_phr_W = TearOff.Num_phr
				End If
				Return _Num_phr_W
			End Get
		End Property

		Public ReadOnly Property CodPesRespons_phr() As WhereParameter 
			Get
				If _CodPesRespons_phr_W Is Nothing Then
					_CodPesRespons_phr_W = TearOff.CodPesRespons_phr
				End If
				Return _CodPesRespons_phr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_phr() As WhereParameter 
			Get
				If _DataCad_phr_W Is Nothing Then
					_DataCad_phr_W = TearOff.DataCad_phr
				End If
				Return _DataCad_phr_W
			End Get
		End Property

		Public ReadOnly Property DataFim_phr() As WhereParameter 
			Get
				If _DataFim_phr_W Is Nothing Then
					_DataFim_phr_W = TearOff.DataFim_phr
				End If
				Return _DataFim_phr_W
			End Get
		End Property

		Public ReadOnly Property Obs_phr() As WhereParameter 
			Get
				If _Obs_phr_W Is Nothing Then
					_Obs_phr_W = TearOff.Obs_phr
				End If
				Return _Obs_phr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_phr() As WhereParameter 
			Get
				If _UsrCad_phr_W Is Nothing Then
					_UsrCad_phr_W = TearOff.UsrCad_phr
				End If
				Return _UsrCad_phr_W
			End Get
		End Property

		''' <summary>
		''' These caches mirror what has been registered in the Query. A non-Nothing field means its
		''' condition is already part of the current filter.
		''' </summary>
		Private _NumProsp_phr_W As WhereParameter = Nothing
		Private _Num_phr_W As WhereParameter = Nothing
		Private _CodPesRespons_phr_W As WhereParameter = Nothing
		Private _DataCad_phr_W As WhereParameter = Nothing
		Private _DataFim_phr_W As WhereParameter = Nothing
		Private _Obs_phr_W As WhereParameter = Nothing
		Private _UsrCad_phr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both sides together. The cached parameters are dropped and the Query's where list
        ''' is flushed, so the next property read registers a fresh condition. Resetting only one
        ''' side would leave the caches pointing at conditions the Query no longer holds, or leave
        ''' conditions in the Query that nothing references.
        ''' </summary>
        Public Sub WhereClauseReset()

			_NumProsp_phr_W = Nothing
			_Num_phr_W = Nothing
			_CodPesRespons_phr_W = Nothing
			_DataCad_phr_W = Nothing
			_DataFim_phr_W = Nothing
			_Obs_phr_W = Nothing
			_UsrCad_phr_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
        ''' <summary>
        ''' The entity whose Query receives the conditions. Where passes Me, so the clause always
        ''' belongs to the entity that created it.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime, so its cached parameters last
    ''' until WhereClauseReset is called.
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
    ''' Same pattern as WhereClause, but it registers AggregateParameter objects through
    ''' Query.AddAggregateParameter. These parameters are not tied to a table name, and they carry
    ''' no operand.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read of a property here adds a new aggregate parameter for that column to the
		''' Query. The cached properties on AggregateClause add at most one per column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumProsp_phr() As AggregateParameter
			Get
				' Uses the same ColumnNames and Parameters pair as the where tear-off, so
				' aggregates and filters name columns identically.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProsp_phr, Parameters.NumProsp_phr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_phr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_phr, Parameters.Num_phr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesRespons_phr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesRespons_phr, Parameters.CodPesRespons_phr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_phr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_phr, Parameters.DataCad_phr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFim_phr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_phr, Parameters.DataFim_phr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_phr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_phr, Parameters.Obs_phr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_phr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_phr, Parameters.UsrCad_phr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Lazily created once per AggregateClause and shared by all the cached column properties
		''' below.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read registers the aggregate, and later reads return the same object until
		''' AggregateClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property NumProsp_phr() As AggregateParameter 
			Get
				If _NumProsp_phr_W Is Nothing Then
					_NumProsp_phr_W = TearOff.NumProsp_phr
				End If
				Return _NumProsp_phr_W
			End Get
		End Property

		Public ReadOnly Property Num_phr() As AggregateParameter 
			Get
				If _Num_phr_W Is Nothing Then
					_Num_phr_W = TearOff.Num_phr
				End If
				Return _Num_phr_W
			End Get
		End Property

		Public ReadOnly Property CodPesRespons_phr() As AggregateParameter 
			Get
				If _CodPesRespons_phr_W Is Nothing Then
					_CodPesRespons_phr_W = TearOff.CodPesRespons_phr
				End If
				Return _CodPesRespons_phr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_phr() As AggregateParameter 
			Get
				If _DataCad_phr_W Is Nothing Then
					_DataCad_phr_W = TearOff.DataCad_phr
				End If
				Return _DataCad_phr_W
			End Get
		End Property

		Public ReadOnly Property DataFim_phr() As AggregateParameter 
			Get
				If _DataFim_phr_W Is Nothing Then
					_DataFim_phr_W = TearOff.DataFim_phr
				End If
				Return _DataFim_phr_W
			End Get
		End Property

		Public ReadOnly Property Obs_phr() As AggregateParameter 
			Get
				If _Obs_phr_W Is Nothing Then
					_Obs_phr_W = TearOff.Obs_phr
				End If
				Return _Obs_phr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_phr() As AggregateParameter 
			Get
				If _UsrCad_phr_W Is Nothing Then
					_UsrCad_phr_W = TearOff.UsrCad_phr
				End If
				Return _UsrCad_phr_W
			End Get
		End Property

		Private _NumProsp_phr_W As AggregateParameter = Nothing
		Private _Num_phr_W As AggregateParameter = Nothing
		Private _CodPesRespons_phr_W As AggregateParameter = Nothing
		Private _DataCad_phr_W As AggregateParameter = Nothing
		Private _DataFim_phr_W As AggregateParameter = Nothing
		Private _Obs_phr_W As AggregateParameter = Nothing
		Private _UsrCad_phr_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops all seven cached aggregates and flushes the Query's aggregate list in one step,
		''' keeping the caches and the Query consistent.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumProsp_phr_W = Nothing
		_Num_phr_W = Nothing
		_CodPesRespons_phr_W = Nothing
		_DataCad_phr_W = Nothing
		_DataFim_phr_W = Nothing
		_Obs_phr_W = Nothing
		_UsrCad_phr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

    ''' <summary>
    ''' The aggregate clause is built once per entity and bound to Me, matching the Where property.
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
	''' The base class calls this to get an INSERT over all seven columns, with one positional "?"
	''' marker per parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
    
		Dim cmd As Command = new CommandClass()
        Dim cmbParam As New System.Text.StringBuilder()
        Dim cmbValues As New System.Text.StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
		
        ' Each parameter name loses its "@" to become the bracketed column name. Example with the
        ' seven parameters: the columns become "[NumProsp_phr],[Num_phr],...,[UsrCad_phr]," and
        ' the values become "?,?,?,?,?,?,?,". ADO binds "?" markers by position, so the markers
        ' follow the parameter order set in CreateParameters.
        For Each p As Parameter In cmd.Parameters
            cmbParam.Append("[")
            cmbParam.Append(p.Name.Replace("@", ""))
            cmbParam.Append("],")
            cmbValues.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma from both lists. This depends on
        ' CreateParameters having appended at least one parameter; with none, the length would be
        ' -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmbParam.ToString(0, cmbParam.Length - 1), cmbValues.ToString(0, cmbValues.Length - 1))
                      
		Return cmd

    End Function
	
	''' <summary>
	''' Appends the same seven parameters as the insert and lets the base GetSQLUpdate build the
	''' statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
    
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd	

	End Function
	
	''' <summary>
	''' Only the two key parameters are appended. The DELETE therefore binds only NumProsp_phr and
	''' Num_phr, in the order GetPrimaryKeyFields lists them.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim fields As New System.Text.StringBuilder()
        Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumProsp_phr)
		cmd.Parameters.Append(Parameters.Num_phr)
		' The text that CriaDeclaracaoParametros builds from the command's parameters comes first,
		' and the DELETE is then appended to it with &=. This is the same layout LoadByPrimaryKey
		' uses.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function
	
	''' <summary>
	''' Defines the column order that both the insert and the update depend on. Adding or reordering
	''' a column here changes the INSERT column list and the positional binding together.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		cmd.Parameters.Append(Parameters.NumProsp_phr)
		cmd.Parameters.Append(Parameters.Num_phr)
		cmd.Parameters.Append(Parameters.CodPesRespons_phr)
		cmd.Parameters.Append(Parameters.DataCad_phr)
		cmd.Parameters.Append(Parameters.DataFim_phr)
		cmd.Parameters.Append(Parameters.Obs_phr)
		cmd.Parameters.Append(Parameters.UsrCad_phr)
    End Sub
	
	''' <summary>
	''' The names must match the ColumnNames constants. They are listed in the same order as the key
	''' parameters appended in LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumProsp_phr", "Num_phr"}
	End Function
		
	''' <summary>
	''' Moves the cursor to the row at a zero-based Index, clamped to the available rows. Index
	''' &lt;= 0 gives the first row. Index &gt;= RowCount moves to the last row. For example,
	''' Index 2 means a rewind followed by two MoveNext calls, which lands on the third row.
	''' </summary>
	Public Sub Item(Index As Integer)
		' With RowCount 5 and Index 7, the loop runs for i = 0 to 3, so four MoveNext calls leave
		' the cursor on the fifth, last row. With RowCount 0 and Index 0, the loop bound is -2, so
		' only the Rewind runs.
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim i As Integer
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next 
		ElseIf Index <= 0 Then
			Me.Rewind()
	    Else
			Me.Rewind()
			Dim i As Integer
			For i = 0 To Index - 1
				Me.MoveNext()
			Next 
		End If
	End Sub

#Region "JoinClasses"

	''' <summary>
	''' Wraps one JoinParameter, meaning one joined alias, and exposes its join conditions per
	''' column plus its result-column list.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, this one holds the JoinParameter directly and
		''' reuses conditions. A condition is looked up by column name in JoinConditions and created
		''' only if it is absent, so repeated reads, even through different JoinClause wrappers,
		''' return the same condition.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
					
		
			Public ReadOnly Property NumProsp_phr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumProsp_phr) Then
                        where = _clause.JoinConditions(ColumnNames.NumProsp_phr)
                    Else
						' The last argument is the same text as QuerySource, naming this table as
						' the source of the column. The condition starts with the Equal operand.
						where = New JoinCondition(ColumnNames.NumProsp_phr, Parameters.NumProsp_phr, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectHistoricoRespons")
                        _clause.AddJoinCondition(where)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_phr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_phr) Then
                        where = _clause.JoinConditions(ColumnNames.Num_phr)
                    Else
						where = New JoinCondition(ColumnNames.Num_phr, Parameters.Num_phr, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectHistoricoRespons")
                        _clause.AddJoinCondition(where)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesRespons_phr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesRespons_phr) Then
                        where = _clause.JoinConditions(ColumnNames.CodPesRespons_phr)
                    Else
						where = New JoinCondition(ColumnNames.CodPesRespons_phr, Parameters.CodPesRespons_phr, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectHistoricoRespons")
                        _clause.AddJoinCondition(where)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_phr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_phr) Then
                        where = _clause.JoinConditions(ColumnNames.DataCad_phr)
                    Else
						where = New JoinCondition(ColumnNames.DataCad_phr, Parameters.DataCad_phr, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectHistoricoRespons")
                        _clause.AddJoinCondition(where)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_phr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataFim_phr) Then
                        where = _clause.JoinConditions(ColumnNames.DataFim_phr)
                    Else
						where = New JoinCondition(ColumnNames.DataFim_phr, Parameters.DataFim_phr, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectHistoricoRespons")
                        _clause.AddJoinCondition(where)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_phr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_phr) Then
                        where = _clause.JoinConditions(ColumnNames.Obs_phr)
                    Else
						where = New JoinCondition(ColumnNames.Obs_phr, Parameters.Obs_phr, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectHistoricoRespons")
                        _clause.AddJoinCondition(where)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_phr() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_phr) Then
                        where = _clause.JoinConditions(ColumnNames.UsrCad_phr)
                    Else
						where = New JoinCondition(ColumnNames.UsrCad_phr, Parameters.UsrCad_phr, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectHistoricoRespons")
                        _clause.AddJoinCondition(where)
                    End If
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary is read and extended.
			''' </summary>
			Private _clause as JoinParameter
		End Class
#End Region	
		
    	''' <summary>
    	''' JoinsProxy builds one of these for each lookup. Any state kept on a JoinClause is
    	''' therefore per wrapper, while the conditions themselves live in the shared JoinParameter.
    	''' </summary>
    	Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Forwards to the JoinParameter, so the column is added to the joined table's result list,
		''' not to this entity's own columns.
		''' </summary>
		Public Sub AddResultColumn(ColumnName 	As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
	
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the shared dictionary and the local caches together. Otherwise the cached
		''' properties would keep returning conditions that no longer exist in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumProsp_phr_J = Nothing
			Me._Num_phr_J = Nothing
			Me._CodPesRespons_phr_J = Nothing
			Me._DataCad_phr_J = Nothing
			Me._DataFim_phr_J = Nothing
			Me._Obs_phr_J = Nothing
			Me._UsrCad_phr_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter,
                                               Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnParameterName As String

            If FromJoinClause Is Nothing Then
                columnParameterName = ColumnParameter.Name.Replace("@", "")
            Else
                columnParameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' If a condition already exists for the same key, it is returned unchanged and the
            ' Operand argument is not applied to it. A second call with a different operand
            ' therefore does not create a second condition.
            If Me._joinparameter.JoinConditions.ContainsKey(columnParameterName) Then
                condition = Me._joinparameter.JoinConditions(columnParameterName)
            Else
                ' The table argument is Nothing here, unlike the tear-off conditions, because the
                ' column may belong to another joined alias.
                condition = New JoinCondition(columnParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition

        End Function
        
		''' <summary>
		''' Caches the condition from the tear-off in this wrapper. The tear-off also finds any
		''' existing condition in JoinConditions, so another wrapper for the same alias gets the
		''' same object.
		''' </summary>
		Public ReadOnly Property NumProsp_phr() As JoinCondition
			Get
				If _NumProsp_phr_J Is Nothing Then
					_NumProsp_phr_J = TearOff.NumProsp_phr
				End If
				Return _NumProsp_phr_J
			End Get
   		End Property

		Public ReadOnly Property Num_phr() As JoinCondition
			Get
				If _Num_phr_J Is Nothing Then
					_Num_phr_J = TearOff.Num_phr
				End If
				Return _Num_phr_J
			End Get
   		End Property

		Public ReadOnly Property CodPesRespons_phr() As JoinCondition
			Get
				If _CodPesRespons_phr_J Is Nothing Then
					_CodPesRespons_phr_J = TearOff.CodPesRespons_phr
				End If
				Return _CodPesRespons_phr_J
			End Get
   		End Property

		Public ReadOnly Property DataCad_phr() As JoinCondition
			Get
				If _DataCad_phr_J Is Nothing Then
					_DataCad_phr_J = TearOff.DataCad_phr
				End If
				Return _DataCad_phr_J
			End Get
   		End Property

		Public ReadOnly Property DataFim_phr() As JoinCondition
			Get
				If _DataFim_phr_J Is Nothing Then
					_DataFim_phr_J = TearOff.DataFim_phr
				End If
				Return _DataFim_phr_J
			End Get
   		End Property

		Public ReadOnly Property Obs_phr() As JoinCondition
			Get
				If _Obs_phr_J Is Nothing Then
					_Obs_phr_J = TearOff.Obs_phr
				End If
				Return _Obs_phr_J
			End Get
   		End Property

		Public ReadOnly Property UsrCad_phr() As JoinCondition
			Get
				If _UsrCad_phr_J Is Nothing Then
					_UsrCad_phr_J = TearOff.UsrCad_phr
				End If
				Return _UsrCad_phr_J
			End Get
   		End Property


  		''' <summary>
  		''' Per-wrapper caches of the seven column conditions. Only ClearJoinConditions resets them.
  		''' </summary>
  		Private _NumProsp_phr_J As JoinCondition = Nothing
		Private _Num_phr_J As JoinCondition = Nothing
		Private _CodPesRespons_phr_J As JoinCondition = Nothing
		Private _DataCad_phr_J As JoinCondition = Nothing
		Private _DataFim_phr_J As JoinCondition = Nothing
		Private _Obs_phr_J As JoinCondition = Nothing
		Private _UsrCad_phr_J As JoinCondition = Nothing
		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
		
    End Class
    
    ''' <summary>
    ''' Indexed by joined alias over the ListJoinsParameter base collection.
    ''' </summary>
    <ComVisible(False)>
	Public Class JoinsProxy 
			Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias. For a known alias, it returns a new JoinClause
		''' around the stored JoinParameter on every read, so callers should keep the returned
		''' wrapper if they rely on its caches.
		''' </summary>
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class

#End Region	

	''' <summary>
	''' Created on first access to Joins and handed to the Query once. Every join added through the
	''' proxy therefore goes to the collection the Query already holds.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then 
				Me._joins = New JoinsProxy()
				' Registering inside the Nothing check means SetJoins runs once per entity, and
				' later reads return the same proxy.
				Me.Query.SetJoins(Me._joins)
			End If

            Return _joins
        End Get
    End Property

#Region "Types"

	''' <summary>
	''' Every read of one of these properties calls CriaADODBAParameter again with the column name
	''' prefixed by "@". The size argument is 0 for the Int and DateTime columns, 100 for Obs_phr
	''' and 8 for UsrCad_phr.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters 
		Public Shared ReadOnly Property NumProsp_phr As Parameter
			Get
				' The "@" prefix is what GetInsertCommand and JoinClause.AddJoinCondition strip to
				' recover the plain column name.
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.NumProsp_phr, SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_phr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Num_phr, SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPesRespons_phr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.CodPesRespons_phr, SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_phr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataCad_phr, SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFim_phr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataFim_phr, SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_phr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Obs_phr, SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_phr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.UsrCad_phr, SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class

	''' <summary>
	''' ComClass exposes this class to COM. Its instance properties return the same strings as the
	''' ColumnNames constants, and the two must be kept in step by hand.
	''' </summary>
	<ComClass()>
	Public Class ProspectHistoricoResponsColumnNames 
	  
	  Public ReadOnly Property NumProsp_phr (  ) As String
      Get
        Return "NumProsp_phr"
      End Get
    End Property

		Public ReadOnly Property Num_phr (  ) As String
      Get
        Return "Num_phr"
      End Get
    End Property

		Public ReadOnly Property CodPesRespons_phr (  ) As String
      Get
        Return "CodPesRespons_phr"
      End Get
    End Property

		Public ReadOnly Property DataCad_phr (  ) As String
      Get
        Return "DataCad_phr"
      End Get
    End Property

		Public ReadOnly Property DataFim_phr (  ) As String
      Get
        Return "DataFim_phr"
      End Get
    End Property

		Public ReadOnly Property Obs_phr (  ) As String
      Get
        Return "Obs_phr"
      End Get
    End Property

		Public ReadOnly Property UsrCad_phr (  ) As String
      Get
        Return "UsrCad_phr"
      End Get
    End Property

	End Class

	''' <summary>
	''' Const names used by the parameters, the clause objects and the column properties. Renaming a
	''' column here changes the SQL, the "@" parameter names and the lookups together.
	''' </summary>
	<ComVisible(False)>
    Public Class ColumnNames


		Public Const NumProsp_phr As String = "NumProsp_phr"
		Public Const Num_phr As String = "Num_phr"
		Public Const CodPesRespons_phr As String = "CodPesRespons_phr"
		Public Const DataCad_phr As String = "DataCad_phr"
		Public Const DataFim_phr As String = "DataFim_phr"
		Public Const Obs_phr As String = "Obs_phr"
		Public Const UsrCad_phr As String = "UsrCad_phr"

	End Class

#End Region	

#Region "Columns Struct"

	''' <summary>
	''' Holds one Field slot per column. Each slot is handed to GetField together with the column
	''' name by the property of the same name below.
	''' </summary>
	Private Class MyFields
        Private _NumProsp_phr As Field
        Private _Num_phr As Field
        Private _CodPesRespons_phr As Field
        Private _DataCad_phr As Field
        Private _DataFim_phr As Field
        Private _Obs_phr As Field
        Private _UsrCad_phr As Field

        Public Property NumProsp_phr() As Field
            Get
                Return _NumProsp_phr
            End Get
            Set(value As Field)
                _NumProsp_phr = value
            End Set
        End Property

        Public Property Num_phr() As Field
            Get
                Return _Num_phr
            End Get
            Set(value As Field)
                _Num_phr = value
            End Set
        End Property

        Public Property CodPesRespons_phr() As Field
            Get
                Return _CodPesRespons_phr
            End Get
            Set(value As Field)
                _CodPesRespons_phr = value
            End Set
        End Property

        Public Property DataCad_phr() As Field
            Get
                Return _DataCad_phr
            End Get
            Set(value As Field)
                _DataCad_phr = value
            End Set
        End Property

        Public Property DataFim_phr() As Field
            Get
                Return _DataFim_phr
            End Get
            Set(value As Field)
                _DataFim_phr = value
            End Set
        End Property

        Public Property Obs_phr() As Field
            Get
                Return _Obs_phr
            End Get
            Set(value As Field)
                _Obs_phr = value
            End Set
        End Property

        Public Property UsrCad_phr() As Field
            Get
                Return _UsrCad_phr
            End Get
            Set(value As Field)
                _UsrCad_phr = value
            End Set
        End Property
    End Class

	''' <summary>
	''' One MyFields per entity instance, shared by the typed and string column properties.
	''' </summary>
	Private fields As New MyFields()

#End Region

#Region "ColumnProperties"

	''' <summary>
	''' Typed access to the current row through the base class getters and setters, keyed by the
	''' column name constant.
	''' </summary>
	Public Overridable Property NumProsp_phr() As Integer
		Get
			Return MyBase.GetInteger(GetField (fields.NumProsp_phr,ColumnNames.NumProsp_phr))
		End Get
		Set(value As Integer)
			MyBase.SetInteger (GetField (fields.NumProsp_phr ,ColumnNames.NumProsp_phr) , value)
		End Set
    End Property

	Public Overridable Property Num_phr() As Integer
		Get
			Return MyBase.GetInteger(GetField (fields.Num_phr,ColumnNames.Num_phr))
		End Get
		Set(value As Integer)
			MyBase.SetInteger (GetField (fields.Num_phr ,ColumnNames.Num_phr) , value)
		End Set
    End Property

	Public Overridable Property CodPesRespons_phr() As Integer
		Get
			Return MyBase.GetInteger(GetField (fields.CodPesRespons_phr,ColumnNames.CodPesRespons_phr))
		End Get
		Set(value As Integer)
			MyBase.SetInteger (GetField (fields.CodPesRespons_phr ,ColumnNames.CodPesRespons_phr) , value)
		End Set
    End Property

	Public Overridable Property DataCad_phr() As DateTime
		Get
			Return MyBase.GetDateTime(GetField (fields.DataCad_phr,ColumnNames.DataCad_phr))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime (GetField (fields.DataCad_phr ,ColumnNames.DataCad_phr) , value)
		End Set
    End Property

	Public Overridable Property DataFim_phr() As DateTime
		Get
			Return MyBase.GetDateTime(GetField (fields.DataFim_phr,ColumnNames.DataFim_phr))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime (GetField (fields.DataFim_phr ,ColumnNames.DataFim_phr) , value)
		End Set
    End Property

	Public Overridable Property Obs_phr() As String
		Get
			Return MyBase.GetString(GetField (fields.Obs_phr,ColumnNames.Obs_phr))
		End Get
		Set(value As String)
			MyBase.SetString (GetField (fields.Obs_phr ,ColumnNames.Obs_phr) , value)
		End Set
    End Property

	Public Overridable Property UsrCad_phr() As String
		Get
			Return MyBase.GetString(GetField (fields.UsrCad_phr,ColumnNames.UsrCad_phr))
		End Get
		Set(value As String)
			MyBase.SetString (GetField (fields.UsrCad_phr ,ColumnNames.UsrCad_phr) , value)
		End Set
    End Property


	''' <summary>
	''' Maps a null column to String.Empty on read. On write, an empty string marks the column null.
	''' Because VB string equality treats Nothing as equal to String.Empty, assigning Nothing also
	''' sets the column null.
	''' </summary>
	Public Overridable Property s_NumProsp_phr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumProsp_phr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(GetField (fields.NumProsp_phr ,ColumnNames.NumProsp_phr))
			End If
		End Get
		Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumProsp_phr)
            Else
                ' A non-empty value is converted by SetIntegerAsString and then goes through the
                ' typed NumProsp_phr setter, so the string path writes the same field as the typed
                ' path.
                Me.NumProsp_phr = MyBase.SetIntegerAsString(value)
            End If
		End Set
    End Property

	Public Overridable Property s_Num_phr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_phr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(GetField (fields.Num_phr ,ColumnNames.Num_phr))
			End If
		End Get
		Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_phr)
            Else
                Me.Num_phr = MyBase.SetIntegerAsString(value)
            End If
		End Set
    End Property

	Public Overridable Property s_CodPesRespons_phr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodPesRespons_phr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(GetField (fields.CodPesRespons_phr ,ColumnNames.CodPesRespons_phr))
			End If
		End Get
		Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodPesRespons_phr)
            Else
                Me.CodPesRespons_phr = MyBase.SetIntegerAsString(value)
            End If
		End Set
    End Property

	''' <summary>
	''' Null maps to String.Empty on read. A non-empty string is converted by SetDateTimeAsString
	''' and stored through the typed DataCad_phr setter.
	''' </summary>
	Public Overridable Property s_DataCad_phr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_phr) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(GetField (fields.DataCad_phr ,ColumnNames.DataCad_phr))
			End If
		End Get
		Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_phr)
            Else
                Me.DataCad_phr = MyBase.SetDateTimeAsString(value)
            End If
		End Set
    End Property

	Public Overridable Property s_DataFim_phr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataFim_phr) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(GetField (fields.DataFim_phr ,ColumnNames.DataFim_phr))
			End If
		End Get
		Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataFim_phr)
            Else
                Me.DataFim_phr = MyBase.SetDateTimeAsString(value)
            End If
		End Set
    End Property

	''' <summary>
	''' Empty or Nothing nulls the column. Any other value passes through SetStringAsString and the
	''' typed setter.
	''' </summary>
	Public Overridable Property s_Obs_phr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obs_phr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(GetField (fields.Obs_phr ,ColumnNames.Obs_phr))
			End If
		End Get
		Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obs_phr)
            Else
                Me.Obs_phr = MyBase.SetStringAsString(value)
            End If
		End Set
    End Property

	Public Overridable Property s_UsrCad_phr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_phr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(GetField (fields.UsrCad_phr ,ColumnNames.UsrCad_phr))
			End If
		End Get
		Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_phr)
            Else
                Me.UsrCad_phr = MyBase.SetStringAsString(value)
            End If
		End Set
    End Property


#End Region

#Region "Standard Overrides"

	''' <summary>
	''' Adds nothing to the base behaviour. The Overrides declaration lets the info-based AddNew
	''' overload below sit beside it, and the overload calls MyBase.AddNew directly.
	''' </summary>
	Public Overrides Sub AddNew()
	
		MyBase.AddNew()
			
	End Sub
	
#End Region

#Region "Validation+DataAcess"
    ''' <summary>
    ''' Single validation entry point used by AddNew, Insert and Alter. The catch only rethrows, so
    ''' the original exception and its stack trace reach the caller.
    ''' </summary>
    Private Sub ValidaDados(objProspectHistoricoResponsInfo As ProspectHistoricoResponsInfo)
        Try
            ValidaDadosNotNull(objProspectHistoricoResponsInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumProsp_phr As Integer, Num_phr As Integer)
       
    End Sub

    Private Sub ValidaDadosNotNull(objProspectHistoricoResponsInfo As ProspectHistoricoResponsInfo)
        Dim colunas_nulas As String = ""
        Try
         
            ' DataCad_phr counts as missing when it equals the midnight value CDate produces from
            ' a time-only string. That value has the same date part as an unassigned Date. No
            ' other column is checked.
            If objProspectHistoricoResponsInfo.DataCad_phr = CDate("#12:00:00 AM#") Then colunas_nulas &= "DataCad_phr,"
            ' Missing columns are collected as a comma-terminated list, for example
            ' "DataCad_phr,", and sent in ExceptionValoresInvalidos. Nothing is thrown when the
            ' list is empty.
            If colunas_nulas <> "" Then Throw New ExceptionValoresInvalidos("", colunas_nulas)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the loaded rows only. When rows are loaded and FindByPrimaryKey lands on a
    ''' match, that row is overwritten in place. Otherwise a new row is added. The database itself
    ''' is not written here.
    ''' </summary>
    Public Overloads Sub AddNew(objProspectHistoricoResponsInfo As ProspectHistoricoResponsInfo)
        Try
            ValidaDados(objProspectHistoricoResponsInfo)
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor. EOF after the search means no loaded row has
                ' the same two key values.
                Me.FindByPrimaryKey(objProspectHistoricoResponsInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            
            
            ' The four columns that the null handling below skips are always copied. Among them,
            ' only DataCad_phr is checked by validation.
            NumProsp_phr = objProspectHistoricoResponsInfo.NumProsp_phr
            Num_phr = objProspectHistoricoResponsInfo.Num_phr
            CodPesRespons_phr = objProspectHistoricoResponsInfo.CodPesRespons_phr
            DataCad_phr = objProspectHistoricoResponsInfo.DataCad_phr
            ' For the three optional columns, the null state on the info object is carried over
            ' with SetColumnNull rather than copying a default value.
            If objProspectHistoricoResponsInfo.IsColumnNull(objProspectHistoricoResponsInfo.ColumnNames().DataFim_phr) Then MyBase.SetColumnNull(objProspectHistoricoResponsInfo.ColumnNames().DataFim_phr) Else DataFim_phr = objProspectHistoricoResponsInfo.DataFim_phr
            If objProspectHistoricoResponsInfo.IsColumnNull(objProspectHistoricoResponsInfo.ColumnNames().Obs_phr) Then MyBase.SetColumnNull(objProspectHistoricoResponsInfo.ColumnNames().Obs_phr) Else Obs_phr = objProspectHistoricoResponsInfo.Obs_phr
            If objProspectHistoricoResponsInfo.IsColumnNull(objProspectHistoricoResponsInfo.ColumnNames().UsrCad_phr) Then MyBase.SetColumnNull(objProspectHistoricoResponsInfo.ColumnNames().UsrCad_phr) Else UsrCad_phr = objProspectHistoricoResponsInfo.UsrCad_phr

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info object with a missing DataCad_phr never reaches the base
    ''' Insert.
    ''' </summary>
    Public Sub Insert(objProspectHistoricoResponsInfo As ProspectHistoricoResponsInfo)
        Try
            ValidaDados(objProspectHistoricoResponsInfo)
            MyBase.Insert(objProspectHistoricoResponsInfo)
        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert before the base Alter applies the change.
    ''' </summary>
    Public Sub Alter(objProspectHistoricoResponsInfo As ProspectHistoricoResponsInfo)
        Try

            ValidaDados(objProspectHistoricoResponsInfo)
            MyBase.Alter(objProspectHistoricoResponsInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the two key values and routes it through the info-based
    ''' Delete, so both overloads follow one path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumProsp_phr As Integer,  ByVal Num_phr As Integer )
        Try

            ValidaDELETE(NumProsp_phr, Num_phr)
            Dim objProspectHistoricoRespons As New ProspectHistoricoResponsInfo()
            objProspectHistoricoRespons.NumProsp_phr = NumProsp_phr
            objProspectHistoricoRespons.Num_phr = Num_phr
            Me.Delete(objProspectHistoricoRespons)
        Catch ex As Exception
          
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first. If rows are loaded, it then removes the matching local
    ''' row so the loaded rows no longer show it.
    ''' </summary>
    Public Overloads Sub Delete(objProspectHistoricoResponsInfo As ProspectHistoricoResponsInfo)
		Dim objProspectHistoricoRespons_A As New ProspectHistoricoRespons()
        Try

            ValidaDELETE(objProspectHistoricoResponsInfo.NumProsp_phr, objProspectHistoricoResponsInfo.Num_phr)
            MyBase.Delete(objProspectHistoricoResponsInfo)

            If Me.RowCount <> 0 Then
                ' The current position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and restored afterwards, so the caller's cursor is not left on the
                ' deleted row's neighbour.
                Me.ArmazenarPosicaoEFiltro()
                ' A key-only info object is used for the search, so the lookup depends only on
                ' NumProsp_phr and Num_phr, whatever other values the caller passed.
                Dim PObjProspectHistoricoRespons As New ProspectHistoricoResponsInfo()
                PObjProspectHistoricoRespons.NumProsp_phr = objProspectHistoricoResponsInfo.NumProsp_phr
                PObjProspectHistoricoRespons.Num_phr = objProspectHistoricoResponsInfo.Num_phr
                Me.FindByPrimaryKey(PObjProspectHistoricoRespons)

                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row and accepts just that change locally, so other
                    ' pending edits in the loaded rows are left as they are.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the view is at BOF or EOF (no current
    ''' row), the blank info object is returned. Columns that are null in the row are left unset on
    ''' the info object.
    ''' </summary>
    Public Function GetInfoData() As ProspectHistoricoResponsInfo
        Dim prospecthistoricorespons As New ProspectHistoricoResponsInfo()
        ' Both flags are checked because a cursor before the first row or after the last has no
        ' current row to read.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            prospecthistoricorespons.NumProsp_phr = Me.NumProsp_phr
            prospecthistoricorespons.Num_phr = Me.Num_phr
            prospecthistoricorespons.CodPesRespons_phr = Me.CodPesRespons_phr
            prospecthistoricorespons.DataCad_phr = Me.DataCad_phr
            ' The optional columns are copied only when not null, so the info object keeps its own
            ' defaults for them.
            If Not MyBase.IsColumnNull(ColumnNames.DataFim_phr) Then
                prospecthistoricorespons.DataFim_phr = Me.DataFim_phr
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Obs_phr) Then
                prospecthistoricorespons.Obs_phr = Me.Obs_phr
            End If
            If Not MyBase.IsColumnNull(ColumnNames.UsrCad_phr) Then
                prospecthistoricorespons.UsrCad_phr = Me.UsrCad_phr
            End If
        End If
        Return prospecthistoricorespons
    End Function
#End Region
End Class
