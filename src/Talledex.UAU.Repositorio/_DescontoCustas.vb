' Maps rows of the DescontoCustas table onto a SqlClientEntity, so callers can read and write
' typed columns, build filtered, aggregated and joined queries, and run insert, update and delete
' commands. The Where, Aggregate and Joins properties each create one builder bound to this entity
' on first read. Their column properties put WhereParameter, AggregateParameter or JoinCondition
' objects into the entity's Query, where a later load picks them up. Column values pass through
' GetField with a slot from the private MyFields store, and the s_ properties add a text view in
' which a null column reads as String.Empty. CreateParameters fixes one parameter order: the
' insert binds to it by position and the update text is built from it, while delete and
' LoadByPrimaryKey bind only the seven key columns.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Base entity for the DescontoCustas table. It provides typed column access, where, aggregate and
''' join builders, and insert, update and delete commands over a seven-column composite key.
''' </summary>
Public MustInherit Class _DescontoCustas
	Inherits SqlClientEntity

	''' <summary>
	''' Every builder, loader and command below reads the table name from QuerySource on the entity,
	''' so this assignment is the single place where the table is chosen. A subclass that changes
	''' QuerySource after construction changes the target of all later SQL built by this class.
	''' </summary>
	Public Sub New()
		' QuerySource is the table name used in every SQL text built here. LoadAll uses it
		' unbracketed; the other statements wrap it in [ ].
		Me.QuerySource = "DescontoCustas"
	End Sub

#Region "Where Clause"
''' <summary>
''' Builds equality filters on the entity's query. Each column property returns one cached
''' WhereParameter, so repeated use of Where.X configures the same condition. TearOff.X registers a
''' new condition on every read, which allows two conditions on one column.
''' </summary>
<ComVisible(False)> _
Public Class WhereClause

#Region "TearOff's"
''' <summary>
''' Every property here creates a condition and registers it with the query as a side effect of
''' being read.
''' </summary>
<ComVisible(False)> _
	Public Class TearOffWhereParameter

		''' <summary>
		''' The tear-off keeps only the clause reference. It reaches the query through the clause's
		''' private _entity field, which a nested class may read because it is declared inside
		''' WhereClause.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property Empresa_Dct() As WhereParameter
			Get
				' The column name and the parameter from the Parameters factory are paired here.
				' The condition's SQL type and size therefore follow the factory, which for
				' Empresa_Dct is SmallInt with no length.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Dct, Parameters.Empresa_Dct, WhereParameter.Operand.Equal)
				' Reading this property adds another parameter to the query each time; it is never
				' reused.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' The caller receives the same object that was handed to the query, so any value
				' or setting it applies to the returned parameter belongs to the registered
				' condition.
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Dct() As WhereParameter
			Get
				' Obra_Dct is a VarChar of length 5 in Parameters, and that size comes with the
				' condition built here.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Dct, Parameters.Obra_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_Dct() As WhereParameter
			Get
				' NumVend_Dct is an Int parameter. It is one of the seven key columns listed by
				' GetPrimaryKeyFields.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_Dct, Parameters.NumVend_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_Dct() As WhereParameter
			Get
				' Tipo_Dct uses a VarChar of length 3. It is a key column, so equality on it is
				' part of identifying a single row.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Dct, Parameters.Tipo_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_Dct() As WhereParameter
			Get
				' NumParc_Dct and NumParcGer_Dct, just below, are separate Int key columns. A
				' filter on one does not constrain the other.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_Dct, Parameters.NumParc_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Dct() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_Dct, Parameters.NumParcGer_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_Dct() As WhereParameter
			Get
				' Num_Dct is a SmallInt, like Empresa_Dct, so its filter value must fit a Short,
				' from -32768 to 32767.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Dct, Parameters.Num_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCustas_Dct() As WhereParameter
			Get
				' ValCustas_Dct holds a Double. An equality condition on a floating-point column
				' matches only rows whose stored value equals the filter value exactly.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCustas_Dct, Parameters.ValCustas_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Dct() As WhereParameter
			Get
				' UsrCad_Dct is a VarChar of length 8 in Parameters.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Dct, Parameters.UsrCad_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Dct() As WhereParameter
			Get
				' DataCad_Dct is a DateTime. Equality compares both date and time, so a filter
				' value with a time part does not match rows stored at another time on the same
				' day.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Dct, Parameters.DataCad_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCtp_Dct() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCtp_Dct, Parameters.NumCtp_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_Dct() As WhereParameter
			Get
				' CobrarTxAdm_Dct, RepassarLocador_Dct and CobrarCPMF_Dct are TinyInt columns.
				' Their filter values lie in the Byte range 0 to 255.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarTxAdm_Dct, Parameters.CobrarTxAdm_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_Dct() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.RepassarLocador_Dct, Parameters.RepassarLocador_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_Dct() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarCPMF_Dct, Parameters.CobrarCPMF_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_Dct() As WhereParameter
			Get
				' Obs_Dct is a VarChar of length 255. It is the longest text column of the table.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_Dct, Parameters.Obs_Dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapRepasse_dct() As WhereParameter
			Get
				' CapRepasse_dct keeps its lowercase suffix here as in ColumnNames and Parameters,
				' so the same spelling reaches the query.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CapRepasse_dct, Parameters.CapRepasse_dct, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Set once by the constructor and never changed. It is the only path from a tear-off to
		''' the entity's query.
		''' </summary>
		Private _clause as WhereClause
	End Class
#End Region	

		''' <summary>
		''' Cached so that reading the property twice does not register two conditions on the query.
		''' </summary>
		Public ReadOnly Property Empresa_Dct() As WhereParameter 
			Get
				' The first read goes through TearOff, which registers the condition. After that,
				' the cached field is returned without touching the query again.
				If _Empresa_Dct_W Is Nothing Then
					' TearOff is itself created lazily, so the first cached property read may also
					' create the tear-off instance.
					_Empresa_Dct_W = TearOff.Empresa_Dct
				End If
				Return _Empresa_Dct_W
			End Get
		End Property

		Public ReadOnly Property Obra_Dct() As WhereParameter 
			Get
				' Same caching as Empresa_Dct. The cache lives in this WhereClause, and Where
				' keeps one clause per entity, so in practice the cache is per entity.
				If _Obra_Dct_W Is Nothing Then
					_Obra_Dct_W = TearOff.Obra_Dct
				End If
				Return _Obra_Dct_W
			End Get
		End Property

		Public ReadOnly Property NumVend_Dct() As WhereParameter 
			Get
				If _NumVend_Dct_W Is Nothing Then
					_NumVend_Dct_W = TearOff.NumVend_Dct
				End If
				Return _NumVend_Dct_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Dct() As WhereParameter 
			Get
				If _Tipo_Dct_W Is Nothing Then
					_Tipo_Dct_W = TearOff.Tipo_Dct
				End If
				Return _Tipo_Dct_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Dct() As WhereParameter 
			Get
				' The cache is cleared only by WhereClauseReset. Until then, the condition created
				' here survives any number of loads on the same entity.
				If _NumParc_Dct_W Is Nothing Then
					_NumParc_Dct_W = TearOff.NumParc_Dct
				End If
				Return _NumParc_Dct_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Dct() As WhereParameter 
			Get
				If _NumParcGer_Dct_W Is Nothing Then
					_NumParcGer_Dct_W = TearOff.NumParcGer_Dct
				End If
				Return _NumParcGer_Dct_W
			End Get
		End Property

		Public ReadOnly Property Num_Dct() As WhereParameter 
			Get
				If _Num_Dct_W Is Nothing Then
					_Num_Dct_W = TearOff.Num_Dct
				End If
				Return _Num_Dct_W
			End Get
		End Property

		Public ReadOnly Property ValCustas_Dct() As WhereParameter 
			Get
				' Caching ValCustas_Dct means later uses of Where.ValCustas_Dct keep editing one
				' condition rather than adding a second equality on the Double column.
				If _ValCustas_Dct_W Is Nothing Then
					_ValCustas_Dct_W = TearOff.ValCustas_Dct
				End If
				Return _ValCustas_Dct_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Dct() As WhereParameter 
			Get
				If _UsrCad_Dct_W Is Nothing Then
					_UsrCad_Dct_W = TearOff.UsrCad_Dct
				End If
				Return _UsrCad_Dct_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Dct() As WhereParameter 
			Get
				' The cached DataCad_Dct condition stays registered between loads. A caller
				' wanting a different date sets a new value on the same object or resets the
				' clause first.
				If _DataCad_Dct_W Is Nothing Then
					_DataCad_Dct_W = TearOff.DataCad_Dct
				End If
				Return _DataCad_Dct_W
			End Get
		End Property

		Public ReadOnly Property NumCtp_Dct() As WhereParameter 
			Get
				If _NumCtp_Dct_W Is Nothing Then
					_NumCtp_Dct_W = TearOff.NumCtp_Dct
				End If
				Return _NumCtp_Dct_W
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_Dct() As WhereParameter 
			Get
				If _CobrarTxAdm_Dct_W Is Nothing Then
					_CobrarTxAdm_Dct_W = TearOff.CobrarTxAdm_Dct
				End If
				Return _CobrarTxAdm_Dct_W
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_Dct() As WhereParameter 
			Get
				If _RepassarLocador_Dct_W Is Nothing Then
					_RepassarLocador_Dct_W = TearOff.RepassarLocador_Dct
				End If
				Return _RepassarLocador_Dct_W
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_Dct() As WhereParameter 
			Get
				If _CobrarCPMF_Dct_W Is Nothing Then
					_CobrarCPMF_Dct_W = TearOff.CobrarCPMF_Dct
				End If
				Return _CobrarCPMF_Dct_W
			End Get
		End Property

		Public ReadOnly Property Obs_Dct() As WhereParameter 
			Get
				If _Obs_Dct_W Is Nothing Then
					_Obs_Dct_W = TearOff.Obs_Dct
				End If
				Return _Obs_Dct_W
			End Get
		End Property

		Public ReadOnly Property CapRepasse_dct() As WhereParameter 
			Get
				If _CapRepasse_dct_W Is Nothing Then
					_CapRepasse_dct_W = TearOff.CapRepasse_dct
				End If
				Return _CapRepasse_dct_W
			End Get
		End Property

		''' <summary>
		''' A field that is Nothing means no condition has been registered through the cached
		''' property for that column. WhereClauseReset returns every field to this state.
		''' </summary>
		Private _Empresa_Dct_W As WhereParameter = Nothing
		Private _Obra_Dct_W As WhereParameter = Nothing
		Private _NumVend_Dct_W As WhereParameter = Nothing
		Private _Tipo_Dct_W As WhereParameter = Nothing
		Private _NumParc_Dct_W As WhereParameter = Nothing
		Private _NumParcGer_Dct_W As WhereParameter = Nothing
		Private _Num_Dct_W As WhereParameter = Nothing
		Private _ValCustas_Dct_W As WhereParameter = Nothing
		Private _UsrCad_Dct_W As WhereParameter = Nothing
		Private _DataCad_Dct_W As WhereParameter = Nothing
		Private _NumCtp_Dct_W As WhereParameter = Nothing
		Private _CobrarTxAdm_Dct_W As WhereParameter = Nothing
		Private _RepassarLocador_Dct_W As WhereParameter = Nothing
		Private _CobrarCPMF_Dct_W As WhereParameter = Nothing
		Private _Obs_Dct_W As WhereParameter = Nothing
		Private _CapRepasse_dct_W As WhereParameter = Nothing


		''' <summary>
		''' Clears both the cached parameters and the ones registered with the query. Clearing only
		''' the cache would leave the old conditions in the query. Flushing only the query would
		''' leave cached objects that are no longer part of it, and later reads would return them
		''' without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

		' Each of the sixteen caches has its own line. A column added to the entity needs a field
		' above, a property above and a line here, or its cached condition outlives the reset.
		_Empresa_Dct_W = Nothing
		_Obra_Dct_W = Nothing
		_NumVend_Dct_W = Nothing
		_Tipo_Dct_W = Nothing
		_NumParc_Dct_W = Nothing
		_NumParcGer_Dct_W = Nothing
		_Num_Dct_W = Nothing
		_ValCustas_Dct_W = Nothing
		_UsrCad_Dct_W = Nothing
		_DataCad_Dct_W = Nothing
		_NumCtp_Dct_W = Nothing
		_CobrarTxAdm_Dct_W = Nothing
		_RepassarLocador_Dct_W = Nothing
		_CobrarCPMF_Dct_W = Nothing
		_Obs_Dct_W = Nothing
		_CapRepasse_dct_W = Nothing
				' Conditions added directly through TearOff are not tracked by any cache field.
				' Within this method, this flush is the only step that can remove them.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity is supplied by the outer class's Where property, and both the tear-off and
		''' the reset reach the query through it.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
		End Sub

	Private _tearOff As TearOffWhereParameter
	''' <summary>
	''' Created once per clause and bound to it; its properties reach the query through the clause's
	''' entity.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
		' Created once and then reused, so every cached property and every direct TearOff read
		' shares one tear-off. It holds no per-column state, only the clause reference.
		If _tearOff Is Nothing Then
			_tearOff = new TearOffWhereParameter(Me)
		End If

		Return _tearOff
		End Get
	End Property
	End Class	

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' One clause per entity, created on first access.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
		' The clause is built on first read and kept for the lifetime of the entity, so its
		' per-column caches persist across loads until WhereClauseReset runs.
		If _whereClause Is Nothing Then
			_whereClause = New WhereClause(Me)
		End If
		Return _whereClause
		End Get
	End Property
