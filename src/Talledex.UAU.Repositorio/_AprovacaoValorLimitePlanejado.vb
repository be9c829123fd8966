' Maps the AprovacaoValorLimitePlanejado table onto a SqlClientEntity. Typed and string-valued
' column properties read and write the current row, and the nested clause classes build filter,
' aggregate and join parameters that are registered on the entity's Query. The constructor sets
' QuerySource, which every SQL string here uses as the table name, and all command builders take
' their ADO parameters from the shared Parameters class, so column names, types and sizes are
' declared once. Info objects carry data across the boundary: AddNew, Insert, Alter and Delete
' take one, validate it and then position or change rows, while GetInfoData copies the current row
' back out.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Helpers beyond the row data are created lazily and then kept for the life of the instance. These
''' are the Where, Aggregate and Joins objects, the column-name COM wrapper and the MyFields slot
''' cache.
''' </summary>
Public MustInherit Class _AprovacaoValorLimitePlanejado
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' The column properties on this class return one cached WhereParameter per column. Reading
	''' Where.X many times therefore adds a single equality condition for X to the entity's Query,
	''' until WhereClauseReset clears the cache and flushes the query's list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class WhereClause

#Region "TearOff's class"

		''' <summary>
		''' Unlike the cached properties on WhereClause, every read of a property here builds a new
		''' WhereParameter and registers it. Reading the same property twice therefore adds two
		''' conditions for one column, which is the route when a column must appear in more than one
		''' condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffWhereParameter

#Region "TearOffWhereParameter.Obra_avlp"
			''' <summary>
			''' Obra_avlp is one of the four key columns returned by GetPrimaryKeyFields, so
			''' filtering on all four narrows the result to at most the rows sharing that key.
			''' </summary>
			Public ReadOnly Property Obra_avlp() As WhereParameter
				Get
					' The parameter object comes from the Parameters class, so the condition
					' carries the column's declared ADO type and size, VarChar of 5 for this
					' column. The operand starts as Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_avlp, Parameters.Obra_avlp, WhereParameter.Operand.Equal)
					' The condition is handed to the entity's Query together with QuerySource,
					' which names the table the column belongs to.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region	

#Region "TearOffWhereParameter.Empresa_avlp"
			Public ReadOnly Property Empresa_avlp() As WhereParameter
				Get
					' Empresa_avlp is bound as a SmallInt parameter, so the value compared against
					' it must fit System.Int16, the type of the matching data property.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_avlp, Parameters.Empresa_avlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region	

#Region "TearOffWhereParameter.NumCvlp_avlp"
			Public ReadOnly Property NumCvlp_avlp() As WhereParameter
				Get
					' NumCvlp_avlp and Num_avlp are both Int parameters and both belong to the
					' primary key.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCvlp_avlp, Parameters.NumCvlp_avlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region	

#Region "TearOffWhereParameter.Num_avlp"
			Public ReadOnly Property Num_avlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_avlp, Parameters.Num_avlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region	

#Region "TearOffWhereParameter.UsrAprov_avlp"
			Public ReadOnly Property UsrAprov_avlp() As WhereParameter
				Get
					' UsrAprov_avlp uses a VarChar parameter of size 8, the longest string column
					' in this table.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_avlp, Parameters.UsrAprov_avlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region	

#Region "TearOffWhereParameter.DataAprov_avlp"
			Public ReadOnly Property DataAprov_avlp() As WhereParameter
				Get
					' DataAprov_avlp is bound as a DateTime parameter, so the comparison is
					' against the full stored date and time value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_avlp, Parameters.DataAprov_avlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region	

#Region "TearOffWhereParameter.ValorPlanejado_avlp"
			Public ReadOnly Property ValorPlanejado_avlp() As WhereParameter
				Get
					' The three Valor columns are built through the DataTypeEnum overload of the
					' parameter factory rather than a SqlDbType. Equality on double values matches
					' only exactly equal stored numbers.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPlanejado_avlp, Parameters.ValorPlanejado_avlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region	

#Region "TearOffWhereParameter.ValorLimite_avlp"
			Public ReadOnly Property ValorLimite_avlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorLimite_avlp, Parameters.ValorLimite_avlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region	

#Region "TearOffWhereParameter.ValorRealizado_avlp"
			Public ReadOnly Property ValorRealizado_avlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorRealizado_avlp, Parameters.ValorRealizado_avlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region	

#Region "TearOffWhereParameter.TipoControle_avlp"
			Public ReadOnly Property TipoControle_avlp() As WhereParameter
				Get
					' TipoControle_avlp is bound as TinyInt, matching the Byte type of its data
					' property.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoControle_avlp, Parameters.TipoControle_avlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region	


			''' <summary>
			''' The owning WhereClause. Reaching through it to the entity's Query is what lets each
			''' tear-off property register its condition.
			''' </summary>
			Private _clause as WhereClause
			Public Sub New(ByVal clause as WhereClause)
				Me._clause = clause
			End Sub
	
		End Class
