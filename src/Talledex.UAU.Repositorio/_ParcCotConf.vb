' Maps the ParcCotConf table onto an entity built on SqlClientEntity. Typed and string properties
' read and write the current row's columns. Nested clause classes register where, aggregate and
' join conditions with the entity's Query before a load runs. The insert, update and delete
' commands are ADODB text commands built from the Parameters class, and the seven-column key
' drives delete, LoadByPrimaryKey and the in-memory row lookups. AddNew, Insert and Alter run
' ValidaDados on an info object first, and AddNew and Delete also keep the loaded rows in step
' with the change.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Column names appear in three places: the ColumnNames constants, the COM-visible
''' ParcCotConfColumnNames properties and the string literals passed to GetField. A renamed column
''' must change in all three, as well as in Parameters and GetPrimaryKeyFields.
''' </summary>
Public MustInherit Class _ParcCotConf
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource names the table for every generated statement, for LoadAll and for the where
	''' parameters. It must therefore be set before any command or query is built.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ParcCotConf"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Each entity gets one WhereClause, through the Where property. Because it caches one
	''' parameter per column, repeated uses of Where.Empresa_parc refer to the same condition. The
	''' query only forgets these conditions when WhereClauseReset is called.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off is created once per clause and kept. It holds no per-column state of its
		''' own, so sharing it costs nothing.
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
		''' Every get on a tear-off property builds a fresh WhereParameter and registers it with the
		''' query. Reading TearOff.Empresa_parc twice therefore adds two separate conditions on the
		''' same column, which the cached properties of WhereClause cannot do.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' All nine tear-off properties use Operand.Equal as the starting operand. The
			''' parameter comes from the shared Parameters factory, so its name and SQL type match
			''' the insert and update commands.
			''' </summary>
			Public ReadOnly Property Empresa_parc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Empresa_parc, Parameters.Empresa_parc, WhereParameter.Operand.Equal)
					' The parameter is added under QuerySource, tying the condition to this table.
					' It is in the query as soon as the property is read, before any value is set
					' on it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ObraCot_parc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.ObraCot_parc, Parameters.ObraCot_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumCot_parc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumCot_parc, Parameters.NumCot_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumSimu_parc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumSimu_parc, Parameters.NumSimu_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodForn_parc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodForn_parc, Parameters.CodForn_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Parcela_parc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Parcela_parc, Parameters.Parcela_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Dtvenc_parc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Dtvenc_parc, Parameters.Dtvenc_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValorVenc_parc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorVenc_parc, Parameters.ValorVenc_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumEnt_parc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumEnt_parc, Parameters.NumEnt_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read goes through the tear-off, which adds the condition to the query. Later
		''' reads return the cached parameter without adding another, so setting its value twice
		''' changes one condition rather than creating two.
		''' </summary>
		Public ReadOnly Property Empresa_parc() As WhereParameter 
			Get
				If _Empresa_parc_W Is Nothing Then
					_Empresa_parc_W = TearOff.Empresa_parc
				End If
				Return _Empresa_parc_W
			End Get
		End Property

		Public ReadOnly Property ObraCot_parc() As WhereParameter 
			Get
				If _ObraCot_parc_W Is Nothing Then
					_ObraCot_parc_W = TearOff.ObraCot_parc
				End If
				Return _ObraCot_parc_W
			End Get
		End Property

		Public ReadOnly Property NumCot_parc() As WhereParameter 
			Get
				If _NumCot_parc_W Is Nothing Then
					_NumCot_parc_W = TearOff.NumCot_parc
				End If
				Return _NumCot_parc_W
			End Get
		End Property

		Public ReadOnly Property NumSimu_parc() As WhereParameter 
			Get
				If _NumSimu_parc_W Is Nothing Then
					_NumSimu_parc_W = TearOff.NumSimu_parc
				End If
				Return _NumSimu_parc_W
			End Get
		End Property

		Public ReadOnly Property CodForn_parc() As WhereParameter 
			Get
				If _CodForn_parc_W Is Nothing Then
					_CodForn_parc_W = TearOff.CodForn_parc
				End If
				Return _CodForn_parc_W
			End Get
		End Property

		Public ReadOnly Property Parcela_parc() As WhereParameter 
			Get
				If _Parcela_parc_W Is Nothing Then
					_Parcela_parc_W = TearOff.Parcela_parc
				End If
				Return _Parcela_parc_W
			End Get
		End Property

		Public ReadOnly Property Dtvenc_parc() As WhereParameter 
			Get
				If _Dtvenc_parc_W Is Nothing Then
					_Dtvenc_parc_W = TearOff.Dtvenc_parc
				End If
				Return _Dtvenc_parc_W
			End Get
		End Property

		Public ReadOnly Property ValorVenc_parc() As WhereParameter 
			Get
				If _ValorVenc_parc_W Is Nothing Then
					_ValorVenc_parc_W = TearOff.ValorVenc_parc
				End If
				Return _ValorVenc_parc_W
			End Get
		End Property

		Public ReadOnly Property NumEnt_parc() As WhereParameter 
			Get
				If _NumEnt_parc_W Is Nothing Then
					_NumEnt_parc_W = TearOff.NumEnt_parc
				End If
				Return _NumEnt_parc_W
			End Get
		End Property

		''' <summary>
		''' These caches are only valid while the query still holds the matching parameters.
		''' WhereClauseReset clears them together with the query's list.
		''' </summary>
		Private _Empresa_parc_W As WhereParameter = Nothing
		Private _ObraCot_parc_W As WhereParameter = Nothing
		Private _NumCot_parc_W As WhereParameter = Nothing
		Private _NumSimu_parc_W As WhereParameter = Nothing
		Private _CodForn_parc_W As WhereParameter = Nothing
		Private _Parcela_parc_W As WhereParameter = Nothing
		Private _Dtvenc_parc_W As WhereParameter = Nothing
		Private _ValorVenc_parc_W As WhereParameter = Nothing
		Private _NumEnt_parc_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. If only the caches were cleared, the old conditions would stay
		''' in the query. If only the query were flushed, the properties would go on returning
		''' parameters that the query no longer contains.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_parc_W = Nothing
			_ObraCot_parc_W = Nothing
			_NumCot_parc_W = Nothing
			_NumSimu_parc_W = Nothing
			_CodForn_parc_W = Nothing
			_Parcela_parc_W = Nothing
			_Dtvenc_parc_W = Nothing
			_ValorVenc_parc_W = Nothing
			_NumEnt_parc_W = Nothing
			' This flushes every where parameter in the entity's query, including those added
			' through the tear-off, which have no cache slot here.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' The clause is created lazily and kept for the life of the entity, so its per-column caches
	''' persist between calls.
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
	''' Mirrors WhereClause for aggregates. Each tear-off read adds a new AggregateParameter, and
	''' the cached properties add one per column until AggregateClauseReset is called.
	''' </summary>
	<ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Built once and reused. It stores only the back reference to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_parc() As AggregateParameter
				Get
					' Unlike the where parameters, aggregates are added without the table name and
					' carry no operand. Their function is set on the returned object by the
					' caller.
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_parc, Parameters.Empresa_parc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ObraCot_parc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ObraCot_parc, Parameters.ObraCot_parc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumCot_parc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_parc, Parameters.NumCot_parc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumSimu_parc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumSimu_parc, Parameters.NumSimu_parc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodForn_parc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_parc, Parameters.CodForn_parc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Parcela_parc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Parcela_parc, Parameters.Parcela_parc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Dtvenc_parc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Dtvenc_parc, Parameters.Dtvenc_parc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValorVenc_parc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorVenc_parc, Parameters.ValorVenc_parc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumEnt_parc() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumEnt_parc, Parameters.NumEnt_parc)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first access registers the aggregate through the tear-off. Later accesses return
		''' that same instance, so one column yields one aggregate entry until the reset.
		''' </summary>
		Public ReadOnly Property Empresa_parc() As AggregateParameter 
			Get
				If _Empresa_parc_W Is Nothing Then
					_Empresa_parc_W = TearOff.Empresa_parc
				End If
				Return _Empresa_parc_W
			End Get
		End Property

		Public ReadOnly Property ObraCot_parc() As AggregateParameter 
			Get
				If _ObraCot_parc_W Is Nothing Then
					_ObraCot_parc_W = TearOff.ObraCot_parc
				End If
				Return _ObraCot_parc_W
			End Get
		End Property

		Public ReadOnly Property NumCot_parc() As AggregateParameter 
			Get
				If _NumCot_parc_W Is Nothing Then
					_NumCot_parc_W = TearOff.NumCot_parc
				End If
				Return _NumCot_parc_W
			End Get
		End Property

		Public ReadOnly Property NumSimu_parc() As AggregateParameter 
			Get
				If _NumSimu_parc_W Is Nothing Then
					_NumSimu_parc_W = TearOff.NumSimu_parc
				End If
				Return _NumSimu_parc_W
			End Get
		End Property

		Public ReadOnly Property CodForn_parc() As AggregateParameter 
			Get
				If _CodForn_parc_W Is Nothing Then
					_CodForn_parc_W = TearOff.CodForn_parc
				End If
				Return _CodForn_parc_W
			End Get
		End Property

		Public ReadOnly Property Parcela_parc() As AggregateParameter 
			Get
				If _Parcela_parc_W Is Nothing Then
					_Parcela_parc_W = TearOff.Parcela_parc
				End If
				Return _Parcela_parc_W
			End Get
		End Property

		Public ReadOnly Property Dtvenc_parc() As AggregateParameter 
			Get
				If _Dtvenc_parc_W Is Nothing Then
					_Dtvenc_parc_W = TearOff.Dtvenc_parc
				End If
				Return _Dtvenc_parc_W
			End Get
		End Property

		Public ReadOnly Property ValorVenc_parc() As AggregateParameter 
			Get
				If _ValorVenc_parc_W Is Nothing Then
					_ValorVenc_parc_W = TearOff.ValorVenc_parc
				End If
				Return _ValorVenc_parc_W
			End Get
		End Property

		Public ReadOnly Property NumEnt_parc() As AggregateParameter 
			Get
				If _NumEnt_parc_W Is Nothing Then
					_NumEnt_parc_W = TearOff.NumEnt_parc
				End If
				Return _NumEnt_parc_W
			End Get
		End Property

		Private _Empresa_parc_W As AggregateParameter = Nothing
		Private _ObraCot_parc_W As AggregateParameter = Nothing
		Private _NumCot_parc_W As AggregateParameter = Nothing
		Private _NumSimu_parc_W As AggregateParameter = Nothing
		Private _CodForn_parc_W As AggregateParameter = Nothing
		Private _Parcela_parc_W As AggregateParameter = Nothing
		Private _Dtvenc_parc_W As AggregateParameter = Nothing
		Private _ValorVenc_parc_W As AggregateParameter = Nothing
		Private _NumEnt_parc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the nine cached aggregates and flushes the query's aggregate list together, so
		''' that no cached entry points at a flushed parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_parc_W = Nothing
		_ObraCot_parc_W = Nothing
		_NumCot_parc_W = Nothing
		_NumSimu_parc_W = Nothing
		_CodForn_parc_W = Nothing
		_Parcela_parc_W = Nothing
		_Dtvenc_parc_W = Nothing
		_ValorVenc_parc_W = Nothing
		_NumEnt_parc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' Created lazily and kept, like Where. A new AggregateClause would lose the cached aggregates
	''' but not the ones already in the query.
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
	''' CreateParameters appends the nine parameters in a fixed order, and the loop turns each one
	''' into a bracketed column and a positional "?" in that same order. With Empresa_parc first,
	''' the text starts "INSERT INTO [ParcCotConf] ([Empresa_parc],[ObraCot_parc]" and ends "VALUES
	''' (?,?,?,?,?,?,?,?,?)". Because the placeholders are positional, the order of the column list
	''' and of cmd.Parameters must stay identical.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
    
		Dim cmd As Command = New CommandClass()
		Dim queryLista As StringBuilder = new StringBuilder()
		Dim queryParams As StringBuilder = new StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' The parameters must be appended before the loop, because the loop reads the column names
		' from cmd.Parameters.
		Me.CreateParameters(cmd)
		
		' The "@" prefix is stripped so that "@CodForn_parc" becomes the column "[CodForn_parc]".
		' Each pass leaves a trailing comma, which the ToString(0, Length - 1) calls below drop.
		For Each param As Parameter In cmd.Parameters
			queryLista.Append("[")
			queryLista.Append(param.Name.Replace("@", ""))
			queryLista.Append("],")
			queryParams.Append("?,")
		Next 

		' The trimming relies on at least one parameter. CreateParameters always appends nine, so
		' neither builder is ever empty when ToString runs.
		cmd.CommandText = 
			String.Format(
				"INSERT INTO [{0}] ({1}) VALUES ({2})  ",
				Me.QuerySource,
				queryLista.ToString(0, queryLista.Length - 1),
				queryParams.ToString(0, queryParams.Length - 1)
			)
		
	Return cmd

	End Function 
	
	''' <summary>
	''' The update carries all nine columns in CreateParameters order. The statement text itself
	''' comes from the base GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
    
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' CreateParameters has to run first, because GetSQLUpdate builds from the parameters
		' already on the command.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd

	End Function
	
	''' <summary>
	''' The delete binds only the seven key columns. Dtvenc_parc and ValorVenc_parc are not part of
	''' the key and are left out.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim queryParams As StringBuilder = new StringBuilder()
    
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
   
   
		' These seven match the fields named in GetPrimaryKeyFields, although they are appended in
		' a different order from that list. Adding a key column means changing both places.
		cmd.Parameters.Append(Parameters.Empresa_parc)
    		cmd.Parameters.Append(Parameters.ObraCot_parc)
    		cmd.Parameters.Append(Parameters.NumCot_parc)
    		cmd.Parameters.Append(Parameters.NumSimu_parc)
    		cmd.Parameters.Append(Parameters.CodForn_parc)
    		cmd.Parameters.Append(Parameters.Parcela_parc)
    		cmd.Parameters.Append(Parameters.NumEnt_parc)
    
		' The declaration text built from the command's parameters comes first, and the DELETE
		' statement is appended after it. The WHERE clause is whatever GetWherePrimaryKey returns.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd) 


		' The table name is bracketed here, as in the insert, while LoadAll uses it bare.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd

	End Function
	
	''' <summary>
	''' The order here fixes the column order and "?" order of the insert and the parameter order of
	''' the update. Each Parameters property calls the factory on every read rather than caching, so
	''' this method gets new parameter objects each time it runs.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
    
		cmd.Parameters.Append(Parameters.Empresa_parc)
    		cmd.Parameters.Append(Parameters.ObraCot_parc)
    		cmd.Parameters.Append(Parameters.NumCot_parc)
    		cmd.Parameters.Append(Parameters.NumSimu_parc)
    		cmd.Parameters.Append(Parameters.CodForn_parc)
    		cmd.Parameters.Append(Parameters.Parcela_parc)
    		cmd.Parameters.Append(Parameters.Dtvenc_parc)
    		cmd.Parameters.Append(Parameters.ValorVenc_parc)
    		cmd.Parameters.Append(Parameters.NumEnt_parc)
    
	End Sub

	''' <summary>
	''' The seven key columns are listed alphabetically. LoadByPrimaryKey and both Delete overloads
	''' take their key arguments in this same order, starting with CodForn_parc.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return new String(){
			"CodForn_parc", 
			"Empresa_parc", 
			"NumCot_parc", 
			"NumEnt_parc", 
			"NumSimu_parc", 
			"ObraCot_parc", 
			"Parcela_parc"
        }
	End Function

    ''' <summary>
    ''' With no rows loaded, any Index of 0 or more takes the first branch: Rewind runs and the loop
    ''' from 0 to -2 makes no moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' Any Index at or past RowCount makes RowCount - 1 moves from the first row, the same as
        ' Index = RowCount - 1. With 3 rows, Index 2 makes 2 moves and Index 9 makes 2. A negative
        ' Index is treated as 0. Every call starts from Rewind, so the cost grows with Index.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If


    End Sub


    ''' <summary>
    ''' The proxy is created on first access and handed to the query once through SetJoins. Every
    ''' later access returns that same instance, so the joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                ' This runs only on creation, so the query is never handed a second proxy.
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter, the join registered under an alias. Every lookup through JoinsProxy
    ''' builds a new JoinClause, so the _J caches last only as long as one wrapper. Repeat access
    ''' still gets the same condition, because the tear-off first looks in JoinConditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

        ''' <summary>
        ''' The tear-off is bound to the JoinParameter, not to this wrapper, so conditions it
        ''' creates are stored in the shared JoinConditions dictionary.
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
        ''' Adds a column of the joined table to the result set by delegating to the JoinParameter.
        ''' ClearResultColumn removes these again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The dictionary and the cached fields are cleared together. Otherwise the properties
        ''' would keep returning conditions no longer held by the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_parc_J = Nothing
            Me._ObraCot_parc_J = Nothing
            Me._NumCot_parc_J = Nothing
            Me._NumSimu_parc_J = Nothing
            Me._CodForn_parc_J = Nothing
            Me._Parcela_parc_J = Nothing
            Me._Dtvenc_parc_J = Nothing
            Me._ValorVenc_parc_J = Nothing
            Me._NumEnt_parc_J = Nothing
        End Sub

		''' <summary>
		''' The key is the parameter name without "@". With no FromJoinClause,
		''' Parameters.CodForn_parc gives "CodForn_parc". With a FromJoinClause whose alias is "X",
		''' it gives "[X].[CodForn_parc]". An existing key returns the stored condition unchanged,
		''' so a different Operand passed on a second call is ignored.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnName As String
			Dim jc as JoinCondition

			' With no source clause the key has no brackets, so it equals the ColumnNames
			' constant. It therefore shares a dictionary entry with the condition the tear-off
			' creates for the same column.
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
        	End If

			' Looking up the key first keeps at most one condition per column name in the join.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				jc = Me._joinparameter.JoinConditions(ColumnName)
			Else
				jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, false, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If
			Return jc
		End Function

		''' <summary>
		''' Caches the tear-off's condition for this wrapper. The tear-off returns the existing
		''' dictionary entry when there is one, so the cache and the join always hold the same
		''' object.
		''' </summary>
		Public ReadOnly Property Empresa_parc() As JoinCondition
			Get
				If Me._Empresa_parc_J Is Nothing Then
					Me._Empresa_parc_J = TearOff.Empresa_parc
				End If
				Return Me._Empresa_parc_J
			End Get
		End Property
		Public ReadOnly Property ObraCot_parc() As JoinCondition
			Get
				If Me._ObraCot_parc_J Is Nothing Then
					Me._ObraCot_parc_J = TearOff.ObraCot_parc
				End If
				Return Me._ObraCot_parc_J
			End Get
		End Property
		Public ReadOnly Property NumCot_parc() As JoinCondition
			Get
				If Me._NumCot_parc_J Is Nothing Then
					Me._NumCot_parc_J = TearOff.NumCot_parc
				End If
				Return Me._NumCot_parc_J
			End Get
		End Property
		Public ReadOnly Property NumSimu_parc() As JoinCondition
			Get
				If Me._NumSimu_parc_J Is Nothing Then
					Me._NumSimu_parc_J = TearOff.NumSimu_parc
				End If
				Return Me._NumSimu_parc_J
			End Get
		End Property
		Public ReadOnly Property CodForn_parc() As JoinCondition
			Get
				If Me._CodForn_parc_J Is Nothing Then
					Me._CodForn_parc_J = TearOff.CodForn_parc
				End If
				Return Me._CodForn_parc_J
			End Get
		End Property
		Public ReadOnly Property Parcela_parc() As JoinCondition
			Get
				If Me._Parcela_parc_J Is Nothing Then
					Me._Parcela_parc_J = TearOff.Parcela_parc
				End If
				Return Me._Parcela_parc_J
			End Get
		End Property
		Public ReadOnly Property Dtvenc_parc() As JoinCondition
			Get
				If Me._Dtvenc_parc_J Is Nothing Then
					Me._Dtvenc_parc_J = TearOff.Dtvenc_parc
				End If
				Return Me._Dtvenc_parc_J
			End Get
		End Property
		Public ReadOnly Property ValorVenc_parc() As JoinCondition
			Get
				If Me._ValorVenc_parc_J Is Nothing Then
					Me._ValorVenc_parc_J = TearOff.ValorVenc_parc
				End If
				Return Me._ValorVenc_parc_J
			End Get
		End Property
		Public ReadOnly Property NumEnt_parc() As JoinCondition
			Get
				If Me._NumEnt_parc_J Is Nothing Then
					Me._NumEnt_parc_J = TearOff.NumEnt_parc
				End If
				Return Me._NumEnt_parc_J
			End Get
		End Property
		Private _Empresa_parc_J As JoinCondition = Nothing
		Private _ObraCot_parc_J As JoinCondition = Nothing
		Private _NumCot_parc_J As JoinCondition = Nothing
		Private _NumSimu_parc_J As JoinCondition = Nothing
		Private _CodForn_parc_J As JoinCondition = Nothing
		Private _Parcela_parc_J As JoinCondition = Nothing
		Private _Dtvenc_parc_J As JoinCondition = Nothing
		Private _ValorVenc_parc_J As JoinCondition = Nothing
		Private _NumEnt_parc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property looks up the column in JoinConditions and adds a new equality condition
        ''' only when none exists. Reading a property is therefore enough to place the condition in
        ''' the join.
        ''' </summary>
        <ComVisible(False)>
		Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

	
			Public ReadOnly Property Empresa_parc() As JoinCondition
				Get
					' The key is the bare column name, the same key that AddJoinCondition uses
					' when FromJoinClause is Nothing.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_parc) Then
						return Me._clause.JoinConditions(ColumnNames.Empresa_parc)
					End If
					' The last argument records "ParcCotConf" as the table, unlike the conditions
					' from AddJoinCondition, which pass Nothing there.
					Dim jc as JoinCondition = New JoinCondition(ColumnNames.Empresa_parc, Parameters.Empresa_parc,"", WhereParameter.Operand.Equal, False, Nothing, "ParcCotConf")
					Me._clause.AddJoinCondition(jc)
					return jc
				End Get
			End Property
			Public ReadOnly Property ObraCot_parc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraCot_parc) Then
						return Me._clause.JoinConditions(ColumnNames.ObraCot_parc)
					End If
					Dim jc as JoinCondition = New JoinCondition(ColumnNames.ObraCot_parc, Parameters.ObraCot_parc,"", WhereParameter.Operand.Equal, False, Nothing, "ParcCotConf")
					Me._clause.AddJoinCondition(jc)
					return jc
				End Get
			End Property
			Public ReadOnly Property NumCot_parc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCot_parc) Then
						return Me._clause.JoinConditions(ColumnNames.NumCot_parc)
					End If
					Dim jc as JoinCondition = New JoinCondition(ColumnNames.NumCot_parc, Parameters.NumCot_parc,"", WhereParameter.Operand.Equal, False, Nothing, "ParcCotConf")
					Me._clause.AddJoinCondition(jc)
					return jc
				End Get
			End Property
			Public ReadOnly Property NumSimu_parc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSimu_parc) Then
						return Me._clause.JoinConditions(ColumnNames.NumSimu_parc)
					End If
					Dim jc as JoinCondition = New JoinCondition(ColumnNames.NumSimu_parc, Parameters.NumSimu_parc,"", WhereParameter.Operand.Equal, False, Nothing, "ParcCotConf")
					Me._clause.AddJoinCondition(jc)
					return jc
				End Get
			End Property
			Public ReadOnly Property CodForn_parc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_parc) Then
						return Me._clause.JoinConditions(ColumnNames.CodForn_parc)
					End If
					Dim jc as JoinCondition = New JoinCondition(ColumnNames.CodForn_parc, Parameters.CodForn_parc,"", WhereParameter.Operand.Equal, False, Nothing, "ParcCotConf")
					Me._clause.AddJoinCondition(jc)
					return jc
				End Get
			End Property
			Public ReadOnly Property Parcela_parc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Parcela_parc) Then
						return Me._clause.JoinConditions(ColumnNames.Parcela_parc)
					End If
					Dim jc as JoinCondition = New JoinCondition(ColumnNames.Parcela_parc, Parameters.Parcela_parc,"", WhereParameter.Operand.Equal, False, Nothing, "ParcCotConf")
					Me._clause.AddJoinCondition(jc)
					return jc
				End Get
			End Property
			Public ReadOnly Property Dtvenc_parc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Dtvenc_parc) Then
						return Me._clause.JoinConditions(ColumnNames.Dtvenc_parc)
					End If
					Dim jc as JoinCondition = New JoinCondition(ColumnNames.Dtvenc_parc, Parameters.Dtvenc_parc,"", WhereParameter.Operand.Equal, False, Nothing, "ParcCotConf")
					Me._clause.AddJoinCondition(jc)
					return jc
				End Get
			End Property
			Public ReadOnly Property ValorVenc_parc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorVenc_parc) Then
						return Me._clause.JoinConditions(ColumnNames.ValorVenc_parc)
					End If
					Dim jc as JoinCondition = New JoinCondition(ColumnNames.ValorVenc_parc, Parameters.ValorVenc_parc,"", WhereParameter.Operand.Equal, False, Nothing, "ParcCotConf")
					Me._clause.AddJoinCondition(jc)
					return jc
				End Get
			End Property
			Public ReadOnly Property NumEnt_parc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEnt_parc) Then
						return Me._clause.JoinConditions(ColumnNames.NumEnt_parc)
					End If
					Dim jc as JoinCondition = New JoinCondition(ColumnNames.NumEnt_parc, Parameters.NumEnt_parc,"", WhereParameter.Operand.Equal, False, Nothing, "ParcCotConf")
					Me._clause.AddJoinCondition(jc)
					return jc
				End Get
			End Property
			Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' Adds alias-based access on top of the list the query holds. Each successful lookup wraps the
	''' stored JoinParameter in a new JoinClause.
	''' </summary>
	<ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' An unknown alias returns Nothing instead of throwing, so callers must check the result
        ''' before reading join properties.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property        
    End Class

    Private _joins As JoinsProxy = Nothing