#End Region	

#Region "Aggregate Clause"
''' <summary>
''' Aggregate counterpart of WhereClause. Column properties are cached so each column is added once,
''' and TearOff adds a new aggregate on every read.
''' </summary>
<ComVisible(False)> _
	Public Class AggregateClause


#Region "AggregateParameter TearOff's"
''' <summary>
''' Counterpart of TearOffWhereParameter for aggregates. Each property builds an AggregateParameter
''' from the column name and the typed parameter and adds it to the query on every read.
''' </summary>
<ComVisible(False)> _
	Public class TearOffAggregateParameter

		''' <summary>
		''' Like the where tear-off, it holds only the clause. It reaches the query through the
		''' clause's private _entity field.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
		
	
		Public ReadOnly Property Empresa_Dct() As AggregateParameter
			Get
				' Only the column and its typed parameter are given here. Unlike the where
				' tear-off, no operand is passed and AddAggregateParameter takes no QuerySource
				' argument.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Dct, Parameters.Empresa_Dct)
				' Every read of this property adds another aggregate parameter to the query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Dct() As AggregateParameter
			Get
				' Obra_Dct is a VarChar(5) column. An aggregate over it is built from the same
				' parameter factory as its filters.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Dct, Parameters.Obra_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_Dct, Parameters.NumVend_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Dct, Parameters.Tipo_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Dct, Parameters.NumParc_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_Dct, Parameters.NumParcGer_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Dct, Parameters.Num_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCustas_Dct() As AggregateParameter
			Get
				' ValCustas_Dct is the only Double column, and its aggregate parameter is built
				' from the adDouble factory with two size arguments.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCustas_Dct, Parameters.ValCustas_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Dct, Parameters.UsrCad_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Dct() As AggregateParameter
			Get
				' DataCad_Dct aggregates use the DateTime parameter, so any value they carry is
				' typed as a date.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Dct, Parameters.DataCad_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCtp_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCtp_Dct, Parameters.NumCtp_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarTxAdm_Dct, Parameters.CobrarTxAdm_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RepassarLocador_Dct, Parameters.RepassarLocador_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarCPMF_Dct, Parameters.CobrarCPMF_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_Dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_Dct, Parameters.Obs_Dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapRepasse_dct() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapRepasse_dct, Parameters.CapRepasse_dct)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Set once by the constructor. It is the only route from a tear-off to the entity's query.
		''' </summary>
		Private _clause as AggregateClause
	End Class