#End Region	

	''' <summary>
	''' The first read creates the condition through TearOff, which also registers it on the Query.
	''' Later reads return the same object and add nothing, so callers can read Where.Obra_avlp
	''' repeatedly to adjust one condition.
	''' </summary>
	Public ReadOnly Property Obra_avlp() As WhereParameter 
		Get
			If _Obra_avlp_W Is Nothing Then
				_Obra_avlp_W = TearOff.Obra_avlp
			End If
			Return _Obra_avlp_W
		End Get
	End Property

	Public ReadOnly Property Empresa_avlp() As WhereParameter 
		Get
			If _Empresa_avlp_W Is Nothing Then
				_Empresa_avlp_W = TearOff.Empresa_avlp
			End If
			Return _Empresa_avlp_W
		End Get
	End Property

	''' <summary>
	''' The same caching applies to every column property in this class. Each backing field below
	''' stays Nothing until its property is first read.
	''' </summary>
	Public ReadOnly Property NumCvlp_avlp() As WhereParameter 
		Get
			If _NumCvlp_avlp_W Is Nothing Then
				_NumCvlp_avlp_W = TearOff.NumCvlp_avlp
			End If
			Return _NumCvlp_avlp_W
		End Get
	End Property

	Public ReadOnly Property Num_avlp() As WhereParameter 
		Get
			If _Num_avlp_W Is Nothing Then
				_Num_avlp_W = TearOff.Num_avlp
			End If
			Return _Num_avlp_W
		End Get
	End Property

	Public ReadOnly Property UsrAprov_avlp() As WhereParameter 
		Get
			If _UsrAprov_avlp_W Is Nothing Then
				_UsrAprov_avlp_W = TearOff.UsrAprov_avlp
			End If
			Return _UsrAprov_avlp_W
		End Get
	End Property

	Public ReadOnly Property DataAprov_avlp() As WhereParameter 
		Get
			If _DataAprov_avlp_W Is Nothing Then
				_DataAprov_avlp_W = TearOff.DataAprov_avlp
			End If
			Return _DataAprov_avlp_W
		End Get
	End Property

	Public ReadOnly Property ValorPlanejado_avlp() As WhereParameter 
		Get
			If _ValorPlanejado_avlp_W Is Nothing Then
				_ValorPlanejado_avlp_W = TearOff.ValorPlanejado_avlp
			End If
			Return _ValorPlanejado_avlp_W
		End Get
	End Property

	Public ReadOnly Property ValorLimite_avlp() As WhereParameter 
		Get
			If _ValorLimite_avlp_W Is Nothing Then
				_ValorLimite_avlp_W = TearOff.ValorLimite_avlp
			End If
			Return _ValorLimite_avlp_W
		End Get
	End Property

	Public ReadOnly Property ValorRealizado_avlp() As WhereParameter 
		Get
			If _ValorRealizado_avlp_W Is Nothing Then
				_ValorRealizado_avlp_W = TearOff.ValorRealizado_avlp
			End If
			Return _ValorRealizado_avlp_W
		End Get
	End Property

	Public ReadOnly Property TipoControle_avlp() As WhereParameter 
		Get
			If _TipoControle_avlp_W Is Nothing Then
				_TipoControle_avlp_W = TearOff.TipoControle_avlp
			End If
			Return _TipoControle_avlp_W
		End Get
	End Property

       ''' <summary>
       ''' One cache slot per column. Nothing means no condition has been registered through the
       ''' cached path since construction or the last WhereClauseReset.
       ''' </summary>
       Private _Obra_avlp_W As WhereParameter = Nothing
       Private _Empresa_avlp_W As WhereParameter = Nothing
       Private _NumCvlp_avlp_W As WhereParameter = Nothing
       Private _Num_avlp_W As WhereParameter = Nothing
       Private _UsrAprov_avlp_W As WhereParameter = Nothing
       Private _DataAprov_avlp_W As WhereParameter = Nothing
       Private _ValorPlanejado_avlp_W As WhereParameter = Nothing
       Private _ValorLimite_avlp_W As WhereParameter = Nothing
       Private _ValorRealizado_avlp_W As WhereParameter = Nothing
       Private _TipoControle_avlp_W As WhereParameter = Nothing

       ''' <summary>
       ''' The cache and the Query's where list are cleared together. If only the cache were
       ''' cleared, the next read would register a second condition beside the stale one. If only
       ''' the query were flushed, the properties would keep returning parameters the query no
       ''' longer holds.
       ''' </summary>
       Public Sub WhereClauseReset()

	_Obra_avlp_W = Nothing
	_Empresa_avlp_W = Nothing
	_NumCvlp_avlp_W = Nothing
	_Num_avlp_W = Nothing
	_UsrAprov_avlp_W = Nothing
	_DataAprov_avlp_W = Nothing
	_ValorPlanejado_avlp_W = Nothing
	_ValorLimite_avlp_W = Nothing
	_ValorRealizado_avlp_W = Nothing
	_TipoControle_avlp_W = Nothing
			' This flushes every where parameter on the entity's Query. Conditions added through
			' TearOff directly are flushed as well, not just the cached ones.
			Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' The entity whose Query receives the conditions, set once by the constructor. The Where
	''' property passes the owning _AprovacaoValorLimitePlanejado here.
	''' </summary>
	Private _entity As BusinessEntity
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	

	Private _tearOff As TearOffWhereParameter
	''' <summary>
	''' A single tear-off instance per WhereClause, created on first use. It holds no per-column
	''' state of its own, so sharing it is harmless.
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
	''' Mirrors WhereClause for aggregate parameters. Cached column properties register one
	''' AggregateParameter per column, and AggregateClauseReset clears both the cache and the
	''' Query's aggregate list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created on first access and reused afterwards. The tear-off keeps only a back-reference
		''' to this clause, so one instance per clause is enough.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property builds a new AggregateParameter and adds it to the Query on every read, so
		''' repeated reads register repeated aggregates for the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Obra_avlp() As AggregateParameter
				Get
					' Unlike the where tear-off, no operand or QuerySource is passed; only the
					' column name and its ADO parameter describe the aggregate.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_avlp, Parameters.Obra_avlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_avlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_avlp, Parameters.Empresa_avlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCvlp_avlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCvlp_avlp, Parameters.NumCvlp_avlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_avlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_avlp, Parameters.Num_avlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_avlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_avlp, Parameters.UsrAprov_avlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_avlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_avlp, Parameters.DataAprov_avlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPlanejado_avlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPlanejado_avlp, Parameters.ValorPlanejado_avlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLimite_avlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorLimite_avlp, Parameters.ValorLimite_avlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorRealizado_avlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorRealizado_avlp, Parameters.ValorRealizado_avlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoControle_avlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_avlp, Parameters.TipoControle_avlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning AggregateClause, through which each property reaches the entity's Query.
			''' The constructor is its only assignment.
			''' </summary>
			Private _clause as AggregateClause
		End Class

	''' <summary>
	''' The first read registers the aggregate for Obra_avlp through TearOff. Later reads return
	''' that same parameter until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Obra_avlp() As AggregateParameter 
		Get
			If _Obra_avlp_W Is Nothing Then
				_Obra_avlp_W = TearOff.Obra_avlp
			End If
			Return _Obra_avlp_W
		End Get
	End Property

	Public ReadOnly Property Empresa_avlp() As AggregateParameter 
		Get
			If _Empresa_avlp_W Is Nothing Then
				_Empresa_avlp_W = TearOff.Empresa_avlp
			End If
			Return _Empresa_avlp_W
		End Get
	End Property

	Public ReadOnly Property NumCvlp_avlp() As AggregateParameter 
		Get
			If _NumCvlp_avlp_W Is Nothing Then
				_NumCvlp_avlp_W = TearOff.NumCvlp_avlp
			End If
			Return _NumCvlp_avlp_W
		End Get
	End Property

	Public ReadOnly Property Num_avlp() As AggregateParameter 
		Get
			If _Num_avlp_W Is Nothing Then
				_Num_avlp_W = TearOff.Num_avlp
			End If
			Return _Num_avlp_W
		End Get
	End Property

	Public ReadOnly Property UsrAprov_avlp() As AggregateParameter 
		Get
			If _UsrAprov_avlp_W Is Nothing Then
				_UsrAprov_avlp_W = TearOff.UsrAprov_avlp
			End If
			Return _UsrAprov_avlp_W
		End Get
	End Property

	Public ReadOnly Property DataAprov_avlp() As AggregateParameter 
		Get
			If _DataAprov_avlp_W Is Nothing Then
				_DataAprov_avlp_W = TearOff.DataAprov_avlp
			End If
			Return _DataAprov_avlp_W
		End Get
	End Property

	Public ReadOnly Property ValorPlanejado_avlp() As AggregateParameter 
		Get
			If _ValorPlanejado_avlp_W Is Nothing Then
				_ValorPlanejado_avlp_W = TearOff.ValorPlanejado_avlp
			End If
			Return _ValorPlanejado_avlp_W
		End Get
	End Property

	Public ReadOnly Property ValorLimite_avlp() As AggregateParameter 
		Get
			If _ValorLimite_avlp_W Is Nothing Then
				_ValorLimite_avlp_W = TearOff.ValorLimite_avlp
			End If
			Return _ValorLimite_avlp_W
		End Get
	End Property

	Public ReadOnly Property ValorRealizado_avlp() As AggregateParameter 
		Get
			If _ValorRealizado_avlp_W Is Nothing Then
				_ValorRealizado_avlp_W = TearOff.ValorRealizado_avlp
			End If
			Return _ValorRealizado_avlp_W
		End Get
	End Property

	Public ReadOnly Property TipoControle_avlp() As AggregateParameter 
		Get
			If _TipoControle_avlp_W Is Nothing Then
				_TipoControle_avlp_W = TearOff.TipoControle_avlp
			End If
			Return _TipoControle_avlp_W
		End Get
	End Property

       ''' <summary>
       ''' One cache slot per column for the aggregate parameters. These are separate from the
       ''' where-clause slots of the same names because they live in a different nested class.
       ''' </summary>
       Private _Obra_avlp_W As AggregateParameter = Nothing
       Private _Empresa_avlp_W As AggregateParameter = Nothing
       Private _NumCvlp_avlp_W As AggregateParameter = Nothing
       Private _Num_avlp_W As AggregateParameter = Nothing
       Private _UsrAprov_avlp_W As AggregateParameter = Nothing
       Private _DataAprov_avlp_W As AggregateParameter = Nothing
       Private _ValorPlanejado_avlp_W As AggregateParameter = Nothing
       Private _ValorLimite_avlp_W As AggregateParameter = Nothing
       Private _ValorRealizado_avlp_W As AggregateParameter = Nothing
       Private _TipoControle_avlp_W As AggregateParameter = Nothing

       ''' <summary>
       ''' Clearing the cache without flushing would leave old aggregates on the Query, and flushing
       ''' without clearing would hand back parameters the Query no longer holds. Both steps run
       ''' together here.
       ''' </summary>
       Public Sub AggregateClauseReset()

       _Obra_avlp_W = Nothing
       _Empresa_avlp_W = Nothing
       _NumCvlp_avlp_W = Nothing
       _Num_avlp_W = Nothing
       _UsrAprov_avlp_W = Nothing
       _DataAprov_avlp_W = Nothing
       _ValorPlanejado_avlp_W = Nothing
       _ValorLimite_avlp_W = Nothing
       _ValorRealizado_avlp_W = Nothing
       _TipoControle_avlp_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

       End Sub

	''' <summary>
	''' Set by the constructor from the entity passed in by the Aggregate property.
	''' </summary>
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
   
	End Class

#End Region	

       ''' <summary>
       ''' The slot cache passed to GetField by every data property and string property. There is
       ''' one MyFields per entity instance.
       ''' </summary>
       Private fields As New MyFields()
       ''' <summary>
       ''' Created on first read of Where, so an entity that never filters never allocates a
       ''' WhereClause.
       ''' </summary>
       Private _whereClause As WhereClause = Nothing
