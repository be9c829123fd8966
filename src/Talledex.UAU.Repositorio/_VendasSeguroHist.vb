' Maps the VendasSeguroHist table onto an ADO-backed entity. Typed properties read and write the
' current row, the Info-based methods validate records and push them to the database, and nested
' clause classes let callers build filters, aggregates and joins before a load. Query building
' works by registering WhereParameter, AggregateParameter and JoinCondition objects on the
' entity's Query. The WhereClause, AggregateClause and JoinClause wrappers cache one object per
' column, so repeated reads reuse it. Insert, update and delete commands are assembled from the
' Parameters factory, whose names, stripped of "@", double as column names, and QuerySource names
' the table for the generated SQL.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Wrapper
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract base for the table. Everything below relies on SqlClientEntity for the row cursor, the
''' Query object, field access and the base Insert, Alter, Delete and LoadFromSql.
''' </summary>
Public MustInherit Class _VendasSeguroHist
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE filters column by column. Each column property hands out one WhereParameter,
    ''' registered on the entity's Query the first time it is read, and callers then set its value
    ''' or operator on that shared object.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first access and kept, so all the cached column properties below go through
		''' the same tear-off instance.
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
		''' Every read of a property here builds a new WhereParameter and registers it, unlike the
		''' cached properties of WhereClause. Reading the same column twice therefore adds two
		''' conditions to the query.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_vsegh() As WhereParameter
				Get
					' Pairs the column name with a typed ADO parameter from the Parameters class,
					' and compares with Equal unless the caller changes the operand afterwards.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vsegh, Parameters.Empresa_vsegh, WhereParameter.Operand.Equal)
					' Registration passes QuerySource, the table name set in the constructor, so
					' the condition is tied to this entity's own table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vsegh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vsegh, Parameters.Obra_vsegh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vsegh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vsegh, Parameters.NumVend_vsegh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vsegh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vsegh, Parameters.NumVhist_vsegh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vsegh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_vsegh, Parameters.Tipo_vsegh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorTaxa_vsegh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorTaxa_vsegh, Parameters.PorTaxa_vsegh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_vsegh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_vsegh, Parameters.Valor_vsegh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vsegh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vsegh, Parameters.UsrCad_vsegh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vsegh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vsegh, Parameters.DataCad_vsegh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_vsegh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_vsegh, Parameters.Cap_vsegh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning entity's Query; it is set once by the
			''' constructor.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Caches the tear-off result, so only the first read registers a condition. Later reads
		''' return that same object until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Empresa_vsegh() As WhereParameter 
			Get
				If _Empresa_vsegh_W Is Nothing Then
					_Empresa_vsegh_W = TearOff.Empresa_vsegh
				End If
				Return _Empresa_vsegh_W
			End Get
		End Property

		Public ReadOnly Property Obra_vsegh() As WhereParameter 
			Get
				If _Obra_vsegh_W Is Nothing Then
					_Obra_vsegh_W = TearOff.Obra_vsegh
				End If
				Return _Obra_vsegh_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vsegh() As WhereParameter 
			Get
				If _NumVend_vsegh_W Is Nothing Then
					_NumVend_vsegh_W = TearOff.NumVend_vsegh
				End If
				Return _NumVend_vsegh_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vsegh() As WhereParameter 
			Get
				If _NumVhist_vsegh_W Is Nothing Then
					_NumVhist_vsegh_W = TearOff.NumVhist_vsegh
				End If
				Return _NumVhist_vsegh_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vsegh() As WhereParameter 
			Get
				If _Tipo_vsegh_W Is Nothing Then
					_Tipo_vsegh_W = TearOff.Tipo_vsegh
				End If
				Return _Tipo_vsegh_W
			End Get
		End Property

		Public ReadOnly Property PorTaxa_vsegh() As WhereParameter 
			Get
				If _PorTaxa_vsegh_W Is Nothing Then
					_PorTaxa_vsegh_W = TearOff.PorTaxa_vsegh
				End If
				Return _PorTaxa_vsegh_W
			End Get
		End Property

		Public ReadOnly Property Valor_vsegh() As WhereParameter 
			Get
				If _Valor_vsegh_W Is Nothing Then
					_Valor_vsegh_W = TearOff.Valor_vsegh
				End If
				Return _Valor_vsegh_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vsegh() As WhereParameter 
			Get
				If _UsrCad_vsegh_W Is Nothing Then
					_UsrCad_vsegh_W = TearOff.UsrCad_vsegh
				End If
				Return _UsrCad_vsegh_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vsegh() As WhereParameter 
			Get
				If _DataCad_vsegh_W Is Nothing Then
					_DataCad_vsegh_W = TearOff.DataCad_vsegh
				End If
				Return _DataCad_vsegh_W
			End Get
		End Property

		Public ReadOnly Property Cap_vsegh() As WhereParameter 
			Get
				If _Cap_vsegh_W Is Nothing Then
					_Cap_vsegh_W = TearOff.Cap_vsegh
				End If
				Return _Cap_vsegh_W
			End Get
		End Property

		''' <summary>
		''' One slot per column. Nothing means no condition for that column has been registered
		''' through these properties since the last reset.
		''' </summary>
		Private _Empresa_vsegh_W As WhereParameter = Nothing
		Private _Obra_vsegh_W As WhereParameter = Nothing
		Private _NumVend_vsegh_W As WhereParameter = Nothing
		Private _NumVhist_vsegh_W As WhereParameter = Nothing
		Private _Tipo_vsegh_W As WhereParameter = Nothing
		Private _PorTaxa_vsegh_W As WhereParameter = Nothing
		Private _Valor_vsegh_W As WhereParameter = Nothing
		Private _UsrCad_vsegh_W As WhereParameter = Nothing
		Private _DataCad_vsegh_W As WhereParameter = Nothing
		Private _Cap_vsegh_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and then flushes the Query's where list, and both halves
		''' are needed. Clearing only the query would leave the properties returning parameters that
		''' no longer take part in the SQL. Clearing only the cache would keep the old conditions
		''' while new ones are added.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_vsegh_W = Nothing
		_Obra_vsegh_W = Nothing
		_NumVend_vsegh_W = Nothing
		_NumVhist_vsegh_W = Nothing
		_Tipo_vsegh_W = Nothing
		_PorTaxa_vsegh_W = Nothing
		_Valor_vsegh_W = Nothing
		_UsrCad_vsegh_W = Nothing
		_DataCad_vsegh_W = Nothing
		_Cap_vsegh_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created lazily once per entity and reused, so filters built through several reads of Where
    ''' accumulate on the same Query.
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
    ''' Mirror of WhereClause for aggregate columns. Each cached property registers one
    ''' AggregateParameter on the Query on its first read and returns that object afterwards, until
    ''' AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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
		''' Every read here adds a new AggregateParameter to the Query; only the cached properties
		''' on AggregateClause avoid duplicates.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_vsegh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vsegh, Parameters.Empresa_vsegh)
					' Aggregate parameters are registered without the QuerySource argument that
					' where parameters receive.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vsegh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vsegh, Parameters.Obra_vsegh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vsegh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vsegh, Parameters.NumVend_vsegh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vsegh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vsegh, Parameters.NumVhist_vsegh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vsegh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_vsegh, Parameters.Tipo_vsegh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorTaxa_vsegh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorTaxa_vsegh, Parameters.PorTaxa_vsegh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_vsegh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_vsegh, Parameters.Valor_vsegh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vsegh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vsegh, Parameters.UsrCad_vsegh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vsegh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vsegh, Parameters.DataCad_vsegh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_vsegh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_vsegh, Parameters.Cap_vsegh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' The first read creates and registers the parameter through the tear-off. The stored
		''' reference makes later reads return it without adding another.
		''' </summary>
		Public ReadOnly Property Empresa_vsegh() As AggregateParameter 
			Get
				If _Empresa_vsegh_W Is Nothing Then
					_Empresa_vsegh_W = TearOff.Empresa_vsegh
				End If
				Return _Empresa_vsegh_W
			End Get
		End Property

		Public ReadOnly Property Obra_vsegh() As AggregateParameter 
			Get
				If _Obra_vsegh_W Is Nothing Then
					_Obra_vsegh_W = TearOff.Obra_vsegh
				End If
				Return _Obra_vsegh_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vsegh() As AggregateParameter 
			Get
				If _NumVend_vsegh_W Is Nothing Then
					_NumVend_vsegh_W = TearOff.NumVend_vsegh
				End If
				Return _NumVend_vsegh_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vsegh() As AggregateParameter 
			Get
				If _NumVhist_vsegh_W Is Nothing Then
					_NumVhist_vsegh_W = TearOff.NumVhist_vsegh
				End If
				Return _NumVhist_vsegh_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vsegh() As AggregateParameter 
			Get
				If _Tipo_vsegh_W Is Nothing Then
					_Tipo_vsegh_W = TearOff.Tipo_vsegh
				End If
				Return _Tipo_vsegh_W
			End Get
		End Property

		Public ReadOnly Property PorTaxa_vsegh() As AggregateParameter 
			Get
				If _PorTaxa_vsegh_W Is Nothing Then
					_PorTaxa_vsegh_W = TearOff.PorTaxa_vsegh
				End If
				Return _PorTaxa_vsegh_W
			End Get
		End Property

		Public ReadOnly Property Valor_vsegh() As AggregateParameter 
			Get
				If _Valor_vsegh_W Is Nothing Then
					_Valor_vsegh_W = TearOff.Valor_vsegh
				End If
				Return _Valor_vsegh_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vsegh() As AggregateParameter 
			Get
				If _UsrCad_vsegh_W Is Nothing Then
					_UsrCad_vsegh_W = TearOff.UsrCad_vsegh
				End If
				Return _UsrCad_vsegh_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vsegh() As AggregateParameter 
			Get
				If _DataCad_vsegh_W Is Nothing Then
					_DataCad_vsegh_W = TearOff.DataCad_vsegh
				End If
				Return _DataCad_vsegh_W
			End Get
		End Property

		Public ReadOnly Property Cap_vsegh() As AggregateParameter 
			Get
				If _Cap_vsegh_W Is Nothing Then
					_Cap_vsegh_W = TearOff.Cap_vsegh
				End If
				Return _Cap_vsegh_W
			End Get
		End Property

		Private _Empresa_vsegh_W As AggregateParameter = Nothing
		Private _Obra_vsegh_W As AggregateParameter = Nothing
		Private _NumVend_vsegh_W As AggregateParameter = Nothing
		Private _NumVhist_vsegh_W As AggregateParameter = Nothing
		Private _Tipo_vsegh_W As AggregateParameter = Nothing
		Private _PorTaxa_vsegh_W As AggregateParameter = Nothing
		Private _Valor_vsegh_W As AggregateParameter = Nothing
		Private _UsrCad_vsegh_W As AggregateParameter = Nothing
		Private _DataCad_vsegh_W As AggregateParameter = Nothing
		Private _Cap_vsegh_W As AggregateParameter = Nothing

		''' <summary>
		''' Same two-step reset as the where clause: forget the cached parameters, then remove them
		''' from the Query with FlushAggregateParameters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_vsegh_W = Nothing
		_Obra_vsegh_W = Nothing
		_NumVend_vsegh_W = Nothing
		_NumVhist_vsegh_W = Nothing
		_Tipo_vsegh_W = Nothing
		_PorTaxa_vsegh_W = Nothing
		_Valor_vsegh_W = Nothing
		_UsrCad_vsegh_W = Nothing
		_DataCad_vsegh_W = Nothing
		_Cap_vsegh_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created lazily and kept for the entity's lifetime, so aggregates from separate reads land on
    ''' the same Query.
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
	''' Builds a positional INSERT over all ten columns. Column names come from the parameter names
	''' with "@" removed, and each column gets a "?" placeholder, so values bind in the order the
	''' parameters were appended.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim rtnSB As StringBuilder = New StringBuilder()
		Dim valuesSB As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Fills the parameter collection first, because the loop below derives the column list
		' from it. A parameter added to CreateParameters automatically becomes a column of the
		' INSERT.
		CreateParameters(cmd)


		For Each p As Parameter In cmd.Parameters
			' Each pass adds, for example, "[Empresa_vsegh]," to the column list and "?," to the
			' values list. After ten passes, each list ends with one trailing comma.
			rtnSB.Append("[")
			rtnSB.Append(p.Name.Replace("@", ""))
			rtnSB.Append("],")
			valuesSB.Append("?,")
		Next

		' ToString(0, Length - 1) drops that trailing comma, giving "INSERT INTO
		' [VendasSeguroHist] ([Empresa_vsegh],...,[Cap_vsegh]) VALUES (?,?,?,?,?,?,?,?,?,?)". The
		' trim needs at least one parameter, which CreateParameters always supplies.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, rtnSB.ToString(0, rtnSB.Length - 1), valuesSB.ToString(0, valuesSB.Length - 1))


		Return cmd
	End Function

    ''' <summary>
    ''' Uses the same ten parameters as the insert, and GetSQLUpdate produces the statement text
    ''' from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)


		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

    ''' <summary>
    ''' Deletes one row by its five key columns. The key parameters are appended to the command, a
    ''' declaration generated from them is placed in front, and the base class supplies the key
    ''' WHERE text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim _sqlWhere As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_vsegh)
        cmd.Parameters.Append(Parameters.Obra_vsegh)
        cmd.Parameters.Append(Parameters.NumVend_vsegh)
        cmd.Parameters.Append(Parameters.NumVhist_vsegh)
        cmd.Parameters.Append(Parameters.Tipo_vsegh)

        ' CommandText starts with the declaration from CriaDeclaracaoParametros, which is why the
        ' DELETE below is appended with &= rather than assigned.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" + QuerySource + "] WHERE " & GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all ten typed parameters in a fixed order. GetInsertCommand turns that order into
    ''' its column list and GetUpdateCommand hands it to GetSQLUpdate, so reordering here changes
    ''' both statements together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_vsegh)
		cmd.Parameters.Append(Parameters.Obra_vsegh)
		cmd.Parameters.Append(Parameters.NumVend_vsegh)
		cmd.Parameters.Append(Parameters.NumVhist_vsegh)
		cmd.Parameters.Append(Parameters.Tipo_vsegh)
		cmd.Parameters.Append(Parameters.PorTaxa_vsegh)
		cmd.Parameters.Append(Parameters.Valor_vsegh)
		cmd.Parameters.Append(Parameters.UsrCad_vsegh)
		cmd.Parameters.Append(Parameters.DataCad_vsegh)
		cmd.Parameters.Append(Parameters.Cap_vsegh)

    End Sub


    ''' <summary>
    ''' The five columns that identify a row. Delete, LoadByPrimaryKey and ValidaDELETE take their
    ''' key arguments in this same order: Empresa, NumVend, NumVhist, Obra, Tipo.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Empresa_vsegh, ColumnNames.NumVend_vsegh, ColumnNames.NumVhist_vsegh, ColumnNames.Obra_vsegh, ColumnNames.Tipo_vsegh}
    End Function

	''' <summary>
	''' Positions the cursor on a zero-based row by rewinding and stepping forward. Indexes outside
	''' the rows are clamped to the first or last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim _Index As Integer
		' An Index at or past RowCount does RowCount - 1 moves from the start. Negative values
		' and zero are handled by the next branch.
		If Index >= Me.RowCount Then
			'quando a linha por peramentro é maior que o total de linhas
			'toda as linhas são passadas e a ultima e colocada no current row
			Me.Rewind()
			' With RowCount 5 and Index 9, the loop runs from 0 to 3, four moves, and ends on the
			' fifth and last row. With RowCount 0, Index 0 also takes this branch, and the loop
			' from 0 to -2 does not run, leaving only the rewind.
			For _Index = 0 To Me.RowCount-2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			'quando a linha por e menor ou igual a zero a primeira linha e colocada no current row
			Me.Rewind()
		Else
			'todas as linhas ate a desejada sao passadas
			Me.Rewind()
			' Index 3 runs the loop from 0 to 2, three moves from the first row, so the cursor
			' ends on zero-based row 3.
			For _Index = 0 To Index-1
				Me.MoveNext()
			Next
		End If
	End Sub
	
	''' <summary>
	''' The proxy is created and handed to Query.SetJoins once. Later reads return the same proxy,
	''' so joins added through it stay attached to this entity's Query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
		
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' Common validation entry for AddNew, Insert and Alter. It runs only the null check, and the
	''' bare Throw passes that exception on unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objVendasSeguroHistInfo As VendasSeguroHistInfo)

		Try
			Call ValidaDadosNotNull(objVendasSeguroHistInfo) 
		Catch ex As Exception 
			Throw
		End Try
	End Sub

    Private Sub ValidaDELETE(ByVal Empresa_vsegh As Int16, ByVal NumVend_vsegh As Int32, ByVal NumVhist_vsegh As Int32, ByVal Obra_vsegh As String, ByVal Tipo_vsegh As Byte)

    End Sub

    ''' <summary>
    ''' Gathers every missing required value into one list before throwing, so the caller learns
    ''' about all of them at once. The numeric and boolean fields are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendasSeguroHistInfo As VendasSeguroHistInfo)
        ' Names accumulate with a trailing comma. A record with Obra_vsegh and Cap_vsegh both
        ' Nothing yields "Obra_vsegh,Cap_vsegh,".
        Dim campos As String = ""

        Try
			If objVendasSeguroHistInfo.Obra_vsegh Is Nothing Then campos += "Obra_vsegh,"
			If objVendasSeguroHistInfo.UsrCad_vsegh Is Nothing Then campos += "UsrCad_vsegh,"
			' A DateTime can't be Nothing, so DataCad_vsegh counts as missing when it equals the
			' value CDate yields for this text.
			If objVendasSeguroHistInfo.DataCad_vsegh = CDate("#12:00:00 AM#") Then campos += "DataCad_vsegh,"
			If objVendasSeguroHistInfo.Cap_vsegh Is Nothing Then campos += "Cap_vsegh,"

            ' An empty list means all four checks passed. Otherwise ExceptionValoresInvalidos
            ' carries the collected names.
            If campos <> "" Then Throw New ExceptionValoresInvalidos("", campos)
        Catch ex As Exception
            Throw
        End Try
    End Sub

	 ''' <summary>
	 ''' Adds a row to the loaded set from an Info object, or overwrites an existing one. When rows
	 ''' are loaded, the key is looked up first, so a record whose key is already present is written
	 ''' onto that row instead of producing a duplicate.
	 ''' </summary>
	 Public Overloads Sub [AddNew](ByVal objVendasSeguroHistInfo As VendasSeguroHistInfo)

		Try
            ValidaDados(objVendasSeguroHistInfo)

			' With no rows loaded there is nothing to search, so a new row is added directly.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objVendasSeguroHistInfo)
				' EOF after the search means no loaded row has this key, and only then is a new
				' row added. Otherwise the assignments below go to the row the search left
				' current.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' All ten values, keys included, are copied onto the current row. Nothing is written
			' to the database here.
			Me.Empresa_vsegh = objVendasSeguroHistInfo.Empresa_vsegh
			Me.Obra_vsegh = objVendasSeguroHistInfo.Obra_vsegh
			Me.NumVend_vsegh = objVendasSeguroHistInfo.NumVend_vsegh
			Me.NumVhist_vsegh = objVendasSeguroHistInfo.NumVhist_vsegh
			Me.Tipo_vsegh = objVendasSeguroHistInfo.Tipo_vsegh
			Me.PorTaxa_vsegh = objVendasSeguroHistInfo.PorTaxa_vsegh
            Me.Valor_vsegh = objVendasSeguroHistInfo.Valor_vsegh
			Me.UsrCad_vsegh = objVendasSeguroHistInfo.UsrCad_vsegh
            Me.DataCad_vsegh = objVendasSeguroHistInfo.DataCad_vsegh
			Me.Cap_vsegh = objVendasSeguroHistInfo.Cap_vsegh

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, so a record missing a required value never reaches MyBase.Insert.
	''' </summary>
	Public Sub Insert(ByVal objVendasSeguroHistInfo As VendasSeguroHistInfo)

		Try
            ValidaDados(objVendasSeguroHistInfo)

            MyBase.Insert(objVendasSeguroHistInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the same validation as Insert before the base update.
	''' </summary>
	Public Sub Alter(ByVal objVendasSeguroHistInfo As VendasSeguroHistInfo)
		
		Try
            ValidaDados(objVendasSeguroHistInfo)

            MyBase.Alter(objVendasSeguroHistInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Wraps the five key values in an Info that has only its key fields set, then hands it to the
	''' Info-based Delete.
	''' </summary>
	Public Sub Delete(ByVal Empresa_vsegh As Int16, ByVal NumVend_vsegh As Int32, ByVal NumVhist_vsegh As Int32, ByVal Obra_vsegh As String, ByVal Tipo_vsegh As Byte)
	
		Try
            ValidaDELETE(Empresa_vsegh, NumVend_vsegh, NumVhist_vsegh, Obra_vsegh, Tipo_vsegh)

			Dim objInfo As VendasSeguroHistInfo = New VendasSeguroHistInfo

			objInfo.Empresa_vsegh = Empresa_vsegh
			objInfo.Obra_vsegh = Obra_vsegh
			objInfo.NumVend_vsegh = NumVend_vsegh
			objInfo.NumVhist_vsegh = NumVhist_vsegh
			objInfo.Tipo_vsegh = Tipo_vsegh

			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the row in the database through the base class, then removes the same row from the
	''' loaded data so the in-memory set matches the table.
	''' </summary>
	Public Sub Delete(ByVal objVendasSeguroHistInfo As VendasSeguroHistInfo)
	
		Dim _objVendasSeguroHist As VendasSeguroHist = New VendasSeguroHist

		Try
            ValidaDELETE(objVendasSeguroHistInfo.Empresa_vsegh, objVendasSeguroHistInfo.NumVend_vsegh, objVendasSeguroHistInfo.NumVhist_vsegh, objVendasSeguroHistInfo.Obra_vsegh, objVendasSeguroHistInfo.Tipo_vsegh)

			' The database delete runs before the in-memory lookup, so if it throws, the loaded
			' rows stay as they were.
			Call MyBase.Delete(objVendasSeguroHistInfo)

			' With no rows loaded there is no local copy to remove.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor and may change the view. Position and filter
				' are therefore saved here and restored at the end, leaving the caller's cursor
				' where it was.
				Call Me.ArmazenarPosicaoEFiltro()
				' A fresh Info carrying only the five key values drives the search.
				Dim infoFind As New VendasSeguroHistInfo
				infoFind.Empresa_vsegh = objVendasSeguroHistInfo.Empresa_vsegh
				infoFind.Obra_vsegh = objVendasSeguroHistInfo.Obra_vsegh
				infoFind.NumVend_vsegh = objVendasSeguroHistInfo.NumVend_vsegh
				infoFind.NumVhist_vsegh = objVendasSeguroHistInfo.NumVhist_vsegh
				infoFind.Tipo_vsegh = objVendasSeguroHistInfo.Tipo_vsegh
				Me.FindByPrimaryKey(infoFind)
				' When the row isn't in the loaded set, the view is left alone.
				If Not Me.DefaultView.EOF  Then
					' The row is removed from the view and the change accepted at once, since the
					' database delete has already happened.
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If
				Call Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into an Info, the reverse of the copy AddNew makes.
	''' </summary>
	Public Function GetInfoData() As VendasSeguroHistInfo

		' A new Info is built on each call, so changing the returned object does not touch the
		' row.
		Dim _objVendasSeguroHistInfo As VendasSeguroHistInfo = New VendasSeguroHistInfo

		' Values are copied only when the view is at neither EOF nor BOF, that is, when there
		' is a current row. Otherwise the returned Info keeps all default values.
		If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
			_objVendasSeguroHistInfo.Empresa_vsegh = Me.Empresa_vsegh
			_objVendasSeguroHistInfo.Obra_vsegh = Me.Obra_vsegh
			_objVendasSeguroHistInfo.NumVend_vsegh = Me.NumVend_vsegh
			_objVendasSeguroHistInfo.NumVhist_vsegh = Me.NumVhist_vsegh
			_objVendasSeguroHistInfo.Tipo_vsegh = Me.Tipo_vsegh
			_objVendasSeguroHistInfo.PorTaxa_vsegh = Me.PorTaxa_vsegh
			_objVendasSeguroHistInfo.Valor_vsegh = Me.Valor_vsegh
			_objVendasSeguroHistInfo.UsrCad_vsegh = Me.UsrCad_vsegh
            _objVendasSeguroHistInfo.DataCad_vsegh = Me.DataCad_vsegh
			_objVendasSeguroHistInfo.Cap_vsegh = Me.Cap_vsegh
		End If

		Return _objVendasSeguroHistInfo
	End Function

#Region "ColumnNames"
	''' <summary>
	''' Column names as constants. They equal the parameter names without "@", which lets the where,
	''' aggregate and join code key conditions by these strings.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames		
		Public Const Empresa_vsegh As String = "Empresa_vsegh"
		Public Const Obra_vsegh As String = "Obra_vsegh"
		Public Const NumVend_vsegh As String = "NumVend_vsegh"
		Public Const NumVhist_vsegh As String = "NumVhist_vsegh"
		Public Const Tipo_vsegh As String = "Tipo_vsegh"
		Public Const PorTaxa_vsegh As String = "PorTaxa_vsegh"
		Public Const Valor_vsegh As String = "Valor_vsegh"
		Public Const UsrCad_vsegh As String = "UsrCad_vsegh"
		Public Const DataCad_vsegh As String = "DataCad_vsegh"
		Public Const Cap_vsegh As String = "Cap_vsegh"
	End Class

	''' <summary>
	''' The ComClass attribute exposes the same names to COM clients as read-only instance
	''' properties, since the ComVisible(False) ColumnNames class is not exposed to COM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class VendasSeguroHistColumnNames		
		Public ReadOnly Property Empresa_vsegh As String 
			Get
				Return "Empresa_vsegh"
			End Get
		End Property
				
		Public ReadOnly Property Obra_vsegh As String 
			Get
				Return "Obra_vsegh"
			End Get
		End Property
				
		Public ReadOnly Property NumVend_vsegh As String 
			Get
				Return "NumVend_vsegh"
			End Get
		End Property
				
		Public ReadOnly Property NumVhist_vsegh As String 
			Get
				Return "NumVhist_vsegh"
			End Get
		End Property
				
		Public ReadOnly Property Tipo_vsegh As String 
			Get
				Return "Tipo_vsegh"
			End Get
		End Property
				
		Public ReadOnly Property PorTaxa_vsegh As String 
			Get
				Return "PorTaxa_vsegh"
			End Get
		End Property
				
		Public ReadOnly Property Valor_vsegh As String 
			Get
				Return "Valor_vsegh"
			End Get
		End Property
				
		Public ReadOnly Property UsrCad_vsegh As String 
			Get
				Return "UsrCad_vsegh"
			End Get
		End Property
				
		Public ReadOnly Property DataCad_vsegh As String 
			Get
				Return "DataCad_vsegh"
			End Get
		End Property
				
		Public ReadOnly Property Cap_vsegh As String 
			Get
				Return "Cap_vsegh"
			End Get
		End Property
	End Class
#End Region	

#Region "Parameters"
	''' <summary>
	''' Typed ADO parameters, one per column. Every read calls CriaADODBAParameter again rather than
	''' returning a stored instance.
	''' </summary>
	<ComVisible(False)> Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_vsegh As Parameter
			Get
				' Names carry the "@" prefix, which GetInsertCommand and AddJoinCondition strip to
				' get column names. A parameter name must therefore be "@" followed by its column
				' name.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vsegh", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_vsegh As Parameter
			Get
				' Obra_vsegh, UsrCad_vsegh and Cap_vsegh are VarChar with sizes 5, 8 and 30. The
				' integer, bit and date parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vsegh", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVend_vsegh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vsegh", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVhist_vsegh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_vsegh", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_vsegh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_vsegh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PorTaxa_vsegh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorTaxa_vsegh", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Valor_vsegh As Parameter
			Get
				' The only parameter built from ADO's DataTypeEnum instead of SqlDbType, through
				' an overload that takes two numbers.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_vsegh", DataTypeEnum.adDouble, 27, 15)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_vsegh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vsegh", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_vsegh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vsegh", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Cap_vsegh As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_vsegh", SqlDbType.VarChar, 30)
			End Get
		End Property
		
	End Class
#End Region	

#Region "MyFields"
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column name, to GetField.
	''' </summary>
	Private class MyFields	
		Public Property Empresa_vsegh As Field
		Public Property Obra_vsegh As Field
		Public Property NumVend_vsegh As Field
		Public Property NumVhist_vsegh As Field
		Public Property Tipo_vsegh As Field
		Public Property PorTaxa_vsegh As Field
		Public Property Valor_vsegh As Field
		Public Property UsrCad_vsegh As Field
		Public Property DataCad_vsegh As Field
		Public Property Cap_vsegh As Field
	End Class
	''' <summary>
	''' One MyFields instance per entity, created with the entity.
	''' </summary>
	Private   fields As MyFields  = new MyFields()
#End Region	

	''' <summary>
	''' QuerySource names the table for the insert, delete and load statements and for the where
	''' parameters.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "VendasSeguroHist"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

				
	''' <summary>
	''' Loads every row of the table with no filter. The table name is not bracketed here, unlike in
	''' the other statements.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function
	
	''' <summary>
	''' Loads the rows matching the five key values. The values are stored in a ListDictionary keyed
	''' by their typed parameters, a declaration is generated from them, and the key WHERE text is
	''' appended last.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vsegh As Int16, ByVal NumVend_vsegh As Int32, ByVal NumVhist_vsegh As Int32, ByVal Obra_vsegh As String, ByVal Tipo_vsegh As Byte) As Boolean
		Dim parametersArray As ListDictionary = new ListDictionary()
		Dim wherePrimaryKey As string = ""
		
		parametersArray.Add(Parameters.Empresa_vsegh, Empresa_vsegh)
		parametersArray.Add(Parameters.Obra_vsegh, Obra_vsegh)
		parametersArray.Add(Parameters.NumVend_vsegh, NumVend_vsegh)
		parametersArray.Add(Parameters.NumVhist_vsegh, NumVhist_vsegh)
		parametersArray.Add(Parameters.Tipo_vsegh, Tipo_vsegh)
		
		Dim sqlParameters As string = UAUADODBUtil.CriaDeclaracaoParametros(parametersArray)
		' wherePrimaryKey is still empty at this point, so this text ends with "WHERE ". The
		' condition is joined on in the call below.
		sqlParameters = sqlParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		' Only now does wherePrimaryKey receive the key condition. The final SQL is the
		' declaration, then "SELECT * FROM [VendasSeguroHist] WHERE ", then that condition.
		wherePrimaryKey = GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sqlParameters + wherePrimaryKey, parametersArray, CommandTypeEnum.adCmdText)
	
	End Function
	

	#Region "COM Adapter Properties (Retro Compatible width Columns and Params Interface)"
	
	Private _columnNames As VendasSeguroHistColumnNames
	
	''' <summary>
	''' Returns one VendasSeguroHistColumnNames per entity, created on the first call, for COM
	''' callers.
	''' </summary>
	Public Function ColumnNamesCOM() As VendasSeguroHistColumnNames
		If _columnNames Is Nothing Then
			_columnNames = new VendasSeguroHistColumnNames()
		End If
		Return _columnNames
	End Function
	
	#End Region	

	''' <summary>
	''' Typed accessor for the current row. Both get and set go through the base class's Int16
	''' conversion on this column's cached field.
	''' </summary>
	Public Overridable Property Empresa_vsegh As Int16
		Get 
			Return MyBase.GetShort( Me.GetField(fields.Empresa_vsegh, "Empresa_vsegh"))
		End Get
		Set(Value As Int16)
			MyBase.SetShort( Me.GetField(fields.Empresa_vsegh, "Empresa_vsegh"), Value)
		End Set
	End Property

	Public Overridable Property Obra_vsegh As String
		Get 
			Return MyBase.GetString( Me.GetField(fields.Obra_vsegh, "Obra_vsegh"))
		End Get
		Set(Value As String)
			MyBase.SetString( Me.GetField(fields.Obra_vsegh, "Obra_vsegh"), Value)
		End Set
	End Property

	Public Overridable Property NumVend_vsegh As Int32
		Get 
			Return MyBase.GetInteger( Me.GetField(fields.NumVend_vsegh, "NumVend_vsegh"))
		End Get
		Set(Value As Int32)
			MyBase.SetInteger( Me.GetField(fields.NumVend_vsegh, "NumVend_vsegh"), Value)
		End Set
	End Property

	Public Overridable Property NumVhist_vsegh As Int32
		Get 
			Return MyBase.GetInteger( Me.GetField(fields.NumVhist_vsegh, "NumVhist_vsegh"))
		End Get
		Set(Value As Int32)
			MyBase.SetInteger( Me.GetField(fields.NumVhist_vsegh, "NumVhist_vsegh"), Value)
		End Set
	End Property

	''' <summary>
	''' Read as Byte and sent through a TinyInt parameter.
	''' </summary>
	Public Overridable Property Tipo_vsegh As Byte
		Get 
			Return MyBase.GetByte( Me.GetField(fields.Tipo_vsegh, "Tipo_vsegh"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte( Me.GetField(fields.Tipo_vsegh, "Tipo_vsegh"), Value)
		End Set
	End Property

	''' <summary>
	''' Read as Boolean and sent through a Bit parameter.
	''' </summary>
	Public Overridable Property PorTaxa_vsegh As Boolean
		Get 
			Return MyBase.GetBoolean( Me.GetField(fields.PorTaxa_vsegh, "PorTaxa_vsegh"))
		End Get
		Set(Value As Boolean)
			MyBase.SetBoolean( Me.GetField(fields.PorTaxa_vsegh, "PorTaxa_vsegh"), Value)
		End Set
	End Property

	''' <summary>
	''' Read as Double and sent through the DataTypeEnum parameter.
	''' </summary>
	Public Overridable Property Valor_vsegh As Double
		Get 
			Return MyBase.GetDouble( Me.GetField(fields.Valor_vsegh, "Valor_vsegh"))
		End Get
		Set(Value As Double)
			MyBase.SetDouble( Me.GetField(fields.Valor_vsegh, "Valor_vsegh"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_vsegh As String
		Get 
			Return MyBase.GetString( Me.GetField(fields.UsrCad_vsegh, "UsrCad_vsegh"))
		End Get
		Set(Value As String)
			MyBase.SetString( Me.GetField(fields.UsrCad_vsegh, "UsrCad_vsegh"), Value)
		End Set
	End Property

	''' <summary>
	''' The value ValidaDadosNotNull treats as missing can still be written and read through this
	''' property like any other date.
	''' </summary>
	Public Overridable Property DataCad_vsegh As DateTime
		Get 
			Return MyBase.GetDateTime( Me.GetField(fields.DataCad_vsegh, "DataCad_vsegh"))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime( Me.GetField(fields.DataCad_vsegh, "DataCad_vsegh"), Value)
		End Set
	End Property

	Public Overridable Property Cap_vsegh As String
		Get 
			Return MyBase.GetString( Me.GetField(fields.Cap_vsegh, "Cap_vsegh"))
		End Get
		Set(Value As String)
			MyBase.SetString( Me.GetField(fields.Cap_vsegh, "Cap_vsegh"), Value)
		End Set
	End Property

	''' <summary>
	''' String form of Empresa_vsegh: a null column reads as an empty string, and writing an empty
	''' string stores null. Any other text is converted by SetShortAsString and assigned through the
	''' typed property.
	''' </summary>
	Public Overridable Property s_Empresa_vsegh As String
		Get 

			Return If(IsColumnNull("Empresa_vsegh"), String.Empty, MyBase.GetShortAsString( Me.GetField(fields.Empresa_vsegh, "Empresa_vsegh")))
		End Get
		Set(Value As String)
            ' Because of this check, assigning "" and reading back returns "" rather than "0".
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_vsegh")
            Else
                Empresa_vsegh = MyBase.SetShortAsString(Value)
            End If
		End Set
	End Property

	''' <summary>
	''' Same scheme for a text column, so an empty string can't be stored as a value through this
	''' property; it becomes a null column.
	''' </summary>
	Public Overridable Property s_Obra_vsegh As String
		Get 

			Return If(IsColumnNull("Obra_vsegh"), String.Empty, MyBase.GetStringAsString( Me.GetField(fields.Obra_vsegh, "Obra_vsegh")))
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_vsegh")
            Else
                Obra_vsegh = MyBase.SetStringAsString(Value)
            End If
		End Set
	End Property

	Public Overridable Property s_NumVend_vsegh As String
		Get 

			Return If(IsColumnNull("NumVend_vsegh"), String.Empty, MyBase.GetIntegerAsString( Me.GetField(fields.NumVend_vsegh, "NumVend_vsegh")))
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumVend_vsegh")
            Else
                NumVend_vsegh = MyBase.SetIntegerAsString(Value)
            End If
		End Set
	End Property

	Public Overridable Property s_NumVhist_vsegh As String
		Get 

			Return If(IsColumnNull("NumVhist_vsegh"), String.Empty, MyBase.GetIntegerAsString( Me.GetField(fields.NumVhist_vsegh, "NumVhist_vsegh")))
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumVhist_vsegh")
            Else
                NumVhist_vsegh = MyBase.SetIntegerAsString(Value)
            End If
		End Set
	End Property

	Public Overridable Property s_Tipo_vsegh As String
		Get 

			Return If(IsColumnNull("Tipo_vsegh"), String.Empty, MyBase.GetByteAsString( Me.GetField(fields.Tipo_vsegh, "Tipo_vsegh")))
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tipo_vsegh")
            Else
                Tipo_vsegh = MyBase.SetByteAsString(Value)
            End If
		End Set
	End Property

	Public Overridable Property s_PorTaxa_vsegh As String
		Get 

			Return If(IsColumnNull("PorTaxa_vsegh"), String.Empty, MyBase.GetBooleanAsString( Me.GetField(fields.PorTaxa_vsegh, "PorTaxa_vsegh")))
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorTaxa_vsegh")
            Else
                PorTaxa_vsegh = MyBase.SetBooleanAsString(Value)
            End If
		End Set
	End Property

	Public Overridable Property s_Valor_vsegh As String
		Get 

			Return If(IsColumnNull("Valor_vsegh"), String.Empty, MyBase.GetDoubleAsString( Me.GetField(fields.Valor_vsegh, "Valor_vsegh")))
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Valor_vsegh")
            Else
                Valor_vsegh = MyBase.SetDoubleAsString(Value)
            End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_vsegh As String
		Get 

			Return If(IsColumnNull("UsrCad_vsegh"), String.Empty, MyBase.GetStringAsString( Me.GetField(fields.UsrCad_vsegh, "UsrCad_vsegh")))
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_vsegh")
            Else
                UsrCad_vsegh = MyBase.SetStringAsString(Value)
            End If
		End Set
	End Property

	''' <summary>
	''' A date string is parsed by SetDateTimeAsString. "" nulls the column, so it also reads back
	''' as "".
	''' </summary>
	Public Overridable Property s_DataCad_vsegh As String
		Get 

			Return If(IsColumnNull("DataCad_vsegh"), String.Empty, MyBase.GetDateTimeAsString( Me.GetField(fields.DataCad_vsegh, "DataCad_vsegh")))
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_vsegh")
            Else
                DataCad_vsegh = MyBase.SetDateTimeAsString(Value)
            End If
		End Set
	End Property

	Public Overridable Property s_Cap_vsegh As String
		Get 

			Return If(IsColumnNull("Cap_vsegh"), String.Empty, MyBase.GetStringAsString( Me.GetField(fields.Cap_vsegh, "Cap_vsegh")))
		End Get
		Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Cap_vsegh")
            Else
                Cap_vsegh = MyBase.SetStringAsString(Value)
            End If
		End Set
	End Property


	''' <summary>
	''' Wraps one JoinParameter from the joins list and caches one JoinCondition per column, the way
	''' WhereClause caches where parameters.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause
		
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' Adds a column of the joined table to the result set.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Removes all result columns previously added for the joined table.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the condition dictionary and forgets the cached conditions together, so the
		''' column properties create and register new conditions on their next read.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_vsegh_J = Nothing
			_Obra_vsegh_J = Nothing
			_NumVend_vsegh_J = Nothing
			_NumVhist_vsegh_J = Nothing
			_Tipo_vsegh_J = Nothing
			_PorTaxa_vsegh_J = Nothing
			_Valor_vsegh_J = Nothing
			_UsrCad_vsegh_J = Nothing
			_DataCad_vsegh_J = Nothing
			_Cap_vsegh_J = Nothing
		End Sub
		
		''' <summary>
		''' Returns the condition for a column, creating and registering it only when its key is
		''' new. With no source clause the key is the bare column name; otherwise it is qualified by
		''' the source join's alias.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim colName As String
			Dim condition As JoinCondition
			
			If FromJoinClause Is Nothing Then
				' For Parameters.Obra_vsegh this gives "Obra_vsegh", the same key the tear-off
				' properties use, so both routes share one condition.
				colName = ColumnParameter.Name.Replace("@","")
			Else
				' With a source clause aliased "V", the same parameter gives "[V].[Obra_vsegh]".
				colName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
			
			' An existing key returns the stored condition unchanged, so the Operand passed on a
			' later call is ignored for that column.
			If _joinparameter.JoinConditions.ContainsKey( colName ) Then
				condition = _joinparameter.JoinConditions(colName)
			Else
				condition = New JoinCondition( colName, ColumnParameter, "", Operand, False, Nothing, Nothing )
				_joinparameter.AddJoinCondition(condition)
			End If
			
			Return condition
		End Function 
		
		#Region "Join Group Tear Off Property"
		''' <summary>
		''' Built on first read around the same JoinParameter and kept.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter( _joinparameter )
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property looks up its column in the join's condition dictionary and creates an
		''' Equal condition only when none exists, so repeated reads don't add duplicates.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_vsegh() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Empresa_vsegh ) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_vsegh)
					Else
						' The new condition carries the table name as its last argument, with an
						' empty string, False and Nothing in the other slots.
						where = new JoinCondition(ColumnNames.Empresa_vsegh, Parameters.Empresa_vsegh, "", WhereParameter.Operand.Equal ,false,nothing, "VendasSeguroHist" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vsegh() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Obra_vsegh ) Then
						where = Me._clause.JoinConditions(ColumnNames.Obra_vsegh)
					Else
						where = new JoinCondition(ColumnNames.Obra_vsegh, Parameters.Obra_vsegh, "", WhereParameter.Operand.Equal ,false,nothing, "VendasSeguroHist" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vsegh() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.NumVend_vsegh ) Then
						where = Me._clause.JoinConditions(ColumnNames.NumVend_vsegh)
					Else
						where = new JoinCondition(ColumnNames.NumVend_vsegh, Parameters.NumVend_vsegh, "", WhereParameter.Operand.Equal ,false,nothing, "VendasSeguroHist" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vsegh() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.NumVhist_vsegh ) Then
						where = Me._clause.JoinConditions(ColumnNames.NumVhist_vsegh)
					Else
						where = new JoinCondition(ColumnNames.NumVhist_vsegh, Parameters.NumVhist_vsegh, "", WhereParameter.Operand.Equal ,false,nothing, "VendasSeguroHist" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vsegh() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Tipo_vsegh ) Then
						where = Me._clause.JoinConditions(ColumnNames.Tipo_vsegh)
					Else
						where = new JoinCondition(ColumnNames.Tipo_vsegh, Parameters.Tipo_vsegh, "", WhereParameter.Operand.Equal ,false,nothing, "VendasSeguroHist" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property PorTaxa_vsegh() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.PorTaxa_vsegh ) Then
						where = Me._clause.JoinConditions(ColumnNames.PorTaxa_vsegh)
					Else
						where = new JoinCondition(ColumnNames.PorTaxa_vsegh, Parameters.PorTaxa_vsegh, "", WhereParameter.Operand.Equal ,false,nothing, "VendasSeguroHist" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_vsegh() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Valor_vsegh ) Then
						where = Me._clause.JoinConditions(ColumnNames.Valor_vsegh)
					Else
						where = new JoinCondition(ColumnNames.Valor_vsegh, Parameters.Valor_vsegh, "", WhereParameter.Operand.Equal ,false,nothing, "VendasSeguroHist" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vsegh() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.UsrCad_vsegh ) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_vsegh)
					Else
						where = new JoinCondition(ColumnNames.UsrCad_vsegh, Parameters.UsrCad_vsegh, "", WhereParameter.Operand.Equal ,false,nothing, "VendasSeguroHist" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vsegh() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.DataCad_vsegh ) Then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_vsegh)
					Else
						where = new JoinCondition(ColumnNames.DataCad_vsegh, Parameters.DataCad_vsegh, "", WhereParameter.Operand.Equal ,false,nothing, "VendasSeguroHist" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_vsegh() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Cap_vsegh ) Then
						where = Me._clause.JoinConditions(ColumnNames.Cap_vsegh)
					Else
						where = new JoinCondition(ColumnNames.Cap_vsegh, Parameters.Cap_vsegh, "", WhereParameter.Operand.Equal ,false,nothing, "VendasSeguroHist" )
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get	
			End Property
		
			Private _clause as JoinParameter
		End Class
		#End Region	
		
		#Region "Join Properties"
		
		''' <summary>
		''' Cached over the tear-off. Because the tear-off already reuses dictionary entries, this
		''' cache only saves the lookup.
		''' </summary>
		Public ReadOnly Property Empresa_vsegh() As JoinCondition
			Get
				If _Empresa_vsegh_J Is Nothing Then
					_Empresa_vsegh_J = TearOff.Empresa_vsegh
				End If
				Return _Empresa_vsegh_J
			End Get
		End Property

		Public ReadOnly Property Obra_vsegh() As JoinCondition
			Get
				If _Obra_vsegh_J Is Nothing Then
					_Obra_vsegh_J = TearOff.Obra_vsegh
				End If
				Return _Obra_vsegh_J
			End Get
		End Property

		Public ReadOnly Property NumVend_vsegh() As JoinCondition
			Get
				If _NumVend_vsegh_J Is Nothing Then
					_NumVend_vsegh_J = TearOff.NumVend_vsegh
				End If
				Return _NumVend_vsegh_J
			End Get
		End Property

		Public ReadOnly Property NumVhist_vsegh() As JoinCondition
			Get
				If _NumVhist_vsegh_J Is Nothing Then
					_NumVhist_vsegh_J = TearOff.NumVhist_vsegh
				End If
				Return _NumVhist_vsegh_J
			End Get
		End Property

		Public ReadOnly Property Tipo_vsegh() As JoinCondition
			Get
				If _Tipo_vsegh_J Is Nothing Then
					_Tipo_vsegh_J = TearOff.Tipo_vsegh
				End If
				Return _Tipo_vsegh_J
			End Get
		End Property

		Public ReadOnly Property PorTaxa_vsegh() As JoinCondition
			Get
				If _PorTaxa_vsegh_J Is Nothing Then
					_PorTaxa_vsegh_J = TearOff.PorTaxa_vsegh
				End If
				Return _PorTaxa_vsegh_J
			End Get
		End Property

		Public ReadOnly Property Valor_vsegh() As JoinCondition
			Get
				If _Valor_vsegh_J Is Nothing Then
					_Valor_vsegh_J = TearOff.Valor_vsegh
				End If
				Return _Valor_vsegh_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_vsegh() As JoinCondition
			Get
				If _UsrCad_vsegh_J Is Nothing Then
					_UsrCad_vsegh_J = TearOff.UsrCad_vsegh
				End If
				Return _UsrCad_vsegh_J
			End Get
		End Property

		Public ReadOnly Property DataCad_vsegh() As JoinCondition
			Get
				If _DataCad_vsegh_J Is Nothing Then
					_DataCad_vsegh_J = TearOff.DataCad_vsegh
				End If
				Return _DataCad_vsegh_J
			End Get
		End Property

		Public ReadOnly Property Cap_vsegh() As JoinCondition
			Get
				If _Cap_vsegh_J Is Nothing Then
					_Cap_vsegh_J = TearOff.Cap_vsegh
				End If
				Return _Cap_vsegh_J
			End Get
		End Property

		Private _Empresa_vsegh_J As JoinCondition = Nothing
		Private _Obra_vsegh_J As JoinCondition = Nothing
		Private _NumVend_vsegh_J As JoinCondition = Nothing
		Private _NumVhist_vsegh_J As JoinCondition = Nothing
		Private _Tipo_vsegh_J As JoinCondition = Nothing
		Private _PorTaxa_vsegh_J As JoinCondition = Nothing
		Private _Valor_vsegh_J As JoinCondition = Nothing
		Private _UsrCad_vsegh_J As JoinCondition = Nothing
		Private _DataCad_vsegh_J As JoinCondition = Nothing
		Private _Cap_vsegh_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff as TearOffJoinParameter
		#End Region	
		
	End Class
	''' <summary>
	''' Alias-keyed view of the joins registered on the Query.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Builds a new JoinClause around the stored join on every read, so that wrapper's caches
		''' last only while the caller keeps it. The conditions themselves live in the JoinParameter
		''' and persist, and an unknown alias yields Nothing.
		''' </summary>
		Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			Dim retVal As JoinClause
			
			' Contains is checked first, so an unknown alias gives Nothing instead of reaching
			' MyBase.Item.
			If MyBase.Contains( JoinedAlias ) Then
				retVal = new JoinClause(MyBase.Item(JoinedAlias))
			Else
				retVal = Nothing
			End If

			return retVal 	
		End Get
		End Property
	End Class

End Class