#End Region	

		Public ReadOnly Property Empresa_Dct() As AggregateParameter 
			Get
				' The first read registers the aggregate through TearOff and caches it. Later
				' reads return that object, so through these properties each column is aggregated
				' at most once until AggregateClauseReset.
				If _Empresa_Dct_W Is Nothing Then
					_Empresa_Dct_W = TearOff.Empresa_Dct
				End If
				Return _Empresa_Dct_W
			End Get
		End Property

		Public ReadOnly Property Obra_Dct() As AggregateParameter 
			Get
				If _Obra_Dct_W Is Nothing Then
					_Obra_Dct_W = TearOff.Obra_Dct
				End If
				Return _Obra_Dct_W
			End Get
		End Property

		Public ReadOnly Property NumVend_Dct() As AggregateParameter 
			Get
				If _NumVend_Dct_W Is Nothing Then
					_NumVend_Dct_W = TearOff.NumVend_Dct
				End If
				Return _NumVend_Dct_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Dct() As AggregateParameter 
			Get
				If _Tipo_Dct_W Is Nothing Then
					_Tipo_Dct_W = TearOff.Tipo_Dct
				End If
				Return _Tipo_Dct_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Dct() As AggregateParameter 
			Get
				If _NumParc_Dct_W Is Nothing Then
					_NumParc_Dct_W = TearOff.NumParc_Dct
				End If
				Return _NumParc_Dct_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Dct() As AggregateParameter 
			Get
				If _NumParcGer_Dct_W Is Nothing Then
					_NumParcGer_Dct_W = TearOff.NumParcGer_Dct
				End If
				Return _NumParcGer_Dct_W
			End Get
		End Property

		Public ReadOnly Property Num_Dct() As AggregateParameter 
			Get
				If _Num_Dct_W Is Nothing Then
					_Num_Dct_W = TearOff.Num_Dct
				End If
				Return _Num_Dct_W
			End Get
		End Property

		Public ReadOnly Property ValCustas_Dct() As AggregateParameter 
			Get
				If _ValCustas_Dct_W Is Nothing Then
					' Reading Aggregate.ValCustas_Dct again returns the same AggregateParameter,
					' so settings applied to it a second time replace rather than add.
					_ValCustas_Dct_W = TearOff.ValCustas_Dct
				End If
				Return _ValCustas_Dct_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Dct() As AggregateParameter 
			Get
				If _UsrCad_Dct_W Is Nothing Then
					_UsrCad_Dct_W = TearOff.UsrCad_Dct
				End If
				Return _UsrCad_Dct_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Dct() As AggregateParameter 
			Get
				If _DataCad_Dct_W Is Nothing Then
					_DataCad_Dct_W = TearOff.DataCad_Dct
				End If
				Return _DataCad_Dct_W
			End Get
		End Property

		Public ReadOnly Property NumCtp_Dct() As AggregateParameter 
			Get
				If _NumCtp_Dct_W Is Nothing Then
					_NumCtp_Dct_W = TearOff.NumCtp_Dct
				End If
				Return _NumCtp_Dct_W
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_Dct() As AggregateParameter 
			Get
				If _CobrarTxAdm_Dct_W Is Nothing Then
					_CobrarTxAdm_Dct_W = TearOff.CobrarTxAdm_Dct
				End If
				Return _CobrarTxAdm_Dct_W
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_Dct() As AggregateParameter 
			Get
				If _RepassarLocador_Dct_W Is Nothing Then
					_RepassarLocador_Dct_W = TearOff.RepassarLocador_Dct
				End If
				Return _RepassarLocador_Dct_W
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_Dct() As AggregateParameter 
			Get
				If _CobrarCPMF_Dct_W Is Nothing Then
					_CobrarCPMF_Dct_W = TearOff.CobrarCPMF_Dct
				End If
				Return _CobrarCPMF_Dct_W
			End Get
		End Property

		Public ReadOnly Property Obs_Dct() As AggregateParameter 
			Get
				If _Obs_Dct_W Is Nothing Then
					_Obs_Dct_W = TearOff.Obs_Dct
				End If
				Return _Obs_Dct_W
			End Get
		End Property

		Public ReadOnly Property CapRepasse_dct() As AggregateParameter 
			Get
				If _CapRepasse_dct_W Is Nothing Then
					_CapRepasse_dct_W = TearOff.CapRepasse_dct
				End If
				Return _CapRepasse_dct_W
			End Get
		End Property

		''' <summary>
		''' Per-clause cache fields, all starting as Nothing. Aggregate keeps one clause per entity,
		''' so they effectively belong to the entity.
		''' </summary>
		Private _Empresa_Dct_W As AggregateParameter = Nothing
		Private _Obra_Dct_W As AggregateParameter = Nothing
		Private _NumVend_Dct_W As AggregateParameter = Nothing
		Private _Tipo_Dct_W As AggregateParameter = Nothing
		Private _NumParc_Dct_W As AggregateParameter = Nothing
		Private _NumParcGer_Dct_W As AggregateParameter = Nothing
		Private _Num_Dct_W As AggregateParameter = Nothing
		Private _ValCustas_Dct_W As AggregateParameter = Nothing
		Private _UsrCad_Dct_W As AggregateParameter = Nothing
		Private _DataCad_Dct_W As AggregateParameter = Nothing
		Private _NumCtp_Dct_W As AggregateParameter = Nothing
		Private _CobrarTxAdm_Dct_W As AggregateParameter = Nothing
		Private _RepassarLocador_Dct_W As AggregateParameter = Nothing
		Private _CobrarCPMF_Dct_W As AggregateParameter = Nothing
		Private _Obs_Dct_W As AggregateParameter = Nothing
		Private _CapRepasse_dct_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the query together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Every cache field has a line here. A new column needs its own line, or its cached
		' aggregate survives after the query has been flushed below.
		_Empresa_Dct_W = Nothing
		_Obra_Dct_W = Nothing
		_NumVend_Dct_W = Nothing
		_Tipo_Dct_W = Nothing
		_NumParc_Dct_W = Nothing
		_NumParcGer_Dct_W = Nothing
		_Num_Dct_W = Nothing
		_ValCustas_Dct_W = Nothing
		_UsrCad_Dct_W = Nothing
		_DataCad_Dct_W = Nothing
		_NumCtp_Dct_W = Nothing
		_CobrarTxAdm_Dct_W = Nothing
		_RepassarLocador_Dct_W = Nothing
		_CobrarCPMF_Dct_W = Nothing
		_Obs_Dct_W = Nothing
		_CapRepasse_dct_W = Nothing
				' Aggregates read straight from TearOff are not cached, so this flush is the only
				' step here that removes them from the query.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Supplied by the outer class's Aggregate property. The tear-off and the reset both reach
		''' the query through it.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
		End Sub

	Private _tearOff As TearOffAggregateParameter
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
		' Created on first read and reused. The tear-off has no per-column state of its own.
		If _tearOff Is Nothing then
			_tearOff = new TearOffAggregateParameter(Me)
		End If

		Return _tearOff
		End Get
	End Property

	End Class	

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' One clause per entity, created on first access.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
		' Built on first access and kept, so aggregate caches persist across loads until
		' AggregateClauseReset is called.
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If
		Return _aggregateClause
		End Get
	End Property
#End Region	

#Region "Properties"
        ''' <summary>
        ''' Typed accessors. Each .NET type follows the parameter type: SmallInt is Short, Int is
        ''' Integer, TinyInt is Byte, VarChar is String, DateTime is DateTime and adDouble is
        ''' Double.
        ''' </summary>
        Public Overridable Property Empresa_Dct As Short
            Get
                ' GetField receives the MyFields slot for this column together with its name, and
                ' GetShort reads the result as a Short, matching the SmallInt parameter.
                Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Dct, ColumnNames.Empresa_Dct))
            End Get
            Set(value As Short)
                ' The setter goes through the same GetField lookup as the getter, so both sides of
                ' the property address the same column.
                MyBase.SetShort(MyBase.GetField(fields.Empresa_Dct, ColumnNames.Empresa_Dct), value)
            End Set
        End Property

        Public Overridable Property Obra_Dct As String
            Get
                ' The Parameters factory sizes this column as VarChar(5), so values are meant to
                ' fit five characters when they are bound to a command.
                Return MyBase.GetString(MyBase.GetField(fields.Obra_Dct, ColumnNames.Obra_Dct))
            End Get
            Set(value As String)
                MyBase.SetString(MyBase.GetField(fields.Obra_Dct, ColumnNames.Obra_Dct), value)
            End Set
        End Property

        Public Overridable Property NumVend_Dct As Integer
            Get
                ' Integer matches the Int parameter type. NumVend_Dct is one of the key columns
                ' that FindByPrimaryKey and the delete command use.
                Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_Dct, ColumnNames.NumVend_Dct))
            End Get
            Set(value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumVend_Dct, ColumnNames.NumVend_Dct), value)
            End Set
        End Property

        Public Overridable Property Tipo_Dct As String
            Get
                ' Tipo_Dct is a key column sized as VarChar(3) in Parameters.
                Return MyBase.GetString(MyBase.GetField(fields.Tipo_Dct, ColumnNames.Tipo_Dct))
            End Get
            Set(value As String)
                MyBase.SetString(MyBase.GetField(fields.Tipo_Dct, ColumnNames.Tipo_Dct), value)
            End Set
        End Property

        Public Overridable Property NumParc_Dct As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_Dct, ColumnNames.NumParc_Dct))
            End Get
            Set(value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumParc_Dct, ColumnNames.NumParc_Dct), value)
            End Set
        End Property

        Public Overridable Property NumParcGer_Dct As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_Dct, ColumnNames.NumParcGer_Dct))
            End Get
            Set(value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_Dct, ColumnNames.NumParcGer_Dct), value)
            End Set
        End Property

        Public Overridable Property Num_Dct As Short
            Get
                ' A Short holds -32768 to 32767, the range of the SmallInt parameter for Num_Dct.
                Return MyBase.GetShort(MyBase.GetField(fields.Num_Dct, ColumnNames.Num_Dct))
            End Get
            Set(value As Short)
                MyBase.SetShort(MyBase.GetField(fields.Num_Dct, ColumnNames.Num_Dct), value)
            End Set
        End Property

        Public Overridable Property ValCustas_Dct As Double
            Get
                ' Read as Double, matching the adDouble parameter built for this column.
                Return MyBase.GetDouble(MyBase.GetField(fields.ValCustas_Dct, ColumnNames.ValCustas_Dct))
            End Get
            Set(value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.ValCustas_Dct, ColumnNames.ValCustas_Dct), value)
            End Set
        End Property

        Public Overridable Property UsrCad_Dct As String
            Get
                ' Sized as VarChar(8) in Parameters.
                Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Dct, ColumnNames.UsrCad_Dct))
            End Get
            Set(value As String)
                MyBase.SetString(MyBase.GetField(fields.UsrCad_Dct, ColumnNames.UsrCad_Dct), value)
            End Set
        End Property

        Public Overridable Property DataCad_Dct As System.DateTime
            Get
                ' Read as System.DateTime. ValidaDadosNotNull makes its own check on this value
                ' for the info object before AddNew, Insert and Alter.
                Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Dct, ColumnNames.DataCad_Dct))
            End Get
            Set(value As System.DateTime)
                MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Dct, ColumnNames.DataCad_Dct), value)
            End Set
        End Property

        Public Overridable Property NumCtp_Dct As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumCtp_Dct, ColumnNames.NumCtp_Dct))
            End Get
            Set(value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumCtp_Dct, ColumnNames.NumCtp_Dct), value)
            End Set
        End Property

        Public Overridable Property CobrarTxAdm_Dct As Byte
            Get
                ' A Byte holds 0 to 255, the range of the TinyInt parameter. The same applies to
                ' RepassarLocador_Dct and CobrarCPMF_Dct below.
                Return MyBase.GetByte(MyBase.GetField(fields.CobrarTxAdm_Dct, ColumnNames.CobrarTxAdm_Dct))
            End Get
            Set(value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.CobrarTxAdm_Dct, ColumnNames.CobrarTxAdm_Dct), value)
            End Set
        End Property

        Public Overridable Property RepassarLocador_Dct As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.RepassarLocador_Dct, ColumnNames.RepassarLocador_Dct))
            End Get
            Set(value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.RepassarLocador_Dct, ColumnNames.RepassarLocador_Dct), value)
            End Set
        End Property

        Public Overridable Property CobrarCPMF_Dct As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.CobrarCPMF_Dct, ColumnNames.CobrarCPMF_Dct))
            End Get
            Set(value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.CobrarCPMF_Dct, ColumnNames.CobrarCPMF_Dct), value)
            End Set
        End Property

        Public Overridable Property Obs_Dct As String
            Get
                ' Obs_Dct is read through the typed getter here. AddNew and GetInfoData test it
                ' for null before copying it, while the other columns are copied without a test.
                Return MyBase.GetString(MyBase.GetField(fields.Obs_Dct, ColumnNames.Obs_Dct))
            End Get
            Set(value As String)
                MyBase.SetString(MyBase.GetField(fields.Obs_Dct, ColumnNames.Obs_Dct), value)
            End Set
        End Property

        Public Overridable Property CapRepasse_dct As String
            Get
                ' Sized as VarChar(30). ValidaDadosNotNull requires the info's CapRepasse_dct not
                ' to be Nothing.
                Return MyBase.GetString(MyBase.GetField(fields.CapRepasse_dct, ColumnNames.CapRepasse_dct))
            End Get
            Set(value As String)
                MyBase.SetString(MyBase.GetField(fields.CapRepasse_dct, ColumnNames.CapRepasse_dct), value)
            End Set
        End Property