''' <summary>
''' Created on first read of Aggregate, following the same lazy pattern as the where clause.
''' </summary>
Private _aggregateClause As AggregateClause = Nothing

	

       ''' <summary>
       ''' Initializes a new instance of the <see cref="_AprovacaoValorLimitePlanejado" /> class.
       ''' </summary>
       Public Sub New()

           ' Every statement built in this class, including SELECT, INSERT and DELETE, takes the
           ' table name from QuerySource. It must be set before any load or save.
           Me.QuerySource = "AprovacaoValorLimitePlanejado"

       End Sub


#Region "AddNew"

       ''' <summary>
       ''' A plain pass-through to the base class. The Info overload further down decides between
       ''' adding a new row and reusing an existing one.
       ''' </summary>
       Public Overrides Sub AddNew()
           MyBase.AddNew()

       End Sub

       ''' <summary>
       ''' Loads all of the records in the database, and sets the currentRow to the first row
       ''' </summary>
       ''' <remarks>
       ''' </remarks>
       ''' <returns>Returns true if the load was successful and false if the load did not succeed</returns>
       Public Function LoadAll() As Boolean

           ' LoadFromSql receives Nothing as its parameter list because the statement has no
           ' placeholders.
           Dim parametros As ListDictionary = Nothing

           ' There is no WHERE clause, so every row of the table is loaded. The result of the base
           ' load is returned as is.
           Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

       End Function

       ''' <summary>
       ''' Loads a single row of data from the <see cref="AprovacaoValorLimitePlanejado" /> table.
       ''' </summary>
       ''' <param name="Empresa_avlp">Parâmetro PK - Empresa_avlp.</param>
       ''' <param name="NumCvlp_avlp">Parâmetro PK - NumCvlp_avlp.</param>
       ''' <param name="Num_avlp">Parâmetro PK - Num_avlp.</param>
       ''' <param name="Obra_avlp">Parâmetro PK - Obra_avlp.</param>
       ''' <returns>Returns true if the row was loaded successfully, otherwise false.</returns>
       Public Overridable Overloads Function LoadByPrimaryKey(ByVal Empresa_avlp As System.Int16, ByVal NumCvlp_avlp As System.Int32, ByVal Num_avlp As System.Int32, ByVal Obra_avlp As System.String) As Boolean

           ' ListDictionary keeps insertion order. The declarations built from it and the values
           ' bound at execution therefore follow the order of the Add calls below.
           Dim parametros As New System.Collections.Specialized.ListDictionary()

           Dim wherePrimaryKey As String = ""

           ' Keys are added in the order Obra, Empresa, NumCvlp, Num, while GetPrimaryKeyFields
           ' lists Empresa, NumCvlp, Num, Obra.
           parametros.Add(Parameters.Obra_avlp, Obra_avlp)
           parametros.Add(Parameters.Empresa_avlp, Empresa_avlp)
           parametros.Add(Parameters.NumCvlp_avlp, NumCvlp_avlp)
           parametros.Add(Parameters.Num_avlp, Num_avlp)
           ' The command text starts with the parameter declarations produced from the dictionary,
           ' and the SELECT is appended after them.
           Dim sqlCommandString As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
           sqlCommandString = sqlCommandString & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
           ' wherePrimaryKey is still empty when the SELECT text is assembled above. The predicate
           ' from GetWherePrimaryKey is appended only in the LoadFromSql call below. The final
           ' text is therefore declarations, then SELECT * FROM [table] WHERE, then the key
           ' predicate.
           wherePrimaryKey = GetWherePrimaryKey()

           Return MyBase.LoadFromSql(sqlCommandString & wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)

       End Function