#Region "Parameters Class"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read. The "@" in the name is stripped
	''' wherever the parameter is turned into a column name: the insert list, join keys and
	''' AddJoinCondition.
	''' </summary>
	<ComVisible(false)>
	Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_parc() As Parameter
			Get
				' SmallInt columns back the Short properties (Empresa_parc, NumSimu_parc,
				' Parcela_parc), and Int columns back the Integer ones. The types here must stay
				' in line with the typed property getters and setters.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_parc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraCot_parc() As Parameter
			Get
				' ObraCot_parc is a VarChar of length 5. It is also the only column that
				' ValidaDadosNotNull checks.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraCot_parc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumCot_parc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCot_parc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSimu_parc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSimu_parc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_parc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_parc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Parcela_parc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Parcela_parc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Dtvenc_parc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dtvenc_parc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorVenc_parc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorVenc_parc", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property NumEnt_parc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEnt_parc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property


	End Class
#End Region	

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot to GetField together
	''' with the column's literal name.
	''' </summary>
	Private Class MyFields
        Public Property Empresa_parc As Field
        Public Property ObraCot_parc As Field
        Public Property NumCot_parc As Field
        Public Property NumSimu_parc As Field
        Public Property CodForn_parc As Field
        Public Property Parcela_parc As Field
        Public Property Dtvenc_parc As Field
        Public Property ValorVenc_parc As Field
        Public Property NumEnt_parc As Field
	End Class		

	Private fields As New MyFields()
	
#Region "ColumnNames"
	''' <summary>
	''' Exposes the column names as instance properties for COM clients, since the ColumnNames
	''' constants are not COM-visible. ColumnNamesCOM hands out one shared instance.
	''' </summary>
	<ComClass()>
    Public Class ParcCotConfColumnNames
		Public Readonly Property Empresa_parc() As String
			Get
				Return "Empresa_parc"
			End Get
		End Property

		Public Readonly Property ObraCot_parc() As String
			Get
				Return "ObraCot_parc"
			End Get
		End Property

		Public Readonly Property NumCot_parc() As String
			Get
				Return "NumCot_parc"
			End Get
		End Property

		Public Readonly Property NumSimu_parc() As String
			Get
				Return "NumSimu_parc"
			End Get
		End Property

		Public Readonly Property CodForn_parc() As String
			Get
				Return "CodForn_parc"
			End Get
		End Property

		Public Readonly Property Parcela_parc() As String
			Get
				Return "Parcela_parc"
			End Get
		End Property

		Public Readonly Property Dtvenc_parc() As String
			Get
				Return "Dtvenc_parc"
			End Get
		End Property

		Public Readonly Property ValorVenc_parc() As String
			Get
				Return "ValorVenc_parc"
			End Get
		End Property

		Public Readonly Property NumEnt_parc() As String
			Get
				Return "NumEnt_parc"
			End Get
		End Property


    End Class
#End Region	

    ''' <summary>
    ''' The constants are the names used by the where, aggregate and join parameters and by the
    ''' IsColumnNull and SetColumnNull checks. They must match the literals in the typed properties.
    ''' </summary>
    <ComVisible(False)>
    Public class ColumnNames
		
		Public Const Empresa_parc As String = "Empresa_parc"
		Public Const ObraCot_parc As String = "ObraCot_parc"
		Public Const NumCot_parc As String = "NumCot_parc"
		Public Const NumSimu_parc As String = "NumSimu_parc"
		Public Const CodForn_parc As String = "CodForn_parc"
		Public Const Parcela_parc As String = "Parcela_parc"
		Public Const Dtvenc_parc As String = "Dtvenc_parc"
		Public Const ValorVenc_parc As String = "ValorVenc_parc"
		Public Const NumEnt_parc As String = "NumEnt_parc"

	End Class


#Region "Properties" 
	''' <summary>
	''' The typed properties read and write the current row only. The base Get and Set helpers do
	''' the type conversion for each column.
	''' </summary>
	Public Overridable Property Empresa_parc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_parc, "Empresa_parc"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_parc, "Empresa_parc"), Value)
		End Set
	End Property


	''' <summary>
	''' This is the only String-typed column, and the only one whose value can be Nothing, which is
	''' what ValidaDadosNotNull rejects.
	''' </summary>
	Public Overridable Property ObraCot_parc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraCot_parc, "ObraCot_parc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraCot_parc, "ObraCot_parc"), Value)
		End Set
	End Property


	Public Overridable Property NumCot_parc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_parc, "NumCot_parc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCot_parc, "NumCot_parc"), Value)
		End Set
	End Property


	Public Overridable Property NumSimu_parc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumSimu_parc, "NumSimu_parc"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.NumSimu_parc, "NumSimu_parc"), Value)
		End Set
	End Property


	Public Overridable Property CodForn_parc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_parc, "CodForn_parc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodForn_parc, "CodForn_parc"), Value)
		End Set
	End Property


	Public Overridable Property Parcela_parc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Parcela_parc, "Parcela_parc"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Parcela_parc, "Parcela_parc"), Value)
		End Set
	End Property


	Public Overridable Property Dtvenc_parc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Dtvenc_parc, "Dtvenc_parc"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.Dtvenc_parc, "Dtvenc_parc"), Value)
		End Set
	End Property


	Public Overridable Property ValorVenc_parc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorVenc_parc, "ValorVenc_parc"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValorVenc_parc, "ValorVenc_parc"), Value)
		End Set
	End Property


	Public Overridable Property NumEnt_parc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEnt_parc, "NumEnt_parc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumEnt_parc, "NumEnt_parc"), Value)
		End Set
	End Property


	''' <summary>
	''' The string properties map a database null to String.Empty and back. In the getter a null
	''' column gives "". In the setter "" stores null. In VB, comparing a Nothing string with
	''' String.Empty is True, so assigning Nothing also stores null. Any other text is converted by
	''' the base helper and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_parc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_parc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_parc, "Empresa_parc"))
			End If
		End Get
		Set
			' For example, s_Empresa_parc = "" calls SetColumnNull, while s_Empresa_parc = "7"
			' passes "7" to SetShortAsString and assigns the result to Empresa_parc.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_parc)
			Else
				Me.Empresa_parc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Because "" maps to null, an empty ObraCot_parc cannot be stored through this property. It
	''' always becomes a null column.
	''' </summary>
	Public Overridable Property s_ObraCot_parc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ObraCot_parc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraCot_parc, "ObraCot_parc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ObraCot_parc)
			Else
				Me.ObraCot_parc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_NumCot_parc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCot_parc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_parc, "NumCot_parc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumCot_parc)
			Else
				Me.NumCot_parc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_NumSimu_parc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumSimu_parc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumSimu_parc, "NumSimu_parc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumSimu_parc)
			Else
				Me.NumSimu_parc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_CodForn_parc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodForn_parc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_parc, "CodForn_parc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodForn_parc)
			Else
				Me.CodForn_parc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Parcela_parc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Parcela_parc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Parcela_parc, "Parcela_parc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Parcela_parc)
			Else
				Me.Parcela_parc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Dtvenc_parc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Dtvenc_parc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dtvenc_parc, "Dtvenc_parc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Dtvenc_parc)
			Else
				Me.Dtvenc_parc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_ValorVenc_parc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorVenc_parc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorVenc_parc, "ValorVenc_parc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValorVenc_parc)
			Else
				Me.ValorVenc_parc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_NumEnt_parc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumEnt_parc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEnt_parc, "NumEnt_parc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumEnt_parc)
			Else
				Me.NumEnt_parc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