#Region "String Properties"

        ''' <summary>
        ''' String view of the column. A null column reads as String.Empty, and assigning
        ''' String.Empty writes a null, so an empty string and a null cannot be told apart through
        ''' these properties. Non-empty text is converted and then stored through the typed
        ''' property.
        ''' </summary>
        Public Overridable Property s_Empresa_Dct As String
            Get
                ' The null test runs before GetField, so a null column never reaches the Short
                ' conversion in GetShortAsString.
                If Me.IsColumnNull(ColumnNames.Empresa_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Dct, ColumnNames.Empresa_Dct))
                End If
            End Get
            Set(value As String)
                ' Under VB string comparison Nothing equals String.Empty, so assigning Nothing
                ' also sets the column to null. Text made only of spaces is not treated as empty
                ' and goes to the conversion.
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.Empresa_Dct)
                Else
                    ' The converted value goes through the typed Empresa_Dct property rather than
                    ' the field itself. Because that property is Overridable, a subclass override
                    ' applies to text assignments as well.
                    Me.Empresa_Dct = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Obra_Dct As String
            Get
                ' Same null test as s_Empresa_Dct, applied to a text column.
                If Me.IsColumnNull(ColumnNames.Obra_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Dct, ColumnNames.Obra_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.Obra_Dct)
                Else
                    ' For a text column there is nothing to parse, so the only difference from
                    ' assigning Obra_Dct directly is that an empty value becomes a database null.
                    Me.Obra_Dct = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumVend_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.NumVend_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_Dct, ColumnNames.NumVend_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumVend_Dct)
                Else
                    ' SetIntegerAsString converts the text. The result is then stored through the
                    ' Overridable NumVend_Dct property.
                    Me.NumVend_Dct = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Tipo_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.Tipo_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_Dct, ColumnNames.Tipo_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.Tipo_Dct)
                Else
                    Me.Tipo_Dct = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumParc_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.NumParc_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_Dct, ColumnNames.NumParc_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumParc_Dct)
                Else
                    Me.NumParc_Dct = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumParcGer_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.NumParcGer_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_Dct, ColumnNames.NumParcGer_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumParcGer_Dct)
                Else
                    Me.NumParcGer_Dct = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Num_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.Num_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_Dct, ColumnNames.Num_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.Num_Dct)
                Else
                    ' Converted to a Short before assignment, so text must describe a value in the
                    ' SmallInt range.
                    Me.Num_Dct = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_ValCustas_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.ValCustas_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCustas_Dct, ColumnNames.ValCustas_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.ValCustas_Dct)
                Else
                    ' SetDoubleAsString does the conversion, so the accepted number format,
                    ' decimal separator included, is decided there and not here.
                    Me.ValCustas_Dct = MyBase.SetDoubleAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_UsrCad_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.UsrCad_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Dct, ColumnNames.UsrCad_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.UsrCad_Dct)
                Else
                    Me.UsrCad_Dct = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_DataCad_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.DataCad_Dct) Then
                    Return String.Empty
                Else
                    ' GetDateTimeAsString decides how the stored date is rendered as text. This
                    ' property only adds the null-to-empty mapping.
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Dct, ColumnNames.DataCad_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.DataCad_Dct)
                Else
                    ' SetDateTimeAsString turns the text into a DateTime, which is then assigned
                    ' through the typed DataCad_Dct property.
                    Me.DataCad_Dct = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumCtp_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.NumCtp_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCtp_Dct, ColumnNames.NumCtp_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.NumCtp_Dct)
                Else
                    Me.NumCtp_Dct = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CobrarTxAdm_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.CobrarTxAdm_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarTxAdm_Dct, ColumnNames.CobrarTxAdm_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.CobrarTxAdm_Dct)
                Else
                    ' The converted Byte must lie between 0 and 255. That holds for all three
                    ' TinyInt string properties.
                    Me.CobrarTxAdm_Dct = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_RepassarLocador_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.RepassarLocador_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.RepassarLocador_Dct, ColumnNames.RepassarLocador_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.RepassarLocador_Dct)
                Else
                    Me.RepassarLocador_Dct = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CobrarCPMF_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.CobrarCPMF_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarCPMF_Dct, ColumnNames.CobrarCPMF_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.CobrarCPMF_Dct)
                Else
                    Me.CobrarCPMF_Dct = MyBase.SetByteAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Obs_Dct As String
            Get
                If Me.IsColumnNull(ColumnNames.Obs_Dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_Dct, ColumnNames.Obs_Dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.Obs_Dct)
                Else
                    ' Unlike AddNew, this path does no separate null test: empty text becomes null
                    ' and any other text is assigned.
                    Me.Obs_Dct = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_CapRepasse_dct As String
            Get
                If Me.IsColumnNull(ColumnNames.CapRepasse_dct) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CapRepasse_dct, ColumnNames.CapRepasse_dct))
                End If
            End Get
            Set(value As String)
                If (String.Empty = value) Then
                    Me.SetColumnNull(ColumnNames.CapRepasse_dct)
                Else
                    Me.CapRepasse_dct = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property


#End Region

#End Region	

	
	''' <summary>
	''' Holds one Field slot per column, which every typed property passes to GetField together with
	''' the column name.
	''' </summary>
	Dim fields As New MyFields
	
#Region "ColumnNames"
''' <summary>
''' Const values are compiled into every caller. Changing a value here only takes effect in callers
''' once they are rebuilt. Each value is also matched against parameter names stripped of "@" when
''' join conditions are looked up.
''' </summary>
<ComVisible(False)> _
	Public class ColumnNames
		
		Public Const Empresa_Dct As string = "Empresa_Dct"
		Public Const Obra_Dct As string = "Obra_Dct"
		Public Const NumVend_Dct As string = "NumVend_Dct"
		Public Const Tipo_Dct As string = "Tipo_Dct"
		Public Const NumParc_Dct As string = "NumParc_Dct"
		Public Const NumParcGer_Dct As string = "NumParcGer_Dct"
		Public Const Num_Dct As string = "Num_Dct"
		Public Const ValCustas_Dct As string = "ValCustas_Dct"
		Public Const UsrCad_Dct As string = "UsrCad_Dct"
		Public Const DataCad_Dct As string = "DataCad_Dct"
		Public Const NumCtp_Dct As string = "NumCtp_Dct"
		Public Const CobrarTxAdm_Dct As string = "CobrarTxAdm_Dct"
		Public Const RepassarLocador_Dct As string = "RepassarLocador_Dct"
		Public Const CobrarCPMF_Dct As string = "CobrarCPMF_Dct"
		Public Const Obs_Dct As string = "Obs_Dct"
		''' <summary>
		''' This is the only name with a lowercase "dct" suffix. Parameters,
		''' DescontoCustasColumnNames and the typed properties use the same spelling.
		''' </summary>
		Public Const CapRepasse_dct As string = "CapRepasse_dct"

	End Class
#End Region	
	
#Region "Where Parameters"
''' <summary>
''' Parameter factories named "@" plus the column name. The name without "@" is used as the column
''' name in the insert text and in join keys, so the two must stay equal. The last argument is the
''' VarChar length, and it is 0 for fixed-size types.
''' </summary>
<ComVisible(False)> _
	Public Class Parameters
		
		''' <summary>
		''' Nothing is stored in the Shared property. Each read calls CriaADODBAParameter again
		''' instead of returning a kept instance, so separate commands do not share one parameter
		''' object through this property.
		''' </summary>
		Public Shared ReadOnly Property Empresa_Dct As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Dct", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_Dct As UAUADODB.Parameter
			Get
				' The third argument, 5, is the VarChar length of Obra_Dct. It must agree with the
				' lengths assumed wherever this column's text is produced.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Dct", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_Dct As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_Dct", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_Dct As UAUADODB.Parameter
			Get
				' Tipo_Dct is sized at 3 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Dct", System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_Dct As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Dct", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGer_Dct As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_Dct", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_Dct As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Dct", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValCustas_Dct As UAUADODB.Parameter
			Get
				' The only parameter typed through the ADO DataTypeEnum instead of SqlDbType, and
				' the only one given two size arguments.
				Return UAUADODBUtil.CriaADODBAParameter("@ValCustas_Dct", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_Dct As UAUADODB.Parameter
			Get
				' UsrCad_Dct is sized at 8 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Dct", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_Dct As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Dct", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCtp_Dct As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCtp_Dct", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CobrarTxAdm_Dct As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CobrarTxAdm_Dct", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property RepassarLocador_Dct As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RepassarLocador_Dct", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CobrarCPMF_Dct As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CobrarCPMF_Dct", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_Dct As UAUADODB.Parameter
			Get
				' Obs_Dct is sized at 255 characters, the largest text parameter of the table.
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_Dct", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property CapRepasse_dct As UAUADODB.Parameter
			Get
				' CapRepasse_dct is sized at 30 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@CapRepasse_dct", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

	End Class
#End Region	

#Region "The Query Builder"
	''' <summary>
	''' SELECT * brings back every column of every row, so any of the typed properties can be read
	''' after this load. The Boolean is returned unchanged from LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		
		Dim parms As ListDictionary = Nothing
		
        ' The SELECT has no parameters, so no parameter list is passed.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
			
	End Function
		
	''' <summary>
	''' The arguments follow the order of GetPrimaryKeyFields (Empresa_Dct, NumParcGer_Dct,
	''' NumParc_Dct, NumVend_Dct, Num_Dct, Obra_Dct, Tipo_Dct), not the table column order. Callers
	''' passing values positionally must use this order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_Dct As Short, ByVal NumParcGer_Dct As Integer, ByVal NumParc_Dct As Integer, ByVal NumVend_Dct As Integer, ByVal Num_Dct As Short, ByVal Obra_Dct As String, ByVal Tipo_Dct As String) As Boolean
		
		' Each entry maps a parameter object to its argument value. Seven entries are added, one
		' per key column.
		Dim parms As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		' A ListDictionary keeps insertion order, so the parameters are declared in table column
		' order even though the arguments arrive in key order.
		parms.Add(Parameters.Empresa_Dct,Empresa_Dct)
		parms.Add(Parameters.Obra_Dct,Obra_Dct)
		parms.Add(Parameters.NumVend_Dct,NumVend_Dct)
		parms.Add(Parameters.Tipo_Dct,Tipo_Dct)
		parms.Add(Parameters.NumParc_Dct,NumParc_Dct)
		parms.Add(Parameters.NumParcGer_Dct,NumParcGer_Dct)
		parms.Add(Parameters.Num_Dct,Num_Dct)
		' The declaration text is built from the seven entries in the order they were added.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' wherePrimaryKey is still empty at this point, so this text ends with "WHERE ". The key
		' condition is filled in below and appended only in the LoadFromSql call. The text from
		' CriaDeclaracaoParametros comes before the SELECT in the same batch.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		
		wherePrimaryKey = MyBase.GetWherePrimaryKey
		
		' The parameter list goes with the SQL so that the seven values can be bound to the
		' declared parameters. The Boolean comes straight from LoadFromSql.
		Return MyBase.LoadFromSql(sql + wherePrimaryKey, parms, CommandTypeEnum.adCmdText)
		
	End Function

    ''' <summary>
    ''' Holds the column-name object for COM callers. It stays Nothing until ColumnNamesCOM is first
    ''' called.
    ''' </summary>
    Private ov As DescontoCustasColumnNames
    ''' <summary>
    ''' One instance per entity, created on the first call.
    ''' </summary>
    Public Function ColumnNamesCOM() As DescontoCustasColumnNames
        ' Created on the first call and returned on every later one, so all COM callers of this
        ' entity see one instance.
        If ov Is Nothing Then
            ov = New DescontoCustasColumnNames()
        End If
        Return ov
    End Function

    ''' <summary>
    ''' Gives COM clients the column names, because ColumnNames is hidden from COM and holds only
    ''' constants. Each value must stay equal to its constant in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class DescontoCustasColumnNames

        Public ReadOnly Property Empresa_Dct() As String
            Get
                Return "Empresa_Dct"
            End Get
        End Property

        Public ReadOnly Property Obra_Dct() As String
            Get
                Return "Obra_Dct"
            End Get
        End Property

        Public ReadOnly Property NumVend_Dct() As String
            Get
                Return "NumVend_Dct"
            End Get
        End Property

        Public ReadOnly Property Tipo_Dct() As String
            Get
                Return "Tipo_Dct"
            End Get
        End Property

        Public ReadOnly Property NumParc_Dct() As String
            Get
                Return "NumParc_Dct"
            End Get
        End Property

        Public ReadOnly Property NumParcGer_Dct() As String
            Get
                Return "NumParcGer_Dct"
            End Get
        End Property

        Public ReadOnly Property Num_Dct() As String
            Get
                Return "Num_Dct"
            End Get
        End Property

        Public ReadOnly Property ValCustas_Dct() As String
            Get
                Return "ValCustas_Dct"
            End Get
        End Property

        Public ReadOnly Property UsrCad_Dct() As String
            Get
                Return "UsrCad_Dct"
            End Get
        End Property

        Public ReadOnly Property DataCad_Dct() As String
            Get
                Return "DataCad_Dct"
            End Get
        End Property

        Public ReadOnly Property NumCtp_Dct() As String
            Get
                Return "NumCtp_Dct"
            End Get
        End Property

        Public ReadOnly Property CobrarTxAdm_Dct() As String
            Get
                Return "CobrarTxAdm_Dct"
            End Get
        End Property

        Public ReadOnly Property RepassarLocador_Dct() As String
            Get
                Return "RepassarLocador_Dct"
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_Dct() As String
            Get
                Return "CobrarCPMF_Dct"
            End Get
        End Property

        Public ReadOnly Property Obs_Dct() As String
            Get
                Return "Obs_Dct"
            End Get
        End Property

        Public ReadOnly Property CapRepasse_dct() As String
            Get
                Return "CapRepasse_dct"
            End Get
        End Property

    End Class