#End Region

       ''' <summary>
       ''' These constants are the physical column names. IsColumnNull, SetColumnNull, the where and
       ''' aggregate parameters and the join-condition dictionary keys all use them, so renaming a
       ''' column means changing it here.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(false)> _
       Public Class ColumnNames
		Public Const [Obra_avlp] As String = "Obra_avlp"
		Public Const [Empresa_avlp] As String = "Empresa_avlp"
		Public Const [NumCvlp_avlp] As String = "NumCvlp_avlp"
		Public Const [Num_avlp] As String = "Num_avlp"
		Public Const [UsrAprov_avlp] As String = "UsrAprov_avlp"
		Public Const [DataAprov_avlp] As String = "DataAprov_avlp"
		Public Const [ValorPlanejado_avlp] As String = "ValorPlanejado_avlp"
		Public Const [ValorLimite_avlp] As String = "ValorLimite_avlp"
		Public Const [ValorRealizado_avlp] As String = "ValorRealizado_avlp"
		Public Const [TipoControle_avlp] As String = "TipoControle_avlp"
	End Class

       ''' <summary>
       ''' COM callers cannot reach the Const members of ColumnNames, which is marked
       ''' ComVisible(false). This returns one lazily created wrapper that exposes the same strings
       ''' as properties.
       ''' </summary>
       Public  Function ColumnNamesCOM () As AprovacaoValorLimitePlanejadoColumnNames				
		If cf is Nothing Then cf = new AprovacaoValorLimitePlanejadoColumnNames()
		return cf
	End Function

       ''' <summary>
       ''' Holds the wrapper after the first call to ColumnNamesCOM. It stays Nothing until then.
       ''' </summary>
       Private cf As AprovacaoValorLimitePlanejadoColumnNames

       ''' <summary>
       ''' ComClass makes this wrapper visible to COM. Each property simply returns the matching
       ''' ColumnNames constant, so the two cannot drift apart.
       ''' </summary>
       <Microsoft.VisualBasic.ComClass()> _
       Public Class AprovacaoValorLimitePlanejadoColumnNames

           Public ReadOnly Property Obra_avlp() As System.String
               Get
                   Return _AprovacaoValorLimitePlanejado.ColumnNames.Obra_avlp
               End Get

           End Property

           Public ReadOnly Property Empresa_avlp() As System.String
               Get
                   Return _AprovacaoValorLimitePlanejado.ColumnNames.Empresa_avlp
               End Get

           End Property

           Public ReadOnly Property NumCvlp_avlp() As System.String
               Get
                   Return _AprovacaoValorLimitePlanejado.ColumnNames.NumCvlp_avlp
               End Get

           End Property

           Public ReadOnly Property Num_avlp() As System.String
               Get
                   Return _AprovacaoValorLimitePlanejado.ColumnNames.Num_avlp
               End Get

           End Property

           Public ReadOnly Property UsrAprov_avlp() As System.String
               Get
                   Return _AprovacaoValorLimitePlanejado.ColumnNames.UsrAprov_avlp
               End Get

           End Property

           Public ReadOnly Property DataAprov_avlp() As System.String
               Get
                   Return _AprovacaoValorLimitePlanejado.ColumnNames.DataAprov_avlp
               End Get

           End Property

           Public ReadOnly Property ValorPlanejado_avlp() As System.String
               Get
                   Return _AprovacaoValorLimitePlanejado.ColumnNames.ValorPlanejado_avlp
               End Get

           End Property

           Public ReadOnly Property ValorLimite_avlp() As System.String
               Get
                   Return _AprovacaoValorLimitePlanejado.ColumnNames.ValorLimite_avlp
               End Get

           End Property

           Public ReadOnly Property ValorRealizado_avlp() As System.String
               Get
                   Return _AprovacaoValorLimitePlanejado.ColumnNames.ValorRealizado_avlp
               End Get

           End Property

           Public ReadOnly Property TipoControle_avlp() As System.String
               Get
                   Return _AprovacaoValorLimitePlanejado.ColumnNames.TipoControle_avlp
               End Get

           End Property

       End Class

       ''' <summary>
       ''' Every property calls the parameter factory on each read. Each name is the column name
       ''' with an @ prefix, and GetInsertCommand relies on that by stripping the @ to produce
       ''' column names.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(false)> _
	Public Class Parameters 
		
		Public Shared ReadOnly Property Obra_avlp As UAUADODB.Parameter
			Get		
				' The last argument is the size. It is given as 5 for this VarChar column and as 0
				' for the fixed-width numeric and date columns below.
				Return UAUADODBUTIL.CriaADODBAParameter("@Obra_avlp", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_avlp As UAUADODB.Parameter
			Get		
				Return UAUADODBUTIL.CriaADODBAParameter("@Empresa_avlp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCvlp_avlp As UAUADODB.Parameter
			Get		
				Return UAUADODBUTIL.CriaADODBAParameter("@NumCvlp_avlp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_avlp As UAUADODB.Parameter
			Get		
				Return UAUADODBUTIL.CriaADODBAParameter("@Num_avlp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAprov_avlp As UAUADODB.Parameter
			Get		
				Return UAUADODBUTIL.CriaADODBAParameter("@UsrAprov_avlp", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAprov_avlp As UAUADODB.Parameter
			Get		
				Return UAUADODBUTIL.CriaADODBAParameter("@DataAprov_avlp", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorPlanejado_avlp As UAUADODB.Parameter
			Get		
				' This overload takes an ADO DataTypeEnum and two further numbers, 18 and 6,
				' instead of a SqlDbType and a size. All three Valor columns use it.
				Return UAUADODBUTIL.CriaADODBAParameter("@ValorPlanejado_avlp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorLimite_avlp As UAUADODB.Parameter
			Get		
				Return UAUADODBUTIL.CriaADODBAParameter("@ValorLimite_avlp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorRealizado_avlp As UAUADODB.Parameter
			Get		
				Return UAUADODBUTIL.CriaADODBAParameter("@ValorRealizado_avlp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property TipoControle_avlp As UAUADODB.Parameter
			Get		
				' TinyInt with size 0, consistent with the other fixed-width columns.
				Return UAUADODBUTIL.CriaADODBAParameter("@TipoControle_avlp", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

#Region "Update, Insert and Delete Methods"

	''' <summary>
       ''' Creates the command that inserts a record into the <see cref="AprovacaoValorLimitePlanejado" /> table.
       ''' </summary>
       ''' <returns>The insert command.</returns>
       Protected Overrides Function GetInsertCommand() As UAUADODB.Command

           ' The INSERT is derived entirely from the parameters CreateParameters appends, so
           ' adding a column to CreateParameters also adds it to the insert.
           Dim cmd As New UAUADODB.Command()
           Dim names As New System.Text.StringBuilder()
           Dim vals As New System.Text.StringBuilder()

           cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
           CreateParameters(cmd)

           ' For each parameter the column list gains "[name]," with the @ removed, and the value
           ' list gains "?,". For example, @Obra_avlp contributes "[Obra_avlp]," and "?,".
           For Each p As UAUADODB.Parameter In cmd.Parameters
               names.Append("[")
               names.Append(p.Name.Replace("@", ""))
               names.Append("],")
               vals.Append("?,")
           Next

           ' ToString(0, Length - 1) drops the trailing comma from both lists. With the ten
           ' parameters from CreateParameters this gives ten bracketed names and ten "?"
           ' placeholders in the same order, so values bind positionally.
           cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, names.ToString(0, names.Length - 1), vals.ToString(0, vals.Length - 1))
           Return cmd

       End Function

       ''' <summary>
       ''' Creates the command that updates a record in the <see cref="AprovacaoValorLimitePlanejado" /> table.
       ''' </summary>
       ''' <returns>The update command.</returns>
       Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

           ' The same ten parameters as the insert are appended in the same order. The UPDATE text
           ' itself comes from GetSQLUpdate, which receives that parameter collection.
           Dim cmd As New UAUADODB.Command()

           cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
           CreateParameters(cmd)

           cmd.CommandText = GetSQLUpdate(cmd.Parameters)
           Return cmd

       End Function

       ''' <summary>
       ''' Creates the command that deletes a record from the <see cref="AprovacaoValorLimitePlanejado" /> table.
       ''' </summary>
       ''' <returns>The delete command.</returns>
       Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

           ' clausulaWhere is never appended to. The WHERE text comes from GetWherePrimaryKey.
           Dim clausulaWhere As New System.Text.StringBuilder()

           Dim cmd As New UAUADODB.Command()
           cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the four key parameters are appended, in the order Obra, Empresa, NumCvlp, Num. The
		' declarations generated from them precede the DELETE in the command text.
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.Obra_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.Empresa_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.NumCvlp_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.Num_avlp)
           cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

           ' Appending with += keeps the declarations produced on the line above at the front of
           ' the command text.
           cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
           Return cmd

       End Function

       ''' <summary>
       ''' Adiciona os Parameters de inset/update/delete para serem validados pelo Framework.
       ''' </summary>
       ''' <param name="cmd">The <see cref="UAUADODB.Command" /> instance to add the parameters to.</param>
       Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' The append order fixes the column order in the INSERT and the order of parameters passed
		' to GetSQLUpdate. Keys come first, followed by the six remaining columns.
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.Obra_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.Empresa_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.NumCvlp_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.Num_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.UsrAprov_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.DataAprov_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.ValorPlanejado_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.ValorLimite_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.ValorRealizado_avlp)
		cmd.Parameters.Append(_AprovacaoValorLimitePlanejado.Parameters.TipoControle_avlp)

	End Sub

#End Region

#Region "Overriden Methods"

	''' <summary>
       ''' retorna os nomes das colunas da chave primária da tabela.
       ''' </summary>
       ''' <returns>string[]</returns>
       Protected Overrides Function GetPrimaryKeyFields() As String()
           ' These names feed the base class's key handling. GetWherePrimaryKey, used by
           ' LoadByPrimaryKey and the delete command, is defined outside this class.
           Return New String() {"Empresa_avlp", "NumCvlp_avlp", "Num_avlp", "Obra_avlp"}
       End Function

#End Region

#Region "Data Properties"

       
       ''' <summary>
       ''' Every data property reads or writes through GetField, passing its cached slot in fields
       ''' and the column name. The typed accessor, here GetString and SetString, then converts the
       ''' stored value.
       ''' </summary>
       Public Overridable Property Obra_avlp As System.String
           Get
               Return Me.GetString(Me.GetField(fields.Obra_avlp, "Obra_avlp"))
           End Get
           Set(ByVal Value As System.String)
               Me.SetString(Me.GetField(fields.Obra_avlp, "Obra_avlp"), Value)
           End Set
       End Property

       
       ''' <summary>
       ''' Empresa_avlp is read and written as Int16 through GetShort and SetShort, matching its
       ''' SmallInt parameter.
       ''' </summary>
       Public Overridable Property Empresa_avlp As System.Int16
           Get
               Return Me.GetShort(Me.GetField(fields.Empresa_avlp, "Empresa_avlp"))
           End Get
           Set(ByVal Value As System.Int16)
               Me.SetShort(Me.GetField(fields.Empresa_avlp, "Empresa_avlp"), Value)
           End Set
       End Property

       
       Public Overridable Property NumCvlp_avlp As System.Int32
           Get
               Return Me.GetInteger(Me.GetField(fields.NumCvlp_avlp, "NumCvlp_avlp"))
           End Get
           Set(ByVal Value As System.Int32)
               Me.SetInteger(Me.GetField(fields.NumCvlp_avlp, "NumCvlp_avlp"), Value)
           End Set
       End Property

       
       Public Overridable Property Num_avlp As System.Int32
           Get
               Return Me.GetInteger(Me.GetField(fields.Num_avlp, "Num_avlp"))
           End Get
           Set(ByVal Value As System.Int32)
               Me.SetInteger(Me.GetField(fields.Num_avlp, "Num_avlp"), Value)
           End Set
       End Property

       
       Public Overridable Property UsrAprov_avlp As System.String
           Get
               Return Me.GetString(Me.GetField(fields.UsrAprov_avlp, "UsrAprov_avlp"))
           End Get
           Set(ByVal Value As System.String)
               Me.SetString(Me.GetField(fields.UsrAprov_avlp, "UsrAprov_avlp"), Value)
           End Set
       End Property

       
       ''' <summary>
       ''' DataAprov_avlp goes through GetDateTime and SetDateTime. ValidaDadosNotNull rejects Info
       ''' objects whose DataAprov_avlp equals the value CDate produces from its midnight literal.
       ''' </summary>
       Public Overridable Property DataAprov_avlp As System.DateTime
           Get
               Return Me.GetDateTime(Me.GetField(fields.DataAprov_avlp, "DataAprov_avlp"))
           End Get
           Set(ByVal Value As System.DateTime)
               Me.SetDateTime(Me.GetField(fields.DataAprov_avlp, "DataAprov_avlp"), Value)
           End Set
       End Property

       
       ''' <summary>
       ''' The three Valor properties use GetDouble and SetDouble, matching the adDouble parameters.
       ''' Only ValorLimite_avlp and ValorRealizado_avlp get explicit null handling in AddNew and
       ''' GetInfoData.
       ''' </summary>
       Public Overridable Property ValorPlanejado_avlp As System.Double
           Get
               Return Me.GetDouble(Me.GetField(fields.ValorPlanejado_avlp, "ValorPlanejado_avlp"))
           End Get
           Set(ByVal Value As System.Double)
               Me.SetDouble(Me.GetField(fields.ValorPlanejado_avlp, "ValorPlanejado_avlp"), Value)
           End Set
       End Property

       
       Public Overridable Property ValorLimite_avlp As System.Double
           Get
               Return Me.GetDouble(Me.GetField(fields.ValorLimite_avlp, "ValorLimite_avlp"))
           End Get
           Set(ByVal Value As System.Double)
               Me.SetDouble(Me.GetField(fields.ValorLimite_avlp, "ValorLimite_avlp"), Value)
           End Set
       End Property

       
       Public Overridable Property ValorRealizado_avlp As System.Double
           Get
               Return Me.GetDouble(Me.GetField(fields.ValorRealizado_avlp, "ValorRealizado_avlp"))
           End Get
           Set(ByVal Value As System.Double)
               Me.SetDouble(Me.GetField(fields.ValorRealizado_avlp, "ValorRealizado_avlp"), Value)
           End Set
       End Property

       
       ''' <summary>
       ''' TipoControle_avlp is a Byte, so values outside 0 to 255 cannot be assigned through this
       ''' property.
       ''' </summary>
       Public Overridable Property TipoControle_avlp As System.Byte
           Get
               Return Me.GetByte(Me.GetField(fields.TipoControle_avlp, "TipoControle_avlp"))
           End Get
           Set(ByVal Value As System.Byte)
               Me.SetByte(Me.GetField(fields.TipoControle_avlp, "TipoControle_avlp"), Value)
           End Set
       End Property


#End Region

#Region "String Properties"

       ''' <summary>
       ''' The string properties map a database null to String.Empty when read, and map an empty
       ''' string back to a null when written. Any other text is converted and passed to the typed
       ''' property.
       ''' </summary>
       Public Overridable Property s_Obra_avlp As System.String
           Get
               If Me.IsColumnNull(ColumnNames.Obra_avlp) Then
                   Return String.Empty
               Else
                   Return Me.GetStringAsString(Me.GetField(Me.fields.Obra_avlp, "Obra_avlp"))
               End If
           End Get
           Set(ByVal Value As System.String)
               ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
               ' here also stores a null.
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Obra_avlp)
               Else
                   ' SetStringAsString converts the text, and the result goes through the typed
                   ' Obra_avlp setter and from there through GetField and SetString.
                   Me.Obra_avlp = SetStringAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Empresa_avlp As System.String
           Get
               If Me.IsColumnNull(ColumnNames.Empresa_avlp) Then
                   Return String.Empty
               Else
                   ' Non-null values are formatted by GetShortAsString. The empty string is
                   ' reserved for null, so a stored 0 reads back as its formatted text and not as
                   ' empty.
                   Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_avlp, "Empresa_avlp"))
               End If
           End Get
           Set(ByVal Value As System.String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Empresa_avlp)
               Else
                   ' The text is turned into an Int16 by SetShortAsString before the typed setter
                   ' runs. Text that does not convert is left to that helper to handle.
                   Me.Empresa_avlp = SetShortAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_NumCvlp_avlp As System.String
           Get
               If Me.IsColumnNull(ColumnNames.NumCvlp_avlp) Then
                   Return String.Empty
               Else
                   Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCvlp_avlp, "NumCvlp_avlp"))
               End If
           End Get
           Set(ByVal Value As System.String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.NumCvlp_avlp)
               Else
                   Me.NumCvlp_avlp = SetIntegerAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Num_avlp As System.String
           Get
               If Me.IsColumnNull(ColumnNames.Num_avlp) Then
                   Return String.Empty
               Else
                   Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_avlp, "Num_avlp"))
               End If
           End Get
           Set(ByVal Value As System.String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Num_avlp)
               Else
                   Me.Num_avlp = SetIntegerAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_UsrAprov_avlp As System.String
           Get
               If Me.IsColumnNull(ColumnNames.UsrAprov_avlp) Then
                   Return String.Empty
               Else
                   Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAprov_avlp, "UsrAprov_avlp"))
               End If
           End Get
           Set(ByVal Value As System.String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.UsrAprov_avlp)
               Else
                   Me.UsrAprov_avlp = SetStringAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_DataAprov_avlp As System.String
           Get
               If Me.IsColumnNull(ColumnNames.DataAprov_avlp) Then
                   Return String.Empty
               Else
                   Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAprov_avlp, "DataAprov_avlp"))
               End If
           End Get
           Set(ByVal Value As System.String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.DataAprov_avlp)
               Else
                   ' SetDateTimeAsString turns the text into the DateTime handed to the typed
                   ' setter. An empty string never reaches it because of the null branch above.
                   Me.DataAprov_avlp = SetDateTimeAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_ValorPlanejado_avlp As System.String
           Get
               If Me.IsColumnNull(ColumnNames.ValorPlanejado_avlp) Then
                   Return String.Empty
               Else
                   Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorPlanejado_avlp, "ValorPlanejado_avlp"))
               End If
           End Get
           Set(ByVal Value As System.String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.ValorPlanejado_avlp)
               Else
                   ' The double conversion is done by SetDoubleAsString. Any empty text becomes a
                   ' null rather than zero.
                   Me.ValorPlanejado_avlp = SetDoubleAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_ValorLimite_avlp As System.String
           Get
               If Me.IsColumnNull(ColumnNames.ValorLimite_avlp) Then
                   Return String.Empty
               Else
                   Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorLimite_avlp, "ValorLimite_avlp"))
               End If
           End Get
           Set(ByVal Value As System.String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.ValorLimite_avlp)
               Else
                   Me.ValorLimite_avlp = SetDoubleAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_ValorRealizado_avlp As System.String
           Get
               If Me.IsColumnNull(ColumnNames.ValorRealizado_avlp) Then
                   Return String.Empty
               Else
                   Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorRealizado_avlp, "ValorRealizado_avlp"))
               End If
           End Get
           Set(ByVal Value As System.String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.ValorRealizado_avlp)
               Else
                   Me.ValorRealizado_avlp = SetDoubleAsString(Value)
               End If
           End Set
       End Property

       Public Overridable Property s_TipoControle_avlp As System.String
           Get
               If Me.IsColumnNull(ColumnNames.TipoControle_avlp) Then
                   Return String.Empty
               Else
                   Return Me.GetByteAsString(Me.GetField(Me.fields.TipoControle_avlp, "TipoControle_avlp"))
               End If
           End Get
           Set(ByVal Value As System.String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.TipoControle_avlp)
               Else
                   Me.TipoControle_avlp = SetByteAsString(Value)
               End If
           End Set
       End Property

#End Region

#Region "Where Clause"

       ''' <summary>
       ''' Returns the same WhereClause on every read, so conditions cached through it persist
       ''' across reads until WhereClauseReset.
       ''' </summary>
       Public ReadOnly Property Where() As WhereClause
           Get
               If _whereClause Is Nothing Then
                   _whereClause = New WhereClause(Me)
               End If

               Return _whereClause
           End Get
       End Property

#End Region

#Region "Aggregate Clause"

       ''' <summary>
       ''' Returns the same AggregateClause on every read, following the same lazy creation as
       ''' Where.
       ''' </summary>
       Public ReadOnly Property Aggregate() As AggregateClause
           Get
               If _aggregateClause Is Nothing Then
                   _aggregateClause = New AggregateClause(Me)
               End If

               Return _aggregateClause
           End Get
       End Property

#End Region


       ''' <summary>
       ''' Moves the cursor to a zero-based row. Index 3 rewinds and then moves three times, which
       ''' lands on the fourth row. An Index at or above RowCount moves to the last row, and 0 or
       ''' a negative value stays on the first row.
       ''' </summary>
       Public Sub Item(ByVal Index As Integer)
           ' Walking RowCount - 1 steps from the first row leaves the cursor on the last row.
           If Index >= MyBase.RowCount then
               ' With RowCount 0 the loop bound is -2, so no MoveNext runs and the cursor stays
               ' where Rewind left it.
               MyBase.Rewind()
               For i As Integer = 0 To MyBase.RowCount - 2
                   MyBase.MoveNext()
               Next
           ElseIf Index <= 0 then
           MyBase.Rewind()
           Else
               MyBase.Rewind()
               ' The loop runs Index times. For Index 1 it makes a single MoveNext and reaches the
               ' second row.
               For i As Integer = 0 To Index - 1
                   MyBase.MoveNext()
               Next
           End If

       End Sub

#Region "JoinClause Class"


       ''' <summary>
       ''' Wraps one JoinParameter from the Joins list. The column properties add equality join
       ''' conditions for this table's columns, and AddJoinCondition links a column of another
       ''' joined alias.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(false)> _
	Public class JoinClause
					
		#Region "TearOff's class"
		
   
		''' <summary>
		''' Reads here look up the JoinParameter's JoinConditions dictionary by column name before
		''' creating anything, so a column never gets two conditions through this path.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffJoinParameter

			''' <summary>
			''' The constructor takes the JoinParameter itself, not the JoinClause, so conditions
			''' land directly in the parameter's dictionary.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Obra_avlp() As JoinCondition
				Get
					Dim where As JoinCondition
					' An existing condition for this column is returned unchanged, so earlier
					' settings on it are kept.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_avlp) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.Obra_avlp)
					Else
						' A new condition gets the column's parameter, the Equal operand and the
						' table name as its last argument. This differs from AddJoinCondition,
						' which passes Nothing there.
						where = New JoinCondition(ColumnNames.Obra_avlp, _AprovacaoValorLimitePlanejado.Parameters.Obra_avlp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoValorLimitePlanejado")
						' Adding the condition to the JoinParameter is what makes the next
						' ContainsKey check find it.
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_avlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_avlp) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.Empresa_avlp)
					Else
						where = New JoinCondition(ColumnNames.Empresa_avlp, _AprovacaoValorLimitePlanejado.Parameters.Empresa_avlp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoValorLimitePlanejado")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumCvlp_avlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCvlp_avlp) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.NumCvlp_avlp)
					Else
						where = New JoinCondition(ColumnNames.NumCvlp_avlp, _AprovacaoValorLimitePlanejado.Parameters.NumCvlp_avlp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoValorLimitePlanejado")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Num_avlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_avlp) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.Num_avlp)
					Else
						where = New JoinCondition(ColumnNames.Num_avlp, _AprovacaoValorLimitePlanejado.Parameters.Num_avlp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoValorLimitePlanejado")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_avlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_avlp) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.UsrAprov_avlp)
					Else
						where = New JoinCondition(ColumnNames.UsrAprov_avlp, _AprovacaoValorLimitePlanejado.Parameters.UsrAprov_avlp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoValorLimitePlanejado")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_avlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_avlp) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.DataAprov_avlp)
					Else
						where = New JoinCondition(ColumnNames.DataAprov_avlp, _AprovacaoValorLimitePlanejado.Parameters.DataAprov_avlp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoValorLimitePlanejado")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPlanejado_avlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorPlanejado_avlp) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.ValorPlanejado_avlp)
					Else
						where = New JoinCondition(ColumnNames.ValorPlanejado_avlp, _AprovacaoValorLimitePlanejado.Parameters.ValorPlanejado_avlp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoValorLimitePlanejado")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLimite_avlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorLimite_avlp) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.ValorLimite_avlp)
					Else
						where = New JoinCondition(ColumnNames.ValorLimite_avlp, _AprovacaoValorLimitePlanejado.Parameters.ValorLimite_avlp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoValorLimitePlanejado")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValorRealizado_avlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorRealizado_avlp) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.ValorRealizado_avlp)
					Else
						where = New JoinCondition(ColumnNames.ValorRealizado_avlp, _AprovacaoValorLimitePlanejado.Parameters.ValorRealizado_avlp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoValorLimitePlanejado")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoControle_avlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoControle_avlp) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.TipoControle_avlp)
					Else
						where = New JoinCondition(ColumnNames.TipoControle_avlp, _AprovacaoValorLimitePlanejado.Parameters.TipoControle_avlp, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoValorLimitePlanejado")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary every property in this tear-off
			''' reads and updates.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Caches the condition on this JoinClause. The dictionary lookup in TearOff already
		''' prevents duplicates, so this cache only saves repeated lookups on the same wrapper.
		''' </summary>
		Public ReadOnly Property Obra_avlp() As JoinCondition 
			Get
				If Me._Obra_avlp_J Is Nothing Then
					_Obra_avlp_J = TearOff.Obra_avlp
				End If
				Return Me._Obra_avlp_J
			End Get
		End Property

		Public ReadOnly Property Empresa_avlp() As JoinCondition 
			Get
				If Me._Empresa_avlp_J Is Nothing Then
					_Empresa_avlp_J = TearOff.Empresa_avlp
				End If
				Return Me._Empresa_avlp_J
			End Get
		End Property

		Public ReadOnly Property NumCvlp_avlp() As JoinCondition 
			Get
				If Me._NumCvlp_avlp_J Is Nothing Then
					_NumCvlp_avlp_J = TearOff.NumCvlp_avlp
				End If
				Return Me._NumCvlp_avlp_J
			End Get
		End Property

		Public ReadOnly Property Num_avlp() As JoinCondition 
			Get
				If Me._Num_avlp_J Is Nothing Then
					_Num_avlp_J = TearOff.Num_avlp
				End If
				Return Me._Num_avlp_J
			End Get
		End Property

		Public ReadOnly Property UsrAprov_avlp() As JoinCondition 
			Get
				If Me._UsrAprov_avlp_J Is Nothing Then
					_UsrAprov_avlp_J = TearOff.UsrAprov_avlp
				End If
				Return Me._UsrAprov_avlp_J
			End Get
		End Property

		Public ReadOnly Property DataAprov_avlp() As JoinCondition 
			Get
				If Me._DataAprov_avlp_J Is Nothing Then
					_DataAprov_avlp_J = TearOff.DataAprov_avlp
				End If
				Return Me._DataAprov_avlp_J
			End Get
		End Property

		Public ReadOnly Property ValorPlanejado_avlp() As JoinCondition 
			Get
				If Me._ValorPlanejado_avlp_J Is Nothing Then
					_ValorPlanejado_avlp_J = TearOff.ValorPlanejado_avlp
				End If
				Return Me._ValorPlanejado_avlp_J
			End Get
		End Property

		Public ReadOnly Property ValorLimite_avlp() As JoinCondition 
			Get
				If Me._ValorLimite_avlp_J Is Nothing Then
					_ValorLimite_avlp_J = TearOff.ValorLimite_avlp
				End If
				Return Me._ValorLimite_avlp_J
			End Get
		End Property

		Public ReadOnly Property ValorRealizado_avlp() As JoinCondition 
			Get
				If Me._ValorRealizado_avlp_J Is Nothing Then
					_ValorRealizado_avlp_J = TearOff.ValorRealizado_avlp
				End If
				Return Me._ValorRealizado_avlp_J
			End Get
		End Property

		Public ReadOnly Property TipoControle_avlp() As JoinCondition 
			Get
				If Me._TipoControle_avlp_J Is Nothing Then
					_TipoControle_avlp_J = TearOff.TipoControle_avlp
				End If
				Return Me._TipoControle_avlp_J
			End Get
		End Property


		''' <summary>
		''' Forwards to the JoinParameter, which records a column of the joined table to include in
		''' the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		''' <summary>
		''' Forwards to the JoinParameter to remove the result columns added through
		''' AddResultColumn.
		''' </summary>
		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Clears the shared dictionary and the cached fields together. If only the dictionary were
		''' cleared, cached properties would keep returning conditions the JoinParameter no longer
		''' holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Obra_avlp_J = Nothing
			_Empresa_avlp_J = Nothing
			_NumCvlp_avlp_J = Nothing
			_Num_avlp_J = Nothing
			_UsrAprov_avlp_J = Nothing
			_DataAprov_avlp_J = Nothing
			_ValorPlanejado_avlp_J = Nothing
			_ValorLimite_avlp_J = Nothing
			_ValorRealizado_avlp_J = Nothing
			_TipoControle_avlp_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim joinCond As JoinCondition
			Dim ColumnName As String

			If FromJoinClause Is Nothing Then
				' DirectCast to the _Parameter interface is what exposes Name. A parameter object
				' that does not implement that interface throws here.
				ColumnName = DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "")
			Else
				' This reads FromJoinClause's private _joinparameter, which VB allows because both
				' are the same class. The alias and column are each wrapped in brackets.
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & _
				DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") & "]"
			End If

			' The key is the possibly qualified name, so the same column linked from two different
			' aliases yields two separate conditions.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				joinCond = _joinparameter.JoinConditions(ColumnName)
			Else
				' The Operand argument is used only when a new condition is created. A reused
				' condition keeps whatever operand it already had.
				joinCond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joinCond)
			End If

			Return joinCond

		End Function

		''' <summary>
		''' JoinsProxy.Item creates these wrappers around a JoinParameter taken from the Joins list.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
	
		Private _joinparameter as JoinParameter

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' The tear-off is built on the same JoinParameter as this clause, so both share one
		''' conditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
	
		''' <summary>
		''' Per-wrapper caches. JoinsProxy.Item returns a new JoinClause on each call, so these do
		''' not carry over between lookups of the same alias, though the underlying dictionary does.
		''' </summary>
		Private _Obra_avlp_J As JoinCondition = Nothing
		Private _Empresa_avlp_J As JoinCondition = Nothing
		Private _NumCvlp_avlp_J As JoinCondition = Nothing
		Private _Num_avlp_J As JoinCondition = Nothing
		Private _UsrAprov_avlp_J As JoinCondition = Nothing
		Private _DataAprov_avlp_J As JoinCondition = Nothing
		Private _ValorPlanejado_avlp_J As JoinCondition = Nothing
		Private _ValorLimite_avlp_J As JoinCondition = Nothing
		Private _ValorRealizado_avlp_J As JoinCondition = Nothing
		Private _TipoControle_avlp_J As JoinCondition = Nothing
        
	End Class

	''' <summary>
	''' Essa classe é retornada se vc chamar o [NomeDaClasse].Query.AddJoin
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause wrapping the stored JoinParameter for the alias, or Nothing
		''' when the alias is not in the list, so callers must check for Nothing.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get					
				If MyBase.Contains(JoinedAlias) then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				return Nothing
			End Get
		End Property
	End Class

	''' <summary>
	''' Created on first read of Joins and kept afterwards.
	''' </summary>
	Private _joins as JoinsProxy = nothing
	''' <summary>
	''' Property usada para montar o Join
	''' exemplo: [NomeDaClasse].Joins.AddJoin("join condition").AddResultColumn("")
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is handed to the Query only once, at creation. Joins added to it later are
			' seen by the Query through that same object.
			If _joins is nothing then
				_joins = new JoinsProxy()

				' Seta o Join
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#End Region

   
       'Valida no tier intermediario
       Private Sub ValidaDados(ByVal objAprovacaoValorLimitePlanejadoInfo As AprovacaoValorLimitePlanejadoInfo)
           ' Delegates to ValidaDadosNotNull. The Catch rethrows with Throw, which keeps the
           ' original exception and stack trace.
           Try
               ValidaDadosNotNull(objAprovacaoValorLimitePlanejadoInfo)

           Catch ex As Exception
               Throw
           End Try

       End Sub

       'Valida no tier intermediario
       Private Sub ValidaDELETE(ByVal Empresa_avlp As System.Int16, ByVal NumCvlp_avlp As System.Int32, ByVal Num_avlp As System.Int32, ByVal Obra_avlp As System.String)


       End Sub

       ''' <summary>
       ''' Collects the names of all missing required fields before throwing, so one exception
       ''' reports every problem rather than only the first.
       ''' </summary>
       Private Sub ValidaDadosNotNull(ByVal objAprovacaoValorLimitePlanejadoInfo As AprovacaoValorLimitePlanejadoInfo)
           Dim Erro As String = ""
           Try

               ' Only the two string fields can be Nothing. The numeric keys are value types and
               ' are not checked here.
               If objAprovacaoValorLimitePlanejadoInfo.Obra_avlp Is Nothing Then
                   Erro = Erro & "Obra_avlp,"
               End If
               If objAprovacaoValorLimitePlanejadoInfo.UsrAprov_avlp Is Nothing Then
                   Erro = Erro & "UsrAprov_avlp,"

               End If
               ' A date equal to the value CDate produces from this midnight literal counts as not
               ' filled in.
               If objAprovacaoValorLimitePlanejadoInfo.DataAprov_avlp = CDate("#12:00:00 AM#") Then
                   Erro = Erro & "DataAprov_avlp,"

               End If
               If Erro <> "" Then
                   ' The message argument is empty and the second argument lists the offending
                   ' fields with a trailing comma. For example, with both strings missing it is
                   ' "Obra_avlp,UsrAprov_avlp,".
                   Throw New ExceptionValoresInvalidos("", Erro)
               End If
           Catch ex As Exception
               Throw

           End Try


       End Sub

       ''' <summary>
       ''' Validates first, so an invalid Info throws before any row is added or changed. It then
       ''' either adds a row or positions on the existing row with the same key, and copies every
       ''' field onto whichever row is current.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objAprovacaoValorLimitePlanejadoInfo As AprovacaoValorLimitePlanejadoInfo)
           Dim objInfo As Info
           Try

               ValidaDados(objAprovacaoValorLimitePlanejadoInfo)
               ' With no rows loaded there is nothing to search, so a new row is added straight
               ' away.
               If Me.RowCount = 0 Then
                   MyBase.AddNew()
               Else
                   ' FindByPrimaryKey takes the base Info type, hence the assignment to objInfo.
                   objInfo = objAprovacaoValorLimitePlanejadoInfo
                   FindByPrimaryKey(objInfo)
                   ' EOF after the search means no loaded row has this key, so a new row is added.
                   ' Otherwise the found row stays current and the assignments below overwrite it.
                   If DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               End If

               ' These assignments must follow the positioning above, because the property setters
               ' write to the current row.
               Me.Obra_avlp = objAprovacaoValorLimitePlanejadoInfo.Obra_avlp
               Me.Empresa_avlp = objAprovacaoValorLimitePlanejadoInfo.Empresa_avlp
               Me.NumCvlp_avlp = objAprovacaoValorLimitePlanejadoInfo.NumCvlp_avlp
               Me.Num_avlp = objAprovacaoValorLimitePlanejadoInfo.Num_avlp
               Me.UsrAprov_avlp = objAprovacaoValorLimitePlanejadoInfo.UsrAprov_avlp
               Me.DataAprov_avlp = objAprovacaoValorLimitePlanejadoInfo.DataAprov_avlp
               Me.ValorPlanejado_avlp = objAprovacaoValorLimitePlanejadoInfo.ValorPlanejado_avlp
               ' ValorLimite_avlp and ValorRealizado_avlp carry their null state across. A null on
               ' the Info becomes a null column instead of the Info's default number.
               If objAprovacaoValorLimitePlanejadoInfo.IsColumnNull(objAprovacaoValorLimitePlanejadoInfo.ColumnNames().ValorLimite_avlp) Then
                   Me.SetColumnNull(objAprovacaoValorLimitePlanejadoInfo.ColumnNames().ValorLimite_avlp)
               Else
                   Me.ValorLimite_avlp = objAprovacaoValorLimitePlanejadoInfo.ValorLimite_avlp
               End If
               If objAprovacaoValorLimitePlanejadoInfo.IsColumnNull(objAprovacaoValorLimitePlanejadoInfo.ColumnNames().ValorRealizado_avlp) Then
                   Me.SetColumnNull(objAprovacaoValorLimitePlanejadoInfo.ColumnNames().ValorRealizado_avlp)
               Else
                   Me.ValorRealizado_avlp = objAprovacaoValorLimitePlanejadoInfo.ValorRealizado_avlp
               End If
               Me.TipoControle_avlp = objAprovacaoValorLimitePlanejadoInfo.TipoControle_avlp

           Catch ex As Exception
               Throw
           End Try

       End Sub

       ''' <summary>
       ''' Validates and then passes the Info, cast to the base Info type, to the base Insert.
       ''' Nothing is inserted when validation throws.
       ''' </summary>
       Public Sub Insert(ByVal objAprovacaoValorLimitePlanejadoInfo As AprovacaoValorLimitePlanejadoInfo)

           Try
               ValidaDados(objAprovacaoValorLimitePlanejadoInfo)
               MyBase.Insert(CType(objAprovacaoValorLimitePlanejadoInfo, Info))


           Catch ex As Exception
               Throw
           End Try

       End Sub

       ''' <summary>
       ''' Same order as Insert: validation runs first, and the base Alter runs only when it passes.
       ''' </summary>
       Public Sub Alter(ByVal objAprovacaoValorLimitePlanejadoInfo As AprovacaoValorLimitePlanejadoInfo)

           Try
               ValidaDados(objAprovacaoValorLimitePlanejadoInfo)
               MyBase.Alter(CType(objAprovacaoValorLimitePlanejadoInfo, Info))


           Catch ex As Exception
               Throw
           End Try

       End Sub

       ''' <summary>
       ''' Builds an Info holding only the four key fields and calls Delete(Info). The other fields
       ''' stay at their defaults, which the delete path does not read.
       ''' </summary>
       Public Sub Delete(ByVal Empresa_avlp As System.Int16, ByVal NumCvlp_avlp As System.Int32, ByVal Num_avlp As System.Int32, ByVal Obra_avlp As System.String)

           Try

               ValidaDELETE(Empresa_avlp, NumCvlp_avlp, Num_avlp, Obra_avlp)
               Dim objInfo As New AprovacaoValorLimitePlanejadoInfo
               objInfo.Obra_avlp = Obra_avlp
               objInfo.Empresa_avlp = Empresa_avlp
               objInfo.NumCvlp_avlp = NumCvlp_avlp
               objInfo.Num_avlp = Num_avlp

               Me.Delete(objInfo)
           Catch ex As Exception
               Throw
           End Try

       End Sub

       ''' <summary>
       ''' Calls the base Delete with the Info. If rows are loaded, it then removes the matching row
       ''' from the local view too, keeping the user's position and filter.
       ''' </summary>
       Public Sub Delete(ByVal objAprovacaoValorLimitePlanejadoInfo As AprovacaoValorLimitePlanejadoInfo)
           ' This local instance is created and never used later in the method.
           Dim objAprovacaoValorLimitePlanejado As New AprovacaoValorLimitePlanejado
           Try
               ValidaDELETE(objAprovacaoValorLimitePlanejadoInfo.Empresa_avlp, objAprovacaoValorLimitePlanejadoInfo.NumCvlp_avlp, objAprovacaoValorLimitePlanejadoInfo.Num_avlp, _
                                  objAprovacaoValorLimitePlanejadoInfo.Obra_avlp)
               MyBase.Delete(CType(objAprovacaoValorLimitePlanejadoInfo, Info))
               ' With no rows loaded there is no local copy to remove, so the view is left
               ' untouched.
               If Me.RowCount <> 0 then
                   ' The current position and filter are saved before FindByPrimaryKey moves the
                   ' cursor, and restored after, so callers keep their place.
                   Me.ArmazenarPosicaoEFiltro()
                   Dim objInfo As New AprovacaoValorLimitePlanejadoInfo
                   objInfo.Obra_avlp = objAprovacaoValorLimitePlanejadoInfo.Obra_avlp
                   objInfo.Empresa_avlp = objAprovacaoValorLimitePlanejadoInfo.Empresa_avlp
                   objInfo.NumCvlp_avlp = objAprovacaoValorLimitePlanejadoInfo.NumCvlp_avlp
                   objInfo.Num_avlp = objAprovacaoValorLimitePlanejadoInfo.Num_avlp
                   ' The search uses a fresh Info carrying only the four key fields copied from
                   ' the argument.
                   MyBase.FindByPrimaryKey(objInfo)
                   If Not DefaultView.EOF Then
                       ' Deleting the current row in DefaultView and then accepting changes for
                       ' that row alone keeps the removal from being queued as a later database
                       ' change.
                       DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                       Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                   End If
                   Me.RestaurarPosicaoFiltro()

               End If
           Catch ex As Exception
               Throw
           End Try

       End Sub

#Region "GetInfoData"

       ''' <summary>
       ''' Returns a new Info every time. When the cursor is on a row, the fields are copied from
       ''' it.
       ''' </summary>
       Public Function GetInfoData() As AprovacaoValorLimitePlanejadoInfo
           Dim objAprovacaoValorLimitePlanejadoInfo As New AprovacaoValorLimitePlanejadoInfo

           ' This is false when EOF or BOF is set, which means there is no current row. In that
           ' case a new info object with default values is returned.
           If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
               objAprovacaoValorLimitePlanejadoInfo.Obra_avlp = Me.Obra_avlp
               objAprovacaoValorLimitePlanejadoInfo.Empresa_avlp = Me.Empresa_avlp
               objAprovacaoValorLimitePlanejadoInfo.NumCvlp_avlp = Me.NumCvlp_avlp
               objAprovacaoValorLimitePlanejadoInfo.Num_avlp = Me.Num_avlp
               objAprovacaoValorLimitePlanejadoInfo.UsrAprov_avlp = Me.UsrAprov_avlp
               objAprovacaoValorLimitePlanejadoInfo.DataAprov_avlp = Me.DataAprov_avlp
               objAprovacaoValorLimitePlanejadoInfo.ValorPlanejado_avlp = Me.ValorPlanejado_avlp
               ' A null ValorLimite_avlp or ValorRealizado_avlp is not copied, so the Info keeps
               ' its own default for that field. The other columns are copied without a null
               ' check.
               If Not Me.IsColumnNull("ValorLimite_avlp") Then
                   objAprovacaoValorLimitePlanejadoInfo.ValorLimite_avlp = Me.ValorLimite_avlp
               End If
               If Not Me.IsColumnNull("ValorRealizado_avlp") Then
                   objAprovacaoValorLimitePlanejadoInfo.ValorRealizado_avlp = Me.ValorRealizado_avlp
               End If
               objAprovacaoValorLimitePlanejadoInfo.TipoControle_avlp = Me.TipoControle_avlp


           End If

           Return objAprovacaoValorLimitePlanejadoInfo

       End Function

#End Region


       ''' <summary>
       ''' Holds one ADO Field slot per column. The data properties pass these slots to GetField
       ''' together with the column name.
       ''' </summary>
       Private Class MyFields

    Private _Obra_avlp As UAUADODB.Field
       Public Property Obra_avlp() As UAUADODB.Field
           Get
               Return _Obra_avlp
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _Obra_avlp = Value
           End Set
       End Property
    Private _Empresa_avlp As UAUADODB.Field
       Public Property Empresa_avlp() As UAUADODB.Field
           Get
               Return _Empresa_avlp
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _Empresa_avlp = Value
           End Set
       End Property
    Private _NumCvlp_avlp As UAUADODB.Field
       Public Property NumCvlp_avlp() As UAUADODB.Field
           Get
               Return _NumCvlp_avlp
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _NumCvlp_avlp = Value
           End Set
       End Property
    Private _Num_avlp As UAUADODB.Field
       Public Property Num_avlp() As UAUADODB.Field
           Get
               Return _Num_avlp
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _Num_avlp = Value
           End Set
       End Property
    Private _UsrAprov_avlp As UAUADODB.Field
       Public Property UsrAprov_avlp() As UAUADODB.Field
           Get
               Return _UsrAprov_avlp
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _UsrAprov_avlp = Value
           End Set
       End Property
    Private _DataAprov_avlp As UAUADODB.Field
       Public Property DataAprov_avlp() As UAUADODB.Field
           Get
               Return _DataAprov_avlp
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _DataAprov_avlp = Value
           End Set
       End Property
    Private _ValorPlanejado_avlp As UAUADODB.Field
       Public Property ValorPlanejado_avlp() As UAUADODB.Field
           Get
               Return _ValorPlanejado_avlp
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _ValorPlanejado_avlp = Value
           End Set
       End Property
    Private _ValorLimite_avlp As UAUADODB.Field
       Public Property ValorLimite_avlp() As UAUADODB.Field
           Get
               Return _ValorLimite_avlp
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _ValorLimite_avlp = Value
           End Set
       End Property
    Private _ValorRealizado_avlp As UAUADODB.Field
       Public Property ValorRealizado_avlp() As UAUADODB.Field
           Get
               Return _ValorRealizado_avlp
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _ValorRealizado_avlp = Value
           End Set
       End Property
    Private _TipoControle_avlp As UAUADODB.Field
       Public Property TipoControle_avlp() As UAUADODB.Field
           Get
               Return _TipoControle_avlp
           End Get
           Set(ByVal Value As UAUADODB.Field)
               _TipoControle_avlp = Value
           End Set
       End Property

       End Class
	End Class