#End Region	


#Region "Helpers Methods"
	''' <summary>
	''' Only defers to the base AddNew. The overload that takes an info object below adds the
	''' validation and key lookup.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with no parameters. The table name goes into the text without brackets,
	''' unlike the generated commands.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
	End Function


	''' <summary>
	''' The arguments follow the alphabetical key order of GetPrimaryKeyFields, but they are added
	''' to parms in the column order of CreateParameters. Each value is keyed by its Parameter
	''' object, so the order of the arguments does not decide the binding.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(
	        ByVal CodForn_parc As Integer,
			ByVal Empresa_parc As Short,
			ByVal NumCot_parc As Integer,
			ByVal NumEnt_parc As Integer,
			ByVal NumSimu_parc As Short,
			ByVal ObraCot_parc As String,
			ByVal Parcela_parc As Short		) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim filtro As String = ""
    			parms.Add(Parameters.Empresa_parc, Empresa_parc)
    				parms.Add(Parameters.ObraCot_parc, ObraCot_parc)
    				parms.Add(Parameters.NumCot_parc, NumCot_parc)
    				parms.Add(Parameters.NumSimu_parc, NumSimu_parc)
    				parms.Add(Parameters.CodForn_parc, CodForn_parc)
    				parms.Add(Parameters.Parcela_parc, Parcela_parc)
    				parms.Add(Parameters.NumEnt_parc, NumEnt_parc)
    			
		' The declaration text built from the dictionary goes in front of the SELECT. At this
		' point filtro is still "", so the query ends with "WHERE ".
		Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)		
		query += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & filtro

		' The key predicate is appended only when LoadFromSql is called, giving declaration +
		' "SELECT * FROM [ParcCotConf] WHERE " + the GetWherePrimaryKey text.
		filtro = Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(query & filtro, parms, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates the COM column-name object on first call and returns the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ParcCotConfColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ParcCotConfColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	Private _columnNamesCOM As ParcCotConfColumnNames

#End Region


#Region "Funcoes Inserir, Atualizar, Excluir"

''' <summary>
''' The bare Throw rethrows the exception from ValidaDadosNotNull unchanged, so callers see an
''' ExceptionValoresInvalidos with its original stack.
''' </summary>
Private Sub ValidaDados(objParcCotConfInfo as ParcCotConfInfo)

	Try
		ValidaDadosNotNull(objParcCotConfInfo)
	Catch ex As Exception
		Throw 
	End Try

End Sub

Private Sub ValidaDELETE(CodForn_parc as Integer,Empresa_parc as Short,NumCot_parc as Integer,NumEnt_parc as Integer,NumSimu_parc as Short,ObraCot_parc as String,Parcela_parc as Short)

End Sub

''' <summary>
''' Collects the names of the required fields that are Nothing into one comma-terminated message and
''' throws only once at the end. A missing ObraCot_parc gives the message "ObraCot_parc,".
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objParcCotConfInfo as ParcCotConfInfo )

Dim mensagem As String = ""

	Try
    
	' ObraCot_parc is the only reference-typed field. The other key columns are value types, so
	' they can never be Nothing on the info object.
	If objParcCotConfInfo.ObraCot_parc Is Nothing Then 
		mensagem = mensagem & "ObraCot_parc,"
	End If


    ' An empty message means every check passed, and the method returns without throwing.
    If mensagem <> "" Then
        Throw New ExceptionValoresInvalidos("", mensagem)
    End If

	Catch ex As Exception
		Throw 
	End Try

End Sub

''' <summary>
''' Acts as an upsert on the loaded rows. With rows loaded, it first searches by key. If the search
''' ends at EOF, meaning no match, a new row is added. Otherwise the matching row is overwritten.
''' With no rows loaded, a new row is always added. Validation runs first, so invalid input adds no
''' row.
''' </summary>
Public Overloads Sub AddNew (ByVal objParcCotConfInfo as ParcCotConfInfo )

	Try
		ValidaDados (objParcCotConfInfo )

		' FindByPrimaryKey needs rows to search. With RowCount = 0 it is skipped and AddNew runs
		' directly.
		If Me.RowCount <> 0 Then		
			Me.FindByPrimaryKey(objParcCotConfInfo)	
			If Me.DefaultView.EOF Then 
				MyBase.AddNew()
			End If	
		Else
			MyBase.AddNew()
		End If

		Empresa_parc = objParcCotConfInfo.Empresa_parc
		
		ObraCot_parc = objParcCotConfInfo.ObraCot_parc
		
		NumCot_parc = objParcCotConfInfo.NumCot_parc
		
		NumSimu_parc = objParcCotConfInfo.NumSimu_parc
		
		CodForn_parc = objParcCotConfInfo.CodForn_parc
		
		Parcela_parc = objParcCotConfInfo.Parcela_parc
		
		' Only Dtvenc_parc and ValorVenc_parc carry the info object's null state across. The other
		' seven columns are always assigned, so they take whatever value the info object holds.
		If objParcCotConfInfo.IsColumnNull(objParcCotConfInfo.ColumnNames().Dtvenc_parc) Then
			Me.SetColumnNull(objParcCotConfInfo.ColumnNames().Dtvenc_parc)
		Else
			Dtvenc_parc = objParcCotConfInfo.Dtvenc_parc
		End If

   		If objParcCotConfInfo.IsColumnNull(objParcCotConfInfo.ColumnNames().ValorVenc_parc) Then
			Me.SetColumnNull(objParcCotConfInfo.ColumnNames().ValorVenc_parc)
		Else
			ValorVenc_parc = objParcCotConfInfo.ValorVenc_parc
		End If

		NumEnt_parc = objParcCotConfInfo.NumEnt_parc
		
	Catch ex As Exception
		Throw 
	End Try

End Sub

''' <summary>
''' Validates the info object before handing it to the base Insert. A validation failure throws
''' before the base class is reached.
''' </summary>
Public Sub Insert (ByVal objParcCotConfInfo as ParcCotConfInfo )

	Try
		ValidaDados (objParcCotConfInfo )
		MyBase.Insert(objParcCotConfInfo)
	Catch ex As Exception
		Throw 
	End Try
	
End Sub

''' <summary>
''' Same order as Insert: ValidaDados first, then the base Alter with the whole info object.
''' </summary>
Public Sub Alter (ByVal objParcCotConfInfo as ParcCotConfInfo )

	Try
		ValidaDados (objParcCotConfInfo)	
		MyBase.Alter(objParcCotConfInfo)
	Catch ex As Exception
		Throw 
	End Try

End Sub

''' <summary>
''' Builds an info object holding only the seven key columns and passes it to the Delete overload
''' below. Dtvenc_parc and ValorVenc_parc stay at their defaults, as the delete command binds only
''' key columns.
''' </summary>
Public Sub Delete (ByVal CodForn_parc as Integer,ByVal Empresa_parc as Short,ByVal NumCot_parc as Integer,ByVal NumEnt_parc as Integer,ByVal NumSimu_parc as Short,ByVal ObraCot_parc as String,ByVal Parcela_parc as Short)

	Try
		ValidaDELETE (CodForn_parc,Empresa_parc,NumCot_parc,NumEnt_parc,NumSimu_parc,ObraCot_parc,Parcela_parc)

		Dim objParcCotConfInfo As ParcCotConfInfo = New ParcCotConfInfo()
		objParcCotConfInfo.Empresa_parc = Empresa_parc
			
		objParcCotConfInfo.ObraCot_parc = ObraCot_parc
			
		objParcCotConfInfo.NumCot_parc = NumCot_parc
			
		objParcCotConfInfo.NumSimu_parc = NumSimu_parc
			
		objParcCotConfInfo.CodForn_parc = CodForn_parc
			
		objParcCotConfInfo.Parcela_parc = Parcela_parc
			
		objParcCotConfInfo.NumEnt_parc = NumEnt_parc
			
		Delete(objParcCotConfInfo)

	Catch ex As Exception
		Throw 
	End Try

End Sub

''' <summary>
''' Runs the base Delete for the key and then removes the same row from the loaded set. This keeps
''' the in-memory rows in step without a reload.
''' </summary>
Public Sub Delete (ByVal objParcCotConfInfo as ParcCotConfInfo )

Dim objParcCotConf as New ParcCotConf

	Try
		ValidaDELETE (objParcCotConfInfo.CodForn_parc,objParcCotConfInfo.Empresa_parc,objParcCotConfInfo.NumCot_parc,objParcCotConfInfo.NumEnt_parc,objParcCotConfInfo.NumSimu_parc,objParcCotConfInfo.ObraCot_parc,objParcCotConfInfo.Parcela_parc)
		
		' The in-memory removal below happens only after the base Delete has returned. If the base
		' Delete throws, the loaded rows are left unchanged.
		MyBase.Delete(objParcCotConfInfo)

      		' With no rows loaded there is nothing to remove, and no search is made.
      		If Me.RowCount <> 0 Then

      			' The current position and filter are saved before FindByPrimaryKey moves the
      			' cursor, and are restored at the end, so callers keep their place.
      			Me.ArmazenarPosicaoEFiltro()
         		
			Dim objFindInfo as ParcCotConfInfo = New ParcCotConfInfo()
				
			objFindInfo.Empresa_parc = objParcCotConfInfo.Empresa_parc
			
			objFindInfo.ObraCot_parc = objParcCotConfInfo.ObraCot_parc
			
			objFindInfo.NumCot_parc = objParcCotConfInfo.NumCot_parc
			
			objFindInfo.NumSimu_parc = objParcCotConfInfo.NumSimu_parc
			
			objFindInfo.CodForn_parc = objParcCotConfInfo.CodForn_parc
			
			objFindInfo.Parcela_parc = objParcCotConfInfo.Parcela_parc
			
			objFindInfo.NumEnt_parc = objParcCotConfInfo.NumEnt_parc
			
			' Only the seven key fields are copied into the search object, matching the key that
			' FindByPrimaryKey searches on.
			Me.FindByPrimaryKey(objFindInfo)

            ' EOF after the search means the row was not among the loaded rows. Nothing is
            ' removed, and the position is still restored.
            If Me.DefaultView.EOF = False Then
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If

      			' Runs on both the found and the not-found paths, so the cursor and filter always
      			' return to their saved state.
      			Me.RestaurarPosicaoFiltro()
      		End If

	Catch ex As Exception
		Throw 
	End Try

End Sub

''' <summary>
''' Copies the current row into a new info object. Each call returns a separate object, so later
''' changes to it do not touch the entity.
''' </summary>
Public Function GetInfoData () As ParcCotConfInfo

	Dim objParcCotConfInfo As New ParcCotConfInfo()

	' The copy is skipped when the view is at BOF or EOF, so that there is no current row, and
	' a default info is then returned.
	If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
		
		objParcCotConfInfo.Empresa_parc = Empresa_parc
		
		objParcCotConfInfo.ObraCot_parc = ObraCot_parc
		
		objParcCotConfInfo.NumCot_parc = NumCot_parc
		
		objParcCotConfInfo.NumSimu_parc = NumSimu_parc
		
		objParcCotConfInfo.CodForn_parc = CodForn_parc
		
		objParcCotConfInfo.Parcela_parc = Parcela_parc
		
		' Null Dtvenc_parc and ValorVenc_parc are not copied, so the info object keeps its own
		' defaults for them and its null state is preserved. The other columns are copied through
		' the typed getters.
		If Not MyBase.IsColumnNull("Dtvenc_parc") Then
			objParcCotConfInfo.Dtvenc_parc = Dtvenc_parc
		End If

   		If Not MyBase.IsColumnNull("ValorVenc_parc") Then
			objParcCotConfInfo.ValorVenc_parc = ValorVenc_parc
		End If

		objParcCotConfInfo.NumEnt_parc = NumEnt_parc
		
	End If
	
	Return objParcCotConfInfo

End Function

#End Region

End Class