#End Region	
	
#Region "Insert"
	''' <summary>
	''' As an override, the base class decides when this runs. Only the command's structure is built
	''' here: the parameters are appended without values.
	''' </summary>
	Protected overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim sParams As StringBuilder = New StringBuilder
		Dim sValues As StringBuilder = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The CType is a no-op because cmd is already a UAUADODB.Command.
		CreateParameters(CType(cmd,UAUADODB.Command))
		
		Dim p As UAUADODB.Parameter
		' Column names are taken from the parameter names with "@" removed, so every parameter
		' name must equal its column name. Values are positional "?" markers and are bound in the
		' order CreateParameters appended them. Example: the 16 parameters give
		' "[Empresa_Dct],[Obra_Dct],...,[CapRepasse_dct]" and 16 markers "?,?,...,?".
		For Each p In cmd.Parameters
			sParams.Append("[")
			' Replace removes every "@" in the name, not only the leading one. The parameter names
			' carry only the one leading "@", so the result is the bare column name.
			sParams.Append(p.Name.Replace("@",""))
			sParams.Append("],")
			sValues.Append("?,")
		Next
		' Both builders end with a comma that ToString(0, Length - 1) drops. This works only
		' because CreateParameters always appends at least one parameter; it always appends 16.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sParams.ToString(0, sParams.Length - 1), sValues.ToString(0, sValues.Length - 1))
		
		Return cmd
		
	End Function
#End Region	
	
#Region "Update"
	''' <summary>
	''' The update text comes from the base helper GetSQLUpdate. It receives the full
	''' sixteen-parameter list, key columns included, in the same order as the insert.
	''' </summary>
	Protected overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText
		' Called with the same method as the insert, so both commands agree on parameter order.
		CreateParameters(cmd)
        ' The update text is built from the same parameter collection and order used for the
        ' insert.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function	
#End Region	
	
#Region "Delete"
	''' <summary>
	''' Only the seven key columns are appended, so the delete command carries no values for the
	''' other nine columns.
	''' </summary>
	Protected overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim sWhere As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' A delete binds only the seven key columns, in the same order as the first seven lines of
        ' CreateParameters.
        cmd.Parameters.Append(Parameters.Empresa_Dct)
		cmd.Parameters.Append(Parameters.Obra_Dct)
		cmd.Parameters.Append(Parameters.NumVend_Dct)
		cmd.Parameters.Append(Parameters.Tipo_Dct)
		cmd.Parameters.Append(Parameters.NumParc_Dct)
		cmd.Parameters.Append(Parameters.NumParcGer_Dct)
		cmd.Parameters.Append(Parameters.Num_Dct)
        ' The parameter declarations come first, and the DELETE text is appended to the same
        ' command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' GetWherePrimaryKey is the same base helper LoadByPrimaryKey uses, so a load and a delete
        ' for the same key select the same row.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey

		Return cmd
		
	End Function
#End Region	
	
	''' <summary>
	''' This order is the binding order for the positional markers of the insert command, and the
	''' same collection is handed to GetSQLUpdate. Reordering, adding or dropping a line changes
	''' both commands. All columns are sent, the seven key columns first.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(Parameters.Empresa_Dct)
		cmd.Parameters.Append(Parameters.Obra_Dct)
		cmd.Parameters.Append(Parameters.NumVend_Dct)
		cmd.Parameters.Append(Parameters.Tipo_Dct)
		cmd.Parameters.Append(Parameters.NumParc_Dct)
		cmd.Parameters.Append(Parameters.NumParcGer_Dct)
		cmd.Parameters.Append(Parameters.Num_Dct)
		' The seven key columns end here. The nine non-key columns follow in table column order.
		cmd.Parameters.Append(Parameters.ValCustas_Dct)
		cmd.Parameters.Append(Parameters.UsrCad_Dct)
		cmd.Parameters.Append(Parameters.DataCad_Dct)
		cmd.Parameters.Append(Parameters.NumCtp_Dct)
		cmd.Parameters.Append(Parameters.CobrarTxAdm_Dct)
		cmd.Parameters.Append(Parameters.RepassarLocador_Dct)
		cmd.Parameters.Append(Parameters.CobrarCPMF_Dct)
		cmd.Parameters.Append(Parameters.Obs_Dct)
		cmd.Parameters.Append(Parameters.CapRepasse_dct)
   
	End Sub
		
	''' <summary>
	''' A seven-column composite key, listed alphabetically. This order differs from the table
	''' column order used for the parameters, and it matches the argument order of LoadByPrimaryKey
	''' and Delete.
	''' </summary>
	Protected overrides Function GetPrimaryKeyFields() As String()
		' Each name must match a ColumnNames constant exactly. An entry missing from this list
		' would take that column out of the key used by lookups and deletes.
		Return New String(){"Empresa_Dct","NumParcGer_Dct","NumParc_Dct","NumVend_Dct","Num_Dct","Obra_Dct","Tipo_Dct"}
	End Function		
	
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, so the
	''' cost grows with Index. An Index of 0 or less lands on the first row. An Index equal to or
	''' above RowCount steps RowCount - 1 times and leaves the cursor on the last row. Example:
	''' with 5 rows, Item(3) rewinds and calls MoveNext 3 times to reach the fourth row, and
	''' Item(7) calls MoveNext 4 times and ends on the last row.
	''' </summary>
	Public Sub [Item](ByVal Index As Integer)
		
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 0 the upper bound is -2, so the loop body never runs and only Rewind
			' happens.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next			
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' An upper bound of Index - 1 gives Index steps from the first row, which lands on
			' zero-based row Index.
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
		
	End Sub
	
#Region "The Query"

''' <summary>
''' Wraps one JoinParameter from the query's join list and exposes this table's columns as join
''' conditions.
''' </summary>
<ComVisible(False)> _
Public Class JoinClause

