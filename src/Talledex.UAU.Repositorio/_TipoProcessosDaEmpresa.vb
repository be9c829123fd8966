' Maps a single database table to an entity whose rows are read and written through typed
' properties. Queries are assembled through the Where, Aggregate and Joins builders, which
' register parameters on the inherited Query object as their properties are read. The base class
' calls the three command builders to get INSERT, UPDATE and DELETE commands. Those builders share
' the parameter set and the QuerySource value that the constructor assigns. Info objects carry
' values in and out: AddNew, Insert, Alter and Delete take one, and GetInfoData builds one from
' the current row.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Info
Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
''' The class is MustInherit, so callers work with a derived type; the Delete method below
''' instantiates TipoProcessosDaEmpresa for that reason. Everything here relies on SqlClientEntity
''' members such as Query, QuerySource, RowCount, GetField and the Get/Set helpers.
''' </summary>
Public MustInherit Class _TipoProcessosDaEmpresa

	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' WhereClause keeps one cached WhereParameter per column, so reading Where.Column twice refers
    ''' to one registered condition. Its TearOff member returns uncached parameters, so each read
    ''' through TearOff registers another condition on the query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity reference is stored so that every tear-off can reach the entity's Query and
        ''' QuerySource when it registers a parameter.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off is created once per clause on first read and reused after that. It keeps
		''' only a back-reference to this clause, so it holds no state of its own.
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
		''' Each getter in this class builds a new WhereParameter that compares with Equal and adds
		''' it to the entity query on every read. For example, reading TearOff.Num_TipProc three
		''' times adds three separate equality conditions on Num_TipProc.
		''' </summary>
		<ComVisible(false)>Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_TipProc() As Talledex.UAU.DAL.WhereParameter
				Get
					' The column name comes from the ColumnNames constants and the typed parameter
					' comes from Parameters, which creates a fresh parameter object for each call.
					' As a result, each condition carries its own value slot.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_TipProc, Parameters.Num_TipProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' The parameter is registered with the entity's QuerySource, which the
					' constructor sets to the table name. Any later change to QuerySource affects
					' only conditions registered after that change.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descri_TipProc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descri_TipProc, Parameters.Descri_TipProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Depto_TipProc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Depto_TipProc, Parameters.Depto_TipProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_TipProc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_TipProc, Parameters.UsrCad_TipProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_TipProc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtCad_TipProc, Parameters.DtCad_TipProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_TipProc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_TipProc, Parameters.UsrAlt_TipProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlt_TipProc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtAlt_TipProc, Parameters.DtAlt_TipProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_TipProc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Emp_TipProc, Parameters.Emp_TipProc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Tipproc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_Tipproc, Parameters.Anexos_Tipproc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' This back-reference is the only way the tear-off reaches the entity. It is set once
			''' in the constructor and never replaced.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Only the first read goes through the tear-off and registers a condition. Later reads
		''' return the same cached object, so the caller can set its value and operand repeatedly
		''' without adding duplicate conditions.
		''' </summary>
		Public ReadOnly Property Num_TipProc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Num_TipProc_W Is Nothing Then
					_Num_TipProc_W = TearOff.Num_TipProc
				End If
				Return _Num_TipProc_W
			End Get
		End Property

		Public ReadOnly Property Descri_TipProc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Descri_TipProc_W Is Nothing Then
					_Descri_TipProc_W = TearOff.Descri_TipProc
				End If
				Return _Descri_TipProc_W
			End Get
		End Property

		Public ReadOnly Property Depto_TipProc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Depto_TipProc_W Is Nothing Then
					_Depto_TipProc_W = TearOff.Depto_TipProc
				End If
				Return _Depto_TipProc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_TipProc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_TipProc_W Is Nothing Then
					_UsrCad_TipProc_W = TearOff.UsrCad_TipProc
				End If
				Return _UsrCad_TipProc_W
			End Get
		End Property

		Public ReadOnly Property DtCad_TipProc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DtCad_TipProc_W Is Nothing Then
					_DtCad_TipProc_W = TearOff.DtCad_TipProc
				End If
				Return _DtCad_TipProc_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TipProc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrAlt_TipProc_W Is Nothing Then
					_UsrAlt_TipProc_W = TearOff.UsrAlt_TipProc
				End If
				Return _UsrAlt_TipProc_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_TipProc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DtAlt_TipProc_W Is Nothing Then
					_DtAlt_TipProc_W = TearOff.DtAlt_TipProc
				End If
				Return _DtAlt_TipProc_W
			End Get
		End Property

		Public ReadOnly Property Emp_TipProc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Emp_TipProc_W Is Nothing Then
					_Emp_TipProc_W = TearOff.Emp_TipProc
				End If
				Return _Emp_TipProc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Tipproc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Anexos_Tipproc_W Is Nothing Then
					_Anexos_Tipproc_W = TearOff.Anexos_Tipproc
				End If
				Return _Anexos_Tipproc_W
			End Get
		End Property

		''' <summary>
		''' Each cache stays Nothing until its property is first read. WhereClauseReset returns all
		''' of them to Nothing.
		''' </summary>
		Private _Num_TipProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descri_TipProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Depto_TipProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_TipProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtCad_TipProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrAlt_TipProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtAlt_TipProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Emp_TipProc_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Anexos_Tipproc_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clearing the caches and flushing the query must happen together. If only the flush ran,
		''' the properties would keep handing out parameters that the query no longer holds. If only
		''' the caches were cleared, the old conditions would remain in the query and the next read
		''' would add a second condition for the same column.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_TipProc_W = Nothing
			_Descri_TipProc_W = Nothing
			_Depto_TipProc_W = Nothing
			_UsrCad_TipProc_W = Nothing
			_DtCad_TipProc_W = Nothing
			_UsrAlt_TipProc_W = Nothing
			_DtAlt_TipProc_W = Nothing
			_Emp_TipProc_W = Nothing
			_Anexos_Tipproc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity is passed in by the owning class and shared with the tear-off through the
		''' back-reference.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' The clause is created on first access and then reused for the life of the entity, so its
	''' cached conditions persist until WhereClauseReset is called.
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
    ''' AggregateClause mirrors WhereClause: the cached properties here register one aggregate per
    ''' column, while the tear-off registers a new one on each read. Unlike where conditions,
    ''' aggregates are added without the QuerySource and without an operand.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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
		<ComVisible(false)>Public class TearOffAggregateParameter

			''' <summary>
			''' As in the where tear-off, this back-reference is how each getter reaches the
			''' entity's Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_TipProc() As Talledex.UAU.DAL.AggregateParameter
				Get
					' The aggregate parameter receives only the column name and a new typed
					' parameter. The query gets no table name from this call.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_TipProc, Parameters.Num_TipProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descri_TipProc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descri_TipProc, Parameters.Descri_TipProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Depto_TipProc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Depto_TipProc, Parameters.Depto_TipProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_TipProc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_TipProc, Parameters.UsrCad_TipProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_TipProc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtCad_TipProc, Parameters.DtCad_TipProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_TipProc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_TipProc, Parameters.UsrAlt_TipProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlt_TipProc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtAlt_TipProc, Parameters.DtAlt_TipProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Emp_TipProc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Emp_TipProc, Parameters.Emp_TipProc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Tipproc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_Tipproc, Parameters.Anexos_Tipproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' On first read, one aggregate is fetched through the tear-off and registered. Later reads
		''' return the cached object without registering it again.
		''' </summary>
		Public ReadOnly Property Num_TipProc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Num_TipProc_W Is Nothing Then
					_Num_TipProc_W = TearOff.Num_TipProc
				End If
				Return _Num_TipProc_W
			End Get
		End Property

		Public ReadOnly Property Descri_TipProc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Descri_TipProc_W Is Nothing Then
					_Descri_TipProc_W = TearOff.Descri_TipProc
				End If
				Return _Descri_TipProc_W
			End Get
		End Property

		Public ReadOnly Property Depto_TipProc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Depto_TipProc_W Is Nothing Then
					_Depto_TipProc_W = TearOff.Depto_TipProc
				End If
				Return _Depto_TipProc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_TipProc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrCad_TipProc_W Is Nothing Then
					_UsrCad_TipProc_W = TearOff.UsrCad_TipProc
				End If
				Return _UsrCad_TipProc_W
			End Get
		End Property

		Public ReadOnly Property DtCad_TipProc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DtCad_TipProc_W Is Nothing Then
					_DtCad_TipProc_W = TearOff.DtCad_TipProc
				End If
				Return _DtCad_TipProc_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TipProc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrAlt_TipProc_W Is Nothing Then
					_UsrAlt_TipProc_W = TearOff.UsrAlt_TipProc
				End If
				Return _UsrAlt_TipProc_W
			End Get
		End Property

		Public ReadOnly Property DtAlt_TipProc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DtAlt_TipProc_W Is Nothing Then
					_DtAlt_TipProc_W = TearOff.DtAlt_TipProc
				End If
				Return _DtAlt_TipProc_W
			End Get
		End Property

		Public ReadOnly Property Emp_TipProc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Emp_TipProc_W Is Nothing Then
					_Emp_TipProc_W = TearOff.Emp_TipProc
				End If
				Return _Emp_TipProc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Tipproc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Anexos_Tipproc_W Is Nothing Then
					_Anexos_Tipproc_W = TearOff.Anexos_Tipproc
				End If
				Return _Anexos_Tipproc_W
			End Get
		End Property

		''' <summary>
		''' These caches start as Nothing and are cleared together by AggregateClauseReset.
		''' </summary>
		Private _Num_TipProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Descri_TipProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Depto_TipProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrCad_TipProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtCad_TipProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrAlt_TipProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtAlt_TipProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Emp_TipProc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Anexos_Tipproc_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Like WhereClauseReset, this must both drop the cached aggregates and flush them from the
		''' query. Otherwise the caches and the query would disagree about which aggregates exist.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_TipProc_W = Nothing
		_Descri_TipProc_W = Nothing
		_Depto_TipProc_W = Nothing
		_UsrCad_TipProc_W = Nothing
		_DtCad_TipProc_W = Nothing
		_UsrAlt_TipProc_W = Nothing
		_DtAlt_TipProc_W = Nothing
		_Emp_TipProc_W = Nothing
		_Anexos_Tipproc_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' The aggregate clause is built lazily once per entity and keeps its cached aggregates until
	''' AggregateClauseReset.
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

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd1 As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim primeiroParam As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim segundoParam As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd1.CommandType = 1
        CreateParameters(cmd1)
        For Each param As UAUADODB.Parameter In cmd1.Parameters
            ' Removing "@" turns the parameter name into the column name. This works only while
            ' the parameter names match the column names apart from that prefix.
            primeiroParam.Append("[" & param.Name.Replace("@", "") & "],")
            segundoParam.Append("?,")
        Next

        ' Both builders end with a trailing comma, and ToString(0, Length - 1) removes it.
        ' CreateParameters always appends nine parameters, so both builders are non-empty here.
        ' The table name is bracketed, and the placeholders are positional, so they line up with
        ' the parameter order.
        cmd1.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, primeiroParam.ToString(0, primeiroParam.Length - 1), segundoParam.ToString(0, segundoParam.Length - 1))
        Return cmd1

	End Function
	
	''' <summary>
	''' Uses the same nine parameters as the insert and leaves the SQL text to the base
	''' GetSQLUpdate, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd2 As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd2.CommandType = 1
		CreateParameters(cmd2) 
		cmd2.CommandText = MyBase.GetSQLUpdate(cmd2.Parameters)
		Return cmd2

	End Function
	
	''' <summary>
	''' The DELETE command carries only the two key parameters. Their declaration text, produced by
	''' CriaDeclaracaoParametros, is placed before the statement, and the base GetWherePrimaryKey
	''' provides the condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim whereSql As System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd3 As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd3.CommandType = 1
        ' Num_TipProc is appended first and Emp_TipProc second. GetPrimaryKeyFields lists the same
        ' two columns in the opposite order.
        cmd3.Parameters.Append(Parameters.Num_TipProc)
        cmd3.Parameters.Append(Parameters.Emp_TipProc)
        cmd3.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd3)
        cmd3.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd3

	End Function

    ''' <summary>
    ''' The order of these appends sets both the column order in the INSERT text and the position
    ''' each "?" placeholder binds to. Adding a column here adds it to INSERT and UPDATE together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_TipProc)
        cmd.Parameters.Append(Parameters.Descri_TipProc)
        cmd.Parameters.Append(Parameters.Depto_TipProc)
        cmd.Parameters.Append(Parameters.UsrCad_TipProc)
        cmd.Parameters.Append(Parameters.DtCad_TipProc)
        cmd.Parameters.Append(Parameters.UsrAlt_TipProc)
        cmd.Parameters.Append(Parameters.DtAlt_TipProc)
        cmd.Parameters.Append(Parameters.Emp_TipProc)
        cmd.Parameters.Append(Parameters.Anexos_Tipproc)
    End Sub

    ''' <summary>
    ''' The key is composite: a row is identified by Emp_TipProc together with Num_TipProc.
    ''' LoadByPrimaryKey and Delete take their arguments in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Emp_TipProc, ColumnNames.Num_TipProc}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. Index 2 gives two
    ''' MoveNext calls and lands on the third row. Index 0 or less stays on the first row. An index
    ''' at or beyond RowCount steps RowCount - 1 times from the first row. For example, with
    ''' RowCount 3 and Index 5 there are two MoveNext calls, which leave the cursor on the last row
    ''' instead of raising an error.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, Index 0 already meets this test. The loop "0 To -2" then runs zero
        ' times, so the only effect is the rewind.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2 Step 1
                MyBase.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' The loop runs from 0 to Index - 1, so it steps exactly Index times.
            For i As Integer = 0 To Index - 1 Step 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Holds the joins list, which the Joins property creates on first access and registers with
    ''' the query.
    ''' </summary>
    Private _joins As JoinsProxy

#Region "Joins"
    ''' <summary>
    ''' JoinClause wraps a JoinParameter that lives in the joins list and keeps its conditions keyed
    ''' by name. JoinsProxy creates a new JoinClause on every index read, so the cached _J fields
    ''' last only as long as the caller holds that instance.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub
		
		''' <summary>
		''' The tear-off is built over the same JoinParameter as this clause, so conditions added
		''' through either one go into the same dictionary.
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
        ''' Forwards the column name to the JoinParameter, which records it as a result column taken
        ''' from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clearing the dictionary and the cached fields must happen together. If the caches
        ''' survived, properties would return conditions that are no longer in the JoinParameter.
        ''' The method is Protected, so it is reachable only from derived classes.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_TipProc_J = Nothing
            Me._Descri_TipProc_J = Nothing
            Me._Depto_TipProc_J = Nothing
            Me._UsrCad_TipProc_J = Nothing
            Me._DtCad_TipProc_J = Nothing
            Me._UsrAlt_TipProc_J = Nothing
            Me._DtAlt_TipProc_J = Nothing
            Me._Emp_TipProc_J = Nothing
            Me._Anexos_Tipproc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim JoinCond As Talledex.UAU.DAL.JoinCondition
            Dim fromTableName As String
            If FromJoinClause Is Nothing Then
                fromTableName = ColumnParameter.Name.Replace("@", "")
            Else
                fromTableName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' If a condition with the same key already exists, it is returned unchanged, and the
            ' Operand argument passed on this call is not applied to it.
            If Me._joinparameter.JoinConditions.ContainsKey(fromTableName) Then
                JoinCond = Me._joinparameter.JoinConditions(fromTableName)
            Else
                ' A new condition is keyed by fromTableName and stored in the JoinParameter before
                ' it is returned, so a later call with the same key finds it.
                JoinCond = New Talledex.UAU.DAL.JoinCondition(fromTableName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JoinCond)
            End If
            Return JoinCond
        End Function

        ''' <summary>
        ''' The first read gets or creates the condition through the tear-off. Later reads return
        ''' the cached instance for as long as this JoinClause object lives.
        ''' </summary>
        Public ReadOnly Property Num_TipProc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Num_TipProc_J Is Nothing Then
                    _Num_TipProc_J = TearOff.Num_TipProc
                End If
                Return _Num_TipProc_J
            End Get
        End Property

        Public ReadOnly Property Descri_TipProc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Descri_TipProc_J Is Nothing Then
                    _Descri_TipProc_J = TearOff.Descri_TipProc
                End If
                Return _Descri_TipProc_J
            End Get
        End Property

        Public ReadOnly Property Depto_TipProc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Depto_TipProc_J Is Nothing Then
                    _Depto_TipProc_J = TearOff.Depto_TipProc
                End If
                Return _Depto_TipProc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_TipProc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_TipProc_J Is Nothing Then
                    _UsrCad_TipProc_J = TearOff.UsrCad_TipProc
                End If
                Return _UsrCad_TipProc_J
            End Get
        End Property

        Public ReadOnly Property DtCad_TipProc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtCad_TipProc_J Is Nothing Then
                    _DtCad_TipProc_J = TearOff.DtCad_TipProc
                End If
                Return _DtCad_TipProc_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_TipProc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrAlt_TipProc_J Is Nothing Then
                    _UsrAlt_TipProc_J = TearOff.UsrAlt_TipProc
                End If
                Return _UsrAlt_TipProc_J
            End Get
        End Property

        Public ReadOnly Property DtAlt_TipProc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtAlt_TipProc_J Is Nothing Then
                    _DtAlt_TipProc_J = TearOff.DtAlt_TipProc
                End If
                Return _DtAlt_TipProc_J
            End Get
        End Property

        Public ReadOnly Property Emp_TipProc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Emp_TipProc_J Is Nothing Then
                    _Emp_TipProc_J = TearOff.Emp_TipProc
                End If
                Return _Emp_TipProc_J
            End Get
        End Property

        Public ReadOnly Property Anexos_Tipproc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Anexos_Tipproc_J Is Nothing Then
                    _Anexos_Tipproc_J = TearOff.Anexos_Tipproc
                End If
                Return _Anexos_Tipproc_J
            End Get
        End Property

		''' <summary>
		''' These caches start as Nothing and are reset only by ClearJoinConditions.
		''' </summary>
		Private _Num_TipProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descri_TipProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Depto_TipProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrCad_TipProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtCad_TipProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrAlt_TipProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtAlt_TipProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Emp_TipProc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexos_Tipproc_J As Talledex.UAU.DAL.JoinCondition = Nothing

		
		#Region "TearOff's"
		''' <summary>
		''' Unlike the where tear-off, each getter here looks up an existing condition before
		''' creating one. Repeated reads therefore share a single condition per column. The key is
		''' the bare column name, which has the same form AddJoinCondition uses when FromJoinClause
		''' is Nothing, so the two paths can return the same condition.
		''' </summary>
		<ComVisible(false)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property Num_TipProc() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim myClause As Talledex.UAU.DAL.JoinCondition
				' ContainsKey guards the lookup, so a missing key leads to creation instead of a
				' dictionary exception.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_TipProc) Then
					myClause = Me._clause.JoinConditions(ColumnNames.Num_TipProc)
				Else
					' The final argument is the literal table name, which matches the QuerySource
					' value assigned in the constructor.
					myClause = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_TipProc, Parameters.Num_TipProc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoProcessosDaEmpresa")
					Me._clause.AddJoinCondition(myClause)
				End If
				Return myClause
			End Get
		End Property			

		Public ReadOnly Property Descri_TipProc() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim myClause As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descri_TipProc) Then
					myClause = Me._clause.JoinConditions(ColumnNames.Descri_TipProc)
				Else
					myClause = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descri_TipProc, Parameters.Descri_TipProc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoProcessosDaEmpresa")
					Me._clause.AddJoinCondition(myClause)
				End If
				Return myClause
			End Get
		End Property			

		Public ReadOnly Property Depto_TipProc() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim myClause As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Depto_TipProc) Then
					myClause = Me._clause.JoinConditions(ColumnNames.Depto_TipProc)
				Else
					myClause = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Depto_TipProc, Parameters.Depto_TipProc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoProcessosDaEmpresa")
					Me._clause.AddJoinCondition(myClause)
				End If
				Return myClause
			End Get
		End Property			

		Public ReadOnly Property UsrCad_TipProc() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim myClause As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_TipProc) Then
					myClause = Me._clause.JoinConditions(ColumnNames.UsrCad_TipProc)
				Else
					myClause = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_TipProc, Parameters.UsrCad_TipProc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoProcessosDaEmpresa")
					Me._clause.AddJoinCondition(myClause)
				End If
				Return myClause
			End Get
		End Property			

		Public ReadOnly Property DtCad_TipProc() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim myClause As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtCad_TipProc) Then
					myClause = Me._clause.JoinConditions(ColumnNames.DtCad_TipProc)
				Else
					myClause = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtCad_TipProc, Parameters.DtCad_TipProc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoProcessosDaEmpresa")
					Me._clause.AddJoinCondition(myClause)
				End If
				Return myClause
			End Get
		End Property			

		Public ReadOnly Property UsrAlt_TipProc() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim myClause As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_TipProc) Then
					myClause = Me._clause.JoinConditions(ColumnNames.UsrAlt_TipProc)
				Else
					myClause = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_TipProc, Parameters.UsrAlt_TipProc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoProcessosDaEmpresa")
					Me._clause.AddJoinCondition(myClause)
				End If
				Return myClause
			End Get
		End Property			

		Public ReadOnly Property DtAlt_TipProc() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim myClause As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlt_TipProc) Then
					myClause = Me._clause.JoinConditions(ColumnNames.DtAlt_TipProc)
				Else
					myClause = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtAlt_TipProc, Parameters.DtAlt_TipProc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoProcessosDaEmpresa")
					Me._clause.AddJoinCondition(myClause)
				End If
				Return myClause
			End Get
		End Property			

		Public ReadOnly Property Emp_TipProc() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim myClause As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_TipProc) Then
					myClause = Me._clause.JoinConditions(ColumnNames.Emp_TipProc)
				Else
					myClause = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Emp_TipProc, Parameters.Emp_TipProc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoProcessosDaEmpresa")
					Me._clause.AddJoinCondition(myClause)
				End If
				Return myClause
			End Get
		End Property			

		Public ReadOnly Property Anexos_Tipproc() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim myClause As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Tipproc) Then
					myClause = Me._clause.JoinConditions(ColumnNames.Anexos_Tipproc)
				Else
					myClause = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Anexos_Tipproc, Parameters.Anexos_Tipproc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipoProcessosDaEmpresa")
					Me._clause.AddJoinCondition(myClause)
				End If
				Return myClause
			End Get
		End Property			

		''' <summary>
		''' The JoinParameter passed in by JoinClause. Every getter reads and writes its
		''' JoinConditions dictionary.
		''' </summary>
		Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
		#End Region	

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The default indexer looks up a joined alias and returns Nothing when the alias is absent, so
    ''' callers must check the result before using it. Each successful read wraps the stored
    ''' JoinParameter in a new JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Default Public ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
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
    ''' The list is created once and handed to the query through SetJoins in the same step. Joins
    ''' added to the returned list are therefore visible to the query without another call.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
#End Region

	''' <summary>
	''' Informação para o SQL.
	''' </summary>
	<ComVisible(false)>Public class Parameters 
	
		''' <summary>
		''' Each read calls CriaADODBAParameter again instead of returning a stored object, so every
		''' command or condition receives its own parameter. The declared types match the typed
		''' properties: Int for Int32, SmallInt for Int16, TinyInt for Byte and DateTime for
		''' DateTime.
		''' </summary>
		Public Shared ReadOnly Property Num_TipProc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_TipProc", System.Data.SqlDbType.Int ,0)
			End Get
		End Property

		Public Shared ReadOnly Property Descri_TipProc As UAUADODB.Parameter
			Get
				' The VarChar sizes passed here are 50 for the two descriptive text columns and 8
				' for the two user columns. Fixed-size types pass 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descri_TipProc", System.Data.SqlDbType.VarChar ,50)
			End Get
		End Property

		Public Shared ReadOnly Property Depto_TipProc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Depto_TipProc", System.Data.SqlDbType.VarChar ,50)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_TipProc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_TipProc", System.Data.SqlDbType.VarChar ,8)
			End Get
		End Property

		Public Shared ReadOnly Property DtCad_TipProc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtCad_TipProc", System.Data.SqlDbType.DateTime ,0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_TipProc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_TipProc", System.Data.SqlDbType.VarChar ,8)
			End Get
		End Property

		Public Shared ReadOnly Property DtAlt_TipProc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtAlt_TipProc", System.Data.SqlDbType.DateTime ,0)
			End Get
		End Property

		Public Shared ReadOnly Property Emp_TipProc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Emp_TipProc", System.Data.SqlDbType.SmallInt ,0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_Tipproc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Tipproc", System.Data.SqlDbType.TinyInt ,0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Nomes de propriedades da Classe _TipoProcessosDaEmpresa.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public class ColumnNames	

		''' <summary>
		''' These values must equal the parameter names without "@". GetInsertCommand derives column
		''' names from the parameters, while field lookups, null checks and join keys use these
		''' constants.
		''' </summary>
		Public Const Num_TipProc As String = "Num_TipProc"
		Public Const Descri_TipProc As String = "Descri_TipProc"
		Public Const Depto_TipProc As String = "Depto_TipProc"
		Public Const UsrCad_TipProc As String = "UsrCad_TipProc"
		Public Const DtCad_TipProc As String = "DtCad_TipProc"
		Public Const UsrAlt_TipProc As String = "UsrAlt_TipProc"
		Public Const DtAlt_TipProc As String = "DtAlt_TipProc"
		Public Const Emp_TipProc As String = "Emp_TipProc"
		Public Const Anexos_Tipproc As String = "Anexos_Tipproc"

	End Class

	''' <summary>
	''' Holds the single instance returned by ColumnNamesCOM. It stays Nothing until that method is
	''' first called.
	''' </summary>
	Private asx As TipoProcessosDaEmpresaColumnNames
	''' <summary>
	''' Creates the names object on the first call and returns that same instance on every later
	''' call.
	''' </summary>
	Public Function ColumnNamesCOM() As TipoProcessosDaEmpresaColumnNames
		If asx Is Nothing Then
			asx = New TipoProcessosDaEmpresaColumnNames()
		End If
		Return asx
	End Function
	
	''' <summary>
	''' Exposes the same strings as ColumnNames through instance properties. This class is marked
	''' ComClass, while the other nested classes are marked ComVisible(False).
	''' </summary>
	<ComClass()> _
	Public Class TipoProcessosDaEmpresaColumnNames
	
		''' <summary>
		''' COM creation of a ComClass type needs a public parameterless constructor, which is why
		''' this empty one is declared explicitly.
		''' </summary>
		Public Sub New()
		End Sub

		Public ReadOnly Property Num_TipProc As String
			Get
				Return "Num_TipProc"
			End Get
		End Property

		Public ReadOnly Property Descri_TipProc As String
			Get
				Return "Descri_TipProc"
			End Get
		End Property

		Public ReadOnly Property Depto_TipProc As String
			Get
				Return "Depto_TipProc"
			End Get
		End Property

		Public ReadOnly Property UsrCad_TipProc As String
			Get
				Return "UsrCad_TipProc"
			End Get
		End Property

		Public ReadOnly Property DtCad_TipProc As String
			Get
				Return "DtCad_TipProc"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TipProc As String
			Get
				Return "UsrAlt_TipProc"
			End Get
		End Property

		Public ReadOnly Property DtAlt_TipProc As String
			Get
				Return "DtAlt_TipProc"
			End Get
		End Property

		Public ReadOnly Property Emp_TipProc As String
			Get
				Return "Emp_TipProc"
			End Get
		End Property

		Public ReadOnly Property Anexos_Tipproc As String
			Get
				Return "Anexos_Tipproc"
			End Get
		End Property

	End Class

#Region "DataTable Strongly Typed Collection"


    ''' <summary>
    ''' Each typed property passes both the cached Field holder and the column name to GetField,
    ''' then converts the result with the matching base helper. Every property here follows that
    ''' same pattern.
    ''' </summary>
    Public Overridable Property Num_TipProc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_TipProc, ColumnNames.Num_TipProc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_TipProc, ColumnNames.Num_TipProc), Value)
        End Set
    End Property

    Public Overridable Property Descri_TipProc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descri_TipProc, ColumnNames.Descri_TipProc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descri_TipProc, ColumnNames.Descri_TipProc), Value)
        End Set
    End Property

    Public Overridable Property Depto_TipProc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Depto_TipProc, ColumnNames.Depto_TipProc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Depto_TipProc, ColumnNames.Depto_TipProc), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_TipProc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_TipProc, ColumnNames.UsrCad_TipProc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_TipProc, ColumnNames.UsrCad_TipProc), Value)
        End Set
    End Property

    Public Overridable Property DtCad_TipProc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtCad_TipProc, ColumnNames.DtCad_TipProc))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtCad_TipProc, ColumnNames.DtCad_TipProc), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_TipProc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_TipProc, ColumnNames.UsrAlt_TipProc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_TipProc, ColumnNames.UsrAlt_TipProc), Value)
        End Set
    End Property

    Public Overridable Property DtAlt_TipProc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtAlt_TipProc, ColumnNames.DtAlt_TipProc))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtAlt_TipProc, ColumnNames.DtAlt_TipProc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Emp_TipProc is read and written as Int16 to match its SmallInt parameter. A value outside
    ''' the Int16 range cannot be assigned through this property.
    ''' </summary>
    Public Overridable Property Emp_TipProc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Emp_TipProc, ColumnNames.Emp_TipProc))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Emp_TipProc, ColumnNames.Emp_TipProc), Value)
        End Set
    End Property

    Public Overridable Property Anexos_Tipproc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Tipproc, ColumnNames.Anexos_Tipproc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Tipproc, ColumnNames.Anexos_Tipproc), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties exchange values as text. A null column reads as an empty string, and
    ''' assigning an empty string makes the column null. For example, setting s_Emp_TipProc to "12"
    ''' converts through SetShortAsString and then goes through the Emp_TipProc setter.
    ''' </summary>
    Public Overridable Property s_Num_TipProc() As String
        Get
            ' IsColumnNull is checked first, so a null column is never passed to the string
            ' conversion helper.
            If (MyBase.IsColumnNull(ColumnNames.Num_TipProc)) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_TipProc, ColumnNames.Num_TipProc))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing strings with = treats Nothing as equal to an empty
            ' string, so assigning Nothing also makes the column null.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_TipProc)
            Else
                ' The setter writes through the typed property, so the string goes through the
                ' same GetField path as a direct assignment would.
                Me.Num_TipProc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descri_TipProc() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.Descri_TipProc)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descri_TipProc, ColumnNames.Descri_TipProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Descri_TipProc)
            Else
                Me.Descri_TipProc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Depto_TipProc() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.Depto_TipProc)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Depto_TipProc, ColumnNames.Depto_TipProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Depto_TipProc)
            Else
                Me.Depto_TipProc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_TipProc() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.UsrCad_TipProc)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_TipProc, ColumnNames.UsrCad_TipProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_TipProc)
            Else
                Me.UsrCad_TipProc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtCad_TipProc() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.DtCad_TipProc)) Then
                Return String.Empty
            Else
                ' Dates are returned as strings by the base GetDateTimeAsString helper, so the
                ' text format is set there.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtCad_TipProc, ColumnNames.DtCad_TipProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DtCad_TipProc)
            Else
                Me.DtCad_TipProc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_TipProc() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.UsrAlt_TipProc)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_TipProc, ColumnNames.UsrAlt_TipProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_TipProc)
            Else
                Me.UsrAlt_TipProc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtAlt_TipProc() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.DtAlt_TipProc)) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtAlt_TipProc, ColumnNames.DtAlt_TipProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DtAlt_TipProc)
            Else
                Me.DtAlt_TipProc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Emp_TipProc() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.Emp_TipProc)) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Emp_TipProc, ColumnNames.Emp_TipProc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Emp_TipProc)
            Else
                Me.Emp_TipProc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_Tipproc() As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.Anexos_Tipproc)) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_Tipproc, ColumnNames.Anexos_Tipproc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_Tipproc)
            Else
                Me.Anexos_Tipproc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' MyFields holds one Field reference per column, and GetField receives each one alongside the
    ''' column name. Every member starts as Nothing.
    ''' </summary>
    Private Class MyFields
        Public Sub New()
        End Sub

        Public Property Num_TipProc As UAUADODB.Field
        Public Property Descri_TipProc As UAUADODB.Field
        Public Property Depto_TipProc As UAUADODB.Field
        Public Property UsrCad_TipProc As UAUADODB.Field
        Public Property DtCad_TipProc As UAUADODB.Field
        Public Property UsrAlt_TipProc As UAUADODB.Field
        Public Property DtAlt_TipProc As UAUADODB.Field
        Public Property Emp_TipProc As UAUADODB.Field
        Public Property Anexos_Tipproc As UAUADODB.Field
    End Class

#End Region

    ''' <summary>
    ''' A single MyFields instance is shared by all the typed properties of this entity.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' QuerySource is set before anything else can run. The where builders, the command builders
    ''' and the load methods all read it to name the table.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "TipoProcessosDaEmpresa"
    End Sub

	''' <summary>
	''' This override only delegates to the base AddNew and adds no behavior of its own.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
						
	End Sub
	
	
	
	''' <summary>
	''' LoadAll passes no parameter list. Here the table name is concatenated without the brackets
	''' that the other SQL builders use.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim listaParametros As System.Collections.Specialized.ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' The arguments follow the key order from GetPrimaryKeyFields: company first, number second.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Emp_TipProc As Int16, ByVal Num_TipProc As Int32) As Boolean

		Dim listaParametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim strWherePrimaryKey As String = ""
		
		' The values are bound through the shared Parameters definitions, so their SQL types match
		' the ones used by the commands.
		listaParametros.Add(Parameters.Num_TipProc, Num_TipProc)
		listaParametros.Add(Parameters.Emp_TipProc, Emp_TipProc)
		
		' The parameter declaration text produced from the list is placed before the SELECT, in
		' the same way GetDeleteCommand prepends it to the DELETE.
		Dim m_Sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		m_sql = m_sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWherePrimaryKey
		' The earlier concatenation used the still-empty string. The key condition therefore
		' enters the SQL only through the concatenation passed to LoadFromSql.
		strWherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(m_sql & strWherePrimaryKey, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

#Region "Validar Dados Automaticos e InsertInfo, UpdateInfo and DeleteInfo"


    ''' <summary>
    ''' Every write path runs through this method before touching data. The bare Throw rethrows the
    ''' original exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTipoProcessosDaEmpresaInfo As TipoProcessosDaEmpresaInfo)


        Try

            Me.ValidaDadosNotNull(objTipoProcessosDaEmpresaInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Emp_TipProc As Int16, ByVal Num_TipProc As Int32)

        Try

        Catch ex As Exception

            Throw

        End Try
    End Sub


    Private Sub ValidaDadosNotNull(ByVal objTipoProcessosDaEmpresaInfo As TipoProcessosDaEmpresaInfo)

        Dim msgErro As String = ""

        Try

            If msgErro <> "" Then
                Throw New ExceptionValoresInvalidos("", msgErro)
            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the local rows. When rows are already loaded, FindByPrimaryKey
    ''' positions on a matching key; if one is found, that row is overwritten in place instead of a
    ''' new row being added. The database is not written here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTipoProcessosDaEmpresaInfo As TipoProcessosDaEmpresaInfo)
        Try

            Me.ValidaDados(objTipoProcessosDaEmpresaInfo)

            ' With zero loaded rows, nothing can match, so the key lookup is skipped and a row is
            ' always added.
            If (MyBase.RowCount <> 0) Then

                'Antes de inserir tem que validar 
                'se o registro já existe na tabela

                MyBase.FindByPrimaryKey(objTipoProcessosDaEmpresaInfo)

                If Me.DefaultView.EOF Then
                    'Adiciona linha nova
                    MyBase.AddNew()
                End If

            Else
                'Adiciona linha nova
                MyBase.AddNew()
            End If

            ' The two key columns are copied without a null check. The info's key values are
            ' always assigned, even when the row already existed.
            Me.Num_TipProc = objTipoProcessosDaEmpresaInfo.Num_TipProc
            ' A column that is null in the info is set to null on the row. When an existing row is
            ' overwritten, this clears its old value instead of keeping it.
            If objTipoProcessosDaEmpresaInfo.IsColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.Descri_TipProc) Then
                MyBase.SetColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.Descri_TipProc)
            Else
                Me.Descri_TipProc = objTipoProcessosDaEmpresaInfo.Descri_TipProc
            End If

            If objTipoProcessosDaEmpresaInfo.IsColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.Depto_TipProc) Then
                MyBase.SetColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.Depto_TipProc)
            Else
                Me.Depto_TipProc = objTipoProcessosDaEmpresaInfo.Depto_TipProc
            End If

            If objTipoProcessosDaEmpresaInfo.IsColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.UsrCad_TipProc) Then
                MyBase.SetColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.UsrCad_TipProc)
            Else
                Me.UsrCad_TipProc = objTipoProcessosDaEmpresaInfo.UsrCad_TipProc
            End If

            If objTipoProcessosDaEmpresaInfo.IsColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.DtCad_TipProc) Then
                MyBase.SetColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.DtCad_TipProc)
            Else
                Me.DtCad_TipProc = objTipoProcessosDaEmpresaInfo.DtCad_TipProc
            End If

            If objTipoProcessosDaEmpresaInfo.IsColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.UsrAlt_TipProc) Then
                MyBase.SetColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.UsrAlt_TipProc)
            Else
                Me.UsrAlt_TipProc = objTipoProcessosDaEmpresaInfo.UsrAlt_TipProc
            End If

            If objTipoProcessosDaEmpresaInfo.IsColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.DtAlt_TipProc) Then
                MyBase.SetColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.DtAlt_TipProc)
            Else
                Me.DtAlt_TipProc = objTipoProcessosDaEmpresaInfo.DtAlt_TipProc
            End If

            Me.Emp_TipProc = objTipoProcessosDaEmpresaInfo.Emp_TipProc
            If objTipoProcessosDaEmpresaInfo.IsColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.Anexos_Tipproc) Then
                MyBase.SetColumnNull(objTipoProcessosDaEmpresaInfo.ColumnNames.Anexos_Tipproc)
            Else
                Me.Anexos_Tipproc = objTipoProcessosDaEmpresaInfo.Anexos_Tipproc
            End If
        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Insert validates first, so a validation exception stops the call before the base Insert
    ''' runs.
    ''' </summary>
    Public Sub Insert(ByVal objTipoProcessosDaEmpresaInfo As TipoProcessosDaEmpresaInfo)
        Try

            Me.ValidaDados(objTipoProcessosDaEmpresaInfo)

            MyBase.Insert(objTipoProcessosDaEmpresaInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Alter applies the same validation as Insert before handing the info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objTipoProcessosDaEmpresaInfo As TipoProcessosDaEmpresaInfo)
        Try

            Me.ValidaDados(objTipoProcessosDaEmpresaInfo)

            MyBase.Alter(objTipoProcessosDaEmpresaInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Only the two key fields are set on the info. The overload that takes an info object then
    ''' does the actual deletion.
    ''' </summary>
    Public Sub Delete(ByVal Emp_TipProc As Int16, ByVal Num_TipProc As Int32)

        Try

            Me.ValidaDELETE(Emp_TipProc, Num_TipProc)

            Dim info As New TipoProcessosDaEmpresaInfo
            info.Num_TipProc = Num_TipProc
            info.Emp_TipProc = Emp_TipProc

            Me.Delete(info)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then removes the same row from the loaded rows, so the
    ''' local data matches the table. The current position and filter are saved first and restored
    ''' afterwards, so the caller's cursor is unaffected.
    ''' </summary>
    Public Sub Delete(ByVal objTipoProcessosDaEmpresaInfo As TipoProcessosDaEmpresaInfo)

        Dim objTipoProcessosDaEmpresa As New TipoProcessosDaEmpresa

        Try

            Me.ValidaDELETE(objTipoProcessosDaEmpresaInfo.Emp_TipProc, objTipoProcessosDaEmpresaInfo.Num_TipProc)

            MyBase.Delete(objTipoProcessosDaEmpresaInfo)
            ' When no rows are loaded, there is nothing local to remove, so only the base delete
            ' takes effect.
            If (MyBase.RowCount <> 0) Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim info As New TipoProcessosDaEmpresaInfo
                info.Num_TipProc = objTipoProcessosDaEmpresaInfo.Num_TipProc
                info.Emp_TipProc = objTipoProcessosDaEmpresaInfo.Emp_TipProc
                ' The search uses an info object that carries only the key fields, matching on
                ' Num_TipProc and Emp_TipProc.
                MyBase.FindByPrimaryKey(info)
                If Not Me.DefaultView.EOF Then
                    ' Only the current row found by the search is deleted. AcceptChanges then
                    ' commits the removal locally for that row alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' This restore must follow the search and delete, because FindByPrimaryKey moves
                ' the cursor and ArmazenarPosicaoEFiltro saved the previous state.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception

            Throw

        End Try
    End Sub


#End Region


#Region "MyInfoData"

    Public Function GetInfoData() As TipoProcessosDaEmpresaInfo

        Dim mInfo As New TipoProcessosDaEmpresaInfo

        ' EOF or BOF being true means there is no current row, and in that case an info object
        ' with no fields set is returned. A null column is likewise left unset on the returned
        ' info.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' The key columns Num_TipProc and Emp_TipProc are copied without a null check, as
            ' AddNew also does on the write side.
            mInfo.Num_TipProc = Me.Num_TipProc
            If Not MyBase.IsColumnNull(ColumnNames.Descri_TipProc) Then
                mInfo.Descri_TipProc = Me.Descri_TipProc
            End If

            If Not MyBase.IsColumnNull(ColumnNames.Depto_TipProc) Then
                mInfo.Depto_TipProc = Me.Depto_TipProc
            End If

            If Not MyBase.IsColumnNull(ColumnNames.UsrCad_TipProc) Then
                mInfo.UsrCad_TipProc = Me.UsrCad_TipProc
            End If

            If Not MyBase.IsColumnNull(ColumnNames.DtCad_TipProc) Then
                mInfo.DtCad_TipProc = Me.DtCad_TipProc
            End If

            If Not MyBase.IsColumnNull(ColumnNames.UsrAlt_TipProc) Then
                mInfo.UsrAlt_TipProc = Me.UsrAlt_TipProc
            End If

            If Not MyBase.IsColumnNull(ColumnNames.DtAlt_TipProc) Then
                mInfo.DtAlt_TipProc = Me.DtAlt_TipProc
            End If

            mInfo.Emp_TipProc = Me.Emp_TipProc
            If Not MyBase.IsColumnNull(ColumnNames.Anexos_Tipproc) Then
                mInfo.Anexos_Tipproc = Me.Anexos_Tipproc
            End If

        End If

        Return mInfo


    End Function


#End Region

End Class