#Region "TearOff's"
''' <summary>
''' Holds the JoinParameter itself, not a JoinClause. The conditions it creates are stored in that
''' object and outlast any wrapper.
''' </summary>
<ComVisible(False)> _
	Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Empresa_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				' Looks up an existing condition by column name first. Reading the property again,
				' or through another wrapper over the same JoinParameter, returns the same
				' condition instead of adding a duplicate.
				If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Dct) Then
					' The dictionary is keyed by the bare column name, the same key
					' AddJoinCondition uses when no FromJoinClause is given.
					where = _clause.JoinConditions.Item(ColumnNames.Empresa_Dct)
				Else
					' Each new condition is tied to the DescontoCustas table name and to
					' Operand.Equal. The remaining arguments are passed as shown for every column.
					where = New JoinCondition(ColumnNames.Empresa_Dct, Parameters.Empresa_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					' AddJoinCondition on the JoinParameter stores the condition, so the
					' ContainsKey test above finds it on the next read.
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.Obra_Dct)
				Else
					where = New JoinCondition(ColumnNames.Obra_Dct, Parameters.Obra_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.NumVend_Dct)
				Else
					where = New JoinCondition(ColumnNames.NumVend_Dct, Parameters.NumVend_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.Tipo_Dct)
				Else
					where = New JoinCondition(ColumnNames.Tipo_Dct, Parameters.Tipo_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.NumParc_Dct)
				Else
					where = New JoinCondition(ColumnNames.NumParc_Dct, Parameters.NumParc_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.NumParcGer_Dct)
				Else
					where = New JoinCondition(ColumnNames.NumParcGer_Dct, Parameters.NumParcGer_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.Num_Dct)
				Else
					where = New JoinCondition(ColumnNames.Num_Dct, Parameters.Num_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCustas_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.ValCustas_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.ValCustas_Dct)
				Else
					' ValCustas_Dct joins on a Double column with Equal, so only exactly equal
					' values on both sides pair up.
					where = New JoinCondition(ColumnNames.ValCustas_Dct, Parameters.ValCustas_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.UsrCad_Dct)
				Else
					where = New JoinCondition(ColumnNames.UsrCad_Dct, Parameters.UsrCad_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.DataCad_Dct)
				Else
					' DataCad_Dct joins on a DateTime with Equal, so the date and time must match
					' exactly.
					where = New JoinCondition(ColumnNames.DataCad_Dct, Parameters.DataCad_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCtp_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumCtp_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.NumCtp_Dct)
				Else
					where = New JoinCondition(ColumnNames.NumCtp_Dct, Parameters.NumCtp_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.CobrarTxAdm_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.CobrarTxAdm_Dct)
				Else
					where = New JoinCondition(ColumnNames.CobrarTxAdm_Dct, Parameters.CobrarTxAdm_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.RepassarLocador_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.RepassarLocador_Dct)
				Else
					where = New JoinCondition(ColumnNames.RepassarLocador_Dct, Parameters.RepassarLocador_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.CobrarCPMF_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.CobrarCPMF_Dct)
				Else
					where = New JoinCondition(ColumnNames.CobrarCPMF_Dct, Parameters.CobrarCPMF_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_Dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_Dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.Obs_Dct)
				Else
					where = New JoinCondition(ColumnNames.Obs_Dct, Parameters.Obs_Dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CapRepasse_dct() As JoinCondition
			Get
				Dim where As JoinCondition
				
				If _clause.JoinConditions.ContainsKey(ColumnNames.CapRepasse_dct) Then
					where = _clause.JoinConditions.Item(ColumnNames.CapRepasse_dct)
				Else
					where = New JoinCondition(ColumnNames.CapRepasse_dct, Parameters.CapRepasse_dct, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoCustas")
					Me._clause.AddJoinCondition(where)			
				End If
				
				Return where
			End Get
		End Property

		''' <summary>
		''' The JoinParameter from the query's join list. All conditions and result columns live
		''' there.
		''' </summary>
		Private _clause as JoinParameter
	End Class
#End Region	

		''' <summary>
		''' Result columns are stored on the JoinParameter, so they stay in place when JoinsProxy
		''' hands out a new wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)			
		End Sub
		
		''' <summary>
		''' Clears only the result columns taken from the joined table. The join conditions are left
		''' in place.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()			
		End Sub
		
		''' <summary>
		''' Clears the shared condition dictionary and this wrapper's caches together. Other
		''' wrappers over the same JoinParameter keep their cached conditions even though the
		''' dictionary no longer holds them.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_Dct_J = Nothing
			_Obra_Dct_J = Nothing
			_NumVend_Dct_J = Nothing
			_Tipo_Dct_J = Nothing
			_NumParc_Dct_J = Nothing
			_NumParcGer_Dct_J = Nothing
			_Num_Dct_J = Nothing
			_ValCustas_Dct_J = Nothing
			_UsrCad_Dct_J = Nothing
			_DataCad_Dct_J = Nothing
			_NumCtp_Dct_J = Nothing
			_CobrarTxAdm_Dct_J = Nothing
			_RepassarLocador_Dct_J = Nothing
			_CobrarCPMF_Dct_J = Nothing
			_Obs_Dct_J = Nothing
			_CapRepasse_dct_J = Nothing
		End Sub
		
		''' <summary>
		''' Joins a column either to the bare column name or to the same-named column under another
		''' join's alias. A condition already stored under the same key is returned as it is, and in
		''' that case the Operand argument is not applied.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim stJoinCondition As String
			Dim joinCondition As JoinCondition
			
			If FromJoinClause Is Nothing Then
				' The bare column name is the same key the tear-off properties use, so both paths
				' share one condition for the column.
				stJoinCondition = ColumnParameter.Name.Replace("@","")
			Else
				' Example: alias "X" and parameter "@Obra_Dct" give the key "[X].[Obra_Dct]", so
				' conditions on the same column from different aliases get different keys.
				stJoinCondition = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			If _joinparameter.JoinConditions.ContainsKey(stJoinCondition) Then
				joinCondition = _joinparameter.JoinConditions(stJoinCondition)
			Else
				' Unlike the tear-off path, the table name argument is Nothing here, and the given
				' Operand is used instead of Equal.
				joinCondition = new JoinCondition(stJoinCondition, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joinCondition)
			End If
			Return joinCondition
			
		End Function
		
		''' <summary>
		''' Cached per wrapper. The tear-off already reuses conditions through the JoinParameter, so
		''' the cache only saves the lookup.
		''' </summary>
		Public ReadOnly Property Empresa_Dct() As JoinCondition
			Get
				' The first read goes through TearOff, which looks the condition up in the
				' JoinParameter or adds it. The wrapper then keeps it until ClearJoinConditions.
				If Me._Empresa_Dct_J Is Nothing Then
					Me._Empresa_Dct_J = Me.TearOff.Empresa_Dct
				End If
				Return Me._Empresa_Dct_J
			End Get
		End Property

		Public ReadOnly Property Obra_Dct() As JoinCondition
			Get
				If Me._Obra_Dct_J Is Nothing Then
					Me._Obra_Dct_J = Me.TearOff.Obra_Dct
				End If
				Return Me._Obra_Dct_J
			End Get
		End Property

		Public ReadOnly Property NumVend_Dct() As JoinCondition
			Get
				If Me._NumVend_Dct_J Is Nothing Then
					Me._NumVend_Dct_J = Me.TearOff.NumVend_Dct
				End If
				Return Me._NumVend_Dct_J
			End Get
		End Property

		Public ReadOnly Property Tipo_Dct() As JoinCondition
			Get
				If Me._Tipo_Dct_J Is Nothing Then
					Me._Tipo_Dct_J = Me.TearOff.Tipo_Dct
				End If
				Return Me._Tipo_Dct_J
			End Get
		End Property

		Public ReadOnly Property NumParc_Dct() As JoinCondition
			Get
				If Me._NumParc_Dct_J Is Nothing Then
					Me._NumParc_Dct_J = Me.TearOff.NumParc_Dct
				End If
				Return Me._NumParc_Dct_J
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Dct() As JoinCondition
			Get
				If Me._NumParcGer_Dct_J Is Nothing Then
					Me._NumParcGer_Dct_J = Me.TearOff.NumParcGer_Dct
				End If
				Return Me._NumParcGer_Dct_J
			End Get
		End Property

		Public ReadOnly Property Num_Dct() As JoinCondition
			Get
				If Me._Num_Dct_J Is Nothing Then
					Me._Num_Dct_J = Me.TearOff.Num_Dct
				End If
				Return Me._Num_Dct_J
			End Get
		End Property

		Public ReadOnly Property ValCustas_Dct() As JoinCondition
			Get
				If Me._ValCustas_Dct_J Is Nothing Then
					Me._ValCustas_Dct_J = Me.TearOff.ValCustas_Dct
				End If
				Return Me._ValCustas_Dct_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_Dct() As JoinCondition
			Get
				If Me._UsrCad_Dct_J Is Nothing Then
					Me._UsrCad_Dct_J = Me.TearOff.UsrCad_Dct
				End If
				Return Me._UsrCad_Dct_J
			End Get
		End Property

		Public ReadOnly Property DataCad_Dct() As JoinCondition
			Get
				If Me._DataCad_Dct_J Is Nothing Then
					Me._DataCad_Dct_J = Me.TearOff.DataCad_Dct
				End If
				Return Me._DataCad_Dct_J
			End Get
		End Property

		Public ReadOnly Property NumCtp_Dct() As JoinCondition
			Get
				If Me._NumCtp_Dct_J Is Nothing Then
					Me._NumCtp_Dct_J = Me.TearOff.NumCtp_Dct
				End If
				Return Me._NumCtp_Dct_J
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_Dct() As JoinCondition
			Get
				If Me._CobrarTxAdm_Dct_J Is Nothing Then
					Me._CobrarTxAdm_Dct_J = Me.TearOff.CobrarTxAdm_Dct
				End If
				Return Me._CobrarTxAdm_Dct_J
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_Dct() As JoinCondition
			Get
				If Me._RepassarLocador_Dct_J Is Nothing Then
					Me._RepassarLocador_Dct_J = Me.TearOff.RepassarLocador_Dct
				End If
				Return Me._RepassarLocador_Dct_J
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_Dct() As JoinCondition
			Get
				If Me._CobrarCPMF_Dct_J Is Nothing Then
					Me._CobrarCPMF_Dct_J = Me.TearOff.CobrarCPMF_Dct
				End If
				Return Me._CobrarCPMF_Dct_J
			End Get
		End Property

		Public ReadOnly Property Obs_Dct() As JoinCondition
			Get
				If Me._Obs_Dct_J Is Nothing Then
					Me._Obs_Dct_J = Me.TearOff.Obs_Dct
				End If
				Return Me._Obs_Dct_J
			End Get
		End Property

		Public ReadOnly Property CapRepasse_dct() As JoinCondition
			Get
				If Me._CapRepasse_dct_J Is Nothing Then
					Me._CapRepasse_dct_J = Me.TearOff.CapRepasse_dct
				End If
				Return Me._CapRepasse_dct_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches starting as Nothing. JoinsProxy builds a new wrapper on each indexer
		''' read, so they begin empty each time.
		''' </summary>
		Private _Empresa_Dct_J As JoinCondition = Nothing
		Private _Obra_Dct_J As JoinCondition = Nothing
		Private _NumVend_Dct_J As JoinCondition = Nothing
		Private _Tipo_Dct_J As JoinCondition = Nothing
		Private _NumParc_Dct_J As JoinCondition = Nothing
		Private _NumParcGer_Dct_J As JoinCondition = Nothing
		Private _Num_Dct_J As JoinCondition = Nothing
		Private _ValCustas_Dct_J As JoinCondition = Nothing
		Private _UsrCad_Dct_J As JoinCondition = Nothing
		Private _DataCad_Dct_J As JoinCondition = Nothing
		Private _NumCtp_Dct_J As JoinCondition = Nothing
		Private _CobrarTxAdm_Dct_J As JoinCondition = Nothing
		Private _RepassarLocador_Dct_J As JoinCondition = Nothing
		Private _CobrarCPMF_Dct_J As JoinCondition = Nothing
		Private _Obs_Dct_J As JoinCondition = Nothing
		Private _CapRepasse_dct_J As JoinCondition = Nothing

			
		Private _joinparameter As JoinParameter
		''' <summary>
		''' The wrapper only holds the JoinParameter. Creating several wrappers over the same one is
		''' expected, since JoinsProxy does it on every lookup.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
		End Sub

	''' <summary>
	''' The tear-off is built on the JoinParameter, not on this wrapper, so every wrapper over the
	''' same JoinParameter sees the same conditions.
	''' </summary>
	Private _tearOff As TearOffJoinParameter
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
		If _tearOff Is Nothing then
			_tearOff = new TearOffJoinParameter(Me._joinparameter)
		End If

		Return _tearOff
		End Get
	End Property
	End Class	
	
''' <summary>
''' Subclass of ListJoinsParameter that adds an alias indexer returning this table's JoinClause.
''' </summary>
<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause on every call, so the per-column caches of a wrapper do not
		''' carry over between calls. The conditions themselves do carry over, since they are stored
		''' in the JoinParameter. An unknown alias returns Nothing instead of throwing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
                If (MyBase.Contains(JoinedAlias)) Then
                    ' MyBase.Item is reached only after Contains has confirmed the alias, so the
                    ' base lookup is never made for an unknown alias.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
				Return Nothing 
			End Get
		End Property
	End Class
	
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is registered with the query once, on first access; later reads return the same
	''' list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
		If _joins Is Nothing Then
			_joins = New JoinsProxy()
			' SetJoins receives the proxy once, so the query and this entity share one list
			' object, and joins added through it reach the query.
			MyBase.Query.SetJoins(CType(_joins,Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
		End If
		Return _joins
		End Get
	End Property
	
	
#End Region	
	
	
#Region "Getters"
	
	''' <summary>
	''' Private store of one ADO Field per column, reached only through fields.
	''' </summary>
	Private Class MyFields
		
		''' <summary>
		''' A plain get and set with no logic. The slot is Nothing until something assigns it, which
		''' happens outside this class since it never sets its own fields.
		''' </summary>
		Public Property Empresa_Dct() As UAUADODB.Field
			Get
				Return Me._Empresa_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._Empresa_Dct = value 
			End Set
		End Property
		Private _Empresa_Dct As UAUADODB.Field

		Public Property Obra_Dct() As UAUADODB.Field
			Get
				Return Me._Obra_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._Obra_Dct = value 
			End Set
		End Property
		Private _Obra_Dct As UAUADODB.Field

		Public Property NumVend_Dct() As UAUADODB.Field
			Get
				Return Me._NumVend_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._NumVend_Dct = value 
			End Set
		End Property
		Private _NumVend_Dct As UAUADODB.Field

		Public Property Tipo_Dct() As UAUADODB.Field
			Get
				Return Me._Tipo_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._Tipo_Dct = value 
			End Set
		End Property
		Private _Tipo_Dct As UAUADODB.Field

		Public Property NumParc_Dct() As UAUADODB.Field
			Get
				Return Me._NumParc_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._NumParc_Dct = value 
			End Set
		End Property
		Private _NumParc_Dct As UAUADODB.Field

		Public Property NumParcGer_Dct() As UAUADODB.Field
			Get
				Return Me._NumParcGer_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._NumParcGer_Dct = value 
			End Set
		End Property
		Private _NumParcGer_Dct As UAUADODB.Field

		Public Property Num_Dct() As UAUADODB.Field
			Get
				Return Me._Num_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._Num_Dct = value 
			End Set
		End Property
		Private _Num_Dct As UAUADODB.Field

		Public Property ValCustas_Dct() As UAUADODB.Field
			Get
				Return Me._ValCustas_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._ValCustas_Dct = value 
			End Set
		End Property
		Private _ValCustas_Dct As UAUADODB.Field

		Public Property UsrCad_Dct() As UAUADODB.Field
			Get
				Return Me._UsrCad_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._UsrCad_Dct = value 
			End Set
		End Property
		Private _UsrCad_Dct As UAUADODB.Field

		Public Property DataCad_Dct() As UAUADODB.Field
			Get
				Return Me._DataCad_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._DataCad_Dct = value 
			End Set
		End Property
		Private _DataCad_Dct As UAUADODB.Field

		Public Property NumCtp_Dct() As UAUADODB.Field
			Get
				Return Me._NumCtp_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._NumCtp_Dct = value 
			End Set
		End Property
		Private _NumCtp_Dct As UAUADODB.Field

		Public Property CobrarTxAdm_Dct() As UAUADODB.Field
			Get
				Return Me._CobrarTxAdm_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._CobrarTxAdm_Dct = value 
			End Set
		End Property
		Private _CobrarTxAdm_Dct As UAUADODB.Field

		Public Property RepassarLocador_Dct() As UAUADODB.Field
			Get
				Return Me._RepassarLocador_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._RepassarLocador_Dct = value 
			End Set
		End Property
		Private _RepassarLocador_Dct As UAUADODB.Field

		Public Property CobrarCPMF_Dct() As UAUADODB.Field
			Get
				Return Me._CobrarCPMF_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._CobrarCPMF_Dct = value 
			End Set
		End Property
		Private _CobrarCPMF_Dct As UAUADODB.Field

		Public Property Obs_Dct() As UAUADODB.Field
			Get
				Return Me._Obs_Dct
			End Get
			Set(value As UAUADODB.Field)
				Me._Obs_Dct = value 
			End Set
		End Property
		Private _Obs_Dct As UAUADODB.Field

		Public Property CapRepasse_dct() As UAUADODB.Field
			Get
				Return Me._CapRepasse_dct
			End Get
			Set(value As UAUADODB.Field)
				Me._CapRepasse_dct = value 
			End Set
		End Property
		Private _CapRepasse_dct As UAUADODB.Field


	End Class
#End Region	


    ''' <summary>
    ''' Only null checks are made. The catch rethrows with Throw, which keeps the original stack
    ''' trace and adds no handling; the same pattern is used in the methods below.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDescontoCustasInfo As DescontoCustasInfo)
        Try
            ' Null checking is the only validation made for the info object. ValidaDados adds
            ' nothing else.
            ValidaDadosNotNull(objDescontoCustasInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_Dct As Int16, ByVal NumParcGer_Dct As Int32, ByVal NumParc_Dct As Int32, ByVal NumVend_Dct As Int32, ByVal Num_Dct As Int16, ByVal Obra_Dct As String, ByVal Tipo_Dct As String)
    End Sub


    ''' <summary>
    ''' Collects the names of the required fields that are unset and throws one
    ''' ExceptionValoresInvalidos listing all of them. The list is comma-separated and keeps a
    ''' trailing comma. Example: an info with Tipo_Dct and UsrCad_Dct unset produces
    ''' "Tipo_Dct,UsrCad_Dct,". Numeric fields are value types and can never be Nothing, so they are
    ''' not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDescontoCustasInfo As DescontoCustasInfo)
        ' Starts empty. Each missing field appends its name followed by a comma, and an empty
        ' result means nothing is missing.
        Dim strColunas As String = ""

        Try
            ' Only Nothing counts as missing. An empty string passes this check and is stored as
            ' given.
            If objDescontoCustasInfo.Obra_Dct Is Nothing Then strColunas += "Obra_Dct,"
            If objDescontoCustasInfo.Tipo_Dct Is Nothing Then strColunas += "Tipo_Dct,"
            If objDescontoCustasInfo.UsrCad_Dct Is Nothing Then strColunas += "UsrCad_Dct,"
            If objDescontoCustasInfo.DataCad_Dct = "#12:00:00 AM#" Then strColunas += "DataCad_Dct,"
            If objDescontoCustasInfo.CapRepasse_dct Is Nothing Then strColunas += "CapRepasse_dct,"


            ' Nothing is thrown when every checked field is set.
            If strColunas <> "" Then
                ' The message argument is empty, and the column list travels as the second
                ' argument.
                Throw New ExceptionValoresInvalidos("", strColunas)
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' The plain overload keeps the base behaviour and runs no validation.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' The base AddNew is called with no positioning or value copying, unlike the overload that
        ' takes an info.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Adds or overwrites a row in the loaded recordset. When rows are loaded, FindByPrimaryKey
    ''' searches for the key. If the key is found, the current row is overwritten in place, so a
    ''' duplicate key never adds a second row. With no rows loaded, a new row is always added.
    ''' Validation runs first, so an info missing a required field leaves the recordset unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDescontoCustasInfo As DescontoCustasInfo)

        Try
            ' Runs before any cursor movement, so a failed validation leaves the position as well
            ' as the rows unchanged.
            ValidaDados(objDescontoCustasInfo)

            ' With RowCount 0 the search is skipped, because no loaded row could match.
            If Me.RowCount <> 0 Then

                ' The search moves the cursor. On a match it stays on that row, and the values
                ' below are written there.
                Me.FindByPrimaryKey(objDescontoCustasInfo)

                ' EOF after the search means no loaded row has this key.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The values are copied only after positioning, so they land on the found row or on
            ' the new one.
            Me.Empresa_Dct = objDescontoCustasInfo.Empresa_Dct
            ' Every column is overwritten, so a row found by key takes all its values from the
            ' info, non-key columns included.
            Me.Obra_Dct = objDescontoCustasInfo.Obra_Dct
            Me.NumVend_Dct = objDescontoCustasInfo.NumVend_Dct
            Me.Tipo_Dct = objDescontoCustasInfo.Tipo_Dct
            Me.NumParc_Dct = objDescontoCustasInfo.NumParc_Dct
            Me.NumParcGer_Dct = objDescontoCustasInfo.NumParcGer_Dct
            Me.Num_Dct = objDescontoCustasInfo.Num_Dct
            Me.ValCustas_Dct = objDescontoCustasInfo.ValCustas_Dct
            Me.UsrCad_Dct = objDescontoCustasInfo.UsrCad_Dct
            Me.DataCad_Dct = objDescontoCustasInfo.DataCad_Dct
            Me.NumCtp_Dct = objDescontoCustasInfo.NumCtp_Dct
            Me.CobrarTxAdm_Dct = objDescontoCustasInfo.CobrarTxAdm_Dct
            Me.RepassarLocador_Dct = objDescontoCustasInfo.RepassarLocador_Dct
            Me.CobrarCPMF_Dct = objDescontoCustasInfo.CobrarCPMF_Dct

            ' A null Obs_Dct on the info object is written as a database null. It is not read
            ' through the typed property.
            If objDescontoCustasInfo.IsColumnNull(objDescontoCustasInfo.ColumnNames().Obs_Dct) Then
                Me.SetColumnNull(objDescontoCustasInfo.ColumnNames().Obs_Dct)
            Else
                Me.Obs_Dct = objDescontoCustasInfo.Obs_Dct
            End If

            ' CapRepasse_dct is copied without a null test, since ValidaDadosNotNull has already
            ' required it not to be Nothing.
            Me.CapRepasse_dct = objDescontoCustasInfo.CapRepasse_dct
        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so an info missing a required field never reaches
    ''' the database.
    ''' </summary>
    Public Sub Insert(ByVal objDescontoCustasInfo As DescontoCustasInfo)
        Try
            ValidaDados(objDescontoCustasInfo)

            ' The base Insert receives the info that passed validation. This method does not touch
            ' the loaded recordset.
            MyBase.Insert(objDescontoCustasInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validated the same way as Insert before the base update runs.
    ''' </summary>
    Public Sub Alter(ByVal objDescontoCustasInfo As DescontoCustasInfo)

        Try
            ValidaDados(objDescontoCustasInfo)

            ' The base Alter receives the validated info. The loaded recordset is not repositioned
            ' here.
            MyBase.Alter(objDescontoCustasInfo)
        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info with only the key fields set; the other fields keep their defaults, which the
    ''' delete does not use. The argument order follows GetPrimaryKeyFields.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_Dct As Int16, ByVal NumParcGer_Dct As Int32, ByVal NumParc_Dct As Int32, ByVal NumVend_Dct As Int32, ByVal Num_Dct As Int16, ByVal Obra_Dct As String, ByVal Tipo_Dct As String)

        Try
            ValidaDELETE(Empresa_Dct, NumParcGer_Dct, NumParc_Dct, NumVend_Dct, Num_Dct, Obra_Dct, Tipo_Dct)

            ' A new info whose key fields are filled below. The delete needs only those.
            Dim objDescontoCustasInfo As DescontoCustasInfo = New DescontoCustasInfo

            objDescontoCustasInfo.Empresa_Dct = Empresa_Dct
            objDescontoCustasInfo.Obra_Dct = Obra_Dct
            objDescontoCustasInfo.NumVend_Dct = NumVend_Dct
            objDescontoCustasInfo.Tipo_Dct = Tipo_Dct
            objDescontoCustasInfo.NumParc_Dct = NumParc_Dct
            objDescontoCustasInfo.NumParcGer_Dct = NumParcGer_Dct
            objDescontoCustasInfo.Num_Dct = Num_Dct

            ' This call resolves to the info overload, so the table delete and the local row
            ' removal both happen.
            Me.Delete(objDescontoCustasInfo)
        Catch ex As System.Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the recordset held in
    ''' memory so that it stays in step with the table. The position and filter are saved before the
    ''' search and restored after it, so the caller's cursor is kept.
    ''' </summary>
    Public Sub Delete(ByVal objDescontoCustasInfo As DescontoCustasInfo)
        Dim objDescontoCustas As DescontoCustas = New DescontoCustas
        Try
            ValidaDELETE(objDescontoCustasInfo.Empresa_Dct, objDescontoCustasInfo.NumParcGer_Dct, objDescontoCustasInfo.NumParc_Dct, objDescontoCustasInfo.NumVend_Dct, objDescontoCustasInfo.Num_Dct, objDescontoCustasInfo.Obra_Dct, objDescontoCustasInfo.Tipo_Dct)

            ' The table delete runs before any local change. If it throws, the exception is
            ' rethrown before the recordset is touched.
            MyBase.Delete(objDescontoCustasInfo)

            ' With no rows loaded there is no local row to remove, and only the table delete
            ' happens.
            If Me.RowCount <> 0 Then
                ' Saved before FindByPrimaryKey moves the cursor, so the caller's position and
                ' filter can be put back afterwards.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh info carrying only the seven key fields is used for the search.
                Dim objDescontoCustasFind As DescontoCustasInfo = New DescontoCustasInfo

                objDescontoCustasFind.Empresa_Dct = objDescontoCustasInfo.Empresa_Dct
                objDescontoCustasFind.Obra_Dct = objDescontoCustasInfo.Obra_Dct
                objDescontoCustasFind.NumVend_Dct = objDescontoCustasInfo.NumVend_Dct
                objDescontoCustasFind.Tipo_Dct = objDescontoCustasInfo.Tipo_Dct
                objDescontoCustasFind.NumParc_Dct = objDescontoCustasInfo.NumParc_Dct
                objDescontoCustasFind.NumParcGer_Dct = objDescontoCustasInfo.NumParcGer_Dct
                objDescontoCustasFind.Num_Dct = objDescontoCustasInfo.Num_Dct

                ' The search uses the seven key fields only, matching GetPrimaryKeyFields.
                Me.FindByPrimaryKey(objDescontoCustasFind)

                ' If the row is not among the loaded ones, the local recordset is left as it is.
                If Not DefaultView.EOF Then
                    ' Only the current row, the one the search landed on, is deleted from the
                    ' recordset.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Applies to the same current row. The removal is accepted in memory rather
                    ' than left pending for a later save.
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a matching row was found, so the cursor and filter are
                ' restored in both cases when no exception occurs.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try

    End Sub


#Region "GetInfoData(): info as object"
    ''' <summary>
    ''' Copies the current row into a new info object. An info with all defaults is returned when
    ''' the cursor is at BOF or EOF, which is the case when there is no current row.
    ''' </summary>
    Public Function GetInfoData() As DescontoCustasInfo
        ' Created before the cursor check, so a usable object is returned even when there is no
        ' current row.
        Dim objDescontoCustasInfo As DescontoCustasInfo = New DescontoCustasInfo
        ' AndAlso skips the BOF test when EOF is already true. Both must be false for the row to
        ' be copied.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            objDescontoCustasInfo.Empresa_Dct = Me.Empresa_Dct
            objDescontoCustasInfo.Obra_Dct = Me.Obra_Dct
            objDescontoCustasInfo.NumVend_Dct = Me.NumVend_Dct
            objDescontoCustasInfo.Tipo_Dct = Me.Tipo_Dct
            objDescontoCustasInfo.NumParc_Dct = Me.NumParc_Dct
            objDescontoCustasInfo.NumParcGer_Dct = Me.NumParcGer_Dct
            objDescontoCustasInfo.Num_Dct = Me.Num_Dct
            objDescontoCustasInfo.ValCustas_Dct = Me.ValCustas_Dct
            objDescontoCustasInfo.UsrCad_Dct = Me.UsrCad_Dct
            objDescontoCustasInfo.DataCad_Dct = Me.DataCad_Dct
            objDescontoCustasInfo.NumCtp_Dct = Me.NumCtp_Dct
            objDescontoCustasInfo.CobrarTxAdm_Dct = Me.CobrarTxAdm_Dct
            objDescontoCustasInfo.RepassarLocador_Dct = Me.RepassarLocador_Dct
            objDescontoCustasInfo.CobrarCPMF_Dct = Me.CobrarCPMF_Dct
            ' A null Obs_Dct is left unset on the info instead of being read through the typed
            ' getter.
            If Not Me.IsColumnNull("Obs_Dct") Then
                ' Reading Obs_Dct only when it is not null keeps a null column from going through
                ' the typed getter. The info's Obs_Dct keeps its default instead.
                objDescontoCustasInfo.Obs_Dct = Me.Obs_Dct
            End If
            ' CapRepasse_dct is copied without a null test, unlike Obs_Dct above.
            objDescontoCustasInfo.CapRepasse_dct = Me.CapRepasse_dct
        End If
        ' Either a copy of the current row or an info with all defaults. Callers cannot tell the
        ' two apart from the return value alone.
        Return objDescontoCustasInfo
    End Function
#End Region


End Class
